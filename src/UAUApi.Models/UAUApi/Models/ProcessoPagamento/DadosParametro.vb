' Holds a flat set of parameters as auto-implemented properties with no logic, so any validation
' or defaulting happens in the code that fills or reads it.
Namespace UAUApi.Models.ProcessoPagamento
    Public Class DadosParametro
        Public Property QtdeCasaDecimais As Byte
        Public Property QtdeCasaDecimaisPreco As Byte
        Public Property CodigoDepartamento As String
        Public Property ReterImposto As Boolean
        Public Property TipoImposto As Byte
        Public Property Aliquota As Double
        ''' <summary>
        ''' Nullable fields like this one can be Nothing to mean no value, while the plain Byte,
        ''' Double and Boolean fields beside them read as zero or False when never set.
        ''' </summary>
        Public Property DataBaseImposto As Date?
        Public Property Protocolo As Integer?
        Public Property Antecipado As Boolean
        Public Property TipoFolha As Byte?
        Public Property MedicaoZero As Boolean
        Public Property TaxaJurosAtraso As Double
        Public Property TaxaMultaAtraso As Double
        Public Property TipoJuros As Byte
        Public Property QtdeParcelas As Integer
        Public Property Retroagir As Short
        Public Property CodigoServicoFiscal As Integer?
        Public Property CidadePracaPgto As Integer?
        Public Property ChaveNFe As String
        Public Property StatusNFe As Byte?
        Public Property EmpresaPaiReembolso As Short?
        Public Property ObraPaiReembolso As String
        Public Property ProcessoPaiReembolso As Integer?
        Public Property NovoBeneficiario As Integer?
        Public Property ApropriarDataPgto As Boolean
    End Class
End Namespace
