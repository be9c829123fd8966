' Holds the values of one AditivoItensContrato record as Overridable properties over protected
' fields. The full constructor fills all eighteen fields through those properties, and ColumnNames
' lazily creates one AditivoItensContratoColumnNames object per instance. No property computes or
' checks anything: quantities, prices and totals are stored exactly as given. _ItemCont_ItensAd,
' _NumPla_ItensAd and _StatusItem_ItensAd are Nullable in storage but read through non-nullable
' properties, so they must hold a value before they are read.
Imports Talledex.UAU.DAL
Imports System

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AditivoItensContratoInfo : Inherits Info

	Protected _Empresa_ItensAd As Int16
	Protected _Contrato_ItensAd As Int32
	Protected _NumAditivo_ItensAd As Int32
	Protected _Serv_ItensAd As String
	Protected _Descr_ItensAd As String
	Protected _Unid_ItensAd As String
	''' <summary>
	''' Quantity, price and the contract, addendum and measured totals are independent fields.
	''' ValorContrato_ItensAd is not computed from Qtde_ItensAd and Preco_ItensAd, so a caller that
	''' changes one must update the others itself.
	''' </summary>
	Protected _Qtde_ItensAd As Double
	Protected _Preco_ItensAd As Double
	Protected _Origem_ItensAd As Byte
	''' <summary>
	''' A plain Boolean, so an instance from the empty constructor reports False here.
	''' </summary>
	Protected _TipoServMat_ItensAd As Boolean
	Protected _ValorContrato_ItensAd As Double
	Protected _ValorAditivo_ItensAd As Double
	Protected _Item_ItensAd As Int16
	''' <summary>
	''' Nullable field behind a plain Int16 property. Reading it while empty throws
	''' InvalidOperationException, and setting it through the property always stores a value.
	''' </summary>
	Protected _ItemCont_ItensAd As System.Nullable (Of Int16)
	Protected _QtdeMedida_ItensAd As Double
	Protected _TotalMedido_ItensAd As Double
	Protected _NumPla_ItensAd As System.Nullable (Of Int32)
	Protected _StatusItem_ItensAd As System.Nullable (Of Byte)

	''' <summary>
	''' Leaves numbers at 0, strings at Nothing, TipoServMat_ItensAd at False and the three Nullable
	''' fields empty.
	''' </summary>
	Public Sub New()
	End Sub



	''' <summary>
	''' Every argument is non-nullable, so instances built here always have ItemCont, NumPla and
	''' StatusItem holding values.
	''' </summary>
	Public Sub New(
		ByVal Empresa_ItensAd As Int16,
		ByVal Contrato_ItensAd As Int32,
		ByVal NumAditivo_ItensAd As Int32,
		ByVal Serv_ItensAd As String,
		ByVal Descr_ItensAd As String,
		ByVal Unid_ItensAd As String,
		ByVal Qtde_ItensAd As Double,
		ByVal Preco_ItensAd As Double,
		ByVal Origem_ItensAd As Byte,
		ByVal TipoServMat_ItensAd As Boolean,
		ByVal ValorContrato_ItensAd As Double,
		ByVal ValorAditivo_ItensAd As Double,
		ByVal Item_ItensAd As Int16,
		ByVal ItemCont_ItensAd As Int16,
		ByVal QtdeMedida_ItensAd As Double,
		ByVal TotalMedido_ItensAd As Double,
		ByVal NumPla_ItensAd As Int32,
		ByVal StatusItem_ItensAd As Byte
	)
		' Assignments run through the Overridable setters, so subclass overrides execute during
		' construction.
		Me.Empresa_ItensAd = Empresa_ItensAd
		Me.Contrato_ItensAd = Contrato_ItensAd
		Me.NumAditivo_ItensAd = NumAditivo_ItensAd
		Me.Serv_ItensAd = Serv_ItensAd
		Me.Descr_ItensAd = Descr_ItensAd
		Me.Unid_ItensAd = Unid_ItensAd
		Me.Qtde_ItensAd = Qtde_ItensAd
		Me.Preco_ItensAd = Preco_ItensAd
		Me.Origem_ItensAd = Origem_ItensAd
		Me.TipoServMat_ItensAd = TipoServMat_ItensAd
		Me.ValorContrato_ItensAd = ValorContrato_ItensAd
		Me.ValorAditivo_ItensAd = ValorAditivo_ItensAd
		Me.Item_ItensAd = Item_ItensAd
		' The Int16 widens into Nullable(Of Int16) in the setter, giving the field a value that
		' the getter can later return.
		Me.ItemCont_ItensAd = ItemCont_ItensAd
		Me.QtdeMedida_ItensAd = QtdeMedida_ItensAd
		Me.TotalMedido_ItensAd = TotalMedido_ItensAd
		Me.NumPla_ItensAd = NumPla_ItensAd
		Me.StatusItem_ItensAd = StatusItem_ItensAd
	End Sub

	Public Overridable Property Empresa_ItensAd() As Int16
		Get
			Return _Empresa_ItensAd
		End Get
		Set(ByVal value As Int16)
			_Empresa_ItensAd = value
		End Set
	End Property
	Public Overridable Property Contrato_ItensAd() As Int32
		Get
			Return _Contrato_ItensAd
		End Get
		Set(ByVal value As Int32)
			_Contrato_ItensAd = value
		End Set
	End Property
	Public Overridable Property NumAditivo_ItensAd() As Int32
		Get
			Return _NumAditivo_ItensAd
		End Get
		Set(ByVal value As Int32)
			_NumAditivo_ItensAd = value
		End Set
	End Property
	Public Overridable Property Serv_ItensAd() As String
		Get
			Return _Serv_ItensAd
		End Get
		Set(ByVal value As String)
			_Serv_ItensAd = value
		End Set
	End Property
	Public Overridable Property Descr_ItensAd() As String
		Get
			Return _Descr_ItensAd
		End Get
		Set(ByVal value As String)
			_Descr_ItensAd = value
		End Set
	End Property
	Public Overridable Property Unid_ItensAd() As String
		Get
			Return _Unid_ItensAd
		End Get
		Set(ByVal value As String)
			_Unid_ItensAd = value
		End Set
	End Property
	Public Overridable Property Qtde_ItensAd() As Double
		Get
			Return _Qtde_ItensAd
		End Get
		Set(ByVal value As Double)
			_Qtde_ItensAd = value
		End Set
	End Property
	Public Overridable Property Preco_ItensAd() As Double
		Get
			Return _Preco_ItensAd
		End Get
		Set(ByVal value As Double)
			_Preco_ItensAd = value
		End Set
	End Property
	Public Overridable Property Origem_ItensAd() As Byte
		Get
			Return _Origem_ItensAd
		End Get
		Set(ByVal value As Byte)
			_Origem_ItensAd = value
		End Set
	End Property
	Public Overridable Property TipoServMat_ItensAd() As Boolean
		Get
			Return _TipoServMat_ItensAd
		End Get
		Set(ByVal value As Boolean)
			_TipoServMat_ItensAd = value
		End Set
	End Property
	Public Overridable Property ValorContrato_ItensAd() As Double
		Get
			Return _ValorContrato_ItensAd
		End Get
		Set(ByVal value As Double)
			_ValorContrato_ItensAd = value
		End Set
	End Property
	Public Overridable Property ValorAditivo_ItensAd() As Double
		Get
			Return _ValorAditivo_ItensAd
		End Get
		Set(ByVal value As Double)
			_ValorAditivo_ItensAd = value
		End Set
	End Property
	Public Overridable Property Item_ItensAd() As Int16
		Get
			Return _Item_ItensAd
		End Get
		Set(ByVal value As Int16)
			_Item_ItensAd = value
		End Set
	End Property
	''' <summary>
	''' For example, after ItemCont_ItensAd = 3 this returns 3. On a New() instance never set, it
	''' throws rather than returning 0.
	''' </summary>
	Public Overridable Property ItemCont_ItensAd() As Int16
		Get
			Return _ItemCont_ItensAd
		End Get
		Set(ByVal value As Int16)
			_ItemCont_ItensAd = value
		End Set
	End Property
	Public Overridable Property QtdeMedida_ItensAd() As Double
		Get
			Return _QtdeMedida_ItensAd
		End Get
		Set(ByVal value As Double)
			_QtdeMedida_ItensAd = value
		End Set
	End Property
	Public Overridable Property TotalMedido_ItensAd() As Double
		Get
			Return _TotalMedido_ItensAd
		End Get
		Set(ByVal value As Double)
			_TotalMedido_ItensAd = value
		End Set
	End Property
	''' <summary>
	''' Same pattern as ItemCont_ItensAd: an empty _NumPla_ItensAd cannot be read back as 0 and
	''' throws instead.
	''' </summary>
	Public Overridable Property NumPla_ItensAd() As Int32
		Get
			Return _NumPla_ItensAd
		End Get
		Set(ByVal value As Int32)
			_NumPla_ItensAd = value
		End Set
	End Property
	''' <summary>
	''' An empty _StatusItem_ItensAd throws on read, and the Byte type limits stored values to
	''' 0–255.
	''' </summary>
	Public Overridable Property StatusItem_ItensAd() As Byte
		Get
			Return _StatusItem_ItensAd
		End Get
		Set(ByVal value As Byte)
			_StatusItem_ItensAd = value
		End Set
	End Property


	Dim _colNames As _AditivoItensContrato.AditivoItensContratoColumnNames
	Public Function ColumnNames() As _AditivoItensContrato.AditivoItensContratoColumnNames
		' Created on the first call and then reused for every later call on this instance.
		If _colNames Is Nothing Then _colNames = new _AditivoItensContrato.AditivoItensContratoColumnNames()
		Return _colNames
	End Function

End Class
