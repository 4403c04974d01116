''' <summary>
''' Edits a numeric condition with an operator list filled from dllEvrerel_cj.DataBase.JsgxArr1(2)
''' and two CjCombNumeric inputs. Both inputs are set up with the same nSxcd and aArri through their
''' z_New or z_New2. Any operator change runs z_display. The last operator sizes CjPanel1 to end 4
''' pixels past the second input, and every other operator sizes it to end past the first input.
''' </summary>
Public Class cjSCondition_i
    Public Sub z_New()
        CjComboBox1.Items.AddRange(dllEvrerel_cj.DataBase.JsgxArr1(2))
        ' Starts with both values "0", no array and the first operator.
        z_Load(0, "0", "0", Nothing, 0)
    End Sub
    Public Sub z_Load(ByVal nSxcd As Integer, ByVal cValue1 As String, ByVal cValue2 As String, ByVal aArri As Array, ByVal nJsgx As Integer)
        CjCombNumeric1.z_New(nSxcd, cValue1, aArri)
        CjCombNumeric2.z_New(nSxcd, cValue2, aArri)
        ' An out-of-range operator index selects the first operator.
        If nJsgx < 0 OrElse nJsgx > CjComboBox1.Items.Count - 1 Then nJsgx = 0
        CjComboBox1.SelectedIndex = nJsgx
    End Sub
    Public Sub z_Load2(ByVal nSxcd As Integer, ByVal aArri As Array)
        ' With no array, each input hides its combo box and gives its numeric field that width.
        If aArri Is Nothing Then
            CjCombNumeric1.CjComboBox1.Visible = False
            CjCombNumeric1.CjNumeric1.Width = CjCombNumeric1.CjComboBox1.Width
            CjCombNumeric2.CjComboBox1.Visible = False
            CjCombNumeric2.CjNumeric1.Width = CjCombNumeric2.CjComboBox1.Width
        End If
        CjCombNumeric1.z_New2(nSxcd, aArri)
        CjCombNumeric2.z_New2(nSxcd, aArri)
    End Sub
    Private Sub CjComboBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CjComboBox1.TextChanged, CjComboBox1.SelectedIndexChanged
        z_display()
    End Sub
    Public Sub z_display()
        If CjComboBox1.SelectedIndex = CjComboBox1.Items.Count - 1 Then
            ' The width comes from the input's right edge, so the panel follows the layout set in
            ' the designer.
            CjPanel1.Width = CjCombNumeric2.Left + CjCombNumeric2.Width + 4
        Else
            CjPanel1.Width = CjCombNumeric1.Left + CjCombNumeric1.Width + 4
        End If
    End Sub
End Class
