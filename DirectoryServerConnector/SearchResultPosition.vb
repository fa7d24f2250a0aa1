''' <summary>
''' Holds a start position and length; Dim fields in a Structure are Public.
''' </summary>
Public Structure SearchResultPosition

    Dim StartPosition As Integer
    Dim Length As Integer

End Structure
