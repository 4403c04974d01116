' Lets the user tick fields from a DataView in a grid and give each ticked row a position, then
' returns the ticked fields in that position order. z_Load fills the rows, and its three-argument
' form puts two fixed rows (item and category) ahead of the view's rows; every row starts unticked
' with order 0. Ticking a box or typing into ColSx goes through z_ColSxSet, which keeps the ticked
' rows numbered 1 to n without gaps by shifting the other rows' numbers. zn_ColSx carries the
' number a row had before a typed change, from the click on ColSx to the later value-changed
' event, so that click must come first. The getters use ColSx minus one as the array index.
Imports dllEvrerel_cj.modGlobal

Public Class cjCheckGrid

#Region " 构造与析构 "
    ''' <summary>
    ''' Order number ColSx had before the user started typing in it; -1 means no typed change is
    ''' waiting to be renumbered.
    ''' </summary>
    Private zn_ColSx As Integer = -1
#End Region
    Private Sub cjCheckGrid_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

#Region " ***显示[WJ1_]类型的属性说明  "
    ''' <summary>
    ''' Field names given to the two fixed rows; both begin with WJ1_, so z_CheckSet can tick these
    ''' rows too.
    ''' </summary>
    Public Const conXm_Zdmc As String = "WJ1_CXm_tmp"
    Public Const conFl_Zdmc As String = "WJ1_CFl_tmp"

    ' 数据列定义 ColMc 仅用于作为显示标签,不参与其他操作.
    ' 实际存取字段定义为 Sx_Zd. 
    ' ColSx 是用户设定的存取顺序 .

    Public Structure zs_ColNames
        ''' <summary>
        ''' Column names; the click and value-changed handlers use column indexes 0 and 2 instead,
        ''' so ColCheck and ColSx must stay at those positions.
        ''' </summary>
        Public Const ColCheck As String = "ColCheck"
        Public Const ColMc As String = "ColMc"
        Public Const ColSx As String = "ColSx"
        Public Const sx_zd As String = "sx_zd"
        Public Const sx_cd As String = "sx_cd"
        Private note As String
    End Structure

    Public Sub z_Load(ByVal oWj1bView As DataView, ByVal cXmmc As String, ByVal cFlmc As String)
        '加载 (项目值,分类值与主字段同时存取情况)
        '项目值,分类值 在视图中作为显示标签,
        '                但其可参与打印标签 (加入标签项目)
        z_ClearGrid()
        Dim nRow As Integer
        ' Indexes assume Rows.Add appends at the end, so the item row goes to index Count and the
        ' category row right after it.
        nRow = DataGridView1.Rows.Count - 1
        nRow = nRow + 1
        Me.DataGridView1.Rows.Add()
        With DataGridView1.Rows(nRow)
            .Cells("ColCheck").Value = False
            .Cells("ColMc").Value = cXmmc
            .Cells("ColSx").Value = 0
            .Cells("sx_zd").Value = conXm_Zdmc
            ' Fixed rows get a length of 20 rather than one read from the view.
            .Cells("sx_cd").Value = 20
        End With
        nRow = nRow + 1
        Me.DataGridView1.Rows.Add()
        With DataGridView1.Rows(nRow)
            .Cells("ColCheck").Value = False
            .Cells("ColMc").Value = cFlmc
            .Cells("ColSx").Value = 0
            .Cells("sx_zd").Value = conFl_Zdmc
            .Cells("sx_cd").Value = 20
        End With

        z_AddGrid(oWj1bView)

        '默认顺序是 先项目,  分类, 再主字段
    End Sub
    Public Sub z_Load(ByVal oWj1bView As DataView)
        '加载 (主字段插入前, 有项目值,分类值, 不与主字段同时存取的情况)
        z_ClearGrid()
        z_AddGrid(oWj1bView)
    End Sub
    Private Sub z_ClearGrid()
        '清空
        If Me.DataGridView1.Rows.Count > 0 Then
            Me.DataGridView1.Rows.Clear()
        End If
    End Sub
    Private Sub z_AddGrid(ByVal oWj1bView As DataView)
        '生成字段属性显示表

        Dim nRow As Integer
        Dim oRow As DataGridViewRow
        ' Starts after the last existing row so the view's rows follow any fixed rows already
        ' added by the three-argument z_Load.
        nRow = DataGridView1.Rows.Count - 1

        For Each orowView As DataRowView In oWj1bView
            nRow = nRow + 1
            DataGridView1.Rows.Add()
            oRow = Me.DataGridView1.Rows(nRow)
            oRow.Cells("ColCheck").Value = False
            oRow.Cells("ColMc").Value = orowView("sx_mc").Trim     '子字段名称
            oRow.Cells("ColSx").Value = 0       '先不加载顺序
            oRow.Cells("sx_zd").Value = orowView("sx_zd").Trim
            oRow.Cells("sx_cd").Value = orowView("sx_cd")

        Next
        z_CtrlsBuju_Grid(DataGridView1)
    End Sub
    ''' <summary>
    ''' Called after a row's ColSx or tick has changed, with the number the row had before. It makes
    ''' the row's tick agree with its number, caps the number at the ticked count, then moves the
    ''' other rows so the ticked numbers stay 1 to n.
    ''' </summary>
    Private Sub z_ColSxSet(ByVal nOldColSx As Integer, ByVal oDtGridRow As DataGridViewRow)
        '同时设置"选项"和"顺序号"
        '连续号码
        ' Typed text is read as Val reads it and a negative number counts as 0; the cell then holds
        ' that number.
        Dim nColSx As Integer = Math.Max(0, CInt(Val(oDtGridRow.Cells("ColSx").FormattedValue)))
        Dim nRow As Integer = oDtGridRow.Cells("ColSx").RowIndex
        ' The cleaned number is written back only if it differs, e.g. text "2" becomes 2 and "-3"
        ' becomes 0.
        If Not nColSx.Equals(oDtGridRow.Cells("ColSx").Value) Then oDtGridRow.Cells("ColSx").Value = nColSx

        If nOldColSx = nColSx Then
            '顺序列没有发生变化, 不处理
            Exit Sub
        End If

        ' A change to or from 0 means the row is being dropped or added, so its tick follows the
        ' number; EndEdit commits the tick so z_CheckedCount below sees it.
        If nColSx = 0 Or nOldColSx = 0 Then
            '*** 存在取消/选定顺序的情况 , 需要同时选定项目
            Dim oCheckBoxState As Boolean
            If nColSx = 0 Then
                oCheckBoxState = False
            Else
                oCheckBoxState = True
            End If
            If oDtGridRow.Cells("ColCheck").Value <> oCheckBoxState Then
                oDtGridRow.Cells("ColCheck").Value = oCheckBoxState
                oDtGridRow.DataGridView.EndEdit()
            End If
        End If

        If nColSx > 0 Then
            '排序号 = 0 时候对顺序号码不作限制. 当 不为零是, 顺序号码不能大于显示条项; 否则,调整.
            Dim nRowNo As Integer
            ' When the row was just ticked, the count already includes it. Example: rows ticked as
            ' 1,2,3 and 9 typed into an unticked row: the row is ticked, the count becomes 4, and
            ' 9 is cut to 4.
            nRowNo = z_CheckedCount()
            If nColSx > nRowNo Then
                oDtGridRow.Cells("ColSx").Value = nRowNo
                oDtGridRow.DataGridView.EndEdit()
                nColSx = nRowNo
            End If
        End If

        Dim oRow As DataGridViewRow

        ' Removal example: numbers 1,2,3,4 and the row holding 2 set to 0; the rows holding 3 and
        ' 4 become 2 and 3, and the row itself, now 0, is not touched.
        If nColSx = 0 Then
            '*** 原先有排序号,现在取消排序号的情况
            '*** 需要对大于原序号的排序号 -1
            For Each oRow In DataGridView1.Rows
                If oRow.Cells("ColSx").Value > nOldColSx Then
                    With oRow.Cells("ColSx")
                        .Value = .Value - 1
                    End With
                End If
            Next
        ElseIf nOldColSx = 0 Then
            '*** 原先没有排序号,现在加入排序号的情况
            '*** 需要对大于现序号的排序号 +1
            For Each oRow In DataGridView1.Rows
                ' Insertion example: numbers 1,2,3 and an unticked row given 2; the rows holding 2
                ' and 3 become 3 and 4. The edited row is skipped by index because it already
                ' holds the new number.
                If oRow.Cells("ColSx").RowIndex <> nRow AndAlso oRow.Cells("ColSx").Value >= nColSx Then
                    With oRow.Cells("ColSx")
                        .Value = .Value + 1
                    End With
                End If
            Next
        ElseIf nOldColSx > nColSx Then
            '*** 原有排序号 > 现排序号
            '*** 需要对 >=现有排序号 并且 < 原排序号 的原排序号加1
            For Each oRow In DataGridView1.Rows
                ' Moving up example: numbers 1,2,3,4 and the row holding 4 set to 2; the rows
                ' holding 2 and 3 become 3 and 4.
                If oRow.Cells("ColSx").RowIndex <> nRow AndAlso oRow.Cells("ColSx").Value >= nColSx AndAlso oRow.Cells("ColSx").Value < nOldColSx Then
                    With oRow.Cells("ColSx")
                        .Value = .Value + 1
                    End With
                End If
            Next
        Else
            '*** 现有排序号 > 原排序号
            '*** 需要对 > 原序号 并且 <= 现有排序号 的原序号-1
            For Each oRow In DataGridView1.Rows
                ' Moving down example: numbers 1,2,3,4 and the row holding 1 set to 3; the rows
                ' holding 2 and 3 become 1 and 2.
                If oRow.Cells("ColSx").RowIndex <> nRow AndAlso oRow.Cells("ColSx").Value > nOldColSx AndAlso oRow.Cells("ColSx").Value <= nColSx Then
                    With oRow.Cells("ColSx")
                        .Value = .Value - 1
                    End With
                End If
            Next
        End If

    End Sub
    Public Function z_CheckedCount() As Integer
        '已经选择的数量
        Dim nCnt As Integer
        Dim oCurData As DataGridViewRow
        '属性是否 Checked
        For Each oCurData In DataGridView1.Rows
            If oCurData.Cells("ColCheck").Value = True Then
                nCnt = nCnt + 1
            End If
        Next
        Return nCnt
    End Function
    ''' <summary>
    ''' Returns an n-by-3 array, n being the ticked count, with each ticked row at index ColSx - 1
    ''' holding its label, field name and length as text; Nothing when no row is ticked.
    ''' </summary>
    Public Function z_GetSxZdmc() As Array
        '获取 选择的(排序)字段名称列表（数组）
        Dim oSx(,) As String
        Dim nRowCnt As Integer
        nRowCnt = z_CheckedCount()
        If nRowCnt = 0 Then
            Return Nothing
        End If

        ReDim oSx(nRowCnt - 1, 2)
        Dim nRow As Integer

        For Each oRow As DataGridViewRow In DataGridView1.Rows
            If oRow.Cells("ColCheck").Value = True Then
                nRow = oRow.Cells("ColSx").Value - 1
                ' A row whose number is above the ticked count is skipped, and that slot stays
                ' Nothing.
                If nRow <= nRowCnt - 1 Then
                    oSx(nRow, 0) = oRow.Cells("Colmc").Value
                    oSx(nRow, 1) = oRow.Cells("sx_zd").Value
                    oSx(nRow, 2) = oRow.Cells("sx_cd").Value.ToString
                End If
            End If
        Next
        Return oSx
    End Function
    ''' <summary>
    ''' Same ordering as z_GetSxZdmc, but only the labels are returned.
    ''' </summary>
    Public Function z_CheckedSxmc() As String()
        '获取 选择的(排序)字段名称列表（数组）
        Dim nRowCnt As Integer
        Dim arSx() As String
        nRowCnt = z_CheckedCount()

        If nRowCnt = 0 Then
            Return Nothing
        End If

        ReDim arSx(nRowCnt - 1)
        Dim nRow As Integer

        For Each oRow As DataGridViewRow In DataGridView1.Rows
            If oRow.Cells("ColCheck").Value = True Then
                nRow = oRow.Cells("ColSx").Value - 1
                If nRow <= nRowCnt - 1 Then
                    arSx(nRow) = oRow.Cells("ColMc").Value
                End If
            End If
        Next
        Return arSx
    End Function
    ''' <summary>
    ''' Field names of the ticked rows in ColSx order; z_CheckedCompare depends on this order.
    ''' </summary>
    Public Function z_CheckedZdmc() As String()
        '获取 选择的字段标识列表
        Dim nRowCnt As Integer = z_CheckedCount()
        Dim aZdmc() As String
        If 0 = nRowCnt Then
            Return Nothing
        End If

        ReDim aZdmc(nRowCnt - 1)
        Dim nRow As Integer

        For Each oRow As DataGridViewRow In DataGridView1.Rows
            If oRow.Cells("ColCheck").Value = True Then
                nRow = oRow.Cells("ColSx").Value - 1
                If nRow <= nRowCnt - 1 Then
                    aZdmc(nRow) = oRow.Cells("sx_zd").Value
                End If
            End If
        Next
        Return aZdmc
    End Function
    ''' <summary>
    ''' Only ticked rows are reset; unticked rows keep their ColSx. Any pending typed change is
    ''' dropped as well.
    ''' </summary>
    Public Sub z_CheckClear()
        '属性选择 清空
        zn_ColSx = -1
        For Each oRow As DataGridViewRow In DataGridView1.Rows
            If oRow.Cells("ColCheck").Value = True Then
                oRow.Cells("ColCheck").Value = False
                oRow.Cells("ColSx").Value = 0
            End If
        Next
    End Sub
    ''' <summary>
    ''' Ticks rows by field name in the array's order, numbering them 1, 2, ... as they match. Names
    ''' not starting with WJ1_ and names with no matching row use no number. Ticks already present
    ''' are not cleared and numbering restarts at 1, so z_CheckClear beforehand keeps the numbers
    ''' unique.
    ''' </summary>
    Public Sub z_CheckSet(ByVal aZdmc() As String)
        '属性选择 设置
        If aZdmc Is Nothing OrElse aZdmc.Length <= 0 Then
            Exit Sub
        End If

        Dim nCnt As Integer = 0
        zn_ColSx = -1
        For nRow As Integer = 0 To aZdmc.Length - 1
            If Not aZdmc(nRow).StartsWith("WJ1_", StringComparison.CurrentCultureIgnoreCase) Then
                Continue For
            End If
            For Each oRow As DataGridViewRow In DataGridView1.Rows
                ' Matching ignores case, and only the first matching row is ticked for each name.
                If oRow.Cells("sx_zd").Value.ToString.ToUpper = aZdmc(nRow).ToUpper Then
                    oRow.Cells("ColCheck").Value = True
                    nCnt = nCnt + 1
                    oRow.Cells("ColSx").Value = nCnt
                    GoTo l_Continue
                End If
            Next
l_Continue:
        Next nRow
    End Sub
    ''' <summary>
    ''' True only when the ticked field names, in ColSx order, equal the given array element by
    ''' element; a Nothing or empty array gives False even when nothing is ticked.
    ''' </summary>
    Public Function z_CheckedCompare(ByVal aZdmc() As String) As Boolean
        '与当前选择列表的比较
        If aZdmc Is Nothing OrElse aZdmc.Length = 0 Then
            Return False
        End If
        '当前选择
        Dim arSx_zd() As String = z_CheckedZdmc()
        If arSx_zd Is Nothing OrElse arSx_zd.Length <> aZdmc.Length Then
            Return False
        End If
        For nRow As Integer = 0 To arSx_zd.Length - 1
            If arSx_zd(nRow) <> aZdmc(nRow) Then
                Return False
            End If
        Next
        Return True
    End Function
    Private Sub DataGridView1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        '单击顺序号列表, 改变点击标志
        '没有点中行,返回
        If e.RowIndex < 0 Then Exit Sub

        If DataGridView1.Rows.Count > 0 Then
            Dim nOldColSx As Integer
            With DirectCast(sender, DataGridView).Rows.Item(e.RowIndex)
                ' For the tick box, the number from before this click goes straight to z_ColSxSet.
                ' For column 2 it is stored in zn_ColSx for CellValueChanged, which fires once the
                ' typed value is committed.
                nOldColSx = .Cells("ColSx").Value
                ' Column 0 is the tick box; EndEdit commits the click before the value is read.
                If e.ColumnIndex = 0 Then
                    ' A click on ColSx that led to no edit leaves nothing pending for this change.
                    zn_ColSx = -1
                    '确定Checkbox状态
                    '视图值
                    DataGridView1.EndEdit()
                    If .Cells(0).Value = True Then
                        Dim nCnt As Integer
                        nCnt = z_CheckedCount()
                        ' A newly ticked row is given count + 1. Because the count already
                        ' includes it, z_ColSxSet caps this to the count and the row goes last,
                        ' e.g. two ticked rows plus this one give 4, capped to 3. Unticking writes
                        ' 0, and z_ColSxSet closes the gap.
                        .Cells("ColSx").Value = nCnt + 1
                    Else
                        .Cells("ColSx").Value = 0
                    End If
                    DataGridView1.EndEdit()
                    Call z_ColSxSet(nOldColSx, .DataGridView.Rows(.Cells("ColSx").RowIndex))
                ElseIf e.ColumnIndex = 2 Then
                    '排序号发生改变,记录改变前的排序号
                    zn_ColSx = nOldColSx
                End If
            End With
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Renumbers after a typed ColSx change, using the number saved by the click on column 2.
    ''' </summary>
    Private Sub DataGridView1_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged
        '排序列数值改变,可能顺序号发生变化(操作员在顺序值列手工改动)
        If DataGridView1.Rows.Count > 0 AndAlso zn_ColSx >= 0 AndAlso e.ColumnIndex = 2 Then
            With DataGridView1.Rows(e.RowIndex)
                Dim nOldColSx As Integer
                nOldColSx = zn_ColSx
                ' Cleared before z_ColSxSet runs so that the ColSx values it writes, which raise
                ' this event again, are not treated as typed changes.
                zn_ColSx = -1
                DataGridView1.EndEdit()

                Call z_ColSxSet(nOldColSx, .DataGridView.Rows(.Cells("ColSx").RowIndex))
            End With
        End If
    End Sub

End Class
