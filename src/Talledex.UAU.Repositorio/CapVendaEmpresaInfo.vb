' Carries four values for one CapVendaEmpresa record, each in a private backing field behind an
' Overridable property, and lazily supplies a ColumnNames object. None of its fields is Nullable,
' so every getter returns a default (0 or Nothing) until set rather than throwing.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.SqlClient.SqlHelper
Imports Talledex.UAU.DAL.SqlClient.SqlHelperParameterCache

#Region "Info class for table CapVendaEmpresa"

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class CapVendaEmpresaInfo
    Inherits Talledex.UAU.DAL.Info

    ' Constructors...
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Sets all four values through the properties; Me. is needed because each parameter has the
    ''' same name as its property.
    ''' </summary>
    Public Sub New(ByVal Empresa_cve As int16, ByVal NumCcve_cve As int32, ByVal Configuracao_cve As string, ByVal CAP_cve As string)
        Me.Empresa_cve = Empresa_cve
        Me.NumCcve_cve = NumCcve_cve
        Me.Configuracao_cve = Configuracao_cve
        Me.CAP_cve = CAP_cve
    End Sub

    ' Public Properties...
    Public Overridable Property Empresa_cve As int16
        Get
            Return _Empresa_cve
        End Get
        Set(ByVal value As int16)
            _Empresa_cve = value
        End Set
    End Property
    ''' <summary>
    ''' Private, unlike the Protected fields of CapRHTransferenciaInfo, so subclasses reach the
    ''' value only through the property.
    ''' </summary>
    Private _Empresa_cve As int16

    Public Overridable Property NumCcve_cve As int32
        Get
            Return _NumCcve_cve
        End Get
        Set(ByVal value As int32)
            _NumCcve_cve = value
        End Set
    End Property
    Private _NumCcve_cve As int32

    Public Overridable Property Configuracao_cve As string
        Get
            Return _Configuracao_cve
        End Get
        Set(ByVal value As string)
            _Configuracao_cve = value
        End Set
    End Property
    Private _Configuracao_cve As string

    Public Overridable Property CAP_cve As string
        Get
            Return _CAP_cve
        End Get
        Set(ByVal value As string)
            _CAP_cve = value
        End Set
    End Property
    Private _CAP_cve As string


    ' Public methods...
Public Overloads Function ColumnNames() As _CapVendaEmpresa.CapVendaEmpresaColumnNames
' Built once on the first request; every later call returns the cached instance.
If _ColumnNames Is Nothing Then
	_ColumnNames = New _CapVendaEmpresa.CapVendaEmpresaColumnNames()
End If
Return _ColumnNames
End Function

    ' Private variables...
    Private _ColumnNames As _CapVendaEmpresa.CapVendaEmpresaColumnNames
End Class ' End of CapVendaEmpresaInfo

#End Region
