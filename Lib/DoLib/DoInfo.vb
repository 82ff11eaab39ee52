Namespace DoLib
    ''' <summary>一个域名的查询结果</summary>
    Public Class DoInfo
        Public Dname As String = "" '域名
        Public IsReg As String = "" '已被注册 / 未被注册 / 查询失败
        Public RegTime As String = "" '注册时间
        Public UpTime As String = "" '更新时间
        Public OverTime As String = "" '到期时间
    End Class
End Namespace
