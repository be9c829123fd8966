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
        ''' Values run 1 to 6; 0 matches no status.
        ''' </summary>
        Ativa = 1
        Confirmada
        Expirada
        Cancelada
        Vendida
        Quitada
    End Enum

    Public Enum EnumTipoPgtoComissao
        Direta
        Indireta
    End Enum
#End Region

End Class
