' Maps the TipoUnidade table onto an ADO-backed entity. It loads rows through SQL text, exposes
' each of the four columns as a typed property and as a string-converted property, and builds the
' parameterized INSERT, UPDATE and DELETE commands that the base class runs. The nested Parameters
' class supplies every parameter name, type and size used by CreateParameters, the delete and
' key-load statements, and the where, aggregate and join builders. Where, Aggregate and Joins are
' created on first access and register their conditions on the entity's Query object. The
' overloads of AddNew, Insert, Alter and Delete that take an info object run null validation
' first, then call the base class and keep the loaded rows in step.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB


''' <summary>
''' Declared MustInherit, so callers work with a derived type. Every column read and write passes
''' the cached handle from fields, together with the column name, to the base class's GetField.
''' </summary>
Public MustInherit Class _TipoUnidade
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one Field reference per column, handed to GetField on each property access.
	''' </summary>
	Private fields As New MyFields
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' Created by ColumnNamesCOM on its first call and returned unchanged on later calls.
	''' </summary>
	Private ata As TipoUnidadeColumnNames

	Public Sub New()
		' QuerySource is the table name spliced into every SQL string built here. It is bracketed
		' in most statements but left bare in LoadAll.
		Me.QuerySource = "TipoUnidade"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
	
	Public Function LoadAll() As Boolean

		Dim listaParametros As ListDictionary = Nothing
				
		' The parameter list is Nothing because this statement has no placeholders.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, listaParametros, CommandTypeEnum.adCmdText)

	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal Cod_Tun As String) As Boolean

		Dim listaParametros As ListDictionary = New ListDictionary()
		Dim _WhereString As String = ""
		' The key is bound under the @Cod_Tun definition from the Parameters class, a VarChar of
		' length 20.
		listaParametros.Add(_TipoUnidade.Parameters.Cod_Tun, Cod_Tun)
	
		' The declaration text built from the parameter list comes first, and the SELECT is
		' appended after it, so the command runs as that prefix followed by the query.
		Dim _params As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
		' _WhereString is empty here, so the condition comes wholly from GetWherePrimaryKey.
		_params += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & _WhereString + Me.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(_params, listaParametros, CommandTypeEnum.adCmdText)
	End Function

	Public Function ColumnNamesCOM() As TipoUnidadeColumnNames
		If ata Is Nothing Then
			ata = New TipoUnidadeColumnNames()
		End If
		Return ata
	End Function

	Public Overridable Property Cod_Tun As String
		Get
			' The typed accessors go straight through GetString and SetString on the cached field.
			' The s_ variants further down add the mapping between empty strings and nulls.
			Return Me.GetString(Me.GetField(fields.Cod_Tun, ColumnNames.Cod_Tun))
		End Get
		Set(ByVal Value As String)
			Me.SetString(Me.GetField(fields.Cod_Tun, ColumnNames.Cod_Tun), Value)
		End Set
	End Property

	Public Overridable Property Descricao_Tun As String
		Get
			Return Me.GetString(Me.GetField(fields.Descricao_Tun, ColumnNames.Descricao_Tun))
		End Get
		Set(ByVal Value As String)
			Me.SetString(Me.GetField(fields.Descricao_Tun, ColumnNames.Descricao_Tun), Value)
		End Set
	End Property

	Public Overridable Property UsrAlt_TUn As String
		Get
			Return Me.GetString(Me.GetField(fields.UsrAlt_TUn, ColumnNames.UsrAlt_TUn))
		End Get
		Set(ByVal Value As String)
			Me.SetString(Me.GetField(fields.UsrAlt_TUn, ColumnNames.UsrAlt_TUn), Value)
		End Set
	End Property

	Public Overridable Property DataAlt_TUn As DateTime
		Get
			Return Me.GetDateTime(Me.GetField(fields.DataAlt_TUn, ColumnNames.DataAlt_TUn))
		End Get
		Set(ByVal Value As DateTime)
			Me.SetDateTime(Me.GetField(fields.DataAlt_TUn, ColumnNames.DataAlt_TUn), Value)
		End Set
	End Property

	''' <summary>
	''' String form of Cod_Tun. A null column reads as String.Empty, and assigning String.Empty sets
	''' the column to null instead of storing text. Because VB's = treats Nothing as equal to
	''' String.Empty, assigning Nothing also nulls the column. Any other value passes through
	''' SetStringAsString and then the typed setter.
	''' </summary>
	Public Overridable Property s_Cod_Tun As String
		Get
			If Me.IsColumnNull(ColumnNames.Cod_Tun) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.Cod_Tun, ColumnNames.Cod_Tun))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Cod_Tun)
			Else
				Me.Cod_Tun = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Descricao_Tun As String
		Get
			If Me.IsColumnNull(ColumnNames.Descricao_Tun) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.Descricao_Tun, ColumnNames.Descricao_Tun))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Descricao_Tun)
			Else
				Me.Descricao_Tun = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrAlt_TUn As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrAlt_TUn) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.UsrAlt_TUn, ColumnNames.UsrAlt_TUn))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.UsrAlt_TUn)
			Else
				Me.UsrAlt_TUn = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Uses the same null mapping as the other s_ properties. A non-empty value is passed to
	''' SetDateTimeAsString, and the result is assigned to the DateTime property. A non-null date is
	''' read back as text through GetDateTimeAsString.
	''' </summary>
	Public Overridable Property s_DataAlt_TUn As String
		Get
			If Me.IsColumnNull(ColumnNames.DataAlt_TUn) Then
				Return String.Empty
			Else
				Return Me.GetDateTimeAsString(Me.GetField(fields.DataAlt_TUn, ColumnNames.DataAlt_TUn))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DataAlt_TUn)
			Else
				Me.DataAlt_TUn = Me.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Built once per entity and bound to Me. Conditions added through it stay on Query until
	''' WhereClauseReset flushes them.
	''' </summary>
	Public ReadOnly Property Where As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Built once per entity and bound to Me. Parameters added through it stay on Query until
	''' AggregateClauseReset flushes them.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

	''' <summary>
	''' The column list and the placeholders both come from the parameters that CreateParameters
	''' appended, so the two lists match in length and order. With QuerySource TipoUnidade the text
	''' becomes INSERT INTO [TipoUnidade] ([Cod_Tun],[Descricao_Tun],[UsrAlt_TUn],[DataAlt_TUn])
	''' VALUES (?,?,?,?).
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim strSQL As StringBuilder = New StringBuilder()
		Dim strValues As StringBuilder = New StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)

		Dim p As UAUADODB.Parameter

		For Each p In cmd.Parameters

			' Each column name is its parameter name with the @ removed, so every parameter name
			' must equal its column name.
			strSQL.Append("[" & p.Name.Replace("@", "") & "],")
			strValues.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma. This requires at least one parameter,
		' because an empty builder would give a length argument of -1.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, _
				strSQL.ToString(0, strSQL.Length - 1), _
				strValues.ToString(0, strValues.Length - 1))
       
		Return cmd

	End Function

	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		' GetSQLUpdate receives the parameter collection in the order that CreateParameters
		' appended it.
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd
		
	End Function

	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim strSQL As StringBuilder = New StringBuilder()
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		' Only the key parameter is appended. As in LoadByPrimaryKey, the declaration text comes
		' first and the DELETE statement is appended after it.
		cmd.Parameters.Append(_TipoUnidade.Parameters.Cod_Tun)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		With cmd
			.CommandText = .CommandText + "DELETE FROM [" & Me.QuerySource & "] WHERE " + Me.GetWherePrimaryKey()
		End With

		Return cmd
		
	End Function

	''' <summary>
	''' The order is fixed: key, description, user, then date. The insert column list and the values
	''' list follow this order.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(_TipoUnidade.Parameters.Cod_Tun)
		cmd.Parameters.Append(_TipoUnidade.Parameters.Descricao_Tun)
		cmd.Parameters.Append(_TipoUnidade.Parameters.UsrAlt_TUn)
		cmd.Parameters.Append(_TipoUnidade.Parameters.DataAlt_TUn)
	End Sub

	''' <summary>
	''' A single-element array, because Cod_Tun is the only key column.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Dim strPkFields(0) As String
		strPkFields(0) = ColumnNames.Cod_Tun

		Return strPkFields
	End Function

	''' <summary>
	''' Positions the cursor by stepping from the first row. An Index of zero or less lands on
	''' the first row. An Index of RowCount or more steps RowCount - 1 times, which leaves the
	''' cursor on the last row. For example, with 3 rows, Index 1 gives one MoveNext and lands
	''' on the second row, while Index 5 gives two MoveNext calls and ends on the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		If Index >= RowCount Then
			Rewind()
			' The bound RowCount - 2 gives RowCount - 1 steps. An empty set with Index 0 also
			' takes this branch, and the loop then runs zero times.
			For i As Integer = 0 To RowCount - 2
				MoveNext()
			Next
			Exit Sub
		End If
		If Index <= 0 Then
			Rewind()
			Exit Sub
		End If
		Rewind()
		' Index steps from the first row reach the zero-based position Index.
		For i As Integer = 0 To Index - 1
			MoveNext()
		Next
	End Sub

	''' <summary>
	''' On first access the new proxy is handed to Query.SetJoins once. That same instance is
	''' returned on every later access.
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

	''' <summary>
	''' Delegates to ValidaDadosNotNull. The bare Throw rethrows the same exception unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objTipoUnidadeInfo As TipoUnidadeInfo)
		Try
			ValidaDadosNotNull(objTipoUnidadeInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Cod_Tun As String)

	End Sub

	''' <summary>
	''' Collects every missing field before throwing, so one exception names all of them. For
	''' example, an info with Cod_Tun and UsrAlt_TUn both Nothing yields "Cod_Tun,UsrAlt_TUn," with
	''' a trailing comma. DataAlt_TUn is not checked, and an empty string passes because only
	''' Nothing is tested.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objTipoUnidadeInfo As TipoUnidadeInfo)
		Dim myCamposNull As String = ""
		Try
			If objTipoUnidadeInfo.Cod_Tun Is Nothing Then
				myCamposNull = myCamposNull + "Cod_Tun,"
			End If
			If objTipoUnidadeInfo.Descricao_Tun Is Nothing Then
				myCamposNull = myCamposNull + "Descricao_Tun,"
			End If
			If objTipoUnidadeInfo.UsrAlt_TUn Is Nothing Then
				myCamposNull = myCamposNull + "UsrAlt_TUn,"
			End If
			If myCamposNull <> "" Then
				Throw New ExceptionValoresInvalidos("", myCamposNull)
			End If
		Catch e As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' With no rows loaded, this always adds a row. Otherwise it calls FindByPrimaryKey and adds a
	''' row only when DefaultView is then at EOF. When the view is not at EOF, the assignments below
	''' write onto the current row instead.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objTipoUnidadeInfo As TipoUnidadeInfo)
		Try
			ValidaDados(objTipoUnidadeInfo)
			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objTipoUnidadeInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If


			' ValidaDados has already rejected Nothing in these three fields before they are
			' assigned here.
			Cod_Tun = objTipoUnidadeInfo.Cod_Tun
			Descricao_Tun = objTipoUnidadeInfo.Descricao_Tun
			UsrAlt_TUn = objTipoUnidadeInfo.UsrAlt_TUn
			' DataAlt_TUn is optional. A null date on the info becomes a null column rather than
			' being copied as a DateTime.
			If objTipoUnidadeInfo.IsColumnNull(objTipoUnidadeInfo.ColumnNames().DataAlt_TUn) Then
				SetColumnNull(objTipoUnidadeInfo.ColumnNames().DataAlt_TUn)
			Else
				DataAlt_TUn = objTipoUnidadeInfo.DataAlt_TUn
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overloads Sub Insert(ByVal objTipoUnidadeInfo As TipoUnidadeInfo)
		
		Try
			ValidaDados(objTipoUnidadeInfo)
			' Validation runs before the base insert, so an info with a missing required field
			' never reaches MyBase.Insert.
			MyBase.Insert(objTipoUnidadeInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overloads Sub Alter(ByVal objTipoUnidadeInfo As TipoUnidadeInfo)
		
		Try
			ValidaDados(objTipoUnidadeInfo)
			' The same null validation runs before the base update.
			MyBase.Alter(objTipoUnidadeInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Wraps the key in a new info that has only Cod_Tun set, and forwards it to the overload that
	''' takes an info.
	''' </summary>
	Public Overloads Sub Delete(ByVal Cod_Tun As String)
		
		Try
			ValidaDELETE(Cod_Tun)
			Dim objTipoUnidadeInfo As TipoUnidadeInfo = New TipoUnidadeInfo()

			objTipoUnidadeInfo.Cod_Tun = Cod_Tun
			Delete(objTipoUnidadeInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base class first. If that throws, the loaded rows are left untouched. If
	''' rows are loaded, the matching row is also removed from DefaultView, and the saved position
	''' and filter are put back afterwards.
	''' </summary>
	Public Overloads Sub Delete(ByVal objTipoUnidadeInfo As TipoUnidadeInfo)
		Dim bTipoUnidade As TipoUnidade
		bTipoUnidade = New TipoUnidade()
           
		' Aplica regras de negócio
		Try
			ValidaDELETE(objTipoUnidadeInfo.Cod_Tun)
			MyBase.Delete(objTipoUnidadeInfo)
			' Skipped when nothing is loaded, since there is then no local row to remove.
			If Me.RowCount <> 0 Then
				' Armazena posição e filtro, antes da exclusão
				Me.ArmazenarPosicaoEFiltro()
				Dim objTipoUnidadeInfoFind As TipoUnidadeInfo = New TipoUnidadeInfo()
				objTipoUnidadeInfoFind.Cod_Tun = objTipoUnidadeInfo.Cod_Tun
				Me.FindByPrimaryKey(objTipoUnidadeInfoFind)
				If Not Me.DefaultView.EOF Then
					' Both calls use adAffectCurrent, so they touch only the row that
					' FindByPrimaryKey left current.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				' Restaura posição e filtro
				Me.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Function GetInfoData() As TipoUnidadeInfo
		Dim objTipoUnidadeInfo As TipoUnidadeInfo = New TipoUnidadeInfo()
		' An empty info object is returned when the view is at BOF or EOF, which means no
		' current row.
		If Not DefaultView.EOF AndAlso Not DefaultView.BOF Then
			objTipoUnidadeInfo.Cod_Tun = Me.Cod_Tun
			objTipoUnidadeInfo.Descricao_Tun = Me.Descricao_Tun
			objTipoUnidadeInfo.UsrAlt_TUn = Me.UsrAlt_TUn
			' A null date is skipped rather than read through the DateTime property.
			If Not Me.IsColumnNull(ColumnNames.DataAlt_TUn) Then
				objTipoUnidadeInfo.DataAlt_TUn = Me.DataAlt_TUn
			End If
		End If

		Return objTipoUnidadeInfo
	End Function

	''' <summary>
	''' Each getter calls CriaADODBAParameter on every access rather than caching the result. The
	''' sizes are the VarChar lengths 20, 100 and 8, with 0 for the DateTime.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters

		Public Shared ReadOnly Property Cod_Tun As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Cod_Tun", SqlDbType.VarChar, 20)
			End Get
		End Property

		Public Shared ReadOnly Property Descricao_Tun As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Descricao_Tun", SqlDbType.VarChar, 100)
			End Get
		End Property

		Public Shared ReadOnly Property UsrAlt_TUn As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_TUn", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataAlt_TUn As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_TUn", SqlDbType.DateTime, 0)
			End Get
		End Property

	End Class

	''' <summary>
	''' Instance properties that return the ColumnNames constants, for COM callers, which cannot see
	''' the ComVisible(False) ColumnNames class.
	''' </summary>
	<ComClass()> _
	Public Class TipoUnidadeColumnNames

		Public ReadOnly Property Cod_Tun As String
			Get
				Return _TipoUnidade.ColumnNames.Cod_Tun
			End Get
		End Property

		Public ReadOnly Property Descricao_Tun As String
			Get
				Return _TipoUnidade.ColumnNames.Descricao_Tun
			End Get
		End Property

		Public ReadOnly Property UsrAlt_TUn As String
			Get
				Return _TipoUnidade.ColumnNames.UsrAlt_TUn
			End Get
		End Property

		Public ReadOnly Property DataAlt_TUn As String
			Get
				Return _TipoUnidade.ColumnNames.DataAlt_TUn
			End Get
		End Property

	End Class

	''' <summary>
	''' These strings are passed to IsColumnNull and SetColumnNull, and the join tear-offs also use
	''' them to look up join conditions.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
		Public Const Cod_Tun As String = "Cod_Tun"
		Public Const Descricao_Tun As String = "Descricao_Tun"
		Public Const UsrAlt_TUn As String = "UsrAlt_TUn"
		Public Const DataAlt_TUn As String = "DataAlt_TUn"
	End Class

	Private Class MyFields
		Public Property Cod_Tun As UAUADODB.Field
			Get
				Return m_Cod_Tun
			End Get
			Set(ByVal value As UAUADODB.Field)
				m_Cod_Tun = value
			End Set
		End Property
		Private m_Cod_Tun As UAUADODB.Field

		Public Property Descricao_Tun As UAUADODB.Field
			Get
				Return m_Descricao_Tun
			End Get
			Set(ByVal value As UAUADODB.Field)
				m_Descricao_Tun = value
			End Set
		End Property
		Private m_Descricao_Tun As UAUADODB.Field

		Public Property UsrAlt_TUn As UAUADODB.Field
			Get
				Return m_UsrAlt_TUn
			End Get
			Set(ByVal value As UAUADODB.Field)
				m_UsrAlt_TUn = value
			End Set
		End Property
		Private m_UsrAlt_TUn As UAUADODB.Field

		Public Property DataAlt_TUn As UAUADODB.Field
			Get
				Return m_DataAlt_TUn
			End Get
			Set(ByVal value As UAUADODB.Field)
				m_DataAlt_TUn = value
			End Set
		End Property
		Private m_DataAlt_TUn As UAUADODB.Field

	End Class

	''' <summary>
	''' Each column property creates its WhereParameter once through TearOff and caches it, so
	''' repeated access adds one condition. A TearOff property adds a new Equal condition to Query
	''' on every access. WhereClauseReset clears the cache and flushes Query's where parameters, so
	''' the next access registers fresh conditions.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause
	
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
			
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
	
			Public ReadOnly Property Cod_Tun() As WhereParameter
				Get
					' Equal is the starting operand. The returned parameter is already registered
					' under QuerySource by the time the caller sets its value.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Cod_Tun, Parameters.Cod_Tun, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_Tun() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_Tun, Parameters.Descricao_Tun, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_TUn() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_TUn, Parameters.UsrAlt_TUn, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_TUn() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_TUn, Parameters.DataAlt_TUn, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Private _clause As WhereClause
		End Class

		Public ReadOnly Property Cod_Tun() As WhereParameter
			Get
				If _Cod_Tun_W Is Nothing Then
					_Cod_Tun_W = TearOff.Cod_Tun
				End If
				Return _Cod_Tun_W
			End Get
		End Property

		Public ReadOnly Property Descricao_Tun() As WhereParameter
			Get
				If _Descricao_Tun_W Is Nothing Then
					_Descricao_Tun_W = TearOff.Descricao_Tun
				End If
				Return _Descricao_Tun_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_TUn() As WhereParameter
			Get
				If _UsrAlt_TUn_W Is Nothing Then
					_UsrAlt_TUn_W = TearOff.UsrAlt_TUn
				End If
				Return _UsrAlt_TUn_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_TUn() As WhereParameter
			Get
				If _DataAlt_TUn_W Is Nothing Then
					_DataAlt_TUn_W = TearOff.DataAlt_TUn
				End If
				Return _DataAlt_TUn_W
			End Get
		End Property
	
		Public Sub WhereClauseReset()

			_Cod_Tun_W = Nothing
			_Descricao_Tun_W = Nothing
			_UsrAlt_TUn_W = Nothing
			_DataAlt_TUn_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _Cod_Tun_W As WhereParameter = Nothing
		Private _Descricao_Tun_W As WhereParameter = Nothing
		Private _UsrAlt_TUn_W As WhereParameter = Nothing
		Private _DataAlt_TUn_W As WhereParameter = Nothing

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' Follows the same caching pattern as WhereClause. Parameters are registered through
	''' AddAggregateParameter without a table name, and AggregateClauseReset flushes them.
	''' </summary>
	<ComVisible(False)> _
	Public Class AggregateClause
	
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
			
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
	
			Public ReadOnly Property Cod_Tun() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cod_Tun, Parameters.Cod_Tun)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_Tun() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_Tun, Parameters.Descricao_Tun)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_TUn() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_TUn, Parameters.UsrAlt_TUn)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_TUn() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_TUn, Parameters.DataAlt_TUn)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Private _clause As AggregateClause
		End Class

		Public ReadOnly Property Cod_Tun() As AggregateParameter
			Get
				If _Cod_Tun_W Is Nothing Then
					_Cod_Tun_W = TearOff.Cod_Tun
				End If
				Return _Cod_Tun_W
			End Get
		End Property

		Public ReadOnly Property Descricao_Tun() As AggregateParameter
			Get
				If _Descricao_Tun_W Is Nothing Then
					_Descricao_Tun_W = TearOff.Descricao_Tun
				End If
				Return _Descricao_Tun_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_TUn() As AggregateParameter
			Get
				If _UsrAlt_TUn_W Is Nothing Then
					_UsrAlt_TUn_W = TearOff.UsrAlt_TUn
				End If
				Return _UsrAlt_TUn_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_TUn() As AggregateParameter
			Get
				If _DataAlt_TUn_W Is Nothing Then
					_DataAlt_TUn_W = TearOff.DataAlt_TUn
				End If
				Return _DataAlt_TUn_W
			End Get
		End Property
	
		Public Sub AggregateClauseReset()

			_Cod_Tun_W = Nothing
			_Descricao_Tun_W = Nothing
			_UsrAlt_TUn_W = Nothing
			_DataAlt_TUn_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _Cod_Tun_W As AggregateParameter = Nothing
		Private _Descricao_Tun_W As AggregateParameter = Nothing
		Private _UsrAlt_TUn_W As AggregateParameter = Nothing
		Private _DataAlt_TUn_W As AggregateParameter = Nothing

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' Wraps one JoinParameter. Unlike the where tear-off, the join tear-off first looks up an
	''' existing condition by column name in JoinConditions and creates one only when none is found,
	''' so repeated access does not add duplicates.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			_joinparameter = JParameter
		End Sub
		
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
	
			Public ReadOnly Property Cod_Tun As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Cod_Tun)) Then
						where = Me._clause.JoinConditions(ColumnNames.Cod_Tun)
					Else
						' A new condition uses operand Equal and the literal table name
						' TipoUnidade, not QuerySource.
						where = New JoinCondition(ColumnNames.Cod_Tun, Parameters.Cod_Tun, "", WhereParameter.Operand.Equal, False, Nothing, "TipoUnidade")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_Tun As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Descricao_Tun)) Then
						where = Me._clause.JoinConditions(ColumnNames.Descricao_Tun)
					Else
						where = New JoinCondition(ColumnNames.Descricao_Tun, Parameters.Descricao_Tun, "", WhereParameter.Operand.Equal, False, Nothing, "TipoUnidade")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_TUn As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_TUn)) Then
						where = Me._clause.JoinConditions(ColumnNames.UsrAlt_TUn)
					Else
						where = New JoinCondition(ColumnNames.UsrAlt_TUn, Parameters.UsrAlt_TUn, "", WhereParameter.Operand.Equal, False, Nothing, "TipoUnidade")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_TUn As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_TUn)) Then
						where = Me._clause.JoinConditions(ColumnNames.DataAlt_TUn)
					Else
						where = New JoinCondition(ColumnNames.DataAlt_TUn, Parameters.DataAlt_TUn, "", WhereParameter.Operand.Equal, False, Nothing, "TipoUnidade")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Private _clause As JoinParameter
		End Class
		
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
		''' <summary>
		''' Clears both the JoinParameter's conditions and the cached properties. Clearing only the
		''' collection would leave the properties returning conditions that are no longer in it.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Cod_Tun_J = Nothing
			_Descricao_Tun_J = Nothing
			_UsrAlt_TUn_J = Nothing
			_DataAlt_TUn_J = Nothing
		End Sub
		
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim col As String
			If (FromJoinClause Is Nothing) Then
				col = ColumnParameter.Name.Replace("@", "")
			Else
				col = "[" & FromJoinClause._joinparameter.JoinedAlias & "]." & "[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If
			
			Dim condition As JoinCondition
			
			If (_joinparameter.JoinConditions.ContainsKey(col)) Then
				condition = _joinparameter.JoinConditions(col)
			Else
				condition = New JoinCondition(col, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(condition)
			End If
			
			Return condition
		End Function

		Public ReadOnly Property Cod_Tun As JoinCondition
			Get
				If _Cod_Tun_J Is Nothing Then
					_Cod_Tun_J = TearOff.Cod_Tun
				End If
				Return _Cod_Tun_J
			End Get
		End Property

		Public ReadOnly Property Descricao_Tun As JoinCondition
			Get
				If _Descricao_Tun_J Is Nothing Then
					_Descricao_Tun_J = TearOff.Descricao_Tun
				End If
				Return _Descricao_Tun_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_TUn As JoinCondition
			Get
				If _UsrAlt_TUn_J Is Nothing Then
					_UsrAlt_TUn_J = TearOff.UsrAlt_TUn
				End If
				Return _UsrAlt_TUn_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_TUn As JoinCondition
			Get
				If _DataAlt_TUn_J Is Nothing Then
					_DataAlt_TUn_J = TearOff.DataAlt_TUn
				End If
				Return _DataAlt_TUn_J
			End Get
		End Property
		
		Private _Cod_Tun_J As JoinCondition = Nothing
		Private _Descricao_Tun_J As JoinCondition = Nothing
		Private _UsrAlt_TUn_J As JoinCondition = Nothing
		Private _DataAlt_TUn_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class

	''' <summary>
	''' Shadows the base indexer so that a lookup by alias returns a typed JoinClause.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Returns a new JoinClause on every lookup, and Nothing for an unknown alias. Its cached
		''' properties start empty, but the TearOff lookup still finds conditions already added to
		''' the shared JoinParameter.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If Me.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If
				Return Nothing
			End Get
		End Property
	
	End Class

End Class
