' Sostituto dei controlli Janus (GridEX): tabelle, colonne, righe, celle e filtri della griglia,
' con i soli membri usati da 003. Il layout e' un XML proprio:
' <Griglia><Tabella Chiave=".."><Colonna Chiave=".." Titolo=".." Larghezza=".." Visibile="False"
' Collegamento="True"/>...<Tabella ...>...</Tabella></Tabella></Griglia>
Namespace Janus.Windows.GridEX

    Public Enum InheritableBoolean
        [Default]
        [True]
        [False]
    End Enum
    Public Enum BorderStyle
        [Default]
        None
    End Enum
    Public Enum BoundMode
        Unbound
    End Enum
    Public Enum FilterMode
        Automatic
    End Enum
    Public Enum FilterRowButtonStyle
        ConditionOperatorDropDown
    End Enum
    Public Enum ExpandBoxStyle
        Office2007
    End Enum
    Public Enum SelectionMode
        SingleSelection
        MultipleSelection
    End Enum
    Public Enum VisualStyle
        Office2010
    End Enum
    Public Enum ExportMode
        AllRows
    End Enum
    Public Enum RowType
        DataRow
        GroupHeader
    End Enum
    Public Enum ConditionOperator
        Contains
    End Enum
    Public Enum LogicalOperator
        [And]
        [Or]
    End Enum

    Public Class GridEXPrintDocument
    End Class

    Public Class GridEXLayout
        Public Property LayoutString As String
    End Class

    Public Class GridEXColumn
        Friend Tabella As GridEXTable
        Friend Titolo As String
        Friend Larghezza As Integer
        Friend Collegamento As Boolean
        Friend Visibile As Boolean = True

        Public Property Key As String

        Public Property Visible As Boolean
            Get
                Return Visibile
            End Get
            Set(value As Boolean)
                Visibile = value
                Tabella.Griglia.ColonneCambiate()
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return If(Titolo <> "", Titolo, Key)
        End Function
    End Class

    Public Class GridEXColumnCollection
        Inherits List(Of GridEXColumn)

        Default Public Overloads ReadOnly Property Item(key As String) As GridEXColumn
            Get
                Return Find(Function(c) String.Equals(c.Key, key, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property
    End Class

    Public Class GridEXTableCollection
        Inherits List(Of GridEXTable)

        Default Public Overloads ReadOnly Property Item(key As String) As GridEXTable
            Get
                Return Find(Function(t) String.Equals(t.Key, key, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property
    End Class

    Public Class GridEXTable
        Friend Griglia As GridEX
        Friend Livello As Integer
        Private mFiltro As GridEXFilterCondition

        Public Property Key As String
        Public ReadOnly Property Columns As New GridEXColumnCollection
        Public ReadOnly Property ChildTables As New GridEXTableCollection

        Public Property FilterCondition As GridEXFilterCondition
            Get
                Return mFiltro
            End Get
            Set(value As GridEXFilterCondition)
                mFiltro = value
                Griglia.Segna()
            End Set
        End Property

        Friend Shared Function Leggi(x As XElement, griglia As GridEX, livello As Integer) As GridEXTable
            Dim t As New GridEXTable With {.Key = x.@Chiave, .Griglia = griglia, .Livello = livello}
            For Each c In x.Elements("Colonna")
                t.Columns.Add(New GridEXColumn With {.Key = c.@Chiave, .Tabella = t, .Titolo = If(c.@Titolo, c.@Chiave),
                    .Larghezza = If(c.@Larghezza, "100"), .Collegamento = c.@Collegamento = "True", .Visibile = c.@Visibile <> "False"})
            Next
            For Each f In x.Elements("Tabella")
                t.ChildTables.Add(Leggi(f, griglia, livello + 1))
            Next
            Return t
        End Function

        Friend Function Scrivi() As XElement
            Return New XElement("Tabella", New XAttribute("Chiave", Key),
                Columns.Select(Function(c) New XElement("Colonna", New XAttribute("Chiave", c.Key), New XAttribute("Titolo", c.Titolo),
                    New XAttribute("Larghezza", c.Larghezza), New XAttribute("Visibile", CStr(c.Visible)), New XAttribute("Collegamento", CStr(c.Collegamento)))),
                ChildTables.Select(Function(f) f.Scrivi()))
        End Function

        Friend Iterator Function Tutte() As IEnumerable(Of GridEXTable)
            Yield Me
            For Each f In ChildTables
                For Each t In f.Tutte()
                    Yield t
                Next
            Next
        End Function
    End Class

    Public Class GridEXFilterCondition
        Private ReadOnly colonna As GridEXColumn
        Private ReadOnly valore As String
        Private ReadOnly condizioni As New List(Of KeyValuePair(Of LogicalOperator, GridEXFilterCondition))

        Public Sub New()
        End Sub

        ''' <summary>
        ''' The conditionOperator argument is ignored, so every condition made here tests a
        ''' case-insensitive Contains on the cell text, whereas GridEX applies whichever operator is
        ''' passed.
        ''' </summary>
        Public Sub New(column As GridEXColumn, conditionOperator As ConditionOperator, value1 As Object)
            colonna = column
            valore = Convert.ToString(value1)
        End Sub

        Public Sub AddCondition(condition As GridEXFilterCondition)
            AddCondition(LogicalOperator.And, condition)
        End Sub

        Public Sub AddCondition(logicalOperator As LogicalOperator, condition As GridEXFilterCondition)
            condizioni.Add(New KeyValuePair(Of LogicalOperator, GridEXFilterCondition)(logicalOperator, condition))
        End Sub

        ' Contains senza distinzione di maiuscole; una condizione vuota lascia passare tutto.
        Friend Function Valuta(r As GridEXRow) As Boolean
            Dim esito As Boolean = True
            If colonna IsNot Nothing Then esito = Contiene(r.Cells(colonna.Key).Value, valore)
            For i As Integer = 0 To condizioni.Count - 1
                Dim v As Boolean = condizioni(i).Value.Valuta(r)
                If i = 0 AndAlso colonna Is Nothing Then
                    esito = v
                ElseIf condizioni(i).Key = LogicalOperator.Or Then
                    esito = esito Or v
                Else
                    esito = esito And v
                End If
            Next
            Return esito
        End Function

        Friend Shared Function Contiene(valoreCella As Object, testo As String) As Boolean
            Return GridEX.Testo(valoreCella).IndexOf(testo, StringComparison.CurrentCultureIgnoreCase) >= 0
        End Function
    End Class

    Public Class GridEXRow
        Friend ReadOnly Griglia As GridEX
        Friend ReadOnly Tabella As GridEXTable
        Friend ReadOnly Figlie As New List(Of GridEXRow)
        Friend Espansa As Boolean
        Friend Tipo As RowType
        Friend Intestazione As String
        Friend ReadOnly Valori As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        Friend Sub New(griglia As GridEX, tabella As GridEXTable, genitore As GridEXRow)
            Me.Griglia = griglia
            Me.Tabella = tabella
            Parent = genitore
            Cells = New GridEXCellCollection(Me)
        End Sub

        Public ReadOnly Property Parent As GridEXRow
        Public ReadOnly Property Cells As GridEXCellCollection

        Public ReadOnly Property RowType As RowType
            Get
                Return Tipo
            End Get
        End Property

        ''' <summary>
        ''' BeginEdit has an empty body in this stub, while in GridEX it opens an edit on the row;
        ''' here each write through GridEXCell.Value lands in the row at once, and EndEdit only
        ''' calls Segna.
        ''' </summary>
        Public Sub BeginEdit()
        End Sub

        Public Sub EndEdit()
            Griglia.Segna()
        End Sub
    End Class

    Public Class GridEXCellCollection
        Private ReadOnly riga As GridEXRow

        Friend Sub New(riga As GridEXRow)
            Me.riga = riga
        End Sub

        Default Public ReadOnly Property Item(key As String) As GridEXCell
            Get
                Dim c As GridEXColumn = riga.Tabella.Columns(key)
                Return If(c Is Nothing, Nothing, New GridEXCell(riga, c.Key))
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As GridEXCell
            Get
                Return New GridEXCell(riga, riga.Tabella.Columns(index).Key)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return riga.Tabella.Columns.Count
            End Get
        End Property
    End Class

    Public Class GridEXCell
        Private ReadOnly riga As GridEXRow
        Private ReadOnly chiave As String

        Friend Sub New(riga As GridEXRow, chiave As String)
            Me.riga = riga
            Me.chiave = chiave
        End Sub

        Public Property Value As Object
            Get
                Dim v As Object = Nothing
                riga.Valori.TryGetValue(chiave, v)
                Return v
            End Get
            Set(value As Object)
                riga.Valori(chiave) = value
                riga.Griglia.Segna()
            End Set
        End Property
    End Class

    Public Class GridEXSelectedItem
        Private ReadOnly riga As GridEXRow

        Friend Sub New(riga As GridEXRow)
            Me.riga = riga
        End Sub

        Public Function GetRow() As GridEXRow
            Return riga
        End Function
    End Class

    Public Class GridEXSelectedItemCollection
        Inherits List(Of GridEXSelectedItem)
    End Class

    Public Class RowLoadEventArgs
        Inherits EventArgs

        Friend Sub New(riga As GridEXRow)
            Row = riga
        End Sub

        Public ReadOnly Property Row As GridEXRow
    End Class

    Public Class ColumnActionEventArgs
        Inherits EventArgs

        Friend Sub New(colonna As GridEXColumn)
            Column = colonna
        End Sub

        Public ReadOnly Property Column As GridEXColumn
    End Class

End Namespace

Namespace Janus.Data.Interop

    ' La tabella dati che sta dietro a DataSource e DataMember di una griglia.
    Public NotInheritable Class Sorgente
        Public Shared Function Tabella(dataSource As Object, dataMember As String) As DataTable
            If TypeOf dataSource Is DataSet Then Return CType(dataSource, DataSet).Tables(dataMember)
            Return TryCast(dataSource, DataTable)
        End Function
    End Class

End Namespace
