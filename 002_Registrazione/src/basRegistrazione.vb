Module basRegistrazione

    Public Uscita As Boolean
    Public StoUscendo As Boolean
    Public LicenzaCorretta As Boolean

    ''' <summary>
    ''' Apre un percorso o un indirizzo con il programma associato; se non parte, ripiega sulla
    ''' finestra "Apri con" di Windows.
    ''' </summary>
    Public Sub ApriLink(ByVal ILink As String)
        Dim ProcessoApriLink As New Process

        Try
            ProcessoApriLink.StartInfo.FileName = ILink
            ProcessoApriLink.StartInfo.Arguments = ""
            ProcessoApriLink.StartInfo.UseShellExecute = True
            ProcessoApriLink.Start()
        Catch Ex As Exception
            ProcessoApriLink.StartInfo.FileName = "rundll32.exe"
            ProcessoApriLink.StartInfo.Arguments = "shell32.dll,OpenAs_RunDLL " & ILink
            ProcessoApriLink.Start()
        End Try

    End Sub

End Module
