''' <summary>
''' Holds a date condition: one picker, or a start and end picker when the combo box's last item is
''' selected. z_New fills the items and loads today's date through z_Load. Selection changes resize
''' the panel to show or hide the second picker, and z_GetValue reads the matching values.
''' </summary>
Public Class cjSCondition_t

    Sub z_New()
        Me.CjCombTPicker1.z_FormatSet(1)
        Me.CjCombTPicker2.z_FormatSet(1)

        Me.CjComboBox1.Items.AddRange(dllEvrerel_cj.DataBase.JsgxArr1(0))

        Dim cValue As String = dllCommon_cj.namDates.DateToStr_s(Now)
        z_Load(cValue, cValue, Nothing, 0)
    End Sub
    Sub z_Load(ByVal cValue1 As String, ByVal cValue2 As String, ByVal aArri As Array, ByVal nJsgx As Integer)
        Me.CjCombTPicker1.z_New(cValue1, aArri)
        Me.CjCombTPicker2.z_New(cValue2, aArri)

        ' An index of -1, or one past the last item, falls back to the first item.
        If nJsgx < 0 OrElse nJsgx > Me.CjComboBox1.Items.Count - 1 Then
            nJsgx = 0
        End If

        Me.CjComboBox1.SelectedIndex = nJsgx
    End Sub


    Private Sub CjComboBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CjComboBox1.TextChanged, CjComboBox1.SelectedIndexChanged
        z_display()
    End Sub
    Sub z_display()
        ' The panel ends 4 pixels past the rightmost picker that should show.
        If Me.CjComboBox1.SelectedIndex = Me.CjComboBox1.Items.Count - 1 Then
            'start_time ，end_time
            Me.CjPanel1.Width = (Me.CjCombTPicker2.Left + Me.CjCombTPicker2.Width) + 4
        Else
            'start_time
            Me.CjPanel1.Width = (Me.CjCombTPicker1.Left + Me.CjCombTPicker1.Width) + 4
        End If
    End Sub
    Function z_GetValue() As String()
        Dim xStr(1) As String
        xStr(0) = Me.CjCombTPicker1.z_GetValue()
        If Me.CjComboBox1.SelectedIndex = Me.CjComboBox1.Items.Count - 1 Then
            xStr(1) = Me.CjCombTPicker2.z_GetValue()
        Else
            ' The array keeps two elements; the end value is empty unless the last item is
            ' selected.
            xStr(1) = ""
        End If
        Return xStr
    End Function


    Sub z_CjCombTPicker_ComboBox1Set_1(ByVal aArri As Array)
        Me.CjCombTPicker1.z_CjComboBox1Set(aArri)
    End Sub
    Sub z_CjCombTPicker_ComboBox1Set_2(ByVal aArri As Array)
        Me.CjCombTPicker2.z_CjComboBox1Set(aArri)
    End Sub
End Class
