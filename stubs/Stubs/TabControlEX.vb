' Stand-in for the Dotnetrix.Controls tab control library, which no registry serves here:
' TabControlEX over the WinForms TabControl, TabPageEX over TabPage, with the members that
' Main.Designer.vb sets.
Imports System.Windows.Forms

Namespace Dotnetrix.Controls

    Public Enum TabAppearanceEX
        FlatButton
    End Enum

    Public Class TabControlEX
        Inherits TabControl

        Private _appearance As TabAppearanceEX

        Public Sub New()
            ' The installer sets a transparent BackColor, which the WinForms TabControl refuses.
            SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        End Sub

        Public Shadows Property Appearance As TabAppearanceEX
            Get
                Return _appearance
            End Get
            Set(value As TabAppearanceEX)
                _appearance = value
                MyBase.Appearance = TabAppearance.FlatButtons
            End Set
        End Property

        Public Property UseVisualStyles As Boolean
    End Class

    Public Class TabPageEX
        Inherits TabPage
    End Class
End Namespace
