' A photo viewer's main window. It filters photo groups, stored through OLE DB, by year and month,
' and shows five consecutive pictures of the chosen group in a strip with the middle one enlarged.
' Control flows from the year list through GetMonth and GetGroup to the group list view, then to
' DispPicBefore. DispPicBefore puts the chosen group's date and name into the globals
' g_strSelectDate and g_strSelectGName and sets up the scroll bar, whose changes drive DispPicBox.
' The clspic slots 1–5 back the strip boxes and slot 0 backs the enlarged box. Most menu commands
' act on the group named by those two globals.
Option Explicit On 
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports System.io
Imports System.drawing.imaging
Public Class frmMainView
    Inherits System.Windows.Forms.Form
#Region " Windows フォーム デザイナのサポートに必要です "

    ''' <summary>
    ''' Application.Run keeps the message loop alive while this form exists, so hiding it for import
    ''' does not end the program.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main()
        Application.Run(New frmMainView)
    End Sub

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

#End Region

    Private clsDb As clsMyDb
    ''' <summary>
    ''' intCurrentIdx is the zero-based index of the picture in the centre slot, intBeforeIdx the
    ''' index shown at the previous DispPicBox, and intPicCnt the number of pictures in the selected
    ''' group.
    ''' </summary>
    Dim intBeforeIdx, intCurrentIdx, intPicCnt As Integer


    ''' <summary>
    ''' Slots 1–5 line up with the five strip boxes, and only clspic uses slot 0, for picUp. GetInfo
    ''' fills strIdBox; txt_Leave sends it as the picture id, the copy handlers treat it as a file
    ''' path, and an empty entry marks an empty slot.
    ''' </summary>
    Dim strIdBox(5) As String
    Dim picbox(5) As PictureBox
    Dim textbox(5) As TextBox
    Dim label(5) As Label
    Dim clspic(5) As clsPicDraw

    Private Sub frmMainView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The print button and menu are shown only when the key entry of pictureview.ini equals
        ' this fixed value.
        If ReadIni("key", Application.StartupPath & "\pictureview.ini") = "06260226" Then
            cmdPrint.Visible = True
            mnuPrint.Visible = True
        Else
            cmdPrint.Visible = False
            mnuPrint.Visible = False
        End If
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle

        ' The arrays let a slot number taken from a control's name, such as 4 from "pic4" or
        ' "txt4", reach the matching box, text box and label.
        picbox(1) = pic1
        picbox(2) = pic2
        picbox(3) = pic3
        picbox(4) = pic4
        picbox(5) = pic5

        textbox(1) = txt1
        textbox(2) = txt2
        textbox(3) = txt3
        textbox(4) = txt4
        textbox(5) = txt5

        label(1) = lbl1
        label(2) = lbl2
        label(3) = lbl3
        label(4) = lbl4
        label(5) = lbl5

        ' Slot 0 draws into the enlarged box, and slot 3 is the centre of the strip.
        clspic(0) = New clsPicDraw(picUp)
        clspic(1) = New clsPicDraw(picbox(1))
        clspic(2) = New clsPicDraw(picbox(2))
        clspic(3) = New clsPicDraw(picbox(3))
        clspic(4) = New clsPicDraw(picbox(4))
        clspic(5) = New clsPicDraw(picbox(5))

        ''''ListView
        lsvGroup.FullRowSelect = True
        lsvGroup.GridLines = True
        lsvGroup.MultiSelect = False
        lsvGroup.View = View.Details

        ''''カラムの構成
        lsvGroup.Columns.Add("日付", 65, HorizontalAlignment.Center)
        lsvGroup.Columns.Add("タイトル", 120, HorizontalAlignment.Center)

        clsDb = New clsMyDb
        ' The connection string must be set before GetYear runs the first query.
        clsDb.SetConnectionString = g_strConStr
        GetYear()
        ' With intPicCnt and intCurrentIdx both 0, every one of ControlEnable's tests disables its
        ' button, so no move is possible until a group is chosen.
        ControlEnable()

    End Sub

    Private Sub GetYear()
        Dim red As OleDbDataReader
        ' The list is refilled, and the chosen year is chosen again while it still has a group.
        Dim objYear As Object = lstYear.SelectedItem
        lstYear.Items.Clear()
        red = clsDb.ExecSelectAuto _
            ("SELECT DISTINCT LEFT(groupdate,4) FROM picgroup")
        While red.Read
            lstYear.Items.Add(red.Item(0))
        End While
        clsDb.CloseDb()
        lstYear.SelectedItem = objYear
    End Sub

    Private Sub GetMonth()
        Dim red As OleDbDataReader
        lstMonth.Items.Clear()
        red = clsDb.ExecSelectAuto _
            ("SELECT DISTINCT MID(groupdate,5,2) FROM picgroup WHERE groupdate LIKE '" & lstYear.SelectedItem & "%'")
        While red.Read
            lstMonth.Items.Add(red.Item(0))
        End While
        clsDb.CloseDb()
    End Sub

    Private Sub GetGroup()
        Dim red As OleDbDataReader
        Dim strItem As String
        Dim shtIdx As Int16
        Dim strAry(1) As String
        'ListView
        lsvGroup.Items.Clear()
        ' With no year chosen, for example after the chosen year's last group was deleted, the
        ' list stays empty.
        If lstYear.SelectedItem Is Nothing Then Exit Sub
        ' With a month chosen, the LIKE prefix is the year followed by the month; otherwise it is
        ' only the year. MID(groupdate,5,4) returns the MMDD part.
        If Not lstYear.SelectedItem Is Nothing And Not lstMonth.SelectedItem Is Nothing Then
            red = clsDb.ExecSelectAuto _
                ("SELECT MID(groupdate,5,4),groupname FROM picgroup WHERE groupdate LIKE '" & lstYear.SelectedItem & lstMonth.SelectedItem & "%' AND hidden_flag=0 ORDER BY groupdate")
        ElseIf Not lstYear.SelectedItem Is Nothing And lstMonth.SelectedItem Is Nothing Then
            red = clsDb.ExecSelectAuto _
                ("SELECT MID(groupdate,5,4),groupname FROM picgroup WHERE groupdate LIKE '" & lstYear.SelectedItem & "%' AND hidden_flag=0 ORDER BY groupdate")
        End If
        shtIdx = 0

        While red.Read
            strItem = CStr(red.Item(0))
            ' "MMDD" becomes "MM月DD日". DispPicBefore cuts this text at positions 0–1 and 3–4 to
            ' rebuild the date, so the two formats must stay in step.
            strAry(0) = strItem.Substring(0, 2) & "月" & strItem.Substring(2, 2) & "日"
            strAry(1) = CStr(red.Item(1))
            lsvGroup.Items.Add(New ListViewItem(strAry))
        End While
        clsDb.CloseDb()

    End Sub

    Private Sub lstYear_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstYear.SelectedIndexChanged
        ' The month selection is dropped so that GetGroup, run after the month list is refilled,
        ' lists the whole year.
        lstMonth.SelectedItem = Nothing
        GetMonth()
        GetGroup()
    End Sub

    Private Sub lstMonth_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstMonth.SelectedIndexChanged
        GetGroup()


    End Sub

    Private Sub lstGroup_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsvGroup.SelectedIndexChanged
        DispPicBefore()
    End Sub

    Private Sub DispPicBefore()
        ' Resetting both indices to 0 makes DispPicBox see a shift of 0, so it loads all five
        ' slots fresh.
        intBeforeIdx = 0
        intCurrentIdx = 0
        If lsvGroup.SelectedItems.Count = 0 Then Exit Sub

        ' The eight-character group date is rebuilt as the year plus the MM and DD taken from
        ' "MM月DD日". The globals are set before GetPicCnt, which takes no arguments.
        g_strSelectDate = lstYear.SelectedItem & _
            lsvGroup.SelectedItems(0).SubItems(0).Text.Substring(0, 2) & _
            lsvGroup.SelectedItems(0).SubItems(0).Text.Substring(3, 2)
        g_strSelectGName = lsvGroup.SelectedItems(0).SubItems(1).Text
        intPicCnt = clsDb.GetPicCnt()

        ' An empty group collapses the scroll range to 0 and disables every move button.
        If intPicCnt <= 0 Then
            hsb.Maximum = 0
            ControlEnable()
            Exit Sub
        End If
        ' Maximum is the last zero-based index, so a group of 8 pictures scrolls over 0–7.
        hsb.Maximum = intPicCnt - 1
        hsb.Value = 0


        lblDate.Text = lstYear.SelectedItem & "年" & lsvGroup.SelectedItems(0).SubItems(0).Text.Substring(0, 2) & "月" & lsvGroup.SelectedItems(0).SubItems(0).Text.Substring(3, 2) & "日"


        lblTitle.Text = g_strSelectGName
        ' GetPassage reads g_strSelectDate, so it must run after that global is set above.
        stbpanel2.Text = GetPassage()
        Me.Text = "写真ビューア" & " -" & g_strSelectGName

        ' The second and millisecond at which the load starts and ends are written to test.ini in
        ' the program folder.
        WriteIni("start", CStr(Now.Second) & ":" & CStr(Now.Millisecond), Application.StartupPath & "\test.ini")

        DispPicBox()

        WriteIni("end", CStr(Now.Second) & ":" & CStr(Now.Millisecond), Application.StartupPath & "\test.ini")
    End Sub

    ''' <summary>
    ''' Shows pictures intCurrentIdx−2 to intCurrentIdx+2, with slot k showing picture intCurrentIdx
    ''' + k − 3. After a short move it shifts images already loaded in neighbouring slots and does
    ''' not read them again.
    ''' </summary>
    Private Sub DispPicBox()
        Cursor.Current = Cursors.WaitCursor
        stbpanel1.Text = CStr(intCurrentIdx + 1) & "/" & CStr(intPicCnt)
        stbpanel3.Text = "読み込み中・・・"
        ' Time is counted in milliseconds within the current minute; the wrap to the next minute
        ' is handled after loading.
        Dim lngStart As Long = (Now.Second * 1000) + Now.Millisecond
        Dim lngTime, lngEnd As Long
        Dim shtDif As Int16
        Dim shtFrom, shtTo, shtstep As Int16
        Dim shtPicIdx As Int16
        Dim shtIdx, shtIdx2 As Int16

        shtDif = CShort(intCurrentIdx - intBeforeIdx)

        ' A forward move copies from higher slots into lower ones, so ascending order reads each
        ' source before it is overwritten; a backward move descends for the same reason. A shift
        ' of 0 or ±5 reloads every slot, so order does not matter there.
        If shtDif > 0 Or Math.Abs(shtDif) = 5 Or Math.Abs(shtDif) = 0 Then
            shtFrom = 1
            shtTo = 5
            shtstep = 1
        Else
            shtFrom = 5
            shtTo = 1
            shtstep = -1
        End If

        For shtIdx = shtFrom To shtTo Step shtstep

            ' With intCurrentIdx 0, slots 1 and 2 map to −2 and −1 and are blanked. With 8
            ' pictures and index 7, slots 4 and 5 map to 8 and 9 and are blanked.
            shtPicIdx = intCurrentIdx + (shtIdx - 3)

            ' Example for a shift of +1: slot 1 takes slot 2's image, slot 4 takes slot 5's, and
            ' slot 5 (5+1>5) is loaded from the database. Any shift larger than 5 makes every
            ' source fall outside 1–5, so everything reloads.
            If (shtIdx + shtDif > 5) Or (shtIdx + shtDif <= 0) Or (shtDif = 0) Then
                If shtPicIdx < 0 Or shtPicIdx > (intPicCnt - 1) Then
                    clspic(shtIdx).SetPic(-1)
                    clspic(shtIdx).ClearPic()
                Else
                    clspic(shtIdx).SetPic(shtPicIdx)
                End If
            Else
                ' An empty source slot, one past the group's end or start, leaves the target slot
                ' blank as well.
                If Not clspic(shtIdx + shtDif).image Is Nothing Then
                    ' The slot is blanked the way an out-of-range slot is, then given the source
                    ' slot's image, label text, comment text and Id.
                    clspic(shtIdx).SetPic(-1)
                    clspic(shtIdx).ClearPic()
                    clspic(shtIdx).SetObj(clspic(shtIdx + shtDif).image, _
                        label(shtIdx + shtDif).Text, textbox(shtIdx + shtDif).Text, clspic(shtIdx + shtDif).Id)
                Else
                    clspic(shtIdx).SetPic(-1)
                    clspic(shtIdx).ClearPic()
                End If
            End If

        Next
        ' Controls are refreshed only after every slot is assigned, because the first loop reads
        ' neighbouring labels and text boxes as the source of shifted text.
        For shtIdx2 = 1 To 5
            clspic(shtIdx2).DispPic()
            clspic(shtIdx2).GetInfo(label(shtIdx2).Text, textbox(shtIdx2).Text, strIdBox(shtIdx2))
        Next

        ' The loop sleeps 1 ms at a time until all five slots report Disped, so the enlarged view
        ' and the timing follow a finished strip.
        While Not clspic(1).Disped Or Not clspic(2).Disped Or Not clspic(3).Disped _
            Or Not clspic(4).Disped Or Not clspic(5).Disped
            System.Threading.Thread.Sleep(1)
        End While
        clspic(0).SetPic(-1)
        ' The enlarged view shares the centre slot's image instead of loading it again.
        clspic(0).image = clspic(3).image
        clspic(0).DispPic()
        lngEnd = (Now.Second * 1000) + Now.Millisecond
        ' Crossing into a new minute makes the end smaller. Adding 60000 corrects it: a start of
        ' 59900 and an end of 300 give 60300 − 59900 = 400 ms.
        If lngEnd < lngStart Then
            lngEnd += 60000
        End If
        lngTime = lngEnd - lngStart
        ControlEnable()
        ' This index is kept so that the next call can measure the shift.
        intBeforeIdx = intCurrentIdx
        Cursor.Current = Cursors.Default
        stbpanel1.Text = CStr(intCurrentIdx + 1) & "/" & CStr(intPicCnt)
        lblCurrent.Text = CStr(intCurrentIdx + 1) & "/" & CStr(intPicCnt)
        stbpanel3.Text = "画像表示処理完了。" & CStr(lngTime) & "ms"
    End Sub

    Private Sub hsb_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles hsb.ValueChanged
        ' The scroll bar is the one source of the current index; the move buttons only change
        ' hsb.Value and arrive here.
        intCurrentIdx = hsb.Value
        WriteIni("start", CStr(Now.Second) & ":" & CStr(Now.Millisecond), Application.StartupPath & "\test.ini")
        DispPicBox()
        WriteIni("end", CStr(Now.Second) & ":" & CStr(Now.Millisecond), Application.StartupPath & "\test.ini")
    End Sub


    Private Sub cmdMoveN1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMoveN1.Click, cmdMoveN12.Click, cmdMoveN5.Click, cmdMoveB1.Click, cmdMoveB12.Click, cmdMoveB5.Click
        ' sender.name is resolved late. Setting Value outside the scroll bar's range throws
        ' ArgumentOutOfRangeException, which is why ControlEnable disables a button whenever its
        ' step would leave the range.
        Select Case sender.name
            Case "cmdMoveN1", "cmdMoveN12"
                hsb.Value += 1
            Case "cmdMoveB1", "cmdMoveB12"
                hsb.Value -= 1
            Case "cmdMoveN5"
                hsb.Value += 5
            Case "cmdMoveB5"
                hsb.Value -= 5
        End Select
    End Sub

    ''' <summary>
    ''' Example with 10 pictures at index 4: back-1 is enabled (4&gt;0), back-5 is disabled
    ''' (4&lt;=4, since 4−5 is −1), forward-5 is enabled (4&lt;5), and forward-1 is enabled
    ''' (4&lt;9).
    ''' </summary>
    Private Sub ControlEnable()
        If intCurrentIdx <= 0 Then
            cmdMoveB1.Enabled = False
            cmdMoveB12.Enabled = False
        Else
            cmdMoveB1.Enabled = True
            cmdMoveB12.Enabled = True
        End If
        If intCurrentIdx >= (intPicCnt - 1) Then
            cmdMoveN1.Enabled = False
            cmdMoveN12.Enabled = False
        Else
            cmdMoveN1.Enabled = True
            cmdMoveN12.Enabled = True
        End If

        If intCurrentIdx <= 4 Then
            cmdMoveB5.Enabled = False
        Else
            cmdMoveB5.Enabled = True
        End If
        If intCurrentIdx >= (intPicCnt - 5) Then
            cmdMoveN5.Enabled = False
        Else
            cmdMoveN5.Enabled = True
        End If
    End Sub

    Private Sub Import_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImport.Click, cmdImport.Click
        Dim frm As New frmImport
        Dim shtIdx As Int16
        ' All six slots release their images before the import form opens, and this form is hidden
        ' rather than closed.
        For shtIdx = 0 To 5
            If Not clspic(shtIdx).image Is Nothing Then clspic(shtIdx).ClearPic()
        Next
        frm.Show()
        Me.Hide()
    End Sub

    Private Sub txt_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt1.Leave, txt2.Leave, txt3.Leave, txt4.Leave, txt5.Leave
        Dim olecmd As OleDbCommand
        Dim oleconn As New OleDbConnection
        olecmd = New OleDbCommand
        Dim shtIdx As Int16

        ' The slot number follows "txt" in the control's name, so "txt4" gives 4. The comment is
        ' saved each time focus leaves the box.
        shtIdx = CInt(CStr(sender.name).Substring(3))

        oleconn.ConnectionString = g_strConStr
        oleconn.Open()
        olecmd = oleconn.CreateCommand()
        olecmd.CommandText _
            = "UPDATE picture SET comment=? WHERE id=?"
        ' OLE DB binds "?" placeholders by position, so the parameters must be added in the order
        ' the placeholders appear.
        olecmd.Parameters.AddWithValue("comment", textbox(shtIdx).Text)
        olecmd.Parameters.AddWithValue("id", strIdBox(shtIdx))
        olecmd.ExecuteNonQuery()
        oleconn.Close()
    End Sub


    Private Sub mnuAllDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAllDelete.Click
        ' Two confirmations are required before all three tables are emptied.
        If MsgBox("初期化処理を実行すると画像データは全て削除されます。よろしいですか。", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation) <> MsgBoxResult.Yes Then
            Exit Sub
        End If
        If MsgBox("本当によろしいですか。", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) <> MsgBoxResult.Yes Then
            Exit Sub
        End If

        clsDb.ExecAuto("DELETE FROM picture ")
        clsDb.ExecAuto("DELETE FROM picgroup ")
        clsDb.ExecAuto("DELETE FROM preview ")
        MsgBox("初期化処理を完了しました。", , "初期化")
        '表示部分の初期化・・・
        lstYear.Items.Clear()
        lstMonth.Items.Clear()
        lsvGroup.Items.Clear()

        Dim shtIdx As Int16
        ' Every slot is cleared. Slots 1–5 then copy the cleared state back into their labels,
        ' text boxes and strIdBox.
        For shtIdx = 0 To 5
            clspic(shtIdx).ClearPic()
            If shtIdx <> 0 Then
                clspic(shtIdx).GetInfo(label(shtIdx).Text, textbox(shtIdx).Text, strIdBox(shtIdx))
            End If

        Next
        intPicCnt = 0
        ' With the group list empty, DispPicBefore resets both indices and exits, and
        ' ControlEnable with a count of 0 disables every move button.
        DispPicBefore()
        ControlEnable()
    End Sub

    Private Sub cmdGHidden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGHidden.Click, mnuHidden.Click
        Dim olecmd As OleDbCommand
        Dim oleconn As New OleDbConnection
        olecmd = New OleDbCommand

        ' Nothing happens unless a group name is selected.
        If g_strSelectGName = "" And g_strSelectGName = "" Then
            Exit Sub
        End If
        If MsgBox(g_strSelectGName & "を非表示に設定します。", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "グループの非表示設定") = MsgBoxResult.No Then
            Exit Sub
        End If
        oleconn.ConnectionString = g_strConStr
        oleconn.Open()
        olecmd = oleconn.CreateCommand()
        ' GetGroup lists only rows with hidden_flag=0, so setting it to 1 takes the group out of
        ' the main list.
        olecmd.CommandText _
            = "UPDATE picgroup SET hidden_flag=1 WHERE groupdate=?" & _
                " AND groupname=?"
        olecmd.Parameters.AddWithValue("groupdate", g_strSelectDate)
        olecmd.Parameters.AddWithValue("groupname", g_strSelectGName)
        olecmd.ExecuteNonQuery()
        oleconn.Close()
        MsgBox(g_strSelectGName & "を非表示に設定しました。", MsgBoxStyle.Information, "グループの非表示設定")
    End Sub

    Private Sub mnuShowHidden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowHidden.Click
        Dim frm As New frmHiddenGroup
        frm.ShowDialog(Me)
    End Sub

    Private Sub cmnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuCopy.Click
        Dim shtIdx As Int16
        ' The enlarged box maps to the centre slot 3. Any other box gives the fourth character of
        ' its name, so "pic2" gives 2.
        If cmnu.SourceControl.Name = "picUp" Then
            shtIdx = 3
        Else
            shtIdx = CShort(cmnu.SourceControl.Name.Substring(3, 1))
        End If
        If File.Exists(strIdBox(shtIdx)) Then
            ' The image is copied onto the clipboard at once, so its file can be closed after.
            Dim fs As New FileStream(strIdBox(shtIdx), FileMode.Open, FileAccess.Read)
            ' The second True keeps the image on the clipboard after the program exits.
            Clipboard.SetDataObject(System.Drawing.Image.FromStream(fs, True), True)
            fs.Close()
        End If

    End Sub

    Private Sub cmnuPathCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuPathCopy.Click
        Dim shtIdx As Int16
        If cmnu.SourceControl.Name = "picUp" Then
            shtIdx = 3
        Else
            shtIdx = CShort(cmnu.SourceControl.Name.Substring(3, 1))
        End If
        If File.Exists(strIdBox(shtIdx)) Then
            ' Only the path text goes on the clipboard, and only when that file exists.
            Clipboard.SetDataObject(strIdBox(shtIdx))
        End If
    End Sub

    Private Sub cmdUpGName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUpGName.Click
        Dim olecmd As OleDbCommand
        Dim oleconn As New OleDbConnection
        olecmd = New OleDbCommand
        ' The rename is refused only when both the name and the date are empty.
        If g_strSelectGName = "" And g_strSelectDate = "" Then
            MsgBox("グループが選択されていません。", MsgBoxStyle.Exclamation, "グループ名変更")
            Exit Sub
        End If
        Dim strOld As String = g_strSelectGName, strNew As String
        strNew = InputBox("新しい名前を入力してください。", "グループ名変更", strOld)
        ' InputBox returns an empty string both on Cancel and on empty input, and both cancel the
        ' rename.
        If strNew = "" Then
            stbpanel3.Text = "ｸﾞﾙｰﾌﾟ名変更をキャンセルしました。"
            Exit Sub
        End If

        oleconn.ConnectionString = g_strConStr
        oleconn.Open()
        olecmd = oleconn.CreateCommand()
        olecmd.CommandText _
            = "UPDATE picgroup SET groupname=?" & _
            " WHERE groupname=? AND groupdate=?"
        ' Positional parameters follow the placeholders: new name, old name, then date.
        olecmd.Parameters.AddWithValue("newname", strNew)
        olecmd.Parameters.AddWithValue("oldname", strOld)
        olecmd.Parameters.AddWithValue("groupdate", g_strSelectDate)
        olecmd.ExecuteNonQuery()
        oleconn.Close()
        ' The global takes the new name so that later commands still find the group, and GetGroup
        ' then shows the new name.
        g_strSelectGName = strNew
        stbpanel3.Text = "ｸﾞﾙｰﾌﾟ名を変更しました。"
        GetGroup()
    End Sub

    Private Sub mnuMakePrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMakePrev.Click
        Dim olecmd As OleDbCommand
        Dim oleconn As New OleDbConnection
        olecmd = New OleDbCommand
        Dim oledr As OleDbDataReader

        Cursor.Current = Cursors.WaitCursor
        stbpanel3.Text = "ﾌﾟﾚﾋﾞｭｰ画像作成中・・・"
        ' The group's previews are deleted first, and a preview is then rebuilt for each picture
        ' id of the group in id order.
        DeletePrev(g_strSelectGName, g_strSelectDate)
        oleconn.ConnectionString = g_strConStr
        oleconn.Open()
        olecmd = oleconn.CreateCommand()

        ' The outer join keeps every picture of the group, with or without a preview row, and the
        ' subquery finds the group by its date and name.
        olecmd.CommandText _
        = "SELECT pic.id FROM picture pic LEFT OUTER JOIN preview pre ON pic.previewid = pre.previewid" & _
            " WHERE pic.groupid =" & _
            "(SELECT groupid FROM picgroup WHERE groupdate=?" & _
            " AND groupname=?) ORDER BY pic.id"
        olecmd.Parameters.AddWithValue("groupdate", g_strSelectDate)
        olecmd.Parameters.AddWithValue("groupname", g_strSelectGName)
        oledr = olecmd.ExecuteReader
        While oledr.Read()
            MakePreview(CStr(oledr(0)), Nothing)
        End While
        oledr.Close()
        oleconn.Close()
        Cursor.Current = Cursors.Default
        stbpanel3.Text = "ﾌﾟﾚﾋﾞｭｰ作成完了"
    End Sub

    Private Sub mnuDeletePrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeletePrev.Click
        If g_strSelectGName = "" And g_strSelectDate = "" Then
            MsgBox("ｸﾞﾙｰﾌﾟが選択されていkません。", MsgBoxStyle.Exclamation, "グループ削除処理")
        End If
        DeletePrev(g_strSelectGName, g_strSelectDate)
    End Sub

    ''' <summary>
    ''' The view button and the enlarged box use the current index. A strip box uses its own
    ''' picture: "pic4" at current index 7 gives 7+4−3 = 8. An empty slot opens nothing.
    ''' </summary>
    Private Sub pic_dbclick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picUp.DoubleClick, pic1.DoubleClick, pic2.DoubleClick, pic3.DoubleClick, pic4.DoubleClick, pic5.DoubleClick, cmdUpView.Click
        Dim shtIdx As Int16
        Dim frm As New frmUp
        If CStr(sender.name) = "cmdUpView" Or CStr(sender.name) = "picUp" Then
            g_intDbClickIdx = CShort(intCurrentIdx)
            If strIdBox(3) = "" Then Exit Sub
        Else
            shtIdx = CInt(CStr(sender.name).Substring(3, 1))
            g_intDbClickIdx = CShort(intCurrentIdx + shtIdx - 3)
            If strIdBox(shtIdx) = "" Then Exit Sub
        End If

        frm.ShowDialog(Me)
    End Sub

    Private Function GetPassage() As String
        Dim lngNowMonths, lngGroupMonths As Long
        Dim intMonthsAgo As Integer
        ' Both dates are counted in months as year * 12 + month. A difference of 14 gives
        ' "1年2ヶ月前", 12 gives "1年前" and 5 gives "5ヶ月前". The group's month comes from its
        ' date, as no month need be chosen in the list.
        lngNowMonths = CLng(Format(Now, "yyyy") * 12 + Format(Now, "MM"))
        ' The group's year is the selected year, and characters 5–6 of g_strSelectDate are its
        ' month.
        lngGroupMonths = CInt(lstYear.SelectedItem) * 12 + CInt(g_strSelectDate.Substring(4, 2))
        intMonthsAgo = CInt(lngNowMonths - lngGroupMonths)
        Select Case intMonthsAgo
            Case 0
                Return "当月"
            Case Else
                If intMonthsAgo Mod 12 > 0 And intMonthsAgo / 12 >= 1 Then
                    Return Int(intMonthsAgo / 12) & "年" & intMonthsAgo Mod 12 & "ヶ月前"
                ElseIf intMonthsAgo Mod 12 > 0 And intMonthsAgo / 12 < 1 Then
                    Return CStr(intMonthsAgo Mod 12) & "ヶ月前"
                ElseIf intMonthsAgo Mod 12 = 0 Then
                    ' The difference is a multiple of 12 here, so the division is exact.
                    Return CInt(intMonthsAgo / 12) & "年前"
                End If
        End Select
    End Function

    Private Sub mnuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrint.Click, cmdPrint.Click
        Dim olecmd As OleDbCommand
        Dim oleconn As New OleDbConnection
        olecmd = New OleDbCommand
        Dim oleread As OleDbDataReader
        Dim strFolder As String
        If g_strSelectDate = "" And g_strSelectGName = "" Then
            MsgBox("グループを選択してください。", MsgBoxStyle.Exclamation, "印刷")
            Exit Sub
        End If
        oleconn.ConnectionString = g_strConStr
        oleconn.Open()
        olecmd = oleconn.CreateCommand()
        ' The group's groupid is written as ImageFolder to PhotoPrint.ini before PhotoPrint.exe
        ' starts, so the printer program can read it.
        olecmd.CommandText = "SELECT groupid FROM picgroup WHERE groupdate=?" & _
            " AND groupname=? "
        olecmd.Parameters.AddWithValue("groupdate", g_strSelectDate)
        olecmd.Parameters.AddWithValue("groupname", g_strSelectGName)
        oleread = olecmd.ExecuteReader
        oleread.Read()
        strFolder = CStr(oleread(0))
        WriteIni("ImageFolder", strFolder, Application.StartupPath & "\PhotoPrint504\PhotoPrint.ini")

        oleread.Close()
        oleconn.Close()
        Process.Start(Application.StartupPath & "/PhotoPrint504/PhotoPrint.exe")
    End Sub


    Private Sub mnuInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInfo.Click
        Dim frm As New frmInfo
        frm.ShowDialog(Me)
    End Sub


    Private Sub mnuHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp.Click, cmdHelp.Click
        If Not (File.Exists(Application.StartupPath & "\マニュアル.pdf")) Then
            MsgBox("ヘルプファイルが存在しません。", MsgBoxStyle.Exclamation, "ヘルプ表示")
            Exit Sub
        End If
        ' Mono's Process.Start runs no handler for a document, so xdg-open hands the manual to the
        ' desktop's PDF viewer.
        Process.Start("xdg-open", """" & Application.StartupPath & "/マニュアル.pdf""")
    End Sub

    Private Sub mnuDeleteGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeleteGroup.Click
        Dim olecmd As OleDbCommand
        Dim oleconn As New OleDbConnection
        Dim oleRed As OleDbDataReader
        olecmd = New OleDbCommand
        Dim strGroupId As String
        If g_strSelectGName = "" And g_strSelectDate = "" Then
            MsgBox("ｸﾞﾙｰﾌﾟが選択されていkません。", MsgBoxStyle.Exclamation, "グループ削除処理")
            Exit Sub
        End If
        If MsgBox(g_strSelectGName & "を削除します。", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "グループの削除処理") = MsgBoxResult.No Then
            Exit Sub
        End If

        ' Previews are removed first, using the name and date that still identify the group at
        ' this point.
        DeletePrev(g_strSelectGName, g_strSelectDate)

        oleconn.ConnectionString = g_strConStr
        oleconn.Open()
        olecmd = oleconn.CreateCommand()
        olecmd.CommandText = "SELECT groupid FROM picgroup WHERE groupdate=?" & _
            " AND groupname=? "
        olecmd.Parameters.AddWithValue("groupdate", g_strSelectDate)
        olecmd.Parameters.AddWithValue("groupname", g_strSelectGName)
        oleRed = olecmd.ExecuteReader
        oleRed.Read()
        ' The one groupid is then used to delete the group row and its picture rows, over the same
        ' open connection.
        strGroupId = CStr(oleRed(0))
        oleRed.Close()

        olecmd = oleconn.CreateCommand()
        olecmd.CommandText = "DELETE FROM picgroup WHERE groupid=?"
        olecmd.Parameters.AddWithValue("groupid", strGroupId)
        olecmd.ExecuteNonQuery()


        olecmd = oleconn.CreateCommand()
        olecmd.CommandText = "DELETE FROM picture WHERE groupid=?"
        olecmd.Parameters.AddWithValue("groupid", strGroupId)
        olecmd.ExecuteNonQuery()

        oleconn.Close()
        stbpanel3.Text = "グループを削除しました。"

        Dim shtIdx As Int16
        ' The slots are cleared and copied back into the controls, as after a full delete.
        For shtIdx = 0 To 5
            clspic(shtIdx).ClearPic()
            If shtIdx <> 0 Then
                clspic(shtIdx).GetInfo(label(shtIdx).Text, textbox(shtIdx).Text, strIdBox(shtIdx))
            End If

        Next
        intPicCnt = 0
        DispPicBefore()
        ControlEnable()
        ' The lists are rebuilt last, so the year and group lists no longer show the deleted
        ' group.
        GetYear()
        GetMonth()
        GetGroup()

    End Sub

    Private Sub mnuEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEnd.Click
        Me.Close()
    End Sub

    Private Sub pic_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) _
      Handles pic1.Paint, pic2.Paint, pic3.Paint, pic4.Paint, pic5.Paint, picUp.Paint
        ' Each box draws its slot's image stretched to the box's size. A box whose slot has no
        ' image keeps its default painting.
        Select Case sender.name
            Case "pic1"
                If Not clspic(1).image Is Nothing Then
                    e.Graphics.DrawImage(clspic(1).image, 0, 0, pic1.Width, pic1.Height)
                End If
            Case "pic2"
                If Not clspic(2).image Is Nothing Then
                    e.Graphics.DrawImage(clspic(2).image, 0, 0, pic2.Width, pic2.Height)
                End If
            Case "pic3"
                If Not clspic(3).image Is Nothing Then
                    e.Graphics.DrawImage(clspic(3).image, 0, 0, pic3.Width, pic3.Height)
                End If
            Case "pic4"
                If Not clspic(4).image Is Nothing Then
                    e.Graphics.DrawImage(clspic(4).image, 0, 0, pic4.Width, pic4.Height)
                End If
            Case "pic5"
                If Not clspic(5).image Is Nothing Then
                    e.Graphics.DrawImage(clspic(5).image, 0, 0, pic5.Width, pic5.Height)
                End If
            Case "picUp"
                If Not clspic(0).image Is Nothing Then
                    e.Graphics.DrawImage(clspic(0).image, 0, 0, picUp.Width, picUp.Height)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' End stops the process at once, together with any other form still open.
    ''' </summary>
    Private Sub frmMainView_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        
        End
    End Sub
End Class
