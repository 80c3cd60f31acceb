Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ServizioAttivazioniSYTETOR
    
    ''' <summary>
    ''' SOAP client proxy for the ServiceSYTETORSoap binding. Each remote operation has three forms:
    ''' a blocking function that returns the decoded value, a pair of Async subs that start the call
    ''' and return at once, and a private callback that turns the base class completion data into
    ''' that operation's typed event. The constructor reads the endpoint from application settings,
    ''' and the shadowing Url and UseDefaultCredentials properties work together to decide whether
    ''' default credentials are sent.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServiceSYTETORSoap", [Namespace]:="http://tempuri.org/")>  _
    Public Class ServiceSYTETOR
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each of these per-operation callback fields starts as Nothing. The first Async call for
        ''' that operation fills it, and every later call reuses it, so InvokeAsync always receives
        ''' the same delegate instance for a given operation.
        ''' </summary>
        Private VerificaLicenzaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CodiceAttivazioneOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AttivaLicenzaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RinnovaLicenzaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private PubblicaGUIDClienteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DisattivazioneLicenzaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RestituisciDatasetOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' When False, the Url setter may switch default credentials off again. Only the
        ''' constructor leaves it False, and only after it has turned default credentials on for a
        ''' local endpoint. Any assignment through the public UseDefaultCredentials property, or a
        ''' non-local starting URL, makes it True for good.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Credentials are decided from the starting endpoint. A local URL turns default
        ''' credentials on and marks that choice as implicit. Any other URL leaves the credentials
        ''' untouched and sets the flag True, so later Url changes never alter them.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' This assignment runs the shadowing Url setter below. That setter tests the URL being
            ' replaced, not this one, before it stores the new address.
            Me.Url = Global.Registrazione.My.MySettings.Default.Registrazione_ServizioAttivazioniSYTETOR_ServiceSYTETOR
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' This shadow lets an endpoint change undo the implicit credentials. The base setting is
        ''' cleared only when three things hold: the current URL is local, credentials were never
        ''' set explicitly, and the new URL is not local. Example: build the proxy on localhost:8080
        ''' (credentials on, flag False), then point Url at a remote host, and credentials become
        ''' False. If the caller had assigned UseDefaultCredentials first, they stay as set.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' AndAlso evaluates left to right. The new value is parsed only when the first two
                ' tests pass, so a malformed new URL throws here only in that case. Otherwise it
                ' is stored without being checked.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This writes the base property directly, not the shadow, so the flag stays
                    ' False. Moving back to a local URL later does not turn credentials on again;
                    ' only the constructor does that.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' The shadow exists to record that the caller made a choice. After any set, even to True,
        ''' the Url setter stops adjusting credentials.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' These events are raised only from the private On...OperationCompleted callbacks, one per
        ''' operation, when an Async call finishes, fails or is cancelled. A blocking call never
        ''' raises them.
        ''' </summary>
        Public Event VerificaLicenzaCompleted As VerificaLicenzaCompletedEventHandler
        
        Public Event CodiceAttivazioneCompleted As CodiceAttivazioneCompletedEventHandler
        
        Public Event AttivaLicenzaCompleted As AttivaLicenzaCompletedEventHandler
        
        Public Event RinnovaLicenzaCompleted As RinnovaLicenzaCompletedEventHandler
        
        Public Event PubblicaGUIDClienteCompleted As PubblicaGUIDClienteCompletedEventHandler
        
        Public Event DisattivazioneLicenzaCompleted As DisattivazioneLicenzaCompletedEventHandler
        
        Public Event RestituisciDatasetCompleted As RestituisciDatasetCompletedEventHandler
        
        ''' <summary>
        ''' Document/literal wrapped style: the arguments become child elements of a wrapper element
        ''' named after the operation. The first argument sets the SOAPAction header sent with the
        ''' request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/VerificaLicenza", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function VerificaLicenza(ByVal GUID As String) As Boolean
            ' Invoke finds the attributed method in this class by the name in its first argument
            ' and maps the array onto that method's parameters by position. The string must
            ' therefore match a method name here, and the array order must match the parameter
            ' list. The call blocks until the response arrives and throws on SOAP faults or
            ' transport errors.
            Dim results() As Object = Me.Invoke("VerificaLicenza", New Object() {GUID})
            ' results(0) holds the decoded return value. If it were Nothing, CType would yield
            ' False in Visual Basic rather than throw.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' This overload passes Nothing as userState. Handlers then see UserState as Nothing and
        ''' cannot tell concurrent calls apart by it.
        ''' </summary>
        Public Overloads Sub VerificaLicenzaAsync(ByVal GUID As String)
            Me.VerificaLicenzaAsync(GUID, Nothing)
        End Sub
        
        ''' <summary>
        ''' The method returns at once while the base class performs the request. On completion, the
        ''' base class posts the cached callback through the synchronization context captured when
        ''' the call started, so a call started on a UI thread completes on that thread. userState
        ''' comes back in the event args and is the token CancelAsync matches.
        ''' </summary>
        Public Overloads Sub VerificaLicenzaAsync(ByVal GUID As String, ByVal userState As Object)
            ' Concurrent first calls may each create a delegate before one is stored. Every such
            ' delegate points at the same method, so any of them behaves the same.
            If (Me.VerificaLicenzaOperationCompleted Is Nothing) Then
                Me.VerificaLicenzaOperationCompleted = AddressOf Me.OnVerificaLicenzaOperationCompleted
            End If
            Me.InvokeAsync("VerificaLicenza", New Object() {GUID}, Me.VerificaLicenzaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' arg is the InvokeCompletedEventArgs built by the base class.
        ''' VerificaLicenzaCompletedEvent is the delegate field Visual Basic keeps behind the event.
        ''' Testing it skips building event args when no handler is attached, so in that case
        ''' neither the result nor an error is reported anywhere.
        ''' </summary>
        Private Sub OnVerificaLicenzaOperationCompleted(ByVal arg As Object)
            If (Not (Me.VerificaLicenzaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied into the typed args. An error
                ' is not thrown here; it is kept until a handler reads Result.
                RaiseEvent VerificaLicenzaCompleted(Me, New VerificaLicenzaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends CodiceMacchina and then GUID as child elements. The reply is a string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CodiceAttivazione", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CodiceAttivazione(ByVal CodiceMacchina As String, ByVal GUID As String) As String
            Dim results() As Object = Me.Invoke("CodiceAttivazione", New Object() {CodiceMacchina, GUID})
            ' CType keeps a Nothing result as Nothing for String, so callers may need to handle a
            ' missing value.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CodiceAttivazioneAsync(ByVal CodiceMacchina As String, ByVal GUID As String)
            Me.CodiceAttivazioneAsync(CodiceMacchina, GUID, Nothing)
        End Sub
        
        ''' <summary>
        ''' The argument array must keep the same order as in CodiceAttivazione, because InvokeAsync
        ''' maps it to that method's parameters by position.
        ''' </summary>
        Public Overloads Sub CodiceAttivazioneAsync(ByVal CodiceMacchina As String, ByVal GUID As String, ByVal userState As Object)
            If (Me.CodiceAttivazioneOperationCompleted Is Nothing) Then
                Me.CodiceAttivazioneOperationCompleted = AddressOf Me.OnCodiceAttivazioneOperationCompleted
            End If
            Me.InvokeAsync("CodiceAttivazione", New Object() {CodiceMacchina, GUID}, Me.CodiceAttivazioneOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Dispatch works the same way as the VerificaLicenza callback, but the args carry a string
        ''' result.
        ''' </summary>
        Private Sub OnCodiceAttivazioneOperationCompleted(ByVal arg As Object)
            If (Not (Me.CodiceAttivazioneCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CodiceAttivazioneCompleted(Me, New CodiceAttivazioneCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The XmlElement attribute names the request element CodiceAttivazione, so the Visual
        ''' Basic parameter name CodiceAttivazione1 does not appear in the message. The six values
        ''' go out in declaration order. The two Date arguments are value types and cannot be
        ''' Nothing, so every call sends a concrete date for both.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AttivaLicenza", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AttivaLicenza(ByVal CodiceMacchina As String, <System.Xml.Serialization.XmlElementAttribute("CodiceAttivazione")> ByVal CodiceAttivazione1 As String, ByVal GUID As String, ByVal DataAttivazione As Date, ByVal DataScadenza As Date, ByVal Attivazione As Boolean) As Integer
            Dim results() As Object = Me.Invoke("AttivaLicenza", New Object() {CodiceMacchina, CodiceAttivazione1, GUID, DataAttivazione, DataScadenza, Attivazione})
            ' An Integer reply. CType(Nothing, Integer) would give 0, not an exception.
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub AttivaLicenzaAsync(ByVal CodiceMacchina As String, ByVal CodiceAttivazione1 As String, ByVal GUID As String, ByVal DataAttivazione As Date, ByVal DataScadenza As Date, ByVal Attivazione As Boolean)
            Me.AttivaLicenzaAsync(CodiceMacchina, CodiceAttivazione1, GUID, DataAttivazione, DataScadenza, Attivazione, Nothing)
        End Sub
        
        ''' <summary>
        ''' Both Invoke and InvokeAsync map this array to AttivaLicenza's parameters by position.
        ''' Reordering or dropping an element here sends values under the wrong element names.
        ''' </summary>
        Public Overloads Sub AttivaLicenzaAsync(ByVal CodiceMacchina As String, ByVal CodiceAttivazione1 As String, ByVal GUID As String, ByVal DataAttivazione As Date, ByVal DataScadenza As Date, ByVal Attivazione As Boolean, ByVal userState As Object)
            If (Me.AttivaLicenzaOperationCompleted Is Nothing) Then
                Me.AttivaLicenzaOperationCompleted = AddressOf Me.OnAttivaLicenzaOperationCompleted
            End If
            Me.InvokeAsync("AttivaLicenza", New Object() {CodiceMacchina, CodiceAttivazione1, GUID, DataAttivazione, DataScadenza, Attivazione}, Me.AttivaLicenzaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The callback packs the Integer result and any error into
        ''' AttivaLicenzaCompletedEventArgs, but only when a handler is attached.
        ''' </summary>
        Private Sub OnAttivaLicenzaOperationCompleted(ByVal arg As Object)
            If (Not (Me.AttivaLicenzaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AttivaLicenzaCompleted(Me, New AttivaLicenzaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends GUID and DataNuovaScadenza and returns an Integer decoded from results(0).
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/RinnovaLicenza", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RinnovaLicenza(ByVal GUID As String, ByVal DataNuovaScadenza As Date) As Integer
            Dim results() As Object = Me.Invoke("RinnovaLicenza", New Object() {GUID, DataNuovaScadenza})
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub RinnovaLicenzaAsync(ByVal GUID As String, ByVal DataNuovaScadenza As Date)
            Me.RinnovaLicenzaAsync(GUID, DataNuovaScadenza, Nothing)
        End Sub
        
        ''' <summary>
        ''' The two-element array mirrors RinnovaLicenza's parameter order, which InvokeAsync relies
        ''' on when it reads the method metadata.
        ''' </summary>
        Public Overloads Sub RinnovaLicenzaAsync(ByVal GUID As String, ByVal DataNuovaScadenza As Date, ByVal userState As Object)
            If (Me.RinnovaLicenzaOperationCompleted Is Nothing) Then
                Me.RinnovaLicenzaOperationCompleted = AddressOf Me.OnRinnovaLicenzaOperationCompleted
            End If
            Me.InvokeAsync("RinnovaLicenza", New Object() {GUID, DataNuovaScadenza}, Me.RinnovaLicenzaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The callback raises RinnovaLicenzaCompleted with the Integer result. It is skipped when
        ''' no handler is attached.
        ''' </summary>
        Private Sub OnRinnovaLicenzaOperationCompleted(ByVal arg As Object)
            If (Not (Me.RinnovaLicenzaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RinnovaLicenzaCompleted(Me, New RinnovaLicenzaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends fourteen values in declaration order. Several neighbours share a type (four Date,
        ''' five Boolean, three String), so swapping two of them still compiles but sends each value
        ''' under the wrong element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/PubblicaGUIDCliente", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PubblicaGUIDCliente(ByVal GUID As String, ByVal IDCliente As Integer, ByVal DataRilascioGUID As Date, ByVal DataAttivazione As Date, ByVal Attivato As Boolean, ByVal CodiceMacchina As String, ByVal CodiceLicenza As String, ByVal mLicenza As Boolean, ByVal mMultiAziendale As Boolean, ByVal GG15 As Boolean, ByVal Disattivato As Boolean, ByVal DataDisattivazione As Date, ByVal Annotazione As String, ByVal DataScadenza As Date) As Boolean
            ' The array lists the same fourteen values in the same order as the parameters, which
            ' is what Invoke uses to pair them with element names.
            Dim results() As Object = Me.Invoke("PubblicaGUIDCliente", New Object() {GUID, IDCliente, DataRilascioGUID, DataAttivazione, Attivato, CodiceMacchina, CodiceLicenza, mLicenza, mMultiAziendale, GG15, Disattivato, DataDisattivazione, Annotazione, DataScadenza})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub PubblicaGUIDClienteAsync(ByVal GUID As String, ByVal IDCliente As Integer, ByVal DataRilascioGUID As Date, ByVal DataAttivazione As Date, ByVal Attivato As Boolean, ByVal CodiceMacchina As String, ByVal CodiceLicenza As String, ByVal mLicenza As Boolean, ByVal mMultiAziendale As Boolean, ByVal GG15 As Boolean, ByVal Disattivato As Boolean, ByVal DataDisattivazione As Date, ByVal Annotazione As String, ByVal DataScadenza As Date)
            Me.PubblicaGUIDClienteAsync(GUID, IDCliente, DataRilascioGUID, DataAttivazione, Attivato, CodiceMacchina, CodiceLicenza, mLicenza, mMultiAziendale, GG15, Disattivato, DataDisattivazione, Annotazione, DataScadenza, Nothing)
        End Sub
        
        ''' <summary>
        ''' The userState parameter comes last and is not part of the array; only the fourteen
        ''' service values are serialized.
        ''' </summary>
        Public Overloads Sub PubblicaGUIDClienteAsync(ByVal GUID As String, ByVal IDCliente As Integer, ByVal DataRilascioGUID As Date, ByVal DataAttivazione As Date, ByVal Attivato As Boolean, ByVal CodiceMacchina As String, ByVal CodiceLicenza As String, ByVal mLicenza As Boolean, ByVal mMultiAziendale As Boolean, ByVal GG15 As Boolean, ByVal Disattivato As Boolean, ByVal DataDisattivazione As Date, ByVal Annotazione As String, ByVal DataScadenza As Date, ByVal userState As Object)
            If (Me.PubblicaGUIDClienteOperationCompleted Is Nothing) Then
                Me.PubblicaGUIDClienteOperationCompleted = AddressOf Me.OnPubblicaGUIDClienteOperationCompleted
            End If
            Me.InvokeAsync("PubblicaGUIDCliente", New Object() {GUID, IDCliente, DataRilascioGUID, DataAttivazione, Attivato, CodiceMacchina, CodiceLicenza, mLicenza, mMultiAziendale, GG15, Disattivato, DataDisattivazione, Annotazione, DataScadenza}, Me.PubblicaGUIDClienteOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The callback raises PubblicaGUIDClienteCompleted with the Boolean result when a handler
        ''' is attached.
        ''' </summary>
        Private Sub OnPubblicaGUIDClienteOperationCompleted(ByVal arg As Object)
            If (Not (Me.PubblicaGUIDClienteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent PubblicaGUIDClienteCompleted(Me, New PubblicaGUIDClienteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends only GUID and returns an Integer decoded from the single result element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DisattivazioneLicenza", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DisattivazioneLicenza(ByVal GUID As String) As Integer
            Dim results() As Object = Me.Invoke("DisattivazioneLicenza", New Object() {GUID})
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub DisattivazioneLicenzaAsync(ByVal GUID As String)
            Me.DisattivazioneLicenzaAsync(GUID, Nothing)
        End Sub
        
        ''' <summary>
        ''' The callback delegate is filled on first use and shared by every later
        ''' DisattivazioneLicenza Async call on this proxy.
        ''' </summary>
        Public Overloads Sub DisattivazioneLicenzaAsync(ByVal GUID As String, ByVal userState As Object)
            If (Me.DisattivazioneLicenzaOperationCompleted Is Nothing) Then
                Me.DisattivazioneLicenzaOperationCompleted = AddressOf Me.OnDisattivazioneLicenzaOperationCompleted
            End If
            Me.InvokeAsync("DisattivazioneLicenza", New Object() {GUID}, Me.DisattivazioneLicenzaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The callback raises DisattivazioneLicenzaCompleted with the Integer result when a
        ''' handler is attached.
        ''' </summary>
        Private Sub OnDisattivazioneLicenzaOperationCompleted(ByVal arg As Object)
            If (Not (Me.DisattivazioneLicenzaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DisattivazioneLicenzaCompleted(Me, New DisattivazioneLicenzaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Qry goes to the service as a plain string. The reply is deserialized into a
        ''' System.Data.DataSet, and the schema and rows come from the response itself.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/RestituisciDataset", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RestituisciDataset(ByVal Qry As String) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("RestituisciDataset", New Object() {Qry})
            ' CType only casts the deserialized object; a Nothing result stays Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub RestituisciDatasetAsync(ByVal Qry As String)
            Me.RestituisciDatasetAsync(Qry, Nothing)
        End Sub
        
        ''' <summary>
        ''' RestituisciDatasetAsync works like the other Async subs. The DataSet reaches handlers
        ''' through RestituisciDatasetCompletedEventArgs.Result.
        ''' </summary>
        Public Overloads Sub RestituisciDatasetAsync(ByVal Qry As String, ByVal userState As Object)
            If (Me.RestituisciDatasetOperationCompleted Is Nothing) Then
                Me.RestituisciDatasetOperationCompleted = AddressOf Me.OnRestituisciDatasetOperationCompleted
            End If
            Me.InvokeAsync("RestituisciDataset", New Object() {Qry}, Me.RestituisciDatasetOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The callback raises RestituisciDatasetCompleted with the DataSet result when a handler
        ''' is attached.
        ''' </summary>
        Private Sub OnRestituisciDatasetOperationCompleted(ByVal arg As Object)
            If (Not (Me.RestituisciDatasetCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RestituisciDatasetCompleted(Me, New RestituisciDatasetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Forwards to the base class, which cancels the pending Async call started with this same
        ''' userState object. That call's completed event then reports Cancelled as True, and
        ''' reading its Result throws.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                ' Nothing returns False before any parsing, so a missing URL counts as not local.
                Return false
            End If
            ' System.Uri throws UriFormatException for relative or malformed text. There is no
            ' catch here, so the exception reaches the constructor or the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Port is the explicit port or the scheme default (80 for http, 443 for https), so a
            ' localhost URL without a port is never treated as local.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Event args for VerificaLicenzaCompleted. They hold the raw result array alongside the error,
    ''' cancellation flag and user state kept by the base class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class VerificaLicenzaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' This constructor is Friend, so only the proxy's completion callback creates these args.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' RaiseExceptionIfNecessary throws TargetInvocationException wrapping Error if the call
        ''' failed, or InvalidOperationException if it was cancelled. Only after both checks is
        ''' results(0) read, so handlers should test Error and Cancelled before touching Result.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Event args for CodiceAttivazioneCompleted; they expose the string reply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CodiceAttivazioneCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Same guard as the other Result properties. On success this returns the string, which may
        ''' be Nothing.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for VerificaLicenzaCompleted. sender is the ServiceSYTETOR instance that
    ''' ran the call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub VerificaLicenzaCompletedEventHandler(ByVal sender As Object, ByVal e As VerificaLicenzaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub CodiceAttivazioneCompletedEventHandler(ByVal sender As Object, ByVal e As CodiceAttivazioneCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub AttivaLicenzaCompletedEventHandler(ByVal sender As Object, ByVal e As AttivaLicenzaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub RinnovaLicenzaCompletedEventHandler(ByVal sender As Object, ByVal e As RinnovaLicenzaCompletedEventArgs)
    
    ''' <summary>
    ''' Handler signature for PubblicaGUIDClienteCompleted. Its args expose a Boolean Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub PubblicaGUIDClienteCompletedEventHandler(ByVal sender As Object, ByVal e As PubblicaGUIDClienteCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub DisattivazioneLicenzaCompletedEventHandler(ByVal sender As Object, ByVal e As DisattivazioneLicenzaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub RestituisciDatasetCompletedEventHandler(ByVal sender As Object, ByVal e As RestituisciDatasetCompletedEventArgs)
    
    ''' <summary>
    ''' Event args for AttivaLicenzaCompleted. Result yields the Integer reply after the error and
    ''' cancel checks.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AttivaLicenzaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Throws on error or cancellation; otherwise it converts results(0), where Nothing would
        ''' become 0.
        ''' </summary>
        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Event args for RinnovaLicenzaCompleted, with the same Integer result handling as
    ''' AttivaLicenza.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class RinnovaLicenzaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Event args for PubblicaGUIDClienteCompleted. Result is the Boolean reply, and Nothing would
    ''' become False.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PubblicaGUIDClienteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Event args for DisattivazioneLicenzaCompleted, exposing the Integer reply behind the same
    ''' guard.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DisattivazioneLicenzaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Event args for RestituisciDatasetCompleted. Result returns the deserialized DataSet only
    ''' when the call neither failed nor was cancelled.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class RestituisciDatasetCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
End Namespace
