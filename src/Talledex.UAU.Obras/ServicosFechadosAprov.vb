''' <summary>
''' Repositorio.ServicoFechadoInfo plus an Integer Aprovado value and a Boolean TemEstrutura flag.
''' </summary>
Public Class ServicosFechadosAprov

    Inherits Repositorio.ServicoFechadoInfo

    Public Property Aprovado As Integer

    Public Property TemEstrutura As Boolean


End Class
