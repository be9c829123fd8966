' Plain request models for the contract follow-up operations: each class only carries input values
' as public properties, with no validation or behaviour of its own, so any range or presence
' checks happen wherever they are consumed.
Namespace UAUApi.Models.AcompContratos

    Public Class GravarAcompanhamentoContratoRequest

#Region "Atributos públicos"

        Public Property acomp_exec_contrato As Acompanhamento
        Public Property casadec_cont As CasaDecimal
        Public Property casadec_geral As CasaDecimal
        Public Property obra As String
        ''' <summary>
        ''' Date is a value type, so an omitted mes_pl holds Date.MinValue rather than Nothing.
        ''' </summary>
        Public Property mes_pl As Date
        Public Property indice As Short
        Public Property empresa_ativa As Short
        Public Property usuario_logado As String

#End Region

    End Class

    Public Class RetornarQtdeAcompanhadaDoItemRequest

#Region "Atributos públicos"

        Public Property empresa As Short
        Public Property numero_contrato As Int32
        Public Property servico As String
        Public Property codigo_acompanhamento As Int32
        Public Property sequencia As String
        Public Property cod_item As String
        Public Property item_cont As Int32
        ''' <summary>
        ''' Byte limits qtdecasa_dec to the range 0 through 255.
        ''' </summary>
        Public Property qtdecasa_dec As Byte

#End Region

    End Class

    Public Class VerificarSeUltimaMedicaoContratoRequest

#Region "Atributos públicos"

        Public Property empresa As Short
        Public Property contrato As Integer

#End Region

    End Class

    Public Class RetornarMaiorMedicaoAbertaPorContratoRequest

#Region "Atributos públicos"

        Public Property cod_empresa As Int32
        Public Property cod_contrato As Int32

#End Region

    End Class

    Public Class VerificarUnicidadeCSFPorAcompContratoRequest

#Region "Atributos públicos"

        Public Property cod_empresa As Int32
        Public Property cod_contrato As Int32
        ''' <summary>
        ''' Unlike codigo_acompanhamento above, which is a single Int32, cod_acomp carries several
        ''' codes as strings, and it stays Nothing until set.
        ''' </summary>
        Public Property cod_acomp As String()

#End Region

    End Class

    Public Class ConsultarContratosAprovadosPorChaveRequest

#Region "Atributos públicos"

        Public Property empresaObra As String

#End Region

    End Class

End Namespace
