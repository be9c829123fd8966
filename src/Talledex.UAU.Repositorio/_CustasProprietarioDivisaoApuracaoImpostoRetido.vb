' Maps the table named in QuerySource, keyed by NumCpda_cpdi and TipoImposto_cpdi, onto the
' SqlClientEntity base. It exposes each column as a typed property and as a string property, and
' it builds the parameterised INSERT, UPDATE and DELETE commands the base class asks for. The
' Where, Aggregate and Joins helpers register parameters on the entity's shared Query object, and
' those parameters build up until the matching reset or clear call. The Info-based AddNew, Insert,
' Alter and Delete methods run the null checks first, then either copy the data into the current
' row or hand it to the base class.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports System.Text

Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' QuerySource is set once in the constructor. Every SQL string built in this class, and the table
''' name given to the where and join helpers, is read from it.
''' </summary>
Public MustInherit Class _CustasProprietarioDivisaoApuracaoImpostoRetido
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column. Each typed property passes its slot, together with the
	''' column name, to MyBase.GetField on every read and write.
	''' </summary>
	Private fields As MyFields = New MyFields()
	''' <summary>
	''' Stays Nothing until ColumnNamesCOM is first called. After that, the same instance is
	''' returned on every later call.
	''' </summary>
	Private nl As CustasProprietarioDivisaoApuracaoImpostoRetidoColumnNames

	Public Sub New()
		' Without this assignment, LoadAll, LoadByPrimaryKey and the command builders would have
		' no table name to put into their SQL.
		Me.QuerySource = "CustasProprietarioDivisaoApuracaoImpostoRetido"
	End Sub

	''' <summary>
	''' Hands straight off to the base class, so no validation runs here. The AddNew overload that
	''' takes an Info object adds the null check and the existing-key lookup.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Passes Nothing as the parameter list, because the SELECT has no filter and no placeholders.
	''' </summary>
	Public Function LoadAll() As Boolean
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, Nothing, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Loads at most the row matching the two-column key. The Boolean result is whatever
	''' LoadFromSql reports.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal NumCpda_cpdi As Integer, ByVal TipoImposto_cpdi As Byte) As Boolean
		Dim params As ListDictionary = New ListDictionary()
		Dim strWhere As String = ""
		' The parameters are added in key order: number first, then tax type. The same order is
		' used by GetDeleteCommand and CreateParameters.
		params.Add(Parameters.NumCpda_cpdi, NumCpda_cpdi)
		params.Add(Parameters.TipoImposto_cpdi, TipoImposto_cpdi)
		' Text built by UAUADODBUtil from the same parameter list is placed ahead of the SELECT.
		' The final command is that prefix, then the SELECT, then the key condition.
		Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(params)
		' strWhere is still empty at this point, so the text ends in "WHERE ". The key condition
		' is added only when strWhere is concatenated in the LoadFromSql call below.
		strSQL = strSQL & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
		' The condition comes from the base class, based on the key columns listed in
		' GetPrimaryKeyFields. It must be concatenated after strSQL, or the statement would have
		' no filter.
		strWhere = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(strSQL & strWhere, params, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Gives COM callers an object with one instance property per column, because the constants in
	''' ColumnNames are for .NET use. The object is created lazily and reused.
	''' </summary>
	Public Function ColumnNamesCOM() As CustasProprietarioDivisaoApuracaoImpostoRetidoColumnNames
		If nl Is Nothing Then
			nl = New CustasProprietarioDivisaoApuracaoImpostoRetidoColumnNames()
		End If
		Return nl
	End Function

		#Region "Where Clause"
    ''' <summary>
    ''' Filter builder for one entity. It holds the entity so that each condition can be registered
    ''' on that entity's Query under QuerySource.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' Created on first use and then kept, so every cached where property goes through the same
		''' tear-off object.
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
		''' Every property read here builds a new WhereParameter with the Equal operand and
		''' registers it on Query straight away. Reading the same property twice therefore registers
		''' two conditions; the caching properties of WhereClause prevent that.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffWhereParameter

	
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property NumCpda_cpdi() As WhereParameter
				Get
					' The column constant names the field in the SQL, and the Parameters factory
					' supplies the database type and size for the value bound to it.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCpda_cpdi, Parameters.NumCpda_cpdi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoImposto_cpdi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoImposto_cpdi, Parameters.TipoImposto_cpdi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CAP_cpdi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CAP_cpdi, Parameters.CAP_cpdi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValBase_cpdi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValBase_cpdi, Parameters.ValBase_cpdi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcAliquotaImposto_cpdi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcAliquotaImposto_cpdi, Parameters.PorcAliquotaImposto_cpdi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValImposto_cpdi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValImposto_cpdi, Parameters.ValImposto_cpdi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HistLanc_cpdi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.HistLanc_cpdi, Parameters.HistLanc_cpdi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' The first read registers the condition through TearOff and stores it. Later reads return
		''' the stored object, so setting its value never adds a second condition for the same
		''' column.
		''' </summary>
		Public ReadOnly Property NumCpda_cpdi() As WhereParameter 
			Get
				If _NumCpda_cpdi_W Is Nothing Then
					_NumCpda_cpdi_W = TearOff.NumCpda_cpdi
				End If
				Return _NumCpda_cpdi_W
			End Get
		End Property

		Public ReadOnly Property TipoImposto_cpdi() As WhereParameter 
			Get
				If _TipoImposto_cpdi_W Is Nothing Then
					_TipoImposto_cpdi_W = TearOff.TipoImposto_cpdi
				End If
				Return _TipoImposto_cpdi_W
			End Get
		End Property

		Public ReadOnly Property CAP_cpdi() As WhereParameter 
			Get
				If _CAP_cpdi_W Is Nothing Then
					_CAP_cpdi_W = TearOff.CAP_cpdi
				End If
				Return _CAP_cpdi_W
			End Get
		End Property

		Public ReadOnly Property ValBase_cpdi() As WhereParameter 
			Get
				If _ValBase_cpdi_W Is Nothing Then
					_ValBase_cpdi_W = TearOff.ValBase_cpdi
				End If
				Return _ValBase_cpdi_W
			End Get
		End Property

		Public ReadOnly Property PorcAliquotaImposto_cpdi() As WhereParameter 
			Get
				If _PorcAliquotaImposto_cpdi_W Is Nothing Then
					_PorcAliquotaImposto_cpdi_W = TearOff.PorcAliquotaImposto_cpdi
				End If
				Return _PorcAliquotaImposto_cpdi_W
			End Get
		End Property

		Public ReadOnly Property ValImposto_cpdi() As WhereParameter 
			Get
				If _ValImposto_cpdi_W Is Nothing Then
					_ValImposto_cpdi_W = TearOff.ValImposto_cpdi
				End If
				Return _ValImposto_cpdi_W
			End Get
		End Property

		Public ReadOnly Property HistLanc_cpdi() As WhereParameter 
			Get
				If _HistLanc_cpdi_W Is Nothing Then
					_HistLanc_cpdi_W = TearOff.HistLanc_cpdi
				End If
				Return _HistLanc_cpdi_W
			End Get
		End Property

		'Reset Where Clause
		Public Sub WhereClauseReset()	

			' The caches and the Query's where list must be cleared together. If only the caches
			' were cleared, the next read would register a duplicate; if only the Query were
			' flushed, the cached objects would no longer be part of any query.
			_NumCpda_cpdi_W = Nothing	
			_TipoImposto_cpdi_W = Nothing	
			_CAP_cpdi_W = Nothing	
			_ValBase_cpdi_W = Nothing	
			_PorcAliquotaImposto_cpdi_W = Nothing	
			_ValImposto_cpdi_W = Nothing	
			_HistLanc_cpdi_W = Nothing	
				' Removes every where parameter from the shared Query, including ones that did not
				' come from this clause.
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _NumCpda_cpdi_W As WhereParameter = Nothing
		Private _TipoImposto_cpdi_W As WhereParameter = Nothing
		Private _CAP_cpdi_W As WhereParameter = Nothing
		Private _ValBase_cpdi_W As WhereParameter = Nothing
		Private _PorcAliquotaImposto_cpdi_W As WhereParameter = Nothing
		Private _ValImposto_cpdi_W As WhereParameter = Nothing
		Private _HistLanc_cpdi_W As WhereParameter = Nothing
		''' <summary>
		''' Set once in the constructor. Every registration made by the tear-off goes through this
		''' entity's Query.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
			
	End Class	

	''' <summary>
	''' There is one WhereClause per entity, created lazily. Its per-column caches therefore last
	''' across reads of Where until WhereClauseReset is called.
	''' </summary>
	Public ReadOnly Property Where As WhereClause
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
    ''' Builds aggregate columns the same way WhereClause builds filters, except that parameters are
    ''' added with AddAggregateParameter and no operand or table name is involved.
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

		#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Each property read creates a new AggregateParameter and appends it to Query. Repeated
		''' reads of a tear-off property add repeated aggregates.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffAggregateParameter

	
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property NumCpda_cpdi() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCpda_cpdi, Parameters.NumCpda_cpdi)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoImposto_cpdi() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoImposto_cpdi, Parameters.TipoImposto_cpdi)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CAP_cpdi() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CAP_cpdi, Parameters.CAP_cpdi)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValBase_cpdi() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValBase_cpdi, Parameters.ValBase_cpdi)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcAliquotaImposto_cpdi() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcAliquotaImposto_cpdi, Parameters.PorcAliquotaImposto_cpdi)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValImposto_cpdi() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValImposto_cpdi, Parameters.ValImposto_cpdi)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property HistLanc_cpdi() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.HistLanc_cpdi, Parameters.HistLanc_cpdi)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Caches the first aggregate for the column, so reading the property again returns the
		''' same registered object instead of adding another one.
		''' </summary>
		Public ReadOnly Property NumCpda_cpdi() As AggregateParameter 
			Get
				If _NumCpda_cpdi_W Is Nothing Then
					_NumCpda_cpdi_W = TearOff.NumCpda_cpdi
				End If
				Return _NumCpda_cpdi_W
			End Get
		End Property

		Public ReadOnly Property TipoImposto_cpdi() As AggregateParameter 
			Get
				If _TipoImposto_cpdi_W Is Nothing Then
					_TipoImposto_cpdi_W = TearOff.TipoImposto_cpdi
				End If
				Return _TipoImposto_cpdi_W
			End Get
		End Property

		Public ReadOnly Property CAP_cpdi() As AggregateParameter 
			Get
				If _CAP_cpdi_W Is Nothing Then
					_CAP_cpdi_W = TearOff.CAP_cpdi
				End If
				Return _CAP_cpdi_W
			End Get
		End Property

		Public ReadOnly Property ValBase_cpdi() As AggregateParameter 
			Get
				If _ValBase_cpdi_W Is Nothing Then
					_ValBase_cpdi_W = TearOff.ValBase_cpdi
				End If
				Return _ValBase_cpdi_W
			End Get
		End Property

		Public ReadOnly Property PorcAliquotaImposto_cpdi() As AggregateParameter 
			Get
				If _PorcAliquotaImposto_cpdi_W Is Nothing Then
					_PorcAliquotaImposto_cpdi_W = TearOff.PorcAliquotaImposto_cpdi
				End If
				Return _PorcAliquotaImposto_cpdi_W
			End Get
		End Property

		Public ReadOnly Property ValImposto_cpdi() As AggregateParameter 
			Get
				If _ValImposto_cpdi_W Is Nothing Then
					_ValImposto_cpdi_W = TearOff.ValImposto_cpdi
				End If
				Return _ValImposto_cpdi_W
			End Get
		End Property

		Public ReadOnly Property HistLanc_cpdi() As AggregateParameter 
			Get
				If _HistLanc_cpdi_W Is Nothing Then
					_HistLanc_cpdi_W = TearOff.HistLanc_cpdi
				End If
				Return _HistLanc_cpdi_W
			End Get
		End Property

		Private _NumCpda_cpdi_W As AggregateParameter = Nothing
		Private _TipoImposto_cpdi_W As AggregateParameter = Nothing
		Private _CAP_cpdi_W As AggregateParameter = Nothing
		Private _ValBase_cpdi_W As AggregateParameter = Nothing
		Private _PorcAliquotaImposto_cpdi_W As AggregateParameter = Nothing
		Private _ValImposto_cpdi_W As AggregateParameter = Nothing
		Private _HistLanc_cpdi_W As AggregateParameter = Nothing

		Public Sub AggregateClauseReset()

		' Clears all seven caches before flushing, so the next property read registers a fresh
		' aggregate instead of returning one that is no longer in the Query.
		_NumCpda_cpdi_W = Nothing
		_TipoImposto_cpdi_W = Nothing
		_CAP_cpdi_W = Nothing
		_ValBase_cpdi_W = Nothing
		_PorcAliquotaImposto_cpdi_W = Nothing
		_ValImposto_cpdi_W = Nothing
		_HistLanc_cpdi_W = Nothing
			' Empties the Query's whole aggregate list, not only the entries made through this
			' clause.
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter

	End Class

	''' <summary>
	''' Created on first access and kept for the life of the entity, which is what keeps the
	''' per-column aggregate caches stable.
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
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
	''' Builds the column list and the placeholder list from the same parameter loop, so column i
	''' always lines up with the i-th "?". With the seven parameters from CreateParameters, the text
	''' becomes INSERT INTO [table] ([NumCpda_cpdi],...,[HistLanc_cpdi]) VALUES (?,?,?,?,?,?,?).
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = new CommandClass()
		Dim strSQL As New StringBuilder
		Dim strParam As New StringBuilder
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		
		For Each objParam As Parameter In cmd.Parameters
			strSQL.Append("[")
			' The parameter names carry an "@" prefix. Removing it turns "@ValBase_cpdi" into the
			' column name ValBase_cpdi inside the brackets.
			strSQL.Append(objParam.Name.Replace("@", ""))
			strSQL.Append("],")
			strParam.Append("?,")
		Next
		
		' ToString(0, Length-1) drops the trailing comma left by the loop. CreateParameters always
		' appends seven parameters, so neither builder is empty when it is trimmed.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ",
								QuerySource,
								strSQL.ToString(0, strSQL.Length-1),
								strParam.ToString(0, strParam.Length-1))

		Return cmd   
	End Function
	
	''' <summary>
	''' Uses the same seven parameters, in the same order, as the insert. The SET list and the key
	''' filter come from the base class's GetSQLUpdate, which is given this parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = new CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		
		Return cmd   
	End Function
	
	''' <summary>
	''' Binds only the two key parameters. The text is the UAUADODBUtil prefix for those parameters,
	''' followed by a DELETE that uses the base class's key condition, as in LoadByPrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim sWhere As new StringBuilder
		Dim cmd As Command = new CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		cmd.Parameters.Append(Parameters.NumCpda_cpdi)
		cmd.Parameters.Append(Parameters.TipoImposto_cpdi)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" + QuerySource + "] WHERE " & GetWherePrimaryKey()
		Return cmd   
	End Function
	
	''' <summary>
	''' The order of this list decides the column and placeholder order in GetInsertCommand and the
	''' parameter order given to GetSQLUpdate. Any new column must be appended here as well as in
	''' Parameters, ColumnNames and MyFields.
	''' </summary>
	Private Sub CreateParameters(Cmd As Command)
		Cmd.Parameters.Append(Parameters.NumCpda_cpdi)
		Cmd.Parameters.Append(Parameters.TipoImposto_cpdi)
		Cmd.Parameters.Append(Parameters.CAP_cpdi)
		Cmd.Parameters.Append(Parameters.ValBase_cpdi)
		Cmd.Parameters.Append(Parameters.PorcAliquotaImposto_cpdi)
		Cmd.Parameters.Append(Parameters.ValImposto_cpdi)
		Cmd.Parameters.Append(Parameters.HistLanc_cpdi)
	End Sub
	
	''' <summary>
	''' The two key columns used by the base class's key-based operations. The order matches the
	''' parameters in LoadByPrimaryKey and GetDeleteCommand.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"NumCpda_cpdi", "TipoImposto_cpdi"}
	End Function
	
#Region "Data Properties"
	''' <summary>
	''' Typed accessors go through GetField with this class's Field slot and column name. The Get
	''' and Set helpers of the base class convert between the stored value and the .NET type.
	''' </summary>
	Public Overridable Property NumCpda_cpdi As Integer
		Get
			Return GetInteger(MyBase.GetField(fields.NumCpda_cpdi, ColumnNames.NumCpda_cpdi))
		End Get
		Set(ByVal Value As Integer)
			SetInteger(MyBase.GetField(fields.NumCpda_cpdi, ColumnNames.NumCpda_cpdi), Value)
		End Set
	End Property
	
	''' <summary>
	''' As a Byte, the tax type is limited to 0 to 255, which matches the TinyInt parameter declared
	''' for this column.
	''' </summary>
	Public Overridable Property TipoImposto_cpdi As Byte
		Get
			Return GetByte(MyBase.GetField(fields.TipoImposto_cpdi, ColumnNames.TipoImposto_cpdi))
		End Get
		Set(ByVal Value As Byte)
			SetByte(MyBase.GetField(fields.TipoImposto_cpdi, ColumnNames.TipoImposto_cpdi), Value)
		End Set
	End Property
	
	Public Overridable Property CAP_cpdi As String
		Get
			Return GetString(MyBase.GetField(fields.CAP_cpdi, ColumnNames.CAP_cpdi))
		End Get
		Set(ByVal Value As String)
			SetString(MyBase.GetField(fields.CAP_cpdi, ColumnNames.CAP_cpdi), Value)
		End Set
	End Property
	
	Public Overridable Property ValBase_cpdi As Double
		Get
			Return GetDouble(MyBase.GetField(fields.ValBase_cpdi, ColumnNames.ValBase_cpdi))
		End Get
		Set(ByVal Value As Double)
			SetDouble(MyBase.GetField(fields.ValBase_cpdi, ColumnNames.ValBase_cpdi), Value)
		End Set
	End Property
	
	Public Overridable Property PorcAliquotaImposto_cpdi As Double
		Get
			Return GetDouble(MyBase.GetField(fields.PorcAliquotaImposto_cpdi, ColumnNames.PorcAliquotaImposto_cpdi))
		End Get
		Set(ByVal Value As Double)
			SetDouble(MyBase.GetField(fields.PorcAliquotaImposto_cpdi, ColumnNames.PorcAliquotaImposto_cpdi), Value)
		End Set
	End Property
	
	Public Overridable Property ValImposto_cpdi As Double
		Get
			Return GetDouble(MyBase.GetField(fields.ValImposto_cpdi, ColumnNames.ValImposto_cpdi))
		End Get
		Set(ByVal Value As Double)
			SetDouble(MyBase.GetField(fields.ValImposto_cpdi, ColumnNames.ValImposto_cpdi), Value)
		End Set
	End Property
	
	Public Overridable Property HistLanc_cpdi As String
		Get
			Return GetString(MyBase.GetField(fields.HistLanc_cpdi, ColumnNames.HistLanc_cpdi))
		End Get
		Set(ByVal Value As String)
			SetString(MyBase.GetField(fields.HistLanc_cpdi, ColumnNames.HistLanc_cpdi), Value)
		End Set
	End Property
	
#End Region	

#Region "String Properties"
	''' <summary>
	''' These properties map a database null to an empty string and back. Reading a null column
	''' returns "", and assigning "" stores null instead of going through the typed setter.
	''' </summary>
	Public Overridable Property s_NumCpda_cpdi As String
		Get
			If Me.IsColumnNull(ColumnNames.NumCpda_cpdi) Then
				Return String.Empty
			End If
			Return GetIntegerAsString(MyBase.GetField(fields.NumCpda_cpdi, ColumnNames.NumCpda_cpdi))
		End Get
		Set(ByVal Value As String)
			' In Visual Basic, a Nothing string compares equal to String.Empty here, so assigning
			' Nothing also nulls the column.
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumCpda_cpdi)
			Else
				' Non-empty text is converted by the base class's SetIntegerAsString, and the
				' result is then assigned through the typed NumCpda_cpdi property.
				Me.NumCpda_cpdi = SetIntegerAsString(CType(Value, String))
			End If
		End Set
	End Property
	
	Public Overridable Property s_TipoImposto_cpdi As String
		Get
			If Me.IsColumnNull(ColumnNames.TipoImposto_cpdi) Then
				Return String.Empty
			End If
			Return GetByteAsString(MyBase.GetField(fields.TipoImposto_cpdi, ColumnNames.TipoImposto_cpdi))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.TipoImposto_cpdi)
			Else
				Me.TipoImposto_cpdi = SetByteAsString(CType(Value, String))
			End If
		End Set
	End Property
	
	Public Overridable Property s_CAP_cpdi As String
		Get
			If Me.IsColumnNull(ColumnNames.CAP_cpdi) Then
				Return String.Empty
			End If
			Return GetStringAsString(MyBase.GetField(fields.CAP_cpdi, ColumnNames.CAP_cpdi))
		End Get
		Set(ByVal Value As String)
			' Because an empty string becomes null, code that uses these string properties cannot
			' store an empty CAP_cpdi. Use the typed property for that.
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.CAP_cpdi)
			Else
				Me.CAP_cpdi = SetStringAsString(CType(Value, String))
			End If
		End Set
	End Property
	
	Public Overridable Property s_ValBase_cpdi As String
		Get
			If Me.IsColumnNull(ColumnNames.ValBase_cpdi) Then
				Return String.Empty
			End If
			Return GetDoubleAsString(MyBase.GetField(fields.ValBase_cpdi, ColumnNames.ValBase_cpdi))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.ValBase_cpdi)
			Else
				Me.ValBase_cpdi = SetDoubleAsString(CType(Value, String))
			End If
		End Set
	End Property
	
	Public Overridable Property s_PorcAliquotaImposto_cpdi As String
		Get
			If Me.IsColumnNull(ColumnNames.PorcAliquotaImposto_cpdi) Then
				Return String.Empty
			End If
			Return GetDoubleAsString(MyBase.GetField(fields.PorcAliquotaImposto_cpdi, ColumnNames.PorcAliquotaImposto_cpdi))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.PorcAliquotaImposto_cpdi)
			Else
				Me.PorcAliquotaImposto_cpdi = SetDoubleAsString(CType(Value, String))
			End If
		End Set
	End Property
	
	Public Overridable Property s_ValImposto_cpdi As String
		Get
			If Me.IsColumnNull(ColumnNames.ValImposto_cpdi) Then
				Return String.Empty
			End If
			Return GetDoubleAsString(MyBase.GetField(fields.ValImposto_cpdi, ColumnNames.ValImposto_cpdi))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.ValImposto_cpdi)
			Else
				Me.ValImposto_cpdi = SetDoubleAsString(CType(Value, String))
			End If
		End Set
	End Property
	
	Public Overridable Property s_HistLanc_cpdi As String
		Get
			If Me.IsColumnNull(ColumnNames.HistLanc_cpdi) Then
				Return String.Empty
			End If
			Return GetStringAsString(MyBase.GetField(fields.HistLanc_cpdi, ColumnNames.HistLanc_cpdi))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.HistLanc_cpdi)
			Else
				Me.HistLanc_cpdi = SetStringAsString(CType(Value, String))
			End If
		End Set
	End Property
	
#End Region	

#Region "Parameters"
	''' <summary>
	''' Each property calls the UAUADODBUtil factory again on every read instead of caching a
	''' Parameter. Its name, with the "@" prefix, is what the insert builder strips to get the
	''' column name.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class Parameters 
		
		Public Shared ReadOnly Property NumCpda_cpdi As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCpda_cpdi", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property TipoImposto_cpdi As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoImposto_cpdi", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property CAP_cpdi As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CAP_cpdi", SqlDbType.VarChar, 30)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValBase_cpdi As Parameter
			Get
				' The two value columns and the rate column are all declared as double parameters
				' but with different trailing arguments. Keep these in step with the column
				' definitions when changing them.
				Return UAUADODBUtil.CriaADODBAParameter("@ValBase_cpdi", DataTypeEnum.adDouble, 18, 2)
			End Get
		End Property
		
		Public Shared ReadOnly Property PorcAliquotaImposto_cpdi As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PorcAliquotaImposto_cpdi", DataTypeEnum.adDouble, 18, 15)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValImposto_cpdi As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValImposto_cpdi", DataTypeEnum.adDouble, 18, 2)
			End Get
		End Property
		
		Public Shared ReadOnly Property HistLanc_cpdi As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@HistLanc_cpdi", SqlDbType.VarChar, 500)
			End Get
		End Property
		
	End Class	
#End Region	
	
#Region "ColumnNames"
	
''' <summary>
''' Instance properties return the same text as the ColumnNames constants. The ComClass attribute
''' makes them reachable from COM clients, which cannot read the constants.
''' </summary>
<Microsoft.VisualBasic.ComClass()> _
	Public Class CustasProprietarioDivisaoApuracaoImpostoRetidoColumnNames
			
		Public ReadOnly Property NumCpda_cpdi As String
			Get
				Return "NumCpda_cpdi"
			End Get
		End Property

		Public ReadOnly Property TipoImposto_cpdi As String
			Get
				Return "TipoImposto_cpdi"
			End Get
		End Property

		Public ReadOnly Property CAP_cpdi As String
			Get
				Return "CAP_cpdi"
			End Get
		End Property

		Public ReadOnly Property ValBase_cpdi As String
			Get
				Return "ValBase_cpdi"
			End Get
		End Property

		Public ReadOnly Property PorcAliquotaImposto_cpdi As String
			Get
				Return "PorcAliquotaImposto_cpdi"
			End Get
		End Property

		Public ReadOnly Property ValImposto_cpdi As String
			Get
				Return "ValImposto_cpdi"
			End Get
		End Property

		Public ReadOnly Property HistLanc_cpdi As String
			Get
				Return "HistLanc_cpdi"
			End Get
		End Property
	End Class

	''' <summary>
	''' These constants are the column names used by GetField, IsColumnNull, SetColumnNull and the
	''' where, aggregate and join helpers. Renaming one changes the SQL that is generated.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames
		Public Const NumCpda_cpdi As String = "NumCpda_cpdi"
		Public Const TipoImposto_cpdi As String = "TipoImposto_cpdi"
		Public Const CAP_cpdi As String = "CAP_cpdi"
		Public Const ValBase_cpdi As String = "ValBase_cpdi"
		Public Const PorcAliquotaImposto_cpdi As String = "PorcAliquotaImposto_cpdi"
		Public Const ValImposto_cpdi As String = "ValImposto_cpdi"
		Public Const HistLanc_cpdi As String = "HistLanc_cpdi"
	End Class
#End Region	

#Region "Fields"
	''' <summary>
	''' A plain holder with one Field per column. It holds no logic; the base class's GetField works
	''' on these slots.
	''' </summary>
	Private Class MyFields
		Private _NumCpda_cpdi As Field
		Private _TipoImposto_cpdi As Field
		Private _CAP_cpdi As Field
		Private _ValBase_cpdi As Field
		Private _PorcAliquotaImposto_cpdi As Field
		Private _ValImposto_cpdi As Field
		Private _HistLanc_cpdi As Field

		Public Property NumCpda_cpdi As Field
			Get
				Return _NumCpda_cpdi
			End Get
			Set(ByVal Value As Field)
				_NumCpda_cpdi = Value
			End Set
		End Property

		Public Property TipoImposto_cpdi As Field
			Get
				Return _TipoImposto_cpdi
			End Get
			Set(ByVal Value As Field)
				_TipoImposto_cpdi = Value
			End Set
		End Property

		Public Property CAP_cpdi As Field
			Get
				Return _CAP_cpdi
			End Get
			Set(ByVal Value As Field)
				_CAP_cpdi = Value
			End Set
		End Property

		Public Property ValBase_cpdi As Field
			Get
				Return _ValBase_cpdi
			End Get
			Set(ByVal Value As Field)
				_ValBase_cpdi = Value
			End Set
		End Property

		Public Property PorcAliquotaImposto_cpdi As Field
			Get
				Return _PorcAliquotaImposto_cpdi
			End Get
			Set(ByVal Value As Field)
				_PorcAliquotaImposto_cpdi = Value
			End Set
		End Property

		Public Property ValImposto_cpdi As Field
			Get
				Return _ValImposto_cpdi
			End Get
			Set(ByVal Value As Field)
				_ValImposto_cpdi = Value
			End Set
		End Property

		Public Property HistLanc_cpdi As Field
			Get
				Return _HistLanc_cpdi
			End Get
			Set(ByVal Value As Field)
				_HistLanc_cpdi = Value
			End Set
		End Property
	End Class
#End Region
	
#Region "Join Clause"

    ''' <summary>
    ''' Wraps one JoinParameter taken from JoinsProxy. Conditions added through it live in that
    ''' parameter's JoinConditions dictionary, keyed by column name.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

		''' <summary>
		''' Built on first use around the same JoinParameter, so the tear-off and this clause change
		''' one shared set of conditions.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "JoinParameter TearOff's"
		''' <summary>
		''' Unlike the where tear-off, this one reuses an existing condition: it first looks up the
		''' column name in JoinConditions and creates and adds a condition only if none is there.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				_clause = clause
			End Sub

			Public ReadOnly Property NumCpda_cpdi() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("NumCpda_cpdi") Then
						where = _clause.JoinConditions.Item("NumCpda_cpdi")
					Else
						' The new condition uses the Equal operand and names this entity's table
						' as its last argument. It is stored under the key "NumCpda_cpdi", which
						' is what ContainsKey checks on the next read.
						where = New JoinCondition(ColumnNames.NumCpda_cpdi, Parameters.NumCpda_cpdi, "", WhereParameter.Operand.Equal, False, Nothing, "CustasProprietarioDivisaoApuracaoImpostoRetido")
						_clause.AddJoinCondition(where) 
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoImposto_cpdi() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("TipoImposto_cpdi") Then
						where = _clause.JoinConditions.Item("TipoImposto_cpdi")
					Else
						where = New JoinCondition(ColumnNames.TipoImposto_cpdi, Parameters.TipoImposto_cpdi, "", WhereParameter.Operand.Equal, False, Nothing, "CustasProprietarioDivisaoApuracaoImpostoRetido")
						_clause.AddJoinCondition(where) 
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CAP_cpdi() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("CAP_cpdi") Then
						where = _clause.JoinConditions.Item("CAP_cpdi")
					Else
						where = New JoinCondition(ColumnNames.CAP_cpdi, Parameters.CAP_cpdi, "", WhereParameter.Operand.Equal, False, Nothing, "CustasProprietarioDivisaoApuracaoImpostoRetido")
						_clause.AddJoinCondition(where) 
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ValBase_cpdi() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("ValBase_cpdi") Then
						where = _clause.JoinConditions.Item("ValBase_cpdi")
					Else
						where = New JoinCondition(ColumnNames.ValBase_cpdi, Parameters.ValBase_cpdi, "", WhereParameter.Operand.Equal, False, Nothing, "CustasProprietarioDivisaoApuracaoImpostoRetido")
						_clause.AddJoinCondition(where) 
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcAliquotaImposto_cpdi() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("PorcAliquotaImposto_cpdi") Then
						where = _clause.JoinConditions.Item("PorcAliquotaImposto_cpdi")
					Else
						where = New JoinCondition(ColumnNames.PorcAliquotaImposto_cpdi, Parameters.PorcAliquotaImposto_cpdi, "", WhereParameter.Operand.Equal, False, Nothing, "CustasProprietarioDivisaoApuracaoImpostoRetido")
						_clause.AddJoinCondition(where) 
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ValImposto_cpdi() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("ValImposto_cpdi") Then
						where = _clause.JoinConditions.Item("ValImposto_cpdi")
					Else
						where = New JoinCondition(ColumnNames.ValImposto_cpdi, Parameters.ValImposto_cpdi, "", WhereParameter.Operand.Equal, False, Nothing, "CustasProprietarioDivisaoApuracaoImpostoRetido")
						_clause.AddJoinCondition(where) 
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property HistLanc_cpdi() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("HistLanc_cpdi") Then
						where = _clause.JoinConditions.Item("HistLanc_cpdi")
					Else
						where = New JoinCondition(ColumnNames.HistLanc_cpdi, Parameters.HistLanc_cpdi, "", WhereParameter.Operand.Equal, False, Nothing, "CustasProprietarioDivisaoApuracaoImpostoRetido")
						_clause.AddJoinCondition(where) 
					End If
					Return where
				End Get
			End Property


			Private _clause As JoinParameter

		End Class
		#End Region	

		''' <summary>
		''' Adds a column from the joined table to the result, through the JoinParameter.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' Removes every result column added with AddResultColumn for this join.
		''' </summary>
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the shared dictionary and the seven cached conditions together. Otherwise a
		''' cached property would keep returning a condition that is no longer part of the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._NumCpda_cpdi_J = Nothing
			Me._TipoImposto_cpdi_J = Nothing
			Me._CAP_cpdi_J = Nothing
			Me._ValBase_cpdi_J = Nothing
			Me._PorcAliquotaImposto_cpdi_J = Nothing
			Me._ValImposto_cpdi_J = Nothing
			Me._HistLanc_cpdi_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition
			Dim joinCondition As JoinCondition

			Dim ColumnName As String

			If FromJoinClause Is Nothing Then
				ColumnName = ColumnParameter.Name.Replace("@", "")   
			Else
		    	ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If


			' If a condition with the same column name already exists, it is returned unchanged.
			' In that case the Operand argument of this call is ignored.
			If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
				joinCondition = Me._joinparameter.JoinConditions(ColumnName)
			Else

				' The operand comes from the caller, and the default is Equal. The table argument
				' is Nothing here, while the tear-off properties pass this entity's table name.
				joinCondition = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
										 
				Me._joinparameter.AddJoinCondition(joinCondition)

			End If

			Return joinCondition

		End Function

		''' <summary>
		''' Caches the tear-off result. Because the tear-off already reuses existing conditions,
		''' this only saves the dictionary lookup on later reads of this JoinClause.
		''' </summary>
		Public ReadOnly Property NumCpda_cpdi() As JoinCondition
			Get
				If _NumCpda_cpdi_J Is Nothing Then
					_NumCpda_cpdi_J = TearOff.NumCpda_cpdi
				End If
				Return _NumCpda_cpdi_J
			End Get
		End Property

		Public ReadOnly Property TipoImposto_cpdi() As JoinCondition
			Get
				If _TipoImposto_cpdi_J Is Nothing Then
					_TipoImposto_cpdi_J = TearOff.TipoImposto_cpdi
				End If
				Return _TipoImposto_cpdi_J
			End Get
		End Property

		Public ReadOnly Property CAP_cpdi() As JoinCondition
			Get
				If _CAP_cpdi_J Is Nothing Then
					_CAP_cpdi_J = TearOff.CAP_cpdi
				End If
				Return _CAP_cpdi_J
			End Get
		End Property

		Public ReadOnly Property ValBase_cpdi() As JoinCondition
			Get
				If _ValBase_cpdi_J Is Nothing Then
					_ValBase_cpdi_J = TearOff.ValBase_cpdi
				End If
				Return _ValBase_cpdi_J
			End Get
		End Property

		Public ReadOnly Property PorcAliquotaImposto_cpdi() As JoinCondition
			Get
				If _PorcAliquotaImposto_cpdi_J Is Nothing Then
					_PorcAliquotaImposto_cpdi_J = TearOff.PorcAliquotaImposto_cpdi
				End If
				Return _PorcAliquotaImposto_cpdi_J
			End Get
		End Property

		Public ReadOnly Property ValImposto_cpdi() As JoinCondition
			Get
				If _ValImposto_cpdi_J Is Nothing Then
					_ValImposto_cpdi_J = TearOff.ValImposto_cpdi
				End If
				Return _ValImposto_cpdi_J
			End Get
		End Property

		Public ReadOnly Property HistLanc_cpdi() As JoinCondition
			Get
				If _HistLanc_cpdi_J Is Nothing Then
					_HistLanc_cpdi_J = TearOff.HistLanc_cpdi
				End If
				Return _HistLanc_cpdi_J
			End Get
		End Property


		Private _NumCpda_cpdi_J As JoinCondition = Nothing
		Private _TipoImposto_cpdi_J As JoinCondition = Nothing
		Private _CAP_cpdi_J As JoinCondition = Nothing
		Private _ValBase_cpdi_J As JoinCondition = Nothing
		Private _PorcAliquotaImposto_cpdi_J As JoinCondition = Nothing
		Private _ValImposto_cpdi_J As JoinCondition = Nothing
		Private _HistLanc_cpdi_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	
	End Class

	''' <summary>
	''' The proxy is created lazily and handed to Query.SetJoins only on first access. Later reads
	''' return the same proxy without registering it again.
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

	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Looks up a join by its alias and returns Nothing when the alias is not in the list, so
		''' callers must check the result before using it.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					' Each lookup wraps the stored JoinParameter in a new JoinClause, so that
					' clause's cached conditions do not carry over between indexer calls. The
					' conditions themselves persist in the shared JoinParameter.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class
#End Region	
	
	''' <summary>
	''' Positions the cursor on the row at the zero-based Index. An Index at or past RowCount
	''' rewinds and then moves RowCount - 1 times, which leaves the cursor on the last row. An
	''' Index of zero or below stays on the first row. For example, with 5 rows, Index 2 makes
	''' two moves and lands on the third row, and Index 7 makes four moves and ends on the fifth.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		If (Index >= MyBase.RowCount) Then
            Me.Rewind()
            Dim i As Integer
			
			For i = 0 To MyBase.RowCount-2			
				Me.MoveNext()							
			Next i
		ElseIf (Index <= 0) Then
			Me.Rewind()
        Else
		    Me.Rewind()
            Dim i As Integer
		
			For i = 0 To Index-1
				Me.MoveNext()			
			Next i
			
        End If
	End Sub
	
	''' <summary>
	''' Runs the checks on the Info object. Throw without an argument rethrows the caught exception
	''' and keeps its original stack trace.
	''' </summary>
	Private sub ValidaDados(objCustasProprietarioDivisaoApuracaoImpostoRetidoInfo as CustasProprietarioDivisaoApuracaoImpostoRetidoInfo)
		Try
			
			ValidaDadosNotNull (ObjCustasProprietarioDivisaoApuracaoImpostoRetidoInfo)
		
        Catch ex as exception
            Throw
        End Try
    end Sub
    
    Private Sub ValidaDELETE(ByVal NumCpda_cpdi as Integer, ByVal TipoImposto_cpdi as Byte)
    End Sub
    
    ''' <summary>
    ''' Collects the name of each required column that is Nothing into mensagem, each followed by a
    ''' comma. A non-empty list raises ExceptionValoresInvalidos.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objCustasProprietarioDivisaoApuracaoImpostoRetidoInfo As CustasProprietarioDivisaoApuracaoImpostoRetidoInfo)
        Dim mensagem As String = ""
        Try
            
            ' CAP_cpdi is the only column checked here. The numeric columns are value types and
            ' cannot be Nothing, and HistLanc_cpdi may be null.
            If objCustasProprietarioDivisaoApuracaoImpostoRetidoInfo.CAP_cpdi Is Nothing Then
                mensagem = mensagem & "CAP_cpdi,"
            End If
            
            If mensagem <> "" Then
                ' When only CAP_cpdi is missing, the message passed is "CAP_cpdi," with the
                ' trailing comma added above.
                Throw New ExceptionValoresInvalidos("", mensagem)
            End If

        Catch ex As System.Exception
            Throw
        End Try
    End Sub
	
	''' <summary>
	''' Validates the Info object, then places the cursor on the row to fill. If rows are loaded and
	''' one already has the same key, that row is overwritten instead of a duplicate being added.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objCustasProprietarioDivisaoApuracaoImpostoRetidoInfo As CustasProprietarioDivisaoApuracaoImpostoRetidoInfo)
		Try
			ValidaDados(objCustasProprietarioDivisaoApuracaoImpostoRetidoInfo)
            If (Me.RowCount <> 0) Then ' significa que já existe um Loaded ?

                ' FindByPrimaryKey moves the view to the row with the Info object's key. EOF right
                ' afterwards means no such row exists, so a new one is appended.
                Me.FindByPrimaryKey(objCustasProprietarioDivisaoApuracaoImpostoRetidoInfo)
                If (Me.DefaultView.EOF) Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
			' All columns are copied onto whichever row is now current: either the new row or the
			' existing row with the same key.
			Me.NumCpda_cpdi = objCustasProprietarioDivisaoApuracaoImpostoRetidoInfo.NumCpda_cpdi
			Me.TipoImposto_cpdi = objCustasProprietarioDivisaoApuracaoImpostoRetidoInfo.TipoImposto_cpdi
			Me.CAP_cpdi = objCustasProprietarioDivisaoApuracaoImpostoRetidoInfo.CAP_cpdi
			Me.ValBase_cpdi = objCustasProprietarioDivisaoApuracaoImpostoRetidoInfo.ValBase_cpdi
			Me.PorcAliquotaImposto_cpdi = objCustasProprietarioDivisaoApuracaoImpostoRetidoInfo.PorcAliquotaImposto_cpdi
			Me.ValImposto_cpdi = objCustasProprietarioDivisaoApuracaoImpostoRetidoInfo.ValImposto_cpdi
			' A null HistLanc_cpdi in the Info object stays null in the row. Reading the typed
			' property instead would assign a value in place of the null.
			If objCustasProprietarioDivisaoApuracaoImpostoRetidoInfo.IsColumnNull(objCustasProprietarioDivisaoApuracaoImpostoRetidoInfo.ColumnNames().HistLanc_cpdi) Then
				MyBase.SetColumnNull (objCustasProprietarioDivisaoApuracaoImpostoRetidoInfo.ColumnNames().HistLanc_cpdi)
			Else
				Me.HistLanc_cpdi = objCustasProprietarioDivisaoApuracaoImpostoRetidoInfo.HistLanc_cpdi
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Only the CAP_cpdi check runs here. Writing the Info object's values is done by the base
	''' class's Insert.
	''' </summary>
	Public Overloads Sub Insert(ByVal objCustasProprietarioDivisaoApuracaoImpostoRetidoInfo As CustasProprietarioDivisaoApuracaoImpostoRetidoInfo)
		Try
			ValidaDados(objCustasProprietarioDivisaoApuracaoImpostoRetidoInfo)
			MyBase.Insert(objCustasProprietarioDivisaoApuracaoImpostoRetidoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Runs the same CAP_cpdi check as Insert before handing the Info object to the base class's
	''' Alter.
	''' </summary>
	Public Overloads Sub Alter(ByVal objCustasProprietarioDivisaoApuracaoImpostoRetidoInfo As CustasProprietarioDivisaoApuracaoImpostoRetidoInfo)
		Try
			ValidaDados(objCustasProprietarioDivisaoApuracaoImpostoRetidoInfo)
			MyBase.Alter(objCustasProprietarioDivisaoApuracaoImpostoRetidoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Builds an Info object that carries only the two key columns and passes it to the Info
	''' overload, which needs nothing beyond the key to delete.
	''' </summary>
	Public Overloads Sub Delete(ByVal NumCpda_cpdi as Integer, ByVal TipoImposto_cpdi as Byte)
		Try
			ValidaDELETE(NumCpda_cpdi, TipoImposto_cpdi)
			Dim obj As New CustasProprietarioDivisaoApuracaoImpostoRetidoInfo()
			obj.NumCpda_cpdi = NumCpda_cpdi
			obj.TipoImposto_cpdi = TipoImposto_cpdi
			Delete(obj)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Deletes through the base class first. If rows are loaded, it then removes the matching row
	''' from the local recordset as well, so the loaded data agrees with the table.
	''' </summary>
	Public Overloads Sub Delete(ByVal objCustasProprietarioDivisaoApuracaoImpostoRetidoInfo As CustasProprietarioDivisaoApuracaoImpostoRetidoInfo)
		Dim obj As New CustasProprietarioDivisaoApuracaoImpostoRetido()
		Try
			ValidaDELETE(objCustasProprietarioDivisaoApuracaoImpostoRetidoInfo.NumCpda_cpdi, objCustasProprietarioDivisaoApuracaoImpostoRetidoInfo.TipoImposto_cpdi)
			
			MyBase.Delete(objCustasProprietarioDivisaoApuracaoImpostoRetidoInfo)


            If (Me.RowCount <> 0) Then

                ' Saves the cursor position and filter, because FindByPrimaryKey moves the cursor.
                ' RestaurarPosicaoFiltro puts both back afterwards.
                Me.ArmazenarPosicaoEFiltro()

                Dim obj2 As CustasProprietarioDivisaoApuracaoImpostoRetidoInfo = New CustasProprietarioDivisaoApuracaoImpostoRetidoInfo()
                ' A fresh Info object with only the key columns is enough for FindByPrimaryKey to
                ' locate the row.
                obj2.NumCpda_cpdi = objCustasProprietarioDivisaoApuracaoImpostoRetidoInfo.NumCpda_cpdi
                obj2.TipoImposto_cpdi = objCustasProprietarioDivisaoApuracaoImpostoRetidoInfo.TipoImposto_cpdi

                Me.FindByPrimaryKey(obj2)
                If (Not Me.DefaultView.EOF) Then
                    ' Deletes only the current, matched row from the view. AcceptChanges then
                    ' commits that local removal, so the row is not sent to the database a second
                    ' time.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()

            End If

			
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
    ''' <summary>
    ''' Copies the current row into a new Info object. The object can be given to AddNew, Insert or
    ''' Alter, or the key values can be read from it for Delete.
    ''' </summary>
    Public Function GetInfoData() As CustasProprietarioDivisaoApuracaoImpostoRetidoInfo
        Dim obj As CustasProprietarioDivisaoApuracaoImpostoRetidoInfo = New CustasProprietarioDivisaoApuracaoImpostoRetidoInfo()
		' EOF or BOF is true when there is no current row. In that case a new info object with
		' default values is returned.
		If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF)Then
			obj.NumCpda_cpdi = Me.NumCpda_cpdi
			obj.TipoImposto_cpdi = Me.TipoImposto_cpdi
			obj.CAP_cpdi = Me.CAP_cpdi
			obj.ValBase_cpdi = Me.ValBase_cpdi
			obj.PorcAliquotaImposto_cpdi = Me.PorcAliquotaImposto_cpdi
			obj.ValImposto_cpdi = Me.ValImposto_cpdi
			' A null HistLanc_cpdi is left at the Info object's default instead of being read
			' through the typed property.
			If Not Me.IsColumnNull(ColumnNames.HistLanc_cpdi) Then
				obj.HistLanc_cpdi = Me.HistLanc_cpdi
			End If
        End If
        Return obj
    End Function


End Class
