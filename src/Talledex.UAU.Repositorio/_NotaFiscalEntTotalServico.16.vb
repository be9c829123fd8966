' Builds aggregate parameters for this entity's query and clears them again.
' TearOffAggregateParameter wraps one AggregateClause and exposes a read-only property per column.
' Each read pairs a hand-written name with the matching Parameters member in a new
' AggregateParameter and appends it to the query of the clause's entity. AggregateClauseReset, on
' the clause itself, sets every per-column _W field to Nothing and then flushes that same query's
' aggregate list. Within this file, parameters go onto the list only through the tear-off getters
' and come off only through that flush, so between two resets the list grows by one entry per
' property read.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _NotaFiscalEntTotalServico
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Aggregate Clause"
    Partial Public Class AggregateClause

#Region "AggregateParameter TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)>
        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' The class is hidden from COM by ComVisible(False), even if the assembly is
            ''' COM-visible. Its only state is this clause. Every property below reaches the
            ''' entity's query through it, so the clause given to the constructor decides which
            ''' query receives the aggregate parameters.
            ''' </summary>
            Private _clause As _NotaFiscalEntTotalServico.AggregateClause

            ''' <summary>
            ''' The clause is stored without a check. Passing Nothing succeeds here, but the
            ''' first property read then throws NullReferenceException when it dereferences
            ''' _clause._entity. The clause's _entity must also be set before any property is
            ''' read.
            ''' </summary>
            Public Sub New(ByVal clause As _NotaFiscalEntTotalServico.AggregateClause)
                ' The constructor holds the clause, not its entity, so _clause._entity is looked
                ' up again on every property read. If the clause's _entity is replaced after this
                ' constructor runs, later reads add to the new entity's query, not the old one.
                ' Two tear-off objects built over the same clause add to the same query, because
                ' both reach it through that clause.
                Me._clause = clause
            End Sub

#Region "Empresa_nfets"
            ''' <summary>
            ''' Reading this property has a side effect. Each read builds a new aggregate
            ''' parameter and appends it to the entity's query. Reading it twice, including from
            ''' a debugger watch, a tooltip or a logging call, registers two parameters. Every
            ''' property in this class follows the same pattern.
            ''' </summary>
            Public ReadOnly Property Empresa_nfets() As AggregateParameter
                Get
                    ' The string literal is the name the parameter is registered under, and it
                    ' is written out by hand. It must stay identical to the property name and
                    ' to the matching member of Parameters. Renaming the property alone leaves
                    ' the literal behind and the two no longer agree.
                    Dim where As AggregateParameter = New AggregateParameter("Empresa_nfets", Parameters.Empresa_nfets)
                    ' Registration happens inside the getter, before the caller sees the
                    ' parameter. A parameter obtained here is already part of the query even
                    ' if the caller throws it away. AggregateClauseReset, through
                    ' FlushAggregateParameters, is what removes it again.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    ' The caller receives the same object that was just handed to
                    ' AddAggregateParameter, not a second instance built for the return.
                    Return where
                End Get
            End Property
#End Region

#Region "NumNfe_nfets"
            ''' <summary>
            ''' Every region from here on repeats the Empresa_nfets getter, with only the name
            ''' literal and the Parameters member changed. When adding a column, copy a whole region
            ''' and change both in one edit. Then add the matching _W line to AggregateClauseReset
            ''' at the same position in its list.
            ''' </summary>
            Public ReadOnly Property NumNfe_nfets() As AggregateParameter
                Get
                    ' If _clause._entity or its Query is Nothing, the next line throws after this
                    ' object is built but before anything is added. A failed read therefore leaves
                    ' the query's aggregate list as it was before the read.
                    Dim where As AggregateParameter = New AggregateParameter("NumNfe_nfets", Parameters.NumNfe_nfets)
                    ' Worked example: reading NumNfe_nfets, then ValTotServ_nfets, then
                    ' NumNfe_nfets again makes three AddAggregateParameter calls, in that order,
                    ' two of them with the name NumNfe_nfets.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    ' The tear-off keeps no reference to the parameter it returns. Once the caller
                    ' drops it, nothing in this class can find or remove that one entry again, and
                    ' only the flush in AggregateClauseReset takes it off the query.
                    Return where
                End Get
            End Property
#End Region

#Region "ISSNota_nfets"
            ''' <summary>
            ''' ISSNota_nfets comes before the PorcISS_nfets group both here and in the reset. The
            ''' properties and the first sixty reset lines follow the same column order throughout,
            ''' so comparing the two lists side by side shows a column that is missing from either
            ''' one.
            ''' </summary>
            Public ReadOnly Property ISSNota_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ISSNota_nfets", Parameters.ISSNota_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "PorcISS_nfets"
            Public ReadOnly Property PorcISS_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcISS_nfets", Parameters.PorcISS_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "ValTotServ_nfets"
            ''' <summary>
            ''' ValTotServ_nfets sits between the ISS rate and the ISS base origin, both in this
            ''' class and in the reset. The ISS group therefore has five properties, while IRRF,
            ''' PIS, COFINS, CSSL and INSS have four each.
            ''' </summary>
            Public ReadOnly Property ValTotServ_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValTotServ_nfets", Parameters.ValTotServ_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "OrigemBaseCalcISS_nfets"
            Public ReadOnly Property OrigemBaseCalcISS_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("OrigemBaseCalcISS_nfets", Parameters.OrigemBaseCalcISS_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "ValISS_nfets"
            Public ReadOnly Property ValISS_nfets() As AggregateParameter
                Get
                    ' ValISS_nfets, ValTotServ_nfets and ValBaseCalculoISS_nfets are separate
                    ' columns, each with its own literal and Parameters member. Reading the wrong
                    ' property aggregates a different column, and nothing here raises an error
                    ' when that happens.
                    Dim where As AggregateParameter = New AggregateParameter("ValISS_nfets", Parameters.ValISS_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "DeduzirNfISS_nfets"
            Public ReadOnly Property DeduzirNfISS_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DeduzirNfISS_nfets", Parameters.DeduzirNfISS_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "PorcIRRF_nfets"
            ''' <summary>
            ''' From here the sequence Porc, OrigemBaseCalc, Val, DeduzirNf repeats for IRRF, PIS,
            ''' COFINS, CSSL and INSS, in that order. That is twenty properties in all, and within
            ''' each group of four the names differ only in the tax segment.
            ''' </summary>
            Public ReadOnly Property PorcIRRF_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcIRRF_nfets", Parameters.PorcIRRF_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "OrigemBaseCalcIRRF_nfets"
            Public ReadOnly Property OrigemBaseCalcIRRF_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("OrigemBaseCalcIRRF_nfets", Parameters.OrigemBaseCalcIRRF_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "ValIRRF_nfets"
            Public ReadOnly Property ValIRRF_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValIRRF_nfets", Parameters.ValIRRF_nfets)
                    ' The getter does not check that the Parameters member belongs to the literal
                    ' beside it. A region edited to pair ValIRRF_nfets with another column's
                    ' member would still compile and would register the mismatched pair.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "DeduzirNfIRRF_nfets"
            Public ReadOnly Property DeduzirNfIRRF_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DeduzirNfIRRF_nfets", Parameters.DeduzirNfIRRF_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "PorcPIS_nfets"
            Public ReadOnly Property PorcPIS_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcPIS_nfets", Parameters.PorcPIS_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "OrigemBaseCalcPIS_nfets"
            Public ReadOnly Property OrigemBaseCalcPIS_nfets() As AggregateParameter
                Get
                    ' OrigemBaseCalc columns and the PorcBaseCalculo and ValBaseCalculo columns
                    ' further down are distinct Parameters members. Reading one of them never
                    ' registers another.
                    Dim where As AggregateParameter = New AggregateParameter("OrigemBaseCalcPIS_nfets", Parameters.OrigemBaseCalcPIS_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "ValPIS_nfets"
            Public ReadOnly Property ValPIS_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValPIS_nfets", Parameters.ValPIS_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "DeduzirNfPIS_nfets"
            Public ReadOnly Property DeduzirNfPIS_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DeduzirNfPIS_nfets", Parameters.DeduzirNfPIS_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "PorcCOFINS_nfets"
            Public ReadOnly Property PorcCOFINS_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcCOFINS_nfets", Parameters.PorcCOFINS_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "OrigemBaseCalcCOFINS_nfets"
            Public ReadOnly Property OrigemBaseCalcCOFINS_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("OrigemBaseCalcCOFINS_nfets", Parameters.OrigemBaseCalcCOFINS_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "ValCOFINS_nfets"
            Public ReadOnly Property ValCOFINS_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValCOFINS_nfets", Parameters.ValCOFINS_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "DeduzirNfCOFINS_nfets"
            Public ReadOnly Property DeduzirNfCOFINS_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DeduzirNfCOFINS_nfets", Parameters.DeduzirNfCOFINS_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "PorcCSSL_nfets"
            ''' <summary>
            ''' These names and literals use the spelling CSSL, while the field further down is
            ''' NumCimpCSLL_nfets. Each literal must match its own Parameters member exactly, so
            ''' neither spelling should be changed to match the other.
            ''' </summary>
            Public ReadOnly Property PorcCSSL_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcCSSL_nfets", Parameters.PorcCSSL_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "OrigemBaseCalcCSSL_nfets"
            Public ReadOnly Property OrigemBaseCalcCSSL_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("OrigemBaseCalcCSSL_nfets", Parameters.OrigemBaseCalcCSSL_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "ValCSSL_nfets"
            Public ReadOnly Property ValCSSL_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValCSSL_nfets", Parameters.ValCSSL_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "DeduzirNfCSSL_nfets"
            Public ReadOnly Property DeduzirNfCSSL_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DeduzirNfCSSL_nfets", Parameters.DeduzirNfCSSL_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "PorcINSS_nfets"
            ''' <summary>
            ''' The INSS group closes the twenty-property run that began at PorcIRRF_nfets. The INSS
            ''' adicional columns are not part of that run and appear only at the end of the class.
            ''' </summary>
            Public ReadOnly Property PorcINSS_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcINSS_nfets", Parameters.PorcINSS_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "OrigemBaseCalcINSS_nfets"
            Public ReadOnly Property OrigemBaseCalcINSS_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("OrigemBaseCalcINSS_nfets", Parameters.OrigemBaseCalcINSS_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "ValINSS_nfets"
            Public ReadOnly Property ValINSS_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValINSS_nfets", Parameters.ValINSS_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "DeduzirNfINSS_nfets"
            Public ReadOnly Property DeduzirNfINSS_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DeduzirNfINSS_nfets", Parameters.DeduzirNfINSS_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "ValBenSociais_nfets"
            ''' <summary>
            ''' ValBenSociais_nfets has no Porc, OrigemBaseCalc or DeduzirNf sibling. It stands
            ''' alone between the INSS group and the CodImposto properties, and the reset clears it
            ''' at the same point.
            ''' </summary>
            Public ReadOnly Property ValBenSociais_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValBenSociais_nfets", Parameters.ValBenSociais_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "CodImpostoIRRF_nfets"
            ''' <summary>
            ''' The six CodImposto properties run IRRF, PIS, COFINS, CSSL, INSS, ISS. ISS comes last
            ''' here, unlike the rate groups above where it comes first. The reset clears them in
            ''' this same order.
            ''' </summary>
            Public ReadOnly Property CodImpostoIRRF_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodImpostoIRRF_nfets", Parameters.CodImpostoIRRF_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "CodImpostoPIS_nfets"
            Public ReadOnly Property CodImpostoPIS_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodImpostoPIS_nfets", Parameters.CodImpostoPIS_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "CodImpostoCOFINS_nfets"
            Public ReadOnly Property CodImpostoCOFINS_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodImpostoCOFINS_nfets", Parameters.CodImpostoCOFINS_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "CodImpostoCSSL_nfets"
            Public ReadOnly Property CodImpostoCSSL_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodImpostoCSSL_nfets", Parameters.CodImpostoCSSL_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "CodImpostoINSS_nfets"
            Public ReadOnly Property CodImpostoINSS_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodImpostoINSS_nfets", Parameters.CodImpostoINSS_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "CodImpostoISS_nfets"
            Public ReadOnly Property CodImpostoISS_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodImpostoISS_nfets", Parameters.CodImpostoISS_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "PorcBaseCalculoISS_nfets"
            ''' <summary>
            ''' The twelve base-calculation properties come in Porc and Val pairs for ISS, IRRF,
            ''' PIS, COFINS, CSSL and INSS. The INSS adicional pair is not among them. Only its
            ''' PorcBaseCalculo half has a property, at the end of the class.
            ''' </summary>
            Public ReadOnly Property PorcBaseCalculoISS_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcBaseCalculoISS_nfets", Parameters.PorcBaseCalculoISS_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "ValBaseCalculoISS_nfets"
            Public ReadOnly Property ValBaseCalculoISS_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValBaseCalculoISS_nfets", Parameters.ValBaseCalculoISS_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "PorcBaseCalculoIRRF_nfets"
            Public ReadOnly Property PorcBaseCalculoIRRF_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcBaseCalculoIRRF_nfets", Parameters.PorcBaseCalculoIRRF_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "ValBaseCalculoIRRF_nfets"
            Public ReadOnly Property ValBaseCalculoIRRF_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValBaseCalculoIRRF_nfets", Parameters.ValBaseCalculoIRRF_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "PorcBaseCalculoPIS_nfets"
            Public ReadOnly Property PorcBaseCalculoPIS_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcBaseCalculoPIS_nfets", Parameters.PorcBaseCalculoPIS_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "ValBaseCalculoPIS_nfets"
            Public ReadOnly Property ValBaseCalculoPIS_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValBaseCalculoPIS_nfets", Parameters.ValBaseCalculoPIS_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "PorcBaseCalculoCOFINS_nfets"
            Public ReadOnly Property PorcBaseCalculoCOFINS_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcBaseCalculoCOFINS_nfets", Parameters.PorcBaseCalculoCOFINS_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "ValBaseCalculoCOFINS_nfets"
            Public ReadOnly Property ValBaseCalculoCOFINS_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValBaseCalculoCOFINS_nfets", Parameters.ValBaseCalculoCOFINS_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "PorcBaseCalculoCSSL_nfets"
            Public ReadOnly Property PorcBaseCalculoCSSL_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcBaseCalculoCSSL_nfets", Parameters.PorcBaseCalculoCSSL_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "ValBaseCalculoCSSL_nfets"
            Public ReadOnly Property ValBaseCalculoCSSL_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValBaseCalculoCSSL_nfets", Parameters.ValBaseCalculoCSSL_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "PorcBaseCalculoINSS_nfets"
            Public ReadOnly Property PorcBaseCalculoINSS_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcBaseCalculoINSS_nfets", Parameters.PorcBaseCalculoINSS_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "ValBaseCalculoINSS_nfets"
            Public ReadOnly Property ValBaseCalculoINSS_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValBaseCalculoINSS_nfets", Parameters.ValBaseCalculoINSS_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "ValParcDeduzirIRRF_nfets"
            ''' <summary>
            ''' Among the tax groups, only IRRF has a ValParcDeduzir property. It follows the
            ''' base-calculation pairs both in this class and in the reset.
            ''' </summary>
            Public ReadOnly Property ValParcDeduzirIRRF_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValParcDeduzirIRRF_nfets", Parameters.ValParcDeduzirIRRF_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "ValBasePisCredito_nfets"
            ''' <summary>
            ''' The credit properties exist only for PIS and COFINS, each as a base followed by a
            ''' value, four properties in all.
            ''' </summary>
            Public ReadOnly Property ValBasePisCredito_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValBasePisCredito_nfets", Parameters.ValBasePisCredito_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "ValPisCredito_nfets"
            Public ReadOnly Property ValPisCredito_nfets() As AggregateParameter
                Get
                    ' ValPisCredito_nfets and ValPIS_nfets are separate columns with separate
                    ' literals. The credit names write Pis and Cofins in mixed case, while the
                    ' older tax groups write PIS and COFINS. Keep each literal in the case it is
                    ' written in.
                    Dim where As AggregateParameter = New AggregateParameter("ValPisCredito_nfets", Parameters.ValPisCredito_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "ValBaseCofinsCredito_nfets"
            Public ReadOnly Property ValBaseCofinsCredito_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValBaseCofinsCredito_nfets", Parameters.ValBaseCofinsCredito_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "ValCofinsCredito_nfets"
            Public ReadOnly Property ValCofinsCredito_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValCofinsCredito_nfets", Parameters.ValCofinsCredito_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "NumCimpISS_nfets"
            ''' <summary>
            ''' The six NumCimp properties follow the order ISS, IRRF, PIS, COFINS, CSLL, INSS. This
            ''' is the rate-group order, not the CodImposto order, and the reset clears them in this
            ''' order too.
            ''' </summary>
            Public ReadOnly Property NumCimpISS_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumCimpISS_nfets", Parameters.NumCimpISS_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "NumCimpIRRF_nfets"
            Public ReadOnly Property NumCimpIRRF_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumCimpIRRF_nfets", Parameters.NumCimpIRRF_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "NumCimpPIS_nfets"
            Public ReadOnly Property NumCimpPIS_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumCimpPIS_nfets", Parameters.NumCimpPIS_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "NumCimpCOFINS_nfets"
            Public ReadOnly Property NumCimpCOFINS_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumCimpCOFINS_nfets", Parameters.NumCimpCOFINS_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "NumCimpCSLL_nfets"
            ''' <summary>
            ''' The spelling here is CSLL, unlike the CSSL used by the rate, base origin, value,
            ''' deduction, code and base-calculation properties above. Keep the literal as
            ''' written.
            ''' </summary>
            Public ReadOnly Property NumCimpCSLL_nfets() As AggregateParameter
                Get
                    ' The literal and Parameters.NumCimpCSLL_nfets both say CSLL. A search for
                    ' CSSL therefore finds the other CSSL columns but misses this one,
                    ' _NumCimpCSLL_nfets_W and _CSLLPossuiDiferencaXML_nfets_W.
                    Dim where As AggregateParameter = New AggregateParameter("NumCimpCSLL_nfets", Parameters.NumCimpCSLL_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "NumCimpINSS_nfets"
            Public ReadOnly Property NumCimpINSS_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumCimpINSS_nfets", Parameters.NumCimpINSS_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "OrigemBaseCalcINSSAdicional_nfets"
            ''' <summary>
            ''' Only two fields of the INSS adicional group have a tear-off property.
            ''' AggregateClauseReset also clears the rate, deduction, type, value and base
            ''' fields of that group. A new column needs a property here to be usable as an
            ''' aggregate, and a line in the reset to be cleared.
            ''' </summary>
            Public ReadOnly Property OrigemBaseCalcINSSAdicional_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("OrigemBaseCalcINSSAdicional_nfets", Parameters.OrigemBaseCalcINSSAdicional_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

#Region "PorcBaseCalculoINSSAdicional_nfets"
            ''' <summary>
            ''' This is the sixtieth and last tear-off property. The reset clears 89 fields. The
            ''' first sixty match these properties in the same order. The other 29 are five INSS
            ''' adicional, six XML-difference and eighteen CBS and IBS fields, and none of them can
            ''' be aggregated through this class. A property added after this one would keep the
            ''' lists aligned if its _W line went right after _PorcBaseCalculoINSSAdicional_nfets_W.
            ''' </summary>
            Public ReadOnly Property PorcBaseCalculoINSSAdicional_nfets() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcBaseCalculoINSSAdicional_nfets", Parameters.PorcBaseCalculoINSSAdicional_nfets)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
#End Region

        End Class
#End Region

        ''' <summary>
        ''' Clears the clause's per-column fields, then the aggregate list on the entity's
        ''' query, so a later query that reuses the same entity starts without aggregates from
        ''' an earlier one. Without this call, parameters added through the tear-off properties
        ''' stay on the query and the next query carries them along.
        ''' </summary>
        Public Sub AggregateClauseReset()

            ' Each field is set to Nothing so that nothing held for a column survives into the
            ' next query. The list has to name every column of the table, including those with
            ' no tear-off property. A field left out of this list keeps its value across the
            ' reset.
            _Empresa_nfets_W = Nothing
            ' In Visual Basic, Nothing means null for a reference-type field and the type's
            ' default value for a value-type field. Each field below ends up at whichever of the
            ' two its declaration implies. Calling the reset twice in a row sets the fields to the
            ' same value again.
            _NumNfe_nfets_W = Nothing
            _ISSNota_nfets_W = Nothing
            _PorcISS_nfets_W = Nothing
            _ValTotServ_nfets_W = Nothing
            _OrigemBaseCalcISS_nfets_W = Nothing
            _ValISS_nfets_W = Nothing
            _DeduzirNfISS_nfets_W = Nothing
            _PorcIRRF_nfets_W = Nothing
            _OrigemBaseCalcIRRF_nfets_W = Nothing
            _ValIRRF_nfets_W = Nothing
            _DeduzirNfIRRF_nfets_W = Nothing
            _PorcPIS_nfets_W = Nothing
            _OrigemBaseCalcPIS_nfets_W = Nothing
            _ValPIS_nfets_W = Nothing
            _DeduzirNfPIS_nfets_W = Nothing
            _PorcCOFINS_nfets_W = Nothing
            _OrigemBaseCalcCOFINS_nfets_W = Nothing
            _ValCOFINS_nfets_W = Nothing
            _DeduzirNfCOFINS_nfets_W = Nothing
            _PorcCSSL_nfets_W = Nothing
            _OrigemBaseCalcCSSL_nfets_W = Nothing
            _ValCSSL_nfets_W = Nothing
            _DeduzirNfCSSL_nfets_W = Nothing
            _PorcINSS_nfets_W = Nothing
            _OrigemBaseCalcINSS_nfets_W = Nothing
            _ValINSS_nfets_W = Nothing
            _DeduzirNfINSS_nfets_W = Nothing
            _ValBenSociais_nfets_W = Nothing
            _CodImpostoIRRF_nfets_W = Nothing
            _CodImpostoPIS_nfets_W = Nothing
            _CodImpostoCOFINS_nfets_W = Nothing
            _CodImpostoCSSL_nfets_W = Nothing
            _CodImpostoINSS_nfets_W = Nothing
            _CodImpostoISS_nfets_W = Nothing
            _PorcBaseCalculoISS_nfets_W = Nothing
            _ValBaseCalculoISS_nfets_W = Nothing
            _PorcBaseCalculoIRRF_nfets_W = Nothing
            _ValBaseCalculoIRRF_nfets_W = Nothing
            _PorcBaseCalculoPIS_nfets_W = Nothing
            _ValBaseCalculoPIS_nfets_W = Nothing
            _PorcBaseCalculoCOFINS_nfets_W = Nothing
            _ValBaseCalculoCOFINS_nfets_W = Nothing
            _PorcBaseCalculoCSSL_nfets_W = Nothing
            _ValBaseCalculoCSSL_nfets_W = Nothing
            _PorcBaseCalculoINSS_nfets_W = Nothing
            _ValBaseCalculoINSS_nfets_W = Nothing
            _ValParcDeduzirIRRF_nfets_W = Nothing
            _ValBasePisCredito_nfets_W = Nothing
            _ValPisCredito_nfets_W = Nothing
            _ValBaseCofinsCredito_nfets_W = Nothing
            _ValCofinsCredito_nfets_W = Nothing
            _NumCimpISS_nfets_W = Nothing
            _NumCimpIRRF_nfets_W = Nothing
            _NumCimpPIS_nfets_W = Nothing
            _NumCimpCOFINS_nfets_W = Nothing
            _NumCimpCSLL_nfets_W = Nothing
            _NumCimpINSS_nfets_W = Nothing
            _OrigemBaseCalcINSSAdicional_nfets_W = Nothing
            _PorcBaseCalculoINSSAdicional_nfets_W = Nothing
            ' The fields from _PorcINSSAdicional_nfets_W through
            ' _ValBaseCalculoINSSAdicional_nfets_W are the five INSS adicional columns with no
            ' tear-off property. They follow directly after the two that have one, so the whole
            ' INSS adicional group is cleared in one run of seven lines.
            _PorcINSSAdicional_nfets_W = Nothing
            _DeduzirNfINSSAdicional_nfets_W = Nothing
            _TipoINSSAdicional_nfets_W = Nothing
            _ValINSSAdicional_nfets_W = Nothing
            ' This is the last field whose group also has tear-off properties. Every line after it
            ' belongs to a group with none.
            _ValBaseCalculoINSSAdicional_nfets_W = Nothing
            ' The XML-difference flags, one per tax (ISS, IRRF, PIS, COFINS, CSLL, INSS), are
            ' cleared like the value fields even though the tear-off class offers no property
            ' for them.
            _ISSPossuiDiferencaXML_nfets_W = Nothing
            ' The six flags run ISS, IRRF, PIS, COFINS, CSLL, INSS, the rate-group order. CSLL is
            ' spelled as in the NumCimp fields, not as the CSSL of the rate fields.
            _IRRFPossuiDiferencaXML_nfets_W = Nothing
            _PISPossuiDiferencaXML_nfets_W = Nothing
            _COFINSPossuiDiferencaXML_nfets_W = Nothing
            _CSLLPossuiDiferencaXML_nfets_W = Nothing
            ' The six flags cover only the six base taxes. There is no INSS adicional, CBS or IBS
            ' flag among them.
            _INSSPossuiDiferencaXML_nfets_W = Nothing
            ' The CBS and IBS fields (rates, effective rates, base, values, NumCimp and tax
            ' codes, and the two reduction percentages) are reset here as well. They also have
            ' no tear-off property.
            _PorcCBS_nfets_W = Nothing
            ' Each of CBS, IBS UF and IBS Municipio has a Porc field and an Efetiva companion, six
            ' lines in all, cleared in pairs.
            _PorcCBSEfetiva_nfets_W = Nothing
            _PorcIBSUF_nfets_W = Nothing
            _PorcIBSUFEfetiva_nfets_W = Nothing
            _PorcIBSMunicipio_nfets_W = Nothing
            _PorcIBSMunicipioEfetiva_nfets_W = Nothing
            ' There is one base field named for both CBS and IBS, followed by three value fields.
            ' Each older tax above has its own ValBaseCalculo field instead.
            _ValBaseCBSIBS_nfets_W = Nothing
            _ValCBS_nfets_W = Nothing
            _ValIBSUF_nfets_W = Nothing
            _ValIBSMunicipio_nfets_W = Nothing
            ' The NumCimp fields shorten the municipal IBS to IBSMun, while the rate and value
            ' fields above spell out IBSMunicipio. Each line must use its own field's exact
            ' spelling.
            _NumCimpCBS_nfets_W = Nothing
            _NumCimpIBSUF_nfets_W = Nothing
            _NumCimpIBSMun_nfets_W = Nothing
            ' There are only two reduction fields, one named for CBS and one for IBS as a whole,
            ' with no UF or municipal split.
            _PorcentReducaoCBS_nfets_W = Nothing
            _PorcentReducaoIBS_nfets_W = Nothing
            ' The three tax-code fields close the list of eighteen CBS and IBS fields and use the
            ' IBSMun abbreviation, like the NumCimp fields.
            _CodImpostoCBS_nfets_W = Nothing
            _CodImpostoIBSUF_nfets_W = Nothing
            ' After this last assignment comes the flush. If _entity is Nothing at that point, the
            ' flush throws NullReferenceException with every field already cleared, so a failed
            ' reset still leaves the fields empty.
            _CodImpostoIBSMun_nfets_W = Nothing

            ' The tear-off getters never write to the fields cleared above; they add straight
            ' to the query. Clearing the fields alone would therefore leave every parameter
            ' added through the tear-off in place. This flush is what removes them. It runs
            ' last, so when the method returns, both the fields and the query's aggregate list
            ' are empty.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

    End Class
#End Region

End Class
