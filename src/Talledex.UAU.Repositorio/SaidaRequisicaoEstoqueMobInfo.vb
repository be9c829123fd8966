' Holds ten typed values as overridable properties on an Info-derived class that is exposed to
' COM. The values are filled by the ten-argument constructor, or set one by one after the empty
' constructor. No backing field is Nullable, so any property can be read at any time; a property
' that was never set returns its type default. ColumnNames builds one
' _SaidaRequisicaoEstoqueMob.SaidaRequisicaoEstoqueMobColumnNames per instance on first use and
' caches it.
Imports Talledex.UAU.DAL

Imports System.Runtime.InteropServices


''' <summary>
''' With AutoDual, COM clients bind to a class interface generated from these public members.
''' Changing those members therefore changes what those clients see.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class SaidaRequisicaoEstoqueMobInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Fields keep their defaults: the Int64, Int16, Byte and Double values are 0, the strings are
    ''' Nothing, and DataCadReqEst_saitens is DateTime.MinValue.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Assigns through the Overridable properties rather than the fields, so any overrides in a
    ''' derived class run for each of the ten assignments.
    ''' </summary>
    Public Sub New(ByVal NumReqEst_saitens As System.Int64, ByVal NumItemReq_saitens As System.Int64, ByVal NumSaiReqEst_saitens As System.Int64, ByVal EmpresaReqEst_saitens As System.Int16, ByVal ObraReqEst_saitens As System.String, ByVal StatusSaida_saitens As System.Byte, ByVal ObservacaoSaida_saitens As System.String, ByVal UsrCadReqEst_saitens As System.String, ByVal DataCadReqEst_saitens As System.DateTime, ByVal QuantSaiReqEst_saitens As System.Double)
        MyBase.New()
        Me.NumReqEst_saitens = NumReqEst_saitens
        Me.NumItemReq_saitens = NumItemReq_saitens
        Me.NumSaiReqEst_saitens = NumSaiReqEst_saitens
        Me.EmpresaReqEst_saitens = EmpresaReqEst_saitens
        Me.ObraReqEst_saitens = ObraReqEst_saitens
        Me.StatusSaida_saitens = StatusSaida_saitens
        Me.ObservacaoSaida_saitens = ObservacaoSaida_saitens
        Me.UsrCadReqEst_saitens = UsrCadReqEst_saitens
        Me.DataCadReqEst_saitens = DataCadReqEst_saitens
        Me.QuantSaiReqEst_saitens = QuantSaiReqEst_saitens
    End Sub

    ''' <summary>
    ''' The first three fields are Int64, while EmpresaReqEst_saitens is Int16, which holds only
    ''' -32768 to 32767. The ranges these values can take therefore differ.
    ''' </summary>
    Private _NumReqEst_saitens As System.Int64
    Private _NumItemReq_saitens As System.Int64
    Private _NumSaiReqEst_saitens As System.Int64
    Private _EmpresaReqEst_saitens As System.Int16
    Private _ObraReqEst_saitens As System.String
    ''' <summary>
    ''' A Byte holds only 0 to 255, so any value stored in StatusSaida_saitens must fit that range.
    ''' </summary>
    Private _StatusSaida_saitens As System.Byte
    Private _ObservacaoSaida_saitens As System.String
    Private _UsrCadReqEst_saitens As System.String
    Private _DataCadReqEst_saitens As System.DateTime
    Private _QuantSaiReqEst_saitens As System.Double

    Public Overridable Property NumReqEst_saitens() As System.Int64
        Get
            Return _NumReqEst_saitens
        End Get
        Set(ByVal Value As System.Int64)
            _NumReqEst_saitens = Value
        End Set
    End Property
    Public Overridable Property NumItemReq_saitens() As System.Int64
        Get
            Return _NumItemReq_saitens
        End Get
        Set(ByVal Value As System.Int64)
            _NumItemReq_saitens = Value
        End Set
    End Property
    Public Overridable Property NumSaiReqEst_saitens() As System.Int64
        Get
            Return _NumSaiReqEst_saitens
        End Get
        Set(ByVal Value As System.Int64)
            _NumSaiReqEst_saitens = Value
        End Set
    End Property
    Public Overridable Property EmpresaReqEst_saitens() As System.Int16
        Get
            Return _EmpresaReqEst_saitens
        End Get
        Set(ByVal Value As System.Int16)
            _EmpresaReqEst_saitens = Value
        End Set
    End Property
    Public Overridable Property ObraReqEst_saitens() As System.String
        Get
            Return _ObraReqEst_saitens
        End Get
        Set(ByVal Value As System.String)
            _ObraReqEst_saitens = Value
        End Set
    End Property
    Public Overridable Property StatusSaida_saitens() As System.Byte
        Get
            Return _StatusSaida_saitens
        End Get
        Set(ByVal Value As System.Byte)
            _StatusSaida_saitens = Value
        End Set
    End Property
    Public Overridable Property ObservacaoSaida_saitens() As System.String
        Get
            Return _ObservacaoSaida_saitens
        End Get
        Set(ByVal Value As System.String)
            _ObservacaoSaida_saitens = Value
        End Set
    End Property
    Public Overridable Property UsrCadReqEst_saitens() As System.String
        Get
            Return _UsrCadReqEst_saitens
        End Get
        Set(ByVal Value As System.String)
            _UsrCadReqEst_saitens = Value
        End Set
    End Property
    Public Overridable Property DataCadReqEst_saitens() As System.DateTime
        Get
            Return _DataCadReqEst_saitens
        End Get
        Set(ByVal Value As System.DateTime)
            _DataCadReqEst_saitens = Value
        End Set
    End Property
    Public Overridable Property QuantSaiReqEst_saitens() As System.Double
        Get
            Return _QuantSaiReqEst_saitens
        End Get
        Set(ByVal Value As System.Double)
            _QuantSaiReqEst_saitens = Value
        End Set
    End Property

    ''' <summary>
    ''' Cache used by ColumnNames. It is created on the first call and then returned unchanged for
    ''' this instance.
    ''' </summary>
    Dim cnz As _SaidaRequisicaoEstoqueMob.SaidaRequisicaoEstoqueMobColumnNames

    Public Function ColumnNames() As _SaidaRequisicaoEstoqueMob.SaidaRequisicaoEstoqueMobColumnNames
        If cnz Is Nothing Then cnz = New _SaidaRequisicaoEstoqueMob.SaidaRequisicaoEstoqueMobColumnNames()
        Return cnz
    End Function

End Class
