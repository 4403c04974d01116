' Pulls plain text out of text, HTML, Word, Excel and PowerPoint files, and builds or refreshes
' HTML previews of Word files, by driving already running Office applications through late-bound
' COM calls and a hidden WebBrowser. ExtractTex takes the type from the file extension, asks
' z_GetSourceApp for an application object and hands the file to z_ExtractTex1, which picks the
' reader for that type. The application objects and the browser live in shared fields, so every
' instance reuses them. A failed attach leaves the marker string "--NO" in the field, and requests
' for that type then give Nothing until a release clears it. Word text and image identifiers
' travel through the system clipboard, which several methods overwrite and clear, and ReleaseApp
' quits the cached applications and disposes the browser once extraction is done.
Imports System.Reflection
Imports System.Windows.Forms
Imports dllEvrerel_cj
Imports dllCommon_cj
''' <summary>
''' The extraction methods are instance members, but the Office objects and browser they use are
''' Shared, so separate instances work against the same cached applications.
''' </summary>
Public Class claExtractTex

    ''' <summary>
    ''' Holds Nothing before the first request, the COM object after a successful attach, or the
    ''' string "--NO" after a failed one; the Excel and PowerPoint fields below follow the same
    ''' three states.
    ''' </summary>
    Private Shared zo_WordApp As Object = Nothing
    Private Shared zo_ExcelApp As Object = Nothing
    Private Shared zo_PptApp As Object = Nothing
    ''' <summary>
    ''' Created on first use by z_GetWebBrows, shared by z_GetHtmText and z_GetHtmTex2, and disposed
    ''' and set back to Nothing by z_Release_web.
    ''' </summary>
    Private Shared zo_WebBrows As WebBrowser = Nothing


    '中介返回Word/Excel等应用程序对象，外部程序用它提取文本，然后应立即释放应用程序。

#Region "公共方法"

    ''' <summary>
    ''' Each z_Release1 call quits a live application and then resets its field, which also clears a
    ''' "--NO" marker, so the next request tries to attach again.
    ''' </summary>
    Public Shared Sub ReleaseApp()
        z_Release1(zo_WordApp, Enums.FileType.tpWord)
        z_Release1(zo_ExcelApp, Enums.FileType.tpExcel)
        z_Release1(zo_PptApp, Enums.FileType.tpPpt)
        z_Release_web()
    End Sub
    ''' <summary>
    ''' 释放 Office 应用程序
    ''' </summary>
    ''' <param name="oSourceApp">Word/Excel等应用程序对象，外部程序用它提取文本，然后应立即释放应用程序。</param>
    Public Shared Sub ReleaseApp(ByRef oSourceApp As Object, ByVal nFType As dllEvrerel_cj.Enums.FileType)
        ' The range test relies on the Word, Excel and PowerPoint enum values lying between tpWord
        ' and tpPpt. HTM disposes the shared browser, and any other type leaves oSourceApp as it
        ' is.
        If nFType >= dllEvrerel_cj.Enums.FileType.tpWord AndAlso _
        nFType <= dllEvrerel_cj.Enums.FileType.tpPpt Then
            z_Release1(oSourceApp, nFType)
        ElseIf nFType = dllEvrerel_cj.Enums.FileType.tpHtm Then
            z_Release_web()
            oSourceApp = Nothing
        End If
    End Sub

    ''' <summary>
    ''' 提取HTM文件的文本内容。
    ''' </summary>
    Public Shared Function z_GetHtmText_3(ByVal cHtmlStr1 As String) As String
        ' A Nothing input gives Nothing. For "ab<br>cd" the first round emits "ab" plus a line
        ' break for the <br> tag, and the second round finds no tag and emits "cd", giving "ab"
        ' CRLF "cd".
        If cHtmlStr1 Is Nothing Then Return Nothing
        Dim Ret As String = ""
        Dim cHtmlStr2 As String = ""

        ' Scanning starts at the first "<BODY", matched in any case, so the head is dropped; if
        ' there is no body tag, the whole string is scanned.
        Dim nPos1 As Integer = cHtmlStr1.IndexOf("<BODY", StringComparison.CurrentCultureIgnoreCase)
        If nPos1 < 0 Then
            '没有找到 <BODY..  使用全部内容
            cHtmlStr2 = cHtmlStr1
        Else
            cHtmlStr2 = cHtmlStr1.Substring(nPos1)
        End If

        Dim bMark As Boolean
        Dim P1 As Integer = 0
        Dim nPos As Integer
        Dim nDateLen1 As Integer
        Dim nDateLen2 As Integer
        Dim CStrChr1 As String
        Dim CStrChr2 As String
        Dim cStrChr As String
        Dim nPos2 As Integer
        Dim cStr1 As String
        Dim nPos3 As Integer
        Dim cStr0 As String
        Dim nPos_tmp As Integer
        Dim BodyTop As String


' Each round cuts cHtmlStr2 past one comment or one tag, so the string shrinks until it is empty
' and the function returns.
Again:
        bMark = False
        P1 = 0
        Do
            P1 += 1
            ' P1 rises by one on every pass and goes to AtC along with the search for "<"; the
            ' code treats -1 as no "<" found.
            nPos = dllCommon_cj.namStrings.AtC("<", cHtmlStr2, P1)
            ' Comments are recognised only when more than seven characters follow the "<", which
            ' also keeps the four-character Substring inside the string.
            If nPos > -1 AndAlso cHtmlStr2.Length > nPos + 7 Then
                CStrChr1 = "<!--"
                CStrChr2 = "-->"
                nDateLen1 = CStrChr1.Length
                nDateLen2 = CStrChr2.Length

                cStrChr = cHtmlStr2.Substring(nPos, nDateLen1)
                If cStrChr = CStrChr1 Then
                    '找到了第1标记
                    cStr1 = cHtmlStr2.Substring(nPos + 1)
                    nPos2 = cStr1.IndexOf(CStrChr2, StringComparison.CurrentCultureIgnoreCase)
                    ' An unterminated "<!--" falls through and is handled as an ordinary tag
                    ' starting with "!".
                    If nPos2 >= 0 Then
                        ' The search began at nPos + 1, so "-->" starts at nPos + 1 + nPos2, and
                        ' its three characters are added. For "<!--x-->y" this gives 0 + 1 + 4 + 3
                        ' = 8, which leaves "y".
                        nPos_tmp = nPos + 1 + nPos2 + nDateLen2
                        If cHtmlStr2.Length > nPos_tmp Then
                            cHtmlStr2 = cHtmlStr2.Substring(nPos_tmp)
                        Else
                            cHtmlStr2 = ""
                        End If
                        ' bMark makes the code after the loop restart from Again without appending
                        ' anything for this round.
                        bMark = True
                        Exit Do
                    End If
                End If
            End If
            ' A "<" followed by an ASCII letter, "!" or "/" is taken as a tag. Any other next
            ' character, as in "a < b", leaves the "<" as text, and the loop asks for the next
            ' one.
            If nPos > -1 AndAlso cHtmlStr2.Length > nPos + 1 Then
                cStr0 = cHtmlStr2.Substring(nPos + 1, 1)
                If (Asc(cStr0) >= 65 And Asc(cStr0) <= 90) Or _
                (Asc(cStr0) >= 97 And Asc(cStr0) <= 122) Or _
                cStr0 = "!" Or cStr0 = "/" Then
                    Exit Do
                End If
                Continue Do
            End If
            If nPos < 0 Then
                Exit Do
            Else
                ' Here the "<" is the last character, so it is handled as if no tag were found and
                ' the remainder becomes plain text.
                nPos = -1
                Exit Do
            End If
        Loop
        If bMark Then
            If cHtmlStr2.Length = 0 Then Return z_ReplaceTex(Ret)
            GoTo Again
        End If

        BodyTop = ""
        nPos2 = 0
        nPos3 = -1
        If nPos >= 0 Then
            '暂时有效，使用<head <!-- -->标记时，程序不正确 ---2013-12-24
            '20150328
            '补充：如果有（<script 语句，用下方替代----
            cStr1 = cHtmlStr2.Substring(nPos + 1)
            ' A tag starting with "<script " (with the space, in any case) is skipped through its
            ' "</script" closing tag, so the script body is not emitted. A "<script>" without the
            ' space is handled as an ordinary tag, and its body stays as text.
            If cStr1.Length > 7 AndAlso cStr1.Substring(0, 7).ToUpper = "SCRIPT " Then
                '找<script语句 </script>之后的位置
                nPos2 = cStr1.IndexOf("</SCRIPT", StringComparison.CurrentCultureIgnoreCase)
                If nPos2 > 0 Then
                    '把需要跳跃的一并取出，从则，原方法会多出不必要的脚本段落，添加"</SCRIPT>"语句的长度加1
                    cStr1 = cStr1.Substring(nPos2 + 1)
                    ' nPos2 becomes the offset of the "/" of "</script" in the text after "<", so
                    ' nPos3 then measures up to its ">". For "<script >x</script>y", nPos2 = 10
                    ' and nPos3 = 7, and the cut at 0 + 1 + 10 + 7 + 1 = 19 leaves "y".
                    nPos2 += 1
                Else
                    nPos2 = 0
                End If
            End If
            ' Without a closing ">", nPos3 stays negative, and the whole remainder, including the
            ' "<", is kept as plain text.
            nPos3 = cStr1.IndexOf(">")
            If nPos3 >= 0 Then
                BodyTop = cHtmlStr2.Substring(0, nPos)
                ' CRLF pairs in the text before a tag become spaces; breaks at this point come
                ' from the tag test below instead.
                BodyTop = BodyTop.Replace(vbCrLf, " ").Trim
                ''---20150101
                Dim st1 As String = ""
                ' A break is added when the tag begins with "</P", "<BR", "</D" or "<HR" in any
                ' case. nPos3 > 1 needs two characters before the ">", so "<p>" (nPos3 = 1) adds
                ' none, while "</p>" and "<br>" do.
                If nPos3 > 1 Then
                    st1 = cHtmlStr2.Substring(nPos, 3).ToUpper
                    If "</P,<BR,</D,<HR,".IndexOf(st1) >= 0 Then
                        BodyTop += vbCrLf
                    End If
                End If


                ' This is the index just past the tag's ">"; nPos2 is zero unless a script block
                ' was skipped.
                nPos_tmp = nPos + 1 + nPos2 + nPos3 + 1
                If cHtmlStr2.Length > nPos_tmp Then
                    cHtmlStr2 = cHtmlStr2.Substring(nPos_tmp)
                Else
                    cHtmlStr2 = ""
                End If
            End If
        End If
        ' With no tag left, the trimmed remainder is the last piece of text, and emptying
        ' cHtmlStr2 makes this the final round.
        If nPos < 0 Or nPos3 < 0 Then
            BodyTop = cHtmlStr2.Trim
            cHtmlStr2 = ""
        End If

        '---初步处理完成  -----
        Ret &= BodyTop
        ' Entity replacement runs once, on the joined text, after the tags are gone.
        If cHtmlStr2.Length = 0 Then Return z_ReplaceTex(Ret)
        GoTo Again
    End Function

    ''' <summary>
    ''' 提取指定文件的文本内容，不处理恢复文件。）。
    ''' </summary>
    Public Function ExtractTex(ByVal cFile As String) As String
        ' Returns Nothing when no application object is available for the file's type. Text, HTML
        ' and unknown types get "" from z_GetSourceApp and need no Office application, and
        ' CheckChar is called only for non-empty text.
        Dim cTex As String = Nothing
        Dim cExt As String = ""
        cExt = System.IO.Path.GetExtension(cFile)
        Dim nFtype As dllEvrerel_cj.Enums.FileType = modEvrerelFunc.GetFileType(cExt)

        ' 获取数据源应用程序
        Dim oSourceApp As Object = z_GetSourceApp(nFtype)

        If oSourceApp IsNot Nothing Then
            cTex = z_ExtractTex1(cFile, oSourceApp, nFtype)
        End If

        If cTex IsNot Nothing AndAlso cTex <> "" Then
            CheckChar(cTex, 1)
        End If
        Return cTex
    End Function


    ''' <summary>
    ''' Returns a cached or newly attached application for Word, Excel and PowerPoint; "" for text,
    ''' HTML and unknown types; and Nothing for other types, after a failed attach, or while the
    ''' type is marked "--NO".
    ''' </summary>
    Public Function z_GetSourceApp(ByVal nFtype As Enums.FileType) As Object
        Dim oSourceApp As Object = Nothing
        ' A "--NO" marker from an earlier failure short-circuits the request, so the error box
        ' appears once per type until a release clears the marker.
        If nFtype = Enums.FileType.tpWord Then
            If zo_WordApp IsNot Nothing AndAlso zo_WordApp.ToString = "--NO" Then
                Return oSourceApp
            End If
        ElseIf nFtype = Enums.FileType.tpExcel Then
            If zo_ExcelApp IsNot Nothing AndAlso zo_ExcelApp.ToString = "--NO" Then
                Return oSourceApp
            End If
        ElseIf nFtype = Enums.FileType.tpPpt Then
            If zo_PptApp IsNot Nothing AndAlso zo_PptApp.ToString = "--NO" Then
                Return oSourceApp
            End If
        End If

        Try
            If nFtype = dllEvrerel_cj.Enums.FileType.tpTex Then
                oSourceApp = ""
            ElseIf nFtype = dllEvrerel_cj.Enums.FileType.tpHtm Then
                oSourceApp = ""
            ElseIf nFtype = dllEvrerel_cj.Enums.FileType.tpWord Then
                If zo_WordApp Is Nothing Then
                    ' GetObject with the path omitted attaches to a Word that is already running;
                    ' if none is running it throws, and the Catch below marks Word as unavailable.
                    zo_WordApp = GetObject(, "WORD.Application")
                    oSourceApp = zo_WordApp
                Else
                    Try
                        Dim oDocuments As Object
                        oDocuments = zo_WordApp.Documents ''如果Word被人关闭，会出现异常。
                    Catch ex As System.Exception
                        ' A cached object that no longer answers is replaced by a new attach,
                        ' which throws to the outer Catch if Word is not running.
                        zo_WordApp = GetObject(, "WORD.Application")
                    End Try
                    oSourceApp = zo_WordApp
                End If

            ElseIf nFtype = dllEvrerel_cj.Enums.FileType.tpExcel Then
                If zo_ExcelApp Is Nothing Then
                    zo_ExcelApp = GetObject(, "Excel.Application")
                    oSourceApp = zo_ExcelApp
                Else
                    Try
                        Dim oWorkBooks As Object
                        ' Excel is probed the same way, through Workbooks.
                        oWorkBooks = zo_ExcelApp.Workbooks
                    Catch ex As System.Exception
                        zo_ExcelApp = GetObject(, "Excel.Application")
                    End Try
                    oSourceApp = zo_ExcelApp
                End If

            ElseIf nFtype = dllEvrerel_cj.Enums.FileType.tpPpt Then
                ' Unlike Word and Excel, a cached PowerPoint object is returned without being
                ' probed.
                If zo_PptApp Is Nothing Then
                    zo_PptApp = GetObject(, "PowerPoint.Application")
                    oSourceApp = zo_PptApp
                Else
                    oSourceApp = zo_PptApp
                End If

            ElseIf nFtype = dllEvrerel_cj.Enums.FileType.tpUnknow Then
                '未知的文件的类型
                oSourceApp = ""
            End If

        Catch ex As Exception
            ' The user sees an error box, and the type's field is set to "--NO", which blocks
            ' later attempts for that type.
            oSourceApp = Nothing

            System.Windows.Forms.MessageBox.Show("调用Office应用对象时出错！，不能提取文本内容。", _
            "提示", System.Windows.Forms.MessageBoxButtons.OK, _
            System.Windows.Forms.MessageBoxIcon.Error)
            If nFtype = dllEvrerel_cj.Enums.FileType.tpWord Then
                zo_WordApp = "--NO"
            ElseIf nFtype = dllEvrerel_cj.Enums.FileType.tpExcel Then
                zo_ExcelApp = "--NO"
            ElseIf nFtype = dllEvrerel_cj.Enums.FileType.tpPpt Then
                zo_PptApp = "--NO"
            End If
        End Try

        Return oSourceApp
    End Function

    Public Function z_GetWordApp() As Object
        Return z_GetSourceApp(Enums.FileType.tpWord)
    End Function

    Public Function z_GetExcelApp() As Object
        Return z_GetSourceApp(Enums.FileType.tpExcel)
    End Function

    ''' <summary>
    ''' 获取 WebBrows 对象
    ''' </summary>
    ''' <remarks>2012-12-18</remarks>
    Public Function z_GetWebBrows() As WebBrowser
        ' The browser is built once and kept hidden, and later calls return the same instance.
        If zo_WebBrows Is Nothing Then
            zo_WebBrows = New WebBrowser()
            Application.DoEvents()
            zo_WebBrows.AllowWebBrowserDrop = False
            zo_WebBrows.IsWebBrowserContextMenuEnabled = False
            zo_WebBrows.Visible = False
            zo_WebBrows.Hide()
            zo_WebBrows.DocumentText = "" '初始为空
            zo_WebBrows.Document.ExecCommand("EditMode", False, Nothing)
        End If
        Return zo_WebBrows
    End Function


    ''' <summary>
    ''' 把DOCX文件转换为RTF文件。
    ''' </summary>
    ''' <param name="cDocFile">文件名(.docx)</param>
    ''' <param name="cRtfFile">文件名(.rtf)</param>
    ''' <remarks></remarks>
    Public Function z_WordToRtf(ByVal cDocFile As String, _
       ByVal cRtfFile As String) As String
        ' Returns "" on success; otherwise it returns a message that starts with
        ' "claExtractTex.z_WordToRtf" and a line break.
        If cRtfFile Is Nothing OrElse cRtfFile = "" Then
            z_WordToRtf = "claExtractTex.z_WordToRtf" & vbCrLf & "参数2有误！"
            Exit Function
        End If

        Dim oWordApp As Object
        '//【1】检查【Word.Application】是否打开
        oWordApp = z_GetSourceApp(Enums.FileType.tpWord)
        If oWordApp Is Nothing Then
            z_WordToRtf = "claExtractTex.z_WordToRtf" & vbCrLf & _
            "不能获取Word应用程序对象，需安装 MS Office 软件。"
            Exit Function
        End If

        Dim oWordDoc As Object = Nothing
        Try
            '//【2】创建所需目录
            If System.IO.File.Exists(cRtfFile) Then
                ' The old RTF is removed first, and the folder is created if missing; an exception
                ' here ends the method with its message.
                System.IO.File.Delete(cRtfFile)
            End If
            Dim cPath As String = System.IO.Path.GetDirectoryName(cRtfFile)
            If Not System.IO.Directory.Exists(cPath) Then
                System.IO.Directory.CreateDirectory(cPath)
            End If

            '//【3】加载需要转换的WORD对象
            oWordApp.Documents.Open(cDocFile, Missing.Value, True)
            ' The file is opened read-only, and the document is taken from ActiveDocument, which
            ' relies on the file just opened being the active one.
            oWordDoc = oWordApp.ActiveDocument

            '//【4】保存RTF文件
            Try
                ' A failed SaveAs is reported after the document is closed.
                oWordDoc.SaveAs(cRtfFile, 6)
            Catch ex As Exception
                z_WordToRtf = "claExtractTex.z_WordToRtf" & vbCrLf & "" & ex.Message
            End Try

            '//【5】关闭WORD显示
            oWordDoc.Close(0, Missing.Value, Missing.Value) '不保存
            ' The document is closed without saving whether or not SaveAs succeeded.
            oWordDoc = Nothing

        Catch ex As Exception
            z_WordToRtf = "claExtractTex.z_WordToRtf" & vbCrLf & _
             "" & ex.Message
            Exit Function
        End Try
        ' The function-name variable is still Nothing when nothing failed, so If turns it into "".
        Return If(z_WordToRtf, "")
    End Function

    '要点如下：
    '【1】console.Clear()
    '【2】Application.DisplayAlerts = False
    '【3】rng.Select()得到的
    'start: 不能=0。
    'End: = 左临，后加1或扩大之
    '【4】Documents.Open(fname, , True)


    Public Function z_WordCopyClip(ByVal cDocFile As String) As String

        '//【1】检查【Word.Application】是否打开
        Dim oWordApp As Object = z_GetSourceApp(Enums.FileType.tpWord)
        ' Returns "" after copying the leading part of the document to the clipboard, a fixed text
        ' when Word is unavailable, or a failure message after Word has been quit.
        If oWordApp Is Nothing Then
            Return "不能获取Word应用程序对象，需安装 MS Office 软件。"
        End If

        ' DisplayAlerts is set to 0 on the shared Word object and is left that way for later
        ' calls.
        oWordApp.DisplayAlerts = 0

        '//【3】调入数据
        Dim strFailDetails As String = ""
        Dim oWordDoc As Object = Nothing
        Try

            oWordApp.Documents.OPEN(cDocFile, Missing.Value, True)
            oWordDoc = oWordApp.ActiveDocument
            ' Browser.Next moves the selection to the next browse target; if the selection is
            ' still at 0, EndKey(6) moves it instead, and the resulting Start marks where the
            ' copied range ends.
            oWordDoc.Application.Browser.Next()
            If (oWordDoc.Application.Selection.Start = 0) Then
                oWordDoc.Application.Application.Selection.EndKey(6)
            End If
            ' The copied range runs from the document start to that position, so a selection
            ' starting at 120 copies characters 0 to 120.
            Dim intFwzs As Integer = oWordDoc.Application.Selection.Start
            oWordDoc.Application.Selection.Start = 0
            oWordDoc.Application.Selection.End = intFwzs
            oWordDoc.Application.Selection.Copy()
            oWordDoc.CLOSE(0, Missing.Value, Missing.Value)
            oWordDoc = Nothing

        Catch ex As Exception
            ' The clipboard is cleared, and Word is quit through ReleaseApp, which also resets the
            ' shared Word field, so the next request attaches again.
            strFailDetails = "claExtractTex.z_WordCopyClip" & vbCrLf & "复制Word文件有误！"
            Clipboard.Clear()
            ReleaseApp(oWordApp, dllEvrerel_cj.Enums.FileType.tpWord)
        End Try
        Return strFailDetails
    End Function


    Public Function z_GetHtmTex2(ByVal cHtml As String) As String
        ' cHtml must not be Nothing; whitespace-only input returns "" without touching the
        ' browser.
        Dim cTex As String = cHtml.Trim
        If cTex <> "" Then
            Try
                Dim oWebBrowser As WebBrowser = z_GetWebBrows()
                oWebBrowser.Document.OpenNew(True)
                ' The body text is read once the page has loaded. On any failure the trimmed input is
                ' returned unchanged.
                oWebBrowser.DocumentText = cHtml

                ' Messages are pumped until ReadyState is Complete, because the browser loads the
                ' assigned HTML asynchronously.
                Do
                    Application.DoEvents()
                Loop Until oWebBrowser.ReadyState = WebBrowserReadyState.Complete
                cTex = oWebBrowser.Document.Body.InnerText.Trim

            Catch ex As Exception
            End Try
        End If

        Return cTex
    End Function


#End Region

#Region "私有方法"


    ''' <summary>
    ''' Only the Word, Excel and PowerPoint types are handled. Quit is skipped for Nothing and for
    ''' the "--NO" marker, and errors from Quit are swallowed so the fields are still reset.
    ''' </summary>
    Private Shared Sub z_Release1(ByRef oSourceApp As Object, ByVal nFType As dllEvrerel_cj.Enums.FileType)
        If nFType >= dllEvrerel_cj.Enums.FileType.tpWord AndAlso _
            nFType <= dllEvrerel_cj.Enums.FileType.tpPpt Then

            Try
                If oSourceApp IsNot Nothing AndAlso oSourceApp.ToString <> "--NO" Then
                    Clipboard.Clear()
                    oSourceApp.QUIT()
                End If
            Catch ex As Exception
            End Try

            ' The shared field for the type is reset even when oSourceApp is another object.
            If nFType = Enums.FileType.tpWord Then
                zo_WordApp = Nothing
            ElseIf nFType = Enums.FileType.tpExcel Then
                zo_ExcelApp = Nothing
            ElseIf nFType = Enums.FileType.tpPpt Then
                zo_PptApp = Nothing
            End If
            oSourceApp = Nothing

            ' Two collect-and-finalize passes let runtime wrappers still pointing at the quit
            ' application be finalized, so that their COM references are dropped.
            System.GC.Collect()
            System.GC.WaitForPendingFinalizers()
            System.GC.Collect()
            System.GC.WaitForPendingFinalizers()
        End If
    End Sub

    Private Shared Sub z_Release_web()
        If zo_WebBrows IsNot Nothing Then
            With zo_WebBrows
                If .Document IsNot Nothing Then
                    ' The browser is emptied with OpenNew before the shared field is dropped (a
                    ' browser without an engine, as under Mono, has no Document to empty).
                    .Document.OpenNew(True)
                End If
                .Dispose()
            End With
            zo_WebBrows = Nothing
        End If
    End Sub

    ''' <summary>
    ''' 代码核心 -- 提取文件文本。
    ''' </summary>
    ''' <param name="cFile"> 文件全路径</param>
    ''' <param name="oSourceApp">Word/Excel等应用程序对象</param>
    ''' <param name="nFType">文件类型</param>
    ''' <returns>提取出的内容</returns>
    ''' <remarks></remarks>
    Private Function z_ExtractTex1(ByVal cFile As String, _
        ByRef oSourceApp As Object, ByVal nFType As dllEvrerel_cj.Enums.FileType) As String

        '系统中使用的是多用类型，
        '方法中删除判别双扩展名类型，使用一般类型就OK。
        '（本类方法不接收双扩展名）---20180129
        Dim cExt As String = System.IO.Path.GetExtension(cFile)
        ' The extension is checked again against nFType, and a mismatch returns Nothing instead of
        ' using the wrong reader.
        If modEvrerelFunc.GetFileType(cExt) <> nFType Then Return Nothing


        Dim cTex As String = Nothing
        ' Text files are read whole and trimmed, and unknown types go through FileToStr_check; a
        ' type not listed here gives Nothing.
        If nFType = dllEvrerel_cj.Enums.FileType.tpTex Then
            cTex = dllCommon_cj.namStrings.FileToStr(cFile)
            If cTex IsNot Nothing Then
                cTex = cTex.Trim
            End If
        ElseIf nFType = dllEvrerel_cj.Enums.FileType.tpHtm Then
            cTex = z_GetHtmText(cFile)
        ElseIf nFType = dllEvrerel_cj.Enums.FileType.tpWord Then
            cTex = z_GetDocText(oSourceApp, cFile)
        ElseIf nFType = dllEvrerel_cj.Enums.FileType.tpExcel Then
            cTex = z_GetXlsText(oSourceApp, cFile)
        ElseIf nFType = dllEvrerel_cj.Enums.FileType.tpPpt Then
            cTex = z_GetPptText(oSourceApp, cFile)
        ElseIf nFType = dllEvrerel_cj.Enums.FileType.tpUnknow Then
            '未知的文件的类型
            cTex = dllCommon_cj.namStrings.FileToStr_check(cFile)
        End If
        Return cTex

    End Function

    ''' <summary>
    ''' 替换不可见字符
    ''' </summary>
    ''' <param name="cStri"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' 目前去除\a不可见字符 ，替换为"·"</remarks>
    Private Function z_ReplacChr(ByVal cStri As String) As String
        Dim cTex As String = ""
        Try
            ' A Nothing input makes Replace throw, and the Catch leaves the result as "";
            ' otherwise each Chr(7) becomes a middle dot.
            cTex = cStri.Replace(Chr(7), "·")
        Catch ex As Exception
        End Try
        Return cTex '返回

    End Function


    Private Function z_GetHtmText(ByVal cHtmFile As String) As String
        Dim cTex As String = Nothing

        Try
            ' The file is streamed into the shared browser, and the body's InnerText is read once
            ' loading completes; any exception switches to the string parser through
            ' z_GetHtmText_2.
            Dim oWebBrowser As WebBrowser = z_GetWebBrows()
            oWebBrowser.Document.OpenNew(True)
            Dim fs As New System.IO.FileStream(cHtmFile, System.IO.FileMode.Open)
            oWebBrowser.DocumentStream = fs
            Do
                Application.DoEvents()
            Loop Until oWebBrowser.ReadyState = WebBrowserReadyState.Complete
            fs.Close()

            cTex = oWebBrowser.Document.Body.InnerText.Trim
        Catch ex As Exception
            cTex = z_GetHtmText_2(cHtmFile)
        End Try

        '20140331 20160504使用 IE 浏览器修改后 可更正标题与zbw4 不同问题 - 保存htm修改为图5，
        '再次打开后标题为图, 而 zbw4Wps 系统仍为图5
        '【1】直接Copy 不能获取图片 自定义标题
        '【2】使用 IE 获取 可获取图片，自定义标题有误
        '建议 IE 获取清理后 Copy 获取

        cTex &= z_GetHtmChildfile(cHtmFile)
        ' Text from the HTML files in the page's companion folder follows the page text.
        Return cTex
    End Function

    Private Function z_GetHtmChildfile(ByVal cHtmFile As String) As String
        Dim cTex As String = ""
        ' An empty folder name or a folder that does not exist yields "".
        Dim cWjj As String = modFileSystem.GetHtmChildWjj(cHtmFile)
        If cWjj.Length > 0 AndAlso System.IO.Directory.Exists(cWjj) Then
            Dim Files() As String = modFileSystem.GetRelaFiles(cWjj)
            If Files IsNot Nothing AndAlso Files.Length > 0 Then
                Dim EF As String, I1 As Integer, ctext1 As String, cExt As String
                For I1 = 0 To Files.Length - 1 Step 1
                    EF = cWjj & "\" & Files(I1)
                    cExt = System.IO.Path.GetExtension(EF)
                    If dllEvrerel_cj.modEvrerelFunc.GetFileType(cExt) = dllEvrerel_cj.Enums.FileType.tpHtm Then
                        ' Child pages use the string parser rather than the browser, and empty
                        ' results add nothing. Each piece is preceded by CRLF, so a non-empty
                        ' result starts with a line break.
                        ctext1 = z_GetHtmText_2(EF)
                        If ctext1 IsNot Nothing AndAlso ctext1.Length > 0 Then
                            cTex &= vbCrLf & ctext1
                        End If
                    End If
                Next
            End If
        End If
        Return cTex

    End Function


    Private Function z_GetHtmText_2(ByVal cHtmFile As String) As String
        Return z_GetHtmText_3(dllCommon_cj.namStrings.FileToStr(cHtmFile))
    End Function

    Private Shared Function z_ReplaceTex(ByVal cText As String) As String
        Dim cTex = cText
        ' Only these three entities are decoded, with &nbsp; becoming a plain space.
        cTex = cTex.Replace("&nbsp;", " ")
        cTex = cTex.Replace("&lt;", "<")
        cTex = cTex.Replace("&gt;", ">")
        Return cTex
    End Function
#End Region

#Region "7.1 .doc  需清理的 来源文件"

    ''' <summary>
    ''' 获取Word文件的text内容
    ''' </summary>
    ''' <param name="oWordApp">Word.Application 对象</param>
    ''' <param name="cDocFile">文件名</param>
    ''' <returns>提取Word文档文本</returns>
    ''' <remarks></remarks>
    Private Function z_GetDocText(ByRef oWordApp As Object, ByVal cDocFile As String) As String
        Dim cTex As String = Nothing

        Dim oWordDoc As Object = Nothing

        Try
            Dim M_HtmlTime As DateTime
            M_HtmlTime = System.IO.File.GetLastWriteTime(cDocFile)
            If M_HtmlTime < System.IO.File.GetCreationTime(cDocFile) Then
                M_HtmlTime = System.IO.File.GetCreationTime(cDocFile)
            End If

            ' The document is opened read-only, its whole story is selected and copied, and the
            ' text is read back from the clipboard.
            oWordApp.Documents.OPEN(cDocFile, Missing.Value, True)
            oWordDoc = oWordApp.ActiveDocument

            oWordApp.Selection.WholeStory()
            oWordApp.Application.Selection.Copy() '20100818 Chr(205）

            cTex = My.Computer.Clipboard.GetText()
            My.Computer.Clipboard.Clear()

            '--20121216 修改
            If cTex Is Nothing OrElse cTex = "" Then
                ' When the clipboard yields no text, the selection's own Text is used.
                cTex = oWordApp.Selection.Text
                '--20121216--结束
            End If

            ' This must follow the clipboard read, because z_GetPictData clears the clipboard and
            ' copies a graphic onto it.
            z_AddImageId(oWordDoc, cTex)

            oWordDoc.Close(0, Missing.Value, Missing.Value) '不保存
            oWordDoc = Nothing
            ' The preview is refreshed after the document is closed. z_GetPrevFile may open the
            ' same file again through z_WordToHtm, and its result is not used here.
            z_GetPrevFile(cDocFile)

        Catch ex As Exception
            ' The document is closed without saving, and whatever text was gathered before the
            ' exception is returned, possibly Nothing.
            If oWordDoc IsNot Nothing Then
                oWordDoc.CLOSE(0, Missing.Value, Missing.Value)
                oWordDoc = Nothing
            End If


        End Try
        Return cTex
    End Function

    '7.2 .xls  需清理的 来源文件
    ''' <summary>
    ''' 获取WPS文字文件的text内容
    ''' </summary>
    ''' <param name="cXlsFile">文件名</param>
    ''' <returns>提取WPS表格文本</returns>
    Private Function z_GetXlsText(ByRef oExcelApp As Object, ByVal cXlsFile As String) As String
        Dim cTex As String = Nothing

        Dim oExcelWorkBook As Object = Nothing

        Try
            oExcelApp.WorkBooks.Open(cXlsFile, Missing.Value, True)

            oExcelWorkBook = oExcelApp.ActiveWorkbook
            Dim nSheets As Integer
            Dim nLop As Integer
            nSheets = oExcelWorkBook.sheets.Count
            ' There is one temp path per sheet, made from a unique base plus "_n.txt"; three
            ' sheets give files ending in _1.txt, _2.txt and _3.txt.
            Dim elArr(nSheets - 1) As String
            Dim Elpath_frist = System.IO.Path.GetTempPath & _
            dllEvrerel_cj.modUniqueId.UniqueStr
            For nLop = 1 To nSheets Step 1
                ' Each sheet is activated before SaveAs, because a text-format save writes only
                ' the active sheet.
                oExcelWorkBook.sheets(nLop).Activate()
                elArr(nLop - 1) = Elpath_frist & "_" & _
                nLop.ToString & ".txt"
                oExcelWorkBook.SaveAs(elArr(nLop - 1), -4158) 'txt
            Next
            ' The workbook is closed with False, so nothing further is written.
            oExcelWorkBook.close(False, Missing.Value, Missing.Value)

            oExcelWorkBook = Nothing

            Dim mT As Integer
            ' Sheet texts are joined in sheet order with CRLF between them, and each temp file is
            ' deleted after it is read.
            For mT = 0 To elArr.Length - 1 Step 1
                If cTex Is Nothing Then
                    cTex = dllCommon_cj.namStrings.FileToStr(elArr(mT))
                Else
                    cTex = cTex & vbCrLf & dllCommon_cj.namStrings.FileToStr(elArr(mT))
                End If
                System.IO.File.Delete(elArr(mT))
            Next
        Catch ex As Exception
            If oExcelWorkBook IsNot Nothing Then
                oExcelWorkBook.close(False, Missing.Value, Missing.Value)
                oExcelWorkBook = Nothing
            End If
        End Try
        Return cTex
    End Function

    '7.3 .ppt  需清理的 来源文件
    ''' <summary>
    ''' 获取WPS演示文件的text内容
    ''' </summary>
    ''' <param name="cPptFile"> 文件名</param>
    ''' <returns>提取PTT幻灯文本</returns>
    Private Function z_GetPptText(ByRef oPptApp As Object, ByVal cPptFile As String) As String
        Dim cTex As String = Nothing
        Dim oPptPresentation As Object = Nothing

        Try
            ' A hidden PowerPoint is made visible and given window state 2 before opening; the
            ' reads below all go through ActiveWindow and its Selection.
            If oPptApp.visible = 0 Then
                oPptApp.visible = 1
                oPptApp.WindowState = 2
            End If

            '--1.1.24 （以上整理完成，20100831重新编译t3）
            '--1.1.23 “自动更正为.ppt”与加载时因关闭而出现的“打开失败，文件被损坏”的、关闭时有效等1.1.22（"UI" --20100627）提示已完成

            oPptApp.Presentations.OPEN(cPptFile, 1)
            ' The presentation comes from ActivePresentation, which relies on the file just opened
            ' being active.
            oPptPresentation = oPptApp.ActivePresentation

            If oPptApp.WindowState <> 2 Then
                oPptApp.WindowState = 2
            End If

            Dim nPagesStyle, NShapes, nLop, nLop_Shape As Integer
            nPagesStyle = oPptPresentation.Slides.count

            Dim Ctextrbx As String
            ' Slides are visited in order, and within each slide the shapes by index; each shape's
            ' TextRange text is trimmed and appended on its own line.
            For nLop = 1 To nPagesStyle Step 1
                oPptApp.ActiveWindow.View.GotoSlide(nLop)
                oPptApp.ActiveWindow.SELECTION.SLIDERANGE.SELECT()

                NShapes = oPptApp.ActiveWindow.Selection.SlideRange.Shapes.Count
                For nLop_Shape = 1 To NShapes Step 1
                    oPptApp.ActiveWindow.Selection.SlideRange.Shapes(nLop_Shape).Select()
                    ' A selected shape without text raises an error that is swallowed, so that
                    ' shape is skipped.
                    Try
                        Ctextrbx = oPptApp.ActiveWindow.Selection.TextRange.Text
                        If Ctextrbx IsNot Nothing AndAlso Ctextrbx.Length > 0 Then
                            If cTex Is Nothing Then
                                cTex = Ctextrbx.Trim
                            Else
                                cTex = cTex & vbCrLf & Ctextrbx.Trim
                            End If
                        End If
                    Catch ex As Exception
                        '--！有时会出现异常，去除——20121206
                    End Try

                Next
            Next
            ' The presentation is closed on both paths, and text gathered before an exception is
            ' still returned.
            oPptPresentation.CLOSE()
            oPptPresentation = Nothing

        Catch ex As Exception
            If oPptPresentation IsNot Nothing Then
                oPptPresentation.CLOSE()
            End If
            oPptPresentation = Nothing
        End Try
        Return cTex

    End Function
#End Region

#Region " Word 图形 标识  20170211 "

    ''' <summary>
    ''' 获取图像标识（主版本3、5以及包内样式）  20170211
    ''' </summary>
    ''' <param name="oActiveDocu">activedocument对象</param>
    ''' <param name="cText">修改前文本，增补图像标识后返回</param>
    ''' <remarks></remarks>
    Public Shared Sub z_AddImageId(ByVal oActiveDocu As Object, ByRef cText As String)
        ' An image identifier is added only for the tpProgress and tpBuiltIn inside versions; for
        ' other versions the text is just trimmed.
        If shaInsideVersion = dllEvrerel_cj.Enums.InsideVersion.tpProgress OrElse _
        shaInsideVersion = dllEvrerel_cj.Enums.InsideVersion.tpBuiltIn Then  '###### 2020-05-28
            '#### 2020 没有必要使用自动图片标识
            '若是 包内样式 则仍也写入图片标识(2019仍使用包内版)
            If cText IsNot Nothing AndAlso cText <> "" Then
                CheckChar(cText, 1) '检查
            End If
            If cText IsNot Nothing Then
                cText = cText.Trim
            End If

            ' When the keys found in the text include image-type keys, no identifier is added.
            ' Otherwise the identifier of the first graphic found from the document start is
            ' appended.
            Dim cArray() As String = modRepeatCheck.z_GetDocKeys_arr(cText)
            If Not (cArray IsNot Nothing AndAlso cArray.Length > 0 AndAlso _
            modRepeatCheck.z_IsKeyArr(cArray, dllEvrerel_cj.Enums.OwnType.tpImaeg)) Then
                Dim cPictId As String = z_GetPictData(oActiveDocu)
                If cPictId IsNot Nothing AndAlso cPictId <> "" Then
                    If cText Is Nothing OrElse cText = "" Then
                        ' Empty text is replaced by the identifier alone; otherwise the identifier
                        ' goes on a new line after a space.
                        cText = "(图形ID：" & cPictId & ")"
                    Else
                        cText &= " " & vbCrLf & "(图形ID：" & cPictId & ")"
                    End If
                End If
            End If

        ElseIf cText IsNot Nothing Then
            cText = cText.Trim
        End If
    End Sub


    ''' <summary>
    ''' 获取图像标识  20170211
    ''' </summary>
    ''' <param name="oActiveDocu">activedocument对象</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function z_GetPictData(ByVal oActiveDocu As Object) As String
        Dim cText As String = ""
        Dim CTempFile As String = ""
        Try
            ' The clipboard is cleared both before and after, so the image copied for the
            ' identifier does not stay on it.
            My.Computer.Clipboard.Clear()
            If z_CopyImage(oActiveDocu) Then '复制当前选中的图像
                If My.Computer.Clipboard.ContainsImage Then
                    Dim im1 As System.Drawing.Image = My.Computer.Clipboard.GetImage()
                    ' The clipboard image is saved as a BMP in a random temp file and read back,
                    ' so the identifier comes from the BMP bytes.
                    CTempFile = System.IO.Path.GetTempPath & "_" & System.IO.Path.GetRandomFileName
                    im1.Save(CTempFile, System.Drawing.Imaging.ImageFormat.Bmp)
                    Dim fsImg As System.IO.Stream = New System.IO.FileStream(CTempFile, IO.FileMode.Open)

                    Dim nLenData As Integer = CType(fsImg.Length, Integer) '获取文件长度
                    ' Files shorter than 23 bytes give "". The first 23 bytes become 32 Base64
                    ' characters.
                    If nLenData >= 23 Then
                        Dim cArrayBinary() As Byte
                        Dim dataReader As System.IO.BinaryReader = New System.IO.BinaryReader(fsImg)

                        cArrayBinary = dataReader.ReadBytes(23)
                        If cArrayBinary IsNot Nothing AndAlso cArrayBinary.Length > 0 Then
                            cText = System.Convert.ToBase64String(cArrayBinary, 0, cArrayBinary.Length)
                        End If

                        If nLenData > 46 Then
                            ' Above 46 bytes, 11 bytes from the middle are added. For a 1000-byte
                            ' file, npos is 500, 477 bytes are skipped after the first 23, bytes
                            ' 500 to 510 are read, and 16 Base64 characters are appended, for 48
                            ' in all.
                            Dim npos As Integer = Int(nLenData / 2)
                            dataReader.ReadBytes(npos - 23)
                            cArrayBinary = dataReader.ReadBytes(11)
                            If cArrayBinary IsNot Nothing AndAlso cArrayBinary.Length > 0 Then
                                cText &= System.Convert.ToBase64String(cArrayBinary, 0, cArrayBinary.Length)
                            End If
                        End If
                        dataReader.Close()
                    End If
                    fsImg.Close()
                End If
            End If
            My.Computer.Clipboard.Clear()
        Catch ex As Exception

        End Try

        ' The temp file is removed whatever happened inside the Try, and an exception there leaves
        ' cText as built so far.
        If System.IO.File.Exists(CTempFile) Then
            System.IO.File.Delete(CTempFile)
        End If

        Return cText
    End Function


    ''' <summary>
    ''' 复制图像 20170211
    ''' </summary>
    ''' <param name="oActiveDocu"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function z_CopyImage(ByVal oActiveDocu As Object) As Boolean
        Dim bMark As Boolean = False
        Try
            My.Computer.Clipboard.Clear() ' 清空，复制图像时与之无关，只是判别是否成功
            '2016-12-28 移动到此处
            oActiveDocu.Application.Selection.Start = 0
            oActiveDocu.Application.Selection.End = 0

            oActiveDocu.Application.Selection.Find.ClearFormatting()
            oActiveDocu.Application.Selection.Find.Replacement.ClearFormatting()
            Dim oFind As Object = oActiveDocu.Application.Selection.Find
            With oFind
                ' ^g is Word's Find code for a graphic; formatting was cleared above so that
                ' earlier Find criteria do not restrict the match.
                .Text = "^g" ' 查找发现之后再查找^g
                .Forward = True
                .Wrap = 1
                .Format = True
                .MatchCase = False
                .MatchWholeWord = False
                .MatchByte = True
                .MatchWildcards = False
                .MatchSoundsLike = False
                .MatchAllWordForms = False
            End With
            oFind = Nothing
            oActiveDocu.Application.Selection.Find.Execute()
            ' A found graphic leaves a non-empty selection, which is copied and reported as True;
            ' otherwise the result stays False.
            If oActiveDocu.Application.Selection.End > oActiveDocu.Application.Selection.Start Then '存在，表示复制成功
                bMark = True
                oActiveDocu.Application.Selection.Copy()

            End If
        Catch ex As Exception
        End Try

        Return bMark
    End Function
#End Region

#Region " .htm .html,等 预览文件处理  - 20171204"


    ''' <summary>
    ''' 获取预览htm文件绝对路径(并生成).
    ''' </summary>
    ''' <param name="cFjFile">附件文件名</param>
    ''' <returns></returns>
    ''' <remarks> 
    ''' 【1】返回：预览文件的路径。
    ''' 【2】有数据且与服务器不同 更新、生成预览.htm,.html 文件 
    ''' 文件(已存在、已更新 返回"")。</remarks> 
    Public Function z_GetPrevFile(ByVal cFjFile As String) As String
        Dim nCount_prev As Integer = 0
        Return z_GetPrevFile(cFjFile, nCount_prev)
    End Function
    ''' <summary>
    ''' 获取预览htm文件绝对路径(并生成).
    ''' </summary>
    ''' <param name="cFjFile">附件文件名</param>
    ''' <param name="nCount_prev">循环计数器(用如循环超过20回退出循环)</param>
    ''' <returns></returns>
    ''' <remarks> 
    ''' 【1】返回：预览文件的路径。
    ''' 【2】有数据且与服务器不同 更新、生成预览.htm,.html 文件 
    ''' 文件(已存在、已更新 返回"")。</remarks> 
    Public Function z_GetPrevFile(ByVal cFjFile As String, ByRef nCount_prev As Integer) As String
        ' Returns the source path when there is no preview name, and a web preview path with
        ' forward slashes. It returns "" when the source file is missing or the rebuild fails, and
        ' the local preview path when that preview is current or was just rebuilt.
        Dim cHtmFile As String
        Dim cHtmFileWeb As String

        cHtmFileWeb = modFileSystem.z_GetPreview_htm(cFjFile)
        '--2.06
        If cHtmFileWeb = "" Then
            Return cFjFile
        ElseIf dllEvrerel_cj.modEvrerelJudge.IsWebPath(cHtmFileWeb) Then
            ' Web preview paths are returned without being checked or rebuilt.
            cHtmFileWeb = cHtmFileWeb.Replace("\", "/") '20170923
            Return cHtmFileWeb
        End If

        '20080805 -（已更新可返回）---2.06
        If Not System.IO.File.Exists(cFjFile) Then
            Return ""
            '没有需处理的数据 --- a-(1). 用于 htm
        End If

        '预览文件已更新，直接返回
        If z_IsNewPrev(cFjFile, cHtmFileWeb) Then
            ' A preview that is current, within the one-second margin of z_IsNewPrev, is returned
            ' without opening Word.
            Return cHtmFileWeb
        End If


        '配置已更新，打开Word
        '建立htm并保存到系统中？附件与htm附件要匹配问题 160324
        cHtmFile = z_WordToHtm(cFjFile, cHtmFileWeb)

        'movF：删除与否( 不删除因要使用 20090813_参数2，1--3)
        If cHtmFile = "" Then
            ' z_WordToHtm returns "" on success, so a success bumps nCount_prev and returns the
            ' path, while an error message clears the path to "".
            nCount_prev = nCount_prev + 1
        Else
            cHtmFileWeb = ""
        End If
        Return cHtmFileWeb
    End Function
    ''' <summary>
    ''' 检查清理后的文件
    ''' </summary>
    ''' <param name="oActiveDocument">已清理过文件的对象 document</param>
    ''' <param name="cDocFile">文档文件名</param>
    ''' <param name="tModiTime">修改时间</param>
    ''' <param name="IsSave">另存为前时候，保存文件</param>
    ''' <returns>返回html预览文件名</returns>
    ''' <remarks>已有安全清理和修订时清理文件，使用该函数检查是否有预览文件。</remarks>
    Public Shared Function z_ChecPrevFile(ByVal oActiveDocument As Object, ByVal cDocFile As String, ByVal tModiTime As Date, ByVal IsSave As Boolean) As String
        ' Returns "" both when the preview is current for tModiTime (the document stays open) and
        ' when conversion succeeds (the document is closed); any other value is an error message.
        Dim cHtmFileWeb As String
        cHtmFileWeb = modFileSystem.z_GetPreview_htm(cDocFile)
        If z_IsNewPrev(tModiTime, cHtmFileWeb) Then Return ""

        ' oActiveDocument is passed ByVal here, so the caller's reference is not cleared, even
        ' though z_WordAppToHtm closes the document.
        Return z_WordAppToHtm(oActiveDocument, cHtmFileWeb, IsSave)

    End Function



    '20080821
    Private Function z_WordToHtm(ByVal cDocFile As String, _
    ByVal cHtmFile As String) As String

        ' Returns "" on success; otherwise it returns a message prefixed with a method name,
        ' either from here or from z_WordAppToHtm.
        If cHtmFile Is Nothing OrElse cHtmFile = "" Then
            z_WordToHtm = "claExtractTex.z_WordToHtm" & vbCrLf & "参数2有误！"
            Exit Function
        End If

        Dim oWordApp As Object
        '//【1】检查【Word.Application】是否打开
        oWordApp = z_GetSourceApp(Enums.FileType.tpWord)
        If oWordApp Is Nothing Then
            z_WordToHtm = "claExtractTex.z_WordToHtm" & vbCrLf & "不能获取Word应用程序对象，需安装 MS Office 软件。"
            Exit Function
        End If

        Dim oWordDoc As Object = Nothing

        '//【3】调入数据
        Dim strFailDetails As String = ""

        Try
            ' The document is opened read-only and handed to z_WordAppToHtm, which writes the
            ' preview and closes the document.
            oWordApp.Documents.Open(cDocFile, Missing.Value, True)
            oWordDoc = oWordApp.ActiveDocument
            '--2.12660
            '2.12672 -- DOC DOCX 正常，非正常状态等情况的处理，与--2.11740及以后版本对应，相同。
            strFailDetails = z_WordAppToHtm(oWordDoc, cHtmFile, False)
        Catch ex As Exception
            ' If the document was opened before the exception, it is closed without saving.
            If oWordDoc IsNot Nothing Then
                oWordDoc.Close(0, Missing.Value, Missing.Value)
                oWordDoc = Nothing
            End If
            z_WordToHtm = "claExtractTex.z_WordToHtm" & vbCrLf & "" & ex.Message
            Exit Function
        End Try
        Return strFailDetails
    End Function

    ''' <summary>
    ''' Takes over the document: on success and on failure it is closed without saving, and the
    ''' caller's ByRef variable is set to Nothing. Returns "" or an error message.
    ''' </summary>
    Private Shared Function z_WordAppToHtm(ByRef oActiveDocument As Object, ByVal cHtmFile As String, _
    ByVal IsSave As Boolean) As String

        Dim bResult As Boolean
        Try
            '//【2】创建所需目录
            If System.IO.File.Exists(cHtmFile) Then
                ' An old preview is deleted through FileSysOperation, and the folder is created if
                ' missing, before Word writes the file.
                modFileSystem.FileSysOperation(cHtmFile, "", Enums.DatumOperDetail.tpDElte, True)
            End If
            Dim cPath As String = System.IO.Path.GetDirectoryName(cHtmFile)
            If Not System.IO.Directory.Exists(cPath) Then
                System.IO.Directory.CreateDirectory(cPath)
            End If

            '//【3】调入数据
            If IsSave Then
                ' Save must come before SaveAs: once SaveAs runs, the document is bound to the new
                ' file, so edits such as the bold change in z_ChecWordBold would not reach the
                ' original otherwise.
                oActiveDocument.Save()
            End If
            oActiveDocument.SaveAs(cHtmFile, 10)
            oActiveDocument.Close(0, Missing.Value, Missing.Value)
            oActiveDocument = Nothing

            ' z_HtmOptimize rewrites the written file in place; its failure returns a message even
            ' though the document is already closed.
            bResult = modHtmOptimize.z_HtmOptimize(cHtmFile, cHtmFile)
            If Not bResult Then
                Return "modHtmOptimize.z_HtmOptimize --有误！"
            End If

        Catch ex As Exception
            If oActiveDocument IsNot Nothing Then
                oActiveDocument.Close(0, Missing.Value, Missing.Value)
                oActiveDocument = Nothing
            End If
            Return "claExtractTex.z_WordAppToHtm" & vbCrLf & "" & ex.Message
        End Try
        Return "" '2.12639 Return成功
    End Function

    ''' <summary>
    ''' 文件文件是否与预览文件(.htm)一致(在更新之列).20080821
    ''' </summary>
    ''' <param name="cFjFile">附件文件</param>
    ''' <param name="cPrevFile">预览文件</param>
    ''' <returns>文件&预览相差1秒以上返回false, </returns>
    ''' <remarks></remarks>
    Private Shared Function z_IsNewPrev(ByVal cFjFile As String, _
    ByVal cPrevFile As String) As Boolean
        ' The source time is the later of the last-write and creation times, since a copied file
        ' can have a creation time newer than its write time; a missing source gives False.
        If System.IO.File.Exists(cFjFile) Then
            Dim M_HtmlTime As DateTime
            M_HtmlTime = System.IO.File.GetLastWriteTime(cFjFile)
            If M_HtmlTime < System.IO.File.GetCreationTime(cFjFile) Then
                M_HtmlTime = System.IO.File.GetCreationTime(cFjFile)
            End If
            Return z_IsNewPrev(M_HtmlTime, cPrevFile)
        End If
        Return False
    End Function


    ''' <summary>
    ''' 文件文件是否与预览文件(.htm)一致(在更新之列).20080821
    ''' </summary>
    ''' <param name="dXgrq1">附件文件的修改时间</param>
    ''' <param name="cPrevFile">预览文件</param>
    ''' <returns>文件&预览相差1秒以上返回false, </returns>
    ''' <remarks></remarks>
    Private Shared Function z_IsNewPrev(ByVal dXgrq1 As DateTime, _
    ByVal cPrevFile As String) As Boolean
        If dXgrq1 = DateTime.MinValue Then Return False



        If System.IO.File.Exists(cPrevFile) Then
            Dim M_Prev_HtmlTime As DateTime
            M_Prev_HtmlTime = System.IO.File.GetLastWriteTime(cPrevFile)
            If M_Prev_HtmlTime < System.IO.File.GetCreationTime(cPrevFile) Then
                M_Prev_HtmlTime = System.IO.File.GetCreationTime(cPrevFile)
            End If
            ' The preview counts as current when its later time plus one second is after the
            ' source time. A preview at 10:00:00.5 covers a source at 10:00:01.2, since 10:00:01.5
            ' is later, but not one at 10:00:02. A missing preview gives False.
            Dim dxgrq_add As DateTime = M_Prev_HtmlTime.AddSeconds(1) '缓冲（虚拟机1.84秒造成死循环）20100519
            If dxgrq_add > dXgrq1 Then
                Return True
            End If
        End If
        Return False
    End Function
#End Region

#Region "ChecWordBold"

    ''' <summary>
    ''' 检查Word文件中是否有标题字体加粗的语句。
    ''' </summary>
    ''' <param name="cFjFile">附件word文档的全路径。</param>
    ''' <returns>(注意返回标记的使用)</returns>
    Public Function z_ChecWordBold(ByVal cFjFile As String) As String
        ' Returns "" when there is no preview name or nothing changed, "Cj-Changed" when the
        ' preview was written, and an error message otherwise.
        Dim oWordApp As Object
        Dim oWordDoc As Object
        Dim strAddResult As String = ""
        Dim cHtmFileWeb As String
        Dim cHtm As String
        Dim bMark As Boolean

        cHtmFileWeb = modFileSystem.z_GetPreview_htm(cFjFile)


        If cHtmFileWeb = "" Then Return strAddResult

        If System.IO.File.Exists(cHtmFileWeb) Then
            cHtm = dllCommon_cj.namStrings.FileToStr(cHtmFileWeb)

            '修改 165  2016-03-21
            If cHtm.IndexOf("<p><b>") < 0 OrElse cHtm.IndexOf("</b></p>") < 0 Then
                ' An existing preview lacking either "<p><b>" or "</b></p>" (matched
                ' case-sensitively) returns "" without opening Word; a missing preview goes on to
                ' be built.
                Return strAddResult
            End If
        End If

        oWordApp = z_GetSourceApp(Enums.FileType.tpWord)
        If oWordApp Is Nothing Then
            Return "claExtractTex.z_WordToHtm" & vbCrLf & "不能获取Word应用程序对象，需安装 MS Office 软件。"
        End If

        oWordDoc = Nothing

        Try
            ' The document is opened with read-only off, since it may be changed and saved below.
            oWordApp.Documents.Open(cFjFile, Missing.Value, False)

            oWordDoc = oWordApp.ActiveDocument
            oWordDoc.Application.Selection.WholeStory()
            bMark = False

            ' Over the whole story, Font.Bold is True (-1) only when all text is bold; mixed bold
            ' gives wdUndefined and leaves the document as it is.
            If oWordDoc.Application.Selection.Font.Bold = True Then
                oWordDoc.Application.Selection.Font.Bold = False
                oWordDoc.Application.Selection.Start = 0
                oWordDoc.Application.Selection.End = 0
                bMark = True
            End If
            ' The preview is rebuilt when it is missing or the bold was removed. With IsSave set,
            ' z_WordAppToHtm saves the original file in both cases before writing the preview.
            If Not System.IO.File.Exists(cHtmFileWeb) OrElse bMark Then
                '继续处理
                strAddResult = z_WordAppToHtm(oWordDoc, cHtmFileWeb, True)
                If strAddResult = "" Then
                    strAddResult = "Cj-Changed"
                End If
            Else
                ' Nothing changed and the preview exists, so the document is closed without
                ' saving, and "" is returned.
                oWordDoc.Close(0, Missing.Value, Missing.Value)
            End If
            oWordDoc = Nothing
        Catch ex As Exception
            If oWordDoc IsNot Nothing Then
                oWordDoc.Close(0, Missing.Value, Missing.Value)
                oWordDoc = Nothing
            End If
            strAddResult = "claExtractTex.z_ChecWordBold" & vbCrLf & "" & ex.Message
        End Try
        Return strAddResult
    End Function
#End Region

End Class 'claExtractTex
