Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Mono.Data.Sqlite

<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: a fresh pictureview.db made from src/pictureview.sql beside the test
''' program (its Application.StartupPath), small JPEG files, calls of the forms' private handlers,
''' and answers to the dialogs that those handlers open.
''' </summary>
Module Support
    Public ReadOnly AppDir As String = Application.StartupPath
    Public ReadOnly PicDir As String = Path.Combine(Path.GetTempPath(), "pictureview2-tests")

    Public Sub FreshDb()
        For Each strName In {"pictureview.db", "pictureview.db-wal", "pictureview.db-shm", "pictureview.ini", "test.ini"}
            File.Delete(Path.Combine(AppDir, strName))
        Next
        For Each strDir In {Path.Combine(AppDir, "preview"), PicDir}
            If Directory.Exists(strDir) Then Directory.Delete(strDir, True)
        Next
        Using cn As New SqliteConnection("Data Source=" & Path.Combine(AppDir, "pictureview.db") & ";Journal Mode=Default")
            cn.Open()
            Using cmd = cn.CreateCommand()
                cmd.CommandText = File.ReadAllText(Path.Combine(AppDir, "pictureview.sql"))
                cmd.ExecuteNonQuery()
            End Using
        End Using
        g_strSelectDate = ""
        g_strSelectGName = ""
    End Sub

    Public Function Scalar(ByVal strSql As String) As Object
        Using cn As New SqliteConnection("Data Source=" & Path.Combine(AppDir, "pictureview.db") & ";Journal Mode=Default")
            cn.Open()
            Using cmd = cn.CreateCommand()
                cmd.CommandText = strSql
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    ''' <summary>Writes intCount JPEG files p01.jpg, p02.jpg, ... into a folder under PicDir.</summary>
    Public Function MakePictures(ByVal strFolder As String, ByVal intCount As Integer, Optional ByVal intWidth As Integer = 64, Optional ByVal intHeight As Integer = 48) As String
        Dim strDir As String = Path.Combine(PicDir, strFolder)
        Directory.CreateDirectory(strDir)
        For intIdx As Integer = 1 To intCount
            Using bmp As New Drawing.Bitmap(intWidth, intHeight)
                Using g = Drawing.Graphics.FromImage(bmp)
                    g.Clear(Drawing.Color.FromArgb(intIdx * 20 Mod 256, 100, 200))
                End Using
                bmp.Save(Path.Combine(strDir, "p" & intIdx.ToString("00") & ".jpg"), Drawing.Imaging.ImageFormat.Jpeg)
            End Using
        Next
        Return strDir
    End Function

    ''' <summary>A group and its pictures, written with the INSERTs that the bulk import uses.</summary>
    Public Function AddGroup(ByVal strFolder As String, ByVal intCount As Integer, Optional ByVal intHidden As Integer = 0) As String
        Dim strDir As String = MakePictures(strFolder, intCount)
        Dim db As New clsMyDb
        db.ExecAuto("INSERT INTO picgroup(groupid,groupname,groupdate,hidden_flag) VALUES('" & strDir & "','" & strFolder & "','" & strFolder.Substring(0, 8) & "'," & intHidden & ")")
        For Each strFile In Directory.GetFiles(strDir, "*.jpg")
            db.ExecAuto("INSERT INTO picture VALUES('" & strFile & "',NULL,64,48,0,NULL,'" & strDir & "')")
        Next
        Return strDir
    End Function

    ''' <summary>A main window as Sub Main makes it, shown so that its Load runs.</summary>
    Public Function OpenMain() As frmMainView
        Dim frm As New frmMainView
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    ''' <summary>Selects a year, optionally a month, and the group at intRow, as clicks do.</summary>
    Public Sub SelectGroup(ByVal frm As frmMainView, ByVal strYear As String, Optional ByVal intRow As Integer = 0, Optional ByVal strMonth As String = Nothing)
        frm.lstYear.SelectedItem = strYear
        If strMonth IsNot Nothing Then frm.lstMonth.SelectedItem = strMonth
        frm.lsvGroup.Items(intRow).Selected = False
        frm.lsvGroup.Items(intRow).Selected = True
        Application.DoEvents()
    End Sub

    ''' <summary>Calls a form's private event handler, as a click on its control does.</summary>
    Public Sub Handler(ByVal frm As Object, ByVal strName As String, Optional ByVal sender As Object = Nothing)
        Try
            frm.GetType().GetMethod(strName, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, {sender, EventArgs.Empty})
        Catch ex As TargetInvocationException
            Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
        End Try
    End Sub

    Public Function Field(ByVal obj As Object, ByVal strName As String) As Object
        Return obj.GetType().GetField(strName, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(obj)
    End Function

    ''' <summary>
    ''' Runs action and answers each modal dialog it opens with the next reply: a DialogResult
    ''' (a message box, or OK on a folder dialog), a String (typed into an InputBox, then OK) or an
    ''' Action(Of Form) (for the program's own dialogs). Returns what each message box said.
    ''' </summary>
    Public Function Dialogs(ByVal action As Action, ByVal ParamArray replies() As Object) As List(Of String)
        Dim said As New List(Of String)
        Dim intNext As Integer = 0
        Dim handled As New List(Of Form)(Application.OpenForms.Cast(Of Form))
        Dim tmr As New Timer With {.Interval = 30}
        AddHandler tmr.Tick,
            Sub()
                For Each frm As Form In New ArrayList(Application.OpenForms)
                    If Not frm.Modal OrElse handled.Contains(frm) OrElse Not frm.Visible Then Continue For
                    handled.Add(frm)
                    Dim fldText = frm.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                    said.Add(If(fldText IsNot Nothing, CStr(fldText.GetValue(frm)), frm.Text))
                    Dim reply As Object = If(intNext < replies.Length, replies(intNext), DialogResult.Cancel)
                    intNext += 1
                    If TypeOf reply Is Action(Of Form) Then
                        CType(reply, Action(Of Form))(frm)
                    ElseIf TypeOf reply Is String Then
                        frm.Controls.OfType(Of TextBox)().First().Text = CStr(reply)
                        frm.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                    ElseIf fldText Is Nothing AndAlso CType(reply, DialogResult) = DialogResult.OK Then
                        frm.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                    Else
                        frm.DialogResult = CType(reply, DialogResult)
                    End If
                Next
            End Sub
        tmr.Start()
        Try
            action()
        Finally
            tmr.Stop()
        End Try
        Return said
    End Function
End Module
