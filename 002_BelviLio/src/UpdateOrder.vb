''' <summary>
''' The order in which the table adapter managers save changed rows: inserts, then updates, then
''' deletes, or updates first. Deleted rows always go last.
''' </summary>
Public Enum UpdateOrder
    InsertUpdateDelete = 0
    UpdateInsertDelete = 1
End Enum
