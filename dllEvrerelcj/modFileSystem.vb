Imports System.IO

Public Module modFileSystem
    '预览文件所在的子文件夹(附件所在文件夹下)
    Private Const conPreviewFolder As String = "Preview"

    ''' <summary>
    ''' 保存的 .htm 文件的附属文件夹(其中是图片等)，如 a.htm 的 a.files 或 a_files；没有时返回 ""。
    ''' </summary>
    Public Function GetHtmChildWjj(ByVal cHtmFile As String) As String
        ' Only the extension is cut: "a.htm" checks "a.files", then "a_files", and the first
        ' existing folder wins.
        Dim cBase As String = cHtmFile.Substring(0, cHtmFile.Length - Path.GetExtension(cHtmFile).Length)
        For Each cSuffix As String In {".files", "_files"}
            If Directory.Exists(cBase & cSuffix) Then Return cBase & cSuffix
        Next
        Return ""
    End Function

    ''' <summary>
    ''' 文件夹(含子文件夹)中全部文件相对于 cDir 的名称。
    ''' </summary>
    Public Function GetRelaFiles(ByVal cDir As String) As String()
        ' The root gets exactly one trailing separator, so cutting its length off each path leaves
        ' the relative name: "C:\d" or "C:\d\" with "C:\d\sub\x.txt" gives "sub\x.txt".
        Dim cFull As String = Path.GetFullPath(cDir).TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
        ' A missing folder throws here; nothing is caught.
        Dim aFile() As String = Directory.GetFiles(cFull, "*", SearchOption.AllDirectories)
        For nLop As Integer = 0 To aFile.Length - 1
            aFile(nLop) = aFile(nLop).Substring(cFull.Length)
        Next
        Return aFile
    End Function

    ''' <summary>
    ''' Word 附件的 .htm 预览文件：附件所在文件夹的 Preview 子文件夹中的"附件名.htm"；
    ''' 其他文件没有预览，返回 ""。
    ''' </summary>
    Public Function z_GetPreview_htm(ByVal cFjFile As String) As String
        If cFjFile Is Nothing OrElse GetFileType(Path.GetExtension(cFjFile)) <> Enums.FileType.tpWord Then Return ""
        Dim nPos As Integer = cFjFile.LastIndexOfAny({"\"c, "/"c})
        ' The preview path reuses the found separator: "D:\fj\a.doc" gives
        ' "D:\fj\Preview\a.doc.htm"; with no separator the result is the relative
        ' "Preview\a.doc.htm".
        Dim cSep As String = If(nPos >= 0, cFjFile.Substring(nPos, 1), "\")
        Return cFjFile.Substring(0, nPos + 1) & conPreviewFolder & cSep & cFjFile.Substring(nPos + 1) & ".htm"
    End Function

    ''' <summary>
    ''' 执行 enOper 指定的文件操作：tpDElte 删除文件；删除到回收站 先试回收站，不能时直接删除。
    ''' lFlag 为 True 时不显示对话框。
    ''' </summary>
    Public Sub FileSysOperation(ByVal cSource As String, ByVal cTarget As String, ByVal enOper As Enums.DatumOperDetail, ByVal lFlag As Boolean)
        If Not File.Exists(cSource) Then Exit Sub
        If enOper = Enums.DatumOperDetail.删除到回收站_移动到回收站 Then
            Try
                ' Any failure of the recycle-bin delete, a cancelled dialog included, is
                ' swallowed.
                My.Computer.FileSystem.DeleteFile(cSource, If(lFlag, FileIO.UIOption.OnlyErrorDialogs, FileIO.UIOption.AllDialogs), FileIO.RecycleOption.SendToRecycleBin)
            Catch ex As Exception
            End Try
        End If
        ' Whatever is still there is then deleted for good, which is all the work for tpDElte and
        ' also follows a failed or cancelled recycle.
        If File.Exists(cSource) Then File.Delete(cSource)
    End Sub
End Module
