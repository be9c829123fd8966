' Holds one record's five values as overridable properties over private fields, visible to COM
' through a generated dual interface. Only the field behind DataAplica_Quest is nullable, so it is
' the only property that can fail when read unset. ColumnNames lazily builds and caches one
' column-name object per instance.
Imports System
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class QuestionarioInfo
Inherits Talledex.UAU.DAL.Info

	'''<summary>
	'''Construtor padrão
	'''</summary>
	Public Sub New()
	End Sub

	''' <summary>
	''' Routes every argument through the property setters, so subclass overrides run during
	''' construction too, and afterwards the nullable field holds a value.
	''' </summary>
	Public Sub New(ByVal NumForm_Quest As Int16, ByVal DataCad_Quest As DateTime, ByVal UsrCad_Quest As String, ByVal Identificador_Quest As String, ByVal DataAplica_Quest As DateTime)
	Me.NumForm_Quest = NumForm_Quest
	Me.DataCad_Quest = DataCad_Quest
	Me.UsrCad_Quest = UsrCad_Quest
	Me.Identificador_Quest = Identificador_Quest
	Me.DataAplica_Quest = DataAplica_Quest
	End Sub

	Private _NumForm_Quest As Int16
	''' <summary>
	''' Not nullable, so on a default-constructed object DataCad_Quest reads as DateTime's default
	''' value rather than failing.
	''' </summary>
	Private _DataCad_Quest As DateTime
	Private _UsrCad_Quest As String
	Private _Identificador_Quest As String
	''' <summary>
	''' The getter converts this to DateTime and throws InvalidOperationException while it holds no
	''' value, for example after the parameterless constructor.
	''' </summary>
	Private _DataAplica_Quest As DateTime?

	Public Overridable Property NumForm_Quest() As Int16
		Get
			NumForm_Quest = _NumForm_Quest
		End Get
		Set(ByVal value As Int16)
			_NumForm_Quest = value
		End Set
	End Property

	Public Overridable Property DataCad_Quest() As DateTime
		Get
			DataCad_Quest = _DataCad_Quest
		End Get
		Set(ByVal value As DateTime)
			_DataCad_Quest = value
		End Set
	End Property

	Public Overridable Property UsrCad_Quest() As String
		Get
			UsrCad_Quest = _UsrCad_Quest
		End Get
		Set(ByVal value As String)
			_UsrCad_Quest = value
		End Set
	End Property

	Public Overridable Property Identificador_Quest() As String
		Get
			Identificador_Quest = _Identificador_Quest
		End Get
		Set(ByVal value As String)
			_Identificador_Quest = value
		End Set
	End Property

	Public Overridable Property DataAplica_Quest() As DateTime
		Get
			DataAplica_Quest = _DataAplica_Quest
		End Get
		Set(ByVal value As DateTime)
			_DataAplica_Quest = value
		End Set
	End Property


	Private clg As _Questionario.QuestionarioColumnNames
	''' <summary>
	''' The first call creates the cached instance; later calls return that same object.
	''' </summary>
	Public Function ColumnNames() As _Questionario.QuestionarioColumnNames
		If clg Is Nothing Then clg = New _Questionario.QuestionarioColumnNames
		Return clg
	End Function
End Class
