' Loads one picture of the selected group on a background thread and draws it onto a PictureBox.
' SetPic starts ReadPicture, which finds the row at the given position, builds the label and
' comment, and loads a scaled bitmap into bm before raising blnReaded. DispPic and GetInfoDispPic
' wait on that flag, then paint bm directly on the control surface. SetObj and the image property
' fill bm from an existing image instead, and Dispose releases bm and the surface before each new
' image.
Imports System.Threading.Thread

Public Class clsPicDraw
    '**************************************
    'クラス名：clsPicDraw
    'クラス概要：pictureboxへの実画像描画を行う。
    '**************************************

    Private clsDb As New clsMyDb
    Private intReadIdx As Short
    Private PicBox As PictureBox
    Private g As Graphics
    Private bm As Bitmap
    Private strLabel As String
    Private strComment As String
    Private strId As String
    ''' <summary>
    ''' Set True by ReadPicture once bm and the text fields are filled. The display methods spin on
    ''' it, so it must become True for them to return.
    ''' </summary>
    Private blnReaded As Boolean
    Private blnGetObj As Boolean
    Private blnDisped As Boolean
    Private thRead As System.Threading.Thread


    Public Sub New(ByVal p_Picbox As PictureBox)
        PicBox = p_Picbox
    End Sub
    '*******************************
    '引数：p_intReadIdx  -> [I/-]：読込位置MAX-現在のフォルダに入っている写真枚数-1
    '戻り値：なし
    '関数概要：読込位置を指定するsetメソッド
    '*******************************
    Public Sub SetPic(ByVal p_intReadIdx As Short)
        intReadIdx = p_intReadIdx
        ' -1 means there is no picture to read. The flag is raised at once, so a following DispPic
        ' returns without waiting, and whatever bm holds is left in place.
        If p_intReadIdx <> -1 Then
            blnReaded = False
            blnGetObj = False
            blnDisped = False
            'SetObjで使用したものを削除
            Dispose()
            thRead = New System.Threading.Thread(AddressOf ReadPicture)
            thRead.Priority = System.Threading.ThreadPriority.Highest
            thRead.Start()
        ElseIf p_intReadIdx = -1 Then
            blnReaded = True
            blnGetObj = False
            blnDisped = False
        End If
    End Sub
    Private Sub ReadPicture()
        Dim rs As OleDb.OleDbDataReader
        Dim bm_original As Image
        Dim strTargetImgPath As String
        Dim intLoopCnt As Short
        Dim fs As System.IO.FileStream

        clsDb.SetConnectionString = g_strConStr
        rs = clsDb.ExecSelectAuto("SELECT pic.id, pic.width , pic.height , pic.comment, pre.previewpath " & _
                                  "FROM picture pic LEFT OUTER JOIN preview pre ON pic.previewid = pre.previewid " & _
                                  "WHERE pic.groupid =(SELECT groupid FROM picgroup WHERE groupdate='" & Replace(g_strSelectDate, "'", "''") & _
                                  "' AND groupname='" & Replace(g_strSelectGName, "'", "''") & "') ORDER BY pic.id")
        'レコードの該当場所へ移動
        For intLoopCnt = -1 To intReadIdx - 1
            rs.Read()
        Next
        ' The id column is used as a file path. Its last write time goes on the label's second
        ' line, under width X height.
        strLabel = rs("width") & " X " & rs("height") & vbLf & CStr(New System.IO.FileInfo(rs("id")).LastWriteTime)
        If Not IsDBNull(rs("comment")) Then
            strComment = rs("comment")
        Else
            strComment = ""
        End If
        'プレビューパスがなければidを、あればプレビューパスをセット
        If IsDBNull(rs("previewpath")) Then
            strTargetImgPath = rs("id")
            strLabel = strLabel & vbLf & "実画像表示"
        Else
            If Not IsDBNull(rs("previewpath")) Then
                strTargetImgPath = rs("previewpath")
                strLabel = strLabel & vbLf & "ﾌﾟﾚﾋﾞｭｰ画像表示"
            End If
        End If
        strId = rs("id")
        rs.Close()
        ' CloseDb also closes the shared connection, so the next SetPic can open it again.
        clsDb.CloseDb()

        'ターゲットとなる画像をビットマップ形式で取得
        fs = New System.IO.FileStream(strTargetImgPath, System.IO.FileMode.Open, System.IO.FileAccess.Read)
        bm_original = Image.FromStream(fs)
        ' The image is scaled to a fixed 480 by 360, and the source is released with its stream,
        ' so the file is not held open after reading.
        bm = New Bitmap(bm_original, 480, 360)
        bm_original.Dispose()
        fs.Close()
        ' Raised last, so waiting display calls only see bm once it is complete.
        blnReaded = True
    End Sub

    Public Sub ClearPic()
        Dispose()
        ' Refresh repaints the control, which wipes what DispPic drew through CreateGraphics.
        PicBox.Refresh()
        strId = ""
        strLabel = ""
        strComment = ""
    End Sub

    Public Sub DispPic()
        While blnReaded = False
            Sleep(5)
        End While
        If Not bm Is Nothing Then
            ' Drawing goes straight to the control surface, so any later repaint of the PictureBox
            ' erases it. The surface of an earlier draw is released first.
            If Not g Is Nothing Then g.Dispose()
            g = PicBox.CreateGraphics
            g.DrawImage(bm, 0, 0, PicBox.Width, PicBox.Height)
        End If
        blnDisped = True
    End Sub

    Public Sub GetInfo(ByRef strRtnLabel As String, ByRef strRtnComment As String, ByRef strRtnId As String)
        strRtnLabel = strLabel
        strRtnComment = strComment
        strRtnId = strId
        blnGetObj = True
    End Sub

    ''' <summary>
    ''' Does the work of DispPic followed by GetInfo in one call.
    ''' </summary>
    Public Sub GetInfoDispPic(ByRef strRtnLabel As String, ByRef strRtnComment As String, ByRef strRtnId As String)
        While blnReaded = False
            Sleep(5)
        End While
        If Not bm Is Nothing Then
            If Not g Is Nothing Then g.Dispose()
            g = PicBox.CreateGraphics
            g.DrawImage(bm, 0, 0, PicBox.Width, PicBox.Height)
        End If
        strRtnLabel = strLabel
        strRtnComment = strComment
        strRtnId = strId
        blnDisped = True
        blnGetObj = True
    End Sub


    Public Property image() As Image
        Set(ByVal p_img As Image)
            If Not p_img Is Nothing Then
                'SetObjの前に既存データがあれば削除
                Dispose()
                ' Scaled to the control's current size, unlike ReadPicture's fixed 480 by 360.
                bm = New Bitmap(p_img, PicBox.Width, PicBox.Height)
            End If
        End Set
        Get
            image = bm
        End Get
    End Property

    Public Property Label() As String
        Set(ByVal Value As String)
            strLabel = Value
        End Set
        Get
            Label = strLabel
        End Get
    End Property

    Public Property Comment() As String
        Set(ByVal Value As String)
            strComment = Value
        End Set
        Get
            Comment = strComment
        End Get
    End Property

    Public Property Id() As String
        Set(ByVal Value As String)
            strId = Value
        End Set
        Get
            Id = strId
        End Get
    End Property

    Public Property Disped() As Boolean
        Set(ByVal Value As Boolean)
        End Set
        Get
            Disped = blnDisped
        End Get
    End Property

    Public Sub SetObj(ByVal p_img As Image, ByVal p_strLabel As String, ByVal p_strComment As String, ByVal p_strId As String)
        'SetObjの前に既存データがあれば削除処理実行
        Dispose()
        'ドラッグアンドドロップした画像をセット（実質前のセット画像も自動的にDispose）
        bm = CType(p_img.Clone, Bitmap)
        strLabel = p_strLabel
        strComment = p_strComment
        strId = p_strId
    End Sub

    ''' <summary>
    ''' Both fields are set to Nothing after release, so repeated calls and the Nothing checks in
    ''' the draw methods stay valid.
    ''' </summary>
    Public Sub Dispose()
        If Not bm Is Nothing Then
            bm.Dispose()
            bm = Nothing
        End If
        If Not g Is Nothing Then
            g.Dispose()
            g = Nothing
        End If
    End Sub
End Class
