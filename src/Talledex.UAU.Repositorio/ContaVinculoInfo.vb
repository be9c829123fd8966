' Holds one row of ten typed values as a data object derived from UAU.DAL.Info. It is filled
' either property by property after New() or all at once through the ten-argument constructor. The
' exclusion date is the only nullable field. It is exposed as a plain DateTime, so reading it on
' an instance where it was never assigned throws. ColumnNames returns a column-name object created
' on first use and cached per instance.
Imports System
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual makes COM expose these public members through a generated dual interface, so the member
''' list is part of that interface for early-bound clients.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ContaVinculoInfo

    Inherits UAU.DAL.Info
    Protected _Id_cv As Int64
    Protected _Empresa_cv As Int16
    Protected _Banco_cv As Int16
    Protected _Conta_cv As String
    Protected _NovaConta_cv As String
    Protected _Status_cv As Boolean
    Protected _UsrCad_cv As String
    Protected _DataCad_cv As DateTime
    Protected _UsrExc_cv As String
    ''' <summary>
    ''' Nullable, so after New() it holds no value and the getter below throws until it is set.
    ''' UsrExc_cv, a String, simply reads Nothing in that same state.
    ''' </summary>
    Protected _DataExc_cv As DateTime?

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Always stores a value for DataExc_cv: even DateTime.MinValue passed in is kept as a present
    ''' value, not treated as empty. Setters run through the overridable properties, so subclass
    ''' overrides fire here.
    ''' </summary>
    Public Sub New(ByVal Id_cv As Int64, ByVal Empresa_cv As Int16, ByVal Banco_cv As Int16, ByVal Conta_cv As String, ByVal NovaConta_cv As String, ByVal Status_cv As Boolean, ByVal UsrCad_cv As String, ByVal DataCad_cv As DateTime, ByVal UsrExc_cv As String, ByVal DataExc_cv As DateTime)
        Me.Id_cv = Id_cv
        Me.Empresa_cv = Empresa_cv
        Me.Banco_cv = Banco_cv
        Me.Conta_cv = Conta_cv
        Me.NovaConta_cv = NovaConta_cv
        Me.Status_cv = Status_cv
        Me.UsrCad_cv = UsrCad_cv
        Me.DataCad_cv = DataCad_cv
        Me.UsrExc_cv = UsrExc_cv
        Me.DataExc_cv = DataExc_cv
    End Sub

    Public Overridable Property Id_cv() As Int64
        Get
            Return _Id_cv
        End Get
        Set(ByVal Value As Int64)
            _Id_cv = Value
        End Set
    End Property

    Public Overridable Property Empresa_cv() As Int16
        Get
            Return _Empresa_cv
        End Get
        Set(ByVal Value As Int16)
            _Empresa_cv = Value
        End Set
    End Property

    Public Overridable Property Banco_cv() As Int16
        Get
            Return _Banco_cv
        End Get
        Set(ByVal Value As Int16)
            _Banco_cv = Value
        End Set
    End Property

    Public Overridable Property Conta_cv() As String
        Get
            Return _Conta_cv
        End Get
        Set(ByVal Value As String)
            _Conta_cv = Value
        End Set
    End Property

    Public Overridable Property NovaConta_cv() As String
        Get
            Return _NovaConta_cv
        End Get
        Set(ByVal Value As String)
            _NovaConta_cv = Value
        End Set
    End Property

    Public Overridable Property Status_cv() As Boolean
        Get
            Return _Status_cv
        End Get
        Set(ByVal Value As Boolean)
            _Status_cv = Value
        End Set
    End Property

    Public Overridable Property UsrCad_cv() As String
        Get
            Return _UsrCad_cv
        End Get
        Set(ByVal Value As String)
            _UsrCad_cv = Value
        End Set
    End Property

    Public Overridable Property DataCad_cv() As DateTime
        Get
            Return _DataCad_cv
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_cv = Value
        End Set
    End Property

    Public Overridable Property UsrExc_cv() As String
        Get
            Return _UsrExc_cv
        End Get
        Set(ByVal Value As String)
            _UsrExc_cv = Value
        End Set
    End Property

    Public Overridable Property DataExc_cv() As DateTime
        Get
            ' .Value throws InvalidOperationException when the field is empty. Because the setter
            ' only takes a DateTime, this property can set a date but never clear it.
            Return _DataExc_cv.Value
        End Get
        Set(ByVal Value As DateTime)
            _DataExc_cv = Value
        End Set
    End Property


    Private _ColumnNames As _ContaVinculo.ContaVinculoColumnNames
    Public Function ColumnNames() As _ContaVinculo.ContaVinculoColumnNames

        ' Lazily created on the first call, then returned unchanged by every later call on this
        ' instance.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _ContaVinculo.ContaVinculoColumnNames
        End If

        Return _ColumnNames
    End Function
End Class
