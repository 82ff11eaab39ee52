Namespace Ctrls
    ''' <summary>网页条: 显示 _Url 的网页</summary>
    Public Class WebBox
        Inherits UserControl
        ''' <summary>
        ''' ScriptErrorsSuppressed keeps script errors in the shown page from opening dialog boxes.
        ''' </summary>
        Private WithEvents Web As New WebBrowser With {.Dock = DockStyle.Fill, .ScriptErrorsSuppressed = True}
        Private Url As String = ""

        Public Sub New()
            ' The 1-pixel padding lets BackColor show round the browser as the border that
            ' _BoderColor sets.
            Padding = New Padding(1)
            Controls.Add(Web)
        End Sub

        ''' <summary>显示的网页</summary>
        Public Property _Url As String
            Get
                Return Url
            End Get
            Set(ByVal value As String)
                Url = value
                ' Every set navigates, so setting the same address again reloads the page.
                Web.Navigate(value)
            End Set
        End Property

        ''' <summary>是否显示滚动条</summary>
        Public Property _ShowBar As Boolean
            Get
                Return Web.ScrollBarsEnabled
            End Get
            Set(ByVal value As Boolean)
                Web.ScrollBarsEnabled = value
            End Set
        End Property

        ''' <summary>网页里的链接可否打开新窗口</summary>
        Public Property _NewWindow As Boolean = True

        Private Sub Web_NewWindow(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Web.NewWindow
            ' While _NewWindow is False, a link that would open a new window is cancelled and
            ' nothing opens.
            e.Cancel = Not _NewWindow
        End Sub

        ''' <summary>边框颜色</summary>
        Public Property _BoderColor As Color
            Get
                Return BackColor
            End Get
            Set(ByVal value As Color)
                BackColor = value
            End Set
        End Property
    End Class
End Namespace
