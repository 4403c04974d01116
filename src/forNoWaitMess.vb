' Shows a small message window sized to fit its label and placed over a given form, or centred on
' the screen when no form is given. The constructor sets the text before positioning because
' centring uses the window's current size.
Imports System.Windows.Forms

Public Class forNoWaitMess
    Public Sub New(ByVal cMess As String, ByVal oBackForm As Form)
        InitializeComponent()
        z_ChangeMess(cMess)
        z_PutPosition(oBackForm)
    End Sub

    Private Sub forNoWaitMess_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    Public Sub z_ChangeMess(ByVal cMess As String)
        Me.Label1.Text = cMess
        Me.Label1.Refresh()
        ' The 6-pixel right margin goes past the label's right edge.
        Me.Width = Me.Label1.Left + Me.Label1.Width + 6
        ' Adding Label1.Top twice leaves equal space above and below the label.
        Me.Height = Me.Label1.Top + Me.Label1.Height + Me.Label1.Top
    End Sub

    Public Sub z_PutPosition(ByVal oBackForm As Form)
        If oBackForm Is Nothing Then
            Me.StartPosition = FormStartPosition.CenterScreen
        Else
            Me.StartPosition = FormStartPosition.Manual
            ' Int floors the half-difference, e.g. widths 800 and 301 give 249, so Left =
            ' oBackForm.Left + 249.
            Dim i As Integer = CInt(Int((oBackForm.Width - Me.Width) / 2))
            Me.Left = oBackForm.Left + i
            Dim ni As Integer = CInt(Int((oBackForm.Height - Me.Height) / 2))
            Me.Top = oBackForm.Top + ni
        End If

    End Sub
End Class
