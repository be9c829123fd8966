' Maps the EstagioGeralTerreno table onto a recordset entity built on SqlClientEntity. Typed
' properties read and write fields of the current row, their s_ twins turn empty text into
' database null, and the Parameters class supplies one ADODB parameter per column whose name,
' minus its @, is also the column name. Insert, update and delete commands are built from those
' parameters and the base class's primary-key WHERE text, while AddNew, Insert and Alter first run
' the required-field check. Where, Aggregate and Joins are built lazily, cached per entity, and
' register their conditions in the entity's shared Query object.
Imports Talledex.UAU.DAL


''' <summary>
''' Being MustInherit, only derived classes are created. The constructor fixes QuerySource, which
''' every SQL text and every where registration below reads.
''' </summary>
Public MustInherit Class _EstagioGeralTerreno
	Inherits SqlClientEntity

	Public Sub New()
		' QuerySource serves as the table name in the SELECT, INSERT and DELETE text and as the
		' owner passed with each where parameter, so changing it retargets all of them together.
		Me.QuerySource = "EstagioGeralTerreno"
	End Sub

	Public Overrides Sub AddNew()
		' Only forwards to the base. The overload taking an EstagioGeralTerrenoInfo is the one
		' that validates and fills the row.
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		' No parameters are needed, so a Nothing list is passed and the statement returns every
		' column of every row.
		Dim paramList As System.Collections.Specialized.ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, paramList, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal Codigo_EstGTerr As String) As Boolean
		' The key value travels as a named parameter declared by CriaDeclaracaoParametros, so it
		' is bound rather than pasted into the SQL text.
		Dim paramList As New System.Collections.Specialized.ListDictionary()
		Dim whereSql As String = ""
		paramList.Add(Parameters.Codigo_EstGTerr, Codigo_EstGTerr)
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereSql
		' The string built above still ends in "WHERE " with nothing after it. The base's
		' primary-key condition is fetched here and joined on only in the LoadFromSql call.
		whereSql = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sql & whereSql, paramList, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	Public Function ColumnNamesCOM() As EstagioGeralTerrenoColumnNames
		' A Static local in an instance method lives once per entity, so the first call creates
		' the names object and every later call on the same entity returns that same instance.
		Static columnNamesInstance As EstagioGeralTerrenoColumnNames
		If columnNamesInstance Is Nothing Then
			columnNamesInstance = New EstagioGeralTerrenoColumnNames()
		End If
		Return columnNamesInstance
	End Function

#Region "Where Clause"
	''' <summary>
	''' Collects filter conditions for this entity. Cached properties give one condition per column,
	''' while TearOff gives a fresh one on every read.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' All parameters created through this clause are registered in the Query of the entity
        ''' stored here.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

		''' <summary>
		''' The tear-off is created on first use and kept, but it holds no per-column cache of its
		''' own.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
        

			Public ReadOnly Property Codigo_EstGTerr() As WhereParameter
				Get
					' The column constant and the matching parameter pair name and type. The
					' registration call below is keyed by the entity's QuerySource.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Codigo_EstGTerr, Parameters.Codigo_EstGTerr)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_EstGTerr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_EstGTerr, Parameters.Descricao_EstGTerr)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_EstGTerr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_EstGTerr, Parameters.UsrCad_EstGTerr)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_EstGTerr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_EstGTerr, Parameters.DataCad_EstGTerr)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_EstGTerr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_EstGTerr, Parameters.UsrAlt_EstGTerr)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_EstGTerr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_EstGTerr, Parameters.DataAlt_EstGTerr)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_EstGTerr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_EstGTerr, Parameters.AtInat_EstGTerr)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_EstGTerr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_EstGTerr, Parameters.Anexos_EstGTerr)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_EstGTerr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_EstGTerr, Parameters.Tipo_EstGTerr)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class

		''' <summary>
		''' On first read this goes through TearOff, which registers the condition. Later reads
		''' return the cached object, so the column is added to the query only once until
		''' WhereClauseReset runs.
		''' </summary>
		Public ReadOnly Property Codigo_EstGTerr() As WhereParameter 
			Get
				If _Codigo_EstGTerr_W Is Nothing Then
					_Codigo_EstGTerr_W = TearOff.Codigo_EstGTerr
				End If
				Return _Codigo_EstGTerr_W
			End Get
		End Property

		Public ReadOnly Property Descricao_EstGTerr() As WhereParameter 
			Get
				If _Descricao_EstGTerr_W Is Nothing Then
					_Descricao_EstGTerr_W = TearOff.Descricao_EstGTerr
				End If
				Return _Descricao_EstGTerr_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_EstGTerr() As WhereParameter 
			Get
				If _UsrCad_EstGTerr_W Is Nothing Then
					_UsrCad_EstGTerr_W = TearOff.UsrCad_EstGTerr
				End If
				Return _UsrCad_EstGTerr_W
			End Get
		End Property

		Public ReadOnly Property DataCad_EstGTerr() As WhereParameter 
			Get
				If _DataCad_EstGTerr_W Is Nothing Then
					_DataCad_EstGTerr_W = TearOff.DataCad_EstGTerr
				End If
				Return _DataCad_EstGTerr_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_EstGTerr() As WhereParameter 
			Get
				If _UsrAlt_EstGTerr_W Is Nothing Then
					_UsrAlt_EstGTerr_W = TearOff.UsrAlt_EstGTerr
				End If
				Return _UsrAlt_EstGTerr_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_EstGTerr() As WhereParameter 
			Get
				If _DataAlt_EstGTerr_W Is Nothing Then
					_DataAlt_EstGTerr_W = TearOff.DataAlt_EstGTerr
				End If
				Return _DataAlt_EstGTerr_W
			End Get
		End Property

		Public ReadOnly Property AtInat_EstGTerr() As WhereParameter 
			Get
				If _AtInat_EstGTerr_W Is Nothing Then
					_AtInat_EstGTerr_W = TearOff.AtInat_EstGTerr
				End If
				Return _AtInat_EstGTerr_W
			End Get
		End Property

		Public ReadOnly Property Anexos_EstGTerr() As WhereParameter 
			Get
				If _Anexos_EstGTerr_W Is Nothing Then
					_Anexos_EstGTerr_W = TearOff.Anexos_EstGTerr
				End If
				Return _Anexos_EstGTerr_W
			End Get
		End Property

		Public ReadOnly Property Tipo_EstGTerr() As WhereParameter 
			Get
				If _Tipo_EstGTerr_W Is Nothing Then
					_Tipo_EstGTerr_W = TearOff.Tipo_EstGTerr
				End If
				Return _Tipo_EstGTerr_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column, filled by the matching property and cleared only by
		''' WhereClauseReset.
		''' </summary>
		Private _Codigo_EstGTerr_W as WhereParameter = Nothing
		Private _Descricao_EstGTerr_W as WhereParameter = Nothing
		Private _UsrCad_EstGTerr_W as WhereParameter = Nothing
		Private _DataCad_EstGTerr_W as WhereParameter = Nothing
		Private _UsrAlt_EstGTerr_W as WhereParameter = Nothing
		Private _DataAlt_EstGTerr_W as WhereParameter = Nothing
		Private _AtInat_EstGTerr_W as WhereParameter = Nothing
		Private _Anexos_EstGTerr_W as WhereParameter = Nothing
		Private _Tipo_EstGTerr_W as WhereParameter = Nothing

		''' <summary>
		''' Both the caches and the Query's where list must be cleared together. If only the query
		''' were flushed, a cached property would hand back a parameter the query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

		_Codigo_EstGTerr_W = Nothing
		_Descricao_EstGTerr_W = Nothing
		_UsrCad_EstGTerr_W = Nothing
		_DataCad_EstGTerr_W = Nothing
		_UsrAlt_EstGTerr_W = Nothing
		_DataAlt_EstGTerr_W = Nothing
		_AtInat_EstGTerr_W = Nothing
		_Anexos_EstGTerr_W = Nothing
		_Tipo_EstGTerr_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

	''' <summary>
	''' The entity whose Query receives every registered parameter.
	''' </summary>
	Private _entity as BusinessEntity
		Private _tearOff as TearOffWhereParameter
	End Class

	''' <summary>
	''' A single WhereClause is created per entity on first access, so its cached conditions persist
	''' across reads of Where.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Stays Nothing until Where is first read.
	''' </summary>
	Dim _whereClause as WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Mirrors WhereClause for aggregate parameters. Cached properties register once per column,
	''' and TearOff properties register again on every read.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub			

		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
	

			Public ReadOnly Property Codigo_EstGTerr() As AggregateParameter
				Get
					' Unlike the where version, registration passes no QuerySource, only the
					' parameter itself.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_EstGTerr, Parameters.Codigo_EstGTerr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_EstGTerr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_EstGTerr, Parameters.Descricao_EstGTerr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_EstGTerr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_EstGTerr, Parameters.UsrCad_EstGTerr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_EstGTerr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_EstGTerr, Parameters.DataCad_EstGTerr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_EstGTerr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_EstGTerr, Parameters.UsrAlt_EstGTerr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_EstGTerr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_EstGTerr, Parameters.DataAlt_EstGTerr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_EstGTerr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_EstGTerr, Parameters.AtInat_EstGTerr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_EstGTerr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_EstGTerr, Parameters.Anexos_EstGTerr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_EstGTerr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_EstGTerr, Parameters.Tipo_EstGTerr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class

		''' <summary>
		''' On first read this registers through TearOff. Later reads reuse the same
		''' AggregateParameter until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Codigo_EstGTerr() As AggregateParameter 
			Get
				If _Codigo_EstGTerr_W Is Nothing Then
					_Codigo_EstGTerr_W = TearOff.Codigo_EstGTerr
				End If
				Return _Codigo_EstGTerr_W
			End Get
		End Property

		Public ReadOnly Property Descricao_EstGTerr() As AggregateParameter 
			Get
				If _Descricao_EstGTerr_W Is Nothing Then
					_Descricao_EstGTerr_W = TearOff.Descricao_EstGTerr
				End If
				Return _Descricao_EstGTerr_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_EstGTerr() As AggregateParameter 
			Get
				If _UsrCad_EstGTerr_W Is Nothing Then
					_UsrCad_EstGTerr_W = TearOff.UsrCad_EstGTerr
				End If
				Return _UsrCad_EstGTerr_W
			End Get
		End Property

		Public ReadOnly Property DataCad_EstGTerr() As AggregateParameter 
			Get
				If _DataCad_EstGTerr_W Is Nothing Then
					_DataCad_EstGTerr_W = TearOff.DataCad_EstGTerr
				End If
				Return _DataCad_EstGTerr_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_EstGTerr() As AggregateParameter 
			Get
				If _UsrAlt_EstGTerr_W Is Nothing Then
					_UsrAlt_EstGTerr_W = TearOff.UsrAlt_EstGTerr
				End If
				Return _UsrAlt_EstGTerr_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_EstGTerr() As AggregateParameter 
			Get
				If _DataAlt_EstGTerr_W Is Nothing Then
					_DataAlt_EstGTerr_W = TearOff.DataAlt_EstGTerr
				End If
				Return _DataAlt_EstGTerr_W
			End Get
		End Property

		Public ReadOnly Property AtInat_EstGTerr() As AggregateParameter 
			Get
				If _AtInat_EstGTerr_W Is Nothing Then
					_AtInat_EstGTerr_W = TearOff.AtInat_EstGTerr
				End If
				Return _AtInat_EstGTerr_W
			End Get
		End Property

		Public ReadOnly Property Anexos_EstGTerr() As AggregateParameter 
			Get
				If _Anexos_EstGTerr_W Is Nothing Then
					_Anexos_EstGTerr_W = TearOff.Anexos_EstGTerr
				End If
				Return _Anexos_EstGTerr_W
			End Get
		End Property

		Public ReadOnly Property Tipo_EstGTerr() As AggregateParameter 
			Get
				If _Tipo_EstGTerr_W Is Nothing Then
					_Tipo_EstGTerr_W = TearOff.Tipo_EstGTerr
				End If
				Return _Tipo_EstGTerr_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column, cleared only by AggregateClauseReset.
		''' </summary>
		Private _Codigo_EstGTerr_W as AggregateParameter = nothing
		Private _Descricao_EstGTerr_W as AggregateParameter = nothing
		Private _UsrCad_EstGTerr_W as AggregateParameter = nothing
		Private _DataCad_EstGTerr_W as AggregateParameter = nothing
		Private _UsrAlt_EstGTerr_W as AggregateParameter = nothing
		Private _DataAlt_EstGTerr_W as AggregateParameter = nothing
		Private _AtInat_EstGTerr_W as AggregateParameter = nothing
		Private _Anexos_EstGTerr_W as AggregateParameter = nothing
		Private _Tipo_EstGTerr_W as AggregateParameter = nothing

		''' <summary>
		''' Clears the caches and the Query's aggregate list together, so no cached property points
		''' at a flushed parameter.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Codigo_EstGTerr_W = Nothing
		_Descricao_EstGTerr_W = Nothing
		_UsrCad_EstGTerr_W = Nothing
		_DataCad_EstGTerr_W = Nothing
		_UsrAlt_EstGTerr_W = Nothing
		_DataAlt_EstGTerr_W = Nothing
		_AtInat_EstGTerr_W = Nothing
		_Anexos_EstGTerr_W = Nothing
		_Tipo_EstGTerr_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
	Private _entity as BusinessEntity
	Private _tearOff as TearOffAggregateParameter
	End Class

	''' <summary>
	''' One AggregateClause per entity, created on first read and reused afterwards.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

	Dim _aggregateClause as AggregateClause = Nothing
#End Region	

	''' <summary>
	''' Builds a positional INSERT whose column list and "?" markers come from the same parameter
	''' collection, so the order set in CreateParameters decides which value binds to which column.
	''' </summary>
	Protected Overrides Function GetInsertCommand() as UAUADODB.Command
	
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		
		Dim columnsList As New System.Text.StringBuilder()
		Dim valuesList As New System.Text.StringBuilder()
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		' Fills all nine parameters. This also keeps both builders non-empty, so trimming the last
		' character below never sees a negative length.
		Me.CreateParameters(cmd)
		
		For Each par As UAUADODB.Parameter In cmd.Parameters
		
			columnsList.Append("[")
			' The parameter name without its @ is taken as the column name. For "@Codigo_EstGTerr"
			' this yields "[Codigo_EstGTerr],".
			columnsList.Append(par.Name.Replace("@", ""))
			columnsList.Append("],")
			
			valuesList.Append("?,")
		
		Next
	
		' ToString(0, Length - 1) drops the trailing comma. With nine parameters the text becomes
		' INSERT INTO [EstagioGeralTerreno] ([Codigo_EstGTerr],...,[Tipo_EstGTerr]) VALUES
		' (?,?,?,?,?,?,?,?,?).
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columnsList.ToString(0, columnsList.Length - 1), valuesList.ToString(0, valuesList.Length - 1))
		
		Return cmd	
	
	End Function


	''' <summary>
	''' The UPDATE text comes from the base GetSQLUpdate and uses the same nine parameters in
	''' CreateParameters order.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() as UAUADODB.Command
		
		Dim cmd As UAUADODB.Command = New UAUADODB.Command
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
	
		Me.CreateParameters(cmd)
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
	
		Return cmd	
		
	End Function

	
	''' <summary>
	''' Only the key parameter is appended, so the DELETE binds nothing but Codigo_EstGTerr.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() as UAUADODB.Command
	
		Dim whereSql as New System.Text.StringBuilder()
	
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		cmd.Parameters.Append(Parameters.Codigo_EstGTerr)
		
		' The command text starts with the parameter declaration built from the command's
		' parameters, and the DELETE statement is appended after it.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
		' The row is identified by the base's primary-key condition over the single key column
		' from GetPrimaryKeyFields.
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "]" + " WHERE " + Me.GetWherePrimaryKey()

		Return cmd	
	
	End Function


	''' <summary>
	''' This order is the binding order for the positional INSERT markers, so reordering or adding
	''' lines here changes which value lands in which column.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(Parameters.Codigo_EstGTerr)
		cmd.Parameters.Append(Parameters.Descricao_EstGTerr)
		cmd.Parameters.Append(Parameters.UsrCad_EstGTerr)
		cmd.Parameters.Append(Parameters.DataCad_EstGTerr)
		cmd.Parameters.Append(Parameters.UsrAlt_EstGTerr)
		cmd.Parameters.Append(Parameters.DataAlt_EstGTerr)
		cmd.Parameters.Append(Parameters.AtInat_EstGTerr)
		cmd.Parameters.Append(Parameters.Anexos_EstGTerr)
		cmd.Parameters.Append(Parameters.Tipo_EstGTerr)
	End Sub

	''' <summary>
	''' The key is the single column Codigo_EstGTerr. The delete command and both primary-key
	''' lookups depend on this list.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() as String()
		Return New String(){"Codigo_EstGTerr"}
	End Function

''' <summary>
''' Positions the cursor by counting MoveNext calls from the first row, with out-of-range indexes
''' clamped at both ends.
''' </summary>
Public Sub Item(Byval Index As Integer) 
	Dim i As Integer

	' An index at or past RowCount makes RowCount - 1 moves from the start. With RowCount 5
	' and index 7 that is four moves, which leaves the cursor on the last row.
	If Index >= Me.RowCount Then
		Me.Rewind()

		' With RowCount 1, or 0 (where any index of 0 or more lands here), the loop bound is below
		' zero, so no move happens and the cursor stays where Rewind left it.
		For i = 0 To Me.RowCount - 2
			Me.MoveNext()
		Next
		Return
	End If

	' Zero and negative indexes both land on the first row.
	if Index <= 0 Then
		Me.Rewind()
		Return
	End if

	Me.Rewind()

	' Index n makes n moves, so index 3 ends on the fourth row.
	For i = 0 To Index - 1
		Me.MoveNext()
	Next
End Sub	

#Region "JoinsProxy"

		''' <summary>
		''' The proxy is created once and handed to the Query at that moment. Later reads return the
		''' same proxy without registering it again.
		''' </summary>
		Public ReadOnly Property Joins() As JoinsProxy
			Get
				If me._joins Is Nothing Then
					me._joins = new JoinsProxy()
					Me.Query.SetJoins(me._joins)
				End if

				Return me._joins
			End Get
		End Property


		Private _joins As JoinsProxy = Nothing

#End Region 

	''' <summary>
	'''   Valida 
	''' </summary>
	''' <param name="objEstagioGeralTerrenoInfo">Objeto de informações</param> 
	''' <remarks>
	''' Não é permitido valores nulos. Campos obrigatórios.
	''' <br>Observação para desenvolvedores:</br>
	''' <list type="bullet">
	'''    <item>-</item>
	''' </list>        
	''' </remarks>
	
	Private Sub ValidaDados(ByVal objEstagioGeralTerrenoInfo As EstagioGeralTerrenoInfo)
		' A Catch with a bare Throw rethrows the same exception with its stack intact, so this
		' wrapper adds no handling of its own.
		Try
			ValidaDadosNotNull(objEstagioGeralTerrenoInfo)
		Catch ex As Exception
			Throw
		End Try
	
	End Sub
	
	Private Sub ValidaDELETE(ByVal Codigo_EstGTerr As String)
		'validacoes delete
	
	End Sub

 Private Sub ValidaDadosNotNull(ByVal objEstagioGeralTerrenoInfo As EstagioGeralTerrenoInfo)
  
  ' Collects the name of each missing required field, each followed by a comma. If Codigo_EstGTerr
  ' and UsrCad_EstGTerr are both Nothing, the text becomes "Codigo_EstGTerr,UsrCad_EstGTerr,".
  Dim Campos As String = ""
  Try   
  
  ' Only these four fields are checked. The remaining columns may be null and are handled with
  ' IsColumnNull in AddNew.
  If objEstagioGeralTerrenoInfo.Codigo_EstGTerr Is Nothing Then Campos += "Codigo_EstGTerr,"   
  If objEstagioGeralTerrenoInfo.Descricao_EstGTerr Is Nothing Then Campos += "Descricao_EstGTerr,"   
  If objEstagioGeralTerrenoInfo.UsrCad_EstGTerr Is Nothing Then Campos += "UsrCad_EstGTerr,"   
  If objEstagioGeralTerrenoInfo.DataCad_EstGTerr = "#12:00:00 AM#" Then Campos += "DataCad_EstGTerr,"   
  If Campos <> "" Then
     
   ' A single exception carries the whole list, so the caller sees every missing field at once
   ' rather than only the first.
   Throw (New ExceptionValoresInvalidos("", Campos))
  
  End If
  
 Catch ex As Exception
  Throw
 End Try   

End Sub


	''' <summary>
	'''   Adiciona um item na base de dados utilizando o AddNew()
	''' </summary>
	''' <param name="objEstagioGeralTerrenoInfo">Objeto de informações</param>
	''' <remarks>	
	''' Não é permitido valores nulos. Campos obrigatórios.
	''' <br>Exceptions:</br>
	''' <list type="bullet">
	'''    <item>ExceptionValoresInvalidos - Caso propriedades requeridas não forem informadas.</item>
	''' </list>
	''' <br>Observação para desenvolvedores:</br>
	''' <list type="bullet">
	'''    <item>Valores do objetos do tipo EstagioGeralTerrenoInfo que não podem ser nulos.</item>
	'''    <item>Propriedades da classe EstagioGeralTerrenoInfo que são do tipo estrura de banco Not Null que não podem ser nulas na aplicação.</item>		
	''' </list> 
	''' </remarks>
	Public Overloads Sub AddNew(ByVal objEstagioGeralTerrenoInfo As EstagioGeralTerrenoInfo)
		' Validation runs before any row is touched, so a failed check leaves the recordset
		' unchanged.
		Try
			ValidaDados(objEstagioGeralTerrenoInfo)
			
			' When rows are loaded, the key is looked up first. If a row with that key exists, it
			' is overwritten below instead of adding a duplicate, and a new row is added only when
			' the search ends at EOF.
			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objEstagioGeralTerrenoInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				' An empty recordset cannot hold a match, so a row is added without searching.
				MyBase.AddNew()
			End If
			
			' The key and the other required fields are copied directly, since ValidaDados has
			' already checked them.
			Me.Codigo_EstGTerr = objEstagioGeralTerrenoInfo.Codigo_EstGTerr
			Me.Descricao_EstGTerr = objEstagioGeralTerrenoInfo.Descricao_EstGTerr
			Me.UsrCad_EstGTerr = objEstagioGeralTerrenoInfo.UsrCad_EstGTerr
			Me.DataCad_EstGTerr = objEstagioGeralTerrenoInfo.DataCad_EstGTerr
			' Nullable columns are copied as database null when the info object marks them null.
			' Assigning the typed property would store a value instead.
			If objEstagioGeralTerrenoInfo.IsColumnNull(objEstagioGeralTerrenoInfo.ColumnNames().UsrAlt_EstGTerr) Then
				Me.SetColumnNull(objEstagioGeralTerrenoInfo.ColumnNames().UsrAlt_EstGTerr)
			Else
				Me.UsrAlt_EstGTerr = objEstagioGeralTerrenoInfo.UsrAlt_EstGTerr
			End If
			If objEstagioGeralTerrenoInfo.IsColumnNull(objEstagioGeralTerrenoInfo.ColumnNames().DataAlt_EstGTerr) Then
				Me.SetColumnNull(objEstagioGeralTerrenoInfo.ColumnNames().DataAlt_EstGTerr)
			Else
				Me.DataAlt_EstGTerr = objEstagioGeralTerrenoInfo.DataAlt_EstGTerr
			End If
			If objEstagioGeralTerrenoInfo.IsColumnNull(objEstagioGeralTerrenoInfo.ColumnNames().AtInat_EstGTerr) Then
				Me.SetColumnNull(objEstagioGeralTerrenoInfo.ColumnNames().AtInat_EstGTerr)
			Else
				Me.AtInat_EstGTerr = objEstagioGeralTerrenoInfo.AtInat_EstGTerr
			End If
			' Anexos_EstGTerr is copied without a null check, unlike the other optional-looking
			' columns.
			Me.Anexos_EstGTerr = objEstagioGeralTerrenoInfo.Anexos_EstGTerr
			If objEstagioGeralTerrenoInfo.IsColumnNull(objEstagioGeralTerrenoInfo.ColumnNames().Tipo_EstGTerr) Then
				Me.SetColumnNull(objEstagioGeralTerrenoInfo.ColumnNames().Tipo_EstGTerr)
			Else
				Me.Tipo_EstGTerr = objEstagioGeralTerrenoInfo.Tipo_EstGTerr
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	'''   Adiciona um item na base de dados chamando o metodo Insert()
	''' </summary>
	''' <param name="objEstagioGeralTerrenoInfo">Objeto de informações</param>
	''' <remarks>
	''' Não é permitido valores nulos. Campos obrigatórios.	
	''' <br>Exceptions:</br>
	''' <list type="bullet">
	'''    <item>ExceptionValoresInvalidos - Caso propriedades requeridas não forem informadas.</item>
	''' </list>   
	''' <br>Observação para desenvolvedores:</br>
	''' <list type="bullet">
	'''    <item>Valores do objetos do tipo EstagioGeralTerrenoInfo que não podem ser nulos.</item>
	'''    <item>Propriedades da classe EstagioGeralTerrenoInfo que são do tipo estrura de banco Not Null que não podem ser nulas na aplicação.</item>		
	''' </list> 
	''' </remarks>
	
	Public Sub Insert(ByVal objEstagioGeralTerrenoInfo As EstagioGeralTerrenoInfo)
		Try
			' The required-field check runs before the base Insert, so invalid data never reaches
			' the database command.
			ValidaDados(objEstagioGeralTerrenoInfo)
				
			MyBase.Insert(objEstagioGeralTerrenoInfo)
			
		Catch ex As Exception
			Throw  
		End Try		
	End Sub
	
	''' <summary>
	'''   Altera um item na base de dados chamando o metodo Alter()
	''' </summary>
	''' <param name="objEstagioGeralTerrenoInfo">Objeto de informações</param>
	''' <remarks>		
	''' Não é permitido valores nulos. Campos obrigatórios.
	''' <br>Exceptions:</br>
	''' <list type="bullet">
	'''    <item>ExceptionValoresInvalidos - Caso propriedades requeridas não forem informadas.</item>
	''' </list>   
	''' <br>Observação para desenvolvedores:</br>
	''' <list type="bullet">
	'''    <item>Valores do objetos do tipo EstagioGeralTerrenoInfo que não podem ser nulos.</item>
	'''    <item>Propriedades da classe EstagioGeralTerrenoInfo que são do tipo estrura de banco Not Null que não podem ser nulas na aplicação.</item>		
	''' </list>
	''' </remarks>
	Public Sub Alter(ByVal objEstagioGeralTerrenoInfo As EstagioGeralTerrenoInfo)
		Try
				
			' The same four required fields are checked before the base Alter sends the update.
			ValidaDados(objEstagioGeralTerrenoInfo)

			MyBase.Alter(objEstagioGeralTerrenoInfo)
			
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	'''    Deleta um item na base de dados chamando o metodo Delete(objEstagioGeralTerrenoInfo)
	''' </summary>
	''' <param name="Codigo_EstGTerr">Valor da chave</param>
	''' <remarks>
	'''   <br>Observação para desenvolvedores:</br>
	'''   <list type="bullet">
	'''     <item>Apenas uma chave primária será usada para deletar.</item>
	''' </list>
	''' </remarks>
Public Sub Delete(ByVal Codigo_EstGTerr As String)
	Try
		
		' Wraps the key in an info object so both overloads follow the same path.
		Me.ValidaDELETE(Codigo_EstGTerr) 
		
		Dim Key As EstagioGeralTerrenoInfo = New EstagioGeralTerrenoInfo()
		Key.Codigo_EstGTerr = Codigo_EstGTerr
		
		' The argument is an EstagioGeralTerrenoInfo, so overload resolution picks the other
		' Delete, not this one, and no recursion occurs.
		Me.Delete(key)
		
	Catch ex As Exception
		Throw  
	End Try		
End Sub 

	''' <summary>
	'''    Deleta um item na base de dados chamando o metodo Delete()
	''' </summary>
	''' <param name="objEstagioGeralTerrenoInfo">Objeto de informações</param>
	''' <remarks>
	'''   <br>Observação para desenvolvedores:</br>
	'''   <list type="bullet">
	'''     <item>Apenas uma chave primária será usada para deletar.</item>
	''' </list>
	''' </remarks>
	Public Sub Delete(ByVal objEstagioGeralTerrenoInfo As EstagioGeralTerrenoInfo)
		Try
			
			Me.ValidaDELETE(objEstagioGeralTerrenoInfo.Codigo_EstGTerr) 
						
			' The base Delete runs first. The code below only removes the matching row from the
			' locally loaded data, if any rows are loaded.
			MyBase.Delete(objEstagioGeralTerrenoInfo)
		
			If Me.RowCount <> 0 Then
				' FindByPrimaryKey moves the view's cursor, so the search and the row removal are
				' bracketed by ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro.
				Me.ArmazenarPosicaoEFiltro()
		
				Dim Key As EstagioGeralTerrenoInfo = New EstagioGeralTerrenoInfo()
				' A fresh info object holding only the key is searched for, so other values of the
				' caller's object play no part in the lookup.
				Key.Codigo_EstGTerr = objEstagioGeralTerrenoInfo.Codigo_EstGTerr
		
				Me.FindByPrimaryKey(Key)
				' EOF after the search means no local row matched, and nothing further is removed.
				If Not Me.DefaultView.EOF Then
						' Only the current row is affected, both in the delete and in the accept
						' that follows.
						Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If	
			
				Me.RestaurarPosicaoFiltro()
			End If
			
		Catch ex As Exception
			Throw  
		End Try		
	End Sub

	''' <summary>
	'''   Retorna um objeto do tipo EstagioGeralTerrenoInfo com os valores do registro posicionado
	''' </summary>
	''' <remarks>
	''' Não é permitido valores nulos. Campos obrigatórios.
	''' <br>Observação para desenvolvedores:</br>
	''' <list type="bullet">
	'''    <item>IsColumnNull - verifica se o valor é nulo, para não tentar atribuir um valor nulo ao objeto.</item>
	''' </list>        
	''' </remarks>
	Public Function GetInfoData() As EstagioGeralTerrenoInfo
		' Returns a detached copy of the current row, so later changes to the object do not touch
		' the recordset.
		Dim info = New EstagioGeralTerrenoInfo()
		' A view with no current row has BOF or EOF set. In that case a new info object
		' with no values assigned is returned.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			info.Codigo_EstGTerr = Me.Codigo_EstGTerr
			info.Descricao_EstGTerr = Me.Descricao_EstGTerr
			info.UsrCad_EstGTerr = Me.UsrCad_EstGTerr
			info.DataCad_EstGTerr = Me.DataCad_EstGTerr
			' Nullable columns are read only when not null. Otherwise the info property keeps its
			' default instead of receiving a converted null.
			If Not Me.IsColumnNull("UsrAlt_EstGTerr") Then
				info.UsrAlt_EstGTerr = Me.UsrAlt_EstGTerr
			End If
			If Not Me.IsColumnNull("DataAlt_EstGTerr") Then
				info.DataAlt_EstGTerr = Me.DataAlt_EstGTerr
			End If
			If Not Me.IsColumnNull("AtInat_EstGTerr") Then
				info.AtInat_EstGTerr = Me.AtInat_EstGTerr
			End If
			' Anexos_EstGTerr is read without a null check, as in AddNew.
			info.Anexos_EstGTerr = Me.Anexos_EstGTerr
			If Not Me.IsColumnNull("Tipo_EstGTerr") Then
				info.Tipo_EstGTerr = Me.Tipo_EstGTerr
			End If
		End If
		Return info
	End Function	

 		''' <summary>
 		''' Exposes the column names as instance properties of a COM class. ColumnNamesCOM returns
 		''' one cached instance of it.
 		''' </summary>
 		<ComClass()>
	Public Class EstagioGeralTerrenoColumnNames

           ''' <summary>
           ''' Each property returns the same text as the matching ColumnNames constant. The two
           ''' lists must be kept in step.
           ''' </summary>
           Public ReadOnly Property Codigo_EstGTerr As String
               Get
                   Return "Codigo_EstGTerr"
               End Get
           End Property

           Public ReadOnly Property Descricao_EstGTerr As String
               Get
                   Return "Descricao_EstGTerr"
               End Get
           End Property

           Public ReadOnly Property UsrCad_EstGTerr As String
               Get
                   Return "UsrCad_EstGTerr"
               End Get
           End Property

           Public ReadOnly Property DataCad_EstGTerr As String
               Get
                   Return "DataCad_EstGTerr"
               End Get
           End Property

           Public ReadOnly Property UsrAlt_EstGTerr As String
               Get
                   Return "UsrAlt_EstGTerr"
               End Get
           End Property

           Public ReadOnly Property DataAlt_EstGTerr As String
               Get
                   Return "DataAlt_EstGTerr"
               End Get
           End Property

           Public ReadOnly Property AtInat_EstGTerr As String
               Get
                   Return "AtInat_EstGTerr"
               End Get
           End Property

           Public ReadOnly Property Anexos_EstGTerr As String
               Get
                   Return "Anexos_EstGTerr"
               End Get
           End Property

           Public ReadOnly Property Tipo_EstGTerr As String
               Get
                   Return "Tipo_EstGTerr"
               End Get
           End Property

       End Class

	''' <summary>
	''' Compile-time name constants used by GetField, IsColumnNull, SetColumnNull and the where and
	''' aggregate parameters.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class ColumnNames
	
		Public Const Codigo_EstGTerr As String = "Codigo_EstGTerr"
		Public Const Descricao_EstGTerr As String = "Descricao_EstGTerr"
		Public Const UsrCad_EstGTerr As String = "UsrCad_EstGTerr"
		Public Const DataCad_EstGTerr As String = "DataCad_EstGTerr"
		Public Const UsrAlt_EstGTerr As String = "UsrAlt_EstGTerr"
		Public Const DataAlt_EstGTerr As String = "DataAlt_EstGTerr"
		Public Const AtInat_EstGTerr As String = "AtInat_EstGTerr"
		Public Const Anexos_EstGTerr As String = "Anexos_EstGTerr"
		Public Const Tipo_EstGTerr As String = "Tipo_EstGTerr"

	End Class
	
	''' <summary>
	''' Holds one Field slot per column. Each slot is handed to GetField together with that column's
	''' name.
	''' </summary>
	Private Class MyFields
	
		Public Property  Codigo_EstGTerr as UAUADODB.Field 
		Public Property  Descricao_EstGTerr as UAUADODB.Field 
		Public Property  UsrCad_EstGTerr as UAUADODB.Field 
		Public Property  DataCad_EstGTerr as UAUADODB.Field 
		Public Property  UsrAlt_EstGTerr as UAUADODB.Field 
		Public Property  DataAlt_EstGTerr as UAUADODB.Field 
		Public Property  AtInat_EstGTerr as UAUADODB.Field 
		Public Property  Anexos_EstGTerr as UAUADODB.Field 
		Public Property  Tipo_EstGTerr as UAUADODB.Field 
	End Class

	''' <summary>
	''' Each property read calls CriaADODBAParameter again and returns a new Parameter object, so
	''' commands never share parameter instances.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class Parameters
	
		Public Shared ReadOnly Property Codigo_EstGTerr() As UAUADODB.Parameter
			Get
				' The name after @ must equal the column name, since GetInsertCommand derives the
				' column list from it. The size 20 limits the key to 20 characters.
				Return UAUADODBUtil.CriaADODBAParameter("@Codigo_EstGTerr", System.Data.SqlDbType.VarChar, 20)
			End Get
		End Property
		
		Public Shared ReadOnly Property Descricao_EstGTerr() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Descricao_EstGTerr", System.Data.SqlDbType.VarChar, 100)
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrCad_EstGTerr() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_EstGTerr", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataCad_EstGTerr() As UAUADODB.Parameter
			Get
				' Date and tinyint parameters pass a size of 0. Only the varchar columns carry a
				' length: 20, 100 and 8.
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_EstGTerr", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrAlt_EstGTerr() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_EstGTerr", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataAlt_EstGTerr() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_EstGTerr", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property AtInat_EstGTerr() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AtInat_EstGTerr", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Anexos_EstGTerr() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_EstGTerr", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Tipo_EstGTerr() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_EstGTerr", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		
	End Class
	
#Region "Business Properties"
	
	''' <summary>
	''' The typed accessors read and write the current row through GetField, using this entity's
	''' MyFields slot and the column name.
	''' </summary>
	Public Overridable Property  Codigo_EstGTerr() As String
		Get 
			Return GetString(GetField(fields.Codigo_EstGTerr, ColumnNames.Codigo_EstGTerr))
		End Get
		Set
			SetString(GetField(fields.Codigo_EstGTerr, ColumnNames.Codigo_EstGTerr), Value)
		End Set
	End Property
		
	Public Overridable Property  Descricao_EstGTerr() As String
		Get 
			Return GetString(GetField(fields.Descricao_EstGTerr, ColumnNames.Descricao_EstGTerr))
		End Get
		Set
			SetString(GetField(fields.Descricao_EstGTerr, ColumnNames.Descricao_EstGTerr), Value)
		End Set
	End Property
		
	Public Overridable Property  UsrCad_EstGTerr() As String
		Get 
			Return GetString(GetField(fields.UsrCad_EstGTerr, ColumnNames.UsrCad_EstGTerr))
		End Get
		Set
			SetString(GetField(fields.UsrCad_EstGTerr, ColumnNames.UsrCad_EstGTerr), Value)
		End Set
	End Property
		
	''' <summary>
	''' Passes DateTime values through GetDateTime and SetDateTime. GetInfoData checks only the
	''' DataAlt column for null, not this one.
	''' </summary>
	Public Overridable Property  DataCad_EstGTerr() As DateTime
		Get 
			Return GetDateTime(GetField(fields.DataCad_EstGTerr, ColumnNames.DataCad_EstGTerr))
		End Get
		Set
			SetDateTime(GetField(fields.DataCad_EstGTerr, ColumnNames.DataCad_EstGTerr), Value)
		End Set
	End Property
		
	Public Overridable Property  UsrAlt_EstGTerr() As String
		Get 
			Return GetString(GetField(fields.UsrAlt_EstGTerr, ColumnNames.UsrAlt_EstGTerr))
		End Get
		Set
			SetString(GetField(fields.UsrAlt_EstGTerr, ColumnNames.UsrAlt_EstGTerr), Value)
		End Set
	End Property
		
	Public Overridable Property  DataAlt_EstGTerr() As DateTime
		Get 
			Return GetDateTime(GetField(fields.DataAlt_EstGTerr, ColumnNames.DataAlt_EstGTerr))
		End Get
		Set
			SetDateTime(GetField(fields.DataAlt_EstGTerr, ColumnNames.DataAlt_EstGTerr), Value)
		End Set
	End Property
		
	''' <summary>
	''' Tinyint columns map to Byte, so values above 255 cannot be assigned through this property.
	''' </summary>
	Public Overridable Property  AtInat_EstGTerr() As Byte
		Get 
			Return GetByte(GetField(fields.AtInat_EstGTerr, ColumnNames.AtInat_EstGTerr))
		End Get
		Set
			SetByte(GetField(fields.AtInat_EstGTerr, ColumnNames.AtInat_EstGTerr), Value)
		End Set
	End Property
		
	Public Overridable Property  Anexos_EstGTerr() As Byte
		Get 
			Return GetByte(GetField(fields.Anexos_EstGTerr, ColumnNames.Anexos_EstGTerr))
		End Get
		Set
			SetByte(GetField(fields.Anexos_EstGTerr, ColumnNames.Anexos_EstGTerr), Value)
		End Set
	End Property
		
	Public Overridable Property  Tipo_EstGTerr() As Byte
		Get 
			Return GetByte(GetField(fields.Tipo_EstGTerr, ColumnNames.Tipo_EstGTerr))
		End Get
		Set
			SetByte(GetField(fields.Tipo_EstGTerr, ColumnNames.Tipo_EstGTerr), Value)
		End Set
	End Property
		
#End Region	
	
#Region "String Properties"
    
#Region "Property String Codigo_EstGTerr"

	''' <summary>
	''' The s_ properties treat empty text and database null as the same thing in both directions.
	''' </summary>
	Public Overridable Property  s_Codigo_EstGTerr() As String
		Get
			' A null column reads as String.Empty rather than raising an error from the typed
			' getter.
			If Me.IsColumnNull(ColumnNames.Codigo_EstGTerr ) Then
				Return String.Empty
			Else
				Return GetStringAsString(GetField(fields.Codigo_EstGTerr, ColumnNames.Codigo_EstGTerr))
			End If
		End Get
		Set
			' Assigning "" sets the column to database null instead of storing an empty string.
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Codigo_EstGTerr)
			Else
				' Non-empty text is converted by SetStringAsString and written through the typed
				' property, so any override of that property also applies here.
				Me.Codigo_EstGTerr = SetStringAsString(Value)
			End If
		End Set			
	End Property
	#End Region

#Region "Property String Descricao_EstGTerr"

	Public Overridable Property  s_Descricao_EstGTerr() As String
		Get
			If Me.IsColumnNull(ColumnNames.Descricao_EstGTerr ) Then
				Return String.Empty
			Else
				Return GetStringAsString(GetField(fields.Descricao_EstGTerr, ColumnNames.Descricao_EstGTerr))
			End If
		End Get
		Set
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Descricao_EstGTerr)
			Else
				Me.Descricao_EstGTerr = SetStringAsString(Value)
			End If
		End Set			
	End Property
	#End Region

#Region "Property String UsrCad_EstGTerr"

	Public Overridable Property  s_UsrCad_EstGTerr() As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrCad_EstGTerr ) Then
				Return String.Empty
			Else
				Return GetStringAsString(GetField(fields.UsrCad_EstGTerr, ColumnNames.UsrCad_EstGTerr))
			End If
		End Get
		Set
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.UsrCad_EstGTerr)
			Else
				Me.UsrCad_EstGTerr = SetStringAsString(Value)
			End If
		End Set			
	End Property
	#End Region

#Region "Property String DataCad_EstGTerr"

	Public Overridable Property  s_DataCad_EstGTerr() As String
		Get
			If Me.IsColumnNull(ColumnNames.DataCad_EstGTerr ) Then
				Return String.Empty
			Else
				Return GetDateTimeAsString(GetField(fields.DataCad_EstGTerr, ColumnNames.DataCad_EstGTerr))
			End If
		End Get
		Set
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DataCad_EstGTerr)
			Else
				' The text is parsed by SetDateTimeAsString before assignment, and "" clears the
				' date to null.
				Me.DataCad_EstGTerr = SetDateTimeAsString(Value)
			End If
		End Set			
	End Property
	#End Region

#Region "Property String UsrAlt_EstGTerr"

	Public Overridable Property  s_UsrAlt_EstGTerr() As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrAlt_EstGTerr ) Then
				Return String.Empty
			Else
				Return GetStringAsString(GetField(fields.UsrAlt_EstGTerr, ColumnNames.UsrAlt_EstGTerr))
			End If
		End Get
		Set
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.UsrAlt_EstGTerr)
			Else
				Me.UsrAlt_EstGTerr = SetStringAsString(Value)
			End If
		End Set			
	End Property
	#End Region

#Region "Property String DataAlt_EstGTerr"

	Public Overridable Property  s_DataAlt_EstGTerr() As String
		Get
			If Me.IsColumnNull(ColumnNames.DataAlt_EstGTerr ) Then
				Return String.Empty
			Else
				Return GetDateTimeAsString(GetField(fields.DataAlt_EstGTerr, ColumnNames.DataAlt_EstGTerr))
			End If
		End Get
		Set
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DataAlt_EstGTerr)
			Else
				Me.DataAlt_EstGTerr = SetDateTimeAsString(Value)
			End If
		End Set			
	End Property
	#End Region

#Region "Property String AtInat_EstGTerr"

	Public Overridable Property  s_AtInat_EstGTerr() As String
		Get
			If Me.IsColumnNull(ColumnNames.AtInat_EstGTerr ) Then
				Return String.Empty
			Else
				Return GetByteAsString(GetField(fields.AtInat_EstGTerr, ColumnNames.AtInat_EstGTerr))
			End If
		End Get
		Set
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.AtInat_EstGTerr)
			Else
				' For example "1" is converted by SetByteAsString and stored as Byte 1, while ""
				' makes the column null.
				Me.AtInat_EstGTerr = SetByteAsString(Value)
			End If
		End Set			
	End Property
	#End Region

#Region "Property String Anexos_EstGTerr"

	Public Overridable Property  s_Anexos_EstGTerr() As String
		Get
			If Me.IsColumnNull(ColumnNames.Anexos_EstGTerr ) Then
				Return String.Empty
			Else
				Return GetByteAsString(GetField(fields.Anexos_EstGTerr, ColumnNames.Anexos_EstGTerr))
			End If
		End Get
		Set
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Anexos_EstGTerr)
			Else
				Me.Anexos_EstGTerr = SetByteAsString(Value)
			End If
		End Set			
	End Property
	#End Region

#Region "Property String Tipo_EstGTerr"

	Public Overridable Property  s_Tipo_EstGTerr() As String
		Get
			If Me.IsColumnNull(ColumnNames.Tipo_EstGTerr ) Then
				Return String.Empty
			Else
				Return GetByteAsString(GetField(fields.Tipo_EstGTerr, ColumnNames.Tipo_EstGTerr))
			End If
		End Get
		Set
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Tipo_EstGTerr)
			Else
				Me.Tipo_EstGTerr = SetByteAsString(Value)
			End If
		End Set			
	End Property
	#End Region


#End Region  	

	''' <summary>
	''' One field cache per entity, shared by all the typed and s_ properties.
	''' </summary>
	Dim fields As New MyFields()

''' <summary>
''' Wraps one JoinParameter from JoinsProxy. All state that matters lives in that JoinParameter's
''' JoinConditions dictionary, and this object only caches lookups.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)>
Public Class JoinClause

	Public Sub New(ByVal JParameter As JoinParameter)
		Me._joinparameter = JParameter
	End Sub
  
	''' <summary>
	''' The tear-off is bound to the same JoinParameter, so its conditions land in the same
	''' dictionary as AddJoinCondition's.
	''' </summary>
	Public ReadOnly Property TearOff As TearOffJoinParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffJoinParameter(Me._joinparameter)
			End If

			Return _tearOff
		End Get
	End Property

	''' <summary>
	''' Result columns are added to the joined table's output list on the wrapped JoinParameter.
	''' </summary>
	Public Sub AddResultColumn(ByVal ColumnName As String)
		Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
	End Sub

	Public Sub ClearResultColumn()
		Me._joinparameter.ClearResultColumnFromJoinedTable()
	End Sub

	''' <summary>
	''' Empties the condition dictionary and the per-column caches together, so no cached property
	''' returns a condition that was removed.
	''' </summary>
	Protected Sub ClearJoinConditions()
		Me._joinparameter.JoinConditions.Clear()
		Me._Codigo_EstGTerr_J = Nothing
		Me._Descricao_EstGTerr_J = Nothing
		Me._UsrCad_EstGTerr_J = Nothing
		Me._DataCad_EstGTerr_J = Nothing
		Me._UsrAlt_EstGTerr_J = Nothing
		Me._DataAlt_EstGTerr_J = Nothing
		Me._AtInat_EstGTerr_J = Nothing
		Me._Anexos_EstGTerr_J = Nothing
		Me._Tipo_EstGTerr_J = Nothing
	End Sub

	''' <summary>
	''' Returns the existing condition when its key is already present. On an existing key the
	''' Operand argument is ignored.
	''' </summary>
	Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal ) As JoinCondition
		
		Dim key as String
		If FromJoinClause Is Nothing Then
			' Without a source clause, the key is the bare column name. For
			' Parameters.Codigo_EstGTerr this is "Codigo_EstGTerr", the same key the tear-off
			' properties use, so both return the same condition.
			key = ColumnParameter.Name.Replace("@", "")
		Else
			' With a source clause, the key is qualified by that clause's alias. For alias T2 this
			' gives "[T2].[Codigo_EstGTerr]".
			key = "[" + FromJoinClause._joinparameter.JoinedAlias + "]" + ".[" + ColumnParameter.Name.Replace("@", "") + "]"
		End If
			
		If Me._joinparameter.JoinConditions.ContainsKey(key) Then
			Return Me._joinparameter.JoinConditions(key)
		Else
			' New conditions are created with Nothing as their third argument, while the tear-off
			' properties pass String.Empty.
			Dim param As JoinCondition = New JoinCondition(key, ColumnParameter, Nothing, Operand)
			Me._joinparameter.AddJoinCondition(param)
			Return param
		End If
		
	End Function

	''' <summary>
	''' Caches the tear-off result. The tear-off already deduplicates by key, so the cache only
	''' saves the dictionary lookup.
	''' </summary>
	Public ReadOnly Property Codigo_EstGTerr() As JoinCondition
		Get
			If _Codigo_EstGTerr_J Is Nothing Then
				_Codigo_EstGTerr_J = Me.TearOff.Codigo_EstGTerr
			End If
			Return _Codigo_EstGTerr_J
		End Get
	End Property

	Public ReadOnly Property Descricao_EstGTerr() As JoinCondition
		Get
			If _Descricao_EstGTerr_J Is Nothing Then
				_Descricao_EstGTerr_J = Me.TearOff.Descricao_EstGTerr
			End If
			Return _Descricao_EstGTerr_J
		End Get
	End Property

	Public ReadOnly Property UsrCad_EstGTerr() As JoinCondition
		Get
			If _UsrCad_EstGTerr_J Is Nothing Then
				_UsrCad_EstGTerr_J = Me.TearOff.UsrCad_EstGTerr
			End If
			Return _UsrCad_EstGTerr_J
		End Get
	End Property

	Public ReadOnly Property DataCad_EstGTerr() As JoinCondition
		Get
			If _DataCad_EstGTerr_J Is Nothing Then
				_DataCad_EstGTerr_J = Me.TearOff.DataCad_EstGTerr
			End If
			Return _DataCad_EstGTerr_J
		End Get
	End Property

	Public ReadOnly Property UsrAlt_EstGTerr() As JoinCondition
		Get
			If _UsrAlt_EstGTerr_J Is Nothing Then
				_UsrAlt_EstGTerr_J = Me.TearOff.UsrAlt_EstGTerr
			End If
			Return _UsrAlt_EstGTerr_J
		End Get
	End Property

	Public ReadOnly Property DataAlt_EstGTerr() As JoinCondition
		Get
			If _DataAlt_EstGTerr_J Is Nothing Then
				_DataAlt_EstGTerr_J = Me.TearOff.DataAlt_EstGTerr
			End If
			Return _DataAlt_EstGTerr_J
		End Get
	End Property

	Public ReadOnly Property AtInat_EstGTerr() As JoinCondition
		Get
			If _AtInat_EstGTerr_J Is Nothing Then
				_AtInat_EstGTerr_J = Me.TearOff.AtInat_EstGTerr
			End If
			Return _AtInat_EstGTerr_J
		End Get
	End Property

	Public ReadOnly Property Anexos_EstGTerr() As JoinCondition
		Get
			If _Anexos_EstGTerr_J Is Nothing Then
				_Anexos_EstGTerr_J = Me.TearOff.Anexos_EstGTerr
			End If
			Return _Anexos_EstGTerr_J
		End Get
	End Property

	Public ReadOnly Property Tipo_EstGTerr() As JoinCondition
		Get
			If _Tipo_EstGTerr_J Is Nothing Then
				_Tipo_EstGTerr_J = Me.TearOff.Tipo_EstGTerr
			End If
			Return _Tipo_EstGTerr_J
		End Get
	End Property

	''' <summary>
	''' Per-column caches of join conditions, cleared only by ClearJoinConditions.
	''' </summary>
	Private _Codigo_EstGTerr_J As JoinCondition = Nothing
	Private _Descricao_EstGTerr_J As JoinCondition = Nothing
	Private _UsrCad_EstGTerr_J As JoinCondition = Nothing
	Private _DataCad_EstGTerr_J As JoinCondition = Nothing
	Private _UsrAlt_EstGTerr_J As JoinCondition = Nothing
	Private _DataAlt_EstGTerr_J As JoinCondition = Nothing
	Private _AtInat_EstGTerr_J As JoinCondition = Nothing
	Private _Anexos_EstGTerr_J As JoinCondition = Nothing
	Private _Tipo_EstGTerr_J As JoinCondition = Nothing

	''' <summary>
	''' The wrapped parameter whose JoinConditions dictionary holds every condition added here.
	''' </summary>
	Private _joinparameter As JoinParameter
	Private _tearOff as TearOffJoinParameter

	''' <summary>
	''' Unlike the where and aggregate tear-offs, these properties look the key up first, so
	''' repeated reads return one condition per column instead of adding duplicates.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class TearOffJoinParameter

		Public Sub New(ByVal clause As JoinParameter)
			Me._clause = clause
		End Sub

		Public ReadOnly Property Codigo_EstGTerr() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("Codigo_EstGTerr") Then
					where = _clause.JoinConditions("Codigo_EstGTerr")
				Else
					' New conditions use the bare column name as key, the Equal operand, and the
					' table name as their last argument.
					where = New JoinCondition("Codigo_EstGTerr", Parameters.Codigo_EstGTerr,String.Empty, WhereParameter.Operand.Equal, False, Nothing, "EstagioGeralTerreno")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Descricao_EstGTerr() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("Descricao_EstGTerr") Then
					where = _clause.JoinConditions("Descricao_EstGTerr")
				Else
					where = New JoinCondition("Descricao_EstGTerr", Parameters.Descricao_EstGTerr,String.Empty, WhereParameter.Operand.Equal, False, Nothing, "EstagioGeralTerreno")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_EstGTerr() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("UsrCad_EstGTerr") Then
					where = _clause.JoinConditions("UsrCad_EstGTerr")
				Else
					where = New JoinCondition("UsrCad_EstGTerr", Parameters.UsrCad_EstGTerr,String.Empty, WhereParameter.Operand.Equal, False, Nothing, "EstagioGeralTerreno")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_EstGTerr() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("DataCad_EstGTerr") Then
					where = _clause.JoinConditions("DataCad_EstGTerr")
				Else
					where = New JoinCondition("DataCad_EstGTerr", Parameters.DataCad_EstGTerr,String.Empty, WhereParameter.Operand.Equal, False, Nothing, "EstagioGeralTerreno")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAlt_EstGTerr() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("UsrAlt_EstGTerr") Then
					where = _clause.JoinConditions("UsrAlt_EstGTerr")
				Else
					where = New JoinCondition("UsrAlt_EstGTerr", Parameters.UsrAlt_EstGTerr,String.Empty, WhereParameter.Operand.Equal, False, Nothing, "EstagioGeralTerreno")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAlt_EstGTerr() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("DataAlt_EstGTerr") Then
					where = _clause.JoinConditions("DataAlt_EstGTerr")
				Else
					where = New JoinCondition("DataAlt_EstGTerr", Parameters.DataAlt_EstGTerr,String.Empty, WhereParameter.Operand.Equal, False, Nothing, "EstagioGeralTerreno")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property AtInat_EstGTerr() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("AtInat_EstGTerr") Then
					where = _clause.JoinConditions("AtInat_EstGTerr")
				Else
					where = New JoinCondition("AtInat_EstGTerr", Parameters.AtInat_EstGTerr,String.Empty, WhereParameter.Operand.Equal, False, Nothing, "EstagioGeralTerreno")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Anexos_EstGTerr() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("Anexos_EstGTerr") Then
					where = _clause.JoinConditions("Anexos_EstGTerr")
				Else
					where = New JoinCondition("Anexos_EstGTerr", Parameters.Anexos_EstGTerr,String.Empty, WhereParameter.Operand.Equal, False, Nothing, "EstagioGeralTerreno")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Tipo_EstGTerr() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("Tipo_EstGTerr") Then
					where = _clause.JoinConditions("Tipo_EstGTerr")
				Else
					where = New JoinCondition("Tipo_EstGTerr", Parameters.Tipo_EstGTerr,String.Empty, WhereParameter.Operand.Equal, False, Nothing, "EstagioGeralTerreno")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


		Private _clause as JoinParameter
	End Class

End Class

''' <summary>
''' Extends the query's join list with an alias indexer that yields typed JoinClause wrappers.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)>
Public Class JoinsProxy
	Inherits DynamicQuery.ListJoinsParameter

	''' <summary>
	''' Shadows the base indexer. An unknown alias gives Nothing rather than an error.
	''' </summary>
	Public Shadows Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
		Get
			If MyBase.Contains(JoinedAlias) Then
				' A new wrapper is built on every lookup, so JoinClause caches do not survive
				' between lookups. The conditions themselves persist in the underlying
				' JoinParameter.
				Return New JoinClause(MyBase.Item(JoinedAlias))
			Else
				Return Nothing
			End If
		End Get

	End Property

End Class

End Class
