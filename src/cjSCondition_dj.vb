' Builds a condition editor with a seven-item comparison-operator list and two value lists holding
' the names of Enums.Wjdj. z_New fills every list, then calls z_WjdjSet, which can trim both value
' lists to a leading run of enum names while keeping earlier selections that still fit. z_Load
' restores saved values by name and the operator by index. Any change to the operator list runs
' z_display: the last operator widens CjPanel1 to 238, and every other operator narrows it to 112.
Imports dllEvrerel_cj

Public Class cjSCondition_dj
    Public Sub z_New()
        CjComboBox1.Items.Clear()
        CjComboBox1.Items.Add("大于等于 （>=）")
        CjComboBox1.Items.Add("小于等于 （<=）")
        CjComboBox1.Items.Add("等于     （＝）")
        CjComboBox1.Items.Add("不等     （<>）")
        CjComboBox1.Items.Add("大于     （> ）")
        CjComboBox1.Items.Add("小于     （< ）")
        CjComboBox1.Items.Add("之间（<=...=<）")
        combWjdj1.Items.Clear()
        combWjdj2.Items.Clear()
        Dim aWjdjAll As String() = [Enum].GetNames(GetType(Enums.Wjdj))
        combWjdj1.Items.AddRange(aWjdjAll)
        combWjdj2.Items.AddRange(aWjdjAll)
        combWjdj1.SelectedIndex = 0
        combWjdj2.SelectedIndex = 0
        ' Passing Length - 1 takes the full-list branch in z_WjdjSet, so the lists are rebuilt
        ' unchanged. A count of 1 only needs to pass the guard.
        z_WjdjSet(aWjdjAll.Length - 1, 1)
    End Sub
    Public Function z_WjdjSet(ByVal nWjdjAllow As Integer, ByVal nWjdjCount As Integer) As Boolean
        z_WjdjSet = False
        ' Zero or negative arguments return False before anything is cleared, so the lists and
        ' selections stay as they were.
        If nWjdjCount <= 0 OrElse nWjdjAllow <= 0 Then Return False
        z_WjdjSet = True
        ' Selections are read before Clear, because clearing the items drops each SelectedIndex to
        ' -1.
        Dim nWjdj1 As Integer = combWjdj1.SelectedIndex
        Dim nWjdj2 As Integer = combWjdj2.SelectedIndex
        combWjdj1.Items.Clear()
        combWjdj2.Items.Clear()
        Dim aWjdjAll As String() = [Enum].GetNames(GetType(Enums.Wjdj))
        If nWjdjAllow >= aWjdjAll.Length - 1 Then
            combWjdj1.Items.AddRange(aWjdjAll)
            combWjdj2.Items.AddRange(aWjdjAll)
        Else
            ' The inclusive bound adds nWjdjAllow + 1 names. For example, 2 keeps the names at
            ' indices 0, 1 and 2.
            For i As Integer = 0 To nWjdjAllow
                combWjdj1.Items.Add(aWjdjAll(i))
                combWjdj2.Items.Add(aWjdjAll(i))
            Next
        End If
        ' A previous index is restored only if it still exists after trimming. Otherwise the first
        ' name is selected.
        If nWjdj1 < 0 OrElse nWjdj1 > combWjdj1.Items.Count - 1 Then
            combWjdj1.SelectedIndex = 0
        Else
            combWjdj1.SelectedIndex = nWjdj1
        End If
        If nWjdj2 < 0 OrElse nWjdj2 > combWjdj2.Items.Count - 1 Then
            combWjdj2.SelectedIndex = 0
        Else
            combWjdj2.SelectedIndex = nWjdj2
        End If
        ' This guarantees an operator is selected, and setting it fires the handler that runs
        ' z_display.
        If CjComboBox1.SelectedIndex < 0 OrElse CjComboBox1.SelectedIndex > CjComboBox1.Items.Count - 1 Then
            CjComboBox1.SelectedIndex = 0
        End If
    End Function
    Public Sub z_Load(ByVal cValue1 As String, ByVal cValue2 As String, ByVal nJsgx As Integer)
        ' The lookup matches on the item text. An unknown name gives -1, which falls back to the
        ' first item.
        Dim nWjdj1 As Integer = combWjdj1.Items.IndexOf(cValue1)
        If nWjdj1 < 0 OrElse nWjdj1 > combWjdj1.Items.Count - 1 Then nWjdj1 = 0
        combWjdj1.SelectedIndex = nWjdj1
        Dim nWjdj2 As Integer = combWjdj2.Items.IndexOf(cValue2)
        If nWjdj2 < 0 OrElse nWjdj2 > combWjdj2.Items.Count - 1 Then nWjdj2 = 0
        combWjdj2.SelectedIndex = nWjdj2
        ' An out-of-range operator index selects the first operator.
        If nJsgx < 0 OrElse nJsgx > CjComboBox1.Items.Count - 1 Then nJsgx = 0
        CjComboBox1.SelectedIndex = nJsgx
    End Sub
    Private Sub CjComboBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CjComboBox1.TextChanged, CjComboBox1.SelectedIndexChanged
        z_display()
    End Sub
    Public Sub z_display()
        ' The last item is the range operator, the only one that takes two values.
        If CjComboBox1.SelectedIndex = CjComboBox1.Items.Count - 1 Then
            CjPanel1.Width = 238
        Else
            CjPanel1.Width = 112
        End If
    End Sub
End Class
