Imports System.Runtime.InteropServices

''' <summary>
''' AutoDual exposes a class interface to COM built from the public members in declaration
''' order. Reordering, adding or removing members changes that interface, and COM clients
''' compiled against it would need rebuilding.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ParcProcDDAInfo
	Inherits Talledex.UAU.DAL.Info

	#Region "Construtores"
	''' <summary>
	''' Construtor default
	''' </summary>
	Public Sub New()
	End Sub
	
	''' <summary>
	''' Construtor que recebe valores de todos os campos da tabela.
	''' </summary>
	Public Sub New(Id_pdda As Integer, IdTdda_pdda As Integer, Empresa_pdda As Short, Obra_pdda As String, NumProc_pdda As Integer, NumParc_pdda As Integer  )

		' These assignments go through the Overridable properties. A derived override runs
		' here, before the derived constructor body.
		Me.Id_pdda = Id_pdda
		Me.IdTdda_pdda = IdTdda_pdda
		Me.Empresa_pdda = Empresa_pdda
		Me.Obra_pdda = Obra_pdda
		Me.NumProc_pdda = NumProc_pdda
		Me.NumParc_pdda = NumParc_pdda

	End Sub
	#End Region

	#Region "Propriedades"
	''' <summary>
	''' Id_pdda : 
	''' </summary>
	Public Overridable Property Id_pdda() As Integer

	''' <summary>
	''' This is nullable so the record can tell "never set" apart from zero. The default
	''' constructor leaves it Nothing.
	''' </summary>
	Private _IdTdda_pdda As Integer?
	''' <summary>
	''' IdTdda_pdda : 
	''' </summary>
	Public Overridable Property IdTdda_pdda() As Integer
		Get
			' Reading this before any set throws InvalidOperationException.
			Return _IdTdda_pdda.Value
		End Get
		Set(value As Integer)
			_IdTdda_pdda = value
		End Set
	End Property

	''' <summary>
	''' Empresa_pdda : 
	''' </summary>
	Public Overridable Property Empresa_pdda() As Short

	''' <summary>
	''' Obra_pdda : 
	''' </summary>
	Public Overridable Property Obra_pdda() As String

	Private _NumProc_pdda As Integer?
	''' <summary>
	''' NumProc_pdda : 
	''' </summary>
	Public Overridable Property NumProc_pdda() As Integer
		Get
			Return _NumProc_pdda.Value
		End Get
		Set(value As Integer)
			_NumProc_pdda = value
		End Set
	End Property

	Private _NumParc_pdda As Integer?
	''' <summary>
	''' NumParc_pdda : 
	''' </summary>
	Public Overridable Property NumParc_pdda() As Integer
		Get
			Return _NumParc_pdda.Value
		End Get
		Set(value As Integer)
			_NumParc_pdda = value
		End Set
	End Property

	#End Region

	#Region "Column Names"
	''' <summary>
	''' Aqui são definidos os nomes das colunas da tabela, que podem ser usados para construir uma pesquisa
	''' </summary>
	Public Function ColumnNames() As _ParcProcDDA.ParcProcDDAColumnNames
		' The column-name object is built on first call and reused for this instance
		' afterwards.
		If cfe Is Nothing Then
			cfe = New _ParcProcDDA.ParcProcDDAColumnNames
		End If
		Return cfe
	End Function
	Private cfe As _ParcProcDDA.ParcProcDDAColumnNames
	#End Region

End Class
