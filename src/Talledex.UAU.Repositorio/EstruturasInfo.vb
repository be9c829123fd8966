Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class EstruturasInfo
	Inherits Info

#Region "Construtores"

	Public Sub New()
	End Sub

	Public Sub New( CodEstru_Est As Integer, Sequencia_Est As String, Tipo_Est As Byte, Descricao_Est As String, CodItem_Est As String )
		' Fills all five properties in parameter order, which leaves Tipo_Est holding a value.
		Me.CodEstru_Est = CodEstru_Est
		Me.Sequencia_Est = Sequencia_Est
		Me.Tipo_Est = Tipo_Est
		Me.Descricao_Est = Descricao_Est
		Me.CodItem_Est = CodItem_Est
	End Sub

#End Region

#Region "Propriedades"

	Private _CodEstru_Est As Integer
	Public Overridable Property CodEstru_Est As Integer
		Get
			Return _CodEstru_Est
		End Get
		Set(ByVal value As Integer)
			_CodEstru_Est = value
		End Set
	End Property

	Private _Sequencia_Est As String
	Public Overridable Property Sequencia_Est As String
		Get
			Return _Sequencia_Est
		End Get
		Set(ByVal value As String)
			_Sequencia_Est = value
		End Set
	End Property

	Private _Tipo_Est As Nullable(Of Byte)
	Public Overridable Property Tipo_Est As Byte
		Get
			' Throws InvalidOperationException when the instance came from the empty constructor
			' and Tipo_Est was never assigned.
			Return _Tipo_Est.Value
		End Get
		Set(ByVal value As Byte)
			_Tipo_Est = value
		End Set
	End Property

	Private _Descricao_Est As String
	Public Overridable Property Descricao_Est As String
		Get
			Return _Descricao_Est
		End Get
		Set(ByVal value As String)
			_Descricao_Est = value
		End Set
	End Property

	Private _CodItem_Est As String
	Public Overridable Property CodItem_Est As String
		Get
			Return _CodItem_Est
		End Get
		Set(ByVal value As String)
			_CodItem_Est = value
		End Set
	End Property

#End Region

#Region " ColumnNames "

	Private _columnNames As _Estruturas.EstruturasColumnNames
	''' <summary>
	''' Retorna um objeto <see cref="_Estruturas.EstruturasColumnNames"/>
	''' </summary>
	Public Function ColumnNames() As _Estruturas.EstruturasColumnNames
		' Built on first use, then returned unchanged on later calls.
		If (_columnNames Is Nothing) Then _columnNames = New _Estruturas.EstruturasColumnNames()
		Return _columnNames
	End Function

#End Region

End Class
