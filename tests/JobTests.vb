Imports System.IO
Imports System.Windows.Forms
Imports Xunit

''' <summary>One short test for each job of the program, through its own forms and classes.</summary>
Public Class JobTests
    ''' <summary>
    ''' xUnit builds a new instance of the class for each Fact, so FreshDb runs before every test
    ''' and no test sees another's groups, pictures or previews.
    ''' </summary>
    Public Sub New()
        FreshDb()
    End Sub

    ''' <summary>
    ''' Turns the items of a list control into strings, so that Assert.Equal can compare them with a
    ''' plain string array in list order.
    ''' </summary>
    Private Shared Function Items(ByVal list As IEnumerable) As String()
        Return list.Cast(Of Object).Select(Function(o) CStr(o)).ToArray()
    End Function

    ''' <summary>
    ''' The Import_Click handler opens the import screen without returning it, so the screen is
    ''' taken as the last frmImport among the open forms, which is the one just opened.
    ''' </summary>
    Private Shared Function ImportScreen(ByVal frmMain As frmMainView) As frmImport
        Handler(frmMain, "Import_Click")
        Return Application.OpenForms.OfType(Of frmImport).Last()
    End Function

    ''' <summary>
    ''' Three groups in two years give two entries: each year is listed once and in rising order,
    ''' whatever the order the groups were added in.
    ''' </summary>
    <Fact>
    Public Sub Start_ListsEachYearThatHasAGroup()
        AddGroup("20240315trip", 1)
        AddGroup("20230105new-year", 1)
        AddGroup("20240401hanami", 1)
        Assert.Equal({"2023", "2024"}, Items(OpenMain().lstYear.Items))
    End Sub

    ''' <summary>
    ''' The third argument 1 to AddGroup makes a hidden group, as the hidden_flag checks in other
    ''' tests show. Two months are listed because the hidden April group shares its month with
    ''' hanami, and with April chosen only hanami remains: the first column shows the date as MM月DD日
    ''' and the second the group name.
    ''' </summary>
    <Fact>
    Public Sub BrowseGroups_YearThenMonthLeavesHiddenGroupsOut()
        AddGroup("20240401hanami", 1)
        AddGroup("20240315trip", 1)
        AddGroup("20240420secret", 1, 1)
        Dim frm = OpenMain()
        frm.lstYear.SelectedItem = "2024"
        Assert.Equal({"03", "04"}, Items(frm.lstMonth.Items))
        Assert.Equal(2, frm.lsvGroup.Items.Count)
        frm.lstMonth.SelectedItem = "04"
        Assert.Equal(1, frm.lsvGroup.Items.Count)
        Assert.Equal("04月01日", frm.lsvGroup.Items(0).SubItems(0).Text)
        Assert.Equal("20240401hanami", frm.lsvGroup.Items(0).SubItems(1).Text)
    End Sub

    ''' <summary>
    ''' With six pictures and the first one current, the centre slot 3 holds p01.jpg and the two
    ''' slots before it (lbl1, lbl2) are blank. lbl3 shows size, last write time and 実画像表示, since
    ''' the picture has no preview yet. The run also writes start and end times to test.ini.
    ''' </summary>
    <Fact>
    Public Sub ViewGroup_ShowsThumbnailsLabelsAndEnlargedPicture()
        Dim strDir = AddGroup("20240315trip", 6)
        Dim frm = OpenMain()
        SelectGroup(frm, "2024", 0, "03")
        Assert.Equal("", frm.lbl1.Text)
        Assert.Equal("", frm.lbl2.Text)
        Dim strFirst = Path.Combine(strDir, "p01.jpg")
        Assert.Equal("64 X 48" & vbLf & CStr(New FileInfo(strFirst).LastWriteTime) & vbLf & "実画像表示", frm.lbl3.Text)
        Assert.StartsWith("64 X 48", frm.lbl5.Text)
        Assert.Equal(strFirst, CType(Field(frm, "strIdBox"), String())(3))
        Assert.NotNull(CType(Field(frm, "clspic"), clsPicDraw())(0).image)
        Assert.Equal("2024年03月15日", frm.lblDate.Text)
        Assert.Equal("20240315trip", frm.lblTitle.Text)
        Assert.Equal("1/6", frm.lblCurrent.Text)
        Assert.Equal("1/6", frm.stbpanel1.Text)
        Assert.NotEqual("", frm.stbpanel2.Text)
        Assert.StartsWith("画像表示処理完了。", frm.stbpanel3.Text)
        Assert.Equal("写真ビューア -20240315trip", frm.Text)
        Assert.Matches("^start=\d+:\d+\r?\nend=\d+:\d+", File.ReadAllText(Path.Combine(AppDir, "test.ini")))
    End Sub

    ''' <summary>
    ''' Twelve pictures, traced: 1 +1 gives 2, +5 gives 7, cmdMoveB12 steps back one to 6, and -5
    ''' gives 1, where stepping back is disabled. Setting the scroll bar to 11 shows 12/12, where
    ''' stepping forward is disabled.
    ''' </summary>
    <Fact>
    Public Sub MoveThroughGroup_StepsByOneAndFive()
        AddGroup("20240315trip", 12)
        Dim frm = OpenMain()
        SelectGroup(frm, "2024")
        frm.cmdMoveN1.PerformClick()
        Assert.Equal("2/12", frm.lblCurrent.Text)
        frm.cmdMoveN5.PerformClick()
        Assert.Equal("7/12", frm.lblCurrent.Text)
        frm.cmdMoveB12.PerformClick()
        Assert.Equal("6/12", frm.lblCurrent.Text)
        frm.cmdMoveB5.PerformClick()
        Assert.Equal("1/12", frm.lblCurrent.Text)
        Assert.False(frm.cmdMoveB1.Enabled)
        frm.hsb.Value = 11
        Assert.Equal("12/12", frm.lblCurrent.Text)
        Assert.False(frm.cmdMoveN12.Enabled)
    End Sub

    ''' <summary>
    ''' Leaving txt3, the box under the centre slot, stores its text as the comment of the current
    ''' picture p01.jpg. Clearing the box and selecting the group again shows that the text comes
    ''' back from the database.
    ''' </summary>
    <Fact>
    Public Sub EditComment_IsSavedAndShownAgain()
        Dim strDir = AddGroup("20240315trip", 2)
        Dim frm = OpenMain()
        SelectGroup(frm, "2024")
        frm.txt3.Text = "夕焼け"
        Handler(frm, "txt_Leave", frm.txt3)
        Assert.Equal("夕焼け", Scalar("SELECT comment FROM picture WHERE id='" & Path.Combine(strDir, "p01.jpg") & "'"))
        frm.txt3.Text = ""
        SelectGroup(frm, "2024")
        Assert.Equal("夕焼け", frm.txt3.Text)
    End Sub

    ''' <summary>
    ''' Of three folders only the two whose names start with a date become groups, so 3 + 2 = 5
    ''' pictures are taken in and misc is skipped. groupdate comes from the first eight characters
    ''' of the folder name, the chosen folder is kept under Import in pictureview.ini, and
    ''' cancelling is disabled once the run is done.
    ''' </summary>
    <Fact>
    Public Sub BulkImport_MakesAGroupOfEachDateFolder()
        MakePictures("import/20240315trip", 3)
        MakePictures("import/20241102sports", 2)
        MakePictures("import/misc", 1)
        Dim frm = ImportScreen(OpenMain())
        frm.txtFolder.Text = Path.Combine(PicDir, "import")
        frm.chkDefault.Checked = True
        frm.chkMakePrev.Checked = False
        Dim said = Dialogs(Sub() frm.cmdImport.PerformClick(), DialogResult.OK)
        Assert.Equal({"5枚 取り込みました。"}, said)
        Assert.Equal(2L, Scalar("SELECT COUNT(*) FROM picgroup"))
        Assert.Equal("20241102", Scalar("SELECT groupdate FROM picgroup WHERE groupname='20241102sports'"))
        Assert.Equal(5L, Scalar("SELECT COUNT(*) FROM picture"))
        Assert.Equal(Path.Combine(PicDir, "import"), ReadIni("Import", Path.Combine(AppDir, "pictureview.ini")))
        Assert.False(frm.cmdCancel.Enabled)

        ' A file that is no picture stops the import with a message; the buttons come back and
        ' the file is not held open.
        Dim strBad = Path.Combine(PicDir, "import", "20240315trip", "bad.jpg")
        File.WriteAllText(strBad, "not a picture")
        Assert.Single(Dialogs(Sub() frm.cmdImport.PerformClick(), DialogResult.OK))
        Assert.True(frm.cmdImport.Enabled And frm.cmdClose.Enabled)
        File.Open(strBad, FileMode.Open, FileAccess.ReadWrite, FileShare.None).Close()
    End Sub

    ''' <summary>
    ''' lstMethod index 1 takes one folder as one group, with the date and title typed in. Without a
    ''' title the import stops with a message. The group's id is the folder path, and its date is
    ''' 2024 + 05 + 06 = 20240506. Each picture gets a preview and its file in the preview folder.
    ''' </summary>
    <Fact>
    Public Sub OneGroupImport_TakesTypedDateAndTitle()
        Dim strDir = MakePictures("holiday", 3)
        Dim frm = ImportScreen(OpenMain())
        frm.lstMethod.SelectedIndex = 1
        frm.txtFolder.Text = strDir
        frm.txtYear.Text = "2024"
        frm.cmbMonth.SelectedItem = "05"
        frm.cmbDate.SelectedItem = "06"
        Assert.Equal({"日付、タイトルは必須です。"}, Dialogs(Sub() frm.cmdImport.PerformClick(), DialogResult.OK))
        frm.txtGroupName.Text = "運動会"
        Assert.Equal({"3枚 取り込みました。"}, Dialogs(Sub() frm.cmdImport.PerformClick(), DialogResult.OK))
        Assert.Equal("運動会", Scalar("SELECT groupname FROM picgroup WHERE groupid='" & strDir & "' AND groupdate='20240506'"))
        Assert.Equal(3L, Scalar("SELECT COUNT(*) FROM picture WHERE groupid='" & strDir & "' AND previewid IS NOT NULL"))
        Assert.Equal(3, Directory.GetFiles(Path.Combine(AppDir, "preview"), "*.jpg").Length)

        File.WriteAllText(Path.Combine(strDir, "bad.jpg"), "not a picture")
        Assert.Single(Dialogs(Sub() frm.cmdImport.PerformClick(), DialogResult.OK))
        Assert.True(frm.cmdImport.Enabled)
        File.Open(Path.Combine(strDir, "bad.jpg"), FileMode.Open, FileAccess.ReadWrite, FileShare.None).Close()
    End Sub

    ''' <summary>
    ''' The folder dialog, accepted as it opens, yields AppDir, and that path lands in txtFolder.
    ''' </summary>
    <Fact>
    Public Sub ChooseFolder_FillsTheFolderBox()
        Dim frm = ImportScreen(OpenMain())
        Dialogs(Sub() Handler(frm, "cmdFolder_Click"), DialogResult.OK)
        Assert.Equal(AppDir, frm.txtFolder.Text)
    End Sub

    ''' <summary>
    ''' The main window is hidden while the import screen is open. Closing the import screen opens a
    ''' second frmMainView rather than showing the old one again, and the new one lists the imported
    ''' year 2025.
    ''' </summary>
    <Fact>
    Public Sub BackFromImport_OpensANewMainWindowWithTheImportedGroups()
        MakePictures("import/20250101new-year", 1)
        Dim frmOld = OpenMain()
        Dim frm = ImportScreen(frmOld)
        Assert.False(frmOld.Visible)
        frm.txtFolder.Text = Path.Combine(PicDir, "import")
        Dialogs(Sub() frm.cmdImport.PerformClick(), DialogResult.OK)
        frm.cmdClose.PerformClick()
        Dim frmNew = Application.OpenForms.OfType(Of frmMainView).Last()
        Assert.NotSame(frmOld, frmNew)
        Assert.True(frmNew.Visible)
        Assert.Equal({"2025"}, Items(frmNew.lstYear.Items))
    End Sub

    ''' <summary>
    ''' Without a selected group, renaming only shows a message. An empty answer to the input box
    ''' cancels with a status message, and a name is stored and shown in the group list.
    ''' </summary>
    <Fact>
    Public Sub RenameGroup_StoresAndListsTheNewName()
        AddGroup("20240315trip", 1)
        Dim frm = OpenMain()
        Assert.Equal({"グループが選択されていません。"}, Dialogs(Sub() Handler(frm, "cmdUpGName_Click"), DialogResult.OK))
        SelectGroup(frm, "2024")
        Dialogs(Sub() Handler(frm, "cmdUpGName_Click"), "")
        Assert.Equal("ｸﾞﾙｰﾌﾟ名変更をキャンセルしました。", frm.stbpanel3.Text)
        Dialogs(Sub() Handler(frm, "cmdUpGName_Click"), "京都旅行")
        Assert.Equal("京都旅行", Scalar("SELECT groupname FROM picgroup"))
        Assert.Equal("京都旅行", frm.lsvGroup.Items(0).SubItems(1).Text)
        Assert.Equal("ｸﾞﾙｰﾌﾟ名を変更しました。", frm.stbpanel3.Text)
    End Sub

    ''' <summary>
    ''' Answering No leaves every hidden_flag at 0. Yes gives a confirmation, then a done message,
    ''' and the hidden group drops out of March, leaving only zoo listed.
    ''' </summary>
    <Fact>
    Public Sub HideGroup_AfterConfirmTheGroupLeavesTheList()
        AddGroup("20240315trip", 1)
        AddGroup("20240320zoo", 1)
        Dim frm = OpenMain()
        SelectGroup(frm, "2024")
        Dialogs(Sub() frm.cmdGHidden.PerformClick(), DialogResult.No)
        Assert.Equal(0L, Scalar("SELECT SUM(hidden_flag) FROM picgroup"))
        Dim said = Dialogs(Sub() frm.cmdGHidden.PerformClick(), DialogResult.Yes, DialogResult.OK)
        Assert.Equal({"20240315tripを非表示に設定します。", "20240315tripを非表示に設定しました。"}, said)
        Assert.Equal(1L, Scalar("SELECT hidden_flag FROM picgroup WHERE groupname='20240315trip'"))
        frm.lstMonth.SelectedItem = "03"
        Assert.Equal(1, frm.lsvGroup.Items.Count)
        Assert.Equal("20240320zoo", frm.lsvGroup.Items(0).SubItems(1).Text)
    End Sub

    ''' <summary>
    ''' Inside the hidden-group dialog, releasing with nothing selected changes nothing. After
    ''' selecting the only entry and releasing, the list is empty and the group's flag is back to 0.
    ''' Entries read yyyy/MM/dd followed by the group name.
    ''' </summary>
    <Fact>
    Public Sub HiddenGroups_ReleaseShowsTheSelectedGroupAgain()
        AddGroup("20240420secret", 1, 1)
        Dim frm = OpenMain()
        Dim listed As String() = Nothing
        Dialogs(Sub() Handler(frm, "mnuShowHidden_Click"),
                New Action(Of Form)(Sub(dlg)
                                        Dim frmHidden = CType(dlg, frmHiddenGroup)
                                        listed = Items(frmHidden.lstHidden.Items)
                                        frmHidden.cmdKaijo.PerformClick()
                                        Assert.Equal(1L, Scalar("SELECT hidden_flag FROM picgroup"))
                                        frmHidden.lstHidden.SelectedIndex = 0
                                        frmHidden.cmdKaijo.PerformClick()
                                        Assert.Equal(0, frmHidden.lstHidden.Items.Count)
                                        frmHidden.cmdClose.PerformClick()
                                    End Sub))
        Assert.Equal({"2024/04/20 20240420secret"}, listed)
        Assert.Equal(0L, Scalar("SELECT hidden_flag FROM picgroup"))
    End Sub

    ''' <summary>
    ''' Previews are written as 480 x 360 files named by their preview id, 1 to 3 in order of
    ''' creation, and each path is stored in the preview table. Selecting the group again shows the
    ''' preview label in lbl3.
    ''' </summary>
    <Fact>
    Public Sub MakePreviews_WritesPreviewFilesAndThumbnailsUseThem()
        Dim strDir = AddGroup("20240315trip", 3)
        Dim frm = OpenMain()
        SelectGroup(frm, "2024")
        Handler(frm, "mnuMakePrev_Click")
        Assert.Equal("ﾌﾟﾚﾋﾞｭｰ作成完了", frm.stbpanel3.Text)
        For intId = 1 To 3
            Dim strPreview = Path.Combine(AppDir, "preview", intId & ".jpg")
            Using img = Drawing.Image.FromFile(strPreview)
                Assert.Equal(New Drawing.Size(480, 360), img.Size)
            End Using
            Assert.Equal(strPreview, Scalar("SELECT previewpath FROM preview WHERE previewid=" & intId))
        Next
        Assert.Equal(3L, Scalar("SELECT COUNT(*) FROM picture WHERE previewid IS NOT NULL"))
        SelectGroup(frm, "2024")
        Assert.EndsWith(vbLf & "ﾌﾟﾚﾋﾞｭｰ画像表示", frm.lbl3.Text)

        ' A file that is no picture makes no preview and is not held open.
        Dim strBad = Path.Combine(strDir, "bad.jpg")
        File.WriteAllText(strBad, "not a picture")
        Assert.ThrowsAny(Of Exception)(Function() MakePreview(strBad, Nothing))
        File.Open(strBad, FileMode.Open, FileAccess.ReadWrite, FileShare.None).Close()
    End Sub

    ''' <summary>
    ''' Deleting the selected group's previews empties the preview folder and table and clears
    ''' previewid on every one of its pictures.
    ''' </summary>
    <Fact>
    Public Sub DeletePreviews_RemovesTheGroupsFilesAndRows()
        AddGroup("20240315trip", 2)
        Dim frm = OpenMain()
        SelectGroup(frm, "2024")
        Handler(frm, "mnuMakePrev_Click")
        Handler(frm, "mnuDeletePrev_Click")
        Assert.Empty(Directory.GetFiles(Path.Combine(AppDir, "preview")))
        Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM preview"))
        Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM picture WHERE previewid IS NOT NULL"))
    End Sub

    ''' <summary>
    ''' Deleting a group also removes its pictures, its preview rows and preview files, then reloads
    ''' the lists. Deleting the last group of a year takes the year out of lstYear and leaves the
    ''' group list empty.
    ''' </summary>
    <Fact>
    Public Sub DeleteGroup_RemovesGroupPicturesAndPreviewsAndReloads()
        AddGroup("20240315trip", 2)
        AddGroup("20241102sports", 1)
        Dim frm = OpenMain()
        SelectGroup(frm, "2024")
        Handler(frm, "mnuMakePrev_Click")
        Dialogs(Sub() Handler(frm, "mnuDeleteGroup_Click"), DialogResult.Yes)
        Assert.Equal("20241102sports", Scalar("SELECT group_concat(groupname) FROM picgroup"))
        Assert.Equal(1L, Scalar("SELECT COUNT(*) FROM picture"))
        Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM preview"))
        Assert.Empty(Directory.GetFiles(Path.Combine(AppDir, "preview")))
        Assert.Equal("20241102sports", frm.lsvGroup.Items(0).SubItems(1).Text)
        Assert.Equal("グループを削除しました。", frm.stbpanel3.Text)
        Assert.Equal({"2024"}, Items(frm.lstYear.Items))

        ' The year's last group: the year leaves the list, and no group is listed.
        SelectGroup(frm, "2024")
        Dialogs(Sub() Handler(frm, "mnuDeleteGroup_Click"), DialogResult.Yes)
        Assert.Empty(frm.lstYear.Items)
        Assert.Equal(0, frm.lsvGroup.Items.Count)
    End Sub

    ''' <summary>
    ''' The full wipe needs two Yes answers: Yes then No keeps both pictures. After Yes, Yes, the
    ''' third dialog reports completion, and all three tables and all three lists are empty.
    ''' </summary>
    <Fact>
    Public Sub DeleteEverything_AfterTwoConfirmationsClearsAll()
        AddGroup("20240315trip", 2)
        Dim frm = OpenMain()
        SelectGroup(frm, "2024")
        Dialogs(Sub() Handler(frm, "mnuAllDelete_Click"), DialogResult.Yes, DialogResult.No)
        Assert.Equal(2L, Scalar("SELECT COUNT(*) FROM picture"))
        Dim said = Dialogs(Sub() Handler(frm, "mnuAllDelete_Click"), DialogResult.Yes, DialogResult.Yes, DialogResult.OK)
        Assert.Equal("初期化処理を完了しました。", said(2))
        Assert.Equal(0L, Scalar("SELECT (SELECT COUNT(*) FROM picture) + (SELECT COUNT(*) FROM picgroup) + (SELECT COUNT(*) FROM preview)"))
        Assert.Equal(0, frm.lstYear.Items.Count + frm.lstMonth.Items.Count + frm.lsvGroup.Items.Count)
    End Sub

    ''' <summary>
    ''' Double-clicking pic4, the slot after the centre, opens the enlarged view on picture 2 of 3
    ''' at 640 wide. Choosing size index 3 is saved as UpViewSize 4 and gives 960 next time.
    ''' MenuItem1 copies the current path, which is p03 after scrolling.
    ''' </summary>
    <Fact>
    Public Sub EnlargedView_ShowsThePictureAndKeepsItsSize()
        Dim strDir = AddGroup("20240315trip", 3)
        Dim frm = OpenMain()
        SelectGroup(frm, "2024")
        Dialogs(Sub() Handler(frm, "pic_dbclick", frm.pic4),
                New Action(Of Form)(Sub(dlg)
                                        Dim frmUp = CType(dlg, frmUp)
                                        Assert.Equal("2/3", frmUp.lblCurrent.Text)
                                        Assert.Equal(640, frmUp.picV.Width)
                                        frmUp.cmbSize.SelectedIndex = 3
                                        frmUp.hsb.Value = 2
                                        Assert.Equal("3/3", frmUp.lblCurrent.Text)
                                        Handler(frmUp, "MenuItem1_Click")
                                        dlg.Close()
                                    End Sub))
        Assert.Equal(Path.Combine(strDir, "p03.jpg"), Clipboard.GetText())
        Assert.Equal("4", ReadIni("UpViewSize", Path.Combine(AppDir, "pictureview.ini")))
        Dialogs(Sub() frm.cmdUpView.PerformClick(),
                New Action(Of Form)(Sub(dlg)
                                        Assert.Equal(960, CType(dlg, frmUp).picV.Width)
                                        Assert.Equal("1/3", CType(dlg, frmUp).lblCurrent.Text)
                                        dlg.Close()
                                    End Sub))

        ' A picture file gone from the disk: scrolling to it says so, and the view goes on.
        File.Delete(Path.Combine(strDir, "p02.jpg"))
        Dim frmGone As New frmUp
        frmGone.Show()
        Dim said = Dialogs(Sub() frmGone.hsb.Value = 1, DialogResult.OK)
        Assert.StartsWith("System.IO.FileNotFoundException", said(0))
        Assert.Equal("2/3", frmGone.lblCurrent.Text)
        frmGone.Close()
    End Sub

    ''' <summary>
    ''' SourceControl of a ContextMenu is normally set only when the menu pops up over a control, so
    ''' Mono's private src_control field is set through reflection to make pic4, the second picture,
    ''' the source.
    ''' </summary>
    <Fact>
    Public Sub CopyFromMainWindow_PutsThePathOnTheClipboard()
        Dim strDir = AddGroup("20240315trip", 2)
        Dim frm = OpenMain()
        SelectGroup(frm, "2024")
        GetType(ContextMenu).GetField("src_control", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(frm.cmnu, frm.pic4)
        Handler(frm, "cmnuPathCopy_Click")
        Assert.Equal(Path.Combine(strDir, "p02.jpg"), Clipboard.GetText())
        ' Mono's X11 clipboard holds text only, so the image copy can only be run here.
        Handler(frm, "cmnuCopy_Click")
    End Sub

    ''' <summary>
    ''' Two groups count, hidden one included, with three pictures. Only the selected two-picture
    ''' group got previews, so database and folder both count 2.
    ''' </summary>
    <Fact>
    Public Sub Information_ShowsTheCounts()
        AddGroup("20240315trip", 2)
        AddGroup("20240420secret", 1, 1)
        Dim frm = OpenMain()
        SelectGroup(frm, "2024")
        Handler(frm, "mnuMakePrev_Click")
        Dialogs(Sub() Handler(frm, "mnuInfo_Click"),
                New Action(Of Form)(Sub(dlg)
                                        Dim frmInfo = CType(dlg, frmInfo)
                                        Assert.Equal("2ｸﾞﾙｰﾌﾟ", frmInfo.lblGCnt.Text)
                                        Assert.Equal("3枚", frmInfo.lblPicCnt.Text)
                                        Assert.Equal("2枚", frmInfo.lblPreDbCnt.Text)
                                        Assert.Equal("2枚", frmInfo.lblPreFileCnt.Text)
                                        Assert.Equal("1ｸﾞﾙｰﾌﾟ", frmInfo.lblHiddenCnt.Text)
                                        dlg.Close()
                                    End Sub))
    End Sub

    <Fact>
    Public Sub Print_BehindTheKeyCheck_HandsTheGroupToThePrintProgram()
        Dim strDir = AddGroup("20240315trip", 2)
        Dim frm = OpenMain()
        Assert.False(frm.cmdPrint.Visible)
        Assert.Equal({"グループを選択してください。"}, Dialogs(Sub() Handler(frm, "mnuPrint_Click"), DialogResult.OK))
        SelectGroup(frm, "2024")
        Handler(frm, "mnuPrint_Click")
        Dim strPrintDir = Path.Combine(AppDir, "PhotoPrint504")
        Assert.Equal(strDir, ReadIni("ImageFolder", Path.Combine(strPrintDir, "PhotoPrint.ini")))
        Dim info As New ProcessStartInfo("mono", """" & Path.Combine(strPrintDir, "PhotoPrint.exe") & """") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using proc = Process.Start(info)
            Dim strOut = proc.StandardOutput.ReadToEnd()
            Assert.Equal(Path.Combine(strDir, "p01.jpg") & vbLf & Path.Combine(strDir, "p02.jpg") & vbLf & "2 files to print" & vbLf, strOut)
        End Using
    End Sub

    ''' <summary>
    ''' With the manual beside the program no dialog appears. With it moved away a message appears,
    ''' and Finally moves it back so later tests still find it.
    ''' </summary>
    <Fact>
    Public Sub Help_OpensTheManualBesideTheProgram_OrSaysItIsMissing()
        Dim frm = OpenMain()
        Dim strManual = Path.Combine(AppDir, "マニュアル.pdf")
        Assert.True(File.Exists(strManual))
        Assert.Empty(Dialogs(Sub() Handler(frm, "mnuHelp_Click")))
        File.Move(strManual, strManual & ".away")
        Try
            Assert.Equal({"ヘルプファイルが存在しません。"}, Dialogs(Sub() frm.cmdHelp.PerformClick(), DialogResult.OK))
        Finally
            File.Move(strManual & ".away", strManual)
        End Try
    End Sub

    ''' <summary>
    ''' Stops short of the End in frmMainView_Closing, which would end the test run: the program's
    ''' Closing handler is taken off for the test, and one that cancels stands in its place.
    ''' </summary>
    <Fact>
    Public Sub Exit_MenuClosesTheMainWindow()
        Dim frm = OpenMain()
        ' CreateDelegate binds to the form's own handler method by name, giving a delegate equal
        ' to the one the form attached, which is what RemoveEventHandler must match to detach it.
        Dim evt = GetType(Form).GetEvent("Closing")
        Dim programs = [Delegate].CreateDelegate(evt.EventHandlerType, frm, "frmMainView_Closing")
        evt.RemoveEventHandler(frm, programs)
        Dim blnClosing As Boolean = False
        AddHandler frm.Closing, Sub(s, e)
                                    blnClosing = True
                                    e.Cancel = True
                                End Sub
        frm.mnuEnd.PerformClick()
        Assert.True(blnClosing)
    End Sub
End Class
