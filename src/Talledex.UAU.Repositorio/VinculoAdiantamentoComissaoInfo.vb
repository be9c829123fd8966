' Carries one record of nine plain-typed fields as a property bag, filled by the full constructor
' or the Overridable setters and read back unchanged through the getters. No field is Nullable, so
' a default-constructed instance reads as 0, Nothing and DateTime.MinValue without error. Nothing
' here checks that ValorVinculado_vac is positive or that the key fields are filled. ColumnNames
' caches one column-name object per instance, built on its first call.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual generates a COM dual interface from the public members, so adding, removing or
''' reordering them changes what early-bound COM clients bind to.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class VinculoAdiantamentoComissaoInfo
    Inherits Info

#Region " Variables "

    Private _NumAdc_vac As System.Int32
    Private _EmpresaCrtc_vac As System.Int16
    Private _CodPesCrtc_vac As System.Int32
    Private _ObraCrtc_vac As System.String
    Private _NumVendCrtc_vac As System.Int32
    ''' <summary>
    ''' Spelled with Ctrc, not Crtc as in the fields above; use the name as it stands. Byte holds 0
    ''' to 255, so for example 256 throws OverflowException at the conversion.
    ''' </summary>
    Private _NumComissaoCtrc_vac As System.Byte
    ''' <summary>
    ''' Double, so amounts carry binary rounding, and two sums that should match may differ by a
    ''' tiny fraction when compared for equality.
    ''' </summary>
    Private _ValorVinculado_vac As System.Double
    Private _DataCad_vac As System.DateTime
    Private _UsrCad_vac As System.String

#End Region

#Region " Constructors "

    Public Sub New()
    End Sub

    ''' <summary>
    ''' DataCad_vac comes before UsrCad_vac here, the reverse of VendasSeguroInfo's constructor, so
    ''' check the order when building calls from one to the other.
    ''' </summary>
    Public Sub New(
                    ByVal NumAdc_vac As System.Int32, _
                    ByVal EmpresaCrtc_vac As System.Int16, _
                    ByVal CodPesCrtc_vac As System.Int32, _
                    ByVal ObraCrtc_vac As System.String, _
                    ByVal NumVendCrtc_vac As System.Int32, _
                    ByVal NumComissaoCtrc_vac As System.Byte, _
                    ByVal ValorVinculado_vac As System.Double, _
                    ByVal DataCad_vac As System.DateTime, _
                    ByVal UsrCad_vac As System.String _
                    )

        ' Assigns through the Overridable properties, so a derived class's overrides run during
        ' construction, before its own constructor body.
        Me.NumAdc_vac = NumAdc_vac
        Me.EmpresaCrtc_vac = EmpresaCrtc_vac
        Me.CodPesCrtc_vac = CodPesCrtc_vac
        Me.ObraCrtc_vac = ObraCrtc_vac
        Me.NumVendCrtc_vac = NumVendCrtc_vac
        Me.NumComissaoCtrc_vac = NumComissaoCtrc_vac
        Me.ValorVinculado_vac = ValorVinculado_vac
        Me.DataCad_vac = DataCad_vac
        Me.UsrCad_vac = UsrCad_vac
    End Sub

#End Region

#Region " Public Properties "

    Public Overridable Property NumAdc_vac() As System.Int32
        Get
            Return _NumAdc_vac
        End Get
        Set(ByVal Value As System.Int32)
            _NumAdc_vac = Value
        End Set
    End Property

    Public Overridable Property EmpresaCrtc_vac() As System.Int16
        Get
            Return _EmpresaCrtc_vac
        End Get
        Set(ByVal Value As System.Int16)
            _EmpresaCrtc_vac = Value
        End Set
    End Property

    Public Overridable Property CodPesCrtc_vac() As System.Int32
        Get
            Return _CodPesCrtc_vac
        End Get
        Set(ByVal Value As System.Int32)
            _CodPesCrtc_vac = Value
        End Set
    End Property

    Public Overridable Property ObraCrtc_vac() As System.String
        Get
            Return _ObraCrtc_vac
        End Get
        Set(ByVal Value As System.String)
            _ObraCrtc_vac = Value
        End Set
    End Property

    Public Overridable Property NumVendCrtc_vac() As System.Int32
        Get
            Return _NumVendCrtc_vac
        End Get
        Set(ByVal Value As System.Int32)
            _NumVendCrtc_vac = Value
        End Set
    End Property

    Public Overridable Property NumComissaoCtrc_vac() As System.Byte
        Get
            Return _NumComissaoCtrc_vac
        End Get
        Set(ByVal Value As System.Byte)
            _NumComissaoCtrc_vac = Value
        End Set
    End Property

    Public Overridable Property ValorVinculado_vac() As System.Double
        Get
            Return _ValorVinculado_vac
        End Get
        Set(ByVal Value As System.Double)
            _ValorVinculado_vac = Value
        End Set
    End Property

    Public Overridable Property DataCad_vac() As System.DateTime
        Get
            Return _DataCad_vac
        End Get
        Set(ByVal Value As System.DateTime)
            _DataCad_vac = Value
        End Set
    End Property

    Public Overridable Property UsrCad_vac() As System.String
        Get
            Return _UsrCad_vac
        End Get
        Set(ByVal Value As System.String)
            _UsrCad_vac = Value
        End Set
    End Property

#End Region

#Region " Column Names "

    Private _ColumnNames As _VinculoAdiantamentoComissao.VinculoAdiantamentoComissaoColumnNames

    ''' <summary>
    ''' The first call creates and stores the column-name object; every later call on this instance
    ''' returns that same object.
    ''' </summary>
    Public Function ColumnNames() As _VinculoAdiantamentoComissao.VinculoAdiantamentoComissaoColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _VinculoAdiantamentoComissao.VinculoAdiantamentoComissaoColumnNames
        End If
        Return _ColumnNames
    End Function

#End Region

End Class
