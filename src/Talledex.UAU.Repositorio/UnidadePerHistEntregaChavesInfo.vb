' Holds eight values as a property bag, each field behind an overridable property that returns or
' assigns it with no checks. An instance is filled either all at once by the full constructor,
' which routes each argument through the setters, or one property at a time after the empty
' constructor. None of the fields is nullable, so every getter can be read at any time, returning
' the type default when unset. ColumnNames lazily creates and caches a DAL column-name object per
' instance.
Option Strict Off
Option Explicit On
Imports System
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
''' <summary>
''' AutoDual derives the COM interface from the public members in declaration order, so changing
''' that order affects early-bound COM clients.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class UnidadePerHistEntregaChavesInfo
    Inherits Info
    Private _Num_unidhec As Int32
    Private _Empresa_unidhec As Int16
    Private _Prod_unidhec As Int32
    Private _NumPer_unidhec As Int32
    ''' <summary>
    ''' With the empty constructor this and the other DateTime fields hold the default DateTime, and
    ''' the string fields hold Nothing, until assigned.
    ''' </summary>
    Private _DataEntregaChaves_unidhec As DateTime
    Private _Observacao_unidhec As String
    Private _DataCad_unidhec As DateTime
    Private _UsrCad_unidhec As String

    ''' <summary>
    ''' Leaves all eight fields at their type defaults.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Date parameters are the same type as the DateTime fields, so no conversion happens on
    ''' assignment.
    ''' </summary>
    Public Sub New(ByVal Num_unidhec As Int32,
                   ByVal Empresa_unidhec As Int16,
                   ByVal Prod_unidhec As Int32,
                   ByVal NumPer_unidhec As Int32,
                   ByVal DataEntregaChaves_unidhec As Date,
                   ByVal Observacao_unidhec As String,
                   ByVal DataCad_unidhec As Date,
                   ByVal UsrCad_unidhec As String)

        ' Assigning through the overridable properties means a subclass setter override runs
        ' during construction.
        Me.Num_unidhec = Num_unidhec
        Me.Empresa_unidhec = Empresa_unidhec
        Me.Prod_unidhec = Prod_unidhec
        Me.NumPer_unidhec = NumPer_unidhec
        Me.DataEntregaChaves_unidhec = DataEntregaChaves_unidhec
        Me.Observacao_unidhec = Observacao_unidhec
        Me.DataCad_unidhec = DataCad_unidhec
        Me.UsrCad_unidhec = UsrCad_unidhec

    End Sub

    Overridable Property Num_unidhec() As Int32
        Get
            Return _Num_unidhec
        End Get
        Set(ByVal Value As Int32)
            _Num_unidhec = Value
        End Set
    End Property

    Overridable Property Empresa_unidhec() As Int16
        Get
            Return _Empresa_unidhec
        End Get
        Set(ByVal Value As Int16)
            _Empresa_unidhec = Value
        End Set
    End Property

    Overridable Property Prod_unidhec() As Int32
        Get
            Return _Prod_unidhec
        End Get
        Set(ByVal Value As Int32)
            _Prod_unidhec = Value
        End Set
    End Property

    Overridable Property NumPer_unidhec() As Int32
        Get
            Return _NumPer_unidhec
        End Get
        Set(ByVal Value As Int32)
            _NumPer_unidhec = Value
        End Set
    End Property

    Overridable Property DataEntregaChaves_unidhec() As DateTime
        Get
            Return _DataEntregaChaves_unidhec
        End Get
        Set(ByVal Value As DateTime)
            _DataEntregaChaves_unidhec = Value
        End Set
    End Property

    Overridable Property Observacao_unidhec() As String
        Get
            Return _Observacao_unidhec
        End Get
        Set(ByVal Value As String)
            _Observacao_unidhec = Value
        End Set
    End Property

    Overridable Property DataCad_unidhec() As DateTime
        Get
            Return _DataCad_unidhec
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_unidhec = Value
        End Set
    End Property

    Overridable Property UsrCad_unidhec() As String
        Get
            Return _UsrCad_unidhec
        End Get
        Set(ByVal Value As String)
            _UsrCad_unidhec = Value
        End Set
    End Property

    ''' <summary>
    ''' Per-instance cache for ColumnNames; Nothing until the first call.
    ''' </summary>
    Private crp As _UnidadePerHistEntregaChaves.UnidadePerHistEntregaChavesColumnNames

    ''' <summary>
    ''' Creates the column-name object on first use and returns the same instance afterwards, so
    ''' every caller of one instance shares it.
    ''' </summary>
    Public Function ColumnNames() As _UnidadePerHistEntregaChaves.UnidadePerHistEntregaChavesColumnNames
        If crp Is Nothing Then
            crp = New _UnidadePerHistEntregaChaves.UnidadePerHistEntregaChavesColumnNames()
        End If
        Return crp
    End Function

End Class
