' Maps the CatAgenteCausaAcid table onto a recordset-backed entity. It builds the parameterized
' INSERT, UPDATE and DELETE commands that the SqlClientEntity base runs, and exposes typed and
' string-form accessors over the current row. Fluent Where, Aggregate and Joins builders register
' their conditions on the base Query object. The same six columns appear throughout in one fixed
' order (NumCapRH, NumCat, CodAgente, TipoAgente, DataAlt, UsrAlt), and four of them form the
' primary key. Methods that take an info object validate required fields first and then delegate
' to the base Insert, Alter and Delete; Delete also removes the matching loaded row, when one is
' found, while keeping the caller's position and filter. Builder accessors are created lazily and
' cached, so the Reset methods must clear the caches and the Query lists together.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text

Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <exclude />
Public MustInherit Class _CatAgenteCausaAcid
	Inherits SqlClientEntity

''' <summary>
''' Per-instance holder whose slots every typed property below hands to GetField, together with the
''' column name.
''' </summary>
Private fields As New MyFields()

Public Sub New()
	' QuerySource is the table name that every SQL string in this class is built from: the INSERT,
	' DELETE and SELECT texts, plus the where-parameter registration.
	Me.QuerySource = "CatAgenteCausaAcid"
End Sub

Public Overrides Sub AddNew()
	MyBase.AddNew()
End Sub

#Region "Where Clause"
''' <exclude />
Public ReadOnly Property Where() As WhereClause
	Get
		' Created on first use and then reused, so all Where calls on this entity share one
		' WhereClause and its cached parameters.
		If _whereClause Is Nothing Then
			_whereClause = New WhereClause(Me)
		End If

		Return _whereClause
	End Get
End Property

Private _whereClause As WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
''' <exclude />
Public ReadOnly Property Aggregate() As AggregateClause
	Get
		' Created on first use and then reused, so all Aggregate calls on this entity share one
		' AggregateClause and its cached parameters.
		If _aggregateClause Is Nothing Then
			_aggregateClause = New AggregateClause(Me)
		End If

		Return _aggregateClause
	End Get
End Property

Private _aggregateClause As AggregateClause = Nothing
#End Region	

''' <summary>
''' Builds the INSERT from the same six parameters that CreateParameters appends, so the column list
''' and the placeholder list stay the same length and in the same order.
''' </summary>
Protected Overrides Function GetInsertCommand() as UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		
           Dim sqlCommand as StringBuilder = new StringBuilder()
           Dim sqlParameters as StringBuilder = new StringBuilder()

           cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(cmd)
           
           ' Parameter names carry an "@" prefix that is stripped to get the column name; for
           ' example "@NumCat_agAcid" is emitted as "[NumCat_agAcid],".
           For Each p As UAUADODB.Parameter In cmd.Parameters
               
               sqlCommand.Append("[")
               sqlCommand.Append(p.Name.Replace("@",""))
               sqlCommand.Append("],")
               
               ' ADO text commands bind "?" placeholders by position, so the placeholders line up
               ' with cmd.Parameters only because both lists follow the same loop.
               sqlParameters.Append("?,")
           Next

           ' ToString(0, Length - 1) drops the trailing comma from each list. With six parameters
           ' this yields six bracketed column names and "?,?,?,?,?,?". It needs at least one
           ' parameter, and CreateParameters always appends six.
           cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlCommand.ToString(0, sqlCommand.Length - 1), sqlParameters.ToString(0, sqlParameters.Length - 1))
	
		Return cmd

End Function

''' <summary>
''' The UPDATE text comes from the base GetSQLUpdate, fed with all six parameters in
''' CreateParameters order.
''' </summary>
Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)
		Return cmd
		
End Function

Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim values as New System.Text.StringBuilder()
		
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		' Only the four key columns are bound for a delete. CriaDeclaracaoParametros turns these
		' parameters into text that is placed in front of the DELETE statement.
		cmd.Parameters.Append(Parameters.NumCapRH_agAcid)
		cmd.Parameters.Append(Parameters.NumCat_agAcid)
		cmd.Parameters.Append(Parameters.CodAgente_agAcid)
		cmd.Parameters.Append(Parameters.TipoAgente_agAcid)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros (cmd)
		' The predicate comes from GetWherePrimaryKey. CommandText is assigned first and then
		' appended to, so the text built from the parameters always precedes the DELETE.
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()
		
		Return cmd
		
End Function
	
''' <summary>
''' Appends all six columns in table order. GetInsertCommand and GetUpdateCommand both derive their
''' SQL from this order, so adding or reordering a column here changes both statements.
''' </summary>
Private Sub CreateParameters(cmd As UAUADODB.Command)

		cmd.Parameters.Append(Parameters.NumCapRH_agAcid)
		cmd.Parameters.Append(Parameters.NumCat_agAcid)
		cmd.Parameters.Append(Parameters.CodAgente_agAcid)
		cmd.Parameters.Append(Parameters.TipoAgente_agAcid)
		cmd.Parameters.Append(Parameters.DataAlt_agAcid)
		cmd.Parameters.Append(Parameters.UsrAlt_agAcid)

End Sub

Protected Overrides Function GetPrimaryKeyFields() As String()

    ' Lists the four key columns alphabetically by name; DataAlt_agAcid and UsrAlt_agAcid are not
    ' part of the key.
    Return New string() {"CodAgente_agAcid", "NumCapRH_agAcid", "NumCat_agAcid", "TipoAgente_agAcid"}

End Function

''' <summary>
''' Positions the cursor by counting MoveNext calls from the first row. Index 0 or less lands on
''' the first row. For example, Index 2 makes two moves and lands on the third row. An Index of
''' RowCount or more makes RowCount - 1 moves, leaving the cursor on the last row.
''' </summary>
Public Sub Item(Index As Integer)

	'Se o indice for maior que o numero de linas faz o rewind do resultset
       If Index >= Me.RowCount Then
           ' With RowCount 0 and Index 0 this branch runs: Rewind, then the loop 0 To -2 makes no
           ' moves.
           Me.Rewind()
           For itemp As Integer = 0 To Me.RowCount - 2
               Me.MoveNext()
           Next
       ElseIf Index <= 0 Then
           Me.Rewind()
       Else 'seta o cursor na linha do indice passado como parametro
           Me.Rewind()
           For itemp As Integer = 0 To Index - 1
               Me.MoveNext()
           Next
       End If

End Sub

#Region "Joins"

  	''' <exclude/>
  	<ComVisible(false)>
Public Class JoinClause

	''' <summary>
	''' Wraps one JoinParameter. Every condition this clause adds or finds lives in that parameter's
	''' JoinConditions dictionary, not in this wrapper object.
	''' </summary>
	Public Sub New(JParameter As JoinParameter)
		Me._joinparameter = JParameter
	End Sub

	#Region "JoinParameter TearOff's"
	<ComVisible(false)>
	Public Class TearOffJoinParameter

		''' <summary>
		''' Each property looks up the column's condition by its bare column name. It creates and
		''' registers an Equal condition tagged with table CatAgenteCausaAcid only when that key is
		''' absent, so repeated reads return one shared condition.
		''' </summary>
		Public Sub New(clause As JoinParameter)
			Me._clause = clause
		End Sub
	

		Public ReadOnly Property NumCapRH_agAcid() As JoinCondition
			Get
				Dim where As JoinCondition
				' The key is the plain column name, which equals the key AddJoinCondition builds
				' when FromJoinClause is Nothing, so both routes reach the same dictionary entry.
				If _clause.JoinConditions.ContainsKey( ColumnNames.NumCapRH_agAcid ) Then
					where = _clause.JoinConditions(ColumnNames.NumCapRH_agAcid)
				Else
					where = New JoinCondition( ColumnNames.NumCapRH_agAcid, Parameters.NumCapRH_agAcid, "", WhereParameter.Operand.Equal, False, Nothing, "CatAgenteCausaAcid")
					_clause.AddJoinCondition( where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property NumCat_agAcid() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey( ColumnNames.NumCat_agAcid ) Then
					where = _clause.JoinConditions(ColumnNames.NumCat_agAcid)
				Else
					where = New JoinCondition( ColumnNames.NumCat_agAcid, Parameters.NumCat_agAcid, "", WhereParameter.Operand.Equal, False, Nothing, "CatAgenteCausaAcid")
					_clause.AddJoinCondition( where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property CodAgente_agAcid() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey( ColumnNames.CodAgente_agAcid ) Then
					where = _clause.JoinConditions(ColumnNames.CodAgente_agAcid)
				Else
					where = New JoinCondition( ColumnNames.CodAgente_agAcid, Parameters.CodAgente_agAcid, "", WhereParameter.Operand.Equal, False, Nothing, "CatAgenteCausaAcid")
					_clause.AddJoinCondition( where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoAgente_agAcid() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey( ColumnNames.TipoAgente_agAcid ) Then
					where = _clause.JoinConditions(ColumnNames.TipoAgente_agAcid)
				Else
					where = New JoinCondition( ColumnNames.TipoAgente_agAcid, Parameters.TipoAgente_agAcid, "", WhereParameter.Operand.Equal, False, Nothing, "CatAgenteCausaAcid")
					_clause.AddJoinCondition( where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAlt_agAcid() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey( ColumnNames.DataAlt_agAcid ) Then
					where = _clause.JoinConditions(ColumnNames.DataAlt_agAcid)
				Else
					where = New JoinCondition( ColumnNames.DataAlt_agAcid, Parameters.DataAlt_agAcid, "", WhereParameter.Operand.Equal, False, Nothing, "CatAgenteCausaAcid")
					_clause.AddJoinCondition( where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAlt_agAcid() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey( ColumnNames.UsrAlt_agAcid ) Then
					where = _clause.JoinConditions(ColumnNames.UsrAlt_agAcid)
				Else
					where = New JoinCondition( ColumnNames.UsrAlt_agAcid, Parameters.UsrAlt_agAcid, "", WhereParameter.Operand.Equal, False, Nothing, "CatAgenteCausaAcid")
					_clause.AddJoinCondition( where)
				End If
				Return where
			End Get
		End Property


		Private _clause as JoinParameter
	End Class

#End Region	

	''' <summary>
	''' The tear-off is created once per JoinClause. JoinsProxy builds a new JoinClause on every
	''' lookup, so this cache and the _J fields last only as long as the caller keeps that wrapper.
	''' </summary>
	Public ReadOnly Property TearOff As TearOffJoinParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffJoinParameter(_joinparameter)
			End If
	
			Return _tearOff
		End Get
	End Property


	Public Sub AddResultColumn(ColumnName As String)
		' Result columns are recorded on the shared JoinParameter, so they outlive this wrapper.
		_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
	End Sub

	Public Sub ClearResultColumn()
		_joinparameter.ClearResultColumnFromJoinedTable()
	End Sub
 
	''' <summary>
	''' Clears the dictionary and the six cached conditions together; clearing only the dictionary
	''' would let the properties below keep returning conditions that are no longer registered.
	''' </summary>
	Protected Sub ClearJoinConditions()
		_joinparameter.JoinConditions.Clear()
		_NumCapRH_agAcid_J = Nothing
		_NumCat_agAcid_J = Nothing
		_CodAgente_agAcid_J = Nothing
		_TipoAgente_agAcid_J = Nothing
		_DataAlt_agAcid_J = Nothing
		_UsrAlt_agAcid_J = Nothing
	End Sub

	Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter as UAUADODB.Parameter, Optional Operand as WhereParameter.Operand = WhereParameter.Operand.Equal ) As JoinCondition

		Dim key As String
		If FromJoinClause Is Nothing Then
			 key = ColumnParameter.Name.Replace("@", "")
		Else
			 key = "[" + FromJoinClause._joinparameter.JoinedAlias + "]" + "." + "[" + ColumnParameter.Name.Replace("@", "") + "]"
		End If

		Dim join as JoinCondition
		
		' If the key already exists, the stored condition is returned and the Operand argument is
		' ignored. New conditions made here carry Nothing as their table name, unlike those from
		' the tear-off.
		If _joinparameter.JoinConditions.ContainsKey( key) Then
			join = _joinparameter.JoinConditions(key)
		Else
            join = new JoinCondition(key, ColumnParameter, "", Operand, false, Nothing, Nothing)
            _joinparameter.AddJoinCondition(join)
		End If
		
		Return join
				
	End Function

       ''' <summary>
       ''' Caches the tear-off result per clause; ClearJoinConditions is the only place in this
       ''' class that resets these fields.
       ''' </summary>
       Public ReadOnly Property NumCapRH_agAcid() As JoinCondition
           Get
               If _NumCapRH_agAcid_J Is Nothing Then
                   _NumCapRH_agAcid_J = TearOff.NumCapRH_agAcid
               End If
               Return _NumCapRH_agAcid_J

           End Get

       End Property

       Public ReadOnly Property NumCat_agAcid() As JoinCondition
           Get
               If _NumCat_agAcid_J Is Nothing Then
                   _NumCat_agAcid_J = TearOff.NumCat_agAcid
               End If
               Return _NumCat_agAcid_J

           End Get

       End Property

       Public ReadOnly Property CodAgente_agAcid() As JoinCondition
           Get
               If _CodAgente_agAcid_J Is Nothing Then
                   _CodAgente_agAcid_J = TearOff.CodAgente_agAcid
               End If
               Return _CodAgente_agAcid_J

           End Get

       End Property

       Public ReadOnly Property TipoAgente_agAcid() As JoinCondition
           Get
               If _TipoAgente_agAcid_J Is Nothing Then
                   _TipoAgente_agAcid_J = TearOff.TipoAgente_agAcid
               End If
               Return _TipoAgente_agAcid_J

           End Get

       End Property

       Public ReadOnly Property DataAlt_agAcid() As JoinCondition
           Get
               If _DataAlt_agAcid_J Is Nothing Then
                   _DataAlt_agAcid_J = TearOff.DataAlt_agAcid
               End If
               Return _DataAlt_agAcid_J

           End Get

       End Property

       Public ReadOnly Property UsrAlt_agAcid() As JoinCondition
           Get
               If _UsrAlt_agAcid_J Is Nothing Then
                   _UsrAlt_agAcid_J = TearOff.UsrAlt_agAcid
               End If
               Return _UsrAlt_agAcid_J

           End Get

       End Property

	Private _NumCapRH_agAcid_J As JoinCondition = Nothing
       Private _NumCat_agAcid_J As JoinCondition = Nothing
       Private _CodAgente_agAcid_J As JoinCondition = Nothing
       Private _TipoAgente_agAcid_J As JoinCondition = Nothing
       Private _DataAlt_agAcid_J As JoinCondition = Nothing
       Private _UsrAlt_agAcid_J As JoinCondition = Nothing
       Private _joinparameter As JoinParameter
	
	Private _tearOff As TearOffJoinParameter

End Class

''' <exclude />
<ComVisible(false)>
Public class JoinsProxy
	Inherits ListJoinsParameter

	''' <summary>
	''' Each lookup builds a fresh JoinClause over the stored JoinParameter, so two lookups of the
	''' same alias give different wrappers over the same conditions. An unknown alias returns
	''' Nothing rather than throwing.
	''' </summary>
	Default Public ReadOnly Property Item(JoinedAlias as String) as JoinClause
		Get
			Dim returnValue as JoinClause
			
			If MyBase.Contains(JoinedAlias) Then
				returnValue = new JoinClause(MyBase.Item(JoinedAlias))
			Else
				returnValue = Nothing
			End If
			
			Return returnValue
		End Get
	End Property
End Class


Public ReadOnly Property Joins As JoinsProxy
	Get

		' Created once per entity and passed to Query.SetJoins only at that moment; every later
		' read returns the same proxy.
		If _joins Is Nothing Then
			_joins = new JoinsProxy()
			Query.SetJoins(_joins)
		End If

		Return _joins
	End Get
End Property

Private  _joins As JoinsProxy = Nothing
#End Region

  ''' <exclude/>
<ComVisible(false)>
Public class Parameters 
	
	''' <summary>
	''' Each property calls CriaADODBAParameter with the "@"-prefixed column name, SQL type and
	''' size. The name minus "@" is what GetInsertCommand emits as the column. Sizes are 20 and 8
	''' for the two VarChar columns and 0 for the fixed-size types.
	''' </summary>
	Public Shared ReadOnly Property NumCapRH_agAcid As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_agAcid", System.Data.SqlDbType.Int,  0)
				End Get
			End Property
	
	Public Shared ReadOnly Property NumCat_agAcid As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@NumCat_agAcid", System.Data.SqlDbType.Int,  0)
				End Get
			End Property
	
	Public Shared ReadOnly Property CodAgente_agAcid As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@CodAgente_agAcid", System.Data.SqlDbType.VarChar,  20)
				End Get
			End Property
	
	Public Shared ReadOnly Property TipoAgente_agAcid As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@TipoAgente_agAcid", System.Data.SqlDbType.SmallInt,  0)
				End Get
			End Property
	
	Public Shared ReadOnly Property DataAlt_agAcid As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_agAcid", System.Data.SqlDbType.DateTime,  0)
				End Get
			End Property
	
	Public Shared ReadOnly Property UsrAlt_agAcid As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_agAcid", System.Data.SqlDbType.VarChar,  8)
				End Get
			End Property
	
End Class

''' <summary>
''' Holds the column-names object that ColumnNamesCOM creates on its first call and returns
''' afterwards.
''' </summary>
Dim dt as CatAgenteCausaAcidColumnNames

Public Function ColumnNamesCOM() As CatAgenteCausaAcidColumnNames
       If dt Is Nothing
           dt = New CatAgenteCausaAcidColumnNames
       End If
       Return dt
End Function

''' <summary>
''' ComClass exposes these public properties to COM clients. They give COM the same names that
''' ColumnNames holds as constants, since ColumnNames is marked ComVisible(false).
''' </summary>
<ComClass()>
Public Class CatAgenteCausaAcidColumnNames
	Public Shadows ReadOnly Property NumCapRH_agAcid As string 
		Get
               Return "NumCapRH_agAcid"
		End Get
	End Property

	Public Shadows ReadOnly Property NumCat_agAcid As string 
		Get
               Return "NumCat_agAcid"
		End Get
	End Property

	Public Shadows ReadOnly Property CodAgente_agAcid As string 
		Get
               Return "CodAgente_agAcid"
		End Get
	End Property

	Public Shadows ReadOnly Property TipoAgente_agAcid As string 
		Get
               Return "TipoAgente_agAcid"
		End Get
	End Property

	Public Shadows ReadOnly Property DataAlt_agAcid As string 
		Get
               Return "DataAlt_agAcid"
		End Get
	End Property

	Public Shadows ReadOnly Property UsrAlt_agAcid As string 
		Get
               Return "UsrAlt_agAcid"
		End Get
	End Property

End Class

''' <exclude/>
<ComVisible(false)>
Public Class ColumnNames
	
       ''' <summary>
       ''' These constants are the keys for GetField, IsColumnNull, SetColumnNull and the join
       ''' dictionary. Each must equal the parameter name minus its "@".
       ''' </summary>
       Public Const NumCapRH_agAcid As String = "NumCapRH_agAcid"
       Public Const NumCat_agAcid As String = "NumCat_agAcid"
       Public Const CodAgente_agAcid As String = "CodAgente_agAcid"
       Public Const TipoAgente_agAcid As String = "TipoAgente_agAcid"
       Public Const DataAlt_agAcid As String = "DataAlt_agAcid"
       Public Const UsrAlt_agAcid As String = "UsrAlt_agAcid"

   End Class

''' <summary>
''' Has one slot per column; the property of the same name hands that slot to GetField.
''' </summary>
Private Class MyFields
	Public Property NumCapRH_agAcid As UAUADODB.Field
	Public Property NumCat_agAcid As UAUADODB.Field
	Public Property CodAgente_agAcid As UAUADODB.Field
	Public Property TipoAgente_agAcid As UAUADODB.Field
	Public Property DataAlt_agAcid As UAUADODB.Field
	Public Property UsrAlt_agAcid As UAUADODB.Field
End Class

#Region "Properties" 
''' <summary>
''' The typed properties read and write the current row through GetField, using the matching
''' MyFields slot and ColumnNames entry; the base Get and Set helpers convert to Int32, String,
''' Int16 or DateTime.
''' </summary>
Public Overridable Property [NumCapRH_agAcid] As Int32 
		Get
			Return Me.GetInteger(Me.GetField(fields.NumCapRH_agAcid, ColumnNames.[NumCapRH_agAcid]))
		End Get
		Set
			Me.SetInteger (Me.GetField(fields.NumCapRH_agAcid, ColumnNames.[NumCapRH_agAcid]), value)
		End Set
End Property

Public Overridable Property [NumCat_agAcid] As Int32 
		Get
			Return Me.GetInteger(Me.GetField(fields.NumCat_agAcid, ColumnNames.[NumCat_agAcid]))
		End Get
		Set
			Me.SetInteger (Me.GetField(fields.NumCat_agAcid, ColumnNames.[NumCat_agAcid]), value)
		End Set
End Property

Public Overridable Property [CodAgente_agAcid] As String 
		Get
			Return Me.GetString(Me.GetField(fields.CodAgente_agAcid, ColumnNames.[CodAgente_agAcid]))
		End Get
		Set
			Me.SetString (Me.GetField(fields.CodAgente_agAcid, ColumnNames.[CodAgente_agAcid]), value)
		End Set
End Property

Public Overridable Property [TipoAgente_agAcid] As Int16 
		Get
			Return Me.GetShort(Me.GetField(fields.TipoAgente_agAcid, ColumnNames.[TipoAgente_agAcid]))
		End Get
		Set
			Me.SetShort (Me.GetField(fields.TipoAgente_agAcid, ColumnNames.[TipoAgente_agAcid]), value)
		End Set
End Property

Public Overridable Property [DataAlt_agAcid] As DateTime 
		Get
			Return Me.GetDateTime(Me.GetField(fields.DataAlt_agAcid, ColumnNames.[DataAlt_agAcid]))
		End Get
		Set
			Me.SetDateTime (Me.GetField(fields.DataAlt_agAcid, ColumnNames.[DataAlt_agAcid]), value)
		End Set
End Property

Public Overridable Property [UsrAlt_agAcid] As String 
		Get
			Return Me.GetString(Me.GetField(fields.UsrAlt_agAcid, ColumnNames.[UsrAlt_agAcid]))
		End Get
		Set
			Me.SetString (Me.GetField(fields.UsrAlt_agAcid, ColumnNames.[UsrAlt_agAcid]), value)
		End Set
End Property


''' <summary>
''' String-form accessors return String.Empty for a null column. On write, empty input sets the
''' column null; any other text is converted by the matching SetXxxAsString helper and stored
''' through the typed property.
''' </summary>
Public Overridable Property s_NumCapRH_agAcid As String 
		Get
			If Me.IsColumnNull(ColumnNames.[NumCapRH_agAcid]) Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString ( Me.GetField(fields.NumCapRH_agAcid, ColumnNames.[NumCapRH_agAcid]) )
			End If
		End Get
		Set
			' The VB string = operator treats Nothing as equal to "", so assigning Nothing here
			' also nulls the column.
			If String.Empty = value
				Me.SetColumnNull(ColumnNames.[NumCapRH_agAcid])
			Else
				Me.NumCapRH_agAcid = Me.SetIntegerAsString ( value )
			End If
		End Set
End Property

Public Overridable Property s_NumCat_agAcid As String 
		Get
			If Me.IsColumnNull(ColumnNames.[NumCat_agAcid]) Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString ( Me.GetField(fields.NumCat_agAcid, ColumnNames.[NumCat_agAcid]) )
			End If
		End Get
		Set
			If String.Empty = value
				Me.SetColumnNull(ColumnNames.[NumCat_agAcid])
			Else
				Me.NumCat_agAcid = Me.SetIntegerAsString ( value )
			End If
		End Set
End Property

Public Overridable Property s_CodAgente_agAcid As String 
		Get
			If Me.IsColumnNull(ColumnNames.[CodAgente_agAcid]) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString ( Me.GetField(fields.CodAgente_agAcid, ColumnNames.[CodAgente_agAcid]) )
			End If
		End Get
		Set
			If String.Empty = value
				Me.SetColumnNull(ColumnNames.[CodAgente_agAcid])
			Else
				Me.CodAgente_agAcid = Me.SetStringAsString ( value )
			End If
		End Set
End Property

Public Overridable Property s_TipoAgente_agAcid As String 
		Get
			If Me.IsColumnNull(ColumnNames.[TipoAgente_agAcid]) Then
				Return String.Empty
			Else
				Return Me.GetShortAsString ( Me.GetField(fields.TipoAgente_agAcid, ColumnNames.[TipoAgente_agAcid]) )
			End If
		End Get
		Set
			If String.Empty = value
				Me.SetColumnNull(ColumnNames.[TipoAgente_agAcid])
			Else
				Me.TipoAgente_agAcid = Me.SetShortAsString ( value )
			End If
		End Set
End Property

Public Overridable Property s_DataAlt_agAcid As String 
		Get
			If Me.IsColumnNull(ColumnNames.[DataAlt_agAcid]) Then
				Return String.Empty
			Else
				Return Me.GetDateTimeAsString ( Me.GetField(fields.DataAlt_agAcid, ColumnNames.[DataAlt_agAcid]) )
			End If
		End Get
		Set
			If String.Empty = value
				Me.SetColumnNull(ColumnNames.[DataAlt_agAcid])
			Else
				Me.DataAlt_agAcid = Me.SetDateTimeAsString ( value )
			End If
		End Set
End Property

Public Overridable Property s_UsrAlt_agAcid As String 
		Get
			If Me.IsColumnNull(ColumnNames.[UsrAlt_agAcid]) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString ( Me.GetField(fields.UsrAlt_agAcid, ColumnNames.[UsrAlt_agAcid]) )
			End If
		End Get
		Set
			If String.Empty = value
				Me.SetColumnNull(ColumnNames.[UsrAlt_agAcid])
			Else
				Me.UsrAlt_agAcid = Me.SetStringAsString ( value )
			End If
		End Set
End Property
#End Region

#Region "Where Clause"

<ComVisible(false)>
   Public Class WhereClause
     
	''' <summary>
	''' Keeps the entity whose Query receives every WhereParameter created through this clause.
	''' </summary>
	Public Sub New(ByVal entity As BusinessEntity)
           Me._entity = entity
       End Sub

	
	#Region "TearOff's"
	<ComVisible(false)>
	Public class TearOffWhereParameter

		Public Sub New(clause As WhereClause)
			Me._clause = clause
		End Sub
	

		''' <summary>
		''' Each read creates a new Equal WhereParameter and registers it on the entity's Query
		''' under QuerySource, so reading through TearOff twice adds two conditions on the same
		''' column.
		''' </summary>
		Public ReadOnly Property NumCapRH_agAcid() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRH_agAcid, Parameters.NumCapRH_agAcid, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

		Public ReadOnly Property NumCat_agAcid() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCat_agAcid, Parameters.NumCat_agAcid, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

		Public ReadOnly Property CodAgente_agAcid() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodAgente_agAcid, Parameters.CodAgente_agAcid, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

		Public ReadOnly Property TipoAgente_agAcid() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoAgente_agAcid, Parameters.TipoAgente_agAcid, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

		Public ReadOnly Property DataAlt_agAcid() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_agAcid, Parameters.DataAlt_agAcid, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

		Public ReadOnly Property UsrAlt_agAcid() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_agAcid, Parameters.UsrAlt_agAcid, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


		Private _clause as WhereClause
	End Class

	#End Region	

	Public ReadOnly Property TearOff As TearOffWhereParameter
		Get
			If _tearOff Is Nothing Then
				' Created once per WhereClause and reused for all tear-off reads.
				_tearOff = new TearOffWhereParameter(Me)
			End If

			Return _tearOff
		End Get
	End Property

	#Region "TearOffWhereParameter Class"


	Private _tearOff As TearOffWhereParameter

       ''' <summary>
       ''' Caches the first tear-off result, so reading Where.NumCapRH_agAcid repeatedly registers
       ''' only one condition; a second condition on the same column has to come from TearOff
       ''' directly.
       ''' </summary>
       Public ReadOnly Property NumCapRH_agAcid() As WhereParameter
	    Get
			    If _NumCapRH_agAcid_W Is Nothing Then
				    _NumCapRH_agAcid_W = TearOff.NumCapRH_agAcid
				End If
				Return _NumCapRH_agAcid_W
		    End Get
	End property

       Public ReadOnly Property NumCat_agAcid() As WhereParameter
	    Get
			    If _NumCat_agAcid_W Is Nothing Then
				    _NumCat_agAcid_W = TearOff.NumCat_agAcid
				End If
				Return _NumCat_agAcid_W
		    End Get
	End property

       Public ReadOnly Property CodAgente_agAcid() As WhereParameter
	    Get
			    If _CodAgente_agAcid_W Is Nothing Then
				    _CodAgente_agAcid_W = TearOff.CodAgente_agAcid
				End If
				Return _CodAgente_agAcid_W
		    End Get
	End property

       Public ReadOnly Property TipoAgente_agAcid() As WhereParameter
	    Get
			    If _TipoAgente_agAcid_W Is Nothing Then
				    _TipoAgente_agAcid_W = TearOff.TipoAgente_agAcid
				End If
				Return _TipoAgente_agAcid_W
		    End Get
	End property

       Public ReadOnly Property DataAlt_agAcid() As WhereParameter
	    Get
			    If _DataAlt_agAcid_W Is Nothing Then
				    _DataAlt_agAcid_W = TearOff.DataAlt_agAcid
				End If
				Return _DataAlt_agAcid_W
		    End Get
	End property

       Public ReadOnly Property UsrAlt_agAcid() As WhereParameter
	    Get
			    If _UsrAlt_agAcid_W Is Nothing Then
				    _UsrAlt_agAcid_W = TearOff.UsrAlt_agAcid
				End If
				Return _UsrAlt_agAcid_W
		    End Get
	End property


	Private _NumCapRH_agAcid_W As WhereParameter = Nothing
	Private _NumCat_agAcid_W As WhereParameter = Nothing
	Private _CodAgente_agAcid_W As WhereParameter = Nothing
	Private _TipoAgente_agAcid_W As WhereParameter = Nothing
	Private _DataAlt_agAcid_W As WhereParameter = Nothing
	Private _UsrAlt_agAcid_W As WhereParameter = Nothing

	#End Region
   
	''' <summary>
	''' Resets the six caches and flushes the Query's where parameters together. Resetting only the
	''' caches would let the next access register a duplicate. Flushing only the Query would leave
	''' the properties returning parameters that are no longer in it.
	''' </summary>
	Public Sub WhereClauseReset()

	#Region "ResetWhereParameter"
		_NumCapRH_agAcid_W = Nothing
		_NumCat_agAcid_W = Nothing
		_CodAgente_agAcid_W = Nothing
		_TipoAgente_agAcid_W = Nothing
		_DataAlt_agAcid_W = Nothing
		_UsrAlt_agAcid_W = Nothing
		Me._entity.Query.FlushWhereParameters()

	#End Region
	
	End Sub

	Private _entity as BusinessEntity
   End Class	
#End Region	

#Region "Aggregate Clause"
     
<ComVisible(false)>
   Public Class AggregateClause
     
	Public Sub New(ByVal entity As BusinessEntity)
           ' Keeps the entity whose Query receives every AggregateParameter created through this
           ' clause.
           Me._entity = entity
       End Sub

	#Region "AggregateParameter TearOff's"
	<ComVisible(false)>
	Public class TearOffAggregateParameter

		Public Sub New(clause As AggregateClause)
			Me._clause = clause
		End Sub
	

	''' <summary>
	''' Same pattern as the where tear-off: each read creates and registers a new parameter. These
	''' go to AddAggregateParameter, which takes no QuerySource argument.
	''' </summary>
	Public ReadOnly Property NumCapRH_agAcid() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH_agAcid, Parameters.NumCapRH_agAcid)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

	Public ReadOnly Property NumCat_agAcid() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCat_agAcid, Parameters.NumCat_agAcid)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

	Public ReadOnly Property CodAgente_agAcid() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodAgente_agAcid, Parameters.CodAgente_agAcid)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

	Public ReadOnly Property TipoAgente_agAcid() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoAgente_agAcid, Parameters.TipoAgente_agAcid)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

	Public ReadOnly Property DataAlt_agAcid() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_agAcid, Parameters.DataAlt_agAcid)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

	Public ReadOnly Property UsrAlt_agAcid() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_agAcid, Parameters.UsrAlt_agAcid)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property


		Private _clause as AggregateClause
	End Class

	#End Region	

	Public ReadOnly Property TearOff As TearOffAggregateParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffAggregateParameter(Me)
			End If

			Return _tearOff
		End Get
	End Property

	Private _tearOff As TearOffAggregateParameter

	Public ReadOnly Property NumCapRH_agAcid() As AggregateParameter 
           Get
               ' Caches the first tear-off result, so repeated reads through Aggregate register
               ' one parameter per column until AggregateClauseReset runs.
               If _NumCapRH_agAcid_W Is Nothing Then
                   _NumCapRH_agAcid_W = TearOff.NumCapRH_agAcid
               End If
               Return _NumCapRH_agAcid_W
           End Get
       End Property

	Public ReadOnly Property NumCat_agAcid() As AggregateParameter 
           Get
               If _NumCat_agAcid_W Is Nothing Then
                   _NumCat_agAcid_W = TearOff.NumCat_agAcid
               End If
               Return _NumCat_agAcid_W
           End Get
       End Property

	Public ReadOnly Property CodAgente_agAcid() As AggregateParameter 
           Get
               If _CodAgente_agAcid_W Is Nothing Then
                   _CodAgente_agAcid_W = TearOff.CodAgente_agAcid
               End If
               Return _CodAgente_agAcid_W
           End Get
       End Property

	Public ReadOnly Property TipoAgente_agAcid() As AggregateParameter 
           Get
               If _TipoAgente_agAcid_W Is Nothing Then
                   _TipoAgente_agAcid_W = TearOff.TipoAgente_agAcid
               End If
               Return _TipoAgente_agAcid_W
           End Get
       End Property

	Public ReadOnly Property DataAlt_agAcid() As AggregateParameter 
           Get
               If _DataAlt_agAcid_W Is Nothing Then
                   _DataAlt_agAcid_W = TearOff.DataAlt_agAcid
               End If
               Return _DataAlt_agAcid_W
           End Get
       End Property

	Public ReadOnly Property UsrAlt_agAcid() As AggregateParameter 
           Get
               If _UsrAlt_agAcid_W Is Nothing Then
                   _UsrAlt_agAcid_W = TearOff.UsrAlt_agAcid
               End If
               Return _UsrAlt_agAcid_W
           End Get
       End Property


	Private _NumCapRH_agAcid_W As AggregateParameter  = Nothing
	Private _NumCat_agAcid_W As AggregateParameter  = Nothing
	Private _CodAgente_agAcid_W As AggregateParameter  = Nothing
	Private _TipoAgente_agAcid_W As AggregateParameter  = Nothing
	Private _DataAlt_agAcid_W As AggregateParameter  = Nothing
	Private _UsrAlt_agAcid_W As AggregateParameter  = Nothing

	''' <summary>
	''' Clears the caches and the Query's aggregate list together, for the same reason as
	''' WhereClauseReset.
	''' </summary>
	Public Sub AggregateClauseReset()

	#Region "ResetAggregateParameter"
		_NumCapRH_agAcid_W = Nothing
		_NumCat_agAcid_W = Nothing
		_CodAgente_agAcid_W = Nothing
		_TipoAgente_agAcid_W = Nothing
		_DataAlt_agAcid_W = Nothing
		_UsrAlt_agAcid_W = Nothing
		Me._entity.Query.FlushAggregateParameters()

	#End Region
	
	End Sub

	Private _entity as BusinessEntity
   End Class	
#End Region	
	
Public Function LoadAll() As Boolean


	Dim paramList As ListDictionary = Nothing

	
	' No WHERE clause and no parameters (paramList stays Nothing), so the whole table is loaded
	' into the recordset this entity navigates; the result is whatever LoadFromSql reports.
	Dim strsql As String = "SELECT * FROM " & Me.QuerySource

	Return MyBase.LoadFromSql(strsql, paramList, UAUADODB.CommandTypeEnum.adCmdText)
	
   End Function




''' <summary>
''' Loads a single record from the CatAgenteCausaAcid table 
''' using a given CodAgente_agAcid, NumCapRH_agAcid, NumCat_agAcid, TipoAgente_agAcid. 
''' </summary>
Public Overridable Function LoadByPrimaryKey(ByVal CodAgente_agAcid As System.String, ByVal NumCapRH_agAcid As System.Int32, ByVal NumCat_agAcid As System.Int32, ByVal TipoAgente_agAcid As System.Int16) As Boolean
	' The ListDictionary maps each key parameter object to its value. CriaDeclaracaoParametros
	' turns this list into text that is placed before the SELECT.
	Dim paramList As ListDictionary = New ListDictionary()
	Dim whereClausePk As String = ""
	
	paramList.Add(Parameters.NumCapRH_agAcid, NumCapRH_agAcid)
	paramList.Add(Parameters.NumCat_agAcid, NumCat_agAcid)
	paramList.Add(Parameters.CodAgente_agAcid, CodAgente_agAcid)
	paramList.Add(Parameters.TipoAgente_agAcid, TipoAgente_agAcid)
	Dim strsql As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)
	' whereClausePk is still "" at this point, so strsql ends with "WHERE ". The predicate from
	' GetWherePrimaryKey is appended in the LoadFromSql call, giving the same text as building it
	' in one step.
	strsql = strsql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereClausePk
	whereClausePk = MyBase.GetWherePrimaryKey()
	Return MyBase.LoadFromSql(strsql & whereClausePk, paramList, UAUADODB.CommandTypeEnum.adCmdText)
   End Function

''' <summary>
''' Runs the not-null checks. The bare Throw rethrows the original exception with its stack intact.
''' </summary>
Private Sub ValidaDados(objCatAgenteCausaAcidInfo As CatAgenteCausaAcidInfo)
	Try
		ValidaDadosNotNull(objCatAgenteCausaAcidInfo)
	Catch ex As Exception
		Throw
	End Try
End Sub

Private Sub ValidaDELETE(CodAgente_agAcid As String, NumCapRH_agAcid As Integer, NumCat_agAcid As Integer, TipoAgente_agAcid As Short)
	Try
	Catch ex As Exception
		Throw
	End Try
End Sub

''' <summary>
''' Collects every failing field before throwing, so one exception names them all. For example,
''' CodAgente_agAcid and UsrAlt_agAcid both Nothing yields "CodAgente_agAcid,UsrAlt_agAcid," with a
''' trailing comma.
''' </summary>
Private Sub ValidaDadosNotNull(objCatAgenteCausaAcidInfo As CatAgenteCausaAcidInfo)
	Dim camposInvalidos As String = ""
	Try
		If objCatAgenteCausaAcidInfo.CodAgente_agAcid Is Nothing Then
			camposInvalidos &= "CodAgente_agAcid,"
		End If
		' DataAlt_agAcid is a DateTime and cannot be Nothing, so it is rejected when it equals the
		' value CDate yields for this midnight text. The numeric key fields are value types and
		' are not checked here.
		If objCatAgenteCausaAcidInfo.DataAlt_agAcid = CDate("#12:00:00 AM#") Then
			camposInvalidos &= "DataAlt_agAcid,"
		End If
		If objCatAgenteCausaAcidInfo.UsrAlt_agAcid Is Nothing Then
			camposInvalidos &= "UsrAlt_agAcid,"
		End If
		If camposInvalidos <> "" Then
			Throw New ExceptionValoresInvalidos("", camposInvalidos)
		End If
	Catch ex As Exception
		Throw
	End Try
End Sub

''' <summary>
''' Acts like an upsert on the loaded recordset. After validation, if rows are loaded,
''' FindByPrimaryKey searches for the key, and a new row is added only when the search ends at EOF;
''' otherwise the found row becomes current. An empty recordset always gets a new row.
''' </summary>
Public Overloads Sub AddNew(objCatAgenteCausaAcidInfo As CatAgenteCausaAcidInfo)
	Try
		ValidaDados(objCatAgenteCausaAcidInfo)
		If Me.RowCount <> 0 Then
			MyBase.FindByPrimaryKey(objCatAgenteCausaAcidInfo)
			If CType(MyBase.DefaultView, UAUADODB.RecordsetClass).EOF Then
				MyBase.AddNew()
			End If
		Else
			MyBase.AddNew()
		End If
		' These assignments write to whichever row is current after the branch above, so the find
		' or AddNew must happen first.
		Me.NumCapRH_agAcid = objCatAgenteCausaAcidInfo.NumCapRH_agAcid
		Me.NumCat_agAcid = objCatAgenteCausaAcidInfo.NumCat_agAcid
		Me.CodAgente_agAcid = objCatAgenteCausaAcidInfo.CodAgente_agAcid
		Me.TipoAgente_agAcid = objCatAgenteCausaAcidInfo.TipoAgente_agAcid
		Me.DataAlt_agAcid = objCatAgenteCausaAcidInfo.DataAlt_agAcid
		Me.UsrAlt_agAcid = objCatAgenteCausaAcidInfo.UsrAlt_agAcid
	Catch ex As Exception
		Throw
	End Try
End Sub

Public Overloads Sub Insert(objCatAgenteCausaAcidInfo As CatAgenteCausaAcidInfo)
	Try
		' Validation runs first, so invalid info throws ExceptionValoresInvalidos before the base
		' Insert is reached.
		ValidaDados(objCatAgenteCausaAcidInfo)
		MyBase.Insert(objCatAgenteCausaAcidInfo)
	Catch ex As Exception
		Throw
	End Try
End Sub

Public Overloads Sub Alter(objCatAgenteCausaAcidInfo As CatAgenteCausaAcidInfo)
	Try
		' Same validate-then-delegate order as Insert, here before the base Alter.
		ValidaDados(objCatAgenteCausaAcidInfo)
		MyBase.Alter(objCatAgenteCausaAcidInfo)
	Catch ex As Exception
		Throw
	End Try
End Sub

Public Overloads Sub Delete(CodAgente_agAcid As String, NumCapRH_agAcid As Integer, NumCat_agAcid As Integer, TipoAgente_agAcid As Short)
	Try
		ValidaDELETE(CodAgente_agAcid, NumCapRH_agAcid, NumCat_agAcid, TipoAgente_agAcid)
		' The info object holds only the four key fields; DataAlt and UsrAlt keep their defaults.
		' The delete path never calls ValidaDados, so those unset fields are not checked.
		Dim objCatAgenteCausaAcidInfo As New CatAgenteCausaAcidInfo()
		objCatAgenteCausaAcidInfo.NumCapRH_agAcid = NumCapRH_agAcid
		objCatAgenteCausaAcidInfo.NumCat_agAcid = NumCat_agAcid
		objCatAgenteCausaAcidInfo.CodAgente_agAcid = CodAgente_agAcid
		objCatAgenteCausaAcidInfo.TipoAgente_agAcid = TipoAgente_agAcid
		Delete(objCatAgenteCausaAcidInfo)
	Catch ex As Exception
		Throw
	End Try
End Sub

Public Overloads Sub Delete(objCatAgenteCausaAcidInfo As CatAgenteCausaAcidInfo)
	Dim objCatAgenteCausaAcid As New CatAgenteCausaAcid()
	Try
		ValidaDELETE(objCatAgenteCausaAcidInfo.CodAgente_agAcid, objCatAgenteCausaAcidInfo.NumCapRH_agAcid, objCatAgenteCausaAcidInfo.NumCat_agAcid, objCatAgenteCausaAcidInfo.TipoAgente_agAcid)
		' The base Delete runs first; the in-memory copy is then updated, but only when rows are
		' loaded.
		MyBase.Delete(objCatAgenteCausaAcidInfo)
		If Me.RowCount <> 0 Then
			' Position and filter are saved before FindByPrimaryKey moves the cursor, and restored
			' afterwards whether or not the row was found, so the caller's current row and filter
			' survive.
			MyBase.ArmazenarPosicaoEFiltro()
			' A separate info object carries only the key fields for the search.
			Dim objChaveInfo As New CatAgenteCausaAcidInfo()
			objChaveInfo.NumCapRH_agAcid = objCatAgenteCausaAcidInfo.NumCapRH_agAcid
			objChaveInfo.NumCat_agAcid = objCatAgenteCausaAcidInfo.NumCat_agAcid
			objChaveInfo.CodAgente_agAcid = objCatAgenteCausaAcidInfo.CodAgente_agAcid
			objChaveInfo.TipoAgente_agAcid = objCatAgenteCausaAcidInfo.TipoAgente_agAcid
			MyBase.FindByPrimaryKey(objChaveInfo)
			If Not CType(MyBase.DefaultView, UAUADODB.RecordsetClass).EOF Then
				' Both calls pass adAffectCurrent, limiting the delete and the acceptance to the
				' row FindByPrimaryKey just positioned on.
				CType(MyBase.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
				Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
			End If
			MyBase.RestaurarPosicaoFiltro()
		End If
	Catch ex As Exception
		Throw
	End Try
End Sub

''' <summary>
''' Copies the six fields of the current row into a new info object, reading them through the typed
''' properties.
''' </summary>
Public Function GetInfoData() As CatAgenteCausaAcidInfo
	Dim objCatAgenteCausaAcidInfo As New CatAgenteCausaAcidInfo()
	' This condition is false when the recordset is at EOF or BOF, which means it has no
	' current row. In that case a blank info object with default field values is returned.
	If Not CType(MyBase.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(MyBase.DefaultView, UAUADODB.RecordsetClass).BOF Then
		objCatAgenteCausaAcidInfo.NumCapRH_agAcid = Me.NumCapRH_agAcid
		objCatAgenteCausaAcidInfo.NumCat_agAcid = Me.NumCat_agAcid
		objCatAgenteCausaAcidInfo.CodAgente_agAcid = Me.CodAgente_agAcid
		objCatAgenteCausaAcidInfo.TipoAgente_agAcid = Me.TipoAgente_agAcid
		objCatAgenteCausaAcidInfo.DataAlt_agAcid = Me.DataAlt_agAcid
		objCatAgenteCausaAcidInfo.UsrAlt_agAcid = Me.UsrAlt_agAcid
	End If
	Return objCatAgenteCausaAcidInfo
End Function

End Class
