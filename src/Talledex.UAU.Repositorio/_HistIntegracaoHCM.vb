' Maps the HistIntegracaoHCM table to an ADO recordset entity. It loads rows in full or by key,
' exposes each of the eight columns as a typed property and as a string property, and supplies the
' INSERT, UPDATE and DELETE commands through overrides. The nested WhereClause, AggregateClause
' and JoinClause objects add filter, aggregate and join conditions to the entity's shared Query.
' Each offers cached per-column accessors next to uncached TearOff ones. The Info-based methods
' validate a HistIntegracaoHCMInfo, then copy it into the current row or pass it to the base
' Insert, Alter or Delete, and GetInfoData copies the current row back out. Num_hih is both key
' and identity throughout: it is never sent as an insert value and comes back through an output
' parameter.
Option Explicit On

Imports System.Collections.Specialized
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

Imports Talledex.UAU.DAL.XMLFunctions



''' <summary>
''' Abstract entity for the HistIntegracaoHCM table. Its column properties read and write the
''' current row of the entity's data, so whatever Item, Rewind or MoveNext last did decides which
''' row they touch.
''' </summary>
Public MustInherit Class _HistIntegracaoHCM
    Inherits SqlClientEntity

    Public Sub New()
        ' QuerySource is the table name that LoadAll, LoadByPrimaryKey, the generated commands and
        ' the where tear-offs all put into their SQL, so it has to be set before any of them runs.
        Me.QuerySource = "HistIntegracaoHCM"
    End Sub

    ''' <summary>
    ''' Forwards only to the base. The Info overload further down adds validation and field copying
    ''' around this same base call.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        Dim paramList As ListDictionary = Nothing
        ' No parameters are needed, so a Nothing list is passed and the statement returns every
        ' row of the table.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, paramList, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the row whose Num_hih matches. The final text is the parameter declaration produced
    ''' from paramList, then the SELECT, then the primary-key condition returned by
    ''' GetWherePrimaryKey.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_hih As Integer) As Boolean
        Dim paramList As ListDictionary = New ListDictionary
        Dim sqlWhere As String = ""
        ' The dictionary key is a fresh Parameter from Parameters.Num_hih and the value is the key
        ' being looked for. Both the declaration text and LoadFromSql receive this same pair.
        paramList.Add(Parameters.Num_hih, Num_hih)
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlWhere
        ' sqlWhere was still empty when it was concatenated above, so the key condition enters the
        ' statement only through the concatenation passed to LoadFromSql.
        sqlWhere = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sql & sqlWhere, paramList, CommandTypeEnum.adCmdText)
    End Function

#Region "Where Clause"
    ''' <summary>
    ''' Builds filter conditions on the entity's Query. The column properties of this class cache
    ''' the first WhereParameter they create, so reading Where.Status_hih twice adds one condition.
    ''' The TearOff properties add a new condition on every read, which is how two conditions on one
    ''' column are made.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and reused afterwards. It holds only a back reference to this
        ''' clause.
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
		''' Each getter creates a WhereParameter with the Equal operand, adds it to the owning
		''' entity's Query under QuerySource and returns it, without caching. Example: reading
		''' TearOff.DataInicio_hih twice adds two separate conditions on DataInicio_hih.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

    Public ReadOnly Property Num_hih() As WhereParameter
      Get
        ' Reading the property is enough to put the condition into the Query, even if the caller
        ' ignores the returned parameter.
        Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_hih, Parameters.Num_hih, WhereParameter.Operand.Equal)
        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
        Return where
      End Get
    End Property

    Public ReadOnly Property Tipo_hih() As WhereParameter
      Get
        Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_hih, Parameters.Tipo_hih, WhereParameter.Operand.Equal)
        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
        Return where
      End Get
    End Property

    Public ReadOnly Property Empresa_hih() As WhereParameter
      Get
        Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_hih, Parameters.Empresa_hih, WhereParameter.Operand.Equal)
        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
        Return where
      End Get
    End Property

    Public ReadOnly Property Status_hih() As WhereParameter
      Get
        Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_hih, Parameters.Status_hih, WhereParameter.Operand.Equal)
        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
        Return where
      End Get
    End Property

    Public ReadOnly Property Resultado_hih() As WhereParameter
      Get
        Dim where As WhereParameter = New WhereParameter(ColumnNames.Resultado_hih, Parameters.Resultado_hih, WhereParameter.Operand.Equal)
        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
        Return where
      End Get
    End Property

    Public ReadOnly Property DataInicio_hih() As WhereParameter
      Get
        Dim where As WhereParameter = New WhereParameter(ColumnNames.DataInicio_hih, Parameters.DataInicio_hih, WhereParameter.Operand.Equal)
        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
        Return where
      End Get
    End Property

    Public ReadOnly Property DataFim_hih() As WhereParameter
      Get
        Dim where As WhereParameter = New WhereParameter(ColumnNames.DataFim_hih, Parameters.DataFim_hih, WhereParameter.Operand.Equal)
        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
        Return where
      End Get
    End Property

    Public ReadOnly Property UsrCad_hih() As WhereParameter
      Get
        Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_hih, Parameters.UsrCad_hih, WhereParameter.Operand.Equal)
        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
        Return where
      End Get
    End Property


			''' <summary>
			''' Back reference used to reach the clause's entity and, through it, the Query.
			''' </summary>
			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' Returns the cached condition, going through the TearOff only on the first read. Later
		''' reads return the same object and add nothing to the Query until WhereClauseReset empties
		''' the cache.
		''' </summary>
		Public ReadOnly Property Num_hih() As WhereParameter 
			Get
				If _Num_hih_W Is Nothing Then
					_Num_hih_W = TearOff.Num_hih
				End If
				Return _Num_hih_W
			End Get
		End Property

		Public ReadOnly Property Tipo_hih() As WhereParameter 
			Get
				If _Tipo_hih_W Is Nothing Then
					_Tipo_hih_W = TearOff.Tipo_hih
				End If
				Return _Tipo_hih_W
			End Get
		End Property

		Public ReadOnly Property Empresa_hih() As WhereParameter 
			Get
				If _Empresa_hih_W Is Nothing Then
					_Empresa_hih_W = TearOff.Empresa_hih
				End If
				Return _Empresa_hih_W
			End Get
		End Property

		Public ReadOnly Property Status_hih() As WhereParameter 
			Get
				If _Status_hih_W Is Nothing Then
					_Status_hih_W = TearOff.Status_hih
				End If
				Return _Status_hih_W
			End Get
		End Property

		Public ReadOnly Property Resultado_hih() As WhereParameter 
			Get
				If _Resultado_hih_W Is Nothing Then
					_Resultado_hih_W = TearOff.Resultado_hih
				End If
				Return _Resultado_hih_W
			End Get
		End Property

		Public ReadOnly Property DataInicio_hih() As WhereParameter 
			Get
				If _DataInicio_hih_W Is Nothing Then
					_DataInicio_hih_W = TearOff.DataInicio_hih
				End If
				Return _DataInicio_hih_W
			End Get
		End Property

		Public ReadOnly Property DataFim_hih() As WhereParameter 
			Get
				If _DataFim_hih_W Is Nothing Then
					_DataFim_hih_W = TearOff.DataFim_hih
				End If
				Return _DataFim_hih_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_hih() As WhereParameter 
			Get
				If _UsrCad_hih_W Is Nothing Then
					_UsrCad_hih_W = TearOff.UsrCad_hih
				End If
				Return _UsrCad_hih_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column, filled by the matching property and cleared only by
		''' WhereClauseReset.
		''' </summary>
		Private _Num_hih_W As WhereParameter = Nothing
		Private _Tipo_hih_W As WhereParameter = Nothing
		Private _Empresa_hih_W As WhereParameter = Nothing
		Private _Status_hih_W As WhereParameter = Nothing
		Private _Resultado_hih_W As WhereParameter = Nothing
		Private _DataInicio_hih_W As WhereParameter = Nothing
		Private _DataFim_hih_W As WhereParameter = Nothing
		Private _UsrCad_hih_W As WhereParameter = Nothing

		''' <summary>
		''' Clears every cached condition and then flushes the Query's where parameters. After this,
		''' the next read of a column property creates and registers a fresh condition instead of
		''' returning one that is no longer in the Query.
		''' </summary>
		Public Sub WhereClauseReset()

		_Num_hih_W = Nothing
		_Tipo_hih_W = Nothing
		_Empresa_hih_W = Nothing
		_Status_hih_W = Nothing
		_Resultado_hih_W = Nothing
		_DataInicio_hih_W = Nothing
		_DataFim_hih_W = Nothing
		_UsrCad_hih_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' _entity is the entity whose Query receives the conditions, and _tearOff is created
		''' lazily by TearOff.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class
    #End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Aggregate counterpart of WhereClause. Column properties cache one AggregateParameter each,
    ''' TearOff properties add a new one on every read, and AggregateClauseReset clears both the
    ''' cache and the Query's aggregate list.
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

#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

    Public ReadOnly Property Num_hih() As AggregateParameter
      Get
        ' A new AggregateParameter goes into the Query on each read. It carries only the column
        ' and its parameter, with no operand, unlike the where tear-offs.
        Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Num_hih, Parameters.Num_hih)
        Me._clause._entity.Query.AddAggregateParameter(param)
        Return param
      End Get
    End Property

    Public ReadOnly Property Tipo_hih() As AggregateParameter
      Get
        Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_hih, Parameters.Tipo_hih)
        Me._clause._entity.Query.AddAggregateParameter(param)
        Return param
      End Get
    End Property

    Public ReadOnly Property Empresa_hih() As AggregateParameter
      Get
        Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_hih, Parameters.Empresa_hih)
        Me._clause._entity.Query.AddAggregateParameter(param)
        Return param
      End Get
    End Property

    Public ReadOnly Property Status_hih() As AggregateParameter
      Get
        Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Status_hih, Parameters.Status_hih)
        Me._clause._entity.Query.AddAggregateParameter(param)
        Return param
      End Get
    End Property

    Public ReadOnly Property Resultado_hih() As AggregateParameter
      Get
        Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Resultado_hih, Parameters.Resultado_hih)
        Me._clause._entity.Query.AddAggregateParameter(param)
        Return param
      End Get
    End Property

    Public ReadOnly Property DataInicio_hih() As AggregateParameter
      Get
        Dim param As AggregateParameter = New AggregateParameter(ColumnNames.DataInicio_hih, Parameters.DataInicio_hih)
        Me._clause._entity.Query.AddAggregateParameter(param)
        Return param
      End Get
    End Property

    Public ReadOnly Property DataFim_hih() As AggregateParameter
      Get
        Dim param As AggregateParameter = New AggregateParameter(ColumnNames.DataFim_hih, Parameters.DataFim_hih)
        Me._clause._entity.Query.AddAggregateParameter(param)
        Return param
      End Get
    End Property

    Public ReadOnly Property UsrCad_hih() As AggregateParameter
      Get
        Dim param As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_hih, Parameters.UsrCad_hih)
        Me._clause._entity.Query.AddAggregateParameter(param)
        Return param
      End Get
    End Property


			Private _clause as AggregateClause
		End Class
		#End Region	
		
		''' <summary>
		''' Cached like the where properties: only the first read reaches the TearOff and adds to
		''' the Query.
		''' </summary>
		Public ReadOnly Property Num_hih() As AggregateParameter
			Get
				If _Num_hih_W Is Nothing Then
					_Num_hih_W = TearOff.Num_hih
				End If
				Return _Num_hih_W
			End Get
		End Property

		Public ReadOnly Property Tipo_hih() As AggregateParameter
			Get
				If _Tipo_hih_W Is Nothing Then
					_Tipo_hih_W = TearOff.Tipo_hih
				End If
				Return _Tipo_hih_W
			End Get
		End Property

		Public ReadOnly Property Empresa_hih() As AggregateParameter
			Get
				If _Empresa_hih_W Is Nothing Then
					_Empresa_hih_W = TearOff.Empresa_hih
				End If
				Return _Empresa_hih_W
			End Get
		End Property

		Public ReadOnly Property Status_hih() As AggregateParameter
			Get
				If _Status_hih_W Is Nothing Then
					_Status_hih_W = TearOff.Status_hih
				End If
				Return _Status_hih_W
			End Get
		End Property

		Public ReadOnly Property Resultado_hih() As AggregateParameter
			Get
				If _Resultado_hih_W Is Nothing Then
					_Resultado_hih_W = TearOff.Resultado_hih
				End If
				Return _Resultado_hih_W
			End Get
		End Property

		Public ReadOnly Property DataInicio_hih() As AggregateParameter
			Get
				If _DataInicio_hih_W Is Nothing Then
					_DataInicio_hih_W = TearOff.DataInicio_hih
				End If
				Return _DataInicio_hih_W
			End Get
		End Property

		Public ReadOnly Property DataFim_hih() As AggregateParameter
			Get
				If _DataFim_hih_W Is Nothing Then
					_DataFim_hih_W = TearOff.DataFim_hih
				End If
				Return _DataFim_hih_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_hih() As AggregateParameter
			Get
				If _UsrCad_hih_W Is Nothing Then
					_UsrCad_hih_W = TearOff.UsrCad_hih
				End If
				Return _UsrCad_hih_W
			End Get
		End Property

    ''' <summary>
    ''' Cache slots for the aggregate column properties. They are separate from the WhereClause
    ''' slots that share their names.
    ''' </summary>
    Private _Num_hih_W As AggregateParameter = Nothing
    Private _Tipo_hih_W As AggregateParameter = Nothing
    Private _Empresa_hih_W As AggregateParameter = Nothing
    Private _Status_hih_W As AggregateParameter = Nothing
    Private _Resultado_hih_W As AggregateParameter = Nothing
    Private _DataInicio_hih_W As AggregateParameter = Nothing
    Private _DataFim_hih_W As AggregateParameter = Nothing
    Private _UsrCad_hih_W As AggregateParameter = Nothing

		''' <summary>
		''' Nulls the caches first and then flushes the Query's aggregate parameters, so cache and
		''' Query are emptied together.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Num_hih_W = Nothing
		_Tipo_hih_W = Nothing
		_Empresa_hih_W = Nothing
		_Status_hih_W = Nothing
		_Resultado_hih_W = Nothing
		_DataInicio_hih_W = Nothing
		_DataFim_hih_W = Nothing
		_UsrCad_hih_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
    Private _entity As BusinessEntity
    Private _tearOff As TearOffAggregateParameter
    End Class
    #End Region	

#Region "Where Clause"
    ''' <summary>
    ''' One WhereClause per entity, created on first access. Its cached conditions therefore persist
    ''' across calls until WhereClauseReset.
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
    ''' Same lazy single instance, for aggregates.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
#End Region

    ''' <summary>
    ''' A Static local in an instance method lives as long as the entity instance. Every call on one
    ''' entity therefore returns the same HistIntegracaoHCMColumnNames object, created on the first
    ''' call.
    ''' </summary>
    Public Function ColumnNamesCOM() As HistIntegracaoHCMColumnNames
        Static v As HistIntegracaoHCMColumnNames
        If Not v Is Nothing Then
            Return (v)
        Else
            v = New HistIntegracaoHCMColumnNames
            Return (v)
        End If
    End Function

''' <summary>
''' Builds a positional INSERT that leaves Num_hih out of the value list and reads the new identity
''' back into the Num_hih parameter.
''' </summary>
Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New CommandClass
		Dim sqlColumns As System.Text.StringBuilder = New StringBuilder
		Dim sqlValues As System.Text.StringBuilder = New StringBuilder

		cmd.CommandType = CommandTypeEnum.adCmdText
		' CreateParameters appends Num_hih last, and the ? markers bind by position. The seven
		' input values therefore fill VALUES in append order, and Num_hih binds to the final ? in
		' the SELECT.
		CreateParameters(cmd)

        Dim p As Parameter
        ' Every parameter except Num_hih contributes a bracketed column name and one ? marker,
        ' each followed by a comma that is trimmed below.
        For Each p In cmd.Parameters
            If Not p.Name = Parameters.Num_hih.Name Then
                sqlColumns.Append("[")
                ' Column names come from the parameter names with @ removed, so @Tipo_hih becomes
                ' [Tipo_hih]. This relies on each name in Parameters matching its constant in
                ' ColumnNames.
                sqlColumns.Append(p.Name.Replace("@", ""))
                sqlColumns.Append("],")
                sqlValues.Append("?,")
            End If
        Next

        Dim param As Parameter = New ParameterClass
        param = cmd.Parameters(Parameters.Num_hih.Name)
        ' The key is output only. It is never written as a value, only filled by the SELECT after
        ' the insert.
        param.Direction = ParameterDirectionEnum.adParamOutput

    ' With the seven non-key columns the text becomes INSERT INTO [HistIntegracaoHCM]
    ' ([Tipo_hih],[Empresa_hih],[Status_hih],[Resultado_hih],[DataInicio_hih],[DataFim_hih],[UsrCad_hih])
    ' VALUES (?,?,?,?,?,?,?) SELECT ? = SCOPE_IDENTITY(). The ToString(0, Length - 1) calls drop
    ' each trailing comma, and SCOPE_IDENTITY yields the identity generated by this insert in the
    ' current scope.
    cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, sqlColumns.ToString(0, sqlColumns.Length - 1), sqlValues.ToString(0, sqlValues.Length - 1), "?")
        Return cmd
    End Function

    ''' <summary>
    ''' Appends the same eight parameters, key last, and leaves the statement text to GetSQLUpdate,
    ''' which receives that parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Deletes by key only. The single Num_hih parameter is declared first, and the condition comes
    ''' from GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim where As StringBuilder = New StringBuilder
        Dim cmd As UAUADODB.Command = New CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText
       
        cmd.Parameters.Append(Parameters.Num_hih)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " + Me.GetWherePrimaryKey

        Return cmd
    End Function

    ''' <summary>
    ''' Appends one new parameter per column. GetInsertCommand's positional markers depend on this
    ''' order, so any column added here has to go before Num_hih to keep the identity marker last.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.Tipo_hih)
        cmd.Parameters.Append(Parameters.Empresa_hih)
        cmd.Parameters.Append(Parameters.Status_hih)
        cmd.Parameters.Append(Parameters.Resultado_hih)
        cmd.Parameters.Append(Parameters.DataInicio_hih)
        cmd.Parameters.Append(Parameters.DataFim_hih)
        cmd.Parameters.Append(Parameters.UsrCad_hih)
        cmd.Parameters.Append(Parameters.Num_hih)
    End Sub

    ''' <summary>
    ''' Num_hih alone forms the primary key and is also the identity column reported below, which is
    ''' why inserts never send it as a value.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {ColumnNames.Num_hih}
    End Function

    Protected Overrides Function GetIdentityField() As String
        Return ColumnNames.Num_hih
    End Function

    ''' <summary>
    ''' Positions the cursor by zero-based row index, always stepping from the first row. Index 2
    ''' makes two MoveNext calls and lands on the third row, and zero or a negative index goes to
    ''' the first row. RowCount or more steps RowCount - 1 times, leaving the cursor on the last
    ''' row.
    ''' Each call restarts from the top, so cost grows with Index.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim x As Integer
        ' With an empty set, Index 0 already passes this test. The loop bound of -2 then runs no
        ' steps, so only Rewind happens.
        If Index >= Me.RowCount Then
            Me.Rewind()
            For x = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            Me.Rewind()
        Else
            Me.Rewind()
            For x = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub

#Region "Validation"

    ''' <summary>
    ''' Validation entry point used by AddNew, Insert and Alter. The not-null check is the only rule
    ''' it applies, and any exception passes through with its stack intact.
    ''' </summary>
    Private Sub ValidaDados(ByVal objHistIntegracaoHCMInfo As HistIntegracaoHCMInfo)
        Try
            ValidaDadosNotNull(objHistIntegracaoHCMInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_hih As Integer)
    End Sub

    ''' <summary>
    ''' Collects every missing required field before throwing, so one exception reports them all.
    ''' Resultado_hih and UsrCad_hih count as missing when Nothing. Tipo_hih, Empresa_hih and
    ''' Status_hih are value types and are not checked, and DataFim_hih may stay unset.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objHistIntegracaoHCMInfo As HistIntegracaoHCMInfo)
        Dim campos As String = ""
        Try
            If objHistIntegracaoHCMInfo.Resultado_hih Is Nothing Then
                campos &= "Resultado_hih,"
            End If
            ' A Date has no Nothing state, so DataInicio_hih counts as unset when it equals this
            ' midnight value. A time-only date in Visual Basic falls on the default date that an
            ' unassigned Date holds.
            If objHistIntegracaoHCMInfo.DataInicio_hih = CDate("#12:00:00 AM#") Then
                campos &= "DataInicio_hih,"
            End If
            If objHistIntegracaoHCMInfo.UsrCad_hih Is Nothing Then
                campos &= "UsrCad_hih,"
            End If
            ' Names keep their trailing commas. With Resultado_hih and UsrCad_hih both Nothing and
            ' a valid start date, the exception gets Resultado_hih,UsrCad_hih, as its field list
            ' and an empty first argument.
            If campos <> "" Then
                Throw New ExceptionValoresInvalidos("", campos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Info"

    ''' <summary>
    ''' Writes an Info into the loaded data without touching the database. When rows are loaded and
    ''' FindByPrimaryKey leaves the view at EOF, nothing matched and a new row is appended.
    ''' Otherwise the fields below are written to whatever row is current after the search.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objHistIntegracaoHCMInfo As HistIntegracaoHCMInfo)
        Try
            ValidaDados(objHistIntegracaoHCMInfo)
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objHistIntegracaoHCMInfo)
                If CType(Me.DefaultView, RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' With nothing loaded there is nothing to match, so a new row is always added.
                MyBase.AddNew()
            End If
            ' Num_hih is never copied here, so a new row keeps whatever key it is given and an
            ' existing row keeps its own.
            Me.Tipo_hih = objHistIntegracaoHCMInfo.Tipo_hih
            Me.Empresa_hih = objHistIntegracaoHCMInfo.Empresa_hih
            Me.Status_hih = objHistIntegracaoHCMInfo.Status_hih
            Me.Resultado_hih = objHistIntegracaoHCMInfo.Resultado_hih
            Me.DataInicio_hih = objHistIntegracaoHCMInfo.DataInicio_hih
            ' DataFim_hih is the one optional column: a null in the Info becomes a null column
            ' rather than a default Date.
            If objHistIntegracaoHCMInfo.IsColumnNull(objHistIntegracaoHCMInfo.ColumnNames().DataFim_hih) Then
                Me.SetColumnNull(objHistIntegracaoHCMInfo.ColumnNames().DataFim_hih)
            Else
                Me.DataFim_hih = objHistIntegracaoHCMInfo.DataFim_hih
            End If
            Me.UsrCad_hih = objHistIntegracaoHCMInfo.UsrCad_hih
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, then passes the Info to the base Insert. The return value is whatever Num_hih the
    ''' Info carries once MyBase.Insert returns, while the command from GetInsertCommand reads the
    ''' new identity into its Num_hih output parameter.
    ''' </summary>
    Public Overloads Function Insert(ByVal objHistIntegracaoHCMInfo As HistIntegracaoHCMInfo) As Integer
        Try
            ValidaDados(objHistIntegracaoHCMInfo)
            MyBase.Insert(objHistIntegracaoHCMInfo)
            Return objHistIntegracaoHCMInfo.Num_hih
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Validation runs before the base call, so an Info with a missing required field throws before
    ''' MyBase.Alter is reached.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objHistIntegracaoHCMInfo As HistIntegracaoHCMInfo)
        Try
            ValidaDados(objHistIntegracaoHCMInfo)
            MyBase.Alter(objHistIntegracaoHCMInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an Info holding only the key and delegates to the Info overload. No field validation
    ''' runs on this path, because that overload does not call ValidaDados.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Num_hih As Integer)
        Try
            ValidaDELETE(Num_hih)
            Dim objHistIntegracaoHCMInfo As HistIntegracaoHCMInfo = New HistIntegracaoHCMInfo
            objHistIntegracaoHCMInfo.Num_hih = Num_hih
            Delete(objHistIntegracaoHCMInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base first. If rows are loaded, it then removes the row with the same
    ''' key from the loaded data so the two stay consistent.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objHistIntegracaoHCMInfo As HistIntegracaoHCMInfo)
        Dim objHistIntegracaoHCM As HistIntegracaoHCM = New HistIntegracaoHCM
        Try
            ValidaDELETE(objHistIntegracaoHCMInfo.Num_hih)
            MyBase.Delete(objHistIntegracaoHCMInfo)
            If Me.RowCount <> 0 Then
                ' The key search below can move the cursor, so position and filter are saved first
                ' and restored at the end.
                Me.ArmazenarPosicaoEFiltro()
                Dim objChave As HistIntegracaoHCMInfo = New HistIntegracaoHCMInfo
                objChave.Num_hih = objHistIntegracaoHCMInfo.Num_hih
                Me.FindByPrimaryKey(objChave)
                If Not CType(Me.DefaultView, RecordsetClass).EOF Then
                    ' Only the current row is deleted, and AcceptChanges is limited to that same
                    ' current row, leaving changes on other rows as they were.
                    CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As HistIntegracaoHCMInfo
        Dim objHistIntegracaoHCMInfo As HistIntegracaoHCMInfo = New HistIntegracaoHCMInfo
        ' A recordset with no current row is at BOF or EOF, and then the Info is returned with
        ' only its default values.
        If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
            objHistIntegracaoHCMInfo.Num_hih = Me.Num_hih
            objHistIntegracaoHCMInfo.Tipo_hih = Me.Tipo_hih
            objHistIntegracaoHCMInfo.Empresa_hih = Me.Empresa_hih
            objHistIntegracaoHCMInfo.Status_hih = Me.Status_hih
            objHistIntegracaoHCMInfo.Resultado_hih = Me.Resultado_hih
            objHistIntegracaoHCMInfo.DataInicio_hih = Me.DataInicio_hih
            ' DataFim_hih is copied only when it is not null, so a null end date leaves the Info's
            ' default value in place.
            If Not Me.IsColumnNull(ColumnNames.DataFim_hih) Then
                objHistIntegracaoHCMInfo.DataFim_hih = Me.DataFim_hih
            End If
            objHistIntegracaoHCMInfo.UsrCad_hih = Me.UsrCad_hih
        End If
        Return objHistIntegracaoHCMInfo
    End Function

#End Region

#Region "Joins"

#Region "Properties"
    ''' <summary>
    ''' Join list for the Query. Its indexer wraps a stored JoinParameter, found by alias, in a
    ''' JoinClause.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
    	Inherits ListJoinsParameter
    
		Public Sub New()
			MyBase.New()
		End Sub
    
		''' <summary>
		''' Returns Nothing for an unknown alias and a new JoinClause on every call, so the
		''' per-column caches of one lookup are not seen by the next. The tear-off conditions still
		''' do not duplicate, because they are first looked up by column in the shared
		''' JoinParameter.
		''' </summary>
		Default Public ReadOnly Property ItemByAlias(ByVal JoinedAlias As String) As JoinClause
			Get
				If Contains(JoinedAlias) Then
						Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class
    

    Private _joins As JoinsProxy
    ''' <summary>
    ''' Created on first access and registered with the Query once through SetJoins. Later reads
    ''' return the same proxy.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property
#End Region

#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter and offers per-column join conditions, result-column selection, and
    ''' conditions keyed to another joined table.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Unlike the where tear-offs, these getters first look the column up in the
        ''' JoinParameter's conditions and create and add a condition only when it is absent, so
        ''' repeated reads return the same JoinCondition.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter
            Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
            End Sub

            Public ReadOnly Property Num_hih() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Not _clause.JoinConditions.ContainsKey(ColumnNames.Num_hih)) Then
                        ' New conditions use Equal and carry the literal table name
                        ' HistIntegracaoHCM rather than QuerySource.
                        where = New JoinCondition(ColumnNames.Num_hih, Parameters.Num_hih, "", WhereParameter.Operand.Equal, False, Nothing, "HistIntegracaoHCM")
                        _clause.AddJoinCondition(where)
                    Else
                        where = _clause.JoinConditions(ColumnNames.Num_hih)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_hih() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Not _clause.JoinConditions.ContainsKey(ColumnNames.Tipo_hih)) Then
                        where = New JoinCondition(ColumnNames.Tipo_hih, Parameters.Tipo_hih, "", WhereParameter.Operand.Equal, False, Nothing, "HistIntegracaoHCM")
                        _clause.AddJoinCondition(where)
                    Else
                        where = _clause.JoinConditions(ColumnNames.Tipo_hih)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_hih() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Not _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_hih)) Then
                        where = New JoinCondition(ColumnNames.Empresa_hih, Parameters.Empresa_hih, "", WhereParameter.Operand.Equal, False, Nothing, "HistIntegracaoHCM")
                        _clause.AddJoinCondition(where)
                    Else
                        where = _clause.JoinConditions(ColumnNames.Empresa_hih)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_hih() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Not _clause.JoinConditions.ContainsKey(ColumnNames.Status_hih)) Then
                        where = New JoinCondition(ColumnNames.Status_hih, Parameters.Status_hih, "", WhereParameter.Operand.Equal, False, Nothing, "HistIntegracaoHCM")
                        _clause.AddJoinCondition(where)
                    Else
                        where = _clause.JoinConditions(ColumnNames.Status_hih)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Resultado_hih() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Not _clause.JoinConditions.ContainsKey(ColumnNames.Resultado_hih)) Then
                        where = New JoinCondition(ColumnNames.Resultado_hih, Parameters.Resultado_hih, "", WhereParameter.Operand.Equal, False, Nothing, "HistIntegracaoHCM")
                        _clause.AddJoinCondition(where)
                    Else
                        where = _clause.JoinConditions(ColumnNames.Resultado_hih)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataInicio_hih() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Not _clause.JoinConditions.ContainsKey(ColumnNames.DataInicio_hih)) Then
                        where = New JoinCondition(ColumnNames.DataInicio_hih, Parameters.DataInicio_hih, "", WhereParameter.Operand.Equal, False, Nothing, "HistIntegracaoHCM")
                        _clause.AddJoinCondition(where)
                    Else
                        where = _clause.JoinConditions(ColumnNames.DataInicio_hih)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataFim_hih() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Not _clause.JoinConditions.ContainsKey(ColumnNames.DataFim_hih)) Then
                        where = New JoinCondition(ColumnNames.DataFim_hih, Parameters.DataFim_hih, "", WhereParameter.Operand.Equal, False, Nothing, "HistIntegracaoHCM")
                        _clause.AddJoinCondition(where)
                    Else
                        where = _clause.JoinConditions(ColumnNames.DataFim_hih)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_hih() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Not _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_hih)) Then
                        where = New JoinCondition(ColumnNames.UsrCad_hih, Parameters.UsrCad_hih, "", WhereParameter.Operand.Equal, False, Nothing, "HistIntegracaoHCM")
                        _clause.AddJoinCondition(where)
                    Else
                        where = _clause.JoinConditions(ColumnNames.UsrCad_hih)
                    End If

                    Return where
                End Get
            End Property


			Private _clause as JoinParameter
		End Class
		
		#Region "AddJoinCondition's"

        ''' <summary>
        ''' Forwards the column name to the wrapped JoinParameter's list of result columns from the
        ''' joined table.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the JoinParameter's conditions together with every cached condition, so no
        ''' cached property keeps returning a condition that was removed.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_hih_J = Nothing
            Me._Tipo_hih_J = Nothing
            Me._Empresa_hih_J = Nothing
            Me._Status_hih_J = Nothing
            Me._Resultado_hih_J = Nothing
            Me._DataInicio_hih_J = Nothing
            Me._DataFim_hih_J = Nothing
            Me._UsrCad_hih_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the condition for a column, creating it on the first request. The key is the
        ''' bare column name when FromJoinClause is Nothing and the alias-qualified name otherwise.
        ''' Operand is used only at creation, so a later call with another operand gets the existing
        ''' condition unchanged.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim jc As JoinCondition
            Dim Key As String

            ' Example: Parameters.Empresa_hih with no FromJoinClause gives the key Empresa_hih,
            ' the same key the Empresa_hih tear-off uses, so both share one condition. With a
            ' FromJoinClause aliased E it gives [E].[Empresa_hih].
            If FromJoinClause Is Nothing Then
                Key = (ColumnParameter).Name.Replace("@", "")
            Else
                Key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & (ColumnParameter).Name.Replace("@", "") & "]"
            End If

            If Me._joinparameter.JoinConditions.ContainsKey(Key) Then
                jc = Me._joinparameter.JoinConditions(Key)
            Else
                ' The key itself is stored as the condition's column, and no table name is given.
                jc = New JoinCondition(Key, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(jc)
            End If

            Return jc
        End Function

#End Region

#Region "Utility"

        ''' <summary>
        ''' Cached on first read through the TearOff and cleared only by ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property Num_hih() As JoinCondition
            Get
                If _Num_hih_J Is Nothing Then
                    _Num_hih_J = TearOff.Num_hih
                End If
                Return _Num_hih_J
            End Get
        End Property

        Public ReadOnly Property Tipo_hih() As JoinCondition
            Get
                If _Tipo_hih_J Is Nothing Then
                    _Tipo_hih_J = TearOff.Tipo_hih
                End If
                Return _Tipo_hih_J
            End Get
        End Property

        Public ReadOnly Property Empresa_hih() As JoinCondition
            Get
                If _Empresa_hih_J Is Nothing Then
                    _Empresa_hih_J = TearOff.Empresa_hih
                End If
                Return _Empresa_hih_J
            End Get
        End Property

        Public ReadOnly Property Status_hih() As JoinCondition
            Get
                If _Status_hih_J Is Nothing Then
                    _Status_hih_J = TearOff.Status_hih
                End If
                Return _Status_hih_J
            End Get
        End Property

        Public ReadOnly Property Resultado_hih() As JoinCondition
            Get
                If _Resultado_hih_J Is Nothing Then
                    _Resultado_hih_J = TearOff.Resultado_hih
                End If
                Return _Resultado_hih_J
            End Get
        End Property

        Public ReadOnly Property DataInicio_hih() As JoinCondition
            Get
                If _DataInicio_hih_J Is Nothing Then
                    _DataInicio_hih_J = TearOff.DataInicio_hih
                End If
                Return _DataInicio_hih_J
            End Get
        End Property

        Public ReadOnly Property DataFim_hih() As JoinCondition
            Get
                If _DataFim_hih_J Is Nothing Then
                    _DataFim_hih_J = TearOff.DataFim_hih
                End If
                Return _DataFim_hih_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_hih() As JoinCondition
            Get
                If _UsrCad_hih_J Is Nothing Then
                    _UsrCad_hih_J = TearOff.UsrCad_hih
                End If
                Return _UsrCad_hih_J
            End Get
        End Property

        Private _Num_hih_J As JoinCondition = Nothing
        Private _Tipo_hih_J As JoinCondition = Nothing
        Private _Empresa_hih_J As JoinCondition = Nothing
        Private _Status_hih_J As JoinCondition = Nothing
        Private _Resultado_hih_J As JoinCondition = Nothing
        Private _DataInicio_hih_J As JoinCondition = Nothing
        Private _DataFim_hih_J As JoinCondition = Nothing
        Private _UsrCad_hih_J As JoinCondition = Nothing


        ''' <summary>
        ''' _joinparameter is the wrapped join, and _tearOff is created lazily by TearOff.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

#End Region

    End Class

#End Region

#End Region


#Region "Parameters"
    ''' <summary>
    ''' Every property builds a new ADO parameter on each read. It is named after its column with an
    ''' @ prefix and typed for that column, so commands and key lookups never share a Parameter
    ''' object.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Num_hih() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_hih", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_hih() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_hih", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_hih() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_hih", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Status_hih() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Status_hih", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Resultado_hih() As Parameter
            Get
                ' Size 2147483647 is the largest Integer and is given for the Text column. The
                ' numeric and date types pass 0, and UsrCad_hih is declared as VarChar with size
                ' 8.
                Return UAUADODBUtil.CriaADODBAParameter("@Resultado_hih", SqlDbType.Text, 2147483647)
            End Get
        End Property

        Public Shared ReadOnly Property DataInicio_hih() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataInicio_hih", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataFim_hih() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataFim_hih", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_hih() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_hih", SqlDbType.VarChar, 8)
            End Get
        End Property


    End Class
#End Region
	
#Region "ColumnNames"

    ''' <summary>
    ''' COM-visible mirror of ColumnNames. ComClass exposes its instance members to COM clients,
    ''' each property returns the matching constant, and ColumnNamesCOM hands out an instance of it.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> Public Class HistIntegracaoHCMColumnNames

        Public ReadOnly Property Num_hih() As String
            Get
                Return _HistIntegracaoHCM.ColumnNames.Num_hih
            End Get
        End Property

        Public ReadOnly Property Tipo_hih() As String
            Get
                Return _HistIntegracaoHCM.ColumnNames.Tipo_hih
            End Get
        End Property

        Public ReadOnly Property Empresa_hih() As String
            Get
                Return _HistIntegracaoHCM.ColumnNames.Empresa_hih
            End Get
        End Property

        Public ReadOnly Property Status_hih() As String
            Get
                Return _HistIntegracaoHCM.ColumnNames.Status_hih
            End Get
        End Property

        Public ReadOnly Property Resultado_hih() As String
            Get
                Return _HistIntegracaoHCM.ColumnNames.Resultado_hih
            End Get
        End Property

        Public ReadOnly Property DataInicio_hih() As String
            Get
                Return _HistIntegracaoHCM.ColumnNames.DataInicio_hih
            End Get
        End Property

        Public ReadOnly Property DataFim_hih() As String
            Get
                Return _HistIntegracaoHCM.ColumnNames.DataFim_hih
            End Get
        End Property

        Public ReadOnly Property UsrCad_hih() As String
            Get
                Return _HistIntegracaoHCM.ColumnNames.UsrCad_hih
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Column name constants used by the typed properties, the where, aggregate and join
    ''' conditions, and the key lookups. Each must equal its Parameters name without the @, since
    ''' GetInsertCommand derives column names from those.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class ColumnNames

        Public Const Num_hih As String = "Num_hih"
        Public Const Tipo_hih As String = "Tipo_hih"
        Public Const Empresa_hih As String = "Empresa_hih"
        Public Const Status_hih As String = "Status_hih"
        Public Const Resultado_hih As String = "Resultado_hih"
        Public Const DataInicio_hih As String = "DataInicio_hih"
        Public Const DataFim_hih As String = "DataFim_hih"
        Public Const UsrCad_hih As String = "UsrCad_hih"


    End Class

#End Region	

#Region "Properties"
		
		
		
		''' <summary>
		''' Typed accessors for the current row. Each passes its Field slot from fields and the
		''' column name to GetField, using the CLR type that matches the parameter type: Integer for
		''' Int, Byte for TinyInt, Short for SmallInt.
		''' </summary>
		Public Overridable Property Num_hih() As Integer
			Get
				Return Me.GetInteger(Me.GetField(fields.Num_hih, ColumnNames.Num_hih))
			End Get 

			Set (ByVal Value As Integer)
				Me.SetInteger(Me.GetField(fields.Num_hih, ColumnNames.Num_hih), Value) 
			End Set
		End Property

		Public Overridable Property Tipo_hih() As Byte
			Get
				Return Me.GetByte(Me.GetField(fields.Tipo_hih, ColumnNames.Tipo_hih))
			End Get 

			Set (ByVal Value As Byte)
				Me.SetByte(Me.GetField(fields.Tipo_hih, ColumnNames.Tipo_hih), Value) 
			End Set
		End Property

		Public Overridable Property Empresa_hih() As Short
			Get
				Return Me.GetShort(Me.GetField(fields.Empresa_hih, ColumnNames.Empresa_hih))
			End Get 

			Set (ByVal Value As Short)
				Me.SetShort(Me.GetField(fields.Empresa_hih, ColumnNames.Empresa_hih), Value) 
			End Set
		End Property

		Public Overridable Property Status_hih() As Byte
			Get
				Return Me.GetByte(Me.GetField(fields.Status_hih, ColumnNames.Status_hih))
			End Get 

			Set (ByVal Value As Byte)
				Me.SetByte(Me.GetField(fields.Status_hih, ColumnNames.Status_hih), Value) 
			End Set
		End Property

		Public Overridable Property Resultado_hih() As String
			Get
				Return Me.GetString(Me.GetField(fields.Resultado_hih, ColumnNames.Resultado_hih))
			End Get 

			Set (ByVal Value As String)
				Me.SetString(Me.GetField(fields.Resultado_hih, ColumnNames.Resultado_hih), Value) 
			End Set
		End Property

		Public Overridable Property DataInicio_hih() As DateTime
			Get
				Return Me.GetDateTime(Me.GetField(fields.DataInicio_hih, ColumnNames.DataInicio_hih))
			End Get 

			Set (ByVal Value As DateTime)
				Me.SetDateTime(Me.GetField(fields.DataInicio_hih, ColumnNames.DataInicio_hih), Value) 
			End Set
		End Property

        ''' <summary>
        ''' DataFim_hih is the column that AddNew and GetInfoData treat as nullable, and both check
        ''' IsColumnNull instead of relying on this accessor for a null.
        ''' </summary>
        Public Overridable Property DataFim_hih() As DateTime
            Get
                Return Me.GetDateTime(Me.GetField(fields.DataFim_hih, ColumnNames.DataFim_hih))
            End Get

            Set(ByVal Value As DateTime)
                Me.SetDateTime(Me.GetField(fields.DataFim_hih, ColumnNames.DataFim_hih), Value)
            End Set
        End Property

		Public Overridable Property UsrCad_hih() As String
			Get
				Return Me.GetString(Me.GetField(fields.UsrCad_hih, ColumnNames.UsrCad_hih))
			End Get 

			Set (ByVal Value As String)
				Me.SetString(Me.GetField(fields.UsrCad_hih, ColumnNames.UsrCad_hih), Value) 
			End Set
		End Property


#End Region  
	
#Region "String Properties"


		''' <summary>
		''' String accessors map null to String.Empty and back. The getter returns an empty string
		''' for a null column. The setter stores null when given an empty string and otherwise
		''' converts through the typed property.
		''' </summary>
		Public Overridable Property s_Num_hih() As String
			Get
				If Me.IsColumnNull(ColumnNames.Num_hih) Then
					Return String.Empty
				Else
					Return Me.GetIntegerAsString(Me.GetField(fields.Num_hih, ColumnNames.Num_hih))
				End If
			End Get
			Set (ByVal Value As String)
        If String.Empty = Value Then
          Me.SetColumnNull(ColumnNames.Num_hih)
        Else
          Me.Num_hih = Me.SetIntegerAsString(Value)
        End If
			End Set
		End Property

		Public Overridable Property s_Tipo_hih() As String
			Get
				If Me.IsColumnNull(ColumnNames.Tipo_hih) Then
					Return String.Empty
				Else
					Return Me.GetByteAsString(Me.GetField(fields.Tipo_hih, ColumnNames.Tipo_hih))
				End If
			End Get
			Set (ByVal Value As String)
        If String.Empty = Value Then
          Me.SetColumnNull(ColumnNames.Tipo_hih)
        Else
          Me.Tipo_hih = Me.SetByteAsString(Value)
        End If
			End Set
		End Property

		Public Overridable Property s_Empresa_hih() As String
			Get
				If Me.IsColumnNull(ColumnNames.Empresa_hih) Then
					Return String.Empty
				Else
					Return Me.GetShortAsString(Me.GetField(fields.Empresa_hih, ColumnNames.Empresa_hih))
				End If
			End Get
			Set (ByVal Value As String)
        If String.Empty = Value Then
          Me.SetColumnNull(ColumnNames.Empresa_hih)
        Else
          Me.Empresa_hih = Me.SetShortAsString(Value)
        End If
			End Set
		End Property

		Public Overridable Property s_Status_hih() As String
			Get
				If Me.IsColumnNull(ColumnNames.Status_hih) Then
					Return String.Empty
				Else
					Return Me.GetByteAsString(Me.GetField(fields.Status_hih, ColumnNames.Status_hih))
				End If
			End Get
			Set (ByVal Value As String)
        If String.Empty = Value Then
          Me.SetColumnNull(ColumnNames.Status_hih)
        Else
          Me.Status_hih = Me.SetByteAsString(Value)
        End If
			End Set
		End Property

		''' <summary>
		''' For the text columns, setting s_Resultado_hih to an empty string stores a null rather
		''' than an empty text, and reading it back gives an empty string again.
		''' </summary>
		Public Overridable Property s_Resultado_hih() As String
			Get
				If Me.IsColumnNull(ColumnNames.Resultado_hih) Then
					Return String.Empty
				Else
					Return Me.GetStringAsString(Me.GetField(fields.Resultado_hih, ColumnNames.Resultado_hih))
				End If
			End Get
			Set (ByVal Value As String)
        If String.Empty = Value Then
          Me.SetColumnNull(ColumnNames.Resultado_hih)
        Else
          Me.Resultado_hih = Me.SetStringAsString(Value)
        End If
			End Set
		End Property

		''' <summary>
		''' The text form of the date is whatever GetDateTimeAsString produces and
		''' SetDateTimeAsString accepts.
		''' </summary>
		Public Overridable Property s_DataInicio_hih() As String
			Get
				If Me.IsColumnNull(ColumnNames.DataInicio_hih) Then
					Return String.Empty
				Else
					Return Me.GetDateTimeAsString(Me.GetField(fields.DataInicio_hih, ColumnNames.DataInicio_hih))
				End If
			End Get
			Set (ByVal Value As String)
        If String.Empty = Value Then
          Me.SetColumnNull(ColumnNames.DataInicio_hih)
        Else
          Me.DataInicio_hih = Me.SetDateTimeAsString(Value)
        End If
			End Set
		End Property

		Public Overridable Property s_DataFim_hih() As String
			Get
				If Me.IsColumnNull(ColumnNames.DataFim_hih) Then
					Return String.Empty
				Else
					Return Me.GetDateTimeAsString(Me.GetField(fields.DataFim_hih, ColumnNames.DataFim_hih))
				End If
			End Get
			Set (ByVal Value As String)
        If String.Empty = Value Then
          Me.SetColumnNull(ColumnNames.DataFim_hih)
        Else
          Me.DataFim_hih = Me.SetDateTimeAsString(Value)
        End If
			End Set
		End Property

		Public Overridable Property s_UsrCad_hih() As String
			Get
				If Me.IsColumnNull(ColumnNames.UsrCad_hih) Then
					Return String.Empty
				Else
					Return Me.GetStringAsString(Me.GetField(fields.UsrCad_hih, ColumnNames.UsrCad_hih))
				End If
			End Get
			Set (ByVal Value As String)
        If String.Empty = Value Then
          Me.SetColumnNull(ColumnNames.UsrCad_hih)
        Else
          Me.UsrCad_hih = Me.SetStringAsString(Value)
        End If
			End Set
		End Property

#End Region	
	
	
#Region "MyFields"
    ''' <summary>
    ''' Holds one Field slot per column. Every typed and string accessor passes its slot to
    ''' GetField.
    ''' </summary>
    Private Class MyFields

		Public Property Num_hih() As Field
				Get
                    Return Me._Num_hih
				End Get
				Set(ByVal Value As Field)
				Me._Num_hih = Value
				End Set
		End Property
		Public Property Tipo_hih() As Field
				Get
                    Return Me._Tipo_hih
				End Get
				Set(ByVal Value As Field)
				Me._Tipo_hih = Value
				End Set
		End Property
		Public Property Empresa_hih() As Field
				Get
                    Return Me._Empresa_hih
				End Get
				Set(ByVal Value As Field)
				Me._Empresa_hih = Value
				End Set
		End Property
		Public Property Status_hih() As Field
				Get
                    Return Me._Status_hih
				End Get
				Set(ByVal Value As Field)
				Me._Status_hih = Value
				End Set
		End Property
		Public Property Resultado_hih() As Field
				Get
                    Return Me._Resultado_hih
				End Get
				Set(ByVal Value As Field)
				Me._Resultado_hih = Value
				End Set
		End Property
		Public Property DataInicio_hih() As Field
				Get
                    Return Me._DataInicio_hih
				End Get
				Set(ByVal Value As Field)
				Me._DataInicio_hih = Value
				End Set
		End Property
		Public Property DataFim_hih() As Field
				Get
                    Return Me._DataFim_hih
				End Get
				Set(ByVal Value As Field)
				Me._DataFim_hih = Value
				End Set
		End Property
		Public Property UsrCad_hih() As Field
				Get
                    Return Me._UsrCad_hih
				End Get
				Set(ByVal Value As Field)
				Me._UsrCad_hih = Value
				End Set
		End Property

        Private _Num_hih As UAUADODB.Field
        Private _Tipo_hih As UAUADODB.Field
        Private _Empresa_hih As UAUADODB.Field
        Private _Status_hih As UAUADODB.Field
        Private _Resultado_hih As UAUADODB.Field
        Private _DataInicio_hih As UAUADODB.Field
        Private _DataFim_hih As UAUADODB.Field
        Private _UsrCad_hih As UAUADODB.Field

	End Class
	#End Region	

	
#Region "FIELDS"

		''' <summary>
		''' One MyFields per entity, created with the entity and shared by all of its column
		''' accessors.
		''' </summary>
		Private fields As MyFields = New MyFields

#End Region	

End Class
