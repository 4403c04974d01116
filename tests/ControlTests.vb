''' <summary>
''' The controls a host puts on its forms (jobs 1 to 12), worked through their own members and the
''' events a user raises.
''' </summary>
Public Class ControlTests
    Implements IDisposable

    Private ReadOnly zc_Dir As String = NewDataFolder()
    Private ReadOnly zo_Forms As New List(Of Form)

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each oForm As Form In zo_Forms
            oForm.Dispose()
        Next
        modGlobal.shaAutoValueSx.Clear()
        StopWatching()
    End Sub

    Private Function Host(ByVal oCtrl As Control) As Form
        Dim oForm As Form = HostForm(oCtrl)
        zo_Forms.Add(oForm)
        Return oForm
    End Function

    ''' <summary>
    ''' A click on a row's check box: the cell becomes current and its edit value flips.
    ''' </summary>
    Private Shared Sub Tick(ByVal oGrid As DataGridView, ByVal nRow As Integer)
        oGrid.CurrentCell = oGrid.Rows(nRow).Cells("ColCheck")
        CType(oGrid.CurrentCell, IDataGridViewEditingCell).EditingCellFormattedValue = True
        oGrid.NotifyCurrentCellDirty(True)
        Raise(oGrid, "OnCellContentClick", New DataGridViewCellEventArgs(0, nRow))
    End Sub

    <Fact>
    Public Sub CheckGridNumbersTickedFieldsAndRenumbersOnMove()
        Dim oCheck As New cjCheckGrid
        Host(oCheck)
        oCheck.z_Load(FieldView)
        Dim oGrid As DataGridView = Ctl(Of DataGridView)(oCheck, "DataGridView1")
        Tick(oGrid, 2)
        Tick(oGrid, 0)
        Assert.Equal({"WJ1_T01", "WJ1_C01"}, oCheck.z_CheckedZdmc)

        ' The user moves 标题 from 2 to 1; 日期 moves down to 2.
        Raise(oGrid, "OnCellContentClick", New DataGridViewCellEventArgs(2, 0))
        oGrid.Rows(0).Cells("ColSx").Value = 1
        Assert.Equal(2, CInt(oGrid.Rows(2).Cells("ColSx").Value))
        Dim aSx(,) As String = CType(oCheck.z_GetSxZdmc, String(,))
        Assert.Equal({"标题", "WJ1_C01", "20"}, {aSx(0, 0), aSx(0, 1), aSx(0, 2)})
        Assert.True(oCheck.z_CheckedCompare({"WJ1_C01", "WJ1_T01"}))

        oCheck.z_CheckClear()
        oCheck.z_CheckSet({"WJ1_I01", "XX_01", "WJ1_C01"})
        Assert.Equal({"金额", "标题"}, oCheck.z_CheckedSxmc)
        Assert.False(oCheck.z_CheckedCompare({"WJ1_C01", "WJ1_I01"}))
    End Sub

    <Fact>
    Public Sub CombItemsEditInsertsAddsDeletesAndEditsAsText()
        Dim oEdit As New cjCombItemsEdit
        Host(oEdit)
        Dim aMess As List(Of String) = AnswerMessages(DialogResult.OK)
        oEdit.z_InitGetComb1("WJ1_C01", "甲" & vbCrLf & "乙|" & vbCrLf & "丙")
        Application.DoEvents()
        Assert.Single(aMess)
        Assert.Equal("甲" & vbCrLf & "乙" & vbCrLf & "丙", oEdit.z_GetComb1Items)

        Dim oComb As ComboBox = Ctl(Of ComboBox)(oEdit, "CjComboBox1")
        oComb.SelectedIndex = 1
        Ctl(Of Button)(oEdit, "butInsert").PerformClick()
        oComb.Text = "丁"
        Raise(oComb, "OnLostFocus", EventArgs.Empty)
        Ctl(Of Button)(oEdit, "butAdd").PerformClick()
        oComb.Text = "戊"
        Raise(oComb, "OnLostFocus", EventArgs.Empty)
        oComb.SelectedIndex = 0
        Ctl(Of Button)(oEdit, "butDel").PerformClick()
        Assert.Equal("丁" & vbCrLf & "乙" & vbCrLf & "丙" & vbCrLf & "戊", oEdit.z_GetComb1Items)

        WhenShown(Of forTxtEdit)(Sub(oTxt)
                                     oTxt.TexStrEdit.Text = "x" & vbCrLf & "y" & vbCrLf
                                     oTxt.z_close(1)
                                 End Sub)
        Ctl(Of Button)(oEdit, "CjButton1").PerformClick()
        Assert.Equal("x" & vbCrLf & "y", oEdit.z_GetComb1Items)
    End Sub

    <Fact>
    Public Sub CombNumerSzTakesValuesFromItsListAndLocks()
        Dim oNum As New cjCombNumer_sz
        Host(oNum)
        oNum.z_Load(2, "金额", Nothing, {"1.5", "2.25"})
        Assert.Equal("1.5", oNum.z_GetValue)
        Dim oComb As ComboBox = Ctl(Of ComboBox)(oNum, "CjComboBox1")
        oComb.SelectedIndex = 1
        Assert.Equal(2.25D, oNum.CjNumeric1.Value)
        oNum.z_Value("7abc")
        Assert.Equal("7", oNum.z_GetValue)
        oNum.z_IsEnable(False)
        Assert.False(oComb.Visible)
        Assert.True(oNum.CjNumeric1.ReadOnly)
    End Sub

    <Fact>
    Public Sub CombTPickRqKeepsDatesAndRefusesNonDates()
        Dim oDate As New cjCombTPick_rq
        Host(oDate)
        oDate.z_FormatSet(1)
        oDate.z_Load("日期", "2024-03-05", {"2020-01-02"})
        Assert.Equal("2024-03-05", oDate.z_GetValue)
        oDate.z_Value("不是日期")
        Assert.Equal("2024-03-05", oDate.z_GetValue)
        Ctl(Of ComboBox)(oDate, "CjComboBox1").SelectedIndex = 0
        Assert.Equal("2020-01-02", oDate.z_GetValue)
        oDate.z_FormatSet(0)
        Assert.Equal("2020-01-02 00:00:00", oDate.z_GetValue)
    End Sub

    <Fact>
    Public Sub CombTexZfTakesListValuesAndTreeChoices()
        Dim oTex As New cjCombTex_zf
        Host(oTex)
        oTex.z_Load(10, "分类", "丙", {"甲", "乙"})
        Assert.Equal("丙", oTex.z_GetValue)
        oTex.CjComboBox1.SelectedIndex = 1
        Assert.Equal("乙", oTex.z_GetValue)

        oTex.z_Load(20, "分类", "", {"<ZdTreeEdit>", "A", "  B", "C"})
        WhenShown(Of forTreeMult)(Sub(oTree)
                                      Dim oView As TreeView = Ctl(Of TreeView)(oTree, "TreeView1")
                                      oView.Nodes(0).Nodes(0).Checked = True
                                      oView.Nodes(1).Checked = True
                                      Ctl(Of Button)(oTree, "butConfirm").PerformClick()
                                  End Sub)
        Raise(oTex.CjComboBox1, "OnClick", EventArgs.Empty)
        Assert.Equal("B; C", oTex.z_GetValue)
        oTex.z_IsEnable(False)
        Assert.True(oTex.CjTextBox1.ReadOnly)
    End Sub
End Class
