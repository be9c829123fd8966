' Maps rows of the VwContab_DecimoTerceiroRubrica view onto typed and text properties, and turns
' one shared parameter list into INSERT, UPDATE and DELETE commands. Data comes in through LoadAll
' or the base loaders and is read through GetField on whichever row the cursor is on; Item and
' FindByPrimaryKey move that cursor. Writes flow from an info object through ValidaDados into
' AddNew, Insert or Alter, while GetInfoData copies the current row back out and Delete uses that
' copy. Where and Aggregate each hand out one clause object whose properties push parameters into
' the entity's Query and keep them there until the matching reset. CreateParameters fixes the
' column order that the insert and update text share.
Imports System.Collections.Specialized
Imports System.Data.SqlClient
Imports System.Data.SqlTypes

Imports Talledex.UAU.DAL
Imports UAUADODB


Imports System.Runtime.InteropServices

Partial Public MustInherit Class _VwContab_DecimoTerceiroRubrica
	Inherits SqlClientEntity

	''' <summary>
	''' Entity over the VwContab_DecimoTerceiroRubrica view. Typed properties read and write the
	''' current row. Where and Aggregate collect query parameters. The command builders produce
	''' the INSERT, UPDATE and DELETE text from one shared parameter list. The fields member
	''' holds one ADO field slot per column and is passed with the column name to every GetField
	''' call, so a new column needs a slot in MyFields too.
	''' </summary>
	Private fields As MyFields = New MyFields()
	''' <summary>
	''' Stays Nothing until ColumnNamesCOM is first called, then is reused for the life of the
	''' entity.
	''' </summary>
	Private _columnNamesCOM As VwContab_DecimoTerceiroRubricaColumnNames

	''' <summary>
	''' The class is MustInherit, so this body runs only while a derived entity is being built. By
	''' then the initializers for fields, _columnNamesCOM, _whereClause and _aggregateClause have
	''' already run, and the clause objects and the COM names object stay Nothing until first use.
	''' </summary>
	Public Sub New()
		' QuerySource is the view name used by LoadAll, the INSERT and DELETE text and every
		' where parameter, so it must match the database object exactly; changing it changes
		' all of them at once.
		Me.QuerySource = "VwContab_DecimoTerceiroRubrica"
	End Sub

		#Region "Where Clause"
		    ''' <summary>
		    ''' One WhereClause per entity, built lazily by Where. Each column property adds an
		    ''' equality filter to the entity's Query the first time it is read and returns that
		    ''' same object afterwards, until WhereClauseReset.
		    ''' </summary>
		    <ComVisible(False)>
		    Public Class WhereClause

			    ''' <summary>
			    ''' The entity is the owner whose Query receives every parameter; it is set only
			    ''' here.
			    ''' </summary>
			    Public Sub New(ByVal entity As BusinessEntity)
				    ' The Where property passes the owning entity here. Every condition this
				    ' clause and its tear-off build therefore goes to that entity's Query and
				    ' carries its QuerySource.
				    Me._entity = entity
			    End Sub
			
				''' <summary>
				''' Created on first use and kept; every cached column property below goes
				''' through this one instance.
				''' </summary>
				Public ReadOnly Property TearOff As TearOffWhereParameter
					Get
						' On the first read _tearOff is Nothing and one tear-off is built. Later
						' reads, including those after WhereClauseReset, get that same instance,
						' because the reset does not clear this field.
						If _tearOff Is Nothing Then
							' Passing Me gives the tear-off a path back to _entity. That field is
							' Private to WhereClause, but the nested tear-off class can still read
							' it, because VB lets a nested type use its container's private
							' members.
							_tearOff = new TearOffWhereParameter(Me)
						End If

						Return _tearOff
					End Get
				End Property

			#Region "TearOff's"
			''' <summary>
			''' Unlike the cached properties on WhereClause, every read here builds a new
			''' WhereParameter and adds it to the query. Reading the same property twice adds
			''' two conditions on the same column, e.g. one lower and one upper bound. A read
			''' made only to inspect the value adds a condition as well.
			''' </summary>
			<ComVisible(False)>
			Public class TearOffWhereParameter

				Public Sub New(ByVal clause As WhereClause)
					' The clause reference is the tear-off's only state. Every property reads
					' _clause._entity again on each call, so the tear-off keeps no conditions and
					' no count of what it has added.
					Me._clause = clause
				End Sub
			

					''' <summary>
					''' The getter has a side effect: the parameter joins the query before it is
					''' returned. The column comes from ColumnNames, and the name and SQL type
					''' come from the matching Parameters entry. The same holds for every column
					''' below.
					''' </summary>
					Public ReadOnly Property Liquido() As WhereParameter
						Get
							Dim where As WhereParameter = New WhereParameter(ColumnNames.Liquido, Parameters.Liquido, WhereParameter.Operand.Equal)
							' The source name ties the condition to this view; the aggregate
							' tear-offs pass no source name.
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property EmpresaLot() As WhereParameter
						Get
							' EmpresaLot is a Short property that AddNew writes on every call
							' without a NULL branch. Rows saved that way are therefore never left
							' out of this filter for being NULL.
							Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaLot, Parameters.EmpresaLot, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property EmpresaContab() As WhereParameter
						Get
							' EmpresaContab is one of the nullable Short columns, and AddNew
							' writes NULL when the info holds NULL. In SQL a NULL never compares
							' equal to a value, so such rows never match this condition, whatever
							' value it is given.
							Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaContab, Parameters.EmpresaContab, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property EmpresaPagamento() As WhereParameter
						Get
							' EmpresaPagamento has the same NULL handling as EmpresaContab. A row
							' whose EmpresaPagamento came in as NULL through AddNew is left out of
							' the result by an Equal filter on this column.
							Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaPagamento, Parameters.EmpresaPagamento, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property EmpresaProc() As WhereParameter
						Get
							' EmpresaProc shares that nullable handling. No extra step is needed
							' to keep its NULL rows out of this filter, and an Equal condition
							' cannot be used to find them.
							Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaProc, Parameters.EmpresaProc, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property ObraLot() As WhereParameter
						Get
							' ValidaDadosNotNull requires ObraLot only to be not Nothing. An empty
							' string can therefore reach the row through AddNew, and a filter
							' whose value is an empty string can match it.
							Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraLot, Parameters.ObraLot, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property ObraContab() As WhereParameter
						Get
							' ObraContab may be NULL. AddNew copies a NULL across as NULL, and
							' those rows fall outside an Equal condition on this column.
							Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraContab, Parameters.ObraContab, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property ObraPagamento() As WhereParameter
						Get
							' Like ObraContab, ObraPagamento is a string that AddNew and
							' GetInfoData both treat as nullable. NULL rows are never returned by
							' this filter.
							Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraPagamento, Parameters.ObraPagamento, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property ObraProc() As WhereParameter
						Get
							' ObraProc is the last of the four Obra columns. Only ObraLot among
							' them is required, so only an ObraLot filter is free of the NULL case
							' for rows saved through this entity.
							Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraProc, Parameters.ObraProc, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					''' <summary>
					''' Equal on a DateTime column compares the time part too, so a filter
					''' holding only a date matches only rows stored at that same time.
					''' </summary>
					Public ReadOnly Property DataFolha() As WhereParameter
						Get
							Dim where As WhereParameter = New WhereParameter(ColumnNames.DataFolha, Parameters.DataFolha, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property TipoFolha() As WhereParameter
						Get
							' TipoFolha is required by ValidaDadosNotNull and copied by AddNew
							' without a NULL branch. Rows saved through this entity hold a value
							' that is not Nothing here, though it may be an empty string.
							Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoFolha, Parameters.TipoFolha, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					''' <summary>
					''' Valor is backed by Double, so Equal needs the exact stored amount;
					''' values that differ in the last binary digits do not match.
					''' </summary>
					Public ReadOnly Property Valor() As WhereParameter
						Get
							Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor, Parameters.Valor, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property Valor_Pag() As WhereParameter
						Get
							' Valor_Pag is a Double like Valor and is nullable in AddNew. Rows
							' with no paid amount hold NULL and never satisfy this Equal
							' condition, not even when its value is zero.
							Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_Pag, Parameters.Valor_Pag, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property CAP() As WhereParameter
						Get
							' CAP is a nullable string, and AddNew writes NULL when the info
							' column is NULL, so CAP filters skip those rows. Assigning an empty
							' string through s_CAP also stores NULL, so that row is skipped as
							' well.
							Dim where As WhereParameter = New WhereParameter(ColumnNames.CAP, Parameters.CAP, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					''' <summary>
					''' Tipo_PD is declared one character wide in Parameters, so its filter
					''' value is a single character.
					''' </summary>
					Public ReadOnly Property Tipo_PD() As WhereParameter
						Get
							Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_PD, Parameters.Tipo_PD, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property Retencao_PD() As WhereParameter
						Get
							' Retencao_PD is a Boolean column, so the useful filter values are
							' True and False. A row made NULL through s_Retencao_PD matches
							' neither.
							Dim where As WhereParameter = New WhereParameter(ColumnNames.Retencao_PD, Parameters.Retencao_PD, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property CodProvDesc() As WhereParameter
						Get
							' CodProvDesc is a Short that AddNew writes without a NULL branch,
							' just like EmpresaLot. Its filter is not narrowed by NULLs coming
							' from that path.
							Dim where As WhereParameter = New WhereParameter(ColumnNames.CodProvDesc, Parameters.CodProvDesc, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property NumProc() As WhereParameter
						Get
							' NumProc is a nullable Integer; AddNew and GetInfoData both branch on
							' whether it is NULL. An Equal condition on it returns only rows that
							' hold a number.
							Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc, Parameters.NumProc, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property NumProcPDC() As WhereParameter
						Get
							' NumProcPDC gets the same nullable Integer handling as NumProc, so an
							' Equal filter on it skips the rows where no number was stored.
							Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProcPDC, Parameters.NumProcPDC, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property Cod_pes() As WhereParameter
						Get
							' Cod_pes is an Integer that AddNew writes on every call and
							' GetInfoData copies without a NULL test. An Equal filter on it can
							' reach every row saved through AddNew.
							Dim where As WhereParameter = New WhereParameter(ColumnNames.Cod_pes, Parameters.Cod_pes, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					''' <summary>
					''' Nome_pes is declared 150 characters wide in Parameters; the filter value
					''' uses that declaration.
					''' </summary>
					Public ReadOnly Property Nome_pes() As WhereParameter
						Get
							Dim where As WhereParameter = New WhereParameter(ColumnNames.Nome_pes, Parameters.Nome_pes, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property Reintegrado() As WhereParameter
						Get
							' AddNew writes Reintegrado on every call, so rows saved that way
							' never hold NULL in this column.
							Dim where As WhereParameter = New WhereParameter(ColumnNames.Reintegrado, Parameters.Reintegrado, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property Tipo() As WhereParameter
						Get
							' Tipo is required but checked only for Nothing. An empty Tipo can be
							' stored, and a filter whose value is an empty string finds it.
							Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo, Parameters.Tipo, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property Ord() As WhereParameter
						Get
							' Ord is an Integer written on every AddNew. An Equal condition on it
							' selects a single position value; a range needs two conditions, and
							' the cached Where.Ord supplies only one.
							Dim where As WhereParameter = New WhereParameter(ColumnNames.Ord, Parameters.Ord, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property DescCap() As WhereParameter
						Get
							' DescCap is a nullable string. NULL rows fall outside this filter,
							' and for those rows GetInfoData leaves the info's DescCap at its
							' default.
							Dim where As WhereParameter = New WhereParameter(ColumnNames.DescCap, Parameters.DescCap, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property DataPgto() As WhereParameter
						Get
							' DataPgto is a nullable DateTime, and its NULL rows never match. A
							' row stored at 10:30 on some day does not match a filter value of
							' that same day at midnight.
							Dim where As WhereParameter = New WhereParameter(ColumnNames.DataPgto, Parameters.DataPgto, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property NumCapRH() As WhereParameter
						Get
							' AddNew and GetInfoData both copy NumCapRH without a NULL branch.
							' Rows saved through AddNew always carry a number that this condition
							' can compare.
							Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRH, Parameters.NumCapRH, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property NumResFer() As WhereParameter
						Get
							' NumResFer is copied unconditionally in AddNew and GetInfoData, just
							' as NumCapRH is. An Equal filter on it sees a value in each row saved
							' that way.
							Dim where As WhereParameter = New WhereParameter(ColumnNames.NumResFer, Parameters.NumResFer, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property DataAnoAqFerias() As WhereParameter
						Get
							' DataAnoAqFerias is a nullable DateTime. As with every Equal on a
							' date column here, the full time of day has to match as well.
							Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAnoAqFerias, Parameters.DataAnoAqFerias, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property DataRetorno() As WhereParameter
						Get
							' DataRetorno is nullable. Rows that AddNew saved with a NULL
							' DataRetorno are never returned by this condition.
							Dim where As WhereParameter = New WhereParameter(ColumnNames.DataRetorno, Parameters.DataRetorno, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property NumReintegracao() As WhereParameter
						Get
							' NumReintegracao is a nullable Integer with the same NULL branch as
							' NumProc in AddNew and GetInfoData.
							Dim where As WhereParameter = New WhereParameter(ColumnNames.NumReintegracao, Parameters.NumReintegracao, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property DataRescisao() As WhereParameter
						Get
							' DataRescisao is the last nullable DateTime. A filter on it behaves
							' like the DataPgto filter: NULL rows are excluded and the time of day
							' must match.
							Dim where As WhereParameter = New WhereParameter(ColumnNames.DataRescisao, Parameters.DataRescisao, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property ContabilizaPagadora_CapEmp() As WhereParameter
						Get
							' ContabilizaPagadora_CapEmp is a Boolean written on every AddNew.
							' True and False therefore split the rows saved that way, with no NULL
							' rows left over.
							Dim where As WhereParameter = New WhereParameter(ColumnNames.ContabilizaPagadora_CapEmp, Parameters.ContabilizaPagadora_CapEmp, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property Tipo_RatRes() As WhereParameter
						Get
							' Tipo_RatRes is a nullable Integer. Rows where AddNew stored NULL are
							' excluded by an Equal filter on it.
							Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_RatRes, Parameters.Tipo_RatRes, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property Complementar_Res() As WhereParameter
						Get
							' Complementar_Res is the last column here. The tear-offs, the cached
							' properties, their slots, both resets and CreateParameters all list
							' the columns in this same order.
							Dim where As WhereParameter = New WhereParameter(ColumnNames.Complementar_Res, Parameters.Complementar_Res, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property


				''' <summary>
				''' Set only by the constructor. Every tear-off property reads both the entity and
				''' its QuerySource through this reference on each call.
				''' </summary>
				Private _clause as WhereClause
			End Class
			#End Region	

			''' <summary>
			''' Cached: the first read adds the condition through TearOff. Later reads return
			''' the same object without adding another, so changing its value edits the existing
			''' condition instead of stacking a second one.
			''' </summary>
			Public ReadOnly Property Liquido() As WhereParameter 
				Get
					If _Liquido_W Is Nothing Then
						' TearOff is the clause's single tear-off, so this first read adds exactly
						' one condition. Later reads of Where.Liquido skip this line, because
						' _Liquido_W is no longer Nothing.
						_Liquido_W = TearOff.Liquido
					End If
					Return _Liquido_W
				End Get
			End Property

			Public ReadOnly Property EmpresaLot() As WhereParameter 
				Get
					If _EmpresaLot_W Is Nothing Then
						' Example: reading Where.EmpresaLot three times adds one condition and
						' returns the same object each time. Reading Where.TearOff.EmpresaLot
						' three times adds three separate conditions.
						_EmpresaLot_W = TearOff.EmpresaLot
					End If
					Return _EmpresaLot_W
				End Get
			End Property

			Public ReadOnly Property EmpresaContab() As WhereParameter 
				Get
					If _EmpresaContab_W Is Nothing Then
						' The slot is filled only here and cleared only by WhereClauseReset. Its
						' state therefore shows whether the cached property has added a condition
						' since the last reset.
						_EmpresaContab_W = TearOff.EmpresaContab
					End If
					Return _EmpresaContab_W
				End Get
			End Property

			Public ReadOnly Property EmpresaPagamento() As WhereParameter 
				Get
					If _EmpresaPagamento_W Is Nothing Then
						' The two access paths add up. Reading Where.TearOff.EmpresaPagamento and
						' then Where.EmpresaPagamento adds two conditions, because the cached slot
						' does not know about the tear-off read.
						_EmpresaPagamento_W = TearOff.EmpresaPagamento
					End If
					Return _EmpresaPagamento_W
				End Get
			End Property

			Public ReadOnly Property EmpresaProc() As WhereParameter 
				Get
					If _EmpresaProc_W Is Nothing Then
						_EmpresaProc_W = TearOff.EmpresaProc
					End If
					Return _EmpresaProc_W
				End Get
			End Property

			Public ReadOnly Property ObraLot() As WhereParameter 
				Get
					If _ObraLot_W Is Nothing Then
						' The property is ReadOnly, so callers change the filter through the
						' returned object and cannot swap in another one. Only WhereClauseReset
						' leads to a fresh parameter on the next read.
						_ObraLot_W = TearOff.ObraLot
					End If
					Return _ObraLot_W
				End Get
			End Property

			Public ReadOnly Property ObraContab() As WhereParameter 
				Get
					If _ObraContab_W Is Nothing Then
						_ObraContab_W = TearOff.ObraContab
					End If
					Return _ObraContab_W
				End Get
			End Property

			Public ReadOnly Property ObraPagamento() As WhereParameter 
				Get
					If _ObraPagamento_W Is Nothing Then
						_ObraPagamento_W = TearOff.ObraPagamento
					End If
					Return _ObraPagamento_W
				End Get
			End Property

			Public ReadOnly Property ObraProc() As WhereParameter 
				Get
					If _ObraProc_W Is Nothing Then
						_ObraProc_W = TearOff.ObraProc
					End If
					Return _ObraProc_W
				End Get
			End Property

			''' <summary>
			''' DataFolha is one of the columns ValidaDadosNotNull requires; filters on it never
			''' need a NULL case for rows saved through this entity.
			''' </summary>
			Public ReadOnly Property DataFolha() As WhereParameter 
				Get
					If _DataFolha_W Is Nothing Then
						' For a date range on DataFolha, the cached condition supplies one bound
						' and Where.TearOff.DataFolha supplies the other. Reading Where.DataFolha
						' again would only return the first bound.
						_DataFolha_W = TearOff.DataFolha
					End If
					Return _DataFolha_W
				End Get
			End Property

			Public ReadOnly Property TipoFolha() As WhereParameter 
				Get
					If _TipoFolha_W Is Nothing Then
						_TipoFolha_W = TearOff.TipoFolha
					End If
					Return _TipoFolha_W
				End Get
			End Property

			Public ReadOnly Property Valor() As WhereParameter 
				Get
					If _Valor_W Is Nothing Then
						_Valor_W = TearOff.Valor
					End If
					Return _Valor_W
				End Get
			End Property

			Public ReadOnly Property Valor_Pag() As WhereParameter 
				Get
					If _Valor_Pag_W Is Nothing Then
						_Valor_Pag_W = TearOff.Valor_Pag
					End If
					Return _Valor_Pag_W
				End Get
			End Property

			Public ReadOnly Property CAP() As WhereParameter 
				Get
					If _CAP_W Is Nothing Then
						_CAP_W = TearOff.CAP
					End If
					Return _CAP_W
				End Get
			End Property

			Public ReadOnly Property Tipo_PD() As WhereParameter 
				Get
					If _Tipo_PD_W Is Nothing Then
						' Every cached property has the same shape as this one. The first read of
						' Where.Tipo_PD has the side effect, and every later read only returns the
						' stored object.
						_Tipo_PD_W = TearOff.Tipo_PD
					End If
					Return _Tipo_PD_W
				End Get
			End Property

			Public ReadOnly Property Retencao_PD() As WhereParameter 
				Get
					If _Retencao_PD_W Is Nothing Then
						_Retencao_PD_W = TearOff.Retencao_PD
					End If
					Return _Retencao_PD_W
				End Get
			End Property

			Public ReadOnly Property CodProvDesc() As WhereParameter 
				Get
					If _CodProvDesc_W Is Nothing Then
						' The condition stays in the query across loads. Reading Where.CodProvDesc
						' again before a second load does not add it a second time.
						_CodProvDesc_W = TearOff.CodProvDesc
					End If
					Return _CodProvDesc_W
				End Get
			End Property

			Public ReadOnly Property NumProc() As WhereParameter 
				Get
					If _NumProc_W Is Nothing Then
						_NumProc_W = TearOff.NumProc
					End If
					Return _NumProc_W
				End Get
			End Property

			Public ReadOnly Property NumProcPDC() As WhereParameter 
				Get
					If _NumProcPDC_W Is Nothing Then
						_NumProcPDC_W = TearOff.NumProcPDC
					End If
					Return _NumProcPDC_W
				End Get
			End Property

			Public ReadOnly Property Cod_pes() As WhereParameter 
				Get
					If _Cod_pes_W Is Nothing Then
						_Cod_pes_W = TearOff.Cod_pes
					End If
					Return _Cod_pes_W
				End Get
			End Property

			Public ReadOnly Property Nome_pes() As WhereParameter 
				Get
					If _Nome_pes_W Is Nothing Then
						_Nome_pes_W = TearOff.Nome_pes
					End If
					Return _Nome_pes_W
				End Get
			End Property

			Public ReadOnly Property Reintegrado() As WhereParameter 
				Get
					If _Reintegrado_W Is Nothing Then
						_Reintegrado_W = TearOff.Reintegrado
					End If
					Return _Reintegrado_W
				End Get
			End Property

			Public ReadOnly Property Tipo() As WhereParameter 
				Get
					If _Tipo_W Is Nothing Then
						_Tipo_W = TearOff.Tipo
					End If
					Return _Tipo_W
				End Get
			End Property

			Public ReadOnly Property Ord() As WhereParameter 
				Get
					If _Ord_W Is Nothing Then
						' After WhereClauseReset, reading Where.Ord builds and adds a new
						' parameter, because the reset set _Ord_W back to Nothing. The old object
						' is no longer referenced by this clause.
						_Ord_W = TearOff.Ord
					End If
					Return _Ord_W
				End Get
			End Property

			Public ReadOnly Property DescCap() As WhereParameter 
				Get
					If _DescCap_W Is Nothing Then
						_DescCap_W = TearOff.DescCap
					End If
					Return _DescCap_W
				End Get
			End Property

			Public ReadOnly Property DataPgto() As WhereParameter 
				Get
					If _DataPgto_W Is Nothing Then
						_DataPgto_W = TearOff.DataPgto
					End If
					Return _DataPgto_W
				End Get
			End Property

			Public ReadOnly Property NumCapRH() As WhereParameter 
				Get
					If _NumCapRH_W Is Nothing Then
						_NumCapRH_W = TearOff.NumCapRH
					End If
					Return _NumCapRH_W
				End Get
			End Property

			Public ReadOnly Property NumResFer() As WhereParameter 
				Get
					If _NumResFer_W Is Nothing Then
						_NumResFer_W = TearOff.NumResFer
					End If
					Return _NumResFer_W
				End Get
			End Property

			Public ReadOnly Property DataAnoAqFerias() As WhereParameter 
				Get
					If _DataAnoAqFerias_W Is Nothing Then
						_DataAnoAqFerias_W = TearOff.DataAnoAqFerias
					End If
					Return _DataAnoAqFerias_W
				End Get
			End Property

			Public ReadOnly Property DataRetorno() As WhereParameter 
				Get
					If _DataRetorno_W Is Nothing Then
						' Each getter fills only its own slot, so filling _DataRetorno_W leaves
						' every other column's slot untouched. Conditions build up column by
						' column as properties are read.
						_DataRetorno_W = TearOff.DataRetorno
					End If
					Return _DataRetorno_W
				End Get
			End Property

			Public ReadOnly Property NumReintegracao() As WhereParameter 
				Get
					If _NumReintegracao_W Is Nothing Then
						_NumReintegracao_W = TearOff.NumReintegracao
					End If
					Return _NumReintegracao_W
				End Get
			End Property

			Public ReadOnly Property DataRescisao() As WhereParameter 
				Get
					If _DataRescisao_W Is Nothing Then
						_DataRescisao_W = TearOff.DataRescisao
					End If
					Return _DataRescisao_W
				End Get
			End Property

			Public ReadOnly Property ContabilizaPagadora_CapEmp() As WhereParameter 
				Get
					If _ContabilizaPagadora_CapEmp_W Is Nothing Then
						_ContabilizaPagadora_CapEmp_W = TearOff.ContabilizaPagadora_CapEmp
					End If
					Return _ContabilizaPagadora_CapEmp_W
				End Get
			End Property

			Public ReadOnly Property Tipo_RatRes() As WhereParameter 
				Get
					If _Tipo_RatRes_W Is Nothing Then
						_Tipo_RatRes_W = TearOff.Tipo_RatRes
					End If
					Return _Tipo_RatRes_W
				End Get
			End Property

			Public ReadOnly Property Complementar_Res() As WhereParameter 
				Get
					If _Complementar_Res_W Is Nothing Then
						' Complementar_Res is the last of the cached properties. WhereClauseReset
						' clears each of the 35 slots below in this same order.
						_Complementar_Res_W = TearOff.Complementar_Res
					End If
					Return _Complementar_Res_W
				End Get
			End Property

			''' <summary>
			''' One cache slot per column. Nothing means that column has no condition from the
			''' cached properties yet.
			''' </summary>
			Private _Liquido_W As WhereParameter = Nothing
			''' <summary>
			''' The explicit Nothing is the value every cached getter tests. A slot holding it means
			''' the next read of that property adds a new condition.
			''' </summary>
			Private _EmpresaLot_W As WhereParameter = Nothing
			Private _EmpresaContab_W As WhereParameter = Nothing
			Private _EmpresaPagamento_W As WhereParameter = Nothing
			Private _EmpresaProc_W As WhereParameter = Nothing
			Private _ObraLot_W As WhereParameter = Nothing
			Private _ObraContab_W As WhereParameter = Nothing
			Private _ObraPagamento_W As WhereParameter = Nothing
			Private _ObraProc_W As WhereParameter = Nothing
			Private _DataFolha_W As WhereParameter = Nothing
			Private _TipoFolha_W As WhereParameter = Nothing
			Private _Valor_W As WhereParameter = Nothing
			Private _Valor_Pag_W As WhereParameter = Nothing
			Private _CAP_W As WhereParameter = Nothing
			Private _Tipo_PD_W As WhereParameter = Nothing
			Private _Retencao_PD_W As WhereParameter = Nothing
			Private _CodProvDesc_W As WhereParameter = Nothing
			Private _NumProc_W As WhereParameter = Nothing
			Private _NumProcPDC_W As WhereParameter = Nothing
			Private _Cod_pes_W As WhereParameter = Nothing
			Private _Nome_pes_W As WhereParameter = Nothing
			Private _Reintegrado_W As WhereParameter = Nothing
			Private _Tipo_W As WhereParameter = Nothing
			Private _Ord_W As WhereParameter = Nothing
			Private _DescCap_W As WhereParameter = Nothing
			Private _DataPgto_W As WhereParameter = Nothing
			Private _NumCapRH_W As WhereParameter = Nothing
			Private _NumResFer_W As WhereParameter = Nothing
			Private _DataAnoAqFerias_W As WhereParameter = Nothing
			Private _DataRetorno_W As WhereParameter = Nothing
			Private _NumReintegracao_W As WhereParameter = Nothing
			Private _DataRescisao_W As WhereParameter = Nothing
			Private _ContabilizaPagadora_CapEmp_W As WhereParameter = Nothing
			Private _Tipo_RatRes_W As WhereParameter = Nothing
			Private _Complementar_Res_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the slots and the query together. Clearing only the slots would leave the
		''' earlier conditions in the query. Flushing only the query would leave the slots
		''' returning parameters that are no longer in it, and the cached properties would not
		''' add them back.
		''' </summary>
		Public Sub WhereClauseReset()

			' The slots are cleared before the flush. Neither step reads what the other changes,
			' so their order does not affect the result.
			_Liquido_W = Nothing
			_EmpresaLot_W = Nothing
			_EmpresaContab_W = Nothing
			_EmpresaPagamento_W = Nothing
			_EmpresaProc_W = Nothing
			_ObraLot_W = Nothing
			_ObraContab_W = Nothing
			_ObraPagamento_W = Nothing
			_ObraProc_W = Nothing
			_DataFolha_W = Nothing
			_TipoFolha_W = Nothing
			_Valor_W = Nothing
			_Valor_Pag_W = Nothing
			_CAP_W = Nothing
			_Tipo_PD_W = Nothing
			_Retencao_PD_W = Nothing
			_CodProvDesc_W = Nothing
			_NumProc_W = Nothing
			_NumProcPDC_W = Nothing
			_Cod_pes_W = Nothing
			_Nome_pes_W = Nothing
			_Reintegrado_W = Nothing
			_Tipo_W = Nothing
			_Ord_W = Nothing
			_DescCap_W = Nothing
			_DataPgto_W = Nothing
			_NumCapRH_W = Nothing
			_NumResFer_W = Nothing
			_DataAnoAqFerias_W = Nothing
			_DataRetorno_W = Nothing
			_NumReintegracao_W = Nothing
			_DataRescisao_W = Nothing
			_ContabilizaPagadora_CapEmp_W = Nothing
			_Tipo_RatRes_W = Nothing
			_Complementar_Res_W = Nothing
			' Conditions added through the tear-off properties have no slot here. This flush is
			' the step that removes them from the query.
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' Set once in New and never replaced.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Kept across WhereClauseReset. The tear-off holds no conditions of its own, so keeping it
		''' carries nothing over from before the reset.
		''' </summary>
		Private _tearOff As TearOffWhereParameter

		End Class	

		''' <summary>
		''' One WhereClause per entity, created on first use; conditions added through it
		''' persist across loads until WhereClauseReset.
		''' </summary>
		Public ReadOnly Property Where() As WhereClause
			Get
				' Passing Me ties the clause to this entity's Query. Another entity gets its own
				' clause and keeps its own conditions.
				If _whereClause Is Nothing Then
					_whereClause = New WhereClause(Me)
				End If
				Return _whereClause
			End Get
		End Property

		''' <summary>
		''' No method in this class sets this field back to Nothing. WhereClauseReset empties the
		''' clause's conditions, but the clause object itself is kept.
		''' </summary>
		Private _whereClause As WhereClause = Nothing	
		#End Region	

		#Region "Aggregate Clause"
		    ''' <summary>
		    ''' Mirrors WhereClause for aggregate parameters, with the same split between
		    ''' tear-off properties that always add and cached properties that add once.
		    ''' </summary>
		    <ComVisible(False)>
		    Public Class AggregateClause

			    Public Sub New(ByVal entity As BusinessEntity)
				    ' The Aggregate property passes the owning entity, so every aggregate built
				    ' through this clause lands in that entity's Query.
				    Me._entity = entity
			    End Sub
			
				''' <summary>
				''' Created on first use and kept; the cached aggregate properties below go
				''' through this instance.
				''' </summary>
				Public ReadOnly Property TearOff As TearOffAggregateParameter
					Get
						' Not cleared by AggregateClauseReset, so the same tear-off serves both
						' before and after a reset.
						If _tearOff Is Nothing Then
							_tearOff = new TearOffAggregateParameter(Me)
						End If

						Return _tearOff
					End Get
				End Property

			#Region "AggregateParameter TearOff's"
			''' <summary>
			''' Every read builds a new AggregateParameter and adds it to the query, so reading
			''' a property twice adds two aggregates on the same column.
			''' </summary>
			<ComVisible(False)> 
			Public class TearOffAggregateParameter

				Public Sub New(ByVal clause As AggregateClause)
					' As in the where tear-off, the clause reference is the only state. Each
					' property reaches the entity's Query through it on every call.
					Me._clause = clause
				End Sub
	
					Public ReadOnly Property Liquido() As AggregateParameter
						Get
							' Unlike the where tear-off, no Operand is passed here. Only the
							' column name and its Parameters entry go into the constructor.
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Liquido, Parameters.Liquido)
							' No source name is passed here, unlike AddWhereParemeter in the
							' where tear-offs.
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property EmpresaLot() As AggregateParameter
						Get
							' When the database column is smallint, SQL Server's SUM over it
							' returns int. A total above 32767 is therefore not limited by the
							' Short range of the EmpresaLot property.
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaLot, Parameters.EmpresaLot)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property EmpresaContab() As AggregateParameter
						Get
							' SQL aggregates over a column, such as SUM, MIN, MAX and COUNT, skip
							' NULLs. Rows whose EmpresaContab is NULL do not count toward them.
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaContab, Parameters.EmpresaContab)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property EmpresaPagamento() As AggregateParameter
						Get
							' Example of the NULL rule: three rows holding 4, NULL and 6 give
							' COUNT 2 and AVG 5 on this column. They do not give 3 and 3.33, as
							' they would if the NULL counted as zero.
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaPagamento, Parameters.EmpresaPagamento)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property EmpresaProc() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaProc, Parameters.EmpresaProc)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property ObraLot() As AggregateParameter
						Get
							' ObraLot is text. The database rejects a numeric aggregate such as
							' SUM or AVG on it, while COUNT, MIN and MAX accept text, with MIN and
							' MAX ordering by the column's collation.
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraLot, Parameters.ObraLot)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property ObraContab() As AggregateParameter
						Get
							' ObraContab is nullable text. A COUNT of this column counts only the
							' rows where it is not NULL.
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraContab, Parameters.ObraContab)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property ObraPagamento() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraPagamento, Parameters.ObraPagamento)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property ObraProc() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraProc, Parameters.ObraProc)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property DataFolha() As AggregateParameter
						Get
							' On a DateTime column, MIN and MAX give the earliest and latest
							' dates. SQL Server does not define SUM or AVG for that type.
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataFolha, Parameters.DataFolha)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property TipoFolha() As AggregateParameter
						Get
							' TipoFolha is text, so the same limits as ObraLot apply: COUNT, MIN
							' and MAX work, and SUM and AVG do not.
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoFolha, Parameters.TipoFolha)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property Valor() As AggregateParameter
						Get
							' When the view column is float, SUM adds in binary floating point. A
							' total of many cent amounts can then differ from the exact decimal
							' sum in its last digits.
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor, Parameters.Valor)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property Valor_Pag() As AggregateParameter
						Get
							' SUM skips NULL paid amounts. A SUM over rows that are all NULL gives
							' NULL, not zero.
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_Pag, Parameters.Valor_Pag)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property CAP() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CAP, Parameters.CAP)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property Tipo_PD() As AggregateParameter
						Get
							' Tipo_PD is text, so only COUNT, MIN and MAX apply to it.
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_PD, Parameters.Tipo_PD)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property Retencao_PD() As AggregateParameter
						Get
							' For a bit column, SQL Server rejects SUM, AVG, MIN and MAX. COUNT is
							' the aggregate that works on it without a cast.
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Retencao_PD, Parameters.Retencao_PD)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property CodProvDesc() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodProvDesc, Parameters.CodProvDesc)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property NumProc() As AggregateParameter
						Get
							' For an int column, SQL Server's SUM returns int. Three values of
							' 1,000,000,000 total 3,000,000,000, which is above 2,147,483,647, so
							' the query raises an overflow instead of returning a result.
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc, Parameters.NumProc)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property NumProcPDC() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProcPDC, Parameters.NumProcPDC)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property Cod_pes() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cod_pes, Parameters.Cod_pes)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property Nome_pes() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Nome_pes, Parameters.Nome_pes)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property Reintegrado() As AggregateParameter
						Get
							' For a tinyint column, SUM returns int. 300 rows holding 200 each
							' total 60,000, even though each single value fits in a Byte.
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Reintegrado, Parameters.Reintegrado)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property Tipo() As AggregateParameter
						Get
							' Tipo is text, so SUM and AVG on it are rejected and COUNT, MIN and
							' MAX remain.
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo, Parameters.Tipo)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property Ord() As AggregateParameter
						Get
							' MIN and MAX of Ord give the lowest and highest position among the
							' rows in scope.
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Ord, Parameters.Ord)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property DescCap() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescCap, Parameters.DescCap)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property DataPgto() As AggregateParameter
						Get
							' DataPgto is nullable, and MIN and MAX skip its NULL rows. If every
							' row in scope is NULL, both return NULL.
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataPgto, Parameters.DataPgto)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property NumCapRH() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH, Parameters.NumCapRH)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property NumResFer() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumResFer, Parameters.NumResFer)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property DataAnoAqFerias() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAnoAqFerias, Parameters.DataAnoAqFerias)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property DataRetorno() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataRetorno, Parameters.DataRetorno)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property NumReintegracao() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumReintegracao, Parameters.NumReintegracao)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property DataRescisao() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataRescisao, Parameters.DataRescisao)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property ContabilizaPagadora_CapEmp() As AggregateParameter
						Get
							' ContabilizaPagadora_CapEmp is a Boolean like Retencao_PD, so the
							' same limits on bit columns apply.
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ContabilizaPagadora_CapEmp, Parameters.ContabilizaPagadora_CapEmp)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property Tipo_RatRes() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_RatRes, Parameters.Tipo_RatRes)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property Complementar_Res() As AggregateParameter
						Get
							' Complementar_Res is the last aggregate tear-off, in the same column
							' order as the where tear-offs.
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Complementar_Res, Parameters.Complementar_Res)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property


				''' <summary>
				''' Set only by the constructor. Every aggregate tear-off reaches the entity's Query
				''' through it.
				''' </summary>
				Private _clause as AggregateClause
			End Class
			#End Region	

			''' <summary>
			''' Cached: the first read adds the aggregate through TearOff, and later reads
			''' return the same object until AggregateClauseReset.
			''' </summary>
			Public ReadOnly Property Liquido() As AggregateParameter 
				Get
					If _Liquido_W Is Nothing Then
						' The first read adds one aggregate. Example: reading Aggregate.Liquido
						' twice gives one aggregate and the same object, while reading
						' Aggregate.TearOff.Liquido twice gives two.
						_Liquido_W = TearOff.Liquido
					End If
					Return _Liquido_W
				End Get
			End Property

			Public ReadOnly Property EmpresaLot() As AggregateParameter 
				Get
					If _EmpresaLot_W Is Nothing Then
						' This slot belongs to AggregateClause alone. Filling it has no effect on
						' Where.EmpresaLot, which keeps its own slot in WhereClause.
						_EmpresaLot_W = TearOff.EmpresaLot
					End If
					Return _EmpresaLot_W
				End Get
			End Property

			Public ReadOnly Property EmpresaContab() As AggregateParameter 
				Get
					If _EmpresaContab_W Is Nothing Then
						_EmpresaContab_W = TearOff.EmpresaContab
					End If
					Return _EmpresaContab_W
				End Get
			End Property

			Public ReadOnly Property EmpresaPagamento() As AggregateParameter 
				Get
					If _EmpresaPagamento_W Is Nothing Then
						_EmpresaPagamento_W = TearOff.EmpresaPagamento
					End If
					Return _EmpresaPagamento_W
				End Get
			End Property

			Public ReadOnly Property EmpresaProc() As AggregateParameter 
				Get
					If _EmpresaProc_W Is Nothing Then
						_EmpresaProc_W = TearOff.EmpresaProc
					End If
					Return _EmpresaProc_W
				End Get
			End Property

			Public ReadOnly Property ObraLot() As AggregateParameter 
				Get
					If _ObraLot_W Is Nothing Then
						_ObraLot_W = TearOff.ObraLot
					End If
					Return _ObraLot_W
				End Get
			End Property

			Public ReadOnly Property ObraContab() As AggregateParameter 
				Get
					If _ObraContab_W Is Nothing Then
						_ObraContab_W = TearOff.ObraContab
					End If
					Return _ObraContab_W
				End Get
			End Property

			Public ReadOnly Property ObraPagamento() As AggregateParameter 
				Get
					If _ObraPagamento_W Is Nothing Then
						_ObraPagamento_W = TearOff.ObraPagamento
					End If
					Return _ObraPagamento_W
				End Get
			End Property

			Public ReadOnly Property ObraProc() As AggregateParameter 
				Get
					If _ObraProc_W Is Nothing Then
						_ObraProc_W = TearOff.ObraProc
					End If
					Return _ObraProc_W
				End Get
			End Property

			Public ReadOnly Property DataFolha() As AggregateParameter 
				Get
					If _DataFolha_W Is Nothing Then
						' The slot stays filled until AggregateClauseReset. The aggregate on
						' DataFolha is therefore still in the query at every later load.
						_DataFolha_W = TearOff.DataFolha
					End If
					Return _DataFolha_W
				End Get
			End Property

			Public ReadOnly Property TipoFolha() As AggregateParameter 
				Get
					If _TipoFolha_W Is Nothing Then
						_TipoFolha_W = TearOff.TipoFolha
					End If
					Return _TipoFolha_W
				End Get
			End Property

			Public ReadOnly Property Valor() As AggregateParameter 
				Get
					If _Valor_W Is Nothing Then
						_Valor_W = TearOff.Valor
					End If
					Return _Valor_W
				End Get
			End Property

			Public ReadOnly Property Valor_Pag() As AggregateParameter 
				Get
					If _Valor_Pag_W Is Nothing Then
						' Aggregate.Valor_Pag and Where.Valor_Pag are separate objects in separate
						' lists. Each is cleared only by the reset of its own clause.
						_Valor_Pag_W = TearOff.Valor_Pag
					End If
					Return _Valor_Pag_W
				End Get
			End Property

			Public ReadOnly Property CAP() As AggregateParameter 
				Get
					If _CAP_W Is Nothing Then
						_CAP_W = TearOff.CAP
					End If
					Return _CAP_W
				End Get
			End Property

			Public ReadOnly Property Tipo_PD() As AggregateParameter 
				Get
					If _Tipo_PD_W Is Nothing Then
						_Tipo_PD_W = TearOff.Tipo_PD
					End If
					Return _Tipo_PD_W
				End Get
			End Property

			Public ReadOnly Property Retencao_PD() As AggregateParameter 
				Get
					If _Retencao_PD_W Is Nothing Then
						_Retencao_PD_W = TearOff.Retencao_PD
					End If
					Return _Retencao_PD_W
				End Get
			End Property

			Public ReadOnly Property CodProvDesc() As AggregateParameter 
				Get
					If _CodProvDesc_W Is Nothing Then
						_CodProvDesc_W = TearOff.CodProvDesc
					End If
					Return _CodProvDesc_W
				End Get
			End Property

			Public ReadOnly Property NumProc() As AggregateParameter 
				Get
					If _NumProc_W Is Nothing Then
						_NumProc_W = TearOff.NumProc
					End If
					Return _NumProc_W
				End Get
			End Property

			Public ReadOnly Property NumProcPDC() As AggregateParameter 
				Get
					If _NumProcPDC_W Is Nothing Then
						_NumProcPDC_W = TearOff.NumProcPDC
					End If
					Return _NumProcPDC_W
				End Get
			End Property

			Public ReadOnly Property Cod_pes() As AggregateParameter 
				Get
					If _Cod_pes_W Is Nothing Then
						' As in WhereClause, reading Aggregate.TearOff.Cod_pes before or after
						' this property adds a second aggregate that no slot tracks.
						_Cod_pes_W = TearOff.Cod_pes
					End If
					Return _Cod_pes_W
				End Get
			End Property

			Public ReadOnly Property Nome_pes() As AggregateParameter 
				Get
					If _Nome_pes_W Is Nothing Then
						_Nome_pes_W = TearOff.Nome_pes
					End If
					Return _Nome_pes_W
				End Get
			End Property

			Public ReadOnly Property Reintegrado() As AggregateParameter 
				Get
					If _Reintegrado_W Is Nothing Then
						_Reintegrado_W = TearOff.Reintegrado
					End If
					Return _Reintegrado_W
				End Get
			End Property

			Public ReadOnly Property Tipo() As AggregateParameter 
				Get
					If _Tipo_W Is Nothing Then
						_Tipo_W = TearOff.Tipo
					End If
					Return _Tipo_W
				End Get
			End Property

			Public ReadOnly Property Ord() As AggregateParameter 
				Get
					If _Ord_W Is Nothing Then
						_Ord_W = TearOff.Ord
					End If
					Return _Ord_W
				End Get
			End Property

			Public ReadOnly Property DescCap() As AggregateParameter 
				Get
					If _DescCap_W Is Nothing Then
						_DescCap_W = TearOff.DescCap
					End If
					Return _DescCap_W
				End Get
			End Property

			Public ReadOnly Property DataPgto() As AggregateParameter 
				Get
					If _DataPgto_W Is Nothing Then
						_DataPgto_W = TearOff.DataPgto
					End If
					Return _DataPgto_W
				End Get
			End Property

			Public ReadOnly Property NumCapRH() As AggregateParameter 
				Get
					If _NumCapRH_W Is Nothing Then
						_NumCapRH_W = TearOff.NumCapRH
					End If
					Return _NumCapRH_W
				End Get
			End Property

			Public ReadOnly Property NumResFer() As AggregateParameter 
				Get
					If _NumResFer_W Is Nothing Then
						_NumResFer_W = TearOff.NumResFer
					End If
					Return _NumResFer_W
				End Get
			End Property

			Public ReadOnly Property DataAnoAqFerias() As AggregateParameter 
				Get
					If _DataAnoAqFerias_W Is Nothing Then
						' After AggregateClauseReset this test finds Nothing again, so the next
						' read adds a new aggregate.
						_DataAnoAqFerias_W = TearOff.DataAnoAqFerias
					End If
					Return _DataAnoAqFerias_W
				End Get
			End Property

			Public ReadOnly Property DataRetorno() As AggregateParameter 
				Get
					If _DataRetorno_W Is Nothing Then
						_DataRetorno_W = TearOff.DataRetorno
					End If
					Return _DataRetorno_W
				End Get
			End Property

			Public ReadOnly Property NumReintegracao() As AggregateParameter 
				Get
					If _NumReintegracao_W Is Nothing Then
						_NumReintegracao_W = TearOff.NumReintegracao
					End If
					Return _NumReintegracao_W
				End Get
			End Property

			Public ReadOnly Property DataRescisao() As AggregateParameter 
				Get
					If _DataRescisao_W Is Nothing Then
						_DataRescisao_W = TearOff.DataRescisao
					End If
					Return _DataRescisao_W
				End Get
			End Property

			Public ReadOnly Property ContabilizaPagadora_CapEmp() As AggregateParameter 
				Get
					If _ContabilizaPagadora_CapEmp_W Is Nothing Then
						_ContabilizaPagadora_CapEmp_W = TearOff.ContabilizaPagadora_CapEmp
					End If
					Return _ContabilizaPagadora_CapEmp_W
				End Get
			End Property

			Public ReadOnly Property Tipo_RatRes() As AggregateParameter 
				Get
					If _Tipo_RatRes_W Is Nothing Then
						_Tipo_RatRes_W = TearOff.Tipo_RatRes
					End If
					Return _Tipo_RatRes_W
				End Get
			End Property

			Public ReadOnly Property Complementar_Res() As AggregateParameter 
				Get
					If _Complementar_Res_W Is Nothing Then
						_Complementar_Res_W = TearOff.Complementar_Res
					End If
					Return _Complementar_Res_W
				End Get
			End Property

			''' <summary>
			''' One cache slot per column; Nothing means no cached aggregate for that column
			''' yet.
			''' </summary>
			Private _Liquido_W As AggregateParameter = Nothing
			''' <summary>
			''' Each slot starts as Nothing, the value the cached aggregate getters test before
			''' adding through the tear-off.
			''' </summary>
			Private _EmpresaLot_W As AggregateParameter = Nothing
			Private _EmpresaContab_W As AggregateParameter = Nothing
			Private _EmpresaPagamento_W As AggregateParameter = Nothing
			Private _EmpresaProc_W As AggregateParameter = Nothing
			Private _ObraLot_W As AggregateParameter = Nothing
			Private _ObraContab_W As AggregateParameter = Nothing
			Private _ObraPagamento_W As AggregateParameter = Nothing
			Private _ObraProc_W As AggregateParameter = Nothing
			Private _DataFolha_W As AggregateParameter = Nothing
			Private _TipoFolha_W As AggregateParameter = Nothing
			Private _Valor_W As AggregateParameter = Nothing
			Private _Valor_Pag_W As AggregateParameter = Nothing
			Private _CAP_W As AggregateParameter = Nothing
			Private _Tipo_PD_W As AggregateParameter = Nothing
			Private _Retencao_PD_W As AggregateParameter = Nothing
			Private _CodProvDesc_W As AggregateParameter = Nothing
			Private _NumProc_W As AggregateParameter = Nothing
			Private _NumProcPDC_W As AggregateParameter = Nothing
			Private _Cod_pes_W As AggregateParameter = Nothing
			Private _Nome_pes_W As AggregateParameter = Nothing
			Private _Reintegrado_W As AggregateParameter = Nothing
			Private _Tipo_W As AggregateParameter = Nothing
			Private _Ord_W As AggregateParameter = Nothing
			Private _DescCap_W As AggregateParameter = Nothing
			Private _DataPgto_W As AggregateParameter = Nothing
			Private _NumCapRH_W As AggregateParameter = Nothing
			Private _NumResFer_W As AggregateParameter = Nothing
			Private _DataAnoAqFerias_W As AggregateParameter = Nothing
			Private _DataRetorno_W As AggregateParameter = Nothing
			Private _NumReintegracao_W As AggregateParameter = Nothing
			Private _DataRescisao_W As AggregateParameter = Nothing
			Private _ContabilizaPagadora_CapEmp_W As AggregateParameter = Nothing
			Private _Tipo_RatRes_W As AggregateParameter = Nothing
			Private _Complementar_Res_W As AggregateParameter = Nothing
	
		''' <summary>
		''' Same paired clearing as WhereClauseReset. The slots and FlushAggregateParameters
		''' must both run, or the cached properties and the query disagree about which
		''' aggregates are active.
		''' </summary>
		Public Sub AggregateClauseReset()

			' Clearing these slots leaves the WhereClause slots untouched. Emptying both the
			' conditions and the aggregates of the Query takes both reset methods.
			_Liquido_W = Nothing
			_EmpresaLot_W = Nothing
			_EmpresaContab_W = Nothing
			_EmpresaPagamento_W = Nothing
			_EmpresaProc_W = Nothing
			_ObraLot_W = Nothing
			_ObraContab_W = Nothing
			_ObraPagamento_W = Nothing
			_ObraProc_W = Nothing
			_DataFolha_W = Nothing
			_TipoFolha_W = Nothing
			_Valor_W = Nothing
			_Valor_Pag_W = Nothing
			_CAP_W = Nothing
			_Tipo_PD_W = Nothing
			_Retencao_PD_W = Nothing
			_CodProvDesc_W = Nothing
			_NumProc_W = Nothing
			_NumProcPDC_W = Nothing
			_Cod_pes_W = Nothing
			_Nome_pes_W = Nothing
			_Reintegrado_W = Nothing
			_Tipo_W = Nothing
			_Ord_W = Nothing
			_DescCap_W = Nothing
			_DataPgto_W = Nothing
			_NumCapRH_W = Nothing
			_NumResFer_W = Nothing
			_DataAnoAqFerias_W = Nothing
			_DataRetorno_W = Nothing
			_NumReintegracao_W = Nothing
			_DataRescisao_W = Nothing
			_ContabilizaPagadora_CapEmp_W = Nothing
			_Tipo_RatRes_W = Nothing
			_Complementar_Res_W = Nothing
			' Aggregates added through the tear-off have no slot here, so this flush is the step
			' that drops them.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' Set by the constructor and read by the tear-off and by AggregateClauseReset to reach the
		''' Query.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter

		End Class

		''' <summary>
		''' One AggregateClause per entity, created on first use.
		''' </summary>
		Public ReadOnly Property Aggregate() As AggregateClause
			Get
				' Built on the first read and kept for the entity's life. AggregateClauseReset
				' empties it without replacing it.
				If _aggregateClause Is Nothing Then
					_aggregateClause = New AggregateClause(Me)
				End If
				Return _aggregateClause
			End Get
		End Property

		'Em tabelas simples, o aggreggate clause é um completo espelho do where clause, ou seja, todas as colunas são agregáveis, exceto BLOBs. Entretanto, como a 
		' maiorias das tabelas de usuário, será preciso retirar manualmente as indesejáveis.
		Private _aggregateClause As AggregateClause = Nothing
		#End Region	

		Public Overrides Sub AddNew()
			' Adds a blank row through the base and sets no column. The info overload below calls
			' MyBase.AddNew itself, so it never runs through this override.
			MyBase.AddNew()
				
		End Sub

		''' <summary>
		''' Loads every row of the view. The SQL text here is built from QuerySource alone with
		''' no parameter list, and the Boolean result is whatever LoadFromSql returns.
		''' </summary>
		Public Function LoadAll() As Boolean

			' Nothing is passed because the statement has no placeholders to bind.
			Dim listaParametros As ListDictionary = Nothing
			
	
			    ' Example: with the QuerySource set in New, the text is SELECT * FROM
			    ' VwContab_DecimoTerceiroRubrica. The name has no brackets here, unlike the INSERT
			    ' and DELETE text.
			    Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listaParametros, CommandTypeEnum.adCmdText)
			
		End Function

		''' <summary>
		''' COM callers cannot read the Const members of ColumnNames, so this returns an object
		''' that exposes them as properties; it is created once per entity and reused.
		''' </summary>
		Public Function ColumnNamesCOM() As VwContab_DecimoTerceiroRubricaColumnNames
			' Built on the first call, and no method here clears it. A COM caller therefore gets
			' the same names object from one entity every time.
			If _columnNamesCOM Is Nothing Then
				_columnNamesCOM = New VwContab_DecimoTerceiroRubricaColumnNames()
			End If
			Return _columnNamesCOM
		End Function

	''' <summary>
	''' Typed accessors act on the current row. Liquido is Integer, paired with an Int
	''' parameter. To tell a NULL column from a stored value, use IsColumnNull or s_Liquido
	''' rather than this getter.
	''' </summary>
	Public Overridable Property Liquido As Integer
		Get
			' Acts on the current row, so the value read depends on where Item, FindByPrimaryKey
			' or the base navigation last left the cursor.
			Return MyBase.GetInteger(MyBase.GetField(fields.Liquido, ColumnNames.Liquido))
		End Get
		Set(ByVal Value As Integer)
			' s_Liquido writes through Me.Liquido, so a derived class that overrides this property
			' also sees text writes. NULL writes through s_Liquido go to SetColumnNull and do not
			' pass through it.
			MyBase.SetInteger(MyBase.GetField(fields.Liquido, ColumnNames.Liquido), value)
		End Set
	End Property

	''' <summary>
	''' The Short properties (EmpresaLot, EmpresaContab, EmpresaPagamento, EmpresaProc,
	''' CodProvDesc) pair with SmallInt parameters, so only values from -32768 to 32767 can be
	''' assigned.
	''' </summary>
	Public Overridable Property EmpresaLot As Short
		Get
			' AddNew writes EmpresaLot on every call. EmpresaContab, EmpresaPagamento and
			' EmpresaProc are written only when the info column is not NULL.
			Return MyBase.GetShort(MyBase.GetField(fields.EmpresaLot, ColumnNames.EmpresaLot))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.EmpresaLot, ColumnNames.EmpresaLot), value)
		End Set
	End Property

	Public Overridable Property EmpresaContab As Short
		Get
			' AddNew reaches this setter only when the info's EmpresaContab is not NULL; otherwise
			' the column is set to NULL directly.
			Return MyBase.GetShort(MyBase.GetField(fields.EmpresaContab, ColumnNames.EmpresaContab))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.EmpresaContab, ColumnNames.EmpresaContab), value)
		End Set
	End Property

	Public Overridable Property EmpresaPagamento As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.EmpresaPagamento, ColumnNames.EmpresaPagamento))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.EmpresaPagamento, ColumnNames.EmpresaPagamento), value)
		End Set
	End Property

	Public Overridable Property EmpresaProc As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.EmpresaProc, ColumnNames.EmpresaProc))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.EmpresaProc, ColumnNames.EmpresaProc), value)
		End Set
	End Property

	''' <summary>
	''' The four Obra columns are strings paired with VarChar parameters declared 5 characters
	''' wide. ObraLot is required by ValidaDadosNotNull; the other three may be NULL.
	''' </summary>
	Public Overridable Property ObraLot As String
		Get
			' ObraLot is read with GetString and is the one Obra column that GetInfoData copies
			' without a NULL test.
			Return MyBase.GetString(MyBase.GetField(fields.ObraLot, ColumnNames.ObraLot))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.ObraLot, ColumnNames.ObraLot), value)
		End Set
	End Property

	Public Overridable Property ObraContab As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ObraContab, ColumnNames.ObraContab))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.ObraContab, ColumnNames.ObraContab), value)
		End Set
	End Property

	Public Overridable Property ObraPagamento As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ObraPagamento, ColumnNames.ObraPagamento))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.ObraPagamento, ColumnNames.ObraPagamento), value)
		End Set
	End Property

	Public Overridable Property ObraProc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ObraProc, ColumnNames.ObraProc))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.ObraProc, ColumnNames.ObraProc), value)
		End Set
	End Property

	''' <summary>
	''' DataFolha is the only required date column; DataPgto, DataAnoAqFerias, DataRetorno and
	''' DataRescisao may be NULL, and AddNew and GetInfoData test them before copying.
	''' </summary>
	Public Overridable Property DataFolha As DateTime
		Get
			' A loaded row may hold any DataFolha, including the midnight constant that
			' ValidaDadosNotNull rejects. That check applies only to info objects passed to
			' AddNew, Insert and Alter.
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataFolha, ColumnNames.DataFolha))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataFolha, ColumnNames.DataFolha), value)
		End Set
	End Property

	Public Overridable Property TipoFolha As String
		Get
			' TipoFolha is written on every AddNew after ValidaDadosNotNull has confirmed that it
			' is not Nothing.
			Return MyBase.GetString(MyBase.GetField(fields.TipoFolha, ColumnNames.TipoFolha))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.TipoFolha, ColumnNames.TipoFolha), value)
		End Set
	End Property

	''' <summary>
	''' Valor and Valor_Pag are Double, i.e. binary floating point: 0.1 + 0.2 gives
	''' 0.30000000000000004, which matters when summing or comparing amounts.
	''' </summary>
	Public Overridable Property Valor As Double
		Get
			' GetInfoData reads Valor only after IsColumnNull returns False, so a NULL Valor never
			' passes through this getter on that path.
			Return MyBase.GetDouble(MyBase.GetField(fields.Valor, ColumnNames.Valor))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Valor, ColumnNames.Valor), value)
		End Set
	End Property

	Public Overridable Property Valor_Pag As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Valor_Pag, ColumnNames.Valor_Pag))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Valor_Pag, ColumnNames.Valor_Pag), value)
		End Set
	End Property

	Public Overridable Property CAP As String
		Get
			' CAP is a nullable string. AddNew calls this setter only when the info's CAP is not
			' NULL.
			Return MyBase.GetString(MyBase.GetField(fields.CAP, ColumnNames.CAP))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CAP, ColumnNames.CAP), value)
		End Set
	End Property

	Public Overridable Property Tipo_PD As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Tipo_PD, ColumnNames.Tipo_PD))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Tipo_PD, ColumnNames.Tipo_PD), value)
		End Set
	End Property

	''' <summary>
	''' Boolean paired with a Bit parameter; AddNew copies it without a NULL check.
	''' </summary>
	Public Overridable Property Retencao_PD As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.Retencao_PD, ColumnNames.Retencao_PD))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.Retencao_PD, ColumnNames.Retencao_PD), value)
		End Set
	End Property

	Public Overridable Property CodProvDesc As Short
		Get
			' CodProvDesc is a Short that AddNew and GetInfoData copy without a NULL test, unlike
			' the other Short columns except EmpresaLot.
			Return MyBase.GetShort(MyBase.GetField(fields.CodProvDesc, ColumnNames.CodProvDesc))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.CodProvDesc, ColumnNames.CodProvDesc), value)
		End Set
	End Property

	Public Overridable Property NumProc As Integer
		Get
			' NumProc is nullable, so AddNew calls this setter only when the info column holds a
			' value.
			Return MyBase.GetInteger(MyBase.GetField(fields.NumProc, ColumnNames.NumProc))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumProc, ColumnNames.NumProc), value)
		End Set
	End Property

	Public Overridable Property NumProcPDC As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumProcPDC, ColumnNames.NumProcPDC))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumProcPDC, ColumnNames.NumProcPDC), value)
		End Set
	End Property

	Public Overridable Property Cod_pes As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Cod_pes, ColumnNames.Cod_pes))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Cod_pes, ColumnNames.Cod_pes), value)
		End Set
	End Property

	Public Overridable Property Nome_pes As String
		Get
			' Nome_pes is nullable text. GetInfoData reads it only when IsColumnNull returns
			' False.
			Return MyBase.GetString(MyBase.GetField(fields.Nome_pes, ColumnNames.Nome_pes))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Nome_pes, ColumnNames.Nome_pes), value)
		End Set
	End Property

	''' <summary>
	''' Reintegrado is Byte, paired with TinyInt, so the range is 0 to 255.
	''' </summary>
	Public Overridable Property Reintegrado As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Reintegrado, ColumnNames.Reintegrado))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Reintegrado, ColumnNames.Reintegrado), value)
		End Set
	End Property

	''' <summary>
	''' Tipo is required and declared 54 characters wide in Parameters.
	''' </summary>
	Public Overridable Property Tipo As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Tipo, ColumnNames.Tipo))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Tipo, ColumnNames.Tipo), value)
		End Set
	End Property

	Public Overridable Property Ord As Integer
		Get
			' Ord is written on every AddNew and copied by GetInfoData without a NULL check.
			Return MyBase.GetInteger(MyBase.GetField(fields.Ord, ColumnNames.Ord))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Ord, ColumnNames.Ord), value)
		End Set
	End Property

	Public Overridable Property DescCap As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.DescCap, ColumnNames.DescCap))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.DescCap, ColumnNames.DescCap), value)
		End Set
	End Property

	Public Overridable Property DataPgto As DateTime
		Get
			' DataPgto is nullable, so AddNew sets it through this setter only when the info's
			' DataPgto is not NULL.
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataPgto, ColumnNames.DataPgto))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataPgto, ColumnNames.DataPgto), value)
		End Set
	End Property

	Public Overridable Property NumCapRH As Integer
		Get
			' NumCapRH is one of the Integers that AddNew and GetInfoData copy unconditionally.
			Return MyBase.GetInteger(MyBase.GetField(fields.NumCapRH, ColumnNames.NumCapRH))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumCapRH, ColumnNames.NumCapRH), value)
		End Set
	End Property

	Public Overridable Property NumResFer As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumResFer, ColumnNames.NumResFer))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumResFer, ColumnNames.NumResFer), value)
		End Set
	End Property

	Public Overridable Property DataAnoAqFerias As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAnoAqFerias, ColumnNames.DataAnoAqFerias))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAnoAqFerias, ColumnNames.DataAnoAqFerias), value)
		End Set
	End Property

	Public Overridable Property DataRetorno As DateTime
		Get
			' DataRetorno is nullable. Read it through s_DataRetorno or after IsColumnNull to tell
			' a NULL apart from a stored date.
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataRetorno, ColumnNames.DataRetorno))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataRetorno, ColumnNames.DataRetorno), value)
		End Set
	End Property

	Public Overridable Property NumReintegracao As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumReintegracao, ColumnNames.NumReintegracao))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumReintegracao, ColumnNames.NumReintegracao), value)
		End Set
	End Property

	Public Overridable Property DataRescisao As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataRescisao, ColumnNames.DataRescisao))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataRescisao, ColumnNames.DataRescisao), value)
		End Set
	End Property

	''' <summary>
	''' Boolean paired with a Bit parameter; AddNew copies it without a NULL check.
	''' </summary>
	Public Overridable Property ContabilizaPagadora_CapEmp As Boolean
		Get
			' Written on every AddNew and copied by GetInfoData without a NULL check, the same as
			' Retencao_PD.
			Return MyBase.GetBoolean(MyBase.GetField(fields.ContabilizaPagadora_CapEmp, ColumnNames.ContabilizaPagadora_CapEmp))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.ContabilizaPagadora_CapEmp, ColumnNames.ContabilizaPagadora_CapEmp), value)
		End Set
	End Property

	Public Overridable Property Tipo_RatRes As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Tipo_RatRes, ColumnNames.Tipo_RatRes))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Tipo_RatRes, ColumnNames.Tipo_RatRes), value)
		End Set
	End Property

	Public Overridable Property Complementar_Res As Integer
		Get
			' Complementar_Res is nullable and is the last column of the row, matching its last
			' place in CreateParameters.
			Return MyBase.GetInteger(MyBase.GetField(fields.Complementar_Res, ColumnNames.Complementar_Res))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Complementar_Res, ColumnNames.Complementar_Res), value)
		End Set
	End Property


	''' <summary>
	''' The s_ properties are a text view of each column where the empty string stands for NULL
	''' both ways. A NULL column reads as "", and assigning "" writes NULL. VB compares Nothing
	''' equal to "", so assigning Nothing also writes NULL.
	''' </summary>
	Public overridable Property s_Liquido As String
	Get
		' The NULL test uses the column name alone, before GetField is reached, so a NULL column
		' never goes through GetIntegerAsString.
		If IsColumnNull(ColumnNames.Liquido) Then
			Return String.Empty
		Else
			' Example: a stored 42 comes back as the text that GetIntegerAsString produces for 42.
			' Only a NULL gives the empty string.
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Liquido, ColumnNames.Liquido))
		End If
	End Get
	Set(ByVal value As String)
		If String.Empty = value Then
			MyBase.SetColumnNull(ColumnNames.Liquido)
		Else
			' Only the exact empty string takes the NULL path. Any other text, including
			' spaces, is converted by SetIntegerAsString and then goes through the typed
			' setter.
			Me.Liquido = MyBase.SetIntegerAsString(value)
		End If
	End Set
	End Property

	Public overridable Property s_EmpresaLot As String
	Get
		If IsColumnNull(ColumnNames.EmpresaLot) Then
			Return String.Empty
		Else
			Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaLot, ColumnNames.EmpresaLot))
		End If
	End Get
	Set(ByVal value As String)
		If String.Empty = value Then
			MyBase.SetColumnNull(ColumnNames.EmpresaLot)
		Else
			' SetShortAsString supplies the Short assigned to Me.EmpresaLot. Text such as 40000 is
			' beyond 32767 and cannot be held in that Short.
			Me.EmpresaLot = MyBase.SetShortAsString(value)
		End If
	End Set
	End Property

	Public overridable Property s_EmpresaContab As String
	Get
		If IsColumnNull(ColumnNames.EmpresaContab) Then
			Return String.Empty
		Else
			Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaContab, ColumnNames.EmpresaContab))
		End If
	End Get
	Set(ByVal value As String)
		If String.Empty = value Then
			MyBase.SetColumnNull(ColumnNames.EmpresaContab)
		Else
			' A conversion error from SetShortAsString happens before the assignment, so the
			' column keeps its earlier value.
			Me.EmpresaContab = MyBase.SetShortAsString(value)
		End If
	End Set
	End Property

	Public overridable Property s_EmpresaPagamento As String
	Get
		If IsColumnNull(ColumnNames.EmpresaPagamento) Then
			Return String.Empty
		Else
			Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaPagamento, ColumnNames.EmpresaPagamento))
		End If
	End Get
	Set(ByVal value As String)
		If String.Empty = value Then
			MyBase.SetColumnNull(ColumnNames.EmpresaPagamento)
		Else
			Me.EmpresaPagamento = MyBase.SetShortAsString(value)
		End If
	End Set
	End Property

	Public overridable Property s_EmpresaProc As String
	Get
		If IsColumnNull(ColumnNames.EmpresaProc) Then
			Return String.Empty
		Else
			Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaProc, ColumnNames.EmpresaProc))
		End If
	End Get
	Set(ByVal value As String)
		If String.Empty = value Then
			MyBase.SetColumnNull(ColumnNames.EmpresaProc)
		Else
			Me.EmpresaProc = MyBase.SetShortAsString(value)
		End If
	End Set
	End Property

	''' <summary>
	''' For string columns an empty value cannot be stored through s_ObraLot: "" always becomes
	''' NULL. The same holds for every string-backed s_ property.
	''' </summary>
	Public overridable Property s_ObraLot As String
	Get
		If IsColumnNull(ColumnNames.ObraLot) Then
			Return String.Empty
		Else
			' Round trip: a stored empty ObraLot reads back as an empty string here, and writing
			' that string back sets NULL. Reading and rewriting an empty ObraLot through these
			' properties therefore changes it to NULL.
			Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraLot, ColumnNames.ObraLot))
		End If
	End Get
	Set(ByVal value As String)
		If String.Empty = value Then
			MyBase.SetColumnNull(ColumnNames.ObraLot)
		Else
			Me.ObraLot = MyBase.SetStringAsString(value)
		End If
	End Set
	End Property

	Public overridable Property s_ObraContab As String
	Get
		If IsColumnNull(ColumnNames.ObraContab) Then
			Return String.Empty
		Else
			Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraContab, ColumnNames.ObraContab))
		End If
	End Get
	Set(ByVal value As String)
		If String.Empty = value Then
			MyBase.SetColumnNull(ColumnNames.ObraContab)
		Else
			Me.ObraContab = MyBase.SetStringAsString(value)
		End If
	End Set
	End Property

	Public overridable Property s_ObraPagamento As String
	Get
		If IsColumnNull(ColumnNames.ObraPagamento) Then
			Return String.Empty
		Else
			Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraPagamento, ColumnNames.ObraPagamento))
		End If
	End Get
	Set(ByVal value As String)
		If String.Empty = value Then
			MyBase.SetColumnNull(ColumnNames.ObraPagamento)
		Else
			Me.ObraPagamento = MyBase.SetStringAsString(value)
		End If
	End Set
	End Property

	Public overridable Property s_ObraProc As String
	Get
		If IsColumnNull(ColumnNames.ObraProc) Then
			Return String.Empty
		Else
			Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraProc, ColumnNames.ObraProc))
		End If
	End Get
	Set(ByVal value As String)
		If String.Empty = value Then
			MyBase.SetColumnNull(ColumnNames.ObraProc)
		Else
			Me.ObraProc = MyBase.SetStringAsString(value)
		End If
	End Set
	End Property

	''' <summary>
	''' The text format both ways is the one used by the base class's DateTime string helpers.
	''' </summary>
	Public overridable Property s_DataFolha As String
	Get
		If IsColumnNull(ColumnNames.DataFolha) Then
			Return String.Empty
		Else
			Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataFolha, ColumnNames.DataFolha))
		End If
	End Get
	Set(ByVal value As String)
		If String.Empty = value Then
			MyBase.SetColumnNull(ColumnNames.DataFolha)
		Else
			' ValidaDadosNotNull does not run on this path, so any text that SetDateTimeAsString
			' accepts is stored in DataFolha.
			Me.DataFolha = MyBase.SetDateTimeAsString(value)
		End If
	End Set
	End Property

	Public overridable Property s_TipoFolha As String
	Get
		If IsColumnNull(ColumnNames.TipoFolha) Then
			Return String.Empty
		Else
			Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoFolha, ColumnNames.TipoFolha))
		End If
	End Get
	Set(ByVal value As String)
		If String.Empty = value Then
			MyBase.SetColumnNull(ColumnNames.TipoFolha)
		Else
			Me.TipoFolha = MyBase.SetStringAsString(value)
		End If
	End Set
	End Property

	''' <summary>
	''' Text is converted by the base class's Double helpers, so formatting and parsing of
	''' decimals follow them.
	''' </summary>
	Public overridable Property s_Valor As String
	Get
		If IsColumnNull(ColumnNames.Valor) Then
			Return String.Empty
		Else
			Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor, ColumnNames.Valor))
		End If
	End Get
	Set(ByVal value As String)
		If String.Empty = value Then
			MyBase.SetColumnNull(ColumnNames.Valor)
		Else
			' Example: s_Valor = "" stores NULL, while s_Valor = "0" stores zero. They read back
			' as the empty string and as the text for 0.
			Me.Valor = MyBase.SetDoubleAsString(value)
		End If
	End Set
	End Property

	Public overridable Property s_Valor_Pag As String
	Get
		If IsColumnNull(ColumnNames.Valor_Pag) Then
			Return String.Empty
		Else
			Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor_Pag, ColumnNames.Valor_Pag))
		End If
	End Get
	Set(ByVal value As String)
		If String.Empty = value Then
			MyBase.SetColumnNull(ColumnNames.Valor_Pag)
		Else
			Me.Valor_Pag = MyBase.SetDoubleAsString(value)
		End If
	End Set
	End Property

	Public overridable Property s_CAP As String
	Get
		If IsColumnNull(ColumnNames.CAP) Then
			Return String.Empty
		Else
			Return MyBase.GetStringAsString(MyBase.GetField(fields.CAP, ColumnNames.CAP))
		End If
	End Get
	Set(ByVal value As String)
		If String.Empty = value Then
			MyBase.SetColumnNull(ColumnNames.CAP)
		Else
			Me.CAP = MyBase.SetStringAsString(value)
		End If
	End Set
	End Property

	Public overridable Property s_Tipo_PD As String
	Get
		If IsColumnNull(ColumnNames.Tipo_PD) Then
			Return String.Empty
		Else
			Return MyBase.GetStringAsString(MyBase.GetField(fields.Tipo_PD, ColumnNames.Tipo_PD))
		End If
	End Get
	Set(ByVal value As String)
		If String.Empty = value Then
			MyBase.SetColumnNull(ColumnNames.Tipo_PD)
		Else
			Me.Tipo_PD = MyBase.SetStringAsString(value)
		End If
	End Set
	End Property

	''' <summary>
	''' Text is converted by SetBooleanAsString; only "" maps to NULL.
	''' </summary>
	Public overridable Property s_Retencao_PD As String
	Get
		If IsColumnNull(ColumnNames.Retencao_PD) Then
			Return String.Empty
		Else
			Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Retencao_PD, ColumnNames.Retencao_PD))
		End If
	End Get
	Set(ByVal value As String)
		If String.Empty = value Then
			MyBase.SetColumnNull(ColumnNames.Retencao_PD)
		Else
			Me.Retencao_PD = MyBase.SetBooleanAsString(value)
		End If
	End Set
	End Property

	Public overridable Property s_CodProvDesc As String
	Get
		If IsColumnNull(ColumnNames.CodProvDesc) Then
			Return String.Empty
		Else
			Return MyBase.GetShortAsString(MyBase.GetField(fields.CodProvDesc, ColumnNames.CodProvDesc))
		End If
	End Get
	Set(ByVal value As String)
		If String.Empty = value Then
			MyBase.SetColumnNull(ColumnNames.CodProvDesc)
		Else
			Me.CodProvDesc = MyBase.SetShortAsString(value)
		End If
	End Set
	End Property

	Public overridable Property s_NumProc As String
	Get
		If IsColumnNull(ColumnNames.NumProc) Then
			Return String.Empty
		Else
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc, ColumnNames.NumProc))
		End If
	End Get
	Set(ByVal value As String)
		If String.Empty = value Then
			MyBase.SetColumnNull(ColumnNames.NumProc)
		Else
			' SetIntegerAsString runs before the typed setter. If it throws, NumProc is left
			' unchanged.
			Me.NumProc = MyBase.SetIntegerAsString(value)
		End If
	End Set
	End Property

	Public overridable Property s_NumProcPDC As String
	Get
		If IsColumnNull(ColumnNames.NumProcPDC) Then
			Return String.Empty
		Else
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProcPDC, ColumnNames.NumProcPDC))
		End If
	End Get
	Set(ByVal value As String)
		If String.Empty = value Then
			MyBase.SetColumnNull(ColumnNames.NumProcPDC)
		Else
			Me.NumProcPDC = MyBase.SetIntegerAsString(value)
		End If
	End Set
	End Property

	Public overridable Property s_Cod_pes As String
	Get
		If IsColumnNull(ColumnNames.Cod_pes) Then
			Return String.Empty
		Else
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Cod_pes, ColumnNames.Cod_pes))
		End If
	End Get
	Set(ByVal value As String)
		If String.Empty = value Then
			MyBase.SetColumnNull(ColumnNames.Cod_pes)
		Else
			Me.Cod_pes = MyBase.SetIntegerAsString(value)
		End If
	End Set
	End Property

	Public overridable Property s_Nome_pes As String
	Get
		If IsColumnNull(ColumnNames.Nome_pes) Then
			Return String.Empty
		Else
			Return MyBase.GetStringAsString(MyBase.GetField(fields.Nome_pes, ColumnNames.Nome_pes))
		End If
	End Get
	Set(ByVal value As String)
		If String.Empty = value Then
			MyBase.SetColumnNull(ColumnNames.Nome_pes)
		Else
			Me.Nome_pes = MyBase.SetStringAsString(value)
		End If
	End Set
	End Property

	Public overridable Property s_Reintegrado As String
	Get
		If IsColumnNull(ColumnNames.Reintegrado) Then
			Return String.Empty
		Else
			Return MyBase.GetByteAsString(MyBase.GetField(fields.Reintegrado, ColumnNames.Reintegrado))
		End If
	End Get
	Set(ByVal value As String)
		If String.Empty = value Then
			MyBase.SetColumnNull(ColumnNames.Reintegrado)
		Else
			' SetByteAsString supplies the Byte assigned to Me.Reintegrado. Text such as 300 is
			' past 255 and cannot be held in a Byte.
			Me.Reintegrado = MyBase.SetByteAsString(value)
		End If
	End Set
	End Property

	Public overridable Property s_Tipo As String
	Get
		If IsColumnNull(ColumnNames.Tipo) Then
			Return String.Empty
		Else
			Return MyBase.GetStringAsString(MyBase.GetField(fields.Tipo, ColumnNames.Tipo))
		End If
	End Get
	Set(ByVal value As String)
		If String.Empty = value Then
			MyBase.SetColumnNull(ColumnNames.Tipo)
		Else
			Me.Tipo = MyBase.SetStringAsString(value)
		End If
	End Set
	End Property

	Public overridable Property s_Ord As String
	Get
		If IsColumnNull(ColumnNames.Ord) Then
			Return String.Empty
		Else
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Ord, ColumnNames.Ord))
		End If
	End Get
	Set(ByVal value As String)
		If String.Empty = value Then
			MyBase.SetColumnNull(ColumnNames.Ord)
		Else
			Me.Ord = MyBase.SetIntegerAsString(value)
		End If
	End Set
	End Property

	Public overridable Property s_DescCap As String
	Get
		If IsColumnNull(ColumnNames.DescCap) Then
			Return String.Empty
		Else
			Return MyBase.GetStringAsString(MyBase.GetField(fields.DescCap, ColumnNames.DescCap))
		End If
	End Get
	Set(ByVal value As String)
		If String.Empty = value Then
			MyBase.SetColumnNull(ColumnNames.DescCap)
		Else
			Me.DescCap = MyBase.SetStringAsString(value)
		End If
	End Set
	End Property

	Public overridable Property s_DataPgto As String
	Get
		If IsColumnNull(ColumnNames.DataPgto) Then
			Return String.Empty
		Else
			Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataPgto, ColumnNames.DataPgto))
		End If
	End Get
	Set(ByVal value As String)
		If String.Empty = value Then
			MyBase.SetColumnNull(ColumnNames.DataPgto)
		Else
			' For this nullable date, assigning an empty string is the way to clear it to NULL
			' through text.
			Me.DataPgto = MyBase.SetDateTimeAsString(value)
		End If
	End Set
	End Property

	Public overridable Property s_NumCapRH As String
	Get
		If IsColumnNull(ColumnNames.NumCapRH) Then
			Return String.Empty
		Else
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCapRH, ColumnNames.NumCapRH))
		End If
	End Get
	Set(ByVal value As String)
		If String.Empty = value Then
			MyBase.SetColumnNull(ColumnNames.NumCapRH)
		Else
			Me.NumCapRH = MyBase.SetIntegerAsString(value)
		End If
	End Set
	End Property

	Public overridable Property s_NumResFer As String
	Get
		If IsColumnNull(ColumnNames.NumResFer) Then
			Return String.Empty
		Else
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumResFer, ColumnNames.NumResFer))
		End If
	End Get
	Set(ByVal value As String)
		If String.Empty = value Then
			MyBase.SetColumnNull(ColumnNames.NumResFer)
		Else
			Me.NumResFer = MyBase.SetIntegerAsString(value)
		End If
	End Set
	End Property

	Public overridable Property s_DataAnoAqFerias As String
	Get
		If IsColumnNull(ColumnNames.DataAnoAqFerias) Then
			Return String.Empty
		Else
			Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAnoAqFerias, ColumnNames.DataAnoAqFerias))
		End If
	End Get
	Set(ByVal value As String)
		If String.Empty = value Then
			MyBase.SetColumnNull(ColumnNames.DataAnoAqFerias)
		Else
			Me.DataAnoAqFerias = MyBase.SetDateTimeAsString(value)
		End If
	End Set
	End Property

	Public overridable Property s_DataRetorno As String
	Get
		If IsColumnNull(ColumnNames.DataRetorno) Then
			Return String.Empty
		Else
			Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataRetorno, ColumnNames.DataRetorno))
		End If
	End Get
	Set(ByVal value As String)
		If String.Empty = value Then
			MyBase.SetColumnNull(ColumnNames.DataRetorno)
		Else
			Me.DataRetorno = MyBase.SetDateTimeAsString(value)
		End If
	End Set
	End Property

	Public overridable Property s_NumReintegracao As String
	Get
		If IsColumnNull(ColumnNames.NumReintegracao) Then
			Return String.Empty
		Else
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumReintegracao, ColumnNames.NumReintegracao))
		End If
	End Get
	Set(ByVal value As String)
		If String.Empty = value Then
			MyBase.SetColumnNull(ColumnNames.NumReintegracao)
		Else
			Me.NumReintegracao = MyBase.SetIntegerAsString(value)
		End If
	End Set
	End Property

	Public overridable Property s_DataRescisao As String
	Get
		If IsColumnNull(ColumnNames.DataRescisao) Then
			Return String.Empty
		Else
			Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataRescisao, ColumnNames.DataRescisao))
		End If
	End Get
	Set(ByVal value As String)
		If String.Empty = value Then
			MyBase.SetColumnNull(ColumnNames.DataRescisao)
		Else
			Me.DataRescisao = MyBase.SetDateTimeAsString(value)
		End If
	End Set
	End Property

	Public overridable Property s_ContabilizaPagadora_CapEmp As String
	Get
		If IsColumnNull(ColumnNames.ContabilizaPagadora_CapEmp) Then
			Return String.Empty
		Else
			Return MyBase.GetBooleanAsString(MyBase.GetField(fields.ContabilizaPagadora_CapEmp, ColumnNames.ContabilizaPagadora_CapEmp))
		End If
	End Get
	Set(ByVal value As String)
		If String.Empty = value Then
			MyBase.SetColumnNull(ColumnNames.ContabilizaPagadora_CapEmp)
		Else
			' The converted Boolean passes through the overridable typed property, so overrides
			' see text writes here too.
			Me.ContabilizaPagadora_CapEmp = MyBase.SetBooleanAsString(value)
		End If
	End Set
	End Property

	Public overridable Property s_Tipo_RatRes As String
	Get
		If IsColumnNull(ColumnNames.Tipo_RatRes) Then
			Return String.Empty
		Else
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Tipo_RatRes, ColumnNames.Tipo_RatRes))
		End If
	End Get
	Set(ByVal value As String)
		If String.Empty = value Then
			MyBase.SetColumnNull(ColumnNames.Tipo_RatRes)
		Else
			Me.Tipo_RatRes = MyBase.SetIntegerAsString(value)
		End If
	End Set
	End Property

	Public overridable Property s_Complementar_Res As String
	Get
		If IsColumnNull(ColumnNames.Complementar_Res) Then
			Return String.Empty
		Else
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Complementar_Res, ColumnNames.Complementar_Res))
		End If
	End Get
	Set(ByVal value As String)
		If String.Empty = value Then
			MyBase.SetColumnNull(ColumnNames.Complementar_Res)
		Else
			' The last text property, in the same column order as the typed properties and
			' CreateParameters.
			Me.Complementar_Res = MyBase.SetIntegerAsString(value)
		End If
	End Set
	End Property


	Protected Overrides Function GetInsertCommand() As Command
		' A new command on every call, so the parameters appended by CreateParameters do not pile
		' up across calls.
		Dim cmd As Command = New CommandClass()
		Dim sql1 As system.Text.StringBuilder = New System.Text.StringBuilder()
		Dim sql2 As system.Text.StringBuilder = New System.Text.StringBuilder()

			cmd.CommandType = CommandTypeEnum.adCmdText

			' Must run before the loop, since both column lists are built from cmd.Parameters.
			CreateParameters(cmd)

			Dim p as Parameter
			For Each p In cmd.Parameters
				' Replace removes every "@" in the name, so a parameter name must be "@"
				' followed by the exact column name, or the INSERT names a wrong column.
				sql1.Append("[" + p.Name.Replace("@","") + "],")
				' Appending one marker for each name keeps the two lists the same length: 35 names
				' and 35 markers.
				sql2.Append("?,")
			next
			
			' ToString(0, Length - 1) drops the trailing comma from both lists. It needs at
			' least one parameter, and CreateParameters always appends 35.
			cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sql1.ToString(0, sql1.Length - 1), sql2.ToString(0, sql2.Length - 1))
				
		' Example, assuming each parameter is named @ plus its column: the text starts INSERT INTO
		' [VwContab_DecimoTerceiroRubrica] ([Liquido],[EmpresaLot], and ends with VALUES holding
		' 35 markers.
		Return cmd
	End Function

	''' <summary>
	''' The UPDATE text comes from GetSQLUpdate over the full parameter list, so every column
	''' takes part in it.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		' Parameters are built just as for the insert, so the update works from the same 35
		' entries in the same order.
		Dim cmd As Command = New CommandClass()
			cmd.CommandType = CommandTypeEnum.adCmdText

			CreateParameters(cmd)
			cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	''' <summary>
	''' CriaDeclaracaoParametros runs before the DELETE text is appended and before any
	''' parameter is added to this command. The row is chosen by GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim sql As System.Text.StringBuilder = New System.Text.StringBuilder()
		Dim cmd As Command = New CommandClass()

			' Unlike insert and update, CreateParameters is not called, so no Parameters entry is
			' appended here. The row condition comes entirely from GetWherePrimaryKey.
			cmd.CommandType = CommandTypeEnum.adCmdText
			cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
			' The += appends to whatever CriaDeclaracaoParametros returned, so any declaration
			' text comes before the DELETE in the same command text.
			cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
		Return cmd
	End Function

	''' <summary>
	''' Order matters: the INSERT binds its "?" markers by position, so this list fixes the
	''' column order of both lists. A new column needs an entry here and in Parameters,
	''' ColumnNames and MyFields.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd as Command)
	' Position 1. Counting down, DataFolha is 10th and Complementar_Res is 35th, so the 10th
	' marker in the INSERT binds DataFolha.
	cmd.Parameters.Append(Parameters.Liquido)
	cmd.Parameters.Append(Parameters.EmpresaLot)
	cmd.Parameters.Append(Parameters.EmpresaContab)
	cmd.Parameters.Append(Parameters.EmpresaPagamento)
	cmd.Parameters.Append(Parameters.EmpresaProc)
	cmd.Parameters.Append(Parameters.ObraLot)
	cmd.Parameters.Append(Parameters.ObraContab)
	cmd.Parameters.Append(Parameters.ObraPagamento)
	cmd.Parameters.Append(Parameters.ObraProc)
	cmd.Parameters.Append(Parameters.DataFolha)
	cmd.Parameters.Append(Parameters.TipoFolha)
	' Valor and Valor_Pag are positions 12 and 13.
	cmd.Parameters.Append(Parameters.Valor)
	cmd.Parameters.Append(Parameters.Valor_Pag)
	cmd.Parameters.Append(Parameters.CAP)
	cmd.Parameters.Append(Parameters.Tipo_PD)
	cmd.Parameters.Append(Parameters.Retencao_PD)
	cmd.Parameters.Append(Parameters.CodProvDesc)
	cmd.Parameters.Append(Parameters.NumProc)
	cmd.Parameters.Append(Parameters.NumProcPDC)
	cmd.Parameters.Append(Parameters.Cod_pes)
	cmd.Parameters.Append(Parameters.Nome_pes)
	cmd.Parameters.Append(Parameters.Reintegrado)
	cmd.Parameters.Append(Parameters.Tipo)
	cmd.Parameters.Append(Parameters.Ord)
	cmd.Parameters.Append(Parameters.DescCap)
	cmd.Parameters.Append(Parameters.DataPgto)
	cmd.Parameters.Append(Parameters.NumCapRH)
	cmd.Parameters.Append(Parameters.NumResFer)
	cmd.Parameters.Append(Parameters.DataAnoAqFerias)
	cmd.Parameters.Append(Parameters.DataRetorno)
	cmd.Parameters.Append(Parameters.NumReintegracao)
	cmd.Parameters.Append(Parameters.DataRescisao)
	cmd.Parameters.Append(Parameters.ContabilizaPagadora_CapEmp)
	cmd.Parameters.Append(Parameters.Tipo_RatRes)
	' The last of 35 entries. A column appended after it becomes the 36th name and marker in the
	' INSERT.
	cmd.Parameters.Append(Parameters.Complementar_Res)
	End Sub

#Region "Standard Navigation Methods"
       ''' <summary>
       ''' Moves the cursor to a zero-based row index, always starting from a Rewind. With RowCount
       ''' 3: Item(0) or any negative index stays on the first row, Item(2) moves twice to the
       ''' third row, and Item(3) or higher ends on the last row. Each call costs as many moves as
       ''' the index.
       ''' </summary>
       public Sub Item(ByVal Index As Integer)
           ' The loop counter is shared by both branches; Index itself is never changed.
           Dim i As Integer

           ' An index at or past the end moves RowCount - 1 times, leaving the cursor on the
           ' last row instead of raising an error.
           If Index >= Me.RowCount Then
               Me.Rewind()

               ' Example: with RowCount 1 the range is 0 To -1 and no move happens. With RowCount
               ' 0, Index 0 also takes this branch, and 0 To -2 runs no moves after the Rewind.
               For i = 0 To Me.RowCount - 2
                   Me.MoveNext()
               Next
           Else
               ' Zero and negative indexes are treated alike: the cursor stays on the first row
               ' after Rewind.
               If Index <= 0 Then
                   Me.Rewind()
               Else
                   Me.Rewind()

                   ' Example: Index 5 with RowCount 10 runs i from 0 to 4, five MoveNext calls,
                   ' ending on the sixth row.
                   For i = 0 To Index - 1
                       Me.MoveNext()
                   Next
               End If
           End If

       End Sub
#End Region

		''' <summary>
		''' Single validation entry point used by AddNew, Insert and Alter; it runs only the
		''' not-null check.
		''' </summary>
		Private Sub ValidaDados(ByVal objVwContab_DecimoTerceiroRubricaInfo As VwContab_DecimoTerceiroRubricaInfo)
			' AddNew, Insert and Alter all call this one method, so a rule added here applies to
			' all three.
			Try
				ValidaDadosNotNull(objVwContab_DecimoTerceiroRubricaInfo)
			Catch ex As Exception
				' Throw with no argument rethrows the same exception with its original stack;
				' this Try block does not change what the caller sees.
				Throw
			End Try
		End Sub


		''' <summary>
		''' A Nothing info makes the first property read throw a NullReferenceException, which the
		''' Catch below rethrows unchanged.
		''' </summary>
		Private Sub ValidaDadosNotNull(ByVal objVwContab_DecimoTerceiroRubricaInfo As VwContab_DecimoTerceiroRubricaInfo)

			' Collects every missing required column before failing, so one exception names
			' all of them. Example: with ObraLot and Tipo missing the list is "ObraLot,Tipo,",
			' trailing comma included.
			Dim msgCampos As String = ""
			' String columns are tested only for Nothing, so an empty string passes.
			' Value-typed required columns such as Liquido cannot be Nothing and are not
			' checked here.
			Try
#Region "Validação Somente nas Colunas Not Null (ou seja obrigatórias)"
   '--' Grava a lista de informação ao usuário se os campos obrigatórios não-nulos
				If objVwContab_DecimoTerceiroRubricaInfo.ObraLot Is Nothing = True THen
					' The checks run in a fixed order, so the names always appear as ObraLot,
					' DataFolha, TipoFolha, Tipo_PD, Tipo. Example: DataFolha at the constant and
					' Tipo_PD Nothing give "DataFolha,Tipo_PD,".
					msgCampos += "ObraLot,"
				End If
				' Date is a value type and cannot be Nothing, so DataFolha is compared with a
				' fixed midnight constant instead; a DataFolha equal to it is reported as missing.
				If objVwContab_DecimoTerceiroRubricaInfo.DataFolha = cDate("#12:00:00 AM#") THen
					msgCampos += "DataFolha,"
				End If
				If objVwContab_DecimoTerceiroRubricaInfo.TipoFolha Is Nothing = True THen
					msgCampos += "TipoFolha,"
				End If
				If objVwContab_DecimoTerceiroRubricaInfo.Tipo_PD Is Nothing = True THen
					msgCampos += "Tipo_PD,"
				End If
				If objVwContab_DecimoTerceiroRubricaInfo.Tipo Is Nothing = True THen
					msgCampos += "Tipo,"
				End If
			' An empty msgCampos means no required column is missing, and the method returns
			' normally.
			If msgCampos <> "" Then
				' The first argument is an empty string; the column list travels in msgCampos.
				Throw New ExceptionValoresInvalidos("", msgCampos)
			End If
#End Region
			Catch ex As Exception
				' The ExceptionValoresInvalidos thrown above passes through here unchanged, so
				' callers can still catch it by its type.
				Throw
			End Try

		End Sub


		''' <summary>
		''' Add-or-overwrite: validation runs first. When rows are loaded, the cursor moves to
		''' the row with the same key, and a match is overwritten instead of a second row being
		''' added. With no rows loaded a new row is always added.
		''' </summary>
		Public Overloads Sub AddNew(ByVal objVwContab_DecimoTerceiroRubricaInfo As VwContab_DecimoTerceiroRubricaInfo)
			
			Try
				' Runs before the cursor moves, so a failed validation leaves the loaded rows and
				' the cursor as they were.
				ValidaDados(objVwContab_DecimoTerceiroRubricaInfo)
		
				' With RowCount 0 the key search is skipped, since there is no row to overwrite.
				If Me.RowCount <> 0 Then
					' Moves the cursor and, unlike Delete, does not put it back. The assignments
					' below act on the row where the cursor ends up.
					Me.FindByPrimaryKey(objVwContab_DecimoTerceiroRubricaInfo)

					' Eof after the search means no row with that key, so a new row is added.
					' Otherwise the assignments below overwrite the found row.
					If Me.DefaultView.Eof Then
						MyBase.AddNew()
					End If
				Else
					MyBase.AddNew()
				End If

				' The columns assigned directly are Liquido, EmpresaLot, ObraLot, DataFolha,
				' TipoFolha, Tipo_PD, Retencao_PD, CodProvDesc, Cod_pes, Reintegrado, Tipo,
				' Ord, NumCapRH, NumResFer and ContabilizaPagadora_CapEmp. They are copied
				' without a NULL check, so the info object must hold real values for them.
				Me.Liquido = objVwContab_DecimoTerceiroRubricaInfo.Liquido
				Me.EmpresaLot = objVwContab_DecimoTerceiroRubricaInfo.EmpresaLot
				' Nullable columns copy NULL as NULL. Without this branch the typed getter
				' would be read on a NULL column, and the row would store whatever that
				' returns instead of NULL.
				If objVwContab_DecimoTerceiroRubricaInfo.IsColumnNull(objVwContab_DecimoTerceiroRubricaInfo.ColumnNames.EmpresaContab) Then
					Me.SetColumnNull(objVwContab_DecimoTerceiroRubricaInfo.ColumnNames.EmpresaContab)
				Else
					Me.EmpresaContab = objVwContab_DecimoTerceiroRubricaInfo.EmpresaContab
				End If
				If objVwContab_DecimoTerceiroRubricaInfo.IsColumnNull(objVwContab_DecimoTerceiroRubricaInfo.ColumnNames.EmpresaPagamento) Then
					Me.SetColumnNull(objVwContab_DecimoTerceiroRubricaInfo.ColumnNames.EmpresaPagamento)
				Else
					Me.EmpresaPagamento = objVwContab_DecimoTerceiroRubricaInfo.EmpresaPagamento
				End If
				If objVwContab_DecimoTerceiroRubricaInfo.IsColumnNull(objVwContab_DecimoTerceiroRubricaInfo.ColumnNames.EmpresaProc) Then
					Me.SetColumnNull(objVwContab_DecimoTerceiroRubricaInfo.ColumnNames.EmpresaProc)
				Else
					Me.EmpresaProc = objVwContab_DecimoTerceiroRubricaInfo.EmpresaProc
				End If
				' ObraLot passed ValidaDadosNotNull as not Nothing, so it is assigned without a
				' NULL branch.
				Me.ObraLot = objVwContab_DecimoTerceiroRubricaInfo.ObraLot
				If objVwContab_DecimoTerceiroRubricaInfo.IsColumnNull(objVwContab_DecimoTerceiroRubricaInfo.ColumnNames.ObraContab) Then
					Me.SetColumnNull(objVwContab_DecimoTerceiroRubricaInfo.ColumnNames.ObraContab)
				Else
					Me.ObraContab = objVwContab_DecimoTerceiroRubricaInfo.ObraContab
				End If
				If objVwContab_DecimoTerceiroRubricaInfo.IsColumnNull(objVwContab_DecimoTerceiroRubricaInfo.ColumnNames.ObraPagamento) Then
					Me.SetColumnNull(objVwContab_DecimoTerceiroRubricaInfo.ColumnNames.ObraPagamento)
				Else
					Me.ObraPagamento = objVwContab_DecimoTerceiroRubricaInfo.ObraPagamento
				End If
				If objVwContab_DecimoTerceiroRubricaInfo.IsColumnNull(objVwContab_DecimoTerceiroRubricaInfo.ColumnNames.ObraProc) Then
					Me.SetColumnNull(objVwContab_DecimoTerceiroRubricaInfo.ColumnNames.ObraProc)
				Else
					Me.ObraProc = objVwContab_DecimoTerceiroRubricaInfo.ObraProc
				End If
				' ValidaDados has already rejected the midnight constant, so the DataFolha written
				' here differs from it.
				Me.DataFolha = objVwContab_DecimoTerceiroRubricaInfo.DataFolha
				Me.TipoFolha = objVwContab_DecimoTerceiroRubricaInfo.TipoFolha
				If objVwContab_DecimoTerceiroRubricaInfo.IsColumnNull(objVwContab_DecimoTerceiroRubricaInfo.ColumnNames.Valor) Then
					Me.SetColumnNull(objVwContab_DecimoTerceiroRubricaInfo.ColumnNames.Valor)
				Else
					Me.Valor = objVwContab_DecimoTerceiroRubricaInfo.Valor
				End If
				If objVwContab_DecimoTerceiroRubricaInfo.IsColumnNull(objVwContab_DecimoTerceiroRubricaInfo.ColumnNames.Valor_Pag) Then
					Me.SetColumnNull(objVwContab_DecimoTerceiroRubricaInfo.ColumnNames.Valor_Pag)
				Else
					Me.Valor_Pag = objVwContab_DecimoTerceiroRubricaInfo.Valor_Pag
				End If
				If objVwContab_DecimoTerceiroRubricaInfo.IsColumnNull(objVwContab_DecimoTerceiroRubricaInfo.ColumnNames.CAP) Then
					Me.SetColumnNull(objVwContab_DecimoTerceiroRubricaInfo.ColumnNames.CAP)
				Else
					Me.CAP = objVwContab_DecimoTerceiroRubricaInfo.CAP
				End If
				' Tipo_PD, like ObraLot, TipoFolha and Tipo, was checked for Nothing before any
				' assignment ran.
				Me.Tipo_PD = objVwContab_DecimoTerceiroRubricaInfo.Tipo_PD
				' A Boolean has no Nothing state, so Retencao_PD is written as True or False on
				' every call.
				Me.Retencao_PD = objVwContab_DecimoTerceiroRubricaInfo.Retencao_PD
				Me.CodProvDesc = objVwContab_DecimoTerceiroRubricaInfo.CodProvDesc
				If objVwContab_DecimoTerceiroRubricaInfo.IsColumnNull(objVwContab_DecimoTerceiroRubricaInfo.ColumnNames.NumProc) Then
					Me.SetColumnNull(objVwContab_DecimoTerceiroRubricaInfo.ColumnNames.NumProc)
				Else
					Me.NumProc = objVwContab_DecimoTerceiroRubricaInfo.NumProc
				End If
				If objVwContab_DecimoTerceiroRubricaInfo.IsColumnNull(objVwContab_DecimoTerceiroRubricaInfo.ColumnNames.NumProcPDC) Then
					Me.SetColumnNull(objVwContab_DecimoTerceiroRubricaInfo.ColumnNames.NumProcPDC)
				Else
					Me.NumProcPDC = objVwContab_DecimoTerceiroRubricaInfo.NumProcPDC
				End If
				Me.Cod_pes = objVwContab_DecimoTerceiroRubricaInfo.Cod_pes
				If objVwContab_DecimoTerceiroRubricaInfo.IsColumnNull(objVwContab_DecimoTerceiroRubricaInfo.ColumnNames.Nome_pes) Then
					Me.SetColumnNull(objVwContab_DecimoTerceiroRubricaInfo.ColumnNames.Nome_pes)
				Else
					Me.Nome_pes = objVwContab_DecimoTerceiroRubricaInfo.Nome_pes
				End If
				' Reintegrado is a Byte and is always written, so the row takes the info's value
				' even when it is the default 0.
				Me.Reintegrado = objVwContab_DecimoTerceiroRubricaInfo.Reintegrado
				Me.Tipo = objVwContab_DecimoTerceiroRubricaInfo.Tipo
				Me.Ord = objVwContab_DecimoTerceiroRubricaInfo.Ord
				If objVwContab_DecimoTerceiroRubricaInfo.IsColumnNull(objVwContab_DecimoTerceiroRubricaInfo.ColumnNames.DescCap) Then
					Me.SetColumnNull(objVwContab_DecimoTerceiroRubricaInfo.ColumnNames.DescCap)
				Else
					Me.DescCap = objVwContab_DecimoTerceiroRubricaInfo.DescCap
				End If
				If objVwContab_DecimoTerceiroRubricaInfo.IsColumnNull(objVwContab_DecimoTerceiroRubricaInfo.ColumnNames.DataPgto) Then
					Me.SetColumnNull(objVwContab_DecimoTerceiroRubricaInfo.ColumnNames.DataPgto)
				Else
					Me.DataPgto = objVwContab_DecimoTerceiroRubricaInfo.DataPgto
				End If
				Me.NumCapRH = objVwContab_DecimoTerceiroRubricaInfo.NumCapRH
				Me.NumResFer = objVwContab_DecimoTerceiroRubricaInfo.NumResFer
				If objVwContab_DecimoTerceiroRubricaInfo.IsColumnNull(objVwContab_DecimoTerceiroRubricaInfo.ColumnNames.DataAnoAqFerias) Then
					Me.SetColumnNull(objVwContab_DecimoTerceiroRubricaInfo.ColumnNames.DataAnoAqFerias)
				Else
					Me.DataAnoAqFerias = objVwContab_DecimoTerceiroRubricaInfo.DataAnoAqFerias
				End If
				If objVwContab_DecimoTerceiroRubricaInfo.IsColumnNull(objVwContab_DecimoTerceiroRubricaInfo.ColumnNames.DataRetorno) Then
					Me.SetColumnNull(objVwContab_DecimoTerceiroRubricaInfo.ColumnNames.DataRetorno)
				Else
					Me.DataRetorno = objVwContab_DecimoTerceiroRubricaInfo.DataRetorno
				End If
				If objVwContab_DecimoTerceiroRubricaInfo.IsColumnNull(objVwContab_DecimoTerceiroRubricaInfo.ColumnNames.NumReintegracao) Then
					Me.SetColumnNull(objVwContab_DecimoTerceiroRubricaInfo.ColumnNames.NumReintegracao)
				Else
					Me.NumReintegracao = objVwContab_DecimoTerceiroRubricaInfo.NumReintegracao
				End If
				If objVwContab_DecimoTerceiroRubricaInfo.IsColumnNull(objVwContab_DecimoTerceiroRubricaInfo.ColumnNames.DataRescisao) Then
					Me.SetColumnNull(objVwContab_DecimoTerceiroRubricaInfo.ColumnNames.DataRescisao)
				Else
					Me.DataRescisao = objVwContab_DecimoTerceiroRubricaInfo.DataRescisao
				End If
				' The last unconditional copy; the two columns after it are nullable.
				Me.ContabilizaPagadora_CapEmp = objVwContab_DecimoTerceiroRubricaInfo.ContabilizaPagadora_CapEmp
				If objVwContab_DecimoTerceiroRubricaInfo.IsColumnNull(objVwContab_DecimoTerceiroRubricaInfo.ColumnNames.Tipo_RatRes) Then
					Me.SetColumnNull(objVwContab_DecimoTerceiroRubricaInfo.ColumnNames.Tipo_RatRes)
				Else
					Me.Tipo_RatRes = objVwContab_DecimoTerceiroRubricaInfo.Tipo_RatRes
				End If
				If objVwContab_DecimoTerceiroRubricaInfo.IsColumnNull(objVwContab_DecimoTerceiroRubricaInfo.ColumnNames.Complementar_Res) Then
					Me.SetColumnNull(objVwContab_DecimoTerceiroRubricaInfo.ColumnNames.Complementar_Res)
				Else
					Me.Complementar_Res = objVwContab_DecimoTerceiroRubricaInfo.Complementar_Res
				End If
			Catch ex As Exception
				' Any exception from validation, the key search or a setter passes up unchanged.
				' Assignments made before the failure are not undone here.
				Throw
			End Try
			
		End Sub


		''' <summary>
		''' Validates before handing the info to the base, so no command is built when a
		''' required column is missing.
		''' </summary>
		Public Overloads Sub Insert(ByVal objVwContab_DecimoTerceiroRubricaInfo As VwContab_DecimoTerceiroRubricaInfo)

			Try
				ValidaDados(objVwContab_DecimoTerceiroRubricaInfo)
				' The base receives the same info object that ValidaDados checked.
				MyBase.Insert(objVwContab_DecimoTerceiroRubricaInfo)
			Catch ex As Exception
				Throw
			End Try

		End Sub


		''' <summary>
		''' Same order as Insert: validation first, then the base update.
		''' </summary>
		Public Overloads Sub Alter(ByVal objVwContab_DecimoTerceiroRubricaInfo As VwContab_DecimoTerceiroRubricaInfo)

			Try
				ValidaDados(objVwContab_DecimoTerceiroRubricaInfo)
				' Neither Insert nor Alter touches the loaded rows or the cursor in this class;
				' any change there is left to the base.
				MyBase.Alter(objVwContab_DecimoTerceiroRubricaInfo)
			Catch ex As Exception
				Throw
			End Try
			
		End Sub


		''' <summary>
		''' Passes a snapshot of the current row (GetInfoData) to the overload below.
		''' </summary>
		Public Overloads Sub Delete()

			Try   
				' With no current row, GetInfoData returns only defaults, and those defaults are
				' what the overload below receives as the key.
				Dim objVwContab_DecimoTerceiroRubricaInfo As VwContab_DecimoTerceiroRubricaInfo = GetInfoData()				
				Delete(objVwContab_DecimoTerceiroRubricaInfo)
			Catch ex As Exception
				Throw
			End Try

		End Sub


		''' <summary>
		''' The base delete runs first. Then, if rows are loaded locally, the matching row is
		''' also removed from the local row set.
		''' </summary>
		Public Overloads Sub Delete(ByVal objVwContab_DecimoTerceiroRubricaInfo As VwContab_DecimoTerceiroRubricaInfo)
			Dim objVwContab_DecimoTerceiroRubrica As VwContab_DecimoTerceiroRubrica = New VwContab_DecimoTerceiroRubrica()
			Try   
				' Runs before any local change, so if the base delete throws, the loaded rows stay
				' as they were.
				MyBase.Delete(objVwContab_DecimoTerceiroRubricaInfo)

				' With nothing loaded, only the base delete runs.
				If Me.RowCount <> 0 Then
					' FindByPrimaryKey moves the cursor. Saving position and filter here lets
					' RestaurarPosicaoFiltro put them back whether or not a row was found.
					Me.ArmazenarPosicaoEFiltro()
				
					Dim objVwContab_DecimoTerceiroRubricaInfoAux As VwContab_DecimoTerceiroRubricaInfo = objVwContab_DecimoTerceiroRubricaInfo
					Me.FindByPrimaryKey(objVwContab_DecimoTerceiroRubricaInfoAux)

					' Eof means no row with that key is loaded, so there is nothing to remove
					' locally.
					If Not Me.DefaultView.Eof Then
						' Eof is not set, so the cursor is on the row FindByPrimaryKey found, and
						' that is the row removed from the view.
						Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
						' Limited to the current row, the one just removed from the view.
						Me.AcceptChanges(AffectEnum.adAffectCurrent)
					End If
					Me.RestaurarPosicaoFiltro()
				End If
			Catch ex As Exception
				Throw
			End Try

		End Sub


		''' <summary>
		''' Copies the current row into a new info object. The copy is skipped when Eof or Bof
		''' is set, which for an ADO recordset means no current row; an info with default
		''' values is then returned.
		''' </summary>
		Public Function GetInfoData() As VwContab_DecimoTerceiroRubricaInfo

			' A new info object on every call. Changes made to it reach the row set only through
			' AddNew, Insert or Alter.
			Dim objVwContab_DecimoTerceiroRubricaInfo As VwContab_DecimoTerceiroRubricaInfo = New VwContab_DecimoTerceiroRubricaInfo()

			' And, not AndAlso, evaluates both Eof and Bof on every call. Example: an empty row
			' set has both set and returns the defaults, and a cursor moved past the last row has
			' Eof set and does the same.
			If Not Me.DefaultView.Eof And Not Me.DefaultView.Bof Then
				' Liquido and EmpresaLot are copied as read, with no NULL test, matching AddNew
				' writing them unconditionally.
				objVwContab_DecimoTerceiroRubricaInfo.Liquido = Me.Liquido
				objVwContab_DecimoTerceiroRubricaInfo.EmpresaLot = Me.EmpresaLot
				' For a NULL column the info field is not assigned and keeps the info object's
				' default.
				If Not IsColumnNull(ColumnNames.EmpresaContab) Then
					objVwContab_DecimoTerceiroRubricaInfo.EmpresaContab = Me.EmpresaContab
				End If
				If Not IsColumnNull(ColumnNames.EmpresaPagamento) Then
					objVwContab_DecimoTerceiroRubricaInfo.EmpresaPagamento = Me.EmpresaPagamento
				End If
				If Not IsColumnNull(ColumnNames.EmpresaProc) Then
					objVwContab_DecimoTerceiroRubricaInfo.EmpresaProc = Me.EmpresaProc
				End If
				' ObraLot is copied without a NULL test, so for a NULL ObraLot the info gets
				' whatever GetString returns for it.
				objVwContab_DecimoTerceiroRubricaInfo.ObraLot = Me.ObraLot
				If Not IsColumnNull(ColumnNames.ObraContab) Then
					objVwContab_DecimoTerceiroRubricaInfo.ObraContab = Me.ObraContab
				End If
				If Not IsColumnNull(ColumnNames.ObraPagamento) Then
					objVwContab_DecimoTerceiroRubricaInfo.ObraPagamento = Me.ObraPagamento
				End If
				If Not IsColumnNull(ColumnNames.ObraProc) Then
					objVwContab_DecimoTerceiroRubricaInfo.ObraProc = Me.ObraProc
				End If
				' Required columns are copied without a NULL check, matching what AddNew and
				' ValidaDadosNotNull expect.
				objVwContab_DecimoTerceiroRubricaInfo.DataFolha = Me.DataFolha
				objVwContab_DecimoTerceiroRubricaInfo.TipoFolha = Me.TipoFolha
				If Not IsColumnNull(ColumnNames.Valor) Then
					objVwContab_DecimoTerceiroRubricaInfo.Valor = Me.Valor
				End If
				If Not IsColumnNull(ColumnNames.Valor_Pag) Then
					objVwContab_DecimoTerceiroRubricaInfo.Valor_Pag = Me.Valor_Pag
				End If
				If Not IsColumnNull(ColumnNames.CAP) Then
					objVwContab_DecimoTerceiroRubricaInfo.CAP = Me.CAP
				End If
				' Tipo_PD, Retencao_PD and CodProvDesc are copied unconditionally, the same
				' columns AddNew writes without a NULL branch.
				objVwContab_DecimoTerceiroRubricaInfo.Tipo_PD = Me.Tipo_PD
				objVwContab_DecimoTerceiroRubricaInfo.Retencao_PD = Me.Retencao_PD
				objVwContab_DecimoTerceiroRubricaInfo.CodProvDesc = Me.CodProvDesc
				If Not IsColumnNull(ColumnNames.NumProc) Then
					objVwContab_DecimoTerceiroRubricaInfo.NumProc = Me.NumProc
				End If
				If Not IsColumnNull(ColumnNames.NumProcPDC) Then
					objVwContab_DecimoTerceiroRubricaInfo.NumProcPDC = Me.NumProcPDC
				End If
				objVwContab_DecimoTerceiroRubricaInfo.Cod_pes = Me.Cod_pes
				If Not IsColumnNull(ColumnNames.Nome_pes) Then
					objVwContab_DecimoTerceiroRubricaInfo.Nome_pes = Me.Nome_pes
				End If
				objVwContab_DecimoTerceiroRubricaInfo.Reintegrado = Me.Reintegrado
				objVwContab_DecimoTerceiroRubricaInfo.Tipo = Me.Tipo
				objVwContab_DecimoTerceiroRubricaInfo.Ord = Me.Ord
				If Not IsColumnNull(ColumnNames.DescCap) Then
					objVwContab_DecimoTerceiroRubricaInfo.DescCap = Me.DescCap
				End If
				If Not IsColumnNull(ColumnNames.DataPgto) Then
					objVwContab_DecimoTerceiroRubricaInfo.DataPgto = Me.DataPgto
				End If
				' NumCapRH and NumResFer are also copied unconditionally, so the info always
				' receives a number for them.
				objVwContab_DecimoTerceiroRubricaInfo.NumCapRH = Me.NumCapRH
				objVwContab_DecimoTerceiroRubricaInfo.NumResFer = Me.NumResFer
				If Not IsColumnNull(ColumnNames.DataAnoAqFerias) Then
					objVwContab_DecimoTerceiroRubricaInfo.DataAnoAqFerias = Me.DataAnoAqFerias
				End If
				If Not IsColumnNull(ColumnNames.DataRetorno) Then
					objVwContab_DecimoTerceiroRubricaInfo.DataRetorno = Me.DataRetorno
				End If
				If Not IsColumnNull(ColumnNames.NumReintegracao) Then
					objVwContab_DecimoTerceiroRubricaInfo.NumReintegracao = Me.NumReintegracao
				End If
				If Not IsColumnNull(ColumnNames.DataRescisao) Then
					objVwContab_DecimoTerceiroRubricaInfo.DataRescisao = Me.DataRescisao
				End If
				objVwContab_DecimoTerceiroRubricaInfo.ContabilizaPagadora_CapEmp = Me.ContabilizaPagadora_CapEmp
				If Not IsColumnNull(ColumnNames.Tipo_RatRes) Then
					objVwContab_DecimoTerceiroRubricaInfo.Tipo_RatRes = Me.Tipo_RatRes
				End If
				If Not IsColumnNull(ColumnNames.Complementar_Res) Then
					objVwContab_DecimoTerceiroRubricaInfo.Complementar_Res = Me.Complementar_Res
				End If

			End If

			' For each nullable column that is NULL, the returned info keeps its own default,
			' because no assignment was made for that field.
			Return objVwContab_DecimoTerceiroRubricaInfo

		End Function

End Class
