' Maps the IntegracaoConfig table onto a SqlClientEntity, with typed column properties, query
' builders and ADODB commands for insert, update and delete. The nested WhereClause,
' AggregateClause and JoinClause classes each reach the entity's Query through a TearOff object
' that builds a parameter per column; the outer property caches it so one read adds only one
' parameter. ColumnNames and Parameters supply the names and ADODB parameters that every builder,
' command and property reuses. CreateParameters fixes the parameter order that GetInsertCommand
' relies on for its positional "?" markers. The Info-based methods validate before handing work to
' the base class.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB



''' <summary>
''' Abstract entity over IntegracaoConfig; the constructor sets QuerySource, which every SELECT,
''' INSERT and DELETE below uses as the table name, and Num_intc is both primary key and identity
''' field.
''' </summary>
Public MustInherit Class _IntegracaoConfig
	Inherits SqlClientEntity

	#Region "Where Clause"
	''' <summary>
	''' Builds WHERE conditions on the owning entity's Query; reached through the entity's Where
	''' property, which creates one instance per entity.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created on first read and reused afterwards, so all cached WhereParameters of this
		''' clause come from one TearOff.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

#Region "TearOff's"
	''' <summary>
	''' Each property read here creates a new equality WhereParameter and adds it to the Query at
	''' once, so reading the same property twice adds two conditions on that column.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class TearOffWhereParameter


		Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
		End Sub
	

		''' <summary>
		''' Pairs the column name with a parameter from Parameters; the comparison value is set by
		''' the caller on the returned WhereParameter.
		''' </summary>
		Public ReadOnly Property Num_intc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_intc, Parameters.Num_intc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumInt_intc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumInt_intc, Parameters.NumInt_intc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Configuracao_intc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Configuracao_intc, Parameters.Configuracao_intc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Valor_intc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_intc, Parameters.Valor_intc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Ativo_intc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Ativo_intc, Parameters.Ativo_intc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		Private _clause as WhereClause
	End Class
	#End Region	

	''' <summary>
	''' Caches the TearOff result, so Where.Num_intc can be read many times while adding only one
	''' condition; the same pattern holds for the four properties below.
	''' </summary>
	Public ReadOnly Property Num_intc() As WhereParameter 
		Get
			If _Num_intc_W Is Nothing Then
				_Num_intc_W = TearOff.Num_intc
			End If
			Return _Num_intc_W
		End Get
	End Property

	Public ReadOnly Property NumInt_intc() As WhereParameter 
		Get
			If _NumInt_intc_W Is Nothing Then
				_NumInt_intc_W = TearOff.NumInt_intc
			End If
			Return _NumInt_intc_W
		End Get
	End Property

	Public ReadOnly Property Configuracao_intc() As WhereParameter 
		Get
			If _Configuracao_intc_W Is Nothing Then
				_Configuracao_intc_W = TearOff.Configuracao_intc
			End If
			Return _Configuracao_intc_W
		End Get
	End Property

	Public ReadOnly Property Valor_intc() As WhereParameter 
		Get
			If _Valor_intc_W Is Nothing Then
				_Valor_intc_W = TearOff.Valor_intc
			End If
			Return _Valor_intc_W
		End Get
	End Property

	Public ReadOnly Property Ativo_intc() As WhereParameter 
		Get
			If _Ativo_intc_W Is Nothing Then
				_Ativo_intc_W = TearOff.Ativo_intc
			End If
			Return _Ativo_intc_W
		End Get
	End Property

	Private _Num_intc_W As WhereParameter = Nothing
	Private _NumInt_intc_W As WhereParameter = Nothing
	Private _Configuracao_intc_W As WhereParameter = Nothing
	Private _Valor_intc_W As WhereParameter = Nothing
	Private _Ativo_intc_W As WhereParameter = Nothing

	''' <summary>
	''' Clears every cached condition and flushes the Query's where parameters together; if only the
	''' caches were cleared, the old conditions would stay in the Query, and if only the flush ran,
	''' the properties would keep returning parameters no longer in it.
	''' </summary>
	Public Sub WhereClauseReset()

		_Num_intc_W = Nothing
		_NumInt_intc_W = Nothing
		_Configuracao_intc_W = Nothing
		_Valor_intc_W = Nothing
		_Ativo_intc_W = Nothing
			Me._entity.Query.FlushWhereParameters()

	End Sub

	Private _entity As BusinessEntity
	Private _tearOff As TearOffWhereParameter
	End Class	
	#End Region


	''' <summary>
	''' Counterpart of WhereClause for aggregates: each TearOff read adds an AggregateParameter to
	''' the Query, and the outer properties cache it per column.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property
	
#Region "TearOff's"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class TearOffAggregateParameter


		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
	

		''' <summary>
		''' The local is named where but holds an AggregateParameter, added to the Query without any
		''' operand.
		''' </summary>
		Public ReadOnly Property Num_intc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_intc, Parameters.Num_intc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumInt_intc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumInt_intc, Parameters.NumInt_intc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Configuracao_intc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Configuracao_intc, Parameters.Configuracao_intc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Valor_intc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_intc, Parameters.Valor_intc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Ativo_intc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Ativo_intc, Parameters.Ativo_intc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Private _clause as AggregateClause
	End Class
	#End Region	

	''' <summary>
	''' Cached like the where properties, so one aggregate per column is added until
	''' AggregateClauseReset runs.
	''' </summary>
	Public ReadOnly Property Num_intc() As AggregateParameter 
		Get
			If _Num_intc_W Is Nothing Then
				_Num_intc_W = TearOff.Num_intc
			End If
			Return _Num_intc_W
		End Get
	End Property

	Public ReadOnly Property NumInt_intc() As AggregateParameter 
		Get
			If _NumInt_intc_W Is Nothing Then
				_NumInt_intc_W = TearOff.NumInt_intc
			End If
			Return _NumInt_intc_W
		End Get
	End Property

	Public ReadOnly Property Configuracao_intc() As AggregateParameter 
		Get
			If _Configuracao_intc_W Is Nothing Then
				_Configuracao_intc_W = TearOff.Configuracao_intc
			End If
			Return _Configuracao_intc_W
		End Get
	End Property

	Public ReadOnly Property Valor_intc() As AggregateParameter 
		Get
			If _Valor_intc_W Is Nothing Then
				_Valor_intc_W = TearOff.Valor_intc
			End If
			Return _Valor_intc_W
		End Get
	End Property

	Public ReadOnly Property Ativo_intc() As AggregateParameter 
		Get
			If _Ativo_intc_W Is Nothing Then
				_Ativo_intc_W = TearOff.Ativo_intc
			End If
			Return _Ativo_intc_W
		End Get
	End Property

	Private _Num_intc_W As AggregateParameter = Nothing
	Private _NumInt_intc_W As AggregateParameter = Nothing
	Private _Configuracao_intc_W As AggregateParameter = Nothing
	Private _Valor_intc_W As AggregateParameter = Nothing
	Private _Ativo_intc_W As AggregateParameter = Nothing

	''' <summary>
	''' Resets the caches and flushes the Query's aggregates in one step, so the next property read
	''' adds a fresh aggregate.
	''' </summary>
	Public Sub AggregateClauseReset()

	_Num_intc_W = Nothing
	_NumInt_intc_W = Nothing
	_Configuracao_intc_W = Nothing
	_Valor_intc_W = Nothing
	_Ativo_intc_W = Nothing
		Me._entity.Query.FlushAggregateParameters()

	End Sub

	Private _entity As BusinessEntity
	Private _tearOff As TearOffAggregateParameter
	End Class	


	''' <summary>
	''' Wraps a JoinParameter and adds join conditions on IntegracaoConfig columns; unlike the other
	''' clauses it holds no entity, and all conditions live in the JoinParameter's JoinConditions
	''' dictionary.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause


		Public Sub New(ByVal JParameter As JoinParameter)
				Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' The TearOff is built on the same JoinParameter, so conditions it adds and those added by
		''' AddJoinCondition share one dictionary.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If
				Return _tearOff
			End Get
		End Property
	
#Region "TearOff's"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class TearOffJoinParameter

		Public Sub New(ByVal clause As JoinParameter)
			Me._clause = clause
		End Sub

		''' <summary>
		''' Keyed by the plain column name; if a condition for that key exists it is returned,
		''' otherwise a new equality condition tagged with "IntegracaoConfig" is created and
		''' registered, so repeated reads never add duplicates.
		''' </summary>
		Public ReadOnly Property Num_intc() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				if (Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_intc)) Then
					where = Me._clause.JoinConditions(ColumnNames.Num_intc)
				Else
					where = New JoinCondition(ColumnNames.Num_intc, Parameters.Num_intc, "", WhereParameter.Operand.Equal, False, Nothing, "IntegracaoConfig")
					Me._clause.AddJoinCondition(where)
				End If
					
				Return where
			End Get
		End Property

		Public ReadOnly Property NumInt_intc() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				if (Me._clause.JoinConditions.ContainsKey(ColumnNames.NumInt_intc)) Then
					where = Me._clause.JoinConditions(ColumnNames.NumInt_intc)
				Else
					where = New JoinCondition(ColumnNames.NumInt_intc, Parameters.NumInt_intc, "", WhereParameter.Operand.Equal, False, Nothing, "IntegracaoConfig")
					Me._clause.AddJoinCondition(where)
				End If
					
				Return where
			End Get
		End Property

		Public ReadOnly Property Configuracao_intc() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				if (Me._clause.JoinConditions.ContainsKey(ColumnNames.Configuracao_intc)) Then
					where = Me._clause.JoinConditions(ColumnNames.Configuracao_intc)
				Else
					where = New JoinCondition(ColumnNames.Configuracao_intc, Parameters.Configuracao_intc, "", WhereParameter.Operand.Equal, False, Nothing, "IntegracaoConfig")
					Me._clause.AddJoinCondition(where)
				End If
					
				Return where
			End Get
		End Property

		Public ReadOnly Property Valor_intc() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				if (Me._clause.JoinConditions.ContainsKey(ColumnNames.Valor_intc)) Then
					where = Me._clause.JoinConditions(ColumnNames.Valor_intc)
				Else
					where = New JoinCondition(ColumnNames.Valor_intc, Parameters.Valor_intc, "", WhereParameter.Operand.Equal, False, Nothing, "IntegracaoConfig")
					Me._clause.AddJoinCondition(where)
				End If
					
				Return where
			End Get
		End Property

		Public ReadOnly Property Ativo_intc() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				if (Me._clause.JoinConditions.ContainsKey(ColumnNames.Ativo_intc)) Then
					where = Me._clause.JoinConditions(ColumnNames.Ativo_intc)
				Else
					where = New JoinCondition(ColumnNames.Ativo_intc, Parameters.Ativo_intc, "", WhereParameter.Operand.Equal, False, Nothing, "IntegracaoConfig")
					Me._clause.AddJoinCondition(where)
				End If
					
				Return where
			End Get
		End Property


		Private _clause as JoinParameter
	End Class
	#End Region	

	''' <summary>
	''' Cached per JoinClause instance; because the TearOff also looks up by key, a new JoinClause
	''' over the same JoinParameter still returns the stored condition.
	''' </summary>
	Public ReadOnly Property Num_intc() As JoinCondition 
		Get
			If Me._Num_intc_J Is Nothing Then
			   Me._Num_intc_J = TearOff.Num_intc
			End If
			Return Me._Num_intc_J
		End Get
	End Property

	Public ReadOnly Property NumInt_intc() As JoinCondition 
		Get
			If Me._NumInt_intc_J Is Nothing Then
			   Me._NumInt_intc_J = TearOff.NumInt_intc
			End If
			Return Me._NumInt_intc_J
		End Get
	End Property

	Public ReadOnly Property Configuracao_intc() As JoinCondition 
		Get
			If Me._Configuracao_intc_J Is Nothing Then
			   Me._Configuracao_intc_J = TearOff.Configuracao_intc
			End If
			Return Me._Configuracao_intc_J
		End Get
	End Property

	Public ReadOnly Property Valor_intc() As JoinCondition 
		Get
			If Me._Valor_intc_J Is Nothing Then
			   Me._Valor_intc_J = TearOff.Valor_intc
			End If
			Return Me._Valor_intc_J
		End Get
	End Property

	Public ReadOnly Property Ativo_intc() As JoinCondition 
		Get
			If Me._Ativo_intc_J Is Nothing Then
			   Me._Ativo_intc_J = TearOff.Ativo_intc
			End If
			Return Me._Ativo_intc_J
		End Get
	End Property

	Private _Num_intc_J As JoinCondition = Nothing
	Private _NumInt_intc_J As JoinCondition = Nothing
	Private _Configuracao_intc_J As JoinCondition = Nothing
	Private _Valor_intc_J As JoinCondition = Nothing
	Private _Ativo_intc_J As JoinCondition = Nothing

		
	''' <summary>
	''' Passes the column straight to the JoinParameter, which records it as a result column of the
	''' joined table.
	''' </summary>
	Public Sub AddResultColumn(ByVal ColumnName As String)
		Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
	End Sub	

	Public Sub ClearResultColumn()
		Me._joinparameter.ClearResultColumnFromJoinedTable()
	End Sub	

	''' <summary>
	''' Empties the shared dictionary and the five caches together, so no cached condition points at
	''' one that is no longer in the join.
	''' </summary>
	Protected Sub ClearJoinConditions()
		Me._joinparameter.JoinConditions.Clear()
		Me._Num_intc_J = Nothing
		Me._NumInt_intc_J = Nothing
		Me._Configuracao_intc_J = Nothing
		Me._Valor_intc_J = Nothing
		Me._Ativo_intc_J = Nothing
	End Sub

	''' <summary>
	''' Adds or reuses a join condition keyed by column name; when the key already exists, the
	''' stored condition is returned and the Operand argument is not applied.
	''' </summary>
	Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) as JoinCondition

		Dim ColumnName As String

		' Without a source clause the key is the parameter name minus "@", so "@Num_intc" gives
		' "Num_intc", the same key the TearOff uses, and both return one shared condition.
		If FromJoinClause Is Nothing Then
			ColumnName = ColumnParameter.Name.Replace("@", "")
		Else
			'Como duas JoinTables podem se juntar usando parametros com o mesmo nome (exemplo: Cod_p), 
			'com o o Prefixo "JoinedAlias" podemos incluir parametros com nomes identicos 
			'Ex Tb_Agenda Ag inner join Tb_PesFJ Pes On Ag.Cod_Pro = Pes.Cod_Pro inner join Tb_UsuarioEntidade Usuario On Ag.Cod_Pro = Usuario.Cod_Pro
			ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
		End If


		' With a source clause of alias A and parameter "@Num_intc" the key is "[A].[Num_intc]",
		' which keeps it apart from a plain "Num_intc" condition.
		Dim objJoinConditionRef As JoinCondition
		If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
			objJoinConditionRef = Me._joinparameter.JoinConditions(ColumnName)
		Else
			objJoinConditionRef = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
			Me._joinparameter.AddJoinCondition(objJoinConditionRef)
		End If

		Return objJoinConditionRef

	End Function 


	Private _joinparameter As JoinParameter
	Private _tearOff As TearOffJoinParameter
	End Class	


	''' <summary>
	''' List of join parameters registered with the Query; the indexer hands out JoinClause wrappers
	''' by alias.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

				
		''' <summary>
		''' Returns a new JoinClause on each read, so its cached condition fields start empty, while
		''' the conditions themselves persist in the underlying JoinParameter; an unknown alias
		''' gives Nothing.
		''' </summary>
		Default Public Overloads ReadOnly Property Item( Byval JoinedAlias as string) As JoinClause
		Get
			If Me.Contains(JoinedAlias) then 
				Return new JoinClause(MyBase.Item(JoinedAlias))
			Else
				Return Nothing
			End If
		End Get
		End Property
	End Class

#Region "Column Names"
''' <summary>
''' Column names as constants; the Parameters names are these with "@" in front, which the insert
''' and join code rely on when stripping "@".
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public class ColumnNames
	
		Public Const Num_intc = "Num_intc"
		Public Const NumInt_intc = "NumInt_intc"
		Public Const Configuracao_intc = "Configuracao_intc"
		Public Const Valor_intc = "Valor_intc"
		Public Const Ativo_intc = "Ativo_intc"
End Class
#End Region	


#Region "IntegracaoConfig Column Names"
 ''' <summary>
 ''' COM-visible wrapper that exposes the ColumnNames constants as read-only properties, since the
 ''' other nested classes are marked not COM-visible.
 ''' </summary>
 <ComClass()> Public Class IntegracaoConfigColumnNames
	Public Readonly Property Num_intc()  As String
	Get
		Return ColumnNames.Num_intc
	End Get
	End Property

	Public Readonly Property NumInt_intc()  As String
	Get
		Return ColumnNames.NumInt_intc
	End Get
	End Property

	Public Readonly Property Configuracao_intc()  As String
	Get
		Return ColumnNames.Configuracao_intc
	End Get
	End Property

	Public Readonly Property Valor_intc()  As String
	Get
		Return ColumnNames.Valor_intc
	End Get
	End Property

	Public Readonly Property Ativo_intc()  As String
	Get
		Return ColumnNames.Ativo_intc
	End Get
	End Property

 End Class 
#End Region


#Region "Stored Procedure Parameters"
''' <summary>
''' ADODB parameters for each column; every read calls CriaADODBAParameter again instead of
''' returning a stored object.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public class Parameters 
	
	''' <summary>
	''' Int and Bit parameters pass size 0, while Configuracao_intc uses 40 to match a VarChar
	''' length.
	''' </summary>
	Public Shared ReadOnly Property Num_intc() As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@Num_intc", System.Data.SqlDbType.Int, 0)
		End Get
	End Property

	Public Shared ReadOnly Property NumInt_intc() As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@NumInt_intc", System.Data.SqlDbType.Int, 0)
		End Get
	End Property

	Public Shared ReadOnly Property Configuracao_intc() As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@Configuracao_intc", System.Data.SqlDbType.VarChar, 40)
		End Get
	End Property

	Public Shared ReadOnly Property Valor_intc() As UAUADODB.Parameter
		Get
			' Text parameter sized 2147483647, the largest Int32 value.
			Return UAUADODBUtil.CriaADODBAParameter("@Valor_intc", System.Data.SqlDbType.Text, 2147483647)
		End Get
	End Property

	Public Shared ReadOnly Property Ativo_intc() As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@Ativo_intc", System.Data.SqlDbType.Bit, 0)
		End Get
	End Property


End Class
#End Region	

''' <summary>
''' QuerySource is the table name used by LoadAll, LoadByPrimaryKey and the generated commands.
''' </summary>
Public Sub New()
	Me.QuerySource = "IntegracaoConfig"
End Sub

Public Overrides Sub AddNew()
	MyBase.AddNew()
				
End Sub



''' <summary>
''' Loads every row of the table with no conditions; the Boolean comes from LoadFromSql.
''' </summary>
Public Function LoadAll() As Boolean
	Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
End Function


Public Overridable Function LoadByPrimaryKey(ByVal Num_intc As Integer) As Boolean

	Dim parameters As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()
	Dim strWherePrimaryKey As String = ""
	
	parameters.Add(_IntegracaoConfig.Parameters.Num_intc, Num_intc)
	
	Dim Sql as String = UAUADODBUtil.CriaDeclaracaoParametros( parameters )
	
	' strWherePrimaryKey is still empty here, so Sql ends with "WHERE "; the key condition is
	' appended in the next call.
	Sql = Sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWherePrimaryKey
	strWherePrimaryKey = Me.GetWherePrimaryKey
	Return MyBase.LoadFromSql(Sql & strWherePrimaryKey, Parameters )
	
End Function

''' <summary>
''' Single IntegracaoConfigColumnNames per entity, created on first call to ColumnNamesCOM.
''' </summary>
Private xo As IntegracaoConfigColumnNames
Public Function ColumnNamesCOM() As IntegracaoConfigColumnNames
	If xo Is Nothing Then
		xo = New IntegracaoConfigColumnNames()
	End If
	Return xo
End Function

#Region "IntegracaoConfig Properties"

''' <summary>
''' Typed access to the current row; each getter and setter passes the matching MyFields entry and
''' column name to GetField before converting.
''' </summary>
Public Overridable Property Num_intc As Integer
	Get
		Return MyBase.GetInteger(MyBase.GetField(fields.Num_intc, ColumnNames.Num_intc))
	End Get
	Set
		MyBase.SetInteger(MyBase.GetField(fields.Num_intc, ColumnNames.Num_intc), Value)
	End Set
End Property

Public Overridable Property NumInt_intc As Integer
	Get
		Return MyBase.GetInteger(MyBase.GetField(fields.NumInt_intc, ColumnNames.NumInt_intc))
	End Get
	Set
		MyBase.SetInteger(MyBase.GetField(fields.NumInt_intc, ColumnNames.NumInt_intc), Value)
	End Set
End Property

Public Overridable Property Configuracao_intc As String
	Get
		Return MyBase.GetString(MyBase.GetField(fields.Configuracao_intc, ColumnNames.Configuracao_intc))
	End Get
	Set
		MyBase.SetString(MyBase.GetField(fields.Configuracao_intc, ColumnNames.Configuracao_intc), Value)
	End Set
End Property

Public Overridable Property Valor_intc As String
	Get
		Return MyBase.GetString(MyBase.GetField(fields.Valor_intc, ColumnNames.Valor_intc))
	End Get
	Set
		MyBase.SetString(MyBase.GetField(fields.Valor_intc, ColumnNames.Valor_intc), Value)
	End Set
End Property

Public Overridable Property Ativo_intc As Boolean
	Get
		Return MyBase.GetBoolean(MyBase.GetField(fields.Ativo_intc, ColumnNames.Ativo_intc))
	End Get
	Set
		MyBase.SetBoolean(MyBase.GetField(fields.Ativo_intc, ColumnNames.Ativo_intc), Value)
	End Set
End Property

#End Region  

#Region "String Properties"

''' <summary>
''' String view of a column: a null column reads as String.Empty, and assigning String.Empty sets it
''' to null, so "" round-trips as null.
''' </summary>
Public Overridable Property s_Num_intc As String
	Get
		If MyBase.IsColumnNull(ColumnNames.Num_intc) Then
			Return String.Empty
		Else
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_intc, ColumnNames.Num_intc))
		End If
	End Get
	Set (Value As String)
		If String.Empty = value Then
			MyBase.SetColumnNull(ColumnNames.Num_intc)
		Else	
			' A non-empty string is converted by SetIntegerAsString and written through the typed
			' property.
			Me.Num_intc = MyBase.SetIntegerAsString(Value)
		End If
	End Set
End Property

Public Overridable Property s_NumInt_intc As String
	Get
		If MyBase.IsColumnNull(ColumnNames.NumInt_intc) Then
			Return String.Empty
		Else
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumInt_intc, ColumnNames.NumInt_intc))
		End If
	End Get
	Set (Value As String)
		If String.Empty = value Then
			MyBase.SetColumnNull(ColumnNames.NumInt_intc)
		Else	
			Me.NumInt_intc = MyBase.SetIntegerAsString(Value)
		End If
	End Set
End Property

Public Overridable Property s_Configuracao_intc As String
	Get
		If MyBase.IsColumnNull(ColumnNames.Configuracao_intc) Then
			Return String.Empty
		Else
			Return MyBase.GetStringAsString(MyBase.GetField(fields.Configuracao_intc, ColumnNames.Configuracao_intc))
		End If
	End Get
	Set (Value As String)
		If String.Empty = value Then
			MyBase.SetColumnNull(ColumnNames.Configuracao_intc)
		Else	
			Me.Configuracao_intc = MyBase.SetStringAsString(Value)
		End If
	End Set
End Property

Public Overridable Property s_Valor_intc As String
	Get
		If MyBase.IsColumnNull(ColumnNames.Valor_intc) Then
			Return String.Empty
		Else
			Return MyBase.GetStringAsString(MyBase.GetField(fields.Valor_intc, ColumnNames.Valor_intc))
		End If
	End Get
	Set (Value As String)
		If String.Empty = value Then
			MyBase.SetColumnNull(ColumnNames.Valor_intc)
		Else	
			Me.Valor_intc = MyBase.SetStringAsString(Value)
		End If
	End Set
End Property

Public Overridable Property s_Ativo_intc As String
	Get
		If MyBase.IsColumnNull(ColumnNames.Ativo_intc) Then
			Return String.Empty
		Else
			Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Ativo_intc, ColumnNames.Ativo_intc))
		End If
	End Get
	Set (Value As String)
		If String.Empty = value Then
			MyBase.SetColumnNull(ColumnNames.Ativo_intc)
		Else	
			Me.Ativo_intc = MyBase.SetBooleanAsString(Value)
		End If
	End Set
End Property

#End Region	


''' <summary>
''' Builds the insert with positional "?" markers in parameter order; Num_intc is left out of the
''' column and value lists because it is the identity, and is read back instead.
''' </summary>
Protected overrides Function GetInsertCommand() As Command

	Dim cmd As Command = New Command()
	Dim f As StringBuilder = New StringBuilder
	Dim v as StringBuilder = New StringBuilder
	
	cmd.CommandType = CommandTypeEnum.adCmdText
	
	Me.CreateParameters(cmd)
	

	' For the order set by CreateParameters this yields
	' [NumInt_intc],[Configuracao_intc],[Valor_intc],[Ativo_intc], and "?,?,?,?"; the trailing
	' comma of each list is dropped in String.Format below.
	for each p As UAUADODB.Parameter In cmd.Parameters
		If p.Name <> _IntegracaoConfig.Parameters.Num_intc.Name Then
			f.Append("[")
			f.Append(p.Name.Replace("@", ""))
			f.Append("],")
			v.Append("?,")
		End If
	Next
	
	'Adiciona ao SQL o Command Sintaxe do ADODB
	dim oParam as new UAUADODB.Parameter 
	' The identity parameter becomes an output parameter so SCOPE_IDENTITY() can be returned
	' through it.
	cmd.Parameters(_IntegracaoConfig.Parameters.Num_intc.Name).Direction = ParameterDirectionEnum.adParamOutput
	
	' The last "?" is the SELECT target; it binds to Num_intc only because CreateParameters
	' appends Num_intc after the four data parameters, so changing that order would misbind every
	' value.
	cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & " SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, f.ToString(0, f.Length - 1), v.ToString(0, v.Length - 1), "?")

	Return cmd
			
End Function


''' <summary>
''' Uses the same parameter set as the insert; the SQL text is built by GetSQLUpdate from those
''' parameters.
''' </summary>
Protected overrides Function GetUpdateCommand() As Command

	Dim cmd As Command = New Command()
	cmd.CommandType = CommandTypeEnum.adCmdText
	
	Me.CreateParameters(cmd)
	
	cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
	
	Return cmd
	
End Function

''' <summary>
''' Only Num_intc is declared; the declaration text is followed by a DELETE whose condition comes
''' from GetWherePrimaryKey.
''' </summary>
Protected overrides Function GetDeleteCommand() As Command

	Dim sbSQL As StringBuilder = New StringBuilder()
	Dim cmd As Command = New Command()
	cmd.CommandType = CommandTypeEnum.adCmdText
	
	cmd.Parameters.Append(_IntegracaoConfig.Parameters.Num_intc)
	cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
				
	
	With cmd
	    .CommandText +="DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey
	End With
	
	Return cmd
	
End Function


''' <summary>
''' Order matters: the four data parameters first and Num_intc last, matching the positional markers
''' written by GetInsertCommand.
''' </summary>
Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)


	cmd.Parameters.Append(_IntegracaoConfig.Parameters.NumInt_intc)
	cmd.Parameters.Append(_IntegracaoConfig.Parameters.Configuracao_intc)
	cmd.Parameters.Append(_IntegracaoConfig.Parameters.Valor_intc)
	cmd.Parameters.Append(_IntegracaoConfig.Parameters.Ativo_intc)

	cmd.Parameters.Append(_IntegracaoConfig.Parameters.Num_intc)

End Sub

#Region "MyFields"
''' <summary>
''' Holds one ADODB Field reference per column; the fields instance is passed with the column name
''' to GetField for every typed read and write.
''' </summary>
Private Class MyFields
		Public Property Num_intc() As UAUADODB.Field 
		Get
			Return Me._Num_intc
		End Get
		Set (Value As UAUADODB.Field )
			Me._Num_intc = Value
		End Set
		End Property
		Public Property NumInt_intc() As UAUADODB.Field 
		Get
			Return Me._NumInt_intc
		End Get
		Set (Value As UAUADODB.Field )
			Me._NumInt_intc = Value
		End Set
		End Property
		Public Property Configuracao_intc() As UAUADODB.Field 
		Get
			Return Me._Configuracao_intc
		End Get
		Set (Value As UAUADODB.Field )
			Me._Configuracao_intc = Value
		End Set
		End Property
		Public Property Valor_intc() As UAUADODB.Field 
		Get
			Return Me._Valor_intc
		End Get
		Set (Value As UAUADODB.Field )
			Me._Valor_intc = Value
		End Set
		End Property
		Public Property Ativo_intc() As UAUADODB.Field 
		Get
			Return Me._Ativo_intc
		End Get
		Set (Value As UAUADODB.Field )
			Me._Ativo_intc = Value
		End Set
		End Property
	Private _Num_intc As UAUADODB.Field 
	Private _NumInt_intc As UAUADODB.Field 
	Private _Configuracao_intc As UAUADODB.Field 
	Private _Valor_intc As UAUADODB.Field 
	Private _Ativo_intc As UAUADODB.Field 
End Class
#End Region	

''' <summary>
''' Created on first read, so all where conditions of this entity go through one WhereClause and its
''' caches.
''' </summary>
Public ReadOnly Property Where() As WhereClause
	Get
		If _whereClause Is Nothing Then 
  			_whereClause = New WhereClause(Me)
 		End If
  		Return _whereClause
    	End Get
   	End Property

   	Public ReadOnly Property [Aggregate]() As AggregateClause
	Get
		If _aggregateClause Is Nothing Then
  			_aggregateClause = New AggregateClause(Me)
 		End If
  		Return _aggregateClause
    		End Get
   	End Property
   	
Private _whereClause as WhereClause = Nothing
Private _aggregateClause as AggregateClause = Nothing
  
Private fields As MyFields = New MyFields

''' <summary>
''' Num_intc alone forms the key, and the same column is the identity, so the insert omits it and
''' the delete filters by it.
''' </summary>
Protected Overrides Function GetPrimaryKeyFields() As String()
	Return New String() {ColumnNames.Num_intc}
End Function

   	Protected Overrides Function GetIdentityField() As String
	Return ColumnNames.Num_intc
End Function

   	#Region "Append With"
''' <summary>
''' Moves the cursor to a zero-based row: Index 2 rewinds and calls MoveNext twice, landing on the
''' third row, and a negative Index goes to the first row.
''' </summary>
Public Sub Item(Index As Integer)

	' Any Index at or past RowCount moves to the last row. Starting from the first row,
	' RowCount - 1 calls to MoveNext leave the cursor on the last row.
	if  Index >= Me.RowCount Then
		Me.Rewind()
	
		for i as Integer = 0 to Me.RowCount - 2
			Me.MoveNext()
		Next i
		
		Return
	End If

	' With RowCount 0 this branch is not reached, since any Index of 0 or more takes the branch
	' above, whose loop then runs no times.
	if  Index <= 0 Then
		Me.Rewind()
		Return
	End If
	
	Me.Rewind()
	for i as Integer =0 to Index -1
		Me.MoveNext()
	Next i

End Sub
   
   	#End Region
   
   	''' <summary>
   	''' The JoinsProxy is created once and handed to the Query with SetJoins at that moment, so
   	''' joins added later through it reach the same Query.
   	''' </summary>
   	Public ReadOnly Property Joins() As JoinsProxy
	Get
		If _joins Is nothing Then
		  _joins = new JoinsProxy()
		  Me.Query.SetJoins(_joins)
		End If
		Return _joins
    		End Get
   	End Property
   
  	Private _joins as JoinsProxy = Nothing

       
#Region "Insert,Update,Delete , Alter Correto"

''' <summary>
''' Runs the null checks; Throw rethrows the same exception with its stack trace unchanged.
''' </summary>
Private Sub ValidaDados(ByVal objIntegracaoConfigInfo as IntegracaoConfigInfo) 
	Try
		ValidaDadosNotNull(objIntegracaoConfigInfo )

	Catch Ex As Exception
		Throw
	End Try
End Sub

Private Sub ValidaDELETE(ByVal Num_intc As Integer) 

End Sub

''' <summary>
''' Only Configuracao_intc and Valor_intc are checked; both Nothing gives
''' "Configuracao_intc,Valor_intc," with its trailing comma, passed as the second argument of
''' ExceptionValoresInvalidos.
''' </summary>
Private Sub ValidaDadosNotNull(ByVal objIntegracaoConfigInfo as IntegracaoConfigInfo) 
	Dim strCamposNulos As String = "" 
Try
		
	if( objIntegracaoConfigInfo.Configuracao_intc is Nothing ) Then
		strCamposNulos = strCamposNulos + "Configuracao_intc,"
	End If
	if( objIntegracaoConfigInfo.Valor_intc is Nothing ) Then
		strCamposNulos = strCamposNulos + "Valor_intc,"
	End If
	If  strCamposNulos <> "" Then
		
		Throw New ExceptionValoresInvalidos("",strCamposNulos) 
	End If
Catch ex As Exception
	
	Throw 
End try
End Sub

''' <summary>
''' Adds a row or reuses the row with the same key: with rows loaded, FindByPrimaryKey positions the
''' view, and a new row is added only when it ends at EOF, so a matching row is overwritten.
''' </summary>
Public Overloads Sub AddNew(ByVal objIntegracaoConfigInfo As IntegracaoConfigInfo) 

	Try
		ValidaDados(objIntegracaoConfigInfo)

		if Me.RowCount() = 0 then
			MyBase.AddNew() 
		Else 
			Me.FindByPrimaryKey(objIntegracaoConfigInfo)
			if Me.DefaultView.EOF then 
		       	
				MyBase.AddNew()     
			end if 
	   	End If
	   	
	   	' Num_intc is not copied, so a reused row keeps its key and a new row gets none from the
	   	' info object.
	   	Me.NumInt_intc=objIntegracaoConfigInfo.NumInt_intc
	   	Me.Configuracao_intc=objIntegracaoConfigInfo.Configuracao_intc
	   	Me.Valor_intc=objIntegracaoConfigInfo.Valor_intc
	   	Me.Ativo_intc=objIntegracaoConfigInfo.Ativo_intc

	Catch Ex As Exception
		Throw
	End Try
   		
End Sub

''' <summary>
''' Validates, inserts through the base class, and returns the Num_intc held by the info object
''' after that call.
''' </summary>
Public Overloads Function Insert(ByVal objIntegracaoConfigInfo As IntegracaoConfigInfo) As Integer
	Try
		ValidaDados(objIntegracaoConfigInfo)

		MyBase.Insert(objIntegracaoConfigInfo)

		Return objIntegracaoConfigInfo.Num_intc

	Catch Ex As Exception
		Throw
	End Try
End Function

''' <summary>
''' Same validation as Insert before the base class performs the update.
''' </summary>
Public Overloads Sub Alter(ByVal objIntegracaoConfigInfo As IntegracaoConfigInfo)
	Try
		ValidaDados(objIntegracaoConfigInfo)

		MyBase.Alter(objIntegracaoConfigInfo)

	Catch Ex As Exception
		Throw
	End Try
End Sub

''' <summary>
''' Builds an info object that carries only the key and deletes through the Info overload.
''' </summary>
Public Overloads Sub Delete(ByVal Num_intc As Integer)
	Try
			ValidaDELETE(Num_intc)
		Dim objIntegracaoConfigInfo as new IntegracaoConfigInfo
		objIntegracaoConfigInfo.Num_intc = Num_intc
		
		Me.Delete(objIntegracaoConfigInfo)
		
	Catch Ex As Exception
		Throw					
	End Try
End Sub

''' <summary>
''' Deletes in the database first, then removes the same row from the loaded rows so they match the
''' table.
''' </summary>
Public Overloads Sub Delete(ByVal objIntegracaoConfigInfo As IntegracaoConfigInfo)

	Dim myEntity As IntegracaoConfig = New IntegracaoConfig()

	Try		
		ValidaDELETE(objIntegracaoConfigInfo.Num_intc)

		MyBase.Delete(objIntegracaoConfigInfo)

		' With no rows loaded there is nothing local to remove, and position and filter are not
		' touched.
		If Me.RowCount <> 0 Then
			' Position and filter are saved because FindByPrimaryKey moves the view;
			' RestaurarPosicaoFiltro restores them afterwards.
			Me.ArmazenarPosicaoEFiltro()

			Dim objIntegracaoConfigInfoKey as new IntegracaoConfigInfo
			objIntegracaoConfigInfoKey.Num_intc = objIntegracaoConfigInfo.Num_intc
			
			Me.FindByPrimaryKey(objIntegracaoConfigInfoKey)
			If Not (Me.DefaultView.EOF) Then

				' Removes only the current row found by key and accepts the change for it alone,
				' so other pending edits stay as they are.
				Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
				Me.AcceptChanges(AffectEnum.adAffectCurrent)

			End If

			Me.RestaurarPosicaoFiltro()
		End If
		
	Catch Ex As Exception
		Throw	
	End Try	
End Sub

''' <summary>
''' Copies the current row's five typed values into a new IntegracaoConfigInfo, the inverse of the
''' field copy in AddNew.
''' </summary>
Public Function GetInfoData() As IntegracaoConfigInfo
	Dim objIntegracaoConfig As IntegracaoConfigInfo = New IntegracaoConfigInfo

	' The fields are copied unless the view is at BOF or EOF. Otherwise the caller gets an
	' info object with default values.
	If Not (Me.DefaultView.EOF) AndAlso Not (Me.DefaultView.BOF) Then

		objIntegracaoConfig.Num_intc = Num_intc
		objIntegracaoConfig.NumInt_intc = NumInt_intc
		objIntegracaoConfig.Configuracao_intc = Configuracao_intc
		objIntegracaoConfig.Valor_intc = Valor_intc
		objIntegracaoConfig.Ativo_intc = Ativo_intc

	End If

	Return objIntegracaoConfig

End Function

#End Region

End Class
