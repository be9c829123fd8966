''' <summary>
''' Objeto de transferência para entidade ItensNotaFiscalEntServicoXML
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class ItensNotaFiscalEntServicoXMLInfo
	Inherits Talledex.UAU.DAL.Info

	''' <summary>
	''' Backing fields, declared Protected so derived classes can use them directly, bypassing the
	''' Overridable properties.
	''' </summary>
	Protected _Identificador_infes As Int32
	Protected _IdentificadorNFe_infes As Int32
	Protected _DescrServ_infep As String
	Protected _Qtde_infep As Double
	Protected _ValUnit_infep As Double
	''' <summary>
	''' The service total is kept as given; nothing here derives it from Qtde_infep and
	''' ValUnit_infep.
	''' </summary>
	Protected _ValTotServ_infep As Double

	Public Sub New()
	End Sub

	''' <summary>
	''' Sets each value through its property, so overridden setters in a subclass run during
	''' construction. The parameterless constructor instead leaves the numbers at 0 and the
	''' description at Nothing.
	''' </summary>
	Public Sub New(Identificador_infes As Int32, IdentificadorNFe_infes As Int32, DescrServ_infep As String, Qtde_infep As Double, ValUnit_infep As Double, ValTotServ_infep As Double)
		Me.Identificador_infes = Identificador_infes
		Me.IdentificadorNFe_infes = IdentificadorNFe_infes
		Me.DescrServ_infep = DescrServ_infep
		Me.Qtde_infep = Qtde_infep
		Me.ValUnit_infep = ValUnit_infep
		Me.ValTotServ_infep = ValTotServ_infep
	End Sub

	''' <summary>
	''' Plain get/set pairs with no validation; they are Overridable so a derived class can add
	''' checks.
	''' </summary>
	Public Overridable Property Identificador_infes As Int32
		Get
			Return _Identificador_infes
		End Get
		Set(value As Int32)
			_Identificador_infes = value
		End Set
	End Property

	Public Overridable Property IdentificadorNFe_infes As Int32
		Get
			Return _IdentificadorNFe_infes
		End Get
		Set(value As Int32)
			_IdentificadorNFe_infes = value
		End Set
	End Property

	Public Overridable Property DescrServ_infep As String
		Get
			Return _DescrServ_infep
		End Get
		Set(value As String)
			_DescrServ_infep = value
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

	Public Overridable Property ValTotServ_infep As Double
		Get
			Return _ValTotServ_infep
		End Get
		Set(value As Double)
			_ValTotServ_infep = value
		End Set
	End Property

	''' <summary>
	''' Builds the column-name descriptor on the first call. The Static local is per instance, so
	''' each object caches its own descriptor and returns that same object afterwards.
	''' </summary>
	Public Function ColumnNames() As _ItensNotaFiscalEntServicoXML.ItensNotaFiscalEntServicoXMLColumnNames
		Static colunas As _ItensNotaFiscalEntServicoXML.ItensNotaFiscalEntServicoXMLColumnNames
		If colunas Is Nothing Then
			colunas = New _ItensNotaFiscalEntServicoXML.ItensNotaFiscalEntServicoXMLColumnNames()
		End If
		Return colunas
	End Function
End Class
