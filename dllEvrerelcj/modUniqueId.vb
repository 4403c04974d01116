''' <summary>
''' Unique file-name text: the time to the second, an underscore and a GUID's 32 hex digits.
''' </summary>
Public Module modUniqueId
    ''' <summary>
    ''' 可用作文件名的唯一字符串，每次调用都不同。
    ''' </summary>
    Public Function UniqueStr() As String
        Return Now.ToString("yyyyMMddHHmmss") & "_" & Guid.NewGuid.ToString("N")
    End Function
End Module
