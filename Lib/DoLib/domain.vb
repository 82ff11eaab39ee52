Imports System.IO
Imports System.Net.Sockets
Imports System.Text

Namespace DoLib
    ''' <summary>各后缀的注册局 whois 服务器, 以及一个域名的 whois 查询 (RFC 3912)</summary>
    Public Class domain
        ''' <summary>
        ''' Each entry is SUFFIX=host; SuffStr and Server split it at "=".
        ''' </summary>
        Private Shared ReadOnly Servers As String() = {
            "COM=whois.verisign-grs.com", "NET=whois.verisign-grs.com", "ORG=whois.pir.org",
            "INFO=whois.nic.info", "US=whois.nic.us", "RU=whois.tcinet.ru", "HK=whois.hkirc.hk",
            "XXX=whois.nic.xxx"}
        Private Shared ReadOnly NoMatch As String() = {"no match for", "not found", "no data found", "no entries found"}

        ''' <summary>所有后缀, 如 "COM|NET|…"</summary>
        Public Function SuffStr() As String
            ' The suffixes come in table order: COM|NET|ORG|INFO|US|RU|HK|XXX.
            Return String.Join("|", Servers.Select(Function(s) Split(s, "=")(0)))
        End Function

        ''' <summary>后缀 (如 ".COM") 的 whois 服务器 host:port; 设置 WHOIS_SERVER=host:port 时一律查它</summary>
        Public Function Server(ByVal suff As String) As String
            Dim setting As String = Environment.GetEnvironmentVariable("WHOIS_SERVER")
            ' When set, the variable replaces the table for every suffix.
            If Not String.IsNullOrEmpty(setting) Then Return setting
            ' The suffix is compared upper-case without its dot and followed by "="; e.g. ".net"
            ' finds "NET=" and gives "whois.verisign-grs.com:43".
            Dim row As String = Servers.FirstOrDefault(Function(s) s.StartsWith(suff.TrimStart("."c).ToUpper() & "="))
            ' An unknown suffix gives ""; otherwise the whois port 43 is appended.
            Return If(row Is Nothing, "", Split(row, "=")(1) & ":43")
        End Function

        ''' <summary>查询一个域名: 已被注册 (带注册、更新、到期时间), 未被注册, 或 查询失败</summary>
        Public Function Whois(ByVal dname As String) As DoInfo
            ' The result starts as 查询失败, so every early return below reports a failed lookup.
            Dim re As New DoInfo With {.Dname = dname, .IsReg = "查询失败"}
            Dim answer As String = ""
            Try
                ' GetExtension takes the text from the last dot, e.g. ".com" from "qh99.com"; an
                ' unknown suffix gives "", host(1) then fails, and the Catch returns 查询失败.
                Dim host As String() = Split(Server(Path.GetExtension(dname)), ":")
                Using client As New TcpClient(host(0), CInt(host(1)))
                    ' Each read waits at most 10 seconds before failing.
                    client.ReceiveTimeout = 10000
                    Dim stream As NetworkStream = client.GetStream()
                    Dim ask As Byte() = Encoding.ASCII.GetBytes(dname & vbCrLf)
                    stream.Write(ask, 0, ask.Length)
                    ' The query is the name plus CRLF, and ReadToEnd reads until the server closes
                    ' the connection.
                    answer = New StreamReader(stream, Encoding.UTF8).ReadToEnd()
                End Using
            Catch ex As Exception
                Return re
            End Try
            ' An empty or blank answer counts as failed.
            If answer.Trim() = "" Then Return re
            Dim low As String = answer.ToLower()
            ' Any of the no-match phrases, found case-insensitively, means the domain is free.
            If NoMatch.Any(Function(m) low.Contains(m)) Then
                re.IsReg = "未被注册"
                Return re
            End If
            re.IsReg = "已被注册"
            ' Only the first colon splits, so a time such as "1999-03-10T05:00:00Z" keeps its own
            ' colons; Trim drops the CR left by splitting at LF.
            For Each line As String In Split(answer, vbLf)
                Dim p As Integer = line.IndexOf(":"c)
                If p < 0 Then Continue For
                Dim value As String = line.Substring(p + 1).Trim()
                Select Case line.Substring(0, p).Trim()
                    Case "Creation Date" : re.RegTime = value
                    Case "Updated Date" : re.UpTime = value
                    Case "Registry Expiry Date" : re.OverTime = value
                End Select
            Next
            Return re
        End Function
    End Class
End Namespace
