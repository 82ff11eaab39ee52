Imports DoLib
Imports Xunit

''' <summary>The rules that the run rests on: the pattern, the lookup, the parameter file.</summary>
<Collection("stub")>
Public Class DoLibTests
    <Fact>
    Public Sub Spell_CombinesThePartsInOrderLowerCased()
        ' Two options times two gives four names, with the last part changing fastest; the literal
        ' X and the suffix are lowercased.
        Assert.Equal({"cs0x.com", "cs1x.com", "qh0x.com", "qh1x.com"}, RuleDoth.Spell("[CS,QH][0,1]X", ".COM"))
        ' An empty rule yields no names at all.
        Assert.Empty(RuleDoth.Spell("", ".COM"))
    End Sub

    <Fact>
    Public Sub Spell_KnowsEachTag()
        ' The empty suffix leaves only the tag's options, joined by spaces.
        Dim tag As Func(Of String, String) = Function(t) String.Join(" ", RuleDoth.Spell("[" & t & "]", ""))
        Assert.Equal("0 1 2 3 4 5 6 7 8 9", tag("数字"))
        Assert.Equal("a b c d e f g h i j k l m n o p q r s t u v w x y z", tag("字母"))
        Assert.Equal("a b c d e f g h i j k l m n o p q r s t u v w x y z 0 1 2 3 4 5 6 7 8 9", tag("全部"))
        Assert.Equal("b p m f d t n l g k h j q x zh ch sh r z c s y w", tag("声母"))
        Assert.Equal("a o e i u v ai ei ui ao ou iu ie ve er an en in un vn ang eng ing ong", tag("韵母"))
    End Sub

    <Fact>
    Public Sub Whois_TellsAFreeDomainAndAFailedLookup()
        ' This lookup goes to the server that the Stub fixture starts and names in WHOIS_SERVER,
        ' and qh99.com gets its no-match reply.
        Dim free As DoInfo = New domain().Whois("qh99.com")
        Assert.Equal({"qh99.com", "未被注册", ""}, {free.Dname, free.IsReg, free.RegTime})
        Dim stub As String = Environment.GetEnvironmentVariable("WHOIS_SERVER")
        ' FreePort gives a port nothing listens on, so the connection fails and Whois reports
        ' 查询失败.
        Environment.SetEnvironmentVariable("WHOIS_SERVER", "127.0.0.1:" & FreePort())
        Try
            Assert.Equal("查询失败", New domain().Whois("cs00.com").IsReg)
        Finally
            ' Restoring the variable keeps later tests pointed at the fixture's server.
            Environment.SetEnvironmentVariable("WHOIS_SERVER", stub)
        End Try
    End Sub

    <Fact>
    Public Sub Server_IsTheSuffixsRegistryWithoutTheSetting()
        Dim stub As String = Environment.GetEnvironmentVariable("WHOIS_SERVER")
        ' With the variable cleared, Server falls back to the table.
        Environment.SetEnvironmentVariable("WHOIS_SERVER", Nothing)
        Try
            ' Lowercase ".net" still matches the upper-case NET entry.
            Assert.Equal("whois.verisign-grs.com:43", New domain().Server(".net"))
            Assert.Equal("whois.pir.org:43", New domain().Server(".ORG"))
        Finally
            Environment.SetEnvironmentVariable("WHOIS_SERVER", stub)
        End Try
    End Sub

    <Fact>
    Public Sub GetList_RaisesNothingForAMissingFile()
        ' A new GUID name in the temp folder names a file that does not exist.
        Dim gets As New FileToList(IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString()))
        Dim raised As Integer = 0
        AddHandler gets.MyReturn, Sub(lab, re) raised += 1
        gets.GetList()
        Assert.Equal(0, raised)
    End Sub
End Class
