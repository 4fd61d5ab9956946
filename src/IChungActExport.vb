''' <summary>
''' Exposes one read-only string property, Chasu, for implementers to supply.
''' </summary>
Public Interface IChungActExport
    ReadOnly Property Chasu As String
End Interface
