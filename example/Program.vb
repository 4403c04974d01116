''' <summary>
''' A host program's part: the data folder, the settings, and a window that previews the files named
''' on the command line.
''' </summary>
Module Program
    <STAThread>
    Sub Main(ByVal aArgs() As String)
        Application.EnableVisualStyles()
        modGlobal.shaDataConllPath = Path.Combine(Application.StartupPath, "Data")
        Directory.CreateDirectory(modGlobal.shaDataConllPath)
        claPubuni2.InitPropValue()
        Application.Run(New forExample(aArgs.Select(Function(c) Path.GetFullPath(c)).ToArray))
    End Sub
End Module
