' Maps the ContratoEspecial table onto an ADODB-backed entity: it builds the SQL to load, insert,
' update and delete rows, exposes each column as a typed property and as a string property, and
' copies the current row to and from ContratoEspecialInfo objects. Every statement targets
' Me.QuerySource, set in the constructor, and binds values through the factories in the nested
' Parameters class, so column names, types and sizes are kept in one place. The Where, Aggregate
' and Joins properties lazily create fluent builders that push conditions into the base class
' Query object, and their cached members must be reset together with the Query lists. AddNew,
' Insert and Alter taking an Info object run ValidaDados before they touch the row or the base
' class.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Data.SqlTypes
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Abstract entity base for the ContratoEspecial table. The composite primary key is Empresa_ce
''' plus NumContrato_ce, and the load-by-key, delete and find-by-key paths below all use that pair.
''' </summary>
Public MustInherit Class _ContratoEspecial
    Inherits SqlClientEntity

    #Region "MyFields"
    ''' <summary>
    ''' One Field slot per column. The typed properties pass the slot to GetField together with the
    ''' column name, so a column added here also needs a matching property and matching parameter
    ''' entries.
    ''' </summary>
    Private Class MyFields
        Public Property Empresa_ce() As Field
        Public Property Descricao_ce() As Field
        Public Property DataRegistro_ce() As Field
        Public Property DataTermino_ce() As Field
        Public Property DataCad_ce() As Field
        Public Property UsrCad_ce() As Field
        Public Property NumContrato_ce() As Field
    End Class
    #End Region

    ''' <summary>
    ''' Shared by all typed and string properties of this instance. It is created with the entity,
    ''' so GetField never receives a null holder.
    ''' </summary>
    Private fields As New MyFields()
    ''' <summary>
    ''' The clause builders below start as Nothing and are created on first access to Where,
    ''' Aggregate and Joins.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Filled on first call to ColumnNamesCOM and reused for the life of the entity.
    ''' </summary>
    Private _columnNamesCOM As ContratoEspecialColumnNames

    ''' <summary>
    ''' QuerySource serves as the table name in every SQL string built here, so it must be set
    ''' before any load or command method runs.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "ContratoEspecial"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Reads the whole table with no filter and no parameters. The result is whatever LoadFromSql
    ''' reports for that query.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, Nothing, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Builds a parameterised SELECT for a single key. The parameter declarations from
    ''' CriaDeclaracaoParametros come first, then the SELECT, then the key condition from
    ''' GetWherePrimaryKey.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_ce As Int16, ByVal NumContrato_ce As Int32) As Boolean
        Dim parametros As ListDictionary = New ListDictionary()
        Dim sqlWhere As String = ""

        parametros.Add(Parameters.Empresa_ce, Empresa_ce)
        parametros.Add(Parameters.NumContrato_ce, NumContrato_ce)

        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' sqlWhere is still empty at this point, so the string ends in "WHERE ". The key condition
        ' is appended only at the LoadFromSql call.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlWhere
        sqlWhere = MyBase.GetWherePrimaryKey()

        ' The dictionary holds both key values under the Empresa_ce and NumContrato_ce parameter
        ' objects, and LoadFromSql binds them to the key condition.
        Return MyBase.LoadFromSql(sql & sqlWhere, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Lazily creates the COM-friendly column name holder, so repeated calls return the same
    ''' instance.
    ''' </summary>
    Public Function ColumnNamesCOM() As ContratoEspecialColumnNames
        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New ContratoEspecialColumnNames()
        End If
        Return _columnNamesCOM
    End Function

#Region " Where Clause "
    ''' <summary>
    ''' Fluent filter builder tied to one entity. Each column property adds an equality
    ''' WhereParameter to the entity's Query the first time it is read, and the caller can then
    ''' adjust that parameter.
    ''' </summary>
    <ComVisible(false)> Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' The tear-off is created once per clause. Its properties are not cached, which is why the
        ''' outer properties below keep their own copies.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

            	Return _tearOff
            End Get
        End Property

        #Region "TearOff's"
		''' <summary>
		''' Every read of a property here builds a new WhereParameter and adds it to the entity's
		''' Query. Reading TearOff.Empresa_ce twice therefore adds two conditions on Empresa_ce,
		''' while reading Where.Empresa_ce twice adds only one.
		''' </summary>
		<ComVisible(false)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        
	
			''' <summary>
			''' The WhereParameter receives the column name and a fresh parameter from the
			''' Parameters factory, so its type and size match those used by the insert and update
			''' commands.
			''' </summary>
			Public ReadOnly Property Empresa_ce() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Empresa_ce",_ContratoEspecial.Parameters.Empresa_ce, WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_ce() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Descricao_ce",_ContratoEspecial.Parameters.Descricao_ce, WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataRegistro_ce() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataRegistro_ce",_ContratoEspecial.Parameters.DataRegistro_ce, WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataTermino_ce() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataTermino_ce",_ContratoEspecial.Parameters.DataTermino_ce, WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_ce() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataCad_ce",_ContratoEspecial.Parameters.DataCad_ce, WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_ce() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("UsrCad_ce",_ContratoEspecial.Parameters.UsrCad_ce, WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumContrato_ce() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumContrato_ce",_ContratoEspecial.Parameters.NumContrato_ce, WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region
		
		''' <summary>
		''' Cached wrapper over the tear-off. The first read adds the condition to the Query and
		''' later reads return that same object until WhereClauseReset runs.
		''' </summary>
		Public ReadOnly Property Empresa_ce() As WhereParameter 
			Get
				If _Empresa_ce_W Is Nothing Then
					_Empresa_ce_W = TearOff.Empresa_ce
				End If
				Return _Empresa_ce_W
			End Get
		End Property

		Public ReadOnly Property Descricao_ce() As WhereParameter 
			Get
				If _Descricao_ce_W Is Nothing Then
					_Descricao_ce_W = TearOff.Descricao_ce
				End If
				Return _Descricao_ce_W
			End Get
		End Property

		Public ReadOnly Property DataRegistro_ce() As WhereParameter 
			Get
				If _DataRegistro_ce_W Is Nothing Then
					_DataRegistro_ce_W = TearOff.DataRegistro_ce
				End If
				Return _DataRegistro_ce_W
			End Get
		End Property

		Public ReadOnly Property DataTermino_ce() As WhereParameter 
			Get
				If _DataTermino_ce_W Is Nothing Then
					_DataTermino_ce_W = TearOff.DataTermino_ce
				End If
				Return _DataTermino_ce_W
			End Get
		End Property

		Public ReadOnly Property DataCad_ce() As WhereParameter 
			Get
				If _DataCad_ce_W Is Nothing Then
					_DataCad_ce_W = TearOff.DataCad_ce
				End If
				Return _DataCad_ce_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_ce() As WhereParameter 
			Get
				If _UsrCad_ce_W Is Nothing Then
					_UsrCad_ce_W = TearOff.UsrCad_ce
				End If
				Return _UsrCad_ce_W
			End Get
		End Property

		Public ReadOnly Property NumContrato_ce() As WhereParameter 
			Get
				If _NumContrato_ce_W Is Nothing Then
					_NumContrato_ce_W = TearOff.NumContrato_ce
				End If
				Return _NumContrato_ce_W
			End Get
		End Property

		''' <summary>
		''' Cached where parameters, one per column, cleared only by WhereClauseReset.
		''' </summary>
		Private _Empresa_ce_W As WhereParameter = Nothing
		Private _Descricao_ce_W As WhereParameter = Nothing
		Private _DataRegistro_ce_W As WhereParameter = Nothing
		Private _DataTermino_ce_W As WhereParameter = Nothing
		Private _DataCad_ce_W As WhereParameter = Nothing
		Private _UsrCad_ce_W As WhereParameter = Nothing
		Private _NumContrato_ce_W As WhereParameter = Nothing
		
		''' <summary>
		''' Both halves are needed. Clearing only the caches would leave old conditions in the
		''' Query. Flushing only the Query would let the cached properties hand back parameters that
		''' are no longer part of it, so no new condition would be added on the next read.
		''' </summary>
		Public Sub WhereClauseReset()
		
			_Empresa_ce_W = Nothing
			_Descricao_ce_W = Nothing
			_DataRegistro_ce_W = Nothing
			_DataTermino_ce_W = Nothing
			_DataCad_ce_W = Nothing
			_UsrCad_ce_W = Nothing
			_NumContrato_ce_W = Nothing
				Me._entity.Query.FlushWhereParameters()
			
		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class


	''' <summary>
	''' Created on first access and bound to this entity. All later reads share the same clause and
	''' its cached parameters.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
	
			Return _whereClause
		End Get
	End Property
	
#End Region

#Region "Aggregate Clause"
	''' <summary>
	''' Mirrors WhereClause for aggregate expressions. Each column property registers an
	''' AggregateParameter in the entity's Query, built from the column name constant and the
	''' matching typed parameter.
	''' </summary>
	<ComVisible(false)> Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' Created once per clause, in the same way as the where tear-off.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

				Return _tearOff
            End Get
        End Property
		
		#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Not cached, so every property read appends another AggregateParameter to the Query.
		''' </summary>
		<ComVisible(false)> Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
			''' <summary>
			''' Uses the ColumnNames constant rather than a string literal, so this aggregate always
			''' names the same column as the typed properties.
			''' </summary>
			Public ReadOnly Property Empresa_ce() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_ce, Parameters.Empresa_ce)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_ce() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_ce, Parameters.Descricao_ce)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataRegistro_ce() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataRegistro_ce, Parameters.DataRegistro_ce)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataTermino_ce() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataTermino_ce, Parameters.DataTermino_ce)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_ce() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_ce, Parameters.DataCad_ce)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_ce() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_ce, Parameters.UsrCad_ce)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumContrato_ce() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumContrato_ce, Parameters.NumContrato_ce)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

	
			Private _clause as AggregateClause
		End Class
		#End Region
	
		''' <summary>
		''' The first read registers the aggregate and later reads reuse it. This keeps one
		''' aggregate per column unless the tear-off is used directly.
		''' </summary>
		Public ReadOnly Property Empresa_ce() As AggregateParameter 
			Get
				If _Empresa_ce_W Is Nothing Then
					_Empresa_ce_W = TearOff.Empresa_ce
				End If
				Return _Empresa_ce_W
			End Get
		End Property

		Public ReadOnly Property Descricao_ce() As AggregateParameter 
			Get
				If _Descricao_ce_W Is Nothing Then
					_Descricao_ce_W = TearOff.Descricao_ce
				End If
				Return _Descricao_ce_W
			End Get
		End Property

		Public ReadOnly Property DataRegistro_ce() As AggregateParameter 
			Get
				If _DataRegistro_ce_W Is Nothing Then
					_DataRegistro_ce_W = TearOff.DataRegistro_ce
				End If
				Return _DataRegistro_ce_W
			End Get
		End Property

		Public ReadOnly Property DataTermino_ce() As AggregateParameter 
			Get
				If _DataTermino_ce_W Is Nothing Then
					_DataTermino_ce_W = TearOff.DataTermino_ce
				End If
				Return _DataTermino_ce_W
			End Get
		End Property

		Public ReadOnly Property DataCad_ce() As AggregateParameter 
			Get
				If _DataCad_ce_W Is Nothing Then
					_DataCad_ce_W = TearOff.DataCad_ce
				End If
				Return _DataCad_ce_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_ce() As AggregateParameter 
			Get
				If _UsrCad_ce_W Is Nothing Then
					_UsrCad_ce_W = TearOff.UsrCad_ce
				End If
				Return _UsrCad_ce_W
			End Get
		End Property

		Public ReadOnly Property NumContrato_ce() As AggregateParameter 
			Get
				If _NumContrato_ce_W Is Nothing Then
					_NumContrato_ce_W = TearOff.NumContrato_ce
				End If
				Return _NumContrato_ce_W
			End Get
		End Property

		Private _Empresa_ce_W As AggregateParameter = Nothing
		Private _Descricao_ce_W As AggregateParameter = Nothing
		Private _DataRegistro_ce_W As AggregateParameter = Nothing
		Private _DataTermino_ce_W As AggregateParameter = Nothing
		Private _DataCad_ce_W As AggregateParameter = Nothing
		Private _UsrCad_ce_W As AggregateParameter = Nothing
		Private _NumContrato_ce_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached aggregate parameters and flushes them from the Query, so the next
		''' property read registers a fresh aggregate.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_ce_W = Nothing
		_Descricao_ce_W = Nothing
		_DataRegistro_ce_W = Nothing
		_DataTermino_ce_W = Nothing
		_DataCad_ce_W = Nothing
		_UsrCad_ce_W = Nothing
		_NumContrato_ce_W = Nothing
			Me._entity.Query.FlushAggregateParameters()
				
		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter

    End Class


	''' <summary>
	''' Lazily created and shared across calls, in the same way as Where.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property
	
#End Region	

	''' <summary>
	''' Builds a positional INSERT from the same parameter list that CreateParameters fills. For the
	''' seven parameters the text becomes "INSERT INTO [ContratoEspecial]
	''' ([Empresa_ce],[Descricao_ce],...,[NumContrato_ce]) VALUES (?,?,?,?,?,?,?)".
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command 
	
		Dim cmd As Command = New CommandClass()		        
	    	Dim sqlInsert As StringBuilder = New StringBuilder()
	   		Dim sqlValues As StringBuilder = New StringBuilder()
	   		cmd.CommandType = CommandTypeEnum.adCmdText
	    
			' The parameter order set here is also the order of the column list and of the "?"
			' placeholders. Since ADODB binds "?" by position, reordering CreateParameters changes
			' both lists together.
			CreateParameters(cmd)
			
			' Column names come from the parameter names with "@" removed, so "@UsrCad_ce" becomes
			' "[UsrCad_ce]". Each column and placeholder gets a trailing comma.
			For Each p As Parameter in cmd.Parameters
        		sqlInsert.Append("[")
        		sqlInsert.Append(p.Name.Replace("@", ""))
        		sqlInsert.Append("],")
        		sqlValues.Append("?,")
			Next
						
	    	' ToString(0, Length - 1) drops the last comma from each list. This relies on
	    	' CreateParameters adding at least one parameter, which it does with seven.
	    	Dim sql As String = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _						
				Me.QuerySource, _
			sqlInsert.ToString(0, sqlInsert.Length - 1), _
			sqlValues.ToString(0, sqlValues.Length - 1))		
    	
    		cmd.CommandText = sql

				
		Return cmd
		
	End Function

	''' <summary>
	''' Same parameter set as the insert. The UPDATE text is produced by the base class GetSQLUpdate
	''' from that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass()        
        cmd.CommandType = CommandTypeEnum.adCmdText		
			Me.CreateParameters(cmd)
						
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)		
		
		Return cmd
        	
	End Function
	
	''' <summary>
	''' Only the two key parameters are bound, Empresa_ce first and NumContrato_ce second. The text
	''' is the parameter declarations followed by the DELETE and the base class key condition.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command    

		Dim sql As StringBuilder = New StringBuilder()        
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText		
    	cmd.Parameters.Append(Parameters.Empresa_ce)
		cmd.Parameters.Append(Parameters.NumContrato_ce)
	
    	' CommandText is first set to the declarations built from the two appended parameters,
    	' then the DELETE statement is appended after them.
    	cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
    	cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
    	
		Return cmd      

	End Function
	
	''' <summary>
	''' All seven columns, key columns included, in a fixed order that the insert and update
	''' commands depend on.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd as Command)
	
		cmd.Parameters.Append(Parameters.Empresa_ce)
		cmd.Parameters.Append(Parameters.Descricao_ce)
		cmd.Parameters.Append(Parameters.DataRegistro_ce)
		cmd.Parameters.Append(Parameters.DataTermino_ce)
		cmd.Parameters.Append(Parameters.DataCad_ce)
		cmd.Parameters.Append(Parameters.UsrCad_ce)
		cmd.Parameters.Append(Parameters.NumContrato_ce)

	End Sub

	''' <summary>
	''' The two key column names. They are the same pair that LoadByPrimaryKey, GetDeleteCommand and
	''' the Delete overloads bind or copy.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Empresa_ce", "NumContrato_ce"}
	End Function

	''' <summary>
	''' Index is zero-based and clamped. Example with RowCount = 3: Index 2 takes two MoveNext calls
	''' from the first row and lands on the third row. Index 0 or a negative value lands on the
	''' first row. Index 3 or more takes two MoveNext calls, to the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer

		' With RowCount = 0, any Index of 0 or more lands here. The loop runs from 0 to -2, so
		' nothing moves and only Rewind is applied.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			' The upper bound RowCount - 2 gives RowCount - 1 moves, which reaches the last row
			' and does not pass it.
			For i = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
			Return
		End If

		If Index <= 0 Then
			MyBase.Rewind()
			Return
		End If

		' For an Index between 1 and RowCount - 1, the loop makes exactly Index moves from the
		' first row.
		MyBase.Rewind()
		For i = 0 To Index - 1
			MyBase.MoveNext()
		Next
	End Sub

#Region "Parameters "
    ''' <summary>
    ''' Factory for the typed ADODB parameters. Each property calls CriaADODBAParameter again, so
    ''' callers that append one to a command are not sharing a single instance through this
    ''' property.
    ''' </summary>
    <ComVisible(false)>Public Class Parameters
	
		Public Shared ReadOnly Property Empresa_ce() As Parameter
			Get
				' Fixed-size types pass 0 as the size. Only the VarChar columns give a length: 500
				' for Descricao_ce and 8 for UsrCad_ce.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_ce", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Descricao_ce() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Descricao_ce", SqlDbType.VarChar, 500)
			End Get
		End Property

		Public Shared ReadOnly Property DataRegistro_ce() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataRegistro_ce", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataTermino_ce() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataTermino_ce", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_ce() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_ce", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_ce() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_ce", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property NumContrato_ce() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumContrato_ce", SqlDbType.Int, 0)
			End Get
		End Property


	End Class
#End Region	

	#Region "ContratoEspecialColumnNames"
	''' <summary>
	''' The column names exposed as instance properties for COM callers. The ColumnNames class below
	''' holds the same strings as constants but is marked not COM-visible.
	''' </summary>
	<ComClass()> Public Class ContratoEspecialColumnNames

		Public Sub New()
		End Sub

		Public ReadOnly Property Empresa_ce() As String
			Get
				Return "Empresa_ce"
			End Get
		End Property

		Public ReadOnly Property Descricao_ce() As String
			Get
				Return "Descricao_ce"
			End Get
		End Property

		Public ReadOnly Property DataRegistro_ce() As String
			Get
				Return "DataRegistro_ce"
			End Get
		End Property

		Public ReadOnly Property DataTermino_ce() As String
			Get
				Return "DataTermino_ce"
			End Get
		End Property

		Public ReadOnly Property DataCad_ce() As String
			Get
				Return "DataCad_ce"
			End Get
		End Property

		Public ReadOnly Property UsrCad_ce() As String
			Get
				Return "UsrCad_ce"
			End Get
		End Property

		Public ReadOnly Property NumContrato_ce() As String
			Get
				Return "NumContrato_ce"
			End Get
		End Property

	End Class
	#End Region

	#Region "ColumnNames"
	''' <summary>
	''' Compile-time constants used by the string properties, the aggregate tear-offs and the null
	''' checks. Each value must stay equal to the matching parameter name without "@".
	''' </summary>
	<ComVisible(false)> Public class ColumnNames

        Public Const Empresa_ce As String = "Empresa_ce"
        Public Const Descricao_ce As String = "Descricao_ce"
        Public Const DataRegistro_ce As String = "DataRegistro_ce"
        Public Const DataTermino_ce As String = "DataTermino_ce"
        Public Const DataCad_ce As String = "DataCad_ce"
        Public Const UsrCad_ce As String = "UsrCad_ce"
        Public Const NumContrato_ce As String = "NumContrato_ce"

    End Class
#End Region	

#Region "Properties"
	''' <summary>
	''' Typed accessor over the current row. The getter and setter go through GetField with the
	''' Field slot and the column name, then use the short conversion matching the SmallInt
	''' parameter.
	''' </summary>
	Public Overridable Property Empresa_ce As Int16
		Get
			Return Me.GetShort(Me.GetField(fields.Empresa_ce, "Empresa_ce"))
		End Get
		Set(ByVal Value As Int16)			
			Me.SetShort(Me.GetField(fields.Empresa_ce, "Empresa_ce"), Value)			
		End Set
	End Property
	
	''' <summary>
	''' String accessor for the VarChar(500) column. The 500 limit lives only in the Parameters
	''' factory and is not checked here.
	''' </summary>
	Public Overridable Property Descricao_ce As String
		Get
			Return Me.GetString(Me.GetField(fields.Descricao_ce, "Descricao_ce"))
		End Get
		Set(ByVal Value As String)			
			Me.SetString(Me.GetField(fields.Descricao_ce, "Descricao_ce"), Value)			
		End Set
	End Property
	
	Public Overridable Property DataRegistro_ce As DateTime
		Get
			Return Me.GetDateTime(Me.GetField(fields.DataRegistro_ce, "DataRegistro_ce"))
		End Get
		Set(ByVal Value As DateTime)			
			Me.SetDateTime(Me.GetField(fields.DataRegistro_ce, "DataRegistro_ce"), Value)			
		End Set
	End Property
	
	Public Overridable Property DataTermino_ce As DateTime
		Get
			Return Me.GetDateTime(Me.GetField(fields.DataTermino_ce, "DataTermino_ce"))
		End Get
		Set(ByVal Value As DateTime)			
			Me.SetDateTime(Me.GetField(fields.DataTermino_ce, "DataTermino_ce"), Value)			
		End Set
	End Property
	
	Public Overridable Property DataCad_ce As DateTime
		Get
			Return Me.GetDateTime(Me.GetField(fields.DataCad_ce, "DataCad_ce"))
		End Get
		Set(ByVal Value As DateTime)			
			Me.SetDateTime(Me.GetField(fields.DataCad_ce, "DataCad_ce"), Value)			
		End Set
	End Property
	
	Public Overridable Property UsrCad_ce As String
		Get
			Return Me.GetString(Me.GetField(fields.UsrCad_ce, "UsrCad_ce"))
		End Get
		Set(ByVal Value As String)			
			Me.SetString(Me.GetField(fields.UsrCad_ce, "UsrCad_ce"), Value)			
		End Set
	End Property
	
	''' <summary>
	''' Int accessor for the second key column, matching the Int parameter.
	''' </summary>
	Public Overridable Property NumContrato_ce As Int32
		Get
			Return Me.GetInteger(Me.GetField(fields.NumContrato_ce, "NumContrato_ce"))
		End Get
		Set(ByVal Value As Int32)			
			Me.SetInteger(Me.GetField(fields.NumContrato_ce, "NumContrato_ce"), Value)			
		End Set
	End Property
	


    #Region "String Properties"

		''' <summary>
		''' String view of the column. A NULL column reads as String.Empty, and writing String.Empty
		''' stores NULL instead of a value.
		''' </summary>
		Public Overridable Property s_Empresa_ce() As String
			Get
				If Me.IsColumnNull(ColumnNames.Empresa_ce) Then
					Return String.Empty	
				Else
					Return Me.GetShortAsString(Me.GetField(fields.Empresa_ce, "Empresa_ce"))
				End If
			End Get
			Set(ByVal Value As String)				
				' In Visual Basic, comparing a string to Nothing with = treats Nothing as equal to
				' String.Empty, so assigning Nothing also sets the column to NULL.
				If String.Empty=value Then
					Me.SetColumnNull(ColumnNames.Empresa_ce)					
				Else
					' Non-empty text is converted by SetShortAsString and then written through the
					' typed property, so the normal typed set path runs.
					Me.Empresa_ce = Me.SetShortAsString(value)
				End IF
			End Set
		End Property

		Public Overridable Property s_Descricao_ce() As String
			Get
				If Me.IsColumnNull(ColumnNames.Descricao_ce) Then
					Return String.Empty	
				Else
					Return Me.GetStringAsString(Me.GetField(fields.Descricao_ce, "Descricao_ce"))
				End If
			End Get
			Set(ByVal Value As String)				
				If String.Empty=value Then
					Me.SetColumnNull(ColumnNames.Descricao_ce)					
				Else
					Me.Descricao_ce = Me.SetStringAsString(value)
				End IF
			End Set
		End Property

		''' <summary>
		''' Date columns round-trip through GetDateTimeAsString and SetDateTimeAsString. An empty
		''' string maps to NULL in both directions.
		''' </summary>
		Public Overridable Property s_DataRegistro_ce() As String
			Get
				If Me.IsColumnNull(ColumnNames.DataRegistro_ce) Then
					Return String.Empty	
				Else
					Return Me.GetDateTimeAsString(Me.GetField(fields.DataRegistro_ce, "DataRegistro_ce"))
				End If
			End Get
			Set(ByVal Value As String)				
				If String.Empty=value Then
					Me.SetColumnNull(ColumnNames.DataRegistro_ce)					
				Else
					Me.DataRegistro_ce = Me.SetDateTimeAsString(value)
				End IF
			End Set
		End Property

		Public Overridable Property s_DataTermino_ce() As String
			Get
				If Me.IsColumnNull(ColumnNames.DataTermino_ce) Then
					Return String.Empty	
				Else
					Return Me.GetDateTimeAsString(Me.GetField(fields.DataTermino_ce, "DataTermino_ce"))
				End If
			End Get
			Set(ByVal Value As String)				
				If String.Empty=value Then
					Me.SetColumnNull(ColumnNames.DataTermino_ce)					
				Else
					Me.DataTermino_ce = Me.SetDateTimeAsString(value)
				End IF
			End Set
		End Property

		Public Overridable Property s_DataCad_ce() As String
			Get
				If Me.IsColumnNull(ColumnNames.DataCad_ce) Then
					Return String.Empty	
				Else
					Return Me.GetDateTimeAsString(Me.GetField(fields.DataCad_ce, "DataCad_ce"))
				End If
			End Get
			Set(ByVal Value As String)				
				If String.Empty=value Then
					Me.SetColumnNull(ColumnNames.DataCad_ce)					
				Else
					Me.DataCad_ce = Me.SetDateTimeAsString(value)
				End IF
			End Set
		End Property

		Public Overridable Property s_UsrCad_ce() As String
			Get
				If Me.IsColumnNull(ColumnNames.UsrCad_ce) Then
					Return String.Empty	
				Else
					Return Me.GetStringAsString(Me.GetField(fields.UsrCad_ce, "UsrCad_ce"))
				End If
			End Get
			Set(ByVal Value As String)				
				If String.Empty=value Then
					Me.SetColumnNull(ColumnNames.UsrCad_ce)					
				Else
					Me.UsrCad_ce = Me.SetStringAsString(value)
				End IF
			End Set
		End Property

		''' <summary>
		''' Same NULL convention for the second key column. Note that setting it to String.Empty
		''' leaves the key column NULL on this row.
		''' </summary>
		Public Overridable Property s_NumContrato_ce() As String
			Get
				If Me.IsColumnNull(ColumnNames.NumContrato_ce) Then
					Return String.Empty	
				Else
					Return Me.GetIntegerAsString(Me.GetField(fields.NumContrato_ce, "NumContrato_ce"))
				End If
			End Get
			Set(ByVal Value As String)				
				If String.Empty=value Then
					Me.SetColumnNull(ColumnNames.NumContrato_ce)					
				Else
					Me.NumContrato_ce = Me.SetIntegerAsString(value)
				End IF
			End Set
		End Property


    #End Region  
	
#End Region  

#Region "Query Reach Around - JoinsProxy & JoinClause"


    #Region "QueryReachAroundJoinParameters"
	''' <summary>
	''' Wraps one JoinParameter from the Joins list. Its column properties find or create join
	''' conditions by column name inside that parameter's JoinConditions dictionary.
	''' </summary>
	<ComVisible(false)> Public Class JoinClause

		Public Sub New(ByVal JParameter as JoinParameter)
			Me._joinparameter = JParameter
		End Sub


			Public Sub AddResultColumn(ByVal ColumnName As String)
				_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
			End Sub

			Public Sub ClearResultColumn()
				_joinparameter.ClearResultColumnFromJoinedTable()
			End Sub
		
		''' <summary>
		''' Clears the dictionary together with the cached conditions. If the caches were kept, they
		''' would return conditions that no longer belong to the join.
		''' </summary>
		Protected Sub ClearJoinConditions()        
		
			_joinparameter.JoinConditions.Clear()
			_Empresa_ce_J = Nothing
			_Descricao_ce_J = Nothing
			_DataRegistro_ce_J = Nothing
			_DataTermino_ce_J = Nothing
			_DataCad_ce_J = Nothing
			_UsrCad_ce_J = Nothing
			_NumContrato_ce_J = Nothing
			
        End Sub	
		
		''' <summary>
		''' Finds or creates a join condition keyed by the left-hand column text. If a condition
		''' with that key already exists it is returned as is, and the Operand argument is ignored
		''' for it.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter as UAUADODB.Parameter, Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Igual) As JoinCondition

			Dim fromParam As String
						
			' With no source clause the key is the bare column name, so AddJoinCondition(Nothing,
			' Parameters.Empresa_ce) returns the same condition as TearOff.Empresa_ce when that
			' already exists. With a source clause aliased "c" and "@NumContrato_ce", the key
			' becomes "[c].[NumContrato_ce]".
			If FromJoinClause Is Nothing Then
				fromParam = ColumnParameter.Name.Replace("@", "")
			Else 
				fromParam = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If
			
			
			Dim joinCondition As JoinCondition
			
			' The dictionary lookup is what keeps a single condition per left-hand column within
			' this join.
			If Me._joinparameter.JoinConditions.ContainsKey(fromParam) Then
				joinCondition = Me._joinparameter.JoinConditions.Item(fromParam)
			Else
				joinCondition = New JoinCondition(fromParam, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition( joinCondition)
			End IF
			
			Return joinCondition
			
		End Function
		
		''' <summary>
		''' The tear-off works directly on the JoinParameter, not on this wrapper. Conditions it
		''' creates therefore live in the shared dictionary and stay visible to later wrappers.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

            	Return _tearOff
            End Get
        End Property

		''' <summary>
		''' Each property returns the existing condition for its column name if present. Otherwise
		''' it creates an equality condition tagged with the "ContratoEspecial" table name and adds
		''' it.
		''' </summary>
		<ComVisible(false)> Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
        
			
			''' <summary>
			''' The key "Empresa_ce" is the same one AddJoinCondition uses when no source clause is
			''' given, so the two paths never add a duplicate for this column.
			''' </summary>
			Public ReadOnly Property Empresa_ce() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Empresa_ce") Then
						Return Me._clause.JoinConditions.Item("Empresa_ce")
					Else
						Dim where As JoinCondition = New JoinCondition("Empresa_ce",_ContratoEspecial.Parameters.Empresa_ce, "", WhereParameter.Operand.Igual, False, Nothing, "ContratoEspecial")
						Me._clause.AddJoinCondition(where)
						Return where
					End IF
				End Get
			End Property

			Public ReadOnly Property Descricao_ce() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Descricao_ce") Then
						Return Me._clause.JoinConditions.Item("Descricao_ce")
					Else
						Dim where As JoinCondition = New JoinCondition("Descricao_ce",_ContratoEspecial.Parameters.Descricao_ce, "", WhereParameter.Operand.Igual, False, Nothing, "ContratoEspecial")
						Me._clause.AddJoinCondition(where)
						Return where
					End IF
				End Get
			End Property

			Public ReadOnly Property DataRegistro_ce() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("DataRegistro_ce") Then
						Return Me._clause.JoinConditions.Item("DataRegistro_ce")
					Else
						Dim where As JoinCondition = New JoinCondition("DataRegistro_ce",_ContratoEspecial.Parameters.DataRegistro_ce, "", WhereParameter.Operand.Igual, False, Nothing, "ContratoEspecial")
						Me._clause.AddJoinCondition(where)
						Return where
					End IF
				End Get
			End Property

			Public ReadOnly Property DataTermino_ce() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("DataTermino_ce") Then
						Return Me._clause.JoinConditions.Item("DataTermino_ce")
					Else
						Dim where As JoinCondition = New JoinCondition("DataTermino_ce",_ContratoEspecial.Parameters.DataTermino_ce, "", WhereParameter.Operand.Igual, False, Nothing, "ContratoEspecial")
						Me._clause.AddJoinCondition(where)
						Return where
					End IF
				End Get
			End Property

			Public ReadOnly Property DataCad_ce() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("DataCad_ce") Then
						Return Me._clause.JoinConditions.Item("DataCad_ce")
					Else
						Dim where As JoinCondition = New JoinCondition("DataCad_ce",_ContratoEspecial.Parameters.DataCad_ce, "", WhereParameter.Operand.Igual, False, Nothing, "ContratoEspecial")
						Me._clause.AddJoinCondition(where)
						Return where
					End IF
				End Get
			End Property

			Public ReadOnly Property UsrCad_ce() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("UsrCad_ce") Then
						Return Me._clause.JoinConditions.Item("UsrCad_ce")
					Else
						Dim where As JoinCondition = New JoinCondition("UsrCad_ce",_ContratoEspecial.Parameters.UsrCad_ce, "", WhereParameter.Operand.Igual, False, Nothing, "ContratoEspecial")
						Me._clause.AddJoinCondition(where)
						Return where
					End IF
				End Get
			End Property

			Public ReadOnly Property NumContrato_ce() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("NumContrato_ce") Then
						Return Me._clause.JoinConditions.Item("NumContrato_ce")
					Else
						Dim where As JoinCondition = New JoinCondition("NumContrato_ce",_ContratoEspecial.Parameters.NumContrato_ce, "", WhereParameter.Operand.Igual, False, Nothing, "ContratoEspecial")
						Me._clause.AddJoinCondition(where)
						Return where
					End IF
				End Get
			End Property


			private _clause as JoinParameter
		End Class
	
		''' <summary>
		''' Cached per JoinClause instance. JoinsProxy.Item returns a new wrapper on each call, so
		''' this cache helps only within one wrapper, while the dictionary lookup in the tear-off
		''' still prevents duplicates.
		''' </summary>
		Public ReadOnly Property Empresa_ce() As JoinCondition 
			Get
				If _Empresa_ce_J Is Nothing Then
					_Empresa_ce_J = TearOff.Empresa_ce
				End If
				Return _Empresa_ce_J
			End Get
		End Property
		
		Public ReadOnly Property Descricao_ce() As JoinCondition 
			Get
				If _Descricao_ce_J Is Nothing Then
					_Descricao_ce_J = TearOff.Descricao_ce
				End If
				Return _Descricao_ce_J
			End Get
		End Property
		
		Public ReadOnly Property DataRegistro_ce() As JoinCondition 
			Get
				If _DataRegistro_ce_J Is Nothing Then
					_DataRegistro_ce_J = TearOff.DataRegistro_ce
				End If
				Return _DataRegistro_ce_J
			End Get
		End Property
		
		Public ReadOnly Property DataTermino_ce() As JoinCondition 
			Get
				If _DataTermino_ce_J Is Nothing Then
					_DataTermino_ce_J = TearOff.DataTermino_ce
				End If
				Return _DataTermino_ce_J
			End Get
		End Property
		
		Public ReadOnly Property DataCad_ce() As JoinCondition 
			Get
				If _DataCad_ce_J Is Nothing Then
					_DataCad_ce_J = TearOff.DataCad_ce
				End If
				Return _DataCad_ce_J
			End Get
		End Property
		
		Public ReadOnly Property UsrCad_ce() As JoinCondition 
			Get
				If _UsrCad_ce_J Is Nothing Then
					_UsrCad_ce_J = TearOff.UsrCad_ce
				End If
				Return _UsrCad_ce_J
			End Get
		End Property
		
		Public ReadOnly Property NumContrato_ce() As JoinCondition 
			Get
				If _NumContrato_ce_J Is Nothing Then
					_NumContrato_ce_J = TearOff.NumContrato_ce
				End If
				Return _NumContrato_ce_J
			End Get
		End Property
		
		
		Private _Empresa_ce_J As JoinCondition = Nothing
		Private _Descricao_ce_J As JoinCondition = Nothing
		Private _DataRegistro_ce_J As JoinCondition = Nothing
		Private _DataTermino_ce_J As JoinCondition = Nothing
		Private _DataCad_ce_J As JoinCondition = Nothing
		Private _UsrCad_ce_J As JoinCondition = Nothing
		Private _NumContrato_ce_J As JoinCondition = Nothing
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
		
	End Class
	#End Region	

	#Region "QueryReachAround"
		
	''' <summary>
	''' Join list registered with the entity's Query. Its indexer wraps the stored JoinParameter for
	''' an alias in a JoinClause.
	''' </summary>
	<ComVisible(false)> Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		''' <summary>
		''' An unknown alias returns Nothing instead of throwing, so callers must check the result
		''' before using it.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias as String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If
				Return Nothing
			End Get
		End Property
		
	End Class

	''' <summary>
	''' The list is created and passed to Query.SetJoins only once. Later reads return the same
	''' instance, so joins added through it stay attached to this entity's Query.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
        Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If
            
			Return _joins
        End Get
    End Property

    #End Region	

#End Region

#Region "ValidaDados"
	''' <summary>
	''' The only checks run are those in ValidaDadosNotNull. Any exception from it passes out
	''' unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objContratoEspecialInfo As ContratoEspecialInfo)

		Try
			ValidaDadosNotNull(objContratoEspecialInfo)
		Catch ex As Exception
			Throw
		End Try
	
	End Sub
#End Region

#Region "ValidaDELETE"
	Private Sub ValidaDELETE(ByVal Empresa_ce As Int16, ByVal NumContrato_ce As Int32)

	End Sub
#End Region

#Region "ValidaDadosNotNull"
	''' <summary>
	''' Collects the names of the failing required fields into a comma-separated list, then throws
	''' once. For example, when Descricao_ce and UsrCad_ce are Nothing, the list is
	''' "Descricao_ce,UsrCad_ce," with a trailing comma.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objContratoEspecialInfo As ContratoEspecialInfo)

		Dim nomesCampos as String = ""
			
		Try				
			
			' DataTermino_ce is not checked here. AddNew and GetInfoData treat it as the one
			' column that may be NULL.
			If objContratoEspecialInfo.Descricao_ce is Nothing Then nomesCampos =  nomesCampos & "Descricao_ce," 
			If objContratoEspecialInfo.DataRegistro_ce = "#12:00:00 AM#" Then nomesCampos =  nomesCampos & "DataRegistro_ce," 
			If objContratoEspecialInfo.DataCad_ce = "#12:00:00 AM#" Then nomesCampos =  nomesCampos & "DataCad_ce," 
			If objContratoEspecialInfo.UsrCad_ce is Nothing Then nomesCampos =  nomesCampos & "UsrCad_ce," 
			
			' The exception is thrown only when at least one name was collected. Its first
			' argument is empty and the field list is the second.
			If nomesCampos <> "" Then
				Throw New ExceptionValoresInvalidos( "", nomesCampos )
			End If
		
		Catch ex As Exception
			Throw
		End Try
	
	End Sub
#End Region

#Region "Métodos pré-definidos para Inserir, Atualizar, Apagar e buscar todos" 
	''' <summary>
	''' Copies an Info object into the loaded rows as an upsert. If a row with the same key is
	''' already loaded, that row becomes current and is overwritten; otherwise a new row is added.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objContratoEspecialInfo As ContratoEspecialInfo)

		Try

			ValidaDados(objContratoEspecialInfo)

			' When no rows are loaded, FindByPrimaryKey is skipped and a new row is always added.
			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objContratoEspecialInfo)					
				' EOF after the search means no loaded row has the key.
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			Me.Empresa_ce = objContratoEspecialInfo.Empresa_ce
			Me.Descricao_ce = objContratoEspecialInfo.Descricao_ce
			Me.DataRegistro_ce = objContratoEspecialInfo.DataRegistro_ce
		
			' A NULL DataTermino_ce on the Info object is copied as NULL. Reading the DateTime
			' property would give a value instead of NULL.
			If (objContratoEspecialInfo.IsColumnNull(objContratoEspecialInfo.ColumnNames().DataTermino_ce)) Then
				Me.SetColumnNull(objContratoEspecialInfo.ColumnNames().DataTermino_ce)
			Else
					Me.DataTermino_ce = objContratoEspecialInfo.DataTermino_ce
			End If	
			Me.DataCad_ce = objContratoEspecialInfo.DataCad_ce
			Me.UsrCad_ce = objContratoEspecialInfo.UsrCad_ce
		    ' The key fields are written last, after the row position has already been chosen
		    ' using the key values of the Info object.
		    Me.NumContrato_ce = objContratoEspecialInfo.NumContrato_ce

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Validates and then hands the Info object to the base class Insert. Validation failures throw
	''' before the base class is reached.
	''' </summary>
	Public Sub Insert(ByVal objContratoEspecialInfo As ContratoEspecialInfo)
	
		Try

			ValidaDados(objContratoEspecialInfo)
			MyBase.Insert( objContratoEspecialInfo )
	
		Catch ex As Exception
			Throw
		End Try
		
	End Sub

	''' <summary>
	''' Validates and then calls the base class Alter, following the same order as Insert.
	''' </summary>
	Public Sub Alter(ByVal objContratoEspecialInfo As ContratoEspecialInfo)
	
		Try

			ValidaDados(objContratoEspecialInfo)		
			MyBase.Alter( objContratoEspecialInfo )
			
		Catch ex As Exception
			Throw
		End Try
		
	End Sub

	''' <summary>
	''' Builds an Info object holding only the two key values and passes it to the Info overload.
	''' The other fields keep their defaults.
	''' </summary>
	Public overloads Sub Delete(ByVal Empresa_ce As Int16,ByVal NumContrato_ce As Int32)
   
		Try
			ValidaDELETE(Empresa_ce,NumContrato_ce)    	   
			Dim objContratoEspecialInfo as new ContratoEspecialInfo()
					
			objContratoEspecialInfo.Empresa_ce = Empresa_ce
				objContratoEspecialInfo.NumContrato_ce = NumContrato_ce
	       	
			Delete( objContratoEspecialInfo )
			
		Catch ex As Exception
			Throw
		End Try	
		
	End Sub

	''' <summary>
	''' Deletes through the base class, then also removes the same key from the loaded recordset, so
	''' the in-memory rows match what was deleted.
	''' </summary>
	Public overloads Sub Delete(ByVal objContratoEspecialInfo As ContratoEspecialInfo)
	    
		Dim ContratoEspecil1 as new ContratoEspecial() 
	
		Try	
			ValidaDELETE(ObjContratoEspecialInfo.Empresa_ce,ObjContratoEspecialInfo.NumContrato_ce)
			MyBase.Delete( objContratoEspecialInfo )

			If Me.RowCount <> 0 Then
				' The cursor position and filter are saved before FindByPrimaryKey moves the
				' cursor, and restored afterwards so the caller's position is kept.
				Me.ArmazenarPosicaoEFiltro()
				Dim objContratoEspecialInfoTemp as new ContratoEspecialInfo()
		
				objContratoEspecialInfoTemp.Empresa_ce = objContratoEspecialInfo.Empresa_ce
				objContratoEspecialInfoTemp.NumContrato_ce = objContratoEspecialInfo.NumContrato_ce
				' The search uses a separate Info object carrying only the key pair.
				Me.FindByPrimaryKey(objContratoEspecialInfoTemp)				
				If Not Me.DefaultView.EOF Then
					' The row is deleted from the view and the change is accepted at once. This
					' keeps a later batch save from trying to delete the same row again.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)				
            		Me.AcceptChanges(AffectEnum.adAffectCurrent)			
				End If
				Me.RestaurarPosicaoFiltro()
			End If
		
		Catch ex As Exception
			Throw
		End Try
		
	End Sub

	''' <summary>
	''' Snapshot of the current row as a new Info object. Changes made to it later do not alter the
	''' entity until passed back through AddNew, Insert or Alter.
	''' </summary>
	Public Function GetInfoData() As ContratoEspecialInfo
	
		Dim objContratoEspecialInfo as New ContratoEspecialInfo()
	
		' The recordset has no current row when it is at BOF or EOF. In that case an unfilled
		' ContratoEspecialInfo is returned rather than an exception.
		If not(Me.DefaultView.EOF OR Me.DefaultView.BOF) Then
			objContratoEspecialInfo.Empresa_ce = Me.Empresa_ce
			objContratoEspecialInfo.Descricao_ce = Me.Descricao_ce
			objContratoEspecialInfo.DataRegistro_ce = Me.DataRegistro_ce
			' A NULL DataTermino_ce leaves the Info field at its default. AddNew later detects
			' this with IsColumnNull on the Info object.
			If Not Me.IsColumnNull("DataTermino_ce") Then
				objContratoEspecialInfo.DataTermino_ce = Me.DataTermino_ce
			End If	
			objContratoEspecialInfo.DataCad_ce = Me.DataCad_ce
			objContratoEspecialInfo.UsrCad_ce = Me.UsrCad_ce
			objContratoEspecialInfo.NumContrato_ce = Me.NumContrato_ce


		End if
		
		Return objContratoEspecialInfo		
		
	End Function
#End Region

End Class
