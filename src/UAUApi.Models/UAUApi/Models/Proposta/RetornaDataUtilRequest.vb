' Carries a Date, a Byte b_tipo and an Integer icod_emp, and an unset data stays at Date.MinValue.
Namespace UAUApi.Models.Proposta
Public Class RetornaDataUtilRequest
    Public Property data As Date
    Public Property b_tipo As Byte
    Public Property icod_emp As Integer
End Class
End Namespace
