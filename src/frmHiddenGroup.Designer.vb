Partial Public Class frmHiddenGroup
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

    Friend WithEvents lstHidden As System.Windows.Forms.ListBox
    Friend WithEvents cmdKaijo As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmHiddenGroup))
        Me.lstHidden = New System.Windows.Forms.ListBox()
        Me.cmdKaijo = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lstHidden
        '
        Me.lstHidden.ItemHeight = 12
        Me.lstHidden.Location = New System.Drawing.Point(16, 40)
        Me.lstHidden.Name = "lstHidden"
        Me.lstHidden.Size = New System.Drawing.Size(264, 160)
        Me.lstHidden.TabIndex = 0
        '
        'cmdKaijo
        '
        Me.cmdKaijo.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdKaijo.Location = New System.Drawing.Point(88, 208)
        Me.cmdKaijo.Name = "cmdKaijo"
        Me.cmdKaijo.Size = New System.Drawing.Size(104, 32)
        Me.cmdKaijo.TabIndex = 1
        Me.cmdKaijo.Text = "解除"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(24, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(224, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "現在非表示設定されているグループ名"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(200, 248)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(80, 24)
        Me.cmdClose.TabIndex = 3
        Me.cmdClose.Text = "閉じる"
        '
        'frmHiddenGroup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(292, 285)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdKaijo)
        Me.Controls.Add(Me.lstHidden)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmHiddenGroup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "非表示グループ 表示・解除"
        Me.ResumeLayout(False)

    End Sub

End Class
