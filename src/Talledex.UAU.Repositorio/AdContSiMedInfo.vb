' Holds the values of one AdContSiMed record in private fields behind Overridable properties, set
' either through the full constructor or property by property. Only ValorExcedente_AdSiMed is
' Nullable. Its getter reads .Value, so after the parameterless constructor it must be assigned
' before it is read, while every other property simply returns its default. ColumnNames hands out
' one lazily created object per instance. The AutoDual class interface ties COM clients to the
' current public members and their order.
Imports System
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL

''' <summary>
''' A class representation of the AdContSiMed table.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AdContSiMedInfo
	Inherits Info

	Private _Empresa_AdSiMed As Short
	Private _Obra_AdSiMed As String
	Private _Contrato_AdSiMed As Integer
	Private _CodMed_AdSiMed As Integer
	Private _InsMed__AdSiMed As String
	Private _Prod_AdSiMed As Integer
	Private _ContratoPl_AdSiMed As Integer
	Private _ItemPl_AdSiMed As String
	Private _Comp_AdSiMed As String
	Private _InsumoPl_AdSiMed As String
	Private _ItemContrato_AdSiMed As Short
	''' <summary>
	''' This field is a plain Double, so an unset Valor_AdSiMed reads as zero, whereas an unset
	''' ValorExcedente_AdSiMed throws.
	''' </summary>
	Private _Valor_AdSiMed As Double
	Private _UsrAlt_AdSiMed As String
	Private _DataAlt_AdSiMed As Date
	Private _NumAdContSi_AdSiMed As Integer
	Private _NumAdiantVinc_AdSiMed As Integer
	''' <summary>
	''' This is the only Nullable field here. It starts empty, and its getter throws
	''' InvalidOperationException until the setter stores a value. After that it cannot be emptied
	''' through the property.
	''' </summary>
	Private _ValorExcedente_AdSiMed As Nullable(Of Double)
	''' <summary>
	''' Holds Nothing until ColumnNames first runs, then the object reused by later calls.
	''' </summary>
	Private _TypedColumnNames As _AdContSiMed.AdContSiMedColumnNames

	''' <summary>
	''' Strings stay Nothing, numbers zero, DataAlt_AdSiMed Date.MinValue and ValorExcedente_AdSiMed
	''' empty.
	''' </summary>
	Public Sub New()

		MyBase.New()
	End Sub
	
	''' <summary>
	''' ValorExcedente_AdSiMed is taken as a plain Double, so the Nullable field always holds a
	''' value after this constructor. Contrato_AdSiMed and CodMed_AdSiMed, Prod_AdSiMed and
	''' ContratoPl_AdSiMed, and NumAdContSi_AdSiMed and NumAdiantVinc_AdSiMed are adjacent Integer
	''' pairs, so a swapped argument is not caught by the compiler.
	''' </summary>
	Public Sub New(
					ByVal Empresa_AdSiMed As Short, 
					ByVal Obra_AdSiMed As String, 
					ByVal Contrato_AdSiMed As Integer, 
					ByVal CodMed_AdSiMed As Integer, 
					ByVal InsMed__AdSiMed As String, 
					ByVal Prod_AdSiMed As Integer, 
					ByVal ContratoPl_AdSiMed As Integer, 
					ByVal ItemPl_AdSiMed As String, 
					ByVal Comp_AdSiMed As String, 
					ByVal InsumoPl_AdSiMed As String, 
					ByVal ItemContrato_AdSiMed As Short, 
					ByVal Valor_AdSiMed As Double, 
					ByVal UsrAlt_AdSiMed As String, 
					ByVal DataAlt_AdSiMed As Date, 
					ByVal NumAdContSi_AdSiMed As Integer, 
					ByVal NumAdiantVinc_AdSiMed As Integer, 
					ByVal ValorExcedente_AdSiMed As Double
				)

		MyBase.New()
		
		' Assignments go through Overridable properties, so any subclass setter override runs
		' while the base constructor is still executing.
		Me.Empresa_AdSiMed = Empresa_AdSiMed
		Me.Obra_AdSiMed = Obra_AdSiMed
		Me.Contrato_AdSiMed = Contrato_AdSiMed
		Me.CodMed_AdSiMed = CodMed_AdSiMed
		Me.InsMed__AdSiMed = InsMed__AdSiMed
		Me.Prod_AdSiMed = Prod_AdSiMed
		Me.ContratoPl_AdSiMed = ContratoPl_AdSiMed
		Me.ItemPl_AdSiMed = ItemPl_AdSiMed
		Me.Comp_AdSiMed = Comp_AdSiMed
		Me.InsumoPl_AdSiMed = InsumoPl_AdSiMed
		Me.ItemContrato_AdSiMed = ItemContrato_AdSiMed
		Me.Valor_AdSiMed = Valor_AdSiMed
		Me.UsrAlt_AdSiMed = UsrAlt_AdSiMed
		Me.DataAlt_AdSiMed = DataAlt_AdSiMed
		Me.NumAdContSi_AdSiMed = NumAdContSi_AdSiMed
		Me.NumAdiantVinc_AdSiMed = NumAdiantVinc_AdSiMed
		' This assignment wraps the Double into the Nullable field, so the getter below no longer
		' throws.
		Me.ValorExcedente_AdSiMed = ValorExcedente_AdSiMed
	End Sub

	''' <summary>
	''' Empresa_AdSiMed
	''' </summary>
	Public Overridable Property Empresa_AdSiMed() As Short
		Get
			Return Me._Empresa_AdSiMed
		End Get
		Set(Value As Short)
		
			Me._Empresa_AdSiMed = Value
		End Set
	End Property

	''' <summary>
	''' Obra_AdSiMed
	''' </summary>
	Public Overridable Property Obra_AdSiMed() As String
		Get
			Return Me._Obra_AdSiMed
		End Get
		Set(Value As String)
		
			Me._Obra_AdSiMed = Value
		End Set
	End Property

	''' <summary>
	''' Contrato_AdSiMed
	''' </summary>
	Public Overridable Property Contrato_AdSiMed() As Integer
		Get
			Return Me._Contrato_AdSiMed
		End Get
		Set(Value As Integer)
		
			Me._Contrato_AdSiMed = Value
		End Set
	End Property

	''' <summary>
	''' CodMed_AdSiMed
	''' </summary>
	Public Overridable Property CodMed_AdSiMed() As Integer
		Get
			Return Me._CodMed_AdSiMed
		End Get
		Set(Value As Integer)
		
			Me._CodMed_AdSiMed = Value
		End Set
	End Property

	''' <summary>
	''' InsMed__AdSiMed
	''' </summary>
	Public Overridable Property InsMed__AdSiMed() As String
		Get
			Return Me._InsMed__AdSiMed
		End Get
		Set(Value As String)
		
			Me._InsMed__AdSiMed = Value
		End Set
	End Property

	''' <summary>
	''' Prod_AdSiMed
	''' </summary>
	Public Overridable Property Prod_AdSiMed() As Integer
		Get
			Return Me._Prod_AdSiMed
		End Get
		Set(Value As Integer)
		
			Me._Prod_AdSiMed = Value
		End Set
	End Property

	''' <summary>
	''' ContratoPl_AdSiMed
	''' </summary>
	Public Overridable Property ContratoPl_AdSiMed() As Integer
		Get
			Return Me._ContratoPl_AdSiMed
		End Get
		Set(Value As Integer)
		
			Me._ContratoPl_AdSiMed = Value
		End Set
	End Property

	''' <summary>
	''' ItemPl_AdSiMed
	''' </summary>
	Public Overridable Property ItemPl_AdSiMed() As String
		Get
			Return Me._ItemPl_AdSiMed
		End Get
		Set(Value As String)
		
			Me._ItemPl_AdSiMed = Value
		End Set
	End Property

	''' <summary>
	''' Comp_AdSiMed
	''' </summary>
	Public Overridable Property Comp_AdSiMed() As String
		Get
			Return Me._Comp_AdSiMed
		End Get
		Set(Value As String)
		
			Me._Comp_AdSiMed = Value
		End Set
	End Property

	''' <summary>
	''' InsumoPl_AdSiMed
	''' </summary>
	Public Overridable Property InsumoPl_AdSiMed() As String
		Get
			Return Me._InsumoPl_AdSiMed
		End Get
		Set(Value As String)
		
			Me._InsumoPl_AdSiMed = Value
		End Set
	End Property

	''' <summary>
	''' ItemContrato_AdSiMed
	''' </summary>
	Public Overridable Property ItemContrato_AdSiMed() As Short
		Get
			Return Me._ItemContrato_AdSiMed
		End Get
		Set(Value As Short)
		
			Me._ItemContrato_AdSiMed = Value
		End Set
	End Property

	''' <summary>
	''' Valor_AdSiMed
	''' </summary>
	Public Overridable Property Valor_AdSiMed() As Double
		Get
			Return Me._Valor_AdSiMed
		End Get
		Set(Value As Double)
		
			Me._Valor_AdSiMed = Value
		End Set
	End Property

	''' <summary>
	''' UsrAlt_AdSiMed
	''' </summary>
	Public Overridable Property UsrAlt_AdSiMed() As String
		Get
			Return Me._UsrAlt_AdSiMed
		End Get
		Set(Value As String)
		
			Me._UsrAlt_AdSiMed = Value
		End Set
	End Property

	''' <summary>
	''' DataAlt_AdSiMed
	''' </summary>
	Public Overridable Property DataAlt_AdSiMed() As Date
		Get
			Return Me._DataAlt_AdSiMed
		End Get
		Set(Value As Date)
		
			Me._DataAlt_AdSiMed = Value
		End Set
	End Property

	''' <summary>
	''' NumAdContSi_AdSiMed
	''' </summary>
	Public Overridable Property NumAdContSi_AdSiMed() As Integer
		Get
			Return Me._NumAdContSi_AdSiMed
		End Get
		Set(Value As Integer)
		
			Me._NumAdContSi_AdSiMed = Value
		End Set
	End Property

	''' <summary>
	''' NumAdiantVinc_AdSiMed
	''' </summary>
	Public Overridable Property NumAdiantVinc_AdSiMed() As Integer
		Get
			Return Me._NumAdiantVinc_AdSiMed
		End Get
		Set(Value As Integer)
		
			Me._NumAdiantVinc_AdSiMed = Value
		End Set
	End Property

	''' <summary>
	''' ValorExcedente_AdSiMed
	''' </summary>
	Public Overridable Property ValorExcedente_AdSiMed() As Double
		Get
			' Throws InvalidOperationException if the field is empty, which is the case only when
			' the parameterless constructor was used and the setter was never called.
			Return Me._ValorExcedente_AdSiMed.Value
		End Get
		Set(Value As Double)
		
			Me._ValorExcedente_AdSiMed = Value
		End Set
	End Property

	''' <summary>
	''' Provides strong-typed column names for the AdContSiMed table.
	''' </summary>
	Public Shadows Function ColumnNames() As _AdContSiMed.AdContSiMedColumnNames
		' Builds the column-names object on first call and returns the same one afterwards. The
		' member is Shadows, so it is reached only through an AdContSiMedInfo reference.
		If Me._TypedColumnNames Is Nothing Then Me._TypedColumnNames = New _AdContSiMed.AdContSiMedColumnNames()
		Return Me._TypedColumnNames
	End Function

End Class
