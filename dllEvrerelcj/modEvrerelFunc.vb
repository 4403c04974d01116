''' <summary>
''' Maps file extensions to the library's file types.
''' </summary>
Public Module modEvrerelFunc
    ''' <summary>
    ''' 由扩展名(含点，不分大小写，可为 "")得到文件类型。
    ''' </summary>
    Public Function GetFileType(ByVal cExt As String) As Enums.FileType
        ' Nothing becomes "" and case is folded, so ".DOCX" matches ".docx".
        Select Case If(cExt, "").ToLowerInvariant
            Case ".txt", ".text", ".log", ".csv", ".ini", ".xml", ".sql", ".bat"
                Return Enums.FileType.tpTex
            Case ".htm", ".html", ".mht", ".mhtml"
                Return Enums.FileType.tpHtm
            ' .rtf and .wps count as Word here, so they too get a preview path from
            ' z_GetPreview_htm.
            Case ".doc", ".docx", ".rtf", ".wps"
                Return Enums.FileType.tpWord
            Case ".xls", ".xlsx", ".et"
                Return Enums.FileType.tpExcel
            Case ".ppt", ".pptx", ".dps"
                Return Enums.FileType.tpPpt
            Case ".bmp", ".jpg", ".jpeg", ".gif", ".png", ".tif", ".tiff", ".ico", ".wmf", ".emf"
                Return Enums.FileType.文件类_图形文件
        End Select
        ' "" and any unlisted extension give tpUnknow.
        Return Enums.FileType.tpUnknow
    End Function
End Module
