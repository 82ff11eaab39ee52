Imports System.Text.RegularExpressions
Imports System.Threading

Namespace DoLib
    ''' <summary>按规则生成域名, 在工作线程上逐个查询</summary>
    Public Class RuleDoth
        Public _Rule As String = "" '规则, 如 [CS,QH,IT,PC][数字][数字]
        Public _Suff As String = "" '后缀, 如 .COM
        Public _RulePause As Boolean = False '暂停: 当前查询完成后停住
        Public _AppIsRun As Boolean = False 'False: 当前查询完成后结束

        Public Event ReturnDo(ByVal re As DoInfo) '每查询完一个域名
        Public Event MyEvent(ByVal act As String, ByVal re As String) '运行结束时 act = "#RunOver#"

        Private Shared ReadOnly Letters As String = "a,b,c,d,e,f,g,h,i,j,k,l,m,n,o,p,q,r,s,t,u,v,w,x,y,z"
        Private Shared ReadOnly Digits As String = "0,1,2,3,4,5,6,7,8,9"

        ''' <summary>规则的各部分: 括号外的文字原样, 括号内为标签或以逗号分隔的选项</summary>
        Private Shared Function Parts(ByVal rule As String) As List(Of String())
            Dim re As New List(Of String())
            ' Bracketed text is captured in group 1, and any run of text before the next "[" is a
            ' literal part; e.g. "[CS,QH]0" gives the parts {CS,QH} and {0}.
            For Each m As Match In Regex.Matches(rule, "\[([^\]]*)\]|[^\[]+")
                If Not m.Groups(1).Success Then
                    re.Add({m.Value})
                    Continue For
                End If
                Select Case m.Groups(1).Value
                    Case "数字" : re.Add(Split(Digits, ","))
                    Case "字母" : re.Add(Split(Letters, ","))
                    Case "全部" : re.Add(Split(Letters & "," & Digits, ","))
                    Case "声母" : re.Add(Split("b p m f d t n l g k h j q x zh ch sh r z c s y w", " "))
                    Case "韵母" : re.Add(Split("a o e i u v ai ei ui ao ou iu ie ve er an en in un vn ang eng ing ong", " "))
                    ' Any other bracket content is a comma-separated list of options, used as
                    ' written.
                    Case Else : re.Add(Split(m.Groups(1).Value, ","))
                End Select
            Next
            Return re
        End Function

        ''' <summary>规则与后缀拼出的每个域名, 依次, 小写</summary>
        Public Shared Iterator Function Spell(ByVal rule As String, ByVal suff As String) As IEnumerable(Of String)
            Dim p As List(Of String()) = Parts(rule)
            ' An empty rule has no parts and yields no names.
            If p.Count = 0 Then Return
            ' idx holds one option index per part, like the digits of a counter.
            Dim idx(p.Count - 1) As Integer
            Do
                ' Each part contributes its current option, then the suffix is added and the whole
                ' name is lowercased.
                Yield (String.Concat(p.Select(Function(choice, i) choice(idx(i)))) & suff).ToLower()
                ' Counter step: the last part advances first; a part past its end wraps to 0 and
                ' carries to the part before; e.g. [CS,QH][0,1] gives cs0, cs1, qh0, qh1.
                Dim k As Integer = p.Count - 1
                Do While k >= 0
                    idx(k) += 1
                    If idx(k) < p(k).Length Then Exit Do
                    idx(k) = 0
                    k -= 1
                Loop
                ' A carry past the first part means every combination has been yielded.
                If k < 0 Then Exit Do
            Loop
        End Function

        ''' <summary>运行: 线程函数, 查询 _Rule 与 _Suff 拼出的每个域名</summary>
        Public Sub DoRule()
            Dim dm As New domain
            For Each dname As String In Spell(_Rule, _Suff)
                ' While paused, the loop polls every 100 ms, and clearing _AppIsRun also ends the
                ' wait.
                Do While _RulePause And _AppIsRun
                    Thread.Sleep(100)
                Loop
                ' This is checked before each lookup, so an end request takes effect only after
                ' the lookup already under way.
                If Not _AppIsRun Then Exit For
                ' ReturnDo is raised on the thread that runs DoRule.
                RaiseEvent ReturnDo(dm.Whois(dname))
            Next
            ' The flag is reset whether the loop finished or was stopped, and then the end event
            ' is raised.
            _AppIsRun = False
            RaiseEvent MyEvent("#RunOver#", "")
        End Sub
    End Class
End Namespace
