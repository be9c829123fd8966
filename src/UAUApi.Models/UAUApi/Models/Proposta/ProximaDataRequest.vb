' Carries six settable inputs of the Date, String, Boolean, Byte and Integer types, and none of
' them is checked.
Namespace UAUApi.Models.Proposta
Public Class ProximaDataRequest
    Public Property inicio As Date
    Public Property codtipo_venc As String
    ''' <summary>
    ''' If the caller never sets iprim_vez, it stays False, the Boolean default.
    ''' </summary>
    Public Property iprim_vez As Boolean
    Public Property b_tipo As Byte
    Public Property icod_emp As Integer
    Public Property scod_obr As String
End Class
End Namespace
