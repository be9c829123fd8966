' Carries four values for one record behind Overridable properties: an Integer and three Strings.
' A ColumnNames helper is cached lazily. The backing fields are Protected, so subclasses can read
' and write them directly as well as through the properties.
Imports Talledex.UAU.Repositorio
Imports System
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL

Namespace Global.Talledex.UAU.Repositorio

''' <summary>
''' Exposes the public members to COM through an automatically generated dual interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ConfigCapVendaGrupoDeEmpresaInfo
    Inherits Talledex.UAU.DAL.Info

    #Region "Private Members"
    ''' <summary>
    ''' The Integer field starts at 0 and the three strings start as Nothing until assigned.
    ''' </summary>
    Protected _NumConfig_ccvge As Integer 
	Protected _CodGrpEmp_ccvge As String 
	Protected _ConfiguracaoCap_ccvge As String 
	Protected _CAP_ccvge As String 
    #End Region

    #Region "Constructors"
    public Sub New()
    End Sub

    ''' <summary>
    ''' Assigns through the properties, so overriding setters in a subclass run before that
    ''' subclass's own constructor body.
    ''' </summary>
    public Sub New( _
        ByVal NumConfig_ccvge As Integer _
        , ByVal CodGrpEmp_ccvge As String _
        , ByVal ConfiguracaoCap_ccvge As String _
        , ByVal CAP_ccvge As String _
        )
	MyBase.New()
		Me.NumConfig_ccvge = NumConfig_ccvge
		Me.CodGrpEmp_ccvge = CodGrpEmp_ccvge
		Me.ConfiguracaoCap_ccvge = ConfiguracaoCap_ccvge
		Me.CAP_ccvge = CAP_ccvge
    End Sub
    #End Region

    #Region "Public Properties"
    public Overridable Property NumConfig_ccvge As Integer
		Get
			Return Me._NumConfig_ccvge
		End Get
		Set(Value As Integer)
			Me._NumConfig_ccvge = Value
		End Set
	End Property
	
    public Overridable Property CodGrpEmp_ccvge As String
		Get
			Return Me._CodGrpEmp_ccvge
		End Get
		Set(Value As String)
			Me._CodGrpEmp_ccvge = Value
		End Set
	End Property
	
    public Overridable Property ConfiguracaoCap_ccvge As String
		Get
			Return Me._ConfiguracaoCap_ccvge
		End Get
		Set(Value As String)
			Me._ConfiguracaoCap_ccvge = Value
		End Set
	End Property
	
    public Overridable Property CAP_ccvge As String
		Get
			Return Me._CAP_ccvge
		End Get
		Set(Value As String)
			Me._CAP_ccvge = Value
		End Set
	End Property
    #End Region

    #Region "Query"
    private _columnNames As Talledex.UAU.Repositorio._ConfigCapVendaGrupoDeEmpresa.ConfigCapVendaGrupoDeEmpresaColumnNames
    Public Overloads Function ColumnNames() As Talledex.UAU.Repositorio._ConfigCapVendaGrupoDeEmpresa.ConfigCapVendaGrupoDeEmpresaColumnNames
        ' Builds the helper only while the field is still Nothing, so repeated calls on one object
        ' share one instance.
        If (_columnNames Is Nothing) Then
            _columnNames = New Talledex.UAU.Repositorio._ConfigCapVendaGrupoDeEmpresa.ConfigCapVendaGrupoDeEmpresaColumnNames()
        End If
        Return _columnNames
    End Function
    #End Region

End Class

End Namespace
