' Builds query pieces for the nota-fiscal table on top of SqlClientEntity: one nested class turns
' column reads into aggregate parameters, the other into join conditions. Each aggregate property
' creates a fresh AggregateParameter and registers it with the entity's Query through the owning
' clause, without caching. JoinClause works through the single JoinParameter given to its
' constructor. It lazily creates a TearOffJoinParameter on it, caches the JoinCondition each
' column property gets from that tear-off, and in AddJoinCondition reuses or adds conditions keyed
' by their right-hand side. ClearJoinConditions empties that collection and the cached fields
' together.
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL


Partial Public MustInherit Class _NotasFiscaisEnt
	Inherits SqlClientEntity

		Partial Public Class AggregateClause

			#Region "AggregateParameter TearOff's"
			Partial Public Class TearOffAggregateParameter

                ''' <summary>
                ''' The remaining properties follow the same pattern, one per invoice column: build
                ''' the parameter for that column, register it with the query, and return it so the
                ''' caller can go on configuring it.
                ''' </summary>
                Public ReadOnly Property CEIObra_nfe() As AggregateParameter
                    Get
                        ' Each read of this property builds a new AggregateParameter and hands it
                        ' to the entity's query, so reading a property is not free of side
                        ' effects; even a debugger watch on it runs the getter. The column name
                        ' literal must match the Parameters member passed with it.
                        Dim where As AggregateParameter = New AggregateParameter("CEIObra_nfe", Parameters.CEIObra_nfe)
                        ' The parameter is registered before it is returned, so settings the
                        ' caller applies afterwards act on the object the query already holds.
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        ' Keeping this returned reference is the only way back to the same
                        ' parameter; reading CEIObra_nfe again registers a second, separate one
                        ' rather than handing back this object.
                        Return where
                    End Get
                End Property

                ''' <summary>
                ''' Nothing here checks whether Origem_nfe was already added, so two reads of this
                ''' property leave two AggregateParameter objects for that column in the query.
                ''' </summary>
                Public ReadOnly Property Origem_nfe() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter("Origem_nfe", Parameters.Origem_nfe)
                        ' The getter reaches the query through _clause and then _entity; if either
                        ' is Nothing the read throws NullReferenceException after the parameter is
                        ' built but before it is registered.
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                ''' <summary>
                ''' The JoinClause column properties further down cache their first result in a
                ''' field, but this getter keeps no field and returns a different object on every
                ''' read.
                ''' </summary>
                Public ReadOnly Property RatearImpostosRetidos_nfe() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter("RatearImpostosRetidos_nfe", Parameters.RatearImpostosRetidos_nfe)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property CodigoTnrr_nfe() As AggregateParameter
                    Get
                        ' The literal "CodigoTnrr_nfe" and the property name are written
                        ' separately, so renaming the property leaves the column name passed to
                        ' the query unchanged.
                        Dim where As AggregateParameter = New AggregateParameter("CodigoTnrr_nfe", Parameters.CodigoTnrr_nfe)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property PgtoPremiacaoREINF_nfe() As AggregateParameter
                    Get
                        ' A bare read whose result is discarded still registers the parameter,
                        ' because the registration happens inside the getter and not in a later
                        ' call the caller has to make.
                        Dim where As AggregateParameter = New AggregateParameter("PgtoPremiacaoREINF_nfe", Parameters.PgtoPremiacaoREINF_nfe)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property DataSorteioREINF_nfe() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter("DataSorteioREINF_nfe", Parameters.DataSorteioREINF_nfe)
                        ' Registration calls happen in the order the properties are read, one per
                        ' read. For example, reading DataSorteioREINF_nfe and then
                        ' ValorPremioREINF_nfe calls AddAggregateParameter twice, in that order.
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property ValorPremioREINF_nfe() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter("ValorPremioREINF_nfe", Parameters.ValorPremioREINF_nfe)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property CodigoNbs_nfe() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter("CodigoNbs_nfe", Parameters.CodigoNbs_nfe)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property FinalidadeNFe_nfe() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter("FinalidadeNFe_nfe", Parameters.FinalidadeNFe_nfe)
                        ' The AggregateParameter is built from just these two arguments before the
                        ' query receives it; any further settings come from the caller through the
                        ' returned reference.
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property TipoDebito_nfe() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter("TipoDebito_nfe", Parameters.TipoDebito_nfe)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property TipoCredito_nfe() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter("TipoCredito_nfe", Parameters.TipoCredito_nfe)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property STCBS_nfe() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter("STCBS_nfe", Parameters.STCBS_nfe)
                        ' Every property of this tear-off reaches the same entity through _clause,
                        ' so parameters for STCBS_nfe and any other column read here all go into
                        ' that one Query.
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property NumSTCBS_nfe() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter("NumSTCBS_nfe", Parameters.NumSTCBS_nfe)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property ClassTribCBS_nfe() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter("ClassTribCBS_nfe", Parameters.ClassTribCBS_nfe)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property NumCTCBS_nfe() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter("NumCTCBS_nfe", Parameters.NumCTCBS_nfe)
                        ' As with the other columns, the parameter for NumCTCBS_nfe is part of the
                        ' query from this point on, whether or not the caller uses the returned
                        ' value.
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

			End Class
			#End Region	

		End Class 


		<ComVisible(False)> _
		Partial Public Class JoinClause
			''' <summary>
			''' One cache field per column, each Nothing until its property is first read; after
			''' that the property returns the same JoinCondition on every read.
			''' </summary>
			Private _Empresa_nfe_J as JoinCondition = Nothing
			''' <summary>
			''' Each field here is paired with one reset line in ClearJoinConditions; a field left
			''' out of that list would keep returning its old condition after a clear.
			''' </summary>
			Private _Serie_nfe_J as JoinCondition = Nothing
			Private _CodPes_nfe_J as JoinCondition = Nothing
			Private _Especie_nfe_J as JoinCondition = Nothing
			Private _NumNfAux_nfe_J as JoinCondition = Nothing
			Private _Usuario_nfe_J as JoinCondition = Nothing
			Private _Tipo_nfe_J as JoinCondition = Nothing
			Private _IESubst_nfe_J as JoinCondition = Nothing
			Private _DataEmis_nfe_J as JoinCondition = Nothing
			Private _DataSaiEnt_nfe_J as JoinCondition = Nothing
			Private _PracaPgto_nfe_J as JoinCondition = Nothing
			Private _UfPgto_nfe_J as JoinCondition = Nothing
			Private _ValorTotNota_nfe_J as JoinCondition = Nothing
			Private _UFNf_nfe_J as JoinCondition = Nothing
			Private _Obs_nfe_J as JoinCondition = Nothing
			Private _Status_nfe_J as JoinCondition = Nothing
			Private _CodServAux_nfe_J as JoinCondition = Nothing
			Private _DataCad_nfe_J as JoinCondition = Nothing
			Private _UsrCadStatus_nfe_J as JoinCondition = Nothing
			Private _DataCadStatus_nfe_J as JoinCondition = Nothing
			Private _EmpresaEscr_nfe_J as JoinCondition = Nothing
			Private _Num_nfe_J as JoinCondition = Nothing
			Private _EspecieAux_nfe_J as JoinCondition = Nothing
			Private _SerieAux_nfe_J as JoinCondition = Nothing
			Private _NumMnf_nfe_J as JoinCondition = Nothing
			Private _NfEletronica_nfe_J as JoinCondition = Nothing
			Private _NaturezaOperacaoAux_nfe_J as JoinCondition = Nothing
			Private _OptanteSimplesNacional_nfe_J as JoinCondition = Nothing
			Private _SPEDPisCofins_nfe_J as JoinCondition = Nothing
			Private _ObraRelAdm_nfe_J as JoinCondition = Nothing
			Private _NumRelAdm_nfe_J as JoinCondition = Nothing
			Private _ChaveNFe_nfe_J as JoinCondition = Nothing
			Private _NumCid_nfe_J as JoinCondition = Nothing
			Private _ClasseConsumo_nfe_J as JoinCondition = Nothing
			Private _TipoLigacao_nfe_J as JoinCondition = Nothing
			Private _GrupoTensao_nfe_J as JoinCondition = Nothing
			Private _TipoAssinante_nfe_J as JoinCondition = Nothing
			Private _Anexos_nfe_J as JoinCondition = Nothing
			Private _NFePropria_nfe_J as JoinCondition = Nothing
			Private _NumNfle_nfe_J as JoinCondition = Nothing
			Private _CodFisc_nfe_J as JoinCondition = Nothing
			Private _NumCsf_nfe_J as JoinCondition = Nothing
			Private _NumApd_nfe_J as JoinCondition = Nothing
			Private _EnviarSPEDReinf_nfe_J as JoinCondition = Nothing
			Private _CodigoTtsr_nfe_J as JoinCondition = Nothing
			Private _Obra_nfe_J as JoinCondition = Nothing
			Private _TipoContribuinteICMS_nfe_J as JoinCondition = Nothing
			Private _CodTributacaoMunicipio_nfe_J as JoinCondition = Nothing
			Private _CEIObra_nfe_J as JoinCondition = Nothing
			Private _Origem_nfe_J as JoinCondition = Nothing
			Private _RatearImpostosRetidos_nfe_J as JoinCondition = Nothing
			Private _CodigoTnrr_nfe_J as JoinCondition = Nothing
			Private _PgtoPremiacaoREINF_nfe_J as JoinCondition = Nothing
			Private _DataSorteioREINF_nfe_J as JoinCondition = Nothing
			Private _ValorPremioREINF_nfe_J as JoinCondition = Nothing
			Private _CodigoNbs_nfe_J as JoinCondition = Nothing
			Private _FinalidadeNFe_nfe_J as JoinCondition = Nothing
			Private _TipoDebito_nfe_J as JoinCondition = Nothing
			Private _TipoCredito_nfe_J as JoinCondition = Nothing
			Private _STCBS_nfe_J as JoinCondition = Nothing
			Private _NumSTCBS_nfe_J as JoinCondition = Nothing
			Private _ClassTribCBS_nfe_J as JoinCondition = Nothing
			Private _NumCTCBS_nfe_J as JoinCondition = Nothing
			''' <summary>
			''' Every member of this class works through this parameter; it is assigned only in the
			''' constructor.
			''' </summary>
			Private _joinparameter as JoinParameter
			''' <summary>
			''' Created on first use by the TearOff property and then shared by every per-column
			''' property of this clause.
			''' </summary>
			Private _tearOff as TearOffJoinParameter

			''' <summary>
			''' A JParameter of Nothing is stored as given, and each member then fails when it first
			''' dereferences it.
			''' </summary>
			Public Sub New (ByVal JParameter As JoinParameter)
				Me._joinparameter = JParameter
			End Sub

			Public ReadOnly Property TearOff() As TearOffJoinParameter
				Get
					' Lazy creation means one TearOffJoinParameter per JoinClause, all bound to
					' the same join parameter.
					If _tearOff Is Nothing Then
						_tearOff = New TearOffJoinParameter(_joinparameter)
					End If
					' Code that reads TearOff directly gets the tear-off's own members and
					' bypasses the per-column cache that the JoinClause properties keep.
					Return _tearOff
				End Get
			End Property

			''' <summary>
			''' The column is added to the result columns taken from the joined table, not to the
			''' invoice table's own columns.
			''' </summary>
			Public Sub AddResultColumn(ByVal ColumnName As String)
				' ColumnName is passed on unchanged, without the "@" stripping or bracketing that
				' AddJoinCondition applies, so callers supply it in its final form.
				_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
			End Sub

			''' <summary>
			''' Removes all result columns taken from the joined table; the join conditions are left
			''' in place.
			''' </summary>
			Public Sub ClearResultColumn()
				' No cached JoinCondition field is touched here, so properties read before this
				' call go on returning the same conditions afterwards.
				_joinparameter.ClearResultColumnFromJoinedTable()
			End Sub

			''' <summary>
			''' The parameter's JoinConditions collection is emptied, and the per-column fields of
			''' this class are set back to Nothing, so their properties fetch new conditions
			''' through TearOff.
			''' </summary>
			Protected Sub ClearJoinConditions()
				' Once the collection is empty, the next AddJoinCondition call for any RightSide
				' finds no key and builds a new JoinCondition with the operand passed on that
				' call.
				_joinparameter.JoinConditions.Clear()
				' Each field reset here matches one declaration above; after the reset, the next
				' read of that column's property fetches its condition again through TearOff.
				_Empresa_nfe_J = Nothing
				_Serie_nfe_J = Nothing
				_CodPes_nfe_J = Nothing
				_Especie_nfe_J = Nothing
				_NumNfAux_nfe_J = Nothing
				_Usuario_nfe_J = Nothing
				_Tipo_nfe_J = Nothing
				_IESubst_nfe_J = Nothing
				_DataEmis_nfe_J = Nothing
				_DataSaiEnt_nfe_J = Nothing
				_PracaPgto_nfe_J = Nothing
				_UfPgto_nfe_J = Nothing
				_ValorTotNota_nfe_J = Nothing
				_UFNf_nfe_J = Nothing
				_Obs_nfe_J = Nothing
				_Status_nfe_J = Nothing
				_CodServAux_nfe_J = Nothing
				_DataCad_nfe_J = Nothing
				_UsrCadStatus_nfe_J = Nothing
				_DataCadStatus_nfe_J = Nothing
				_EmpresaEscr_nfe_J = Nothing
				_Num_nfe_J = Nothing
				_EspecieAux_nfe_J = Nothing
				_SerieAux_nfe_J = Nothing
				_NumMnf_nfe_J = Nothing
				_NfEletronica_nfe_J = Nothing
				_NaturezaOperacaoAux_nfe_J = Nothing
				_OptanteSimplesNacional_nfe_J = Nothing
				_SPEDPisCofins_nfe_J = Nothing
				_ObraRelAdm_nfe_J = Nothing
				_NumRelAdm_nfe_J = Nothing
				_ChaveNFe_nfe_J = Nothing
				_NumCid_nfe_J = Nothing
				_ClasseConsumo_nfe_J = Nothing
				_TipoLigacao_nfe_J = Nothing
				_GrupoTensao_nfe_J = Nothing
				_TipoAssinante_nfe_J = Nothing
				_Anexos_nfe_J = Nothing
				_NFePropria_nfe_J = Nothing
				_NumNfle_nfe_J = Nothing
				_CodFisc_nfe_J = Nothing
				_NumCsf_nfe_J = Nothing
				_NumApd_nfe_J = Nothing
				_EnviarSPEDReinf_nfe_J = Nothing
				_CodigoTtsr_nfe_J = Nothing
				_Obra_nfe_J = Nothing
				_TipoContribuinteICMS_nfe_J = Nothing
				_CodTributacaoMunicipio_nfe_J = Nothing
				_CEIObra_nfe_J = Nothing
				_Origem_nfe_J = Nothing
				_RatearImpostosRetidos_nfe_J = Nothing
				_CodigoTnrr_nfe_J = Nothing
				_PgtoPremiacaoREINF_nfe_J = Nothing
				_DataSorteioREINF_nfe_J = Nothing
				_ValorPremioREINF_nfe_J = Nothing
				_CodigoNbs_nfe_J = Nothing
				_FinalidadeNFe_nfe_J = Nothing
				_TipoDebito_nfe_J = Nothing
				_TipoCredito_nfe_J = Nothing
				_STCBS_nfe_J = Nothing
				_NumSTCBS_nfe_J = Nothing
				_ClassTribCBS_nfe_J = Nothing
				' _tearOff is not reset, so the properties use the same TearOffJoinParameter after
				' a clear. Because this Sub is Protected, only this class and derived classes can
				' reset the join.
				_NumCTCBS_nfe_J = Nothing
			End Sub

			''' <summary>
			''' Returns the condition so callers can go on configuring it; this applies whether the
			''' condition was newly created or already present.
			''' </summary>
			Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
				' RightSide is both the lookup key in JoinConditions and the first argument of any
				' new JoinCondition, so one string decides both reuse and what gets stored.
				Dim RightSide As String
				' With no source clause the right side is the bare column name, e.g.
				' "@Empresa_nfe" becomes "Empresa_nfe"; Replace strips every "@" in the name, not
				' only a leading one.
				If FromJoinClause Is Nothing Then
					' ColumnParameter and its Name must not be Nothing; otherwise this line throws
					' before anything is added to JoinConditions.
					RightSide = ColumnParameter.Name.Replace("@", "")
				Else
					' With a source clause the right side is qualified by that clause's joined
					' alias, e.g. alias "T1" and "@Obra_nfe" give "[T1].[Obra_nfe]", so the same
					' column joined from two aliases yields two distinct keys.
					RightSide = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
				End If
				
				Dim c As JoinCondition
				' Join conditions are keyed by RightSide alone, so a second call with the same
				' right-hand column returns the existing condition unchanged, and its stored
				' parameter is the one from the first call.
				If _joinparameter.JoinConditions.ContainsKey(RightSide) Then
					' The Operand argument is not used on this branch. A first call with the
					' default Equal and a later call for the same RightSide with another operand
					' both return the Equal condition.
					c = _joinparameter.JoinConditions(RightSide)
				Else
					' The third constructor argument is always Nothing here; only RightSide, the
					' column parameter and the operand come from this call.
					c = New JoinCondition(RightSide, ColumnParameter, Nothing, Operand)
					' The new condition is added only on this branch, so each distinct RightSide
					' appears once in JoinConditions.
					_joinparameter.AddJoinCondition(c)
				End If

				' Because a repeated RightSide returns the stored object, changes a caller makes
				' to it alter the condition already held in JoinConditions.
				Return c
			End Function

			''' <summary>
			''' As in every column property below, the condition comes from TearOff on first read
			''' and is cached here, so later reads return the same object until
			''' ClearJoinConditions resets the field.
			''' </summary>
			Public ReadOnly Property Empresa_nfe() As JoinCondition
				Get
					' Nothing also marks a field as not yet fetched, so if TearOff.Empresa_nfe
					' returned Nothing, the next read would call TearOff again.
					If Me._Empresa_nfe_J Is Nothing Then
					   ' Reading TearOff here creates the shared tear-off if no column property
					   ' and no direct read of TearOff has done so yet.
					   Me._Empresa_nfe_J = TearOff.Empresa_nfe
					End If
					Return Me._Empresa_nfe_J
				End Get
			End Property

			Public ReadOnly Property Serie_nfe() As JoinCondition
				Get
					If Me._Serie_nfe_J Is Nothing Then
					   ' The cache belongs to this JoinClause instance; another JoinClause keeps
					   ' its own Serie_nfe field and its own tear-off.
					   Me._Serie_nfe_J = TearOff.Serie_nfe
					End If
					Return Me._Serie_nfe_J
				End Get
			End Property

			Public ReadOnly Property CodPes_nfe() As JoinCondition
				Get
					If Me._CodPes_nfe_J Is Nothing Then
					   Me._CodPes_nfe_J = TearOff.CodPes_nfe
					End If
					Return Me._CodPes_nfe_J
				End Get
			End Property

			Public ReadOnly Property Especie_nfe() As JoinCondition
				Get
					' ClearResultColumn leaves this cached value in place; only
					' ClearJoinConditions sets it back to Nothing.
					If Me._Especie_nfe_J Is Nothing Then
					   Me._Especie_nfe_J = TearOff.Especie_nfe
					End If
					Return Me._Especie_nfe_J
				End Get
			End Property

			Public ReadOnly Property NumNfAux_nfe() As JoinCondition
				Get
					If Me._NumNfAux_nfe_J Is Nothing Then
					   Me._NumNfAux_nfe_J = TearOff.NumNfAux_nfe
					End If
					Return Me._NumNfAux_nfe_J
				End Get
			End Property

			Public ReadOnly Property Usuario_nfe() As JoinCondition
				Get
					If Me._Usuario_nfe_J Is Nothing Then
					   Me._Usuario_nfe_J = TearOff.Usuario_nfe
					End If
					Return Me._Usuario_nfe_J
				End Get
			End Property

			Public ReadOnly Property Tipo_nfe() As JoinCondition
				Get
					If Me._Tipo_nfe_J Is Nothing Then
					   ' Reading Tipo_nfe fills no other field; each column is fetched from
					   ' TearOff only when its own property is read.
					   Me._Tipo_nfe_J = TearOff.Tipo_nfe
					End If
					Return Me._Tipo_nfe_J
				End Get
			End Property

			Public ReadOnly Property IESubst_nfe() As JoinCondition
				Get
					If Me._IESubst_nfe_J Is Nothing Then
					   Me._IESubst_nfe_J = TearOff.IESubst_nfe
					End If
					Return Me._IESubst_nfe_J
				End Get
			End Property

			Public ReadOnly Property DataEmis_nfe() As JoinCondition
				Get
					If Me._DataEmis_nfe_J Is Nothing Then
					   ' After ClearJoinConditions, the first read of DataEmis_nfe goes back
					   ' through TearOff and caches whatever the tear-off returns at that time.
					   Me._DataEmis_nfe_J = TearOff.DataEmis_nfe
					End If
					Return Me._DataEmis_nfe_J
				End Get
			End Property

			Public ReadOnly Property DataSaiEnt_nfe() As JoinCondition
				Get
					If Me._DataSaiEnt_nfe_J Is Nothing Then
					   Me._DataSaiEnt_nfe_J = TearOff.DataSaiEnt_nfe
					End If
					Return Me._DataSaiEnt_nfe_J
				End Get
			End Property

			Public ReadOnly Property PracaPgto_nfe() As JoinCondition
				Get
					If Me._PracaPgto_nfe_J Is Nothing Then
					   Me._PracaPgto_nfe_J = TearOff.PracaPgto_nfe
					End If
					Return Me._PracaPgto_nfe_J
				End Get
			End Property

			Public ReadOnly Property UfPgto_nfe() As JoinCondition
				Get
					If Me._UfPgto_nfe_J Is Nothing Then
					   Me._UfPgto_nfe_J = TearOff.UfPgto_nfe
					End If
					Return Me._UfPgto_nfe_J
				End Get
			End Property

			Public ReadOnly Property ValorTotNota_nfe() As JoinCondition
				Get
					If Me._ValorTotNota_nfe_J Is Nothing Then
					   Me._ValorTotNota_nfe_J = TearOff.ValorTotNota_nfe
					End If
					' The getter returns the field, not TearOff's member, so a later read gives
					' this same object even if the tear-off would now hand out a different one.
					Return Me._ValorTotNota_nfe_J
				End Get
			End Property

			Public ReadOnly Property UFNf_nfe() As JoinCondition
				Get
					If Me._UFNf_nfe_J Is Nothing Then
					   Me._UFNf_nfe_J = TearOff.UFNf_nfe
					End If
					Return Me._UFNf_nfe_J
				End Get
			End Property

			Public ReadOnly Property Obs_nfe() As JoinCondition
				Get
					If Me._Obs_nfe_J Is Nothing Then
					   Me._Obs_nfe_J = TearOff.Obs_nfe
					End If
					Return Me._Obs_nfe_J
				End Get
			End Property

			Public ReadOnly Property Status_nfe() As JoinCondition
				Get
					If Me._Status_nfe_J Is Nothing Then
					   Me._Status_nfe_J = TearOff.Status_nfe
					End If
					Return Me._Status_nfe_J
				End Get
			End Property

			Public ReadOnly Property CodServAux_nfe() As JoinCondition
				Get
					If Me._CodServAux_nfe_J Is Nothing Then
					   Me._CodServAux_nfe_J = TearOff.CodServAux_nfe
					End If
					Return Me._CodServAux_nfe_J
				End Get
			End Property

			Public ReadOnly Property DataCad_nfe() As JoinCondition
				Get
					If Me._DataCad_nfe_J Is Nothing Then
					   ' DataCad_nfe and DataCadStatus_nfe use separate fields, so caching one
					   ' leaves the other Nothing until it is read.
					   Me._DataCad_nfe_J = TearOff.DataCad_nfe
					End If
					Return Me._DataCad_nfe_J
				End Get
			End Property

			Public ReadOnly Property UsrCadStatus_nfe() As JoinCondition
				Get
					If Me._UsrCadStatus_nfe_J Is Nothing Then
					   Me._UsrCadStatus_nfe_J = TearOff.UsrCadStatus_nfe
					End If
					Return Me._UsrCadStatus_nfe_J
				End Get
			End Property

			Public ReadOnly Property DataCadStatus_nfe() As JoinCondition
				Get
					If Me._DataCadStatus_nfe_J Is Nothing Then
					   Me._DataCadStatus_nfe_J = TearOff.DataCadStatus_nfe
					End If
					Return Me._DataCadStatus_nfe_J
				End Get
			End Property

			Public ReadOnly Property EmpresaEscr_nfe() As JoinCondition
				Get
					If Me._EmpresaEscr_nfe_J Is Nothing Then
					   Me._EmpresaEscr_nfe_J = TearOff.EmpresaEscr_nfe
					End If
					Return Me._EmpresaEscr_nfe_J
				End Get
			End Property

			Public ReadOnly Property Num_nfe() As JoinCondition
				Get
					If Me._Num_nfe_J Is Nothing Then
					   Me._Num_nfe_J = TearOff.Num_nfe
					End If
					Return Me._Num_nfe_J
				End Get
			End Property

			Public ReadOnly Property EspecieAux_nfe() As JoinCondition
				Get
					If Me._EspecieAux_nfe_J Is Nothing Then
					   Me._EspecieAux_nfe_J = TearOff.EspecieAux_nfe
					End If
					Return Me._EspecieAux_nfe_J
				End Get
			End Property

			Public ReadOnly Property SerieAux_nfe() As JoinCondition
				Get
					If Me._SerieAux_nfe_J Is Nothing Then
					   Me._SerieAux_nfe_J = TearOff.SerieAux_nfe
					End If
					Return Me._SerieAux_nfe_J
				End Get
			End Property

			Public ReadOnly Property NumMnf_nfe() As JoinCondition
				Get
					If Me._NumMnf_nfe_J Is Nothing Then
					   Me._NumMnf_nfe_J = TearOff.NumMnf_nfe
					End If
					Return Me._NumMnf_nfe_J
				End Get
			End Property

			Public ReadOnly Property NfEletronica_nfe() As JoinCondition
				Get
					If Me._NfEletronica_nfe_J Is Nothing Then
					   Me._NfEletronica_nfe_J = TearOff.NfEletronica_nfe
					End If
					Return Me._NfEletronica_nfe_J
				End Get
			End Property

			Public ReadOnly Property NaturezaOperacaoAux_nfe() As JoinCondition
				Get
					If Me._NaturezaOperacaoAux_nfe_J Is Nothing Then
					   Me._NaturezaOperacaoAux_nfe_J = TearOff.NaturezaOperacaoAux_nfe
					End If
					Return Me._NaturezaOperacaoAux_nfe_J
				End Get
			End Property

			Public ReadOnly Property OptanteSimplesNacional_nfe() As JoinCondition
				Get
					If Me._OptanteSimplesNacional_nfe_J Is Nothing Then
					   ' Property name, field name and TearOff member name line up column for
					   ' column, as with OptanteSimplesNacional_nfe here; a mismatch would cache
					   ' one column's condition under another column's property.
					   Me._OptanteSimplesNacional_nfe_J = TearOff.OptanteSimplesNacional_nfe
					End If
					Return Me._OptanteSimplesNacional_nfe_J
				End Get
			End Property

			Public ReadOnly Property SPEDPisCofins_nfe() As JoinCondition
				Get
					If Me._SPEDPisCofins_nfe_J Is Nothing Then
					   Me._SPEDPisCofins_nfe_J = TearOff.SPEDPisCofins_nfe
					End If
					Return Me._SPEDPisCofins_nfe_J
				End Get
			End Property

			Public ReadOnly Property ObraRelAdm_nfe() As JoinCondition
				Get
					If Me._ObraRelAdm_nfe_J Is Nothing Then
					   Me._ObraRelAdm_nfe_J = TearOff.ObraRelAdm_nfe
					End If
					Return Me._ObraRelAdm_nfe_J
				End Get
			End Property

			Public ReadOnly Property NumRelAdm_nfe() As JoinCondition
				Get
					If Me._NumRelAdm_nfe_J Is Nothing Then
					   Me._NumRelAdm_nfe_J = TearOff.NumRelAdm_nfe
					End If
					Return Me._NumRelAdm_nfe_J
				End Get
			End Property

			Public ReadOnly Property ChaveNFe_nfe() As JoinCondition
				Get
					If Me._ChaveNFe_nfe_J Is Nothing Then
					   Me._ChaveNFe_nfe_J = TearOff.ChaveNFe_nfe
					End If
					Return Me._ChaveNFe_nfe_J
				End Get
			End Property

			Public ReadOnly Property NumCid_nfe() As JoinCondition
				Get
					If Me._NumCid_nfe_J Is Nothing Then
					   Me._NumCid_nfe_J = TearOff.NumCid_nfe
					End If
					Return Me._NumCid_nfe_J
				End Get
			End Property

			Public ReadOnly Property ClasseConsumo_nfe() As JoinCondition
				Get
					If Me._ClasseConsumo_nfe_J Is Nothing Then
					   Me._ClasseConsumo_nfe_J = TearOff.ClasseConsumo_nfe
					End If
					Return Me._ClasseConsumo_nfe_J
				End Get
			End Property

			Public ReadOnly Property TipoLigacao_nfe() As JoinCondition
				Get
					If Me._TipoLigacao_nfe_J Is Nothing Then
					   Me._TipoLigacao_nfe_J = TearOff.TipoLigacao_nfe
					End If
					Return Me._TipoLigacao_nfe_J
				End Get
			End Property

			Public ReadOnly Property GrupoTensao_nfe() As JoinCondition
				Get
					If Me._GrupoTensao_nfe_J Is Nothing Then
					   Me._GrupoTensao_nfe_J = TearOff.GrupoTensao_nfe
					End If
					Return Me._GrupoTensao_nfe_J
				End Get
			End Property

			Public ReadOnly Property TipoAssinante_nfe() As JoinCondition
				Get
					If Me._TipoAssinante_nfe_J Is Nothing Then
					   Me._TipoAssinante_nfe_J = TearOff.TipoAssinante_nfe
					End If
					Return Me._TipoAssinante_nfe_J
				End Get
			End Property

			Public ReadOnly Property Anexos_nfe() As JoinCondition
				Get
					If Me._Anexos_nfe_J Is Nothing Then
					   Me._Anexos_nfe_J = TearOff.Anexos_nfe
					End If
					Return Me._Anexos_nfe_J
				End Get
			End Property

			Public ReadOnly Property NFePropria_nfe() As JoinCondition
				Get
					If Me._NFePropria_nfe_J Is Nothing Then
					   Me._NFePropria_nfe_J = TearOff.NFePropria_nfe
					End If
					Return Me._NFePropria_nfe_J
				End Get
			End Property

			Public ReadOnly Property NumNfle_nfe() As JoinCondition
				Get
					If Me._NumNfle_nfe_J Is Nothing Then
					   Me._NumNfle_nfe_J = TearOff.NumNfle_nfe
					End If
					Return Me._NumNfle_nfe_J
				End Get
			End Property

			Public ReadOnly Property CodFisc_nfe() As JoinCondition
				Get
					If Me._CodFisc_nfe_J Is Nothing Then
					   Me._CodFisc_nfe_J = TearOff.CodFisc_nfe
					End If
					Return Me._CodFisc_nfe_J
				End Get
			End Property

			Public ReadOnly Property NumCsf_nfe() As JoinCondition
				Get
					If Me._NumCsf_nfe_J Is Nothing Then
					   Me._NumCsf_nfe_J = TearOff.NumCsf_nfe
					End If
					Return Me._NumCsf_nfe_J
				End Get
			End Property

			Public ReadOnly Property NumApd_nfe() As JoinCondition
				Get
					If Me._NumApd_nfe_J Is Nothing Then
					   Me._NumApd_nfe_J = TearOff.NumApd_nfe
					End If
					Return Me._NumApd_nfe_J
				End Get
			End Property

			Public ReadOnly Property EnviarSPEDReinf_nfe() As JoinCondition
				Get
					If Me._EnviarSPEDReinf_nfe_J Is Nothing Then
					   ' A read after ClearJoinConditions refills this field from TearOff and not
					   ' from JoinConditions, because the getter never looks in that collection.
					   Me._EnviarSPEDReinf_nfe_J = TearOff.EnviarSPEDReinf_nfe
					End If
					Return Me._EnviarSPEDReinf_nfe_J
				End Get
			End Property

			Public ReadOnly Property CodigoTtsr_nfe() As JoinCondition
				Get
					If Me._CodigoTtsr_nfe_J Is Nothing Then
					   Me._CodigoTtsr_nfe_J = TearOff.CodigoTtsr_nfe
					End If
					Return Me._CodigoTtsr_nfe_J
				End Get
			End Property

			Public ReadOnly Property Obra_nfe() As JoinCondition
				Get
					If Me._Obra_nfe_J Is Nothing Then
					   Me._Obra_nfe_J = TearOff.Obra_nfe
					End If
					Return Me._Obra_nfe_J
				End Get
			End Property

			Public ReadOnly Property TipoContribuinteICMS_nfe() As JoinCondition
				Get
					If Me._TipoContribuinteICMS_nfe_J Is Nothing Then
					   Me._TipoContribuinteICMS_nfe_J = TearOff.TipoContribuinteICMS_nfe
					End If
					Return Me._TipoContribuinteICMS_nfe_J
				End Get
			End Property

			Public ReadOnly Property CodTributacaoMunicipio_nfe() As JoinCondition
				Get
					If Me._CodTributacaoMunicipio_nfe_J Is Nothing Then
					   Me._CodTributacaoMunicipio_nfe_J = TearOff.CodTributacaoMunicipio_nfe
					End If
					Return Me._CodTributacaoMunicipio_nfe_J
				End Get
			End Property

            ''' <summary>
            ''' Same lazy caching as the other columns: the first read goes through TearOff, later
            ''' reads return the cached field.
            ''' </summary>
            Public ReadOnly Property CEIObra_nfe() As JoinCondition
                Get
                    If Me._CEIObra_nfe_J Is Nothing Then
                        Me._CEIObra_nfe_J = TearOff.CEIObra_nfe
                    End If
                    Return Me._CEIObra_nfe_J
                End Get
            End Property

            Public ReadOnly Property Origem_nfe() As JoinCondition
                Get
                    If Me._Origem_nfe_J Is Nothing Then
                        ' Origem_nfe works like CEIObra_nfe above. ClearJoinConditions also clears
                        ' its field, and this line then runs again on the next read.
                        Me._Origem_nfe_J = TearOff.Origem_nfe
                    End If
                    Return Me._Origem_nfe_J
                End Get
            End Property

		End Class

End Class 
