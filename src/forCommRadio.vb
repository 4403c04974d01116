''' <summary>
''' Dialog that turns a string array into radio buttons built at runtime inside Panel1, with an
''' optional caption and prompt. Each button's name carries its array index, and nIndex preselects
''' one entry (an out-of-range value checks none). Confirm reads the checked button's index back
''' into zn_Index, refuses to close while nothing is checked, then closes through z_close(1).
''' </summary>
Public Class forCommRadio
    Inherits dllEvrerel_cj2.for_Mod1

    ''' <summary>
    ''' -1 means nothing chosen yet; only confirm sets it.
    ''' </summary>
    Public zn_Index As Integer = -1

    '入口函数，应包括所有控件名称，标签及初始 状态
    Public Sub New(ByVal aArr() As String, ByVal cTitle1 As String, ByVal cTitle2 As String, ByVal nIndex As Integer)
        InitializeComponent()

        ' An empty string leaves the designer caption or hides the label.
        If cTitle1.Length > 0 Then Me.Text = cTitle1
        If cTitle2.Length > 0 Then
            CjLabel1.Text = cTitle2
        Else
            CjLabel1.Visible = False
            ' Moves the panel up into the hidden label's place.
            Panel1.Top = CjLabel1.Top
        End If

        '记录选项数
        Dim nNumOpt As Integer = aArr.Length

        '以下几行在程序运行前就定为常量   
        Dim nLeft As Integer = 6
        Dim nTop As Integer = 6
        Dim nHei As Integer = 22

        ' Three options give 6 + 22*3 + 6 = 78.
        Panel1.Height = nTop + nHei * nNumOpt + 6

        '动态添加RADI,同时指定名称，宽度及位置
        For ni As Integer = 0 To nNumOpt - 1
            Dim o As New dllEvrerel_cj.cjRadioButton
            o.AutoSize = True
            o.Text = aArr(ni)
            o.Name = "Radio_" & ni.ToString
            o.Left = nLeft
            o.Top = nTop + ni * nHei
            Panel1.Controls.Add(o)
            If ni = nIndex Then o.Checked = True
        Next

    End Sub

    '加载窗口
    Private Sub forCommRadio_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Private Sub butConfirm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butConfirm.Click

        For Each a As dllEvrerel_cj.cjRadioButton In Panel1.Controls
            If a.Checked Then
                ' "Radio_2" leaves "2", and Val turns it into index 2.
                zn_Index = Val(a.Name.Substring("Radio_".Length))
                Exit For
            End If
        Next

        '增加必选判断函数
        If zn_Index < 0 Then
            MessageBox.Show("没有选择操作项！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        z_close(1)
    End Sub

End Class
