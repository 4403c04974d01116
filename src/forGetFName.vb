' Lets the user choose where output files go. With one file name, the target box holds a full path
' in the OutPut folder under shaDataConllPath, and the note box is hidden. With several names, it
' holds only that folder, and the note lists the files. Whether the note box is visible tells the
' later handlers which mode is active. Browsing swaps only the folder, and confirming closes the
' form only once FNameOk accepts the path.
Imports dllEvrerel_cj
Imports dllCommon_cj
Imports System.IO
Imports System.Windows.Forms

Imports dllEvrerel_cj.modGlobal
Public Class forGetFName

    Public Sub New(ByVal aFNames As String(), ByVal cTitle As String)
        InitializeComponent()
        If aFNames Is Nothing OrElse aFNames.Length = 0 Then
            MessageBox.Show("参数错误！", "forGetFName", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' The form still opens, but its title and target box keep their designer values.
            Exit Sub
        End If

        Me.Text = cTitle
        Dim cPathD As String = shaDataConllPath & "\OutPut"
        If aFNames.Length = 1 Then
            Me.texTarget.Text = cPathD & "\" & aFNames(0)
            z_FormReSet()
        Else
            Me.texTarget.Text = cPathD
            Me.labTarget.Text = "目标路径"

            ediNote.Text = "输出文件：" & vbCrLf & namArrays.ArrToStr(aFNames, False)
        End If
    End Sub

    Private Sub forGetFName_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub
    Private Sub z_FormReSet()
        Dim nTmp As Integer = Me.ediNote.Height
        Me.ediNote.Visible = False
        ' Hiding the note box alone would leave a blank gap, so the form loses exactly that box's
        ' height.
        Me.Height = Me.Height - nTmp
    End Sub
    Private Sub butBrowser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butBrowser.Click
        Dim cFName, cPath As String
        If Me.ediNote.Visible Then
            cPath = Me.texTarget.Text.Trim()
            cFName = ""
        Else
            Try
                cPath = Path.GetDirectoryName(Me.texTarget.Text.Trim())
                cFName = Path.GetFileName(Me.texTarget.Text.Trim())
            Catch ex As ArgumentException
                ' An empty or illegal path: the dialog opens at its own default.
            End Try
        End If
        Dim dlgFolder As New FolderBrowserDialog
        ' Directory.Exists returns False for Nothing or an empty path, so the dialog then starts
        ' at its default.
        If Directory.Exists(cPath) Then
            dlgFolder.SelectedPath = cPath
        End If
        If dlgFolder.ShowDialog() = DialogResult.OK Then
            If Me.ediNote.Visible Then
                Me.texTarget.Text = dlgFolder.SelectedPath
            Else
                Me.texTarget.Text = dlgFolder.SelectedPath & "\" & cFName
            End If
        End If
    End Sub
    Private Sub butConfirm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butConfirm.Click
        ' If FNameOk rejects the trimmed path, the form stays open so the user can correct it.
        If namFiles.FNameOk(Me.texTarget.Text.Trim(), 1, True) Then
            Me.z_close(1)
        End If
    End Sub
End Class
