''' <summary>
''' A two-state flag that marks a storage configuration as active or inactive.
''' </summary>
Public Enum AtivoInativo
    Ativo
    Inativo
End Enum
