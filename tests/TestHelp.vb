Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: a fresh data folder as the host sets it, a host form, and ways to work the
''' controls and the modal windows as a user would.
''' </summary>
Public Module TestHelp

    ''' <summary>
    ''' A new empty folder, set as the host's data folder.
    ''' </summary>
    Public Function NewDataFolder() As String
        Dim cDir As String = Path.Combine(Path.GetTempPath(), "cj2test_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(cDir)
        modGlobal.shaDataConllPath = cDir
        Return cDir
    End Function

    ''' <summary>
    ''' A form that hosts a control, shown modeless, with the focus on a box of the host's own.
    ''' </summary>
    Public Function HostForm(ByVal oCtrl As Control) As Form
        Dim oForm As New Form With {.Width = 800, .Height = 600}
        Dim oHostBox As New TextBox With {.Top = 560}
        oForm.Controls.Add(oHostBox)
        oForm.Controls.Add(oCtrl)
        oForm.Show()
        oHostBox.Focus()
        Application.DoEvents()
        Return oForm
    End Function

    ''' <summary>
    ''' The child control of that name, at any depth.
    ''' </summary>
    Public Function Ctl(Of T As Control)(ByVal oParent As Control, ByVal cName As String) As T
        Return CType(oParent.Controls.Find(cName, True)(0), T)
    End Function

    ''' <summary>
    ''' Raises a control's event as user input does, through its protected On... method.
    ''' </summary>
    Public Sub Raise(ByVal oTarget As Object, ByVal cMethod As String, ByVal oArgs As EventArgs)
        oTarget.GetType.GetMethod(cMethod, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public, _
            Nothing, {oArgs.GetType}, Nothing).Invoke(oTarget, {oArgs})
    End Sub

    Private ReadOnly zo_Timers As New List(Of Timer)

    ''' <summary>
    ''' Stops every watcher that WhenShown and AnswerMessages started.
    ''' </summary>
    Public Sub StopWatching()
        For Each oTimer As Timer In zo_Timers
            oTimer.Dispose()
        Next
        zo_Timers.Clear()
    End Sub

    Private Sub Watch(ByVal oTick As Action)
        Dim oTimer As New Timer With {.Interval = 50}
        AddHandler oTimer.Tick, Sub() oTick()
        zo_Timers.Add(oTimer)
        oTimer.Start()
    End Sub

    ''' <summary>
    ''' Works each window of type T that opens from now on (a modal one included) with oAction,
    ''' and collects the texts of the windows it saw.
    ''' </summary>
    Public Function WhenShown(Of T As Form)(ByVal oAction As Action(Of T)) As List(Of String)
        Dim aText As New List(Of String)
        Dim oSeen As New List(Of Form)
        Watch(Sub()
                  For Each oForm As Form In Application.OpenForms
                      If TypeOf oForm Is T AndAlso Not oSeen.Contains(oForm) AndAlso (InModalLoop(oForm) OrElse Not oForm.Modal) Then
                          oSeen.Add(oForm)
                          aText.Add(AllText(oForm))
                          oAction(CType(oForm, T))
                          Exit For
                      End If
                  Next
              End Sub)
        Return aText
    End Function

    ''' <summary>
    ''' Answers each message box from now on with enAnswer, and collects their texts.
    ''' </summary>
    Public Function AnswerMessages(ByVal enAnswer As DialogResult) As List(Of String)
        Dim aText As New List(Of String)
        WhenShown(Of Form)(Sub(oForm)
                               If oForm.GetType.Name.Contains("MessageBox") Then
                                   aText.Add(AllText(oForm))
                                   oForm.DialogResult = enAnswer
                               End If
                           End Sub)
        Return aText
    End Function

    ''' <summary>
    ''' A shown window whose modal loop runs: every other window is disabled by then.
    ''' </summary>
    Private Function InModalLoop(ByVal oForm As Form) As Boolean
        If Not (oForm.Visible AndAlso oForm.IsHandleCreated) Then Return False
        For Each oOther As Form In Application.OpenForms
            If oOther IsNot oForm AndAlso oOther.Visible AndAlso oOther.Enabled AndAlso oOther.OwnedForms.Length = 0 Then Return False
        Next
        Return True
    End Function

    Private Function AllText(ByVal oCtrl As Control) As String
        Dim cText As String = oCtrl.Text
        For Each oChild As Control In oCtrl.Controls
            cText &= vbLf & AllText(oChild)
        Next
        Return cText
    End Function

    ''' <summary>
    ''' Field definitions as the host's field view holds them.
    ''' </summary>
    Public Function FieldView() As DataView
        Dim oTable As New DataTable("WJ1B")
        oTable.Columns.Add("sx_mc", GetType(String))
        oTable.Columns.Add("sx_zd", GetType(String))
        oTable.Columns.Add("sx_cd", GetType(Integer))
        oTable.Columns.Add("sx_bz", GetType(String))
        oTable.Rows.Add("标题", "WJ1_C01", 20, "甲" & vbCrLf & "乙")
        oTable.Rows.Add("金额", "WJ1_I01", 2, "")
        oTable.Rows.Add("日期", "WJ1_T01", 0, "")
        Return oTable.DefaultView
    End Function

    ''' <summary>
    ''' The host's table of tips switched off ("don't show again").
    ''' </summary>
    Public Function TipTable() As DataTable
        Dim oTable As New DataTable("WJTSXX")
        oTable.Columns.Add("TSBH", GetType(Integer))
        oTable.Columns.Add("TSCHK2", GetType(Boolean))
        Return oTable
    End Function

    ''' <summary>
    ''' Answers the next open or save file dialog with that file, as a user types it and clicks Open or Save.
    ''' </summary>
    Public Sub ChooseFile(ByVal cFile As String)
        Dim lDone As Boolean = False
        WhenShown(Of Form)(Sub(oDialog)
                               If lDone OrElse Not oDialog.GetType.Name = "DialogForm" Then Return
                               lDone = True
                               Dim oLabel As Label = oDialog.Controls.OfType(Of Label).First(Function(o) o.Text = "File name:")
                               oDialog.Controls.OfType(Of ComboBox).OrderBy(Function(o) Math.Abs(o.Top - oLabel.Top)).First.Text = cFile
                               oDialog.Controls.OfType(Of Button).First(Function(o) o.Text = "Open" OrElse o.Text = "Save").PerformClick()
                           End Sub)
    End Sub

    ''' <summary>
    ''' Answers the next folder dialog with that folder, as a user opens My Computer, then the disk
    ''' and each folder of the path in the dialog's tree, selects the last and clicks OK.
    ''' </summary>
    Public Sub ChooseFolder(ByVal cDir As String)
        Dim lDone As Boolean = False
        WhenShown(Of Form)(Sub(oDialog)
                               If lDone OrElse Not oDialog.Controls.OfType(Of Button).Any(Function(o) o.Text = "Make New Folder") Then Return
                               lDone = True
                               Dim oTree As TreeView = oDialog.Controls.OfType(Of TreeView).Single
                               Dim oNode As TreeNode = oTree.Nodes(0).Nodes.Cast(Of TreeNode).First(Function(o) o.Text = "My Computer")
                               oNode.Expand()
                               oNode = oNode.Nodes(0)
                               For Each cPart As String In cDir.Split({"/"c}, StringSplitOptions.RemoveEmptyEntries)
                                   oNode.Expand()
                                   oNode = oNode.Nodes.Cast(Of TreeNode).First(Function(o) o.Text = cPart)
                               Next
                               oTree.SelectedNode = oNode
                               oDialog.Controls.OfType(Of Button).First(Function(o) o.Text = "OK").PerformClick()
                           End Sub)
    End Sub
End Module
