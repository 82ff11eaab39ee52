Namespace MoluForm
    ''' <summary>窗体的框架: 标题, 最大化, 可否调整大小</summary>
    Public Class FormSet
        Private ReadOnly TheForm As Form

        Public Sub New(ByVal frm As Form, ByVal CanMax As Boolean, ByVal Tit As String, ByVal CanSize As Boolean)
            TheForm = frm
            frm.MaximizeBox = CanMax
            ' FixedSingle stops resizing; when CanSize is True, the form keeps its existing border
            ' style.
            If Not CanSize Then frm.FormBorderStyle = FormBorderStyle.FixedSingle
            ' The title goes through _SetTit, which writes the form's Text.
            _SetTit = Tit
        End Sub

        ''' <summary>窗体标题</summary>
        Public WriteOnly Property _SetTit As String
            Set(ByVal value As String)
                TheForm.Text = value
            End Set
        End Property
    End Class
End Namespace
