' A text box with a browse button for choosing a file path. The button opens a dialog seeded from
' the typed path, applies the public filter and default extension when they are set, and writes
' the chosen name back only on OK.
Imports dllEvrerel_cj
Imports System.IO
Imports System.Windows.Forms

Public Class cjFileBrowser
    Public zl_IsOpenFile As Boolean = False
    Public zc_Filter As String = ""
    Public zc_DefaultExt As String = ""
    Private Sub cjFileBrowser_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        cjFileBrowser_SizeChanged(New Object, New EventArgs)
    End Sub

    Private Sub butBrower_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butBrower.Click
        Dim cPath As String
        Dim cDir As String
        Dim dia As FileDialog
        dia = New OpenFileDialog
        If zl_IsOpenFile Then
            CType(dia, OpenFileDialog).Multiselect = False
        Else
            ' With zl_IsOpenFile False, the dialog also accepts names of files that do not exist
            ' yet.
            dia.CheckFileExists = False
        End If

        cPath = texFile.Text.Trim
        If cPath.Length > 0 AndAlso cPath.IndexOfAny(Path.GetInvalidPathChars) < 0 Then
            cDir = Path.GetDirectoryName(cPath)
            ' The typed path seeds the dialog only if it is a legal path and its folder exists.
            If Directory.Exists(cDir) Then
                dia.FileName = cPath
                dia.InitialDirectory = cDir
            End If
        End If
        If zc_Filter <> "" Then
            dia.Filter = zc_Filter
        End If
        If zc_DefaultExt <> "" Then
            dia.DefaultExt = zc_DefaultExt
        End If
        If dia.ShowDialog = DialogResult.OK Then
            texFile.Text = dia.FileName
        End If
    End Sub

    Private Sub cjFileBrowser_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' The box takes the width left after the button and 6 pixels of gap, and the button sits 5
        ' pixels right of the box: width 300, box left 0, button 75 gives box 219, button left
        ' 224.
        texFile.Width = Me.Width - (texFile.Left + butBrower.Width + 6)
        butBrower.Left = texFile.Left + texFile.Width + 5
    End Sub
End Class
