' Builds the Slwl_fj folder path under a library directory and, given a name, its Ljwj_ subfolder.
' When IsWebPath accepts the directory, forward slashes join the parts; otherwise backslashes.
Imports dllEvrerel_cj.modEvrerelJudge

Public Module modBmc_Xmml
    ''' <summary>
    ''' 新建小，老的学习内容路径
    ''' </summary>
    ''' <param name="cXxkPath">学习库目录：（可以使用相对目录）""</param>
    ''' <param name="cBmc">小的学习内容目录：如“0巩固练习通用规则”</param>
    Public Function BmcToLjwjPath(ByVal cXxkPath As String, ByVal cBmc As String) As String
        ' An empty name falls back to the folder itself, so "D:\Xxk" with "" gives
        ' "D:\Xxk\Slwl_fj".
        If cBmc = "" Then Return BmcToLjwjPath(cXxkPath)

        Dim strBmcFullPath As String
        ' An empty directory yields a relative path; "D:\Xxk" with "A" gives
        ' "D:\Xxk\Slwl_fj\Ljwj_A".
        If cXxkPath = "" Then
            strBmcFullPath = "Slwl_fj\Ljwj_" & cBmc
        ElseIf IsWebPath(cXxkPath) Then
            strBmcFullPath = cXxkPath & "/Slwl_fj/Ljwj_" & cBmc
        Else
            strBmcFullPath = cXxkPath & "\Slwl_fj\Ljwj_" & cBmc
        End If
        Return strBmcFullPath

    End Function
    ''' <summary>
    ''' 小,老的学习内容路径
    ''' </summary>
    Public Function BmcToLjwjPath(ByVal cXxkPath As String) As String
        Dim strBmcFullPath As String
        If cXxkPath = "" Then
            strBmcFullPath = "Slwl_fj"
        ElseIf IsWebPath(cXxkPath) Then
            strBmcFullPath = cXxkPath & "/Slwl_fj"
        Else
            strBmcFullPath = cXxkPath & "\Slwl_fj"
        End If
        Return strBmcFullPath
    End Function

End Module
