''' <summary>
''' One selected grid cell as FrmChangeGroup packs it for dragging: its row, its column and its
''' text. A structure, so that the elements of a ReDim'd array can be filled in place.
''' </summary>
Public Structure CellData
    Public RowIndex As Integer
    Public ColIndex As Integer
    Public Text As String
End Structure
