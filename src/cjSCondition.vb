''' <summary>
''' A search-condition control: the user picks a field in CjComboBox1 and enters a value in one of
''' four editors placed on top of each other. The editors are a text editor (full text, WJ1_C
''' fields, RQSJ), a level editor (WJDJ), an integer editor (WJ1_I) and a time editor (WJ1_T). z_New
''' must run first to create them. z_FrashWjSx then fills the combo from the attribute rows and
''' selects the entry for zc_jszd; that selection triggers z_SearchSet, which shows the right
''' editor. z_LoadVal reads a condition row's jszd/jsgx/jsnr1/jsnr2 into the editors, and
''' z_FrashSCondiRow writes the visible editor back to the row.
''' </summary>
Public Class cjSCondition
    '查询方式：=VBA代码中，使用 New 方法创建实例；在窗体设计界面中，用 Add 加入控件。
    Public Sub z_New(ByVal nFlag As Integer)
        Dim nTop As Integer
        Dim nLeft As Integer

        ' Every editor is put at this same spot, 3 pixels below the combo, so only the one
        ' z_SearchSet makes visible is seen.
        nTop = Me.CjComboBox1.Top + Me.CjComboBox1.Height + 3
        nLeft = CjLabel1.Left

        Me.zo_SearchC = New cjCombTex_zf
        Me.zo_SearchC.z_Load(28, "检索", "", Nothing)
        Me.Controls.Add(Me.zo_SearchC)
        Me.zo_SearchC.Top = nTop : Me.zo_SearchC.Left = CjLabel1.Left : Me.zo_SearchC.Visible = False
        Me.zo_SearchC.CjLabel1.Width = CjLabel1.Width
        ' Leaves 6 pixels after the label, which is resized to match this control's label; the
        ' text box shares the combo's left edge.
        Me.zo_SearchC.CjComboBox1.Left = Me.zo_SearchC.CjLabel1.Left + Me.zo_SearchC.CjLabel1.Width + 6
        Me.zo_SearchC.CjTextBox1.Left = Me.zo_SearchC.CjComboBox1.Left

        ' Only when nFlag is 0 does the text editor show and enable its checkbox and get a 3D
        ' border.
        If nFlag = 0 Then
            Me.zo_SearchC.CjCheckBox1.Visible = True
            Me.zo_SearchC.CjCheckBox1.Enabled = True
            Me.zo_SearchC.BorderStyle = BorderStyle.Fixed3D
        End If

        Me.zo_SearchDJ = New cjSCondition_dj
        Me.zo_SearchDJ.z_New()
        Me.Controls.Add(Me.zo_SearchDJ)
        Me.zo_SearchDJ.Top = nTop : Me.zo_SearchDJ.Left = CjLabel1.Left : Me.zo_SearchDJ.Visible = False

        Me.zo_SearchI = New cjSCondition_i
        Me.zo_SearchI.z_New()
        Me.Controls.Add(Me.zo_SearchI)
        Me.zo_SearchI.Top = nTop : Me.zo_SearchI.Left = CjLabel1.Left : Me.zo_SearchI.Visible = False

        Me.zo_SearchT = New cjSCondition_t
        Me.zo_SearchT.z_New()
        Me.zo_SearchT.Top = nTop : Me.zo_SearchT.Left = CjLabel1.Left
        Me.Controls.Add(Me.zo_SearchT)
        Me.zo_SearchT.Visible = False
    End Sub

    '加载：从oSCondiRowV.jsgx,nXxkbh
    Public Sub z_LoadVal(ByVal oSCondiRowV As DataRowView, ByVal oWj1bRow As DataRow, ByVal nXxkbh As Integer _
                         , ByVal cBmc As String, ByVal cWjfl As String)
        Dim array_bz() As String = Nothing
        Dim cJszd As String
        Dim cZdnr1 As String
        Dim cZdnr2 As String
        Dim nJsgx As Integer
        Dim nCd As Integer = 0
        Dim nTmpCd As Integer

        '--------等取得4个参数时，处理
        cJszd = oSCondiRowV.Item("jszd").Trim()
        nJsgx = oSCondiRowV.Item("jsgx")
        cZdnr1 = oSCondiRowV.Item("jsnr1").Trim()
        cZdnr2 = oSCondiRowV.Item("jsnr2").Trim()

        ' Kept so a later z_FrashWjSx can select the combo entry for this field.
        Me.zc_jszd = cJszd

        ' For full text (empty jszd), the jsgx code also sets the three include checkboxes.
        If cJszd = "" Then z_CheckValFromJsgx(nJsgx)

        ' Uses the same branch tests as z_SearchSet, so the editor filled here is the one
        ' z_SearchSet shows for this field.
        If cJszd = "" OrElse cJszd.StartsWith("WJ1_C", StringComparison.CurrentCultureIgnoreCase) OrElse cJszd.ToUpper = "RQSJ" Then
            nTmpCd = Math.Min(28, nCd)
            zo_SearchC.z_Load1(nTmpCd, "检索", cZdnr1, array_bz, cZdnr2)
        ElseIf cJszd.ToUpper = "WJDJ" Then
            zo_SearchDJ.z_Load(cZdnr1, cZdnr2, nJsgx)
        ElseIf cJszd.StartsWith("WJ1_I", StringComparison.CurrentCultureIgnoreCase) Then
            zo_SearchI.z_Load(nCd, cZdnr1, cZdnr2, array_bz, nJsgx)
        ElseIf cJszd.StartsWith("WJ1_T", StringComparison.CurrentCultureIgnoreCase) Then
            zo_SearchT.z_Load(cZdnr1, cZdnr2, array_bz, nJsgx)
        End If

        ' These are stored only after the editors have been loaded.
        Me.zn_Xxkbh = nXxkbh
        Me.zc_Bmc = cBmc
        Me.zc_Wjfl = cWjfl
    End Sub

    '刷新
    Public Sub z_FrashWjSx(ByVal oWj1bView As DataView, ByVal cBmc As String, ByVal nWjdjAllow As Integer, ByVal nWjdjCount As Integer, _
                                ByVal nXxkbh As Integer, ByVal cWjfl As String)
        ' Passes nFlag 0, so the full-text entry is listed and counted.
        z_FrashWjSx(oWj1bView, cBmc, nWjdjAllow, nWjdjCount, nXxkbh, cWjfl, 0)
    End Sub

    '刷新
    Public Sub z_FrashWjSx(ByVal oWj1bView As DataView, ByVal cBmc As String, ByVal nWjdjAllow As Integer, ByVal nWjdjCount As Integer, _
                            ByVal nXxkbh As Integer, ByVal cWjfl As String, ByVal nFlag As Integer)
        '前面是插入类的组合公共代码，不得更改顺序。强调：zc_jszd,zv_jsgx,zv_jsnr1,zv_jsnr2,zc_bmc,zn_xxkbh,zc_wjfl，是被使用，不是被设置
        Dim oWj1bRowV As DataRowView
        Dim cSxmc As String
        Dim nIndex As Integer
        Dim nIndexSet As Integer = 0

        Me.zo_Wj1bView = oWj1bView

        Me.zc_Bmc = cBmc
        Me.zn_Xxkbh = nXxkbh
        Me.zc_Wjfl = cWjfl
        Me.zn_Flag = nFlag

        ' The level editor decides from the two counts whether the level entry is listed. The
        ' result also shifts the index mapping in z_GetZdmc.
        Me.zl_Wjdj = Me.zo_SearchDJ.z_WjdjSet(nWjdjAllow, nWjdjCount)

        Me.CjComboBox1.Items.Clear()
        ' nIndex is the combo position of the last item added, so nIndexSet can record where
        ' zc_jszd sits. For example, with nFlag 0 and zl_Wjdj True the order is 全文检索 0, 文件等级 1,
        ' first attribute row 2.
        nIndex = -1

        If nFlag <> 1 Then
            nIndex = nIndex + 1
            Me.CjComboBox1.Items.Add("全文检索")
        End If

        If Me.zl_Wjdj Then
            nIndex = nIndex + 1
            Me.CjComboBox1.Items.Add("  文件等级")
            If "WJDJ" = Me.zc_jszd.ToUpper Then nIndexSet = nIndex
        End If

        For Each oWj1bRowV In oWj1bView
            nIndex = nIndex + 1
            cSxmc = oWj1bRowV.Item("sx_mc").ToString.Trim
            Me.CjComboBox1.Items.Add("  " & cSxmc)
            ' Matching on sx_zd ignores case, as in z_GetZdmc's callers.
            If oWj1bRowV.Item("sx_zd").ToString.Trim.ToUpper = Me.zc_jszd.ToUpper Then nIndexSet = nIndex
        Next

        ' If nothing matches, nIndexSet stays 0. The assignment raises SelectedIndexChanged, which
        ' runs z_SearchSet for this entry.
        Me.CjComboBox1.SelectedIndex = nIndexSet
    End Sub

    '写回：到SCondiRowV.jszd,jsgx,jsnr1,jsnr2
    Public Sub z_FrashSCondiRow(ByVal SCondiRowV As DataRowView)
        '集中到 z_SearchSet 中处理，无需在此判断

        SCondiRowV.Item("jszd") = Me.z_GetZdmc(Me.zo_Wj1bView, Me.CjComboBox1.SelectedIndex)

        Dim nJsgx As Integer = 0
        Dim cJsnr1 As String = ""
        Dim cJsnr2 As String = ""

        ' z_SearchSet keeps exactly one editor visible, so the first visible branch decides what
        ' jsgx and jsnr mean.
        If Me.zo_SearchC.Visible Then
            ' For the text editor the checkbox code is used; it is nonzero only when index 0 is
            ' selected.
            nJsgx = Me.z_JsgxFromCheck
            cJsnr1 = Me.zo_SearchC.CjTextBox1.Text.Trim
            If Me.zo_SearchC.CjCheckBox1.Visible Then
                ' jsnr2 holds the checkbox state as the text of a Boolean.
                cJsnr2 = Me.zo_SearchC.CjCheckBox1.Checked.ToString
            Else
                cJsnr2 = ""
            End If
        ElseIf Me.zo_SearchDJ.Visible Then
            ' The other editors store their relation combo's index as jsgx.
            nJsgx = Me.zo_SearchDJ.CjComboBox1.SelectedIndex
            cJsnr1 = Me.zo_SearchDJ.combWjdj1.Text.Trim
            cJsnr2 = Me.zo_SearchDJ.combWjdj2.Text.Trim
        ElseIf Me.zo_SearchI.Visible Then
            nJsgx = Me.zo_SearchI.CjComboBox1.SelectedIndex
            cJsnr1 = Me.zo_SearchI.CjCombNumeric1.CjNumeric1.Value.ToString
            cJsnr2 = Me.zo_SearchI.CjCombNumeric2.CjNumeric1.Value.ToString
        ElseIf Me.zo_SearchT.Visible Then
            nJsgx = Me.zo_SearchT.CjComboBox1.SelectedIndex
            cJsnr1 = Me.zo_SearchT.z_GetValue()(0)
            cJsnr2 = Me.zo_SearchT.z_GetValue()(1)
        End If

        ' If no editor is visible, jsgx 0 and two empty strings are written.
        SCondiRowV.Item("jsgx") = nJsgx
        SCondiRowV.Item("jsnr1") = cJsnr1
        SCondiRowV.Item("jsnr2") = cJsnr2
    End Sub

    '所有：文件分类改变
    Public Sub z_FrashWjfl(ByVal cWjfl As String)
        Me.zc_Wjfl = cWjfl
    End Sub

    '局部：范围改变时
    Private Sub z_SearchSet(ByVal oWj1bView As DataView, ByVal nSxComboIndex As Integer)
        Dim array_bz() As String = Nothing
        Dim oWj1bRowS() As DataRow
        Dim oWj1bRow As DataRow
        Dim nCd As Integer = 0
        Dim nTmpCd As Integer
        Dim cJszd As String

        cJszd = z_GetZdmc(oWj1bView, nSxComboIndex)

        Me.zc_jszd = cJszd

        ' The include checkboxes belong to full-text search only.
        If cJszd = "" Then
            Me.cheIncluZd.Visible = True
            Me.cheIncluBz.Visible = True
            Me.cheIncluFj.Visible = True
        Else
            Me.cheIncluZd.Visible = False
            Me.cheIncluBz.Visible = False
            Me.cheIncluFj.Visible = False

            ' The level entry has no attribute row, so the lookup is skipped and array_bz stays
            ' Nothing and nCd stays 0.
            If cJszd.ToUpper = "WJDJ" Then GoTo GT_JmpDJ

            ' Single quotes are doubled so the field name is a valid DataTable.Select literal.
            Dim cSxRowf As String = "sx_zd='" & cJszd.Replace("'", "''") & "'"
            ' Searches the view's whole table, so rows hidden by the view's filter are found as
            ' well.
            oWj1bRowS = oWj1bView.Table.Select(cSxRowf)
            If Not oWj1bRowS Is Nothing AndAlso oWj1bRowS.Length > 0 Then
                oWj1bRow = oWj1bRowS(0)
            Else
                oWj1bRow = Nothing
            End If

            ' sx_bz becomes the choice list handed to the editors, and sx_cd gives the length.
            array_bz = dllCommon_cj.namArrays.StrToArr(oWj1bRow("sx_bz"), True)
            nCd = oWj1bRow("sx_cd")

GT_JmpDJ:
        End If

        If cJszd = "" OrElse cJszd.StartsWith("WJ1_C", StringComparison.CurrentCultureIgnoreCase) OrElse cJszd.ToUpper = "RQSJ" Then
            Me.zo_SearchC.Visible = True
            Me.zo_SearchDJ.Visible = False
            Me.zo_SearchI.Visible = False
            Me.zo_SearchT.Visible = False

            ' Full text and RQSJ use 28; other text fields use sx_cd capped at 28. For example,
            ' sx_cd 40 gives 28 and sx_cd 10 gives 10.
            If cJszd = "" OrElse cJszd.ToUpper = "RQSJ" Then nCd = 28
            nTmpCd = Math.Min(28, nCd)
            Me.zo_SearchC.z_Load2(nTmpCd, array_bz)
        ElseIf cJszd.ToUpper = "WJDJ" Then
            Me.zo_SearchC.Visible = False
            Me.zo_SearchDJ.Visible = True
            Me.zo_SearchI.Visible = False
            Me.zo_SearchT.Visible = False

            '综合属性，不能保证顺序，所以，不能去作为是初次运行判断的依据，需重新设定
        ElseIf cJszd.StartsWith("WJ1_I", StringComparison.CurrentCultureIgnoreCase) Then
            Me.zo_SearchC.Visible = False
            Me.zo_SearchDJ.Visible = False
            Me.zo_SearchI.Visible = True
            Me.zo_SearchT.Visible = False

            Me.zo_SearchI.z_Load2(nCd, array_bz)
        ElseIf cJszd.StartsWith("WJ1_T", StringComparison.CurrentCultureIgnoreCase) Then
            Me.zo_SearchC.Visible = False
            Me.zo_SearchDJ.Visible = False
            Me.zo_SearchI.Visible = False
            Me.zo_SearchT.Visible = True

            ' Both time pickers get the same choice list.
            Me.zo_SearchT.CjCombTPicker1.z_CjComboBox1Set(array_bz)
            Me.zo_SearchT.CjCombTPicker2.z_CjComboBox1Set(array_bz)
        End If
    End Sub

    ''' <summary>
    ''' True when the level entry is listed; set in z_FrashWjSx.
    ''' </summary>
    Private zl_Wjdj As Boolean = False
    Private zo_Wj1bView As DataView
    ''' <summary>
    ''' Current field: "" for full text, "WJDJ" for level, otherwise an sx_zd value.
    ''' </summary>
    Private zc_jszd As String = ""
    Private zc_Bmc As String
    ''' <summary>
    ''' Set by z_FrashWjSx; z_GetZdmc reads it as "index 0 is full text" only when it is 0.
    ''' </summary>
    Private zn_Flag As Integer = 0
    Private zn_Xxkbh As Integer
    Private zc_Wjfl As String = ""

    Private zo_SearchC As cjCombTex_zf
    Private zo_SearchDJ As cjSCondition_dj
    Private zo_SearchI As cjSCondition_i
    Private zo_SearchT As cjSCondition_t

    '-返回相应的字段名称，如果是文件等级则返回 "WJDJ"，如果是全文，则返回空
    Private Function z_GetZdmc(ByVal oWj1bView As DataView, ByVal nSxComboIndex As Integer) As String
        Dim nIndex As Integer
        Dim nBegin As Integer = 0

        '非报名时，有"全文检索"
        If nSxComboIndex = 0 AndAlso zn_Flag = 0 Then Return ""

        ' nBegin counts the entries before the first attribute row.
        If zn_Flag = 0 Then nBegin = nBegin + 1
        If Me.zl_Wjdj = True Then nBegin = nBegin + 1

        ' Example: with zn_Flag 0 and zl_Wjdj True, nBegin is 2. Index 1 gives "WJDJ" and index 3
        ' gives view row 1.
        If Me.zl_Wjdj = True AndAlso nSxComboIndex = (nBegin - 1) Then Return "WJDJ"

        nIndex = nSxComboIndex - nBegin

        ' When the index is out of range, a message is shown and "", the full-text value, is
        ' returned.
        If nIndex < 0 OrElse nIndex > oWj1bView.Count - 1 Then
            MessageBox.Show("程序错误", "cjSCondition.z_GetZdmc")
            Return ""
        End If

        Return oWj1bView.Item(nIndex).Item("sx_zd").ToString.Trim
    End Function

    '-从检索方式复选类得到一个数值
    Private Function z_JsgxFromCheck() As Integer
        Dim nJsgx As Integer = 0

        ' Encoding: the base is 0 when the field box is checked and 10 when it is not. Add 0 if
        ' both Bz and Fj are checked, 1 if only Bz, 2 if only Fj, 3 if neither. For example, field
        ' unchecked with only Fj checked gives 12.
        If Me.CjComboBox1.SelectedIndex = 0 Then
            If cheIncluZd.Checked Then

                If Me.cheIncluBz.Checked AndAlso Me.cheIncluFj.Checked Then
                    nJsgx = 0
                ElseIf Me.cheIncluBz.Checked Then
                    nJsgx = 1
                ElseIf Me.cheIncluFj.Checked Then
                    nJsgx = 2
                Else
                    nJsgx = 3
                End If
            Else
                If Me.cheIncluBz.Checked AndAlso Me.cheIncluFj.Checked Then
                    nJsgx = 10
                ElseIf Me.cheIncluBz.Checked Then
                    nJsgx = 11
                ElseIf Me.cheIncluFj.Checked Then
                    nJsgx = 12
                Else
                    nJsgx = 13
                End If
            End If
        End If

        Return nJsgx
    End Function

    '--从条件属性值设定检索方式复选类
    Private Sub z_CheckValFromJsgx(ByVal nJsgx As Integer)
        ' 0 to 3 and 10 to 13 are decoded as z_JsgxFromCheck encodes them. Any other value leaves the
        ' boxes as they are.
        If nJsgx = 0 Then
            Me.cheIncluZd.Checked = True : Me.cheIncluBz.Checked = True : Me.cheIncluFj.Checked = True
        ElseIf nJsgx = 1 Then
            Me.cheIncluZd.Checked = True : Me.cheIncluBz.Checked = True : Me.cheIncluFj.Checked = False
        ElseIf nJsgx = 2 Then
            Me.cheIncluZd.Checked = True : Me.cheIncluBz.Checked = False : Me.cheIncluFj.Checked = True
        ElseIf nJsgx = 3 Then
            Me.cheIncluZd.Checked = True : Me.cheIncluBz.Checked = False : Me.cheIncluFj.Checked = False
        ElseIf nJsgx = 10 Then
            Me.cheIncluZd.Checked = False : Me.cheIncluBz.Checked = True : Me.cheIncluFj.Checked = True
        ElseIf nJsgx = 11 Then
            Me.cheIncluZd.Checked = False : Me.cheIncluBz.Checked = True : Me.cheIncluFj.Checked = False
        ElseIf nJsgx = 12 Then
            Me.cheIncluZd.Checked = False : Me.cheIncluBz.Checked = False : Me.cheIncluFj.Checked = True
        ElseIf nJsgx = 13 Then
            Me.cheIncluZd.Checked = False : Me.cheIncluBz.Checked = False : Me.cheIncluFj.Checked = False
        End If
    End Sub

    Private Sub CjComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CjComboBox1.SelectedIndexChanged
        Dim cMsg As String
        ' When zc_Bmc is "998", index 0 is refused and the selection moves to 1. The message
        ' appears only if the control is visible.
        If zc_Bmc = "998" AndAlso Me.CjComboBox1.SelectedIndex = 0 Then
            If Me.Visible Then
                cMsg = "在‘书签’项目中，不支持‘全文检索’！"
                MessageBox.Show(cMsg, "提示", MessageBoxButtons.OK)
            End If
            ' This assignment re-enters the handler, so z_SearchSet runs for index 1 in the nested
            ' call and again once that call returns.
            Me.CjComboBox1.SelectedIndex += 1
        End If

        z_SearchSet(Me.zo_Wj1bView, Me.CjComboBox1.SelectedIndex)
    End Sub

    Private Sub cheIncluZd_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cheIncluZd.CheckedChanged, cheIncluBz.CheckedChanged, cheIncluFj.CheckedChanged
        ' Shared by all three boxes; it acts only while they are shown, that is, in full-text
        ' mode.
        If Me.cheIncluZd.Visible AndAlso cheIncluZd.Checked = False AndAlso cheIncluBz.Checked = False AndAlso cheIncluFj.Checked = False Then
            MessageBox.Show("在‘全文检索’时，如果‘字段’,‘备注’和‘附件’都不选中，则没有意义，故至少选中一项。", "提示")
            ' Re-checking raises CheckedChanged again, but by then the condition is false, so it
            ' stops there.
            cheIncluZd.Checked = True
        End If
    End Sub
End Class
