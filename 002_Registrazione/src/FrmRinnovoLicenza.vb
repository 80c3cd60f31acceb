''' <summary>
''' Shows a license-renewal prompt with three ways out: renew online, open a web page or quit. On
''' load it reads the expiry date through SkeyLicenza.Licenza and words the message from the days
''' left. Renewing asks a web service for a new code, then activates it, and saves the code locally
''' only when activation returns 0. Each exit path sets the shared flags StoUscendo, Uscita and
''' LicenzaCorretta to True before closing and disposing the form.
''' </summary>
Public Class frmRinnovoLicenza

    Private Sub frmRinnovoLicenza_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim s As New SkeyLicenza.Licenza
        Dim blnCopiaMancante As Boolean = False
        Dim DataScadenza As Date
        Dim anni As Integer
        Dim unita As String

        ' Runs the license check first, then reads the expiry date from the same object.
        s.ControlloLicenza()
        DataScadenza = s.RestituiscimDataScadenza()
        ' The count is in whole days, whatever the variable name says. For example, an expiry 5
        ' days ahead gives 5 and the text "5 giorni", and exactly 1 gives the singular "giorno".
        ' Any count outside 1 to 40, zero or negative included, gets the expired wording.
        anni = DateDiff(DateInterval.Day, Now, DataScadenza)
        If anni > 0 And anni <= 40 Then
            If anni = 1 Then
                unita = " giorno"
            Else
                unita = " giorni"
            End If

            lblMessaggio.Text = "Il tuo abbonamento a ZallaFen Visualizza e Stampa Fatture Elettroniche scade tra " & anni & unita & ". Rinnovalo subito! Potrai continuare ad utilizzare il programma e ricevere gli aggiornamenti."
        Else
            lblMessaggio.Text = "Il tuo abbonamento a ZallaFen Visualizza e Stampa Fatture Elettroniche  è scaduto. Rinnovalo subito! Potrai continuare ad utilizzare il programma e ricevere gli aggiornamenti."
        End If
        s = Nothing
    End Sub

    Private Sub cmdExit_Click(sender As Object, e As EventArgs) Handles cmdExit.Click
        StoUscendo = True
        Uscita = True

        LicenzaCorretta = True
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub Rinnova()
        Dim licenza As New SkeyLicenza.Licenza
        Dim NuovaLicenza As String
        Dim CodMacchina As String
        ' 999 matches no Select case, so if the activation call fails under Resume Next the user
        ' sees the unknown-error message.
        Dim Stato As Integer = 999
        Dim CodiceUtente As String

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim Servizio As New ServizioAttivazioniSYTETOR.ServiceSYTETOR


        CodiceUtente = ""
        ' An empty GUID skips the web service entirely and shows the product-code message instead.
        CodiceUtente = licenza.RecuperaGUID

        If CodiceUtente <> "" Then
            ' Under Resume Next a failing call leaves its variable unset, and the next call still
            ' runs with that value.
            On Error Resume Next
            CodMacchina = licenza.CodiceMacchinaRilevato
            On Error Resume Next
            NuovaLicenza = Servizio.CodiceAttivazione(CodMacchina, CodiceUtente)
            On Error Resume Next
            Stato = Servizio.AttivaLicenza(CodMacchina, NuovaLicenza, CodiceUtente, Now, Now, True)


            Select Case Stato
                Case 0 'attivata correttamente

                    MsgBox("Rinnovo attivato correttamente.", vbInformation, Me.Text)
                    ' The new code is stored on the object and saved only on status 0. Statuses 1
                    ' to 3 and any other value only report, with the state named in the title.
                    licenza.NLicenza = NuovaLicenza
                    licenza.SalvaLicenza(NuovaLicenza)
                Case 1 ' impossibile attivare

                    MsgBox("Impossibile attivare l'abbonamento. Chiamare il numero 02.12.34.56.78.", vbExclamation, Me.Text & " Stato 1")
                Case 2 ' abbonamento non prorogato
                    MsgBox("L'abbonamento non è stato ancora rinnovato. Chiamare il numero 02.12.34.56.78.", vbExclamation, Me.Text & " Stato 2")
                Case 3 ' Licenza non valida
                    MsgBox("Licenza non valida. Chiamare il numero 02.12.34.56.78.", vbExclamation, Me.Text & " Stato 3")
                Case Else
                    MsgBox("Si è verificato un errore sconosciuto durante l'attivazione. Chiamare il numero 02.12.34.56.78.", vbExclamation, Me.Text & " Stato sconoscito")
            End Select
            On Error GoTo 0

            System.Windows.Forms.Cursor.Current = Cursors.Default


        Else
            MsgBox("Codice prodotto non rilevato. Chiamare il numero 02.12.34.56.78.", vbExclamation, Me.Text & " GIUD Sconoscito")
        End If
        ' These flags are set whatever the outcome, the same as in the other exit handlers.
        LicenzaCorretta = True
        StoUscendo = True
        Uscita = True

        Me.Close()
        Me.Dispose()

    End Sub

    Private Sub cmdRinnova_Click(sender As Object, e As EventArgs) Handles cmdRinnova.Click
        Call Rinnova()
    End Sub

    Private Sub cmdRichidiRinnovo_Click(sender As Object, e As EventArgs) Handles cmdRichidiRinnovo.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        StoUscendo = True
        Uscita = True
        LicenzaCorretta = True
        ' The flags are set before the renewal page opens, as in the other exits.
        Call ApriLink("https://www.fatture-software.example/prodotti/stampaftxml/vetrina.aspx")
        System.Windows.Forms.Cursor.Current = Cursors.Default

        Me.Close()
        Me.Dispose()
    End Sub
End Class
