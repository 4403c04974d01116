''' <summary>
''' claExtractTex's Office jobs, run against the Office stand-in in stubs/Office.
''' </summary>
Public Class OfficeTests
    Implements IDisposable

    Private ReadOnly zc_Dir As String = NewDataFolder()

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Each Office type on its own: ReleaseApp() also empties the hidden WebBrowser, which has no
        ' engine under Mono once an .htm has been read.
        For Each enType As Enums.FileType In {Enums.FileType.tpWord, Enums.FileType.tpExcel, Enums.FileType.tpPpt}
            claExtractTex.ReleaseApp(Nothing, enType)
        Next
        modGloba2.shaInsideVersion = Enums.InsideVersion.非内部版本
    End Sub

    Private Function NewFile(ByVal cName As String, ByVal cText As String) As String
        Dim cFile As String = Path.Combine(zc_Dir, cName)
        File.WriteAllText(cFile, cText)
        Return cFile
    End Function

    <Fact>
    Public Sub ExtractTexReadsWordExcelAndPowerPointFiles()
        Dim oExtract As New claExtractTex
        Assert.Equal("第一段" & vbCrLf & "第二段", oExtract.ExtractTex(NewFile("a.doc", "第一段" & vbCrLf & "第二段" & vbCrLf)))
        Assert.Equal("a" & vbTab & "1" & vbCrLf & "b" & vbTab & "2", oExtract.ExtractTex(NewFile("b.xls", "a" & vbTab & "1" & vbCrLf & ChrW(12) & "b" & vbTab & "2")))
        Assert.Equal("标题" & vbCrLf & "要点一" & vbCrLf & "第二页", oExtract.ExtractTex(NewFile("c.ppt", "标题" & vbLf & vbLf & "要点一" & vbLf & ChrW(12) & "第二页")))
    End Sub
End Class
