' Stores the thirteen values of one HistoricoFuncaoEmpresa record on an Info subclass, exposed to
' COM through an automatically generated dual class interface, without validating or deriving
' anything. Data enters through the property setters or through the full constructor, which calls
' those setters in order. Four properties are backed by Nullable fields: DataTermino_HFunEmp,
' DataAlt_HFunEmp, Anexos_HFunEmp and CodEvento_HFunEmp. Each of these throws
' InvalidOperationException on read until it has been assigned once. ColumnNames lazily creates
' and caches one companion object per instance.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class HistoricoFuncaoEmpresaInfo
    Inherits Info

#Region " Construtores "

    ''' <summary>
    ''' Leaves the four Nullable-backed fields empty, strings Nothing and the remaining numbers and
    ''' DataInicio_HFunEmp at their defaults (0 and DateTime.MinValue).
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Assigns through the Overridable properties, so setter overrides in a subclass run here
    ''' before the subclass constructor body. Since every parameter is non-nullable, all four
    ''' Nullable-backed properties end up readable.
    ''' </summary>
    Public Sub New(Num_HFunEmp As Int64, NumFunc_HFunEmp As Int32, CodEmp_HFunEmp As Int16, Descricao_HFunEmp As String, CodCbo_HFunEmp As String, DataInicio_HFunEmp As DateTime, DataTermino_HFunEmp As DateTime, AtInat_HFunEmp As Byte, UsrAlt_HFunEmp As String, DataAlt_HFunEmp As DateTime, Acao_HFunEmp As Byte, Anexos_HFunEmp As Byte, CodEvento_HFunEmp As Int64)

        Me.Num_HFunEmp = Num_HFunEmp
        Me.NumFunc_HFunEmp = NumFunc_HFunEmp
        Me.CodEmp_HFunEmp = CodEmp_HFunEmp
        Me.Descricao_HFunEmp = Descricao_HFunEmp
        Me.CodCbo_HFunEmp = CodCbo_HFunEmp
        Me.DataInicio_HFunEmp = DataInicio_HFunEmp
        Me.DataTermino_HFunEmp = DataTermino_HFunEmp
        Me.AtInat_HFunEmp = AtInat_HFunEmp
        Me.UsrAlt_HFunEmp = UsrAlt_HFunEmp
        Me.DataAlt_HFunEmp = DataAlt_HFunEmp
        Me.Acao_HFunEmp = Acao_HFunEmp
        Me.Anexos_HFunEmp = Anexos_HFunEmp
        Me.CodEvento_HFunEmp = CodEvento_HFunEmp

    End Sub


#End Region

#Region " Propriedades "

    ''' <summary>
    ''' Int64 value held as is, with no uniqueness or range check in this class.
    ''' </summary>
    Private _Num_HFunEmp As Int64
    Public Overridable Property Num_HFunEmp() As Int64
        Get
            Return _Num_HFunEmp
        End Get
        Set(ByVal Value As Int64)
            _Num_HFunEmp = Value
        End Set
    End Property

    Private _NumFunc_HFunEmp As Int32
    Public Overridable Property NumFunc_HFunEmp() As Int32
        Get
            Return _NumFunc_HFunEmp
        End Get
        Set(ByVal Value As Int32)
            _NumFunc_HFunEmp = Value
        End Set
    End Property

    ''' <summary>
    ''' Int16, so the value must fit -32768..32767 before assignment.
    ''' </summary>
    Private _CodEmp_HFunEmp As Int16
    Public Overridable Property CodEmp_HFunEmp() As Int16
        Get
            Return _CodEmp_HFunEmp
        End Get
        Set(ByVal Value As Int16)
            _CodEmp_HFunEmp = Value
        End Set
    End Property

    Private _Descricao_HFunEmp As String
    Public Overridable Property Descricao_HFunEmp() As String
        Get
            Return _Descricao_HFunEmp
        End Get
        Set(ByVal Value As String)
            _Descricao_HFunEmp = Value
        End Set
    End Property

    Private _CodCbo_HFunEmp As String
    Public Overridable Property CodCbo_HFunEmp() As String
        Get
            Return _CodCbo_HFunEmp
        End Get
        Set(ByVal Value As String)
            _CodCbo_HFunEmp = Value
        End Set
    End Property

    Private _DataInicio_HFunEmp As DateTime
    Public Overridable Property DataInicio_HFunEmp() As DateTime
        Get
            Return _DataInicio_HFunEmp
        End Get
        Set(ByVal Value As DateTime)
            _DataInicio_HFunEmp = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns .Value, so it throws while the field is empty. The setter always wraps
    ''' its argument, so there is no way through this property to clear the date once set.
    ''' </summary>
    Private _DataTermino_HFunEmp As Nullable(Of DateTime)
    Public Overridable Property DataTermino_HFunEmp() As DateTime
        Get
            Return _DataTermino_HFunEmp.Value
        End Get
        Set(ByVal Value As DateTime)
            _DataTermino_HFunEmp = New Nullable(Of DateTime)(Value)
        End Set
    End Property

    Private _AtInat_HFunEmp As Byte
    Public Overridable Property AtInat_HFunEmp() As Byte
        Get
            Return _AtInat_HFunEmp
        End Get
        Set(ByVal Value As Byte)
            _AtInat_HFunEmp = Value
        End Set
    End Property

    Private _UsrAlt_HFunEmp As String
    Public Overridable Property UsrAlt_HFunEmp() As String
        Get
            Return _UsrAlt_HFunEmp
        End Get
        Set(ByVal Value As String)
            _UsrAlt_HFunEmp = Value
        End Set
    End Property

    ''' <summary>
    ''' Unlike DataAlt in the HistoricoEmpresaEstabelecimento and HistoricoJornTrabEmp records, this
    ''' DataAlt is Nullable-backed, so an unset value throws instead of reading as
    ''' DateTime.MinValue.
    ''' </summary>
    Private _DataAlt_HFunEmp As Nullable(Of DateTime)
    Public Overridable Property DataAlt_HFunEmp() As DateTime
        Get
            Return _DataAlt_HFunEmp.Value
        End Get
        Set(ByVal Value As DateTime)
            _DataAlt_HFunEmp = New Nullable(Of DateTime)(Value)
        End Set
    End Property

    Private _Acao_HFunEmp As Byte
    Public Overridable Property Acao_HFunEmp() As Byte
        Get
            Return _Acao_HFunEmp
        End Get
        Set(ByVal Value As Byte)
            _Acao_HFunEmp = Value
        End Set
    End Property

    ''' <summary>
    ''' Nullable Byte exposed as plain Byte: assigning 0 makes it readable as 0, and only a
    ''' never-assigned field throws.
    ''' </summary>
    Private _Anexos_HFunEmp As Nullable(Of Byte)
    Public Overridable Property Anexos_HFunEmp() As Byte
        Get
            Return _Anexos_HFunEmp.Value
        End Get
        Set(ByVal Value As Byte)
            _Anexos_HFunEmp = New Nullable(Of Byte)(Value)
        End Set
    End Property

    ''' <summary>
    ''' Same Nullable pattern for an Int64 value.
    ''' </summary>
    Private _CodEvento_HFunEmp As Nullable(Of Int64)
    Public Overridable Property CodEvento_HFunEmp() As Int64
        Get
            Return _CodEvento_HFunEmp.Value
        End Get
        Set(ByVal Value As Int64)
            _CodEvento_HFunEmp = New Nullable(Of Int64)(Value)
        End Set
    End Property

#End Region

#Region " Column Names "

    ''' <summary>
    ''' Stays Nothing until ColumnNames is first called.
    ''' </summary>
    Private _ColumnNames As _HistoricoFuncaoEmpresa.HistoricoFuncaoEmpresaColumnNames

    ''' <summary>
    ''' Creates the companion object once per instance, then returns the cached reference on every
    ''' later call.
    ''' </summary>
    Public Function ColumnNames() As _HistoricoFuncaoEmpresa.HistoricoFuncaoEmpresaColumnNames

        If _ColumnNames Is Nothing Then
            _ColumnNames = New _HistoricoFuncaoEmpresa.HistoricoFuncaoEmpresaColumnNames()
        End If

        Return _ColumnNames

    End Function
#End Region

End Class
