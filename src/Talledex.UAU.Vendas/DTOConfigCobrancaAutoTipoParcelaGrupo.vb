' Holds the grouping settings for installment types together with a list of group records. COM
' clients fill the list with AddItemLista and count it with TotalItemParcAgrupada. .NET callers
' can also reach the list directly. An instance is created by DTOConfigCobrancaAutoTipoParcela's
' constructor.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Repositorio
<ComClass()>
Public Class DTOConfigCobrancaAutoTipoParcelaGrupo : Implements IDisposable
    Private _listaParcGrupo As New List(Of ConfigCobrancaAutoTipoParcGrupoInfo)
    ''' <summary>
    ''' ComClass needs a public parameterless constructor so that COM clients can create instances.
    ''' </summary>
    Public Sub New()

    End Sub
    Public Sub AddItemLista(ByVal info As ConfigCobrancaAutoTipoParcGrupoInfo)
        Me._listaParcGrupo.Add(info)
    End Sub
    Public Function TotalItemParcAgrupada() As Integer
        Return Me._listaParcGrupo.Count
    End Function

    ''' <summary>
    ''' Hidden from COM because a generic List cannot be exposed through the COM interface. The list
    ''' is returned live, so changes made through it affect TotalItemParcAgrupada.
    ''' </summary>
    <ComVisible(False)>
    Public ReadOnly Property ListaParcGrupo() As List(Of ConfigCobrancaAutoTipoParcGrupoInfo)
        Get
            Return Me._listaParcGrupo
        End Get
    End Property

    Public Property NumCca_ccatpg As Integer
        Set(value As Integer)
            Me._NumCca_ccatpg = value
        End Set
        Get
            Return Me._NumCca_ccatpg
        End Get
    End Property
    Public Property TipoParGerar_ccatpg As String
        Set(value As String)
            Me._TipoParGerar_ccatpg = value
        End Set
        Get
            Return Me._TipoParGerar_ccatpg
        End Get
    End Property
    Public Property TipoParAgrupar_ccatpq As String
        Set(value As String)
            Me._TipoParAgrupar_ccatpq = value
        End Set
        Get
            Return Me._TipoParAgrupar_ccatpq
        End Get
    End Property
    Public Property UsrCad_ccatpg As String
        Set(value As String)
            Me._UsrCad_ccatpg = value
        End Set
        Get
            Return Me._UsrCad_ccatpg
        End Get
    End Property
    Public Property DataCad_ccatpg As Date
        Set(value As Date)
            Me._DataCad_ccatpg = value
        End Set
        Get
            Return Me._DataCad_ccatpg
        End Get
    End Property
    Private _NumCca_ccatpg As Integer
    Private _TipoParGerar_ccatpg As String
    Private _TipoParAgrupar_ccatpq As String
    Private _UsrCad_ccatpg As String
    Private _DataCad_ccatpg As Date

#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Dispose releases nothing; it only records that it ran.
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
