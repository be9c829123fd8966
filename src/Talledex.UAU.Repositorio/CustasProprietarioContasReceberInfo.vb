' A data object derived from Info that holds ten values, each behind an Overridable property, with
' nothing computed or checked. It is filled in one step through the constructor or set field by
' field after the parameterless one. The AutoDual attribute exposes its members to COM clients.
' ColumnNames returns a CustasProprietarioContasReceberColumnNames object that is created lazily
' once per instance.
Imports System
Imports Talledex.UAU.DAL


''' <summary>
''' Class CustasProprietarioContasReceberInfo.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>  _
Public Class CustasProprietarioContasReceberInfo
	Inherits Info
	 
	''' <summary>
	''' The five Cpd-named fields use the same types, in the same order, as the first five fields of
	''' CustaProprietarioRecebPtoDivInfo.
	''' </summary>
	Private _EmpresaCpd_cpcr As Short 
	Private _ProdCpd_cpcr As Integer 
	Private _NumPerCpd_cpcr As Integer 
	Private _CodPesCpd_cpcr As Integer 
	Private _NumCpd_cpcr As Integer 
	Private _Obra_cpcr As String 
	Private _NumVend_cpcr As Integer 
	Private _NumParc_cpcr As Integer 
	Private _TipoPar_cpcr As String 
	Private _NumParcGer_cpcr As Integer 
	
	''' <summary>
	''' Inicializa uma nova instancia da classe CustasProprietarioContasReceberInfo.
	''' </summary>
	Public Sub New
		' All numbers start at 0 and both strings at Nothing; none of the fields is Nullable.
		MyBase.New
	End Sub

	''' <summary>
	''' Inicializa uma nova instancia da classe CustasProprietarioContasReceberInfo.
	''' </summary>
	Public Sub New(ByVal EmpresaCpd_cpcr As Short, ByVal ProdCpd_cpcr As Integer, ByVal NumPerCpd_cpcr As Integer, ByVal CodPesCpd_cpcr As Integer, ByVal NumCpd_cpcr As Integer, ByVal Obra_cpcr As String, ByVal NumVend_cpcr As Integer, ByVal NumParc_cpcr As Integer, ByVal TipoPar_cpcr As String, ByVal NumParcGer_cpcr As Integer)
		MyBase.New
		' Goes through each Overridable property, so overriding setters run. Without Me, each line
		' would assign the parameter to itself. Seven arguments are Integer, so a misordered call
		' still compiles.
		Me.EmpresaCpd_cpcr = EmpresaCpd_cpcr
		Me.ProdCpd_cpcr = ProdCpd_cpcr
		Me.NumPerCpd_cpcr = NumPerCpd_cpcr
		Me.CodPesCpd_cpcr = CodPesCpd_cpcr
		Me.NumCpd_cpcr = NumCpd_cpcr
		Me.Obra_cpcr = Obra_cpcr
		Me.NumVend_cpcr = NumVend_cpcr
		Me.NumParc_cpcr = NumParc_cpcr
		Me.TipoPar_cpcr = TipoPar_cpcr
		Me.NumParcGer_cpcr = NumParcGer_cpcr
	End Sub
	
	Public Overridable Property EmpresaCpd_cpcr() As Short
		Get 
			Return _EmpresaCpd_cpcr
		End Get
		Set (value As Short)
			_EmpresaCpd_cpcr = value
		End Set
	End Property 

	Public Overridable Property ProdCpd_cpcr() As Integer
		Get 
			Return _ProdCpd_cpcr
		End Get
		Set (value As Integer)
			_ProdCpd_cpcr = value
		End Set
	End Property 

	Public Overridable Property NumPerCpd_cpcr() As Integer
		Get 
			Return _NumPerCpd_cpcr
		End Get
		Set (value As Integer)
			_NumPerCpd_cpcr = value
		End Set
	End Property 

	Public Overridable Property CodPesCpd_cpcr() As Integer
		Get 
			Return _CodPesCpd_cpcr
		End Get
		Set (value As Integer)
			_CodPesCpd_cpcr = value
		End Set
	End Property 

	Public Overridable Property NumCpd_cpcr() As Integer
		Get 
			Return _NumCpd_cpcr
		End Get
		Set (value As Integer)
			_NumCpd_cpcr = value
		End Set
	End Property 

	Public Overridable Property Obra_cpcr() As String
		Get 
			Return _Obra_cpcr
		End Get
		Set (value As String)
			_Obra_cpcr = value
		End Set
	End Property 

	Public Overridable Property NumVend_cpcr() As Integer
		Get 
			Return _NumVend_cpcr
		End Get
		Set (value As Integer)
			_NumVend_cpcr = value
		End Set
	End Property 

	Public Overridable Property NumParc_cpcr() As Integer
		Get 
			Return _NumParc_cpcr
		End Get
		Set (value As Integer)
			_NumParc_cpcr = value
		End Set
	End Property 

	Public Overridable Property TipoPar_cpcr() As String
		Get 
			Return _TipoPar_cpcr
		End Get
		Set (value As String)
			_TipoPar_cpcr = value
		End Set
	End Property 

	Public Overridable Property NumParcGer_cpcr() As Integer
		Get 
			Return _NumParcGer_cpcr
		End Get
		Set (value As Integer)
			_NumParcGer_cpcr = value
		End Set
	End Property 

	Public Function ColumnNames() As _CustasProprietarioContasReceber.CustasProprietarioContasReceberColumnNames
		' Lives per object: the first call on an instance builds the names object, and subsequent
		' calls on it return the same one.
		Static cachedColumnNames As _CustasProprietarioContasReceber.CustasProprietarioContasReceberColumnNames
		If (Object.ReferenceEquals(cachedColumnNames, Nothing)) Then
			cachedColumnNames = New _CustasProprietarioContasReceber.CustasProprietarioContasReceberColumnNames
		End If
		Return cachedColumnNames
	End Function

End Class
