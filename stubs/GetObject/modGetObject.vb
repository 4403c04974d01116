' Stand-in for Visual Basic's GetObject, which under Mono always throws "Cannot create ActiveX
' component.". It is compiled into the library only where the OS is not Windows. Called with a class
' name and no path, it makes the class whose ProgId fits, through CreateObject as Mono does it (from
' the assemblies in the program's folder); here there is no running instance to attach to.
Friend Module modGetObject
    Friend Function GetObject(Optional ByVal PathName As String = Nothing, Optional ByVal [Class] As String = Nothing) As Object
        If PathName <> "" Then Throw New NotSupportedException("GetObject with a file path is not supported here.")
        Return CreateObject([Class])
    End Function
End Module
