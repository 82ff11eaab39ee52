Imports System.IO
Imports System.Text
Imports DoLib

Namespace Ctrls
    ''' <summary>结果列表: 列标题, 逐行添加, 点击单元格, 另存为 CSV</summary>
    Public Class NewListView
        Inherits UserControl
        ''' <summary>
        ''' The list fills the control inside a 1-pixel padding, so the UserControl's BackColor
        ''' shows round it as the border that _BoderColor sets.
        ''' </summary>
        Private WithEvents Lv As New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .GridLines = True, .BorderStyle = BorderStyle.None}
        ''' <summary>
        ''' Starts as an empty array, so the getter returns an array even before any row is added.
        ''' </summary>
        Private LastRow As String() = {}

        ''' <summary>点击单元格: 该行 (序号, 域名, 查询结果, 注册时间, 更新时间, 到期时间) 与单元格文字</summary>
        Public Event ItemSelect(ByVal d As DoInfo, ByVal NowAct As String)

        Public Sub New()
            Padding = New Padding(1)
            Controls.Add(Lv)
        End Sub

        ''' <summary>添加列, 如 "序号|域名|查询结果"</summary>
        Public Sub AddTit(ByVal tit As String)
            For Each s As String In Split(tit, "|")
                ' The 域名 column gets 160 pixels; every other column gets 100.
                Lv.Columns.Add(s, If(s = "域名", 160, 100))
            Next
        End Sub

        ''' <summary>设置即添加一行 (空数组什么也不加)</summary>
        Public Property _WiList As String()
            Get
                Return LastRow
            End Get
            Set(ByVal value As String())
                LastRow = value
                ' An empty array is kept as LastRow but adds no row; EnsureVisible scrolls each
                ' new row into view.
                If value.Length > 0 Then Lv.Items.Add(New ListViewItem(value)).EnsureVisible()
            End Set
        End Property

        ''' <summary>边框颜色</summary>
        Public Property _BoderColor As Color
            Get
                Return BackColor
            End Get
            Set(ByVal value As Color)
                BackColor = value
            End Set
        End Property

        ''' <summary>选中时是否选中整行</summary>
        Public Property _IsSel As Boolean
            Get
                Return Lv.FullRowSelect
            End Get
            Set(ByVal value As Boolean)
                Lv.FullRowSelect = value
            End Set
        End Property

        Private Sub Lv_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Lv.MouseUp
            Dim hit As ListViewHitTestInfo = Lv.HitTest(e.Location)
            ' A click on empty space, outside every cell, has no subitem and raises nothing.
            If hit.SubItem Is Nothing Then Exit Sub
            Dim c As ListViewItem.ListViewSubItemCollection = hit.Item.SubItems
            ' Rows can have fewer cells than the five read below (e.g. a four-column list), so a
            ' missing index reads as "".
            Dim cell As Func(Of Integer, String) = Function(i) If(i < c.Count, c(i).Text, "")
            ' Cell 0, the row number, is not copied; cells 1 to 5 fill the DoInfo in column order.
            Dim d As New DoInfo With {.Dname = cell(1), .IsReg = cell(2), .RegTime = cell(3), .UpTime = cell(4), .OverTime = cell(5)}
            ' The clicked cell's text goes with the row, so a handler can tell which column was
            ' hit.
            RaiseEvent ItemSelect(d, hit.SubItem.Text)
        End Sub

        ''' <summary>询问保存位置 (建议 name.csv), 写入列标题与每一行, 逗号分隔</summary>
        Public Sub SaveCsv(ByVal name As String)
            Using dlg As New SaveFileDialog With {.FileName = name & ".csv", .Filter = "CSV|*.csv"}
                ' If the dialog is cancelled, nothing is written.
                If dlg.ShowDialog() <> DialogResult.OK Then Exit Sub
                ' The header line comes first, then one line per row in list order, all cells
                ' joined by commas as they stand.
                Dim lines As New List(Of String) From {String.Join(",", Lv.Columns.Cast(Of ColumnHeader).Select(Function(h) h.Text))}
                For Each it As ListViewItem In Lv.Items
                    lines.Add(String.Join(",", it.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text)))
                Next
                ' Written as UTF-8, replacing any file already at the chosen path.
                File.WriteAllLines(dlg.FileName, lines, Encoding.UTF8)
            End Using
        End Sub
    End Class
End Namespace
