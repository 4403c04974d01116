''' <summary>
''' The controls a host puts on its forms, worked through their own members and the
''' events a user raises.
''' </summary>
Public Class ControlTests
    Implements IDisposable

    ''' <summary>
    ''' The folder these tests create their files and subfolders in: the browser test's chosen
    ''' folder and new.txt, and the attachment test's three files.
    ''' </summary>
    Private ReadOnly zc_Dir As String = NewDataFolder()
    ''' <summary>
    ''' Every form made through Host or NotShownHost is added here, so Dispose frees it after the
    ''' test.
    ''' </summary>
    Private ReadOnly zo_Forms As New List(Of Form)

    ''' <summary>
    ''' modGlobal.shaAutoValueSx is shared state that the NumerBut test fills with its automatic
    ''' marks, so it is emptied here to keep those marks out of the other tests.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each oForm As Form In zo_Forms
            oForm.Dispose()
        Next
        modGlobal.shaAutoValueSx.Clear()
        StopWatching()
    End Sub

    ''' <summary>
    ''' Records the form for disposal; the tests that add more controls or hand the form to z_Load
    ''' use the returned form.
    ''' </summary>
    Private Function Host(ByVal oCtrl As Control) As Form
        Dim oForm As Form = HostForm(oCtrl)
        zo_Forms.Add(oForm)
        Return oForm
    End Function

    ''' <summary>
    ''' A form that holds a control and is not shown yet, as while a host's form is being built.
    ''' </summary>
    Private Sub NotShownHost(ByVal oCtrl As Control)
        Dim oForm As New Form
        oForm.Controls.Add(oCtrl)
        zo_Forms.Add(oForm)
    End Sub

    ''' <summary>
    ''' A click on a row's check box: the cell becomes current and its edit value flips.
    ''' </summary>
    Private Shared Sub Tick(ByVal oGrid As DataGridView, ByVal nRow As Integer)
        ' The cell made current is found by name, but the click raised below names column 0, so
        ' ColCheck has to stay the grid's first column for this to match.
        oGrid.CurrentCell = oGrid.Rows(nRow).Cells("ColCheck")
        ' The edit value is always set to True, so Tick can only tick a row, never clear one;
        ' marking the cell dirty before the click leaves it as a real check-box click would.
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
        ' Row 2 is ticked before row 0, and z_CheckedZdmc lists WJ1_T01 first, so the numbers
        ' follow the order of ticking, not the row order.
        Tick(oGrid, 2)
        Tick(oGrid, 0)
        Assert.Equal({"WJ1_T01", "WJ1_C01"}, oCheck.z_CheckedZdmc)

        ' The user moves 标题 from 2 to 1; 日期 moves down to 2.
        Raise(oGrid, "OnCellContentClick", New DataGridViewCellEventArgs(2, 0))
        oGrid.Rows(0).Cells("ColSx").Value = 1
        ' Giving 标题 (row 0) number 1 pushes 日期 (row 2), which held 1, down to 2, so the numbers
        ' stay 1 and 2 without a duplicate.
        Assert.Equal(2, CInt(oGrid.Rows(2).Cells("ColSx").Value))
        Dim aSx(,) As String = CType(oCheck.z_GetSxZdmc, String(,))
        Assert.Equal({"标题", "WJ1_C01", "20"}, {aSx(0, 0), aSx(0, 1), aSx(0, 2)})
        ' The checked list now reads WJ1_C01 before WJ1_T01, the new numbering.
        Assert.True(oCheck.z_CheckedCompare({"WJ1_C01", "WJ1_T01"}))

        oCheck.z_CheckClear()
        ' XX_01 ticks no row, so only two rows are numbered, in the order given: 金额 (WJ1_I01)
        ' first, then 标题 (WJ1_C01).
        oCheck.z_CheckSet({"WJ1_I01", "XX_01", "WJ1_C01"})
        Assert.Equal({"金额", "标题"}, oCheck.z_CheckedSxmc)
        ' The same two fields in reverse order compare unequal.
        Assert.False(oCheck.z_CheckedCompare({"WJ1_C01", "WJ1_I01"}))

        ' A click on 金额's number without an edit, then 日期 ticked: it comes last, the others keep theirs.
        Raise(oGrid, "OnCellContentClick", New DataGridViewCellEventArgs(2, 1))
        Tick(oGrid, 2)
        Assert.Equal({"WJ1_I01", "WJ1_C01", "WJ1_T01"}, oCheck.z_CheckedZdmc)
        ' Letters or a negative number typed as a number take the row out, as 0 does.
        Raise(oGrid, "OnCellContentClick", New DataGridViewCellEventArgs(2, 1))
        oGrid.Rows(1).Cells("ColSx").Value = "abc"
        Raise(oGrid, "OnCellContentClick", New DataGridViewCellEventArgs(2, 0))
        oGrid.Rows(0).Cells("ColSx").Value = "-1"
        Assert.Equal({"WJ1_T01"}, oCheck.z_CheckedZdmc)
        ' With rows 0 and 1 taken out, 日期 goes from 3 to 1: the remaining numbers close up, and
        ' the rows taken out read back as 0.
        Assert.Equal({0, 0, 1}, oGrid.Rows.Cast(Of DataGridViewRow).Select(Function(o) CInt(o.Cells("ColSx").Value)))
    End Sub

    <Fact>
    Public Sub CombItemsEditInsertsAddsDeletesAndEditsAsText()
        Dim oEdit As New cjCombItemsEdit
        Host(oEdit)
        ' The returned list collects the messages that are shown, each answered with OK.
        Dim aMess As List(Of String) = AnswerMessages(DialogResult.OK)
        ' The | after 乙 is dropped from that item and brings up exactly one message;
        ' Application.DoEvents processes the pending window messages before the count is checked.
        oEdit.z_InitGetComb1("WJ1_C01", "甲" & vbCrLf & "乙|" & vbCrLf & "丙")
        Application.DoEvents()
        Assert.Single(aMess)
        Assert.Equal("甲" & vbCrLf & "乙" & vbCrLf & "丙", oEdit.z_GetComb1Items)

        Dim oComb As ComboBox = Ctl(Of ComboBox)(oEdit, "CjComboBox1")
        oComb.SelectedIndex = 1
        ' butInsert puts a new item before the selected 乙 and butAdd puts one at the end, and each
        ' typed text is kept once the box loses focus; this gives 甲 丁 乙 丙 戊, and deleting index 0
        ' then removes 甲.
        Ctl(Of Button)(oEdit, "butInsert").PerformClick()
        oComb.Text = "丁"
        Raise(oComb, "OnLostFocus", EventArgs.Empty)
        Ctl(Of Button)(oEdit, "butAdd").PerformClick()
        oComb.Text = "戊"
        Raise(oComb, "OnLostFocus", EventArgs.Empty)
        oComb.SelectedIndex = 0
        Ctl(Of Button)(oEdit, "butDel").PerformClick()
        Assert.Equal("丁" & vbCrLf & "乙" & vbCrLf & "丙" & vbCrLf & "戊", oEdit.z_GetComb1Items)

        ' The action runs when the text editor form is shown: the line break typed after y does
        ' not come back as an empty item in the result.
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
        ' No value is given, so the first list entry, 1.5, is taken.
        Assert.Equal("1.5", oNum.z_GetValue)
        Dim oComb As ComboBox = Ctl(Of ComboBox)(oNum, "CjComboBox1")
        oComb.SelectedIndex = 1
        Assert.Equal(2.25D, oNum.CjNumeric1.Value)
        oNum.z_Value("7abc")
        ' Only the leading 7 of 7abc is kept.
        Assert.Equal("7", oNum.z_GetValue)
        ' Locking hides the preset list and makes the number box read-only.
        oNum.z_IsEnable(False)
        Assert.False(oComb.Visible)
        Assert.True(oNum.CjNumeric1.ReadOnly)

        ' Loaded on a form that is not shown yet, as a host's constructor does.
        Dim oLater As New cjCombNumer_sz
        NotShownHost(oLater)
        oLater.z_Load(2, "金额", Nothing, {"1.5", "2.25"})
        Assert.Equal("1.5", oLater.z_GetValue)
    End Sub

    <Fact>
    Public Sub CombTPickRqKeepsDatesAndRefusesNonDates()
        Dim oDate As New cjCombTPick_rq
        Host(oDate)
        ' Format 1 gives the date alone; z_FormatSet(0) further down adds the time of day,
        ' 00:00:00 for a preset with no time.
        oDate.z_FormatSet(1)
        oDate.z_Load("日期", "2024-03-05", {"2020-01-02"})
        Assert.Equal("2024-03-05", oDate.z_GetValue)
        oDate.z_Value("不是日期")
        ' Text that is not a date leaves the earlier value in place.
        Assert.Equal("2024-03-05", oDate.z_GetValue)
        Ctl(Of ComboBox)(oDate, "CjComboBox1").SelectedIndex = 0
        Assert.Equal("2020-01-02", oDate.z_GetValue)
        oDate.z_FormatSet(0)
        Assert.Equal("2020-01-02 00:00:00", oDate.z_GetValue)

        ' No date given, on a form that is not shown yet: the first preset.
        Dim oLater As New cjCombTPick_rq
        NotShownHost(oLater)
        oLater.z_FormatSet(1)
        oLater.z_Load("日期", Nothing, {"2020-01-02"})
        Assert.Equal("2020-01-02", oLater.z_GetValue)
    End Sub

    <Fact>
    Public Sub CombTexZfTakesListValuesAndTreeChoices()
        Dim oTex As New cjCombTex_zf
        Host(oTex)
        oTex.z_Load(10, "分类", "丙", {"甲", "乙"})
        ' The given text is kept even though it is not one of the list entries.
        Assert.Equal("丙", oTex.z_GetValue)
        oTex.CjComboBox1.SelectedIndex = 1
        Assert.Equal("乙", oTex.z_GetValue)

        ' No text given: the first entry of the list just loaded.
        oTex.z_Load(10, "分类", Nothing, {"丙", "丁"})
        Assert.Equal("丙", oTex.z_GetValue)

        ' A list whose first entry is <ZdTreeEdit> is read as a tree by indentation: B, two spaces
        ' in, becomes A's child, and C a second root; the click below opens forTreeMult, where B
        ' and C are ticked, and the value becomes their texts joined by "; ".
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

        ' A value longer than the field is cut to the field's length, with a warning.
        oTex.z_Load2(5, Nothing)
        ' The list is taken after z_Load2, so the one message it counts comes from z_Value.
        Dim aMess As List(Of String) = AnswerMessages(DialogResult.OK)
        oTex.z_Value("abcdefg")
        Assert.Single(aMess)
        Assert.Equal("abcde", oTex.z_GetValue)

        ' Through z_Load1 on a form that is not shown yet.
        Dim oLater As New cjCombTex_zf
        NotShownHost(oLater)
        oLater.z_Load1(10, "分类", Nothing, {"戊", "己"}, "")
        Assert.Equal("戊", oLater.z_GetValue)
    End Sub
    <Fact>
    Public Sub FileAndFolderBrowsersFillTheirBoxFromTheDialog()
        Dim oFolder As New cjFolderBrowser
        ' Top 100 places the file browser below the folder browser on the shared form.
        Dim oFile As New cjFileBrowser With {.Top = 100}
        Dim oForm As Form = Host(oFolder)
        oForm.Controls.Add(oFile)
        Dim oBox As TextBox = Ctl(Of TextBox)(oFolder, "texDirectory")
        oBox.Text = zc_Dir
        Dim cChosen As String = Directory.CreateDirectory(Path.Combine(zc_Dir, "chosen")).FullName
        ' The folder to choose is set up before the button is clicked, and the box then holds its
        ' full path.
        ChooseFolder(cChosen)
        oFolder.butBrower.PerformClick()
        Assert.Equal(cChosen, oBox.Text)
        ' The box is sized to leave room for the button and 6 more pixels inside the control's
        ' width.
        Assert.Equal(oFolder.Width, oBox.Width + oFolder.butBrower.Width + 6)

        Dim cFile As String = Path.Combine(zc_Dir, "new.txt")
        ChooseFile(cFile)
        Ctl(Of Button)(oFile, "butBrower").PerformClick()
        Assert.Equal(cFile, oFile.texFile.Text)
    End Sub

    <Fact>
    Public Sub FjTextViewShowsTextPictureAndWordPreviewAndPassesButtons()
        Dim cTxt As String = Path.Combine(zc_Dir, "a.txt")
        Dim cPng As String = Path.Combine(zc_Dir, "b.png")
        Dim cDoc As String = Path.Combine(zc_Dir, "c.doc")
        File.WriteAllText(cTxt, "附件正文")
        Using oBmp As New Bitmap(1200, 900)
            oBmp.Save(cPng, Imaging.ImageFormat.Png)
        End Using
        File.WriteAllText(cDoc, "文档内容")
        Dim aFlag As New List(Of String)
        Dim oView As New cjFjTextView
        oView.zo_Deleg1 = Function(cFjName As String, nFlag As Integer) As String
                              aFlag.Add(nFlag & ":" & Path.GetFileName(cFjName))
                              If nFlag = 6 Then Return New claExtractTex().ExtractTex(cFjName)
                              If nFlag = 5 AndAlso cFjName.EndsWith(".doc") Then
                                  Dim cRtf As String = cFjName & ".rtf"
                                  Assert.Equal("", New claExtractTex().z_WordToRtf(cFjName, cRtf))
                                  Return cRtf
                              End If
                              Return cFjName
                          End Function
        Host(oView)
        oView.z_Load()
        ' Three file names, one per line, are passed, and z_init returns 3.
        Assert.Equal(3, oView.z_init(cTxt & vbCrLf & cPng & vbCrLf & cDoc, Nothing, Enums.XxkPurpose.一般资料))
        Dim oText As RichTextBox = Ctl(Of RichTextBox)(oView, "RichTextBox1")
        Dim oPict As PictureBox = Ctl(Of PictureBox)(oView, "PictureBox1")
        ' The first file, a.txt, is shown as text through flag 6.
        Assert.Equal("附件正文", oText.Text.Trim)

        Dim oNex As Button = Ctl(Of Button)(oView, "butNex")
        oNex.PerformClick()
        ' The picture is shown in the picture box and zoomed to fit.
        Assert.True(oPict.Visible)
        Assert.NotNull(oPict.Image)
        Assert.Equal(PictureBoxSizeMode.Zoom, oPict.SizeMode)
        oNex.PerformClick()
        ' c.doc is the last of the three files, so butNex is disabled; its text reaches the box
        ' through the .rtf copy.
        Assert.False(oNex.Enabled)
        Assert.Equal("文档内容", oText.Text.Trim)
        ' Switching to text preview fetches c.doc again with flag 6, and the extracted text is the
        ' same.
        Raise(Ctl(Of RadioButton)(oView, "radYl_txt"), "OnClick", EventArgs.Empty)
        Assert.Equal("文档内容", oText.Text.Trim)

        oView.butMax.PerformClick()
        oView.butMax.PerformClick()
        oView.butFjMana.PerformClick()
        ' The last three entries, 1:, 0: and 7:, come from the two butMax clicks and the butFjMana
        ' click, each with an empty name.
        Assert.Equal({"6:a.txt", "5:b.png", "5:c.doc", "6:c.doc", "1:", "0:", "7:"}, aFlag)
        Assert.NotNull(oView.butMax.Image)
        claExtractTex.ReleaseApp(Nothing, Enums.FileType.tpWord)
    End Sub

    <Fact>
    Public Sub NumerButSumsTheSiblingFieldsMarkedAutomatic()
        Dim oPanel As New Panel With {.Width = 700, .Height = 300}
        Host(oPanel)
        Dim nTop As Integer = 0
        For Each cName As String In {"WJ1_I01", "WJ1_I02", "WJ1_I04"}
            Dim oField As New cjCombNumer_sz With {.Name = cName, .Top = nTop}
            oPanel.Controls.Add(oField)
            ' nTop \ 30 + 2 gives the values 2, 3 and 4 to WJ1_I01, WJ1_I02 and WJ1_I04.
            oField.z_Load(0, cName, (nTop \ 30 + 2).ToString, Nothing)
            nTop += 30
        Next
        Dim oSum As New cjNumerBut With {.Name = "WJ1_I03", .Top = nTop}
        oPanel.Controls.Add(oSum)
        oSum.z_Load(0, "合计", "0")
        ' The sum button stays hidden while none of its sibling fields is marked automatic.
        Assert.False(oSum.z_ButtVisi)

        modGlobal.shaAutoValueSx("WJ1_I01") = enuAutoValueSx.自动计算
        modGlobal.shaAutoValueSx("WJ1_I02") = enuAutoValueSx.自动计算
        ' Marking fields in shaAutoValueSx shows the button.
        Assert.True(oSum.z_ButtVisi)
        Dim aMess As List(Of String) = AnswerMessages(DialogResult.Yes)
        ' The click asks one question, answered Yes; only WJ1_I01 and WJ1_I02 are marked, so the
        ' sum is 2 + 3 = 5, and WJ1_I04's 4 is left out.
        oSum.CjButton1.PerformClick()
        Assert.Single(aMess)
        Assert.Equal("5", oSum.z_GetValue)

        ' A host locks its fields through claWjsxCtrl.
        CType(oSum, claWjsxCtrl).z_IsEnable(False)
        Assert.True(oSum.CjNumeric1.ReadOnly)
        Assert.False(oSum.CjButton1.Enabled)
    End Sub

    <Fact>
    Public Sub PageOperOffersThePagesAndCallsTheHostWithTheChosenOne()
        Dim aPage As New List(Of String)
        Dim oPage As New cjPageOper
        oPage.zo_Deleg1 = Sub(nPageNu As Integer, nPageRecCount As Integer) aPage.Add(nPageNu & "/" & nPageRecCount)
        Dim oForm As Form = Host(oPage)
        ' 45 records at 20 a page need 3 pages, the last holding 5.
        oPage.z_Load(45, 20, oForm)
        Dim oSele As ComboBox = Ctl(Of ComboBox)(oPage, "comPageSele")
        Assert.Equal({1, 2, 3}, oSele.Items.Cast(Of Integer))
        Dim oPre As Button = Ctl(Of Button)(oPage, "butPre")
        Dim oNex As Button = Ctl(Of Button)(oPage, "butNex")
        Assert.False(oPre.Enabled)
        oNex.PerformClick()
        oNex.PerformClick()
        Assert.False(oNex.Enabled)
        oPre.PerformClick()
        ' Only the three clicks reach the delegate, each with the new page and 20 records a page;
        ' z_Load adds no entry.
        Assert.Equal({"2/20", "3/20", "2/20"}, aPage)
        oPage.z_Load(40, 20, oForm)
        ' 40 divides evenly by 20, so there are 2 pages and no empty third one.
        Assert.Equal(2, oSele.Items.Count)
    End Sub

    <Fact>
    Public Sub SConditionLoadsEachKindOfConditionAndWritesItBack()
        Dim oCondi As New DataTable
        oCondi.Columns.Add("jszd", GetType(String))
        oCondi.Columns.Add("jsgx", GetType(Integer))
        oCondi.Columns.Add("jsnr1", GetType(String))
        oCondi.Columns.Add("jsnr2", GetType(String))
        oCondi.Rows.Add("", 11, "全文", "False")
        oCondi.Rows.Add("", 3, "字段", "False")
        oCondi.Rows.Add("RQSJ", 0, "2024-05", "True")
        oCondi.Rows.Add("WJDJ", 6, "内部", "机密")
        oCondi.Rows.Add("WJ1_I01", 6, "3", "8")
        oCondi.Rows.Add("WJ1_T01", 5, "2024-01-02", "2024-03-04")
        oCondi.Rows.Add("WJ1_C01", 0, "乙", "True")
        Dim oSearch As New cjSCondition
        Host(oSearch)
        oSearch.z_New(0)
        Dim oFields As DataView = FieldView()
        ' RQSJ is added to the field list so that the 2024-05 row, which searches on RQSJ, finds
        ' its field there.
        oFields.Table.Rows.Add("录入时间", "RQSJ", 0, "")
        For Each oRowV As DataRowView In oCondi.DefaultView
            Dim aBefore() As Object = oRowV.Row.ItemArray
            oSearch.z_LoadVal(oRowV, Nothing, 1, "002", "")
            oSearch.z_FrashWjSx(oFields, "002", 4, 1, 1, "")
            ' Every item of the row is overwritten before the write-back, so the equality check
            ' shows that all four values came back out of the control.
            oRowV.Row.ItemArray = {Nothing, -1, Nothing, Nothing}
            oSearch.z_FrashSCondiRow(oRowV)
            Assert.Equal(aBefore, oRowV.Row.ItemArray)
        Next
        ' From the text field (length 20) back to full text: the text box takes 28 again.
        oSearch.CjComboBox1.SelectedIndex = 0
        Assert.Equal(28, oSearch.Controls.OfType(Of cjCombTex_zf).Single.CjTextBox1.MaxLength)
    End Sub

    <Fact>
    Public Sub ConditionPanelsFillTheirListsAndWidenForTheRangeEntry()
        Dim oNum As New cjSCondition_i
        Dim oDate As New cjSCondition_t With {.Top = 40}
        Dim oGrade As New cjSCondition_dj With {.Top = 80}
        Dim oForm As Form = Host(oNum)
        oForm.Controls.AddRange({oDate, oGrade})
        oNum.z_New()
        oDate.z_New()
        oGrade.z_New()
        ' Numbers take relation list 2 and dates list 0 of JsgxArr1, while the grade panel lists
        ' the names of the Wjdj enum.
        Assert.Equal(DataBase.JsgxArr1(2), oNum.CjComboBox1.Items.Cast(Of String))
        Assert.Equal(DataBase.JsgxArr1(0), oDate.CjComboBox1.Items.Cast(Of String))
        Assert.Equal([Enum].GetNames(GetType(Enums.Wjdj)), oGrade.combWjdj2.Items.Cast(Of String))
        For Each oPanel As UserControl In {oNum, oDate, oGrade}
            ' Late binding through CObj reaches CjComboBox1 on all three panel types, which share
            ' no declared member for it.
            Dim oComb As ComboBox = CObj(oPanel).CjComboBox1
            Dim oBox As Panel = Ctl(Of Panel)(oPanel, "CjPanel1")
            Dim nNarrow As Integer = oBox.Width
            oComb.SelectedIndex = oComb.Items.Count - 1
            ' Choosing the last relation widens the panel by more than 100 pixels, and choosing
            ' the first narrows it back to its width before.
            Assert.True(oBox.Width > nNarrow + 100)
            oComb.SelectedIndex = 0
            Assert.Equal(nNarrow, oBox.Width)
        Next
        ' The date panel's value is today's date, with an empty second entry.
        Assert.Equal({Today.ToString("yyyy-MM-dd"), ""}, oDate.z_GetValue)
    End Sub

    <Fact>
    Public Sub TreeItemsEditReadsIndentedTextAddsDeletesAndTicks()
        Dim cTree As String = "A" & vbCrLf & "  B" & vbCrLf & "    C" & vbCrLf & "D"
        Dim oTree As New cjTreeItemsEdit
        Host(oTree)
        oTree.z_New("", 0)
        ' Each two spaces of indentation is one level deeper: B is A's child, C is B's child, and
        ' D is a second root.
        oTree.z_InitTree(cTree)
        Assert.Equal(cTree, oTree.z_GetTreeItems)

        Dim oView As TreeView = Ctl(Of TreeView)(oTree, "TreeView1")
        oView.SelectedNode = oView.Nodes(0).Nodes(0)
        ' With B selected, butAdd_2 adds a child under B, after C, and the new node becomes the
        ' selection.
        Ctl(Of Button)(oTree, "butAdd_2").PerformClick()
        Assert.Equal("B", oView.SelectedNode.Parent.Text)
        Assert.Equal("Fl010102", oView.SelectedNode.Name)
        oView.SelectedNode = oView.Nodes(1)
        AnswerMessages(DialogResult.Yes)
        Ctl(Of Button)(oTree, "butDelete").PerformClick()
        ' After D is deleted, the new node is listed as 新增节点, four spaces in, like C.
        Assert.Equal("A" & vbCrLf & "  B" & vbCrLf & "    C" & vbCrLf & "    新增节点", oTree.z_GetTreeItems)

        modMsgBox.zo_TsbhTable = TipTable()
        ' The tip shown before the text editor opens is closed as soon as it appears.
        WhenShown(Of forMsgBox)(Sub(oTip) oTip.Close())
        WhenShown(Of forTxtEdit)(Sub(oTxt)
                                     ' The line break typed after Y does not come back in the
                                     ' result.
                                     oTxt.TexStrEdit.Text = "X" & vbCrLf & "  Y" & vbCrLf
                                     oTxt.z_close(1)
                                 End Sub)
        Ctl(Of Button)(oTree, "butTxtEdit").PerformClick()
        Assert.Equal("X" & vbCrLf & "  Y", oTree.z_GetTreeItems)

        Dim oTick As New cjTreeItemsEdit
        Host(oTick)
        ' Built with 1 as the second argument, the tree is ticked rather than edited, and
        ' z_GetChecked_jh joins the ticked nodes' texts with "; ".
        oTick.z_New("", 1)
        oTick.z_InitTree(cTree)
        Dim oTickView As TreeView = Ctl(Of TreeView)(oTick, "TreeView1")
        oTickView.Nodes(0).Nodes(0).Checked = True
        oTickView.Nodes(1).Checked = True
        Assert.Equal("B; D", oTick.z_GetChecked_jh)
    End Sub

    <Fact>
    Public Sub WjdjOffersTheAllowedGrades()
        Dim oWjdj As New cjWjdj
        Host(oWjdj)
        oWjdj.z_Load(1, 1)
        ' z_Load(1, 1) lists the two grades 公开 and 内部 and leaves the control visible.
        Assert.Equal({"公开", "内部"}, oWjdj.CjComboBox1.Items.Cast(Of String))
        Assert.True(oWjdj.Visible)
        oWjdj.z_Load(0, 1)
        ' With 0 as the first argument, the control hides itself.
        Assert.False(oWjdj.Visible)
    End Sub
End Class
