''' <summary>
''' Flags of the AtInat_ and Sim/Não columns as numbers, to be written into SQL text: 0 false.
''' </summary>
Public NotInheritable Class Democrata
    Public Const Falso As Integer = 0
End Class
