''' <summary>
''' Fixed comparison lists for search conditions.
''' </summary>
Public Class DataBase
    ''' <summary>
    ''' 检索条件的比较关系列表(保存的是序号)：0 日期，其他为数值。最后一项是"之间"。
    ''' </summary>
    Public Shared Function JsgxArr1(ByVal n As Integer) As String()
        ' Stored as indexes, so order matters: the date list has 6 entries, lacking "<>", the
        ' other 7.
        If n = 0 Then
            Return {"晚于等于 （>=）", "早于等于 （<=）", "等于     （＝）", "晚于     （> ）", "早于     （< ）", "之间（<=...=<）"}
        End If
        Return {"大于等于 （>=）", "小于等于 （<=）", "等于     （＝）", "不等     （<>）", "大于     （> ）", "小于     （< ）", "之间（<=...=<）"}
    End Function
End Class
