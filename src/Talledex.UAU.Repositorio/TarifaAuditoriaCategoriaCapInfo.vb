' Holds one TarifaAuditoriaCategoriaCap record as a settable object that is also exposed to COM.
' Its fields are Protected, so a subclass can read or write them directly and bypass the
' Overridable properties that the full constructor assigns through. GeraControleFin and Banco are
' Nullable fields behind plain-typed properties, and every other field always holds a value of its
' type. ColumnNames returns a column-name holder that is created on first use and then kept for
' the instance.
Imports Talledex.UAU.DAL
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices


''' <summary>
''' With AutoDual the COM interface follows the declaration order of the public members, so
''' early-bound COM clients depend on the current order and count of properties and methods.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class TarifaAuditoriaCategoriaCapInfo
	Inherits Info

	''' <summary>
	''' Protected rather than Private: subclasses may write these fields directly, and such writes
	''' skip any setter override.
	''' </summary>
	Protected _HistlancExtrato_tac As String
	Protected _CodigoCateg_tac As String
	Protected _CAP_tac As String
	''' <summary>
	''' A plain DateTime, so an object from the empty constructor reports DateTime.MinValue here
	''' rather than having no date.
	''' </summary>
	Protected _DataCad_tac As DateTime
	Protected _UsCad_tac As String
	Protected _NumCatLancExt_tac As Short
	''' <summary>
	''' This field and _Banco_tac are the only Nullable fields; after the empty constructor they
	''' hold no value, and their Byte and Short setters can store a value but never clear one.
	''' </summary>
	Protected _GeraControleFin_tac As Nullable(Of Byte)
	Protected _TipoControleFinanceiro_tac As Byte
	Protected _CategMovFin_tac As String
	Protected _HistLanc_tac As String
	Protected _Num_tac As Long
	Protected _Banco_tac As Nullable(Of Short)
	Protected _UtilizaMesLancNoMesPL_tac As Byte
	''' <summary>
	''' Both Boolean flags start False after the empty constructor, and that default looks the same
	''' as an explicit False.
	''' </summary>
	Protected _ConsideraParteDescricao_tac As Boolean
	Protected _RecebAssociativo_tac As Boolean

	''' <summary>
	''' Strings stay Nothing, numbers stay zero, the date stays DateTime.MinValue and the two
	''' Nullable fields stay without a value.
	''' </summary>
	Public Sub New()
	End Sub

	''' <summary>
	''' Each argument is non-nullable, so GeraControleFin and Banco always get a value here;
	''' assignment goes through the Overridable properties, so subclass setter overrides run before
	''' the subclass constructor body.
	''' </summary>
	Public Sub New(HistlancExtrato_tac As String, CodigoCateg_tac As String, CAP_tac As String, DataCad_tac As DateTime, UsCad_tac As String, NumCatLancExt_tac As Short, GeraControleFin_tac As Byte, TipoControleFinanceiro_tac As Byte, CategMovFin_tac As String, HistLanc_tac As String, Num_tac As Long, Banco_tac As Short, UtilizaMesLancNoMesPL_tac As Byte, ConsideraParteDescricao_tac As Boolean, RecebAssociativo_tac As Boolean)
	    Me.HistlancExtrato_tac = HistlancExtrato_tac
	    Me.CodigoCateg_tac = CodigoCateg_tac
	    Me.CAP_tac = CAP_tac
	    Me.DataCad_tac = DataCad_tac
	    Me.UsCad_tac = UsCad_tac
	    Me.NumCatLancExt_tac = NumCatLancExt_tac
	    Me.GeraControleFin_tac = GeraControleFin_tac
	    Me.TipoControleFinanceiro_tac = TipoControleFinanceiro_tac
	    Me.CategMovFin_tac = CategMovFin_tac
	    Me.HistLanc_tac = HistLanc_tac
	    Me.Num_tac = Num_tac
	    Me.Banco_tac = Banco_tac
	    Me.UtilizaMesLancNoMesPL_tac = UtilizaMesLancNoMesPL_tac
	    Me.ConsideraParteDescricao_tac = ConsideraParteDescricao_tac
	    Me.RecebAssociativo_tac = RecebAssociativo_tac
	End Sub


	Public overridable Property HistlancExtrato_tac As String
		Get
			Return _HistlancExtrato_tac
		End Get

		Set(value As String)
			_HistlancExtrato_tac = value
		End Set
	End Property

	Public overridable Property CodigoCateg_tac As String
		Get
			Return _CodigoCateg_tac
		End Get

		Set(value As String)
			_CodigoCateg_tac = value
		End Set
	End Property

	Public overridable Property CAP_tac As String
		Get
			Return _CAP_tac
		End Get

		Set(value As String)
			_CAP_tac = value
		End Set
	End Property

	Public overridable Property DataCad_tac As DateTime
		Get
			Return _DataCad_tac
		End Get

		Set(value As DateTime)
			_DataCad_tac = value
		End Set
	End Property

	Public overridable Property UsCad_tac As String
		Get
			Return _UsCad_tac
		End Get

		Set(value As String)
			_UsCad_tac = value
		End Set
	End Property

	Public overridable Property NumCatLancExt_tac As Short
		Get
			Return _NumCatLancExt_tac
		End Get

		Set(value As Short)
			_NumCatLancExt_tac = value
		End Set
	End Property

	''' <summary>
	''' The getter converts the Nullable Byte to a plain Byte and the setter wraps the argument;
	''' Banco_tac pairs a Nullable Short with a Short in the same way.
	''' </summary>
	Public overridable Property GeraControleFin_tac As Byte
	    Get
	        Return _GeraControleFin_tac
	    End Get

	    Set(value As Byte)
	        _GeraControleFin_tac = value
	    End Set
	End Property

	Public overridable Property TipoControleFinanceiro_tac As Byte
	    Get
	        Return _TipoControleFinanceiro_tac
	    End Get

	    Set(value As Byte)
	        _TipoControleFinanceiro_tac = value
	    End Set
	End Property

	Public overridable Property CategMovFin_tac As String
	    Get
	        Return _CategMovFin_tac
	    End Get

	    Set(value As String)
	        _CategMovFin_tac = value
	    End Set
	End Property

	Public overridable Property HistLanc_tac As String
	    Get
	        Return _HistLanc_tac
	    End Get

	    Set(value As String)
	        _HistLanc_tac = value
	    End Set
	End Property

	Public overridable Property Num_tac As Long
	    Get
	        Return _Num_tac
	    End Get

	    Set(value As Long)
	        _Num_tac = value
	    End Set
	End Property

	Public overridable Property Banco_tac As Short
	    Get
	        Return _Banco_tac
	    End Get

	    Set(value As Short)
	        _Banco_tac = value
	    End Set
	End Property

	Public overridable Property UtilizaMesLancNoMesPL_tac As Byte
	    Get
	        Return _UtilizaMesLancNoMesPL_tac
	    End Get

	    Set(value As Byte)
	        _UtilizaMesLancNoMesPL_tac = value
	    End Set
	End Property

	Public overridable Property ConsideraParteDescricao_tac As Boolean
	    Get
	        Return _ConsideraParteDescricao_tac
	    End Get

	    Set(value As Boolean)
	        _ConsideraParteDescricao_tac = value
	    End Set
	End Property

	Public overridable Property RecebAssociativo_tac As Boolean
	    Get
	        Return _RecebAssociativo_tac
	    End Get

	    Set(value As Boolean)
	        _RecebAssociativo_tac = value
	    End Set
	End Property

	''' <summary>
	''' Stays Nothing until ColumnNames is first called; neither constructor fills it.
	''' </summary>
	Private _ColumnNames As _TarifaAuditoriaCategoriaCap.TarifaAuditoriaCategoriaCapColumnNames
	''' <summary>
	''' Retorna um objeto _TarifaAuditoriaCategoriaCap.TarifaAuditoriaCategoriaCapColumnNames que pode ser utilizado para obter nomes de colunas fortemente tipados.
	''' Cada membro do objeto retornado é do tipo string e contém o nome da coluna ao qual faz referência.
	''' <example>Exemplo de uso: TarifaAuditoriaCategoriaCapInfo.ColumnNames.NomeDaColuna</example>
	''' </summary>
	''' <returns>Um objeto _TarifaAuditoriaCategoriaCap.TarifaAuditoriaCategoriaCapColumnNames.</returns>
	''' <remarks>Utilize os nomes de coluna fortemente tipados em substituição aos seus respectivos literais no SQL, assim suas consultas ficarão menos suscetíveis a erros relacionados à alterações na estrutura da tabela e à utilização de nomes de colunas incorreto, além de facilitar manutenções futuras e refatorações do código.</remarks>
	Public Function ColumnNames() As _TarifaAuditoriaCategoriaCap.TarifaAuditoriaCategoriaCapColumnNames
		' The holder is built only on the first call, and later calls return that same object for
		' this instance.
		If _ColumnNames Is Nothing Then
			_ColumnNames = New _TarifaAuditoriaCategoriaCap.TarifaAuditoriaCategoriaCapColumnNames
		End If
		Return _ColumnNames
	End Function
	
End Class
