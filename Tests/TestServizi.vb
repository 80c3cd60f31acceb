''' <summary>
''' Tests error reporting and online activation against local services; the constructor starts them
''' with ServiziLocali.Avvia, and xUnit calls it before each test. The error tests register a
''' handler for frmGestioneErrore and, inside it, register a second handler for MessageBoxForm
''' before clicking Si_Button. This order is needed because the confirmation or warning appears as a
''' result of that click. The report is then started with GestioneErroreRest_Y_N, and the message
''' text captured by the inner handler is checked afterwards. The activation test opens the wizard
''' directly and checks what happens when the online path is refused.
''' </summary>
Public Class TestServizi

    Public Sub New()
        ServiziLocali.Avvia()
    End Sub

    <Theory>
    <InlineData("Errore di prova", "Non gestito")>
    <InlineData("Errore Fatturazione", "Demo")>
    Public Sub SegnalazioneErroreInviataArrivaNellaCasella(Errore As String, Guida As String)
        ' A new GUID makes the text unique, so the mailbox check can only match this run's report.
        Dim Testo As String = Errore & " " & Guid.NewGuid().ToString()
        Dim Conferma As String = ""
        QuandoAperta("frmGestioneErrore",
            Sub(f)
                QuandoAperta("MessageBoxForm", Sub(m)
                                                   Conferma = TestoMessaggio(m)
                                                   m.Close()
                                               End Sub)
                Controllo(Of Button)(f, "Si_Button").PerformClick()
            End Sub)
        Assert.Equal("Y", New BrinoTix.clsBrinoTix().GestioneErroreRest_Y_N(Testo))
        Assert.Equal("La segnalazione è stata inviata. Grazie.", Conferma)
        ' The pattern expects the escaped text, whitespace, "Codice macchina:" followed by one
        ' token without spaces, then OS and "Risposta:SI GUID:" with the expected guide, ending in
        ' CRLF or LF. For example, "Errore Fatturazione" must be reported with GUID:Demo.
        Assert.Matches(Text.RegularExpressions.Regex.Escape(Testo) & "\s+Codice macchina: \S+ OS: .* Risposta:SI GUID:" & Guida & "\r?\n", IO.File.ReadAllText(ServiziLocali.CasellaPosta()))
    End Sub

    <Fact>
    Public Sub SegnalazioneSenzaServizioAvvisaEContinua()
        Dim Impostazioni = BrinoTix.My.MySettings.Default
        Dim Indirizzo As String = Impostazioni("BrinoTix_zallafen_ServizioErroriZallaFen")
        ' The service address setting is pointed at localhost:18081, and the assertion at the end
        ' expects sending to fail there. Finally puts the saved address back.
        Impostazioni("BrinoTix_zallafen_ServizioErroriZallaFen") = "http://localhost:18081/ServizioErroriZallaFen.asmx"
        Dim Avviso As String = ""
        QuandoAperta("frmGestioneErrore",
            Sub(f)
                QuandoAperta("MessageBoxForm", Sub(m)
                                                   Avviso = TestoMessaggio(m)
                                                   m.Close()
                                               End Sub)
                Controllo(Of Button)(f, "Si_Button").PerformClick()
            End Sub)
        Try
            ' The answer is still "Y" when sending fails; only the message changes, to a warning.
            Assert.Equal("Y", New BrinoTix.clsBrinoTix().GestioneErroreRest_Y_N("Errore di prova"))
        Finally
            Impostazioni("BrinoTix_zallafen_ServizioErroriZallaFen") = Indirizzo
        End Try
        Assert.StartsWith("La segnalazione non è stata inviata: ", Avviso)
    End Sub

    <Fact>
    Public Sub AttivazioneOnlineRifiutataPassaAlTelefono()
        Pulisci("SYTETOR")
        Dim Titolo As String = ""
        Using f As New Registrazione.frmAttivazioneLicenza
            f.Show()
            Controllo(Of RadioButton)(f, "optAttivazione").Checked = True
            Controllo(Of Button)(f, "cmdNext").PerformClick()
            ' A random GUID serves as a licence code the online activation should refuse.
            Controllo(Of TextBox)(f, "txtLicenza").Text = Guid.NewGuid().ToString()
            Controllo(Of RadioButton)(f, "optAttivazioneOnline").Checked = True
            QuandoAperta("MessageBoxForm", Sub(m)
                                               Titolo = m.Text
                                               m.Close()
                                           End Sub)
            Controllo(Of Button)(f, "cmdNext").PerformClick()
            ' The refusal's title ends with "Stato 1", and the wizard then moves the choice to
            ' phone activation.
            Assert.EndsWith("Stato 1", Titolo)
            Assert.True(Controllo(Of RadioButton)(f, "optAttivazioneTel").Checked)
            Dim L As New SkeyLicenza.Licenza
            ' The refused attempt stores neither a licence code nor a GUID.
            Assert.Equal("", L.RecuperaLicenza)
            Assert.Equal("", L.RecuperaGUID)
            Controllo(Of Button)(f, "cmdNext").PerformClick()
            ' Next on the phone option shows the step with grp3, where the operator's code is
            ' entered.
            Assert.True(Controllo(Of GroupBox)(f, "grp3").Visible)
        End Using
    End Sub

End Class
