Imports System.IO
Imports System.Reflection
Imports Janus.Windows.GridEX
Imports StampaFattureElettroniche

''' <summary>
''' I lavori della finestra principale, come li avvia l'utente: si parte dietro il controllo della
''' licenza (prova di 10 giorni scelta nella procedura guidata) con l'ultima cartella già impostata.
''' </summary>
Public Class TestElenco
    Implements IDisposable

    ''' <summary>
    ''' A is invoice 12; B holds 45/PA and 46/PA; C holds the credit note 3/NC, whose buyer has no
    ''' VAT number.
    ''' </summary>
    Private Const A As String = "IT01234567890_00001.xml"
    Private Const B As String = "IT09876543210_000A1.xml"
    Private Const C As String = "IT09876543210_000A2.xml"
    ''' <summary>
    ''' Sample invoices copied next to the test binaries.
    ''' </summary>
    Private Shared ReadOnly Dati As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Dati", "Cartella")
    ''' <summary>
    ''' Every test folder is recreated below this root.
    ''' </summary>
    Private Shared ReadOnly Radice As String = Path.Combine(Path.GetTempPath(), "ProveElenco")
    ''' <summary>
    ''' The program writes previews, style sheets and attachments to TEMP, so the tests read them
    ''' from there.
    ''' </summary>
    Private Shared ReadOnly Temp As String = Environment.GetEnvironmentVariable("TEMP")
    ''' <summary>
    ''' The window of the current test; Apri replaces it.
    ''' </summary>
    Private Elenco As frmElenco

    ''' <summary>
    ''' xUnit disposes the class after each test. Every open form is closed, the list being copied
    ''' first because closing changes OpenForms, and the automaton is stopped so it can't act in the
    ''' next test.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If Elenco IsNot Nothing AndAlso Not Elenco.IsDisposed Then Elenco.Close()
        For Each Finestra In Application.OpenForms.OfType(Of Form).ToList()
            Finestra.Close()
        Next
        FermaAutoma()
    End Sub

    ''' <summary>
    ''' Deletes and recreates the folder so files from earlier runs never join the import. Each name
    ''' is either a sample copied as is or "sample|target" to copy it under another name. For
    ''' example, A &amp; "|Copia1.xml" gives a second copy of invoice 12 named Copia1.xml; for a
    ''' plain name, Split(...).Last is the name itself.
    ''' </summary>
    Private Shared Function Cartella(Nome As String, ParamArray Nomi() As String) As String
        Dim Percorso As String = Path.Combine(Radice, Nome)
        If Directory.Exists(Percorso) Then Directory.Delete(Percorso, True)
        Directory.CreateDirectory(Percorso)
        For Each N In Nomi
            File.Copy(Path.Combine(Dati, N.Split("|"c)(0)), Path.Combine(Percorso, N.Split("|"c).Last))
        Next
        Return Percorso
    End Function

    ''' <summary>Avvio del programma: controllo della licenza con la prova scelta nella procedura guidata.</summary>
    Private Shared Function Prova() As Boolean
        ' Records whether the activation wizard appeared at all.
        Dim Vista As Boolean = False
        ' With the SYTETOR settings gone there is no saved code, so the licence decodes as invalid
        ' and the check must open the wizard.
        Pulisci("SYTETOR")
        ' Set up before the check runs. Once the wizard is visible the handler picks the 10-day
        ' trial and presses Next; it fires only once.
        QuandoAperta("frmAttivazioneLicenza",
            Sub(f)
                Vista = True
                Controllo(Of RadioButton)(f, "optTipoLicenza10").Checked = True
                Controllo(Of Button)(f, "cmdNext").PerformClick()
            End Sub)
        ' Afterwards the saved code decodes as a trial, which
        ' AvvioMostraLaProceduraGuidataSenzaLicenza checks.
        basCostanti.PrimoControlloLicenza()
        Return Vista
    End Function

    ''' <summary>
    ''' The order matters. Style sheets, the profile folder, the current directory, the licence and
    ''' UltimaPath must all be in place before frmElenco is created. The automaton must run before
    ''' Show so the import's closing MsgBox is answered and its text lands in Messaggi.
    ''' </summary>
    Private Function Apri(Percorso As String) As frmElenco
        ' I fogli di stile stanno accanto al programma: qui il programma che ospita i test.
        For Each Foglio In Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory, "*.xsl")
            ' Overwrite is on because every test calls Apri again.
            File.Copy(Foglio, Path.Combine(Application.StartupPath, Path.GetFileName(Foglio)), True)
        Next
        ' Together with the current directory set to Radice, this keeps the C:\WelvaNor profiles
        ' written under Mono inside the test area.
        Directory.CreateDirectory(Path.Combine(Radice, "C:", "WelvaNor"))
        Environment.CurrentDirectory = Radice
        Prova()
        ' The window imports this folder when it opens; CartellaScelta shows the program itself
        ' keeps this value up to date.
        SaveSetting("FatturaPA", "Costanti", "UltimaPath", Percorso)
        AvviaAutoma()
        Elenco = New frmElenco
        Elenco.Show()
        Return Elenco
    End Function

    ''' <summary>
    ''' Gathers every item of both command bars and of the list's context menu, descending into
    ''' drop-downs, then clicks the first whose text minus "&amp;" equals Testo. For example,
    ''' "&amp;Esci" matches "Esci". First throws if nothing matches.
    ''' </summary>
    Private Shared Sub Comando(Finestra As frmElenco, Testo As String)
        Dim Voci As New List(Of ToolStripItem)
        Dim Raccogli As Action(Of ToolStripItemCollection) =
            Sub(Elementi)
                For Each Voce As ToolStripItem In Elementi
                    Voci.Add(Voce)
                    ' The lambda calls itself through Raccogli, which is already assigned by the
                    ' time any item is visited.
                    If TypeOf Voce Is ToolStripDropDownItem Then Raccogli(CType(Voce, ToolStripDropDownItem).DropDownItems)
                Next
            End Sub
        For Each Barra As ToolStrip In {Finestra.UiCommandBar1, Finestra.UiCommandBar2, Finestra.rptcLista.ContextMenuStrip}
            Raccogli(Barra.Items)
        Next
        Voci.First(Function(v) v.Text.Replace("&", "") = Testo).PerformClick()
    End Sub

    ''' <summary>
    ''' The grid only hands out the current row, so each index is made current in turn. This leaves
    ''' the last row selected.
    ''' </summary>
    Private Shared Function Righe(Griglia As GridEX) As List(Of GridEXRow)
        Dim Elenco As New List(Of GridEXRow)
        For i As Integer = 0 To Griglia.RowCount - 1
            Griglia.Row = i
            Elenco.Add(Griglia.GetRow)
        Next
        Return Elenco
    End Function

    ''' <summary>
    ''' Joins all cell values with "|". An empty cell becomes an empty field, as in
    ''' "||14/04/2023|132,00".
    ''' </summary>
    Private Shared Function Testo(Riga As GridEXRow) As String
        Dim Valori As New List(Of String)
        For i As Integer = 0 To Riga.Cells.Count - 1
            Valori.Add(CStr(Riga.Cells(i).Value))
        Next
        Return String.Join("|", Valori)
    End Function

    ''' <summary>
    ''' Only top-level rows have no Parent; detail, summary, payment and attachment rows hang below.
    ''' </summary>
    Private Shared Function Fattura(Griglia As GridEX, Numero As String) As GridEXRow
        Return Righe(Griglia).First(Function(r) r.Parent Is Nothing AndAlso CStr(r.Cells("NUMERO").Value) = Numero)
    End Function

    ''' <summary>
    ''' Selects the row, then raises the protected OnClick so the grid's Click handlers run as after
    ''' a real click.
    ''' </summary>
    Private Shared Sub Clic(Griglia As GridEX, Riga As GridEXRow)
        Griglia.Row = Righe(Griglia).IndexOf(Riga)
        Chiama(Griglia, "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>Lo script di stubs/ che fa da Chrome per "Stampa in pdf", dove VerificaChrome lo cerca.</summary>
    Private Shared Sub RegistraChrome()
        ' The default value of the chrome.exe App Paths key is set to the stub script, so "Stampa
        ' in pdf" finds a browser.
        Microsoft.Win32.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\chrome.exe", "", Path.Combine(CartellaStubs, "chrome.sh"))
    End Sub

    ''' <summary>
    ''' One entry per row, from name to CONTA. ToDictionary throws if a name repeats.
    ''' </summary>
    Private Shared Function Conteggi(Griglia As GridEX, Colonna As String) As Dictionary(Of String, Integer)
        Return Righe(Griglia).ToDictionary(Function(r) CStr(r.Cells(Colonna).Value), Function(r) CInt(r.Cells("CONTA").Value))
    End Function

    <Fact>
    Public Sub AvvioMostraLaProceduraGuidataSenzaLicenza()
        ' No saved licence, so the wizard must appear.
        Assert.True(Prova())
        ' A fresh Licenza reads the code just saved by the wizard.
        Dim L As New SkeyLicenza.Licenza
        L.ControlloLicenza()
        Assert.True(L.RestuisciM10GG)
    End Sub

    <Fact>
    Public Sub AvvisoDiProvaRiapreLaProceduraGuidata()
        ' A trial licence must exist before the notice is shown.
        Prova()
        Dim Avviso As New frmLicenza
        Avviso.TipoMessaggio(False)
        Avviso.Show()
        Dim Continua As String = ""
        ' Set up before Button2 is pressed, because the wizard opens from the click.
        QuandoAperta("frmAttivazioneLicenza",
            Sub(f)
                Continua = Controllo(Of RadioButton)(f, "optTipoLicenza10").Text
                Controllo(Of Button)(f, "cmdNext").PerformClick()
            End Sub)
        Controllo(Of Button)(Avviso, "Button2").PerformClick()
        Assert.StartsWith("Continua valutazione prodotto", Continua)
        Assert.True(Avviso.IsDisposed)
    End Sub

    ''' <summary>
    ''' A holds invoice 12, B holds 45/PA and 46/PA, so two files give three documents. The period
    ''' runs from the earliest to the latest document date.
    ''' </summary>
    <Fact>
    Public Sub ImportaCartellaConRigheFiglieConteggiEPeriodo()
        Apri(Cartella("AB", A, B))

        Assert.Equal("Import terminato. Sono stati importati nr. 3 documenti." & Environment.NewLine & "Periodo: 15/03/2023 - 30/09/2024", Messaggi.Last)
        Assert.Equal(3, Elenco.rptcLista.RowCount)
        ' 12 is the invoice from A, whose children are checked below.
        Dim Riga As GridEXRow = Fattura(Elenco.rptcLista, "12")
        Assert.Equal("TD01 fattura|Tipografia Rossi S.r.l.|01234567890|FPR12|Verdi Mario|2023|marzo|132,00",
                     String.Join("|", {"TIPO", "CEDENTE", "PARTITAIVACEDENTE", "FORMATOTRASMISSIONE", "CESSIONARIO", "ANNO", "MESE", "TOTALEDOC"}.Select(Function(k) CStr(Riga.Cells(k).Value))))
        Assert.Equal("TD24", Fattura(Elenco.rptcLista, "46/PA").Cells("TIPO").Value)
        Assert.Contains("Biglietti da visita", Riga.Cells("FULLTEXT").Value)
        Assert.Contains("nota.txt", Riga.Cells("FULLTEXT").Value)

        Elenco.rptcLista.ExpandRecords()
        ' Section headers are children of the invoice row and their lines are grandchildren. Both
        ' levels are taken in grid order.
        Dim Figlie = Righe(Elenco.rptcLista).Where(Function(r) r.Parent IsNot Nothing AndAlso (r.Parent Is Riga OrElse r.Parent.Parent Is Riga)).ToList()
        Assert.Equal({"Dettaglio Linee:", "1|Biglietti da visita|2,00|100,00|22,00", "2|Spedizione|1,00|10,00|0,00",
                      "Riepilogo:", "22,00||100,00|22,00", "0,00|N2.1|10,00|0,00",
                      "Dati pagamento:", "TP02 pagamento completo|MP05 bonifico|14/04/2023|132,00",
                      "Allegati:", "nota.txt"}, Figlie.Select(Function(r) Testo(r)).ToArray())
        ' The third child, the Spedizione line, hangs under the "Dettaglio Linee:" header.
        Assert.Equal("Dettaglio Linee:", Figlie(2).Parent.Cells(0).Value)

        Assert.Equal(New Dictionary(Of String, Integer) From {{"Tutti", 2}, {"Tipografia Rossi S.r.l.", 1}, {"Bianchi Informatica S.p.A.", 2}}, Conteggi(Elenco.grCedenti, "CEDENTI"))
        Assert.Equal(New Dictionary(Of String, Integer) From {{"Tutti", 2}, {"Verdi Mario", 1}, {"Comune di Esempio", 2}}, Conteggi(Elenco.grCessionari, "CESSIONARI"))
        ' Sorted because the combo's own order isn't checked.
        Assert.Equal({"2023", "2024", "Tutti gli anni"}, Elenco.cmbAnnoFiltro.Items.Cast(Of Object).Select(Function(o) CStr(o)).OrderBy(Function(s) s).ToArray())
    End Sub

    <Fact>
    Public Sub CartellaScelta_RicordataAlProssimoAvvio_SenzaIdFiscaleIVA()
        ' A first import is needed so the menu command exists on an open window.
        Apri(Cartella("AB", A, B))
        Dim Scelta As String = Cartella("C", C)
        ' A delivery receipt with no invoice root must be refused with a message, not imported.
        File.WriteAllText(Path.Combine(Scelta, "IT09876543210_000A2_RC_001.xml"), "<?xml version=""1.0""?><RicevutaConsegna><IdentificativoSdI>1</IdentificativoSdI></RicevutaConsegna>")
        PercorsoDialogo = Scelta
        ' The automaton puts PercorsoDialogo into the folder dialog and confirms it.
        Comando(Elenco, "Imposta cartella di lavoro")
        Assert.Equal(Scelta, GetSetting("FatturaPA", "Costanti", "UltimaPath", ""))
        Assert.Contains(Path.Combine(Scelta, "IT09876543210_000A2_RC_001.xml") & " non è una fattura elettronica e non è stato importato", String.Join(vbLf, Messaggi))
        ' Closed so Apri can put a new window in Elenco.
        Elenco.Close()

        ' The window now opens on the saved folder, which holds only C and the refused receipt.
        Apri(GetSetting("FatturaPA", "Costanti", "UltimaPath", ""))
        Dim Riga As GridEXRow = Righe(Elenco.rptcLista).Single()
        ' C's buyer has only a tax code, so the VAT number cell stays empty.
        Assert.Equal("TD04 nota di credito|Associazione L'Airone|97012345678||24,40",
                     String.Join("|", {"TIPO", "CESSIONARIO", "CODICEFISCALECESSIONARIO", "PARTITAIVACESSIONARIO", "TOTALEDOC"}.Select(Function(k) CStr(Riga.Cells(k).Value))))
    End Sub

    <Fact>
    Public Sub VersioneDiProvaSiFermaATreFatture()
        ' Four files with one document each; the trial stops after three.
        Apri(Cartella("Demo", A, C, A & "|Copia1.xml", C & "|Copia2.xml"))
        Assert.Equal(3, Elenco.rptcLista.RowCount)
        Assert.StartsWith("Import terminato. Sono stati importati nr. 3 documenti.", Messaggi.Last)
    End Sub

    <Fact>
    Public Sub ImportaSingolaFattura()
        Apri(Cartella("AB", A, B))
        ' The invoice is taken from a different folder.
        PercorsoDialogo = Path.Combine(Cartella("AC", A, C), C)
        Comando(Elenco, "Importa singola fattura")
        ' Importing one invoice replaces the list, so only 3/NC remains.
        Assert.Equal("3/NC", Righe(Elenco.rptcLista).Single().Cells("NUMERO").Value)
    End Sub

    <Fact>
    Public Sub CodiciDiPagamentoSconosciutiLascianoLaCellaVuota()
        ' An empty folder, then A rewritten with payment codes the program doesn't know.
        Dim Percorso As String = Cartella("Codici")
        File.WriteAllText(Path.Combine(Percorso, A), File.ReadAllText(Path.Combine(Dati, A)).Replace("MP05", "MP99").Replace("TP02", "TP09"))
        Apri(Percorso)
        Elenco.rptcLista.ExpandRecords()
        ' Both the condition and mode cells are empty, but the date and amount remain.
        Assert.Contains("||14/04/2023|132,00", Righe(Elenco.rptcLista).Select(Function(r) Testo(r)))
    End Sub

    <Fact>
    Public Sub FiltriTestoAnnoMeseCedentiCessionari()
        Apri(Cartella("AB", A, B))
        Dim Lista As GridEX = Elenco.rptcLista
        ' An upper-case filter finds "Biglietti da visita", so matching ignores case.
        Elenco.txtFiltro.Text = "VISITA"
        Assert.Equal(1, Lista.RowCount)
        Elenco.txtFiltro.Text = ""
        Assert.Equal(3, Lista.RowCount)

        ' Each tuple holds a combo, a value, the rows expected with it, and the value that shows
        ' everything. Setting Text alone doesn't filter; OnDropDownClosed is raised to run the
        ' filter.
        For Each Caso In {Tuple.Create(Elenco.cmbAnnoFiltro, "2024", 2, "Tutti gli anni"), Tuple.Create(Elenco.cmbMeseFiltro, "marzo", 1, "Tutti i mesi")}
            Caso.Item1.Text = Caso.Item2
            Chiama(Caso.Item1, "OnDropDownClosed", EventArgs.Empty)
            Assert.Equal(Caso.Item3, Lista.RowCount)
            Caso.Item1.Text = Caso.Item4
            Chiama(Caso.Item1, "OnDropDownClosed", EventArgs.Empty)
            Assert.Equal(3, Lista.RowCount)
        Next

        ' Clicking a seller or buyer row filters the list, and the "Tutti" row brings back all
        ' three.
        For Each Caso In {Tuple.Create(Elenco.grCedenti, "CEDENTI", "Bianchi Informatica S.p.A.", 2), Tuple.Create(Elenco.grCessionari, "CESSIONARI", "Verdi Mario", 1)}
            Clic(Caso.Item1, Righe(Caso.Item1).First(Function(r) CStr(r.Cells(Caso.Item2).Value) = Caso.Item3))
            Assert.Equal(Caso.Item4, Lista.RowCount)
            Clic(Caso.Item1, Righe(Caso.Item1).First(Function(r) CStr(r.Cells(Caso.Item2).Value) = "Tutti"))
            Assert.Equal(3, Lista.RowCount)
        Next

        ' The side search boxes also ignore case.
        Elenco.txtCercaCedenti.Text = "tipo"
        Assert.Equal("Tipografia Rossi S.r.l.", Righe(Elenco.grCedenti).Single().Cells("CEDENTI").Value)
        Elenco.txtCercaCessionari.Text = "COMUNE"
        Assert.Equal("Comune di Esempio", Righe(Elenco.grCessionari).Single().Cells("CESSIONARI").Value)
    End Sub

    <Fact>
    Public Sub AnteprimaLateraleConIlFoglioDelModulo()
        ' Deleted so the check reads a preview written by this run.
        File.Delete(Path.Combine(Temp, Path.ChangeExtension(B, ".html")))
        ' B is stored with an upper-case .XML extension; the preview is still named after the file
        ' with .html.
        Apri(Cartella("AB", A, B & "|" & Path.ChangeExtension(B, ".XML")))
        ' Previews are read from TEMP, named after the XML file.
        Dim Html As Func(Of String, String) = Function(Nome) File.ReadAllText(Path.Combine(Temp, Path.ChangeExtension(Nome, ".html")))

        Clic(Elenco.rptcLista, Fattura(Elenco.rptcLista, "12"))
        Assert.Equal("TD01 fattura nr. 12 del 15/03/2023", Elenco.lblDescFatt.Text)
        ' Selecting a row writes its HTML preview. A's ordinary invoice and B's
        ' public-administration invoice come out with different sheets.
        Assert.Contains("Fattura ordinaria", Html(A))
        Clic(Elenco.rptcLista, Fattura(Elenco.rptcLista, "45/PA"))
        Assert.Contains("Pubblica Amministrazione", Html(B))

        ' Picking AssoSoftware and closing the drop-down redraws the selected invoice with that
        ' module's sheet.
        Elenco.cmbModulo.Text = "AssoSoftware"
        Chiama(Elenco.cmbModulo, "OnDropDownClosed", EventArgs.Empty)
        Assert.Contains("Cedente / prestatore", Html(B))
        Assert.Contains("45/PA", Html(B))
    End Sub

    <Fact>
    Public Sub AnteprimaDiStampaCopiaIFogliDiStile()
        Apri(Cartella("AB", A, B))
        ' Deleted after Apri, so finding them again proves the print preview copied them.
        For Each Foglio In {"fatturapa_v1.2.xsl", "fatturaordinaria_v1.2.1.xsl"}
            File.Delete(Path.Combine(Temp, Foglio))
        Next
        Elenco.rptcLista.Row = 0
        Comando(Elenco, "Anteprima di stampa")
        Assert.Single(Application.OpenForms.OfType(Of frmAnteprima))
        Assert.True(File.Exists(Path.Combine(Temp, "fatturapa_v1.2.xsl")))
        Assert.True(File.Exists(Path.Combine(Temp, "fatturaordinaria_v1.2.1.xsl")))
    End Sub

    <Fact>
    Public Sub StampaInPdfDiUnaRigaDiDettaglio()
        ' Must happen before the command runs, since the stub stands in for the browser.
        RegistraChrome()
        Apri(Cartella("AB", A, B))
        PercorsoDialogo = Cartella("Pdf")
        Elenco.rptcLista.ExpandRecords()
        ' A detail line is selected, yet the pdf is named after its invoice's XML file.
        Elenco.rptcLista.Row = Righe(Elenco.rptcLista).FindIndex(Function(r) Testo(r).Contains("Spedizione"))
        Comando(Elenco, "Stampa in pdf")
        Assert.Equal("Creazione terminata", Messaggi.Last)
        ' The first four bytes of the output are checked to confirm a pdf was produced.
        Assert.Equal("%PDF", Text.Encoding.ASCII.GetString(File.ReadAllBytes(Path.Combine(PercorsoDialogo, "IT01234567890_00001.pdf")), 0, 4))
    End Sub

    <Fact>
    Public Sub EsportaTutteLeRigheInXml()
        Apri(Cartella("AB", A, B))
        ' The save dialog receives a full file path.
        PercorsoDialogo = Path.Combine(Radice, "esporta.xml")
        File.Delete(PercorsoDialogo)
        Comando(Elenco, "Esporta in formato CSV")
        Assert.Equal("Esportazione terminata", Messaggi.Last)
        Dim Esportato As String = File.ReadAllText(PercorsoDialogo)
        ' The values come from detail, payment and attachment rows as well as invoice rows, so
        ' child rows are exported too.
        For Each Atteso In {"Tipografia Rossi S.r.l.", "46/PA", "Carta A4 DDT 102", "MP05 bonifico", "nota.txt"}
            Assert.Contains(Atteso, Esportato)
        Next
    End Sub

    <Fact>
    Public Sub ApreLAllegatoScrivendoloInTemp()
        Apri(Cartella("AB", A, B))
        File.Delete(Path.Combine(Temp, "nota.txt"))
        Dim Lista As GridEX = Elenco.rptcLista
        Lista.ExpandRecords()
        ' The nota.txt row sits under the Allegati header of invoice 12.
        Lista.Row = Righe(Lista).FindIndex(Function(r) Testo(r) = "nota.txt")
        Dim Colonna As GridEXColumn = Lista.RootTable.ChildTables("ALLEGATI").ChildTables(0).Columns("ALLEGATO")
        ' The grid's private LinkClicked delegate is called directly, with event arguments built
        ' through a non-public constructor for the ALLEGATO column, as a click on the link would
        ' do.
        Dim Evento = CType(GetType(GridEX).GetField("LinkClickedEvent", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Lista), [Delegate])
        Evento.DynamicInvoke(Lista, Activator.CreateInstance(GetType(ColumnActionEventArgs), BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {Colonna}, Nothing))
        ' The attachment is decoded and written to TEMP under its own name.
        Assert.Equal("Grazie per l'acquisto." & vbLf & "Tipografia Rossi" & vbLf, File.ReadAllText(Path.Combine(Temp, "nota.txt")))
    End Sub

    <Fact>
    Public Sub RaggruppaEspandiComprimiSvuota()
        RegistraChrome()
        Apri(Cartella("AB", A, B))
        Dim Lista As GridEX = Elenco.rptcLista
        Comando(Elenco, "Raggruppa")
        Assert.True(Lista.GroupByBoxVisible)
        Assert.True(Elenco.Raggruppa.Checked)

        ' The group box is the grid's only Label; dropping the CEDENTE column on it groups the
        ' rows.
        Dim Riquadro As Label = Lista.Controls.OfType(Of Label).Single()
        Chiama(Riquadro, "OnDragDrop", New DragEventArgs(New DataObject(Lista.RootTable.Columns("CEDENTE")), 0, 0, 0, DragDropEffects.Move, DragDropEffects.Move))
        ' Groups are sorted by seller, each header followed by its invoices.
        Assert.Equal({"Gruppo", "Bianchi Informatica S.p.A.", "Bianchi Informatica S.p.A.", "Gruppo", "Tipografia Rossi S.r.l."},
                     Righe(Lista).Select(Function(r) If(r.RowType = RowType.GroupHeader, "Gruppo", CStr(r.Cells("CEDENTE").Value))).ToArray())

        ' Selezionati il gruppo di Bianchi e la fattura di Rossi: il pdf è della sola fattura.
        Dim Griglia As DataGridView = Lista.Controls.OfType(Of DataGridView).Single()
        ' Waits until the inner view shows two headers and three invoices before selecting.
        Attendi(Function() Griglia.Rows.Count = 5)
        Griglia.Rows(0).Selected = True
        Griglia.Rows(4).Selected = True
        ' The key release makes the grid take up the new selection.
        Chiama(Griglia, "OnKeyUp", New KeyEventArgs(Keys.ControlKey))
        PercorsoDialogo = Cartella("Pdf")
        Comando(Elenco, "Stampa in pdf")
        Assert.Equal("Creazione terminata", Messaggi.Last)
        Assert.Equal({"IT01234567890_00001.pdf"}, Directory.GetFiles(PercorsoDialogo).Select(AddressOf Path.GetFileName).ToArray())

        ' Collapsed, only the two group headers remain.
        Comando(Elenco, "Comprimi")
        Assert.Equal(2, Lista.RowCount)
        ' Clicking the group box removes the grouping.
        Chiama(Riquadro, "OnClick", EventArgs.Empty)
        Assert.Equal(3, Lista.RowCount)
        Assert.All(Righe(Lista), Sub(r) Assert.Equal(RowType.DataRow, r.RowType))

        Comando(Elenco, "Espandi")
        ' Expanded, child rows add to the three invoices.
        Assert.True(Elenco.rptcLista.RowCount > 3)
        Comando(Elenco, "Comprimi")
        Assert.Equal(3, Elenco.rptcLista.RowCount)

        ' The seller list is emptied together with the main list.
        Comando(Elenco, "Svuota lista")
        Assert.Equal(0, Elenco.rptcLista.RowCount)
        Assert.Equal(0, Elenco.grCedenti.RowCount)
    End Sub

    ''' <summary>
    ''' Mono scrive i profili con i percorsi C:\WelvaNor\... in C:/WelvaNor sotto la cartella corrente, ma
    ''' File.Exists non li vede: qui si prova il salvataggio in chiusura e che il ripristino non li riscriva;
    ''' in una cartella con spazi, il profilo della lista si salva e si ricarica.
    ''' </summary>
    <Fact>
    Public Sub ProfiloSalvatoInChiusuraMaNonDopoIlRipristino()
        ' These are the window's profile and the list's profile, both inside Radice because of
        ' Apri.
        Dim Profili = {Path.Combine(Radice, "C:", "WelvaNor", "StampaFattureElettroniche"), Path.Combine(Radice, "C:", "WelvaNor", "StampaFattureElettronicheLista")}
        Apri(Cartella("AB", A, B))
        Elenco.rptcLista.RootTable.Columns("NOMEFILEXML").Visible = True
        Dim ConSpazi As String = Path.Combine(Cartella("Con spazi"), "Lista prova")
        ' A round trip through a path with spaces must bring the visible column back.
        basCostanti.SalvaProfiloListe(Elenco.rptcLista, ConSpazi)
        Elenco.rptcLista.RootTable.Columns("NOMEFILEXML").Visible = False
        basCostanti.RichiamaProfiloListe(Elenco.rptcLista, ConSpazi)
        Assert.True(Elenco.rptcLista.RootTable.Columns("NOMEFILEXML").Visible)
        ' Closing the window writes both profiles.
        Comando(Elenco, "Esci")
        Assert.All(Profili, Sub(p) Assert.True(File.Exists(p)))
        Assert.Contains("Chiave=""NOMEFILEXML"" Titolo=""File xml"" Larghezza=""250"" Visibile=""True""", File.ReadAllText(Profili(1)))

        Apri(Cartella("AB", A, B))
        ' Deleted so any file present afterwards was written during the restore.
        Array.ForEach(Profili, AddressOf File.Delete)
        ' The restore closes the window, and that close must not write the profiles again.
        Comando(Elenco, "Ripristino Visualizzazione")
        Assert.True(Elenco.IsDisposed)
        Assert.All(Profili, Sub(p) Assert.False(File.Exists(p)))
    End Sub

    <Fact>
    Public Sub InformazioniMostraLaVersione()
        Apri(Cartella("AB", A, B))
        Dim Versione As String = ""
        ' The About box is modal; the handler reads the version and closes it with OK.
        QuandoAperta("frmAbout", Sub(f)
                                     Versione = Controllo(Of Label)(f, "LabelVersion").Text
                                     Controllo(Of Button)(f, "OKButton").PerformClick()
                                 End Sub)
        Comando(Elenco, "Informazioni su...")
        Assert.Equal("Versione " & GetType(frmElenco).Assembly.GetName().Version.ToString, Versione)
    End Sub

    ''' <summary>
    ''' Il programma di aggiornamento e il log di accesso sono i sostituti di stubs/ZallaFenLiveUpdate, che
    ''' annotano in TEMP il programma e la versione scritti nelle impostazioni.
    ''' </summary>
    <Fact>
    Public Sub AggiornamentoUnaVoltaAlGiornoELogDiAccesso()
        Dim Aggiornamenti As String = Path.Combine(Temp, "ZallaFenLiveUpdate.txt")
        Dim Accessi As String = Path.Combine(Temp, "ZallaFenLogAccesso.txt")
        ' Returns no lines while a file is missing, so Attendi can poll before a stub writes.
        Dim Linee = Function(Nome As String) If(File.Exists(Nome), File.ReadAllLines(Nome), {})
        File.Delete(Aggiornamenti)
        File.Delete(Accessi)
        Pulisci("VisualizzaStampaFE")
        ' The update program is looked up in the stubs folder; the path ends with "/".
        SaveSetting("ZallaFenLiveUpdate", "Costanti", "PathLiveUpdate", Path.Combine(CartellaStubs, "ZallaFenLiveUpdate") & "/")
        ' With priority 0 in place, the first call leaves Aggiornamento empty, as the check after
        ' removing the priority shows.
        SaveSetting("ZallaFenLiveUpdate", "VisualizzaStampaFE", "Priorità", "0")
        basCostanti.ControlloAggiornamentoSito(True)
        DeleteSetting("ZallaFenLiveUpdate", "VisualizzaStampaFE")
        Assert.Equal("", GetSetting("VisualizzaStampaFE", "Costanti", "Aggiornamento", ""))
        ' Without the priority setting the call stores a date.
        basCostanti.ControlloAggiornamentoSito(True)
        Assert.True(IsDate(GetSetting("VisualizzaStampaFE", "Costanti", "Aggiornamento", "")))
        SaveSetting("VisualizzaStampaFE", "Costanti", "Aggiornamento", CStr(Today))
        ' A date already equal to today stays as it is.
        basCostanti.ControlloAggiornamentoSito(True)
        Assert.Equal(CStr(Today), GetSetting("VisualizzaStampaFE", "Costanti", "Aggiornamento", ""))
        SaveSetting("VisualizzaStampaFE", "Costanti", "Aggiornamento", CStr(Today.AddDays(-1)))
        ' Yesterday's date is replaced with today's.
        basCostanti.ControlloAggiornamentoSito(True)
        Assert.Equal(Today, CDate(GetSetting("VisualizzaStampaFE", "Costanti", "Aggiornamento", "")).Date)
        basCostanti.ControlloAggiornamentoSito(False)
        ' The stub writes in the background. Three launches in all are logged, each line ending
        ' with the same program name and number.
        Attendi(Function() Linee(Aggiornamenti).Length >= 3)
        Assert.Equal(3, Linee(Aggiornamenti).Length)
        Assert.All(Linee(Aggiornamenti), Sub(r) Assert.EndsWith(" VisualizzaStampaFE 1000000", r))

        ' One start of the program logs one access.
        basCostanti.LanciaLogDiAccesso()
        Attendi(Function() Linee(Accessi).Length > 0)
        Assert.EndsWith(" VisualizzaStampaFE 1000000", Assert.Single(Linee(Accessi)))
    End Sub

End Class
