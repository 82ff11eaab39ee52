''' <summary>两个程序共用的值</summary>
Public Module PublicVale
    Public Soft_Name As String = "域名批量生成查询(VIP版)" '软件名称, 窗口标题
    Public DoReg_Page As String = "http://tools.example/client/reg.asp?domain=" '注册页, 其后接域名
    Public Userid As String = "" 'VIP 用户名
    Public PassWord As String = "" 'VIP 密码
    Public AppIsRun As Boolean = True '结束时为 False

    ''' <summary>用系统浏览器打开网址 (Mono 下经 xdg-open)</summary>
    Public Sub OpenUrl(ByVal url As String)
        If Type.GetType("Mono.Runtime") IsNot Nothing Then
            Process.Start("xdg-open", url)
        Else
            Process.Start(url)
        End If
    End Sub
End Module
