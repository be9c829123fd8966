' Builds equality filters for the _VendaHist history columns. Each read-only property of
' TearOffWhereParameter creates a WhereParameter from a column-name literal, the Parameters member
' of the same name and the Equal operand. It then hands that object to the owning entity's Query
' along with the entity's current QuerySource, and returns it. Control runs from the tear-off
' through its _clause field to the WhereClause and on to _entity, so that chain must be set before
' any property is read. The entity's pending query is the only state these properties share. Each
' read adds to it, so which properties are read, and how often, decides the conditions it
' receives.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _VendaHist
    Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's"
        Partial Public Class TearOffWhereParameter

            ''' <summary>
            ''' Reading this property is not a pure lookup. Each get builds a new equality
            ''' condition and hands it to the entity's pending query. Reading it twice passes
            ''' two separate conditions, and a debugger watch or tooltip that evaluates the
            ''' property passes one as well.
            ''' </summary>
            Public ReadOnly Property ValProvisaoCurto_vhist() As WhereParameter
            Get
                ' The string literal names the column and must stay in step with the matching
                ' member of Parameters. Renaming one without the other leaves the condition
                ' and its parameter describing different columns.
                Dim where As WhereParameter = New WhereParameter("ValProvisaoCurto_vhist", Parameters.ValProvisaoCurto_vhist, WhereParameter.Operand.Equal)
                ' The condition is handed to the query before it is returned, so a caller that
                ' discards the return value still leaves it added. QuerySource is passed on
                ' every call, never cached here.
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                ' The caller receives the same instance that was just handed to the query, not
                ' one built separately.
                Return where
            End Get
            End Property

            ''' <summary>
            ''' Same pattern as ValProvisaoCurto_vhist. Each read adds one more equality
            ''' condition on this column.
            ''' </summary>
            Public ReadOnly Property ValProvisaoLongo_vhist() As WhereParameter
            Get
                ' Reading ValProvisaoCurto_vhist and then this property makes two
                ' AddWhereParemeter calls with two distinct WhereParameter objects, one for each
                ' column literal.
                Dim where As WhereParameter = New WhereParameter("ValProvisaoLongo_vhist", Parameters.ValProvisaoLongo_vhist, WhereParameter.Operand.Equal)
                ' QuerySource is read again on this call, so if the entity's QuerySource changes
                ' between two reads, the two conditions are passed with different source values.
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                ' Return runs only after AddWhereParemeter finishes. If that call throws, the
                ' caller gets the exception and no WhereParameter.
                Return where
            End Get
            End Property

            ''' <summary>
            ''' The operand is fixed at Equal, so no other comparison on this column can be
            ''' built through this property.
            ''' </summary>
            Public ReadOnly Property CapProvisaoCurto_vhist() As WhereParameter
            Get
                ' The Cap prefix names a different column from ValProvisaoCurto_vhist, so this
                ' condition constrains CapProvisaoCurto_vhist alone.
                Dim where As WhereParameter = New WhereParameter("CapProvisaoCurto_vhist", Parameters.CapProvisaoCurto_vhist, WhereParameter.Operand.Equal)
                ' If _clause, _entity or Query is Nothing, this line throws
                ' NullReferenceException. The WhereParameter built on the line above is then
                ' dropped without reaching any query.
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            ''' <summary>
            ''' Pairs with CapProvisaoCurto_vhist. Reading both gives two separate conditions, one
            ''' per column, not one test over the pair.
            ''' </summary>
            Public ReadOnly Property CapProvisaoLongo_vhist() As WhereParameter
            Get
                ' Construction comes before the add, so an exception from the Parameters member or
                ' from the WhereParameter constructor leaves the query untouched.
                Dim where As WhereParameter = New WhereParameter("CapProvisaoLongo_vhist", Parameters.CapProvisaoLongo_vhist, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            ''' <summary>
            ''' Only exact equality is built here, so a span of dates cannot be expressed
            ''' through this property. Reading it twice adds two equality conditions on the same
            ''' column rather than a range.
            ''' </summary>
            Public ReadOnly Property DataIniContrato_vhist() As WhereParameter
            Get
                ' The literal is always the first constructor argument and the operand always the
                ' third. Copying a property and changing only the two names keeps the argument
                ' order right.
                Dim where As WhereParameter = New WhereParameter("DataIniContrato_vhist", Parameters.DataIniContrato_vhist, WhereParameter.Operand.Equal)
                ' Reading DataIniContrato_vhist, DataFimContrato_vhist and then
                ' DataIniContrato_vhist again makes three AddWhereParemeter calls, two of them
                ' naming DataIniContrato_vhist.
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            ''' <summary>
            ''' Same rule as DataIniContrato_vhist: one exact-match condition per read.
            ''' </summary>
            Public ReadOnly Property DataFimContrato_vhist() As WhereParameter
            Get
                ' DataFimContrato_vhist gets its own condition. Nothing in this getter ties it to
                ' DataIniContrato_vhist or compares the two values.
                Dim where As WhereParameter = New WhereParameter("DataFimContrato_vhist", Parameters.DataFimContrato_vhist, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            ''' <summary>
            ''' TipoFianca_vhist is filtered alone. Reading it adds nothing for the Txt, Data or Val
            ''' Fianca columns that follow.
            ''' </summary>
            Public ReadOnly Property TipoFianca_vhist() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("TipoFianca_vhist", Parameters.TipoFianca_vhist, WhereParameter.Operand.Equal)
                ' The add happens inside the getter itself, so a read placed in a conditional
                ' branch adds the condition only on runs that take that branch.
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            ''' <summary>
            ''' Txt1Fianca_vhist, Txt2Fianca_vhist and Txt3Fianca_vhist each filter only their
            ''' own column. Matching a value in any of the three takes three reads, and each
            ''' read adds its own condition.
            ''' </summary>
            Public ReadOnly Property Txt1Fianca_vhist() As WhereParameter
            Get
                ' A value stored only in Txt2Fianca_vhist or Txt3Fianca_vhist does not meet this
                ' condition, which names Txt1Fianca_vhist alone.
                Dim where As WhereParameter = New WhereParameter("Txt1Fianca_vhist", Parameters.Txt1Fianca_vhist, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            ''' <summary>
            ''' Second of the three Txt Fianca columns. Its literal and its Parameters member must
            ''' both read Txt2Fianca_vhist.
            ''' </summary>
            Public ReadOnly Property Txt2Fianca_vhist() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("Txt2Fianca_vhist", Parameters.Txt2Fianca_vhist, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            ''' <summary>
            ''' A caller that wants only Txt3Fianca_vhist must not touch Txt1Fianca_vhist or
            ''' Txt2Fianca_vhist on the same tear-off, since any read adds a condition.
            ''' </summary>
            Public ReadOnly Property Txt3Fianca_vhist() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("Txt3Fianca_vhist", Parameters.Txt3Fianca_vhist, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            ''' <summary>
            ''' Exact date equality only, as with the contract dates above.
            ''' </summary>
            Public ReadOnly Property DataFianca_vhist() As WhereParameter
            Get
                ' DataFianca_vhist gets one condition per read, independent of the three Txt
                ' Fianca columns above.
                Dim where As WhereParameter = New WhereParameter("DataFianca_vhist", Parameters.DataFianca_vhist, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            ''' <summary>
            ''' ValFianca_vhist is compared with Equal. This getter applies no rounding or tolerance
            ''' before handing the condition on.
            ''' </summary>
            Public ReadOnly Property ValFianca_vhist() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("ValFianca_vhist", Parameters.ValFianca_vhist, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            ''' <summary>
            ''' Each read adds one equality condition on this column, built from the Parameters
            ''' member of the same name.
            ''' </summary>
            Public ReadOnly Property NomeSegIncendio_vhist() As WhereParameter
            Get
                ' NomeSegIncendio_vhist, ApoliceSegIncendio_vhist, ValSegIncendio_vhist and
                ' DataVencSegIncendio_vhist each have their own property, and none of them filters
                ' a sibling column.
                Dim where As WhereParameter = New WhereParameter("NomeSegIncendio_vhist", Parameters.NomeSegIncendio_vhist, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            ''' <summary>
            ''' ApoliceSegIncendio_vhist needs its own read. Reading NomeSegIncendio_vhist alone
            ''' adds no condition on this column.
            ''' </summary>
            Public ReadOnly Property ApoliceSegIncendio_vhist() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("ApoliceSegIncendio_vhist", Parameters.ApoliceSegIncendio_vhist, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            ''' <summary>
            ''' ValSegIncendio_vhist is a separate column from ValFianca_vhist, even though both
            ''' carry a Val prefix.
            ''' </summary>
            Public ReadOnly Property ValSegIncendio_vhist() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("ValSegIncendio_vhist", Parameters.ValSegIncendio_vhist, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            ''' <summary>
            ''' Exact date equality only, like the other date columns in this class.
            ''' </summary>
            Public ReadOnly Property DataVencSegIncendio_vhist() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("DataVencSegIncendio_vhist", Parameters.DataVencSegIncendio_vhist, WhereParameter.Operand.Equal)
                ' Reading this property once per loop iteration adds one condition each time. Five
                ' iterations make five AddWhereParemeter calls on DataVencSegIncendio_vhist.
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            ''' <summary>
            ''' ValDescontoImposto_vhist and ValDescontoReneg_vhist, further down, are distinct
            ''' columns with distinct properties.
            ''' </summary>
            Public ReadOnly Property ValDescontoImposto_vhist() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("ValDescontoImposto_vhist", Parameters.ValDescontoImposto_vhist, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            ''' <summary>
            ''' Each read adds one equality condition on this column, built from the Parameters
            ''' member of the same name.
            ''' </summary>
            Public ReadOnly Property DataAprovacao_vhist() As WhereParameter
            Get
                ' DataAprovacao_vhist and UsrAprovacao_vhist are filtered separately, so reading
                ' both gives two conditions.
                Dim where As WhereParameter = New WhereParameter("DataAprovacao_vhist", Parameters.DataAprovacao_vhist, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            Public ReadOnly Property UsrAprovacao_vhist() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("UsrAprovacao_vhist", Parameters.UsrAprovacao_vhist, WhereParameter.Operand.Equal)
                ' The add goes through _clause first, then _entity, so the tear-off reaches the
                ' query only via its _clause field.
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            ''' <summary>
            ''' HistLanc_vhist, HistLancRec_vhist, HistLancJurosCorrecao_vhist and
            ''' HistLancBaixaProvisao_vhist are four distinct columns. Each property touches
            ''' only the column named in its own literal.
            ''' </summary>
            Public ReadOnly Property HistLanc_vhist() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("HistLanc_vhist", Parameters.HistLanc_vhist, WhereParameter.Operand.Equal)
                ' Each of the four HistLanc properties makes exactly one add call per read, so
                ' reading all four once makes four calls.
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            Public ReadOnly Property HistLancRec_vhist() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("HistLancRec_vhist", Parameters.HistLancRec_vhist, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            Public ReadOnly Property HistLancJurosCorrecao_vhist() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("HistLancJurosCorrecao_vhist", Parameters.HistLancJurosCorrecao_vhist, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            ''' <summary>
            ''' Same side effect as every property here. Merely reading it changes the pending
            ''' query.
            ''' </summary>
            Public ReadOnly Property ZerarCorrecaoNegativa_vhist() As WhereParameter
            Get
                ' ZerarCorrecaoNegativa_vhist is matched with Equal against its Parameters member.
                ' The getter does nothing specific to the column's type.
                Dim where As WhereParameter = New WhereParameter("ZerarCorrecaoNegativa_vhist", Parameters.ZerarCorrecaoNegativa_vhist, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            ''' <summary>
            ''' JuroAtrasoMensal_vhist and JurosAnual_vhist, further down, are separate columns, and
            ''' neither property touches the other.
            ''' </summary>
            Public ReadOnly Property JuroAtrasoMensal_vhist() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("JuroAtrasoMensal_vhist", Parameters.JuroAtrasoMensal_vhist, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            ''' <summary>
            ''' CorrecaoCrescente_vhist is one of several Correcao columns. Each has its own
            ''' property and none filters another.
            ''' </summary>
            Public ReadOnly Property CorrecaoCrescente_vhist() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("CorrecaoCrescente_vhist", Parameters.CorrecaoCrescente_vhist, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            ''' <summary>
            ''' SPEDPisCofins_vhist keeps its mixed-case spelling in both the literal and the
            ''' Parameters member.
            ''' </summary>
            Public ReadOnly Property SPEDPisCofins_vhist() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("SPEDPisCofins_vhist", Parameters.SPEDPisCofins_vhist, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            ''' <summary>
            ''' Like every getter here, this one has no guard against duplicates. The condition is
            ''' added even if one for CorrecaoAtrasoPerson_vhist was already passed.
            ''' </summary>
            Public ReadOnly Property CorrecaoAtrasoPerson_vhist() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("CorrecaoAtrasoPerson_vhist", Parameters.CorrecaoAtrasoPerson_vhist, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            ''' <summary>
            ''' ContratoCEF_vhist is filtered by its own literal, and no other property here names
            ''' it.
            ''' </summary>
            Public ReadOnly Property ContratoCEF_vhist() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("ContratoCEF_vhist", Parameters.ContratoCEF_vhist, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            Public ReadOnly Property Atividade_vhist() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("Atividade_vhist", Parameters.Atividade_vhist, WhereParameter.Operand.Equal)
                ' The getter has no Try block and changes no field of the tear-off. An exception
                ' from AddWhereParemeter passes straight to the reader.
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            ''' <summary>
            ''' The Baixa and Cessao variants are separate columns from ValProvisaoCurto_vhist
            ''' and ValProvisaoLongo_vhist. Filtering on one does not constrain the others.
            ''' </summary>
            Public ReadOnly Property ValProvisaoCurtoBaixa_vhist() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("ValProvisaoCurtoBaixa_vhist", Parameters.ValProvisaoCurtoBaixa_vhist, WhereParameter.Operand.Equal)
                ' Reading ValProvisaoCurto_vhist, ValProvisaoCurtoBaixa_vhist and
                ' ValProvisaoCurtoCessao_vhist once each makes three add calls, one per column.
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            Public ReadOnly Property ValProvisaoLongoBaixa_vhist() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("ValProvisaoLongoBaixa_vhist", Parameters.ValProvisaoLongoBaixa_vhist, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            ''' <summary>
            ''' The Cessao columns follow the Baixa ones, and ValProvisaoCurtoCessao_vhist is
            ''' matched on its own literal.
            ''' </summary>
            Public ReadOnly Property ValProvisaoCurtoCessao_vhist() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("ValProvisaoCurtoCessao_vhist", Parameters.ValProvisaoCurtoCessao_vhist, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            ''' <summary>
            ''' Last of the four ValProvisao Baixa and Cessao variants. Reading all four once makes
            ''' four separate conditions.
            ''' </summary>
            Public ReadOnly Property ValProvisaoLongoCessao_vhist() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("ValProvisaoLongoCessao_vhist", Parameters.ValProvisaoLongoCessao_vhist, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            ''' <summary>
            ''' Same split as the Val variants above: the Cap...Baixa columns are distinct from
            ''' CapProvisaoCurto_vhist and CapProvisaoLongo_vhist.
            ''' </summary>
            Public ReadOnly Property CapProvisaoCurtoBaixa_vhist() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("CapProvisaoCurtoBaixa_vhist", Parameters.CapProvisaoCurtoBaixa_vhist, WhereParameter.Operand.Equal)
                ' The Cap group here has only Curto, Longo and their Baixa forms, with no Cessao
                ' variant.
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            Public ReadOnly Property CapProvisaoLongoBaixa_vhist() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("CapProvisaoLongoBaixa_vhist", Parameters.CapProvisaoLongoBaixa_vhist, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            ''' <summary>
            ''' HistLancBaixaProvisao_vhist shares the HistLanc prefix but sits after the Baixa
            ''' columns. Its place in the class does not change what it adds.
            ''' </summary>
            Public ReadOnly Property HistLancBaixaProvisao_vhist() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("HistLancBaixaProvisao_vhist", Parameters.HistLancBaixaProvisao_vhist, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            ''' <summary>
            ''' Each read adds one equality condition on this column, built from the Parameters
            ''' member of the same name.
            ''' </summary>
            Public ReadOnly Property Validador_vhist() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("Validador_vhist", Parameters.Validador_vhist, WhereParameter.Operand.Equal)
                ' Each property reaches Query through Me._clause._entity. While _clause and
                ' _entity stay the same, all of them write to the same entity's query.
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            ''' <summary>
            ''' JurosAnual_vhist and PeriodoMesJuros_vhist are separate conditions, and reading one
            ''' never implies the other.
            ''' </summary>
            Public ReadOnly Property JurosAnual_vhist() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("JurosAnual_vhist", Parameters.JurosAnual_vhist, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            Public ReadOnly Property PeriodoMesJuros_vhist() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("PeriodoMesJuros_vhist", Parameters.PeriodoMesJuros_vhist, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            ''' <summary>
            ''' ValPrestServico_vhist gets one exact-match condition per read.
            ''' </summary>
            Public ReadOnly Property ValPrestServico_vhist() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("ValPrestServico_vhist", Parameters.ValPrestServico_vhist, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            ''' <summary>
            ''' One read of AnteciparCorrecaoProxPer_vhist means one add call and one new
            ''' WhereParameter.
            ''' </summary>
            Public ReadOnly Property AnteciparCorrecaoProxPer_vhist() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("AnteciparCorrecaoProxPer_vhist", Parameters.AnteciparCorrecaoProxPer_vhist, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            ''' <summary>
            ''' Reading ValDescontoReneg_vhist, ValAcrescimoReneg_vhist and ValRenegociado_vhist in
            ''' that order makes three add calls in that order, one per column.
            ''' </summary>
            Public ReadOnly Property ValDescontoReneg_vhist() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("ValDescontoReneg_vhist", Parameters.ValDescontoReneg_vhist, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            Public ReadOnly Property ValAcrescimoReneg_vhist() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("ValAcrescimoReneg_vhist", Parameters.ValAcrescimoReneg_vhist, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            Public ReadOnly Property ValRenegociado_vhist() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("ValRenegociado_vhist", Parameters.ValRenegociado_vhist, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            Public ReadOnly Property PendenteValidarAlcada_vhist() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("PendenteValidarAlcada_vhist", Parameters.PendenteValidarAlcada_vhist, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            ''' <summary>
            ''' The literal and the Parameters member keep the name RET_vhist exactly, so both
            ''' must change together.
            ''' </summary>
            Public ReadOnly Property RET_vhist() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("RET_vhist", Parameters.RET_vhist, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            ''' <summary>
            ''' NumRet_vhist is a separate column from RET_vhist, so reading both adds two
            ''' conditions.
            ''' </summary>
            Public ReadOnly Property NumRet_vhist() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("NumRet_vhist", Parameters.NumRet_vhist, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            ''' <summary>
            ''' NumCsf_vhist is matched only by its own literal.
            ''' </summary>
            Public ReadOnly Property NumCsf_vhist() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("NumCsf_vhist", Parameters.NumCsf_vhist, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            ''' <summary>
            ''' UtilizarDescUltimaParc_vhist gets one exact-match condition per read, like every
            ''' column above.
            ''' </summary>
            Public ReadOnly Property UtilizarDescUltimaParc_vhist() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("UtilizarDescUltimaParc_vhist", Parameters.UtilizarDescUltimaParc_vhist, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
            End Property

            ''' <summary>
            ''' Last column in the list. Any column added later needs its own property with a
            ''' matching literal and Parameters member, following this same build, add and
            ''' return order.
            ''' </summary>
            Public ReadOnly Property DataAssinaturaCessao_vhist() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("DataAssinaturaCessao_vhist", Parameters.DataAssinaturaCessao_vhist, WhereParameter.Operand.Equal)
                ' Query and QuerySource are both read through the same Me._clause._entity chain in
                ' this one statement. The condition and the source therefore come from one entity
                ' reference.
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                ' This getter stores the returned object in no field of the tear-off.
                Return where
            End Get
            End Property

        End Class

#End Region

    End Class

#End Region


End Class
