Namespace Ctrls
    ''' <summary>输入框: 边框, 可选图标, 为空时显示提示文字</summary>
    Public Class MytextBox
        Inherits UserControl
        ''' <summary>
        ''' Box has no border because the control draws its own in OnPaint; OnLayout sizes and
        ''' centres it.
        ''' </summary>
        Private WithEvents Box As New TextBox With {.BorderStyle = BorderStyle.None, .Anchor = AnchorStyles.Left Or AnchorStyles.Right}
        ''' <summary>
        ''' Hint takes the same x as Box, so it lies over the empty text area.
        ''' </summary>
        Private WithEvents Hint As New Label With {.ForeColor = Color.Gray, .AutoSize = True}
        Private ReadOnly Ico As New PictureBox With {.Size = New Size(16, 16), .SizeMode = PictureBoxSizeMode.StretchImage, .Visible = False}
        Private BorderColor As Color = Color.FromArgb(221, 221, 221)

        ''' <summary>
        ''' The children get no positions here; OnLayout places them each time the control lays out.
        ''' </summary>
        Public Sub New()
            Controls.AddRange({Hint, Box, Ico})
        End Sub

        ''' <summary>文字</summary>
        Public Property _text As String
            Get
                Return Box.Text
            End Get
            Set(ByVal value As String)
                Box.Text = value
            End Set
        End Property

        ''' <summary>为空时显示的提示</summary>
        Public Property _dText As String
            Get
                Return Hint.Text
            End Get
            Set(ByVal value As String)
                Hint.Text = value
            End Set
        End Property

        Public Property _bIco As Image
            Get
                Return Ico.Image
            End Get
            Set(ByVal value As Image)
                Ico.Image = value
            End Set
        End Property

        Public Property _ShowIco As Boolean
            Get
                Return Ico.Visible
            End Get
            Set(ByVal value As Boolean)
                Ico.Visible = value
                ' PerformLayout moves Box and Hint 20 pixels right when the icon shows, so text
                ' does not run under it.
                PerformLayout()
            End Set
        End Property

        Public Property _passWord As Boolean
            Get
                Return Box.UseSystemPasswordChar
            End Get
            Set(ByVal value As Boolean)
                Box.UseSystemPasswordChar = value
            End Set
        End Property

        Public Property _borderColor As Color
            Get
                Return BorderColor
            End Get
            Set(ByVal value As Color)
                BorderColor = value
                ' Invalidate makes OnPaint run again and draw the new border color.
                Invalidate()
            End Set
        End Property

        Private Sub Box_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Box.TextChanged
            ' The hint shows only while the text is empty and hides as soon as anything is typed
            ' or set.
            Hint.Visible = Box.Text = ""
        End Sub

        Private Sub Hint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Hint.Click
            ' The hint covers part of the text area, so a click on it gives focus to the box.
            Box.Focus()
        End Sub

        Protected Overrides Sub OnLayout(ByVal e As LayoutEventArgs)
            MyBase.OnLayout(e)
            ' With the icon, text starts at 26 (icon at 6, 16 wide, 4 gap), else at 6; e.g. a
            ' 200-wide control with icon gives Box 200 - 26 - 6 = 168 pixels.
            Dim x As Integer = If(Ico.Visible, 26, 6)
            ' (Height - 16) \ 2 centres the icon vertically; a height of 30 puts it at y 7.
            Ico.Location = New Point(6, (Height - 16) \ 2)
            Box.SetBounds(x, (Height - Box.Height) \ 2, Width - x - 6, Box.Height)
            Hint.Location = New Point(x, (Height - Hint.Height) \ 2)
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            ' The border is drawn after the base paint, so it stays on top as a one-pixel solid
            ' line round the client area.
            ControlPaint.DrawBorder(e.Graphics, ClientRectangle, BorderColor, ButtonBorderStyle.Solid)
        End Sub
    End Class
End Namespace
