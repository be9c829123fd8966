' Maps rows of the TipoCapacitacao table onto the SqlClientEntity base, which holds the loaded
' rows and the current row. The table has an identity key, Num_TipCapaci, and two data columns.
' Loads go through LoadFromSql with a ListDictionary of parameters. Inserts, updates and deletes
' are built here as UAUADODB commands whose positional "?" placeholders follow the order set in
' CreateParameters. The nested Where, Aggregate and Joins clauses add conditions to the base Query
' and cache them until reset. The CRUD methods take a TipoCapacitacaoInfo or a key, run a
' validation step, hand off to the base class and keep the loaded recordset in step.
#If Not UAU70 Then
Imports System.Data.SqlClient
#End If
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB


''' <summary>
''' MustInherit, so instances come from a derived class; all row data lives in the SqlClientEntity
''' base.
''' </summary>
Public MustInherit Class _TipoCapacitacao
	Inherits SqlClientEntity

	Public Sub New() 
		' QuerySource is the table name spliced into every SELECT, INSERT and DELETE text and into
		' each where parameter added below, so changing it retargets all of them.
		Me.QuerySource = "TipoCapacitacao"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	#Region "LoadAll"
	''' <summary>
	''' Loads all of the records in the database, and sets the currentRow to the first row
	''' </summary>
	Public Overloads Function LoadAll() As Boolean


		Dim parms As ListDictionary = Nothing
		' With no parameters the SQL is a plain SELECT * over QuerySource, so every row of the
		' table is loaded.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parms)

	End Function


	#End Region


	#Region "LoadByPrimaryKey"
	''' <summary>
	''' Loads a single row of via the primary key
	''' </summary>
	Public Overridable Overloads Function LoadByPrimaryKey(Num_TipCapaci As Int32) As Boolean

		Dim parms As ListDictionary = New ListDictionary()
		Dim varWhereSQL As String = ""

		parms.Add(Parameters.Num_TipCapaci, Num_TipCapaci)
		' The text built from parms goes before the SELECT, and the same parms are passed to
		' LoadFromSql, so the key value reaches the query.
		Dim declaracao As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)

		' varWhereSQL is still empty here, so this text ends at "WHERE ". The key condition from
		' GetWherePrimaryKey is appended in the LoadFromSql call below.
		declaracao &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & varWhereSQL
		varWhereSQL = GetWherePrimaryKey()
		Return MyBase.LoadFromSql(declaracao & varWhereSQL, parms)

	End Function


	#End Region

	''' <summary>
	''' Returns an TipoCapacitacaoColumnNames object that aggrupates all columns names that can be used for automation
	''' </summary>
	Public Function ColumnNamesCOM() As TipoCapacitacaoColumnNames
		' Created on the first call and reused afterwards, so every caller gets the same instance.
		If column_COM Is Nothing Then
			column_COM = New TipoCapacitacaoColumnNames()
		End If
		Return column_COM
	End Function
	''' <summary>
	''' Maps to database column TipoCapacitacao.Num_TipCapaci
	''' </summary>
	Public Overridable Property Num_TipCapaci() As Int32
		Get
			' Each typed property reads or writes the current row through GetField, which receives
			' both the Field slot from fields and the column name. The three properties differ
			' only in column and in the Get/Set pair for their type (Int32, String, Byte).
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_TipCapaci, "Num_TipCapaci"))
		End Get
		Set (byVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.Num_TipCapaci, "Num_TipCapaci"), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to database column TipoCapacitacao.Descri_TipCapaci
	''' </summary>
	Public Overridable Property Descri_TipCapaci() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Descri_TipCapaci, "Descri_TipCapaci"))
		End Get
		Set (byVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Descri_TipCapaci, "Descri_TipCapaci"), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to database column TipoCapacitacao.Anexos_tipcapaci
	''' </summary>
	Public Overridable Property Anexos_tipcapaci() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Anexos_tipcapaci, "Anexos_tipcapaci"))
		End Get
		Set (byVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Anexos_tipcapaci, "Anexos_tipcapaci"), Value)
		End Set
	End Property


	#Region "String Properties"

	''' <summary>
	''' Maps to database column TipoCapacitacao.Num_TipCapaci
	''' </summary>
	Public Overridable Property s_Num_TipCapaci() As String
		Get
			' Each s_ property maps SQL NULL to String.Empty and back. Reading a null column gives
			' "", and assigning "" nulls the column instead of parsing it. For example,
			' s_Anexos_tipcapaci = "" nulls Anexos_tipcapaci, while "7" goes through
			' SetByteAsString and is stored by the typed property.
			If MyBase.IsColumnNull("Num_TipCapaci") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_TipCapaci, "Num_TipCapaci"))
			End If
		End Get
		Set (byVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Num_TipCapaci")
			Else
				Me.Num_TipCapaci = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Maps to database column TipoCapacitacao.Descri_TipCapaci
	''' </summary>
	Public Overridable Property s_Descri_TipCapaci() As String
		Get
			If MyBase.IsColumnNull("Descri_TipCapaci") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Descri_TipCapaci, "Descri_TipCapaci"))
			End If
		End Get
		Set (byVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Descri_TipCapaci")
			Else
				Me.Descri_TipCapaci = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Maps to database column TipoCapacitacao.Anexos_tipcapaci
	''' </summary>
	Public Overridable Property s_Anexos_tipcapaci() As String
		Get
			If MyBase.IsColumnNull("Anexos_tipcapaci") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_tipcapaci, "Anexos_tipcapaci"))
			End If
		End Get
		Set (byVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Anexos_tipcapaci")
			Else
				Me.Anexos_tipcapaci = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property


	#End Region

	#Region "Where Clause"
	''' <summary>
	''' Adds equality conditions on this entity's columns to the base Query. The cached properties
	''' below hold one WhereParameter per column, while the TearOff properties make a new one on
	''' every read.
	''' </summary>
	<ComVisible(False)> Public Class WhereClause

		Public Sub New(entity As BusinessEntity)
			Me._entity = entity
		End Sub
			
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		<ComVisible(False)> Public class TearOffWhereParameter

			Public Sub New(clause As WhereClause)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property Num_TipCapaci() As WhereParameter
				Get
					' Each read creates a new WhereParameter and registers it on the Query under
					' QuerySource, so reading TearOff.Num_TipCapaci twice adds two conditions on
					' the same column.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_TipCapaci, Parameters.Num_TipCapaci, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descri_TipCapaci() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descri_TipCapaci, Parameters.Descri_TipCapaci, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_tipcapaci() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_tipcapaci, Parameters.Anexos_tipcapaci, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		Public ReadOnly Property Num_TipCapaci() As WhereParameter 
			Get
				' The first read goes through TearOff and keeps the result, so Where.Num_TipCapaci
				' can be read repeatedly while adding only one condition to the Query.
				If _Num_TipCapaci_W Is Nothing Then
					_Num_TipCapaci_W = TearOff.Num_TipCapaci
				End If
				Return _Num_TipCapaci_W
			End Get
		End Property

		Public ReadOnly Property Descri_TipCapaci() As WhereParameter 
			Get
				If _Descri_TipCapaci_W Is Nothing Then
					_Descri_TipCapaci_W = TearOff.Descri_TipCapaci
				End If
				Return _Descri_TipCapaci_W
			End Get
		End Property

		Public ReadOnly Property Anexos_tipcapaci() As WhereParameter 
			Get
				If _Anexos_tipcapaci_W Is Nothing Then
					_Anexos_tipcapaci_W = TearOff.Anexos_tipcapaci
				End If
				Return _Anexos_tipcapaci_W
			End Get
		End Property

		Private _Num_TipCapaci_W As WhereParameter = Nothing
		Private _Descri_TipCapaci_W As WhereParameter = Nothing
		Private _Anexos_tipcapaci_W As WhereParameter = Nothing

		''' <summary>
		''' Both steps are needed. Flushing the Query alone would leave the cached parameters
		''' pointing at conditions no longer in the query. Clearing only the caches would leave the
		''' old conditions in place while the next read adds another.
		''' </summary>
		Public Sub WhereClauseReset()

			_Num_TipCapaci_W = Nothing
			_Descri_TipCapaci_W = Nothing
			_Anexos_tipcapaci_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' Made once per entity and reused, so conditions added through it accumulate on the same Query
	''' until WhereClauseReset.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property	
	
	#End Region	

	#Region "Aggregate Clause"
	''' <summary>
	''' Mirrors WhereClause for aggregate parameters. Each TearOff read adds a new
	''' AggregateParameter to the Query, and the cached properties add at most one per column until
	''' AggregateClauseReset.
	''' </summary>
	<ComVisible(False)> Public Class AggregateClause

		Public Sub New(entity As BusinessEntity)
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

		#Region "AggregateParameter TearOff's"
		<ComVisible(False)> Public class TearOffAggregateParameter

			Public Sub New(Clause As AggregateClause)
				Me._clause = Clause
			End Sub
	
			Public ReadOnly Property Num_TipCapaci() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_TipCapaci, Parameters.Num_TipCapaci)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descri_TipCapaci() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descri_TipCapaci, Parameters.Descri_TipCapaci)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_tipcapaci() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_tipcapaci, Parameters.Anexos_tipcapaci)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		Public ReadOnly Property Num_TipCapaci() As AggregateParameter 
			Get
				If _Num_TipCapaci_W Is Nothing Then
					_Num_TipCapaci_W = TearOff.Num_TipCapaci
				End If
				Return _Num_TipCapaci_W
			End Get
		End Property

		Public ReadOnly Property Descri_TipCapaci() As AggregateParameter 
			Get
				If _Descri_TipCapaci_W Is Nothing Then
					_Descri_TipCapaci_W = TearOff.Descri_TipCapaci
				End If
				Return _Descri_TipCapaci_W
			End Get
		End Property

		Public ReadOnly Property Anexos_tipcapaci() As AggregateParameter 
			Get
				If _Anexos_tipcapaci_W Is Nothing Then
					_Anexos_tipcapaci_W = TearOff.Anexos_tipcapaci
				End If
				Return _Anexos_tipcapaci_W
			End Get
		End Property

		Private _Num_TipCapaci_W As AggregateParameter = Nothing
		Private _Descri_TipCapaci_W As AggregateParameter = Nothing
		Private _Anexos_tipcapaci_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached parameters together with the Query's aggregate list, for the same
		''' reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Num_TipCapaci_W = Nothing
			_Descri_TipCapaci_W = Nothing
			_Anexos_tipcapaci_W = Nothing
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
	
	#End Region	

	

	''' <summary>
	''' Builds an INSERT of every parameter except the identity key, followed by a statement that
	''' reads SCOPE_IDENTITY() into the key parameter. With QuerySource "TipoCapacitacao" the text
	''' is INSERT INTO [TipoCapacitacao] ([Descri_TipCapaci],[Anexos_tipcapaci]) VALUES (?,?)
	''' SELECT ? = SCOPE_IDENTITY().
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = new UAUADODB.Command()
		Dim sqlInsert As StringBuilder = New StringBuilder()
		Dim sqlValues As StringBuilder = New StringBuilder()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' The placeholders are positional, so the key must stay last in CreateParameters. The two
		' VALUES markers bind to the first two parameters and the final ? binds to Num_TipCapaci.
		CreateParameters(cmd)
		For Each p As UAUADODB.Parameter In cmd.Parameters
			If p.Name <> Parameters.Num_TipCapaci.Name Then
				sqlInsert.Append("[")
				' Column names come from the parameter names with "@" removed, so each parameter
				' name must match its column.
				sqlInsert.Append(p.Name.Replace("@", ""))
				sqlInsert.Append("],")
				sqlValues.Append("?,")
			End If
		Next

		Dim p2 as UAUADODB.Parameter = new UAUADODB.Parameter()  
		' Marking the key as output lets the new identity value come back in this parameter after
		' execution.
		cmd.Parameters(Parameters.Num_TipCapaci.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
		' ToString(0, Length - 1) drops the trailing comma the loop leaves in both lists.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource,  sqlInsert.ToString(0, sqlInsert.Length - 1), sqlValues.ToString(0, sqlValues.Length - 1), "?" })
		Return cmd
	End Function
	   

	''' <summary>
	''' Uses the same parameter set and order as the insert; GetSQLUpdate builds the statement text
	''' from them.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = new UAUADODB.Command()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)	
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)
		Return cmd			
	End Function
	     

	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim whereSQL As New StringBuilder
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' Only the key parameter is appended, because the WHERE comes solely from
		' GetWherePrimaryKey.
		cmd.Parameters.Append(Parameters.Num_TipCapaci)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()
		Return cmd
	End Function
	
	''' <summary>
	''' The order here sets the positional binding for insert and update: data columns first, key
	''' last.
	''' </summary>
	Private Sub CreateParameters(cmd As UAUADODB.Command)
		
		cmd.Parameters.Append(Parameters.Descri_TipCapaci)
		cmd.Parameters.Append(Parameters.Anexos_tipcapaci)
		cmd.Parameters.Append(Parameters.Num_TipCapaci)
		
	End Sub

	''' <summary>
	''' The same column is both primary key and identity, which is why the insert omits it from the
	''' column list and reads it back instead.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		return new String() { "Num_TipCapaci" }
	End Function

	Protected Overrides Function GetIdentityField() As String
		return  "Num_TipCapaci"
	End Function

	''' <summary>
	''' Positions the current row by zero-based index. Index 0 or less rewinds. Index 2 rewinds
	''' and moves twice, landing on the third row. Index at or above RowCount, for example 5
	''' with RowCount 3, moves forward RowCount - 1 times from the rewound position.
	''' </summary>
	Public Sub [Item](Index As Integer )

		' With RowCount 0, any index of 0 or more enters this branch and the loop runs no times,
		' leaving the recordset rewound.
		If (Index >=  Me.RowCount) Then
			Me.Rewind()
			For count As Integer = 0 To (Me.RowCount - 2)
				Me.MoveNext()
			Next
				Return
		End If
		If (Index <= 0) Then
			Me.Rewind()
			Return
		End If
		' Rewinding first makes the move count absolute rather than relative to the current row.
		me.Rewind()
		Dim i As Integer = (Index - 1)
		For count2 As Integer = 0 To i
			Me.MoveNext()
		Next

	End Sub
	
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' Created on first use and registered once with Query.SetJoins, so joins added through
			' the proxy reach the same query.
			If (_joins Is Nothing) Then
				_joins = New JoinsProxy()
                   MyBase.Query.SetJoins(_joins)
               End If

               Return _joins

           End Get

       End Property

	#Region "Validação de Dados"
	''' <summary>
	''' Called by AddNew, Insert and Alter before any data change. The bare Throw rethrows with the
	''' original stack trace intact.
	''' </summary>
	Private Sub ValidaDados(objTipoCapacitacaoInfo as TipoCapacitacaoInfo)
		Try
			
			ValidaDadosNotNull(objTipoCapacitacaoInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(Num_TipCapaci as Int32)
	End Sub

	''' <summary>
	''' Raises ExceptionValoresInvalidos when msgErro holds text.
	''' </summary>
	Private Sub ValidaDadosNotNull(objTipoCapacitacaoInfo as TipoCapacitacaoInfo)
		Dim msgErro as String = ""

		Try
			If (msgErro <> "") then
				Throw New ExceptionValoresInvalidos ("", msgErro)
			End If
		Catch ex as Exception 
			Throw
		End Try
	End Sub
	#End Region

	#Region "CRUD"

	''' <summary>
	''' Adds a row when the recordset is empty or has no row with the info's key. Otherwise
	''' FindByPrimaryKey leaves the matching row current and its values are overwritten. Only
	''' Descri_TipCapaci and Anexos_tipcapaci are copied; the identity key is not set here.
	''' </summary>
	Public Overloads Sub AddNew(objTipoCapacitacaoInfo as TipoCapacitacaoInfo)

		Try
			ValidaDados(objTipoCapacitacaoInfo)

			If (Me.RowCount = 0) Then
				MyBase.AddNew()
			Else
				FindByPrimaryKey(objTipoCapacitacaoInfo)
				If (Me.DefaultView.EOF) Then
					MyBase.AddNew()
				End If
			End If

			' A null column in the info becomes a null column in the row, rather than a default
			' value from the typed property.
			If (objTipoCapacitacaoInfo.IsColumnNull(objTipoCapacitacaoInfo.ColumnNames.Descri_TipCapaci)) Then
				SetColumnNull(objTipoCapacitacaoInfo.ColumnNames.Descri_TipCapaci)
			Else
				Me.Descri_TipCapaci = objTipoCapacitacaoInfo.Descri_TipCapaci
			End If
			If (objTipoCapacitacaoInfo.IsColumnNull(objTipoCapacitacaoInfo.ColumnNames.Anexos_tipcapaci)) Then
				SetColumnNull(objTipoCapacitacaoInfo.ColumnNames.Anexos_tipcapaci)
			Else
				Me.Anexos_tipcapaci = objTipoCapacitacaoInfo.Anexos_tipcapaci
			End If
			
		Catch ex As Exception
			Throw
		End Try
	End Sub

       ''' <summary>
       ''' Returns the Num_TipCapaci held by the info once MyBase.Insert has run with it.
       ''' </summary>
       Public Function Insert(objTipoCapacitacaoInfo as TipoCapacitacaoInfo) As Int32

		Try
			ValidaDados(objTipoCapacitacaoInfo)
			MyBase.Insert(objTipoCapacitacaoInfo)
			Return objTipoCapacitacaoInfo.Num_TipCapaci
		Catch ex As Exception
			Throw
		End Try
	End Function

	Public Sub Alter(objTipoCapacitacaoInfo as TipoCapacitacaoInfo)

		Try
			ValidaDados(objTipoCapacitacaoInfo)
			MyBase.Alter(objTipoCapacitacaoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an info holding only the key and delegates to the info overload, so both overloads
	''' share one path.
	''' </summary>
	Public Sub Delete(Num_TipCapaci as Int32)
		Dim objTipoCapacitacaoInfo As TipoCapacitacaoInfo 

		Try
			ValidaDELETE(Num_TipCapaci)

			objTipoCapacitacaoInfo = New TipoCapacitacaoInfo()

			objTipoCapacitacaoInfo.Num_TipCapaci = Num_TipCapaci
			Delete(objTipoCapacitacaoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base class, then removes the same row from the loaded recordset so it no
	''' longer shows it.
	''' </summary>
	Public Sub Delete(objTipoCapacitacaoInfo As TipoCapacitacaoInfo)
		Dim objTipoCapacitacao As TipoCapacitacao = New TipoCapacitacao()
		Dim objInfo As _TipoCapacitacao = Me

		Try
			ValidaDELETE(objTipoCapacitacaoInfo.Num_TipCapaci)
			MyBase.Delete(objTipoCapacitacaoInfo)

			If (Me.RowCount <> 0) Then
				' The position and filter are saved before FindByPrimaryKey moves the cursor and
				' restored afterwards, so callers keep their place.
				objInfo.ArmazenarPosicaoEFiltro()
				Dim objTipoCapacitacaoPesquisaInfo as New TipoCapacitacaoInfo()
				objTipoCapacitacaoPesquisaInfo.Num_TipCapaci = objTipoCapacitacaoInfo.Num_TipCapaci
				objInfo.FindByPrimaryKey(objTipoCapacitacaoPesquisaInfo)

				' EOF after the search means the row was not loaded locally, and nothing more is
				' removed.
				If Not(Me.DefaultView.EOF) Then
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					' AcceptChanges with adAffectCurrent settles only this removal, leaving other
					' pending changes in the recordset untouched.
					AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				objInfo.RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub
	  
	#End Region

	Public Function GetInfoData() As TipoCapacitacaoInfo
		Dim objTipoCapacitacaoInfo As New TipoCapacitacaoInfo

		' When the recordset is at BOF or EOF, it has no current row, and an info object
		' with no values assigned is returned.
		If Not (me.DefaultView.EOF OrElse me.DefaultView.BOF ) Then
			' The key is copied unconditionally and the other two columns only when not null, so
			' the info's null state matches the row's.
			objTipoCapacitacaoInfo.Num_TipCapaci = Num_TipCapaci

			If Not Me.IsColumnNull("Descri_TipCapaci") Then
				objTipoCapacitacaoInfo.Descri_TipCapaci = Descri_TipCapaci
			End If
			If Not Me.IsColumnNull("Anexos_tipcapaci") Then
				objTipoCapacitacaoInfo.Anexos_tipcapaci = Anexos_tipcapaci
			End If

		End If
        
		Return objTipoCapacitacaoInfo
	End Function
		
	#Region "Columns Struct"
	''' <summary>
	''' Constants matching the column names used in the SQL text and in the IsColumnNull and
	''' SetColumnNull calls.
	''' </summary>
	<ComVisible(false)> Public Class ColumnNames
		
           Public Const Num_TipCapaci As String = "Num_TipCapaci"
           Public Const Descri_TipCapaci As String = "Descri_TipCapaci"
           Public Const Anexos_tipcapaci As String = "Anexos_tipcapaci"

	End Class
	#End Region	
	
	''' <summary>
	''' Each property calls CriaADODBAParameter on every read and caches nothing. Sizes are 255 for
	''' the VarChar and 0 for the fixed-size Int and TinyInt.
	''' </summary>
	<ComVisible(False)> Public Class Parameters
		
		Public Shared ReadOnly Property Num_TipCapaci() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_TipCapaci", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Descri_TipCapaci() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Descri_TipCapaci", SqlDbType.VarChar, 255)
			End Get
		End Property

		Public Shared ReadOnly Property Anexos_tipcapaci() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_tipcapaci", SqlDbType.TinyInt, 0)
			End Get
		End Property


	End Class
       
	''' <summary>
	''' Exposes the same names as instance properties for COM clients, since ColumnNames is hidden
	''' from COM.
	''' </summary>
	<ComClass()> _
	Public Class TipoCapacitacaoColumnNames

		Public ReadOnly Property Num_TipCapaci() As String
			Get
				Return ColumnNames.Num_TipCapaci
			End Get
		End Property

		Public ReadOnly Property Descri_TipCapaci() As String
			Get
				Return ColumnNames.Descri_TipCapaci
			End Get
		End Property

		Public ReadOnly Property Anexos_tipcapaci() As String
			Get
				Return ColumnNames.Anexos_tipcapaci
			End Get
		End Property

	End Class 

	''' <summary>
	''' Holds one Field slot per column. Each slot starts as Nothing and is passed to GetField
	''' together with the column name.
	''' </summary>
	Private class MyFields
		
		Public Property Num_TipCapaci() As Field 
			Get
				Return _Num_TipCapaci
			End Get
			Set (byVal value As Field)
				 _Num_TipCapaci = value
			End Set
		End Property
		Private _Num_TipCapaci As Field
	
		Public Property Descri_TipCapaci() As Field 
			Get
				Return _Descri_TipCapaci
			End Get
			Set (byVal value As Field)
				 _Descri_TipCapaci = value
			End Set
		End Property
		Private _Descri_TipCapaci As Field
	
		Public Property Anexos_tipcapaci() As Field 
			Get
				Return _Anexos_tipcapaci
			End Get
			Set (byVal value As Field)
				 _Anexos_tipcapaci = value
			End Set
		End Property
		Private _Anexos_tipcapaci As Field
	
	End Class

	Private fields As MyFields = New MyFields
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing
	Private column_COM As TipoCapacitacaoColumnNames

	#Region "JoinsProxy Class"
	<ComVisible(false)> Public class JoinsProxy
       Inherits DynamicQuery.ListJoinsParameter
	    ''' <summary>
	    ''' Returns Nothing for an unknown alias. For a known alias it wraps the stored
	    ''' JoinParameter in a new JoinClause on each lookup, so JoinClause caches do not carry over
	    ''' between lookups, while the conditions themselves stay in the JoinParameter.
	    ''' </summary>
	    Default Public Overloads ReadOnly Property [Item] (JoinedAlias As String ) As JoinClause
	        Get
			    If MyBase.Contains(JoinedAlias) Then
				    Return New JoinClause(MyBase.Item(JoinedAlias))
			    End If
			    Return Nothing
		    End Get
	    End Property
    End Class
       #End Region

	#Region "Joins Class"
	<ComVisible(false)> Public Class JoinClause

		Public Sub New (JParameter As JoinParameter)
			_joinparameter = JParameter
		End Sub
		
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Public Sub AddResultColumn(ColumnName As String)

			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
	
		End Sub

		Public Sub ClearResultColumn()

			_joinparameter.ClearResultColumnFromJoinedTable()

		End Sub	

		''' <summary>
		''' Clears the stored conditions and the cached ones together, so a later property read adds
		''' a new condition instead of returning a removed one.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Num_TipCapaci_J = Nothing
			_Descri_TipCapaci_J = Nothing
			_Anexos_tipcapaci_J = Nothing
		End Sub

		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter,Optional Operand As DAL.WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim ColumnName As String
			If (FromJoinClause Is Nothing) Then
				ColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			Dim jc As JoinCondition
			If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
				jc = _joinparameter.JoinConditions(ColumnName)	
			Else
				jc = New JoinCondition(ColumnName, ColumnParameter, String.Empty, Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(jc)
			End If

			Return jc

		End Function

		Public ReadOnly Property Num_TipCapaci() As JoinCondition 
			Get
				' Caches the condition from TearOff. Since TearOff already reuses an existing
				' condition, the cache only saves the dictionary lookup.
				If _Num_TipCapaci_J Is Nothing Then
					_Num_TipCapaci_J = TearOff.Num_TipCapaci
				End If
				Return _Num_TipCapaci_J
			End Get
		End Property

		Public ReadOnly Property Descri_TipCapaci() As JoinCondition 
			Get
				If _Descri_TipCapaci_J Is Nothing Then
					_Descri_TipCapaci_J = TearOff.Descri_TipCapaci
				End If
				Return _Descri_TipCapaci_J
			End Get
		End Property

		Public ReadOnly Property Anexos_tipcapaci() As JoinCondition 
			Get
				If _Anexos_tipcapaci_J Is Nothing Then
					_Anexos_tipcapaci_J = TearOff.Anexos_tipcapaci
				End If
				Return _Anexos_tipcapaci_J
			End Get
		End Property

		Private _Num_TipCapaci_J As JoinCondition = Nothing
		Private _Descri_TipCapaci_J As JoinCondition = Nothing
		Private _Anexos_tipcapaci_J As JoinCondition = Nothing
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
		
		#Region "JoinConditions Tearoff"
		''' <summary>
		''' Each property looks up its condition by bare column name and adds one tagged with
		''' "TipoCapacitacao" only if none exists. Repeated reads therefore return the same
		''' condition, unlike the where and aggregate tear-offs.
		''' </summary>
		<ComVisible(false)> Public class TearOffJoinParameter

			Public Sub New(clause As JoinParameter)
				Me._clause = clause
			End Sub
	
		Public ReadOnly Property Num_TipCapaci() As JoinCondition
			Get
				Dim jc As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("Num_TipCapaci") Then
					jc = Me._clause.JoinConditions("Num_TipCapaci")
				Else
					jc = New JoinCondition("Num_TipCapaci", Parameters.Num_TipCapaci, String.Empty, WhereParameter.Operand.Equal, false, Nothing, "TipoCapacitacao")
					Me._clause.AddJoinCondition(jc)
				End If

				Return jc
			End Get
		End Property

		Public ReadOnly Property Descri_TipCapaci() As JoinCondition
			Get
				Dim jc As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("Descri_TipCapaci") Then
					jc = Me._clause.JoinConditions("Descri_TipCapaci")
				Else
					jc = New JoinCondition("Descri_TipCapaci", Parameters.Descri_TipCapaci, String.Empty, WhereParameter.Operand.Equal, false, Nothing, "TipoCapacitacao")
					Me._clause.AddJoinCondition(jc)
				End If

				Return jc
			End Get
		End Property

		Public ReadOnly Property Anexos_tipcapaci() As JoinCondition
			Get
				Dim jc As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("Anexos_tipcapaci") Then
					jc = Me._clause.JoinConditions("Anexos_tipcapaci")
				Else
					jc = New JoinCondition("Anexos_tipcapaci", Parameters.Anexos_tipcapaci, String.Empty, WhereParameter.Operand.Equal, false, Nothing, "TipoCapacitacao")
					Me._clause.AddJoinCondition(jc)
				End If

				Return jc
			End Get
		End Property


			Private _clause as DAL.JoinParameter
		End Class
		#End Region	

	End Class
    #End Region	

End Class
