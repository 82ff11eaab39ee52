Namespace Ctrls
    ''' <summary>后缀选择: _CmList "COM,NET" 给出选项 .COM .NET</summary>
    Public Class MyComo
        Inherits ComboBox

        Public Sub New()
            ' DropDownList means the user can only pick a suffix that is already among the items
            ' and cannot type one.
            DropDownStyle = ComboBoxStyle.DropDownList
        End Sub

        ''' <summary>以逗号分隔的后缀; 已选的后缀仍在其中时保持选中</summary>
        Public Property _CmList As String
            Get
                ' This strips the dot that the setter adds to each item, so setting "COM,NET"
                ' reads back as "COM,NET".
                Return String.Join(",", Items.Cast(Of String).Select(Function(s) s.TrimStart("."c)))
            End Get
            Set(ByVal value As String)
                ' Clearing the items loses the selection, so the old suffix is saved first and put
                ' back through _selDo; if it is no longer listed, the first item is selected
                ' instead.
                Dim sel As String = _selDo
                Items.Clear()
                For Each s As String In Split(value, ",")
                    Items.Add("." & s.Trim())
                Next
                _selDo = sel
            End Set
        End Property

        ''' <summary>选中的后缀, 如 ".COM"</summary>
        Public Property _selDo As String
            Get
                Return CStr(SelectedItem)
            End Get
            Set(ByVal value As String)
                ' IndexOf gives -1 for a missing or Nothing value, so Math.Max falls back to index
                ' 0, or to -1 (no selection) on an empty list; e.g. ".ORG" against ".COM,.NET"
                ' selects ".COM".
                SelectedIndex = Math.Max(Items.IndexOf(If(value, "")), If(Items.Count > 0, 0, -1))
            End Set
        End Property

        ''' <summary>下拉的高度</summary>
        Public Property _MaxHi As String
            Get
                Return CStr(DropDownHeight)
            End Get
            Set(ByVal value As String)
                DropDownHeight = CInt(value)
            End Set
        End Property
    End Class
End Namespace
