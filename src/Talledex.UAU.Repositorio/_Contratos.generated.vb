' Holds the column vocabulary and filter plumbing for a contract entity built on a SQL client
' entity base class. Column names are published as string constants, a private holder keeps one
' Field slot per column, and a nested WhereClause hands out per-column WhereParameter objects.
' WhereClause builds one TearOffWhereParameter on first use and copies each requested column
' parameter out of it into its own cache field, so reading the same column twice returns the same
' object. Because the outer class is MustInherit it can only be used through a derived class.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL

Imports UAUADODB

Partial Public MustInherit Class _Contratos
	Inherits SqlClientEntity

	Partial Public Class ContratosColumnNames

	End Class

	''' <summary>
	''' ComVisible(False) keeps this class out of the COM type library even when the assembly is
	''' exposed to COM, so COM clients cannot reach these constants.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
		''' <summary>
		''' Each constant's value is identical to its identifier, including its mixed casing, so
		''' code can name a column through the constant instead of repeating a literal that could be
		''' mistyped. Note that Tipo_Cont and TipoCont_cont are distinct columns that differ only in
		''' where the underscore falls.
		''' </summary>
		Public Const Empresa_cont As String = "Empresa_cont"
		Public Const Cod_cont As String = "Cod_cont"
		Public Const Obra_cont As String = "Obra_cont"
		Public Const CodPes_cont As String = "CodPes_cont"
		Public Const Objeto_cont As String = "Objeto_cont"
		Public Const DtCriacao_cont As String = "DtCriacao_cont"
		Public Const DtInicio_cont As String = "DtInicio_cont"
		Public Const DtFim_cont As String = "DtFim_cont"
		Public Const Quem_cont As String = "Quem_cont"
		Public Const Situacao_cont As String = "Situacao_cont"
		''' <summary>
		''' The capital C in the _Cont suffix is part of the string value, so these entries must be
		''' kept exactly as spelled when renamed or copied.
		''' </summary>
		Public Const Tipo_Cont As String = "Tipo_Cont"
		Public Const Estagio_Cont As String = "Estagio_Cont"
		Public Const Obs_cont As String = "Obs_cont"
		Public Const Status_cont As String = "Status_cont"
		Public Const CondPag_cont As String = "CondPag_cont"
		Public Const EndPag_cont As String = "EndPag_cont"
		Public Const CondEnt_cont As String = "CondEnt_cont"
		Public Const TipoPgto_cont As String = "TipoPgto_cont"
		Public Const TipoEndPag_cont As String = "TipoEndPag_cont"
		Public Const Anexos_Cont As String = "Anexos_Cont"
		Public Const Controle_cont As String = "Controle_cont"
		Public Const TipoCont_cont As String = "TipoCont_cont"
		Public Const EmpPaga_cont As String = "EmpPaga_cont"
		Public Const EmpFatura_cont As String = "EmpFatura_cont"
		Public Const TipoServMat_Cont As String = "TipoServMat_Cont"
		Public Const CasaDecQtde_Cont As String = "CasaDecQtde_Cont"
		Public Const CasaDecPreco_Cont As String = "CasaDecPreco_Cont"
		Public Const MotivoAlter_cont As String = "MotivoAlter_cont"
		Public Const CarenciaBloqueioPrazo_cont As String = "CarenciaBloqueioPrazo_cont"
		Public Const Banco_cont As String = "Banco_cont"
		Public Const Conta_cont As String = "Conta_cont"
		Public Const CategMovFin_cont As String = "CategMovFin_cont"
		Public Const ContratoAtual_cont As String = "ContratoAtual_cont"
		Public Const AdiantParcial_cont As String = "AdiantParcial_cont"
		Public Const NaoControlarEstAdiant_cont As String = "NaoControlarEstAdiant_cont"
		Public Const TipoValorLimiteAdiant_cont As String = "TipoValorLimiteAdiant_cont"
		Public Const ValorLimiteAdiant_cont As String = "ValorLimiteAdiant_cont"

		''' <summary>
		''' The empty public constructor allows an instance to be created, but every member is a
		''' Const, so callers read them through the class name.
		''' </summary>
		Public Sub New()

		End Sub
	End Class

	''' <summary>
	''' Private holder with one Field slot per column in ColumnNames, in the same order. Being
	''' private, it is reachable only from inside _Contratos and its nested types, not from derived
	''' classes.
	''' </summary>
	Private Class MyFields

		''' <summary>
		''' Slots start as Nothing and nothing in this class fills them, so each stays Nothing until
		''' a caller assigns the matching property.
		''' </summary>
		Private _Empresa_cont As Field

		Private _Cod_cont As Field

		Private _Obra_cont As Field

		Private _CodPes_cont As Field

		Private _Objeto_cont As Field

		Private _DtCriacao_cont As Field

		Private _DtInicio_cont As Field

		Private _DtFim_cont As Field

		Private _Quem_cont As Field

		Private _Situacao_cont As Field

		Private _Tipo_Cont As Field

		Private _Estagio_Cont As Field

		Private _Obs_cont As Field

		Private _Status_cont As Field

		Private _CondPag_cont As Field

		Private _EndPag_cont As Field

		Private _CondEnt_cont As Field

		Private _TipoPgto_cont As Field

		Private _TipoEndPag_cont As Field

		Private _Anexos_Cont As Field

		Private _Controle_cont As Field

		Private _TipoCont_cont As Field

		Private _EmpPaga_cont As Field

		Private _EmpFatura_cont As Field

		Private _TipoServMat_Cont As Field

		Private _CasaDecQtde_Cont As Field

		Private _CasaDecPreco_Cont As Field

		Private _MotivoAlter_cont As Field

		Private _CarenciaBloqueioPrazo_cont As Field

		Private _Banco_cont As Field

		Private _Conta_cont As Field

		Private _CategMovFin_cont As Field

		Private _ContratoAtual_cont As Field

		Private _AdiantParcial_cont As Field

		Private _NaoControlarEstAdiant_cont As Field

		Private _TipoValorLimiteAdiant_cont As Field

		Private _ValorLimiteAdiant_cont As Field

		Public Sub New()

		End Sub

		''' <summary>
		''' Each property is a plain pass-through to its backing slot, with no validation or change
		''' tracking: assigning Nothing is accepted and a read returns whatever reference was last
		''' stored.
		''' </summary>
		Public Property Empresa_cont() As Field
			Get
				Return Me._Empresa_cont
			End Get
			Set(ByVal value As Field)
				Me._Empresa_cont = value
			End Set
		End Property

		Public Property Cod_cont() As Field
			Get
				Return Me._Cod_cont
			End Get
			Set(ByVal value As Field)
				Me._Cod_cont = value
			End Set
		End Property

		Public Property Obra_cont() As Field
			Get
				Return Me._Obra_cont
			End Get
			Set(ByVal value As Field)
				Me._Obra_cont = value
			End Set
		End Property

		Public Property CodPes_cont() As Field
			Get
				Return Me._CodPes_cont
			End Get
			Set(ByVal value As Field)
				Me._CodPes_cont = value
			End Set
		End Property

		Public Property Objeto_cont() As Field
			Get
				Return Me._Objeto_cont
			End Get
			Set(ByVal value As Field)
				Me._Objeto_cont = value
			End Set
		End Property

		Public Property DtCriacao_cont() As Field
			Get
				Return Me._DtCriacao_cont
			End Get
			Set(ByVal value As Field)
				Me._DtCriacao_cont = value
			End Set
		End Property

		Public Property DtInicio_cont() As Field
			Get
				Return Me._DtInicio_cont
			End Get
			Set(ByVal value As Field)
				Me._DtInicio_cont = value
			End Set
		End Property

		Public Property DtFim_cont() As Field
			Get
				Return Me._DtFim_cont
			End Get
			Set(ByVal value As Field)
				Me._DtFim_cont = value
			End Set
		End Property

		Public Property Quem_cont() As Field
			Get
				Return Me._Quem_cont
			End Get
			Set(ByVal value As Field)
				Me._Quem_cont = value
			End Set
		End Property

		Public Property Situacao_cont() As Field
			Get
				Return Me._Situacao_cont
			End Get
			Set(ByVal value As Field)
				Me._Situacao_cont = value
			End Set
		End Property

		Public Property Tipo_Cont() As Field
			Get
				Return Me._Tipo_Cont
			End Get
			Set(ByVal value As Field)
				Me._Tipo_Cont = value
			End Set
		End Property

		Public Property Estagio_Cont() As Field
			Get
				Return Me._Estagio_Cont
			End Get
			Set(ByVal value As Field)
				Me._Estagio_Cont = value
			End Set
		End Property

		Public Property Obs_cont() As Field
			Get
				Return Me._Obs_cont
			End Get
			Set(ByVal value As Field)
				Me._Obs_cont = value
			End Set
		End Property

		Public Property Status_cont() As Field
			Get
				Return Me._Status_cont
			End Get
			Set(ByVal value As Field)
				Me._Status_cont = value
			End Set
		End Property

		Public Property CondPag_cont() As Field
			Get
				Return Me._CondPag_cont
			End Get
			Set(ByVal value As Field)
				Me._CondPag_cont = value
			End Set
		End Property

		Public Property EndPag_cont() As Field
			Get
				Return Me._EndPag_cont
			End Get
			Set(ByVal value As Field)
				Me._EndPag_cont = value
			End Set
		End Property

		Public Property CondEnt_cont() As Field
			Get
				Return Me._CondEnt_cont
			End Get
			Set(ByVal value As Field)
				Me._CondEnt_cont = value
			End Set
		End Property

		Public Property TipoPgto_cont() As Field
			Get
				Return Me._TipoPgto_cont
			End Get
			Set(ByVal value As Field)
				Me._TipoPgto_cont = value
			End Set
		End Property

		Public Property TipoEndPag_cont() As Field
			Get
				Return Me._TipoEndPag_cont
			End Get
			Set(ByVal value As Field)
				Me._TipoEndPag_cont = value
			End Set
		End Property

		Public Property Anexos_Cont() As Field
			Get
				Return Me._Anexos_Cont
			End Get
			Set(ByVal value As Field)
				Me._Anexos_Cont = value
			End Set
		End Property

		Public Property Controle_cont() As Field
			Get
				Return Me._Controle_cont
			End Get
			Set(ByVal value As Field)
				Me._Controle_cont = value
			End Set
		End Property

		Public Property TipoCont_cont() As Field
			Get
				Return Me._TipoCont_cont
			End Get
			Set(ByVal value As Field)
				Me._TipoCont_cont = value
			End Set
		End Property

		Public Property EmpPaga_cont() As Field
			Get
				Return Me._EmpPaga_cont
			End Get
			Set(ByVal value As Field)
				Me._EmpPaga_cont = value
			End Set
		End Property

		Public Property EmpFatura_cont() As Field
			Get
				Return Me._EmpFatura_cont
			End Get
			Set(ByVal value As Field)
				Me._EmpFatura_cont = value
			End Set
		End Property

		Public Property TipoServMat_Cont() As Field
			Get
				Return Me._TipoServMat_Cont
			End Get
			Set(ByVal value As Field)
				Me._TipoServMat_Cont = value
			End Set
		End Property

		Public Property CasaDecQtde_Cont() As Field
			Get
				Return Me._CasaDecQtde_Cont
			End Get
			Set(ByVal value As Field)
				Me._CasaDecQtde_Cont = value
			End Set
		End Property

		Public Property CasaDecPreco_Cont() As Field
			Get
				Return Me._CasaDecPreco_Cont
			End Get
			Set(ByVal value As Field)
				Me._CasaDecPreco_Cont = value
			End Set
		End Property

		Public Property MotivoAlter_cont() As Field
			Get
				Return Me._MotivoAlter_cont
			End Get
			Set(ByVal value As Field)
				Me._MotivoAlter_cont = value
			End Set
		End Property

		Public Property CarenciaBloqueioPrazo_cont() As Field
			Get
				Return Me._CarenciaBloqueioPrazo_cont
			End Get
			Set(ByVal value As Field)
				Me._CarenciaBloqueioPrazo_cont = value
			End Set
		End Property

		Public Property Banco_cont() As Field
			Get
				Return Me._Banco_cont
			End Get
			Set(ByVal value As Field)
				Me._Banco_cont = value
			End Set
		End Property

		Public Property Conta_cont() As Field
			Get
				Return Me._Conta_cont
			End Get
			Set(ByVal value As Field)
				Me._Conta_cont = value
			End Set
		End Property

		Public Property CategMovFin_cont() As Field
			Get
				Return Me._CategMovFin_cont
			End Get
			Set(ByVal value As Field)
				Me._CategMovFin_cont = value
			End Set
		End Property

		Public Property ContratoAtual_cont() As Field
			Get
				Return Me._ContratoAtual_cont
			End Get
			Set(ByVal value As Field)
				Me._ContratoAtual_cont = value
			End Set
		End Property

		Public Property AdiantParcial_cont() As Field
			Get
				Return Me._AdiantParcial_cont
			End Get
			Set(ByVal value As Field)
				Me._AdiantParcial_cont = value
			End Set
		End Property

		Public Property NaoControlarEstAdiant_cont() As Field
			Get
				Return Me._NaoControlarEstAdiant_cont
			End Get
			Set(ByVal value As Field)
				Me._NaoControlarEstAdiant_cont = value
			End Set
		End Property

		Public Property TipoValorLimiteAdiant_cont() As Field
			Get
				Return Me._TipoValorLimiteAdiant_cont
			End Get
			Set(ByVal value As Field)
				Me._TipoValorLimiteAdiant_cont = value
			End Set
		End Property

		Public Property ValorLimiteAdiant_cont() As Field
			Get
				Return Me._ValorLimiteAdiant_cont
			End Get
			Set(ByVal value As Field)
				Me._ValorLimiteAdiant_cont = value
			End Set
		End Property

	End Class

	<ComVisible(False)> _
	Partial Public Class WhereClause

		''' <summary>
		''' The entity passed in is stored as given, with no Nothing check; the tear-off is not
		''' built here but on the first read of TearOff.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Every column property below obtains its parameter through this accessor, so the tear-off
		''' comes into existence as soon as any column is first touched and is then reused for the
		''' life of the clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' Testing for Nothing here instead of building in the constructor means a clause
				' that is never used for filtering never allocates a tear-off.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Pattern shared by every column property: on first read, copy the matching parameter from
		''' the tear-off into a private cache field, and on later reads return the cache. Example:
		''' reading Empresa_cont twice creates the tear-off and fetches TearOff.Empresa_cont once;
		''' the second read returns _Empresa_cont_W directly. If the tear-off ever gave back
		''' Nothing, the cache would stay Nothing and the fetch would repeat on the next read.
		''' </summary>
		Public ReadOnly Property Empresa_cont() As WhereParameter
			Get
				If _Empresa_cont_W Is Nothing Then
					_Empresa_cont_W = TearOff.Empresa_cont
				End If
				Return _Empresa_cont_W
			End Get
		End Property

		Public ReadOnly Property Cod_cont() As WhereParameter
			Get
				If _Cod_cont_W Is Nothing Then
					_Cod_cont_W = TearOff.Cod_cont
				End If
				Return _Cod_cont_W
			End Get
		End Property

		Public ReadOnly Property Obra_cont() As WhereParameter
			Get
				If _Obra_cont_W Is Nothing Then
					_Obra_cont_W = TearOff.Obra_cont
				End If
				Return _Obra_cont_W
			End Get
		End Property

		Public ReadOnly Property CodPes_cont() As WhereParameter
			Get
				If _CodPes_cont_W Is Nothing Then
					_CodPes_cont_W = TearOff.CodPes_cont
				End If
				Return _CodPes_cont_W
			End Get
		End Property

		Public ReadOnly Property Objeto_cont() As WhereParameter
			Get
				If _Objeto_cont_W Is Nothing Then
					_Objeto_cont_W = TearOff.Objeto_cont
				End If
				Return _Objeto_cont_W
			End Get
		End Property

		''' <summary>
		''' Date columns such as DtCriacao_cont use the same lazy lookup; what the returned
		''' parameter holds is decided by the tear-off, since this getter only caches it.
		''' </summary>
		Public ReadOnly Property DtCriacao_cont() As WhereParameter
			Get
				If _DtCriacao_cont_W Is Nothing Then
					_DtCriacao_cont_W = TearOff.DtCriacao_cont
				End If
				Return _DtCriacao_cont_W
			End Get
		End Property

		Public ReadOnly Property DtInicio_cont() As WhereParameter
			Get
				If _DtInicio_cont_W Is Nothing Then
					_DtInicio_cont_W = TearOff.DtInicio_cont
				End If
				Return _DtInicio_cont_W
			End Get
		End Property

		Public ReadOnly Property DtFim_cont() As WhereParameter
			Get
				If _DtFim_cont_W Is Nothing Then
					_DtFim_cont_W = TearOff.DtFim_cont
				End If
				Return _DtFim_cont_W
			End Get
		End Property

		''' <summary>
		''' Same cache-on-first-read scheme as Empresa_cont. Because the cached object is shared,
		''' any state a caller sets on it is seen by the next caller that reads this column from the
		''' same clause.
		''' </summary>
		Public ReadOnly Property Quem_cont() As WhereParameter
			Get
				If _Quem_cont_W Is Nothing Then
					_Quem_cont_W = TearOff.Quem_cont
				End If
				Return _Quem_cont_W
			End Get
		End Property

		''' <summary>
		''' Cache fields start as Nothing, which the getters treat as not yet fetched; there is one
		''' for each column name in ColumnNames.
		''' </summary>
		Private _Empresa_cont_W As WhereParameter = Nothing
		Private _Cod_cont_W As WhereParameter = Nothing
		Private _Obra_cont_W As WhereParameter = Nothing
		Private _CodPes_cont_W As WhereParameter = Nothing
		Private _Objeto_cont_W As WhereParameter = Nothing
		Private _DtCriacao_cont_W As WhereParameter = Nothing
		Private _DtInicio_cont_W As WhereParameter = Nothing
		Private _DtFim_cont_W As WhereParameter = Nothing
		Private _Quem_cont_W As WhereParameter = Nothing
		Private _Situacao_cont_W As WhereParameter = Nothing
		Private _Tipo_Cont_W As WhereParameter = Nothing
		Private _Estagio_Cont_W As WhereParameter = Nothing
		Private _Obs_cont_W As WhereParameter = Nothing
		Private _Status_cont_W As WhereParameter = Nothing
		Private _CondPag_cont_W As WhereParameter = Nothing
		Private _EndPag_cont_W As WhereParameter = Nothing
		Private _CondEnt_cont_W As WhereParameter = Nothing
		Private _TipoPgto_cont_W As WhereParameter = Nothing
		Private _TipoEndPag_cont_W As WhereParameter = Nothing
		Private _Anexos_Cont_W As WhereParameter = Nothing
		Private _Controle_cont_W As WhereParameter = Nothing
		Private _TipoCont_cont_W As WhereParameter = Nothing
		Private _EmpPaga_cont_W As WhereParameter = Nothing
		Private _EmpFatura_cont_W As WhereParameter = Nothing
		Private _TipoServMat_Cont_W As WhereParameter = Nothing
		Private _CasaDecQtde_Cont_W As WhereParameter = Nothing
		Private _CasaDecPreco_Cont_W As WhereParameter = Nothing
		Private _MotivoAlter_cont_W As WhereParameter = Nothing
		Private _CarenciaBloqueioPrazo_cont_W As WhereParameter = Nothing
		Private _Banco_cont_W As WhereParameter = Nothing
		Private _Conta_cont_W As WhereParameter = Nothing
		Private _CategMovFin_cont_W As WhereParameter = Nothing
		Private _ContratoAtual_cont_W As WhereParameter = Nothing
		Private _AdiantParcial_cont_W As WhereParameter = Nothing
		Private _NaoControlarEstAdiant_cont_W As WhereParameter = Nothing
		Private _TipoValorLimiteAdiant_cont_W As WhereParameter = Nothing
		Private _ValorLimiteAdiant_cont_W As WhereParameter = Nothing

		''' <summary>
		''' Entity handed to the constructor, held for as long as the clause lives.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Stays Nothing until TearOff is first read, then holds the single instance for this
		''' clause.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
	End Class

End Class
