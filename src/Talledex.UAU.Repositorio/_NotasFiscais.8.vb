' Builds query helpers for the invoice entity. The where tear-off properties each create an
' equality filter on one column and register it on the entity's query at once. The aggregate
' clause hands out one AggregateParameter per column. It keeps the entity given to its
' constructor, creates its TearOffAggregateParameter on first need, and stores each column's
' parameter in a private field the first time that column is read. The first aggregate read of any
' column therefore also creates the tear-off, and later reads return stored objects without
' calling it. The where side keeps no such cache and changes the query on every read, and the
' EnterpriseServices import is compiled only when ISCOMPLUS is defined.
#If ISCOMPLUS Then
Imports System.EnterpriseServices
#End If
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports UAUADODB


Partial Public MustInherit Class _NotasFiscais
	Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's"
		Partial Public Class TearOffWhereParameter

#If False Then
			''' <summary>
			''' The clause this tear-off writes into. It must be set before any property below is
			''' read, or the getter fails with a NullReferenceException.
			''' </summary>
			Private _clause As WhereClause
#End If

#Region "WhereParameter TearOff's"
			''' <summary>
			''' Reading this property is not a plain lookup. Each read builds a new equality filter
			''' and appends it to the entity's query. Two reads in a row add two conditions, and a
			''' debugger watch on the property adds one too. All properties in this region follow
			''' the same pattern.
			''' </summary>
			Public ReadOnly Property NaturezaOperacaoAux_nf() As WhereParameter
				Get
					' The string literal repeats the property name by hand. Renaming the property
					' or column means changing the literal and the Parameters member together,
					' since the compiler does not tie them.
					Dim where As WhereParameter = New WhereParameter("NaturezaOperacaoAux_nf", Parameters.NaturezaOperacaoAux_nf, WhereParameter.Operand.Equal)
					' The filter is registered on the entity's query before the getter returns.
					' Discarding the returned object therefore does not cancel the condition.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' The returned object is the same instance just passed to AddWhereParemeter,
					' so a caller that sets anything on it is working on the object that was
					' handed to the query, not on a separate one.
					Return where
				End Get
			End Property

			''' <summary>
			''' Each tear-off property adds its own condition. Reading NumRPS_nf and then Obra_nf
			''' once each leaves two filters on the query, one per column.
			''' </summary>
			Public ReadOnly Property NumRPS_nf() As WhereParameter
				Get
					' The literal NumRPS_nf names the column, and Parameters.NumRPS_nf supplies
					' the parameter object that goes with it. The two arguments must name the same
					' column for the filter to match.
					Dim where As WhereParameter = New WhereParameter("NumRPS_nf", Parameters.NumRPS_nf, WhereParameter.Operand.Equal)
					' The filter goes to the query of the entity reached through _clause, together
					' with that entity's QuerySource. Every tear-off read on one clause therefore
					' lands on the same query.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Only equality is offered here, because each property fixes
			''' WhereParameter.Operand.Equal. A property read cannot ask for any other comparison.
			''' </summary>
			Public ReadOnly Property Estrangeiro_nf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Estrangeiro_nf", Parameters.Estrangeiro_nf, WhereParameter.Operand.Equal)
					' No check is made for an existing Estrangeiro_nf filter before adding. A
					' second read duplicates the condition rather than replacing the first one.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SPEDPisCofins_nf() As WhereParameter
				Get
					' The column name goes in as the first constructor argument and the Parameters
					' member as the second. Keeping both on SPEDPisCofins_nf is what pairs this
					' filter with its column.
					Dim where As WhereParameter = New WhereParameter("SPEDPisCofins_nf", Parameters.SPEDPisCofins_nf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Each read also constructs a fresh WhereParameter, so two reads of NumNfle_nf return
			''' two different objects. The cached aggregate properties further down behave
			''' differently.
			''' </summary>
			Public ReadOnly Property NumNfle_nf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumNfle_nf", Parameters.NumNfle_nf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IncidenciaTributaria_nf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("IncidenciaTributaria_nf", Parameters.IncidenciaTributaria_nf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumRPSPrefeitura_nf() As WhereParameter
				Get
					' NumRPSPrefeitura_nf and NumRPS_nf are separate columns with separate
					' properties. Reading one adds no filter on the other.
					Dim where As WhereParameter = New WhereParameter("NumRPSPrefeitura_nf", Parameters.NumRPSPrefeitura_nf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCsf_nf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumCsf_nf", Parameters.NumCsf_nf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EnviarSPEDReinf_nf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("EnviarSPEDReinf_nf", Parameters.EnviarSPEDReinf_nf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoTtsr_nf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodigoTtsr_nf", Parameters.CodigoTtsr_nf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_nf() As WhereParameter
				Get
					' Reading Obra_nf twice adds two equality conditions on the same column, not
					' one condition holding two values.
					Dim where As WhereParameter = New WhereParameter("Obra_nf", Parameters.Obra_nf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

            ''' <summary>
            ''' Same side effect as above: every read of MeioPagamento_nf appends another equality
            ''' filter to the query.
            ''' </summary>
            Public ReadOnly Property MeioPagamento_nf() As WhereParameter
                Get
                    ' A new WhereParameter is built on each read. The MeioPagamento_nf literal
                    ' must name the same column as the Parameters member passed beside it.
                    Dim where As WhereParameter = New WhereParameter("MeioPagamento_nf", Parameters.MeioPagamento_nf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoContribuinteICMS_nf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipoContribuinteICMS_nf", Parameters.TipoContribuinteICMS_nf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ConsumidorFinal_nf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ConsumidorFinal_nf", Parameters.ConsumidorFinal_nf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescrMeioPagamento_nf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DescrMeioPagamento_nf", Parameters.DescrMeioPagamento_nf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Origem_nf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Origem_nf", Parameters.Origem_nf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodigoNbs_nf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodigoNbs_nf", Parameters.CodigoNbs_nf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodigoTctn_nf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodigoTctn_nf", Parameters.CodigoTctn_nf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same side effect as the other tear-offs: each read appends a CodPesIntermediario_nf
            ''' equality filter.
            ''' </summary>
            Public ReadOnly Property CodPesIntermediario_nf() As WhereParameter
                Get
                    ' The same side effect holds here as for every other tear-off. Code that only
                    ' wants to look at this property, for example to check whether a filter
                    ' exists, must not read it.
                    Dim where As WhereParameter = New WhereParameter("CodPesIntermediario_nf", Parameters.CodPesIntermediario_nf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

#End Region

        End Class

#End Region

    End Class

#End Region

#Region "Aggregate Clause"
	<Runtime.InteropServices.ComVisible(False)> Partial Public Class AggregateClause
		''' <summary>
		''' Aggregate helper bound to one entity. The ComVisible(False) attribute keeps this type
		''' hidden from COM, even in builds where ISCOMPLUS is defined.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			' The entity is stored as given, with no check for Nothing. No other member here
			' assigns _entity, so the clause keeps this reference for its whole life.
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' The tear-off is created on first use and then reused for the life of this clause. Every
		''' cached aggregate property below goes through this single instance.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' Nothing means the tear-off has not been created yet. After the first read the
				' field is never reset in this class.
				If _tearOff Is Nothing Then
					' Passing Me ties the new tear-off to this clause. Each AggregateClause
					' therefore builds its own tear-off, and one clause's cached parameters never
					' appear in another clause.
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				' The same instance comes back on every later read, which is what lets all the
				' cached properties below share one tear-off.
				Return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"

			''' <summary>
			''' Unlike the where tear-offs, aggregate properties are cached. TearOff.Empresa_nf is
			''' asked once per clause, and later reads return the same AggregateParameter instance.
			''' Settings made on that instance therefore persist across reads.
			''' </summary>
			Public ReadOnly Property Empresa_nf() As AggregateParameter
				Get
					' If TearOff.Empresa_nf returns Nothing, nothing is cached and the next read
					' calls it again.
					If _Empresa_nf_W Is Nothing Then
						' Example: on a fresh clause, the first read of Empresa_nf finds
						' _Empresa_nf_W is Nothing and reads TearOff, which creates _tearOff. It
						' then asks that tear-off for Empresa_nf and stores the result in
						' _Empresa_nf_W.
						_Empresa_nf_W = TearOff.Empresa_nf
					End If
					' A second read of Empresa_nf skips the block above and returns the stored
					' object without touching TearOff at all.
					Return _Empresa_nf_W
				End Get
			End Property

			''' <summary>
			''' Serie_nf and the properties after it repeat the Empresa_nf pattern, each with its
			''' own field. Fetching one column never fills another column's cache.
			''' </summary>
			Public ReadOnly Property Serie_nf() As AggregateParameter
				Get
					If _Serie_nf_W Is Nothing Then
						_Serie_nf_W = TearOff.Serie_nf
					End If
					Return _Serie_nf_W
				End Get
			End Property

			Public ReadOnly Property Tipo_nf() As AggregateParameter
				Get
					If _Tipo_nf_W Is Nothing Then
						_Tipo_nf_W = TearOff.Tipo_nf
					End If
					Return _Tipo_nf_W
				End Get
			End Property

			Public ReadOnly Property Status_nf() As AggregateParameter
				Get
					If _Status_nf_W Is Nothing Then
						_Status_nf_W = TearOff.Status_nf
					End If
					Return _Status_nf_W
				End Get
			End Property

			Public ReadOnly Property IESubst_nf() As AggregateParameter
				Get
					If _IESubst_nf_W Is Nothing Then
						_IESubst_nf_W = TearOff.IESubst_nf
					End If
					Return _IESubst_nf_W
				End Get
			End Property

			Public ReadOnly Property DataEmis_nf() As AggregateParameter
				Get
					If _DataEmis_nf_W Is Nothing Then
						_DataEmis_nf_W = TearOff.DataEmis_nf
					End If
					Return _DataEmis_nf_W
				End Get
			End Property

			Public ReadOnly Property DataSaiEnt_nf() As AggregateParameter
				Get
					If _DataSaiEnt_nf_W Is Nothing Then
						_DataSaiEnt_nf_W = TearOff.DataSaiEnt_nf
					End If
					Return _DataSaiEnt_nf_W
				End Get
			End Property

			Public ReadOnly Property CodPes_nf() As AggregateParameter
				Get
					If _CodPes_nf_W Is Nothing Then
						_CodPes_nf_W = TearOff.CodPes_nf
					End If
					Return _CodPes_nf_W
				End Get
			End Property

			Public ReadOnly Property PracaPgto_nf() As AggregateParameter
				Get
					If _PracaPgto_nf_W Is Nothing Then
						_PracaPgto_nf_W = TearOff.PracaPgto_nf
					End If
					Return _PracaPgto_nf_W
				End Get
			End Property

			Public ReadOnly Property UfPgto_nf() As AggregateParameter
				Get
					If _UfPgto_nf_W Is Nothing Then
						_UfPgto_nf_W = TearOff.UfPgto_nf
					End If
					Return _UfPgto_nf_W
				End Get
			End Property

			''' <summary>
			''' Cached like the others. Repeated reads of ValorTotNota_nf within one clause share a
			''' single AggregateParameter, so it cannot be used twice with different settings.
			''' </summary>
			Public ReadOnly Property ValorTotNota_nf() As AggregateParameter
				Get
					' Only the Nothing test is made. The stored instance is returned as it stands,
					' including any settings a caller changed on it during an earlier read.
					If _ValorTotNota_nf_W Is Nothing Then
						_ValorTotNota_nf_W = TearOff.ValorTotNota_nf
					End If
					Return _ValorTotNota_nf_W
				End Get
			End Property

			Public ReadOnly Property Especie_nf() As AggregateParameter
				Get
					If _Especie_nf_W Is Nothing Then
						_Especie_nf_W = TearOff.Especie_nf
					End If
					Return _Especie_nf_W
				End Get
			End Property

			Public ReadOnly Property Usuario_nf() As AggregateParameter
				Get
					If _Usuario_nf_W Is Nothing Then
						_Usuario_nf_W = TearOff.Usuario_nf
					End If
					Return _Usuario_nf_W
				End Get
			End Property

			Public ReadOnly Property Obs_nf() As AggregateParameter
				Get
					If _Obs_nf_W Is Nothing Then
						_Obs_nf_W = TearOff.Obs_nf
					End If
					Return _Obs_nf_W
				End Get
			End Property

			Public ReadOnly Property CondPgto_nf() As AggregateParameter
				Get
					If _CondPgto_nf_W Is Nothing Then
						_CondPgto_nf_W = TearOff.CondPgto_nf
					End If
					Return _CondPgto_nf_W
				End Get
			End Property

			Public ReadOnly Property CodFisc_nf() As AggregateParameter
				Get
					If _CodFisc_nf_W Is Nothing Then
						_CodFisc_nf_W = TearOff.CodFisc_nf
					End If
					Return _CodFisc_nf_W
				End Get
			End Property

			Public ReadOnly Property CodServAux_nf() As AggregateParameter
				Get
					If _CodServAux_nf_W Is Nothing Then
						_CodServAux_nf_W = TearOff.CodServAux_nf
					End If
					Return _CodServAux_nf_W
				End Get
			End Property

			Public ReadOnly Property DataCad_nf() As AggregateParameter
				Get
					If _DataCad_nf_W Is Nothing Then
						_DataCad_nf_W = TearOff.DataCad_nf
					End If
					Return _DataCad_nf_W
				End Get
			End Property

			Public ReadOnly Property EmpresaEscr_nf() As AggregateParameter
				Get
					If _EmpresaEscr_nf_W Is Nothing Then
						_EmpresaEscr_nf_W = TearOff.EmpresaEscr_nf
					End If
					Return _EmpresaEscr_nf_W
				End Get
			End Property

			''' <summary>
			''' Num_nf is, with Empresa_nf, a key column, but it is cached exactly like the others.
			''' Nothing in this clause treats key columns differently.
			''' </summary>
			Public ReadOnly Property Num_nf() As AggregateParameter
				Get
					If _Num_nf_W Is Nothing Then
						_Num_nf_W = TearOff.Num_nf
					End If
					Return _Num_nf_W
				End Get
			End Property

			Public ReadOnly Property NumCid_nf() As AggregateParameter
				Get
					If _NumCid_nf_W Is Nothing Then
						_NumCid_nf_W = TearOff.NumCid_nf
					End If
					Return _NumCid_nf_W
				End Get
			End Property

			Public ReadOnly Property NumNfAux_nf() As AggregateParameter
				Get
					If _NumNfAux_nf_W Is Nothing Then
						_NumNfAux_nf_W = TearOff.NumNfAux_nf
					End If
					Return _NumNfAux_nf_W
				End Get
			End Property

			Public ReadOnly Property NfEletronica_nf() As AggregateParameter
				Get
					If _NfEletronica_nf_W Is Nothing Then
						_NfEletronica_nf_W = TearOff.NfEletronica_nf
					End If
					Return _NfEletronica_nf_W
				End Get
			End Property

			Public ReadOnly Property IndPag_nf() As AggregateParameter
				Get
					If _IndPag_nf_W Is Nothing Then
						_IndPag_nf_W = TearOff.IndPag_nf
					End If
					Return _IndPag_nf_W
				End Get
			End Property

			Public ReadOnly Property CNAE_nf() As AggregateParameter
				Get
					If _CNAE_nf_W Is Nothing Then
						_CNAE_nf_W = TearOff.CNAE_nf
					End If
					Return _CNAE_nf_W
				End Get
			End Property

			Public ReadOnly Property RetiradaDif_nf() As AggregateParameter
				Get
					If _RetiradaDif_nf_W Is Nothing Then
						_RetiradaDif_nf_W = TearOff.RetiradaDif_nf
					End If
					Return _RetiradaDif_nf_W
				End Get
			End Property

			Public ReadOnly Property EntregaDif_nf() As AggregateParameter
				Get
					If _EntregaDif_nf_W Is Nothing Then
						_EntregaDif_nf_W = TearOff.EntregaDif_nf
					End If
					Return _EntregaDif_nf_W
				End Get
			End Property

			Public ReadOnly Property EspecieAux_nf() As AggregateParameter
				Get
					If _EspecieAux_nf_W Is Nothing Then
						_EspecieAux_nf_W = TearOff.EspecieAux_nf
					End If
					Return _EspecieAux_nf_W
				End Get
			End Property

			Public ReadOnly Property SerieAux_nf() As AggregateParameter
				Get
					If _SerieAux_nf_W Is Nothing Then
						_SerieAux_nf_W = TearOff.SerieAux_nf
					End If
					Return _SerieAux_nf_W
				End Get
			End Property

			''' <summary>
			''' SituacaoAux_nf is fetched from TearOff only on its own first read. Reading other
			''' aggregate properties before it leaves this cache empty.
			''' </summary>
			Public ReadOnly Property SituacaoAux_nf() As AggregateParameter
				Get
					If _SituacaoAux_nf_W Is Nothing Then
						_SituacaoAux_nf_W = TearOff.SituacaoAux_nf
					End If
					Return _SituacaoAux_nf_W
				End Get
			End Property

			Public ReadOnly Property NumFinalAux_nf() As AggregateParameter
				Get
					If _NumFinalAux_nf_W Is Nothing Then
						_NumFinalAux_nf_W = TearOff.NumFinalAux_nf
					End If
					Return _NumFinalAux_nf_W
				End Get
			End Property

			Public ReadOnly Property NumPagLivroAux_nf() As AggregateParameter
				Get
					If _NumPagLivroAux_nf_W Is Nothing Then
						_NumPagLivroAux_nf_W = TearOff.NumPagLivroAux_nf
					End If
					Return _NumPagLivroAux_nf_W
				End Get
			End Property

			Public ReadOnly Property ObejtoIsentoAux_nf() As AggregateParameter
				Get
					If _ObejtoIsentoAux_nf_W Is Nothing Then
						_ObejtoIsentoAux_nf_W = TearOff.ObejtoIsentoAux_nf
					End If
					Return _ObejtoIsentoAux_nf_W
				End Get
			End Property

			Public ReadOnly Property NumMnf_nf() As AggregateParameter
				Get
					If _NumMnf_nf_W Is Nothing Then
						_NumMnf_nf_W = TearOff.NumMnf_nf
					End If
					Return _NumMnf_nf_W
				End Get
			End Property

			''' <summary>
			''' Same name as the where tear-off above, but different behaviour. This one is read
			''' once and cached, while the where version appends a filter on every read.
			''' </summary>
			Public ReadOnly Property NaturezaOperacaoAux_nf() As AggregateParameter
				Get
					If _NaturezaOperacaoAux_nf_W Is Nothing Then
						_NaturezaOperacaoAux_nf_W = TearOff.NaturezaOperacaoAux_nf
					End If
					Return _NaturezaOperacaoAux_nf_W
				End Get
			End Property

			Public ReadOnly Property NumRPS_nf() As AggregateParameter
				Get
					If _NumRPS_nf_W Is Nothing Then
						_NumRPS_nf_W = TearOff.NumRPS_nf
					End If
					Return _NumRPS_nf_W
				End Get
			End Property

			Public ReadOnly Property Estrangeiro_nf() As AggregateParameter
				Get
					If _Estrangeiro_nf_W Is Nothing Then
						_Estrangeiro_nf_W = TearOff.Estrangeiro_nf
					End If
					Return _Estrangeiro_nf_W
				End Get
			End Property

			Public ReadOnly Property SPEDPisCofins_nf() As AggregateParameter
				Get
					If _SPEDPisCofins_nf_W Is Nothing Then
						_SPEDPisCofins_nf_W = TearOff.SPEDPisCofins_nf
					End If
					Return _SPEDPisCofins_nf_W
				End Get
			End Property

			Public ReadOnly Property NumNfle_nf() As AggregateParameter
				Get
					If _NumNfle_nf_W Is Nothing Then
						_NumNfle_nf_W = TearOff.NumNfle_nf
					End If
					Return _NumNfle_nf_W
				End Get
			End Property

			''' <summary>
			''' Like the rest, this property reads and writes only its own _W field. Adding an
			''' aggregate column means adding both a property like this one and a matching field
			''' below.
			''' </summary>
			Public ReadOnly Property IncidenciaTributaria_nf() As AggregateParameter
				Get
					If _IncidenciaTributaria_nf_W Is Nothing Then
						_IncidenciaTributaria_nf_W = TearOff.IncidenciaTributaria_nf
					End If
					Return _IncidenciaTributaria_nf_W
				End Get
			End Property

			Public ReadOnly Property NumRPSPrefeitura_nf() As AggregateParameter
				Get
					If _NumRPSPrefeitura_nf_W Is Nothing Then
						_NumRPSPrefeitura_nf_W = TearOff.NumRPSPrefeitura_nf
					End If
					Return _NumRPSPrefeitura_nf_W
				End Get
			End Property

			Public ReadOnly Property NumCsf_nf() As AggregateParameter
				Get
					If _NumCsf_nf_W Is Nothing Then
						_NumCsf_nf_W = TearOff.NumCsf_nf
					End If
					Return _NumCsf_nf_W
				End Get
			End Property

			Public ReadOnly Property EnviarSPEDReinf_nf() As AggregateParameter
				Get
					If _EnviarSPEDReinf_nf_W Is Nothing Then
						_EnviarSPEDReinf_nf_W = TearOff.EnviarSPEDReinf_nf
					End If
					Return _EnviarSPEDReinf_nf_W
				End Get
			End Property

			Public ReadOnly Property CodigoTtsr_nf() As AggregateParameter
				Get
					If _CodigoTtsr_nf_W Is Nothing Then
						_CodigoTtsr_nf_W = TearOff.CodigoTtsr_nf
					End If
					Return _CodigoTtsr_nf_W
				End Get
			End Property

			Public ReadOnly Property Obra_nf() As AggregateParameter
				Get
					If _Obra_nf_W Is Nothing Then
						_Obra_nf_W = TearOff.Obra_nf
					End If
					Return _Obra_nf_W
				End Get
			End Property

            ''' <summary>
            ''' Cached the same way. The first read goes through TearOff.MeioPagamento_nf, and later
            ''' reads return the stored instance.
            ''' </summary>
            Public ReadOnly Property MeioPagamento_nf() As AggregateParameter
                Get
                    If _MeioPagamento_nf_W Is Nothing Then
                        _MeioPagamento_nf_W = TearOff.MeioPagamento_nf
                    End If
                    Return _MeioPagamento_nf_W
                End Get
            End Property

            ''' <summary>
            ''' TipoContribuinteICMS_nf follows the same lazy rule. If no other aggregate property
            ''' has been read yet, its first read also creates the tear-off.
            ''' </summary>
            Public ReadOnly Property TipoContribuinteICMS_nf() As AggregateParameter
                Get
                    If _TipoContribuinteICMS_nf_W Is Nothing Then
                        _TipoContribuinteICMS_nf_W = TearOff.TipoContribuinteICMS_nf
                    End If
                    Return _TipoContribuinteICMS_nf_W
                End Get
            End Property

            Public ReadOnly Property ConsumidorFinal_nf() As AggregateParameter
                Get
                    If _ConsumidorFinal_nf_W Is Nothing Then
                        _ConsumidorFinal_nf_W = TearOff.ConsumidorFinal_nf
                    End If
                    Return _ConsumidorFinal_nf_W
                End Get
            End Property

            Public ReadOnly Property DescrMeioPagamento_nf() As AggregateParameter
                Get
                    If _DescrMeioPagamento_nf_W Is Nothing Then
                        _DescrMeioPagamento_nf_W = TearOff.DescrMeioPagamento_nf
                    End If
                    Return _DescrMeioPagamento_nf_W
                End Get
            End Property

            ''' <summary>
            ''' For example, reading Origem_nf three times calls TearOff.Origem_nf once, as long as
            ''' the first call returns an object. The other two reads return _Origem_nf_W directly.
            ''' </summary>
            Public ReadOnly Property Origem_nf() As AggregateParameter
                Get
                    If _Origem_nf_W Is Nothing Then
                        _Origem_nf_W = TearOff.Origem_nf
                    End If
                    Return _Origem_nf_W
                End Get
            End Property

            ''' <summary>
            ''' Same caching as the other aggregate properties.
            ''' </summary>
            Public ReadOnly Property CodigoNbs_nf() As AggregateParameter
                Get
                    If _CodigoNbs_nf_W Is Nothing Then
                        _CodigoNbs_nf_W = TearOff.CodigoNbs_nf
                    End If
                    Return _CodigoNbs_nf_W
                End Get
            End Property

#End Region	
	
		''' <summary>
		''' Each field starts as Nothing, which its property treats as "not fetched yet". Setting a
		''' field back to Nothing makes the next read go through TearOff again.
		''' </summary>
		Private _Empresa_nf_W As AggregateParameter = Nothing
		''' <summary>
		''' Like _Empresa_nf_W, this field starts as Nothing. The explicit initializer has the same
		''' effect as the default value of a reference field.
		''' </summary>
		Private _Serie_nf_W As AggregateParameter = Nothing
		Private _Tipo_nf_W As AggregateParameter = Nothing
		Private _Status_nf_W As AggregateParameter = Nothing
		Private _IESubst_nf_W As AggregateParameter = Nothing
		Private _DataEmis_nf_W As AggregateParameter = Nothing
		Private _DataSaiEnt_nf_W As AggregateParameter = Nothing
		Private _CodPes_nf_W As AggregateParameter = Nothing
		Private _PracaPgto_nf_W As AggregateParameter = Nothing
		Private _UfPgto_nf_W As AggregateParameter = Nothing
		''' <summary>
		''' Holds the one parameter for ValorTotNota_nf that every read of that property on this
		''' clause shares.
		''' </summary>
		Private _ValorTotNota_nf_W As AggregateParameter = Nothing
		Private _Especie_nf_W As AggregateParameter = Nothing
		Private _Usuario_nf_W As AggregateParameter = Nothing
		Private _Obs_nf_W As AggregateParameter = Nothing
		Private _CondPgto_nf_W As AggregateParameter = Nothing
		Private _CodFisc_nf_W As AggregateParameter = Nothing
		Private _CodServAux_nf_W As AggregateParameter = Nothing
		Private _DataCad_nf_W As AggregateParameter = Nothing
		Private _EmpresaEscr_nf_W As AggregateParameter = Nothing
		''' <summary>
		''' Filled on the first read of Num_nf and never reset by any code in this class.
		''' </summary>
		Private _Num_nf_W As AggregateParameter = Nothing
		Private _NumCid_nf_W As AggregateParameter = Nothing
		Private _NumNfAux_nf_W As AggregateParameter = Nothing
		Private _NfEletronica_nf_W As AggregateParameter = Nothing
		Private _IndPag_nf_W As AggregateParameter = Nothing
		Private _CNAE_nf_W As AggregateParameter = Nothing
		Private _RetiradaDif_nf_W As AggregateParameter = Nothing
		Private _EntregaDif_nf_W As AggregateParameter = Nothing
		Private _EspecieAux_nf_W As AggregateParameter = Nothing
		Private _SerieAux_nf_W As AggregateParameter = Nothing
		Private _SituacaoAux_nf_W As AggregateParameter = Nothing
		Private _NumFinalAux_nf_W As AggregateParameter = Nothing
		Private _NumPagLivroAux_nf_W As AggregateParameter = Nothing
		Private _ObejtoIsentoAux_nf_W As AggregateParameter = Nothing
		Private _NumMnf_nf_W As AggregateParameter = Nothing
		''' <summary>
		''' Cache for the aggregate NaturezaOperacaoAux_nf only. The where tear-off of the same name
		''' keeps no field and builds a new object on every read.
		''' </summary>
		Private _NaturezaOperacaoAux_nf_W As AggregateParameter = Nothing
		Private _NumRPS_nf_W As AggregateParameter = Nothing
		Private _Estrangeiro_nf_W As AggregateParameter = Nothing
		Private _SPEDPisCofins_nf_W As AggregateParameter = Nothing
		Private _NumNfle_nf_W As AggregateParameter = Nothing
		Private _IncidenciaTributaria_nf_W As AggregateParameter = Nothing
		Private _NumRPSPrefeitura_nf_W As AggregateParameter = Nothing
		Private _NumCsf_nf_W As AggregateParameter = Nothing
		Private _EnviarSPEDReinf_nf_W As AggregateParameter = Nothing
		Private _CodigoTtsr_nf_W As AggregateParameter = Nothing
		Private _Obra_nf_W As AggregateParameter = Nothing
        Private _MeioPagamento_nf_W As AggregateParameter = Nothing
        Private _TipoContribuinteICMS_nf_W As AggregateParameter = Nothing
        Private _ConsumidorFinal_nf_W As AggregateParameter = Nothing
		Private _DescrMeioPagamento_nf_W As AggregateParameter = Nothing
		Private _Origem_nf_W As AggregateParameter = Nothing
		Private _CodigoNbs_nf_W As AggregateParameter = Nothing
        ''' <summary>
        ''' The caches for CodigoTctn_nf and CodPesIntermediario_nf follow the same rule: Nothing
        ''' until the first fetch, then the stored instance.
        ''' </summary>
        Private _CodigoTctn_nf_W As AggregateParameter = Nothing
        Private _CodPesIntermediario_nf_W As AggregateParameter = Nothing

        ''' <summary>
        ''' The entity this clause was built for, set only by the constructor.
        ''' </summary>
        Private _entity As BusinessEntity
		''' <summary>
		''' Lazily created by the TearOff property. Read it through that property rather than
		''' directly, since the field stays Nothing until the first access.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter
    End Class	
#End Region	

End Class
