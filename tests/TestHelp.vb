<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: a fresh data folder as the host sets it, and an answer for the message
''' boxes that the code under test shows.
''' </summary>
Public Module TestHelp

    ''' <summary>
    ''' A new empty folder, set as the host's data folder.
    ''' </summary>
    Public Function NewDataFolder() As String
        Dim cDir As String = Path.Combine(Path.GetTempPath(), "cj2test_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(cDir)
        modGlobal.shaDataConllPath = cDir
        Return cDir
    End Function

    ''' <summary>
    ''' Answers the next message boxes with the given button, and collects their texts.
    ''' </summary>
    Public Function AnswerMessages(ByVal enAnswer As DialogResult) As List(Of String)
        Dim aText As New List(Of String)
        Dim oTimer As New Timer With {.Interval = 50}
        AddHandler oTimer.Tick, Sub()
                                    For Each oForm As Form In Application.OpenForms
                                        If oForm.GetType.Name.Contains("MessageBox") Then
                                            aText.Add(FormText(oForm))
                                            oForm.DialogResult = enAnswer
                                            oForm.Close()
                                            Exit For
                                        End If
                                    Next
                                End Sub
        oTimer.Start()
        Return aText
    End Function

    Private Function FormText(ByVal oCtrl As Control) As String
        Dim cText As String = oCtrl.Text
        For Each oChild As Control In oCtrl.Controls
            cText &= vbLf & FormText(oChild)
        Next
        Return cText
    End Function

    ''' <summary>
    ''' A form that hosts a control, shown modeless.
    ''' </summary>
    Public Function HostForm(ByVal oCtrl As Control) As Form
        Dim oForm As New Form With {.Width = 700, .Height = 500}
        oForm.Controls.Add(oCtrl)
        oForm.Show()
        Application.DoEvents()
        Return oForm
    End Function
End Module
