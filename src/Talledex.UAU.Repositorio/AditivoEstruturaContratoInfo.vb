' Holds the values of one AditivoEstruturaContrato record through Overridable properties over
' protected fields, with no checks and no derived values. The full constructor sets every field
' through the properties, and ColumnNames lazily creates one AditivoEstruturaContratoColumnNames
' object per instance. _Tipo_AdEst, _Qtde_AdEst and _StatusItem_AdEst are Nullable in storage but
' read through non-nullable properties.
Imports Talledex.UAU.DAL
Imports System

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AditivoEstruturaContratoInfo : Inherits Info

	Protected _Empresa_AdEst As Int16
	Protected _Contrato_AdEst As Int32
	Protected _NumAditivo_AdEst As Int32
	Protected _Serv_AdEst As String
	Protected _Sequencia_AdEst As String
	''' <summary>
	''' Nullable field behind a plain Byte property. Reading it while empty throws
	''' InvalidOperationException, and setting it through the property always leaves a value.
	''' </summary>
	Protected _Tipo_AdEst As System.Nullable (Of Byte)
	Protected _CodItem_AdEst As String
	Protected _Qtde_AdEst As System.Nullable (Of Double)
	''' <summary>
	''' Unlike _Qtde_AdEst, _Item_AdEst and _QtdeMedida_AdEst are not Nullable, so an empty instance
	''' simply reads 0 for them.
	''' </summary>
	Protected _Item_AdEst As Int16
	Protected _QtdeMedida_AdEst As Double
	Protected _StatusItem_AdEst As System.Nullable (Of Byte)

	Public Sub New()
	End Sub



	''' <summary>
	''' Every argument is non-nullable, so this constructor always gives the three Nullable fields a
	''' value.
	''' </summary>
	Public Sub New(
		ByVal Empresa_AdEst As Int16,
		ByVal Contrato_AdEst As Int32,
		ByVal NumAditivo_AdEst As Int32,
		ByVal Serv_AdEst As String,
		ByVal Sequencia_AdEst As String,
		ByVal Tipo_AdEst As Byte,
		ByVal CodItem_AdEst As String,
		ByVal Qtde_AdEst As Double,
		ByVal Item_AdEst As Int16,
		ByVal QtdeMedida_AdEst As Double,
		ByVal StatusItem_AdEst As Byte
	)
		' Assigning through the Overridable properties means a subclass setter override runs here
		' during construction.
		Me.Empresa_AdEst = Empresa_AdEst
		Me.Contrato_AdEst = Contrato_AdEst
		Me.NumAditivo_AdEst = NumAditivo_AdEst
		Me.Serv_AdEst = Serv_AdEst
		Me.Sequencia_AdEst = Sequencia_AdEst
		Me.Tipo_AdEst = Tipo_AdEst
		Me.CodItem_AdEst = CodItem_AdEst
		' The Double argument widens into Nullable(Of Double), so after this line Qtde_AdEst can
		' be read without throwing.
		Me.Qtde_AdEst = Qtde_AdEst
		Me.Item_AdEst = Item_AdEst
		Me.QtdeMedida_AdEst = QtdeMedida_AdEst
		Me.StatusItem_AdEst = StatusItem_AdEst
	End Sub

	Public Overridable Property Empresa_AdEst() As Int16
		Get
			Return _Empresa_AdEst
		End Get
		Set(ByVal value As Int16)
			_Empresa_AdEst = value
		End Set
	End Property
	Public Overridable Property Contrato_AdEst() As Int32
		Get
			Return _Contrato_AdEst
		End Get
		Set(ByVal value As Int32)
			_Contrato_AdEst = value
		End Set
	End Property
	Public Overridable Property NumAditivo_AdEst() As Int32
		Get
			Return _NumAditivo_AdEst
		End Get
		Set(ByVal value As Int32)
			_NumAditivo_AdEst = value
		End Set
	End Property
	Public Overridable Property Serv_AdEst() As String
		Get
			Return _Serv_AdEst
		End Get
		Set(ByVal value As String)
			_Serv_AdEst = value
		End Set
	End Property
	Public Overridable Property Sequencia_AdEst() As String
		Get
			Return _Sequencia_AdEst
		End Get
		Set(ByVal value As String)
			_Sequencia_AdEst = value
		End Set
	End Property
	Public Overridable Property Tipo_AdEst() As Byte
		Get
			Return _Tipo_AdEst
		End Get
		Set(ByVal value As Byte)
			_Tipo_AdEst = value
		End Set
	End Property
	Public Overridable Property CodItem_AdEst() As String
		Get
			Return _CodItem_AdEst
		End Get
		Set(ByVal value As String)
			_CodItem_AdEst = value
		End Set
	End Property
	''' <summary>
	''' For example, after Qtde_AdEst = 2.5 this returns 2.5. After New() with no set, it throws
	''' rather than returning 0.
	''' </summary>
	Public Overridable Property Qtde_AdEst() As Double
		Get
			Return _Qtde_AdEst
		End Get
		Set(ByVal value As Double)
			_Qtde_AdEst = value
		End Set
	End Property
	Public Overridable Property Item_AdEst() As Int16
		Get
			Return _Item_AdEst
		End Get
		Set(ByVal value As Int16)
			_Item_AdEst = value
		End Set
	End Property
	Public Overridable Property QtdeMedida_AdEst() As Double
		Get
			Return _QtdeMedida_AdEst
		End Get
		Set(ByVal value As Double)
			_QtdeMedida_AdEst = value
		End Set
	End Property
	''' <summary>
	''' Same conversion as Tipo_AdEst: an empty _StatusItem_AdEst throws on read, and values are
	''' limited to 0–255.
	''' </summary>
	Public Overridable Property StatusItem_AdEst() As Byte
		Get
			Return _StatusItem_AdEst
		End Get
		Set(ByVal value As Byte)
			_StatusItem_AdEst = value
		End Set
	End Property


	Dim _colNames As _AditivoEstruturaContrato.AditivoEstruturaContratoColumnNames
	Public Function ColumnNames() As _AditivoEstruturaContrato.AditivoEstruturaContratoColumnNames
		' Created on the first call and reused, so one instance never holds more than one
		' column-name object.
		If _colNames Is Nothing Then _colNames = new _AditivoEstruturaContrato.AditivoEstruturaContratoColumnNames()
		Return _colNames
	End Function

End Class
