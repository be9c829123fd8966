' Holds one TarefaServico record as a settable object that is also exposed to COM. The empty
' constructor leaves every field at its default, while the full constructor sends each argument
' through its Overridable property. Five fields are Nullable, but their properties take and return
' the plain type, so such a field gets a value only once its setter runs. ColumnNames returns a
' column-name holder that is built on first call and then kept for the instance.
Imports Talledex.UAU.DAL
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices


''' <summary>
''' AutoDual builds a COM class interface from the public members in the order they are declared, so
''' adding, removing or reordering public members changes the layout that early-bound COM clients
''' rely on.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class TarefaServicoInfo
	Inherits Info

	Private _Empresa_TarSer As Short
	Private _Obra_TarSer As String
	Private _Num_TarSer As Integer
	Private _Serv_TarSer As String
	Private _Item_TarSer As String
	''' <summary>
	''' After the empty constructor, Produto, Contrato, DataAlt, Anexos and CodPesSind hold no
	''' value; their setters take non-nullable arguments, so a property assignment can store a value
	''' but never clear one.
	''' </summary>
	Private _Produto_TarSer As Nullable(Of Int32)
	Private _Contrato_TarSer As Nullable(Of Int32)
	Private _Qtde_TarSer As Double
	Private _ValPreco_TarSer As Double
	Private _ValTotal_TarSer As Double
	Private _Usrcad_TarSer As String
	Private _UsrAlt_TarSer As String
	Private _DataAlt_TarSer As Nullable(Of DateTime)
	Private _Anexos_TarSer As Nullable(Of Byte)
	Private _CodPesSind_TarSer As Nullable(Of Int32)

	''' <summary>
	''' Strings stay Nothing, numbers stay zero and the five Nullable fields stay without a value
	''' until their properties are set.
	''' </summary>
	Public Sub New()
	End Sub

	''' <summary>
	''' Every parameter is non-nullable, so this constructor always gives each Nullable field a
	''' value; because it assigns through Overridable properties, a subclass override of any setter
	''' runs here, before the subclass constructor body.
	''' </summary>
	Public Sub New(Empresa_TarSer As Short, Obra_TarSer As String, Num_TarSer As Integer, Serv_TarSer As String, Item_TarSer As String, Produto_TarSer As Integer, Contrato_TarSer As Integer, Qtde_TarSer As Double, ValPreco_TarSer As Double, ValTotal_TarSer As Double, Usrcad_TarSer As String, UsrAlt_TarSer As String, DataAlt_TarSer As DateTime, Anexos_TarSer As Byte, CodPesSind_TarSer As Integer)
	    Me.Empresa_TarSer = Empresa_TarSer
	    Me.Obra_TarSer = Obra_TarSer
	    Me.Num_TarSer = Num_TarSer
	    Me.Serv_TarSer = Serv_TarSer
	    Me.Item_TarSer = Item_TarSer
	    Me.Produto_TarSer = Produto_TarSer
	    Me.Contrato_TarSer = Contrato_TarSer
	    Me.Qtde_TarSer = Qtde_TarSer
	    Me.ValPreco_TarSer = ValPreco_TarSer
	    ' ValTotal_TarSer is stored as passed and is not derived from quantity and price; with
	    ' Qtde 3 and ValPreco 10.5 it holds 31.5 only if the caller passed that.
	    Me.ValTotal_TarSer = ValTotal_TarSer
		Me.Usrcad_TarSer = Usrcad_TarSer
	    Me.UsrAlt_TarSer = UsrAlt_TarSer
	    Me.DataAlt_TarSer = DataAlt_TarSer
	    Me.Anexos_TarSer = Anexos_TarSer
	    Me.CodPesSind_TarSer = CodPesSind_TarSer
	End Sub


	Public overridable Property Empresa_TarSer As Short
	    Get
	        Return _Empresa_TarSer
	    End Get

	    Set(value As Short)
	        _Empresa_TarSer = value
	    End Set
	End Property

	Public overridable Property Obra_TarSer As String
	    Get
	        Return _Obra_TarSer
	    End Get

	    Set(value As String)
	        _Obra_TarSer = value
	    End Set
	End Property

	Public overridable Property Num_TarSer As Integer
	    Get
	        Return _Num_TarSer
	    End Get

	    Set(value As Integer)
	        _Num_TarSer = value
	    End Set
	End Property

	Public overridable Property Serv_TarSer As String
	    Get
	        Return _Serv_TarSer
	    End Get

	    Set(value As String)
	        _Serv_TarSer = value
	    End Set
	End Property

	Public overridable Property Item_TarSer As String
	    Get
	        Return _Item_TarSer
	    End Get

	    Set(value As String)
	        _Item_TarSer = value
	    End Set
	End Property

	''' <summary>
	''' The getter converts the Nullable field to a plain Int32 and the setter wraps the argument
	''' again; Contrato, DataAlt, Anexos and CodPesSind follow the same pairing.
	''' </summary>
	Public overridable Property Produto_TarSer As Int32
	    Get
	        Return _Produto_TarSer
	    End Get

	    Set(value As Int32)
	        _Produto_TarSer = value
	    End Set
	End Property

	Public overridable Property Contrato_TarSer As Int32
	    Get
	        Return _Contrato_TarSer
	    End Get

	    Set(value As Int32)
	        _Contrato_TarSer = value
	    End Set
	End Property

	Public overridable Property Qtde_TarSer As Double
	    Get
	        Return _Qtde_TarSer
	    End Get

	    Set(value As Double)
	        _Qtde_TarSer = value
	    End Set
	End Property

	Public overridable Property ValPreco_TarSer As Double
	    Get
	        Return _ValPreco_TarSer
	    End Get

	    Set(value As Double)
	        _ValPreco_TarSer = value
	    End Set
	End Property

	Public overridable Property ValTotal_TarSer As Double
	    Get
	        Return _ValTotal_TarSer
	    End Get

	    Set(value As Double)
	        _ValTotal_TarSer = value
	    End Set
	End Property

	Public overridable Property Usrcad_TarSer As String
		Get
			Return _Usrcad_TarSer
		End Get

		Set(value As String)
			_Usrcad_TarSer = value
		End Set
	End Property

		Public overridable Property UsrAlt_TarSer As String
	    Get
	        Return _UsrAlt_TarSer
	    End Get

	    Set(value As String)
	        _UsrAlt_TarSer = value
	    End Set
	End Property

	Public overridable Property DataAlt_TarSer As DateTime
	    Get
	        Return _DataAlt_TarSer
	    End Get

	    Set(value As DateTime)
	        _DataAlt_TarSer = value
	    End Set
	End Property

	Public overridable Property Anexos_TarSer As Byte
	    Get
	        Return _Anexos_TarSer
	    End Get

	    Set(value As Byte)
	        _Anexos_TarSer = value
	    End Set
	End Property

	Public overridable Property CodPesSind_TarSer As Int32
	    Get
	        Return _CodPesSind_TarSer
	    End Get

	    Set(value As Int32)
	        _CodPesSind_TarSer = value
	    End Set
	End Property

	''' <summary>
	''' Stays Nothing until ColumnNames is first called; neither constructor sets it.
	''' </summary>
	Private _ColumnNames As _TarefaServico.TarefaServicoColumnNames
	''' <summary>
	''' Retorna um objeto _TarefaServico.TarefaServicoColumnNames que pode ser utilizado para obter nomes de colunas fortemente tipados.
	''' Cada membro do objeto retornado é do tipo string e contém o nome da coluna ao qual faz referência.
	''' <example>Exemplo de uso: TarefaServicoInfo.ColumnNames.NomeDaColuna</example>
	''' </summary>
	''' <returns>Um objeto _TarefaServico.TarefaServicoColumnNames.</returns>
	''' <remarks>Utilize os nomes de coluna fortemente tipados em substituição aos seus respectivos literais no SQL, assim suas consultas ficarão menos suscetíveis a erros relacionados à alterações na estrutura da tabela e à utilização de nomes de colunas incorreto, além de facilitar manutenções futuras e refatorações do código.</remarks>
	Public Function ColumnNames() As _TarefaServico.TarefaServicoColumnNames
		' The holder is created only on the first call, so repeated calls on one instance return
		' the same object, while each instance creates its own.
		If _ColumnNames Is Nothing Then
			_ColumnNames = New _TarefaServico.TarefaServicoColumnNames
		End If
		Return _ColumnNames
	End Function
	
End Class
