Public Class clsBrinoTix

    ''' <summary>
    ''' Mostra l'errore e chiede se continuare: "N" quando si sceglie No, "Y" altrimenti.
    ''' </summary>
    Public Function GestioneErroreRest_Y_N(ByVal Messaggio As String) As String
        Dim frm As New frmGestioneErrore
        frm.lblTestoErrore.Text = Messaggio
        If frm.ShowDialog() = DialogResult.No Then
            GestioneErroreRest_Y_N = "N"
        Else
            GestioneErroreRest_Y_N = "Y"
        End If
        frm.Dispose()
    End Function

End Class
