Imports System.IO
Imports System.Text

''' <summary>
''' 字符串与文本文件的公共方法。
''' </summary>
Public Class namStrings

    ''' <summary>
    ''' cFind 在 cIn 中第 nOccur 次(从1计)出现的位置(从0计)；没有时返回 -1。
    ''' </summary>
    Public Shared Function AtC(ByVal cFind As String, ByVal cIn As String, ByVal nOccur As Integer) As Integer
        Dim nPos As Integer = -1
        If cIn Is Nothing OrElse cFind Is Nothing OrElse cFind = "" OrElse nOccur < 1 Then Return -1
        For nLop As Integer = 1 To nOccur
            ' Each search restarts one character past the last match start, so overlaps count:
            ' AtC("aa", "aaa", 2) finds 0, then 1, and returns 1.
            nPos = cIn.IndexOf(cFind, nPos + 1, StringComparison.Ordinal)
            If nPos < 0 Then Return -1
        Next
        Return nPos
    End Function

    ''' <summary>
    ''' 读取整个文本文件(按BOM识别编码，无BOM时用系统默认编码)；不能读取时返回 Nothing。
    ''' </summary>
    Public Shared Function FileToStr(ByVal cFile As String) As String
        Try
            ' Any failure, such as a missing or locked file, gives Nothing rather than an
            ' exception.
            Return File.ReadAllText(cFile, Encoding.Default)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' 未知类型的文件：只有是文本文件(前8000字节中没有0字节)时才返回其文本，否则返回 Nothing。
    ''' </summary>
    Public Shared Function FileToStr_check(ByVal cFile As String) As String
        Try
            Dim aByte() As Byte = File.ReadAllBytes(cFile)
            ' Only the first 8000 bytes are checked, so a zero byte further on does not mark the
            ' file as binary.
            Dim nLen As Integer = Math.Min(aByte.Length, 8000)
            ' UTF-16 文本以BOM开头，其中的0字节不算二进制标记
            Dim lUnicode As Boolean = nLen >= 2 AndAlso ((aByte(0) = &HFF AndAlso aByte(1) = &HFE) OrElse (aByte(0) = &HFE AndAlso aByte(1) = &HFF))
            If Not lUnicode AndAlso Array.IndexOf(aByte, CByte(0), 0, nLen) >= 0 Then Return Nothing
        Catch ex As Exception
            Return Nothing
        End Try
        ' The file is read a second time, as text, by FileToStr, whose own failures still give
        ' Nothing.
        Return FileToStr(cFile)
    End Function

    ''' <summary>
    ''' 把文本写入文件(lAppend 为 True 时追加)；成功返回 True。
    ''' </summary>
    Public Shared Function StrToFile(ByVal cText As String, ByVal cFile As String, ByVal lAppend As Boolean, ByVal oEnc As Encoding) As Boolean
        Try
            ' StreamWriter writes the encoding's BOM, if it has one, only when the file starts
            ' empty, so an append does not put one mid-file.
            Using oWriter As New StreamWriter(cFile, lAppend, oEnc)
                oWriter.Write(cText)
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' 双字节编码下的字节数：ASCII字符计1，其余(汉字等)计2。
    ''' </summary>
    Public Shared Function TextByteCount(ByVal cText As String) As Integer
        Dim nCount As Integer = 0
        If cText Is Nothing Then Return 0
        For Each c As Char In cText
            ' Counted per UTF-16 char: "ab汉" gives 1 + 1 + 2 = 4.
            nCount += If(AscW(c) < 128, 1, 2)
        Next
        Return nCount
    End Function

End Class
