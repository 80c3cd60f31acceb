' Shared helpers for the viewer: opening files and external programs, printing HTML to PDF with a
' headless Chrome, extracting the content of signed .p7m files with Chilkat, exporting Janus grids
' and saving or restoring grid and dock-panel layouts, license checks, and launching the updater
' and access-log executables. Settings shared with those executables are kept through
' GetSetting/SaveSetting under the "ZallaFenLiveUpdate" and "VisualizzaStampaFE" sections.
' VerificaChrome reads the same App Paths entry as StampainPDFChrome, so it should pass before
' printing. List layouts must be saved and restored through the paired methods so that both strip
' spaces from the file name in the same way.
Imports Janus.Windows.GridEX.Export
Imports Janus.Windows.UI.Dock

Module basCostanti


    ''' <summary>
    ''' Opens a path through the shell, so the handler associated with its extension or scheme runs.
    ''' If that start throws, the Windows "Open with" dialog is shown for the same path instead; an
    ''' exception from this second start is not caught.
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

    ''' <summary>
    ''' Chrome è installato quando il percorso registrato in App Paths indica un file esistente.
    ''' </summary>
    Public Function VerificaChrome() As Boolean
        ' Registry.GetValue returns Nothing when the key itself is missing, and Len of Nothing is
        ' 0, so a missing key yields False instead of an error.
        Dim PathChrome As String = My.Computer.Registry.GetValue(ChiaveChrome, "", "")
        Return Len(PathChrome) > 0 AndAlso System.IO.File.Exists(PathChrome)
    End Function

    ''' <summary>
    ''' Starts the browser at the App Paths location with no window and prints the HTML file to the
    ''' PDF path.
    ''' </summary>
    Public Sub StampainPDFChrome(ByVal NomeFilePdf As String, ByVal NomeFileHtml As String)
        Dim ProcessoChrome As New Process

        ProcessoChrome.StartInfo.FileName = My.Computer.Registry.GetValue(ChiaveChrome, "", "")
        ' Both paths are wrapped in double quotes so names with spaces reach the browser as single
        ' arguments.
        ProcessoChrome.StartInfo.Arguments = "--headless --disable-gpu --print-to-pdf=""" & NomeFilePdf & """ """ & NomeFileHtml & """"
        ProcessoChrome.StartInfo.UseShellExecute = False
        ProcessoChrome.Start()
        ' Blocks until the browser process ends, so callers can use the PDF right after the call
        ' returns.
        ProcessoChrome.WaitForExit()
    End Sub

    ''' <summary>
    ''' Read by both VerificaChrome and StampainPDFChrome, so the check and the launch use the same
    ''' executable path.
    ''' </summary>
    Private Const ChiaveChrome As String = "HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\chrome.exe"

    ''' <summary>
    ''' Verifies a signed .p7m and writes its content to a folder under TEMP. It returns the
    ''' extracted file's path, or "" when verification fails.
    ''' </summary>
    Public Function estraiP7m(ByVal NomeFileP7M As String) As String
        Dim mCrypt As New Chilkat.Crypt2
        Dim NomeFile As String
        Dim LcCartella As String
        Dim LcSuccess As Boolean
        Dim LcFileNameNew As String
        Dim LcPercorsoTemp As String

        ' Default result: if unlocking fails, the input path itself is returned, not "".
        estraiP7m = NomeFileP7M


        NomeFile = System.IO.Path.GetFileName(NomeFileP7M)

        LcSuccess = mCrypt.UnlockComponent("CHILKAT_UNLOCK_CODE")
        LcPercorsoTemp = Environment.GetEnvironmentVariable("TEMP")
        ' Every ".p7m" and ".xml" is removed, ignoring case: for "IT01_FPA.xml.p7m" the folder is
        ' %TEMP%\IT01_FPA and the output file is %TEMP%\IT01_FPA\IT01_FPA.xml.
        LcCartella = LcPercorsoTemp & "\" & Replace(Replace(NomeFile, ".p7m", "", Compare:=CompareMethod.Text), ".xml", "", Compare:=CompareMethod.Text)

        LcFileNameNew = ""
        If (LcSuccess <> True) Then
            MsgBox(mCrypt.LastErrorText)
            Exit Function
        End If

        If (System.IO.Directory.Exists(LcCartella) <> True) Then
            System.IO.Directory.CreateDirectory(LcCartella)
        End If

        mCrypt.CadesEnabled = True
        mCrypt.HashAlgorithm = "sha1"

        mCrypt.HashAlgorithm = "sha256"


        ' Find the original file name:
        ' Remove the ".p7m" from the end of the signed file to
        ' determine the original filename.
        LcFileNameNew = LcCartella & "\" & Replace(NomeFile, ".p7m", "", Compare:=CompareMethod.Text)

        ' Any earlier extraction with the same name is deleted first, so an old file never stands
        ' in for this one.
        If (System.IO.File.Exists(LcFileNameNew) = True) Then

            Kill(LcFileNameNew)
        End If


        ' Checks the signature and, on success, writes the unsigned content to the output path.
        LcSuccess = mCrypt.VerifyP7M(NomeFileP7M, LcFileNameNew)

        If (LcSuccess <> True) Then

            MsgBox(mCrypt.LastErrorText)
            estraiP7m = ""
            Exit Function
        End If
        estraiP7m = LcFileNameNew


    End Function
    ''' <summary>
    ''' Writes every row of the grid, child tables included, to a file picked in a save dialog that
    ''' suggests the .xml extension; nothing happens if the dialog is cancelled.
    ''' </summary>
    Public Sub EsportaCSVJanus(ByVal Lista As Janus.Windows.GridEX.GridEX)
        Try
            Dim Sav As New SaveFileDialog
            Dim Fd As New GridEXExporter
            Dim st As System.IO.FileStream
            Sav.DefaultExt = "xml"
            Sav.Filter = "file dati xml|*xml"
            If Sav.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Fd.GridEX = Lista
                Fd.ExportMode = Janus.Windows.GridEX.ExportMode.AllRows
                Fd.IncludeChildTables = True
                st = New System.IO.FileStream(Sav.FileName, IO.FileMode.Create)
                Fd.Export(st)
                st.Close()
                st.Dispose()
                MsgBox("Esportazione terminata", vbInformation, "Controllo:")
            End If
        Catch ex As Exception
            ' Any failure, including the file-creation step, goes to the common error handler with
            ' number 0.
            basGestioneErrore.GestioneErroreNet(0, ex.Message, "EsportaCSVJanus", False)
        End Try
    End Sub



    ''' <summary>
    ''' Returns the value of RestuisciM10GG, or True when that is False but the license has expired.
    ''' A modal license form opens in the first case; a non-modal, topmost one opens in the second.
    ''' </summary>
    Public Function VersioneDemo(ByVal FormPadre As Object) As Boolean
        Dim ReturnVal As Boolean = False
        Dim objLicenza As New SkeyLicenza.Licenza
        Dim LcFormLicenza As frmLicenza
        '############## V INIZIO CODICE NON MODIFICABILE #############################

        objLicenza.ControlloLicenza()
        ReturnVal = objLicenza.RestuisciM10GG

        If objLicenza.RestuisciM10GG() = True Then
            LcFormLicenza = New frmLicenza
            LcFormLicenza.TipoMessaggio(False)
            LcFormLicenza.ShowDialog(FormPadre)

        Else
            If LicenzaScaduta() = True Then
                ReturnVal = True
                LcFormLicenza = New frmLicenza
                LcFormLicenza.TipoMessaggio(True)
                LcFormLicenza.Show()
                LcFormLicenza.TopMost = True
            End If

        End If
        '############## FINE CODICE NON MODIFICABILE #############################

        objLicenza = Nothing

        Return ReturnVal

    End Function

    ''' <summary>
    ''' True when the expiry date reported by the license object is today or in the past.
    ''' </summary>
    Public Function LicenzaScaduta() As Boolean
        Dim ReturnVal As Boolean = False
        Dim objLicenza As New SkeyLicenza.Licenza
        Dim dtLicenza As Date
        Dim intGGLicenza As Integer
        objLicenza.ControlloLicenza()
        dtLicenza = objLicenza.RestituiscimDataScadenza

        ' Days from now to expiry: an expiry three days ahead gives 3 (not expired); one a day
        ' earlier gives a negative number (expired).
        intGGLicenza = DateDiff(DateInterval.Day, Now, dtLicenza)
        If intGGLicenza <= 0 Then
            ReturnVal = True
        End If
        Return ReturnVal

    End Function

    ''' <summary>
    ''' Starts the activation check, then pumps messages until it reports completion, so the UI
    ''' stays responsive while it runs. Without a license the process ends at once through End.
    ''' </summary>
    Public Sub PrimoControlloLicenza()
        Dim objRegistrazione As New Registrazione.clsRegistrazione

        objRegistrazione.ControlloAttivazione(False)

        Cursor.Current = Cursors.Default
        Do While objRegistrazione.FinitoAttivazione = False
            Application.DoEvents()
        Loop

        If objRegistrazione.PresenzaLicenza = False Then
            End
        End If
        objRegistrazione = Nothing
    End Sub


    ''' <summary>
    ''' Does nothing when Priorità is "0". Otherwise it records program name and release for the
    ''' external log tool, then launches it if it exists.
    ''' </summary>
    Public Sub LanciaLogDiAccesso()

        Dim LcStrPriorita As String
        Dim PathLiveUpdate As String
        Dim LcZallaFenRevisione As String

        LcStrPriorita = GetSetting("ZallaFenLiveUpdate", "VisualizzaStampaFE", "Priorità", "")
        If LcStrPriorita <> "0" Then

            ' The default install path is saved back, so the key exists from the first run on.
            PathLiveUpdate = GetSetting("ZallaFenLiveUpdate", "Costanti", "PathLiveUpdate", Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\WelvaNor\ZallaFenLiveUpdate\")
            SaveSetting("ZallaFenLiveUpdate", "Costanti", "PathLiveUpdate", PathLiveUpdate)
            '--- log di accesso---------
            SaveSetting("ZallaFenLiveUpdate", "InfoProgramma", "NomeProgramma", "VisualizzaStampaFE")
            ' Major, then minor and revision padded to three digits: version 2.5 with revision 17
            ' gives "2005017".
            LcZallaFenRevisione = My.Application.Info.Version.Major & Format(My.Application.Info.Version.Minor, "000") & Format(My.Application.Info.Version.Revision, "000")
            SaveSetting("ZallaFenLiveUpdate", "InfoProgramma", "RelProgramma", LcZallaFenRevisione)

            If System.IO.File.Exists(PathLiveUpdate & "ZallaFenLogAccesso.exe") = True Then
                ApriLink(PathLiveUpdate & "ZallaFenLogAccesso.exe")
            End If
        End If
    End Sub


    ''' <summary>
    ''' With Automatico False the updater always runs. Otherwise it runs on first use or when the
    ''' stored date is earlier than today, so at most once per calendar day, and never while
    ''' Priorità is "0".
    ''' </summary>
    Public Sub ControlloAggiornamentoSito(ByVal Automatico As Boolean)
        Dim LanciaAggiornamento As Boolean = False
        Dim DataUpDate As String
        Dim LcStrPriorita As String
        Dim PathLiveUpdate As String
        Dim LcZallaFenRevisione As String
        LcStrPriorita = GetSetting("ZallaFenLiveUpdate", "VisualizzaStampaFE", "Priorità", "")
        'Priorità = 0     Non aggiornare; viene levato il check automatico
        Try
            ' A Priorità of "0" stops only automatic checks; a manual call goes on.
            If LcStrPriorita = "0" And Automatico = True Then
                Exit Sub
            End If
            If Automatico = True Then
                DataUpDate = GetSetting("VisualizzaStampaFE", "Costanti", "Aggiornamento", "")

                ' First automatic run: today is stored and the update runs at once.
                If Len(DataUpDate) = 0 Then
                    DataUpDate = Now

                    SaveSetting("VisualizzaStampaFE", "Costanti", "Aggiornamento", DataUpDate)
                    ' CONTROLLO SE DATA SUCCESSIVA E NON LANCIATA OPPURE  1 VOLTA AL GIORNO
                    LanciaAggiornamento = True
                Else
                    If IsDate(DataUpDate) Then
                        ' Only the date parts are compared, so a stored value from this morning
                        ' and one from this evening both block a rerun today; a stored value that
                        ' is not a date never triggers an update.
                        If CDate(FormatDateTime(Now(), DateFormat.ShortDate)) > CDate(FormatDateTime(DataUpDate, DateFormat.ShortDate)) Then

                            LanciaAggiornamento = True


                        End If
                    End If
                    'LASCIA DATA SOLO GIORNO MESE  ANNO
                End If
            Else
                LanciaAggiornamento = True
            End If

            If LanciaAggiornamento = True Then
                PathLiveUpdate = GetSetting("ZallaFenLiveUpdate", "Costanti", "PathLiveUpdate", Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\WelvaNor\ZallaFenLiveUpdate\")
                SaveSetting("ZallaFenLiveUpdate", "Costanti", "PathLiveUpdate", PathLiveUpdate)
                '--- log di accesso---------
                SaveSetting("ZallaFenLiveUpdate", "InfoProgramma", "NomeProgramma", "VisualizzaStampaFE")
                LcZallaFenRevisione = My.Application.Info.Version.Major & Format(My.Application.Info.Version.Minor, "000") & Format(My.Application.Info.Version.Revision, "000")
                SaveSetting("ZallaFenLiveUpdate", "InfoProgramma", "RelProgramma", LcZallaFenRevisione)

                If System.IO.File.Exists(PathLiveUpdate & "ZallaFenLiveUpdate.exe") = True Then
                    ApriLink(PathLiveUpdate & "ZallaFenLiveUpdate.exe")
                End If
                ' The timestamp is refreshed even when the updater executable is not found.
                SaveSetting("VisualizzaStampaFE", "Costanti", "Aggiornamento", Now)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, vbInformation, "Controllo:")
        End Try
    End Sub


    ''' <summary>
    ''' Writes the dock-panel layout to the file, replacing it; any error is ignored and no file is
    ''' guaranteed.
    ''' </summary>
    Public Sub SalvaProfiloPannelli(ByVal ReportGrid As Janus.Windows.UI.Dock.UIPanelManager, ByVal NomeFile As String)
        Try
            Dim str As IO.FileStream
            str = New IO.FileStream(NomeFile, IO.FileMode.Create)
            ReportGrid.SaveLayoutFile(str)
            str.Close()
        Catch ex As Exception


        End Try

    End Sub

    ''' <summary>
    ''' A missing file leaves the current layout unchanged, and a load error is swallowed after
    ''' closing the stream.
    ''' </summary>
    Public Sub RichiamaProfiloPannelli(ByVal ReportGrid As Janus.Windows.UI.Dock.UIPanelManager, ByVal NomeFile As String)

        Dim objFile As New IO.FileInfo(NomeFile)
        Dim str As IO.FileStream = Nothing
        If objFile.Exists = True Then

            Try
                str = New IO.FileStream(objFile.FullName, IO.FileMode.Open)
                ReportGrid.LoadLayoutFile(str)
                str.Close()
            Catch ex As Exception
                If str IsNot Nothing Then str.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Saves the grid layout after removing spaces from the file name: "C:\Prof\Lista Fatture.xml"
    ''' becomes "C:\Prof\ListaFatture.xml".
    ''' </summary>
    Public Sub SalvaProfiloListe(ByVal ReportGrid As Janus.Windows.GridEX.GridEX, ByVal NomeFile As String)
        Try
            ' Spaces are removed from the file name only; RichiamaProfiloListe strips them the same way.
            NomeFile = IO.Path.Combine(IO.Path.GetDirectoryName(NomeFile), Replace(IO.Path.GetFileName(NomeFile), " ", ""))
            Dim str As IO.FileStream
            str = New IO.FileStream(NomeFile, IO.FileMode.Create)
            ReportGrid.SaveLayoutFile(str)
            str.Close()
        Catch ex As Exception


        End Try

    End Sub
    ''' <summary>
    ''' Uses the name exactly as given, without the space removal done by SalvaProfiloListe and
    ''' RichiamaProfiloListe; a missing file or a delete error is ignored.
    ''' </summary>
    Public Sub RimuoviProfiloListe(ByVal NomeFile As String)
        Try
            If IO.File.Exists(NomeFile) Then
                IO.File.Delete(NomeFile)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Spaces are stripped as in SalvaProfiloListe so the same name finds the saved file; a missing
    ''' or unreadable file leaves the grid as it is.
    ''' </summary>
    Public Sub RichiamaProfiloListe(ByVal ReportGrid As Janus.Windows.GridEX.GridEX, ByVal NomeFile As String)
        NomeFile = IO.Path.Combine(IO.Path.GetDirectoryName(NomeFile), Replace(IO.Path.GetFileName(NomeFile), " ", ""))
        Dim objFile As New IO.FileInfo(NomeFile)
        Dim str As IO.FileStream = Nothing
        If objFile.Exists = True Then

            Try
                str = New IO.FileStream(objFile.FullName, IO.FileMode.Open)
                ReportGrid.LoadLayoutFile(str)
                str.Close()
            Catch ex As Exception
                If str IsNot Nothing Then str.Close()
            End Try
        End If
    End Sub
End Module
