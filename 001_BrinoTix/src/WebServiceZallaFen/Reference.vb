' A SOAP client proxy that sends an error report text, together with an access password, to a
' remote service and gets a Boolean back. It can do this synchronously through Invoke or
' asynchronously through InvokeAsync. The asynchronous path creates a single callback on first
' use. That callback turns the base class's completion arguments into a typed event argument and
' raises the completed event. The Url and UseDefaultCredentials properties shadow the base ones
' and share a flag. Default credentials are turned on automatically for a localhost endpoint on a
' high port, and that flag lets them be turned off again when the URL moves elsewhere, unless a
' caller set them explicitly.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WebServiceZallaFen
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServizioErroriZallaFenSoap", [Namespace]:="http://tempuri.org/")>  _
    Partial Public Class ServizioErroriZallaFen
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Callback handed to InvokeAsync; it is created on the first asynchronous call and reused
        ''' afterwards.
        ''' </summary>
        Private SendMailServizioErroriZallaFenOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once a caller has set UseDefaultCredentials, or when the constructor's URL was not
        ''' local; while it is False, the Url setter may clear default credentials automatically.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' Assigned through the shadowing Url setter below, before the credentials flag is
            ' decided.
            Me.Url = My.MySettings.Default.BrinoTix_zallafen_ServizioErroriZallaFen
            ' For a localhost endpoint on port 1024 or above, the process's default credentials
            ' are sent, but the flag stays False so a later non-local URL can undo this.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Only an automatic setting is undone here: moving from a local URL to a non-local
                ' one clears default credentials when no caller chose them. The base property is
                ' written directly so the explicit flag stays unchanged.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Marks the choice as the caller's own, so the Url setter no longer overrides it.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event SendMailServizioErroriZallaFenCompleted As SendMailServizioErroriZallaFenCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SendMailServizioErroriZallaFen", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SendMailServizioErroriZallaFen(ByVal PasswordDiAccessoAlServizio As String, ByVal TestoErrore As String) As Boolean
            ' Invoke serializes both arguments into a wrapped, literal SOAP request; the first
            ' element of the returned array is the service's Boolean reply.
            Dim results() As Object = Me.Invoke("SendMailServizioErroriZallaFen", New Object() {PasswordDiAccessoAlServizio, TestoErrore})
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SendMailServizioErroriZallaFenAsync(ByVal PasswordDiAccessoAlServizio As String, ByVal TestoErrore As String)
            Me.SendMailServizioErroriZallaFenAsync(PasswordDiAccessoAlServizio, TestoErrore, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SendMailServizioErroriZallaFenAsync(ByVal PasswordDiAccessoAlServizio As String, ByVal TestoErrore As String, ByVal userState As Object)
            ' The delegate is built once and reused for every later asynchronous call on this
            ' instance.
            If (Me.SendMailServizioErroriZallaFenOperationCompleted Is Nothing) Then
                Me.SendMailServizioErroriZallaFenOperationCompleted = AddressOf Me.OnSendMailServizioErroriZallaFenOperationCompleted
            End If
            Me.InvokeAsync("SendMailServizioErroriZallaFen", New Object() {PasswordDiAccessoAlServizio, TestoErrore}, Me.SendMailServizioErroriZallaFenOperationCompleted, userState)
        End Sub
        
        Private Sub OnSendMailServizioErroriZallaFenOperationCompleted(ByVal arg As Object)
            ' With no subscribers, the completion is dropped and no event argument is built.
            If (Not (Me.SendMailServizioErroriZallaFenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SendMailServizioErroriZallaFenCompleted(Me, New SendMailServizioErroriZallaFenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class SendMailServizioErroriZallaFenCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Throws the stored exception if the call failed, or an InvalidOperationException
                ' if it was cancelled, before the result array is read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209")>  _
    Public Delegate Sub SendMailServizioErroriZallaFenCompletedEventHandler(ByVal sender As Object, ByVal e As SendMailServizioErroriZallaFenCompletedEventArgs)
    
End Namespace
