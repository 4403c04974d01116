''' <summary>
''' Pager bar: z_Load turns a record total and a page size into a numbered page list, then selects
''' page 1 without notifying. Later page changes, from the list or from the previous and next
''' buttons, pass through SelectedIndexChanged. That handler resets button enabling and calls
''' zo_Deleg1 with the page number and page size, so the owner must assign zo_Deleg1 before the user
''' pages.
''' </summary>
Public Class cjPageOper
    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
    End Sub
    ''' <summary>
    ''' zn_PageRecCount keeps the page size handed to the delegate; zl_PageChanged, when set, makes
    ''' the next selection change skip the delegate once.
    ''' </summary>
    Private zn_PageRecCount, zl_PageChanged
    Private zo_PareForm As Form
    '当页码比较发生改变时，调用委托类Deleg1
    Public Delegate Sub Delegate1(ByVal nPageNu As Integer, ByVal nPageRecCount As Integer)
    Public zo_Deleg1 As Delegate1

    Private Sub cjPageOper_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub
    Private Sub z_Deleg1(ByVal oDeleg1 As Delegate1, ByVal nPageNu As Integer, ByVal nPageRecCount As Integer)
        oDeleg1.Invoke(nPageNu, nPageRecCount)
    End Sub
    Public Sub z_SmallSize()
        Me.labNote.Visible = False
        Panel1.Left = labNote.Left
        Me.Width = Me.Width - labNote.Width
    End Sub
    Public Sub z_Load(ByVal nAllRecCount As Integer, ByVal nPageRecCount As Integer, ByVal oPareForm As Form)
        Dim nPageNu, nDestRem As Integer

        Me.zn_PageRecCount = nPageRecCount
        Me.zo_PareForm = oPareForm
        ' Page count is the ceiling of total over page size, at least 1: 25 records at 10 per page
        ' leave remainder 5, so Int(2.5)+1 gives 3 pages, and 0 records give 1 page. nPageRecCount
        ' must not be 0, as DivRem divides by it.
        Math.DivRem(nAllRecCount, nPageRecCount, nDestRem)
        If nAllRecCount <= nPageRecCount Then
            nPageNu = 1
        ElseIf nDestRem = 0 Then
            nPageNu = Int(nAllRecCount / nPageRecCount)
        Else
            nPageNu = Int(nAllRecCount / nPageRecCount) + 1
        End If
        If Me.labNote.Visible Then
            Me.labNote.Text = "每页 " & nPageRecCount.ToString & " 行，共计 " & nAllRecCount.ToString & " 行，"
            Me.Panel1.Left = Me.labNote.Left + Me.labNote.Width + 1
            If Me.Width < Me.Panel1.Left + Me.Panel1.Width + 3 Then
                Me.Width = Me.Panel1.Left + Me.Panel1.Width + 3
            End If
        End If
        Me.comPageSele.Items.Clear()
        For i As Integer = 0 To nPageNu - 1
            Me.comPageSele.Items.Add(i + 1)
        Next
        z_PageFrash(1)
    End Sub
    Private Sub z_PageFrash(ByVal nPageNu As Integer)

        ' The flag is set first, so the SelectedIndexChanged raised by this assignment counts as
        ' internal and does not call the delegate.
        Me.zl_PageChanged = True
        Me.comPageSele.SelectedIndex = nPageNu - 1
    End Sub
    Private Sub z_ButEnableSet()
        If Me.comPageSele.SelectedIndex < 0 OrElse Me.comPageSele.Items.Count = 1 Then
            butPre.Enabled = False
            butNex.Enabled = False
        ElseIf Me.comPageSele.SelectedIndex = 0 Then
            butPre.Enabled = False
            butNex.Enabled = True
        ElseIf Me.comPageSele.SelectedIndex = Me.comPageSele.Items.Count - 1 Then
            butPre.Enabled = True
            butNex.Enabled = False
        Else
            butPre.Enabled = True
            butNex.Enabled = True
        End If
    End Sub

    Private Sub comPageSele_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comPageSele.SelectedIndexChanged
        z_ButEnableSet()
        If zl_PageChanged Then
            zl_PageChanged = False
        Else
            z_Deleg1(Me.zo_Deleg1, Me.comPageSele.SelectedIndex + 1, Me.zn_PageRecCount)
        End If
    End Sub

    Private Sub butPre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPre.Click
        ' The buttons are disabled at the ends, so the index stays within the list; the change
        ' event then calls the delegate.
        Me.comPageSele.SelectedIndex -= 1
    End Sub

    Private Sub butNex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butNex.Click
        Me.comPageSele.SelectedIndex += 1
    End Sub
End Class
