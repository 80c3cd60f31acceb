' Sostituto dei controlli Janus (GridEX e GridEXExporter), costruito su un DataGridView. Le righe
' radice occupano le colonne della tabella radice; le righe figlie e le intestazioni delle tabelle
' figlie sono disegnate a mano con le colonne della propria tabella, rientrate per livello.
Namespace Janus.Windows.GridEX

    Public Class GridEX
        Inherits Control
        Implements ISupportInitialize

        Private WithEvents griglia As New DataGridView
        Private ReadOnly lblRaggruppa As New Label
        Private tabRadice As GridEXTable
        Friend ReadOnly Righe As New List(Of GridEXRow)
        Private corrente As GridEXRow
        Private selezionate As New List(Of GridEXRow)
        Private ReadOnly criteri As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly criteriNuovi As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Private rigaFiltro As Boolean
        Private pendente As Boolean
        Private inCostruzione As Boolean
        Private mRaggruppa As Boolean
        Private mOrigine As Object
        Private mMembro As String
        Private testoRaggruppa As String
        Private colonnaGruppo As GridEXColumn
        Private ReadOnly gruppi As New Dictionary(Of String, GridEXRow)
        Private trascinata As GridEXColumn
        Private Const Rientro As Integer = 18

        Public Event FormattingRow As EventHandler(Of RowLoadEventArgs)
        Public Event LinkClicked As EventHandler(Of ColumnActionEventArgs)

        Public Sub New()
            With griglia
                .Dock = DockStyle.Fill
                .ReadOnly = True
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToResizeRows = False
                .RowHeadersVisible = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .MultiSelect = False
                .BackgroundColor = Color.White
                .BorderStyle = System.Windows.Forms.BorderStyle.None
            End With
            lblRaggruppa.Dock = DockStyle.Top
            lblRaggruppa.Visible = False
            lblRaggruppa.BackColor = Color.Gainsboro
            lblRaggruppa.TextAlign = ContentAlignment.MiddleLeft
            lblRaggruppa.AllowDrop = True
            AddHandler lblRaggruppa.DragEnter, Sub(s, e) e.Effect = If(e.Data.GetDataPresent(GetType(GridEXColumn)), DragDropEffects.Move, DragDropEffects.None)
            AddHandler lblRaggruppa.DragDrop, Sub(s, e) Raggruppa(CType(e.Data.GetData(GetType(GridEXColumn)), GridEXColumn))
            AddHandler lblRaggruppa.Click, Sub() Raggruppa(Nothing)
            Controls.Add(griglia)
            Controls.Add(lblRaggruppa)
        End Sub

        ''' <summary>
        ''' AllowCardSizing, BoundMode, FilterMode, FilterRowButtonStyle and
        ''' HierarchicalExpandBoxStyle are only stored and nothing reads them, while Janus uses them
        ''' to change how the grid behaves.
        ''' </summary>
        Public Property AllowCardSizing As Boolean
        ''' <summary>
        ''' Nothing reads AllowEdit, and the inner DataGridView is always read-only, so the user can
        ''' never edit a cell, unlike Janus, where AllowEdit True makes cells editable.
        ''' </summary>
        Public Property AllowEdit As InheritableBoolean
        ''' <summary>
        ''' This BorderStyle is only stored; the inner grid always has no border, whereas Janus
        ''' draws the border it names.
        ''' </summary>
        Public Property BorderStyle As BorderStyle
        Public Property BoundMode As BoundMode
        Public Property FilterMode As FilterMode
        Public Property FilterRowButtonStyle As FilterRowButtonStyle
        ''' <summary>
        ''' Nothing reads Hierarchical: rows added under a parent with AddItem are drawn indented
        ''' with expand symbols whether it is True or False, whereas Janus shows child tables only
        ''' in a hierarchical grid.
        ''' </summary>
        Public Property Hierarchical As Boolean
        Public Property HierarchicalExpandBoxStyle As ExpandBoxStyle
        ''' <summary>
        ''' VisualStyle is only stored and does not change the drawing, unlike Janus.
        ''' </summary>
        Public Property VisualStyle As VisualStyle

        Public WriteOnly Property BuiltInTextsData As String
            Set(value As String)
                testoRaggruppa = XElement.Parse(value).Element("GroupByBoxInfo")?.Value
                lblRaggruppa.Text = testoRaggruppa
            End Set
        End Property

        Public Property GroupByBoxVisible As Boolean
            Get
                Return mRaggruppa
            End Get
            Set(value As Boolean)
                mRaggruppa = value
                lblRaggruppa.Visible = value
            End Set
        End Property

        Public WriteOnly Property ColumnAutoResize As Boolean
            Set(value As Boolean)
                griglia.AutoSizeColumnsMode = If(value, DataGridViewAutoSizeColumnsMode.Fill, DataGridViewAutoSizeColumnsMode.None)
            End Set
        End Property

        Public WriteOnly Property SelectionMode As SelectionMode
            Set(value As SelectionMode)
                griglia.MultiSelect = value = Global.Janus.Windows.GridEX.SelectionMode.MultipleSelection
            End Set
        End Property

        Public WriteOnly Property DesignTimeLayout As GridEXLayout
            Set(value As GridEXLayout)
                tabRadice = GridEXTable.Leggi(XElement.Parse(value.LayoutString).Element("Tabella"), Me, 0)
                ColonneCambiate()
            End Set
        End Property

        Public ReadOnly Property RootTable As GridEXTable
            Get
                Return tabRadice
            End Get
        End Property

        ' Le righe di una DataTable diventano righe radice, le celle prese per nome di colonna.
        Public Property DataSource As Object
            Get
                Return mOrigine
            End Get
            Set(value As Object)
                mOrigine = value
                Lega()
            End Set
        End Property

        Public Property DataMember As String
            Get
                Return mMembro
            End Get
            Set(value As String)
                mMembro = value
                Lega()
            End Set
        End Property

        Private Sub Lega()
            ClearItems()
            Dim t As DataTable = Janus.Data.Interop.Sorgente.Tabella(mOrigine, mMembro)
            If t Is Nothing Then Return
            For Each dr As DataRow In t.Rows
                Dim r As GridEXRow = AddItem()
                For Each c In tabRadice.Columns
                    If t.Columns.Contains(c.Key) Then r.Valori(c.Key) = dr(c.Key)
                Next
            Next
        End Sub

        ' Posizione della riga corrente fra le righe mostrate; -2 e' la riga dei filtri.
        Public Property Row As Integer
            Get
                If rigaFiltro Then Return -2
                Return Mostrate().IndexOf(corrente)
            End Get
            Set(value As Integer)
                ' Setting -2 only makes SetValue collect criteria for UpdateData. No filter row is
                ' drawn, and RowCount leaves it out, whereas in Janus the filter row is a visible
                ' row at the top of the grid.
                rigaFiltro = value = -2
                criteriNuovi.Clear()
                If value >= 0 Then
                    corrente = Mostrate()(value)
                    selezionate = New List(Of GridEXRow) From {corrente}
                    Segna()
                End If
            End Set
        End Property

        ' Le righe mostrate: radici che passano i filtri, con le figlie di quelle espanse.
        Public ReadOnly Property RowCount As Integer
            Get
                Return Mostrate().Count
            End Get
        End Property

        Public ReadOnly Property SelectedItems As GridEXSelectedItemCollection
            Get
                Dim elenco As New GridEXSelectedItemCollection
                Mostrate()
                For Each r In selezionate
                    elenco.Add(New GridEXSelectedItem(r))
                Next
                Return elenco
            End Get
        End Property

        Public Function GetRow() As GridEXRow
            Mostrate()
            Return corrente
        End Function

        Public Function AddItem() As GridEXRow
            Dim r As New GridEXRow(Me, tabRadice, Nothing)
            Righe.Add(r)
            Segna()
            Return r
        End Function

        Public Function AddItem(parentRow As GridEXRow, childTable As GridEXTable) As GridEXRow
            Dim r As New GridEXRow(Me, childTable, parentRow)
            parentRow.Figlie.Add(r)
            Segna()
            Return r
        End Function

        Public Sub ClearItems()
            Righe.Clear()
            gruppi.Clear()
            corrente = Nothing
            selezionate.Clear()
            Segna()
        End Sub

        Public Sub ExpandRecords()
            Mostrate()
            Espandi(gruppi.Values.Concat(Righe), True)
        End Sub

        Public Sub CollapseRecords()
            Mostrate()
            Espandi(gruppi.Values.Concat(Righe), False)
        End Sub

        Private Sub Espandi(elenco As IEnumerable(Of GridEXRow), valore As Boolean)
            For Each r In elenco
                r.Espansa = valore
                Espandi(r.Figlie, valore)
            Next
            Segna()
        End Sub

        Public Sub RemoveFilters()
            criteri.Clear()
            tabRadice.FilterCondition = Nothing
        End Sub

        Public Sub SetValue(columnKey As String, value As Object)
            If rigaFiltro Then
                criteriNuovi(columnKey) = Convert.ToString(value)
            Else
                corrente.Cells(columnKey).Value = value
            End If
        End Sub

        ' Sulla riga dei filtri: ogni valore scritto diventa il criterio (Contains) della sua
        ' colonna, "" lo toglie.
        Public Sub UpdateData()
            For Each c In criteriNuovi
                If c.Value = "" Then
                    criteri.Remove(c.Key)
                Else
                    criteri(c.Key) = c.Value
                End If
            Next
            criteriNuovi.Clear()
            Segna()
        End Sub

        Public Sub ShowFieldChooser(owner As Form, caption As String, table As GridEXTable, modale As Boolean)
            Dim elenco As New CheckedListBox With {.Dock = DockStyle.Fill, .CheckOnClick = True}
            elenco.Items.AddRange(table.Columns.Where(Function(c) Not c.Visible).ToArray())
            AddHandler elenco.ItemCheck, Sub(s, e) CType(elenco.Items(e.Index), GridEXColumn).Visible = e.NewValue = CheckState.Checked
            Dim finestra As New Form With {.Text = caption, .FormBorderStyle = FormBorderStyle.SizableToolWindow, .ShowInTaskbar = False,
                .StartPosition = FormStartPosition.CenterParent, .Size = New Size(240, 300)}
            finestra.Controls.Add(elenco)
            If modale Then finestra.ShowDialog(owner) Else finestra.Show(owner)
        End Sub

        Public Sub SaveLayoutFile(stream As Stream)
            Dim x As New XElement("Griglia", tabRadice.Scrivi())
            x.Save(stream)
        End Sub

        ''' <summary>
        ''' Only the visibility and width of columns found by key are applied before the columns are
        ''' rebuilt. Grouping, criteria and expansion stay as they were, whereas a Janus layout file
        ''' also carries grouping and sorting.
        ''' </summary>
        Public Sub LoadLayoutFile(stream As Stream)
            Dim tabelle As List(Of GridEXTable) = tabRadice.Tutte().ToList()
            For Each xt In XElement.Load(stream).Descendants("Tabella")
                Dim t As GridEXTable = tabelle.Find(Function(k) String.Equals(k.Key, xt.@Chiave, StringComparison.OrdinalIgnoreCase))
                If t Is Nothing Then Continue For
                For Each xc In xt.Elements("Colonna")
                    Dim c As GridEXColumn = t.Columns(xc.@Chiave)
                    If c Is Nothing Then Continue For
                    c.Visibile = xc.@Visibile <> "False"
                    c.Larghezza = xc.@Larghezza
                Next
            Next
            ColonneCambiate()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Friend Shared Function Testo(v As Object) As String
            If TypeOf v Is Date Then Return CDate(v).ToShortDateString()
            Return Convert.ToString(v)
        End Function

        Private Function Passa(r As GridEXRow) As Boolean
            If tabRadice.FilterCondition IsNot Nothing AndAlso Not tabRadice.FilterCondition.Valuta(r) Then Return False
            Return criteri.All(Function(c) GridEXFilterCondition.Contiene(r.Cells(c.Key)?.Value, c.Value))
        End Function

        ' Raggruppate, le righe che passano i filtri stanno sotto la riga di gruppo del loro valore;
        ' le righe di gruppo restano le stesse finche' non cambia il raggruppamento.
        Private Function Mostrate() As List(Of GridEXRow)
            Dim elenco As New List(Of GridEXRow)
            Dim passano As List(Of GridEXRow) = Righe.FindAll(AddressOf Passa)
            If colonnaGruppo Is Nothing Then
                passano.ForEach(Sub(r) Accoda(elenco, r))
            Else
                For Each g In passano.GroupBy(Function(r) Testo(r.Cells(colonnaGruppo.Key).Value)).OrderBy(Function(k) k.First().Cells(colonnaGruppo.Key).Value, Comparer(Of Object).Default)
                    Dim testa As GridEXRow = Nothing
                    If Not gruppi.TryGetValue(g.Key, testa) Then
                        testa = New GridEXRow(Me, tabRadice, Nothing) With {.Tipo = RowType.GroupHeader, .Espansa = True}
                        gruppi(g.Key) = testa
                    End If
                    testa.Figlie.Clear()
                    testa.Figlie.AddRange(g)
                    testa.Intestazione = colonnaGruppo.Titolo & ": " & g.Key & " (" & g.Count() & ")"
                    Accoda(elenco, testa)
                Next
            End If
            Dim insieme As New HashSet(Of GridEXRow)(elenco)
            If Not insieme.Contains(corrente) Then corrente = Nothing
            selezionate.RemoveAll(Function(r) Not insieme.Contains(r))
            Return elenco
        End Function

        Private Sub Accoda(elenco As List(Of GridEXRow), r As GridEXRow)
            elenco.Add(r)
            If r.Espansa Then r.Figlie.ForEach(Sub(f) Accoda(elenco, f))
        End Sub

        ' Raggruppa per la colonna, o toglie il raggruppamento con Nothing.
        Private Sub Raggruppa(colonna As GridEXColumn)
            ' Dropping a column replaces any earlier grouping, and clicking the group-by box
            ' removes it, so rows are grouped by one column at most; Janus lets several columns be
            ' dropped to nest groups.
            colonnaGruppo = colonna
            gruppi.Clear()
            lblRaggruppa.Text = If(colonna Is Nothing, testoRaggruppa, colonna.Titolo)
            Segna()
        End Sub

        ' Il ridisegno e' rimandato al giro di messaggi, cosi' un caricamento lungo lo fa una volta.
        Friend Sub Segna()
            If pendente Then Return
            pendente = True
            If IsHandleCreated Then BeginInvoke(New MethodInvoker(AddressOf Ridisegna))
        End Sub

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            Ridisegna()
        End Sub

        Protected Overrides Sub OnContextMenuStripChanged(e As EventArgs)
            MyBase.OnContextMenuStripChanged(e)
            griglia.ContextMenuStrip = ContextMenuStrip
        End Sub

        Friend Sub ColonneCambiate()
            inCostruzione = True
            griglia.Columns.Clear()
            If tabRadice.ChildTables.Count > 0 Then
                ' Every column, including the expand column, is created NotSortable, so clicking a
                ' header never sorts the rows, whereas Janus sorts by a column when its header is
                ' clicked.
                griglia.Columns.Add(New DataGridViewTextBoxColumn With {.Width = Rientro + 2, .Resizable = DataGridViewTriState.False, .SortMode = DataGridViewColumnSortMode.NotSortable})
            End If
            For Each c In tabRadice.Columns.Where(Function(k) k.Visible)
                Dim col As New DataGridViewTextBoxColumn With {.HeaderText = c.Titolo, .Width = c.Larghezza, .Tag = c, .SortMode = DataGridViewColumnSortMode.NotSortable}
                If c.Collegamento Then
                    col.DefaultCellStyle.ForeColor = Color.Blue
                    col.DefaultCellStyle.Font = New Font(griglia.Font, FontStyle.Underline)
                End If
                griglia.Columns.Add(col)
            Next
            inCostruzione = False
            Segna()
        End Sub

        Private Sub Ridisegna()
            pendente = False
            If IsDisposed OrElse tabRadice Is Nothing Then Return
            griglia.Rows.Clear()
            Dim precedente As GridEXTable = tabRadice
            Dim posCorrente As Integer = -1
            For Each r In Mostrate()
                RaiseEvent FormattingRow(Me, New RowLoadEventArgs(r))
                If r.Tabella IsNot precedente AndAlso r.Tabella IsNot tabRadice AndAlso r.Tabella.Columns.Any(Function(c) c.Visible AndAlso c.Titolo <> "") Then
                    griglia.Rows(griglia.Rows.Add()).Tag = r.Tabella
                End If
                precedente = r.Tabella
                Dim valori(griglia.Columns.Count - 1) As Object
                If r.Parent Is Nothing Then
                    For Each col As DataGridViewColumn In griglia.Columns
                        valori(col.Index) = If(col.Tag Is Nothing, Simbolo(r), Testo(r.Cells(CType(col.Tag, GridEXColumn).Key).Value))
                    Next
                End If
                Dim i As Integer = griglia.Rows.Add(valori)
                griglia.Rows(i).Tag = r
                If r Is corrente Then posCorrente = i
            Next
            griglia.CurrentCell = If(posCorrente >= 0 AndAlso griglia.Columns.Count > 0, griglia.Rows(posCorrente).Cells(0), Nothing)
            griglia.ClearSelection()
            For Each riga As DataGridViewRow In griglia.Rows
                If selezionate.Contains(TryCast(riga.Tag, GridEXRow)) Then riga.Selected = True
            Next
        End Sub

        Private Shared Function Simbolo(r As GridEXRow) As String
            If r.Figlie.Count = 0 Then Return ""
            Return If(r.Espansa, "−", "+")
        End Function

        ' Dove comincia il testo delle righe di una tabella figlia; il simbolo di espansione sta
        ' nei Rientro punti prima.
        Private Function Inizio(t As GridEXTable) As Integer
            Return (t.Livello + 1) * Rientro - griglia.HorizontalScrollingOffset
        End Function

        Private Sub griglia_RowPrePaint(sender As Object, e As DataGridViewRowPrePaintEventArgs) Handles griglia.RowPrePaint
            Dim riga As DataGridViewRow = griglia.Rows(e.RowIndex)
            Dim r As GridEXRow = TryCast(riga.Tag, GridEXRow)
            Dim t As GridEXTable = If(r Is Nothing, TryCast(riga.Tag, GridEXTable), r.Tabella)
            If t Is Nothing OrElse t Is tabRadice AndAlso r.RowType = RowType.DataRow Then Return
            e.Handled = True
            Dim b As Rectangle = e.RowBounds
            e.Graphics.FillRectangle(If(riga.Selected, SystemBrushes.Highlight, If(r Is Nothing OrElse r.RowType = RowType.GroupHeader, Brushes.Gainsboro, Brushes.White)), b)
            e.Graphics.DrawLine(Pens.LightGray, b.Left, b.Bottom - 1, b.Right, b.Bottom - 1)
            Dim x As Integer = Inizio(t)
            Dim formato As TextFormatFlags = TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or TextFormatFlags.NoPrefix
            If r IsNot Nothing Then TextRenderer.DrawText(e.Graphics, Simbolo(r), griglia.Font, New Rectangle(x - Rientro, b.Y, Rientro, b.Height), Color.Black, formato)
            If r?.RowType = RowType.GroupHeader Then
                TextRenderer.DrawText(e.Graphics, r.Intestazione, griglia.Font, New Rectangle(x, b.Y, b.Right - x, b.Height), If(riga.Selected, SystemColors.HighlightText, Color.Black), formato)
                Return
            End If
            For Each c In t.Columns.Where(Function(k) k.Visible)
                Dim colore As Color = If(riga.Selected, SystemColors.HighlightText, If(c.Collegamento AndAlso r IsNot Nothing, Color.Blue, Color.Black))
                Using f As New Font(griglia.Font, If(r Is Nothing, FontStyle.Bold, If(c.Collegamento, FontStyle.Underline, FontStyle.Regular)))
                    TextRenderer.DrawText(e.Graphics, If(r Is Nothing, c.Titolo, Testo(r.Cells(c.Key).Value)), f, New Rectangle(x, b.Y, c.Larghezza, b.Height), colore, formato)
                End Using
                x += c.Larghezza
            Next
        End Sub

        ' Riga corrente e selezione seguono la griglia solo per mano dell'utente (mouse e tastiera),
        ' non per le scelte che il DataGridView fa da se' quando si mostra.
        Private Sub Sincronizza()
            selezionate = (From riga As DataGridViewRow In griglia.SelectedRows Order By riga.Index
                           Where TypeOf riga.Tag Is GridEXRow Select CType(riga.Tag, GridEXRow)).ToList()
            corrente = TryCast(griglia.CurrentRow?.Tag, GridEXRow)
        End Sub

        Private Sub griglia_KeyUp(sender As Object, e As KeyEventArgs) Handles griglia.KeyUp
            Sincronizza()
        End Sub

        Private Sub griglia_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles griglia.CellMouseDown
            If e.Button = MouseButtons.Right AndAlso e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 AndAlso Not griglia.Rows(e.RowIndex).Selected Then
                griglia.CurrentCell = griglia.Rows(e.RowIndex).Cells(e.ColumnIndex)
                Sincronizza()
            End If
        End Sub

        ' Un'intestazione di colonna trascinata col tasto sinistro si puo' lasciare sul riquadro
        ' del raggruppamento, se e' visibile; vicino ai bordi l'intestazione si allarga.
        Private Sub griglia_MouseDown(sender As Object, e As MouseEventArgs) Handles griglia.MouseDown
            Dim h As DataGridView.HitTestInfo = griglia.HitTest(e.X, e.Y)
            Dim b As Rectangle = If(h.ColumnIndex >= 0, griglia.GetColumnDisplayRectangle(h.ColumnIndex, False), Rectangle.Empty)
            Dim suTitolo As Boolean = e.Button = MouseButtons.Left AndAlso h.Type = DataGridViewHitTestType.ColumnHeader AndAlso e.X > b.Left + 5 AndAlso e.X < b.Right - 5
            trascinata = If(suTitolo, TryCast(griglia.Columns(h.ColumnIndex).Tag, GridEXColumn), Nothing)
        End Sub

        Private Sub griglia_MouseMove(sender As Object, e As MouseEventArgs) Handles griglia.MouseMove
            If trascinata Is Nothing OrElse e.Button <> MouseButtons.Left OrElse Not lblRaggruppa.Visible Then Return
            Dim colonna As GridEXColumn = trascinata
            trascinata = Nothing
            griglia.DoDragDrop(colonna, DragDropEffects.Move)
        End Sub

        ' Un clic su una riga la rende corrente e solleva Click; su una cella collegamento anche
        ' LinkClicked; sul simbolo di espansione apre o chiude la riga.
        Private Sub griglia_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles griglia.CellMouseClick
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 OrElse e.Button <> MouseButtons.Left Then Return
            Dim r As GridEXRow = TryCast(griglia.Rows(e.RowIndex).Tag, GridEXRow)
            If r Is Nothing Then Return
            Dim colonna As GridEXColumn
            Dim x As Integer = griglia.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, False).X + e.X - Inizio(r.Tabella)
            If r.RowType = RowType.GroupHeader Then
                colonna = Nothing
            ElseIf r.Parent Is Nothing Then
                colonna = TryCast(griglia.Columns(e.ColumnIndex).Tag, GridEXColumn)
                x = If(colonna Is Nothing, -1, 0)
            Else
                colonna = ColonnaInX(r.Tabella, x)
            End If
            If x < 0 AndAlso x >= -Rientro AndAlso r.Figlie.Count > 0 Then
                r.Espansa = Not r.Espansa
                Segna()
                Return
            End If
            Sincronizza()
            corrente = r
            OnClick(EventArgs.Empty)
            If colonna IsNot Nothing AndAlso colonna.Collegamento Then RaiseEvent LinkClicked(Me, New ColumnActionEventArgs(colonna))
        End Sub

        Private Shared Function ColonnaInX(t As GridEXTable, x As Integer) As GridEXColumn
            If x < 0 Then Return Nothing
            For Each c In t.Columns.Where(Function(k) k.Visible)
                If x < c.Larghezza Then Return c
                x -= c.Larghezza
            Next
            Return Nothing
        End Function

        Private Sub griglia_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles griglia.ColumnWidthChanged
            If Not inCostruzione AndAlso TypeOf e.Column.Tag Is GridEXColumn Then CType(e.Column.Tag, GridEXColumn).Larghezza = e.Column.Width
        End Sub
    End Class

End Namespace

Namespace Janus.Windows.GridEX.Export

    ' Scrive come XML tutte le righe della griglia, con le figlie se IncludeChildTables: un
    ' elemento per riga col nome della sua tabella, un elemento per cella col nome della colonna.
    Public Class GridEXExporter
        Public Property GridEX As Global.Janus.Windows.GridEX.GridEX
        ''' <summary>
        ''' Nothing reads ExportMode, and Export writes its own XML of table and column names,
        ''' whereas the Janus exporter writes an Excel workbook.
        ''' </summary>
        Public Property ExportMode As ExportMode
        Public Property IncludeChildTables As Boolean

        Public Sub Export(stream As Stream)
            Dim x As New XElement("Righe", GridEX.Righe.Select(AddressOf Scrivi))
            x.Save(stream)
        End Sub

        Private Function Scrivi(r As GridEXRow) As XElement
            Return New XElement(r.Tabella.Key,
                r.Tabella.Columns.Select(Function(c) New XElement(c.Key, Global.Janus.Windows.GridEX.GridEX.Testo(r.Cells(c.Key).Value))),
                r.Figlie.Where(Function(f) IncludeChildTables).Select(AddressOf Scrivi))
        End Function
    End Class

End Namespace
