' Stand-in for the registries' whois servers (RFC 3912), which can't be reached here.
' mono WhoisStub.exe PORT DATAFILE listens on 127.0.0.1:PORT and answers each query from
' DATAFILE (one registered domain a line: name|created|updated|expires) in the registry
' form, else with "No match for". Point the programs at it with WHOIS_SERVER=127.0.0.1:PORT.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Module WhoisStub
    Sub Main(ByVal args As String())
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        listener.Start()
        Do
            Using client As TcpClient = listener.AcceptTcpClient()
                Dim stream As NetworkStream = client.GetStream()
                Dim dname As String = New StreamReader(stream, Encoding.ASCII).ReadLine().Trim()
                Dim row As String = File.ReadAllLines(args(1)).FirstOrDefault(Function(l) Split(l, "|")(0).Equals(dname, StringComparison.OrdinalIgnoreCase))
                Dim answer As String = "No match for """ & dname.ToUpper() & """." & vbCrLf
                If row IsNot Nothing Then
                    Dim f As String() = Split(row, "|")
                    answer = "Domain Name: " & f(0).ToUpper() & vbCrLf & "Updated Date: " & f(2) & vbCrLf &
                        "Creation Date: " & f(1) & vbCrLf & "Registry Expiry Date: " & f(3) & vbCrLf
                End If
                Dim bytes As Byte() = Encoding.ASCII.GetBytes(answer)
                stream.Write(bytes, 0, bytes.Length)
            End Using
        Loop
    End Sub
End Module
