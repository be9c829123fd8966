''' <summary>
''' Maps the DepreciacaoAno table onto an ADO recordset held by the SqlClientEntity base class, with
''' one typed and one string property per column. Rows arrive through LoadAll or LoadByPrimaryKey,
''' Item moves the cursor, and the properties or GetInfoData read the current row. Info-based
''' AddNew, Insert, Alter and Delete check the info object with ValidaDados before they hand it to
''' the base class. The insert, update and delete commands all build their parameters from the
''' shared Parameters class, so column order and types are defined there once. Where, Aggregate and
''' Joins are created lazily and register the conditions they build with the base Query, which
''' builds the dynamic SQL.
''' </summary>
Public MustInherit Class _DepreciacaoAno
		Inherits Talledex.UAU.DAL.SqlClientEntity

#Region " Constructors "
		Public Sub New() 
			' QuerySource is the table name used in every SQL text built in this class, and it is
			' the source key under which Where parameters are registered.
			Me.QuerySource = "DepreciacaoAno"
		End Sub 
#End Region

#Region " Add New "
		Public Overrides Sub AddNew()
			MyBase.AddNew()
												
		End Sub
#End Region

#Region " Quick Loads "
		''' <summary>
		''' Selects every row of the table. The parameter list is Nothing because the SQL text has
		''' no placeholders to bind.
		''' </summary>
		Public Function LoadAll() As Boolean

			Dim parametros As System.Collections.Specialized.ListDictionary = Nothing
			Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)

		End Function

		Public Overridable Function LoadByPrimaryKey(ByVal Ano_DepAno As System.Int16, ByVal NumPat_DepAno As System.Int32) As Boolean

			Dim parametros As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()
			Dim strWhere As String = ""
			 
			' ListDictionary enumerates in insertion order, so NumPat_DepAno comes before
			' Ano_DepAno wherever these entries are walked.
			parametros.Add(Parameters.NumPat_DepAno, NumPat_DepAno)
			parametros.Add(Parameters.Ano_DepAno, Ano_DepAno)

			Dim Declaration = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parametros)
			Declaration += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWhere
			strWhere = MyBase.GetWherePrimaryKey()
			Return MyBase.LoadFromSql(Declaration + strWhere, parametros, UAUADODB.CommandTypeEnum.adCmdText)

		End Function
#End Region

#Region " Column Names COM "
		''' <summary>
		''' This class exposes the column names as read-only properties for COM clients. A COM
		''' interface carries properties and methods but not the Const members of ColumnNames.
		''' </summary>
		<Microsoft.VisualBasic.ComClass()> _
		Public Class DepreciacaoAnoColumnNames

			Public ReadOnly Property NumPat_DepAno() As String
				Get
					Return ColumnNames.NumPat_DepAno
				End Get
			End Property

			Public ReadOnly Property Ano_DepAno() As String
				Get
					Return ColumnNames.Ano_DepAno
				End Get
			End Property

			Public ReadOnly Property Valor_DepAno() As String
				Get
					Return ColumnNames.Valor_DepAno
				End Get
			End Property

			Public ReadOnly Property UsrCad_DepAno() As String
				Get
					Return ColumnNames.UsrCad_DepAno
				End Get
			End Property

			Public ReadOnly Property DataCad_DepAno() As String
				Get
					Return ColumnNames.DataCad_DepAno
				End Get
			End Property

		End Class


		Private _columnNamesCOM As DepreciacaoAnoColumnNames
		''' <summary>
		''' Creates the names object on first call and returns that same instance on every later
		''' call.
		''' </summary>
		Public Function ColumnNamesCOM() As DepreciacaoAnoColumnNames
			If _columnNamesCOM Is Nothing Then
				_columnNamesCOM = New DepreciacaoAnoColumnNames()
			End If
			Return _columnNamesCOM
		End Function

		''' <summary>
		''' These constants are the single spelling of each column name. Properties, where,
		''' aggregate and join helpers all use them as keys, so renaming a column means changing it
		''' here.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class ColumnNames

			Public Const NumPat_DepAno As String = "NumPat_DepAno"
			Public Const Ano_DepAno As String = "Ano_DepAno"
			Public Const Valor_DepAno As String = "Valor_DepAno"
			Public Const UsrCad_DepAno As String = "UsrCad_DepAno"
			Public Const DataCad_DepAno As String = "DataCad_DepAno"

		End Class
#End Region

#Region "Properties"
		''' <summary>
		''' Each typed property passes two things to the base GetField: its cached Field slot from
		''' fields and its column name. It then reads or writes through the base accessor for its
		''' .NET type.
		''' </summary>
		Public Overridable Property NumPat_DepAno() As Int32
			Get
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumPat_DepAno, ColumnNames.NumPat_DepAno))
			End Get
			Set(ByVal Value As Int32)
				MyBase.SetInteger(MyBase.GetField(Me.fields.NumPat_DepAno, ColumnNames.NumPat_DepAno), Value)
			End Set
		End Property

		''' <summary>
		''' The type is Int16 to match the SmallInt parameter declared for this column in
		''' Parameters.
		''' </summary>
		Public Overridable Property Ano_DepAno() As System.Int16
			Get
				Return MyBase.GetShort(MyBase.GetField(Me.fields.Ano_DepAno, ColumnNames.Ano_DepAno))
			End Get
			Set(ByVal Value As System.Int16)
				MyBase.SetShort(MyBase.GetField(Me.fields.Ano_DepAno, ColumnNames.Ano_DepAno), Value)
			End Set
		End Property

		Public Overridable Property Valor_DepAno() As System.Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.Valor_DepAno, ColumnNames.Valor_DepAno))
			End Get
			Set(ByVal Value As System.Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.Valor_DepAno, ColumnNames.Valor_DepAno), Value)
			End Set
		End Property

		Public Overridable Property UsrCad_DepAno() As System.String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_DepAno, ColumnNames.UsrCad_DepAno))
			End Get
			Set(ByVal Value As System.String)
				MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_DepAno, ColumnNames.UsrCad_DepAno), Value)
			End Set
		End Property

		Public Overridable Property DataCad_DepAno() As System.DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_DepAno, ColumnNames.DataCad_DepAno))
			End Get
			Set(ByVal Value As System.DateTime)
				MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_DepAno, ColumnNames.DataCad_DepAno), Value)
			End Set
		End Property


#End Region

#Region " String Propertes "

		''' <summary>
		''' Each s_ property turns a null column into String.Empty on read. On write, String.Empty
		''' turns back into a null column, so an empty string round-trips as null rather than as
		''' zero or a blank value.
		''' </summary>
		Public Overridable Property s_NumPat_DepAno() As String
			Get
				If Me.IsColumnNull(ColumnNames.NumPat_DepAno) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumPat_DepAno, ColumnNames.NumPat_DepAno))
				End If
			End Get
			Set(ByVal Value As String)
				' The VB = operator treats Nothing as an empty string, so assigning Nothing also
				' makes the column null.
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.NumPat_DepAno)
				Else
					' Non-empty text is converted by the base SetIntegerAsString and then stored
					' through the typed property, so it takes the same write path as a direct
					' numeric assignment.
					Me.NumPat_DepAno = MyBase.SetIntegerAsString(Value)
				End If
			End Set
		End Property
		Public Overridable Property s_Ano_DepAno() As String
			Get
				If Me.IsColumnNull(ColumnNames.Ano_DepAno) Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Ano_DepAno, ColumnNames.Ano_DepAno))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Ano_DepAno)
				Else
					Me.Ano_DepAno = MyBase.SetShortAsString(Value)
				End If
			End Set
		End Property
		Public Overridable Property s_Valor_DepAno() As String
			Get
				If Me.IsColumnNull(ColumnNames.Valor_DepAno) Then
					Return String.Empty
				Else
					Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Valor_DepAno, ColumnNames.Valor_DepAno))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Valor_DepAno)
				Else
					Me.Valor_DepAno = MyBase.SetDoubleAsString(Value)
				End If
			End Set
		End Property
		Public Overridable Property s_UsrCad_DepAno() As String
			Get
				If Me.IsColumnNull(ColumnNames.UsrCad_DepAno) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_DepAno, ColumnNames.UsrCad_DepAno))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.UsrCad_DepAno)
				Else
					Me.UsrCad_DepAno = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property
		Public Overridable Property s_DataCad_DepAno() As String
			Get
				If Me.IsColumnNull(ColumnNames.DataCad_DepAno) Then
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_DepAno, ColumnNames.DataCad_DepAno))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.DataCad_DepAno)
				Else
					Me.DataCad_DepAno = MyBase.SetDateTimeAsString(Value)
				End If
			End Set
		End Property

#End Region

#Region "Fields"
		''' <summary>
		''' Each entity instance has its own MyFields, holding one Field slot per column that is
		''' handed to GetField on every property access.
		''' </summary>
		Private fields As MyFields = New MyFields()
		Private Class MyFields
			Public Property NumPat_DepAno() As UAUADODB.Field
				Get
					Return _NumPat_DepAno
				End Get
				Set(ByVal Value As UAUADODB.Field)
					_NumPat_DepAno = Value
				End Set
			End Property
			Public Property Ano_DepAno() As UAUADODB.Field
				Get
					Return _Ano_DepAno
				End Get
				Set(ByVal Value As UAUADODB.Field)
					_Ano_DepAno = Value
				End Set
			End Property
			Public Property Valor_DepAno() As UAUADODB.Field
				Get
					Return _Valor_DepAno
				End Get
				Set(ByVal Value As UAUADODB.Field)
					_Valor_DepAno = Value
				End Set
			End Property
			Public Property UsrCad_DepAno() As UAUADODB.Field
				Get
					Return _UsrCad_DepAno
				End Get
				Set(ByVal Value As UAUADODB.Field)
					_UsrCad_DepAno = Value
				End Set
			End Property
			Public Property DataCad_DepAno() As UAUADODB.Field
				Get
					Return _DataCad_DepAno
				End Get
				Set(ByVal Value As UAUADODB.Field)
					_DataCad_DepAno = Value
				End Set
			End Property

			Private _NumPat_DepAno As UAUADODB.Field
			Private _Ano_DepAno As UAUADODB.Field
			Private _Valor_DepAno As UAUADODB.Field
			Private _UsrCad_DepAno As UAUADODB.Field
			Private _DataCad_DepAno As UAUADODB.Field

		End Class
#End Region

#Region "Where Clause"
		''' <summary>
		''' Builds equality conditions for the entity's query. Each column property caches one
		''' WhereParameter, so repeated reads of Where.NumPat_DepAno return the same object and
		''' register it only once.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class WhereClause

			Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
				Me._entity = entity
			End Sub

			''' <summary>
			''' The tear-off object is created once per WhereClause. Each of its properties creates
			''' and registers a new WhereParameter on every read, so reading TearOff directly is the
			''' way to put two conditions on the same column.
			''' </summary>
			Public ReadOnly Property TearOff() As TearOffWhereParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffWhereParameter(Me)
					End If

					Return _tearOff
				End Get
			End Property

			''' <summary>
			''' The first read goes through TearOff and so registers the parameter with the query.
			''' Later reads return the cached object without registering again.
			''' </summary>
			Public ReadOnly Property NumPat_DepAno() As Talledex.UAU.DAL.WhereParameter
				Get 
					If _NumPat_DepAno_W Is Nothing Then
						_NumPat_DepAno_W = TearOff.NumPat_DepAno
					End If
					Return _NumPat_DepAno_W
				End Get
			End Property
			Public ReadOnly Property Ano_DepAno() As Talledex.UAU.DAL.WhereParameter
				Get 
					If _Ano_DepAno_W Is Nothing Then
						_Ano_DepAno_W = TearOff.Ano_DepAno
					End If
					Return _Ano_DepAno_W
				End Get
			End Property
			Public ReadOnly Property Valor_DepAno() As Talledex.UAU.DAL.WhereParameter
				Get 
					If _Valor_DepAno_W Is Nothing Then
						_Valor_DepAno_W = TearOff.Valor_DepAno
					End If
					Return _Valor_DepAno_W
				End Get
			End Property
			Public ReadOnly Property UsrCad_DepAno() As Talledex.UAU.DAL.WhereParameter
				Get 
					If _UsrCad_DepAno_W Is Nothing Then
						_UsrCad_DepAno_W = TearOff.UsrCad_DepAno
					End If
					Return _UsrCad_DepAno_W
				End Get
			End Property
			Public ReadOnly Property DataCad_DepAno() As Talledex.UAU.DAL.WhereParameter
				Get 
					If _DataCad_DepAno_W Is Nothing Then
						_DataCad_DepAno_W = TearOff.DataCad_DepAno
					End If
					Return _DataCad_DepAno_W
				End Get
			End Property

			Private _NumPat_DepAno_W As Talledex.UAU.DAL.WhereParameter = Nothing
			Private _Ano_DepAno_W As Talledex.UAU.DAL.WhereParameter = Nothing
			Private _Valor_DepAno_W As Talledex.UAU.DAL.WhereParameter = Nothing
			Private _UsrCad_DepAno_W As Talledex.UAU.DAL.WhereParameter = Nothing
			Private _DataCad_DepAno_W As Talledex.UAU.DAL.WhereParameter = Nothing

			''' <summary>
			''' Clears the cached parameters so the next read of a property registers a fresh one.
			''' It also flushes all where parameters from the query, including ones added directly
			''' through TearOff.
			''' </summary>
			Public Sub WhereClauseReset()

			_NumPat_DepAno_W = Nothing
			_Ano_DepAno_W = Nothing
			_Valor_DepAno_W = Nothing
			_UsrCad_DepAno_W = Nothing
			_DataCad_DepAno_W = Nothing
				Me._entity.Query.FlushWhereParameters()

			End Sub
	
			Private _entity As Talledex.UAU.DAL.BusinessEntity
			Private _tearOff As TearOffWhereParameter

		''' <summary>
		''' This class is nested inside WhereClause, which lets it reach the private _entity field
		''' through _clause.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property NumPat_DepAno() As Talledex.UAU.DAL.WhereParameter
				Get
					' The operand always starts as Equal. The parameter is registered under the
					' entity's QuerySource before it is returned, so the caller only needs to set
					' its value or change its operand.
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumPat_DepAno, Parameters.NumPat_DepAno, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Ano_DepAno() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Ano_DepAno, Parameters.Ano_DepAno, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_DepAno() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Valor_DepAno, Parameters.Valor_DepAno, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_DepAno() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.UsrCad_DepAno, Parameters.UsrCad_DepAno, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_DepAno() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataCad_DepAno, Parameters.DataCad_DepAno, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Private _clause as WhereClause
		End Class
		End Class
#End Region	

#Region "Aggregate Clause"
		''' <summary>
		''' Works like WhereClause, but for aggregate parameters. Cached properties register once,
		''' TearOff registers on every read, and AggregateClauseReset clears both the caches and the
		''' query's aggregate list.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class AggregateClause

			Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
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

			Public ReadOnly Property NumPat_DepAno() As Talledex.UAU.DAL.AggregateParameter
				Get
					If _NumPat_DepAno_W Is Nothing Then
						_NumPat_DepAno_W = TearOff.NumPat_DepAno
					End If
					Return _NumPat_DepAno_W
				End Get
			End Property

			Public ReadOnly Property Ano_DepAno() As Talledex.UAU.DAL.AggregateParameter
				Get
					If _Ano_DepAno_W Is Nothing Then
						_Ano_DepAno_W = TearOff.Ano_DepAno
					End If
					Return _Ano_DepAno_W
				End Get
			End Property

			Public ReadOnly Property Valor_DepAno() As Talledex.UAU.DAL.AggregateParameter
				Get
					If _Valor_DepAno_W Is Nothing Then
						_Valor_DepAno_W = TearOff.Valor_DepAno
					End If
					Return _Valor_DepAno_W
				End Get
			End Property

			Public ReadOnly Property UsrCad_DepAno() As Talledex.UAU.DAL.AggregateParameter
				Get
					If _UsrCad_DepAno_W Is Nothing Then
						_UsrCad_DepAno_W = TearOff.UsrCad_DepAno
					End If
					Return _UsrCad_DepAno_W
				End Get
			End Property

			Public ReadOnly Property DataCad_DepAno() As Talledex.UAU.DAL.AggregateParameter
				Get
					If _DataCad_DepAno_W Is Nothing Then
						_DataCad_DepAno_W = TearOff.DataCad_DepAno
					End If
					Return _DataCad_DepAno_W
				End Get
			End Property

			Private _NumPat_DepAno_W As Talledex.UAU.DAL.AggregateParameter = Nothing
			Private _Ano_DepAno_W As Talledex.UAU.DAL.AggregateParameter = Nothing
			Private _Valor_DepAno_W As Talledex.UAU.DAL.AggregateParameter = Nothing
			Private _UsrCad_DepAno_W As Talledex.UAU.DAL.AggregateParameter = Nothing
			Private _DataCad_DepAno_W As Talledex.UAU.DAL.AggregateParameter = Nothing

			Public Sub AggregateClauseReset()

		_NumPat_DepAno_W = Nothing
		_Ano_DepAno_W = Nothing
		_Valor_DepAno_W = Nothing
		_UsrCad_DepAno_W = Nothing
		_DataCad_DepAno_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

			End Sub
			
			Private _entity As Talledex.UAU.DAL.BusinessEntity
			Private _tearOff As TearOffAggregateParameter

		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property NumPat_DepAno() As Talledex.UAU.DAL.AggregateParameter
				Get
					' Unlike where parameters, aggregate parameters are added without a source
					' name and carry no operand.
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumPat_DepAno, Parameters.NumPat_DepAno)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Ano_DepAno() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Ano_DepAno, Parameters.Ano_DepAno)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_DepAno() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Valor_DepAno, Parameters.Valor_DepAno)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_DepAno() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.UsrCad_DepAno, Parameters.UsrCad_DepAno)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_DepAno() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DataCad_DepAno, Parameters.DataCad_DepAno)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Private _clause as AggregateClause
		End Class
		End Class
#End Region	

		''' <summary>
		''' Each entity lazily builds one WhereClause bound to itself. All where conditions for this
		''' entity therefore accumulate in the same base Query.
		''' </summary>
		Public ReadOnly Property Where() As WhereClause
			Get
				If _whereClause Is Nothing Then
					_whereClause = new WhereClause(Me)
				End If
				Return _whereClause
			End Get
		End Property

		Public ReadOnly Property Aggregate() As AggregateClause
			Get
				If _aggregateClause Is Nothing Then
					_aggregateClause = New AggregateClause(Me)
				End If
				Return _aggregateClause
			End Get
		End Property


		Private _whereClause As WhereClause = Nothing
		Private _aggregateClause As AggregateClause = Nothing

#Region "Insert, Update, Delete"
		
		''' <summary>
		''' Builds the INSERT text from the parameters CreateParameters appended. The column list
		''' and the ? list come from the same loop, so each positional placeholder binds to the
		''' column in the same position.
		''' </summary>
		Protected Overrides Function GetInsertCommand() As UAUADODB.Command
	
			Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
			Dim colunas As System.Text.StringBuilder = New System.Text.StringBuilder()
			Dim parametros As System.Text.StringBuilder = New System.Text.StringBuilder()

			cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
			Me.CreateParameters(cmd)
			Dim c As UAUADODB.Parameter

			For Each c In cmd.Parameters
				colunas.Append("[")
				' The column name is the parameter name with "@" removed, so a parameter is only
				' valid here if its name is "@" plus the exact column name.
				colunas.Append(c.Name.Replace("@", ""))
				colunas.Append("],")
				parametros.Append("?,")
			Next

			' With the five parameters, this gives INSERT INTO [DepreciacaoAno]
			' ([NumPat_DepAno],[Ano_DepAno],[Valor_DepAno],[UsrCad_DepAno],[DataCad_DepAno])
			' VALUES (?,?,?,?,?). The ToString(0, Length - 1) calls drop the trailing commas.
			cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
					Me.QuerySource, _
					colunas.ToString(0, colunas.Length - 1), _
					parametros.ToString(0, parametros.Length - 1))

		Return cmd	

	End Function
 
		''' <summary>
		''' Appends all five parameters in CreateParameters order and lets the base GetSQLUpdate
		''' build the statement text from that collection.
		''' </summary>
		Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

			Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
			cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
			Me.CreateParameters(cmd)
			cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters) 

		Return cmd	

	End Function

		''' <summary>
		''' Only the two key parameters are appended. The delete text is the declaration produced
		''' from them followed by the DELETE with the key condition from GetWherePrimaryKey.
		''' </summary>
		Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

			Dim Colunas As System.Text.StringBuilder = New System.Text.StringBuilder()

			Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

			cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText	
			
			cmd.Parameters.Append (Parameters.NumPat_DepAno)
			cmd.Parameters.Append (Parameters.Ano_DepAno)
		
			' CommandText starts out as the declaration text, and the With block then appends the
			' DELETE to it with +=, so this assignment must come first.
			cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

			With cmd 
				.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
			End With


		Return cmd

	End Function

		''' <summary>
		''' Each shared property calls the factory again on every read. The class keeps no fields,
		''' so every command gets parameters built from these same names, types and sizes.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class Parameters
			Public Shared ReadOnly Property NumPat_DepAno() As UAUADODB.Parameter
				Get
					Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumPat_DepAno", System.Data.SqlDbType.Int, 0)
				End Get
			End Property
			Public Shared ReadOnly Property Ano_DepAno() As UAUADODB.Parameter
				Get
					Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Ano_DepAno", System.Data.SqlDbType.SmallInt, 0)
				End Get
			End Property
			Public Shared ReadOnly Property Valor_DepAno() As UAUADODB.Parameter
				Get
					' This parameter alone is built with the ADO DataTypeEnum and passes two size
					' arguments, 18 and 6. The other four use SqlDbType with a single size.
					Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Valor_DepAno", UAUADODB.DataTypeEnum.adDouble, 18, 6)
				End Get
			End Property
			Public Shared ReadOnly Property UsrCad_DepAno() As UAUADODB.Parameter
				Get
					' The value 8 is passed as the size of this VarChar parameter.
					Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_DepAno", System.Data.SqlDbType.VarChar, 8)
				End Get
			End Property
			Public Shared ReadOnly Property DataCad_DepAno() As UAUADODB.Parameter
				Get
					Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_DepAno", System.Data.SqlDbType.DateTime, 0)
				End Get
			End Property
		End Class	
#End Region	

#Region "Helper Functions"


		''' <summary>
		''' This append order fixes the column order of the INSERT column list and of the parameters
		''' passed to GetSQLUpdate.
		''' </summary>
		Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
	
            cmd.Parameters.Append (Parameters.NumPat_DepAno)
            cmd.Parameters.Append (Parameters.Ano_DepAno)
            cmd.Parameters.Append (Parameters.Valor_DepAno)
            cmd.Parameters.Append (Parameters.UsrCad_DepAno)
            cmd.Parameters.Append (Parameters.DataCad_DepAno)

		Return
		
	End Sub

	''' <summary>
	''' Supplies the key column names to the base class, with Ano_DepAno listed before
	''' NumPat_DepAno.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String(){ColumnNames.Ano_DepAno, ColumnNames.NumPat_DepAno}
	End Function

		Public Sub Item(ByVal [Index] As Int32)
			'Posiciona no item de indice desejado.
			Dim Cont As Integer
			' An Index at or past RowCount advances to the last row, leaving the cursor there.
			' An Index at or below zero stays on the first row. Otherwise the index is
			' zero-based: Index 3 rewinds and advances three times, landing on the fourth row.
			' Every call starts over from the first row.
			If [Index] >= MyBase.RowCount Then
				' With an empty recordset, any Index of zero or more lands here, and the loop from
				' 0 to -2 runs no times.
				MyBase.Rewind()
				For Cont = 0 To (MyBase.RowCount - 2)
					MyBase.MoveNext()
				Next
				Exit Sub
			ElseIf [Index] <= 0 Then
				MyBase.Rewind()
				Exit Sub
			End If
			MyBase.Rewind()
			For Cont = 0 To ([Index] - 1)
				MyBase.MoveNext()
			Next
		End Sub

#End Region

#Region "Dynamic Query"

		''' <summary>
		''' On first access this creates the join list and hands it to the base Query with SetJoins.
		''' Joins added through this proxy therefore become part of the entity's dynamic query.
		''' </summary>
		Public ReadOnly Property Joins() As JoinsProxy
			Get
				If _joins Is Nothing Then
					_joins = New JoinsProxy()
					MyBase.Query.SetJoins(Me._joins)
				End If

				Return Me._joins
			End Get
		End Property

		Private _joins As JoinsProxy = Nothing

		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class JoinsProxy
			Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

			''' <summary>
			''' Shadows the base indexer to wrap the stored JoinParameter. Each lookup returns a new
			''' JoinClause, so its cached condition fields start empty; an alias that is not in the
			''' list returns Nothing.
			''' </summary>
			Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias as String) As JoinClause
				Get
					If Me.Contains(JoinedAlias) Then
						Return New JoinClause(MyBase.Item(JoinedAlias))
					Else
						Return Nothing
					End If
				End Get
			End Property
	
		End Class

		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class JoinClause

			''' <summary>
			''' The JoinClause holds no conditions of its own. Every condition is stored in, and
			''' looked up from, the wrapped JoinParameter's JoinConditions.
			''' </summary>
			Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
				Me._joinparameter = JParameter
			End Sub
		
			Public ReadOnly Property TearOff() As TearOffJoinParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffJoinParameter(Me._joinparameter)
					End If

					Return _tearOff
				End Get
			End Property

			''' <summary>
			''' Adds a column of the joined table to the query's result columns.
			''' </summary>
			Public Sub AddResultColumn(ColumnName As String)
				Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
			End Sub

			Public Sub ClearResultColumn()
				Me._joinparameter.ClearResultColumnFromJoinedTable()
			End Sub
		
			''' <summary>
			''' Empties the join's conditions and resets the cached fields, so the next property
			''' read creates a fresh condition instead of returning a removed one.
			''' </summary>
			Protected Sub ClearJoinConditions()
				Me._joinparameter.JoinConditions.Clear()
				Me._NumPat_DepAno_J = Nothing
				Me._Ano_DepAno_J = Nothing
				Me._Valor_DepAno_J = Nothing
				Me._UsrCad_DepAno_J = Nothing
				Me._DataCad_DepAno_J = Nothing
			End Sub
		
			''' <summary>
			''' Returns the condition keyed by the column name. With no FromJoinClause the key is
			''' the bare column name, such as "Ano_DepAno"; with a clause aliased P it is
			''' "[P].[Ano_DepAno]".
			''' </summary>
			Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
				Dim condition as Talledex.UAU.DAL.JoinCondition = Nothing
				Dim strParam As String

				If FromJoinClause Is Nothing Then
					strParam = ColumnParameter.Name.Replace("@", "")
				Else
					strParam = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
				End If

				' When a condition with this key already exists, it is returned unchanged and the
				' Operand argument is ignored.
				If Me._joinparameter.JoinConditions.ContainsKey(strParam) Then
					condition = Me._joinparameter.JoinConditions.Item(strParam)
				Else
					condition = new Talledex.UAU.DAL.JoinCondition(strParam, ColumnParameter, "", Operand, False, Nothing, Nothing)
					Me._joinparameter.AddJoinCondition(condition)
				End If

				Return condition

			End Function

			''' <summary>
			''' The condition is cached per JoinClause instance only. Because the indexer returns a
			''' new JoinClause each time, a later lookup finds the existing condition through the
			''' key check in TearOffJoinParameter.
			''' </summary>
			Public ReadOnly Property NumPat_DepAno() As Talledex.UAU.DAL.JoinCondition
				Get
					If _NumPat_DepAno_J Is Nothing Then
						_NumPat_DepAno_J = TearOff.NumPat_DepAno
					End If
					Return _NumPat_DepAno_J
				End Get
			End Property

			Public ReadOnly Property Ano_DepAno() As Talledex.UAU.DAL.JoinCondition
				Get
					If _Ano_DepAno_J Is Nothing Then
						_Ano_DepAno_J = TearOff.Ano_DepAno
					End If
					Return _Ano_DepAno_J
				End Get
			End Property

			Public ReadOnly Property Valor_DepAno() As Talledex.UAU.DAL.JoinCondition
				Get
					If _Valor_DepAno_J Is Nothing Then
						_Valor_DepAno_J = TearOff.Valor_DepAno
					End If
					Return _Valor_DepAno_J
				End Get
			End Property

			Public ReadOnly Property UsrCad_DepAno() As Talledex.UAU.DAL.JoinCondition
				Get
					If _UsrCad_DepAno_J Is Nothing Then
						_UsrCad_DepAno_J = TearOff.UsrCad_DepAno
					End If
					Return _UsrCad_DepAno_J
				End Get
			End Property

			Public ReadOnly Property DataCad_DepAno() As Talledex.UAU.DAL.JoinCondition
				Get
					If _DataCad_DepAno_J Is Nothing Then
						_DataCad_DepAno_J = TearOff.DataCad_DepAno
					End If
					Return _DataCad_DepAno_J
				End Get
			End Property

			Private _NumPat_DepAno_J As Talledex.UAU.DAL.JoinCondition = Nothing
			Private _Ano_DepAno_J As Talledex.UAU.DAL.JoinCondition = Nothing
			Private _Valor_DepAno_J As Talledex.UAU.DAL.JoinCondition = Nothing
			Private _UsrCad_DepAno_J As Talledex.UAU.DAL.JoinCondition = Nothing
			Private _DataCad_DepAno_J As Talledex.UAU.DAL.JoinCondition = Nothing

			Private _joinparameter As Talledex.UAU.DAL.JoinParameter
			Private _tearOff As TearOffJoinParameter

		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
				Me._clause = clause
			End Sub
		
			''' <summary>
			''' The condition is keyed by the bare column name, which is the same key
			''' AddJoinCondition builds for Nothing plus Parameters.NumPat_DepAno. Both paths
			''' therefore share one condition, and a second read never adds a duplicate.
			''' </summary>
			Public ReadOnly Property NumPat_DepAno() As Talledex.UAU.DAL.JoinCondition
				Get
					dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumPat_DepAno) Then
					
						where = Me._clause.JoinConditions.Item(ColumnNames.NumPat_DepAno)
					Else
						' The table name passed to the condition is written as a literal, not read
						' from QuerySource.
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumPat_DepAno, Parameters.NumPat_DepAno, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DepreciacaoAno")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Ano_DepAno() As Talledex.UAU.DAL.JoinCondition
				Get
					dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Ano_DepAno) Then
					
						where = Me._clause.JoinConditions.Item(ColumnNames.Ano_DepAno)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Ano_DepAno, Parameters.Ano_DepAno, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DepreciacaoAno")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_DepAno() As Talledex.UAU.DAL.JoinCondition
				Get
					dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Valor_DepAno) Then
					
						where = Me._clause.JoinConditions.Item(ColumnNames.Valor_DepAno)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Valor_DepAno, Parameters.Valor_DepAno, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DepreciacaoAno")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_DepAno() As Talledex.UAU.DAL.JoinCondition
				Get
					dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_DepAno) Then
					
						where = Me._clause.JoinConditions.Item(ColumnNames.UsrCad_DepAno)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.UsrCad_DepAno, Parameters.UsrCad_DepAno, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DepreciacaoAno")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_DepAno() As Talledex.UAU.DAL.JoinCondition
				Get
					dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_DepAno) Then
					
						where = Me._clause.JoinConditions.Item(ColumnNames.DataCad_DepAno)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DataCad_DepAno, Parameters.DataCad_DepAno, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DepreciacaoAno")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Private _clause as Talledex.UAU.DAL.JoinParameter

		End Class
	End Class
#End Region

#Region "Validações Save"
	''' <summary>
	''' Runs the checks that must pass before AddNew, Insert or Alter use the info object. Throw
	''' with no argument rethrows the exception with its original stack trace.
	''' </summary>
	Private Sub ValidaDados( objDepreciacaoAnoInfo as DepreciacaoAnoInfo)
		Try
			ValidaDadosNotNull(objDepreciacaoAnoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Ano_DepAno As short, ByVal NumPat_DepAno As Int32)
	End Sub

	''' <summary>
	''' Checks the two columns whose values are not numeric. The names of every field that fails are
	''' collected first, so a single exception reports all of them.
	''' </summary>
	Private Sub ValidaDadosNotNull( objDepreciacaoAnoInfo As DepreciacaoAnoInfo)

		Dim strCampos As String = ""

		Try

			' A Nothing user name counts as missing. An empty string passes this check.
			if(objDepreciacaoAnoInfo.UsrCad_DepAno Is Nothing) Then strCampos &= "UsrCad_DepAno,"
			' A DataCad_DepAno equal to the date parsed from this literal is treated as unset.
			if(objDepreciacaoAnoInfo.DataCad_DepAno = CDate("#12:00:00 AM#")) Then strCampos &= "DataCad_DepAno,"

			' When both fields are missing, the list passed is "UsrCad_DepAno,DataCad_DepAno," and
			' it keeps its trailing comma.
			If(strCampos <> "") Then Throw New ExceptionValoresInvalidos("", strCampos)

		Catch ex as Exception
			Throw
		End Try

	End Sub
#End Region

#Region "AddNew"
	''' <summary>
	''' Validates first, so invalid info changes nothing in the recordset. It then either adds a row
	''' or reuses a matching one and copies all five values into the current row.
	''' </summary>
	Public Overloads Sub AddNew(objDepreciacaoAnoInfo As DepreciacaoAnoInfo)

		Dim intRowCount As Int32

		Try
			ValidaDados(objDepreciacaoAnoInfo)
			intRowCount = MyBase.RowCount
			' With no rows loaded there is nothing to match against, so a new row is always added.
			If intRowCount <> 0 Then
				MyBase.FindByPrimaryKey(objDepreciacaoAnoInfo)
				' EOF after FindByPrimaryKey means no row matched, so a new row is added.
				' Otherwise no row is added, and the assignments below overwrite whichever row is
				' current, which makes a repeated key an update.
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' All five columns are written through the typed properties, including the key columns
			' of a row that was matched.
			Me.NumPat_DepAno = objDepreciacaoAnoInfo.NumPat_DepAno
			Me.Ano_DepAno = objDepreciacaoAnoInfo.Ano_DepAno
			Me.Valor_DepAno = objDepreciacaoAnoInfo.Valor_DepAno
			Me.UsrCad_DepAno = objDepreciacaoAnoInfo.UsrCad_DepAno
			Me.DataCad_DepAno = objDepreciacaoAnoInfo.DataCad_DepAno
	
		Catch ex As Exception	
		
			Throw

		End Try

	End Sub
#End Region

#Region "Insert/Update"
	''' <summary>
	''' Validates, then hands the info object to the base Insert, which does the database work.
	''' </summary>
	Public Sub Insert(objDepreciacaoAnoInfo As DepreciacaoAnoInfo)

		Try
			ValidaDados(objDepreciacaoAnoInfo)
			MyBase.Insert(objDepreciacaoAnoInfo)
		Catch ex As Exception	
			Throw
		End Try
	End Sub

	''' <summary>
	''' Uses the same validation as Insert before the base Alter is called.
	''' </summary>
	Public Sub Alter(objDepreciacaoAnoInfo As DepreciacaoAnoInfo)

		Try
			ValidaDados(objDepreciacaoAnoInfo)
			MyBase.Alter(objDepreciacaoAnoInfo)
		Catch ex As Exception	
			Throw
		End Try

	End Sub
#End Region

#Region "Delete"
	''' <summary>
	''' Builds an info object holding only the two key values and delegates to the info-based
	''' overload. The other fields stay at their defaults, which is enough for a delete by key.
	''' </summary>
	Public Sub Delete(ByVal Ano_DepAno As short, ByVal NumPat_DepAno As Int32)
		Try
			ValidaDELETE(Ano_DepAno, NumPat_DepAno)
			Dim objDepreciacaoAnoInfo As DepreciacaoAnoInfo = New DepreciacaoAnoInfo()
			objDepreciacaoAnoInfo.NumPat_DepAno = NumPat_DepAno
			objDepreciacaoAnoInfo.Ano_DepAno = Ano_DepAno
			Delete(objDepreciacaoAnoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes the row through the base class, then removes the same row from the loaded recordset
	''' so the in-memory data matches the table.
	''' </summary>
	Public Sub Delete(objDepreciacaoAnoInfo As DepreciacaoAnoInfo)
		Dim objTemp As DepreciacaoAno = New DepreciacaoAno()
		Dim objTempInfo As DepreciacaoAnoInfo

		Try
			ValidaDELETE(objDepreciacaoAnoInfo.Ano_DepAno, objDepreciacaoAnoInfo.NumPat_DepAno)
			MyBase.Delete(objDepreciacaoAnoInfo)			
			' This step is skipped when nothing is loaded, because there is then no in-memory row
			' to remove.
			If MyBase.RowCount <> 0 Then
				' The position and filter are saved before FindByPrimaryKey moves the cursor, and
				' restored afterwards, so the caller's view is unchanged apart from the removed
				' row.
				MyBase.ArmazenarPosicaoEFiltro()
				objTempInfo = New DepreciacaoAnoInfo()
				objTempInfo.NumPat_DepAno = objDepreciacaoAnoInfo.NumPat_DepAno
				objTempInfo.Ano_DepAno = objDepreciacaoAnoInfo.Ano_DepAno
				' A fresh info object carrying only the two key values is used for the lookup.
				MyBase.FindByPrimaryKey(objTempInfo)
				If Not Me.DefaultView.EOF Then
					' The delete is skipped when the lookup reaches EOF, meaning the row was not
					' loaded.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					'Solução rápida para atualizar o Recordset
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub
#End Region

#Region "GetInfoData"

	Public Function GetInfoData() As DepreciacaoAnoInfo
		Dim objDepreciacaoAnoInfo As DepreciacaoAnoInfo = New DepreciacaoAnoInfo()

		' EOF or BOF is true when the recordset has no current row. In that case a blank info with
		' default field values is returned instead of Nothing, so callers cannot detect a missing
		' row by testing for Nothing.
		If Not (Me.DefaultView.EOF Or Me.DefaultView.BOF) Then
			' The values are copied through the typed properties, the same accessors AddNew writes
			' through, so a null column gives whatever the base getter returns for null.
			objDepreciacaoAnoInfo.NumPat_DepAno = Me.NumPat_DepAno
			objDepreciacaoAnoInfo.Ano_DepAno = Me.Ano_DepAno
			objDepreciacaoAnoInfo.Valor_DepAno = Me.Valor_DepAno
			objDepreciacaoAnoInfo.UsrCad_DepAno = Me.UsrCad_DepAno
			objDepreciacaoAnoInfo.DataCad_DepAno = Me.DataCad_DepAno
		End If
		Return objDepreciacaoAnoInfo
	End Function
#End Region

End Class
