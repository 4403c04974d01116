''' <summary>
''' The attachment preview of a record: a cjFjTextView whose delegate answers the preview (5) and the
''' text (6) of each file, and the maximise (1) and restore (0) buttons.
''' </summary>
Public Class forExample
    Inherits Form

    Private ReadOnly zo_View As New cjFjTextView With {.Dock = DockStyle.Fill}
    Private ReadOnly zo_Extract As New claExtractTex

    Public Sub New(ByVal aFiles() As String)
        Me.Text = claPubuni2.MainCaption
        Me.Size = New Size(claPubuni2.MainWidth, claPubuni2.MainHeight)
        Me.Controls.Add(zo_View)
        zo_View.zo_Deleg1 = AddressOf z_Answer
        AddHandler Me.Load, Sub()
                                zo_View.z_Load()
                                zo_View.z_init(String.Join(vbCrLf, aFiles), Nothing, Enums.XxkPurpose.一般资料)
                            End Sub
        AddHandler Me.FormClosed, Sub()
                                      claPubuni2.MainWidth = Me.Width
                                      claPubuni2.MainHeight = Me.Height
                                      claPubuni2.SavePubunit()
                                      claExtractTex.ReleaseApp()
                                  End Sub
    End Sub

    Private Function z_Answer(ByVal cFjName As String, ByVal nFlag As Integer) As String
        Select Case nFlag
            Case 5
                ' A Word file is previewed as the RTF that Word makes of it; a picture as itself.
                If modEvrerelFunc.GetFileType(Path.GetExtension(cFjName)) = Enums.FileType.tpWord Then
                    Dim cRtf As String = Path.Combine(modGlobal.shaDataConllPath, "Rtf", Path.GetFileName(cFjName) & ".rtf")
                    If zo_Extract.z_WordToRtf(cFjName, cRtf) = "" Then Return cRtf
                End If
                Return cFjName
            Case 6
                Return zo_Extract.ExtractTex(cFjName)
            Case 0, 1
                Me.WindowState = If(nFlag = 1, FormWindowState.Maximized, FormWindowState.Normal)
        End Select
        Return ""
    End Function
End Class
