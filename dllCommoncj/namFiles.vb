Imports System.Text.RegularExpressions
Imports System.Windows.Forms

''' <summary>
''' 文件名称的检查。
''' </summary>
Public Class namFiles

    '文件名中不允许的字符
    Private Shared ReadOnly zaBadChars() As Char = "\/:*?""<>|".ToCharArray

    ''' <summary>
    ''' 检查目标名称：nFlag 1 为全路径(盘符或根目录开头，各级名称合法)，0 为文件名；
    ''' 不合格时返回 False，lMsg 为 True 时提示原因。
    ''' </summary>
    Public Shared Function FNameOk(ByVal cName As String, ByVal nFlag As Integer, ByVal lMsg As Boolean) As Boolean
        Dim cMess As String = ""
        If cName Is Nothing OrElse cName.Trim = "" Then
            cMess = "名称不能为空！"
        ElseIf nFlag = 0 Then
            If cName.IndexOfAny(zaBadChars) >= 0 Then cMess = "文件名中不能有下列字符：" & vbCrLf & " \ / : * ? "" < > |"
        Else
            ' Accepted roots are a drive letter with a slash ("C:\" or "C:/"), a UNC "\\", or a
            ' single "/"; "C:" alone and relative paths fail.
            Dim oRoot As Match = Regex.Match(cName, "^([A-Za-z]:[\\/]|\\\\|/)")
            If Not oRoot.Success Then
                cMess = "需要完整的路径（以盘符或根目录开头）！"
            Else
                ' Every part after the root must be non-blank and free of the bad characters, so
                ' doubled separators or a trailing one ("C:\dir\") fail through the empty part
                ' they leave.
                For Each cPart As String In cName.Substring(oRoot.Length).Split("\"c, "/"c)
                    If cPart.Trim = "" OrElse cPart.IndexOfAny(zaBadChars) >= 0 Then
                        cMess = "路径中有空的名称，或有下列字符：" & vbCrLf & " : * ? "" < > |"
                        Exit For
                    End If
                Next
            End If
        End If
        If cMess = "" Then Return True
        ' The box is shown only when lMsg is True; the result is False either way.
        If lMsg Then MessageBox.Show(cName & vbCrLf & vbCrLf & cMess, "提示", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Return False
    End Function

End Class
