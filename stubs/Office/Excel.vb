' Stand-in for Microsoft Excel, a host program that is not on this machine. It holds only the members
' that claExtractTex calls, late-bound as it calls them: a workbook is the text of its file, its
' sheets are the parts between form feeds (Chr 12), and SaveAs -4158 (text) writes the active sheet.

<ProgId("Excel.Application")>
Public Class ExcelApplication
    Private ReadOnly zo_Workbooks As ExcelWorkbooks
    Private zl_Quit As Boolean

    Public Sub New()
        zo_Workbooks = New ExcelWorkbooks
    End Sub

    Public ReadOnly Property Workbooks As ExcelWorkbooks
        Get
            If zl_Quit Then Throw New COMException("Excel has quit.")
            Return zo_Workbooks
        End Get
    End Property

    Public ReadOnly Property ActiveWorkbook As ExcelWorkbook
        Get
            If Workbooks.zo_Open.Count = 0 Then Throw New COMException("No workbook is open.")
            Return Workbooks.zo_Open(Workbooks.zo_Open.Count - 1)
        End Get
    End Property

    Public Sub Quit()
        zo_Workbooks.zo_Open.Clear()
        zl_Quit = True
    End Sub
End Class

Public Class ExcelWorkbooks
    Friend ReadOnly zo_Open As New List(Of ExcelWorkbook)

    Public Function Open(ByVal Filename As String, Optional ByVal UpdateLinks As Object = Nothing, Optional ByVal [ReadOnly] As Object = False) As ExcelWorkbook
        Dim oBook As New ExcelWorkbook(Me, File.ReadAllText(Filename))
        zo_Open.Add(oBook)
        Return oBook
    End Function
End Class

Public Class ExcelWorkbook
    Public ReadOnly Sheets As New ExcelSheets
    Private ReadOnly zo_Books As ExcelWorkbooks

    Friend Sub New(ByVal oBooks As ExcelWorkbooks, ByVal cText As String)
        zo_Books = oBooks
        For Each cSheet As String In cText.Split(ChrW(12))
            Sheets.zo_List.Add(New ExcelSheet(Sheets, cSheet))
        Next
        Sheets.zo_Active = Sheets.zo_List(0)
    End Sub

    ''' <summary>FileFormat -4158 (xlText) writes the active sheet's text; other formats are not supported here.</summary>
    Public Sub SaveAs(ByVal Filename As String, Optional ByVal FileFormat As Object = -4158)
        If CInt(FileFormat) <> -4158 Then Throw New COMException("Only text (-4158) can be written here.")
        File.WriteAllText(Filename, Sheets.zo_Active.zc_Text)
    End Sub

    Public Sub Close(Optional ByVal SaveChanges As Object = False, Optional ByVal Filename As Object = Nothing, Optional ByVal RouteWorkbook As Object = Nothing)
        zo_Books.zo_Open.Remove(Me)
    End Sub
End Class

Public Class ExcelSheets
    Friend ReadOnly zo_List As New List(Of ExcelSheet)
    Friend zo_Active As ExcelSheet

    Public ReadOnly Property Count As Integer
        Get
            Return zo_List.Count
        End Get
    End Property

    ''' <summary>1-based, as in Excel.</summary>
    Default Public ReadOnly Property Item(ByVal Index As Integer) As ExcelSheet
        Get
            Return zo_List(Index - 1)
        End Get
    End Property
End Class

Public Class ExcelSheet
    Friend ReadOnly zc_Text As String
    Private ReadOnly zo_Sheets As ExcelSheets

    Friend Sub New(ByVal oSheets As ExcelSheets, ByVal cText As String)
        zo_Sheets = oSheets
        zc_Text = cText.Trim(CChar(vbCr), CChar(vbLf))
    End Sub

    Public Sub Activate()
        zo_Sheets.zo_Active = Me
    End Sub
End Class
