' Builds the aggregate column selectors for a contract entity's SQL query. AggregateClause wraps a
' BusinessEntity, and each of its 37 column properties delegates once to a lazily created
' TearOffAggregateParameter. That tear-off makes an AggregateParameter from the column name and
' the matching Parameters entry, and registers it with the entity's Query. The clause keeps each
' returned parameter in a per-column field, so repeated reads register it only once.
' AggregateClauseReset clears those fields and asks the Query to flush its aggregate parameters,
' so later reads start again from an empty set. JoinClause holds one JoinCondition slot for each
' of the same columns, plus a join parameter and a join tear-off reference.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Contratos
	Inherits SqlClientEntity

	#Region "Aggregate Clause"
	Partial Public Class AggregateClause

		''' <summary>
		''' Stores the entity whose Query receives every aggregate parameter this clause creates.
		''' Nothing here checks for a Nothing entity; one would only fail with a
		''' NullReferenceException when a column property first reaches _entity.Query.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Creates the tear-off on first read and returns the same instance afterwards. Its only
		''' state is the back reference to this clause, so one instance serves every column, and
		''' AggregateClauseReset has no need to clear it.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Hidden from COM. This is the uncached layer: every read of one of its properties builds
		''' a new AggregateParameter and adds it to the query. Reading the same property twice here
		''' therefore registers two parameters, unlike the caching properties of AggregateClause
		''' further down.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffAggregateParameter

			''' <summary>
			''' Keeps the owning clause so each property can reach the clause's private entity
			''' field, and through it the Query.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Builds the parameter from the literal column name and the matching Parameters entry,
			''' adds it to the entity's query, then returns that object. There is no cache at this
			''' level: reading Empresa_cont here twice leaves two Empresa_cont aggregate parameters
			''' on the query.
			''' </summary>
			Public ReadOnly Property Empresa_cont() As AggregateParameter
				Get
					' The string literal and the Parameters member are written separately for each
					' column. Renaming one without the other yields a parameter whose name no
					' longer matches its entry.
					Dim where As AggregateParameter = New AggregateParameter("Empresa_cont", Parameters.Empresa_cont)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Same build, register, return sequence as Empresa_cont. Each read is an independent
			''' registration, whatever was added before.
			''' </summary>
			Public ReadOnly Property Cod_cont() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Cod_cont", Parameters.Cod_cont)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' No argument or state is checked. The only preconditions are that the clause's entity
			''' is set and that its Query can accept a parameter at the moment of the read.
			''' </summary>
			Public ReadOnly Property Obra_cont() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Obra_cont", Parameters.Obra_cont)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPes_cont() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodPes_cont", Parameters.CodPes_cont)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Objeto_cont() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Objeto_cont", Parameters.Objeto_cont)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The getter does the same thing for every column, whatever the column holds. Only the
			''' name literal and the Parameters entry distinguish DtCriacao_cont from DtInicio_cont
			''' and DtFim_cont below.
			''' </summary>
			Public ReadOnly Property DtCriacao_cont() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DtCriacao_cont", Parameters.DtCriacao_cont)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtInicio_cont() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DtInicio_cont", Parameters.DtInicio_cont)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtFim_cont() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DtFim_cont", Parameters.DtFim_cont)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Quem_cont() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Quem_cont", Parameters.Quem_cont)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Situacao_cont() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Situacao_cont", Parameters.Situacao_cont)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Tipo_Cont and TipoCont_cont (further down) are separate columns with separate
			''' literals that differ in underscore placement and letter case. A copied property must
			''' keep the two apart.
			''' </summary>
			Public ReadOnly Property Tipo_Cont() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Tipo_Cont", Parameters.Tipo_Cont)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Estagio_Cont() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Estagio_Cont", Parameters.Estagio_Cont)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obs_cont() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Obs_cont", Parameters.Obs_cont)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Status_cont() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Status_cont", Parameters.Status_cont)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CondPag_cont() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CondPag_cont", Parameters.CondPag_cont)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EndPag_cont() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("EndPag_cont", Parameters.EndPag_cont)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CondEnt_cont() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CondEnt_cont", Parameters.CondEnt_cont)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoPgto_cont() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("TipoPgto_cont", Parameters.TipoPgto_cont)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoEndPag_cont() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("TipoEndPag_cont", Parameters.TipoEndPag_cont)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The literal keeps the capital C used in the member name. VB treats the identifier
			''' case-insensitively, but the string is passed exactly as written.
			''' </summary>
			Public ReadOnly Property Anexos_Cont() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Anexos_Cont", Parameters.Anexos_Cont)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Controle_cont() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Controle_cont", Parameters.Controle_cont)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoCont_cont() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("TipoCont_cont", Parameters.TipoCont_cont)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpPaga_cont() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("EmpPaga_cont", Parameters.EmpPaga_cont)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpFatura_cont() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("EmpFatura_cont", Parameters.EmpFatura_cont)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoServMat_Cont() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("TipoServMat_Cont", Parameters.TipoServMat_Cont)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' CasaDecQtde_Cont and the next property, CasaDecPreco_Cont, share the prefix but
			''' register different columns. Each still goes to the query on every read.
			''' </summary>
			Public ReadOnly Property CasaDecQtde_Cont() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CasaDecQtde_Cont", Parameters.CasaDecQtde_Cont)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CasaDecPreco_Cont() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CasaDecPreco_Cont", Parameters.CasaDecPreco_Cont)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property MotivoAlter_cont() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("MotivoAlter_cont", Parameters.MotivoAlter_cont)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CarenciaBloqueioPrazo_cont() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CarenciaBloqueioPrazo_cont", Parameters.CarenciaBloqueioPrazo_cont)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Banco_cont() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Banco_cont", Parameters.Banco_cont)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Conta_cont() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Conta_cont", Parameters.Conta_cont)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CategMovFin_cont() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CategMovFin_cont", Parameters.CategMovFin_cont)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContratoAtual_cont() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ContratoAtual_cont", Parameters.ContratoAtual_cont)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AdiantParcial_cont() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("AdiantParcial_cont", Parameters.AdiantParcial_cont)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NaoControlarEstAdiant_cont() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NaoControlarEstAdiant_cont", Parameters.NaoControlarEstAdiant_cont)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoValorLimiteAdiant_cont() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("TipoValorLimiteAdiant_cont", Parameters.TipoValorLimiteAdiant_cont)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Last column of the tear-off. Adding a column means adding a property here, a caching
			''' property and its _W field in AggregateClause, and a line in AggregateClauseReset;
			''' skipping the last step would keep a stale parameter after a reset.
			''' </summary>
			Public ReadOnly Property ValorLimiteAdiant_cont() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValorLimiteAdiant_cont", Parameters.ValorLimiteAdiant_cont)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Assigned once by the constructor and never replaced. Every property above reaches
			''' the query through it.
			''' </summary>
			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Lazy cache over the tear-off. The first read registers one Empresa_cont parameter
		''' through TearOff and stores it in _Empresa_cont_W; later reads return the stored object
		''' without touching the query. Three reads still add only one parameter until
		''' AggregateClauseReset clears the field.
		''' </summary>
		Public ReadOnly Property Empresa_cont() As AggregateParameter 
			Get
				' Nothing means the property was never read or was cleared by
				' AggregateClauseReset. Both cases lead to a fresh registration on the query.
				If _Empresa_cont_W Is Nothing Then
					_Empresa_cont_W = TearOff.Empresa_cont
				End If
				Return _Empresa_cont_W
			End Get
		End Property

		''' <summary>
		''' Same caching as Empresa_cont, with its own field. Reading Cod_cont has no effect on
		''' whether any other column is registered.
		''' </summary>
		Public ReadOnly Property Cod_cont() As AggregateParameter 
			Get
				If _Cod_cont_W Is Nothing Then
					_Cod_cont_W = TearOff.Cod_cont
				End If
				Return _Cod_cont_W
			End Get
		End Property

		Public ReadOnly Property Obra_cont() As AggregateParameter 
			Get
				If _Obra_cont_W Is Nothing Then
					_Obra_cont_W = TearOff.Obra_cont
				End If
				Return _Obra_cont_W
			End Get
		End Property

		Public ReadOnly Property CodPes_cont() As AggregateParameter 
			Get
				If _CodPes_cont_W Is Nothing Then
					_CodPes_cont_W = TearOff.CodPes_cont
				End If
				Return _CodPes_cont_W
			End Get
		End Property

		Public ReadOnly Property Objeto_cont() As AggregateParameter 
			Get
				If _Objeto_cont_W Is Nothing Then
					_Objeto_cont_W = TearOff.Objeto_cont
				End If
				Return _Objeto_cont_W
			End Get
		End Property

		''' <summary>
		''' Each date column caches separately. Reading DtCriacao_cont registers only that column,
		''' and DtInicio_cont and DtFim_cont stay unregistered until they are read.
		''' </summary>
		Public ReadOnly Property DtCriacao_cont() As AggregateParameter 
			Get
				If _DtCriacao_cont_W Is Nothing Then
					_DtCriacao_cont_W = TearOff.DtCriacao_cont
				End If
				Return _DtCriacao_cont_W
			End Get
		End Property

		Public ReadOnly Property DtInicio_cont() As AggregateParameter 
			Get
				If _DtInicio_cont_W Is Nothing Then
					_DtInicio_cont_W = TearOff.DtInicio_cont
				End If
				Return _DtInicio_cont_W
			End Get
		End Property

		Public ReadOnly Property DtFim_cont() As AggregateParameter 
			Get
				If _DtFim_cont_W Is Nothing Then
					_DtFim_cont_W = TearOff.DtFim_cont
				End If
				Return _DtFim_cont_W
			End Get
		End Property

		Public ReadOnly Property Quem_cont() As AggregateParameter 
			Get
				If _Quem_cont_W Is Nothing Then
					_Quem_cont_W = TearOff.Quem_cont
				End If
				Return _Quem_cont_W
			End Get
		End Property

		''' <summary>
		''' Situacao_cont and Status_cont further down are distinct columns, each with its own
		''' cached field and its own registration.
		''' </summary>
		Public ReadOnly Property Situacao_cont() As AggregateParameter 
			Get
				If _Situacao_cont_W Is Nothing Then
					_Situacao_cont_W = TearOff.Situacao_cont
				End If
				Return _Situacao_cont_W
			End Get
		End Property

		''' <summary>
		''' Cached in _Tipo_Cont_W, which is separate from the _TipoCont_cont_W field used by
		''' TipoCont_cont. Reading one never returns the other's parameter.
		''' </summary>
		Public ReadOnly Property Tipo_Cont() As AggregateParameter 
			Get
				If _Tipo_Cont_W Is Nothing Then
					_Tipo_Cont_W = TearOff.Tipo_Cont
				End If
				Return _Tipo_Cont_W
			End Get
		End Property

		Public ReadOnly Property Estagio_Cont() As AggregateParameter 
			Get
				If _Estagio_Cont_W Is Nothing Then
					_Estagio_Cont_W = TearOff.Estagio_Cont
				End If
				Return _Estagio_Cont_W
			End Get
		End Property

		Public ReadOnly Property Obs_cont() As AggregateParameter 
			Get
				If _Obs_cont_W Is Nothing Then
					_Obs_cont_W = TearOff.Obs_cont
				End If
				Return _Obs_cont_W
			End Get
		End Property

		Public ReadOnly Property Status_cont() As AggregateParameter 
			Get
				If _Status_cont_W Is Nothing Then
					_Status_cont_W = TearOff.Status_cont
				End If
				Return _Status_cont_W
			End Get
		End Property

		Public ReadOnly Property CondPag_cont() As AggregateParameter 
			Get
				If _CondPag_cont_W Is Nothing Then
					_CondPag_cont_W = TearOff.CondPag_cont
				End If
				Return _CondPag_cont_W
			End Get
		End Property

		Public ReadOnly Property EndPag_cont() As AggregateParameter 
			Get
				If _EndPag_cont_W Is Nothing Then
					_EndPag_cont_W = TearOff.EndPag_cont
				End If
				Return _EndPag_cont_W
			End Get
		End Property

		Public ReadOnly Property CondEnt_cont() As AggregateParameter 
			Get
				If _CondEnt_cont_W Is Nothing Then
					_CondEnt_cont_W = TearOff.CondEnt_cont
				End If
				Return _CondEnt_cont_W
			End Get
		End Property

		Public ReadOnly Property TipoPgto_cont() As AggregateParameter 
			Get
				If _TipoPgto_cont_W Is Nothing Then
					_TipoPgto_cont_W = TearOff.TipoPgto_cont
				End If
				Return _TipoPgto_cont_W
			End Get
		End Property

		Public ReadOnly Property TipoEndPag_cont() As AggregateParameter 
			Get
				If _TipoEndPag_cont_W Is Nothing Then
					_TipoEndPag_cont_W = TearOff.TipoEndPag_cont
				End If
				Return _TipoEndPag_cont_W
			End Get
		End Property

		''' <summary>
		''' The cached field name follows the property's capital C. AggregateClauseReset clears it
		''' under that same spelling.
		''' </summary>
		Public ReadOnly Property Anexos_Cont() As AggregateParameter 
			Get
				If _Anexos_Cont_W Is Nothing Then
					_Anexos_Cont_W = TearOff.Anexos_Cont
				End If
				Return _Anexos_Cont_W
			End Get
		End Property

		Public ReadOnly Property Controle_cont() As AggregateParameter 
			Get
				If _Controle_cont_W Is Nothing Then
					_Controle_cont_W = TearOff.Controle_cont
				End If
				Return _Controle_cont_W
			End Get
		End Property

		Public ReadOnly Property TipoCont_cont() As AggregateParameter 
			Get
				If _TipoCont_cont_W Is Nothing Then
					_TipoCont_cont_W = TearOff.TipoCont_cont
				End If
				Return _TipoCont_cont_W
			End Get
		End Property

		Public ReadOnly Property EmpPaga_cont() As AggregateParameter 
			Get
				If _EmpPaga_cont_W Is Nothing Then
					_EmpPaga_cont_W = TearOff.EmpPaga_cont
				End If
				Return _EmpPaga_cont_W
			End Get
		End Property

		Public ReadOnly Property EmpFatura_cont() As AggregateParameter 
			Get
				If _EmpFatura_cont_W Is Nothing Then
					_EmpFatura_cont_W = TearOff.EmpFatura_cont
				End If
				Return _EmpFatura_cont_W
			End Get
		End Property

		Public ReadOnly Property TipoServMat_Cont() As AggregateParameter 
			Get
				If _TipoServMat_Cont_W Is Nothing Then
					_TipoServMat_Cont_W = TearOff.TipoServMat_Cont
				End If
				Return _TipoServMat_Cont_W
			End Get
		End Property

		Public ReadOnly Property CasaDecQtde_Cont() As AggregateParameter 
			Get
				If _CasaDecQtde_Cont_W Is Nothing Then
					_CasaDecQtde_Cont_W = TearOff.CasaDecQtde_Cont
				End If
				Return _CasaDecQtde_Cont_W
			End Get
		End Property

		Public ReadOnly Property CasaDecPreco_Cont() As AggregateParameter 
			Get
				If _CasaDecPreco_Cont_W Is Nothing Then
					_CasaDecPreco_Cont_W = TearOff.CasaDecPreco_Cont
				End If
				Return _CasaDecPreco_Cont_W
			End Get
		End Property

		''' <summary>
		''' The field stays set across reads until a reset, so the object returned here is the one
		''' the query received on the first read.
		''' </summary>
		Public ReadOnly Property MotivoAlter_cont() As AggregateParameter 
			Get
				If _MotivoAlter_cont_W Is Nothing Then
					_MotivoAlter_cont_W = TearOff.MotivoAlter_cont
				End If
				Return _MotivoAlter_cont_W
			End Get
		End Property

		Public ReadOnly Property CarenciaBloqueioPrazo_cont() As AggregateParameter 
			Get
				If _CarenciaBloqueioPrazo_cont_W Is Nothing Then
					_CarenciaBloqueioPrazo_cont_W = TearOff.CarenciaBloqueioPrazo_cont
				End If
				Return _CarenciaBloqueioPrazo_cont_W
			End Get
		End Property

		Public ReadOnly Property Banco_cont() As AggregateParameter 
			Get
				If _Banco_cont_W Is Nothing Then
					_Banco_cont_W = TearOff.Banco_cont
				End If
				Return _Banco_cont_W
			End Get
		End Property

		Public ReadOnly Property Conta_cont() As AggregateParameter 
			Get
				If _Conta_cont_W Is Nothing Then
					_Conta_cont_W = TearOff.Conta_cont
				End If
				Return _Conta_cont_W
			End Get
		End Property

		Public ReadOnly Property CategMovFin_cont() As AggregateParameter 
			Get
				If _CategMovFin_cont_W Is Nothing Then
					_CategMovFin_cont_W = TearOff.CategMovFin_cont
				End If
				Return _CategMovFin_cont_W
			End Get
		End Property

		Public ReadOnly Property ContratoAtual_cont() As AggregateParameter 
			Get
				If _ContratoAtual_cont_W Is Nothing Then
					_ContratoAtual_cont_W = TearOff.ContratoAtual_cont
				End If
				Return _ContratoAtual_cont_W
			End Get
		End Property

		Public ReadOnly Property AdiantParcial_cont() As AggregateParameter 
			Get
				If _AdiantParcial_cont_W Is Nothing Then
					_AdiantParcial_cont_W = TearOff.AdiantParcial_cont
				End If
				Return _AdiantParcial_cont_W
			End Get
		End Property

		Public ReadOnly Property NaoControlarEstAdiant_cont() As AggregateParameter 
			Get
				If _NaoControlarEstAdiant_cont_W Is Nothing Then
					_NaoControlarEstAdiant_cont_W = TearOff.NaoControlarEstAdiant_cont
				End If
				Return _NaoControlarEstAdiant_cont_W
			End Get
		End Property

		Public ReadOnly Property TipoValorLimiteAdiant_cont() As AggregateParameter 
			Get
				If _TipoValorLimiteAdiant_cont_W Is Nothing Then
					_TipoValorLimiteAdiant_cont_W = TearOff.TipoValorLimiteAdiant_cont
				End If
				Return _TipoValorLimiteAdiant_cont_W
			End Get
		End Property

		''' <summary>
		''' Last caching property; the column set matches the tear-off's properties one for one.
		''' Registration happens only on a read, so columns never read add nothing to the query.
		''' </summary>
		Public ReadOnly Property ValorLimiteAdiant_cont() As AggregateParameter 
			Get
				If _ValorLimiteAdiant_cont_W Is Nothing Then
					_ValorLimiteAdiant_cont_W = TearOff.ValorLimiteAdiant_cont
				End If
				Return _ValorLimiteAdiant_cont_W
			End Get
		End Property

		''' <summary>
		''' Clears every cached parameter field, then flushes the query's aggregate parameters. The
		''' two steps belong together. Flushing alone would leave cached objects that later reads
		''' return without adding them back to the query. Clearing alone would let the next read add
		''' a second parameter for a column whose first one the query may still hold.
		''' </summary>
		Public Sub AggregateClauseReset()

		' The clearing order does not matter, but every caching property above needs its field
		' cleared here. A field left out would keep returning its old parameter after the flush,
		' and that column would not be registered again.
		_Empresa_cont_W = Nothing
		_Cod_cont_W = Nothing
		_Obra_cont_W = Nothing
		_CodPes_cont_W = Nothing
		_Objeto_cont_W = Nothing
		_DtCriacao_cont_W = Nothing
		_DtInicio_cont_W = Nothing
		_DtFim_cont_W = Nothing
		_Quem_cont_W = Nothing
		_Situacao_cont_W = Nothing
		_Tipo_Cont_W = Nothing
		_Estagio_Cont_W = Nothing
		_Obs_cont_W = Nothing
		_Status_cont_W = Nothing
		_CondPag_cont_W = Nothing
		_EndPag_cont_W = Nothing
		_CondEnt_cont_W = Nothing
		_TipoPgto_cont_W = Nothing
		_TipoEndPag_cont_W = Nothing
		_Anexos_Cont_W = Nothing
		_Controle_cont_W = Nothing
		_TipoCont_cont_W = Nothing
		_EmpPaga_cont_W = Nothing
		_EmpFatura_cont_W = Nothing
		_TipoServMat_Cont_W = Nothing
		_CasaDecQtde_Cont_W = Nothing
		_CasaDecPreco_Cont_W = Nothing
		_MotivoAlter_cont_W = Nothing
		_CarenciaBloqueioPrazo_cont_W = Nothing
		_Banco_cont_W = Nothing
		_Conta_cont_W = Nothing
		_CategMovFin_cont_W = Nothing
		_ContratoAtual_cont_W = Nothing
		_AdiantParcial_cont_W = Nothing
		_NaoControlarEstAdiant_cont_W = Nothing
		_TipoValorLimiteAdiant_cont_W = Nothing
		_ValorLimiteAdiant_cont_W = Nothing
			' Runs after the fields are cleared. It flushes the same _entity.Query that every
			' tear-off property registered with, so the clause and the query are both empty when
			' the method returns.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
	End Class
	#End Region	

	#Region "JoinClause"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Partial Public Class JoinClause

		''' <summary>
		''' One JoinCondition slot for each of the same 37 columns, in the same order as the
		''' aggregate properties. Each slot uses the column name with a _J suffix, where the
		''' aggregate clause uses _W.
		''' </summary>
		Private _Empresa_cont_J As JoinCondition
		Private _Cod_cont_J As JoinCondition
		Private _Obra_cont_J As JoinCondition
		Private _CodPes_cont_J As JoinCondition
		Private _Objeto_cont_J As JoinCondition
		Private _DtCriacao_cont_J As JoinCondition
		Private _DtInicio_cont_J As JoinCondition
		Private _DtFim_cont_J As JoinCondition
		Private _Quem_cont_J As JoinCondition
		Private _Situacao_cont_J As JoinCondition
		Private _Tipo_Cont_J As JoinCondition
		Private _Estagio_Cont_J As JoinCondition
		Private _Obs_cont_J As JoinCondition
		Private _Status_cont_J As JoinCondition
		Private _CondPag_cont_J As JoinCondition
		Private _EndPag_cont_J As JoinCondition
		Private _CondEnt_cont_J As JoinCondition
		Private _TipoPgto_cont_J As JoinCondition
		Private _TipoEndPag_cont_J As JoinCondition
		Private _Anexos_Cont_J As JoinCondition
		Private _Controle_cont_J As JoinCondition
		Private _TipoCont_cont_J As JoinCondition
		Private _EmpPaga_cont_J As JoinCondition
		Private _EmpFatura_cont_J As JoinCondition
		Private _TipoServMat_Cont_J As JoinCondition
		Private _CasaDecQtde_Cont_J As JoinCondition
		Private _CasaDecPreco_Cont_J As JoinCondition
		Private _MotivoAlter_cont_J As JoinCondition
		Private _CarenciaBloqueioPrazo_cont_J As JoinCondition
		Private _Banco_cont_J As JoinCondition
		Private _Conta_cont_J As JoinCondition
		Private _CategMovFin_cont_J As JoinCondition
		Private _ContratoAtual_cont_J As JoinCondition
		Private _AdiantParcial_cont_J As JoinCondition
		Private _NaoControlarEstAdiant_cont_J As JoinCondition
		Private _TipoValorLimiteAdiant_cont_J As JoinCondition
		Private _ValorLimiteAdiant_cont_J As JoinCondition

		''' <summary>
		''' A single JoinParameter held by the clause, separate from the per-column condition slots
		''' above.
		''' </summary>
		Private _joinparameter As JoinParameter

		''' <summary>
		''' Holds a TearOffJoinParameter, the join counterpart of the aggregate clause's tear-off
		''' field. It is typed separately, so the two tear-offs never share an instance.
		''' </summary>
		Private _tearOff As TearOffJoinParameter

	End Class
	#End Region	


End Class
