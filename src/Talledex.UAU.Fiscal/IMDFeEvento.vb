''' <summary>
''' Exposes, as string arrays, the XML namespaces and schemas that an MDFe event uses.
''' </summary>
Public Interface IMDFeEvento

    ReadOnly Property NameSpaceEvento As String()
    ReadOnly Property SchemaEvento As String()

End Interface
