' Carries one DescMedicao record as typed fields behind Overridable properties, on top of Info.
' The four leading numeric fields are plain values. Six later numeric fields are Nullable yet
' exposed as plain types, so those properties throw when read before a value is stored. The full
' constructor fills everything through the setters, and ColumnNames hands out a lazily built
' DescMedicaoColumnNames.
#Region "Imports"
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Repositorio._DescMedicao
#End Region

''' <summary>
''' With AutoDual, COM derives a dual interface from these public members, so changing their set or
''' order changes what COM clients see.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class DescMedicaoInfo
	Inherits Info
	
	Private _Empresa_DescM As Int16
	Private _Contrato_DescM As Integer
	Private _CodMed_DescM As Integer
	Private _NumDescMed_DescM As Integer
	''' <summary>
	''' This is the first of six Nullable fields, which run through Item_descM but skip the two
	''' Strings; each has no value after the parameterless constructor.
	''' </summary>
	Private _Valor_DescM As Nullable(Of Double)
	Private _Obs_DescM As String
	Private _CalcDesc_DescM As Nullable(Of Byte)
	Private _Tipo_DescM As Nullable(Of Byte)
	Private _CodMedOrigem_DescM As Nullable(Of Integer)
	Private _CodDescI_DescM As String
	Private _TaxaDescI_DescM As Nullable(Of Double)
	Private _Item_descM As Nullable(Of Int16)
	
	Public Sub New()
		MyBase.New()
	End Sub
	
	''' <summary>
	''' Passing plain values here leaves every Nullable field populated, so all getters return
	''' normally; each assignment runs the Overridable setter.
	''' </summary>
	Public Sub New(ByVal Empresa_DescM As Int16, ByVal Contrato_DescM As Integer, ByVal CodMed_DescM As Integer, ByVal NumDescMed_DescM As Integer, ByVal Valor_DescM As Double, ByVal Obs_DescM As String, ByVal CalcDesc_DescM As Byte, ByVal Tipo_DescM As Byte, ByVal CodMedOrigem_DescM As Integer, ByVal CodDescI_DescM As String, ByVal TaxaDescI_DescM As Double, ByVal Item_descM As Int16)
		Me.Empresa_DescM = Empresa_DescM
		Me.Contrato_DescM = Contrato_DescM
		Me.CodMed_DescM = CodMed_DescM
		Me.NumDescMed_DescM = NumDescMed_DescM
		Me.Valor_DescM = Valor_DescM
		Me.Obs_DescM = Obs_DescM
		Me.CalcDesc_DescM = CalcDesc_DescM
		Me.Tipo_DescM = Tipo_DescM
		Me.CodMedOrigem_DescM = CodMedOrigem_DescM
		Me.CodDescI_DescM = CodDescI_DescM
		Me.TaxaDescI_DescM = TaxaDescI_DescM
		Me.Item_descM = Item_descM
	End Sub

	Public Overridable Property Empresa_DescM As Int16
		Get
			Return Me._Empresa_DescM
		End Get
		Set(value As Int16)
			Me._Empresa_DescM = value
		End Set
	End Property
	
	Public Overridable Property Contrato_DescM As Integer
		Get
			Return Me._Contrato_DescM
		End Get
		Set(value As Integer)
			Me._Contrato_DescM = value
		End Set
	End Property
	
	Public Overridable Property CodMed_DescM As Integer
		Get
			Return Me._CodMed_DescM
		End Get
		Set(value As Integer)
			Me._CodMed_DescM = value
		End Set
	End Property
	
	Public Overridable Property NumDescMed_DescM As Integer
		Get
			Return Me._NumDescMed_DescM
		End Get
		Set(value As Integer)
			Me._NumDescMed_DescM = value
		End Set
	End Property
	
	Public Overridable Property Valor_DescM As Double
		Get
			Return Me._Valor_DescM.Value
		End Get
		Set(value As Double)
			Me._Valor_DescM = value
		End Set
	End Property
	
	Public Overridable Property Obs_DescM As String
		Get
			Return Me._Obs_DescM
		End Get
		Set(value As String)
			Me._Obs_DescM = value
		End Set
	End Property
	
	Public Overridable Property CalcDesc_DescM As Byte
		Get
			Return Me._CalcDesc_DescM.Value
		End Get
		Set(value As Byte)
			Me._CalcDesc_DescM = value
		End Set
	End Property
	
	Public Overridable Property Tipo_DescM As Byte
		Get
			Return Me._Tipo_DescM.Value
		End Get
		Set(value As Byte)
			Me._Tipo_DescM = value
		End Set
	End Property
	
	Public Overridable Property CodMedOrigem_DescM As Integer
		Get
			Return Me._CodMedOrigem_DescM.Value
		End Get
		Set(value As Integer)
			Me._CodMedOrigem_DescM = value
		End Set
	End Property
	
	Public Overridable Property CodDescI_DescM As String
		Get
			Return Me._CodDescI_DescM
		End Get
		Set(value As String)
			Me._CodDescI_DescM = value
		End Set
	End Property
	
	Public Overridable Property TaxaDescI_DescM As Double
		Get
			Return Me._TaxaDescI_DescM.Value
		End Get
		Set(value As Double)
			Me._TaxaDescI_DescM = value
		End Set
	End Property
	
	''' <summary>
	''' Unwraps with .Value. For example, an instance built with New() that has values only for the
	''' four leading key fields throws here when Item_descM is read.
	''' </summary>
	Public Overridable Property Item_descM As Int16
		Get
			Return Me._Item_descM.Value
		End Get
		Set(value As Int16)
			Me._Item_descM = value
		End Set
	End Property

	Private _columnNames As DescMedicaoColumnNames

	''' <summary>
	''' The column-name object is built on the first call and reused on every later call for this
	''' instance.
	''' </summary>
	Public Function ColumnNames() As DescMedicaoColumnNames
		If _columnNames Is Nothing Then
			_columnNames = New DescMedicaoColumnNames
		End If
		Return _columnNames
	End Function

End Class
