Imports Registrazione
Imports SkeyLicenza
Public Class frmLicenza

    Sub TipoMessaggio(ByVal Scaduta)
        If Scaduta = False Then

            txtMessaggio.Text = "Attenzione! La versione di prova è valida per 10 giorni e per un numero massimo di 3 fatture"
        Else
            txtMessaggio.Text = "Attenzione! Licenza scaduta"
        End If
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkSito.LinkClicked
        ApriLink("https://www.vendor-site.example/prodotti/stampaftxml/listino.aspx")
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
        Me.Dispose()
    End Sub


    ''' <summary>
    ''' Blocks until activation finishes; with no licence the process ends at once via End.
    ''' </summary>
    Private Sub PrimoControlloLicenza()
        Dim C As New clsRegistrazione
        'Cerco la conferma della disponibilità della licenza
        C.ControlloAttivazione(True)
        'Finché non ho finito di fare i controlli entro qua
        Cursor.Current = Cursors.Default
        ' DoEvents keeps processing window messages while waiting, so other handlers may run
        ' meanwhile.
        Do Until C.FinitoAttivazione
            Application.DoEvents()
        Loop
        'Ora vedo se ho la licenza
        If C.PresenzaLicenza() = False Then
            'Non ho nessuna licenza, esco dal programma.
            End
        End If
        C = Nothing

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Hidden so the form stays out of sight while waiting; it is closed only if a licence is
        ' found.
        Me.Visible = False
        PrimoControlloLicenza()
        Me.Close()
        Me.Dispose()
    End Sub
End Class
