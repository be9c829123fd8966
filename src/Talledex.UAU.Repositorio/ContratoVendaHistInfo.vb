' Holds one row of thirty-five typed values as a data object derived from UAU.DAL.Info, with an
' overridable property over each protected field. An instance is filled either property by
' property after New() or through the thirty-five-argument constructor, which assigns through
' those properties in declaration order. Nine of the fields are nullable but exposed as
' non-nullable properties: the attachment count, the four later dates, the Int16 term and three
' numbers after it. On an instance built with New(), each of those nine must be assigned before
' its getter is read. ColumnNames returns a per-instance, lazily created column-name object.
Imports System
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual generates a dual COM class interface from the public members, so the order and set of
''' these properties is visible to early-bound COM clients and changes to it alter that interface.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ContratoVendaHistInfo

    Inherits UAU.DAL.Info
    Protected _Empresa_conv As Int16
    Protected _Obra_conv As String
    Protected _NumContrato_conv As Int32
    Protected _NumHist_conv As Int32
    Protected _UsrCad_conv As String
    Protected _CodCli_conv As Int32
    Protected _DataCad_conv As DateTime
    ''' <summary>
    ''' No ordering between _DataInicio_conv and _DataFim_conv is enforced, and neither is nullable.
    ''' On a default-constructed instance both read DateTime.MinValue.
    ''' </summary>
    Protected _DataInicio_conv As DateTime
    Protected _DataFim_conv As DateTime
    Protected _CodTipoCon_conv As String
    Protected _CodTipoEst_conv As String
    ''' <summary>
    ''' Nullable, so after New() it has no value and Anexos_conv's getter throws until something
    ''' assigns it.
    ''' </summary>
    Protected _Anexos_conv As Byte?
    ''' <summary>
    ''' A plain Byte defaulting to 0, unlike _StatusPrestConta_conv, which is nullable and throws
    ''' when read while empty.
    ''' </summary>
    Protected _Status_conv As Byte
    Protected _Objeto_conv As String
    Protected _Obs_conv As String
    Protected _EnderEntrega_conv As String
    Protected _SetorEntrega_conv As String
    Protected _CidadeEntrega_conv As String
    Protected _UfEntrega_conv As String
    Protected _CepEntrega_conv As String
    Protected _ReferEntrega_conv As String
    Protected _Situacao_conv As Byte
    ''' <summary>
    ''' These four dates start empty and are exposed as plain DateTime properties. Only a subclass,
    ''' working on the protected fields directly, can make one empty again after a value is stored.
    ''' </summary>
    Protected _DataAssinatura_conv As DateTime?
    Protected _DataVencimento_conv As DateTime?
    Protected _DataIniObra_conv As DateTime?
    Protected _DataPrestConta_conv As DateTime?
    ''' <summary>
    ''' Nullable Int16, so once set it holds -32768 to 32767. A caller converting 40000 into it
    ''' fails with OverflowException under VB's default overflow checking, before the setter is
    ''' reached.
    ''' </summary>
    Protected _PrazoProrrog_conv As Int16?
    Protected _NumCm_conv As Int32?
    Protected _NumContrOrgao_conv As String
    ''' <summary>
    ''' The capital C in _Conv differs from every other member. VB resolves it case-insensitively,
    ''' but anything that matches member names by exact case, such as default .NET reflection
    ''' lookups, must use CodPesProp_Conv as written.
    ''' </summary>
    Protected _CodPesProp_Conv As Int32?
    Protected _StatusPrestConta_conv As Byte?
    Protected _AdmCarteira_conv As Boolean
    Protected _OcultarCustasAdm_conv As Boolean
    ''' <summary>
    ''' Bytes rather than Booleans, so each of this field and _MunicipioPorAcomp_conv holds any
    ''' value from 0 to 255 as given. Both default to 0 after New().
    ''' </summary>
    Protected _UtilizarCodServicoFiscal_conv As Byte
    Protected _MunicipioPorAcomp_conv As Byte

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Each assignment goes through an Overridable property, so a subclass setter override runs
    ''' here, before the subclass's own constructor body. Every nullable field receives a
    ''' non-nullable argument, so after this constructor all nine nullable-backed getters return a
    ''' value instead of throwing.
    ''' </summary>
    Public Sub New(ByVal Empresa_conv As Int16, ByVal Obra_conv As String, ByVal NumContrato_conv As Int32, ByVal NumHist_conv As Int32, ByVal UsrCad_conv As String, ByVal CodCli_conv As Int32, ByVal DataCad_conv As DateTime, ByVal DataInicio_conv As DateTime, ByVal DataFim_conv As DateTime, ByVal CodTipoCon_conv As String, ByVal CodTipoEst_conv As String, ByVal Anexos_conv As Byte, ByVal Status_conv As Byte, ByVal Objeto_conv As String, ByVal Obs_conv As String, ByVal EnderEntrega_conv As String, ByVal SetorEntrega_conv As String, ByVal CidadeEntrega_conv As String, ByVal UfEntrega_conv As String, ByVal CepEntrega_conv As String, ByVal ReferEntrega_conv As String, ByVal Situacao_conv As Byte, ByVal DataAssinatura_conv As DateTime, ByVal DataVencimento_conv As DateTime, ByVal DataIniObra_conv As DateTime, ByVal DataPrestConta_conv As DateTime, ByVal PrazoProrrog_conv As Int16, ByVal NumCm_conv As Int32, ByVal NumContrOrgao_conv As String, ByVal CodPesProp_Conv As Int32, ByVal StatusPrestConta_conv As Byte, ByVal AdmCarteira_conv As Boolean, ByVal OcultarCustasAdm_conv As Boolean, ByVal UtilizarCodServicoFiscal_conv As Byte, ByVal MunicipioPorAcomp_conv As Byte)
        Me.Empresa_conv = Empresa_conv
        Me.Obra_conv = Obra_conv
        Me.NumContrato_conv = NumContrato_conv
        Me.NumHist_conv = NumHist_conv
        Me.UsrCad_conv = UsrCad_conv
        Me.CodCli_conv = CodCli_conv
        Me.DataCad_conv = DataCad_conv
        Me.DataInicio_conv = DataInicio_conv
        Me.DataFim_conv = DataFim_conv
        Me.CodTipoCon_conv = CodTipoCon_conv
        Me.CodTipoEst_conv = CodTipoEst_conv
        ' Assigning a Byte to the Byte? field stores a present value, so passing 0 here means
        ' "zero", not "empty".
        Me.Anexos_conv = Anexos_conv
        Me.Status_conv = Status_conv
        Me.Objeto_conv = Objeto_conv
        Me.Obs_conv = Obs_conv
        Me.EnderEntrega_conv = EnderEntrega_conv
        Me.SetorEntrega_conv = SetorEntrega_conv
        Me.CidadeEntrega_conv = CidadeEntrega_conv
        Me.UfEntrega_conv = UfEntrega_conv
        Me.CepEntrega_conv = CepEntrega_conv
        Me.ReferEntrega_conv = ReferEntrega_conv
        Me.Situacao_conv = Situacao_conv
        ' From here the four DateTime arguments become present nullable values. DateTime.MinValue
        ' passed in is stored as a real date, not as empty.
        Me.DataAssinatura_conv = DataAssinatura_conv
        Me.DataVencimento_conv = DataVencimento_conv
        Me.DataIniObra_conv = DataIniObra_conv
        Me.DataPrestConta_conv = DataPrestConta_conv
        ' The Int16, Int32 and Byte arguments in this group widen implicitly into their nullable
        ' fields, so no conversion can fail at this point.
        Me.PrazoProrrog_conv = PrazoProrrog_conv
        Me.NumCm_conv = NumCm_conv
        Me.NumContrOrgao_conv = NumContrOrgao_conv
        Me.CodPesProp_Conv = CodPesProp_Conv
        Me.StatusPrestConta_conv = StatusPrestConta_conv
        Me.AdmCarteira_conv = AdmCarteira_conv
        Me.OcultarCustasAdm_conv = OcultarCustasAdm_conv
        Me.UtilizarCodServicoFiscal_conv = UtilizarCodServicoFiscal_conv
        Me.MunicipioPorAcomp_conv = MunicipioPorAcomp_conv
    End Sub

    Public Overridable Property Empresa_conv() As Int16
        Get
            Return _Empresa_conv
        End Get
        Set(ByVal Value As Int16)
            _Empresa_conv = Value
        End Set
    End Property

    Public Overridable Property Obra_conv() As String
        Get
            Return _Obra_conv
        End Get
        Set(ByVal Value As String)
            _Obra_conv = Value
        End Set
    End Property

    Public Overridable Property NumContrato_conv() As Int32
        Get
            Return _NumContrato_conv
        End Get
        Set(ByVal Value As Int32)
            _NumContrato_conv = Value
        End Set
    End Property

    Public Overridable Property NumHist_conv() As Int32
        Get
            Return _NumHist_conv
        End Get
        Set(ByVal Value As Int32)
            _NumHist_conv = Value
        End Set
    End Property

    Public Overridable Property UsrCad_conv() As String
        Get
            Return _UsrCad_conv
        End Get
        Set(ByVal Value As String)
            _UsrCad_conv = Value
        End Set
    End Property

    Public Overridable Property CodCli_conv() As Int32
        Get
            Return _CodCli_conv
        End Get
        Set(ByVal Value As Int32)
            _CodCli_conv = Value
        End Set
    End Property

    Public Overridable Property DataCad_conv() As DateTime
        Get
            Return _DataCad_conv
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_conv = Value
        End Set
    End Property

    Public Overridable Property DataInicio_conv() As DateTime
        Get
            Return _DataInicio_conv
        End Get
        Set(ByVal Value As DateTime)
            _DataInicio_conv = Value
        End Set
    End Property

    Public Overridable Property DataFim_conv() As DateTime
        Get
            Return _DataFim_conv
        End Get
        Set(ByVal Value As DateTime)
            _DataFim_conv = Value
        End Set
    End Property

    Public Overridable Property CodTipoCon_conv() As String
        Get
            Return _CodTipoCon_conv
        End Get
        Set(ByVal Value As String)
            _CodTipoCon_conv = Value
        End Set
    End Property

    Public Overridable Property CodTipoEst_conv() As String
        Get
            Return _CodTipoEst_conv
        End Get
        Set(ByVal Value As String)
            _CodTipoEst_conv = Value
        End Set
    End Property

    Public Overridable Property Anexos_conv() As Byte
        Get
            ' Reads .Value, so it throws InvalidOperationException when the field is empty; every
            ' set stores a value, so this property cannot clear it.
            Return _Anexos_conv.Value
        End Get
        Set(ByVal Value As Byte)
            _Anexos_conv = Value
        End Set
    End Property

    Public Overridable Property Status_conv() As Byte
        Get
            Return _Status_conv
        End Get
        Set(ByVal Value As Byte)
            _Status_conv = Value
        End Set
    End Property

    Public Overridable Property Objeto_conv() As String
        Get
            Return _Objeto_conv
        End Get
        Set(ByVal Value As String)
            _Objeto_conv = Value
        End Set
    End Property

    Public Overridable Property Obs_conv() As String
        Get
            Return _Obs_conv
        End Get
        Set(ByVal Value As String)
            _Obs_conv = Value
        End Set
    End Property

    Public Overridable Property EnderEntrega_conv() As String
        Get
            Return _EnderEntrega_conv
        End Get
        Set(ByVal Value As String)
            _EnderEntrega_conv = Value
        End Set
    End Property

    Public Overridable Property SetorEntrega_conv() As String
        Get
            Return _SetorEntrega_conv
        End Get
        Set(ByVal Value As String)
            _SetorEntrega_conv = Value
        End Set
    End Property

    Public Overridable Property CidadeEntrega_conv() As String
        Get
            Return _CidadeEntrega_conv
        End Get
        Set(ByVal Value As String)
            _CidadeEntrega_conv = Value
        End Set
    End Property

    Public Overridable Property UfEntrega_conv() As String
        Get
            Return _UfEntrega_conv
        End Get
        Set(ByVal Value As String)
            _UfEntrega_conv = Value
        End Set
    End Property

    Public Overridable Property CepEntrega_conv() As String
        Get
            Return _CepEntrega_conv
        End Get
        Set(ByVal Value As String)
            _CepEntrega_conv = Value
        End Set
    End Property

    Public Overridable Property ReferEntrega_conv() As String
        Get
            Return _ReferEntrega_conv
        End Get
        Set(ByVal Value As String)
            _ReferEntrega_conv = Value
        End Set
    End Property

    Public Overridable Property Situacao_conv() As Byte
        Get
            Return _Situacao_conv
        End Get
        Set(ByVal Value As Byte)
            _Situacao_conv = Value
        End Set
    End Property

    Public Overridable Property DataAssinatura_conv() As DateTime
        Get
            ' Same pattern as the other three date getters below: .Value throws on an instance
            ' where the date was never assigned, for example after New() alone.
            Return _DataAssinatura_conv.Value
        End Get
        Set(ByVal Value As DateTime)
            _DataAssinatura_conv = Value
        End Set
    End Property

    Public Overridable Property DataVencimento_conv() As DateTime
        Get
            Return _DataVencimento_conv.Value
        End Get
        Set(ByVal Value As DateTime)
            _DataVencimento_conv = Value
        End Set
    End Property

    Public Overridable Property DataIniObra_conv() As DateTime
        Get
            Return _DataIniObra_conv.Value
        End Get
        Set(ByVal Value As DateTime)
            _DataIniObra_conv = Value
        End Set
    End Property

    Public Overridable Property DataPrestConta_conv() As DateTime
        Get
            Return _DataPrestConta_conv.Value
        End Get
        Set(ByVal Value As DateTime)
            _DataPrestConta_conv = Value
        End Set
    End Property

    Public Overridable Property PrazoProrrog_conv() As Int16
        Get
            ' Throws InvalidOperationException while empty; once set it returns the stored Int16
            ' unchanged.
            Return _PrazoProrrog_conv.Value
        End Get
        Set(ByVal Value As Int16)
            _PrazoProrrog_conv = Value
        End Set
    End Property

    Public Overridable Property NumCm_conv() As Int32
        Get
            ' Reads .Value like CodPesProp_Conv below, so both throw until assigned on a
            ' default-constructed instance.
            Return _NumCm_conv.Value
        End Get
        Set(ByVal Value As Int32)
            _NumCm_conv = Value
        End Set
    End Property

    Public Overridable Property NumContrOrgao_conv() As String
        Get
            Return _NumContrOrgao_conv
        End Get
        Set(ByVal Value As String)
            _NumContrOrgao_conv = Value
        End Set
    End Property

    Public Overridable Property CodPesProp_Conv() As Int32
        Get
            Return _CodPesProp_Conv.Value
        End Get
        Set(ByVal Value As Int32)
            _CodPesProp_Conv = Value
        End Set
    End Property

    Public Overridable Property StatusPrestConta_conv() As Byte
        Get
            ' Throws InvalidOperationException while empty, whereas Status_conv above reads 0 in
            ' that state.
            Return _StatusPrestConta_conv.Value
        End Get
        Set(ByVal Value As Byte)
            _StatusPrestConta_conv = Value
        End Set
    End Property

    Public Overridable Property AdmCarteira_conv() As Boolean
        Get
            Return _AdmCarteira_conv
        End Get
        Set(ByVal Value As Boolean)
            _AdmCarteira_conv = Value
        End Set
    End Property

    Public Overridable Property OcultarCustasAdm_conv() As Boolean
        Get
            Return _OcultarCustasAdm_conv
        End Get
        Set(ByVal Value As Boolean)
            _OcultarCustasAdm_conv = Value
        End Set
    End Property

    Public Overridable Property UtilizarCodServicoFiscal_conv() As Byte
        Get
            Return _UtilizarCodServicoFiscal_conv
        End Get
        Set(ByVal Value As Byte)
            _UtilizarCodServicoFiscal_conv = Value
        End Set
    End Property

    Public Overridable Property MunicipioPorAcomp_conv() As Byte
        Get
            Return _MunicipioPorAcomp_conv
        End Get
        Set(ByVal Value As Byte)
            _MunicipioPorAcomp_conv = Value
        End Set
    End Property


    Private _ColumnNames As _ContratoVendaHist.ContratoVendaHistColumnNames
    Public Function ColumnNames() As _ContratoVendaHist.ContratoVendaHistColumnNames

        ' Created once on first request and cached, so all later calls on this instance return the
        ' same column-name object.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _ContratoVendaHist.ContratoVendaHistColumnNames
        End If

        Return _ColumnNames
    End Function
End Class
