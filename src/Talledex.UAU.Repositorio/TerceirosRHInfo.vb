Imports Talledex.UAU.DAL
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices


''' <summary>
''' AutoDual exposes this class to COM through an interface built from its public members in order.
''' Member changes break early-bound clients until they are rebuilt.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class TerceirosRHInfo
	Inherits Info

	Private _CodTerc_TerRh As String
	Private _EmpRh_TerRh As Short
	Private _Desc_TerRh As String
	''' <summary>
	''' Percentual and ProcJudTer are stored as Nullable. They have no value after the parameterless
	''' constructor, and their plain-typed setters cannot clear them again.
	''' </summary>
	Private _Percentual_TerRh As Nullable(Of Double)
	Private _ProcJudTer_TerRh As Nullable(Of Int32)
	Private _DtAlt_TerRh As DateTime
	Private _UsrAlt_TerRh As String
	Private _Informar_TerRh As Boolean

	Public Sub New()
	End Sub

	''' <summary>
	''' Both nullable fields always get a value here. Assignments go through overridable properties,
	''' so subclass overrides run during construction.
	''' </summary>
	Public Sub New(CodTerc_TerRh As String, EmpRh_TerRh As Short, Desc_TerRh As String, Percentual_TerRh As Double, ProcJudTer_TerRh As Integer, DtAlt_TerRh As DateTime, UsrAlt_TerRh As String, Informar_TerRh As Boolean)
	    Me.CodTerc_TerRh = CodTerc_TerRh
	    Me.EmpRh_TerRh = EmpRh_TerRh
	    Me.Desc_TerRh = Desc_TerRh
	    Me.Percentual_TerRh = Percentual_TerRh
	    Me.ProcJudTer_TerRh = ProcJudTer_TerRh
	    Me.DtAlt_TerRh = DtAlt_TerRh
	    Me.UsrAlt_TerRh = UsrAlt_TerRh
	    Me.Informar_TerRh = Informar_TerRh
	End Sub


	Public overridable Property CodTerc_TerRh As String
	    Get
	        Return _CodTerc_TerRh
	    End Get

	    Set(value As String)
	        _CodTerc_TerRh = value
	    End Set
	End Property

	Public overridable Property EmpRh_TerRh As Short
	    Get
	        Return _EmpRh_TerRh
	    End Get

	    Set(value As Short)
	        _EmpRh_TerRh = value
	    End Set
	End Property

	Public overridable Property Desc_TerRh As String
	    Get
	        Return _Desc_TerRh
	    End Get

	    Set(value As String)
	        _Desc_TerRh = value
	    End Set
	End Property

	Public overridable Property Percentual_TerRh As Double
	    Get
	        ' Returning an empty Nullable(Of Double) as Double throws InvalidOperationException.
	        ' ProcJudTer's getter behaves the same way.
	        Return _Percentual_TerRh
	    End Get

	    Set(value As Double)
	        _Percentual_TerRh = value
	    End Set
	End Property

	Public overridable Property ProcJudTer_TerRh As Int32
	    Get
	        Return _ProcJudTer_TerRh
	    End Get

	    Set(value As Int32)
	        _ProcJudTer_TerRh = value
	    End Set
	End Property

	Public overridable Property DtAlt_TerRh As DateTime
	    Get
	        Return _DtAlt_TerRh
	    End Get

	    Set(value As DateTime)
	        _DtAlt_TerRh = value
	    End Set
	End Property

	Public overridable Property UsrAlt_TerRh As String
	    Get
	        Return _UsrAlt_TerRh
	    End Get

	    Set(value As String)
	        _UsrAlt_TerRh = value
	    End Set
	End Property

	Public overridable Property Informar_TerRh As Boolean
	    Get
	        Return _Informar_TerRh
	    End Get

	    Set(value As Boolean)
	        _Informar_TerRh = value
	    End Set
	End Property

	Private _ColumnNames As _TerceirosRH.TerceirosRHColumnNames
	''' <summary>
	''' Retorna um objeto _TerceirosRH.TerceirosRHColumnNames que pode ser utilizado para obter nomes de colunas fortemente tipados.
	''' Cada membro do objeto retornado é do tipo string e contém o nome da coluna ao qual faz referência.
	''' <example>Exemplo de uso: TerceirosRHInfo.ColumnNames.NomeDaColuna</example>
	''' </summary>
	''' <returns>Um objeto _TerceirosRH.TerceirosRHColumnNames.</returns>
	''' <remarks>Utilize os nomes de coluna fortemente tipados em substituição aos seus respectivos literais no SQL, assim suas consultas ficarão menos suscetíveis a erros relacionados à alterações na estrutura da tabela e à utilização de nomes de colunas incorreto, além de facilitar manutenções futuras e refatorações do código.</remarks>
	Public Function ColumnNames() As _TerceirosRH.TerceirosRHColumnNames
		' The object is created once per record, on the first call, and returned unchanged
		' afterwards.
		If _ColumnNames Is Nothing Then
			_ColumnNames = New _TerceirosRH.TerceirosRHColumnNames
		End If
		Return _ColumnNames
	End Function
	
End Class
