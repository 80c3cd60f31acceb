' Sostituto dei controlli Janus comuni (stili, suggerimenti, OfficeFormAdorner), con i soli membri
' usati da 003.
Namespace Janus.Windows.UI

    Public Enum VisualStyle
        Office2010
    End Enum

    Public Enum InheritableBoolean
        [Default]
        [True]
        [False]
    End Enum

End Namespace

Namespace Janus.Windows.Common

    Public Class SuperTipSettings
        Public Property ImageListProvider As Object
        Public Property Text As String
    End Class

    ' Mostra il Text delle impostazioni come suggerimento del controllo.
    Public Class JanusSuperTip
        Inherits ToolTip

        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub

        Public Property ImageList As ImageList

        Public Sub SetSuperTip(control As Control, settings As SuperTipSettings)
            SetToolTip(control, settings.Text)
        End Sub
    End Class

End Namespace

Namespace Janus.Windows.Ribbon

    ' Tiene il suo Form e nient'altro.
    Public Class OfficeFormAdorner
        Inherits Component
        Implements ISupportInitialize

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Property Form As Form

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
