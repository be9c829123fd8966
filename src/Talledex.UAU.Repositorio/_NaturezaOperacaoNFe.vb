' Maps the NaturezaOperacaoNFe table onto an ADO recordset-backed entity, with typed and string
' accessors for its seven columns and loading, inserting, updating and deleting rows keyed by the
' identity column Num_nonfe. The constructor's QuerySource is the table name used by every SQL
' text built here. Query building goes through three nested helpers: Where, Aggregate and Joins.
' Each one lazily creates a clause object that registers parameters on the base class's Query, and
' caches them per column until reset. The info-based AddNew, Insert, Alter and Delete run the null
' checks in ValidaDadosNotNull before handing the NaturezaOperacaoNFeInfo to the base class.
' GetInsertCommand, GetUpdateCommand and GetDeleteCommand depend on CreateParameters appending the
' key parameter last.
Imports System
Imports System.Data
Imports System.Collections.Specialized
Imports System.Text

Imports Talledex.UAU.DAL

''' <summary>
''' Abstract entity for the NaturezaOperacaoNFe table; the command builders below are overrides that
''' the base class calls when it persists changes.
''' </summary>
Public MustInherit Class _NaturezaOperacaoNFe
	Inherits SqlClientEntity

    ''' <summary>
    ''' QuerySource must be the bare table name, because it is concatenated into SELECT, INSERT and
    ''' DELETE texts, both with and without surrounding brackets.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "NaturezaOperacaoNFe"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Runs an unparameterized SELECT * over the whole table; parametros is Nothing because the
    ''' text has no placeholders.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parametros As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Num_nonfe As Integer) As Boolean
        Dim parametros As New ListDictionary()
        Dim whereSql As String = ""
        parametros.Add(Parameters.Num_nonfe, Num_nonfe)
        Dim query As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' whereSql is still the empty string here, so this line ends the query at "WHERE ". The
        ' real condition is added after the next line assigns whereSql.
        query = query & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereSql
        whereSql = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(query & whereSql, parametros, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Creates the COM-visible column-name object on first call and returns that same instance
    ''' afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As NaturezaOperacaoNFeColumnNames
        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New NaturezaOperacaoNFeColumnNames()
        End If
        Return _columnNamesCOM
    End Function

    Private _columnNamesCOM As NaturezaOperacaoNFeColumnNames

#Region "Where Clause"
    ''' <summary>
    ''' Builds WHERE conditions on the owning entity's Query. Reading a column property registers an
    ''' equality WhereParameter for that column once and caches it, so a caller can set its value
    ''' and operator before loading.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off is created once per WhereClause and shares this clause's entity reference.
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
		''' Unlike the cached properties on WhereClause, each getter here builds a new
		''' WhereParameter and adds it to the query on every read. Reading the same tear-off
		''' property twice therefore registers two conditions for that column.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Num_nonfe() As WhereParameter
				Get
					' Every condition starts with Operand.Equal and is keyed to the table in
					' QuerySource, so it is qualified by this entity's table when the query is
					' assembled.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_nonfe, Parameters.Num_nonfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_nonfe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_nonfe, Parameters.Descr_nonfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_nonfe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_nonfe, Parameters.AtInat_nonfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_nonfe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_nonfe, Parameters.DataCad_nonfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_nonfe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_nonfe, Parameters.UsrCad_nonfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FinalidadeNFe_nonfe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.FinalidadeNFe_nonfe, Parameters.FinalidadeNFe_nonfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NFReferenciada_nonfe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NFReferenciada_nonfe, Parameters.NFReferenciada_nonfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	


		''' <summary>
		''' The first read goes through the tear-off, which registers the parameter. Later reads
		''' return the cached object until WhereClauseReset, so repeated access such as
		''' Where.Num_nonfe.Value = 5 does not add duplicate conditions.
		''' </summary>
		Public ReadOnly Property Num_nonfe() As WhereParameter 
			Get
				If _Num_nonfe_W Is Nothing Then
					_Num_nonfe_W = TearOff.Num_nonfe
				End If
				Return _Num_nonfe_W
			End Get
		End Property

		Public ReadOnly Property Descr_nonfe() As WhereParameter 
			Get
				If _Descr_nonfe_W Is Nothing Then
					_Descr_nonfe_W = TearOff.Descr_nonfe
				End If
				Return _Descr_nonfe_W
			End Get
		End Property

		Public ReadOnly Property AtInat_nonfe() As WhereParameter 
			Get
				If _AtInat_nonfe_W Is Nothing Then
					_AtInat_nonfe_W = TearOff.AtInat_nonfe
				End If
				Return _AtInat_nonfe_W
			End Get
		End Property

		Public ReadOnly Property DataCad_nonfe() As WhereParameter 
			Get
				If _DataCad_nonfe_W Is Nothing Then
					_DataCad_nonfe_W = TearOff.DataCad_nonfe
				End If
				Return _DataCad_nonfe_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_nonfe() As WhereParameter 
			Get
				If _UsrCad_nonfe_W Is Nothing Then
					_UsrCad_nonfe_W = TearOff.UsrCad_nonfe
				End If
				Return _UsrCad_nonfe_W
			End Get
		End Property

		Public ReadOnly Property FinalidadeNFe_nonfe() As WhereParameter 
			Get
				If _FinalidadeNFe_nonfe_W Is Nothing Then
					_FinalidadeNFe_nonfe_W = TearOff.FinalidadeNFe_nonfe
				End If
				Return _FinalidadeNFe_nonfe_W
			End Get
		End Property

		Public ReadOnly Property NFReferenciada_nonfe() As WhereParameter 
			Get
				If _NFReferenciada_nonfe_W Is Nothing Then
					_NFReferenciada_nonfe_W = TearOff.NFReferenciada_nonfe
				End If
				Return _NFReferenciada_nonfe_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column; Nothing means that column has no registered condition on the
		''' current query.
		''' </summary>
		Private _Num_nonfe_W As WhereParameter = Nothing
		Private _Descr_nonfe_W As WhereParameter = Nothing
		Private _AtInat_nonfe_W As WhereParameter = Nothing
		Private _DataCad_nonfe_W As WhereParameter = Nothing
		Private _UsrCad_nonfe_W As WhereParameter = Nothing
		Private _FinalidadeNFe_nonfe_W As WhereParameter = Nothing
		Private _NFReferenciada_nonfe_W As WhereParameter = Nothing

		''' <summary>
		''' Clears both halves of the state together. If only the caches were cleared, the old
		''' parameters would stay in the query and a new read would add a second one. If only the
		''' query were flushed, the caches would return parameters the query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

			_Num_nonfe_W = Nothing
			_Descr_nonfe_W = Nothing
			_AtInat_nonfe_W = Nothing
			_DataCad_nonfe_W = Nothing
			_UsrCad_nonfe_W = Nothing
			_FinalidadeNFe_nonfe_W = Nothing
			_NFReferenciada_nonfe_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class	

    ''' <summary>
    ''' Lazily creates a single WhereClause per entity, so all callers share its per-column caches.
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
    ''' Mirrors WhereClause for aggregate columns. A column read registers an AggregateParameter on
    ''' the entity's Query through AddAggregateParameter, and the result is cached per column until
    ''' AggregateClauseReset.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per AggregateClause; every tear-off getter adds a new AggregateParameter on
        ''' each read.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property
		
#Region "AggregateParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property Num_nonfe() As AggregateParameter
			Get
				' The local is named where, but it holds an aggregate parameter. No operand is
				' passed, unlike the WHERE tear-offs.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_nonfe, Parameters.Num_nonfe)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Descr_nonfe() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_nonfe, Parameters.Descr_nonfe)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AtInat_nonfe() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_nonfe, Parameters.AtInat_nonfe)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_nonfe() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_nonfe, Parameters.DataCad_nonfe)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_nonfe() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_nonfe, Parameters.UsrCad_nonfe)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property FinalidadeNFe_nonfe() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.FinalidadeNFe_nonfe, Parameters.FinalidadeNFe_nonfe)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NFReferenciada_nonfe() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NFReferenciada_nonfe, Parameters.NFReferenciada_nonfe)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Cached wrapper: only the first read per reset cycle reaches the tear-off and adds a
		''' parameter to the query.
		''' </summary>
		Public ReadOnly Property Num_nonfe() As AggregateParameter 
			Get
				If _Num_nonfe_W Is Nothing Then
					_Num_nonfe_W = TearOff.Num_nonfe
				End If
				Return _Num_nonfe_W
			End Get
		End Property

		Public ReadOnly Property Descr_nonfe() As AggregateParameter 
			Get
				If _Descr_nonfe_W Is Nothing Then
					_Descr_nonfe_W = TearOff.Descr_nonfe
				End If
				Return _Descr_nonfe_W
			End Get
		End Property

		Public ReadOnly Property AtInat_nonfe() As AggregateParameter 
			Get
				If _AtInat_nonfe_W Is Nothing Then
					_AtInat_nonfe_W = TearOff.AtInat_nonfe
				End If
				Return _AtInat_nonfe_W
			End Get
		End Property

		Public ReadOnly Property DataCad_nonfe() As AggregateParameter 
			Get
				If _DataCad_nonfe_W Is Nothing Then
					_DataCad_nonfe_W = TearOff.DataCad_nonfe
				End If
				Return _DataCad_nonfe_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_nonfe() As AggregateParameter 
			Get
				If _UsrCad_nonfe_W Is Nothing Then
					_UsrCad_nonfe_W = TearOff.UsrCad_nonfe
				End If
				Return _UsrCad_nonfe_W
			End Get
		End Property

		Public ReadOnly Property FinalidadeNFe_nonfe() As AggregateParameter 
			Get
				If _FinalidadeNFe_nonfe_W Is Nothing Then
					_FinalidadeNFe_nonfe_W = TearOff.FinalidadeNFe_nonfe
				End If
				Return _FinalidadeNFe_nonfe_W
			End Get
		End Property

		Public ReadOnly Property NFReferenciada_nonfe() As AggregateParameter 
			Get
				If _NFReferenciada_nonfe_W Is Nothing Then
					_NFReferenciada_nonfe_W = TearOff.NFReferenciada_nonfe
				End If
				Return _NFReferenciada_nonfe_W
			End Get
		End Property

		Private _Num_nonfe_W As AggregateParameter = Nothing
		Private _Descr_nonfe_W As AggregateParameter = Nothing
		Private _AtInat_nonfe_W As AggregateParameter = Nothing
		Private _DataCad_nonfe_W As AggregateParameter = Nothing
		Private _UsrCad_nonfe_W As AggregateParameter = Nothing
		Private _FinalidadeNFe_nonfe_W As AggregateParameter = Nothing
		Private _NFReferenciada_nonfe_W As AggregateParameter = Nothing

		''' <summary>
		''' Nulls every cache slot and then flushes the aggregate parameters from the query, keeping
		''' the caches and the query in step as in WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Num_nonfe_W = Nothing
		_Descr_nonfe_W = Nothing
		_AtInat_nonfe_W = Nothing
		_DataCad_nonfe_W = Nothing
		_UsrCad_nonfe_W = Nothing
		_FinalidadeNFe_nonfe_W = Nothing
		_NFReferenciada_nonfe_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class	

    ''' <summary>
    ''' One AggregateClause per entity, created on first access.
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

	''' <summary>
	''' Builds an INSERT that leaves out the identity column and reads the new key back through an
	''' output parameter. With the six non-key parameters the lists are never empty, so trimming one
	''' trailing comma is enough.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		'
		' IDENTITY.
		'
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim ctEmpty1 As StringBuilder, ctEmpty2 As StringBuilder
        ctEmpty1 = New StringBuilder()
        ctEmpty2 = New StringBuilder()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        '
        ' Generate the Parameters
        '
		CreateParameters(cmd)

        ' Parameter names carry an "@" prefix; removing it turns "@Descr_nonfe" into the column
        ' "[Descr_nonfe]". Each kept parameter adds one positional "?" in the same order.
        For Each param As UAUADODB.Parameter In cmd.Parameters

            ' The identity value is generated by the database, so Num_nonfe is kept out of the
            ' column and value lists and bound only to the trailing SELECT.
            If param.Name <> Parameters.Num_nonfe.Name Then
                ctEmpty1.Append("[")
                ctEmpty1.Append(param.Name.Replace("@", ""))
                ctEmpty1.Append("],")
                ctEmpty2.Append("?,")
            End If
        Next
        Dim paramNumCab As UAUADODB.Parameter = New UAUADODB.ParameterClass()
        ' Marking the key parameter as output lets the value selected from SCOPE_IDENTITY() flow
        ' back after execution. SCOPE_IDENTITY() returns the last identity value inserted in the
        ' current scope.
        Dim identityParamConfig As UAUADODB.Parameter = cmd.Parameters(Parameters.Num_nonfe.Name)
        identityParamConfig.Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
        ' The markers are positional, so the six "?" in VALUES bind to the first six parameters
        ' and the final "?" binds to Num_nonfe. Num_nonfe must stay last in CreateParameters.
        ' Example: "INSERT INTO [NaturezaOperacaoNFe] ([Descr_nonfe],...,[NFReferenciada_nonfe])
        ' VALUES (?,?,?,?,?,?)  SELECT ? = SCOPE_IDENTITY()".
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource, ctEmpty1.ToString(0, ctEmpty1.Length - 1), ctEmpty2.ToString(0, ctEmpty2.Length - 1), "?"})
		Return cmd

	End Function
	
	''' <summary>
	''' Registers all seven parameters, key last, and lets the base class's GetSQLUpdate produce the
	''' UPDATE text from that collection. Its output therefore depends on the order set in
	''' CreateParameters.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		'
		' Generate the Parameters
		'
		CreateParameters(cmd)

		cmd.CommandText = GetSQLUpdate(cmd.Parameters)

		Return cmd

    End Function

    ''' <summary>
    ''' Only the key parameter is appended, so the base class's primary-key condition is the single
    ''' filter. The text starts with whatever CriaDeclaracaoParametros returns for that
    ''' one-parameter command.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim ctWherePrimaryKey As New StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Num_nonfe)
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText &= "DELETE FROM [" & QuerySource & "] WHERE " & GetWherePrimaryKey()
        Return cmd
	End Function
	
	''' <summary>
	''' Fixes the parameter order shared by the insert and update commands: the six data columns in
	''' table order, then the key.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
	
		cmd.Parameters.Append(Parameters.Descr_nonfe)
        cmd.Parameters.Append(Parameters.AtInat_nonfe)
        cmd.Parameters.Append(Parameters.DataCad_nonfe)
        cmd.Parameters.Append(Parameters.UsrCad_nonfe)
        cmd.Parameters.Append(Parameters.FinalidadeNFe_nonfe)
        cmd.Parameters.Append(Parameters.NFReferenciada_nonfe)
		' Must remain the last parameter, because GetInsertCommand binds the trailing "?" of its
		' SELECT to whichever parameter comes last.
		cmd.Parameters.Append(Parameters.Num_nonfe)
	    
    End Sub
	
	''' <summary>
	''' A single-column key; GetWherePrimaryKey in LoadByPrimaryKey and GetDeleteCommand builds its
	''' condition from this list.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
	    Return New String() { "Num_nonfe"}	
    End Function
    
    ''' <summary>
    ''' Names the same column as the key, which is why the insert leaves it out and reads it back
    ''' from SCOPE_IDENTITY().
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return "Num_nonfe"
    End Function

    ''' <summary>
    ''' Positions the cursor on the zero-based row Index by rewinding and stepping forward. Index 2
    ''' steps twice and lands on the third row. Index 0 or below stays on the first row. Index equal
    ''' to or above RowCount steps RowCount - 1 times and ends on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        If Index >= RowCount Then
            Rewind()
            ' With an empty recordset, any Index of 0 or more takes this branch. The loop then
            ' runs from 0 to -2, which is zero iterations, so only Rewind is called.
            For I As Integer = 0 To RowCount - 2
                MoveNext()
            Next
        Else
            If Index <= 0 Then
                Rewind()
            Else
                Rewind()
                For I As Integer = 0 To Index - 1
                    MoveNext()
                Next
            End If
        End If

    End Sub

#Region "Join Functionality"
    ''' <summary>
    ''' Wraps a JoinParameter from the query's join list and exposes this table's columns as join
    ''' conditions. A column's condition is created on first use and reused afterwards.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
            Me._joinparameter = JParameter
        End Sub

#Region "JoinParameter TearOff's"

        ''' <summary>
        ''' Reads the JoinConditions dictionary of the wrapped JoinParameter, keyed by bare column
        ''' name. A second read of a column returns the stored condition instead of adding a
        ''' duplicate, even through a different JoinClause wrapper.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_nonfe() As Talledex.UAU.DAL.JoinCondition
                Get

                    ' The dictionary key is the bare column name, so a condition added here and
                    ' one added by AddJoinCondition with no FromJoinClause collide when they use
                    ' the same column.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_nonfe) Then
                        Return CType(_clause.JoinConditions.Item(ColumnNames.Num_nonfe), Talledex.UAU.DAL.JoinCondition)
                    Else
                        ' New conditions default to equality against this table's column, with an
                        ' empty value and the table name passed as the last argument.
                        Dim joincondition As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Num_nonfe, Parameters.Num_nonfe, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NaturezaOperacaoNFe")
                        Me._clause.AddJoinCondition(joincondition)
                        Return joincondition
                    End If

                End Get
            End Property

            Public ReadOnly Property Descr_nonfe() As Talledex.UAU.DAL.JoinCondition
                Get

                    If _clause.JoinConditions.ContainsKey(ColumnNames.Descr_nonfe) Then
                        Return CType(_clause.JoinConditions.Item(ColumnNames.Descr_nonfe), Talledex.UAU.DAL.JoinCondition)
                    Else
                        Dim joincondition As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Descr_nonfe, Parameters.Descr_nonfe, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NaturezaOperacaoNFe")
                        Me._clause.AddJoinCondition(joincondition)
                        Return joincondition
                    End If

                End Get
            End Property

            Public ReadOnly Property AtInat_nonfe() As Talledex.UAU.DAL.JoinCondition
                Get

                    If _clause.JoinConditions.ContainsKey(ColumnNames.AtInat_nonfe) Then
                        Return CType(_clause.JoinConditions.Item(ColumnNames.AtInat_nonfe), Talledex.UAU.DAL.JoinCondition)
                    Else
                        Dim joincondition As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.AtInat_nonfe, Parameters.AtInat_nonfe, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NaturezaOperacaoNFe")
                        Me._clause.AddJoinCondition(joincondition)
                        Return joincondition
                    End If

                End Get
            End Property

            Public ReadOnly Property DataCad_nonfe() As Talledex.UAU.DAL.JoinCondition
                Get

                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_nonfe) Then
                        Return CType(_clause.JoinConditions.Item(ColumnNames.DataCad_nonfe), Talledex.UAU.DAL.JoinCondition)
                    Else
                        Dim joincondition As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DataCad_nonfe, Parameters.DataCad_nonfe, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NaturezaOperacaoNFe")
                        Me._clause.AddJoinCondition(joincondition)
                        Return joincondition
                    End If

                End Get
            End Property

            Public ReadOnly Property UsrCad_nonfe() As Talledex.UAU.DAL.JoinCondition
                Get

                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_nonfe) Then
                        Return CType(_clause.JoinConditions.Item(ColumnNames.UsrCad_nonfe), Talledex.UAU.DAL.JoinCondition)
                    Else
                        Dim joincondition As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.UsrCad_nonfe, Parameters.UsrCad_nonfe, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NaturezaOperacaoNFe")
                        Me._clause.AddJoinCondition(joincondition)
                        Return joincondition
                    End If

                End Get
            End Property

            Public ReadOnly Property FinalidadeNFe_nonfe() As Talledex.UAU.DAL.JoinCondition
                Get

                    If _clause.JoinConditions.ContainsKey(ColumnNames.FinalidadeNFe_nonfe) Then
                        Return CType(_clause.JoinConditions.Item(ColumnNames.FinalidadeNFe_nonfe), Talledex.UAU.DAL.JoinCondition)
                    Else
                        Dim joincondition As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.FinalidadeNFe_nonfe, Parameters.FinalidadeNFe_nonfe, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NaturezaOperacaoNFe")
                        Me._clause.AddJoinCondition(joincondition)
                        Return joincondition
                    End If

                End Get
            End Property

            Public ReadOnly Property NFReferenciada_nonfe() As Talledex.UAU.DAL.JoinCondition
                Get

                    If _clause.JoinConditions.ContainsKey(ColumnNames.NFReferenciada_nonfe) Then
                        Return CType(_clause.JoinConditions.Item(ColumnNames.NFReferenciada_nonfe), Talledex.UAU.DAL.JoinCondition)
                    Else
                        Dim joincondition As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NFReferenciada_nonfe, Parameters.NFReferenciada_nonfe, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NaturezaOperacaoNFe")
                        Me._clause.AddJoinCondition(joincondition)
                        Return joincondition
                    End If

                End Get
            End Property

            Private _clause As Talledex.UAU.DAL.JoinParameter
        End Class

#End Region

        ''' <summary>
        ''' The tear-off shares the wrapped JoinParameter, so the conditions it adds land in the
        ''' same dictionary as those from AddJoinCondition.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Both result-column methods delegate directly to the JoinParameter's joined-table column
        ''' list.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the shared dictionary and this wrapper's per-column caches together. A cached
        ''' condition would otherwise outlive its removal from the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_nonfe_J = Nothing
            _Descr_nonfe_J = Nothing
            _AtInat_nonfe_J = Nothing
            _DataCad_nonfe_J = Nothing
            _UsrCad_nonfe_J = Nothing
            _FinalidadeNFe_nonfe_J = Nothing
            _NFReferenciada_nonfe_J = Nothing
        End Sub


        ''' <summary>
        ''' Joins against a column of this table or of another joined alias. The dictionary key is
        ''' the bare column name, or "[alias].[column]" when FromJoinClause is given. If a condition
        ''' with that key exists, it is returned and the Operand argument is ignored.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause as _NaturezaOperacaoNFe.JoinClause, ByVal  ColumnParameter As UAUADODB.Parameter, Optional ByVal  Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition

            Dim joincondition As Talledex.UAU.DAL.JoinCondition
            Dim joinColumnName As String

            If FromJoinClause is Nothing Then
                joinColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' Example: a FromJoinClause with alias "N1" and parameter "@Num_nonfe" gives the
                ' key "[N1].[Num_nonfe]".
                joinColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
            End If

            ' A repeated call with the same resolved name returns the stored condition instead of
            ' adding a second one.
            If (_joinparameter.JoinConditions.ContainsKey(joinColumnName)) Then
                joincondition = CType(_joinparameter.JoinConditions.Item(joinColumnName), Talledex.UAU.DAL.JoinCondition)
            Else
                joincondition = New Talledex.UAU.DAL.JoinCondition(joinColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(joincondition)
            End If

            Return joincondition

        End Function

        ''' <summary>
        ''' Cached per wrapper instance. A fresh JoinClause from JoinsProxy starts with empty caches
        ''' but still finds existing conditions through the tear-off's dictionary lookup.
        ''' </summary>
        Public ReadOnly Property Num_nonfe() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Num_nonfe_J Is Nothing Then
                    _Num_nonfe_J = TearOff.Num_nonfe
                End If
                Return _Num_nonfe_J
            End Get
        End Property

        Public ReadOnly Property Descr_nonfe() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Descr_nonfe_J Is Nothing Then
                    _Descr_nonfe_J = TearOff.Descr_nonfe
                End If
                Return _Descr_nonfe_J
            End Get
        End Property

        Public ReadOnly Property AtInat_nonfe() As Talledex.UAU.DAL.JoinCondition
            Get
                If _AtInat_nonfe_J Is Nothing Then
                    _AtInat_nonfe_J = TearOff.AtInat_nonfe
                End If
                Return _AtInat_nonfe_J
            End Get
        End Property

        Public ReadOnly Property DataCad_nonfe() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DataCad_nonfe_J Is Nothing Then
                    _DataCad_nonfe_J = TearOff.DataCad_nonfe
                End If
                Return _DataCad_nonfe_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_nonfe() As Talledex.UAU.DAL.JoinCondition
            Get
                If _UsrCad_nonfe_J Is Nothing Then
                    _UsrCad_nonfe_J = TearOff.UsrCad_nonfe
                End If
                Return _UsrCad_nonfe_J
            End Get
        End Property

        Public ReadOnly Property FinalidadeNFe_nonfe() As Talledex.UAU.DAL.JoinCondition
            Get
                If _FinalidadeNFe_nonfe_J Is Nothing Then
                    _FinalidadeNFe_nonfe_J = TearOff.FinalidadeNFe_nonfe
                End If
                Return _FinalidadeNFe_nonfe_J
            End Get
        End Property

        Public ReadOnly Property NFReferenciada_nonfe() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NFReferenciada_nonfe_J Is Nothing Then
                    _NFReferenciada_nonfe_J = TearOff.NFReferenciada_nonfe
                End If
                Return _NFReferenciada_nonfe_J
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter

        Private _joinparameter As Talledex.UAU.DAL.JoinParameter

        Private _Num_nonfe_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Descr_nonfe_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _AtInat_nonfe_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DataCad_nonfe_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _UsrCad_nonfe_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _FinalidadeNFe_nonfe_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NFReferenciada_nonfe_J As Talledex.UAU.DAL.JoinCondition = Nothing
    End Class

    ''' <summary>
    ''' Typed view over the query's join list. Indexing by alias wraps the stored JoinParameter in a
    ''' JoinClause exposing this table's columns.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' An unknown alias gives Nothing rather than an error, and each successful lookup
                ' builds a new JoinClause wrapper.
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Creates the proxy once and registers it with Query.SetJoins. Joins added through the proxy
    ''' are then part of the same query that Where and Aggregate build on.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing

#End Region

#Region "Exceções"
    ''' <summary>
    ''' Currently runs only the required-field check; exceptions propagate unchanged through the
    ''' rethrow.
    ''' </summary>
    Private Sub ValidaDados(ByVal objNaturezaOperacaoNFeInfo As NaturezaOperacaoNFeInfo)
        Try
            ValidaDadosNotNull(objNaturezaOperacaoNFeInfo)
        Catch ex As Exception
			Throw
        End Try
    End Sub
    Private Sub ValidaDELETE(ByVal Num_nonfe As Integer)
    End Sub

    ''' <summary>
    ''' Collects every missing required column into one comma-terminated list instead of stopping at
    ''' the first. A missing description and user give "Descr_nonfe,UsrCad_nonfe,". The list is
    ''' passed to ExceptionValoresInvalidos.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objNaturezaOperacaoNFeInfo As NaturezaOperacaoNFeInfo)
        Dim campos As String = ""

        Try
            If objNaturezaOperacaoNFeInfo.Descr_nonfe Is Nothing Then
                campos += "Descr_nonfe,"
            End If
            ' DataCad_nonfe counts as missing when it compares equal to the literal shown here.
            If objNaturezaOperacaoNFeInfo.DataCad_nonfe = "#12:00:00 AM#" Then
                campos += "DataCad_nonfe,"
            End If
            If objNaturezaOperacaoNFeInfo.UsrCad_nonfe Is Nothing Then
                campos += "UsrCad_nonfe,"
            End If
            ' Only throws when at least one field was flagged; a fully populated info passes
            ' silently.
            If campos <> "" Then
                Throw New Talledex.UAU.Repositorio.ExceptionValoresInvalidos("", campos)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region

    ''' <summary>
    ''' Validates the info, then writes it into the recordset. If rows are loaded and one already
    ''' has the info's key, that row is overwritten in place; otherwise a new row is added.
    ''' Num_nonfe is not copied, so a new row's key comes from the database.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objNaturezaOperacaoNFeInfo As NaturezaOperacaoNFeInfo)
        Try
            'Verifica Regras
            ValidaDados(objNaturezaOperacaoNFeInfo)
            ' FindByPrimaryKey is only tried when there are rows. On an empty recordset a new row
            ' is added directly.
            If RowCount <> 0 Then
                FindByPrimaryKey(objNaturezaOperacaoNFeInfo)

                ' EOF after the search means no row matched the key, so a blank row is appended.
                ' When a row did match, the cursor stays on it and the assignments below overwrite
                ' it.
                If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            Descr_nonfe = objNaturezaOperacaoNFeInfo.Descr_nonfe
            AtInat_nonfe = objNaturezaOperacaoNFeInfo.AtInat_nonfe
            DataCad_nonfe = objNaturezaOperacaoNFeInfo.DataCad_nonfe
            UsrCad_nonfe = objNaturezaOperacaoNFeInfo.UsrCad_nonfe
            ' FinalidadeNFe_nonfe is nullable. A null in the info is mirrored with SetColumnNull,
            ' because assigning the Byte property would store a value instead of DB null.
            If objNaturezaOperacaoNFeInfo.IsColumnNull(objNaturezaOperacaoNFeInfo.ColumnNames().FinalidadeNFe_nonfe) Then
                SetColumnNull(objNaturezaOperacaoNFeInfo.ColumnNames().FinalidadeNFe_nonfe)
            Else
                FinalidadeNFe_nonfe = objNaturezaOperacaoNFeInfo.FinalidadeNFe_nonfe
            End If
            NFReferenciada_nonfe = objNaturezaOperacaoNFeInfo.NFReferenciada_nonfe
        Catch ex As Exception
            Throw
        End Try
    End Sub

	''' <summary>
	''' Validates the info, then delegates to the base class's Insert and returns whatever Num_nonfe
	''' holds in the info afterwards.
	''' </summary>
	Public Overloads Function Insert(ByVal objNaturezaOperacaoNFeInfo As NaturezaOperacaoNFeInfo) As Integer
        Try
            'Verifica Regras
            ValidaDados(objNaturezaOperacaoNFeInfo)
			MyBase.Insert(objNaturezaOperacaoNFeInfo)
			
			Return objNaturezaOperacaoNFeInfo.Num_nonfe
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs the same required-field validation as Insert before passing the info to the base
    ''' class's Alter.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objNaturezaOperacaoNFeInfo As NaturezaOperacaoNFeInfo)
        Try
            'Verifica Regras
            ValidaDados(objNaturezaOperacaoNFeInfo)
           
            MyBase.Alter(objNaturezaOperacaoNFeInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Convenience overload: builds an info carrying only the key and delegates to the info-based
    ''' Delete.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Num_nonfe As Integer)
        Try
            'Verifica Regras
            ValidaDELETE(Num_nonfe)

            'Esta sobrecarga de Delete, delega a operação a sobrecarda 
            Dim p As New NaturezaOperacaoNFeInfo
            p.Num_nonfe = Num_nonfe
            Delete(p)
           

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class and then removes the same row from the locally loaded
    ''' recordset, so the in-memory view stays consistent with the table.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objNaturezaOperacaoNFeInfo As NaturezaOperacaoNFeInfo)
        'Verifica Regras
        Dim objNaturezaOperacaoNFe As NaturezaOperacaoNFe = New NaturezaOperacaoNFe()
        Try
            ValidaDELETE(objNaturezaOperacaoNFeInfo.Num_nonfe)

            MyBase.Delete(objNaturezaOperacaoNFeInfo)

            ' Local cleanup is only attempted when rows are loaded.
            If RowCount <> 0 Then

                ' Saves the cursor position and filter first, because FindByPrimaryKey moves the
                ' cursor. RestaurarPosicaoFiltro puts both back after the local delete.
                ArmazenarPosicaoEFiltro()
                Dim _param As New NaturezaOperacaoNFeInfo
                _param.Num_nonfe = objNaturezaOperacaoNFeInfo.Num_nonfe
                FindByPrimaryKey(_param)

                If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    ' Removes only the current row, which is the one the key search positioned on,
                    ' and accepts that single change.
                    CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                RestaurarPosicaoFiltro()
            End If


        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Function GetInfoData() As NaturezaOperacaoNFeInfo

        Dim objNatureza As New NaturezaOperacaoNFeInfo()
       
        ' An ADO recordset has no current row when EOF or BOF is true. In that case the returned
        ' info keeps all its default values.
        If Not (CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF OrElse CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF) Then
           
            objNatureza.Num_nonfe = Num_nonfe
            objNatureza.Descr_nonfe = Descr_nonfe
            objNatureza.AtInat_nonfe = AtInat_nonfe
            objNatureza.DataCad_nonfe = DataCad_nonfe
            objNatureza.UsrCad_nonfe = UsrCad_nonfe
            ' A null FinalidadeNFe_nonfe is skipped, so the info keeps its default value for that
            ' column instead of reading a null field as a Byte.
            If Not IsColumnNull("FinalidadeNFe_nonfe") Then
                objNatureza.FinalidadeNFe_nonfe = FinalidadeNFe_nonfe
            End If
            objNatureza.NFReferenciada_nonfe = NFReferenciada_nonfe
           
        End If

        Return objNatureza
    End Function

#Region "Parameters"
	''' <summary>
	''' Central factory for the ADO parameters of each column. The names carry "@", which
	''' GetInsertCommand and AddJoinCondition strip to get column names.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class Parameters
		
		Public Shared ReadOnly Property Num_nonfe As UAUADODB.Parameter
			Get
				' Each access calls the factory again instead of returning a cached instance.
				' Callers such as CreateParameters append the result of that call, and
				' GetInsertCommand looks the key up by name.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_nonfe", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Descr_nonfe As UAUADODB.Parameter
			Get
				' VarChar parameters pass their column size (60 here, 8 for UsrCad_nonfe); the
				' fixed-size Int, TinyInt, DateTime and Bit types pass 0.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Descr_nonfe", SqlDbType.VarChar, 60)
			End Get
		End Property

		Public Shared ReadOnly Property AtInat_nonfe As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AtInat_nonfe", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_nonfe As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_nonfe", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_nonfe As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_nonfe", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property FinalidadeNFe_nonfe As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@FinalidadeNFe_nonfe", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NFReferenciada_nonfe As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NFReferenciada_nonfe", SqlDbType.Bit, 0)
			End Get
		End Property

	End Class
#End Region	

#Region "ColumnNames"
    ''' <summary>
    ''' Instance-based copy of the column names for COM clients; ColumnNamesCOM hands out one shared
    ''' instance.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()>
	Public Class NaturezaOperacaoNFeColumnNames
    
        Public Sub New()

        End Sub
        
		Public ReadOnly Property Num_nonfe() As string
            Get
                Return "Num_nonfe"
            End Get
        End Property

		Public ReadOnly Property Descr_nonfe() As string
            Get
                Return "Descr_nonfe"
            End Get
        End Property

		Public ReadOnly Property AtInat_nonfe() As string
            Get
                Return "AtInat_nonfe"
            End Get
        End Property

		Public ReadOnly Property DataCad_nonfe() As string
            Get
                Return "DataCad_nonfe"
            End Get
        End Property

		Public ReadOnly Property UsrCad_nonfe() As string
            Get
                Return "UsrCad_nonfe"
            End Get
        End Property

		Public ReadOnly Property FinalidadeNFe_nonfe() As string
            Get
                Return "FinalidadeNFe_nonfe"
            End Get
        End Property

		Public ReadOnly Property NFReferenciada_nonfe() As string
            Get
                Return "NFReferenciada_nonfe"
            End Get
        End Property

	End Class

	''' <summary>
	''' Compile-time constants for the column names, used as dictionary keys and field lookups
	''' throughout; they match the instance properties above.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames
	
        Public Const Num_nonfe As String = "Num_nonfe"
        Public Const Descr_nonfe As String = "Descr_nonfe"
        Public Const AtInat_nonfe As String = "AtInat_nonfe"
        Public Const DataCad_nonfe As String = "DataCad_nonfe"
        Public Const UsrCad_nonfe As String = "UsrCad_nonfe"
        Public Const FinalidadeNFe_nonfe As String = "FinalidadeNFe_nonfe"
        Public Const NFReferenciada_nonfe As String = "NFReferenciada_nonfe"			

    End Class	

#End Region	

#Region "Properties" 
    ''' <summary>
    ''' Each typed property resolves its column through GetField with the matching MyFields slot and
    ''' column name, then converts with the typed getter or setter of the base class.
    ''' </summary>
    Public Overridable Property Num_nonfe() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_nonfe, ColumnNames.Num_nonfe))
        End Get

        Set(ByVal Value As Integer)
				
            MyBase.SetInteger(MyBase.GetField(fields.Num_nonfe, ColumnNames.Num_nonfe), Value)
			
        End Set
    End Property

    Public Overridable Property Descr_nonfe() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Descr_nonfe, ColumnNames.Descr_nonfe))
        End Get

        Set(ByVal Value As String)
				
            MyBase.SetString(MyBase.GetField(fields.Descr_nonfe, ColumnNames.Descr_nonfe), Value)
			
        End Set
    End Property

    Public Overridable Property AtInat_nonfe() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.AtInat_nonfe, ColumnNames.AtInat_nonfe))
        End Get

        Set(ByVal Value As Byte)
				
            MyBase.SetByte(MyBase.GetField(fields.AtInat_nonfe, ColumnNames.AtInat_nonfe), Value)
			
        End Set
    End Property

    Public Overridable Property DataCad_nonfe() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_nonfe, ColumnNames.DataCad_nonfe))
        End Get

        Set(ByVal Value As DateTime)
				
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_nonfe, ColumnNames.DataCad_nonfe), Value)
			
        End Set
    End Property

    Public Overridable Property UsrCad_nonfe() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_nonfe, ColumnNames.UsrCad_nonfe))
        End Get

        Set(ByVal Value As String)
				
            MyBase.SetString(MyBase.GetField(fields.UsrCad_nonfe, ColumnNames.UsrCad_nonfe), Value)
			
        End Set
    End Property

    Public Overridable Property FinalidadeNFe_nonfe() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.FinalidadeNFe_nonfe, ColumnNames.FinalidadeNFe_nonfe))
        End Get

        Set(ByVal Value As Byte)
				
            MyBase.SetByte(MyBase.GetField(fields.FinalidadeNFe_nonfe, ColumnNames.FinalidadeNFe_nonfe), Value)
			
        End Set
    End Property

    Public Overridable Property NFReferenciada_nonfe() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.NFReferenciada_nonfe, ColumnNames.NFReferenciada_nonfe))
        End Get

        Set(ByVal Value As Boolean)
				
            MyBase.SetBoolean(MyBase.GetField(fields.NFReferenciada_nonfe, ColumnNames.NFReferenciada_nonfe), Value)
			
        End Set
    End Property


#End Region  

#Region "String Properties" 

	''' <summary>
	''' String-facing variants: a DB null reads as String.Empty, and assigning String.Empty stores
	''' DB null. Any other text is converted through the base class's matching Set...AsString helper
	''' and written via the typed property.
	''' </summary>
	Public Overridable Property s_Num_nonfe() As String
		Get
			If Me.IsColumnNull(ColumnNames.Num_nonfe) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_nonfe,ColumnNames.Num_nonfe))
			End If
		End Get

		Set
			' Example: s_FinalidadeNFe_nonfe = "" sets the column to null, and a later read of
			' s_FinalidadeNFe_nonfe returns "".
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Num_nonfe)
			Else
				Me.Num_nonfe = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Descr_nonfe() As String
		Get
			If Me.IsColumnNull(ColumnNames.Descr_nonfe) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Descr_nonfe,ColumnNames.Descr_nonfe))
			End If
		End Get

		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Descr_nonfe)
			Else
				Me.Descr_nonfe = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_AtInat_nonfe() As String
		Get
			If Me.IsColumnNull(ColumnNames.AtInat_nonfe) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.AtInat_nonfe,ColumnNames.AtInat_nonfe))
			End If
		End Get

		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.AtInat_nonfe)
			Else
				Me.AtInat_nonfe = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataCad_nonfe() As String
		Get
			If Me.IsColumnNull(ColumnNames.DataCad_nonfe) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_nonfe,ColumnNames.DataCad_nonfe))
			End If
		End Get

		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DataCad_nonfe)
			Else
				Me.DataCad_nonfe = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_nonfe() As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrCad_nonfe) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_nonfe,ColumnNames.UsrCad_nonfe))
			End If
		End Get

		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.UsrCad_nonfe)
			Else
				Me.UsrCad_nonfe = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_FinalidadeNFe_nonfe() As String
		Get
			If Me.IsColumnNull(ColumnNames.FinalidadeNFe_nonfe) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.FinalidadeNFe_nonfe,ColumnNames.FinalidadeNFe_nonfe))
			End If
		End Get

		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.FinalidadeNFe_nonfe)
			Else
				Me.FinalidadeNFe_nonfe = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NFReferenciada_nonfe() As String
		Get
			If Me.IsColumnNull(ColumnNames.NFReferenciada_nonfe) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.NFReferenciada_nonfe,ColumnNames.NFReferenciada_nonfe))
			End If
		End Get

		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NFReferenciada_nonfe)
			Else
				Me.NFReferenciada_nonfe = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property


#End Region  

#Region "Private Properties"
    ''' <summary>
    ''' Per-entity holder of ADO Field references, passed to GetField together with the column name
    ''' by every typed property.
    ''' </summary>
    Private fields As New MyFields()


    ''' <summary>
    ''' Plain storage, one Field slot per column. It holds only what is assigned to it and does no
    ''' lookup itself.
    ''' </summary>
    Private Class MyFields

        Public Property Num_nonfe() As UAUADODB.Field
            Get
                Return _Num_nonfe
            End Get
            Set
                _Num_nonfe = Value
            End Set
        End Property
		Private _Num_nonfe As UAUADODB.Field

        Public Property Descr_nonfe() As UAUADODB.Field
            Get
                Return _Descr_nonfe
            End Get
            Set
                _Descr_nonfe = Value
            End Set
        End Property
		Private _Descr_nonfe As UAUADODB.Field

        Public Property AtInat_nonfe() As UAUADODB.Field
            Get
                Return _AtInat_nonfe
            End Get
            Set
                _AtInat_nonfe = Value
            End Set
        End Property
		Private _AtInat_nonfe As UAUADODB.Field

        Public Property DataCad_nonfe() As UAUADODB.Field
            Get
                Return _DataCad_nonfe
            End Get
            Set
                _DataCad_nonfe = Value
            End Set
        End Property
		Private _DataCad_nonfe As UAUADODB.Field

        Public Property UsrCad_nonfe() As UAUADODB.Field
            Get
                Return _UsrCad_nonfe
            End Get
            Set
                _UsrCad_nonfe = Value
            End Set
        End Property
		Private _UsrCad_nonfe As UAUADODB.Field

        Public Property FinalidadeNFe_nonfe() As UAUADODB.Field
            Get
                Return _FinalidadeNFe_nonfe
            End Get
            Set
                _FinalidadeNFe_nonfe = Value
            End Set
        End Property
		Private _FinalidadeNFe_nonfe As UAUADODB.Field

        Public Property NFReferenciada_nonfe() As UAUADODB.Field
            Get
                Return _NFReferenciada_nonfe
            End Get
            Set
                _NFReferenciada_nonfe = Value
            End Set
        End Property
		Private _NFReferenciada_nonfe As UAUADODB.Field
		
	End Class
#End Region	

End Class
