' Holds the data for one DPI export: initial-value records, per-CFOP totals and four lists of
' RegAjuste adjustments. Each list sits behind a public read/write property. The constructor
' starts every list empty. The getNomeArquivo override gives the base class EstruturaBase the
' output file name.
Imports Talledex.UAU.Comp

''' <summary>
''' ComClass exposes the public properties to COM callers, so their names and types form part of
''' that interface.
''' </summary>
<ComClass()>
Public Class DPI
	Inherits EstruturaBase

	Private regIniciaisValue As List(Of RegIniciais)
	Private regCFOPValue As List(Of RegCFOP)

	Public Property RegIniciaisCList() As List(Of RegIniciais)
		Get
			Return regIniciaisValue
		End Get
		Set(ByVal value As List(Of RegIniciais))
			regIniciaisValue = value
		End Set
	End Property

	Public Property RegCFOPList() As List(Of RegCFOP)
		Get
			Return regCFOPValue
		End Get
		Set(ByVal value As List(Of RegCFOP))
			regCFOPValue = value
		End Set
	End Property

	''' <summary>
	''' All four adjustment lists hold RegAjuste, so only the property an item is stored under tells
	''' other debits, other credits and the two reversal kinds apart.
	''' </summary>
	Private Property regOutrosDebitosValue() As List(Of RegAjuste)
	Public Property RegOutrosDebitosList() As List(Of RegAjuste)
		Get
			Return regOutrosDebitosValue
		End Get
		Set(ByVal value As List(Of RegAjuste))
			regOutrosDebitosValue = value
		End Set
	End Property

	Private Property regOutrosCreditosValue() As List(Of RegAjuste)
	Public Property RegOutrosCreditosList() As List(Of RegAjuste)
		Get
			Return regOutrosCreditosValue
		End Get
		Set(ByVal value As List(Of RegAjuste))
			regOutrosCreditosValue = value
		End Set
	End Property

	Private Property regEstornoDebitosValue() As List(Of RegAjuste)
	Public Property RegEstornoDebitosList() As List(Of RegAjuste)
		Get
			Return regEstornoDebitosValue
		End Get
		Set(ByVal value As List(Of RegAjuste))
			regEstornoDebitosValue = value
		End Set
	End Property

	Private Property regEstornoCreditosValue() As List(Of RegAjuste)
	Public Property RegEstornoCreditosList() As List(Of RegAjuste)
		Get
			Return regEstornoCreditosValue
		End Get
		Set(ByVal value As List(Of RegAjuste))
			regEstornoCreditosValue = value
		End Set
	End Property

	''' <summary>
	''' Lists start empty rather than Nothing, so callers can Add at once; a setter given Nothing
	''' replaces the list, and later reads return Nothing.
	''' </summary>
	Public Sub New()
		RegIniciaisCList = New List(Of RegIniciais)
		RegCFOPList = New List(Of RegCFOP)
		RegOutrosDebitosList = New List(Of RegAjuste)
		RegOutrosCreditosList = New List(Of RegAjuste)
		RegEstornoDebitosList = New List(Of RegAjuste)
		RegEstornoCreditosList = New List(Of RegAjuste)
	End Sub

	Public Overrides ReadOnly Property getNomeArquivo As String
		Get
			Return "DPI.txt"
		End Get
	End Property
End Class
