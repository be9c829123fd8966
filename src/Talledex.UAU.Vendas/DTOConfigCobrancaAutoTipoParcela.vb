' Holds one automatic billing setup for an installment type, exposed to COM clients, with a list
' of generated installment records and a nested grouping object. The constructor creates that
' grouping object up front. Callers add generated items with addListaParcGerada, then read them
' back by position or through the live list. Dispose holds nothing to release.
Imports Talledex.UAU.Repositorio
<ComClass()>
Public Class DTOConfigCobrancaAutoTipoParcela : Implements IDisposable
    Private _listaParcGerada As New List(Of ConfigCobrancaAutoTipoParcInfo)
    Private _listaParcAgrupada As New List(Of ConfigCobrancaAutoTipoParcGrupoInfo)
    Public Property NumCca_ccatp As Integer
        Set(value As Integer)
            Me._NumCca_ccatp = value
        End Set
        Get
            Return Me._NumCca_ccatp
        End Get
    End Property
    Public Property TipoParGerar_ccatp As String
        Set(value As String)
            Me._TipoParGerar_ccatp = value
        End Set
        Get
            Return Me._TipoParGerar_ccatp
        End Get
    End Property
    Public Property UsrCad_ccatp As String
        Set(value As String)
            Me._UsrCad_ccatp = value
        End Set
        Get
            Return Me._UsrCad_ccatp
        End Get
    End Property
    Public Property DataCad_ccatp As Date
        Set(value As Date)
            Me._DataCad_ccatp = value
        End Set
        Get
            Return Me._DataCad_ccatp
        End Get
    End Property

    Public Property ListaParcAgrupada As DTOConfigCobrancaAutoTipoParcelaGrupo
        Get
            Return Me._DTOConfigCobrancaParcAgrupada
        End Get
        Set(value As DTOConfigCobrancaAutoTipoParcelaGrupo)
            Me._DTOConfigCobrancaParcAgrupada = value
        End Set
    End Property

    Private _NumCca_ccatp As String
    Private _TipoParGerar_ccatp As String
    Private _UsrCad_ccatp As String
    Private _DataCad_ccatp As Date

    Private _DTOConfigCobrancaParcAgrupada As DTOConfigCobrancaAutoTipoParcelaGrupo

    ''' <summary>
    ''' Creating the group here keeps ListaParcAgrupada from returning Nothing by default, so
    ''' callers can add to it at once unless they replace it.
    ''' </summary>
    Public Sub New()
        Me._DTOConfigCobrancaParcAgrupada = New DTOConfigCobrancaAutoTipoParcelaGrupo
    End Sub
    Public Sub addListaParcGerada(ByVal infoParcGerada As ConfigCobrancaAutoTipoParcInfo)
        Me._listaParcGerada.Add(infoParcGerada)
    End Sub
    ''' <summary>
    ''' An out-of-range index is ignored without error: with 3 items, index 3 or -1 leaves the list
    ''' unchanged.
    ''' </summary>
    Public Sub removeParcGerada(ByVal index As Integer)
        If index >= 0 AndAlso index < Me._listaParcGerada.Count Then
            Me._listaParcGerada.RemoveAt(index)
        End If
    End Sub
    ''' <summary>
    ''' There is no bounds check here, unlike removeParcGerada, so an out-of-range index throws. The
    ''' untyped parameter is converted to Integer when the list is indexed.
    ''' </summary>
    Public Function retornaInfoParcGerada(ByVal index) As ConfigCobrancaAutoTipoParcInfo
        Return Me._listaParcGerada(index)
    End Function
    Public Function TotalItemParcGerada() As Integer
        Return Me._listaParcGerada.Count
    End Function
    ''' <summary>
    ''' Returns the same list instance rather than a copy, so adds or removes made through it change
    ''' what TotalItemParcGerada reports.
    ''' </summary>
    Public ReadOnly Property RetornaListaParcGerada() As List(Of ConfigCobrancaAutoTipoParcInfo)
        Get
            Return Me._listaParcGerada
        End Get
    End Property

#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Only the flag is set because the object holds no unmanaged or disposable members.
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
    End Sub
#End Region
End Class
