Imports System.Runtime.InteropServices

''' <summary>
''' AutoDual exposes a class interface to COM built from the public members in declaration
''' order. Changing members changes what COM clients bind to.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ParcProcEstornoCustoInfo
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
	Public Sub New(NumCont_pest As Integer, NumParc_pest As Short, ValorParc_pest As Double, ChqNome_pest As String, AcrescParc_pest As Double, DescParc_pest As Double, DtVencParc_pest As Date, DtPagParc_pest As Date  )

		' Every field here is a value type or String with no nullable backing. After the
		' default constructor, reads return 0, Date.MinValue or Nothing instead of throwing.
		Me.NumCont_pest = NumCont_pest
		Me.NumParc_pest = NumParc_pest
		Me.ValorParc_pest = ValorParc_pest
		Me.ChqNome_pest = ChqNome_pest
		Me.AcrescParc_pest = AcrescParc_pest
		Me.DescParc_pest = DescParc_pest
		Me.DtVencParc_pest = DtVencParc_pest
		Me.DtPagParc_pest = DtPagParc_pest

	End Sub
	#End Region

	#Region "Propriedades"
	''' <summary>
	''' NumCont_pest : 
	''' </summary>
	Public Overridable Property NumCont_pest() As Integer

	''' <summary>
	''' NumParc_pest : 
	''' </summary>
	Public Overridable Property NumParc_pest() As Short

	''' <summary>
	''' ValorParc_pest : 
	''' </summary>
	Public Overridable Property ValorParc_pest() As Double

	''' <summary>
	''' ChqNome_pest : 
	''' </summary>
	Public Overridable Property ChqNome_pest() As String

	''' <summary>
	''' AcrescParc_pest : 
	''' </summary>
	Public Overridable Property AcrescParc_pest() As Double

	''' <summary>
	''' DescParc_pest : 
	''' </summary>
	Public Overridable Property DescParc_pest() As Double

	''' <summary>
	''' DtVencParc_pest : 
	''' </summary>
	Public Overridable Property DtVencParc_pest() As Date

	''' <summary>
	''' DtPagParc_pest : 
	''' </summary>
	Public Overridable Property DtPagParc_pest() As Date

	#End Region

	#Region "Column Names"
	''' <summary>
	''' Aqui são definidos os nomes das colunas da tabela, que podem ser usados para construir uma pesquisa
	''' </summary>
	Public Function ColumnNames() As _ParcProcEstornoCusto.ParcProcEstornoCustoColumnNames
		' The instance is created on the first call, then the same one is returned.
		If cff Is Nothing Then
			cff = New _ParcProcEstornoCusto.ParcProcEstornoCustoColumnNames
		End If
		Return cff
	End Function
	''' <summary>
	''' This is cached per record instance, not shared across records.
	''' </summary>
	Private cff As _ParcProcEstornoCusto.ParcProcEstornoCustoColumnNames
	#End Region

End Class
