Imports System.IO
Imports System.Text

''' <summary>
''' 文本行数组的公共方法。
''' </summary>
Public Class namArrays

    ''' <summary>
    ''' 把文本按行拆成数组：保留每行前导空格(树目录缩进)和空行；lFlag 为 True 时去掉每行尾部空格。
    ''' 输入为 Nothing、DBNull 或空串时返回 Nothing。
    ''' </summary>
    Public Shared Function StrToArr(ByVal oText As Object, ByVal lFlag As Boolean) As String()
        If oText Is Nothing OrElse IsDBNull(oText) Then Return Nothing
        Dim cText As String = oText.ToString
        If cText = "" Then Return Nothing
        ' CRLF is folded first and a lone CR after, so each break splits once; "a\r\nb\r\n" gives
        ' {"a", "b", ""}, a trailing break leaving a last empty line.
        Dim aLine() As String = cText.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Split(CChar(vbLf))
        If lFlag Then
            For nLop As Integer = 0 To aLine.Length - 1
                ' TrimEnd drops trailing tabs as well as spaces; leading indentation is left
                ' alone.
                aLine(nLop) = aLine(nLop).TrimEnd
            Next
        End If
        Return aLine
    End Function

    ''' <summary>
    ''' 把数组连成文本，每项一行；lFlag 为 True 时最后一项后也加换行。
    ''' </summary>
    Public Shared Function ArrToStr(ByVal aArr As Array, ByVal lFlag As Boolean) As String
        If aArr Is Nothing Then Return ""
        Dim oText As New StringBuilder
        For nLop As Integer = 0 To aArr.Length - 1
            ' The break goes before every item but the first: {"a", "b"} gives "a\r\nb", or
            ' "a\r\nb\r\n" with lFlag; an empty array gives "" either way.
            If nLop > 0 Then oText.Append(vbCrLf)
            oText.Append(CStr(aArr.GetValue(nLop)))
        Next
        If lFlag AndAlso aArr.Length > 0 Then oText.Append(vbCrLf)
        Return oText.ToString
    End Function

    ''' <summary>
    ''' 从文本文件读出行数组(同 StrToArr)。
    ''' </summary>
    Public Shared Function FileToArr(ByVal cFile As String, ByVal lFlag As Boolean) As String()
        ' An unreadable file gives Nothing from FileToStr, and StrToArr turns that and an empty
        ' file alike into Nothing.
        Return StrToArr(namStrings.FileToStr(cFile), lFlag)
    End Function

    ''' <summary>
    ''' 把行数组写入文本文件(UTF-8)，需要时先建立文件夹；成功返回 True。
    ''' </summary>
    Public Shared Function ArrToFile(ByVal aArr As Array, ByVal cFile As String, ByVal lAppend As Boolean) As Boolean
        Try
            Dim cPath As String = Path.GetDirectoryName(cFile)
            ' A bare file name has no folder part, so nothing is created; a folder that cannot be
            ' made returns False before any write.
            If cPath <> "" AndAlso Not Directory.Exists(cPath) Then Directory.CreateDirectory(cPath)
        Catch ex As Exception
            Return False
        End Try
        ' No break follows the last line, so with lAppend the next write continues on that same
        ' line.
        Return namStrings.StrToFile(ArrToStr(aArr, False), cFile, lAppend, Encoding.UTF8)
    End Function

End Class
