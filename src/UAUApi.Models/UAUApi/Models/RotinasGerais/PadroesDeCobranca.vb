' Holds one billing standard: its number and description, plus the owning company, bank and
' account, each paired with a description. It also carries the standard's status, collection type,
' wallet, shared-collection and print flags, and who registered it and when. TipoCobranca, the two
' message numbers and EmpresaEnviadaNoArqDeRemessa are nullable, so they may carry no value.
' Configuracao_01 to Configuracao_08 are eight plain string slots with no typed meaning in this
' class.
Imports System

Namespace UAUApi.Models.RotinasGerais
    Public Class PadroesDeCobranca
        Public Property Empresa As Short
        Public Property DescricaoEmpresa As String
        Public Property NumeroPadrao As Integer
        Public Property DescricaoPadrão As String
        Public Property Banco As Short
        Public Property DescricaoBanco As String
        Public Property Conta As String
        Public Property DescricaoConta As String
        Public Property StatusPadrao As Status
        Public Property TipoCobranca As Byte?
        Public Property DescricaoTipoCobranca As String
        Public Property Carteira As String
        Public Property CobrancaCompartilhada As Boolean
        Public Property Configuracao_01 As String
        Public Property Configuracao_02 As String
        Public Property Configuracao_03 As String
        Public Property Configuracao_04 As String
        Public Property Configuracao_05 As String
        Public Property Configuracao_06 As String
        Public Property Configuracao_07 As String
        Public Property Configuracao_08 As String
        Public Property GeraArqAuxComMensagem As Boolean
        Public Property ImprimeBoleto As Boolean
        Public Property UsuarioCadastro As String
        Public Property DataCadastro As DateTime
        Public Property NumMensagemImpressaPeloBanco As Byte?
        Public Property NumMensagemImpressaPeloUAU As Byte?
        Public Property EmpresaEnviadaNoArqDeRemessa As Short?
        Public Property CedenteRemessa As String
    End Class
End Namespace
