' Maps the ParcProcDDA table onto a row-based entity: typed and string properties read and write
' the current row, while the Where, Aggregate and Joins builders add criteria to the inherited
' Query. The table name is set once in the constructor as QuerySource and reused by the load,
' insert and delete SQL and by every where parameter. Methods that take an info object run
' ValidaDados first. They then either copy the values into the loaded rows or pass the object to
' the base Insert, Alter or Delete. The insert, update and delete commands built here share one
' parameter order from CreateParameters, with Id_pdda last so it can come back as the identity
' output.
#Region "Imports generated"

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB

Imports System.Text
Imports System.Collections.Specialized

Imports System.Runtime.InteropServices
#End Region

''' <summary>
''' Abstract class _ParcProcDDA
''' </summary>
Public MustInherit Class _ParcProcDDA
	Inherits SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on the owning entity's Query, one WhereParameter per column, each
    ''' registered under the entity's QuerySource.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' Created on first read and kept for the life of the clause; WhereClauseReset does not
		''' discard it.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		''' <summary>
		''' Every property read here creates a new Equal WhereParameter and adds it to the query, so
		''' reading the same property twice adds two filters on that column; the cached properties
		''' on WhereClause go through here only once per column.
		''' </summary>
		<ComVisible(False)>
		Public class TearOffWhereParameter

	
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Id_pdda() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Id_pdda, Parameters.Id_pdda, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property IdTdda_pdda() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.IdTdda_pdda, Parameters.IdTdda_pdda, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Empresa_pdda() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Empresa_pdda, Parameters.Empresa_pdda, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Obra_pdda() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Obra_pdda, Parameters.Obra_pdda, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property NumProc_pdda() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumProc_pdda, Parameters.NumProc_pdda, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property NumParc_pdda() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumParc_pdda, Parameters.NumParc_pdda, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' Caches the first parameter obtained through TearOff, so repeated reads return and
		''' register a single filter until WhereClauseReset clears the cache.
		''' </summary>
		Public ReadOnly Property Id_pdda() As WhereParameter 
			Get
				If _Id_pdda_W Is Nothing Then
					_Id_pdda_W = TearOff.Id_pdda
				End If
				Return _Id_pdda_W
			End Get
		End Property

		Public ReadOnly Property IdTdda_pdda() As WhereParameter 
			Get
				If _IdTdda_pdda_W Is Nothing Then
					_IdTdda_pdda_W = TearOff.IdTdda_pdda
				End If
				Return _IdTdda_pdda_W
			End Get
		End Property

		Public ReadOnly Property Empresa_pdda() As WhereParameter 
			Get
				If _Empresa_pdda_W Is Nothing Then
					_Empresa_pdda_W = TearOff.Empresa_pdda
				End If
				Return _Empresa_pdda_W
			End Get
		End Property

		Public ReadOnly Property Obra_pdda() As WhereParameter 
			Get
				If _Obra_pdda_W Is Nothing Then
					_Obra_pdda_W = TearOff.Obra_pdda
				End If
				Return _Obra_pdda_W
			End Get
		End Property

		Public ReadOnly Property NumProc_pdda() As WhereParameter 
			Get
				If _NumProc_pdda_W Is Nothing Then
					_NumProc_pdda_W = TearOff.NumProc_pdda
				End If
				Return _NumProc_pdda_W
			End Get
		End Property

		Public ReadOnly Property NumParc_pdda() As WhereParameter 
			Get
				If _NumParc_pdda_W Is Nothing Then
					_NumParc_pdda_W = TearOff.NumParc_pdda
				End If
				Return _NumParc_pdda_W
			End Get
		End Property

		Private _Id_pdda_W As WhereParameter = Nothing
		Private _IdTdda_pdda_W As WhereParameter = Nothing
		Private _Empresa_pdda_W As WhereParameter = Nothing
		Private _Obra_pdda_W As WhereParameter = Nothing
		Private _NumProc_pdda_W As WhereParameter = Nothing
		Private _NumParc_pdda_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the six cached parameters and flushes the query's where parameters together;
		''' clearing only the cache would leave the old filters in the query, and flushing only the
		''' query would let the properties hand back parameters no longer registered.
		''' </summary>
		Public Sub WhereClauseReset()

		_Id_pdda_W = Nothing
		_IdTdda_pdda_W = Nothing
		_Empresa_pdda_W = Nothing
		_Obra_pdda_W = Nothing
		_NumProc_pdda_W = Nothing
		_NumParc_pdda_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class	

    ''' <summary>
    ''' Lazily created once per entity and given this entity, so all of its filters land in this
    ''' entity's Query.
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
    ''' Counterpart of WhereClause for aggregates: each column yields an AggregateParameter added
    ''' through AddAggregateParameter, with no QuerySource argument.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause
    	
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

		#Region "TearOff's"
		''' <summary>
		''' As with the where tear-off, each read here creates and registers another
		''' AggregateParameter, even for a column already added.
		''' </summary>
		<ComVisible(False)>
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Id_pdda() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Id_pdda, Parameters.Id_pdda)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property IdTdda_pdda() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.IdTdda_pdda, Parameters.IdTdda_pdda)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property Empresa_pdda() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_pdda, Parameters.Empresa_pdda)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property Obra_pdda() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Obra_pdda, Parameters.Obra_pdda)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property NumProc_pdda() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_pdda, Parameters.NumProc_pdda)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property NumParc_pdda() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.NumParc_pdda, Parameters.NumParc_pdda)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Private _clause as AggregateClause
		End Class
		#End Region

		''' <summary>
		''' Cached like the WhereClause properties; the backing fields reuse the _W suffix but hold
		''' AggregateParameter values.
		''' </summary>
		Public ReadOnly Property Id_pdda() As AggregateParameter 
			Get
				If _Id_pdda_W Is Nothing Then
					_Id_pdda_W = TearOff.Id_pdda
				End If
				Return _Id_pdda_W
			End Get
		End Property

		Public ReadOnly Property IdTdda_pdda() As AggregateParameter 
			Get
				If _IdTdda_pdda_W Is Nothing Then
					_IdTdda_pdda_W = TearOff.IdTdda_pdda
				End If
				Return _IdTdda_pdda_W
			End Get
		End Property

		Public ReadOnly Property Empresa_pdda() As AggregateParameter 
			Get
				If _Empresa_pdda_W Is Nothing Then
					_Empresa_pdda_W = TearOff.Empresa_pdda
				End If
				Return _Empresa_pdda_W
			End Get
		End Property

		Public ReadOnly Property Obra_pdda() As AggregateParameter 
			Get
				If _Obra_pdda_W Is Nothing Then
					_Obra_pdda_W = TearOff.Obra_pdda
				End If
				Return _Obra_pdda_W
			End Get
		End Property

		Public ReadOnly Property NumProc_pdda() As AggregateParameter 
			Get
				If _NumProc_pdda_W Is Nothing Then
					_NumProc_pdda_W = TearOff.NumProc_pdda
				End If
				Return _NumProc_pdda_W
			End Get
		End Property

		Public ReadOnly Property NumParc_pdda() As AggregateParameter 
			Get
				If _NumParc_pdda_W Is Nothing Then
					_NumParc_pdda_W = TearOff.NumParc_pdda
				End If
				Return _NumParc_pdda_W
			End Get
		End Property

		Private _Id_pdda_W As AggregateParameter = Nothing
		Private _IdTdda_pdda_W As AggregateParameter = Nothing
		Private _Empresa_pdda_W As AggregateParameter = Nothing
		Private _Obra_pdda_W As AggregateParameter = Nothing
		Private _NumProc_pdda_W As AggregateParameter = Nothing
		Private _NumParc_pdda_W As AggregateParameter = Nothing

		''' <summary>
		''' Drops the six cached parameters and flushes the query's aggregates, so the next property
		''' reads register fresh ones.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Id_pdda_W = Nothing
		_IdTdda_pdda_W = Nothing
		_Empresa_pdda_W = Nothing
		_Obra_pdda_W = Nothing
		_NumProc_pdda_W = Nothing
		_NumParc_pdda_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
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

    ''' <summary>
    ''' QuerySource is the table name used by LoadAll, LoadByPrimaryKey, the insert and delete SQL
    ''' and every where parameter, so changing it redirects all of them.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "ParcProcDDA"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row with no filter; here QuerySource is inserted without the square brackets
    ''' used in the other SQL built by this class.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

    ''' <summary>
    ''' Loads the row whose Id_pdda matches, passing the value as a parameter instead of placing it
    ''' in the SQL text.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Id_pdda As Int32) As Boolean
        Dim paramList As ListDictionary = New ListDictionary()
        Dim pk As String = ""
        paramList.Add(_ParcProcDDA.Parameters.Id_pdda, Id_pdda)

        ' The declaration text that CriaDeclaracaoParametros builds from the parameter list goes
        ' in front of the SELECT.
        Dim SQL As String = UAUADODBUtil.CriaDeclaracaoParametros ( paramList )

		' pk is still empty at this point, so this line ends with WHERE, and the key condition
		' from GetWherePrimaryKey is appended in the final call; the two pieces must stay in that
		' order to form one statement.
		SQL = SQL + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + pk

		pk = GetWherePrimaryKey()
		
        Return MyBase.LoadFromSql(SQL + pk, paramList)
    End Function

	Private cn As ParcProcDDAColumnNames

	''' <summary>
	''' Creates the COM-visible name object on the first call and returns the same instance on later
	''' calls.
	''' </summary>
	Public Function ColumnNamesCOM() As ParcProcDDAColumnNames
		If cn IsNot Nothing Then
			Return cn
		End If
		cn = New ParcProcDDAColumnNames()
		Return cn
	End Function	

	''' <summary>
	''' Each typed accessor passes both the MyFields slot and the column name to GetField, then
	''' reads or writes the current row through the base helper for its type.
	''' </summary>
	Public Overridable Property [Id_pdda] As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Id_pdda, ColumnNames.Id_pdda))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.Id_pdda, ColumnNames.Id_pdda), Value)
		End Set
	End Property

	Public Overridable Property [IdTdda_pdda] As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.IdTdda_pdda, ColumnNames.IdTdda_pdda))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.IdTdda_pdda, ColumnNames.IdTdda_pdda), Value)
		End Set
	End Property

	''' <summary>
	''' Empresa_pdda is 16-bit to match its SmallInt parameter, so it goes through GetShort and
	''' SetShort.
	''' </summary>
	Public Overridable Property [Empresa_pdda] As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_pdda, ColumnNames.Empresa_pdda))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.Empresa_pdda, ColumnNames.Empresa_pdda), Value)
		End Set
	End Property

	Public Overridable Property [Obra_pdda] As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_pdda, ColumnNames.Obra_pdda))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.Obra_pdda, ColumnNames.Obra_pdda), Value)
		End Set
	End Property

	Public Overridable Property [NumProc_pdda] As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumProc_pdda, ColumnNames.NumProc_pdda))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumProc_pdda, ColumnNames.NumProc_pdda), Value)
		End Set
	End Property

	Public Overridable Property [NumParc_pdda] As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumParc_pdda, ColumnNames.NumParc_pdda))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumParc_pdda, ColumnNames.NumParc_pdda), Value)
		End Set
	End Property


	''' <summary>
	''' A NULL column reads as String.Empty, and assigning String.Empty sets the column to NULL
	''' instead of converting. VB string equality treats Nothing as equal to an empty string, so
	''' assigning Nothing also stores NULL. Any other text, such as "42", goes through
	''' SetIntegerAsString and then the typed Id_pdda setter.
	''' </summary>
	Public Overridable Property [s_Id_pdda] As String
		Get
			If IsColumnNull(ColumnNames.Id_pdda) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Id_pdda, ColumnNames.Id_pdda))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull(ColumnNames.Id_pdda)
			Else
				Me.[Id_pdda] = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property [s_IdTdda_pdda] As String
		Get
			If IsColumnNull(ColumnNames.IdTdda_pdda) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.IdTdda_pdda, ColumnNames.IdTdda_pdda))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull(ColumnNames.IdTdda_pdda)
			Else
				Me.[IdTdda_pdda] = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same pattern with the short conversions: "7" becomes 7 through SetShortAsString and the
	''' Empresa_pdda setter.
	''' </summary>
	Public Overridable Property [s_Empresa_pdda] As String
		Get
			If IsColumnNull(ColumnNames.Empresa_pdda) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_pdda, ColumnNames.Empresa_pdda))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull(ColumnNames.Empresa_pdda)
			Else
				Me.[Empresa_pdda] = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' For this text column, assigning an empty string stores NULL, so this property cannot write
	''' an empty Obra_pdda value.
	''' </summary>
	Public Overridable Property [s_Obra_pdda] As String
		Get
			If IsColumnNull(ColumnNames.Obra_pdda) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_pdda, ColumnNames.Obra_pdda))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull(ColumnNames.Obra_pdda)
			Else
				Me.[Obra_pdda] = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property [s_NumProc_pdda] As String
		Get
			If IsColumnNull(ColumnNames.NumProc_pdda) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc_pdda, ColumnNames.NumProc_pdda))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull(ColumnNames.NumProc_pdda)
			Else
				Me.[NumProc_pdda] = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property [s_NumParc_pdda] As String
		Get
			If IsColumnNull(ColumnNames.NumParc_pdda) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParc_pdda, ColumnNames.NumParc_pdda))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull(ColumnNames.NumParc_pdda)
			Else
				Me.[NumParc_pdda] = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

    ''' <summary>
    ''' Builds a positional INSERT whose ? markers line up with the order of cmd.Parameters.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

		Dim cmd As Command = New Command
		Dim sb As StringBuilder = New StringBuilder()
		Dim sbParam As StringBuilder = New StringBuilder()
		
		cmd.CommandType = CommandTypeEnum.adCmdText
		' CreateParameters appends Id_pdda last, so the five input markers come first and the
		' final ? in SELECT ? = SCOPE_IDENTITY() binds to Id_pdda.
		CreateParameters(cmd)
		
		
		For Each cmdp As Parameter In cmd.Parameters
			' The identity column is matched by Name, so it is left out of the column list even if
			' the property returns a different Parameter object on each read. With the five
			' remaining parameters the lists become
			' [IdTdda_pdda],[Empresa_pdda],[Obra_pdda],[NumProc_pdda],[NumParc_pdda], and
			' ?,?,?,?,?.
			If cmdp.Name <> _ParcProcDDA.Parameters.Id_pdda.Name Then
				sb.Append("[")
				sb.Append(cmdp.Name.Replace("@",""))
				sb.Append("],")
				sbParam.Append("?,")
			End If
		Next

		Dim paramIdentity As Parameter = New Parameter()
		paramIdentity = cmd.Parameters(_ParcProcDDA.Parameters.Id_pdda.Name)
		' Marking Id_pdda as an output lets the SCOPE_IDENTITY() value from the INSERT come back
		' through this parameter.
		paramIdentity.Direction = ParameterDirectionEnum.adParamOutput				
		' ToString(0, Length - 1) drops the trailing comma that the loop leaves on both lists.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object(){Me.QuerySource, sb.ToString(0, sb.Length - 1), sbParam.ToString(0, sbParam.Length - 1), "?"})
		
		Return cmd
			
    End Function

    ''' <summary>
    ''' Uses the same six parameters as the insert; the statement text comes from the base
    ''' GetSQLUpdate.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

		Dim cmd As Command = New Command
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		
		Return cmd
    End Function

    ''' <summary>
    ''' Only the key parameter is appended, and the WHERE text comes from GetWherePrimaryKey, so the
    ''' delete is limited by Id_pdda.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
		Dim sb As StringBuilder = New StringBuilder()
		
		Dim cmd As Command = New Command
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(_ParcProcDDA.Parameters.Id_pdda)
		
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros ( cmd )
		cmd.CommandText = cmd.CommandText + "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
		
		Return cmd
    End Function

    ''' <summary>
    ''' This append order fixes the positions that the insert's ? markers depend on; moving Id_pdda
    ''' out of last place would bind SCOPE_IDENTITY() to a different parameter.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
	
		cmd.Parameters.Append(_ParcProcDDA.Parameters.IdTdda_pdda)
		cmd.Parameters.Append(_ParcProcDDA.Parameters.Empresa_pdda)
		cmd.Parameters.Append(_ParcProcDDA.Parameters.Obra_pdda)
		cmd.Parameters.Append(_ParcProcDDA.Parameters.NumProc_pdda)
		cmd.Parameters.Append(_ParcProcDDA.Parameters.NumParc_pdda)
		cmd.Parameters.Append(_ParcProcDDA.Parameters.Id_pdda)
	
    End Sub

    ''' <summary>
    ''' Id_pdda is the only key column and also the identity column, which is why the insert leaves
    ''' it out of the column list and reads it back.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {ColumnNames.Id_pdda}
    End Function
	
    Protected Overrides Function GetIdentityField() As String
        Return ColumnNames.Id_pdda
    End Function
	
	
		''' <summary>
		''' Index is zero-based and reached by stepping from the first row, so the cost grows with
		''' Index. Index &lt;= 0 goes to the first row. Index &gt;= RowCount steps RowCount - 1
		''' times, to the last row. With RowCount 3, Index 2 takes two MoveNext calls and lands on
		''' the third row, and Index 5 takes two.
		''' </summary>
		Public Sub Item(ByVal Index As Integer)
			' With RowCount 0, any Index of 0 or more takes this branch and the loop runs zero
			' times, so only Rewind happens.
			If Index >= Me.RowCount Then
				Me.Rewind()
				For i As Integer = 0 To Me.RowCount -2
					Me.MoveNext()
				Next
			Else
				If Index <= 0 Then
					Me.Rewind()
				Else
					Me.Rewind()
					For i As Integer = 0 To Index -1
						Me.MoveNext()
					Next
				End If
			End If
		End Sub
		
		''' <summary>
		''' Created on first read and registered with the Query through SetJoins a single time;
		''' later reads return the same proxy, so joins added through it stay attached to the query.
		''' </summary>
		Public ReadOnly Property Joins As JoinsProxy
			Get
				If _joins Is Nothing Then
					_joins = New JoinsProxy()
					Query.SetJoins(_joins)
				End If
				Return _joins
			End Get
		End Property
		
		Private _joins As JoinsProxy = Nothing


	''' <summary>
	''' Runs the not-null check and rethrows any exception unchanged with Throw, which keeps the
	''' original stack.
	''' </summary>
	Private Sub ValidaDados(ByVal	objParcProcDDAInfo As ParcProcDDAInfo)
		Try
			ValidaDadosNotNull(objParcProcDDAInfo)
		Catch ex As Exception 
			 Throw 
		End Try
	End Sub
	''' <summary>
	''' Contains no statements, so both Delete overloads pass through it with no check on the id.
	''' </summary>
	Private Sub ValidaDELETE(ByVal	Id_pdda As Int32)
	End Sub
	''' <summary>
	''' Only Obra_pdda is checked, and only for Nothing, so an empty string passes. Each missing
	''' name is appended with a trailing comma: a missing Obra_pdda throws ExceptionValoresInvalidos
	''' with "Obra_pdda," as its second argument.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal	objParcProcDDAInfo As ParcProcDDAInfo)
		Dim	strErro	As String = "" 
		Try 
			If	(objParcProcDDAInfo.Obra_pdda	Is Nothing	) Then 
				strErro	= strErro &	"Obra_pdda,"
			End	If
			If	strErro	<> ""	Then
				Throw New ExceptionValoresInvalidos(	"",	strErro	)
			End	If
		Catch ex As Exception 
		Throw 
		End	Try
	End	Sub	

''' <summary>
''' Adds or overwrites a row in the loaded set from an info object after validation; Id_pdda is
''' never copied.
''' </summary>
Public Overloads Sub AddNew(ByVal	objParcProcDDAInfo As ParcProcDDAInfo)
	Try 
		ValidaDados(objParcProcDDAInfo)
		' When rows are loaded, the key search runs first. If it leaves DefaultView at EOF, a new
		' row is added; otherwise the assignments below overwrite whatever row the view is on.
		' With no rows loaded, a new row is always added.
		If	Me.RowCount	<> 0 Then
			Me.FindByPrimaryKey(objParcProcDDAInfo)
			If	Me.DefaultView.EOF Then
				MyBase.AddNew()
			End If
		Else
			MyBase.AddNew()		
		End	If
		' IdTdda_pdda, NumProc_pdda and NumParc_pdda carry over the info object's NULLs, while
		' Empresa_pdda and Obra_pdda are copied as values with no null check.
		If	objParcProcDDAInfo.IsColumnNull(objParcProcDDAInfo.ColumnNames().IdTdda_pdda) Then
			Me.SetColumnNull(objParcProcDDAInfo.ColumnNames().IdTdda_pdda)
		Else
			Me.IdTdda_pdda = objParcProcDDAInfo.IdTdda_pdda
		End	If
		Me.Empresa_pdda	= objParcProcDDAInfo.Empresa_pdda
		Me.Obra_pdda = objParcProcDDAInfo.Obra_pdda
		If	objParcProcDDAInfo.IsColumnNull(objParcProcDDAInfo.ColumnNames().NumProc_pdda) Then
			Me.SetColumnNull(objParcProcDDAInfo.ColumnNames().NumProc_pdda)
		Else
			Me.NumProc_pdda	= objParcProcDDAInfo.NumProc_pdda
		End	If
		If	objParcProcDDAInfo.IsColumnNull(objParcProcDDAInfo.ColumnNames().NumParc_pdda) Then
			Me.SetColumnNull(objParcProcDDAInfo.ColumnNames().NumParc_pdda)
		Else
			Me.NumParc_pdda	= objParcProcDDAInfo.NumParc_pdda
		End	If

	Catch ex As Exception 
		 Throw 
	End	Try
End	Sub
	
''' <summary>
''' Validates and runs the base insert, then returns the Id_pdda that the info object holds once
''' MyBase.Insert has returned.
''' </summary>
Public Function Insert(ByVal	objParcProcDDAInfo As ParcProcDDAInfo) As Int32
		Try	
			ValidaDados(objParcProcDDAInfo)
			MyBase.Insert(objParcProcDDAInfo)						
			Return objParcProcDDAInfo.Id_pdda
		Catch ex As Exception	 
			Throw 
		End Try
	End	Function

''' <summary>
''' Validates the object, then hands it to the base update.
''' </summary>
Public Sub Alter(ByVal objParcProcDDAInfo As ParcProcDDAInfo)
	Try	
		ValidaDados(objParcProcDDAInfo)
		MyBase.Alter(objParcProcDDAInfo)
	Catch ex As Exception 
		 Throw 
	End	Try
End	Sub

''' <summary>
''' Builds an info object that carries only the id and delegates to the object overload, which reads
''' no other column.
''' </summary>
Public Sub Delete( ByVal Id_pdda As Int32)
	Try 
		ValidaDELETE(Id_pdda)
		Dim	objParcProcDDAInfo As ParcProcDDAInfo	 = New ParcProcDDAInfo()
		objParcProcDDAInfo.[Id_pdda]	= [Id_pdda]
		Delete(objParcProcDDAInfo)		
	Catch ex As Exception 
		 Throw 
	End	Try
End	Sub

Public Sub Delete(ByVal	objParcProcDDAInfo As ParcProcDDAInfo)
	Dim	FilteredData As ParcProcDDA	= New ParcProcDDA()
	Try 
		ValidaDELETE(objParcProcDDAInfo.Id_pdda)
		' The base Delete runs first; the loaded rows are changed only afterwards, and only when
		' any are loaded.
		MyBase.Delete(objParcProcDDAInfo)
		If	Me.RowCount	<> 0 Then
			' Position and filter are saved before the key search moves the view and restored
			' after it, so the caller's place in the loaded rows is put back.
			Me.ArmazenarPosicaoEFiltro()
			Dim	PrimaryKey As ParcProcDDAInfo =	New	ParcProcDDAInfo()
			PrimaryKey.Id_pdda = objParcProcDDAInfo.Id_pdda
			Me.FindByPrimaryKey(PrimaryKey)
			If Not Me.DefaultView.EOF Then
			 	' If the deleted row is among the loaded rows, it is removed from DefaultView and
			 	' the change is accepted for that row alone, so the loaded rows no longer include
			 	' it.
			 	Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
		 	 	 Me.AcceptChanges(AffectEnum.adAffectCurrent)
		 	End If
			Me.RestaurarPosicaoFiltro()
		End	If
	Catch ex As Exception 
		 Throw 
	End	Try
End	Sub

	Public	Function GetInfoData() As ParcProcDDAInfo
		Dim Data As ParcProcDDAInfo	= New ParcProcDDAInfo()
		' The condition fails when the view is at BOF or EOF, that is, when it has no current
		' row. In that case the returned info has no values set. Columns that are NULL are left
		' unset on Data.
		If	Not	Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
		Data.[Id_pdda] = [Id_pdda]
		If Not IsColumnNull(ColumnNames.IdTdda_pdda) Then
			Data.IdTdda_pdda = [IdTdda_pdda]
		End	If
		' Id_pdda, Empresa_pdda and Obra_pdda are copied without a null check; only the other
		' three columns are guarded.
		Data.Empresa_pdda = [Empresa_pdda]
		Data.[Obra_pdda] = [Obra_pdda]
		If Not IsColumnNull(ColumnNames.NumProc_pdda) Then
			Data.NumProc_pdda = [NumProc_pdda]
		End	If
		If Not IsColumnNull(ColumnNames.NumParc_pdda) Then
			Data.NumParc_pdda = [NumParc_pdda]
		End	If
		End	If
		Return Data
	End	Function	

#Region "ColumnNames Class"
	''' <summary>
	''' Column names as constants, used as keys for field access, NULL checks and where, aggregate
	''' and join lookups; each value equals its member name.
	''' </summary>
	<ComVisible(False)>
	Public Class ColumnNames
	
		Public	Const [Id_pdda] As String = "Id_pdda"
		Public	Const [IdTdda_pdda] As String = "IdTdda_pdda"
		Public	Const [Empresa_pdda] As String = "Empresa_pdda"
		Public	Const [Obra_pdda] As String = "Obra_pdda"
		Public	Const [NumProc_pdda] As String = "NumProc_pdda"
		Public	Const [NumParc_pdda] As String = "NumParc_pdda"


	End Class

	''' <summary>
	''' Exposes the same names as instance properties on a COM class, because ColumnNames is marked
	''' ComVisible(False); callers get an instance through ColumnNamesCOM.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _
	Public Class ParcProcDDAColumnNames

		Public ReadOnly Property [Id_pdda]() As String
			Get
				Return "Id_pdda"
			End Get
		End Property

		Public ReadOnly Property [IdTdda_pdda]() As String
			Get
				Return "IdTdda_pdda"
			End Get
		End Property

		Public ReadOnly Property [Empresa_pdda]() As String
			Get
				Return "Empresa_pdda"
			End Get
		End Property

		Public ReadOnly Property [Obra_pdda]() As String
			Get
				Return "Obra_pdda"
			End Get
		End Property

		Public ReadOnly Property [NumProc_pdda]() As String
			Get
				Return "NumProc_pdda"
			End Get
		End Property

		Public ReadOnly Property [NumParc_pdda]() As String
			Get
				Return "NumParc_pdda"
			End Get
		End Property
	End Class
#End Region

#Region "Parameters Class"
	''' <summary>
	''' Each read calls CriaADODBAParameter again with the @-prefixed name, the SQL type and a size.
	''' Numeric types pass size 0, and Obra_pdda is a VarChar of 5. The @ is stripped wherever the
	''' name doubles as a column name.
	''' </summary>
	<ComVisible(False)>
	Public Class Parameters

		
		Public Shared ReadOnly Property [Id_pdda]() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Id_pdda", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property [IdTdda_pdda]() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IdTdda_pdda", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property [Empresa_pdda]() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_pdda", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property [Obra_pdda]() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_pdda", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property [NumProc_pdda]() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumProc_pdda", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property [NumParc_pdda]() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumParc_pdda", SqlDbType.Int, 0)
			End Get
		End Property


	End Class
#End Region

#Region "MyFields Class"
	''' <summary>
	''' Holds one Field slot per column for GetField; the single instance is kept in fields.
	''' </summary>
	Private class MyFields
	
			Public Property [Id_pdda]() As UAUADODB.Field
				Get
					Return _Id_pdda
				End Get
				Set
					_Id_pdda = Value
				End Set
			End Property
			Public Property [IdTdda_pdda]() As UAUADODB.Field
				Get
					Return _IdTdda_pdda
				End Get
				Set
					_IdTdda_pdda = Value
				End Set
			End Property
			Public Property [Empresa_pdda]() As UAUADODB.Field
				Get
					Return _Empresa_pdda
				End Get
				Set
					_Empresa_pdda = Value
				End Set
			End Property
			Public Property [Obra_pdda]() As UAUADODB.Field
				Get
					Return _Obra_pdda
				End Get
				Set
					_Obra_pdda = Value
				End Set
			End Property
			Public Property [NumProc_pdda]() As UAUADODB.Field
				Get
					Return _NumProc_pdda
				End Get
				Set
					_NumProc_pdda = Value
				End Set
			End Property
			Public Property [NumParc_pdda]() As UAUADODB.Field
				Get
					Return _NumParc_pdda
				End Get
				Set
					_NumParc_pdda = Value
				End Set
			End Property

			Private _Id_pdda As UAUADODB.Field
			Private _IdTdda_pdda As UAUADODB.Field
			Private _Empresa_pdda As UAUADODB.Field
			Private _Obra_pdda As UAUADODB.Field
			Private _NumProc_pdda As UAUADODB.Field
			Private _NumParc_pdda As UAUADODB.Field

	End Class

	Private fields As MyFields = New MyFields()
#End Region

#Region "JoinCondition TearOf"
	''' <summary>
	''' Wraps one JoinParameter and adds join conditions to it, either per column through the cached
	''' properties or for any column through AddJoinCondition.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinClause

		Public Sub New(ByVal JParameter as JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the stored conditions and the six cached ones together, so the properties create
		''' new conditions instead of returning ones that were removed.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Id_pdda_J = Nothing
			_IdTdda_pdda_J = Nothing
			_Empresa_pdda_J = Nothing
			_Obra_pdda_J = Nothing
			_NumProc_pdda_J = Nothing
			_NumParc_pdda_J = Nothing
		End Sub

		''' <summary>
		''' With no FromJoinClause the lookup key is the bare column name, for example Empresa_pdda;
		''' with a FromJoinClause whose JoinedAlias is T1 it becomes [T1].[Empresa_pdda]. An
		''' existing condition under that key is returned as it is, so a second call with a
		''' different Operand does not change it.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim jcond as JoinCondition
			Dim strFromAlias As String

			If FromJoinClause is Nothing Then
				strFromAlias = ColumnParameter.Name.Replace("@", "")
			Else
				strFromAlias = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If


			If _joinparameter.JoinConditions.ContainsKey( strFromAlias ) Then
				jcond = _joinparameter.JoinConditions.Item( strFromAlias )
			Else
				jcond = New JoinCondition( strFromAlias, ColumnParameter, "", Operand, false, Nothing, Nothing )
				_joinparameter.AddJoinCondition( jcond )
			End If

			Return jcond
		End Function

        ''' <summary>
        ''' Caches the tear-off result per JoinClause instance; the condition itself lives in the
        ''' JoinParameter, so it stays in place even after the cache is lost.
        ''' </summary>
        Public ReadOnly Property Id_pdda() As JoinCondition
            Get
				If _Id_pdda_J Is Nothing Then
					_Id_pdda_J = TearOff.Id_pdda
				End If
				Return _Id_pdda_J
			End Get
        End Property

        Public ReadOnly Property IdTdda_pdda() As JoinCondition
            Get
				If _IdTdda_pdda_J Is Nothing Then
					_IdTdda_pdda_J = TearOff.IdTdda_pdda
				End If
				Return _IdTdda_pdda_J
			End Get
        End Property

        Public ReadOnly Property Empresa_pdda() As JoinCondition
            Get
				If _Empresa_pdda_J Is Nothing Then
					_Empresa_pdda_J = TearOff.Empresa_pdda
				End If
				Return _Empresa_pdda_J
			End Get
        End Property

        Public ReadOnly Property Obra_pdda() As JoinCondition
            Get
				If _Obra_pdda_J Is Nothing Then
					_Obra_pdda_J = TearOff.Obra_pdda
				End If
				Return _Obra_pdda_J
			End Get
        End Property

        Public ReadOnly Property NumProc_pdda() As JoinCondition
            Get
				If _NumProc_pdda_J Is Nothing Then
					_NumProc_pdda_J = TearOff.NumProc_pdda
				End If
				Return _NumProc_pdda_J
			End Get
        End Property

        Public ReadOnly Property NumParc_pdda() As JoinCondition
            Get
				If _NumParc_pdda_J Is Nothing Then
					_NumParc_pdda_J = TearOff.NumParc_pdda
				End If
				Return _NumParc_pdda_J
			End Get
        End Property

		Private _Id_pdda_J as JoinCondition = Nothing
		Private _IdTdda_pdda_J as JoinCondition = Nothing
		Private _Empresa_pdda_J as JoinCondition = Nothing
		Private _Obra_pdda_J as JoinCondition = Nothing
		Private _NumProc_pdda_J as JoinCondition = Nothing
		Private _NumParc_pdda_J as JoinCondition = Nothing

		Private _joinparameter as JoinParameter
		Private _tearOff as TearOffJoinParameter

		''' <summary>
		''' Unlike the where and aggregate tear-offs, these first look the column name up in the
		''' join parameter's conditions and create a condition tagged ParcProcDDA only when none
		''' exists, so repeated reads return one condition.
		''' </summary>
		<ComVisible(False)>
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause as JoinParameter)
				Me._clause = clause
			End Sub

            Public ReadOnly Property Id_pdda() As JoinCondition
                Get
					Dim jcond as JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Id_pdda) Then
						jcond = _clause.JoinConditions.Item( ColumnNames.Id_pdda )
					Else
						jcond = New JoinCondition(ColumnNames.Id_pdda , Parameters.Id_pdda , "", WhereParameter.Operand.Equal, false, Nothing, "ParcProcDDA" )
						_clause.AddJoinCondition(jcond)
					End If

					Return jcond
				End Get
            End Property

            Public ReadOnly Property IdTdda_pdda() As JoinCondition
                Get
					Dim jcond as JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.IdTdda_pdda) Then
						jcond = _clause.JoinConditions.Item( ColumnNames.IdTdda_pdda )
					Else
						jcond = New JoinCondition(ColumnNames.IdTdda_pdda , Parameters.IdTdda_pdda , "", WhereParameter.Operand.Equal, false, Nothing, "ParcProcDDA" )
						_clause.AddJoinCondition(jcond)
					End If

					Return jcond
				End Get
            End Property

            Public ReadOnly Property Empresa_pdda() As JoinCondition
                Get
					Dim jcond as JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_pdda) Then
						jcond = _clause.JoinConditions.Item( ColumnNames.Empresa_pdda )
					Else
						jcond = New JoinCondition(ColumnNames.Empresa_pdda , Parameters.Empresa_pdda , "", WhereParameter.Operand.Equal, false, Nothing, "ParcProcDDA" )
						_clause.AddJoinCondition(jcond)
					End If

					Return jcond
				End Get
            End Property

            Public ReadOnly Property Obra_pdda() As JoinCondition
                Get
					Dim jcond as JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_pdda) Then
						jcond = _clause.JoinConditions.Item( ColumnNames.Obra_pdda )
					Else
						jcond = New JoinCondition(ColumnNames.Obra_pdda , Parameters.Obra_pdda , "", WhereParameter.Operand.Equal, false, Nothing, "ParcProcDDA" )
						_clause.AddJoinCondition(jcond)
					End If

					Return jcond
				End Get
            End Property

            Public ReadOnly Property NumProc_pdda() As JoinCondition
                Get
					Dim jcond as JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumProc_pdda) Then
						jcond = _clause.JoinConditions.Item( ColumnNames.NumProc_pdda )
					Else
						jcond = New JoinCondition(ColumnNames.NumProc_pdda , Parameters.NumProc_pdda , "", WhereParameter.Operand.Equal, false, Nothing, "ParcProcDDA" )
						_clause.AddJoinCondition(jcond)
					End If

					Return jcond
				End Get
            End Property

            Public ReadOnly Property NumParc_pdda() As JoinCondition
                Get
					Dim jcond as JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumParc_pdda) Then
						jcond = _clause.JoinConditions.Item( ColumnNames.NumParc_pdda )
					Else
						jcond = New JoinCondition(ColumnNames.NumParc_pdda , Parameters.NumParc_pdda , "", WhereParameter.Operand.Equal, false, Nothing, "ParcProcDDA" )
						_clause.AddJoinCondition(jcond)
					End If

					Return jcond
				End Get
            End Property

			Private _clause as JoinParameter
		End Class
	End Class
#End Region

#Region "JoinList"
	<ComVisible(False)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter
		
		''' <summary>
		''' Returns a new JoinClause around the stored JoinParameter on every read, or Nothing for
		''' an unknown alias, so callers must check for Nothing. The wrapper's cached conditions do
		''' not carry over between reads, but the conditions in the JoinParameter do.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias as String ) as JoinClause
			Get
				If MyBase.Contains( JoinedAlias )	Then
					Return New JoinClause( MyBase.Item(JoinedAlias) )
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class
#End Region

End Class
