Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Starts the whois stand-in on a free port and points every lookup at it.</summary>
Public Class Stub
    Implements IDisposable
    Private ReadOnly Proc As Process

    Public Sub New()
        Dim port As Integer = Ui.FreePort()
        Proc = Process.Start(New ProcessStartInfo("mono", "WhoisStub.exe " & port & " domains.txt") With {
            .UseShellExecute = False, .WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory})
        Environment.SetEnvironmentVariable("WHOIS_SERVER", "127.0.0.1:" & port)
        Ui.Until(Function() New DoLib.domain().Whois("cs00.com").IsReg = "已被注册")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Proc.Kill()
    End Sub
End Class

<CollectionDefinition("stub")>
Public Class StubCollection
    Implements ICollectionFixture(Of Stub)
End Class

''' <summary>Drives a main window as a user does: open it, find its controls, click them.</summary>
Public Module Ui
    ''' <summary>A port of this machine that nothing listens on.</summary>
    Public Function FreePort() As Integer
        Dim free As New TcpListener(IPAddress.Loopback, 0)
        free.Start()
        FreePort = CType(free.LocalEndpoint, IPEndPoint).Port
        free.Stop()
    End Function

    Public Function Open(ByVal edition As String) As Form
        Dim f As Form = If(edition = "RuleDo", New RuleDo.MainForm(), CType(New RuleDoVip.MainForm(), Form))
        f.Show()
        Return f
    End Function

    Public Function Find(Of T As Control)(ByVal f As Form, ByVal name As String) As T
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>Types the pattern and clicks 开始; gives back that button.</summary>
    Public Function Start(ByVal f As Form, ByVal pattern As String) As Ctrls.newBtn
        Find(Of Ctrls.MytextBox)(f, "MytextBox1")._text = pattern
        Start = Find(Of Ctrls.newBtn)(f, "NewBtn1")
        Press(Start)
    End Function

    ''' <summary>Every control inside c, at any depth.</summary>
    Public Function All(ByVal c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(All(x)))
    End Function

    ''' <summary>The list inside NewListView1 or NewListView2.</summary>
    Public Function Rows(ByVal f As Form, ByVal n As Integer) As ListView
        Return CType(Find(Of Ctrls.NewListView)(f, "NewListView" & n).Controls(0), ListView)
    End Function

    Public Function Cells(ByVal it As ListViewItem) As String()
        Return it.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text).ToArray()
    End Function

    ''' <summary>Raises a control's protected event method, as a mouse click on it does.</summary>
    Public Sub Raise(ByVal c As Control, ByVal method As String, ByVal e As EventArgs)
        GetType(Control).GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {e})
    End Sub

    Public Sub Press(ByVal c As Control)
        Raise(c, "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>Runs the window's messages until cond holds or the time is up.</summary>
    Public Function Until(ByVal cond As Func(Of Boolean), Optional ByVal seconds As Double = 10) As Boolean
        Dim stopAt As Date = Date.Now.AddSeconds(seconds)
        Do Until cond() OrElse Date.Now > stopAt
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Return cond()
    End Function
End Module
