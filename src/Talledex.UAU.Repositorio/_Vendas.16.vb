' Adds to the _Vendas entity one read-only property per column that registers an aggregate
' parameter on the entity's query, and declares the per-column join-condition fields of its
' JoinClause. A property read goes from the tear-off object through its _clause field to that
' clause's _entity, then to the entity's Query, where AddAggregateParameter receives the new
' parameter before the getter returns it. That Query is shared state, and every read changes it,
' so a property should be read only when the column is meant to join the aggregate. Each parameter
' pairs a column-name string with the matching member of Parameters, so the two must be kept in
' step when a column is added or renamed.
Imports Talledex.UAU.DAL
Imports System.Data.SqlClient

Partial Public MustInherit Class _Vendas
    Inherits SqlClientEntity

    Partial Public Class AggregateClause

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Reading this builds a parameter named "NumFin_Ven" from Parameters.NumFin_Ven,
            ''' registers it on the owning entity's query and then returns it, so the caller
            ''' receives a parameter that is already part of the query.
            ''' </summary>
            Public ReadOnly Property NumFin_Ven() As AggregateParameter
                Get
                    ' The string literal must be spelled exactly like the Parameters member beside
                    ' it; a mismatch would pair one column's name with another column's parameter
                    ' definition.
                    Dim where As AggregateParameter = New AggregateParameter("NumFin_Ven", Parameters.NumFin_Ven)
                    ' Registration happens before the return, so even a read made only to inspect
                    ' the value adds to the query. Two reads build two separate parameters and
                    ' make two calls to AddAggregateParameter.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Here both the literal and the Parameters member end in "_Ven" with a capital V, and
            ''' the two must stay identical.
            ''' </summary>
            Public ReadOnly Property AniversarioContr_Ven() As AggregateParameter
                Get
                    ' The constructor takes the name first and the parameter definition second;
                    ' every property in this class passes them in that order.
                    Dim where As AggregateParameter = New AggregateParameter("AniversarioContr_Ven", Parameters.AniversarioContr_Ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The chain Me._clause._entity needs the tear-off to hold its clause, and that clause
            ''' to hold its entity. If either link is Nothing, the read throws
            ''' NullReferenceException before anything is registered.
            ''' </summary>
            Public ReadOnly Property CobrarTaxaBol_Ven() As AggregateParameter
                Get
                    ' The getter does no validation of its own, so the column name and definition
                    ' go to AddAggregateParameter as they are.
                    Dim where As AggregateParameter = New AggregateParameter("CobrarTaxaBol_Ven", Parameters.CobrarTaxaBol_Ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' No data type is checked in this getter; whatever type information exists travels
            ''' inside Parameters.DataCad_Ven.
            ''' </summary>
            Public ReadOnly Property DataCad_Ven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataCad_Ven", Parameters.DataCad_Ven)
                    ' The local is named where, but it holds an aggregate parameter; it lives only
                    ' for the duration of the getter.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same build, register and return steps as the properties above, for the
            ''' AlmoxCentral_Ven column.
            ''' </summary>
            Public ReadOnly Property AlmoxCentral_Ven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("AlmoxCentral_Ven", Parameters.AlmoxCentral_Ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The getter has no cache, so each read constructs a fresh parameter for
            ''' ObraFiscal_Ven.
            ''' </summary>
            Public ReadOnly Property ObraFiscal_Ven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ObraFiscal_Ven", Parameters.ObraFiscal_Ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading TipoVenda_Ven adds it to the aggregate of whichever entity owns this
            ''' tear-off's clause, not to any other query.
            ''' </summary>
            Public ReadOnly Property TipoVenda_Ven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TipoVenda_Ven", Parameters.TipoVenda_Ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Because registration is a side effect of the getter, a debugger evaluating this
            ''' property also registers DiaRepasse_Ven on the query.
            ''' </summary>
            Public ReadOnly Property DiaRepasse_Ven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DiaRepasse_Ven", Parameters.DiaRepasse_Ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The Curto and Longo provision properties that follow are separate columns, each with
            ''' its own name string and Parameters member.
            ''' </summary>
            Public ReadOnly Property ValProvisaoCurto_Ven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValProvisaoCurto_Ven", Parameters.ValProvisaoCurto_Ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same as ValProvisaoCurto_Ven, but bound to the ValProvisaoLongo_Ven name and
            ''' definition.
            ''' </summary>
            Public ReadOnly Property ValProvisaoLongo_Ven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValProvisaoLongo_Ven", Parameters.ValProvisaoLongo_Ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The name "CapProvisaoCurto_Ven" and Parameters.CapProvisaoCurto_Ven must change
            ''' together if the column is renamed.
            ''' </summary>
            Public ReadOnly Property CapProvisaoCurto_Ven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CapProvisaoCurto_Ven", Parameters.CapProvisaoCurto_Ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading this after CapProvisaoCurto_Ven registers both columns on the same query, in
            ''' the order they were read.
            ''' </summary>
            Public ReadOnly Property CapProvisaoLongo_Ven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CapProvisaoLongo_Ven", Parameters.CapProvisaoLongo_Ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' From here on several names end in lower-case "_ven"; the literal keeps that casing
            ''' exactly as the Parameters member does.
            ''' </summary>
            Public ReadOnly Property CarenciaAtrasoCorrecao_ven() As AggregateParameter
                Get
                    ' For example, this passes "CarenciaAtrasoCorrecao_ven", not
                    ' "CarenciaAtrasoCorrecao_Ven", so the lower-case suffix must be kept.
                    Dim where As AggregateParameter = New AggregateParameter("CarenciaAtrasoCorrecao_ven", Parameters.CarenciaAtrasoCorrecao_ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern for the AntecipaCorrecao_ven column, with the lower-case suffix in both
            ''' places.
            ''' </summary>
            Public ReadOnly Property AntecipaCorrecao_ven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("AntecipaCorrecao_ven", Parameters.AntecipaCorrecao_ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each read adds CobrarJurosRecPosChave_ven to the query again, so callers that loop
            ''' over properties should read each one once.
            ''' </summary>
            Public ReadOnly Property CobrarJurosRecPosChave_ven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CobrarJurosRecPosChave_ven", Parameters.CobrarJurosRecPosChave_ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The start-date and end-date columns are separate properties; reading both adds two
            ''' parameters.
            ''' </summary>
            Public ReadOnly Property DataIniContrato_Ven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataIniContrato_Ven", Parameters.DataIniContrato_Ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Pairs the "DataFimContrato_Ven" name with its own definition, independent of
            ''' DataIniContrato_Ven.
            ''' </summary>
            Public ReadOnly Property DataFimContrato_Ven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataFimContrato_Ven", Parameters.DataFimContrato_Ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Registers the TipoFianca_ven column; the three text columns that follow are separate
            ''' properties, not parts of this one.
            ''' </summary>
            Public ReadOnly Property TipoFianca_ven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TipoFianca_ven", Parameters.TipoFianca_ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Txt1Fianca_ven, Txt2Fianca_ven and Txt3Fianca_ven differ only by their digit, so the
            ''' digit must match in the literal and the Parameters member.
            ''' </summary>
            Public ReadOnly Property Txt1Fianca_ven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Txt1Fianca_ven", Parameters.Txt1Fianca_ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Second of the three numbered text columns; it repeats the same register-then-return
            ''' steps.
            ''' </summary>
            Public ReadOnly Property Txt2Fianca_ven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Txt2Fianca_ven", Parameters.Txt2Fianca_ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Third numbered text column; reading it does not register the other two.
            ''' </summary>
            Public ReadOnly Property Txt3Fianca_ven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Txt3Fianca_ven", Parameters.Txt3Fianca_ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Registers DataFianca_ven on the entity's query through the same _clause._entity
            ''' chain.
            ''' </summary>
            Public ReadOnly Property DataFianca_ven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataFianca_ven", Parameters.DataFianca_ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds and registers the ValFianca_ven parameter; the returned object is the one
            ''' handed to AddAggregateParameter.
            ''' </summary>
            Public ReadOnly Property ValFianca_ven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValFianca_ven", Parameters.ValFianca_ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The four SegIncendio properties that follow are independent columns, each registered
            ''' only when read.
            ''' </summary>
            Public ReadOnly Property NomeSegIncendio_ven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NomeSegIncendio_ven", Parameters.NomeSegIncendio_ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Registers ApoliceSegIncendio_ven, keeping the lower-case suffix in the literal.
            ''' </summary>
            Public ReadOnly Property ApoliceSegIncendio_ven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ApoliceSegIncendio_ven", Parameters.ApoliceSegIncendio_ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same steps for ValSegIncendio_ven; nothing here ties it to the other SegIncendio
            ''' columns.
            ''' </summary>
            Public ReadOnly Property ValSegIncendio_ven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValSegIncendio_ven", Parameters.ValSegIncendio_ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Registers DataVencSegIncendio_ven; the getter has no guard against it already being
            ''' on the query.
            ''' </summary>
            Public ReadOnly Property DataVencSegIncendio_ven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataVencSegIncendio_ven", Parameters.DataVencSegIncendio_ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds the MultaFracionada_ven parameter and adds it to the shared Query before
            ''' returning it.
            ''' </summary>
            Public ReadOnly Property MultaFracionada_ven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("MultaFracionada_ven", Parameters.MultaFracionada_ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Registers AntecipaJurosLinear_ven through the owning clause's entity.
            ''' </summary>
            Public ReadOnly Property AntecipaJurosLinear_ven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("AntecipaJurosLinear_ven", Parameters.AntecipaJurosLinear_ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern for ValDescontoImposto_ven; renaming the column requires editing the
            ''' literal, the Parameters member and this property name together.
            ''' </summary>
            Public ReadOnly Property ValDescontoImposto_ven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValDescontoImposto_ven", Parameters.ValDescontoImposto_ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' PeriodoMesReajuste_ven here and PeriodoMesJuros_ven further down are different
            ''' columns with separate properties.
            ''' </summary>
            Public ReadOnly Property PeriodoMesReajuste_ven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PeriodoMesReajuste_ven", Parameters.PeriodoMesReajuste_ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The HistLanc family that follows has four separate columns, and each one is
            ''' registered only when its own property is read.
            ''' </summary>
            Public ReadOnly Property HistLanc_ven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("HistLanc_ven", Parameters.HistLanc_ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Registers HistLancRec_ven; reading HistLanc_ven does not include this column.
            ''' </summary>
            Public ReadOnly Property HistLancRec_ven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("HistLancRec_ven", Parameters.HistLancRec_ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Registers HistLancJurosCorrecao_ven with its own name and definition.
            ''' </summary>
            Public ReadOnly Property HistLancJurosCorrecao_ven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("HistLancJurosCorrecao_ven", Parameters.HistLancJurosCorrecao_ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds and registers the ZerarCorrecaoNegativa_ven parameter.
            ''' </summary>
            Public ReadOnly Property ZerarCorrecaoNegativa_ven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ZerarCorrecaoNegativa_ven", Parameters.ZerarCorrecaoNegativa_ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Registers JuroAtrasoMensal_ven; JurosAnual_ven further down is a separate column.
            ''' </summary>
            Public ReadOnly Property JuroAtrasoMensal_ven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("JuroAtrasoMensal_ven", Parameters.JuroAtrasoMensal_ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same build, register and return steps for CorrecaoCrescente_ven.
            ''' </summary>
            Public ReadOnly Property CorrecaoCrescente_ven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CorrecaoCrescente_ven", Parameters.CorrecaoCrescente_ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The literal keeps the upper-case "SPED" prefix exactly as the Parameters member
            ''' spells it.
            ''' </summary>
            Public ReadOnly Property SPEDPisCofins_ven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("SPEDPisCofins_ven", Parameters.SPEDPisCofins_ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Registers CorrecaoAtrasoPerson_ven on the owning entity's query.
            ''' </summary>
            Public ReadOnly Property CorrecaoAtrasoPerson_ven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CorrecaoAtrasoPerson_ven", Parameters.CorrecaoAtrasoPerson_ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Here "CEF" is part of the column name and is passed unchanged in the literal.
            ''' </summary>
            Public ReadOnly Property ContratoCEF_ven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ContratoCEF_ven", Parameters.ContratoCEF_ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds and registers the Atividade_ven parameter.
            ''' </summary>
            Public ReadOnly Property Atividade_ven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Atividade_ven", Parameters.Atividade_ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The Baixa and Cessao provision columns that follow are distinct from the base
            ''' ValProvisaoCurto_Ven and ValProvisaoLongo_Ven columns above.
            ''' </summary>
            Public ReadOnly Property ValProvisaoCurtoBaixa_ven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValProvisaoCurtoBaixa_ven", Parameters.ValProvisaoCurtoBaixa_ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Registers ValProvisaoLongoBaixa_ven; it is independent of ValProvisaoCurtoBaixa_ven.
            ''' </summary>
            Public ReadOnly Property ValProvisaoLongoBaixa_ven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValProvisaoLongoBaixa_ven", Parameters.ValProvisaoLongoBaixa_ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Registers ValProvisaoCurtoCessao_ven with the lower-case suffix.
            ''' </summary>
            Public ReadOnly Property ValProvisaoCurtoCessao_ven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValProvisaoCurtoCessao_ven", Parameters.ValProvisaoCurtoCessao_ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Registers ValProvisaoLongoCessao_ven through the same clause-to-entity chain.
            ''' </summary>
            Public ReadOnly Property ValProvisaoLongoCessao_ven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValProvisaoLongoCessao_ven", Parameters.ValProvisaoLongoCessao_ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Registers CapProvisaoCurtoBaixa_ven, which is separate from CapProvisaoCurto_Ven.
            ''' </summary>
            Public ReadOnly Property CapProvisaoCurtoBaixa_ven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CapProvisaoCurtoBaixa_ven", Parameters.CapProvisaoCurtoBaixa_ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Registers CapProvisaoLongoBaixa_ven, which is separate from CapProvisaoLongo_Ven.
            ''' </summary>
            Public ReadOnly Property CapProvisaoLongoBaixa_ven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CapProvisaoLongoBaixa_ven", Parameters.CapProvisaoLongoBaixa_ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Adds the HistLancBaixaProvisao_ven parameter to the query and returns it.
            ''' </summary>
            Public ReadOnly Property HistLancBaixaProvisao_ven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("HistLancBaixaProvisao_ven", Parameters.HistLancBaixaProvisao_ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds and registers the Validador_ven parameter; the getter itself validates
            ''' nothing.
            ''' </summary>
            Public ReadOnly Property Validador_ven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Validador_ven", Parameters.Validador_ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Registers JurosAnual_ven; each read adds another parameter.
            ''' </summary>
            Public ReadOnly Property JurosAnual_ven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("JurosAnual_ven", Parameters.JurosAnual_ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Registers PeriodoMesJuros_ven, which is separate from PeriodoMesReajuste_ven above.
            ''' </summary>
            Public ReadOnly Property PeriodoMesJuros_ven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PeriodoMesJuros_ven", Parameters.PeriodoMesJuros_ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds and registers the ValPrestServico_ven parameter.
            ''' </summary>
            Public ReadOnly Property ValPrestServico_ven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValPrestServico_ven", Parameters.ValPrestServico_ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Registers AnteciparCorrecaoProxPer_ven, which is separate from AntecipaCorrecao_ven
            ''' despite the similar name.
            ''' </summary>
            Public ReadOnly Property AnteciparCorrecaoProxPer_ven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("AnteciparCorrecaoProxPer_ven", Parameters.AnteciparCorrecaoProxPer_ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The all-capital "RET" in the literal must match the Parameters member exactly.
            ''' </summary>
            Public ReadOnly Property RET_ven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("RET_ven", Parameters.RET_ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Registers NumRet_ven, a different column from RET_ven.
            ''' </summary>
            Public ReadOnly Property NumRet_ven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumRet_ven", Parameters.NumRet_ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds and registers the NumCsf_ven parameter.
            ''' </summary>
            Public ReadOnly Property NumCsf_ven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumCsf_ven", Parameters.NumCsf_ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Last aggregate property in this part; it follows the same register-before-return
            ''' order as all the others.
            ''' </summary>
            Public ReadOnly Property UtilizarDescUltimaParc_ven() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UtilizarDescUltimaParc_ven", Parameters.UtilizarDescUltimaParc_ven)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class

    End Class

    <System.Runtime.InteropServices.ComVisible(False)> Partial Public Class JoinClause

#Region "JoinConditions"
        ''' <summary>
        ''' One JoinCondition field per column of the entity, named after the column with a leading
        ''' underscore and a trailing _J, which keeps the column's own casing.
        ''' </summary>
        Private _Empresa_ven_J As JoinCondition
        Private _Obra_Ven_J As JoinCondition
        Private _Num_Ven_J As JoinCondition
        Private _Contrato_Ven_J As JoinCondition
        Private _Vendedor_Ven_J As JoinCondition
        Private _Cliente_Ven_J As JoinCondition
        Private _ValorTot_Ven_J As JoinCondition
        Private _Juros_Ven_J As JoinCondition
        Private _Multa_Ven_J As JoinCondition
        Private _Desconto_Ven_J As JoinCondition
        Private _User_Ven_J As JoinCondition
        Private _IntExt_Ven_J As JoinCondition
        Private _Data_Ven_J As JoinCondition
        Private _Status_Ven_J As JoinCondition
        Private _UserStatus_Ven_J As JoinCondition
        Private _Acrescimo_Ven_J As JoinCondition
        Private _PlanoIndexador_Ven_J As JoinCondition
        Private _JurContrato_ven_J As JoinCondition
        Private _Adiantamento_ven_J As JoinCondition
        Private _StatusEscritura_Ven_J As JoinCondition
        Private _StatusCobranca_Ven_J As JoinCondition
        Private _VlrCorretagem_Ven_J As JoinCondition
        Private _VlrLiberarCorretor_Ven_J As JoinCondition
        Private _ReajusteAnual_Ven_J As JoinCondition
        Private _GerarResiduo_Ven_J As JoinCondition
        Private _CarenciaAtraso_Ven_J As JoinCondition
        Private _RetroagirIdx_Ven_J As JoinCondition
        Private _DataBaseResiduo_Ven_J As JoinCondition
        Private _CorrecaoAtr_Ven_J As JoinCondition
        Private _CorrecaoProRata_Ven_J As JoinCondition
        Private _Anexos_ven_J As JoinCondition
        Private _DataCessao_Ven_J As JoinCondition
        Private _DataCancel_Ven_J As JoinCondition
        Private _CodDvg_Ven_J As JoinCondition
        ''' <summary>
        ''' From this field on, the list follows the TearOffAggregateParameter properties one to
        ''' one, in the same order and spelling.
        ''' </summary>
        Private _NumFin_Ven_J As JoinCondition
        Private _AniversarioContr_Ven_J As JoinCondition
        Private _CobrarTaxaBol_Ven_J As JoinCondition
        Private _DataCad_Ven_J As JoinCondition
        Private _AlmoxCentral_Ven_J As JoinCondition
        Private _ObraFiscal_Ven_J As JoinCondition
        Private _TipoVenda_Ven_J As JoinCondition
        Private _DiaRepasse_Ven_J As JoinCondition
        Private _ValProvisaoCurto_Ven_J As JoinCondition
        Private _ValProvisaoLongo_Ven_J As JoinCondition
        Private _CapProvisaoCurto_Ven_J As JoinCondition
        Private _CapProvisaoLongo_Ven_J As JoinCondition
        Private _CarenciaAtrasoCorrecao_ven_J As JoinCondition
        Private _AntecipaCorrecao_ven_J As JoinCondition
        Private _CobrarJurosRecPosChave_ven_J As JoinCondition
        Private _DataIniContrato_Ven_J As JoinCondition
        Private _DataFimContrato_Ven_J As JoinCondition
        Private _TipoFianca_ven_J As JoinCondition
        Private _Txt1Fianca_ven_J As JoinCondition
        Private _Txt2Fianca_ven_J As JoinCondition
        Private _Txt3Fianca_ven_J As JoinCondition
        Private _DataFianca_ven_J As JoinCondition
        Private _ValFianca_ven_J As JoinCondition
        Private _NomeSegIncendio_ven_J As JoinCondition
        Private _ApoliceSegIncendio_ven_J As JoinCondition
        Private _ValSegIncendio_ven_J As JoinCondition
        Private _DataVencSegIncendio_ven_J As JoinCondition
        Private _MultaFracionada_ven_J As JoinCondition
        Private _AntecipaJurosLinear_ven_J As JoinCondition
        Private _ValDescontoImposto_ven_J As JoinCondition
        Private _PeriodoMesReajuste_ven_J As JoinCondition
        Private _HistLanc_ven_J As JoinCondition
        Private _HistLancRec_ven_J As JoinCondition
        Private _HistLancJurosCorrecao_ven_J As JoinCondition
        Private _ZerarCorrecaoNegativa_ven_J As JoinCondition
        Private _JuroAtrasoMensal_ven_J As JoinCondition
        Private _CorrecaoCrescente_ven_J As JoinCondition
        Private _SPEDPisCofins_ven_J As JoinCondition
        Private _CorrecaoAtrasoPerson_ven_J As JoinCondition
        Private _ContratoCEF_ven_J As JoinCondition
        Private _Atividade_ven_J As JoinCondition
        Private _ValProvisaoCurtoBaixa_ven_J As JoinCondition
        Private _ValProvisaoLongoBaixa_ven_J As JoinCondition
        Private _ValProvisaoCurtoCessao_ven_J As JoinCondition
        Private _ValProvisaoLongoCessao_ven_J As JoinCondition
        Private _CapProvisaoCurtoBaixa_ven_J As JoinCondition
        Private _CapProvisaoLongoBaixa_ven_J As JoinCondition
        Private _HistLancBaixaProvisao_ven_J As JoinCondition
        Private _Validador_ven_J As JoinCondition
        Private _JurosAnual_ven_J As JoinCondition
        Private _PeriodoMesJuros_ven_J As JoinCondition
        Private _ValPrestServico_ven_J As JoinCondition
        Private _AnteciparCorrecaoProxPer_ven_J As JoinCondition
        Private _RET_ven_J As JoinCondition
        Private _NumRet_ven_J As JoinCondition
        Private _NumCsf_ven_J As JoinCondition
        ''' <summary>
        ''' Last per-column join field; any new column needs a field here as well as an aggregate
        ''' property above.
        ''' </summary>
        Private _UtilizarDescUltimaParc_ven_J As JoinCondition
#End Region

        ''' <summary>
        ''' A single JoinParameter for the whole clause, held apart from the per-column
        ''' JoinCondition fields.
        ''' </summary>
        Private _joinparameter As JoinParameter
        ''' <summary>
        ''' Typed with the fully qualified name of the TearOffJoinParameter class nested in this
        ''' same JoinClause, which reaches it through the namespace and the _Vendas class.
        ''' </summary>
        Private _tearOff As Talledex.UAU.Repositorio._Vendas.JoinClause.TearOffJoinParameter

    End Class
End Class
