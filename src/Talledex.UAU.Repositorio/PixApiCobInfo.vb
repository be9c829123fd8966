' Keeps seven values for one record as Overridable properties over protected fields: an Int64, an
' Int16, four Strings and a Boolean. Objects come either empty with type defaults or fully
' populated from the constructor's argument list. The strings are stored exactly as passed, with
' no parsing or checking. A column-names object is produced lazily and cached per instance, and
' COM clients see the members through an automatically generated dual interface.
#Region "Imports"
Imports System

Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

#End Region

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class PixApiCobInfo
	Inherits Info

#Region "Variables"
	' Properties
	Protected _Id_Pac As System.Int64
	Protected _NumBanco_Pac As System.Int16
	Protected _MetodoREST_Pac As System.String
	Protected _UrlAPI_Pac As System.String
	Protected _VersaoAPI_Pac As System.String
	Protected _NomeRequisicao_Pac As System.String
	''' <summary>
	''' A Boolean with no nullable form reads False on an instance built without arguments.
	''' </summary>
	Protected _Ambiente_Pac As System.Boolean
#End Region

	Public Sub New()
	End Sub

	''' <summary>
	''' The four String parameters are positional and share a type, so two of them swapped by a
	''' caller still compile. Only the order here decides which property receives which value.
	''' </summary>
	Public Sub New(
	  ByVal Id_Pac As System.Int64,
	  ByVal NumBanco_Pac As System.Int16,
	  ByVal MetodoREST_Pac As System.String,
	  ByVal UrlAPI_Pac As System.String,
	  ByVal VersaoAPI_Pac As System.String,
	  ByVal NomeRequisicao_Pac As System.String,
	  ByVal Ambiente_Pac As System.Boolean
	) 
		' Me. selects the property over the parameter of the same name; any override of these
		' setters in a derived class runs here.
		Me.Id_Pac = Id_Pac
		Me.NumBanco_Pac = NumBanco_Pac
		Me.MetodoREST_Pac = MetodoREST_Pac
		Me.UrlAPI_Pac = UrlAPI_Pac
		Me.VersaoAPI_Pac = VersaoAPI_Pac
		Me.NomeRequisicao_Pac = NomeRequisicao_Pac
		Me.Ambiente_Pac = Ambiente_Pac
	End Sub

#Region "Public Properties"
	Public Overridable Property Id_Pac() As System.Int64
		Get
			Return _Id_Pac
		End Get
		Set
			_Id_Pac = value
		End Set
	End Property

	Public Overridable Property NumBanco_Pac() As System.Int16
		Get
			Return _NumBanco_Pac
		End Get
		Set
			_NumBanco_Pac = value
		End Set
	End Property

	Public Overridable Property MetodoREST_Pac() As System.String
		Get
			Return _MetodoREST_Pac
		End Get
		Set
			_MetodoREST_Pac = value
		End Set
	End Property

	Public Overridable Property UrlAPI_Pac() As System.String
		Get
			Return _UrlAPI_Pac
		End Get
		Set
			_UrlAPI_Pac = value
		End Set
	End Property

	Public Overridable Property VersaoAPI_Pac() As System.String
		Get
			Return _VersaoAPI_Pac
		End Get
		Set
			_VersaoAPI_Pac = value
		End Set
	End Property

	Public Overridable Property NomeRequisicao_Pac() As System.String
		Get
			Return _NomeRequisicao_Pac
		End Get
		Set
			_NomeRequisicao_Pac = value
		End Set
	End Property

	Public Overridable Property Ambiente_Pac() As System.Boolean
		Get
			Return _Ambiente_Pac
		End Get
		Set
			_Ambiente_Pac = value
		End Set
	End Property

#End Region

#Region "Parsing Methods"
#End Region

#Region "Column Names Class"

	Public Function ColumnNames() As _PixApiCob.PixApiCobColumnNames
		Static columnNamesCache As _PixApiCob.PixApiCobColumnNames
		' The names object is built on the first call for this instance and reused afterwards.
		If columnNamesCache Is Nothing Then		columnNamesCache = New _PixApiCob.PixApiCobColumnNames()
		Return columnNamesCache
	End Function
#End Region

End Class
