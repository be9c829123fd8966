' Request shapes for contract execution-tracking operations: each class only holds the inputs of
' one operation, with no validation or defaults beyond those of its property types. Three classes
' use enum types from the imported namespace, which is why the Imports is needed.
Imports UAU.ContratosVendas.AppServices

Namespace UAUApi.Models.AcompContratos
    Public Class ConsultarEmpresaObrasAcompanhamentoExecucaoRequest
        Public Property usuario As String
    End Class

    Public Class ExportarServicosPorEmpresaObraUsuarioRequest
        ''' <summary>
        ''' Company codes are Short here and in the other requests, so values outside -32768 to
        ''' 32767 cannot be held, while the work site code is a String.
        ''' </summary>
        Public Property codigo_empresa As Short
        Public Property codigo_obra As String
        Public Property usuario As String
    End Class

    Public Class ImportarDadosACRequest
        Public Property codigo_emp As Short
        Public Property cod_obr As String
        Public Property cod_cont As Integer
        ''' <summary>
        ''' Booleans default to False, so a caller that omits trazer_ac gets False.
        ''' </summary>
        Public Property trazer_ac As Boolean
        Public Property usr_login As String
    End Class

    Public Class RetornarQtdeAcItemRequest
        Public Property codigo_emp As Short
        Public Property cod_cont As Integer
        Public Property num_item As Short
    End Class

    Public Class RetornarQtdeAcEstruturaRequest
        Public Property codigo_emp As Short
        Public Property cod_cont As Integer
        Public Property num_item As Short
        Public Property cod_est As String
        Public Property seq_est As String
    End Class

    Public Class ExportarDadosPKRequest
        Public Property empresa_aec As Short
        Public Property contrato_aec As Integer
        Public Property cod_aec As Short
        Public Property item_aec As Short
        Public Property serv_aec As String
        Public Property cod_item_aec As String
        Public Property sequencia_aec As String
        ''' <summary>
        ''' Unset DateTime properties hold DateTime.MinValue rather than Nothing, so the property
        ''' alone cannot tell an absent date from that value.
        ''' </summary>
        Public Property inicio_aec As DateTime
        Public Property fim_aec As DateTime
        Public Property qtde_aec As Decimal
        Public Property porc_aec As Decimal
        Public Property status_aec As Byte
        Public Property cod_med_aec As Integer
        Public Property criacao_aec As DateTime
        Public Property etapa_aec As String
        Public Property obs_aec As String
        Public Property usuario_aec As String
    End Class

    Public Class BuscarContratosRequest
        Public Property empresa_cont As Short
        Public Property obra_cont As String
    End Class

    Public Class ConsultarContratosPorEmpresaObrasRequest
        Public Property empresa As Short
        ''' <summary>
        ''' codigo_obras is a single String; nothing in this class splits or checks its contents.
        ''' </summary>
        Public Property codigo_obras As String
    End Class

    Public Class ConsultarAcompanhamentoDeExecucaoDeContratoRequest
        Public Property empresa As Short
        Public Property cod_contratos As String
        Public Property status As String
        ''' <summary>
        ''' Dates here are Strings, unlike the DateTime fields of ExportarDadosPKRequest, so this
        ''' class enforces no format.
        ''' </summary>
        Public Property data_inicio As String
        Public Property data_fim As String
        Public Property status_fvs As Integer
    End Class

    Public Class ConsultarDadosDoAcompanhamentoDeExecucaoDeContratoRequest
        Public Property cod_acomp As Integer
        Public Property empresa As Short
        Public Property cod_contrato As Integer
        Public Property item As Short
        Public Property sequencia As String
        ''' <summary>
        ''' Byte limits this to 0 through 255.
        ''' </summary>
        Public Property qtdecasa_dec As Byte
    End Class

    Public Class ContratoValidoParaAlteracaoDeItensOuAcompanhamentosRequest
        ''' <summary>
        ''' Enum properties left unset hold the enum's zero value.
        ''' </summary>
        Public Property tp_alteracao As TipoAlteracao
        Public Property tp_acao As AcaoRegistro
        ''' <summary>
        ''' Each valida_ flag defaults to False when not supplied.
        ''' </summary>
        Public Property valida_aprovacao As Boolean
        Public Property valida_situacao As Boolean
        Public Property valida_datas As Boolean
        Public Property data_ini As String
        Public Property data_termino As String
        Public Property empresa As Short
        Public Property cod_contrato As Integer
    End Class

    Public Class ObterCasasDecimaisDoContratoRequest
        Public Property tpconfcasas_decimais As TipoConfigCasasDecimais
        Public Property empresa As Short
        Public Property cod_contrato As Integer
    End Class
End Namespace
