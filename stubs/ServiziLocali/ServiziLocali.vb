' Sostituto locale dei due servizi SOAP del produttore, non disponibili qui:
' ServizioErroriZallaFen (la segnalazione errori, scritta nel file casella invece che spedita per posta)
' e ServiceSYTETOR (il server delle licenze, che rifiuta sempre). Ascolta su http://localhost:18080/.
Public Module ServiziLocali

    Private ReadOnly Soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
    Private ReadOnly Tempuri As XNamespace = "http://tempuri.org/"
    Private Ascoltatore As HttpListener

    Sub Main()
        Avvia()
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    Public Sub Avvia()
        If Ascoltatore IsNot Nothing Then Exit Sub
        Ascoltatore = New HttpListener
        Ascoltatore.Prefixes.Add("http://localhost:18080/")
        Ascoltatore.Start()
        Dim Filo As New Threading.Thread(AddressOf Ascolta) With {.IsBackground = True}
        Filo.Start()
    End Sub

    Public Function CasellaPosta() As String
        Return Path.Combine(Path.GetTempPath(), Impostazione("CasellaPosta"))
    End Function

    Private Function Impostazione(ByVal Nome As String) As String
        Dim Config = Configuration.ConfigurationManager.OpenExeConfiguration(GetType(ServiziLocali).Assembly.Location)
        Return Config.AppSettings.Settings(Nome).Value
    End Function

    Private Sub Ascolta()
        Do
            Dim Contesto As HttpListenerContext = Ascoltatore.GetContext()
            Dim Chiamata As XElement = XDocument.Load(Contesto.Request.InputStream).Descendants(Soap + "Body").Elements().First()
            Dim Metodo As String = Chiamata.Name.LocalName
            Dim Risultato As String = Risposta(Metodo, Chiamata)
            Dim Busta As New XDocument(
                New XElement(Soap + "Envelope", New XAttribute(XNamespace.Xmlns + "soap", Soap),
                    New XElement(Soap + "Body",
                        New XElement(Tempuri + (Metodo & "Response"),
                            If(Risultato Is Nothing, Nothing, New XElement(Tempuri + (Metodo & "Result"), Risultato))))))
            Contesto.Response.ContentType = "text/xml; charset=utf-8"
            Using Scrittore As New StreamWriter(Contesto.Response.OutputStream, New Text.UTF8Encoding(False))
                Busta.Save(Scrittore)
            End Using
            Contesto.Response.Close()
        Loop
    End Sub

    ''' <summary>
    ''' La segnalazione con la password giusta va nella casella; il server delle licenze rifiuta:
    ''' nessun codice, stato 1 ("Impossibile attivare"), False, nessun dataset.
    ''' </summary>
    Private Function Risposta(ByVal Metodo As String, ByVal Chiamata As XElement) As String
        Select Case Metodo
            Case "SendMailServizioErroriZallaFen"
                If Chiamata.Element(Tempuri + "PasswordDiAccessoAlServizio").Value <> Impostazione("PasswordServizioErrori") Then Return "false"
                File.AppendAllText(CasellaPosta(), Now & vbCrLf & Chiamata.Element(Tempuri + "TestoErrore").Value & vbCrLf & vbCrLf)
                Return "true"
            Case "CodiceAttivazione"
                Return ""
            Case "AttivaLicenza", "RinnovaLicenza", "DisattivazioneLicenza"
                Return "1"
            Case "RestituisciDataset"
                Return Nothing
            Case Else
                Return "false"
        End Select
    End Function

End Module
