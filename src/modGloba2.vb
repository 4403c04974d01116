' Shared constants, globals and helpers: a ShellExecute import, install-relative model paths built
' from SjkTYpe names, and CheckChar, which strips listed characters from a string in place.
Imports System.Data
Imports System.Data.SqlClient
Imports dllEvrerel_cj.Enums
Imports dllEvrerel_cj

Public Module modGloba2
    ''' <summary>
    ''' Auto lets the runtime choose the ANSI or Unicode ShellExecute entry; the arguments follow
    ''' its order: window handle, verb, file, parameters, directory, show command.
    ''' </summary>
    Public Declare Auto Function dec_ShellExecute Lib "SHELL32" Alias "ShellExecute" _
      (ByVal nPara1 As Integer, ByVal cPara2 As String, _
      ByVal cPara3 As String, ByVal cPara4 As String, _
      ByVal cPara5 As String, ByVal nPara6 As Integer) As Integer

    Public Function Model_Path(ByVal enSjkType As Enums.SjkTYpe) As String
        ' Uses the enum member's name, so member X gives shaDefaultPath & "\model_X"; an undefined
        ' value gives no name and the path ends at "\model_".
        Return shaDefaultPath & "\model_" & System.Enum.GetName(GetType(SjkTYpe), enSjkType)
    End Function
    '不正常的账户名称
    Public Const conNoData As String = "--NO"
    Public Const conSjjlj As String = "<Sjjlj>"
    Public Const conAssistMm As String = "1900-01-01"
    Public shaSqlExpress As String = "SqlExpress"
    '独特的搜索串，不会在任何情况下，自动搜索到。
    Public shaSearUnique As String = ""
    Public Const conSearNum As Integer = 20
    Public Const conBookMarkName As String = "书签"
    Public Const conTempModiFolder As String = "TempWebModify"
    Public Const conZdTreeEdit As String = "<ZdTreeEdit>"
    Public Const conFName_ti As String = "题.doc"
    Public Const conFName_da As String = "答案.doc"
    Public Const conEmailTop As String = "mailto:"
    Public Const conWjzyName As String = "备注"
    Public shaInsideVersion As Enums.InsideVersion = Enums.InsideVersion.非内部版本
    Public shaWJ8_v As DataView
    Public shaXxkFlCMStrip As System.Windows.Forms.ContextMenuStrip
    Public Function InstallPath() As String
        Return shaDefaultPath
    End Function
    ''' <summary>
    ''' ByRef: removes every occurrence of each character from shaCharArr1 (nFlag 0) or shaCharArr2
    ''' (any other value) in the caller's string, and returns True if any was found, else False with
    ''' the string unchanged.
    ''' </summary>
    Public Function CheckChar(ByRef cStri As String, ByVal nFlag As Integer) As Boolean
        'nFlag=0: 不允许出现。 nFlag<>0: 至少要出现一种
        CheckChar = False
        Dim ncj, ncjj As Integer
        If nFlag = 0 Then
            For ncj = 0 To shaCharArr1.Length - 1
                If cStri.IndexOf(shaCharArr1(ncj)) >= 0 Then
                    cStri = cStri.Replace(shaCharArr1(ncj), "")
                    If Not CheckChar Then CheckChar = True
                End If
            Next ncj
        Else
            For ncjj = 0 To shaCharArr2.Length - 1
                If cStri.IndexOf(shaCharArr2(ncjj)) >= 0 Then
                    cStri = cStri.Replace(shaCharArr2(ncjj), "")
                    If Not CheckChar Then CheckChar = True
                End If
            Next ncjj
        End If
    End Function

End Module
