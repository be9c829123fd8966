' Maps the HistStatusPerson table onto an entity built on SqlClientEntity. Typed properties read
' and write the current row through Field slots, while the Parameters and ColumnNames classes
' supply the ADO parameters and column names that commands, filters and joins share. Where,
' Aggregate and Joins hand out clause objects created on first use, whose cached per-column
' entries register conditions on the entity's Query until the matching reset. GetInsertCommand,
' GetUpdateCommand and GetDeleteCommand build text commands from the parameter list. AddNew,
' Insert, Alter and Delete take a HistStatusPersonInfo, validate it where required and keep the
' loaded rows in step with the database.
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Base entity for the HistStatusPerson table, keyed by Empresa_hst, NumPer_hst, NumProd_hst and
''' Num_hst. The nested clause classes build filters, aggregates and joins on this entity's Query.
''' </summary>
Public MustInherit Class _HistStatusPerson
	Inherits SqlClientEntity

	#Region "Where Clause"

    ''' <summary>
    ''' Groups the filter entry points for one entity. It keeps the entity passed to its constructor
    ''' and reaches that entity's Query through it, so every condition created here, cached or not,
    ''' is registered on that one query.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' The entity is stored as given. Every property below dereferences _entity.Query on first
        ''' use, so a Nothing entity would surface as an exception at that point rather than here.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        #Region "TearOff's class"

        ''' <summary>
        ''' Every read of a property here builds a new WhereParameter and registers it on the query.
        ''' Two reads therefore add two conditions on the same column, for example a lower and an
        ''' upper bound on DtAlt_hst.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' The tear-off holds only its owning clause and reads the clause's private _entity
            ''' through it, which VB allows because the tear-off class is nested inside WhereClause.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property NumProd_hst() As WhereParameter
                Get
                    ' Equal is the operand set at creation. The condition is registered together
                    ' with QuerySource, which the entity constructor sets to the table name, so
                    ' the filter is tied to this table.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProd_hst, Parameters.NumProd_hst, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_hst() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_hst, Parameters.Empresa_hst, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPer_hst() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPer_hst, Parameters.NumPer_hst, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_hst() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_hst, Parameters.Num_hst, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Login_hst() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Login_hst, Parameters.Login_hst, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtAlt_hst() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DtAlt_hst, Parameters.DtAlt_hst, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UltStatus_hst() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UltStatus_hst, Parameters.UltStatus_hst, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obs_hst() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obs_hst, Parameters.Obs_hst, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCategStatus_hst() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCategStatus_hst, Parameters.NumCategStatus_hst, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Set once in the constructor and never replaced, so every property of one tear-off
            ''' writes to the same entity's query.
            ''' </summary>
            Private _clause as WhereClause
        End Class
        #End Region	'TearOff's class

        ''' <summary>
        ''' Created once per clause and reused. It holds only a reference back to this clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' The check runs on each read, so the tear-off is built on the first read and then
                ' shared by every cached property of this clause.
                If Me._tearOff Is Nothing Then
                    Me._tearOff = new TearOffWhereParameter(Me)
                End If

                Return Me._tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter

	        ''' <summary>
	        ''' Keeps the first parameter taken from TearOff, so repeated reads of Where.NumProd_hst
	        ''' set one condition instead of adding more. The properties below work the same way.
	        ''' </summary>
	        Public ReadOnly Property NumProd_hst() As WhereParameter 
		        Get
		            ' Once cached, the parameter stays until WhereClauseReset clears the field.
		            ' Mixing reads therefore adds up: one read of Where.NumProd_hst and two of
		            ' TearOff.NumProd_hst register three conditions on that column, of which only
		            ' the first is cached.
		            If _NumProd_hst_W Is Nothing Then
			            _NumProd_hst_W = TearOff.NumProd_hst
		            End If
                    Return _NumProd_hst_W
                End Get
            End Property

	        Public ReadOnly Property Empresa_hst() As WhereParameter 
		        Get
		            If _Empresa_hst_W Is Nothing Then
			            _Empresa_hst_W = TearOff.Empresa_hst
		            End If
                    Return _Empresa_hst_W
                End Get
            End Property

	        Public ReadOnly Property NumPer_hst() As WhereParameter 
		        Get
		            If _NumPer_hst_W Is Nothing Then
			            _NumPer_hst_W = TearOff.NumPer_hst
		            End If
                    Return _NumPer_hst_W
                End Get
            End Property

	        Public ReadOnly Property Num_hst() As WhereParameter 
		        Get
		            If _Num_hst_W Is Nothing Then
			            _Num_hst_W = TearOff.Num_hst
		            End If
                    Return _Num_hst_W
                End Get
            End Property

	        Public ReadOnly Property Login_hst() As WhereParameter 
		        Get
		            If _Login_hst_W Is Nothing Then
			            _Login_hst_W = TearOff.Login_hst
		            End If
                    Return _Login_hst_W
                End Get
            End Property

	        Public ReadOnly Property DtAlt_hst() As WhereParameter 
		        Get
		            If _DtAlt_hst_W Is Nothing Then
			            _DtAlt_hst_W = TearOff.DtAlt_hst
		            End If
                    Return _DtAlt_hst_W
                End Get
            End Property

	        Public ReadOnly Property UltStatus_hst() As WhereParameter 
		        Get
		            If _UltStatus_hst_W Is Nothing Then
			            _UltStatus_hst_W = TearOff.UltStatus_hst
		            End If
                    Return _UltStatus_hst_W
                End Get
            End Property

	        Public ReadOnly Property Obs_hst() As WhereParameter 
		        Get
		            If _Obs_hst_W Is Nothing Then
			            _Obs_hst_W = TearOff.Obs_hst
		            End If
                    Return _Obs_hst_W
                End Get
            End Property

	        Public ReadOnly Property NumCategStatus_hst() As WhereParameter 
		        Get
		            If _NumCategStatus_hst_W Is Nothing Then
			            _NumCategStatus_hst_W = TearOff.NumCategStatus_hst
		            End If
                    Return _NumCategStatus_hst_W
                End Get
            End Property

	    ''' <summary>
	    ''' One cache slot per column, each starting as Nothing. A slot is filled only by its own
	    ''' property and cleared only by WhereClauseReset, so a non-Nothing slot means a condition
	    ''' for that column is already on the query.
	    ''' </summary>
	    Private _NumProd_hst_W As WhereParameter = Nothing
	    Private _Empresa_hst_W As WhereParameter = Nothing
	    Private _NumPer_hst_W As WhereParameter = Nothing
	    Private _Num_hst_W As WhereParameter = Nothing
	    Private _Login_hst_W As WhereParameter = Nothing
	    Private _DtAlt_hst_W As WhereParameter = Nothing
	    Private _UltStatus_hst_W As WhereParameter = Nothing
	    Private _Obs_hst_W As WhereParameter = Nothing
	    Private _NumCategStatus_hst_W As WhereParameter = Nothing

			''' <summary>
			''' Both steps are needed. Clearing only the cached fields would leave the old
			''' conditions in the query. Flushing only the query would leave cached parameters that
			''' the next read returns even though they are no longer registered.
			''' </summary>
			Public Sub WhereClauseReset()

			' Every slot declared above needs a line here. A column added later without one would
			' keep returning its old parameter after the query's where list is flushed.
			_NumProd_hst_W = Nothing
			_Empresa_hst_W = Nothing
			_NumPer_hst_W = Nothing
			_Num_hst_W = Nothing
			_Login_hst_W = Nothing
			_DtAlt_hst_W = Nothing
			_UltStatus_hst_W = Nothing
			_Obs_hst_W = Nothing
			_NumCategStatus_hst_W = Nothing
				Me._entity.Query.FlushWhereParameters()

			End Sub
	
		''' <summary>
		''' The entity whose Query receives every condition. It is set only by the constructor.
		''' </summary>
		Private _entity As BusinessEntity
    End Class	

    ''' <summary>
    ''' Created on first use and kept. Conditions added through it pile up on this entity's query
    ''' until WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            ' The clause is created with Me, so its conditions go to this entity's Query. The
            ' check keeps a single clause for the life of the entity.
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
    ''' Mirrors WhereClause for aggregates. A tear-off created on first use builds
    ''' AggregateParameter objects and registers them with the entity's Query, and the per-column
    ''' properties cache the first one so that repeated reads configure the same aggregate.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        #Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' As with the where tear-off, each read adds another AggregateParameter to the query, so
        ''' reading the same column twice aggregates it twice.
        ''' </summary>
        <ComVisible(False)> _
        Public class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
		
	        Public ReadOnly Property NumProd_hst() As AggregateParameter
		        Get
			        ' Unlike the where tear-off, no QuerySource is passed. The aggregate is
			        ' registered with only the column name and an ADO parameter from Parameters.
			        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProd_hst, Parameters.NumProd_hst)
			        Me._clause._entity.Query.AddAggregateParameter(where)
			        Return where
		        End Get
	        End Property

	        Public ReadOnly Property Empresa_hst() As AggregateParameter
		        Get
			        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_hst, Parameters.Empresa_hst)
			        Me._clause._entity.Query.AddAggregateParameter(where)
			        Return where
		        End Get
	        End Property

	        Public ReadOnly Property NumPer_hst() As AggregateParameter
		        Get
			        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPer_hst, Parameters.NumPer_hst)
			        Me._clause._entity.Query.AddAggregateParameter(where)
			        Return where
		        End Get
	        End Property

	        Public ReadOnly Property Num_hst() As AggregateParameter
		        Get
			        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_hst, Parameters.Num_hst)
			        Me._clause._entity.Query.AddAggregateParameter(where)
			        Return where
		        End Get
	        End Property

	        Public ReadOnly Property Login_hst() As AggregateParameter
		        Get
			        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Login_hst, Parameters.Login_hst)
			        Me._clause._entity.Query.AddAggregateParameter(where)
			        Return where
		        End Get
	        End Property

	        Public ReadOnly Property DtAlt_hst() As AggregateParameter
		        Get
			        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtAlt_hst, Parameters.DtAlt_hst)
			        Me._clause._entity.Query.AddAggregateParameter(where)
			        Return where
		        End Get
	        End Property

	        Public ReadOnly Property UltStatus_hst() As AggregateParameter
		        Get
			        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UltStatus_hst, Parameters.UltStatus_hst)
			        Me._clause._entity.Query.AddAggregateParameter(where)
			        Return where
		        End Get
	        End Property

	        Public ReadOnly Property Obs_hst() As AggregateParameter
		        Get
			        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obs_hst, Parameters.Obs_hst)
			        Me._clause._entity.Query.AddAggregateParameter(where)
			        Return where
		        End Get
	        End Property

	        Public ReadOnly Property NumCategStatus_hst() As AggregateParameter
		        Get
			        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCategStatus_hst, Parameters.NumCategStatus_hst)
			        Me._clause._entity.Query.AddAggregateParameter(where)
			        Return where
		        End Get
	        End Property


            ''' <summary>
            ''' Set once by the constructor. The private _entity of the owning clause is reached
            ''' through it.
            ''' </summary>
            Private _clause as AggregateClause
        End Class
        #End Region	

        ''' <summary>
        ''' Built once per AggregateClause, on the first read, and shared by all the cached
        ''' properties below, as the where tear-off is.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If Me._tearOff Is Nothing Then
                    Me._tearOff = new TearOffAggregateParameter(Me)
                End If

                Return Me._tearOff
            End Get
        End Property

        Private _tearOff As TearOffAggregateParameter

	        ''' <summary>
	        ''' Keeps the first aggregate parameter per column, so repeated reads configure one
	        ''' entry.
	        ''' </summary>
	        Public ReadOnly Property NumProd_hst() As AggregateParameter 
		        Get
		            ' After AggregateClauseReset clears this slot, the next read registers a new
		            ' aggregate instead of returning the old one.
		            If _NumProd_hst_W Is Nothing Then
			            _NumProd_hst_W = TearOff.NumProd_hst
		            End If
                    Return _NumProd_hst_W
                End Get
            End Property

	        Public ReadOnly Property Empresa_hst() As AggregateParameter 
		        Get
		            If _Empresa_hst_W Is Nothing Then
			            _Empresa_hst_W = TearOff.Empresa_hst
		            End If
                    Return _Empresa_hst_W
                End Get
            End Property

	        Public ReadOnly Property NumPer_hst() As AggregateParameter 
		        Get
		            If _NumPer_hst_W Is Nothing Then
			            _NumPer_hst_W = TearOff.NumPer_hst
		            End If
                    Return _NumPer_hst_W
                End Get
            End Property

	        Public ReadOnly Property Num_hst() As AggregateParameter 
		        Get
		            If _Num_hst_W Is Nothing Then
			            _Num_hst_W = TearOff.Num_hst
		            End If
                    Return _Num_hst_W
                End Get
            End Property

	        Public ReadOnly Property Login_hst() As AggregateParameter 
		        Get
		            If _Login_hst_W Is Nothing Then
			            _Login_hst_W = TearOff.Login_hst
		            End If
                    Return _Login_hst_W
                End Get
            End Property

	        Public ReadOnly Property DtAlt_hst() As AggregateParameter 
		        Get
		            If _DtAlt_hst_W Is Nothing Then
			            _DtAlt_hst_W = TearOff.DtAlt_hst
		            End If
                    Return _DtAlt_hst_W
                End Get
            End Property

	        Public ReadOnly Property UltStatus_hst() As AggregateParameter 
		        Get
		            If _UltStatus_hst_W Is Nothing Then
			            _UltStatus_hst_W = TearOff.UltStatus_hst
		            End If
                    Return _UltStatus_hst_W
                End Get
            End Property

	        Public ReadOnly Property Obs_hst() As AggregateParameter 
		        Get
		            If _Obs_hst_W Is Nothing Then
			            _Obs_hst_W = TearOff.Obs_hst
		            End If
                    Return _Obs_hst_W
                End Get
            End Property

	        Public ReadOnly Property NumCategStatus_hst() As AggregateParameter 
		        Get
		            If _NumCategStatus_hst_W Is Nothing Then
			            _NumCategStatus_hst_W = TearOff.NumCategStatus_hst
		            End If
                    Return _NumCategStatus_hst_W
                End Get
            End Property

	    ''' <summary>
	    ''' One cache slot per column. A non-Nothing slot means that column's aggregate has already
	    ''' been registered on the query.
	    ''' </summary>
	    Private _NumProd_hst_W As AggregateParameter = Nothing
	    Private _Empresa_hst_W As AggregateParameter = Nothing
	    Private _NumPer_hst_W As AggregateParameter = Nothing
	    Private _Num_hst_W As AggregateParameter = Nothing
	    Private _Login_hst_W As AggregateParameter = Nothing
	    Private _DtAlt_hst_W As AggregateParameter = Nothing
	    Private _UltStatus_hst_W As AggregateParameter = Nothing
	    Private _Obs_hst_W As AggregateParameter = Nothing
	    Private _NumCategStatus_hst_W As AggregateParameter = Nothing

			''' <summary>
			''' Clears the cached parameters together with the query's aggregate list, for the same
			''' reason as WhereClauseReset.
			''' </summary>
			Public Sub AggregateClauseReset()

		' Every slot declared above must be cleared here. Otherwise a column added later would
		' keep returning its old aggregate after the query's aggregate list is flushed.
		_NumProd_hst_W = Nothing
		_Empresa_hst_W = Nothing
		_NumPer_hst_W = Nothing
		_Num_hst_W = Nothing
		_Login_hst_W = Nothing
		_DtAlt_hst_W = Nothing
		_UltStatus_hst_W = Nothing
		_Obs_hst_W = Nothing
		_NumCategStatus_hst_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

			End Sub
	
		''' <summary>
		''' The entity whose Query collects the aggregates. It is set only by the constructor.
		''' </summary>
		Private _entity As BusinessEntity
    End Class	

    ''' <summary>
    ''' Created on first use and kept, so aggregates added through it stay on the query until
    ''' AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Passing Me ties the clause to this entity's Query. The check keeps a single clause
            ' per entity.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
	
            Return _aggregateClause
        End Get
    End Property

    Private _aggregateClause as AggregateClause = Nothing
		
	#End Region	
	
	''' <summary>
	''' Builds a text INSERT whose column list and placeholders both come from the single loop over
	''' the parameters CreateParameters appends, so the two always agree in count and order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
	
	    Dim cmd As Command = New Command
	    Dim strInsert As StringBuilder = new StringBuilder
	    Dim strValues As StringBuilder = new StringBuilder
	
	    ' With adCmdText, ADO sends CommandText as SQL text, and the "?" placeholders are matched
	    ' to cmd.Parameters by position.
	    cmd.CommandType = CommandTypeEnum.adCmdText
	
	    Me.CreateParameters(cmd)
	
	    ' For the nine parameters the loop appends nine bracketed names and nine "?," pieces, one
	    ' of each per pass.
	    For Each p As Parameter In cmd.Parameters
	        strInsert.Append("[")
	        ' Replace removes every "@" in the name, not only the prefix, so the column name is
	        ' whatever remains after all of them are removed.
	        strInsert.Append(p.Name.Replace("@",""))
	        strInsert.Append("],")
	
	        strValues.Append("?,")
	    Next
	
	    ' The column list comes from the parameter names with "@" removed, and each column gets a
	    ' positional "?" in the same order. ToString(0, Length - 1) drops the trailing comma, so
	    ' the nine parameters give "[NumProd_hst],[Empresa_hst],...,[NumCategStatus_hst]" paired
	    ' with nine "?". An empty parameter list would make the length -1 and throw.
	    cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  " , QuerySource, strInsert.ToString(0, strInsert.Length - 1), strValues.ToString(0, strValues.Length - 1))
	
	    ' No parameter values are set in this method. The command carries only the parameter
	    ' definitions and the SQL text.
	    Return cmd
	
	End Function
	
	''' <summary>
	''' Uses the same nine-parameter list as the INSERT and leaves the statement text to
	''' GetSQLUpdate.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
	
	    Dim cmd As Command = New Command
	    cmd.CommandType = CommandTypeEnum.adCmdText
	
	    Me.CreateParameters(cmd)
	
        ' The update text is built from the same nine parameters, in the order CreateParameters
        ' appends them.
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)

        Return cmd
	
	End Function
	
    ''' <summary>
    ''' Builds a DELETE that declares the four key parameters and filters on the text
    ''' GetWherePrimaryKey returns.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim strPk As New StringBuilder

        Dim cmd As Command = New Command
        cmd.CommandType = CommandTypeEnum.adCmdText

        '-------
        cmd.Parameters.Append(Parameters.NumProd_hst)

        cmd.Parameters.Append(Parameters.Empresa_hst)

        cmd.Parameters.Append(Parameters.NumPer_hst)

        cmd.Parameters.Append(Parameters.Num_hst)
		
        ' Only the four key parameters are declared. The DELETE statement is appended after this
        ' declaration text, so this assignment must come before the &= below.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        '-------

        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

        ' The command text is the parameter declarations followed by the DELETE, in one string.
        Return cmd

    End Function

    ''' <summary>
    ''' The append order here sets both the INSERT column list and the order in which the "?"
    ''' placeholders are bound. A column is added or moved only here. Each parameter name without
    ''' "@" must equal the table's column name.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        ' Each call reads the Parameters properties again, so each command gets parameters from
        ' its own CriaADODBAParameter calls.
        cmd.Parameters.Append(Parameters.NumProd_hst)

        cmd.Parameters.Append(Parameters.Empresa_hst)

        cmd.Parameters.Append(Parameters.NumPer_hst)

        cmd.Parameters.Append(Parameters.Num_hst)

        cmd.Parameters.Append(Parameters.Login_hst)

        cmd.Parameters.Append(Parameters.DtAlt_hst)

        cmd.Parameters.Append(Parameters.UltStatus_hst)

        cmd.Parameters.Append(Parameters.Obs_hst)

        cmd.Parameters.Append(Parameters.NumCategStatus_hst)

    End Sub

	''' <summary>
	''' The key order here is Empresa_hst, NumPer_hst, NumProd_hst, Num_hst. LoadByPrimaryKey and
	''' Delete take their arguments in this same order, which differs from the order
	''' CreateParameters appends the parameters.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' A new array is built on each call, so a caller that changes the returned array does not
		' affect later results.
		Return New String() {ColumnNames.Empresa_hst, ColumnNames.NumPer_hst, ColumnNames.NumProd_hst, ColumnNames.Num_hst}
	End Function

	''' <summary>
	''' Moves the cursor to a zero-based row by rewinding and then stepping forward, so the cost
	''' grows with Index. An Index of 0 or below stays on the first row. With RowCount 3, Index 2
	''' calls MoveNext twice, and Index 5 calls it twice, to the last row.
	''' </summary>
	Public Sub Item(ByVal Index as Integer)

		' An Index at or past RowCount clamps to the last row, RowCount - 1 steps from the first.
		' With RowCount 0 the loop runs from 0 to -2, so it does nothing and the cursor only
		' rewinds.
		If Index >= RowCount Then
			Me.Rewind()
			For i as Integer = 0 To RowCount - 2
				Me.MoveNext
			Next
		ElseIf Index <= 0 Then
			' A negative Index is handled the same as 0.
			Me.Rewind()
		Else
			Me.Rewind()
			' Index steps of MoveNext from the first row reach zero-based row Index. For example,
			' Index 1 takes one step and lands on the second row.
			For i as Integer = 0 To Index - 1
				Me.MoveNext
			Next
		End If
	End Sub
	
	#Region "Joins"
	
    ''' <summary>
    ''' Wraps one JoinParameter. Conditions are stored on the JoinParameter, while the cached _J
    ''' fields last only as long as this wrapper.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause
	
        #Region "JoinParameter TearOff's"
        ''' <summary>
        ''' Builds join conditions on the wrapped JoinParameter. Unlike the where and aggregate
        ''' tear-offs, it first looks for an existing condition under the column name, so repeated
        ''' reads of one property on the same JoinParameter return the same condition.
        ''' </summary>
        <ComVisible(False)> _
        Public class TearOffJoinParameter
	
            ''' <summary>
            ''' Receives the JoinParameter itself rather than the JoinClause, so the conditions it
            ''' stores outlive the JoinClause wrapper that JoinsProxy builds on each access.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
        
	        Public ReadOnly Property NumProd_hst() As JoinCondition
		        Get
			        Dim where As JoinCondition
			
			        ' A condition already stored under this name is returned, so repeated reads
			        ' reuse it. The literal must stay equal to ColumnNames.NumProd_hst. The
			        ' properties below follow the same pattern with their own column names.
			        If _clause.JoinConditions.ContainsKey("NumProd_hst") Then
			            where = _clause.JoinConditions("NumProd_hst")
			        Else
			            ' The table is named by the literal "HistStatusPerson", which is the same
			            ' text the entity constructor assigns to QuerySource. The two must change
			            ' together.
			            where = New JoinCondition(ColumnNames.NumProd_hst, Parameters.NumProd_hst, "", WhereParameter.Operand.Equal, False, Nothing, "HistStatusPerson")
			            _clause.AddJoinCondition(where)
			        End If
			
			        Return where
			
		        End Get
	        End Property

	        Public ReadOnly Property Empresa_hst() As JoinCondition
		        Get
			        Dim where As JoinCondition
			
			        If _clause.JoinConditions.ContainsKey("Empresa_hst") Then
			            where = _clause.JoinConditions("Empresa_hst")
			        Else
			            where = New JoinCondition(ColumnNames.Empresa_hst, Parameters.Empresa_hst, "", WhereParameter.Operand.Equal, False, Nothing, "HistStatusPerson")
			            _clause.AddJoinCondition(where)
			        End If
			
			        Return where
			
		        End Get
	        End Property

	        Public ReadOnly Property NumPer_hst() As JoinCondition
		        Get
			        Dim where As JoinCondition
			
			        If _clause.JoinConditions.ContainsKey("NumPer_hst") Then
			            where = _clause.JoinConditions("NumPer_hst")
			        Else
			            where = New JoinCondition(ColumnNames.NumPer_hst, Parameters.NumPer_hst, "", WhereParameter.Operand.Equal, False, Nothing, "HistStatusPerson")
			            _clause.AddJoinCondition(where)
			        End If
			
			        Return where
			
		        End Get
	        End Property

	        Public ReadOnly Property Num_hst() As JoinCondition
		        Get
			        Dim where As JoinCondition
			
			        If _clause.JoinConditions.ContainsKey("Num_hst") Then
			            where = _clause.JoinConditions("Num_hst")
			        Else
			            where = New JoinCondition(ColumnNames.Num_hst, Parameters.Num_hst, "", WhereParameter.Operand.Equal, False, Nothing, "HistStatusPerson")
			            _clause.AddJoinCondition(where)
			        End If
			
			        Return where
			
		        End Get
	        End Property

	        Public ReadOnly Property Login_hst() As JoinCondition
		        Get
			        Dim where As JoinCondition
			
			        If _clause.JoinConditions.ContainsKey("Login_hst") Then
			            where = _clause.JoinConditions("Login_hst")
			        Else
			            where = New JoinCondition(ColumnNames.Login_hst, Parameters.Login_hst, "", WhereParameter.Operand.Equal, False, Nothing, "HistStatusPerson")
			            _clause.AddJoinCondition(where)
			        End If
			
			        Return where
			
		        End Get
	        End Property

	        Public ReadOnly Property DtAlt_hst() As JoinCondition
		        Get
			        Dim where As JoinCondition
			
			        If _clause.JoinConditions.ContainsKey("DtAlt_hst") Then
			            where = _clause.JoinConditions("DtAlt_hst")
			        Else
			            where = New JoinCondition(ColumnNames.DtAlt_hst, Parameters.DtAlt_hst, "", WhereParameter.Operand.Equal, False, Nothing, "HistStatusPerson")
			            _clause.AddJoinCondition(where)
			        End If
			
			        Return where
			
		        End Get
	        End Property

	        Public ReadOnly Property UltStatus_hst() As JoinCondition
		        Get
			        Dim where As JoinCondition
			
			        If _clause.JoinConditions.ContainsKey("UltStatus_hst") Then
			            where = _clause.JoinConditions("UltStatus_hst")
			        Else
			            where = New JoinCondition(ColumnNames.UltStatus_hst, Parameters.UltStatus_hst, "", WhereParameter.Operand.Equal, False, Nothing, "HistStatusPerson")
			            _clause.AddJoinCondition(where)
			        End If
			
			        Return where
			
		        End Get
	        End Property

	        Public ReadOnly Property Obs_hst() As JoinCondition
		        Get
			        Dim where As JoinCondition
			
			        If _clause.JoinConditions.ContainsKey("Obs_hst") Then
			            where = _clause.JoinConditions("Obs_hst")
			        Else
			            where = New JoinCondition(ColumnNames.Obs_hst, Parameters.Obs_hst, "", WhereParameter.Operand.Equal, False, Nothing, "HistStatusPerson")
			            _clause.AddJoinCondition(where)
			        End If
			
			        Return where
			
		        End Get
	        End Property

	        Public ReadOnly Property NumCategStatus_hst() As JoinCondition
		        Get
			        Dim where As JoinCondition
			
			        If _clause.JoinConditions.ContainsKey("NumCategStatus_hst") Then
			            where = _clause.JoinConditions("NumCategStatus_hst")
			        Else
			            where = New JoinCondition(ColumnNames.NumCategStatus_hst, Parameters.NumCategStatus_hst, "", WhereParameter.Operand.Equal, False, Nothing, "HistStatusPerson")
			            _clause.AddJoinCondition(where)
			        End If
			
			        Return where
			
		        End Get
	        End Property


            ''' <summary>
            ''' The JoinParameter that every property here reads and writes. It is set once in the
            ''' constructor.
            ''' </summary>
            Private _clause as JoinParameter
        End Class
        #End Region

	''' <summary>
	''' These caches belong to one JoinClause instance. A new wrapper from JoinsProxy starts with
	''' all nine set to Nothing, but its tear-off still finds the stored conditions by name.
	''' </summary>
	Private _NumProd_hst_J As JoinCondition = Nothing
	Private _Empresa_hst_J As JoinCondition = Nothing
	Private _NumPer_hst_J As JoinCondition = Nothing
	Private _Num_hst_J As JoinCondition = Nothing
	Private _Login_hst_J As JoinCondition = Nothing
	Private _DtAlt_hst_J As JoinCondition = Nothing
	Private _UltStatus_hst_J As JoinCondition = Nothing
	Private _Obs_hst_J As JoinCondition = Nothing
	Private _NumCategStatus_hst_J As JoinCondition = Nothing

		''' <summary>
		''' The JoinParameter comes from JoinsProxy.Item. Every member here uses it, including
		''' AddResultColumn and AddJoinCondition.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			_joinparameter = JParameter
		End Sub

		''' <summary>
		''' The tear-off is bound to the wrapped JoinParameter, not to this wrapper.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If Me._tearOff Is Nothing Then
					Me._tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return Me._tearOff
			End Get
		End Property

		Private _tearOff As TearOffJoinParameter

    ''' <summary>
    ''' Result columns are recorded on the JoinParameter, so they persist across JoinClause wrappers
    ''' for the same alias.
    ''' </summary>
    Public Sub AddResultColumn(ByVal ColumnName As String)
        _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
    End Sub

    Public Sub ClearResultColumn()
        _joinparameter.ClearResultColumnFromJoinedTable()
    End Sub

    ''' <summary>
    ''' Clears the stored conditions and the local caches together. Clearing only the dictionary
    ''' would leave cached properties returning conditions that are no longer in it. Clearing only
    ''' the caches would let the tear-off's lookup hand back the old ones.
    ''' </summary>
    Protected Sub ClearJoinConditions()
        _joinparameter.JoinConditions.Clear()
        _NumProd_hst_J = Nothing
        _Empresa_hst_J = Nothing
        _NumPer_hst_J = Nothing
        _Num_hst_J = Nothing
        _Login_hst_J = Nothing
        _DtAlt_hst_J = Nothing
        _UltStatus_hst_J = Nothing
        _Obs_hst_J = Nothing
        _NumCategStatus_hst_J = Nothing
    End Sub
    
    ''' <summary>
    ''' Adds or reuses a condition keyed by the column text built below, with Equal as the default
    ''' operand. The parameter supplies the name, with its "@" removed, and is passed on to the new
    ''' condition.
    ''' </summary>
    Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
        Dim fromColumn As String
        
        ' With no other join clause, the column is the bare name. With one, it is qualified by
        ' that clause's alias: alias "P" and Parameters.Empresa_hst give "[P].[Empresa_hst]".
        If FromJoinClause Is Nothing Then
            fromColumn = ColumnParameter.Name.Replace("@","")
        Else
            fromColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
        End If
        
        ' The lookup uses the built text, so the same column taken from two aliases gives two
        ' conditions. Repeating one alias and column returns the first condition, whatever operand
        ' the later call passes.
        If _joinparameter.JoinConditions.ContainsKey( fromColumn ) Then
            Return _joinparameter.JoinConditions(fromColumn)
        Else
            ' Unlike the tear-off conditions, this passes Nothing as the last argument instead of
            ' "HistStatusPerson".
            Dim w As JoinCondition = New JoinCondition(fromColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
            _joinparameter.AddJoinCondition(w)
            Return w
        End If
    End Function

	        ''' <summary>
	        ''' The first read fills the cache from the tear-off. ClearJoinConditions resets it
	        ''' along with the stored conditions.
	        ''' </summary>
	        Public ReadOnly Property NumProd_hst() As JoinCondition
		        Get
		            If _NumProd_hst_J Is Nothing Then
			            _NumProd_hst_J = TearOff.NumProd_hst
		            End If
                    Return _NumProd_hst_J
                End Get
            End Property

	        Public ReadOnly Property Empresa_hst() As JoinCondition
		        Get
		            If _Empresa_hst_J Is Nothing Then
			            _Empresa_hst_J = TearOff.Empresa_hst
		            End If
                    Return _Empresa_hst_J
                End Get
            End Property

	        Public ReadOnly Property NumPer_hst() As JoinCondition
		        Get
		            If _NumPer_hst_J Is Nothing Then
			            _NumPer_hst_J = TearOff.NumPer_hst
		            End If
                    Return _NumPer_hst_J
                End Get
            End Property

	        Public ReadOnly Property Num_hst() As JoinCondition
		        Get
		            If _Num_hst_J Is Nothing Then
			            _Num_hst_J = TearOff.Num_hst
		            End If
                    Return _Num_hst_J
                End Get
            End Property

	        Public ReadOnly Property Login_hst() As JoinCondition
		        Get
		            If _Login_hst_J Is Nothing Then
			            _Login_hst_J = TearOff.Login_hst
		            End If
                    Return _Login_hst_J
                End Get
            End Property

	        Public ReadOnly Property DtAlt_hst() As JoinCondition
		        Get
		            If _DtAlt_hst_J Is Nothing Then
			            _DtAlt_hst_J = TearOff.DtAlt_hst
		            End If
                    Return _DtAlt_hst_J
                End Get
            End Property

	        Public ReadOnly Property UltStatus_hst() As JoinCondition
		        Get
		            If _UltStatus_hst_J Is Nothing Then
			            _UltStatus_hst_J = TearOff.UltStatus_hst
		            End If
                    Return _UltStatus_hst_J
                End Get
            End Property

	        Public ReadOnly Property Obs_hst() As JoinCondition
		        Get
		            If _Obs_hst_J Is Nothing Then
			            _Obs_hst_J = TearOff.Obs_hst
		            End If
                    Return _Obs_hst_J
                End Get
            End Property

	        Public ReadOnly Property NumCategStatus_hst() As JoinCondition
		        Get
		            If _NumCategStatus_hst_J Is Nothing Then
			            _NumCategStatus_hst_J = TearOff.NumCategStatus_hst
		            End If
                    Return _NumCategStatus_hst_J
                End Get
            End Property

	    ''' <summary>
	    ''' Shared by the tear-off and every method of this wrapper.
	    ''' </summary>
	    Private _joinparameter As JoinParameter
    End Class	

    ''' <summary>
    ''' The proxy is created and handed to the query once, on first access. Later reads return the
    ''' same list.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            ' SetJoins is called only here, on first access, and receives the same proxy object
            ' that this property returns from then on.
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property
    
    ''' <summary>
    ''' A list of join parameters keyed by alias, with an indexer that wraps each entry in a typed
    ''' JoinClause for this table's columns.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
	    Inherits ListJoinsParameter

	    Public Sub New
	    End Sub

        ''' <summary>
        ''' Builds a new JoinClause on every access. Its cached conditions and TearOff do not carry
        ''' over between two Joins("alias") calls, but conditions stored in the JoinParameter do. An
        ''' alias that was never added yields Nothing, which callers must check before use.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item ( JoinedAlias As String ) As JoinClause
            get
                ' Contains is checked first, so an unknown alias returns Nothing instead of
                ' reaching MyBase.Item.
                If MyBase.Contains( JoinedAlias ) Then
                    Return New JoinClause( MyBase.Item(JoinedAlias) )
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Stays Nothing until Joins is first read.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
	
	#End Region	

    ''' <summary>
    ''' One MyFields instance per entity. Every typed property hands its slot from here to GetField.
    ''' </summary>
    Private fields As MyFields = New MyFields()
	
	''' <summary>
	''' QuerySource is the table name used by every generated INSERT, DELETE and SELECT, so it must
	''' be set before any of them is built.
	''' </summary>
	Public Sub New()
		' QuerySource is assigned only here in this class. Every command and SELECT reads it
		' afterwards.
		Me.QuerySource = "HistStatusPerson"
	End Sub

    ''' <summary>
    ''' Forwards to the base with no extra steps. The overload that takes a HistStatusPersonInfo
    ''' adds validation and copying.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub
	
    ''' <summary>
    ''' The table name is concatenated without brackets here, unlike in the INSERT, the DELETE and
    ''' the key SELECT. The result is whatever LoadFromSql returns.
    ''' </summary>
    Public Function LoadAll() As Boolean
    
        ' Stays Nothing because the statement has no placeholders to bind.
        Dim params As ListDictionary = Nothing

        ' Loads every row of the table without parameters.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, params, CommandTypeEnum.adCmdText)

    End Function
	
    ''' <summary>
    ''' The arguments come in GetPrimaryKeyFields order (Empresa, NumPer, NumProd, Num) but are
    ''' added to params in CreateParameters order. Empresa_hst is Int16 to match its SmallInt
    ''' parameter.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_hst As Int16, ByVal NumPer_hst As Int32, ByVal NumProd_hst As Int32, ByVal Num_hst As Int32) As Boolean

        ' Each key is a parameter object from Parameters, paired with the argument's value.
        Dim params As ListDictionary = new ListDictionary()
        Dim strWherePrimaryKey As String = ""
        params.Add(Parameters.NumProd_hst, NumProd_hst)
        params.Add(Parameters.Empresa_hst, Empresa_hst)
        params.Add(Parameters.NumPer_hst, NumPer_hst)
        params.Add(Parameters.Num_hst, Num_hst)
        
        ' The parameter declarations come first and the SELECT is appended to them. The four
        ' values are added in NumProd, Empresa, NumPer, Num order.
        Dim query as String = UAUADODBUtil.CriaDeclaracaoParametros(params)
        ' strWherePrimaryKey is still empty here, so this line ends with " WHERE ". The key
        ' condition is fetched on the next line and appended only in the LoadFromSql call.
        query = query & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWherePrimaryKey
        strWherePrimaryKey = Me.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(query  & strWherePrimaryKey , params, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Cache for ColumnNamesCOM. It stays Nothing until the first call.
    ''' </summary>
    Private _uwHistStatusPerson As HistStatusPersonColumnNames

    ''' <summary>
    ''' Returns one HistStatusPersonColumnNames per entity, created on the first call.
    ''' </summary>
    Public Function ColumnNamesCOM() As HistStatusPersonColumnNames
        If _uwHistStatusPerson Is Nothing Then
            _uwHistStatusPerson = New HistStatusPersonColumnNames()
        End If

        Return _uwHistStatusPerson
    End Function

    #Region "Parameters"
    ''' <summary>
    ''' Creates the nine ADO parameters. Their names carry the "@" prefix that GetInsertCommand and
    ''' AddJoinCondition strip to get column names.
    ''' </summary>
    <ComVisible(False)> _
    Public class Parameters 
        
        ''' <summary>
        ''' Each read calls CriaADODBAParameter again instead of returning a shared object. The SQL
        ''' types line up with the property types: Int with Int32, SmallInt with Int16, TinyInt with
        ''' Byte. Size 0 is passed for fixed-size types, and 8 and 50 are the VarChar lengths of
        ''' Login_hst and Obs_hst.
        ''' </summary>
        Public Shared ReadOnly Property NumProd_hst As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumProd_hst", SqlDbType.Int, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property Empresa_hst As UAUADODB.Parameter
            Get
                ' SmallInt covers -32768 to 32767, the same range as the Int16 Empresa_hst
                ' property.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_hst", SqlDbType.SmallInt, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property NumPer_hst As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPer_hst", SqlDbType.Int, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property Num_hst As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_hst", SqlDbType.Int, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property Login_hst As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Login_hst", SqlDbType.VarChar, 8)
            End Get
        End Property
        
        Public Shared ReadOnly Property DtAlt_hst As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DtAlt_hst", SqlDbType.DateTime, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property UltStatus_hst As UAUADODB.Parameter
            Get
                ' TinyInt holds 0 to 255, the same range as the Byte UltStatus_hst property.
                Return UAUADODBUtil.CriaADODBAParameter("@UltStatus_hst", SqlDbType.TinyInt, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property Obs_hst As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Obs_hst", SqlDbType.VarChar, 50)
            End Get
        End Property
        
        Public Shared ReadOnly Property NumCategStatus_hst As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCategStatus_hst", SqlDbType.Int, 0)
            End Get
        End Property
        
    End Class
    #End Region	
    
    #Region "ColumnNames"
    ''' <summary>
    ''' These values must equal the parameter names without "@". INSERT takes its column names from
    ''' the parameters, while the properties and filters use these constants.
    ''' </summary>
    <ComVisible(False)> _
    Public class ColumnNames
        
        ''' <summary>
        ''' The same names also appear as string literals in the join tear-off's dictionary lookups,
        ''' so renaming a column means changing the constant, the parameter name and those literals
        ''' together.
        ''' </summary>
        Public Const NumProd_hst As String = "NumProd_hst"
        Public Const Empresa_hst As String = "Empresa_hst"
        Public Const NumPer_hst As String = "NumPer_hst"
        Public Const Num_hst As String = "Num_hst"
        Public Const Login_hst As String = "Login_hst"
        Public Const DtAlt_hst As String = "DtAlt_hst"
        Public Const UltStatus_hst As String = "UltStatus_hst"
        Public Const Obs_hst As String = "Obs_hst"
        Public Const NumCategStatus_hst As String = "NumCategStatus_hst"
    End Class
    #End Region	

    #Region "ColumnNamesCOM"	
    ''' <summary>
    ''' COM-visible copy of ColumnNames, whose constants are hidden from COM. ColumnNamesCOM hands
    ''' out one cached instance.
    ''' </summary>
    <ComClass()> _
    Public Class HistStatusPersonColumnNames

        ''' <summary>
        ''' ComClass needs a public parameterless constructor so that COM clients can create the
        ''' class.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Each property returns the matching constant, so the COM values cannot drift from
        ''' ColumnNames.
        ''' </summary>
        Public ReadOnly Property NumProd_hst As String
            Get
                Return ColumnNames.NumProd_hst
            End Get
        End Property
        
        Public ReadOnly Property Empresa_hst As String
            Get
                Return ColumnNames.Empresa_hst
            End Get
        End Property
        
        Public ReadOnly Property NumPer_hst As String
            Get
                Return ColumnNames.NumPer_hst
            End Get
        End Property
        
        Public ReadOnly Property Num_hst As String
            Get
                Return ColumnNames.Num_hst
            End Get
        End Property
        
        Public ReadOnly Property Login_hst As String
            Get
                Return ColumnNames.Login_hst
            End Get
        End Property
        
        Public ReadOnly Property DtAlt_hst As String
            Get
                Return ColumnNames.DtAlt_hst
            End Get
        End Property
        
        Public ReadOnly Property UltStatus_hst As String
            Get
                Return ColumnNames.UltStatus_hst
            End Get
        End Property
        
        Public ReadOnly Property Obs_hst As String
            Get
                Return ColumnNames.Obs_hst
            End Get
        End Property
        
        Public ReadOnly Property NumCategStatus_hst As String
            Get
                Return ColumnNames.NumCategStatus_hst
            End Get
        End Property
        
    End Class
    #End Region	
    
    #Region "Properties" 
        ''' <summary>
        ''' Each property type must match its parameter's SQL type: Int32 for Int, Int16 for
        ''' SmallInt, Byte for TinyInt.
        ''' </summary>
        Public Overridable Property NumProd_hst As Int32
            Get
                ' The getter and setter pass the same slot and column name to GetField, so both
                ' address the same column of the current row.
                Return MyBase.GetInteger(MyBase.GetField(fields.NumProd_hst, ColumnNames.NumProd_hst))
            End Get
            Set
                MyBase.SetInteger(MyBase.GetField(fields.NumProd_hst, ColumnNames.NumProd_hst), Value)
            End Set
        End Property

        Public Overridable Property Empresa_hst As Int16
            Get
                ' GetShort and SetShort match the Int16 type and the SmallInt parameter.
                Return MyBase.GetShort(MyBase.GetField(fields.Empresa_hst, ColumnNames.Empresa_hst))
            End Get
            Set
                MyBase.SetShort(MyBase.GetField(fields.Empresa_hst, ColumnNames.Empresa_hst), Value)
            End Set
        End Property

        Public Overridable Property NumPer_hst As Int32
            Get
                Return MyBase.GetInteger(MyBase.GetField(fields.NumPer_hst, ColumnNames.NumPer_hst))
            End Get
            Set
                MyBase.SetInteger(MyBase.GetField(fields.NumPer_hst, ColumnNames.NumPer_hst), Value)
            End Set
        End Property

        Public Overridable Property Num_hst As Int32
            Get
                Return MyBase.GetInteger(MyBase.GetField(fields.Num_hst, ColumnNames.Num_hst))
            End Get
            Set
                MyBase.SetInteger(MyBase.GetField(fields.Num_hst, ColumnNames.Num_hst), Value)
            End Set
        End Property

        Public Overridable Property Login_hst As String
            Get
                ' The stored value is returned as is. Only the s_ form maps a null column to an
                ' empty string.
                Return MyBase.GetString(MyBase.GetField(fields.Login_hst, ColumnNames.Login_hst))
            End Get
            Set
                MyBase.SetString(MyBase.GetField(fields.Login_hst, ColumnNames.Login_hst), Value)
            End Set
        End Property

        Public Overridable Property DtAlt_hst As DateTime
            Get
                Return MyBase.GetDateTime(MyBase.GetField(fields.DtAlt_hst, ColumnNames.DtAlt_hst))
            End Get
            Set
                MyBase.SetDateTime(MyBase.GetField(fields.DtAlt_hst, ColumnNames.DtAlt_hst), Value)
            End Set
        End Property

        Public Overridable Property UltStatus_hst As Byte
            Get
                ' GetByte and SetByte match the Byte type and the TinyInt parameter.
                Return MyBase.GetByte(MyBase.GetField(fields.UltStatus_hst, ColumnNames.UltStatus_hst))
            End Get
            Set
                MyBase.SetByte(MyBase.GetField(fields.UltStatus_hst, ColumnNames.UltStatus_hst), Value)
            End Set
        End Property

        Public Overridable Property Obs_hst As String
            Get
                Return MyBase.GetString(MyBase.GetField(fields.Obs_hst, ColumnNames.Obs_hst))
            End Get
            Set
                MyBase.SetString(MyBase.GetField(fields.Obs_hst, ColumnNames.Obs_hst), Value)
            End Set
        End Property

        Public Overridable Property NumCategStatus_hst As Int32
            Get
                Return MyBase.GetInteger(MyBase.GetField(fields.NumCategStatus_hst, ColumnNames.NumCategStatus_hst))
            End Get
            Set
                MyBase.SetInteger(MyBase.GetField(fields.NumCategStatus_hst, ColumnNames.NumCategStatus_hst), Value)
            End Set
        End Property


    ''' <summary>
    ''' An empty string stands for database null in both directions. Reading a null column gives
    ''' String.Empty, and assigning String.Empty sets the column null.
    ''' </summary>
    Public Overridable Property s_NumProd_hst As String
        Get
            If Me.IsColumnNull(ColumnNames.NumProd_hst) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProd_hst, ColumnNames.NumProd_hst))
            End If
        End Get
        Set
            ' In VB, a Nothing string also compares equal to String.Empty here, so assigning
            ' Nothing sets the column null as well.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumProd_hst)
            Else
                ' A non-empty string is converted by SetIntegerAsString and written through the
                ' typed NumProd_hst setter, so it takes the same GetField path as a direct
                ' assignment.
                Me.NumProd_hst = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Empresa_hst As String
        Get
            If Me.IsColumnNull(ColumnNames.Empresa_hst) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_hst, ColumnNames.Empresa_hst))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Empresa_hst)
            Else
                ' The text is converted by SetShortAsString and assigned through the Int16 setter.
                Me.Empresa_hst = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumPer_hst As String
        Get
            If Me.IsColumnNull(ColumnNames.NumPer_hst) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPer_hst, ColumnNames.NumPer_hst))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumPer_hst)
            Else
                Me.NumPer_hst = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Num_hst As String
        Get
            If Me.IsColumnNull(ColumnNames.Num_hst) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_hst, ColumnNames.Num_hst))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Num_hst)
            Else
                Me.Num_hst = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Login_hst As String
        Get
            If Me.IsColumnNull(ColumnNames.Login_hst) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Login_hst, ColumnNames.Login_hst))
            End If
        End Get
        Set
            ' An empty login becomes null rather than an empty string, so a stored empty string
            ' cannot be written through this property. The same holds for s_Obs_hst.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Login_hst)
            Else
                Me.Login_hst = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DtAlt_hst As String
        Get
            If Me.IsColumnNull(ColumnNames.DtAlt_hst) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtAlt_hst, ColumnNames.DtAlt_hst))
            End If
        End Get
        Set
            ' The empty-means-null rule covers the date as well, so clearing the text clears
            ' DtAlt_hst.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DtAlt_hst)
            Else
                Me.DtAlt_hst = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UltStatus_hst As String
        Get
            If Me.IsColumnNull(ColumnNames.UltStatus_hst) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.UltStatus_hst, ColumnNames.UltStatus_hst))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.UltStatus_hst)
            Else
                ' The text goes through SetByteAsString and then the Byte setter.
                Me.UltStatus_hst = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Obs_hst As String
        Get
            If Me.IsColumnNull(ColumnNames.Obs_hst) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obs_hst, ColumnNames.Obs_hst))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Obs_hst)
            Else
                Me.Obs_hst = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumCategStatus_hst As String
        Get
            If Me.IsColumnNull(ColumnNames.NumCategStatus_hst) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCategStatus_hst, ColumnNames.NumCategStatus_hst))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumCategStatus_hst)
            Else
                Me.NumCategStatus_hst = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property


    #End Region  
    
    ''' <summary>
    ''' Holds one Field slot per column. The typed properties pass each slot to GetField together
    ''' with the column name.
    ''' </summary>
    Private class MyFields
        
        Public Property NumProd_hst As Field
            Get
                Return _NumProd_hst
            End Get
            Set(ByVal Value As Field)
                _NumProd_hst = Value
            End Set
        End Property
        ''' <summary>
        ''' Backing slot for the first key column. It starts as Nothing, and the other slots below
        ''' work the same way.
        ''' </summary>
        Private _NumProd_hst As Field
        
        Public Property Empresa_hst As Field
            Get
                Return _Empresa_hst
            End Get
            Set(ByVal Value As Field)
                _Empresa_hst = Value
            End Set
        End Property
        Private _Empresa_hst As Field
        
        Public Property NumPer_hst As Field
            Get
                Return _NumPer_hst
            End Get
            Set(ByVal Value As Field)
                _NumPer_hst = Value
            End Set
        End Property
        Private _NumPer_hst As Field
        
        Public Property Num_hst As Field
            Get
                Return _Num_hst
            End Get
            Set(ByVal Value As Field)
                _Num_hst = Value
            End Set
        End Property
        Private _Num_hst As Field
        
        Public Property Login_hst As Field
            Get
                Return _Login_hst
            End Get
            Set(ByVal Value As Field)
                _Login_hst = Value
            End Set
        End Property
        Private _Login_hst As Field
        
        Public Property DtAlt_hst As Field
            Get
                Return _DtAlt_hst
            End Get
            Set(ByVal Value As Field)
                _DtAlt_hst = Value
            End Set
        End Property
        Private _DtAlt_hst As Field
        
        Public Property UltStatus_hst As Field
            Get
                Return _UltStatus_hst
            End Get
            Set(ByVal Value As Field)
                _UltStatus_hst = Value
            End Set
        End Property
        Private _UltStatus_hst As Field
        
        Public Property Obs_hst As Field
            Get
                Return _Obs_hst
            End Get
            Set(ByVal Value As Field)
                _Obs_hst = Value
            End Set
        End Property
        Private _Obs_hst As Field
        
        Public Property NumCategStatus_hst As Field
            Get
                Return _NumCategStatus_hst
            End Get
            Set(ByVal Value As Field)
                _NumCategStatus_hst = Value
            End Set
        End Property
        Private _NumCategStatus_hst As Field
        
    End Class

    ''' <summary>
    ''' Validation runs before AddNew, Insert and Alter, but not before either Delete.
    ''' </summary>
    Private Sub ValidaDados(ByVal objHistStatusPersonInfo As HistStatusPersonInfo)
        ' Throw with no argument rethrows the caught exception unchanged, so callers see the
        ' ExceptionValoresInvalidos raised in ValidaDadosNotNull itself.
        Try
            ValidaDadosNotNull(objHistStatusPersonInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Empresa_hst As Int16, ByVal NumPer_hst As Int32, ByVal NumProd_hst As Int32, ByVal Num_hst As Int32)
    End Sub

    ''' <summary>
    ''' Collects every missing field before throwing, so one exception lists them all, for example
    ''' "Login_hst,Obs_hst," with a trailing comma. Only Login_hst, DtAlt_hst and Obs_hst are
    ''' checked. The key fields, UltStatus_hst and NumCategStatus_hst are not.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objHistStatusPersonInfo As HistStatusPersonInfo)
        ' Starts empty. Only a non-empty result after all three checks raises the exception.
        Dim camposInvalidos As String = ""
        Try
            ' Nothing counts as missing. An empty string passes this check, and the same holds for
            ' Obs_hst.
            If objHistStatusPersonInfo.Login_hst Is Nothing Then
                camposInvalidos &= "Login_hst,"
            End If
            ' A date equal to the value CDate gives for this literal counts as missing. Any other
            ' date passes.
            If objHistStatusPersonInfo.DtAlt_hst = CDate("#12:00:00 AM#") Then
                camposInvalidos &= "DtAlt_hst,"
            End If
            If objHistStatusPersonInfo.Obs_hst Is Nothing Then
                camposInvalidos &= "Obs_hst,"
            End If
            If camposInvalidos <> "" Then
                ' The field list goes in the second argument with its trailing comma kept. The
                ' first argument is an empty string.
                Throw New ExceptionValoresInvalidos("", camposInvalidos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub AddNew(ByVal objHistStatusPersonInfo As HistStatusPersonInfo)
        Try
            ValidaDados(objHistStatusPersonInfo)
            ' With rows loaded, a row that already has this key is reused and overwritten instead
            ' of added. Calling AddNew twice with the same key therefore leaves one row. With no
            ' rows loaded, a row is always added.
            If MyBase.RowCount <> 0 Then
                ' FindByPrimaryKey moves the cursor to the matching row or to EOF. Unlike in
                ' Delete, this position is not restored, so the caller is left on the row that was
                ' written.
                MyBase.FindByPrimaryKey(objHistStatusPersonInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' These assignments write into the current row, which is either the found row or the
            ' one just added.
            Me.NumProd_hst = objHistStatusPersonInfo.NumProd_hst
            Me.Empresa_hst = objHistStatusPersonInfo.Empresa_hst
            Me.NumPer_hst = objHistStatusPersonInfo.NumPer_hst
            Me.Num_hst = objHistStatusPersonInfo.Num_hst
            Me.Login_hst = objHistStatusPersonInfo.Login_hst
            Me.DtAlt_hst = objHistStatusPersonInfo.DtAlt_hst
            Me.UltStatus_hst = objHistStatusPersonInfo.UltStatus_hst
            Me.Obs_hst = objHistStatusPersonInfo.Obs_hst
            ' NumCategStatus_hst is the only column copied with its null state kept. The other
            ' columns are assigned directly.
            If objHistStatusPersonInfo.IsColumnNull(objHistStatusPersonInfo.ColumnNames().NumCategStatus_hst) Then
                ' The null is set on this entity's column, using the column name the info object
                ' reports.
                MyBase.SetColumnNull(objHistStatusPersonInfo.ColumnNames().NumCategStatus_hst)
            Else
                Me.NumCategStatus_hst = objHistStatusPersonInfo.NumCategStatus_hst
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs first, so an invalid object throws before MyBase.Insert is reached.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objHistStatusPersonInfo As HistStatusPersonInfo)
        Try
            ValidaDados(objHistStatusPersonInfo)
            MyBase.Insert(objHistStatusPersonInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Alter(ByVal objHistStatusPersonInfo As HistStatusPersonInfo)
        Try
            ' Validation runs first, so an invalid object throws before MyBase.Alter is reached.
            ValidaDados(objHistStatusPersonInfo)
            MyBase.Alter(objHistStatusPersonInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The arguments follow GetPrimaryKeyFields order, not the order in which CreateParameters
    ''' appends the parameters.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Empresa_hst As Int16, ByVal NumPer_hst As Int32, ByVal NumProd_hst As Int32, ByVal Num_hst As Int32)
        Try
            ValidaDELETE(Empresa_hst, NumPer_hst, NumProd_hst, Num_hst)
            ' Only the key fields are filled. ValidaDados is not run on delete, so the empty
            ' non-key fields do not matter.
            Dim objHistStatusPersonInfo As HistStatusPersonInfo = New HistStatusPersonInfo()
            objHistStatusPersonInfo.NumProd_hst = NumProd_hst
            objHistStatusPersonInfo.Empresa_hst = Empresa_hst
            objHistStatusPersonInfo.NumPer_hst = NumPer_hst
            objHistStatusPersonInfo.Num_hst = Num_hst
            ' Hands off to the overload that takes an object. That overload deletes the row in the
            ' database and then from the loaded set.
            Delete(objHistStatusPersonInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Delete(ByVal objHistStatusPersonInfo As HistStatusPersonInfo)
        Dim objHistStatusPerson As HistStatusPerson = New HistStatusPerson()
        Try
            ValidaDELETE(objHistStatusPersonInfo.Empresa_hst, objHistStatusPersonInfo.NumPer_hst, objHistStatusPersonInfo.NumProd_hst, objHistStatusPersonInfo.Num_hst)
            ' The database delete happens first. The block below only removes the matching row
            ' from the loaded set.
            MyBase.Delete(objHistStatusPersonInfo)
            ' With no rows loaded, only the database delete happens.
            If MyBase.RowCount <> 0 Then
                ' FindByPrimaryKey moves the cursor and filter. They are stored before the search
                ' and restored afterwards, so the caller's position stays as it was.
                MyBase.ArmazenarPosicaoEFiltro()
                Dim objChaveInfo As HistStatusPersonInfo = New HistStatusPersonInfo()
                objChaveInfo.NumProd_hst = objHistStatusPersonInfo.NumProd_hst
                objChaveInfo.Empresa_hst = objHistStatusPersonInfo.Empresa_hst
                objChaveInfo.NumPer_hst = objHistStatusPersonInfo.NumPer_hst
                objChaveInfo.Num_hst = objHistStatusPersonInfo.Num_hst
                MyBase.FindByPrimaryKey(objChaveInfo)
                If Not Me.DefaultView.EOF Then
                    ' Only the row FindByPrimaryKey found is removed. EOF after the search means
                    ' the loaded set held no row with this key.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' Accepts the local removal at once, since the database row is already gone.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row's values into a new HistStatusPersonInfo.
    ''' </summary>
    Public Function GetInfoData() As HistStatusPersonInfo
	
	    ' A new object is built on every call, so changing it does not affect the entity's row.
	    Dim objHistStatusPersonInfo As HistStatusPersonInfo = New HistStatusPersonInfo()

        ' The copy is skipped when EOF or BOF is true, which for an ADO recordset means no
        ' current row. In that case the returned object holds default values.
        If (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF) Then
			                ' The values are read through the typed properties, so each goes
			                ' through the same GetField path as any other read.
			                objHistStatusPersonInfo.NumProd_hst = Me.NumProd_hst
			                objHistStatusPersonInfo.Empresa_hst = Me.Empresa_hst
			                objHistStatusPersonInfo.NumPer_hst = Me.NumPer_hst
			                objHistStatusPersonInfo.Num_hst = Me.Num_hst
			                objHistStatusPersonInfo.Login_hst = Me.Login_hst
			                objHistStatusPersonInfo.DtAlt_hst = Me.DtAlt_hst
			                objHistStatusPersonInfo.UltStatus_hst = Me.UltStatus_hst
			                objHistStatusPersonInfo.Obs_hst = Me.Obs_hst
      
	          ' When NumCategStatus_hst is null, the property on the returned object is left
	          ' unset.
	          If Not Me.IsColumnNull(ColumnNames.NumCategStatus_hst) Then
			                objHistStatusPersonInfo.NumCategStatus_hst = Me.NumCategStatus_hst
	          End If
      	
        End If
		
        ' The returned object looks the same whether it holds defaults or a copied row. Checking
        ' EOF and BOF before the call tells the two cases apart.
        Return objHistStatusPersonInfo
        
    End Function

End Class
