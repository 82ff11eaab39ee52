<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.LabBox = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.MyComo1 = New Ctrls.MyComo()
        Me.NewBtn5 = New Ctrls.newBtn()
        Me.NewBtn4 = New Ctrls.newBtn()
        Me.NewBtn3 = New Ctrls.newBtn()
        Me.NewBtn1 = New Ctrls.newBtn()
        Me.MytextBox1 = New Ctrls.MytextBox()
        Me.NewListView1 = New Ctrls.NewListView()
        Me.NewListView2 = New Ctrls.NewListView()
        Me.WebBox1 = New Ctrls.WebBox()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(19, 146)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.NewListView1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.NewListView2)
        Me.SplitContainer1.Size = New System.Drawing.Size(1028, 394)
        Me.SplitContainer1.SplitterDistance = 622
        Me.SplitContainer1.SplitterWidth = 10
        Me.SplitContainer1.TabIndex = 0
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Image = My.Resources.FrameTop
        Me.PictureBox1.Location = New System.Drawing.Point(9, 130)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(1052, 4)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'LabBox
        '
        Me.LabBox.Location = New System.Drawing.Point(15, 95)
        Me.LabBox.Name = "LabBox"
        Me.LabBox.Size = New System.Drawing.Size(333, 27)
        Me.LabBox.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Location = New System.Drawing.Point(354, 97)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(297, 23)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "进度：已查询0条，已注册0个，未注册0个"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MyComo1
        '
        Me.MyComo1._CmList = "COM,NET,ORG,INFO,US,RU,HK,XXX"
        Me.MyComo1._MaxHi = "480"
        Me.MyComo1._selDo = ".COM"
        Me.MyComo1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MyComo1.Location = New System.Drawing.Point(873, 56)
        Me.MyComo1.Name = "MyComo1"
        Me.MyComo1.Size = New System.Drawing.Size(174, 33)
        Me.MyComo1.TabIndex = 4
        '
        'NewBtn5
        '
        Me.NewBtn5._bIco = CType(resources.GetObject("NewBtn5._bIco"), System.Drawing.Image)
        Me.NewBtn5._MyLabelT = "保存未注册域名"
        Me.NewBtn5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NewBtn5.BackColor = System.Drawing.Color.White
        Me.NewBtn5.BackgroundImage = CType(resources.GetObject("NewBtn5.BackgroundImage"), System.Drawing.Image)
        Me.NewBtn5.Location = New System.Drawing.Point(917, 90)
        Me.NewBtn5.Name = "NewBtn5"
        Me.NewBtn5.Size = New System.Drawing.Size(136, 38)
        Me.NewBtn5.TabIndex = 9
        '
        'NewBtn4
        '
        Me.NewBtn4._bIco = CType(resources.GetObject("NewBtn4._bIco"), System.Drawing.Image)
        Me.NewBtn4._MyLabelT = "保存已注册域名"
        Me.NewBtn4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NewBtn4.BackColor = System.Drawing.Color.White
        Me.NewBtn4.BackgroundImage = CType(resources.GetObject("NewBtn4.BackgroundImage"), System.Drawing.Image)
        Me.NewBtn4.Location = New System.Drawing.Point(787, 90)
        Me.NewBtn4.Name = "NewBtn4"
        Me.NewBtn4.Size = New System.Drawing.Size(136, 38)
        Me.NewBtn4.TabIndex = 8
        '
        'NewBtn3
        '
        Me.NewBtn3._bIco = My.Resources.square_shape_icon_32
        Me.NewBtn3._MyLabelT = "结束"
        Me.NewBtn3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NewBtn3.BackColor = System.Drawing.Color.White
        Me.NewBtn3.BackgroundImage = CType(resources.GetObject("NewBtn3.BackgroundImage"), System.Drawing.Image)
        Me.NewBtn3.Location = New System.Drawing.Point(722, 90)
        Me.NewBtn3.Name = "NewBtn3"
        Me.NewBtn3.Size = New System.Drawing.Size(71, 38)
        Me.NewBtn3.TabIndex = 7
        '
        'NewBtn1
        '
        Me.NewBtn1._bIco = My.Resources.playback_play_icon_32
        Me.NewBtn1._MyLabelT = "开始"
        Me.NewBtn1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NewBtn1.BackColor = System.Drawing.Color.White
        Me.NewBtn1.BackgroundImage = CType(resources.GetObject("NewBtn1.BackgroundImage"), System.Drawing.Image)
        Me.NewBtn1.Location = New System.Drawing.Point(657, 90)
        Me.NewBtn1.Name = "NewBtn1"
        Me.NewBtn1.Size = New System.Drawing.Size(71, 38)
        Me.NewBtn1.TabIndex = 5
        '
        'MytextBox1
        '
        Me.MytextBox1._bIco = CType(resources.GetObject("MytextBox1._bIco"), System.Drawing.Image)
        Me.MytextBox1._borderColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.MytextBox1._dText = "测试"
        Me.MytextBox1._passWord = False
        Me.MytextBox1._ShowIco = False
        Me.MytextBox1._text = ""
        Me.MytextBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MytextBox1.BackColor = System.Drawing.Color.White
        Me.MytextBox1.BackgroundImage = CType(resources.GetObject("MytextBox1.BackgroundImage"), System.Drawing.Image)
        Me.MytextBox1.Location = New System.Drawing.Point(15, 58)
        Me.MytextBox1.MinimumSize = New System.Drawing.Size(100, 18)
        Me.MytextBox1.Name = "MytextBox1"
        Me.MytextBox1.Size = New System.Drawing.Size(852, 31)
        Me.MytextBox1.TabIndex = 2
        '
        'NewListView1
        '
        Me.NewListView1._BoderColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.NewListView1._IsSel = False
        Me.NewListView1._WiList = New String(-1) {}
        Me.NewListView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NewListView1.Location = New System.Drawing.Point(0, 0)
        Me.NewListView1.Name = "NewListView1"
        Me.NewListView1.Size = New System.Drawing.Size(622, 394)
        Me.NewListView1.TabIndex = 0
        '
        'NewListView2
        '
        Me.NewListView2._BoderColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.NewListView2._IsSel = False
        Me.NewListView2._WiList = New String(-1) {}
        Me.NewListView2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NewListView2.Location = New System.Drawing.Point(0, 0)
        Me.NewListView2.Name = "NewListView2"
        Me.NewListView2.Size = New System.Drawing.Size(396, 394)
        Me.NewListView2.TabIndex = 0
        '
        'WebBox1
        '
        Me.WebBox1._BoderColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.WebBox1._NewWindow = True
        Me.WebBox1._ShowBar = False
        Me.WebBox1._Url = "http://tools.example/client/ruledoall.asp"
        Me.WebBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WebBox1.Location = New System.Drawing.Point(19, 553)
        Me.WebBox1.Name = "WebBox1"
        Me.WebBox1.Size = New System.Drawing.Size(1028, 25)
        Me.WebBox1.TabIndex = 13
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1070, 599)
        Me.Controls.Add(Me.WebBox1)
        Me.Controls.Add(Me.MyComo1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.NewBtn5)
        Me.Controls.Add(Me.NewBtn4)
        Me.Controls.Add(Me.NewBtn3)
        Me.Controls.Add(Me.NewBtn1)
        Me.Controls.Add(Me.LabBox)
        Me.Controls.Add(Me.MytextBox1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "MainForm"
        Me.Text = "星河工具-域名批量生成查询(VIP版)-您的支持我的动力"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents MytextBox1 As Ctrls.MytextBox
    Friend WithEvents LabBox As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents MyComo1 As Ctrls.MyComo
    Friend WithEvents NewBtn1 As Ctrls.newBtn
    Friend WithEvents NewBtn3 As Ctrls.newBtn
    Friend WithEvents NewBtn4 As Ctrls.newBtn
    Friend WithEvents NewBtn5 As Ctrls.newBtn
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents NewListView1 As Ctrls.NewListView
    Friend WithEvents NewListView2 As Ctrls.NewListView
    Friend WithEvents WebBox1 As Ctrls.WebBox
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader

End Class
