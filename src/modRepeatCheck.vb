' Derives short search keys from multi-line text and turns them into SQL that looks for rows whose
' stored text already contains those keys. Text is read line by line, and z_CutStri_end and
' z_CutStri_left split each line at runs of blanks, with extra separators for some callers. A
' factor from z_GetStrLenXs scales every length limit. z_GetDocKeys_arr keeps the longest pieces
' from the first lines, and z_GetDocKeys_sy joins cleaned line fragments into one string; the
' z_GetRepeaTiSQL builders embed these in LIKE or equality conditions. All members are shared and
' keep no state between calls.
Imports System.Data.OleDb
Imports dllEvrerel_cj
Imports dllCommon_cj
Public Class modRepeatCheck
    ''' <summary>
    ''' Builds a short excerpt from the start of the text. The first piece of each qualifying line
    ''' is joined with a line break and later pieces of a line with a space. This goes on until a
    ''' piece reaches the per-line limit or the excerpt reaches the overall limit, and the result is
    ''' then cut to that overall limit.
    ''' </summary>
    Public Shared Function z_GetStriLine2(ByVal cText As String) As String
        ' Both limits are multiplied by the factor from z_GetStrLenXs, so with factor 1.5 a line
        ' piece may reach 54 characters and the excerpt 75.
        Dim nLen_max As Integer = 36, nLen_min As Integer = 50
        ' In Visual Basic a Nothing string also equals "", so null input returns an empty string
        ' as well.
        If cText = "" Then Return ""
        Dim cBack = ""
        Dim nLen_stri As Integer = 2
        Dim aStri As String() = Nothing
        Dim cLine As String
        Dim oStrReader_page_html As New System.IO.StringReader(cText)
        Do
            Dim cLine_m = oStrReader_page_html.ReadLine
            If cLine_m Is Nothing Then Exit Do
            cLine = cLine_m.Trim
            ' Lines shorter than two characters are skipped; the same value is the minimum piece
            ' length passed to z_CutStri_end.
            If cLine.Length >= nLen_stri Then
                Dim nStrLenXs As Single = z_GetStrLenXs(cLine)
                aStri = z_CutStri_end(cLine, nLen_max * nStrLenXs, nLen_stri, 0)
                If aStri Is Nothing Then Continue Do
                If aStri.Length > 0 Then
                    If cBack = "" Then
                        cBack = aStri(0)
                        ' A first piece at the limit means z_CutStri_end cut an over-long segment,
                        ' so nothing further is added.
                        If aStri(0).Length >= nLen_max * nStrLenXs Then Exit Do
                    Else
                        cBack &= " " & ControlChars.NewLine & aStri(0)
                        If aStri(0).Length >= nLen_max * nStrLenXs Then Exit Do
                    End If
                    If aStri.Length > 1 Then
                        For k = 1 To aStri.Length - 1
                            cBack = cBack & " " & aStri(k)
                            ' Exit Do leaves both the For and the Do loop, so the reader is still
                            ' closed below.
                            If cBack.Length >= nLen_min * nStrLenXs Then Exit Do
                        Next
                    End If
                End If
            End If
        Loop
        oStrReader_page_html.Close()
        If cBack = "" Then
            ' When no line produced a piece, the whole trimmed text is used and then limited
            ' below.
            cBack = cText.Trim
        End If
        modGloba2.CheckChar(cBack, 0)
        ' The factor is recomputed for the finished excerpt and may differ from the factors of its
        ' single lines.
        Dim nStrLenXs_t As Single = z_GetStrLenXs(cBack)
        If cBack.Length > nLen_min * nStrLenXs_t Then
            ' Substring receives the Single product converted to Integer, e.g. 75 for factor 1.5.
            cBack = cBack.Substring(0, nLen_min * nStrLenXs_t)
        End If
        Return cBack
    End Function
    ''' <summary>
    ''' Returns 1.0 when namStrings.TextByteCount reports more than one and a half times the
    ''' character count, or when it throws, and 1.5 otherwise. For a 10-character line a count of 20
    ''' gives 1.0 and a count of 10 gives 1.5.
    ''' </summary>
    Private Shared Function z_GetStrLenXs(ByVal cText As String) As Single
        Dim nReLet As Integer
        Try
            nReLet = namStrings.TextByteCount(cText)
            If nReLet > cText.Length * 1.5 Then Return 1.0F
        Catch ex As Exception

            Return 1.0F
        End Try
        Return 1.5F
    End Function
    ''' <summary>
    ''' Splits a line at separators into pieces of at least nLen_min characters. It drops an opening
    ''' bracket that ends a piece and a closing bracket that starts the rest. If a piece is longer
    ''' than nLen_max, only that piece cut to nLen_max is returned and pieces already collected are
    ''' discarded. Returns Nothing for a blank line or when no piece is long enough.
    ''' </summary>
    Private Shared Function z_CutStri_end(ByVal cLine As String, ByVal nLen_max As Integer, ByVal nLen_min As Integer, ByVal nFlag As Integer) As String()

        Dim aRet As String() = Nothing
        Dim nCut_index As Integer = -1
        Dim [cchar] As Char
        Dim cLine_bak As String = cLine.Trim
        If cLine_bak = "" Then Return aRet

        Dim aChar_up As Char() = {")", "）", "]", "】"}
        Dim aChar_down As Char() = {"(", "（", "[", "【"}

        ' Separators are two half-width spaces, a tab or two full-width spaces, so a single space
        ' inside a phrase does not split it.
        Dim aStri_bl As String() = {"  ", vbTab, "　　"}
        ' With nFlag 1 the entries of modGlobal.shaCharArr1 are appended as further separators.
        If nFlag = 1 Then
            Dim nLast As Integer = aStri_bl.Length
            ReDim Preserve aStri_bl(nLast + modGlobal.shaCharArr1.Length - 1)
            For i As Integer = 0 To modGlobal.shaCharArr1.Length - 1
                aStri_bl(nLast + i) = modGlobal.shaCharArr1(i)
            Next
        End If

        [cchar] = ""
        Dim cStri_qz As String

        Dim bGoOn As Boolean
        Do
            bGoOn = False
            ' z_CutStri_left returns the text before the earliest separator and, through ByRef,
            ' shortens cLine_bak to the text after it.
            cStri_qz = z_CutStri_left(cLine_bak, aStri_bl)

            If cStri_qz.Length > 0 Then
                [cchar] = cStri_qz.Substring(cStri_qz.Length - 1)
                ' An opening bracket left at the end of a piece belongs to the next segment, so it
                ' is removed from this one.
                If Array.IndexOf(aChar_down, [cchar]) >= 0 Then
                    cStri_qz = cStri_qz.Substring(0, cStri_qz.Length - 1).Trim
                End If
            End If

            If cStri_qz.Length > nLen_max Then
                ReDim aRet(0)
                aRet(0) = cStri_qz.Substring(0, nLen_max)
                Return aRet
            End If
            If cStri_qz.Length >= nLen_min Then
                nCut_index += 1
                ReDim Preserve aRet(nCut_index)
                aRet(nCut_index) = cStri_qz
            End If
            If cLine_bak.Length > 0 Then
                [cchar] = cLine_bak.Substring(0, 1)
                If Array.IndexOf(aChar_up, [cchar]) >= 0 Then
                    cLine_bak = cLine_bak.Substring(1).Trim
                End If
            End If
            ' The loop continues only while the remainder can still hold a piece of nLen_min
            ' characters; bGoOn was reset at the top, so the ElseIf always exits.
            If cLine_bak.Length >= nLen_min Then
                bGoOn = True
            ElseIf bGoOn = False Then
                Exit Do
            End If

        Loop

        If cLine_bak.Length > nLen_max Then
            ReDim aRet(0)
            aRet(0) = cLine_bak.Substring(0, nLen_max)
            Return aRet
        End If
        If cLine_bak.Length >= nLen_min Then
            nCut_index += 1
            ReDim Preserve aRet(nCut_index)
            aRet(nCut_index) = cLine_bak

        End If

        Return aRet
    End Function
    ''' <summary>
    ''' Returns the trimmed text before the earliest separator in cStri and replaces cStri with the
    ''' trimmed text after that separator, or with "" when none occurs. When a separator sits at
    ''' position 0, one character is removed and the scan restarts, so leading separators are
    ''' consumed a character at a time. Example: "ab  cd" + tab + "ef" returns "ab" and leaves "cd"
    ''' + tab + "ef".
    ''' </summary>
    Public Shared Function z_CutStri_left(ByRef cStri As String, ByVal aFgf As String()) As String
        Dim nPos As Integer, cStriz As String, nLen As Integer = cStri.Length, bGoOn As Boolean

        Dim nLenzf As Integer = 1
        bGoOn = True
        Do While bGoOn
            bGoOn = False
            For Each cFgf As String In aFgf
                nPos = cStri.IndexOf(cFgf)
                If nPos = 0 Then
                    cStri = cStri.Substring(1)
                    nLen = cStri.Length

                    bGoOn = True
                    Exit For
                ElseIf nPos > 0 AndAlso nPos < nLen Then
                    nLen = nPos
                    nLenzf = cFgf.Length
                End If
            Next
        Loop
        cStriz = cStri.Substring(0, nLen).Trim
        If nLen < cStri.Length Then
            cStri = cStri.Substring(nLen + nLenzf).Trim
        Else
            cStri = ""
        End If
        Return cStriz
    End Function
    ''' <summary>
    ''' Builds one SELECT over table Wj1_&lt;cBmc&gt;c that requires the fixed file name and
    ''' requires every key from z_GetDocKeys_arr to occur in WBNR_1C. Returns Nothing when no keys
    ''' are found. With keys "abcd" and "efgh" the WHERE clause holds two LIKE '%…%' conditions
    ''' joined by AND.
    ''' </summary>
    Public Shared Function z_GetRepeaTiSQL(ByVal cBmc As String, ByVal cRqsj_1c As String, ByVal cText As String) As String

        Dim aKeys As String() = z_GetDocKeys_arr(cText)
        If aKeys Is Nothing OrElse aKeys.Length <= 0 Then Return Nothing
        Dim cSQL = ""
        Dim cSelesql = "SELECT RQSJ_1C" & " FROM "
        Dim cWherepx1 = " WHERE (WJMC_1C='题.doc') AND (WBNR_1C LIKE '%"
        Dim cWherepx2 = "%' Escape '$' )"
        Dim cTbName = "Wj1_" & cBmc & "c"
        ' Keys pass through DatumDea_.z_ChecLikeStri with '$', the same character the ESCAPE
        ' clause names, before being placed between the % wildcards.
        cSQL = cSelesql & cTbName & cWherepx1 & DatumDea_.z_ChecLikeStri(aKeys(0), "$"c) & cWherepx2
        If aKeys.Length >= 2 Then
            For k = 1 To aKeys.Length - 1
                cSQL &= " AND (WBNR_1C Like '%" & DatumDea_.z_ChecLikeStri(aKeys(k), "$"c) & cWherepx2
            Next
        End If
        ' A given RQSJ_1C value is excluded, with single quotes doubled for the SQL literal.
        If cRqsj_1c IsNot Nothing AndAlso cRqsj_1c <> "" Then
            cSQL &= " AND rqsj_1c<>'" & cRqsj_1c.Replace("'", "''") & "'"
        End If
        Return cSQL
    End Function
    ''' <summary>
    ''' Builds the same key search once per row of oWj5View, each branch reading its own
    ''' Wj1_&lt;bmc&gt;c table, and joins the branches with UNION ALL. Rows with code "001" or a Val
    ''' above 900 are skipped; a non-numeric code gives Val 0 and is kept. If every row is skipped
    ''' the result is an empty string, not Nothing.
    ''' </summary>
    Public Shared Function z_GetRepeaTiSQL(ByVal oWj5View As DataView, ByVal cText As String) As String

        Dim aKeys As String() = z_GetDocKeys_arr(cText)

        If aKeys Is Nothing OrElse aKeys.Length <= 0 Then Return Nothing
        Dim cSQL = String.Empty, cBmc As String, cSelesql As String, cWherepx1 As String, cWherepx2 As String, cTbName As String
        For Each oRow As DataRowView In oWj5View
            cBmc = oRow("bmc").Trim
            If cBmc = "001" Then Continue For
            If Val(cBmc) > 900 Then Continue For
            cSelesql = "SELECT RQSJ_1C" & " FROM "
            cWherepx1 = " WHERE (WJMC_1C='题.doc') AND (WBNR_1C LIKE '%"
            cWherepx2 = "%' Escape '$' )"
            cTbName = "Wj1_" & cBmc & "c"
            If cSQL = "" Then
                cSQL = cSelesql & cTbName & cWherepx1 & DatumDea_.z_ChecLikeStri(aKeys(0), "$"c) & cWherepx2
            Else
                cSQL &= ControlChars.NewLine & " UNION ALL " & ControlChars.NewLine & cSelesql & cTbName & cWherepx1 & DatumDea_.z_ChecLikeStri(aKeys(0), "$"c) & cWherepx2
            End If
            ' The remaining keys are appended right after the current SELECT, so each AND
            ' condition belongs to that branch's WHERE clause.
            If aKeys.Length >= 2 Then
                For k = 1 To aKeys.Length - 1
                    cSQL &= " AND (WBNR_1C Like '%" & DatumDea_.z_ChecLikeStri(aKeys(k), "$"c) & cWherepx2
                Next
            End If
        Next

        Return cSQL
    End Function
    ''' <summary>
    ''' Uses the same per-table UNION ALL construction, but matches rows whose WBNR_SY equals
    ''' cWbnr_sy exactly instead of using LIKE keys; single quotes are doubled.
    ''' </summary>
    Public Shared Function z_GetRepeaTiSQL_sy(ByVal oWj5View As DataView, ByVal cWbnr_sy As String) As String

        If cWbnr_sy Is Nothing OrElse cWbnr_sy.Length <= 0 Then Return Nothing
        Dim cSQL = String.Empty, cBmc As String, cSelesql As String, cWherepx1 As String, cWherepx2 As String, cTbName As String
        For Each oRow As DataRowView In oWj5View
            cBmc = oRow("bmc").Trim
            If cBmc = "001" Then Continue For
            If Val(cBmc) > 900 Then Continue For
            cSelesql = "SELECT RQSJ_1C" & " FROM "
            cWherepx1 = " WHERE (WJMC_1C='题.doc' AND WBNR_SY='"
            cWherepx2 = "')"
            cTbName = "Wj1_" & cBmc & "c"
            If cSQL = "" Then
                cSQL = cSelesql & cTbName & cWherepx1 & cWbnr_sy.Replace("'", "''") & cWherepx2
            Else
                cSQL &= ControlChars.NewLine & " UNION ALL " & ControlChars.NewLine & cSelesql & cTbName & cWherepx1 & cWbnr_sy.Replace("'", "''") & cWherepx2
            End If

        Next

        Return cSQL
    End Function
    ''' <summary>
    ''' Single-table form of the exact WBNR_SY match, optionally excluding one RQSJ_1C value as the
    ''' key search does.
    ''' </summary>
    Public Shared Function z_GetRepeaTiSQL_sy(ByVal cBmc As String, ByVal cRqsj_1c As String, ByVal cWbnr_sy As String) As String
        If cWbnr_sy Is Nothing OrElse cWbnr_sy.Length <= 0 Then Return Nothing

        Dim cSQL = "", cSelesql = "SELECT RQSJ_1C" & " FROM ", cWherepx1 = " WHERE (WJMC_1C='题.doc' AND WBNR_SY='"
        Dim cWherepx2 = "')"
        Dim cTbName = "Wj1_" & cBmc & "c"
        cSQL = cSelesql & cTbName & cWherepx1 & cWbnr_sy.Replace("'", "''") & cWherepx2

        If cRqsj_1c IsNot Nothing AndAlso cRqsj_1c <> "" Then
            cSQL &= " AND rqsj_1c<>'" & cRqsj_1c.Replace("'", "''") & "'"
        End If
        Return cSQL
    End Function
    ''' <summary>
    ''' Searches the Wj1_&lt;bmc&gt; tables without the c suffix. Keys come from cTiBt1 and must all
    ''' occur in WJ1_C01, rows with WJFL equal to 'zzzzzz' are excluded, and RQSJ is returned. Row
    ''' skipping and UNION ALL joining match the other DataView overloads.
    ''' </summary>
    Public Shared Function z_GetRepeaTiSQL_wj1(ByVal oWj5View As DataView, ByVal cTiBt1 As String) As String
        Dim aKeys As String() = z_GetDocKeys_arr(cTiBt1)
        If aKeys Is Nothing OrElse aKeys.Length <= 0 Then Return Nothing
        Dim cSQL = String.Empty, cBmc As String, cSelesql As String, cWherepx1 As String, cWherepx2 As String, cTbName As String
        For Each oRow As DataRowView In oWj5View
            cBmc = oRow("bmc").Trim
            If cBmc = "001" Then Continue For
            If Val(cBmc) > 900 Then Continue For
            cSelesql = "SELECT RQSJ" & " FROM "
            cWherepx1 = " WHERE (WJFL<>'zzzzzz') AND (WJ1_C01 LIKE '%"
            cWherepx2 = "%' Escape '$' )"
            cTbName = "Wj1_" & cBmc
            If cSQL = "" Then
                cSQL = cSelesql & cTbName & cWherepx1 & DatumDea_.z_ChecLikeStri(aKeys(0), "$"c) & cWherepx2
            Else
                cSQL &= ControlChars.NewLine & " UNION ALL " & ControlChars.NewLine & cSelesql & cTbName & cWherepx1 & DatumDea_.z_ChecLikeStri(aKeys(0), "$"c) & cWherepx2
            End If
            If aKeys.Length >= 2 Then
                For k = 1 To aKeys.Length - 1
                    cSQL &= " AND (WJ1_C01 Like '%" & DatumDea_.z_ChecLikeStri(aKeys(k), "$"c) & cWherepx2
                Next
            End If
        Next

        Return cSQL
    End Function
    ''' <summary>
    ''' Builds a single key string from the first qualifying lines. Slot 0 takes the first line
    ''' cleaned by z_CutStri_inclu with a doubled limit, and slots 1 to 4 take the following lines
    ''' with the normal limit. A line whose cleaned text is empty leaves its slot open for the next
    ''' line.
    ''' </summary>
    Public Shared Function z_GetDocKeys_sy(ByVal cText As String) As String
        Dim cLine As String, cStriOneLine As String = ""
        Dim cStris(4) As String
        Dim cBack As String = ""
        If cText.Trim = "" Then Return Nothing
        Dim nLen_max As Integer = 18
        Dim nLen_min As Integer = 4

        cStris(0) = ""
        cStris(1) = ""
        cStris(2) = ""
        cStris(3) = ""
        cStris(4) = ""
        Dim cStris_123 As String = ""
        Dim nLenBackMax As Integer = 0
        Dim nStrLenXs As Single = 1.0F
        Dim oStrReader_page_html As New System.IO.StringReader(cText)
        Do
            Dim cLine2 As String = oStrReader_page_html.ReadLine
            If cLine2 Is Nothing Then Exit Do
            cLine = cLine2.Trim
            nStrLenXs = z_GetStrLenXs(cLine)

            ' Lines shorter than 4 characters times the factor, 6 with factor 1.5, are ignored.
            If cLine.Length < nLen_min * nStrLenXs Then Continue Do

            If cStris(0) = "" Then
                cStris(0) = z_CutStri_inclu(cLine, nLen_max * nStrLenXs * 2.0F, nLen_min * nStrLenXs)
                If cStris(0) <> "" Then
                    cStriOneLine = cLine
                End If
            ElseIf cStris(1) = "" Then
                cStris(1) = z_CutStri_inclu(cLine, nLen_max * nStrLenXs, nLen_min * nStrLenXs)
            ElseIf cStris(2) = "" Then
                cStris(2) = z_CutStri_inclu(cLine, nLen_max * nStrLenXs, nLen_min * nStrLenXs)
            ElseIf cStris(3) = "" Then
                cStris(3) = z_CutStri_inclu(cLine, nLen_max * nStrLenXs, nLen_min * nStrLenXs)
                If cStris(3) <> "" Then
                    cStris_123 = cStris(1) & cStris(2) & cStris(3)
                    nLenBackMax = cStris_123.Length
                    ' The threshold 54 (18 * 3) is not scaled by the factor. When slots 1 to 3
                    ' already exceed it, they form the key without slot 0 and the scan stops.
                    If nLenBackMax > nLen_max * 2 + nLen_max Then
                        cBack = cStris_123
                        Exit Do
                    End If
                End If
            ElseIf cStris(4) = "" Then
                cStris(4) = z_CutStri_inclu(cLine, nLen_max * nStrLenXs, nLen_min * nStrLenXs)
                If cStris(4) <> "" Then
                    Exit Do
                End If
            End If
        Loop
        oStrReader_page_html.Close()

        If cBack = "" Then
            ' Without an early result, slots 1 to 4 are used if together they exceed 54
            ' characters; otherwise all five slots are joined. Before slot 3 is filled,
            ' nLenBackMax is still 0 and slot 4 is empty, so the second branch applies.
            If nLenBackMax + cStris(4).Length > nLen_max * 2 + nLen_max Then
                cBack = cStris_123 & cStris(4)
            Else
                cBack = cStris(0) & cStris(1) & cStris(2) & cStris(3) & cStris(4)
            End If
        End If
        ' Only the last 72 characters (18 * 4) are kept: a 90-character string loses its first 18.
        Dim nCut_start As Integer = cBack.Length - nLen_max * 4
        If nCut_start > 0 Then cBack = cBack.Substring(nCut_start)
        Return cBack
    End Function
    ''' <summary>
    ''' Picks up to three key pieces from the text for LIKE searches. Each qualifying line is split
    ''' by z_CutStri_end with the extra separators, and z_PutMaxStri keeps the three longest pieces
    ''' per group. Group 0 gets the first line with pieces, group 1 the next one and group 2 every
    ''' later line. Returns Nothing when no line yields a piece.
    ''' </summary>
    Public Shared Function z_GetDocKeys_arr(ByVal cText As String) As String()
        Dim cLine As String
        Dim aRet As String() = Nothing
        If cText.Trim = "" Then Return Nothing
        Dim nLen_max As Integer = 24
        Dim nLen_min As Integer = 4
        Dim cStris_3 As String() = {"", "", ""}
        Dim cStris_3_1 As String() = {"", "", ""}
        Dim cStris_3_2 As String() = {"", "", ""}

        Dim cBack As String = ""
        Dim nLenMaxYz As Integer
        Dim nStrLenXs As Single = 1.0F
        Dim oStrReader_page_html As New System.IO.StringReader(cText)
        Do
            Dim cLine2 As String = oStrReader_page_html.ReadLine
            Dim aStri() As String
            If cLine2 Is Nothing Then Exit Do
            cLine = cLine2.Trim
            nStrLenXs = z_GetStrLenXs(cLine)

            If cLine.Length < nLen_min * nStrLenXs Then Continue Do

            ' The early-exit target is twice the scaled piece limit, taken from the current line:
            ' 48 with factor 1.0, 72 with factor 1.5.
            nLenMaxYz = nLen_max * nStrLenXs * 2.0F
            aStri = z_CutStri_end(cLine, nLen_max * nStrLenXs, nLen_min * nStrLenXs, 1)
            If aStri Is Nothing Then Continue Do
            If aStri.Length <= 0 Then Continue Do
            If cStris_3(0) = "" Then
                ' The first line with pieces is remembered so it can be split again with a longer
                ' limit if it stays the only source.
                cBack = cLine
                z_PutMaxStri(cStris_3(0), cStris_3_1(0), cStris_3_2(0), aStri)
            ElseIf cStris_3(1) = "" Then
                z_PutMaxStri(cStris_3(1), cStris_3_1(1), cStris_3_2(1), aStri)
            Else
                z_PutMaxStri(cStris_3(2), cStris_3_1(2), cStris_3_2(2), aStri)
            End If

            ' Group 0 takes no part in the early exits. Example with factor 1.0: longest pieces of
            ' 20 and 25 characters from groups 1 and 2 make 45, which reaches 44, so those two
            ' become the keys.
            If cStris_3(1).Length + cStris_3(2).Length >= nLenMaxYz - 4 Then
                ReDim aRet(1)
                aRet(0) = cStris_3(1)
                aRet(1) = cStris_3(2)
                Exit Do
            Else
                ' Otherwise a third key is added once the second-longest piece of group 2, or
                ' failing that of group 1, brings the total to the full target.
                If cStris_3(1).Length + cStris_3(2).Length + cStris_3_1(2).Length >= nLenMaxYz Then
                    ReDim aRet(2)
                    aRet(0) = cStris_3(1)
                    aRet(1) = cStris_3(2)
                    aRet(2) = cStris_3_1(2)
                    Exit Do
                End If
                If cStris_3(1).Length + cStris_3(2).Length + cStris_3_1(1).Length >= nLenMaxYz Then
                    ReDim aRet(2)
                    aRet(0) = cStris_3(1)
                    aRet(1) = cStris_3(2)
                    aRet(2) = cStris_3_1(1)
                    Exit Do
                End If

            End If

        Loop
        oStrReader_page_html.Close()
        ' Without an early exit, the longest piece of each group is used whenever group 2 has
        ' anything.
        If aRet Is Nothing Then
            If cStris_3(2).Length > 0 Then
                ReDim aRet(2)
                aRet(0) = cStris_3(0)
                aRet(1) = cStris_3(1)
                aRet(2) = cStris_3(2)
            Else

                ' Only one line produced pieces, so it is split again with the piece limit doubled
                ' and group 0 is refilled from that split. A segment cut short in the first pass
                ' can then survive whole.
                If cStris_3(0).Length > 0 AndAlso cStris_3(1).Length <= 0 Then
                    Dim nLenMaxa As Integer
                    Dim nStrLenXs_ii As Single = z_GetStrLenXs(cBack)
                    nLenMaxa = nLen_max * nStrLenXs_ii * 2.0F
                    Dim aRet_ii As String()
                    aRet_ii = z_CutStri_end(cBack, nLenMaxa, nLen_min * nStrLenXs_ii, 1)
                    cStris_3(0) = ""
                    cStris_3_1(0) = ""
                    cStris_3_2(0) = ""
                    z_PutMaxStri(cStris_3(0), cStris_3_1(0), cStris_3_2(0), aRet_ii)
                ElseIf cStris_3(1).Length > 0 Then
                    Dim aRescan(3) As String
                    aRescan(0) = cStris_3_1(0)
                    aRescan(1) = cStris_3_2(0)
                    aRescan(2) = cStris_3_1(1)
                    aRescan(3) = cStris_3_2(1)
                    cStris_3_1(0) = cStris_3(1)
                    cStris_3_2(0) = z_GetMaxStr(aRescan)
                End If
                ' The result holds group 0's slots in order and stops at the first empty one.
                If cStris_3_2(0).Length > 0 Then
                    ReDim aRet(2)
                    aRet(0) = cStris_3(0)
                    aRet(1) = cStris_3_1(0)
                    aRet(2) = cStris_3_2(0)
                ElseIf cStris_3_1(0).Length > 0 Then
                    ReDim aRet(1)
                    aRet(0) = cStris_3(0)
                    aRet(1) = cStris_3_1(0)
                ElseIf cStris_3(0).Length > 0 Then
                    ReDim aRet(0)
                    aRet(0) = cStris_3(0)
                End If
            End If
        End If

        Return aRet
    End Function
    ''' <summary>
    ''' Returns the longest string, the earliest one on ties, or "" for an empty array.
    ''' </summary>
    Private Shared Function z_GetMaxStr(ByVal aStri As String()) As String
        Dim cMax As String = ""
        For i As Integer = 0 To aStri.Length - 1
            If cMax.Length < aStri(i).Length Then cMax = aStri(i)
        Next
        Return cMax
    End Function
    ''' <summary>
    ''' Each of the three ByRef slots in turn is swapped with any longer string from the six
    ''' candidates. A slot therefore ends holding the longest of itself and the candidates still in
    ''' the pool, and the displaced value goes back into the pool. The slots are not compared with
    ''' each other, so they need not come out in descending order.
    ''' </summary>
    Private Shared Sub z_PutMaxStr3(ByRef cStr_max11 As String, ByRef cStr_max12 As String, ByRef cStr_max13 As String, ByVal cStr_max21 As String, ByVal cStr_max22 As String, ByVal cStr_max23 As String, ByVal cStr_max31 As String, ByVal cStr_max32 As String, ByVal cStr_max33 As String)
        Dim aStri1 As String() = {cStr_max11, cStr_max12, cStr_max13}
        Dim aStri2 As String() = {cStr_max21, cStr_max22, cStr_max23, cStr_max31, cStr_max32, cStr_max33}
        Dim cStr_max As String
        For i = 0 To aStri1.Length - 1
            For j = 0 To aStri2.Length - 1
                If aStri1(i).Length < aStri2(j).Length Then
                    cStr_max = aStri1(i)
                    aStri1(i) = aStri2(j)
                    aStri2(j) = cStr_max
                End If
            Next
        Next
        cStr_max11 = aStri1(0)
        cStr_max12 = aStri1(1)
        cStr_max13 = aStri1(2)
    End Sub
    ''' <summary>
    ''' Cleans one line into a key fragment. It removes all blanks, empty bracket pairs, underscores
    ''' and dash characters, strips a short leading prefix ended by punctuation, and cuts the rest
    ''' to nLen_max characters. Any exception yields an empty string.
    ''' </summary>
    Private Shared Function z_CutStri_inclu(ByVal cStri As String, ByVal nLen_max As Integer, ByVal nLen_min As Integer) As String
        Try
            z_CutStri_inclu = cStri.Trim

            modGloba2.CheckChar(z_CutStri_inclu, 0)
            Dim aBl As Char() = {" "c, vbTab, "　"}, aStr2 As String() = {"()", "（）", "{}", "【】", "《》", "_", "-", "—"}
            Dim aChar As Char() = {")", "）"}
            Dim i, j As Integer

            For i = 0 To aBl.Length - 1
                z_CutStri_inclu = z_CutStri_inclu.Replace(aBl(i), "")
            Next
            For i = 0 To aStr2.Length - 1
                z_CutStri_inclu = z_CutStri_inclu.Replace(aStr2(i), "")
            Next
            ' The minimum length is checked before the prefix is stripped, so the result can still
            ' end up shorter than nLen_min.
            If z_CutStri_inclu.Length < nLen_min Then Return ""

            For i = 0 To aChar.Length - 1
                j = z_CutStri_inclu.IndexOf(aChar(i))
                ' A closing parenthesis within the first four characters is removed together with
                ' everything before it; "1)abcd" becomes "abcd".
                If j >= 0 AndAlso j <= 3 Then
                    z_CutStri_inclu = z_CutStri_inclu.Substring(j + 1)
                End If
            Next
            aChar = {".", "．", ",", "，", "、"}
            For i = 0 To aChar.Length - 1
                j = z_CutStri_inclu.IndexOf(aChar(i))
                ' Likewise a full stop, comma or enumeration comma within the first three
                ' characters cuts off everything up to and including it.
                If j >= 0 AndAlso j <= 2 Then
                    z_CutStri_inclu = z_CutStri_inclu.Substring(j + 1)
                End If
            Next
            ' Longer text also loses leading characters. With nLen_max 18, a 30-character string
            ' yields characters 9 to 26, a 25-character string characters 4 to 21, and a
            ' 20-character string its first 18.
            If z_CutStri_inclu.Length > nLen_max + 9 Then
                z_CutStri_inclu = z_CutStri_inclu.Substring(9, nLen_max)
                Exit Function
            End If
            If z_CutStri_inclu.Length > nLen_max + 4 Then
                z_CutStri_inclu = z_CutStri_inclu.Substring(4, nLen_max)
                Exit Function
            End If
            If z_CutStri_inclu.Length > nLen_max Then
                z_CutStri_inclu = z_CutStri_inclu.Substring(0, nLen_max)
            End If
        Catch ex As Exception
            z_CutStri_inclu = ""
        End Try
    End Function
    ''' <summary>
    ''' Returns True when the trimmed lengths of keys longer than three characters add up to at
    ''' least nMin_lj; shorter keys add nothing. Keys "abcd", "ab" and "efghi" give 9, so nMin_lj 8
    ''' passes and 10 fails.
    ''' </summary>
    Public Shared Function z_IsKeyArr(ByVal aKeys As String(), ByVal nMin_lj As Integer) As Boolean
        If aKeys Is Nothing OrElse aKeys.Length <= 0 Then Return False
        Dim lRet As Boolean = True
        Dim cStri As String
        Dim nTotalLen As Integer = 0
        For i = 0 To aKeys.Length - 1
            cStri = aKeys(i)
            If cStri.Trim.Length > 3 Then
                nTotalLen += cStri.Trim.Length
            End If
        Next
        If nTotalLen < nMin_lj Then
            lRet = False
        End If
        Return lRet
    End Function
    ''' <summary>
    ''' A new longest piece pushes the previous longest into the second place and the second into the
    ''' third. A shorter piece can only displace the second or third place.
    ''' </summary>
    Private Shared Sub z_PutMaxStri(ByRef cStr_max1 As String, ByRef cStr_max2 As String, ByRef cStr_max3 As String, ByRef arrStri As String())
        ' Comparisons are strict, so a piece only as long as a kept one does not displace it.
        For i = 0 To arrStri.Length - 1
            If cStr_max1.Length < arrStri(i).Length Then
                cStr_max3 = cStr_max2
                cStr_max2 = cStr_max1
                cStr_max1 = arrStri(i)
            ElseIf cStr_max2.Length < arrStri(i).Length Then
                cStr_max3 = cStr_max2
                cStr_max2 = arrStri(i)
            ElseIf cStr_max3.Length < arrStri(i).Length Then
                cStr_max3 = arrStri(i)
            End If
        Next
    End Sub
End Class
