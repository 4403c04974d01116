''' <summary>
''' Message dialog: the constructor fills in the caption, title, body text and note. It collapses
''' the title or note panel when that text is empty, and shows one to three buttons labelled from
''' the caller's array. Each button click stores its own code in zn_ButClickNum and closes the form.
''' butRetry is kept placed against the bottom splitter on load, on resize and when the form is
''' shown.
''' </summary>
Public Class forCommMess2
    Inherits dllEvrerel_cj2.for_Mod1

    ''' <summary>
    ''' Button code: 1 cancel, 2 confirm, 3 retry. It stays 0 if the form closes without a button
    ''' click.
    ''' </summary>
    Public zn_ButClickNum As Integer = 0

    Public Sub New(ByVal cWinName As String, ByVal cTitle As String, ByVal cText As String, ByVal cNote As String, ByVal aButName() As String)
        InitializeComponent()

        '如果窗口标题为零，按照目前的意义，认为不可能用这种方法进入，先这样写着
        If cWinName Is Nothing OrElse cWinName = "" Then
        Else
            Me.Text = cWinName
        End If

        If cTitle Is Nothing OrElse cTitle = "" Then
            ' Collapsing Panel1 lets the body take the space the empty title would use.
            SplitContainer1.Panel1Collapsed = True
        Else
            LabTitle.Text = cTitle
        End If

        '各注为空值时，折叠所有窗
        If cNote Is Nothing OrElse cNote = "" Then
            SplitContainer2.Panel2Collapsed = True
        Else
            labNote.Text = cNote
        End If

        CjEditBox1.Text = cText

        '按钮选择
        butCancel.Text = aButName(0)
        ' aButName needs at least one element, since element 0 is read unconditionally. One name
        ' hides retry and confirm, two hide only retry, and three or more show all buttons with
        ' extra names ignored. For example, {"Close","OK"} labels cancel "Close" and confirm "OK".
        If aButName.Length = 1 Then
            butRetry.Visible = False
            butConfirm.Visible = False
        ElseIf aButName.Length = 2 Then
            butRetry.Visible = False
            butConfirm.Text = aButName(1)
        Else
            butConfirm.Text = aButName(1)
            butRetry.Text = aButName(2)
        End If

    End Sub

    Private Sub forCommMess2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        z_Location()
    End Sub

    Private Sub z_Location()
        ' Puts butRetry 1 pixel left of the bottom splitter, e.g. 402 - 75 - 1 = 326. This runs on
        ' every resize, and again when shown (Mono sets the distance only when it lays the splitter
        ' out, after Load), so the button follows the splitter.
        butRetry.Left = SpliBottom.SplitterDistance - butRetry.Width - 1
    End Sub

    Private Sub forCommMess2_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged, Me.Shown
        z_Location()
    End Sub

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        zn_ButClickNum = 1
        Me.Close()
    End Sub

    Private Sub butConfirm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butConfirm.Click
        zn_ButClickNum = 2
        Me.Close()
    End Sub

    Private Sub butRetry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRetry.Click
        zn_ButClickNum = 3
        Me.Close()
    End Sub

End Class
