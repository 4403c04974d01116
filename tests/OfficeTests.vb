''' <summary>
''' claExtractTex's Office work, run against the Office stand-in in stubs/Office.
''' </summary>
Public Class OfficeTests
    Implements IDisposable

    ''' <summary>
    ''' A fresh folder per instance, also set as the host's data folder.
    ''' </summary>
    Private ReadOnly zc_Dir As String = NewDataFolder()

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Office applications are held across instances, so they are released after each test. The
        ' version setting goes back because one test changes it.
        claExtractTex.ReleaseApp()
        modGloba2.shaInsideVersion = Enums.InsideVersion.非内部版本
    End Sub

    Private Function NewFile(ByVal cName As String, ByVal cText As String) As String
        Dim cFile As String = Path.Combine(zc_Dir, cName)
        ' No folders are created, so names passed here must not contain a folder.
        File.WriteAllText(cFile, cText)
        Return cFile
    End Function

    <Fact>
    Public Sub ExtractTexReadsWordExcelAndPowerPointFiles()
        Dim oExtract As New claExtractTex
        Assert.Equal("第一段" & vbCrLf & "第二段", oExtract.ExtractTex(NewFile("a.doc", "第一段" & vbCrLf & "第二段" & vbCrLf)))
        ' A page-break character (code 12) between sheets becomes a line break.
        Assert.Equal("a" & vbTab & "1" & vbCrLf & "b" & vbTab & "2", oExtract.ExtractTex(NewFile("b.xls", "a" & vbTab & "1" & vbCrLf & ChrW(12) & "b" & vbTab & "2")))
        ' Empty lines are dropped, and a page break between slides becomes a line break.
        Assert.Equal("标题" & vbCrLf & "要点一" & vbCrLf & "第二页", oExtract.ExtractTex(NewFile("c.ppt", "标题" & vbLf & vbLf & "要点一" & vbLf & ChrW(12) & "第二页")))
    End Sub
    <Fact>
    Public Sub PictureIdStepRunsForProgressVersionsWithoutChangingPlainText()
        modGloba2.shaInsideVersion = Enums.InsideVersion.tpProgress
        ' With tpProgress the picture step runs too, yet blanks and "|" are removed as usual.
        Assert.Equal("短文", New claExtractTex().ExtractTex(NewFile("p.doc", "  短|文  " & vbCrLf)))
    End Sub

    <Fact>
    Public Sub WordToRtfWritesAnRtfThatRichTextBoxLoadsWithTheSameText()
        Dim oExtract As New claExtractTex
        Dim cRtf As String = Path.Combine(zc_Dir, "out", "a.rtf")
        ' An empty return means success, and the missing "out" folder is created. Braces in the
        ' text must survive the RTF, and the RichTextBox shows line breaks as LF.
        Assert.Equal("", oExtract.z_WordToRtf(NewFile("a.doc", "第一段" & vbCrLf & "第二段 {x}"), cRtf))
        Using oBox As New RichTextBox
            oBox.LoadFile(cRtf)
            Assert.Equal("第一段" & vbLf & "第二段 {x}", oBox.Text)
        End Using
        ' An empty target path is refused with a message naming parameter 2.
        Assert.Contains("参数2有误", oExtract.z_WordToRtf(NewFile("b.doc", "x"), ""))
    End Sub

    <Fact>
    Public Sub WordCopyClipCopiesTheFirstPage()
        ' Only text up to and including the first page break is copied; a one-page document is
        ' copied whole.
        Assert.Equal("", New claExtractTex().z_WordCopyClip(NewFile("pages.doc", "第一页" & ChrW(12) & "第二页")))
        Assert.Equal("第一页" & ChrW(12), Clipboard.GetText)
        Assert.Equal("", New claExtractTex().z_WordCopyClip(NewFile("one.doc", "只有一页")))
        Assert.Equal("只有一页", Clipboard.GetText)
    End Sub

    <Fact>
    Public Sub PreviewIsMadeOptimisedOnceAndReusedWhileCurrent()
        Dim oExtract As New claExtractTex
        Dim cDoc As String = NewFile("c.doc", "预览内容")
        Dim nCount As Integer = 0
        ' The preview goes into a Preview folder next to the document, named after it with .htm
        ' added. nCount counts the builds.
        Dim cHtm As String = oExtract.z_GetPrevFile(cDoc, nCount)
        Assert.Equal(Path.Combine(zc_Dir, "Preview", "c.doc.htm"), cHtm)
        Assert.Equal(1, nCount)
        Assert.Contains("<p>预览内容</p>", File.ReadAllText(cHtm))
        Assert.StartsWith("<!DOCTYPE html>", File.ReadAllText(cHtm))

        File.AppendAllText(cHtm, "<!-- kept -->")
        ' While the preview is newer than the document, it is reused untouched.
        Assert.Equal(cHtm, oExtract.z_GetPrevFile(cDoc, nCount))
        Assert.Equal(1, nCount)
        Assert.Contains("kept", File.ReadAllText(cHtm))

        ' Dating the document after its preview forces a rebuild, which drops the appended marker.
        File.SetLastWriteTime(cDoc, Now.AddMinutes(5))
        Assert.Equal(cHtm, oExtract.z_GetPrevFile(cDoc, nCount))
        Assert.Equal(2, nCount)
        Assert.DoesNotContain("kept", File.ReadAllText(cHtm))
        ' A name without an Office extension comes back unchanged.
        Assert.Equal(cDoc & ".txt", oExtract.z_GetPrevFile(cDoc & ".txt"))

        ' z_ChecPrevFile rebuilds only for a source newer than the preview, and closes the document.
        Dim oWord As Object = oExtract.z_GetWordApp()
        Dim oDoc As Object = oWord.Documents.Open(cDoc, Nothing, True)
        File.AppendAllText(cHtm, "<!-- kept -->")
        ' A time before the preview's keeps it, a later one rebuilds it, and either way the
        ' document is closed afterwards.
        Assert.Equal("", claExtractTex.z_ChecPrevFile(oDoc, cDoc, File.GetLastWriteTime(cHtm).AddSeconds(-5), False))
        Assert.Contains("kept", File.ReadAllText(cHtm))
        Assert.Equal("", claExtractTex.z_ChecPrevFile(oDoc, cDoc, Now.AddMinutes(10), False))
        Assert.DoesNotContain("kept", File.ReadAllText(cHtm))
        Assert.Throws(Of Runtime.InteropServices.COMException)(Function() oWord.ActiveDocument)
    End Sub

    <Fact>
    Public Sub ChecWordBoldUnboldsTheDocumentAndItsPreview()
        Dim oExtract As New claExtractTex
        ' A bold title over plain text stays as it is.
        Dim cMixed As String = NewFile("title.doc", "{\rtf1\ansi{\fonttbl{\f0 Arial;}}\f0 {\b Title}\par body\par}")
        Assert.Contains("<p><b>Title</b></p>", File.ReadAllText(oExtract.z_GetPrevFile(cMixed)))
        ' A bold title over plain text returns empty and leaves the file bold.
        Assert.Equal("", oExtract.z_ChecWordBold(cMixed))
        Assert.Contains("\b ", File.ReadAllText(cMixed))

        Dim cDoc As String = NewFile("bold.doc", "{\rtf1\ansi{\fonttbl{\f0 Arial;}}\f0 {\b Title\par body}\par}")
        Dim cHtm As String = oExtract.z_GetPrevFile(cDoc)
        Assert.Contains("<p><b>Title</b></p>", File.ReadAllText(cHtm))
        ' Bold over the whole body is removed from both the document and its preview, and
        ' "Cj-Changed" is returned; a second call finds nothing to change.
        Assert.Equal("Cj-Changed", oExtract.z_ChecWordBold(cDoc))
        Assert.DoesNotContain("<b>", File.ReadAllText(cHtm))
        Assert.DoesNotContain("\b ", File.ReadAllText(cDoc))
        Assert.Equal("", oExtract.z_ChecWordBold(cDoc))
    End Sub

    <Fact>
    Public Sub ReleaseAppQuitsWordAndTheNextCallAttachesAgain()
        Dim oExtract As New claExtractTex
        Dim oWord As Object = oExtract.z_GetWordApp()
        Assert.Same(oWord, oExtract.z_GetWordApp())
        Dim oHeld As Object = oWord
        ' The variable is passed by reference and set to Nothing. The old application no longer
        ' answers, and the next call attaches a new one.
        claExtractTex.ReleaseApp(oWord, Enums.FileType.tpWord)
        Assert.Null(oWord)
        Assert.Throws(Of Runtime.InteropServices.COMException)(Function() oHeld.Documents)
        Assert.NotSame(oHeld, oExtract.z_GetWordApp())

        ' Releasing everything after a web page was read (its hidden browser has no engine here).
        Dim oAgain As Object = oExtract.z_GetWordApp()
        Assert.Equal("页", oExtract.ExtractTex(NewFile("page.htm", "<body>页</body>")))
        ' With no arguments, every held application is released, Word included.
        claExtractTex.ReleaseApp()
        Assert.NotSame(oAgain, oExtract.z_GetWordApp())
    End Sub
End Class
