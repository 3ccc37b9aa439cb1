Imports System.IO
Imports System.Windows.Forms
Imports Xunit

''' <summary>The rules, branches and error paths that the jobs rest on.</summary>
Public Class RuleTests
    ''' <summary>
    ''' xUnit makes a new instance for each Fact, so every rule test starts from FreshDb.
    ''' </summary>
    Public Sub New()
        FreshDb()
    End Sub

    ''' <summary>
    ''' Only the first eight characters are checked: digits, month 1 to 12 and day 1 to 31. So
    ''' 20240231 passes, and a seven-digit or lettered prefix fails.
    ''' </summary>
    <Fact>
    Public Sub IsDate_ChecksYyyyMMddInTheFirstEightCharacters()
        Assert.True(IsDate("20240315旅行"))
        Assert.True(IsDate("20240231"))
        Assert.False(IsDate("2024031"))
        Assert.False(IsDate("2024a315"))
        Assert.False(IsDate("20241315"))
        Assert.False(IsDate("20240015"))
        Assert.False(IsDate("20240300"))
        Assert.False(IsDate("20240332"))
    End Sub

    ''' <summary>
    ''' Writing a key that exists replaces its line in place. Reading cuts the value at the next
    ''' equals sign, so b=x=y reads x. A blank line ends reading, and a write then keeps only the
    ''' lines before it plus the new key. Only the first sixteen lines are read and sixteen are
    ''' written back, so k17 is lost.
    ''' </summary>
    <Fact>
    Public Sub Ini_KeepsSixteenLinesStopsAtABlankLineAndCutsValuesAtEquals()
        Dim strIni = Path.Combine(AppDir, "rules.ini")
        File.Delete(strIni)
        Assert.Equal("", ReadIni("a", strIni))
        WriteIni("a", "1", strIni)
        WriteIni("b", "x=y", strIni)
        WriteIni("a", "2", strIni)
        Assert.Equal({"a=2", "b=x=y"}, File.ReadAllLines(strIni))
        Assert.Equal("2", ReadIni("a", strIni))
        Assert.Equal("x", ReadIni("b", strIni))
        Assert.Equal("", ReadIni("c", strIni))

        File.WriteAllLines(strIni, {"a=1", "", "b=2"})
        Assert.Equal("", ReadIni("b", strIni))
        WriteIni("c", "3", strIni)
        Assert.Equal({"a=1", "c=3"}, File.ReadAllLines(strIni))

        File.WriteAllLines(strIni, Enumerable.Range(1, 17).Select(Function(i) "k" & i & "=" & i))
        Assert.Equal("16", ReadIni("k16", strIni))
        Assert.Equal("", ReadIni("k17", strIni))
        WriteIni("k1", "x", strIni)
        Assert.Equal(16, File.ReadAllLines(strIni).Length)
        Assert.Equal("k1=x", File.ReadAllLines(strIni)(0))
    End Sub

    ''' <summary>
    ''' Status panel 2 tells how far back the group's month lies: 0 months is 当月, 14 months is
    ''' 1年2ヶ月前, and 12 months is 1年前 with no month part.
    ''' </summary>
    <Fact>
    Public Sub Passage_CountsMonthsAndYearsBack()
        Dim expected As New Dictionary(Of Integer, String) From {{0, "当月"}, {5, "5ヶ月前"}, {12, "1年前"}, {14, "1年2ヶ月前"}}
        For Each intBack In expected.Keys
            AddGroup(Now.AddMonths(-intBack).ToString("yyyyMM") & "15back" & intBack, 1)
        Next
        Dim frm = OpenMain()
        For Each intBack In expected.Keys
            Dim dtm = Now.AddMonths(-intBack)
            SelectGroup(frm, dtm.ToString("yyyy"), 0, dtm.ToString("MM"))
            Assert.Equal(expected(intBack), frm.stbpanel2.Text)
        Next
    End Sub

    ''' <summary>
    ''' Button order is B5, B1, B12, N1, N12, N5 over twelve pictures, index 0 to 11. At 4 only B5
    ''' is off, since 4 - 5 &lt; 0. At 7 N5 is off, since 7 + 5 = 12 &gt; 11. At 11 all three
    ''' forward buttons are off. A group with no pictures disables all six.
    ''' </summary>
    <Fact>
    Public Sub ControlEnable_AllowsOnlyMovesThatStayInTheGroup()
        AddGroup("20240315trip", 12)
        AddGroup("20241102empty", 0)
        Dim frm = OpenMain()
        SelectGroup(frm, "2024", 0)
        Dim states = Function() String.Concat({frm.cmdMoveB5, frm.cmdMoveB1, frm.cmdMoveB12, frm.cmdMoveN1, frm.cmdMoveN12, frm.cmdMoveN5}.Select(Function(b) If(b.Enabled, "1", "0")))
        Dim expected As New Dictionary(Of Integer, String) From {{4, "011111"}, {5, "111111"}, {6, "111111"}, {7, "111110"}, {10, "111110"}, {11, "111000"}}
        For Each intIdx In expected.Keys
            frm.hsb.Value = intIdx
            Assert.Equal(expected(intIdx), states())
        Next
        SelectGroup(frm, "2024", 1)
        Assert.Equal("000000", states())
    End Sub

    ''' <summary>
    ''' Slots 1 to 5 hold pictures index - 2 to index + 2, blank outside 0 to 11. For index 1, slot
    ''' 1 is blank and slot 3 is p02. The sequence of indexes moves by five, one and three in both
    ''' directions.
    ''' </summary>
    <Fact>
    Public Sub DispPicBox_ReusesSlotsOnShiftsOfOneAndFiveAndBack()
        Dim strDir = AddGroup("20240315trip", 12)
        Dim files = Directory.GetFiles(strDir, "*.jpg").OrderBy(Function(s) s, StringComparer.Ordinal).ToArray()
        Dim frm = OpenMain()
        SelectGroup(frm, "2024")
        Dim ids = CType(Field(frm, "strIdBox"), String())
        For Each intIdx In {1, 6, 5, 0, 3, 8, 11, 10}
            frm.hsb.Value = intIdx
            For intSlot = 1 To 5
                Dim intPic = intIdx + intSlot - 3
                Assert.Equal(If(intPic < 0 OrElse intPic > 11, "", files(intPic)), ids(intSlot))
            Next
            Assert.Equal(files(intIdx), CType(Field(frm, "clspic"), clsPicDraw())(3).Id)
        Next
    End Sub

    ''' <summary>
    ''' DataExist gives False for an existing group id and True for an id or picture path with no
    ''' row. GetCount with an empty value counts every row, hidden or not.
    ''' </summary>
    <Fact>
    Public Sub DataExistAndGetCount_AnswerForTheirFilter()
        Dim strDir = AddGroup("20240315trip", 2)
        AddGroup("20240420secret", 1, 1)
        Dim db As New clsMyDb
        Assert.False(db.DataExist("picgroup", "groupid", strDir))
        Assert.True(db.DataExist("picgroup", "groupid", strDir & "x"))
        Assert.True(db.DataExist("picture", "id", Path.Combine(strDir, "p09.jpg")))
        Assert.Equal(2L, db.GetCount("picgroup", "", ""))
        Assert.Equal(1L, db.GetCount("picgroup", "hidden_flag", "1"))
        Assert.Equal(2L, db.GetCount("picgroup", "hidden_flag", ""))
        Assert.Equal(3L, db.GetCount("picture", "", ""))
    End Sub

    ''' <summary>
    ''' With a group selected only its previews go and the other group keeps its one. With no
    ''' selection the menu item shows its message, then clears every preview file and row, and the
    ''' pictures show their own images again.
    ''' </summary>
    <Fact>
    Public Sub DeletePrev_ClearsOneGroupOrEveryPreviewFile()
        AddGroup("20240315trip", 2)
        AddGroup("20241102sports", 1)
        Dim frm = OpenMain()
        SelectGroup(frm, "2024", 1)
        Handler(frm, "mnuMakePrev_Click")
        SelectGroup(frm, "2024", 0)
        Handler(frm, "mnuMakePrev_Click")
        DeletePrev(g_strSelectGName, g_strSelectDate)
        Assert.Equal(1L, Scalar("SELECT COUNT(*) FROM preview"))
        Assert.Equal("20241102sports", Scalar("SELECT g.groupname FROM picture p JOIN picgroup g ON p.groupid=g.groupid WHERE p.previewid IS NOT NULL"))
        Assert.Single(Directory.GetFiles(Path.Combine(AppDir, "preview")))

        g_strSelectGName = ""
        g_strSelectDate = ""
        Assert.Equal({"ｸﾞﾙｰﾌﾟが選択されていkません。"}, Dialogs(Sub() Handler(frm, "mnuDeletePrev_Click"), DialogResult.OK))
        Assert.Empty(Directory.GetFiles(Path.Combine(AppDir, "preview")))
        Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM preview"))
        Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM picture WHERE previewid IS NOT NULL"))
        SelectGroup(frm, "2024", 1)
        Assert.EndsWith(vbLf & "実画像表示", frm.lbl3.Text)
    End Sub

    ''' <summary>
    ''' The new preview id is the highest existing id plus one, here 5 + 1 = 6, so a gap at 1 to 4
    ''' is not filled. The id is also the file name.
    ''' </summary>
    <Fact>
    Public Sub MakePreview_TakesTheIdAfterTheHighest()
        Dim strDir = AddGroup("20240315trip", 1)
        Dim db As New clsMyDb
        db.ExecAuto("INSERT INTO preview VALUES(2,'two')")
        db.ExecAuto("INSERT INTO preview VALUES(5,'five')")
        Dim strFile = Path.Combine(strDir, "p01.jpg")
        Assert.Equal(6, MakePreview(strFile, Nothing))
        Assert.Equal(6L, Scalar("SELECT previewid FROM picture WHERE id='" & strFile & "'"))
        Assert.True(File.Exists(Path.Combine(AppDir, "preview", "6.jpg")))
    End Sub

    ''' <summary>
    ''' A missing folder is refused. 20241399bad fails the date check and misc is no date, so only
    ''' trip's three pictures count. Cancelling on the first progress message stops after one. The
    ''' next run takes the two left and skips those already stored, and a third run finds nothing.
    ''' </summary>
    <Fact>
    Public Sub BulkImport_SkipsKnownFilesAndFoldersThatAreNotDates_AndStopsOnCancel()
        Dim strRoot = Path.Combine(PicDir, "import")
        MakePictures("import/20240315trip", 3)
        MakePictures("import/20241399bad", 1)
        MakePictures("import/misc", 1)
        Dim frm As New frmImport
        frm.Show()
        frm.chkMakePrev.Checked = False
        frm.txtFolder.Text = Path.Combine(PicDir, "missing")
        Assert.Equal({"フォルダが不適切です。"}, Dialogs(Sub() frm.cmdImport.PerformClick(), DialogResult.OK))

        frm.txtFolder.Text = strRoot
        Dim cancel As EventHandler = Sub()
                                         If frm.lblMessage.Text.StartsWith("取り込み中・・・") Then frm.cmdCancel.PerformClick()
                                     End Sub
        AddHandler frm.lblMessage.TextChanged, cancel
        Assert.Equal({"1枚 取り込みました。"}, Dialogs(Sub() frm.cmdImport.PerformClick(), DialogResult.OK))
        RemoveHandler frm.lblMessage.TextChanged, cancel

        ' The same screen again: the earlier cancel does not stop the count of what is left.
        Assert.Equal({"2枚 取り込みました。"}, Dialogs(Sub() frm.cmdImport.PerformClick(), DialogResult.OK))
        Assert.Equal({"取り込める画像はありません。"}, Dialogs(Sub() frm.cmdImport.PerformClick(), DialogResult.OK))
        Assert.Equal(1L, Scalar("SELECT COUNT(*) FROM picgroup"))
        Assert.Equal(3L, Scalar("SELECT COUNT(*) FROM picture"))
    End Sub

    ''' <summary>
    ''' Releasing the entry whose name holds a space clears the flag of that group only and takes
    ''' its entry out of the list.
    ''' </summary>
    <Fact>
    Public Sub HiddenGroupList_IsReadBackByRelease()
        AddGroup("20240420spring trip", 1, 1)
        AddGroup("20240420zoo", 1, 1)
        Dim frm As New frmHiddenGroup
        frm.Show()
        Assert.Equal({"2024/04/20 20240420spring trip", "2024/04/20 20240420zoo"}, frm.lstHidden.Items.Cast(Of String).OrderBy(Function(s) s))
        frm.lstHidden.SelectedItem = "2024/04/20 20240420spring trip"
        frm.cmdKaijo.PerformClick()
        Assert.Equal("20240420zoo", Scalar("SELECT group_concat(groupname) FROM picgroup WHERE hidden_flag=1"))
        Assert.Equal({"2024/04/20 20240420zoo"}, frm.lstHidden.Items.Cast(Of String))
        frm.Dispose()
    End Sub
End Class
