' Stand-in for the Janus edit controls (UIButton, UICheckBox, UIGroupBox, EditBox): plain Windows
' Forms controls with the members the program's forms use.
Namespace Janus.Windows.UI
    Public Enum Appearance
        FlatBorderless
    End Enum
End Namespace

Namespace Janus.Windows.EditControls
    Public Enum BackgroundStyle
        Panel
        None
    End Enum

    Public Enum ButtonStyle
        ImageAndText
    End Enum

    Public Class UIButton
        Inherits Button
        Public ButtonStyle As ButtonStyle

        Public WriteOnly Property Appearance() As Janus.Windows.UI.Appearance
            Set(ByVal value As Janus.Windows.UI.Appearance)
                FlatStyle = FlatStyle.Flat
                FlatAppearance.BorderSize = 0
            End Set
        End Property

        ''' <summary>
        ''' Writes the caption itself on buttons too low for the Windows Forms one.
        ''' </summary>
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If Height < 20 Then TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, If(Enabled, ForeColor, SystemColors.GrayText))
        End Sub
    End Class

    Public Class UICheckBox
        Inherits CheckBox
    End Class

    ''' <summary>
    ''' A panel that draws its Text as a caption above a border.
    ''' </summary>
    Public Class UIGroupBox
        Inherits Panel
        Implements System.ComponentModel.ISupportInitialize
        Public BackgroundStyle As BackgroundStyle

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            ControlPaint.DrawBorder(e.Graphics, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid)
            e.Graphics.DrawString(Text, Font, SystemBrushes.ControlText, 4, 1)
        End Sub
    End Class
End Namespace

Namespace Janus.Windows.GridEX.EditControls
    Public Class EditBox
        Inherits TextBox
        Public AutoScrollMargin As Size
        Public AutoScrollMinSize As Size

        Public WriteOnly Property TextAlignment() As TextAlignment
            Set(ByVal value As TextAlignment)
                TextAlign = New HorizontalAlignment() {HorizontalAlignment.Left, HorizontalAlignment.Center, HorizontalAlignment.Right}(value)
            End Set
        End Property
    End Class
End Namespace
