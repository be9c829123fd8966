' Maps the MeiosDeRecebimento table to an entity that validates, loads, inserts, updates and
' deletes rows through the SqlClientEntity base class, building ADO commands from the shared
' Parameters and ColumnNames definitions. Queries are composed through three nested helpers,
' Where, Aggregate and Joins, which add parameters or conditions to the base Query object and
' cache one object per column so that repeated reads reuse it. Writes check required fields with
' ValidaDados first and then pass an info object to the base class. Delete also removes the
' matching row from the loaded view while keeping the caller's cursor position and filter. Num_Mdr
' is the primary key and identity column, and the insert command returns it through an output
' parameter.
#Region "Includes"
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Metadata
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.ComponentModel
Imports System.Text
Imports System.Data.SqlClient
Imports System.Data
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports UAUADODB
#End Region

''' <summary>
''' Implements a way to access data on table MeiosDeRecebimento. <see cref="MeiosDeRecebimento"/>
''' </summary>
Public MustInherit Class _MeiosDeRecebimento
	Inherits SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters for the owning entity's query. The first read of a column property
    ''' creates a WhereParameter and registers it on the entity's Query. Later reads return that
    ''' same cached parameter until WhereClauseReset runs, so callers can set a value or operand on
    ''' one condition without adding it twice.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

#Region "TearOff's"
		<ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)

			Me._clause = clause

			End Sub
		
	
			''' <summary>
			''' Each read creates a new equality parameter for the column and registers it against
			''' the entity's QuerySource. Reading a tear-off property twice therefore adds two
			''' conditions, which is why the outer WhereClause caches the result.
			''' </summary>
			Public ReadOnly Property Num_Mdr() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Num_Mdr, Parameters.Num_Mdr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Descricao_Mdr() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Descricao_Mdr, Parameters.Descricao_Mdr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property AtInat_Mdr() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.AtInat_Mdr, Parameters.AtInat_Mdr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		Public ReadOnly Property Num_Mdr() As WhereParameter 
			Get
				' The cache is checked first, so only the first read registers a condition on the
				' query. Later reads return the same object, letting callers set its value and
				' operand across several statements.
				If _Num_Mdr_W Is Nothing Then
					_Num_Mdr_W = TearOff.Num_Mdr
				End If
				Return _Num_Mdr_W
			End Get
		End Property

		Public ReadOnly Property Descricao_Mdr() As WhereParameter 
			Get
				If _Descricao_Mdr_W Is Nothing Then
					_Descricao_Mdr_W = TearOff.Descricao_Mdr
				End If
				Return _Descricao_Mdr_W
			End Get
		End Property

		Public ReadOnly Property AtInat_Mdr() As WhereParameter 
			Get
				If _AtInat_Mdr_W Is Nothing Then
					_AtInat_Mdr_W = TearOff.AtInat_Mdr
				End If
				Return _AtInat_Mdr_W
			End Get
		End Property

		Private _Num_Mdr_W As WhereParameter = Nothing
		Private _Descricao_Mdr_W As WhereParameter = Nothing
		Private _AtInat_Mdr_W As WhereParameter = Nothing

		''' <summary>
		''' The cached fields are cleared together with the query's where parameters to keep them in
		''' step. If only the query were flushed, the caches would still hold parameters that are no
		''' longer in the query, and later reads would return them without registering them again.
		''' </summary>
		Public Sub WhereClauseReset()

		_Num_Mdr_W = Nothing
		_Descricao_Mdr_W = Nothing
		_AtInat_Mdr_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
		''' <summary>
		''' The tear-off is created once per clause and keeps a reference back to it, so its
		''' properties reach the same entity Query as the clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property 

	End Class	
	
	''' <summary>
	''' Follows the same pattern as WhereClause, but for aggregates: the first read of each column
	''' property adds an AggregateParameter to the entity's Query. Later reads return the cached one
	''' until AggregateClauseReset runs.
	''' </summary>
	<ComVisible(False)>
	Public class AggregateClause

#Region "AggregateParameter TearOff's"
		<ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)

			Me._clause = clause
			
			End Sub
		
	
		Public ReadOnly Property Num_Mdr() As AggregateParameter
			Get
				' Unlike the where tear-off, this call passes no QuerySource. Each read adds a new
				' aggregate to the query.
				Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Num_Mdr, Parameters.Num_Mdr)

    			Me._clause._entity.Query.AddAggregateParameter(aggParam)
    			
				Return aggParam
			End Get
		End Property

		Public ReadOnly Property Descricao_Mdr() As AggregateParameter
			Get
				Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_Mdr, Parameters.Descricao_Mdr)

    			Me._clause._entity.Query.AddAggregateParameter(aggParam)
    			
				Return aggParam
			End Get
		End Property

		Public ReadOnly Property AtInat_Mdr() As AggregateParameter
			Get
				Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_Mdr, Parameters.AtInat_Mdr)

    			Me._clause._entity.Query.AddAggregateParameter(aggParam)
    			
				Return aggParam
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		Public ReadOnly Property Num_Mdr() As AggregateParameter 
			Get
				If _Num_Mdr_W Is Nothing Then
					_Num_Mdr_W = TearOff.Num_Mdr
				End If
				Return _Num_Mdr_W
			End Get
		End Property

		Public ReadOnly Property Descricao_Mdr() As AggregateParameter 
			Get
				If _Descricao_Mdr_W Is Nothing Then
					_Descricao_Mdr_W = TearOff.Descricao_Mdr
				End If
				Return _Descricao_Mdr_W
			End Get
		End Property

		Public ReadOnly Property AtInat_Mdr() As AggregateParameter 
			Get
				If _AtInat_Mdr_W Is Nothing Then
					_AtInat_Mdr_W = TearOff.AtInat_Mdr
				End If
				Return _AtInat_Mdr_W
			End Get
		End Property

		Private _Num_Mdr_W As AggregateParameter = Nothing
		Private _Descricao_Mdr_W As AggregateParameter = Nothing
		Private _AtInat_Mdr_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the per-column caches and the query's aggregates together, for the same reason as
		''' WhereClauseReset: stale cached parameters would otherwise never be registered again.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Num_Mdr_W = Nothing
		_Descricao_Mdr_W = Nothing
		_AtInat_Mdr_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property 

	End Class
#End Region	

#Region "MeiosDeRecebimentoColumnNames Class"
    ''' <summary>
    ''' It is use to access the COM column names
    ''' </summary>
    <Microsoft.VisualBasic.ComClass>
    Public Class MeiosDeRecebimentoColumnNames

        ''' <summary>
        ''' Returns the same constants as the nested ColumnNames class through instance properties.
        ''' ColumnNames is marked as not COM-visible, while this class is a COM class, so COM
        ''' callers can still obtain the column names.
        ''' </summary>
        Public ReadOnly Property Num_Mdr() As String
            Get
                Return ColumnNames.Num_Mdr
            End Get
        End Property
        Public ReadOnly Property Descricao_Mdr() As String
            Get
                Return ColumnNames.Descricao_Mdr
            End Get
        End Property
        Public ReadOnly Property AtInat_Mdr() As String
            Get
                Return ColumnNames.AtInat_Mdr
            End Get
        End Property

    End Class
#End Region

    Private _meiosDeRecebimentoColumnNamesCom As MeiosDeRecebimentoColumnNames
    ''' <summary>
    ''' Creates the COM column-name object once per entity and returns that same instance on later
    ''' calls.
    ''' </summary>
    Public Function ColumnNamesCOM() As MeiosDeRecebimentoColumnNames
        If (_meiosDeRecebimentoColumnNamesCom Is Nothing) Then
            _meiosDeRecebimentoColumnNamesCom = New MeiosDeRecebimentoColumnNames()
        End If

        Return _meiosDeRecebimentoColumnNamesCom
    End Function

    ''' <summary>
    ''' Currently runs only the not-null check. A bare Throw rethrows the original exception with
    ''' its stack trace intact.
    ''' </summary>
    Private Sub ValidaDados(objMeiosDeRecebimentoInfo As MeiosDeRecebimentoInfo)
        Try
            ValidaDadosNotNull(objMeiosDeRecebimentoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(Num_Mdr As Integer)


    End Sub

    ''' <summary>
    ''' Collects every required column that is Nothing into a comma-terminated list, then throws
    ''' once so the caller sees all missing fields together. Only Descricao_Mdr is checked; when it
    ''' is missing, the list passed to the exception is "Descricao_Mdr,".
    ''' </summary>
    Private Sub ValidaDadosNotNull(objMeiosDeRecebimentoInfo As MeiosDeRecebimentoInfo)
        Dim LstColsNotNull As String = ""
        Try

            If (objMeiosDeRecebimentoInfo.Descricao_Mdr Is Nothing) Then
                LstColsNotNull += ColumnNames.Descricao_Mdr & ","
            End If


            If (LstColsNotNull <> "") Then
                Throw New ExceptionValoresInvalidos("", LstColsNotNull)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' When rows are loaded, it first searches for the info's key and adds a row only if the search
    ''' leaves the view at EOF. Otherwise the assignments below write into the row that was found.
    ''' When no rows are loaded, it always adds a row. Num_Mdr is never copied, so the key is left
    ''' to the identity column.
    ''' </summary>
    Public Overloads Sub AddNew(objMeiosDeRecebimentoInfo As MeiosDeRecebimentoInfo)
        Try
            ValidaDados(objMeiosDeRecebimentoInfo)

            If (RowCount <> 0) Then
                Me.FindByPrimaryKey(objMeiosDeRecebimentoInfo)
                If (DefaultView.EOF) Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            Descricao_Mdr = objMeiosDeRecebimentoInfo.Descricao_Mdr
            AtInat_Mdr = objMeiosDeRecebimentoInfo.AtInat_Mdr
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the info, then runs the base insert. It returns the info's Num_Mdr as read after
    ''' that call; GetInsertCommand marks the Num_Mdr parameter as an output so that the identity
    ''' can come back from the database.
    ''' </summary>
    Public Function Insert(objMeiosDeRecebimentoInfo As MeiosDeRecebimentoInfo) As Integer
        Try
            ValidaDados(objMeiosDeRecebimentoInfo)

            MyBase.Insert(objMeiosDeRecebimentoInfo)

            Return objMeiosDeRecebimentoInfo.Num_Mdr

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Validates the same required fields as an insert before handing the info to the base update,
    ''' which uses the command built by GetUpdateCommand.
    ''' </summary>
    Public Sub Alter(objMeiosDeRecebimentoInfo As MeiosDeRecebimentoInfo)
        Try
            ValidaDados(objMeiosDeRecebimentoInfo)

            MyBase.Alter(objMeiosDeRecebimentoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object that carries only the key, because deletion needs nothing else. It
    ''' then delegates to the info overload, which also cleans up the loaded view.
    ''' </summary>
    Public Sub Delete(Num_Mdr As Integer)
        Try
            ValidaDELETE(Num_Mdr)

            Dim objInfo As MeiosDeRecebimentoInfo = New MeiosDeRecebimentoInfo()
            objInfo.Num_Mdr = Num_Mdr
            Me.Delete(objInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class first. Then, if rows are loaded, it removes the matching row
    ''' from the in-memory view so that the loaded data matches the table.
    ''' </summary>
    Public Sub Delete(objMeiosDeRecebimentoInfo As MeiosDeRecebimentoInfo)
        Dim objMeiosDeRecebimento As MeiosDeRecebimento = New MeiosDeRecebimento()
        Try
            ValidaDELETE(objMeiosDeRecebimentoInfo.Num_Mdr)

            MyBase.Delete(objMeiosDeRecebimentoInfo)

            If (RowCount <> 0) Then
                ' Position and filter are saved before the key search because the search moves the
                ' cursor. RestaurarPosicaoFiltro then returns the caller to where they were, even
                ' when no matching row is found.
                MyBase.ArmazenarPosicaoEFiltro()

                Dim objMeiosDeRecebimentoInfoSearch As MeiosDeRecebimentoInfo = New MeiosDeRecebimentoInfo()
                objMeiosDeRecebimentoInfoSearch.Num_Mdr = objMeiosDeRecebimentoInfo.Num_Mdr
                MyBase.FindByPrimaryKey(objMeiosDeRecebimentoInfoSearch)

                If (DefaultView.EOF = False) Then
                    DefaultView.Delete()
                    ' Accepting changes after the view delete commits the removal locally, so the
                    ' row is no longer held as a pending change in the view.
                    AcceptChanges()
                End If

                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As MeiosDeRecebimentoInfo
        Dim objInfo As MeiosDeRecebimentoInfo = New MeiosDeRecebimentoInfo()

        ' Fields are copied only when there is a current row, that is, when the view is at
        ' neither BOF nor EOF. Otherwise an info object with default values is returned.
        If (Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False) Then
            objInfo.Num_Mdr = Me.Num_Mdr
            objInfo.Descricao_Mdr = Me.Descricao_Mdr
            objInfo.AtInat_Mdr = Me.AtInat_Mdr
        End If
        Return objInfo
    End Function


	''' <summary>
	''' QuerySource is used as the table name in every statement this class builds, including
	''' LoadAll, LoadByPrimaryKey and the insert, update and delete commands.
	''' </summary>
	Public Sub New() 
		Me.QuerySource = "MeiosDeRecebimento"
	End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

	''' <summary>
	''' Loads every row of the table into the entity and returns the Boolean result of the base
	''' LoadFromSql.
	''' </summary>
	Public Function LoadAll() As Boolean
    	
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)

	End Function

    ''' <summary>
    ''' Declares the key parameter ahead of the statement text, then appends the base class's
    ''' primary-key condition at the very end of the SELECT before loading. It returns the Boolean
    ''' result of the base LoadFromSql.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(Num_Mdr As Integer) As Boolean
		Dim listParameters As ListDictionary = New ListDictionary()
		Dim wherePK As String = ""	
		listParameters.Add(_MeiosDeRecebimento.Parameters.Num_Mdr, Num_Mdr)
    
		Dim sSQLCommand As String = UAUADODBUtil.CriaDeclaracaoParametros(listParameters)
		sSQLCommand += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePK
		wherePK = MyBase.GetWherePrimaryKey()
    
		Return MyBase.LoadFromSql(sSQLCommand + wherePK, listParameters)

	End Function
    
    ''' <summary>
	''' Maps the column Num_Mdr.
	''' </summary>
	Public Overridable Property Num_Mdr As Integer

        Get
            Return MyBase.GetInteger(ColumnNames.Num_Mdr)
        End Get

        Set(ByVal value As Integer)
            MyBase.SetInteger(ColumnNames.Num_Mdr, value)
        End Set

    End Property
    
    ''' <summary>
	''' Maps the column Descricao_Mdr.
	''' </summary>
	Public Overridable Property Descricao_Mdr() As String

        Get
            Return MyBase.GetString(ColumnNames.Descricao_Mdr)
        End Get

        Set(ByVal value As String)
            MyBase.SetString(ColumnNames.Descricao_Mdr, value)
        End Set

    End Property
    
    ''' <summary>
	''' Maps the column AtInat_Mdr.
	''' </summary>
	Public Overridable Property AtInat_Mdr As Byte

        Get
            Return MyBase.GetByte(ColumnNames.AtInat_Mdr)
        End Get

        Set(ByVal value As Byte)
            MyBase.SetByte(ColumnNames.AtInat_Mdr, value)
        End Set

    End Property
    
	''' <summary>
	''' Gives a string view of the column. A null column reads as an empty string, and assigning an
	''' empty string sets the column to null. Other text is converted by the base class and stored
	''' through Num_Mdr, so "12" stores 12.
	''' </summary>
	Public Overridable Property s_Num_Mdr As String
		Get
			If Me.IsColumnNull(ColumnNames.Num_Mdr) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(ColumnNames.Num_Mdr)
			End If
		End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Num_Mdr)
            Else
                Me.Num_Mdr = MyBase.SetIntegerAsString(value)
            End If
        End Set

    End Property
    
	''' <summary>
	''' Uses the same null-to-empty mapping as s_Num_Mdr, applied to the Descricao_Mdr column: an
	''' empty string reads and writes as a null column.
	''' </summary>
	Public Overridable Property s_Descricao_Mdr As String
		Get
			If Me.IsColumnNull(ColumnNames.Descricao_Mdr) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(ColumnNames.Descricao_Mdr)
			End If
		End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Descricao_Mdr)
            Else
                Me.Descricao_Mdr = MyBase.SetStringAsString(value)
            End If
        End Set

    End Property
    
	''' <summary>
	''' Uses the same mapping for AtInat_Mdr. Non-empty text is converted to a Byte by the base
	''' class before it is stored.
	''' </summary>
	Public Overridable Property s_AtInat_Mdr As String
		Get
			If Me.IsColumnNull(ColumnNames.AtInat_Mdr) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(ColumnNames.AtInat_Mdr)
			End If
		End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.AtInat_Mdr)
            Else
                Me.AtInat_Mdr = MyBase.SetByteAsString(value)
            End If
        End Set

    End Property
    
	''' <summary>
	''' Created once per entity, so every condition added through Where accumulates on the same
	''' clause and the same Query until it is reset.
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
	''' Created once per entity, in the same way as Where, so aggregates accumulate until
	''' AggregateClauseReset runs.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause

		Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
    
       		Return _aggregateClause
       	End Get

	End Property
	
	#Region "BuildInsert,BuildUpdate and BuildDelete"
    
    ''' <summary>
    ''' Builds the column and placeholder lists from every parameter except Num_Mdr, in the order
    ''' CreateParameters appends them. This gives "[Descricao_Mdr],[AtInat_Mdr]" and "?,?". The last
    ''' character of each list, a trailing comma, is cut off.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass()
        Dim strNames As StringBuilder = New StringBuilder()
        Dim strValues As StringBuilder = New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        Dim p As Parameter = Nothing

        For Each p In cmd.Parameters
        	If p.Name <> _MeiosDeRecebimento.Parameters.Num_Mdr.Name Then
                ' Removing "@" turns the parameter name into the column name, so "@AtInat_Mdr"
                ' becomes "[AtInat_Mdr]".
                strNames.Append("[" & p.Name.Replace("@", "") & "],") 
                strValues.Append("?,")
            End If
        Next

		p = New ParameterClass
        p = cmd.Parameters.Item(_MeiosDeRecebimento.Parameters.Num_Mdr.Name)
        ' The key parameter becomes an output and binds to the final ? in "SELECT ? =
        ' SCOPE_IDENTITY()". The new identity therefore comes back through it.
        p.Direction = ParameterDirectionEnum.adParamOutput
        
        ' The ? placeholders are positional, so the statement reads its values in the order the
        ' parameters were appended: Descricao_Mdr, AtInat_Mdr, then Num_Mdr for the identity.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, strNames.ToString(0, strNames.Length - 1), strValues.ToString(0, strValues.Length - 1), "?")
                
        Return cmd
    End Function

    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        ' The base class builds the UPDATE text from the same three parameters that
        ' CreateParameters appends.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
            
    End Function

    ''' <summary>
    ''' Only the key parameter is appended. The statement starts with the parameter declarations
    ''' from UAUADODBUtil and ends with the base class's primary-key condition.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim sbWhere As StringBuilder = New StringBuilder()

        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(_MeiosDeRecebimento.Parameters.Num_Mdr)
        
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        
        With cmd
		.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
        End With

        Return cmd
    End Function

    ''' <summary>
    ''' Num_Mdr must stay last. The insert statement's positional placeholders bind in this order,
    ''' and its final ? is the identity output.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
		
		cmd.Parameters.Append(_MeiosDeRecebimento.Parameters.Descricao_Mdr)
		cmd.Parameters.Append(_MeiosDeRecebimento.Parameters.AtInat_Mdr)
		cmd.Parameters.Append(_MeiosDeRecebimento.Parameters.Num_Mdr)

    End Sub
	
	#End Region	
	
	#Region "Where Clause"
    
    ''' <summary>
    ''' Wraps one JoinParameter from the Joins list and exposes per-column join conditions.
    ''' Conditions are stored on the wrapped JoinParameter, so they survive even though a new
    ''' wrapper is created on each lookup.
    ''' </summary>
    <ComVisible(False)>
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
			
		#Region "TearOff's"
		<ComVisible(False)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)

			Me._clause = clause
			
			End Sub
		
		
				Public ReadOnly Property Num_Mdr() As JoinCondition
					Get
						Dim joinCond As JoinCondition
                        ' Looks for the literal key "Num_Mdr" before creating a condition, so
                        ' repeated reads reuse the existing condition. A new condition is tied to
                        ' the MeiosDeRecebimento table with an equality operand.
                        If _clause.JoinConditions.ContainsKey("Num_Mdr") Then 
                            joinCond = _clause.JoinConditions("Num_Mdr")
                        Else
                            joinCond = New JoinCondition(ColumnNames.Num_Mdr, Parameters.Num_Mdr, "", WhereParameter.Operand.Equal, False, Nothing, "MeiosDeRecebimento")
                            _clause.AddJoinCondition(joinCond)
                        End If

						Return joinCond
					End Get
				End Property

				Public ReadOnly Property Descricao_Mdr() As JoinCondition
					Get
						Dim joinCond As JoinCondition
                        If _clause.JoinConditions.ContainsKey("Descricao_Mdr") Then 
                            joinCond = _clause.JoinConditions("Descricao_Mdr")
                        Else
                            joinCond = New JoinCondition(ColumnNames.Descricao_Mdr, Parameters.Descricao_Mdr, "", WhereParameter.Operand.Equal, False, Nothing, "MeiosDeRecebimento")
                            _clause.AddJoinCondition(joinCond)
                        End If

						Return joinCond
					End Get
				End Property

				Public ReadOnly Property AtInat_Mdr() As JoinCondition
					Get
						Dim joinCond As JoinCondition
                        If _clause.JoinConditions.ContainsKey("AtInat_Mdr") Then 
                            joinCond = _clause.JoinConditions("AtInat_Mdr")
                        Else
                            joinCond = New JoinCondition(ColumnNames.AtInat_Mdr, Parameters.AtInat_Mdr, "", WhereParameter.Operand.Equal, False, Nothing, "MeiosDeRecebimento")
                            _clause.AddJoinCondition(joinCond)
                        End If

						Return joinCond
					End Get
				End Property


			Private _clause as JoinParameter
		End Class
		#End Region	

        ''' <summary>
        ''' Adds a column from the joined table to the result set of the wrapped join.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the wrapped join's conditions and the cached fields together, so later property
        ''' reads build fresh conditions instead of returning removed ones.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_Mdr_J = Nothing
            _Descricao_Mdr_J = Nothing
            _AtInat_Mdr_J = Nothing
        End Sub
			


		Public Function AddJoinCondition(FromJoinClause As _MeiosDeRecebimento.JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim condition As JoinCondition
            Dim FromColumn As String

            If (FromJoinClause Is Nothing) Then
                FromColumn = ColumnParameter.Name.Replace("@", "")
            Else
                FromColumn = "[" + FromJoinClause._joinparameter.JoinedAlias + "]" + ".[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' An existing condition with the same key is returned unchanged, so the Operand
            ' argument takes effect only when the condition is created.
            If (_joinparameter.JoinConditions.ContainsKey(FromColumn)) Then
                condition = _joinparameter.JoinConditions(FromColumn)
            Else
                condition = New JoinCondition(FromColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(condition)
            End If

            Return condition
		End Function
		
		''' <summary>
		''' Caches the condition on this wrapper. Because JoinsProxy returns a new wrapper on each
		''' lookup, this cache lasts only as long as the caller keeps the wrapper.
		''' </summary>
		Public ReadOnly Property Num_Mdr() As JoinCondition 
			Get
				If _Num_Mdr_J Is Nothing Then
					_Num_Mdr_J = TearOff.Num_Mdr
				End If
				Return _Num_Mdr_J
			End Get
		End Property
		
		Public ReadOnly Property Descricao_Mdr() As JoinCondition 
			Get
				If _Descricao_Mdr_J Is Nothing Then
					_Descricao_Mdr_J = TearOff.Descricao_Mdr
				End If
				Return _Descricao_Mdr_J
			End Get
		End Property
		
		Public ReadOnly Property AtInat_Mdr() As JoinCondition 
			Get
				If _AtInat_Mdr_J Is Nothing Then
					_AtInat_Mdr_J = TearOff.AtInat_Mdr
				End If
				Return _AtInat_Mdr_J
			End Get
		End Property
		
		Private _Num_Mdr_J As JoinCondition = Nothing
		Private _Descricao_Mdr_J As JoinCondition = Nothing
		Private _AtInat_Mdr_J As JoinCondition = Nothing
		Private _joinparameter As JoinParameter = Nothing
		Private _tearOff As TearOffJoinParameter
		''' <summary>
		''' The tear-off works directly on the wrapped JoinParameter, so its conditions are shared
		''' by every wrapper of the same join.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property 

	End Class	
	
	<ComVisible(False)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter
		
		''' <summary>
		''' Returns a new JoinClause for a known alias and Nothing for an unknown one, so callers
		''' must check the result before using it.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
		
		Get
			If Me.Contains(JoinedAlias) Then
				Return New JoinClause(MyBase.Item(JoinedAlias))
			Else
				Return Nothing
			End If
		End Get
	
		End Property
		
	End Class
	
	
	
	
#End Region	

	Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing

	''' <summary>
	''' Works as a Sub that moves the cursor and returns nothing. The column properties then read
	''' the row it lands on.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		' This positions the cursor at the zero-based row Index. With 3 rows, Index 2 makes 2
		' moves and lands on the third row. Index 5 makes 2 moves and leaves the cursor on the
		' last row. Zero or a negative index rewinds to the first row.
		If Index >= Me.RowCount Then
			Me.Rewind()
			Dim i As Integer
			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
			Return
		End If

		If Index <= 0 Then
			Me.Rewind()
			Return
		End If

		Me.Rewind()
		Dim i2 As Integer
		For i2 = 0 To Index - 1
			Me.MoveNext()
		Next

	End Sub
	
	''' <summary>
	''' Num_Mdr is the only key column. It is also the column left out of the insert column list.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()

		return New String(){ColumnNames.Num_Mdr}

	End Function
	
	#Region "ColumnNames"
    
    ''' <summary>
    ''' Hold the names of the columns for using in SQL querys.
    ''' </summary>
    <ComVisible(False)>
	Public Class ColumnNames
        Public Const Num_Mdr As String = "Num_Mdr"
        Public Const Descricao_Mdr As String = "Descricao_Mdr"
        Public Const AtInat_Mdr As String = "AtInat_Mdr"
	End Class
	
    ''' <summary>
    ''' Names the same column that GetInsertCommand excludes from the insert and fills from
    ''' SCOPE_IDENTITY.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
    	Return "Num_Mdr"
    End Function
    #End Region	

	#Region "Parameters"
	
    ''' <summary>
    ''' Hold the parameters names.
    ''' </summary> 
    <ComVisible(False)>
	Public Class Parameters
		
		''' <summary>
		''' Each read creates a new ADO parameter, so every command appending one gets its own
		''' object and values do not carry over between commands. Descricao_Mdr is declared as
		''' varchar with size 50.
		''' </summary>
		Public Shared ReadOnly Property Num_Mdr As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_Mdr", SqlDbType.Int, 0)
            End Get
        End Property

		Public Shared ReadOnly Property Descricao_Mdr As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Descricao_Mdr", SqlDbType.VarChar, 50)
            End Get
        End Property

		Public Shared ReadOnly Property AtInat_Mdr As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AtInat_Mdr", SqlDbType.TinyInt, 0)
            End Get
        End Property

	End Class
	#End Region	
	
	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' The proxy is created and registered with the Query once. Joins added to it later are
	''' therefore already visible to the query.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy 

        Get 

            If (Me._joins Is Nothing) Then 
            
                Me._joins = New JoinsProxy()
                Me.Query.SetJoins(Me._joins)
            
            End If
            
            Return Me._joins 

        End Get

	End Property
		
	''' <summary>
	''' Holds one Field slot per column. Every slot is Nothing until it is assigned.
	''' </summary>
	Private fields As New MyFields()

    Private Class MyFields

        Public Sub New()
        END Sub

        Private _Num_Mdr As Field
        Public Property Num_Mdr As Field
            Get
                Return _Num_Mdr
            END Get
            Set(value As Field)
                _Num_Mdr = value
            END Set
        END Property
        Private _Descricao_Mdr As Field
        Public Property Descricao_Mdr As Field
            Get
                Return _Descricao_Mdr
            END Get
            Set(value As Field)
                _Descricao_Mdr = value
            END Set
        END Property
        Private _AtInat_Mdr As Field
        Public Property AtInat_Mdr As Field
            Get
                Return _AtInat_Mdr
            END Get
            Set(value As Field)
                _AtInat_Mdr = value
            END Set
        END Property

	End Class

End Class
