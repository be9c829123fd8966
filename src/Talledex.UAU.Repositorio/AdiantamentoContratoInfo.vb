' Holds the values of one AdiantamentoContrato record in private fields behind Overridable
' properties, filled either by the full constructor or by individual setters. NumProc_AdCont and
' NumCot_AdCont are backed by Nullable fields whose getters read .Value, so after the
' parameterless constructor they must be set before they are read. The other fields return their
' type defaults when unset. ColumnNames builds its object once per instance. The AutoDual class
' interface binds COM clients to the current public members and their order.
Imports System
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL

''' <summary>
''' A class representation of the AdiantamentoContrato table.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AdiantamentoContratoInfo
	Inherits Info

	Private _Empresa_AdCont As Short
	Private _Contrato_AdCont As Integer
	Private _Num_AdCont As Integer
	Private _Obra_AdCont As String
	''' <summary>
	''' Starts empty, and the NumProc_AdCont getter throws until a value is assigned. _NumCot_AdCont
	''' follows the same rule.
	''' </summary>
	Private _NumProc_AdCont As Nullable(Of Integer)
	Private _Valor_AdCont As Double
	Private _DataCad_AdCont As Date
	Private _UsrCad_AdCont As String
	Private _NumCot_AdCont As Nullable(Of Integer)
	''' <summary>
	''' This field is a plain Byte, not Nullable, so an unset CalcDesc_AdCont reads as zero.
	''' </summary>
	Private _CalcDesc_AdCont As Byte
	Private _DescontoVinc_AdCont As Boolean
	Private _Total_AdCont As Double
	''' <summary>
	''' Holds Nothing until the first ColumnNames call.
	''' </summary>
	Private _TypedColumnNames As _AdiantamentoContrato.AdiantamentoContratoColumnNames

	''' <summary>
	''' Fields keep their defaults: zero numbers, Nothing strings, False for DescontoVinc_AdCont,
	''' Date.MinValue for DataCad_AdCont, and empty Nullable fields.
	''' </summary>
	Public Sub New()

		MyBase.New()
	End Sub
	
	''' <summary>
	''' The non-Nullable NumProc_AdCont and NumCot_AdCont parameters mean both Nullable fields hold
	''' values once this returns. Contrato_AdCont and Num_AdCont are adjacent Integers, so swapping
	''' them still compiles.
	''' </summary>
	Public Sub New(
					ByVal Empresa_AdCont As Short, 
					ByVal Contrato_AdCont As Integer, 
					ByVal Num_AdCont As Integer, 
					ByVal Obra_AdCont As String, 
					ByVal NumProc_AdCont As Integer, 
					ByVal Valor_AdCont As Double, 
					ByVal DataCad_AdCont As Date, 
					ByVal UsrCad_AdCont As String, 
					ByVal NumCot_AdCont As Integer, 
					ByVal CalcDesc_AdCont As Byte, 
					ByVal DescontoVinc_AdCont As Boolean, 
					ByVal Total_AdCont As Double
				)

		MyBase.New()
		
		' Assigns through the Overridable properties, so subclass setter overrides run during base
		' construction.
		Me.Empresa_AdCont = Empresa_AdCont
		Me.Contrato_AdCont = Contrato_AdCont
		Me.Num_AdCont = Num_AdCont
		Me.Obra_AdCont = Obra_AdCont
		Me.NumProc_AdCont = NumProc_AdCont
		Me.Valor_AdCont = Valor_AdCont
		Me.DataCad_AdCont = DataCad_AdCont
		Me.UsrCad_AdCont = UsrCad_AdCont
		Me.NumCot_AdCont = NumCot_AdCont
		Me.CalcDesc_AdCont = CalcDesc_AdCont
		Me.DescontoVinc_AdCont = DescontoVinc_AdCont
		Me.Total_AdCont = Total_AdCont
	End Sub

	''' <summary>
	''' Empresa_AdCont
	''' </summary>
	Public Overridable Property Empresa_AdCont() As Short
		Get
			Return Me._Empresa_AdCont
		End Get
		Set(Value As Short)
		
			Me._Empresa_AdCont = Value
		End Set
	End Property

	''' <summary>
	''' Contrato_AdCont
	''' </summary>
	Public Overridable Property Contrato_AdCont() As Integer
		Get
			Return Me._Contrato_AdCont
		End Get
		Set(Value As Integer)
		
			Me._Contrato_AdCont = Value
		End Set
	End Property

	''' <summary>
	''' Num_AdCont
	''' </summary>
	Public Overridable Property Num_AdCont() As Integer
		Get
			Return Me._Num_AdCont
		End Get
		Set(Value As Integer)
		
			Me._Num_AdCont = Value
		End Set
	End Property

	''' <summary>
	''' Obra_AdCont
	''' </summary>
	Public Overridable Property Obra_AdCont() As String
		Get
			Return Me._Obra_AdCont
		End Get
		Set(Value As String)
		
			Me._Obra_AdCont = Value
		End Set
	End Property

	''' <summary>
	''' NumProc_AdCont
	''' </summary>
	Public Overridable Property NumProc_AdCont() As Integer
		Get
			' Throws InvalidOperationException when the field is empty, which happens only if the
			' parameterless constructor was used and the setter was never called.
			Return Me._NumProc_AdCont.Value
		End Get
		Set(Value As Integer)
		
			Me._NumProc_AdCont = Value
		End Set
	End Property

	''' <summary>
	''' Valor_AdCont
	''' </summary>
	Public Overridable Property Valor_AdCont() As Double
		Get
			Return Me._Valor_AdCont
		End Get
		Set(Value As Double)
		
			Me._Valor_AdCont = Value
		End Set
	End Property

	''' <summary>
	''' DataCad_AdCont
	''' </summary>
	Public Overridable Property DataCad_AdCont() As Date
		Get
			Return Me._DataCad_AdCont
		End Get
		Set(Value As Date)
		
			Me._DataCad_AdCont = Value
		End Set
	End Property

	''' <summary>
	''' UsrCad_AdCont
	''' </summary>
	Public Overridable Property UsrCad_AdCont() As String
		Get
			Return Me._UsrCad_AdCont
		End Get
		Set(Value As String)
		
			Me._UsrCad_AdCont = Value
		End Set
	End Property

	''' <summary>
	''' NumCot_AdCont
	''' </summary>
	Public Overridable Property NumCot_AdCont() As Integer
		Get
			' This getter follows the same rule as NumProc_AdCont.
			Return Me._NumCot_AdCont.Value
		End Get
		Set(Value As Integer)
		
			Me._NumCot_AdCont = Value
		End Set
	End Property

	''' <summary>
	''' CalcDesc_AdCont
	''' </summary>
	Public Overridable Property CalcDesc_AdCont() As Byte
		Get
			Return Me._CalcDesc_AdCont
		End Get
		Set(Value As Byte)
		
			Me._CalcDesc_AdCont = Value
		End Set
	End Property

	''' <summary>
	''' DescontoVinc_AdCont
	''' </summary>
	Public Overridable Property DescontoVinc_AdCont() As Boolean
		Get
			Return Me._DescontoVinc_AdCont
		End Get
		Set(Value As Boolean)
		
			Me._DescontoVinc_AdCont = Value
		End Set
	End Property

	''' <summary>
	''' Total_AdCont
	''' </summary>
	Public Overridable Property Total_AdCont() As Double
		Get
			Return Me._Total_AdCont
		End Get
		Set(Value As Double)
		
			Me._Total_AdCont = Value
		End Set
	End Property

	''' <summary>
	''' Provides strong-typed column names for the AdiantamentoContrato table.
	''' </summary>
	Public Shadows Function ColumnNames() As _AdiantamentoContrato.AdiantamentoContratoColumnNames
		' Creates the column-names object on the first call and returns the same one afterwards.
		' Because it is Shadows, an Info-typed reference reaches the base member instead.
		If Me._TypedColumnNames Is Nothing Then Me._TypedColumnNames = New _AdiantamentoContrato.AdiantamentoContratoColumnNames()
		Return Me._TypedColumnNames
	End Function

End Class
