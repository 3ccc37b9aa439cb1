''' <summary>
''' Wraps OleDb access for the rest of the program. ExecSelectAuto opens the shared connection field
''' and returns a live reader that stays bound to it. Each such call must be followed by CloseDb
''' before the next ExecSelectAuto. ExecAuto uses the same field but closes it itself. DataExist,
''' GetPicCnt and GetCount each open a local connection from g_strConStr, read one count and close
''' it, so they never touch the shared state.
''' </summary>
Public Class clsMyDb
    '****************************************************
    'クラス名：clsMyDb
    'クラス機能：クラス内で接続オブジェクトを生成し、SELECT文を実行する。
    ' 最後にCloseDbでリーダーと接続を閉じる。
    '****************************************************
    Private cn As New OleDb.OleDbConnection
    Private cmd As New OleDb.OleDbCommand
    ''' <summary>
    ''' Kept so CloseDb can close the reader from the last ExecSelectAuto. It is Nothing until that
    ''' first call, so calling CloseDb before then fails.
    ''' </summary>
    Private dr As OleDb.OleDbDataReader
    Private strConnectionString As String

    Public Property SetConnectionString() As String
        Get
            Return strConnectionString
        End Get
        Set(ByVal Value As String)
            '使用する接続をメイン画面から設定
            strConnectionString = Value
        End Set
    End Property
    '*******************************
    '引数：strSql -> [I/-] SELECT用のSQL文
    '戻り値：dr -> [O/OleDbDataReader] データリーダー
    '関数概要：SELECT文を実行し、その結果を取得する。
    '*******************************
    Public Function ExecSelectAuto(ByVal strSql As String) As OleDb.OleDbDataReader
        ' Uses the value set through SetConnectionString, not g_strConStr. Open throws if cn is
        ' still open from an earlier call that was not followed by CloseDb.
        cn.ConnectionString = strConnectionString
        cn.Open()
        cmd = cn.CreateCommand
        cmd.CommandText = strSql
        ' The connection stays open because the reader still needs it. The caller reads the rows,
        ' then calls CloseDb.
        dr = cmd.ExecuteReader
        ExecSelectAuto = dr
    End Function


    '*******************************
    '引数：なし
    '戻り値：なし
    '関数概要：メソッド内で使用したリーダー、コネクションオブジェクトをクローズ
    '*******************************
    Public Sub CloseDb()
        dr.Close()
        cn.Close()
    End Sub
    '*******************************
    '引数：strSql -> [I/-] INSERT,UPDATE,DELETE用のSQL文
    '戻り値：なし
    '関数概要：SELECT以外のSQL文を実行する。
    '*******************************
    Public Sub ExecAuto(ByVal strSql As String)
        ' Takes the global g_strConStr rather than SetConnectionString, so setting the property
        ' has no effect here.
        cn.ConnectionString = g_strConStr
        cn.Open()
        ' Closed even when the statement fails, so the next call can open it again.
        Try
            cmd = cn.CreateCommand
            cmd.CommandText = strSql
            cmd.ExecuteNonQuery()
        Finally
            cn.Close()
        End Try
    End Sub
    '*******************************
    '引数：strTableName -> [I/-] データの有無を調べたいテーブル
    '      strFieldName -> [I/-] データの有無を調べたいフィールド
    '      strPvalue -> [I/-] データの有無を調べたい値
    '戻り値：blnRtn -> [O/Boolean] データが「ない」とtrue、あるとfalse
    '関数概要：SELECT文のWHERE句で使用した際、データがない場合trueを返す。
    '*******************************
    Public Function DataExist(ByVal strTableName As String, ByVal strFieldName As String, ByVal strPvalue As String) As Boolean
        Dim cn As New OleDb.OleDbConnection
        Dim cm As New OleDb.OleDbCommand
        Dim ds As OleDb.OleDbDataReader
        Dim blnRtn As Boolean

        blnRtn = False
        cn.ConnectionString = g_strConStr
        cn.Open()
        cm = cn.CreateCommand
        ' Table and field names go into the text as given. Only the value is bound, as a
        ' positional OleDb parameter.
        cm.CommandText = "SELECT count(*) FROM " & strTableName & " WHERE " & strFieldName & "=?"
        cm.Parameters.AddWithValue("?", strPvalue)
        ds = cm.ExecuteReader
        ds.Read()
        ' count(*) always yields one row. True means no row has the value; False means at least
        ' one does.
        If ds(0) = 0 Then
            blnRtn = True
        End If
        ds.Close()
        cn.Close()
        Return blnRtn
    End Function
    Public Function GetPicCnt() As Integer
        Dim cn As New OleDb.OleDbConnection
        Dim cm As New OleDb.OleDbCommand
        Dim ds As OleDb.OleDbDataReader
        Dim intRtn As Integer

        cn.ConnectionString = g_strConStr
        cn.Open()
        cm = cn.CreateCommand
        ' Counts the pictures of the group picked by date and name. OleDb binds ? by position, so
        ' the date must be added before the name. If no group matches, the subquery gives NULL and
        ' the count is 0.
        cm.CommandText = "SELECT COUNT(id) FROM picture pic " & _
                                      " WHERE pic.groupid = " & _
                                      "(SELECT groupid FROM picgroup WHERE groupdate=? AND groupname=?) "
        cm.Parameters.AddWithValue("?", g_strSelectDate)
        cm.Parameters.AddWithValue("?", g_strSelectGName)
        ds = cm.ExecuteReader
        ds.Read()
        intRtn = ds(0)
        ds.Close()
        cn.Close()
        Return intRtn
    End Function
    '*******************************
    '引数：strTable -> [I/-] データの有無を調べたいテーブル
    '      strField -> [I/-] データの有無を調べたいフィールド
    '      strValue -> [I/-] データの有無を調べたい値
    '戻り値：strRtn -> [O/Object] SELECT結果値
    '関数概要：アバウトダイアログの擬似ツールチップ用にレコード数を取得する。
    '*******************************
    Public Function GetCount(ByVal strTable As String, ByVal strField As String, ByVal strValue As String)
        Dim cn As New OleDb.OleDbConnection
        Dim cm As New OleDb.OleDbCommand
        Dim ds As OleDb.OleDbDataReader
        Dim strRtn As Object
        Dim strWhere As String = ""

        ' The filter is added only when both field and value are non-empty. The value is placed in
        ' the SQL verbatim, so a text value must arrive with its own quotes: strField "id" and
        ' strValue "5" give "WHERE id=5".
        If strField <> "" And strValue <> "" Then
            strWhere = "WHERE " & strField & "=" & strValue
        End If
        cn.ConnectionString = g_strConStr
        cn.Open()
        cm = cn.CreateCommand
        cm.CommandText = "SELECT COUNT(*) FROM " & strTable & " " & strWhere
        ds = cm.ExecuteReader
        ds.Read()
        strRtn = ds(0)
        ds.Close()
        cn.Close()
        Return strRtn
    End Function
End Class
