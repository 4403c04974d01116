''' <summary>
''' Checks that claPriPara stores a tree dialog's size in a PriPara folder under the data folder and
''' reads it back, and that form sizes and places are fitted to the screen. Widths are limited to
''' the working area, and short or zero sizes are refused.
''' </summary>
Public Class PriParaTests
    <Fact>
    Public Sub TreeMultSizeRoundTripsThroughNewPriParaFolder()
        Dim cDir As String = NewDataFolder()
        ' A name that was never saved reads back as Nothing.
        Assert.Null(claPriPara.z_GetArr("NeverSaved"))
        claPriPara.z_PutTreeMult({"640", "480"})
        Assert.True(File.Exists(Path.Combine(cDir, "PriPara", "ParaTreeMult.ini")))
        Assert.Equal({"640", "480"}, CType(claPriPara.z_GetTreeMult, String()))
    End Sub

    <Fact>
    Public Sub FormSizeAndPlaceAreKeptOnScreen()
        Dim oArea As Rectangle = Screen.GetWorkingArea(New Point(0, 0))
        Dim nWidth As Integer, nHeight As Integer
        Assert.True(claPriPara.z_GetFormSize({(oArea.Width + 500).ToString, "300"}, nWidth, nHeight))
        Assert.Equal({oArea.Width, 300}, {nWidth, nHeight})
        Assert.False(claPriPara.z_GetFormSize({"640"}, nWidth, nHeight))
        Assert.False(claPriPara.z_GetFormSize({"0", "300"}, nWidth, nHeight))
        ' A form 200 wide placed at the area's right edge is pulled left to fit.
        Dim nX As Integer = oArea.Width, nY As Integer = 10
        claPriPara.z_GetFormLocation(200, 100, nX, nY)
        Assert.Equal({oArea.Width - 200, 10}, {nX, nY})
    End Sub
End Class
