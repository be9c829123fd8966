' Carries the header of a sales proposal request as a flat property bag with no logic, covering
' company, construction and client identifiers with their descriptions, plus values, dates, seller
' and discount or surcharge. ComVisible(False) keeps it out of COM type export.
Imports System.Runtime.InteropServices
Imports UAU.Pagamentos.Modelos

Namespace IntegracaoMobileAPI.PropostaDeVenda.Model

    <ComVisible(False)>
    Public Class SolicitacaoPropostaVendaModel

        Public Property Empresa As Integer
        Public Property DescEmpresa As String
        Public Property Obra As String
        Public Property DescObra As String
        Public Property NumeroProposta As Integer
        Public Property Cliente As Integer
        Public Property NomeCliente As String
        Public Property ValorProposta As Double
        Public Property ValorUnidades As Double
        Public Property TipoVenda As String
        Public Property Vendedor As Integer
        Public Property NomeVendedor As String
        Public Property PeriodoValidade As Integer
        Public Property UsrCadastrou As String
        Public Property DtCadastro As Date
        Public Property DtProposta As Date
        ''' <summary>
        ''' NumComissao is a Short and PlanoIndexador a Byte, so incoming values must fit
        ''' -32768..32767 and 0..255 respectively.
        ''' </summary>
        Public Property NumComissao As Short
        Public Property PlanoIndexador As Byte
        Public Property Desconto As Double
        Public Property Acrescimo As Double
        Public Property Quantidade As Integer

    End Class

End Namespace
