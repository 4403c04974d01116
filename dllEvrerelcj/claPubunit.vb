Imports dllCommon_cj

''' <summary>
''' 本库自己的设置，保存在数据文件夹的 Pubunit.xml 中。
''' </summary>
Public Class claPubunit
    Public Shared cjFontSize As Single = 10
    Public Shared cjFontType As String = "宋体"

    Public Shared Sub InitPropValue()
        Dim cFile As String = shaDataConllPath & "\Pubunit.xml"
        ' Without a data folder or a saved file the built-in defaults stay.
        If shaDataConllPath = "" OrElse Not System.IO.File.Exists(cFile) Then Exit Sub
        Try
            Dim XmlOper As New claXmlOper(cFile)
            ' A missing node leaves cjFontType as Nothing, and Val gives 0 for text not starting
            ' with a number; any error is swallowed.
            cjFontSize = CSng(Val(XmlOper.GetNodeVal("/BootNode/cjFontSize")))
            cjFontType = XmlOper.GetNodeVal("/BootNode/cjFontType")
        Catch ex As Exception
        End Try
    End Sub

    Public Shared Function SavePubunit() As Boolean
        Dim cFile As String = shaDataConllPath & "\Pubunit.xml"
        Try
            ' A new file gets just the empty BootNode root, which AddNewNode needs as the parent
            ' of both settings.
            If Not System.IO.File.Exists(cFile) Then
                System.IO.Directory.CreateDirectory(shaDataConllPath)
                System.IO.File.WriteAllText(cFile, "<?xml version=""1.0"" encoding=""utf-8""?><BootNode />")
            End If
            Dim XmlOper As New claXmlOper(cFile)
            ' Both changes stay in memory and are written once below; True only when that save
            ' returned no error text.
            XmlOper.ChangeNodeVal("/BootNode/cjFontSize", cjFontSize.ToString, False)
            XmlOper.ChangeNodeVal("/BootNode/cjFontType", cjFontType, False)
            Return XmlOper.UpdateXmlFile() = ""
        Catch ex As Exception
            Return False
        End Try
    End Function
End Class
