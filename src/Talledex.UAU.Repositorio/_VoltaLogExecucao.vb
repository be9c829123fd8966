' Wraps the VoltaLogExecucao table in a recordset-backed entity whose typed properties read and
' write the current row's columns, with string twins that map an empty string to NULL. The Where,
' Aggregate and Joins builders are created on first use and push parameters into the base class's
' shared Query object. Insert, update and delete commands are built from the same Parameters
' factory, in one fixed column order, with a composite key of four columns. The methods that take
' a VoltaLogExecucaoInfo validate it first, then delegate to the base class, and Delete also
' removes the matching row from the loaded recordset.
Imports Talledex.UAU.DAL
Imports System.Collections.Specialized
Imports System.Text
Imports UAUADODB

Public MustInherit Class _VoltaLogExecucao
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column. Each accessor passes the slot to GetField together with the
	''' column name.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Public Sub New()
		' QuerySource names the table in every statement this class builds: the INSERT and DELETE
		' text, both SELECTs, and the where parameters registered on the Query.
		Me.QuerySource = "VoltaLogExecucao"
	End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Builds WHERE conditions on the parent entity's Query. Each column property here registers
    ''' its condition once and caches it, while TearOff registers a fresh condition on every read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(false)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' Created on first read and then reused, so every TearOff read on this clause goes through
        ''' the same helper bound to this clause's entity.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Every property read builds a new equality WhereParameter and adds it to the query.
        ''' Reading the same column twice therefore adds two separate conditions, which lets a
        ''' caller filter one column more than once.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisibleAttribute(false)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        
	
            Public ReadOnly Property Empresa_vle() As WhereParameter
                Get
                    ' Each call to the Parameters factory produces its parameter anew, so this
                    ' condition has its own parameter instead of sharing one with other conditions
                    ' on the column.
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Empresa_vle, Parameters.Empresa_vle, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Obra_vle() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Obra_vle, Parameters.Obra_vle, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Mes_vle() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Mes_vle, Parameters.Mes_vle, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Num_vle() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Num_vle, Parameters.Num_vle, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Tipo_vle() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Tipo_vle, Parameters.Tipo_vle, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Log_vle() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Log_vle, Parameters.Log_vle, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property DataExecucao_vle() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DataExecucao_vle, Parameters.DataExecucao_vle, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property LogErro_vle() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.LogErro_vle, Parameters.LogErro_vle, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property


            Private _clause as WhereClause
        End Class
		
        ''' <summary>
        ''' On the first read this registers the condition through TearOff. Later reads return the
        ''' cached instance without adding to the query again, until WhereClauseReset clears the
        ''' cache.
        ''' </summary>
        Public ReadOnly Property Empresa_vle() As WhereParameter 
            Get
                If _Empresa_vle_W Is Nothing Then
                    _Empresa_vle_W = TearOff.Empresa_vle
                End If
                Return _Empresa_vle_W
            End Get
        End Property

        Public ReadOnly Property Obra_vle() As WhereParameter 
            Get
                If _Obra_vle_W Is Nothing Then
                    _Obra_vle_W = TearOff.Obra_vle
                End If
                Return _Obra_vle_W
            End Get
        End Property

        Public ReadOnly Property Mes_vle() As WhereParameter 
            Get
                If _Mes_vle_W Is Nothing Then
                    _Mes_vle_W = TearOff.Mes_vle
                End If
                Return _Mes_vle_W
            End Get
        End Property

        Public ReadOnly Property Num_vle() As WhereParameter 
            Get
                If _Num_vle_W Is Nothing Then
                    _Num_vle_W = TearOff.Num_vle
                End If
                Return _Num_vle_W
            End Get
        End Property

        Public ReadOnly Property Tipo_vle() As WhereParameter 
            Get
                If _Tipo_vle_W Is Nothing Then
                    _Tipo_vle_W = TearOff.Tipo_vle
                End If
                Return _Tipo_vle_W
            End Get
        End Property

        Public ReadOnly Property Log_vle() As WhereParameter 
            Get
                If _Log_vle_W Is Nothing Then
                    _Log_vle_W = TearOff.Log_vle
                End If
                Return _Log_vle_W
            End Get
        End Property

        Public ReadOnly Property DataExecucao_vle() As WhereParameter 
            Get
                If _DataExecucao_vle_W Is Nothing Then
                    _DataExecucao_vle_W = TearOff.DataExecucao_vle
                End If
                Return _DataExecucao_vle_W
            End Get
        End Property

        Public ReadOnly Property LogErro_vle() As WhereParameter 
            Get
                If _LogErro_vle_W Is Nothing Then
                    _LogErro_vle_W = TearOff.LogErro_vle
                End If
                Return _LogErro_vle_W
            End Get
        End Property

	
        ''' <summary>
        ''' These caches let the column properties above add each condition at most once per reset
        ''' cycle. Nothing marks a field that is unset.
        ''' </summary>
        Private _Empresa_vle_W As WhereParameter = Nothing
        Private _Obra_vle_W As WhereParameter = Nothing
        Private _Mes_vle_W As WhereParameter = Nothing
        Private _Num_vle_W As WhereParameter = Nothing
        Private _Tipo_vle_W As WhereParameter = Nothing
        Private _Log_vle_W As WhereParameter = Nothing
        Private _DataExecucao_vle_W As WhereParameter = Nothing
        Private _LogErro_vle_W As WhereParameter = Nothing

	''' <summary>
	''' Both halves are needed. Clearing only the caches would leave the old conditions in the
	''' Query, and flushing only the Query would leave the cached properties returning parameters
	''' that are no longer registered.
	''' </summary>
	Public Sub WhereClauseReset()
	
		_Empresa_vle_W = Nothing
		_Obra_vle_W = Nothing
		_Mes_vle_W = Nothing
		_Num_vle_W = Nothing
		_Tipo_vle_W = Nothing
		_Log_vle_W = Nothing
		_DataExecucao_vle_W = Nothing
		_LogErro_vle_W = Nothing
            Me._entity.Query.FlushWhereParameters()

    End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

    End Class	

    ''' <summary>
    ''' Created lazily and kept for the entity's lifetime, so conditions set through Where persist
    ''' across loads until WhereClauseReset is called.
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
	''' Mirrors WhereClause for aggregate columns. TearOff adds a new AggregateParameter on each
	''' read, and the column properties add one and cache it until AggregateClauseReset.
	''' </summary>
	<System.Runtime.InteropServices.ComVisibleAttribute(false)>
	Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

		''' <summary>
		''' Built on first use and then reused, in the same way as the Where clause's TearOff.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
        End Property

		<System.Runtime.InteropServices.ComVisibleAttribute(false)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
			''' <summary>
			''' Reading a column here appends another aggregate parameter to the query each time.
			''' Unlike the where builder, it passes no table name when adding.
			''' </summary>
			Public ReadOnly Property Empresa_vle() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_vle, Parameters.Empresa_vle)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property Obra_vle() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Obra_vle, Parameters.Obra_vle)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property Mes_vle() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Mes_vle, Parameters.Mes_vle)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property Num_vle() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Num_vle, Parameters.Num_vle)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property Tipo_vle() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_vle, Parameters.Tipo_vle)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property Log_vle() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Log_vle, Parameters.Log_vle)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property DataExecucao_vle() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.DataExecucao_vle, Parameters.DataExecucao_vle)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property LogErro_vle() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.LogErro_vle, Parameters.LogErro_vle)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		
		''' <summary>
		''' The first read adds the aggregate parameter to the query, and later reads return the
		''' cached one.
		''' </summary>
		Public ReadOnly Property Empresa_vle() As AggregateParameter 
			Get
				If _Empresa_vle_W Is Nothing Then
					_Empresa_vle_W = TearOff.Empresa_vle
				End If
				Return _Empresa_vle_W
			End Get
		End Property

		Public ReadOnly Property Obra_vle() As AggregateParameter 
			Get
				If _Obra_vle_W Is Nothing Then
					_Obra_vle_W = TearOff.Obra_vle
				End If
				Return _Obra_vle_W
			End Get
		End Property

		Public ReadOnly Property Mes_vle() As AggregateParameter 
			Get
				If _Mes_vle_W Is Nothing Then
					_Mes_vle_W = TearOff.Mes_vle
				End If
				Return _Mes_vle_W
			End Get
		End Property

		Public ReadOnly Property Num_vle() As AggregateParameter 
			Get
				If _Num_vle_W Is Nothing Then
					_Num_vle_W = TearOff.Num_vle
				End If
				Return _Num_vle_W
			End Get
		End Property

		Public ReadOnly Property Tipo_vle() As AggregateParameter 
			Get
				If _Tipo_vle_W Is Nothing Then
					_Tipo_vle_W = TearOff.Tipo_vle
				End If
				Return _Tipo_vle_W
			End Get
		End Property

		Public ReadOnly Property Log_vle() As AggregateParameter 
			Get
				If _Log_vle_W Is Nothing Then
					_Log_vle_W = TearOff.Log_vle
				End If
				Return _Log_vle_W
			End Get
		End Property

		Public ReadOnly Property DataExecucao_vle() As AggregateParameter 
			Get
				If _DataExecucao_vle_W Is Nothing Then
					_DataExecucao_vle_W = TearOff.DataExecucao_vle
				End If
				Return _DataExecucao_vle_W
			End Get
		End Property

		Public ReadOnly Property LogErro_vle() As AggregateParameter 
			Get
				If _LogErro_vle_W Is Nothing Then
					_LogErro_vle_W = TearOff.LogErro_vle
				End If
				Return _LogErro_vle_W
			End Get
		End Property

	
		Private _Empresa_vle_W As AggregateParameter = Nothing
		Private _Obra_vle_W As AggregateParameter = Nothing
		Private _Mes_vle_W As AggregateParameter = Nothing
		Private _Num_vle_W As AggregateParameter = Nothing
		Private _Tipo_vle_W As AggregateParameter = Nothing
		Private _Log_vle_W As AggregateParameter = Nothing
		Private _DataExecucao_vle_W As AggregateParameter = Nothing
		Private _LogErro_vle_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached aggregate parameters and flushes those held by the Query, so the next
		''' column read registers again.
		''' </summary>
		Public Sub AggregateClauseReset()
		
		_Empresa_vle_W = Nothing
		_Obra_vle_W = Nothing
		_Mes_vle_W = Nothing
		_Num_vle_W = Nothing
		_Tipo_vle_W = Nothing
		_Log_vle_W = Nothing
		_DataExecucao_vle_W = Nothing
		_LogErro_vle_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
    
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class	

	''' <summary>
	''' Lazily created and then reused, in the same way as Where.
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
	''' Builds a positional INSERT. It takes the column list from the names of the parameters
	''' CreateParameters appends, drops the "@", and writes one "?" per parameter in the same order,
	''' so values bind by position.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As [Command]
	
		Dim cmd as Command = New Command()
		Dim strColumns as StringBuilder = New StringBuilder()
		Dim strValues as StringBuilder = New StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		
		Dim p as Parameter
		' For the eight parameters the loop produces "[Empresa_vle],...,[LogErro_vle]," and
		' "?,?,?,?,?,?,?,?,". Both builders end with a trailing comma.
		For Each p In cmd.Parameters
			strColumns.Append("[")
				strColumns.Append(p.Name.Replace("@",""))
			strColumns.Append("],")
			strValues.Append("?,")
		Next
	
		' ToString(0, Length - 1) cuts off the trailing comma. This depends on CreateParameters
		' having added at least one parameter, because an empty builder would give a length of -1.
		cmd.CommandText = System.String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strColumns.ToString(0, strColumns.Length - 1), strValues.ToString(0, strValues.Length - 1))
		Return cmd
				
	End Function
	
	''' <summary>
	''' Appends all eight parameters in CreateParameters order, and the base class's GetSQLUpdate
	''' builds the statement text from that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As [Command]
	
		Dim cmd as Command = new Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		Return cmd  
		
	End Function

	''' <summary>
	''' Only the four key columns are bound. Their order (Empresa, Obra, Mes, Num) matches the first
	''' four parameters of CreateParameters.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As [Command]
	
		Dim sqlWhere as New StringBuilder
		Dim cmd as Command = new Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Empresa_vle)
		cmd.Parameters.Append(Parameters.Obra_vle)
		cmd.Parameters.Append(Parameters.Mes_vle)
		cmd.Parameters.Append(Parameters.Num_vle)
		' CriaDeclaracaoParametros is given the command after the key parameters are appended. Its
		' text opens the command, and the DELETE statement is appended after it.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' The key condition comes from GetWherePrimaryKey in the base class, which has
		' GetPrimaryKeyFields available for the key column names.
		cmd.CommandText &="DELETE FROM [" & MyBase.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

		Return cmd
		
	End Function

    ''' <summary>
    ''' This order defines the column order of the INSERT and of the parameter collection the update
    ''' is built from. Reordering it changes which value lands in which column.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As [Command])

        cmd.Parameters.Append(Parameters.Empresa_vle)
        cmd.Parameters.Append(Parameters.Obra_vle)
        cmd.Parameters.Append(Parameters.Mes_vle)
        cmd.Parameters.Append(Parameters.Num_vle)
        cmd.Parameters.Append(Parameters.Tipo_vle)
        cmd.Parameters.Append(Parameters.Log_vle)
        cmd.Parameters.Append(Parameters.DataExecucao_vle)
        cmd.Parameters.Append(Parameters.LogErro_vle)
    End Sub

    ''' <summary>
    ''' New String(3) gives an upper bound of 3 and so four elements, the four columns that make up
    ''' the composite key.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String(3) {"Empresa_vle", "Mes_vle", "Num_vle", "Obra_vle"}
    End Function

    ''' <summary>
    ''' Positions the cursor by rewinding and then calling MoveNext a counted number of times. Index
    ''' 2 makes two moves and Index &lt;= 0 makes none. Index &gt;= RowCount makes RowCount - 1
    ''' moves: with RowCount 3 that is two moves, the same two made for Index 2, the last row index.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        If (Index >= Me.RowCount) Then
            Me.Rewind()
            ' When RowCount is 0, Index 0 still takes this branch (0 >= 0). Here i is -2, so the
            ' loop makes no moves and only Rewind runs.
            Dim i As Integer = (Me.RowCount - 2)
            Dim i2 As Integer = 0
            Do While (i2 <= i)
                Me.MoveNext()
                i2 = (i2 + 1)
            Loop
        ElseIf (Index <= 0) Then
            Me.Rewind()
        Else
            Me.Rewind()
            Dim i As Integer = (Index - 1)
            Dim i2 As Integer = 0
            Do While (i2 <= i)
                Me.MoveNext()
                i2 = (i2 + 1)
            Loop
        End If
    End Sub

    ''' <summary>
    ''' A factory of ADO parameters, one per column. Each carries the "@"-prefixed name, the SQL
    ''' type and a size. Each read calls CriaADODBAParameter again rather than returning a stored
    ''' parameter.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(false)>
    Public class Parameters 
            Public Shared ReadOnly Property Empresa_vle As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@"+ColumnNames.Empresa_vle, System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_vle As UAUADODB.Parameter
            Get
                ' Size 5 is the VarChar length for Obra_vle. Fixed-size types elsewhere in this
                ' class pass 0.
                Return UAUADODBUtil.CriaADODBAParameter("@"+ColumnNames.Obra_vle, System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property Mes_vle As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@"+ColumnNames.Mes_vle, System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Num_vle As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@"+ColumnNames.Num_vle, System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_vle As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@"+ColumnNames.Tipo_vle, System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Log_vle As UAUADODB.Parameter
            Get
                ' The Text column is declared with Integer.MaxValue as its size.
                Return UAUADODBUtil.CriaADODBAParameter("@"+ColumnNames.Log_vle, System.Data.SqlDbType.Text, Integer.MaxValue)
            End Get
        End Property

        Public Shared ReadOnly Property DataExecucao_vle As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@"+ColumnNames.DataExecucao_vle, System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property LogErro_vle As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@"+ColumnNames.LogErro_vle, System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property


    End Class
    ''' <summary>
    ''' A COM-visible instance mirror of the ColumnNames constants. ColumnNames itself is marked not
    ''' COM-visible and exposes only constants, so COM callers get the same names through
    ''' ColumnNamesCOM.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> 
    Public Class VoltaLogExecucaoColumnNames

        Public ReadOnly Property Empresa_vle As String
            Get
                Return  "Empresa_vle"
            End Get
        End Property

        Public ReadOnly Property Obra_vle As String
            Get
                Return  "Obra_vle"
            End Get
        End Property

        Public ReadOnly Property Mes_vle As String
            Get
                Return  "Mes_vle"
            End Get
        End Property

        Public ReadOnly Property Num_vle As String
            Get
                Return  "Num_vle"
            End Get
        End Property

        Public ReadOnly Property Tipo_vle As String
            Get
                Return  "Tipo_vle"
            End Get
        End Property

        Public ReadOnly Property Log_vle As String
            Get
                Return  "Log_vle"
            End Get
        End Property

        Public ReadOnly Property DataExecucao_vle As String
            Get
                Return  "DataExecucao_vle"
            End Get
        End Property

        Public ReadOnly Property LogErro_vle As String
            Get
                Return  "LogErro_vle"
            End Get
        End Property


    End Class

    ''' <summary>
    ''' Compile-time constants that hold the column names. Every accessor, parameter and key lookup
    ''' in this class uses them.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public class ColumnNames
        Public conST Empresa_vle as String = "Empresa_vle"
        Public conST Obra_vle as String = "Obra_vle"
        Public conST Mes_vle as String = "Mes_vle"
        Public conST Num_vle as String = "Num_vle"
        Public conST Tipo_vle as String = "Tipo_vle"
        Public conST Log_vle as String = "Log_vle"
        Public conST DataExecucao_vle as String = "DataExecucao_vle"
        Public conST LogErro_vle as String = "LogErro_vle"

    End Class

	Private Class MyFields 
		Public Property Empresa_vle As Field
		Public Property Obra_vle As Field
		Public Property Mes_vle As Field
		Public Property Num_vle As Field
		Public Property Tipo_vle As Field
		Public Property Log_vle As Field
		Public Property DataExecucao_vle As Field
		Public Property LogErro_vle As Field

	End Class

	''' <summary>
	''' Every typed accessor hands its Field slot and column name to the base GetField, then reads
	''' or writes the value with the matching typed Get or Set helper.
	''' </summary>
	Public Overridable Property Empresa_vle As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_vle, ColumnNames.Empresa_vle))
		End Get
		Set(Byval value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_vle, ColumnNames.Empresa_vle), value)
		End Set
	End Property

	Public Overridable Property Obra_vle As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_vle, ColumnNames.Obra_vle))
		End Get
		Set(Byval value As String)
			MyBase.SetString(MyBase.GetField(fields.Obra_vle, ColumnNames.Obra_vle), value)
		End Set
	End Property

	Public Overridable Property Mes_vle As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.Mes_vle, ColumnNames.Mes_vle))
		End Get
		Set(Byval value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.Mes_vle, ColumnNames.Mes_vle), value)
		End Set
	End Property

	Public Overridable Property Num_vle As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_vle, ColumnNames.Num_vle))
		End Get
		Set(Byval value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Num_vle, ColumnNames.Num_vle), value)
		End Set
	End Property

	Public Overridable Property Tipo_vle As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Tipo_vle, ColumnNames.Tipo_vle))
		End Get
		Set(Byval value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Tipo_vle, ColumnNames.Tipo_vle), value)
		End Set
	End Property

	Public Overridable Property Log_vle As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Log_vle, ColumnNames.Log_vle))
		End Get
		Set(Byval value As String)
			MyBase.SetString(MyBase.GetField(fields.Log_vle, ColumnNames.Log_vle), value)
		End Set
	End Property

	Public Overridable Property DataExecucao_vle As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataExecucao_vle, ColumnNames.DataExecucao_vle))
		End Get
		Set(Byval value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataExecucao_vle, ColumnNames.DataExecucao_vle), value)
		End Set
	End Property

	Public Overridable Property LogErro_vle As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.LogErro_vle, ColumnNames.LogErro_vle))
		End Get
		Set(Byval value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.LogErro_vle, ColumnNames.LogErro_vle), value)
		End Set
	End Property


#Region "String Properties"

	''' <summary>
	''' The getter returns String.Empty for a NULL column. This means an empty result cannot tell
	''' NULL apart from a stored empty value.
	''' </summary>
	Public Overridable Property s_Empresa_vle As String
		Get
			Return If(MyBase.IsColumnNull(ColumnNames.Empresa_vle), String.Empty, MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_vle, ColumnNames.Empresa_vle)))
		End Get
		Set(Byval value As String)
			' In Visual Basic, string "=" treats Nothing as equal to String.Empty, so assigning
			' either one stores NULL. Any other text is converted and goes through the typed
			' setter.
			If (System.String.Empty=value) Then
				MyBase.SetColumnNull(ColumnNames.Empresa_vle)
				Exit Property
			End If 
			' The conversion is done by SetShortAsString in the base class. Text it cannot convert
			' meets whatever that helper does with it.
			Me.Empresa_vle = MyBase.SetShortAsString(value)
		End Set
	End Property

	Public Overridable Property s_Obra_vle As String
		Get
			Return If(MyBase.IsColumnNull(ColumnNames.Obra_vle), String.Empty, MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_vle, ColumnNames.Obra_vle)))
		End Get
		Set(Byval value As String)
			If (System.String.Empty=value) Then
				MyBase.SetColumnNull(ColumnNames.Obra_vle)
				Exit Property
			End If 
			Me.Obra_vle = MyBase.SetStringAsString(value)
		End Set
	End Property

	Public Overridable Property s_Mes_vle As String
		Get
			Return If(MyBase.IsColumnNull(ColumnNames.Mes_vle), String.Empty, MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.Mes_vle, ColumnNames.Mes_vle)))
		End Get
		Set(Byval value As String)
			If (System.String.Empty=value) Then
				MyBase.SetColumnNull(ColumnNames.Mes_vle)
				Exit Property
			End If 
			Me.Mes_vle = MyBase.SetDateTimeAsString(value)
		End Set
	End Property

	Public Overridable Property s_Num_vle As String
		Get
			Return If(MyBase.IsColumnNull(ColumnNames.Num_vle), String.Empty, MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_vle, ColumnNames.Num_vle)))
		End Get
		Set(Byval value As String)
			If (System.String.Empty=value) Then
				MyBase.SetColumnNull(ColumnNames.Num_vle)
				Exit Property
			End If 
			Me.Num_vle = MyBase.SetIntegerAsString(value)
		End Set
	End Property

	Public Overridable Property s_Tipo_vle As String
		Get
			Return If(MyBase.IsColumnNull(ColumnNames.Tipo_vle), String.Empty, MyBase.GetByteAsString(MyBase.GetField(Me.fields.Tipo_vle, ColumnNames.Tipo_vle)))
		End Get
		Set(Byval value As String)
			If (System.String.Empty=value) Then
				MyBase.SetColumnNull(ColumnNames.Tipo_vle)
				Exit Property
			End If 
			Me.Tipo_vle = MyBase.SetByteAsString(value)
		End Set
	End Property

	Public Overridable Property s_Log_vle As String
		Get
			Return If(MyBase.IsColumnNull(ColumnNames.Log_vle), String.Empty, MyBase.GetStringAsString(MyBase.GetField(Me.fields.Log_vle, ColumnNames.Log_vle)))
		End Get
		Set(Byval value As String)
			If (System.String.Empty=value) Then
				MyBase.SetColumnNull(ColumnNames.Log_vle)
				Exit Property
			End If 
			Me.Log_vle = MyBase.SetStringAsString(value)
		End Set
	End Property

	Public Overridable Property s_DataExecucao_vle As String
		Get
			Return If(MyBase.IsColumnNull(ColumnNames.DataExecucao_vle), String.Empty, MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataExecucao_vle, ColumnNames.DataExecucao_vle)))
		End Get
		Set(Byval value As String)
			If (System.String.Empty=value) Then
				MyBase.SetColumnNull(ColumnNames.DataExecucao_vle)
				Exit Property
			End If 
			Me.DataExecucao_vle = MyBase.SetDateTimeAsString(value)
		End Set
	End Property

	Public Overridable Property s_LogErro_vle As String
		Get
			Return If(MyBase.IsColumnNull(ColumnNames.LogErro_vle), String.Empty, MyBase.GetByteAsString(MyBase.GetField(Me.fields.LogErro_vle, ColumnNames.LogErro_vle)))
		End Get
		Set(Byval value As String)
			If (System.String.Empty=value) Then
				MyBase.SetColumnNull(ColumnNames.LogErro_vle)
				Exit Property
			End If 
			Me.LogErro_vle = MyBase.SetByteAsString(value)
		End Set
	End Property

	
#End Region
	
    Public Overrides Sub AddNew() 
        MyBase.AddNew()
		
    End Sub

	' Function to load the recordset with all the records in the db table
    Public Function LoadAll() As Boolean
	
        ' Unlike the other statements built here, the table name is not bracketed in this SELECT.
        Return MyBase.LoadFromSql(String.Concat("SELECT * FROM ", Me.QuerySource))
    End Function	


    ' Function to load the recordset based on the PriKey
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_vle As Short, ByVal Mes_vle As DateTime, ByVal Num_vle As Integer, ByVal Obra_vle As String) As Boolean

        ' Keys are the parameter objects from the Parameters factory and values are the method's
        ' arguments. This pairs each key value with its parameter.
        Dim listaParametros As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()
        Dim clausulaWhere as string = ""

        listaParametros.Add(_VoltaLogExecucao.Parameters.Empresa_vle, Empresa_vle)
        listaParametros.Add(_VoltaLogExecucao.Parameters.Obra_vle, Obra_vle)
        listaParametros.Add(_VoltaLogExecucao.Parameters.Mes_vle, Mes_vle)
        listaParametros.Add(_VoltaLogExecucao.Parameters.Num_vle, Num_vle)

        ' The declaration text comes from the four entries added above, and the SELECT statement
        ' is appended after it.
        Dim stringParameters as string = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)

        ' The variable is still "" at this point, so this line ends the text with "WHERE ". The
        ' key condition is added by the concatenation in the final LoadFromSql call.
        stringParameters &= "SELECT * FROM [" & MyBase.QuerySource & "] WHERE " & clausulaWhere
        clausulaWhere = MyBase.GetWherePrimaryKey()
        
        ' The SQL text and the same dictionary go to LoadFromSql, so the declared parameters get
        ' the argument values.
        Return MyBase.LoadFromSql(stringParameters & clausulaWhere, listaParametros)
        
        
    End Function


	''' <summary>
	''' The Static local belongs to each entity instance. Each instance builds its names object on
	''' the first call and returns that same object afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As VoltaLogExecucaoColumnNames
		Static columnNamesImpl As VoltaLogExecucaoColumnNames

		If columnNamesImpl Is Nothing Then
			columnNamesImpl = New VoltaLogExecucaoColumnNames()
		End If
		Return columnNamesImpl
		
	End Function

#Region "Joins"
    ''' <summary>
    ''' The proxy is registered with the Query only when it is created. Later reads return it
    ''' without calling SetJoins again.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy()
                MyBase.Query.SetJoins(Me._joins)
            End If

            return Me._joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing
#End Region

    ''' <summary>
    ''' The Try/Catch rethrows unchanged, so callers receive the validation exception as it was
    ''' raised.
    ''' </summary>
    Private Sub ValidaDados(ByVal objVoltaLogExecucaoInfo As VoltaLogExecucaoInfo)
        Try
            ValidaDadosNotNull(objVoltaLogExecucaoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Empresa_vle As Short, ByVal Mes_vle As DateTime, ByVal Num_vle As Integer, ByVal Obra_vle As String)

    End Sub

    ''' <summary>
    ''' Collects the names of the fields that are missing into one comma-separated list and throws
    ''' once, so the caller sees every failing field together.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objVoltaLogExecucaoInfo As VoltaLogExecucaoInfo)
        Dim camposInvalidos As String = ""
        Try
            ' Only the nullable reference field is checked for Nothing. Empresa_vle and Num_vle
            ' are value types and are not checked here.
            If objVoltaLogExecucaoInfo.Obra_vle Is Nothing Then
                camposInvalidos &= "Obra_vle,"
            End If
            ' Mes_vle counts as missing when it equals the midnight value that CDate produces from
            ' this text.
            If objVoltaLogExecucaoInfo.Mes_vle = CDate("#12:00:00 AM#") Then
                camposInvalidos &= "Mes_vle,"
            End If
            If camposInvalidos <> "" Then
                ' For example, when both checks fail the list passed is "Obra_vle,Mes_vle,", with
                ' a trailing comma.
                Throw New ExceptionValoresInvalidos("", camposInvalidos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies an Info object into the loaded recordset. When a row with the same key is already
    ''' loaded, that row is overwritten instead of a new one being appended.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objVoltaLogExecucaoInfo As VoltaLogExecucaoInfo)
        Try
            ValidaDados(objVoltaLogExecucaoInfo)
            ' When no rows are loaded a new row is always added. The search runs only when there
            ' is something to search.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objVoltaLogExecucaoInfo)
                ' EOF after FindByPrimaryKey means that no row matched the key, so a new row is
                ' added. Otherwise the found row stays current and is overwritten below.
                If CType(Me.DefaultView, RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' The key columns are always copied. The other columns below copy NULL as NULL, so a
            ' NULL in the Info object does not turn into a default value.
            Me.Empresa_vle = objVoltaLogExecucaoInfo.Empresa_vle
            Me.Obra_vle = objVoltaLogExecucaoInfo.Obra_vle
            Me.Mes_vle = objVoltaLogExecucaoInfo.Mes_vle
            Me.Num_vle = objVoltaLogExecucaoInfo.Num_vle
            If objVoltaLogExecucaoInfo.IsColumnNull(objVoltaLogExecucaoInfo.ColumnNames().Tipo_vle) Then
                MyBase.SetColumnNull(objVoltaLogExecucaoInfo.ColumnNames().Tipo_vle)
            Else
                Me.Tipo_vle = objVoltaLogExecucaoInfo.Tipo_vle
            End If
            If objVoltaLogExecucaoInfo.IsColumnNull(objVoltaLogExecucaoInfo.ColumnNames().Log_vle) Then
                MyBase.SetColumnNull(objVoltaLogExecucaoInfo.ColumnNames().Log_vle)
            Else
                Me.Log_vle = objVoltaLogExecucaoInfo.Log_vle
            End If
            If objVoltaLogExecucaoInfo.IsColumnNull(objVoltaLogExecucaoInfo.ColumnNames().DataExecucao_vle) Then
                MyBase.SetColumnNull(objVoltaLogExecucaoInfo.ColumnNames().DataExecucao_vle)
            Else
                Me.DataExecucao_vle = objVoltaLogExecucaoInfo.DataExecucao_vle
            End If
            If objVoltaLogExecucaoInfo.IsColumnNull(objVoltaLogExecucaoInfo.ColumnNames().LogErro_vle) Then
                MyBase.SetColumnNull(objVoltaLogExecucaoInfo.ColumnNames().LogErro_vle)
            Else
                Me.LogErro_vle = objVoltaLogExecucaoInfo.LogErro_vle
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates first, so invalid data never reaches the base Insert.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objVoltaLogExecucaoInfo As VoltaLogExecucaoInfo)
        Try
            ValidaDados(objVoltaLogExecucaoInfo)
            MyBase.Insert(objVoltaLogExecucaoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates with the same rules as Insert before delegating to the base Alter.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objVoltaLogExecucaoInfo As VoltaLogExecucaoInfo)
        Try
            ValidaDados(objVoltaLogExecucaoInfo)
            MyBase.Alter(objVoltaLogExecucaoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an Info object holding only the four key fields, which is enough for the Info-based
    ''' Delete to locate the row.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Empresa_vle As Short, ByVal Mes_vle As DateTime, ByVal Num_vle As Integer, ByVal Obra_vle As String)
        Try
            ValidaDELETE(Empresa_vle, Mes_vle, Num_vle, Obra_vle)
            Dim objVoltaLogExecucaoInfo As VoltaLogExecucaoInfo = New VoltaLogExecucaoInfo()
            objVoltaLogExecucaoInfo.Empresa_vle = Empresa_vle
            objVoltaLogExecucaoInfo.Obra_vle = Obra_vle
            objVoltaLogExecucaoInfo.Mes_vle = Mes_vle
            objVoltaLogExecucaoInfo.Num_vle = Num_vle
            Me.Delete(objVoltaLogExecucaoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class, then removes the same row from the loaded recordset so the
    ''' in-memory data matches.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objVoltaLogExecucaoInfo As VoltaLogExecucaoInfo)
        Dim objVoltaLogExecucao As VoltaLogExecucao = New VoltaLogExecucao()
        Try
            ValidaDELETE(objVoltaLogExecucaoInfo.Empresa_vle, objVoltaLogExecucaoInfo.Mes_vle, objVoltaLogExecucaoInfo.Num_vle, objVoltaLogExecucaoInfo.Obra_vle)
            ' The in-memory sync below runs only after this call returns without throwing.
            MyBase.Delete(objVoltaLogExecucaoInfo)
            ' With no rows loaded there is nothing to remove locally, so the position save and
            ' restore are skipped as well.
            If MyBase.RowCount <> 0 Then
                ' FindByPrimaryKey is followed by an EOF test, so it moves the current row. Saving
                ' the position and filter first lets RestaurarPosicaoFiltro put both back
                ' afterwards.
                MyBase.ArmazenarPosicaoEFiltro()
                Dim objChave As VoltaLogExecucaoInfo = New VoltaLogExecucaoInfo()
                objChave.Empresa_vle = objVoltaLogExecucaoInfo.Empresa_vle
                objChave.Obra_vle = objVoltaLogExecucaoInfo.Obra_vle
                objChave.Mes_vle = objVoltaLogExecucaoInfo.Mes_vle
                objChave.Num_vle = objVoltaLogExecucaoInfo.Num_vle
                MyBase.FindByPrimaryKey(objChave)
                If Not CType(Me.DefaultView, RecordsetClass).EOF Then
                    ' adAffectCurrent limits both the Delete and the AcceptChanges to the row the
                    ' find positioned on.
                    CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As VoltaLogExecucaoInfo
        Dim objVoltaLogExecucaoInfo As VoltaLogExecucaoInfo = New VoltaLogExecucaoInfo()
        ' The block is skipped when EOF or BOF is set, that is, when there is no current row.
        If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
            ' The key columns are copied without a NULL check, unlike the four optional columns
            ' below.
            objVoltaLogExecucaoInfo.Empresa_vle = Me.Empresa_vle
            objVoltaLogExecucaoInfo.Obra_vle = Me.Obra_vle
            objVoltaLogExecucaoInfo.Mes_vle = Me.Mes_vle
            objVoltaLogExecucaoInfo.Num_vle = Me.Num_vle
            ' For a null column the returned object keeps its default value.
            If Not MyBase.IsColumnNull(ColumnNames.Tipo_vle) Then
                objVoltaLogExecucaoInfo.Tipo_vle = Me.Tipo_vle
            End If
            If Not MyBase.IsColumnNull(ColumnNames.Log_vle) Then
                objVoltaLogExecucaoInfo.Log_vle = Me.Log_vle
            End If
            If Not MyBase.IsColumnNull(ColumnNames.DataExecucao_vle) Then
                objVoltaLogExecucaoInfo.DataExecucao_vle = Me.DataExecucao_vle
            End If
            If Not MyBase.IsColumnNull(ColumnNames.LogErro_vle) Then
                objVoltaLogExecucaoInfo.LogErro_vle = Me.LogErro_vle
            End If
        End If
        Return objVoltaLogExecucaoInfo
    End Function

    ''' <summary>
    ''' The indexer looks up a join by alias and wraps the result in a new JoinClause on each call.
    ''' An alias that is not present returns Nothing rather than throwing.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(false)>
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter
        ''' <summary>
        ''' Each call returns a fresh wrapper, so the _J caches of one wrapper are not shared with
        ''' another. TearOff still reuses a condition already stored in the JoinConditions of the
        ''' underlying join parameter.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    return Nothing
                End If
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Wraps one JoinParameter. It adds result columns, builds join conditions on it, and caches
    ''' one condition per column of this table.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(false)>
    Public Class JoinClause
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub
        
        ''' <summary>
        ''' Built on first use over the same JoinParameter. The condition properties of this clause
        ''' obtain their conditions through it.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)    
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()    
        End Sub

        ''' <summary>
        ''' Clears the conditions stored in the JoinParameter and also drops the cached column
        ''' conditions. If the caches were kept, later reads would return conditions that are no
        ''' longer registered.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_vle_J = Nothing
            Me._Obra_vle_J = Nothing
            Me._Mes_vle_J = Nothing
            Me._Num_vle_J = Nothing
            Me._Tipo_vle_J = Nothing
            Me._Log_vle_J = Nothing
            Me._DataExecucao_vle_J = Nothing
            Me._LogErro_vle_J = Nothing
        End Sub

        ''' <summary>
        ''' Finds or creates a join condition keyed by its source column text. The Operand applies
        ''' only when the condition is first created, and a reused condition keeps its original
        ''' operand.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, _
                                         Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim cond As JoinCondition
            Dim FromTable As string

            ' With no source clause, the key is the bare column name taken from the parameter, for
            ' example "Obra_vle" from "@Obra_vle".
            If FromJoinClause Is Nothing Then
                FromTable = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause aliased A, parameter "@Obra_vle" gives the key
                ' "[A].[Obra_vle]". The same column from two aliases therefore produces separate
                ' conditions.
                FromTable = "["+FromJoinClause._joinparameter.JoinedAlias+"].["+ColumnParameter.Name.Replace("@", "")+"]"
            End If

            ' A second call with the same key returns the existing condition instead of adding a
            ' duplicate.
            If Me._joinparameter.JoinConditions.ContainsKey(FromTable) Then
                cond = Me._joinparameter.JoinConditions(FromTable)
            Else
                cond = New JoinCondition(FromTable, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(cond)
            End If

            Return cond
        End Function

	''' <summary>
	''' The first read fetches the condition through TearOff. Later reads on this wrapper return it
	''' from the cache until ClearJoinConditions resets it.
	''' </summary>
	Public ReadOnly Property Empresa_vle As JoinCondition
	Get
		If Me._Empresa_vle_J Is Nothing Then
			Me._Empresa_vle_J = Me.TearOff.Empresa_vle
		End If
		return Me._Empresa_vle_J
	End Get
	End Property
	Private _Empresa_vle_J As JoinCondition = Nothing

	Public ReadOnly Property Obra_vle As JoinCondition
	Get
		If Me._Obra_vle_J Is Nothing Then
			Me._Obra_vle_J = Me.TearOff.Obra_vle
		End If
		return Me._Obra_vle_J
	End Get
	End Property
	Private _Obra_vle_J As JoinCondition = Nothing

	Public ReadOnly Property Mes_vle As JoinCondition
	Get
		If Me._Mes_vle_J Is Nothing Then
			Me._Mes_vle_J = Me.TearOff.Mes_vle
		End If
		return Me._Mes_vle_J
	End Get
	End Property
	Private _Mes_vle_J As JoinCondition = Nothing

	Public ReadOnly Property Num_vle As JoinCondition
	Get
		If Me._Num_vle_J Is Nothing Then
			Me._Num_vle_J = Me.TearOff.Num_vle
		End If
		return Me._Num_vle_J
	End Get
	End Property
	Private _Num_vle_J As JoinCondition = Nothing

	Public ReadOnly Property Tipo_vle As JoinCondition
	Get
		If Me._Tipo_vle_J Is Nothing Then
			Me._Tipo_vle_J = Me.TearOff.Tipo_vle
		End If
		return Me._Tipo_vle_J
	End Get
	End Property
	Private _Tipo_vle_J As JoinCondition = Nothing

	Public ReadOnly Property Log_vle As JoinCondition
	Get
		If Me._Log_vle_J Is Nothing Then
			Me._Log_vle_J = Me.TearOff.Log_vle
		End If
		return Me._Log_vle_J
	End Get
	End Property
	Private _Log_vle_J As JoinCondition = Nothing

	Public ReadOnly Property DataExecucao_vle As JoinCondition
	Get
		If Me._DataExecucao_vle_J Is Nothing Then
			Me._DataExecucao_vle_J = Me.TearOff.DataExecucao_vle
		End If
		return Me._DataExecucao_vle_J
	End Get
	End Property
	Private _DataExecucao_vle_J As JoinCondition = Nothing

	Public ReadOnly Property LogErro_vle As JoinCondition
	Get
		If Me._LogErro_vle_J Is Nothing Then
			Me._LogErro_vle_J = Me.TearOff.LogErro_vle
		End If
		return Me._LogErro_vle_J
	End Get
	End Property
	Private _LogErro_vle_J As JoinCondition = Nothing


        ''' <summary>
        ''' For each column of this table, returns the join condition already stored in the
        ''' JoinParameter under that column's name. If there is none, it creates an equality
        ''' condition and stores it.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisibleAttribute(false)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
        
	
		Public ReadOnly Property Empresa_vle As JoinCondition
			Get
				' The lookup checks JoinConditions under the bare column name, the same kind of
				' key AddJoinCondition uses when called without a source clause.
				If (_clause.JoinConditions.ContainsKey(ColumnNames.Empresa_vle)) Then
					return _clause.JoinConditions(ColumnNames.Empresa_vle)
				Else
					' The new condition uses the column's parameter from the Parameters factory,
					' an Equal operand and the table name, and is added to the JoinParameter so
					' the lookup above finds it on later reads.
					Dim joinWhere As JoinCondition = New JoinCondition(ColumnNames.Empresa_vle, Parameters.Empresa_vle, "", WhereParameter.Operand.Equal, False, Nothing, "VoltaLogExecucao")
					Me._clause.AddJoinCondition(joinWhere)
					return joinWhere
				End if
			End Get
		End Property

		Public ReadOnly Property Obra_vle As JoinCondition
			Get
				If (_clause.JoinConditions.ContainsKey(ColumnNames.Obra_vle)) Then
					return _clause.JoinConditions(ColumnNames.Obra_vle)
				Else
					Dim joinWhere As JoinCondition = New JoinCondition(ColumnNames.Obra_vle, Parameters.Obra_vle, "", WhereParameter.Operand.Equal, False, Nothing, "VoltaLogExecucao")
					Me._clause.AddJoinCondition(joinWhere)
					return joinWhere
				End if
			End Get
		End Property

		Public ReadOnly Property Mes_vle As JoinCondition
			Get
				If (_clause.JoinConditions.ContainsKey(ColumnNames.Mes_vle)) Then
					return _clause.JoinConditions(ColumnNames.Mes_vle)
				Else
					Dim joinWhere As JoinCondition = New JoinCondition(ColumnNames.Mes_vle, Parameters.Mes_vle, "", WhereParameter.Operand.Equal, False, Nothing, "VoltaLogExecucao")
					Me._clause.AddJoinCondition(joinWhere)
					return joinWhere
				End if
			End Get
		End Property

		Public ReadOnly Property Num_vle As JoinCondition
			Get
				If (_clause.JoinConditions.ContainsKey(ColumnNames.Num_vle)) Then
					return _clause.JoinConditions(ColumnNames.Num_vle)
				Else
					Dim joinWhere As JoinCondition = New JoinCondition(ColumnNames.Num_vle, Parameters.Num_vle, "", WhereParameter.Operand.Equal, False, Nothing, "VoltaLogExecucao")
					Me._clause.AddJoinCondition(joinWhere)
					return joinWhere
				End if
			End Get
		End Property

		Public ReadOnly Property Tipo_vle As JoinCondition
			Get
				If (_clause.JoinConditions.ContainsKey(ColumnNames.Tipo_vle)) Then
					return _clause.JoinConditions(ColumnNames.Tipo_vle)
				Else
					Dim joinWhere As JoinCondition = New JoinCondition(ColumnNames.Tipo_vle, Parameters.Tipo_vle, "", WhereParameter.Operand.Equal, False, Nothing, "VoltaLogExecucao")
					Me._clause.AddJoinCondition(joinWhere)
					return joinWhere
				End if
			End Get
		End Property

		Public ReadOnly Property Log_vle As JoinCondition
			Get
				If (_clause.JoinConditions.ContainsKey(ColumnNames.Log_vle)) Then
					return _clause.JoinConditions(ColumnNames.Log_vle)
				Else
					Dim joinWhere As JoinCondition = New JoinCondition(ColumnNames.Log_vle, Parameters.Log_vle, "", WhereParameter.Operand.Equal, False, Nothing, "VoltaLogExecucao")
					Me._clause.AddJoinCondition(joinWhere)
					return joinWhere
				End if
			End Get
		End Property

		Public ReadOnly Property DataExecucao_vle As JoinCondition
			Get
				If (_clause.JoinConditions.ContainsKey(ColumnNames.DataExecucao_vle)) Then
					return _clause.JoinConditions(ColumnNames.DataExecucao_vle)
				Else
					Dim joinWhere As JoinCondition = New JoinCondition(ColumnNames.DataExecucao_vle, Parameters.DataExecucao_vle, "", WhereParameter.Operand.Equal, False, Nothing, "VoltaLogExecucao")
					Me._clause.AddJoinCondition(joinWhere)
					return joinWhere
				End if
			End Get
		End Property

		Public ReadOnly Property LogErro_vle As JoinCondition
			Get
				If (_clause.JoinConditions.ContainsKey(ColumnNames.LogErro_vle)) Then
					return _clause.JoinConditions(ColumnNames.LogErro_vle)
				Else
					Dim joinWhere As JoinCondition = New JoinCondition(ColumnNames.LogErro_vle, Parameters.LogErro_vle, "", WhereParameter.Operand.Equal, False, Nothing, "VoltaLogExecucao")
					Me._clause.AddJoinCondition(joinWhere)
					return joinWhere
				End if
			End Get
		End Property


            Private _clause as JoinParameter
        End Class
	End Class	
	
End Class
