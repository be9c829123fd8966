' Holds sixteen values in two groups, those whose names contain Rpd and those containing Acv, plus
' two Double amounts, as Overridable properties over Private fields. Values arrive through the
' sixteen-argument constructor or through individual setters. None of the properties validates or
' derives anything, so whatever is set is returned. ColumnNames creates one column-names object on
' first use and caches it in cuh.
Imports Talledex.UAU.DAL
''' <summary>
''' COM clients can only create instances through the parameterless constructor, so from COM the
''' sixteen properties must be set one by one. Any change to the public member list changes the
''' generated dual interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class VinculoRecebePgtoDivAcompContratoVendaInfo
    Inherits Info

#Region "Constructors"
    Public Sub New()
    End Sub

    ''' <summary>
    ''' The Me. prefix is required because the parameters share their property names. Without it,
    ''' each line would assign a parameter to itself and leave every field at its default.
    ''' </summary>
    Public Sub New(ByVal EmpresaRpd_rpdacv As Int16, ByVal NumRecebRpd_rpdacv As Int32, ByVal TipoRpgRpd_rpdacv As String, ByVal NumContRpd_rpdacv As Int16, ByVal NumParcRpd_rpdacv As Int32, ByVal NumVendRpd_rpdacv As Int32, ByVal ObraRpd_rpdacv As String, ByVal ParcTypeRpd_rpdacv As String, ByVal TipoRpd_rpdacv As String, ByVal NumParcGerRpd_rpdacv As Int32, ByVal EmpresaAcv_rpdacv As Int16, ByVal ObraAcv_rpdacv As String, ByVal NumContratoAcv_rpdacv As Int32, ByVal NumAcompAcv_rpdacv As Int32, ByVal PorcTaxaAdm_rpdacv As Double, ByVal ValorTaxaAdm_rpdacv As Double)
        Me.EmpresaRpd_rpdacv = EmpresaRpd_rpdacv
        Me.NumRecebRpd_rpdacv = NumRecebRpd_rpdacv
        Me.TipoRpgRpd_rpdacv = TipoRpgRpd_rpdacv
        Me.NumContRpd_rpdacv = NumContRpd_rpdacv
        Me.NumParcRpd_rpdacv = NumParcRpd_rpdacv
        Me.NumVendRpd_rpdacv = NumVendRpd_rpdacv
        Me.ObraRpd_rpdacv = ObraRpd_rpdacv
        Me.ParcTypeRpd_rpdacv = ParcTypeRpd_rpdacv
        Me.TipoRpd_rpdacv = TipoRpd_rpdacv
        Me.NumParcGerRpd_rpdacv = NumParcGerRpd_rpdacv
        Me.EmpresaAcv_rpdacv = EmpresaAcv_rpdacv
        Me.ObraAcv_rpdacv = ObraAcv_rpdacv
        Me.NumContratoAcv_rpdacv = NumContratoAcv_rpdacv
        Me.NumAcompAcv_rpdacv = NumAcompAcv_rpdacv
        Me.PorcTaxaAdm_rpdacv = PorcTaxaAdm_rpdacv
        Me.ValorTaxaAdm_rpdacv = ValorTaxaAdm_rpdacv
    End Sub

#End Region


#Region "Properties"
    ''' <summary>
    ''' Backing fields are Private here, unlike the Protected ones in the other classes, so a
    ''' derived class can only reach the stored values through the Overridable properties.
    ''' </summary>
    Private _EmpresaRpd_rpdacv As Int16

    Public Overridable Property EmpresaRpd_rpdacv() As Int16
        Get
            Return _EmpresaRpd_rpdacv
        End Get
        Set(ByVal value As Int16)
            _EmpresaRpd_rpdacv = value
        End Set
    End Property


    Private _NumRecebRpd_rpdacv As Int32

    Public Overridable Property NumRecebRpd_rpdacv() As Int32
        Get
            Return _NumRecebRpd_rpdacv
        End Get
        Set(ByVal value As Int32)
            _NumRecebRpd_rpdacv = value
        End Set
    End Property


    Private _TipoRpgRpd_rpdacv As String

    Public Overridable Property TipoRpgRpd_rpdacv() As String
        Get
            Return _TipoRpgRpd_rpdacv
        End Get
        Set(ByVal value As String)
            _TipoRpgRpd_rpdacv = value
        End Set
    End Property


    ''' <summary>
    ''' NumContRpd_rpdacv is Int16 while NumContratoAcv_rpdacv is Int32, so a value above 32767 fits
    ''' the latter but overflows when converted into the former.
    ''' </summary>
    Private _NumContRpd_rpdacv As Int16

    Public Overridable Property NumContRpd_rpdacv() As Int16
        Get
            Return _NumContRpd_rpdacv
        End Get
        Set(ByVal value As Int16)
            _NumContRpd_rpdacv = value
        End Set
    End Property


    Private _NumParcRpd_rpdacv As Int32

    Public Overridable Property NumParcRpd_rpdacv() As Int32
        Get
            Return _NumParcRpd_rpdacv
        End Get
        Set(ByVal value As Int32)
            _NumParcRpd_rpdacv = value
        End Set
    End Property


    Private _NumVendRpd_rpdacv As Int32

    Public Overridable Property NumVendRpd_rpdacv() As Int32
        Get
            Return _NumVendRpd_rpdacv
        End Get
        Set(ByVal value As Int32)
            _NumVendRpd_rpdacv = value
        End Set
    End Property


    Private _ObraRpd_rpdacv As String

    Public Overridable Property ObraRpd_rpdacv() As String
        Get
            Return _ObraRpd_rpdacv
        End Get
        Set(ByVal value As String)
            _ObraRpd_rpdacv = value
        End Set
    End Property


    ''' <summary>
    ''' ParcTypeRpd_rpdacv, TipoRpd_rpdacv and TipoRpgRpd_rpdacv are separate strings with no shared
    ''' check; an unset one returns Nothing, not an empty string.
    ''' </summary>
    Private _ParcTypeRpd_rpdacv As String

    Public Overridable Property ParcTypeRpd_rpdacv() As String
        Get
            Return _ParcTypeRpd_rpdacv
        End Get
        Set(ByVal value As String)
            _ParcTypeRpd_rpdacv = value
        End Set
    End Property


    Private _TipoRpd_rpdacv As String

    Public Overridable Property TipoRpd_rpdacv() As String
        Get
            Return _TipoRpd_rpdacv
        End Get
        Set(ByVal value As String)
            _TipoRpd_rpdacv = value
        End Set
    End Property


    Private _NumParcGerRpd_rpdacv As Int32

    Public Overridable Property NumParcGerRpd_rpdacv() As Int32
        Get
            Return _NumParcGerRpd_rpdacv
        End Get
        Set(ByVal value As Int32)
            _NumParcGerRpd_rpdacv = value
        End Set
    End Property


    Private _EmpresaAcv_rpdacv As Int16

    Public Overridable Property EmpresaAcv_rpdacv() As Int16
        Get
            Return _EmpresaAcv_rpdacv
        End Get
        Set(ByVal value As Int16)
            _EmpresaAcv_rpdacv = value
        End Set
    End Property


    Private _ObraAcv_rpdacv As String

    Public Overridable Property ObraAcv_rpdacv() As String
        Get
            Return _ObraAcv_rpdacv
        End Get
        Set(ByVal value As String)
            _ObraAcv_rpdacv = value
        End Set
    End Property


    Private _NumContratoAcv_rpdacv As Int32

    Public Overridable Property NumContratoAcv_rpdacv() As Int32
        Get
            Return _NumContratoAcv_rpdacv
        End Get
        Set(ByVal value As Int32)
            _NumContratoAcv_rpdacv = value
        End Set
    End Property


    Private _NumAcompAcv_rpdacv As Int32

    Public Overridable Property NumAcompAcv_rpdacv() As Int32
        Get
            Return _NumAcompAcv_rpdacv
        End Get
        Set(ByVal value As Int32)
            _NumAcompAcv_rpdacv = value
        End Set
    End Property


    ''' <summary>
    ''' PorcTaxaAdm_rpdacv and ValorTaxaAdm_rpdacv are stored independently, and setting one does
    ''' not recompute the other. For example, setting PorcTaxaAdm_rpdacv to 2.5 leaves
    ''' ValorTaxaAdm_rpdacv at whatever it held, or 0 if it was never set.
    ''' </summary>
    Private _PorcTaxaAdm_rpdacv As Double

    Public Overridable Property PorcTaxaAdm_rpdacv() As Double
        Get
            Return _PorcTaxaAdm_rpdacv
        End Get
        Set(ByVal value As Double)
            _PorcTaxaAdm_rpdacv = value
        End Set
    End Property


    Private _ValorTaxaAdm_rpdacv As Double

    Public Overridable Property ValorTaxaAdm_rpdacv() As Double
        Get
            Return _ValorTaxaAdm_rpdacv
        End Get
        Set(ByVal value As Double)
            _ValorTaxaAdm_rpdacv = value
        End Set
    End Property


#End Region

#Region "ColumnNames"

    ''' <summary>
    ''' Creates the column-names object once per instance and returns that same object afterwards.
    ''' </summary>
    Public Function ColumnNames() As _VinculoRecebePgtoDivAcompContratoVenda.VinculoRecebePgtoDivAcompContratoVendaColumnNames
        If cuh Is Nothing Then
            cuh = New _VinculoRecebePgtoDivAcompContratoVenda.VinculoRecebePgtoDivAcompContratoVendaColumnNames
        End If
        Return cuh
    End Function

    ''' <summary>
    ''' Holds the ColumnNames cache. Because it is WithEvents, reassigning it would move any
    ''' Handles-based subscriptions to the new object.
    ''' </summary>
    Dim WithEvents cuh As _VinculoRecebePgtoDivAcompContratoVenda.VinculoRecebePgtoDivAcompContratoVendaColumnNames

#End Region

End Class
