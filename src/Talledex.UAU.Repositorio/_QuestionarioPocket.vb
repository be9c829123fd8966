' Maps the QuestionarioPocket table to an entity built on SqlClientEntity, reading and writing the
' current row through typed properties and their s_ string twins. QuerySource is set in the
' constructor and names the table in the SQL the class builds and in the where parameters it
' registers. Where, Aggregate and Joins lazily create helper objects that register parameters on
' the entity's Query. Per-column caches in those helpers make one property read register one
' parameter. The insert, update and delete commands all take their parameters from the Parameters
' class, whose fixed order decides the order of columns and placeholders.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text
Imports System.Collections
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.ComponentModel

	''' <summary>
	''' Encapsulates the 'QuestionarioPocket' table
	''' </summary>
Partial Public MustInherit Class _QuestionarioPocket
	Inherits Talledex.UAU.DAL.SqlClientEntity

		''' <summary>
		''' QuerySource must be set before any load or command, because LoadAll, LoadByPrimaryKey,
		''' the command builders and the where tear-offs all read it.
		''' </summary>
		Public Sub New() 
			Me.QuerySource = "QuestionarioPocket"
		End Sub

				Public Overrides Sub AddNew()
					MyBase.AddNew()
					
				End Sub

		''' <summary>
		''' Loads every row with no criteria. The Boolean result comes straight from LoadFromSql.
		''' </summary>
		Public Function LoadAll() As Boolean
	
			Dim criteria As System.Collections.Specialized.ListDictionary = Nothing
	
			Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, criteria, CommandTypeEnum.adCmdText)

		End Function
		
		''' <summary>
		''' Builds the statement in three parts: the text CriaDeclaracaoParametros produces for the
		''' two key parameters, then the SELECT, then the primary-key condition from
		''' GetWherePrimaryKey. The ListDictionary pairs each Parameter with its value and goes to
		''' LoadFromSql together with the text.
		''' </summary>
		Public Overridable Function LoadByPrimaryKey(ByVal Identificador_qtp As String, ByVal NumForm_qtp As System.Int16) As Boolean

			Dim parameters As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary
			Dim sqlParameters As String = ""


			' NumForm_qtp is added before Identificador_qtp, the same order GetDeleteCommand uses,
			' whereas GetPrimaryKeyFields lists Identificador_qtp first.
			parameters.Add(_QuestionarioPocket.Parameters.NumForm_qtp, NumForm_qtp)
			parameters.Add(_QuestionarioPocket.Parameters.Identificador_qtp, Identificador_qtp)

			Dim strAux As String
			strAux = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)
				
			' sqlParameters is still empty at this point, so this text ends at 'WHERE '. The key
			' condition is assigned on the next step and appended in the LoadFromSql call. Moving
			' that assignment after the call would leave nothing after WHERE.
			strAux = strAux + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlParameters
				
			sqlParameters = Me.GetWherePrimaryKey()
			
			Return MyBase.LoadFromSql(strAux + sqlParameters, parameters, CommandTypeEnum.adCmdText)

		End Function

		''' <summary>
		''' Each of these is created on the first read of Where, Aggregate or Joins respectively and
		''' then reused for the life of the entity.
		''' </summary>
		Private _whereClause As WhereClause = Nothing
		Private _aggregateClause As AggregateClause = Nothing
		Private _joins As JoinsProxy = Nothing
		
		''' <summary>
		''' Returns the same QuestionarioPocketColumnNames instance on every call, creating it on
		''' the first call.
		''' </summary>
		Public Function ColumnNamesCOM() As QuestionarioPocketColumnNames
			If anp Is Nothing Then
				anp = New QuestionarioPocketColumnNames
			End If
			Return anp
		End Function
		
        ''' <summary>
        ''' Reads and writes this column on the current row through the base class's typed
        ''' accessors. GetField receives both the MyFields slot and the column name.
        ''' </summary>
        Public Overridable Property NumForm_qtp As System.Int16

	Get
		Return MyBase.GetShort(Me.GetField(Me.fields.NumForm_qtp, "NumForm_qtp"))
	End Get

	Set(ByVal Value As System.Int16) 
		MyBase.SetShort(Me.GetField(Me.fields.NumForm_qtp, "NumForm_qtp"), Value)
	End Set
		End Property
        Public Overridable Property Identificador_qtp As System.String

	Get
		Return MyBase.GetString(Me.GetField(Me.fields.Identificador_qtp, "Identificador_qtp"))
	End Get

	Set(ByVal Value As System.String) 
		MyBase.SetString(Me.GetField(Me.fields.Identificador_qtp, "Identificador_qtp"), Value)
	End Set
		End Property
        Public Overridable Property UsrCad_qtp As System.String

	Get
		Return MyBase.GetString(Me.GetField(Me.fields.UsrCad_qtp, "UsrCad_qtp"))
	End Get

	Set(ByVal Value As System.String) 
		MyBase.SetString(Me.GetField(Me.fields.UsrCad_qtp, "UsrCad_qtp"), Value)
	End Set
		End Property
        Public Overridable Property UsrResp_qtp As System.String

	Get
		Return MyBase.GetString(Me.GetField(Me.fields.UsrResp_qtp, "UsrResp_qtp"))
	End Get

	Set(ByVal Value As System.String) 
		MyBase.SetString(Me.GetField(Me.fields.UsrResp_qtp, "UsrResp_qtp"), Value)
	End Set
		End Property
        Public Overridable Property DataCad_qtp As System.DateTime

	Get
		Return MyBase.GetDateTime(Me.GetField(Me.fields.DataCad_qtp, "DataCad_qtp"))
	End Get

	Set(ByVal Value As System.DateTime) 
		MyBase.SetDateTime(Me.GetField(Me.fields.DataCad_qtp, "DataCad_qtp"), Value)
	End Set
		End Property
        Public Overridable Property Obs_qtp As System.String

	Get
		Return MyBase.GetString(Me.GetField(Me.fields.Obs_qtp, "Obs_qtp"))
	End Get

	Set(ByVal Value As System.String) 
		MyBase.SetString(Me.GetField(Me.fields.Obs_qtp, "Obs_qtp"), Value)
	End Set
		End Property
        ''' <summary>
        ''' The column may hold null, and GetInfoData checks IsColumnNull before reading it through
        ''' this property.
        ''' </summary>
        Public Overridable Property DataImportacao_qtp As System.DateTime

	Get
		Return MyBase.GetDateTime(Me.GetField(Me.fields.DataImportacao_qtp, "DataImportacao_qtp"))
	End Get

	Set(ByVal Value As System.DateTime) 
		MyBase.SetDateTime(Me.GetField(Me.fields.DataImportacao_qtp, "DataImportacao_qtp"), Value)
	End Set
		End Property


        ''' <summary>
        ''' String view of the column. A null column reads as String.Empty, and assigning
        ''' String.Empty sets it to null. Any other text goes through SetShortAsString and then the
        ''' typed NumForm_qtp setter. For example, assigning '' stores null, and reading it back
        ''' gives '' rather than a number.
        ''' </summary>
        Public Overridable Property s_NumForm_qtp As System.String
            Get
                If Me.IsColumnNull(ColumnNames.NumForm_qtp) Then
                    Return String.Empty
                Else
                    Return MyBase.GetShortAsString(Me.GetField(Me.fields.NumForm_qtp, "NumForm_qtp"))
                End If
            End Get
            Set(ByVal Value As System.String)
                ' Under VB string comparison, Nothing also equals String.Empty, so assigning
                ' Nothing sets the column to null as well. A string of spaces does not match and
                ' is passed on to the converter.
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.NumForm_qtp)
                Else
                    Me.NumForm_qtp = MyBase.SetShortAsString(value)
                End If
            End Set
        End Property


        Public Overridable Property s_Identificador_qtp As System.String
            Get
                If Me.IsColumnNull(ColumnNames.Identificador_qtp) Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(Me.GetField(Me.fields.Identificador_qtp, "Identificador_qtp"))
                End If
            End Get
            Set(ByVal Value As System.String)
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.Identificador_qtp)
                Else
                    Me.Identificador_qtp = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property


        Public Overridable Property s_UsrCad_qtp As System.String
            Get
                If Me.IsColumnNull(ColumnNames.UsrCad_qtp) Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(Me.GetField(Me.fields.UsrCad_qtp, "UsrCad_qtp"))
                End If
            End Get
            Set(ByVal Value As System.String)
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.UsrCad_qtp)
                Else
                    Me.UsrCad_qtp = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property


        Public Overridable Property s_UsrResp_qtp As System.String
            Get
                If Me.IsColumnNull(ColumnNames.UsrResp_qtp) Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(Me.GetField(Me.fields.UsrResp_qtp, "UsrResp_qtp"))
                End If
            End Get
            Set(ByVal Value As System.String)
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.UsrResp_qtp)
                Else
                    Me.UsrResp_qtp = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property


        ''' <summary>
        ''' Same pattern for the date column. Empty text stores null, and any other text is
        ''' converted by SetDateTimeAsString before the typed setter runs.
        ''' </summary>
        Public Overridable Property s_DataCad_qtp As System.String
            Get
                If Me.IsColumnNull(ColumnNames.DataCad_qtp) Then
                    Return String.Empty
                Else
                    Return MyBase.GetDateTimeAsString(Me.GetField(Me.fields.DataCad_qtp, "DataCad_qtp"))
                End If
            End Get
            Set(ByVal Value As System.String)
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.DataCad_qtp)
                Else
                    Me.DataCad_qtp = MyBase.SetDateTimeAsString(value)
                End If
            End Set
        End Property


        Public Overridable Property s_Obs_qtp As System.String
            Get
                If Me.IsColumnNull(ColumnNames.Obs_qtp) Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(Me.GetField(Me.fields.Obs_qtp, "Obs_qtp"))
                End If
            End Get
            Set(ByVal Value As System.String)
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.Obs_qtp)
                Else
                    Me.Obs_qtp = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property


        Public Overridable Property s_DataImportacao_qtp As System.String
            Get
                If Me.IsColumnNull(ColumnNames.DataImportacao_qtp) Then
                    Return String.Empty
                Else
                    Return MyBase.GetDateTimeAsString(Me.GetField(Me.fields.DataImportacao_qtp, "DataImportacao_qtp"))
                End If
            End Get
            Set(ByVal Value As System.String)
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.DataImportacao_qtp)
                Else
                    Me.DataImportacao_qtp = MyBase.SetDateTimeAsString(value)
                End If
            End Set
        End Property

		''' <summary>
		''' One WhereClause per entity, bound to Me, so its tear-off registers parameters on this
		''' entity's Query together with this QuerySource.
		''' </summary>
		Public ReadOnly Property Where As WhereClause
			Get
				If _whereClause Is Nothing Then
					_whereClause = New WhereClause(Me)
				End If

				Return _whereClause
			End Get
		End Property

		Public ReadOnly Property Aggregate As AggregateClause
			Get
				If _aggregateClause Is Nothing Then
					_aggregateClause = New AggregateClause(Me)
				End If

				Return _aggregateClause
			End Get
		End Property


		#Region "Where Clause"
		    ''' <summary>
		    ''' The per-column properties cache the WhereParameter returned by the tear-off.
		    ''' Repeated reads of Where.NumForm_qtp therefore register one parameter, not one per
		    ''' read.
		    ''' </summary>
		    <ComVisible(False)>Public Class WhereClause

        Public ReadOnly Property NumForm_qtp() As WhereParameter 
            Get
                If _NumForm_qtp_W Is Nothing Then
                    _NumForm_qtp_W = TearOff.NumForm_qtp
                End If
                Return _NumForm_qtp_W
            End Get
        End Property

        Public ReadOnly Property Identificador_qtp() As WhereParameter 
            Get
                If _Identificador_qtp_W Is Nothing Then
                    _Identificador_qtp_W = TearOff.Identificador_qtp
                End If
                Return _Identificador_qtp_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_qtp() As WhereParameter 
            Get
                If _UsrCad_qtp_W Is Nothing Then
                    _UsrCad_qtp_W = TearOff.UsrCad_qtp
                End If
                Return _UsrCad_qtp_W
            End Get
        End Property

        Public ReadOnly Property UsrResp_qtp() As WhereParameter 
            Get
                If _UsrResp_qtp_W Is Nothing Then
                    _UsrResp_qtp_W = TearOff.UsrResp_qtp
                End If
                Return _UsrResp_qtp_W
            End Get
        End Property

        Public ReadOnly Property DataCad_qtp() As WhereParameter 
            Get
                If _DataCad_qtp_W Is Nothing Then
                    _DataCad_qtp_W = TearOff.DataCad_qtp
                End If
                Return _DataCad_qtp_W
            End Get
        End Property

        Public ReadOnly Property Obs_qtp() As WhereParameter 
            Get
                If _Obs_qtp_W Is Nothing Then
                    _Obs_qtp_W = TearOff.Obs_qtp
                End If
                Return _Obs_qtp_W
            End Get
        End Property

        Public ReadOnly Property DataImportacao_qtp() As WhereParameter 
            Get
                If _DataImportacao_qtp_W Is Nothing Then
                    _DataImportacao_qtp_W = TearOff.DataImportacao_qtp
                End If
                Return _DataImportacao_qtp_W
            End Get
        End Property

        Private _NumForm_qtp_W As WhereParameter = Nothing
        Private _Identificador_qtp_W As WhereParameter = Nothing
        Private _UsrCad_qtp_W As WhereParameter = Nothing
        Private _UsrResp_qtp_W As WhereParameter = Nothing
        Private _DataCad_qtp_W As WhereParameter = Nothing
        Private _Obs_qtp_W As WhereParameter = Nothing
        Private _DataImportacao_qtp_W As WhereParameter = Nothing

			''' <summary>
			''' Clears the column caches and the Query's where parameters together. Clearing only
			''' the caches would leave parameters in the Query that later reads cannot reach, and
			''' clearing only the Query would leave cached parameters the Query no longer holds.
			''' </summary>
			Public Sub WhereClauseReset()

        _NumForm_qtp_W = Nothing
        _Identificador_qtp_W = Nothing
        _UsrCad_qtp_W = Nothing
        _UsrResp_qtp_W = Nothing
        _DataCad_qtp_W = Nothing
        _Obs_qtp_W = Nothing
        _DataImportacao_qtp_W = Nothing
				Me._entity.Query.FlushWhereParameters()

			End Sub
	
		Private _entity As BusinessEntity
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _tearOff As TearOffWhereParameter
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

			''' <summary>
			''' Every property read builds a new Equal WhereParameter and adds it to the Query.
			''' Reading the tear-off directly twice adds two parameters for the same column, which
			''' the WhereClause caches exist to prevent.
			''' </summary>
			<ComVisible(False)>Public Class TearOffWhereParameter

		Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
		End Sub
	
        Public ReadOnly Property NumForm_qtp() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.NumForm_qtp, Parameters.NumForm_qtp, WhereParameter.Operand.Equal)
                ' The entity's QuerySource is passed along with each parameter as it is added to
                ' the Query.
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Identificador_qtp() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Identificador_qtp, Parameters.Identificador_qtp, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property UsrCad_qtp() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_qtp, Parameters.UsrCad_qtp, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property UsrResp_qtp() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrResp_qtp, Parameters.UsrResp_qtp, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DataCad_qtp() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_qtp, Parameters.DataCad_qtp, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Obs_qtp() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Obs_qtp, Parameters.Obs_qtp, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DataImportacao_qtp() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.DataImportacao_qtp, Parameters.DataImportacao_qtp, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property


			Private _clause as WhereClause
		End Class
		End Class

		#End Region	

		#Region "Aggregate Clause"
		''' <summary>
		''' Works like WhereClause but registers AggregateParameter objects through
		''' AddAggregateParameter. It has its own column caches, which AggregateClauseReset clears.
		''' </summary>
		<ComVisible(False)>Public Class AggregateClause

        Public ReadOnly Property NumForm_qtp() As AggregateParameter 
            Get
                If _NumForm_qtp_W Is Nothing Then
                    _NumForm_qtp_W = TearOff.NumForm_qtp
                End If
                Return _NumForm_qtp_W
            End Get
        End Property

        Public ReadOnly Property Identificador_qtp() As AggregateParameter 
            Get
                If _Identificador_qtp_W Is Nothing Then
                    _Identificador_qtp_W = TearOff.Identificador_qtp
                End If
                Return _Identificador_qtp_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_qtp() As AggregateParameter 
            Get
                If _UsrCad_qtp_W Is Nothing Then
                    _UsrCad_qtp_W = TearOff.UsrCad_qtp
                End If
                Return _UsrCad_qtp_W
            End Get
        End Property

        Public ReadOnly Property UsrResp_qtp() As AggregateParameter 
            Get
                If _UsrResp_qtp_W Is Nothing Then
                    _UsrResp_qtp_W = TearOff.UsrResp_qtp
                End If
                Return _UsrResp_qtp_W
            End Get
        End Property

        Public ReadOnly Property DataCad_qtp() As AggregateParameter 
            Get
                If _DataCad_qtp_W Is Nothing Then
                    _DataCad_qtp_W = TearOff.DataCad_qtp
                End If
                Return _DataCad_qtp_W
            End Get
        End Property

        Public ReadOnly Property Obs_qtp() As AggregateParameter 
            Get
                If _Obs_qtp_W Is Nothing Then
                    _Obs_qtp_W = TearOff.Obs_qtp
                End If
                Return _Obs_qtp_W
            End Get
        End Property

        Public ReadOnly Property DataImportacao_qtp() As AggregateParameter 
            Get
                If _DataImportacao_qtp_W Is Nothing Then
                    _DataImportacao_qtp_W = TearOff.DataImportacao_qtp
                End If
                Return _DataImportacao_qtp_W
            End Get
        End Property

        Private _NumForm_qtp_W As AggregateParameter = Nothing
        Private _Identificador_qtp_W As AggregateParameter = Nothing
        Private _UsrCad_qtp_W As AggregateParameter = Nothing
        Private _UsrResp_qtp_W As AggregateParameter = Nothing
        Private _DataCad_qtp_W As AggregateParameter = Nothing
        Private _Obs_qtp_W As AggregateParameter = Nothing
        Private _DataImportacao_qtp_W As AggregateParameter = Nothing

			''' <summary>
			''' Resets the caches and flushes the Query's aggregate parameters together, so that
			''' later reads register fresh parameters that the Query actually holds.
			''' </summary>
			Public Sub AggregateClauseReset()

        _NumForm_qtp_W = Nothing
        _Identificador_qtp_W = Nothing
        _UsrCad_qtp_W = Nothing
        _UsrResp_qtp_W = Nothing
        _DataCad_qtp_W = Nothing
        _Obs_qtp_W = Nothing
        _DataImportacao_qtp_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

			End Sub
	
		Private _entity As BusinessEntity
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _tearOff As TearOffAggregateParameter
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

			''' <summary>
			''' Each read creates and registers a new AggregateParameter without passing a query
			''' source, unlike the where tear-off.
			''' </summary>
			<ComVisible(False)>Public Class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
	
        Public ReadOnly Property NumForm_qtp() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumForm_qtp, Parameters.NumForm_qtp)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Identificador_qtp() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Identificador_qtp, Parameters.Identificador_qtp)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property UsrCad_qtp() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_qtp, Parameters.UsrCad_qtp)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property UsrResp_qtp() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrResp_qtp, Parameters.UsrResp_qtp)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DataCad_qtp() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_qtp, Parameters.DataCad_qtp)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Obs_qtp() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obs_qtp, Parameters.Obs_qtp)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DataImportacao_qtp() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataImportacao_qtp, Parameters.DataImportacao_qtp)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property


			Private _clause as AggregateClause
		End Class
		End Class

		#End Region	

		''' <summary>
		''' Builds an INSERT that names every column from CreateParameters, with one positional '?'
		''' per parameter in the same order, so column i receives parameter i.
		''' </summary>
		Protected Overrides Function GetInsertCommand() As Command
	
			Dim cmd As Command = New Command

			Dim columns As New StringBuilder
			Dim params As New StringBuilder

			cmd.CommandType = CommandTypeEnum.adCmdText

			Me.CreateParameters(cmd)

			' Each name loses its '@', so '@NumForm_qtp' contributes '[NumForm_qtp],' to the
			' column list and '?,' to the values list.
			For Each param As Parameter In cmd.Parameters
			
				columns.Append("[")
				columns.Append(param.Name.Replace("@", ""))
				columns.Append("],")
				params.Append("?,")
			
			Next
			
			' ToString(0, Length - 1) drops the trailing comma. With the seven parameters the
			' result is INSERT INTO [QuestionarioPocket] ([NumForm_qtp],...,[DataImportacao_qtp])
			' VALUES (?,?,?,?,?,?,?). An empty parameter list would make the length -1, but
			' CreateParameters always appends seven.
			cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columns.ToString(0, columns.Length - 1), params.ToString(0, params.Length - 1))

			Return cmd
	
		End Function
	
		''' <summary>
		''' Uses the same seven parameters as the insert. The statement text comes from the base
		''' GetSQLUpdate, given that parameter collection.
		''' </summary>
		Protected Overrides Function GetUpdateCommand() As Command
	
			Dim cmd As Command = New Command

			cmd.CommandType = CommandTypeEnum.adCmdText

			Me.CreateParameters(cmd)

			cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
			
			Return cmd
	
		End Function
	
		''' <summary>
		''' Appends only the two key parameters, NumForm_qtp then Identificador_qtp, and puts the
		''' text CriaDeclaracaoParametros builds from the command ahead of the DELETE.
		''' </summary>
		Protected Overrides Function GetDeleteCommand() As Command
	
			Dim sqlParams As StringBuilder = New StringBuilder
	
			Dim cmd As Command = New Command
	
			cmd.CommandType = CommandTypeEnum.adCmdText

			cmd.Parameters.Append(Parameters.NumForm_qtp)
			cmd.Parameters.Append(Parameters.Identificador_qtp)
			
			cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
			cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " + Me.GetWherePrimaryKey()
			
			Return cmd
	
		End Function

		''' <summary>
		''' Fixes the column order shared by insert and update. Reordering these lines reorders the
		''' INSERT column list and its placeholders together.
		''' </summary>
		Private Sub CreateParameters(ByVal cmd As Command)

	
			cmd.Parameters.Append(Parameters.NumForm_qtp)
			cmd.Parameters.Append(Parameters.Identificador_qtp)
			cmd.Parameters.Append(Parameters.UsrCad_qtp)
			cmd.Parameters.Append(Parameters.UsrResp_qtp)
			cmd.Parameters.Append(Parameters.DataCad_qtp)
			cmd.Parameters.Append(Parameters.Obs_qtp)
			cmd.Parameters.Append(Parameters.DataImportacao_qtp)

		End Sub

		''' <summary>
		''' A two-element array (bounds 0 to 1) holding Identificador_qtp first, then NumForm_qtp.
		''' </summary>
		Protected Overrides Function GetPrimaryKeyFields() As String()

			Dim primaryKeys(1) As String

			primaryKeys(0) = ColumnNames.Identificador_qtp
			primaryKeys(1) = ColumnNames.NumForm_qtp

			Return primaryKeys

		End Function

		''' <summary>
		''' Moves the cursor to zero-based row Index by rewinding and stepping forward. With
		''' RowCount 5: Index 2 ends on the third row; 0 or any negative value stays on the first; 5
		''' or more steps forward four times, to the last row.
		''' </summary>
		Public Sub Item(ByVal Index As Integer)
			Dim i As Integer
			' With RowCount 0, any Index of 0 or more lands in this branch: Rewind runs and the
			' loop 0 To -2 never executes. A negative Index also only rewinds.
			If Index >= MyBase.RowCount Then
				MyBase.Rewind()
				For i = 0 To MyBase.RowCount - 2
					MyBase.MoveNext()
				Next
			ElseIf Index <= 0 Then
				MyBase.Rewind()
			Else
				MyBase.Rewind()
				For i = 0 To Index - 1
					MyBase.MoveNext()
				Next
			End If
		End Sub

		''' <summary>
		''' Creates the JoinsProxy on first access and passes it to MyBase.Query.SetJoins only then.
		''' Later accesses return the same proxy without calling SetJoins again.
		''' </summary>
		Public ReadOnly Property Joins As JoinsProxy
			Get
				If _joins Is Nothing Then
					_joins = New JoinsProxy
					MyBase.Query.SetJoins(_joins)
				End If

				Return _joins
			End Get
		End Property

#Region "Strongly Typed Parameters"
	
		''' <summary>
		''' Holds one Field slot per column. The typed properties hand these slots to GetField
		''' together with the column name.
		''' </summary>
		Private Class MyFields
		Public Property NumForm_qtp() As Field
			Get
				Return _numForm_qtp
			End Get
			Set (ByVal Value As Field)
				_numForm_qtp = Value
			End Set
		End Property
		Dim _numForm_qtp As Field
		Public Property Identificador_qtp() As Field
			Get
				Return _identificador_qtp
			End Get
			Set (ByVal Value As Field)
				_identificador_qtp = Value
			End Set
		End Property
		Dim _identificador_qtp As Field
		Public Property UsrCad_qtp() As Field
			Get
				Return _usrCad_qtp
			End Get
			Set (ByVal Value As Field)
				_usrCad_qtp = Value
			End Set
		End Property
		Dim _usrCad_qtp As Field
		Public Property UsrResp_qtp() As Field
			Get
				Return _usrResp_qtp
			End Get
			Set (ByVal Value As Field)
				_usrResp_qtp = Value
			End Set
		End Property
		Dim _usrResp_qtp As Field
		Public Property DataCad_qtp() As Field
			Get
				Return _dataCad_qtp
			End Get
			Set (ByVal Value As Field)
				_dataCad_qtp = Value
			End Set
		End Property
		Dim _dataCad_qtp As Field
		Public Property Obs_qtp() As Field
			Get
				Return _obs_qtp
			End Get
			Set (ByVal Value As Field)
				_obs_qtp = Value
			End Set
		End Property
		Dim _obs_qtp As Field
		Public Property DataImportacao_qtp() As Field
			Get
				Return _dataImportacao_qtp
			End Get
			Set (ByVal Value As Field)
				_dataImportacao_qtp = Value
			End Set
		End Property
		Dim _dataImportacao_qtp As Field
End Class
''' <summary>
''' Per-instance MyFields, read by every typed property of this entity.
''' </summary>
Dim fields As New MyFields

			''' <summary>
			''' Each Shared property calls CriaADODBAParameter on every read instead of keeping a
			''' stored Parameter. The sizes passed are 100 for Identificador_qtp, 8 for the two user
			''' columns, 500 for Obs_qtp and 0 for the SmallInt and DateTime columns.
			''' </summary>
			<ComVisibleAttribute(False)>Public Class Parameters
			
		Public Shared ReadOnly Property NumForm_qtp As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumForm_qtp", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Identificador_qtp As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Identificador_qtp", System.Data.SqlDbType.VarChar, 100)
			End Get
		End Property
		Public Shared ReadOnly Property UsrCad_qtp As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_qtp", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property
		Public Shared ReadOnly Property UsrResp_qtp As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrResp_qtp", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property
		Public Shared ReadOnly Property DataCad_qtp As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_qtp", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Obs_qtp As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Obs_qtp", System.Data.SqlDbType.VarChar, 500)
			End Get
		End Property
		Public Shared ReadOnly Property DataImportacao_qtp As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataImportacao_qtp", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
End Class
			
#End Region	

''' <summary>
''' Backing field for ColumnNamesCOM. It stays Nothing until that method first runs.
''' </summary>
Dim anp As QuestionarioPocketColumnNames
''' <summary>
''' COM-visible counterpart of ColumnNames. It exposes each name as an instance property that
''' returns the same string as the matching constant.
''' </summary>
<ComClass()> _
Public Class QuestionarioPocketColumnNames

	Public ReadOnly Property NumForm_qtp As String
        Get
            Return "NumForm_qtp"
        End Get
    End Property
    Public ReadOnly Property Identificador_qtp As String
        Get
            Return "Identificador_qtp"
        End Get
    End Property
    Public ReadOnly Property UsrCad_qtp As String
        Get
            Return "UsrCad_qtp"
        End Get
    End Property
    Public ReadOnly Property UsrResp_qtp As String
        Get
            Return "UsrResp_qtp"
        End Get
    End Property
    Public ReadOnly Property DataCad_qtp As String
        Get
            Return "DataCad_qtp"
        End Get
    End Property
    Public ReadOnly Property Obs_qtp As String
        Get
            Return "Obs_qtp"
        End Get
    End Property
    Public ReadOnly Property DataImportacao_qtp As String
        Get
            Return "DataImportacao_qtp"
        End Get
    End Property
End class
''' <summary>
''' Convenience class which provides compile time checking of the column names.
''' </summary>
		<ComVisibleAttribute(False)>Public Class ColumnNames
        ''' <summary>
        ''' These constants are the keys used by IsColumnNull and SetColumnNull in the s_
        ''' properties, by the join-condition dictionary lookups, and by the where and aggregate
        ''' parameters.
        ''' </summary>
        Public Const NumForm_qtp As String = "NumForm_qtp"
        Public Const Identificador_qtp As String = "Identificador_qtp"
        Public Const UsrCad_qtp As String = "UsrCad_qtp"
        Public Const UsrResp_qtp As String = "UsrResp_qtp"
        Public Const DataCad_qtp As String = "DataCad_qtp"
        Public Const Obs_qtp As String = "Obs_qtp"
        Public Const DataImportacao_qtp As String = "DataImportacao_qtp"
End Class
End Class
