' Maps the ManifestoEletronicoContratante table onto a row-set entity: a recordset of rows keyed
' by the identity column Num_mec, plus three more numeric columns. Typed and string properties
' read and write the current row. Where, Aggregate and Joins hand out lazily cached parameter
' objects that register themselves in the entity's shared Query as they are first touched. Insert,
' update and delete commands are built from one parameter list whose order must match the
' positional placeholders. The methods that take an info object move values between that object
' and the loaded rows, and the Delete overloads also remove the matching row from the loaded set.
Imports System.Collections.Specialized
Imports System.Text
Imports Talledex.UAU.DAL

Public MustInherit Class _ManifestoEletronicoContratante
	Inherits SqlClientEntity
		
    Public Sub New() 
        ' QuerySource is the table name that every SQL string in this class is built from,
        ' including LoadAll, LoadByPrimaryKey, the insert and delete commands, and the Where
        ' parameters.
        Me.QuerySource = "ManifestoEletronicoContratante"
    End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
						
	End Sub

	Public Function LoadAll() As Boolean

		Dim parameters As ListDictionary = Nothing
		
    	' parameters is Nothing because this statement has no placeholders; every row and column
    	' of the table is loaded.
    	Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal Num_mec As Integer) As Boolean
		Dim parameters As ListDictionary = New ListDictionary()
		Dim sqlDeclaraVariaveis As String = ""
		Dim sqlAtribuiVariaveis As String = ""
		' This is the only parameter, so the generated declarations cover just the key column.
		parameters.Add(_ManifestoEletronicoContratante.Parameters.Num_mec,Num_mec)


		sqlDeclaraVariaveis = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' sqlAtribuiVariaveis is still empty here, so this line ends at "WHERE ". The key
		' condition is attached at the final LoadFromSql call. For key 15 the text becomes the
		' declarations, then "SELECT * FROM [ManifestoEletronicoContratante] WHERE ", then the
		' primary-key condition from GetWherePrimaryKey.
		sqlDeclaraVariaveis &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlAtribuiVariaveis

		sqlAtribuiVariaveis = Me.GetWherePrimaryKey()


		Return MyBase.LoadFromSql((sqlDeclaraVariaveis & sqlAtribuiVariaveis), parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	Private myColumnNames As ManifestoEletronicoContratanteColumnNames
	''' <summary>
	''' Returns one column-name object per entity, created on first call. It serves COM callers,
	''' which cannot reach the Const members of ColumnNames.
	''' </summary>
	Public Function ColumnNamesCOM() As ManifestoEletronicoContratanteColumnNames
		If myColumnNames Is Nothing Then
			myColumnNames = New ManifestoEletronicoContratanteColumnNames()
		End If
		Return myColumnNames
	End Function

	''' <summary>
	''' Each read-only property returns its column name as a string, which COM clients can read
	''' through this ComClass.
	''' </summary>
	<ComClass()> _
	Public Class ManifestoEletronicoContratanteColumnNames

		Public Sub New()
		End Sub

		Public ReadOnly Property Num_mec As String
			Get
				Return "Num_mec"
			End Get
		End Property

		Public ReadOnly Property EmpresaMe_mec As String
			Get
				Return "EmpresaMe_mec"
			End Get
		End Property

		Public ReadOnly Property NumMe_mec As String
			Get
				Return "NumMe_mec"
			End Get
		End Property

		Public ReadOnly Property CodPesContratante_mec As String
			Get
				Return "CodPesContratante_mec"
			End Get
		End Property
	End Class

#Region "ColumnNames"
	''' <summary>
	''' Compile-time column names used as keys by the Where, Aggregate and Join parameters below.
	''' They must match the database column names exactly.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class ColumnNames
	
	
		Public Const Num_mec As String = "Num_mec"
		Public Const EmpresaMe_mec As String = "EmpresaMe_mec"
		Public Const NumMe_mec As String = "NumMe_mec"
		Public Const CodPesContratante_mec As String = "CodPesContratante_mec"
	End Class
#End Region	

#Region "Properties" 
	''' <summary>
	''' Typed accessors for the current row. Each one passes its slot in fields and the column name
	''' to the base getter or setter, so it reads or writes whichever row the cursor is on.
	''' </summary>
	Public Overridable Property Num_mec As Integer
		Get
			Return MyBase.GetInteger(Me.GetField(fields.Num_mec, "Num_mec"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(Me.GetField(fields.Num_mec, "Num_mec"),Value)
		End Set
	End Property
	
	Public Overridable Property EmpresaMe_mec As Short
		Get
			Return MyBase.GetShort(Me.GetField(fields.EmpresaMe_mec, "EmpresaMe_mec"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(Me.GetField(fields.EmpresaMe_mec, "EmpresaMe_mec"),Value)
		End Set
	End Property
	
	Public Overridable Property NumMe_mec As Integer
		Get
			Return MyBase.GetInteger(Me.GetField(fields.NumMe_mec, "NumMe_mec"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(Me.GetField(fields.NumMe_mec, "NumMe_mec"),Value)
		End Set
	End Property
	
	Public Overridable Property CodPesContratante_mec As Integer
		Get
			Return MyBase.GetInteger(Me.GetField(fields.CodPesContratante_mec, "CodPesContratante_mec"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(Me.GetField(fields.CodPesContratante_mec, "CodPesContratante_mec"),Value)
		End Set
	End Property
	

	''' <summary>
	''' String forms of the columns. An empty string stands for database NULL in both directions, so
	''' "" and "0" differ: "" clears the column, while "0" stores zero. Non-empty text is converted
	''' by the base helper and then stored through the typed property.
	''' </summary>
	Public Overridable Property s_Num_mec As String
		Get
			If IsColumnNull("Num_mec") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(Me.GetField(fields.Num_mec, "Num_mec"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				SetColumnNull("Num_mec")
			Else
				Num_mec = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_EmpresaMe_mec As String
		Get
			If IsColumnNull("EmpresaMe_mec") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(Me.GetField(fields.EmpresaMe_mec, "EmpresaMe_mec"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				SetColumnNull("EmpresaMe_mec")
			Else
				' Conversion goes through the Short helper because EmpresaMe_mec is a SmallInt
				' column.
				EmpresaMe_mec = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_NumMe_mec As String
		Get
			If IsColumnNull("NumMe_mec") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(Me.GetField(fields.NumMe_mec, "NumMe_mec"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				SetColumnNull("NumMe_mec")
			Else
				NumMe_mec = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_CodPesContratante_mec As String
		Get
			If IsColumnNull("CodPesContratante_mec") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(Me.GetField(fields.CodPesContratante_mec, "CodPesContratante_mec"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				SetColumnNull("CodPesContratante_mec")
			Else
				CodPesContratante_mec = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on the entity's Query. Each filter is registered under QuerySource
    ''' the moment it is created.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

		' TearOff's
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

	
			Public ReadOnly Property Num_mec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_mec, Parameters.Num_mec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaMe_mec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaMe_mec, Parameters.EmpresaMe_mec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumMe_mec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMe_mec, Parameters.NumMe_mec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPesContratante_mec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPesContratante_mec, Parameters.CodPesContratante_mec, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class

		''' <summary>
		''' Created once per clause, holding a back reference to this clause so that its properties
		''' can reach the entity's Query.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Cached accessors. The first read registers a filter through TearOff, and later reads
        ''' return that same object without adding another. So Where.Num_mec touched three times
        ''' yields a single filter.
        ''' </summary>
        Public ReadOnly Property Num_mec() As WhereParameter 
            Get
				If _Num_mec_W Is Nothing Then
					_Num_mec_W = TearOff.Num_mec
				End If
				Return _Num_mec_W
			End Get
        End Property

        Public ReadOnly Property EmpresaMe_mec() As WhereParameter 
            Get
				If _EmpresaMe_mec_W Is Nothing Then
					_EmpresaMe_mec_W = TearOff.EmpresaMe_mec
				End If
				Return _EmpresaMe_mec_W
			End Get
        End Property

        Public ReadOnly Property NumMe_mec() As WhereParameter 
            Get
				If _NumMe_mec_W Is Nothing Then
					_NumMe_mec_W = TearOff.NumMe_mec
				End If
				Return _NumMe_mec_W
			End Get
        End Property

        Public ReadOnly Property CodPesContratante_mec() As WhereParameter 
            Get
				If _CodPesContratante_mec_W Is Nothing Then
					_CodPesContratante_mec_W = TearOff.CodPesContratante_mec
				End If
				Return _CodPesContratante_mec_W
			End Get
        End Property

		Private _Num_mec_W As WhereParameter = Nothing
		Private _EmpresaMe_mec_W As WhereParameter = Nothing
		Private _NumMe_mec_W As WhereParameter = Nothing
		Private _CodPesContratante_mec_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears both the cached accessors and the Query's filters. Clearing only the Query would
        ''' leave the caches pointing at filters no longer in it, and later reads would not register
        ''' anything.
        ''' </summary>
        Public Sub WhereClauseReset()

			_Num_mec_W = Nothing
			_EmpresaMe_mec_W = Nothing
			_NumMe_mec_W = Nothing
			_CodPesContratante_mec_W = Nothing
			Me._entity.Query.FlushWhereParameters()

        End Sub
	
        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' One WhereClause per entity, created on first access, so its cached filters persist until
    ''' WhereClauseReset.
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
	''' Same pattern as WhereClause, applied to aggregate columns. AddAggregateParameter takes no
	''' table name, unlike AddWhereParemeter.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffAggregateParameter

		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property Num_mec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_mec, Parameters.Num_mec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaMe_mec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaMe_mec, Parameters.EmpresaMe_mec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumMe_mec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMe_mec, Parameters.NumMe_mec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPesContratante_mec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPesContratante_mec, Parameters.CodPesContratante_mec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class

    	
        ''' <summary>
        ''' Cached aggregate accessors. Only the first read per column adds to the Query until
        ''' AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Num_mec() As AggregateParameter 
            Get
				If _Num_mec_W Is Nothing Then
					_Num_mec_W = TearOff.Num_mec
				End If
				Return _Num_mec_W
			End Get
        End Property

        Public ReadOnly Property EmpresaMe_mec() As AggregateParameter 
            Get
				If _EmpresaMe_mec_W Is Nothing Then
					_EmpresaMe_mec_W = TearOff.EmpresaMe_mec
				End If
				Return _EmpresaMe_mec_W
			End Get
        End Property

        Public ReadOnly Property NumMe_mec() As AggregateParameter 
            Get
				If _NumMe_mec_W Is Nothing Then
					_NumMe_mec_W = TearOff.NumMe_mec
				End If
				Return _NumMe_mec_W
			End Get
        End Property

        Public ReadOnly Property CodPesContratante_mec() As AggregateParameter 
            Get
				If _CodPesContratante_mec_W Is Nothing Then
					_CodPesContratante_mec_W = TearOff.CodPesContratante_mec
				End If
				Return _CodPesContratante_mec_W
			End Get
        End Property

		Private _Num_mec_W As AggregateParameter = Nothing
		Private _EmpresaMe_mec_W As AggregateParameter = Nothing
		Private _NumMe_mec_W As AggregateParameter = Nothing
		Private _CodPesContratante_mec_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the caches and the Query's aggregates together, for the same reason as
        ''' WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

			_Num_mec_W = Nothing
			_EmpresaMe_mec_W = Nothing
			_NumMe_mec_W = Nothing
			_CodPesContratante_mec_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

        End Sub
    	
		Private _entity As BusinessEntity
	End Class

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

	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim strColumns As StringBuilder = New StringBuilder()
		Dim strValues As StringBuilder = New StringBuilder()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		CreateParameters(cmd)
		Dim p As UAUADODB.Parameter
		' With parameters in the order EmpresaMe, NumMe, CodPes, Num_mec, the loop skips @Num_mec
		' and builds "[EmpresaMe_mec],[NumMe_mec],[CodPesContratante_mec]," and "?,?,?,". The
		' trailing comma of each is dropped in the Format call below.
		For Each p In cmd.Parameters
			If p.Name <> Parameters.Num_mec.Name Then
				strColumns.Append("[")
				strColumns.Append(p.Name.Replace("@", ""))
				strColumns.Append("],")
				strValues.Append("?,")
			End If
		Next

		Dim cmdRetorno As UAUADODB.ParameterClass
		cmdRetorno = New UAUADODB.ParameterClass()
		' Num_mec becomes an output parameter. It binds to the fourth "?", the one in "SELECT ? =
		' SCOPE_IDENTITY()", which works only because CreateParameters appends it last.
		cmd.Parameters(Parameters.Num_mec.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

		' SCOPE_IDENTITY returns the identity generated in the same scope, so the key read back
		' belongs to this INSERT.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
						New Object() {Me.QuerySource, _
						strColumns.ToString(0, strColumns.Length - 1), _
						strValues.ToString(0, strValues.Length - 1), _
						"?"})

		Return cmd

	End Function

	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		' The update text comes from the base, built from the same four parameters that the insert
		' uses.
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function
		
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
    	Dim strSQL As StringBuilder = New StringBuilder()

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
	    ' Deletion needs only the key parameter, whose declaration is emitted before the DELETE
	    ' text. The WHERE part comes from GetWherePrimaryKey.
	    cmd.Parameters.Append(Parameters.Num_mec)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
		
		Return cmd

	End Function

	''' <summary>
	''' The order matters because the insert uses positional "?" placeholders. Num_mec must stay
	''' last, and any new column must be appended before it, or values will bind to the wrong
	''' columns.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(Parameters.EmpresaMe_mec)
		cmd.Parameters.Append(Parameters.NumMe_mec)
		cmd.Parameters.Append(Parameters.CodPesContratante_mec)
		cmd.Parameters.Append(Parameters.Num_mec)
	End Sub

	''' <summary>
	''' A one-element array: Num_mec is the sole key, used by GetWherePrimaryKey and
	''' FindByPrimaryKey.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Dim keys(0) As String
		keys(0) = "Num_mec"
		Return keys
	End Function

	''' <summary>
	''' Marks Num_mec as generated by the database, which matches the insert leaving it out of the
	''' column list.
	''' </summary>
	Protected Overrides Function GetIdentityField() As String
		Return "Num_mec"
	End Function


	''' <summary>
	''' Each property calls the factory on every access with the column's name, SQL type and size 0.
	''' The Int and SmallInt types mirror the typed properties above.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class Parameters
		
		Public Shared ReadOnly Property Num_mec As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_mec", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property EmpresaMe_mec As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EmpresaMe_mec", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumMe_mec As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumMe_mec", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodPesContratante_mec As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodPesContratante_mec", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

	End Class

	''' <summary>
	''' Per-entity field slots handed to GetField by the typed properties.
	''' </summary>
	Private fields As MyFields = New MyFields()
    Private class MyFields
		
		Public Sub New()
		End Sub

		Public Property Num_mec As UAUADODB.Field
		Public Property EmpresaMe_mec As UAUADODB.Field
		Public Property NumMe_mec As UAUADODB.Field
		Public Property CodPesContratante_mec As UAUADODB.Field
    End Class
	
	'************************* Objeto DynamicQuery *********************
    Public Sub Item(ByVal Index As Integer)
		
		' An index at or past RowCount leaves the cursor on the last row. With RowCount 0, any
		' index of 0 or more lands here, and the loop runs zero times.
		If Index >= Me.RowCount    

			' Moves to row RowCount - 1. For RowCount 5 and Index 9, the loop runs i = 0 to 3,
			' making four MoveNext calls from row 0 to row 4.
			Me.Rewind()    

			For i As Integer  = 0 To Me.RowCount - 2    

				Me.MoveNext()    

			Next 
		
			Return    

		End If    

		' Negative indexes clamp to the first row.
		If Index <= 0    

			Me.Rewind()    

			Return    

		End If    

		Me.Rewind()    

		' Index MoveNext calls from row 0 land on the zero-based row Index. Index 2 runs i = 0 and
		' 1 and ends on row 2.
		For i As Integer  = 0 To Index - 1    

			Me.MoveNext()    

		Next

	End Sub
	'************************* Objeto DynamicQuery *********************
	
	
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The proxy is created and handed to the Query only once, so joins added through it
            ' stay attached to that Query.
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing
    <System.Runtime.InteropServices.ComVisible(False)>Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Returns a new JoinClause around the stored JoinParameter on each call, or Nothing when
        ''' the alias is unknown. Callers should check for Nothing before using the result.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Wraps one JoinParameter. The conditions live in that shared parameter, keyed by column name,
    ''' so two JoinClause wrappers for the same alias see the same conditions even though their
    ''' cached fields differ.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>Public Class JoinClause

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

        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' The cached condition fields are cleared together with the shared conditions, so the next
        ''' property read creates and adds a fresh condition.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_mec_J = Nothing
            Me._EmpresaMe_mec_J = Nothing
            Me._NumMe_mec_J = Nothing
            Me._CodPesContratante_mec_J = Nothing
        End Sub

        ' Methods for create dynamic conditions
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = DAL.WhereParameter.Operand.Equal) As JoinCondition

            Dim _cond As JoinCondition
            Dim columnName As String

            ' Without a source clause the key is the bare column name, for example "NumMe_mec".
            ' With a source aliased "P" it becomes "[P].[NumMe_mec]".
            If FromJoinClause Is Nothing Then
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' Reuses an existing condition with the same key. In that case Operand is ignored,
            ' because it applies only when the condition is created. A bare-name key matches the
            ' condition the TearOff properties create for that column.
            If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
                _cond = Me._joinparameter.JoinConditions(columnName)
            Else
                _cond = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(_cond)
            End If

            Return _cond
        End Function

        ' TearOff's
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As DAL.JoinParameter)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Looks up the condition by column name and creates it with Equal on first use, tagged
            ''' with this table's name, so repeated reads return one condition instead of adding
            ''' duplicates.
            ''' </summary>
            Public ReadOnly Property Num_mec() As JoinCondition
                Get
                    Dim cond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_mec) Then
                        cond = Me._clause.JoinConditions.Item(ColumnNames.Num_mec)
                    Else
                        cond = New JoinCondition(ColumnNames.Num_mec, Parameters.Num_mec, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronicoContratante")
                        Me._clause.AddJoinCondition(cond)
                    End If
                    Return cond
                End Get
            End Property

            Public ReadOnly Property EmpresaMe_mec() As JoinCondition
                Get
                    Dim cond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.EmpresaMe_mec) Then
                        cond = Me._clause.JoinConditions.Item(ColumnNames.EmpresaMe_mec)
                    Else
                        cond = New JoinCondition(ColumnNames.EmpresaMe_mec, Parameters.EmpresaMe_mec, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronicoContratante")
                        Me._clause.AddJoinCondition(cond)
                    End If
                    Return cond
                End Get
            End Property

            Public ReadOnly Property NumMe_mec() As JoinCondition
                Get
                    Dim cond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumMe_mec) Then
                        cond = Me._clause.JoinConditions.Item(ColumnNames.NumMe_mec)
                    Else
                        cond = New JoinCondition(ColumnNames.NumMe_mec, Parameters.NumMe_mec, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronicoContratante")
                        Me._clause.AddJoinCondition(cond)
                    End If
                    Return cond
                End Get
            End Property

            Public ReadOnly Property CodPesContratante_mec() As JoinCondition
                Get
                    Dim cond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodPesContratante_mec) Then
                        cond = Me._clause.JoinConditions.Item(ColumnNames.CodPesContratante_mec)
                    Else
                        cond = New JoinCondition(ColumnNames.CodPesContratante_mec, Parameters.CodPesContratante_mec, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronicoContratante")
                        Me._clause.AddJoinCondition(cond)
                    End If
                    Return cond
                End Get
            End Property
            Private _clause As DAL.JoinParameter
        End Class

        Private _tearOff As TearOffJoinParameter

        Private _Num_mec_J As JoinCondition = Nothing
        Private _EmpresaMe_mec_J As JoinCondition = Nothing
        Private _NumMe_mec_J As JoinCondition = Nothing
        Private _CodPesContratante_mec_J As JoinCondition = Nothing

        ''' <summary>
        ''' Caches the condition per wrapper. Because Item returns a new wrapper each time, this
        ''' cache lasts only as long as the caller keeps the same JoinClause.
        ''' </summary>
        Public ReadOnly Property Num_mec() As JoinCondition
            Get
                If _Num_mec_J Is Nothing Then
                    _Num_mec_J = TearOff.Num_mec
                End If
                Return _Num_mec_J
            End Get
        End Property

        Public ReadOnly Property EmpresaMe_mec() As JoinCondition
            Get
                If _EmpresaMe_mec_J Is Nothing Then
                    _EmpresaMe_mec_J = TearOff.EmpresaMe_mec
                End If
                Return _EmpresaMe_mec_J
            End Get
        End Property

        Public ReadOnly Property NumMe_mec() As JoinCondition
            Get
                If _NumMe_mec_J Is Nothing Then
                    _NumMe_mec_J = TearOff.NumMe_mec
                End If
                Return _NumMe_mec_J
            End Get
        End Property

        Public ReadOnly Property CodPesContratante_mec() As JoinCondition
            Get
                If _CodPesContratante_mec_J Is Nothing Then
                    _CodPesContratante_mec_J = TearOff.CodPesContratante_mec
                End If
                Return _CodPesContratante_mec_J
            End Get
        End Property

        Private _joinparameter As DAL.JoinParameter
    End Class
	
	''' <summary>
	''' Any exception from validation is rethrown unchanged to the caller of AddNew, Insert or
	''' Alter.
	''' </summary>
	Private Sub ValidaDados( objManifestoEletronicoContratanteInfo As ManifestoEletronicoContratanteInfo)
		Try
			ValidaDadosNotNull(objManifestoEletronicoContratanteInfo)
        Catch e As Exception
            Throw
        End Try
	End Sub
	Private Sub ValidaDELETE (Num_mec As Integer)
	End Sub
	Private Sub ValidaDadosNotNull(objManifestoEletronicoContratanteInfo As ManifestoEletronicoContratanteInfo)
     	Dim strErrorMessage As String = ""
        Try
            If strErrorMessage <> "" Then
                Throw (New ExceptionValoresInvalidos("", strErrorMessage))
            End If
        Catch e As Exception
            Throw
        End Try
	End Sub     


	''' <summary>
	''' When rows are loaded, this first looks for a row with the info's key. If one is found, the
	''' cursor stays on it and its three columns are overwritten. If none is found, a new row is
	''' added. With no rows loaded, it always adds. Num_mec is never copied because the database
	''' generates it.
	''' </summary>
	Public Overloads Sub AddNew( objManifestoEletronicoContratanteInfo As ManifestoEletronicoContratanteInfo)		
		Try
			ValidaDados(objManifestoEletronicoContratanteInfo)
			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objManifestoEletronicoContratanteInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			Me.EmpresaMe_mec = objManifestoEletronicoContratanteInfo.EmpresaMe_mec
			Me.NumMe_mec = objManifestoEletronicoContratanteInfo.NumMe_mec
			Me.CodPesContratante_mec = objManifestoEletronicoContratanteInfo.CodPesContratante_mec
        Catch e As Exception
            Throw
        End Try

	End Sub

	Public Function Insert( objManifestoEletronicoContratanteInfo As ManifestoEletronicoContratanteInfo) As Int32
		Try
			ValidaDados(objManifestoEletronicoContratanteInfo)
			MyBase.Insert(objManifestoEletronicoContratanteInfo)
			Return objManifestoEletronicoContratanteInfo.Num_mec
        Catch e As Exception
            Throw
        End Try
		
	End Function

	Public Sub Alter( objManifestoEletronicoContratanteInfo As ManifestoEletronicoContratanteInfo)
		Try
			ValidaDados(objManifestoEletronicoContratanteInfo)
			MyBase.Alter(objManifestoEletronicoContratanteInfo)
        Catch e As Exception
            Throw
        End Try
	End Sub	
		
	''' <summary>
	''' Only the key is needed to delete, so it is wrapped in an otherwise default info object.
	''' </summary>
	Public Shadows Sub Delete(Num_mec As Integer)
		Try
			ValidaDELETE(Num_mec)
			Dim _objManifestoEletronicoContratanteInfo As ManifestoEletronicoContratanteInfo = New ManifestoEletronicoContratanteInfo()
			_objManifestoEletronicoContratanteInfo.Num_mec = Num_mec
			Delete(_objManifestoEletronicoContratanteInfo)
        Catch e As Exception
            Throw
        End Try
	End Sub
	''' <summary>
	''' After the database delete, any loaded copy of the row is also removed, so the row set does
	''' not keep showing a row the table no longer has.
	''' </summary>
	Public Shadows Sub Delete( objManifestoEletronicoContratanteInfo As ManifestoEletronicoContratanteInfo)
		Dim objManifestoEletronicoContratante As ManifestoEletronicoContratante = New ManifestoEletronicoContratante()
		Try
			ValidaDELETE(objManifestoEletronicoContratanteInfo.Num_mec)
			MyBase.Delete(objManifestoEletronicoContratanteInfo)
			If Me.RowCount <> 0 Then
				' Saves the cursor position and filter first, because FindByPrimaryKey moves the
				' cursor. They are restored once the local row is gone.
				Me.ArmazenarPosicaoEFiltro()
				Dim _objManifestoEletronicoContratanteInfo As ManifestoEletronicoContratanteInfo = New ManifestoEletronicoContratanteInfo()
				_objManifestoEletronicoContratanteInfo.Num_mec = objManifestoEletronicoContratanteInfo.Num_mec
				Me.FindByPrimaryKey(_objManifestoEletronicoContratanteInfo)
				If Me.DefaultView.EOF = False Then
					' The row is deleted from the view and the change accepted right away, so the
					' local removal is not left pending as a change to write back.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				Me.RestaurarPosicaoFiltro()
			End If
        Catch e As Exception
            Throw
        End Try

	End Sub

    Public Function GetInfoData() As ManifestoEletronicoContratanteInfo
		' Builds the info from the current row's typed properties. Num_mec is included here,
		' unlike in AddNew.
		Dim _infodata As ManifestoEletronicoContratanteInfo = New ManifestoEletronicoContratanteInfo() 
		' EOF or BOF is true when there is no current row. In that case the returned info keeps
		' its default values.
		If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
			_infodata.Num_mec = Me.Num_mec
			_infodata.EmpresaMe_mec = Me.EmpresaMe_mec
			_infodata.NumMe_mec = Me.NumMe_mec
			_infodata.CodPesContratante_mec = Me.CodPesContratante_mec
			
		End If
		Return _infodata
	End Function

End Class
