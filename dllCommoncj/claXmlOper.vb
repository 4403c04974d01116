Imports System.Xml

''' <summary>
''' 按 XPath 读写一个XML文件中的节点值。
''' </summary>
Public Class claXmlOper
    Private zc_XmlFile As String
    Private zo_XmlDoc As New XmlDocument

    Public Sub New(ByVal cXmlFile As String)
        zc_XmlFile = cXmlFile
        ' The whole file is parsed here, so a missing or malformed file makes the constructor
        ' throw; later edits change only this in-memory document until UpdateXmlFile writes it.
        zo_XmlDoc.Load(cXmlFile)
    End Sub

    ''' <summary>
    ''' 节点的文本；节点不存在时返回 Nothing。
    ''' </summary>
    Public Function GetNodeVal(ByVal cXPath As String) As String
        Dim oNode As XmlNode = zo_XmlDoc.SelectSingleNode(cXPath)
        If oNode Is Nothing Then Return Nothing
        Return oNode.InnerText
    End Function

    ''' <summary>
    ''' 修改节点的文本(节点不存在时添加)；lSave 为 True 时立即保存。
    ''' </summary>
    Public Sub ChangeNodeVal(ByVal cXPath As String, ByVal cVal As String, ByVal lSave As Boolean)
        Dim oNode As XmlNode = zo_XmlDoc.SelectSingleNode(cXPath)
        If oNode Is Nothing Then
            ' lSave is passed on, so the node is saved the same way whether it was changed or
            ' created.
            AddNewNode(cXPath, cVal, lSave)
            Exit Sub
        End If
        oNode.InnerText = cVal
        If lSave Then UpdateXmlFile()
    End Sub

    ''' <summary>
    ''' 在 XPath 的上级节点下添加一个节点；lSave 为 True 时立即保存。
    ''' </summary>
    Public Sub AddNewNode(ByVal cXPath As String, ByVal cVal As String, ByVal lSave As Boolean)
        ' The path is cut at its last "/": "/BootNode/cjFontSize" gives parent "/BootNode" and
        ' element "cjFontSize". Only this last level is created, so the parent must already exist
        ' and the last step must be a plain element name.
        Dim nPos As Integer = cXPath.LastIndexOf("/")
        Dim oParent As XmlNode = zo_XmlDoc.SelectSingleNode(cXPath.Substring(0, nPos))
        Dim oNode As XmlElement = zo_XmlDoc.CreateElement(cXPath.Substring(nPos + 1))
        oNode.InnerText = cVal
        oParent.AppendChild(oNode)
        If lSave Then UpdateXmlFile()
    End Sub

    ''' <summary>
    ''' 保存文件：成功返回 ""，否则返回错误信息。
    ''' </summary>
    Public Function UpdateXmlFile() As String
        ' Errors come back as text, not as exceptions; callers test for "" to know the file was
        ' written.
        Try
            zo_XmlDoc.Save(zc_XmlFile)
            Return ""
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

End Class
