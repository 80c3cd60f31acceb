''' <summary>
''' Opens the clsBrinoTix error dialog once per button. A timer handler set up before the modal call
''' reads the message, clears chkInvia and clicks the button; the returned Y or N and the text are
''' checked.
''' </summary>
Public Class TestBrinoTix

    <Theory>
    <InlineData("Si_Button", "Y")>
    <InlineData("No_Button", "N")>
    Public Sub GestioneErroreRispondeSecondoIlPulsante(Pulsante As String, Atteso As String)
        Dim Testo As String = ""
        QuandoAperta("frmGestioneErrore",
            Sub(f)
                ' Read inside the handler because the form is disposed once the call returns.
                Testo = Controllo(Of Label)(f, "lblTestoErrore").Text
                ' Cleared so the error is not sent anywhere.
                Controllo(Of CheckBox)(f, "chkInvia").Checked = False
                Controllo(Of Button)(f, Pulsante).PerformClick()
            End Sub)
        Dim Risposta As String = New BrinoTix.clsBrinoTix().GestioneErroreRest_Y_N("Errore di prova")
        Assert.Equal(Atteso, Risposta)
        Assert.Equal("Errore di prova", Testo)
    End Sub

End Class
