''' <summary>
''' Result viewer source, UAU 0 or Personalizada 1; the filter variant adds Ambos.
''' </summary>
Public Enum EnumOrigemVisualizadoreResultado
    UAU = 0
    Personalizada = 1
End Enum
