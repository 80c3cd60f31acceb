''' <summary>
''' Builds a message holding the program label, error number, description, origin and version
''' (major.minor.revision), then passes it to clsBrinoTix.GestioneErroreRest_Y_N. A reply of "N"
''' ends the whole process through End. If reporting itself throws, a critical message box shows the
''' description with that exception's message.
''' </summary>
Module basGestioneErrore

    Public Sub GestioneErroreNet(ByVal Numero As Integer, ByVal Descrizione As String, ByVal Dadove As String, Optional ByVal SenzaMessaggio As Boolean = False)
        Dim Messaggio As String


        Try

            Err.Number = 0

            Messaggio = ""
            Messaggio = "Errore Visualizza e Stampa Fatture Elettroniche: " & Numero & ", " & Descrizione & ", " & Dadove & " " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision


            Dim ObjGestioneErrore As New BrinoTix.clsBrinoTix
            If ObjGestioneErrore.GestioneErroreRest_Y_N(Messaggio) = "N" Then
                End
            End If

            ObjGestioneErrore = Nothing

        Catch Errore As Exception
            ' A failure while reporting shows the error and the failure.
            MsgBox("Errore imprevisto." & vbCrLf & Descrizione & vbCrLf & Errore.Message, vbCritical, "Controllo:")
        End Try
    End Sub


End Module
