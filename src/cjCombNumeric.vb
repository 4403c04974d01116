''' <summary>
''' A numeric entry with an optional drop-down of preset values: a numeric box sits over a combo box
''' and the two mirror each other. Picking a list entry pushes its Val into the number. Leaving the
''' number writes it back as the combo's text. z_GetValue reads only the numeric box.
''' z_CjComboBox1Set and z_IsEnable decide whether the list is shown and then recompute the number's
''' width, so the drop-down button stays uncovered.
''' </summary>
Public Class cjCombNumeric
    Implements claWjsxCtrl

    Public zl_Enable As Boolean = False            '控件是否许可编辑

    ''' <summary>
    ''' 18 is the width left free on the right for the combo's drop-down button when the list is
    ''' shown.
    ''' </summary>
    Private zn_CtrlKdc As Integer = 18   '若含有下拉选择时数值域控件的宽度

    ''' <summary>
    ''' Whether the list is shown, as last set; the list's Visible reads False while the form is hidden.
    ''' </summary>
    Private zl_CombVisi As Boolean = False

#Region "数字量:(0),(4)自定义下拉列表及键入,【0.整数】【4.数值型】"

    ''' <summary>
    ''' Re-runs the size logic once the control loads, so widths are recomputed after layout.
    ''' </summary>
    Private Sub cjCombNumeric_Load(ByVal sender As Object, _
                                   ByVal e As System.EventArgs) Handles Me.Load
        cjCombNumeric_SizeChanged(New Object, New EventArgs())
    End Sub
    '新建【0.整数】【4.数值型】
    Public Sub z_New(ByVal nSxcd As Integer, _
                     ByVal cValue As String, ByVal aArri As Array)
        '下拉列表新建
        Me.z_New2(nSxcd, aArri)
        '初始赋值
        Me.z_Value(cValue)
    End Sub
    '新建
    Public Sub z_New2(ByVal nSxcd As Integer, _
                      ByVal aArri As Array)
        '数字域
        '下拉列表新建
        Me.z_CjComboBox1Set(aArri)
        Me.CjNumeric1.DecimalPlaces = nSxcd
    End Sub

    Private Sub cjCombNumeric_SizeChanged(ByVal sender As Object, _
                                          ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' The combo stretches to 1 pixel short of the right edge, and the numeric width is derived
        ' from it afterwards.
        Me.CjComboBox1.Width = Me.Width - Me.CjComboBox1.Left _
                                          - 1
        Me.z_NumCtrlWidth()
    End Sub

    Private Sub CjNumeric1_LostFocus(ByVal sender As Object, _
                                     ByVal e As System.EventArgs) Handles CjNumeric1.LostFocus
        Me.CjComboBox1.Text = Me.CjNumeric1.Value.ToString
    End Sub
    Private Sub CjComboBox1_SelectedValueChanged(ByVal sender As Object, _
                                     ByVal e As System.EventArgs) Handles CjComboBox1.SelectedValueChanged
        ' Val parses the leading number, so "12.5 kg" gives 12.5 and text with no leading digits
        ' gives 0.
        Me.CjNumeric1.Value = Val(Me.CjComboBox1.Text)
    End Sub
    Private Sub CjNumeric1_ValueChanged(ByVal sender As Object, _
                                        ByVal e As System.EventArgs) Handles CjNumeric1.ValueChanged

    End Sub

    '下拉列表新建
    Public Sub z_CjComboBox1Set(ByVal aArri As Array)
        Me.CjComboBox1.Items.Clear()
        ' An empty array, or a single blank entry such as " ", counts as no list, and the combo is
        ' hidden.
        If aArri Is Nothing OrElse _
           aArri.Length = 0 OrElse _
           (aArri.Length = 1 And aArri(0).ToString.Trim.Length = 0) Then
            Me.zl_CombVisi = False
        Else
            Me.CjComboBox1.Items.AddRange(aArri)
            Me.zl_CombVisi = True
        End If
        Me.CjComboBox1.Visible = Me.zl_CombVisi
        Me.z_NumCtrlWidth()
    End Sub
    Private Sub z_NumCtrlWidth()
        '数字域控件的宽度
        If Me.CjComboBox1.Visible Then
            Me.CjNumeric1.Width = Me.CjComboBox1.Width - Me.zn_CtrlKdc
        Else
            Me.CjNumeric1.Width = Me.CjComboBox1.Width
        End If
    End Sub
    '初始赋值
    Public Sub z_Value(ByVal cValue As String) Implements claWjsxCtrl.z_Value
        ' Nothing means "use the default": the first list entry when the list is shown, otherwise
        ' "", which Val turns into 0.
        If cValue Is Nothing Then
            If Me.zl_CombVisi AndAlso _
               Me.CjComboBox1.Items.Count > 0 Then
                cValue = CStr(Me.CjComboBox1.Items.Item(0))
            Else
                cValue = ""
            End If
        End If
        Me.CjNumeric1.Value = Val(cValue)
        Me.CjComboBox1.Text = cValue
    End Sub
    '取值
    Public Function z_GetValue() As String Implements claWjsxCtrl.z_GetValue
        Return Me.CjNumeric1.Value.ToString
    End Function
    '前景颜色
    Public Sub z_ForeColor(ByVal nColor As Integer) Implements claWjsxCtrl.z_ForeColor
        Me.CjNumeric1.ForeColor = Color.FromArgb(nColor)
    End Sub
    '是否允许编辑
    Public Sub z_IsEnable(ByVal lEnable As Boolean) Implements claWjsxCtrl.z_IsEnable
        Me.CjNumeric1.ReadOnly = Not lEnable
        Me.zl_Enable = lEnable
        ' The list shows only while editing is allowed and it has items, so enabling again
        ' restores it only if z_CjComboBox1Set added entries.
        If Not lEnable OrElse Me.CjComboBox1.Items.Count = 0 Then
            Me.zl_CombVisi = False
        Else
            Me.zl_CombVisi = True
        End If
        Me.CjComboBox1.Visible = Me.zl_CombVisi
        Me.z_NumCtrlWidth()
    End Sub
#End Region

End Class
