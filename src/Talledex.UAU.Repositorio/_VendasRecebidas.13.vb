' Builds equality conditions on the columns of the _VendasRecebidas query, one column per
' read-only property of the nested TearOffWhereParameter class. Every getter runs the same three
' steps: it constructs a WhereParameter from a column-name literal, the Parameters member of the
' same spelling and the Equal operand, hands it to the entity's Query through AddWhereParemeter
' along with the entity's QuerySource, and returns it. Control reaches that query through the
' tear-off's _clause and then the clause's _entity, so the entity a clause belongs to decides
' which query receives its conditions. The match value is supplied afterwards on the returned
' object.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _VendasRecebidas
    Inherits SqlClientEntity

    Partial Public Class WhereClause

        Partial Public Class TearOffWhereParameter

            ''' <summary>
            ''' Every read appends a new condition; nothing is reused. Reading
            ''' PlanoIndexador_VRec twice leaves the query with two equality conditions on
            ''' PlanoIndexador_VRec, and the caller holds only the second unless the first was
            ''' kept. When a parameter is needed more than once, store it in a local. A debugger
            ''' watch or data tip that evaluates this property also appends a condition.
            ''' </summary>
            Public ReadOnly Property PlanoIndexador_VRec() As WhereParameter
                Get
                    ' The string literal names the column and is paired with the Parameters
                    ' member of the same spelling. Both must change together, or the condition
                    ' names one column while carrying another column's parameter. The operand
                    ' is fixed at Equal in every property here, so this class only expresses
                    ' equality matches.
                    Dim where As WhereParameter = New WhereParameter("PlanoIndexador_VRec", Parameters.PlanoIndexador_VRec, WhereParameter.Operand.Equal)
                    ' The condition is registered before the caller has set any value on it. A
                    ' read that is never followed by setting a value still leaves that
                    ' condition on the query. QuerySource is taken from the entity at the
                    ' moment of the read and passed along with the condition.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The getter sets no value itself. The caller sets the value to match on
                    ' the returned parameter, after the condition has already been appended by
                    ' the line above.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Conditions reach AddWhereParemeter in the order the properties are read. Reading
            ''' JurContrato_VRec, then Adiantamento_VRec, then JurContrato_VRec again makes three
            ''' calls. Two of them are for JurContrato_VRec, with the Adiantamento_VRec call between
            ''' them, so the query ends up holding two separate JurContrato_VRec conditions.
            ''' </summary>
            Public ReadOnly Property JurContrato_VRec() As WhereParameter
                Get
                    ' A new WhereParameter is constructed on every read, so two reads of
                    ' JurContrato_VRec produce two separate objects. A value supplied on one of
                    ' them is not seen by the other, and each object has already been registered
                    ' as its own condition.
                    Dim where As WhereParameter = New WhereParameter("JurContrato_VRec", Parameters.JurContrato_VRec, WhereParameter.Operand.Equal)
                    ' Me._clause._entity is walked afresh on each read. If _clause or its _entity
                    ' is Nothing, this line throws NullReferenceException after the WhereParameter
                    ' above has been built, the getter never returns, and no condition is added.
                    ' If a clause's _entity were replaced between two reads, the second condition
                    ' would go to the new entity's query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' where is the same variable that was passed to AddWhereParemeter one line
                    ' earlier; the getter creates no second object for the return.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Adiantamento_VRec follows the same build, register, return pattern as its
            ''' neighbours. A new column is added by copying one whole property and changing its
            ''' name, its literal and its Parameters member together. Nothing in the code ties the
            ''' property name to the other two, so a copy whose name was changed but whose literal
            ''' was not would filter on the old column.
            ''' </summary>
            Public ReadOnly Property Adiantamento_VRec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Adiantamento_VRec", Parameters.Adiantamento_VRec, WhereParameter.Operand.Equal)
                    ' Any value AddWhereParemeter returns is discarded, so the getter cannot see
                    ' whether the query accepted the condition. It returns where whenever this
                    ' call completes. If the call throws, the exception passes to the caller and
                    ' no WhereParameter is handed back, even though one was built.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' StatusEscritura_VRec and StatusCobranca_VRec are separate columns. Filtering on both
            ''' takes one read of each and leaves two conditions on the query. Reading one of them
            ''' adds nothing on the other.
            ''' </summary>
            Public ReadOnly Property StatusEscritura_VRec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("StatusEscritura_VRec", Parameters.StatusEscritura_VRec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The property declares only a Get, so assigning a value to it directly is a compile
            ''' error. The value to match can only be supplied through the object the getter
            ''' returns.
            ''' </summary>
            Public ReadOnly Property StatusCobranca_VRec() As WhereParameter
                Get
                    ' Visual Basic resolves Parameters.StatusCobranca_VRec without regard to case,
                    ' so this line compiles whatever suffix casing that member is declared with.
                    ' Only the string literal fixes the exact column spelling that reaches the
                    ' WhereParameter.
                    Dim where As WhereParameter = New WhereParameter("StatusCobranca_VRec", Parameters.StatusCobranca_VRec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' VlrCorretagem_VRec and VlrLiberarCorretor_VRec share the Vlr prefix but are two
            ''' separate columns. A read of one gives no condition on the other.
            ''' </summary>
            Public ReadOnly Property VlrCorretagem_VRec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("VlrCorretagem_VRec", Parameters.VlrCorretagem_VRec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property VlrLiberarCorretor_VRec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("VlrLiberarCorretor_VRec", Parameters.VlrLiberarCorretor_VRec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading this property inside a loop appends one condition per pass. Three passes
            ''' leave three ReajusteAnual_VRec conditions on the query, even when the same value is
            ''' supplied on each returned object, because no getter here looks for an earlier
            ''' condition on the same column.
            ''' </summary>
            Public ReadOnly Property ReajusteAnual_VRec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ReajusteAnual_VRec", Parameters.ReajusteAnual_VRec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property GerarResiduo_VRec() As WhereParameter
                Get
                    ' GerarResiduo_VRec and DataBaseResiduo_Vrec share the Residuo stem but are
                    ' distinct columns with distinct literals. Each needs its own read to be
                    ' filtered.
                    Dim where As WhereParameter = New WhereParameter("GerarResiduo_VRec", Parameters.GerarResiduo_VRec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CarenciaAtraso_VRec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CarenciaAtraso_VRec", Parameters.CarenciaAtraso_VRec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property RetroagirIdx_VRec() As WhereParameter
                Get
                    ' The tear-off keeps no list of its own. The condition is passed straight on
                    ' to the entity's Query, so nothing in this object records which properties
                    ' have already been read or how many times. Any count of conditions has to be
                    ' taken from the query, not from the tear-off.
                    Dim where As WhereParameter = New WhereParameter("RetroagirIdx_VRec", Parameters.RetroagirIdx_VRec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Suffix casing varies across this class (_VRec, _Vrec, _vrec), and each literal
            ''' keeps the exact casing its property uses. Visual Basic identifiers ignore case,
            ''' so two properties whose names differ only in suffix casing cannot both exist
            ''' here. The literal, however, is passed on exactly as written.
            ''' </summary>
            Public ReadOnly Property DataBaseResiduo_Vrec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataBaseResiduo_Vrec", Parameters.DataBaseResiduo_Vrec, WhereParameter.Operand.Equal)
                    ' QuerySource and Query are both read from the same _entity in this one
                    ' statement. The source that travels with a condition and the query that
                    ' receives it therefore come from one object.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CorrecaoAtr_VRec and CorrecaoProRata_VRec are two separate columns despite the
            ''' shared Correcao prefix. A condition on one places no constraint on the other.
            ''' </summary>
            Public ReadOnly Property CorrecaoAtr_VRec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CorrecaoAtr_VRec", Parameters.CorrecaoAtr_VRec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CorrecaoProRata_VRec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CorrecaoProRata_VRec", Parameters.CorrecaoProRata_VRec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_Vrec() As WhereParameter
                Get
                    ' The getter runs in full on every evaluation. Code that reads Anexos_Vrec
                    ' only to inspect or log the returned WhereParameter therefore also adds an
                    ' Anexos_Vrec condition to the query.
                    Dim where As WhereParameter = New WhereParameter("Anexos_Vrec", Parameters.Anexos_Vrec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataCessao_Vrec, DataCancel_Vrec and DataCad_Vrec are three different columns.
            ''' Filtering on all three takes three reads and appends three conditions, one per read.
            ''' </summary>
            Public ReadOnly Property DataCessao_Vrec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataCessao_Vrec", Parameters.DataCessao_Vrec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCancel_Vrec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataCancel_Vrec", Parameters.DataCancel_Vrec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodDvg_Vrec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodDvg_Vrec", Parameters.CodDvg_Vrec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumFin_Vrec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumFin_Vrec", Parameters.NumFin_Vrec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' No getter here depends on an earlier read, so the properties may be read in any
            ''' order. Changing that order changes only the order in which conditions are handed to
            ''' the query, not which conditions it receives.
            ''' </summary>
            Public ReadOnly Property AniversarioContr_Vrec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("AniversarioContr_Vrec", Parameters.AniversarioContr_Vrec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CobrarTaxaBol_Vrec and CobrarJurosRecPosChave_Vrec share the Cobrar prefix but are
            ''' separate columns. Each read appends a condition on its own column only.
            ''' </summary>
            Public ReadOnly Property CobrarTaxaBol_Vrec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CobrarTaxaBol_Vrec", Parameters.CobrarTaxaBol_Vrec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_Vrec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataCad_Vrec", Parameters.DataCad_Vrec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AlmoxCentral_Vrec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("AlmoxCentral_Vrec", Parameters.AlmoxCentral_Vrec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraFiscal_Vrec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ObraFiscal_Vrec", Parameters.ObraFiscal_Vrec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' TipoVenda_VRec and TipoFianca_vrec share the Tipo prefix but are separate columns,
            ''' and their literals also differ in suffix casing. Each literal is handed to the query
            ''' exactly as written.
            ''' </summary>
            Public ReadOnly Property TipoVenda_VRec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipoVenda_VRec", Parameters.TipoVenda_VRec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DiaRepasse_VRec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DiaRepasse_VRec", Parameters.DiaRepasse_VRec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValProvisaoCurto_Vrec, ValProvisaoLongo_VRec, CapProvisaoCurto_Vrec and
            ''' CapProvisaoLongo_Vrec each produce their own condition. Filtering on the Curto and
            ''' Longo values of both Val and Cap takes four reads and appends four conditions.
            ''' </summary>
            Public ReadOnly Property ValProvisaoCurto_Vrec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValProvisaoCurto_Vrec", Parameters.ValProvisaoCurto_Vrec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The literal here ends in _VRec while the neighbouring CapProvisaoLongo_Vrec ends
            ''' in _Vrec. When a property is copied as a template, its literal has to be
            ''' corrected to the exact column spelling rather than left as copied.
            ''' </summary>
            Public ReadOnly Property ValProvisaoLongo_VRec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValProvisaoLongo_VRec", Parameters.ValProvisaoLongo_VRec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapProvisaoCurto_Vrec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CapProvisaoCurto_Vrec", Parameters.CapProvisaoCurto_Vrec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapProvisaoLongo_Vrec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CapProvisaoLongo_Vrec", Parameters.CapProvisaoLongo_Vrec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This is a separate column from CarenciaAtraso_VRec despite the shared prefix.
            ''' Reading one property appends no condition on the other, so filtering on both
            ''' needs two reads.
            ''' </summary>
            Public ReadOnly Property CarenciaAtrasoCorrecao_Vrec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CarenciaAtrasoCorrecao_Vrec", Parameters.CarenciaAtrasoCorrecao_Vrec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AntecipaCorrecao_Vrec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("AntecipaCorrecao_Vrec", Parameters.AntecipaCorrecao_Vrec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CobrarJurosRecPosChave_Vrec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CobrarJurosRecPosChave_Vrec", Parameters.CobrarJurosRecPosChave_Vrec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataIniContrato_Vrec and DataFimContrato_Vrec both use Equal. Reading the two gives
            ''' two exact-match conditions, one on each column, and not a range bounded by the two
            ''' values.
            ''' </summary>
            Public ReadOnly Property DataIniContrato_Vrec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataIniContrato_Vrec", Parameters.DataIniContrato_Vrec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataFimContrato_Vrec() As WhereParameter
                Get
                    ' If DataIniContrato_Vrec and DataFimContrato_Vrec are both read but only one
                    ' returned object is given a value, the other condition still sits on the
                    ' query with no value set on it.
                    Dim where As WhereParameter = New WhereParameter("DataFimContrato_Vrec", Parameters.DataFimContrato_Vrec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Renaming this property to another casing changes nothing for Visual Basic
            ''' callers, because they resolve names without regard to case. Changing the casing
            ''' of the literal does change the name handed to the query, so the two are not
            ''' interchangeable edits.
            ''' </summary>
            Public ReadOnly Property TipoFianca_vrec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipoFianca_vrec", Parameters.TipoFianca_vrec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Txt1Fianca_vrec, Txt2Fianca_vrec and Txt3Fianca_vrec differ only by their digit.
            ''' When one of them is edited, the digit in the literal and in the Parameters member
            ''' must stay the same, or a condition named for one of these columns carries another
            ''' one's parameter.
            ''' </summary>
            Public ReadOnly Property Txt1Fianca_vrec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Txt1Fianca_vrec", Parameters.Txt1Fianca_vrec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Txt2Fianca_vrec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Txt2Fianca_vrec", Parameters.Txt2Fianca_vrec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Txt3Fianca_vrec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Txt3Fianca_vrec", Parameters.Txt3Fianca_vrec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataFianca_vrec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataFianca_vrec", Parameters.DataFianca_vrec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' TipoFianca_vrec, the three Txt properties, DataFianca_vrec and ValFianca_vrec are
            ''' six separate columns. Filtering on all six appends six conditions, one per read.
            ''' </summary>
            Public ReadOnly Property ValFianca_vrec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValFianca_vrec", Parameters.ValFianca_vrec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NomeSegIncendio_vrec, ApoliceSegIncendio_vrec, ValSegIncendio_vrec and
            ''' DataVencSegIncendio_vrec are four separate columns. Each read appends a condition on
            ''' its own column only.
            ''' </summary>
            Public ReadOnly Property NomeSegIncendio_vrec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NomeSegIncendio_vrec", Parameters.NomeSegIncendio_vrec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ApoliceSegIncendio_vrec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ApoliceSegIncendio_vrec", Parameters.ApoliceSegIncendio_vrec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValSegIncendio_vrec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValSegIncendio_vrec", Parameters.ValSegIncendio_vrec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataVencSegIncendio_vrec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataVencSegIncendio_vrec", Parameters.DataVencSegIncendio_vrec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MultaFracionada_Vrec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("MultaFracionada_Vrec", Parameters.MultaFracionada_Vrec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' AntecipaJurosLinear_vrec is a separate column from AntecipaCorrecao_Vrec. A
            ''' condition on one leaves the other unconstrained.
            ''' </summary>
            Public ReadOnly Property AntecipaJurosLinear_vrec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("AntecipaJurosLinear_vrec", Parameters.AntecipaJurosLinear_vrec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValDescontoImposto_vrec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValDescontoImposto_vrec", Parameters.ValDescontoImposto_vrec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PeriodoMesReajuste_vrec() As WhereParameter
                Get
                    ' PeriodoMesReajuste_vrec and ReajusteAnual_VRec are distinct columns. Reading
                    ' one adds no condition on the other, and filtering on both takes two reads.
                    Dim where As WhereParameter = New WhereParameter("PeriodoMesReajuste_vrec", Parameters.PeriodoMesReajuste_vrec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This matches only the HistLanc_vrec column. HistLancRec_vrec and
            ''' HistLancJurosCorrecao_vrec each need their own read to be filtered.
            ''' </summary>
            Public ReadOnly Property HistLanc_vrec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("HistLanc_vrec", Parameters.HistLanc_vrec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property HistLancRec_vrec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("HistLancRec_vrec", Parameters.HistLancRec_vrec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property HistLancJurosCorrecao_vrec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("HistLancJurosCorrecao_vrec", Parameters.HistLancJurosCorrecao_vrec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ZerarCorrecaoNegativa_vrec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ZerarCorrecaoNegativa_vrec", Parameters.ZerarCorrecaoNegativa_vrec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property JuroAtrasoMensal_vrec() As WhereParameter
                Get
                    ' JuroAtrasoMensal_vrec and JurContrato_VRec are separate columns with
                    ' different stems and different suffix casing. Each needs its own read.
                    Dim where As WhereParameter = New WhereParameter("JuroAtrasoMensal_vrec", Parameters.JuroAtrasoMensal_vrec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CorrecaoCrescente_VRec() As WhereParameter
                Get
                    ' CorrecaoCrescente_VRec is a fourth Correcao column alongside
                    ' CorrecaoAtr_VRec, CorrecaoProRata_VRec and CorrecaoAtrasoPerson_vrec.
                    ' Filtering on all four takes four reads and appends four conditions.
                    Dim where As WhereParameter = New WhereParameter("CorrecaoCrescente_VRec", Parameters.CorrecaoCrescente_VRec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SPEDPisCofins_vrec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("SPEDPisCofins_vrec", Parameters.SPEDPisCofins_vrec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CorrecaoAtrasoPerson_vrec() As WhereParameter
                Get
                    ' CorrecaoAtrasoPerson_vrec is its own column and not a longer spelling of
                    ' CorrecaoAtr_VRec. Filtering on both takes two reads and appends two
                    ' conditions.
                    Dim where As WhereParameter = New WhereParameter("CorrecaoAtrasoPerson_vrec", Parameters.CorrecaoAtrasoPerson_vrec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContratoCEF_vrec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ContratoCEF_vrec", Parameters.ContratoCEF_vrec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Atividade_vrec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Atividade_vrec", Parameters.Atividade_vrec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValProvisaoCurto_Vrec, ValProvisaoCurtoBaixa_vrec and
            ''' ValProvisaoCurtoCessao_vrec are three distinct columns. Reading all three
            ''' appends three separate conditions.
            ''' </summary>
            Public ReadOnly Property ValProvisaoCurtoBaixa_vrec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValProvisaoCurtoBaixa_vrec", Parameters.ValProvisaoCurtoBaixa_vrec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValProvisaoLongoBaixa_vrec is distinct from ValProvisaoLongo_VRec. Filtering on the
            ''' two takes two reads, and the second literal differs from the first both in its Baixa
            ''' part and in its suffix casing.
            ''' </summary>
            Public ReadOnly Property ValProvisaoLongoBaixa_vrec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValProvisaoLongoBaixa_vrec", Parameters.ValProvisaoLongoBaixa_vrec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValProvisaoCurtoCessao_vrec() As WhereParameter
                Get
                    ' Reading the three Baixa and Cessao properties together with
                    ' ValProvisaoCurto_Vrec and ValProvisaoLongo_VRec appends five conditions in
                    ' reading order, one for each of the five columns.
                    Dim where As WhereParameter = New WhereParameter("ValProvisaoCurtoCessao_vrec", Parameters.ValProvisaoCurtoCessao_vrec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

        End Class

    End Class

End Class
