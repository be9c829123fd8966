' Holds one record of eight values (an Integer number, an Integer NumDm_dmnf, Byte type and status
' values, a Short company number, an Integer NF number, a date and a user string) as Overridable
' properties over private fields. Values are stored exactly as given; no code here checks ranges
' or looks up related records. The object is filled either field by field after the empty
' constructor, or all at once by the eight-argument constructor through each setter. ColumnNames
' lazily creates one
' _DeclaracoesMunicipaisNotasFiscais.DeclaracoesMunicipaisNotasFiscaisColumnNames object per
' instance and keeps returning it.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DeclaracoesMunicipaisNotasFiscaisInfo
    Inherits Info

    Private _Num_dmnf As Integer
    ''' <summary>
    ''' Has the same Integer type as DeclaracoesMunicipaisInfo.Num_dm, but nothing in this class
    ''' checks or resolves any link between them.
    ''' </summary>
    Private _NumDm_dmnf As Integer
    Private _TipoNF_dmnf As Byte
    ''' <summary>
    ''' A Short, so company values outside -32768 to 32767 cannot be stored here.
    ''' </summary>
    Private _EmpresaNF_dmnf As Short
    Private _NumNF_dmnf As Integer
    Private _SituacaoNF_dmnf As Byte
    Private _DataCad_dmnf As DateTime
    Private _UsrCad_dmnf As String

    Sub New()
    End Sub


    Sub New(ByVal Num_dmnf As Integer, ByVal NumDm_dmnf As Integer, ByVal TipoNF_dmnf As Byte, ByVal EmpresaNF_dmnf As Short, ByVal NumNF_dmnf As Integer, _
        ByVal SituacaoNF_dmnf As Byte, ByVal DataCad_dmnf As DateTime, ByVal UsrCad_dmnf As String)
        ' Each value passes through its Overridable setter, so a derived class's override runs
        ' during construction.
        Me.Num_dmnf = Num_dmnf
        Me.NumDm_dmnf = NumDm_dmnf
        Me.TipoNF_dmnf = TipoNF_dmnf
        Me.EmpresaNF_dmnf = EmpresaNF_dmnf
        Me.NumNF_dmnf = NumNF_dmnf
        Me.SituacaoNF_dmnf = SituacaoNF_dmnf
        Me.DataCad_dmnf = DataCad_dmnf
        Me.UsrCad_dmnf = UsrCad_dmnf
    End Sub

	Public Overridable Property Num_dmnf() As Integer
		Get
			Return _Num_dmnf
		End Get
		Set
			_Num_dmnf = Value
		End Set
	End Property

	Public Overridable Property NumDm_dmnf() As Integer
		Get
			Return _NumDm_dmnf
		End Get
		Set
			_NumDm_dmnf = Value
		End Set
	End Property

	Public Overridable Property TipoNF_dmnf() As Byte
		Get
			Return _TipoNF_dmnf
		End Get
		Set
			_TipoNF_dmnf = Value
		End Set
	End Property

	Public Overridable Property EmpresaNF_dmnf() As Short
		Get
			Return _EmpresaNF_dmnf
		End Get
		Set
			_EmpresaNF_dmnf = Value
		End Set
	End Property

	Public Overridable Property NumNF_dmnf() As Integer
		Get
			Return _NumNF_dmnf
		End Get
		Set
			_NumNF_dmnf = Value
		End Set
	End Property

	Public Overridable Property SituacaoNF_dmnf() As Byte
		Get
			Return _SituacaoNF_dmnf
		End Get
		Set
			_SituacaoNF_dmnf = Value
		End Set
	End Property

	Public Overridable Property DataCad_dmnf() As DateTime
		Get
			Return _DataCad_dmnf
		End Get
		Set
			_DataCad_dmnf = Value
		End Set
	End Property

	Public Overridable Property UsrCad_dmnf() As String
		Get
			Return _UsrCad_dmnf
		End Get
		Set
			_UsrCad_dmnf = Value
		End Set
	End Property

	Public Function ColumnNames() As _DeclaracoesMunicipaisNotasFiscais.DeclaracoesMunicipaisNotasFiscaisColumnNames
		' Per-instance Static cache: the first call builds the column-names object, and each later
		' call on the same object returns that same reference.
		Static columns As _DeclaracoesMunicipaisNotasFiscais.DeclaracoesMunicipaisNotasFiscaisColumnNames
		If columns Is Nothing Then
			columns = New _DeclaracoesMunicipaisNotasFiscais.DeclaracoesMunicipaisNotasFiscaisColumnNames()
		End If
		Return columns
	End Function
End Class
