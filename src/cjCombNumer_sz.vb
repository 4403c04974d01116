' Adds a caption to the numeric selector inherited from cjCombNumeric; z_Load sets the label, then
' passes the length, value and array to z_New.
Imports System.Windows.Forms
Imports dllEvrerel_cj.modGlobal
Public Class cjCombNumer_sz
    Inherits cjCombNumeric

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        Me.InitializeComponent()

    End Sub
    '加载数字控制选择器
    Public Sub z_Load(ByVal nSxcd As Integer, ByVal cLabelTex As String, ByVal cValue As String, ByVal aArri As Array)

        Me.CjLabel1.Text = cLabelTex

        z_New(nSxcd, cValue, aArri)
    End Sub
End Class
