''' <summary>
''' Escapes text for SQL LIKE patterns.
''' </summary>
Public Class DatumDea_
    ''' <summary>
    ''' 用于 LIKE '%...%' ESCAPE 的文本：%、_、[ 和转义字符本身前加 cEsc，单引号成对。
    ''' </summary>
    Public Shared Function z_ChecLikeStri(ByVal cStri As String, ByVal cEsc As Char) As String
        Dim oText As New System.Text.StringBuilder
        For Each c As Char In cStri
            ' With cEsc "\", 50%_a' becomes 50\%\_a'' once the quote doubling below is done.
            If c = cEsc OrElse c = "%"c OrElse c = "_"c OrElse c = "["c Then oText.Append(cEsc)
            oText.Append(c)
        Next
        Return oText.ToString.Replace("'", "''")
    End Function
End Class
