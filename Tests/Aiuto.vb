Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Chiude dai test le finestre modali: un Timer cerca la finestra aperta del tipo dato e le applica l'azione.
''' </summary>
Module Aiuto

    Private Const Nascosti As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    ''' <summary>Testi delle MsgBox chiuse dall'automa.</summary>
    Public Messaggi As New List(Of String)
    ''' <summary>Risposta dell'automa alle MsgBox e percorso scelto nelle finestre di file e cartelle.</summary>
    Public Risposta As DialogResult = DialogResult.Yes
    Public PercorsoDialogo As String = ""
    Private Automa As Timer
    ''' <summary>La cartella stubs/ del progetto, accanto a Tests.</summary>
    Public ReadOnly CartellaStubs As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "stubs"))

    Public Sub QuandoAperta(ByVal NomeTipo As String, ByVal Azione As Action(Of Form))
        Dim Orologio As New Timer With {.Interval = 100}
        AddHandler Orologio.Tick,
            Sub()
                For Each Finestra As Form In Application.OpenForms
                    If Finestra.GetType().Name = NomeTipo AndAlso Finestra.Visible Then
                        Orologio.Stop()
                        Orologio.Dispose()
                        Azione(Finestra)
                        Exit For
                    End If
                Next
            End Sub
        Orologio.Start()
    End Sub

    ''' <summary>Toglie le impostazioni salvate dall'applicazione, se ce ne sono.</summary>
    Public Sub Pulisci(ByVal Applicazione As String)
        Try
            DeleteSetting(Applicazione)
        Catch
        End Try
    End Sub

    Public Function Controllo(Of T As Control)(ByVal Finestra As Control, ByVal Nome As String) As T
        Return CType(Finestra.Controls.Find(Nome, True)(0), T)
    End Function

    ''' <summary>
    ''' Come l'utente: chiude l'avviso della versione di prova, continua dopo un errore senza inviarlo,
    ''' risponde alle MsgBox e sceglie PercorsoDialogo nelle finestre di file e cartelle.
    ''' </summary>
    Public Sub AvviaAutoma()
        Messaggi.Clear()
        Risposta = DialogResult.Yes
        FermaAutoma()
        Automa = New Timer With {.Interval = 50}
        AddHandler Automa.Tick,
            Sub()
                For Each Finestra As Form In Application.OpenForms
                    If Not Finestra.Visible Then Continue For
                    Select Case Finestra.GetType().Name
                        Case "frmLicenza"
                            Controllo(Of Button)(Finestra, "Button1").PerformClick()
                        Case "frmGestioneErrore"
                            Messaggi.Add(Controllo(Of Label)(Finestra, "lblTestoErrore").Text)
                            Controllo(Of CheckBox)(Finestra, "chkInvia").Checked = False
                            Controllo(Of Button)(Finestra, "Si_Button").PerformClick()
                        Case "MessageBoxForm"
                            Messaggi.Add(TestoMessaggio(Finestra))
                            Finestra.DialogResult = Risposta
                        Case "DialogForm"
                            Dim Dialogo As Object = Finestra.GetType().GetField("owner", Nascosti).GetValue(Finestra)
                            If TypeOf Dialogo Is FolderBrowserDialog Then
                                CType(Dialogo, FolderBrowserDialog).SelectedPath = PercorsoDialogo
                                Finestra.DialogResult = DialogResult.OK
                            Else
                                CType(GetType(FileDialog).GetField("fileNameComboBox", Nascosti).GetValue(Dialogo), ComboBox).Text = PercorsoDialogo
                                CType(GetType(FileDialog).GetField("openSaveButton", Nascosti).GetValue(Dialogo), Button).PerformClick()
                            End If
                        Case Else
                            Continue For
                    End Select
                    Exit For
                Next
            End Sub
        Automa.Start()
    End Sub

    ''' <summary>Il testo di una MsgBox aperta.</summary>
    Public Function TestoMessaggio(ByVal Finestra As Form) As String
        Return Finestra.GetType().GetField("msgbox_text", Nascosti).GetValue(Finestra)
    End Function

    Public Sub FermaAutoma()
        If Automa IsNot Nothing Then Automa.Dispose()
        Automa = Nothing
    End Sub

    ''' <summary>Chiama un metodo protetto, come OnClick, come farebbe il controllo stesso.</summary>
    Public Sub Chiama(ByVal Oggetto As Object, ByVal Metodo As String, ByVal ParamArray Argomenti() As Object)
        Dim Tipo As Type = Oggetto.GetType()
        While Tipo.GetMethod(Metodo, Nascosti Or BindingFlags.DeclaredOnly) Is Nothing
            Tipo = Tipo.BaseType
        End While
        Tipo.GetMethod(Metodo, Nascosti Or BindingFlags.DeclaredOnly).Invoke(Oggetto, Argomenti)
    End Sub

    ''' <summary>Attende, elaborando i messaggi, finché la condizione è vera o passano dieci secondi.</summary>
    Public Sub Attendi(ByVal Condizione As Func(Of Boolean))
        Dim Limite As Date = Now.AddSeconds(10)
        Do Until Condizione() OrElse Now > Limite
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

End Module
