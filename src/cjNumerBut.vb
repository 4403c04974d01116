' Numeric entry with a label that implements claWjsxCtrl, passing its value in and out as strings
' through z_Value and z_GetValue. Its button is shown only while a visible sibling whose name
' starts with WJ1_I and whose GetEnuValue is 自动计算 exists. Clicking the button offers to replace
' the value with the sum of those siblings' numbers.
Imports dllEvrerel_cj
Public Class cjNumerBut
    Implements claWjsxCtrl
    
    Public Sub z_Load(ByVal nSxcd As Integer, ByVal cLabelTex As String, ByVal cValue As String)
        Me.CjLabel1.Text = cLabelTex
        Me.CjNumeric1.DecimalPlaces = nSxcd
        z_Value(cValue)
    End Sub
    Public Sub z_Value(ByVal cValue As String) Implements claWjsxCtrl.z_Value
        If cValue Is Nothing Then
            Me.CjNumeric1.Value = 0
        Else
            ' Val reads the leading numeric part and gives 0 for text with none, so "12.5kg"
            ' becomes 12.5.
            Me.CjNumeric1.Value = Val(cValue)
        End If
    End Sub

    Public Function z_GetValue() As String Implements claWjsxCtrl.z_GetValue
        Return Me.CjNumeric1.Value.ToString.Trim
    End Function

    Public Sub z_ForeColor(ByVal nColor As Integer) Implements claWjsxCtrl.z_ForeColor
        Me.CjNumeric1.ForeColor = Color.FromArgb(nColor)
    End Sub

    Public Function z_ButtVisi() As Boolean
        Dim c As String
        Dim lVisi As Boolean

        For Each oCtrl As Object In Me.Parent.Controls
            c = oCtrl.Name
            If c.StartsWith("WJ1_I", StringComparison.CurrentCultureIgnoreCase) Then
                ' Skip this control itself, hidden siblings, and siblings whose GetEnuValue is not
                ' 自动计算; one match is enough to show the button.
                If c = Me.Name OrElse Not oCtrl.Visible OrElse GetEnuValue("", c) <> enuAutoValueSx.自动计算 Then
                    Continue For
                End If
                lVisi = True
                Exit For
            End If
        Next
        Me.CjButton1.Visible = lVisi
        Return lVisi
    End Function

    Public Sub z_IsEnable(ByVal lEnable As Boolean) Implements claWjsxCtrl.z_IsEnable
        ' Disabling makes the number read-only and the sum button unclickable.
        Me.CjNumeric1.ReadOnly = Not lEnable
        Me.CjButton1.Enabled = lEnable
    End Sub
    Private Function z_GetCtrlsValSum() As Double
        Dim c As String
        Dim nCtrlsValSum As Double

        For Each oCtrl As Object In Me.Parent.Controls
            c = oCtrl.Name
            If c.StartsWith("WJ1_I", StringComparison.CurrentCultureIgnoreCase) Then
                If c = Me.Name OrElse Not oCtrl.Visible OrElse GetEnuValue("", c) <> enuAutoValueSx.自动计算 Then
                    Continue For
                End If
                ' Uses the same filter as z_ButtVisi, so the sum covers the siblings that make the
                ' button visible; each of them must be a cjCombNumer_sz for this cast.
                nCtrlsValSum += Convert.ToDouble(CType(oCtrl, cjCombNumer_sz).CjNumeric1.Value)
            End If
        Next
        Return nCtrlsValSum
    End Function

    Private Sub CjButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CjButton1.Click
        Dim dSum As Double
        Dim ob As DialogResult

        dSum = z_GetCtrlsValSum()
        ob = MessageBox.Show("各单项数值之和是 " & dSum.ToString & " ，是否更新‘" & CjLabel1.Text & "’的值。", "提示", MessageBoxButtons.YesNo)
        If ob = Windows.Forms.DialogResult.Yes Then
            z_Value(dSum.ToString)
        End If
    End Sub
End Class
