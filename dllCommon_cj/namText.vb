''' <summary>
''' Declares a module with no members, so it holds no state or code.
''' </summary>
Public Module namText
End Module
