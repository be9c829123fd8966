' Carries one DescCotacao record as typed fields behind Overridable properties, on top of Info.
' Only the Desconto field is Nullable, and its property still exposes a plain Double, wrapping on
' set and unwrapping with .Value on get. The full constructor sets every field through the
' properties, and ColumnNames lazily supplies a per-instance DescCotacaoColumnNames.
#Region "Imports"
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Repositorio._DescCotacao
#End Region

''' <summary>
''' Because of AutoDual, COM clients bind to an interface generated from these public members, and
''' that interface's layout shifts if members are added or reordered.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class DescCotacaoInfo
	Inherits Info
	
	Private _Empresa_DescCot As Int16
	Private _CodForn_DescCot As Integer
	Private _NumCot_DescCot As Integer
	Private _NumSim_DescCot As Integer
	Private _Condicao_DescCot As Byte
	''' <summary>
	''' This is the only Nullable field. It has no value after the parameterless constructor, so
	''' Desconto_DescCot throws InvalidOperationException when read; the other fields read back as
	''' their type defaults (0, Nothing, or Date's default).
	''' </summary>
	Private _Desconto_DescCot As Nullable(Of Double)
	Private _Descricao_DescCot As String
	Private _HistLanc_DescCot As String
	Private _Cap_DescCot As String
	Private _DataAlt_DescCot As Date
	Private _UsrAlt_DescCot As String
	Private _Tipo_DescCot As Byte
	
	Public Sub New()
		MyBase.New()
	End Sub
	
	''' <summary>
	''' Values flow through the Overridable setters, so subclass overrides run during construction;
	''' Desconto_DescCot receives a value, so its getter then returns it instead of throwing.
	''' </summary>
	Public Sub New(ByVal Empresa_DescCot As Int16, ByVal CodForn_DescCot As Integer, ByVal NumCot_DescCot As Integer, ByVal NumSim_DescCot As Integer, ByVal Condicao_DescCot As Byte, ByVal Desconto_DescCot As Double, ByVal Descricao_DescCot As String, ByVal HistLanc_DescCot As String, ByVal Cap_DescCot As String, ByVal DataAlt_DescCot As Date, ByVal UsrAlt_DescCot As String, ByVal Tipo_DescCot As Byte)
		Me.Empresa_DescCot = Empresa_DescCot
		Me.CodForn_DescCot = CodForn_DescCot
		Me.NumCot_DescCot = NumCot_DescCot
		Me.NumSim_DescCot = NumSim_DescCot
		Me.Condicao_DescCot = Condicao_DescCot
		Me.Desconto_DescCot = Desconto_DescCot
		Me.Descricao_DescCot = Descricao_DescCot
		Me.HistLanc_DescCot = HistLanc_DescCot
		Me.Cap_DescCot = Cap_DescCot
		Me.DataAlt_DescCot = DataAlt_DescCot
		Me.UsrAlt_DescCot = UsrAlt_DescCot
		Me.Tipo_DescCot = Tipo_DescCot
	End Sub

	Public Overridable Property Empresa_DescCot As Int16
		Get
			Return Me._Empresa_DescCot
		End Get
		Set(value As Int16)
			Me._Empresa_DescCot = value
		End Set
	End Property
	
	Public Overridable Property CodForn_DescCot As Integer
		Get
			Return Me._CodForn_DescCot
		End Get
		Set(value As Integer)
			Me._CodForn_DescCot = value
		End Set
	End Property
	
	Public Overridable Property NumCot_DescCot As Integer
		Get
			Return Me._NumCot_DescCot
		End Get
		Set(value As Integer)
			Me._NumCot_DescCot = value
		End Set
	End Property
	
	Public Overridable Property NumSim_DescCot As Integer
		Get
			Return Me._NumSim_DescCot
		End Get
		Set(value As Integer)
			Me._NumSim_DescCot = value
		End Set
	End Property
	
	Public Overridable Property Condicao_DescCot As Byte
		Get
			Return Me._Condicao_DescCot
		End Get
		Set(value As Byte)
			Me._Condicao_DescCot = value
		End Set
	End Property
	
	''' <summary>
	''' Get unwraps with .Value, so it throws until the property is set; assigning a Double widens
	''' it to Nullable, and the property offers no way to clear it back to empty.
	''' </summary>
	Public Overridable Property Desconto_DescCot As Double
		Get
			Return Me._Desconto_DescCot.Value
		End Get
		Set(value As Double)
			Me._Desconto_DescCot = value
		End Set
	End Property
	
	Public Overridable Property Descricao_DescCot As String
		Get
			Return Me._Descricao_DescCot
		End Get
		Set(value As String)
			Me._Descricao_DescCot = value
		End Set
	End Property
	
	Public Overridable Property HistLanc_DescCot As String
		Get
			Return Me._HistLanc_DescCot
		End Get
		Set(value As String)
			Me._HistLanc_DescCot = value
		End Set
	End Property
	
	Public Overridable Property Cap_DescCot As String
		Get
			Return Me._Cap_DescCot
		End Get
		Set(value As String)
			Me._Cap_DescCot = value
		End Set
	End Property
	
	Public Overridable Property DataAlt_DescCot As Date
		Get
			Return Me._DataAlt_DescCot
		End Get
		Set(value As Date)
			Me._DataAlt_DescCot = value
		End Set
	End Property
	
	Public Overridable Property UsrAlt_DescCot As String
		Get
			Return Me._UsrAlt_DescCot
		End Get
		Set(value As String)
			Me._UsrAlt_DescCot = value
		End Set
	End Property
	
	Public Overridable Property Tipo_DescCot As Byte
		Get
			Return Me._Tipo_DescCot
		End Get
		Set(value As Byte)
			Me._Tipo_DescCot = value
		End Set
	End Property

	Private _columnNames As DescCotacaoColumnNames

	''' <summary>
	''' The first call builds the DescCotacaoColumnNames; later calls on this instance return that
	''' same object.
	''' </summary>
	Public Function ColumnNames() As DescCotacaoColumnNames
		If _columnNames Is Nothing Then
			_columnNames = New DescCotacaoColumnNames
		End If
		Return _columnNames
	End Function

End Class
