' Holds ten values of one record as Overridable properties over Protected fields, either through
' the ten-argument constructor or property by property after the empty one. No field is Nullable,
' so every getter returns a value even when nothing was set: 0 for the numbers, Nothing for the
' strings and DateTime.MinValue for DataCad_vnvp. ColumnNames builds one column-names object on
' demand and keeps it in cug.
Imports Talledex.UAU.DAL
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class VinculoNotaVendaParcelaInfo
    Inherits Info

#Region "Constructors"
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Takes Empresa_vnvp, NumNF_vnvp and ObraVend_vnvp right after Num_vnvp, unlike
    ''' VinculoNotaVendaParcelaHistInfo. Because Num_vnvp, NumNF_vnvp, NumVend_vnvp, NumParc_vnvp
    ''' and NumParcGer_vnvp are all Int32, the compiler does not catch a swapped positional
    ''' argument. Each value passes through its Overridable setter.
    ''' </summary>
    Public Sub New(ByVal Num_vnvp As Int32, ByVal Empresa_vnvp As Int16, ByVal NumNF_vnvp As Int32, ByVal ObraVend_vnvp As String, ByVal NumVend_vnvp As Int32, ByVal NumParc_vnvp As Int32, ByVal NumParcGer_vnvp As Int32, ByVal TipoParc_vnvp As String, ByVal UsrCad_vnvp As String, ByVal DataCad_vnvp As DateTime)
        Me.Num_vnvp = Num_vnvp
        Me.Empresa_vnvp = Empresa_vnvp
        Me.NumNF_vnvp = NumNF_vnvp
        Me.ObraVend_vnvp = ObraVend_vnvp
        Me.NumVend_vnvp = NumVend_vnvp
        Me.NumParc_vnvp = NumParc_vnvp
        Me.NumParcGer_vnvp = NumParcGer_vnvp
        Me.TipoParc_vnvp = TipoParc_vnvp
        Me.UsrCad_vnvp = UsrCad_vnvp
        Me.DataCad_vnvp = DataCad_vnvp
    End Sub

#End Region


#Region "Properties"
    ''' <summary>
    ''' Protected, so derived classes can change the stored value without going through the Num_vnvp
    ''' property or any override of it.
    ''' </summary>
    Protected _Num_vnvp As Int32

    Public Overridable Property Num_vnvp() As Int32
        Get
            Return _Num_vnvp
        End Get
        Set(ByVal value As Int32)
            _Num_vnvp = value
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


    Protected _NumNF_vnvp As Int32

    Public Overridable Property NumNF_vnvp() As Int32
        Get
            Return _NumNF_vnvp
        End Get
        Set(ByVal value As Int32)
            _NumNF_vnvp = value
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


    ''' <summary>
    ''' NumParc_vnvp and NumParcGer_vnvp are independent fields; nothing in this class keeps them
    ''' consistent with each other.
    ''' </summary>
    Protected _NumParc_vnvp As Int32

    Public Overridable Property NumParc_vnvp() As Int32
        Get
            Return _NumParc_vnvp
        End Get
        Set(ByVal value As Int32)
            _NumParc_vnvp = value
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


    Protected _TipoParc_vnvp As String

    Public Overridable Property TipoParc_vnvp() As String
        Get
            Return _TipoParc_vnvp
        End Get
        Set(ByVal value As String)
            _TipoParc_vnvp = value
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
    ''' Returns the cached cug after creating it once; each instance has its own.
    ''' </summary>
    Public Function ColumnNames() As _VinculoNotaVendaParcela.VinculoNotaVendaParcelaColumnNames
        If cug Is Nothing Then
            cug = New _VinculoNotaVendaParcela.VinculoNotaVendaParcelaColumnNames
        End If
        Return cug
    End Function

    Dim WithEvents cug As _VinculoNotaVendaParcela.VinculoNotaVendaParcelaColumnNames

#End Region

End Class
