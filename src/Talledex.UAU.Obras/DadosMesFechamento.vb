''' <summary>
''' Value type, copied on assignment, holding two dates and a Quem string.
''' </summary>
Public Structure DadosMesFechamento

    Public Property Mes As Date
    Public Property Quem As String
    Public Property Data As Date

End Structure
