' Bundles the integer keys num_prosp, num_grlc, num_pgr and num_rlc with three dates, a Byte tipo
' and the usuario string in one request object.
Namespace UAUApi.Models.Prospect
Public Class AlterarAgrupRelacionamentoDoProspectRequest

    Public Property num_prosp As Integer
    Public Property num_grlc As Integer
    Public Property num_pgr As Integer
    Public Property num_rlc As Integer
    Public Property data_prev As Date
    ''' <summary>
    ''' Unset Date properties hold Date.MinValue rather than Nothing, because Date is a value type.
    ''' </summary>
    Public Property data_fim As Date
    ''' <summary>
    ''' As a Byte, tipo can only hold values from 0 to 255.
    ''' </summary>
    Public Property tipo As Byte
    Public Property data_cadastro As Date
    Public Property usuario As String

End Class
End Namespace
