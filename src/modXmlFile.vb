' Saves a DataTable to an XML file together with its schema and loads such a file back into a
' DataTable. Both methods catch every exception and report failure through their return value:
' False from TableToXml, Nothing from XmlToTable.
Imports System.Xml
Imports System.Data.OleDb
Imports System.Data.SqlClient
Public Class modXmlFile
    Public Shared Function TableToXml(ByVal oTable As DataTable, ByVal cXmlFile As String) As Boolean
        Dim bRet As Boolean = False
        Try
            If oTable.TableName Is Nothing OrElse oTable.TableName = "" Then
                ' An unnamed table gets a random name, because DataTable.WriteXml throws for a
                ' table without one.
                oTable.TableName = "Tb" & System.IO.Path.GetRandomFileName
            End If
            ' An existing file is deleted first; otherwise its folder is created when missing.
            If System.IO.File.Exists(cXmlFile) Then
                System.IO.File.Delete(cXmlFile)
            Else
                Dim sPath = System.IO.Path.GetDirectoryName(cXmlFile)
                If sPath <> "" AndAlso Not System.IO.Directory.Exists(sPath) Then
                    System.IO.Directory.CreateDirectory(sPath)
                End If
            End If
            ' Writing the schema lets XmlToTable restore column types. Success is judged only by
            ' the file existing afterwards.
            oTable.WriteXml(cXmlFile, XmlWriteMode.WriteSchema, False)
            If System.IO.File.Exists(cXmlFile) Then
                bRet = True
            End If

        Catch ex As Exception

        End Try
        Return bRet
    End Function
    Public Shared Function XmlToTable(ByVal cXmlFile As String) As DataTable

        Dim oTable As DataTable = Nothing
        Try
            Dim oSet As New Data.DataSet
            Dim oSettings As New XmlReaderSettings
            ' DTDs are rejected and no external resources are resolved, so a file containing a DTD
            ' fails to load and Nothing is returned.
            oSettings.DtdProcessing = DtdProcessing.Prohibit
            oSettings.XmlResolver = Nothing
            Using oReader As XmlReader = XmlReader.Create(cXmlFile, oSettings)
                oSet.ReadXml(oReader, Data.XmlReadMode.Auto)
            End Using
            ' Only the first table is returned; AcceptChanges marks the loaded rows as unchanged.
            oTable = oSet.Tables(0)
            oTable.AcceptChanges()
        Catch ex As Exception

        End Try

        Return oTable
    End Function

End Class
