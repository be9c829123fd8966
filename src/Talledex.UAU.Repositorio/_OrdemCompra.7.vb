' Builds query pieces for purchase-order columns: one aggregate parameter that is registered on
' the owning entity's query, and a join clause that hands out one join condition per column. A
' JoinClause wraps a JoinParameter; its column properties first check a private field cache, then
' ask the lazily made TearOffJoinParameter. The tear-off gets or creates the condition in the
' JoinParameter's JoinConditions dictionary. AddJoinCondition writes to that same dictionary under
' a bare or alias-qualified key. ClearJoinConditions empties the dictionary and the field caches
' together, so the two stay consistent.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _OrdemCompra
	Inherits SqlClientEntity
		
	#Region "Where Clause"
	Partial Public Class AggregateClause
	
		#Region "Where Parameters"
		Partial Public Class TearOffAggregateParameter

			''' <summary>
			''' The literal "ObsConfForn_Ocp" and Parameters.ObsConfForn_Ocp name the same column.
			''' If the column is renamed, both must change together, or the aggregate parameter will
			''' pair a name with a parameter for a different column.
			''' </summary>
			Public ReadOnly Property ObsConfForn_Ocp() As AggregateParameter
				Get
					' A new AggregateParameter is built and added to the query on every read, with
					' no caching. Reading this property twice registers two aggregate parameters.
					Dim where As AggregateParameter = New AggregateParameter("ObsConfForn_Ocp", Parameters.ObsConfForn_Ocp)
					' Requires _clause and its entity's Query to be set before the first read. The
					' parameter is added to that query before being returned to the caller.
					Me._clause._entity.Query.AddAggregateParameter(where)
					' The caller gets back the same reference that was just handed to
					' AddAggregateParameter, not a separate copy made here.
					Return where
				End Get
			End Property

		End Class
		#End Region	
	
	End Class

	#End Region	

	#Region "Entity Join Class"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Partial Public Class JoinClause 		
		''' <summary>
		''' Each field stays Nothing until its property is first read, so untouched columns add no
		''' join condition.
		''' </summary>
		Private _Empresa_Ocp_J As JoinCondition = Nothing
		Private _Obra_Ocp_J As JoinCondition = Nothing
		Private _NumeroOC_Ocp_J As JoinCondition = Nothing
		Private _CodForn_Ocp_J As JoinCondition = Nothing
		Private _DataGer_Ocp_J As JoinCondition = Nothing
		Private _Usuario_Ocp_J As JoinCondition = Nothing
		Private _ObsPag_Ocp_J As JoinCondition = Nothing
		Private _EndPag_Ocp_J As JoinCondition = Nothing
		Private _ObsEntreg_Ocp_J As JoinCondition = Nothing
		Private _EndEntr_Ocp_J As JoinCondition = Nothing
		Private _Contato_Ocp_J As JoinCondition = Nothing
		Private _Tipo_Ocp_J As JoinCondition = Nothing
		Private _EmpPaga_Ocp_J As JoinCondition = Nothing
		Private _EmpFatura_Ocp_J As JoinCondition = Nothing
		Private _Desc_Ocp_J As JoinCondition = Nothing
		Private _TipoPgto_Ocp_J As JoinCondition = Nothing
		Private _TemFrete_Ocp_J As JoinCondition = Nothing
		Private _TipoEndPag_Ocp_J As JoinCondition = Nothing
		Private _TipoEndEntr_Ocp_J As JoinCondition = Nothing
		Private _NumCot_Ocp_J As JoinCondition = Nothing
		Private _Origem_Ocp_J As JoinCondition = Nothing
		Private _Obs_Ocp_J As JoinCondition = Nothing
		Private _TransfCusto_Ocp_J As JoinCondition = Nothing
		Private _Anexos_Ocp_J As JoinCondition = Nothing
		Private _CasaDecQtde_Ocp_J As JoinCondition = Nothing
		Private _CasaDecPreco_Ocp_J As JoinCondition = Nothing
		Private _NumAc_Ocp_J As JoinCondition = Nothing
		Private _StatusEnvio_Ocp_J As JoinCondition = Nothing
		Private _DataEnvioEmail_Ocp_J As JoinCondition = Nothing
		Private _EMailFornecedor_Ocp_J As JoinCondition = Nothing
		Private _QuemConfReceb_Ocp_J As JoinCondition = Nothing
		Private _DataConfReceb_Ocp_J As JoinCondition = Nothing
		Private _QtdeDiasEntreg_Ocp_J As JoinCondition = Nothing
		Private _StatusConfForn_Ocp_J As JoinCondition = Nothing
		''' <summary>
		''' This is the last of the per-column caches. Each field backs the outer property of the
		''' same column name, and each is listed again in ClearJoinConditions; a field added here
		''' must be added there too.
		''' </summary>
		Private _ObsConfForn_Ocp_J As JoinCondition = Nothing
				
		''' <summary>
		''' All join conditions and result columns of this clause are stored on JParameter. Passing
		''' the same JoinParameter to two JoinClause instances makes them share one set of
		''' conditions.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			' There is no check for Nothing here. A Nothing JParameter is stored as is and fails
			' later, when TearOff, AddJoinCondition or a result-column method first dereferences
			' it.
			_joinparameter = JParameter
		End Sub
		
		#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Partial Public class TearOffJoinParameter

			''' <summary>
			''' Keeps the JoinParameter whose JoinConditions dictionary the properties below read
			''' and fill.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				' The tear-off holds only this reference and no conditions of its own. Two
				' tear-offs built on one JoinParameter therefore return the same stored condition
				' for a given column.
				_clause = clause
			End Sub

			Public ReadOnly Property Empresa_Ocp() As JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					' Get-or-create keyed by the fixed column name. The dictionary belongs to the
					' JoinParameter, so every tear-off built on the same JoinParameter shares one
					' condition per column.
					If _clause.JoinConditions.ContainsKey("Empresa_Ocp") Then
						where = _clause.JoinConditions("Empresa_Ocp")
					else
						' Each column gets an Equal operand, an empty third argument and the
						' "OrdemCompra" table name. Only the first read's values are kept, because
						' later reads return the stored instance.
						where = New JoinCondition("Empresa_Ocp", Parameters.Empresa_Ocp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "OrdemCompra")
						' Registers the condition so the ContainsKey check above finds it on the
						' next read and no duplicate is added.
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' The get-or-create steps of Empresa_Ocp repeat for every column. Only the key literal
			''' and the Parameters member change from one property to the next.
			''' </summary>
			Public ReadOnly Property Obra_Ocp() As JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					' The literal is used three times: in ContainsKey, in the indexer and as the
					' new condition's first argument. A rename has to update all three, or every
					' read will build and add another condition.
					If _clause.JoinConditions.ContainsKey("Obra_Ocp") Then
						where = _clause.JoinConditions("Obra_Ocp")
					else
						' For example, on a fresh JoinParameter the first read finds no "Obra_Ocp"
						' key, so it builds an Equal condition and adds it. A second read, from
						' this tear-off or from another one on the same JoinParameter, returns
						' that same instance.
						where = New JoinCondition("Obra_Ocp", Parameters.Obra_Ocp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "OrdemCompra")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumeroOC_Ocp() As JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("NumeroOC_Ocp") Then
						where = _clause.JoinConditions("NumeroOC_Ocp")
					else
						' If AddJoinCondition was earlier called with no FromJoinClause for the
						' same parameter, it may already have stored a condition under
						' "NumeroOC_Ocp". This branch then returns that condition, with whatever
						' operand that call chose.
						where = New JoinCondition("NumeroOC_Ocp", Parameters.NumeroOC_Ocp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "OrdemCompra")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CodForn_Ocp() As JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("CodForn_Ocp") Then
						where = _clause.JoinConditions("CodForn_Ocp")
					else
						' The operand is fixed to Equal, as for every column in this tear-off.
						' Only AddJoinCondition lets a caller choose another operand.
						where = New JoinCondition("CodForn_Ocp", Parameters.CodForn_Ocp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "OrdemCompra")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DataGer_Ocp() As JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("DataGer_Ocp") Then
						where = _clause.JoinConditions("DataGer_Ocp")
					else
						' A date column also gets Equal. To compare it with another operand under
						' its own key, use AddJoinCondition with a FromJoinClause alias. The bare
						' key would return the condition stored here.
						where = New JoinCondition("DataGer_Ocp", Parameters.DataGer_Ocp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "OrdemCompra")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Usuario_Ocp() As JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("Usuario_Ocp") Then
						where = _clause.JoinConditions("Usuario_Ocp")
					else
						where = New JoinCondition("Usuario_Ocp", Parameters.Usuario_Ocp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "OrdemCompra")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ObsPag_Ocp() As JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("ObsPag_Ocp") Then
						where = _clause.JoinConditions("ObsPag_Ocp")
					else
						where = New JoinCondition("ObsPag_Ocp", Parameters.ObsPag_Ocp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "OrdemCompra")
						' Once added, the condition stays in JoinConditions until the dictionary
						' is cleared, through ClearJoinConditions or directly.
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property EndPag_Ocp() As JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("EndPag_Ocp") Then
						where = _clause.JoinConditions("EndPag_Ocp")
					else
						where = New JoinCondition("EndPag_Ocp", Parameters.EndPag_Ocp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "OrdemCompra")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ObsEntreg_Ocp() As JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("ObsEntreg_Ocp") Then
						where = _clause.JoinConditions("ObsEntreg_Ocp")
					else
						where = New JoinCondition("ObsEntreg_Ocp", Parameters.ObsEntreg_Ocp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "OrdemCompra")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property EndEntr_Ocp() As JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("EndEntr_Ocp") Then
						where = _clause.JoinConditions("EndEntr_Ocp")
					else
						where = New JoinCondition("EndEntr_Ocp", Parameters.EndEntr_Ocp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "OrdemCompra")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Contato_Ocp() As JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("Contato_Ocp") Then
						where = _clause.JoinConditions("Contato_Ocp")
					else
						where = New JoinCondition("Contato_Ocp", Parameters.Contato_Ocp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "OrdemCompra")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_Ocp() As JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("Tipo_Ocp") Then
						where = _clause.JoinConditions("Tipo_Ocp")
					else
						' The fifth and sixth constructor arguments, False and Nothing, are the
						' same for every column here and in AddJoinCondition.
						where = New JoinCondition("Tipo_Ocp", Parameters.Tipo_Ocp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "OrdemCompra")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpPaga_Ocp() As JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("EmpPaga_Ocp") Then
						where = _clause.JoinConditions("EmpPaga_Ocp")
					else
						where = New JoinCondition("EmpPaga_Ocp", Parameters.EmpPaga_Ocp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "OrdemCompra")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpFatura_Ocp() As JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("EmpFatura_Ocp") Then
						where = _clause.JoinConditions("EmpFatura_Ocp")
					else
						where = New JoinCondition("EmpFatura_Ocp", Parameters.EmpFatura_Ocp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "OrdemCompra")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Desc_Ocp() As JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("Desc_Ocp") Then
						where = _clause.JoinConditions("Desc_Ocp")
					else
						where = New JoinCondition("Desc_Ocp", Parameters.Desc_Ocp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "OrdemCompra")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoPgto_Ocp() As JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("TipoPgto_Ocp") Then
						where = _clause.JoinConditions("TipoPgto_Ocp")
					else
						' The last argument, the table name "OrdemCompra", is what sets these
						' conditions apart from those made by AddJoinCondition, which passes
						' Nothing there.
						where = New JoinCondition("TipoPgto_Ocp", Parameters.TipoPgto_Ocp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "OrdemCompra")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property TemFrete_Ocp() As JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("TemFrete_Ocp") Then
						where = _clause.JoinConditions("TemFrete_Ocp")
					else
						where = New JoinCondition("TemFrete_Ocp", Parameters.TemFrete_Ocp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "OrdemCompra")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoEndPag_Ocp() As JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("TipoEndPag_Ocp") Then
						where = _clause.JoinConditions("TipoEndPag_Ocp")
					else
						where = New JoinCondition("TipoEndPag_Ocp", Parameters.TipoEndPag_Ocp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "OrdemCompra")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoEndEntr_Ocp() As JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("TipoEndEntr_Ocp") Then
						where = _clause.JoinConditions("TipoEndEntr_Ocp")
					else
						where = New JoinCondition("TipoEndEntr_Ocp", Parameters.TipoEndEntr_Ocp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "OrdemCompra")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCot_Ocp() As JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("NumCot_Ocp") Then
						where = _clause.JoinConditions("NumCot_Ocp")
					else
						' Nothing in this class removes a single entry from JoinConditions. The
						' only removal shown is clearing the whole dictionary in
						' ClearJoinConditions.
						where = New JoinCondition("NumCot_Ocp", Parameters.NumCot_Ocp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "OrdemCompra")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' The JoinParameter that owns the shared JoinConditions dictionary.
			''' </summary>
			Private _clause as JoinParameter
		End Class
		#End Region	

				
        ''' <summary>
        ''' Created lazily, once per JoinClause, and bound to the JoinParameter given to the
        ''' constructor. Every column property below goes through this single instance.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                ' The tear-off is created at most once per JoinClause and is passed the
                ' constructor's JoinParameter. Because of that, tear-off conditions and those from
                ' AddJoinCondition land in the same dictionary.
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                ' After ClearJoinConditions the same tear-off is returned; its JoinParameter
                ' reference is still valid and now points at an empty dictionary.
                Return _tearOff
            End Get
        End Property

       	''' <summary>
       	''' Stays Nothing until TearOff is first read.
       	''' </summary>
       	Private _tearOff As TearOffJoinParameter
        ''' <summary>
        ''' This is assigned only in the constructor. Every other member reads it, and
        ''' AddJoinCondition also reads it from a different JoinClause to get that clause's
        ''' JoinedAlias.
        ''' </summary>
        Private _joinparameter As JoinParameter

        ''' <summary>
        ''' Forwards to the JoinParameter, which holds the list of columns returned from the joined
        ''' table. Column names pass through unchanged.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As string)
            ' No trimming, bracketing or duplicate check is done here; ColumnName goes to the
            ' JoinParameter exactly as given.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

       	''' <summary>
       	''' Empties the joined-table result columns on the JoinParameter and leaves join conditions
       	''' untouched.
       	''' </summary>
       	Public sub ClearResultColumn()
            ' Join conditions are not touched, so after this call the joins still apply but no
            ' joined-table result columns remain listed.
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End sub

		''' <summary>
		''' Clears the shared JoinConditions dictionary and sets the cached _*_J fields back to
		''' Nothing; the tear-off keeps its reference. Afterwards the outer properties register
		''' new conditions in JoinConditions on their next read.
		''' </summary>
		Protected Sub ClearJoinConditions()
            ' The dictionary is cleared before the fields are reset. Both steps are needed: if a
            ' field were left set, its outer property would keep returning a condition that is no
            ' longer in JoinConditions.
            Me._joinparameter.JoinConditions.Clear()
            ' Only this clause's fields are reset. Another JoinClause on the same JoinParameter
            ' still holds its cached conditions, even though the shared dictionary is now empty.
            Me._Empresa_Ocp_J = Nothing
            Me._Obra_Ocp_J = Nothing
            Me._NumeroOC_Ocp_J = Nothing
            Me._CodForn_Ocp_J = Nothing
            Me._DataGer_Ocp_J = Nothing
            Me._Usuario_Ocp_J = Nothing
            Me._ObsPag_Ocp_J = Nothing
            Me._EndPag_Ocp_J = Nothing
            Me._ObsEntreg_Ocp_J = Nothing
            Me._EndEntr_Ocp_J = Nothing
            Me._Contato_Ocp_J = Nothing
            Me._Tipo_Ocp_J = Nothing
            Me._EmpPaga_Ocp_J = Nothing
            Me._EmpFatura_Ocp_J = Nothing
            Me._Desc_Ocp_J = Nothing
            Me._TipoPgto_Ocp_J = Nothing
            Me._TemFrete_Ocp_J = Nothing
            Me._TipoEndPag_Ocp_J = Nothing
            Me._TipoEndEntr_Ocp_J = Nothing
            Me._NumCot_Ocp_J = Nothing
            Me._Origem_Ocp_J = Nothing
            Me._Obs_Ocp_J = Nothing
            Me._TransfCusto_Ocp_J = Nothing
            Me._Anexos_Ocp_J = Nothing
            Me._CasaDecQtde_Ocp_J = Nothing
            Me._CasaDecPreco_Ocp_J = Nothing
            Me._NumAc_Ocp_J = Nothing
            Me._StatusEnvio_Ocp_J = Nothing
            Me._DataEnvioEmail_Ocp_J = Nothing
            Me._EMailFornecedor_Ocp_J = Nothing
            Me._QuemConfReceb_Ocp_J = Nothing
            Me._DataConfReceb_Ocp_J = Nothing
            Me._QtdeDiasEntreg_Ocp_J = Nothing
            Me._StatusConfForn_Ocp_J = Nothing
            ' After the reset, the next read of any outer property goes back through TearOff and
            ' registers a fresh condition.
            Me._ObsConfForn_Ocp_J = Nothing
        End Sub

        ''' <summary>
        ''' Builds or reuses a condition keyed by the column name, qualified with the other clause's
        ''' alias when FromJoinClause is given. Unlike the column properties, this lets the caller
        ''' choose the operand and refer to a joined alias.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) as JoinCondition
            Dim joincond as JoinCondition

			' The key string is also passed as the condition's first argument, so the stored
			' condition carries the same text it is filed under.
			Dim column As String
            ' ColumnParameter is dereferenced on both branches, so passing Nothing for it raises a
            ' NullReferenceException before the dictionary is touched.
            If FromJoinClause Is Nothing Then
                ' Without a joined clause the key is the bare column name, the same form the
                ' tear-off properties use. An unaliased call can therefore return a condition they
                ' already created.
                column = ColumnParameter.Name.Replace("@","")
            Else
                ' The alias comes from the other clause's JoinParameter, so that clause must be
                ' constructed with its own join parameter before it is passed here.
                column = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
            End If
			
			' If the key already exists, the stored condition is returned unchanged and the
			' Operand passed in this call is ignored. To join the same column with a different
			' operand, use a different FromJoinClause alias.
			If _joinparameter.JoinConditions.ContainsKey(column) Then
				' For example, with FromJoinClause aliased "OC2" and a parameter named
				' "@Obra_Ocp", the key is "[OC2].[Obra_Ocp]". A second call with the same pair
				' returns the stored condition and ignores that call's Operand.
				joincond = _joinparameter.JoinConditions(column)
			Else
				' Unlike the tear-off properties, this passes Nothing as the last argument instead
				' of "OrdemCompra". The key built above becomes the condition's first argument.
				joincond = new JoinCondition(column, ColumnParameter, String.Empty, Operand, False, nothing, Nothing)
                ' Adding to the dictionary is what makes the next call with the same key take the
                ' ContainsKey branch instead of building a duplicate.
                _joinparameter.AddJoinCondition(joincond)
			End If
			
			' The returned condition is the one stored under the key, whether it was created by
			' this call or found from an earlier one.
			Return joincond            
        End Function

 		''' <summary>
 		''' Caches the tear-off's condition in a field on the first read. Later reads skip the
 		''' dictionary lookup and keep returning this same instance until ClearJoinConditions
 		''' resets the field, even if JoinConditions has since been changed in another way.
 		''' </summary>
 		Public ReadOnly Property Empresa_Ocp() As JoinCondition
			Get
				' Trace: the first read finds the field Nothing, reads TearOff (creating it if
				' needed), and the tear-off gets or creates the "Empresa_Ocp" condition. That
				' result is cached in the field, so the second read returns it directly.
				If _Empresa_Ocp_J Is Nothing Then
					_Empresa_Ocp_J = TearOff.Empresa_Ocp
				End If
				Return _Empresa_Ocp_J
			End Get
		End Property

 		''' <summary>
 		''' Same pattern as Empresa_Ocp. The field check, not the dictionary check, decides whether
 		''' the tear-off is consulted.
 		''' </summary>
 		Public ReadOnly Property Obra_Ocp() As JoinCondition
			Get
				If _Obra_Ocp_J Is Nothing Then
					_Obra_Ocp_J = TearOff.Obra_Ocp
				End If
				Return _Obra_Ocp_J
			End Get
		End Property

 		Public ReadOnly Property NumeroOC_Ocp() As JoinCondition
			Get
				If _NumeroOC_Ocp_J Is Nothing Then
					_NumeroOC_Ocp_J = TearOff.NumeroOC_Ocp
				End If
				Return _NumeroOC_Ocp_J
			End Get
		End Property

 		''' <summary>
 		''' Two JoinClause instances on one JoinParameter each cache their own field, but both
 		''' fields end up pointing at the single condition stored for "CodForn_Ocp".
 		''' </summary>
 		Public ReadOnly Property CodForn_Ocp() As JoinCondition
			Get
				If _CodForn_Ocp_J Is Nothing Then
					_CodForn_Ocp_J = TearOff.CodForn_Ocp
				End If
				Return _CodForn_Ocp_J
			End Get
		End Property

 		Public ReadOnly Property DataGer_Ocp() As JoinCondition
			Get
				If _DataGer_Ocp_J Is Nothing Then
					_DataGer_Ocp_J = TearOff.DataGer_Ocp
				End If
				Return _DataGer_Ocp_J
			End Get
		End Property

 		Public ReadOnly Property Usuario_Ocp() As JoinCondition
			Get
				If _Usuario_Ocp_J Is Nothing Then
					_Usuario_Ocp_J = TearOff.Usuario_Ocp
				End If
				Return _Usuario_Ocp_J
			End Get
		End Property

 		Public ReadOnly Property ObsPag_Ocp() As JoinCondition
			Get
				If _ObsPag_Ocp_J Is Nothing Then
					_ObsPag_Ocp_J = TearOff.ObsPag_Ocp
				End If
				Return _ObsPag_Ocp_J
			End Get
		End Property

 		Public ReadOnly Property EndPag_Ocp() As JoinCondition
			Get
				If _EndPag_Ocp_J Is Nothing Then
					_EndPag_Ocp_J = TearOff.EndPag_Ocp
				End If
				Return _EndPag_Ocp_J
			End Get
		End Property

 		Public ReadOnly Property ObsEntreg_Ocp() As JoinCondition
			Get
				If _ObsEntreg_Ocp_J Is Nothing Then
					_ObsEntreg_Ocp_J = TearOff.ObsEntreg_Ocp
				End If
				Return _ObsEntreg_Ocp_J
			End Get
		End Property

 		Public ReadOnly Property EndEntr_Ocp() As JoinCondition
			Get
				If _EndEntr_Ocp_J Is Nothing Then
					_EndEntr_Ocp_J = TearOff.EndEntr_Ocp
				End If
				Return _EndEntr_Ocp_J
			End Get
		End Property

 		''' <summary>
 		''' If JoinConditions was cleared directly on the JoinParameter rather than through
 		''' ClearJoinConditions, this still returns the old cached instance, which is no longer in
 		''' the dictionary.
 		''' </summary>
 		Public ReadOnly Property Contato_Ocp() As JoinCondition
			Get
				If _Contato_Ocp_J Is Nothing Then
					_Contato_Ocp_J = TearOff.Contato_Ocp
				End If
				Return _Contato_Ocp_J
			End Get
		End Property

 		Public ReadOnly Property Tipo_Ocp() As JoinCondition
			Get
				If _Tipo_Ocp_J Is Nothing Then
					_Tipo_Ocp_J = TearOff.Tipo_Ocp
				End If
				Return _Tipo_Ocp_J
			End Get
		End Property

 		Public ReadOnly Property EmpPaga_Ocp() As JoinCondition
			Get
				If _EmpPaga_Ocp_J Is Nothing Then
					_EmpPaga_Ocp_J = TearOff.EmpPaga_Ocp
				End If
				Return _EmpPaga_Ocp_J
			End Get
		End Property

 		Public ReadOnly Property EmpFatura_Ocp() As JoinCondition
			Get
				If _EmpFatura_Ocp_J Is Nothing Then
					_EmpFatura_Ocp_J = TearOff.EmpFatura_Ocp
				End If
				Return _EmpFatura_Ocp_J
			End Get
		End Property

 		Public ReadOnly Property Desc_Ocp() As JoinCondition
			Get
				If _Desc_Ocp_J Is Nothing Then
					_Desc_Ocp_J = TearOff.Desc_Ocp
				End If
				Return _Desc_Ocp_J
			End Get
		End Property

 		Public ReadOnly Property TipoPgto_Ocp() As JoinCondition
			Get
				If _TipoPgto_Ocp_J Is Nothing Then
					_TipoPgto_Ocp_J = TearOff.TipoPgto_Ocp
				End If
				Return _TipoPgto_Ocp_J
			End Get
		End Property

 		''' <summary>
 		''' Reading this property is enough to register the condition in JoinConditions; no separate
 		''' add call is needed.
 		''' </summary>
 		Public ReadOnly Property TemFrete_Ocp() As JoinCondition
			Get
				If _TemFrete_Ocp_J Is Nothing Then
					_TemFrete_Ocp_J = TearOff.TemFrete_Ocp
				End If
				Return _TemFrete_Ocp_J
			End Get
		End Property

 		Public ReadOnly Property TipoEndPag_Ocp() As JoinCondition
			Get
				If _TipoEndPag_Ocp_J Is Nothing Then
					_TipoEndPag_Ocp_J = TearOff.TipoEndPag_Ocp
				End If
				Return _TipoEndPag_Ocp_J
			End Get
		End Property

 		Public ReadOnly Property TipoEndEntr_Ocp() As JoinCondition
			Get
				If _TipoEndEntr_Ocp_J Is Nothing Then
					_TipoEndEntr_Ocp_J = TearOff.TipoEndEntr_Ocp
				End If
				Return _TipoEndEntr_Ocp_J
			End Get
		End Property

 		Public ReadOnly Property NumCot_Ocp() As JoinCondition
			Get
				If _NumCot_Ocp_J Is Nothing Then
					_NumCot_Ocp_J = TearOff.NumCot_Ocp
				End If
				Return _NumCot_Ocp_J
			End Get
		End Property

 		''' <summary>
 		''' The field is filled from the tear-off member of the same name and kept until
 		''' ClearJoinConditions sets it back to Nothing.
 		''' </summary>
 		Public ReadOnly Property Origem_Ocp() As JoinCondition
			Get
				If _Origem_Ocp_J Is Nothing Then
					_Origem_Ocp_J = TearOff.Origem_Ocp
				End If
				Return _Origem_Ocp_J
			End Get
		End Property

 		Public ReadOnly Property Obs_Ocp() As JoinCondition
			Get
				If _Obs_Ocp_J Is Nothing Then
					_Obs_Ocp_J = TearOff.Obs_Ocp
				End If
				Return _Obs_Ocp_J
			End Get
		End Property

 		Public ReadOnly Property TransfCusto_Ocp() As JoinCondition
			Get
				If _TransfCusto_Ocp_J Is Nothing Then
					_TransfCusto_Ocp_J = TearOff.TransfCusto_Ocp
				End If
				Return _TransfCusto_Ocp_J
			End Get
		End Property

 		Public ReadOnly Property Anexos_Ocp() As JoinCondition
			Get
				If _Anexos_Ocp_J Is Nothing Then
					_Anexos_Ocp_J = TearOff.Anexos_Ocp
				End If
				Return _Anexos_Ocp_J
			End Get
		End Property

 		Public ReadOnly Property CasaDecQtde_Ocp() As JoinCondition
			Get
				If _CasaDecQtde_Ocp_J Is Nothing Then
					_CasaDecQtde_Ocp_J = TearOff.CasaDecQtde_Ocp
				End If
				Return _CasaDecQtde_Ocp_J
			End Get
		End Property

 		Public ReadOnly Property CasaDecPreco_Ocp() As JoinCondition
			Get
				If _CasaDecPreco_Ocp_J Is Nothing Then
					_CasaDecPreco_Ocp_J = TearOff.CasaDecPreco_Ocp
				End If
				Return _CasaDecPreco_Ocp_J
			End Get
		End Property

 		Public ReadOnly Property NumAc_Ocp() As JoinCondition
			Get
				If _NumAc_Ocp_J Is Nothing Then
					_NumAc_Ocp_J = TearOff.NumAc_Ocp
				End If
				Return _NumAc_Ocp_J
			End Get
		End Property

 		''' <summary>
 		''' The result is Nothing only if the tear-off returns Nothing. In that case the field stays
 		''' Nothing and the tear-off is asked again on the next read.
 		''' </summary>
 		Public ReadOnly Property StatusEnvio_Ocp() As JoinCondition
			Get
				If _StatusEnvio_Ocp_J Is Nothing Then
					_StatusEnvio_Ocp_J = TearOff.StatusEnvio_Ocp
				End If
				Return _StatusEnvio_Ocp_J
			End Get
		End Property

 		Public ReadOnly Property DataEnvioEmail_Ocp() As JoinCondition
			Get
				If _DataEnvioEmail_Ocp_J Is Nothing Then
					_DataEnvioEmail_Ocp_J = TearOff.DataEnvioEmail_Ocp
				End If
				Return _DataEnvioEmail_Ocp_J
			End Get
		End Property

 		Public ReadOnly Property EMailFornecedor_Ocp() As JoinCondition
			Get
				If _EMailFornecedor_Ocp_J Is Nothing Then
					_EMailFornecedor_Ocp_J = TearOff.EMailFornecedor_Ocp
				End If
				Return _EMailFornecedor_Ocp_J
			End Get
		End Property

 		Public ReadOnly Property QuemConfReceb_Ocp() As JoinCondition
			Get
				If _QuemConfReceb_Ocp_J Is Nothing Then
					_QuemConfReceb_Ocp_J = TearOff.QuemConfReceb_Ocp
				End If
				Return _QuemConfReceb_Ocp_J
			End Get
		End Property

 		Public ReadOnly Property DataConfReceb_Ocp() As JoinCondition
			Get
				If _DataConfReceb_Ocp_J Is Nothing Then
					_DataConfReceb_Ocp_J = TearOff.DataConfReceb_Ocp
				End If
				Return _DataConfReceb_Ocp_J
			End Get
		End Property

 		Public ReadOnly Property QtdeDiasEntreg_Ocp() As JoinCondition
			Get
				If _QtdeDiasEntreg_Ocp_J Is Nothing Then
					_QtdeDiasEntreg_Ocp_J = TearOff.QtdeDiasEntreg_Ocp
				End If
				Return _QtdeDiasEntreg_Ocp_J
			End Get
		End Property

 		Public ReadOnly Property StatusConfForn_Ocp() As JoinCondition
			Get
				If _StatusConfForn_Ocp_J Is Nothing Then
					_StatusConfForn_Ocp_J = TearOff.StatusConfForn_Ocp
				End If
				Return _StatusConfForn_Ocp_J
			End Get
		End Property

 		''' <summary>
 		''' This is the last column property. A new column needs a field, an entry in
 		''' ClearJoinConditions, a tear-off member and a property like this one.
 		''' </summary>
 		Public ReadOnly Property ObsConfForn_Ocp() As JoinCondition
			Get
				If _ObsConfForn_Ocp_J Is Nothing Then
					_ObsConfForn_Ocp_J = TearOff.ObsConfForn_Ocp
				End If
				Return _ObsConfForn_Ocp_J
			End Get
		End Property



	End Class	

	#End Region	
	
End Class
