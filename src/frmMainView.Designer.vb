<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMainView
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lstYear As System.Windows.Forms.ListBox
    Friend WithEvents lstMonth As System.Windows.Forms.ListBox
    Friend WithEvents pic1 As System.Windows.Forms.PictureBox
    Friend WithEvents pic2 As System.Windows.Forms.PictureBox
    Friend WithEvents pic3 As System.Windows.Forms.PictureBox
    Friend WithEvents pic4 As System.Windows.Forms.PictureBox
    Friend WithEvents pic5 As System.Windows.Forms.PictureBox
    Friend WithEvents stb As System.Windows.Forms.StatusBar
    Friend WithEvents stbpanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stbpanel2 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stbpanel3 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents hsb As System.Windows.Forms.HScrollBar
    Friend WithEvents cmdMoveN1 As System.Windows.Forms.Button
    Friend WithEvents cmdMoveB1 As System.Windows.Forms.Button
    Friend WithEvents cmdMoveN5 As System.Windows.Forms.Button
    Friend WithEvents cmdMoveB5 As System.Windows.Forms.Button
    Friend WithEvents picUp As System.Windows.Forms.PictureBox
    Friend WithEvents mnu As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImport As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAllDelete As System.Windows.Forms.MenuItem
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents txt2 As System.Windows.Forms.TextBox
    Friend WithEvents txt3 As System.Windows.Forms.TextBox
    Friend WithEvents txt4 As System.Windows.Forms.TextBox
    Friend WithEvents txt5 As System.Windows.Forms.TextBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents cmdMoveB12 As System.Windows.Forms.Button
    Friend WithEvents cmdMoveN12 As System.Windows.Forms.Button
    Friend WithEvents cmdImport As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdGHidden As System.Windows.Forms.Button
    Friend WithEvents mnuHidden As System.Windows.Forms.MenuItem
    Friend WithEvents mnuShowHidden As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEnd As System.Windows.Forms.MenuItem
    Friend WithEvents cmnu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuCopy As System.Windows.Forms.MenuItem
    Friend WithEvents cmdUpGName As System.Windows.Forms.Button
    Friend WithEvents mnuMakePrev As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDeletePrev As System.Windows.Forms.MenuItem
    Friend WithEvents cmdUpView As System.Windows.Forms.Button
    Friend WithEvents mnuPrint As System.Windows.Forms.MenuItem
    Friend WithEvents mnuInfo As System.Windows.Forms.MenuItem
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Friend WithEvents mnuDeleteGroup As System.Windows.Forms.MenuItem
    Friend WithEvents lblCurrent As System.Windows.Forms.Label
    Friend WithEvents cmnuPathCopy As System.Windows.Forms.MenuItem
    Friend WithEvents lsvGroup As System.Windows.Forms.ListView
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMainView))
        Me.lstYear = New System.Windows.Forms.ListBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lsvGroup = New System.Windows.Forms.ListView
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lstMonth = New System.Windows.Forms.ListBox
        Me.pic1 = New System.Windows.Forms.PictureBox
        Me.cmnu = New System.Windows.Forms.ContextMenu
        Me.cmnuCopy = New System.Windows.Forms.MenuItem
        Me.cmnuPathCopy = New System.Windows.Forms.MenuItem
        Me.pic2 = New System.Windows.Forms.PictureBox
        Me.pic3 = New System.Windows.Forms.PictureBox
        Me.pic4 = New System.Windows.Forms.PictureBox
        Me.pic5 = New System.Windows.Forms.PictureBox
        Me.stb = New System.Windows.Forms.StatusBar
        Me.stbpanel1 = New System.Windows.Forms.StatusBarPanel
        Me.stbpanel2 = New System.Windows.Forms.StatusBarPanel
        Me.stbpanel3 = New System.Windows.Forms.StatusBarPanel
        Me.picUp = New System.Windows.Forms.PictureBox
        Me.hsb = New System.Windows.Forms.HScrollBar
        Me.cmdMoveN1 = New System.Windows.Forms.Button
        Me.cmdMoveB1 = New System.Windows.Forms.Button
        Me.cmdMoveN5 = New System.Windows.Forms.Button
        Me.cmdMoveB5 = New System.Windows.Forms.Button
        Me.mnu = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuInfo = New System.Windows.Forms.MenuItem
        Me.mnuPrint = New System.Windows.Forms.MenuItem
        Me.mnuEnd = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuHidden = New System.Windows.Forms.MenuItem
        Me.mnuShowHidden = New System.Windows.Forms.MenuItem
        Me.mnuMakePrev = New System.Windows.Forms.MenuItem
        Me.mnuDeletePrev = New System.Windows.Forms.MenuItem
        Me.mnuDeleteGroup = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.mnuImport = New System.Windows.Forms.MenuItem
        Me.mnuAllDelete = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.mnuHelp = New System.Windows.Forms.MenuItem
        Me.lbl1 = New System.Windows.Forms.Label
        Me.lbl2 = New System.Windows.Forms.Label
        Me.lbl3 = New System.Windows.Forms.Label
        Me.lbl4 = New System.Windows.Forms.Label
        Me.lbl5 = New System.Windows.Forms.Label
        Me.lblDate = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.txt1 = New System.Windows.Forms.TextBox
        Me.txt2 = New System.Windows.Forms.TextBox
        Me.txt3 = New System.Windows.Forms.TextBox
        Me.txt4 = New System.Windows.Forms.TextBox
        Me.txt5 = New System.Windows.Forms.TextBox
        Me.cmdMoveB12 = New System.Windows.Forms.Button
        Me.cmdMoveN12 = New System.Windows.Forms.Button
        Me.cmdImport = New System.Windows.Forms.Button
        Me.cmdGHidden = New System.Windows.Forms.Button
        Me.cmdUpGName = New System.Windows.Forms.Button
        Me.cmdUpView = New System.Windows.Forms.Button
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.lblCurrent = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        CType(Me.stbpanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stbpanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stbpanel3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lstYear
        '
        Me.lstYear.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstYear.ItemHeight = 16
        Me.lstYear.Location = New System.Drawing.Point(8, 40)
        Me.lstYear.Name = "lstYear"
        Me.lstYear.Size = New System.Drawing.Size(72, 100)
        Me.lstYear.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lsvGroup)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.lstMonth)
        Me.GroupBox1.Controls.Add(Me.lstYear)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(208, 432)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "グループを選択"
        '
        'lsvGroup
        '
        Me.lsvGroup.Location = New System.Drawing.Point(8, 168)
        Me.lsvGroup.Name = "lsvGroup"
        Me.lsvGroup.Size = New System.Drawing.Size(190, 250)
        Me.lsvGroup.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(40, 152)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(128, 16)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "日にちとグループ名"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(144, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 16)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "月"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(32, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 16)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "年"
        '
        'lstMonth
        '
        Me.lstMonth.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstMonth.ItemHeight = 16
        Me.lstMonth.Location = New System.Drawing.Point(128, 40)
        Me.lstMonth.Name = "lstMonth"
        Me.lstMonth.Size = New System.Drawing.Size(56, 100)
        Me.lstMonth.TabIndex = 1
        '
        'pic1
        '
        Me.pic1.BackColor = System.Drawing.Color.DarkGray
        Me.pic1.ContextMenu = Me.cmnu
        Me.pic1.Location = New System.Drawing.Point(224, 32)
        Me.pic1.Name = "pic1"
        Me.pic1.Size = New System.Drawing.Size(145, 130)
        Me.pic1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pic1.TabIndex = 2
        Me.pic1.TabStop = False
        '
        'cmnu
        '
        Me.cmnu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuCopy, Me.cmnuPathCopy})
        '
        'cmnuCopy
        '
        Me.cmnuCopy.Index = 0
        Me.cmnuCopy.Text = "画像をコピー"
        '
        'cmnuPathCopy
        '
        Me.cmnuPathCopy.Index = 1
        Me.cmnuPathCopy.Text = "パスをコピー"
        '
        'pic2
        '
        Me.pic2.BackColor = System.Drawing.Color.DarkGray
        Me.pic2.ContextMenu = Me.cmnu
        Me.pic2.Location = New System.Drawing.Point(384, 32)
        Me.pic2.Name = "pic2"
        Me.pic2.Size = New System.Drawing.Size(145, 130)
        Me.pic2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pic2.TabIndex = 3
        Me.pic2.TabStop = False
        '
        'pic3
        '
        Me.pic3.BackColor = System.Drawing.Color.DarkGray
        Me.pic3.ContextMenu = Me.cmnu
        Me.pic3.Location = New System.Drawing.Point(544, 32)
        Me.pic3.Name = "pic3"
        Me.pic3.Size = New System.Drawing.Size(145, 130)
        Me.pic3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pic3.TabIndex = 4
        Me.pic3.TabStop = False
        '
        'pic4
        '
        Me.pic4.BackColor = System.Drawing.Color.DarkGray
        Me.pic4.ContextMenu = Me.cmnu
        Me.pic4.Location = New System.Drawing.Point(704, 32)
        Me.pic4.Name = "pic4"
        Me.pic4.Size = New System.Drawing.Size(145, 130)
        Me.pic4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pic4.TabIndex = 5
        Me.pic4.TabStop = False
        '
        'pic5
        '
        Me.pic5.BackColor = System.Drawing.Color.DarkGray
        Me.pic5.ContextMenu = Me.cmnu
        Me.pic5.Location = New System.Drawing.Point(864, 32)
        Me.pic5.Name = "pic5"
        Me.pic5.Size = New System.Drawing.Size(145, 130)
        Me.pic5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pic5.TabIndex = 6
        Me.pic5.TabStop = False
        '
        'stb
        '
        Me.stb.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.stb.Location = New System.Drawing.Point(0, 715)
        Me.stb.Name = "stb"
        Me.stb.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stbpanel1, Me.stbpanel2, Me.stbpanel3})
        Me.stb.ShowPanels = True
        Me.stb.Size = New System.Drawing.Size(1028, 18)
        Me.stb.TabIndex = 7
        Me.stb.Text = "stb"
        '
        'stbpanel3
        '
        Me.stbpanel3.Width = 250
        '
        'picUp
        '
        Me.picUp.BackColor = System.Drawing.Color.DarkGray
        Me.picUp.ContextMenu = Me.cmnu
        Me.picUp.Location = New System.Drawing.Point(368, 320)
        Me.picUp.Name = "picUp"
        Me.picUp.Size = New System.Drawing.Size(480, 360)
        Me.picUp.TabIndex = 8
        Me.picUp.TabStop = False
        '
        'hsb
        '
        Me.hsb.LargeChange = 1
        Me.hsb.Location = New System.Drawing.Point(224, 264)
        Me.hsb.Maximum = 0
        Me.hsb.Name = "hsb"
        Me.hsb.Size = New System.Drawing.Size(784, 16)
        Me.hsb.TabIndex = 9
        '
        'cmdMoveN1
        '
        Me.cmdMoveN1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdMoveN1.Location = New System.Drawing.Point(672, 288)
        Me.cmdMoveN1.Name = "cmdMoveN1"
        Me.cmdMoveN1.Size = New System.Drawing.Size(96, 24)
        Me.cmdMoveN1.TabIndex = 10
        Me.cmdMoveN1.Text = ">"
        '
        'cmdMoveB1
        '
        Me.cmdMoveB1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdMoveB1.Location = New System.Drawing.Point(464, 288)
        Me.cmdMoveB1.Name = "cmdMoveB1"
        Me.cmdMoveB1.Size = New System.Drawing.Size(96, 24)
        Me.cmdMoveB1.TabIndex = 11
        Me.cmdMoveB1.Text = "<"
        '
        'cmdMoveN5
        '
        Me.cmdMoveN5.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdMoveN5.Location = New System.Drawing.Point(800, 288)
        Me.cmdMoveN5.Name = "cmdMoveN5"
        Me.cmdMoveN5.Size = New System.Drawing.Size(96, 24)
        Me.cmdMoveN5.TabIndex = 12
        Me.cmdMoveN5.Text = ">>"
        '
        'cmdMoveB5
        '
        Me.cmdMoveB5.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdMoveB5.Location = New System.Drawing.Point(336, 288)
        Me.cmdMoveB5.Name = "cmdMoveB5"
        Me.cmdMoveB5.Size = New System.Drawing.Size(96, 24)
        Me.cmdMoveB5.TabIndex = 13
        Me.cmdMoveB5.Text = "<<"
        '
        'mnu
        '
        Me.mnu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem2, Me.MenuItem3, Me.MenuItem4})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuInfo, Me.mnuPrint, Me.mnuEnd})
        Me.MenuItem1.Text = "ファイル(&F)"
        '
        'mnuInfo
        '
        Me.mnuInfo.Index = 0
        Me.mnuInfo.Text = "基本情報表示"
        '
        'mnuPrint
        '
        Me.mnuPrint.Index = 1
        Me.mnuPrint.Text = "印刷プログラム起動"
        '
        'mnuEnd
        '
        Me.mnuEnd.Index = 2
        Me.mnuEnd.Text = "プログラムを終了"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHidden, Me.mnuShowHidden, Me.mnuMakePrev, Me.mnuDeletePrev, Me.mnuDeleteGroup})
        Me.MenuItem2.Text = "グループ操作(&G)"
        '
        'mnuHidden
        '
        Me.mnuHidden.Index = 0
        Me.mnuHidden.Text = "非表示に設定"
        '
        'mnuShowHidden
        '
        Me.mnuShowHidden.Index = 1
        Me.mnuShowHidden.Text = "非表示グループの表示・解除"
        '
        'mnuMakePrev
        '
        Me.mnuMakePrev.Index = 2
        Me.mnuMakePrev.Text = "プレビュー画像作成"
        '
        'mnuDeletePrev
        '
        Me.mnuDeletePrev.Index = 3
        Me.mnuDeletePrev.Text = "プレビュー画像削除"
        '
        'mnuDeleteGroup
        '
        Me.mnuDeleteGroup.Index = 4
        Me.mnuDeleteGroup.Text = "ｸﾞﾙｰﾌﾟ削除"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 2
        Me.MenuItem3.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuImport, Me.mnuAllDelete})
        Me.MenuItem3.Text = "取込・削除(&T)"
        '
        'mnuImport
        '
        Me.mnuImport.Index = 0
        Me.mnuImport.Text = "取込"
        '
        'mnuAllDelete
        '
        Me.mnuAllDelete.Index = 1
        Me.mnuAllDelete.Text = "初期化"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 3
        Me.MenuItem4.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHelp})
        Me.MenuItem4.Text = "ヘルプ(&H)"
        '
        'mnuHelp
        '
        Me.mnuHelp.Index = 0
        Me.mnuHelp.Text = "ヘルプドキュメント表示"
        '
        'lbl1
        '
        Me.lbl1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl1.ForeColor = System.Drawing.Color.Black
        Me.lbl1.Location = New System.Drawing.Point(224, 160)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(144, 40)
        Me.lbl1.TabIndex = 14
        '
        'lbl2
        '
        Me.lbl2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl2.ForeColor = System.Drawing.Color.Black
        Me.lbl2.Location = New System.Drawing.Point(384, 160)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(144, 40)
        Me.lbl2.TabIndex = 15
        '
        'lbl3
        '
        Me.lbl3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl3.ForeColor = System.Drawing.Color.Black
        Me.lbl3.Location = New System.Drawing.Point(544, 160)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(144, 40)
        Me.lbl3.TabIndex = 16
        '
        'lbl4
        '
        Me.lbl4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl4.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl4.ForeColor = System.Drawing.Color.Black
        Me.lbl4.Location = New System.Drawing.Point(704, 160)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(144, 40)
        Me.lbl4.TabIndex = 17
        '
        'lbl5
        '
        Me.lbl5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl5.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl5.ForeColor = System.Drawing.Color.Black
        Me.lbl5.Location = New System.Drawing.Point(864, 160)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(144, 40)
        Me.lbl5.TabIndex = 18
        '
        'lblDate
        '
        Me.lblDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDate.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDate.Location = New System.Drawing.Point(224, 8)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(200, 20)
        Me.lblDate.TabIndex = 19
        Me.lblDate.Text = "Date"
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.White
        Me.lblTitle.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTitle.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.Blue
        Me.lblTitle.Location = New System.Drawing.Point(432, 8)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(472, 20)
        Me.lblTitle.TabIndex = 20
        Me.lblTitle.Text = "Title"
        '
        'txt1
        '
        Me.txt1.Location = New System.Drawing.Point(224, 200)
        Me.txt1.Multiline = True
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(144, 56)
        Me.txt1.TabIndex = 21
        Me.txt1.Text = ""
        '
        'txt2
        '
        Me.txt2.Location = New System.Drawing.Point(384, 200)
        Me.txt2.Multiline = True
        Me.txt2.Name = "txt2"
        Me.txt2.Size = New System.Drawing.Size(144, 56)
        Me.txt2.TabIndex = 22
        Me.txt2.Text = ""
        '
        'txt3
        '
        Me.txt3.Location = New System.Drawing.Point(544, 200)
        Me.txt3.Multiline = True
        Me.txt3.Name = "txt3"
        Me.txt3.Size = New System.Drawing.Size(144, 56)
        Me.txt3.TabIndex = 23
        Me.txt3.Text = ""
        '
        'txt4
        '
        Me.txt4.Location = New System.Drawing.Point(704, 200)
        Me.txt4.Multiline = True
        Me.txt4.Name = "txt4"
        Me.txt4.Size = New System.Drawing.Size(144, 56)
        Me.txt4.TabIndex = 24
        Me.txt4.Text = ""
        '
        'txt5
        '
        Me.txt5.Location = New System.Drawing.Point(864, 200)
        Me.txt5.Multiline = True
        Me.txt5.Name = "txt5"
        Me.txt5.Size = New System.Drawing.Size(144, 56)
        Me.txt5.TabIndex = 25
        Me.txt5.Text = ""
        '
        'cmdMoveB12
        '
        Me.cmdMoveB12.Location = New System.Drawing.Point(320, 320)
        Me.cmdMoveB12.Name = "cmdMoveB12"
        Me.cmdMoveB12.Size = New System.Drawing.Size(40, 352)
        Me.cmdMoveB12.TabIndex = 26
        Me.cmdMoveB12.Text = "<"
        '
        'cmdMoveN12
        '
        Me.cmdMoveN12.Location = New System.Drawing.Point(864, 328)
        Me.cmdMoveN12.Name = "cmdMoveN12"
        Me.cmdMoveN12.Size = New System.Drawing.Size(40, 344)
        Me.cmdMoveN12.TabIndex = 27
        Me.cmdMoveN12.Text = ">"
        '
        'cmdImport
        '
        Me.cmdImport.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdImport.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdImport.ForeColor = System.Drawing.Color.Blue
        Me.cmdImport.Location = New System.Drawing.Point(24, 608)
        Me.cmdImport.Name = "cmdImport"
        Me.cmdImport.Size = New System.Drawing.Size(184, 56)
        Me.cmdImport.TabIndex = 28
        Me.cmdImport.Text = "取込(&I)"
        '
        'cmdGHidden
        '
        Me.cmdGHidden.BackColor = System.Drawing.Color.Silver
        Me.cmdGHidden.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdGHidden.ForeColor = System.Drawing.Color.Red
        Me.cmdGHidden.Location = New System.Drawing.Point(24, 504)
        Me.cmdGHidden.Name = "cmdGHidden"
        Me.cmdGHidden.Size = New System.Drawing.Size(184, 32)
        Me.cmdGHidden.TabIndex = 29
        Me.cmdGHidden.Text = "グループを非表示にする"
        '
        'cmdUpGName
        '
        Me.cmdUpGName.BackColor = System.Drawing.Color.LightGray
        Me.cmdUpGName.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdUpGName.Location = New System.Drawing.Point(24, 448)
        Me.cmdUpGName.Name = "cmdUpGName"
        Me.cmdUpGName.Size = New System.Drawing.Size(184, 40)
        Me.cmdUpGName.TabIndex = 30
        Me.cmdUpGName.Text = "グループ名を変更"
        '
        'cmdUpView
        '
        Me.cmdUpView.BackgroundImage = CType(resources.GetObject("cmdUpView.BackgroundImage"), System.Drawing.Image)
        Me.cmdUpView.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdUpView.Location = New System.Drawing.Point(920, 488)
        Me.cmdUpView.Name = "cmdUpView"
        Me.cmdUpView.Size = New System.Drawing.Size(64, 48)
        Me.cmdUpView.TabIndex = 31
        Me.cmdUpView.Text = "Up View"
        '
        'cmdPrint
        '
        Me.cmdPrint.BackColor = System.Drawing.Color.White
        Me.cmdPrint.BackgroundImage = CType(resources.GetObject("cmdPrint.BackgroundImage"), System.Drawing.Image)
        Me.cmdPrint.Image = CType(resources.GetObject("cmdPrint.Image"), System.Drawing.Image)
        Me.cmdPrint.Location = New System.Drawing.Point(48, 552)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(56, 40)
        Me.cmdPrint.TabIndex = 32
        '
        'cmdHelp
        '
        Me.cmdHelp.BackColor = System.Drawing.Color.White
        Me.cmdHelp.Image = CType(resources.GetObject("cmdHelp.Image"), System.Drawing.Image)
        Me.cmdHelp.Location = New System.Drawing.Point(128, 552)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(56, 40)
        Me.cmdHelp.TabIndex = 33
        '
        'lblCurrent
        '
        Me.lblCurrent.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCurrent.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCurrent.Location = New System.Drawing.Point(584, 288)
        Me.lblCurrent.Name = "lblCurrent"
        Me.lblCurrent.Size = New System.Drawing.Size(64, 24)
        Me.lblCurrent.TabIndex = 34
        '
        'frmMainView
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(1028, 733)
        Me.Controls.Add(Me.lblCurrent)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.cmdUpView)
        Me.Controls.Add(Me.cmdUpGName)
        Me.Controls.Add(Me.cmdGHidden)
        Me.Controls.Add(Me.cmdImport)
        Me.Controls.Add(Me.cmdMoveN12)
        Me.Controls.Add(Me.cmdMoveB12)
        Me.Controls.Add(Me.txt5)
        Me.Controls.Add(Me.txt4)
        Me.Controls.Add(Me.txt3)
        Me.Controls.Add(Me.txt2)
        Me.Controls.Add(Me.txt1)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.lbl5)
        Me.Controls.Add(Me.lbl4)
        Me.Controls.Add(Me.lbl3)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.cmdMoveB5)
        Me.Controls.Add(Me.cmdMoveN5)
        Me.Controls.Add(Me.cmdMoveB1)
        Me.Controls.Add(Me.cmdMoveN1)
        Me.Controls.Add(Me.hsb)
        Me.Controls.Add(Me.picUp)
        Me.Controls.Add(Me.stb)
        Me.Controls.Add(Me.pic5)
        Me.Controls.Add(Me.pic4)
        Me.Controls.Add(Me.pic3)
        Me.Controls.Add(Me.pic2)
        Me.Controls.Add(Me.pic1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.mnu
        Me.Name = "frmMainView"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "写真ビューア"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.stbpanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stbpanel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stbpanel3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
