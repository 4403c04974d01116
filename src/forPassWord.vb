' Password dialog that keeps the new password and user name fields locked until the stored old
' password is typed. The constructor stores the old password and user name, and nFlag 1 hides the
' user name. On load, an empty stored password unlocks the dialog at once. Confirm passes 1 to
' z_close, and Cancel just closes.
Imports System.Windows.Forms
Imports System.Drawing

Public Class forPassWord

#Region "属性"
    ''' <summary>
    ''' Old password to match; compared against the trimmed typed text.
    ''' </summary>
    Dim zc_PWord_old As String
#End Region

#Region "初始化"
    Public Sub New(ByVal cPWord_old As String, ByVal cUserName As String, ByVal nFlag As Integer)
        InitializeComponent()

        Me.zc_PWord_old = cPWord_old
        Me.texUserName.Text = cUserName
        If nFlag <> 0 Then
            Select Case nFlag
                Case 1
                    Me.labUserName.Visible = False
                    Me.texUserName.Visible = False
                Case Else
            End Select

        Else
        End If

    End Sub
#End Region

    Private Sub forPassWord_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If zc_PWord_old.Length = 0 Then
            ' With an empty stored password, the still-empty old password box matches it, so the
            ' handler is called directly to unlock the fields.
            texOldPWord_TextChanged(New Object, New EventArgs)
        End If
    End Sub

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        Me.Close()
    End Sub

    Private Sub butConfirm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butConfirm.Click
        Me.z_close(1)
    End Sub

    Private Sub texOldPWord_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles texOldPWord.TextChanged
        ' Only the typed text is trimmed, so a stored password with outer spaces never matches.
        If Me.texOldPWord.Text.Trim = Me.zc_PWord_old Then
            Me.texOldPWord.Enabled = False
            Me.butConfirm.Enabled = True
            Me.texUserName.Enabled = True
            Me.texPassWord.Enabled = True

            ' Pre-fills the new password with the old one, so confirming unchanged keeps it.
            Me.texPassWord.Text = Me.zc_PWord_old
        End If

    End Sub
End Class
