' Sostituto dei controlli Janus delle barre comandi (UICommandManager, UICommandBar, UICommand,
' UIContextMenu, UIRebar), fatto con ToolStrip: ogni barra e' un ToolStrip, il menu contestuale un
' ContextMenuStrip, e il clic su una loro voce solleva CommandClick del gestore col suo comando.
Namespace Janus.Windows.UI.CommandBars

    Public Enum CommandBarType
        ToolBar
        Menu
    End Enum

    Public Enum CommandStyle
        [Default]
        Text
        Image
        TextImage
    End Enum

    Public Enum CommandType
        Command
        Separator
        ControlContainer
        ButtonMenu
    End Enum

    Public Class CommandEventArgs
        Inherits EventArgs

        Public Sub New(command As UICommand)
            Me.Command = command
        End Sub

        Public ReadOnly Property Command As UICommand
    End Class

    Public Class UICommand
        Private mChecked As Boolean
        Private ReadOnly voci As New List(Of ToolStripItem)

        Public Sub New(key As String)
            Me.Key = key
        End Sub

        Public Property Key As String
        Public Property Name As String
        Public Property Text As String = ""
        Public Property ToolTipText As String = ""
        Public Property Description As String
        Public Property ImageIndex As Integer = -1
        Public Property CommandStyle As CommandStyle
        Public Property CommandType As CommandType
        Public Property Control As Control
        Public ReadOnly Property Commands As New List(Of UICommand)

        Public Property Checked As Boolean
            Get
                Return mChecked
            End Get
            Set(value As Boolean)
                mChecked = value
                For Each v In voci
                    If TypeOf v Is ToolStripMenuItem Then CType(v, ToolStripMenuItem).Checked = value
                    If TypeOf v Is ToolStripButton Then CType(v, ToolStripButton).Checked = value
                Next
            End Set
        End Property

        ' Aggiunge a elenco le voci del comando. Quel che il comando non dice (testo, tipo,
        ' sottocomandi, controllo, immagine) lo prende dal comando del gestore con la stessa Key.
        Friend Sub AggiungiVoci(elenco As ToolStripItemCollection, suMenu As Boolean, gestore As UICommandManager, esegui As Action(Of UICommand))
            Dim o As UICommand = If(gestore.Commands.Find(Function(c) c.Key = Key), Me)
            gestore.Usate.Add(Key)
            Dim tipo As CommandType = If(CommandType <> CommandType.Command, CommandType, o.CommandType)
            Dim testo As String = If(Text <> "", Text, o.Text)
            Dim figli As List(Of UICommand) = If(Commands.Count > 0, Commands, o.Commands)
            Dim stile As CommandStyle = If(CommandStyle <> CommandStyle.Default, CommandStyle, o.CommandStyle)
            Dim immagine As Integer = If(ImageIndex >= 0, ImageIndex, o.ImageIndex)
            Dim voce As ToolStripItem
            Select Case True
                Case tipo = CommandType.Separator
                    elenco.Add(New ToolStripSeparator)
                    Return
                Case tipo = CommandType.ControlContainer
                    Dim controllo As Control = If(Control, o.Control)
                    If controllo Is Nothing Then Return
                    If testo <> "" Then elenco.Add(New ToolStripLabel(testo))
                    elenco.Add(New ToolStripControlHost(controllo))
                    Return
                Case suMenu
                    voce = New ToolStripMenuItem(testo)
                Case figli.Count = 0
                    voce = New ToolStripButton(testo)
                Case tipo = CommandType.ButtonMenu
                    voce = New ToolStripSplitButton(testo)
                Case Else
                    voce = New ToolStripDropDownButton(testo)
            End Select
            If immagine >= 0 AndAlso gestore.ImageList IsNot Nothing AndAlso immagine < gestore.ImageList.Images.Count Then voce.Image = gestore.ImageList.Images(immagine)
            If stile = CommandStyle.Text Then voce.DisplayStyle = ToolStripItemDisplayStyle.Text
            If stile = CommandStyle.Image AndAlso voce.Image IsNot Nothing AndAlso Not suMenu Then voce.DisplayStyle = ToolStripItemDisplayStyle.Image
            voce.ToolTipText = If(ToolTipText <> "", ToolTipText, o.ToolTipText)
            If TypeOf voce Is ToolStripDropDownItem Then
                figli.ForEach(Sub(f) f.AggiungiVoci(CType(voce, ToolStripDropDownItem).DropDownItems, True, gestore, esegui))
            End If
            If TypeOf voce Is ToolStripSplitButton Then
                AddHandler CType(voce, ToolStripSplitButton).ButtonClick, Sub() esegui(Me)
            ElseIf figli.Count = 0 Then
                AddHandler voce.Click, Sub() esegui(Me)
            End If
            voci.Add(voce)
            Checked = mChecked
            elenco.Add(voce)
        End Sub
    End Class

    Public Class UICommandManager
        Inherits Component
        Implements ISupportInitialize

        Friend ReadOnly Usate As New HashSet(Of String)

        Public Event CommandClick As EventHandler(Of CommandEventArgs)

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public ReadOnly Property CommandBars As New List(Of UICommandBar)
        Public ReadOnly Property Commands As New List(Of UICommand)
        Public ReadOnly Property ContextMenus As New List(Of UIContextMenu)
        Public ReadOnly Property EditContextMenu As New UIContextMenu
        Public Property ContainerControl As Control
        Public Property Id As Guid
        Public Property ImageList As ImageList
        ''' <summary>
        ''' Only stored: bars here draw with the ToolStrip's own renderer, whereas Janus paints its
        ''' bars in the chosen visual style.
        ''' </summary>
        Public Property VisualStyle As VisualStyle
        ''' <summary>
        ''' The four rebars are only stored; unlike Janus, the manager here never places its bars in
        ''' them, and each UIRebar lays out its own CommandBars list instead.
        ''' </summary>
        Public Property TopRebar As UIRebar
        Public Property BottomRebar As UIRebar
        Public Property LeftRebar As UIRebar
        Public Property RightRebar As UIRebar

        Public Sub SetContextMenu(control As Control, contextMenu As UIContextMenu)
            control.ContextMenuStrip = contextMenu
        End Sub

        Friend Sub Esegui(comando As UICommand)
            RaiseEvent CommandClick(Me, New CommandEventArgs(comando))
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        ' Costruisce barre e menu. I comandi del gestore che non stanno su nessuna barra o menu
        ' vanno in una tendina in fondo alla barra dei menu, come Janus li offre per la
        ' personalizzazione.
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Usate.Clear()
            CommandBars.ForEach(Sub(b) b.Costruisci())
            ContextMenus.ForEach(Sub(m) m.Costruisci())
            Dim liberi As List(Of UICommand) = Commands.FindAll(Function(c) c.Text <> "" AndAlso Not Usate.Contains(c.Key))
            Dim barra As UICommandBar = CommandBars.Find(Function(b) b.CommandBarType = CommandBarType.Menu)
            If liberi.Count = 0 OrElse barra Is Nothing Then Return
            ' This extra dropdown is made only by this stub; Janus puts no such item for unplaced
            ' commands on the menu bar.
            Dim altri As New ToolStripMenuItem("Altri comandi")
            liberi.ForEach(Sub(c) c.AggiungiVoci(altri.DropDownItems, True, Me, AddressOf barra.Esegui))
            barra.Items.Add(altri)
        End Sub
    End Class

    Public Class UICommandBar
        Inherits ToolStrip
        Implements ISupportInitialize

        Public Event CommandClick As EventHandler(Of CommandEventArgs)

        Public Sub New()
            MyBase.New()
        End Sub

        Public Property CommandBarType As CommandBarType
        Public Property CommandManager As UICommandManager
        Public ReadOnly Property Commands As New List(Of UICommand)
        Public Property Key As String
        Public Property RowIndex As Integer
        ''' <summary>
        ''' AllowCustomize and the two Show flags below are stored and never read here, so no
        ''' customize or add/remove button appears; in Janus they govern those buttons on the bar.
        ''' </summary>
        Public Property AllowCustomize As InheritableBoolean
        Public Property ShowAddRemoveButton As InheritableBoolean
        Public Property ShowCustomizeButton As InheritableBoolean

        Friend Sub Costruisci()
            Items.Clear()
            If CommandBarType = CommandBarType.Menu Then GripStyle = ToolStripGripStyle.Hidden
            Commands.ForEach(Sub(c) c.AggiungiVoci(Items, CommandBarType = CommandBarType.Menu, CommandManager, AddressOf Esegui))
        End Sub

        Friend Sub Esegui(comando As UICommand)
            RaiseEvent CommandClick(Me, New CommandEventArgs(comando))
            CommandManager.Esegui(comando)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ' Il clic su una voce solleva CommandClick del menu e poi quello del gestore.
    Public Class UIContextMenu
        Inherits ContextMenuStrip
        Implements ISupportInitialize

        Public Event CommandClick As EventHandler(Of CommandEventArgs)

        Public Property CommandManager As UICommandManager
        Public ReadOnly Property Commands As New List(Of UICommand)
        Public Property Key As String

        Friend Sub Costruisci()
            Items.Clear()
            Commands.ForEach(Sub(c) c.AggiungiVoci(Items, True, CommandManager, AddressOf Esegui))
        End Sub

        Friend Sub Esegui(comando As UICommand)
            RaiseEvent CommandClick(Me, New CommandEventArgs(comando))
            CommandManager.Esegui(comando)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ' Le barre una sotto l'altra secondo RowIndex; l'altezza e' la loro somma.
    Public Class UIRebar
        Inherits Panel
        Implements ISupportInitialize

        Public Property CommandManager As UICommandManager
        Public ReadOnly Property CommandBars As New List(Of UICommandBar)

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            For Each b In CommandBars.OrderBy(Function(x) x.RowIndex)
                b.Dock = DockStyle.Top
                b.BringToFront()
            Next
        End Sub

        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            MyBase.OnLayout(e)
            If Dock = DockStyle.Top Then Height = Controls.Cast(Of Control).Sum(Function(c) c.Height)
        End Sub
    End Class

End Namespace
