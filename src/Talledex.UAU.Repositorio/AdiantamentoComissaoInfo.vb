' Holds the values of one AdiantamentoComissao record in private fields behind Overridable
' properties, filled by the full constructor or by individual setters. NumProcPar_adc and
' NumVen_adc are backed by Nullable fields whose getters read .Value, so they throw until assigned
' when the parameterless constructor is used. ColumnNames returns one lazily built object per
' instance. The class interface is AutoDual, so COM clients depend on the current public members
' and their order.
Imports System
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL

''' <summary>
''' A class representation of the AdiantamentoComissao table.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AdiantamentoComissaoInfo
	Inherits Info

	Private _Num_adc As Integer
	Private _EmpresaProcPar_adc As Short
	Private _ObraProcParc_adc As String
	''' <summary>
	''' Starts empty, and the NumProcPar_adc getter throws until the setter stores a value.
	''' _NumVen_adc below follows the same rule.
	''' </summary>
	Private _NumProcPar_adc As Nullable(Of Integer)
	Private _CodPes_adc As Integer
	''' <summary>
	''' Valor_adc and ValorRes_adc are adjacent Doubles in the constructor, so swapping their
	''' arguments compiles.
	''' </summary>
	Private _Valor_adc As Double
	Private _ValorRes_adc As Double
	Private _Data_adc As Date
	Private _UsrCad_adc As String
	Private _DataCad_adc As Date
	Private _NumVen_adc As Nullable(Of Integer)
	''' <summary>
	''' Holds Nothing until ColumnNames is first called.
	''' </summary>
	Private _TypedColumnNames As _AdiantamentoComissao.AdiantamentoComissaoColumnNames

	''' <summary>
	''' Fields keep their defaults: zero numbers, Nothing strings, Date.MinValue for both dates, and
	''' empty Nullable fields.
	''' </summary>
	Public Sub New()

		MyBase.New()
	End Sub
	
	''' <summary>
	''' NumProcPar_adc and NumVen_adc are plain Integers here, so both Nullable fields end up
	''' filled. Values pass through the Overridable setters, so a subclass override runs during
	''' construction.
	''' </summary>
	Public Sub New(
					ByVal Num_adc As Integer, 
					ByVal EmpresaProcPar_adc As Short, 
					ByVal ObraProcParc_adc As String, 
					ByVal NumProcPar_adc As Integer, 
					ByVal CodPes_adc As Integer, 
					ByVal Valor_adc As Double, 
					ByVal ValorRes_adc As Double, 
					ByVal Data_adc As Date, 
					ByVal UsrCad_adc As String, 
					ByVal DataCad_adc As Date, 
					ByVal NumVen_adc As Integer
				)

		MyBase.New()
		
		Me.Num_adc = Num_adc
		Me.EmpresaProcPar_adc = EmpresaProcPar_adc
		Me.ObraProcParc_adc = ObraProcParc_adc
		Me.NumProcPar_adc = NumProcPar_adc
		Me.CodPes_adc = CodPes_adc
		Me.Valor_adc = Valor_adc
		Me.ValorRes_adc = ValorRes_adc
		Me.Data_adc = Data_adc
		Me.UsrCad_adc = UsrCad_adc
		Me.DataCad_adc = DataCad_adc
		Me.NumVen_adc = NumVen_adc
	End Sub

	''' <summary>
	''' Num_adc
	''' </summary>
	Public Overridable Property Num_adc() As Integer
		Get
			Return Me._Num_adc
		End Get
		Set(Value As Integer)
		
			Me._Num_adc = Value
		End Set
	End Property

	''' <summary>
	''' EmpresaProcPar_adc
	''' </summary>
	Public Overridable Property EmpresaProcPar_adc() As Short
		Get
			Return Me._EmpresaProcPar_adc
		End Get
		Set(Value As Short)
		
			Me._EmpresaProcPar_adc = Value
		End Set
	End Property

	''' <summary>
	''' ObraProcParc_adc
	''' </summary>
	Public Overridable Property ObraProcParc_adc() As String
		Get
			Return Me._ObraProcParc_adc
		End Get
		Set(Value As String)
		
			Me._ObraProcParc_adc = Value
		End Set
	End Property

	''' <summary>
	''' NumProcPar_adc
	''' </summary>
	Public Overridable Property NumProcPar_adc() As Integer
		Get
			' Throws InvalidOperationException while the field is empty. Unlike CodPes_adc, which
			' returns zero when unset, this property has no fallback value.
			Return Me._NumProcPar_adc.Value
		End Get
		Set(Value As Integer)
		
			Me._NumProcPar_adc = Value
		End Set
	End Property

	''' <summary>
	''' CodPes_adc
	''' </summary>
	Public Overridable Property CodPes_adc() As Integer
		Get
			Return Me._CodPes_adc
		End Get
		Set(Value As Integer)
		
			Me._CodPes_adc = Value
		End Set
	End Property

	''' <summary>
	''' Valor_adc
	''' </summary>
	Public Overridable Property Valor_adc() As Double
		Get
			Return Me._Valor_adc
		End Get
		Set(Value As Double)
		
			Me._Valor_adc = Value
		End Set
	End Property

	''' <summary>
	''' ValorRes_adc
	''' </summary>
	Public Overridable Property ValorRes_adc() As Double
		Get
			Return Me._ValorRes_adc
		End Get
		Set(Value As Double)
		
			Me._ValorRes_adc = Value
		End Set
	End Property

	''' <summary>
	''' Data_adc
	''' </summary>
	Public Overridable Property Data_adc() As Date
		Get
			Return Me._Data_adc
		End Get
		Set(Value As Date)
		
			Me._Data_adc = Value
		End Set
	End Property

	''' <summary>
	''' UsrCad_adc
	''' </summary>
	Public Overridable Property UsrCad_adc() As String
		Get
			Return Me._UsrCad_adc
		End Get
		Set(Value As String)
		
			Me._UsrCad_adc = Value
		End Set
	End Property

	''' <summary>
	''' DataCad_adc
	''' </summary>
	Public Overridable Property DataCad_adc() As Date
		Get
			Return Me._DataCad_adc
		End Get
		Set(Value As Date)
		
			Me._DataCad_adc = Value
		End Set
	End Property

	''' <summary>
	''' NumVen_adc
	''' </summary>
	Public Overridable Property NumVen_adc() As Integer
		Get
			Return Me._NumVen_adc.Value
		End Get
		Set(Value As Integer)
		
			Me._NumVen_adc = Value
		End Set
	End Property

	''' <summary>
	''' Provides strong-typed column names for the AdiantamentoComissao table.
	''' </summary>
	Public Shadows Function ColumnNames() As _AdiantamentoComissao.AdiantamentoComissaoColumnNames
		' Creates the column-names object once and reuses it. Shadows hides the base member only
		' for AdiantamentoComissaoInfo references.
		If Me._TypedColumnNames Is Nothing Then Me._TypedColumnNames = New _AdiantamentoComissao.AdiantamentoComissaoColumnNames()
		Return Me._TypedColumnNames
	End Function

End Class
