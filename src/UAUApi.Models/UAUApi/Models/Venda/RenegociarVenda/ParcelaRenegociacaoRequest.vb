' Holds one installment of a renegotiation as plain data with no logic of its own, so values are
' kept exactly as assigned. Checking is left to ParcelaRenegociacaoRequestValidation, which
' FluentValidation's attribute-based lookup finds through the Validator attribute on the class.
' The class shares its name with Proposta.ParcelaRenegociacaoRequest, so code importing both
' namespaces must qualify which one it means.
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Venda.RenegociarVenda
    ''' <summary>
    ''' One installment generated for a renegotiation, with the columns of the generated installments
    ''' (the _pg fields). Optional values are nullable, so an omitted field stays Nothing.
    ''' </summary>
    <Validator(GetType(ParcelaRenegociacaoRequestValidation))>
    Public Class ParcelaRenegociacaoRequest
        ''' <summary>
        ''' These two keys are non-nullable Integers, so an omitted value binds as 0 rather than
        ''' Nothing.
        ''' </summary>
        Public Property NumParc_pg As Integer
        Public Property NumParcGer_pg As Integer
        Public Property Tipo_pg As String
        Public Property Data_pg As Date?
        Public Property Valor_pg As Decimal?
        Public Property DtParc_pg As Date?
        Public Property AmortParc_pg As Byte?
        Public Property BeginEndParc_pg As Byte?
        Public Property GrupoParc_pg As Short?
        Public Property TotParcGrupo_pg As Short?
        Public Property TotParc_pg As Short?
        Public Property ComoParc_pg As String
        Public Property DtJurParc_pg As Date?
        Public Property JurosParc_pg As Decimal?
        Public Property DataSegJuros_pg As Date?
        Public Property PorcSegJuros_pg As Decimal?
        Public Property DtIdxParc_pg As Date?
        Public Property IdxReaj_pg As String
        Public Property GrupoIdx_pg As Short?
        Public Property DtJurosComJuros_pg As Byte?
        Public Property CobrarJurosProRata_pg As Byte?
        Public Property CobrarJurosProRataPrimeiroMes_pg As Byte?
        Public Property CarenciaAtraso_pg As Short?
        Public Property CarenciaAtrasoCorrecao_pg As Short?
        Public Property DataCompetencia_pg As Date?
        ''' <summary>
        ''' This class puts no length or format limit on any Cap_ string.
        ''' </summary>
        Public Property Cap_pg As String
        Public Property CapAcrescimo_pg As String
        Public Property CapDesconto_pg As String
        Public Property CapDescontoCusta_pg As String
        Public Property CapDescontoAntec_pg As String
        Public Property CapCorrecao_pg As String
        Public Property CapCorrecaoAtr_pg As String
        Public Property CapDescontoCondicional_pg As String
        Public Property CapJuros_pg As String
        Public Property CapJurosAtr_pg As String
        Public Property CapMulta_pg As String
        Public Property CapRepasse_pg As String
        Public Property CapTaxaBol_pg As String
        ''' <summary>
        ''' Flags are Byte?, so an omitted flag stays Nothing and can be told apart from an explicit
        ''' 0.
        ''' </summary>
        Public Property CobrarMulta_pg As Byte?
        Public Property CobrarJurosAtr_pg As Byte?
        Public Property CobrarCorrecao_pg As Byte?
        Public Property CobrarTxAdm_pg As Byte?
        Public Property CobrarImposto_pg As Byte?
        Public Property CobrarCPMF_pg As Byte?
        Public Property OrigemCusta_pg As Byte?
        Public Property RepassarLocador_pg As Byte?
        ''' <summary>
        ''' NumCtp_pg is the only nullable Integer here: omitted, it stays Nothing, unlike the two
        ''' Integer keys above.
        ''' </summary>
        Public Property NumCtp_pg As Integer?
        Public Property TipoSeguro_pg As Byte?
    End Class
End Namespace
