' Defines the result shape for billing setup lookups, where PadraoCobrancaResponse wraps a list of
' PadraoCobranca records. Each record implements IRetornoDadosPadraoCobranca, so code that works
' through that interface can fill a record one property at a time. A record pairs a company (code,
' Cnpj, description) with one billing setup's number, status, bank, branch, account, collection
' type, Carteira and option flags.
Imports System.Collections.Generic
Imports Talledex.UAU.ContratosVendas.AppServices.Recebiveis.PadraoCobranca

Namespace UAUApi.Models.Recebiveis
    ''' <summary>
    ''' The list starts empty, so a lookup with no matching billing setup still returns a list.
    ''' </summary>
    Public Class PadraoCobrancaResponse
        ''' <summary>
        ''' The public setter lets a caller swap in a whole list, so the empty starting list holds
        ''' only until something is assigned here.
        ''' </summary>
        Public Property padraoCobranca As New List(Of PadraoCobranca)
    End Class

    ''' <summary>
    ''' Filled through IRetornoDadosPadraoCobranca.
    ''' </summary>
    Public Class PadraoCobranca
        Implements IRetornoDadosPadraoCobranca

        ''' <summary>
        ''' Each Implements clause binds a property to the interface member it names, so a
        ''' property's type must keep matching the interface even if the property is renamed.
        ''' </summary>
        Public Property CodigoEmpresa As Integer Implements IRetornoDadosPadraoCobranca.CodigoEmpresa
        Public Property Cnpj As String Implements IRetornoDadosPadraoCobranca.Cnpj
        Public Property DescricaoEmpresa As String Implements IRetornoDadosPadraoCobranca.DescricaoEmpresa
        Public Property NumPadraoCobranca As Integer Implements IRetornoDadosPadraoCobranca.NumPadraoCobranca
        Public Property DescPadraoCobranca As String Implements IRetornoDadosPadraoCobranca.DescPadraoCobranca
        Public Property Status As Short Implements IRetornoDadosPadraoCobranca.Status
        ''' <summary>
        ''' Coded values come in pairs with their text, as CodBanco with DescBanco and TipoCobranca
        ''' with DescTipoCobranca, and both halves are filled separately.
        ''' </summary>
        Public Property CodBanco As Integer Implements IRetornoDadosPadraoCobranca.CodBanco
        Public Property DescBanco As String Implements IRetornoDadosPadraoCobranca.DescBanco
        Public Property Conta As String Implements IRetornoDadosPadraoCobranca.Conta
        Public Property DescConta As String Implements IRetornoDadosPadraoCobranca.DescConta
        Public Property Agencia As String Implements IRetornoDadosPadraoCobranca.Agencia
        Public Property TipoCobranca As Integer Implements IRetornoDadosPadraoCobranca.TipoCobranca
        Public Property DescTipoCobranca As String Implements IRetornoDadosPadraoCobranca.DescTipoCobranca
        Public Property Carteira As String Implements IRetornoDadosPadraoCobranca.Carteira
        Public Property ImprimirBoleto As Boolean Implements IRetornoDadosPadraoCobranca.ImprimirBoleto
        Public Property IntermediarioDigital As Boolean Implements IRetornoDadosPadraoCobranca.IntermediarioDigital
        ''' <summary>
        ''' This is a String, unlike the Boolean option flags, because Implements requires the
        ''' interface's declared type.
        ''' </summary>
        Public Property UsaPix As String Implements IRetornoDadosPadraoCobranca.UsaPix
        Public Property BoletoHibrido As Boolean Implements IRetornoDadosPadraoCobranca.BoletoHibrido
    End Class
End Namespace
