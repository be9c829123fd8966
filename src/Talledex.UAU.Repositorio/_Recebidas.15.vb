' Builds query filters and aggregate column accessors for the _Recebidas entity, with one member
' per column. Each property of TearOffWhereParameter creates a new WhereParameter for one column
' with the Equal operand. It registers that parameter right away on the owning entity's Query
' under the entity's QuerySource, then returns it to the caller. AggregateClause keeps the entity
' it was built with and creates one TearOffAggregateParameter on first use. Each of its column
' properties takes its AggregateParameter from that tear-off once and caches it in a private
' field. So where conditions pile up with every read, while an aggregate parameter is fetched once
' per clause and then reused.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Recebidas
	Inherits SqlClientEntity

		Partial Public Class WhereClause
		Partial Public Class TearOffWhereParameter

			''' <summary>
			''' Each read builds a fresh equality condition on CobrarImposto_rec and adds it to the
			''' entity's query at once. Reading this property twice therefore leaves two conditions
			''' in the query, not one.
			''' </summary>
			Public ReadOnly Property CobrarImposto_rec() As WhereParameter
				Get
					' The column name string must stay matched to the Parameters.CobrarImposto_rec
					' definition beside it. Equal is only the starting operand, and the caller
					' gets the object back to adjust.
					Dim where As WhereParameter = New WhereParameter("CobrarImposto_rec", Parameters.CobrarImposto_rec, WhereParameter.Operand.Equal)
					' The path _clause._entity leads back to the entity that owns this where
					' clause. The condition is registered under that entity's QuerySource as it
					' stands at the moment of the read.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' The object returned is the one already held by the query, so a value or
					' operand the caller sets on it afterwards is seen by that query.
					Return where
				End Get
			End Property

			''' <summary>
			''' Follows the CobrarImposto_rec pattern for CobrarCorrecao_rec: a new Equal condition
			''' is added on every read, so one read per wanted filter is the rule.
			''' </summary>
			Public ReadOnly Property CobrarCorrecao_rec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CobrarCorrecao_rec", Parameters.CobrarCorrecao_rec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Adds an Equal condition on CobrarCPMF_rec to the query each time it is read. The
			''' condition is returned so the caller can adjust it.
			''' </summary>
			Public ReadOnly Property CobrarCPMF_rec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CobrarCPMF_rec", Parameters.CobrarCPMF_rec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Each read appends another RepassarLocador_rec equality to the entity's query. Two
			''' reads mean two conditions that must both hold.
			''' </summary>
			Public ReadOnly Property RepassarLocador_rec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("RepassarLocador_rec", Parameters.RepassarLocador_rec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Registers a new Equal filter on ValDescontoCusta_rec, tied to
			''' Parameters.ValDescontoCusta_rec, and returns it.
			''' </summary>
			Public ReadOnly Property ValDescontoCusta_rec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValDescontoCusta_rec", Parameters.ValDescontoCusta_rec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Like ValDescontoCusta_rec but for the ValDescontoCustaConf_rec column. The filter is
			''' added at once, before the caller sets anything on it.
			''' </summary>
			Public ReadOnly Property ValDescontoCustaConf_rec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValDescontoCustaConf_rec", Parameters.ValDescontoCustaConf_rec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Each access puts one more CapDescontoCusta_rec equality condition into the entity's
			''' query.
			''' </summary>
			Public ReadOnly Property CapDescontoCusta_rec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapDescontoCusta_rec", Parameters.CapDescontoCusta_rec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Builds and registers an Equal condition on ValDescontoImposto_rec against the
			''' entity's current QuerySource.
			''' </summary>
			Public ReadOnly Property ValDescontoImposto_rec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValDescontoImposto_rec", Parameters.ValDescontoImposto_rec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Adds a ValDescontoImpostoConf_rec equality filter to the query and hands back that
			''' same filter object.
			''' </summary>
			Public ReadOnly Property ValDescontoImpostoConf_rec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValDescontoImpostoConf_rec", Parameters.ValDescontoImpostoConf_rec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Every read appends a TotParcGrupo_rec condition, so the property should be read once
			''' per filter the caller wants.
			''' </summary>
			Public ReadOnly Property TotParcGrupo_rec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TotParcGrupo_rec", Parameters.TotParcGrupo_rec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Registers a new Equal filter on DataCad_Rec. Any other comparison has to be set on
			''' the returned object, because Equal is what it starts with.
			''' </summary>
			Public ReadOnly Property DataCad_Rec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataCad_Rec", Parameters.DataCad_Rec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Adds an equality condition on DtJurosComJuros_Rec, bound to
			''' Parameters.DtJurosComJuros_Rec, to the entity's query.
			''' </summary>
			Public ReadOnly Property DtJurosComJuros_Rec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DtJurosComJuros_Rec", Parameters.DtJurosComJuros_Rec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Each read puts a new Obs_rec equality filter into the query and returns it for the
			''' caller to fill in.
			''' </summary>
			Public ReadOnly Property Obs_rec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Obs_rec", Parameters.Obs_rec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Registers an Equal condition on DataIniPeriodoAluguel_rec under the entity's
			''' QuerySource and returns it.
			''' </summary>
			Public ReadOnly Property DataIniPeriodoAluguel_rec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataIniPeriodoAluguel_rec", Parameters.DataIniPeriodoAluguel_rec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Adds one more CapRepasse_Rec equality condition to the query on every access.
			''' </summary>
			Public ReadOnly Property CapRepasse_Rec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapRepasse_Rec", Parameters.CapRepasse_Rec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Builds an Equal filter on NumeroBanco_rec and registers it before returning, so it
			''' is already part of the query when the caller receives it.
			''' </summary>
			Public ReadOnly Property NumeroBanco_rec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumeroBanco_rec", Parameters.NumeroBanco_rec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Each read appends a ContaBanco_rec equality condition to the entity's query.
			''' </summary>
			Public ReadOnly Property ContaBanco_rec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ContaBanco_rec", Parameters.ContaBanco_rec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Registers a new Equal condition on NumPcb_rec, matched to Parameters.NumPcb_rec, and
			''' returns it.
			''' </summary>
			Public ReadOnly Property NumPcb_rec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumPcb_rec", Parameters.NumPcb_rec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Adds a DataSegJuros_rec equality filter to the query each time the property is read.
			''' </summary>
			Public ReadOnly Property DataSegJuros_rec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataSegJuros_rec", Parameters.DataSegJuros_rec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Each access registers another PorcSegJuros_rec condition. Reading it twice filters
			''' on that column twice.
			''' </summary>
			Public ReadOnly Property PorcSegJuros_rec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcSegJuros_rec", Parameters.PorcSegJuros_rec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Builds and adds an Equal condition on CarenciaAtraso_rec against the entity's
			''' QuerySource.
			''' </summary>
			Public ReadOnly Property CarenciaAtraso_rec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CarenciaAtraso_rec", Parameters.CarenciaAtraso_rec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Adds a CarenciaAtrasoCorrecao_rec equality filter to the query and returns the
			''' registered object.
			''' </summary>
			Public ReadOnly Property CarenciaAtrasoCorrecao_rec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CarenciaAtrasoCorrecao_rec", Parameters.CarenciaAtrasoCorrecao_rec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Every read appends a CobrarJurosProRata_rec equality condition to the entity's
			''' query.
			''' </summary>
			Public ReadOnly Property CobrarJurosProRata_rec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CobrarJurosProRata_rec", Parameters.CobrarJurosProRata_rec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Registers a new Equal filter on TipoSeguro_rec, bound to Parameters.TipoSeguro_rec.
			''' </summary>
			Public ReadOnly Property TipoSeguro_rec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TipoSeguro_rec", Parameters.TipoSeguro_rec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Adds a ValorPrincipalPrice_rec equality condition on each access and returns it for
			''' further setup.
			''' </summary>
			Public ReadOnly Property ValorPrincipalPrice_rec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorPrincipalPrice_rec", Parameters.ValorPrincipalPrice_rec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Builds an Equal filter on ValorJurosPrice_rec and registers it in the query
			''' immediately.
			''' </summary>
			Public ReadOnly Property ValorJurosPrice_rec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorJurosPrice_rec", Parameters.ValorJurosPrice_rec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Each read adds a CobrarJurosProRataPrimeiroMes_rec equality condition, tied to the
			''' matching Parameters entry.
			''' </summary>
			Public ReadOnly Property CobrarJurosProRataPrimeiroMes_rec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CobrarJurosProRataPrimeiroMes_rec", Parameters.CobrarJurosProRataPrimeiroMes_rec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Registers a new CapDescontoCondicional_rec equality filter against the entity's
			''' current QuerySource.
			''' </summary>
			Public ReadOnly Property CapDescontoCondicional_rec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapDescontoCondicional_rec", Parameters.CapDescontoCondicional_rec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Adds an Equal condition on ValDescontoCondicional_rec to the query every time it is
			''' read.
			''' </summary>
			Public ReadOnly Property ValDescontoCondicional_rec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValDescontoCondicional_rec", Parameters.ValDescontoCondicional_rec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Appends a ValDescontoCondicionalConf_rec equality filter and returns the object the
			''' query now holds.
			''' </summary>
			Public ReadOnly Property ValDescontoCondicionalConf_rec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValDescontoCondicionalConf_rec", Parameters.ValDescontoCondicionalConf_rec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The last tear-off column property: it registers a new NumMdrPreferencial_rec
			''' equality condition on each read, like all those above.
			''' </summary>
			Public ReadOnly Property NumMdrPreferencial_rec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumMdrPreferencial_rec", Parameters.NumMdrPreferencial_rec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


		End Class
		End Class

		<System.Runtime.InteropServices.ComVisible(False)> _
		Partial Public Class AggregateClause

			''' <summary>
			''' Only stores the entity. No tear-off and no cached parameter is built here; each is
			''' made the first time its property is read.
			''' </summary>
			Public Sub New(ByVal entity As BusinessEntity)
				Me._entity = entity
			End Sub
			
			''' <summary>
			''' Created on first read and reused afterwards. All the cached column properties below
			''' therefore draw from one TearOffAggregateParameter, which is linked back to this
			''' clause through Me.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffAggregateParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = New TearOffAggregateParameter(Me)
					End If

					Return _tearOff
				End Get
			End Property

			''' <summary>
			''' The first read asks TearOff for Empresa_rec and keeps the result, and every later
			''' read returns that kept object. For example, two reads give one tear-off creation,
			''' one TearOff.Empresa_rec call and the same instance both times. Settings made after
			''' the first read therefore persist.
			''' </summary>
			Public ReadOnly Property Empresa_rec() As AggregateParameter
				Get
					If _Empresa_rec_W Is Nothing Then
						_Empresa_rec_W = TearOff.Empresa_rec
					End If
					Return _Empresa_rec_W
				End Get
			End Property

			''' <summary>
			''' Same lazy caching as Empresa_rec. The tear-off's NumVend_Rec is fetched once and
			''' then returned unchanged on each read.
			''' </summary>
			Public ReadOnly Property NumVend_Rec() As AggregateParameter
				Get
					If _NumVend_Rec_W Is Nothing Then
						_NumVend_Rec_W = TearOff.NumVend_Rec
					End If
					Return _NumVend_Rec_W
				End Get
			End Property

			''' <summary>
			''' The first access fills _Obra_Rec_W from the tear-off. After that, the stored
			''' instance is returned without asking TearOff again.
			''' </summary>
			Public ReadOnly Property Obra_Rec() As AggregateParameter
				Get
					If _Obra_Rec_W Is Nothing Then
						_Obra_Rec_W = TearOff.Obra_Rec
					End If
					Return _Obra_Rec_W
				End Get
			End Property

			''' <summary>
			''' The cached NumParc_Rec parameter is obtained from the tear-off only while its field
			''' is still Nothing.
			''' </summary>
			Public ReadOnly Property NumParc_Rec() As AggregateParameter
				Get
					If _NumParc_Rec_W Is Nothing Then
						_NumParc_Rec_W = TearOff.NumParc_Rec
					End If
					Return _NumParc_Rec_W
				End Get
			End Property

			''' <summary>
			''' Caches the tear-off's ParcType_Rec, so callers share one AggregateParameter for this
			''' column per clause.
			''' </summary>
			Public ReadOnly Property ParcType_Rec() As AggregateParameter
				Get
					If _ParcType_Rec_W Is Nothing Then
						_ParcType_Rec_W = TearOff.ParcType_Rec
					End If
					Return _ParcType_Rec_W
				End Get
			End Property

			''' <summary>
			''' Fetches Tipo_Rec from the tear-off on first read and returns the same cached object
			''' on every read after.
			''' </summary>
			Public ReadOnly Property Tipo_Rec() As AggregateParameter
				Get
					If _Tipo_Rec_W Is Nothing Then
						_Tipo_Rec_W = TearOff.Tipo_Rec
					End If
					Return _Tipo_Rec_W
				End Get
			End Property

			''' <summary>
			''' One cache slot per column, each starting as Nothing. The properties shown only ever
			''' fill a slot, never clear it, so a filled slot lasts as long as this clause.
			''' </summary>
			Private _Empresa_rec_W As AggregateParameter = Nothing
			Private _NumVend_Rec_W As AggregateParameter = Nothing
			Private _Obra_Rec_W As AggregateParameter = Nothing
			Private _NumParc_Rec_W As AggregateParameter = Nothing
			Private _ParcType_Rec_W As AggregateParameter = Nothing
			Private _Tipo_Rec_W As AggregateParameter = Nothing
			Private _NumParcGer_Rec_W As AggregateParameter = Nothing
			Private _NumReceb_Rec_W As AggregateParameter = Nothing
			Private _Data_Rec_W As AggregateParameter = Nothing
			Private _PorcentVl_Rec_W As AggregateParameter = Nothing
			Private _Valor_Rec_W As AggregateParameter = Nothing
			Private _ValorConf_Rec_W As AggregateParameter = Nothing
			Private _VlCorrecao_Rec_W As AggregateParameter = Nothing
			Private _VlCorrecaoConf_Rec_W As AggregateParameter = Nothing
			Private _VlMulta_Rec_W As AggregateParameter = Nothing
			Private _VlMultaConf_Rec_W As AggregateParameter = Nothing
			Private _VlJurosParc_Rec_W As AggregateParameter = Nothing
			Private _VlJurosParcConf_Rec_W As AggregateParameter = Nothing
			Private _VlJuros_Rec_W As AggregateParameter = Nothing
			Private _VlJurosConf_Rec_W As AggregateParameter = Nothing
			Private _VlDesconto_Rec_W As AggregateParameter = Nothing
			Private _VlDescontoConf_Rec_W As AggregateParameter = Nothing
			Private _VlAcresConf_Rec_W As AggregateParameter = Nothing
			Private _VlAcres_Rec_W As AggregateParameter = Nothing
			Private _Status_Rec_W As AggregateParameter = Nothing
			Private _User_Rec_W As AggregateParameter = Nothing
			Private _UserDesc_Rec_W As AggregateParameter = Nothing
			Private _OrigParc_Rec_W As AggregateParameter = Nothing
			Private _DataVenci_Rec_W As AggregateParameter = Nothing
			Private _Cliente_Rec_W As AggregateParameter = Nothing
			Private _EParte_Rec_W As AggregateParameter = Nothing
			Private _JurosParc_Rec_W As AggregateParameter = Nothing
			Private _ComoParc_Rec_W As AggregateParameter = Nothing
			Private _IdxReaj_Rec_W As AggregateParameter = Nothing
			Private _AmortParc_Rec_W As AggregateParameter = Nothing
			Private _BegEndParc_Rec_W As AggregateParameter = Nothing
			Private _DtIdxParc_Rec_W As AggregateParameter = Nothing
			Private _DtJurParc_Rec_W As AggregateParameter = Nothing
			Private _Cap_Rec_W As AggregateParameter = Nothing
			Private _TotParc_Rec_W As AggregateParameter = Nothing
			Private _DtParc_Rec_W As AggregateParameter = Nothing
			Private _ValorResiduo_Rec_W As AggregateParameter = Nothing
			Private _GrupoIdx_Rec_W As AggregateParameter = Nothing
			Private _GrupoParc_Rec_W As AggregateParameter = Nothing
			Private _DtCalReaj_Rec_W As AggregateParameter = Nothing
			Private _VlrDescAdiant_Rec_W As AggregateParameter = Nothing
			Private _VlCorrecaoAtrConf_Rec_W As AggregateParameter = Nothing
			Private _VlCorrecaoAtr_Rec_W As AggregateParameter = Nothing
			Private _CapCorrecaoAtr_Rec_W As AggregateParameter = Nothing
			Private _CapJuros_Rec_W As AggregateParameter = Nothing
			Private _CapCorrecao_Rec_W As AggregateParameter = Nothing
			Private _CapMulta_Rec_W As AggregateParameter = Nothing
			Private _CapJurosAtr_Rec_W As AggregateParameter = Nothing
			Private _CapAcrescimo_Rec_W As AggregateParameter = Nothing
			Private _CapDesconto_Rec_W As AggregateParameter = Nothing
			Private _Anexos_Rec_W As AggregateParameter = Nothing
			Private _CapDescontoAntec_Rec_W As AggregateParameter = Nothing
			Private _VlJurosParcEmb_Rec_W As AggregateParameter = Nothing
			Private _VlJurosParcEmbConf_Rec_W As AggregateParameter = Nothing
			Private _VlCorrecaoEmb_Rec_W As AggregateParameter = Nothing
			Private _VlCorrecaoEmbConf_Rec_W As AggregateParameter = Nothing
			Private _CapTaxaBol_Rec_W As AggregateParameter = Nothing
			Private _VlTaxaBol_Rec_W As AggregateParameter = Nothing
			Private _VlTaxaBolConf_Rec_W As AggregateParameter = Nothing
			Private _NumCtp_Rec_W As AggregateParameter = Nothing
			Private _OrigemCusta_Rec_W As AggregateParameter = Nothing
			Private _CobrarMulta_rec_W As AggregateParameter = Nothing
			Private _CobrarJurosAtr_rec_W As AggregateParameter = Nothing
			Private _CobrarTxAdm_rec_W As AggregateParameter = Nothing
			Private _CobrarImposto_rec_W As AggregateParameter = Nothing
			Private _CobrarCorrecao_rec_W As AggregateParameter = Nothing
			Private _CobrarCPMF_rec_W As AggregateParameter = Nothing
			Private _RepassarLocador_rec_W As AggregateParameter = Nothing
			Private _ValDescontoCusta_rec_W As AggregateParameter = Nothing
			Private _ValDescontoCustaConf_rec_W As AggregateParameter = Nothing
			Private _CapDescontoCusta_rec_W As AggregateParameter = Nothing
			Private _ValDescontoImposto_rec_W As AggregateParameter = Nothing
			Private _ValDescontoImpostoConf_rec_W As AggregateParameter = Nothing
			Private _TotParcGrupo_rec_W As AggregateParameter = Nothing
			Private _DataCad_Rec_W As AggregateParameter = Nothing
			Private _DtJurosComJuros_Rec_W As AggregateParameter = Nothing
			Private _Obs_rec_W As AggregateParameter = Nothing
			Private _DataIniPeriodoAluguel_rec_W As AggregateParameter = Nothing
			Private _CapRepasse_Rec_W As AggregateParameter = Nothing
			Private _NumeroBanco_rec_W As AggregateParameter = Nothing
			Private _ContaBanco_rec_W As AggregateParameter = Nothing
			Private _NumPcb_rec_W As AggregateParameter = Nothing
			Private _DataSegJuros_rec_W As AggregateParameter = Nothing
			Private _PorcSegJuros_rec_W As AggregateParameter = Nothing
			Private _CarenciaAtraso_rec_W As AggregateParameter = Nothing
			Private _CarenciaAtrasoCorrecao_rec_W As AggregateParameter = Nothing
			Private _CobrarJurosProRata_rec_W As AggregateParameter = Nothing
			Private _TipoSeguro_rec_W As AggregateParameter = Nothing
			Private _ValorPrincipalPrice_rec_W As AggregateParameter = Nothing
			Private _ValorJurosPrice_rec_W As AggregateParameter = Nothing
			Private _CobrarJurosProRataPrimeiroMes_rec_W As AggregateParameter = Nothing
			Private _CapDescontoCondicional_rec_W As AggregateParameter = Nothing
			Private _ValDescontoCondicional_rec_W As AggregateParameter = Nothing
			Private _ValDescontoCondicionalConf_rec_W As AggregateParameter = Nothing
			Private _NumMdrPreferencial_rec_W As AggregateParameter = Nothing

			''' <summary>
			''' The entity passed to the constructor, held for the life of the clause.
			''' </summary>
			Private _entity As BusinessEntity
			''' <summary>
			''' Backing field for TearOff. It stays Nothing until that property is first read.
			''' </summary>
			Private _tearOff As TearOffAggregateParameter

	End Class


End Class
