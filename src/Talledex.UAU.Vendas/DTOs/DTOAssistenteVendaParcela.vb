' Holds the amounts, dates, rates and settings for one parcela record as plain public properties,
' plus a list of DTOAssistenteVendaRecebimento entries attached to it. Callers set the properties
' directly and add entries through AdicionarRecebimentos. LimparRecebimentos empties the list.
' Both methods tolerate the list having been set to Nothing. Dispose releases nothing and only
' records that it ran.
Namespace DTOs
<ComClass()>
Public Class DTOAssistenteVendaParcela
    Implements IDisposable

    Sub New()
    End Sub

#Region "Propriedades"

    ''' <summary>
    ''' The list is created with the object, so adding works at once. Because the setter is public,
    ''' callers can still replace it with Nothing, which is why both methods below check for it.
    ''' </summary>
    Public Property Recebimentos As List(Of DTOAssistenteVendaRecebimento) = New List(Of DTOAssistenteVendaRecebimento)
    Public Property NumeroParcela As Integer
    Public Property NumeroParcelaGeral As Integer
    Public Property ParcelaRecebida As Int16
    Public Property NumeroDoGrupoDaParcela As Integer
    Public Property TotalParcelasDoGrupo As Integer
    Public Property TotalParcelasDoGrupoInformado As Integer
    Public Property TipoParcela As String
    Public Property ValorPrincipal As Double
    Public Property ValorResiduo As Double
    Public Property ValorTaxaBoleto As Double
    Public Property DataCadastro As Date
    Public Property DataVencimento As Date
    Public Property DataPrimeiraParcelaGrupo As Date
    Public Property DataProrrogacao As Date
    Public Property Amortizacao As Int16
    Public Property BeginEndPrice As Int16
    Public Property FrequenciaVencimento As String
    Public Property DataInicioPrimeiroJuros As Date
    Public Property TaxaPrimeiroJuros As Double
    Public Property DataInicioSegundoJuros As Date
    Public Property TaxaSegundoJuros As Double
    Public Property DataInicioReajuste As Date
    ''' <summary>
    ''' These two dates are Nullable, unlike the other dates, so an unset value stays Nothing
    ''' instead of becoming the default Date.
    ''' </summary>
    Public Property DataRecebimento As Nullable(Of Date)
    Public Property DataCalculoReajuste As Nullable(Of Date)
    Public Property IndiceReajuste As String
    Public Property GrupoPlanoIndexador As Integer
    Public Property CobrarJurosPrimeiroPeriodo As Int16
    Public Property DiasCarenciaMultaJurosAtraso As Integer
    Public Property DiasCarenciaCorrecaoAtraso As Integer
    Public Property CobrarJurosProRata As Int16
    Public Property CobrarJurosProRataPrimeiroMes As Int16
    Public Property ValorDescontoImposto As Double
    Public Property CapPrincipal As String
    Public Property CapAcrescimo As String
    Public Property CapCorrecao As String
    Public Property CapCorrecaoAtraso As String
    Public Property CapDesconto As String
    Public Property CapDescontoAntecipacao As String
    Public Property CapDescontoCondicional As String
    Public Property CapDescontoCusta As String
    Public Property CapJuros As String
    Public Property CapJurosAtraso As String
    Public Property CapMulta As String
    Public Property CapRepasse As String
    Public Property CapTaxaBoleto As String
    Public Property TipoDaCusta As Integer
    Public Property OrigemCusta As Int16
    Public Property CobrarMultaCusta As Int16
    Public Property CobrarJurosAtrasoCusta As Int16
    Public Property CobrarTaxaAdministracaoCusta As Int16
    Public Property CobrarImpostoCusta As Int16
    Public Property CobrarCorrecaoCusta As Int16
    Public Property RepassarValorLocadorCusta As Int16
    Public Property CobrarCpmfCustas As Int16
    Public Property ValorDescontoCusta As Double
    Public Property ObservacaoCusta As String
    Public Property PadraoCobranca As Integer
    Public Property TipoSeguro As Int16
    Public Property ValorReajustado As Double
    Public Property JurosNoMesDiaDaDataDeJuros As Boolean
    Public Property DataCompetencia As Date
    Public Property MeioPreferencial As Integer
    Public Property ClienteCobranca As Integer
    Public Property NumNFVinculada As Double

#End Region

#Region "Métodos"

    Public Sub AdicionarRecebimentos(dadosRecebimento As DTOAssistenteVendaRecebimento)
        Try
            ' The list is rebuilt here only if a caller assigned Nothing to it. The argument is
            ' appended with no check, so Nothing or the same entry added twice ends up in the
            ' list.
            If Me.Recebimentos Is Nothing Then Me.Recebimentos = New List(Of DTOAssistenteVendaRecebimento)
            Me.Recebimentos.Add(dadosRecebimento)
        Catch ex As Exception
            ' A bare Throw rethrows with the original stack trace. The catch adds no handling, so
            ' any error from Add reaches the caller unchanged.
            Throw
        End Try
    End Sub

    Public Sub LimparRecebimentos()
        Try
            ' Clear empties the existing instance rather than replacing it, so any other reference
            ' to this list also sees it empty. When the list is Nothing, the call does nothing.
            If Me.Recebimentos IsNot Nothing Then Me.Recebimentos.Clear()
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "IDisposable Support"
    ''' <summary>
    ''' This flag is set by the first Dispose call. No other member reads it, so the object stays
    ''' fully usable afterwards.
    ''' </summary>
    Private disposedValue As Boolean

    ''' <summary>
    ''' No field here needs releasing, so the disposing branch is empty and the only effect is
    ''' setting the flag.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    ''' <summary>
    ''' Calling Dispose again just sets the same flag, so repeated calls have no further effect.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub
#End Region

End Class
End Namespace
