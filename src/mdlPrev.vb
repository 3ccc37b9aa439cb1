' Builds 480x360 JPEG previews in a preview folder beside the executable and removes them again.
' MakePreview takes a new number from the preview table, saves the file under that number, inserts
' the preview row and links the picture row through its path id. DeletePrev either clears every
' preview or only those of the selected group, deleting both files and rows and setting
' picture.previewid to NULL. Writes go through clsMyDb.ExecAuto with quotes doubled in embedded
' text.
Imports System
Imports System.IO
Imports System.Data.OleDb
Imports System.Drawing

Module mdlPrev
    ''' <summary>
    ''' Shared by MakePreview, InsertPreview and DeletePrev.
    ''' </summary>
    Dim clsdb As New clsMyDb
    '
    'プレビュー画像生成関数
    '引数：元画像のファイルパス
    '元画像(省略可)
    '戻り値:プレビューID
    '
    Public Function MakePreview(ByVal strPicPath As String, ByVal img As Image) As Integer
        'プレビューフォルダー生成
        If Not Directory.Exists(Application.StartupPath & "/preview") Then
            Directory.CreateDirectory(Application.StartupPath & "/preview")
        End If


        Dim old_file As FileStream
        Dim Graphics1 As Graphics
        Dim newImage As Image
        Dim oldImage As Image

        'プレビュー画像生成と保存
        Dim intPrevID As Integer = GetPicName()
        Dim strPicName As String = Application.StartupPath & "/preview/" & intPrevID & ".jpg"

        ' With no image passed, the file at strPicPath is decoded. If decoding fails, the stream
        ' is closed and the exception rethrown before anything is saved or inserted.
        If img Is Nothing Then
            old_file = New FileStream(strPicPath, FileMode.Open, FileAccess.Read)
            Try
                oldImage = Image.FromStream(old_file)
            Catch
                old_file.Close()
                Throw
            End Try
            newImage = New Bitmap(480, 360)
            Graphics1 = Graphics.FromImage(newImage)
            Graphics1.DrawImage(oldImage, 0, 0, 480, 360)
            oldImage.Dispose()
            'キャンバスに描画された画像をファイルに保存する
            newImage.Save(strPicName, System.Drawing.Imaging.ImageFormat.Jpeg)
            newImage.Dispose()
            Graphics1.Dispose()
            old_file.Close()
        ElseIf Not img Is Nothing Then
            ' The Bitmap constructor already scales img to 480x360. The passed image is disposed
            ' below, so the caller must not use it afterward.
            newImage = New Bitmap(img, 480, 360)
            Graphics1 = Graphics.FromImage(newImage)
            Graphics1.DrawImage(newImage, 0, 0, 480, 360)
            'キャンバスに描画された画像をファイルに保存する
            newImage.Save(strPicName, System.Drawing.Imaging.ImageFormat.Jpeg)
            newImage.Dispose()
            img.Dispose()
            Graphics1.Dispose()
        End If


        'DbにPREVIEWレコード挿入
        InsertPreview(intPrevID, strPicName)

        'PICTUREレコードにpreviewid挿入
        clsdb.ExecAuto("UPDATE picture SET previewid=" & intPrevID & " WHERE id='" & Replace(strPicPath, "'", "''") & "'")

        Return intPrevID
    End Function

    Private Function GetPicName() As Integer
        Dim oleCon As New OleDbConnection()
        Dim oleCmd As New OleDbCommand()
        Dim oleRet As OleDbDataReader
        Dim intMax As Integer
        'コネクションの設定
        oleCon.ConnectionString = g_strConStr
        oleCon.Open()
        oleCmd = oleCon.CreateCommand()
        'PREVIEW最大値のSQL文
        oleCmd.CommandText = "SELECT MAX(previewid)  FROM preview"
        oleRet = oleCmd.ExecuteReader
        oleRet.Read()

        'DBにデータがなかったとき
        If IsDBNull(oleRet(0)) Then
            intMax = 0
        Else
            intMax = CType(oleRet(0), Integer)
        End If

        oleRet.Close()
        oleCon.Close()

        Return intMax + 1
    End Function

    Private Sub InsertPreview(ByVal intPreviewid As Integer, ByVal strPreviewPath As String)
        clsdb.ExecAuto("INSERT INTO preview(previewid,previewpath) VALUES(" & intPreviewid & ",'" & Replace(strPreviewPath, "'", "''") & "')")
    End Sub

    '
    'プレビュー削除関数
    '
    Public Sub DeletePrev(ByVal strGroupName As String, ByVal strGroupDate As String)

        Dim clsdbw As New clsMyDb
        clsdb.SetConnectionString = g_strConStr
        clsdbw.SetConnectionString = g_strConStr

        ' The arguments only pick the branch. The group comes from g_strSelectDate and
        ' g_strSelectGName.
        Dim dtrA As OleDbDataReader

        'グループ未選択ならプレビューフォルダ中のJPG全削除
        If (strGroupName = "" And strGroupDate = "") Then

            ' Every preview row goes and picture.previewid is cleared, then the files.
            clsdbw.ExecAuto("DELETE FROM preview")
            ' Rows are removed before files. If the folder does not exist, the method returns with
            ' the database already cleared.
            clsdbw.ExecAuto("UPDATE picture SET previewid=NULL WHERE previewid IS NOT NULL")
            If Not Directory.Exists(Application.StartupPath & "/preview") Then
                Exit Sub
            End If

            Dim checkFiles() As String
            checkFiles = Directory.GetFiles(Application.StartupPath & "/preview", "*.jpg")

            ' An empty file list has UBound -1, so the loop body never runs.
            For i As Short = 0 To UBound(checkFiles)
                File.Delete(checkFiles(i))
            Next
        Else
            'dbからプレビュー情報取得
            dtrA = clsdb.ExecSelectAuto("SELECT pre.previewpath FROM picture pic LEFT OUTER JOIN preview pre ON pic.previewid = pre.previewid " & _
                "WHERE pic.groupid =(SELECT groupid FROM picgroup WHERE groupdate='" & Replace(g_strSelectDate, "'", "''") & "' AND groupname='" & Replace(g_strSelectGName, "'", "''") & "')" & _
                " AND pic.previewid IS NOT NULL ORDER BY pic.id")

            ' Each listed path removes its file and then its preview row. Writes go through clsdbw
            ' while dtrA is still open on clsdb.
            While dtrA.Read()
                File.Delete(dtrA(0))
                clsdbw.ExecAuto("DELETE FROM preview WHERE previewpath = '" & Replace(CStr(dtrA(0)), "'", "''") & "'")

            End While
            dtrA.Close()


            'プレビュー再設定
            clsdbw.ExecAuto("UPDATE picture SET previewid=NULL WHERE groupid =(SELECT groupid FROM picgroup WHERE groupdate='" & Replace(g_strSelectDate, "'", "''") & "' AND groupname='" & Replace(g_strSelectGName, "'", "''") & "')" & _
                " AND previewid IS NOT NULL")

            clsdb.CloseDb()
        End If

    End Sub
End Module
