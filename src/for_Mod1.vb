' Provides a dialog that closes through z_close, where close type 1 sets OK before closing. When
' the shared size setting is 110 or more, it enlarges the bottom panel of SpliForm and the right
' panel of SpliBottom after the form is first shown.
Imports dllEvrerel_cj

Public Class for_Mod1

    Private Sub for_Mod1_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Running in Shown means the splitters are measured after the form is first displayed, and
        ' only once.
        z_CtrlsBuju_bc()
    End Sub
    '
    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        ' Mono raises FormClosing already when the button sets DialogResult; a close refused there
        ' has reset it to None, and that refusal stands.
        If Me.Modal AndAlso Me.DialogResult = Windows.Forms.DialogResult.None AndAlso butCancel.DialogResult <> Windows.Forms.DialogResult.None Then Exit Sub
        Me.Close()
    End Sub
    '
    Private Sub butConfirm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butConfirm.Click

    End Sub
    Public Sub z_close(ByVal nCloseType As Integer)
        If nCloseType = 1 Then
            ' Any other close type leaves DialogResult as it was before closing.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
        Me.Close()
    End Sub
    Private Sub z_CtrlsBuju_bc()
        ' Below 110, the designer layout is kept unchanged.
        If shaSysSizeLarge >= 110 Then
            Dim nBaseHeight As Integer
            Dim nH As Integer
            Dim nBaseWidth As Integer
            Dim nW As Integer
            nBaseHeight = Me.SpliForm.Height - Me.SpliForm.SplitterDistance
            ' With shaSysSizeLarge at 125 and 80 pixels below the splitter, nH = 80 × 0.25 = 20,
            ' so the lower panel grows to 100.
            nH = nBaseHeight * (shaSysSizeLarge / 100 - 1)
            Me.SpliForm.SplitterDistance -= nH
            '
            nBaseWidth = Me.SpliBottom.Width - Me.SpliBottom.SplitterDistance
            ' Same scaling for SpliBottom: the panel right of its splitter widens by the same
            ' percentage.
            nW = nBaseWidth * (shaSysSizeLarge / 100 - 1)
            Me.SpliBottom.SplitterDistance -= nW
        End If
    End Sub

End Class
