''' <summary>
''' Text prompt with caption, label and starting text. Confirm rejects whitespace-only input, naming
''' the label in the message, but keeps the text untrimmed and closes through z_close(1).
''' </summary>
Public Class forCommText
    Inherits dllEvrerel_cj2.for_Mod1

    '文本录入窗，其实应该录入十六进制整数，经过超长窗改造，变为字符后，可以演变为录入任意
    Public Sub New(ByVal cTitle As String, ByVal cLabel1 As String, ByVal cText1 As String)

        ' 调用设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Me.Text = cTitle
        CjLabel1.Text = cLabel1
        CjTextBox1.Text = cText1

    End Sub

    Private Sub butConfirm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butConfirm.Click
        If CjTextBox1.Text.Trim = "" Then
            MessageBox.Show("‘" & CjLabel1.Text & "’栏不能为空值！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        z_close(1)

    End Sub

End Class
