''' <summary>
''' Shows a message dialog whose caption and body text come from the constructor arguments. A flag
''' of 1 reduces it to a single close button. The four-argument form can also reveal a checkbox
''' labelled with the given text. Confirm passes close type 1 to z_close.
''' </summary>
Public Class forCommMess
    Sub New(ByVal cTitle As String, ByVal cMess As String, ByVal nFlag As Integer, ByVal cChecMess As String)

        ' 此调用是设计器所必需的。
        InitializeComponent()
        Me.Text = cTitle
        Me.CjEditBox1.Text = cMess
        ' Any flag other than 1 keeps both buttons as the designer laid them out.
        Select Case nFlag
            Case 1
                Me.butCancel.Visible = False
                ' The lone button takes over the cancel button's left position.
                Me.butConfirm.Left = Me.butCancel.Left
                Me.butConfirm.Text = "关闭"
        End Select
        ' Nothing and an empty string both leave the checkbox hidden, so callers may pass either
        ' to omit it.
        If Not cChecMess Is Nothing Then
            If cChecMess <> "" Then
                Me.CjCheckBox1.Text = cChecMess
                Me.CjCheckBox1.Visible = True
            End If

        End If
        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub
    Sub New(ByVal cTitle As String, ByVal cMess As String, ByVal nFlag As Integer)

        ' 此调用是设计器所必需的。
        InitializeComponent()
        Me.Text = cTitle
        Me.CjEditBox1.Text = cMess
        Select Case nFlag
            Case 1
                Me.butCancel.Visible = False
                Me.butConfirm.Left = Me.butCancel.Left
                Me.butConfirm.Text = "关闭"
        End Select
        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub

    Private Sub butConfirm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butConfirm.Click
        ' Close type 1 is the value that the z_close routines in this document map to an OK dialog
        ' result.
        Me.z_close(1)
    End Sub
End Class
