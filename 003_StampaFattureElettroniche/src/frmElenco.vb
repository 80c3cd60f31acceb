' Loads FatturaPA electronic invoices (XML, or .p7m files unpacked by estraiP7m) from a folder or
' a single file into a hierarchical Janus grid, and previews, prints or exports them.
' ImportaFileXmlNew deserializes each file into FatturaElettronicaType and adds one root row per
' invoice body, with child rows for lines, VAT summary, payments and attachments. It also fills
' the shared TabellaCedenti and TabellaCessionari counters and the DataI, DataF and ContaFatture
' fields, which the command handlers then report. Selecting a row runs ConvertiFileStampa, which
' applies an XSL stylesheet chosen by cmbModulo and the transmission format and writes an HTML
' file to TEMP. That file is shown in wbAnteprima or in the preview form, printed, or turned into
' a PDF through Chrome. Side grids, combo boxes and text boxes narrow the main list, and the form
' restores its panel and list layouts from fixed files on loading and saves them on closing.
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Xml.Xsl
Imports System.Xml.XPath
Imports System.IO
Imports Janus.Windows.GridEX
Imports Janus.Data.Interop
Imports Janus.Windows.GridEX.GridEXPrintDocument
Imports Janus.Windows.GridEX.EditControls

Public Class frmElenco
    ''' <summary>
    ''' Number of invoice bodies read by the last import; it is reset when each import starts and
    ''' shown in the completion message.
    ''' </summary>
    Dim ContaFatture As Long
    ''' <summary>
    ''' DataI and DataF hold the earliest and latest invoice date of the last import. Year 1980 is
    ''' the "nothing read yet" marker that callers test before showing the period. The string is
    ''' converted to a DateTime when the field is initialised.
    ''' </summary>
    Dim DataI As DateTime = "01/01/1980"
    Dim DataF As DateTime = "01/01/1980"

    ''' <summary>
    ''' Refreshed by MessaggioVersioneDemo at the start of every import; when True the import stops
    ''' after roughly three invoices.
    ''' </summary>
    Dim VDemo As Boolean = False

    ''' <summary>
    ''' Standard OLE command-execution options passed to the browser's ExecWB in PerformZoom; only
    ''' PROMPTUSER is used there.
    ''' </summary>
    Private Enum execOpt As Integer
        OLECMDEXECOPT_DODEFAULT = 0
        OLECMDEXECOPT_PROMPTUSER = 1
        OLECMDEXECOPT_DONTPROMPTUSER = 2
        OLECMDEXECOPT_SHOWHELP = 3
    End Enum

    ''' <summary>
    ''' OLE command id 63 is the optical zoom command, whose argument is the zoom percentage.
    ''' </summary>
    Enum Exec As Integer
        OLECMDID_OPTICAL_ZOOM = 63
    End Enum

    ''' <summary>
    ''' Each table gets a decimal CONTA column and a name column in frmElenco_Load. Each always
    ''' keeps a first row labelled with the "Tutti" string, and each is the data source of grCedenti
    ''' or grCessionari.
    ''' </summary>
    Dim TabellaCedenti As DataTable = New DataTable()
    Dim TabellaCessionari As DataTable = New DataTable()
    ''' <summary>
    ''' Label of the catch-all row; clicking that row writes an empty filter value instead of this
    ''' text.
    ''' </summary>
    Dim StringaTuttiCedenti As String = "Tutti"
    Dim StringaTuttiCessionari As String = "Tutti"
    ''' <summary>
    ''' When False, FormClosing skips saving the layout files, so a layout reset is not immediately
    ''' written back.
    ''' </summary>
    Dim ProfiloU As Boolean = True

    ''' <summary>
    ''' Dispatches menu and toolbar commands by key. Any exception is reported through
    ''' GestioneErroreNet, and the form is re-enabled with the default cursor at the end, because
    ''' several branches disable it during long work.
    ''' </summary>
    Private Sub UiCommandManager1_CommandClick(ByVal sender As System.Object, ByVal e As Janus.Windows.UI.CommandBars.CommandEventArgs) Handles UiCommandManager1.CommandClick
        Try
            Select Case e.Command.Key
                Case "Fatture elettroniche"
                    ' The folder stored by the last completed folder import becomes the dialog's
                    ' starting folder when one exists.
                    Dim uf_apri_ultima_path As String = GetSetting("FatturaPA", "Costanti", "UltimaPath", "")
                    Dim ofdSfogliaFatture As OpenFileDialog = New OpenFileDialog()
                    If Len(uf_apri_ultima_path) > 0 Then
                        ofdSfogliaFatture.InitialDirectory = uf_apri_ultima_path
                    End If
                    ofdSfogliaFatture.Filter = "File xml|*.xml|File p7m|*.p7m"
                    If ofdSfogliaFatture.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        Dim risultato As Boolean
                        ' With a file name the import scans only that file's directory and imports
                        ' just that file; no folder dialog is shown on this path.
                        risultato = ImportaFileXmlNew(ofdSfogliaFatture.FileName, False)
                        If risultato Then
                            ' The message appears only when at least one invoice date was read,
                            ' that is, when DataI has moved off the 1980 marker; a file without
                            ' invoices produces no message.
                            If DataI.Year <> "1980" Then MsgBox("Import terminato. Sono stati importati nr. " & ContaFatture & " documenti." & Environment.NewLine & "Periodo: " & DataI & " - " & DataF, MsgBoxStyle.Information, "Controllo:")


                        Else
                            MsgBox("Import terminato con errori", MsgBoxStyle.Information, "Controllo:")
                        End If
                    End If
                Case "Importa Cartella"
                    Dim risultato As Boolean
                    ' An empty file name makes ImportaFileXmlNew show its folder dialog;
                    ' cancelling it returns False, which leads to the error message below.
                    risultato = ImportaFileXmlNew("", False)
                    If risultato Then
                        If DataI.Year <> "1980" Then MsgBox("Import terminato. Sono stati importati nr. " & ContaFatture & " documenti." & Environment.NewLine & "Periodo: " & DataI & " - " & DataF, MsgBoxStyle.Information, "Controllo:")


                    Else
                        MsgBox("Import terminato con errori", MsgBoxStyle.Information, "Controllo:")
                    End If

                Case "Anteprima di stampa"
                    Stampa()
                Case "Esporta in formato CSV"
                    ' Exports the main grid, including any current grouping and filtering handled
                    ' by EsportaCSVJanus.
                    EsportaCSVJanus(rptcLista)
                Case "Controllo aggiornamenti"

                    ControlloAggiornamentoSito(False)

                Case "Informazioni su..."
                    Dim frmDialogo = New frmAbout
                    frmDialogo.ShowDialog(Me)
                Case "Raggruppa"
                    ' Toggles the group-by box and keeps the checked state of this command and of
                    ' both Raggruppa commands in step with it.
                    rptcLista.GroupByBoxVisible = Not rptcLista.GroupByBoxVisible
                    e.Command.Checked = rptcLista.GroupByBoxVisible
                    Raggruppa.Checked = rptcLista.GroupByBoxVisible
                    Raggruppa1.Checked = rptcLista.GroupByBoxVisible
                ' Empties the list and side grids, then re-seeds each table with its catch-all row
                ' at count 0, so the table keeps the shape that ImportaFileXmlNew and the click
                ' handlers expect.
                Case "Svuota lista"
                    rptcLista.ClearItems()
                    rptcLista.RemoveFilters()
                    ' The side grids are unbound before their tables are cleared;
                    ' ImportaFileXmlNew binds them again at its end.
                    grCedenti.DataSource = Nothing
                    TabellaCedenti.Clear()
                    txtCercaCedenti.Text = ""
                    Dim nuovaRiga As DataRow = TabellaCedenti.Rows.Add()
                    nuovaRiga.BeginEdit()
                    nuovaRiga("CONTA") = 0
                    nuovaRiga("CEDENTI") = StringaTuttiCedenti
                    nuovaRiga.EndEdit()

                    grCessionari.DataSource = Nothing
                    TabellaCessionari.Clear()
                    txtCercaCessionari.Text = ""
                    nuovaRiga = TabellaCessionari.Rows.Add()
                    nuovaRiga.BeginEdit()
                    nuovaRiga("CONTA") = 0
                    nuovaRiga("CESSIONARI") = StringaTuttiCessionari
                    nuovaRiga.EndEdit()
                    ' Navigating to an empty address blanks the preview pane.
                    wbAnteprima.Navigate("")
                    lblDescFatt.Text = ""

                Case "Stampa diretta su stampante predefinita"

                    Dim grSelezionati As GridEXSelectedItemCollection
                    Dim rowSelezionati As GridEXRow
                    grSelezionati = rptcLista.SelectedItems
                    If grSelezionati.Count = 0 Then
                        MsgBox("Nessun dato selezionato", MsgBoxStyle.Information, "Controllo:")
                    Else
                        ' The question comes before the form is disabled, so answering No leaves
                        ' the form usable.
                        If MsgBox("Confermi la stampa diretta dei documenti selezionati sulla stampante predefinita?", vbInformation + vbYesNo + vbDefaultButton2, "Controllo stampa:") = vbNo Then Exit Sub


                        Me.Enabled = False
                        Me.Cursor = Cursors.WaitCursor
                        For j As Integer = 0 To grSelezionati.Count - 1
                            rowSelezionati = grSelezionati(j).GetRow
                            ' Group headers and other non-data rows are skipped.
                            If rowSelezionati.RowType = RowType.DataRow Then
                                ' Each document is rendered to HTML and loaded into the preview
                                ' browser. The loop pumps messages with DoEvents until loading
                                ' completes, so Print runs on the fully loaded page.
                                wbAnteprima.Navigate(ConvertiFileStampa(rowSelezionati.Cells("NOMEFILEXML").Value, rowSelezionati.Cells("FORMATOTRASMISSIONE").Value))
                                While wbAnteprima.ReadyState <> WebBrowserReadyState.Complete
                                    System.Windows.Forms.Application.DoEvents()
                                End While
                                wbAnteprima.Print()
                            End If
                        Next
                    End If
                Case "Stampa in pdf"

                    Dim grSelezionati As GridEXSelectedItemCollection
                    Dim rowSelezionati As GridEXRow
                    grSelezionati = rptcLista.SelectedItems
                    If grSelezionati.Count = 0 Then

                        MsgBox("Nessun dato selezionato", MsgBoxStyle.Information, "Controllo:")

                    Else

                        ' PDF creation goes through StampainPDFChrome, so Chrome must be present;
                        ' otherwise the user is offered the download page and nothing is created.
                        If VerificaChrome() = False Then
                            If MsgBox("Google Chrome non installato, la stampa in pdf richiede Google Chrome, vuoi installarlo adesso?", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "Controllo:") = MsgBoxResult.Yes Then
                                ApriLink("https://www.google.com/chrome/")
                            End If
                            Exit Sub
                        End If
                        Dim FolderBrowserDialog1 As New FolderBrowserDialog
                        Dim NomeFilePdf As String = ""
                        If FolderBrowserDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
                        Me.Enabled = False
                        Me.Cursor = Cursors.WaitCursor
                        For j As Integer = 0 To grSelezionati.Count - 1
                            rowSelezionati = grSelezionati(j).GetRow
                            If rowSelezionati.RowType = RowType.DataRow Then
                                ' Climbs from any selected child row (line, summary, payment,
                                ' attachment) to its invoice row, which holds NOMEFILEXML and
                                ' FORMATOTRASMISSIONE.
                                While rowSelezionati.Parent IsNot Nothing

                                    rowSelezionati = rowSelezionati.Parent
                                End While
                                ' The whole file name is upper-cased before the extension swap, so
                                ' "it01_abc.xml" becomes "IT01_ABC.pdf" in the chosen folder.
                                NomeFilePdf = Replace(UCase(Path.GetFileName(rowSelezionati.Cells("NOMEFILEXML").Value)), ".XML", ".pdf")
                                StampainPDFChrome(FolderBrowserDialog1.SelectedPath & "\" & NomeFilePdf, ConvertiFileStampa(rowSelezionati.Cells("NOMEFILEXML").Value, rowSelezionati.Cells("FORMATOTRASMISSIONE").Value))

                            End If
                        Next


                        MsgBox("Creazione terminata", MsgBoxStyle.Information, "Controllo:")
                    End If
                    Me.Enabled = True
                    Me.Cursor = Cursors.Default
                Case "Ripristino Pannelli"

                    ' Resetting deletes the two layout files and closes the form. ProfiloU = False
                    ' stops FormClosing from writing them again, so the next start uses the
                    ' default layout.
                    If MsgBox("Confermi il ripristino della visualizzazione?", vbDefaultButton2 + vbInformation + vbYesNo, Nothing) = vbNo Then Exit Sub
                    ProfiloU = False

                    If System.IO.File.Exists("C:\WelvaNor\StampaFattureElettroniche") Then
                        Kill("C:\WelvaNor\StampaFattureElettroniche")
                    End If
                    If System.IO.File.Exists("C:\WelvaNor\StampaFattureElettronicheLista") Then
                        Kill("C:\WelvaNor\StampaFattureElettronicheLista")
                    End If

                    Try
                        ' Close followed by Dispose; exceptions from either are ignored.
                        Me.Close()
                        Me.Dispose()
                    Catch ex As Exception
                    End Try

                Case "Esci"
                    Try
                        Me.Close()
                        Me.Dispose()
                    Catch ex As Exception
                    End Try
            End Select
        Catch ex As Exception
            GestioneErroreNet(Nothing, ex.Message, "UiCommandManager1_CommandClick", False)
        End Try
        Me.Enabled = True
        Me.Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' Opens the preview form for the current invoice. The row is walked up to its root, so
    ''' clicking a detail or payment line previews the whole invoice; the XML is converted to HTML
    ''' and handed to frmAnteprima before ApriAnteprima and Show.
    ''' </summary>
    Private Sub Stampa()
        Try
            Dim af As New frmAnteprima
            Dim row As GridEXRow = rptcLista.GetRow
            If row Is Nothing Then Exit Sub
            While Not row.Parent Is Nothing
                row = row.Parent
            End While
            ' Root rows that are not data rows, such as group headers, carry no file to show.
            If row.RowType <> RowType.DataRow Then Exit Sub

            ' The grid stores only the path, and the file may have been moved or deleted since the
            ' import.
            If System.IO.File.Exists(row.Cells("NOMEFILEXML").Value) Then

                af.NomeFileXmlAnt = ConvertiFileStampa(row.Cells("NOMEFILEXML").Value, row.Cells("FORMATOTRASMISSIONE").Value)
                af.ApriAnteprima()
                af.Show()
            Else
                MsgBox("Il file " & row.Cells("NOMEFILEXML").Value & " è stato rimosso", MsgBoxStyle.Information, "Controllo:")
            End If
        Catch ex As Exception
            GestioneErroreNet(Nothing, ex.Message, "Stampa", False)
        End Try
    End Sub

    ''' <summary>
    ''' Reads every .xml or .p7m file of a folder, or only NomeFileImport within its folder, into
    ''' rptcLista and the side tables. With PrimoAvvio True and an existing stored folder, no dialog
    ''' is shown. It returns True on reaching Fine and False when the folder dialog is cancelled.
    ''' The Errore label always resumes at the next statement, so a failing read leaves its cell
    ''' empty instead of stopping the import.
    ''' </summary>
    Function ImportaFileXmlNew(NomeFileImport As String, PrimoAvvio As Boolean) As Boolean
        ImportaFileXmlNew = False

        MessaggioVersioneDemo()
        ' Off-screen ListView used only as a set of distinct invoice years, kept in the order
        ' first met; its items fill cmbAnnoFiltro at Fine.
        Dim lv As New ListView
        lv.View = View.Details
        lv.Columns.Add("ANNO")
        Dim li As ListViewItem

        Dim uf_apri_ultima_path As String = GetSetting("FatturaPA", "Costanti", "UltimaPath", "")
        Dim xFileP7M As String = ""
        Dim xFileXml As String = ""
        Dim sPathSfoglia As String = ""
        Dim fbd As FolderBrowserDialog = New FolderBrowserDialog()
        If Len(uf_apri_ultima_path) > 0 Then
            ' Resume Next guards the preset of SelectedPath; On Error GoTo Errore takes over again
            ' below.
            On Error Resume Next
            fbd.SelectedPath = uf_apri_ultima_path
        End If
        ' Counters and period markers are reset so the completion message reports only this
        ' import.
        DataI = "01/01/1980"
        DataF = "01/01/1980"
        ContaFatture = 0
        UiStatusBar.Panels("pgbTempo").ProgressBarValue = 0

        On Error GoTo Errore
        ' The side grids are cleared together with the main list; their tables are rebound at
        ' Fine.
        rptcLista.ClearItems()
        grCedenti.ClearItems()
        grCessionari.ClearItems()
        ' With a file name the dialog is skipped and the file's folder is scanned; the loop below
        ' then narrows it to that one file.
        If Len(NomeFileImport) > 0 Then
            sPathSfoglia = Path.GetDirectoryName(NomeFileImport)
        Else
            ' On first start the previous session's folder is reloaded without asking. GoTo
            ' CaricaFile jumps past the On Error GoTo Errore line, so on this path Resume Next
            ' stays the active handler for the whole loading loop.
            If PrimoAvvio Then
                On Error Resume Next
                If Directory.Exists(uf_apri_ultima_path) Then
                    sPathSfoglia = uf_apri_ultima_path
                    GoTo CaricaFile
                End If
            End If
            On Error GoTo Errore
            ' Cancelling leaves before the form is disabled and returns the initial False.
            If fbd.ShowDialog() = DialogResult.OK Then
                sPathSfoglia = fbd.SelectedPath
            Else
                Exit Function
            End If
        End If
CaricaFile:
        Me.Cursor = Cursors.WaitCursor
        Me.Enabled = False
        ' One progress step per file in the folder plus one. The bar advances at SaltaFat for
        ' every file, including skipped ones.
        UiStatusBar.Panels("pgbTempo").ProgressBarMaxValue = My.Computer.FileSystem.GetFiles(sPathSfoglia).Count + 1
        Dim contatore As Short
        ' GetFiles returns full paths, which is why each one can be compared directly with the
        ' full NomeFileImport.
        For Each xFileXml In My.Computer.FileSystem.GetFiles(sPathSfoglia)
            If Len(NomeFileImport) > 0 Then
                If xFileXml <> NomeFileImport Then
                    GoTo SaltaFat
                End If

            End If
            ' The extension test is case-insensitive. For .p7m files, the path returned by
            ' estraiP7m is what gets parsed and stored in NOMEFILEXML; every other extension is
            ' skipped.
            Select Case LCase(Path.GetExtension(xFileXml))
                Case ".xml"
                    xFileP7M = xFileXml
                Case ".p7m"
                    xFileP7M = estraiP7m(xFileXml)
                Case Else
                    GoTo SaltaFat
            End Select

            ' A path that does not exist, for example when unpacking produced no file, is passed
            ' over without a message.
            If Not System.IO.File.Exists(xFileP7M) Then
            Else
                If VDemo Then
                    ' In demo mode the import stops before a new file once the grid reports three
                    ' or more rows.
                    contatore = rptcLista.RowCount
                    If contatore >= 3 Then GoTo Fine
                End If
                Dim reader As StreamReader = New StreamReader(xFileP7M)
                Dim NomeCedente As String = ""
                Dim NomeCessionario As String = ""
                Dim docStringa As String = ""
                Dim serializer As XmlSerializer = New XmlSerializer(GetType(FatturaElettronicaType))
                Dim fatturaelettronica As FatturaElettronicaType = Nothing
                ' If Deserialize throws on a file that is not an invoice, the active handler
                ' resumes at the next statement and fatturaelettronica stays Nothing, which
                ' triggers the message below.
                fatturaelettronica = CType(serializer.Deserialize(reader), FatturaElettronicaType)
                reader.Close()
                If fatturaelettronica Is Nothing Then
                    MsgBox("Il file " & xFileP7M & " non è una fattura elettronica e non è stato importato", MsgBoxStyle.Information, "Controllo:")
                    GoTo SaltaFat
                End If
                ' One file may carry several invoice bodies under one header; each body becomes
                ' its own root row with the same supplier and customer.
                For j As Integer = 0 To fatturaelettronica.FatturaElettronicaBody.Count - 1
                    Dim fattureelttbody As FatturaElettronicaBodyType = fatturaelettronica.FatturaElettronicaBody(j)
                    ContaFatture = ContaFatture + 1
                    Dim RowFatt As GridEXRow = rptcLista.AddItem
                    RowFatt.BeginEdit()
                    RowFatt.Cells("CHECK").Value = ""
                    RowFatt.Cells("TIPO").Value = ConvertiTipo(fattureelttbody.DatiGenerali.DatiGeneraliDocumento.TipoDocumento.ToString)
                    ' Anagrafica is an XML choice. When its first element is Denominazione, that
                    ' single value is the name; otherwise the name is Items(0) followed by
                    ' Items(1).
                    If fatturaelettronica.FatturaElettronicaHeader.CedentePrestatore.DatiAnagrafici.Anagrafica.ItemsElementName(0).ToString = "Denominazione" Then
                        NomeCedente = fatturaelettronica.FatturaElettronicaHeader.CedentePrestatore.DatiAnagrafici.Anagrafica.Items(0).ToString

                    Else
                        NomeCedente = fatturaelettronica.FatturaElettronicaHeader.CedentePrestatore.DatiAnagrafici.Anagrafica.Items(0).ToString
                        NomeCedente = NomeCedente & " " & fatturaelettronica.FatturaElettronicaHeader.CedentePrestatore.DatiAnagrafici.Anagrafica.Items(1).ToString
                    End If
                    RowFatt.Cells("CEDENTE").Value = NomeCedente
                    NomeCedente = Trim(NomeCedente)
                    ' Apostrophes are doubled so the name stays a valid literal in the DataTable
                    ' filter expression; for example, O'Neil becomes O''Neil.
                    Dim righeCedenti() As DataRow = TabellaCedenti.Select("CEDENTI='" + Replace(NomeCedente, "'", "''") + "'")
                    ' A new name starts at CONTA 1 and raises the catch-all row by one, so the
                    ' catch-all counts distinct names while each name row counts its invoices.
                    ' Bodies from A, A and B give A = 2, B = 1 and catch-all = 2.
                    If righeCedenti.Count = 0 Then
                        Dim nuovaRiga As DataRow = TabellaCedenti.Rows.Add()
                        nuovaRiga.BeginEdit()
                        nuovaRiga("CONTA") = 1
                        nuovaRiga("CEDENTI") = NomeCedente
                        nuovaRiga.EndEdit()
                        righeCedenti = TabellaCedenti.Select("CEDENTI='" + StringaTuttiCedenti + "'")
                        If righeCedenti.Count > 0 Then
                            nuovaRiga = righeCedenti(0)
                            nuovaRiga.BeginEdit()
                            nuovaRiga("CONTA") = nuovaRiga("CONTA") + 1
                            nuovaRiga.EndEdit()
                        End If

                    Else
                        Dim nuovaRiga As DataRow = righeCedenti(0)
                        nuovaRiga.BeginEdit()
                        nuovaRiga("CONTA") = nuovaRiga("CONTA") + 1
                        nuovaRiga.EndEdit()
                    End If

                    ' Missing optional blocks such as IdFiscaleIVA make these reads fail; the
                    ' handler resumes and the cell stays empty.
                    RowFatt.Cells("CODICEFISCALECEDENTE").Value = fatturaelettronica.FatturaElettronicaHeader.CedentePrestatore.DatiAnagrafici.CodiceFiscale
                    RowFatt.Cells("PARTITAIVACEDENTE").Value = fatturaelettronica.FatturaElettronicaHeader.CedentePrestatore.DatiAnagrafici.IdFiscaleIVA.IdCodice
                    ' Same choice handling as for the supplier, except that a personal name is
                    ' built as Items(1) followed by Items(0).
                    If fatturaelettronica.FatturaElettronicaHeader.CessionarioCommittente.DatiAnagrafici.Anagrafica.ItemsElementName(0).ToString = "Denominazione" Then
                        NomeCessionario = fatturaelettronica.FatturaElettronicaHeader.CessionarioCommittente.DatiAnagrafici.Anagrafica.Items(0).ToString

                    Else
                        NomeCessionario = fatturaelettronica.FatturaElettronicaHeader.CessionarioCommittente.DatiAnagrafici.Anagrafica.Items(1).ToString
                        NomeCessionario = NomeCessionario & " " & fatturaelettronica.FatturaElettronicaHeader.CessionarioCommittente.DatiAnagrafici.Anagrafica.Items(0).ToString
                    End If
                    NomeCessionario = Trim(NomeCessionario)

                    ' The customer table follows the same counting rule, with its catch-all row
                    ' counting distinct customers.
                    righeCedenti = TabellaCessionari.Select("CESSIONARI='" + Replace(NomeCessionario, "'", "''") + "'")
                    If righeCedenti.Count = 0 Then
                        Dim nuovaRiga As DataRow = TabellaCessionari.Rows.Add()
                        nuovaRiga.BeginEdit()
                        nuovaRiga("CONTA") = 1
                        nuovaRiga("CESSIONARI") = NomeCessionario
                        nuovaRiga.EndEdit()
                        righeCedenti = TabellaCessionari.Select("CESSIONARI='" + StringaTuttiCessionari + "'")
                        If righeCedenti.Count > 0 Then
                            nuovaRiga = righeCedenti(0)
                            nuovaRiga.BeginEdit()
                            nuovaRiga("CONTA") = nuovaRiga("CONTA") + 1
                            nuovaRiga.EndEdit()
                        End If


                    Else
                        Dim nuovaRiga As DataRow = righeCedenti(0)
                        nuovaRiga.BeginEdit()
                        nuovaRiga("CONTA") = nuovaRiga("CONTA") + 1
                        nuovaRiga.EndEdit()
                    End If

                    ' Stored per row because ConvertiFileStampa uses it to pick the stylesheet.
                    RowFatt.Cells("FormatoTrasmissione").Value = fatturaelettronica.FatturaElettronicaHeader.DatiTrasmissione.FormatoTrasmissione.ToString

                    docStringa = ""

                    With fatturaelettronica.FatturaElettronicaHeader.CessionarioCommittente
                        RowFatt.Cells("CESSIONARIO").Value = NomeCessionario
                        RowFatt.Cells("CODICEFISCALECESSIONARIO").Value = .DatiAnagrafici.CodiceFiscale
                        RowFatt.Cells("PARTITAIVACESSIONARIO").Value = .DatiAnagrafici.IdFiscaleIVA.IdCodice
                    End With

                    ' ANNO and MESE are stored as separate cells for the year and month combo
                    ' filters. MESE uses MonthName, the same text that cmbMeseFiltro offers.
                    RowFatt.Cells("Data").Value = fattureelttbody.DatiGenerali.DatiGeneraliDocumento.Data
                    RowFatt.Cells("ANNO").Value = fattureelttbody.DatiGenerali.DatiGeneraliDocumento.Data.Year
                    ' FindItemWithText matches items that start with the text, which for
                    ' four-digit years means the same year.
                    li = lv.FindItemWithText(RowFatt.Cells("ANNO").Value)
                    If li Is Nothing Then lv.Items.Add(RowFatt.Cells("ANNO").Value)
                    RowFatt.Cells("MESE").Value = MonthName(fattureelttbody.DatiGenerali.DatiGeneraliDocumento.Data.Month)
                    ' DataI and DataF track the lowest and highest date: the first invoice sets
                    ' both, and later ones widen the range. With 15/03, 10/01 and 01/06 of one
                    ' year, the period becomes 10/01 – 01/06. The ShortDate round-trip drops any
                    ' time part before comparing.
                    If DateAndTime.Year(DataI) = "1980" Then
                        DataI = fattureelttbody.DatiGenerali.DatiGeneraliDocumento.Data
                    Else
                        If CDate(FormatDateTime(fattureelttbody.DatiGenerali.DatiGeneraliDocumento.Data, DateFormat.ShortDate)) < CDate(FormatDateTime(DataI, DateFormat.ShortDate)) Then
                            DataI = fattureelttbody.DatiGenerali.DatiGeneraliDocumento.Data
                        End If
                    End If
                    If DateAndTime.Year(DataF) = "1980" Then
                        DataF = fattureelttbody.DatiGenerali.DatiGeneraliDocumento.Data
                    Else
                        If CDate(FormatDateTime(fattureelttbody.DatiGenerali.DatiGeneraliDocumento.Data, DateFormat.ShortDate)) > CDate(FormatDateTime(DataF, DateFormat.ShortDate)) Then
                            DataF = fattureelttbody.DatiGenerali.DatiGeneraliDocumento.Data
                        End If
                    End If

                    RowFatt.Cells("NUMERO").Value = fattureelttbody.DatiGenerali.DatiGeneraliDocumento.Numero

                    RowFatt.Cells("TOTALEDOC").Value = fattureelttbody.DatiGenerali.DatiGeneraliDocumento.ImportoTotaleDocumento

                    ' The path stored here is the one actually parsed, i.e. the unpacked XML for
                    ' .p7m files. Every preview, print and attachment action reopens it.
                    RowFatt.Cells("NOMEFILEXML").Value = xFileP7M
                    ' Left blank until every child row is built; the collected text is then
                    ' written back.
                    RowFatt.Cells("FULLTEXT").Value = ""

                    RowFatt.Cells("VISUALIZZASTAMPA").Value = "Visualizza e stampa"

                    RowFatt.EndEdit()

                    ' FULLTEXT gathers the text of every cell of the invoice row and of all its
                    ' child rows, so Filtra's Contains test on this column finds an invoice by any
                    ' value shown in its details.
                    For j1 As Integer = 0 To RowFatt.Cells.Count - 1

                        docStringa = docStringa & RowFatt.Cells(j1).Value
                    Next

                    ' Each section is a header row (such as "Dettaglio Linee:") added under the
                    ' invoice in a named child table. Its entries are added under that header in
                    ' the child table's own child table.
                    Dim RowDett As GridEXRow = rptcLista.AddItem(RowFatt, rptcLista.RootTable.ChildTables("RIGHI"))

                    RowDett.BeginEdit()
                    RowDett.Cells(0).Value = "Dettaglio Linee:"
                    RowDett.EndEdit()
                    Dim RowRighi As GridEXRow = RowDett

                    Dim linee As DettaglioLineeType() = fattureelttbody.DatiBeniServizi.DettaglioLinee

                    For j2 As Integer = 0 To linee.Count - 1
                        Dim Linea = linee(j2)
                        RowDett = rptcLista.AddItem(RowRighi, rptcLista.RootTable.ChildTables("RIGHI").ChildTables(0))
                        RowDett.BeginEdit()
                        RowDett.Cells("NRLINEA").Value = Linea.NumeroLinea
                        RowDett.Cells("descrizione").Value = Linea.Descrizione
                        RowDett.Cells("QTA").Value = Linea.Quantita
                        RowDett.Cells("PREZZOTOTALE").Value = Linea.PrezzoTotale
                        RowDett.Cells("ALIQUOTAIVA").Value = Linea.AliquotaIVA
                        RowDett.EndEdit()
                        For j1 As Integer = 0 To RowDett.Cells.Count - 1
                            docStringa = docStringa & RowDett.Cells(j1).Value
                        Next

                    Next j2

                    ' VAT summary section, with one entry per DatiRiepilogo element.
                    Dim RowRiepilogo As GridEXRow = rptcLista.AddItem(RowFatt, rptcLista.RootTable.ChildTables("RIEPILOGO"))
                    RowRiepilogo.BeginEdit()
                    RowRiepilogo.Cells(0).Value = "Riepilogo:"
                    RowRiepilogo.EndEdit()


                    Dim riepiloghi As DatiRiepilogoType() = fattureelttbody.DatiBeniServizi.DatiRiepilogo
                    For j3 = 0 To riepiloghi.Count - 1
                        Dim riepilogo = riepiloghi(j3)
                        RowDett = rptcLista.AddItem(RowRiepilogo, rptcLista.RootTable.ChildTables("RIEPILOGO").ChildTables("RIEPILOGODETT"))
                        RowDett.BeginEdit()
                        RowDett.Cells("IVA").Value = riepilogo.AliquotaIVA
                        RowDett.Cells("NATURA").Value = riepilogo.Natura
                        RowDett.Cells("IMPONIBILE").Value = riepilogo.ImponibileImporto
                        RowDett.Cells("IMPOSTA").Value = riepilogo.Imposta
                        RowDett.EndEdit()
                        For j2 As Integer = 0 To RowDett.Cells.Count - 1
                            docStringa = docStringa & RowDett.Cells(j2).Value
                        Next
                    Next

                    ' Payment and attachment blocks are optional in an invoice, so these sections
                    ' are added only when present and non-empty.
                    Dim pagamenti As DatiPagamentoType() = fattureelttbody.DatiPagamento
                    If pagamenti IsNot Nothing Then
                        If pagamenti.Count > 0 Then
                            Dim RowPagamento As GridEXRow = rptcLista.AddItem(RowFatt, rptcLista.RootTable.ChildTables("PAGAMENTO"))
                            RowPagamento.BeginEdit()
                            RowPagamento.Cells(0).Value = "Dati pagamento:"
                            RowPagamento.EndEdit()
                            For j3 = 0 To pagamenti.Count - 1
                                Dim pagamento = pagamenti(j3)
                                RowDett = rptcLista.AddItem(RowPagamento, rptcLista.RootTable.ChildTables("PAGAMENTO").ChildTables(0))
                                RowDett.BeginEdit()
                                RowDett.Cells("CONDIZIONI").Value = CompletaCondizioniPagamento(pagamento.CondizioniPagamento.ToString)
                                Dim dettagli As DettaglioPagamentoType() = pagamento.DettaglioPagamento
                                ' Each pass writes to the same cells, so the row shows the method,
                                ' due date and amount of the last payment detail.
                                For j2 = 0 To dettagli.Count - 1
                                    Dim dettaglio = dettagli(j2)
                                    RowDett.Cells("MODALITA").Value = CompletaModalitaPagamento(dettaglio.ModalitaPagamento.ToString)
                                    ' A due date is shown only when it is present, parses as a
                                    ' date and falls after 1980; other values leave the cell
                                    ' blank.
                                    If Len(dettaglio.DataScadenzaPagamento) > 0 Then
                                        If IsDate(dettaglio.DataScadenzaPagamento) Then
                                            If DateAndTime.Year(dettaglio.DataScadenzaPagamento) > "1980" Then
                                                RowDett.Cells("SCADENZA").Value = dettaglio.DataScadenzaPagamento
                                            End If
                                        End If
                                    End If
                                    RowDett.Cells("IMPORTO").Value = dettaglio.ImportoPagamento

                                Next j2
                                RowDett.EndEdit()
                                For j2 As Integer = 0 To RowDett.Cells.Count - 1
                                    docStringa = docStringa & RowDett.Cells(j2).Value
                                Next
                            Next j3

                        End If
                    End If
                    ' Only the attachment name is shown; rptcLista_LinkClicked reads the content
                    ' again from the file when the link is clicked.
                    Dim Allegati As AllegatiType() = fattureelttbody.Allegati
                    If Allegati IsNot Nothing Then
                        If Allegati.Count > 0 Then
                            Dim RowAllegati As GridEXRow = rptcLista.AddItem(RowFatt, rptcLista.RootTable.ChildTables("ALLEGATI"))
                            RowAllegati.BeginEdit()
                            RowAllegati.Cells(0).Value = "Allegati:"
                            RowAllegati.EndEdit()
                            For j3 = 0 To Allegati.Count - 1
                                Dim Allegato = Allegati(j3)
                                RowDett = rptcLista.AddItem(RowAllegati, rptcLista.RootTable.ChildTables("ALLEGATI").ChildTables(0))
                                RowDett.BeginEdit()

                                RowDett.Cells("ALLEGATO").Value = Allegato.NomeAttachment
                                RowDett.EndEdit()
                                For j2 As Integer = 0 To RowDett.Cells.Count - 1
                                    docStringa = docStringa & RowDett.Cells(j2).Value
                                Next
                            Next j3

                        End If
                    End If
                    RowFatt.BeginEdit()

                    RowFatt.Cells("FULLTEXT").Value = docStringa

                    RowFatt.EndEdit()

                Next j
                ' A single-file import ends as soon as the requested file has been processed.
                If Len(NomeFileImport) > 0 Then GoTo Fine
                If VDemo Then
                    ' ContaFatture can exceed three here when the last file carried several
                    ' bodies.
                    If ContaFatture >= 3 Then GoTo Fine
                End If
            End If
SaltaFat:
            UiStatusBar.Panels("pgbTempo").ProgressBarValue = UiStatusBar.Panels("pgbTempo").ProgressBarValue + 1

        Next xFileXml
        ' Reached only when the whole folder was scanned. The value stored is fbd.SelectedPath,
        ' which is still the preset from the registry when no dialog was shown.
        SaveSetting("FatturaPA", "Costanti", "UltimaPath", fbd.SelectedPath)
' Common exit: rebinds the side grids to their tables and re-enables the form. It also fills the
' year combo and reapplies the text, supplier and customer filters to the new rows.
Fine:
        grCedenti.DataSource = TabellaCedenti
        grCedenti.DataMember = "CEDENTI"
        grCessionari.DataSource = TabellaCessionari
        grCessionari.DataMember = "CESSIONARI"
        Me.Enabled = True
        ImportaFileXmlNew = True
        Me.Cursor = Cursors.Default
        ' The bar is briefly shown full and then reset to zero.
        UiStatusBar.Panels("pgbTempo").ProgressBarValue = UiStatusBar.Panels("pgbTempo").ProgressBarMaxValue
        UiStatusBar.Panels("pgbTempo").ProgressBarValue = 0
        cmbAnnoFiltro.Items.Clear()
        cmbAnnoFiltro.Items.Add("Tutti gli anni")
        For j As Integer = 0 To lv.Items.Count - 1
            cmbAnnoFiltro.Items.Add(lv.Items(j).Text)
        Next
        cmbAnnoFiltro.Text = "Tutti gli anni"
        Filtra(txtFiltro.Text)
        FiltraCedenti()
        FiltraCessionari()
        Exit Function

' Run-time errors 91, 13 and 5 (missing object, type mismatch, invalid call) are skipped silently.
' Any other error is reported and then also skipped, so execution continues after every error.
Errore:
        Select Case Err.Number
            Case 91, 13, 5
                Err.Number = 0
                Resume Next
            Case Else
                GestioneErroreNet(Err.Number, Err.Description, "ImportaFileXml", False)
                Err.Number = 0
                Resume Next
        End Select

    End Function


    ''' <summary>
    ''' Appends a description to a payment method code, e.g. "MP05" becomes "MP05 bonifico"; codes
    ''' not listed give an empty string.
    ''' </summary>
    Private Function CompletaModalitaPagamento(CodPag As String) As String
        CompletaModalitaPagamento = ""
        Select Case CodPag
            Case "MP01"
                CompletaModalitaPagamento = CodPag & " contanti"
            Case "MP02"
                CompletaModalitaPagamento = CodPag & " assegno"
            Case "MP03"
                CompletaModalitaPagamento = CodPag & " assegno circolare"
            Case "MP04"
                CompletaModalitaPagamento = CodPag & " contanti presso Tesoreria"
            Case "MP05"
                CompletaModalitaPagamento = CodPag & " bonifico"
            Case "MP06"
                CompletaModalitaPagamento = CodPag & " vaglia cambiario"
            Case "MP07"
                CompletaModalitaPagamento = CodPag & " bollettino bancario"
            Case "MP08"
                CompletaModalitaPagamento = CodPag & " carta di pagamento"
            Case "MP09"
                CompletaModalitaPagamento = CodPag & " RID"
            Case "MP10"
                CompletaModalitaPagamento = CodPag & " RID utenze"
            Case "MP11"
                CompletaModalitaPagamento = CodPag & " RID veloce"
            Case "MP12"
                CompletaModalitaPagamento = CodPag & " Riba"
            Case "MP13"
                CompletaModalitaPagamento = CodPag & " MAV"
            Case "MP14"
                CompletaModalitaPagamento = CodPag & " quietanza erario stato"
            Case "MP15"
                CompletaModalitaPagamento = CodPag & " giroconto su conti di contabilità speciale"
            Case "MP16"
                CompletaModalitaPagamento = CodPag & " domiciliazione bancaria"
            Case "MP17"
                CompletaModalitaPagamento = CodPag & " domiciliazione postale"
            Case "MP18"
                CompletaModalitaPagamento = CodPag & " bollettino di c/c postale"
            Case "MP19"
                CompletaModalitaPagamento = CodPag & " SEPA Direct Debit"
            Case "MP20"
                CompletaModalitaPagamento = CodPag & " SEPA Direct Debit CORE"
            Case "MP21"
                CompletaModalitaPagamento = CodPag & " SEPA Direct Debit B2B"
            Case "MP22"
                CompletaModalitaPagamento = CodPag & " Trattenuta su somme già riscosse"
        End Select

    End Function
    ''' <summary>
    ''' Expands a payment terms code; any code other than TP01, TP02 or TP03 gives an empty string.
    ''' </summary>
    Private Function CompletaCondizioniPagamento(CodPag As String) As String
        CompletaCondizioniPagamento = ""
        Select Case CodPag
            Case "TP01"
                CompletaCondizioniPagamento = "TP01 pagamento a rate"
            Case "TP02"
                CompletaCondizioniPagamento = "TP02 pagamento completo"
            Case "TP03"
                CompletaCondizioniPagamento = "TP03 anticipo"
        End Select
    End Function

    Private Sub rptcLista_FormattingRow(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.RowLoadEventArgs) Handles rptcLista.FormattingRow

    End Sub

    ''' <summary>
    ''' Context menu of the main list: shows the field chooser for the root table, or expands or
    ''' collapses every record.
    ''' </summary>
    Private Sub MRIGHI_CommandClick(ByVal sender As Object, ByVal e As Janus.Windows.UI.CommandBars.CommandEventArgs) Handles MRIGHI.CommandClick
        Select Case e.Command.Key
            Case "Aggiungi campi alla lista"
                rptcLista.ShowFieldChooser(Me, "Aggiungi colonne alla lista", rptcLista.RootTable, False)
                Exit Sub
            Case "Espandi"
                rptcLista.ExpandRecords()
                Exit Sub
            Case "Comprimi"
                rptcLista.CollapseRecords()
                Exit Sub
        End Select
    End Sub

    ''' <summary>
    ''' Adds a description to a document type code; codes not listed are returned unchanged, so
    ''' "TD16" stays "TD16".
    ''' </summary>
    Private Function ConvertiTipo(TipoD As String) As String
        ConvertiTipo = TipoD
        Select Case TipoD
            Case "TD01"
                ConvertiTipo = "TD01 fattura"
            Case "TD02"
                ConvertiTipo = "TD02 acconto/anticipo su fattura"
            Case "TD03"
                ConvertiTipo = "TD03 acconto/anticipo su parcella"
            Case "TD04"
                ConvertiTipo = "TD04 nota di credito"
            Case "TD05"
                ConvertiTipo = "TD05 nota di debito"
            Case "TD06"
                ConvertiTipo = "TD06 parcella"
            Case "TD20"
                ConvertiTipo = "TD20 autofattura"
        End Select

    End Function

    ''' <summary>
    ''' Handles link cells. An attachment link writes that attachment to TEMP and opens it, and a
    ''' "Visualizza e stampa" link opens the preview form. Errors are ignored, and the cursor is
    ''' reset at the end.
    ''' </summary>
    Private Sub rptcLista_LinkClicked(sender As Object, e As ColumnActionEventArgs) Handles rptcLista.LinkClicked
        Try
            Dim PathTemp As String = Environment.GetEnvironmentVariable("TEMP")
            Dim Nomefile As String = ""
            Select Case e.Column.Key
                Case "ALLEGATO"
                    Me.Cursor = Cursors.WaitCursor

                    Dim row As GridEXRow = rptcLista.GetRow
                    If row Is Nothing Then Exit Sub
                    ' The attachment row's first cell holds the name used to look up the
                    ' attachment in the file.
                    Nomefile = row.Cells(0).Value
                    While Not row.Parent Is Nothing
                        row = row.Parent
                    End While
                    ' The file is deserialized again because the grid keeps only attachment names;
                    ' only the first invoice body is searched.
                    If System.IO.File.Exists(row.Cells("NOMEFILEXML").Value) Then
                        Dim reader As StreamReader = New StreamReader(row.Cells("NOMEFILEXML").Value.ToString)
                        Dim serializer As XmlSerializer = New XmlSerializer(GetType(FatturaElettronicaType))
                        Dim fatturaelettronica As FatturaElettronicaType = CType(serializer.Deserialize(reader), FatturaElettronicaType)
                        reader.Close()
                        Dim fattureelttbody As FatturaElettronicaBodyType = fatturaelettronica.FatturaElettronicaBody(0)
                        Dim Allegati As AllegatiType() = fattureelttbody.Allegati
                        If Allegati IsNot Nothing Then
                            If Allegati.Count > 0 Then
                                Dim Allegato As AllegatiType
                                For j3 = 0 To Allegati.Count - 1
                                    Allegato = Allegati(j3)
                                    If Allegato.NomeAttachment = Nomefile Then
                                        ' Path.GetFileName strips any folder part from the name in
                                        ' the XML, and empty, "." and ".." names are rejected. The
                                        ' file therefore lands directly in TEMP, e.g.
                                        ' "docs\offerta.pdf" becomes TEMP\offerta.pdf, replacing
                                        ' any earlier file of that name.
                                        Dim NomeAllegato As String = Path.GetFileName(Allegato.NomeAttachment)
                                        If Len(NomeAllegato) > 0 AndAlso NomeAllegato <> "." AndAlso NomeAllegato <> ".." Then
                                            Dim FileAllegato As String = PathTemp & "\" & NomeAllegato
                                            System.IO.File.WriteAllBytes(FileAllegato, Allegato.Attachment)
                                            If System.IO.File.Exists(FileAllegato) Then ApriLink(FileAllegato)
                                        End If
                                    End If
                                Next j3

                            End If
                        End If

                    Else
                        Me.Cursor = Cursors.Default
                        MsgBox("Il file " & row.Cells("NOMEFILEXML").Value & " è stato rimosso", MsgBoxStyle.Information, "Controllo:")
                    End If
                    Me.Cursor = Cursors.Default

                Case "VISUALIZZASTAMPA"
                    Stampa()
            End Select
        Catch ex As Exception
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Replaces the main grid's root filter with a single condition: the fulltext column contains
    ''' Testo.
    ''' </summary>
    Private Sub Filtra(Testo As String)
        Try
            Dim RootTable As GridEXTable = rptcLista.RootTable
            Dim Filtro As GridEXFilterCondition = New GridEXFilterCondition
            Filtro.AddCondition(New GridEXFilterCondition(RootTable.Columns("fulltext"), ConditionOperator.Contains, Testo))
            RootTable.FilterCondition = Filtro
        Catch ex As Exception
            GestioneErroreNet(Nothing, ex.Message, Text & " - Filtra", False)
        End Try
    End Sub


    Private Sub txtFiltro_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtFiltro.TextChanged
        Filtra(txtFiltro.Text)
    End Sub

    ''' <summary>
    ''' Runs in this order: update check, progress bar range, side tables built with their catch-all
    ''' rows, and saved layouts applied (errors ignored). It then fills the combo boxes and finally
    ''' reimports the last folder without a dialog.
    ''' </summary>
    Private Sub frmElenco_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The stylesheet family persists between sessions; FormClosing writes it back.
        Dim Modulo As String = GetSetting("SYTETOR", "Costanti", "Modulo", "Ministeriale")
        ControlloAggiornamentoSito(True)


        UiStatusBar.Panels("pgbTempo").Visible = True
        UiStatusBar.Panels("pgbTempo").ProgressBarMaxValue = 10000
        UiStatusBar.Panels("pgbTempo").ProgressBarMinValue = 0
        UiStatusBar.Panels("pgbTempo").ProgressBarValue = 0

        TabellaCedenti.Namespace = "CEDENTI"
        TabellaCedenti.TableName = "CEDENTI"
        Dim colNewId As DataColumn = New DataColumn
        colNewId.ColumnName = "CONTA"
        colNewId.DataType = Type.GetType("System.Decimal")
        TabellaCedenti.Columns.Add(colNewId)
        colNewId = New DataColumn
        colNewId.ColumnName = "CEDENTI"
        colNewId.DataType = Type.GetType("System.String")
        TabellaCedenti.Columns.Add(colNewId)
        Dim nuovaRiga As DataRow = TabellaCedenti.Rows.Add()
        nuovaRiga.BeginEdit()
        nuovaRiga("CONTA") = 0
        nuovaRiga("CEDENTI") = StringaTuttiCedenti
        nuovaRiga.EndEdit()

        TabellaCessionari.Namespace = "CESSIONARI"
        TabellaCessionari.TableName = "CESSIONARI"
        colNewId = New DataColumn
        colNewId.ColumnName = "CONTA"
        colNewId.DataType = Type.GetType("System.Decimal")
        TabellaCessionari.Columns.Add(colNewId)
        colNewId = New DataColumn
        colNewId.ColumnName = "CESSIONARI"
        colNewId.DataType = Type.GetType("System.String")
        TabellaCessionari.Columns.Add(colNewId)
        nuovaRiga = TabellaCessionari.Rows.Add()
        nuovaRiga.BeginEdit()
        nuovaRiga("CONTA") = 0
        nuovaRiga("CESSIONARI") = StringaTuttiCessionari
        nuovaRiga.EndEdit()

        lblDescFatt.Text = ""

        Try
            ' Layouts come from fixed files that FormClosing writes and "Ripristino Pannelli"
            ' deletes.
            RichiamaProfiloPannelli(UiPanelManager1, "C:\WelvaNor\StampaFattureElettroniche")
            RichiamaProfiloListe(rptcLista, "C:\WelvaNor\StampaFattureElettronicheLista")
        Catch ex As Exception
        End Try
        cmbModulo.Items.Clear()
        cmbModulo.Items.Add("Ministeriale")
        cmbModulo.Items.Add("AssoSoftware")
        cmbModulo.Text = Modulo
        cmbMeseFiltro.Items.Clear()
        cmbMeseFiltro.Items.Add("Tutti i mesi")
        For Mese = 1 To 12
            cmbMeseFiltro.Items.Add(MonthName(Mese))
        Next Mese
        cmbMeseFiltro.Text = "Tutti i mesi"

        ' Only the period marker decides the message here; the return value is not checked.
        ImportaFileXmlNew("", True)
        If DataI.Year <> "1980" Then MsgBox("Import terminato. Sono stati importati nr. " & ContaFatture & " documenti." & Environment.NewLine & "Periodo: " & DataI & " - " & DataF, MsgBoxStyle.Information, "Controllo:")


    End Sub

    Private Sub frmElenco_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Records in the registry that the program was closed.
        SaveSetting("SYTETOR", "Costanti", "Chiudi", "SI")
    End Sub

    ''' <summary>
    ''' Recomputes VDemo from VersioneDemo each time an import starts.
    ''' </summary>
    Private Sub MessaggioVersioneDemo()

        VDemo = False
        If VersioneDemo(Me) Then VDemo = True


    End Sub

    Private Sub UiCommandBar2_CommandClick(ByVal sender As Object, ByVal e As Janus.Windows.UI.CommandBars.CommandEventArgs) Handles UiCommandBar2.CommandClick

    End Sub

    Private Sub txtCercaCedenti_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtCercaCedenti.TextChanged
        FiltraCedenti()
    End Sub

    Private Sub txtCercaCedenti_ButtonClick(sender As Object, e As EventArgs) Handles txtCercaCedenti.ButtonClick
        FiltraCedenti()
    End Sub

    ''' <summary>
    ''' Builds an OR of Contains conditions over every column of grCedenti, so typing "12" keeps
    ''' rows whose name or count contains 12. The first condition is added without an operator, and
    ''' the rest are joined with Or.
    ''' </summary>
    Private Sub FiltraCedenti()
        Try
            Dim Filtro As GridEXFilterCondition = New GridEXFilterCondition
            Dim FiltroTotale As GridEXFilterCondition = New GridEXFilterCondition
            Dim Operatore As ConditionOperator = ConditionOperator.Contains
            Dim i As Int16
            Dim PrimoGiro As Boolean = True
            For i = 0 To grCedenti.RootTable.Columns.Count - 1
                Filtro = New GridEXFilterCondition(grCedenti.RootTable.Columns(i), Operatore, txtCercaCedenti.Text)
                If PrimoGiro Then
                    FiltroTotale.AddCondition(Filtro)
                    PrimoGiro = False
                Else
                    FiltroTotale.AddCondition(LogicalOperator.Or, Filtro)
                End If
            Next
            grCedenti.RootTable.FilterCondition = FiltroTotale
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same OR filter as FiltraCedenti, applied to grCessionari and driven by txtCercaCessionari.
    ''' </summary>
    Private Sub FiltraCessionari()
        Try
            Dim Filtro As GridEXFilterCondition = New GridEXFilterCondition
            Dim FiltroTotale As GridEXFilterCondition = New GridEXFilterCondition
            Dim Operatore As ConditionOperator = ConditionOperator.Contains
            Dim i As Int16
            Dim PrimoGiro As Boolean = True
            For i = 0 To grCessionari.RootTable.Columns.Count - 1
                Filtro = New GridEXFilterCondition(grCessionari.RootTable.Columns(i), Operatore, txtCercaCessionari.Text)
                If PrimoGiro Then
                    FiltroTotale.AddCondition(Filtro)
                    PrimoGiro = False
                Else
                    FiltroTotale.AddCondition(LogicalOperator.Or, Filtro)
                End If
            Next
            grCessionari.RootTable.FilterCondition = FiltroTotale
        Catch ex As Exception
        End Try
    End Sub

    Private Sub grCedenti_FormattingRow(sender As Object, e As RowLoadEventArgs) Handles grCedenti.FormattingRow

    End Sub

    Private Sub grCedenti_CausesValidationChanged(sender As Object, e As EventArgs) Handles grCedenti.CausesValidationChanged

    End Sub

    ''' <summary>
    ''' Clicking a supplier writes its name into the CEDENTE value at row position -2 of the main
    ''' list and commits it with UpdateData. The catch-all row writes an empty value instead; the
    ''' year and month combos use the same mechanism.
    ''' </summary>
    Private Sub grCedenti_Click(sender As Object, e As EventArgs) Handles grCedenti.Click
        Try
            Dim row As GridEXRow = grCedenti.GetRow
            If row Is Nothing Then Exit Sub
            Dim Contenuto As String = row.Cells("CEDENTI").Value
            If row.Cells("CEDENTI").Value = StringaTuttiCedenti Then Contenuto = ""

            rptcLista.Row = -2
            rptcLista.SetValue("CEDENTE", Contenuto)
            rptcLista.UpdateData()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same mechanism as grCedenti_Click, writing the customer name into the CESSIONARIO value.
    ''' </summary>
    Private Sub grCessionari_Click(sender As Object, e As EventArgs) Handles grCessionari.Click
        Try
            Dim row As GridEXRow = grCessionari.GetRow
            Dim Contenuto As String = row.Cells("CESSIONARI").Value

            If row Is Nothing Then Exit Sub
            If row.Cells("CESSIONARI").Value = StringaTuttiCessionari Then Contenuto = ""

            rptcLista.Row = -2
            rptcLista.SetValue("CESSIONARIO", Contenuto)
            rptcLista.UpdateData()

        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtCercaCessionari_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtCercaCessionari.TextChanged
        FiltraCessionari()
    End Sub

    Private Sub txtCercaCessionari_ButtonClick(sender As Object, e As EventArgs) Handles txtCercaCessionari.ButtonClick
        FiltraCessionari()
    End Sub

    Private Sub grCessionari_FormattingRow(sender As Object, e As RowLoadEventArgs) Handles grCessionari.FormattingRow

    End Sub

    ''' <summary>
    ''' Selecting a row in the main list refreshes the side preview.
    ''' </summary>
    Private Sub rptcLista_Click(sender As Object, e As EventArgs) Handles rptcLista.Click
        StampaRiga()
    End Sub

    Private Sub cmdStampa_Click(sender As Object, e As EventArgs) Handles cmdStampa.Click
        wbAnteprima.ShowPrintDialog()
    End Sub

    ''' <summary>
    ''' Shows the row's type, number and date in lblDescFatt and loads its HTML rendering into
    ''' wbAnteprima. It then reapplies the zoom from uiZoom; only data rows are handled, and errors
    ''' are ignored.
    ''' </summary>
    Private Sub StampaRiga()
        Try
            lblDescFatt.Text = ""
            Dim row As GridEXRow = rptcLista.GetRow
            If row Is Nothing Then Exit Sub
            If row.RowType = RowType.DataRow Then
                lblDescFatt.Text = row.Cells("TIPO").Value & " nr. " & row.Cells("NUMERO").Value & " del " & row.Cells("DATA").Value
                If System.IO.File.Exists(row.Cells("NOMEFILEXML").Value) Then

                    wbAnteprima.Navigate(ConvertiFileStampa(row.Cells("NOMEFILEXML").Value, row.Cells("FORMATOTRASMISSIONE").Value))
                    PerformZoom(uiZoom.Value)
                Else
                    MsgBox("Il file " & row.Cells("NOMEFILEXML").Value & " è stato rimosso", MsgBoxStyle.Information, "Controllo:")
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Saves the stylesheet family, then the panel and list layouts unless ProfiloU was cleared by
    ''' the layout reset; the target folder is created when missing.
    ''' </summary>
    Private Sub frmElenco_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        SaveSetting("SYTETOR", "Costanti", "Modulo", cmbModulo.Text)
        Try
            If ProfiloU Then
                If Not Directory.Exists("C:\WelvaNor") Then
                    Directory.CreateDirectory("C:\WelvaNor")
                End If
                SalvaProfiloPannelli(UiPanelManager1, "C:\WelvaNor\StampaFattureElettroniche")
                SalvaProfiloListe(rptcLista, "C:\WelvaNor\StampaFattureElettronicheLista")
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub cmbAnnoFiltro_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbAnnoFiltro.SelectedIndexChanged

    End Sub

    Private Sub cmbAnnoFiltro_Click(sender As Object, e As EventArgs) Handles cmbAnnoFiltro.Click

    End Sub

    ''' <summary>
    ''' Filters the list by year through the ANNO value at row position -2; "Tutti gli anni" writes
    ''' an empty value.
    ''' </summary>
    Private Sub cmbAnnoFiltro_Closed(sender As Object, e As EventArgs) Handles cmbAnnoFiltro.Closed
        Try
            Dim Contenuto As String = cmbAnnoFiltro.Text
            If Contenuto = "Tutti gli anni" Then Contenuto = ""

            rptcLista.Row = -2
            rptcLista.SetValue("ANNO", Contenuto)
            rptcLista.UpdateData()


        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmbMeseFiltro_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbMeseFiltro.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Month filter; the combo items come from MonthName, like the MESE cells, so the texts match.
    ''' </summary>
    Private Sub cmbMeseFiltro_Closed(sender As Object, e As EventArgs) Handles cmbMeseFiltro.Closed
        Try
            Dim Contenuto As String = cmbMeseFiltro.Text
            If Contenuto = "Tutti i mesi" Then Contenuto = ""

            rptcLista.Row = -2
            rptcLista.SetValue("MESE", Contenuto)
            rptcLista.UpdateData()


        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Late-bound call to the browser's ExecWB with the optical zoom command, where Value is the
    ''' percentage. Any failure, including a browser that does not support the call, is ignored.
    ''' </summary>
    Public Sub PerformZoom(Value As Integer)
        Try
            'To avoid unnecessary errors with unsupported control
            Dim Ie As Object = wbAnteprima.ActiveXInstance
            Ie.ExecWB(Exec.OLECMDID_OPTICAL_ZOOM, execOpt.OLECMDEXECOPT_PROMPTUSER, Value, IntPtr.Zero)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub uiZoom_ValueChanged(sender As System.Object, e As System.EventArgs) Handles uiZoom.ValueChanged
        PerformZoom(uiZoom.Value)
    End Sub

    Private Sub cmbModulo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbModulo.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Choosing another stylesheet family re-renders the current row with it.
    ''' </summary>
    Private Sub cmbModulo_Closed(sender As Object, e As EventArgs) Handles cmbModulo.Closed
        StampaRiga()

    End Sub

    ''' <summary>
    ''' Renders an invoice XML to HTML in TEMP with an XSL stylesheet from the program folder and
    ''' returns the HTML path. The output name swaps ".xml" for ".html" case-insensitively, so
    ''' "IT01_A.XML" gives "IT01_A.html". On any failure the error is reported and the original XML
    ''' path is returned, so callers show the raw XML.
    ''' </summary>
    Private Function ConvertiFileStampa(NomeFilexml As String, FormatoTrasmissione As String) As String
        ConvertiFileStampa = NomeFilexml
        Try
            Dim NomeFileOutPut As String = Environment.GetEnvironmentVariable("TEMP") & "\" & Replace(Path.GetFileName(NomeFilexml), ".xml", ".html", Compare:=CompareMethod.Text)
            Dim myXslTrans As XslCompiledTransform = New XslCompiledTransform()
            ' Default stylesheet, also used for "Ministeriale" with formats other than FPA12; the
            ' other cmbModulo choice ignores the format.
            Dim NomeFoglioStileXsl As String = Application.StartupPath & "\fatturaordinaria_v1.2.1.xsl"
            Select Case cmbModulo.Text
                Case "Ministeriale"
                    Select Case FormatoTrasmissione
                        Case "FPA12"
                            NomeFoglioStileXsl = Application.StartupPath & "\fatturapa_v1.2.xsl"
                        Case "FPR12"
                            NomeFoglioStileXsl = Application.StartupPath & "\fatturaordinaria_v1.2.1.xsl"
                    End Select
                Case "AssoSoftware"
                    NomeFoglioStileXsl = Application.StartupPath & "\FoglioStileAssoSoftware.xsl"
            End Select

            myXslTrans.Load(NomeFoglioStileXsl)
            ' The output file is rewritten on each call, so previewing the same invoice again
            ' reuses the same HTML path.
            myXslTrans.Transform(NomeFilexml, NomeFileOutPut)
            ConvertiFileStampa = NomeFileOutPut
        Catch ex As Exception
            GestioneErroreNet(Nothing, ex.Message, "ConvertiFileStampa", False)
            Exit Function
        End Try


    End Function

End Class
