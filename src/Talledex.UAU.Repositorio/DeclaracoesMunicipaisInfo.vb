' Holds one record of six values (an Integer number, a Short company number, two dates, a user
' string and a Byte type) as Overridable properties over private fields, with no validation. It is
' filled either by setters after the empty constructor or by the six-argument constructor, which
' calls each setter. No field is Nullable, so unset values read as type defaults. ColumnNames
' returns one cached _DeclaracoesMunicipais.DeclaracoesMunicipaisColumnNames object per instance.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DeclaracoesMunicipaisInfo
    Inherits Info

    Private _Num_dm As Integer
    ''' <summary>
    ''' A Short only holds -32768 to 32767, so callers must pass company values within that range.
    ''' </summary>
    Private _Empresa_dm As Short
    Private _DataGeracao_dm As DateTime
    Private _DataCad_dm As DateTime
    Private _UsrCad_dm As String
    Private _Tipo_dm As Byte

    Sub New()
    End Sub


    Sub New(ByVal Num_dm As Integer, ByVal Empresa_dm As Short, ByVal DataGeracao_dm As DateTime, ByVal DataCad_dm As DateTime, _
        ByVal UsrCad_dm As String, ByVal Tipo_dm As Byte)
        ' Setting through the Overridable properties means derived-class overrides also handle
        ' these constructor values.
        Me.Num_dm = Num_dm
        Me.Empresa_dm = Empresa_dm
        Me.DataGeracao_dm = DataGeracao_dm
        Me.DataCad_dm = DataCad_dm
        Me.UsrCad_dm = UsrCad_dm
        Me.Tipo_dm = Tipo_dm
    End Sub

	Public Overridable Property Num_dm() As Integer
		Get
			Return _Num_dm
		End Get
		Set
			_Num_dm = Value
		End Set
	End Property

	Public Overridable Property Empresa_dm() As Short
		Get
			Return _Empresa_dm
		End Get
		Set
			_Empresa_dm = Value
		End Set
	End Property

	Public Overridable Property DataGeracao_dm() As DateTime
		Get
			Return _DataGeracao_dm
		End Get
		Set
			_DataGeracao_dm = Value
		End Set
	End Property

	Public Overridable Property DataCad_dm() As DateTime
		Get
			Return _DataCad_dm
		End Get
		Set
			_DataCad_dm = Value
		End Set
	End Property

	Public Overridable Property UsrCad_dm() As String
		Get
			Return _UsrCad_dm
		End Get
		Set
			_UsrCad_dm = Value
		End Set
	End Property

	Public Overridable Property Tipo_dm() As Byte
		Get
			Return _Tipo_dm
		End Get
		Set
			_Tipo_dm = Value
		End Set
	End Property

	Public Function ColumnNames() As _DeclaracoesMunicipais.DeclaracoesMunicipaisColumnNames
		' Static in an instance method gives each DeclaracoesMunicipaisInfo its own cache, created
		' on the first call and reused afterwards.
		Static columns As _DeclaracoesMunicipais.DeclaracoesMunicipaisColumnNames
		If columns Is Nothing Then
			columns = New _DeclaracoesMunicipais.DeclaracoesMunicipaisColumnNames()
		End If
		Return columns
	End Function
End Class
