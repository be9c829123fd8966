Imports System.ComponentModel.DataAnnotations

Namespace IntegracaoMobileAPI.CaixaDeObra.DTOs

    ''' <summary>
    ''' Esse objeto é responsável por armazenar as informacoes necessarias para
    ''' aprovar a solicitacao de CAP/RE
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class CaixaObraDTO

        ''' <summary>
        ''' Total, Qtde_Cx and Preco_Cx are Double, while DadosCaixaDTO holds quantity and price as
        ''' Decimal. Values moved between the two classes are converted.
        ''' </summary>
        Public Property Total As Double
        Public Property DescricaoInsumo As String
        Public Property DescricaoEmpresa As String
        Public Property DescricaoObra As String
        Public Property CategoriaInsumo As String
        Public Property DescricaoCAP As String
        ''' <summary>
        ''' Codigo do caixa
        ''' </summary>
        Public Property Num_Cx As Integer
        ''' <summary>
        ''' Codigo da pessoa caixa
        ''' </summary>
        Public Property CodPes_Cx As Integer
        ''' <summary>
        ''' Empresa caixa
        ''' </summary>
        Public Property Empresa_Cx As Int16
        ''' <summary>
        ''' Codigo obra caixa
        ''' </summary>
        Public Property CodObr_Cx As String
        ''' <summary>
        ''' Numero processo
        ''' </summary>
        Public Property NumProc_Cx As Integer
        ''' <summary>
        ''' Codigo do insumo
        ''' </summary>
        Public Property CodIns_Cx As String
        ''' <summary>
        ''' Quantidade do insumo
        ''' </summary>
        Public Property Qtde_Cx As Double
        ''' <summary>
        ''' Preco do Insumo
        ''' </summary>
        Public Property Preco_Cx As Double
        ''' <summary>
        ''' data do pagamento
        ''' </summary>
        Public Property DataPgto_Cx As DateTime
        ''' <summary>
        ''' Tipo
        ''' </summary>
        Public Property Tipo_Cx As String
        ''' <summary>
        ''' Categoria de movimento financeira
        ''' </summary>
        Public Property CatMovFin_Cx As String
        ''' <summary>
        ''' Categoria do insumo
        ''' </summary>
        Public Property CatIns_Cx As String
        ''' <summary>
        ''' Banco
        ''' </summary>
        Public Property Banco_Cx As Int16
        ''' <summary>
        ''' Conta
        ''' </summary>
        Public Property Conta_Cx As String
        ''' <summary>
        ''' Tipo movimentacao
        ''' </summary>
        Public Property EntSai_Cx As Byte
        ''' <summary>
        ''' Numero da Entrada/ saida
        ''' </summary>
        Public Property NumEntSai_Cx As Integer
        ''' <summary>
        ''' Observação
        ''' </summary>
        Public Property Obs_Cx As String
        ''' <summary>
        ''' Codigo do usuário que cadsatrou
        ''' </summary>
        Public Property UsrCad_Cx As String
        ''' <summary>
        ''' Data do cadastro
        ''' </summary>
        Public Property DataCad_Cx As DateTime
        ''' <summary>
        ''' Usuário que alterou
        ''' </summary>
        Public Property UsrAlt_Cx As String
        ''' <summary>
        ''' Quando alterar
        ''' </summary>
        Public Property DataAlt_Cx As DateTime
        ''' <summary>
        ''' Anexos
        ''' </summary>
        Public Property Anexos_Cx As Byte
        ''' <summary>
        ''' String, like NumeroCAP in DadosCaixaDTO.
        ''' </summary>
        Public Property Cap_Cx As String
        ''' <summary>
        ''' Obra fiscal
        ''' </summary>
        Public Property ObraFisc_Cx As String

        ''' <summary>
        ''' Integer with no null, so a missing number reads as 0.
        ''' </summary>
        Public Property NumNfe_Cx As Integer

        Public Property HistLanc_cx As String

        Public Property SolReembolso_Cx As Integer

    End Class

End Namespace
