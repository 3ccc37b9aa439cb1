' Imports JPEG images from a chosen folder into the picture database, either as one group per
' dated subfolder or as a single group with a user-given name and date. Load fills the controls
' and restores the last folder; the Import button locks the form, dispatches on the selected
' method, and unlocks it when done. The blnCancel flag is shared with the Cancel button, and
' Application.DoEvents inside the loops is what lets that click be handled mid-import. Each file
' is added as a picture row only when clsDb.DataExist returns True for its path. The picture's id
' is its full path, and its group id is the folder's full path.
Imports System.IO

Public Class frmImport

    Private clsDb As clsMyDb
    ''' <summary>
    ''' Set by cmdCancel_Click and polled after each file in the import and counting loops; cleared
    ''' only at the start of import and import2.
    ''' </summary>
    Private blnCancel As Boolean = False

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

#Region "初期処理"
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        clsDb = New clsMyDb
        ' g_strConStr must be set before this form loads, since every later DataExist and ExecAuto
        ' call goes through this instance.
        clsDb.SetConnectionString = g_strConStr
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        Me.cmbMonth.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cmbDate.DropDownStyle = ComboBoxStyle.DropDownList

        SetCmb()        'コンボ設定

        '取り込み方法設定
        Me.lstMethod.Items.Add("一括インポート") 'グループ単位・サブディレクトリ単位（年月は自動設定)
        Me.lstMethod.Items.Add("１グループインポート") '固定（年月は指定）

        '前回のフォルダ設定
        Me.txtFolder.Text = ReadIni("Import", Application.StartupPath & "\pictureview.ini")

        ' Selecting item 0 raises SelectedIndexChanged, so chkControl runs here and starts the
        ' date and name fields disabled.
        Me.lstMethod.SetSelected(0, True)

        ' Puts the form in its idle state, in which Cancel is disabled until an import begins.
        ConrolEnable(False)
    End Sub

#End Region

#Region "フォルダ選択処理"
    Private Sub cmdFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFolder.Click
        Dim strFolder As String
        '-----
        strFolder = strGetFolder()
        ' strGetFolder returns Nothing when the dialog is dismissed, and Nothing compares equal to
        ' "" in VB, so a cancelled dialog leaves the textbox unchanged.
        If strFolder = "" Then
            Exit Sub
        End If
        Me.txtFolder.Text = strFolder
    End Sub

    Private Function strGetFolder() As String
        Dim dlg As FolderBrowserDialog
        '---
        dlg = New FolderBrowserDialog
        dlg.Description = "画像が格納されているフォルダを指定してください。"
        ' Starts browsing at the current folder when it still exists, otherwise at the program's
        ' folder under the Desktop root.
        If Directory.Exists(Me.txtFolder.Text) Then
            dlg.SelectedPath = Me.txtFolder.Text
            dlg.RootFolder = Environment.SpecialFolder.MyComputer
        Else
            dlg.RootFolder = Environment.SpecialFolder.Desktop
            dlg.SelectedPath = Application.StartupPath
        End If
        dlg.ShowNewFolderButton = False
        If dlg.ShowDialog(Me) = DialogResult.OK Then
            Return dlg.SelectedPath
        End If
    End Function
#End Region

#Region "取り込み制御"
    Private Sub lstMethod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstMethod.SelectedIndexChanged
        chkControl()
    End Sub
    Private Sub chkControl()
        ' Any state other than the bulk item, including no selection, enables the manual year,
        ' month, day and name fields.
        If Me.lstMethod.SelectedItem <> "一括インポート" Then
            Me.txtYear.Enabled = True
            Me.cmbMonth.Enabled = True
            Me.cmbDate.Enabled = True
            Me.txtGroupName.Enabled = True
        Else
            Me.txtYear.Enabled = False
            Me.cmbMonth.Enabled = False
            Me.cmbDate.Enabled = False
            Me.txtGroupName.Enabled = False
        End If
    End Sub
#End Region

#Region "取り込み処理"
    Private Sub cmdImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImport.Click
        ' Directory.Exists is False for "" as well, so the first test only makes the intent
        ' explicit.
        If Me.txtFolder.Text = "" Or Not Directory.Exists(Me.txtFolder.Text) Then
            MsgBox("フォルダが不適切です。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "エラー")
            Exit Sub
        End If

        ConrolEnable(True)

        ' Dispatches on the item text. Renaming an item in Form1_Load means changing it here too.
        ' A file that can't be read stops the import with a message, and the buttons come back.
        Try
            Select Case lstMethod.SelectedItem
                Case "一括インポート"
                    Call import()
                Case "１グループインポート"
                    Call import2()
            End Select
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "エラー")
        End Try

        ' The buttons are restored here whether the import finished, was cancelled or threw.
        ConrolEnable(False)

        Me.lblMessage.Text = "インポート処理"
        Me.Refresh()

    End Sub

#Region "一括インポート処理"
    '一括インポート処理
    '指定フォルダ配下のすべて（サブフォルダも含む）の画像を取り込む
    '※ＤＢに登録されているものはスキップ
    Private Sub import()
        Dim fs As FileStream
        Dim img As Image
        Dim lngHeight, lngWidth As Integer
        Dim intPicCnt, intImportCnt As Integer

        Dim strCheck_DirNm As String
        Dim strFileIDs() As String

        Dim intCntA, intCntB As Integer
        Dim strDirIDs() As String

        '取り込み先の取得及びプログレスバー初期設定
        Me.lblMessage.Text = "取り込み中（調査中）"
        Me.Refresh()

        'INIファイル書き込み
        If Me.chkDefault.Checked Then
            WriteIni("Import", Me.txtFolder.Text, Application.StartupPath & "\pictureview.ini")
        End If

        ' Cleared before counting, and not again before the import loop, so a Cancel pressed
        ' during GetImportCnt also ends the loop below at its first check.
        blnCancel = False
        '取り込む写真の総数を取得！
        intPicCnt = GetImportCnt()

        ' This early exit also guarantees intPicCnt is non-zero for the percentage division
        ' further down.
        If intPicCnt = 0 Then
            MsgBox("取り込める画像はありません。", MsgBoxStyle.Information, "確認")
            Exit Sub
        End If

        ' The maximum comes from GetImportCnt, which applies the same dated-folder and DataExist
        ' tests as the loop below, so each increment of pgb.Value corresponds to one counted file.
        pgb.Maximum = intPicCnt
        pgb.Minimum = 0
        pgb.Value = 0

        intImportCnt = 0

        ' Only the immediate subfolders are scanned, and .jpg files lying directly in the chosen
        ' folder are not imported by this method.
        strDirIDs = Directory.GetDirectories(Me.txtFolder.Text)
        For intCntB = 0 To UBound(strDirIDs)
            ' Takes the last path segment after the final \ or /, e.g. "C:\pics\2004-05-01" gives
            ' "2004-05-01", which IsDate then tests.
            strCheck_DirNm = strDirIDs(intCntB).Substring(strDirIDs(intCntB).LastIndexOfAny(New Char() {"\"c, "/"c}) + 1)
            If IsDate(strCheck_DirNm) Then
                'ファイル一覧に追加
                'まずは、対象とするグループで存在しない場合は、新規に追加
                If clsDb.DataExist("picgroup", "groupid", strDirIDs(intCntB)) Then
                    'グループの新規追加
                    clsDb.ExecAuto("INSERT INTO picgroup(groupid,groupname,groupdate,hidden_flag) VALUES('" & Replace(strDirIDs(intCntB), "'", "''") & "','" & Replace(strCheck_DirNm, "'", "''") & "','" & Replace(strCheck_DirNm.Substring(0, 8), "'", "''") & "',0)")
                End If

                ' 画像ファイルそれぞれに対して実行！
                strFileIDs = Directory.GetFiles(strDirIDs(intCntB), "*.jpg")
                ' Replace doubles each single quote so that paths and names can be embedded in the
                ' SQL string literals.
                For intCntA = 0 To UBound(strFileIDs)
                    'まずは存在チェック
                    If clsDb.DataExist("picture", "id", strFileIDs(intCntA)) Then
                        '１．ファイルの高さ・幅の取得
                        ' The stream stays open while img is in use, as an Image from FromStream
                        ' needs it.
                        fs = New FileStream(strFileIDs(intCntA), FileMode.Open, FileAccess.Read)
                        Try
                            img = Image.FromStream(fs)            'Webとかでも使える
                        Catch
                            fs.Close()
                            Throw
                        End Try
                        lngHeight = img.Height
                        lngWidth = img.Width

                        '２．DBに登録
                        clsDb.ExecAuto("INSERT INTO picture VALUES('" & Replace(strFileIDs(intCntA), "'", "''") & "',NULL," & lngWidth & "," & lngHeight & ",0,NULL,'" & Replace(strDirIDs(intCntB), "'", "''") & "')")

                        '３－１．プレビュー作成
                        If Me.chkMakePrev.Checked Then
                            ' In this method the picture row above stores NULL in its second
                            ' column, and MakePreview's return value is not kept.
                            MakePreview(strFileIDs(intCntA), img)
                        End If

                        'メモリの解放
                        img.Dispose()
                        fs.Close()

                        'プログレスバー進捗
                        intImportCnt = intImportCnt + 1
                        Me.pgb.Value = Me.pgb.Value + 1
                        ' Lets the Cancel click and the label repaint be processed between files.
                        Application.DoEvents()
                    End If
                    ' For example, 3 imported out of 8 gives 37.5, which CInt rounds to 38.
                    Me.lblMessage.Text = "取り込み中・・・" & CInt(intImportCnt / intPicCnt * 100).ToString & "%"
                    If blnCancel Then Exit For
                Next intCntA
                If blnCancel Then Exit For
            End If
        Next intCntB

        'プログレスバー･進捗率消去
        MsgBox(intImportCnt & "枚 取り込みました。", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "インポート")
        ' Resetting the value leaves the maximum in place; the next run sets it again.
        pgb.Value = 0
    End Sub
#End Region


#Region "インポート処理２"

    Private Sub import2()
        Dim fs As FileStream
        Dim img As Image
        Dim lngHeight, lngWidth As Integer
        Dim intPicCnt As Integer
        Dim intImportCnt As Integer
        Dim intPrevID As Integer

        Dim strFileIDs() As String

        Dim intCntA As Integer

        ' The year needs at least four characters but has no upper bound or numeric check, and any
        ' day from 01 to 31 is accepted for any month.
        If txtGroupName.Text = "" Or txtYear.Text.Length < 4 Or Me.cmbMonth.SelectedItem = "" Or Me.cmbDate.SelectedItem = "" Then
            MsgBox("日付、タイトルは必須です。", MsgBoxStyle.Exclamation, "エラー")
            Exit Sub
        End If

        pgb.Maximum = intPicCnt
        pgb.Minimum = 0
        pgb.Value = 0
        intImportCnt = 0

        blnCancel = False
        'まずは、対象とするグループで存在しない場合は、新規に追加
        If clsDb.DataExist("picgroup", "groupid", Me.txtFolder.Text) Then
            'グループの新規追加
            clsDb.ExecAuto("INSERT INTO picgroup(groupid,groupname,groupdate,hidden_flag) VALUES('" & Replace(Me.txtFolder.Text, "'", "''") & "','" & Replace(Me.txtGroupName.Text, "'", "''") & "','" & Replace(Me.txtYear.Text, "'", "''") & Me.cmbMonth.Text & Me.cmbDate.Text & "',0)")
        End If
        ' 画像ファイルそれぞれに対して実行！
        strFileIDs = Directory.GetFiles(Me.txtFolder.Text, "*.jpg")
        ' Here the maximum is every .jpg in the folder, including files DataExist skips, so the
        ' bar may not reach its end.
        pgb.Maximum = UBound(strFileIDs) + 1
        For intCntA = 0 To UBound(strFileIDs)
            'まずは存在チェック
            If clsDb.DataExist("picture", "id", strFileIDs(intCntA)) Then
                '１．ファイルの高さ・幅の取得
                ' As in import, the stream stays open while img is in use.
                fs = New FileStream(strFileIDs(intCntA), FileMode.Open, FileAccess.Read)
                Try
                    img = Image.FromStream(fs)            'Webとかでも使える
                Catch
                    fs.Close()
                    Throw
                End Try
                lngHeight = img.Height
                lngWidth = img.Width
                '２．DBに登録
                If Me.chkMakePrev.Checked Then
                    '３－１．プレビュー作成
                    intPrevID = MakePreview(strFileIDs(intCntA), img)
                    clsDb.ExecAuto("INSERT INTO picture VALUES('" & Replace(strFileIDs(intCntA), "'", "''") & "'," & intPrevID & "," & lngWidth & "," & lngHeight & ",0,NULL,'" & Replace(Me.txtFolder.Text, "'", "''") & "')")
                Else
                    clsDb.ExecAuto("INSERT INTO picture VALUES('" & Replace(strFileIDs(intCntA), "'", "''") & "',NULL," & lngWidth & "," & lngHeight & ",0,NULL,'" & Replace(Me.txtFolder.Text, "'", "''") & "')")
                End If
                'メモリの解放
                img.Dispose()
                fs.Close()

                'プログレスバー進捗
                intImportCnt = intImportCnt + 1
                pgb.Value = pgb.Value + 1
                Application.DoEvents()
            End If
            If blnCancel Then
                Exit For
            End If
        Next intCntA

        'プログレスバー･進捗率消去
        MsgBox(intImportCnt & "枚 取り込みました。", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "インポート")
    End Sub
#End Region

    '対象のフォルダに格納されている写真数を返す
    Private Function GetImportCnt() As Integer
        ' Counting runs the same tests as import's loop but opens no files, so the progress total
        ' is known before any insert happens.
        Dim intPicCnt As Integer = 0
        Dim strFileIDs() As String
        Dim intCntA, intCntB As Integer
        Dim strDirIDs() As String
        Dim strCheck_DirNm As String

        strDirIDs = Directory.GetDirectories(Me.txtFolder.Text)
        For intCntB = 0 To UBound(strDirIDs)
            strCheck_DirNm = strDirIDs(intCntB).Substring(strDirIDs(intCntB).LastIndexOfAny(New Char() {"\"c, "/"c}) + 1)
            If IsDate(strCheck_DirNm) Then
                'ファイル一覧に追加
                strFileIDs = Directory.GetFiles(strDirIDs(intCntB), "*.jpg")
                For intCntA = 0 To UBound(strFileIDs)
                    'まずは存在チェック
                    If clsDb.DataExist("picture", "id", strFileIDs(intCntA)) Then
                        intPicCnt = intPicCnt + 1
                        ' Keeps the form responsive during a long scan, and lets a Cancel click
                        ' stop the count early.
                        Application.DoEvents()
                    End If
                    If blnCancel Then Exit For
                Next intCntA
            End If
            If blnCancel Then Exit For
        Next intCntB

        Return intPicCnt
    End Function

#End Region

#Region "コントロール制御"
    ''' <summary>
    ''' True disables everything except Cancel; False restores normal use and disables Cancel again.
    ''' </summary>
    Private Sub ConrolEnable(ByVal blnImporting As Boolean)
        If blnImporting Then
            Me.cmdCancel.Enabled = True
            Me.GroupBox1.Enabled = False
            Me.cmdImport.Enabled = False
            Me.cmdClose.Enabled = False
        Else
            Me.cmdCancel.Enabled = False
            Me.GroupBox1.Enabled = True
            Me.cmdImport.Enabled = True
            Me.cmdClose.Enabled = True
        End If
    End Sub

    'キャンセルボタン押下時処理
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Only sets the flag; the running loop stops after its current file, once DoEvents has let
        ' this handler run.
        blnCancel = True
        Me.lblMessage.Text = "取込処理　中断中・・・"
        Me.Refresh()
    End Sub

    '月、日コンボボックス設定
    Private Sub SetCmb()
        Dim shoCnt As Int16

        'Month
        For shoCnt = 1 To 12
            ' The "0#" format pads to two digits, so 1 becomes "01" and 12 stays "12", which
            ' matches the eight-character date built in import2.
            cmbMonth.Items.Add(Format(shoCnt, "0#"))
        Next

        'Date
        For shoCnt = 1 To 31
            cmbDate.Items.Add(Format(shoCnt, "0#"))
        Next
    End Sub
#End Region

#Region "メインへ戻る"
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Each time this form closes, a new frmMainView instance is created and shown.
    ''' </summary>
    Private Sub frmImport_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Dim frmMain As New frmMainView
        frmMain.Show()
    End Sub
#End Region

End Class
