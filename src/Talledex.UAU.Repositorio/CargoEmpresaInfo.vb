' Carries ten values for one CargoEmpresa record, each in a private backing field behind an
' Overridable property. They are set one by one after the parameterless constructor or together
' through the full constructor. Three fields are Nullable (DataTermino_CarEmp, Anexos_CarEmp and
' DataAlt_CarEmp), so their getters depend on an earlier set, while the rest fall back to type
' defaults. ColumnNames returns one cached names object per instance.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.SqlClient.SqlHelper
Imports Talledex.UAU.DAL.SqlClient.SqlHelperParameterCache

#Region "Info class for table CargoEmpresa"

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class CargoEmpresaInfo
    Inherits Talledex.UAU.DAL.Info

    ' Constructors...
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Every value goes through its property, so derived overrides run and each of the three
    ''' Nullable fields receives a value. Me. is what separates each property from its same-named
    ''' parameter.
    ''' </summary>
    Public Sub New(ByVal CodCargo_CarEmp As string, ByVal CodEmp_CarEmp As int16, ByVal DataInicio_CarEmp As DateTime, ByVal DataTermino_CarEmp As DateTime, ByVal AtInat_CarEmp As byte, ByVal Anexos_CarEmp As byte, ByVal UsrAlt_CarEmp As string, ByVal DataAlt_CarEmp As DateTime, ByVal Descr_CarEmp As string, ByVal CodCbo_CarEmp As string)
        Me.CodCargo_CarEmp = CodCargo_CarEmp
        Me.CodEmp_CarEmp = CodEmp_CarEmp
        Me.DataInicio_CarEmp = DataInicio_CarEmp
        Me.DataTermino_CarEmp = DataTermino_CarEmp
        Me.AtInat_CarEmp = AtInat_CarEmp
        Me.Anexos_CarEmp = Anexos_CarEmp
        Me.UsrAlt_CarEmp = UsrAlt_CarEmp
        Me.DataAlt_CarEmp = DataAlt_CarEmp
        Me.Descr_CarEmp = Descr_CarEmp
        Me.CodCbo_CarEmp = CodCbo_CarEmp
    End Sub

    ' Public Properties...
    Public Overridable Property CodCargo_CarEmp As string
        Get
            Return _CodCargo_CarEmp
        End Get
        Set(ByVal value As string)
            _CodCargo_CarEmp = value
        End Set
    End Property
    Private _CodCargo_CarEmp As string

    Public Overridable Property CodEmp_CarEmp As int16
        Get
            Return _CodEmp_CarEmp
        End Get
        Set(ByVal value As int16)
            _CodEmp_CarEmp = value
        End Set
    End Property
    Private _CodEmp_CarEmp As int16

    Public Overridable Property DataInicio_CarEmp As DateTime
        Get
            Return _DataInicio_CarEmp
        End Get
        Set(ByVal value As DateTime)
            _DataInicio_CarEmp = value
        End Set
    End Property
    ''' <summary>
    ''' Plain DateTime: an unset value reads as DateTime.MinValue, whereas DataTermino_CarEmp below
    ''' throws.
    ''' </summary>
    Private _DataInicio_CarEmp As DateTime

    Public Overridable Property DataTermino_CarEmp As DateTime
        Get
            ' Reading before any set throws InvalidOperationException, because the Nullable holds
            ' no value.
            Return _DataTermino_CarEmp.Value
        End Get
        Set(ByVal value As DateTime)
            ' Any DateTime passed in, DateTime.MinValue included, is stored as a present value;
            ' this setter has no way back to empty.
            _DataTermino_CarEmp = CType(value,Nullable(Of DateTime))
        End Set
    End Property
    Private _DataTermino_CarEmp As Nullable(Of DateTime)

    Public Overridable Property AtInat_CarEmp As byte
        Get
            Return _AtInat_CarEmp
        End Get
        Set(ByVal value As byte)
            _AtInat_CarEmp = value
        End Set
    End Property
    ''' <summary>
    ''' Plain byte holding 0 to 255; it reads 0 when never set.
    ''' </summary>
    Private _AtInat_CarEmp As byte

    Public Overridable Property Anexos_CarEmp As byte
        Get
            Return _Anexos_CarEmp.Value
        End Get
        Set(ByVal value As byte)
            _Anexos_CarEmp = CType(value,Nullable(Of byte))
        End Set
    End Property
    Private _Anexos_CarEmp As Nullable(Of byte)

    Public Overridable Property UsrAlt_CarEmp As string
        Get
            Return _UsrAlt_CarEmp
        End Get
        Set(ByVal value As string)
            _UsrAlt_CarEmp = value
        End Set
    End Property
    Private _UsrAlt_CarEmp As string

    Public Overridable Property DataAlt_CarEmp As DateTime
        Get
            ' Same precondition as DataTermino_CarEmp: set it before reading it. By contrast, the
            ' UsrAlt_CarEmp string simply reads Nothing.
            Return _DataAlt_CarEmp.Value
        End Get
        Set(ByVal value As DateTime)
            _DataAlt_CarEmp = CType(value,Nullable(Of DateTime))
        End Set
    End Property
    Private _DataAlt_CarEmp As Nullable(Of DateTime)

    Public Overridable Property Descr_CarEmp As string
        Get
            Return _Descr_CarEmp
        End Get
        Set(ByVal value As string)
            _Descr_CarEmp = value
        End Set
    End Property
    Private _Descr_CarEmp As string

    Public Overridable Property CodCbo_CarEmp As string
        Get
            Return _CodCbo_CarEmp
        End Get
        Set(ByVal value As string)
            _CodCbo_CarEmp = value
        End Set
    End Property
    Private _CodCbo_CarEmp As string


    ' Public methods...
Public Overloads Function ColumnNames() As _CargoEmpresa.CargoEmpresaColumnNames
' Created on the first call and reused afterwards, one per Info instance.
If _ColumnNames Is Nothing Then
	_ColumnNames = New _CargoEmpresa.CargoEmpresaColumnNames()
End If
Return _ColumnNames
End Function

    ' Private variables...
    Private _ColumnNames As _CargoEmpresa.CargoEmpresaColumnNames
End Class ' End of CargoEmpresaInfo

#End Region
