' Runs a rule-driven query on a background thread and shows its results in two lists, split into
' registered and unregistered names. The Start button copies the pattern text and selected suffix
' into the shared MyRule object, then starts DoRule on a worker thread. MyRule raises ReturnDo for
' each DoInfo result and MyEvent when the run ends; both handlers are marshalled back to the UI
' thread with Invoke. At load, clickable quick-tag labels are built and getPara starts another
' thread whose labelled values are routed through SetTxtBox.
Imports System.Threading
Imports System.Runtime.InteropServices.Marshal
Imports DoLib
Public Class MainForm
    ''' <summary>
    ''' ListI and NoRegNum count the rows added to the registered and unregistered lists and also
    ''' number those rows; the shown code never resets them.
    ''' </summary>
    Dim ListI As Integer = 0
    Dim NoRegNum As Integer = 0
    Dim NowName As String = ""
    Dim Ftype As String = "快捷标签: [全部] [数字] [字母] [声母] [韵母] [清除]"
    ''' <summary>
    ''' Splitting on spaces gives seven entries, the caption "快捷标签:" plus six bracketed tags, and
    ''' each one becomes a label at load.
    ''' </summary>
    Dim fArr As Array = Split(Ftype, " ")
    Private MyDelegate As ThreadStart '声明线程代理函数变量
    Private MyThread As Thread '声明线程变量
    Dim MyRule As New RuleDoth
    Delegate Sub DelegateHandlerLi(ByVal str As ArrayList) '声明个委托 List类型
    Delegate Sub DelegateHandler(ByVal str As DoInfo) '声明个委托
    Delegate Sub DelegateAct(ByVal Act As String) '声明个委托 行为
    Public Delegate Sub SetTxt(ByVal lab As String, ByVal str As String) '声明一个简单的委托
    Dim theBg As MoluForm.FormSet

    Public Sub New()
        InitializeComponent()
        AddHandler NewBtn1.Click, AddressOf Button1_Click
        AddHandler MyRule.ReturnDo, AddressOf MyRule_ReturnDo
        AddHandler MyRule.MyEvent, AddressOf MyRule_MyEvent
    End Sub
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) '开始 / 暂停 / 继续
        ' The button's label text is its state. Only 开始 starts a thread, while 暂停 and 继续 just flip
        ' _RulePause, so no second thread starts during a run.
        Select Case NewBtn1._MyLabelT
            Case "开始"
                MyRule._Rule = MytextBox1._text
                MyRule._Suff = MyComo1._selDo
                ' The rule, suffix and run flag are set on MyRule before the thread is started.
                MyRule._AppIsRun = True
                MyDelegate = New ThreadStart(AddressOf MyRule.DoRule)
                ' IsBackground lets the process exit without waiting for DoRule to return.
                MyThread = New Thread(MyDelegate) With {.IsBackground = True}
                MyThread.Start()
                NewBtn1._bIco = My.Resources.playback_pause_icon_16
                NewBtn1._MyLabelT = "暂停"
            Case "暂停"
                MyRule._RulePause = True
                NewBtn1._bIco = My.Resources.playback_play_icon_16
                NewBtn1._MyLabelT = "继续"
            Case "继续"
                MyRule._RulePause = False
                NewBtn1._bIco = My.Resources.playback_pause_icon_16
                NewBtn1._MyLabelT = "暂停"
        End Select
    End Sub

    Private Sub MainForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            Me.Dispose()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.MaximizedBounds = Screen.PrimaryScreen.WorkingArea '是自大化不遮挡任务栏
        theBg = New MoluForm.FormSet(Me, True, Me.Text, True)
        NewListView1.AddTit("序号|域名|查询结果|注册时间|更新时间|到期时间")
        NewListView2.AddTit("序号|域名|查询结果|立即注册")

        For i As Integer = 0 To UBound(fArr)
            Dim newLab As New Label
            AddHandler newLab.Click, AddressOf newLab_Click '添加处理程序
            With newLab
                .ForeColor = Color.Blue
                .Text = fArr(i)
                .AutoSize = True
                .Font = New Font(Me.Font.FontFamily, 9)
                .Margin = New Padding(3)
                ' A new Label's Name is empty, so Tag ends up equal to the label text.
                .Tag = .Name + .Text
            End With
            LabBox.Controls.Add(newLab)
        Next
        MytextBox1._text = "[CS,QH,IT,PC][数字][数字]"
        MyComo1._CmList = "COM,NET,INFO,ORG"
        getPara()
    End Sub
    Private Sub newLab_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim mText As String = CType(sender, Label).Text
        ' InStr returns 0 when the text is absent, which converts to False. [清除] also contains
        ' "[", so this check must come first. The caption label has no "[" and does nothing.
        If InStr(mText, "清除") Then
            MytextBox1._text = ""
            Exit Sub
        End If
        If InStr(mText, "[") Then
            MytextBox1._text &= mText
        End If
    End Sub
    ''' <summary>
    ''' ReturnDo arrives on the worker thread, so FillList is run on the UI thread through Invoke,
    ''' and any exception is swallowed.
    ''' </summary>
    Private Sub MyRule_ReturnDo(ByVal re As DoInfo) '解析返回 单个
        Try
            Dim MydelegateHandler As New DelegateHandler(AddressOf FillList) '声明委托实例
            Invoke(MydelegateHandler, New Object() {re}) '委托调用实例
        Catch ex As Exception
        End Try
    End Sub
    Private Sub MyRule_MyEvent(ByVal act As String, ByVal re As String) '完成  执行
        ' Only "#RunOver#" is acted on, and other act values are ignored.
        If act = "#RunOver#" Then
            Try
                Dim MydelegateHandler As New DelegateAct(AddressOf SoftAct) '声明委托实例
                Invoke(MydelegateHandler, New Object() {re}) '委托调用实例
            Catch ex As Exception

            End Try
        End If

    End Sub
    Private Sub SoftAct(ByVal re As String) '生成完成执行
        NewBtn1._bIco = My.Resources.playback_play_icon_16
        NewBtn1._MyLabelT = "开始"
        ' Clearing the pause flag means the next 开始 run does not begin paused.
        MyRule._RulePause = False
    End Sub
    Private Sub FillList(ByVal D As DoInfo)
        Try
            ' For example, one registered result followed by two unregistered ones gives row 1 in
            ' the first list and rows 1 and 2 in the second, and the label reads
            ' 已查询3条，已注册1个，未注册2个.
            If D.IsReg = "已被注册" Then
                ListI += 1
                Dim si As String() = {ListI, D.Dname, D.IsReg, D.RegTime, D.UpTime, D.OverTime}
                NewListView1._WiList = si
            Else
                NoRegNum += 1
                Dim si As String() = {NoRegNum, D.Dname, D.IsReg, "点击注册"}
                NewListView2._WiList = si
            End If
            Label1.Text = "进度：已查询" & ListI + NoRegNum & "条，已注册" & ListI & "个，未注册" & NoRegNum & "个"
        Catch ex As Exception
            ex = Nothing
        End Try
    End Sub
    Private Sub NewListView2_ItemSelect(ByVal d As DoInfo, ByVal NowAct As String) Handles NewListView2.ItemSelect
        ' Only the 点击注册 action opens a page, built from DoReg_Page with the domain name appended.
        If NowAct = "点击注册" Then
            OpenUrl(DoReg_Page & d.Dname)
            Exit Sub
        End If
    End Sub

    Private Sub NewBtn3_Click(sender As Object, e As EventArgs) Handles NewBtn3.Click
        ' This clears both the rule's own run flag and the separate AppIsRun flag.
        MyRule._AppIsRun = False '运行结束
        AppIsRun = False '令程序结束
    End Sub

    Private Sub NewBtn4_Click(sender As Object, e As EventArgs) Handles NewBtn4.Click '保存已经注册域名
        NewListView1.SaveCsv("已注册域名")
    End Sub

    Private Sub NewBtn5_Click(sender As Object, e As EventArgs) Handles NewBtn5.Click '保存未注册
        NewListView2.SaveCsv("未注册域名")
    End Sub

    Private Sub getPara() '获取参数
        ' Parameters are read from Age.dll beside the executable on a separate thread, and each
        ' value comes back through MyReturn.
        Dim gets As New FileToList(Application.StartupPath + "\Age.dll")
        AddHandler gets.MyReturn, AddressOf GetAll_MyReturn
        Dim tht1 As New System.Threading.Thread(AddressOf gets.GetList)
        tht1.Start()
    End Sub
    Private Sub GetAll_MyReturn(ByVal lab As String, ByVal re As String)
        ' MyReturn fires on the reader thread, so the update is passed to the UI thread with
        ' Invoke.
        Me.Invoke(New SetTxt(AddressOf SetTxtBox), lab, re)
    End Sub
    Private Sub SetTxtBox(ByVal lab As String, ByVal str As String)
        Try
            ' Labels that match no case are ignored, and any error is shown in a message box.
            Select Case lab
                Case "FreeRule_name"
                    theBg._SetTit = str ' 标题
                Case "FreeRule_url"
                    WebBox1._Url = str '网页
                Case "DoReg_Page"
                    DoReg_Page = str 'DoReg_Page 
            End Select

        Catch ex As Exception
            MsgBox(ex.Message.ToString)
        End Try
    End Sub

    Private Sub NewListView2_Load(sender As Object, e As EventArgs) Handles NewListView2.Load

    End Sub
End Class
