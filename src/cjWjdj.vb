''' <summary>
''' Fills CjComboBox1 with the leading names of the Wjdj enumeration and shows the control only when
''' both arguments to z_Load are positive.
''' </summary>
Public Class cjWjdj

    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub
    Public Sub z_Load(ByVal nWjdjAllow As Integer, ByVal nWjdjCount As Integer)
        Me.CjComboBox1.Items.Clear()
        If nWjdjCount <= 0 Then
            Me.Visible = False : Exit Sub
        End If
        If nWjdjAllow <= 0 Then
            Me.Visible = False : Exit Sub
        End If

        Dim arrWjdj() As String
        arrWjdj = [Enum].GetNames(GetType(dllEvrerel_cj.Enums.Wjdj))
        ' nWjdjAllow is the last index offered, so 2 adds the first three names; any value
        ' reaching the last index adds them all.
        If nWjdjAllow >= arrWjdj.Length - 1 Then
            Me.CjComboBox1.Items.AddRange(arrWjdj)
        Else
            For iii As Integer = 0 To nWjdjAllow
                Me.CjComboBox1.Items.Add(arrWjdj(iii))
            Next
        End If
        Me.Visible = True
        Me.CjComboBox1.SelectedIndex = 0
    End Sub

End Class
