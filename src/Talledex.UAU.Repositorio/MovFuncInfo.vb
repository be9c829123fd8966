' Holds sixteen values of one record behind Overridable properties. Ten of them are backed by
' Nullable fields whose getters unwrap with .Value and throw until set. The other six read 0,
' Nothing or 1/1/0001 when unset. The full constructor runs the empty one and then assigns every
' value through its setter, so a row built that way has no empty field. ColumnNames builds one
' MovFuncColumnNames on its first call and reuses it afterwards.
Imports Talledex.UAU.DAL
Imports System
Imports System.Runtime.InteropServices
Imports _MovFunc
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class MovFuncInfo
	 Inherits Info

    Private _NumCapRH_MovF As Integer
    Private _Num_MovF As Integer
    ''' <summary>
    ''' MesMov is a plain Date, so an unset value reads 1/1/0001, whereas DataAlt and DataAnoAq
    ''' throw when unset.
    ''' </summary>
    Private _MesMov_MovF As Date
    ''' <summary>
    ''' Qtde and Valor are nullable, so a missing amount throws on read instead of being taken as 0.
    ''' </summary>
    Private _SemanaMov_MovF As Nullable(Of [Byte])
    ''' <summary>
    ''' TipoMov is a plain Byte from 0 to 255 and reads 0 when unset.
    ''' </summary>
    Private _TipoMov_MovF As [Byte]
    ''' <summary>
    ''' Int16 holds -32768 to 32767; a code outside that range cannot be stored here.
    ''' </summary>
    Private _CodProvDesc_MovF As Int16
    Private _Qtde_MovF As Nullable(Of Double)
    Private _Valor_MovF As Nullable(Of Double)
    Private _UsrAlt_MovF As string
    Private _DataAlt_MovF As Nullable(Of Date)
    Private _Anexos_MovF As Nullable(Of [Byte])
    ''' <summary>
    ''' NumFer is a nullable Int16, so a value of 0 counts as set while a never-assigned value
    ''' throws.
    ''' </summary>
    Private _NumFer_MovF As Nullable(Of Int16)
    Private _DataAnoAq_MovF As Nullable(Of Date)
    ''' <summary>
    ''' QtdeReal is separate from Qtde, so setting one leaves the other empty.
    ''' </summary>
    Private _QtdeReal_MovF As Nullable(Of Double)
    Private _ParametroQtde_MovF As Nullable(Of [Byte])
    ''' <summary>
    ''' NumReaj throws until set; assigning 0 counts as set.
    ''' </summary>
    Private _NumReaj_MovF As Nullable(Of Integer)


	Public Sub New()

	End Sub

	''' <summary>
	''' Every nullable field receives a plain value, so entries whose week, quantity or vacation
	''' columns are null cannot be built through this constructor.
	''' </summary>
	Public Sub New(
		ByVal NumCapRH_MovF As Integer, 
		ByVal Num_MovF As Integer, 
		ByVal MesMov_MovF As Date, 
		ByVal SemanaMov_MovF As [Byte], 
		ByVal TipoMov_MovF As [Byte], 
		ByVal CodProvDesc_MovF As Int16, 
		ByVal Qtde_MovF As Double, 
		ByVal Valor_MovF As Double, 
		ByVal UsrAlt_MovF As string, 
		ByVal DataAlt_MovF As Date, 
		ByVal Anexos_MovF As [Byte], 
		ByVal NumFer_MovF As Int16, 
		ByVal DataAnoAq_MovF As Date, 
		ByVal QtdeReal_MovF As Double, 
		ByVal ParametroQtde_MovF As [Byte], 
		ByVal NumReaj_MovF As Integer
		)

' Runs the parameterless constructor, and through it the base constructor, before any field is
' assigned.
Me.New()

				' These assignments go through the Overridable setters, so derived overrides run
				' during construction.
				Me.NumCapRH_MovF = NumCapRH_MovF 
				Me.Num_MovF = Num_MovF 
				Me.MesMov_MovF = MesMov_MovF 
				' The Byte argument widens into a filled Nullable, so SemanaMov_MovF reads back
				' without throwing afterwards, even when the value is 0.
				Me.SemanaMov_MovF = SemanaMov_MovF 
				Me.TipoMov_MovF = TipoMov_MovF 
				Me.CodProvDesc_MovF = CodProvDesc_MovF 
				Me.Qtde_MovF = Qtde_MovF 
				Me.Valor_MovF = Valor_MovF 
				Me.UsrAlt_MovF = UsrAlt_MovF 
				Me.DataAlt_MovF = DataAlt_MovF 
				Me.Anexos_MovF = Anexos_MovF 
				Me.NumFer_MovF = NumFer_MovF 
				Me.DataAnoAq_MovF = DataAnoAq_MovF 
				Me.QtdeReal_MovF = QtdeReal_MovF 
				Me.ParametroQtde_MovF = ParametroQtde_MovF 
				Me.NumReaj_MovF = NumReaj_MovF 

	End Sub

	Public Overridable Property NumCapRH_MovF() As Integer
		Get
			Return _NumCapRH_MovF
		End Get
		Set
			_NumCapRH_MovF = Value
		End Set
	End Property

	Public Overridable Property Num_MovF() As Integer
		Get
			Return _Num_MovF
		End Get
		Set
			_Num_MovF = Value
		End Set
	End Property

	Public Overridable Property MesMov_MovF() As Date
		Get
			Return _MesMov_MovF
		End Get
		Set
			_MesMov_MovF = Value
		End Set
	End Property

	Public Overridable Property SemanaMov_MovF() As [Byte]
		Get
			' No HasValue check is made, so reading this on an object built with the parameterless
			' constructor throws InvalidOperationException.
			Return _SemanaMov_MovF.Value
		End Get
		Set
			_SemanaMov_MovF = Value
		End Set
	End Property

	Public Overridable Property TipoMov_MovF() As [Byte]
		Get
			Return _TipoMov_MovF
		End Get
		Set
			_TipoMov_MovF = Value
		End Set
	End Property

	Public Overridable Property CodProvDesc_MovF() As Int16
		Get
			Return _CodProvDesc_MovF
		End Get
		Set
			_CodProvDesc_MovF = Value
		End Set
	End Property

	Public Overridable Property Qtde_MovF() As Double
		Get
			' Only a field that was never assigned throws; an assigned 0.0 comes back as 0.0.
			Return _Qtde_MovF.Value
		End Get
		Set
			_Qtde_MovF = Value
		End Set
	End Property

	''' <summary>
	''' Throws InvalidOperationException when no value was set, so check the source column before
	''' reading it.
	''' </summary>
	Public Overridable Property Valor_MovF() As Double
		Get
			Return _Valor_MovF.Value
		End Get
		Set
			_Valor_MovF = Value
		End Set
	End Property

	Public Overridable Property UsrAlt_MovF() As string
		Get
			Return _UsrAlt_MovF
		End Get
		Set
			_UsrAlt_MovF = Value
		End Set
	End Property

	Public Overridable Property DataAlt_MovF() As Date
		Get
			Return _DataAlt_MovF.Value
		End Get
		Set
			_DataAlt_MovF = Value
		End Set
	End Property

	Public Overridable Property Anexos_MovF() As [Byte]
		Get
			Return _Anexos_MovF.Value
		End Get
		Set
			_Anexos_MovF = Value
		End Set
	End Property

	Public Overridable Property NumFer_MovF() As Int16
		Get
			Return _NumFer_MovF.Value
		End Get
		Set
			_NumFer_MovF = Value
		End Set
	End Property

	Public Overridable Property DataAnoAq_MovF() As Date
		Get
			Return _DataAnoAq_MovF.Value
		End Get
		Set
			_DataAnoAq_MovF = Value
		End Set
	End Property

	Public Overridable Property QtdeReal_MovF() As Double
		Get
			Return _QtdeReal_MovF.Value
		End Get
		Set
			_QtdeReal_MovF = Value
		End Set
	End Property

	Public Overridable Property ParametroQtde_MovF() As [Byte]
		Get
			Return _ParametroQtde_MovF.Value
		End Get
		Set
			_ParametroQtde_MovF = Value
		End Set
	End Property

	Public Overridable Property NumReaj_MovF() As Integer
		Get
			' Unwraps without a fallback, so there is no default number for an unset value.
			Return _NumReaj_MovF.Value
		End Get
		Set
			_NumReaj_MovF = Value
		End Set
	End Property

	''' <summary>
	''' Per-instance cache, created on the first ColumnNames call.
	''' </summary>
	Private _columnNames As _MovFunc.MovFuncColumnNames
	Public Function ColumnNames() As _MovFunc.MovFuncColumnNames
	  If (_columnNames Is Nothing) Then
	     ' Created with its parameterless constructor and nothing from this instance, so the
	     ' result does not depend on the record's values.
	     _columnNames = New _MovFunc.MovFuncColumnNames()
	  End If
	  Return _columnNames
	End Function

End Class
