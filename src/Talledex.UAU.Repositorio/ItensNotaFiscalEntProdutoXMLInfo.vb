''' <summary>
''' Objeto de transferência para entidade ItensNotaFiscalEntProdutoXML
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class ItensNotaFiscalEntProdutoXMLInfo
	Inherits Talledex.UAU.DAL.Info

	''' <summary>
	''' Backing stores for the properties below. They are Protected, so a derived class can reach
	''' them directly, but doing so bypasses any override of the matching Overridable property.
	''' </summary>
	Protected _Identificador_infep As Int32
	Protected _IdentificadorNFe_infep As Int32
	Protected _CodigoProd_infep As String
	Protected _DescrProd_infep As String
	Protected _NCM_infep As String
	Protected _CFOP_infep As String
	Protected _Unid_infep As String
	''' <summary>
	''' Quantity, unit value and product total are stored independently as Double. Nothing here
	''' recomputes ValTotProd_infep from Qtde_infep and ValUnit_infep or checks that they agree, so
	''' callers must supply consistent values.
	''' </summary>
	Protected _Qtde_infep As Double
	Protected _ValUnit_infep As Double
	Protected _ValTotProd_infep As Double
	Protected _CST_infep As String
	Protected _CodigoEAN_infep As String
	''' <summary>
	''' The ICMS and IPI groups each hold a base, a percentage and a value, kept exactly as set with
	''' no calculation between them.
	''' </summary>
	Protected _ValBaseICMS_Infep As Double
	Protected _PorcICMS_Infep As Double
	Protected _ValICMS_infep As Double
	Protected _ValBaseIPI_infep As Double
	Protected _PorcIPI_Infep As Double
	Protected _ValIPI_infep As Double

	''' <summary>
	''' Leaves every Int32 and Double field at 0 and every String field at Nothing, for callers that
	''' fill the properties one by one.
	''' </summary>
	Public Sub New()
	End Sub

	''' <summary>
	''' Assigns through the properties rather than the fields, so a subclass that overrides a setter
	''' sees each argument during construction. Arguments map one-to-one by name, in the same order
	''' as the fields.
	''' </summary>
	Public Sub New(Identificador_infep As Int32, IdentificadorNFe_infep As Int32, CodigoProd_infep As String, DescrProd_infep As String, NCM_infep As String, CFOP_infep As String, Unid_infep As String, Qtde_infep As Double, ValUnit_infep As Double, ValTotProd_infep As Double, CST_infep As String, CodigoEAN_infep As String, ValBaseICMS_Infep As Double, PorcICMS_Infep As Double, ValICMS_infep As Double, ValBaseIPI_infep As Double, PorcIPI_Infep As Double, ValIPI_infep As Double)
		Me.Identificador_infep = Identificador_infep
		Me.IdentificadorNFe_infep = IdentificadorNFe_infep
		Me.CodigoProd_infep = CodigoProd_infep
		Me.DescrProd_infep = DescrProd_infep
		Me.NCM_infep = NCM_infep
		Me.CFOP_infep = CFOP_infep
		Me.Unid_infep = Unid_infep
		Me.Qtde_infep = Qtde_infep
		Me.ValUnit_infep = ValUnit_infep
		Me.ValTotProd_infep = ValTotProd_infep
		Me.CST_infep = CST_infep
		Me.CodigoEAN_infep = CodigoEAN_infep
		Me.ValBaseICMS_Infep = ValBaseICMS_Infep
		Me.PorcICMS_Infep = PorcICMS_Infep
		Me.ValICMS_infep = ValICMS_infep
		Me.ValBaseIPI_infep = ValBaseIPI_infep
		Me.PorcIPI_Infep = PorcIPI_Infep
		Me.ValIPI_infep = ValIPI_infep
	End Sub

	''' <summary>
	''' Each property is a plain get/set over its field with no validation; being Overridable lets a
	''' derived class add checks or conversion.
	''' </summary>
	Public Overridable Property Identificador_infep As Int32
		Get
			Return _Identificador_infep
		End Get
		Set(value As Int32)
			_Identificador_infep = value
		End Set
	End Property

	Public Overridable Property IdentificadorNFe_infep As Int32
		Get
			Return _IdentificadorNFe_infep
		End Get
		Set(value As Int32)
			_IdentificadorNFe_infep = value
		End Set
	End Property

	Public Overridable Property CodigoProd_infep As String
		Get
			Return _CodigoProd_infep
		End Get
		Set(value As String)
			_CodigoProd_infep = value
		End Set
	End Property

	Public Overridable Property DescrProd_infep As String
		Get
			Return _DescrProd_infep
		End Get
		Set(value As String)
			_DescrProd_infep = value
		End Set
	End Property

	Public Overridable Property NCM_infep As String
		Get
			Return _NCM_infep
		End Get
		Set(value As String)
			_NCM_infep = value
		End Set
	End Property

	Public Overridable Property CFOP_infep As String
		Get
			Return _CFOP_infep
		End Get
		Set(value As String)
			_CFOP_infep = value
		End Set
	End Property

	Public Overridable Property Unid_infep As String
		Get
			Return _Unid_infep
		End Get
		Set(value As String)
			_Unid_infep = value
		End Set
	End Property

	Public Overridable Property Qtde_infep As Double
		Get
			Return _Qtde_infep
		End Get
		Set(value As Double)
			_Qtde_infep = value
		End Set
	End Property

	Public Overridable Property ValUnit_infep As Double
		Get
			Return _ValUnit_infep
		End Get
		Set(value As Double)
			_ValUnit_infep = value
		End Set
	End Property

	Public Overridable Property ValTotProd_infep As Double
		Get
			Return _ValTotProd_infep
		End Get
		Set(value As Double)
			_ValTotProd_infep = value
		End Set
	End Property

	Public Overridable Property CST_infep As String
		Get
			Return _CST_infep
		End Get
		Set(value As String)
			_CST_infep = value
		End Set
	End Property

	Public Overridable Property CodigoEAN_infep As String
		Get
			Return _CodigoEAN_infep
		End Get
		Set(value As String)
			_CodigoEAN_infep = value
		End Set
	End Property

	Public Overridable Property ValBaseICMS_Infep As Double
		Get
			Return _ValBaseICMS_Infep
		End Get
		Set(value As Double)
			_ValBaseICMS_Infep = value
		End Set
	End Property

	Public Overridable Property PorcICMS_Infep As Double
		Get
			Return _PorcICMS_Infep
		End Get
		Set(value As Double)
			_PorcICMS_Infep = value
		End Set
	End Property

	Public Overridable Property ValICMS_infep As Double
		Get
			Return _ValICMS_infep
		End Get
		Set(value As Double)
			_ValICMS_infep = value
		End Set
	End Property

	Public Overridable Property ValBaseIPI_infep As Double
		Get
			Return _ValBaseIPI_infep
		End Get
		Set(value As Double)
			_ValBaseIPI_infep = value
		End Set
	End Property

	Public Overridable Property PorcIPI_Infep As Double
		Get
			Return _PorcIPI_Infep
		End Get
		Set(value As Double)
			_PorcIPI_Infep = value
		End Set
	End Property

	Public Overridable Property ValIPI_infep As Double
		Get
			Return _ValIPI_infep
		End Get
		Set(value As Double)
			_ValIPI_infep = value
		End Set
	End Property

	''' <summary>
	''' Returns the column-name descriptor for this entity, created lazily on the first call and
	''' reused afterwards.
	''' </summary>
	Public Function ColumnNames() As _ItensNotaFiscalEntProdutoXML.ItensNotaFiscalEntProdutoXMLColumnNames
		' A Static local in an instance method lives per object, so each Info instance holds its
		' own descriptor and two instances do not share it.
		Static colunas As _ItensNotaFiscalEntProdutoXML.ItensNotaFiscalEntProdutoXMLColumnNames
		' This is Nothing only before the first call on this instance; later calls skip
		' construction and return the cached object.
		If colunas Is Nothing Then
			colunas = New _ItensNotaFiscalEntProdutoXML.ItensNotaFiscalEntProdutoXMLColumnNames()
		End If
		Return colunas
	End Function
End Class
