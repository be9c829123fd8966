' Holds one record's seven values as overridable properties over private fields, exposed to COM
' through a generated dual interface. The parameterless constructor leaves every field at its
' default. The full constructor passes each argument through its property setter. Only the field
' behind DataImportacao_qtp is nullable, so that property alone throws if read before being set.
' ColumnNames lazily creates one column-name object per instance and reuses it.
Imports System
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class QuestionarioPocketInfo
Inherits Talledex.UAU.DAL.Info

	'''<summary>
	'''Construtor padrão
	'''</summary>
	Public Sub New()
	End Sub

	''' <summary>
	''' Assigns through the properties, not the fields, so overridden setters in subclasses also
	''' take part in construction.
	''' </summary>
	Public Sub New(ByVal NumForm_qtp As Int16, ByVal Identificador_qtp As String, ByVal UsrCad_qtp As String, ByVal UsrResp_qtp As String, ByVal DataCad_qtp As DateTime, ByVal Obs_qtp As String, ByVal DataImportacao_qtp As DateTime)
	Me.NumForm_qtp = NumForm_qtp
	Me.Identificador_qtp = Identificador_qtp
	Me.UsrCad_qtp = UsrCad_qtp
	Me.UsrResp_qtp = UsrResp_qtp
	Me.DataCad_qtp = DataCad_qtp
	Me.Obs_qtp = Obs_qtp
	Me.DataImportacao_qtp = DataImportacao_qtp
	End Sub

	Private _NumForm_qtp As Int16
	Private _Identificador_qtp As String
	Private _UsrCad_qtp As String
	Private _UsrResp_qtp As String
	''' <summary>
	''' Plain DateTime: when unset it reads as DateTime's default value, whereas DataImportacao_qtp,
	''' whose field below is nullable, throws instead.
	''' </summary>
	Private _DataCad_qtp As DateTime
	Private _Obs_qtp As String
	''' <summary>
	''' Nullable while DataImportacao_qtp is DateTime: any setter call stores a value, but reading
	''' before one throws InvalidOperationException.
	''' </summary>
	Private _DataImportacao_qtp As DateTime?

	Public Overridable Property NumForm_qtp() As Int16
		Get
			NumForm_qtp = _NumForm_qtp
		End Get
		Set(ByVal value As Int16)
			_NumForm_qtp = value
		End Set
	End Property

	Public Overridable Property Identificador_qtp() As String
		Get
			Identificador_qtp = _Identificador_qtp
		End Get
		Set(ByVal value As String)
			_Identificador_qtp = value
		End Set
	End Property

	Public Overridable Property UsrCad_qtp() As String
		Get
			UsrCad_qtp = _UsrCad_qtp
		End Get
		Set(ByVal value As String)
			_UsrCad_qtp = value
		End Set
	End Property

	Public Overridable Property UsrResp_qtp() As String
		Get
			UsrResp_qtp = _UsrResp_qtp
		End Get
		Set(ByVal value As String)
			_UsrResp_qtp = value
		End Set
	End Property

	Public Overridable Property DataCad_qtp() As DateTime
		Get
			DataCad_qtp = _DataCad_qtp
		End Get
		Set(ByVal value As DateTime)
			_DataCad_qtp = value
		End Set
	End Property

	Public Overridable Property Obs_qtp() As String
		Get
			Obs_qtp = _Obs_qtp
		End Get
		Set(ByVal value As String)
			_Obs_qtp = value
		End Set
	End Property

	Public Overridable Property DataImportacao_qtp() As DateTime
		Get
			' This narrowing conversion from DateTime? to DateTime is where an empty field raises
			' the exception.
			DataImportacao_qtp = _DataImportacao_qtp
		End Get
		Set(ByVal value As DateTime)
			_DataImportacao_qtp = value
		End Set
	End Property


	Private clh As _QuestionarioPocket.QuestionarioPocketColumnNames
	''' <summary>
	''' Builds the column-name object only on the first call and returns the same instance
	''' afterwards.
	''' </summary>
	Public Function ColumnNames() As _QuestionarioPocket.QuestionarioPocketColumnNames
		If clh Is Nothing Then clh = New _QuestionarioPocket.QuestionarioPocketColumnNames
		Return clh
	End Function
End Class
