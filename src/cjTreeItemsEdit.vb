''' <summary>
''' Edits a hierarchy of text items in TreeView1 and converts it to and from plain text in which
''' each level is indented two more spaces than its parent. z_New must be called first to set the
''' ignored line and to choose between label-editing mode and checkbox mode. The buttons add sibling
''' or child nodes, rename or delete nodes, or send the whole tree through a text edit dialog.
''' z_GetTreeItems produces that text and z_InitTree parses it back. Every new node is created by
''' z_AddRow, which keys it with its parent's key plus a two-digit sequence number, and
''' z_GetChecked_jh collects the texts of checked nodes.
''' </summary>
Public Class cjTreeItemsEdit
    ''' <summary>
    ''' z_InitTree drops any line that equals this text exactly, leading spaces included; z_New sets
    ''' it.
    ''' </summary>
    Private zc_Ignore As String = ""
    ''' <summary>
    ''' Prefix of every root node key; child keys append two digits to the parent key, so the key
    ''' length encodes the depth.
    ''' </summary>
    Private conNode_pre As String = "Fl"
    ''' <summary>
    ''' Indent width per tree level, used both when writing the text and when deciding parent
    ''' changes while parsing it.
    ''' </summary>
    Private Const conPreSpaceLen As Integer = 2

    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub

    Private Sub cjTreeItemsEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
    ''' <summary>
    ''' nFlag 0 enables in-place label editing; any other value shows checkboxes and keeps Panel2 of
    ''' SpliForm1 collapsed.
    ''' </summary>
    Public Sub z_New(ByVal cIgnore As String, ByVal nFlag As Integer)
        zc_Ignore = cIgnore

        TreeView1.Font = New Font("宋体", 10)


        If nFlag = 0 Then
            Me.TreeView1.LabelEdit = True
        Else
            Me.TreeView1.CheckBoxes = True
            If Me.SpliForm1.Panel2Collapsed = False Then
                Me.SpliForm1.Panel2Collapsed = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Adds a sibling of the selected node under the same parent; with no selection, or with a root
    ''' node selected, the new node goes to the top level.
    ''' </summary>
    Private Sub butAdd_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAdd_1.Click
        Dim treeNode0_Pare As TreeNode
        If Me.TreeView1.SelectedNode Is Nothing OrElse Me.TreeView1.SelectedNode.Parent Is Nothing Then
            treeNode0_Pare = Nothing
        Else
            treeNode0_Pare = Me.TreeView1.SelectedNode.Parent
        End If
        Call z_AddRow(treeNode0_Pare, "")
    End Sub
    
    ''' <summary>
    ''' Adds a child under the selected node, or a top-level node when nothing is selected.
    ''' </summary>
    Private Sub butAdd_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAdd_2.Click
        Dim treeNode0_Pare As TreeNode
        If Me.TreeView1.SelectedNode Is Nothing Then
            treeNode0_Pare = Nothing
        Else
            treeNode0_Pare = Me.TreeView1.SelectedNode
        End If
        Call z_AddRow(treeNode0_Pare, "")
    End Sub

    Private Sub butRename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRename.Click
        If Me.TreeView1.SelectedNode Is Nothing Then
            MessageBox.Show("需选中要编辑的节点后再按此键！" _
                            , "提示", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub
        End If

        Me.TreeView1.SelectedNode.BeginEdit()
    End Sub


    ''' <summary>
    ''' Serializes the tree to indented text and lets the user edit it in a modal dialog. Only when
    ''' the dialog reports a change does it rebuild the whole tree from the edited text, which also
    ''' regenerates every node key.
    ''' </summary>
    Private Sub butTxtEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTxtEdit.Click
        Dim cStri As String
        Dim cTsInfo As String = "在‘编辑窗’中，显示当前树目录中的文本内容，其中的每个子节点缩进二个空格。"
        Call modMsgBox.z_ShowMsgBox(modMsgBox.zen_TsBh.树目录字段字典_文本编辑窗, cTsInfo, True)
        cStri = z_GetTreeItems()

        Dim oFrm As New forTxtEdit(cStri)
        oFrm.Text = "编辑窗"
        oFrm.ShowDialog()
        If oFrm.zl_Changed = True Then
            cStri = oFrm.TexStrEdit.Text.TrimEnd
            Call z_InitTree(cStri)
        End If
    End Sub

    Private Sub butDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDelete.Click
        If Me.TreeView1.SelectedNode Is Nothing Then
            MessageBox.Show("需选中要编辑的节点后再按此键！" _
                            , "提示", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub
        End If
        Dim oResu As DialogResult = MessageBox.Show(Me.TreeView1.SelectedNode.Text & vbCrLf & vbCrLf & "删除当前节点及全部子节点？" _
                                    , "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If oResu = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        ' Remove detaches the node together with its entire subtree.
        Me.TreeView1.SelectedNode.Remove()
    End Sub

    Private Sub cjTreeItemsEdit_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Keeps the button panel horizontally centred; Int truncates both halves, so a width of
        ' 301 with a 100-wide panel gives 150 - 50 = 100.
        Me.panButs.Left = Int(Me.Width / 2) - Int(Me.panButs.Width / 2)
    End Sub
    Public Sub z_InitTree(ByVal cStri As String)
        Dim arr1() As String
        ' Converts the text to a string array with StrToArr and parses that array with the
        ' overload below.
        arr1 = dllCommon_cj.namArrays.StrToArr(cStri, True)
        Call Me.z_InitTree(arr1)
    End Sub
    ''' <summary>
    ''' Parses indented lines into a fresh tree. Indentation is counted as leading whitespace, blank
    ''' lines and lines equal to zc_Ignore are skipped, and each line is trimmed before it becomes a
    ''' node text.
    ''' </summary>
    Public Sub z_InitTree(ByVal arr1() As String)
        Me.TreeView1.Nodes.Clear()
        If arr1 Is Nothing Then
            Exit Sub
        End If
        If arr1.Length <= 0 Then
            Exit Sub
        End If
        Dim nPreLen As Integer = 0
        Dim treeNode0_Fl As TreeNode = Nothing
        Dim treeNode0_Pare As TreeNode = Nothing
        Dim nSParLen As Integer
        For iii As Integer = 0 To arr1.Length - 1
            If arr1(iii).Trim = "" Then
                Continue For
            End If
            If arr1(iii) = zc_Ignore Then
                Continue For
            End If
            nSParLen = arr1(iii).Length - arr1(iii).TrimStart.Length
            ' An increase of at least two spaces nests the line under the previous node, by one
            ' level only, however deep the indent. A decrease of at least two climbs through
            ' z_GetPareNode, and a change of 0 or 1 keeps the current parent, making a sibling.
            ' Example: A(0), B(2), C(4), D(0) gives A>B>C, with D at the top level.
            If nSParLen >= nPreLen + conPreSpaceLen Then
                treeNode0_Pare = treeNode0_Fl
            ElseIf nSParLen <= nPreLen - conPreSpaceLen Then
                treeNode0_Pare = Me.z_GetPareNode(treeNode0_Fl, nPreLen - nSParLen)
            End If
            treeNode0_Fl = Me.z_AddRow(treeNode0_Pare, arr1(iii).Trim)
            ' The real indent is stored even when it did not change the parent, so the next line
            ' is compared with this one.
            nPreLen = arr1(iii).Length - arr1(iii).TrimStart.Length
        Next
    End Sub
    ''' <summary>
    ''' Returns the pre-order text of all top-level subtrees joined by CRLF; an empty tree gives an
    ''' empty string.
    ''' </summary>
    Public Function z_GetTreeItems() As String
        Dim cStri As String = ""
        If Me.TreeView1.Nodes.Count <= 0 Then
            Return ""
        End If
        Dim cNodeStri As String
        For Each treeNode0_1 As TreeNode In Me.TreeView1.Nodes
            cNodeStri = z_GetNodeItems(treeNode0_1, 0)
            If cNodeStri <> "" Then
                If cStri <> "" Then
                    cStri = cStri & vbCrLf
                End If
                cStri = cStri & cNodeStri
            End If
        Next
        Return cStri
    End Function
    ''' <summary>
    ''' Returns the texts of checked nodes, in pre-order across all roots, joined by "; ".
    ''' </summary>
    Public Function z_GetChecked_jh() As String
        Dim cStri As String = ""
        If Me.TreeView1.Nodes.Count <= 0 Then
            Return ""
        End If
        Dim cNodeStri As String
        For Each treeNode0_Root As TreeNode In Me.TreeView1.Nodes
            cNodeStri = Me.z_GetCheckNodes(treeNode0_Root)
            If cNodeStri <> "" Then
                If cStri <> "" Then
                    cStri = cStri & "; "
                End If
                cStri = cStri & cNodeStri
            End If
        Next


        Return cStri
    End Function
    ''' <summary>
    ''' Puts the node's own text first if it is checked, then the non-empty results of its children,
    ''' so an unchecked parent is skipped but its checked descendants still appear.
    ''' </summary>
    Private Function z_GetCheckNodes(ByVal oNode0 As TreeNode) As String
        Dim cStri As String = ""
        If oNode0.Checked = True Then
            cStri = oNode0.Text
        End If
        If oNode0.Nodes Is Nothing = False AndAlso oNode0.Nodes.Count > 0 Then
            Dim cNodeStri As String
            For Each treeNode0_1 As TreeNode In oNode0.Nodes
                cNodeStri = Me.z_GetCheckNodes(treeNode0_1)
                If cNodeStri <> "" Then
                    If cStri <> "" Then
                        cStri = cStri & "; "
                    End If
                    cStri = cStri & cNodeStri
                End If
            Next
        End If
        Return cStri
    End Function
    ''' <summary>
    ''' Writes the node after nPreLen spaces and each child two spaces deeper, each on its own line.
    ''' A blank text falls back to the node key, so z_InitTree can parse the output again.
    ''' </summary>
    Private Function z_GetNodeItems(ByVal oNode As TreeNode, ByVal nPreLen As Integer) As String
        Dim cStri As String
        If oNode.Text.Trim = "" Then
            cStri = Space(nPreLen) & oNode.Name
        Else
            cStri = Space(nPreLen) & oNode.Text.Trim
        End If
        If oNode.Nodes.Count > 0 Then
            For Each treeNode0_1 As TreeNode In oNode.Nodes
                cStri = cStri & vbCrLf & Me.z_GetNodeItems(treeNode0_1, nPreLen + conPreSpaceLen)
            Next
        End If
        Return cStri
    End Function
    ''' <summary>
    ''' Climbs from the last added node for a decrease of nMinusLen spaces. The loop runs quotient+1
    ''' times because its first step only reaches that node's own parent, and the remainder of an
    ''' odd decrease is ignored. Example: from C in A&gt;B&gt;C, a decrease of 2 gives quotient 1,
    ''' so two steps reach A; a decrease of 4 passes the root and returns Nothing, meaning top
    ''' level.
    ''' </summary>
    Private Function z_GetPareNode(ByVal oModNode As TreeNode, ByVal nMinusLen As Integer) As TreeNode
        If oModNode Is Nothing Then
            Return Nothing
        End If
        Dim nYushu As Integer = 0
        Dim nNode0 As Integer = Math.DivRem(nMinusLen, conPreSpaceLen, nYushu)

        Dim outTreeNode As TreeNode = Nothing
        For iii As Integer = 0 To nNode0
            If iii = 0 Then
                outTreeNode = oModNode.Parent
            Else
                outTreeNode = outTreeNode.Parent
            End If
            
            ' Stops once the root has been passed, so the next iteration does not dereference
            ' Nothing.
            If outTreeNode Is Nothing Then
                Exit For
            End If
        Next
        Return outTreeNode
    End Function
    ''' <summary>
    ''' Creates a node under oPareNode, or at the top level, keyed with the lowest free two-digit
    ''' suffix among its siblings; if Fl0201 and Fl0202 exist, the next child of Fl02 becomes
    ''' Fl0203. Returns Nothing, after a warning, when suffixes 01 to 99 are all taken.
    ''' </summary>
    Private Function z_AddRow(ByVal oPareNode As TreeNode, ByVal cNodeText_new As String) As TreeNode
        Dim cNodeName As String = ""

        ' With an empty tree the node can only be a root, so Fl01 is free without searching.
        If Me.TreeView1.Nodes.Count <= 0 Then
            cNodeName = conNode_pre & "01"
        Else
            Dim nSub As Integer = 0
            Dim bIsExists As Boolean = True
            While bIsExists = True
                nSub = nSub + 1
                If nSub >= 100 Then
                    MessageBox.Show("该级的分类数量已经饱和，不能添加新分类！" & vbCrLf & vbCrLf & "注：每一级的分类数量不能超过 99 个。" _
                                    , "提示", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return Nothing
                End If
                ' ContainsKey checks only the direct children of the target collection, which is
                ' where keys must be unique.
                If oPareNode Is Nothing Then
                    cNodeName = conNode_pre & z_NumToTwo(nSub)
                    bIsExists = Me.TreeView1.Nodes.ContainsKey(cNodeName)
                Else
                    cNodeName = oPareNode.Name & z_NumToTwo(nSub)
                    bIsExists = oPareNode.Nodes.ContainsKey(cNodeName)
                End If
            End While
        End If

        Dim cNodeText_jj As String
        ' Blank text means an interactive add: a placeholder label is used, and the node is
        ' selected and put into edit mode. Parsing passes real text and skips this.
        If cNodeText_new = "" Then
            cNodeText_jj = "新增节点"
        Else
            cNodeText_jj = cNodeText_new
        End If
        Dim oNode_new As TreeNode
        If oPareNode Is Nothing Then
            oNode_new = Me.TreeView1.Nodes.Add(cNodeName, cNodeText_jj)
        Else
            oNode_new = oPareNode.Nodes.Add(cNodeName, cNodeText_jj)
        End If
        If cNodeText_new = "" Then
            Me.TreeView1.SelectedNode = oNode_new
            Me.TreeView1.SelectedNode.BeginEdit()
        End If
        Return oNode_new
    End Function
    ''' <summary>
    ''' Left-pads to two digits, so 7 gives 07 and 12 stays 12; z_AddRow never passes more than 99.
    ''' </summary>
    Private Function z_NumToTwo(ByVal nNumber As Integer) As String
        If nNumber >= 10 Then
            Return nNumber.ToString
        Else
            Return "0" & nNumber.ToString
        End If
    End Function
End Class
