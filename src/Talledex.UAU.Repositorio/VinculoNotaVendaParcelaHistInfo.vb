' Holds eleven values of one record as Overridable properties over Protected fields, set in bulk
' by the eleven-argument constructor or one at a time. It carries the same ten properties as
' VinculoNotaVendaParcelaInfo plus NumVhist_vnvp, but its constructor takes them in a different
' order. ColumnNames lazily creates and then reuses one column-names object, held in cuf.
Imports Talledex.UAU.DAL
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class VinculoNotaVendaParcelaHistInfo
    Inherits Info

#Region "Constructors"
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Parameter order differs from VinculoNotaVendaParcelaInfo's constructor: here NumVhist_vnvp
    ''' is second and NumParc_vnvp third, while there Empresa_vnvp is second. Several neighbouring
    ''' parameters are Int32, so a call written in the other class's argument order still compiles
    ''' but stores values in different properties. Named arguments avoid this when switching between
    ''' the two.
    ''' </summary>
    Public Sub New(ByVal Num_vnvp As Int32, ByVal NumVhist_vnvp As Int32, ByVal NumParc_vnvp As Int32, ByVal TipoParc_vnvp As String, ByVal NumParcGer_vnvp As Int32, ByVal Empresa_vnvp As Int16, ByVal ObraVend_vnvp As String, ByVal NumVend_vnvp As Int32, ByVal NumNF_vnvp As Int32, ByVal UsrCad_vnvp As String, ByVal DataCad_vnvp As DateTime)
        Me.Num_vnvp = Num_vnvp
        Me.NumVhist_vnvp = NumVhist_vnvp
        Me.NumParc_vnvp = NumParc_vnvp
        Me.TipoParc_vnvp = TipoParc_vnvp
        Me.NumParcGer_vnvp = NumParcGer_vnvp
        Me.Empresa_vnvp = Empresa_vnvp
        Me.ObraVend_vnvp = ObraVend_vnvp
        Me.NumVend_vnvp = NumVend_vnvp
        Me.NumNF_vnvp = NumNF_vnvp
        Me.UsrCad_vnvp = UsrCad_vnvp
        Me.DataCad_vnvp = DataCad_vnvp
    End Sub

#End Region


#Region "Properties"
    Protected _Num_vnvp As Int32

    Public Overridable Property Num_vnvp() As Int32
        Get
            Return _Num_vnvp
        End Get
        Set(ByVal value As Int32)
            _Num_vnvp = value
        End Set
    End Property


    ''' <summary>
    ''' NumVhist_vnvp has no counterpart in VinculoNotaVendaParcelaInfo, so code copying values
    ''' between the two classes has to set or drop it explicitly.
    ''' </summary>
    Protected _NumVhist_vnvp As Int32

    Public Overridable Property NumVhist_vnvp() As Int32
        Get
            Return _NumVhist_vnvp
        End Get
        Set(ByVal value As Int32)
            _NumVhist_vnvp = value
        End Set
    End Property


    Protected _NumParc_vnvp As Int32

    Public Overridable Property NumParc_vnvp() As Int32
        Get
            Return _NumParc_vnvp
        End Get
        Set(ByVal value As Int32)
            _NumParc_vnvp = value
        End Set
    End Property


    Protected _TipoParc_vnvp As String

    Public Overridable Property TipoParc_vnvp() As String
        Get
            Return _TipoParc_vnvp
        End Get
        Set(ByVal value As String)
            _TipoParc_vnvp = value
        End Set
    End Property


    Protected _NumParcGer_vnvp As Int32

    Public Overridable Property NumParcGer_vnvp() As Int32
        Get
            Return _NumParcGer_vnvp
        End Get
        Set(ByVal value As Int32)
            _NumParcGer_vnvp = value
        End Set
    End Property


    Protected _Empresa_vnvp As Int16

    Public Overridable Property Empresa_vnvp() As Int16
        Get
            Return _Empresa_vnvp
        End Get
        Set(ByVal value As Int16)
            _Empresa_vnvp = value
        End Set
    End Property


    Protected _ObraVend_vnvp As String

    Public Overridable Property ObraVend_vnvp() As String
        Get
            Return _ObraVend_vnvp
        End Get
        Set(ByVal value As String)
            _ObraVend_vnvp = value
        End Set
    End Property


    Protected _NumVend_vnvp As Int32

    Public Overridable Property NumVend_vnvp() As Int32
        Get
            Return _NumVend_vnvp
        End Get
        Set(ByVal value As Int32)
            _NumVend_vnvp = value
        End Set
    End Property


    Protected _NumNF_vnvp As Int32

    Public Overridable Property NumNF_vnvp() As Int32
        Get
            Return _NumNF_vnvp
        End Get
        Set(ByVal value As Int32)
            _NumNF_vnvp = value
        End Set
    End Property


    Protected _UsrCad_vnvp As String

    Public Overridable Property UsrCad_vnvp() As String
        Get
            Return _UsrCad_vnvp
        End Get
        Set(ByVal value As String)
            _UsrCad_vnvp = value
        End Set
    End Property


    ''' <summary>
    ''' Plain DateTime, unlike the Nullable dates in other classes here. An unset DataCad_vnvp reads
    ''' as DateTime.MinValue rather than throwing, so callers cannot tell an unset field from that
    ''' value.
    ''' </summary>
    Protected _DataCad_vnvp As DateTime

    Public Overridable Property DataCad_vnvp() As DateTime
        Get
            Return _DataCad_vnvp
        End Get
        Set(ByVal value As DateTime)
            _DataCad_vnvp = value
        End Set
    End Property


#End Region

#Region "ColumnNames"

    ''' <summary>
    ''' The first call creates the object and later calls return it; nothing in this class ever
    ''' resets cuf.
    ''' </summary>
    Public Function ColumnNames() As _VinculoNotaVendaParcelaHist.VinculoNotaVendaParcelaHistColumnNames
        If cuf Is Nothing Then
            cuf = New _VinculoNotaVendaParcelaHist.VinculoNotaVendaParcelaHistColumnNames
        End If
        Return cuf
    End Function

    ''' <summary>
    ''' WithEvents cache for ColumnNames; it stays Nothing until ColumnNames runs.
    ''' </summary>
    Dim WithEvents cuf As _VinculoNotaVendaParcelaHist.VinculoNotaVendaParcelaHistColumnNames

#End Region

End Class
