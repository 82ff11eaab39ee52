Imports Xunit

''' <summary>What a user does in each main window, as the program starts it.</summary>
<Collection("stub")>
Public Class MainFormTests
    <Theory, InlineData("RuleDo"), InlineData("RuleDoVip")>
    Public Sub Start_ShowsTitleColumnsTagsPatternAndSuffixes(ByVal edition As String)
        Dim free As Boolean = edition = "RuleDo"
        Using f As Form = Open(edition)
            Dim title As String = If(free, "域名批量生成查询(免费版)", "域名批量生成查询(VIP版)")
            ' Until runs window messages for up to 10 seconds, so a title set after Show is still
            ' seen.
            Assert.True(Until(Function() f.Text = title), f.Text)
            ' List 1 holds six columns, while list 2 holds four and ends in 立即注册.
            Assert.Equal({"序号", "域名", "查询结果", "注册时间", "更新时间", "到期时间"}, Rows(f, 1).Columns.Cast(Of ColumnHeader).Select(Function(c) c.Text))
            Assert.Equal({"序号", "域名", "查询结果", "立即注册"}, Rows(f, 2).Columns.Cast(Of ColumnHeader).Select(Function(c) c.Text))
            Dim tags As String = String.Join(" ", Find(Of FlowLayoutPanel)(f, "LabBox").Controls.Cast(Of Control).Select(Function(c) c.Text))
            Assert.Equal("快捷标签: [全部] [数字] [字母] [声母] [韵母] [清除]", tags.Trim())
            Assert.Equal("[CS,QH,IT,PC][数字][数字]", Find(Of Ctrls.MytextBox)(f, "MytextBox1")._text)
            ' The free edition offers four suffixes; the VIP edition offers eight, in the order of
            ' domain's server table.
            Dim suffixes As String() = If(free, {".COM", ".NET", ".INFO", ".ORG"}, {".COM", ".NET", ".ORG", ".INFO", ".US", ".RU", ".HK", ".XXX"})
            Assert.Equal(suffixes, Find(Of ComboBox)(f, "MyComo1").Items.Cast(Of String))
            Assert.Equal(".COM", Find(Of Ctrls.MyComo)(f, "MyComo1")._selDo)
        End Using
    End Sub

    <Theory, InlineData("RuleDo"), InlineData("RuleDoVip")>
    Public Sub Run_SortsEachDomainIntoRegisteredOrFree(ByVal edition As String)
        Using f As Form = Open(edition)
            ' [CS,QH]0[数字] spells 2 × 10 = 20 names, cs00.com through qh09.com.
            Dim btn As Ctrls.newBtn = Start(f, "[CS,QH]0[数字]")
            ' While a run is going the start button reads 暂停, and it turns back to 开始 when the run
            ' ends.
            Assert.Equal("暂停", btn._MyLabelT)
            Assert.True(Until(Function() btn._MyLabelT = "开始"))
            ' 3 registered plus 17 free makes the 20 names spelled.
            Assert.Equal("进度：已查询20条，已注册3个，未注册17个", Find(Of Label)(f, "Label1").Text)
            Assert.Equal({"1", "cs00.com", "已被注册", "1999-03-10T05:00:00Z", "2025-02-11T10:12:40Z", "2027-03-10T05:00:00Z"}, Cells(Rows(f, 1).Items(0)))
            ' Row 16 is the seventeenth free row, qh09.com, the last name spelled.
            Assert.Equal({"17", "qh09.com", "未被注册", "点击注册"}, Cells(Rows(f, 2).Items(16)))
        End Using
    End Sub

    <Theory, InlineData("RuleDo"), InlineData("RuleDoVip")>
    Public Sub Save_WritesTitlesAndRowsToTheChosenFile(ByVal edition As String)
        Using f As Form = Open(edition)
            ' CS0[0,1] spells cs00.com and cs01.com, and both go to list 1.
            Start(f, "CS0[0,1]")
            Assert.True(Until(Function() Rows(f, 1).Items.Count = 2))
            Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".csv"), proposed As String = ""
            ' The save dialog is modal, so this timer waits for a second open form, records the
            ' proposed name, types the temp path and clicks Save.
            Dim t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   Dim dlg As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x IsNot f)
                                   If dlg Is Nothing Then Exit Sub
                                   t.Stop()
                                   Dim name As ComboBox = All(dlg).OfType(Of ComboBox).First(Function(c) c.Text.EndsWith(".csv"))
                                   proposed = name.Text
                                   name.Text = path
                                   All(dlg).OfType(Of Button).First(Function(b) b.Text = "Save").PerformClick()
                               End Sub
            t.Start()
            ' Pressing NewBtn4 blocks in the dialog until the timer's click closes it.
            Press(Find(Of Control)(f, "NewBtn4"))
            ' The proposed name is the list's name plus ".csv", as SaveCsv builds it.
            Assert.Equal("已注册域名.csv", proposed)
            Assert.Equal({"序号,域名,查询结果,注册时间,更新时间,到期时间",
                "1,cs00.com,已被注册,1999-03-10T05:00:00Z,2025-02-11T10:12:40Z,2027-03-10T05:00:00Z",
                "2,cs01.com,已被注册,2001-07-22T04:00:00Z,2024-06-20T09:30:11Z,2026-07-22T04:00:00Z"}, IO.File.ReadAllLines(path))
        End Using
    End Sub

    <Theory, InlineData("RuleDo"), InlineData("RuleDoVip")>
    Public Sub Tags_AppendTheirTagOrClearThePattern(ByVal edition As String)
        Using f As Form = Open(edition)
            Dim box As Ctrls.MytextBox = Find(Of Ctrls.MytextBox)(f, "MytextBox1")
            Dim tag As Func(Of String, Control) = Function(t) Find(Of FlowLayoutPanel)(f, "LabBox").Controls.Cast(Of Control).First(Function(c) c.Text = t)
            ' A tag is appended to the end of the pattern.
            Press(tag("[数字]"))
            Assert.Equal("[CS,QH,IT,PC][数字][数字][数字]", box._text)
            ' The 快捷标签: label sits in the same panel but leaves the pattern unchanged.
            Press(tag("快捷标签:"))
            Assert.Equal("[CS,QH,IT,PC][数字][数字][数字]", box._text)
            ' [清除] empties the pattern, so the next tag starts it afresh.
            Press(tag("[清除]"))
            Assert.Equal("", box._text)
            Press(tag("[声母]"))
            Assert.Equal("[声母]", box._text)
        End Using
    End Sub

    <Theory, InlineData("RuleDo"), InlineData("RuleDoVip")>
    Public Sub Pause_HoldsTheRunUntilGoOn(ByVal edition As String)
        Using f As Form = Open(edition)
            ' [全部][数字] gives 36 × 10 = 360 names, enough for the run to still be going when
            ' paused.
            Dim btn As Ctrls.newBtn = Start(f, "[全部][数字]")
            Dim done As Func(Of Integer) = Function() Rows(f, 1).Items.Count + Rows(f, 2).Items.Count
            ' Pressing the running button pauses the run and relabels it 继续.
            Press(btn)
            Assert.Equal("继续", btn._MyLabelT)
            Until(Function() False, 0.5)
            Dim held As Integer = done()
            Until(Function() False, 0.5)
            ' The row count must not grow across half a second while paused.
            Assert.Equal(held, done())
            ' At most one lookup may finish after the pause: the one already under way.
            Assert.True(held <= 1, held.ToString())
            Press(btn)
            Assert.Equal("暂停", btn._MyLabelT)
            Assert.True(Until(Function() btn._MyLabelT = "开始", 60))
            ' After 继续, all 360 names end up in one list or the other.
            Assert.Equal(360, done())
        End Using
    End Sub

    <Theory, InlineData("RuleDo"), InlineData("RuleDoVip")>
    Public Sub End_StopsTheRunAfterTheCurrentLookup(ByVal edition As String)
        Using f As Form = Open(edition)
            Dim btn As Ctrls.newBtn = Start(f, "[全部][数字]")
            ' NewBtn3 ends the run, and the worker stops after its current lookup.
            Press(Find(Of Control)(f, "NewBtn3"))
            Assert.True(Until(Function() btn._MyLabelT = "开始"))
            Until(Function() False, 0.5)
            ' At most the lookup already under way gets listed.
            Assert.True(Rows(f, 1).Items.Count + Rows(f, 2).Items.Count <= 1)
        End Using
    End Sub

    <Theory, InlineData("RuleDo", "http://tools.example/client/reg.asp?free=1&domain=cs02.com"),
        InlineData("RuleDoVip", "http://tools.example/client/reg.asp?domain=cs02.com&userid=&password=")>
    Public Sub Register_OpensTheRegistrationPageForTheDomain(ByVal edition As String, ByVal url As String)
        Dim script As String = IO.Path.GetTempFileName(), opened As String = script & ".url"
        ' BROWSER names a script that writes its first argument to the .url file, so the test can
        ' read which address was opened.
        IO.File.WriteAllText(script, "echo ""$1"" > " & opened)
        Environment.SetEnvironmentVariable("BROWSER", "sh " & script)
        Using f As Form = Open(edition)
            ' CS02 has no brackets, so it spells the single name cs02.com, which lands in the free
            ' list.
            Start(f, "CS02")
            Assert.True(Until(Function() Rows(f, 2).Items.Count = 1))
            ' Cell 3 is the 立即注册 column, and the mouse-up is raised just inside it.
            Dim cell As Drawing.Rectangle = Rows(f, 2).Items(0).SubItems(3).Bounds
            Raise(Rows(f, 2), "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, cell.X + 5, cell.Y + 5, 0))
            ' The free edition's address carries free=1, while the VIP one adds the empty user id
            ' and password.
            Assert.True(Until(Function() IO.File.Exists(opened) AndAlso IO.File.ReadAllText(opened).Trim() = url))
        End Using
    End Sub

    <Fact>
    Public Sub ParameterFile_SetsTitleBannerAndRegistrationPage()
        Using f As Form = Open("RuleDo")
            Assert.True(Until(Function() f.Text = "域名批量生成查询(免费版)"))
            Assert.Equal("http://tools.example/client/ruledo.asp", Find(Of Ctrls.WebBox)(f, "WebBox1")._Url)
            ' RuleDo.PublicVale is the free edition's module, and its registration page differs
            ' from the VIP default.
            Assert.Equal("http://tools.example/client/reg.asp?free=1&domain=", RuleDo.PublicVale.DoReg_Page)
        End Using
    End Sub
End Class
