''' <summary>
''' Shows an XML invoice in the wbAnteprima browser control after copying two XSL stylesheets from
''' the application folder into the XML file's folder. NomeFileXmlAnt must be set before
''' ApriAnteprima runs, and the toolbar later reloads, prints, or passes that same path to ApriLink.
''' </summary>
Public Class frmAnteprima
    Public NomeFileXmlAnt As String

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Try
            ' Buttons are matched by caption text, including the & accelerator marker, so changing
            ' a button's text silently disables its case.
            Select Case e.ClickedItem.Text
                Case "&Aggiorna"

                    wbAnteprima.Navigate(NomeFileXmlAnt)

                Case "&Stampa"
                    Try
                        wbAnteprima.ShowPrintDialog()
                    Catch ex As Exception
                        MsgBox(ex.Message)
                    End Try

                Case "Apri in In&ternet Explorer"

                    ApriLink(NomeFileXmlAnt)

            End Select

        Catch ex As Exception

        End Try
    End Sub

    Sub ApriAnteprima()
        Try
            Dim nomeFileLocale As String
            Dim nomeFileLocale2 As String
            Dim nomeFileXsl As String
            Dim nomeFileXsl2 As String
            nomeFileLocale = System.IO.Path.GetDirectoryName(NomeFileXmlAnt) & "\fatturapa_v1.2.xsl"
            nomeFileLocale2 = System.IO.Path.GetDirectoryName(NomeFileXmlAnt) & "\fatturaordinaria_v1.2.1.xsl"

            nomeFileXsl = Application.StartupPath & "\fatturapa_v1.2.xsl"
            nomeFileXsl2 = Application.StartupPath & "\fatturaordinaria_v1.2.1.xsl"

            ' A copy is made only when the file is missing, so an existing copy is never
            ' overwritten. A missing source file throws, and the catch below handles it, which
            ' skips the navigation.
            If Not System.IO.File.Exists(nomeFileLocale) Then
                System.IO.File.Copy(nomeFileXsl, nomeFileLocale)
            End If
            If Not System.IO.File.Exists(nomeFileLocale2) Then
                System.IO.File.Copy(nomeFileXsl2, nomeFileLocale2)
            End If
            wbAnteprima.Navigate(NomeFileXmlAnt)
        Catch ex As Exception
            GestioneErroreNet(0, ex.Message, "ApriAnteprima", False)
        End Try
    End Sub

End Class
