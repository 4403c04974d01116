''' <summary>
''' 调用方(主程序)设置的全局值，以及共用的显示和文件名方法。
''' </summary>
Public Module modGlobal
    '单行文本中不允许的字符
    Public shaCharArr1 As Char() = {"|"c, "^"c, ControlChars.Tab}
    '多行上行值表中不允许的字符(提取的文本中也去除)
    Public shaCharArr2 As Char() = {"|"c, "^"c}
    '数据文件夹(PriPara\、Pubuni2.xml、OutPut\ 所在)
    Public shaDataConllPath As String = ""
    '程序文件夹
    Public shaDefaultPath As String = ""
    '显示比例(百分数)，100 为正常
    Public shaSysSizeLarge As Integer = 100
    '自动计算的字段：字段名称 -> 取值方式；主程序在此标记
    Public shaAutoValueSx As New Dictionary(Of String, enuAutoValueSx)(StringComparer.OrdinalIgnoreCase)

    ''' <summary>
    ''' 按内容调整表格的列宽和行高。
    ''' </summary>
    Public Sub z_CtrlsBuju_Grid(ByVal oGrid As DataGridView)
        ' A one-time fit to all cells, headers included; later edits do not resize again.
        oGrid.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        oGrid.AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCells)
    End Sub

    ''' <summary>
    ''' 在主程序的标签中显示等待信息(标签可为 Nothing)。
    ''' </summary>
    Public Sub ShowMess(ByVal cMess As String, ByVal oLabel As Label)
        ' A Nothing label makes both methods do nothing, so callers without a status label can
        ' pass Nothing.
        If oLabel Is Nothing Then Exit Sub
        oLabel.Text = cMess
        oLabel.Visible = True
        ' Refresh paints the label at once, so the message shows even while the caller keeps the
        ' UI thread busy.
        oLabel.Refresh()
    End Sub

    Public Sub NoShow(ByVal oLabel As Label)
        If oLabel Is Nothing Then Exit Sub
        oLabel.Text = ""
        oLabel.Visible = False
    End Sub

    ''' <summary>
    ''' 附件列表(每行一个全路径或网络路径)拆为数组；没有附件时返回 Nothing。
    ''' </summary>
    Public Function FilenamesToNameArr(ByVal cFilenames As String) As String()
        ' Lines are trimmed and blank ones dropped: "a.doc\r\n\r\n  b.xls " gives {"a.doc",
        ' "b.xls"}; text with no non-blank line gives Nothing.
        Dim aLine() As String = dllCommon_cj.namArrays.StrToArr(cFilenames, True)
        If aLine Is Nothing Then Return Nothing
        Dim aName As New List(Of String)
        For Each cLine As String In aLine
            If cLine.Trim <> "" Then aName.Add(cLine.Trim)
        Next
        If aName.Count = 0 Then Return Nothing
        Return aName.ToArray
    End Function

    ''' <summary>
    ''' 附件列表的文件名称，每行一个(用于提示)。
    ''' </summary>
    Public Function FilenamesToNames(ByVal cFilenames As String) As String
        Dim aName() As String = FilenamesToNameArr(cFilenames)
        If aName Is Nothing Then Return ""
        For nLop As Integer = 0 To aName.Length - 1
            aName(nLop) = aName(nLop).Substring(aName(nLop).LastIndexOfAny({"\"c, "/"c}) + 1)
        Next
        Return String.Join(vbCrLf, aName)
    End Function

    ''' <summary>
    ''' 字段 cZdmc 的取值方式(见 shaAutoValueSx)；c 为所属数据表，"" 为当前表。
    ''' </summary>
    Public Function GetEnuValue(ByVal c As String, ByVal cZdmc As String) As enuAutoValueSx
        Dim enValue As enuAutoValueSx = enuAutoValueSx.手工输入
        ' When the name is missing, TryGetValue leaves 手工输入, the enum's 0; the dictionary's
        ' comparer ignores case.
        shaAutoValueSx.TryGetValue(cZdmc, enValue)
        Return enValue
    End Function

End Module
