' Builds equality filters on the VendaHist columns for the entity's SQL query. A
' TearOffWhereParameter wraps one WhereClause. Each of its read-only properties creates a
' WhereParameter for one column from a literal column name, the matching Parameters member and the
' Equal operand, then registers it on the clause's entity Query against the entity's QuerySource.
' Filtering therefore happens as a side effect of reading properties, and conditions reach the
' query in the order the properties are read. WhereClauseReset clears both kinds of state: the
' per-column _W fields on the clause and the conditions already registered on the query.
#Region "Namespaces"

Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

#End Region

#Region "VendaHist"

Partial Public MustInherit Class _VendaHist
    Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)>
        Partial Public Class TearOffWhereParameter

            ''' <summary>
            ''' The owning where clause. Every property below reaches the entity's query through
            ''' it, so it must not be Nothing by the time any property is read.
            ''' </summary>
            Private _clause As WhereClause

            ''' <summary>
            ''' Nothing is checked here. A Nothing clause is accepted and only fails later, with
            ''' a NullReferenceException on the first property read, because each getter
            ''' dereferences Me._clause._entity.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                ' Only the reference is kept, so any number of tear-offs built over one clause all
                ' register on the same entity query. A tear-off also keeps working after
                ' WhereClauseReset, because the reset never touches _clause.
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each property in this class is a getter with a side effect. Every read builds a
            ''' new equality WhereParameter and passes it to the entity's query. Reading the
            ''' same property twice, for example from a debugger watch or a logging call, passes
            ''' a second, separate condition for that column.
            ''' </summary>
            Public ReadOnly Property Empresa_vhist() As WhereParameter
                Get
                    ' The column-name literal and the Parameters member must name the same
                    ' column. If a block is copied and only one of them is changed, the filter
                    ' is applied to one column using another column's parameter.
                    Dim where As WhereParameter = New WhereParameter("Empresa_vhist", Parameters.Empresa_vhist, WhereParameter.Operand.Equal)
                    ' The condition goes straight to _entity.Query, together with the entity's
                    ' QuerySource. It bypasses the clause's own _W fields, so WhereClauseReset
                    ' has to flush the query and cannot rely on clearing those fields alone.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The caller gets back the same instance that was just passed to the
                    ' query. The operand is fixed at Equal for every property in this class,
                    ' so no read here produces any other comparison.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Obra_vhist and ObraFiscal_vhist differ only by a suffix. If the literal or the
            ''' Parameters member is mixed up between them, the code still compiles and runs, and it
            ''' filters the wrong column without any error.
            ''' </summary>
            Public ReadOnly Property Obra_vhist() As WhereParameter
                Get
                    ' The getter supplies no comparison value of its own. The WhereParameter is
                    ' built only from the column-name literal, the Parameters member and the
                    ' operand.
                    Dim where As WhereParameter = New WhereParameter("Obra_vhist", Parameters.Obra_vhist, WhereParameter.Operand.Equal)
                    ' QuerySource is read on every call rather than captured in the constructor,
                    ' so the condition is registered against whatever source the entity has at the
                    ' moment of the read.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' Ignoring the returned object undoes nothing. The condition is already on the
                    ' query, and only the flush in WhereClauseReset removes it.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each read creates a fresh WhereParameter. Two reads of NumVend_vhist therefore
            ''' return different objects that compare unequal by reference, even though they
            ''' describe the same filter.
            ''' </summary>
            Public ReadOnly Property NumVend_vhist() As WhereParameter
                Get
                    ' NumVend_vhist, NumNovaVend_vhist, Num_vhist and NumFin_vhist share a prefix.
                    ' When editing nearby blocks, check that both the literal and the Parameters
                    ' member here name NumVend_vhist.
                    Dim where As WhereParameter = New WhereParameter("NumVend_vhist", Parameters.NumVend_vhist, WhereParameter.Operand.Equal)
                    ' Because the registration happens inside a getter, any tool that enumerates
                    ' and reads properties, such as a property grid or data binding, adds a
                    ' condition to the query just by displaying this object.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading Empresa_vhist, Obra_vhist and Num_vhist in a row adds three separate
            ''' conditions. How they are joined in the final SQL is decided by the query object, not
            ''' by this class.
            ''' </summary>
            Public ReadOnly Property Num_vhist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Num_vhist", Parameters.Num_vhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' UsrCad_vhist and UsrCadVen_vhist, like DataCad_vhist and DataCadVen_vhist, are
            ''' separate columns with their own Parameters members. A filter on one never constrains
            ''' the other.
            ''' </summary>
            Public ReadOnly Property UsrCad_vhist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UsrCad_vhist", Parameters.UsrCad_vhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' With the operand fixed at Equal, a date column such as DataCad_vhist can only be
            ''' matched against a single value through this property. A range cannot be expressed
            ''' through it.
            ''' </summary>
            Public ReadOnly Property DataCad_vhist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataCad_vhist", Parameters.DataCad_vhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoMnt_vhist() As WhereParameter
                Get
                    ' Nothing here checks that the literal names an existing column. The
                    ' WhereParameter is handed to the query exactly as built.
                    Dim where As WhereParameter = New WhereParameter("TipoMnt_vhist", Parameters.TipoMnt_vhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The properties follow the same order as the _W fields in WhereClauseReset, so
            ''' NumNovaVend_vhist sits between TipoMnt_vhist and Juros_vhist in both places. That
            ''' order makes it easy to confirm that each column has a property and a _W field.
            ''' </summary>
            Public ReadOnly Property NumNovaVend_vhist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumNovaVend_vhist", Parameters.NumNovaVend_vhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Juros_vhist, JurContrato_vhist, JurosAnual_vhist and JuroAtrasoMensal_vhist are
            ''' distinct columns. Only the first two have a property in this class; the other two
            ''' have only a _W field cleared by WhereClauseReset.
            ''' </summary>
            Public ReadOnly Property Juros_vhist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Juros_vhist", Parameters.Juros_vhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Multa_vhist and MultaFracionada_vhist each get their own equality condition. Reading
            ''' both filters on both columns at once rather than choosing between them.
            ''' </summary>
            Public ReadOnly Property Multa_vhist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Multa_vhist", Parameters.Multa_vhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CarenciaAtraso_vhist and CarenciaAtrasoCorrecao_vhist share a prefix. A block copied
            ''' from one to make the other needs both the literal and the Parameters member renamed.
            ''' </summary>
            Public ReadOnly Property CarenciaAtraso_vhist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CarenciaAtraso_vhist", Parameters.CarenciaAtraso_vhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property RetroagirIdx_vhist() As WhereParameter
                Get
                    ' The literal is the bare column name with its _vhist suffix and no table
                    ' qualifier. The only source information in the registration call is the
                    ' entity's QuerySource.
                    Dim where As WhereParameter = New WhereParameter("RetroagirIdx_vhist", Parameters.RetroagirIdx_vhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataBaseResiduo_vhist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataBaseResiduo_vhist", Parameters.DataBaseResiduo_vhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property JurContrato_vhist() As WhereParameter
                Get
                    ' Keeping a column's names aligned means editing the property name, the
                    ' literal, the Parameters member and the _W field in WhereClauseReset
                    ' together.
                    Dim where As WhereParameter = New WhereParameter("JurContrato_vhist", Parameters.JurContrato_vhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' GerarResiduo_vhist and DataBaseResiduo_vhist both contain Residuo but are separate
            ''' columns, and each property filters only its own.
            ''' </summary>
            Public ReadOnly Property GerarResiduo_vhist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("GerarResiduo_vhist", Parameters.GerarResiduo_vhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ReajusteAnual_vhist and PeriodoMesReajuste_vhist are filtered independently, so
            ''' reading one adds no condition on the other.
            ''' </summary>
            Public ReadOnly Property ReajusteAnual_vhist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ReajusteAnual_vhist", Parameters.ReajusteAnual_vhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CorrecaoProRata_vhist, CorrecaoAtr_vhist, CarenciaAtrasoCorrecao_vhist and
            ''' AntecipaCorrecao_vhist all have properties here. CorrecaoCrescente_vhist,
            ''' CorrecaoAtrasoPerson_vhist and AnteciparCorrecaoProxPer_vhist do not, so this
            ''' tear-off cannot filter on them.
            ''' </summary>
            Public ReadOnly Property CorrecaoProRata_vhist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CorrecaoProRata_vhist", Parameters.CorrecaoProRata_vhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CorrecaoAtr_vhist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CorrecaoAtr_vhist", Parameters.CorrecaoAtr_vhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The property name, the literal and the Parameters member are spelled alike in every
            ''' block of this class, so a mismatch in any of the three can be spotted by eye.
            ''' </summary>
            Public ReadOnly Property AniversarioContr_vhist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("AniversarioContr_vhist", Parameters.AniversarioContr_vhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' PlanoIndexador_vhist is filtered by equality exactly as every other column is. The
            ''' class builds the same kind of condition whatever the column's type.
            ''' </summary>
            Public ReadOnly Property PlanoIndexador_vhist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PlanoIndexador_vhist", Parameters.PlanoIndexador_vhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CarenciaAtrasoCorrecao_vhist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CarenciaAtrasoCorrecao_vhist", Parameters.CarenciaAtrasoCorrecao_vhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' AntecipaCorrecao_vhist and AntecipaJurosLinear_vhist are separate columns, each with
            ''' its own property.
            ''' </summary>
            Public ReadOnly Property AntecipaCorrecao_vhist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("AntecipaCorrecao_vhist", Parameters.AntecipaCorrecao_vhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CobrarJurosRecPosChave_vhist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CobrarJurosRecPosChave_vhist", Parameters.CobrarJurosRecPosChave_vhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataMnt_vhist differs from DataCad_vhist and DataVen_vhist only in the middle word.
            ''' Keep the literal and the Parameters member matched when editing these date blocks.
            ''' </summary>
            Public ReadOnly Property DataMnt_vhist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataMnt_vhist", Parameters.DataMnt_vhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraFiscal_vhist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ObraFiscal_vhist", Parameters.ObraFiscal_vhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MultaFracionada_vhist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("MultaFracionada_vhist", Parameters.MultaFracionada_vhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AntecipaJurosLinear_vhist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("AntecipaJurosLinear_vhist", Parameters.AntecipaJurosLinear_vhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' PeriodoMesJuros_vhist appears only as a _W field in WhereClauseReset and has no
            ''' property here, unlike PeriodoMesReajuste_vhist.
            ''' </summary>
            Public ReadOnly Property PeriodoMesReajuste_vhist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PeriodoMesReajuste_vhist", Parameters.PeriodoMesReajuste_vhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Contrato_vhist and ContratoCEF_vhist are distinct columns. Only Contrato_vhist can
            ''' be filtered here, while ContratoCEF_vhist appears only in WhereClauseReset.
            ''' </summary>
            Public ReadOnly Property Contrato_vhist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Contrato_vhist", Parameters.Contrato_vhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Vendedor_vhist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Vendedor_vhist", Parameters.Vendedor_vhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cliente_vhist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Cliente_vhist", Parameters.Cliente_vhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorTot_vhist() As WhereParameter
                Get
                    ' ValorTot_vhist is matched by exact equality, so only rows whose value equals
                    ' the parameter are selected, with no tolerance and no range.
                    Dim where As WhereParameter = New WhereParameter("ValorTot_vhist", Parameters.ValorTot_vhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValDesconto_vhist has a property. ValDescontoImposto_vhist and
            ''' ValDescontoReneg_vhist have only _W fields cleared in WhereClauseReset.
            ''' </summary>
            Public ReadOnly Property ValDesconto_vhist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValDesconto_vhist", Parameters.ValDesconto_vhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCadVen_vhist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UsrCadVen_vhist", Parameters.UsrCadVen_vhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' UsrStatus_vhist, StatusVen_vhist, StatusEscritura_vhist and StatusCobranca_vhist all
            ''' contain Status but are four separate columns, each with its own Parameters member.
            ''' </summary>
            Public ReadOnly Property UsrStatus_vhist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UsrStatus_vhist", Parameters.UsrStatus_vhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IntExt_vhist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("IntExt_vhist", Parameters.IntExt_vhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataVen_vhist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataVen_vhist", Parameters.DataVen_vhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property StatusVen_vhist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("StatusVen_vhist", Parameters.StatusVen_vhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValAcrescimo_vhist has a property, while ValAcrescimoReneg_vhist exists only as a _W
            ''' field in WhereClauseReset.
            ''' </summary>
            Public ReadOnly Property ValAcrescimo_vhist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValAcrescimo_vhist", Parameters.ValAcrescimo_vhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Adiantamento_vhist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Adiantamento_vhist", Parameters.Adiantamento_vhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property StatusEscritura_vhist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("StatusEscritura_vhist", Parameters.StatusEscritura_vhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property StatusCobranca_vhist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("StatusCobranca_vhist", Parameters.StatusCobranca_vhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValCorretagem_vhist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValCorretagem_vhist", Parameters.ValCorretagem_vhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValLiberarCorretor_vhist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValLiberarCorretor_vhist", Parameters.ValLiberarCorretor_vhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_vhist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Anexos_vhist", Parameters.Anexos_vhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataCessao_vhist has a property. DataAssinaturaCessao_vhist,
            ''' ValProvisaoCurtoCessao_vhist and ValProvisaoLongoCessao_vhist have only _W fields
            ''' cleared in WhereClauseReset.
            ''' </summary>
            Public ReadOnly Property DataCessao_vhist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataCessao_vhist", Parameters.DataCessao_vhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCancel_vhist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataCancel_vhist", Parameters.DataCancel_vhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodDvg_vhist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodDvg_vhist", Parameters.CodDvg_vhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumFin_vhist has a property. NumRet_vhist and NumCsf_vhist exist only as _W fields
            ''' in WhereClauseReset.
            ''' </summary>
            Public ReadOnly Property NumFin_vhist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumFin_vhist", Parameters.NumFin_vhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CobrarTaxaBol_vhist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CobrarTaxaBol_vhist", Parameters.CobrarTaxaBol_vhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCadVen_vhist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataCadVen_vhist", Parameters.DataCadVen_vhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AlmoxCentral_vhist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("AlmoxCentral_vhist", Parameters.AlmoxCentral_vhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' TipoVenda_vhist and TipoMnt_vhist share the Tipo prefix. TipoFianca_vhist is a third
            ''' such column and has no property here.
            ''' </summary>
            Public ReadOnly Property TipoVenda_vhist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipoVenda_vhist", Parameters.TipoVenda_vhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The properties end at DiaRepasse_vhist. WhereClauseReset also clears _W fields
            ''' for later columns, ValProvisaoCurto_vhist through DataAssinaturaCessao_vhist,
            ''' which have no property in this class.
            ''' </summary>
            Public ReadOnly Property DiaRepasse_vhist() As WhereParameter
                Get
                    ' A later column such as ValProvisaoCurto_vhist is already cleared in
                    ' WhereClauseReset. It becomes filterable through this tear-off only with a
                    ' block of this shape that names its own literal and Parameters member.
                    Dim where As WhereParameter = New WhereParameter("DiaRepasse_vhist", Parameters.DiaRepasse_vhist, WhereParameter.Operand.Equal)
                    ' This is the last point in the class where a condition is added. After it,
                    ' the only code here that touches the query is the flush at the end of
                    ' WhereClauseReset.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

        End Class
#End Region	'TearOff's

        ''' <summary>
        ''' Removes every filter in two steps: it sets each per-column _W field to Nothing, then
        ''' flushes the conditions registered on the query. When a column is added, its _W field
        ''' must be added to this list, or its cached condition is kept across a reset. Nothing
        ''' in this class removes conditions that properties have added, other than the flush at
        ''' the end.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' Empresa_vhist
            Me._Empresa_vhist_W = Nothing
            ' Obra_vhist
            Me._Obra_vhist_W = Nothing
            ' NumVend_vhist
            Me._NumVend_vhist_W = Nothing
            ' Num_vhist
            Me._Num_vhist_W = Nothing
            ' UsrCad_vhist
            Me._UsrCad_vhist_W = Nothing
            ' DataCad_vhist
            Me._DataCad_vhist_W = Nothing
            ' TipoMnt_vhist
            Me._TipoMnt_vhist_W = Nothing
            ' NumNovaVend_vhist
            Me._NumNovaVend_vhist_W = Nothing
            ' Juros_vhist
            Me._Juros_vhist_W = Nothing
            ' Multa_vhist
            Me._Multa_vhist_W = Nothing
            ' CarenciaAtraso_vhist
            Me._CarenciaAtraso_vhist_W = Nothing
            ' RetroagirIdx_vhist
            Me._RetroagirIdx_vhist_W = Nothing
            ' DataBaseResiduo_vhist
            Me._DataBaseResiduo_vhist_W = Nothing
            ' JurContrato_vhist
            Me._JurContrato_vhist_W = Nothing
            ' GerarResiduo_vhist
            Me._GerarResiduo_vhist_W = Nothing
            ' ReajusteAnual_vhist
            Me._ReajusteAnual_vhist_W = Nothing
            ' CorrecaoProRata_vhist
            Me._CorrecaoProRata_vhist_W = Nothing
            ' CorrecaoAtr_vhist
            Me._CorrecaoAtr_vhist_W = Nothing
            ' AniversarioContr_vhist
            Me._AniversarioContr_vhist_W = Nothing
            ' PlanoIndexador_vhist
            Me._PlanoIndexador_vhist_W = Nothing
            ' CarenciaAtrasoCorrecao_vhist
            Me._CarenciaAtrasoCorrecao_vhist_W = Nothing
            ' AntecipaCorrecao_vhist
            Me._AntecipaCorrecao_vhist_W = Nothing
            ' CobrarJurosRecPosChave_vhist
            Me._CobrarJurosRecPosChave_vhist_W = Nothing
            ' DataMnt_vhist
            Me._DataMnt_vhist_W = Nothing
            ' ObraFiscal_vhist
            Me._ObraFiscal_vhist_W = Nothing
            ' MultaFracionada_vhist
            Me._MultaFracionada_vhist_W = Nothing
            ' AntecipaJurosLinear_vhist
            Me._AntecipaJurosLinear_vhist_W = Nothing
            ' PeriodoMesReajuste_vhist
            Me._PeriodoMesReajuste_vhist_W = Nothing
            ' Contrato_vhist
            Me._Contrato_vhist_W = Nothing
            ' Vendedor_vhist
            Me._Vendedor_vhist_W = Nothing
            ' Cliente_vhist
            Me._Cliente_vhist_W = Nothing
            ' ValorTot_vhist
            Me._ValorTot_vhist_W = Nothing
            ' ValDesconto_vhist
            Me._ValDesconto_vhist_W = Nothing
            ' UsrCadVen_vhist
            Me._UsrCadVen_vhist_W = Nothing
            ' UsrStatus_vhist
            Me._UsrStatus_vhist_W = Nothing
            ' IntExt_vhist
            Me._IntExt_vhist_W = Nothing
            ' DataVen_vhist
            Me._DataVen_vhist_W = Nothing
            ' StatusVen_vhist
            Me._StatusVen_vhist_W = Nothing
            ' ValAcrescimo_vhist
            Me._ValAcrescimo_vhist_W = Nothing
            ' Adiantamento_vhist
            Me._Adiantamento_vhist_W = Nothing
            ' StatusEscritura_vhist
            Me._StatusEscritura_vhist_W = Nothing
            ' StatusCobranca_vhist
            Me._StatusCobranca_vhist_W = Nothing
            ' ValCorretagem_vhist
            Me._ValCorretagem_vhist_W = Nothing
            ' ValLiberarCorretor_vhist
            Me._ValLiberarCorretor_vhist_W = Nothing
            ' Anexos_vhist
            Me._Anexos_vhist_W = Nothing
            ' DataCessao_vhist
            Me._DataCessao_vhist_W = Nothing
            ' DataCancel_vhist
            Me._DataCancel_vhist_W = Nothing
            ' CodDvg_vhist
            Me._CodDvg_vhist_W = Nothing
            ' NumFin_vhist
            Me._NumFin_vhist_W = Nothing
            ' CobrarTaxaBol_vhist
            Me._CobrarTaxaBol_vhist_W = Nothing
            ' DataCadVen_vhist
            Me._DataCadVen_vhist_W = Nothing
            ' AlmoxCentral_vhist
            Me._AlmoxCentral_vhist_W = Nothing
            ' TipoVenda_vhist
            Me._TipoVenda_vhist_W = Nothing
            ' DiaRepasse_vhist
            Me._DiaRepasse_vhist_W = Nothing
            ' ValProvisaoCurto_vhist
            Me._ValProvisaoCurto_vhist_W = Nothing
            ' ValProvisaoLongo_vhist
            Me._ValProvisaoLongo_vhist_W = Nothing
            ' CapProvisaoCurto_vhist
            Me._CapProvisaoCurto_vhist_W = Nothing
            ' CapProvisaoLongo_vhist
            Me._CapProvisaoLongo_vhist_W = Nothing
            ' DataIniContrato_vhist
            Me._DataIniContrato_vhist_W = Nothing
            ' DataFimContrato_vhist
            Me._DataFimContrato_vhist_W = Nothing
            ' TipoFianca_vhist
            Me._TipoFianca_vhist_W = Nothing
            ' Txt1Fianca_vhist
            Me._Txt1Fianca_vhist_W = Nothing
            ' Txt2Fianca_vhist
            Me._Txt2Fianca_vhist_W = Nothing
            ' Txt3Fianca_vhist
            Me._Txt3Fianca_vhist_W = Nothing
            ' DataFianca_vhist
            Me._DataFianca_vhist_W = Nothing
            ' ValFianca_vhist
            Me._ValFianca_vhist_W = Nothing
            ' NomeSegIncendio_vhist
            Me._NomeSegIncendio_vhist_W = Nothing
            ' ApoliceSegIncendio_vhist
            Me._ApoliceSegIncendio_vhist_W = Nothing
            ' ValSegIncendio_vhist
            Me._ValSegIncendio_vhist_W = Nothing
            ' DataVencSegIncendio_vhist
            Me._DataVencSegIncendio_vhist_W = Nothing
            ' ValDescontoImposto_vhist
            Me._ValDescontoImposto_vhist_W = Nothing
            ' DataAprovacao_vhist
            Me._DataAprovacao_vhist_W = Nothing
            ' UsrAprovacao_vhist
            Me._UsrAprovacao_vhist_W = Nothing
            ' HistLanc_vhist
            Me._HistLanc_vhist_W = Nothing
            ' HistLancRec_vhist
            Me._HistLancRec_vhist_W = Nothing
            ' HistLancJurosCorrecao_vhist
            Me._HistLancJurosCorrecao_vhist_W = Nothing
            ' ZerarCorrecaoNegativa_vhist
            Me._ZerarCorrecaoNegativa_vhist_W = Nothing
            ' JuroAtrasoMensal_vhist
            Me._JuroAtrasoMensal_vhist_W = Nothing
            ' CorrecaoCrescente_vhist
            Me._CorrecaoCrescente_vhist_W = Nothing
            ' SPEDPisCofins_vhist
            Me._SPEDPisCofins_vhist_W = Nothing
            ' CorrecaoAtrasoPerson_vhist
            Me._CorrecaoAtrasoPerson_vhist_W = Nothing
            ' ContratoCEF_vhist
            Me._ContratoCEF_vhist_W = Nothing
            ' Atividade_vhist
            Me._Atividade_vhist_W = Nothing
            ' ValProvisaoCurtoBaixa_vhist
            Me._ValProvisaoCurtoBaixa_vhist_W = Nothing
            ' ValProvisaoLongoBaixa_vhist
            Me._ValProvisaoLongoBaixa_vhist_W = Nothing
            ' ValProvisaoCurtoCessao_vhist
            Me._ValProvisaoCurtoCessao_vhist_W = Nothing
            ' ValProvisaoLongoCessao_vhist
            Me._ValProvisaoLongoCessao_vhist_W = Nothing
            ' CapProvisaoCurtoBaixa_vhist
            Me._CapProvisaoCurtoBaixa_vhist_W = Nothing
            ' CapProvisaoLongoBaixa_vhist
            Me._CapProvisaoLongoBaixa_vhist_W = Nothing
            ' HistLancBaixaProvisao_vhist
            Me._HistLancBaixaProvisao_vhist_W = Nothing
            ' Validador_vhist
            Me._Validador_vhist_W = Nothing
            ' JurosAnual_vhist
            Me._JurosAnual_vhist_W = Nothing
            ' PeriodoMesJuros_vhist
            Me._PeriodoMesJuros_vhist_W = Nothing
            ' ValPrestServico_vhist
            Me._ValPrestServico_vhist_W = Nothing
            ' AnteciparCorrecaoProxPer_vhist
            Me._AnteciparCorrecaoProxPer_vhist_W = Nothing
            ' ValDescontoReneg_vhist
            Me._ValDescontoReneg_vhist_W = Nothing
            ' ValAcrescimoReneg_vhist
            Me._ValAcrescimoReneg_vhist_W = Nothing
            ' ValRenegociado_vhist
            Me._ValRenegociado_vhist_W = Nothing
            ' PendenteValidarAlcada_vhist
            Me._PendenteValidarAlcada_vhist_W = Nothing
            ' RET_vhist
            Me._RET_vhist_W = Nothing
            ' NumRet_vhist
            Me._NumRet_vhist_W = Nothing
            ' NumCsf_vhist
            Me._NumCsf_vhist_W = Nothing
            ' UtilizarDescUltimaParc_vhist
            Me._UtilizarDescUltimaParc_vhist_W = Nothing
            ' DataAssinaturaCessao_vhist
            Me._DataAssinaturaCessao_vhist_W = Nothing
            ' This call is needed on top of the Nothing assignments above. Conditions added
            ' through TearOffWhereParameter were never stored in the _W fields, so only this
            ' flush drops them from the query.
            Me._entity.Query.FlushWhereParameters()

        End Sub
    End Class

#End Region

End Class

#End Region
