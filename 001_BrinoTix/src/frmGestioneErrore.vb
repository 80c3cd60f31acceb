' An error-report dialog whose Yes and No buttons record the user's answer, optionally send the
' error text to the remote error service, and then close the form with the matching dialog result.
' The report also carries the processor identifier read through WMI, the OS name, the answer, and
' a GUID read from settings when the error text mentions a known module.
Imports System.Management
Public Class frmGestioneErrore


    ''' <summary>
    ''' Holds SI or NO from the clicked button; it must be set before InviaSegnalazione runs,
    ''' because that method copies it into the report.
    ''' </summary>
    Private SINO As String = ""
    Private Sub Si_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Si_Button.Click
        SINO = "SI"
        If InviaSegnalazione() Then
            Me.DialogResult = Windows.Forms.DialogResult.Yes
            Me.Close()
        End If
    End Sub

    Private Sub No_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles No_Button.Click
        SINO = "NO"
        If InviaSegnalazione() Then
            Me.DialogResult = Windows.Forms.DialogResult.No
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Sends nothing when the checkbox is clear. Send failures are shown in a message box rather
    ''' than raised, and every path returns True, so both button handlers always close the dialog.
    ''' </summary>
    Private Function InviaSegnalazione() As Boolean
        If chkInvia.Checked Then
            Cursor.Current = Cursors.WaitCursor
            Dim wsrv As New WebServiceZallaFen.ServizioErroriZallaFen
            Dim InfoMacchina As String = ""
            Dim GUID As String = "Non gestito"
            ' If the text mentions both modules, the Parcellazione value replaces the Fatturazione
            ' one; an empty stored value becomes Demo.
            If InStr(1, lblTestoErrore.Text, "Fatturazione") > 0 Then
                GUID = LeggiDatoXml("Fatturazione", "GUID")
                If Len(GUID) = 0 Then GUID = "Demo"
            End If
            If InStr(1, lblTestoErrore.Text, "Parcellazione") > 0 Then
                GUID = LeggiDatoXml("Parcellazione", "GUID")
                If Len(GUID) = 0 Then GUID = "Demo"
            End If
            InfoMacchina = vbCr + "Codice macchina: " + CodiceMacchina() + " OS: " + My.Computer.Info.OSFullName
            Try
                If wsrv.SendMailServizioErroriZallaFen("YOUR_SERVICE_PASSWORD", lblTestoErrore.Text + InfoMacchina + " Risposta:" + SINO + " GUID:" + GUID) Then
                    Cursor.Current = Cursors.Default
                    MsgBox("La segnalazione è stata inviata. Grazie.", MsgBoxStyle.Information)
                End If
            Catch ex As Exception
                MsgBox("La segnalazione non è stata inviata: " & ex.Message, MsgBoxStyle.Exclamation)
            End Try
            Cursor.Current = Cursors.Default
        End If
        Return True
    End Function

    ''' <summary>
    ''' Queries WMI for processors; with several, the last ProcessorID wins, and with none the
    ''' result is an empty string.
    ''' </summary>
    Private Function CodiceMacchina() As String
        Dim searcher As New ManagementObjectSearcher("Select * From Win32_Processor")
        Dim collection As ManagementObjectCollection = searcher.Get()
        CodiceMacchina = ""
        For Each Processore As ManagementObject In collection
            CodiceMacchina = Processore("ProcessorID")
        Next
        collection.Dispose()
        searcher.Dispose()
        Return CodiceMacchina
    End Function
End Class
