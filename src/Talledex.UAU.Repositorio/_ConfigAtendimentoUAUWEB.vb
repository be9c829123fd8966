' Maps the ConfigAtendimentoUAUWEB table onto an ADO rowset entity whose typed and string
' properties read and write the columns of the current row through the base class helpers. The
' Where, Aggregate and Joins members build conditions that they register into the Query object
' inherited from the base, so a later load picks them up. GetInsertCommand, GetUpdateCommand and
' GetDeleteCommand supply the SQL and parameters the base uses when it saves changes, and all of
' them depend on the parameter order set by CreateParameters. The Info-based methods validate
' input, delegate the database work to the base, and keep the rows already loaded in step with the
' table.
Option Explicit On
Option Strict On

Imports System
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
'''	The _ConfigAtendimentoUAUWEB entity class which is used
'''	to exchange data with the ConfigAtendimentoUAUWEB table.
''' </summary>
Public MustInherit Class _ConfigAtendimentoUAUWEB
	Inherits SqlClientEntity

		''' <summary>
		''' Holds one Field slot per column. Every typed property hands its slot, together with the
		''' column name, to GetField on each read and write.
		''' </summary>
		Private fields As MyFields = New MyFields()

		''' <summary>
		''' Initializes a new instance of the <see cref="_ConfigAtendimentoUAUWEB"></see> class.
		''' </summary>
		Public Sub New()
			' QuerySource is the table name that every later call uses: LoadAll, LoadByPrimaryKey,
			' the Where registrations, and the INSERT and DELETE text. It must be set before any
			' of those calls, which is why the constructor sets it.
			Me.QuerySource = "ConfigAtendimentoUAUWEB"
		End Sub

		Public Overrides Sub AddNew()
			MyBase.AddNew()
		End Sub

		''' <summary>
		''' Loads every row of the table. No parameter list is built, so Nothing is passed along
		''' with the plain SELECT text.
		''' </summary>
		Public Function LoadAll() As Boolean
			Dim listParameters As ListDictionary = Nothing
			Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, listParameters, CommandTypeEnum.adCmdText)
		End Function

		''' <summary>
		''' Loads the row whose key equals Num_CfgAtdWeb. The result is whatever LoadFromSql reports
		''' for the query: a declaration block for the key parameter, then SELECT * with the
		''' primary-key condition.
		''' </summary>
		Public Overridable Function LoadByPrimaryKey(ByVal Num_CfgAtdWeb As Integer) As Boolean
			Dim listParameters As ListDictionary = New ListDictionary()
			Dim sqlWhere As String = ""
			listParameters.Add(Parameters.Num_CfgAtdWeb, Num_CfgAtdWeb)
			' The SQL begins with the parameter declarations that CriaDeclaracaoParametros builds
			' from listParameters. The key condition produced by GetWherePrimaryKey can then refer
			' to the parameter by name.
			Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(listParameters)
			sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlWhere
			' At the concatenation above, sqlWhere was still empty, so the SQL ended in "WHERE ".
			' The primary-key text is fetched only now and appended in the LoadFromSql call below,
			' which gives "... WHERE <key condition>".
			sqlWhere = MyBase.GetWherePrimaryKey()
			Return MyBase.LoadFromSql(sql & sqlWhere, listParameters, CommandTypeEnum.adCmdText)
		End Function

		''' <summary>
		''' The Static local keeps one ConfigAtendimentoUAUWEBColumnNames per entity instance. It is
		''' created on the first call, and every later call returns that same object.
		''' </summary>
		Public Function ColumnNamesCOM() As ConfigAtendimentoUAUWEBColumnNames
			Static objColumnNames As ConfigAtendimentoUAUWEBColumnNames
			If objColumnNames Is Nothing Then
				objColumnNames = New ConfigAtendimentoUAUWEBColumnNames()
			End If
			Return objColumnNames
		End Function

		#Region "Where Clause"
		''' <summary>
		''' Builds equality filters on the entity's Query, one property per column. Each property is
		''' backed by a cache, so reading the same column again returns the parameter it already
		''' registered.
		''' </summary>
		<ComVisible(False)>
		Public Class WhereClause

			Public Sub New(ByVal entity As BusinessEntity)
				Me._entity = entity
			End Sub

			''' <summary>
			''' The tear-off is created once per WhereClause and reused. It is what actually creates
			''' and registers the parameters.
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
			''' Each property read here creates a new WhereParameter and adds it to the query.
			''' Reading a column twice through TearOff therefore adds two separate conditions on
			''' that column, whereas the cached properties of WhereClause add only one.
			''' </summary>
			<ComVisible(False)>
			Public class TearOffWhereParameter

				Public Sub New(ByVal clause As WhereClause)
					Me._clause = clause
				End Sub
		
	
				Public ReadOnly Property Num_CfgAtdWeb() As WhereParameter
					Get
						' The parameter pairs the column name from ColumnNames with the typed ADO
						' parameter and defaults to Equal. It is registered under the entity's
						' QuerySource so that the condition is tied to this table.
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_CfgAtdWeb, Parameters.Num_CfgAtdWeb, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property AtInat_CfgAtdWeb() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_CfgAtdWeb, Parameters.AtInat_CfgAtdWeb, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property UsrResp_CfgAtdWeb() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrResp_CfgAtdWeb, Parameters.UsrResp_CfgAtdWeb, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumCanalComunicacao_CfgAtdWeb() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCanalComunicacao_CfgAtdWeb, Parameters.NumCanalComunicacao_CfgAtdWeb, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property PermiteAcompanhamento_CfgAtdWeb() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.PermiteAcompanhamento_CfgAtdWeb, Parameters.PermiteAcompanhamento_CfgAtdWeb, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property RetorAten_CfgAtdWeb() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.RetorAten_CfgAtdWeb, Parameters.RetorAten_CfgAtdWeb, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property VisualizaAtendCategUauWeb_CfgAtdWeb() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.VisualizaAtendCategUauWeb_CfgAtdWeb, Parameters.VisualizaAtendCategUauWeb_CfgAtdWeb, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property


				Private _clause as WhereClause
			End Class
#End Region	' TearOff's

			''' <summary>
			''' On the first read this goes through TearOff, so a condition is registered exactly
			''' once. Later reads return the same WhereParameter and change nothing in the query.
			''' </summary>
			Public ReadOnly Property Num_CfgAtdWeb() As WhereParameter 
				Get
					If _Num_CfgAtdWeb_W Is Nothing Then
						_Num_CfgAtdWeb_W = TearOff.Num_CfgAtdWeb
					End If
					Return _Num_CfgAtdWeb_W
				End Get
			End Property

			Public ReadOnly Property AtInat_CfgAtdWeb() As WhereParameter 
				Get
					If _AtInat_CfgAtdWeb_W Is Nothing Then
						_AtInat_CfgAtdWeb_W = TearOff.AtInat_CfgAtdWeb
					End If
					Return _AtInat_CfgAtdWeb_W
				End Get
			End Property

			Public ReadOnly Property UsrResp_CfgAtdWeb() As WhereParameter 
				Get
					If _UsrResp_CfgAtdWeb_W Is Nothing Then
						_UsrResp_CfgAtdWeb_W = TearOff.UsrResp_CfgAtdWeb
					End If
					Return _UsrResp_CfgAtdWeb_W
				End Get
			End Property

			Public ReadOnly Property NumCanalComunicacao_CfgAtdWeb() As WhereParameter 
				Get
					If _NumCanalComunicacao_CfgAtdWeb_W Is Nothing Then
						_NumCanalComunicacao_CfgAtdWeb_W = TearOff.NumCanalComunicacao_CfgAtdWeb
					End If
					Return _NumCanalComunicacao_CfgAtdWeb_W
				End Get
			End Property

			Public ReadOnly Property PermiteAcompanhamento_CfgAtdWeb() As WhereParameter 
				Get
					If _PermiteAcompanhamento_CfgAtdWeb_W Is Nothing Then
						_PermiteAcompanhamento_CfgAtdWeb_W = TearOff.PermiteAcompanhamento_CfgAtdWeb
					End If
					Return _PermiteAcompanhamento_CfgAtdWeb_W
				End Get
			End Property

			Public ReadOnly Property RetorAten_CfgAtdWeb() As WhereParameter 
				Get
					If _RetorAten_CfgAtdWeb_W Is Nothing Then
						_RetorAten_CfgAtdWeb_W = TearOff.RetorAten_CfgAtdWeb
					End If
					Return _RetorAten_CfgAtdWeb_W
				End Get
			End Property

			Public ReadOnly Property VisualizaAtendCategUauWeb_CfgAtdWeb() As WhereParameter 
				Get
					If _VisualizaAtendCategUauWeb_CfgAtdWeb_W Is Nothing Then
						_VisualizaAtendCategUauWeb_CfgAtdWeb_W = TearOff.VisualizaAtendCategUauWeb_CfgAtdWeb
					End If
					Return _VisualizaAtendCategUauWeb_CfgAtdWeb_W
				End Get
			End Property

			Private _Num_CfgAtdWeb_W As WhereParameter = Nothing
			Private _AtInat_CfgAtdWeb_W As WhereParameter = Nothing
			Private _UsrResp_CfgAtdWeb_W As WhereParameter = Nothing
			Private _NumCanalComunicacao_CfgAtdWeb_W As WhereParameter = Nothing
			Private _PermiteAcompanhamento_CfgAtdWeb_W As WhereParameter = Nothing
			Private _RetorAten_CfgAtdWeb_W As WhereParameter = Nothing
			Private _VisualizaAtendCategUauWeb_CfgAtdWeb_W As WhereParameter = Nothing

			''' <summary>
			''' Clears all the cached parameters and then flushes the query's where list. Both steps
			''' are needed: without clearing the caches, the next read of a column would return the
			''' old parameter instead of building and registering a new one.
			''' </summary>
			Public Sub WhereClauseReset()

			_Num_CfgAtdWeb_W = Nothing
				_AtInat_CfgAtdWeb_W = Nothing
				_UsrResp_CfgAtdWeb_W = Nothing
				_NumCanalComunicacao_CfgAtdWeb_W = Nothing
				_PermiteAcompanhamento_CfgAtdWeb_W = Nothing
				_RetorAten_CfgAtdWeb_W = Nothing
				_VisualizaAtendCategUauWeb_CfgAtdWeb_W = Nothing
					Me._entity.Query.FlushWhereParameters()

			End Sub
	
			''' <summary>
			''' The entity whose Query receives the conditions. It is the object passed to the
			''' constructor, which in practice is the entity that owns this clause.
			''' </summary>
			Private _entity As BusinessEntity
			Private _tearOff As TearOffWhereParameter
		End Class

		''' <summary>
		''' Used to create a Where condition via the Query Object Model.
		''' </summary>
		''' <value>An instance of this class.</value>
		Public ReadOnly Property [Where]() As WhereClause
			Get
				' Only one WhereClause is made per entity. Its cached parameters and reset state
				' therefore persist across reads of Where.
				If _whereClause Is Nothing Then
					_whereClause = New WhereClause(Me)
				End If
				Return _whereClause
			End Get
		End Property

		Private _whereClause As WhereClause = Nothing

#End Region	' Where Clause

	
#Region "Aggregate Clause"
		''' <summary>
		''' Works like WhereClause, but each column yields an AggregateParameter added through
		''' AddAggregateParameter. No table source is passed, and no operand is set.
		''' </summary>
		<ComVisible(False)>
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

#Region "TearOff's"

			<ComVisible(False)>
			Public class TearOffAggregateParameter

				Public Sub New(ByVal clause As AggregateClause)
					Me._clause = clause
				End Sub
		
	
				Public ReadOnly Property Num_CfgAtdWeb() As AggregateParameter
					Get
						' Every read through the tear-off adds another aggregate to the query. Use
						' the cached properties below when only one aggregate per column is
						' wanted.
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_CfgAtdWeb, Parameters.Num_CfgAtdWeb)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property AtInat_CfgAtdWeb() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_CfgAtdWeb, Parameters.AtInat_CfgAtdWeb)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property UsrResp_CfgAtdWeb() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrResp_CfgAtdWeb, Parameters.UsrResp_CfgAtdWeb)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumCanalComunicacao_CfgAtdWeb() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCanalComunicacao_CfgAtdWeb, Parameters.NumCanalComunicacao_CfgAtdWeb)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property PermiteAcompanhamento_CfgAtdWeb() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PermiteAcompanhamento_CfgAtdWeb, Parameters.PermiteAcompanhamento_CfgAtdWeb)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property RetorAten_CfgAtdWeb() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.RetorAten_CfgAtdWeb, Parameters.RetorAten_CfgAtdWeb)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property VisualizaAtendCategUauWeb_CfgAtdWeb() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.VisualizaAtendCategUauWeb_CfgAtdWeb, Parameters.VisualizaAtendCategUauWeb_CfgAtdWeb)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property


				Private _clause as AggregateClause
			End Class
#End Region	' TearOff's

			''' <summary>
			''' Registers the aggregate on the first read and returns the same object afterwards.
			''' Once AggregateClauseReset runs, the next read registers a new one.
			''' </summary>
			Public ReadOnly Property Num_CfgAtdWeb() As AggregateParameter 
				Get
					If _Num_CfgAtdWeb_W Is Nothing Then
						_Num_CfgAtdWeb_W = TearOff.Num_CfgAtdWeb
					End If
					Return _Num_CfgAtdWeb_W
				End Get
			End Property

			Public ReadOnly Property AtInat_CfgAtdWeb() As AggregateParameter 
				Get
					If _AtInat_CfgAtdWeb_W Is Nothing Then
						_AtInat_CfgAtdWeb_W = TearOff.AtInat_CfgAtdWeb
					End If
					Return _AtInat_CfgAtdWeb_W
				End Get
			End Property

			Public ReadOnly Property UsrResp_CfgAtdWeb() As AggregateParameter 
				Get
					If _UsrResp_CfgAtdWeb_W Is Nothing Then
						_UsrResp_CfgAtdWeb_W = TearOff.UsrResp_CfgAtdWeb
					End If
					Return _UsrResp_CfgAtdWeb_W
				End Get
			End Property

			Public ReadOnly Property NumCanalComunicacao_CfgAtdWeb() As AggregateParameter 
				Get
					If _NumCanalComunicacao_CfgAtdWeb_W Is Nothing Then
						_NumCanalComunicacao_CfgAtdWeb_W = TearOff.NumCanalComunicacao_CfgAtdWeb
					End If
					Return _NumCanalComunicacao_CfgAtdWeb_W
				End Get
			End Property

			Public ReadOnly Property PermiteAcompanhamento_CfgAtdWeb() As AggregateParameter 
				Get
					If _PermiteAcompanhamento_CfgAtdWeb_W Is Nothing Then
						_PermiteAcompanhamento_CfgAtdWeb_W = TearOff.PermiteAcompanhamento_CfgAtdWeb
					End If
					Return _PermiteAcompanhamento_CfgAtdWeb_W
				End Get
			End Property

			Public ReadOnly Property RetorAten_CfgAtdWeb() As AggregateParameter 
				Get
					If _RetorAten_CfgAtdWeb_W Is Nothing Then
						_RetorAten_CfgAtdWeb_W = TearOff.RetorAten_CfgAtdWeb
					End If
					Return _RetorAten_CfgAtdWeb_W
				End Get
			End Property

			Public ReadOnly Property VisualizaAtendCategUauWeb_CfgAtdWeb() As AggregateParameter 
				Get
					If _VisualizaAtendCategUauWeb_CfgAtdWeb_W Is Nothing Then
						_VisualizaAtendCategUauWeb_CfgAtdWeb_W = TearOff.VisualizaAtendCategUauWeb_CfgAtdWeb
					End If
					Return _VisualizaAtendCategUauWeb_CfgAtdWeb_W
				End Get
			End Property

			Private _Num_CfgAtdWeb_W As AggregateParameter = Nothing
			Private _AtInat_CfgAtdWeb_W As AggregateParameter = Nothing
			Private _UsrResp_CfgAtdWeb_W As AggregateParameter = Nothing
			Private _NumCanalComunicacao_CfgAtdWeb_W As AggregateParameter = Nothing
			Private _PermiteAcompanhamento_CfgAtdWeb_W As AggregateParameter = Nothing
			Private _RetorAten_CfgAtdWeb_W As AggregateParameter = Nothing
			Private _VisualizaAtendCategUauWeb_CfgAtdWeb_W As AggregateParameter = Nothing

			''' <summary>
			''' Clears the cached aggregate parameters before flushing the query's aggregate list,
			''' so the next read of a column creates and registers a new aggregate.
			''' </summary>
			Public Sub AggregateClauseReset()

			_Num_CfgAtdWeb_W = Nothing
				_AtInat_CfgAtdWeb_W = Nothing
				_UsrResp_CfgAtdWeb_W = Nothing
				_NumCanalComunicacao_CfgAtdWeb_W = Nothing
				_PermiteAcompanhamento_CfgAtdWeb_W = Nothing
				_RetorAten_CfgAtdWeb_W = Nothing
				_VisualizaAtendCategUauWeb_CfgAtdWeb_W = Nothing
					Me._entity.Query.FlushAggregateParameters()

			End Sub
	
			Private _entity As BusinessEntity
			Private _tearOff As TearOffAggregateParameter
		End Class

		''' <summary>
		''' Used to create an Aggregate condition via the Query Object Model.
		''' </summary>
		''' <value>An instance of this class.</value>
		Public ReadOnly Property Aggregate() As AggregateClause
			Get
				' One AggregateClause is made per entity, on first use, and kept for the entity's
				' lifetime.
				If _aggregateClause Is Nothing Then
					_aggregateClause = New AggregateClause(Me)
				End If
				Return _aggregateClause
			End Get
		End Property

		Private _aggregateClause As AggregateClause = Nothing
#End Region	' Aggregate Clause

		''' <summary>
		''' Gets an insert command.
		''' </summary>
		''' <returns>The command object with insert command text.</returns>
		Protected Overrides Function GetInsertCommand() As UAUADODB.Command


			' Builds a text INSERT that covers every non-key column and then returns the new
			' identity through an output parameter. The key is left out of the column list because
			' the table generates it.
			Dim cmd As UAUADODB.Command = New CommandClass()
			Dim sql As StringBuilder = New StringBuilder()
		    Dim sqlParameters As StringBuilder = New StringBuilder()

			cmd.CommandType = CommandTypeEnum.adCmdText

			' CreateParameters appends the six data parameters and then the key, in that order.
			' The placeholders below rely on that order.
			CreateParameters(cmd)

            ' Each non-key parameter adds "[Name]," to the column list, with the "@" stripped (for
            ' example "@UsrResp_CfgAtdWeb" becomes "[UsrResp_CfgAtdWeb],"), and adds "?," to the
            ' value list. After six columns the value list is "?,?,?,?,?,?,".
            For Each param As UAUADODB.Parameter In cmd.Parameters
                If param.Name <> Parameters.Num_CfgAtdWeb.Name Then
                    sql.Append("[")
                    sql.Append(param.Name.Replace("@", ""))
                    sql.Append("],")
                    sqlParameters.Append("?,")
                End If
            Next

			Dim paramPrimaryKey As New UAUADODB.ParameterClass()

			' The key parameter comes back as output, so it receives the value that
			' SCOPE_IDENTITY() returns in the same batch.
			cmd.Parameters.Item(Parameters.Num_CfgAtdWeb.Name).Direction = ParameterDirectionEnum.adParamOutput
				
			' ToString(0, Length - 1) drops the trailing comma from both lists. The last "?" lines
			' up with the last appended parameter, the key, because ADO binds "?" placeholders by
			' position and CreateParameters put the key after the six data parameters.
			cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource, sql.ToString(0, sql.Length - 1), sqlParameters.ToString(0, sqlParameters.Length - 1),"?"})

			Return cmd
    	End Function


		''' <summary>
		''' Gets an update command.
		''' </summary>
		''' <returns>The command object with update command text.</returns>
		Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        	' The update uses the same parameter set and order as the insert, including the key
        	' last. The statement text comes from GetSQLUpdate in the base, built from those
        	' parameters.
        	Dim cmd As UAUADODB.Command = New CommandClass()
			cmd.CommandType = CommandTypeEnum.adCmdText

			CreateParameters(cmd)

          	cmd.CommandText = GetSQLUpdate(cmd.Parameters)

          	Return cmd
    	End Function


		''' <summary>
		''' Gets a delete command.
		''' </summary>
		''' <returns>The command object with delete command text.</returns>
		Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

			' Only the key parameter is needed here. The declaration block comes first so that the
			' primary-key condition from GetWherePrimaryKey can refer to the parameter.
			Dim sqlWhere As New StringBuilder()
			Dim cmd As UAUADODB.Command = New CommandClass()
			cmd.CommandType = CommandTypeEnum.adCmdText

			cmd.Parameters.Append(Parameters.Num_CfgAtdWeb)

			cmd.CommandText =  Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

			' The table name is bracketed, and the row is matched only by the primary-key
			' condition, so each command removes at most the row with that key.
			cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
			Return cmd
    	End Function


		''' <summary>
		''' Sets the one parameter order shared by the insert and update commands. Moving the key
		''' away from the last position would break the trailing "?" in the INSERT text.
		''' </summary>
		Private Sub CreateParameters(cmd As UAUADODB.Command)
	
			cmd.Parameters.Append(Parameters.AtInat_CfgAtdWeb)
			cmd.Parameters.Append(Parameters.UsrResp_CfgAtdWeb)
			cmd.Parameters.Append(Parameters.NumCanalComunicacao_CfgAtdWeb)
			cmd.Parameters.Append(Parameters.PermiteAcompanhamento_CfgAtdWeb)
			cmd.Parameters.Append(Parameters.RetorAten_CfgAtdWeb)
			cmd.Parameters.Append(Parameters.VisualizaAtendCategUauWeb_CfgAtdWeb)
				
			' Appended last on purpose: the INSERT text uses its final "?" for the
			' SCOPE_IDENTITY() result, and that placeholder maps to the last parameter.
			cmd.Parameters.Append(Parameters.Num_CfgAtdWeb)
		End Sub

		''' <summary>
		''' The single key column. The name must match ColumnNames.Num_CfgAtdWeb and the parameter
		''' name without its "@", because the base builds the key conditions from it.
		''' </summary>
		Protected Overrides Function GetPrimaryKeyFields() as String()
			Return New String(){"Num_CfgAtdWeb"}
		End Function

		''' <summary>
		''' The same column is reported as the identity, which agrees with the INSERT command
		''' reading it back from SCOPE_IDENTITY().
		''' </summary>
		Protected Overrides Function GetIdentityField() as String
			Return "Num_CfgAtdWeb"
		End Function

        Public Sub Item(ByVal Index As Integer)
            ' Any index at or past RowCount leaves the cursor on the last row: Rewind, then
            ' RowCount - 1 calls to MoveNext. With 3 rows and Index 5, two moves reach the last
            ' row. With no rows, every Index lands here and the loop does not run.
            If Index >= Me.RowCount() Then

                Me.Rewind()
                For index1 As Integer = 0 To Me.RowCount() - 2
                    Me.MoveNext()
                Next
                Exit Sub

            End If

            ' Zero or any negative Index leaves the cursor on the first row.
            If Index <= 0 Then

                Me.Rewind()
                Exit Sub

            End If

            ' Otherwise the cursor moves Index steps from the first row, so positions count from
            ' zero. With Index 2, two MoveNext calls land on the third row.
            Me.Rewind()
            For index1 As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        End Sub

#Region "Parameters"
		''' <summary>
		''' Factory for the typed ADO parameters, one per column. Each read calls
		''' CriaADODBAParameter again, and the names carry an "@" prefix that the insert builder
		''' strips to get column names.
		''' </summary>
		<ComVisible(False)>
		Public class Parameters 
		
			Public Shared ReadOnly Property Num_CfgAtdWeb() As UAUADODB.Parameter
				Get
					' The size argument is 0 for the fixed-width types (Int, TinyInt, Bit). Only
					' the VarChar column passes a length.
					Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_CfgAtdWeb", System.Data.SqlDbType.Int, 0)
				End Get
			End Property

			Public Shared ReadOnly Property AtInat_CfgAtdWeb() As UAUADODB.Parameter
				Get
					Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AtInat_CfgAtdWeb", System.Data.SqlDbType.TinyInt, 0)
				End Get
			End Property

			Public Shared ReadOnly Property UsrResp_CfgAtdWeb() As UAUADODB.Parameter
				Get
					' UsrResp_CfgAtdWeb is declared as VarChar with a length of 8.
					Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrResp_CfgAtdWeb", System.Data.SqlDbType.VarChar, 8)
				End Get
			End Property

			Public Shared ReadOnly Property NumCanalComunicacao_CfgAtdWeb() As UAUADODB.Parameter
				Get
					Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumCanalComunicacao_CfgAtdWeb", System.Data.SqlDbType.Int, 0)
				End Get
			End Property

			Public Shared ReadOnly Property PermiteAcompanhamento_CfgAtdWeb() As UAUADODB.Parameter
				Get
					' Three columns are Bit, and they surface as Boolean properties on the entity.
					Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PermiteAcompanhamento_CfgAtdWeb", System.Data.SqlDbType.Bit, 0)
				End Get
			End Property

			Public Shared ReadOnly Property RetorAten_CfgAtdWeb() As UAUADODB.Parameter
				Get
					Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@RetorAten_CfgAtdWeb", System.Data.SqlDbType.Bit, 0)
				End Get
			End Property

			Public Shared ReadOnly Property VisualizaAtendCategUauWeb_CfgAtdWeb() As UAUADODB.Parameter
				Get
					Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@VisualizaAtendCategUauWeb_CfgAtdWeb", System.Data.SqlDbType.Bit, 0)
				End Get
			End Property

		End Class
#End Region	
		
#Region "ColumnNames"

	    ''' <summary>
	    ''' A COM-exposed copy of the column names served as read-only properties and reached
	    ''' through ColumnNamesCOM. Its strings must stay identical to the constants in ColumnNames.
	    ''' </summary>
	    <Microsoft.VisualBasic.ComClass()> _
		Public Class ConfigAtendimentoUAUWEBColumnNames
     		Public  ReadOnly Property Num_CfgAtdWeb() As String
			    Get
				    Return "Num_CfgAtdWeb"
			    End Get
		    End Property

     		Public  ReadOnly Property AtInat_CfgAtdWeb() As String
			    Get
				    Return "AtInat_CfgAtdWeb"
			    End Get
		    End Property

     		Public  ReadOnly Property UsrResp_CfgAtdWeb() As String
			    Get
				    Return "UsrResp_CfgAtdWeb"
			    End Get
		    End Property

     		Public  ReadOnly Property NumCanalComunicacao_CfgAtdWeb() As String
			    Get
				    Return "NumCanalComunicacao_CfgAtdWeb"
			    End Get
		    End Property

     		Public  ReadOnly Property PermiteAcompanhamento_CfgAtdWeb() As String
			    Get
				    Return "PermiteAcompanhamento_CfgAtdWeb"
			    End Get
		    End Property

     		Public  ReadOnly Property RetorAten_CfgAtdWeb() As String
			    Get
				    Return "RetorAten_CfgAtdWeb"
			    End Get
		    End Property

     		Public  ReadOnly Property VisualizaAtendCategUauWeb_CfgAtdWeb() As String
			    Get
				    Return "VisualizaAtendCategUauWeb_CfgAtdWeb"
			    End Get
		    End Property

	End Class

		''' <summary>
		''' Column names as constants for .NET callers. The where, join and null-check code all look
		''' up columns by these strings.
		''' </summary>
		<ComVisible(False)>
		Public Class ColumnNames
		
			Public Const Num_CfgAtdWeb As String = "Num_CfgAtdWeb"
			Public Const AtInat_CfgAtdWeb As String = "AtInat_CfgAtdWeb"
			Public Const UsrResp_CfgAtdWeb As String = "UsrResp_CfgAtdWeb"
			Public Const NumCanalComunicacao_CfgAtdWeb As String = "NumCanalComunicacao_CfgAtdWeb"
			Public Const PermiteAcompanhamento_CfgAtdWeb As String = "PermiteAcompanhamento_CfgAtdWeb"
			Public Const RetorAten_CfgAtdWeb As String = "RetorAten_CfgAtdWeb"
			Public Const VisualizaAtendCategUauWeb_CfgAtdWeb As String = "VisualizaAtendCategUauWeb_CfgAtdWeb"
	End Class
#End Region	

#Region "MyFields"
		''' <summary>
		''' Private storage for the Field references used by the typed properties. It has no logic;
		''' the base GetField receives the slot and the name on each access.
		''' </summary>
		Private Class MyFields

			Private _Num_CfgAtdWeb As UAUADODB.Field
			Private _AtInat_CfgAtdWeb As UAUADODB.Field
			Private _UsrResp_CfgAtdWeb As UAUADODB.Field
			Private _NumCanalComunicacao_CfgAtdWeb As UAUADODB.Field
			Private _PermiteAcompanhamento_CfgAtdWeb As UAUADODB.Field
			Private _RetorAten_CfgAtdWeb As UAUADODB.Field
			Private _VisualizaAtendCategUauWeb_CfgAtdWeb As UAUADODB.Field

			Public Property Num_CfgAtdWeb As UAUADODB.Field
				Get
					Return _Num_CfgAtdWeb
				End Get
				Set
					_Num_CfgAtdWeb = value
				End Set
			End Property

			Public Property AtInat_CfgAtdWeb As UAUADODB.Field
				Get
					Return _AtInat_CfgAtdWeb
				End Get
				Set
					_AtInat_CfgAtdWeb = value
				End Set
			End Property

			Public Property UsrResp_CfgAtdWeb As UAUADODB.Field
				Get
					Return _UsrResp_CfgAtdWeb
				End Get
				Set
					_UsrResp_CfgAtdWeb = value
				End Set
			End Property

			Public Property NumCanalComunicacao_CfgAtdWeb As UAUADODB.Field
				Get
					Return _NumCanalComunicacao_CfgAtdWeb
				End Get
				Set
					_NumCanalComunicacao_CfgAtdWeb = value
				End Set
			End Property

			Public Property PermiteAcompanhamento_CfgAtdWeb As UAUADODB.Field
				Get
					Return _PermiteAcompanhamento_CfgAtdWeb
				End Get
				Set
					_PermiteAcompanhamento_CfgAtdWeb = value
				End Set
			End Property

			Public Property RetorAten_CfgAtdWeb As UAUADODB.Field
				Get
					Return _RetorAten_CfgAtdWeb
				End Get
				Set
					_RetorAten_CfgAtdWeb = value
				End Set
			End Property

			Public Property VisualizaAtendCategUauWeb_CfgAtdWeb As UAUADODB.Field
				Get
					Return _VisualizaAtendCategUauWeb_CfgAtdWeb
				End Get
				Set
					_VisualizaAtendCategUauWeb_CfgAtdWeb = value
				End Set
			End Property

		End Class
#End Region

#Region "Properties" 
		''' <summary>
		''' Each typed property reads or writes the current row through the base Get/Set helper for
		''' its type. The column name string passed to GetField must match the database column
		''' exactly.
		''' </summary>
		Public Overridable Property Num_CfgAtdWeb As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.Num_CfgAtdWeb, "Num_CfgAtdWeb"))
			End Get
			Set
				MyBase.SetInteger(MyBase.GetField(fields.Num_CfgAtdWeb, "Num_CfgAtdWeb"), value)
			End Set
		End Property

		''' <summary>
		''' The TinyInt column is exposed as Byte, which limits values to 0 through 255.
		''' </summary>
		Public Overridable Property AtInat_CfgAtdWeb As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.AtInat_CfgAtdWeb, "AtInat_CfgAtdWeb"))
			End Get
			Set
				MyBase.SetByte(MyBase.GetField(fields.AtInat_CfgAtdWeb, "AtInat_CfgAtdWeb"), value)
			End Set
		End Property

		Public Overridable Property UsrResp_CfgAtdWeb As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.UsrResp_CfgAtdWeb, "UsrResp_CfgAtdWeb"))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(fields.UsrResp_CfgAtdWeb, "UsrResp_CfgAtdWeb"), Value)
			End Set
		End Property

		Public Overridable Property NumCanalComunicacao_CfgAtdWeb As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.NumCanalComunicacao_CfgAtdWeb, "NumCanalComunicacao_CfgAtdWeb"))
			End Get
			Set
				MyBase.SetInteger(MyBase.GetField(fields.NumCanalComunicacao_CfgAtdWeb, "NumCanalComunicacao_CfgAtdWeb"), value)
			End Set
		End Property

		Public Overridable Property PermiteAcompanhamento_CfgAtdWeb As Boolean
			Get
				Return MyBase.GetBoolean(MyBase.GetField(fields.PermiteAcompanhamento_CfgAtdWeb, "PermiteAcompanhamento_CfgAtdWeb"))
			End Get
			Set
				MyBase.SetBoolean(MyBase.GetField(fields.PermiteAcompanhamento_CfgAtdWeb, "PermiteAcompanhamento_CfgAtdWeb"), value)
			End Set
		End Property

		Public Overridable Property RetorAten_CfgAtdWeb As Boolean
			Get
				Return MyBase.GetBoolean(MyBase.GetField(fields.RetorAten_CfgAtdWeb, "RetorAten_CfgAtdWeb"))
			End Get
			Set
				MyBase.SetBoolean(MyBase.GetField(fields.RetorAten_CfgAtdWeb, "RetorAten_CfgAtdWeb"), value)
			End Set
		End Property

		Public Overridable Property VisualizaAtendCategUauWeb_CfgAtdWeb As Boolean
			Get
				Return MyBase.GetBoolean(MyBase.GetField(fields.VisualizaAtendCategUauWeb_CfgAtdWeb, "VisualizaAtendCategUauWeb_CfgAtdWeb"))
			End Get
			Set
				MyBase.SetBoolean(MyBase.GetField(fields.VisualizaAtendCategUauWeb_CfgAtdWeb, "VisualizaAtendCategUauWeb_CfgAtdWeb"), value)
			End Set
		End Property

#End Region

#Region "String Properties" 

		''' <summary>
		''' Each string property maps a null column to String.Empty and a String.Empty value back to
		''' null. Other text is converted by the base SetXAsString helper and then stored through
		''' the typed property.
		''' </summary>
		Public Overridable Property s_Num_CfgAtdWeb As String
			Get
				If Me.IsColumnNull(ColumnNames.Num_CfgAtdWeb) Then
					Return String.Empty
				End If
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_CfgAtdWeb, "Num_CfgAtdWeb"))
			End Get
			Set
				' Assigning "" nulls the column instead of parsing, so s_Num_CfgAtdWeb = "" stores
				' null, and reading it back returns "" without calling GetIntegerAsString.
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Num_CfgAtdWeb)
				Else
					Me.Num_CfgAtdWeb = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_AtInat_CfgAtdWeb As String
			Get
				If Me.IsColumnNull(ColumnNames.AtInat_CfgAtdWeb) Then
					Return String.Empty
				End If
				Return MyBase.GetByteAsString(MyBase.GetField(fields.AtInat_CfgAtdWeb, "AtInat_CfgAtdWeb"))
			End Get
			Set
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.AtInat_CfgAtdWeb)
				Else
					Me.AtInat_CfgAtdWeb = MyBase.SetByteAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_UsrResp_CfgAtdWeb As String
			Get
				If Me.IsColumnNull(ColumnNames.UsrResp_CfgAtdWeb) Then
					Return String.Empty
				End If
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrResp_CfgAtdWeb, "UsrResp_CfgAtdWeb"))
			End Get
			Set
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.UsrResp_CfgAtdWeb)
				Else
					Me.UsrResp_CfgAtdWeb = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_NumCanalComunicacao_CfgAtdWeb As String
			Get
				If Me.IsColumnNull(ColumnNames.NumCanalComunicacao_CfgAtdWeb) Then
					Return String.Empty
				End If
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCanalComunicacao_CfgAtdWeb, "NumCanalComunicacao_CfgAtdWeb"))
			End Get
			Set
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.NumCanalComunicacao_CfgAtdWeb)
				Else
					Me.NumCanalComunicacao_CfgAtdWeb = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_PermiteAcompanhamento_CfgAtdWeb As String
			Get
				If Me.IsColumnNull(ColumnNames.PermiteAcompanhamento_CfgAtdWeb) Then
					Return String.Empty
				End If
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.PermiteAcompanhamento_CfgAtdWeb, "PermiteAcompanhamento_CfgAtdWeb"))
			End Get
			Set
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.PermiteAcompanhamento_CfgAtdWeb)
				Else
					Me.PermiteAcompanhamento_CfgAtdWeb = MyBase.SetBooleanAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_RetorAten_CfgAtdWeb As String
			Get
				If Me.IsColumnNull(ColumnNames.RetorAten_CfgAtdWeb) Then
					Return String.Empty
				End If
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.RetorAten_CfgAtdWeb, "RetorAten_CfgAtdWeb"))
			End Get
			Set
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.RetorAten_CfgAtdWeb)
				Else
					Me.RetorAten_CfgAtdWeb = MyBase.SetBooleanAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_VisualizaAtendCategUauWeb_CfgAtdWeb As String
			Get
				If Me.IsColumnNull(ColumnNames.VisualizaAtendCategUauWeb_CfgAtdWeb) Then
					Return String.Empty
				End If
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.VisualizaAtendCategUauWeb_CfgAtdWeb, "VisualizaAtendCategUauWeb_CfgAtdWeb"))
			End Get
			Set
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.VisualizaAtendCategUauWeb_CfgAtdWeb)
				Else
					Me.VisualizaAtendCategUauWeb_CfgAtdWeb = MyBase.SetBooleanAsString(value)
				End If
			End Set
		End Property


#End Region  

#Region "Join Clause"
		''' <summary>
		''' Wraps one JoinParameter and exposes join conditions by column. A JoinClause does not own
		''' the conditions; they live in the JoinParameter's JoinConditions, keyed by a string.
		''' </summary>
		<ComVisible(False)>
		Public Class JoinClause

			Public Sub New(ByVal JParameter As JoinParameter)
				Me._joinparameter = JParameter
			End Sub

			''' <summary>
			''' The tear-off works on the same JoinParameter, so conditions it creates are visible
			''' to AddJoinCondition here, and the reverse also holds.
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
			''' Adds a column from the joined table to the result set, forwarding the name
			''' unchanged.
			''' </summary>
			Public Sub AddResultColumn(ByVal ColumnName As String)

				_joinparameter.AddResultColumnFromJoinedTable(ColumnName)

			End Sub

			Public Sub ClearResultColumn()

				_joinparameter.ClearResultColumnFromJoinedTable()

			End Sub

			''' <summary>
			''' Clears the shared condition dictionary and the cached properties together. Without
			''' clearing the caches, the properties would go on returning conditions that are no
			''' longer in JoinConditions.
			''' </summary>
			Protected Sub ClearJoinConditions()

                Me._joinparameter.JoinConditions.Clear()
                Me._Num_CfgAtdWeb_J = Nothing
                Me._AtInat_CfgAtdWeb_J = Nothing
                Me._UsrResp_CfgAtdWeb_J = Nothing
                Me._NumCanalComunicacao_CfgAtdWeb_J = Nothing
                Me._PermiteAcompanhamento_CfgAtdWeb_J = Nothing
                Me._RetorAten_CfgAtdWeb_J = Nothing
                Me._VisualizaAtendCategUauWeb_CfgAtdWeb_J = Nothing
			End Sub

			''' <summary>
			''' Returns the condition for a column, creating it on first request. A second call with
			''' the same key returns the existing condition and ignores the Operand passed with it.
			''' </summary>
			Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As  WhereParameter.Operand=WhereParameter.Operand.Equal) As JoinCondition


    			Dim JoinKey As String

    			' With no source clause, the key is the bare column name: "@Num_CfgAtdWeb" becomes
    			' "Num_CfgAtdWeb". That is the same key the tear-off properties use, so both
    			' routes share one entry.
    			If FromJoinClause Is Nothing Then

        			JoinKey = ColumnParameter.Name.Replace("@", "")

    			Else

        			' With a source clause, the key is qualified by that clause's alias. For alias
        			' "c" it becomes "[c].[Num_CfgAtdWeb]", so conditions against different joined
        			' tables do not collide.
        			JoinKey = "[" &  FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"

    			End If

    			If _joinparameter.JoinConditions.ContainsKey(JoinKey) Then

        			Return _joinparameter.JoinConditions.Item(JoinKey)

    			Else

        			' Unlike the tear-off properties, this passes Nothing for the final argument,
        			' where the tear-off passes the table name.
        			Dim _joinCondition as JoinCondition = New JoinCondition(JoinKey, ColumnParameter, "", Operand, False, Nothing, Nothing)
					_joinparameter.AddJoinCondition(_joinCondition)

        			Return _joinCondition

    			End If

			End Function

			''' <summary>
			''' Caches the first condition returned by the tear-off. Because JoinsProxy builds a new
			''' JoinClause on every lookup, this cache lasts only as long as that JoinClause object;
			''' the dictionary check in the tear-off still returns the same condition.
			''' </summary>
			Public ReadOnly Property Num_CfgAtdWeb() As JoinCondition 
				Get
	                If (_Num_CfgAtdWeb_J Is Nothing) Then
	                    _Num_CfgAtdWeb_J = TearOff.Num_CfgAtdWeb
	                End If
	                Return _Num_CfgAtdWeb_J
				End Get
			End Property


			Public ReadOnly Property AtInat_CfgAtdWeb() As JoinCondition 
				Get
	                If (_AtInat_CfgAtdWeb_J Is Nothing) Then
	                    _AtInat_CfgAtdWeb_J = TearOff.AtInat_CfgAtdWeb
	                End If
	                Return _AtInat_CfgAtdWeb_J
				End Get
			End Property


			Public ReadOnly Property UsrResp_CfgAtdWeb() As JoinCondition 
				Get
	                If (_UsrResp_CfgAtdWeb_J Is Nothing) Then
	                    _UsrResp_CfgAtdWeb_J = TearOff.UsrResp_CfgAtdWeb
	                End If
	                Return _UsrResp_CfgAtdWeb_J
				End Get
			End Property


			Public ReadOnly Property NumCanalComunicacao_CfgAtdWeb() As JoinCondition 
				Get
	                If (_NumCanalComunicacao_CfgAtdWeb_J Is Nothing) Then
	                    _NumCanalComunicacao_CfgAtdWeb_J = TearOff.NumCanalComunicacao_CfgAtdWeb
	                End If
	                Return _NumCanalComunicacao_CfgAtdWeb_J
				End Get
			End Property


			Public ReadOnly Property PermiteAcompanhamento_CfgAtdWeb() As JoinCondition 
				Get
	                If (_PermiteAcompanhamento_CfgAtdWeb_J Is Nothing) Then
	                    _PermiteAcompanhamento_CfgAtdWeb_J = TearOff.PermiteAcompanhamento_CfgAtdWeb
	                End If
	                Return _PermiteAcompanhamento_CfgAtdWeb_J
				End Get
			End Property


			Public ReadOnly Property RetorAten_CfgAtdWeb() As JoinCondition 
				Get
	                If (_RetorAten_CfgAtdWeb_J Is Nothing) Then
	                    _RetorAten_CfgAtdWeb_J = TearOff.RetorAten_CfgAtdWeb
	                End If
	                Return _RetorAten_CfgAtdWeb_J
				End Get
			End Property


			Public ReadOnly Property VisualizaAtendCategUauWeb_CfgAtdWeb() As JoinCondition 
				Get
	                If (_VisualizaAtendCategUauWeb_CfgAtdWeb_J Is Nothing) Then
	                    _VisualizaAtendCategUauWeb_CfgAtdWeb_J = TearOff.VisualizaAtendCategUauWeb_CfgAtdWeb
	                End If
	                Return _VisualizaAtendCategUauWeb_CfgAtdWeb_J
				End Get
			End Property

		
#Region "TearOff's"
			''' <summary>
			''' Looks up or adds a condition per column in the JoinParameter's JoinConditions, keyed
			''' by the ColumnNames constant. Repeated reads return the stored condition rather than
			''' adding a duplicate.
			''' </summary>
			<ComVisible(False)>
			Public class TearOffJoinParameter

				Public Sub New(ByVal clause As JoinParameter)
					Me._clause = clause
				End Sub
		
	
		Public ReadOnly Property Num_CfgAtdWeb() As JoinCondition
			Get

                ' Checking the dictionary first keeps one condition per column key, whether the
                ' condition was created here or by AddJoinCondition with no source clause.
                If (_clause.JoinConditions.ContainsKey(ColumnNames.Num_CfgAtdWeb)) Then
                    Return _clause.JoinConditions(ColumnNames.Num_CfgAtdWeb)
                End If
				' New conditions default to Equal and carry the table name
				' "ConfigAtendimentoUAUWEB" as their final argument.
				Dim where As JoinCondition = New JoinCondition(ColumnNames.Num_CfgAtdWeb, Parameters.Num_CfgAtdWeb, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigAtendimentoUAUWEB")
				Me._clause.AddJoinCondition(where)
				Return where

			End Get
		End Property

		Public ReadOnly Property AtInat_CfgAtdWeb() As JoinCondition
			Get

                If (_clause.JoinConditions.ContainsKey(ColumnNames.AtInat_CfgAtdWeb)) Then
                    Return _clause.JoinConditions(ColumnNames.AtInat_CfgAtdWeb)
                End If
				Dim where As JoinCondition = New JoinCondition(ColumnNames.AtInat_CfgAtdWeb, Parameters.AtInat_CfgAtdWeb, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigAtendimentoUAUWEB")
				Me._clause.AddJoinCondition(where)
				Return where

			End Get
		End Property

		Public ReadOnly Property UsrResp_CfgAtdWeb() As JoinCondition
			Get

                If (_clause.JoinConditions.ContainsKey(ColumnNames.UsrResp_CfgAtdWeb)) Then
                    Return _clause.JoinConditions(ColumnNames.UsrResp_CfgAtdWeb)
                End If
				Dim where As JoinCondition = New JoinCondition(ColumnNames.UsrResp_CfgAtdWeb, Parameters.UsrResp_CfgAtdWeb, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigAtendimentoUAUWEB")
				Me._clause.AddJoinCondition(where)
				Return where

			End Get
		End Property

		Public ReadOnly Property NumCanalComunicacao_CfgAtdWeb() As JoinCondition
			Get

                If (_clause.JoinConditions.ContainsKey(ColumnNames.NumCanalComunicacao_CfgAtdWeb)) Then
                    Return _clause.JoinConditions(ColumnNames.NumCanalComunicacao_CfgAtdWeb)
                End If
				Dim where As JoinCondition = New JoinCondition(ColumnNames.NumCanalComunicacao_CfgAtdWeb, Parameters.NumCanalComunicacao_CfgAtdWeb, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigAtendimentoUAUWEB")
				Me._clause.AddJoinCondition(where)
				Return where

			End Get
		End Property

		Public ReadOnly Property PermiteAcompanhamento_CfgAtdWeb() As JoinCondition
			Get

                If (_clause.JoinConditions.ContainsKey(ColumnNames.PermiteAcompanhamento_CfgAtdWeb)) Then
                    Return _clause.JoinConditions(ColumnNames.PermiteAcompanhamento_CfgAtdWeb)
                End If
				Dim where As JoinCondition = New JoinCondition(ColumnNames.PermiteAcompanhamento_CfgAtdWeb, Parameters.PermiteAcompanhamento_CfgAtdWeb, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigAtendimentoUAUWEB")
				Me._clause.AddJoinCondition(where)
				Return where

			End Get
		End Property

		Public ReadOnly Property RetorAten_CfgAtdWeb() As JoinCondition
			Get

                If (_clause.JoinConditions.ContainsKey(ColumnNames.RetorAten_CfgAtdWeb)) Then
                    Return _clause.JoinConditions(ColumnNames.RetorAten_CfgAtdWeb)
                End If
				Dim where As JoinCondition = New JoinCondition(ColumnNames.RetorAten_CfgAtdWeb, Parameters.RetorAten_CfgAtdWeb, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigAtendimentoUAUWEB")
				Me._clause.AddJoinCondition(where)
				Return where

			End Get
		End Property

		Public ReadOnly Property VisualizaAtendCategUauWeb_CfgAtdWeb() As JoinCondition
			Get

                If (_clause.JoinConditions.ContainsKey(ColumnNames.VisualizaAtendCategUauWeb_CfgAtdWeb)) Then
                    Return _clause.JoinConditions(ColumnNames.VisualizaAtendCategUauWeb_CfgAtdWeb)
                End If
				Dim where As JoinCondition = New JoinCondition(ColumnNames.VisualizaAtendCategUauWeb_CfgAtdWeb, Parameters.VisualizaAtendCategUauWeb_CfgAtdWeb, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigAtendimentoUAUWEB")
				Me._clause.AddJoinCondition(where)
				Return where

			End Get
		End Property


				Private _clause as JoinParameter
			End Class
#End Region	' TearOff's

			''' <summary>
			''' Per-JoinClause caches of the conditions, reset by ClearJoinConditions.
			''' </summary>
			Private _Num_CfgAtdWeb_J As JoinCondition = Nothing
			Private _AtInat_CfgAtdWeb_J As JoinCondition = Nothing
			Private _UsrResp_CfgAtdWeb_J As JoinCondition = Nothing
			Private _NumCanalComunicacao_CfgAtdWeb_J As JoinCondition = Nothing
			Private _PermiteAcompanhamento_CfgAtdWeb_J As JoinCondition = Nothing
			Private _RetorAten_CfgAtdWeb_J As JoinCondition = Nothing
			Private _VisualizaAtendCategUauWeb_CfgAtdWeb_J As JoinCondition = Nothing

			Private _joinparameter As JoinParameter
			Private _tearOff As TearOffJoinParameter

		End Class

        ''' <summary>
        ''' A join list whose indexer wraps the JoinParameter for an alias in a new JoinClause on
        ''' each access.
        ''' </summary>
        <ComVisible(False)>
        Public Class JoinsProxy
            Inherits DynamicQuery.ListJoinsParameter
            Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
                Get

                    If Me.Contains(JoinedAlias) Then

                        ' A new wrapper is made for every lookup. Any state held only in a
                        ' JoinClause, such as its cached conditions, is not kept between two
                        ' Joins(alias) reads.
                        Return New JoinClause(MyBase.Item(JoinedAlias))

                    Else

                        ' An alias that is not in the list gives Nothing, so callers must check
                        ' before using the result.
                        Return Nothing

                    End If

                End Get
            End Property
        End Class

		''' <summary>
		''' Created on first read and handed to the Query once through SetJoins. The query and this
		''' property then share the same list.
		''' </summary>
		Public ReadOnly Property Joins() As JoinsProxy
			Get			

                If (_joins Is Nothing) Then
					_joins = New JoinsProxy()
                    Query.SetJoins(_joins)
				End If
				Return _joins
			End Get
		End Property
		Private _joins As JoinsProxy = Nothing

#End Region 
		
		
#Region "BLL Auto Genereted"

        ''' <summary>
        ''' Single validation entry point for AddNew, Insert and Alter. The Catch rethrows with a
        ''' bare Throw, so the original exception and its stack pass through unchanged.
        ''' </summary>
        Private Sub ValidaDados(objConfigAtendimentoUAUWEBInfo as ConfigAtendimentoUAUWEBInfo)
           
            Try
                ValidaDadosNotNull(objConfigAtendimentoUAUWEBInfo)
            Catch excecao As Exception
                Throw
            End Try

        End Sub


        Private Sub ValidaDELETE(Num_CfgAtdWeb as Integer)


        End Sub


        ''' <summary>
        ''' Collects validation messages in Erros and throws ExceptionValoresInvalidos only when the
        ''' text is non-empty.
        ''' </summary>
        Private Sub ValidaDadosNotNull(objConfigAtendimentoUAUWEBInfo as ConfigAtendimentoUAUWEBInfo)

            Dim Erros as String = ""

            Try
                ' Nothing is appended to Erros in the lines above, so this check passes and no
                ' exception is raised here.
                If (Erros <> "") Then

                    Throw New ExceptionValoresInvalidos("", Erros)

                End If

            Catch excecao As Exception

                Throw

            End Try

        End Sub


        ''' <summary>
        ''' Places the Info values into a row: the row already loaded with that key if one is found,
        ''' otherwise a new row. The key itself is never copied, since it comes from the table's
        ''' identity.
        ''' </summary>
        Public Overloads Sub AddNew(objConfigAtendimentoUAUWEBInfo As ConfigAtendimentoUAUWEBInfo)
            Try
                ValidaDados(objConfigAtendimentoUAUWEBInfo)

                ' FindByPrimaryKey runs only when rows are loaded. With an empty rowset a new row
                ' is added directly.
                If Me.RowCount <> 0 Then

                    Me.FindByPrimaryKey(objConfigAtendimentoUAUWEBInfo) 

                    ' EOF after the search means no loaded row has this key, so a new row is
                    ' added. Otherwise the found row stays current and is overwritten in place.
                    If Me.DefaultView.EOF Then

                        MyBase.AddNew()

                    End If

                Else

                    MyBase.AddNew()

                End If
                
                ' AtInat and RetorAten are copied as plain values without a null check. The other
                ' columns copy null through SetColumnNull, so a null UsrResp in the Info leaves
                ' the row's UsrResp null.
                Me.AtInat_CfgAtdWeb = objConfigAtendimentoUAUWEBInfo.AtInat_CfgAtdWeb
				            If objConfigAtendimentoUAUWEBInfo.IsColumnNull(objConfigAtendimentoUAUWEBInfo.ColumnNames.UsrResp_CfgAtdWeb) Then
				                Me.SetColumnNull(objConfigAtendimentoUAUWEBInfo.ColumnNames.UsrResp_CfgAtdWeb)
				            Else
				                Me.UsrResp_CfgAtdWeb = objConfigAtendimentoUAUWEBInfo.UsrResp_CfgAtdWeb
				            End If
				
				            If objConfigAtendimentoUAUWEBInfo.IsColumnNull(objConfigAtendimentoUAUWEBInfo.ColumnNames.NumCanalComunicacao_CfgAtdWeb) Then
				                Me.SetColumnNull(objConfigAtendimentoUAUWEBInfo.ColumnNames.NumCanalComunicacao_CfgAtdWeb)
				            Else
				                Me.NumCanalComunicacao_CfgAtdWeb = objConfigAtendimentoUAUWEBInfo.NumCanalComunicacao_CfgAtdWeb
				            End If
				
				            If objConfigAtendimentoUAUWEBInfo.IsColumnNull(objConfigAtendimentoUAUWEBInfo.ColumnNames.PermiteAcompanhamento_CfgAtdWeb) Then
				                Me.SetColumnNull(objConfigAtendimentoUAUWEBInfo.ColumnNames.PermiteAcompanhamento_CfgAtdWeb)
				            Else
				                Me.PermiteAcompanhamento_CfgAtdWeb = objConfigAtendimentoUAUWEBInfo.PermiteAcompanhamento_CfgAtdWeb
				            End If
				
				' Like AtInat, RetorAten is copied directly, so a null in the Info arrives here as
				' whatever value the Info property returns.
				Me.RetorAten_CfgAtdWeb = objConfigAtendimentoUAUWEBInfo.RetorAten_CfgAtdWeb
				            If objConfigAtendimentoUAUWEBInfo.IsColumnNull(objConfigAtendimentoUAUWEBInfo.ColumnNames.VisualizaAtendCategUauWeb_CfgAtdWeb) Then
				                Me.SetColumnNull(objConfigAtendimentoUAUWEBInfo.ColumnNames.VisualizaAtendCategUauWeb_CfgAtdWeb)
				            Else
				                Me.VisualizaAtendCategUauWeb_CfgAtdWeb = objConfigAtendimentoUAUWEBInfo.VisualizaAtendCategUauWeb_CfgAtdWeb
				            End If
				
            Catch excecao As Exception

                Throw

            End Try
        End Sub


        ''' <summary>
        ''' Validates, lets the base insert the Info, and returns Num_CfgAtdWeb as held by the Info
        ''' after that call. The insert command delivers the SCOPE_IDENTITY() value through the
        ''' key's output parameter.
        ''' </summary>
        Public Function Insert(objConfigAtendimentoUAUWEBInfo As ConfigAtendimentoUAUWEBInfo) As Integer
            Try
                ValidaDados(objConfigAtendimentoUAUWEBInfo)

                MyBase.Insert(objConfigAtendimentoUAUWEBInfo)

                ' The return value is read from the Info, not from this entity's row.
                Return objConfigAtendimentoUAUWEBInfo.Num_CfgAtdWeb

            Catch excecao As Exception

                Throw

            End Try

        End Function


        ''' <summary>
        ''' Validates and then hands the whole Info to the base Alter. The update command built by
        ''' GetUpdateCommand uses the key parameter appended last.
        ''' </summary>
        Public Sub Alter(objConfigAtendimentoUAUWEBInfo As ConfigAtendimentoUAUWEBInfo)
            Try
                ValidaDados(objConfigAtendimentoUAUWEBInfo)

                MyBase.Alter(objConfigAtendimentoUAUWEBInfo)

            Catch excecao As Exception

                Throw

            End Try

        End Sub


        ''' <summary>
        ''' Builds an Info carrying only the key and passes it to the Info overload, so both
        ''' overloads follow the same delete path.
        ''' </summary>
        Public Sub Delete(Num_CfgAtdWeb as Integer)
            Try
                ValidaDELETE(Num_CfgAtdWeb)

                Dim _Info As New ConfigAtendimentoUAUWEBInfo()
                _Info.Num_CfgAtdWeb = Num_CfgAtdWeb

                Delete(_Info)

            Catch excecao As Exception

                Throw

            End Try

        End Sub

        ''' <summary>
        ''' Deletes the row in the database through the base and then removes the same key from the
        ''' rows loaded in memory, so the loaded rows no longer show it.
        ''' </summary>
        Public Sub Delete(objConfigAtendimentoUAUWEBInfo As ConfigAtendimentoUAUWEBInfo)
            Dim dao As New ConfigAtendimentoUAUWEB

            Try
                ValidaDELETE(objConfigAtendimentoUAUWEBInfo.Num_CfgAtdWeb)

                ' The database delete happens first. If it throws, the Catch rethrows, and the
                ' loaded rows are left as they were.
                MyBase.Delete(objConfigAtendimentoUAUWEBInfo)

                ' Syncing is skipped when nothing is loaded, since no local row can hold the key.
                If Me.RowCount <> 0 Then
                
                    ' Saves the cursor position and filter, because FindByPrimaryKey moves the
                    ' cursor. RestaurarPosicaoFiltro below puts them back.
                    Me.ArmazenarPosicaoEFiltro()
                
                    Dim _Info As ConfigAtendimentoUAUWEBInfo = New ConfigAtendimentoUAUWEBInfo()
                    _Info.Num_CfgAtdWeb = objConfigAtendimentoUAUWEBInfo.Num_CfgAtdWeb
                    Me.FindByPrimaryKey(_Info)

                    If Not Me.DefaultView.EOF Then
                        ' Removes only the current row, the one found by key, and then accepts
                        ' that change, so the local rowset does not try to delete it again on a
                        ' later save.
                        Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                        Me.AcceptChanges(AffectEnum.adAffectCurrent)
                    End If

                    ' Restores the saved position and filter whether or not the key was found
                    ' locally.
                    Me.RestaurarPosicaoFiltro()

                End If

            Catch excecao As Exception

                Throw

            End Try

        End Sub


        ''' <summary>
        ''' Copies the current row into a new Info. Columns that are null in the row keep the Info's
        ''' default values instead of being assigned.
        ''' </summary>
        Public Function GetInfoData() As ConfigAtendimentoUAUWEBInfo

            Dim _InfoData as ConfigAtendimentoUAUWEBInfo = New ConfigAtendimentoUAUWEBInfo()
	
			' An info with default values comes back when DefaultView is at BOF or EOF, as it is
			' when there is no current row.
			If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
				' Num_CfgAtdWeb, AtInat_CfgAtdWeb and RetorAten_CfgAtdWeb are copied without a
				' null check. The other four are read only when the column is not null.
				_InfoData.Num_CfgAtdWeb =  Me.Num_CfgAtdWeb
				_InfoData.AtInat_CfgAtdWeb =  Me.AtInat_CfgAtdWeb
				            ' The null checks use literal column names that must match the
				            ' ColumnNames constants.
				            If Not Me.IsColumnNull("UsrResp_CfgAtdWeb") Then
				                _InfoData.UsrResp_CfgAtdWeb =  Me.UsrResp_CfgAtdWeb
				            End If
				
				If Not Me.IsColumnNull("NumCanalComunicacao_CfgAtdWeb") Then
				    _InfoData.NumCanalComunicacao_CfgAtdWeb =  Me.NumCanalComunicacao_CfgAtdWeb
				End If
				
				If Not Me.IsColumnNull("PermiteAcompanhamento_CfgAtdWeb") Then
				    _InfoData.PermiteAcompanhamento_CfgAtdWeb =  Me.PermiteAcompanhamento_CfgAtdWeb
				End If
				
				_InfoData.RetorAten_CfgAtdWeb =  Me.RetorAten_CfgAtdWeb
				If Not Me.IsColumnNull("VisualizaAtendCategUauWeb_CfgAtdWeb") Then
				    _InfoData.VisualizaAtendCategUauWeb_CfgAtdWeb =  Me.VisualizaAtendCategUauWeb_CfgAtdWeb
				End If
				
			End If

			    ' When the view is at BOF or EOF, the Info comes back with all its default values.
			    Return _InfoData

		End Function

#End Region

    End Class
