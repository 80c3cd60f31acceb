Public Class clsRegistrazione

    ''' <summary>
    ''' Apre la procedura guidata di attivazione (Forza, nessuna licenza valida per questa macchina
    ''' o licenza da 10 giorni) o il rinnovo (abbonamento scaduto o in scadenza entro 40 giorni);
    ''' altrimenti ha già finito.
    ''' </summary>
    Public Sub ControlloAttivazione(ByVal Forza As Boolean)
        Dim Controllo As New SkeyLicenza.Licenza
        Dim Attivazione As frmAttivazioneLicenza
        Dim Rinnovo As frmRinnovoLicenza

        Uscita = False
        StoUscendo = False
        LicenzaCorretta = False

        Controllo.NLicenza = Controllo.RecuperaLicenza
        If Forza OrElse Controllo.VerificaNumeroLicenza = False OrElse Controllo.RestuisciM10GG Then
            Attivazione = New frmAttivazioneLicenza
            Attivazione.Show()
        ElseIf DateDiff(DateInterval.Day, Now, Controllo.RestituiscimDataScadenza) <= 40 Then
            Rinnovo = New frmRinnovoLicenza
            Rinnovo.Show()
        Else
            Uscita = True
        End If
    End Sub

    Public ReadOnly Property FinitoAttivazione As Boolean
        Get
            Return Uscita
        End Get
    End Property

    Public Function PresenzaLicenza() As Boolean
        Dim Controllo As New SkeyLicenza.Licenza

        ' Uscito con Esci o Acquista
        If StoUscendo AndAlso Not LicenzaCorretta Then Return False

        Controllo.NLicenza = Controllo.RecuperaLicenza
        Return Controllo.VerificaNumeroLicenza
    End Function

End Class
