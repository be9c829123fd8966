' Builds equality filters for the _Vendas entity's query, with one read-only property per column,
' all in the nested TearOffWhereParameter class that is reached through WhereClause. Each getter
' creates a WhereParameter from a column-name literal, the matching Parameters member and
' Operand.Equal. It then passes that object to the entity's Query through AddWhereParemeter,
' together with the entity's current QuerySource, and returns it. The only shared state is that
' Query object, reached through the tear-off's _clause field and that clause's _entity field.
' Conditions reach the query in the order the properties are read, so the caller's sequence of
' reads decides their order.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Exceptions

Partial Public MustInherit Class _Vendas
	Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's"
		Partial Class TearOffWhereParameter

	
			''' <summary>
			''' Every property here is a getter with a side effect: each read builds a new equality
			''' condition for one column and appends it to the owning entity's query before
			''' returning. Reading the same property twice appends two separate conditions on that
			''' column, because nothing here looks for an existing condition or merges duplicates. A
			''' debugger watch or tooltip that evaluates one of these properties also adds a
			''' condition to the query.
			''' </summary>
			Public ReadOnly Property StatusCobranca_Ven() As WhereParameter
				Get
					' A new WhereParameter is built on every read, so two reads never hand back
					' the same object. The string literal and the Parameters member must name the
					' same column. The literal is passed exactly as written, so editing one
					' without the other pairs a column name with another column's parameter.
					' Operand.Equal is fixed here for every property in this class.
					Dim where As WhereParameter = New WhereParameter("StatusCobranca_Ven", Parameters.StatusCobranca_Ven, WhereParameter.Operand.Equal)
					' The condition is added now, at the moment of the read, not later when the
					' query runs. It goes to the entity's shared Query object along with the
					' entity's QuerySource. Conditions from all properties pile up in that one
					' query, and this class never removes them.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' The condition is already in the query before this returns. Discarding the
					' result still leaves an equality test on this column.
					Return where
				End Get
			End Property
	
			''' <summary>
			''' This and every following property repeat the same three steps for their own column.
			''' A change to how one condition is built has to be made in each of them, or columns
			''' will filter differently.
			''' </summary>
			Public ReadOnly Property VlrCorretagem_Ven() As WhereParameter
				Get
					' Parameters.VlrCorretagem_Ven is read at the moment of the call and is not
					' stored in the tear-off, so each read takes whatever that member holds then.
					' The constructor runs before the query is touched, so if it throws, no
					' condition is added.
					Dim where As WhereParameter = New WhereParameter("VlrCorretagem_Ven", Parameters.VlrCorretagem_Ven, WhereParameter.Operand.Equal)
					' QuerySource is read again on each call and is not captured when the tear-off
					' is made. If the entity's QuerySource changes between two reads, the two
					' conditions are added with different sources.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' The caller gets the same reference that was just passed to
					' AddWhereParemeter, not a second object built for the return.
					Return where
				End Get
			End Property
	
			''' <summary>
			''' Code that walks these properties by reflection and reads each one adds one condition
			''' per column it touches, because every getter in this class has the same side effect.
			''' </summary>
			Public ReadOnly Property VlrLiberarCorretor_Ven() As WhereParameter
				Get
					' If _clause, its _entity or that entity's Query is Nothing, the next line
					' throws a NullReferenceException. This WhereParameter has already been built
					' by then, but nothing has been added.
					Dim where As WhereParameter = New WhereParameter("VlrLiberarCorretor_Ven", Parameters.VlrLiberarCorretor_Ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' The property is ReadOnly, so a caller cannot assign a WhereParameter back
					' through it. The only way in is the read, and the read adds a condition.
					Return where
				End Get
			End Property
	
			''' <summary>
			''' The property name, the literal and the Parameters member all read ReajusteAnual_Ven.
			''' A rename has to change all three here together.
			''' </summary>
			Public ReadOnly Property ReajusteAnual_Ven() As WhereParameter
				Get
					' Operand.Equal is the only comparison these getters produce. A caller who
					' needs another operand on this column cannot get one from this property.
					Dim where As WhereParameter = New WhereParameter("ReajusteAnual_Ven", Parameters.ReajusteAnual_Ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' Reading GerarResiduo_Ven and then ReajusteAnual_Ven hands the query two conditions
			''' in that order. Swapping the reads swaps their order.
			''' </summary>
			Public ReadOnly Property GerarResiduo_Ven() As WhereParameter
				Get
					' Nothing here checks whether a condition on GerarResiduo_Ven is already in
					' the query before building this one.
					Dim where As WhereParameter = New WhereParameter("GerarResiduo_Ven", Parameters.GerarResiduo_Ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' CarenciaAtraso_Ven and the later CarenciaAtrasoCorrecao_ven are different columns
			''' with different literals and Parameters members. Reading one adds no condition on the
			''' other.
			''' </summary>
			Public ReadOnly Property CarenciaAtraso_Ven() As WhereParameter
				Get
					' The literal keeps the upper-case "_Ven" suffix, as do its property and
					' Parameters member.
					Dim where As WhereParameter = New WhereParameter("CarenciaAtraso_Ven", Parameters.CarenciaAtraso_Ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' Each property is independent of every other. This one does not read or depend on any
			''' earlier property's result.
			''' </summary>
			Public ReadOnly Property RetroagirIdx_Ven() As WhereParameter
				Get
					' How this condition is combined with the others is left to the Query object.
					' Only the append happens here.
					Dim where As WhereParameter = New WhereParameter("RetroagirIdx_Ven", Parameters.RetroagirIdx_Ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' DataBaseResiduo_Ven is filtered by equality like every other column, so a date
			''' column here matches only one exact value, not a range.
			''' </summary>
			Public ReadOnly Property DataBaseResiduo_Ven() As WhereParameter
				Get
					' The literal has to match the Parameters member character for character,
					' including the capital B in DataBase.
					Dim where As WhereParameter = New WhereParameter("DataBaseResiduo_Ven", Parameters.DataBaseResiduo_Ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' CorrecaoAtr_Ven, CorrecaoProRata_Ven, CorrecaoCrescente_ven and
			''' CorrecaoAtrasoPerson_ven each add a condition on their own column only.
			''' </summary>
			Public ReadOnly Property CorrecaoAtr_Ven() As WhereParameter
				Get
					' Building the WhereParameter first and adding it second means a failure
					' inside the constructor leaves the query as it was.
					Dim where As WhereParameter = New WhereParameter("CorrecaoAtr_Ven", Parameters.CorrecaoAtr_Ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' A second read of CorrecaoProRata_Ven in the same query adds a second equality test
			''' on this column, on top of the first.
			''' </summary>
			Public ReadOnly Property CorrecaoProRata_Ven() As WhereParameter
				Get
					' The same three statements as every neighbouring property, differing only in
					' the column literal and the Parameters member.
					Dim where As WhereParameter = New WhereParameter("CorrecaoProRata_Ven", Parameters.CorrecaoProRata_Ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' Anexos_ven is the first property in this class with the lower-case suffix. The
			''' properties that follow mix both spellings.
			''' </summary>
			Public ReadOnly Property Anexos_ven() As WhereParameter
				Get
					' This literal ends in lower-case "_ven", while the earlier ones end in
					' "_Ven". It matches the property and the Parameters member exactly, so keep
					' all three spellings in step when renaming.
					Dim where As WhereParameter = New WhereParameter("Anexos_ven", Parameters.Anexos_ven, WhereParameter.Operand.Equal)
					' The query receives the entity's QuerySource alongside the condition on every
					' read, including for this lower-case column.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' DataCessao_Ven and the later ValProvisaoCurtoCessao_ven and
			''' ValProvisaoLongoCessao_ven are separate columns. Filtering on one adds nothing on
			''' the others.
			''' </summary>
			Public ReadOnly Property DataCessao_Ven() As WhereParameter
				Get
					' The literal goes back to the upper-case "_Ven" suffix after Anexos_ven. Copy
					' the exact spelling from the property when editing.
					Dim where As WhereParameter = New WhereParameter("DataCessao_Ven", Parameters.DataCessao_Ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' Reading DataCancel_Ven and DataCad_Ven adds two equality conditions, one per column,
			''' in the order they are read.
			''' </summary>
			Public ReadOnly Property DataCancel_Ven() As WhereParameter
				Get
					' Each read allocates a new WhereParameter and appends it. Nothing is pooled
					' or reused between reads.
					Dim where As WhereParameter = New WhereParameter("DataCancel_Ven", Parameters.DataCancel_Ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' CodDvg_Ven keeps its spelling as written in the name, the literal and the Parameters
			''' member.
			''' </summary>
			Public ReadOnly Property CodDvg_Ven() As WhereParameter
				Get
					' The constructor receives three arguments in a fixed order: the column
					' literal, the parameter and the operand. Reordering them in one property
					' would make it differ from all the others.
					Dim where As WhereParameter = New WhereParameter("CodDvg_Ven", Parameters.CodDvg_Ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' NumFin_Ven follows the same pattern. Its condition is in the query once the getter
			''' returns.
			''' </summary>
			Public ReadOnly Property NumFin_Ven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumFin_Ven", Parameters.NumFin_Ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' AniversarioContr_Ven is tested for equality, so it matches one exact stored value.
			''' </summary>
			Public ReadOnly Property AniversarioContr_Ven() As WhereParameter
				Get
					' The column literal and Parameters.AniversarioContr_Ven must stay paired. The
					' query gets both through this one WhereParameter.
					Dim where As WhereParameter = New WhereParameter("AniversarioContr_Ven", Parameters.AniversarioContr_Ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' CobrarTaxaBol_Ven is a separate column from CobrarJurosRecPosChave_ven. A condition
			''' on one does not constrain the other.
			''' </summary>
			Public ReadOnly Property CobrarTaxaBol_Ven() As WhereParameter
				Get
					' The operand, the column and the parameter are all fixed at construction. The
					' getter itself takes no input to vary them.
					Dim where As WhereParameter = New WhereParameter("CobrarTaxaBol_Ven", Parameters.CobrarTaxaBol_Ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' For example, reading DataCad_Ven twice and then TipoVenda_Ven puts three conditions
			''' in the query in that order: DataCad_Ven, DataCad_Ven, TipoVenda_Ven.
			''' </summary>
			Public ReadOnly Property DataCad_Ven() As WhereParameter
				Get
					' QuerySource is read again here, so a change to it between the two
					' DataCad_Ven reads in that example gives the two conditions different
					' sources.
					Dim where As WhereParameter = New WhereParameter("DataCad_Ven", Parameters.DataCad_Ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' AlmoxCentral_Ven and ObraFiscal_Ven are neighbouring but independent columns. Each
			''' read adds exactly one condition.
			''' </summary>
			Public ReadOnly Property AlmoxCentral_Ven() As WhereParameter
				Get
					' The Query object is reached through two fields on every read, first _clause
					' and then _clause._entity. Both must be set before any property here is used.
					Dim where As WhereParameter = New WhereParameter("AlmoxCentral_Ven", Parameters.AlmoxCentral_Ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' ObraFiscal_Ven adds its condition immediately, like the rest, whether or not the
			''' caller keeps the returned object.
			''' </summary>
			Public ReadOnly Property ObraFiscal_Ven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ObraFiscal_Ven", Parameters.ObraFiscal_Ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' TipoVenda_Ven is filtered by equality. Matching any of several values would need
			''' more than one condition, and the query decides how those conditions combine.
			''' </summary>
			Public ReadOnly Property TipoVenda_Ven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TipoVenda_Ven", Parameters.TipoVenda_Ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' DiaRepasse_Ven keeps the upper-case suffix in all three places.
			''' </summary>
			Public ReadOnly Property DiaRepasse_Ven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DiaRepasse_Ven", Parameters.DiaRepasse_Ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' ValProvisaoCurto_Ven and CapProvisaoCurto_Ven are different columns, each with its
			''' own literal and Parameters member.
			''' </summary>
			Public ReadOnly Property ValProvisaoCurto_Ven() As WhereParameter
				Get
					' An equality test on this value column matches only rows whose stored value
					' is exactly the parameter's value.
					Dim where As WhereParameter = New WhereParameter("ValProvisaoCurto_Ven", Parameters.ValProvisaoCurto_Ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' ValProvisaoLongo_Ven pairs with ValProvisaoCurto_Ven only in name. This getter adds
			''' a condition on this column alone.
			''' </summary>
			Public ReadOnly Property ValProvisaoLongo_Ven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValProvisaoLongo_Ven", Parameters.ValProvisaoLongo_Ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' CapProvisaoCurto_Ven is independent of the later CapProvisaoCurtoBaixa_ven, which
			''' has its own property.
			''' </summary>
			Public ReadOnly Property CapProvisaoCurto_Ven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapProvisaoCurto_Ven", Parameters.CapProvisaoCurto_Ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' CapProvisaoLongo_Ven is the last upper-case "_Ven" property before the run of
			''' lower-case names.
			''' </summary>
			Public ReadOnly Property CapProvisaoLongo_Ven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapProvisaoLongo_Ven", Parameters.CapProvisaoLongo_Ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' From here on most literals use the lower-case "_ven" suffix. Each one is still
			''' copied exactly from its property name, not normalised.
			''' </summary>
			Public ReadOnly Property CarenciaAtrasoCorrecao_ven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CarenciaAtrasoCorrecao_ven", Parameters.CarenciaAtrasoCorrecao_ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' AntecipaCorrecao_ven and AntecipaJurosLinear_ven are separate columns with separate
			''' conditions.
			''' </summary>
			Public ReadOnly Property AntecipaCorrecao_ven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("AntecipaCorrecao_ven", Parameters.AntecipaCorrecao_ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' CobrarJurosRecPosChave_ven follows the lower-case spelling in its literal and its
			''' Parameters member.
			''' </summary>
			Public ReadOnly Property CobrarJurosRecPosChave_ven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CobrarJurosRecPosChave_ven", Parameters.CobrarJurosRecPosChave_ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' DataIniContrato_Ven and DataFimContrato_Ven break the lower-case run with "_Ven".
			''' Their literals match that spelling.
			''' </summary>
			Public ReadOnly Property DataIniContrato_Ven() As WhereParameter
				Get
					' Reading both contract-date properties gives two equality tests, one per
					' column, not a between-range on the dates.
					Dim where As WhereParameter = New WhereParameter("DataIniContrato_Ven", Parameters.DataIniContrato_Ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' The end date is tested on its own column. A row matches only if its stored end date
			''' equals the parameter exactly.
			''' </summary>
			Public ReadOnly Property DataFimContrato_Ven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataFimContrato_Ven", Parameters.DataFimContrato_Ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' TipoFianca_ven starts a group of properties whose names contain Fianca, each mapped
			''' to its own column.
			''' </summary>
			Public ReadOnly Property TipoFianca_ven() As WhereParameter
				Get
					' The column literal is "TipoFianca_ven", with the lower-case suffix matching
					' the property name.
					Dim where As WhereParameter = New WhereParameter("TipoFianca_ven", Parameters.TipoFianca_ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' The three Txt*Fianca_ven properties are separate columns. Reading all three adds
			''' three independent equality conditions, not one combined text match.
			''' </summary>
			Public ReadOnly Property Txt1Fianca_ven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Txt1Fianca_ven", Parameters.Txt1Fianca_ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' Txt2Fianca_ven differs from Txt1Fianca_ven only in the digit, and the literal must
			''' carry the same digit.
			''' </summary>
			Public ReadOnly Property Txt2Fianca_ven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Txt2Fianca_ven", Parameters.Txt2Fianca_ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' Txt3Fianca_ven closes the three text columns. Getting a digit wrong in either the
			''' literal or the member would pair mismatched names.
			''' </summary>
			Public ReadOnly Property Txt3Fianca_ven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Txt3Fianca_ven", Parameters.Txt3Fianca_ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' DataFianca_ven is a date column tested for equality, like every other date here.
			''' </summary>
			Public ReadOnly Property DataFianca_ven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataFianca_ven", Parameters.DataFianca_ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' ValFianca_ven and ValSegIncendio_ven are unrelated value columns. Each property
			''' filters only its own.
			''' </summary>
			Public ReadOnly Property ValFianca_ven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValFianca_ven", Parameters.ValFianca_ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' NomeSegIncendio_ven starts a group of four properties whose names contain
			''' SegIncendio, each adding a condition on its own column.
			''' </summary>
			Public ReadOnly Property NomeSegIncendio_ven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NomeSegIncendio_ven", Parameters.NomeSegIncendio_ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' ApoliceSegIncendio_ven is compared by equality to the parameter's whole value.
			''' </summary>
			Public ReadOnly Property ApoliceSegIncendio_ven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ApoliceSegIncendio_ven", Parameters.ApoliceSegIncendio_ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' ValSegIncendio_ven follows the same build, add and return sequence.
			''' </summary>
			Public ReadOnly Property ValSegIncendio_ven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValSegIncendio_ven", Parameters.ValSegIncendio_ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' DataVencSegIncendio_ven matches one exact date, so several dates need several reads.
			''' </summary>
			Public ReadOnly Property DataVencSegIncendio_ven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataVencSegIncendio_ven", Parameters.DataVencSegIncendio_ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' MultaFracionada_ven adds its condition at read time, the same as every other
			''' property.
			''' </summary>
			Public ReadOnly Property MultaFracionada_ven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("MultaFracionada_ven", Parameters.MultaFracionada_ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' AntecipaJurosLinear_ven is independent of JuroAtrasoMensal_ven and JurosAnual_ven,
			''' which both appear later.
			''' </summary>
			Public ReadOnly Property AntecipaJurosLinear_ven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("AntecipaJurosLinear_ven", Parameters.AntecipaJurosLinear_ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' ValDescontoImposto_ven keeps the lower-case suffix in the literal.
			''' </summary>
			Public ReadOnly Property ValDescontoImposto_ven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValDescontoImposto_ven", Parameters.ValDescontoImposto_ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' PeriodoMesReajuste_ven and ReajusteAnual_Ven are separate columns, spelled with
			''' different suffix cases.
			''' </summary>
			Public ReadOnly Property PeriodoMesReajuste_ven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PeriodoMesReajuste_ven", Parameters.PeriodoMesReajuste_ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' HistLanc_ven, HistLancRec_ven, HistLancJurosCorrecao_ven and
			''' HistLancBaixaProvisao_ven are four separate columns. Each needs its own read to be
			''' filtered.
			''' </summary>
			Public ReadOnly Property HistLanc_ven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("HistLanc_ven", Parameters.HistLanc_ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' HistLancRec_ven extends the HistLanc_ven name, but this getter adds a condition on
			''' HistLancRec_ven only.
			''' </summary>
			Public ReadOnly Property HistLancRec_ven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("HistLancRec_ven", Parameters.HistLancRec_ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' The literal must be HistLancJurosCorrecao_ven exactly. A shared prefix with the
			''' other HistLanc columns does not make them interchangeable.
			''' </summary>
			Public ReadOnly Property HistLancJurosCorrecao_ven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("HistLancJurosCorrecao_ven", Parameters.HistLancJurosCorrecao_ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' ZerarCorrecaoNegativa_ven follows the same pattern as the rest of the class.
			''' </summary>
			Public ReadOnly Property ZerarCorrecaoNegativa_ven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ZerarCorrecaoNegativa_ven", Parameters.ZerarCorrecaoNegativa_ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' JuroAtrasoMensal_ven is spelled Juro, while JurosAnual_ven is spelled Juros. Keep
			''' each literal as written.
			''' </summary>
			Public ReadOnly Property JuroAtrasoMensal_ven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("JuroAtrasoMensal_ven", Parameters.JuroAtrasoMensal_ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' CorrecaoCrescente_ven is tested for equality against its own parameter.
			''' </summary>
			Public ReadOnly Property CorrecaoCrescente_ven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CorrecaoCrescente_ven", Parameters.CorrecaoCrescente_ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' The capitals in SPEDPisCofins_ven are kept exactly in the literal and in the
			''' Parameters member.
			''' </summary>
			Public ReadOnly Property SPEDPisCofins_ven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("SPEDPisCofins_ven", Parameters.SPEDPisCofins_ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' CorrecaoAtrasoPerson_ven is separate from CorrecaoAtr_Ven, although the names are
			''' close.
			''' </summary>
			Public ReadOnly Property CorrecaoAtrasoPerson_ven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CorrecaoAtrasoPerson_ven", Parameters.CorrecaoAtrasoPerson_ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' ContratoCEF_ven keeps its upper-case letters in all three places.
			''' </summary>
			Public ReadOnly Property ContratoCEF_ven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ContratoCEF_ven", Parameters.ContratoCEF_ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' Atividade_ven adds one equality condition per read.
			''' </summary>
			Public ReadOnly Property Atividade_ven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Atividade_ven", Parameters.Atividade_ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' The Baixa and Cessao provision properties are separate columns from
			''' ValProvisaoCurto_Ven and ValProvisaoLongo_Ven. A filter on one does not touch the
			''' others.
			''' </summary>
			Public ReadOnly Property ValProvisaoCurtoBaixa_ven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValProvisaoCurtoBaixa_ven", Parameters.ValProvisaoCurtoBaixa_ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' ValProvisaoLongoBaixa_ven parallels ValProvisaoCurtoBaixa_ven but filters its own
			''' column.
			''' </summary>
			Public ReadOnly Property ValProvisaoLongoBaixa_ven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValProvisaoLongoBaixa_ven", Parameters.ValProvisaoLongoBaixa_ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' ValProvisaoCurtoCessao_ven and ValProvisaoCurtoBaixa_ven are separate columns.
			''' Reading both adds two conditions.
			''' </summary>
			Public ReadOnly Property ValProvisaoCurtoCessao_ven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValProvisaoCurtoCessao_ven", Parameters.ValProvisaoCurtoCessao_ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' ValProvisaoLongoCessao_ven completes the four Baixa and Cessao value columns, each
			''' with its own property.
			''' </summary>
			Public ReadOnly Property ValProvisaoLongoCessao_ven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValProvisaoLongoCessao_ven", Parameters.ValProvisaoLongoCessao_ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' CapProvisaoCurtoBaixa_ven is a different column from ValProvisaoCurtoBaixa_ven. The
			''' Cap and Val prefixes are not interchangeable.
			''' </summary>
			Public ReadOnly Property CapProvisaoCurtoBaixa_ven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapProvisaoCurtoBaixa_ven", Parameters.CapProvisaoCurtoBaixa_ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' CapProvisaoLongoBaixa_ven adds its condition at read time, like its Curto
			''' counterpart.
			''' </summary>
			Public ReadOnly Property CapProvisaoLongoBaixa_ven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapProvisaoLongoBaixa_ven", Parameters.CapProvisaoLongoBaixa_ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' HistLancBaixaProvisao_ven is the fourth HistLanc column and is filtered
			''' independently of the other three.
			''' </summary>
			Public ReadOnly Property HistLancBaixaProvisao_ven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("HistLancBaixaProvisao_ven", Parameters.HistLancBaixaProvisao_ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' Validador_ven is compared by equality, so only an exact match on the stored value
			''' passes.
			''' </summary>
			Public ReadOnly Property Validador_ven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Validador_ven", Parameters.Validador_ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' JurosAnual_ven is the last property in this class. It builds, adds and returns its
			''' condition in the same order as every other property here.
			''' </summary>
			Public ReadOnly Property JurosAnual_ven() As WhereParameter
				Get
					' As with every earlier property, the condition is appended at this point, and
					' a later read of JurosAnual_ven appends another.
					Dim where As WhereParameter = New WhereParameter("JurosAnual_ven", Parameters.JurosAnual_ven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			
		End Class
#End Region	

	End Class

#End Region	

End Class
