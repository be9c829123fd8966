' Maps the DeclaracoesMunicipais table onto an ADO recordset entity that loads rows, exposes each
' column as a typed property and as a string property, and builds its own INSERT, UPDATE and
' DELETE commands. Info objects come in through AddNew, Insert, Alter and Delete, which first run
' ValidaDados and then pass the work to the base entity; GetInfoData copies the current row back
' out. The nested WhereClause, AggregateClause and JoinClause types each cache one condition per
' column and register it with the entity's shared Query object the first time it is read. A query
' is therefore built by reading properties before loading. The SQL builders read QuerySource, set
' in the constructor, and the Parameters class supplies the typed ADO parameters they all use.
Imports System.Text
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Declared MustInherit, so it is used through a subclass; the recordset, row cursor, Query object
''' and persistence calls used below all come from SqlClientEntity.
''' </summary>
Public MustInherit Class _DeclaracoesMunicipais
	Inherits SqlClientEntity

	Public Sub New()
		' QuerySource supplies the table name for every SQL string built here and for each
		' where-parameter registration. The join conditions pass "DeclaracoesMunicipais" as a
		' separate literal, so a rename must change both places.
		Me.QuerySource = "DeclaracoesMunicipais"
	End Sub

#Region " STANDARD BUSINESSAPPLICATIONS METHODS "
	
	''' <summary>
	''' Adds an empty row through the base class with no defaults set; the info overload of AddNew
	''' further down calls MyBase.AddNew directly and does not go through this override.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
			
	End Sub
	
	''' <summary>
	''' Loads every row with a plain SELECT *. The parameters dictionary stays Nothing because the
	''' statement text has no markers to bind.
	''' </summary>
	Public Overloads Function LoadAll() As Boolean
		
		Dim parameters As ListDictionary = Nothing		
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
		
	End Function

	''' <summary>
	''' Builds a key-only SELECT for one Num_dm value; LoadFromSql returns the Boolean result of the
	''' load.
	''' </summary>
	Public Overridable Overloads Function LoadByPrimaryKey(ByVal Num_dm As Integer) As Boolean
		
		Dim parameters As ListDictionary
		parameters = New ListDictionary()
		parameters.Add(_DeclaracoesMunicipais.Parameters.Num_dm, Num_dm)


		Dim where as String = ""	
		' sqlHead is derived from the same ListDictionary that is later passed to LoadFromSql, so
		' the declared parameters and the bound parameters stay in step.
		Dim sqlHead As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters) 'Cria a Declaração das Paramêtros para uso com Oracle
		Dim sql As String = sqlHead + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + where		

		where = MyBase.GetWherePrimaryKey()
		' where is still empty when sql is composed, so sql ends in "WHERE " and the key predicate
		' from GetWherePrimaryKey is appended only here; moving the assignment of where above the
		' sql line would put the predicate in twice.
		Return MyBase.LoadFromSql(sql + where, parameters, CommandTypeEnum.adCmdText)
		
	End Function
	''' <summary>
	''' Creates the COM column-name object on first call and returns that same instance on every
	''' later call.
	''' </summary>
	Public Overloads Function ColumnNamesCOM() As DeclaracoesMunicipaisColumnNames
        	If _ColumnNamesCOM Is Nothing Then
       		_ColumnNamesCOM = new DeclaracoesMunicipaisColumnNames()
        	End If        	        	        	
    		Return _ColumnNamesCOM		
	End Function	
    
    Private _ColumnNamesCOM As DeclaracoesMunicipaisColumnNames

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Entry point for per-column equality filters. Each property registers at most one condition
    ''' until WhereClauseReset clears the cache.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

		''' <summary>
		''' The entity is kept so that every condition can be added to entity.Query under
		''' entity.QuerySource.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' The tear-off is created once per WhereClause; its own properties do no caching.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

#Region "TearOff's"
		''' <summary>
		''' Unlike the cached properties of WhereClause, every read here builds a fresh Equal
		''' condition and adds it to the Query, so reading the same property twice adds two
		''' conditions for that column.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Num_dm() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_dm, Parameters.Num_dm, WhereParameter.Operand.Equal)
					' The condition is registered under the entity's QuerySource, which ties it to
					' this table's columns in the generated query.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_dm() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_dm, Parameters.Empresa_dm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataGeracao_dm() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataGeracao_dm, Parameters.DataGeracao_dm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_dm() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_dm, Parameters.DataCad_dm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_dm() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_dm, Parameters.UsrCad_dm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_dm() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_dm, Parameters.Tipo_dm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back-reference used only to reach the owning clause's _entity and its Query.
			''' </summary>
			Private _clause as WhereClause
		End Class
#End Region	

		''' <summary>
		''' The first read registers the condition through TearOff and caches it. Later reads return
		''' the same object without adding another, until WhereClauseReset sets the cache back to
		''' Nothing.
		''' </summary>
		Public ReadOnly Property Num_dm() As WhereParameter 
			Get
				If _Num_dm_W Is Nothing Then
					_Num_dm_W = TearOff.Num_dm
				End If
				Return _Num_dm_W
			End Get
		End Property

		Public ReadOnly Property Empresa_dm() As WhereParameter 
			Get
				If _Empresa_dm_W Is Nothing Then
					_Empresa_dm_W = TearOff.Empresa_dm
				End If
				Return _Empresa_dm_W
			End Get
		End Property

		Public ReadOnly Property DataGeracao_dm() As WhereParameter 
			Get
				If _DataGeracao_dm_W Is Nothing Then
					_DataGeracao_dm_W = TearOff.DataGeracao_dm
				End If
				Return _DataGeracao_dm_W
			End Get
		End Property

		Public ReadOnly Property DataCad_dm() As WhereParameter 
			Get
				If _DataCad_dm_W Is Nothing Then
					_DataCad_dm_W = TearOff.DataCad_dm
				End If
				Return _DataCad_dm_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_dm() As WhereParameter 
			Get
				If _UsrCad_dm_W Is Nothing Then
					_UsrCad_dm_W = TearOff.UsrCad_dm
				End If
				Return _UsrCad_dm_W
			End Get
		End Property

		Public ReadOnly Property Tipo_dm() As WhereParameter 
			Get
				If _Tipo_dm_W Is Nothing Then
					_Tipo_dm_W = TearOff.Tipo_dm
				End If
				Return _Tipo_dm_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column; Nothing means no condition for that column has been
		''' registered since the last reset.
		''' </summary>
		Private _Num_dm_W As WhereParameter = Nothing
		Private _Empresa_dm_W As WhereParameter = Nothing
		Private _DataGeracao_dm_W As WhereParameter = Nothing
		Private _DataCad_dm_W As WhereParameter = Nothing
		Private _UsrCad_dm_W As WhereParameter = Nothing
		Private _Tipo_dm_W As WhereParameter = Nothing
	
    ''' <summary>
    ''' Both halves are needed. Clearing only the caches would leave the old conditions in Query.
    ''' Flushing only Query would leave cached objects that are no longer registered, and later
    ''' reads would return them without adding them back.
    ''' </summary>
    Public Sub WhereClauseReset()

		_Num_dm_W = Nothing
		_Empresa_dm_W = Nothing
		_DataGeracao_dm_W = Nothing
		_DataCad_dm_W = Nothing
		_UsrCad_dm_W = Nothing
		_Tipo_dm_W = Nothing
			Me._entity.Query.FlushWhereParameters()
	
    End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class	

    ''' <summary>
    ''' One WhereClause per entity, created on first access, so its caches persist across calls
    ''' until WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
    
            Return _whereClause
        End Get
    End Property

	Private _whereClause as WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregate columns: each property registers one AggregateParameter
    ''' with the Query and caches it per column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

#Region "AggregateParameter TearOff's"


		''' <summary>
		''' Each read creates a new AggregateParameter and adds it to the Query. Unlike the where
		''' tear-off, no QuerySource is passed with the registration.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Num_dm() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_dm, Parameters.Num_dm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_dm() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_dm, Parameters.Empresa_dm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataGeracao_dm() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataGeracao_dm, Parameters.DataGeracao_dm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_dm() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_dm, Parameters.DataCad_dm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_dm() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_dm, Parameters.UsrCad_dm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_dm() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_dm, Parameters.Tipo_dm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
#End Region	

		''' <summary>
		''' The first read goes through TearOff and caches the result. Later reads reuse that
		''' object, so the aggregate for a column is added only once until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Num_dm() As AggregateParameter 
			Get
				If _Num_dm_W Is Nothing Then
					_Num_dm_W = TearOff.Num_dm
				End If
				Return _Num_dm_W
			End Get
		End Property

		Public ReadOnly Property Empresa_dm() As AggregateParameter 
			Get
				If _Empresa_dm_W Is Nothing Then
					_Empresa_dm_W = TearOff.Empresa_dm
				End If
				Return _Empresa_dm_W
			End Get
		End Property

		Public ReadOnly Property DataGeracao_dm() As AggregateParameter 
			Get
				If _DataGeracao_dm_W Is Nothing Then
					_DataGeracao_dm_W = TearOff.DataGeracao_dm
				End If
				Return _DataGeracao_dm_W
			End Get
		End Property

		Public ReadOnly Property DataCad_dm() As AggregateParameter 
			Get
				If _DataCad_dm_W Is Nothing Then
					_DataCad_dm_W = TearOff.DataCad_dm
				End If
				Return _DataCad_dm_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_dm() As AggregateParameter 
			Get
				If _UsrCad_dm_W Is Nothing Then
					_UsrCad_dm_W = TearOff.UsrCad_dm
				End If
				Return _UsrCad_dm_W
			End Get
		End Property

		Public ReadOnly Property Tipo_dm() As AggregateParameter 
			Get
				If _Tipo_dm_W Is Nothing Then
					_Tipo_dm_W = TearOff.Tipo_dm
				End If
				Return _Tipo_dm_W
			End Get
		End Property

		Private _Num_dm_W As AggregateParameter = Nothing
		Private _Empresa_dm_W As AggregateParameter = Nothing
		Private _DataGeracao_dm_W As AggregateParameter = Nothing
		Private _DataCad_dm_W As AggregateParameter = Nothing
		Private _UsrCad_dm_W As AggregateParameter = Nothing
		Private _Tipo_dm_W As AggregateParameter = Nothing

    ''' <summary>
    ''' Clears the caches and flushes the Query's aggregate list together, for the same reason as
    ''' WhereClauseReset: otherwise stale cached objects would no longer be registered, or old
    ''' aggregates would remain in the query.
    ''' </summary>
    Public Sub AggregateClauseReset()

		_Num_dm_W = Nothing
		_Empresa_dm_W = Nothing
		_DataGeracao_dm_W = Nothing
		_DataCad_dm_W = Nothing
		_UsrCad_dm_W = Nothing
		_Tipo_dm_W = Nothing
        Me._entity.Query.FlushAggregateParameters()

    End Sub
	
	Private _entity As BusinessEntity
	Private _tearOff As TearOffAggregateParameter
    End Class	

    ''' <summary>
    ''' Created lazily once per entity; all aggregate registrations go through this single instance.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
    
            Return _aggregateClause
        End Get
    End Property

	Private _aggregateClause as AggregateClause = Nothing
#End Region	

	''' <summary>
	''' Builds a parameterised INSERT that names every column except Num_dm, then selects
	''' SCOPE_IDENTITY() into the Num_dm parameter, which is switched to output so the new key comes
	''' back in the same command.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command
		cmd = New UAUADODB.Command
		Dim sqlHead As New StringBuilder
		Dim sqlFoot As New StringBuilder
		Dim paramIdentity As UAUADODB.Parameter		
		cmd.CommandType = CommandTypeEnum.adCmdText 
		
		' CreateParameters appends Num_dm last. The five value markers therefore bind to the first
		' five parameters and the final "?" of the SELECT binds to Num_dm, since ADO matches "?"
		' markers to parameters by position.
		Me.CreateParameters(cmd)
		' Example: the loop yields
		' "[Empresa_dm],[DataGeracao_dm],[DataCad_dm],[UsrCad_dm],[Tipo_dm]," and "?,?,?,?,?,";
		' the ToString(0, Length - 1) calls in the format arguments drop the trailing commas.
		For Each param As UAUADODB.Parameter In cmd.Parameters
			' Num_dm is skipped because it is the identity column returned by GetIdentityField, so
			' its value comes from the database, not from the INSERT list.
			If param.Name <> Parameters.Num_dm.Name Then
			    sqlHead.Append("[")
				' The column name is the parameter name without its "@" prefix, so "@Tipo_dm"
				' becomes "[Tipo_dm],". The parameter names in Parameters must stay "@" plus the
				' exact column name.
				sqlHead.Append(param.Name.Replace("@", ""))
				sqlHead.Append("],")
                sqlFoot.Append("?,")
			End If
		Next			

		paramIdentity = New UAUADODB.Parameter
		' Marking Num_dm as output lets SCOPE_IDENTITY() write the generated key back into the
		' parameter after execution.
		cmd.Parameters(Parameters.Num_dm.Name).Direction = ParameterDirectionEnum.adParamOutput
      	' Trecho que realiza o Retorno do último valor do Identity gerado pela tabela
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
						  New [Object]() {Me.QuerySource, sqlHead.ToString(0, sqlHead.Length - 1), sqlFoot.ToString(0, sqlFoot.Length - 1), "?"})

		Return cmd
		
	End Function
	
	''' <summary>
	''' Uses the same six parameters as the insert, Num_dm included, and lets the base GetSQLUpdate
	''' derive the statement text from that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		
		Dim cmd As UAUADODB.Command
		cmd = New UAUADODB.Command		
		cmd.CommandType = CommandTypeEnum.adCmdText		
	
		Me.CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		
		Return cmd

	End Function
	
	''' <summary>
	''' The delete binds only the key parameter; the text is the parameter declaration followed by
	''' the DELETE, with the WHERE predicate taken from GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		
		Dim sqlHead As New StringBuilder
		Dim cmd As UAUADODB.Command
		cmd = New UAUADODB.Command
		cmd.CommandType = CommandTypeEnum.adCmdText			
		' Only Num_dm is appended, so the predicate from GetWherePrimaryKey must reference nothing
		' but the key.
		cmd.Parameters.Append(Parameters.Num_dm)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd) 'Cria a Declaração das Paramêtros para uso com Oracle
		' "+=" appends the DELETE after the declaration text built on the line above, so the
		' declaration stays at the front of the command.
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
      
		Return (cmd)
		
  	End Function

	''' <summary>
	''' Fixes the parameter order shared by the insert and update commands: the five value columns
	''' first, then Num_dm. The positional markers in GetInsertCommand depend on Num_dm staying
	''' last.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		
		cmd.Parameters.Append(Parameters.Empresa_dm)
		cmd.Parameters.Append(Parameters.DataGeracao_dm)
		cmd.Parameters.Append(Parameters.DataCad_dm)
		cmd.Parameters.Append(Parameters.UsrCad_dm)
		cmd.Parameters.Append(Parameters.Tipo_dm)
		cmd.Parameters.Append(Parameters.Num_dm)


	End Sub
	
	''' <summary>
	''' "Dim keyList(0)" creates a one-element array (upper bound 0), so the key is the single
	''' column Num_dm.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		
		Dim keyList(0) As String		
		keyList(0) = "Num_dm"
		Return keyList
		
	End Function
	
    ' Propriedade que retorna o nome do Campo Identity, se houver
	Protected Overrides Function GetIdentityField() As String

		' Returns the same column as GetPrimaryKeyFields, so the primary key is also the identity
		' that GetInsertCommand reads back.
		Return "Num_dm"

    End Function
    ''' <summary> Coloca o cursor na linha indicada pelo valor informado </summary>
    Public Overloads Sub Item(Index As Integer)
        ' Index is treated as zero-based and clamped. Values at or past RowCount land on the last
        ' row, values of zero or less land on the first row, and any other value lands on that row
        ' after a Rewind.
        Dim i As Integer

        ' Abaixo é percorrido o RecordSet para que os campos dele possam
        ' ser acessados ou até mesmo alterados
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()

            ' Example: RowCount 5 and Index 9 run the loop for i = 0 to 3, four MoveNext calls,
            ' which stops on the fifth and last row.
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            ' Example: Index 2 gives two MoveNext calls after Rewind, which places the cursor on
            ' the third row.
            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Created once and handed to Query.SetJoins at the same moment, so the Query and this property
    ''' always share the same proxy instance.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing

#Region " PREENCHIMENTO DAS INFOS "
    ''' <summary>
    ''' Runs the not-null checks; the bare Throw re-raises any exception with its original stack
    ''' trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objDeclaracoesMunicipaisInfo As DeclaracoesMunicipaisInfo)
        Try


            ValidaDadosNotNull(objDeclaracoesMunicipaisInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_dm As Integer)
    End Sub
   
    ''' <summary>Validação para SQL. Não permite que sejam enviados valores DBNULL. Ao encontrar algum, retorna o erro contendo os nomes das colunas inválidas separados por ",".</summary>
    Private Sub ValidaDadosNotNull(ByVal objDeclaracoesMunicipaisInfo As DeclaracoesMunicipaisInfo)
        ' Erro collects the names of the offending columns, each followed by a comma. For example,
        ' missing dates and user give "DataGeracao_dm,DataCad_dm,UsrCad_dm,".
        Dim Erro As String = ""

        Try
            ' The two date columns are flagged when they compare equal to this literal; UsrCad_dm,
            ' below, is flagged only when it is Nothing.
            If objDeclaracoesMunicipaisInfo.DataGeracao_dm = "#12:00:00 AM#" Then Erro += "DataGeracao_dm,"

            If objDeclaracoesMunicipaisInfo.DataCad_dm = "#12:00:00 AM#" Then Erro += "DataCad_dm,"

            ' Only Nothing is rejected here; an empty string passes this check.
            If objDeclaracoesMunicipaisInfo.UsrCad_dm Is Nothing Then Erro += "UsrCad_dm,"


            If Erro <> "" Then
                ' The exception is thrown only when at least one name was collected. It carries an
                ' empty first argument and the comma-terminated list of names as the second.
                Throw New ExceptionValoresInvalidos("", Erro)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "ADD NEW LINE - INFO"
	''' <summary>
	''' Upserts into the loaded recordset. When rows are loaded it looks for the info's key first. A
	''' match is overwritten in place; otherwise, or when nothing is loaded, a new row is added and
	''' then filled.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objDeclaracoesMunicipaisInfo As DeclaracoesMunicipaisInfo)
		Try
			ValidaDados(objDeclaracoesMunicipaisInfo)
			' Example: if the loaded rows include Num_dm 7 and the info holds 7, FindByPrimaryKey
			' positions the cursor on that row, EOF is False, and the assignments below overwrite
			' it. An unknown key leaves EOF True and adds a row.
			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objDeclaracoesMunicipaisInfo)
				If Me.DefaultView.EOF Then MyBase.AddNew()
			Else
				MyBase.AddNew()
			End If
			' Num_dm is never assigned, so a newly added row gets no key from this method, and a
			' found row keeps its own key.
			Me.Empresa_dm = objDeclaracoesMunicipaisInfo.Empresa_dm
			Me.DataGeracao_dm = objDeclaracoesMunicipaisInfo.DataGeracao_dm
			Me.DataCad_dm = objDeclaracoesMunicipaisInfo.DataCad_dm
			Me.UsrCad_dm = objDeclaracoesMunicipaisInfo.UsrCad_dm
			Me.Tipo_dm = objDeclaracoesMunicipaisInfo.Tipo_dm
		Catch ex As Exception
			Throw
		End Try
	End Sub
#End Region

#Region "INSERT - INFO"
	''' <summary>
	''' Validates, inserts through the base class, and returns the Num_dm held by the info after
	''' MyBase.Insert, so the result is whatever key value that call leaves in the object.
	''' </summary>
	Public Function Insert(ByVal objDeclaracoesMunicipaisInfo As DeclaracoesMunicipaisInfo) As Integer
    	Try
    		ValidaDados(objDeclaracoesMunicipaisInfo)
			MyBase.Insert(objDeclaracoesMunicipaisInfo)
			Return objDeclaracoesMunicipaisInfo.Num_dm
   		Catch ex As Exception
			Throw
    	End Try    
	End Function
#End Region

#Region "ALTER"
	''' <summary>
	''' Same validation as Insert, followed by the base update; no local recordset row is touched
	''' here.
	''' </summary>
	Public Sub Alter(ByVal objDeclaracoesMunicipaisInfo As DeclaracoesMunicipaisInfo)
    	Try
    		ValidaDados(objDeclaracoesMunicipaisInfo)
	 		MyBase.Alter(objDeclaracoesMunicipaisInfo)
   		Catch ex As Exception
			Throw
    	End Try    
    End Sub
#End Region

#Region "DELETE - COLUMNS"
	''' <summary>
	''' Wraps the key in an otherwise default info object, since only Num_dm is read on the delete
	''' path, and forwards it to the info overload.
	''' </summary>
	Public Sub Delete(ByVal Num_dm As Integer)
		Try
			ValidaDELETE(Num_dm)
			Dim CurrentInfo As New DeclaracoesMunicipaisInfo
			CurrentInfo.Num_dm = Num_dm
			     
			Me.Delete(CurrentInfo)

   		Catch ex As Exception
			Throw
   		
   		End Try
	
	End Sub	
#End Region


#Region "DELETE - INFO"
	Public Sub Delete(ByVal objDeclaracoesMunicipaisInfo As DeclaracoesMunicipaisInfo)
		Dim DeclaracoesMunicipaisDAL As New DeclaracoesMunicipais
		Try
			ValidaDELETE(objDeclaracoesMunicipaisInfo.Num_dm)
			' The base delete runs first; the rest of the method only brings the locally loaded
			' rows in line with it.
			MyBase.Delete(objDeclaracoesMunicipaisInfo)
			
			' With no rows loaded there is nothing to remove locally, and the cursor work below is
			' skipped.
			If Me.RowCount <> 0 Then
				' FindByPrimaryKey moves the cursor, so the caller's position and filter are saved
				' first and restored at the end.
				Me.ArmazenarPosicaoEFiltro()
				Dim CurrentInfo As New DeclaracoesMunicipaisInfo
				CurrentInfo.Num_dm = objDeclaracoesMunicipaisInfo.Num_dm

				Me.FindByPrimaryKey(CurrentInfo)
		
				' EOF after the search means the deleted key was not among the loaded rows, so the
				' local set is left unchanged.
				If Not Me.DefaultView.EOF Then
					' Delete and AcceptChanges both act on the current row only, which removes
					' just the row located by the search.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
		
				' Runs after the removal so that the caller's cursor position and filter are back
				' in place however the search moved the cursor.
				Me.RestaurarPosicaoFiltro()
			End If

   		Catch ex As Exception
			Throw
   		
   		End Try
	
	End Sub	
#End Region

#Region "GET INFO DATA"
	Public Function GetInfoData() As DeclaracoesMunicipaisInfo 
		Dim objDeclaracoesMunicipaisInfo As New DeclaracoesMunicipaisInfo

		' This test is false when the view is at BOF or EOF, where there is no current row. In
		' that case the caller gets a new info object holding only default values.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			' Values are read through the typed properties, so they come from the row the cursor
			' currently points at.
			objDeclaracoesMunicipaisInfo.Num_dm = Me.Num_dm
			objDeclaracoesMunicipaisInfo.Empresa_dm = Me.Empresa_dm
			objDeclaracoesMunicipaisInfo.DataGeracao_dm = Me.DataGeracao_dm
			objDeclaracoesMunicipaisInfo.DataCad_dm = Me.DataCad_dm
			objDeclaracoesMunicipaisInfo.UsrCad_dm = Me.UsrCad_dm
			objDeclaracoesMunicipaisInfo.Tipo_dm = Me.Tipo_dm
		End If

		Return objDeclaracoesMunicipaisInfo
		
	End Function
#End Region

#Region "DynamicQuery"
	
#End Region

	#Region "Parameters"
	''' <summary>
	''' Each property calls CriaADODBAParameter again on every read instead of caching a result. The
	''' name is "@" plus the column name, which the insert and join code strip to recover the
	''' column.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class Parameters
		
		Public Shared ReadOnly Property Num_dm As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_dm", SqlDbType.Int, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property Empresa_dm As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_dm", SqlDbType.SmallInt, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property DataGeracao_dm As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataGeracao_dm", SqlDbType.DateTime, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property DataCad_dm As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_dm", SqlDbType.DateTime, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property UsrCad_dm As UAUADODB.Parameter
			Get
				' VarChar is the only type given a size, 8; the other parameters pass 0.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_dm", SqlDbType.VarChar, 8)
			End Get
		End Property
	
		Public Shared ReadOnly Property Tipo_dm As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_dm", SqlDbType.TinyInt, 0)
			End Get
		End Property
	
	End Class
	#End Region	

	#Region "ColumnNamesCOM"
	''' <summary>
	''' COM-exposed counterpart of ColumnNames, returning the same column strings as instance
	''' properties so COM callers can read them.
	''' </summary>
	<ComClass()> _
	Public class DeclaracoesMunicipaisColumnNames

		Public Sub New()
			MyBase.New()
		End Sub

		Public ReadOnly Property Num_dm As String
			Get
				Return "Num_dm"
			End Get
		End Property
	
		Public ReadOnly Property Empresa_dm As String
			Get
				Return "Empresa_dm"
			End Get
		End Property
	
		Public ReadOnly Property DataGeracao_dm As String
			Get
				Return "DataGeracao_dm"
			End Get
		End Property
	
		Public ReadOnly Property DataCad_dm As String
			Get
				Return "DataCad_dm"
			End Get
		End Property
	
		Public ReadOnly Property UsrCad_dm As String
			Get
				Return "UsrCad_dm"
			End Get
		End Property
	
		Public ReadOnly Property Tipo_dm As String
			Get
				Return "Tipo_dm"
			End Get
		End Property
	
	End Class
	#End Region	

    #Region "StringPropertyNames"
    ''' <summary>
    ''' Compile-time column names used as the keys for the where, aggregate and join conditions;
    ''' each value must match the real column name.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames
		
		Public Const Num_dm As String = "Num_dm"
		Public Const Empresa_dm As String = "Empresa_dm"
		Public Const DataGeracao_dm As String = "DataGeracao_dm"
		Public Const DataCad_dm As String = "DataCad_dm"
		Public Const UsrCad_dm As String = "UsrCad_dm"
		Public Const Tipo_dm As String = "Tipo_dm"

	End Class
	#End Region	

#Region "Properties" 
	''' <summary>
	''' Every typed property passes the MyFields slot for its column together with the column name
	''' to GetField, then converts the result with the matching typed getter or setter.
	''' </summary>
	Public Overridable Property Num_dm As Integer 
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_dm, "Num_dm"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Num_dm, "Num_dm"), Value)
		End Set
	End Property

	public Overridable Property Empresa_dm As Short 
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_dm, "Empresa_dm"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_dm, "Empresa_dm"), Value)
		End Set
	End Property

	public Overridable Property DataGeracao_dm As DateTime 
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataGeracao_dm, "DataGeracao_dm"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataGeracao_dm, "DataGeracao_dm"), Value)
		End Set
	End Property

	public Overridable Property DataCad_dm As DateTime 
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_dm, "DataCad_dm"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_dm, "DataCad_dm"), Value)
		End Set
	End Property

	public Overridable Property UsrCad_dm As String 
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_dm, "UsrCad_dm"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_dm, "UsrCad_dm"), Value)
		End Set
	End Property

	public Overridable Property Tipo_dm As Byte 
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Tipo_dm, "Tipo_dm"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.Tipo_dm, "Tipo_dm"), Value)
		End Set
	End Property


	''' <summary>
	''' The s_ properties map database null to String.Empty and back. Example: setting s_Empresa_dm
	''' to "" calls SetColumnNull, and reading it afterwards returns "" instead of a number.
	''' </summary>
	public Overridable Property s_Num_dm As String 
		Get
			If Me.IsColumnNull("Num_dm") Then 
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_dm, "Num_dm"))
			End If
		End Get
		Set(ByVal Value As String)
			' In VB, Nothing compares equal to String.Empty, so assigning Nothing also marks the
			' column null.
			If String.Empty = value Then
				Me.SetColumnNull("Num_dm")
			Else
				Me.Num_dm = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	public Overridable Property s_Empresa_dm As String 
		Get
			If Me.IsColumnNull("Empresa_dm") Then 
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_dm, "Empresa_dm"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("Empresa_dm")
			Else
				Me.Empresa_dm = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	public Overridable Property s_DataGeracao_dm As String 
		Get
			If Me.IsColumnNull("DataGeracao_dm") Then 
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataGeracao_dm, "DataGeracao_dm"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("DataGeracao_dm")
			Else
				Me.DataGeracao_dm = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	public Overridable Property s_DataCad_dm As String 
		Get
			If Me.IsColumnNull("DataCad_dm") Then 
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_dm, "DataCad_dm"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("DataCad_dm")
			Else
				Me.DataCad_dm = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	public Overridable Property s_UsrCad_dm As String 
		Get
			If Me.IsColumnNull("UsrCad_dm") Then 
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_dm, "UsrCad_dm"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("UsrCad_dm")
			Else
				Me.UsrCad_dm = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	public Overridable Property s_Tipo_dm As String 
		Get
			If Me.IsColumnNull("Tipo_dm") Then 
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Tipo_dm, "Tipo_dm"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("Tipo_dm")
			Else
				Me.Tipo_dm = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property


#End Region  

#Region "MyFields"  

	''' <summary>
	''' Holds one Field slot per column; a single instance lives in the entity's fields member and
	''' is what the typed properties pass to GetField.
	''' </summary>
	Private Class MyFields
		Public Property	Num_dm As UAUADODB.Field 
		Public Property	Empresa_dm As UAUADODB.Field 
		Public Property	DataGeracao_dm As UAUADODB.Field 
		Public Property	DataCad_dm As UAUADODB.Field 
		Public Property	UsrCad_dm As UAUADODB.Field 
		Public Property	Tipo_dm As UAUADODB.Field 
	End Class
#End Region	

#Region "ITablePersistence Members"

#End Region
   
    Private fields As New MyFields()

    #Region "JoinClause"
    ''' <summary>
    ''' Wraps one JoinParameter and exposes per-column join conditions, plus helpers to add
    ''' conditions against another joined alias and to manage the result columns.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause
        ''' <summary>
        ''' Unlike the where tear-off, each property first looks up the column in JoinConditions and
        ''' returns any existing condition, so repeated reads never add a duplicate.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_dm As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_dm) Then
                        Return _clause.JoinConditions(ColumnNames.Num_dm)
                    Else
                        ' The table name is given as the literal "DeclaracoesMunicipais" here, not
                        ' taken from QuerySource.
                        Dim Join As JoinCondition = New JoinCondition(ColumnNames.Num_dm, Parameters.Num_dm, "", WhereParameter.Operand.Equal, False, Nothing, "DeclaracoesMunicipais")
                        _clause.AddJoinCondition(Join)
                        Return Join
                    End If
                End Get
            End Property


            Public ReadOnly Property Empresa_dm As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_dm) Then
                        Return _clause.JoinConditions(ColumnNames.Empresa_dm)
                    Else
                        Dim Join As JoinCondition = New JoinCondition(ColumnNames.Empresa_dm, Parameters.Empresa_dm, "", WhereParameter.Operand.Equal, False, Nothing, "DeclaracoesMunicipais")
                        _clause.AddJoinCondition(Join)
                        Return Join
                    End If
                End Get
            End Property


            Public ReadOnly Property DataGeracao_dm As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataGeracao_dm) Then
                        Return _clause.JoinConditions(ColumnNames.DataGeracao_dm)
                    Else
                        Dim Join As JoinCondition = New JoinCondition(ColumnNames.DataGeracao_dm, Parameters.DataGeracao_dm, "", WhereParameter.Operand.Equal, False, Nothing, "DeclaracoesMunicipais")
                        _clause.AddJoinCondition(Join)
                        Return Join
                    End If
                End Get
            End Property


            Public ReadOnly Property DataCad_dm As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_dm) Then
                        Return _clause.JoinConditions(ColumnNames.DataCad_dm)
                    Else
                        Dim Join As JoinCondition = New JoinCondition(ColumnNames.DataCad_dm, Parameters.DataCad_dm, "", WhereParameter.Operand.Equal, False, Nothing, "DeclaracoesMunicipais")
                        _clause.AddJoinCondition(Join)
                        Return Join
                    End If
                End Get
            End Property


            Public ReadOnly Property UsrCad_dm As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_dm) Then
                        Return _clause.JoinConditions(ColumnNames.UsrCad_dm)
                    Else
                        Dim Join As JoinCondition = New JoinCondition(ColumnNames.UsrCad_dm, Parameters.UsrCad_dm, "", WhereParameter.Operand.Equal, False, Nothing, "DeclaracoesMunicipais")
                        _clause.AddJoinCondition(Join)
                        Return Join
                    End If
                End Get
            End Property


            Public ReadOnly Property Tipo_dm As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Tipo_dm) Then
                        Return _clause.JoinConditions(ColumnNames.Tipo_dm)
                    Else
                        Dim Join As JoinCondition = New JoinCondition(ColumnNames.Tipo_dm, Parameters.Tipo_dm, "", WhereParameter.Operand.Equal, False, Nothing, "DeclaracoesMunicipais")
                        _clause.AddJoinCondition(Join)
                        Return Join
                    End If
                End Get
            End Property


            Private _clause as JoinParameter
        End Class

        ''' <summary>
        ''' The JoinParameter is shared with the tear-off, so conditions added through either path
        ''' end up in the same JoinConditions dictionary.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Both result-column helpers pass straight through to the wrapped JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the shared dictionary and every cached field at the same time; clearing only one
        ''' side would leave cached conditions that are no longer in the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_dm_J = Nothing
            Me._Empresa_dm_J = Nothing
            Me._DataGeracao_dm_J = Nothing
            Me._DataCad_dm_J = Nothing
            Me._UsrCad_dm_J = Nothing
            Me._Tipo_dm_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, _
               Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim realColumnName As String
            If FromJoinClause Is Nothing Then
                realColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                realColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' When the key already exists, the stored condition is returned unchanged and the
            ' Operand passed in is ignored.
            If Me._joinparameter.JoinConditions.ContainsKey(realColumnName) Then
                Return Me._joinparameter.JoinConditions(realColumnName)
            Else
                ' Conditions built here pass Nothing as the table name, while the tear-off passes
                ' the table literal.
                Dim join As JoinCondition = New JoinCondition(realColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(join)
                Return join
            End If

        End Function

        ''' <summary>
        ''' Caches per JoinClause instance; because the tear-off also checks the dictionary, a fresh
        ''' wrapper still returns the existing condition.
        ''' </summary>
        Public ReadOnly Property Num_dm As JoinCondition
            Get
                If _Num_dm_J Is Nothing Then
                    _Num_dm_J = TearOff.Num_dm
                End If
                Return _Num_dm_J
            End Get
        End Property

        Public ReadOnly Property Empresa_dm As JoinCondition
            Get
                If _Empresa_dm_J Is Nothing Then
                    _Empresa_dm_J = TearOff.Empresa_dm
                End If
                Return _Empresa_dm_J
            End Get
        End Property

        Public ReadOnly Property DataGeracao_dm As JoinCondition
            Get
                If _DataGeracao_dm_J Is Nothing Then
                    _DataGeracao_dm_J = TearOff.DataGeracao_dm
                End If
                Return _DataGeracao_dm_J
            End Get
        End Property

        Public ReadOnly Property DataCad_dm As JoinCondition
            Get
                If _DataCad_dm_J Is Nothing Then
                    _DataCad_dm_J = TearOff.DataCad_dm
                End If
                Return _DataCad_dm_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_dm As JoinCondition
            Get
                If _UsrCad_dm_J Is Nothing Then
                    _UsrCad_dm_J = TearOff.UsrCad_dm
                End If
                Return _UsrCad_dm_J
            End Get
        End Property

        Public ReadOnly Property Tipo_dm As JoinCondition
            Get
                If _Tipo_dm_J Is Nothing Then
                    _Tipo_dm_J = TearOff.Tipo_dm
                End If
                Return _Tipo_dm_J
            End Get
        End Property

        Private _Num_dm_J As JoinCondition = Nothing
        Private _Empresa_dm_J As JoinCondition = Nothing
        Private _DataGeracao_dm_J As JoinCondition = Nothing
        Private _DataCad_dm_J As JoinCondition = Nothing
        Private _UsrCad_dm_J As JoinCondition = Nothing
        Private _Tipo_dm_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter = Nothing
    End Class

#End Region 'Join Clause

#Region "JoinsProxy"
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns a new JoinClause wrapper on every lookup, or Nothing when the alias is absent,
        ''' so callers must check for Nothing before reading conditions.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class
#End Region 'JoinsProxy

End Class
