''' <summary>
''' A variant of cjCombTPicker whose z_Load sets the caption first, then hands the date text and
''' list to the inherited z_New.
''' </summary>
Public Class cjCombTPick_rq
    Inherits cjCombTPicker

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        '此调用是设计器所必需的。
        InitializeComponent()
        '在 InitializeComponent() 调用之后添加任何初始化
    End Sub

#Region "自定义下拉列表及日期选择,【8.子目录】【3.日期】"

    Public Sub z_Load(ByVal cLabelTex As String, _
                      ByVal cDateStr As String, ByVal aArri As Array)
        Me.CjLabel1.Text = cLabelTex
        Me.z_New(cDateStr, aArri)
    End Sub
#End Region

End Class
