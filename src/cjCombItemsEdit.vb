' Edits the list of values for one field in a combo box: the list is loaded from a text value
' table, and the table is rebuilt from the items. z_InitGetComb1 must run first, because it
' records the field name that z_CheckCombo1Text inspects and it fills the list with a first item
' kept. The user edits item text in place. The DropDown and LostFocus handlers check that text by
' the field-name prefix and write it back into the item at zn_index1. The insert, add and delete
' buttons change the list around that index, and the edit-window button passes the whole list
' through z_GetComb1Items and back into z_InitGetComb1.
Imports System.Windows.Forms
Imports dllCommon_cj.namArrays

Imports dllEvrerel_cj.modGlobal
Public Class cjCombItemsEdit

    ''' <summary>
    ''' Empty means nothing is excluded; otherwise any item equal to it is blanked when the list is
    ''' loaded.
    ''' </summary>
    Private zc_Ignore As String = ""             '排除项目
    Private zc_zdmc As String                    '当前字段名称
    ''' <summary>
    ''' The last non-negative selected index, where edited text is written back and which the delete
    ''' button removes.
    ''' </summary>
    Private zn_index1 As Integer                 '当前字段名称索引,

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub New(ByVal cIgnore As String)
        InitializeComponent()
        zc_Ignore = cIgnore
    End Sub

    Private Sub cjCombItemsEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
    ''' <summary>
    ''' 初始化下拉列表项目
    ''' </summary>
    ''' <param name="cSx_zd">字段名称</param>
    ''' <param name="cSxBz">上行值表</param>
    ''' <remarks></remarks>
    Public Sub z_InitGetComb1(ByVal cSx_zd As String, ByVal cSxBz As String)
        Dim aSxbz() As String
        Dim cSx As String

        zc_zdmc = cSx_zd
        Me.CjComboBox1.Items.Clear()

        ' Forbidden characters are stripped from cSxBz in place, through the ByRef parameter,
        ' before it is split, so they never reach the items.
        z_CheckStr(cSxBz, shaCharArr2)

        aSxbz = StrToArr(cSxBz, True)
        If aSxbz Is Nothing Then
            Me.CjComboBox1.Items.Add("")
        Else
            For i As Integer = 0 To aSxbz.Length - 1
                cSx = aSxbz(i).ToString().Trim()
                If zc_Ignore <> "" AndAlso cSx = zc_Ignore Then
                    '排除指定项
                    cSx = ""
                End If
                ' The first entry is kept even when it is empty or excluded, so a first item stays
                ' for the selection below; later empty or excluded entries are dropped. For
                ' example, the entries a, empty and b with exclusion b leave the single item a.
                If i = 0 OrElse cSx.Length > 0 Then
                    Me.CjComboBox1.Items.Add(cSx)
                End If

            Next
        End If
        Me.CjComboBox1.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' 获取第1个上行值表
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function z_GetComb1Items() As String
        Dim cSx As String
        Dim cTemp As String

        cTemp = ""
        For i As Integer = 0 To Me.CjComboBox1.Items.Count - 1
            cSx = Me.CjComboBox1.Items(i).ToString().Trim()
            ' The first item is taken as it is even if empty, and later empty items are skipped,
            ' so the items empty, x and empty give CrLf followed by x.
            If i = 0 Then
                cTemp = cSx
            ElseIf cSx.Length > 0 Then
                cTemp = cTemp & vbCrLf & cSx
            End If

        Next

        Return cTemp
    End Function

    '检查当前字段输入的值
    Private Sub z_CheckCombo1Text()

        Dim cSL As String

        cSL = Me.CjComboBox1.Text.Trim()
        If cSL.Length = 0 Then
            Exit Sub
        End If

        ' The prefix of the field name chooses the check, and a field name with none of the three
        ' prefixes is not checked.
        If zc_zdmc.StartsWith("WJ1_C", StringComparison.CurrentCultureIgnoreCase) Then
            If z_CheckStr(cSL, shaCharArr1) Then

                Me.CjComboBox1.Text = cSL
            End If
        ElseIf zc_zdmc.StartsWith("WJ1_I", StringComparison.CurrentCultureIgnoreCase) Then
            ' An invalid number or date is cleared, and the caller then writes that empty text
            ' back into the item.
            If IsNumeric(cSL) = False Then
                MessageBox.Show(cSL & vbCrLf & "上行值无效！" & vbCrLf & "注：本字段是数值型，只能输入数字。", "提示")
                Me.CjComboBox1.Text = ""
            End If
        ElseIf zc_zdmc.StartsWith("WJ1_T", StringComparison.CurrentCultureIgnoreCase) Then
            If IsDate(cSL) = False Then
                MessageBox.Show(cSL & vbCrLf & "上行值无效！" & vbCrLf & "本字段是日期时间型，输入格式为 2007-10-11 或 2007-10-11 12:9:32 ", "提示")
                Me.CjComboBox1.Text = ""
            End If
        End If

    End Sub

    '检查上行值表格式，不允许出现特殊字符，防止切割错误
    Private Function z_CheckStr(ByRef cStri As String, ByVal arrForbid() As Char) As Boolean
        Dim sSL As String
        Dim nPos As Integer
        Dim zb_Delete As Boolean

        zb_Delete = False
        sSL = ""
        ' Each forbidden character found is removed and added to a space-separated list, so one
        ' message names them all; the result tells whether anything was removed.
        For j As Integer = 0 To arrForbid.Length - 1
            nPos = cStri.IndexOf(arrForbid(j))
            If nPos >= 0 Then
                cStri = cStri.Replace(CStr(arrForbid(j)), "")
                Me.CjComboBox1.Text = cStri
                sSL = sSL & CStr(arrForbid(j)) & " "
                If zb_Delete = False Then
                    zb_Delete = True
                End If

            End If
        Next
        If zb_Delete Then
            MessageBox.Show(cStri & vbCrLf & vbCrLf & "本输入栏不支持下列字符 " & sSL & "，故该字符被删除！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If


        Return zb_Delete

    End Function
    ''' <summary>
    ''' 打开文本编辑窗
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CjButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CjButton1.Click
        Dim cCombOldText As String
        Dim cCombNewText As String

        cCombOldText = z_GetComb1Items()
        Dim forTxtEdit1 As New forTxtEdit(cCombOldText)

        forTxtEdit1.Text = "编辑窗"
        forTxtEdit1.ShowDialog()
        ' The list is rebuilt only when the text was changed; trailing whitespace is trimmed
        ' first, and the same field name and exclusion rule apply again.
        If forTxtEdit1.zl_Changed Then
            cCombNewText = forTxtEdit1.TexStrEdit.Text.TrimEnd()
            z_InitGetComb1(zc_zdmc, cCombNewText)
        End If


    End Sub

    '插入上行数据
    Private Sub butInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butInsert.Click
        Dim nWz As Integer
        Dim nSum As Integer
        Dim aTemp() As String

        nWz = Me.CjComboBox1.SelectedIndex

        nSum = Me.CjComboBox1.Items.Count
        ' Items are copied out and added again with a blank placed before the selected one. With
        ' a, b and c and b selected, the list becomes a, blank, b, c and the blank is selected;
        ' with no selection nothing is inserted.
        ReDim aTemp(0 To nSum - 1)
        Me.CjComboBox1.Items.CopyTo(aTemp, 0)
        Me.CjComboBox1.Items.Clear()

        For i As Integer = 0 To nSum - 1
            If i = nWz Then
                Me.CjComboBox1.Items.Add("")
            End If
            Me.CjComboBox1.Items.Add(aTemp(i))

        Next

        Me.CjComboBox1.SelectedIndex = nWz
        Me.CjComboBox1.Focus()
    End Sub
    '添加上行数据
    Private Sub butAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAdd.Click
        Me.CjComboBox1.Items.Add("")
        Me.CjComboBox1.SelectedIndex = Me.CjComboBox1.Items.Count - 1
        Me.CjComboBox1.Focus()
    End Sub

    '删除上行数据
    Private Sub butDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDel.Click

        ' Removes the item at zn_index1 but never the last remaining item, which only has its text
        ' cleared.
        If Me.CjComboBox1.Items.Count > 1 Then
            Me.CjComboBox1.Items.RemoveAt(zn_index1)
            Me.CjComboBox1.SelectedIndex = 0
        Else
            Me.CjComboBox1.Text = ""
        End If

    End Sub

    Private Sub CjComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CjComboBox1.SelectedIndexChanged
        ' Index -1 is ignored, so zn_index1 keeps pointing at the last selected item, the one that
        ' edited text is written back to.
        If Me.CjComboBox1.SelectedIndex >= 0 Then
            zn_index1 = Me.CjComboBox1.SelectedIndex
        End If
    End Sub

    Private Sub CjComboBox1_DropDown(sender As Object, e As System.EventArgs) Handles CjComboBox1.DropDown
        z_CheckCombo1Text()
        ' Commits the checked text into the tracked item before the list opens, so the open list
        ' shows the edit.
        Me.CjComboBox1.Items(zn_index1) = Me.CjComboBox1.Text
    End Sub

    Private Sub CjComboBox1_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CjComboBox1.LostFocus
        z_CheckCombo1Text()
        ' Makes the same commit when the box loses focus, so an edit is kept when the user moves
        ' to another control.
        Me.CjComboBox1.Items(zn_index1) = Me.CjComboBox1.Text
    End Sub


End Class
