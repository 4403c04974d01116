' A composite control that pairs a DateTimePicker with an optional dropdown of preset date
' strings, and implements claWjsxCtrl so callers set, read and enable it through z_Value,
' z_GetValue and z_IsEnable. Choosing a dropdown entry parses it into the picker, and leaving the
' picker copies its value back to the dropdown text, so the two stay in step. z_New fills the
' dropdown first, then resets the picker to now, then applies the given string. That order matters
' because z_Value falls back to the current picker value when parsing fails, and to the first
' dropdown entry when the string is Nothing.
Imports System
Imports System.Windows.Forms
Imports dllEvrerel_cj
Imports dllCommon_cj
Public Class cjCombTPicker : Implements claWjsxCtrl
    Public zl_Enable As Boolean = False
    ''' <summary>
    ''' Width trimmed from the picker while the dropdown shows, so a dropdown 200 wide gives a
    ''' picker 182 wide.
    ''' </summary>
    Private zn_CtrlKdc As Int32 = 18
    ''' <summary>
    ''' Whether the dropdown is shown, as last set; its Visible reads False while the form is hidden.
    ''' </summary>
    Private zl_CombVisi As Boolean = False
    Private Sub cjCombTPicker_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        cjCombTPicker_SizeChanged(New Object, New EventArgs)
    End Sub
    Public Sub z_New(ByVal cDateStr As String, ByVal aArri As Array)
        z_CjComboBox1Set(aArri)
        DateTimePicker1.Value = Now
        z_Value(cDateStr)
    End Sub
    Private Sub cjCombTPicker_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' The dropdown fills to one pixel short of the right edge, and the picker width is then
        ' derived from it.
        CjComboBox1.Width = Me.Width - CjComboBox1.Left - 1
        z_DateCtrlWidth()
    End Sub
    Private Sub CjComboBox1_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CjComboBox1.SelectedValueChanged
        Dim dDate As Date
        ' The current value is kept so that a string that fails to parse leaves the picker
        ' unchanged.
        dDate = DateTimePicker1.Value
        Try
            DateTimePicker1.Value = namDates.StrToDate(CjComboBox1.Text, dDate, 0)
        Catch ex As Exception
            DateTimePicker1.Value = dDate
        End Try
    End Sub

    Private Sub DateTimePicker1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.LostFocus
        CjComboBox1.Text = DateTimePicker1.Value
    End Sub
    Public Sub z_CjComboBox1Set(ByVal aArri As Array)
        CjComboBox1.Items.Clear()
        ' Nothing, an empty array or a single blank entry hides the dropdown; anything else shows
        ' it.
        If aArri Is Nothing OrElse aArri.Length = 0 OrElse (aArri.Length = 1 And aArri(0).ToString.Trim.Length = 0) Then
            zl_CombVisi = False
        Else
            CjComboBox1.Items.AddRange(aArri)
            zl_CombVisi = True
        End If
        CjComboBox1.Visible = zl_CombVisi
        z_DateCtrlWidth()
    End Sub
    Private Sub z_DateCtrlWidth()
        ' This tests the control's actual Visible, not zl_CombVisi.
        If CjComboBox1.Visible = True Then
            DateTimePicker1.Width = CjComboBox1.Width - zn_CtrlKdc
        Else
            DateTimePicker1.Width = CjComboBox1.Width
        End If
    End Sub
    Public Sub z_Value(ByVal cDateStr As String) Implements claWjsxCtrl.z_Value
        Dim dDate As Date
        ' Nothing takes the first dropdown entry when the dropdown is shown and filled; otherwise
        ' an empty string is parsed.
        If cDateStr Is Nothing Then
            If zl_CombVisi = True AndAlso CjComboBox1.Items.Count > 0 Then
                cDateStr = CjComboBox1.Items(0)
            Else
                cDateStr = ""
            End If
        End If
        dDate = DateTimePicker1.Value
        Try
            DateTimePicker1.Value = namDates.StrToDate(cDateStr, dDate, 1)
        Catch ex As Exception
            DateTimePicker1.Value = dDate
        End Try
        CjComboBox1.Text = DateTimePicker1.Value
    End Sub
    Public Function z_GetValue() As String Implements claWjsxCtrl.z_GetValue
        ' The date-only string is returned only after z_FormatSet picked the date-only custom
        ' format; the default format and the time format both go through DateToStr_s.
        If DateTimePicker1.CustomFormat = "yyyy-MM-dd" AndAlso DateTimePicker1.Format = DateTimePickerFormat.Custom Then
            Return namDates.DateToStr_d(DateTimePicker1.Value)
        Else
            Return namDates.DateToStr_s(DateTimePicker1.Value)
        End If
    End Function
    Public Sub z_IsEnable(ByVal lEnable As Boolean) Implements claWjsxCtrl.z_IsEnable
        DateTimePicker1.Enabled = lEnable
        zl_Enable = lEnable
        ' Disabling hides the dropdown; enabling shows it only if it holds items.
        If lEnable = False OrElse CjComboBox1.Items.Count = 0 Then
            zl_CombVisi = False
        Else
            zl_CombVisi = True
        End If
        CjComboBox1.Visible = zl_CombVisi
        z_DateCtrlWidth()
    End Sub
    Public Sub z_ForeColor(ByVal nColor As Integer) Implements claWjsxCtrl.z_ForeColor
    End Sub
    Public Sub z_FormatSet(ByVal nFlag As Integer)
        DateTimePicker1.Format = DateTimePickerFormat.Custom
        If nFlag = 0 Then
            DateTimePicker1.CustomFormat = "yyyy-MM-dd HH:mm:ss"
        Else
            DateTimePicker1.CustomFormat = "yyyy-MM-dd"
        End If
    End Sub

End Class
