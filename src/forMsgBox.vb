''' <summary>
''' Shows the given message text, and enables the second checkbox only when lCheck2Enab is True.
''' </summary>
Public Class forMsgBox
    Public Sub New(ByVal cTsxx As String, ByVal lCheck2Enab As Boolean)

        InitializeComponent()
        CjEditBox1.Text = cTsxx
        Me.checTsSet2.Enabled = lCheck2Enab
    End Sub

    Private Sub forMsgBox_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
