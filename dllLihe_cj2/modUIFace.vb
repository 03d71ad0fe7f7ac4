''' <summary>
''' Declares a module with no members, holding no state or code.
''' </summary>
Public Module modUIFace
End Module
