''' <summary>
''' Appends error records to a log file without ever throwing.
''' </summary>
Public Module modErroLog
    ''' <summary>
    ''' 在数据文件夹(未设置时为临时文件夹)的 ErroLog.txt 后添加一条错误记录；不抛出异常。
    ''' </summary>
    Public Sub z_PutToFile(ByVal cTitle As String, ByVal cMess As String)
        Try
            Dim cPath As String = If(shaDataConllPath = "", System.IO.Path.GetTempPath, shaDataConllPath)
            ' Each record is the time and title on one line, the message on the next, then a blank
            ' line.
            System.IO.File.AppendAllText(cPath & "\ErroLog.txt", _
                dllCommon_cj.namDates.DateToStr_s(Now) & "  " & cTitle & vbCrLf & cMess & vbCrLf & vbCrLf)
        Catch ex As Exception
        End Try
    End Sub
End Module
