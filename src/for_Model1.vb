''' <summary>
''' Exposes a public ArrayList for returned values, and z_close closes the form with an OK result
''' for close type 1.
''' </summary>
Public Class for_Model1

    Public zal_ReturnVal As ArrayList

    Private Sub for_Model1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub
    Public Sub z_close(ByVal nCloseType As Integer)
        If nCloseType = 1 Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
        Me.Close()
    End Sub
End Class
