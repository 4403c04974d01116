' Turns a saved HTML page into a reduced body fragment. z_HtmOptimize reads the file, drops
' everything up to the body tag, and walks the rest one tag at a time. It copies the text and
' rewrites only paragraph, div, line-break, image, superscript, table, row, cell and bold tags,
' dropping all other tags. The attribute helpers cut or keep named attributes inside one tag, and
' tiny images are dropped along with their files in the page's folder. After the walk, adjacent
' bold runs are merged and empty paragraphs removed, and the two-argument overload wraps the
' fragment in a fixed UTF-8 HTML5 page and writes it out.
Imports System.IO
Imports dllCommon_cj
Imports dllEvrerel_cj

Public Class modHtmOptimize
    ''' <summary>
    ''' Returns an empty string for a missing or blank file. Text after the last complete tag is not
    ''' appended. If an exception stops the walk, the output built so far still goes through the
    ''' cleanup steps below.
    ''' </summary>
    Public Shared Function z_HtmOptimize(ByVal cHtmFile As String) As String
        Dim cHtml As String
        Dim nKey_b As Integer, nKey_e As Integer
        Dim cHtmOptm As String = ""
        cHtml = namStrings.FileToStr(cHtmFile)
        If cHtml Is Nothing OrElse cHtml.Trim = "" Then
            Return cHtmOptm
        End If

        nKey_b = cHtml.IndexOf("<body", 0, StringComparison.CurrentCultureIgnoreCase)
        ' Only a "<body" found after position 0 is cut away. When none is found, or it starts the
        ' text, the whole file text is returned unprocessed.
        If nKey_b > 0 Then
            nKey_e = cHtml.IndexOf(">", nKey_b + 1)
            If nKey_e > 0 Then
                cHtml = cHtml.Substring(nKey_e + 1)
            End If
        Else
            Return cHtml
        End If

        cHtml = cHtml.Trim()
        ' The page's folder, used to resolve the src of tiny images before their files are
        ' removed.
        Dim cPath1 As String = System.IO.Path.GetDirectoryName(cHtmFile)
        Try

            ' Each pass consumes one tag from the front of cHtml, and a "<" with no later ">" ends
            ' the walk.
            Do While (True)
                '寻找下一个标签起始位置:
                nKey_b = cHtml.IndexOf("<", 0, StringComparison.CurrentCultureIgnoreCase)
                If nKey_b < 0 Then
                    Exit Do
                Else
                    nKey_e = cHtml.IndexOf(">", nKey_b + 1, StringComparison.CurrentCultureIgnoreCase)
                    If nKey_e < 0 Then
                        Exit Do
                    End If
                End If

                '提取标签前面不是标签的内容:
                If nKey_b > 0 Then
                    cHtmOptm &= cHtml.Substring(0, nKey_b)
                End If
                '处理标签:
                Dim vLabl As String = cHtml.Substring(nKey_b)
                ' vLabl is the text from the tag onward and is used for the prefix tests; cLabl is
                ' just the tag through its ">".
                Dim cLabl As String = vLabl.Substring(0, nKey_e + 1 - nKey_b)
                ' The tests are case-insensitive and run in this order. p, br, sup and b lose all
                ' attributes; div, tr and td are copied verbatim; img and table go through
                ' helpers. A tag matching no branch is dropped while the text around it stays.
                If vLabl.StartsWith("<p ", StringComparison.CurrentCultureIgnoreCase) OrElse vLabl.StartsWith("<p>", StringComparison.CurrentCultureIgnoreCase) Then
                    cHtmOptm &= "<p>"
                ElseIf vLabl.StartsWith("</p>", StringComparison.CurrentCultureIgnoreCase) Then
                    cHtmOptm &= "</p>"
                ElseIf vLabl.StartsWith("<div ", StringComparison.CurrentCultureIgnoreCase) OrElse vLabl.StartsWith("<div>", StringComparison.CurrentCultureIgnoreCase) Then
                    cHtmOptm &= cLabl
                ElseIf vLabl.StartsWith("</div>", StringComparison.CurrentCultureIgnoreCase) Then
                    cHtmOptm &= "</div>"
                ElseIf vLabl.StartsWith("<br ", StringComparison.CurrentCultureIgnoreCase) OrElse vLabl.StartsWith("<br/>", StringComparison.CurrentCultureIgnoreCase) OrElse vLabl.StartsWith("<br>", StringComparison.CurrentCultureIgnoreCase) Then
                    cHtmOptm &= "<br />"
                ElseIf vLabl.StartsWith("<img", StringComparison.CurrentCultureIgnoreCase) Then
                    cHtmOptm &= z_ExtrHtm_img(cLabl, cPath1)
                ElseIf vLabl.StartsWith("<sup", StringComparison.CurrentCultureIgnoreCase) Then
                    cHtmOptm &= "<sup>"
                ElseIf vLabl.StartsWith("</sup>", StringComparison.CurrentCultureIgnoreCase) Then
                    cHtmOptm &= "</sup>"
                ElseIf vLabl.StartsWith("<table", StringComparison.CurrentCultureIgnoreCase) Then
                    cHtmOptm &= z_ExtrHtm_tabl(cLabl)
                ElseIf vLabl.StartsWith("</table>", StringComparison.CurrentCultureIgnoreCase) Then
                    cHtmOptm &= "</table>"
                ElseIf vLabl.StartsWith("<tr ", StringComparison.CurrentCultureIgnoreCase) OrElse vLabl.StartsWith("<tr>", StringComparison.CurrentCultureIgnoreCase) Then
                    cHtmOptm &= cLabl
                ElseIf vLabl.StartsWith("</tr>", StringComparison.CurrentCultureIgnoreCase) Then
                    cHtmOptm &= "</tr>"
                ElseIf vLabl.StartsWith("<td ", StringComparison.CurrentCultureIgnoreCase) OrElse vLabl.StartsWith("<td>", StringComparison.CurrentCultureIgnoreCase) Then
                    cHtmOptm &= cLabl
                ElseIf vLabl.StartsWith("</td>", StringComparison.CurrentCultureIgnoreCase) Then
                    cHtmOptm &= "</td>"
                ElseIf vLabl.StartsWith("<b ", StringComparison.CurrentCultureIgnoreCase) OrElse vLabl.StartsWith("<b>", StringComparison.CurrentCultureIgnoreCase) Then
                    cHtmOptm &= "<b>"
                ElseIf vLabl.StartsWith("</b>", StringComparison.CurrentCultureIgnoreCase) Then
                    cHtmOptm &= "</b>"
                End If

                ' Cuts off the handled tag and the text before it, and ends the walk when nothing
                ' follows.
                If cHtml.Length <= nKey_e + 1 Then
                    Exit Do
                Else
                    cHtml = cHtml.Substring(nKey_e + 1)
                End If
            Loop
        Catch ex As Exception
            ' The error is logged with the method name and source file and not rethrown, so the
            ' partial output is still cleaned and returned.
            modErroLog.z_PutToFile("modHtmOptimize.z_HtmOptimize", ex.Message & vbCrLf & "文件：" & cHtmFile)
        End Try

        cHtmOptm = cHtmOptm.Trim
        ' Replace makes a single pass, so a run of three CRLFs becomes two, not one.
        cHtmOptm = cHtmOptm.Replace(vbCrLf & vbCrLf, vbCrLf)

        ' Bold runs are cleaned first, so a paragraph holding only "<b>&nbsp;</b>" becomes
        ' "<p></p>" and is removed next.
        z_CutRepeat_b(cHtmOptm, "</b>", "<b>")
        ' These exact-case matches work because the loop emits p and b tags in lowercase.
        z_CutHtmEmpty(cHtmOptm)
        Return cHtmOptm
    End Function
    ''' <summary>
    ''' Returns False without writing when the fragment is empty, and otherwise returns whatever
    ''' namStrings.StrToFile returns. When the source has no body tag, the first overload hands back
    ''' the whole file, which is then placed inside this second page shell.
    ''' </summary>
    Public Shared Function z_HtmOptimize(ByVal cHtmFile_sou As String, ByVal cHtmFile_tar As String) As Boolean
        Dim cHtmlTar As String
        Dim vHtmlOptm As String
        Dim vHtmlTail As String
        vHtmlOptm = z_HtmOptimize(cHtmFile_sou)
        If vHtmlOptm Is Nothing OrElse vHtmlOptm = "" Then
            Return False
        End If

        Dim vHtmlHead As String = "<!DOCTYPE html>" & vbCrLf & _
        "<html lang=""en"" xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf & _
        "<head>" & vbCrLf & _
        "<meta charset=""utf-8"" />" & vbCrLf & _
        "<title></title>" & vbCrLf & _
        "</head>" & vbCrLf & _
        "<body style=""font-size:11pt; font-family:宋体; line-height:125%;"">"
        vHtmlTail = "</body>" & vbCrLf & _
        "</html>"
        cHtmlTar = vHtmlHead & vbCrLf & vHtmlOptm & vbCrLf & vHtmlTail
        Return namStrings.StrToFile(cHtmlTar, cHtmFile_tar, False, System.Text.Encoding.UTF8)
    End Function

    ''' <summary>
    ''' Returns the value of the first match of cCut_pre (for example "width=") anywhere in the tag,
    ''' case-insensitively, or "" when it is absent. A quote or apostrophe right after the prefix
    ''' makes that character the terminator; otherwise the terminator is a space. Example: in
    ''' &lt;img width="2" ...&gt; the prefix is at 5, the quote at 11 and the closing quote at 13.
    ''' Substring(11, 2) gives "2, and stripping the opening quote gives 2.
    ''' </summary>
    Private Shared Function z_GetZdVal(ByVal cLabel As String, ByVal cCut_pre As String) As String
        If cCut_pre Is Nothing OrElse cCut_pre = "" Then Return ""
        Dim cZdVal As String = ""
        Dim nIndex As Integer = cLabel.IndexOf(cCut_pre, StringComparison.CurrentCultureIgnoreCase)
        If nIndex >= 0 Then
            Dim cEnds As Char() = New Char() {""""c, "'"c}
            Dim vEnd As Char = " "c
            ' The character after the prefix must exist or Substring throws. Tags from
            ' z_HtmOptimize always end with ">", so it exists there.
            Dim vEnd1 As Char = CChar(cLabel.Substring(nIndex + cCut_pre.Length, 1))
            For nj As Integer = 0 To cEnds.Length - 1
                If cEnds(nj) = vEnd1 Then
                    vEnd = cEnds(nj)
                    Exit For
                End If
            Next

            Dim nEnd As Integer = cLabel.IndexOf(vEnd, nIndex + cCut_pre.Length + 1)
            If nEnd > 0 Then
                Dim vIndex1 As Integer = nIndex + cCut_pre.Length
                cZdVal = cLabel.Substring(vIndex1, nEnd - vIndex1)
            Else
                ' With no terminator, for <img width=2> the rest is "2>", and removing the
                ' trailing ">" gives 2.
                cZdVal = cLabel.Substring(nIndex + cCut_pre.Length)
                If cZdVal.Substring(cZdVal.Length - 1) = ">" Then
                    cZdVal = cZdVal.Substring(0, cZdVal.Length - 1)
                End If
            End If

            If cZdVal.StartsWith(vEnd) Then
                cZdVal = cZdVal.Substring(1)
            End If
        End If
        Return cZdVal
    End Function

    ''' <summary>
    ''' Removes each listed attribute from one tag, first match only, using the same terminator rule
    ''' as z_GetZdVal. The cut runs from the prefix through the terminator, so the space before the
    ''' attribute stays. Example: &lt;table class="t1" border="1"&gt; has class= at 7 and its
    ''' closing quote at 16, giving "&lt;table " plus " border="1"&gt;". An attribute with no
    ''' terminator truncates the tag there, closes it with "&gt;" and skips the remaining prefixes.
    ''' </summary>
    Private Shared Function z_ExtrHtml(ByVal cLabel As String, ByVal aCut_pre() As String) As String
        If aCut_pre Is Nothing OrElse aCut_pre.Length <= 0 Then Return cLabel
        Dim cZdCut As String
        Dim nIndex1 As Integer
        Dim cTztLabl As String = cLabel
        For ni As Integer = 0 To aCut_pre.Length - 1
            cZdCut = aCut_pre(ni)
            nIndex1 = cTztLabl.IndexOf(cZdCut, StringComparison.CurrentCultureIgnoreCase)
            If nIndex1 >= 0 Then
                Dim cEnds As Char() = New Char() {""""c, "'"c}
                Dim vEnd As Char = " "c
                Dim vEnd1 As Char = CChar(cTztLabl.Substring(nIndex1 + cZdCut.Length, 1))
                For nj As Integer = 0 To cEnds.Length - 1
                    If cEnds(nj) = vEnd1 Then
                        vEnd = cEnds(nj)
                        Exit For
                    End If
                Next

                Dim nEnd As Integer = cTztLabl.IndexOf(vEnd, nIndex1 + cZdCut.Length + 1)
                If nEnd > 0 Then
                    cTztLabl = cTztLabl.Substring(0, nIndex1) & cTztLabl.Substring(nEnd + 1)
                Else
                    cTztLabl = cTztLabl.Substring(0, nIndex1) & ">"
                    Exit For
                End If
            End If
        Next
        Return cTztLabl
    End Function
    ''' <summary>
    ''' Rebuilds a tag from its name plus only the listed attributes, in the order of aCut_pre, and
    ''' returns a tag with no space unchanged. Quoted values keep their closing quote, while
    ''' space-ended values omit the space. Example: &lt;td width="17"  valign="top"&gt; has width=
    ''' at 4 and the closing quote at 13, so 10 characters are kept and the result is &lt;td
    ''' width="17"&gt;.
    ''' </summary>
    Private Shared Function z_IncluHtml(ByVal cLabel As String, ByVal aCut_pre() As String) As String
        If aCut_pre Is Nothing OrElse aCut_pre.Length <= 0 Then Return cLabel
        Dim cZdCut As String
        Dim nIndex1 As Integer
        nIndex1 = cLabel.IndexOf(" ")
        If nIndex1 < 0 Then
            Return cLabel
        End If
        Dim cTztLabl As String = cLabel.Substring(0, nIndex1)
        For ni As Integer = 0 To aCut_pre.Length - 1
            cZdCut = aCut_pre(ni)
            nIndex1 = cLabel.IndexOf(cZdCut, StringComparison.CurrentCultureIgnoreCase)
            If nIndex1 >= 0 Then
                Dim cEnds As Char() = New Char() {""""c, "'"c}
                Dim vEnd As Char = " "c
                Dim vEnd1 As Char = CChar(cLabel.Substring(nIndex1 + cZdCut.Length, 1))
                For nj As Integer = 0 To cEnds.Length - 1
                    If cEnds(nj) = vEnd1 Then
                        vEnd = cEnds(nj)
                        Exit For
                    End If
                Next

                Dim nEnd As Integer = cLabel.IndexOf(vEnd, nIndex1 + cZdCut.Length + 1)
                Dim nEnd1 As Integer
                If nEnd > 0 Then
                    If vEnd = " "c Then
                        nEnd1 = nEnd - nIndex1
                    Else
                        nEnd1 = nEnd + 1 - nIndex1
                    End If
                    cTztLabl &= " " & cLabel.Substring(nIndex1, nEnd1)
                Else
                    cTztLabl &= " " & cLabel.Substring(nIndex1)
                    Exit For
                End If
            End If
        Next

        ' Adds ">" only when the last kept piece did not already end the tag.
        If cTztLabl.Substring(cTztLabl.Length - 1) <> ">" Then
            cTztLabl &= ">"
        End If

        Return cTztLabl
    End Function
    ''' <summary>
    ''' An image counts as tiny when Val of its width or height lies in (0, 3]. Val reads a leading
    ''' number, so "2px" gives 2 and a missing attribute gives 0. Example: width 100 with height 2
    ''' takes the second branch, while width 100 with height 50 goes to Lab010 and keeps the tag
    ''' minus id and alt.
    ''' </summary>
    Private Shared Function z_ExtrHtm_img(ByVal cHtml As String, ByVal cPath1 As String) As String
        Dim cWidth As String = z_GetZdVal(cHtml, "width=")
        Dim cHeigh As String = z_GetZdVal(cHtml, "height=")
        If Val(cWidth) > 0 AndAlso Val(cWidth) <= 3 Then
        ElseIf Val(cHeigh) > 0 AndAlso Val(cHeigh) <= 3 Then
        Else
            GoTo Lab010
        End If

        ' A tiny image always yields "", so its tag vanishes. Its file goes to the recycle-bin
        ' operation only when src is non-empty and resolves inside the page's folder.
        Dim cImag1 As String = z_GetZdVal(cHtml, "src=")
        If cImag1 Is Nothing OrElse cImag1 = "" Then
        ElseIf z_IsInFolder(cPath1 & "\" & cImag1, cPath1) Then
            modFileSystem.FileSysOperation(cPath1 & "\" & cImag1, "", Enums.DatumOperDetail.删除到回收站_移动到回收站, True)
        End If
        Return ""

Lab010:
        Return z_ExtrHtml(cHtml, New String() {"id=", "alt="})
    End Function
    ''' <summary>
    ''' Compares full paths, so ".." segments are resolved before the check. The trailing separator
    ''' stops C:\a from matching C:\ab\x.png, and any path error gives False, so the caller removes
    ''' nothing.
    ''' </summary>
    Private Shared Function z_IsInFolder(ByVal cFile As String, ByVal cPath1 As String) As Boolean
        Try
            Dim cBase As String = System.IO.Path.GetFullPath(cPath1 & "\")
            Dim cFull As String = System.IO.Path.GetFullPath(cFile)
            If Not cBase.EndsWith(System.IO.Path.DirectorySeparatorChar.ToString) Then
                cBase &= System.IO.Path.DirectorySeparatorChar
            End If
            Return cFull.StartsWith(cBase, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Table tags keep everything except their class attribute.
    ''' </summary>
    Private Shared Function z_ExtrHtm_tabl(ByVal cHtml As String) As String
        Return z_ExtrHtml(cHtml, New String() {"class="})
    End Function
    Private Shared Function z_IncluHtm_td(ByVal cLabel As String) As String
        ''<td width="17"  valign="top"><div>&nbsp;1.&nbsp;</div></td>
        Return z_IncluHtml(cLabel, New String() {"width="})
    End Function
    ''' <summary>
    ''' Matches are exact-case, and the text is trimmed again after empty paragraphs are removed.
    ''' </summary>
    Private Shared Sub z_CutHtmEmpty(ByRef cHtml As String)
        ''<p>&nbsp;</p>
        Dim aCut() As String = {"&nbsp;</p>", "&nbsp; </p>"}
        Dim nIndex1 As Integer
        For ni As Integer = 0 To aCut.Length - 1
            nIndex1 = cHtml.IndexOf(aCut(ni))
            ' Replace makes a single pass, so the search repeats until no "&nbsp;" sits directly
            ' before "</p>".
            Do While (nIndex1 >= 0)
                cHtml = cHtml.Replace(aCut(ni), "</p>")
                nIndex1 = cHtml.IndexOf(aCut(ni))
            Loop
        Next

        If cHtml.IndexOf("<p></p>") >= 0 Then
            cHtml = cHtml.Replace("<p></p>", "")
            cHtml = cHtml.Trim
        End If
    End Sub
    ''删除重复标签：
    Private Shared Sub z_CutRepeat_b(ByRef cHtml As String, ByVal cKey1 As String, ByVal cKey2 As String)
        ''<p><b>阅读短文，从短文前的选项A、B、C、D中选择一项填空，从短文后的选项E~K中选择一项填空。选项有两个多余。<br /></b></p>
        Dim cKeyValu As String
        Dim nIndex1 As Integer = 0
        Dim nIndex2 As Integer
        Dim nTzf1 As Integer, nTzf2 As Integer
        ' Merges bold runs split only by plain text: when the gap between a "</b>" and the next
        ' "<b>" has no "<", both tags go and the gap text stays. Example: "<b>ab</b> <b>cd</b>"
        ' becomes "<b>ab cd</b>". nIndex1 is unchanged after a merge, so the joined run can merge
        ' again; when the gap holds a tag, the search resumes after that "<b>".
        Do While (True)
            nTzf1 = cHtml.IndexOf(cKey1, nIndex1)
            If nTzf1 < 0 Then
                Exit Do
            End If
            nTzf2 = nTzf1 + cKey1.Length
            nIndex2 = cHtml.IndexOf(cKey2, nTzf2)
            If nIndex2 < 0 Then
                Exit Do
            End If

            cKeyValu = cHtml.Substring(nTzf2, nIndex2 - nTzf2)
            If cKeyValu.IndexOf("<") < 0 Then
                ' When "<b>" ends the text, the merged text closes the output and the walk stops.
                If cHtml.Length > nIndex2 + cKey2.Length Then
                    cHtml = cHtml.Substring(0, nTzf1) & cKeyValu & cHtml.Substring(nIndex2 + cKey2.Length)
                Else
                    cHtml = cHtml.Substring(0, nTzf1) & cKeyValu
                    Exit Do
                End If
            Else
                If cHtml.Length <= nIndex2 + cKey2.Length Then
                    Exit Do
                Else
                    nIndex1 = nIndex2 + cKey2.Length
                End If
            End If
        Loop

        ' Bold runs holding only one or four "&nbsp;" are removed outright.
        Dim aCut() As String = {"<b>&nbsp;&nbsp;&nbsp;&nbsp;</b>", "<b>&nbsp;</b>"}
        For ni As Integer = 0 To aCut.Length - 1
            cHtml = cHtml.Replace(aCut(ni), "")
        Next
    End Sub
End Class
