''' <summary>
''' Main window that lets the user build a domain pattern from bracketed tags, pick a suffix, and
''' run MyRule.DoRule on a background thread, sorting each result into a registered or an
''' unregistered list. One button steps through start, pause and continue, using its label text as
''' the state; pause and continue only toggle MyRule._RulePause. Results come in through the
''' ReturnDo event on the worker thread and are passed to FillList on the UI thread with Invoke; the
''' run-over event resets the button the same way. ListI and NoRegNum are running counters that
''' number the rows of each list and feed the progress label.
''' </summary>
Public Class MainForm

    Private ListI As Integer = 0, NoRegNum As Integer = 0, NowName As String = ""
    Private theBg As MoluForm.FormSet
    Private Ftype As String = "快捷标签: [全部] [数字] [字母] [声母] [韵母] [清除] "
    ''' <summary>
    ''' Splitting on spaces gives the caption followed by one element per tag; MainForm_Load turns
    ''' each element into a clickable label.
    ''' </summary>
    Private fArr As Array = Split(Ftype, " ")

    Delegate Sub DelegateHandler(ByVal str As DoLib.DoInfo)
    Delegate Sub DelegateHandlerLi(ByVal str As ArrayList)
    Delegate Sub SetTxt(ByVal lab As String, ByVal str As String)
    Delegate Sub DelegateAct(ByVal Act As String)

    Private MyDelegate As System.Threading.ThreadStart
    Private MyThread As System.Threading.Thread

    Private MyRule As New DoLib.RuleDoth

    Public Sub New()
        InitializeComponent()
        AddHandler NewBtn1.Click, AddressOf Button1_Click
        AddHandler MyRule.ReturnDo, AddressOf MyRule_ReturnDo
        AddHandler MyRule.MyEvent, AddressOf MyRule_MyEvent
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The button's own caption decides the action, so the label texts set below must match
        ' these Case strings exactly.
        Select Case NewBtn1._MyLabelT
            Case "开始"
                ' The rule, suffix and run flag are set before the thread starts because DoRule
                ' runs on that thread and works from these settings.
                MyRule._Rule = MytextBox1._text
                MyRule._Suff = MyComo1._selDo
                MyRule._AppIsRun = True
                MyDelegate = New System.Threading.ThreadStart(AddressOf MyRule.DoRule)
                ' As a background thread it does not keep the process alive once the form has
                ' closed.
                MyThread = New System.Threading.Thread(MyDelegate) With {.IsBackground = True}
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
        Me.Text = Soft_Name

        Me.MaximizedBounds = Screen.PrimaryScreen.WorkingArea
        theBg = New MoluForm.FormSet(Me, True, Me.Text, True)

        NewListView1.AddTit("序号|域名|查询结果|注册时间|更新时间|到期时间")
        NewListView2.AddTit("序号|域名|查询结果|立即注册")

        Dim Lab As Label
        For i As Integer = 0 To UBound(fArr)
            Lab = New Label
            AddHandler Lab.Click, AddressOf newLab_Click
            With Lab
                .ForeColor = Color.Blue
                .Text = fArr(i)
                .AutoSize = True
                .Font = New Font(Me.Font.FontFamily, 9)
                .Margin = New Padding(3)
                .Tag = .Name & .Text
            End With

            LabBox.Controls.Add(Lab)
        Next

        MytextBox1._text = "[CS,QH,IT,PC][数字][数字]"

        MyComo1._CmList = New DoLib.domain().SuffStr().Replace("|", ",")
    End Sub

    Private Sub newLab_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Re As String = DirectCast(sender, Label).Text

        ' The clear tag empties the pattern. Only text containing "[" is appended, so clicking the
        ' caption label does nothing.
        If InStr(Re, "清除") <> 0 Then
            MytextBox1._text = ""
        Else
            If InStr(Re, "[") <> 0 Then
                MytextBox1._text &= Re
            End If
        End If
    End Sub

    Private Sub MyRule_ReturnDo(ByVal re As DoLib.DoInfo)
        Try
            Dim d As New DelegateHandler(AddressOf FillList)
            ' ReturnDo fires on the worker thread, so the update is marshalled to the UI thread;
            ' any failure, such as the form already being gone, is ignored.
            Me.Invoke(d, New Object() {re})
        Catch ex As Exception
        End Try
    End Sub

    Private Sub MyRule_MyEvent(act As String, re As String)

        ' Only the run-over action is handled; any other act is ignored.
        If act = "#RunOver#" Then '所有命令执行完成

            Try

                Dim d As New DelegateAct(AddressOf SoftAct)
                Me.Invoke(d, New Object() {re})
            Catch ex As Exception
            End Try
        End If

    End Sub

    Private Sub SoftAct(ByVal re As String)
        NewBtn1._bIco = My.Resources.playback_play_icon_16
        NewBtn1._MyLabelT = "开始"
        ' Clearing the pause flag keeps the next start from beginning in a paused state.
        MyRule._RulePause = False
    End Sub

    Private Sub FillList(ByVal D As DoLib.DoInfo)

        Try

            If D.IsReg = "已被注册" Then

                ' Registered results are numbered by ListI and all other results by NoRegNum, so
                ' each list has its own sequence starting at 1.
                ListI += 1
                Dim strs As String() = New String() {ListI, D.Dname, D.IsReg, D.RegTime, D.UpTime, D.OverTime}
                NewListView1._WiList = strs

            Else
                NoRegNum += 1
                Dim strs2 As String() = New String() {NoRegNum, D.Dname, D.IsReg, "点击注册"}
                NewListView2._WiList = strs2
            End If

            ' For example, with 3 registered and 2 unregistered results the total shown is 5.
            Label1.Text = "进度：已查询" & ListI + NoRegNum & "条，已注册" & ListI & "个，未注册" & NoRegNum & "个"

        Catch ex As Exception
            ex = Nothing
        End Try
    End Sub

    Private Sub NewListView2_ItemSelect(ByVal d As DoLib.DoInfo, ByVal NowAct As String) Handles NewListView2.ItemSelect
        If NowAct = "点击注册" Then
            ' The domain name and account credentials are appended to the registration page
            ' address as query text.
            OpenUrl(PublicVale.DoReg_Page & d.Dname & "&userid=" & PublicVale.Userid & "&password=" & PublicVale.PassWord)
        End If
    End Sub


    Private Sub NewBtn3_Click(sender As System.Object, e As System.EventArgs) Handles NewBtn3.Click
        ' Stopping only clears the run flags on MyRule and at global level; the button is not
        ' reset here.
        MyRule._AppIsRun = False
        AppIsRun = False
    End Sub

    Private Sub NewBtn4_Click(sender As System.Object, e As System.EventArgs) Handles NewBtn4.Click
        NewListView1.SaveCsv("已注册域名")
    End Sub

    Private Sub NewBtn5_Click(sender As System.Object, e As System.EventArgs) Handles NewBtn5.Click
        NewListView2.SaveCsv("未注册域名")
    End Sub

End Class
