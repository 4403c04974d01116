' Shows an editable file name under the given title. Confirming closes the form with result 1 only
' when namFiles.FNameOk accepts the trimmed name, called with 0 and True.
Imports dllEvrerel_cj
Imports dllCommon_cj
Imports System.Windows.Forms

Public Class forGetFName2

    Public Sub New(ByVal cFName As String, ByVal cTitle As String)

        InitializeComponent()
        Me.Text = cTitle
        Me.texTarget.Text = cFName
    End Sub

    Private Sub forGetFName2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub butConfirm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butConfirm.Click
        If namFiles.FNameOk(Me.texTarget.Text.Trim(), 0, True) Then
            Me.z_close(1)
        End If
    End Sub
End Class
