''' <summary>
''' Holds a Byte code and its description for the data layer, filled either by the two-argument
''' constructor or through the properties after the empty one. The class is exposed to COM as an
''' AutoDual interface, and ColumnNames returns a cached column-name object.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class MovimentacaoFuncInfo
	Inherits Talledex.UAU.DAL.Info

	''' <summary>
	''' Byte limits the code to 0 through 255, and it reads 0 until assigned.
	''' </summary>
	Private _Codigo_Mov As Byte
	Private _Descricao_Mov As String
	Private _colunas As _MovimentacaoFunc.MovimentacaoFuncColumnNames

	Public Sub New()
		MyBase.New()
	End Sub

	Public Sub New(Codigo_Mov As Byte, Descricao_Mov As String)
		MyBase.New()
		Me.Codigo_Mov = Codigo_Mov
		Me.Descricao_Mov = Descricao_Mov
	End Sub

	Public Overridable Property Codigo_Mov() As Byte
		Get
			Return _Codigo_Mov
		End Get
		Set(value As Byte)
			_Codigo_Mov = value
		End Set
	End Property

	Public Overridable Property Descricao_Mov() As String
		Get
			Return _Descricao_Mov
		End Get
		Set(value As String)
			_Descricao_Mov = value
		End Set
	End Property

	Public Function ColumnNames() As _MovimentacaoFunc.MovimentacaoFuncColumnNames
		If _colunas Is Nothing Then
			_colunas = New _MovimentacaoFunc.MovimentacaoFuncColumnNames
		End If
		Return _colunas
	End Function
 End Class
