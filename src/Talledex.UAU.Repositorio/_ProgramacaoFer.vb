' Maps the ProgramacaoFer table onto a SqlClientEntity. Typed and string-wrapped properties read
' and write the current row, nested clause classes register where, aggregate and join conditions
' with the entity's Query, and command builders produce ADODB insert, update and delete text.
' Parameters supplies one typed ADODB parameter per column, and ColumnNames supplies the column
' names that every other part keys on. Writes from a ProgramacaoFerInfo pass ValidaDados first, so
' AddNew, Insert and Alter reject unset required dates before anything changes. Delete removes the
' database row through the base class, then removes the matching loaded row so the recordset stays
' in step with the table.
Imports System.Collections.Specialized
Imports System.Text
Imports Talledex.UAU.DAL

''' <summary>
''' MustInherit, so callers work through a derived class; Delete below creates one named
''' ProgramacaoFer. QuerySource, set in the constructor, is the table name that every generated
''' statement and registered condition uses.
''' </summary>
Public MustInherit Class _ProgramacaoFer
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Where Clause"
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class WhereClause

#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffWhereParameter

			''' <summary>
			''' The clause passed in supplies the entity whose Query receives every parameter this
			''' tear-off creates.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property NumCapRH_PrgF() As WhereParameter
				Get
					' Every read builds a new WhereParameter and registers it with the query.
					' Callers should go through the caching properties of WhereClause, or each
					' read adds another condition.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRH_PrgF, _ProgramacaoFer.Parameters.NumCapRH_PrgF, WhereParameter.Operand.Equal)
					' The parameter is registered before it is returned, so a caller that discards
					' the result still leaves the condition in the query.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAnoAq_PrgF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAnoAq_PrgF, _ProgramacaoFer.Parameters.DataAnoAq_PrgF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_PrgF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_PrgF, _ProgramacaoFer.Parameters.Num_PrgF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeDias_PrgF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.QtdeDias_PrgF, _ProgramacaoFer.Parameters.QtdeDias_PrgF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_PrgF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_PrgF, _ProgramacaoFer.Parameters.DataCad_PrgF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_PrgF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_PrgF, _ProgramacaoFer.Parameters.UsrCad_PrgF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataInicio_PrgF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataInicio_PrgF, _ProgramacaoFer.Parameters.DataInicio_PrgF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataFim_PrgF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataFim_PrgF, _ProgramacaoFer.Parameters.DataFim_PrgF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumFer_PrgF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumFer_PrgF, _ProgramacaoFer.Parameters.NumFer_PrgF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_PrgF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_PrgF, _ProgramacaoFer.Parameters.DataAlt_PrgF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_PrgF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_PrgF, _ProgramacaoFer.Parameters.UsrAlt_PrgF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back-reference to the WhereClause that created this tear-off. Every property goes
			''' through it to reach the entity and its Query.
			''' </summary>
			Private _clause As WhereClause
		End Class
#End Region

		''' <summary>
		''' The entity is the one whose Query collects the conditions. The Where property passes the
		''' owning _ProgramacaoFer instance here.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created once per clause. The tear-off keeps no per-column state, so sharing one instance
		''' only saves allocations. The caching that prevents duplicate conditions is done by the
		''' properties below.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

		Public ReadOnly Property NumCapRH_PrgF() As WhereParameter
			Get
				' The first read creates and registers the parameter. Later reads return the same
				' object, so setting its value twice changes one condition instead of adding two.
				If _NumCapRH_PrgF_W Is Nothing Then
					_NumCapRH_PrgF_W = TearOff.NumCapRH_PrgF
				End If
				Return _NumCapRH_PrgF_W
			End Get
		End Property

		Public ReadOnly Property DataAnoAq_PrgF() As WhereParameter
			Get
				If _DataAnoAq_PrgF_W Is Nothing Then
					_DataAnoAq_PrgF_W = TearOff.DataAnoAq_PrgF
				End If
				Return _DataAnoAq_PrgF_W
			End Get
		End Property

		Public ReadOnly Property Num_PrgF() As WhereParameter
			Get
				If _Num_PrgF_W Is Nothing Then
					_Num_PrgF_W = TearOff.Num_PrgF
				End If
				Return _Num_PrgF_W
			End Get
		End Property

		Public ReadOnly Property QtdeDias_PrgF() As WhereParameter
			Get
				If _QtdeDias_PrgF_W Is Nothing Then
					_QtdeDias_PrgF_W = TearOff.QtdeDias_PrgF
				End If
				Return _QtdeDias_PrgF_W
			End Get
		End Property

		Public ReadOnly Property DataCad_PrgF() As WhereParameter
			Get
				If _DataCad_PrgF_W Is Nothing Then
					_DataCad_PrgF_W = TearOff.DataCad_PrgF
				End If
				Return _DataCad_PrgF_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_PrgF() As WhereParameter
			Get
				If _UsrCad_PrgF_W Is Nothing Then
					_UsrCad_PrgF_W = TearOff.UsrCad_PrgF
				End If
				Return _UsrCad_PrgF_W
			End Get
		End Property

		Public ReadOnly Property DataInicio_PrgF() As WhereParameter
			Get
				If _DataInicio_PrgF_W Is Nothing Then
					_DataInicio_PrgF_W = TearOff.DataInicio_PrgF
				End If
				Return _DataInicio_PrgF_W
			End Get
		End Property

		Public ReadOnly Property DataFim_PrgF() As WhereParameter
			Get
				If _DataFim_PrgF_W Is Nothing Then
					_DataFim_PrgF_W = TearOff.DataFim_PrgF
				End If
				Return _DataFim_PrgF_W
			End Get
		End Property

		Public ReadOnly Property NumFer_PrgF() As WhereParameter
			Get
				If _NumFer_PrgF_W Is Nothing Then
					_NumFer_PrgF_W = TearOff.NumFer_PrgF
				End If
				Return _NumFer_PrgF_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_PrgF() As WhereParameter
			Get
				If _DataAlt_PrgF_W Is Nothing Then
					_DataAlt_PrgF_W = TearOff.DataAlt_PrgF
				End If
				Return _DataAlt_PrgF_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_PrgF() As WhereParameter
			Get
				If _UsrAlt_PrgF_W Is Nothing Then
					_UsrAlt_PrgF_W = TearOff.UsrAlt_PrgF
				End If
				Return _UsrAlt_PrgF_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column. Nothing means this clause has not yet registered a condition
		''' for that column since it was created or last reset.
		''' </summary>
		Private _NumCapRH_PrgF_W As WhereParameter = Nothing
		Private _DataAnoAq_PrgF_W As WhereParameter = Nothing
		Private _Num_PrgF_W As WhereParameter = Nothing
		Private _QtdeDias_PrgF_W As WhereParameter = Nothing
		Private _DataCad_PrgF_W As WhereParameter = Nothing
		Private _UsrCad_PrgF_W As WhereParameter = Nothing
		Private _DataInicio_PrgF_W As WhereParameter = Nothing
		Private _DataFim_PrgF_W As WhereParameter = Nothing
		Private _NumFer_PrgF_W As WhereParameter = Nothing
		Private _DataAlt_PrgF_W As WhereParameter = Nothing
		Private _UsrAlt_PrgF_W As WhereParameter = Nothing

		''' <summary>
		''' The cached fields and the query's parameter list are cleared together. Clearing only the
		''' fields would leave old conditions in the query. Flushing only the query would leave
		''' cached parameters that no longer affect it.
		''' </summary>
		Public Sub WhereClauseReset()

		_NumCapRH_PrgF_W = Nothing
		_DataAnoAq_PrgF_W = Nothing
		_Num_PrgF_W = Nothing
		_QtdeDias_PrgF_W = Nothing
		_DataCad_PrgF_W = Nothing
		_UsrCad_PrgF_W = Nothing
		_DataInicio_PrgF_W = Nothing
		_DataFim_PrgF_W = Nothing
		_NumFer_PrgF_W = Nothing
		_DataAlt_PrgF_W = Nothing
		_UsrAlt_PrgF_W = Nothing
				' Flushing happens after the fields are cleared. Any later property read then
				' creates and registers a fresh parameter against an empty list.
				Me._entity.Query.FlushWhereParameters()

		End Sub

		''' <summary>
		''' The entity whose Query is shared by this clause and its tear-off. It is set once in the
		''' constructor and never replaced.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class

	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class AggregateClause

#Region "AggregateParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub


		Public ReadOnly Property NumCapRH_PrgF() As AggregateParameter
			Get
				' As with the where tear-off, each read registers a new aggregate with the query.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH_PrgF, _ProgramacaoFer.Parameters.NumCapRH_PrgF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAnoAq_PrgF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAnoAq_PrgF, _ProgramacaoFer.Parameters.DataAnoAq_PrgF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Num_PrgF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_PrgF, _ProgramacaoFer.Parameters.Num_PrgF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property QtdeDias_PrgF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QtdeDias_PrgF, _ProgramacaoFer.Parameters.QtdeDias_PrgF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_PrgF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_PrgF, _ProgramacaoFer.Parameters.DataCad_PrgF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_PrgF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_PrgF, _ProgramacaoFer.Parameters.UsrCad_PrgF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataInicio_PrgF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataInicio_PrgF, _ProgramacaoFer.Parameters.DataInicio_PrgF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataFim_PrgF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataFim_PrgF, _ProgramacaoFer.Parameters.DataFim_PrgF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumFer_PrgF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumFer_PrgF, _ProgramacaoFer.Parameters.NumFer_PrgF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAlt_PrgF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_PrgF, _ProgramacaoFer.Parameters.DataAlt_PrgF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAlt_PrgF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_PrgF, _ProgramacaoFer.Parameters.UsrAlt_PrgF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			''' <summary>
			''' The owning AggregateClause. Each property reaches the entity's Query through its
			''' _entity field.
			''' </summary>
			Private _clause As AggregateClause
		End Class
#End Region

		''' <summary>
		''' The Aggregate property passes the owning entity here, so aggregates land in the same
		''' Query as the where conditions.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Cached once per clause, like the where tear-off. Duplicate prevention comes from the
		''' field cache in the properties below.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

		Public ReadOnly Property NumCapRH_PrgF() As AggregateParameter
			Get
				' The cache keeps a column's aggregate to one entry, however many times the
				' property is read.
				If _NumCapRH_PrgF_W Is Nothing Then
					_NumCapRH_PrgF_W = TearOff.NumCapRH_PrgF
				End If
				Return _NumCapRH_PrgF_W
			End Get
		End Property

		Public ReadOnly Property DataAnoAq_PrgF() As AggregateParameter
			Get
				If _DataAnoAq_PrgF_W Is Nothing Then
					_DataAnoAq_PrgF_W = TearOff.DataAnoAq_PrgF
				End If
				Return _DataAnoAq_PrgF_W
			End Get
		End Property

		Public ReadOnly Property Num_PrgF() As AggregateParameter
			Get
				If _Num_PrgF_W Is Nothing Then
					_Num_PrgF_W = TearOff.Num_PrgF
				End If
				Return _Num_PrgF_W
			End Get
		End Property

		Public ReadOnly Property QtdeDias_PrgF() As AggregateParameter
			Get
				If _QtdeDias_PrgF_W Is Nothing Then
					_QtdeDias_PrgF_W = TearOff.QtdeDias_PrgF
				End If
				Return _QtdeDias_PrgF_W
			End Get
		End Property

		Public ReadOnly Property DataCad_PrgF() As AggregateParameter
			Get
				If _DataCad_PrgF_W Is Nothing Then
					_DataCad_PrgF_W = TearOff.DataCad_PrgF
				End If
				Return _DataCad_PrgF_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_PrgF() As AggregateParameter
			Get
				If _UsrCad_PrgF_W Is Nothing Then
					_UsrCad_PrgF_W = TearOff.UsrCad_PrgF
				End If
				Return _UsrCad_PrgF_W
			End Get
		End Property

		Public ReadOnly Property DataInicio_PrgF() As AggregateParameter
			Get
				If _DataInicio_PrgF_W Is Nothing Then
					_DataInicio_PrgF_W = TearOff.DataInicio_PrgF
				End If
				Return _DataInicio_PrgF_W
			End Get
		End Property

		Public ReadOnly Property DataFim_PrgF() As AggregateParameter
			Get
				If _DataFim_PrgF_W Is Nothing Then
					_DataFim_PrgF_W = TearOff.DataFim_PrgF
				End If
				Return _DataFim_PrgF_W
			End Get
		End Property

		Public ReadOnly Property NumFer_PrgF() As AggregateParameter
			Get
				If _NumFer_PrgF_W Is Nothing Then
					_NumFer_PrgF_W = TearOff.NumFer_PrgF
				End If
				Return _NumFer_PrgF_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_PrgF() As AggregateParameter
			Get
				If _DataAlt_PrgF_W Is Nothing Then
					_DataAlt_PrgF_W = TearOff.DataAlt_PrgF
				End If
				Return _DataAlt_PrgF_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_PrgF() As AggregateParameter
			Get
				If _UsrAlt_PrgF_W Is Nothing Then
					_UsrAlt_PrgF_W = TearOff.UsrAlt_PrgF
				End If
				Return _UsrAlt_PrgF_W
			End Get
		End Property

		''' <summary>
		''' Cache slots that mirror the where fields. AggregateClauseReset sets them back to Nothing
		''' together with the query's aggregate list.
		''' </summary>
		Private _NumCapRH_PrgF_W As AggregateParameter = Nothing
		Private _DataAnoAq_PrgF_W As AggregateParameter = Nothing
		Private _Num_PrgF_W As AggregateParameter = Nothing
		Private _QtdeDias_PrgF_W As AggregateParameter = Nothing
		Private _DataCad_PrgF_W As AggregateParameter = Nothing
		Private _UsrCad_PrgF_W As AggregateParameter = Nothing
		Private _DataInicio_PrgF_W As AggregateParameter = Nothing
		Private _DataFim_PrgF_W As AggregateParameter = Nothing
		Private _NumFer_PrgF_W As AggregateParameter = Nothing
		Private _DataAlt_PrgF_W As AggregateParameter = Nothing
		Private _UsrAlt_PrgF_W As AggregateParameter = Nothing

		''' <summary>
		''' The cache and the query's aggregate list must be reset together, for the same reason as
		''' in WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumCapRH_PrgF_W = Nothing
		_DataAnoAq_PrgF_W = Nothing
		_Num_PrgF_W = Nothing
		_QtdeDias_PrgF_W = Nothing
		_DataCad_PrgF_W = Nothing
		_UsrCad_PrgF_W = Nothing
		_DataInicio_PrgF_W = Nothing
		_DataFim_PrgF_W = Nothing
		_NumFer_PrgF_W = Nothing
		_DataAlt_PrgF_W = Nothing
		_UsrAlt_PrgF_W = Nothing
				' The flush comes last. A property read after the reset then starts from an empty
				' aggregate list with no stale cached parameter.
				Me._entity.Query.FlushAggregateParameters()

		End Sub

		''' <summary>
		''' Entity whose Query receives the aggregates. It is fixed for the lifetime of the clause.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class

#End Region

#Region "Parameters"
	''' <summary>
	''' Factory of ADODB parameters, one per column, each named after its column with an "@" prefix.
	''' GetInsertCommand and JoinClause.AddJoinCondition strip the "@" to recover the column name,
	''' so a parameter's name must stay equal to its column name.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class Parameters

		''' <summary>
		''' CriaADODBAParameter is called on each read, so every command that appends these
		''' parameters gets the result of a separate call.
		''' </summary>
		Public Shared ReadOnly Property NumCapRH_PrgF() As UAUADODB.Parameter
			Get
				' Integer key column, sent as SqlDbType.Int with size 0. This matches the Integer
				' type of the NumCapRH_PrgF property and of the LoadByPrimaryKey argument.
				Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_PrgF", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataAnoAq_PrgF() As UAUADODB.Parameter
			Get
				' DateTime key column. Together with NumCapRH_PrgF and Num_PrgF it forms the
				' three-part key used by LoadByPrimaryKey, GetDeleteCommand and
				' GetPrimaryKeyFields.
				Return UAUADODBUtil.CriaADODBAParameter("@DataAnoAq_PrgF", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Num_PrgF() As UAUADODB.Parameter
			Get
				' SmallInt matches the Short type of the Num_PrgF property. A value outside the
				' Short range fails when it is converted, before any parameter is involved.
				Return UAUADODBUtil.CriaADODBAParameter("@Num_PrgF", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property QtdeDias_PrgF() As UAUADODB.Parameter
			Get
				' SmallInt for the Short property QtdeDias_PrgF. AddNew(info) copies this column
				' without a null check.
				Return UAUADODBUtil.CriaADODBAParameter("@QtdeDias_PrgF", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_PrgF() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_PrgF", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_PrgF() As UAUADODB.Parameter
			Get
				' The user columns are VarChar with size 8. The other types pass size 0.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_PrgF", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataInicio_PrgF() As UAUADODB.Parameter
			Get
				' Required date. ValidaDadosNotNull rejects an Info whose DataInicio_PrgF was
				' never set.
				Return UAUADODBUtil.CriaADODBAParameter("@DataInicio_PrgF", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataFim_PrgF() As UAUADODB.Parameter
			Get
				' Required date, checked the same way as DataInicio_PrgF.
				Return UAUADODBUtil.CriaADODBAParameter("@DataFim_PrgF", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumFer_PrgF() As UAUADODB.Parameter
			Get
				' SmallInt for the Short property NumFer_PrgF. The column is treated as nullable
				' by AddNew(info) and GetInfoData.
				Return UAUADODBUtil.CriaADODBAParameter("@NumFer_PrgF", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataAlt_PrgF() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_PrgF", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrAlt_PrgF() As UAUADODB.Parameter
			Get
				' VarChar of size 8, the same as UsrCad_PrgF.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_PrgF", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

	End Class
#End Region

#Region "ColumnNames"
	''' <summary>
	''' These strings must stay equal to the constants in ColumnNames. This class serves COM callers
	''' and the constants serve .NET code.
	''' </summary>
	<ComClass()>
	Public Class ProgramacaoFerColumnNames

		''' <summary>
		''' Instance properties rather than constants, so COM clients reach them through the object
		''' that ColumnNamesCOM returns.
		''' </summary>
		Public ReadOnly Property NumCapRH_PrgF() As String
			Get
				Return "NumCapRH_PrgF"
			End Get
		End Property

		Public ReadOnly Property DataAnoAq_PrgF() As String
			Get
				Return "DataAnoAq_PrgF"
			End Get
		End Property

		Public ReadOnly Property Num_PrgF() As String
			Get
				Return "Num_PrgF"
			End Get
		End Property

		Public ReadOnly Property QtdeDias_PrgF() As String
			Get
				Return "QtdeDias_PrgF"
			End Get
		End Property

		Public ReadOnly Property DataCad_PrgF() As String
			Get
				Return "DataCad_PrgF"
			End Get
		End Property

		Public ReadOnly Property UsrCad_PrgF() As String
			Get
				Return "UsrCad_PrgF"
			End Get
		End Property

		Public ReadOnly Property DataInicio_PrgF() As String
			Get
				Return "DataInicio_PrgF"
			End Get
		End Property

		Public ReadOnly Property DataFim_PrgF() As String
			Get
				Return "DataFim_PrgF"
			End Get
		End Property

		Public ReadOnly Property NumFer_PrgF() As String
			Get
				Return "NumFer_PrgF"
			End Get
		End Property

		Public ReadOnly Property DataAlt_PrgF() As String
			Get
				Return "DataAlt_PrgF"
			End Get
		End Property

		Public ReadOnly Property UsrAlt_PrgF() As String
			Get
				Return "UsrAlt_PrgF"
			End Get
		End Property


	End Class

	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class ColumnNames
		''' <summary>
		''' These constants are the keys passed to GetField, IsColumnNull and SetColumnNull, and the
		''' names used for join-condition lookups. Each one must match the database column and the
		''' name of its Parameters entry without the "@".
		''' </summary>
		Public Const NumCapRH_PrgF As String = "NumCapRH_PrgF"
		Public Const DataAnoAq_PrgF As String = "DataAnoAq_PrgF"
		Public Const Num_PrgF As String = "Num_PrgF"
		Public Const QtdeDias_PrgF As String = "QtdeDias_PrgF"
		Public Const DataCad_PrgF As String = "DataCad_PrgF"
		Public Const UsrCad_PrgF As String = "UsrCad_PrgF"
		Public Const DataInicio_PrgF As String = "DataInicio_PrgF"
		Public Const DataFim_PrgF As String = "DataFim_PrgF"
		Public Const NumFer_PrgF As String = "NumFer_PrgF"
		Public Const DataAlt_PrgF As String = "DataAlt_PrgF"
		Public Const UsrAlt_PrgF As String = "UsrAlt_PrgF"
	End Class
#End Region

	''' <summary>
	''' Per-instance Field slots. Each typed property passes its slot to GetField together with the
	''' column name.
	''' </summary>
	Private fields As MyFields = New MyFields()

	''' <summary>
	''' QuerySource is set here, before any other member can run. LoadAll, LoadByPrimaryKey, the
	''' command builders and the where tear-off all read it.
	''' </summary>
	Public Sub New()
		' All generated SQL targets this table name.
		Me.QuerySource = "ProgramacaoFer"
	End Sub

	''' <summary>
	''' Only forwards to the base class. The overload that takes a ProgramacaoFerInfo is the one
	''' that also fills the new row.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()

	End Sub

	''' <summary>
	''' Loads every row of the table and returns what LoadFromSql reports. No WHERE or ORDER BY is
	''' added, so row order is whatever the server returns.
	''' </summary>
	Public Function LoadAll() As Boolean

		' Passing Nothing here tells LoadFromSql that the statement has no parameters to bind.
		Dim parameters As ListDictionary = Nothing


		' No parameters are needed because the statement has no filter.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters)

	End Function

	''' <summary>
	''' The argument order (date, integer, short) follows GetPrimaryKeyFields. The key values reach
	''' the server only through the parameter dictionary, never as text in the SQL.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal DataAnoAq_PrgF As DateTime, ByVal NumCapRH_PrgF As Integer, ByVal Num_PrgF As Short) As Boolean

		Dim parameters As ListDictionary = New ListDictionary()
		Dim sqlWhere As String = ""

		' The parameters are added in the same order as the LoadByPrimaryKey arguments are used.
		' The names must match the ones GetWherePrimaryKey refers to, because the declaration text
		' is generated from this dictionary.
		parameters.Add(_ProgramacaoFer.Parameters.NumCapRH_PrgF, NumCapRH_PrgF)
		parameters.Add(_ProgramacaoFer.Parameters.DataAnoAq_PrgF, DataAnoAq_PrgF)
		parameters.Add(_ProgramacaoFer.Parameters.Num_PrgF, Num_PrgF)

		' The declaration text is built from the dictionary, so it lists exactly the three key
		' parameters added above. ListDictionary keeps insertion order, so they are declared in
		' the order they were added.
		Dim strDeclParam As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

		' sqlWhere is still empty at this point, so this line ends in "WHERE ". The key condition
		' is appended at the Return below, after GetWherePrimaryKey has been read.
		strDeclParam += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlWhere
		sqlWhere = MyBase.GetWherePrimaryKey

		' The same dictionary that produced the declarations also carries the values. The
		' declaration prefix, the SELECT and the key condition go to LoadFromSql as one text.
		Return MyBase.LoadFromSql(strDeclParam + sqlWhere, parameters)

	End Function

	''' <summary>
	''' A single instance is created on first use and returned on every later call.
	''' </summary>
	Public Function ColumnNamesCOM() As ProgramacaoFerColumnNames
		If _ProgramacaoFerColumnNames Is Nothing Then
			_ProgramacaoFerColumnNames = New ProgramacaoFerColumnNames
		End If
		Return _ProgramacaoFerColumnNames
	End Function

	''' <summary>
	''' Cache for ColumnNamesCOM. It stays Nothing until the first call.
	''' </summary>
	Private _ProgramacaoFerColumnNames As ProgramacaoFerColumnNames


	Public Overridable Property NumCapRH_PrgF() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCapRH_PrgF, ColumnNames.NumCapRH_PrgF))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumCapRH_PrgF, ColumnNames.NumCapRH_PrgF), Value)
		End Set
	End Property

	Public Overridable Property DataAnoAq_PrgF() As DateTime
		Get
			' The date part of the three-column key. It has to be set on the row together with
			' NumCapRH_PrgF and Num_PrgF before the key can identify the row.
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAnoAq_PrgF, ColumnNames.DataAnoAq_PrgF))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAnoAq_PrgF, ColumnNames.DataAnoAq_PrgF), Value)
		End Set
	End Property

	Public Overridable Property Num_PrgF() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Num_PrgF, ColumnNames.Num_PrgF))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(Me.fields.Num_PrgF, ColumnNames.Num_PrgF), Value)
		End Set
	End Property

	Public Overridable Property QtdeDias_PrgF() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.QtdeDias_PrgF, ColumnNames.QtdeDias_PrgF))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(Me.fields.QtdeDias_PrgF, ColumnNames.QtdeDias_PrgF), Value)
		End Set
	End Property

	Public Overridable Property DataCad_PrgF() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_PrgF, ColumnNames.DataCad_PrgF))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_PrgF, ColumnNames.DataCad_PrgF), Value)
		End Set
	End Property

	''' <summary>
	''' VarChar(8) column. A value longer than eight characters goes past the size of the command
	''' parameter built in Parameters.
	''' </summary>
	Public Overridable Property UsrCad_PrgF() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_PrgF, ColumnNames.UsrCad_PrgF))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_PrgF, ColumnNames.UsrCad_PrgF), Value)
		End Set
	End Property

	Public Overridable Property DataInicio_PrgF() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataInicio_PrgF, ColumnNames.DataInicio_PrgF))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataInicio_PrgF, ColumnNames.DataInicio_PrgF), Value)
		End Set
	End Property

	Public Overridable Property DataFim_PrgF() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataFim_PrgF, ColumnNames.DataFim_PrgF))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataFim_PrgF, ColumnNames.DataFim_PrgF), Value)
		End Set
	End Property

	Public Overridable Property NumFer_PrgF() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.NumFer_PrgF, ColumnNames.NumFer_PrgF))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(Me.fields.NumFer_PrgF, ColumnNames.NumFer_PrgF), Value)
		End Set
	End Property

	Public Overridable Property DataAlt_PrgF() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAlt_PrgF, ColumnNames.DataAlt_PrgF))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAlt_PrgF, ColumnNames.DataAlt_PrgF), Value)
		End Set
	End Property

	Public Overridable Property UsrAlt_PrgF() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrAlt_PrgF, ColumnNames.UsrAlt_PrgF))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.UsrAlt_PrgF, ColumnNames.UsrAlt_PrgF), Value)
		End Set
	End Property

#Region "String Property Wrapper's"

	''' <summary>
	''' String wrappers for text binding. Null reads as an empty string, and conversion to and from
	''' text is left to the base class's AsString helpers.
	''' </summary>
	Public Overridable Property s_NumCapRH_PrgF() As String
		Get
			' The null test comes first, so the AsString conversion is never reached for a null
			' column.
			If MyBase.IsColumnNull(ColumnNames.NumCapRH_PrgF) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCapRH_PrgF, ColumnNames.NumCapRH_PrgF))
			End If
		End Get
		Set(ByVal Value As String)

			' Assigning an empty string sets the column to null. The getter returns an empty
			' string for null, so empty and null round-trip to each other.
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumCapRH_PrgF)
			Else
				' Non-empty text goes through the typed setter, so it has to convert to the
				' column's type.
				Me.NumCapRH_PrgF = MyBase.SetIntegerAsString(Value)
			End If

		End Set
	End Property

	''' <summary>
	''' Same pattern for a date. Non-empty text must convert through SetDateTimeAsString before the
	''' typed setter stores it.
	''' </summary>
	Public Overridable Property s_DataAnoAq_PrgF() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataAnoAq_PrgF) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAnoAq_PrgF, ColumnNames.DataAnoAq_PrgF))
			End If
		End Get
		Set(ByVal Value As String)

			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataAnoAq_PrgF)
			Else
				Me.DataAnoAq_PrgF = MyBase.SetDateTimeAsString(Value)
			End If

		End Set
	End Property

	''' <summary>
	''' Same pattern for the Short key column Num_PrgF. The text must convert through
	''' SetShortAsString.
	''' </summary>
	Public Overridable Property s_Num_PrgF() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Num_PrgF) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Num_PrgF, ColumnNames.Num_PrgF))
			End If
		End Get
		Set(ByVal Value As String)

			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Num_PrgF)
			Else
				Me.Num_PrgF = MyBase.SetShortAsString(Value)
			End If

		End Set
	End Property

	Public Overridable Property s_QtdeDias_PrgF() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.QtdeDias_PrgF) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.QtdeDias_PrgF, ColumnNames.QtdeDias_PrgF))
			End If
		End Get
		Set(ByVal Value As String)

			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.QtdeDias_PrgF)
			Else
				Me.QtdeDias_PrgF = MyBase.SetShortAsString(Value)
			End If

		End Set
	End Property

	Public Overridable Property s_DataCad_PrgF() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataCad_PrgF) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_PrgF, ColumnNames.DataCad_PrgF))
			End If
		End Get
		Set(ByVal Value As String)

			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataCad_PrgF)
			Else
				Me.DataCad_PrgF = MyBase.SetDateTimeAsString(Value)
			End If

		End Set
	End Property

	''' <summary>
	''' For a string column, the empty-string rule means an empty value can never be stored.
	''' Assigning "" always makes the column null.
	''' </summary>
	Public Overridable Property s_UsrCad_PrgF() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.UsrCad_PrgF) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_PrgF, ColumnNames.UsrCad_PrgF))
			End If
		End Get
		Set(ByVal Value As String)

			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.UsrCad_PrgF)
			Else
				Me.UsrCad_PrgF = MyBase.SetStringAsString(Value)
			End If

		End Set
	End Property

	Public Overridable Property s_DataInicio_PrgF() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataInicio_PrgF) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataInicio_PrgF, ColumnNames.DataInicio_PrgF))
			End If
		End Get
		Set(ByVal Value As String)

			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataInicio_PrgF)
			Else
				Me.DataInicio_PrgF = MyBase.SetDateTimeAsString(Value)
			End If

		End Set
	End Property

	Public Overridable Property s_DataFim_PrgF() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataFim_PrgF) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataFim_PrgF, ColumnNames.DataFim_PrgF))
			End If
		End Get
		Set(ByVal Value As String)

			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataFim_PrgF)
			Else
				Me.DataFim_PrgF = MyBase.SetDateTimeAsString(Value)
			End If

		End Set
	End Property

	Public Overridable Property s_NumFer_PrgF() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumFer_PrgF) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.NumFer_PrgF, ColumnNames.NumFer_PrgF))
			End If
		End Get
		Set(ByVal Value As String)

			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumFer_PrgF)
			Else
				Me.NumFer_PrgF = MyBase.SetShortAsString(Value)
			End If

		End Set
	End Property

	Public Overridable Property s_DataAlt_PrgF() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataAlt_PrgF) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAlt_PrgF, ColumnNames.DataAlt_PrgF))
			End If
		End Get
		Set(ByVal Value As String)

			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataAlt_PrgF)
			Else
				Me.DataAlt_PrgF = MyBase.SetDateTimeAsString(Value)
			End If

		End Set
	End Property

	Public Overridable Property s_UsrAlt_PrgF() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.UsrAlt_PrgF) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrAlt_PrgF, ColumnNames.UsrAlt_PrgF))
			End If
		End Get
		Set(ByVal Value As String)

			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.UsrAlt_PrgF)
			Else
				Me.UsrAlt_PrgF = MyBase.SetStringAsString(Value)
			End If

		End Set
	End Property


#End Region


	''' <summary>
	''' Created on the first read and kept. Its cached parameters therefore persist across reads of
	''' Where until WhereClauseReset clears them and the query's list together.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

	Private _whereClause As WhereClause = Nothing

	''' <summary>
	''' Lazily created and cached like Where. The same instance keeps its cached aggregates across
	''' reads until AggregateClauseReset is called.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

	Private _aggregateClause As AggregateClause = Nothing

	''' <summary>
	''' Builds a parameterized INSERT for every column that CreateParameters appends. Values are
	''' bound by position to the "?" markers, so the column list and the parameter list must stay in
	''' the same order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		' A new ADODB command on each call. Only its type, parameters and text are set here.
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim sbColumns As New StringBuilder()
		Dim sbValues As New StringBuilder()

		' adCmdText makes ADODB treat CommandText as a SQL statement and not as a table or
		' procedure name.
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		' Column names come from the parameter names with "@" removed. Each parameter's name must
		' therefore equal its column name, and the column list lines up with the "?" placeholders
		' only because both are built in the same loop.
		For Each param As UAUADODB.Parameter In cmd.Parameters
			sbColumns.Append("[")
			sbColumns.Append(param.Name.Replace("@", ""))
			sbColumns.Append("],")
			sbValues.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma. With the 11 parameters from
		' CreateParameters this gives "[NumCapRH_PrgF],...,[UsrAlt_PrgF]" and eleven "?" marks. An
		' empty parameter list would make the length -1 and throw.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbColumns.ToString(0, sbColumns.Length - 1), sbValues.ToString(0, sbValues.Length - 1))

		Return cmd

	End Function

	''' <summary>
	''' Uses the same full list of parameters as the insert. The base GetSQLUpdate gets that
	''' collection and returns the statement text.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		' The parameter list is the same one the insert command uses. GetSQLUpdate builds the
		' statement from that list.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	''' <summary>
	''' The delete command carries only the key parameters and the declaration prefix. It does not
	''' call CreateParameters.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' Only the three key parameters are appended, because the DELETE filters on the primary
		' key alone.
		cmd.Parameters.Append(_ProgramacaoFer.Parameters.NumCapRH_PrgF)
		cmd.Parameters.Append(_ProgramacaoFer.Parameters.DataAnoAq_PrgF)
		cmd.Parameters.Append(_ProgramacaoFer.Parameters.Num_PrgF)

		' The declaration text is placed before the DELETE so that the variables named in
		' GetWherePrimaryKey exist when the statement runs.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		' &= appends the DELETE after the declaration text, so both run as one command text. The
		' WHERE text comes from the base class, which knows the key from GetPrimaryKeyFields.
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

		Return cmd

	End Function

	''' <summary>
	''' Insert and update both rely on this order, since "?" placeholders are bound by position. A
	''' new column needs its parameter added here, or it is left out of both commands.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		' The three key columns come first, in the same order GetDeleteCommand appends them.
		cmd.Parameters.Append(_ProgramacaoFer.Parameters.NumCapRH_PrgF)
		cmd.Parameters.Append(_ProgramacaoFer.Parameters.DataAnoAq_PrgF)
		cmd.Parameters.Append(_ProgramacaoFer.Parameters.Num_PrgF)
		cmd.Parameters.Append(_ProgramacaoFer.Parameters.QtdeDias_PrgF)
		cmd.Parameters.Append(_ProgramacaoFer.Parameters.DataCad_PrgF)
		cmd.Parameters.Append(_ProgramacaoFer.Parameters.UsrCad_PrgF)
		cmd.Parameters.Append(_ProgramacaoFer.Parameters.DataInicio_PrgF)
		cmd.Parameters.Append(_ProgramacaoFer.Parameters.DataFim_PrgF)
		cmd.Parameters.Append(_ProgramacaoFer.Parameters.NumFer_PrgF)
		cmd.Parameters.Append(_ProgramacaoFer.Parameters.DataAlt_PrgF)
		cmd.Parameters.Append(_ProgramacaoFer.Parameters.UsrAlt_PrgF)

	End Sub

		''' <summary>
		''' Holds one Field slot per column, which is handed to GetField alongside the column name.
		''' </summary>
		Private Class MyFields

		''' <summary>
		''' Plain get/set slot. The entity reads it only through GetField, passing it with the
		''' matching column name.
		''' </summary>
		Public Property NumCapRH_PrgF() As UAUADODB.Field
			Get
				Return Me._NumCapRH_PrgF
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._NumCapRH_PrgF = Value
			End Set
		End Property
		Public Property DataAnoAq_PrgF() As UAUADODB.Field
			Get
				Return Me._DataAnoAq_PrgF
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._DataAnoAq_PrgF = Value
			End Set
		End Property
		Public Property Num_PrgF() As UAUADODB.Field
			Get
				Return Me._Num_PrgF
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._Num_PrgF = Value
			End Set
		End Property
		Public Property QtdeDias_PrgF() As UAUADODB.Field
			Get
				Return Me._QtdeDias_PrgF
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._QtdeDias_PrgF = Value
			End Set
		End Property
		Public Property DataCad_PrgF() As UAUADODB.Field
			Get
				Return Me._DataCad_PrgF
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._DataCad_PrgF = Value
			End Set
		End Property
		Public Property UsrCad_PrgF() As UAUADODB.Field
			Get
				Return Me._UsrCad_PrgF
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._UsrCad_PrgF = Value
			End Set
		End Property
		Public Property DataInicio_PrgF() As UAUADODB.Field
			Get
				Return Me._DataInicio_PrgF
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._DataInicio_PrgF = Value
			End Set
		End Property
		Public Property DataFim_PrgF() As UAUADODB.Field
			Get
				Return Me._DataFim_PrgF
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._DataFim_PrgF = Value
			End Set
		End Property
		Public Property NumFer_PrgF() As UAUADODB.Field
			Get
				Return Me._NumFer_PrgF
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._NumFer_PrgF = Value
			End Set
		End Property
		Public Property DataAlt_PrgF() As UAUADODB.Field
			Get
				Return Me._DataAlt_PrgF
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._DataAlt_PrgF = Value
			End Set
		End Property
		Public Property UsrAlt_PrgF() As UAUADODB.Field
			Get
				Return Me._UsrAlt_PrgF
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._UsrAlt_PrgF = Value
			End Set
		End Property


		''' <summary>
		''' Backing fields, all Nothing when a MyFields object is created. They change only through
		''' the property setters.
		''' </summary>
		Private _NumCapRH_PrgF As UAUADODB.Field
		Private _DataAnoAq_PrgF As UAUADODB.Field
		Private _Num_PrgF As UAUADODB.Field
		Private _QtdeDias_PrgF As UAUADODB.Field
		Private _DataCad_PrgF As UAUADODB.Field
		Private _UsrCad_PrgF As UAUADODB.Field
		Private _DataInicio_PrgF As UAUADODB.Field
		Private _DataFim_PrgF As UAUADODB.Field
		Private _NumFer_PrgF As UAUADODB.Field
		Private _DataAlt_PrgF As UAUADODB.Field
		Private _UsrAlt_PrgF As UAUADODB.Field
    End Class


#Region "Join's Proxy Class"
	''' <summary>
	''' The join list for this entity. The Joins property creates it once and registers it with the
	''' Query. The indexer looks up joins by the alias of the joined table.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		''' <summary>
		''' An unknown alias yields Nothing. A known alias yields a new JoinClause wrapper on each
		''' read, so its cached conditions belong to that wrapper, while the conditions themselves
		''' live in the shared JoinParameter.
		''' </summary>
		Default Public Overloads ReadOnly Property [Item](ByVal JoinedAlias As String) As JoinClause

			Get
				' Contains is checked first, so an unknown alias gives Nothing and never reaches
				' the base indexer.
				If Me.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

    End Class
#End Region

#Region "Join Clause"
	''' <summary>
	''' Wraps one JoinParameter. It offers join conditions on this table's columns, qualified with
	''' "ProgramacaoFer", and explicit conditions against another join's alias through
	''' AddJoinCondition.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinClause


#Region "JoinParameter TearOff's"
		''' <summary>
		''' Unlike the where and aggregate tear-offs, it first looks up an existing condition by
		''' column name. Repeated reads therefore return one shared condition, even without the
		''' cache in JoinClause.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub


				Public ReadOnly Property NumCapRH_PrgF() As JoinCondition
					Get
						Dim where As JoinCondition
						' The join condition is looked up by column name first, so repeated reads
						' reuse one condition instead of adding duplicates to the join.
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCapRH_PrgF) Then
							where = Me._clause.JoinConditions(ColumnNames.NumCapRH_PrgF)
						Else
							' The last argument qualifies the column with this table's name.
							where = New JoinCondition(ColumnNames.NumCapRH_PrgF, _ProgramacaoFer.Parameters.NumCapRH_PrgF, "", WhereParameter.Operand.Equal, False, Nothing, "ProgramacaoFer")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property

				Public ReadOnly Property DataAnoAq_PrgF() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAnoAq_PrgF) Then
							where = Me._clause.JoinConditions(ColumnNames.DataAnoAq_PrgF)
						Else
							' The table name "ProgramacaoFer" is passed as the last argument, the
							' same as for every column property in this tear-off.
							where = New JoinCondition(ColumnNames.DataAnoAq_PrgF, _ProgramacaoFer.Parameters.DataAnoAq_PrgF, "", WhereParameter.Operand.Equal, False, Nothing, "ProgramacaoFer")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property

				Public ReadOnly Property Num_PrgF() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_PrgF) Then
							where = Me._clause.JoinConditions(ColumnNames.Num_PrgF)
						Else
							where = New JoinCondition(ColumnNames.Num_PrgF, _ProgramacaoFer.Parameters.Num_PrgF, "", WhereParameter.Operand.Equal, False, Nothing, "ProgramacaoFer")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property

				Public ReadOnly Property QtdeDias_PrgF() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.QtdeDias_PrgF) Then
							where = Me._clause.JoinConditions(ColumnNames.QtdeDias_PrgF)
						Else
							where = New JoinCondition(ColumnNames.QtdeDias_PrgF, _ProgramacaoFer.Parameters.QtdeDias_PrgF, "", WhereParameter.Operand.Equal, False, Nothing, "ProgramacaoFer")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property

				Public ReadOnly Property DataCad_PrgF() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_PrgF) Then
							where = Me._clause.JoinConditions(ColumnNames.DataCad_PrgF)
						Else
							where = New JoinCondition(ColumnNames.DataCad_PrgF, _ProgramacaoFer.Parameters.DataCad_PrgF, "", WhereParameter.Operand.Equal, False, Nothing, "ProgramacaoFer")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property

				Public ReadOnly Property UsrCad_PrgF() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_PrgF) Then
							where = Me._clause.JoinConditions(ColumnNames.UsrCad_PrgF)
						Else
							where = New JoinCondition(ColumnNames.UsrCad_PrgF, _ProgramacaoFer.Parameters.UsrCad_PrgF, "", WhereParameter.Operand.Equal, False, Nothing, "ProgramacaoFer")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property

				Public ReadOnly Property DataInicio_PrgF() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataInicio_PrgF) Then
							where = Me._clause.JoinConditions(ColumnNames.DataInicio_PrgF)
						Else
							where = New JoinCondition(ColumnNames.DataInicio_PrgF, _ProgramacaoFer.Parameters.DataInicio_PrgF, "", WhereParameter.Operand.Equal, False, Nothing, "ProgramacaoFer")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property

				Public ReadOnly Property DataFim_PrgF() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataFim_PrgF) Then
							where = Me._clause.JoinConditions(ColumnNames.DataFim_PrgF)
						Else
							where = New JoinCondition(ColumnNames.DataFim_PrgF, _ProgramacaoFer.Parameters.DataFim_PrgF, "", WhereParameter.Operand.Equal, False, Nothing, "ProgramacaoFer")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property

				Public ReadOnly Property NumFer_PrgF() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumFer_PrgF) Then
							where = Me._clause.JoinConditions(ColumnNames.NumFer_PrgF)
						Else
							where = New JoinCondition(ColumnNames.NumFer_PrgF, _ProgramacaoFer.Parameters.NumFer_PrgF, "", WhereParameter.Operand.Equal, False, Nothing, "ProgramacaoFer")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property

				Public ReadOnly Property DataAlt_PrgF() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_PrgF) Then
							where = Me._clause.JoinConditions(ColumnNames.DataAlt_PrgF)
						Else
							where = New JoinCondition(ColumnNames.DataAlt_PrgF, _ProgramacaoFer.Parameters.DataAlt_PrgF, "", WhereParameter.Operand.Equal, False, Nothing, "ProgramacaoFer")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property

				Public ReadOnly Property UsrAlt_PrgF() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_PrgF) Then
							where = Me._clause.JoinConditions(ColumnNames.UsrAlt_PrgF)
						Else
							where = New JoinCondition(ColumnNames.UsrAlt_PrgF, _ProgramacaoFer.Parameters.UsrAlt_PrgF, "", WhereParameter.Operand.Equal, False, Nothing, "ProgramacaoFer")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property


			''' <summary>
			''' The JoinParameter whose JoinConditions dictionary holds the conditions this tear-off
			''' finds or adds.
			''' </summary>
			Private _clause As JoinParameter
		End Class
#End Region

		''' <summary>
		''' The tear-off is bound to this clause's JoinParameter and is created once per JoinClause.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Cached per JoinClause. Because each JoinsProxy lookup returns a new wrapper, this cache
		''' does not carry over between lookups. The name lookup in the tear-off still returns the
		''' condition already stored for the column.
		''' </summary>
		Public ReadOnly Property NumCapRH_PrgF() As JoinCondition
			Get
				If _NumCapRH_PrgF_J Is Nothing Then
					_NumCapRH_PrgF_J = TearOff.NumCapRH_PrgF
				End If
				Return _NumCapRH_PrgF_J
			End Get
		End Property

		Public ReadOnly Property DataAnoAq_PrgF() As JoinCondition
			Get
				If _DataAnoAq_PrgF_J Is Nothing Then
					_DataAnoAq_PrgF_J = TearOff.DataAnoAq_PrgF
				End If
				Return _DataAnoAq_PrgF_J
			End Get
		End Property

		Public ReadOnly Property Num_PrgF() As JoinCondition
			Get
				If _Num_PrgF_J Is Nothing Then
					_Num_PrgF_J = TearOff.Num_PrgF
				End If
				Return _Num_PrgF_J
			End Get
		End Property

		Public ReadOnly Property QtdeDias_PrgF() As JoinCondition
			Get
				If _QtdeDias_PrgF_J Is Nothing Then
					_QtdeDias_PrgF_J = TearOff.QtdeDias_PrgF
				End If
				Return _QtdeDias_PrgF_J
			End Get
		End Property

		Public ReadOnly Property DataCad_PrgF() As JoinCondition
			Get
				If _DataCad_PrgF_J Is Nothing Then
					_DataCad_PrgF_J = TearOff.DataCad_PrgF
				End If
				Return _DataCad_PrgF_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_PrgF() As JoinCondition
			Get
				If _UsrCad_PrgF_J Is Nothing Then
					_UsrCad_PrgF_J = TearOff.UsrCad_PrgF
				End If
				Return _UsrCad_PrgF_J
			End Get
		End Property

		Public ReadOnly Property DataInicio_PrgF() As JoinCondition
			Get
				If _DataInicio_PrgF_J Is Nothing Then
					_DataInicio_PrgF_J = TearOff.DataInicio_PrgF
				End If
				Return _DataInicio_PrgF_J
			End Get
		End Property

		Public ReadOnly Property DataFim_PrgF() As JoinCondition
			Get
				If _DataFim_PrgF_J Is Nothing Then
					_DataFim_PrgF_J = TearOff.DataFim_PrgF
				End If
				Return _DataFim_PrgF_J
			End Get
		End Property

		Public ReadOnly Property NumFer_PrgF() As JoinCondition
			Get
				If _NumFer_PrgF_J Is Nothing Then
					_NumFer_PrgF_J = TearOff.NumFer_PrgF
				End If
				Return _NumFer_PrgF_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_PrgF() As JoinCondition
			Get
				If _DataAlt_PrgF_J Is Nothing Then
					_DataAlt_PrgF_J = TearOff.DataAlt_PrgF
				End If
				Return _DataAlt_PrgF_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_PrgF() As JoinCondition
			Get
				If _UsrAlt_PrgF_J Is Nothing Then
					_UsrAlt_PrgF_J = TearOff.UsrAlt_PrgF
				End If
				Return _UsrAlt_PrgF_J
			End Get
		End Property

		''' <summary>
		''' Per-wrapper cache of conditions. ClearJoinConditions sets each one back to Nothing
		''' together with the shared dictionary.
		''' </summary>
		Private _NumCapRH_PrgF_J As JoinCondition = Nothing
		Private _DataAnoAq_PrgF_J As JoinCondition = Nothing
		Private _Num_PrgF_J As JoinCondition = Nothing
		Private _QtdeDias_PrgF_J As JoinCondition = Nothing
		Private _DataCad_PrgF_J As JoinCondition = Nothing
		Private _UsrCad_PrgF_J As JoinCondition = Nothing
		Private _DataInicio_PrgF_J As JoinCondition = Nothing
		Private _DataFim_PrgF_J As JoinCondition = Nothing
		Private _NumFer_PrgF_J As JoinCondition = Nothing
		Private _DataAlt_PrgF_J As JoinCondition = Nothing
		Private _UsrAlt_PrgF_J As JoinCondition = Nothing

		''' <summary>
		''' The JoinParameter comes from the JoinsProxy indexer, which wraps the entry for the
		''' requested alias.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			_joinparameter = JParameter
		End Sub

		''' <summary>
		''' Passes the name to the JoinParameter, which collects the columns to return from the
		''' joined table. This wrapper keeps no copy of them.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' Empties the result-column list kept by the JoinParameter. It does not touch join
		''' conditions.
		''' </summary>
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Protected, so only derived classes can call it. It clears the shared dictionary and this
		''' wrapper's cache together, so a later property read registers a new condition.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_NumCapRH_PrgF_J = Nothing
			_DataAnoAq_PrgF_J = Nothing
			_Num_PrgF_J = Nothing
			_QtdeDias_PrgF_J = Nothing
			_DataCad_PrgF_J = Nothing
			_UsrCad_PrgF_J = Nothing
			_DataInicio_PrgF_J = Nothing
			_DataFim_PrgF_J = Nothing
			_NumFer_PrgF_J = Nothing
			_DataAlt_PrgF_J = Nothing
			_UsrAlt_PrgF_J = Nothing
		End Sub

		''' <summary>
		''' The key for an existing condition is the column name. If a condition with that name
		''' already exists, it is returned and the Operand argument is ignored.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			' Holds the dictionary key and the column text of the condition. It is built from the
			' parameter name with every "@" removed.
			Dim NameColumn As String

			If FromJoinClause Is Nothing Then
				' Without another join, the bare column name is used.
				NameColumn = ColumnParameter.Name.Replace("@", "")
			Else
				' When another join is given, the column is qualified with that join's alias. For
				' alias "F" and parameter "@Num_PrgF", the result is "[F].[Num_PrgF]".
				NameColumn = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			Dim oJoinCondition As JoinCondition

			If _joinparameter.JoinConditions.ContainsKey(NameColumn) Then
				oJoinCondition = _joinparameter.JoinConditions(NameColumn)
			Else
				' No table name is passed. The column text is either the bare name or already
				' qualified as "[alias].[column]".
				oJoinCondition = New JoinCondition(NameColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(oJoinCondition)
			End If

			Return oJoinCondition
		End Function

		''' <summary>
		''' The single JoinParameter this wrapper reads and writes. The tear-off and
		''' AddJoinCondition both store conditions in it.
		''' </summary>
		Private _joinparameter As JoinParameter
		''' <summary>
		''' Created on the first read of TearOff and bound to _joinparameter.
		''' </summary>
		Private _tearOff As TearOffJoinParameter
    End Class

#End Region

#Region "Primary Key"
	''' <summary>
	''' This order (DataAnoAq_PrgF, NumCapRH_PrgF, Num_PrgF) differs from the order in which the key
	''' parameters are appended to commands. The parameters are matched by name in the generated
	''' declarations, not by position.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' Overrides the base list of key columns. Any change here must agree with the three
		' parameters used by LoadByPrimaryKey and GetDeleteCommand.
		Return New String() {ColumnNames.DataAnoAq_PrgF, ColumnNames.NumCapRH_PrgF, ColumnNames.Num_PrgF}
	End Function
#End Region

#Region " MoveTo Members"

	''' <summary>
	''' Moves the cursor to the zero-based row Index. An index at or beyond RowCount lands on the
	''' last row. For example, with RowCount 5, Index 7 makes four moves and stops on row 4, and
	''' Index 2 makes two moves and stops on row 2.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		Dim i As Integer

		' An index at or beyond RowCount advances once per row after the first. An index of zero
		' or below stays on the first row.
		If Index >= Me.RowCount Then
			Me.Rewind()
			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		ElseIf Index <= 0 Then
			Me.Rewind()
		Else
			' Positioning always starts from the first row and steps forward, so the cost grows
			' with Index.
			Me.Rewind()
			For i = 0 To Index - 1
				Me.MoveNext()
			Next
		End If

	End Sub

#End Region

#Region "JoinsClause's"

	Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The proxy is created and registered with the query only once, so later reads see the
            ' same join list.
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                Me.Query.SetJoins(_joins)
            End If
            Return Me._joins
        End Get

	End Property
	''' <summary>
	''' Stays Nothing until Joins is first read. From then on it is the same proxy the Query holds.
	''' </summary>
	Private _joins As JoinsProxy = Nothing

#End Region

#Region "Criação das Procedures"

	''' <summary>
	''' Validation entry point shared by AddNew(info), Insert and Alter. It runs the not-null checks
	''' and lets their exception pass through unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objProgramacaoFerInfo As ProgramacaoFerInfo)
	    Try
	        ValidaDadosNotNull(objProgramacaoFerInfo)
	    Catch ex As Exception
			Throw
	    End Try
	End Sub

    Private Sub ValidaDELETE(ByVal DataAnoAq_PrgF As Date, ByVal NumCapRH_PrgF As Integer, ByVal Num_PrgF As Short)
    End Sub

    ''' <summary>
    ''' Checks only the three required dates. Key and other columns are not examined here.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objProgramacaoFerInfo As ProgramacaoFerInfo)

        Dim Resultado As String = ""

        Try

			' An unassigned Date equals midnight of 1 January of year 1, which is what this
			' literal parses to, so a required date that was never set is caught here. If
			' DataAnoAq_PrgF and DataFim_PrgF were both left unset, Resultado becomes
			' "DataAnoAq_PrgF,DataFim_PrgF," with the trailing comma kept.
			If objProgramacaoFerInfo.DataAnoAq_PrgF = CDate("#12:00:00 AM#") Then
					Resultado &= "DataAnoAq_PrgF,"
			End If
			If objProgramacaoFerInfo.DataInicio_PrgF = CDate("#12:00:00 AM#") Then
					Resultado &= "DataInicio_PrgF,"
			End If
			If objProgramacaoFerInfo.DataFim_PrgF = CDate("#12:00:00 AM#") Then
					Resultado &= "DataFim_PrgF,"
			End If
			' All three dates are checked before throwing, so one exception lists every missing
			' required date instead of only the first.
			If Resultado <> "" Then
				' The comma-separated list of missing columns goes in the second argument, with
				' its trailing comma.
				Throw New ExceptionValoresInvalidos("", Resultado)
			End If

		Catch ex As Exception
       		Throw
        End Try

    End Sub

#End Region

#Region "Criação dos Metodos Inserir, Alterar e Excluir"

    ''' <summary>
    ''' Fills a row from a ProgramacaoFerInfo. The row is either an already loaded row with the same
    ''' key or a newly added one, so calling it twice with the same key updates one row instead of
    ''' adding two.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objProgramacaoFerInfo As ProgramacaoFerInfo)
        Try

            ValidaDados(objProgramacaoFerInfo)


            ' When rows are already loaded, the row with the same key is looked up first. If it is
            ' found, the assignments below overwrite it. A new row is added only when the lookup
            ' ends at EOF. With no rows loaded, a new row is always added.
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objProgramacaoFerInfo)
                'DAL 1.1
                If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If


			' Key and required columns are copied unconditionally. ValidaDados has already
			' rejected unset required dates.
			Me.NumCapRH_PrgF = objProgramacaoFerInfo.NumCapRH_PrgF
			Me.DataAnoAq_PrgF = objProgramacaoFerInfo.DataAnoAq_PrgF
			Me.Num_PrgF = objProgramacaoFerInfo.Num_PrgF
			Me.QtdeDias_PrgF = objProgramacaoFerInfo.QtdeDias_PrgF
			' Nullable columns take their null state from the source object, so a null there
			' clears the column here rather than writing a default value.
			If objProgramacaoFerInfo.IsColumnNull(objProgramacaoFerInfo.ColumnNames().DataCad_PrgF) Then
				MyBase.SetColumnNull(objProgramacaoFerInfo.ColumnNames().DataCad_PrgF)
			Else
			Me.DataCad_PrgF = objProgramacaoFerInfo.DataCad_PrgF
		End If
			If objProgramacaoFerInfo.IsColumnNull(objProgramacaoFerInfo.ColumnNames().UsrCad_PrgF) Then
				MyBase.SetColumnNull(objProgramacaoFerInfo.ColumnNames().UsrCad_PrgF)
			Else
			Me.UsrCad_PrgF = objProgramacaoFerInfo.UsrCad_PrgF
		End If
			Me.DataInicio_PrgF = objProgramacaoFerInfo.DataInicio_PrgF
			Me.DataFim_PrgF = objProgramacaoFerInfo.DataFim_PrgF
			If objProgramacaoFerInfo.IsColumnNull(objProgramacaoFerInfo.ColumnNames().NumFer_PrgF) Then
				MyBase.SetColumnNull(objProgramacaoFerInfo.ColumnNames().NumFer_PrgF)
			Else
			Me.NumFer_PrgF = objProgramacaoFerInfo.NumFer_PrgF
		End If
			If objProgramacaoFerInfo.IsColumnNull(objProgramacaoFerInfo.ColumnNames().DataAlt_PrgF) Then
				MyBase.SetColumnNull(objProgramacaoFerInfo.ColumnNames().DataAlt_PrgF)
			Else
			Me.DataAlt_PrgF = objProgramacaoFerInfo.DataAlt_PrgF
		End If
			If objProgramacaoFerInfo.IsColumnNull(objProgramacaoFerInfo.ColumnNames().UsrAlt_PrgF) Then
				MyBase.SetColumnNull(objProgramacaoFerInfo.ColumnNames().UsrAlt_PrgF)
			Else
			Me.UsrAlt_PrgF = objProgramacaoFerInfo.UsrAlt_PrgF
		End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validation runs before the base Insert, so an Info with an unset required date never reaches
    ''' it.
    ''' </summary>
    Public Sub Insert(ByVal objProgramacaoFerInfo As ProgramacaoFerInfo)

        Try
            ValidaDados(objProgramacaoFerInfo)
            MyBase.Insert(objProgramacaoFerInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validated the same way as Insert before the base Alter receives the Info.
    ''' </summary>
    Public Sub Alter(ByVal objProgramacaoFerInfo As ProgramacaoFerInfo)

        Try
            ValidaDados(objProgramacaoFerInfo)
            MyBase.Alter(objProgramacaoFerInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' The key arguments follow the GetPrimaryKeyFields order: date, integer, short.
    ''' </summary>
    Public Sub Delete(ByVal DataAnoAq_PrgF As Date, ByVal NumCapRH_PrgF As Integer, ByVal Num_PrgF As Short)

		Try
            ValidaDELETE(DataAnoAq_PrgF, NumCapRH_PrgF, Num_PrgF)

			' A key-only object is built so that both Delete overloads go through the same path.
			Dim obj As New ProgramacaoFerInfo
			obj.NumCapRH_PrgF = NumCapRH_PrgF
			obj.DataAnoAq_PrgF = DataAnoAq_PrgF
			obj.Num_PrgF = Num_PrgF

			Delete(obj)
		Catch ex As Exception
			Throw
		End Try
	End Sub
    Public Sub Delete(ByVal objProgramacaoFerInfo As ProgramacaoFerInfo)
        'DAL 1.1
        Dim objProgramacaoFer As New ProgramacaoFer
        Try
            ValidaDELETE(objProgramacaoFerInfo.DataAnoAq_PrgF, objProgramacaoFerInfo.NumCapRH_PrgF, objProgramacaoFerInfo.Num_PrgF)
            ' The database row is deleted first. The block below only keeps the loaded recordset
            ' in step with it.
            MyBase.Delete(objProgramacaoFerInfo)
            'DAL 1.1
            If Me.RowCount <> 0 Then
                ' The current position and filter are saved before FindByPrimaryKey moves the
                ' cursor, and restored afterwards, so the caller's row and filter survive the
                ' local removal.
                Me.ArmazenarPosicaoEFiltro()
                ' The lookup object carries only the three key fields, which are all
                ' FindByPrimaryKey needs.
                Dim objProgramacaoFer_Filtro As New ProgramacaoFerInfo
				objProgramacaoFer_Filtro.NumCapRH_PrgF = objProgramacaoFerInfo.NumCapRH_PrgF
                objProgramacaoFer_Filtro.DataAnoAq_PrgF = objProgramacaoFerInfo.DataAnoAq_PrgF
				objProgramacaoFer_Filtro.Num_PrgF = objProgramacaoFerInfo.Num_PrgF
                Me.FindByPrimaryKey(objProgramacaoFer_Filtro)
                ' A deleted row that was never loaded leaves the cursor at EOF, and the local
                ' recordset is then left as it is.
                If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    ' Removes the row that FindByPrimaryKey positioned on, which has the deleted
                    ' key. Only the current row is affected.
                    CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    ' Changes are accepted for the current row only, so other pending edits in the
                    ' recordset stay pending.
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                ' Runs whether or not a row was found, so the saved position and filter are always
                ' restored after ArmazenarPosicaoEFiltro.
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#Region "Metodos GET"


    ''' <summary>
    ''' Builds a new ProgramacaoFerInfo from the current row of the loaded recordset. The cursor is
    ''' not moved.
    ''' </summary>
    Public Function GetInfoData() As ProgramacaoFerInfo


        Dim objProgramacaoFerInfo As New ProgramacaoFerInfo

        ' With no current row, EOF or BOF is set, and the returned object keeps its default
        ' values.
        If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF = False AndAlso CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF = False Then

			' The key and required columns are assigned without a null check. Only the five
			' nullable columns below are tested first.
			objProgramacaoFerInfo.NumCapRH_PrgF = Me.NumCapRH_PrgF
			objProgramacaoFerInfo.DataAnoAq_PrgF = Me.DataAnoAq_PrgF
			objProgramacaoFerInfo.Num_PrgF = Me.Num_PrgF
			objProgramacaoFerInfo.QtdeDias_PrgF = Me.QtdeDias_PrgF
			' When a nullable column is null, the matching property of the returned object is left
			' unassigned.
			If Not Me.IsColumnNull(ColumnNames.DataCad_PrgF) Then
				objProgramacaoFerInfo.DataCad_PrgF = Me.DataCad_PrgF
			End If
			If Not Me.IsColumnNull(ColumnNames.UsrCad_PrgF) Then
				objProgramacaoFerInfo.UsrCad_PrgF = Me.UsrCad_PrgF
			End If
			objProgramacaoFerInfo.DataInicio_PrgF = Me.DataInicio_PrgF
			objProgramacaoFerInfo.DataFim_PrgF = Me.DataFim_PrgF
			If Not Me.IsColumnNull(ColumnNames.NumFer_PrgF) Then
				objProgramacaoFerInfo.NumFer_PrgF = Me.NumFer_PrgF
			End If
			If Not Me.IsColumnNull(ColumnNames.DataAlt_PrgF) Then
				objProgramacaoFerInfo.DataAlt_PrgF = Me.DataAlt_PrgF
			End If
			If Not Me.IsColumnNull(ColumnNames.UsrAlt_PrgF) Then
				objProgramacaoFerInfo.UsrAlt_PrgF = Me.UsrAlt_PrgF
			End If
        End If
        ' Always returns an object, never Nothing. With no current row it holds only the defaults
        ' of a new ProgramacaoFerInfo.
        Return objProgramacaoFerInfo

    End Function

#End Region

End Class
