' Lists the picture groups whose hidden_flag is 1 and lets the user clear that flag for a selected
' one. The load handler writes each group as a formatted date plus its name. cmdKaijo_Click cuts
' that same text apart to find the row to update, so both must keep one layout.
Partial Public Class frmHiddenGroup

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化処理を追加してください。
    End Sub

    Private Sub frmHiddenGroup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim cn As New OleDb.OleDbConnection
        Dim cm As New OleDb.OleDbCommand
        Dim ds As OleDb.OleDbDataReader
        Dim strDate As String

        Me.FormBorderStyle = FormBorderStyle.FixedSingle
        cn.ConnectionString = g_strConStr
        cn.Open()
        ' The connection, and with it the reader, is closed even when reading fails.
        Try
            cm = cn.CreateCommand
            cm.CommandText = "SELECT groupname,groupdate FROM picgroup WHERE hidden_flag=1"
            ds = cm.ExecuteReader
            Do While ds.Read
                strDate = ds("groupdate")
                ' groupdate is read as an eight-character string and shown as four, two and two
                ' characters joined by slashes, then a space and the group name from column 0.
                ' That puts 11 characters before the name.
                lstHidden.Items.Add(strDate.Substring(0, 4) & "/" & strDate.Substring(4, 2) & "/" & strDate.Substring(6, 2) & " " & ds(0))
            Loop
            ds.Close()
        Finally
            cn.Close()
        End Try
    End Sub

    Private Sub cmdKaijo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKaijo.Click
        Dim cn As New OleDb.OleDbConnection
        Dim cm As New OleDb.OleDbCommand
        Dim strDate As String
        Dim strGname As String

        If lstHidden.SelectedItem Is Nothing Then
            Exit Sub
        End If
        ' Skips the slashes at offsets 4 and 7 to rebuild the stored eight-character date. The
        ' name starts at offset 11, after the 10-character date and the space.
        strDate = CStr(lstHidden.SelectedItem).Substring(0, 4) & CStr(lstHidden.SelectedItem).Substring(5, 2) & CStr(lstHidden.SelectedItem).Substring(8, 2)
        strGname = CStr(lstHidden.SelectedItem).Substring(11)
        cn.ConnectionString = g_strConStr
        cn.Open()
        Try
            cm = cn.CreateCommand
            cm.CommandText = "UPDATE picgroup SET hidden_flag=0 WHERE groupdate=? AND groupname=?"
            cm.Parameters.AddWithValue("?", strDate)
            cm.Parameters.AddWithValue("?", strGname)
            cm.ExecuteNonQuery()
        Finally
            cn.Close()
        End Try
        ' Removed only after the update ran without throwing.
        lstHidden.Items.Remove(lstHidden.SelectedItem)
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
