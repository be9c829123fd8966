' Adds read-only properties to the where clause, one per named field, and each one creates an
' equality filter that is registered with the entity's query at the moment it is read. Control
' runs from the caller into TearOffWhereParameter, then to _clause and on to _clause._entity,
' whose Query receives the new WhereParameter together with the entity's QuerySource. Every
' property repeats the same build, register and return sequence. Because registration happens
' inside the getter, filters are added in the order the properties are read.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _NotaFiscalEntTotalServico
  Inherits SqlClientEntity

#Region "Where Clause"
  Partial Public Class WhereClause

#Region "TearOff's"
    Partial Public Class TearOffWhereParameter

      ''' <summary>
      ''' Reading this getter has a side effect: each access appends one new equality filter on
      ''' ValISS_nfets to the entity's query, so reading it twice adds two filters.
      ''' </summary>
      Public ReadOnly Property ValISS_nfets() As WhereParameter
        Get
          ' The name literal, the Parameters member and the property share one spelling. The
          ' operand is fixed to Equal, and this getter offers no way to choose another comparison.
          Dim where As WhereParameter = New WhereParameter("ValISS_nfets", Parameters.ValISS_nfets, WhereParameter.Operand.Equal)
          ' Registration goes through _clause._entity so the filter reaches the query of the
          ' entity that owns this where clause. The entity's current QuerySource is passed with
          ' it, so a QuerySource changed between reads sends later filters with a different
          ' source.
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          ' The caller receives the same instance that was just passed to AddWhereParemeter.
          Return where
        End Get
      End Property

      ''' <summary>
      ''' Follows the same sequence as ValISS_nfets but for DeduzirNfISS_nfets. A second read builds
      ''' a second, independent WhereParameter instead of reusing the first.
      ''' </summary>
      Public ReadOnly Property DeduzirNfISS_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("DeduzirNfISS_nfets", Parameters.DeduzirNfISS_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' Filters on PorcIRRF_nfets. The IRRF group (Porc, OrigemBaseCalc, Val, DeduzirNf) has the
      ''' same shape as the PIS, COFINS, CSSL and INSS groups below. Each property differs only in
      ''' its name literal and its Parameters member.
      ''' </summary>
      Public ReadOnly Property PorcIRRF_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("PorcIRRF_nfets", Parameters.PorcIRRF_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' Builds an Equal filter for OrigemBaseCalcIRRF_nfets and registers it before returning. The
      ''' filter is already on the query even if the caller discards the result.
      ''' </summary>
      Public ReadOnly Property OrigemBaseCalcIRRF_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("OrigemBaseCalcIRRF_nfets", Parameters.OrigemBaseCalcIRRF_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' Filters ValIRRF_nfets. Reading it only for its return value, for example to inspect it,
      ''' still changes the query.
      ''' </summary>
      Public ReadOnly Property ValIRRF_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("ValIRRF_nfets", Parameters.ValIRRF_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' DeduzirNfIRRF_nfets filter. Its position among the query's where parameters depends only
      ''' on when this property is read relative to the others.
      ''' </summary>
      Public ReadOnly Property DeduzirNfIRRF_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("DeduzirNfIRRF_nfets", Parameters.DeduzirNfIRRF_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' Starts the PIS group with PorcPIS_nfets. The Parameters member passed in must correspond
      ''' to the same name literal, because the constructor receives both side by side.
      ''' </summary>
      Public ReadOnly Property PorcPIS_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("PorcPIS_nfets", Parameters.PorcPIS_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' Equal filter for OrigemBaseCalcPIS_nfets, added to the owning entity's query through
      ''' _clause._entity.Query.
      ''' </summary>
      Public ReadOnly Property OrigemBaseCalcPIS_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("OrigemBaseCalcPIS_nfets", Parameters.OrigemBaseCalcPIS_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' ValPIS_nfets filter. Like every getter here, it takes no arguments, so the comparison
      ''' value must come from outside this code before the query runs.
      ''' </summary>
      Public ReadOnly Property ValPIS_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("ValPIS_nfets", Parameters.ValPIS_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' Registers the DeduzirNfPIS_nfets filter. If both this and DeduzirNfIRRF_nfets are read,
      ''' both filters are added independently.
      ''' </summary>
      Public ReadOnly Property DeduzirNfPIS_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("DeduzirNfPIS_nfets", Parameters.DeduzirNfPIS_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' Opens the COFINS group with PorcCOFINS_nfets. It uses the same three statements as every
      ''' other property, so a change to the pattern has to be repeated in each getter.
      ''' </summary>
      Public ReadOnly Property PorcCOFINS_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("PorcCOFINS_nfets", Parameters.PorcCOFINS_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' OrigemBaseCalcCOFINS_nfets filter. Building and registering happen in one step, so there
      ''' is no way to obtain the parameter without adding it to the query.
      ''' </summary>
      Public ReadOnly Property OrigemBaseCalcCOFINS_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("OrigemBaseCalcCOFINS_nfets", Parameters.OrigemBaseCalcCOFINS_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' Equal filter on ValCOFINS_nfets. The returned reference can be kept by the caller, but the
      ''' query has already received it.
      ''' </summary>
      Public ReadOnly Property ValCOFINS_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("ValCOFINS_nfets", Parameters.ValCOFINS_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' Registers a filter for DeduzirNfCOFINS_nfets against the entity's current QuerySource.
      ''' </summary>
      Public ReadOnly Property DeduzirNfCOFINS_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("DeduzirNfCOFINS_nfets", Parameters.DeduzirNfCOFINS_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' PorcCSSL_nfets starts the CSSL group. The CSSL spelling here must stay identical in the
      ''' literal and the Parameters member.
      ''' </summary>
      Public ReadOnly Property PorcCSSL_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("PorcCSSL_nfets", Parameters.PorcCSSL_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' OrigemBaseCalcCSSL_nfets filter, built with WhereParameter.Operand.Equal like its
      ''' neighbours.
      ''' </summary>
      Public ReadOnly Property OrigemBaseCalcCSSL_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("OrigemBaseCalcCSSL_nfets", Parameters.OrigemBaseCalcCSSL_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' ValCSSL_nfets filter. Reading it inside a loop adds one filter per iteration.
      ''' </summary>
      Public ReadOnly Property ValCSSL_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("ValCSSL_nfets", Parameters.ValCSSL_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' DeduzirNfCSSL_nfets filter. It shares no state with other getters except the entity's
      ''' query it appends to.
      ''' </summary>
      Public ReadOnly Property DeduzirNfCSSL_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("DeduzirNfCSSL_nfets", Parameters.DeduzirNfCSSL_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' Opens the INSS group with PorcINSS_nfets. A separate INSSAdicional group near the end of
      ''' the class uses different literals, so a filter on one does not affect the other.
      ''' </summary>
      Public ReadOnly Property PorcINSS_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("PorcINSS_nfets", Parameters.PorcINSS_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' Equal filter for OrigemBaseCalcINSS_nfets, registered immediately on read.
      ''' </summary>
      Public ReadOnly Property OrigemBaseCalcINSS_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("OrigemBaseCalcINSS_nfets", Parameters.OrigemBaseCalcINSS_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' ValINSS_nfets filter. The Val prefix appears across all tax groups, and each one is a
      ''' distinct property with its own literal.
      ''' </summary>
      Public ReadOnly Property ValINSS_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("ValINSS_nfets", Parameters.ValINSS_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' DeduzirNfINSS_nfets filter, added through the same entity query path as every other
      ''' property here.
      ''' </summary>
      Public ReadOnly Property DeduzirNfINSS_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("DeduzirNfINSS_nfets", Parameters.DeduzirNfINSS_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' ValBenSociais_nfets has no per-tax siblings in this class. Its getter is otherwise
      ''' identical to the others.
      ''' </summary>
      Public ReadOnly Property ValBenSociais_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("ValBenSociais_nfets", Parameters.ValBenSociais_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' Begins the CodImposto series with IRRF. Six getters follow for IRRF, PIS, COFINS, CSSL,
      ''' INSS and ISS, in that order.
      ''' </summary>
      Public ReadOnly Property CodImpostoIRRF_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("CodImpostoIRRF_nfets", Parameters.CodImpostoIRRF_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' CodImpostoPIS_nfets filter, registered immediately and then returned.
      ''' </summary>
      Public ReadOnly Property CodImpostoPIS_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("CodImpostoPIS_nfets", Parameters.CodImpostoPIS_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' Equal filter on CodImpostoCOFINS_nfets.
      ''' </summary>
      Public ReadOnly Property CodImpostoCOFINS_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("CodImpostoCOFINS_nfets", Parameters.CodImpostoCOFINS_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' CodImpostoCSSL_nfets filter. It uses the CSSL spelling, matching the Porc, Val and
      ''' OrigemBaseCalc CSSL properties.
      ''' </summary>
      Public ReadOnly Property CodImpostoCSSL_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("CodImpostoCSSL_nfets", Parameters.CodImpostoCSSL_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' CodImpostoINSS_nfets filter, added to the query on every access.
      ''' </summary>
      Public ReadOnly Property CodImpostoINSS_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("CodImpostoINSS_nfets", Parameters.CodImpostoINSS_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' CodImpostoISS_nfets closes the CodImposto series. ISS comes last here, unlike the earlier
      ''' groups where it comes first.
      ''' </summary>
      Public ReadOnly Property CodImpostoISS_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("CodImpostoISS_nfets", Parameters.CodImpostoISS_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' Starts the PorcBaseCalculo/ValBaseCalculo pairs, beginning with PorcBaseCalculoISS_nfets.
      ''' Each tax gets a Porc getter followed by a Val getter.
      ''' </summary>
      Public ReadOnly Property PorcBaseCalculoISS_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("PorcBaseCalculoISS_nfets", Parameters.PorcBaseCalculoISS_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' ValBaseCalculoISS_nfets filter, the Val half of the ISS pair.
      ''' </summary>
      Public ReadOnly Property ValBaseCalculoISS_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("ValBaseCalculoISS_nfets", Parameters.ValBaseCalculoISS_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' PorcBaseCalculoIRRF_nfets filter. It is independent of PorcIRRF_nfets, which uses a
      ''' different literal and Parameters member.
      ''' </summary>
      Public ReadOnly Property PorcBaseCalculoIRRF_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("PorcBaseCalculoIRRF_nfets", Parameters.PorcBaseCalculoIRRF_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' ValBaseCalculoIRRF_nfets filter, registered against the entity's QuerySource as read at
      ''' call time.
      ''' </summary>
      Public ReadOnly Property ValBaseCalculoIRRF_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("ValBaseCalculoIRRF_nfets", Parameters.ValBaseCalculoIRRF_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' PorcBaseCalculoPIS_nfets filter, the Porc half of the PIS base pair.
      ''' </summary>
      Public ReadOnly Property PorcBaseCalculoPIS_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("PorcBaseCalculoPIS_nfets", Parameters.PorcBaseCalculoPIS_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' ValBaseCalculoPIS_nfets filter. Reading it and PorcBaseCalculoPIS_nfets adds two separate
      ''' equality conditions.
      ''' </summary>
      Public ReadOnly Property ValBaseCalculoPIS_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("ValBaseCalculoPIS_nfets", Parameters.ValBaseCalculoPIS_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' PorcBaseCalculoCOFINS_nfets filter, built with the fixed Equal operand.
      ''' </summary>
      Public ReadOnly Property PorcBaseCalculoCOFINS_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("PorcBaseCalculoCOFINS_nfets", Parameters.PorcBaseCalculoCOFINS_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' ValBaseCalculoCOFINS_nfets filter, appended to the entity's query before the instance is
      ''' returned.
      ''' </summary>
      Public ReadOnly Property ValBaseCalculoCOFINS_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("ValBaseCalculoCOFINS_nfets", Parameters.ValBaseCalculoCOFINS_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' PorcBaseCalculoCSSL_nfets filter, using the CSSL spelling like the other CSSL properties.
      ''' </summary>
      Public ReadOnly Property PorcBaseCalculoCSSL_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("PorcBaseCalculoCSSL_nfets", Parameters.PorcBaseCalculoCSSL_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' ValBaseCalculoCSSL_nfets filter.
      ''' </summary>
      Public ReadOnly Property ValBaseCalculoCSSL_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("ValBaseCalculoCSSL_nfets", Parameters.ValBaseCalculoCSSL_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' PorcBaseCalculoINSS_nfets filter. The INSSAdicional base properties further down are
      ''' separate getters with their own literals.
      ''' </summary>
      Public ReadOnly Property PorcBaseCalculoINSS_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("PorcBaseCalculoINSS_nfets", Parameters.PorcBaseCalculoINSS_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' ValBaseCalculoINSS_nfets filter, which closes the pairs of base-calculation getters.
      ''' </summary>
      Public ReadOnly Property ValBaseCalculoINSS_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("ValBaseCalculoINSS_nfets", Parameters.ValBaseCalculoINSS_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' ValParcDeduzirIRRF_nfets filter. Despite the IRRF suffix, it sits outside the IRRF group
      ''' and shares no code with it.
      ''' </summary>
      Public ReadOnly Property ValParcDeduzirIRRF_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("ValParcDeduzirIRRF_nfets", Parameters.ValParcDeduzirIRRF_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' ValBasePisCredito_nfets filter, the first of two base/value pairs with Credito in their
      ''' names.
      ''' </summary>
      Public ReadOnly Property ValBasePisCredito_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("ValBasePisCredito_nfets", Parameters.ValBasePisCredito_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' ValPisCredito_nfets filter, registered and returned in one read.
      ''' </summary>
      Public ReadOnly Property ValPisCredito_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("ValPisCredito_nfets", Parameters.ValPisCredito_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' ValBaseCofinsCredito_nfets filter. These names use mixed case (Cofins) rather than the
      ''' upper-case COFINS of the earlier getters, and the literal follows the property exactly.
      ''' </summary>
      Public ReadOnly Property ValBaseCofinsCredito_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("ValBaseCofinsCredito_nfets", Parameters.ValBaseCofinsCredito_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' ValCofinsCredito_nfets filter, with the same mixed-case spelling in its literal and
      ''' Parameters member.
      ''' </summary>
      Public ReadOnly Property ValCofinsCredito_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("ValCofinsCredito_nfets", Parameters.ValCofinsCredito_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' Begins the NumCimp series with ISS, followed by IRRF, PIS, COFINS, CSLL and INSS.
      ''' </summary>
      Public ReadOnly Property NumCimpISS_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("NumCimpISS_nfets", Parameters.NumCimpISS_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' NumCimpIRRF_nfets filter.
      ''' </summary>
      Public ReadOnly Property NumCimpIRRF_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("NumCimpIRRF_nfets", Parameters.NumCimpIRRF_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' NumCimpPIS_nfets filter, added to the query as soon as it is read.
      ''' </summary>
      Public ReadOnly Property NumCimpPIS_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("NumCimpPIS_nfets", Parameters.NumCimpPIS_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' NumCimpCOFINS_nfets filter.
      ''' </summary>
      Public ReadOnly Property NumCimpCOFINS_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("NumCimpCOFINS_nfets", Parameters.NumCimpCOFINS_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' This property, its literal and its Parameters member all use CSLL, not the CSSL spelling
      ''' used elsewhere in the class. Renaming any one of the three requires renaming the other two
      ''' so they still match.
      ''' </summary>
      Public ReadOnly Property NumCimpCSLL_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("NumCimpCSLL_nfets", Parameters.NumCimpCSLL_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' NumCimpINSS_nfets filter, which ends the NumCimp series.
      ''' </summary>
      Public ReadOnly Property NumCimpINSS_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("NumCimpINSS_nfets", Parameters.NumCimpINSS_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' Starts the INSSAdicional group with OrigemBaseCalcINSSAdicional_nfets. The whole Adicional
      ''' suffix is part of each literal, so none of these collide with the plain INSS names.
      ''' </summary>
      Public ReadOnly Property OrigemBaseCalcINSSAdicional_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("OrigemBaseCalcINSSAdicional_nfets", Parameters.OrigemBaseCalcINSSAdicional_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' PorcBaseCalculoINSSAdicional_nfets filter.
      ''' </summary>
      Public ReadOnly Property PorcBaseCalculoINSSAdicional_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("PorcBaseCalculoINSSAdicional_nfets", Parameters.PorcBaseCalculoINSSAdicional_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' PorcINSSAdicional_nfets filter, registered on read like all the others.
      ''' </summary>
      Public ReadOnly Property PorcINSSAdicional_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("PorcINSSAdicional_nfets", Parameters.PorcINSSAdicional_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' DeduzirNfINSSAdicional_nfets filter.
      ''' </summary>
      Public ReadOnly Property DeduzirNfINSSAdicional_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("DeduzirNfINSSAdicional_nfets", Parameters.DeduzirNfINSSAdicional_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' TipoINSSAdicional_nfets is the only Tipo property in this class, and its getter follows
      ''' the same pattern.
      ''' </summary>
      Public ReadOnly Property TipoINSSAdicional_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("TipoINSSAdicional_nfets", Parameters.TipoINSSAdicional_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' ValINSSAdicional_nfets filter, appended to the owning entity's query.
      ''' </summary>
      Public ReadOnly Property ValINSSAdicional_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("ValINSSAdicional_nfets", Parameters.ValINSSAdicional_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' ValBaseCalculoINSSAdicional_nfets filter and the last getter of the tear-off. Reading it,
      ''' like any property above, adds one more Equal parameter to the query.
      ''' </summary>
      Public ReadOnly Property ValBaseCalculoINSSAdicional_nfets() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("ValBaseCalculoINSSAdicional_nfets", Parameters.ValBaseCalculoINSSAdicional_nfets, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property


    End Class
#End Region	'TearOff's


  End Class
#End Region	' Where Clause 	

End Class
