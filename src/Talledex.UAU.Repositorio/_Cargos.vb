' Maps the Cargos table onto an entity built on SqlClientEntity. Typed properties read and write
' the current row through base-class field accessors, and their string-typed s_ twins turn an
' empty string into SQL NULL. Nested WhereClause, AggregateClause and JoinClause objects hand out
' condition objects that register with the entity's Query and are cached per column until the
' reset methods clear both the cache and the query. The Parameters class supplies each column's
' ADO parameter, and LoadByPrimaryKey and the insert, update and delete builders all draw on it,
' so names, types and sizes come from one place. The AddNew, Insert, Alter and Delete overloads
' take a CargosInfo and first check that its key is set, and AddNew and Delete also adjust rows
' already loaded in this entity.
#Region "Usings"

Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

#End Region

''' <summary>
''' Encapsulates the 'Cargos' table
''' </summary>
Public MustInherit Class _Cargos
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column. Every typed property passes its slot together with the
	''' matching ColumnNames constant to the base GetField, so each slot and constant must stay
	''' paired.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Public Sub New()
		' QuerySource names the table in every SQL string built here and in every where parameter
		' the tear-offs register, so it has to be set before any load or command is created.
		Me.QuerySource = "Cargos"
	End Sub

	''' <summary>
	''' Only delegates to the base. The CargosInfo overload further down is the one that looks up an
	''' existing key before adding.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

#Region "Load Methods"
	''' <summary>
	''' Reads every row of the table. Nothing is passed as the parameter dictionary because the text
	''' has no placeholders.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim params As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, params, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Loads the rows whose key equals Cod_cad. The dictionary maps the Parameter object from
	''' Parameters.Cod_cad to the key value. The SQL is a prefix built from that dictionary, then
	''' the SELECT, then the key condition from GetWherePrimaryKey, which rests on the single key
	''' column listed in GetPrimaryKeyFields.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Cod_cad As String) As Boolean
		Dim params As New ListDictionary()
		Dim where As String = ""
		params.Add(Parameters.Cod_cad, Cod_cad)
		' Whatever text the utility returns for the dictionary goes first. The final statement is
		' that prefix, then the SELECT, then the key condition.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(params)
		' where is still empty here, so this text ends with "WHERE ". The key condition is joined
		' on only in the LoadFromSql call, after GetWherePrimaryKey has filled where.
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & where
		where = MyBase.GetWherePrimaryKey()
		' Passes the dictionary so the key value goes along with the text. adCmdText marks the
		' string as a SQL statement rather than a table or procedure name.
		Return MyBase.LoadFromSql(sql & where, params, CommandTypeEnum.adCmdText)
	End Function
#End Region

#Region "Where Clause"
	''' <summary>
	''' Builds WHERE conditions for this entity's Query. Each column property creates its
	''' WhereParameter once through the tear-off, which registers it with the Query, and afterwards
	''' returns the cached instance, so reading Where.Cod_cad twice still adds only one condition.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created on first use and kept for the life of the clause. The tear-off itself holds no
		''' per-column cache.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

#Region "WhereParameter TearOff's"
		''' <summary>
		''' Uncached factory. Every property read creates a new WhereParameter with the Equal
		''' operand and registers it with the entity's Query under QuerySource, so two reads of
		''' TearOff.Cod_cad give two separate conditions on the same column.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Cod_cad() As WhereParameter
				Get
					' The column name is paired with a freshly built object from Parameters, so
					' each condition receives its own ADO parameter object rather than a shared
					' one.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Cod_cad, Parameters.Cod_cad, WhereParameter.Operand.Equal)
					' Registration happens inside the getter, before the caller sets any value.
					' Merely reading the property is enough to add the condition to the query.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_cad() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_cad, Parameters.Descr_cad, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_cad() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_cad, Parameters.Anexos_cad, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Atributos_cad() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Atributos_cad, Parameters.Atributos_cad, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_cad() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_cad, Parameters.UsrCad_cad, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_cad() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_cad, Parameters.DataCad_cad, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_cad() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_cad, Parameters.UsrAlt_cad, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_cad() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_cad, Parameters.DataAlt_cad, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_Cad() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_Cad, Parameters.AtInat_Cad, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCbo_Cad() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCbo_Cad, Parameters.CodCbo_Cad, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Back reference used to reach the owning entity's Query and QuerySource.
			''' </summary>
			Private _clause As WhereClause
		End Class
#End Region

		''' <summary>
		''' The first read goes through the tear-off, which creates and registers the condition.
		''' Later reads return the same object until WhereClauseReset clears it. The other column
		''' properties follow this same pattern.
		''' </summary>
		Public ReadOnly Property Cod_cad() As WhereParameter
			Get
				If _Cod_cad_W Is Nothing Then
					_Cod_cad_W = TearOff.Cod_cad
				End If
				Return _Cod_cad_W
			End Get
		End Property

		Public ReadOnly Property Descr_cad() As WhereParameter
			Get
				If _Descr_cad_W Is Nothing Then
					_Descr_cad_W = TearOff.Descr_cad
				End If
				Return _Descr_cad_W
			End Get
		End Property

		Public ReadOnly Property Anexos_cad() As WhereParameter
			Get
				If _Anexos_cad_W Is Nothing Then
					_Anexos_cad_W = TearOff.Anexos_cad
				End If
				Return _Anexos_cad_W
			End Get
		End Property

		Public ReadOnly Property Atributos_cad() As WhereParameter
			Get
				If _Atributos_cad_W Is Nothing Then
					_Atributos_cad_W = TearOff.Atributos_cad
				End If
				Return _Atributos_cad_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_cad() As WhereParameter
			Get
				If _UsrCad_cad_W Is Nothing Then
					_UsrCad_cad_W = TearOff.UsrCad_cad
				End If
				Return _UsrCad_cad_W
			End Get
		End Property

		Public ReadOnly Property DataCad_cad() As WhereParameter
			Get
				If _DataCad_cad_W Is Nothing Then
					_DataCad_cad_W = TearOff.DataCad_cad
				End If
				Return _DataCad_cad_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_cad() As WhereParameter
			Get
				If _UsrAlt_cad_W Is Nothing Then
					_UsrAlt_cad_W = TearOff.UsrAlt_cad
				End If
				Return _UsrAlt_cad_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_cad() As WhereParameter
			Get
				If _DataAlt_cad_W Is Nothing Then
					_DataAlt_cad_W = TearOff.DataAlt_cad
				End If
				Return _DataAlt_cad_W
			End Get
		End Property

		Public ReadOnly Property AtInat_Cad() As WhereParameter
			Get
				If _AtInat_Cad_W Is Nothing Then
					_AtInat_Cad_W = TearOff.AtInat_Cad
				End If
				Return _AtInat_Cad_W
			End Get
		End Property

		Public ReadOnly Property CodCbo_Cad() As WhereParameter
			Get
				If _CodCbo_Cad_W Is Nothing Then
					_CodCbo_Cad_W = TearOff.CodCbo_Cad
				End If
				Return _CodCbo_Cad_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column. Each stays Nothing until the matching property is first read.
		''' </summary>
		Private _Cod_cad_W As WhereParameter = Nothing
		Private _Descr_cad_W As WhereParameter = Nothing
		Private _Anexos_cad_W As WhereParameter = Nothing
		Private _Atributos_cad_W As WhereParameter = Nothing
		Private _UsrCad_cad_W As WhereParameter = Nothing
		Private _DataCad_cad_W As WhereParameter = Nothing
		Private _UsrAlt_cad_W As WhereParameter = Nothing
		Private _DataAlt_cad_W As WhereParameter = Nothing
		Private _AtInat_Cad_W As WhereParameter = Nothing
		Private _CodCbo_Cad_W As WhereParameter = Nothing

		''' <summary>
		''' Clearing the cache and flushing the query must go together. Clearing only the cache
		''' would let the next read register a second condition beside the old one. Flushing only
		''' the query would leave cached conditions that are no longer part of it.
		''' </summary>
		Public Sub WhereClauseReset()

			_Cod_cad_W = Nothing
			_Descr_cad_W = Nothing
			_Anexos_cad_W = Nothing
			_Atributos_cad_W = Nothing
			_UsrCad_cad_W = Nothing
			_DataCad_cad_W = Nothing
			_UsrAlt_cad_W = Nothing
			_DataAlt_cad_W = Nothing
			_AtInat_Cad_W = Nothing
			_CodCbo_Cad_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' One WhereClause per entity, created lazily and bound to Me, so all callers share its cached
	''' conditions.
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
#End Region

#Region "Aggregate Clause"
	''' <summary>
	''' Same two-level pattern as WhereClause, applied to aggregates. The cached properties register
	''' each column once, the tear-off registers a new AggregateParameter on every read, and
	''' AggregateClauseReset clears both the cache and the query's aggregate list.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

#Region "AggregateParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Cod_cad() As AggregateParameter
				Get
					' AddAggregateParameter receives no table name, unlike AddWhereParemeter in
					' the where tear-off.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cod_cad, Parameters.Cod_cad)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_cad() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_cad, Parameters.Descr_cad)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_cad() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_cad, Parameters.Anexos_cad)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Atributos_cad() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Atributos_cad, Parameters.Atributos_cad)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_cad() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_cad, Parameters.UsrCad_cad)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_cad() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_cad, Parameters.DataCad_cad)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_cad() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_cad, Parameters.UsrAlt_cad)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_cad() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_cad, Parameters.DataAlt_cad)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_Cad() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_Cad, Parameters.AtInat_Cad)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCbo_Cad() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCbo_Cad, Parameters.CodCbo_Cad)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Private _clause As AggregateClause
		End Class
#End Region

		''' <summary>
		''' Cached per column as in WhereClause. The first read registers the aggregate, and later
		''' reads return it.
		''' </summary>
		Public ReadOnly Property Cod_cad() As AggregateParameter
			Get
				If _Cod_cad_W Is Nothing Then
					_Cod_cad_W = TearOff.Cod_cad
				End If
				Return _Cod_cad_W
			End Get
		End Property

		Public ReadOnly Property Descr_cad() As AggregateParameter
			Get
				If _Descr_cad_W Is Nothing Then
					_Descr_cad_W = TearOff.Descr_cad
				End If
				Return _Descr_cad_W
			End Get
		End Property

		Public ReadOnly Property Anexos_cad() As AggregateParameter
			Get
				If _Anexos_cad_W Is Nothing Then
					_Anexos_cad_W = TearOff.Anexos_cad
				End If
				Return _Anexos_cad_W
			End Get
		End Property

		Public ReadOnly Property Atributos_cad() As AggregateParameter
			Get
				If _Atributos_cad_W Is Nothing Then
					_Atributos_cad_W = TearOff.Atributos_cad
				End If
				Return _Atributos_cad_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_cad() As AggregateParameter
			Get
				If _UsrCad_cad_W Is Nothing Then
					_UsrCad_cad_W = TearOff.UsrCad_cad
				End If
				Return _UsrCad_cad_W
			End Get
		End Property

		Public ReadOnly Property DataCad_cad() As AggregateParameter
			Get
				If _DataCad_cad_W Is Nothing Then
					_DataCad_cad_W = TearOff.DataCad_cad
				End If
				Return _DataCad_cad_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_cad() As AggregateParameter
			Get
				If _UsrAlt_cad_W Is Nothing Then
					_UsrAlt_cad_W = TearOff.UsrAlt_cad
				End If
				Return _UsrAlt_cad_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_cad() As AggregateParameter
			Get
				If _DataAlt_cad_W Is Nothing Then
					_DataAlt_cad_W = TearOff.DataAlt_cad
				End If
				Return _DataAlt_cad_W
			End Get
		End Property

		Public ReadOnly Property AtInat_Cad() As AggregateParameter
			Get
				If _AtInat_Cad_W Is Nothing Then
					_AtInat_Cad_W = TearOff.AtInat_Cad
				End If
				Return _AtInat_Cad_W
			End Get
		End Property

		Public ReadOnly Property CodCbo_Cad() As AggregateParameter
			Get
				If _CodCbo_Cad_W Is Nothing Then
					_CodCbo_Cad_W = TearOff.CodCbo_Cad
				End If
				Return _CodCbo_Cad_W
			End Get
		End Property

		Private _Cod_cad_W As AggregateParameter = Nothing
		Private _Descr_cad_W As AggregateParameter = Nothing
		Private _Anexos_cad_W As AggregateParameter = Nothing
		Private _Atributos_cad_W As AggregateParameter = Nothing
		Private _UsrCad_cad_W As AggregateParameter = Nothing
		Private _DataCad_cad_W As AggregateParameter = Nothing
		Private _UsrAlt_cad_W As AggregateParameter = Nothing
		Private _DataAlt_cad_W As AggregateParameter = Nothing
		Private _AtInat_Cad_W As AggregateParameter = Nothing
		Private _CodCbo_Cad_W As AggregateParameter = Nothing

		Public Sub AggregateClauseReset()

			_Cod_cad_W = Nothing
			_Descr_cad_W = Nothing
			_Anexos_cad_W = Nothing
			_Atributos_cad_W = Nothing
			_UsrCad_cad_W = Nothing
			_DataCad_cad_W = Nothing
			_UsrAlt_cad_W = Nothing
			_DataAlt_cad_W = Nothing
			_AtInat_Cad_W = Nothing
			_CodCbo_Cad_W = Nothing
			' The query's aggregate list is flushed together with the cache, so the next read
			' starts from an empty list.
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' Lazily created, one per entity, and bound to Me like Where.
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

#End Region

#Region "Parameters"
	''' <summary>
	''' Factory for each column's ADO parameter. Every read calls the utility again, so each caller
	''' gets its own Parameter object. The name is the column name prefixed with @, which
	''' GetInsertCommand and AddJoinCondition strip off again to recover the column.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class Parameters

		Public Shared ReadOnly Property Cod_cad() As Parameter
			Get
				' VarChar of length 5. The key used by LoadByPrimaryKey, GetDeleteCommand and the
				' key conditions all goes through this definition.
				Return UAUADODBUtil.CriaADODBAParameter("@Cod_cad", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property Descr_cad() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Descr_cad", SqlDbType.VarChar, 255)
			End Get
		End Property

		Public Shared ReadOnly Property Anexos_cad() As Parameter
			Get
				' TinyInt and DateTime columns pass a size of 0, as these types have no declared
				' length. The entity reads them through GetByte and GetDateTime.
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_cad", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Atributos_cad() As Parameter
			Get
				' NText gets the large size shown, while the entity still reads and writes
				' Atributos_cad as a plain string.
				Return UAUADODBUtil.CriaADODBAParameter("@Atributos_cad", SqlDbType.NText, 1073741823)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_cad() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_cad", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_cad() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_cad", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrAlt_cad() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_cad", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataAlt_cad() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_cad", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property AtInat_Cad() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AtInat_Cad", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodCbo_Cad() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodCbo_Cad", SqlDbType.VarChar, 10)
			End Get
		End Property

	End Class
#End Region

#Region "Join Clause"
	''' <summary>
	''' Wraps one JoinParameter so its conditions can be read per column. Column properties cache
	''' the condition the tear-off returns. The tear-off looks the column name up in JoinConditions
	''' before adding, so later reads reuse the stored condition, even through a new JoinClause over
	''' the same JoinParameter.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause

#Region "TearOff's class"
		''' <summary>
		''' Unlike the where and aggregate tear-offs, these getters first look the column name up in
		''' the JoinParameter's JoinConditions and return the stored condition when it is there.
		''' Only a missing key leads to a new JoinCondition.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Cod_cad() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Cod_cad) Then
						where = _clause.JoinConditions(ColumnNames.Cod_cad)
					Else
						' New conditions made here always use Equal and carry the table name
						' Cargos, whereas AddJoinCondition passes Nothing in that place.
						where = New JoinCondition(ColumnNames.Cod_cad, Parameters.Cod_cad, "", WhereParameter.Operand.Equal, False, Nothing, "Cargos")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_cad() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Descr_cad) Then
						where = _clause.JoinConditions(ColumnNames.Descr_cad)
					Else
						where = New JoinCondition(ColumnNames.Descr_cad, Parameters.Descr_cad, "", WhereParameter.Operand.Equal, False, Nothing, "Cargos")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_cad() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Anexos_cad) Then
						where = _clause.JoinConditions(ColumnNames.Anexos_cad)
					Else
						where = New JoinCondition(ColumnNames.Anexos_cad, Parameters.Anexos_cad, "", WhereParameter.Operand.Equal, False, Nothing, "Cargos")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Atributos_cad() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Atributos_cad) Then
						where = _clause.JoinConditions(ColumnNames.Atributos_cad)
					Else
						where = New JoinCondition(ColumnNames.Atributos_cad, Parameters.Atributos_cad, "", WhereParameter.Operand.Equal, False, Nothing, "Cargos")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_cad() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_cad) Then
						where = _clause.JoinConditions(ColumnNames.UsrCad_cad)
					Else
						where = New JoinCondition(ColumnNames.UsrCad_cad, Parameters.UsrCad_cad, "", WhereParameter.Operand.Equal, False, Nothing, "Cargos")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_cad() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_cad) Then
						where = _clause.JoinConditions(ColumnNames.DataCad_cad)
					Else
						where = New JoinCondition(ColumnNames.DataCad_cad, Parameters.DataCad_cad, "", WhereParameter.Operand.Equal, False, Nothing, "Cargos")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_cad() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_cad) Then
						where = _clause.JoinConditions(ColumnNames.UsrAlt_cad)
					Else
						where = New JoinCondition(ColumnNames.UsrAlt_cad, Parameters.UsrAlt_cad, "", WhereParameter.Operand.Equal, False, Nothing, "Cargos")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_cad() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_cad) Then
						where = _clause.JoinConditions(ColumnNames.DataAlt_cad)
					Else
						where = New JoinCondition(ColumnNames.DataAlt_cad, Parameters.DataAlt_cad, "", WhereParameter.Operand.Equal, False, Nothing, "Cargos")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_Cad() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.AtInat_Cad) Then
						where = _clause.JoinConditions(ColumnNames.AtInat_Cad)
					Else
						where = New JoinCondition(ColumnNames.AtInat_Cad, Parameters.AtInat_Cad, "", WhereParameter.Operand.Equal, False, Nothing, "Cargos")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCbo_Cad() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.CodCbo_Cad) Then
						where = _clause.JoinConditions(ColumnNames.CodCbo_Cad)
					Else
						where = New JoinCondition(ColumnNames.CodCbo_Cad, Parameters.CodCbo_Cad, "", WhereParameter.Operand.Equal, False, Nothing, "Cargos")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Private _clause As JoinParameter
		End Class
#End Region

		''' <summary>
		''' Keeps only a reference to the JoinParameter. Every condition and result column added
		''' through this wrapper lands in that shared object.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			MyBase.New()
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' The tear-off receives the JoinParameter, not this clause, so its lookups and additions
		''' go straight to the shared JoinConditions.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Forwards the column to the joined table's result list. ClearResultColumn empties that
		''' same list.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the shared JoinConditions and then every cached slot. A slot left set would hand
		''' back a condition no longer in the dictionary, while the next tear-off read would add a
		''' different one.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Cod_cad_J = Nothing
			Me._Descr_cad_J = Nothing
			Me._Anexos_cad_J = Nothing
			Me._Atributos_cad_J = Nothing
			Me._UsrCad_cad_J = Nothing
			Me._DataCad_cad_J = Nothing
			Me._UsrAlt_cad_J = Nothing
			Me._DataAlt_cad_J = Nothing
			Me._AtInat_Cad_J = Nothing
			Me._CodCbo_Cad_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim jCondition As JoinCondition
			Dim key As String
			If FromJoinClause Is Nothing Then
				key = ColumnParameter.Name.Replace("@", "")
			Else
				key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If
			' An existing key returns the stored condition unchanged, so the Operand argument only
			' takes effect when the condition is first created.
			If Me._joinparameter.JoinConditions.ContainsKey(key) Then
				jCondition = Me._joinparameter.JoinConditions(key)
			Else
				' The table argument is Nothing here, unlike the column properties, which pass
				' Cargos.
				jCondition = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(jCondition)
			End If

			Return jCondition
		End Function

		''' <summary>
		''' Per-column cache over the tear-off. JoinsProxy builds a new JoinClause each time it is
		''' indexed, so this cache lasts only as long as one wrapper, while the tear-off's
		''' dictionary lookup keeps returning the same stored condition.
		''' </summary>
		Public ReadOnly Property Cod_cad() As JoinCondition
			Get
				If _Cod_cad_J Is Nothing Then
					_Cod_cad_J = TearOff.Cod_cad
				End If
				Return _Cod_cad_J
			End Get
		End Property

		Public ReadOnly Property Descr_cad() As JoinCondition
			Get
				If _Descr_cad_J Is Nothing Then
					_Descr_cad_J = TearOff.Descr_cad
				End If
				Return _Descr_cad_J
			End Get
		End Property

		Public ReadOnly Property Anexos_cad() As JoinCondition
			Get
				If _Anexos_cad_J Is Nothing Then
					_Anexos_cad_J = TearOff.Anexos_cad
				End If
				Return _Anexos_cad_J
			End Get
		End Property

		Public ReadOnly Property Atributos_cad() As JoinCondition
			Get
				If _Atributos_cad_J Is Nothing Then
					_Atributos_cad_J = TearOff.Atributos_cad
				End If
				Return _Atributos_cad_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_cad() As JoinCondition
			Get
				If _UsrCad_cad_J Is Nothing Then
					_UsrCad_cad_J = TearOff.UsrCad_cad
				End If
				Return _UsrCad_cad_J
			End Get
		End Property

		Public ReadOnly Property DataCad_cad() As JoinCondition
			Get
				If _DataCad_cad_J Is Nothing Then
					_DataCad_cad_J = TearOff.DataCad_cad
				End If
				Return _DataCad_cad_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_cad() As JoinCondition
			Get
				If _UsrAlt_cad_J Is Nothing Then
					_UsrAlt_cad_J = TearOff.UsrAlt_cad
				End If
				Return _UsrAlt_cad_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_cad() As JoinCondition
			Get
				If _DataAlt_cad_J Is Nothing Then
					_DataAlt_cad_J = TearOff.DataAlt_cad
				End If
				Return _DataAlt_cad_J
			End Get
		End Property

		Public ReadOnly Property AtInat_Cad() As JoinCondition
			Get
				If _AtInat_Cad_J Is Nothing Then
					_AtInat_Cad_J = TearOff.AtInat_Cad
				End If
				Return _AtInat_Cad_J
			End Get
		End Property

		Public ReadOnly Property CodCbo_Cad() As JoinCondition
			Get
				If _CodCbo_Cad_J Is Nothing Then
					_CodCbo_Cad_J = TearOff.CodCbo_Cad
				End If
				Return _CodCbo_Cad_J
			End Get
		End Property

		''' <summary>
		''' Cache slots for the column properties. ClearJoinConditions resets them together with the
		''' dictionary.
		''' </summary>
		Private _Cod_cad_J As JoinCondition = Nothing
		Private _Descr_cad_J As JoinCondition = Nothing
		Private _Anexos_cad_J As JoinCondition = Nothing
		Private _Atributos_cad_J As JoinCondition = Nothing
		Private _UsrCad_cad_J As JoinCondition = Nothing
		Private _DataCad_cad_J As JoinCondition = Nothing
		Private _UsrAlt_cad_J As JoinCondition = Nothing
		Private _DataAlt_cad_J As JoinCondition = Nothing
		Private _AtInat_Cad_J As JoinCondition = Nothing
		Private _CodCbo_Cad_J As JoinCondition = Nothing
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class

	''' <summary>
	''' List of joins exposed to callers, indexed by the joined alias.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy : Inherits ListJoinsParameter

		Public Sub New()
			MyBase.New()
		End Sub

		''' <summary>
		''' Indexer based on the join's alias
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' Returns Nothing for an unknown alias, so callers must check the result before
				' reading a column property.
				If MyBase.Contains(JoinedAlias) Then
					' A fresh JoinClause wrapper is built on every lookup. Only the underlying
					' JoinParameter is shared between lookups.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class

	Private _joins As JoinsProxy = Nothing
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' Created once and handed to the Query through SetJoins on that first access. Later
			' reads return the same proxy, so joins added through it stay attached to the query.
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

#End Region

#Region "Schema related Constants"
	''' <summary>
	''' Represents the column names for the table.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames

		''' <summary>
		''' Each constant matches a Parameters name minus its @ prefix. The tear-offs, typed
		''' properties, GetInfoData and AddNew all key on these strings.
		''' </summary>
		Public Const Cod_cad As String = "Cod_cad"
		Public Const Descr_cad As String = "Descr_cad"
		Public Const Anexos_cad As String = "Anexos_cad"
		Public Const Atributos_cad As String = "Atributos_cad"
		Public Const UsrCad_cad As String = "UsrCad_cad"
		Public Const DataCad_cad As String = "DataCad_cad"
		Public Const UsrAlt_cad As String = "UsrAlt_cad"
		Public Const DataAlt_cad As String = "DataAlt_cad"
		Public Const AtInat_Cad As String = "AtInat_Cad"
		Public Const CodCbo_Cad As String = "CodCbo_Cad"
	End Class

	''' <summary>
	''' Instance wrapper over the ColumnNames constants. The ComClass attribute exposes public
	''' instance members to COM clients, and shared constants are not exposed that way.
	''' </summary>
	<ComClass()> _
	Public Class CargosColumnNames
		Public ReadOnly Property Cod_cad() As String
			Get
				Return ColumnNames.Cod_cad
			End Get
		End Property

		Public ReadOnly Property Descr_cad() As String
			Get
				Return ColumnNames.Descr_cad
			End Get
		End Property

		Public ReadOnly Property Anexos_cad() As String
			Get
				Return ColumnNames.Anexos_cad
			End Get
		End Property

		Public ReadOnly Property Atributos_cad() As String
			Get
				Return ColumnNames.Atributos_cad
			End Get
		End Property

		Public ReadOnly Property UsrCad_cad() As String
			Get
				Return ColumnNames.UsrCad_cad
			End Get
		End Property

		Public ReadOnly Property DataCad_cad() As String
			Get
				Return ColumnNames.DataCad_cad
			End Get
		End Property

		Public ReadOnly Property UsrAlt_cad() As String
			Get
				Return ColumnNames.UsrAlt_cad
			End Get
		End Property

		Public ReadOnly Property DataAlt_cad() As String
			Get
				Return ColumnNames.DataAlt_cad
			End Get
		End Property

		Public ReadOnly Property AtInat_Cad() As String
			Get
				Return ColumnNames.AtInat_Cad
			End Get
		End Property

		Public ReadOnly Property CodCbo_Cad() As String
			Get
				Return ColumnNames.CodCbo_Cad
			End Get
		End Property
	End Class

	''' <summary>
	''' Cached wrapper returned by ColumnNamesCOM. It stays Nothing until that method first runs.
	''' </summary>
	Private gh As CargosColumnNames

	''' <summary>
	''' Creates the wrapper on the first call and returns the same instance afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As CargosColumnNames
		If (gh Is Nothing) Then
			gh = New CargosColumnNames()
		End If

		Return gh
	End Function

	''' <summary>
	''' Holds one Field reference per column for the typed properties to pass to GetField.
	''' </summary>
	Private Class MyFields
		Private _Cod_cad As Field
		Private _Descr_cad As Field
		Private _Anexos_cad As Field
		Private _Atributos_cad As Field
		Private _UsrCad_cad As Field
		Private _DataCad_cad As Field
		Private _UsrAlt_cad As Field
		Private _DataAlt_cad As Field
		Private _AtInat_Cad As Field
		Private _CodCbo_Cad As Field

		Public Property Cod_cad() As Field
			Get
				Return _Cod_cad
			End Get
			Set(ByVal Value As Field)
				_Cod_cad = Value
			End Set
		End Property

		Public Property Descr_cad() As Field
			Get
				Return _Descr_cad
			End Get
			Set(ByVal Value As Field)
				_Descr_cad = Value
			End Set
		End Property

		Public Property Anexos_cad() As Field
			Get
				Return _Anexos_cad
			End Get
			Set(ByVal Value As Field)
				_Anexos_cad = Value
			End Set
		End Property

		Public Property Atributos_cad() As Field
			Get
				Return _Atributos_cad
			End Get
			Set(ByVal Value As Field)
				_Atributos_cad = Value
			End Set
		End Property

		Public Property UsrCad_cad() As Field
			Get
				Return _UsrCad_cad
			End Get
			Set(ByVal Value As Field)
				_UsrCad_cad = Value
			End Set
		End Property

		Public Property DataCad_cad() As Field
			Get
				Return _DataCad_cad
			End Get
			Set(ByVal Value As Field)
				_DataCad_cad = Value
			End Set
		End Property

		Public Property UsrAlt_cad() As Field
			Get
				Return _UsrAlt_cad
			End Get
			Set(ByVal Value As Field)
				_UsrAlt_cad = Value
			End Set
		End Property

		Public Property DataAlt_cad() As Field
			Get
				Return _DataAlt_cad
			End Get
			Set(ByVal Value As Field)
				_DataAlt_cad = Value
			End Set
		End Property

		Public Property AtInat_Cad() As Field
			Get
				Return _AtInat_Cad
			End Get
			Set(ByVal Value As Field)
				_AtInat_Cad = Value
			End Set
		End Property

		Public Property CodCbo_Cad() As Field
			Get
				Return _CodCbo_Cad
			End Get
			Set(ByVal Value As Field)
				_CodCbo_Cad = Value
			End Set
		End Property
	End Class

#End Region

#Region "Properties"
	''' <summary>
	''' Reads and writes the current row. GetField receives the slot and the column name, and the
	''' typed getter or setter converts the value. These accessors have no null branch; null checks
	''' go through IsColumnNull, as in the s_ properties, GetInfoData and AddNew.
	''' </summary>
	Public Overridable Property Cod_cad As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Cod_cad, ColumnNames.Cod_cad))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Cod_cad, ColumnNames.Cod_cad), Value)
		End Set
	End Property

	Public Overridable Property Descr_cad As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Descr_cad, ColumnNames.Descr_cad))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Descr_cad, ColumnNames.Descr_cad), Value)
		End Set
	End Property

	''' <summary>
	''' The TinyInt column is exposed as Byte, so only values from 0 to 255 can be passed to this
	''' setter.
	''' </summary>
	Public Overridable Property Anexos_cad As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Anexos_cad, ColumnNames.Anexos_cad))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Anexos_cad, ColumnNames.Anexos_cad), Value)
		End Set
	End Property

	Public Overridable Property Atributos_cad As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Atributos_cad, ColumnNames.Atributos_cad))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Atributos_cad, ColumnNames.Atributos_cad), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_cad As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_cad, ColumnNames.UsrCad_cad))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_cad, ColumnNames.UsrCad_cad), Value)
		End Set
	End Property

	''' <summary>
	''' The DateTime column is exposed as Date and converted by GetDateTime and SetDateTime.
	''' </summary>
	Public Overridable Property DataCad_cad As Date
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_cad, ColumnNames.DataCad_cad))
		End Get
		Set(ByVal Value As Date)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_cad, ColumnNames.DataCad_cad), Value)
		End Set
	End Property

	Public Overridable Property UsrAlt_cad As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_cad, ColumnNames.UsrAlt_cad))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrAlt_cad, ColumnNames.UsrAlt_cad), Value)
		End Set
	End Property

	Public Overridable Property DataAlt_cad As Date
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_cad, ColumnNames.DataAlt_cad))
		End Get
		Set(ByVal Value As Date)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_cad, ColumnNames.DataAlt_cad), Value)
		End Set
	End Property

	Public Overridable Property AtInat_Cad As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.AtInat_Cad, ColumnNames.AtInat_Cad))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.AtInat_Cad, ColumnNames.AtInat_Cad), Value)
		End Set
	End Property

	Public Overridable Property CodCbo_Cad As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodCbo_Cad, ColumnNames.CodCbo_Cad))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodCbo_Cad, ColumnNames.CodCbo_Cad), Value)
		End Set
	End Property

#Region "String Properties"

	''' <summary>
	''' String view of Cod_cad. A null column reads as String.Empty, and an empty string written
	''' here stores NULL rather than an empty value.
	''' </summary>
	Public Overridable Property s_Cod_cad As String
		Get
			If Me.IsColumnNull(ColumnNames.Cod_cad) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Cod_cad, ColumnNames.Cod_cad))
			End If
		End Get
		Set(ByVal Value As String)
			' VB's = operator on strings treats Nothing as equal to String.Empty, so assigning
			' Nothing also sets the column to NULL.
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Cod_cad)
			Else
				' Non-empty text is converted by SetStringAsString and then assigned through the
				' typed property, so it follows the same GetField path.
				Me.Cod_cad = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Descr_cad As String
		Get
			If Me.IsColumnNull(ColumnNames.Descr_cad) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Descr_cad, ColumnNames.Descr_cad))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Descr_cad)
			Else
				Me.Descr_cad = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Anexos_cad As String
		Get
			If Me.IsColumnNull(ColumnNames.Anexos_cad) Then
				Return String.Empty
			Else
				' Byte columns are formatted by GetByteAsString on read and parsed by
				' SetByteAsString on write, so any conversion error on text such as a non-number
				' comes from that base method.
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_cad, ColumnNames.Anexos_cad))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Anexos_cad)
			Else
				Me.Anexos_cad = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Atributos_cad As String
		Get
			If Me.IsColumnNull(ColumnNames.Atributos_cad) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Atributos_cad, ColumnNames.Atributos_cad))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Atributos_cad)
			Else
				Me.Atributos_cad = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_cad As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrCad_cad) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_cad, ColumnNames.UsrCad_cad))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.UsrCad_cad)
			Else
				Me.UsrCad_cad = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataCad_cad As String
		Get
			If Me.IsColumnNull(ColumnNames.DataCad_cad) Then
				Return String.Empty
			Else
				' Dates go to and from text through GetDateTimeAsString and SetDateTimeAsString,
				' and those base methods decide the text format.
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_cad, ColumnNames.DataCad_cad))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DataCad_cad)
			Else
				Me.DataCad_cad = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrAlt_cad As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrAlt_cad) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_cad, ColumnNames.UsrAlt_cad))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.UsrAlt_cad)
			Else
				Me.UsrAlt_cad = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataAlt_cad As String
		Get
			If Me.IsColumnNull(ColumnNames.DataAlt_cad) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_cad, ColumnNames.DataAlt_cad))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DataAlt_cad)
			Else
				Me.DataAlt_cad = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_AtInat_Cad As String
		Get
			If Me.IsColumnNull(ColumnNames.AtInat_Cad) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.AtInat_Cad, ColumnNames.AtInat_Cad))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.AtInat_Cad)
			Else
				Me.AtInat_Cad = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodCbo_Cad As String
		Get
			If Me.IsColumnNull(ColumnNames.CodCbo_Cad) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodCbo_Cad, ColumnNames.CodCbo_Cad))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.CodCbo_Cad)
			Else
				Me.CodCbo_Cad = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

#End Region

#End Region

#Region "Update, Insert, Find, Delete Methods"
	''' <summary>
	''' Builds a positional INSERT from the parameters the command itself carries, so the column
	''' list and the ? markers follow the parameter order exactly.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command

		Dim cmd As Command = New CommandClass()
		Dim txtColumns As New System.Text.StringBuilder()
		Dim txtValues As New System.Text.StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText

		' Appends all ten parameters. The loop below reads the column names from them, so this
		' call has to come first.
		CreateParameters(cmd)

		' Each parameter adds its name without @ as a bracketed column and one ? marker. With the
		' ten parameters from CreateParameters this gives ten columns and ten markers.
		For Each p As Parameter In cmd.Parameters
			txtColumns.Append("[")
			txtColumns.Append(p.Name.Replace("@", ""))
			txtColumns.Append("],")
			txtValues.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma, so "[Cod_cad],[Descr_cad]," becomes
		' "[Cod_cad],[Descr_cad]". The list always holds ten entries here, so the length is never
		' zero.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, txtColumns.ToString(0, txtColumns.Length - 1), txtValues.ToString(0, txtValues.Length - 1))

		Return cmd

	End Function

	''' <summary>
	''' Passes the full ten-parameter collection to GetSQLUpdate, which produces the statement text
	''' from it. The parameter order therefore comes from CreateParameters.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command

		Dim cmd As Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	''' <summary>
	''' Deletes by key only. The command carries just the Cod_cad parameter, matching the single key
	''' column from GetPrimaryKeyFields.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command

		Dim txtColumns As New System.Text.StringBuilder()

		Dim cmd As Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText

		cmd.Parameters.Append(Parameters.Cod_cad)

		' The text returned for the command's parameters goes first, and the DELETE with the key
		' condition is appended after it.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

		Return cmd

	End Function

	''' <summary>
	''' Fixes the parameter order used by insert and update, and the INSERT column list is derived
	''' from it. A new column needs an entry here as well as in Parameters and ColumnNames.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(Parameters.Cod_cad)
		cmd.Parameters.Append(Parameters.Descr_cad)
		cmd.Parameters.Append(Parameters.Anexos_cad)
		cmd.Parameters.Append(Parameters.Atributos_cad)
		cmd.Parameters.Append(Parameters.UsrCad_cad)
		cmd.Parameters.Append(Parameters.DataCad_cad)
		cmd.Parameters.Append(Parameters.UsrAlt_cad)
		cmd.Parameters.Append(Parameters.DataAlt_cad)
		cmd.Parameters.Append(Parameters.AtInat_Cad)
		cmd.Parameters.Append(Parameters.CodCbo_Cad)

	End Sub

	''' <summary>
	''' Cod_cad alone is the key. GetDeleteCommand and LoadByPrimaryKey each supply only the Cod_cad
	''' parameter.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {ColumnNames.Cod_cad}
	End Function

	''' <summary>
	''' Moves the cursor to a zero-based row. With RowCount 0 the first branch runs: Rewind, then a
	''' loop from 0 to -2 that makes no calls.
	''' </summary>
	Public Overloads Sub Item(ByVal Index As Integer)
		' An index at or past RowCount rewinds and then moves forward RowCount - 1 times from
		' the first row. For example, with RowCount 5 and Index 7, it makes four MoveNext
		' calls.
		If Index >= Me.RowCount Then
			Me.Rewind()
			For outerLoopCounter As Integer = 0 To RowCount - 2
				Me.MoveNext()
			Next
			Return
		ElseIf Index <= 0 Then
			'Set the RecordSet to the 1st Record.
			Me.Rewind()
			Return
		Else
			Me.Rewind()
			' Makes Index MoveNext calls from the first row. Index 3 loops 0 To 2, which is three
			' calls, and ends on the fourth row.
			For outerLoopCounter As Integer = 0 To Index - 1
				Me.MoveNext()
			Next
		End If
	End Sub
#End Region

#Region "Metodos Personalizados"

	''' <summary>
	''' Shared validation for AddNew, Insert and Alter. Only the not-null check runs, and its
	''' exception passes through unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objCargosInfo As CargosInfo)
		Try
			ValidaDadosNotNull(objCargosInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Cod_cad As String)

	End Sub

	''' <summary>
	''' Collects the names of missing required fields into a comma-terminated list and throws once.
	''' Only Cod_cad is checked, so a missing key yields "Cod_cad," as the second argument.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objCargosInfo As CargosInfo)
		Dim nomeCampoEmFalta As String = ""
		Try
			' Is Nothing tests for a null reference only, so an empty-string key passes this
			' check.
			If objCargosInfo.Cod_cad Is Nothing Then
				nomeCampoEmFalta &= "Cod_cad,"
			End If

			If nomeCampoEmFalta <> "" Then
				Throw New ExceptionValoresInvalidos("", nomeCampoEmFalta)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Adds or overwrites a loaded row from a CargosInfo. If rows are loaded, FindByPrimaryKey runs
	''' first, and a row is added only when it leaves the view at EOF; otherwise the values are
	''' written onto the row it positioned on. With nothing loaded, a row is always added.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objCargosInfo As CargosInfo)
		Try
			ValidaDados(objCargosInfo)

			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objCargosInfo)
				' EOF after the lookup is the only sign here that the key is missing from the
				' loaded rows.
				If DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' The key is copied without a null check, since validation has already rejected a
			' Nothing key.
			Cod_cad = objCargosInfo.Cod_cad

			' Each optional column copies the source's null state. A NULL in the CargosInfo sets
			' this row's column to NULL, so a reused row loses its old value rather than keeping
			' it.
			If objCargosInfo.IsColumnNull(objCargosInfo.ColumnNames().Descr_cad) Then
				Me.SetColumnNull(objCargosInfo.ColumnNames().Descr_cad)
			Else
				Descr_cad = objCargosInfo.Descr_cad
			End If

			If objCargosInfo.IsColumnNull(objCargosInfo.ColumnNames().Anexos_cad) Then
				Me.SetColumnNull(objCargosInfo.ColumnNames().Anexos_cad)
			Else
				Anexos_cad = objCargosInfo.Anexos_cad
			End If

			If objCargosInfo.IsColumnNull(objCargosInfo.ColumnNames().Atributos_cad) Then
				Me.SetColumnNull(objCargosInfo.ColumnNames().Atributos_cad)
			Else
				Atributos_cad = objCargosInfo.Atributos_cad
			End If

			If objCargosInfo.IsColumnNull(objCargosInfo.ColumnNames().UsrCad_cad) Then
				Me.SetColumnNull(objCargosInfo.ColumnNames().UsrCad_cad)
			Else
				UsrCad_cad = objCargosInfo.UsrCad_cad
			End If

			If objCargosInfo.IsColumnNull(objCargosInfo.ColumnNames().DataCad_cad) Then
				Me.SetColumnNull(objCargosInfo.ColumnNames().DataCad_cad)
			Else
				DataCad_cad = objCargosInfo.DataCad_cad
			End If

			If objCargosInfo.IsColumnNull(objCargosInfo.ColumnNames().UsrAlt_cad) Then
				Me.SetColumnNull(objCargosInfo.ColumnNames().UsrAlt_cad)
			Else
				UsrAlt_cad = objCargosInfo.UsrAlt_cad
			End If

			If objCargosInfo.IsColumnNull(objCargosInfo.ColumnNames().DataAlt_cad) Then
				Me.SetColumnNull(objCargosInfo.ColumnNames().DataAlt_cad)
			Else
				DataAlt_cad = objCargosInfo.DataAlt_cad
			End If

			' AtInat_Cad is assigned directly, with no null branch, unlike the other optional
			' columns. GetInfoData copies it the same way.
			AtInat_Cad = objCargosInfo.AtInat_Cad

			If objCargosInfo.IsColumnNull(objCargosInfo.ColumnNames().CodCbo_Cad) Then
				Me.SetColumnNull(objCargosInfo.ColumnNames().CodCbo_Cad)
			Else
				CodCbo_Cad = objCargosInfo.CodCbo_Cad
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validation runs first, so a Nothing key throws before the base Insert is reached.
	''' </summary>
	Public Sub Insert(ByVal objCargosInfo As CargosInfo)
		Try
			ValidaDados(objCargosInfo)
			MyBase.Insert(objCargosInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Same order as Insert: validation first, then the base Alter.
	''' </summary>
	Public Sub Alter(ByVal objCargosInfo As CargosInfo)
		Try
			ValidaDados(objCargosInfo)
			MyBase.Alter(objCargosInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds a CargosInfo that holds only the key and delegates to the object overload, so both
	''' paths end in the same delete and local cleanup.
	''' </summary>
	Public Sub Delete(ByVal Cod_cad As String)
		Try
			ValidaDELETE(Cod_cad)

			Dim objCargosInfo As New CargosInfo
			objCargosInfo.Cod_cad = Cod_cad

			Delete(objCargosInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base, then removes the same key from the rows loaded here, if there are
	''' any.
	''' </summary>
	Public Sub Delete(ByVal objCargosInfo As CargosInfo)
		Dim Cargos As New Cargos
		Try
			ValidaDELETE(objCargosInfo.Cod_cad)

			MyBase.Delete(objCargosInfo)

			' With nothing loaded there is no local copy to remove, so the lookup is skipped.
			If Me.RowCount <> 0 Then
				' The lookup moves the view, so the current position and filter are saved first
				' and restored once the local row is handled.
				MyBase.ArmazenarPosicaoEFiltro()

				' A separate CargosInfo holding only the key is used for the lookup.
				Dim objCargosInfoFind As New CargosInfo
				objCargosInfoFind.Cod_cad = objCargosInfo.Cod_cad

				MyBase.FindByPrimaryKey(objCargosInfoFind)

				' A found row is deleted from the view, and its change is accepted at once for the
				' current row only. When the key is absent locally, nothing is removed.
				If Not DefaultView.EOF() Then
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				' Runs whichever way the lookup turned out, restoring what ArmazenarPosicaoEFiltro
				' saved.
				MyBase.RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new CargosInfo. Nullable columns are copied only when they are
	''' not NULL, which leaves those fields unset, while Cod_cad and AtInat_Cad are copied
	''' unconditionally.
	''' </summary>
	Public Function GetInfoData() As CargosInfo

		Dim objInfo As New CargosInfo

		With Me
			' Fields are copied unless the view is at BOF or at EOF, which is how ADO
			' reports that there is no current row. Then an empty CargosInfo is returned.
			If Not DefaultView.EOF AndAlso Not DefaultView.BOF Then
				objInfo.Cod_cad = Cod_cad

				If Not Me.IsColumnNull(ColumnNames.Descr_cad) Then
					objInfo.Descr_cad = Descr_cad
				End If

				If Not Me.IsColumnNull(ColumnNames.Anexos_cad) Then
					objInfo.Anexos_cad = Anexos_cad
				End If

				If Not Me.IsColumnNull(ColumnNames.Atributos_cad) Then
					objInfo.Atributos_cad = Atributos_cad
				End If

				If Not Me.IsColumnNull(ColumnNames.UsrCad_cad) Then
					objInfo.UsrCad_cad = UsrCad_cad
				End If

				If Not Me.IsColumnNull(ColumnNames.DataCad_cad) Then
					objInfo.DataCad_cad = DataCad_cad
				End If

				If Not Me.IsColumnNull(ColumnNames.UsrAlt_cad) Then
					objInfo.UsrAlt_cad = UsrAlt_cad
				End If

				If Not Me.IsColumnNull(ColumnNames.DataAlt_cad) Then
					objInfo.DataAlt_cad = DataAlt_cad
				End If

				objInfo.AtInat_Cad = AtInat_Cad

				If Not Me.IsColumnNull(ColumnNames.CodCbo_Cad) Then
					objInfo.CodCbo_Cad = CodCbo_Cad
				End If

			End If

		End With

		' A new object is returned on every call. The entity's row changes only if the object is
		' passed back to a method such as AddNew or Alter.
		Return objInfo
	End Function

#End Region

End Class
