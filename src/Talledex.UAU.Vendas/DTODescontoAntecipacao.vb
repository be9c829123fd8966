Imports System.Runtime.InteropServices

''' <summary>
''' Exposed to COM like DTODemonstrativoCorrecao. The explicit parameterless constructor below is
''' the one COM clients call.
''' </summary>
<ComClass()>
Public Class DTODescontoAntecipacao : Implements IDisposable


#Region " IDisposable Support "
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub
#End Region

    ''' <summary>
    ''' Construtor padrão
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' Created here so TiposParcelasPermitidasVB6 works on a new instance. If Nothing is
        ' assigned to the list later, that getter throws.
        TiposParcelasPermitidas = New List(Of String)
    End Sub

    ''' <summary>
    ''' Código da Campanha
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property CodigoCampanha As Integer

    ''' <summary>
    ''' Descrição da campanha
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DescricaoCampanha As String

    ''' <summary>
    ''' Identificador da faixa
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property IdFaixa As Integer

    ''' <summary>
    ''' Percentual de desconto
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property PercentualDesconto As Double

    ''' <summary>
    ''' Tipo do desconto
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TipoDesconto As Integer

    ''' <summary>
    ''' Descrição do tipo de desconto
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DescricaoTipoDesconto As String

    ''' <summary>
    ''' Informa se o desconto que pode ser aplicado até o habitese
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DescontoAteHabitese As Boolean

    Public Property CodigoEmpresa As Short

    Public Property Obra As String

    Public Property Venda As Integer

    Public Property Quitacao As Byte

    Public Property FaixaInicio As Integer

    Public Property FaixaFinal As Integer

    Public Property PorEmpresa As Boolean

    Public Property QuantidadeMinima As Short

    Public Property ValorMinimo As Double

    Public Property AtrasoMinimo As Short

    Public Property AtrasoMaximo As Short

    Public Property DataCadastroVendaInicio As Date

    Public Property DataCadastroVendaFinal As Date

    Public Property TipoFaixa As Byte

    Public Property TipoObra As Byte

    Public Property TiposParcelasPermitidas As List(Of String)
    ''' <summary>
    ''' String form of the allowed types for VB6 clients: each entry is trimmed, upper-cased and
    ''' bracketed, then joined without a separator. " ab" and "c" give "[AB][C]", an empty list
    ''' gives "", duplicates are kept, and a Nothing entry throws.
    ''' </summary>
    Public ReadOnly Property TiposParcelasPermitidasVB6() As String
        Get
            Return String.Join("", TiposParcelasPermitidas.Select(Function(p) String.Format("[{0}]", p.ToString.ToUpper.Trim)).ToArray)
        End Get
    End Property

    ''' <summary>
    ''' TipoDesconto_cd of the campaign; the range campaigns of DescontoAntecipadoPorFaixa are read with 0.
    ''' </summary>
    Public Enum eTipoDesconto
        Antecipacao_Faixa = 0
    End Enum

    ''' <summary>
    ''' TipoObra_cda: rate rows stored with 2 serve every kind of obra.
    ''' </summary>
    Public Enum eTipoObra
        Todas = 2
    End Enum

    ''' <summary>
    ''' Quitacao as GerCampanhaDesconto reads it: 1 when the selected instalments settle the sale, 0 when they are paid in advance.
    ''' </summary>
    Public Enum eTipoCalculoQuitacao
        Antecipam_parcelas = 0
    End Enum

End Class
