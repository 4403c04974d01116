''' <summary>
''' Adds no members of its own, so all of its behavior comes from for_Mod1.
''' </summary>
Public Class Form11
    Inherits for_Mod1

End Class
