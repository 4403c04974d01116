Imports System.Globalization

''' <summary>
''' 日期与文本的转换。
''' </summary>
Public Class namDates

    ''' <summary>
    ''' 文本转为日期；不是日期时返回 dDefault。nFlag 0 为列表中选中的值，1 为赋入的值，两者转换相同。
    ''' </summary>
    Public Shared Function StrToDate(ByVal cText As String, ByVal dDefault As Date, ByVal nFlag As Integer) As Date
        Dim dDate As Date
        If cText IsNot Nothing Then
            cText = cText.Trim
            ' The current culture is tried first and the invariant culture second, so text in the
            ' user's local format and the form written by DateToStr_d both parse.
            If Date.TryParse(cText, CultureInfo.CurrentCulture, DateTimeStyles.None, dDate) OrElse _
               Date.TryParse(cText, CultureInfo.InvariantCulture, DateTimeStyles.None, dDate) Then
                Return dDate
            End If
        End If
        ' Nothing, blank or unparsable text gives dDefault.
        Return dDefault
    End Function

    ''' <summary>
    ''' "yyyy-MM-dd"
    ''' </summary>
    Public Shared Function DateToStr_d(ByVal dDate As Date) As String
        ' The invariant culture keeps separators and Gregorian digits fixed whatever the user's
        ' settings, so this text parses back in StrToDate.
        Return dDate.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' "yyyy-MM-dd HH:mm:ss"
    ''' </summary>
    Public Shared Function DateToStr_s(ByVal dDate As Date) As String
        Return dDate.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
    End Function

End Class
