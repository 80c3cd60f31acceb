' Sostituto dei controlli Janus di modifica (EditBox, UIComboBox, UITrackBar, UIButton), fatti con
' i controlli WinForms standard e con i soli membri usati da 003.
Namespace Janus.Windows.GridEX.EditControls

    Public Enum EditButtonStyle
        NoButton
        Custom
    End Enum

    ' Casella di testo con un pulsante a destra che solleva ButtonClick.
    Public Class EditBox
        Inherits Control

        Private WithEvents casella As New TextBox With {.Dock = DockStyle.Fill}
        Private WithEvents pulsante As New Button With {.Dock = DockStyle.Right, .Width = 22, .Visible = False, .FlatStyle = FlatStyle.Flat}

        Public Event ButtonClick As EventHandler

        Public Sub New()
            pulsante.FlatAppearance.BorderSize = 0
            Controls.Add(casella)
            Controls.Add(pulsante)
        End Sub

        Public Overrides Property Text As String
            Get
                Return If(casella Is Nothing, "", casella.Text)
            End Get
            Set(value As String)
                If casella IsNot Nothing Then casella.Text = value
            End Set
        End Property

        ''' <summary>
        ''' ButtonImage, ButtonStyle and BorderStyle are write-only in this stub, unlike Janus,
        ''' where they can also be read.
        ''' </summary>
        Public WriteOnly Property ButtonImage As Image
            Set(value As Image)
                pulsante.Image = value
            End Set
        End Property

        Public WriteOnly Property ButtonStyle As EditButtonStyle
            Set(value As EditButtonStyle)
                pulsante.Visible = value = EditButtonStyle.Custom
            End Set
        End Property

        Public WriteOnly Property BorderStyle As Global.Janus.Windows.GridEX.BorderStyle
            Set(value As Global.Janus.Windows.GridEX.BorderStyle)
                casella.BorderStyle = If(value = Global.Janus.Windows.GridEX.BorderStyle.None, System.Windows.Forms.BorderStyle.None, System.Windows.Forms.BorderStyle.Fixed3D)
            End Set
        End Property

        ''' <summary>
        ''' VisualStyle is only stored and never affects drawing here, whereas in Janus it chooses
        ''' the control's look; UIComboBox and UIButton behave the same way.
        ''' </summary>
        Public Property VisualStyle As Global.Janus.Windows.GridEX.VisualStyle

        Private Sub casella_TextChanged(sender As Object, e As EventArgs) Handles casella.TextChanged
            OnTextChanged(e)
        End Sub

        Private Sub pulsante_Click(sender As Object, e As EventArgs) Handles pulsante.Click
            RaiseEvent ButtonClick(Me, e)
        End Sub
    End Class

End Namespace

Namespace Janus.Windows.EditControls

    Public Enum ComboStyle
        Combo
        DropDownList
    End Enum

    ' Closed e' sollevato quando l'elenco si chiude.
    Public Class UIComboBox
        Inherits ComboBox


        Public Event Closed As EventHandler

        Public WriteOnly Property ComboStyle As ComboStyle
            Set(value As ComboStyle)
                DropDownStyle = If(value = Global.Janus.Windows.EditControls.ComboStyle.DropDownList, ComboBoxStyle.DropDownList, ComboBoxStyle.DropDown)
            End Set
        End Property

        Public Property VisualStyle As Global.Janus.Windows.UI.VisualStyle

        Protected Overrides Sub OnDropDownClosed(e As EventArgs)
            MyBase.OnDropDownClosed(e)
            RaiseEvent Closed(Me, e)
        End Sub
    End Class

    Public Class UITrackBar
        Inherits TrackBar
    End Class

    Public Class UIButton
        Inherits Button

        Private ReadOnly suggerimento As New ToolTip

        Public WriteOnly Property ToolTipText As String
            Set(value As String)
                suggerimento.SetToolTip(Me, value)
            End Set
        End Property

        Public Property VisualStyle As Global.Janus.Windows.UI.VisualStyle
    End Class

End Namespace
