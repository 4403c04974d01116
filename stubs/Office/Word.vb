' Stand-in for Microsoft Word, a host program that is not on this machine. It holds only the members
' that claExtractTex calls, late-bound as it calls them, and does the plain work of each: a document
' is the text of its file (an RTF file keeps its bold runs), held in a hidden RichTextBox; a form
' feed (Chr 12) is a page break; it has no pictures.

<ProgId("Word.Application")>
Public Class WordApplication
    Public DisplayAlerts As Integer = -1
    Public ReadOnly Browser As WordBrowser
    Private ReadOnly zo_Documents As WordDocuments
    Private zl_Quit As Boolean

    Public Sub New()
        Browser = New WordBrowser(Me)
        zo_Documents = New WordDocuments(Me)
    End Sub

    Public ReadOnly Property Documents As WordDocuments
        Get
            If zl_Quit Then Throw New COMException("Word has quit.")
            Return zo_Documents
        End Get
    End Property

    Public ReadOnly Property ActiveDocument As WordDocument
        Get
            If Documents.zo_Open.Count = 0 Then Throw New COMException("No document is open.")
            Return Documents.zo_Open(Documents.zo_Open.Count - 1)
        End Get
    End Property

    Public ReadOnly Property Selection As WordSelection
        Get
            Return ActiveDocument.zo_Selection
        End Get
    End Property

    Public ReadOnly Property Application As WordApplication
        Get
            Return Me
        End Get
    End Property

    Public Sub Quit()
        zo_Documents.zo_Open.Clear()
        zl_Quit = True
    End Sub
End Class

Public Class WordDocuments
    Friend ReadOnly zo_Open As New List(Of WordDocument)
    Private ReadOnly zo_App As WordApplication

    Friend Sub New(ByVal oApp As WordApplication)
        zo_App = oApp
    End Sub

    ''' <summary>
    ''' ConfirmConversions is ignored, and Word's other Open arguments are absent; in Word,
    ''' ConfirmConversions decides whether the Convert File dialog is shown for a file that is not
    ''' in Word format.
    ''' </summary>
    Public Function Open(ByVal FileName As String, Optional ByVal ConfirmConversions As Object = Nothing, Optional ByVal [ReadOnly] As Object = False) As WordDocument
        Dim oDoc As New WordDocument(zo_App, FileName, CBool([ReadOnly]))
        zo_Open.Add(oDoc)
        Return oDoc
    End Function
End Class

Public Class WordDocument
    Public ReadOnly Application As WordApplication
    Friend ReadOnly zo_Box As New RichTextBox
    Friend ReadOnly zo_Selection As WordSelection
    Private zc_File As String
    Private zl_Rtf As Boolean
    Private ReadOnly zl_ReadOnly As Boolean

    Friend Sub New(ByVal oApp As WordApplication, ByVal cFile As String, ByVal lReadOnly As Boolean)
        Application = oApp
        zc_File = cFile
        zl_ReadOnly = lReadOnly
        Dim cText As String = File.ReadAllText(cFile)
        zl_Rtf = cText.StartsWith("{\rtf")
        If zl_Rtf Then zo_Box.Rtf = cText Else zo_Box.Text = cText
        zo_Selection = New WordSelection(Me)
    End Sub

    ''' <summary>SaveChanges -1 saves first; 0 closes without saving.</summary>
    Public Sub Close(Optional ByVal SaveChanges As Object = 0, Optional ByVal OriginalFormat As Object = Nothing, Optional ByVal RouteDocument As Object = Nothing)
        If TypeOf SaveChanges Is Integer AndAlso CInt(SaveChanges) = -1 Then Save()
        Application.Documents.zo_Open.Remove(Me)
        zo_Box.Dispose()
    End Sub

    ''' <summary>Writes the document back to its file, in the format it was opened in.</summary>
    Public Sub Save()
        If zl_ReadOnly Then Throw New COMException("This document is read-only.")
        File.WriteAllText(zc_File, If(zl_Rtf, z_Rtf(0, zo_Box.TextLength), zo_Box.Text))
    End Sub

    ''' <summary>FileFormat 6 RTF, 10 filtered HTML, any other plain text. The document then is the new file.</summary>
    Public Sub SaveAs(ByVal FileName As String, Optional ByVal FileFormat As Object = 0)
        Select Case CInt(FileFormat)
            Case 6
                File.WriteAllText(FileName, z_Rtf(0, zo_Box.TextLength))
            Case 10
                File.WriteAllText(FileName, z_Html(), System.Text.Encoding.UTF8)
            ' FileFormat 0 also lands here and writes plain text, whereas in Word 0
            ' (wdFormatDocument) saves in Word's own document format.
            Case Else
                File.WriteAllText(FileName, zo_Box.Text)
        End Select
        zc_File = FileName
        zl_Rtf = CInt(FileFormat) = 6
    End Sub

    ''' <summary>One paragraph a line; a line whose first character is bold is written bold.</summary>
    Private Function z_Html() As String
        Dim oHtml As New System.Text.StringBuilder("<html><head><meta charset=""utf-8""><title></title></head><body>" & vbCrLf)
        Dim nStart As Integer = 0
        For Each cLine As String In zo_Box.Text.Split(CChar(vbLf))
            Dim cText As String = cLine.TrimEnd(CChar(vbCr)).Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;")
            If cText = "" Then
                cText = "&nbsp;"
            ElseIf z_IsBold(nStart, 1) Then
                cText = "<b>" & cText & "</b>"
            End If
            oHtml.Append("<p>" & cText & "</p>" & vbCrLf)
            nStart += cLine.Length + 1
        Next
        Return oHtml.Append("</body></html>").ToString
    End Function

    ''' <summary>RTF of a range: Unicode escapes, paragraphs and bold runs.</summary>
    Friend Function z_Rtf(ByVal nStart As Integer, ByVal nLen As Integer) As String
        Dim oRtf As New System.Text.StringBuilder("{\rtf1\ansi\deff0{\fonttbl{\f0 SimSun;}}\uc1\f0 ")
        Dim lBold As Boolean = False
        Dim cText As String = zo_Box.Text
        For nLop As Integer = nStart To nStart + nLen - 1
            Dim c As Char = cText(nLop)
            If c = vbLf Then
                oRtf.Append("\par ")
                Continue For
            End If
            If z_IsBold(nLop, 1) <> lBold Then
                lBold = Not lBold
                oRtf.Append(If(lBold, "\b ", "\b0 "))
            End If
            If c = "\"c OrElse c = "{"c OrElse c = "}"c Then
                oRtf.Append("\" & c)
            ElseIf AscW(c) > 127 Then
                oRtf.Append("\u" & If(AscW(c) > 32767, AscW(c) - 65536, AscW(c)) & "?")
            ElseIf c <> vbCr Then
                oRtf.Append(c)
            End If
        Next
        Return oRtf.Append("}").ToString
    End Function

    ''' <summary>-1 all bold, 0 none, 9999999 mixed (Word's "undefined").</summary>
    Friend Function z_Bold(ByVal nStart As Integer, ByVal nLen As Integer) As Integer
        Dim nBold As Integer = 0
        For nLop As Integer = nStart To nStart + nLen - 1
            nBold += If(z_IsBold(nLop, 1), 1, 0)
        Next
        If nBold = 0 Then Return 0
        Return If(nBold = nLen, -1, 9999999)
    End Function

    Private Function z_IsBold(ByVal nStart As Integer, ByVal nLen As Integer) As Boolean
        zo_Box.Select(nStart, nLen)
        Return zo_Box.SelectionFont IsNot Nothing AndAlso zo_Box.SelectionFont.Bold
    End Function
End Class

Public Class WordSelection
    Private ReadOnly zo_Doc As WordDocument
    Private zn_Start As Integer
    Private zn_End As Integer

    Friend Sub New(ByVal oDoc As WordDocument)
        zo_Doc = oDoc
    End Sub

    Public ReadOnly Property Application As WordApplication
        Get
            Return zo_Doc.Application
        End Get
    End Property

    Public Property Start As Integer
        Get
            Return zn_Start
        End Get
        Set(ByVal value As Integer)
            zn_Start = Math.Max(0, Math.Min(value, zo_Doc.zo_Box.TextLength))
            zn_End = Math.Max(zn_End, zn_Start)
        End Set
    End Property

    Public Property [End] As Integer
        Get
            Return zn_End
        End Get
        Set(ByVal value As Integer)
            zn_End = Math.Max(0, Math.Min(value, zo_Doc.zo_Box.TextLength))
            zn_Start = Math.Min(zn_Start, zn_End)
        End Set
    End Property

    ''' <summary>
    ''' Read-only in this stub; in Word, Selection.Text can also be set, which replaces the selected
    ''' text.
    ''' </summary>
    Public ReadOnly Property Text As String
        Get
            Return zo_Doc.zo_Box.Text.Substring(zn_Start, zn_End - zn_Start)
        End Get
    End Property

    Public ReadOnly Property Font As New WordFont(Me)

    Public ReadOnly Property Find As New WordFind(Me)

    Friend ReadOnly Property Document As WordDocument
        Get
            Return zo_Doc
        End Get
    End Property

    Public Sub WholeStory()
        zn_Start = 0
        zn_End = zo_Doc.zo_Box.TextLength
    End Sub

    ''' <summary>Unit 6 (wdStory): to the end of the document.</summary>
    Public Sub EndKey(Optional ByVal Unit As Object = 5)
        If CInt(Unit) = 6 Then
            zn_Start = zo_Doc.zo_Box.TextLength
        Else
            Dim nLineEnd As Integer = zo_Doc.zo_Box.Text.IndexOf(vbLf, zn_End)
            zn_Start = If(nLineEnd < 0, zo_Doc.zo_Box.TextLength, nLineEnd)
        End If
        zn_End = zn_Start
    End Sub

    ''' <summary>Puts the selected text, as text and as RTF, on the clipboard.</summary>
    Public Sub Copy()
        If zn_End <= zn_Start Then Throw New COMException("The selection is empty.")
        Dim oData As New DataObject
        oData.SetData(DataFormats.UnicodeText, Text)
        oData.SetData(DataFormats.Rtf, zo_Doc.z_Rtf(zn_Start, zn_End - zn_Start))
        Clipboard.SetDataObject(oData, True)
    End Sub
End Class

Public Class WordFont
    Private ReadOnly zo_Sel As WordSelection

    Friend Sub New(ByVal oSel As WordSelection)
        zo_Sel = oSel
    End Sub

    Public Property Bold As Integer
        Get
            Return zo_Sel.Document.z_Bold(zo_Sel.Start, zo_Sel.End - zo_Sel.Start)
        End Get
        Set(ByVal value As Integer)
            Dim oBox As RichTextBox = zo_Sel.Document.zo_Box
            For nLop As Integer = zo_Sel.Start To zo_Sel.End - 1
                oBox.Select(nLop, 1)
                Dim oFont As Drawing.Font = If(oBox.SelectionFont, oBox.Font)
                ' Any nonzero value sets bold, so Word's wdToggle (9999998) makes every selected
                ' character bold here instead of toggling it.
                oBox.SelectionFont = New Drawing.Font(oFont, If(value <> 0, oFont.Style Or Drawing.FontStyle.Bold, oFont.Style And Not Drawing.FontStyle.Bold))
            Next
        End Set
    End Property
End Class

Public Class WordFind
    Private ReadOnly zo_Sel As WordSelection
    Public Text As String = ""
    Public Forward As Boolean = True
    Public Wrap As Integer
    Public Format As Boolean
    Public MatchCase As Boolean
    Public MatchWholeWord As Boolean
    Public MatchByte As Boolean
    Public MatchWildcards As Boolean
    Public MatchSoundsLike As Boolean
    Public MatchAllWordForms As Boolean

    Friend Sub New(ByVal oSel As WordSelection)
        zo_Sel = oSel
    End Sub

    ''' <summary>
    ''' Returns this same object, so setting Replacement.Text overwrites the search Text and
    ''' Replacement.ClearFormatting clears this Format; in Word, Replacement is a separate object.
    ''' </summary>
    Public ReadOnly Property Replacement As WordFind
        Get
            Return Me
        End Get
    End Property

    Public Sub ClearFormatting()
        Format = False
    End Sub

    ''' <summary>Selects the next match after the selection. "^g" (any graphic) never matches: a text document holds none.</summary>
    Public Function Execute() As Boolean
        If Text = "" OrElse Text = "^g" Then Return False
        Dim cDoc As String = zo_Sel.Document.zo_Box.Text
        ' Forward, Format, MatchWholeWord, MatchWildcards and the other Match flags are ignored
        ' here: the search always runs forward from the selection's end, with only MatchCase
        ' applied, while Word honors them.
        Dim nPos As Integer = cDoc.IndexOf(Text, zo_Sel.End, If(MatchCase, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase))
        If nPos < 0 AndAlso Wrap = 1 Then nPos = cDoc.IndexOf(Text, 0, If(MatchCase, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase))
        If nPos < 0 Then Return False
        zo_Sel.End = nPos + Text.Length
        zo_Sel.Start = nPos
        Return True
    End Function
End Class

Public Class WordBrowser
    Private ReadOnly zo_App As WordApplication

    Friend Sub New(ByVal oApp As WordApplication)
        zo_App = oApp
    End Sub

    ''' <summary>Moves the insertion point to the start of the next page; stays where it is on the last page.</summary>
    Public Sub [Next]()
        Dim oSel As WordSelection = zo_App.Selection
        Dim nPos As Integer = oSel.Document.zo_Box.Text.IndexOf(ChrW(12), oSel.Start)
        If nPos >= 0 Then
            oSel.End = nPos + 1
            oSel.Start = nPos + 1
        End If
    End Sub
End Class
