' Carries five values for one record in private fields behind Overridable properties: a Short, an
' Integer, two Strings and a Boolean. A ColumnNames helper is created lazily. All fields are
' non-nullable value types or strings, so every getter returns immediately. Until set, they read
' 0, False or Nothing.
Imports Talledex.UAU.Repositorio
Imports System
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL

Namespace Global.Talledex.UAU.Repositorio

''' <summary>
''' Exposes the public members to COM through an automatically generated dual interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ConfigCapVendaEmpresaInfo
    Inherits Talledex.UAU.DAL.Info

    #Region "Private Members"
    Private _Empresa_ccve As Short 
	Private _Num_ccve As Integer 
	Private _Descr_ccve As String 
	Private _Padrao_ccve As Boolean 
	Private _TipoPar_ccve As String 
    #End Region

    #Region "Constructors"
    public Sub New()
    End Sub

    ''' <summary>
    ''' Writes through the properties in parameter order. A subclass override of a setter therefore
    ''' sees the earlier values already stored but the later ones still at their defaults.
    ''' </summary>
    public Sub New( _
        ByVal Empresa_ccve As Short _
        , ByVal Num_ccve As Integer _
        , ByVal Descr_ccve As String _
        , ByVal Padrao_ccve As Boolean _
        , ByVal TipoPar_ccve As String _
        )
	MyBase.New()
		Me.Empresa_ccve = Empresa_ccve
		Me.Num_ccve = Num_ccve
		Me.Descr_ccve = Descr_ccve
		Me.Padrao_ccve = Padrao_ccve
		Me.TipoPar_ccve = TipoPar_ccve
    End Sub
    #End Region

    #Region "Public Properties"
    public Overridable Property Empresa_ccve As Short
		Get
			Return Me._Empresa_ccve
		End Get
		Set(Value As Short)
			Me._Empresa_ccve = Value
		End Set
	End Property
	
    public Overridable Property Num_ccve As Integer
		Get
			Return Me._Num_ccve
		End Get
		Set(Value As Integer)
			Me._Num_ccve = Value
		End Set
	End Property
	
    public Overridable Property Descr_ccve As String
		Get
			Return Me._Descr_ccve
		End Get
		Set(Value As String)
			Me._Descr_ccve = Value
		End Set
	End Property
	
    ''' <summary>
    ''' A Boolean cannot express "unknown", so an object built with New() reads False here.
    ''' </summary>
    public Overridable Property Padrao_ccve As Boolean
		Get
			Return Me._Padrao_ccve
		End Get
		Set(Value As Boolean)
			Me._Padrao_ccve = Value
		End Set
	End Property
	
    public Overridable Property TipoPar_ccve As String
		Get
			Return Me._TipoPar_ccve
		End Get
		Set(Value As String)
			Me._TipoPar_ccve = Value
		End Set
	End Property
    #End Region

    #Region "Query"
    private _columnNames As Talledex.UAU.Repositorio._ConfigCapVendaEmpresa.ConfigCapVendaEmpresaColumnNames
    Public Overloads Function ColumnNames() As Talledex.UAU.Repositorio._ConfigCapVendaEmpresa.ConfigCapVendaEmpresaColumnNames
        ' Builds the helper on first call and returns that same instance afterwards.
        If (_columnNames Is Nothing) Then
            _columnNames = New Talledex.UAU.Repositorio._ConfigCapVendaEmpresa.ConfigCapVendaEmpresaColumnNames()
        End If
        Return _columnNames
    End Function
    #End Region

End Class

End Namespace
