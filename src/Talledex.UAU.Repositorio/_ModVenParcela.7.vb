' Builds and caches the aggregate parameters that the entity's query uses, one per column of
' _ModVenParcela, inside the nested AggregateClause. TearOffAggregateParameter keeps a reference
' back to its clause. On every property read it constructs a new AggregateParameter from a column
' name string and the matching Parameters member, then registers it with the owning entity's Query
' through AddAggregateParameter. The clause's own properties call those tear-off properties only
' while their backing _W field is Nothing, so repeated reads return one registered object instead
' of registering again. AggregateClauseReset sets the backing fields back to Nothing and calls
' FlushAggregateParameters on the same query, so the next read of any property goes through the
' tear-off again and registers a fresh parameter.
Imports System.Data.SqlTypes

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ModVenParcela
	Inherits SqlClientEntity

#Region "Aggregate Clause"
	Partial Public Class AggregateClause

		''' <summary>
		''' Clears the cached parameter for each column and then asks the query to flush its
		''' aggregate parameters. The two halves belong together. A field left set after the flush
		''' would keep being returned by its property without passing through AddAggregateParameter
		''' again. Clearing the fields alone would leave whatever the query already holds, while the
		''' next reads add new objects beside it. A column added to this clause needs its own line
		''' here, or its property will go on handing out the object it cached before the reset.
		''' </summary>
		Public Sub AggregateClauseReset()
			Me._NumMven_MvPar_W = Nothing
			Me._Num_MvPar_W = Nothing
			Me._TipoPar_MvPar_W = Nothing
			Me._Qtde_MvPar_W = Nothing
			Me._Reajuste_MvPar_W = Nothing
			Me._PlanoIdx_MvPar_W = Nothing
			Me._Juros_MvPar_W = Nothing
			Me._Amortizacao_MvPar_W = Nothing
			Me._PossuiCorrecao_MvPar_W = Nothing
			Me._Frequencia_MvPar_W = Nothing
			Me._PorcParc_MvPar_W = Nothing
			Me._DtJurosComJuros_MvPar_W = Nothing
			Me._DataIniParc_MvPar_W = Nothing
			Me._BuscaDtContrParc_MvPar_W = Nothing
			Me._DataIniReaj_MvPar_W = Nothing
			Me._BuscaDtContrReaj_MvPar_W = Nothing
			Me._TipoValor_MvPar_W = Nothing
			Me._QtdeParcelaCalculado_MvPar_W = Nothing
			Me._DataIniJuros_MvPar_W = Nothing
			Me._BuscaDtContrJuros_MvPar_W = Nothing
			Me._PorcSegJuros_MvPar_W = Nothing
			Me._DataSegJuros_MvPar_W = Nothing
			Me._CarenciaAtraso_mvpar_W = Nothing
			Me._CarenciaAtrasoCorrecao_mvpar_W = Nothing
			Me._CobrarJurosProRata_mvpar_W = Nothing
			Me._QtdDifMesesDtContrReaj_MvPar_W = Nothing
			Me._QtdDifMesesDtContrJuros_MvPar_W = Nothing
			Me._QtdDifMesesDtContrParc_MvPar_W = Nothing
			Me._CobrarJurosProRataPrimeiroMes_MvPar_W = Nothing
			Me._Competencia_MvPar_W = Nothing
			Me._TipoParcContrato_MvPar_W = Nothing
			Me._NumCtp_MvPar_W = Nothing
			Me._OrigemCusta_MvPar_W = Nothing
			Me._CobrarMulta_MvPar_W = Nothing
			Me._CobrarJurosAtr_MvPar_W = Nothing
			Me._CobrarTxAdm_MvPar_W = Nothing
			Me._CobrarImposto_MvPar_W = Nothing
			Me._CobrarCorrecao_MvPar_W = Nothing
			Me._CobrarCPMF_MvPar_W = Nothing
			Me._RepassarLocador_MvPar_W = Nothing
			Me._BegEndParc_MvPar_W = Nothing
			' Runs only after every field above is Nothing, on the same _entity.Query that the
			' tear-off properties register with. From here on, any cached property that is read
			' rebuilds its parameter instead of returning a stale one.
			Me._entity.Query.FlushAggregateParameters()
		End Sub

#Region "Aggregate Parameter TearOff's"
		''' <summary>
		''' ComVisible(False) keeps this nested type out of COM interop, even if other types in the
		''' assembly are exposed to COM.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffAggregateParameter

			''' <summary>
			''' Reference back to the owning clause. Every property goes through it to reach the
			''' clause's _entity and that entity's Query, so if it is Nothing, each property read
			''' fails with a NullReferenceException.
			''' </summary>
			Private _clause As _ModVenParcela.AggregateClause

			''' <summary>
			''' Only stores the clause. Nothing is built or registered until one of the properties
			''' below is read.
			''' </summary>
			Public Sub New(ByVal clause As _ModVenParcela.AggregateClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Unlike the cached properties of AggregateClause, this getter has a side effect on
			''' every call: it builds a new AggregateParameter and calls AddAggregateParameter each
			''' time. Reading it twice therefore hands the query two separate objects for the same
			''' column. The string literal is the only spelling of the column name here, so renaming
			''' the property does not change it.
			''' </summary>
			Public ReadOnly Property NumMven_MvPar() As AggregateParameter
				Get
					' The first argument is the name string and the second the Parameters member
					' of the same name. Each property below repeats this pairing for exactly one
					' column.
					Dim where As AggregateParameter = New AggregateParameter("NumMven_MvPar", Parameters.NumMven_MvPar)
					' Registration happens before the object is returned. Because
					' AggregateParameter is compared with Is Nothing elsewhere, it is a reference
					' type, so a caller that configures the returned parameter afterwards changes
					' the very object the query already holds.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_MvPar() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Num_MvPar", Parameters.Num_MvPar)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoPar_MvPar() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("TipoPar_MvPar", Parameters.TipoPar_MvPar)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Qtde_MvPar() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Qtde_MvPar", Parameters.Qtde_MvPar)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Reajuste_MvPar() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Reajuste_MvPar", Parameters.Reajuste_MvPar)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PlanoIdx_MvPar() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PlanoIdx_MvPar", Parameters.PlanoIdx_MvPar)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Juros_MvPar() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Juros_MvPar", Parameters.Juros_MvPar)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Amortizacao_MvPar() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Amortizacao_MvPar", Parameters.Amortizacao_MvPar)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PossuiCorrecao_MvPar() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PossuiCorrecao_MvPar", Parameters.PossuiCorrecao_MvPar)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Frequencia_MvPar() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Frequencia_MvPar", Parameters.Frequencia_MvPar)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcParc_MvPar() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PorcParc_MvPar", Parameters.PorcParc_MvPar)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtJurosComJuros_MvPar() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DtJurosComJuros_MvPar", Parameters.DtJurosComJuros_MvPar)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Same build, register and return sequence as NumMven_MvPar. Callers that need this
			''' column once should go through the cached DataIniParc_MvPar of the clause rather than
			''' this getter, which registers again on each read.
			''' </summary>
			Public ReadOnly Property DataIniParc_MvPar() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataIniParc_MvPar", Parameters.DataIniParc_MvPar)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property BuscaDtContrParc_MvPar() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("BuscaDtContrParc_MvPar", Parameters.BuscaDtContrParc_MvPar)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataIniReaj_MvPar() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataIniReaj_MvPar", Parameters.DataIniReaj_MvPar)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property BuscaDtContrReaj_MvPar() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("BuscaDtContrReaj_MvPar", Parameters.BuscaDtContrReaj_MvPar)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoValor_MvPar() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("TipoValor_MvPar", Parameters.TipoValor_MvPar)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' A read of this property from AggregateClause.QtdeParcelaCalculado_MvPar happens only
			''' while that clause's backing field is Nothing. Any other caller registers a further
			''' parameter on every read.
			''' </summary>
			Public ReadOnly Property QtdeParcelaCalculado_MvPar() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("QtdeParcelaCalculado_MvPar", Parameters.QtdeParcelaCalculado_MvPar)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataIniJuros_MvPar() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataIniJuros_MvPar", Parameters.DataIniJuros_MvPar)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property BuscaDtContrJuros_MvPar() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("BuscaDtContrJuros_MvPar", Parameters.BuscaDtContrJuros_MvPar)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcSegJuros_MvPar() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PorcSegJuros_MvPar", Parameters.PorcSegJuros_MvPar)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataSegJuros_MvPar() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataSegJuros_MvPar", Parameters.DataSegJuros_MvPar)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The name string keeps the same lower-case mvpar suffix as the property and the
			''' Parameters member. The literal is passed as written, with no change of case.
			''' </summary>
			Public ReadOnly Property CarenciaAtraso_mvpar() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CarenciaAtraso_mvpar", Parameters.CarenciaAtraso_mvpar)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CarenciaAtrasoCorrecao_mvpar() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CarenciaAtrasoCorrecao_mvpar", Parameters.CarenciaAtrasoCorrecao_mvpar)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarJurosProRata_mvpar() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CobrarJurosProRata_mvpar", Parameters.CobrarJurosProRata_mvpar)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdDifMesesDtContrReaj_MvPar() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("QtdDifMesesDtContrReaj_MvPar", Parameters.QtdDifMesesDtContrReaj_MvPar)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdDifMesesDtContrJuros_MvPar() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("QtdDifMesesDtContrJuros_MvPar", Parameters.QtdDifMesesDtContrJuros_MvPar)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdDifMesesDtContrParc_MvPar() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("QtdDifMesesDtContrParc_MvPar", Parameters.QtdDifMesesDtContrParc_MvPar)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Longest column name in the set. It is still a single literal passed straight to the
			''' constructor, with the Parameters member of the same name as the second argument.
			''' </summary>
			Public ReadOnly Property CobrarJurosProRataPrimeiroMes_MvPar() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CobrarJurosProRataPrimeiroMes_MvPar", Parameters.CobrarJurosProRataPrimeiroMes_MvPar)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Competencia_MvPar() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Competencia_MvPar", Parameters.Competencia_MvPar)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoParcContrato_MvPar() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("TipoParcContrato_MvPar", Parameters.TipoParcContrato_MvPar)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCtp_MvPar() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumCtp_MvPar", Parameters.NumCtp_MvPar)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property OrigemCusta_MvPar() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("OrigemCusta_MvPar", Parameters.OrigemCusta_MvPar)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarMulta_MvPar() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CobrarMulta_MvPar", Parameters.CobrarMulta_MvPar)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarJurosAtr_MvPar() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CobrarJurosAtr_MvPar", Parameters.CobrarJurosAtr_MvPar)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarTxAdm_MvPar() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CobrarTxAdm_MvPar", Parameters.CobrarTxAdm_MvPar)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarImposto_MvPar() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CobrarImposto_MvPar", Parameters.CobrarImposto_MvPar)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarCorrecao_MvPar() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CobrarCorrecao_MvPar", Parameters.CobrarCorrecao_MvPar)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarCPMF_MvPar() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CobrarCPMF_MvPar", Parameters.CobrarCPMF_MvPar)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RepassarLocador_MvPar() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("RepassarLocador_MvPar", Parameters.RepassarLocador_MvPar)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Last tear-off property. Every column exposed in this class also has a backing field
			''' cleared in AggregateClauseReset, so adding a column means adding the tear-off
			''' getter, the cached getter and the reset line together.
			''' </summary>
			Public ReadOnly Property BegEndParc_MvPar() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("BegEndParc_MvPar", Parameters.BegEndParc_MvPar)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

		End Class
#End Region

		''' <summary>
		''' Lazily caches the tear-off result. The first read, while _TipoValor_MvPar_W is Nothing,
		''' goes through TearOff.TipoValor_MvPar, which registers a new parameter with the query,
		''' and stores it. Later reads return that stored object without registering again. In this
		''' class, only AggregateClauseReset sets the field back to Nothing.
		''' </summary>
		Public ReadOnly Property TipoValor_MvPar() As AggregateParameter
			Get
				If Me._TipoValor_MvPar_W Is Nothing Then
					Me._TipoValor_MvPar_W = TearOff.TipoValor_MvPar
				End If
				Return Me._TipoValor_MvPar_W
			End Get
		End Property

		''' <summary>
		''' Same lazy pattern as TipoValor_MvPar. The Is Nothing test is the only thing deciding
		''' whether a new registration happens, so assigning the field anywhere else would change
		''' when the query receives a parameter.
		''' </summary>
		Public ReadOnly Property QtdeParcelaCalculado_MvPar() As AggregateParameter
			Get
				If Me._QtdeParcelaCalculado_MvPar_W Is Nothing Then
					Me._QtdeParcelaCalculado_MvPar_W = TearOff.QtdeParcelaCalculado_MvPar
				End If
				Return Me._QtdeParcelaCalculado_MvPar_W
			End Get
		End Property

		Public ReadOnly Property DataIniJuros_MvPar() As AggregateParameter
			Get
				If Me._DataIniJuros_MvPar_W Is Nothing Then
					Me._DataIniJuros_MvPar_W = TearOff.DataIniJuros_MvPar
				End If
				Return Me._DataIniJuros_MvPar_W
			End Get
		End Property

		Public ReadOnly Property BuscaDtContrJuros_MvPar() As AggregateParameter
			Get
				If Me._BuscaDtContrJuros_MvPar_W Is Nothing Then
					Me._BuscaDtContrJuros_MvPar_W = TearOff.BuscaDtContrJuros_MvPar
				End If
				Return Me._BuscaDtContrJuros_MvPar_W
			End Get
		End Property

		''' <summary>
		''' Returns the object that the query received on the first read since the last reset, so a
		''' value configured on it persists across reads until AggregateClauseReset clears the
		''' field.
		''' </summary>
		Public ReadOnly Property PorcSegJuros_MvPar() As AggregateParameter
			Get
				If Me._PorcSegJuros_MvPar_W Is Nothing Then
					Me._PorcSegJuros_MvPar_W = TearOff.PorcSegJuros_MvPar
				End If
				Return Me._PorcSegJuros_MvPar_W
			End Get
		End Property

		Public ReadOnly Property DataSegJuros_MvPar() As AggregateParameter
			Get
				If Me._DataSegJuros_MvPar_W Is Nothing Then
					Me._DataSegJuros_MvPar_W = TearOff.DataSegJuros_MvPar
				End If
				Return Me._DataSegJuros_MvPar_W
			End Get
		End Property

		Public ReadOnly Property CarenciaAtraso_mvpar() As AggregateParameter
			Get
				If Me._CarenciaAtraso_mvpar_W Is Nothing Then
					Me._CarenciaAtraso_mvpar_W = TearOff.CarenciaAtraso_mvpar
				End If
				Return Me._CarenciaAtraso_mvpar_W
			End Get
		End Property

		Public ReadOnly Property CarenciaAtrasoCorrecao_mvpar() As AggregateParameter
			Get
				If Me._CarenciaAtrasoCorrecao_mvpar_W Is Nothing Then
					Me._CarenciaAtrasoCorrecao_mvpar_W = TearOff.CarenciaAtrasoCorrecao_mvpar
				End If
				Return Me._CarenciaAtrasoCorrecao_mvpar_W
			End Get
		End Property

		''' <summary>
		''' The backing field uses the lower-case mvpar suffix to match the tear-off property it
		''' calls. The reset clears the field under that same spelling.
		''' </summary>
		Public ReadOnly Property CobrarJurosProRata_mvpar() As AggregateParameter
			Get
				If Me._CobrarJurosProRata_mvpar_W Is Nothing Then
					Me._CobrarJurosProRata_mvpar_W = TearOff.CobrarJurosProRata_mvpar
				End If
				Return Me._CobrarJurosProRata_mvpar_W
			End Get
		End Property

		Public ReadOnly Property QtdDifMesesDtContrReaj_MvPar() As AggregateParameter
			Get
				If Me._QtdDifMesesDtContrReaj_MvPar_W Is Nothing Then
					Me._QtdDifMesesDtContrReaj_MvPar_W = TearOff.QtdDifMesesDtContrReaj_MvPar
				End If
				Return Me._QtdDifMesesDtContrReaj_MvPar_W
			End Get
		End Property

		Public ReadOnly Property QtdDifMesesDtContrJuros_MvPar() As AggregateParameter
			Get
				If Me._QtdDifMesesDtContrJuros_MvPar_W Is Nothing Then
					Me._QtdDifMesesDtContrJuros_MvPar_W = TearOff.QtdDifMesesDtContrJuros_MvPar
				End If
				Return Me._QtdDifMesesDtContrJuros_MvPar_W
			End Get
		End Property

		Public ReadOnly Property QtdDifMesesDtContrParc_MvPar() As AggregateParameter
			Get
				If Me._QtdDifMesesDtContrParc_MvPar_W Is Nothing Then
					Me._QtdDifMesesDtContrParc_MvPar_W = TearOff.QtdDifMesesDtContrParc_MvPar
				End If
				Return Me._QtdDifMesesDtContrParc_MvPar_W
			End Get
		End Property

		''' <summary>
		''' Caching here means the tear-off getter, with its AddAggregateParameter call, runs once
		''' per reset cycle rather than once per read.
		''' </summary>
		Public ReadOnly Property CobrarJurosProRataPrimeiroMes_MvPar() As AggregateParameter
			Get
				If Me._CobrarJurosProRataPrimeiroMes_MvPar_W Is Nothing Then
					Me._CobrarJurosProRataPrimeiroMes_MvPar_W = TearOff.CobrarJurosProRataPrimeiroMes_MvPar
				End If
				Return Me._CobrarJurosProRataPrimeiroMes_MvPar_W
			End Get
		End Property

		Public ReadOnly Property Competencia_MvPar() As AggregateParameter
			Get
				If Me._Competencia_MvPar_W Is Nothing Then
					Me._Competencia_MvPar_W = TearOff.Competencia_MvPar
				End If
				Return Me._Competencia_MvPar_W
			End Get
		End Property

		Public ReadOnly Property TipoParcContrato_MvPar() As AggregateParameter
			Get
				If Me._TipoParcContrato_MvPar_W Is Nothing Then
					Me._TipoParcContrato_MvPar_W = TearOff.TipoParcContrato_MvPar
				End If
				Return Me._TipoParcContrato_MvPar_W
			End Get
		End Property

		''' <summary>
		''' Like every cached property in this clause, it never calls AddAggregateParameter itself.
		''' Registration happens only inside the tear-off getter reached on the first read.
		''' </summary>
		Public ReadOnly Property NumCtp_MvPar() As AggregateParameter
			Get
				If Me._NumCtp_MvPar_W Is Nothing Then
					Me._NumCtp_MvPar_W = TearOff.NumCtp_MvPar
				End If
				Return Me._NumCtp_MvPar_W
			End Get
		End Property

		Public ReadOnly Property OrigemCusta_MvPar() As AggregateParameter
			Get
				If Me._OrigemCusta_MvPar_W Is Nothing Then
					Me._OrigemCusta_MvPar_W = TearOff.OrigemCusta_MvPar
				End If
				Return Me._OrigemCusta_MvPar_W
			End Get
		End Property

		''' <summary>
		''' Trace: the first read, with _CobrarMulta_MvPar_W Nothing, creates and registers one
		''' parameter named CobrarMulta_MvPar and stores it. A second read returns that same object,
		''' and the query still has it registered once. After AggregateClauseReset the field is
		''' Nothing again, so a third read registers a new object.
		''' </summary>
		Public ReadOnly Property CobrarMulta_MvPar() As AggregateParameter
			Get
				If Me._CobrarMulta_MvPar_W Is Nothing Then
					Me._CobrarMulta_MvPar_W = TearOff.CobrarMulta_MvPar
				End If
				Return Me._CobrarMulta_MvPar_W
			End Get
		End Property

		Public ReadOnly Property CobrarJurosAtr_MvPar() As AggregateParameter
			Get
				If Me._CobrarJurosAtr_MvPar_W Is Nothing Then
					Me._CobrarJurosAtr_MvPar_W = TearOff.CobrarJurosAtr_MvPar
				End If
				Return Me._CobrarJurosAtr_MvPar_W
			End Get
		End Property

		Public ReadOnly Property CobrarTxAdm_MvPar() As AggregateParameter
			Get
				If Me._CobrarTxAdm_MvPar_W Is Nothing Then
					Me._CobrarTxAdm_MvPar_W = TearOff.CobrarTxAdm_MvPar
				End If
				Return Me._CobrarTxAdm_MvPar_W
			End Get
		End Property

		''' <summary>
		''' If the tear-off getter throws, for example because the clause reference is Nothing, the
		''' field stays Nothing and the next read tries again.
		''' </summary>
		Public ReadOnly Property CobrarImposto_MvPar() As AggregateParameter
			Get
				If Me._CobrarImposto_MvPar_W Is Nothing Then
					Me._CobrarImposto_MvPar_W = TearOff.CobrarImposto_MvPar
				End If
				Return Me._CobrarImposto_MvPar_W
			End Get
		End Property

		Public ReadOnly Property CobrarCorrecao_MvPar() As AggregateParameter
			Get
				If Me._CobrarCorrecao_MvPar_W Is Nothing Then
					Me._CobrarCorrecao_MvPar_W = TearOff.CobrarCorrecao_MvPar
				End If
				Return Me._CobrarCorrecao_MvPar_W
			End Get
		End Property

		Public ReadOnly Property CobrarCPMF_MvPar() As AggregateParameter
			Get
				If Me._CobrarCPMF_MvPar_W Is Nothing Then
					Me._CobrarCPMF_MvPar_W = TearOff.CobrarCPMF_MvPar
				End If
				Return Me._CobrarCPMF_MvPar_W
			End Get
		End Property

		Public ReadOnly Property RepassarLocador_MvPar() As AggregateParameter
			Get
				If Me._RepassarLocador_MvPar_W Is Nothing Then
					Me._RepassarLocador_MvPar_W = TearOff.RepassarLocador_MvPar
				End If
				Return Me._RepassarLocador_MvPar_W
			End Get
		End Property

		''' <summary>
		''' Last of the cached properties. As with each one above, its backing field is also cleared
		''' in AggregateClauseReset; without that line, a reset would leave this column returning
		''' the object from before the reset without registering it again.
		''' </summary>
		Public ReadOnly Property BegEndParc_MvPar() As AggregateParameter
			Get
				If Me._BegEndParc_MvPar_W Is Nothing Then
					Me._BegEndParc_MvPar_W = TearOff.BegEndParc_MvPar
				End If
				Return Me._BegEndParc_MvPar_W
			End Get
		End Property

	End Class
#End Region

End Class
