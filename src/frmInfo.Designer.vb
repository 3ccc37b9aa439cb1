Option Strict Off
Option Explicit On 
Partial Public Class frmInfo
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblGCnt As System.Windows.Forms.Label
    Friend WithEvents lblPicCnt As System.Windows.Forms.Label
    Friend WithEvents lblPreDbCnt As System.Windows.Forms.Label
    Friend WithEvents lblPreFileCnt As System.Windows.Forms.Label
    Friend WithEvents lblHiddenCnt As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmInfo))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblGCnt = New System.Windows.Forms.Label()
        Me.lblPicCnt = New System.Windows.Forms.Label()
        Me.lblPreDbCnt = New System.Windows.Forms.Label()
        Me.lblPreFileCnt = New System.Windows.Forms.Label()
        Me.lblHiddenCnt = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Location = New System.Drawing.Point(8, 96)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "総画像数"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Location = New System.Drawing.Point(8, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(112, 24)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "総グループ数"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Location = New System.Drawing.Point(8, 136)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(160, 24)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "ﾌﾟﾚﾋﾞｭｰ画像数（ﾃﾞｰﾀﾍﾞｰｽ）"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Location = New System.Drawing.Point(8, 176)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(160, 24)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "ﾌﾟﾚﾋﾞｭｰ画像数(ファイル数)"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Location = New System.Drawing.Point(8, 56)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(160, 24)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "非表示グループ数"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblGCnt
        '
        Me.lblGCnt.BackColor = System.Drawing.SystemColors.Control
        Me.lblGCnt.Location = New System.Drawing.Point(168, 16)
        Me.lblGCnt.Name = "lblGCnt"
        Me.lblGCnt.Size = New System.Drawing.Size(56, 24)
        Me.lblGCnt.TabIndex = 5
        Me.lblGCnt.Text = "総グループ数"
        Me.lblGCnt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPicCnt
        '
        Me.lblPicCnt.BackColor = System.Drawing.SystemColors.Control
        Me.lblPicCnt.Location = New System.Drawing.Point(168, 96)
        Me.lblPicCnt.Name = "lblPicCnt"
        Me.lblPicCnt.Size = New System.Drawing.Size(56, 24)
        Me.lblPicCnt.TabIndex = 6
        Me.lblPicCnt.Text = "総画像数"
        Me.lblPicCnt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPreDbCnt
        '
        Me.lblPreDbCnt.BackColor = System.Drawing.SystemColors.Control
        Me.lblPreDbCnt.Location = New System.Drawing.Point(168, 136)
        Me.lblPreDbCnt.Name = "lblPreDbCnt"
        Me.lblPreDbCnt.Size = New System.Drawing.Size(56, 24)
        Me.lblPreDbCnt.TabIndex = 7
        Me.lblPreDbCnt.Text = "ﾌﾟﾚﾋﾞｭｰ画像数（ﾃﾞｰﾀﾍﾞｰｽ）"
        Me.lblPreDbCnt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPreFileCnt
        '
        Me.lblPreFileCnt.BackColor = System.Drawing.SystemColors.Control
        Me.lblPreFileCnt.Location = New System.Drawing.Point(168, 176)
        Me.lblPreFileCnt.Name = "lblPreFileCnt"
        Me.lblPreFileCnt.Size = New System.Drawing.Size(56, 24)
        Me.lblPreFileCnt.TabIndex = 8
        Me.lblPreFileCnt.Text = "ﾌﾟﾚﾋﾞｭｰ画像数(ファイル数)"
        Me.lblPreFileCnt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHiddenCnt
        '
        Me.lblHiddenCnt.BackColor = System.Drawing.SystemColors.Control
        Me.lblHiddenCnt.Location = New System.Drawing.Point(168, 56)
        Me.lblHiddenCnt.Name = "lblHiddenCnt"
        Me.lblHiddenCnt.Size = New System.Drawing.Size(56, 24)
        Me.lblHiddenCnt.TabIndex = 9
        Me.lblHiddenCnt.Text = "非表示グループ数"
        Me.lblHiddenCnt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmInfo
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(292, 273)
        Me.Controls.Add(Me.lblHiddenCnt)
        Me.Controls.Add(Me.lblPreFileCnt)
        Me.Controls.Add(Me.lblPreDbCnt)
        Me.Controls.Add(Me.lblPicCnt)
        Me.Controls.Add(Me.lblGCnt)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInfo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "写真閲覧-基本情報表示"
        Me.ResumeLayout(False)

    End Sub

End Class
