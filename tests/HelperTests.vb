''' <summary>
''' The helpers that need no Office, called as a host calls them.
''' </summary>
Public Class HelperTests
    ''' <summary>
    ''' A fresh folder per instance, also set as the host's data folder.
    ''' </summary>
    Private ReadOnly zc_Dir As String = NewDataFolder()

    Private Function NewFile(ByVal cName As String, ByVal cText As String) As String
        Dim cFile As String = Path.Combine(zc_Dir, cName)
        ' Parent folders are created so names such as "page.files/part.htm" work.
        Directory.CreateDirectory(Path.GetDirectoryName(cFile))
        File.WriteAllText(cFile, cText)
        Return cFile
    End Function

    <Fact>
    Public Sub ExtractTexReadsTextHtmWithItsFolderAndUnknownTypes()
        Dim oExtract As New claExtractTex
        ' For a text file, leading blanks, the trailing "|" and the final line break are removed.
        Assert.Equal("第一行" & vbCrLf & "第二行", oExtract.ExtractTex(NewFile("a.txt", "  第一行" & vbCrLf & "第二行|" & vbCrLf)))
        Dim cHtm As String = NewFile("page.htm", "<html><head><title>T</title></head><body><p>标题</p><p>正文</p></body></html>")
        NewFile("page.files/part.htm", "<body>附属页</body>")
        NewFile("page.files/image.png", "not text")
        ' The head's title is left out. The .htm files in the page's ".files" folder follow after
        ' a blank line, while other files there are not read.
        Assert.Equal("标题" & vbCrLf & "正文" & vbCrLf & vbCrLf & "附属页", oExtract.ExtractTex(cHtm))
        ' An unknown extension holding text is read as plain text.
        Assert.Equal("纯文本", oExtract.ExtractTex(NewFile("b.dat", "纯文本")))
        Dim cBin As String = Path.Combine(zc_Dir, "c.bin")
        File.WriteAllBytes(cBin, {1, 0, 2, 0})
        ' Content with zero bytes yields Nothing rather than text.
        Assert.Null(oExtract.ExtractTex(cBin))
    End Sub

    <Fact>
    Public Sub HtmText3DropsCommentsScriptsAndTagsAndDecodesThreeEntities()
        Assert.Null(claExtractTex.z_GetHtmText_3(Nothing))
        ' Head and comments are dropped, and each <br> becomes a line break.
        Assert.Equal("a" & vbCrLf & "b" & vbCrLf & "c", claExtractTex.z_GetHtmText_3("<head>x</head><body>a<br><!-- note -->b<br>c</body>"))
        ' A script tag with attributes loses its content too; a bare <script> loses only its tags.
        Assert.Equal("xz", claExtractTex.z_GetHtmText_3("x<script a>y</script>z"))
        Assert.Equal("xyz", claExtractTex.z_GetHtmText_3("x<script>y</script>z"))
        ' &nbsp;, &lt; and &gt; are decoded, while &amp; is kept as written.
        Assert.Equal("1 < 2 > 0 &amp;", claExtractTex.z_GetHtmText_3("1&nbsp;&lt; 2 &gt; 0 &amp;"))
        ' "<3" is kept as text, while "<b>" and "</b>" are removed as tags.
        Assert.Equal("a<3b", claExtractTex.z_GetHtmText_3("a<3<b>b</b>"))
    End Sub

    <Fact>
    Public Sub HtmOptimizeKeepsTheSmallTagSetAndDropsPlaceholderImages()
        Dim cHtm As String = NewFile("word.htm", "<html><body lang=ZH-CN>" & vbCrLf & _
            "<p class=MsoNormal><b>粗</b> <b>体</b></p>" & vbCrLf & _
            "<p class=MsoNormal>&nbsp;</p>" & vbCrLf & _
            "<p>甲<br>乙</p>" & vbCrLf & _
            "<table class=t border=1><tr><td width=""17"" valign=top><span>格</span></td></tr></table>" & vbCrLf & _
            "<p><img width=2 height=2 src=""word.files/dot.gif""><img id=p1 width=90 src=""word.files/pic.png"" alt=""图""></p>" & vbCrLf & _
            "</body></html>")
        Dim cDot As String = NewFile("word.files/dot.gif", "gif")
        Dim cPic As String = NewFile("word.files/pic.png", "png")
        ' Called with the file alone, it returns the new HTML. Class, lang, id and alt attributes
        ' and span tags go, adjacent bold runs merge across the space between them, a paragraph
        ' holding only &nbsp; becomes an empty line and <br> becomes <br />. The 2×2 image is
        ' removed, and so is its file.
        Dim cOptm As String = modHtmOptimize.z_HtmOptimize(cHtm)
        Assert.Equal("<p><b>粗 体</b></p>" & vbCrLf & vbCrLf & "<p>甲<br />乙</p>" & vbCrLf & _
            "<table border=1><tr><td width=""17"" valign=top>格</td></tr></table>" & vbCrLf & _
            "<p><img width=90 src=""word.files/pic.png"" ></p>", cOptm)
        Assert.False(File.Exists(cDot))
        Assert.True(File.Exists(cPic))

        Dim cTarget As String = Path.Combine(zc_Dir, "small.htm")
        ' With a target, it writes the file and returns True; a source holding only blanks returns
        ' False.
        Assert.True(modHtmOptimize.z_HtmOptimize(cHtm, cTarget))
        Assert.Contains("<p><b>粗 体</b></p>", File.ReadAllText(cTarget))
        Assert.False(modHtmOptimize.z_HtmOptimize(NewFile("empty.htm", "  "), cTarget))
    End Sub

    <Fact>
    Public Sub RepeatCheckFindsKeysAndBuildsTheDuplicateSql()
        ' The %, _ and single quotes exercise the escaping in the generated SQL.
        Dim cText As String = "1. 下列关于50%_的'说法'正确的是哪一项" & vbCrLf & "A. 第一个选项的内容  B. 第二个选项"
        Dim aKeys() As String = modRepeatCheck.z_GetDocKeys_arr(cText)
        ' The option line is split at the double space before "B.", and trailing blanks are
        ' trimmed.
        Assert.Equal({"1. 下列关于50%_的'说法'正确的是哪一项", "A. 第一个选项的内容", "B. 第二个选项"}, aKeys)
        Assert.True(modRepeatCheck.z_IsKeyArr(aKeys, Enums.OwnType.tpImaeg))
        Assert.False(modRepeatCheck.z_IsKeyArr({"abcd", "ab", "abcdef"}, 12))

        ' The table name is Wj1_ plus the code plus "c". The key goes into LIKE with % and _
        ' escaped by $ and quotes doubled, and the row whose rqsj_1c equals the given value,
        ' quotes doubled too, is excluded.
        Dim cSql As String = modRepeatCheck.z_GetRepeaTiSQL("002", "2024'01", cText)
        Assert.StartsWith("SELECT RQSJ_1C FROM Wj1_002c WHERE (WJMC_1C='题.doc') AND (WBNR_1C LIKE '%", cSql)
        Assert.Contains("50$%$_的''说法''", cSql)
        Assert.EndsWith(" AND rqsj_1c<>'2024''01'", cSql)

        Dim oBmc As New DataTable
        oBmc.Columns.Add("bmc", GetType(String))
        For Each cBmc As String In {"001", "002", "950", "abc"}
            oBmc.Rows.Add(cBmc)
        Next
        ' From the view, codes 002 and abc are queried and joined with UNION ALL, while 001 and
        ' 950 are left out.
        Dim cUnion As String = modRepeatCheck.z_GetRepeaTiSQL(oBmc.DefaultView, cText)
        Assert.Contains("FROM Wj1_002c", cUnion)
        Assert.Contains(" UNION ALL ", cUnion)
        Assert.Contains("FROM Wj1_abcc", cUnion)
        Assert.DoesNotContain("Wj1_001c", cUnion)
        Assert.DoesNotContain("Wj1_950c", cUnion)
        Assert.Equal("SELECT RQSJ_1C FROM Wj1_002c WHERE (WJMC_1C='题.doc' AND WBNR_SY='a''b') AND rqsj_1c<>'r1'", modRepeatCheck.z_GetRepeaTiSQL_sy("002", "r1", "a'b"))
        ' Two SELECTs means one per included code.
        Assert.Equal(2, Split(modRepeatCheck.z_GetRepeaTiSQL_sy(oBmc.DefaultView, "key"), "SELECT").Length - 1)
        ' The wj1 form queries the table without the "c" suffix and skips the zzzzzz class.
        Assert.Contains("FROM Wj1_002 WHERE (WJFL<>'zzzzzz') AND (WJ1_C01 LIKE '%", modRepeatCheck.z_GetRepeaTiSQL_wj1(oBmc.DefaultView, cText))
        ' Text made only of blanks gives Nothing instead of SQL.
        Assert.Null(modRepeatCheck.z_GetRepeaTiSQL("002", "", "  "))
    End Sub

    <Fact>
    Public Sub RepeatCheckLineAndSyKeysAreCutToTheirLimits()
        ' A 60-character line is cut to 36.
        Assert.Equal(36, modRepeatCheck.z_GetStriLine2(New String("题"c, 60)).Length)
        ' A double space is collapsed, and each kept line ends with one space before its line
        ' break.
        Assert.Equal("first line of the question text second part of it " & vbCrLf & "another line", _
            modRepeatCheck.z_GetStriLine2("first line of the question text  second part of it" & vbCrLf & "another line"))
        Assert.Equal("短句 " & vbCrLf & "第二句", modRepeatCheck.z_GetStriLine2("短句" & vbCrLf & "第二句"))
        Assert.Equal("", modRepeatCheck.z_GetStriLine2(""))
        ' The "1) " numbering is dropped and the lines are joined.
        Assert.Equal("第一行的内容第二行内容", modRepeatCheck.z_GetDocKeys_sy("1) 第一行的内容" & vbCrLf & "第二行内容"))
        ' Five lines of 30 characters join and are cut to 72.
        Assert.Equal(72, modRepeatCheck.z_GetDocKeys_sy(String.Join(vbCrLf, Enumerable.Repeat(New String("字"c, 30), 5))).Length)
    End Sub

    <Fact>
    Public Sub XmlFileRoundTripKeepsColumnTypes()
        Dim oTable As New DataTable
        oTable.Columns.Add("n", GetType(Integer))
        oTable.Columns.Add("d", GetType(Date))
        oTable.Columns.Add("c", GetType(String))
        oTable.Rows.Add(7, New Date(2024, 5, 6), "文本")
        Dim cXml As String = Path.Combine(zc_Dir, "sub", "t.xml")
        Assert.True(modXmlFile.TableToXml(oTable, cXml))
        Dim oBack As DataTable = modXmlFile.XmlToTable(cXml)
        Assert.Equal({GetType(Integer), GetType(Date), GetType(String)}, oBack.Columns.Cast(Of DataColumn).Select(Function(o) o.DataType))
        Assert.Equal(oTable.Rows(0).ItemArray, oBack.Rows(0).ItemArray)
        ' Loaded rows are expected as Unchanged, not Added.
        Assert.Equal(DataRowState.Unchanged, oBack.Rows(0).RowState)
        ' XML with no table in it gives Nothing.
        Assert.Null(modXmlFile.XmlToTable(NewFile("bad.xml", "<root/>")))

        ' A bare file name: a new file in the current folder.
        Dim cCurrent As String = Environment.CurrentDirectory
        Environment.CurrentDirectory = zc_Dir
        Try
            Assert.True(modXmlFile.TableToXml(oTable, "bare.xml"))
        Finally
            Environment.CurrentDirectory = cCurrent
        End Try
        Assert.True(File.Exists(Path.Combine(zc_Dir, "bare.xml")))
    End Sub

    <Fact>
    Public Sub GlobalPathsAndForbiddenCharacters()
        modGlobal.shaDefaultPath = "C:\App"
        Assert.Equal("C:\App\model_SqlServer", modGloba2.Model_Path(Enums.SjkTYpe.SqlServer))
        Assert.Equal("C:\App", modGloba2.InstallPath)
        Dim cText As String = "a|b^c" & vbTab & "d"
        ' Mode 1 removes "|" and "^" but keeps the tab. Mode 0 also removes the tab. The result is
        ' True only when something was removed.
        Assert.True(modGloba2.CheckChar(cText, 1))
        Assert.Equal("abc" & vbTab & "d", cText)
        Assert.True(modGloba2.CheckChar(cText, 0))
        Assert.Equal("abcd", cText)
        Assert.False(modGloba2.CheckChar(cText, 0))
        Assert.Equal("D:\Lib\Slwl_fj\Ljwj_A", modBmc_Xmml.BmcToLjwjPath("D:\Lib", "A"))
        ' The separator follows the base, so a web base uses "/". An empty base gives a relative
        ' path, and an empty code gives only the Slwl_fj folder.
        Assert.Equal("http://host/lib/Slwl_fj/Ljwj_A", modBmc_Xmml.BmcToLjwjPath("http://host/lib", "A"))
        Assert.Equal("Slwl_fj\Ljwj_A", modBmc_Xmml.BmcToLjwjPath("", "A"))
        Assert.Equal("D:\Lib\Slwl_fj", modBmc_Xmml.BmcToLjwjPath("D:\Lib", ""))
    End Sub

    <Fact>
    Public Sub OpenFileRefusesAnEmptyPath()
        ' An empty or blank path gives -1001.
        Assert.Equal(-1001, modOpenFile.OpenFileID(""))
        Assert.Equal(-1001, modOpenFile.OpenFileID("   "))
    End Sub

    <Fact>
    Public Sub PubunitSettingsAreSavedWithTheirPasswordEncryptedAndLoadedBack()
        claPubuni2.PassWord = "秘密123"
        claPubuni2.MainWidth = 1024
        claPubuni2.UserName = "张三"
        Assert.True(claPubuni2.SavePubunit())
        Dim cFile As String = Path.Combine(zc_Dir, "Pubuni2.xml")
        Dim cXml As String = File.ReadAllText(cFile)
        ' The settings file sits in the data folder and stores the password in a form other than
        ' its plain text, while the user name is stored as written.
        Assert.DoesNotContain("秘密123", cXml)
        Assert.Contains("<UserName>张三</UserName>", cXml)

        claPubuni2.PassWord = "" : claPubuni2.MainWidth = 0 : claPubuni2.UserName = ""
        claPubuni2.InitPropValue()
        Assert.Equal({"秘密123", "1024", "张三"}, {claPubuni2.PassWord, claPubuni2.MainWidth.ToString, claPubuni2.UserName})
        ' PutPassWord and GetPassWord round-trip a password through the given folder.
        Assert.True(claPubuni2.PutPassWord("新密码", zc_Dir))
        Assert.Equal("新密码", claPubuni2.GetPassWord(zc_Dir))

        ' A file from an older version lacks the cMc_* nodes: loading adds them.
        File.WriteAllText(cFile, cXml.Replace("<cMc_Xxk>信息库</cMc_Xxk>", "").Replace("<cMc_Xm>数据表</cMc_Xm>", "").Replace("<cMc_Fl>数据分类</cMc_Fl>", ""))
        ' Loading a file without the three cMc_* nodes rewrites it with them, and the password
        ' still reads back.
        claPubuni2.InitPropValue()
        Assert.Contains("<cMc_Xm>数据表</cMc_Xm>", File.ReadAllText(cFile))
        Assert.Equal("秘密123", claPubuni2.PassWord)
    End Sub
End Class
