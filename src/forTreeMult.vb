' Dialog that hosts a cjTreeItemsEdit control for ticking several tree items, and that remembers
' its own size through claPriPara. The constructor applies the saved size or records the designer
' size as the baseline. Load places the control in the left panel and calls z_New on it. Callers
' read the ticked items through z_GetChecked_jh. Closing writes the size back only when it differs
' from the baseline.
Imports System.Windows.Forms

Public Class forTreeMult
    Private zo_ZdTreeEdit As cjTreeItemsEdit = Nothing
    Private zn_Width As Integer = 0
    Private zn_Height As Integer = 0

#Region "初始化"
    Public Sub New(ByVal oZdTreeEdit As cjTreeItemsEdit)
        Me.InitializeComponent()
        Me.zo_ZdTreeEdit = oZdTreeEdit

        Dim cPara() As String = claPriPara.z_GetTreeMult
        ' When a saved size is read, the fields hold it and become the baseline.
        If claPriPara.z_GetFormSize(cPara, Me.zn_Width, Me.zn_Height) = True Then
            Me.Width = zn_Width
            Me.Height = zn_Height
        Else
            ' Without a saved size, the designer size is the baseline, so an unresized form writes
            ' nothing on close.
            Me.zn_Width = Me.Width
            Me.zn_Height = Me.Height
        End If

    End Sub

    Private Sub forTreeMult_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Me.z_SaveFormSize()
    End Sub

    Private Sub forTreeMult_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The control is added to the left panel before z_New initialises it with conZdTreeEdit
        ' and 1.
        SpliForm.Panel1.Controls.Add(Me.zo_ZdTreeEdit)
        Me.zo_ZdTreeEdit.z_New(conZdTreeEdit, 1)
    End Sub

#End Region

#Region "事件"
    Private Sub butConfirm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butConfirm.Click
        Me.z_close(1)
    End Sub
#End Region

#Region "外部调用"
    Public Function z_GetChecked_jh() As String
        ' The result comes straight from the hosted control.
        Return Me.zo_ZdTreeEdit.z_GetChecked_jh
    End Function

#End Region

#Region "方法"
    Public Sub z_SaveFormSize()
        Dim nWidth As Integer = Me.Width
        Dim nHeight As Integer = Me.Height
        ' With a baseline of 400x300 and a close at 400x350, the width matches but the height
        ' differs, so {"400","350"} is saved.
        If Me.zn_Width <> nWidth OrElse Me.zn_Height <> nHeight Then
            ' Width goes at index 0 and height at index 1.
            Dim cPara(1) As String
            cPara(0) = nWidth.ToString
            cPara(1) = nHeight.ToString
            claPriPara.z_PutTreeMult(cPara)
        End If
    End Sub
#End Region
End Class
