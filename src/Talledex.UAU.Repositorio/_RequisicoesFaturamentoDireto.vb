' Maps the RequisicoesFaturamentoDireto table, with columns Num_rfd, Empresa_rfd and Contrato_rfd,
' onto a SqlClientEntity row cursor and builds its SELECT, INSERT, UPDATE and DELETE commands over
' UAUADODB. Typed properties read and write the current row, the s_ properties map between strings
' and nulls, and Item moves the cursor by index. Where, Aggregate and Joins lazily create helper
' objects that register conditions on the shared Query of this entity, and the Where and Aggregate
' helpers must be reset to drop earlier conditions. AddNew, Insert and Alter validate first and
' then hand the Info object to the base entity, while Delete also keeps the loaded rows in step.
' Num_rfd is both the primary key and the identity column, so inserts leave it out and read it
' back from SCOPE_IDENTITY.
Imports System
Imports System.Collections
Imports System.Collections.Specialized
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Public MustInherit Class _RequisicoesFaturamentoDireto 
	Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' Holds one UAUADODB.Field slot per column, passed to GetField by every typed property.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Created on first read of Where and kept for the life of the entity, so cached where
    ''' parameters persist across queries until WhereClauseReset runs.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Created on first read of Aggregate; its cached aggregate parameters persist until
    ''' AggregateClauseReset runs.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing

    Public Sub New()
        ' QuerySource names the table for every statement built in this class and for the where
        ' parameters registered by WhereClause, so it must be set before any load or command is
        ' built.
        Me.QuerySource = "RequisicoesFaturamentoDireto"
    End Sub
	
	Public Overrides Sub AddNew()		
        MyBase.AddNew()		
	End Sub
    Public Function LoadAll() As Boolean

        Dim parametersCol As System.Collections.Specialized.ListDictionary = Nothing
        ' A Nothing parameter collection means no parameter declarations, and the statement
        ' selects every row of QuerySource.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametersCol, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Num_rfd As Integer) As Boolean

        Dim parametersCol As New System.Collections.Specialized.ListDictionary
        Dim whereClausePk As String = ""

        ' The key value is bound to the @Num_rfd parameter built by Parameters.Num_rfd;
        ' CriaDeclaracaoParametros then turns the collection into a declaration prefix placed
        ' ahead of the SELECT.
        parametersCol.Add(Parameters.Num_rfd, Num_rfd)

        Dim sqlParams As String = UAUADODBUtil.CriaDeclaracaoParametros(parametersCol)

        ' whereClausePk is still empty here, so this line ends with "WHERE "; the key predicate
        ' from GetWherePrimaryKey is joined on when the statement is passed to LoadFromSql below.
        sqlParams &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereClausePk
        whereClausePk = MyBase.GetWherePrimaryKey

        ' Example: key 15 gives the declaration prefix, then "SELECT * FROM
        ' [RequisicoesFaturamentoDireto] WHERE " plus the predicate from GetWherePrimaryKey, run
        ' with 15 bound to @Num_rfd.
        Return MyBase.LoadFromSql(sqlParams & whereClausePk, parametersCol, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

	''' <summary>
	''' ColumnNames is hidden from COM, so COM clients read column names through this
	''' RequisicoesFaturamentoDiretoColumnNames instance, built on the first call and returned again
	''' on later calls.
	''' </summary>
	Public Function ColumnNamesCOM() As RequisicoesFaturamentoDiretoColumnNames

		If(_ColumnNames_COMProxy is Nothing) Then

			_ColumnNames_COMProxy = new RequisicoesFaturamentoDiretoColumnNames()

		End If

		Return _ColumnNames_COMProxy
	End Function
	 Private _ColumnNames_COMProxy as RequisicoesFaturamentoDiretoColumnNames
	Public Overridable Property Num_rfd() As Integer
		Get
			' GetField receives this column's slot in MyFields together with its name, and
			' GetInteger converts the field of the current row; the setter writes back through the
			' same pair.
			Return Me.GetInteger(Me.GetField(Me.fields.Num_rfd, "Num_rfd"))
		End Get
		Set 
			Me.SetInteger(Me.GetField(Me.fields.Num_rfd, "Num_rfd"), Value)
		End Set
	End Property
	Public Overridable Property Empresa_rfd() As Short
		Get
			' Empresa_rfd is held as a Short, matching the SmallInt type of its parameter, so
			' values outside the Short range cannot be set through this property.
			Return Me.GetShort(Me.GetField(Me.fields.Empresa_rfd, "Empresa_rfd"))
		End Get
		Set 
			Me.SetShort(Me.GetField(Me.fields.Empresa_rfd, "Empresa_rfd"), Value)
		End Set
	End Property
	Public Overridable Property Contrato_rfd() As Integer
		Get
			Return Me.GetInteger(Me.GetField(Me.fields.Contrato_rfd, "Contrato_rfd"))
		End Get
		Set 
			Me.SetInteger(Me.GetField(Me.fields.Contrato_rfd, "Contrato_rfd"), Value)
		End Set
	End Property
	Public Overridable Property s_Num_rfd() As String
		Get
			' A database null reads as an empty string and setting an empty string stores a null,
			' so "" and null are interchangeable here; setting "" and reading back gives "" while
			' the column is null.
			If Me.IsColumnNull("Num_rfd") Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(Me.fields.Num_rfd, "Num_rfd"))
			End If
		End Get
		Set 
			If String.Empty = value Then
				Me.SetColumnNull("Num_rfd")
			Else
				' Any other text is parsed by SetIntegerAsString and stored through the typed
				' Num_rfd property, so it goes through the same field slot.
				Me.Num_rfd = Me.SetIntegerAsString(value)
			End If
		End Set
	End Property
	''' <summary>
	''' Same empty-string-to-null mapping as s_Num_rfd, with non-empty text parsed by
	''' SetShortAsString into the Short property.
	''' </summary>
	Public Overridable Property s_Empresa_rfd() As String
		Get
			If Me.IsColumnNull("Empresa_rfd") Then
				Return String.Empty
			Else
				Return Me.GetShortAsString(Me.GetField(Me.fields.Empresa_rfd, "Empresa_rfd"))
			End If
		End Get
		Set 
			If String.Empty = value Then
				Me.SetColumnNull("Empresa_rfd")
			Else
				Me.Empresa_rfd = Me.SetShortAsString(value)
			End If
		End Set
	End Property
	''' <summary>
	''' Same mapping for Contrato_rfd, with non-empty text parsed as an Integer.
	''' </summary>
	Public Overridable Property s_Contrato_rfd() As String
		Get
			If Me.IsColumnNull("Contrato_rfd") Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(Me.fields.Contrato_rfd, "Contrato_rfd"))
			End If
		End Get
		Set 
			If String.Empty = value Then
				Me.SetColumnNull("Contrato_rfd")
			Else
				Me.Contrato_rfd = Me.SetIntegerAsString(value)
			End If
		End Set
	End Property

    ''' <summary>
    ''' Constant column names for .NET callers; RequisicoesFaturamentoDiretoColumnNames serves the
    ''' same names to COM.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class ColumnNames
        Public Const Num_rfd As String = "Num_rfd"
        Public Const Empresa_rfd As String = "Empresa_rfd"
        Public Const Contrato_rfd As String = "Contrato_rfd"
    End Class

    ''' <summary>
    ''' Each property calls CriaADODBAParameter with the column name prefixed by "@", its SQL type
    ''' and size 0; the insert and join code strip the "@" to get the column name, so parameter
    ''' names must stay "@" plus the column name.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public class Parameters

        Public Shared ReadOnly Property Num_rfd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_rfd", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Empresa_rfd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_rfd", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Contrato_rfd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Contrato_rfd", SqlDbType.Int, 0)
            End Get
        End Property
    End Class

    Private Class MyFields
        Public Property Num_rfd() As UAUADODB.Field
        Public Property Empresa_rfd() As UAUADODB.Field
        Public Property Contrato_rfd() As UAUADODB.Field
    End Class

    ''' <summary>
    ''' Lets callers add equality conditions on a column to the shared Query of the entity; each
    ''' column property caches the WhereParameter it created, so repeat reads return the same
    ''' condition instead of adding another.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class WhereClause

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off is built once per clause and reaches the entity through this clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If(Me._tearOff Is Nothing) Then

                    Me._tearOff = new TearOffWhereParameter(Me)

                End If

                Return Me._tearOff
            End Get
        End Property

        Public ReadOnly Property Num_rfd() As Talledex.UAU.DAL.WhereParameter
            Get
                If(Me._Num_rfd_W Is Nothing) Then

                    ' Going through TearOff registers a new WhereParameter on the Query; caching
                    ' it here means only the first read adds one.
                    Me._Num_rfd_W = TearOff.Num_rfd

                End If
                Return Me._Num_rfd_W
            End Get
        End Property
        Public ReadOnly Property Empresa_rfd() As Talledex.UAU.DAL.WhereParameter
            Get
                If(Me._Empresa_rfd_W Is Nothing) Then

                    Me._Empresa_rfd_W = TearOff.Empresa_rfd

                End If
                Return Me._Empresa_rfd_W
            End Get
        End Property
        Public ReadOnly Property Contrato_rfd() As Talledex.UAU.DAL.WhereParameter
            Get
                If(Me._Contrato_rfd_W Is Nothing) Then

                    Me._Contrato_rfd_W = TearOff.Contrato_rfd

                End If
                Return Me._Contrato_rfd_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached parameters and flushes the Query where list together; clearing only
        ''' one side would leave cached objects no longer registered in the Query, or conditions in
        ''' the Query that the next read would add again.
        ''' </summary>
        Public Sub WhereClauseReset()

                Me._Num_rfd_W = Nothing
                Me._Empresa_rfd_W = Nothing
                Me._Contrato_rfd_W = Nothing
                Me._entity.Query.FlushWhereParameters()

        End Sub
	
        Private _Num_rfd_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Empresa_rfd_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Contrato_rfd_W As Talledex.UAU.DAL.WhereParameter = Nothing

        Private _entity AS Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Every read of a column property here builds a new WhereParameter with Operand.Equal and
        ''' registers it, so reading it directly twice adds two conditions.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
	
            Public ReadOnly Property Num_rfd() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("Num_rfd", Parameters.Num_rfd, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    ' Registered under the entity's QuerySource, so the condition applies to this
                    ' table's columns.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Empresa_rfd() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("Empresa_rfd", Parameters.Empresa_rfd, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Contrato_rfd() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("Contrato_rfd", Parameters.Contrato_rfd, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause as WhereClause
        End Class
    End Class

    ''' <summary>
    ''' Mirrors WhereClause for aggregates: column properties cache an AggregateParameter registered
    ''' on the Query, and AggregateClauseReset clears the cache and flushes the Query list together.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class AggregateClause

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub
		
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If(Me._tearOff Is Nothing) Then
                    Me._tearOff = new TearOffAggregateParameter(Me)
                End If

                Return Me._tearOff
            End Get
        End Property

        Public ReadOnly Property Num_rfd() As Talledex.UAU.DAL.AggregateParameter
            Get
                If(Me._Num_rfd_W Is Nothing) Then
                    Me._Num_rfd_W = TearOff.Num_rfd
                End If
                Return Me._Num_rfd_W
            End Get
        End Property
        Public ReadOnly Property Empresa_rfd() As Talledex.UAU.DAL.AggregateParameter
            Get
                If(Me._Empresa_rfd_W Is Nothing) Then
                    Me._Empresa_rfd_W = TearOff.Empresa_rfd
                End If
                Return Me._Empresa_rfd_W
            End Get
        End Property
        Public ReadOnly Property Contrato_rfd() As Talledex.UAU.DAL.AggregateParameter
            Get
                If(Me._Contrato_rfd_W Is Nothing) Then
                    Me._Contrato_rfd_W = TearOff.Contrato_rfd
                End If
                Return Me._Contrato_rfd_W
            End Get
        End Property

        Public Sub AggregateClauseReset()
        
            Me._Num_rfd_W = Nothing
            Me._Empresa_rfd_W = Nothing
            Me._Contrato_rfd_W = Nothing
            Me._entity.Query.FlushAggregateParameters()
        
        End Sub

        Private _Num_rfd_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Empresa_rfd_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Contrato_rfd_W As Talledex.UAU.DAL.AggregateParameter = Nothing

        Private _entity AS Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
	
            ''' <summary>
            ''' Each read creates and registers a new AggregateParameter; unlike the where tear-off,
            ''' no table name is passed when registering.
            ''' </summary>
            Public ReadOnly Property Num_rfd() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Num_rfd", Parameters.Num_rfd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Empresa_rfd() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Empresa_rfd", Parameters.Empresa_rfd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Contrato_rfd() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Contrato_rfd", Parameters.Contrato_rfd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause as AggregateClause
        End Class
    End Class

    ''' <summary>
    ''' Built once per entity and given this entity, so its conditions land on this instance's
    ''' Query.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If Me._whereClause Is Nothing Then
                Me._whereClause = New WhereClause(Me)
            End If

            Return Me._whereClause
        End Get
    End Property

    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If Me._aggregateClause Is Nothing Then
                Me._aggregateClause = New AggregateClause(Me)
            End If

            Return Me._aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Num_rfd is the identity, so it is left out of the column and value lists and bound instead
    ''' as an output parameter filled by SCOPE_IDENTITY.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

            Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
            ' Each pass of the loop appends a trailing comma to both builders; ToString(0, Length
            ' - 1) in the format call drops the last one.
            Dim names As System.Text.StringBuilder = New System.Text.StringBuilder
            Dim values As System.Text.StringBuilder = New System.Text.StringBuilder

            cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
            
            CreateParameters(cmd)
			For Each p As UAUADODB.Parameter In cmd.Parameters
				If p.Name <> Parameters.Num_rfd.Name Then
					names.Append("[")
					names.Append(p.Name.Replace("@",""))
					names.Append("],")
					values.Append("?,")
				End If
			Next
			Dim outputParameter As UAUADODB.Parameter = New UAUADODB.ParameterClass()
			' The output direction is set on the parameter already appended by CreateParameters,
			' looked up by its "@Num_rfd" name.
			cmd.Parameters(Parameters.Num_rfd.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
			
            ' Placeholders bind by position in the order of CreateParameters, which appends
            ' Num_rfd last, so the final "?" receives the identity; the text becomes "INSERT INTO
            ' [RequisicoesFaturamentoDireto] ([Empresa_rfd],[Contrato_rfd]) VALUES (?,?)  SELECT ?
            ' = SCOPE_IDENTITY()".
            cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & _ 
			" SELECT {3} = SCOPE_IDENTITY() " & _ 
			" ", _ 
			Me.QuerySource, names.ToString(0, names.Length - 1), values.ToString(0, values.Length - 1),"?")

            Return cmd

    End Function
	
    ''' <summary>
    ''' All three parameters are appended, and GetSQLUpdate builds the text from that collection, so
    ''' its column order follows CreateParameters.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
            Dim updateCommand As UAUADODB.Command = new UAUADODB.CommandClass()
            updateCommand.CommandType = UAUADODB.CommandTypeEnum.adCmdText

            Me.CreateParameters(updateCommand)

            updateCommand.CommandText = Me.GetSQLUpdate(updateCommand.Parameters)
            Return updateCommand
    End Function
	
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
            Dim params As StringBuilder = New StringBuilder()
            Dim deleteCommand As UAUADODB.Command = new UAUADODB.CommandClass()

            deleteCommand.CommandType = UAUADODB.CommandTypeEnum.adCmdText
            ' Only the key parameter is bound; the declaration prefix from
            ' CriaDeclaracaoParametros precedes a DELETE whose WHERE comes from
            ' GetWherePrimaryKey.
            deleteCommand.Parameters.Append(Parameters.Num_rfd)

            deleteCommand.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(deleteCommand)
            deleteCommand.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey
            Return deleteCommand
    End Function
	
    ''' <summary>
    ''' Order matters: the insert command relies on Num_rfd being last so its identity placeholder
    ''' lines up with the final "?"; a new column must be appended before Num_rfd.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

            cmd.Parameters.Append(Parameters.Empresa_rfd)
            cmd.Parameters.Append(Parameters.Contrato_rfd)
            cmd.Parameters.Append(Parameters.Num_rfd)
            
    End Sub
	
    ''' <summary>
    ''' Num_rfd is both the only key column and the identity column, which is why inserts leave it
    ''' out and deletes bind it alone.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_rfd"}
    End Function
    Protected Overrides Function GetIdentityField() As String
        Return "Num_rfd"
    End Function   

    ''' <summary>
    ''' Positions the cursor on a zero-based row. Any index at or past RowCount walks to the last
    ''' row. Any index of 0 or less stays on the first row. For example, Index 2 with 5 rows rewinds
    ''' and moves twice, landing on the third row.
    ''' </summary>
    Public Sub Item(Index AS Integer)
        
            Dim I AS Integer
            'Posiciona na última linha se o index for maior ou igual ao total de linhas
            If index >= Me.RowCount Then

                ' With RowCount 0, any non-negative index lands in this branch and the loop below
                ' does not run, so only the Rewind takes effect.
                Me.Rewind()
            
                ' Moving RowCount - 1 times from the first row ends on the last row.
                For I= 0 To Me.RowCount- 2
                    Me.MoveNext()
                Next
            
                Exit Sub
            End If
        
            'Torna Bof True se o index for <= 0
            If index <= 0 Then
                ' Index 0 and any negative index leave the cursor on the first row after Rewind.
                Me.Rewind()
                Exit Sub
            End If
            
            Me.Rewind()

            For I= 0 To Index- 1 
                Me.MoveNext()
            Next
    
    End Sub

    ''' <summary>
    ''' Wraps one JoinParameter of the Query; its column properties and AddJoinCondition look up
    ''' conditions by column key and add one only when that key is absent.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class JoinClause

        Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly property TearOff As TearOffJoinParameter
            Get
                If (Me._tearOff Is Nothing) Then
                    ' The tear-off is given the wrapped JoinParameter itself, not this clause.
                    Me._tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return Me._tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
        ''' <summary>
        ''' Dropping the cached conditions with the list means the next column read builds fresh
        ''' conditions rather than returning objects no longer in the list.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_rfd_J = Nothing
            Me._Empresa_rfd_J = Nothing
            Me._Contrato_rfd_J = Nothing
        End Sub
        
        'caso seja passado JoinClause.alias usar como join column FromJoinClause._joinparameter.JoinedAlias
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition

            Dim fromColumn As String

            'verifica qual será join coluns neste join condition
            if (FromJoinClause is Nothing) then
                ' Example: ColumnParameter "@Contrato_rfd" with no FromJoinClause gives key
                ' "Contrato_rfd"; with a FromJoinClause aliased "C" it gives "[C].[Contrato_rfd]".
                fromColumn = ColumnParameter.Name.replace("@","")
            else
                fromColumn = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.replace("@","") + "]"
            end if
        
            Dim jc As Talledex.UAU.DAL.JoinCondition
                    
            ' An existing condition under the same key is returned unchanged, so the Operand of a
            ' later call is ignored for that key.
            If (Me._joinparameter.JoinConditions.ContainsKey(fromColumn)) Then
                jc = Me._joinparameter.JoinConditions(fromColumn)
            Else
                jc = New Talledex.UAU.DAL.JoinCondition(fromColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(jc)
            End If

            Return jc
        End Function

        ''' <summary>
        ''' Cached per JoinClause instance; JoinsProxy builds a new JoinClause on each lookup, so
        ''' repeated lookups rely on the key check in the tear-off to avoid duplicate conditions.
        ''' </summary>
        Public ReadOnly Property Num_rfd() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._Num_rfd_J Is Nothing) Then
                    Me._Num_rfd_J = TearOff.Num_rfd
                End If
                Return Me._Num_rfd_J
            End Get
        End Property
        Public ReadOnly Property Empresa_rfd() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._Empresa_rfd_J Is Nothing) Then
                    Me._Empresa_rfd_J = TearOff.Empresa_rfd
                End If
                Return Me._Empresa_rfd_J
            End Get
        End Property
        Public ReadOnly Property Contrato_rfd() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._Contrato_rfd_J Is Nothing) Then
                    Me._Contrato_rfd_J = TearOff.Contrato_rfd
                End If
                Return Me._Contrato_rfd_J
            End Get
        End Property

        Private _Num_rfd_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Empresa_rfd_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Contrato_rfd_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Private _joinparameter As Talledex.UAU.DAL.JoinParameter
        Private _tearOff As TearOffJoinParameter

        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffJoinParameter
            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                Me._clause = clause
            End Sub
            Public ReadOnly Property Num_rfd() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim JoinCondition As Talledex.UAU.DAL.JoinCondition
                    ' Keys here are bare column names tied to the "RequisicoesFaturamentoDireto"
                    ' table, so they match keys from AddJoinCondition only when that call had no
                    ' FromJoinClause.
                    If (Me._clause.JoinConditions.ContainsKey("Num_rfd")) Then
                        JoinCondition = Me._clause.JoinConditions("Num_rfd")
                    Else
                        JoinCondition = New Talledex.UAU.DAL.JoinCondition("Num_rfd", Parameters.Num_rfd, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal,false,nothing,"RequisicoesFaturamentoDireto")
                        Me._clause.AddJoinCondition(JoinCondition)
                    End If
                    Return JoinCondition
                End Get
            End Property
            Public ReadOnly Property Empresa_rfd() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim JoinCondition As Talledex.UAU.DAL.JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey("Empresa_rfd")) Then
                        JoinCondition = Me._clause.JoinConditions("Empresa_rfd")
                    Else
                        JoinCondition = New Talledex.UAU.DAL.JoinCondition("Empresa_rfd", Parameters.Empresa_rfd, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal,false,nothing,"RequisicoesFaturamentoDireto")
                        Me._clause.AddJoinCondition(JoinCondition)
                    End If
                    Return JoinCondition
                End Get
            End Property
            Public ReadOnly Property Contrato_rfd() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim JoinCondition As Talledex.UAU.DAL.JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey("Contrato_rfd")) Then
                        JoinCondition = Me._clause.JoinConditions("Contrato_rfd")
                    Else
                        JoinCondition = New Talledex.UAU.DAL.JoinCondition("Contrato_rfd", Parameters.Contrato_rfd, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal,false,nothing,"RequisicoesFaturamentoDireto")
                        Me._clause.AddJoinCondition(JoinCondition)
                    End If
                    Return JoinCondition
                End Get
            End Property

            Private _clause as Talledex.UAU.DAL.JoinParameter
        End Class
    End Class

    ''' <summary>
    ''' The proxy is created and registered with Query.SetJoins once; later reads return the same
    ''' list.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If(Me._joins is Nothing) Then
                Me._joins = New JoinsProxy()
                Me.Query.SetJoins(Me._joins)
            End If
            Return Me._joins
        End Get
    End Property
    Private _joins As JoinsProxy = Nothing

    <System.Runtime.InteropServices.ComVisible(False)> Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Shadows the base indexer to wrap the JoinParameter for an alias in a new JoinClause on
        ''' each read, or to return Nothing when the alias is absent.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) as JoinClause
            Get
                If (MyBase.Contains(JoinedAlias)) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class
#Region "Funções Customizadas"
    ''' <summary>
    ''' Rethrows any failure from ValidaDadosNotNull with its original stack; AddNew, Insert and
    ''' Alter call this before touching data.
    ''' </summary>
    Private Sub ValidaDados(ByVal objRequisicoesFaturamentoDiretoInfo As RequisicoesFaturamentoDiretoInfo)

        Try

            ValidaDadosNotNull(objRequisicoesFaturamentoDiretoInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal Num_rfd As Integer)
    End Sub

    ''' <summary>
    ''' Raises ExceptionValoresInvalidos, carrying sMensagemErro as its second argument, when that
    ''' message is non-empty at the check.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objRequisicoesFaturamentoDiretoInfo As RequisicoesFaturamentoDiretoInfo)

        Dim sMensagemErro As String = ""

        Try

            If sMensagemErro <> "" Then

                Throw New ExceptionValoresInvalidos("", sMensagemErro)

            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region
    ''' <summary>
    ''' With rows loaded, the key of the Info object is looked up first; if found, the cursor stays
    ''' on that row and its values are overwritten. Example: Num_rfd 7 with row 7 loaded updates row
    ''' 7, while an absent Num_rfd 99 leaves EOF and a new row is added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objRequisicoesFaturamentoDiretoInfo As RequisicoesFaturamentoDiretoInfo)
        
        Try
            
            ValidaDados(objRequisicoesFaturamentoDiretoInfo)

            If Me.RowCount <> 0 Then
                
                Me.FindByPrimaryKey(objRequisicoesFaturamentoDiretoInfo)

                If Me.DefaultView.EOF Then

                    MyBase.AddNew()

                End If
            Else
                MyBase.AddNew()
            End If

            ' Num_rfd is not copied, as the identity is assigned by the database on insert.
            Me.Empresa_rfd = objRequisicoesFaturamentoDiretoInfo.Empresa_rfd
            Me.Contrato_rfd = objRequisicoesFaturamentoDiretoInfo.Contrato_rfd

        Catch ex As Exception
            
            Throw
            
        End Try
    
    End Sub

    Public Function Insert(ByVal objRequisicoesFaturamentoDiretoInfo As RequisicoesFaturamentoDiretoInfo) As Integer
        
        Try
            
            ValidaDados(objRequisicoesFaturamentoDiretoInfo)

            MyBase.Insert(objRequisicoesFaturamentoDiretoInfo)

            ' Returns the Num_rfd of the Info object as it stands after MyBase.Insert.
            Return objRequisicoesFaturamentoDiretoInfo.Num_rfd
            
        Catch ex As Exception
            
            Throw
            
        End Try
    End Function
    
    ''' <summary>
    ''' Validates, then passes the Info object to the base Alter; no local cursor work is done here.
    ''' </summary>
    Public Sub Alter(ByVal objRequisicoesFaturamentoDiretoInfo As RequisicoesFaturamentoDiretoInfo)
    
    
        Try

            ValidaDados(objRequisicoesFaturamentoDiretoInfo)

            MyBase.Alter(objRequisicoesFaturamentoDiretoInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub
    
    ''' <summary>
    ''' Builds an Info object holding only the key and forwards it to the Info overload, so both
    ''' routes share the same steps.
    ''' </summary>
    Public Sub Delete(ByVal Num_rfd As Integer)
        
        Try
            
            ValidaDELETE(Num_rfd)

            Dim objRequisicoesFaturamentoDiretoInfo As New RequisicoesFaturamentoDiretoInfo
            
            objRequisicoesFaturamentoDiretoInfo.Num_rfd = Num_rfd
            
            Delete(objRequisicoesFaturamentoDiretoInfo)

        Catch ex As Exception
            Throw
        End Try
        
    End Sub
    
    Public Sub Delete(ByVal objRequisicoesFaturamentoDiretoInfo As RequisicoesFaturamentoDiretoInfo)

        Dim objRequisicoesFaturamentoDireto As New RequisicoesFaturamentoDireto
        
        Try
            
            ValidaDELETE(objRequisicoesFaturamentoDiretoInfo.Num_rfd)

            ' The base delete runs first; the lines below then remove the matching row from the
            ' loaded recordset so the local data agrees.
            MyBase.Delete(objRequisicoesFaturamentoDiretoInfo)

            If Me.RowCount <> 0 Then

                'Necessário para restaurar a posição do cursor do datasource e do filtro original
                Me.ArmazenarPosicaoEFiltro()

                Dim objRequisicoesFaturamentoDiretoInfoToDelete As New RequisicoesFaturamentoDiretoInfo

                objRequisicoesFaturamentoDiretoInfoToDelete.Num_rfd = objRequisicoesFaturamentoDiretoInfo.Num_rfd

                Me.FindByPrimaryKey(objRequisicoesFaturamentoDiretoInfoToDelete)

                ' EOF after the search means the key is not among the loaded rows, and nothing
                ' local is removed.
                If Not Me.DefaultView.EOF Then

                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)

                    ' Affects only the current row, leaving other pending edits in the recordset
                    ' as they are.
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)

                End If

                'Necessário para restaurar a posição do cursor do datasource e do filtro original
                Me.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Copies the current row into a new Info object.
    ''' </summary>
    Public Function GetInfoData() As RequisicoesFaturamentoDiretoInfo
    
        Dim objRequisicoesFaturamentoDiretoInfo AS New RequisicoesFaturamentoDiretoInfo

        ' A view with no current row has BOF or EOF set. In that case the info is returned with
        ' default values, so Num_rfd 0 and Contrato_rfd 0.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
        
            objRequisicoesFaturamentoDiretoInfo.Num_rfd = Me.Num_rfd
            objRequisicoesFaturamentoDiretoInfo.Empresa_rfd = Me.Empresa_rfd
            objRequisicoesFaturamentoDiretoInfo.Contrato_rfd = Me.Contrato_rfd
            
        End If
        Return objRequisicoesFaturamentoDiretoInfo
        
    End Function

#Region "RequisicoesFaturamentoDiretoColumnNames"

    ''' <summary>
    ''' COM-visible counterpart to ColumnNames, returning the same column name strings through
    ''' read-only properties.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> Public Class RequisicoesFaturamentoDiretoColumnNames

        Public ReadOnly Property Num_rfd() As String
            Get
                Return "Num_rfd"
            End Get
        End Property

        Public ReadOnly Property Empresa_rfd() As String
            Get
                Return "Empresa_rfd"
            End Get
        End Property

        Public ReadOnly Property Contrato_rfd() As String
            Get
                Return "Contrato_rfd"
            End Get
        End Property

    End Class

#End Region
	
End Class
