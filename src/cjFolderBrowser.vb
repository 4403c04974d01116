''' <summary>
''' Lets the user type or pick a directory: the button opens a folder dialog, starting at the typed
''' path if it exists, and writes the chosen folder back to the text box.
''' </summary>
Public Class cjFolderBrowser

    Private Sub butBrower_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butBrower.Click
        Dim oFolder As New FolderBrowserDialog
        Dim cDirectory As String

        cDirectory = texDirectory.Text.Trim
        If System.IO.Directory.Exists(cDirectory) Then
            oFolder.SelectedPath = cDirectory
        End If
        If oFolder.ShowDialog = Windows.Forms.DialogResult.OK Then
            texDirectory.Text = oFolder.SelectedPath
        End If
    End Sub

    Private Sub cjFolderBrowser_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cjFolderBrowser_SizeChanged(New Object, New EventArgs)
    End Sub

    Private Sub cjFolderBrowser_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        ' The text box takes the width the button and a 6-pixel margin leave free, and the button
        ' then sits 5 pixels after it.
        texDirectory.Width = Me.Width - (texDirectory.Left + butBrower.Width + 6)
        butBrower.Left = texDirectory.Left + texDirectory.Width + 5
    End Sub
End Class
