' Maps the table named "AprovacaoSimulacaoConf" to an abstract data-access entity over
' SqlClientEntity. It offers typed column properties, string forms that turn an empty string into
' NULL, and CRUD methods that check an AprovacaoSimulacaoConfInfo before passing it to the base
' class. Queries are built through nested Where, Aggregate and Join clause objects, each created
' lazily once per entity; reading one of their column properties creates a parameter and registers
' it on the entity's Query, so the read itself adds the condition. The Parameters class supplies
' ADODB parameters named "@" plus the column name, and the insert, update and delete commands take
' them in the order CreateParameters fixes. Num_apSC is both the primary key and the identity
' column, so inserts leave it out of the column list and return it through an output parameter.
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' The insert, delete and load statements below all target QuerySource, which the constructor sets
''' to the table name. Cursor movement (Rewind, MoveNext, RowCount) and field access come from the
''' SqlClientEntity base.
''' </summary>
Public MustInherit Class _AprovacaoSimulacaoConf
	Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one field slot per column for this instance. Each typed property hands its slot,
    ''' together with the column name, to GetField and passes the result on to the matching typed
    ''' get or set accessor.
    ''' </summary>
    Private fields As MyFields = New MyFields()

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality conditions on the entity's query. The column properties of this class return
    ''' one cached WhereParameter each, so reading Where.Obra_apSC twice adds a single condition.
    ''' Reading through TearOff instead adds a new condition on every read, which is how two
    ''' conditions on the same column are obtained.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' The entity is kept so that each new parameter can be added to its Query together with
        ''' its QuerySource.
        ''' </summary>
        Public Sub New(entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and then reused. TearOffWhereParameter keeps no cache, so the
        ''' one-per-column rule lives only in the WhereClause properties further down.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Each property here builds a new WhereParameter with the column name, a matching entry
        ''' from Parameters and the Equal operand, registers it on the owning entity's Query, and
        ''' returns it.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(clause As WhereClause)
                Me._clause = clause
            End Sub
        
	        Public ReadOnly Property Empresa_apSC() As WhereParameter
                Get
                    ' The registration happens inside the getter. Merely reading this property
                    ' appends a condition to the query, and reading it twice appends two.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_apSC, Parameters.Empresa_apSC, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
		            Return where
		        End Get
	        End Property

	        Public ReadOnly Property Obra_apSC() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_apSC, Parameters.Obra_apSC, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
		            Return where
		        End Get
	        End Property

	        Public ReadOnly Property NumeroSim_apSC() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumeroSim_apSC, Parameters.NumeroSim_apSC, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
		            Return where
		        End Get
	        End Property

	        Public ReadOnly Property NumCot_apSC() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCot_apSC, Parameters.NumCot_apSC, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
		            Return where
		        End Get
	        End Property

	        Public ReadOnly Property UsrAprov_apSC() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAprov_apSC, Parameters.UsrAprov_apSC, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
		            Return where
		        End Get
	        End Property

	        Public ReadOnly Property DataAprov_apSC() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAprov_apSC, Parameters.DataAprov_apSC, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
		            Return where
		        End Get
	        End Property

	        Public ReadOnly Property CodCargo_ApSC() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCargo_ApSC, Parameters.CodCargo_ApSC, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
		            Return where
		        End Get
	        End Property

	        Public ReadOnly Property CodDep_ApSC() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodDep_ApSC, Parameters.CodDep_ApSC, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
		            Return where
		        End Get
	        End Property

	        Public ReadOnly Property NumJusAprov_apSC() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumJusAprov_apSC, Parameters.NumJusAprov_apSC, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
		            Return where
		        End Get
	        End Property

	        Public ReadOnly Property Num_apSC() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_apSC, Parameters.Num_apSC, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
		            Return where
		        End Get
	        End Property


            ''' <summary>
            ''' Back-reference used to reach the entity, as _clause._entity, when registering
            ''' parameters.
            ''' </summary>
            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' The first read goes through TearOff and so registers a condition. Later reads return the
        ''' same object without registering again, until WhereClauseReset sets the cache back to
        ''' Nothing.
        ''' </summary>
        Public ReadOnly Property Empresa_apSC() As WhereParameter 
            Get
                If _Empresa_apSC_W Is Nothing Then
                    _Empresa_apSC_W = TearOff.Empresa_apSC
                End If
                Return _Empresa_apSC_W
            End Get
        End Property

        Public ReadOnly Property Obra_apSC() As WhereParameter 
            Get
                If _Obra_apSC_W Is Nothing Then
                    _Obra_apSC_W = TearOff.Obra_apSC
                End If
                Return _Obra_apSC_W
            End Get
        End Property

        Public ReadOnly Property NumeroSim_apSC() As WhereParameter 
            Get
                If _NumeroSim_apSC_W Is Nothing Then
                    _NumeroSim_apSC_W = TearOff.NumeroSim_apSC
                End If
                Return _NumeroSim_apSC_W
            End Get
        End Property

        Public ReadOnly Property NumCot_apSC() As WhereParameter 
            Get
                If _NumCot_apSC_W Is Nothing Then
                    _NumCot_apSC_W = TearOff.NumCot_apSC
                End If
                Return _NumCot_apSC_W
            End Get
        End Property

        Public ReadOnly Property UsrAprov_apSC() As WhereParameter 
            Get
                If _UsrAprov_apSC_W Is Nothing Then
                    _UsrAprov_apSC_W = TearOff.UsrAprov_apSC
                End If
                Return _UsrAprov_apSC_W
            End Get
        End Property

        Public ReadOnly Property DataAprov_apSC() As WhereParameter 
            Get
                If _DataAprov_apSC_W Is Nothing Then
                    _DataAprov_apSC_W = TearOff.DataAprov_apSC
                End If
                Return _DataAprov_apSC_W
            End Get
        End Property

        Public ReadOnly Property CodCargo_ApSC() As WhereParameter 
            Get
                If _CodCargo_ApSC_W Is Nothing Then
                    _CodCargo_ApSC_W = TearOff.CodCargo_ApSC
                End If
                Return _CodCargo_ApSC_W
            End Get
        End Property

        Public ReadOnly Property CodDep_ApSC() As WhereParameter 
            Get
                If _CodDep_ApSC_W Is Nothing Then
                    _CodDep_ApSC_W = TearOff.CodDep_ApSC
                End If
                Return _CodDep_ApSC_W
            End Get
        End Property

        Public ReadOnly Property NumJusAprov_apSC() As WhereParameter 
            Get
                If _NumJusAprov_apSC_W Is Nothing Then
                    _NumJusAprov_apSC_W = TearOff.NumJusAprov_apSC
                End If
                Return _NumJusAprov_apSC_W
            End Get
        End Property

        Public ReadOnly Property Num_apSC() As WhereParameter 
            Get
                If _Num_apSC_W Is Nothing Then
                    _Num_apSC_W = TearOff.Num_apSC
                End If
                Return _Num_apSC_W
            End Get
        End Property

	    ''' <summary>
	    ''' Nothing in a cache field means this clause has not produced a condition for that column
	    ''' since it was created or last reset.
	    ''' </summary>
	    Private _Empresa_apSC_W As WhereParameter = Nothing
        Private _Obra_apSC_W As WhereParameter = Nothing
        Private _NumeroSim_apSC_W As WhereParameter = Nothing
        Private _NumCot_apSC_W As WhereParameter = Nothing
        Private _UsrAprov_apSC_W As WhereParameter = Nothing
        Private _DataAprov_apSC_W As WhereParameter = Nothing
        Private _CodCargo_ApSC_W As WhereParameter = Nothing
        Private _CodDep_ApSC_W As WhereParameter = Nothing
        Private _NumJusAprov_apSC_W As WhereParameter = Nothing
        Private _Num_apSC_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both halves are needed. Clearing the caches makes the next property read create and
        ''' register a fresh parameter. Calling the query's FlushWhereParameters resets what the
        ''' query itself holds, so the cached objects and the registered set stay in step.
        ''' </summary>
        Public Sub WhereClauseReset()

		    _Empresa_apSC_W = Nothing
            _Obra_apSC_W = Nothing
            _NumeroSim_apSC_W = Nothing
            _NumCot_apSC_W = Nothing
            _UsrAprov_apSC_W = Nothing
            _DataAprov_apSC_W = Nothing
            _CodCargo_ApSC_W = Nothing
            _CodDep_ApSC_W = Nothing
            _NumJusAprov_apSC_W = Nothing
            _Num_apSC_W = Nothing
                Me._entity.Query.FlushWhereParameters()
	    
        End Sub
    
        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' One WhereClause per entity, created on first access. Its cached parameters therefore persist
    ''' across loads until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing THen
                _whereClause = new WhereClause(Me)
            End If
	        Return _whereClause
	    End Get
    End Property

    Private _whereClause as WhereClause = Nothing

#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregates. Column properties cache one AggregateParameter each,
    ''' while TearOff creates and registers a new one on every read. Unlike where parameters, these
    ''' are added to the Query without the QuerySource.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(entity As BusinessEntity)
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

        Private _tearOff As TearOffAggregateParameter

        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(clause As AggregateClause)
                Me._clause = clause
            End Sub
        
		Public ReadOnly Property Empresa_apSC() As AggregateParameter
            Get
                ' Reading this property is what adds the aggregate to the query; the returned
                ' object is the one now registered.
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_apSC, Parameters.Empresa_apSC)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

		Public ReadOnly Property Obra_apSC() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_apSC, Parameters.Obra_apSC)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

		Public ReadOnly Property NumeroSim_apSC() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumeroSim_apSC, Parameters.NumeroSim_apSC)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

		Public ReadOnly Property NumCot_apSC() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCot_apSC, Parameters.NumCot_apSC)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

		Public ReadOnly Property UsrAprov_apSC() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAprov_apSC, Parameters.UsrAprov_apSC)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

		Public ReadOnly Property DataAprov_apSC() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAprov_apSC, Parameters.DataAprov_apSC)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

		Public ReadOnly Property CodCargo_ApSC() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCargo_ApSC, Parameters.CodCargo_ApSC)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

		Public ReadOnly Property CodDep_ApSC() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodDep_ApSC, Parameters.CodDep_ApSC)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

		Public ReadOnly Property NumJusAprov_apSC() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumJusAprov_apSC, Parameters.NumJusAprov_apSC)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

		Public ReadOnly Property Num_apSC() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_apSC, Parameters.Num_apSC)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property


            Private _clause as AggregateClause
        End Class

        ''' <summary>
        ''' Cached like the where properties. The first read registers through TearOff, and later
        ''' reads return that same AggregateParameter.
        ''' </summary>
        Public ReadOnly Property Empresa_apSC() As AggregateParameter 
            Get
                If _Empresa_apSC_W Is Nothing Then
                    _Empresa_apSC_W = TearOff.Empresa_apSC
                End If
                Return _Empresa_apSC_W
            End Get
        End Property

        Public ReadOnly Property Obra_apSC() As AggregateParameter 
            Get
                If _Obra_apSC_W Is Nothing Then
                    _Obra_apSC_W = TearOff.Obra_apSC
                End If
                Return _Obra_apSC_W
            End Get
        End Property

        Public ReadOnly Property NumeroSim_apSC() As AggregateParameter 
            Get
                If _NumeroSim_apSC_W Is Nothing Then
                    _NumeroSim_apSC_W = TearOff.NumeroSim_apSC
                End If
                Return _NumeroSim_apSC_W
            End Get
        End Property

        Public ReadOnly Property NumCot_apSC() As AggregateParameter 
            Get
                If _NumCot_apSC_W Is Nothing Then
                    _NumCot_apSC_W = TearOff.NumCot_apSC
                End If
                Return _NumCot_apSC_W
            End Get
        End Property

        Public ReadOnly Property UsrAprov_apSC() As AggregateParameter 
            Get
                If _UsrAprov_apSC_W Is Nothing Then
                    _UsrAprov_apSC_W = TearOff.UsrAprov_apSC
                End If
                Return _UsrAprov_apSC_W
            End Get
        End Property

        Public ReadOnly Property DataAprov_apSC() As AggregateParameter 
            Get
                If _DataAprov_apSC_W Is Nothing Then
                    _DataAprov_apSC_W = TearOff.DataAprov_apSC
                End If
                Return _DataAprov_apSC_W
            End Get
        End Property

        Public ReadOnly Property CodCargo_ApSC() As AggregateParameter 
            Get
                If _CodCargo_ApSC_W Is Nothing Then
                    _CodCargo_ApSC_W = TearOff.CodCargo_ApSC
                End If
                Return _CodCargo_ApSC_W
            End Get
        End Property

        Public ReadOnly Property CodDep_ApSC() As AggregateParameter 
            Get
                If _CodDep_ApSC_W Is Nothing Then
                    _CodDep_ApSC_W = TearOff.CodDep_ApSC
                End If
                Return _CodDep_ApSC_W
            End Get
        End Property

        Public ReadOnly Property NumJusAprov_apSC() As AggregateParameter 
            Get
                If _NumJusAprov_apSC_W Is Nothing Then
                    _NumJusAprov_apSC_W = TearOff.NumJusAprov_apSC
                End If
                Return _NumJusAprov_apSC_W
            End Get
        End Property

        Public ReadOnly Property Num_apSC() As AggregateParameter 
            Get
                If _Num_apSC_W Is Nothing Then
                    _Num_apSC_W = TearOff.Num_apSC
                End If
                Return _Num_apSC_W
            End Get
        End Property

	    Private _Empresa_apSC_W As AggregateParameter = Nothing
        Private _Obra_apSC_W As AggregateParameter = Nothing
        Private _NumeroSim_apSC_W As AggregateParameter = Nothing
        Private _NumCot_apSC_W As AggregateParameter = Nothing
        Private _UsrAprov_apSC_W As AggregateParameter = Nothing
        Private _DataAprov_apSC_W As AggregateParameter = Nothing
        Private _CodCargo_ApSC_W As AggregateParameter = Nothing
        Private _CodDep_ApSC_W As AggregateParameter = Nothing
        Private _NumJusAprov_apSC_W As AggregateParameter = Nothing
        Private _Num_apSC_W As AggregateParameter = Nothing

	    ''' <summary>
	    ''' Clears the ten caches and calls the query's FlushAggregateParameters. Without the first
	    ''' step, the next read would return an object the query no longer holds.
	    ''' </summary>
	    Public Sub AggregateClauseReset()

		    _Empresa_apSC_W = Nothing
            _Obra_apSC_W = Nothing
            _NumeroSim_apSC_W = Nothing
            _NumCot_apSC_W = Nothing
            _UsrAprov_apSC_W = Nothing
            _DataAprov_apSC_W = Nothing
            _CodCargo_ApSC_W = Nothing
            _CodDep_ApSC_W = Nothing
            _NumJusAprov_apSC_W = Nothing
            _Num_apSC_W = Nothing
                Me._entity.Query.FlushAggregateParameters()
	    
	    End Sub
    
        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' Lazily creates the single AggregateClause for this entity.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing THen
                _aggregateClause = new AggregateClause(Me)
            End If
	        Return _aggregateClause
	    End Get
    End Property

    Private _aggregateClause as AggregateClause = Nothing

#End Region	

	''' <summary>
	''' Builds a parameterized INSERT for nine columns and appends a SELECT that writes
	''' SCOPE_IDENTITY() into the Num_apSC parameter, so the new key comes back as an output value.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
	
	
		Dim cmd As Command = New Command()
		Dim sql As StringBuilder = New StringBuilder()
		Dim sqlValues As StringBuilder = New StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText

		' Appends all ten parameters with Num_apSC last. The placeholder order in the statement
		' depends on that position.
		CreateParameters(cmd)
	
		Dim param As UAUADODB.Parameter
		' Builds the column list and the placeholder list together, one entry per parameter except
		' Num_apSC. With the current ten parameters this gives nine columns and
		' "?,?,?,?,?,?,?,?,?,".
		For Each param In cmd.Parameters

            If param.Name <> Parameters.Num_apSC.Name THen
		        sql.Append("[")
               
                ' Column names come from the parameter names with "@" removed, so "@Obra_apSC"
                ' becomes "[Obra_apSC],". Each parameter name must therefore equal its column name
                ' with an "@" prefix.
                sql.Append(param.Name.Replace("@",""))
                sql.Append("],")
                sqlValues.Append("?,")
            End If
                

		Next

        Dim prmIdentity As UAUADODB.Parameter = new UAUADODB.ParameterClass()
        ' Switches the identity parameter to output, so it receives the value selected from
        ' SCOPE_IDENTITY() instead of sending one.
        cmd.Parameters(Parameters.Num_apSC.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

		' ToString(0, Length - 1) trims the trailing comma from both lists, which works only
		' because at least one column was appended. The result reads "INSERT INTO
		' [AprovacaoSimulacaoConf] ([Empresa_apSC],...,[NumJusAprov_apSC]) VALUES (?,...,?) SELECT
		' ? = SCOPE_IDENTITY()". ADO binds "?" by position, so the tenth placeholder lines up with
		' Num_apSC, the tenth parameter.
		cmd.CommandText = string.Format("INSERT INTO [{0}] ({1}) " & _
				 "VALUES ({2}) " & _
                 " SELECT {3} = SCOPE_IDENTITY() " & _
				 " ", _
				New Object(){QuerySource, sql.ToString(0, sql.Length - 1), sqlValues.ToString(0, sqlValues.Length - 1), "?"
				 })

        Return cmd
	End Function

	''' <summary>
	''' Appends all ten parameters and takes the statement text from the base class's GetSQLUpdate,
	''' given that full parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
	
		Dim cmd As Command = New Command()

		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)
	
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)

        Return cmd
	End Function

	''' <summary>
	''' Only Num_apSC is appended, so the delete is driven by the key alone. The text from
	''' UAUADODBUtil.CriaDeclaracaoParametros comes first, and the DELETE with the primary-key
	''' condition is concatenated after it.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
	
		Dim sql As StringBuilder = New StringBuilder()
		Dim cmd As Command = New Command()

		cmd.CommandType = CommandTypeEnum.adCmdText


	    cmd.Parameters.Append(Parameters.Num_apSC)

		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText &= "DELETE FROM [" + QuerySource + "] WHERE " + GetWherePrimaryKey()


        Return cmd
	End Function

	''' <summary>
	''' Fixes the parameter order used by the insert and update commands. GetInsertCommand relies on
	''' Num_apSC being the last of the ten.
	''' </summary>
	Private Sub CreateParameters(cmd As Command)
	

		        cmd.Parameters.Append(Parameters.Empresa_apSC)
		        cmd.Parameters.Append(Parameters.Obra_apSC)
		        cmd.Parameters.Append(Parameters.NumeroSim_apSC)
		        cmd.Parameters.Append(Parameters.NumCot_apSC)
		        cmd.Parameters.Append(Parameters.UsrAprov_apSC)
		        cmd.Parameters.Append(Parameters.DataAprov_apSC)
		        cmd.Parameters.Append(Parameters.CodCargo_ApSC)
		        cmd.Parameters.Append(Parameters.CodDep_ApSC)
		        cmd.Parameters.Append(Parameters.NumJusAprov_apSC)
	         ' Must stay last. Moving it would bind the SCOPE_IDENTITY placeholder to a different
	         ' column's parameter.
	         cmd.Parameters.Append(Parameters.Num_apSC)

    End Sub


	' NUNCA EXECUTE UMA CONSULTA sem Sort 
    Public Function LoadAll() As Boolean
	' No parameters are needed. The statement has no WHERE and no ORDER BY, so every row of the
	' table is loaded in whatever order the server returns.
	Dim params As ListDictionary = Nothing
		
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, params, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Loads the row or rows matching the given Num_apSC. The value is added to the dictionary
	''' under the Parameters.Num_apSC object, and the declaration text built from that dictionary is
	''' placed before the SELECT.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(Num_apSC As Integer) As Boolean

		Dim parms As ListDictionary = New ListDictionary() 
		Dim someSql As String = ""

		parms.Add(Parameters.Num_apSC,Num_apSC)


        Dim cmd as String = UAUADODBUtil.CriaDeclaracaoParametros(parms)

		' At this point someSql is still empty, so the statement ends in "WHERE ". The key
		' condition is assigned on the next line and appended in the final concatenation passed to
		' LoadFromSql, so these three steps must keep this order.
		cmd += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + someSql

        someSql = GetWherePrimaryKey()

		Return MyBase.LoadFromSql(cmd + someSql, parms, CommandTypeEnum.adCmdText)

        End Function


	''' <summary>
	''' Num_apSC is the single key column. It must match ColumnNames.Num_apSC and the name of
	''' Parameters.Num_apSC without its "@".
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return new String(){ _
				 "Num_apSC"}
End Function
	''' <summary>
	''' The same column is the identity. GetInsertCommand leaves it out of the column list and reads
	''' it back as output.
	''' </summary>
	Protected Overrides Function GetIdentityField() As String
		Return  "Num_apSC"
End Function

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. With
    ''' RowCount = 5: Index 2 makes two MoveNext calls and lands on the third row. Index 0 or -3
    ''' stays on the first row. Index 5 or more makes four calls, one per row after the first,
    ''' which steps to the last row. With no rows, every Index only rewinds.
    ''' </summary>
    Public Sub Item(Index As Integer)
        If Index >= RowCount Then
            Rewind()
            For i As Integer = 0 To RowCount - 2
                MoveNext()
            Next
        Else
            If Index <= 0 Then
                Rewind()
            Else
                Rewind()
                For i As Integer = 0 To Index-1
                    MoveNext()
                Next
            End If
        End If
    End Sub


#Region "Parameters"
    ''' <summary>
    ''' Each shared getter calls UAUADODBUtil.CriaADODBAParameter with an "@"-prefixed name, a
    ''' SqlDbType and a size. Insert and AddJoinCondition strip the "@" to recover the column name,
    ''' so names here must track ColumnNames.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property Empresa_apSC As UAUADODB.Parameter
            Get
			        ' A size of 0 is passed for the fixed-size types (SmallInt, Int, DateTime).
			        ' Only the VarChar parameters carry a length.
			        Return UAUADODBUtil.CriaADODBAParameter("@Empresa_apSC", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_apSC As UAUADODB.Parameter
            Get
			        ' VarChar with length 5. UsrAprov_apSC uses 8, and CodCargo_ApSC and
			        ' CodDep_ApSC also use 5.
			        Return UAUADODBUtil.CriaADODBAParameter("@Obra_apSC", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property NumeroSim_apSC As UAUADODB.Parameter
            Get
			        Return UAUADODBUtil.CriaADODBAParameter("@NumeroSim_apSC", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumCot_apSC As UAUADODB.Parameter
            Get
			        Return UAUADODBUtil.CriaADODBAParameter("@NumCot_apSC", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAprov_apSC As UAUADODB.Parameter
            Get
			        Return UAUADODBUtil.CriaADODBAParameter("@UsrAprov_apSC", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataAprov_apSC As UAUADODB.Parameter
            Get
			        Return UAUADODBUtil.CriaADODBAParameter("@DataAprov_apSC", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodCargo_ApSC As UAUADODB.Parameter
            Get
			        Return UAUADODBUtil.CriaADODBAParameter("@CodCargo_ApSC", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property CodDep_ApSC As UAUADODB.Parameter
            Get
			        Return UAUADODBUtil.CriaADODBAParameter("@CodDep_ApSC", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property NumJusAprov_apSC As UAUADODB.Parameter
            Get
			        Return UAUADODBUtil.CriaADODBAParameter("@NumJusAprov_apSC", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Num_apSC As UAUADODB.Parameter
            Get
			        ' The key parameter. It serves as input for the delete and key-based loads,
			        ' and is switched to output by GetInsertCommand.
			        Return UAUADODBUtil.CriaADODBAParameter("@Num_apSC", System.Data.SqlDbType.Int, 0)        
            End Get
        End Property

    End Class

#End Region	

#Region "ColumnNames"
    ''' <summary>
    ''' Exposes the column names to COM callers as instance properties. ColumnNames further down
    ''' holds the same strings as constants for .NET code, so the two must be changed together.
    ''' </summary>
    <ComClass()>
    Public Class AprovacaoSimulacaoConfColumnNames

        Public Sub New()
            MyBase.New()
        End Sub

        Public ReadOnly Property Empresa_apSC As String
            Get
                Return "Empresa_apSC"
            End Get
        End Property

        Public ReadOnly Property Obra_apSC As String
            Get
                Return "Obra_apSC"
            End Get
        End Property

        Public ReadOnly Property NumeroSim_apSC As String
            Get
                Return "NumeroSim_apSC"
            End Get
        End Property

        Public ReadOnly Property NumCot_apSC As String
            Get
                Return "NumCot_apSC"
            End Get
        End Property

        Public ReadOnly Property UsrAprov_apSC As String
            Get
                Return "UsrAprov_apSC"
            End Get
        End Property

        Public ReadOnly Property DataAprov_apSC As String
            Get
                Return "DataAprov_apSC"
            End Get
        End Property

        Public ReadOnly Property CodCargo_ApSC As String
            Get
                Return "CodCargo_ApSC"
            End Get
        End Property

        Public ReadOnly Property CodDep_ApSC As String
            Get
                Return "CodDep_ApSC"
            End Get
        End Property

        Public ReadOnly Property NumJusAprov_apSC As String
            Get
                Return "NumJusAprov_apSC"
            End Get
        End Property

        Public ReadOnly Property Num_apSC As String
            Get
                Return "Num_apSC"
            End Get
        End Property

	End Class

    ''' <summary>
    ''' A Static local inside an instance method keeps one value per entity instance. The first call
    ''' creates the names object, and later calls on the same entity return it.
    ''' </summary>
    Public Function ColumnNamesCOM() As AprovacaoSimulacaoConfColumnNames
        Static columnNamesInstance As AprovacaoSimulacaoConfColumnNames
        If columnNamesInstance Is Nothing Then
            columnNamesInstance = New AprovacaoSimulacaoConfColumnNames()
        End If
        Return columnNamesInstance
    End Function
#End Region	

#Region "Columns Struct"
    ''' <summary>
    ''' Constants used as column keys throughout the clauses, the typed properties and the null
    ''' checks. Each value must equal the database column name.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames
	Public Const Empresa_apSC As String = "Empresa_apSC"
			Public Const Obra_apSC As String = "Obra_apSC"
			Public Const NumeroSim_apSC As String = "NumeroSim_apSC"
			Public Const NumCot_apSC As String = "NumCot_apSC"
			Public Const UsrAprov_apSC As String = "UsrAprov_apSC"
			Public Const DataAprov_apSC As String = "DataAprov_apSC"
			Public Const CodCargo_ApSC As String = "CodCargo_ApSC"
			Public Const CodDep_ApSC As String = "CodDep_ApSC"
			Public Const NumJusAprov_apSC As String = "NumJusAprov_apSC"
			Public Const Num_apSC As String = "Num_apSC"

    End Class
#End Region	

#Region "Properties" 
        ''' <summary>
        ''' The typed accessors read and write the current row. The base GetShort, GetString,
        ''' GetInteger and GetDateTime convert the field, and the matching Set methods store the new
        ''' value.
        ''' </summary>
        Public Overridable Property Empresa_apSC as Short
            Get
                Return MyBase.GetShort(MyBase.GetField(fields.Empresa_apSC, ColumnNames.Empresa_apSC))
            End Get
            Set
                MyBase.SetShort(MyBase.GetField(fields.Empresa_apSC, ColumnNames.Empresa_apSC), Value)
            End Set
        End Property

        Public Overridable Property Obra_apSC as String
            Get
                Return MyBase.GetString(MyBase.GetField(fields.Obra_apSC, ColumnNames.Obra_apSC))
            End Get
            Set
                MyBase.SetString(MyBase.GetField(fields.Obra_apSC, ColumnNames.Obra_apSC), Value)
            End Set
        End Property

        Public Overridable Property NumeroSim_apSC as Short
            Get
                Return MyBase.GetShort(MyBase.GetField(fields.NumeroSim_apSC, ColumnNames.NumeroSim_apSC))
            End Get
            Set
                MyBase.SetShort(MyBase.GetField(fields.NumeroSim_apSC, ColumnNames.NumeroSim_apSC), Value)
            End Set
        End Property

        Public Overridable Property NumCot_apSC as Integer
            Get
                Return MyBase.GetInteger(MyBase.GetField(fields.NumCot_apSC, ColumnNames.NumCot_apSC))
            End Get
            Set
                MyBase.SetInteger(MyBase.GetField(fields.NumCot_apSC, ColumnNames.NumCot_apSC), Value)
            End Set
        End Property

        Public Overridable Property UsrAprov_apSC as String
            Get
                Return MyBase.GetString(MyBase.GetField(fields.UsrAprov_apSC, ColumnNames.UsrAprov_apSC))
            End Get
            Set
                MyBase.SetString(MyBase.GetField(fields.UsrAprov_apSC, ColumnNames.UsrAprov_apSC), Value)
            End Set
        End Property

        Public Overridable Property DataAprov_apSC as Date
            Get
                Return MyBase.GetDateTime(MyBase.GetField(fields.DataAprov_apSC, ColumnNames.DataAprov_apSC))
            End Get
            Set
                MyBase.SetDateTime(MyBase.GetField(fields.DataAprov_apSC, ColumnNames.DataAprov_apSC), Value)
            End Set
        End Property

        Public Overridable Property CodCargo_ApSC as String
            Get
                Return MyBase.GetString(MyBase.GetField(fields.CodCargo_ApSC, ColumnNames.CodCargo_ApSC))
            End Get
            Set
                MyBase.SetString(MyBase.GetField(fields.CodCargo_ApSC, ColumnNames.CodCargo_ApSC), Value)
            End Set
        End Property

        Public Overridable Property CodDep_ApSC as String
            Get
                Return MyBase.GetString(MyBase.GetField(fields.CodDep_ApSC, ColumnNames.CodDep_ApSC))
            End Get
            Set
                MyBase.SetString(MyBase.GetField(fields.CodDep_ApSC, ColumnNames.CodDep_ApSC), Value)
            End Set
        End Property

        Public Overridable Property NumJusAprov_apSC as Integer
            Get
                Return MyBase.GetInteger(MyBase.GetField(fields.NumJusAprov_apSC, ColumnNames.NumJusAprov_apSC))
            End Get
            Set
                MyBase.SetInteger(MyBase.GetField(fields.NumJusAprov_apSC, ColumnNames.NumJusAprov_apSC), Value)
            End Set
        End Property

        Public Overridable Property Num_apSC as Integer
            Get
                Return MyBase.GetInteger(MyBase.GetField(fields.Num_apSC, ColumnNames.Num_apSC))
            End Get
            Set
                MyBase.SetInteger(MyBase.GetField(fields.Num_apSC, ColumnNames.Num_apSC), Value)
            End Set
        End Property



    ''' <summary>
    ''' The s_ properties give a string view of each column in which NULL and String.Empty stand for
    ''' each other. Reading a NULL column returns "" instead of calling the typed getter, and
    ''' assigning "" marks the column NULL.
    ''' </summary>
    Public Overridable Property s_Empresa_apSC as String
        Get
            If MyBase.IsColumnNull(ColumnNames.Empresa_apSC) THen
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_apSC, ColumnNames.Empresa_apSC))
            End If
        End Get
        Set
            ' VB's = operator treats Nothing as an empty string, so assigning Nothing also sets
            ' the column to NULL. For example, s_Empresa_apSC = "" stores NULL, and reading it
            ' back returns "".
            If String.Empty = value THen
                MyBase.SetColumnNull(ColumnNames.Empresa_apSC)
            Else
                ' The text is converted by SetShortAsString and then stored through the typed
                ' property, so the same field path is used as for a direct Short assignment.
                Me.Empresa_apSC = MyBase.SetShortAsString(value) 
            End If
        End Set
    End Property

    Public Overridable Property s_Obra_apSC as String
        Get
            If MyBase.IsColumnNull(ColumnNames.Obra_apSC) THen
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_apSC, ColumnNames.Obra_apSC))
            End If
        End Get
        Set
            ' For string columns this means an empty string cannot be stored through the s_ form;
            ' it always becomes NULL.
            If String.Empty = value THen
                MyBase.SetColumnNull(ColumnNames.Obra_apSC)
            Else
                Me.Obra_apSC = MyBase.SetStringAsString(value) 
            End If
        End Set
    End Property

    Public Overridable Property s_NumeroSim_apSC as String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumeroSim_apSC) THen
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.NumeroSim_apSC, ColumnNames.NumeroSim_apSC))
            End If
        End Get
        Set
            If String.Empty = value THen
                MyBase.SetColumnNull(ColumnNames.NumeroSim_apSC)
            Else
                Me.NumeroSim_apSC = MyBase.SetShortAsString(value) 
            End If
        End Set
    End Property

    Public Overridable Property s_NumCot_apSC as String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumCot_apSC) THen
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCot_apSC, ColumnNames.NumCot_apSC))
            End If
        End Get
        Set
            If String.Empty = value THen
                MyBase.SetColumnNull(ColumnNames.NumCot_apSC)
            Else
                Me.NumCot_apSC = MyBase.SetIntegerAsString(value) 
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAprov_apSC as String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrAprov_apSC) THen
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAprov_apSC, ColumnNames.UsrAprov_apSC))
            End If
        End Get
        Set
            If String.Empty = value THen
                MyBase.SetColumnNull(ColumnNames.UsrAprov_apSC)
            Else
                Me.UsrAprov_apSC = MyBase.SetStringAsString(value) 
            End If
        End Set
    End Property

    Public Overridable Property s_DataAprov_apSC as String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataAprov_apSC) THen
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAprov_apSC, ColumnNames.DataAprov_apSC))
            End If
        End Get
        Set
            If String.Empty = value THen
                MyBase.SetColumnNull(ColumnNames.DataAprov_apSC)
            Else
                Me.DataAprov_apSC = MyBase.SetDateTimeAsString(value) 
            End If
        End Set
    End Property

    Public Overridable Property s_CodCargo_ApSC as String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodCargo_ApSC) THen
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodCargo_ApSC, ColumnNames.CodCargo_ApSC))
            End If
        End Get
        Set
            If String.Empty = value THen
                MyBase.SetColumnNull(ColumnNames.CodCargo_ApSC)
            Else
                Me.CodCargo_ApSC = MyBase.SetStringAsString(value) 
            End If
        End Set
    End Property

    Public Overridable Property s_CodDep_ApSC as String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodDep_ApSC) THen
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodDep_ApSC, ColumnNames.CodDep_ApSC))
            End If
        End Get
        Set
            If String.Empty = value THen
                MyBase.SetColumnNull(ColumnNames.CodDep_ApSC)
            Else
                Me.CodDep_ApSC = MyBase.SetStringAsString(value) 
            End If
        End Set
    End Property

    Public Overridable Property s_NumJusAprov_apSC as String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumJusAprov_apSC) THen
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumJusAprov_apSC, ColumnNames.NumJusAprov_apSC))
            End If
        End Get
        Set
            If String.Empty = value THen
                MyBase.SetColumnNull(ColumnNames.NumJusAprov_apSC)
            Else
                Me.NumJusAprov_apSC = MyBase.SetIntegerAsString(value) 
            End If
        End Set
    End Property

    Public Overridable Property s_Num_apSC as String
        Get
            If MyBase.IsColumnNull(ColumnNames.Num_apSC) THen
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_apSC, ColumnNames.Num_apSC))
            End If
        End Get
        Set
            If String.Empty = value THen
                MyBase.SetColumnNull(ColumnNames.Num_apSC)
            Else
                Me.Num_apSC = MyBase.SetIntegerAsString(value) 
            End If
        End Set
    End Property

#End Region	

#Region "Anonymous Querying / Joins"

    ''' <summary>
    ''' Created on first access and handed to the query once through SetJoins. Later reads return
    ''' the same JoinsProxy that the query holds.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
    	Get
    	    If _joins Is Nothing Then
    	        _joins = new JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If
    	    Return _joins
    	End Get
    End Property

    Private _joins as JoinsProxy = Nothing

#End Region	

#Region "Where Clause"
    ''' <summary>
    ''' Wraps one JoinParameter taken from JoinsProxy. Its column properties add equality conditions
    ''' that join this table's columns to the aliased table.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause
        Public Sub New(JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created once per JoinClause and given the same JoinParameter, so both the TearOff
        ''' properties and the cached properties write to one JoinConditions collection.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing THen
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, each property first looks for an existing
        ''' condition under the column name and reuses it. Repeated reads therefore never add a
        ''' second condition for the same column.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(clause As JoinParameter)
                Me._clause = clause
            End Sub
        
		    Public ReadOnly Property Empresa_apSC() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Not _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_apSC) Then
                        ' New conditions use the Equal operand, and the table name
                        ' "AprovacaoSimulacaoConf" is passed as the last argument. That literal
                        ' matches the QuerySource set in the constructor.
                        where = New JoinCondition(ColumnNames.Empresa_apSC, Parameters.Empresa_apSC, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoSimulacaoConf")
                        _clause.AddJoinCondition(where)
                    Else
                        where = _clause.JoinConditions(ColumnNames.Empresa_apSC)
                    End If

		            Return where
		        End Get
	        End Property

		    Public ReadOnly Property Obra_apSC() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Not _clause.JoinConditions.ContainsKey(ColumnNames.Obra_apSC) Then
                        where = New JoinCondition(ColumnNames.Obra_apSC, Parameters.Obra_apSC, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoSimulacaoConf")
                        _clause.AddJoinCondition(where)
                    Else
                        where = _clause.JoinConditions(ColumnNames.Obra_apSC)
                    End If

		            Return where
		        End Get
	        End Property

		    Public ReadOnly Property NumeroSim_apSC() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Not _clause.JoinConditions.ContainsKey(ColumnNames.NumeroSim_apSC) Then
                        where = New JoinCondition(ColumnNames.NumeroSim_apSC, Parameters.NumeroSim_apSC, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoSimulacaoConf")
                        _clause.AddJoinCondition(where)
                    Else
                        where = _clause.JoinConditions(ColumnNames.NumeroSim_apSC)
                    End If

		            Return where
		        End Get
	        End Property

		    Public ReadOnly Property NumCot_apSC() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Not _clause.JoinConditions.ContainsKey(ColumnNames.NumCot_apSC) Then
                        where = New JoinCondition(ColumnNames.NumCot_apSC, Parameters.NumCot_apSC, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoSimulacaoConf")
                        _clause.AddJoinCondition(where)
                    Else
                        where = _clause.JoinConditions(ColumnNames.NumCot_apSC)
                    End If

		            Return where
		        End Get
	        End Property

		    Public ReadOnly Property UsrAprov_apSC() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Not _clause.JoinConditions.ContainsKey(ColumnNames.UsrAprov_apSC) Then
                        where = New JoinCondition(ColumnNames.UsrAprov_apSC, Parameters.UsrAprov_apSC, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoSimulacaoConf")
                        _clause.AddJoinCondition(where)
                    Else
                        where = _clause.JoinConditions(ColumnNames.UsrAprov_apSC)
                    End If

		            Return where
		        End Get
	        End Property

		    Public ReadOnly Property DataAprov_apSC() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Not _clause.JoinConditions.ContainsKey(ColumnNames.DataAprov_apSC) Then
                        where = New JoinCondition(ColumnNames.DataAprov_apSC, Parameters.DataAprov_apSC, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoSimulacaoConf")
                        _clause.AddJoinCondition(where)
                    Else
                        where = _clause.JoinConditions(ColumnNames.DataAprov_apSC)
                    End If

		            Return where
		        End Get
	        End Property

		    Public ReadOnly Property CodCargo_ApSC() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Not _clause.JoinConditions.ContainsKey(ColumnNames.CodCargo_ApSC) Then
                        where = New JoinCondition(ColumnNames.CodCargo_ApSC, Parameters.CodCargo_ApSC, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoSimulacaoConf")
                        _clause.AddJoinCondition(where)
                    Else
                        where = _clause.JoinConditions(ColumnNames.CodCargo_ApSC)
                    End If

		            Return where
		        End Get
	        End Property

		    Public ReadOnly Property CodDep_ApSC() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Not _clause.JoinConditions.ContainsKey(ColumnNames.CodDep_ApSC) Then
                        where = New JoinCondition(ColumnNames.CodDep_ApSC, Parameters.CodDep_ApSC, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoSimulacaoConf")
                        _clause.AddJoinCondition(where)
                    Else
                        where = _clause.JoinConditions(ColumnNames.CodDep_ApSC)
                    End If

		            Return where
		        End Get
	        End Property

		    Public ReadOnly Property NumJusAprov_apSC() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Not _clause.JoinConditions.ContainsKey(ColumnNames.NumJusAprov_apSC) Then
                        where = New JoinCondition(ColumnNames.NumJusAprov_apSC, Parameters.NumJusAprov_apSC, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoSimulacaoConf")
                        _clause.AddJoinCondition(where)
                    Else
                        where = _clause.JoinConditions(ColumnNames.NumJusAprov_apSC)
                    End If

		            Return where
		        End Get
	        End Property

		    Public ReadOnly Property Num_apSC() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Not _clause.JoinConditions.ContainsKey(ColumnNames.Num_apSC) Then
                        where = New JoinCondition(ColumnNames.Num_apSC, Parameters.Num_apSC, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoSimulacaoConf")
                        _clause.AddJoinCondition(where)
                    Else
                        where = _clause.JoinConditions(ColumnNames.Num_apSC)
                    End If

		            Return where
		        End Get
	        End Property


            Private _clause as JoinParameter
        End Class

    Public Sub AddResultColumn(ColumnName as String)
        ' Adiciona uma nova coluna nas colunas de Retorno do SELECT
        _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
    End Sub

    Public Sub ClearResultColumn()
        ' Limpa o list de colunnas de retorno do SELECT    
        _joinparameter.ClearResultColumnFromJoinedTable()
    End Sub

    ''' <summary>
    ''' Clears the collection and the ten caches together. Otherwise a cached property would keep
    ''' returning a condition that is no longer in JoinConditions.
    ''' </summary>
    Protected Sub ClearJoinConditions()
        _joinparameter.JoinConditions.Clear
        _Empresa_apSC_J = Nothing
        _Obra_apSC_J = Nothing
        _NumeroSim_apSC_J = Nothing
        _NumCot_apSC_J = Nothing
        _UsrAprov_apSC_J = Nothing
        _DataAprov_apSC_J = Nothing
        _CodCargo_ApSC_J = Nothing
        _CodDep_ApSC_J = Nothing
        _NumJusAprov_apSC_J = Nothing
        _Num_apSC_J = Nothing
    End Sub

    ''' <summary>
    ''' Adds or reuses a join condition keyed by column. With no FromJoinClause the key is the bare
    ''' column name. With one, the key is bracketed and qualified by that clause's alias.
    ''' </summary>
    Public Function AddJoinCondition(FromJoinClause as JoinClause, ColumnParameter as UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
        Dim strColumnName as string

        If FromJoinClause Is Nothing THen
            strColumnName = ColumnParameter.Name.Replace("@","")
        Else
            ' Example: a clause aliased "S" and Parameters.Obra_apSC produce the key
            ' "[S].[Obra_apSC]".
            strColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
        End If
        
        Dim where As JoinCondition

        ' When the key already exists, the stored condition is returned as is. An Operand passed
        ' on this later call is not applied to it.
        If _joinParameter.JoinConditions.ContainsKey(strColumnName) Then
            where = _joinparameter.JoinConditions(strColumnName)
        Else
            ' The last argument is Nothing here, while the TearOff conditions pass the table name.
            where = New JoinCondition(strColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
            _joinparameter.AddJoinCondition(where)
        End If

		Return where

    End Function

    
    ''' <summary>
    ''' The first read goes through TearOff; later reads return the cached condition. Because
    ''' JoinsProxy builds a new JoinClause on each lookup, this cache lasts only as long as the
    ''' caller keeps that JoinClause.
    ''' </summary>
    Public ReadOnly Property Empresa_apSC() As JoinCondition
        Get
            If _Empresa_apSC_J Is Nothing Then
                _Empresa_apSC_J = TearOff.Empresa_apSC
            End If
            Return _Empresa_apSC_J
        End Get
    End Property

    Public ReadOnly Property Obra_apSC() As JoinCondition
        Get
            If _Obra_apSC_J Is Nothing Then
                _Obra_apSC_J = TearOff.Obra_apSC
            End If
            Return _Obra_apSC_J
        End Get
    End Property

    Public ReadOnly Property NumeroSim_apSC() As JoinCondition
        Get
            If _NumeroSim_apSC_J Is Nothing Then
                _NumeroSim_apSC_J = TearOff.NumeroSim_apSC
            End If
            Return _NumeroSim_apSC_J
        End Get
    End Property

    Public ReadOnly Property NumCot_apSC() As JoinCondition
        Get
            If _NumCot_apSC_J Is Nothing Then
                _NumCot_apSC_J = TearOff.NumCot_apSC
            End If
            Return _NumCot_apSC_J
        End Get
    End Property

    Public ReadOnly Property UsrAprov_apSC() As JoinCondition
        Get
            If _UsrAprov_apSC_J Is Nothing Then
                _UsrAprov_apSC_J = TearOff.UsrAprov_apSC
            End If
            Return _UsrAprov_apSC_J
        End Get
    End Property

    Public ReadOnly Property DataAprov_apSC() As JoinCondition
        Get
            If _DataAprov_apSC_J Is Nothing Then
                _DataAprov_apSC_J = TearOff.DataAprov_apSC
            End If
            Return _DataAprov_apSC_J
        End Get
    End Property

    Public ReadOnly Property CodCargo_ApSC() As JoinCondition
        Get
            If _CodCargo_ApSC_J Is Nothing Then
                _CodCargo_ApSC_J = TearOff.CodCargo_ApSC
            End If
            Return _CodCargo_ApSC_J
        End Get
    End Property

    Public ReadOnly Property CodDep_ApSC() As JoinCondition
        Get
            If _CodDep_ApSC_J Is Nothing Then
                _CodDep_ApSC_J = TearOff.CodDep_ApSC
            End If
            Return _CodDep_ApSC_J
        End Get
    End Property

    Public ReadOnly Property NumJusAprov_apSC() As JoinCondition
        Get
            If _NumJusAprov_apSC_J Is Nothing Then
                _NumJusAprov_apSC_J = TearOff.NumJusAprov_apSC
            End If
            Return _NumJusAprov_apSC_J
        End Get
    End Property

    Public ReadOnly Property Num_apSC() As JoinCondition
        Get
            If _Num_apSC_J Is Nothing Then
                _Num_apSC_J = TearOff.Num_apSC
            End If
            Return _Num_apSC_J
        End Get
    End Property


	    Private _Empresa_apSC_J as JoinCondition = Nothing
        Private _Obra_apSC_J as JoinCondition = Nothing
        Private _NumeroSim_apSC_J as JoinCondition = Nothing
        Private _NumCot_apSC_J as JoinCondition = Nothing
        Private _UsrAprov_apSC_J as JoinCondition = Nothing
        Private _DataAprov_apSC_J as JoinCondition = Nothing
        Private _CodCargo_ApSC_J as JoinCondition = Nothing
        Private _CodDep_ApSC_J as JoinCondition = Nothing
        Private _NumJusAprov_apSC_J as JoinCondition = Nothing
        Private _Num_apSC_J as JoinCondition = Nothing

        ''' <summary>
        ''' The JoinParameter shared with the TearOff. AddJoinCondition also reads it from another
        ''' JoinClause to get that clause's alias.
        ''' </summary>
        Private _joinparameter as JoinParameter
    End Class

    ''' <summary>
    ''' Index by alias. A known alias returns a fresh JoinClause over the stored JoinParameter, and
    ''' an unknown alias returns Nothing, so callers must check before reading join properties.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Default Public Overloads ReadOnly Property Item(JoinedAlias as String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class
#End Region

#Region "Private Fields"
    ''' <summary>
    ''' One Field slot per column, passed to GetField by each typed property.
    ''' </summary>
    Private Class MyFields

	    Public Property Empresa_apSC as UAUADODB.Field
        Public Property Obra_apSC as UAUADODB.Field
        Public Property NumeroSim_apSC as UAUADODB.Field
        Public Property NumCot_apSC as UAUADODB.Field
        Public Property UsrAprov_apSC as UAUADODB.Field
        Public Property DataAprov_apSC as UAUADODB.Field
        Public Property CodCargo_ApSC as UAUADODB.Field
        Public Property CodDep_ApSC as UAUADODB.Field
        Public Property NumJusAprov_apSC as UAUADODB.Field
        Public Property Num_apSC as UAUADODB.Field

    End Class

    Public Sub New()

        ' Sets the table name used by the insert, delete and load statements and by the where
        ' parameters registered on the Query.
        Me.QuerySource = "AprovacaoSimulacaoConf"
	    
    End sub
#End Region

#Region "Crud Functions"

    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub

    ''' <summary>
    ''' Runs the not-null checks. The bare Throw rethrows the original exception with its stack
    ''' trace unchanged.
    ''' </summary>
    Private Sub ValidaDados(objAprovacaoSimulacaoConfInfo as AprovacaoSimulacaoConfInfo)
        Try
            ValidaDadosNotNull(objAprovacaoSimulacaoConfInfo)
        Catch exp As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(Num_apSC As Integer)
    End Sub

    ''' <summary>
    ''' Collects the names of required values that are missing, then throws once with all of them.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objAprovacaoSimulacaoConfInfo as AprovacaoSimulacaoConfInfo)
        Dim ret_string As String = ""
        Try
            ' Obra_apSC and UsrAprov_apSC are checked for Nothing. The numeric columns are not
            ' checked here, and the three nullable columns are handled when values are copied in
            ' AddNew.
            If objAprovacaoSimulacaoConfInfo.Obra_apSC Is Nothing Then
                ret_string += "Obra_apSC,"
            End If
            If objAprovacaoSimulacaoConfInfo.UsrAprov_apSC Is Nothing Then
                ret_string += "UsrAprov_apSC,"
            End If
            ' A DataAprov_apSC equal to the value CDate gives for this midnight text is reported
            ' as missing.
            If objAprovacaoSimulacaoConfInfo.DataAprov_apSC = CDate("#12:00:00 AM#") Then
                ret_string += "DataAprov_apSC,"
            End If

            ' Example: an info with Obra_apSC = Nothing and that midnight date yields
            ' "Obra_apSC,DataAprov_apSC,", trailing comma included, in the
            ' ExceptionValoresInvalidos.
            If Not ret_string = "" Then
                Throw New ExceptionValoresInvalidos("", ret_string)
            End If
        Catch exp As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Places the info's values in a row of the loaded set: it updates the row with the same
    ''' primary key if one is loaded, and otherwise adds a new row.
    ''' </summary>
    Public Overloads Sub AddNew(objAprovacaoSimulacaoConfInfo as AprovacaoSimulacaoConfInfo)
        Try
            ValidaDados(objAprovacaoSimulacaoConfInfo)

        ' With rows loaded, FindByPrimaryKey positions the view. EOF means no match, so a new row
        ' is added; otherwise the found row is overwritten. With nothing loaded, a new row is
        ' added straight away.
        If Me.RowCount <> 0 THen
            Me.FindByPrimaryKey(DirectCast(objAprovacaoSimulacaoConfInfo, Info))
            If Me.DefaultView.EOF Then
        	    MyBase.AddNew()
            End If
        Else
            MyBase.AddNew()
        End If

		' Num_apSC is not assigned here, so an added row keeps whatever key value the base AddNew
		' gives it.
		Me.Empresa_apSC = objAprovacaoSimulacaoConfInfo.Empresa_apSC
		Me.Obra_apSC = objAprovacaoSimulacaoConfInfo.Obra_apSC
		Me.NumeroSim_apSC = objAprovacaoSimulacaoConfInfo.NumeroSim_apSC
		Me.NumCot_apSC = objAprovacaoSimulacaoConfInfo.NumCot_apSC
		Me.UsrAprov_apSC = objAprovacaoSimulacaoConfInfo.UsrAprov_apSC
		Me.DataAprov_apSC = objAprovacaoSimulacaoConfInfo.DataAprov_apSC
        ' For the three nullable columns, NULL in the info becomes NULL in the row instead of a
        ' default value. CodDep_ApSC and NumJusAprov_apSC follow the same pattern.
        If objAprovacaoSimulacaoConfInfo.IsColumnNull(objAprovacaoSimulacaoConfInfo.ColumnNames().CodCargo_ApSC) THen
        MyBase.SetColumnNull(objAprovacaoSimulacaoConfInfo.ColumnNames().CodCargo_ApSC)
        Else
            Me.CodCargo_ApSC = objAprovacaoSimulacaoConfInfo.CodCargo_ApSC
        End If

        If objAprovacaoSimulacaoConfInfo.IsColumnNull(objAprovacaoSimulacaoConfInfo.ColumnNames().CodDep_ApSC) THen
        MyBase.SetColumnNull(objAprovacaoSimulacaoConfInfo.ColumnNames().CodDep_ApSC)
        Else
            Me.CodDep_ApSC = objAprovacaoSimulacaoConfInfo.CodDep_ApSC
        End If

        If objAprovacaoSimulacaoConfInfo.IsColumnNull(objAprovacaoSimulacaoConfInfo.ColumnNames().NumJusAprov_apSC) THen
        MyBase.SetColumnNull(objAprovacaoSimulacaoConfInfo.ColumnNames().NumJusAprov_apSC)
        Else
            Me.NumJusAprov_apSC = objAprovacaoSimulacaoConfInfo.NumJusAprov_apSC
        End If

        Catch exp As Exception
            Throw
        End Try
    End Sub

	''' <summary>
	''' Checks the info, then inserts it through the base class.
	''' </summary>
	Public Function Insert(objAprovacaoSimulacaoConfInfo as AprovacaoSimulacaoConfInfo) As Integer
        Try
            ValidaDados(objAprovacaoSimulacaoConfInfo)
            MyBase.Insert(DirectCast(objAprovacaoSimulacaoConfInfo, Info))

            ' Read after MyBase.Insert returns, so the result reflects whatever key the base call
            ' leaves in the info.
            Return objAprovacaoSimulacaoConfInfo.Num_apSC
        Catch exp As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks the info before the base update. A failed check throws, and no update is attempted.
    ''' </summary>
    Public Sub Alter(objAprovacaoSimulacaoConfInfo as AprovacaoSimulacaoConfInfo)
        Try
            ValidaDados(objAprovacaoSimulacaoConfInfo)
            MyBase.Alter(DirectCast(objAprovacaoSimulacaoConfInfo, Info))
        Catch exp As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info holding only the key and delegates to Delete(info). No other field is set,
    ''' since only the key drives the delete.
    ''' </summary>
    Public Sub Delete(Num_apSC As Integer)
        Try
            ValidaDELETE(Num_apSC)
            Dim obj As AprovacaoSimulacaoConfInfo = New AprovacaoSimulacaoConfInfo()
		    obj.Num_apSC = Num_apSC
            Delete(obj)
        Catch exp As Exception
            Throw
        End Try
    End Sub

	Public Sub Delete(objAprovacaoSimulacaoConfInfo as AprovacaoSimulacaoConfInfo)
        Dim objAprovacaoSimulacaoConf As AprovacaoSimulacaoConf = New AprovacaoSimulacaoConf()
        Try
            ValidaDELETE(objAprovacaoSimulacaoConfInfo.Num_apSC)
            ' The database delete runs first. The local row is removed afterwards only if this
            ' call did not throw.
            MyBase.Delete(DirectCast(objAprovacaoSimulacaoConfInfo, Info))
            ' With no rows loaded there is nothing local to remove, so the position handling is
            ' skipped.
            If Me.RowCount <> 0 THen
                Me.ArmazenarPosicaoEFiltro()
                Dim obj As AprovacaoSimulacaoConfInfo = New AprovacaoSimulacaoConfInfo
                obj.Num_apSC = objAprovacaoSimulacaoConfInfo.Num_apSC
                ' FindByPrimaryKey moves the view to the matching row. It is surrounded by
                ' ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro so that the caller's view
                ' state is handed back once the lookup and removal are done.
                Me.FindByPrimaryKey(DirectCast(obj, Info))
                If Not Me.DefaultView.EOF Then
                    ' Removes the matching row from the view and accepts that change for the
                    ' current row only, so the local set matches the table.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If

        Catch exp As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Implicit Band Properties"
	''' <summary>
	''' Copies the current row into a new info. Fields are copied unless the view is at BOF or EOF,
	''' with no current row; then the info keeps its defaults. A nullable column that is NULL leaves
	''' the matching info property unset.
	''' </summary>
	Public Function GetInfoData() as AprovacaoSimulacaoConfInfo
    	Dim entityInfo As AprovacaoSimulacaoConfInfo = New AprovacaoSimulacaoConfInfo()

        ' Both EOF and BOF are tested because the typed getters need a current row.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF THen

		    entityInfo.Empresa_apSC = Me.Empresa_apSC
            entityInfo.Obra_apSC = Me.Obra_apSC
            entityInfo.NumeroSim_apSC = Me.NumeroSim_apSC
            entityInfo.NumCot_apSC = Me.NumCot_apSC
            entityInfo.UsrAprov_apSC = Me.UsrAprov_apSC
            entityInfo.DataAprov_apSC = Me.DataAprov_apSC
        ' CodCargo_ApSC, CodDep_ApSC and NumJusAprov_apSC are guarded by NULL checks, the same
        ' columns AddNew copies conditionally.
        If Not MyBase.IsColumnNull(ColumnNames.CodCargo_ApSC) Then
            entityInfo.CodCargo_ApSC = Me.CodCargo_ApSC
        End If

        If Not MyBase.IsColumnNull(ColumnNames.CodDep_ApSC) Then
            entityInfo.CodDep_ApSC = Me.CodDep_ApSC
        End If

        If Not MyBase.IsColumnNull(ColumnNames.NumJusAprov_apSC) Then
            entityInfo.NumJusAprov_apSC = Me.NumJusAprov_apSC
        End If

            ' The key is copied without a NULL check, as are the first six columns.
            entityInfo.Num_apSC = Me.Num_apSC
        End If

		Return entityInfo
	End Function
#End Region

End Class
