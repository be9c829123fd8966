' Maps the CampoObrigatorio table onto a recordset entity. It loads rows either all at once or by
' the three-column key, exposes each of the seven columns as a typed property and as a string
' property, and builds the INSERT, UPDATE and DELETE commands that the base entity runs. The
' nested WhereClause, AggregateClause and JoinClause objects register query pieces on the base
' entity's Query the first time a column property is read, and their reset methods clear their own
' caches and the Query together. The Info-based methods validate a CampoObrigatorioInfo first,
' then write through the base class, and after a delete they keep the loaded rows in step. The
' shared Parameters class is the one place that defines each column's parameter name, type and
' size, and the commands, filters, aggregates and joins all draw on it.
#Region "Option Statements"

Option Strict On
Option Explicit On

#End Region

''' <summary>
''' The class is abstract, so callers work through a subclass; the table name set in the constructor
''' is what every SQL statement built below reads through QuerySource.
''' </summary>
Public MustInherit Class _CampoObrigatorio
	Inherits Talledex.UAU.DAL.SqlClientEntity

		Public Sub New()
			' This must be set before any load or command build, because LoadAll,
			' LoadByPrimaryKey, GetInsertCommand and GetDeleteCommand all splice QuerySource
			' directly into their SQL text.
			Me.QuerySource = "CampoObrigatorio"
		End Sub

		Public Overrides Sub AddNew()
			 MyBase.AddNew()
		End Sub


		''' <summary>
		''' Full-table load; the statement has no placeholders, so no parameter list is needed and
		''' Nothing is passed to LoadFromSql.
		''' </summary>
		Public Function LoadAll() As Boolean
			
			Dim parameters As System.Collections.Specialized.ListDictionary = Nothing

			
			Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
			
		End Function

		''' <summary>
		''' The arguments arrive in the order Campo, Processo, Tabela, which is the order
		''' GetPrimaryKeyFields returns, but they are added to the dictionary as Processo, Tabela,
		''' Campo, which is the order CreateParameters and GetDeleteCommand use; ListDictionary
		''' keeps insertion order.
		''' </summary>
		Public Overridable Function LoadByPrimaryKey(ByVal Campo_CampoObrig As String, ByVal Processo_CampoObrig As Int16, ByVal Tabela_CampoObrig As String) As Boolean
			
			Dim parameters As New System.Collections.Specialized.ListDictionary()
			Dim where_temp As String = ""

			parameters.Add(_CampoObrigatorio.Parameters.Processo_CampoObrig, Processo_CampoObrig)
			parameters.Add(_CampoObrigatorio.Parameters.Tabela_CampoObrig, Tabela_CampoObrig)
			parameters.Add(_CampoObrigatorio.Parameters.Campo_CampoObrig, Campo_CampoObrig)

			' The declaration text comes from the three key parameters and is placed in front of
			' the SELECT on the next steps, so that the declarations come before the query that
			' uses them.
			Dim sqlcmp_parameters As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)
			' where_temp is still empty at this point, so the text ends in "WHERE "; the key
			' condition is appended only in the LoadFromSql call below.
			Dim sqlcmp_select As String = ("SELECT * FROM [" + (Me.QuerySource + ("] WHERE " + where_temp)))

			sqlcmp_select = sqlcmp_parameters & sqlcmp_select

			' The final statement is the parameter declarations, then "SELECT * FROM
			' [CampoObrigatorio] WHERE ", then the key condition that GetWherePrimaryKey supplies.
			where_temp = MyBase.GetWherePrimaryKey()
			Return MyBase.LoadFromSql(sqlcmp_select + where_temp, parameters, UAUADODB.CommandTypeEnum.adCmdText)
			
		End Function

		''' <summary>
		''' Cache for ColumnNamesCOM; it stays Nothing until first requested, and after that one
		''' instance serves the entity.
		''' </summary>
		Private fn As CampoObrigatorioColumnNames
		
		''' <summary>
		''' Creates the column-name object on first call and returns the same instance on later
		''' calls.
		''' </summary>
		Public Function ColumnNamesCOM() As CampoObrigatorioColumnNames
		
			If (Me.fn Is Nothing) Then
				Me.fn = New CampoObrigatorioColumnNames()
			End If
			Return Me.fn
		End Function
		
		#Region "Where Clause"
		''' <summary>
		''' Builds filters in two levels: TearOff creates and registers a new WhereParameter on
		''' every read, while the properties of this class keep the first one they get, so repeated
		''' reads of the same column configure one filter instead of piling up duplicates in the
		''' Query.
		''' </summary>
		<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
		Public Class WhereClause

        #Region "TearOff's"
			''' <summary>
			''' Each property here registers a new equality filter on the entity's Query every time
			''' it is read; only the cached properties of WhereClause stop repeats.
			''' </summary>
			<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
			Public Class TearOffWhereParameter

				Public Sub New(ByVal clause As WhereClause)
					Me._clause = clause
				End Sub

				Public ReadOnly Property Processo_CampoObrig() As Talledex.UAU.DAL.WhereParameter
					Get
						' Pairs the column name with a parameter from Parameters and defaults the
						' comparison to Equal; AddWhereParemeter also receives QuerySource so the
						' filter is tied to this table.
						Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Processo_CampoObrig, Parameters.Processo_CampoObrig, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Tabela_CampoObrig() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Tabela_CampoObrig, Parameters.Tabela_CampoObrig, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Campo_CampoObrig() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Campo_CampoObrig, Parameters.Campo_CampoObrig, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DescricaoCampo_CampoObrig() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DescricaoCampo_CampoObrig, Parameters.DescricaoCampo_CampoObrig, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property UsrAlt_CampoObrig() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.UsrAlt_CampoObrig, Parameters.UsrAlt_CampoObrig, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Fixo_CampoObrig() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Fixo_CampoObrig, Parameters.Fixo_CampoObrig, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DataAlt_CampoObrig() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataAlt_CampoObrig, Parameters.DataAlt_CampoObrig, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property


				''' <summary>
				''' A nested class can reach the containing class's private _entity through this
				''' reference, which is how the filter reaches the entity's Query.
				''' </summary>
				Private _clause as WhereClause
			End Class
		#End Region	

			Public ReadOnly Property Processo_CampoObrig() As Talledex.UAU.DAL.WhereParameter 
				Get
					' This Nothing check is what keeps the registration to one per column until
					' WhereClauseReset clears the cache.
					If _Processo_CampoObrig_W Is Nothing Then
						_Processo_CampoObrig_W = TearOff.Processo_CampoObrig
					End If
					Return _Processo_CampoObrig_W
				End Get
			End Property

			Public ReadOnly Property Tabela_CampoObrig() As Talledex.UAU.DAL.WhereParameter 
				Get
					If _Tabela_CampoObrig_W Is Nothing Then
						_Tabela_CampoObrig_W = TearOff.Tabela_CampoObrig
					End If
					Return _Tabela_CampoObrig_W
				End Get
			End Property

			Public ReadOnly Property Campo_CampoObrig() As Talledex.UAU.DAL.WhereParameter 
				Get
					If _Campo_CampoObrig_W Is Nothing Then
						_Campo_CampoObrig_W = TearOff.Campo_CampoObrig
					End If
					Return _Campo_CampoObrig_W
				End Get
			End Property

			Public ReadOnly Property DescricaoCampo_CampoObrig() As Talledex.UAU.DAL.WhereParameter 
				Get
					If _DescricaoCampo_CampoObrig_W Is Nothing Then
						_DescricaoCampo_CampoObrig_W = TearOff.DescricaoCampo_CampoObrig
					End If
					Return _DescricaoCampo_CampoObrig_W
				End Get
			End Property

			Public ReadOnly Property UsrAlt_CampoObrig() As Talledex.UAU.DAL.WhereParameter 
				Get
					If _UsrAlt_CampoObrig_W Is Nothing Then
						_UsrAlt_CampoObrig_W = TearOff.UsrAlt_CampoObrig
					End If
					Return _UsrAlt_CampoObrig_W
				End Get
			End Property

			Public ReadOnly Property Fixo_CampoObrig() As Talledex.UAU.DAL.WhereParameter 
				Get
					If _Fixo_CampoObrig_W Is Nothing Then
						_Fixo_CampoObrig_W = TearOff.Fixo_CampoObrig
					End If
					Return _Fixo_CampoObrig_W
				End Get
			End Property

			Public ReadOnly Property DataAlt_CampoObrig() As Talledex.UAU.DAL.WhereParameter 
				Get
					If _DataAlt_CampoObrig_W Is Nothing Then
						_DataAlt_CampoObrig_W = TearOff.DataAlt_CampoObrig
					End If
					Return _DataAlt_CampoObrig_W
				End Get
			End Property

			''' <summary>
			''' One cache slot per column; Nothing means the column has not been registered as a
			''' filter since the last reset.
			''' </summary>
			Private _Processo_CampoObrig_W As Talledex.UAU.DAL.WhereParameter = Nothing
			Private _Tabela_CampoObrig_W As Talledex.UAU.DAL.WhereParameter = Nothing
			Private _Campo_CampoObrig_W As Talledex.UAU.DAL.WhereParameter = Nothing
			Private _DescricaoCampo_CampoObrig_W As Talledex.UAU.DAL.WhereParameter = Nothing
			Private _UsrAlt_CampoObrig_W As Talledex.UAU.DAL.WhereParameter = Nothing
			Private _Fixo_CampoObrig_W As Talledex.UAU.DAL.WhereParameter = Nothing
			Private _DataAlt_CampoObrig_W As Talledex.UAU.DAL.WhereParameter = Nothing

			''' <summary>
			''' Clears the cached filters and flushes the Query's filter list together. Clearing
			''' only the cache would leave old filters in the query and lead to duplicates on the
			''' next read; flushing only the query would leave cached objects that are no longer
			''' part of it.
			''' </summary>
			Public Sub WhereClauseReset()

			_Processo_CampoObrig_W = Nothing
				_Tabela_CampoObrig_W = Nothing
				_Campo_CampoObrig_W = Nothing
				_DescricaoCampo_CampoObrig_W = Nothing
				_UsrAlt_CampoObrig_W = Nothing
				_Fixo_CampoObrig_W = Nothing
				_DataAlt_CampoObrig_W = Nothing
					Me._entity.Query.FlushWhereParameters()

			End Sub
		
			''' <summary>
			''' The entity whose Query receives the filters; the containing class passes itself in
			''' through the Where property.
			''' </summary>
			Private _entity As Talledex.UAU.DAL.BusinessEntity
			Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
				Me._entity = entity
			End Sub
			
			Private _tearOff As TearOffWhereParameter = Nothing 
			''' <summary>
			''' Created on first use; one TearOff per WhereClause is enough because it holds no
			''' per-column state.
			''' </summary>
			Public ReadOnly Property TearOff As  TearOffWhereParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffWhereParameter(Me)
					End If

					Return _tearOff
				End Get
			End Property 
		
		End Class

		Private _whereClause As WhereClause = Nothing 
		''' <summary>
		''' Created once per entity so that the per-column caches and the reset state persist across
		''' reads of Where.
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
		''' Mirrors WhereClause, but registers AggregateParameters through AddAggregateParameter,
		''' which takes no table name and no comparison operand.
		''' </summary>
		<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
		Public Class AggregateClause

        #Region "AggregateParameter TearOff's"
			<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
			Public Class TearOffAggregateParameter

				Public Sub New(ByVal clause As AggregateClause)
					Me._clause = clause
				End Sub

				Public ReadOnly Property Processo_CampoObrig() As Talledex.UAU.DAL.AggregateParameter 
					Get
						' A new AggregateParameter is built and added to the Query on every read
						' of this tear-off property; caching happens only one level up.
						Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Processo_CampoObrig, Parameters.Processo_CampoObrig)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Tabela_CampoObrig() As Talledex.UAU.DAL.AggregateParameter 
					Get
						Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Tabela_CampoObrig, Parameters.Tabela_CampoObrig)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Campo_CampoObrig() As Talledex.UAU.DAL.AggregateParameter 
					Get
						Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Campo_CampoObrig, Parameters.Campo_CampoObrig)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DescricaoCampo_CampoObrig() As Talledex.UAU.DAL.AggregateParameter 
					Get
						Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DescricaoCampo_CampoObrig, Parameters.DescricaoCampo_CampoObrig)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property UsrAlt_CampoObrig() As Talledex.UAU.DAL.AggregateParameter 
					Get
						Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.UsrAlt_CampoObrig, Parameters.UsrAlt_CampoObrig)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Fixo_CampoObrig() As Talledex.UAU.DAL.AggregateParameter 
					Get
						Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Fixo_CampoObrig, Parameters.Fixo_CampoObrig)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DataAlt_CampoObrig() As Talledex.UAU.DAL.AggregateParameter 
					Get
						Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DataAlt_CampoObrig, Parameters.DataAlt_CampoObrig)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property


				Private _clause as AggregateClause
			End Class
		#End Region	

			Public ReadOnly Property Processo_CampoObrig() As Talledex.UAU.DAL.AggregateParameter
				Get
					' Caches the first aggregate for this column, so later reads return the same
					' object without adding another.
					If _Processo_CampoObrig_W Is Nothing Then
						_Processo_CampoObrig_W = TearOff.Processo_CampoObrig
					End If
					Return _Processo_CampoObrig_W
				End Get
			End Property

			Public ReadOnly Property Tabela_CampoObrig() As Talledex.UAU.DAL.AggregateParameter
				Get
					If _Tabela_CampoObrig_W Is Nothing Then
						_Tabela_CampoObrig_W = TearOff.Tabela_CampoObrig
					End If
					Return _Tabela_CampoObrig_W
				End Get
			End Property

			Public ReadOnly Property Campo_CampoObrig() As Talledex.UAU.DAL.AggregateParameter
				Get
					If _Campo_CampoObrig_W Is Nothing Then
						_Campo_CampoObrig_W = TearOff.Campo_CampoObrig
					End If
					Return _Campo_CampoObrig_W
				End Get
			End Property

			Public ReadOnly Property DescricaoCampo_CampoObrig() As Talledex.UAU.DAL.AggregateParameter
				Get
					If _DescricaoCampo_CampoObrig_W Is Nothing Then
						_DescricaoCampo_CampoObrig_W = TearOff.DescricaoCampo_CampoObrig
					End If
					Return _DescricaoCampo_CampoObrig_W
				End Get
			End Property

			Public ReadOnly Property UsrAlt_CampoObrig() As Talledex.UAU.DAL.AggregateParameter
				Get
					If _UsrAlt_CampoObrig_W Is Nothing Then
						_UsrAlt_CampoObrig_W = TearOff.UsrAlt_CampoObrig
					End If
					Return _UsrAlt_CampoObrig_W
				End Get
			End Property

			Public ReadOnly Property Fixo_CampoObrig() As Talledex.UAU.DAL.AggregateParameter
				Get
					If _Fixo_CampoObrig_W Is Nothing Then
						_Fixo_CampoObrig_W = TearOff.Fixo_CampoObrig
					End If
					Return _Fixo_CampoObrig_W
				End Get
			End Property

			Public ReadOnly Property DataAlt_CampoObrig() As Talledex.UAU.DAL.AggregateParameter
				Get
					If _DataAlt_CampoObrig_W Is Nothing Then
						_DataAlt_CampoObrig_W = TearOff.DataAlt_CampoObrig
					End If
					Return _DataAlt_CampoObrig_W
				End Get
			End Property

			Private _Processo_CampoObrig_W As Talledex.UAU.DAL.AggregateParameter = Nothing
			Private _Tabela_CampoObrig_W As Talledex.UAU.DAL.AggregateParameter = Nothing
			Private _Campo_CampoObrig_W As Talledex.UAU.DAL.AggregateParameter = Nothing
			Private _DescricaoCampo_CampoObrig_W As Talledex.UAU.DAL.AggregateParameter = Nothing
			Private _UsrAlt_CampoObrig_W As Talledex.UAU.DAL.AggregateParameter = Nothing
			Private _Fixo_CampoObrig_W As Talledex.UAU.DAL.AggregateParameter = Nothing
			Private _DataAlt_CampoObrig_W As Talledex.UAU.DAL.AggregateParameter = Nothing

			''' <summary>
			''' Resets the aggregate caches and flushes the Query's aggregate list in one step, for
			''' the same reason as WhereClauseReset: the cache and the query must agree about what
			''' has already been registered.
			''' </summary>
			Public Sub AggregateClauseReset()

		_Processo_CampoObrig_W = Nothing
			_Tabela_CampoObrig_W = Nothing
			_Campo_CampoObrig_W = Nothing
			_DescricaoCampo_CampoObrig_W = Nothing
			_UsrAlt_CampoObrig_W = Nothing
			_Fixo_CampoObrig_W = Nothing
			_DataAlt_CampoObrig_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

			End Sub
		
			''' <summary>
			''' The entity whose Query receives the aggregates.
			''' </summary>
			Private _entity As Talledex.UAU.DAL.BusinessEntity
			Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
				Me._entity = entity
			End Sub
		
			Private _tearOff As TearOffAggregateParameter = Nothing 
			Public ReadOnly Property TearOff As  TearOffAggregateParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffAggregateParameter(Me)
					End If

					Return _tearOff
				End Get
			End Property 

		End Class

		Private _aggregateClause as AggregateClause = Nothing 
		''' <summary>
		''' Created once per entity, so cached aggregates survive between reads until
		''' AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Aggregate() As AggregateClause 
			Get
				If _aggregateClause Is Nothing Then
					_aggregateClause = New AggregateClause( Me )
				End If
				Return _aggregateClause
			End Get
		End Property
		

		#End Region	

		''' <summary>
		''' The column list and the values list both come from the parameters that CreateParameters
		''' appends, and the values are positional "?" placeholders, so the order of cmd.Parameters
		''' alone decides which value fills which column.
		''' </summary>
		Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		
			Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
			Dim strSQLInsert1 As New System.Text.StringBuilder
			Dim strSQLInsert2 As New System.Text.StringBuilder

			cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

			Me.CreateParameters(cmd)

			' A parameter named "@Tabela_CampoObrig" contributes "[Tabela_CampoObrig]," to the
			' column list and "?," to the values list.
			For Each p As UAUADODB.Parameter in cmd.Parameters
				strSQLInsert1.Append("[")
				strSQLInsert1.Append(p.Name.Replace("@",""))
				strSQLInsert1.Append("],")

				strSQLInsert2.Append("?,")
			Next

			' ToString(0, Length - 1) drops the trailing comma: seven parameters give
			' "?,?,?,?,?,?,?," of length 14, and the first 13 characters are kept. This needs at
			' least one parameter, and CreateParameters always appends seven.
			cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strSQLInsert1.ToString(0, strSQLInsert1.Length - 1), strSQLInsert2.ToString(0, strSQLInsert2.Length - 1))

		
			Return cmd
			
		End Function
	
		''' <summary>
		''' The update receives all seven parameters in the CreateParameters order; GetSQLUpdate
		''' turns that collection into the statement text.
		''' </summary>
		Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		
			Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
			
			cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
			Me.CreateParameters(cmd)

			cmd.CommandText = GetSQLUpdate(cmd.Parameters)
			Return cmd
			
		End Function
		
		''' <summary>
		''' Only the three key parameters are appended, in the same Processo, Tabela, Campo order as
		''' LoadByPrimaryKey, because a delete needs nothing beyond the key.
		''' </summary>
		Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		
			Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
			Dim where As New System.Text.StringBuilder

			
			cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
			
			
			cmd.Parameters.Append(_CampoObrigatorio.Parameters.Processo_CampoObrig)
			
			cmd.Parameters.Append(_CampoObrigatorio.Parameters.Tabela_CampoObrig)
			
			cmd.Parameters.Append(_CampoObrigatorio.Parameters.Campo_CampoObrig)
			
			' The declaration text is built from the three parameters already on the command; the
			' DELETE is appended after it on the next line, so the declarations come first.
			cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

			cmd.CommandText = cmd.CommandText + "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
			
			Return cmd
			
		End Function
		
		''' <summary>
		''' The fixed order here is the column order of the INSERT and the parameter order of the
		''' UPDATE, so reordering these lines changes which value goes to which column.
		''' </summary>
		Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		
			cmd.Parameters.Append(_CampoObrigatorio.Parameters.Processo_CampoObrig)
				cmd.Parameters.Append(_CampoObrigatorio.Parameters.Tabela_CampoObrig)
				cmd.Parameters.Append(_CampoObrigatorio.Parameters.Campo_CampoObrig)
				cmd.Parameters.Append(_CampoObrigatorio.Parameters.DescricaoCampo_CampoObrig)
				cmd.Parameters.Append(_CampoObrigatorio.Parameters.UsrAlt_CampoObrig)
				cmd.Parameters.Append(_CampoObrigatorio.Parameters.Fixo_CampoObrig)
				cmd.Parameters.Append(_CampoObrigatorio.Parameters.DataAlt_CampoObrig)
			
		End Sub
		
		
		''' <summary>
		''' These names feed the base class's key handling, such as GetWherePrimaryKey. Their order
		''' is Campo, Processo, Tabela, which is not the parameter order used in the commands.
		''' </summary>
		Protected Overrides Function GetPrimaryKeyFields() As String()
		
			Return New String() { "Campo_CampoObrig", "Processo_CampoObrig", "Tabela_CampoObrig" }
			
		End Function

		''' <summary>
		''' The cursor starts from the first row and moves forward Index times. An Index of zero or
		''' below stays on the first row. An Index at or above RowCount moves RowCount - 1 times,
		''' which leaves the cursor on the last row.
		''' </summary>
		Public Sub Item(ByVal Index As Integer)
			Dim i As Integer

			' With RowCount 5 and Index 9, the loop runs 0 To 3, making four MoveNext calls and
			' landing on the fifth row. With RowCount 0 and Index 0 this branch is also taken, and
			' the loop 0 To -2 runs zero times, so only Rewind happens.
			If Index >= MyBase.RowCount Then
				MyBase.Rewind()
				For i = 0 To MyBase.RowCount - 2
					MyBase.MoveNext()
				Next
			ElseIf Index <= 0 Then
				MyBase.Rewind()
			Else
				MyBase.Rewind()
				' With Index 3 the loop runs 0 To 2, making three MoveNext calls, so the cursor
				' lands on the fourth row, the one at zero-based position 3.
				For i = 0 To Index - 1
					MyBase.MoveNext()
				Next
			End If
		End Sub

		#region "Parameters"
		''' <summary>
		''' Every property read calls CriaADODBAParameter again, and nothing is cached here, so each
		''' command, filter, aggregate or join gets the factory's result at the moment it is built.
		''' </summary>
		<System.Runtime.InteropServices.ComVisibleAttribute(false)>
		Public Class Parameters
		
			Public Shared ReadOnly Property Processo_CampoObrig() As UAUADODB.Parameter
			Get
				' Fixed-width types (SmallInt, Bit, DateTime) pass 0 as their size; the text
				' columns carry lengths of 100, 100, 200 and 8.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Processo_CampoObrig", SqlDbType.SmallInt, 0)
			End Get
		End Property

			Public Shared ReadOnly Property Tabela_CampoObrig() As UAUADODB.Parameter
			Get
				' The 100 here is the VarChar length given for the column; the other text columns
				' below follow the same pattern with their own lengths.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Tabela_CampoObrig", SqlDbType.VarChar, 100)
			End Get
		End Property

			Public Shared ReadOnly Property Campo_CampoObrig() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Campo_CampoObrig", SqlDbType.VarChar, 100)
			End Get
		End Property

			Public Shared ReadOnly Property DescricaoCampo_CampoObrig() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DescricaoCampo_CampoObrig", SqlDbType.VarChar, 200)
			End Get
		End Property

			Public Shared ReadOnly Property UsrAlt_CampoObrig() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrAlt_CampoObrig", SqlDbType.VarChar, 8)
			End Get
		End Property

			Public Shared ReadOnly Property Fixo_CampoObrig() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Fixo_CampoObrig", SqlDbType.Bit, 0)
			End Get
		End Property

			Public Shared ReadOnly Property DataAlt_CampoObrig() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataAlt_CampoObrig", SqlDbType.DateTime, 0)
			End Get
		End Property


		End Class
		#End region	

		#Region "String Properties"

			''' <summary>
			''' Text form of the column. A null column reads as String.Empty instead of being
			''' converted, and assigning String.Empty makes the column null, so an empty value and
			''' null are the same thing through these properties. Any other text is converted by the
			''' matching SetXAsString helper and stored through the typed property.
			''' </summary>
			Public Overridable Property s_Processo_CampoObrig() As String
				Get
					Return If(Me.IsColumnNull(ColumnNames.Processo_CampoObrig), String.Empty, Me.GetShortAsString(Me.GetField(Me.fields.Processo_CampoObrig, ColumnNames.Processo_CampoObrig)))
				End Get
				Set
					' This comparison is what turns an empty string into a null column instead of
					' trying to convert it to a number.
					If Value = String.Empty Then
						Me.SetColumnNull(ColumnNames.Processo_CampoObrig)
					Else
						Me.Processo_CampoObrig = Me.SetShortAsString(value)
					End If
				End Set
			End Property

			Public Overridable Property s_Tabela_CampoObrig() As String
				Get
					Return If(Me.IsColumnNull(ColumnNames.Tabela_CampoObrig), String.Empty, Me.GetStringAsString(Me.GetField(Me.fields.Tabela_CampoObrig, ColumnNames.Tabela_CampoObrig)))
				End Get
				Set
					' For text columns this means an empty string can never be stored as such
					' through this property; it always becomes null.
					If Value = String.Empty Then
						Me.SetColumnNull(ColumnNames.Tabela_CampoObrig)
					Else
						Me.Tabela_CampoObrig = Me.SetStringAsString(value)
					End If
				End Set
			End Property

			Public Overridable Property s_Campo_CampoObrig() As String
				Get
					Return If(Me.IsColumnNull(ColumnNames.Campo_CampoObrig), String.Empty, Me.GetStringAsString(Me.GetField(Me.fields.Campo_CampoObrig, ColumnNames.Campo_CampoObrig)))
				End Get
				Set
					If Value = String.Empty Then
						Me.SetColumnNull(ColumnNames.Campo_CampoObrig)
					Else
						Me.Campo_CampoObrig = Me.SetStringAsString(value)
					End If
				End Set
			End Property

			Public Overridable Property s_DescricaoCampo_CampoObrig() As String
				Get
					Return If(Me.IsColumnNull(ColumnNames.DescricaoCampo_CampoObrig), String.Empty, Me.GetStringAsString(Me.GetField(Me.fields.DescricaoCampo_CampoObrig, ColumnNames.DescricaoCampo_CampoObrig)))
				End Get
				Set
					If Value = String.Empty Then
						Me.SetColumnNull(ColumnNames.DescricaoCampo_CampoObrig)
					Else
						Me.DescricaoCampo_CampoObrig = Me.SetStringAsString(value)
					End If
				End Set
			End Property

			Public Overridable Property s_UsrAlt_CampoObrig() As String
				Get
					Return If(Me.IsColumnNull(ColumnNames.UsrAlt_CampoObrig), String.Empty, Me.GetStringAsString(Me.GetField(Me.fields.UsrAlt_CampoObrig, ColumnNames.UsrAlt_CampoObrig)))
				End Get
				Set
					If Value = String.Empty Then
						Me.SetColumnNull(ColumnNames.UsrAlt_CampoObrig)
					Else
						Me.UsrAlt_CampoObrig = Me.SetStringAsString(value)
					End If
				End Set
			End Property

			Public Overridable Property s_Fixo_CampoObrig() As String
				Get
					' The Boolean value is rendered by GetBooleanAsString, and on write
					' SetBooleanAsString parses the text; null is handled before either helper is
					' called.
					Return If(Me.IsColumnNull(ColumnNames.Fixo_CampoObrig), String.Empty, Me.GetBooleanAsString(Me.GetField(Me.fields.Fixo_CampoObrig, ColumnNames.Fixo_CampoObrig)))
				End Get
				Set
					If Value = String.Empty Then
						Me.SetColumnNull(ColumnNames.Fixo_CampoObrig)
					Else
						Me.Fixo_CampoObrig = Me.SetBooleanAsString(value)
					End If
				End Set
			End Property

			Public Overridable Property s_DataAlt_CampoObrig() As String
				Get
					' The date is rendered by GetDateTimeAsString; a null date reads as
					' String.Empty, not as a formatted default date.
					Return If(Me.IsColumnNull(ColumnNames.DataAlt_CampoObrig), String.Empty, Me.GetDateTimeAsString(Me.GetField(Me.fields.DataAlt_CampoObrig, ColumnNames.DataAlt_CampoObrig)))
				End Get
				Set
					If Value = String.Empty Then
						Me.SetColumnNull(ColumnNames.DataAlt_CampoObrig)
					Else
						Me.DataAlt_CampoObrig = Me.SetDateTimeAsString(value)
					End If
				End Set
			End Property


		#End Region  

		#Region "Properties"
				''' <summary>
				''' Each typed property passes the cached Field slot from fields together with the
				''' column name to GetField, and reads or writes the value on the current row.
				''' </summary>
				Public Overridable Property Processo_CampoObrig As Int16
			Get
				Return Me.GetShort(Me.GetField(Me.fields.Processo_CampoObrig, ColumnNames.Processo_CampoObrig))
			End Get
			Set
				Me.SetShort(Me.GetField(Me.fields.Processo_CampoObrig, ColumnNames.Processo_CampoObrig), value)
			End Set
		End Property

				Public Overridable Property Tabela_CampoObrig As String
			Get
				Return Me.GetString(Me.GetField(Me.fields.Tabela_CampoObrig, ColumnNames.Tabela_CampoObrig))
			End Get
			Set
				Me.SetString(Me.GetField(Me.fields.Tabela_CampoObrig, ColumnNames.Tabela_CampoObrig), value)
			End Set
		End Property

				Public Overridable Property Campo_CampoObrig As String
			Get
				Return Me.GetString(Me.GetField(Me.fields.Campo_CampoObrig, ColumnNames.Campo_CampoObrig))
			End Get
			Set
				Me.SetString(Me.GetField(Me.fields.Campo_CampoObrig, ColumnNames.Campo_CampoObrig), value)
			End Set
		End Property

				Public Overridable Property DescricaoCampo_CampoObrig As String
			Get
				Return Me.GetString(Me.GetField(Me.fields.DescricaoCampo_CampoObrig, ColumnNames.DescricaoCampo_CampoObrig))
			End Get
			Set
				Me.SetString(Me.GetField(Me.fields.DescricaoCampo_CampoObrig, ColumnNames.DescricaoCampo_CampoObrig), value)
			End Set
		End Property

				Public Overridable Property UsrAlt_CampoObrig As String
			Get
				Return Me.GetString(Me.GetField(Me.fields.UsrAlt_CampoObrig, ColumnNames.UsrAlt_CampoObrig))
			End Get
			Set
				Me.SetString(Me.GetField(Me.fields.UsrAlt_CampoObrig, ColumnNames.UsrAlt_CampoObrig), value)
			End Set
		End Property

				Public Overridable Property Fixo_CampoObrig As Boolean
			Get
				Return Me.GetBoolean(Me.GetField(Me.fields.Fixo_CampoObrig, ColumnNames.Fixo_CampoObrig))
			End Get
			Set
				Me.SetBoolean(Me.GetField(Me.fields.Fixo_CampoObrig, ColumnNames.Fixo_CampoObrig), value)
			End Set
		End Property

				Public Overridable Property DataAlt_CampoObrig As DateTime
			Get
				Return Me.GetDateTime(Me.GetField(Me.fields.DataAlt_CampoObrig, ColumnNames.DataAlt_CampoObrig))
			End Get
			Set
				Me.SetDateTime(Me.GetField(Me.fields.DataAlt_CampoObrig, ColumnNames.DataAlt_CampoObrig), value)
			End Set
		End Property


		#End Region  

		''' <summary>
		''' Holds one Field slot per column; GetField receives the slot and the column name on every
		''' typed read or write.
		''' </summary>
		Private Class MyFields
		
			
			Private _Processo_CampoObrig As UAUADODB.Field
			Private _Tabela_CampoObrig As UAUADODB.Field
			Private _Campo_CampoObrig As UAUADODB.Field
			Private _DescricaoCampo_CampoObrig As UAUADODB.Field
			Private _UsrAlt_CampoObrig As UAUADODB.Field
			Private _Fixo_CampoObrig As UAUADODB.Field
			Private _DataAlt_CampoObrig As UAUADODB.Field

				Public Property Processo_CampoObrig As UAUADODB.Field
				Get
					Return Me._Processo_CampoObrig
				End Get
				Set(ByVal value As UAUADODB.Field)
					Me._Processo_CampoObrig = value
				End Set
			End Property

			Public Property Tabela_CampoObrig As UAUADODB.Field
				Get
					Return Me._Tabela_CampoObrig
				End Get
				Set(ByVal value As UAUADODB.Field)
					Me._Tabela_CampoObrig = value
				End Set
			End Property

			Public Property Campo_CampoObrig As UAUADODB.Field
				Get
					Return Me._Campo_CampoObrig
				End Get
				Set(ByVal value As UAUADODB.Field)
					Me._Campo_CampoObrig = value
				End Set
			End Property

			Public Property DescricaoCampo_CampoObrig As UAUADODB.Field
				Get
					Return Me._DescricaoCampo_CampoObrig
				End Get
				Set(ByVal value As UAUADODB.Field)
					Me._DescricaoCampo_CampoObrig = value
				End Set
			End Property

			Public Property UsrAlt_CampoObrig As UAUADODB.Field
				Get
					Return Me._UsrAlt_CampoObrig
				End Get
				Set(ByVal value As UAUADODB.Field)
					Me._UsrAlt_CampoObrig = value
				End Set
			End Property

			Public Property Fixo_CampoObrig As UAUADODB.Field
				Get
					Return Me._Fixo_CampoObrig
				End Get
				Set(ByVal value As UAUADODB.Field)
					Me._Fixo_CampoObrig = value
				End Set
			End Property

			Public Property DataAlt_CampoObrig As UAUADODB.Field
				Get
					Return Me._DataAlt_CampoObrig
				End Get
				Set(ByVal value As UAUADODB.Field)
					Me._DataAlt_CampoObrig = value
				End Set
			End Property

		End Class

		''' <summary>
		''' One MyFields per entity, shared by all the typed and string properties.
		''' </summary>
		Private fields As New MyFields()


		''' <summary>
		''' Instance-property form of the same seven column names, marked ComClass; ColumnNames
		''' below holds them as constants and is hidden from COM, so the two lists must stay
		''' identical.
		''' </summary>
		<Microsoft.VisualBasic.ComClass()> _
		Public Class CampoObrigatorioColumnNames

			Public Sub New()
			End Sub

			Public ReadOnly Property Processo_CampoObrig() As String
				Get
					Return "Processo_CampoObrig"
				End Get
			End Property

			Public ReadOnly Property Tabela_CampoObrig() As String
				Get
					Return "Tabela_CampoObrig"
				End Get
			End Property

			Public ReadOnly Property Campo_CampoObrig() As String
				Get
					Return "Campo_CampoObrig"
				End Get
			End Property

			Public ReadOnly Property DescricaoCampo_CampoObrig() As String
				Get
					Return "DescricaoCampo_CampoObrig"
				End Get
			End Property

			Public ReadOnly Property UsrAlt_CampoObrig() As String
				Get
					Return "UsrAlt_CampoObrig"
				End Get
			End Property

			Public ReadOnly Property Fixo_CampoObrig() As String
				Get
					Return "Fixo_CampoObrig"
				End Get
			End Property

			Public ReadOnly Property DataAlt_CampoObrig() As String
				Get
					Return "DataAlt_CampoObrig"
				End Get
			End Property

		End Class


		''' <summary>
		''' Constant column names used by the filter, aggregate and join builders and by the
		''' IsColumnNull and SetColumnNull checks.
		''' </summary>
		<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
		Public Class ColumnNames
			
			Public Const Processo_CampoObrig As String = "Processo_CampoObrig"
			Public Const Tabela_CampoObrig As String = "Tabela_CampoObrig"
			Public Const Campo_CampoObrig As String = "Campo_CampoObrig"
			Public Const DescricaoCampo_CampoObrig As String = "DescricaoCampo_CampoObrig"
			Public Const UsrAlt_CampoObrig As String = "UsrAlt_CampoObrig"
			Public Const Fixo_CampoObrig As String = "Fixo_CampoObrig"
			Public Const DataAlt_CampoObrig As String = "DataAlt_CampoObrig"
			
		End Class
		

		#Region "Join Clauses"
		''' <summary>
		''' Wraps a JoinParameter owned by the Query. Duplicate conditions are avoided twice over:
		''' the TearOff looks up the JoinParameter's own dictionary before creating a condition, and
		''' the properties of this class also cache what they get.
		''' </summary>
		<System.Runtime.InteropServices.ComVisibleAttribute(false)>
		Public Class JoinClause

		#Region "TearOff's"
			<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
			Public Class TearOffJoinParameter

				Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
					Me._clause = clause
				End Sub

				Public ReadOnly Property Processo_CampoObrig() As Talledex.UAU.DAL.JoinCondition
					Get
						' Conditions are keyed by the bare column name. A second read returns the
						' existing condition; the first read creates one with an Equal operand and
						' the table name "CampoObrigatorio", then adds it.
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Processo_CampoObrig) Then
							Return Me._clause.JoinConditions(ColumnNames.Processo_CampoObrig)
						Else
							Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition(ColumnNames.Processo_CampoObrig, Parameters.Processo_CampoObrig, String.Empty,Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CampoObrigatorio")
							Me._clause.AddJoinCondition(where)
						
							Return where
						End If
					End Get
				End Property

				Public ReadOnly Property Tabela_CampoObrig() As Talledex.UAU.DAL.JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Tabela_CampoObrig) Then
							Return Me._clause.JoinConditions(ColumnNames.Tabela_CampoObrig)
						Else
							Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition(ColumnNames.Tabela_CampoObrig, Parameters.Tabela_CampoObrig, String.Empty,Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CampoObrigatorio")
							Me._clause.AddJoinCondition(where)
						
							Return where
						End If
					End Get
				End Property

				Public ReadOnly Property Campo_CampoObrig() As Talledex.UAU.DAL.JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Campo_CampoObrig) Then
							Return Me._clause.JoinConditions(ColumnNames.Campo_CampoObrig)
						Else
							Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition(ColumnNames.Campo_CampoObrig, Parameters.Campo_CampoObrig, String.Empty,Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CampoObrigatorio")
							Me._clause.AddJoinCondition(where)
						
							Return where
						End If
					End Get
				End Property

				Public ReadOnly Property DescricaoCampo_CampoObrig() As Talledex.UAU.DAL.JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.DescricaoCampo_CampoObrig) Then
							Return Me._clause.JoinConditions(ColumnNames.DescricaoCampo_CampoObrig)
						Else
							Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition(ColumnNames.DescricaoCampo_CampoObrig, Parameters.DescricaoCampo_CampoObrig, String.Empty,Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CampoObrigatorio")
							Me._clause.AddJoinCondition(where)
						
							Return where
						End If
					End Get
				End Property

				Public ReadOnly Property UsrAlt_CampoObrig() As Talledex.UAU.DAL.JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_CampoObrig) Then
							Return Me._clause.JoinConditions(ColumnNames.UsrAlt_CampoObrig)
						Else
							Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition(ColumnNames.UsrAlt_CampoObrig, Parameters.UsrAlt_CampoObrig, String.Empty,Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CampoObrigatorio")
							Me._clause.AddJoinCondition(where)
						
							Return where
						End If
					End Get
				End Property

				Public ReadOnly Property Fixo_CampoObrig() As Talledex.UAU.DAL.JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Fixo_CampoObrig) Then
							Return Me._clause.JoinConditions(ColumnNames.Fixo_CampoObrig)
						Else
							Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition(ColumnNames.Fixo_CampoObrig, Parameters.Fixo_CampoObrig, String.Empty,Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CampoObrigatorio")
							Me._clause.AddJoinCondition(where)
						
							Return where
						End If
					End Get
				End Property

				Public ReadOnly Property DataAlt_CampoObrig() As Talledex.UAU.DAL.JoinCondition
					Get
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_CampoObrig) Then
							Return Me._clause.JoinConditions(ColumnNames.DataAlt_CampoObrig)
						Else
							Dim where As Talledex.UAU.DAL.JoinCondition = new Talledex.UAU.DAL.JoinCondition(ColumnNames.DataAlt_CampoObrig, Parameters.DataAlt_CampoObrig, String.Empty,Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CampoObrigatorio")
							Me._clause.AddJoinCondition(where)
						
							Return where
						End If
					End Get
				End Property


				Private _clause as Talledex.UAU.DAL.JoinParameter
			End Class
		#End Region	

			''' <summary>
			''' Asks the joined table for the named column to be included in the result.
			''' </summary>
			Public Sub AddResultColumn(ColumnName As String)
				Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
			End Sub

			Public Sub ClearResultColumn()
				Me._joinparameter.ClearResultColumnFromJoinedTable()
			End Sub

			''' <summary>
			''' Empties the JoinParameter's conditions and the cached conditions together, so that
			''' the next property read recreates the condition instead of returning one the
			''' dictionary no longer holds; being Protected, it is callable only from a subclass.
			''' </summary>
			Protected Sub ClearJoinConditions()
				Me._joinparameter.JoinConditions.Clear()
				Me._Processo_CampoObrig_J = Nothing
				Me._Tabela_CampoObrig_J = Nothing
				Me._Campo_CampoObrig_J = Nothing
				Me._DescricaoCampo_CampoObrig_J = Nothing
				Me._UsrAlt_CampoObrig_J = Nothing
				Me._Fixo_CampoObrig_J = Nothing
				Me._DataAlt_CampoObrig_J = Nothing
			End Sub
			
			''' <summary>
			''' Finds or creates a join condition keyed by the computed column name. Operand is
			''' applied only when the condition is created; if one already exists under that key, it
			''' is returned with its original operand.
			''' </summary>
			Public Function AddJoinCondition( ByVal FromJoinClause As _CampoObrigatorio.JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal ) As Talledex.UAU.DAL.JoinCondition
			
				Dim columnName As String
				Dim prop As Talledex.UAU.DAL.JoinCondition
			
				' Without a source clause the key is the bare name, so "@Campo_CampoObrig" becomes
				' "Campo_CampoObrig". With a clause whose JoinedAlias is T2 it becomes
				' "[T2].[Campo_CampoObrig]". ColumnParameter.Name is read in both branches, so
				' ColumnParameter must not be Nothing.
				If FromJoinClause Is Nothing Then
					columnName = ColumnParameter.Name.Replace("@", "")
				Else
					columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
				End if	

				If ( Me._joinparameter.JoinConditions.ContainsKey(columnName) ) Then
					prop = Me._joinparameter.JoinConditions.Item(columnName)
				Else
					' Unlike the TearOff conditions, this one is created with Nothing instead of a
					' table name.
					prop = new Talledex.UAU.DAL.JoinCondition(columnName, ColumnParameter, String.Empty, Operand, False, Nothing, Nothing)
					Me._joinparameter.AddJoinCondition(prop)
				End If
			
				Return prop
			End Function
	
			Public ReadOnly Property Processo_CampoObrig() As Talledex.UAU.DAL.JoinCondition
				Get
					' Caches the condition from the TearOff; the TearOff itself already returns an
					' existing condition, so this cache only saves the lookup.
					If _Processo_CampoObrig_J Is Nothing Then
						_Processo_CampoObrig_J = TearOff.Processo_CampoObrig
					End If
					Return _Processo_CampoObrig_J
				End Get
			End Property

			Public ReadOnly Property Tabela_CampoObrig() As Talledex.UAU.DAL.JoinCondition
				Get
					If _Tabela_CampoObrig_J Is Nothing Then
						_Tabela_CampoObrig_J = TearOff.Tabela_CampoObrig
					End If
					Return _Tabela_CampoObrig_J
				End Get
			End Property

			Public ReadOnly Property Campo_CampoObrig() As Talledex.UAU.DAL.JoinCondition
				Get
					If _Campo_CampoObrig_J Is Nothing Then
						_Campo_CampoObrig_J = TearOff.Campo_CampoObrig
					End If
					Return _Campo_CampoObrig_J
				End Get
			End Property

			Public ReadOnly Property DescricaoCampo_CampoObrig() As Talledex.UAU.DAL.JoinCondition
				Get
					If _DescricaoCampo_CampoObrig_J Is Nothing Then
						_DescricaoCampo_CampoObrig_J = TearOff.DescricaoCampo_CampoObrig
					End If
					Return _DescricaoCampo_CampoObrig_J
				End Get
			End Property

			Public ReadOnly Property UsrAlt_CampoObrig() As Talledex.UAU.DAL.JoinCondition
				Get
					If _UsrAlt_CampoObrig_J Is Nothing Then
						_UsrAlt_CampoObrig_J = TearOff.UsrAlt_CampoObrig
					End If
					Return _UsrAlt_CampoObrig_J
				End Get
			End Property

			Public ReadOnly Property Fixo_CampoObrig() As Talledex.UAU.DAL.JoinCondition
				Get
					If _Fixo_CampoObrig_J Is Nothing Then
						_Fixo_CampoObrig_J = TearOff.Fixo_CampoObrig
					End If
					Return _Fixo_CampoObrig_J
				End Get
			End Property

			Public ReadOnly Property DataAlt_CampoObrig() As Talledex.UAU.DAL.JoinCondition
				Get
					If _DataAlt_CampoObrig_J Is Nothing Then
						_DataAlt_CampoObrig_J = TearOff.DataAlt_CampoObrig
					End If
					Return _DataAlt_CampoObrig_J
				End Get
			End Property

			Private _Processo_CampoObrig_J As Talledex.UAU.DAL.JoinCondition = Nothing
			Private _Tabela_CampoObrig_J As Talledex.UAU.DAL.JoinCondition = Nothing
			Private _Campo_CampoObrig_J As Talledex.UAU.DAL.JoinCondition = Nothing
			Private _DescricaoCampo_CampoObrig_J As Talledex.UAU.DAL.JoinCondition = Nothing
			Private _UsrAlt_CampoObrig_J As Talledex.UAU.DAL.JoinCondition = Nothing
			Private _Fixo_CampoObrig_J As Talledex.UAU.DAL.JoinCondition = Nothing
			Private _DataAlt_CampoObrig_J As Talledex.UAU.DAL.JoinCondition = Nothing

			Private _tearOff As TearOffJoinParameter = Nothing 
			
			''' <summary>
			''' The JoinParameter holds the actual conditions and result columns; this wrapper keeps
			''' only caches and can be recreated without losing them.
			''' </summary>
			Private _joinparameter As Talledex.UAU.DAL.JoinParameter

			Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
				Me._joinparameter = JParameter
			End Sub
			
			
			''' <summary>
			''' The TearOff is bound to the same JoinParameter as this clause and is created once
			''' per wrapper.
			''' </summary>
			Public ReadOnly Property TearOff As  TearOffJoinParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffJoinParameter(Me._joinparameter)
					End If

					Return _tearOff
				End Get
			End Property		
		End Class


	''' <summary>
	''' Shadows the base indexer so that lookups by alias return this table's typed JoinClause. Each
	''' read builds a new wrapper, so the wrapper's caches do not carry over between reads, but the
	''' conditions persist in the underlying JoinParameter; an unknown alias yields Nothing instead
	''' of an error.
	''' </summary>
	<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
	Public Class JoinsProxy
		
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter 

		Public Sub New()
			MyBase.New()
		End Sub

		Default Public Shadows ReadOnly Property Item(JoinedAlias As String) As _CampoObrigatorio.JoinClause
			get
				If MyBase.Contains(JoinedAlias) Then
		 			Return New _CampoObrigatorio.JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
		
	End Class

		Private _joins as JoinsProxy = Nothing

		''' <summary>
		''' The proxy is handed to Query.SetJoins only when it is first created, so the query and
		''' this property always share the one instance.
		''' </summary>
		Public ReadOnly Property Joins As JoinsProxy
			Get
				If _joins Is Nothing Then
					_joins = new JoinsProxy()
					MyBase.Query.SetJoins(_joins)
				End If
				
				Return _joins
			End Get
		End Property


		#End Region	

		''' <summary>
		''' Validation is limited to the not-null checks; the Catch with a bare Throw rethrows the
		''' same exception with its stack unchanged.
		''' </summary>
		Private Sub ValidaDados(objCampoObrigatorioInfo As CampoObrigatorioInfo)
	Try
		ValidaDadosNotNull(objCampoObrigatorioInfo)
	Catch ex As Exception
		Throw
	End Try
		
		End Sub
		Private Sub ValidaDELETE(Campo_CampoObrig As String, Processo_CampoObrig As Int16, Tabela_CampoObrig As String)
	
		End Sub
		''' <summary>
		''' Collects every missing field into one message instead of failing on the first one. For
		''' example, if both Tabela and UsrAlt are Nothing, the message is
		''' "Tabela_CampoObrig,UsrAlt_CampoObrig," with a trailing comma. Processo and Fixo are not
		''' checked.
		''' </summary>
		Private Sub ValidaDadosNotNull(objCampoObrigatorioInfo As CampoObrigatorioInfo)
		Dim strErrorMessage As String = ""
		
		Try
		If objCampoObrigatorioInfo.Tabela_CampoObrig Is Nothing Then
		strErrorMessage = strErrorMessage & "Tabela_CampoObrig" & ","
		End If
If objCampoObrigatorioInfo.Campo_CampoObrig Is Nothing Then
		strErrorMessage = strErrorMessage & "Campo_CampoObrig" & ","
		End If
If objCampoObrigatorioInfo.DescricaoCampo_CampoObrig Is Nothing Then
		strErrorMessage = strErrorMessage & "DescricaoCampo_CampoObrig" & ","
		End If
If objCampoObrigatorioInfo.UsrAlt_CampoObrig Is Nothing Then
		strErrorMessage = strErrorMessage & "UsrAlt_CampoObrig" & ","
		End If
' The date is compared with the value CDate parses from the midnight text, and an equal date is
' reported as missing in the same way as a null string.
If objCampoObrigatorioInfo.DataAlt_CampoObrig = CDate("#12:00:00 AM#") Then
		strErrorMessage = strErrorMessage & "DataAlt_CampoObrig" & ","
		End If

		 ' The exception is raised only when at least one field name was collected, and it carries
		 ' the whole list in one message.
		 If Not strErrorMessage = "" Then
		 	Throw New ExceptionValoresInvalidos("", strErrorMessage)
		 End If
		Catch ex As Exception
		Throw
	End Try
		End Sub
		''' <summary>
		''' Places the Info values in the loaded rows: it reuses the row with the same key if one is
		''' found, and otherwise adds a new row, then copies all seven values into the current row.
		''' </summary>
		Public Overloads Sub AddNew(objCampoObrigatorioInfo As CampoObrigatorioInfo)
	Try
		ValidaDados(objCampoObrigatorioInfo)
		' When no rows are loaded there is nothing to match, so the key search is skipped and a
		' new row is always added.
		If( Me.RowCount <> 0 ) Then  
			FindByPrimaryKey(objCampoObrigatorioInfo)
		    ' EOF after the search means no row matched, so a new one is added; otherwise the
		    ' matched row stays current and the assignments below overwrite it.
		    If Me.DefaultView.EOF Then
			    MyBase.AddNew() 
		    End If
		Else 
			MyBase.AddNew()
		End If 
		' These assignments go to whichever row is current, either the matched row or the newly
		' added one.
		Me.Processo_CampoObrig= objCampoObrigatorioInfo.Processo_CampoObrig
		Me.Tabela_CampoObrig= objCampoObrigatorioInfo.Tabela_CampoObrig
		Me.Campo_CampoObrig= objCampoObrigatorioInfo.Campo_CampoObrig
		Me.DescricaoCampo_CampoObrig= objCampoObrigatorioInfo.DescricaoCampo_CampoObrig
		Me.UsrAlt_CampoObrig= objCampoObrigatorioInfo.UsrAlt_CampoObrig
		Me.Fixo_CampoObrig= objCampoObrigatorioInfo.Fixo_CampoObrig
		Me.DataAlt_CampoObrig= objCampoObrigatorioInfo.DataAlt_CampoObrig
	Catch ex As Exception
		Throw
	End Try
		End Sub

		
		Public Sub Insert(objCampoObrigatorioInfo As CampoObrigatorioInfo)
		Try
		' Validation runs first, so data that fails the not-null checks never reaches the base
		' Insert.
		ValidaDados(objCampoObrigatorioInfo)
		MyBase.Insert(objCampoObrigatorioInfo)
	Catch ex  As  Exception
		Throw
	End Try
        End Sub	

        Public Sub Alter(objCampoObrigatorioInfo As CampoObrigatorioInfo)
	Try
		' The same not-null validation guards the base Alter.
		ValidaDados(objCampoObrigatorioInfo)
		MyBase.Alter(objCampoObrigatorioInfo)
	Catch ex  As  Exception
		Throw
	End Try
        End Sub

		''' <summary>
		''' Builds an Info holding only the three key values and hands it to the Info overload; the
		''' other fields keep their defaults, which the delete path does not validate.
		''' </summary>
		Public Sub Delete(Campo_CampoObrig As String, Processo_CampoObrig As Int16, Tabela_CampoObrig As String)
	Try
		ValidaDELETE(Campo_CampoObrig, Processo_CampoObrig, Tabela_CampoObrig)
		Dim objCampoObrigatorioInfo As New CampoObrigatorioInfo
		objCampoObrigatorioInfo.Processo_CampoObrig = Processo_CampoObrig
		objCampoObrigatorioInfo.Tabela_CampoObrig = Tabela_CampoObrig
		objCampoObrigatorioInfo.Campo_CampoObrig = Campo_CampoObrig
		Delete(objCampoObrigatorioInfo)
	Catch ex As Exception
		Throw
	End Try		
		End Sub
		
        ''' <summary>
        ''' Deletes through the base class, then removes the matching row from the rows already
        ''' loaded, so the in-memory view agrees with the table.
        ''' </summary>
        Public Sub Delete(objCampoObrigatorioInfo As CampoObrigatorioInfo)
        Dim P_CampoObrigatorio As New CampoObrigatorio()
	Try
		ValidaDELETE(objCampoObrigatorioInfo.Campo_CampoObrig, objCampoObrigatorioInfo.Processo_CampoObrig, objCampoObrigatorioInfo.Tabela_CampoObrig)
		MyBase.Delete(objCampoObrigatorioInfo)
		' With no rows loaded there is no local copy to remove.
		If( Me.RowCount <> 0 ) Then  
			' The position and filter are saved before FindByPrimaryKey moves the cursor, and
			' restored at the end, so the caller's current row and filter survive the local
			' removal.
			Me.ArmazenarPosicaoEFiltro()
			' Only the key values are copied, since that is all the key search needs.
			Dim objObjectPK As New CampoObrigatorioInfo()
			objObjectPK.Processo_CampoObrig= objCampoObrigatorioInfo.Processo_CampoObrig
			objObjectPK.Tabela_CampoObrig= objCampoObrigatorioInfo.Tabela_CampoObrig
			objObjectPK.Campo_CampoObrig= objCampoObrigatorioInfo.Campo_CampoObrig
			FindByPrimaryKey(objObjectPK)
			If Not Me.DefaultView.EOF Then 
				' Deletes the current row in the view, then accepts the change for that record
				' only, leaving other records' pending state as it was.
				Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
    			Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
			End If
			Me.RestaurarPosicaoFiltro()
	    End If	
    Catch ex As Exception
	    Throw
    End Try
        End Sub

        Public Function GetInfoData() As CampoObrigatorioInfo
    Dim objCampoObrigatorioInfo As New CampoObrigatorioInfo
	' The copy is skipped when EOF or BOF is set, meaning there is no current row. In that case
	' the returned object holds default values.
	If (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF)    Then 
		' Values are read through the typed properties, so a null column comes back as whatever
		' GetShort, GetString and the other getters return, not as the String.Empty the s_
		' properties give.
		objCampoObrigatorioInfo.Processo_CampoObrig= Me.Processo_CampoObrig
		objCampoObrigatorioInfo.Tabela_CampoObrig= Me.Tabela_CampoObrig
		objCampoObrigatorioInfo.Campo_CampoObrig= Me.Campo_CampoObrig
		objCampoObrigatorioInfo.DescricaoCampo_CampoObrig= Me.DescricaoCampo_CampoObrig
		objCampoObrigatorioInfo.UsrAlt_CampoObrig= Me.UsrAlt_CampoObrig
		objCampoObrigatorioInfo.Fixo_CampoObrig= Me.Fixo_CampoObrig
		objCampoObrigatorioInfo.DataAlt_CampoObrig= Me.DataAlt_CampoObrig
End If
		Return objCampoObrigatorioInfo
	End Function

End Class
