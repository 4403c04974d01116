' Stand-in for Microsoft PowerPoint, a host program that is not on this machine. It holds only the
' members that claExtractTex calls, late-bound as it calls them: a presentation is the text of its
' file, its slides are the parts between form feeds (Chr 12), and a slide's shapes are its blocks of
' lines between blank lines. Walking the slides goes through the window's selection, as in PowerPoint.

<ProgId("PowerPoint.Application")>
Public Class PowerPointApplication
    Public Visible As Integer = 0
    Public WindowState As Integer = 1
    Public ReadOnly Presentations As New PptPresentations
    Public ReadOnly ActiveWindow As New PptWindow(Me)

    Public ReadOnly Property ActivePresentation As PptPresentation
        Get
            If Presentations.zo_Open.Count = 0 Then Throw New COMException("No presentation is open.")
            Return Presentations.zo_Open(Presentations.zo_Open.Count - 1)
        End Get
    End Property

    ''' <summary>
    ''' This Quit only closes the open presentations and the object stays usable, while PowerPoint's
    ''' Quit ends the application.
    ''' </summary>
    Public Sub Quit()
        Presentations.zo_Open.Clear()
    End Sub
End Class

Public Class PptPresentations
    Friend ReadOnly zo_Open As New List(Of PptPresentation)

    ''' <summary>
    ''' ReadOnly is ignored here; PowerPoint honours it.
    ''' </summary>
    Public Function Open(ByVal FileName As String, Optional ByVal [ReadOnly] As Object = 0) As PptPresentation
        Dim oPres As New PptPresentation(Me, File.ReadAllText(FileName))
        zo_Open.Add(oPres)
        Return oPres
    End Function
End Class

Public Class PptPresentation
    Public ReadOnly Slides As New List(Of List(Of String))
    Private ReadOnly zo_Owner As PptPresentations

    Friend Sub New(ByVal oOwner As PptPresentations, ByVal cText As String)
        zo_Owner = oOwner
        For Each cSlide As String In cText.Split(ChrW(12))
            Dim aShape As New List(Of String)
            For Each cBlock As String In System.Text.RegularExpressions.Regex.Split(cSlide.Replace(vbCrLf, vbLf), "\n\s*\n")
                If cBlock.Trim <> "" Then aShape.Add(cBlock.Trim)
            Next
            Slides.Add(aShape)
        Next
    End Sub

    Public Sub Close()
        zo_Owner.zo_Open.Remove(Me)
    End Sub
End Class

Public Class PptWindow
    Private ReadOnly zo_App As PowerPointApplication
    Public ReadOnly View As PptView
    Public ReadOnly Selection As PptSelection
    Friend zn_Slide As Integer = 1

    Friend Sub New(ByVal oApp As PowerPointApplication)
        zo_App = oApp
        View = New PptView(Me)
        Selection = New PptSelection(Me)
    End Sub

    Friend ReadOnly Property CurrentSlide As List(Of String)
        Get
            Return zo_App.ActivePresentation.Slides(zn_Slide - 1)
        End Get
    End Property
End Class

Public Class PptView
    Private ReadOnly zo_Window As PptWindow

    Friend Sub New(ByVal oWindow As PptWindow)
        zo_Window = oWindow
    End Sub

    ''' <summary>
    ''' No range check here, so a bad index fails only when the slide is next read; PowerPoint's
    ''' GotoSlide rejects it at once.
    ''' </summary>
    Public Sub GotoSlide(ByVal Index As Integer)
        zo_Window.zn_Slide = Index
        zo_Window.Selection.zn_Shape = 0
    End Sub
End Class

''' <summary>The window's selection; SlideRange is the current slide, TextRange the selected shape's text.</summary>
Public Class PptSelection
    Private ReadOnly zo_Window As PptWindow
    Friend zn_Shape As Integer = 0

    Friend Sub New(ByVal oWindow As PptWindow)
        zo_Window = oWindow
    End Sub

    Public ReadOnly Property SlideRange As PptSelection
        Get
            Return Me
        End Get
    End Property

    Public ReadOnly Property Shapes As PptShapes
        Get
            Return New PptShapes(Me, zo_Window.CurrentSlide.Count)
        End Get
    End Property

    ''' <summary>Selecting the slide range leaves no shape selected.</summary>
    Public Sub [Select]()
        zn_Shape = 0
    End Sub

    Public ReadOnly Property TextRange As PptTextRange
        Get
            If zn_Shape = 0 Then Throw New COMException("No shape with text is selected.")
            Return New PptTextRange(zo_Window.CurrentSlide(zn_Shape - 1))
        End Get
    End Property
End Class

Public Class PptShapes
    Private ReadOnly zo_Selection As PptSelection
    Public ReadOnly Count As Integer

    Friend Sub New(ByVal oSelection As PptSelection, ByVal nCount As Integer)
        zo_Selection = oSelection
        Count = nCount
    End Sub

    Default Public ReadOnly Property Item(ByVal Index As Integer) As PptShape
        Get
            If Index < 1 OrElse Index > Count Then Throw New COMException("The index is out of range.")
            Return New PptShape(zo_Selection, Index)
        End Get
    End Property
End Class

Public Class PptShape
    Private ReadOnly zo_Selection As PptSelection
    Private ReadOnly zn_Index As Integer

    Friend Sub New(ByVal oSelection As PptSelection, ByVal nIndex As Integer)
        zo_Selection = oSelection
        zn_Index = nIndex
    End Sub

    Public Sub [Select]()
        zo_Selection.zn_Shape = zn_Index
    End Sub
End Class

Public Class PptTextRange
    ''' <summary>
    ''' Text cannot be set here, unlike PowerPoint's TextRange.Text.
    ''' </summary>
    Public ReadOnly Text As String

    Friend Sub New(ByVal cText As String)
        Text = cText
    End Sub
End Class
