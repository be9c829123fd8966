' Maps the ConfigAvaliacaoAtendimento table onto the recordset held by the SqlClientEntity base.
' The typed and s_ properties read and write the current row. LoadAll and LoadByPrimaryKey fill
' that recordset, and the overridden Get*Command functions supply the INSERT, UPDATE and DELETE
' commands. Where, Aggregate and Joins each lazily build one helper per entity that adds
' conditions to the shared MyBase.Query, caching the first condition per column so repeated reads
' do not add duplicates. AddNew, Insert and Alter run ValidaDados on a
' ConfigAvaliacaoAtendimentoInfo before using it, GetInfoData copies the current row back out, and
' Num_caa is the single key column throughout.
#Region "Usings"
Imports System
Imports System.Data
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Attributes
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
#End Region

''' <summary>
''' BaseRepository:
''' 		Tabela: [ConfigAvaliacaoAtendimento]
''' </summary>
Public MustInherit Class _ConfigAvaliacaoAtendimento
	Inherits SqlClientEntity
	#Region "Where Clause"
	''' <summary>
	''' Builds equality filters on this table's columns and registers each one in the owning
	''' entity's Query under QuerySource. The named properties hand out one cached WhereParameter
	''' per column, while TearOff creates a fresh one on every read.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause

		''' <summary>
		''' The entity supplies both the Query that collects the conditions and the QuerySource
		''' table name they are filed under.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created once per WhereClause on first read. Its properties are not cached, so reading
		''' TearOff.Num_caa twice registers two separate Num_caa conditions; that is the way to add
		''' a second filter on the same column.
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
	

			Public ReadOnly Property Num_caa() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_caa, Parameters.Num_caa, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_caa() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_caa, Parameters.UsrAlt_caa, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Mensagem_caa() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Mensagem_caa, Parameters.Mensagem_caa, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_caa() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_caa, Parameters.AtInat_caa, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_caa() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_caa, Parameters.DataAlt_caa, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Private _clause as WhereClause
		End Class

		''' <summary>
		''' Reads TearOff only the first time and returns that same parameter afterwards, so
		''' Where.Num_caa can be read repeatedly while adding just one condition to the query.
		''' </summary>
		Public ReadOnly Property Num_caa() As WhereParameter 
			Get
				If _Num_caa_W Is Nothing Then
					_Num_caa_W = TearOff.Num_caa
				End If
				Return _Num_caa_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_caa() As WhereParameter 
			Get
				If _UsrAlt_caa_W Is Nothing Then
					_UsrAlt_caa_W = TearOff.UsrAlt_caa
				End If
				Return _UsrAlt_caa_W
			End Get
		End Property

		Public ReadOnly Property Mensagem_caa() As WhereParameter 
			Get
				If _Mensagem_caa_W Is Nothing Then
					_Mensagem_caa_W = TearOff.Mensagem_caa
				End If
				Return _Mensagem_caa_W
			End Get
		End Property

		Public ReadOnly Property AtInat_caa() As WhereParameter 
			Get
				If _AtInat_caa_W Is Nothing Then
					_AtInat_caa_W = TearOff.AtInat_caa
				End If
				Return _AtInat_caa_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_caa() As WhereParameter 
			Get
				If _DataAlt_caa_W Is Nothing Then
					_DataAlt_caa_W = TearOff.DataAlt_caa
				End If
				Return _DataAlt_caa_W
			End Get
		End Property

		''' <summary>
		''' Per-column caches for the properties above. Nothing means this clause has not yet added
		''' a condition for that column.
		''' </summary>
		Private _Num_caa_W As WhereParameter = Nothing
		Private _UsrAlt_caa_W As WhereParameter = Nothing
		Private _Mensagem_caa_W As WhereParameter = Nothing
		Private _AtInat_caa_W As WhereParameter = Nothing
		Private _DataAlt_caa_W As WhereParameter = Nothing

		''' <summary>
		''' Both halves are needed. Clearing only the caches would leave the old conditions in the
		''' query, and flushing only the query would let the cached properties return parameters
		''' that are no longer part of it.
		''' </summary>
		Public Sub WhereClauseReset()

		_Num_caa_W = Nothing
		_UsrAlt_caa_W = Nothing
		_Mensagem_caa_W = Nothing
		_AtInat_caa_W = Nothing
		_DataAlt_caa_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' One WhereClause per entity, so its per-column caches persist across calls until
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
	''' Mirrors WhereClause for aggregate columns. Parameters are added with AddAggregateParameter,
	''' which takes no table name, and the named properties cache the first one per column.
	''' </summary>
	<ComVisible(False)> _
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

		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
	

		''' <summary>
		''' Each read adds a new aggregate parameter for the column; read the cached AggregateClause
		''' property instead to avoid adding the same column twice.
		''' </summary>
		Public ReadOnly Property Num_caa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_caa, Parameters.Num_caa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAlt_caa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_caa, Parameters.UsrAlt_caa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Mensagem_caa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Mensagem_caa, Parameters.Mensagem_caa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AtInat_caa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_caa, Parameters.AtInat_caa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAlt_caa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_caa, Parameters.DataAlt_caa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class

		Public ReadOnly Property Num_caa() As AggregateParameter 
			Get
				If _Num_caa_W Is Nothing Then
					_Num_caa_W = TearOff.Num_caa
				End If
				Return _Num_caa_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_caa() As AggregateParameter 
			Get
				If _UsrAlt_caa_W Is Nothing Then
					_UsrAlt_caa_W = TearOff.UsrAlt_caa
				End If
				Return _UsrAlt_caa_W
			End Get
		End Property

		Public ReadOnly Property Mensagem_caa() As AggregateParameter 
			Get
				If _Mensagem_caa_W Is Nothing Then
					_Mensagem_caa_W = TearOff.Mensagem_caa
				End If
				Return _Mensagem_caa_W
			End Get
		End Property

		Public ReadOnly Property AtInat_caa() As AggregateParameter 
			Get
				If _AtInat_caa_W Is Nothing Then
					_AtInat_caa_W = TearOff.AtInat_caa
				End If
				Return _AtInat_caa_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_caa() As AggregateParameter 
			Get
				If _DataAlt_caa_W Is Nothing Then
					_DataAlt_caa_W = TearOff.DataAlt_caa
				End If
				Return _DataAlt_caa_W
			End Get
		End Property

		Private _Num_caa_W As AggregateParameter = Nothing
		Private _UsrAlt_caa_W As AggregateParameter = Nothing
		Private _Mensagem_caa_W As AggregateParameter = Nothing
		Private _AtInat_caa_W As AggregateParameter = Nothing
		Private _DataAlt_caa_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the caches and flushes the query's aggregate list together, for the same reason
		''' as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

	_Num_caa_W = Nothing
	_UsrAlt_caa_W = Nothing
	_Mensagem_caa_W = Nothing
	_AtInat_caa_W = Nothing
	_DataAlt_caa_W = Nothing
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

	#Region "Default Constructor"
	''' <summary>
	''' QuerySource names the table that every SQL string in this class is built from and that Where
	''' conditions are filed under, so it is set before any load or command can be built.
	''' </summary>
	Public Sub New() 
		Me.QuerySource = "ConfigAvaliacaoAtendimento"
	End Sub
	#End Region

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	#Region "LoadAll"
	''' <summary>
	''' Carrega todos os Registros.
	''' </summary>
	Public Function LoadAll() As Boolean
		' Nothing is passed as the parameter list because the statement has no placeholders.
		Dim parameters As ListDictionary = Nothing
		
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource,parameters,CommandTypeEnum.adCmdText)
	End Function
	#End Region
	
	#Region "LoadByPrimaryKey"
	''' <summary>
	''' Carrega o registro selecionado pela Chave Primária.
	''' </summary>
	''' <param name="Num_caa">Chave Primária</param>
	''' <returns>True - registro selecionado/carrregado com sucesso; 
	''' False - registro não carregado.</returns>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_caa As Byte) As Boolean
		Dim parameters As New ListDictionary()
		Dim wherePrimaryKey As String = ""

		
		' The dictionary key is a newly created @Num_caa Parameter object, and the value is the
		' Byte to match.
		parameters.Add(_ConfigAvaliacaoAtendimento.Parameters.Num_caa, Num_caa)
		
		' CriaDeclaracaoParametros produces the text that opens the command from the parameter
		' list, and the SELECT is appended after it.
		Dim sqlCmd = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

		' wherePrimaryKey is still empty here, so this text ends with "WHERE ". The key predicate
		' is joined on in the LoadFromSql call below, after GetWherePrimaryKey has filled the
		' variable.
		sqlCmd &=  "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
		
		wherePrimaryKey = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sqlCmd + wherePrimaryKey,parameters,CommandTypeEnum.adCmdText)
	End Function
	#End Region
	
	#Region "ColumnNamesCOM"
	Private _ColumnNames As ConfigAvaliacaoAtendimentoColumnNames
	''' <summary>
	''' Created on the first call and reused afterwards. It gives COM callers the same names that
	''' the shared ColumnNames constants hold.
	''' </summary>
	Public Function ColumnNamesCOM() As ConfigAvaliacaoAtendimentoColumnNames
		If _ColumnNames is Nothing Then
			_ColumnNames = new ConfigAvaliacaoAtendimentoColumnNames()
		End If
		
		Return _ColumnNames
	End Function
	#End Region		

	#Region "Columns Properties"
	''' <summary>
	''' Inteiro pequeno - Chave Primária.
	''' </summary>
	Public Overridable Property [Num_caa] As Byte
		Get
			' Getter and setter pass both the slot in fields and the column name to GetField, and
			' the typed base accessors then read or write the current row's value; the other
			' column properties follow the same pattern.
			Return MyBase.GetByte(MyBase.GetField(fields.[Num_caa], "Num_caa"))
		End Get
		Set(Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.[Num_caa], "Num_caa"), Value)
		End Set		
	End Property
	
	''' <summary>
	''' Texto em campo texto.
	''' </summary>
	Public Overridable Property [UsrAlt_caa] As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.[UsrAlt_caa], "UsrAlt_caa"))
		End Get
		Set(Value As String)
			MyBase.SetString(MyBase.GetField(fields.[UsrAlt_caa], "UsrAlt_caa"), Value)
		End Set		
	End Property
	
	''' <summary>
	''' Texto em campo texto.
	''' </summary>
	Public Overridable Property [Mensagem_caa] As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.[Mensagem_caa], "Mensagem_caa"))
		End Get
		Set(Value As String)
			MyBase.SetString(MyBase.GetField(fields.[Mensagem_caa], "Mensagem_caa"), Value)
		End Set		
	End Property
	
	''' <summary>
	''' Inteiro pequeno - Membro: AtInat.
	''' </summary>
	Public Overridable Property [AtInat_caa] As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.[AtInat_caa], "AtInat_caa"))
		End Get
		Set(Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.[AtInat_caa], "AtInat_caa"), Value)
		End Set		
	End Property
	
	''' <summary>
	''' Data em campo de data - Membro: Data.
	''' </summary>
	Public Overridable Property [DataAlt_caa] As Date
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.[DataAlt_caa], "DataAlt_caa"))
		End Get
		Set(Value As Date)
			MyBase.SetDateTime(MyBase.GetField(fields.[DataAlt_caa], "DataAlt_caa"), Value)
		End Set		
	End Property
	
	''' <summary>
	''' Inteiro pequeno - Chave Primária.
	''' </summary>
	Public Overridable Property [s_Num_caa] As String
		Get
			' A null column is returned as String.Empty rather than Nothing; any other value is
			' formatted by GetByteAsString.
			If MyBase.IsColumnNull("Num_caa") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.[Num_caa], "Num_caa"))
			End If
		End Get
		Set(Value As String)
			' In VB, comparing Nothing with String.Empty using = gives True, so both Nothing and
			' "" mark the column null. Any other text goes through SetByteAsString and is stored
			' via the typed Num_caa property.
			If String.Empty = value Then
				MyBase.SetColumnNull("Num_caa")
			Else
				Me.[Num_caa]  = MyBase.SetByteAsString(Value)
			End If
		End Set		
	End Property
	
	''' <summary>
	''' Texto em campo texto.
	''' </summary>
	Public Overridable Property [s_UsrAlt_caa] As String
		Get
			If MyBase.IsColumnNull("UsrAlt_caa") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.[UsrAlt_caa], "UsrAlt_caa"))
			End If
		End Get
		Set(Value As String)
			' Because "" maps to null, an empty text cannot be stored in UsrAlt_caa through this
			' property. Reading a null back gives "" again, so "" → NULL → "" round-trips
			' consistently.
			If String.Empty = value Then
				MyBase.SetColumnNull("UsrAlt_caa")
			Else
				Me.[UsrAlt_caa]  = MyBase.SetStringAsString(Value)
			End If
		End Set		
	End Property
	
	''' <summary>
	''' Texto em campo texto.
	''' </summary>
	Public Overridable Property [s_Mensagem_caa] As String
		Get
			If MyBase.IsColumnNull("Mensagem_caa") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.[Mensagem_caa], "Mensagem_caa"))
			End If
		End Get
		Set(Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Mensagem_caa")
			Else
				Me.[Mensagem_caa]  = MyBase.SetStringAsString(Value)
			End If
		End Set		
	End Property
	
	''' <summary>
	''' Inteiro pequeno - Membro: AtInat.
	''' </summary>
	Public Overridable Property [s_AtInat_caa] As String
		Get
			If MyBase.IsColumnNull("AtInat_caa") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.[AtInat_caa], "AtInat_caa"))
			End If
		End Get
		Set(Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("AtInat_caa")
			Else
				Me.[AtInat_caa]  = MyBase.SetByteAsString(Value)
			End If
		End Set		
	End Property
	
	''' <summary>
	''' Data em campo de data - Membro: Data.
	''' </summary>
	Public Overridable Property [s_DataAlt_caa] As String
		Get
			If MyBase.IsColumnNull("DataAlt_caa") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.[DataAlt_caa], "DataAlt_caa"))
			End If
		End Get
		Set(Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("DataAlt_caa")
			Else
				' Parsing the text is left to SetDateTimeAsString, and the result is stored
				' through the typed DataAlt_caa property like the other s_ setters.
				Me.[DataAlt_caa]  = MyBase.SetDateTimeAsString(Value)
			End If
		End Set		
	End Property
	
	''' <summary>
	''' One Field slot per mapped column, handed to GetField together with the column name by the
	''' column properties.
	''' </summary>
	Private class MyFields
		Public Property [Num_caa] As Field

		Public Property [UsrAlt_caa] As Field

		Public Property [Mensagem_caa] As Field

		Public Property [AtInat_caa] As Field

		Public Property [DataAlt_caa] As Field

	End Class
	Private fields As MyFields = New MyFields()
	#End Region			

	#Region "Command Attributes"
	''' <summary>
	''' Builds a positional INSERT from the same five parameters that CreateParameters appends, in
	''' the same order, so the column list and the ? placeholders line up one to one.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New Command()
		Dim nameParameters As StringBuilder = new StringBuilder()
		Dim valueParameters As StringBuilder = new StringBuilder()

		' 1 is adCmdText in ADO's CommandTypeEnum, the same value LoadAll passes by name.
		cmd.CommandType = 1
		Me.CreateParameters(cmd)

		' Each name has its @ removed and is bracketed, and each name and placeholder gets a
		' trailing comma that the ToString(0, Length - 1) calls below trim off.
		For Each p As Parameter In cmd.Parameters
			nameParameters.Append("[")
			nameParameters.Append(p.Name.Replace("@", ""))
			nameParameters.Append("],")

			valueParameters.Append("?,")
		Next

		' With the five parameters the text reads INSERT INTO [ConfigAvaliacaoAtendimento]
		' ([Num_caa],[UsrAlt_caa],[Mensagem_caa],[AtInat_caa],[DataAlt_caa]) VALUES (?,?,?,?,?).
		' The trim needs at least one parameter, which CreateParameters always provides.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, nameParameters.ToString(0, nameParameters.Length - 1), valueParameters.ToString(0, valueParameters.Length - 1))

		Return cmd
	End Function

	''' <summary>
	''' Uses all five parameters, key included, and GetSQLUpdate turns that list into the UPDATE
	''' text.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New Command()

		cmd.CommandType = 1
		Me.CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return  cmd
	End Function

	''' <summary>
	''' Only the key parameter is added, so the delete matches on Num_caa alone. The declaration
	''' text from CriaDeclaracaoParametros comes first and the DELETE is appended to it.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim sqlCmd As StringBuilder = New StringBuilder()
		Dim cmd As Command = New Command()

		cmd.CommandType = 1
		cmd.Parameters.Append(_ConfigAvaliacaoAtendimento.Parameters.Num_caa)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

		Return cmd
	End Function

	''' <summary>
	''' Order matters because GetInsertCommand pairs these with ? placeholders by position. A column
	''' appended here appears in the INSERT automatically.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		cmd.Parameters.Append(_ConfigAvaliacaoAtendimento.Parameters.Num_caa)
		cmd.Parameters.Append(_ConfigAvaliacaoAtendimento.Parameters.UsrAlt_caa)
		cmd.Parameters.Append(_ConfigAvaliacaoAtendimento.Parameters.Mensagem_caa)
		cmd.Parameters.Append(_ConfigAvaliacaoAtendimento.Parameters.AtInat_caa)
		cmd.Parameters.Append(_ConfigAvaliacaoAtendimento.Parameters.DataAlt_caa)
	End Sub

	''' <summary>
	''' Num_caa is the only key column.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Num_caa"}
	End Function
	#End Region	

	#Region "Parameters"
	''' <summary>
	''' Each property read calls CriaADODBAParameter again rather than returning a stored instance.
	''' </summary>
	<ComVisible(False)> _
	Public class Parameters

		Public Shared ReadOnly Property [Num_caa] As Parameter
			Get
				' Size 0 is passed for the fixed-size types tinyint and datetime; only the
				' variable-length columns give a size.
				Return UAUADODBUtil.CriaADODBAParameter("@Num_caa", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property [UsrAlt_caa] As Parameter
			Get
				' UsrAlt_caa holds at most 8 characters of varchar.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_caa", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property [Mensagem_caa] As Parameter
			Get
				' 1073741823 is 2^30 - 1, the largest length SQL Server allows for ntext.
				Return UAUADODBUtil.CriaADODBAParameter("@Mensagem_caa", SqlDbType.NText, 1073741823)
			End Get
		End Property

		Public Shared ReadOnly Property [AtInat_caa] As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AtInat_caa", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property [DataAlt_caa] As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_caa", SqlDbType.DateTime, 0)
			End Get
		End Property

	End Class
	#End Region	
		
	#Region "ColumnNames"
	''' <summary>
	''' Compile-time column names, used as keys by the WhereParameter, AggregateParameter and
	''' JoinCondition builders in this class.
	''' </summary>
	<ComVisible(False)> _
	Public class ColumnNames
		Public Const [Num_caa] As String = "Num_caa"
		Public Const [UsrAlt_caa] As String = "UsrAlt_caa"
		Public Const [Mensagem_caa] As String = "Mensagem_caa"
		Public Const [AtInat_caa] As String = "AtInat_caa"
		Public Const [DataAlt_caa] As String = "DataAlt_caa"
		Public Const [EmailRemetenteCorp_caa] As String = "EmailRemetenteCorp_caa"
		Public Const [EmailCco_caa] As String = "EmailCco_caa"
	End Class
	
	''' <summary>
	''' Exposes the same names as instance properties for COM callers, who obtain it through
	''' ColumnNamesCOM.
	''' </summary>
	<ComClass()> _
	Public Class ConfigAvaliacaoAtendimentoColumnNames
	
		Public ReadOnly Property [Num_caa] As String
			Get
				Return ColumnNames.[Num_caa]
			End Get
		End Property

		Public ReadOnly Property [UsrAlt_caa] As String
			Get
				Return ColumnNames.[UsrAlt_caa]
			End Get
		End Property

		Public ReadOnly Property [Mensagem_caa] As String
			Get
				Return ColumnNames.[Mensagem_caa]
			End Get
		End Property

		Public ReadOnly Property [AtInat_caa] As String
			Get
				Return ColumnNames.[AtInat_caa]
			End Get
		End Property

		Public ReadOnly Property [DataAlt_caa] As String
			Get
				Return ColumnNames.[DataAlt_caa]
			End Get
		End Property
	End Class
	#End Region

	''' <summary>
	''' Index is zero based. With 3 rows, Item(2) rewinds and calls MoveNext twice, landing on
	''' the third row. Any Index of 3 or more moves 2 times, leaving the cursor on the last
	''' row. Index 0 or a negative Index leaves it on the first row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		
		' For an index at or past the end, the code rewinds and then steps RowCount - 1 times;
		' with RowCount 3, the loop runs i = 0 To 1. With RowCount 0 the range is 0 To -2, so no
		' step is taken.
		If Index >= Me.RowCount Then
			Rewind()
			
			For i As Integer = 0 To (Me.RowCount - 2)
				Me.MoveNext()
			Next
		Else
			' Index 0 and negative indexes both just rewind.
			If Index <= 0 Then
				Rewind()
			Else
				Rewind()

				' Steps Index times from the first row, so Index 1 lands on the second row.
				For i As Integer = 0 To (Index - 1)
					Me.MoveNext()
				Next
			End If
		End If
		
	End Sub
	 
	#Region "Query Construction"
	''' <summary>
	''' Wraps one JoinParameter taken from Joins. The conditions live in that JoinParameter's
	''' JoinConditions dictionary, and the per-column properties here only cache what they found or
	''' added there.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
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
		''' Clears the dictionary and the cached conditions together, so the cached properties
		''' cannot hand back conditions that were removed.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Num_caa_J = Nothing
			_UsrAlt_caa_J = Nothing
			_Mensagem_caa_J = Nothing
			_AtInat_caa_J = Nothing
			_DataAlt_caa_J = Nothing
		End Sub

		''' <summary>
		''' Looks up or creates a condition keyed by column name. Without FromJoinClause the key is
		''' the bare name, so Parameters.Num_caa gives Num_caa; with a FromJoinClause whose
		''' JoinedAlias is a, the key becomes [a].[Num_caa]. When the key already exists, the stored
		''' condition is returned and the Operand argument is not applied.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = 1) As JoinCondition
			Dim condition As JoinCondition
			
			Dim ColumnJoinName As String = If(FromJoinClause Is Nothing, ColumnParameter.Name.Replace("@", ""), "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]")
			
			If _joinparameter.JoinConditions.ContainsKey(ColumnJoinName) Then
				condition = _joinparameter.JoinConditions(ColumnJoinName)
			Else					
				' The table argument is Nothing here, whereas the TearOff properties pass this
				' table's name.
				condition = New JoinCondition(ColumnJoinName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(condition)
			End If
	
			Return condition
		End Function

		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Keyed by the bare column name, the same key AddJoinCondition uses when
			''' FromJoinClause is Nothing. Both paths therefore find and share one condition per
			''' column instead of adding a second.
			''' </summary>
			Public ReadOnly Property Num_caa() As JoinCondition 
				Get
					Dim where As JoinCondition = Nothing
					If(_clause.JoinConditions.ContainsKey(ColumnNames.Num_caa)) Then
						where = _clause.JoinConditions(ColumnNames.Num_caa)
					Else
						' New conditions default to Equal and name ConfigAvaliacaoAtendimento as
						' their table.
						where = New JoinCondition(ColumnNames.Num_caa, Parameters.Num_caa, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigAvaliacaoAtendimento")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_caa() As JoinCondition 
				Get
					Dim where As JoinCondition = Nothing
					If(_clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_caa)) Then
						where = _clause.JoinConditions(ColumnNames.UsrAlt_caa)
					Else
						where = New JoinCondition(ColumnNames.UsrAlt_caa, Parameters.UsrAlt_caa, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigAvaliacaoAtendimento")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Mensagem_caa() As JoinCondition 
				Get
					Dim where As JoinCondition = Nothing
					If(_clause.JoinConditions.ContainsKey(ColumnNames.Mensagem_caa)) Then
						where = _clause.JoinConditions(ColumnNames.Mensagem_caa)
					Else
						where = New JoinCondition(ColumnNames.Mensagem_caa, Parameters.Mensagem_caa, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigAvaliacaoAtendimento")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_caa() As JoinCondition 
				Get
					Dim where As JoinCondition = Nothing
					If(_clause.JoinConditions.ContainsKey(ColumnNames.AtInat_caa)) Then
						where = _clause.JoinConditions(ColumnNames.AtInat_caa)
					Else
						where = New JoinCondition(ColumnNames.AtInat_caa, Parameters.AtInat_caa, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigAvaliacaoAtendimento")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_caa() As JoinCondition 
				Get
					Dim where As JoinCondition = Nothing
					If(_clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_caa)) Then
						where = _clause.JoinConditions(ColumnNames.DataAlt_caa)
					Else
						where = New JoinCondition(ColumnNames.DataAlt_caa, Parameters.DataAlt_caa, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigAvaliacaoAtendimento")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Private _clause As JoinParameter
		End Class

		''' <summary>
		''' Cached after the first read. The TearOff getter already reuses an existing dictionary
		''' entry, so the cache only saves the lookup.
		''' </summary>
		Public ReadOnly Property Num_caa() As JoinCondition 
			Get
				If _Num_caa_J Is Nothing Then
					_Num_caa_J = TearOff.Num_caa
				End If
				Return _Num_caa_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_caa() As JoinCondition 
			Get
				If _UsrAlt_caa_J Is Nothing Then
					_UsrAlt_caa_J = TearOff.UsrAlt_caa
				End If
				Return _UsrAlt_caa_J
			End Get
		End Property

		Public ReadOnly Property Mensagem_caa() As JoinCondition 
			Get
				If _Mensagem_caa_J Is Nothing Then
					_Mensagem_caa_J = TearOff.Mensagem_caa
				End If
				Return _Mensagem_caa_J
			End Get
		End Property

		Public ReadOnly Property AtInat_caa() As JoinCondition 
			Get
				If _AtInat_caa_J Is Nothing Then
					_AtInat_caa_J = TearOff.AtInat_caa
				End If
				Return _AtInat_caa_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_caa() As JoinCondition 
			Get
				If _DataAlt_caa_J Is Nothing Then
					_DataAlt_caa_J = TearOff.DataAlt_caa
				End If
				Return _DataAlt_caa_J
			End Get
		End Property

		Private _Num_caa_J As JoinCondition = Nothing
		Private _UsrAlt_caa_J As JoinCondition = Nothing
		Private _Mensagem_caa_J As JoinCondition = Nothing
		Private _AtInat_caa_J As JoinCondition = Nothing
		Private _DataAlt_caa_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class

	''' <summary>
	''' Indexes the joins registered on the query by alias, and an unknown alias returns Nothing.
	''' Each lookup wraps the stored JoinParameter in a new JoinClause, so JoinClause's property
	''' caches do not carry over between lookups, while the conditions themselves persist in the
	''' JoinParameter.
	''' </summary>
	<ComVisible(False)> _
	Public class JoinsProxy
		Inherits ListJoinsParameter 
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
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
	''' Points to more flexiable Join sentences.
	''' This var should only be used when the user needs
	''' to create joini conditions and custom fields, join fields.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' The proxy is created on first read and registered with Query.SetJoins only then, so later
	''' reads hand back the same list the query uses.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If (_joins is Nothing) Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If
						
			Return _joins
		End Get
	End Property
	#End Region

	#Region "Data Validation"			
	''' <summary>
	''' Wraps the not-null checks. The Catch rethrows unchanged, so callers receive the original
	''' exception.
	''' </summary>
	Private Sub ValidaDados(ByVal objConfigAvaliacaoAtendimentoInfo As ConfigAvaliacaoAtendimentoInfo)
		Try
			ValidaDadosNotNull( objConfigAvaliacaoAtendimentoInfo )
		Catch ex As Exception
			Throw
		End Try
	End Sub
	 
	Private Sub ValidaDELETE(ByVal Num_caa As Byte)
	End Sub

	''' <summary>
	''' Collects every missing field before throwing, so one exception names them all; if both
	''' strings are Nothing, the message is "UsrAlt_caa,Mensagem_caa," with its trailing comma. The
	''' Byte fields are value types and are not checked.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objConfigAvaliacaoAtendimentoInfo As ConfigAvaliacaoAtendimentoInfo)
		Dim MsgErro As string = ""
		Try
								
			If objConfigAvaliacaoAtendimentoInfo.[UsrAlt_caa] Is Nothing Then
				MsgErro &= "UsrAlt_caa,"
			End If
					
			If objConfigAvaliacaoAtendimentoInfo.[Mensagem_caa] Is Nothing Then
				MsgErro &= "Mensagem_caa,"
			End If
					
			If objConfigAvaliacaoAtendimentoInfo.[DataAlt_caa] = "#12:00:00 AM#" Then
				MsgErro &= "DataAlt_caa,"
			End If
					
			' Throws only when at least one name was collected, passing an empty string as the
			' first argument of ExceptionValoresInvalidos.
			If MsgErro <> "" Then
				Throw New ExceptionValoresInvalidos("", MsgErro)
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub
	#End Region

	#Region "AddNew/Insert/Update/Delete/Save Methods"
	''' <summary>
	''' Acts as an upsert on the loaded rows. If a row with the info's key is already loaded, it is
	''' overwritten in place; otherwise a new row is added. Either way, the five values below are
	''' written to the current row.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objConfigAvaliacaoAtendimentoInfo As ConfigAvaliacaoAtendimentoInfo)
		Try
			' Runs before any row is added or the cursor moves, so an invalid info leaves the
			' recordset and its position as they were.
			Me.ValidaDados(objConfigAvaliacaoAtendimentoInfo)

			If Me.RowCount <> 0 Then
				' EOF after the search counts as no match, and only then is a row added.
				MyBase.FindByPrimaryKey(objConfigAvaliacaoAtendimentoInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			Me.[Num_caa] = objConfigAvaliacaoAtendimentoInfo.[Num_caa]
			Me.[UsrAlt_caa] = objConfigAvaliacaoAtendimentoInfo.[UsrAlt_caa]
			Me.[Mensagem_caa] = objConfigAvaliacaoAtendimentoInfo.[Mensagem_caa]
			Me.[AtInat_caa] = objConfigAvaliacaoAtendimentoInfo.[AtInat_caa]
			Me.[DataAlt_caa] = objConfigAvaliacaoAtendimentoInfo.[DataAlt_caa]
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates and then hands the whole info to the base Insert; unlike AddNew, it does not touch
	''' the loaded rows here.
	''' </summary>
	Public Sub Insert(ByVal objConfigAvaliacaoAtendimentoInfo As ConfigAvaliacaoAtendimentoInfo)
		Try
			Me.ValidaDados(objConfigAvaliacaoAtendimentoInfo)
				MyBase.Insert(objConfigAvaliacaoAtendimentoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Sub Alter(ByVal objConfigAvaliacaoAtendimentoInfo As ConfigAvaliacaoAtendimentoInfo)
		Try
			Me.ValidaDados(objConfigAvaliacaoAtendimentoInfo)
			MyBase.Alter(objConfigAvaliacaoAtendimentoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an info holding only the key, with the other fields left at their defaults, and
	''' passes it to the info overload. The delete command built by GetDeleteCommand uses only
	''' Num_caa.
	''' </summary>
	Public Sub Delete(ByVal Num_caa As Byte)
		Try
					Me.ValidaDELETE(Num_caa)
		Dim objHoAp As New ConfigAvaliacaoAtendimentoInfo()
		objHoAp.Num_caa = Num_caa
		Me.Delete(objHoAp)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Sub Delete(ByVal objConfigAvaliacaoAtendimentoInfo As ConfigAvaliacaoAtendimentoInfo)
		Dim objHoAp As New ConfigAvaliacaoAtendimento()

		Try
			Me.ValidaDELETE(objConfigAvaliacaoAtendimentoInfo.[Num_caa])
			MyBase.Delete(objConfigAvaliacaoAtendimentoInfo)
			' After the base delete, the matching row is also removed from the view, but only when
			' rows are loaded.
			If Me.RowCount <> 0 Then
				' Position and filter are saved before FindByPrimaryKey moves the cursor and
				' restored afterwards, so the caller's current row and filter survive the cleanup.
				MyBase.ArmazenarPosicaoEFiltro()

				' A fresh info carrying only the key is used for the search.
				Dim objHoApInf As New ConfigAvaliacaoAtendimentoInfo
				objHoApInf.Num_caa = objConfigAvaliacaoAtendimentoInfo.Num_caa
				
				MyBase.FindByPrimaryKey(objHoApInf)
				If Not Me.DefaultView.EOF Then
					' Both the delete and the AcceptChanges call affect only the current row, the
					' one FindByPrimaryKey landed on.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
			
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub
	#End Region

	''' <summary>
	''' Copies the current row's five columns into a new info object, the reverse of what
	''' AddNew(info) writes into the row.
	''' </summary>
	Public Function GetInfoData() As ConfigAvaliacaoAtendimentoInfo
		Dim objConfigAvaliacaoAtendimentoInfo As New ConfigAvaliacaoAtendimentoInfo()

		' EOF or BOF is true when there is no current row. In that case the returned info
		' keeps its default values, so callers cannot tell that result from a row of defaults.
		If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
			objConfigAvaliacaoAtendimentoInfo.[Num_caa] = Me.[Num_caa]
			objConfigAvaliacaoAtendimentoInfo.[UsrAlt_caa] = Me.[UsrAlt_caa]
			objConfigAvaliacaoAtendimentoInfo.[Mensagem_caa] = Me.[Mensagem_caa]
			objConfigAvaliacaoAtendimentoInfo.[AtInat_caa] = Me.[AtInat_caa]
			objConfigAvaliacaoAtendimentoInfo.[DataAlt_caa] = Me.[DataAlt_caa]
		End If
		Return objConfigAvaliacaoAtendimentoInfo
	End Function
End Class
