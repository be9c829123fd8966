' Maps the ManifestoEletronicoCarregamento table onto an ADO recordset entity. Typed and string
' properties read and write the current row, LoadAll and LoadByPrimaryKey fill the entity, and the
' Get*Command overrides give the base class the INSERT, UPDATE and DELETE commands it runs. Insert
' and update share one parameter set built by CreateParameters, and its order matters because the
' SQL uses positional ? markers. Where, Aggregate and Joins lazily create helpers that register
' filter, aggregate and join parameters on the base Query, and the reset methods clear both the
' cached helpers and what was registered. The Info-based AddNew, Insert, Alter and Delete copy
' values between a ManifestoEletronicoCarregamentoInfo object and the entity before or after
' calling the base.
Imports System
Imports System.Collections.Specialized

Imports System.Data
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB

Public MustInherit Class _ManifestoEletronicoCarregamento
	Inherits SqlClientEntity

		''' <summary>
		''' One MyFields per entity holds the Field slots that the typed properties pass to the base
		''' GetField together with each column name.
		''' </summary>
		Private fields As MyFields = New MyFields()

		Public Sub New() 
			' QuerySource is the table name that every SQL string and every where registration
			' here builds on, so it must be set before any load or command.
			Me.QuerySource = "ManifestoEletronicoCarregamento"
		End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
				End Sub

	
	Public Function LoadAll() As Boolean
	
			' A null parameter list is passed because this statement has no markers, and the text
			' is sent as-is with adCmdText.
			Dim parms As ListDictionary = Nothing
			Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, UAUADODB.CommandTypeEnum.adCmdText)
	
	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal Num_mec As Integer) As Boolean

		Dim parms As ListDictionary = New ListDictionary()
		Dim strWhere As String = ""
		
		' The key value is bound to @Num_mec, and the prefix returned by CriaDeclaracaoParametros
		' for these parms goes in front of the SELECT.
		parms.Add(_ManifestoEletronicoCarregamento.Parameters.Num_mec, Num_mec)


		Dim sqlDeclaracaoParametros as String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parms)

		' strWhere is still empty at this point, so the text ends in "WHERE ". The primary-key
		' condition from GetWherePrimaryKey is appended afterwards, giving the prefix, then
		' "SELECT * FROM [ManifestoEletronicoCarregamento] WHERE ", then the base clause.
		Dim sql As String = sqlDeclaracaoParametros + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWhere
		
		strWhere = MyBase.GetWherePrimaryKey()
		
		sql += strWhere

		Return MyBase.LoadFromSql(sql, parms, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	Private _ColumnNames As ManifestoEletronicoCarregamentoColumnNames

	''' <summary>
	''' Creates one ManifestoEletronicoCarregamentoColumnNames per entity on first call and returns
	''' that same instance afterwards. It exposes the column-name strings as instance properties
	''' because the ColumnNames constants class is marked ComVisible(False).
	''' </summary>
	Public Function ColumnNamesCOM() As ManifestoEletronicoCarregamentoColumnNames
	
		If _ColumnNames Is Nothing Then 
		
			_ColumnNames = New ManifestoEletronicoCarregamentoColumnNames()
		
		End If
		
		Return _ColumnNames
	End Function

	''' <summary>
	''' Each typed property passes its MyFields slot and the column name to the base GetField and
	''' reads or writes the current row through the matching base helper. The next three properties
	''' follow the same pattern.
	''' </summary>
	Public Overridable 		Property Num_mec() As Integer
	
	
		Get
			Return MyBase.GetInteger( MyBase.GetField(Me.fields.Num_mec, "Num_mec") )
		End Get
		
	
		Set
			MyBase.SetInteger( MyBase.GetField(Me.fields.Num_mec, "Num_mec"), Value )
		End Set
		
	End Property	

	''' <summary>
	''' EmpresaMe_mec is the only Short column, which matches the SmallInt type its parameter is
	''' created with.
	''' </summary>
	Public Overridable 		Property EmpresaMe_mec() As Short
	
	
		Get
			Return MyBase.GetShort( MyBase.GetField(Me.fields.EmpresaMe_mec, "EmpresaMe_mec") )
		End Get
		
	
		Set
			MyBase.SetShort( MyBase.GetField(Me.fields.EmpresaMe_mec, "EmpresaMe_mec"), Value )
		End Set
		
	End Property	

	Public Overridable 		Property NumMe_mec() As Integer
	
	
		Get
			Return MyBase.GetInteger( MyBase.GetField(Me.fields.NumMe_mec, "NumMe_mec") )
		End Get
		
	
		Set
			MyBase.SetInteger( MyBase.GetField(Me.fields.NumMe_mec, "NumMe_mec"), Value )
		End Set
		
	End Property	

	Public Overridable 		Property NumCid_mec() As Integer
	
	
		Get
			Return MyBase.GetInteger( MyBase.GetField(Me.fields.NumCid_mec, "NumCid_mec") )
		End Get
		
	
		Set
			MyBase.SetInteger( MyBase.GetField(Me.fields.NumCid_mec, "NumCid_mec"), Value )
		End Set
		
	End Property	
	
	''' <summary>
	''' This is a string view of Num_mec. A null column reads as an empty string, and assigning an
	''' empty string sets the column null instead of parsing it. Assigning "42" is converted by
	''' SetIntegerAsString and stored through the typed Num_mec setter. The three s_ properties
	''' below behave the same way.
	''' </summary>
	Public Overridable 		Property s_Num_mec() as String
	
		Get
			If Me.IsColumnNull("Num_mec") Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString( MyBase.GetField(Me.fields.Num_mec, "Num_mec") )
		End Get
		
		Set
		
			If String.Empty = value
				Me.SetColumnNull("Num_mec")
			Else
				Me.Num_mec = MyBase.SetIntegerAsString(value)
			End If
			
		End Set
		
	End Property		
	
	''' <summary>
	''' Uses the Short helpers, so the text is converted to Short rather than Integer before the
	''' typed setter stores it.
	''' </summary>
	Public Overridable 		Property s_EmpresaMe_mec() as String
	
		Get
			If Me.IsColumnNull("EmpresaMe_mec") Then
				Return String.Empty
			End If
			Return MyBase.GetShortAsString( MyBase.GetField(Me.fields.EmpresaMe_mec, "EmpresaMe_mec") )
		End Get
		
		Set
		
			If String.Empty = value
				Me.SetColumnNull("EmpresaMe_mec")
			Else
				Me.EmpresaMe_mec = MyBase.SetShortAsString(value)
			End If
			
		End Set
		
	End Property		
	
	Public Overridable 		Property s_NumMe_mec() as String
	
		Get
			If Me.IsColumnNull("NumMe_mec") Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString( MyBase.GetField(Me.fields.NumMe_mec, "NumMe_mec") )
		End Get
		
		Set
		
			If String.Empty = value
				Me.SetColumnNull("NumMe_mec")
			Else
				Me.NumMe_mec = MyBase.SetIntegerAsString(value)
			End If
			
		End Set
		
	End Property		
	
	Public Overridable 		Property s_NumCid_mec() as String
	
		Get
			If Me.IsColumnNull("NumCid_mec") Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString( MyBase.GetField(Me.fields.NumCid_mec, "NumCid_mec") )
		End Get
		
		Set
		
			If String.Empty = value
				Me.SetColumnNull("NumCid_mec")
			Else
				Me.NumCid_mec = MyBase.SetIntegerAsString(value)
			End If
			
		End Set
		
	End Property		


	''' <summary>
	''' Stays Nothing until Where is first read, and then holds the same clause for the life of the
	''' entity.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
    
	''' <summary>
	''' One WhereClause exists per entity instance, so conditions registered through it build up on
	''' this entity's Query until WhereClauseReset is called.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause 
    	Get
        	If _whereClause Is Nothing Then
           		_whereClause = New WhereClause(Me)
        	End If
        	Return _whereClause
    	End Get
	End Property
    

	Private _aggregateClause As AggregateClause = Nothing
    
	''' <summary>
	''' One AggregateClause exists per entity instance. Its cached properties register each column's
	''' aggregate parameter once until AggregateClauseReset is called.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause 
    	Get
        	If _aggregateClause Is Nothing Then
           		_aggregateClause = New AggregateClause(Me)
        	End If
        	Return _aggregateClause
    	End Get
	End Property

	Protected Overrides Function GetInsertCommand() As UAUADODB.Command 
		
		' Columns and markers are built in parallel so the nth column name lines up with the nth ?
		' marker.
		Dim cmdColumns as StringBuilder = New StringBuilder()
		Dim cmdValues as StringBuilder = New StringBuilder()
		
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' After this call the parameter order is EmpresaMe_mec, NumMe_mec, NumCid_mec, Num_mec.
		CreateParameters(cmd)
		
		Dim p as UAUADODB.Parameter
		
		For Each p In cmd.Parameters
			
			' Num_mec is the identity column, so it is left out of the column and value lists and
			' the database generates it.
			If p.Name <>  _ManifestoEletronicoCarregamento.Parameters.Num_mec.Name
		
				cmdColumns.Append("[")
				' Stripping "@" relies on each parameter name being the column name with an "@" in
				' front; @NumCid_mec becomes [NumCid_mec].
				cmdColumns.Append(p.Name.Replace("@",""))
				cmdColumns.Append("],")
				cmdValues.Append("?,")
			
			End If
					
		Next
		
		
		Dim returnId as UAUADODB.Parameter = new UAUADODB.ParameterClass()
		
		' The identity parameter is the last one appended, so the final ? marker, after the three
		' value markers, binds to it and receives SCOPE_IDENTITY() as output. Moving Num_mec
		' earlier in CreateParameters would shift every positional binding.
		cmd.Parameters(_ManifestoEletronicoCarregamento.Parameters.Num_mec.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
		
		' Length - 1 drops the trailing comma. With the three non-identity columns, the text
		' becomes "INSERT INTO [ManifestoEletronicoCarregamento]
		' ([EmpresaMe_mec],[NumMe_mec],[NumCid_mec]) VALUES (?,?,?)  SELECT ? = SCOPE_IDENTITY()".
		cmd.CommandText = string.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
								New Object() {Me.QuerySource, _
											cmdColumns.ToString(0, cmdColumns.Length - 1), _
											cmdValues.ToString(0, cmdValues.Length - 1), _
											 "?"}) 

		Return cmd
	
	End Function	
	
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command 
	
		Dim cmd As Command = new CommandClass()
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		
		
		' The base builds the UPDATE text from this parameter collection, so it receives the same
		' four parameters in the same order as the insert.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		
		
		Return cmd	
		
	End Function		
		
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
	
		Dim strSQL as StringBuilder = new StringBuilder()
		
		Dim cmd As Command = New CommandClass()
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		' Only the key parameter is needed. The CriaDeclaracaoParametros prefix goes first, and
		' the base primary-key clause ends the DELETE statement.
		cmd.Parameters.Append(_ManifestoEletronicoCarregamento.Parameters.Num_mec)
		
		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)


		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

		return cmd
	
	End Function		

	''' <summary>
	''' Appends one parameter per column. The order is part of the insert contract, because Num_mec
	''' must come last to line up with the trailing SELECT ? marker.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(_ManifestoEletronicoCarregamento.Parameters.EmpresaMe_mec)
		cmd.Parameters.Append(_ManifestoEletronicoCarregamento.Parameters.NumMe_mec)
		cmd.Parameters.Append(_ManifestoEletronicoCarregamento.Parameters.NumCid_mec)
		cmd.Parameters.Append(_ManifestoEletronicoCarregamento.Parameters.Num_mec)
	End Sub	
	
	''' <summary>
	''' The single primary key column is also the identity column named by GetIdentityField, which
	''' is why the insert omits Num_mec and reads it back as output.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
    	Return New String() { _
        		"Num_mec" _
        		}

	End Function
	
	Protected Overrides Function GetIdentityField() As String
    	
    	return "Num_mec"

	End Function
	
	''' <summary>
	''' Positions the cursor by counting moves from the first row. Index 2 rewinds, then moves twice
	''' and lands on the third row. Any Index of RowCount or more runs to the last row.
	''' Zero or negative stays on the first row. The cost grows with Index.
	''' </summary>
	Public Sub Item(Index As Integer)
        ' With an empty set RowCount is 0, so every Index, including 0 and negatives, takes this
        ' branch, and after Rewind the loop runs zero times.
        If (Index >= Me.RowCount) 
            Me.Rewind()
            Dim ctr As Integer
            ' RowCount - 1 moves from the first row end on the last row.
            For ctr = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next 
            Return
        End If
        If (Index <= 0) 

            Me.Rewind()
            Return
        End If
        Me.Rewind()
        Dim i As Integer
        For i = 0 To Index - 1
            Me.MoveNext()
        Next 
    End Sub
	
	
	Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' The proxy is created once and handed to the base Query on first access, so joins added
    ''' through any JoinClause from it belong to the list the Query was given.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = new JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

	Private Sub ValidaDados(ByVal objManifestoEletronicoCarregamentoInfo As ManifestoEletronicoCarregamentoInfo)
        Try
                ValidaDadosNotNull(objManifestoEletronicoCarregamentoInfo)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_mec as Integer)
        Try
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDadosNotNull(ByVal objManifestoEletronicoCarregamentoInfo As ManifestoEletronicoCarregamentoInfo)
        Dim strErros As String = ""
        Try
            If strErros <> "" Then
                Throw New ExceptionValoresInvalidos("", strErros)
            End If
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Reuses a loaded row with the same key when one exists. If rows are loaded, FindByPrimaryKey
    ''' positions the cursor, and a new row is added only when that ends at EOF. Either way the
    ''' three non-key columns are then written to the current row, so a match is overwritten in
    ''' memory. Num_mec is not copied because it is the identity.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objManifestoEletronicoCarregamentoInfo As ManifestoEletronicoCarregamentoInfo) 
        
        Try
            ValidaDados(objManifestoEletronicoCarregamentoInfo)

            If Me.RowCount <> 0 Then
				
                FindByPrimaryKey(objManifestoEletronicoCarregamentoInfo)

                If Me.DefaultView.EOF = True Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

			Me.EmpresaMe_mec  = objManifestoEletronicoCarregamentoInfo.EmpresaMe_mec
			Me.NumMe_mec  = objManifestoEletronicoCarregamentoInfo.NumMe_mec
			Me.NumCid_mec  = objManifestoEletronicoCarregamentoInfo.NumCid_mec


        Catch ex As System.Exception
            Throw
        End Try
	End Sub

    ''' <summary>
    ''' Validates, runs the base insert with the Info object, and returns the Num_mec the Info holds
    ''' afterwards. The bare Throw rethrows any exception with its original stack trace.
    ''' </summary>
    Public Function Insert(ByVal objManifestoEletronicoCarregamentoInfo As ManifestoEletronicoCarregamentoInfo) As Integer
        Try
            ValidaDados(objManifestoEletronicoCarregamentoInfo)
        	MyBase.Insert(objManifestoEletronicoCarregamentoInfo)
            Return (objManifestoEletronicoCarregamentoInfo.Num_mec)
        Catch ex As system.Exception                        
            Throw
        End Try
    End function

    ''' <summary>
    ''' Validates, then leaves the update to the base Alter with the same Info object.
    ''' </summary>
    Public Sub Alter(ByVal objManifestoEletronicoCarregamentoInfo As ManifestoEletronicoCarregamentoInfo)
        Try
            ValidaDados(objManifestoEletronicoCarregamentoInfo)
            MyBase.Alter(objManifestoEletronicoCarregamentoInfo)
        Catch ex As system.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an Info carrying only the key, which is the only value the Info-based Delete below
    ''' reads from it directly.
    ''' </summary>
    Public Sub Delete(ByVal Num_mec as Integer)
        Try
            ValidaDELETE(Num_mec)
            Dim objManifestoEletronicoCarregamentoInfo as New ManifestoEletronicoCarregamentoInfo
            objManifestoEletronicoCarregamentoInfo.Num_mec = Num_mec
            Delete(objManifestoEletronicoCarregamentoInfo)
        Catch ex As system.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base first. If rows are loaded, it also removes the matching row from
    ''' the loaded set. Position and filter are saved before FindByPrimaryKey moves the cursor, the
    ''' found row is deleted and accepted, and the saved position and filter are restored
    ''' afterwards.
    ''' </summary>
    Public Sub Delete(ByVal objManifestoEletronicoCarregamentoInfo As ManifestoEletronicoCarregamentoInfo)
        Dim ManifestoEletronicoCarregamentoDAO as New ManifestoEletronicoCarregamento
        Try
            ValidaDELETE(objManifestoEletronicoCarregamentoInfo.Num_mec)
            MyBase.Delete(objManifestoEletronicoCarregamentoInfo)
            If Me.RowCount <> 0 Then
				Me.ArmazenarPosicaoEFiltro()

				' A separate Info that carries only the key is used for the lookup, so the search
				' is given just Num_mec.
				Dim objManifestoEletronicoCarregamentoInfoDelete As New ManifestoEletronicoCarregamentoInfo

				objManifestoEletronicoCarregamentoInfoDelete.Num_mec = objManifestoEletronicoCarregamentoInfo.Num_mec

				FindByPrimaryKey(objManifestoEletronicoCarregamentoInfoDelete)

				' EOF after the search means the row was not among the loaded rows, and then the
				' local set is left as it is.
				If Not Me.DefaultView.EOF Then
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				
				Me.RestaurarPosicaoFiltro()
					
			End If
        Catch ex As system.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new Info. When the cursor is before the first row or past the
    ''' last, including on an empty set, it returns the Info with default values instead of reading
    ''' a missing row.
    ''' </summary>
    Public Function GetInfoData() As ManifestoEletronicoCarregamentoInfo
        Dim objManifestoEletronicoCarregamentoInfo As ManifestoEletronicoCarregamentoInfo = New ManifestoEletronicoCarregamentoInfo()
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
		
			objManifestoEletronicoCarregamentoInfo.Num_mec = Me.Num_mec  
			objManifestoEletronicoCarregamentoInfo.EmpresaMe_mec = Me.EmpresaMe_mec  
			objManifestoEletronicoCarregamentoInfo.NumMe_mec = Me.NumMe_mec  
			objManifestoEletronicoCarregamentoInfo.NumCid_mec = Me.NumCid_mec  

        End If
        Return (objManifestoEletronicoCarregamentoInfo)
    End Function

	<ComVisible(False)>
	Public class Parameters 

		Public Shared ReadOnly Property Num_mec() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_mec", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property EmpresaMe_mec() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@EmpresaMe_mec", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumMe_mec() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumMe_mec", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumCid_mec() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumCid_mec", SqlDbType.Int, 0)
			End Get
		End Property


	End Class
    
    
	<ComClass()>
	Public class ManifestoEletronicoCarregamentoColumnNames    
	
		Public ReadOnly Property Num_mec As System.String
			Get
				Return "Num_mec"
			End Get
		End Property
		Public ReadOnly Property EmpresaMe_mec As System.String
			Get
				Return "EmpresaMe_mec"
			End Get
		End Property
		Public ReadOnly Property NumMe_mec As System.String
			Get
				Return "NumMe_mec"
			End Get
		End Property
		Public ReadOnly Property NumCid_mec As System.String
			Get
				Return "NumCid_mec"
			End Get
		End Property
	End class
	''' <summary>
	''' These constants name the columns for the where and aggregate tear-offs and must match the
	''' table's column names exactly.
	''' </summary>
	<ComVisible(false)>
	Public class ColumnNames
		
		Public Const Num_mec As string = "Num_mec" 
		Public Const EmpresaMe_mec As string = "EmpresaMe_mec" 
		Public Const NumMe_mec As string = "NumMe_mec" 
		Public Const NumCid_mec As string = "NumCid_mec" 
	End Class
	

	''' <summary>
	''' The class only stores the Field slots. It never fills them itself, and the typed properties
	''' hand each slot to the base GetField.
	''' </summary>
	Private Class MyFields
		Public Property Num_mec As UAUADODB.Field
		Get
		Return _Num_mec
		End Get			
		Set
		_Num_mec = Value
		End Set
		End Property		
		Public Property EmpresaMe_mec As UAUADODB.Field
		Get
		Return _EmpresaMe_mec
		End Get			
		Set
		_EmpresaMe_mec = Value
		End Set
		End Property		
		Public Property NumMe_mec As UAUADODB.Field
		Get
		Return _NumMe_mec
		End Get			
		Set
		_NumMe_mec = Value
		End Set
		End Property		
		Public Property NumCid_mec As UAUADODB.Field
		Get
		Return _NumCid_mec
		End Get			
		Set
		_NumCid_mec = Value
		End Set
		End Property		
		Private _Num_mec As UAUADODB.Field 
		Private _EmpresaMe_mec As UAUADODB.Field 
		Private _NumMe_mec As UAUADODB.Field 
		Private _NumCid_mec As UAUADODB.Field 
	End Class

<ComVisible(False)>
Public Class WhereClause

	Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
		Me._entity = entity
	End Sub
		
    ''' <summary>
    ''' The tear-off is created once. Its properties register a new WhereParameter on every read,
    ''' while the WhereClause properties below cache the first one.
    ''' </summary>
    Public ReadOnly Property TearOff As TearOffWhereParameter
        Get
            If _tearOff Is Nothing Then
                _tearOff = new TearOffWhereParameter(Me)
            End If
			Return _tearOff
        End Get
    End Property

	<ComVisible(False)> _
    Public Class TearOffWhereParameter

        Public Sub New(ByVal clause As WhereClause)
            Me._clause = clause
        End Sub
		
		''' <summary>
		''' Each read builds an Equal comparison for the column with a fresh parameter and registers
		''' it on the entity's Query under QuerySource, so reading the property twice registers two
		''' conditions.
		''' </summary>
		Public ReadOnly Property Num_mec() As Talledex.UAU.DAL.WhereParameter
			Get
				Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Num_mec, Parameters.Num_mec, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property EmpresaMe_mec() As Talledex.UAU.DAL.WhereParameter
			Get
				Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.EmpresaMe_mec, Parameters.EmpresaMe_mec, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumMe_mec() As Talledex.UAU.DAL.WhereParameter
			Get
				Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumMe_mec, Parameters.NumMe_mec, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumCid_mec() As Talledex.UAU.DAL.WhereParameter
			Get
				Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumCid_mec, Parameters.NumCid_mec, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		Private _clause as WhereClause
    End Class
	
	
	''' <summary>
	''' The first read registers the condition through TearOff, and later reads return that same
	''' object, so one condition per column is added until WhereClauseReset.
	''' </summary>
	Public ReadOnly Property Num_mec() As Talledex.UAU.DAL.WhereParameter 
		Get
			If _Num_mec_W Is Nothing Then
				_Num_mec_W = TearOff.Num_mec
			End If
			Return _Num_mec_W
		End Get
	End Property

	Public ReadOnly Property EmpresaMe_mec() As Talledex.UAU.DAL.WhereParameter 
		Get
			If _EmpresaMe_mec_W Is Nothing Then
				_EmpresaMe_mec_W = TearOff.EmpresaMe_mec
			End If
			Return _EmpresaMe_mec_W
		End Get
	End Property

	Public ReadOnly Property NumMe_mec() As Talledex.UAU.DAL.WhereParameter 
		Get
			If _NumMe_mec_W Is Nothing Then
				_NumMe_mec_W = TearOff.NumMe_mec
			End If
			Return _NumMe_mec_W
		End Get
	End Property

	Public ReadOnly Property NumCid_mec() As Talledex.UAU.DAL.WhereParameter 
		Get
			If _NumCid_mec_W Is Nothing Then
				_NumCid_mec_W = TearOff.NumCid_mec
			End If
			Return _NumCid_mec_W
		End Get
	End Property

	Private _Num_mec_W As Talledex.UAU.DAL.WhereParameter = nothing
	Private _EmpresaMe_mec_W As Talledex.UAU.DAL.WhereParameter = nothing
	Private _NumMe_mec_W As Talledex.UAU.DAL.WhereParameter = nothing
	Private _NumCid_mec_W As Talledex.UAU.DAL.WhereParameter = nothing


	''' <summary>
	''' Clears the cached conditions together with the Query's where parameters, so the next
	''' property read registers a fresh condition instead of returning one from the earlier filter.
	''' </summary>
	Public Sub WhereClauseReset()

		_Num_mec_W = Nothing	
		_EmpresaMe_mec_W = Nothing	
		_NumMe_mec_W = Nothing	
		_NumCid_mec_W = Nothing
			Me._entity.Query.FlushWhereParameters()

	End Sub
	
	Private _entity As Talledex.UAU.DAL.BusinessEntity
	Private _tearOff As TearOffWhereParameter

End Class

	

<ComVisible(False)>
Public Class AggregateClause

	Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
		Me._entity = entity
	End Sub
		
	''' <summary>
	''' Like WhereClause.TearOff, the tear-off's properties create and register a new
	''' AggregateParameter on every read.
	''' </summary>
	Public ReadOnly Property TearOff As TearOffAggregateParameter
        Get
            If _tearOff Is Nothing Then
                _tearOff = new TearOffAggregateParameter(Me)
            End If
			Return _tearOff
        End Get
    End Property

	<ComVisible(false)> _
    Public Class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub	
	
		Public ReadOnly Property Num_mec() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Num_mec, Parameters.Num_mec)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property EmpresaMe_mec() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.EmpresaMe_mec, Parameters.EmpresaMe_mec)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumMe_mec() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumMe_mec, Parameters.NumMe_mec)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumCid_mec() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumCid_mec, Parameters.NumCid_mec)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Private _clause as AggregateClause
	End Class
	
	
		
	''' <summary>
	''' Caches the first registered aggregate parameter, so repeated reads add only one per column.
	''' </summary>
	Public ReadOnly Property Num_mec() As Talledex.UAU.DAL.AggregateParameter 
		Get
			If _Num_mec_W Is Nothing Then
				_Num_mec_W = TearOff.Num_mec
			End If
			Return _Num_mec_W
		End Get
	End Property

	Public ReadOnly Property EmpresaMe_mec() As Talledex.UAU.DAL.AggregateParameter 
		Get
			If _EmpresaMe_mec_W Is Nothing Then
				_EmpresaMe_mec_W = TearOff.EmpresaMe_mec
			End If
			Return _EmpresaMe_mec_W
		End Get
	End Property

	Public ReadOnly Property NumMe_mec() As Talledex.UAU.DAL.AggregateParameter 
		Get
			If _NumMe_mec_W Is Nothing Then
				_NumMe_mec_W = TearOff.NumMe_mec
			End If
			Return _NumMe_mec_W
		End Get
	End Property

	Public ReadOnly Property NumCid_mec() As Talledex.UAU.DAL.AggregateParameter 
		Get
			If _NumCid_mec_W Is Nothing Then
				_NumCid_mec_W = TearOff.NumCid_mec
			End If
			Return _NumCid_mec_W
		End Get
	End Property


	Private _Num_mec_W As Talledex.UAU.DAL.AggregateParameter = nothing
	Private _EmpresaMe_mec_W As Talledex.UAU.DAL.AggregateParameter = nothing
	Private _NumMe_mec_W As Talledex.UAU.DAL.AggregateParameter = nothing
	Private _NumCid_mec_W As Talledex.UAU.DAL.AggregateParameter = nothing


	''' <summary>
	''' Drops the cached parameters and flushes the Query's aggregate list, so the next read
	''' registers a new parameter.
	''' </summary>
	Public Sub AggregateClauseReset()

		_Num_mec_W = Nothing	
		_EmpresaMe_mec_W = Nothing	
		_NumMe_mec_W = Nothing	
		_NumCid_mec_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

	End Sub
	
	Private _entity As Talledex.UAU.DAL.BusinessEntity
	Private _tearOff As TearOffAggregateParameter

End Class


<ComVisible(false)>
Public Class JoinClause

    Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
        Me._joinparameter = JParameter
    End Sub

    ''' <summary>
    ''' Wraps the same JoinParameter, so conditions added through the tear-off land in the
    ''' dictionary that AddJoinCondition and ClearJoinConditions use.
    ''' </summary>
    Public ReadOnly Property TearOff As TearOffJoinParameter
        Get
            If _tearOff Is Nothing Then
                _tearOff = New TearOffJoinParameter(_joinparameter)
            End If
            Return _tearOff
        End Get
    End Property

    Public Sub AddResultColumn(ColumnName As String)

        Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)

    End Sub

    Public Sub ClearResultColumn()

        Me._joinparameter.ClearResultColumnFromJoinedTable()

    End Sub

    ''' <summary>
    ''' Resets both the condition dictionary and the cached conditions, so a later property read
    ''' creates and registers a new condition instead of returning a removed one.
    ''' </summary>
    Protected Sub ClearJoinConditions()

        Me._joinparameter.JoinConditions.Clear()
        Me._Num_mec_J = Nothing
        Me._EmpresaMe_mec_J = Nothing
        Me._NumMe_mec_J = Nothing
        Me._NumCid_mec_J = Nothing

    End Sub

    Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand as Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
        Dim columName as String
        Dim jp As JoinCondition 
        If FromJoinClause Is Nothing Then
            columName = ColumnParameter.Name.Replace("@", "") 
        Else
            columName = "[" & FromJoinClause._joinparameter.JoinedAlias() & "].[" + ColumnParameter.Name.Replace("@", "") & "]" 
        End If
            ' An existing key returns the stored condition unchanged, so a different Operand
            ' passed for the same column is not applied.
            If _joinparameter.JoinConditions.ContainsKey(columName) Then
                jp = _joinparameter.JoinConditions(columName)
            Else
                jp = New JoinCondition(columName,ColumnParameter,"",Operand,False,Nothing, Nothing)
                _joinparameter.AddJoinCondition(jp)
            End If
        Return (jp)
    End Function

	''' <summary>
	''' The cache lives only on this JoinClause. JoinsProxy.Item returns a new JoinClause on each
	''' call, so the tear-off's ContainsKey lookup is what stops a second read from adding a
	''' duplicate condition.
	''' </summary>
	Public ReadOnly Property Num_mec() As Talledex.UAU.DAL.JoinCondition 
		Get
			If _Num_mec_J Is Nothing Then
				_Num_mec_J = TearOff.Num_mec
			End If
			Return _Num_mec_J
		End Get
	End Property

	Public ReadOnly Property EmpresaMe_mec() As Talledex.UAU.DAL.JoinCondition 
		Get
			If _EmpresaMe_mec_J Is Nothing Then
				_EmpresaMe_mec_J = TearOff.EmpresaMe_mec
			End If
			Return _EmpresaMe_mec_J
		End Get
	End Property

	Public ReadOnly Property NumMe_mec() As Talledex.UAU.DAL.JoinCondition 
		Get
			If _NumMe_mec_J Is Nothing Then
				_NumMe_mec_J = TearOff.NumMe_mec
			End If
			Return _NumMe_mec_J
		End Get
	End Property

	Public ReadOnly Property NumCid_mec() As Talledex.UAU.DAL.JoinCondition 
		Get
			If _NumCid_mec_J Is Nothing Then
				_NumCid_mec_J = TearOff.NumCid_mec
			End If
			Return _NumCid_mec_J
		End Get
	End Property


	Private _Num_mec_J As Talledex.UAU.DAL.JoinCondition = nothing
	Private _EmpresaMe_mec_J As Talledex.UAU.DAL.JoinCondition = nothing
	Private _NumMe_mec_J As Talledex.UAU.DAL.JoinCondition = nothing
	Private _NumCid_mec_J As Talledex.UAU.DAL.JoinCondition = nothing


	Private _joinparameter As Talledex.UAU.DAL.JoinParameter
	Private _tearOff As TearOffJoinParameter

    <ComVisible(false)>
    Public Class TearOffJoinParameter

        Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
            Me._clause = clause
        End Sub

		Public ReadOnly Property Num_mec() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As Talledex.UAU.DAL.JoinCondition
				' Keyed by the bare column name, the same key AddJoinCondition uses when no
				' FromJoinClause is given, so both routes reuse one condition.
				If Me._clause.JoinConditions.ContainsKey("Num_mec") Then
					where = Me._clause.JoinConditions("Num_mec")
				Else
					where = New Talledex.UAU.DAL.JoinCondition("Num_mec",Parameters.Num_mec,"",Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing, "ManifestoEletronicoCarregamento")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property EmpresaMe_mec() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As Talledex.UAU.DAL.JoinCondition
				If Me._clause.JoinConditions.ContainsKey("EmpresaMe_mec") Then
					where = Me._clause.JoinConditions("EmpresaMe_mec")
				Else
					where = New Talledex.UAU.DAL.JoinCondition("EmpresaMe_mec",Parameters.EmpresaMe_mec,"",Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing, "ManifestoEletronicoCarregamento")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property NumMe_mec() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As Talledex.UAU.DAL.JoinCondition
				If Me._clause.JoinConditions.ContainsKey("NumMe_mec") Then
					where = Me._clause.JoinConditions("NumMe_mec")
				Else
					where = New Talledex.UAU.DAL.JoinCondition("NumMe_mec",Parameters.NumMe_mec,"",Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing, "ManifestoEletronicoCarregamento")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property NumCid_mec() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As Talledex.UAU.DAL.JoinCondition
				If Me._clause.JoinConditions.ContainsKey("NumCid_mec") Then
					where = Me._clause.JoinConditions("NumCid_mec")
				Else
					where = New Talledex.UAU.DAL.JoinCondition("NumCid_mec",Parameters.NumCid_mec,"",Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing, "ManifestoEletronicoCarregamento")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


        Private _clause As Talledex.UAU.DAL.JoinParameter
    End Class

End Class

<ComVisible(false)>
Public Class JoinsProxy
    Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

	''' <summary>
	''' Wraps the stored JoinParameter for the alias in a new JoinClause on each call, and returns
	''' Nothing for an unknown alias, so callers must check the result before using it.
	''' </summary>
	Default Public Overloads ReadOnly Property Item(JoinedAlias As string) As JoinClause
		Get
			If Me.Contains(JoinedAlias) Then
				Dim booleanJoinParameter As Talledex.UAU.DAL.JoinParameter = MyBase.Item(JoinedAlias)
				Return new JoinClause(booleanJoinParameter)
			Else
				return Nothing
			End If
		End Get
    End Property


End Class


End Class
