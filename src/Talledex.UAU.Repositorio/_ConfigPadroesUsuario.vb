' Maps the ConfigPadroesUsuario table to an abstract entity with five columns, and reads and
' writes them on the current row of a loaded recordset. The typed properties convert each column,
' and their s_ twins swap NULL for an empty string in both directions. Where, Aggregate and Joins
' build conditions and register them on the entity's shared Query object; each is created on first
' use and cached until its reset method runs. GetInsertCommand, GetUpdateCommand and
' GetDeleteCommand build ADO commands from the Parameters factory, and the insert relies on the
' order in which CreateParameters appends them. The Info-based AddNew, Insert, Alter and Delete
' run validation, delegate to the base class and keep the local recordset in step.
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB


Public MustInherit Class _ConfigPadroesUsuario
	Inherits SqlClientEntity

		Public Sub New() 
			' QuerySource is set before anything else runs, and every SELECT, INSERT, UPDATE,
			' DELETE and where parameter registration reads it, so changing it here retargets all
			' of them.
			Me.QuerySource = "ConfigPadroesUsuario"
		End Sub
	
		Public Overloads Overrides Sub AddNew()
			MyBase.AddNew()
		End Sub
	
		Public Function LoadAll() As Boolean
	
			' Declara parametros pra funcao
	
			Dim listaParametros As ListDictionary = Nothing
	
			' No parameters and no WHERE clause, so every row of the table is loaded into the
			' recordset; the parameter list is passed as Nothing.
			Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, listaParametros, CommandTypeEnum.adCmdText)
	
		End Function
	
		Public Overridable Function LoadByPrimaryKey(ByVal id_cfg As Integer) As Boolean
	
			' Declara parametros pra funcao
	
			Dim listaParametros As ListDictionary = New ListDictionary()
	
			' whereParameters is still empty when strSQL is built below, so the text ends in
			' "WHERE " and the key condition from GetWherePrimaryKey is appended only in the
			' LoadFromSql call.
			Dim whereParameters As String = ""
	
			listaParametros.Add(_ConfigPadroesUsuario.Parameters.Id_cfg, id_cfg)
	
			' Text built from listaParametros is placed before the SELECT, and the same list goes
			' to LoadFromSql, so both must carry Id_cfg.
			Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
	
			strSQL += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereParameters
	
			whereParameters = GetWherePrimaryKey()
	
			Return MyBase.LoadFromSql(strSQL & whereParameters, listaParametros, CommandTypeEnum.adCmdText)
	
		End Function
	
		
		Private _columnNamesCOM As ConfigPadroesUsuarioColumnNames
	
		''' <summary>
		''' Created once and then reused, giving COM callers an object through which to read the
		''' column names.
		''' </summary>
		Public Function ColumnNamesCOM() As ConfigPadroesUsuarioColumnNames
			If _columnNamesCOM Is Nothing Then
				_columnNamesCOM = New ConfigPadroesUsuarioColumnNames()
			End If
			Return _columnNamesCOM
		End Function

		''' <summary>
		''' Holds one Field slot per column, handed to GetField together with the column name on
		''' every property access below.
		''' </summary>
		Private fields As New MyFields()
          		
		''' <summary>
		''' The typed properties act on the current row; each passes its MyFields slot and column
		''' name to GetField, then converts with the Get/Set helper that matches the SQL type
		''' declared in Parameters.
		''' </summary>
		Public Overridable Property Id_cfg As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.Id_cfg, ColumnNames.Id_cfg))
			End Get
			Set
		        MyBase.SetInteger(MyBase.GetField(fields.Id_cfg, ColumnNames.Id_cfg), value)
			End Set
		End Property
		Public Overridable Property LoginUsr_cfg As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.LoginUsr_cfg, ColumnNames.LoginUsr_cfg))
			End Get
			Set
		        MyBase.SetString(MyBase.GetField(fields.LoginUsr_cfg, ColumnNames.LoginUsr_cfg), value)
			End Set
		End Property
		Public Overridable Property UserControl_cfg As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.UserControl_cfg, ColumnNames.UserControl_cfg))
			End Get
			Set
		        MyBase.SetByte(MyBase.GetField(fields.UserControl_cfg, ColumnNames.UserControl_cfg), value)
			End Set
		End Property
		Public Overridable Property FlagPadrao_cfg As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.FlagPadrao_cfg, ColumnNames.FlagPadrao_cfg))
			End Get
			Set
		        MyBase.SetByte(MyBase.GetField(fields.FlagPadrao_cfg, ColumnNames.FlagPadrao_cfg), value)
			End Set
		End Property
		Public Overridable Property Valor_cfg As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Valor_cfg, ColumnNames.Valor_cfg))
			End Get
			Set
		        MyBase.SetString(MyBase.GetField(fields.Valor_cfg, ColumnNames.Valor_cfg), value)
			End Set
		End Property

	
	
		''' <summary>
		''' The s_ properties give a string view with NULL mapping: a NULL column reads as
		''' String.Empty, and assigning String.Empty stores NULL. Example: s_Id_cfg = "" nulls
		''' Id_cfg, while s_Id_cfg = "42" goes through SetIntegerAsString and then the typed Id_cfg
		''' setter.
		''' </summary>
		Public Overridable Property s_Id_cfg As String
			Get
	
					' NULL is checked first, so the typed getter is never asked to read a null
					' column here.
					If MyBase.IsColumnNull(ColumnNames.Id_cfg) Then
						Return String.Empty
					End If
				
    			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Id_cfg, ColumnNames.Id_cfg))
    				
			End Get
			Set
		        
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.Id_cfg)
				Else
					Me.Id_cfg = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property
		Public Overridable Property s_LoginUsr_cfg As String
			Get
	
					If MyBase.IsColumnNull(ColumnNames.LoginUsr_cfg) Then
						Return String.Empty
					End If
				
    			Return MyBase.GetStringAsString(MyBase.GetField(fields.LoginUsr_cfg, ColumnNames.LoginUsr_cfg))
    				
			End Get
			Set
		        
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.LoginUsr_cfg)
				Else
					' For string columns an empty string can't be stored through this property; it
					' always becomes NULL instead.
					Me.LoginUsr_cfg = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property
		Public Overridable Property s_UserControl_cfg As String
			Get
	
					If MyBase.IsColumnNull(ColumnNames.UserControl_cfg) Then
						Return String.Empty
					End If
				
    			Return MyBase.GetByteAsString(MyBase.GetField(fields.UserControl_cfg, ColumnNames.UserControl_cfg))
    				
			End Get
			Set
		        
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.UserControl_cfg)
				Else
					' The converted value is stored through the Byte property, so it has to fit in
					' 0 to 255.
					Me.UserControl_cfg = MyBase.SetByteAsString(value)
				End If
			End Set
		End Property
		Public Overridable Property s_FlagPadrao_cfg As String
			Get
	
					If MyBase.IsColumnNull(ColumnNames.FlagPadrao_cfg) Then
						Return String.Empty
					End If
				
    			Return MyBase.GetByteAsString(MyBase.GetField(fields.FlagPadrao_cfg, ColumnNames.FlagPadrao_cfg))
    				
			End Get
			Set
		        
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.FlagPadrao_cfg)
				Else
					Me.FlagPadrao_cfg = MyBase.SetByteAsString(value)
				End If
			End Set
		End Property
		Public Overridable Property s_Valor_cfg As String
			Get
	
					If MyBase.IsColumnNull(ColumnNames.Valor_cfg) Then
						Return String.Empty
					End If
				
    			Return MyBase.GetStringAsString(MyBase.GetField(fields.Valor_cfg, ColumnNames.Valor_cfg))
    				
			End Get
			Set
		        
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.Valor_cfg)
				Else
					Me.Valor_cfg = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		#Region "Where Clause"
    Private _whereClause As WhereClause = Nothing

    ''' <summary>
    ''' Created on first access and kept for the entity's life, so conditions set through it
    ''' accumulate on the same Query until WhereClauseReset.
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
    ''' Offers one cached WhereParameter per column plus TearOff for extra ones; each is registered
    ''' on the owning entity's Query under its QuerySource.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _entity As BusinessEntity

		''' <summary>
		''' Both halves are needed: clearing the cached fields alone would leave the old parameters
		''' in the Query, and flushing alone would leave the properties returning parameters the
		''' Query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()
			
		  Me._Id_cfg_W = Nothing
		  Me._LoginUsr_cfg_W = Nothing
		  Me._UserControl_cfg_W = Nothing
		  Me._FlagPadrao_cfg_W = Nothing
		  Me._Valor_cfg_W = Nothing
         ' ----- DO NOT DELETE OR MODIFY THIS LINE ----
         Me._entity.Query.FlushWhereParameters()
         ' ----- DO NOT DELETE OR MODIFY THIS LINE ----
		
		End Sub
		
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
			If _tearOff Is Nothing Then
				_tearOff = New TearOffWhereParameter(Me)
			End If
			Return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		''' <summary>
		''' Each property read builds a fresh WhereParameter and registers it at once, so reading
		''' the same property twice adds two conditions on that column, for example a lower and an
		''' upper bound on Id_cfg.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffWhereParameter

	
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Id_cfg() As WhereParameter
				Get
					' The parameter is registered before it is returned, so merely reading this
					' property adds a condition even if the caller never sets a value on it.
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Id_cfg, Parameters.Id_cfg)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property LoginUsr_cfg() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.LoginUsr_cfg, Parameters.LoginUsr_cfg)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property UserControl_cfg() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.UserControl_cfg, Parameters.UserControl_cfg)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property FlagPadrao_cfg() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.FlagPadrao_cfg, Parameters.FlagPadrao_cfg)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Valor_cfg() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Valor_cfg, Parameters.Valor_cfg)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' The first read pulls one parameter through TearOff, and later reads return that same
		''' object, so repeated use of Where.Id_cfg refines one condition instead of adding more.
		''' </summary>
		Public ReadOnly Property Id_cfg() As WhereParameter 
			Get
				If Me._Id_cfg_W Is Nothing Then
					Me._Id_cfg_W = TearOff.Id_cfg
				End If
				Return Me._Id_cfg_W
			End Get
		End Property

		Public ReadOnly Property LoginUsr_cfg() As WhereParameter 
			Get
				If Me._LoginUsr_cfg_W Is Nothing Then
					Me._LoginUsr_cfg_W = TearOff.LoginUsr_cfg
				End If
				Return Me._LoginUsr_cfg_W
			End Get
		End Property

		Public ReadOnly Property UserControl_cfg() As WhereParameter 
			Get
				If Me._UserControl_cfg_W Is Nothing Then
					Me._UserControl_cfg_W = TearOff.UserControl_cfg
				End If
				Return Me._UserControl_cfg_W
			End Get
		End Property

		Public ReadOnly Property FlagPadrao_cfg() As WhereParameter 
			Get
				If Me._FlagPadrao_cfg_W Is Nothing Then
					Me._FlagPadrao_cfg_W = TearOff.FlagPadrao_cfg
				End If
				Return Me._FlagPadrao_cfg_W
			End Get
		End Property

		Public ReadOnly Property Valor_cfg() As WhereParameter 
			Get
				If Me._Valor_cfg_W Is Nothing Then
					Me._Valor_cfg_W = TearOff.Valor_cfg
				End If
				Return Me._Valor_cfg_W
			End Get
		End Property


			''' <summary>
			''' Nothing means no parameter has been registered for that column since the clause was
			''' created or last reset.
			''' </summary>
			Private _Id_cfg_W As WhereParameter = Nothing
			Private _LoginUsr_cfg_W As WhereParameter = Nothing
			Private _UserControl_cfg_W As WhereParameter = Nothing
			Private _FlagPadrao_cfg_W As WhereParameter = Nothing
			Private _Valor_cfg_W As WhereParameter = Nothing

		Private _tearOff As TearOffWhereParameter = Nothing
    End Class

    #End Region	
	
	#Region "Aggregate Clause"

    ''' <summary>
    ''' Uses the same lazy single-instance pattern as Where; aggregate parameters go to the shared
    ''' Query via AddAggregateParameter.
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

	<System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause    
	
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _entity As BusinessEntity

		''' <summary>
		''' Clears the per-column cache and flushes the Query's aggregate parameters, keeping the
		''' two in step just as WhereClauseReset does.
		''' </summary>
		Public Sub AggregateClauseReset()

		  Me._Id_cfg_W = Nothing
		  Me._LoginUsr_cfg_W = Nothing
		  Me._UserControl_cfg_W = Nothing
		  Me._FlagPadrao_cfg_W = Nothing
		  Me._Valor_cfg_W = Nothing
         Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
			If _tearOff Is Nothing Then
				_tearOff = New TearOffAggregateParameter(Me)
			End If
			Return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		''' <summary>
		''' As with the where tear-off, each read creates and registers a new AggregateParameter, so
		''' one column can carry more than one aggregate.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffAggregateParameter

	
			Public Sub New(Byval clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property Id_cfg() As AggregateParameter
			Get
				' Unlike AddWhereParemeter, AddAggregateParameter is not given QuerySource.
				Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Id_cfg, Parameters.Id_cfg)
				Me._clause._entity.Query.AddAggregateParameter(aggParam)
				Return aggParam
			End Get
		End Property

		Public ReadOnly Property LoginUsr_cfg() As AggregateParameter
			Get
				Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.LoginUsr_cfg, Parameters.LoginUsr_cfg)
				Me._clause._entity.Query.AddAggregateParameter(aggParam)
				Return aggParam
			End Get
		End Property

		Public ReadOnly Property UserControl_cfg() As AggregateParameter
			Get
				Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.UserControl_cfg, Parameters.UserControl_cfg)
				Me._clause._entity.Query.AddAggregateParameter(aggParam)
				Return aggParam
			End Get
		End Property

		Public ReadOnly Property FlagPadrao_cfg() As AggregateParameter
			Get
				Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.FlagPadrao_cfg, Parameters.FlagPadrao_cfg)
				Me._clause._entity.Query.AddAggregateParameter(aggParam)
				Return aggParam
			End Get
		End Property

		Public ReadOnly Property Valor_cfg() As AggregateParameter
			Get
				Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Valor_cfg, Parameters.Valor_cfg)
				Me._clause._entity.Query.AddAggregateParameter(aggParam)
				Return aggParam
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' One aggregate per column is cached here until AggregateClauseReset clears it.
		''' </summary>
		Public ReadOnly Property Id_cfg() As AggregateParameter 
			Get
				If _Id_cfg_W Is Nothing Then
					_Id_cfg_W = TearOff.Id_cfg
				End If
				Return _Id_cfg_W
			End Get
		End Property

		Public ReadOnly Property LoginUsr_cfg() As AggregateParameter 
			Get
				If _LoginUsr_cfg_W Is Nothing Then
					_LoginUsr_cfg_W = TearOff.LoginUsr_cfg
				End If
				Return _LoginUsr_cfg_W
			End Get
		End Property

		Public ReadOnly Property UserControl_cfg() As AggregateParameter 
			Get
				If _UserControl_cfg_W Is Nothing Then
					_UserControl_cfg_W = TearOff.UserControl_cfg
				End If
				Return _UserControl_cfg_W
			End Get
		End Property

		Public ReadOnly Property FlagPadrao_cfg() As AggregateParameter 
			Get
				If _FlagPadrao_cfg_W Is Nothing Then
					_FlagPadrao_cfg_W = TearOff.FlagPadrao_cfg
				End If
				Return _FlagPadrao_cfg_W
			End Get
		End Property

		Public ReadOnly Property Valor_cfg() As AggregateParameter 
			Get
				If _Valor_cfg_W Is Nothing Then
					_Valor_cfg_W = TearOff.Valor_cfg
				End If
				Return _Valor_cfg_W
			End Get
		End Property

	
			Private _Id_cfg_W As AggregateParameter = Nothing
			Private _LoginUsr_cfg_W As AggregateParameter = Nothing
			Private _UserControl_cfg_W As AggregateParameter = Nothing
			Private _FlagPadrao_cfg_W As AggregateParameter = Nothing
			Private _Valor_cfg_W As AggregateParameter = Nothing

		Private _tearOff As TearOffAggregateParameter = Nothing
    End Class

    #End Region	

	''' <summary>
	''' Builds INSERT ... VALUES followed by SELECT ? = SCOPE_IDENTITY(), so the new identity comes
	''' back through an output parameter in the same command.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
	
	'INSERT

		Dim cmd As Command = New CommandClass()
		
		Dim strColumns As StringBuilder = New StringBuilder
		
		Dim strValues As StringBuilder = New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' CreateParameters appends LoginUsr_cfg, UserControl_cfg, FlagPadrao_cfg, Valor_cfg and
        ' then Id_cfg. ADO binds ? markers by position, so this order has to match the markers in
        ' the text.
        CreateParameters(cmd)
		
		' so adiciona os campos que vao receber algum valor
        For Each objParam As Parameter In cmd.Parameters
			' Id_cfg is left out of the column list because the database assigns it. Trace: the
			' loop yields "[LoginUsr_cfg],[UserControl_cfg],[FlagPadrao_cfg],[Valor_cfg]," and
			' "?,?,?,?,".
			If ( objParam.Name <> Parameters.Id_cfg.Name ) Then
				strColumns.Append("[")
				' Column names come from parameter names with the @ stripped, so "@Valor_cfg"
				' becomes [Valor_cfg].
				strColumns.Append(objParam.Name.Replace("@",""))
				strColumns.Append("],")
				strValues.Append("?,")
			End If
		Next

		Dim objParamId As Parameter = New ParameterClass()

		' Marking Id_cfg as output lets the fifth ?, the one in the SELECT, receive
		' SCOPE_IDENTITY().
		cmd.Parameters(Parameters.Id_cfg.Name).Direction = ParameterDirectionEnum.adParamOutput


		
        ' ToString(0, Length - 1) trims the trailing comma from each list, and the last format
        ' argument is the literal "?". The result is INSERT INTO [ConfigPadroesUsuario] (four
        ' columns) VALUES (?,?,?,?) SELECT ? = SCOPE_IDENTITY(). Neither list is ever empty, since
        ' CreateParameters always appends four non-key parameters.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & _
            " SELECT {3} = SCOPE_IDENTITY() " & _
            " ", Me.QuerySource, strColumns.ToString(0, strColumns.Length - 1), strValues.ToString(0, strValues.Length - 1), "?")

        Return cmd

    End Function	
	Protected Overrides Function GetUpdateCommand() As Command
	
		'UPDATE
        Dim cmd As Command = New CommandClass()
		
        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)
		
        ' All five parameters, in CreateParameters order, go to GetSQLUpdate, which produces the
        ' statement text from them.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		
		Return cmd
		
	End Function
	
	Protected Overrides Function GetDeleteCommand() As Command
	
        Dim sql As StringBuilder = New StringBuilder()

		
		'DELETE
        Dim cmd As Command = New CommandClass()
		
        cmd.CommandType = CommandTypeEnum.adCmdText
		
		' Only the key parameter is appended. Its text from CriaDeclaracaoParametros goes ahead of
		' the DELETE, followed by the WHERE from GetWherePrimaryKey.
		cmd.Parameters.Append(Parameters.Id_cfg)
		
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

           cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "]" & " WHERE " & Me.GetWherePrimaryKey()
		
		Return cmd
		
	End Function

	''' <summary>
	''' Order matters: the insert command binds by position and expects Id_cfg last, after the four
	''' columns in its VALUES list.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
	
			cmd.Parameters.Append(_ConfigPadroesUsuario.Parameters.LoginUsr_cfg)
		
			cmd.Parameters.Append(_ConfigPadroesUsuario.Parameters.UserControl_cfg)
		
			cmd.Parameters.Append(_ConfigPadroesUsuario.Parameters.FlagPadrao_cfg)
		
			cmd.Parameters.Append(_ConfigPadroesUsuario.Parameters.Valor_cfg)
		
			cmd.Parameters.Append(_ConfigPadroesUsuario.Parameters.Id_cfg)
		
	End Sub

	''' <summary>
	''' Id_cfg is both the sole key column and the identity column, which is why the insert leaves
	''' it out and reads it back.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()

        Return New String() {"Id_cfg"}

    End Function

	Protected Overrides Function GetIdentityField() As String
	
		Return "Id_cfg"
		
	End Function


	' Metodos pra navegar, usando um item
	' so. 
	Public Sub Item(ByVal Index As Integer)
		
    ' Any index at or past RowCount rewinds and then moves RowCount - 1 times, which leaves the
    ' cursor on the last row. An index of zero or less stays on the first row.
    If (Index >= RowCount) Then
        Me.Rewind()
		Dim j As Integer
		' Running 0 To RowCount - 2 makes RowCount - 1 moves; with RowCount 0 or 1 the loop runs
		' zero times.
		For j = 0 To RowCount - 2
			Me.MoveNext()
		Next

    ElseIf Index <= 0 Then
        Me.Rewind()
    Else
        ' Rewinds, then moves Index times. Example: Index 2 makes two MoveNext calls and lands on
        ' the third row.
        Me.Rewind()
		Dim j As Integer
		For j = 0 To Index - 1
			Me.MoveNext()
		Next
	End If
	End Sub

   Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' Created once and handed to Query.SetJoins on first access, so the Query and this property
	''' share the same list; later reads return it without registering again.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
      Get
        If (_joins Is Nothing) Then
          _joins = New JoinsProxy()
          Query.SetJoins(CType(_joins, ListJoinsParameter))
        End If
        Return _joins
      End Get
	End Property

	#Region "Join Clause"

    ''' <summary>
    ''' Wraps one JoinParameter; its per-column properties reuse the conditions stored in that
    ''' JoinParameter, keyed by column name.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause    

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter

        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
            If _tearOff Is Nothing Then
                _tearOff = New TearOffJoinParameter(Me._joinparameter)

            End If
            Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds the named column from the joined table to this join's result columns.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)

            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)

        End Sub

        Public Sub ClearResultColumn()

            _joinparameter.ClearResultColumnFromJoinedTable()

        End Sub

        ''' <summary>
        ''' Clears the stored conditions and the cached ones together, so the properties don't hand
        ''' back conditions that are no longer in the dictionary.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Id_cfg_J = Nothing
            _LoginUsr_cfg_J = Nothing
            _UserControl_cfg_J = Nothing
            _FlagPadrao_cfg_J = Nothing
            _Valor_cfg_J = Nothing

        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition
            Dim jc As JoinCondition
            Dim ColumnName As String

            ' With no source clause, the bare column name is the key. With one, the name is
            ' qualified by its alias, e.g. alias "u" and parameter "@LoginUsr_cfg" give
            ' "[u].[LoginUsr_cfg]".
            If FromJoinClause Is Nothing Then
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "]." & "[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' An existing condition under the same key is returned as it is, so a different
            ' Operand passed later is not applied to it.
            If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                jc = _joinparameter.JoinConditions(ColumnName)
            Else
                jc = New JoinCondition(ColumnName, ColumnParameter, Nothing, Operand)
                _joinparameter.AddJoinCondition(jc)
            End If

            Return jc

        End Function

		''' <summary>
		''' The first read fetches through TearOff, which itself returns any condition already
		''' stored under the column name.
		''' </summary>
		Public ReadOnly Property Id_cfg() As JoinCondition 
			Get
				If _Id_cfg_J Is Nothing Then
					_Id_cfg_J = TearOff.Id_cfg
				End If
				Return _Id_cfg_J
			End Get
		End Property

		Public ReadOnly Property LoginUsr_cfg() As JoinCondition 
			Get
				If _LoginUsr_cfg_J Is Nothing Then
					_LoginUsr_cfg_J = TearOff.LoginUsr_cfg
				End If
				Return _LoginUsr_cfg_J
			End Get
		End Property

		Public ReadOnly Property UserControl_cfg() As JoinCondition 
			Get
				If _UserControl_cfg_J Is Nothing Then
					_UserControl_cfg_J = TearOff.UserControl_cfg
				End If
				Return _UserControl_cfg_J
			End Get
		End Property

		Public ReadOnly Property FlagPadrao_cfg() As JoinCondition 
			Get
				If _FlagPadrao_cfg_J Is Nothing Then
					_FlagPadrao_cfg_J = TearOff.FlagPadrao_cfg
				End If
				Return _FlagPadrao_cfg_J
			End Get
		End Property

		Public ReadOnly Property Valor_cfg() As JoinCondition 
			Get
				If _Valor_cfg_J Is Nothing Then
					_Valor_cfg_J = TearOff.Valor_cfg
				End If
				Return _Valor_cfg_J
			End Get
		End Property

		''' <summary>
		''' Each property looks up the column name in the JoinParameter's conditions and creates an
		''' Equal condition tied to table ConfigPadroesUsuario only if none exists, so repeated
		''' reads never add duplicates.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Id_cfg() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Id_cfg) Then
						jc = _clause.JoinConditions(ColumnNames.Id_cfg)
					Else
						jc = New JoinCondition(ColumnNames.Id_cfg, Parameters.Id_cfg, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigPadroesUsuario")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property LoginUsr_cfg() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.LoginUsr_cfg) Then
						jc = _clause.JoinConditions(ColumnNames.LoginUsr_cfg)
					Else
						jc = New JoinCondition(ColumnNames.LoginUsr_cfg, Parameters.LoginUsr_cfg, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigPadroesUsuario")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property UserControl_cfg() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.UserControl_cfg) Then
						jc = _clause.JoinConditions(ColumnNames.UserControl_cfg)
					Else
						jc = New JoinCondition(ColumnNames.UserControl_cfg, Parameters.UserControl_cfg, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigPadroesUsuario")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property FlagPadrao_cfg() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.FlagPadrao_cfg) Then
						jc = _clause.JoinConditions(ColumnNames.FlagPadrao_cfg)
					Else
						jc = New JoinCondition(ColumnNames.FlagPadrao_cfg, Parameters.FlagPadrao_cfg, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigPadroesUsuario")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property Valor_cfg() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Valor_cfg) Then
						jc = _clause.JoinConditions(ColumnNames.Valor_cfg)
					Else
						jc = New JoinCondition(ColumnNames.Valor_cfg, Parameters.Valor_cfg, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigPadroesUsuario")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Private _clause As JoinParameter
		End Class

	
			Private _Id_cfg_J As JoinCondition = Nothing
			Private _LoginUsr_cfg_J As JoinCondition = Nothing
			Private _UserControl_cfg_J As JoinCondition = Nothing
			Private _FlagPadrao_cfg_J As JoinCondition = Nothing
			Private _Valor_cfg_J As JoinCondition = Nothing

		Private _tearOff As TearOffJoinParameter = Nothing

        Private _joinparameter As JoinParameter

    End Class



    ''' <summary>
    ''' The indexer wraps the stored JoinParameter in a new JoinClause on each call, or returns
    ''' Nothing for an unknown alias. The wrapper's cached fields don't outlive the call, but its
    ''' conditions do, since they live in the JoinParameter.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If
				
				Return Nothing
			End Get
		End Property
    End Class

	#End Region
	
	
		''' <summary>
		''' Validates the data.  Throws <see cref="ExceptionValoresInvalidos"/> when raised.
		''' </summary>
		Private Sub ValidaDados(ByVal objConfigPadroesUsuarioInfo as ConfigPadroesUsuarioInfo)
		
			' A bare Throw rethrows the same exception with its original stack, so callers see the
			' ExceptionValoresInvalidos raised by ValidaDadosNotNull.
			Try
				ValidaDadosNotNull(objConfigPadroesUsuarioInfo)
				
			Catch ex As Exception
				Throw 
			End Try

		End Sub

		Private Sub ValidaDELETE(ByVal id_cfg As Integer)

		End Sub

    ''' <summary>
    ''' Validates the NOT NULL data. Throws <see cref="ExceptionValoresInvalidos"/> when raised.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objConfigPadroesUsuarioInfo As ConfigPadroesUsuarioInfo)
        ' Names of failing columns are collected with trailing commas, e.g. "LoginUsr_cfg,".
        Dim msgErro As String = ""

        Try
          
            'Não remover esta passagem, pois ela valida os campos NOT NULL do Banco de Dados
            If (objConfigPadroesUsuarioInfo.LoginUsr_cfg Is Nothing) Then msgErro &= "LoginUsr_cfg,"

            'Verifica mensagem de erro
            If msgErro <> "" Then
               ' One exception carries every missing column, and LoginUsr_cfg is the only one
               ' checked.
               Throw New ExceptionValoresInvalidos("", msgErro)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

		' Métodos CRUD básicos e necessários, que são ecapsulados por método específico da BU do funcional
		Public Overloads Sub AddNew(ByVal objConfigPadroesUsuarioInfo as ConfigPadroesUsuarioInfo) 
			
			Try
				
			    ' Validation runs before any row is added, so a rejected info leaves the recordset
			    ' untouched.
			    ValidaDados(objConfigPadroesUsuarioInfo)
				
				' Verifica se item JA EXISTE
				If (RowCount() <> 0) Then
                	' With rows loaded, FindByPrimaryKey positions on the row whose key matches,
                	' and that row is overwritten below instead of a new one being added. Example:
                	' if key 7 is already loaded, its fields are replaced; if key 8 is missing,
                	' the view is at EOF and a new row is added.
                	FindByPrimaryKey(objConfigPadroesUsuarioInfo)
					If (Me.DefaultView.EOF) Then
                		MyBase.AddNew()
        			End If
				Else
					MyBase.AddNew()
				End If
					
				' Campos do Insert
				Me.LoginUsr_cfg = objConfigPadroesUsuarioInfo.LoginUsr_cfg
				' Id_cfg is not copied; only the non-key columns are set.
				Me.UserControl_cfg = objConfigPadroesUsuarioInfo.UserControl_cfg
				Me.FlagPadrao_cfg = objConfigPadroesUsuarioInfo.FlagPadrao_cfg
				
			  
							' A null Valor_cfg on the info becomes a NULL column instead of going
							' through the typed setter.
							If (objConfigPadroesUsuarioInfo.IsColumnNull(objConfigPadroesUsuarioInfo.ColumnNames().Valor_cfg)) Then
                      			 MyBase.SetColumnNull(objConfigPadroesUsuarioInfo.ColumnNames().Valor_cfg)
                   			Else
                      			 Me.Valor_cfg = objConfigPadroesUsuarioInfo.Valor_cfg
                   			End If
				
			Catch ex As Exception
				Throw 
			End Try
		
		End Sub
		
		Public Function Insert(ByVal objConfigPadroesUsuarioInfo as ConfigPadroesUsuarioInfo) As Integer 
			
			Try
				
			    ValidaDados(objConfigPadroesUsuarioInfo)
				
				' The value is read from the info after MyBase.Insert, so any key the base call
				' writes back into it is what gets returned.
				MyBase.Insert(objConfigPadroesUsuarioInfo)
				
				Return objConfigPadroesUsuarioInfo.Id_cfg
				
			Catch ex As Exception
				Throw 
			End Try
		
		End Function
		
		Public Sub Alter(ByVal objConfigPadroesUsuarioInfo as ConfigPadroesUsuarioInfo)
			
			Try
				
			    ValidaDados(objConfigPadroesUsuarioInfo)
				
				MyBase.Alter(objConfigPadroesUsuarioInfo)	
				
			Catch ex As Exception
				Throw 
			End Try
		
		End Sub
		
		Public Sub Delete(ByVal id_cfg As Integer) 
			
			Try
				
				ValidaDELETE(id_cfg)
				
				' Only the key is filled, which is all the overload below reads.
				Dim tmp As ConfigPadroesUsuarioInfo = New ConfigPadroesUsuarioInfo()
		
				tmp.Id_cfg = id_cfg
				Delete(tmp)	
				
			Catch ex As Exception
				Throw
			End Try
		
		End Sub
		
		Public Sub Delete(ByVal objConfigPadroesUsuarioInfo As ConfigPadroesUsuarioInfo)
		
			Dim objConfigPadroesUsuario As  ConfigPadroesUsuario = New ConfigPadroesUsuario()
			
			Try
				
				ValidaDELETE(objConfigPadroesUsuarioInfo.Id_cfg)
				
				
				' The database delete comes first, and the local recordset is touched afterwards
				' only when rows are loaded.
				MyBase.Delete(objConfigPadroesUsuarioInfo)	
				If (RowCount() <> 0) Then
                    ' Position and filter are saved because FindByPrimaryKey moves the cursor;
                    ' RestaurarPosicaoFiltro puts them back after the local row is removed.
                    ArmazenarPosicaoEFiltro()
					
					Dim tmp As ConfigPadroesUsuarioInfo = New ConfigPadroesUsuarioInfo()
					
					tmp.Id_cfg = objConfigPadroesUsuarioInfo.Id_cfg
					FindByPrimaryKey(tmp)
					
					If (Not Me.DefaultView.EOF) Then
						' Removes the matching row from the local recordset and accepts that
						' change for the current row only.
						Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
						Me.AcceptChanges(AffectEnum.adAffectCurrent)
					End If	
					
					RestaurarPosicaoFiltro()
				End If
				
			Catch ex As Exception
				Throw
			End Try
		
		End Sub
		
		Public Function GetInfoData() As ConfigPadroesUsuarioInfo
			
			Dim objConfigPadroesUsuarioInfo As ConfigPadroesUsuarioInfo = new ConfigPadroesUsuarioInfo()
			
				' This is skipped when BOF or EOF is set, which means there is no current
				' row. The info is then returned with its default values.
				If (Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF)  Then
					
					objConfigPadroesUsuarioInfo.Id_cfg = Me.Id_cfg
					objConfigPadroesUsuarioInfo.LoginUsr_cfg = Me.LoginUsr_cfg
					
						objConfigPadroesUsuarioInfo.UserControl_cfg = Me.UserControl_cfg
					
						objConfigPadroesUsuarioInfo.FlagPadrao_cfg = Me.FlagPadrao_cfg
					
					
						' When the column is NULL, Valor_cfg keeps the info's default.
						If Not IsColumnNull(ColumnNames.Valor_cfg) Then
							objConfigPadroesUsuarioInfo.Valor_cfg = Me.Valor_cfg
					   	End If
					
				End If
			
			Return objConfigPadroesUsuarioInfo

		End Function
		
	#Region "Parameters"
		''' <summary>
		''' Each property read makes a new Parameter, so commands never share parameter objects; the
		''' names carry the @ that the insert builder strips. Sizes follow the column types: 8 for
		''' the VarChar login, Integer.MaxValue for the Text column and 0 for fixed-size types.
		''' </summary>
		<ComVisible(False)> _
		Public Class Parameters
		
	
			Public Shared ReadOnly Property Id_cfg() As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Id_cfg", SqlDbType.Int, 0)
				End Get
			End Property

			Public Shared ReadOnly Property LoginUsr_cfg() As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@LoginUsr_cfg", SqlDbType.VarChar, 8)
				End Get
			End Property

			Public Shared ReadOnly Property UserControl_cfg() As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@UserControl_cfg", SqlDbType.TinyInt, 0)
				End Get
			End Property

			Public Shared ReadOnly Property FlagPadrao_cfg() As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@FlagPadrao_cfg", SqlDbType.TinyInt, 0)
				End Get
			End Property

			Public Shared ReadOnly Property Valor_cfg() As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Valor_cfg", SqlDbType.Text, Integer.MaxValue)
				End Get
			End Property


	
		End Class
		#End Region	

		''' <summary>
		''' A mirror of ColumnNames built from instance properties and exposed through ComClass, for
		''' callers that can't read the ComVisible(False) constants.
		''' </summary>
		<ComClass()> _
		Public Class ConfigPadroesUsuarioColumnNames

			Public ReadOnly Property Id_cfg() As String
				Get
					Return "Id_cfg"
				End Get
			End Property

			Public ReadOnly Property LoginUsr_cfg() As String
				Get
					Return "LoginUsr_cfg"
				End Get
			End Property

			Public ReadOnly Property UserControl_cfg() As String
				Get
					Return "UserControl_cfg"
				End Get
			End Property

			Public ReadOnly Property FlagPadrao_cfg() As String
				Get
					Return "FlagPadrao_cfg"
				End Get
			End Property

			Public ReadOnly Property Valor_cfg() As String
				Get
					Return "Valor_cfg"
				End Get
			End Property

		End Class

		''' <summary>
		''' These constants serve across this file as dictionary keys, IsColumnNull arguments and
		''' GetField column names.
		''' </summary>
		<ComVisible(false)> _
		Public Class ColumnNames
			
				Public Const Id_cfg As String = "Id_cfg"
				Public Const LoginUsr_cfg As String = "LoginUsr_cfg"
				Public Const UserControl_cfg As String = "UserControl_cfg"
				Public Const FlagPadrao_cfg As String = "FlagPadrao_cfg"
				Public Const Valor_cfg As String = "Valor_cfg"

		End Class

    ''' <summary>
    ''' Holds one Field per column; the typed and s_ properties pass these slots to GetField.
    ''' </summary>
    Private Class MyFields
	
				Public Property Id_cfg As Field
				Public Property LoginUsr_cfg As Field
				Public Property UserControl_cfg As Field
				Public Property FlagPadrao_cfg As Field
				Public Property Valor_cfg As Field

	End Class

End Class
