Namespace Ctrls
    ''' <summary>按钮: 图标与文字画在控件上, 点在任何地方都是 Click</summary>
    Public Class newBtn
        Inherits UserControl
        Private Ico As Image
        Private LabelT As String = ""

        ''' <summary>
        ''' There are no child controls, so a click anywhere on the button reaches the control's own
        ''' Click.
        ''' </summary>
        Public Sub New()
            ' OnPaint draws the whole face each time, and double buffering keeps this from
            ' flickering.
            DoubleBuffered = True
            Cursor = Cursors.Hand
        End Sub

        ''' <summary>图标</summary>
        Public Property _bIco As Image
            Get
                Return Ico
            End Get
            Set(ByVal value As Image)
                Ico = value
                ' Invalidate makes OnPaint redraw with the new icon.
                Invalidate()
            End Set
        End Property

        ''' <summary>按钮文字</summary>
        Public Property _MyLabelT As String
            Get
                Return LabelT
            End Get
            Set(ByVal value As String)
                LabelT = value
                ' Invalidate makes OnPaint redraw with the new text.
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim x As Integer = 6
            If Ico IsNot Nothing Then
                ' The icon is scaled to 16×16 at x 6 and centred vertically, and the text then
                ' starts 20 pixels further right, at 26.
                e.Graphics.DrawImage(Ico, x, (Height - 16) \ 2, 16, 16)
                x += 20
            End If
            ' The text fills the rest of the width, left-aligned and centred vertically.
            TextRenderer.DrawText(e.Graphics, LabelT, Font, New Rectangle(x, 0, Width - x, Height), ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left)
            ControlPaint.DrawBorder(e.Graphics, ClientRectangle, Color.FromArgb(221, 221, 221), ButtonBorderStyle.Solid)
        End Sub
    End Class
End Namespace
