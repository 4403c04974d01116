''' <summary>
''' Declares the class for_Model2, which adds no members of its own.
''' </summary>
Public Class for_Model2
End Class
