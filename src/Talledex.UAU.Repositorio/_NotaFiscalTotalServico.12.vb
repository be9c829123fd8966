' Builds aggregate parameters for the service-total tax columns of a nota fiscal entity and puts
' each one on that entity's query. A read of an AggregateClause property checks its private field,
' and only when that field is Nothing does it read the same-named TearOff property. That TearOff
' property creates an AggregateParameter from a column-name string and a Parameters member, adds
' it to _clause._entity.Query and returns it to be stored. The clause's fields and the query's
' aggregate list are shared state that must stay in step. AggregateClauseReset clears the fields
' and then flushes the query together, and _entity has to be set before any of these reads or the
' reset.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _NotaFiscalTotalServico
	Inherits SqlClientEntity

		#Region "Aggregate Clause"
        Partial Public Class AggregateClause

            ''' <summary>
            ''' Returns the aggregate parameter for this column and registers it with the query only
            ''' on the first read after construction or reset. The getters below follow the same
            ''' pattern.
            ''' </summary>
            Public ReadOnly Property ValBaseCalculoISS_nfts() As AggregateParameter
				Get
					' The Nothing check is what keeps registration to one per column. Reading
					' ValBaseCalculoISS_nfts three times calls AddAggregateParameter once and
					' returns the same object each time.
					If _ValBaseCalculoISS_nfts_W Is Nothing Then
						' The TearOff getter adds the parameter to the entity query as a side
						' effect. Calling TearOff directly, or dropping this cache, would register
						' a second parameter for the same column on every read.
						_ValBaseCalculoISS_nfts_W = TearOff.ValBaseCalculoISS_nfts
					End If
					' Callers get the cached instance, so changes made to it through one reference
					' are seen through every later read until AggregateClauseReset runs.
					Return _ValBaseCalculoISS_nfts_W
				End Get
			End Property

			''' <summary>
			''' PorcISS_nfts follows the same pattern. No getter ever sets its own field back to
			''' Nothing, so only AggregateClauseReset can make a later read register this column
			''' again.
			''' </summary>
			Public ReadOnly Property PorcISS_nfts() As AggregateParameter
				Get
					' The field also serves as the registration flag. Nothing means this clause
					' has not put a parameter for PorcISS_nfts on the query since construction or
					' the last reset.
					If _PorcISS_nfts_W Is Nothing Then
						' If the TearOff getter throws, for example because _entity is not set,
						' the assignment never happens. The field stays Nothing, and the next read
						' tries to register again.
						_PorcISS_nfts_W = TearOff.PorcISS_nfts
					End If
					' When TearOff returns the parameter it has just built, as the
					' TearOffAggregateParameter getters do, every read after the first successful
					' one returns this same non-Nothing object.
					Return _PorcISS_nfts_W
				End Get
			End Property

			''' <summary>
			''' Each column has a field of its own. Reading PorcISS_nfts, then
			''' OrigemBaseCalcISS_nfts, then PorcISS_nfts again makes two AddAggregateParameter
			''' calls, and the third read is served from _PorcISS_nfts_W.
			''' </summary>
			Public ReadOnly Property OrigemBaseCalcISS_nfts() As AggregateParameter
				Get
					If _OrigemBaseCalcISS_nfts_W Is Nothing Then
						_OrigemBaseCalcISS_nfts_W = TearOff.OrigemBaseCalcISS_nfts
					End If
					Return _OrigemBaseCalcISS_nfts_W
				End Get
			End Property

			''' <summary>
			''' Caching one column never holds back registration of another. ValISS_nfts is added
			''' the first time it is read, even when every other ISS getter has already been read.
			''' </summary>
			Public ReadOnly Property ValISS_nfts() As AggregateParameter
				Get
					If _ValISS_nfts_W Is Nothing Then
						_ValISS_nfts_W = TearOff.ValISS_nfts
					End If
					Return _ValISS_nfts_W
				End Get
			End Property

			''' <summary>
			''' The check-then-assign below has no lock. If two threads read DeduzirNfISS_nfts for
			''' the first time together, both can call TearOff, so sharing one clause across threads
			''' needs outside locking.
			''' </summary>
			Public ReadOnly Property DeduzirNfISS_nfts() As AggregateParameter
				Get
					If _DeduzirNfISS_nfts_W Is Nothing Then
						_DeduzirNfISS_nfts_W = TearOff.DeduzirNfISS_nfts
					End If
					Return _DeduzirNfISS_nfts_W
				End Get
			End Property

			''' <summary>
			''' The IRRF group starts here, with the same shape as the ISS group above it: base
			''' percentage, base value, rate, base origin, value and deduction flag, each read
			''' lazily.
			''' </summary>
			Public ReadOnly Property PorcBaseCalculoIRRF_nfts() As AggregateParameter
				Get
					If _PorcBaseCalculoIRRF_nfts_W Is Nothing Then
						_PorcBaseCalculoIRRF_nfts_W = TearOff.PorcBaseCalculoIRRF_nfts
					End If
					Return _PorcBaseCalculoIRRF_nfts_W
				End Get
			End Property

			Public ReadOnly Property ValBaseCalculoIRRF_nfts() As AggregateParameter
				Get
					If _ValBaseCalculoIRRF_nfts_W Is Nothing Then
						_ValBaseCalculoIRRF_nfts_W = TearOff.ValBaseCalculoIRRF_nfts
					End If
					Return _ValBaseCalculoIRRF_nfts_W
				End Get
			End Property

			''' <summary>
			''' AddAggregateParameter is called in the order in which columns are first read, not in
			''' the order the properties appear here.
			''' </summary>
			Public ReadOnly Property PorcIRRF_nfts() As AggregateParameter
				Get
					If _PorcIRRF_nfts_W Is Nothing Then
						_PorcIRRF_nfts_W = TearOff.PorcIRRF_nfts
					End If
					Return _PorcIRRF_nfts_W
				End Get
			End Property

			Public ReadOnly Property OrigemBaseCalcIRRF_nfts() As AggregateParameter
				Get
					If _OrigemBaseCalcIRRF_nfts_W Is Nothing Then
						_OrigemBaseCalcIRRF_nfts_W = TearOff.OrigemBaseCalcIRRF_nfts
					End If
					Return _OrigemBaseCalcIRRF_nfts_W
				End Get
			End Property

			''' <summary>
			''' ValIRRF_nfts returns an AggregateParameter just like the percentage and flag columns
			''' do. The getter treats every column the same way, whatever its data type.
			''' </summary>
			Public ReadOnly Property ValIRRF_nfts() As AggregateParameter
				Get
					If _ValIRRF_nfts_W Is Nothing Then
						_ValIRRF_nfts_W = TearOff.ValIRRF_nfts
					End If
					Return _ValIRRF_nfts_W
				End Get
			End Property

			Public ReadOnly Property DeduzirNfIRRF_nfts() As AggregateParameter
				Get
					If _DeduzirNfIRRF_nfts_W Is Nothing Then
						_DeduzirNfIRRF_nfts_W = TearOff.DeduzirNfIRRF_nfts
					End If
					Return _DeduzirNfIRRF_nfts_W
				End Get
			End Property

			''' <summary>
			''' The PIS group repeats the six-column layout. Its getters share no state with the
			''' IRRF ones, so reading one group registers nothing for the other.
			''' </summary>
			Public ReadOnly Property PorcBaseCalculoPIS_nfts() As AggregateParameter
				Get
					If _PorcBaseCalculoPIS_nfts_W Is Nothing Then
						_PorcBaseCalculoPIS_nfts_W = TearOff.PorcBaseCalculoPIS_nfts
					End If
					Return _PorcBaseCalculoPIS_nfts_W
				End Get
			End Property

			Public ReadOnly Property ValBaseCalculoPIS_nfts() As AggregateParameter
				Get
					If _ValBaseCalculoPIS_nfts_W Is Nothing Then
						_ValBaseCalculoPIS_nfts_W = TearOff.ValBaseCalculoPIS_nfts
					End If
					Return _ValBaseCalculoPIS_nfts_W
				End Get
			End Property

			Public ReadOnly Property PorcPIS_nfts() As AggregateParameter
				Get
					If _PorcPIS_nfts_W Is Nothing Then
						_PorcPIS_nfts_W = TearOff.PorcPIS_nfts
					End If
					Return _PorcPIS_nfts_W
				End Get
			End Property

			Public ReadOnly Property OrigemBaseCalcPIS_nfts() As AggregateParameter
				Get
					If _OrigemBaseCalcPIS_nfts_W Is Nothing Then
						_OrigemBaseCalcPIS_nfts_W = TearOff.OrigemBaseCalcPIS_nfts
					End If
					Return _OrigemBaseCalcPIS_nfts_W
				End Get
			End Property

			''' <summary>
			''' After AggregateClauseReset, the next read of ValPIS_nfts returns a new object that
			''' is different from the one handed out before the reset.
			''' </summary>
			Public ReadOnly Property ValPIS_nfts() As AggregateParameter
				Get
					If _ValPIS_nfts_W Is Nothing Then
						_ValPIS_nfts_W = TearOff.ValPIS_nfts
					End If
					Return _ValPIS_nfts_W
				End Get
			End Property

			Public ReadOnly Property DeduzirNfPIS_nfts() As AggregateParameter
				Get
					If _DeduzirNfPIS_nfts_W Is Nothing Then
						_DeduzirNfPIS_nfts_W = TearOff.DeduzirNfPIS_nfts
					End If
					Return _DeduzirNfPIS_nfts_W
				End Get
			End Property

			''' <summary>
			''' The COFINS getters begin here. A column being cached is reported only by whether its
			''' field is Nothing, so code that stores fields must leave that meaning intact.
			''' </summary>
			Public ReadOnly Property PorcBaseCalculoCOFINS_nfts() As AggregateParameter
				Get
					If _PorcBaseCalculoCOFINS_nfts_W Is Nothing Then
						_PorcBaseCalculoCOFINS_nfts_W = TearOff.PorcBaseCalculoCOFINS_nfts
					End If
					Return _PorcBaseCalculoCOFINS_nfts_W
				End Get
			End Property

			Public ReadOnly Property ValBaseCalculoCOFINS_nfts() As AggregateParameter
				Get
					If _ValBaseCalculoCOFINS_nfts_W Is Nothing Then
						_ValBaseCalculoCOFINS_nfts_W = TearOff.ValBaseCalculoCOFINS_nfts
					End If
					Return _ValBaseCalculoCOFINS_nfts_W
				End Get
			End Property

			Public ReadOnly Property PorcCOFINS_nfts() As AggregateParameter
				Get
					If _PorcCOFINS_nfts_W Is Nothing Then
						_PorcCOFINS_nfts_W = TearOff.PorcCOFINS_nfts
					End If
					Return _PorcCOFINS_nfts_W
				End Get
			End Property

			Public ReadOnly Property OrigemBaseCalcCOFINS_nfts() As AggregateParameter
				Get
					If _OrigemBaseCalcCOFINS_nfts_W Is Nothing Then
						_OrigemBaseCalcCOFINS_nfts_W = TearOff.OrigemBaseCalcCOFINS_nfts
					End If
					Return _OrigemBaseCalcCOFINS_nfts_W
				End Get
			End Property

			''' <summary>
			''' Reading ValCOFINS_nfts adds nothing to the query once its field is set. A caller
			''' that reads it in a loop still ends up with exactly one registered parameter.
			''' </summary>
			Public ReadOnly Property ValCOFINS_nfts() As AggregateParameter
				Get
					If _ValCOFINS_nfts_W Is Nothing Then
						_ValCOFINS_nfts_W = TearOff.ValCOFINS_nfts
					End If
					Return _ValCOFINS_nfts_W
				End Get
			End Property

			Public ReadOnly Property DeduzirNfCOFINS_nfts() As AggregateParameter
				Get
					If _DeduzirNfCOFINS_nfts_W Is Nothing Then
						_DeduzirNfCOFINS_nfts_W = TearOff.DeduzirNfCOFINS_nfts
					End If
					Return _DeduzirNfCOFINS_nfts_W
				End Get
			End Property

			''' <summary>
			''' The CSSL spelling in these names comes from the property and field names themselves.
			''' Each getter must use the same spelling in its field and its TearOff member, or it
			''' will cache under one name and register under another.
			''' </summary>
			Public ReadOnly Property PorcBaseCalculoCSSL_nfts() As AggregateParameter
				Get
					If _PorcBaseCalculoCSSL_nfts_W Is Nothing Then
						_PorcBaseCalculoCSSL_nfts_W = TearOff.PorcBaseCalculoCSSL_nfts
					End If
					Return _PorcBaseCalculoCSSL_nfts_W
				End Get
			End Property

			Public ReadOnly Property ValBaseCalculoCSSL_nfts() As AggregateParameter
				Get
					If _ValBaseCalculoCSSL_nfts_W Is Nothing Then
						_ValBaseCalculoCSSL_nfts_W = TearOff.ValBaseCalculoCSSL_nfts
					End If
					Return _ValBaseCalculoCSSL_nfts_W
				End Get
			End Property

			Public ReadOnly Property PorcCSSL_nfts() As AggregateParameter
				Get
					If _PorcCSSL_nfts_W Is Nothing Then
						_PorcCSSL_nfts_W = TearOff.PorcCSSL_nfts
					End If
					Return _PorcCSSL_nfts_W
				End Get
			End Property

			Public ReadOnly Property OrigemBaseCalcCSSL_nfts() As AggregateParameter
				Get
					If _OrigemBaseCalcCSSL_nfts_W Is Nothing Then
						_OrigemBaseCalcCSSL_nfts_W = TearOff.OrigemBaseCalcCSSL_nfts
					End If
					Return _OrigemBaseCalcCSSL_nfts_W
				End Get
			End Property

			''' <summary>
			''' ValCSSL_nfts is independent of the NumCimpCSLL_nfts getter further down. Each has
			''' its own field and its own TearOff member.
			''' </summary>
			Public ReadOnly Property ValCSSL_nfts() As AggregateParameter
				Get
					If _ValCSSL_nfts_W Is Nothing Then
						_ValCSSL_nfts_W = TearOff.ValCSSL_nfts
					End If
					Return _ValCSSL_nfts_W
				End Get
			End Property

			Public ReadOnly Property DeduzirNfCSSL_nfts() As AggregateParameter
				Get
					If _DeduzirNfCSSL_nfts_W Is Nothing Then
						_DeduzirNfCSSL_nfts_W = TearOff.DeduzirNfCSSL_nfts
					End If
					Return _DeduzirNfCSSL_nfts_W
				End Get
			End Property

			''' <summary>
			''' The INSS group closes the six-column pattern. The columns after it stand alone
			''' rather than in groups.
			''' </summary>
			Public ReadOnly Property PorcBaseCalculoINSS_nfts() As AggregateParameter
				Get
					If _PorcBaseCalculoINSS_nfts_W Is Nothing Then
						_PorcBaseCalculoINSS_nfts_W = TearOff.PorcBaseCalculoINSS_nfts
					End If
					Return _PorcBaseCalculoINSS_nfts_W
				End Get
			End Property

			Public ReadOnly Property ValBaseCalculoINSS_nfts() As AggregateParameter
				Get
					If _ValBaseCalculoINSS_nfts_W Is Nothing Then
						_ValBaseCalculoINSS_nfts_W = TearOff.ValBaseCalculoINSS_nfts
					End If
					Return _ValBaseCalculoINSS_nfts_W
				End Get
			End Property

			Public ReadOnly Property PorcINSS_nfts() As AggregateParameter
				Get
					If _PorcINSS_nfts_W Is Nothing Then
						_PorcINSS_nfts_W = TearOff.PorcINSS_nfts
					End If
					Return _PorcINSS_nfts_W
				End Get
			End Property

			Public ReadOnly Property OrigemBaseCalcINSS_nfts() As AggregateParameter
				Get
					If _OrigemBaseCalcINSS_nfts_W Is Nothing Then
						_OrigemBaseCalcINSS_nfts_W = TearOff.OrigemBaseCalcINSS_nfts
					End If
					Return _OrigemBaseCalcINSS_nfts_W
				End Get
			End Property

			Public ReadOnly Property ValINSS_nfts() As AggregateParameter
				Get
					If _ValINSS_nfts_W Is Nothing Then
						_ValINSS_nfts_W = TearOff.ValINSS_nfts
					End If
					Return _ValINSS_nfts_W
				End Get
			End Property

			Public ReadOnly Property DeduzirNfINSS_nfts() As AggregateParameter
				Get
					If _DeduzirNfINSS_nfts_W Is Nothing Then
						_DeduzirNfINSS_nfts_W = TearOff.DeduzirNfINSS_nfts
					End If
					Return _DeduzirNfINSS_nfts_W
				End Get
			End Property

			''' <summary>
			''' ValBenSociais_nfts and ValDesconto_nfts belong to no tax group, but they are cached
			''' and reset in the same way as the columns above.
			''' </summary>
			Public ReadOnly Property ValBenSociais_nfts() As AggregateParameter
				Get
					If _ValBenSociais_nfts_W Is Nothing Then
						_ValBenSociais_nfts_W = TearOff.ValBenSociais_nfts
					End If
					Return _ValBenSociais_nfts_W
				End Get
			End Property

			Public ReadOnly Property ValDesconto_nfts() As AggregateParameter
				Get
					If _ValDesconto_nfts_W Is Nothing Then
						_ValDesconto_nfts_W = TearOff.ValDesconto_nfts
					End If
					Return _ValDesconto_nfts_W
				End Get
			End Property

			Public ReadOnly Property IncideDescTotServ_nfts() As AggregateParameter
				Get
					If _IncideDescTotServ_nfts_W Is Nothing Then
						_IncideDescTotServ_nfts_W = TearOff.IncideDescTotServ_nfts
					End If
					Return _IncideDescTotServ_nfts_W
				End Get
			End Property

			''' <summary>
			''' The CodImposto getters cache one parameter per tax just as the value getters do.
			''' Reading all six registers six parameters, one per field.
			''' </summary>
			Public ReadOnly Property CodImpostoIRRF_nfts() As AggregateParameter
				Get
					If _CodImpostoIRRF_nfts_W Is Nothing Then
						_CodImpostoIRRF_nfts_W = TearOff.CodImpostoIRRF_nfts
					End If
					Return _CodImpostoIRRF_nfts_W
				End Get
			End Property

			Public ReadOnly Property CodImpostoPIS_nfts() As AggregateParameter
				Get
					If _CodImpostoPIS_nfts_W Is Nothing Then
						_CodImpostoPIS_nfts_W = TearOff.CodImpostoPIS_nfts
					End If
					Return _CodImpostoPIS_nfts_W
				End Get
			End Property

			Public ReadOnly Property CodImpostoCOFINS_nfts() As AggregateParameter
				Get
					If _CodImpostoCOFINS_nfts_W Is Nothing Then
						_CodImpostoCOFINS_nfts_W = TearOff.CodImpostoCOFINS_nfts
					End If
					Return _CodImpostoCOFINS_nfts_W
				End Get
			End Property

			Public ReadOnly Property CodImpostoCSSL_nfts() As AggregateParameter
				Get
					If _CodImpostoCSSL_nfts_W Is Nothing Then
						_CodImpostoCSSL_nfts_W = TearOff.CodImpostoCSSL_nfts
					End If
					Return _CodImpostoCSSL_nfts_W
				End Get
			End Property

			Public ReadOnly Property CodImpostoINSS_nfts() As AggregateParameter
				Get
					If _CodImpostoINSS_nfts_W Is Nothing Then
						_CodImpostoINSS_nfts_W = TearOff.CodImpostoINSS_nfts
					End If
					Return _CodImpostoINSS_nfts_W
				End Get
			End Property

			Public ReadOnly Property CodImpostoISS_nfts() As AggregateParameter
				Get
					If _CodImpostoISS_nfts_W Is Nothing Then
						_CodImpostoISS_nfts_W = TearOff.CodImpostoISS_nfts
					End If
					Return _CodImpostoISS_nfts_W
				End Get
			End Property

			''' <summary>
			''' ValParcDeduzirIRRF_nfts keeps a field separate from ValIRRF_nfts, so the two IRRF
			''' reads register two distinct parameters.
			''' </summary>
			Public ReadOnly Property ValParcDeduzirIRRF_nfts() As AggregateParameter
				Get
					If _ValParcDeduzirIRRF_nfts_W Is Nothing Then
						_ValParcDeduzirIRRF_nfts_W = TearOff.ValParcDeduzirIRRF_nfts
					End If
					Return _ValParcDeduzirIRRF_nfts_W
				End Get
			End Property

			''' <summary>
			''' The debit base and value getters for PIS and COFINS follow. Each needs its matching
			''' clear in AggregateClauseReset to be registered again after a reset.
			''' </summary>
			Public ReadOnly Property ValBasePisDebito_nfts() As AggregateParameter
				Get
					If _ValBasePisDebito_nfts_W Is Nothing Then
						_ValBasePisDebito_nfts_W = TearOff.ValBasePisDebito_nfts
					End If
					Return _ValBasePisDebito_nfts_W
				End Get
			End Property

			Public ReadOnly Property ValPisDebito_nfts() As AggregateParameter
				Get
					If _ValPisDebito_nfts_W Is Nothing Then
						_ValPisDebito_nfts_W = TearOff.ValPisDebito_nfts
					End If
					Return _ValPisDebito_nfts_W
				End Get
			End Property

			Public ReadOnly Property ValBaseCofinsDebito_nfts() As AggregateParameter
				Get
					If _ValBaseCofinsDebito_nfts_W Is Nothing Then
						_ValBaseCofinsDebito_nfts_W = TearOff.ValBaseCofinsDebito_nfts
					End If
					Return _ValBaseCofinsDebito_nfts_W
				End Get
			End Property

			Public ReadOnly Property ValCofinsDebito_nfts() As AggregateParameter
				Get
					If _ValCofinsDebito_nfts_W Is Nothing Then
						_ValCofinsDebito_nfts_W = TearOff.ValCofinsDebito_nfts
					End If
					Return _ValCofinsDebito_nfts_W
				End Get
			End Property

			''' <summary>
			''' PorcISSRetido_nfts and ValISSRetido_nfts are separate columns from PorcISS_nfts and
			''' ValISS_nfts, each with its own cache field.
			''' </summary>
			Public ReadOnly Property PorcISSRetido_nfts() As AggregateParameter
				Get
					If _PorcISSRetido_nfts_W Is Nothing Then
						_PorcISSRetido_nfts_W = TearOff.PorcISSRetido_nfts
					End If
					Return _PorcISSRetido_nfts_W
				End Get
			End Property

			Public ReadOnly Property ValISSRetido_nfts() As AggregateParameter
				Get
					If _ValISSRetido_nfts_W Is Nothing Then
						_ValISSRetido_nfts_W = TearOff.ValISSRetido_nfts
					End If
					Return _ValISSRetido_nfts_W
				End Get
			End Property

			''' <summary>
			''' The NumCimp getters follow the same lazy pattern, one per tax, ending with INSS.
			''' </summary>
			Public ReadOnly Property NumCimpISS_nfts() As AggregateParameter
				Get
					If _NumCimpISS_nfts_W Is Nothing Then
						_NumCimpISS_nfts_W = TearOff.NumCimpISS_nfts
					End If
					Return _NumCimpISS_nfts_W
				End Get
			End Property

			Public ReadOnly Property NumCimpIRRF_nfts() As AggregateParameter
				Get
					If _NumCimpIRRF_nfts_W Is Nothing Then
						_NumCimpIRRF_nfts_W = TearOff.NumCimpIRRF_nfts
					End If
					Return _NumCimpIRRF_nfts_W
				End Get
			End Property

			Public ReadOnly Property NumCimpPIS_nfts() As AggregateParameter
				Get
					If _NumCimpPIS_nfts_W Is Nothing Then
						_NumCimpPIS_nfts_W = TearOff.NumCimpPIS_nfts
					End If
					Return _NumCimpPIS_nfts_W
				End Get
			End Property

			Public ReadOnly Property NumCimpCOFINS_nfts() As AggregateParameter
				Get
					If _NumCimpCOFINS_nfts_W Is Nothing Then
						_NumCimpCOFINS_nfts_W = TearOff.NumCimpCOFINS_nfts
					End If
					Return _NumCimpCOFINS_nfts_W
				End Get
			End Property

			Public ReadOnly Property NumCimpCSLL_nfts() As AggregateParameter
				Get
					If _NumCimpCSLL_nfts_W Is Nothing Then
						_NumCimpCSLL_nfts_W = TearOff.NumCimpCSLL_nfts
					End If
					Return _NumCimpCSLL_nfts_W
				End Get
			End Property

			Public ReadOnly Property NumCimpINSS_nfts() As AggregateParameter
				Get
					If _NumCimpINSS_nfts_W Is Nothing Then
						_NumCimpINSS_nfts_W = TearOff.NumCimpINSS_nfts
					End If
					Return _NumCimpINSS_nfts_W
				End Get
			End Property

			''' <summary>
			''' The CBS and IBS percentage getters begin here. Adding another column to this clause
			''' takes a getter like these, a TearOff member and a clear in AggregateClauseReset.
			''' </summary>
			Public ReadOnly Property PorcCBS_nfts() As AggregateParameter
				Get
					If _PorcCBS_nfts_W Is Nothing Then
						_PorcCBS_nfts_W = TearOff.PorcCBS_nfts
					End If
					Return _PorcCBS_nfts_W
				End Get
			End Property

			Public ReadOnly Property PorcCBSEfetiva_nfts() As AggregateParameter
				Get
					If _PorcCBSEfetiva_nfts_W Is Nothing Then
						_PorcCBSEfetiva_nfts_W = TearOff.PorcCBSEfetiva_nfts
					End If
					Return _PorcCBSEfetiva_nfts_W
				End Get
			End Property

			Public ReadOnly Property PorcIBSUF_nfts() As AggregateParameter
				Get
					If _PorcIBSUF_nfts_W Is Nothing Then
						_PorcIBSUF_nfts_W = TearOff.PorcIBSUF_nfts
					End If
					Return _PorcIBSUF_nfts_W
				End Get
			End Property

			Public ReadOnly Property PorcIBSUFEfetiva_nfts() As AggregateParameter
				Get
					If _PorcIBSUFEfetiva_nfts_W Is Nothing Then
						_PorcIBSUFEfetiva_nfts_W = TearOff.PorcIBSUFEfetiva_nfts
					End If
					Return _PorcIBSUFEfetiva_nfts_W
				End Get
			End Property

			Public ReadOnly Property PorcIBSMunicipio_nfts() As AggregateParameter
				Get
					If _PorcIBSMunicipio_nfts_W Is Nothing Then
						_PorcIBSMunicipio_nfts_W = TearOff.PorcIBSMunicipio_nfts
					End If
					Return _PorcIBSMunicipio_nfts_W
				End Get
			End Property

			Public ReadOnly Property PorcIBSMunicipioEfetiva_nfts() As AggregateParameter
				Get
					If _PorcIBSMunicipioEfetiva_nfts_W Is Nothing Then
						_PorcIBSMunicipioEfetiva_nfts_W = TearOff.PorcIBSMunicipioEfetiva_nfts
					End If
					Return _PorcIBSMunicipioEfetiva_nfts_W
				End Get
			End Property

			''' <summary>
			''' ValBaseCBSIBS_nfts is one column shared by name by CBS and IBS. Reading it once
			''' registers a single parameter.
			''' </summary>
			Public ReadOnly Property ValBaseCBSIBS_nfts() As AggregateParameter
				Get
					If _ValBaseCBSIBS_nfts_W Is Nothing Then
						_ValBaseCBSIBS_nfts_W = TearOff.ValBaseCBSIBS_nfts
					End If
					Return _ValBaseCBSIBS_nfts_W
				End Get
			End Property

			Public ReadOnly Property ValCBS_nfts() As AggregateParameter
				Get
					If _ValCBS_nfts_W Is Nothing Then
						_ValCBS_nfts_W = TearOff.ValCBS_nfts
					End If
					Return _ValCBS_nfts_W
				End Get
			End Property

			Public ReadOnly Property ValIBSUF_nfts() As AggregateParameter
				Get
					If _ValIBSUF_nfts_W Is Nothing Then
						_ValIBSUF_nfts_W = TearOff.ValIBSUF_nfts
					End If
					Return _ValIBSUF_nfts_W
				End Get
			End Property

			Public ReadOnly Property ValIBSMunicipio_nfts() As AggregateParameter
				Get
					If _ValIBSMunicipio_nfts_W Is Nothing Then
						_ValIBSMunicipio_nfts_W = TearOff.ValIBSMunicipio_nfts
					End If
					Return _ValIBSMunicipio_nfts_W
				End Get
			End Property

			''' <summary>
			''' The two reduction-percentage getters end the property list. Nothing here depends on
			''' the order of the properties, so new ones can go anywhere as long as the reset clears
			''' their fields.
			''' </summary>
			Public ReadOnly Property PorcentReducaoCBS_nfts() As AggregateParameter
				Get
					If _PorcentReducaoCBS_nfts_W Is Nothing Then
						_PorcentReducaoCBS_nfts_W = TearOff.PorcentReducaoCBS_nfts
					End If
					Return _PorcentReducaoCBS_nfts_W
				End Get
			End Property

			Public ReadOnly Property PorcentReducaoIBS_nfts() As AggregateParameter
				Get
					If _PorcentReducaoIBS_nfts_W Is Nothing Then
						_PorcentReducaoIBS_nfts_W = TearOff.PorcentReducaoIBS_nfts
					End If
					Return _PorcentReducaoIBS_nfts_W
				End Get
			End Property

			''' <summary>
			''' Returns the clause to its unused state so the next property read creates and
			''' registers a fresh parameter. Parameters obtained before the reset are no longer held
			''' by this clause.
			''' </summary>
			Public Sub AggregateClauseReset()

			' Every cached field must be cleared here. A field left set would keep returning a
			' parameter that was registered before the flush below, and its getter would never
			' call TearOff again to register it anew.
			_Empresa_nfts_W = Nothing
			' Each assignment here stands alone and nothing is read until the flush, so the order
			' of the clears has no effect on the result.
			_NumNf_nfts_W = Nothing
			' Some fields cleared here have only TearOff getters in this class. Clearing them
			' keeps the reset complete for every column the clause can cache.
			_ValTotServ_nfts_W = Nothing
			' ISSNota_nfts is cleared alongside the others, so any value stored in its field
			' cannot outlive a reset.
			_ISSNota_nfts_W = Nothing
			_PorcBaseCalculoISS_nfts_W = Nothing
			' Clearing this field without the flush below would make the next
			' ValBaseCalculoISS_nfts read put a second parameter on the query beside the first.
			_ValBaseCalculoISS_nfts_W = Nothing
			_PorcISS_nfts_W = Nothing
			_OrigemBaseCalcISS_nfts_W = Nothing
			_ValISS_nfts_W = Nothing
			_DeduzirNfISS_nfts_W = Nothing
			_PorcBaseCalculoIRRF_nfts_W = Nothing
			_ValBaseCalculoIRRF_nfts_W = Nothing
			_PorcIRRF_nfts_W = Nothing
			_OrigemBaseCalcIRRF_nfts_W = Nothing
			_ValIRRF_nfts_W = Nothing
			_DeduzirNfIRRF_nfts_W = Nothing
			_PorcBaseCalculoPIS_nfts_W = Nothing
			_ValBaseCalculoPIS_nfts_W = Nothing
			_PorcPIS_nfts_W = Nothing
			_OrigemBaseCalcPIS_nfts_W = Nothing
			_ValPIS_nfts_W = Nothing
			_DeduzirNfPIS_nfts_W = Nothing
			_PorcBaseCalculoCOFINS_nfts_W = Nothing
			_ValBaseCalculoCOFINS_nfts_W = Nothing
			_PorcCOFINS_nfts_W = Nothing
			_OrigemBaseCalcCOFINS_nfts_W = Nothing
			_ValCOFINS_nfts_W = Nothing
			_DeduzirNfCOFINS_nfts_W = Nothing
			_PorcBaseCalculoCSSL_nfts_W = Nothing
			_ValBaseCalculoCSSL_nfts_W = Nothing
			_PorcCSSL_nfts_W = Nothing
			_OrigemBaseCalcCSSL_nfts_W = Nothing
			_ValCSSL_nfts_W = Nothing
			_DeduzirNfCSSL_nfts_W = Nothing
			' Calling the reset on a clause that was never read is harmless for the fields, since
			' setting a field that is already Nothing changes nothing. The flush below still runs.
			_PorcBaseCalculoINSS_nfts_W = Nothing
			_ValBaseCalculoINSS_nfts_W = Nothing
			_PorcINSS_nfts_W = Nothing
			_OrigemBaseCalcINSS_nfts_W = Nothing
			_ValINSS_nfts_W = Nothing
			_DeduzirNfINSS_nfts_W = Nothing
			_ValBenSociais_nfts_W = Nothing
			_ValDesconto_nfts_W = Nothing
			_IncideDescTotServ_nfts_W = Nothing
			_CodImpostoIRRF_nfts_W = Nothing
			_CodImpostoPIS_nfts_W = Nothing
			_CodImpostoCOFINS_nfts_W = Nothing
			_CodImpostoCSSL_nfts_W = Nothing
			_CodImpostoINSS_nfts_W = Nothing
			_CodImpostoISS_nfts_W = Nothing
			_ValParcDeduzirIRRF_nfts_W = Nothing
			_ValBasePisDebito_nfts_W = Nothing
			_ValPisDebito_nfts_W = Nothing
			_ValBaseCofinsDebito_nfts_W = Nothing
			_ValCofinsDebito_nfts_W = Nothing
			_PorcISSRetido_nfts_W = Nothing
			_ValISSRetido_nfts_W = Nothing
			_NumCimpISS_nfts_W = Nothing
			_NumCimpIRRF_nfts_W = Nothing
			_NumCimpPIS_nfts_W = Nothing
			_NumCimpCOFINS_nfts_W = Nothing
			_NumCimpCSLL_nfts_W = Nothing
			_NumCimpINSS_nfts_W = Nothing
			' The CBS and IBS fields are reset like the others. Leaving a new column out of this
			' list would let its old parameter survive the flush while its getter stops
			' registering it.
			_PorcCBS_nfts_W = Nothing
			_PorcCBSEfetiva_nfts_W = Nothing
			_PorcIBSUF_nfts_W = Nothing
			_PorcIBSUFEfetiva_nfts_W = Nothing
			_PorcIBSMunicipio_nfts_W = Nothing
			_PorcIBSMunicipioEfetiva_nfts_W = Nothing
			_ValBaseCBSIBS_nfts_W = Nothing
			_ValCBS_nfts_W = Nothing
			_ValIBSUF_nfts_W = Nothing
			_ValIBSMunicipio_nfts_W = Nothing
			_PorcentReducaoCBS_nfts_W = Nothing
			' This is the last clear before the flush. If FlushAggregateParameters throws, the
			' fields are already Nothing while the query still holds its parameters, so reads
			' after that would add duplicates.
			_PorcentReducaoIBS_nfts_W = Nothing
				' Clearing the fields is not enough by itself. Without this call the query keeps
				' whatever was registered before, and the next reads would call
				' AddAggregateParameter again for the same columns. This line needs _entity to be
				' set, or it raises a NullReferenceException.
				Me._entity.Query.FlushAggregateParameters()

			End Sub

			<System.Runtime.InteropServices.ComVisible(False)> _
			Partial Public Class TearOffAggregateParameter

				''' <summary>
				''' Keeps the owning clause so each getter can reach the clause's entity query. The
				''' clause's _entity must be set before any getter here is read, or the getter
				''' raises a NullReferenceException.
				''' </summary>
				Public Sub New(ByVal clause As AggregateClause)
					' The clause argument is stored without a Nothing check. A Nothing clause only
					' shows up when a getter dereferences _clause.
					Me._clause = clause
				End Sub

				''' <summary>
				''' Unlike the AggregateClause properties, this getter does not cache. Every read
				''' builds a new parameter and adds it to the query.
				''' </summary>
				Public ReadOnly Property Empresa_nfts() As AggregateParameter
					Get
						' The string passed here is the column name as it stands. It must match
						' the matching Parameters member, which is passed alongside it.
						Dim e As AggregateParameter = New AggregateParameter("Empresa_nfts", Parameters.Empresa_nfts)
						' Registration happens inside a property getter, so merely reading the
						' property changes the query. That includes reads made by a debugger watch
						' or property inspector.
						Me._clause._entity.Query.AddAggregateParameter(e)
						' The caller receives the same object that was just registered, which lets
						' AggregateClause cache it and return it on later reads.
						Return e
					End Get
				End Property

				''' <summary>
				''' Each read of NumNf_nfts builds and adds another parameter. A caller using this
				''' property directly should read it once for each query it builds.
				''' </summary>
				Public ReadOnly Property NumNf_nfts() As AggregateParameter
					Get
						' The literal "NumNf_nfts" and Parameters.NumNf_nfts must name the same
						' column. A rename has to change both, or the parameter will carry one
						' name with the other's definition.
						Dim e As AggregateParameter = New AggregateParameter("NumNf_nfts", Parameters.NumNf_nfts)
						' The parameter is added before it is returned. If AddAggregateParameter
						' throws, the caller gets no object, and AggregateClause leaves its field
						' Nothing.
						Me._clause._entity.Query.AddAggregateParameter(e)
						Return e
					End Get
				End Property

				Public ReadOnly Property ValTotServ_nfts() As AggregateParameter
					Get
						' ValTotServ_nfts is built the same way. The name string is case-sensitive
						' text, so it must keep its spelling exactly as written here.
						Dim e As AggregateParameter = New AggregateParameter("ValTotServ_nfts", Parameters.ValTotServ_nfts)
						Me._clause._entity.Query.AddAggregateParameter(e)
						Return e
					End Get
				End Property

				Public ReadOnly Property ISSNota_nfts() As AggregateParameter
					Get
						' Nothing stops a second read from adding a duplicate. Only the Nothing
						' check in the caching getter keeps this to one parameter per column per
						' reset.
						Dim e As AggregateParameter = New AggregateParameter("ISSNota_nfts", Parameters.ISSNota_nfts)
						Me._clause._entity.Query.AddAggregateParameter(e)
						Return e
					End Get
				End Property

				Public ReadOnly Property PorcBaseCalculoISS_nfts() As AggregateParameter
					Get
						' PorcBaseCalculoISS_nfts pairs the literal with the Parameters member in
						' the same way. The two arguments must keep that order to match the
						' constructor call used throughout.
						Dim e As AggregateParameter = New AggregateParameter("PorcBaseCalculoISS_nfts", Parameters.PorcBaseCalculoISS_nfts)
						Me._clause._entity.Query.AddAggregateParameter(e)
						Return e
					End Get
				End Property

				Public ReadOnly Property ValBaseCalculoISS_nfts() As AggregateParameter
					Get
						' This getter supplies _ValBaseCalculoISS_nfts_W in AggregateClause, so
						' the object returned here is the one that clause keeps handing out until
						' AggregateClauseReset.
						Dim e As AggregateParameter = New AggregateParameter("ValBaseCalculoISS_nfts", Parameters.ValBaseCalculoISS_nfts)
						Me._clause._entity.Query.AddAggregateParameter(e)
						Return e
					End Get
				End Property

				Public ReadOnly Property PorcISS_nfts() As AggregateParameter
					Get
						' PorcISS_nfts reaches the query through _clause._entity on every read. If
						' the clause's _entity is replaced, later parameters go to the new
						' entity's query.
						Dim e As AggregateParameter = New AggregateParameter("PorcISS_nfts", Parameters.PorcISS_nfts)
						Me._clause._entity.Query.AddAggregateParameter(e)
						Return e
					End Get
				End Property

				Public ReadOnly Property OrigemBaseCalcISS_nfts() As AggregateParameter
					Get
						' OrigemBaseCalcISS_nfts is built and registered like the columns above.
						' Its string and Parameters member name the same column and must change
						' together.
						Dim e As AggregateParameter = New AggregateParameter("OrigemBaseCalcISS_nfts", Parameters.OrigemBaseCalcISS_nfts)
						Me._clause._entity.Query.AddAggregateParameter(e)
						Return e
					End Get
				End Property

				''' <summary>
				''' Back-reference to the owning clause. It is set only in the constructor, and
				''' every parameter created here is added to that clause's entity query.
				''' </summary>
				Private _clause As AggregateClause

			End Class

		End Class


	#End Region	

End Class
