' Carries seven values for one record behind Overridable properties backed by private fields.
' Three fields are Nullable while their properties take and return plain Integer or Boolean. Those
' values are wrapped on every set and unwrapped with .Value on every get. The seven-argument
' constructor gives every field a value, so all properties are readable right after it.
' ColumnNames returns a helper that is built lazily and cached on the instance.
Imports Talledex.UAU.Repositorio
Imports System
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL

Namespace Global.Talledex.UAU.Repositorio

''' <summary>
''' Exposes the public members to COM through an automatically generated dual interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ConfigAtendimentoUAUWEBInfo
    Inherits Talledex.UAU.DAL.Info

    #Region "Private Members"
    ''' <summary>
    ''' The plain Integer, Byte and String fields start at 0 or Nothing and read without error.
    ''' </summary>
    Private _Num_CfgAtdWeb As Integer 
	Private _AtInat_CfgAtdWeb As Byte 
	Private _UsrResp_CfgAtdWeb As String 
	''' <summary>
	''' These three fields are nullable while their properties are not.
	''' NumCanalComunicacao_CfgAtdWeb, PermiteAcompanhamento_CfgAtdWeb and
	''' VisualizaAtendCategUauWeb_CfgAtdWeb throw InvalidOperationException on read until
	''' assigned.
	''' </summary>
	Private _NumCanalComunicacao_CfgAtdWeb As Nullable(of Integer) 
	Private _PermiteAcompanhamento_CfgAtdWeb As Nullable(of Boolean) 
	Private _RetorAten_CfgAtdWeb As Boolean 
	Private _VisualizaAtendCategUauWeb_CfgAtdWeb As Nullable(of Boolean) 
    #End Region

    #Region "Constructors"
    public Sub New()
    End Sub

    ''' <summary>
    ''' Every parameter is non-nullable, so this constructor leaves no field empty.
    ''' </summary>
    public Sub New( _
        ByVal Num_CfgAtdWeb As Integer _
        , ByVal AtInat_CfgAtdWeb As Byte _
        , ByVal UsrResp_CfgAtdWeb As String _
        , ByVal NumCanalComunicacao_CfgAtdWeb As Integer _
        , ByVal PermiteAcompanhamento_CfgAtdWeb As Boolean _
        , ByVal RetorAten_CfgAtdWeb As Boolean _
        , ByVal VisualizaAtendCategUauWeb_CfgAtdWeb As Boolean _
        )
	MyBase.New()
		Me.Num_CfgAtdWeb = Num_CfgAtdWeb
		Me.AtInat_CfgAtdWeb = AtInat_CfgAtdWeb
		Me.UsrResp_CfgAtdWeb = UsrResp_CfgAtdWeb
		' Setting through the property wraps the Integer in the Nullable field, which makes
		' NumCanalComunicacao_CfgAtdWeb readable afterwards.
		Me.NumCanalComunicacao_CfgAtdWeb = NumCanalComunicacao_CfgAtdWeb
		Me.PermiteAcompanhamento_CfgAtdWeb = PermiteAcompanhamento_CfgAtdWeb
		Me.RetorAten_CfgAtdWeb = RetorAten_CfgAtdWeb
		Me.VisualizaAtendCategUauWeb_CfgAtdWeb = VisualizaAtendCategUauWeb_CfgAtdWeb
    End Sub
    #End Region

    #Region "Public Properties"
    public Overridable Property Num_CfgAtdWeb As Integer
		Get
			Return Me._Num_CfgAtdWeb
		End Get
		Set(Value As Integer)
			Me._Num_CfgAtdWeb = Value
		End Set
	End Property
	
    public Overridable Property AtInat_CfgAtdWeb As Byte
		Get
			Return Me._AtInat_CfgAtdWeb
		End Get
		Set(Value As Byte)
			Me._AtInat_CfgAtdWeb = Value
		End Set
	End Property
	
    public Overridable Property UsrResp_CfgAtdWeb As String
		Get
			Return Me._UsrResp_CfgAtdWeb
		End Get
		Set(Value As String)
			Me._UsrResp_CfgAtdWeb = Value
		End Set
	End Property
	
    public Overridable Property NumCanalComunicacao_CfgAtdWeb As Integer
		Get
			Return Me._NumCanalComunicacao_CfgAtdWeb.Value
		End Get
		Set(Value As Integer)
			' Value is a plain Integer, so assigning Nothing stores 0 rather than an empty value.
			' No shown code empties the field again once it is set.
			Me._NumCanalComunicacao_CfgAtdWeb = Value
		End Set
	End Property
	
    public Overridable Property PermiteAcompanhamento_CfgAtdWeb As Boolean
		Get
			Return Me._PermiteAcompanhamento_CfgAtdWeb.Value
		End Get
		Set(Value As Boolean)
			Me._PermiteAcompanhamento_CfgAtdWeb = Value
		End Set
	End Property
	
    public Overridable Property RetorAten_CfgAtdWeb As Boolean
		Get
			Return Me._RetorAten_CfgAtdWeb
		End Get
		Set(Value As Boolean)
			Me._RetorAten_CfgAtdWeb = Value
		End Set
	End Property
	
    public Overridable Property VisualizaAtendCategUauWeb_CfgAtdWeb As Boolean
		Get
			' Example: after New() alone this line throws, and after
			' VisualizaAtendCategUauWeb_CfgAtdWeb = True it returns True.
			Return Me._VisualizaAtendCategUauWeb_CfgAtdWeb.Value
		End Get
		Set(Value As Boolean)
			Me._VisualizaAtendCategUauWeb_CfgAtdWeb = Value
		End Set
	End Property
    #End Region

    #Region "Query"
    private _columnNames As Talledex.UAU.Repositorio._ConfigAtendimentoUAUWEB.ConfigAtendimentoUAUWEBColumnNames
    Public Overloads Function ColumnNames() As Talledex.UAU.Repositorio._ConfigAtendimentoUAUWEB.ConfigAtendimentoUAUWEBColumnNames
        ' Builds the helper on first call and returns that same instance afterwards.
        If (_columnNames Is Nothing) Then
            _columnNames = New Talledex.UAU.Repositorio._ConfigAtendimentoUAUWEB.ConfigAtendimentoUAUWEBColumnNames()
        End If
        Return _columnNames
    End Function
    #End Region

End Class

End Namespace
