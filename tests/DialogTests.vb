''' <summary>
''' The dialogs, shown modeless or worked while modal, as a user works them.
''' </summary>
Public Class DialogTests
    Implements IDisposable

    ''' <summary>
    ''' Each instance of the class gets its own empty folder, and NewDataFolder also makes it the
    ''' host's data folder. The OutPut paths that the export dialogs suggest are therefore built
    ''' under it.
    ''' </summary>
    Private ReadOnly zc_Dir As String = NewDataFolder()
    ''' <summary>
    ''' Every form a test opens is kept here so that Dispose can release it, including forms left
    ''' open when an assertion fails.
    ''' </summary>
    Private ReadOnly zo_Forms As New List(Of Form)

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The timers stop first so that no pending tick works on a form while it is being
        ' disposed.
        StopWatching()
        For Each oForm As Form In zo_Forms
            oForm.Dispose()
        Next
        ' The scale is a module-level setting that outlives the test, and one test raises it to
        ' 125, so it goes back to 100 here.
        modGlobal.shaSysSizeLarge = 100
    End Sub

    ''' <summary>
    ''' Shows the form modeless, registers it for disposal and pumps messages so its load-time code
    ''' has run before anything is asserted.
    ''' </summary>
    Private Function Shown(Of T As Form)(ByVal oForm As T) As T
        zo_Forms.Add(oForm)
        oForm.Show()
        Application.DoEvents()
        Return oForm
    End Function

    Private Shared Sub Click(ByVal oForm As Form, ByVal cButton As String)
        ' Pumping after the click lets the click's handlers and any closing they start finish
        ' before the caller checks the result.
        Ctl(Of Button)(oForm, cButton).PerformClick()
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub BaseDialogsCloseWithTheirResultAndEnlargeAtLargeScale()
        Dim oNormal As Form11 = Shown(New Form11)
        Dim oSpli As SplitContainer = Ctl(Of SplitContainer)(oNormal, "SpliForm")
        Dim nDistance As Integer = oSpli.SplitterDistance
        ' An argument of 1 closes with OK, and 0 leaves the result as something other than OK.
        oNormal.z_close(1)
        Assert.Equal(DialogResult.OK, oNormal.DialogResult)

        modGlobal.shaSysSizeLarge = 125
        Dim oLarge As Form11 = Shown(New Form11)
        ' The lower part is measured on the first form's container. At 125 the splitter is
        ' expected to move up by a quarter of it: a height of 400 with a distance of 300 gives
        ' 100, so the expected distance is 300 - 25 = 275.
        Dim nBase As Integer = oSpli.Height - nDistance
        Assert.Equal(nDistance - CInt(nBase * 0.25), Ctl(Of SplitContainer)(oLarge, "SpliForm").SplitterDistance)
        oLarge.z_close(0)
        Assert.NotEqual(DialogResult.OK, oLarge.DialogResult)

        Dim oModel1 As for_Model1 = Shown(New for_Model1)
        oModel1.z_close(1)
        Assert.Equal(DialogResult.OK, oModel1.DialogResult)
        Assert.True(Shown(New for_Model2).Visible)
    End Sub

    <Fact>
    Public Sub CommMessShowsOneButtonAndTheCheckBox()
        ' Mode 1 with a check-box text gives a single button, which is labelled 关闭, and shows the
        ' check box.
        Dim oMess As forCommMess = Shown(New forCommMess("提示", "内容", 1, "不再提示"))
        Assert.False(Ctl(Of Button)(oMess, "butCancel").Visible)
        Assert.Equal("关闭", Ctl(Of Button)(oMess, "butConfirm").Text)
        Assert.True(oMess.CjCheckBox1.Visible)
        Click(oMess, "butConfirm")
        Assert.Equal(DialogResult.OK, oMess.DialogResult)
        ' Mode 0 without a check-box text shows both buttons and hides the check box.
        Dim oTwo As forCommMess = Shown(New forCommMess("提示", "内容", 0))
        Assert.True(Ctl(Of Button)(oTwo, "butCancel").Visible)
        Assert.False(oTwo.CjCheckBox1.Visible)
    End Sub

    <Fact>
    Public Sub CommMess2ReportsWhichButtonWasClicked()
        Dim oThree As forCommMess2 = Shown(New forCommMess2("窗口", "标题", "正文", "备注", {"跳过", "覆盖", "重命名"}))
        Assert.Equal("窗口", oThree.Text)
        ' The labels go to butCancel, butConfirm and butRetry in array order.
        Assert.Equal({"跳过", "覆盖", "重命名"}, {"butCancel", "butConfirm", "butRetry"}.Select(Function(c) Ctl(Of Button)(oThree, c).Text))
        ' The third button stands beside the other two, inside the visible part of its panel.
        Dim oRetry As Button = Ctl(Of Button)(oThree, "butRetry")
        ' Requiring Right to lie between Width and the parent's width means the button starts at
        ' or after the panel's left edge and ends inside it.
        Assert.InRange(oRetry.Right, oRetry.Width, oRetry.Parent.Width)
        Click(oThree, "butRetry")
        ' zn_ButClickNum is 1-based in label order: the third label's button gives 3, and a single
        ' label sits on butCancel and gives 1.
        Assert.Equal(3, oThree.zn_ButClickNum)
        Dim oOne As forCommMess2 = Shown(New forCommMess2("", "", "正文", "", {"一"}))
        ' An empty title and an empty remark collapse the upper panel, and a single label hides
        ' butConfirm.
        Assert.True(oOne.SplitContainer1.Panel1Collapsed)
        Assert.False(Ctl(Of Button)(oOne, "butConfirm").Visible)
        Click(oOne, "butCancel")
        Assert.Equal(1, oOne.zn_ButClickNum)
    End Sub

    <Fact>
    Public Sub CommRadioRefusesNoChoiceAndReportsTheChosenIndex()
        ' An initial index of -1 leaves no choice made.
        Dim oRadio As forCommRadio = Shown(New forCommRadio({"甲", "乙", "丙"}, "选择", "", -1))
        ' The watcher starts before the click, so the warning box it raises is answered from
        ' inside its modal loop. Exactly one box is expected, and the dialog stays open.
        Dim aMess As List(Of String) = AnswerMessages(DialogResult.OK)
        Click(oRadio, "butConfirm")
        Assert.Single(aMess)
        Assert.True(oRadio.Visible)
        ' Radio_2 is expected to report index 2, so the button names follow zn_Index.
        Ctl(Of RadioButton)(oRadio, "Radio_2").Checked = True
        Click(oRadio, "butConfirm")
        Assert.Equal(2, oRadio.zn_Index)
        Assert.Equal(DialogResult.OK, oRadio.DialogResult)
    End Sub

    <Fact>
    Public Sub CommTextRefusesAnEmptyValue()
        ' A value made only of blanks counts as empty.
        Dim oText As forCommText = Shown(New forCommText("输入", "名称", "  "))
        Dim aMess As List(Of String) = AnswerMessages(DialogResult.OK)
        Click(oText, "butConfirm")
        Assert.Single(aMess)
        Assert.True(oText.Visible)
        oText.CjTextBox1.Text = "新名称"
        Click(oText, "butConfirm")
        Assert.Equal(DialogResult.OK, oText.DialogResult)
    End Sub

    <Fact>
    Public Sub GetFNameDialogsCheckTheNameBeforeClosing()
        Dim oOne As forGetFName = Shown(New forGetFName({"a.xls"}, "导出"))
        ' With one file name, the target defaults to that file in the OutPut folder under the data
        ' folder.
        Assert.Equal(zc_Dir & "\OutPut\a.xls", oOne.texTarget.Text)
        Dim aMess As List(Of String) = AnswerMessages(DialogResult.OK)
        ' A bare name with no folder is refused and the dialog stays open. The message box list
        ' stays live for the rest of the test, and its final count covers every box answered.
        oOne.texTarget.Text = "a.xls"
        Click(oOne, "butConfirm")
        Assert.True(oOne.Visible)
        oOne.texTarget.Text = zc_Dir & "\OutPut\a.xls"
        Click(oOne, "butConfirm")
        Assert.Equal(DialogResult.OK, oOne.DialogResult)
        ' An emptied box: the folder dialog still opens and its folder is taken.
        Dim oEmpty As forGetFName = Shown(New forGetFName({"a.xls"}, "导出"))
        oEmpty.texTarget.Text = ""
        ' The folder watcher must be registered before the browse click, since the folder dialog
        ' runs modal. An emptied box still ends with the chosen folder plus a trailing backslash.
        ChooseFolder(zc_Dir)
        Click(oEmpty, "butBrowser")
        Assert.Equal(zc_Dir & "\", oEmpty.texTarget.Text)

        Dim oMany As forGetFName = Shown(New forGetFName({"a.xls", "b.xls"}, "导出"))
        ' With several names, the target is only the folder, and the names are listed in ediNote.
        Assert.Equal(zc_Dir & "\OutPut", oMany.texTarget.Text)
        Assert.Contains("b.xls", Ctl(Of RichTextBox)(oMany, "ediNote").Text)

        ' A name containing "?" is refused on confirm; a plain name with an extension is then
        ' accepted.
        Dim oName As forGetFName2 = Shown(New forGetFName2("a?b", "命名"))
        Click(oName, "butConfirm")
        Assert.True(oName.Visible)
        oName.texTarget.Text = "ab.txt"
        Click(oName, "butConfirm")
        Assert.Equal(DialogResult.OK, oName.DialogResult)
        Assert.Equal(2, aMess.Count)
    End Sub

    <Fact>
    Public Sub MsgBoxTipMarkedDontShowAgainIsRememberedAndNotShownAgain()
        ' An empty tip table means no tip has been switched off yet.
        modMsgBox.zo_TsbhTable = TipTable()
        Dim nShown As Integer = 0
        WhenShown(Of forMsgBox)(Sub(oTip)
                                    nShown += 1
                                    oTip.checTsSet2.Checked = True
                                    Ctl(Of Button)(oTip, "butCancel").PerformClick()
                                End Sub)
        modMsgBox.z_ShowMsgBox(modMsgBox.zen_TsBh.题库与其它信息库的区别, "提示内容", True)
        Assert.Equal(1, nShown)
        Dim oRow As DataRow = modMsgBox.zo_TsbhTable.Rows(0)
        ' Ticking the second check box stores one row holding the tip's integer code and True.
        Assert.Equal({CObj(CInt(modMsgBox.zen_TsBh.题库与其它信息库的区别)), True}, oRow.ItemArray)
        modMsgBox.z_ShowMsgBox(modMsgBox.zen_TsBh.题库与其它信息库的区别, "提示内容", True)
        ' Pumping gives the watcher a chance to see a window; the count stays at 1 because a
        ' switched-off tip opens none.
        Application.DoEvents()
        Assert.Equal(1, nShown)
    End Sub

    <Fact>
    Public Sub NoWaitMessIsCentredOverTheForm()
        ' A manual start position keeps the given Left and Top, so the expected centre can be
        ' computed.
        Dim oBack As Form = Shown(New Form With {.Left = 100, .Top = 80, .Width = 600, .Height = 400, .StartPosition = FormStartPosition.Manual})
        ' The wait window is never shown, so its place is set when it is constructed. With a width
        ' of 600 and a wait width of 300, Left is 100 + (600 - 300) \ 2 = 250.
        Dim oWait As New forNoWaitMess("正在处理，请稍候 ...", oBack)
        zo_Forms.Add(oWait)
        Assert.Equal(oBack.Left + (oBack.Width - oWait.Width) \ 2, oWait.Left)
        Assert.Equal(oBack.Top + (oBack.Height - oWait.Height) \ 2, oWait.Top)
        oWait.z_ChangeMess("完成")
        Assert.Equal("完成", Ctl(Of Label)(oWait, "Label1").Text)
    End Sub

    <Fact>
    Public Sub PassWordFieldsUnlockOnlyOnTheOldPassword()
        ' With a stored password and mode 0, the new-password box stays locked until the
        ' old-password box holds exactly that password.
        Dim oPass As forPassWord = Shown(New forPassWord("old", "张三", 0))
        Dim oOld As TextBox = Ctl(Of TextBox)(oPass, "texOldPWord")
        Assert.False(oPass.texPassWord.Enabled)
        oOld.Text = "wrong"
        Assert.False(oPass.texPassWord.Enabled)
        oOld.Text = "old"
        Assert.True(oPass.texPassWord.Enabled)
        ' Once unlocked, the box is prefilled with the old password.
        Assert.Equal("old", oPass.texPassWord.Text)
        Assert.True(Ctl(Of Button)(oPass, "butConfirm").Enabled)
        ' An empty stored password with mode 1 leaves the box unlocked from the start and hides
        ' the user name.
        Dim oNoOld As forPassWord = Shown(New forPassWord("", "张三", 1))
        Assert.True(oNoOld.texPassWord.Enabled)
        Assert.False(oNoOld.texUserName.Visible)
    End Sub

    <Fact>
    Public Sub TreeMultKeepsItsSizeAndReturnsTheTickedEntries()
        Dim oTree As New cjTreeItemsEdit
        ' The indented "B" becomes a child of "A", so ticking only the root returns just "A".
        oTree.z_InitTree("A" & vbCrLf & "  B")
        Dim oMult As forTreeMult = Shown(New forTreeMult(oTree))
        Ctl(Of TreeView)(oMult, "TreeView1").Nodes(0).Checked = True
        Assert.Equal("A", oMult.z_GetChecked_jh)
        ' A size set before confirming is expected to be the starting size of the next instance
        ' built, even though that instance is never shown.
        oMult.Size = New Size(420, 330)
        Click(oMult, "butConfirm")
        Assert.Equal(DialogResult.OK, oMult.DialogResult)
        Dim oAgain As New forTreeMult(New cjTreeItemsEdit)
        zo_Forms.Add(oAgain)
        Assert.Equal(New Size(420, 330), oAgain.Size)
    End Sub

    <Fact>
    Public Sub TxtEditEditMenuActsOnTheTextAndSaveAsWritesIt()
        Dim oEdit As forTxtEdit = Shown(New forTxtEdit("第一行"))
        Assert.False(oEdit.zl_Changed)
        Dim oItems As ToolStripItemCollection = oEdit.TexStrEdit.zo_CMStrip.Items
        ' Select all, copy, a caret at the end and paste doubles the text, which also sets
        ' zl_Changed.
        oItems.Cast(Of ToolStripItem).First(Function(o) o.Text.StartsWith("全选")).PerformClick()
        oItems.Cast(Of ToolStripItem).First(Function(o) o.Text.StartsWith("复制")).PerformClick()
        oEdit.TexStrEdit.Select(oEdit.TexStrEdit.TextLength, 0)
        oItems.Cast(Of ToolStripItem).First(Function(o) o.Text.StartsWith("粘贴")).PerformClick()
        Assert.Equal("第一行第一行", oEdit.TexStrEdit.Text)
        Assert.True(oEdit.zl_Changed)
        ' The Edit menu opens the same context strip, which is closed again so it does not cover
        ' later steps.
        Ctl(Of MenuStrip)(oEdit, "MenuStrip1").Items("TM2Edit").PerformClick()
        Assert.True(oEdit.TexStrEdit.zo_CMStrip.Visible)
        oEdit.TexStrEdit.zo_CMStrip.Close()

        Dim cOpen As String = Path.Combine(zc_Dir, "open.txt")
        File.WriteAllText(cOpen, "文件内容")
        Dim oFileMenu As ToolStripMenuItem = CType(Ctl(Of MenuStrip)(oEdit, "MenuStrip1").Items("TM1File"), ToolStripMenuItem)
        ' Both watchers are set before the Open click: the file dialog gets the file, and any
        ' message box on the way is answered Yes.
        ChooseFile(cOpen)
        AnswerMessages(DialogResult.Yes)
        oFileMenu.DropDownItems("M1Open").PerformClick()
        Assert.Equal("文件内容", oEdit.TexStrEdit.Text)

        Dim cSave As String = Path.Combine(zc_Dir, "save.txt")
        ChooseFile(cSave)
        oFileMenu.DropDownItems("M1SaveOther").PerformClick()
        Assert.Equal("文件内容", File.ReadAllText(cSave))

        ' Cancelling an edited text asks first; answering 取消 keeps the dialog open as edited.
        Dim oModal As New forTxtEdit("原文")
        zo_Forms.Add(oModal)
        ' Earlier watchers, which answer Yes, are dropped so that only the Cancel answer applies
        ' in the modal run.
        StopWatching()
        Dim aMess As List(Of String) = AnswerMessages(DialogResult.Cancel)
        Dim aAfterCancel() As Object = Nothing
        ' This runs inside the modal loop. It edits, cancels, records the state right after the
        ' cancel, then closes with 1 so that ShowDialog returns.
        WhenShown(Of forTxtEdit)(Sub(oForm)
                                     oForm.TexStrEdit.AppendText("改")
                                     oForm.butCancel.PerformClick()
                                     aAfterCancel = {oForm.Visible, oForm.DialogResult, oForm.TexStrEdit.Text}
                                     oForm.z_close(1)
                                 End Sub)
        oModal.ShowDialog()
        Assert.Single(aMess)
        ' Answering 取消 to the question leaves the form visible, with no result and the edit kept.
        Assert.Equal({True, DialogResult.None, "原文改"}, aAfterCancel)
    End Sub
End Class
