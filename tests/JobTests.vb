Imports System.IO
Imports Xunit

''' <summary>One short test for each job of the program, through its own forms and classes.</summary>
Public Class JobTests
    Public Sub New()
        FreshDb()
    End Sub

    <Fact>
    Public Sub Start_ListsEachYearThatHasAGroup()
        AddGroup("20230105new-year", 1)
        AddGroup("20240315trip", 1)
        AddGroup("20240401hanami", 1)
        Dim frm = OpenMain()
        Assert.Equal({"2023", "2024"}, frm.lstYear.Items.Cast(Of Object).Select(Function(o) CStr(o)).OrderBy(Function(s) s))
    End Sub
End Class
