' Wraps one atendimento for saving, and the Validator attribute ties it to a FluentValidation
' validator class.
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Atendimento
<Validator(GetType(GravarAtendimentoRequestValidation))>
Public Class GravarAtendimentoRequest
    Public Property atendimento As Atendimento
End Class
End Namespace
