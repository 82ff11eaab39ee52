Imports System.IO
Imports System.Text

Namespace DoLib
    ''' <summary>读取参数文件 (每行 名称=值)</summary>
    Public Class FileToList
        Private ReadOnly FilePath As String
        Public Event MyReturn(ByVal lab As String, ByVal re As String) '每个参数: 名称, 值

        Public Sub New(ByVal path As String)
            FilePath = path
        End Sub

        ''' <summary>读取文件, 为每行 名称=值 引发 MyReturn; 文件不存在时什么也不做</summary>
        Public Sub GetList()
            If Not File.Exists(FilePath) Then Exit Sub
            ' The file is read as UTF-8, and a missing file has already returned without raising
            ' anything.
            For Each line As String In File.ReadAllLines(FilePath, Encoding.UTF8)
                Dim p As Integer = line.IndexOf("="c)
                ' Only the first "=" splits, so a value may contain "="; a line with no "=" or
                ' with an empty name is skipped.
                If p > 0 Then RaiseEvent MyReturn(line.Substring(0, p).Trim(), line.Substring(p + 1).Trim())
            Next
        End Sub
    End Class
End Namespace
