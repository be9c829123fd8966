' Request types for prospect extra data, CPF/CNPJ validation and custom-validation handling, each
' only public auto-properties holding a prospect code, a filter, or a ProspectFis payload with a
' flag and the logged-in user.
Imports System.ComponentModel.DataAnnotations
Namespace UAUApi.Models.Prospect

    Public Class ConsultarProfissoesRequest
        Public Property enumat_inat As EnumStatusAtivoInativoFiltro
    End Class
    Public Class ConsultarDadosAdicionaisProspectRequest
        Public Property cod_prospect As Integer
    End Class

    Public Class GravarDadosAdicionaisRequest
        Public Property prospectfis_info As ProspectFis
        Public Property atualizar_pessoas As Boolean
        Public Property usuario_logado As String
    End Class
    Public Class ValidaCPF_CNPJRequest
        Public Property cpf_cnpj As String
        ''' <summary>
        ''' Because tipo is a Byte, it accepts only 0 to 255.
        ''' </summary>
        Public Property tipo As Byte
    End Class
    Public Class GerenciarValidacoesCustomizadasRequest
        Public Property codigo_prospect As Integer
    End Class

End Namespace
