' Holds the general data of one unit, keyed by NumeroPersonalizacao: contract type and date,
' address parts, building, purpose, people codes, values, store location, dimensions, room counts
' and areas. It also carries a list of inconsistency messages and disposes it the same way as
' Depositario, clearing the list only when Dispose is called with True.
Namespace DTOs.ObjetosDeNegocio.Unidade
Public Class Geral
    Implements IDisposable

#Region "Dispose"

    Private disposed As Boolean = False

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If (disposed = False) Then
            If disposing Then
                If Not _inconsistencias Is Nothing Then
                    _inconsistencias.Clear()
                End If

                disposed = True
            End If
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

    Public Sub New()
        _inconsistencias = New List(Of String)
    End Sub

    Private _inconsistencias As List(Of String)

    ''' <summary>
    ''' Returns the list itself rather than a copy, so callers append messages straight into it;
    ''' after Dispose it is empty but not Nothing.
    ''' </summary>
    Public ReadOnly Property Inconsistencias() As List(Of String)
        Get
            Return Me._inconsistencias
        End Get
    End Property

    Public Property NumeroPersonalizacao As Integer

    Public Property TipoContrato As Integer

    Public Property Cep As String

    Public Property TipoImovel As Byte

    Public Property NaoGeraDimob As Boolean

    Public Property Numero As String

    Public Property Complemento As String

    Public Property Referencia As String

    Public Property Edificio As Integer

    Public Property Finalidade As Short

    Public Property Responsavel As Integer

    Public Property Captador As Integer

    Public Property ValorUnidade As Decimal

    ''' <summary>
    ''' DataContrato and DataCaptacao are DateTime.MinValue when never assigned, and the numeric and
    ''' Boolean properties are 0 and False, so an unset value cannot be told from a real zero.
    ''' </summary>
    Public Property DataContrato As DateTime

    Public Property ReterPrimeiroAluguel As Boolean

    Public Property PercentualRetencao As Double

    Public Property QtdeParcelas As Short

    Public Property PercentualTaxaAdm As Double

    Public Property DataCaptacao As DateTime

    Public Property QuantidadeDiasParaVender As Short

    Public Property ValorCondominio As Decimal

    Public Property TipoEstabelecimento As Byte

    Public Property NumeroLoja As String

    Public Property LocalizacaoLoja As Integer

    Public Property FrenteEmMetros As Decimal

    Public Property LarguraEmMetros As Decimal

    Public Property ProfundidadeEmMetros As Decimal

    ''' <summary>
    ''' Area and value per square meter are stored as given; nothing here derives them from the
    ''' front, width or depth values.
    ''' </summary>
    Public Property AreaEmMetrosQuadrados As Decimal

    Public Property ValorMetroQuadrado As Decimal

    Public Property QuantidadeUnidCRD As Decimal

    Public Property PercentualUnidadeCRD As Double

    Public Property QuantidadeQuarto As Short

    Public Property QuantidadeSuite As Short

    Public Property QuantidadeBanheiro As Short

    Public Property QuantidadeGaragem As Short

    Public Property AreaUtilConstruida As Decimal

    Public Property AreaTotalConstruida As Decimal

    Public Property AreaTerreno As Decimal

    Public Property TipoImovelDAI As String

    Public Property DescricaoImovel As String

    Public Property TipoUnidMultipropriedade As Short

    Public Property NumUnidFisica As Integer

End Class
End Namespace
