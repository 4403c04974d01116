' Shows per-topic tips in a forMsgBox dialog unless the user earlier chose not to see them again.
' Suppressed topic numbers are rows of the shared zo_TsbhTable, which must be assigned before use;
' IsShowTsxx reads it, and z_SaveTsSet adds a row after the dialog closes.
Imports System.Windows.Forms

Public Class modMsgBox

    ''不再显示
    Public Shared zo_TsbhTable As DataTable

    ''' <summary>
    ''' Values start at 11 and rise by one, so the last member is 23, and these numbers are what
    ''' TSBH rows hold.
    ''' </summary>
    Public Enum zen_TsBh As Integer
        信息库分类菜单三级和二级 = 11      ''信息库分类菜单三级和二级
        题库_新建数据_附件管理       ''题库_新建数据_附件管理
        树目录字段字典_文本编辑窗
        编辑分类树目录_文本编辑窗
        导入试题_考试卷文件
        导入Word试题的最佳Office
        网络信息库注册管理
        利和题库软件_初级使用者
        批处理变更文件分类后的提示信息
        关闭近期信息窗时的提示信息
        网络信息库的附件修改更新
        题库与其它信息库的区别
        网络信息库自动备份
    End Enum
    Public Shared Sub z_ShowMsgBox(ByVal nTsbh As zen_TsBh, ByVal cTsxx1 As String, ByVal lCheck2Enab As Boolean)
        '''cTsxx            要提示的信息
        If Not IsShowTsxx(nTsbh) Then Exit Sub

        If cTsxx1 Is Nothing OrElse cTsxx1 = "" Then Exit Sub
        Dim foMsgBox As New forMsgBox(cTsxx1, lCheck2Enab)
        foMsgBox.ShowDialog()
        ' The check boxes are read after ShowDialog returns and before Dispose.
        z_SaveTsSet(nTsbh, foMsgBox.checTsSet1.Checked, foMsgBox.checTsSet2.Checked)
        foMsgBox.Dispose()
    End Sub
    ''' <summary>
    ''' Ticking either box suppresses the topic from then on, and TSCHK2 records whether the second
    ''' box was ticked.
    ''' </summary>
    Protected Shared Sub z_SaveTsSet(ByVal nTsbh As Integer, _
                                     ByVal lChecked1 As Boolean, ByVal lChecked2 As Boolean)
        '把设置的不再显示保存起来
        If lChecked1 OrElse lChecked2 Then
            Dim dNewRow As DataRow
            dNewRow = zo_TsbhTable.NewRow
            dNewRow.Item("TSBH") = nTsbh
            If lChecked2 Then
                dNewRow.Item("TSCHK2") = True
            Else
                dNewRow.Item("TSCHK2") = False
            End If
            zo_TsbhTable.Rows.Add(dNewRow)
        End If
    End Sub
    ''' <summary>
    ''' With no table, an error box appears and False is returned, so no tip shows. An empty table
    ''' lets every tip show.
    ''' </summary>
    Protected Shared Function IsShowTsxx(ByVal nTsbh As Integer) As Boolean
        '提示编号
        IsShowTsxx = False
        If zo_TsbhTable Is Nothing Then
            MessageBox.Show("打开 JL.WJTSXX 数据表有误！", "提示", MessageBoxButtons.OK)
            Exit Function
        End If
        If zo_TsbhTable.Rows.Count = 0 Then
            IsShowTsxx = True
            Exit Function
        End If
        Dim dRows As DataRow()
        dRows = zo_TsbhTable.Select("tsbh=" & nTsbh.ToString)
        If dRows Is Nothing OrElse dRows.Length <= 0 Then
            IsShowTsxx = True
        End If
    End Function

End Class
