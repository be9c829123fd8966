' Builds join conditions on the Contratos columns for a query, through a nested JoinClause that
' wraps one JoinParameter. A condition can be reached three ways: the per-column properties on
' JoinClause, which cache their result in a _J field and delegate to TearOff; the TearOff getters,
' which look up or create an Equal condition with table "Contratos"; and AddJoinCondition, which
' derives a key from an ADO parameter name and an optional source clause's alias. All three read
' and write the same JoinConditions dictionary, so a key yields one condition object no matter
' which route asked first. ClearJoinConditions resets both the dictionary and the _J caches.
' Result columns are handled on their own through AddResultColumn and ClearResultColumn, apart
' from the conditions.
Partial Public MustInherit Class _Contratos
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Clause class which contains the tear-off class"

	Partial Public Class JoinClause


		''' <summary>
		''' Wraps one JoinParameter. Every condition made through this clause, its TearOff or
		''' AddJoinCondition goes into that parameter's JoinConditions, so all three routes share
		''' one dictionary keyed by column string.
		''' </summary>
		Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
			' Stored as given. A Nothing parameter is not rejected here; it raises a
			' NullReferenceException on first use by a condition, result column or clear call.
			Me._joinparameter = JParameter
		End Sub

#Region "TearOff's class"


		<System.Runtime.InteropServices.ComVisible(False)> _
		Partial Public Class TearOffJoinParameter


			''' <summary>
			''' Builds one JoinCondition per Contratos column on demand. Each getter is idempotent:
			''' the first read creates an Equal condition for table "Contratos" and registers it,
			''' and later reads return that same object. Reading a property twice never adds a
			''' second condition for the column.
			''' </summary>
			Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
				' No check for Nothing is made here. A Nothing clause only fails when a getter
				' first reads JoinConditions, with a NullReferenceException raised inside that
				' getter.
				Me._clause = clause
			End Sub

		#Region "JoinConditions"

			''' <summary>
			''' On an empty dictionary, the first read finds no "Empresa_cont" key, then builds,
			''' registers and returns a new condition. A second read takes the ContainsKey branch
			''' and returns what is stored under that key.
			''' </summary>
			Public ReadOnly Property Empresa_cont() As Talledex.UAU.DAL.JoinCondition
				Get
					' The key literal appears three times in each getter: the lookup, the fetch
					' and the constructor's name argument. All three must stay identical.
					' Otherwise each read misses the stored entry and creates another condition.
					If Me._clause.JoinConditions.ContainsKey("Empresa_cont") Then
						' Whatever sits under the key is returned, including a condition
						' registered earlier through JoinClause.AddJoinCondition with no source
						' clause, because that route derives the same bare column name from the
						' parameter.
						Return Me._clause.JoinConditions("Empresa_cont")
					Else
						' The operand is fixed at Equal and the table at "Contratos". Every getter
						' below follows this same pattern with its own column key.
						Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Empresa_cont", Talledex.UAU.Repositorio._Contratos.Parameters.Empresa_cont, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Contratos")
						' Registered before returning, so the next read of this property finds it.
						' So does an AddJoinCondition call whose derived key is the same string.
						Me._clause.AddJoinCondition(where)
						' The local is returned rather than read back from the dictionary, which
						' saves a second lookup on the first read.
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' Same pattern as Empresa_cont; only the key literal and the Parameters member differ,
			''' and the two must name the same column or the condition's name and its parameter will
			''' not match.
			''' </summary>
			Public ReadOnly Property Cod_cont() As Talledex.UAU.DAL.JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Cod_cont") Then
						Return Me._clause.JoinConditions("Cod_cont")
					Else
						Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Cod_cont", Talledex.UAU.Repositorio._Contratos.Parameters.Cod_cont, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Contratos")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Obra_cont() As Talledex.UAU.DAL.JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Obra_cont") Then
						Return Me._clause.JoinConditions("Obra_cont")
					Else
						' The empty third argument, the False flag and the Nothing sixth argument
						' are the same in every getter; only the key and the Parameters member
						' change from one getter to the next.
						Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Obra_cont", Talledex.UAU.Repositorio._Contratos.Parameters.Obra_cont, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Contratos")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' CodPes_cont and Cod_cont are separate keys, so reading both adds two conditions, one
			''' per column.
			''' </summary>
			Public ReadOnly Property CodPes_cont() As Talledex.UAU.DAL.JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("CodPes_cont") Then
						Return Me._clause.JoinConditions("CodPes_cont")
					Else
						Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CodPes_cont", Talledex.UAU.Repositorio._Contratos.Parameters.CodPes_cont, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Contratos")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Objeto_cont() As Talledex.UAU.DAL.JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Objeto_cont") Then
						Return Me._clause.JoinConditions("Objeto_cont")
					Else
						Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Objeto_cont", Talledex.UAU.Repositorio._Contratos.Parameters.Objeto_cont, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Contratos")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' Date columns are also fixed at Equal here. A condition on this column with another
			''' comparison has to come from JoinClause.AddJoinCondition, and only while no entry for
			''' this key exists yet.
			''' </summary>
			Public ReadOnly Property DtCriacao_cont() As Talledex.UAU.DAL.JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("DtCriacao_cont") Then
						Return Me._clause.JoinConditions("DtCriacao_cont")
					Else
						Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("DtCriacao_cont", Talledex.UAU.Repositorio._Contratos.Parameters.DtCriacao_cont, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Contratos")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property DtInicio_cont() As Talledex.UAU.DAL.JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("DtInicio_cont") Then
						Return Me._clause.JoinConditions("DtInicio_cont")
					Else
						Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("DtInicio_cont", Talledex.UAU.Repositorio._Contratos.Parameters.DtInicio_cont, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Contratos")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' DtInicio_cont and DtFim_cont each get their own key, so a condition on both the
			''' start and the end date gives two separate entries in the dictionary.
			''' </summary>
			Public ReadOnly Property DtFim_cont() As Talledex.UAU.DAL.JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("DtFim_cont") Then
						Return Me._clause.JoinConditions("DtFim_cont")
					Else
						Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("DtFim_cont", Talledex.UAU.Repositorio._Contratos.Parameters.DtFim_cont, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Contratos")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Quem_cont() As Talledex.UAU.DAL.JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Quem_cont") Then
						Return Me._clause.JoinConditions("Quem_cont")
					Else
						Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Quem_cont", Talledex.UAU.Repositorio._Contratos.Parameters.Quem_cont, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Contratos")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' Situacao_cont and Status_cont are distinct keys and distinct parameters; reading one
			''' never returns or replaces the other's condition.
			''' </summary>
			Public ReadOnly Property Situacao_cont() As Talledex.UAU.DAL.JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Situacao_cont") Then
						Return Me._clause.JoinConditions("Situacao_cont")
					Else
						Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Situacao_cont", Talledex.UAU.Repositorio._Contratos.Parameters.Situacao_cont, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Contratos")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' Keys mirror the property names exactly, including the mixed "_cont"/"_Cont" casing.
			''' "Tipo_Cont" and "TipoCont_cont" are different keys.
			''' </summary>
			Public ReadOnly Property Tipo_Cont() As Talledex.UAU.DAL.JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Tipo_Cont") Then
						Return Me._clause.JoinConditions("Tipo_Cont")
					Else
						Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Tipo_Cont", Talledex.UAU.Repositorio._Contratos.Parameters.Tipo_Cont, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Contratos")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Estagio_Cont() As Talledex.UAU.DAL.JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Estagio_Cont") Then
						Return Me._clause.JoinConditions("Estagio_Cont")
					Else
						Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Estagio_Cont", Talledex.UAU.Repositorio._Contratos.Parameters.Estagio_Cont, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Contratos")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Obs_cont() As Talledex.UAU.DAL.JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Obs_cont") Then
						Return Me._clause.JoinConditions("Obs_cont")
					Else
						Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Obs_cont", Talledex.UAU.Repositorio._Contratos.Parameters.Obs_cont, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Contratos")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Status_cont() As Talledex.UAU.DAL.JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Status_cont") Then
						Return Me._clause.JoinConditions("Status_cont")
					Else
						Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Status_cont", Talledex.UAU.Repositorio._Contratos.Parameters.Status_cont, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Contratos")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property CondPag_cont() As Talledex.UAU.DAL.JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("CondPag_cont") Then
						Return Me._clause.JoinConditions("CondPag_cont")
					Else
						Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CondPag_cont", Talledex.UAU.Repositorio._Contratos.Parameters.CondPag_cont, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Contratos")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' EndPag_cont and TipoEndPag_cont are separate keys, though one name contains the
			''' other; ContainsKey compares whole strings, so neither lookup finds the other's
			''' entry.
			''' </summary>
			Public ReadOnly Property EndPag_cont() As Talledex.UAU.DAL.JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("EndPag_cont") Then
						Return Me._clause.JoinConditions("EndPag_cont")
					Else
						Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("EndPag_cont", Talledex.UAU.Repositorio._Contratos.Parameters.EndPag_cont, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Contratos")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property CondEnt_cont() As Talledex.UAU.DAL.JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("CondEnt_cont") Then
						Return Me._clause.JoinConditions("CondEnt_cont")
					Else
						Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CondEnt_cont", Talledex.UAU.Repositorio._Contratos.Parameters.CondEnt_cont, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Contratos")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property TipoPgto_cont() As Talledex.UAU.DAL.JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("TipoPgto_cont") Then
						Return Me._clause.JoinConditions("TipoPgto_cont")
					Else
						Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("TipoPgto_cont", Talledex.UAU.Repositorio._Contratos.Parameters.TipoPgto_cont, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Contratos")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property TipoEndPag_cont() As Talledex.UAU.DAL.JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("TipoEndPag_cont") Then
						Return Me._clause.JoinConditions("TipoEndPag_cont")
					Else
						Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("TipoEndPag_cont", Talledex.UAU.Repositorio._Contratos.Parameters.TipoEndPag_cont, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Contratos")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' The capital "C" in "Anexos_Cont" is part of the key, and the lookup, the fetch and
			''' the constructor's name argument all use that exact spelling.
			''' </summary>
			Public ReadOnly Property Anexos_Cont() As Talledex.UAU.DAL.JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Anexos_Cont") Then
						Return Me._clause.JoinConditions("Anexos_Cont")
					Else
						Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Anexos_Cont", Talledex.UAU.Repositorio._Contratos.Parameters.Anexos_Cont, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Contratos")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Controle_cont() As Talledex.UAU.DAL.JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Controle_cont") Then
						Return Me._clause.JoinConditions("Controle_cont")
					Else
						Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Controle_cont", Talledex.UAU.Repositorio._Contratos.Parameters.Controle_cont, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Contratos")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property TipoCont_cont() As Talledex.UAU.DAL.JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("TipoCont_cont") Then
						Return Me._clause.JoinConditions("TipoCont_cont")
					Else
						Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("TipoCont_cont", Talledex.UAU.Repositorio._Contratos.Parameters.TipoCont_cont, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Contratos")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property EmpPaga_cont() As Talledex.UAU.DAL.JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("EmpPaga_cont") Then
						Return Me._clause.JoinConditions("EmpPaga_cont")
					Else
						Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("EmpPaga_cont", Talledex.UAU.Repositorio._Contratos.Parameters.EmpPaga_cont, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Contratos")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property EmpFatura_cont() As Talledex.UAU.DAL.JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("EmpFatura_cont") Then
						Return Me._clause.JoinConditions("EmpFatura_cont")
					Else
						Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("EmpFatura_cont", Talledex.UAU.Repositorio._Contratos.Parameters.EmpFatura_cont, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Contratos")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property TipoServMat_Cont() As Talledex.UAU.DAL.JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("TipoServMat_Cont") Then
						Return Me._clause.JoinConditions("TipoServMat_Cont")
					Else
						Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("TipoServMat_Cont", Talledex.UAU.Repositorio._Contratos.Parameters.TipoServMat_Cont, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Contratos")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property CasaDecQtde_Cont() As Talledex.UAU.DAL.JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("CasaDecQtde_Cont") Then
						Return Me._clause.JoinConditions("CasaDecQtde_Cont")
					Else
						Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CasaDecQtde_Cont", Talledex.UAU.Repositorio._Contratos.Parameters.CasaDecQtde_Cont, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Contratos")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property CasaDecPreco_Cont() As Talledex.UAU.DAL.JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("CasaDecPreco_Cont") Then
						Return Me._clause.JoinConditions("CasaDecPreco_Cont")
					Else
						Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CasaDecPreco_Cont", Talledex.UAU.Repositorio._Contratos.Parameters.CasaDecPreco_Cont, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Contratos")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' Last getter in this region. Adding a column means a getter here with its own key and
			''' Parameters member, plus a matching cached property and a reset line in JoinClause.
			''' </summary>
			Public ReadOnly Property MotivoAlter_cont() As Talledex.UAU.DAL.JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("MotivoAlter_cont") Then
						Return Me._clause.JoinConditions("MotivoAlter_cont")
					Else
						Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("MotivoAlter_cont", Talledex.UAU.Repositorio._Contratos.Parameters.MotivoAlter_cont, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Contratos")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

		#End Region

			''' <summary>
			''' Shared with the owning JoinClause. The tear-off keeps no state beyond this
			''' reference, so anything it adds is visible through the clause's dictionary.
			''' </summary>
			Private _clause as Talledex.UAU.DAL.JoinParameter
		End Class

#End Region 

		''' <summary>
		''' Created on first read and kept for the life of the clause. It is always bound to the
		''' JoinParameter passed to the JoinClause constructor.
		''' </summary>
		Public ReadOnly Property TearOff As Talledex.UAU.Repositorio._Contratos.JoinClause.TearOffJoinParameter
			Get
				' Every cached column property on JoinClause reaches its condition through here,
				' so the tear-off exists from the first column access onward.
				if _tearOff Is Nothing Then
					' Passes the clause's own JoinParameter, which is why the TearOff getters and
					' AddJoinCondition add to one dictionary.
					_tearOff = new Talledex.UAU.Repositorio._Contratos.JoinClause.TearOffJoinParameter(_joinparameter)
				End If

				' Later reads return the same instance, and since the tear-off holds only the
				' parameter reference, reusing it changes nothing about which conditions exist.
				return _tearOff
			End Get
		End Property

		''' <summary>
		''' The name is passed through unchanged. Unlike AddJoinCondition, no "@" is stripped and no
		''' alias or brackets are added here.
		''' </summary>
		Public Sub AddResultColumn(ColumnName As String)
			' Nothing is checked here, so an empty or Nothing name goes on to the JoinParameter as
			' it came in.
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' Removes result columns only; join conditions already registered stay in place.
		''' </summary>
		Public Sub ClearResultColumn()
			' Because conditions stay registered, the clause can keep its join and get a new
			' column list by clearing and then adding result columns again.
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the shared dictionary and sets the _J fields back to Nothing, so a property
		''' already read goes through TearOff again and registers a new condition.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' The dictionary is emptied first and the caches after it. The tear-off object itself
			' is kept, as it holds no per-column state, so later getter calls rebuild conditions
			' through the same tear-off.
			_joinparameter.JoinConditions.Clear()
			' Every per-column cache must be reset here. A field left set would keep returning a
			' condition that is no longer in the dictionary.
			_Empresa_cont_J = Nothing
			_Cod_cont_J = Nothing
			_Obra_cont_J = Nothing
			_CodPes_cont_J = Nothing
			_Objeto_cont_J = Nothing
			_DtCriacao_cont_J = Nothing
			_DtInicio_cont_J = Nothing
			_DtFim_cont_J = Nothing
			_Quem_cont_J = Nothing
			_Situacao_cont_J = Nothing
			_Tipo_Cont_J = Nothing
			_Estagio_Cont_J = Nothing
			_Obs_cont_J = Nothing
			_Status_cont_J = Nothing
			_CondPag_cont_J = Nothing
			_EndPag_cont_J = Nothing
			_CondEnt_cont_J = Nothing
			_TipoPgto_cont_J = Nothing
			_TipoEndPag_cont_J = Nothing
			_Anexos_Cont_J = Nothing
			_Controle_cont_J = Nothing
			_TipoCont_cont_J = Nothing
			_EmpPaga_cont_J = Nothing
			_EmpFatura_cont_J = Nothing
			_TipoServMat_Cont_J = Nothing
			_CasaDecQtde_Cont_J = Nothing
			_CasaDecPreco_Cont_J = Nothing
			_MotivoAlter_cont_J = Nothing
			_CarenciaBloqueioPrazo_cont_J = Nothing
			_Banco_cont_J = Nothing
			_Conta_cont_J = Nothing
			_CategMovFin_cont_J = Nothing
			_ContratoAtual_cont_J = Nothing
			_AdiantParcial_cont_J = Nothing
			_NaoControlarEstAdiant_cont_J = Nothing
			_TipoValorLimiteAdiant_cont_J = Nothing
			' Final reset. The thirty-seven fields here match the thirty-seven cached properties
			' below one for one by name.
			_ValorLimiteAdiant_cont_J = Nothing
		End Sub

		''' <summary>
		''' Returns the condition for a column, creating it only when the derived key is not yet
		''' present. An existing condition is returned as it is.
		''' </summary>
		Public Function AddJoinCondition(FromJoinClause As Talledex.UAU.Repositorio._Contratos.JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As Talledex.UAU.DAL.WhereParameter.Operand = DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition

			' Both branches of the lookup below assign this before the Return, so it is never
			' returned unset.
			Dim where As Talledex.UAU.DAL.JoinCondition
			' The form of this key decides whether this call meets a condition made by a TearOff
			' getter or keeps a separate one.
			Dim column As String

			' With no source clause the key is the bare parameter name. For example, "@Obra_cont"
			' becomes "Obra_cont", the same form the TearOff getters use, so both routes can yield
			' the same condition. With a source clause whose JoinedAlias is "c2", the key becomes
			' "[c2].[Obra_cont]".
			If FromJoinClause Is Nothing Then
				' Replace removes every "@" in the name, not only a leading one. A Nothing
				' ColumnParameter raises a NullReferenceException in either branch.
				column = ColumnParameter.Name.Replace("@", "")
			Else
				' Reading _joinparameter of another JoinClause instance is allowed because Private
				' access in Visual Basic is per class, not per instance.
				column = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			' The lookup uses the key exactly as built. A bracketed key such as "[c2].[Obra_cont]"
			' never matches the bare "Obra_cont" from a TearOff getter, so one column can have two
			' entries, one per form.
			If _joinparameter.JoinConditions.ContainsKey(column) Then
				' An existing entry wins even when the Operand argument differs. For example, once
				' the Equal condition under "DtInicio_cont" exists, a call here with a parameter
				' named "@DtInicio_cont" and another operand still returns that Equal condition.
				where = _joinparameter.JoinConditions(column)
			Else
				' Unlike the TearOff getters, the table argument here is Nothing. The column key
				' alone identifies the condition in the dictionary.
				where = New Talledex.UAU.DAL.JoinCondition(column, ColumnParameter, "", Operand, False, Nothing, Nothing)
				' The condition's name is the same column string used for the lookup, which is
				' what lets a later call with the same parameter and source clause take the branch
				' above.
				_joinparameter.AddJoinCondition(where)
			End If

			' The caller gets a condition either way and cannot tell from the result whether it
			' was just created.
			Return where
		End Function

		''' <summary>
		''' Caches the TearOff result in its own field. After the first read, this property no
		''' longer consults the dictionary. The field stays Nothing until then, and nothing in this
		''' class sets it back to Nothing.
		''' </summary>
		Public ReadOnly Property Empresa_cont() As Talledex.UAU.DAL.JoinCondition
			Get
				' Because of this cache, removing "Empresa_cont" from the dictionary by any route
				' other than ClearJoinConditions leaves this property still returning the removed
				' condition.
				If Me._Empresa_cont_J Is Nothing Then
					' Going through the TearOff property rather than the _tearOff field makes sure
					' the tear-off exists before its getter runs.
					Me._Empresa_cont_J = Me.TearOff.Empresa_cont
				End If

				Return Me._Empresa_cont_J

			End Get
 		End Property

		''' <summary>
		''' Same cache-then-tear-off pattern. The _J field named here must be the one reset in
		''' ClearJoinConditions, or a clear would leave this cache pointing at a condition no longer
		''' in the dictionary.
		''' </summary>
		Public ReadOnly Property Cod_cont() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._Cod_cont_J Is Nothing Then
					Me._Cod_cont_J = Me.TearOff.Cod_cont
				End If

				Return Me._Cod_cont_J

			End Get
 		End Property

		Public ReadOnly Property Obra_cont() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._Obra_cont_J Is Nothing Then
					Me._Obra_cont_J = Me.TearOff.Obra_cont
				End If

				Return Me._Obra_cont_J

			End Get
 		End Property

		Public ReadOnly Property CodPes_cont() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._CodPes_cont_J Is Nothing Then
					Me._CodPes_cont_J = Me.TearOff.CodPes_cont
				End If

				Return Me._CodPes_cont_J

			End Get
 		End Property

		Public ReadOnly Property Objeto_cont() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._Objeto_cont_J Is Nothing Then
					Me._Objeto_cont_J = Me.TearOff.Objeto_cont
				End If

				Return Me._Objeto_cont_J

			End Get
 		End Property

		Public ReadOnly Property DtCriacao_cont() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._DtCriacao_cont_J Is Nothing Then
					Me._DtCriacao_cont_J = Me.TearOff.DtCriacao_cont
				End If

				Return Me._DtCriacao_cont_J

			End Get
 		End Property

		''' <summary>
		''' The condition returned here uses Equal whenever the tear-off created it, and once cached
		''' it stays so until ClearJoinConditions runs, even if the dictionary entry changes.
		''' </summary>
		Public ReadOnly Property DtInicio_cont() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._DtInicio_cont_J Is Nothing Then
					Me._DtInicio_cont_J = Me.TearOff.DtInicio_cont
				End If

				Return Me._DtInicio_cont_J

			End Get
 		End Property

		Public ReadOnly Property DtFim_cont() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._DtFim_cont_J Is Nothing Then
					Me._DtFim_cont_J = Me.TearOff.DtFim_cont
				End If

				Return Me._DtFim_cont_J

			End Get
 		End Property

		Public ReadOnly Property Quem_cont() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._Quem_cont_J Is Nothing Then
					Me._Quem_cont_J = Me.TearOff.Quem_cont
				End If

				Return Me._Quem_cont_J

			End Get
 		End Property

		Public ReadOnly Property Situacao_cont() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._Situacao_cont_J Is Nothing Then
					Me._Situacao_cont_J = Me.TearOff.Situacao_cont
				End If

				Return Me._Situacao_cont_J

			End Get
 		End Property

		''' <summary>
		''' Reads TearOff.Tipo_Cont, not TearOff.TipoCont_cont. The two look alike but use separate
		''' keys, caches and parameters.
		''' </summary>
		Public ReadOnly Property Tipo_Cont() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._Tipo_Cont_J Is Nothing Then
					Me._Tipo_Cont_J = Me.TearOff.Tipo_Cont
				End If

				Return Me._Tipo_Cont_J

			End Get
 		End Property

		Public ReadOnly Property Estagio_Cont() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._Estagio_Cont_J Is Nothing Then
					Me._Estagio_Cont_J = Me.TearOff.Estagio_Cont
				End If

				Return Me._Estagio_Cont_J

			End Get
 		End Property

		Public ReadOnly Property Obs_cont() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._Obs_cont_J Is Nothing Then
					Me._Obs_cont_J = Me.TearOff.Obs_cont
				End If

				Return Me._Obs_cont_J

			End Get
 		End Property

		Public ReadOnly Property Status_cont() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._Status_cont_J Is Nothing Then
					Me._Status_cont_J = Me.TearOff.Status_cont
				End If

				Return Me._Status_cont_J

			End Get
 		End Property

		''' <summary>
		''' Reading this property is enough to add a join condition on CondPag_cont, so a read made
		''' only to inspect it still changes the join.
		''' </summary>
		Public ReadOnly Property CondPag_cont() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._CondPag_cont_J Is Nothing Then
					Me._CondPag_cont_J = Me.TearOff.CondPag_cont
				End If

				Return Me._CondPag_cont_J

			End Get
 		End Property

		Public ReadOnly Property EndPag_cont() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._EndPag_cont_J Is Nothing Then
					Me._EndPag_cont_J = Me.TearOff.EndPag_cont
				End If

				Return Me._EndPag_cont_J

			End Get
 		End Property

		Public ReadOnly Property CondEnt_cont() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._CondEnt_cont_J Is Nothing Then
					Me._CondEnt_cont_J = Me.TearOff.CondEnt_cont
				End If

				Return Me._CondEnt_cont_J

			End Get
 		End Property

		Public ReadOnly Property TipoPgto_cont() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._TipoPgto_cont_J Is Nothing Then
					Me._TipoPgto_cont_J = Me.TearOff.TipoPgto_cont
				End If

				Return Me._TipoPgto_cont_J

			End Get
 		End Property

		''' <summary>
		''' Cached apart from EndPag_cont; reading one leaves the other's field at Nothing and adds
		''' no condition for it.
		''' </summary>
		Public ReadOnly Property TipoEndPag_cont() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._TipoEndPag_cont_J Is Nothing Then
					Me._TipoEndPag_cont_J = Me.TearOff.TipoEndPag_cont
				End If

				Return Me._TipoEndPag_cont_J

			End Get
 		End Property

		Public ReadOnly Property Anexos_Cont() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._Anexos_Cont_J Is Nothing Then
					Me._Anexos_Cont_J = Me.TearOff.Anexos_Cont
				End If

				Return Me._Anexos_Cont_J

			End Get
 		End Property

		Public ReadOnly Property Controle_cont() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._Controle_cont_J Is Nothing Then
					Me._Controle_cont_J = Me.TearOff.Controle_cont
				End If

				Return Me._Controle_cont_J

			End Get
 		End Property

		''' <summary>
		''' Distinct from Tipo_Cont above. Both can be read on the same clause and each adds its own
		''' condition.
		''' </summary>
		Public ReadOnly Property TipoCont_cont() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._TipoCont_cont_J Is Nothing Then
					Me._TipoCont_cont_J = Me.TearOff.TipoCont_cont
				End If

				Return Me._TipoCont_cont_J

			End Get
 		End Property

		Public ReadOnly Property EmpPaga_cont() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._EmpPaga_cont_J Is Nothing Then
					Me._EmpPaga_cont_J = Me.TearOff.EmpPaga_cont
				End If

				Return Me._EmpPaga_cont_J

			End Get
 		End Property

		Public ReadOnly Property EmpFatura_cont() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._EmpFatura_cont_J Is Nothing Then
					Me._EmpFatura_cont_J = Me.TearOff.EmpFatura_cont
				End If

				Return Me._EmpFatura_cont_J

			End Get
 		End Property

		Public ReadOnly Property TipoServMat_Cont() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._TipoServMat_Cont_J Is Nothing Then
					Me._TipoServMat_Cont_J = Me.TearOff.TipoServMat_Cont
				End If

				Return Me._TipoServMat_Cont_J

			End Get
 		End Property

		''' <summary>
		''' Each read returns a condition object, never a column value; no data from the column is
		''' read here.
		''' </summary>
		Public ReadOnly Property CasaDecQtde_Cont() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._CasaDecQtde_Cont_J Is Nothing Then
					Me._CasaDecQtde_Cont_J = Me.TearOff.CasaDecQtde_Cont
				End If

				Return Me._CasaDecQtde_Cont_J

			End Get
 		End Property

		Public ReadOnly Property CasaDecPreco_Cont() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._CasaDecPreco_Cont_J Is Nothing Then
					Me._CasaDecPreco_Cont_J = Me.TearOff.CasaDecPreco_Cont
				End If

				Return Me._CasaDecPreco_Cont_J

			End Get
 		End Property

		Public ReadOnly Property MotivoAlter_cont() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._MotivoAlter_cont_J Is Nothing Then
					Me._MotivoAlter_cont_J = Me.TearOff.MotivoAlter_cont
				End If

				Return Me._MotivoAlter_cont_J

			End Get
 		End Property

		''' <summary>
		''' From here on, each property calls the tear-off member of the same name. Renaming one
		''' side without the other stops the build rather than silently changing a key.
		''' </summary>
		Public ReadOnly Property CarenciaBloqueioPrazo_cont() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._CarenciaBloqueioPrazo_cont_J Is Nothing Then
					Me._CarenciaBloqueioPrazo_cont_J = Me.TearOff.CarenciaBloqueioPrazo_cont
				End If

				Return Me._CarenciaBloqueioPrazo_cont_J

			End Get
 		End Property

		Public ReadOnly Property Banco_cont() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._Banco_cont_J Is Nothing Then
					Me._Banco_cont_J = Me.TearOff.Banco_cont
				End If

				Return Me._Banco_cont_J

			End Get
 		End Property

		Public ReadOnly Property Conta_cont() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._Conta_cont_J Is Nothing Then
					Me._Conta_cont_J = Me.TearOff.Conta_cont
				End If

				Return Me._Conta_cont_J

			End Get
 		End Property

		''' <summary>
		''' Same pattern: the first read goes through TearOff, later reads return the field, and
		''' ClearJoinConditions sets the field back to Nothing.
		''' </summary>
		Public ReadOnly Property CategMovFin_cont() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._CategMovFin_cont_J Is Nothing Then
					Me._CategMovFin_cont_J = Me.TearOff.CategMovFin_cont
				End If

				Return Me._CategMovFin_cont_J

			End Get
 		End Property

		Public ReadOnly Property ContratoAtual_cont() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._ContratoAtual_cont_J Is Nothing Then
					Me._ContratoAtual_cont_J = Me.TearOff.ContratoAtual_cont
				End If

				Return Me._ContratoAtual_cont_J

			End Get
 		End Property

		Public ReadOnly Property AdiantParcial_cont() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._AdiantParcial_cont_J Is Nothing Then
					Me._AdiantParcial_cont_J = Me.TearOff.AdiantParcial_cont
				End If

				Return Me._AdiantParcial_cont_J

			End Get
 		End Property

		''' <summary>
		''' Like the others, the returned condition is shared with the dictionary entry, so the
		''' clause and any code holding this result see the same object.
		''' </summary>
		Public ReadOnly Property NaoControlarEstAdiant_cont() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._NaoControlarEstAdiant_cont_J Is Nothing Then
					Me._NaoControlarEstAdiant_cont_J = Me.TearOff.NaoControlarEstAdiant_cont
				End If

				Return Me._NaoControlarEstAdiant_cont_J

			End Get
 		End Property

		Public ReadOnly Property TipoValorLimiteAdiant_cont() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._TipoValorLimiteAdiant_cont_J Is Nothing Then
					Me._TipoValorLimiteAdiant_cont_J = Me.TearOff.TipoValorLimiteAdiant_cont
				End If

				Return Me._TipoValorLimiteAdiant_cont_J

			End Get
 		End Property

		''' <summary>
		''' Last per-column property. Its cache is the last field reset in ClearJoinConditions, and
		''' any new column needs both a property here and a matching reset there.
		''' </summary>
		Public ReadOnly Property ValorLimiteAdiant_cont() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._ValorLimiteAdiant_cont_J Is Nothing Then
					Me._ValorLimiteAdiant_cont_J = Me.TearOff.ValorLimiteAdiant_cont
				End If

				Return Me._ValorLimiteAdiant_cont_J

			End Get
 		End Property

		' Join Condition's Fields

	End Class

#End Region

End Class
