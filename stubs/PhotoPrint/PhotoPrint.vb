' Stand-in for PhotoPrint504/PhotoPrint.exe, the separate photo-printing program that pictureview2
' starts to print a group; the real one can't be had. It drives no printer: it reads ImageFolder
' from PhotoPrint.ini beside itself and writes which .jpg files of that folder it would print.
Imports System
Imports System.IO

Module PhotoPrint
    Sub Main()
        Dim strFolder As String = ""
        For Each strLine As String In File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PhotoPrint.ini"))
            If strLine.StartsWith("ImageFolder=") Then strFolder = strLine.Substring("ImageFolder=".Length)
        Next
        Dim strFiles() As String = Directory.GetFiles(strFolder, "*.jpg")
        Array.Sort(strFiles)
        For Each strFile As String In strFiles
            Console.WriteLine(strFile)
        Next
        Console.WriteLine(strFiles.Length & " files to print")
    End Sub
End Module
