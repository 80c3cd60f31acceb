Public Class TestServizi

    Public Sub New()
        ServiziLocali.Avvia()
    End Sub

    <Fact>
    Public Sub SegnalazioneErroreArrivaNellaCasella()
        Dim Testo As String = "Errore di prova " & Guid.NewGuid().ToString()
        Dim wsrv As New BrinoTix.WebServiceZallaFen.ServizioErroriZallaFen
        Assert.True(wsrv.SendMailServizioErroriZallaFen("YOUR_SERVICE_PASSWORD", Testo))
        Assert.Contains(Testo, IO.File.ReadAllText(ServiziLocali.CasellaPosta()))
    End Sub

    <Fact>
    Public Sub AttivazioneOnlineRifiutataPassaAlTelefono()
        Pulisci("SYTETOR")
        Dim Titolo As String = ""
        Using f As New Registrazione.frmAttivazioneLicenza
            f.Show()
            Controllo(Of RadioButton)(f, "optAttivazione").Checked = True
            Controllo(Of Button)(f, "cmdNext").PerformClick()
            Controllo(Of TextBox)(f, "txtLicenza").Text = Guid.NewGuid().ToString()
            Controllo(Of RadioButton)(f, "optAttivazioneOnline").Checked = True
            QuandoAperta("MessageBoxForm", Sub(m)
                                               Titolo = m.Text
                                               m.Close()
                                           End Sub)
            Controllo(Of Button)(f, "cmdNext").PerformClick()
            Assert.EndsWith("Stato 1", Titolo)
            Assert.True(Controllo(Of RadioButton)(f, "optAttivazioneTel").Checked)
            Dim L As New SkeyLicenza.Licenza
            Assert.Equal("", L.RecuperaLicenza)
            Assert.Equal("", L.RecuperaGUID)
            Controllo(Of Button)(f, "cmdNext").PerformClick()
            Assert.True(Controllo(Of GroupBox)(f, "grp3").Visible)
        End Using
    End Sub

End Class
