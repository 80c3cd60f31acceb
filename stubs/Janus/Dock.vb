' Sostituto dei controlli Janus dei pannelli e della barra di stato (UIPanelManager, UIPanelGroup,
' UIPanel, UIPanelInnerContainer, UIStatusBar), fatti con Panel, Splitter, TabControl e
' ProgressBar, con i soli membri usati da 003.
Namespace Janus.Windows.UI.Dock

    Public Enum PanelDockStyle
        Left
        Right
    End Enum

    Public Enum PanelGroupStyle
        Tab
    End Enum

    Public Enum PanelVisualStyle
        Office2010
    End Enum

    Public Class UIPanelBase
        Inherits Panel
        Implements ISupportInitialize

        Public Property Id As Guid

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class UIPanelInnerContainer
        Inherits Panel
    End Class

    ' Un titolo in alto (se CaptionVisible non e' False) e sotto il contenitore interno.
    Public Class UIPanel
        Inherits UIPanelBase

        Private ReadOnly titolo As New Label With {.Dock = DockStyle.Top, .Height = 22, .BackColor = Color.LightSteelBlue,
            .TextAlign = ContentAlignment.MiddleLeft, .Font = New Font(SystemFonts.DefaultFont, FontStyle.Bold)}

        Public Sub New()
            Controls.Add(titolo)
        End Sub

        ''' <summary>
        ''' Only stored: no close button is drawn on the caption here, unlike the Janus panel
        ''' caption.
        ''' </summary>
        Public Property CloseButtonVisible As InheritableBoolean
        Public Property FloatingLocation As Point

        Public WriteOnly Property CaptionVisible As InheritableBoolean
            Set(value As InheritableBoolean)
                titolo.Visible = value <> InheritableBoolean.False
            End Set
        End Property

        Public WriteOnly Property InnerContainer As UIPanelInnerContainer
            Set(value As UIPanelInnerContainer)
                value.Dock = DockStyle.Fill
                Controls.Add(value)
                value.BringToFront()
            End Set
        End Property

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            titolo.Text = Text
        End Sub
    End Class

    ' I pannelli del gruppo, uno per scheda.
    Public Class UIPanelGroup
        Inherits UIPanelBase

        Public ReadOnly Property Panels As New List(Of UIPanelBase)

        Friend Sub MostraSchede()
            Dim schede As New TabControl With {.Dock = DockStyle.Fill, .Alignment = TabAlignment.Bottom}
            For Each p In Panels
                Dim pagina As New TabPage(p.Text)
                p.Dock = DockStyle.Fill
                pagina.Controls.Add(p)
                schede.TabPages.Add(pagina)
            Next
            Controls.Add(schede)
        End Sub
    End Class

    ' I pannelli si dispongono alla fine dell'inizializzazione come dicono le AddDockPanelInfo:
    ' ognuno sul suo lato, con la sua larghezza e uno Splitter accanto; l'ultimo occupa lo spazio
    ' che resta.
    Public Class UIPanelManager
        Inherits Component
        Implements ISupportInitialize

        Private ReadOnly disposizione As New List(Of Tuple(Of Guid, PanelDockStyle, Size))

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Property ContainerControl As Control
        ''' <summary>
        ''' Colour and visual style are only stored; Janus paints its panels with them, while these
        ''' stay plain Panels.
        ''' </summary>
        Public Property OfficeCustomColor As Color
        Public Property VisualStyle As PanelVisualStyle
        Public ReadOnly Property Panels As New List(Of UIPanelBase)

        Public Sub BeginPanelInfo()
            disposizione.Clear()
        End Sub

        Public Sub AddDockPanelInfo(id As Guid, dockStyle As PanelDockStyle, size As Size, visible As Boolean)
            disposizione.Add(Tuple.Create(id, dockStyle, size))
        End Sub

        ''' <summary>
        ''' groupStyle, autoHide and visible are ignored here, so the panel is always shown docked;
        ''' Janus uses them to group, auto-hide or hide the panel.
        ''' </summary>
        Public Sub AddDockPanelInfo(id As Guid, groupStyle As PanelGroupStyle, dockStyle As PanelDockStyle, autoHide As Boolean, size As Size, visible As Boolean)
            disposizione.Add(Tuple.Create(id, dockStyle, size))
        End Sub

        ' Un pannello dentro un gruppo: sta nella sua scheda.
        Public Sub AddDockPanelInfo(id As Guid, parentId As Guid, height As Integer, visible As Boolean)
        End Sub

        ''' <summary>
        ''' Empty in this stub, so the panel is never floated; Janus would open it floating at the
        ''' given location and size.
        ''' </summary>
        Public Sub AddFloatingPanelInfo(id As Guid, location As Point, size As Size, visible As Boolean)
        End Sub

        Public Sub EndPanelInfo()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            For Each g In Panels.OfType(Of UIPanelGroup)
                g.MostraSchede()
            Next
            For i As Integer = 0 To disposizione.Count - 1
                Dim id As Guid = disposizione(i).Item1
                Dim p As UIPanelBase = Panels.Find(Function(x) x.Id = id)
                If i = disposizione.Count - 1 Then
                    p.Dock = DockStyle.Fill
                    p.BringToFront()
                    Exit For
                End If
                p.Dock = If(disposizione(i).Item2 = PanelDockStyle.Left, DockStyle.Left, DockStyle.Right)
                p.Size = disposizione(i).Item3
                Dim divisore As New Splitter With {.Dock = p.Dock}
                ContainerControl.Controls.Add(divisore)
                p.BringToFront()
                divisore.BringToFront()
            Next
        End Sub

        ''' <summary>
        ''' Saves only each panel's Id, width and height in this stub's own XML, whereas Janus also
        ''' keeps where each panel is docked and whether it is shown.
        ''' </summary>
        Public Sub SaveLayoutFile(stream As Stream)
            Dim x As New XElement("Pannelli", Panels.Select(Function(p) New XElement("Pannello", New XAttribute("Id", p.Id),
                New XAttribute("Larghezza", p.Width), New XAttribute("Altezza", p.Height))))
            x.Save(stream)
        End Sub

        Public Sub LoadLayoutFile(stream As Stream)
            For Each x In XElement.Load(stream).Elements("Pannello")
                Dim id As New Guid(x.@Id)
                Dim p As UIPanelBase = Panels.Find(Function(k) k.Id = id)
                If p IsNot Nothing AndAlso p.Dock <> DockStyle.Fill Then p.Size = New Size(x.@Larghezza, x.@Altezza)
            Next
        End Sub
    End Class

End Namespace

Namespace Janus.Windows.UI.StatusBar

    Public Enum StatusBarPanelType
        ProgressBar
    End Enum

    Public Class UIStatusBarPanel
        Friend ReadOnly Barra As New ProgressBar With {.Dock = DockStyle.Fill}
        Private mVisibile As Boolean = True

        Public Property AutoSize As StatusBarPanelAutoSize
        Public Property BorderColor As Color
        Public Property Key As String
        Public Property PanelType As StatusBarPanelType

        Public Property Visible As Boolean
            Get
                Return mVisibile
            End Get
            Set(value As Boolean)
                mVisibile = value
                Barra.Visible = value
            End Set
        End Property

        Public Property ProgressBarMinValue As Integer
            Get
                Return Barra.Minimum
            End Get
            Set(value As Integer)
                Barra.Minimum = value
            End Set
        End Property

        Public Property ProgressBarMaxValue As Integer
            Get
                Return Barra.Maximum
            End Get
            Set(value As Integer)
                Barra.Maximum = value
            End Set
        End Property

        Public Property ProgressBarValue As Integer
            Get
                Return Barra.Value
            End Get
            Set(value As Integer)
                Barra.Value = Math.Max(Barra.Minimum, Math.Min(Barra.Maximum, value))
            End Set
        End Property
    End Class

    Public Class UIStatusBarPanelCollection
        Inherits List(Of UIStatusBarPanel)

        Private ReadOnly barraStato As UIStatusBar

        Friend Sub New(barraStato As UIStatusBar)
            Me.barraStato = barraStato
        End Sub

        Default Public Overloads ReadOnly Property Item(key As String) As UIStatusBarPanel
            Get
                Return Find(Function(p) p.Key = key)
            End Get
        End Property

        Public Shadows Sub AddRange(panels As UIStatusBarPanel())
            MyBase.AddRange(panels)
            For Each p In panels
                barraStato.Controls.Add(p.Barra)
            Next
        End Sub
    End Class

    Public Class UIStatusBar
        Inherits Panel

        Public Sub New()
            Dock = DockStyle.Bottom
            Height = 23
            Panels = New UIStatusBarPanelCollection(Me)
        End Sub

        Public ReadOnly Property Panels As UIStatusBarPanelCollection
        Public Property VisualStyle As VisualStyle
    End Class

End Namespace
