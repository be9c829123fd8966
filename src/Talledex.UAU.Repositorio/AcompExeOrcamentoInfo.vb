' Holds eight values of one record in a mutable object, with each value behind an Overridable
' property and a column-name object built on demand. The full constructor passes every argument
' through those properties, so a derived class that overrides one of them sees the call during
' construction. Three fields are nullable while their properties are not. Those three stay empty
' after the parameterless constructor and get a value only from the full constructor or a setter.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual makes the runtime generate a dual COM class interface from the public members, so COM
''' clients can bind either late or early. Adding, removing or reordering public members changes
''' that generated interface.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AcompExeOrcamentoInfo
	Inherits Info

#Region "Atributos"

    Protected _Empresa_AcOrc As Short
    Protected _Contrato_AcOrc As Integer
    Protected _CodAcomp_AcOrc As Integer
    Protected _Item_AcOrc As String
    Protected _Servico_AcOrc As String
    ''' <summary>
    ''' MesPl_AcOrc, NumOrca_AcOrc and NumPas_AcOrc start empty. The non-nullable setters below can
    ''' store a value but can never clear it again.
    ''' </summary>
    Protected _MesPl_AcOrc As Date?
    Protected _NumOrca_AcOrc As Integer?
    Protected _NumPas_AcOrc As Integer?

#End Region
#Region "Construtores"

    Public Sub New()

    End Sub

	''' <summary>
	''' Every argument is a plain Date or Integer, so after this constructor all three nullable
	''' fields hold values and their getters can be read.
	''' </summary>
	Public Sub New (Empresa_AcOrc As Short, Contrato_AcOrc As Integer, CodAcomp_AcOrc As Integer, Item_AcOrc As String, Servico_AcOrc As String, MesPl_AcOrc As Date, NumOrca_AcOrc As Integer, NumPas_AcOrc As Integer)
        Me.Empresa_AcOrc = Empresa_AcOrc 
        Me.Contrato_AcOrc = Contrato_AcOrc 
        Me.CodAcomp_AcOrc = CodAcomp_AcOrc 
        Me.Item_AcOrc = Item_AcOrc 
        Me.Servico_AcOrc = Servico_AcOrc 
        Me.MesPl_AcOrc = MesPl_AcOrc 
        Me.NumOrca_AcOrc = NumOrca_AcOrc 
        Me.NumPas_AcOrc = NumPas_AcOrc 
    End Sub

#End Region
#Region "Propriedades"

	Public Overridable Property Empresa_AcOrc() As Short
		Get
			Return _Empresa_AcOrc
		End Get
		Set(value As Short)
			_Empresa_AcOrc = value
		End Set
	End Property

	Public Overridable Property Contrato_AcOrc() As Integer
		Get
			Return _Contrato_AcOrc
		End Get
		Set(value As Integer)
			_Contrato_AcOrc = value
		End Set
	End Property

	Public Overridable Property CodAcomp_AcOrc() As Integer
		Get
			Return _CodAcomp_AcOrc
		End Get
		Set(value As Integer)
			_CodAcomp_AcOrc = value
		End Set
	End Property

	Public Overridable Property Item_AcOrc() As String
		Get
			Return _Item_AcOrc
		End Get
		Set(value As String)
			_Item_AcOrc = value
		End Set
	End Property

	Public Overridable Property Servico_AcOrc() As String
		Get
			Return _Servico_AcOrc
		End Get
		Set(value As String)
			_Servico_AcOrc = value
		End Set
	End Property

	Public Overridable Property MesPl_AcOrc() As Date
		Get
			' The getter converts the nullable field to Date. If the field is empty, as after the
			' parameterless constructor, that conversion throws InvalidOperationException, so
			' assign a value before reading it.
			Return _MesPl_AcOrc
		End Get
		Set(value As Date)
			_MesPl_AcOrc = value
		End Set
	End Property

	Public Overridable Property NumOrca_AcOrc() As Integer
		Get
			Return _NumOrca_AcOrc
		End Get
		Set(value As Integer)
			_NumOrca_AcOrc = value
		End Set
	End Property

	Public Overridable Property NumPas_AcOrc() As Integer
		Get
			Return _NumPas_AcOrc
		End Get
		Set(value As Integer)
			_NumPas_AcOrc = value
		End Set
	End Property

#End Region
#Region "Metodos Públicos"

	Private _ColumnNames As _AcompExeOrcamento.AcompExeOrcamentoColumnNames
	''' <summary>
	''' Creates the column-name object on the first call and returns that same instance on later
	''' calls; the cache belongs to this object, not to the class.
	''' </summary>
	Public Function ColumnNames() As _AcompExeOrcamento.AcompExeOrcamentoColumnNames
		If _ColumnNames Is Nothing Then
			_ColumnNames = New _AcompExeOrcamento.AcompExeOrcamentoColumnNames
		End If
		Return _ColumnNames
	End Function

#End Region
End Class
