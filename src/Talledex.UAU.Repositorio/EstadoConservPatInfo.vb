Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices


''' <summary>
''' AutoDual ties the COM interface layout to member order, so adding or reordering members changes
''' it for early-bound COM clients.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class EstadoConservPatInfo
	Inherits Info
	
	''' <summary>
	''' Until set, this String key is Nothing, not an empty string.
	''' </summary>
	Private _Cod_EstCons As String
	Private _Descricao_EstCons As String
	''' <summary>
	''' This field is not nullable. Until it is set, it reads as Date.MinValue.
	''' </summary>
	Private _DataAlt_EstCons As DateTime
	Private _UsrAlt_EstCons As String

#Region "Constructors"
	''' <summary>
	''' Construtor Padrão de Estado de Conservação Patrimonial
	''' </summary>
	Public Sub New() 
	End Sub
	
	''' <summary>
	''' Construtor com valores iniciais de Estado de Conservação Patrimonial
	''' </summary>
	Public Sub New(ByVal Cod_EstCons As String, ByVal Descricao_EstCons As String, ByVal DataAlt_EstCons As Date, ByVal UsrAlt_EstCons As String) 
		' Assignments run through Overridable properties, so subclass overrides execute during
		' construction.
		Me.Cod_EstCons = Cod_EstCons
		Me.Descricao_EstCons = Descricao_EstCons
		Me.DataAlt_EstCons = DataAlt_EstCons
		Me.UsrAlt_EstCons = UsrAlt_EstCons
	End Sub
	
#End Region

#Region "Public Properties"
	''' <summary>
	''' Campo Código do Estado de Conservação Patrimonial de chave primária
	''' </summary>	
	Public Overridable Property Cod_EstCons() As String
		Get
			Return _Cod_EstCons
		End Get
		Set (ByVal value As String)
			_Cod_EstCons = value
		End Set
	End Property
	
	''' <summary>
	''' Campo Descrição do Estado de Conservação
	''' </summary>	
	Public Overridable Property Descricao_EstCons() As String
		Get
			Return _Descricao_EstCons
		End Get
		Set (ByVal value As String)
			_Descricao_EstCons = value
		End Set
	End Property
	
	''' <summary>
	''' Campo Data da Alteração
	''' </summary>	
	Public Overridable Property DataAlt_EstCons() As DateTime
		Get
			Return _DataAlt_EstCons
		End Get
		Set (ByVal value As DateTime)
			_DataAlt_EstCons = value
		End Set
	End Property
	
	''' <summary>
	''' Campo Usuário da Alteração
	''' </summary>	
	Public Overridable Property UsrAlt_EstCons() As String
		Get
			Return _UsrAlt_EstCons
		End Get
		Set (ByVal value As String)
			_UsrAlt_EstCons = value
		End Set
	End Property
	
#End Region

    ''' <summary>
    ''' Referencia de programação para uso com colletions em Estado de Conservação Patrimonial
    ''' </summary>	
    Public Function ColumnNames() As _EstadoConservPat.EstadoConservPatColumnNames
		' Created on the first call and reused by later calls on the same record.
		If Me.m_ColumnNames Is Nothing Then
			Me.m_ColumnNames = New _EstadoConservPat.EstadoConservPatColumnNames()
		End If
		Return Me.m_ColumnNames
	End Function
	
	Private m_ColumnNames As _EstadoConservPat.EstadoConservPatColumnNames
	
End Class
