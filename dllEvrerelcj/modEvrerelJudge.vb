''' <summary>
''' Tells URLs apart from local paths.
''' </summary>
Public Module modEvrerelJudge
    ''' <summary>
    ''' 是否网络地址(http://、https://、ftp://、file:// 等 "协议://" 开头)。
    ''' </summary>
    Public Function IsWebPath(ByVal cPath As String) As Boolean
        If cPath Is Nothing Then Return False
        Return System.Text.RegularExpressions.Regex.IsMatch(cPath.Trim, "^[A-Za-z][A-Za-z0-9+.-]+://")
    End Function
End Module
