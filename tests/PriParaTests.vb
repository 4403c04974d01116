Public Class PriParaTests
    <Fact>
    Public Sub TreeMultSizeRoundTripsThroughNewPriParaFolder()
        Dim cDir As String = NewDataFolder()
        Assert.Null(claPriPara.z_GetArr("NeverSaved"))
        claPriPara.z_PutTreeMult({"640", "480"})
        Assert.True(File.Exists(Path.Combine(cDir, "PriPara", "ParaTreeMult.ini")))
        Assert.Equal({"640", "480"}, CType(claPriPara.z_GetTreeMult, String()))
    End Sub
End Class
