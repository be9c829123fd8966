' Maps the LayoutTelaDesktop table onto the SqlClientEntity row-set base class. The table's key is
' the four text columns Usuario_ltd, FormularioPai_ltd, Formulario_ltd and Controle_ltd, and it
' also has the integer columns Altura_ltd and Largura_ltd. Typed and string properties read and
' write the current row through the base GetField accessors. Nested clause classes register where,
' aggregate and join parameters on the entity's shared Query object, and each caches what it
' registered so a repeated read adds nothing. AddNew, Insert and Alter check the key fields before
' passing a LayoutTelaDesktopInfo to the base class, and Delete also removes the matching loaded
' row.
#Region "Includes"
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Collections.Specialized
Imports System.Text
Imports UAUADODB
#End Region

''' <summary>
''' Every SQL statement built here uses QuerySource as the table name. Subclasses inherit the whole
''' column mapping and can override the typed properties and LoadByPrimaryKey.
''' </summary>
Public MustInherit Class _LayoutTelaDesktop
	Inherits SqlClientEntity

	Public Sub New()
		' This value names the table in every SELECT, INSERT and DELETE text. It is also the key
		' under which where parameters are added to Query, so changing it moves all of them
		' together.
		Me.QuerySource = "LayoutTelaDesktop"
	End Sub

	#Region "Where Clause"

	''' <summary>
	''' Caches one WhereParameter per column so that reading Where.Usuario_ltd twice registers a
	''' single condition on the entity's Query instead of two.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created on first use and kept for the life of this clause. Its getters register a new
		''' condition on every call, and only the cached properties below avoid duplicates.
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
		''' Each getter builds an Equal WhereParameter from the column name and its ADODB parameter,
		''' adds it to the owning entity's Query under QuerySource, and returns it. Nothing is
		''' cached here, so reading a property twice adds two conditions.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)> Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub


			Public ReadOnly Property Usuario_ltd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Usuario_ltd, Parameters.Usuario_ltd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FormularioPai_ltd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.FormularioPai_ltd, Parameters.FormularioPai_ltd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Formulario_ltd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Formulario_ltd, Parameters.Formulario_ltd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Controle_ltd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Controle_ltd, Parameters.Controle_ltd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Altura_ltd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Altura_ltd, Parameters.Altura_ltd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Largura_ltd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Largura_ltd, Parameters.Largura_ltd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' The clause gives access to the owning entity, whose Query receives every parameter
			''' built here.
			''' </summary>
			Private _clause as WhereClause
		End Class
		#End Region

		''' <summary>
		''' The first read registers the condition through TearOff, and later reads return the same
		''' object until WhereClauseReset clears the cache.
		''' </summary>
		Public ReadOnly Property Usuario_ltd() As WhereParameter
			Get
				If _Usuario_ltd_W Is Nothing Then
					_Usuario_ltd_W = TearOff.Usuario_ltd
				End If
				Return _Usuario_ltd_W
			End Get
		End Property

		Public ReadOnly Property FormularioPai_ltd() As WhereParameter
			Get
				If _FormularioPai_ltd_W Is Nothing Then
					_FormularioPai_ltd_W = TearOff.FormularioPai_ltd
				End If
				Return _FormularioPai_ltd_W
			End Get
		End Property

		Public ReadOnly Property Formulario_ltd() As WhereParameter
			Get
				If _Formulario_ltd_W Is Nothing Then
					_Formulario_ltd_W = TearOff.Formulario_ltd
				End If
				Return _Formulario_ltd_W
			End Get
		End Property

		Public ReadOnly Property Controle_ltd() As WhereParameter
			Get
				If _Controle_ltd_W Is Nothing Then
					_Controle_ltd_W = TearOff.Controle_ltd
				End If
				Return _Controle_ltd_W
			End Get
		End Property

		Public ReadOnly Property Altura_ltd() As WhereParameter
			Get
				If _Altura_ltd_W Is Nothing Then
					_Altura_ltd_W = TearOff.Altura_ltd
				End If
				Return _Altura_ltd_W
			End Get
		End Property

		Public ReadOnly Property Largura_ltd() As WhereParameter
			Get
				If _Largura_ltd_W Is Nothing Then
					_Largura_ltd_W = TearOff.Largura_ltd
				End If
				Return _Largura_ltd_W
			End Get
		End Property

		''' <summary>
		''' A non-Nothing field means that column's condition is already registered on Query.
		''' WhereClauseReset must clear these fields together with the Query list.
		''' </summary>
		Private _Usuario_ltd_W As WhereParameter = Nothing
		Private _FormularioPai_ltd_W As WhereParameter = Nothing
		Private _Formulario_ltd_W As WhereParameter = Nothing
		Private _Controle_ltd_W As WhereParameter = Nothing
		Private _Altura_ltd_W As WhereParameter = Nothing
		Private _Largura_ltd_W As WhereParameter = Nothing

		Public Sub WhereClauseReset()

			_Usuario_ltd_W = Nothing
			_FormularioPai_ltd_W = Nothing
			_Formulario_ltd_W = Nothing
			_Controle_ltd_W = Nothing
			_Altura_ltd_W = Nothing
			_Largura_ltd_W = Nothing
				' The flush runs after the caches are cleared. Afterwards the next property read
				' registers a fresh condition instead of handing back an object the Query no
				' longer holds.
				Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' Built once per entity and passed Me, so every condition lands on this entity's Query.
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
	''' Same caching scheme as WhereClause, but for aggregate parameters. These are added to Query
	''' with AddAggregateParameter and carry no operand or QuerySource.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> Public class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created on first use. Its getters add a new aggregate on each call, so repeated reads
		''' should go through the cached properties of the clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Each getter pairs a column name with its ADODB parameter, appends the result to the
		''' entity's Query aggregates, and returns it without caching.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)> Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub


			Public ReadOnly Property Usuario_ltd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Usuario_ltd, Parameters.Usuario_ltd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FormularioPai_ltd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.FormularioPai_ltd, Parameters.FormularioPai_ltd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Formulario_ltd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Formulario_ltd, Parameters.Formulario_ltd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Controle_ltd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Controle_ltd, Parameters.Controle_ltd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Altura_ltd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Altura_ltd, Parameters.Altura_ltd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Largura_ltd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Largura_ltd, Parameters.Largura_ltd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region

		''' <summary>
		''' The first read registers the aggregate and later reads reuse it. AggregateClauseReset is
		''' the only way to make a later read register again.
		''' </summary>
		Public ReadOnly Property Usuario_ltd() As AggregateParameter
			Get
				If _Usuario_ltd_W Is Nothing Then
					_Usuario_ltd_W = TearOff.Usuario_ltd
				End If
				Return _Usuario_ltd_W
			End Get
		End Property

		Public ReadOnly Property FormularioPai_ltd() As AggregateParameter
			Get
				If _FormularioPai_ltd_W Is Nothing Then
					_FormularioPai_ltd_W = TearOff.FormularioPai_ltd
				End If
				Return _FormularioPai_ltd_W
			End Get
		End Property

		Public ReadOnly Property Formulario_ltd() As AggregateParameter
			Get
				If _Formulario_ltd_W Is Nothing Then
					_Formulario_ltd_W = TearOff.Formulario_ltd
				End If
				Return _Formulario_ltd_W
			End Get
		End Property

		Public ReadOnly Property Controle_ltd() As AggregateParameter
			Get
				If _Controle_ltd_W Is Nothing Then
					_Controle_ltd_W = TearOff.Controle_ltd
				End If
				Return _Controle_ltd_W
			End Get
		End Property

		Public ReadOnly Property Altura_ltd() As AggregateParameter
			Get
				If _Altura_ltd_W Is Nothing Then
					_Altura_ltd_W = TearOff.Altura_ltd
				End If
				Return _Altura_ltd_W
			End Get
		End Property

		Public ReadOnly Property Largura_ltd() As AggregateParameter
			Get
				If _Largura_ltd_W Is Nothing Then
					_Largura_ltd_W = TearOff.Largura_ltd
				End If
				Return _Largura_ltd_W
			End Get
		End Property

		Private _Usuario_ltd_W As AggregateParameter = Nothing
		Private _FormularioPai_ltd_W As AggregateParameter = Nothing
		Private _Formulario_ltd_W As AggregateParameter = Nothing
		Private _Controle_ltd_W As AggregateParameter = Nothing
		Private _Altura_ltd_W As AggregateParameter = Nothing
		Private _Largura_ltd_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the six cached aggregates and then flushes the aggregate list on Query, so cache
		''' and Query stay consistent. Clearing only one side would either duplicate aggregates or
		''' return objects no longer in the query.
		''' </summary>
		Public Sub AggregateClauseReset()


			_Usuario_ltd_W = Nothing
			_FormularioPai_ltd_W = Nothing
			_Formulario_ltd_W = Nothing
			_Controle_ltd_W = Nothing
			_Altura_ltd_W = Nothing
			_Largura_ltd_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' Lazily created with Me as the entity, sharing the same Query that the Where clause uses.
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
	''' Kept as an override so the parameterless AddNew stays available next to the overload that
	''' takes a LayoutTelaDesktopInfo.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean

		Dim listaParametros As ListDictionary = Nothing


		' The SQL has no parameters and no WHERE, so every row of the table is loaded. The Boolean
		' returned is whatever LoadFromSql reports.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listaParametros, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' The key arrives as Controle, FormularioPai, Formulario, Usuario, which is the order of
	''' GetPrimaryKeyFields. The parameter list, however, is filled with Usuario first.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey( ByVal Controle_ltd As String, ByVal FormularioPai_ltd As String, ByVal Formulario_ltd As String, ByVal Usuario_ltd As String) As Boolean

		Dim listaParametros As ListDictionary = New ListDictionary()
		Dim _Descricao_W As String = ""
		' Entries are keyed by the parameter objects from Parameters, each paired with the value
		' to bind.
		listaParametros.Add(Parameters.Usuario_ltd, Usuario_ltd)

		listaParametros.Add(Parameters.FormularioPai_ltd, FormularioPai_ltd)

		listaParametros.Add(Parameters.Formulario_ltd, Formulario_ltd)

		listaParametros.Add(Parameters.Controle_ltd, Controle_ltd)

		' The text built from the four key parameters is placed before the SELECT, so the final
		' command is that text followed by the query.
		Dim strWhereParameters As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)

		strWhereParameters = strWhereParameters & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & _Descricao_W

		' The key condition comes from GetWherePrimaryKey and is appended only in the LoadFromSql
		' call below. The SELECT built above ends at WHERE until then.
		_Descricao_W = GetWherePrimaryKey()

		Return MyBase.LoadFromSql(strWhereParameters & _Descricao_W, listaParametros, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Built once and then reused. It exposes the same column names to COM callers, because
	''' ColumnNames is marked invisible to COM and holds only constants.
	''' </summary>
	Public Function ColumnNamesCOM() As LayoutTelaDesktopColumnNames
		If Me._columnNamesCOM Is Nothing Then
			Me._columnNamesCOM = New LayoutTelaDesktopColumnNames()
		End If

		Return Me._columnNamesCOM
	End Function

	#Region "Columns Struct"
	''' <summary>
	''' Column names as they appear in the table. The same strings are used as keys in join
	''' condition dictionaries and in SetColumnNull and IsColumnNull calls.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> Public Class ColumnNames
		Public Const Usuario_ltd As String = "Usuario_ltd"
		Public Const FormularioPai_ltd As String = "FormularioPai_ltd"
		Public Const Formulario_ltd As String = "Formulario_ltd"
		Public Const Controle_ltd As String = "Controle_ltd"
		Public Const Altura_ltd As String = "Altura_ltd"
		Public Const Largura_ltd As String = "Largura_ltd"

	End Class

	''' <summary>
	''' Every property read calls UAUADODBUtil.CriaADODBAParameter again with the name, SQL type and
	''' size. Commands that append several of them each get the result of a separate call.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> Public Class Parameters

		Public Shared ReadOnly Property Usuario_ltd As UAUADODB.Parameter
			Get
				' VarChar size 8 for Usuario_ltd. The form columns use 300 and Controle_ltd uses
				' 200, and a longer value would not fit these declared sizes.
				Return UAUADODBUtil.CriaADODBAParameter("@Usuario_ltd", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property FormularioPai_ltd As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@FormularioPai_ltd", System.Data.SqlDbType.VarChar, 300)
			End Get
		End Property

		Public Shared ReadOnly Property Formulario_ltd As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Formulario_ltd", System.Data.SqlDbType.VarChar, 300)
			End Get
		End Property

		Public Shared ReadOnly Property Controle_ltd As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Controle_ltd", System.Data.SqlDbType.VarChar, 200)
			End Get
		End Property

		Public Shared ReadOnly Property Altura_ltd As UAUADODB.Parameter
			Get
				' The Int parameters pass size 0, and the size argument is only meaningful for the
				' VarChar ones above.
				Return UAUADODBUtil.CriaADODBAParameter("@Altura_ltd", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Largura_ltd As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Largura_ltd", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

	End Class
	#End Region

	#Region "Properties"
		''' <summary>
		''' Reads and writes the column on the current row. The MyFields slot and the column name
		''' are both handed to the base GetField.
		''' </summary>
		Public Overridable Property Usuario_ltd As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Usuario_ltd, ColumnNames.Usuario_ltd))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(fields.Usuario_ltd, ColumnNames.Usuario_ltd), Value)
			End Set
		End Property

		Public Overridable Property FormularioPai_ltd As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.FormularioPai_ltd, ColumnNames.FormularioPai_ltd))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(fields.FormularioPai_ltd, ColumnNames.FormularioPai_ltd), Value)
			End Set
		End Property

		Public Overridable Property Formulario_ltd As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Formulario_ltd, ColumnNames.Formulario_ltd))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(fields.Formulario_ltd, ColumnNames.Formulario_ltd), Value)
			End Set
		End Property

		Public Overridable Property Controle_ltd As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Controle_ltd, ColumnNames.Controle_ltd))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(fields.Controle_ltd, ColumnNames.Controle_ltd), Value)
			End Set
		End Property

		Public Overridable Property Altura_ltd As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.Altura_ltd, ColumnNames.Altura_ltd))
			End Get
			Set
				MyBase.SetInteger(MyBase.GetField(fields.Altura_ltd, ColumnNames.Altura_ltd), Value)
			End Set
		End Property

		Public Overridable Property Largura_ltd As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.Largura_ltd, ColumnNames.Largura_ltd))
			End Get
			Set
				MyBase.SetInteger(MyBase.GetField(fields.Largura_ltd, ColumnNames.Largura_ltd), Value)
			End Set
		End Property


	#Region "String Properties"

		''' <summary>
		''' Text view of the column for callers that work in strings. A NULL column reads as
		''' String.Empty instead of going through GetStringAsString.
		''' </summary>
		Public Overridable Property s_Usuario_ltd As String
			Get
				If Me.IsColumnNull(ColumnNames.Usuario_ltd) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.Usuario_ltd, ColumnNames.Usuario_ltd))
			End If
			End Get
			Set
				' VB string equality treats Nothing as equal to String.Empty, so assigning either
				' one sets the column to NULL. Any other text goes through the typed property.
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Usuario_ltd)
				Else
					Me.Usuario_ltd = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_FormularioPai_ltd As String
			Get
				If Me.IsColumnNull(ColumnNames.FormularioPai_ltd) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.FormularioPai_ltd, ColumnNames.FormularioPai_ltd))
			End If
			End Get
			Set
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.FormularioPai_ltd)
				Else
					Me.FormularioPai_ltd = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_Formulario_ltd As String
			Get
				If Me.IsColumnNull(ColumnNames.Formulario_ltd) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.Formulario_ltd, ColumnNames.Formulario_ltd))
			End If
			End Get
			Set
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Formulario_ltd)
				Else
					Me.Formulario_ltd = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_Controle_ltd As String
			Get
				If Me.IsColumnNull(ColumnNames.Controle_ltd) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.Controle_ltd, ColumnNames.Controle_ltd))
			End If
			End Get
			Set
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Controle_ltd)
				Else
					Me.Controle_ltd = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' Integer column shown as text. For example, a NULL Altura_ltd reads as String.Empty, and
		''' a stored 120 reads as whatever GetIntegerAsString returns for 120.
		''' </summary>
		Public Overridable Property s_Altura_ltd As String
			Get
				If Me.IsColumnNull(ColumnNames.Altura_ltd) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Altura_ltd, ColumnNames.Altura_ltd))
			End If
			End Get
			Set
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Altura_ltd)
				Else
					' Assigning "120" stores the result of SetIntegerAsString("120") through
					' Altura_ltd, while assigning "" or Nothing takes the SetColumnNull branch
					' above instead.
					Me.Altura_ltd = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_Largura_ltd As String
			Get
				If Me.IsColumnNull(ColumnNames.Largura_ltd) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Largura_ltd, ColumnNames.Largura_ltd))
			End If
			End Get
			Set
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Largura_ltd)
				Else
					Me.Largura_ltd = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property


	#End Region

	#End Region

	#Region "Fill and CreateParameters (Insert & Update) "
	''' <summary>
	''' Column list and placeholders come from the same parameter collection, so the order in
	''' CreateParameters fixes both. ADO binds the "?" markers by position.
	''' </summary>
	Protected Overrides function GetInsertCommand() as UAUADODB.Command
		Dim cmd as UAUADODB.Command = new UAUADODB.CommandClass()
		Dim sbInsert as new StringBuilder
		Dim sbValues as new StringBuilder
		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		' The "@" is stripped to get the column name. For example, "@Usuario_ltd" becomes
		' "[Usuario_ltd]," and each parameter adds one "?,".
		For Each param as UAUADODB.Parameter in cmd.Parameters
			sbInsert.Append("[")
			sbInsert.Append(param.Name.Replace("@", ""))
			sbInsert.Append("],")

			sbValues.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma. With the six parameters this yields
		' six bracketed columns and "?,?,?,?,?,?". CreateParameters always appends at least one
		' parameter, so Length is never zero here.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbInsert.ToString(0, sbInsert.Length - 1), sbValues.ToString(0, sbValues.Length - 1))

		Return cmd
	End Function

	''' <summary>
	''' Uses the same six parameters as the insert, and the base GetSQLUpdate turns that collection
	''' into the UPDATE text.
	''' </summary>
	Protected Overrides function GetUpdateCommand() as UAUADODB.Command
		Dim cmd as UAUADODB.Command = new UAUADODB.CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		' The UPDATE text is derived from the parameters already appended, so CreateParameters
		' must run first.
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	''' <summary>
	''' Only the four key parameters are appended, in the same order as CreateParameters, since the
	''' delete needs no Altura_ltd or Largura_ltd values.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim sbDelete As New StringBuilder()

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText

		cmd.Parameters.Append(Parameters.Usuario_ltd)

		cmd.Parameters.Append(Parameters.FormularioPai_ltd)

		cmd.Parameters.Append(Parameters.Formulario_ltd)

		cmd.Parameters.Append(Parameters.Controle_ltd)
		' The parameter text comes first and the DELETE is appended to it, so the parameters must
		' be appended before this line.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText +=		"DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()

		Return cmd
	End Function
	''' <summary>
	''' This single list drives both the INSERT columns and the UPDATE text. Adding a column means
	''' adding it here, in ColumnNames and in Parameters.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(Parameters.Usuario_ltd)
		cmd.Parameters.Append(Parameters.FormularioPai_ltd)
		cmd.Parameters.Append(Parameters.Formulario_ltd)
		cmd.Parameters.Append(Parameters.Controle_ltd)
		cmd.Parameters.Append(Parameters.Altura_ltd)
		cmd.Parameters.Append(Parameters.Largura_ltd)
	End Sub
	#End Region

	''' <summary>
	''' The base class uses this list of key columns, and its order matches the argument order of
	''' LoadByPrimaryKey and Delete.
	''' </summary>
	Protected Overrides function GetPrimaryKeyFields() as String()
		Return new String() {ColumnNames.Controle_ltd, ColumnNames.FormularioPai_ltd, ColumnNames.Formulario_ltd, ColumnNames.Usuario_ltd}
	End function

	Public Sub Item( ByVal Index As Integer)

	   ' An Index at or past RowCount moves RowCount - 1 times from the start, which gives
	   ' the same position as Index = RowCount.
	   If Index >= Me.RowCount Then
			Me.Rewind()
			For cnt As Integer = 0 To Me.RowCount - 2 Step +1
				Me.MoveNext()
			Next

		ElseIf Index <= 0 Then
			Me.Rewind()
		Else
			Me.Rewind()
			' For 0 < Index < RowCount the cursor moves Index times from the first row. For
			' example, RowCount 5 and Index 2 leave it on the third row, while Index 0 or a
			' negative value stays on the first row.
			For cnt As Integer = 0 To Index - 1 Step +1
				Me.MoveNext()
			Next
		End If
	End Sub

	#Region "Joins"
	''' <summary>
	''' The proxy is created once and handed to Query.SetJoins at that moment, so later joins added
	''' to the proxy are the ones the query sees.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = new JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property
	''' <summary>
	''' Wraps one JoinParameter. The cached per-column conditions live in this wrapper, but the
	''' conditions themselves live in the JoinParameter's JoinConditions dictionary.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> Public Class JoinClause

		 Public Sub New(ByVal JParameter As JoinParameter)
			   Me._joinparameter = JParameter
		 End Sub

		''' <summary>
		''' Built on first use over the same JoinParameter. Its getters look up the dictionary
		''' first, so repeated use does not duplicate a condition.
		''' </summary>
		Public Overloads ReadOnly Property TearOff As TearOffJoinParameter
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
		''' The dictionary and the six cached fields are cleared together. Otherwise a cached
		''' property would keep returning a condition that has been removed from the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Usuario_ltd_J = Nothing
			_FormularioPai_ltd_J = Nothing
			_Formulario_ltd_J = Nothing
			_Controle_ltd_J = Nothing
			_Altura_ltd_J = Nothing
			_Largura_ltd_J = Nothing

		End Sub

		''' <summary>
		''' Returns the existing condition when the key is already present. In that case the Operand
		''' argument is ignored and the earlier operand stays.
		''' </summary>
		Public Overloads Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim keyParam As String
			Dim result As JoinCondition

              ' Without a source clause the key is the bare column name, such as "Controle_ltd".
              ' With a source clause whose alias is A, it becomes "[A].[Controle_ltd]".
              If FromJoinClause Is Nothing Then
					keyParam = ColumnParameter.Name.Replace("@", "")
              Else
					keyParam = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			' The lookup uses the same key that a new condition is stored under, which keeps one
			' condition per key.
			If _joinparameter.JoinConditions.ContainsKey(keyParam) Then
					result = _joinparameter.JoinConditions.Item(keyParam)
			Else
					result = New JoinCondition(keyParam, ColumnParameter, "", Operand, False, Nothing, Nothing)
					_joinparameter.AddJoinCondition(result)
			End If

			Return result
		End Function

		''' <summary>
		''' Cached on the first read. JoinsProxy.Item builds a new JoinClause on every call, so this
		''' cache lasts only as long as that wrapper, while the dictionary lookup in TearOff still
		''' prevents duplicates.
		''' </summary>
		Public ReadOnly Property Usuario_ltd() As JoinCondition
			Get
				If _Usuario_ltd_J Is Nothing Then
					_Usuario_ltd_J = TearOff.Usuario_ltd
				End If
				Return _Usuario_ltd_J
			End Get
		End Property

		Public ReadOnly Property FormularioPai_ltd() As JoinCondition
			Get
				If _FormularioPai_ltd_J Is Nothing Then
					_FormularioPai_ltd_J = TearOff.FormularioPai_ltd
				End If
				Return _FormularioPai_ltd_J
			End Get
		End Property

		Public ReadOnly Property Formulario_ltd() As JoinCondition
			Get
				If _Formulario_ltd_J Is Nothing Then
					_Formulario_ltd_J = TearOff.Formulario_ltd
				End If
				Return _Formulario_ltd_J
			End Get
		End Property

		Public ReadOnly Property Controle_ltd() As JoinCondition
			Get
				If _Controle_ltd_J Is Nothing Then
					_Controle_ltd_J = TearOff.Controle_ltd
				End If
				Return _Controle_ltd_J
			End Get
		End Property

		Public ReadOnly Property Altura_ltd() As JoinCondition
			Get
				If _Altura_ltd_J Is Nothing Then
					_Altura_ltd_J = TearOff.Altura_ltd
				End If
				Return _Altura_ltd_J
			End Get
		End Property

		Public ReadOnly Property Largura_ltd() As JoinCondition
			Get
				If _Largura_ltd_J Is Nothing Then
					_Largura_ltd_J = TearOff.Largura_ltd
				End If
				Return _Largura_ltd_J
			End Get
		End Property

		Private _Usuario_ltd_J As JoinCondition = Nothing
		Private _FormularioPai_ltd_J As JoinCondition = Nothing
		Private _Formulario_ltd_J As JoinCondition = Nothing
		Private _Controle_ltd_J As JoinCondition = Nothing
		Private _Altura_ltd_J As JoinCondition = Nothing
		Private _Largura_ltd_J As JoinCondition = Nothing
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' Unlike AddJoinCondition, these getters key by the bare column name and pass
		''' "LayoutTelaDesktop" as the last JoinCondition argument instead of Nothing.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)> Public Class TearOffJoinParameter

			Public Sub New (ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub


			Public ReadOnly Property Usuario_ltd() As JoinCondition
				Get
					Dim where As JoinCondition
					' Reuses an existing condition under the bare column name. A condition added
					' through AddJoinCondition with a source alias uses a bracketed key and is not
					' found here.
					If _clause.JoinConditions.ContainsKey(ColumnNames.Usuario_ltd) Then
						where = _clause.JoinConditions.Item(ColumnNames.Usuario_ltd)
					Else
						' New conditions use the Equal operand. Callers that need another operand
						' must go through AddJoinCondition.
						where = New JoinCondition(ColumnNames.Usuario_ltd, Parameters.Usuario_ltd, "", WhereParameter.Operand.Equal, False, Nothing, "LayoutTelaDesktop")
						_clause.AddJoinCondition(where)
					End If

          				Return where
				End Get
			End Property

			Public ReadOnly Property FormularioPai_ltd() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.FormularioPai_ltd) Then
						where = _clause.JoinConditions.Item(ColumnNames.FormularioPai_ltd)
					Else
						where = New JoinCondition(ColumnNames.FormularioPai_ltd, Parameters.FormularioPai_ltd, "", WhereParameter.Operand.Equal, False, Nothing, "LayoutTelaDesktop")
						_clause.AddJoinCondition(where)
					End If

          				Return where
				End Get
			End Property

			Public ReadOnly Property Formulario_ltd() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Formulario_ltd) Then
						where = _clause.JoinConditions.Item(ColumnNames.Formulario_ltd)
					Else
						where = New JoinCondition(ColumnNames.Formulario_ltd, Parameters.Formulario_ltd, "", WhereParameter.Operand.Equal, False, Nothing, "LayoutTelaDesktop")
						_clause.AddJoinCondition(where)
					End If

          				Return where
				End Get
			End Property

			Public ReadOnly Property Controle_ltd() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Controle_ltd) Then
						where = _clause.JoinConditions.Item(ColumnNames.Controle_ltd)
					Else
						where = New JoinCondition(ColumnNames.Controle_ltd, Parameters.Controle_ltd, "", WhereParameter.Operand.Equal, False, Nothing, "LayoutTelaDesktop")
						_clause.AddJoinCondition(where)
					End If

          				Return where
				End Get
			End Property

			Public ReadOnly Property Altura_ltd() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Altura_ltd) Then
						where = _clause.JoinConditions.Item(ColumnNames.Altura_ltd)
					Else
						where = New JoinCondition(ColumnNames.Altura_ltd, Parameters.Altura_ltd, "", WhereParameter.Operand.Equal, False, Nothing, "LayoutTelaDesktop")
						_clause.AddJoinCondition(where)
					End If

          				Return where
				End Get
			End Property

			Public ReadOnly Property Largura_ltd() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Largura_ltd) Then
						where = _clause.JoinConditions.Item(ColumnNames.Largura_ltd)
					Else
						where = New JoinCondition(ColumnNames.Largura_ltd, Parameters.Largura_ltd, "", WhereParameter.Operand.Equal, False, Nothing, "LayoutTelaDesktop")
						_clause.AddJoinCondition(where)
					End If

          				Return where
				End Get
			End Property


			Private _clause as JoinParameter
		End Class
	End Class

	''' <summary>
	''' Adds an indexer by alias that wraps the stored JoinParameter in a JoinClause.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> Public Class JoinsProxy
		Inherits ListJoinsParameter
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If Me.Contains(JoinedAlias) Then
					' Each call returns a new wrapper over the same JoinParameter. An alias not in
					' the list yields Nothing, so callers must check before using the result.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class

	Private _joins as JoinsProxy = Nothing
			#End Region

		''' <summary>
		''' Rethrows with Throw, which keeps the original stack trace, so exceptions from
		''' ValidaDadosNotNull reach the caller unchanged.
		''' </summary>
		Private sub ValidaDados(objLayoutTelaDesktopInfo As LayoutTelaDesktopInfo )
		Try
			ValidaDadosNotNull(objLayoutTelaDesktopInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private sub ValidaDELETE( Controle_ltd as String ,  FormularioPai_ltd as String ,  Formulario_ltd as String ,  Usuario_ltd as String )
	End Sub
	''' <summary>
	''' Only the four key columns are checked. Altura_ltd and Largura_ltd may be left unset.
	''' </summary>
	Private sub ValidaDadosNotNull(objLayoutTelaDesktopInfo As LayoutTelaDesktopInfo )
		Dim strComEmOperador As String = ""
		Try
   				If objLayoutTelaDesktopInfo.Usuario_ltd is nothing then
					strComEmOperador += "Usuario_ltd,"
				End If

   				If objLayoutTelaDesktopInfo.FormularioPai_ltd is nothing then
					strComEmOperador += "FormularioPai_ltd,"
				End If

   				If objLayoutTelaDesktopInfo.Formulario_ltd is nothing then
					strComEmOperador += "Formulario_ltd,"
				End If

   				If objLayoutTelaDesktopInfo.Controle_ltd is nothing then
					strComEmOperador += "Controle_ltd,"
				End If

			' All missing names are reported in one exception. For example, with Usuario_ltd and
			' Controle_ltd both Nothing, the list is "Usuario_ltd,Controle_ltd,".
			If not strComEmOperador = "" Then
				Throw New ExceptionValoresInvalidos("", strComEmOperador)
			End If
		Catch ex As Exception
			Throw
		End Try
	End sub

	''' <summary>
	''' Works as add-or-overwrite on the loaded rows. If a row with the same key is already loaded,
	''' its six columns are overwritten instead of a second row being added.
	''' </summary>
	Public Overloads Sub AddNew(objLayoutTelaDesktopInfo As LayoutTelaDesktopInfo)

		Try
			ValidaDados(objLayoutTelaDesktopInfo)
			Dim count As Int32 = me.RowCount
			' With no rows loaded there is nothing to search, so a new row is added directly.
			If count <> 0 Then
				Me.FindByPrimaryKey(objLayoutTelaDesktopInfo)
				 ' FindByPrimaryKey moves the current position. EOF means no loaded row has this
				 ' key, and otherwise the found row stays current and gets overwritten below.
				 if me.DefaultView.EOF then
	      			MyBase.AddNew()
	         	 End If
			Else
				MyBase.AddNew()
			End If

			' All six columns are written to whichever row is now current, either the new one or
			' the one found above.
			Me.Usuario_ltd = objLayoutTelaDesktopInfo.Usuario_ltd
			Me.FormularioPai_ltd = objLayoutTelaDesktopInfo.FormularioPai_ltd
			Me.Formulario_ltd = objLayoutTelaDesktopInfo.Formulario_ltd
			Me.Controle_ltd = objLayoutTelaDesktopInfo.Controle_ltd
			Me.Altura_ltd = objLayoutTelaDesktopInfo.Altura_ltd
			Me.Largura_ltd = objLayoutTelaDesktopInfo.Largura_ltd


		Catch ex As Exception
      		Throw
		End Try

	End Sub

	''' <summary>
	''' The key fields are checked before the base insert, so a missing key raises
	''' ExceptionValoresInvalidos and nothing reaches the base class.
	''' </summary>
	Public Sub Insert(objLayoutTelaDesktopInfo As LayoutTelaDesktopInfo)

		Try
			ValidaDados(objLayoutTelaDesktopInfo)

			MyBase.Insert(objLayoutTelaDesktopInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub
	''' <summary>
	''' Same check as Insert, then the base Alter receives the whole object.
	''' </summary>
	Public Sub Alter(objLayoutTelaDesktopInfo As LayoutTelaDesktopInfo)

		Try
			ValidaDados(objLayoutTelaDesktopInfo)


			MyBase.Alter(objLayoutTelaDesktopInfo)

		Catch ex As Exception
     		Throw
		End Try

	End Sub

	''' <summary>
	''' Builds an object holding only the four key values and delegates to the object overload, so
	''' both paths remove the row the same way.
	''' </summary>
	Public Sub Delete( Controle_ltd as String ,  FormularioPai_ltd as String ,  Formulario_ltd as String ,  Usuario_ltd as String )

		Try
			ValidaDELETE(Controle_ltd,FormularioPai_ltd,Formulario_ltd,Usuario_ltd)

			Dim objLayoutTelaDesktopInfo As New LayoutTelaDesktopInfo

			objLayoutTelaDesktopInfo.Usuario_ltd = Usuario_ltd
			objLayoutTelaDesktopInfo.FormularioPai_ltd = FormularioPai_ltd
			objLayoutTelaDesktopInfo.Formulario_ltd = Formulario_ltd
			objLayoutTelaDesktopInfo.Controle_ltd = Controle_ltd

		Delete(objLayoutTelaDesktopInfo)

		Catch ex As Exception
            Throw
		End Try

	End Sub

	Public Sub Delete(objLayoutTelaDesktopInfo As LayoutTelaDesktopInfo)
		Dim LayoutTelaDesktop As New LayoutTelaDesktop()
		Try
			ValidaDELETE(objLayoutTelaDesktopInfo.Controle_ltd,
						objLayoutTelaDesktopInfo.FormularioPai_ltd,
						objLayoutTelaDesktopInfo.Formulario_ltd,
						objLayoutTelaDesktopInfo.Usuario_ltd)

			' The database delete runs first. The code below keeps the loaded rows consistent with
			' it only when rows are loaded.
			MyBase.Delete(objLayoutTelaDesktopInfo)

			Dim count As Int32 = me.RowCount

			If count <> 0 Then
				'Como o delete do nosso framework não altera o filtro do dataset.
				Me.ArmazenarPosicaoEFiltro()
				' A fresh object carrying only the key is passed to FindByPrimaryKey, which then
				' moves the current position to the matching loaded row if there is one.
				Dim _LayoutTelaDesktopInfo As New LayoutTelaDesktopInfo()
	            _LayoutTelaDesktopInfo.Usuario_ltd = objLayoutTelaDesktopInfo.Usuario_ltd
	            _LayoutTelaDesktopInfo.FormularioPai_ltd = objLayoutTelaDesktopInfo.FormularioPai_ltd
	            _LayoutTelaDesktopInfo.Formulario_ltd = objLayoutTelaDesktopInfo.Formulario_ltd
	            _LayoutTelaDesktopInfo.Controle_ltd = objLayoutTelaDesktopInfo.Controle_ltd
				FindByPrimaryKey(_LayoutTelaDesktopInfo)

					' EOF means the row is not among the loaded rows and only the database delete
					' happened. Otherwise the current row is removed and the removal accepted in
					' place.
					If not Me.DefaultView.EOF Then
						Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
						'Delete não esta sendo chamado por tras
						Me.AcceptChanges(AffectEnum.adAffectCurrent)
					End If
				'Como o Delete do nosso Framework não altera o filtro do dataset.
				Me.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
            Throw
		End Try

	End Sub

       ''' <summary>
       ''' When there is no current row (EOF or BOF true), the returned object keeps its default
       ''' values. Otherwise it is a copy of the current row.
       ''' </summary>
       Public Function GetInfoData() As LayoutTelaDesktopInfo
           Dim objLayoutTelaDesktopInfo As New LayoutTelaDesktopInfo
		' A copy is made only when the view is on a row. Both EOF and BOF mean there is no current
		' row.
		If Not (Me.DefaultView.EOF or Me.DefaultView.BOF) Then
			objLayoutTelaDesktopInfo.Usuario_ltd = Usuario_ltd
			objLayoutTelaDesktopInfo.FormularioPai_ltd = FormularioPai_ltd
			objLayoutTelaDesktopInfo.Formulario_ltd = Formulario_ltd
			objLayoutTelaDesktopInfo.Controle_ltd = Controle_ltd
			objLayoutTelaDesktopInfo.Altura_ltd = Altura_ltd
			objLayoutTelaDesktopInfo.Largura_ltd = Largura_ltd
		End If

		Return objLayoutTelaDesktopInfo
       End Function

	''' <summary>
	''' Mirrors each constant in ColumnNames as an instance property. The strings here must stay
	''' equal to those constants.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _
	Public Class LayoutTelaDesktopColumnNames
		Public ReadOnly Property Usuario_ltd As String
			Get
				Return "Usuario_ltd"
			End Get
		End Property

		Public ReadOnly Property FormularioPai_ltd As String
			Get
				Return "FormularioPai_ltd"
			End Get
		End Property

		Public ReadOnly Property Formulario_ltd As String
			Get
				Return "Formulario_ltd"
			End Get
		End Property

		Public ReadOnly Property Controle_ltd As String
			Get
				Return "Controle_ltd"
			End Get
		End Property

		Public ReadOnly Property Altura_ltd As String
			Get
				Return "Altura_ltd"
			End Get
		End Property

		Public ReadOnly Property Largura_ltd As String
			Get
				Return "Largura_ltd"
			End Get
		End Property
	End Class

	''' <summary>
	''' Holds one Field slot per column. Each slot is passed to the base GetField together with the
	''' column name.
	''' </summary>
	Private Class MyFields
		Public Property Usuario_ltd As UAUADODB.Field
		Public Property FormularioPai_ltd As UAUADODB.Field
		Public Property Formulario_ltd As UAUADODB.Field
		Public Property Controle_ltd As UAUADODB.Field
		Public Property Altura_ltd As UAUADODB.Field
		Public Property Largura_ltd As UAUADODB.Field
	End Class

	Private _columnNamesCOM As LayoutTelaDesktopColumnNames
	''' <summary>
	''' One instance per entity, shared by all the typed and string properties above.
	''' </summary>
	Private fields As New MyFields()
End Class
