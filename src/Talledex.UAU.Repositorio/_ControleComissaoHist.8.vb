' Builds join conditions for the columns of the ControleComissaoHist table inside a query's join
' clause, creating each one only when it is first asked for. Each JoinClause property keeps its
' own cached field. On the first read it fills that field from the member of the same name on
' TearOff, and later reads return the cached object without going back to TearOff.
' TearOffJoinParameter wraps one JoinParameter and, for each column, looks up a condition by the
' column's name in that parameter's JoinConditions. Only when the name is absent does it build a
' new Equal condition from the column's Parameters entry and register it with AddJoinCondition. A
' condition already held under a column's name is therefore reused instead of rebuilt.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Exceptions


Partial Public MustInherit Class _ControleComissaoHist
	Inherits SqlClientEntity

#Region "Clause class"

		
		Partial Public Class JoinClause

			''' <summary>
			''' Caches the condition on first read. The first read takes it from
			''' TearOff.DataCancelou_ctrc and stores it in _DataCancelou_ctrc_J, so every later read
			''' on this JoinClause returns that same object. Every property in JoinClause repeats
			''' this pattern with its own field.
			''' </summary>
			Public ReadOnly Property DataCancelou_ctrc() As JoinCondition
				Get
					' The test is against Nothing rather than a separate flag. If TearOff yields
					' Nothing, the field stays empty and the next read asks TearOff again instead
					' of caching the empty result.
					If _DataCancelou_ctrc_J Is Nothing Then
						_DataCancelou_ctrc_J = TearOff.DataCancelou_ctrc
					End If
					' Once the field holds a value, this getter never reassigns it. The first
					' object obtained stays the answer for the life of this JoinClause instance.
					Return _DataCancelou_ctrc_J
				End Get
			End Property

			''' <summary>
			''' Same cache-on-first-read pattern. For example, reading Obs_ctrc twice calls
			''' TearOff.Obs_ctrc once and returns the identical object both times.
			''' </summary>
			Public ReadOnly Property Obs_ctrc() As JoinCondition
				Get
					If _Obs_ctrc_J Is Nothing Then
						_Obs_ctrc_J = TearOff.Obs_ctrc
					End If
					Return _Obs_ctrc_J
				End Get
			End Property

			''' <summary>
			''' Anexos_ctrc has its own field, so caching it does not touch any other column's
			''' cache. Reading Anexos_ctrc leaves _Obs_ctrc_J empty if Obs_ctrc has not been read.
			''' </summary>
			Public ReadOnly Property Anexos_ctrc() As JoinCondition
				Get
					If _Anexos_ctrc_J Is Nothing Then
						_Anexos_ctrc_J = TearOff.Anexos_ctrc
					End If
					Return _Anexos_ctrc_J
				End Get
			End Property

			''' <summary>
			''' EmpresaProc_ctrc and ObraProc_ctrc cache in separate fields. Reading both yields two
			''' independent conditions, one for each column, each fetched from TearOff once.
			''' </summary>
			Public ReadOnly Property EmpresaProc_ctrc() As JoinCondition
				Get
					If _EmpresaProc_ctrc_J Is Nothing Then
						_EmpresaProc_ctrc_J = TearOff.EmpresaProc_ctrc
					End If
					Return _EmpresaProc_ctrc_J
				End Get
			End Property

			Public ReadOnly Property ObraProc_ctrc() As JoinCondition
				Get
					If _ObraProc_ctrc_J Is Nothing Then
						_ObraProc_ctrc_J = TearOff.ObraProc_ctrc
					End If
					Return _ObraProc_ctrc_J
				End Get
			End Property

			''' <summary>
			''' Each getter pairs a property, a field named after it with a _J suffix, and the
			''' TearOff member of the same name, all written out by hand. When adding or renaming a
			''' column here, keep all three names in step, or the getter will cache the wrong
			''' column.
			''' </summary>
			Public ReadOnly Property DataAcrescimo_ctrc() As JoinCondition
				Get
					If _DataAcrescimo_ctrc_J Is Nothing Then
						_DataAcrescimo_ctrc_J = TearOff.DataAcrescimo_ctrc
					End If
					Return _DataAcrescimo_ctrc_J
				End Get
			End Property

			Public ReadOnly Property UsrAcrescimo_ctrc() As JoinCondition
				Get
					If _UsrAcrescimo_ctrc_J Is Nothing Then
						_UsrAcrescimo_ctrc_J = TearOff.UsrAcrescimo_ctrc
					End If
					Return _UsrAcrescimo_ctrc_J
				End Get
			End Property

			Public ReadOnly Property ValAcrescimo_ctrc() As JoinCondition
				Get
					If _ValAcrescimo_ctrc_J Is Nothing Then
						_ValAcrescimo_ctrc_J = TearOff.ValAcrescimo_ctrc
					End If
					Return _ValAcrescimo_ctrc_J
				End Get
			End Property

			''' <summary>
			''' The Desconto group mirrors the Acrescimo group above: a date, a user and a value
			''' column, each cached separately and filled from TearOff on first use.
			''' </summary>
			Public ReadOnly Property DataDesconto_ctrc() As JoinCondition
				Get
					If _DataDesconto_ctrc_J Is Nothing Then
						_DataDesconto_ctrc_J = TearOff.DataDesconto_ctrc
					End If
					Return _DataDesconto_ctrc_J
				End Get
			End Property

			Public ReadOnly Property UsrDesconto_ctrc() As JoinCondition
				Get
					If _UsrDesconto_ctrc_J Is Nothing Then
						_UsrDesconto_ctrc_J = TearOff.UsrDesconto_ctrc
					End If
					Return _UsrDesconto_ctrc_J
				End Get
			End Property

			Public ReadOnly Property ValDesconto_ctrc() As JoinCondition
				Get
					If _ValDesconto_ctrc_J Is Nothing Then
						_ValDesconto_ctrc_J = TearOff.ValDesconto_ctrc
					End If
					Return _ValDesconto_ctrc_J
				End Get
			End Property

			Public ReadOnly Property PgtoDireto_ctrc() As JoinCondition
				Get
					If _PgtoDireto_ctrc_J Is Nothing Then
						_PgtoDireto_ctrc_J = TearOff.PgtoDireto_ctrc
					End If
					Return _PgtoDireto_ctrc_J
				End Get
			End Property

			''' <summary>
			''' No value is checked or transformed on the way through. Whatever
			''' TearOff.TipoLanc_ctrc returns on the first read is what this property hands out from
			''' then on.
			''' </summary>
			Public ReadOnly Property TipoLanc_ctrc() As JoinCondition
				Get
					If _TipoLanc_ctrc_J Is Nothing Then
						_TipoLanc_ctrc_J = TearOff.TipoLanc_ctrc
					End If
					Return _TipoLanc_ctrc_J
				End Get
			End Property

			Public ReadOnly Property NumRecibo_ctrc() As JoinCondition
				Get
					If _NumRecibo_ctrc_J Is Nothing Then
						_NumRecibo_ctrc_J = TearOff.NumRecibo_ctrc
					End If
					Return _NumRecibo_ctrc_J
				End Get
			End Property

			Public ReadOnly Property UsrLiberacao_ctrc() As JoinCondition
				Get
					If _UsrLiberacao_ctrc_J Is Nothing Then
						_UsrLiberacao_ctrc_J = TearOff.UsrLiberacao_ctrc
					End If
					Return _UsrLiberacao_ctrc_J
				End Get
			End Property

			''' <summary>
			''' The three Banco columns are independent conditions even though they are read
			''' together in practice. Each one is fetched and cached on its own first read.
			''' </summary>
			Public ReadOnly Property EmpresaBanco_ctrc() As JoinCondition
				Get
					If _EmpresaBanco_ctrc_J Is Nothing Then
						_EmpresaBanco_ctrc_J = TearOff.EmpresaBanco_ctrc
					End If
					Return _EmpresaBanco_ctrc_J
				End Get
			End Property

			Public ReadOnly Property NumeroBanco_ctrc() As JoinCondition
				Get
					If _NumeroBanco_ctrc_J Is Nothing Then
						_NumeroBanco_ctrc_J = TearOff.NumeroBanco_ctrc
					End If
					Return _NumeroBanco_ctrc_J
				End Get
			End Property

			Public ReadOnly Property ContaBanco_ctrc() As JoinCondition
				Get
					If _ContaBanco_ctrc_J Is Nothing Then
						_ContaBanco_ctrc_J = TearOff.ContaBanco_ctrc
					End If
					Return _ContaBanco_ctrc_J
				End Get
			End Property

			Public ReadOnly Property DataPrevPgto_ctrc() As JoinCondition
				Get
					If _DataPrevPgto_ctrc_J Is Nothing Then
						_DataPrevPgto_ctrc_J = TearOff.DataPrevPgto_ctrc
					End If
					Return _DataPrevPgto_ctrc_J
				End Get
			End Property

			''' <summary>
			''' Like the rest, the cached condition comes entirely from TearOff. This getter adds no
			''' operand or value of its own.
			''' </summary>
			Public ReadOnly Property NumParc_ctrc() As JoinCondition
				Get
					If _NumParc_ctrc_J Is Nothing Then
						_NumParc_ctrc_J = TearOff.NumParc_ctrc
					End If
					Return _NumParc_ctrc_J
				End Get
			End Property

			''' <summary>
			''' NumParcGer_ctc, TipoPar_ctc and StatusEscritura_ctc use the _ctc suffix in the
			''' property, the field and the TearOff member alike. Renaming any one of them means
			''' renaming all three places.
			''' </summary>
			Public ReadOnly Property NumParcGer_ctc() As JoinCondition
				Get
					If _NumParcGer_ctc_J Is Nothing Then
						_NumParcGer_ctc_J = TearOff.NumParcGer_ctc
					End If
					Return _NumParcGer_ctc_J
				End Get
			End Property

			Public ReadOnly Property TipoPar_ctc() As JoinCondition
				Get
					If _TipoPar_ctc_J Is Nothing Then
						_TipoPar_ctc_J = TearOff.TipoPar_ctc
					End If
					Return _TipoPar_ctc_J
				End Get
			End Property

			''' <summary>
			''' StatusEscritura_ctc follows the same lazy pattern. Its field stays Nothing until
			''' this getter is read for the first time.
			''' </summary>
			Public ReadOnly Property StatusEscritura_ctc() As JoinCondition
				Get
					If _StatusEscritura_ctc_J Is Nothing Then
						_StatusEscritura_ctc_J = TearOff.StatusEscritura_ctc
					End If
					Return _StatusEscritura_ctc_J
				End Get
			End Property
	
			<ComVisible(False)> _
			Partial Public Class TearOffJoinParameter

				''' <summary>
				''' This is the only state the class holds. Every property below reads from and adds
				''' to this JoinParameter's conditions, so two TearOffJoinParameter objects built
				''' over the same clause see and share the same conditions.
				''' </summary>
				Private _clause as JoinParameter
	
				''' <summary>
				''' The clause is stored as given, and nothing is copied or checked. It must not be
				''' Nothing, because every property reads _clause.JoinConditions on first access.
				''' </summary>
				Public Sub New(clause As JoinParameter)
					Me._clause = clause
				End Sub
			
			
				''' <summary>
				''' Get-or-create. If the clause already holds a condition under "NumVhist_ctrc",
				''' that condition is returned. Otherwise a new one is built, added to the clause
				''' and returned. On a fresh clause, the first read therefore adds one condition,
				''' and later reads return what the clause holds under that name.
				''' </summary>
				Public ReadOnly Property NumVhist_ctrc() As JoinCondition
					Get
						Dim where As JoinCondition
				
						' The name checked here, the indexer key and the constructor's first
						' argument are the same literal. Renaming a column means changing all
						' three, plus the matching Parameters member.
						If _clause.JoinConditions.ContainsKey("NumVhist_ctrc") Then
							where = _clause.JoinConditions("NumVhist_ctrc")
						Else
							' The new condition receives the column name, the column's Parameters
							' entry, an empty string, the Equal operand, False, Nothing and the
							' table name "ControleComissaoHist". Only the name and the Parameters
							' member vary between properties, so every condition created here
							' starts as an equality test.
							where = New JoinCondition("NumVhist_ctrc", Parameters.NumVhist_ctrc, "", WhereParameter.Operand.Equal, False, Nothing, "ControleComissaoHist")
							' Registering the condition before returning it is what lets the next
							' read take the lookup branch. Without this step, each read would
							' return a fresh condition that the clause never holds.
							_clause.AddJoinCondition(where)
						End If
				
						Return where
					End Get
				End Property
		
		
				''' <summary>
				''' Each column uses its own key. On a fresh clause, reading NumVhist_ctrc and then
				''' NumComissao_ctrc calls AddJoinCondition twice, once for each name.
				''' </summary>
				Public ReadOnly Property NumComissao_ctrc() As JoinCondition
					Get
						Dim where As JoinCondition
				
						If _clause.JoinConditions.ContainsKey("NumComissao_ctrc") Then
							where = _clause.JoinConditions("NumComissao_ctrc")
						Else
							where = New JoinCondition("NumComissao_ctrc", Parameters.NumComissao_ctrc, "", WhereParameter.Operand.Equal, False, Nothing, "ControleComissaoHist")
							_clause.AddJoinCondition(where)
						End If
				
						Return where
					End Get
				End Property
		
		
				''' <summary>
				''' Unlike JoinClause, this class caches nothing in itself; the state lives in the
				''' clause. If other code has already added a condition under "Empresa_ctrc", this
				''' property returns that condition instead of creating one.
				''' </summary>
				Public ReadOnly Property Empresa_ctrc() As JoinCondition
					Get
						Dim where As JoinCondition
				
						If _clause.JoinConditions.ContainsKey("Empresa_ctrc") Then
							where = _clause.JoinConditions("Empresa_ctrc")
						Else
							where = New JoinCondition("Empresa_ctrc", Parameters.Empresa_ctrc, "", WhereParameter.Operand.Equal, False, Nothing, "ControleComissaoHist")
							_clause.AddJoinCondition(where)
						End If
				
						Return where
					End Get
				End Property
		
		
				''' <summary>
				''' For example, if a caller first registered its own "Obra_ctrc" condition with a
				''' different operand, this property returns that condition as it is. The Equal
				''' default is used only when the name is absent.
				''' </summary>
				Public ReadOnly Property Obra_ctrc() As JoinCondition
					Get
						Dim where As JoinCondition
				
						If _clause.JoinConditions.ContainsKey("Obra_ctrc") Then
							where = _clause.JoinConditions("Obra_ctrc")
						Else
							where = New JoinCondition("Obra_ctrc", Parameters.Obra_ctrc, "", WhereParameter.Operand.Equal, False, Nothing, "ControleComissaoHist")
							_clause.AddJoinCondition(where)
						End If
				
						Return where
					End Get
				End Property
		
		
				''' <summary>
				''' NumVenda_ctrc is built the same way as the key columns before it. Nothing here
				''' marks it as part of a key or treats it differently.
				''' </summary>
				Public ReadOnly Property NumVenda_ctrc() As JoinCondition
					Get
						Dim where As JoinCondition
				
						If _clause.JoinConditions.ContainsKey("NumVenda_ctrc") Then
							where = _clause.JoinConditions("NumVenda_ctrc")
						Else
							where = New JoinCondition("NumVenda_ctrc", Parameters.NumVenda_ctrc, "", WhereParameter.Operand.Equal, False, Nothing, "ControleComissaoHist")
							_clause.AddJoinCondition(where)
						End If
				
						Return where
					End Get
				End Property
		
		
				''' <summary>
				''' CodPes_ctrc and CodCargo_ctrc each create an equality condition bound to their
				''' own Parameters member. Reading one does not create the other.
				''' </summary>
				Public ReadOnly Property CodPes_ctrc() As JoinCondition
					Get
						Dim where As JoinCondition
				
						If _clause.JoinConditions.ContainsKey("CodPes_ctrc") Then
							where = _clause.JoinConditions("CodPes_ctrc")
						Else
							where = New JoinCondition("CodPes_ctrc", Parameters.CodPes_ctrc, "", WhereParameter.Operand.Equal, False, Nothing, "ControleComissaoHist")
							_clause.AddJoinCondition(where)
						End If
				
						Return where
					End Get
				End Property
		
		
				Public ReadOnly Property CodCargo_ctrc() As JoinCondition
					Get
						Dim where As JoinCondition
				
						If _clause.JoinConditions.ContainsKey("CodCargo_ctrc") Then
							where = _clause.JoinConditions("CodCargo_ctrc")
						Else
							where = New JoinCondition("CodCargo_ctrc", Parameters.CodCargo_ctrc, "", WhereParameter.Operand.Equal, False, Nothing, "ControleComissaoHist")
							_clause.AddJoinCondition(where)
						End If
				
						Return where
					End Get
				End Property
		
		
				''' <summary>
				''' Value, date and text columns are all created with identical arguments apart from
				''' name and parameter. The code makes no distinction by column type.
				''' </summary>
				Public ReadOnly Property ValComissao_ctrc() As JoinCondition
					Get
						Dim where As JoinCondition
				
						If _clause.JoinConditions.ContainsKey("ValComissao_ctrc") Then
							where = _clause.JoinConditions("ValComissao_ctrc")
						Else
							where = New JoinCondition("ValComissao_ctrc", Parameters.ValComissao_ctrc, "", WhereParameter.Operand.Equal, False, Nothing, "ControleComissaoHist")
							_clause.AddJoinCondition(where)
						End If
				
						Return where
					End Get
				End Property
		
		
				''' <summary>
				''' DataPgto_ctrc gets the same Equal default as the numeric columns. A range over
				''' dates has to be set on the returned condition or registered beforehand under
				''' this name.
				''' </summary>
				Public ReadOnly Property DataPgto_ctrc() As JoinCondition
					Get
						Dim where As JoinCondition
				
						If _clause.JoinConditions.ContainsKey("DataPgto_ctrc") Then
							where = _clause.JoinConditions("DataPgto_ctrc")
						Else
							where = New JoinCondition("DataPgto_ctrc", Parameters.DataPgto_ctrc, "", WhereParameter.Operand.Equal, False, Nothing, "ControleComissaoHist")
							_clause.AddJoinCondition(where)
						End If
				
						Return where
					End Get
				End Property
		
		
				Public ReadOnly Property PorcentVenda_ctrc() As JoinCondition
					Get
						Dim where As JoinCondition
				
						If _clause.JoinConditions.ContainsKey("PorcentVenda_ctrc") Then
							where = _clause.JoinConditions("PorcentVenda_ctrc")
						Else
							where = New JoinCondition("PorcentVenda_ctrc", Parameters.PorcentVenda_ctrc, "", WhereParameter.Operand.Equal, False, Nothing, "ControleComissaoHist")
							_clause.AddJoinCondition(where)
						End If
				
						Return where
					End Get
				End Property
		
		
				''' <summary>
				''' Reading this property has a side effect the first time: it adds an entry to the
				''' clause. Simply inspecting Status_ctrc on a fresh clause therefore changes the
				''' clause's set of conditions.
				''' </summary>
				Public ReadOnly Property Status_ctrc() As JoinCondition
					Get
						Dim where As JoinCondition
				
						If _clause.JoinConditions.ContainsKey("Status_ctrc") Then
							where = _clause.JoinConditions("Status_ctrc")
						Else
							where = New JoinCondition("Status_ctrc", Parameters.Status_ctrc, "", WhereParameter.Operand.Equal, False, Nothing, "ControleComissaoHist")
							_clause.AddJoinCondition(where)
						End If
				
						Return where
					End Get
				End Property
		
		
				Public ReadOnly Property GerarProcesso_ctrc() As JoinCondition
					Get
						Dim where As JoinCondition
				
						If _clause.JoinConditions.ContainsKey("GerarProcesso_ctrc") Then
							where = _clause.JoinConditions("GerarProcesso_ctrc")
						Else
							where = New JoinCondition("GerarProcesso_ctrc", Parameters.GerarProcesso_ctrc, "", WhereParameter.Operand.Equal, False, Nothing, "ControleComissaoHist")
							_clause.AddJoinCondition(where)
						End If
				
						Return where
					End Get
				End Property
		
		
				''' <summary>
				''' NumProc_ctrc follows the same check-then-add sequence. The lookup always comes
				''' first, so a condition registered earlier takes precedence.
				''' </summary>
				Public ReadOnly Property NumProc_ctrc() As JoinCondition
					Get
						Dim where As JoinCondition
				
						If _clause.JoinConditions.ContainsKey("NumProc_ctrc") Then
							where = _clause.JoinConditions("NumProc_ctrc")
						Else
							where = New JoinCondition("NumProc_ctrc", Parameters.NumProc_ctrc, "", WhereParameter.Operand.Equal, False, Nothing, "ControleComissaoHist")
							_clause.AddJoinCondition(where)
						End If
				
						Return where
					End Get
				End Property
		
		
				Public ReadOnly Property DataLiberacao_ctrc() As JoinCondition
					Get
						Dim where As JoinCondition
				
						If _clause.JoinConditions.ContainsKey("DataLiberacao_ctrc") Then
							where = _clause.JoinConditions("DataLiberacao_ctrc")
						Else
							where = New JoinCondition("DataLiberacao_ctrc", Parameters.DataLiberacao_ctrc, "", WhereParameter.Operand.Equal, False, Nothing, "ControleComissaoHist")
							_clause.AddJoinCondition(where)
						End If
				
						Return where
					End Get
				End Property
		
		
				''' <summary>
				''' UsrPagou_ctrc and UsrCancelou_ctrc are separate keys, so conditions on who paid
				''' and who cancelled never overwrite each other in the clause.
				''' </summary>
				Public ReadOnly Property UsrPagou_ctrc() As JoinCondition
					Get
						Dim where As JoinCondition
				
						If _clause.JoinConditions.ContainsKey("UsrPagou_ctrc") Then
							where = _clause.JoinConditions("UsrPagou_ctrc")
						Else
							where = New JoinCondition("UsrPagou_ctrc", Parameters.UsrPagou_ctrc, "", WhereParameter.Operand.Equal, False, Nothing, "ControleComissaoHist")
							_clause.AddJoinCondition(where)
						End If
				
						Return where
					End Get
				End Property
		
		
				Public ReadOnly Property UsrCancelou_ctrc() As JoinCondition
					Get
						Dim where As JoinCondition
				
						If _clause.JoinConditions.ContainsKey("UsrCancelou_ctrc") Then
							where = _clause.JoinConditions("UsrCancelou_ctrc")
						Else
							where = New JoinCondition("UsrCancelou_ctrc", Parameters.UsrCancelou_ctrc, "", WhereParameter.Operand.Equal, False, Nothing, "ControleComissaoHist")
							_clause.AddJoinCondition(where)
						End If
				
						Return where
					End Get
				End Property
		
		
				''' <summary>
				''' The columns from DataCancelou_ctrc through DataPrevPgto_ctrc also appear as
				''' cached properties of JoinClause. Here they go straight to the clause each time,
				''' with no field of their own.
				''' </summary>
				Public ReadOnly Property DataCancelou_ctrc() As JoinCondition
					Get
						Dim where As JoinCondition
				
						If _clause.JoinConditions.ContainsKey("DataCancelou_ctrc") Then
							where = _clause.JoinConditions("DataCancelou_ctrc")
						Else
							where = New JoinCondition("DataCancelou_ctrc", Parameters.DataCancelou_ctrc, "", WhereParameter.Operand.Equal, False, Nothing, "ControleComissaoHist")
							_clause.AddJoinCondition(where)
						End If
				
						Return where
					End Get
				End Property
		
		
				''' <summary>
				''' Obs_ctrc is created with the same Equal operand as the numeric columns. Nothing
				''' here switches text columns to a different comparison.
				''' </summary>
				Public ReadOnly Property Obs_ctrc() As JoinCondition
					Get
						Dim where As JoinCondition
				
						If _clause.JoinConditions.ContainsKey("Obs_ctrc") Then
							where = _clause.JoinConditions("Obs_ctrc")
						Else
							where = New JoinCondition("Obs_ctrc", Parameters.Obs_ctrc, "", WhereParameter.Operand.Equal, False, Nothing, "ControleComissaoHist")
							_clause.AddJoinCondition(where)
						End If
				
						Return where
					End Get
				End Property
		
		
				Public ReadOnly Property Anexos_ctrc() As JoinCondition
					Get
						Dim where As JoinCondition
				
						If _clause.JoinConditions.ContainsKey("Anexos_ctrc") Then
							where = _clause.JoinConditions("Anexos_ctrc")
						Else
							where = New JoinCondition("Anexos_ctrc", Parameters.Anexos_ctrc, "", WhereParameter.Operand.Equal, False, Nothing, "ControleComissaoHist")
							_clause.AddJoinCondition(where)
						End If
				
						Return where
					End Get
				End Property
		
		
				''' <summary>
				''' EmpresaProc_ctrc and ObraProc_ctrc each get their own condition keyed by name,
				''' independent of the Empresa_ctrc and Obra_ctrc conditions above.
				''' </summary>
				Public ReadOnly Property EmpresaProc_ctrc() As JoinCondition
					Get
						Dim where As JoinCondition
				
						If _clause.JoinConditions.ContainsKey("EmpresaProc_ctrc") Then
							where = _clause.JoinConditions("EmpresaProc_ctrc")
						Else
							where = New JoinCondition("EmpresaProc_ctrc", Parameters.EmpresaProc_ctrc, "", WhereParameter.Operand.Equal, False, Nothing, "ControleComissaoHist")
							_clause.AddJoinCondition(where)
						End If
				
						Return where
					End Get
				End Property
		
		
				Public ReadOnly Property ObraProc_ctrc() As JoinCondition
					Get
						Dim where As JoinCondition
				
						If _clause.JoinConditions.ContainsKey("ObraProc_ctrc") Then
							where = _clause.JoinConditions("ObraProc_ctrc")
						Else
							where = New JoinCondition("ObraProc_ctrc", Parameters.ObraProc_ctrc, "", WhereParameter.Operand.Equal, False, Nothing, "ControleComissaoHist")
							_clause.AddJoinCondition(where)
						End If
				
						Return where
					End Get
				End Property
		
		
				''' <summary>
				''' The Acrescimo columns each check the clause before creating anything. Reading
				''' all three on a fresh clause adds three conditions, and reading them again adds
				''' none.
				''' </summary>
				Public ReadOnly Property DataAcrescimo_ctrc() As JoinCondition
					Get
						Dim where As JoinCondition
				
						If _clause.JoinConditions.ContainsKey("DataAcrescimo_ctrc") Then
							where = _clause.JoinConditions("DataAcrescimo_ctrc")
						Else
							where = New JoinCondition("DataAcrescimo_ctrc", Parameters.DataAcrescimo_ctrc, "", WhereParameter.Operand.Equal, False, Nothing, "ControleComissaoHist")
							_clause.AddJoinCondition(where)
						End If
				
						Return where
					End Get
				End Property
		
		
				Public ReadOnly Property UsrAcrescimo_ctrc() As JoinCondition
					Get
						Dim where As JoinCondition
				
						If _clause.JoinConditions.ContainsKey("UsrAcrescimo_ctrc") Then
							where = _clause.JoinConditions("UsrAcrescimo_ctrc")
						Else
							where = New JoinCondition("UsrAcrescimo_ctrc", Parameters.UsrAcrescimo_ctrc, "", WhereParameter.Operand.Equal, False, Nothing, "ControleComissaoHist")
							_clause.AddJoinCondition(where)
						End If
				
						Return where
					End Get
				End Property
		
		
				Public ReadOnly Property ValAcrescimo_ctrc() As JoinCondition
					Get
						Dim where As JoinCondition
				
						If _clause.JoinConditions.ContainsKey("ValAcrescimo_ctrc") Then
							where = _clause.JoinConditions("ValAcrescimo_ctrc")
						Else
							where = New JoinCondition("ValAcrescimo_ctrc", Parameters.ValAcrescimo_ctrc, "", WhereParameter.Operand.Equal, False, Nothing, "ControleComissaoHist")
							_clause.AddJoinCondition(where)
						End If
				
						Return where
					End Get
				End Property
		
		
				''' <summary>
				''' The Desconto columns repeat the Acrescimo group with their own keys. Their
				''' conditions never take the place of the Acrescimo ones.
				''' </summary>
				Public ReadOnly Property DataDesconto_ctrc() As JoinCondition
					Get
						Dim where As JoinCondition
				
						If _clause.JoinConditions.ContainsKey("DataDesconto_ctrc") Then
							where = _clause.JoinConditions("DataDesconto_ctrc")
						Else
							where = New JoinCondition("DataDesconto_ctrc", Parameters.DataDesconto_ctrc, "", WhereParameter.Operand.Equal, False, Nothing, "ControleComissaoHist")
							_clause.AddJoinCondition(where)
						End If
				
						Return where
					End Get
				End Property
		
		
				Public ReadOnly Property UsrDesconto_ctrc() As JoinCondition
					Get
						Dim where As JoinCondition
				
						If _clause.JoinConditions.ContainsKey("UsrDesconto_ctrc") Then
							where = _clause.JoinConditions("UsrDesconto_ctrc")
						Else
							where = New JoinCondition("UsrDesconto_ctrc", Parameters.UsrDesconto_ctrc, "", WhereParameter.Operand.Equal, False, Nothing, "ControleComissaoHist")
							_clause.AddJoinCondition(where)
						End If
				
						Return where
					End Get
				End Property
		
		
				Public ReadOnly Property ValDesconto_ctrc() As JoinCondition
					Get
						Dim where As JoinCondition
				
						If _clause.JoinConditions.ContainsKey("ValDesconto_ctrc") Then
							where = _clause.JoinConditions("ValDesconto_ctrc")
						Else
							where = New JoinCondition("ValDesconto_ctrc", Parameters.ValDesconto_ctrc, "", WhereParameter.Operand.Equal, False, Nothing, "ControleComissaoHist")
							_clause.AddJoinCondition(where)
						End If
				
						Return where
					End Get
				End Property
		
		
				''' <summary>
				''' PgtoDireto_ctrc passes Parameters.PgtoDireto_ctrc as its parameter. The clause
				''' stores whatever that member holds when the condition is first created.
				''' </summary>
				Public ReadOnly Property PgtoDireto_ctrc() As JoinCondition
					Get
						Dim where As JoinCondition
				
						If _clause.JoinConditions.ContainsKey("PgtoDireto_ctrc") Then
							where = _clause.JoinConditions("PgtoDireto_ctrc")
						Else
							where = New JoinCondition("PgtoDireto_ctrc", Parameters.PgtoDireto_ctrc, "", WhereParameter.Operand.Equal, False, Nothing, "ControleComissaoHist")
							_clause.AddJoinCondition(where)
						End If
				
						Return where
					End Get
				End Property
		
		
				Public ReadOnly Property TipoLanc_ctrc() As JoinCondition
					Get
						Dim where As JoinCondition
				
						If _clause.JoinConditions.ContainsKey("TipoLanc_ctrc") Then
							where = _clause.JoinConditions("TipoLanc_ctrc")
						Else
							where = New JoinCondition("TipoLanc_ctrc", Parameters.TipoLanc_ctrc, "", WhereParameter.Operand.Equal, False, Nothing, "ControleComissaoHist")
							_clause.AddJoinCondition(where)
						End If
				
						Return where
					End Get
				End Property
		
		
				''' <summary>
				''' NumRecibo_ctrc uses the same lookup key as its property name. A condition added
				''' elsewhere under a different spelling would not be found and would lead to a
				''' second one being created.
				''' </summary>
				Public ReadOnly Property NumRecibo_ctrc() As JoinCondition
					Get
						Dim where As JoinCondition
				
						If _clause.JoinConditions.ContainsKey("NumRecibo_ctrc") Then
							where = _clause.JoinConditions("NumRecibo_ctrc")
						Else
							where = New JoinCondition("NumRecibo_ctrc", Parameters.NumRecibo_ctrc, "", WhereParameter.Operand.Equal, False, Nothing, "ControleComissaoHist")
							_clause.AddJoinCondition(where)
						End If
				
						Return where
					End Get
				End Property
		
		
				Public ReadOnly Property UsrLiberacao_ctrc() As JoinCondition
					Get
						Dim where As JoinCondition
				
						If _clause.JoinConditions.ContainsKey("UsrLiberacao_ctrc") Then
							where = _clause.JoinConditions("UsrLiberacao_ctrc")
						Else
							where = New JoinCondition("UsrLiberacao_ctrc", Parameters.UsrLiberacao_ctrc, "", WhereParameter.Operand.Equal, False, Nothing, "ControleComissaoHist")
							_clause.AddJoinCondition(where)
						End If
				
						Return where
					End Get
				End Property
		
		
				''' <summary>
				''' The three Banco columns are looked up and created one at a time. Reading only
				''' EmpresaBanco_ctrc leaves the clause without NumeroBanco_ctrc or ContaBanco_ctrc
				''' conditions.
				''' </summary>
				Public ReadOnly Property EmpresaBanco_ctrc() As JoinCondition
					Get
						Dim where As JoinCondition
				
						If _clause.JoinConditions.ContainsKey("EmpresaBanco_ctrc") Then
							where = _clause.JoinConditions("EmpresaBanco_ctrc")
						Else
							where = New JoinCondition("EmpresaBanco_ctrc", Parameters.EmpresaBanco_ctrc, "", WhereParameter.Operand.Equal, False, Nothing, "ControleComissaoHist")
							_clause.AddJoinCondition(where)
						End If
				
						Return where
					End Get
				End Property
		
		
				Public ReadOnly Property NumeroBanco_ctrc() As JoinCondition
					Get
						Dim where As JoinCondition
				
						If _clause.JoinConditions.ContainsKey("NumeroBanco_ctrc") Then
							where = _clause.JoinConditions("NumeroBanco_ctrc")
						Else
							where = New JoinCondition("NumeroBanco_ctrc", Parameters.NumeroBanco_ctrc, "", WhereParameter.Operand.Equal, False, Nothing, "ControleComissaoHist")
							_clause.AddJoinCondition(where)
						End If
				
						Return where
					End Get
				End Property
		
		
				Public ReadOnly Property ContaBanco_ctrc() As JoinCondition
					Get
						Dim where As JoinCondition
				
						If _clause.JoinConditions.ContainsKey("ContaBanco_ctrc") Then
							where = _clause.JoinConditions("ContaBanco_ctrc")
						Else
							where = New JoinCondition("ContaBanco_ctrc", Parameters.ContaBanco_ctrc, "", WhereParameter.Operand.Equal, False, Nothing, "ControleComissaoHist")
							_clause.AddJoinCondition(where)
						End If
				
						Return where
					End Get
				End Property
		
		
				''' <summary>
				''' This is the last get-or-create member. Like every property in this class, it
				''' passes the table name "ControleComissaoHist" so the condition refers to this
				''' table's column.
				''' </summary>
				Public ReadOnly Property DataPrevPgto_ctrc() As JoinCondition
					Get
						Dim where As JoinCondition
				
						If _clause.JoinConditions.ContainsKey("DataPrevPgto_ctrc") Then
							where = _clause.JoinConditions("DataPrevPgto_ctrc")
						Else
							where = New JoinCondition("DataPrevPgto_ctrc", Parameters.DataPrevPgto_ctrc, "", WhereParameter.Operand.Equal, False, Nothing, "ControleComissaoHist")
							_clause.AddJoinCondition(where)
						End If
				
						Return where
					End Get
				End Property
		
		
			End Class
	
	
		End Class
	
#End Region

End Class
