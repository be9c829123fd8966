' Gives _PropostaVenda, a SqlClientEntity, a set of read-only filter properties on its nested
' TearOffWhereParameter class, one per _pven column, and reading any of them registers an equality
' condition. Every getter takes the same path. It builds a WhereParameter from a column-name
' literal, the same-named Parameters member and Operand.Equal. It then reaches through _clause to
' _entity and calls AddWhereParemeter on the entity's Query with the entity's QuerySource, and
' finally returns the parameter it built. The shared state is the entity's query, which every
' getter changes and none reads back. Each read makes one AddWhereParemeter call, so the order and
' number of reads, repeats included, decide what the query receives.
Partial Public MustInherit Class _PropostaVenda
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's class"

        Partial Public Class TearOffWhereParameter

            ''' <summary>
            ''' Reading this property has a side effect. Each read builds a new equality condition
            ''' and passes it to the entity's query. Any evaluation of the getter counts as a read,
            ''' including one by a debugger watch window or a data-binding tool, and each one adds a
            ''' condition.
            ''' </summary>
            Public ReadOnly Property UsrAprov_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' The string literal, not the property name, names the column, so renaming the
                    ' property leaves the filtered column unchanged. The literal and the
                    ' Parameters member must name the same column.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("UsrAprov_pven", Parameters.UsrAprov_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    ' Query and QuerySource are fetched from the entity at the moment of the read,
                    ' so the condition goes to whatever query the entity holds then. A condition
                    ' read before the entity's query is replaced goes to the earlier query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The object returned is the same instance that was just passed to
                    ' AddWhereParemeter.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each read creates a separate WhereParameter. Reading DataAprov_pven twice passes two
            ''' distinct parameters for the same column, and nothing in this class checks for
            ''' repeats.
            ''' </summary>
            Public ReadOnly Property DataAprov_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' The operand is fixed at Equal for every property in this class. No other
                    ' comparison is chosen here.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("DataAprov_pven", Parameters.DataAprov_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    ' The chain Me._clause._entity is evaluated only after the WhereParameter
                    ' already exists. If _clause, _entity or Query is Nothing, the read throws a
                    ' NullReferenceException here, the new parameter is dropped and the query
                    ' receives nothing for DataAprov_pven.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The return value plays no part in registration. The condition was added on
                    ' the line above whether the caller keeps this object, compares it or ignores
                    ' it.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' UsrCancel_pven and DataCancel_pven are independent properties. Reading one adds no
            ''' condition on the other.
            ''' </summary>
            Public ReadOnly Property UsrCancel_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Constructor arguments are evaluated left to right before the constructor
                    ' runs, so Parameters.UsrCancel_pven is evaluated before any WhereParameter
                    ' exists. If that evaluation throws, nothing is built and AddWhereParemeter is
                    ' never reached.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("UsrCancel_pven", Parameters.UsrCancel_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    ' Query is evaluated before QuerySource, because VB evaluates the instance a
                    ' method is called on before its arguments. Both are taken from
                    ' Me._clause._entity within this one statement.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The caller receives this object only after AddWhereParemeter has returned
                    ' normally. If that call throws, the exception leaves the getter and
                    ' UsrCancel_pven yields no value at all.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The property is ReadOnly with an empty parameter list, so it can be read as
            ''' DataCancel_pven or as DataCancel_pven(). Both forms run the getter and both add the
            ''' condition, and assigning to the property does not compile.
            ''' </summary>
            Public ReadOnly Property DataCancel_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' DataCancel_pven belongs to one of three Usr/Data pairs in this class (Aprov,
                    ' Cancel, Conf). Within each pair the two properties must keep their own
                    ' literal, or a filter meant for one column would silently test its partner.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("DataCancel_pven", Parameters.DataCancel_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    ' Nothing in this getter locks the entity or its query. Reads of filter
                    ' properties from different threads therefore reach AddWhereParemeter
                    ' concurrently on whatever Query the entity returns.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' Example: reading DataCancel_pven and then UsrCancel_pven gives the caller
                    ' two returned objects. The query has then received two AddWhereParemeter
                    ' calls, the DataCancel_pven one first.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' UsrConf_pven is the Usr half of the Conf pair and is independent of DataConf_pven
            ''' below. Filtering on both columns takes one read of each.
            ''' </summary>
            Public ReadOnly Property UsrConf_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' The literal "UsrConf_pven" matches the property name exactly, case included.
                    ' Keeping the property, the literal and the Parameters member spelled the same
                    ' is what lets a search for the column name find all three.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("UsrConf_pven", Parameters.UsrConf_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    ' QuerySource is whatever the entity reports at the moment of this call, not a
                    ' value chosen by this getter. All getters in this class pass the same
                    ' entity's QuerySource.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataConf_pven closes the third Usr/Data pair, after Aprov and Cancel. The pairs
            ''' differ only in the middle word of each literal, so a block copied between pairs must
            ''' change both the literal and the Parameters member.
            ''' </summary>
            Public ReadOnly Property DataConf_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' For DataConf_pven, only the literal and Parameters.DataConf_pven name the
                    ' column. The operand argument is identical in every getter and needs no
                    ' change when a block is copied.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("DataConf_pven", Parameters.DataConf_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    ' Me._clause._entity is looked up twice in this statement, once for Query and
                    ' once for QuerySource. Both lookups reach the same entity unless _clause or
                    ' _entity is reassigned between them.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' StatusAprov_pven and Status_pven are two different columns. The literal and the
            ''' Parameters member must stay paired with the same one.
            ''' </summary>
            Public ReadOnly Property StatusAprov_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Example: reading StatusAprov_pven once and Status_pven once sends the query
                    ' two equality parameters, one with the literal "StatusAprov_pven" and one
                    ' with "Status_pven", in the order the reads happened.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("StatusAprov_pven", Parameters.StatusAprov_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Parameters.Status_pven is read at each call, so the value in effect at the time of
            ''' the read is the one used.
            ''' </summary>
            Public ReadOnly Property Status_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("Status_pven", Parameters.Status_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' PlanoIndexador_pven filters its own column only. No other getter in this class uses
            ''' "PlanoIndexador_pven" as its literal.
            ''' </summary>
            Public ReadOnly Property PlanoIndexador_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Every type on this line is written with its full Talledex.UAU.DAL namespace,
                    ' so it resolves the same way whatever Imports the file has.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("PlanoIndexador_pven", Parameters.PlanoIndexador_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' JurContrato_pven, JuroAtrasoMensal_pven and JurosAnual_pven all begin with Jur but
            ''' are three separate columns. Only the full literal tells them apart.
            ''' </summary>
            Public ReadOnly Property JurContrato_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("JurContrato_pven", Parameters.JurContrato_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Adiantamento_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("Adiantamento_pven", Parameters.Adiantamento_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ReajusteAnual_pven and PeriodoMesReajuste_pven both mention Reajuste but filter
            ''' different columns. Reading one adds no condition on the other.
            ''' </summary>
            Public ReadOnly Property ReajusteAnual_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("ReajusteAnual_pven", Parameters.ReajusteAnual_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' GerarResiduo_pven and DataBaseResiduo_pven share the Residuo part of their names.
            ''' Each getter passes only its own literal.
            ''' </summary>
            Public ReadOnly Property GerarResiduo_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("GerarResiduo_pven", Parameters.GerarResiduo_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CarenciaAtraso_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("CarenciaAtraso_pven", Parameters.CarenciaAtraso_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Example: reading RetroagirIdx_pven inside a loop that runs three times makes three
            ''' AddWhereParemeter calls, with three separate parameters for this one column.
            ''' </summary>
            Public ReadOnly Property RetroagirIdx_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("RetroagirIdx_pven", Parameters.RetroagirIdx_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The literal ends in "_pven" like every column here. A copied block that keeps the
            ''' previous property's literal would silently filter the wrong column.
            ''' </summary>
            Public ReadOnly Property DataBaseResiduo_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("DataBaseResiduo_pven", Parameters.DataBaseResiduo_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CorrecaoAtr_pven uses the short form Atr in its literal, while
            ''' CorrecaoAtrasoPerson_pven further down spells Atraso out. Each literal must be kept
            ''' exactly as written.
            ''' </summary>
            Public ReadOnly Property CorrecaoAtr_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("CorrecaoAtr_pven", Parameters.CorrecaoAtr_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CorrecaoProRata_pven is one of four properties whose literal starts with Correcao,
            ''' along with CorrecaoAtr_pven, CorrecaoCrescente_pven and CorrecaoAtrasoPerson_pven. A
            ''' copy among them must change the whole literal.
            ''' </summary>
            Public ReadOnly Property CorrecaoProRata_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("CorrecaoProRata_pven", Parameters.CorrecaoProRata_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CobrarTaxaBol_pven and CobrarJurosRecPosChave_pven both begin with Cobrar but are
            ''' independent filters. Each read touches only its own column.
            ''' </summary>
            Public ReadOnly Property CobrarTaxaBol_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("CobrarTaxaBol_pven", Parameters.CobrarTaxaBol_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValProvisaoCurto_pven and ValProvisaoLongo_pven differ only in one word, so check
            ''' both the literal and the Parameters member when editing either block.
            ''' </summary>
            Public ReadOnly Property ValProvisaoCurto_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("ValProvisaoCurto_pven", Parameters.ValProvisaoCurto_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValProvisaoLongo_pven is one of four Val-prefixed columns in this class, with
            ''' ValProvisaoCurto_pven, ValFianca_pven and ValSegIncendio_pven. Each getter names
            ''' only itself.
            ''' </summary>
            Public ReadOnly Property ValProvisaoLongo_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("ValProvisaoLongo_pven", Parameters.ValProvisaoLongo_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CarenciaAtrasoCorrecao_pven is a separate column from CarenciaAtraso_pven above.
            ''' Each block must keep its own literal and Parameters member.
            ''' </summary>
            Public ReadOnly Property CarenciaAtrasoCorrecao_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("CarenciaAtrasoCorrecao_pven", Parameters.CarenciaAtrasoCorrecao_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' AntecipaCorrecao_pven spells Antecipa without a trailing r.
            ''' AnteciparCorrecaoProxPer_pven has the r, and AntecipaJurosLinear_pven does not, so
            ''' each literal must match its own property exactly.
            ''' </summary>
            Public ReadOnly Property AntecipaCorrecao_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("AntecipaCorrecao_pven", Parameters.AntecipaCorrecao_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CobrarJurosRecPosChave_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("CobrarJurosRecPosChave_pven", Parameters.CobrarJurosRecPosChave_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' TipoVenda_pven and TipoFianca_pven share the Tipo prefix but are separate columns
            ''' with separate Parameters members.
            ''' </summary>
            Public ReadOnly Property TipoVenda_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("TipoVenda_pven", Parameters.TipoVenda_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CodDvg_pven and CodHrq_pven share the Cod prefix. The three letters after it are the
            ''' only difference between their literals.
            ''' </summary>
            Public ReadOnly Property CodDvg_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("CodDvg_pven", Parameters.CodDvg_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumFin_pven is one of four Num-prefixed columns here, with NumComissao_pven,
            ''' NumRet_pven and NumCsf_pven. Each builds its parameter from its own Parameters
            ''' member.
            ''' </summary>
            Public ReadOnly Property NumFin_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("NumFin_pven", Parameters.NumFin_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodHrq_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("CodHrq_pven", Parameters.CodHrq_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumComissao_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("NumComissao_pven", Parameters.NumComissao_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The filter compares Obs_pven for equality as the other columns do. No partial-text
            ''' match is set up here.
            ''' </summary>
            Public ReadOnly Property Obs_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("Obs_pven", Parameters.Obs_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MultaFracionada_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Changing Operand.Equal here would affect MultaFracionada_pven alone. Each
                    ' getter passes its own operand, and no shared setting controls the comparison
                    ' for all columns.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("MultaFracionada_pven", Parameters.MultaFracionada_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AntecipaJurosLinear_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("AntecipaJurosLinear_pven", Parameters.AntecipaJurosLinear_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' PeriodoMesReajuste_pven and PeriodoMesJuros_pven differ only in the last word before
            ''' _pven, so both the literal and the Parameters member must keep that word.
            ''' </summary>
            Public ReadOnly Property PeriodoMesReajuste_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("PeriodoMesReajuste_pven", Parameters.PeriodoMesReajuste_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataProposta_pven is compared with Equal like every other column. This getter builds
            ''' no range condition.
            ''' </summary>
            Public ReadOnly Property DataProposta_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("DataProposta_pven", Parameters.DataProposta_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ZerarCorrecaoNegativa_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("ZerarCorrecaoNegativa_pven", Parameters.ZerarCorrecaoNegativa_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The literal uses Juro in the singular, while JurosAnual_pven below uses Juros. The
            ''' spelling in each literal is passed unchanged.
            ''' </summary>
            Public ReadOnly Property JuroAtrasoMensal_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("JuroAtrasoMensal_pven", Parameters.JuroAtrasoMensal_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CorrecaoCrescente_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("CorrecaoCrescente_pven", Parameters.CorrecaoCrescente_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CorrecaoAtrasoPerson_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("CorrecaoAtrasoPerson_pven", Parameters.CorrecaoAtrasoPerson_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' JurosAnual_pven and PeriodoMesJuros_pven are independent. Filtering on both takes
            ''' two reads, and the query receives two calls.
            ''' </summary>
            Public ReadOnly Property JurosAnual_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("JurosAnual_pven", Parameters.JurosAnual_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PeriodoMesJuros_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("PeriodoMesJuros_pven", Parameters.PeriodoMesJuros_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' AnteciparCorrecaoProxPer_pven uses Antecipar, with the trailing r, unlike
            ''' AntecipaCorrecao_pven above. Copying either block onto the other must fix that
            ''' letter in both the literal and the Parameters member.
            ''' </summary>
            Public ReadOnly Property AnteciparCorrecaoProxPer_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("AnteciparCorrecaoProxPer_pven", Parameters.AnteciparCorrecaoProxPer_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Anexos_pven follows the same pattern. Reading it adds an equality condition on that
            ''' column to the entity's query.
            ''' </summary>
            Public ReadOnly Property Anexos_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("Anexos_pven", Parameters.Anexos_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcOportunidade_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("PorcOportunidade_pven", Parameters.PorcOportunidade_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AteHabiteSe_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("AteHabiteSe_pven", Parameters.AteHabiteSe_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The literal is written RET in uppercase, while NumRet_pven below uses Ret. Each
            ''' getter passes its literal unchanged, so the case written here is the case the query
            ''' receives.
            ''' </summary>
            Public ReadOnly Property RET_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("RET_pven", Parameters.RET_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumRet_pven and RET_pven are separate properties. Reading NumRet_pven adds no
            ''' condition on RET_pven.
            ''' </summary>
            Public ReadOnly Property NumRet_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("NumRet_pven", Parameters.NumRet_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCsf_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("NumCsf_pven", Parameters.NumCsf_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataIniContrato_pven and DataFimContrato_pven are separate columns. Filtering both
            ''' means reading both properties, and each read adds one condition.
            ''' </summary>
            Public ReadOnly Property DataIniContrato_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("DataIniContrato_pven", Parameters.DataIniContrato_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataFimContrato_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Example: reading DataIniContrato_pven and then DataFimContrato_pven gives
                    ' two separate Equal conditions, one per column. Neither getter builds a
                    ' condition that spans both.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("DataFimContrato_pven", Parameters.DataFimContrato_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Six properties carry Fianca in their literal: TipoFianca_pven, Txt1Fianca_pven,
            ''' Txt2Fianca_pven, Txt3Fianca_pven, DataFianca_pven and ValFianca_pven. Each read
            ''' filters only the one it names.
            ''' </summary>
            Public ReadOnly Property TipoFianca_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("TipoFianca_pven", Parameters.TipoFianca_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Txt1Fianca_pven, Txt2Fianca_pven and Txt3Fianca_pven are three separate columns. The
            ''' digit in the literal must match the digit in the Parameters member.
            ''' </summary>
            Public ReadOnly Property Txt1Fianca_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("Txt1Fianca_pven", Parameters.Txt1Fianca_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading Txt2Fianca_pven alone adds a condition on that column only. Txt1Fianca_pven
            ''' and Txt3Fianca_pven are left untouched.
            ''' </summary>
            Public ReadOnly Property Txt2Fianca_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("Txt2Fianca_pven", Parameters.Txt2Fianca_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Txt3Fianca_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("Txt3Fianca_pven", Parameters.Txt3Fianca_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataFianca_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("DataFianca_pven", Parameters.DataFianca_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValFianca_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("ValFianca_pven", Parameters.ValFianca_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NomeSegIncendio_pven, ApoliceSegIncendio_pven, ValSegIncendio_pven and
            ''' DataVencSegIncendio_pven each add their own condition. Reading several adds several
            ''' conditions.
            ''' </summary>
            Public ReadOnly Property NomeSegIncendio_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("NomeSegIncendio_pven", Parameters.NomeSegIncendio_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ApoliceSegIncendio_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("ApoliceSegIncendio_pven", Parameters.ApoliceSegIncendio_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValSegIncendio_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("ValSegIncendio_pven", Parameters.ValSegIncendio_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataVencSegIncendio_pven is the fourth SegIncendio column. Its literal puts Venc
            ''' between Data and SegIncendio, a pattern DataFianca_pven does not follow.
            ''' </summary>
            Public ReadOnly Property DataVencSegIncendio_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("DataVencSegIncendio_pven", Parameters.DataVencSegIncendio_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CEF stays uppercase in the property name, the literal and the Parameters member. All
            ''' three must be spelled alike.
            ''' </summary>
            Public ReadOnly Property ContratoCEF_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("ContratoCEF_pven", Parameters.ContratoCEF_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' HistLanc_pven, HistLancRec_pven and HistLancJurosCorrecao_pven share a prefix. The
            ''' full literal decides which column is filtered.
            ''' </summary>
            Public ReadOnly Property HistLanc_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("HistLanc_pven", Parameters.HistLanc_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' HistLancRec_pven differs from HistLanc_pven only by the Rec suffix. Dropping it from
            ''' the literal would send the condition to HistLanc_pven instead.
            ''' </summary>
            Public ReadOnly Property HistLancRec_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("HistLancRec_pven", Parameters.HistLancRec_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' HistLancJurosCorrecao_pven has the longest of the three HistLanc literals. Nothing
            ''' in it refers back to HistLanc_pven or HistLancRec_pven.
            ''' </summary>
            Public ReadOnly Property HistLancJurosCorrecao_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("HistLancJurosCorrecao_pven", Parameters.HistLancJurosCorrecao_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This is the last filter property in the class. A new column needs the same three
            ''' steps: build the parameter with the column literal and its Parameters member, pass
            ''' it to AddWhereParemeter with QuerySource, and return it.
            ''' </summary>
            Public ReadOnly Property SPEDPisCofins_pven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("SPEDPisCofins_pven", Parameters.SPEDPisCofins_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    ' This call must stay above Return. A Return placed before it would end the
                    ' getter, leave the call unreachable, and stop reads from registering
                    ' anything.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


        End Class

#End Region	' TearOff's class

    End Class

#End Region	' Where Clause

End Class
