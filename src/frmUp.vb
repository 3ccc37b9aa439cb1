' A form that shows one picture of the selected group at a time, stretched to a size picked from a
' list. On load it fills the size list, restores the last size from pictureview.ini, sets the
' scroll bar range from the picture count and shows the picture at g_intDbClickIdx. Each scroll
' bar move queries the group again and draws the picture at the new position. The two menu items
' put the shown picture or its path on the clipboard, both reading strFilePathName, which only
' DispPic sets.
Imports System
Imports System.IO
Imports System.Data.OleDb

Public Class frmUp

    ''' <summary>
    ''' Count from clsdb.GetPicCnt. It gives the scroll bar's upper bound and the total shown in
    ''' lblCurrent.
    ''' </summary>
    Private intPicCnt As Int16
    ''' <summary>
    ''' Path of the picture last shown. It is read from the first column of the query, which is
    ''' picture.id.
    ''' </summary>
    Private strFilePathName As String
    Private clsdb As clsMyDb

    Public Sub New()
        MyBase.New()

        'この呼び出しはWindows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化処理を追加します。

    End Sub

    Private Sub frmUp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strBuf As String
        clsdb = New clsMyDb

        'コンボボックスにデータセット
        cmbSize.Items.Add("1 : 320 X 240")
        cmbSize.Items.Add("2 : 640 X 480")
        cmbSize.Items.Add("3 : 800 X 600")
        cmbSize.Items.Add("4 : 960 X 720")

        ' The saved value is the 1-based number at the start of a list item. So "3" selects index
        ' 2 (800 X 600), and no saved value selects index 1 (640 X 480). Setting SelectedIndex
        ' raises SelectedIndexChanged, which applies the size and writes it back.
        strBuf = ReadIni("UpViewSize", Application.StartupPath & "\pictureview.ini")
        If strBuf = "" Then
            cmbSize.SelectedIndex = 1
        Else
            cmbSize.SelectedIndex = CType(strBuf, Integer) - 1
        End If

        intPicCnt = clsdb.GetPicCnt

        hsb.Minimum = 0
        ' Maximum is the count minus one, so scroll values are 0-based positions in the pic.id
        ' order that DispPic walks.
        hsb.Maximum = intPicCnt - 1
        ' If this changes the value, ValueChanged already calls DispPic, and the call below draws
        ' the same picture again.
        hsb.Value = g_intDbClickIdx

        DispPic(g_intDbClickIdx)
    End Sub

    'ピクチャーボックスに画像表示
    Private Sub DispPic(ByVal intCurrentIdx As Int16)
        Dim oleCon As New OleDbConnection()
        Dim oleCmd As New OleDbCommand()
        Dim oleRet As OleDbDataReader

        Dim old_file As System.IO.FileStream
        Dim Graphics1 As Graphics
        Dim old_image As Image

        Dim i As Int16

        'コネクションの設定
        oleCon.ConnectionString = g_strConStr
        oleCon.Open()
        oleCmd = oleCon.CreateCommand()

        'PICTUREテーブル選択SQL文
        oleCmd.CommandText = "SELECT pic.id FROM picture pic LEFT OUTER JOIN preview pre ON pic.previewid = pre.previewid " & _
                "WHERE pic.groupid =(SELECT groupid FROM picgroup WHERE groupdate=? AND groupname=?)" & _
                " ORDER BY pic.id"
        ' OLE DB binds ? markers by order, not by name.
        oleCmd.Parameters.AddWithValue("@groupdate", g_strSelectDate & "")
        oleCmd.Parameters.AddWithValue("@groupname", g_strSelectGName)

        oleRet = oleCmd.ExecuteReader

        'データベース画像格納先まで読み直し
        For i = 0 To intCurrentIdx
            oleRet.Read()
        Next

        ' Failures are shown in a message box rather than thrown. These include no current row and
        ' a file that cannot be opened or decoded. Execution then continues, so the reader and
        ' connection below are still closed.
        Try
            strFilePathName = oleRet(0)
            'ピクチャーボックスに画像描画処理
            old_file = New System.IO.FileStream(strFilePathName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
            ' Always rendered at 480x360; picV stretches it to the size chosen in cmbSize. The
            ' previous render and the decoded file are released once they are no longer shown.
            If Not picV.Image Is Nothing Then picV.Image.Dispose()
            picV.Image = New Bitmap(480, 360)
            Graphics1 = Graphics.FromImage(picV.Image)
            old_image = Image.FromStream(old_file)
            Graphics1.DrawImage(old_image, 0, 0, 480, 360)
            old_image.Dispose()
            Graphics1.Dispose()
            old_file.Close()
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Exclamation, "Error")
        End Try


        oleRet.Close()
        oleCon.Close()

        ' For example, index 2 of 10 pictures shows "3/10".
        lblCurrent.Text = CType(i, String) & "/" & CType(intPicCnt, String)
    End Sub

    'スクロールバー変更処理
    Private Sub hsb_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles hsb.ValueChanged
        DispPic(hsb.Value)
    End Sub

    'サイズ変更
    Private Sub SetSize(ByVal intSizeIdx As Int16)
        ' Only 1 to 4 are handled, matching the list items. Any other value leaves the size and
        ' the ini file unchanged.
        Select Case intSizeIdx
            Case 1
                picV.Width = 320
                picV.Height = 240
                WriteIni("UpViewSize", "1", Application.StartupPath & "\pictureview.ini")
            Case 2
                picV.Width = 640
                picV.Height = 480
                WriteIni("UpViewSize", "2", Application.StartupPath & "\pictureview.ini")
            Case 3
                picV.Width = 800
                picV.Height = 600
                WriteIni("UpViewSize", "3", Application.StartupPath & "\pictureview.ini")
            Case 4
                picV.Width = 960
                picV.Height = 720
                WriteIni("UpViewSize", "4", Application.StartupPath & "\pictureview.ini")
        End Select
    End Sub

    'サイズコンボボックス変更
    Private Sub cmbSize_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSize.SelectedIndexChanged
        ' Only the first character of the item text is used, the digit before " : ". So "4 : 960 X
        ' 720" gives 4.
        Dim int16Sel As Int16 = CType(CType(cmbSize.SelectedItem, String).Substring(0, 1), Int16)
        SetSize(int16Sel)
    End Sub

    Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
        Dim imgs As Image
        Dim fs As FileStream

        ' Copies the original file at full size, not the 480x360 render. It goes onto the
        ' clipboard at once, so the file can be closed after.
        fs = New FileStream(strFilePathName, FileMode.Open, FileAccess.Read)
        imgs = Image.FromStream(fs, True)

        ' Passing True asks that the image stay on the clipboard after the application exits.
        Clipboard.SetDataObject(imgs, True)
        fs.Close()
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        ' Puts the file path on the clipboard as text.
        Clipboard.SetDataObject(strFilePathName)
    End Sub
End Class
