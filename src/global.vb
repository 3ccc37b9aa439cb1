' Holds state shared across the program: the Jet connection string for pictureview.db beside the
' executable, and the selected group date and name and double-clicked index that forms hand to one
' another. It also has a small key=value file reader and writer, a check that text starts with an
' eight-digit date shape, and a replacer for SQL text. WriteIni and ReadIni stop at the first
' empty line or after 16 lines. Content past that point is invisible to both, and WriteIni drops
' it when it rewrites the file.
Imports System
Imports System.IO
Imports System.Data.OleDb
Imports System.Windows.Forms

Module [global]
    Public g_intDbClickIdx As Int16
    Public g_strConStr As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & Application.StartupPath & "\pictureview.db"
 
    Public g_strSelectDate As String = ""
    Public g_strSelectGName As String = ""

    ''' <summary>
    ''' Reads the kept lines, then rewrites the whole file. A line whose text before the first "="
    ''' equals the key gets the new value; if no line matched, key=value is appended. For example,
    ''' lines "A=1" and "UpViewSize=2" with key UpViewSize and value 3 become "A=1" and
    ''' "UpViewSize=3".
    ''' </summary>
    Sub WriteIni(ByVal strKoumoku As String, ByVal strValue As String, ByVal strFilePath As String)
        Dim blnHit As Boolean = False
        Dim sr As StreamReader
        Dim sw As StreamWriter
        Dim strKoumokuArray(16) As String
        Dim strKoumokuBuf() As String
        Dim shortCnt1, shortCnt2 As Integer

        shortCnt1 = 0
        shortCnt2 = 0

        If File.Exists(strFilePath) = True Then
            sr = New StreamReader(strFilePath)
            strKoumokuArray(shortCnt1) = sr.ReadLine

            ' In VB a Nothing string equals "", so end of file ends the loop just as an empty line
            ' does. shortCnt1 ends as the number of lines kept, at most 16.
            While Not "" = strKoumokuArray(shortCnt1) And shortCnt1 < 16
                shortCnt1 = shortCnt1 + 1
                strKoumokuArray(shortCnt1) = sr.ReadLine
            End While
            sr.Close()
        End If
        sw = New StreamWriter(strFilePath)
        While shortCnt2 < shortCnt1
            strKoumokuBuf = strKoumokuArray(shortCnt2).Split(New Char() {"="})
            If strKoumokuBuf(0) = strKoumoku Then
                strKoumokuArray(shortCnt2) = strKoumokuBuf(0) & "=" & strValue
                blnHit = True
            End If
            sw.WriteLine(strKoumokuArray(shortCnt2))
            shortCnt2 = shortCnt2 + 1
        End While
        If blnHit = False Then
            sw.WriteLine(strKoumoku & "=" & strValue)
        End If
        sw.Close()
    End Sub


    ''' <summary>
    ''' Returns the text between the first and second "=" of the first kept line whose key matches.
    ''' A missing file or key gives "".
    ''' </summary>
    Public Function ReadIni(ByVal strKoumoku As String, ByVal strFilePath As String) As String
        Dim sr As StreamReader
        Dim strBuf() As String
        Dim strkoumokuArray(16) As String

        Dim rCnt As Int16 = 0

        If Not File.Exists(strFilePath) Then
            Return ""
        End If
        sr = New StreamReader(strFilePath)
        strkoumokuArray(rCnt) = sr.ReadLine
        While Not "" = strkoumokuArray(rCnt) And rCnt < 16
            strBuf = strkoumokuArray(rCnt).Split(New Char() {"="})
            If strBuf(0) = strKoumoku Then
                sr.Close()
                Return strBuf(1)
            End If
            rCnt = rCnt + 1
            strkoumokuArray(rCnt) = sr.ReadLine
        End While
        sr.Close()
        Return ""
    End Function


    ''' <summary>
    ''' Only the first eight characters are checked: all digits, characters 5-6 from 01 to 12, and
    ''' characters 7-8 from 01 to 31. Day 31 passes for every month, and anything after the eighth
    ''' character is ignored.
    ''' </summary>
    Public Function IsDate(ByVal strValue As String) As Boolean
        Dim chrArray As Char()
        Dim sintCnt As Int16
        chrArray = strValue.ToCharArray()
        If chrArray.Length < 8 Then
            Return False
        End If
        For sintCnt = 0 To 7
            If Char.IsDigit(chrArray(sintCnt)) = False Then
                Return False
            End If
        Next
        If Not (CDbl(strValue.Substring(4, 2)) >= 1 And CDbl(strValue.Substring(4, 2)) <= 12) Then
            Return False
        End If
        If Not (CDbl(strValue.Substring(6, 2)) >= 1 And CDbl(strValue.Substring(6, 2)) <= 31) Then
            Return False
        End If

        Return True
    End Function


    'DB問い合わせの文字置換
    Public Function ReplaceDbStr(ByVal strValue As String)
        strValue = strValue.Replace("'", "’")
        strValue = strValue.Replace(",", "，")
        Return strValue
    End Function


End Module
