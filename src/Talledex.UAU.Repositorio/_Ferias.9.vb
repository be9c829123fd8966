' Builds equality filters on the columns of one table and attaches them to the query of the entity
' that owns the where clause. Each TearOffWhereParameter getter creates a WhereParameter for its
' column with Operand.Equal, registers it through Query.AddWhereParemeter with the entity's
' QuerySource, and returns it. The WhereClause properties here add a caching layer on top: each
' keeps the first object its tear-off getter returns in a private _..._W field and hands back that
' field from then on. WhereClauseReset undoes both layers by clearing the cached fields and then
' flushing the query's where parameters, so a new filter set should start with a reset.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Ferias
    Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)>
        Partial Public class TearOffWhereParameter

            ''' <summary>
            ''' Each property in this class maps one column to an equality filter and registers it
            ''' the moment it is read. None of them caches anything, so the only state this class
            ''' holds is _clause.
            ''' </summary>
            Public ReadOnly Property Empresa_Fer() As WhereParameter
                Get
                    ' The column name is a string literal, separate from the property name.
                    ' Renaming the property does not change the filtered column, so the literal
                    ' has to stay in step with the column it names. Every getter in this class
                    ' uses Operand.Equal, and no other comparison is chosen here.
                    Dim where As WhereParameter = New WhereParameter("Empresa_Fer", Parameters.Empresa_Fer, WhereParameter.Operand.Equal)
                    ' Reading this getter has a side effect: every call builds a new parameter and
                    ' registers it with the entity's query. Two reads of Empresa_Fer therefore add
                    ' two Empresa_Fer filters. Read each getter in this class once per filter, and
                    ' keep the returned object if it is needed again.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' This returns the same object that was passed to AddWhereParemeter on the
                    ' line above.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Obra_Fer follows the same pattern as Empresa_Fer above and passes
            ''' Parameters.Obra_Fer as the second constructor argument.
            ''' </summary>
            Public ReadOnly Property Obra_Fer() As WhereParameter
                Get
                    ' Example: reading Empresa_Fer and then Obra_Fer leaves two parameters on the
                    ' query, registered in that order, one per column.
                    Dim where As WhereParameter = New WhereParameter("Obra_Fer", Parameters.Obra_Fer, WhereParameter.Operand.Equal)
                    ' QuerySource is read when the getter runs, not when the tear-off is built, so
                    ' the filter goes with whatever source the entity reports at that moment.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' Keeping this reference is the way to reuse the filter, because reading the
                    ' property again registers a second one.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each read passes Parameters.DataInicio_Fer to a brand-new WhereParameter. No object
            ''' is shared between reads.
            ''' </summary>
            Public ReadOnly Property DataInicio_Fer() As WhereParameter
                Get
                    ' The operand passed here is Operand.Equal, and this getter offers no way to
                    ' pick another comparison.
                    Dim where As WhereParameter = New WhereParameter("DataInicio_Fer", Parameters.DataInicio_Fer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataTermino_Fer is a separate column from DataInicio_Fer. Reading both gives two
            ''' separate equality parameters, and neither getter builds a range test between the two
            ''' dates.
            ''' </summary>
            Public ReadOnly Property DataTermino_Fer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataTermino_Fer", Parameters.DataTermino_Fer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Like every getter here, reading this once per query is enough. Each further read
            ''' registers one more Valor_Fer equality test on the same query.
            ''' </summary>
            Public ReadOnly Property Valor_Fer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Valor_Fer", Parameters.Valor_Fer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValAbono_Fer, ValAbonoParc_Fer and ValAbonoDobro_Fer are three distinct columns.
            ''' Each getter names only its own, so reading one never registers another.
            ''' </summary>
            Public ReadOnly Property ValAbono_Fer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValAbono_Fer", Parameters.ValAbono_Fer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Like its neighbours, this getter takes no argument, so the compared value comes only
            ''' from Parameters.ValAbonoParc_Fer.
            ''' </summary>
            Public ReadOnly Property ValAbonoParc_Fer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValAbonoParc_Fer", Parameters.ValAbonoParc_Fer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValIrrf_Fer, ValTribIrrf_Fer and PorcIrrf_Fer each filter their own column. All
            ''' three getters have the same shape, so picking the wrong one still compiles and
            ''' quietly filters a different column.
            ''' </summary>
            Public ReadOnly Property ValIrrf_Fer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValIrrf_Fer", Parameters.ValIrrf_Fer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' PorcInss_Fer below is a separate column. This getter filters only ValInss_Fer.
            ''' </summary>
            Public ReadOnly Property ValInss_Fer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValInss_Fer", Parameters.ValInss_Fer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The query is reached in two hops, _clause and then _entity, so every filter from
            ''' this tear-off lands on the query of the entity that the clause holds.
            ''' </summary>
            Public ReadOnly Property ValAdiantamento_Fer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValAdiantamento_Fer", Parameters.ValAdiantamento_Fer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A debugger watch or inspection window also runs this getter, which registers a
            ''' filter. Inspecting the property while debugging changes the query.
            ''' </summary>
            Public ReadOnly Property ValAdiantDecTer_Fer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValAdiantDecTer_Fer", Parameters.ValAdiantDecTer_Fer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Because the getter both builds and registers, it cannot hand out a WhereParameter
            ''' without also adding it as a filter.
            ''' </summary>
            Public ReadOnly Property ValAdicional_Fer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValAdicional_Fer", Parameters.ValAdicional_Fer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This getter does not check Parameters.ValSalBase_Fer. The parameter is built and
            ''' registered whatever that member holds.
            ''' </summary>
            Public ReadOnly Property ValSalBase_Fer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValSalBase_Fer", Parameters.ValSalBase_Fer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality here compares whatever Parameters.PorcIrrf_Fer supplies, and this getter
            ''' applies no rounding or tolerance to it.
            ''' </summary>
            Public ReadOnly Property PorcIrrf_Fer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcIrrf_Fer", Parameters.PorcIrrf_Fer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcInss_Fer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcInss_Fer", Parameters.PorcInss_Fer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' QtdeDias_Fer, QtdeDiasCol_Fer and QtdeDiasAbono_Fer name three different columns,
            ''' each with its own getter and its own registration.
            ''' </summary>
            Public ReadOnly Property QtdeDias_Fer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("QtdeDias_Fer", Parameters.QtdeDias_Fer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A filter exists only for a column whose getter has been read. A query with no
            ''' filters needs none of these getters to run.
            ''' </summary>
            Public ReadOnly Property QtdeFaltas_Fer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("QtdeFaltas_Fer", Parameters.QtdeFaltas_Fer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A second read does not replace the first FeriasDefinit_Fer filter. Both stay
            ''' registered until WhereClauseReset flushes the query's where parameters.
            ''' </summary>
            Public ReadOnly Property FeriasDefinit_Fer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("FeriasDefinit_Fer", Parameters.FeriasDefinit_Fer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTotalDesc_Fer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValTotalDesc_Fer", Parameters.ValTotalDesc_Fer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValAssiduidade_Fer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValAssiduidade_Fer", Parameters.ValAssiduidade_Fer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValFerDobro_Fer and DobroParcial_fer are separate columns. This one goes straight to
            ''' the query on each read, while DobroParcial_fer has a cached property in WhereClause.
            ''' </summary>
            Public ReadOnly Property ValFerDobro_Fer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValFerDobro_Fer", Parameters.ValFerDobro_Fer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValAbonoDobro_Fer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValAbonoDobro_Fer", Parameters.ValAbonoDobro_Fer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValMedias_Fer and MediaHoraExtra_Fer filter different columns, and reading one adds
            ''' no filter on the other.
            ''' </summary>
            Public ReadOnly Property ValMedias_Fer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValMedias_Fer", Parameters.ValMedias_Fer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeDiasCol_Fer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("QtdeDiasCol_Fer", Parameters.QtdeDiasCol_Fer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MediaHoraExtra_Fer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("MediaHoraExtra_Fer", Parameters.MediaHoraExtra_Fer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValGratificacao_Fer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValGratificacao_Fer", Parameters.ValGratificacao_Fer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValLicencaRemun_Fer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValLicencaRemun_Fer", Parameters.ValLicencaRemun_Fer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataPgto_Fer and DataPrevistaPgto_Fer filter different columns. The second one is
            ''' also reached through a cached property further down in WhereClause.
            ''' </summary>
            Public ReadOnly Property DataPgto_Fer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataPgto_Fer", Parameters.DataPgto_Fer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' UsrCad_Fer and DataCad_Fer are two independent columns, and each getter registers
            ''' only its own.
            ''' </summary>
            Public ReadOnly Property UsrCad_Fer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UsrCad_Fer", Parameters.UsrCad_Fer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_Fer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataCad_Fer", Parameters.DataCad_Fer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumFer_Fer is a different column from NumFerSemUmTerco_Fer. Filtering one does not
            ''' filter the other.
            ''' </summary>
            Public ReadOnly Property NumFer_Fer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumFer_Fer", Parameters.NumFer_Fer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCapRH_Fer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumCapRH_Fer", Parameters.NumCapRH_Fer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Like every getter in this class, this one builds the filter from the literal column
            ''' name and Parameters.DataAnoAq_Fer and nothing else.
            ''' </summary>
            Public ReadOnly Property DataAnoAq_Fer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataAnoAq_Fer", Parameters.DataAnoAq_Fer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Coletiva_Fer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Coletiva_Fer", Parameters.Coletiva_Fer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumProc_Fer, EmpresaProc_Fer and ObraProc_Fer are three separate columns, each with
            ''' its own equality filter.
            ''' </summary>
            Public ReadOnly Property NumProc_Fer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumProc_Fer", Parameters.NumProc_Fer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescVerbaFixa_Fer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DescVerbaFixa_Fer", Parameters.DescVerbaFixa_Fer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CalcDsrHxAdicNot_Fer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CalcDsrHxAdicNot_Fer", Parameters.CalcDsrHxAdicNot_Fer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CalcSobPerAquisitivo_Fer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CalcSobPerAquisitivo_Fer", Parameters.CalcSobPerAquisitivo_Fer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' EmpresaProc_Fer is a different column from Empresa_Fer, so reading this getter does
            ''' not filter Empresa_Fer.
            ''' </summary>
            Public ReadOnly Property EmpresaProc_Fer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("EmpresaProc_Fer", Parameters.EmpresaProc_Fer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraProc_Fer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ObraProc_Fer", Parameters.ObraProc_Fer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValTribFgtsD_Fer and ValFgtsD_Fer filter different columns. Reading both registers
            ''' two parameters.
            ''' </summary>
            Public ReadOnly Property ValTribFgtsD_Fer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValTribFgtsD_Fer", Parameters.ValTribFgtsD_Fer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValFgtsD_Fer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValFgtsD_Fer", Parameters.ValFgtsD_Fer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property LicencaRemunerada_Fer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("LicencaRemunerada_Fer", Parameters.LicencaRemunerada_Fer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The column literal must match the actual column name character for character,
            ''' including the upper-case CAP part, if the database compares names that way.
            ''' </summary>
            Public ReadOnly Property CAP_Fer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CAP_Fer", Parameters.CAP_Fer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTribIrrf_Fer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValTribIrrf_Fer", Parameters.ValTribIrrf_Fer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Like the other getters, this one runs AddWhereParemeter before it returns, so the
            ''' filter is already on the query when the caller gets the object.
            ''' </summary>
            Public ReadOnly Property AbonoAntesDepois_Fer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("AbonoAntesDepois_Fer", Parameters.AbonoAntesDepois_Fer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeDiasAbono_Fer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("QtdeDiasAbono_Fer", Parameters.QtdeDiasAbono_Fer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading this getter inside a loop registers one AvosInteiroFracionado_Fer filter per
            ''' pass. Read it once outside the loop if only one filter is wanted.
            ''' </summary>
            Public ReadOnly Property AvosInteiroFracionado_Fer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("AvosInteiroFracionado_Fer", Parameters.AvosInteiroFracionado_Fer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' FeriasConvencao_Fer has no cache in this class, unlike the WhereClause properties
            ''' below.
            ''' </summary>
            Public ReadOnly Property FeriasConvencao_Fer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("FeriasConvencao_Fer", Parameters.FeriasConvencao_Fer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This column is registered under its own name, separate from DataInicio_Fer. Reading
            ''' both getters adds two independent equality filters, one per column.
            ''' </summary>
            Public ReadOnly Property DataIniFerias_Fer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataIniFerias_Fer", Parameters.DataIniFerias_Fer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataFimFerias_Fer pairs with DataIniFerias_Fer the way DataTermino_Fer pairs with
            ''' DataInicio_Fer: it is a separate column with its own equality filter.
            ''' </summary>
            Public ReadOnly Property DataFimFerias_Fer() As WhereParameter
                Get
                    ' A new column getter in this class copies this three-line body with its own
                    ' literal and Parameters member. No shared helper builds it.
                    Dim where As WhereParameter = New WhereParameter("DataFimFerias_Fer", Parameters.DataFimFerias_Fer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The constructor sets this, and nothing in this class reassigns it. Every getter
            ''' reaches the entity and its query through it.
            ''' </summary>
            Private _clause as WhereClause

            ''' <summary>
            ''' clause must not be Nothing. The constructor does not check it, so a Nothing clause
            ''' only fails on the first property read, with a NullReferenceException on
            ''' Me._clause._entity.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                ' Holding the WhereClause rather than the entity means each getter reaches the
                ' entity through _clause._entity at read time.
                Me._clause = clause
            End Sub
        End Class
#End Region

        ''' <summary>
        ''' Repeated reads of this property cost only one tear-off read per reset cycle.
        ''' </summary>
        Public ReadOnly Property DobroParcial_fer() As WhereParameter
            Get
                ' This is a lazy cache. TearOff.DobroParcial_fer is read only while the field is
                ' Nothing, which means the first read and the first read after WhereClauseReset.
                ' Every later read returns that same object without touching the tear-off.
                If _DobroParcial_fer_W Is Nothing Then
                    ' Example: three reads after a reset read TearOff.DobroParcial_fer once and
                    ' return the same object three times.
                    _DobroParcial_fer_W = TearOff.DobroParcial_fer
                End If
                ' This returns the cached object, not a new one, so any caller holding an earlier
                ' result holds this same instance until the next reset.
                Return _DobroParcial_fer_W
            End Get
        End Property

        ''' <summary>
        ''' This follows the same caching rule as DobroParcial_fer. Its field is cleared in the
        ''' second group of WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property CalculoUmTerco_Fer() As WhereParameter
            Get
                ' Each cached property tests only its own field, so clearing one field sends just
                ' that column back through the tear-off.
                If _CalculoUmTerco_Fer_W Is Nothing Then
                    _CalculoUmTerco_Fer_W = TearOff.CalculoUmTerco_Fer
                End If
                Return _CalculoUmTerco_Fer_W
            End Get
        End Property

        ''' <summary>
        ''' NumFerSemUmTerco_Fer uses the same lazy cache. Its field is cleared alongside
        ''' _CalculoUmTerco_Fer_W in WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property NumFerSemUmTerco_Fer() As WhereParameter
            Get
                ' If TearOff.NumFerSemUmTerco_Fer returned Nothing, this test would still be true
                ' on the next access and the tear-off would be read again.
                If _NumFerSemUmTerco_Fer_W Is Nothing Then
                    _NumFerSemUmTerco_Fer_W = TearOff.NumFerSemUmTerco_Fer
                End If
                Return _NumFerSemUmTerco_Fer_W
            End Get
        End Property

        ''' <summary>
        ''' RemuneracaoUmTerco_Fer keeps the same rule: it reads the tear-off at most once between
        ''' resets, as long as the tear-off returns an object.
        ''' </summary>
        Public ReadOnly Property RemuneracaoUmTerco_Fer() As WhereParameter
            Get
                If _RemuneracaoUmTerco_Fer_W Is Nothing Then
                    _RemuneracaoUmTerco_Fer_W = TearOff.RemuneracaoUmTerco_Fer
                End If
                Return _RemuneracaoUmTerco_Fer_W
            End Get
        End Property

        Public ReadOnly Property BaseBrutaIRRF_Fer() As WhereParameter
            Get
                ' The field is private to WhereClause. In this file only this getter sets it, and
                ' only WhereClauseReset clears it.
                If _BaseBrutaIRRF_Fer_W Is Nothing Then
                    _BaseBrutaIRRF_Fer_W = TearOff.BaseBrutaIRRF_Fer
                End If
                Return _BaseBrutaIRRF_Fer_W
            End Get
        End Property

        ''' <summary>
        ''' VlrDedIRRFPensao_Fer and VlrDedIRRFDependente_Fer below are separate columns with
        ''' separate cache fields, so reading one does not fill the other's cache.
        ''' </summary>
        Public ReadOnly Property VlrDedIRRFPensao_Fer() As WhereParameter
            Get
                If _VlrDedIRRFPensao_Fer_W Is Nothing Then
                    _VlrDedIRRFPensao_Fer_W = TearOff.VlrDedIRRFPensao_Fer
                End If
                Return _VlrDedIRRFPensao_Fer_W
            End Get
        End Property

        Public ReadOnly Property VlrDedIRRFDependente_Fer() As WhereParameter
            Get
                ' The field is filled only here, so a VlrDedIRRFDependente_Fer field that is not
                ' Nothing means this property has been read since the last reset.
                If _VlrDedIRRFDependente_Fer_W Is Nothing Then
                    _VlrDedIRRFDependente_Fer_W = TearOff.VlrDedIRRFDependente_Fer
                End If
                Return _VlrDedIRRFDependente_Fer_W
            End Get
        End Property

        ''' <summary>
        ''' IndicaCalculoIRRF_Fer follows the same cache-then-return pattern as the other
        ''' WhereClause properties in this file.
        ''' </summary>
        Public ReadOnly Property IndicaCalculoIRRF_Fer() As WhereParameter
            Get
                If _IndicaCalculoIRRF_Fer_W Is Nothing Then
                    _IndicaCalculoIRRF_Fer_W = TearOff.IndicaCalculoIRRF_Fer
                End If
                Return _IndicaCalculoIRRF_Fer_W
            End Get
        End Property

        ''' <summary>
        ''' DataPrevistaPgto_Fer is the last cached property before WhereClauseReset. Its field is
        ''' also the last one cleared there.
        ''' </summary>
        Public ReadOnly Property DataPrevistaPgto_Fer() As WhereParameter
            Get
                ' After WhereClauseReset sets this field to Nothing, the next read goes to
                ' TearOff.DataPrevistaPgto_Fer again instead of returning the old object.
                If _DataPrevistaPgto_Fer_W Is Nothing Then
                    _DataPrevistaPgto_Fer_W = TearOff.DataPrevistaPgto_Fer
                End If
                Return _DataPrevistaPgto_Fer_W
            End Get
        End Property

        ''' <summary>
        ''' This resets every filter in two steps: it clears each cached field, then flushes the
        ''' query's where parameters. Both steps are needed. With a field still set, its cached
        ''' property would keep returning the old object and never read the tear-off again.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' Every column property cached in a _..._W field must have that field set to Nothing
            ' here. A field left off this list keeps its old parameter across resets, and its
            ' property stops going through the tear-off.
            _Empresa_Fer_W = Nothing
            ' Order within this group does not matter, because each assignment touches only its
            ' own field and no getter runs during the reset.
            _Obra_Fer_W = Nothing
            _DataInicio_Fer_W = Nothing
            _DataTermino_Fer_W = Nothing
            _Valor_Fer_W = Nothing
            _ValAbono_Fer_W = Nothing
            _ValAbonoParc_Fer_W = Nothing
            _ValIrrf_Fer_W = Nothing
            _ValInss_Fer_W = Nothing
            _ValAdiantamento_Fer_W = Nothing
            _ValAdiantDecTer_Fer_W = Nothing
            _ValAdicional_Fer_W = Nothing
            _ValSalBase_Fer_W = Nothing
            _PorcIrrf_Fer_W = Nothing
            _PorcInss_Fer_W = Nothing
            ' Clearing a field that was never filled does nothing more than set Nothing to
            ' Nothing, so a reset on a fresh clause is harmless.
            _QtdeDias_Fer_W = Nothing
            _QtdeFaltas_Fer_W = Nothing
            _FeriasDefinit_Fer_W = Nothing
            _ValTotalDesc_Fer_W = Nothing
            _ValAssiduidade_Fer_W = Nothing
            _ValFerDobro_Fer_W = Nothing
            _ValAbonoDobro_Fer_W = Nothing
            _ValMedias_Fer_W = Nothing
            _QtdeDiasCol_Fer_W = Nothing
            _MediaHoraExtra_Fer_W = Nothing
            _ValGratificacao_Fer_W = Nothing
            _ValLicencaRemun_Fer_W = Nothing
            _DataPgto_Fer_W = Nothing
            _UsrCad_Fer_W = Nothing
            _DataCad_Fer_W = Nothing
            _NumFer_Fer_W = Nothing
            _NumCapRH_Fer_W = Nothing
            _DataAnoAq_Fer_W = Nothing
            _Coletiva_Fer_W = Nothing
            _NumProc_Fer_W = Nothing
            _DescVerbaFixa_Fer_W = Nothing
            _CalcDsrHxAdicNot_Fer_W = Nothing
            _CalcSobPerAquisitivo_Fer_W = Nothing
            _EmpresaProc_Fer_W = Nothing
            _ObraProc_Fer_W = Nothing
            _ValTribFgtsD_Fer_W = Nothing
            _ValFgtsD_Fer_W = Nothing
            _LicencaRemunerada_Fer_W = Nothing
            _CAP_Fer_W = Nothing
            _ValTribIrrf_Fer_W = Nothing
            _AbonoAntesDepois_Fer_W = Nothing
            _QtdeDiasAbono_Fer_W = Nothing
            _AvosInteiroFracionado_Fer_W = Nothing
            _FeriasConvencao_Fer_W = Nothing
            _DataIniFerias_Fer_W = Nothing
            _DataFimFerias_Fer_W = Nothing
            ' The fields are cleared, but the objects they held are not changed here. A caller
            ' that kept one still has that same instance after the reset.
            _CodCargo_Fer_W = Nothing
            _NumFunc_Fer_W = Nothing
            _CodDep_Fer_W = Nothing
            _MediasHoraExtraSeparada_Fer_W = Nothing
            _Observacao_Fer_W = Nothing
            _QtdeDiasLicRemunerada_Fer_W = Nothing
            ' Visual Basic names are not case-sensitive, so the lowercase fer in this field name
            ' still binds to its declaration whatever casing that declaration uses.
            _QtdeDiasNConsiderados_fer_W = Nothing
            ' This is the last field in the first group. The cached properties declared in this
            ' file follow in the second group.
            _AbonoDasFaltas_fer_W = Nothing

            ' These fields back the cached properties declared in this file. If one of them is not
            ' cleared, that property keeps handing out the parameter from before the reset.
            _DobroParcial_fer_W = Nothing
            ' Each line here pairs with one cached property above. Removing a line keeps that
            ' property returning its pre-reset object.
            _CalculoUmTerco_Fer_W = Nothing
            _NumFerSemUmTerco_Fer_W = Nothing
            _RemuneracaoUmTerco_Fer_W = Nothing
            ' Calling WhereClauseReset twice in a row is harmless for these fields: the second
            ' call sets them to Nothing again.
            _BaseBrutaIRRF_Fer_W = Nothing
            _VlrDedIRRFPensao_Fer_W = Nothing
            _VlrDedIRRFDependente_Fer_W = Nothing
            _IndicaCalculoIRRF_Fer_W = Nothing
            ' After this last assignment every field in both groups is Nothing, so the next read
            ' of any of their properties goes back to the tear-off.
            _DataPrevistaPgto_Fer_W = Nothing

                ' This runs after the fields are cleared and acts on Me._entity.Query. The
                ' tear-off getters add to the query reached through _clause._entity, which is the
                ' same query when the tear-off was built with this clause.
                Me._entity.Query.FlushWhereParameters()

        End Sub

    End Class
#End Region

End Class
