Option Strict Off
Option Explicit On

Partial Public Class GerPropostaVenda

#Region "Enumeradores"
    'GCONTROL-721 Opção para consulta da proposta por empresa / obra
    Public Enum EnumOpcaoConsultaProposta
        Empresa
        EmpObra
        EmpNumProp
    End Enum
    'GCONTROL-8115
    Public Enum EnumOpcaoUsuarioStatus
        ''' <summary>
        ''' Starts at 1, so an unset variable (0) matches no member.
        ''' </summary>
        UsrAprovacao = 1
        UsrCancelamento
        UsrConfirmacao
    End Enum

    ''' <summary>
    ''' Byte-backed with values 0 to 3, so NumParc is the default order.
    ''' </summary>
    Public Enum EnumOrderPropostaParcela As Byte
        NumParc
        Tipo
        NumParcGer
        Data
    End Enum

    Public Enum EnumStatusAprovProposta
        ''' <summary>
        ''' Numbered from 1; 0 is not a valid approval state.
        ''' </summary>
        NaoAprovada = 1
        AprovadaSistema
        AprovadaUsuario
    End Enum

    Public Enum EnumStatusProposta
        ''' <summary>
        ''' Values run 1 to 9; 0 matches no status.
        ''' </summary>
        Ativa = 1
        Confirmada
        Expirada
        Cancelada
        Vendida
        Quitada
        Enviada
        Concluida
        AguardandoLiberacaoFaturamento
    End Enum

    ''' <summary>
    ''' Status_pven of the proposals that hold their units: the ones VoltarStatusUnidade leaves out
    ''' of (3, 4, 5).
    ''' </summary>
    Public Enum EnumStatusPermitidos
        EmDigitacao = EnumStatusProposta.Ativa
        Confirmada = EnumStatusProposta.Confirmada
        Implantacao = EnumStatusProposta.Quitada
    End Enum

    ''' <summary>Vendido_unid codes, as GerPersonalizacoes.EnumStatusUnidade.</summary>
    Public Enum EnumVendido
        Disponível = GerPersonalizacoes.EnumStatusUnidade.Disponivel
        Quitado = GerPersonalizacoes.EnumStatusUnidade.Quitado
        Suspenso = GerPersonalizacoes.EnumStatusUnidade.Suspenso
    End Enum

    ''' <summary>
    ''' StatusPixCob_Ptc codes (PixStatusCob): 32 removed as the proposal was deleted, 33 removed
    ''' as the proposal expired.
    ''' </summary>
    Public Enum TransactionStatus
        Cancelado = 32
        Expirado = 33
    End Enum

    Public Enum EnumStatusPix
        Expirado = TransactionStatus.Expirado
    End Enum

    ''' <summary>TipoVenda_pven: 5 for a shopping-centre rental.</summary>
    Public Enum EnumTipoVenda
        Shopping = 5
    End Enum

    ''' <summary>
    ''' TipoVenda_pven codes past the ones the API lists (0 to 5).
    ''' </summary>
    Public Enum EnumTipoContrato
        Permuta = 8
    End Enum

    Public Class Enumerados
        Public Enum TipoVendaPropostaEnum
            Shopping = EnumTipoVenda.Shopping
            Financiada = 6
            ParcelaFuturoAVista = 7
        End Enum
    End Class

    Public Enum EnumTipoPgtoComissao
        Direta
        Indireta
    End Enum
#End Region

End Class
