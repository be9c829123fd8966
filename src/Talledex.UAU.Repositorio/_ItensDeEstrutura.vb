' Maps the ItensDeEstrutura table onto an entity built on SqlClientEntity, and exposes its four
' columns as typed and string properties over the current row's ADO fields. Nested clause classes
' build WHERE, aggregate and join conditions, and reading one of their column properties is what
' registers a condition with the base Query. Insert, update and delete commands are built from one
' shared parameter list, with Codigo_cger as the only primary key column. The Info-based AddNew,
' Insert, Alter and Delete methods check that Codigo_cger is set before handing off to the base
' class. Delete also removes the matching row from the loaded recordset and then restores the
' cursor position and filter.
Imports System
Imports System.Text
Imports System.Collections
Imports System.Collections.Specialized
Imports System.Data
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Runtime.InteropServices


''' <summary>
''' MustInherit, so it is only used through a derived class; every SQL string here is built from
''' QuerySource, which the constructor sets to the table name.
''' </summary>
Public MustInherit Class _ItensDeEstrutura
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column; each typed property passes its slot to GetField together
	''' with the column name.
	''' </summary>
	Private fields As New MyFields()

	Public Sub New()
		Me.QuerySource = "ItensDeEstrutura"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		Dim lstParametros As ListDictionary = Nothing
		' No parameters are passed here, and the table name is not bracketed, unlike the other
		' statements in this class.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, lstParametros, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal Codigo_cger As String) As Boolean
		Dim lstParametros As New ListDictionary()
		Dim strWhere As String = ""
		' The dictionary maps a newly created @Codigo_cger parameter to the key value, and
		' CriaDeclaracaoParametros turns it into a prefix placed ahead of the SELECT.
		lstParametros.Add(Parameters.Codigo_cger, Codigo_cger)
		Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(CType(lstParametros, IDictionary))
		' strWhere is still empty when it is joined here; the real key condition from
		' GetWherePrimaryKey is added in the Return, so the text ends up as prefix, then SELECT
		' ... WHERE, then the key clause.
		strSQL = strSQL & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
		strWhere = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(strSQL & strWhere, lstParametros, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	Public Function ColumnNamesCOM() As ItensDeEstruturaColumnNames
		' A Static local in an instance method is kept per instance, so each entity builds its own
		' names object on the first call and reuses it afterwards.
		Static objColumnNames As ItensDeEstruturaColumnNames
		If objColumnNames Is Nothing Then
			objColumnNames = New ItensDeEstruturaColumnNames()
		End If
		Return objColumnNames
	End Function
		
	#Region "Where Clause"
    ''' <summary>
    ''' Each column property adds one equality WhereParameter to the entity's Query and caches it.
    ''' Later reads return the same object, so a caller can change its value or operator without
    ''' adding a duplicate condition.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' TearOff properties add a new parameter on every read, which gives a second, independent
		''' condition on a column whose cached parameter is already in use.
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
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Codigo_cger() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Codigo_cger, Parameters.Codigo_cger, WhereParameter.Operand.Equal)
					' Where parameters are filed under the entity's QuerySource table name when
					' they are added to the query.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Desc_cger() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Desc_cger, Parameters.Desc_cger, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_Cger() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_Cger, Parameters.Anexos_Cger, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_cger() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_cger, Parameters.AtInat_cger, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		
		Public ReadOnly Property Codigo_cger() As WhereParameter 
			Get
				' This is the first read for this column since the last reset, so the condition is
				' registered through TearOff and kept for later reads.
				If _Codigo_cger_W Is Nothing Then
					_Codigo_cger_W = TearOff.Codigo_cger
				End If
				Return _Codigo_cger_W
			End Get
		End Property

		Public ReadOnly Property Desc_cger() As WhereParameter 
			Get
				If _Desc_cger_W Is Nothing Then
					_Desc_cger_W = TearOff.Desc_cger
				End If
				Return _Desc_cger_W
			End Get
		End Property

		Public ReadOnly Property Anexos_Cger() As WhereParameter 
			Get
				If _Anexos_Cger_W Is Nothing Then
					_Anexos_Cger_W = TearOff.Anexos_Cger
				End If
				Return _Anexos_Cger_W
			End Get
		End Property

		Public ReadOnly Property AtInat_cger() As WhereParameter 
			Get
				If _AtInat_cger_W Is Nothing Then
					_AtInat_cger_W = TearOff.AtInat_cger
				End If
				Return _AtInat_cger_W
			End Get
		End Property

		Private _Codigo_cger_W As WhereParameter = Nothing
		Private _Desc_cger_W As WhereParameter = Nothing
		Private _Anexos_Cger_W As WhereParameter = Nothing
		Private _AtInat_cger_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the four cached parameters and flushes the query together. The next property read
		''' then creates and registers a fresh condition, and no cached object is left pointing at a
		''' parameter the query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

		_Codigo_cger_W = Nothing
		_Desc_cger_W = Nothing
		_Anexos_Cger_W = Nothing
		_AtInat_cger_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity as BusinessEntity
    End Class	

    ''' <summary>
    ''' Works like WhereClause, but for aggregate parameters: each column is added once, cached, and
    ''' cleared by AggregateClauseReset.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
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

		Private _tearOff As TearOffAggregateParameter
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Codigo_cger() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_cger, Parameters.Codigo_cger)
					' Unlike where parameters, aggregate parameters are added without a table
					' name.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Desc_cger() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Desc_cger, Parameters.Desc_cger)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_Cger() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_Cger, Parameters.Anexos_Cger)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_cger() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_cger, Parameters.AtInat_cger)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		
		Public ReadOnly Property Codigo_cger() As AggregateParameter 
			Get
				If _Codigo_cger_W Is Nothing Then
					_Codigo_cger_W = TearOff.Codigo_cger
				End If
				Return _Codigo_cger_W
			End Get
		End Property

		Public ReadOnly Property Desc_cger() As AggregateParameter 
			Get
				If _Desc_cger_W Is Nothing Then
					_Desc_cger_W = TearOff.Desc_cger
				End If
				Return _Desc_cger_W
			End Get
		End Property

		Public ReadOnly Property Anexos_Cger() As AggregateParameter 
			Get
				If _Anexos_Cger_W Is Nothing Then
					_Anexos_Cger_W = TearOff.Anexos_Cger
				End If
				Return _Anexos_Cger_W
			End Get
		End Property

		Public ReadOnly Property AtInat_cger() As AggregateParameter 
			Get
				If _AtInat_cger_W Is Nothing Then
					_AtInat_cger_W = TearOff.AtInat_cger
				End If
				Return _AtInat_cger_W
			End Get
		End Property

		Private _Codigo_cger_W As AggregateParameter = Nothing
		Private _Desc_cger_W As AggregateParameter = Nothing
		Private _Anexos_Cger_W As AggregateParameter = Nothing
		Private _AtInat_cger_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cache and flushes the query's aggregate parameters together, so both stay in
		''' step.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Codigo_cger_W = Nothing
		_Desc_cger_W = Nothing
		_Anexos_Cger_W = Nothing
		_AtInat_cger_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity as BusinessEntity
    End Class	

    ''' <summary>
    ''' Wraps a JoinParameter rather than the entity. Conditions live in that parameter's
    ''' JoinConditions dictionary, so looking up an existing key returns the stored condition
    ''' instead of adding another.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)

			Me._joinparameter = JParameter

		End Sub
		
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffJoinParameter
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property Codigo_cger() As JoinCondition
				Get
					Dim where As JoinCondition
					' The condition is looked up by column name first; when found, the stored
					' condition is returned unchanged.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Codigo_cger) Then
						where = Me._clause.JoinConditions(ColumnNames.Codigo_cger)
					Else
						' New conditions use the Equal operand and carry the ItensDeEstrutura
						' table name.
						where = New JoinCondition(ColumnNames.Codigo_cger, Parameters.Codigo_cger, "", WhereParameter.Operand.Equal, False, Nothing, "ItensDeEstrutura")
						 Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Desc_cger() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Desc_cger) Then
						where = Me._clause.JoinConditions(ColumnNames.Desc_cger)
					Else
						where = New JoinCondition(ColumnNames.Desc_cger, Parameters.Desc_cger, "", WhereParameter.Operand.Equal, False, Nothing, "ItensDeEstrutura")
						 Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_Cger() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_Cger) Then
						where = Me._clause.JoinConditions(ColumnNames.Anexos_Cger)
					Else
						where = New JoinCondition(ColumnNames.Anexos_Cger, Parameters.Anexos_Cger, "", WhereParameter.Operand.Equal, False, Nothing, "ItensDeEstrutura")
						 Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_cger() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.AtInat_cger) Then
						where = Me._clause.JoinConditions(ColumnNames.AtInat_cger)
					Else
						where = New JoinCondition(ColumnNames.AtInat_cger, Parameters.AtInat_cger, "", WhereParameter.Operand.Equal, False, Nothing, "ItensDeEstrutura")
						 Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property


			Private _clause as JoinParameter
		End Class


		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
		''' <summary>
		''' Clears the join parameter's conditions and the four cached conditions together, so a
		''' later property read builds and adds a new condition.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Codigo_cger_J = Nothing
			Me._Desc_cger_J = Nothing
			Me._Anexos_Cger_J = Nothing
			Me._AtInat_cger_J = Nothing
		End Sub
		
		Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) as JoinCondition
			Dim JoinCondition1 As JoinCondition
			Dim FromTableColum as String

			If FromJoinClause Is Nothing Then
				FromTableColum = ColumnParameter.Name.Replace("@","")
			Else
				FromTableColum = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
			End If

			If Me._joinparameter.JoinConditions.ContainsKey(FromTableColum) Then
				JoinCondition1 = Me._joinparameter.JoinConditions.Item(FromTableColum)
			Else
				' Unlike the tear-off conditions, this condition gets Nothing as its table name.
				JoinCondition1 = New JoinCondition(FromTableColum, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(JoinCondition1)
			End If
			Return JoinCondition1
		End Function		

		Public ReadOnly Property Codigo_cger() As JoinCondition 
			Get
				If _Codigo_cger_J Is Nothing Then
					_Codigo_cger_J = TearOff.Codigo_cger
				End If
				Return _Codigo_cger_J
			End Get
		End Property

		Public ReadOnly Property Desc_cger() As JoinCondition 
			Get
				If _Desc_cger_J Is Nothing Then
					_Desc_cger_J = TearOff.Desc_cger
				End If
				Return _Desc_cger_J
			End Get
		End Property

		Public ReadOnly Property Anexos_Cger() As JoinCondition 
			Get
				If _Anexos_Cger_J Is Nothing Then
					_Anexos_Cger_J = TearOff.Anexos_Cger
				End If
				Return _Anexos_Cger_J
			End Get
		End Property

		Public ReadOnly Property AtInat_cger() As JoinCondition 
			Get
				If _AtInat_cger_J Is Nothing Then
					_AtInat_cger_J = TearOff.AtInat_cger
				End If
				Return _AtInat_cger_J
			End Get
		End Property

		Private _Codigo_cger_J As JoinCondition = Nothing
		Private _Desc_cger_J As JoinCondition = Nothing
		Private _Anexos_Cger_J As JoinCondition = Nothing
		Private _AtInat_cger_J As JoinCondition = Nothing

		Private _joinparameter as JoinParameter
	End Class
	
	
		''' <summary>
		''' Each Item read wraps the stored JoinParameter in a new JoinClause, so the clause's
		''' cached conditions are not shared between reads. The dictionary lookup still finds
		''' conditions that were added before. An unknown alias gives Nothing.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
   	Public Class JoinsProxy
   		Inherits ListJoinsParameter
		
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As Global.Talledex.UAU.Repositorio._ItensDeEstrutura.JoinClause
      		Get
				if MyBase.Contains(JoinedAlias) = True Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
      		End Get
		End Property
   	End Class
	#End Region	

	#Region "Parameters"
	''' <summary>
	''' Every property builds a new ADODB parameter on each read. The @ prefix is stripped elsewhere
	''' in this class to get the column name. The text columns are sized 30 and 50, and the TinyInt
	''' ones are sized 0.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters
		
		Public Shared ReadOnly Property Codigo_cger() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Codigo_cger", SqlDbType.VarChar, 30)
			End Get
		End Property
		
		Public Shared ReadOnly Property Desc_cger() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Desc_cger", SqlDbType.VarChar, 50)
			End Get
		End Property
		
		Public Shared ReadOnly Property Anexos_Cger() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_Cger", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property AtInat_cger() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AtInat_cger", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
    End Class
	#End Region	

	#Region "ColumnNames private class"
	
	''' <summary>
	''' Gives COM clients the column names as instance properties, because ColumnNames and its
	''' constants are marked not COM visible.
	''' </summary>
	<ComClass()> _
	Public Class ItensDeEstruturaColumnNames
		
        Public ReadOnly Property Codigo_cger() As String
			Get
				Return ColumnNames.Codigo_cger
			End Get
		End Property

        Public ReadOnly Property Desc_cger() As String
			Get
				Return ColumnNames.Desc_cger
			End Get
		End Property

        Public ReadOnly Property Anexos_Cger() As String
			Get
				Return ColumnNames.Anexos_Cger
			End Get
		End Property

        Public ReadOnly Property AtInat_cger() As String
			Get
				Return ColumnNames.AtInat_cger
			End Get
		End Property

    End Class
	#End Region	

	#Region "ColumnNames public class"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames

        Public Const Codigo_cger As String = "Codigo_cger"
        Public Const Desc_cger As String = "Desc_cger"
        Public Const Anexos_Cger As String = "Anexos_Cger"
        Public Const AtInat_cger As String = "AtInat_cger"

    End Class
	#End Region	

	#Region "Fields"
	''' <summary>
	''' Private holder for the four Field references; the entity's properties are its only users.
	''' </summary>
	Private Class MyFields

		Private _Codigo_cger As UAUADODB.Field
		Private _Desc_cger As UAUADODB.Field
		Private _Anexos_Cger As UAUADODB.Field
		Private _AtInat_cger As UAUADODB.Field

		Public Property Codigo_cger() As UAUADODB.Field
			Get
				Return _Codigo_cger
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Codigo_cger = Value
			End Set
		End Property

		Public Property Desc_cger() As UAUADODB.Field
			Get
				Return _Desc_cger
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Desc_cger = Value
			End Set
		End Property

		Public Property Anexos_Cger() As UAUADODB.Field
			Get
				Return _Anexos_Cger
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Anexos_Cger = Value
			End Set
		End Property

		Public Property AtInat_cger() As UAUADODB.Field
			Get
				Return _AtInat_cger
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_AtInat_cger = Value
			End Set
		End Property

	End Class
	#End Region
	
	#Region "Properties"
		Public Overridable Property Codigo_cger() As String
			Get
				' The typed getters and setters read and write the current row of the loaded
				' recordset through the base GetField, GetString and SetString helpers.
				Return MyBase.GetString(MyBase.GetField(fields.Codigo_cger, ColumnNames.Codigo_cger))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.Codigo_cger, ColumnNames.Codigo_cger), Value)
			End Set
		End Property

		Public Overridable Property Desc_cger() As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Desc_cger, ColumnNames.Desc_cger))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.Desc_cger, ColumnNames.Desc_cger), Value)
			End Set
		End Property

		Public Overridable Property Anexos_Cger() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.Anexos_Cger, ColumnNames.Anexos_Cger))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.Anexos_Cger, ColumnNames.Anexos_Cger), Value)
			End Set
		End Property

		Public Overridable Property AtInat_cger() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.AtInat_cger, ColumnNames.AtInat_cger))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.AtInat_cger, ColumnNames.AtInat_cger), Value)
			End Set
		End Property


	 #End Region	
	
	#Region "String Properties"

		''' <summary>
		''' The string properties treat a null column and an empty string as the same thing: reading
		''' a null gives String.Empty, and assigning String.Empty sets the column to null instead of
		''' storing empty text.
		''' </summary>
		Public Overridable Property s_Codigo_cger() As String
			Get
				If Me.IsColumnNull(ColumnNames.Codigo_cger) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.Codigo_cger, ColumnNames.Codigo_cger))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Codigo_cger)
				Else
					' The text is converted by SetStringAsString and then goes through the typed
					' setter, so the same field path is used as for direct assignment.
					Me.Codigo_cger = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_Desc_cger() As String
			Get
				If Me.IsColumnNull(ColumnNames.Desc_cger) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.Desc_cger, ColumnNames.Desc_cger))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Desc_cger)
				Else
					Me.Desc_cger = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_Anexos_Cger() As String
			Get
				If Me.IsColumnNull(ColumnNames.Anexos_Cger) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_Cger, ColumnNames.Anexos_Cger))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Anexos_Cger)
				Else
					' SetByteAsString turns the text into a Byte for the TinyInt column; for
					' example "3" becomes 3 before the typed setter stores it.
					Me.Anexos_Cger = MyBase.SetByteAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_AtInat_cger() As String
			Get
				If Me.IsColumnNull(ColumnNames.AtInat_cger) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.AtInat_cger, ColumnNames.AtInat_cger))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.AtInat_cger)
				Else
					Me.AtInat_cger = MyBase.SetByteAsString(value)
				End If
			End Set
		End Property


	 #End Region  	
	
	#Region "Where Clause"
	
    
	''' <summary>
	''' One WhereClause is created per entity, so cached conditions carry over between loads until
	''' WhereClauseReset is called.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property
	
	Private _whereClause as WhereClause = Nothing
	#End Region	
	
	#Region "Aggregate Clause"
	
    
	Public ReadOnly Property Aggregate() as AggregateClause
		Get

			If _aggregateClause Is Nothing Then
				_aggregateClause = new AggregateClause(Me)
			End If

			Return _aggregateClause
    
		End Get
	End Property
	
	Private _aggregateClause as AggregateClause = Nothing
	#End Region	
	
	''' <summary>
	''' Columns and placeholders are built from the same parameter list, in the same order. With the
	''' four parameters this gives [Codigo_cger],[Desc_cger],[Anexos_Cger],[AtInat_cger] and
	''' ?,?,?,?. The trailing comma is cut by ToString(0, Length - 1), and the list is never empty
	''' because CreateParameters always appends four.
	''' </summary>
	Protected Overrides function GetInsertCommand() as UAUADODB.Command
		Dim cmd As UAUADODB.Command = new UAUADODB.CommandClass()
		Dim strSQLColumns as New StringBuilder
		Dim strSQLParameters as New StringBuilder
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		CreateParameters(cmd)
		
		for each item as UAUADODB.Parameter In cmd.Parameters
		strSQLColumns.Append("[")
		strSQLColumns.Append(item.Name.Replace("@",""))
		strSQLColumns.Append("],")
		strSQLParameters.Append("?,")
		next
		
		cmd.CommandText = _
			string.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
			me.QuerySource, strSQLColumns.ToString(0, strSQLColumns.Length - 1), strSQLParameters.ToString(0, strSQLParameters.Length - 1))
			
		Return cmd
	End Function
  
  	Protected Overrides function GetUpdateCommand() as UAUADODB.Command  
		Dim cmd As UAUADODB.Command = new UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		' The base GetSQLUpdate builds the statement text from the same four parameters.
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)
		Return cmd  
  	End Function
	
	Protected Overrides function GetDeleteCommand() as UAUADODB.Command 
		Dim strSQL = new StringBuilder
		Dim cmd As UAUADODB.Command = new UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' Only the key parameter is appended. The text is the declaration prefix followed by the
		' DELETE with the primary-key condition.
		cmd.Parameters.Append(Parameters.Codigo_cger)

		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
		cmd.CommandText &= "DELETE FROM [" + me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
		return cmd
	End Function
  
  	''' <summary>
  	''' The append order sets both the column order and the positional ? binding in the insert
  	''' command, so columns must be added here in matching order.
  	''' </summary>
  	private sub CreateParameters(cmd as UAUADODB.Command)  
      cmd.Parameters.Append(Parameters.Codigo_cger)
      cmd.Parameters.Append(Parameters.Desc_cger)
      cmd.Parameters.Append(Parameters.Anexos_Cger)
      cmd.Parameters.Append(Parameters.AtInat_cger)
  	End Sub
	
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' Codigo_cger is the only key column reported to the base class.
		Return New String(){"Codigo_cger"}
	End Function
	
	Public Sub Item(ByVal Index As integer)
		' An index at or past RowCount moves RowCount - 1 times. With 3 rows, Index 5 moves
		' twice and leaves the cursor on the last row.
		if Index >= Me.RowCount then
			MyBase.Rewind()
			for int As Integer = 0 To Me.RowCount - 2
				MyBase.MoveNext()
			next
		elseif Index <= 0 then
			' Zero and negative indexes both land on the first row.
			MyBase.Rewind()
		else
			' Positions are zero-based: Index 2 rewinds and moves twice, which leaves the cursor
			' on the third row.
			MyBase.Rewind
			for int As integer = 0 To Index -1
				MyBase.MoveNext()
			Next
		end if
	End Sub
	
	''' <summary>
	''' The proxy is created once and registered with Query.SetJoins, so joins added through it are
	''' seen by the query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property
	Private _joins as JoinsProxy = Nothing
	Private Sub ValidaDados(objItensDeEstruturaInfo as ItensDeEstruturaInfo)
		
		Try
			ValidaDadosNotNull(objItensDeEstruturaInfo)
		Catch ex As System.Exception
			Throw
		End Try
	End Sub
	
	Private Sub ValidaDELETE(ByVal Codigo_cger As String)
		
	End Sub
	
	''' <summary>
	''' Builds a comma-separated list of required columns that are missing, for example
	''' "Codigo_cger,", and throws ExceptionValoresInvalidos with it. Only Codigo_cger is checked.
	''' </summary>
	Private Sub ValidaDadosNotNull(objItensDeEstruturaInfo as ItensDeEstruturaInfo)
		Dim msg As String = ""
		Try
			
			If objItensDeEstruturaInfo.Codigo_cger Is Nothing Then
				msg += "Codigo_cger,"
			End If
			
			If msg <> "" Then
				Throw New ExceptionValoresInvalidos("", msg)
			End If
			
		Catch ex As System.Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' When rows are loaded, FindByPrimaryKey moves to the row with the same key. If there is one,
	''' that row is overwritten instead of a new row being added, so repeated calls with one key
	''' edit a single row. With no rows loaded, a new row is always added.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objItensDeEstruturaInfo as ItensDeEstruturaInfo) 
		Try
			ValidaDados(objItensDeEstruturaInfo)
			If Me.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objItensDeEstruturaInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			
			' The key is copied without a null check because ValidaDados has already rejected a
			' missing Codigo_cger.
			Me.Codigo_cger = objItensDeEstruturaInfo.Codigo_cger

			' Columns that are null in the info object are set to null here rather than skipped,
			' so an overwritten row does not keep its old values.
			If objItensDeEstruturaInfo.IsColumnNull(objItensDeEstruturaInfo.ColumnNames().Desc_cger) Then
				MyBase.SetColumnNull(objItensDeEstruturaInfo.ColumnNames().Desc_cger)
			Else
				Me.Desc_cger = objItensDeEstruturaInfo.Desc_cger
			End If

			If objItensDeEstruturaInfo.IsColumnNull(objItensDeEstruturaInfo.ColumnNames().Anexos_Cger) Then
				MyBase.SetColumnNull(objItensDeEstruturaInfo.ColumnNames().Anexos_Cger)
			Else
				Me.Anexos_Cger = objItensDeEstruturaInfo.Anexos_Cger
			End If

			If objItensDeEstruturaInfo.IsColumnNull(objItensDeEstruturaInfo.ColumnNames().AtInat_cger) Then
				MyBase.SetColumnNull(objItensDeEstruturaInfo.ColumnNames().AtInat_cger)
			Else
				Me.AtInat_cger = objItensDeEstruturaInfo.AtInat_cger
			End If


		Catch ex As System.Exception
			Throw
		End Try
		
	End Sub
	''' <summary>
	''' Validation runs before the base insert, so an info object without a key never reaches the
	''' database command.
	''' </summary>
	Public Sub Insert(ByVal objItensDeEstruturaInfo as ItensDeEstruturaInfo) 
		Try
			ValidaDados(objItensDeEstruturaInfo)
			MyBase.Insert (objItensDeEstruturaInfo)
		Catch ex As System.Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Uses the same validation as Insert before the base update.
	''' </summary>
	Public Sub Alter(ByVal objItensDeEstruturaInfo as ItensDeEstruturaInfo) 
		Try
			ValidaDados(objItensDeEstruturaInfo)
			MyBase.Alter(objItensDeEstruturaInfo)
		Catch ex As System.Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an info object that holds only the key and passes it to the Info overload.
	''' </summary>
	Public Sub Delete (ByVal Codigo_cger As String) 
		Try
			ValidaDELETE(Codigo_cger)
			Dim objItensDeEstruturaInfo as ItensDeEstruturaInfo = new ItensDeEstruturaInfo()
			
			objItensDeEstruturaInfo.Codigo_cger = Codigo_cger
			
			Delete (objItensDeEstruturaInfo)
		Catch ex As System.Exception
			Throw
		End Try
	End Sub
	
	Public Sub Delete(ByVal objItensDeEstruturaInfo as ItensDeEstruturaInfo) 

		Dim objItensDeEstrutura as new ItensDeEstrutura()
		Try
			ValidaDELETE(objItensDeEstruturaInfo.Codigo_cger)
			' After the base delete, the matching row is also removed from the loaded recordset.
			' Position and filter are saved before FindByPrimaryKey moves the cursor and are
			' restored afterwards. AcceptChanges on the current row keeps the local removal from
			' being treated as a pending change.
			MyBase.Delete(objItensDeEstruturaInfo)
			If Me.RowCount <> 0 Then
				MyBase.ArmazenarPosicaoEFiltro()
				Dim conditionalDeleteInfo as ItensDeEstruturaInfo = new ItensDeEstruturaInfo()
			
				conditionalDeleteInfo.Codigo_cger = objItensDeEstruturaInfo.Codigo_cger

				MyBase.FindByPrimaryKey(conditionalDeleteInfo)
				If Not Me.DefaultView.EOF Then
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As System.Exception
			Throw
		End Try
		
	End Sub
	
	Public Function GetInfoData() As ItensDeEstruturaInfo
		Dim objItensDeEstruturaInfo As New ItensDeEstruturaInfo()
		' An empty info object comes back when there is no current row, that is, when the view
		' is at BOF or EOF.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			' The key is copied without a null check. The other columns are copied only when they
			' are not null, so their state stays at the info object's default.
			objItensDeEstruturaInfo.Codigo_cger = Me.Codigo_cger

			If Not MyBase.IsColumnNull("Desc_cger") Then
				objItensDeEstruturaInfo.Desc_cger = Me.Desc_cger
			End If

			If Not MyBase.IsColumnNull("Anexos_Cger") Then
				objItensDeEstruturaInfo.Anexos_Cger = Me.Anexos_Cger
			End If

			If Not MyBase.IsColumnNull("AtInat_cger") Then
				objItensDeEstruturaInfo.AtInat_cger = Me.AtInat_cger
			End If


		End If
		Return objItensDeEstruturaInfo
	End Function

End Class
