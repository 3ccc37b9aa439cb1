' When the form loads, fills its labels with database counts of groups, pictures, previews and
' hidden groups, plus the number of .jpg files in the preview folder beside the program.
Option Strict Off
Option Explicit On 
Partial Public Class frmInfo
    Dim clsdb As clsMyDb

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    Private Sub frmInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The database object is created here, so other code in this form can use it only after
        ' Load has run.
        clsdb = New clsMyDb
        '初期宣言
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        '総グループ数
        Me.lblGCnt.Text = clsdb.GetCount("picgroup", "", "") & "ｸﾞﾙｰﾌﾟ"
        '総画像数
        Me.lblPicCnt.Text = clsdb.GetCount("picture", "", "") & "枚"
        'ﾌﾟﾚﾋﾞｭｰ総数（DB)
        Me.lblPreDbCnt.Text = clsdb.GetCount("preview", "", "") & "枚"
        '非表示グループ数
        Me.lblHiddenCnt.Text = clsdb.GetCount("picgroup", "hidden_flag", "1") & "ｸﾞﾙｰﾌﾟ"
        'プレビュー画像数（実ファイル）
        If IO.Directory.Exists(Application.StartupPath & "/preview") = True Then
            ' UBound of the file array plus one is its length, so an empty folder gives -1 + 1 =
            ' 0.
            Me.lblPreFileCnt.Text = UBound(IO.Directory.GetFiles(Application.StartupPath & "\preview", "*.jpg")) + 1 & "枚"
        Else
            ' With Option Strict Off, the integer 0 becomes the text "0", without the unit suffix.
            Me.lblPreFileCnt.Text = 0
        End If

    End Sub

End Class
