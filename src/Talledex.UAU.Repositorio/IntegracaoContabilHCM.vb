''' <summary>
''' Maps one database table, whose name is set in the constructor, to an entity that holds a set of
''' rows. Typed properties read and write the current row's columns, LoadAll and LoadByPrimaryKey
''' fill the set, and the command builders supply the INSERT, UPDATE and DELETE text that the base
''' class runs. Where, Aggregate and Joins hand out nested clause objects that register conditions
''' on the shared Query object. The info-object methods validate an IntegracaoContabilHCMInfo, then
''' add, insert, alter or delete through the base class and keep the loaded rows in step. Parameters
''' and ColumnNames supply the names and typed parameters every part shares, so the two must stay in
''' agreement.
''' </summary>
Public MustInherit Class _IntegracaoContabilHCM
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Private class MyFields"
	''' <summary>
	''' Holds one Field slot per column. Each typed property passes its slot, together with the
	''' column name, to the base GetField lookup.
	''' </summary>
	Private Class MyFields
		Public Property Num_ich As UAUADODB.Field
		Public Property Empresa_ich As UAUADODB.Field
		Public Property DtInicio_ich As UAUADODB.Field
		Public Property DtFim_ich As UAUADODB.Field
		Public Property UsrAlteracao_ich As UAUADODB.Field
		Public Property DtAlteracao_ich As UAUADODB.Field
		Public Property ContaReduzida_ich As UAUADODB.Field

	End Class
#End Region

	''' <summary>
	''' QuerySource is the table name inserted into every SQL statement this class builds, so it is
	''' set here before any load or command call can use it.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "IntegracaoContabilHCM"
	End Sub

#Region "AddNew"
	''' <summary>
	''' Adds an empty row through the base class. The overload further down that takes an info
	''' object also validates the data and fills the row.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
#End Region

#Region "LoadAll"
	''' <summary>
	''' Selects every row of the table with no parameters. The Boolean is whatever the base
	''' LoadFromSql reports.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim [paramArray] As System.Collections.Specialized.ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, CType([paramArray], System.Collections.Specialized.ListDictionary), UAUADODB.CommandTypeEnum.adCmdText)

	End Function
#End Region

#Region "LoadByPrimaryKey"
	Public Overridable Function LoadByPrimaryKey(ByVal Num_ich As Integer) As Boolean


		Dim parametersDb As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()
		Dim WhereClausestr As String = ""

		parametersDb.Add(_IntegracaoContabilHCM.Parameters.Num_ich, Num_ich)

		Dim strsql = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parametersDb)
		' WhereClausestr is still empty at this point, so the text ends in "WHERE ". The condition
		' is appended below, once GetWherePrimaryKey has filled it.
		strsql = strsql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & WhereClausestr

		WhereClausestr = MyBase.GetWherePrimaryKey()
		Dim de = strsql & WhereClausestr

		Return MyBase.LoadFromSql(de, DirectCast(parametersDb, System.Collections.Specialized.ListDictionary), UAUADODB.CommandTypeEnum.adCmdText)

	End Function
#End Region


	''' <summary>
	''' COM-visible column-name object handed out by ColumnNamesCOM. It is created on the first
	''' request and reused afterwards.
	''' </summary>
	Private wx As IntegracaoContabilHCMColumnNames

	''' <summary>
	''' Returns the same instance on every call after the first.
	''' </summary>
	Public Function ColumnNamesCOM() As IntegracaoContabilHCMColumnNames
		If wx Is Nothing Then
			wx = New IntegracaoContabilHCMColumnNames()
		End If
		Return wx
	End Function

	Private fields As MyFields = New MyFields()

#Region "Propriedades da MyBase"
#Region "Num_ich"
	''' <summary>
	''' Nº do Lançamento
	''' </summary>
	Public Overridable Property Num_ich As Integer
		Get
			' Typed accessors such as this one work on the row under the cursor. The s_ properties
			' below wrap them for string input and output.
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_ich, "Num_ich"))
		End Get
		Set(ByVal pValue As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Num_ich, "Num_ich"), pValue)
		End Set
	End Property

#End Region
#Region "Empresa_ich"
	''' <summary>
	''' Empresa
	''' </summary>
	Public Overridable Property Empresa_ich As Short
		Get
			' Empresa_ich is held as Short to match the SmallInt parameter declared in Parameters.
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_ich, "Empresa_ich"))
		End Get
		Set(ByVal pValue As Short)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_ich, "Empresa_ich"), pValue)
		End Set
	End Property

#End Region
#Region "DtInicio_ich"
	''' <summary>
	''' Data Inicio
	''' </summary>
	Public Overridable Property DtInicio_ich As Date
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DtInicio_ich, "DtInicio_ich"))
		End Get
		Set(ByVal pValue As Date)
			MyBase.SetDateTime(MyBase.GetField(fields.DtInicio_ich, "DtInicio_ich"), pValue)
		End Set
	End Property

#End Region
#Region "DtFim_ich"
	''' <summary>
	''' DtFim_ich may be null in a row. GetInfoData and s_DtFim_ich check IsColumnNull before
	''' reading it through this getter.
	''' </summary>
	Public Overridable Property DtFim_ich As Date
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DtFim_ich, "DtFim_ich"))
		End Get
		Set(ByVal pValue As Date)
			MyBase.SetDateTime(MyBase.GetField(fields.DtFim_ich, "DtFim_ich"), pValue)
		End Set
	End Property

#End Region
#Region "UsrAlteracao_ich"
	''' <summary>
	''' Usuário Que criou ou Alterou
	''' </summary>
	Public Overridable Property UsrAlteracao_ich As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAlteracao_ich, "UsrAlteracao_ich"))
		End Get
		Set(ByVal pValue As String)
			MyBase.SetString(MyBase.GetField(fields.UsrAlteracao_ich, "UsrAlteracao_ich"), pValue)
		End Set
	End Property

#End Region
#Region "DtAlteracao_ich"
	''' <summary>
	''' Data em que foi Alterado
	''' </summary>
	Public Overridable Property DtAlteracao_ich As Date
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DtAlteracao_ich, "DtAlteracao_ich"))
		End Get
		Set(ByVal pValue As Date)
			MyBase.SetDateTime(MyBase.GetField(fields.DtAlteracao_ich, "DtAlteracao_ich"), pValue)
		End Set
	End Property

#End Region
#Region "ContaReduzida_ich"
	''' <summary>
	''' Exposed as Boolean. Its parameter in Parameters is a Bit.
	''' </summary>
	Public Overridable Property ContaReduzida_ich As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.ContaReduzida_ich, "ContaReduzida_ich"))
		End Get
		Set(ByVal pValue As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.ContaReduzida_ich, "ContaReduzida_ich"), pValue)
		End Set
	End Property

#End Region
#Region "s_Num_ich"
	''' <summary>
	''' Nº do Lançamento
	''' </summary>
	Public Overridable Property s_Num_ich() As String
		Get
			' A null column reads back as an empty string rather than a formatted number. For
			' every s_ property, "" therefore stands for null.
			If MyBase.IsColumnNull("Num_ich") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_ich, "Num_ich"))
			End If
		End Get
		Set(ByVal pValue As String)
			' Setting "" stores null instead of parsing the text. Any other text is converted by
			' the base helper and written through the typed Num_ich property.
			If String.Empty = pValue Then
				MyBase.SetColumnNull("Num_ich")
			Else
				Me.Num_ich = MyBase.SetIntegerAsString(pValue)
			End If
		End Set
	End Property

#End Region
#Region "s_Empresa_ich"
	''' <summary>
	''' Empresa
	''' </summary>
	Public Overridable Property s_Empresa_ich() As String
		Get
			If MyBase.IsColumnNull("Empresa_ich") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_ich, "Empresa_ich"))
			End If
		End Get
		Set(ByVal pValue As String)
			If String.Empty = pValue Then
				MyBase.SetColumnNull("Empresa_ich")
			Else
				Me.Empresa_ich = MyBase.SetShortAsString(pValue)
			End If
		End Set
	End Property

#End Region
#Region "s_DtInicio_ich"
	''' <summary>
	''' Data Inicio
	''' </summary>
	Public Overridable Property s_DtInicio_ich() As String
		Get
			If MyBase.IsColumnNull("DtInicio_ich") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtInicio_ich, "DtInicio_ich"))
			End If
		End Get
		Set(ByVal pValue As String)
			If String.Empty = pValue Then
				MyBase.SetColumnNull("DtInicio_ich")
			Else
				Me.DtInicio_ich = MyBase.SetDateTimeAsString(pValue)
			End If
		End Set
	End Property

#End Region
#Region "s_DtFim_ich"
	Public Overridable Property s_DtFim_ich() As String
		Get
			If MyBase.IsColumnNull("DtFim_ich") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtFim_ich, "DtFim_ich"))
			End If
		End Get
		Set(ByVal pValue As String)
			' For example, assigning "" makes IsColumnNull("DtFim_ich") true, and reading
			' s_DtFim_ich afterwards returns "" again.
			If String.Empty = pValue Then
				MyBase.SetColumnNull("DtFim_ich")
			Else
				Me.DtFim_ich = MyBase.SetDateTimeAsString(pValue)
			End If
		End Set
	End Property

#End Region
#Region "s_UsrAlteracao_ich"
	''' <summary>
	''' Usuário Que criou ou Alterou
	''' </summary>
	Public Overridable Property s_UsrAlteracao_ich() As String
		Get
			If MyBase.IsColumnNull("UsrAlteracao_ich") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlteracao_ich, "UsrAlteracao_ich"))
			End If
		End Get
		Set(ByVal pValue As String)
			If String.Empty = pValue Then
				MyBase.SetColumnNull("UsrAlteracao_ich")
			Else
				' On save, this text is sent through the VarChar parameter of size 8 declared in
				' Parameters.UsrAlteracao_ich.
				Me.UsrAlteracao_ich = MyBase.SetStringAsString(pValue)
			End If
		End Set
	End Property

#End Region
#Region "s_DtAlteracao_ich"
	''' <summary>
	''' Data em que foi Alterado
	''' </summary>
	Public Overridable Property s_DtAlteracao_ich() As String
		Get
			If MyBase.IsColumnNull("DtAlteracao_ich") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtAlteracao_ich, "DtAlteracao_ich"))
			End If
		End Get
		Set(ByVal pValue As String)
			If String.Empty = pValue Then
				MyBase.SetColumnNull("DtAlteracao_ich")
			Else
				Me.DtAlteracao_ich = MyBase.SetDateTimeAsString(pValue)
			End If
		End Set
	End Property

#End Region
#Region "s_ContaReduzida_ich"
	Public Overridable Property s_ContaReduzida_ich() As String
		Get
			If MyBase.IsColumnNull("ContaReduzida_ich") Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.ContaReduzida_ich, "ContaReduzida_ich"))
			End If
		End Get
		Set(ByVal pValue As String)
			If String.Empty = pValue Then
				MyBase.SetColumnNull("ContaReduzida_ich")
			Else
				Me.ContaReduzida_ich = MyBase.SetBooleanAsString(pValue)
			End If
		End Set
	End Property

#End Region
#End Region

#Region "Where Clause"
	''' <summary>
	''' Builds equality filters on this entity's Query. Each column property creates its
	''' WhereParameter once and keeps it until WhereClauseReset.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class WhereClause

		Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created once per WhereClause and shared by all the cached column properties.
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

		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Num_ich() As Talledex.UAU.DAL.WhereParameter
				Get
					' The equality filter is tied to the @Num_ich parameter and registered under
					' the entity's QuerySource, so the query knows which table the column belongs
					' to.
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Num_ich, Parameters.Num_ich, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_ich() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Empresa_ich, Parameters.Empresa_ich, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtInicio_ich() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DtInicio_ich, Parameters.DtInicio_ich, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtFim_ich() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DtFim_ich, Parameters.DtFim_ich, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlteracao_ich() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.UsrAlteracao_ich, Parameters.UsrAlteracao_ich, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtAlteracao_ich() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DtAlteracao_ich, Parameters.DtAlteracao_ich, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContaReduzida_ich() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.ContaReduzida_ich, Parameters.ContaReduzida_ich, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class

#Region "WhereParameters"
		''' <summary>
		''' The first read creates and registers the filter through TearOff. Later reads return the
		''' same object, so a caller can set its value without adding duplicate conditions.
		''' </summary>
		Public ReadOnly Property Num_ich() As Talledex.UAU.DAL.WhereParameter 
			Get
				If Me._Num_ich_W Is Nothing Then
					Me._Num_ich_W = TearOff.Num_ich
				End If
				Return Me._Num_ich_W
			End Get
		End Property

		Public ReadOnly Property Empresa_ich() As Talledex.UAU.DAL.WhereParameter 
			Get
				If Me._Empresa_ich_W Is Nothing Then
					Me._Empresa_ich_W = TearOff.Empresa_ich
				End If
				Return Me._Empresa_ich_W
			End Get
		End Property

		Public ReadOnly Property DtInicio_ich() As Talledex.UAU.DAL.WhereParameter 
			Get
				If Me._DtInicio_ich_W Is Nothing Then
					Me._DtInicio_ich_W = TearOff.DtInicio_ich
				End If
				Return Me._DtInicio_ich_W
			End Get
		End Property

		Public ReadOnly Property DtFim_ich() As Talledex.UAU.DAL.WhereParameter 
			Get
				If Me._DtFim_ich_W Is Nothing Then
					Me._DtFim_ich_W = TearOff.DtFim_ich
				End If
				Return Me._DtFim_ich_W
			End Get
		End Property

		Public ReadOnly Property UsrAlteracao_ich() As Talledex.UAU.DAL.WhereParameter 
			Get
				If Me._UsrAlteracao_ich_W Is Nothing Then
					Me._UsrAlteracao_ich_W = TearOff.UsrAlteracao_ich
				End If
				Return Me._UsrAlteracao_ich_W
			End Get
		End Property

		Public ReadOnly Property DtAlteracao_ich() As Talledex.UAU.DAL.WhereParameter 
			Get
				If Me._DtAlteracao_ich_W Is Nothing Then
					Me._DtAlteracao_ich_W = TearOff.DtAlteracao_ich
				End If
				Return Me._DtAlteracao_ich_W
			End Get
		End Property

		Public ReadOnly Property ContaReduzida_ich() As Talledex.UAU.DAL.WhereParameter 
			Get
				If Me._ContaReduzida_ich_W Is Nothing Then
					Me._ContaReduzida_ich_W = TearOff.ContaReduzida_ich
				End If
				Return Me._ContaReduzida_ich_W
			End Get
		End Property

		''' <summary>
		''' Per-column caches for the filters above. Nothing means the filter has not been created
		''' yet or has been reset.
		''' </summary>
		Private _Num_ich_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Empresa_ich_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _DtInicio_ich_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _DtFim_ich_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _UsrAlteracao_ich_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _DtAlteracao_ich_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ContaReduzida_ich_W As Talledex.UAU.DAL.WhereParameter = Nothing
#End Region

		''' <summary>
		''' Clears both the local caches and the query's registered filters. Clearing only one side
		''' would leave cached filters that are no longer in the query, or query filters that the
		''' caches no longer reach.
		''' </summary>
		Public Sub WhereClauseReset()

#Region "WhereParameters"
			Me._Num_ich_W = Nothing
			Me._Empresa_ich_W = Nothing
			Me._DtInicio_ich_W = Nothing
			Me._DtFim_ich_W = Nothing
			Me._UsrAlteracao_ich_W = Nothing
			Me._DtAlteracao_ich_W = Nothing
			Me._ContaReduzida_ich_W = Nothing
#End Region

			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As Talledex.UAU.DAL.BusinessEntity
	End Class

	''' <summary>
	''' Built lazily and then reused, so filters set through Where persist across calls on the same
	''' entity until they are reset.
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
	''' Mirrors WhereClause for aggregate columns. The cached properties register one
	''' AggregateParameter per column, while TearOff registers a new one on every read.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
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

		Private _tearOff As TearOffAggregateParameter

		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property Num_ich() As Talledex.UAU.DAL.AggregateParameter
				Get
					' Added to the query without a table name, unlike the where filters.
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Num_ich,Parameters.Num_ich)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_ich() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Empresa_ich,Parameters.Empresa_ich)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtInicio_ich() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DtInicio_ich,Parameters.DtInicio_ich)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtFim_ich() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DtFim_ich,Parameters.DtFim_ich)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlteracao_ich() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.UsrAlteracao_ich,Parameters.UsrAlteracao_ich)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtAlteracao_ich() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DtAlteracao_ich,Parameters.DtAlteracao_ich)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContaReduzida_ich() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.ContaReduzida_ich,Parameters.ContaReduzida_ich)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		
#Region "AggregateParameters"
		
		''' <summary>
		''' Cached the same way as the where filters. AggregateClauseReset drops the cache and
		''' flushes the query's aggregates together.
		''' </summary>
		Public ReadOnly Property Num_ich() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If Me._Num_ich_W Is Nothing Then
					Me._Num_ich_W = TearOff.Num_ich
				End If
				Return Me._Num_ich_W
			End Get
		End Property

		Public ReadOnly Property Empresa_ich() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If Me._Empresa_ich_W Is Nothing Then
					Me._Empresa_ich_W = TearOff.Empresa_ich
				End If
				Return Me._Empresa_ich_W
			End Get
		End Property

		Public ReadOnly Property DtInicio_ich() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If Me._DtInicio_ich_W Is Nothing Then
					Me._DtInicio_ich_W = TearOff.DtInicio_ich
				End If
				Return Me._DtInicio_ich_W
			End Get
		End Property

		Public ReadOnly Property DtFim_ich() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If Me._DtFim_ich_W Is Nothing Then
					Me._DtFim_ich_W = TearOff.DtFim_ich
				End If
				Return Me._DtFim_ich_W
			End Get
		End Property

		Public ReadOnly Property UsrAlteracao_ich() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If Me._UsrAlteracao_ich_W Is Nothing Then
					Me._UsrAlteracao_ich_W = TearOff.UsrAlteracao_ich
				End If
				Return Me._UsrAlteracao_ich_W
			End Get
		End Property

		Public ReadOnly Property DtAlteracao_ich() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If Me._DtAlteracao_ich_W Is Nothing Then
					Me._DtAlteracao_ich_W = TearOff.DtAlteracao_ich
				End If
				Return Me._DtAlteracao_ich_W
			End Get
		End Property

		Public ReadOnly Property ContaReduzida_ich() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If Me._ContaReduzida_ich_W Is Nothing Then
					Me._ContaReduzida_ich_W = TearOff.ContaReduzida_ich
				End If
				Return Me._ContaReduzida_ich_W
			End Get
		End Property

		Private _Num_ich_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Empresa_ich_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _DtInicio_ich_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _DtFim_ich_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _UsrAlteracao_ich_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _DtAlteracao_ich_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _ContaReduzida_ich_W As Talledex.UAU.DAL.AggregateParameter = Nothing
#End Region

		''' <summary>
		''' Uses the same two-step reset as WhereClauseReset. Both steps are needed to keep the
		''' caches and the query in agreement.
		''' </summary>
		Public Sub AggregateClauseReset()

#Region "AggregateParameters"
		Me._Num_ich_W = Nothing
		Me._Empresa_ich_W = Nothing
		Me._DtInicio_ich_W = Nothing
		Me._DtFim_ich_W = Nothing
		Me._UsrAlteracao_ich_W = Nothing
		Me._DtAlteracao_ich_W = Nothing
		Me._ContaReduzida_ich_W = Nothing
#End Region

			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As Talledex.UAU.DAL.BusinessEntity
	End Class	

	''' <summary>
	''' Built lazily and reused for the life of the entity.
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

	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		' Create the SQL Command
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		Dim strFields As New System.Text.StringBuilder
		Dim strValues As New System.Text.StringBuilder

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(cmd)
		' Column names come from the parameter names with "@" removed. For example, "@DtFim_ich"
		' becomes [DtFim_ich].
		For Each p As UAUADODB.Parameter In cmd.Parameters
			If p.Name <> _IntegracaoContabilHCM.Parameters.Num_ich.Name Then
				strFields.Append("[")
				strFields.Append(p.Name.Replace("@", ""))
				strFields.Append("],")
				strValues.Append("?,")
			End If
		Next


		Dim p1 As New UAUADODB.ParameterClass()

		cmd.Parameters(_IntegracaoContabilHCM.Parameters.Num_ich.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
		' ToString(0, Length-1) drops the trailing comma from each list. SCOPE_IDENTITY returns
		' the identity value created in this scope, and that value fills the output parameter.
		' Placeholders are positional, so the order in CreateParameters decides which value lands
		' in which column.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, strFields.ToString(0, strFields.Length-1), strValues.ToString(0, strValues.Length-1), "?")
		Return cmd
	End Function

	''' <summary>
	''' Uses the same parameter set and order as the insert. The statement text itself comes from
	''' the base GetSQLUpdate.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		' Create the SQL Command
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		cmd.CommandText = GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim strFields As New System.Text.StringBuilder
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		cmd.Parameters.Append(_IntegracaoContabilHCM.Parameters.Num_ich)
		cmd.CommandText =  UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText = cmd.CommandText + "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

		Return cmd
	End Function

	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(_IntegracaoContabilHCM.Parameters.Empresa_ich)
		cmd.Parameters.Append(_IntegracaoContabilHCM.Parameters.DtInicio_ich)
		cmd.Parameters.Append(_IntegracaoContabilHCM.Parameters.DtFim_ich)
		cmd.Parameters.Append(_IntegracaoContabilHCM.Parameters.UsrAlteracao_ich)
		cmd.Parameters.Append(_IntegracaoContabilHCM.Parameters.DtAlteracao_ich)
		cmd.Parameters.Append(_IntegracaoContabilHCM.Parameters.ContaReduzida_ich)
		cmd.Parameters.Append(_IntegracaoContabilHCM.Parameters.Num_ich)
	End Sub
	
	''' <summary>
	''' Reports Num_ich as the only key column. It is also returned as the identity column below,
	''' which is why the insert leaves it out of VALUES and reads it back.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String() 
		Return New String() {_IntegracaoContabilHCM.ColumnNames.Num_ich}
	End Function
	
	Protected Overrides Function GetIdentityField() As String
		Return _IntegracaoContabilHCM.ColumnNames.Num_ich
	End Function
	
	''' <summary>
	''' Places the cursor on the zero-based row Index by rewinding and stepping forward. For Index 2
	''' in a set of 5 rows, two MoveNext calls land on the third row. Zero or a negative index stays
	''' on the first row.
	''' </summary>
	Public Overloads Sub Item(ByVal Index As Integer)

		' An index at or past RowCount moves RowCount - 1 times from the first row, which leaves
		' the cursor on the last row. For example, with 3 rows and Index 5, two MoveNext calls are
		' made.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()

			For i As Integer = 0 To MyBase.RowCount-2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			MyBase.Rewind()
		Else
			MyBase.Rewind()

			For i As Integer = 0 To Index-1
				MyBase.MoveNext()
			Next
		End If
	End Sub

	#Region "===== Aliases ====="

    ''' <summary>
    ''' The proxy is created and passed to Query.SetJoins only once, so later reads return the same
    ''' list the query already holds.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If CObj(Me._joins) Is Nothing Then
                Me._joins = New JoinsProxy()
                Me.Query.SetJoins(Me._joins)
            End If

            Return Me._joins
        End Get
    End Property
	
	Private _joins As JoinsProxy = Nothing	
#End Region

	''' <summary>
	''' Runs the required-field check. The catch rethrows unchanged, so callers see the original
	''' exception.
	''' </summary>
	Private Sub ValidaDados(ByVal objIntegracaoContabilHCMInfo as IntegracaoContabilHCMInfo)
		Try
			ValidaDadosNotNull(objIntegracaoContabilHCMInfo)
		Catch ex As Exception
			Throw
		End Try

	End Sub	

	Private Sub ValidaDELETE(Num_ich As Integer)
	End Sub
	''' <summary>
	''' Collects every missing required column into one comma-separated list and throws once. For
	''' example, if both the start date and the user are unset, the list is
	''' "DtInicio_ich,UsrAlteracao_ich,". DtFim_ich, Empresa_ich and ContaReduzida_ich are not
	''' checked.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objIntegracaoContabilHCMInfo as IntegracaoContabilHCMInfo)
		Dim ColunaNull As String = ""
		Try
			' A date equal to the bare midnight value is treated as unset.
			If objIntegracaoContabilHCMInfo.DtInicio_ich = CDate("#12:00:00 AM#") Then
				ColunaNull = ColunaNull + "DtInicio_ich,"
			End If
			' Only Nothing counts as missing here, so an empty string passes.
			If objIntegracaoContabilHCMInfo.UsrAlteracao_ich Is Nothing Then
				ColunaNull = ColunaNull + "UsrAlteracao_ich,"
			End If
			If objIntegracaoContabilHCMInfo.DtAlteracao_ich = CDate("#12:00:00 AM#") Then
				ColunaNull = ColunaNull + "DtAlteracao_ich,"
			End If

			If ColunaNull <> "" Then
				Throw New ExceptionValoresInvalidos("", ColunaNull)
			End If

		Catch ex As Exception

			Throw
		End Try
	End Sub
	
	''' <summary>
	''' If rows are loaded and one with the info's key is found, that row is overwritten in place;
	''' otherwise a new row is added. Num_ich is never copied, so the key of a new row is left to
	''' the identity column. When the info marks DtFim_ich as null, the column is set to null
	''' instead of receiving a default date.
	''' </summary>
	Public Overloads Sub AddNew(ByVal  objIntegracaoContabilHCMInfo As IntegracaoContabilHCMInfo )
		Try
			ValidaDados(objIntegracaoContabilHCMInfo) 

			' With an empty set, the lookup is skipped and a row is always added.
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objIntegracaoContabilHCMInfo)
				' EOF after the search means no row matched the key.
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			Me.Empresa_ich = objIntegracaoContabilHCMInfo.Empresa_ich
			Me.DtInicio_ich = objIntegracaoContabilHCMInfo.DtInicio_ich
			If objIntegracaoContabilHCMInfo.IsColumnNull(objIntegracaoContabilHCMInfo.ColumnNames.DtFim_ich) Then
				MyBase.SetColumnNull(objIntegracaoContabilHCMInfo.ColumnNames.DtFim_ich)
			Else
				Me.DtFim_ich = objIntegracaoContabilHCMInfo.DtFim_ich
			End If
			Me.UsrAlteracao_ich = objIntegracaoContabilHCMInfo.UsrAlteracao_ich
			Me.DtAlteracao_ich = objIntegracaoContabilHCMInfo.DtAlteracao_ich
			Me.ContaReduzida_ich = objIntegracaoContabilHCMInfo.ContaReduzida_ich

		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Validates, then hands the info to the base Insert. The returned number is the info's Num_ich
	''' as read afterwards, so it reflects any key the base writes back to the object.
	''' </summary>
	Public Function Insert(ByVal  objIntegracaoContabilHCMInfo As IntegracaoContabilHCMInfo ) as Integer
		Try
			ValidaDados(objIntegracaoContabilHCMInfo) 

			MyBase.Insert(objIntegracaoContabilHCMInfo)
			Return objIntegracaoContabilHCMInfo.Num_ich 
		Catch ex As Exception
			Throw
		End Try
	End Function
			
	''' <summary>
	''' Validates, then updates through the base Alter. The loaded rows are not changed here.
	''' </summary>
	Public Sub Alter(ByVal  objIntegracaoContabilHCMInfo As IntegracaoContabilHCMInfo )
		Try
			ValidaDados(objIntegracaoContabilHCMInfo) 

			MyBase.Alter(objIntegracaoContabilHCMInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Wraps the key in an otherwise empty info object and delegates to the overload below.
	''' </summary>
	Public Sub Delete(ByVal  Num_ich As Integer)
		Try
			ValidaDELETE(Num_ich)

			Dim objIntegracaoContabilHCMInfo As New IntegracaoContabilHCMInfo()
			objIntegracaoContabilHCMInfo.Num_ich = Num_ich

			Delete(objIntegracaoContabilHCMInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Removes the row from the database through the base class. If rows are loaded, it then drops
	''' the matching row from the loaded view so the view matches the table.
	''' </summary>
	Public Sub Delete(ByVal  objIntegracaoContabilHCMInfo As IntegracaoContabilHCMInfo )
		Dim ent As New IntegracaoContabilHCM() 
		Try
			ValidaDELETE(objIntegracaoContabilHCMInfo.Num_ich)

			MyBase.Delete(objIntegracaoContabilHCMInfo)

			If MyBase.RowCount <> 0 Then
				' Position and filter are saved first because FindByPrimaryKey moves the cursor.
				' They are restored once the local row has been removed.
				MyBase.ArmazenarPosicaoEFiltro()

				' The search uses a fresh info object that carries only the key.
				Dim ObjDelete As New IntegracaoContabilHCMInfo()
				ObjDelete.Num_ich = objIntegracaoContabilHCMInfo.Num_ich 
				MyBase.FindByPrimaryKey(ObjDelete)
				If Not Me.DefaultView.EOF Then
					' The local deletion is accepted at once because the database row was already
					' removed above.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub
		
	''' <summary>
	''' Copies the row under the cursor into a new info object, including Num_ich, so the object can
	''' be passed back to Alter or Delete.
	''' </summary>
	Public Function GetInfoData() As IntegracaoContabilHCMInfo
		Dim objIntegracaoContabilHCMInfo As IntegracaoContabilHCMInfo = New IntegracaoContabilHCMInfo()

		' EOF or BOF means there is no current row, as in an empty recordset. In that case a
		' fresh info object with default values is returned.
		If Me.DefaultView.EOF OrElse Me.DefaultView.BOF Then
			Return objIntegracaoContabilHCMInfo
		Else	
	
			objIntegracaoContabilHCMInfo.Num_ich = Me.Num_ich
	
			objIntegracaoContabilHCMInfo.Empresa_ich = Me.Empresa_ich
	
			objIntegracaoContabilHCMInfo.DtInicio_ich = Me.DtInicio_ich
	
			' A null end date keeps the info object's default instead of being read through the
			' typed getter.
			If Not Me.IsColumnNull("DtFim_ich") Then
				objIntegracaoContabilHCMInfo.DtFim_ich = Me.DtFim_ich
			End If
	
			objIntegracaoContabilHCMInfo.UsrAlteracao_ich = Me.UsrAlteracao_ich
	
			objIntegracaoContabilHCMInfo.DtAlteracao_ich = Me.DtAlteracao_ich
	
			objIntegracaoContabilHCMInfo.ContaReduzida_ich = Me.ContaReduzida_ich
	
		End If
			
		Return objIntegracaoContabilHCMInfo	
	End Function

	''' <summary>
	''' Each property calls the utility factory on every read and returns a parameter with the "@"
	''' name, SQL type and size. The size is 0 for every parameter except the VarChar user column,
	''' which is 8.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class Parameters

#Region "Num_ich"
		Public Shared ReadOnly Property Num_ich() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_ich", SqlDbType.Int, 0)
			End Get
		End Property
#End Region
#Region "Empresa_ich"
		Public Shared ReadOnly Property Empresa_ich() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_ich", SqlDbType.SmallInt, 0)
			End Get
		End Property
#End Region
#Region "DtInicio_ich"
		Public Shared ReadOnly Property DtInicio_ich() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DtInicio_ich", SqlDbType.DateTime, 0)
			End Get
		End Property
#End Region
#Region "DtFim_ich"
		Public Shared ReadOnly Property DtFim_ich() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DtFim_ich", SqlDbType.DateTime, 0)
			End Get
		End Property
#End Region
#Region "UsrAlteracao_ich"
		Public Shared ReadOnly Property UsrAlteracao_ich() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrAlteracao_ich", SqlDbType.VarChar, 8)
			End Get
		End Property
#End Region
#Region "DtAlteracao_ich"
		Public Shared ReadOnly Property DtAlteracao_ich() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DtAlteracao_ich", SqlDbType.DateTime, 0)
			End Get
		End Property
#End Region
#Region "ContaReduzida_ich"
		Public Shared ReadOnly Property ContaReduzida_ich() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ContaReduzida_ich", SqlDbType.Bit, 0)
			End Get
		End Property
#End Region
	End Class

	''' <summary>
	''' Plain column-name constants. The where, aggregate and join builders and the key and identity
	''' overrides use them as keys.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class ColumnNames

#Region "Num_ich"
		Public const Num_ich As String = "Num_ich"
#End Region
#Region "Empresa_ich"
		Public const Empresa_ich As String = "Empresa_ich"
#End Region
#Region "DtInicio_ich"
		Public const DtInicio_ich As String = "DtInicio_ich"
#End Region
#Region "DtFim_ich"
		Public const DtFim_ich As String = "DtFim_ich"
#End Region
#Region "UsrAlteracao_ich"
		Public const UsrAlteracao_ich As String = "UsrAlteracao_ich"
#End Region
#Region "DtAlteracao_ich"
		Public const DtAlteracao_ich As String = "DtAlteracao_ich"
#End Region
#Region "ContaReduzida_ich"
		Public const ContaReduzida_ich As String = "ContaReduzida_ich"
#End Region
	End Class

''' <summary>
''' Exposes the ColumnNames values as instance properties to COM callers. ColumnNamesCOM hands out
''' one cached instance.
''' </summary>
<ComClass()> _
Public class IntegracaoContabilHCMColumnNames
#Region "Num_ich"
		Public ReadOnly Property Num_ich() As String
			Get 
				Return ColumnNames.Num_ich
			End Get
		End Property
#End Region
#Region "Empresa_ich"
		Public ReadOnly Property Empresa_ich() As String
			Get 
				Return ColumnNames.Empresa_ich
			End Get
		End Property
#End Region
#Region "DtInicio_ich"
		Public ReadOnly Property DtInicio_ich() As String
			Get 
				Return ColumnNames.DtInicio_ich
			End Get
		End Property
#End Region
#Region "DtFim_ich"
		Public ReadOnly Property DtFim_ich() As String
			Get 
				Return ColumnNames.DtFim_ich
			End Get
		End Property
#End Region
#Region "UsrAlteracao_ich"
		Public ReadOnly Property UsrAlteracao_ich() As String
			Get 
				Return ColumnNames.UsrAlteracao_ich
			End Get
		End Property
#End Region
#Region "DtAlteracao_ich"
		Public ReadOnly Property DtAlteracao_ich() As String
			Get 
				Return ColumnNames.DtAlteracao_ich
			End Get
		End Property
#End Region
#Region "ContaReduzida_ich"
		Public ReadOnly Property ContaReduzida_ich() As String
			Get 
				Return ColumnNames.ContaReduzida_ich
			End Get
		End Property
#End Region
End Class



#Region "Join Clauses"
	''' <summary>
	''' Wraps one JoinParameter from the query. Its column properties find or add join conditions on
	''' that parameter, keyed by column name.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinClause
		Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
		''' <summary>
		''' TearOff receives the JoinParameter itself rather than this clause, so its conditions
		''' live in the parameter's JoinConditions dictionary.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffJoinParameter

		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffJoinParameter
			Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
				Me._clause = clause
			End Sub

		Public ReadOnly Property Num_ich() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As Talledex.UAU.DAL.JoinCondition

				' Reuses the condition already stored for this column, so repeated reads never add
				' duplicates. A new condition is bound to the matching parameter and to this
				' table's name.
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_ich) Then
					where = Me._clause.JoinConditions(ColumnNames.Num_ich)
				Else
					where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Num_ich, Parameters.Num_ich, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "IntegracaoContabilHCM")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Empresa_ich() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As Talledex.UAU.DAL.JoinCondition

				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_ich) Then
					where = Me._clause.JoinConditions(ColumnNames.Empresa_ich)
				Else
					where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Empresa_ich, Parameters.Empresa_ich, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "IntegracaoContabilHCM")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property DtInicio_ich() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As Talledex.UAU.DAL.JoinCondition

				If Me._clause.JoinConditions.ContainsKey(ColumnNames.DtInicio_ich) Then
					where = Me._clause.JoinConditions(ColumnNames.DtInicio_ich)
				Else
					where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DtInicio_ich, Parameters.DtInicio_ich, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "IntegracaoContabilHCM")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property DtFim_ich() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As Talledex.UAU.DAL.JoinCondition

				If Me._clause.JoinConditions.ContainsKey(ColumnNames.DtFim_ich) Then
					where = Me._clause.JoinConditions(ColumnNames.DtFim_ich)
				Else
					where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DtFim_ich, Parameters.DtFim_ich, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "IntegracaoContabilHCM")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAlteracao_ich() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As Talledex.UAU.DAL.JoinCondition

				If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlteracao_ich) Then
					where = Me._clause.JoinConditions(ColumnNames.UsrAlteracao_ich)
				Else
					where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.UsrAlteracao_ich, Parameters.UsrAlteracao_ich, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "IntegracaoContabilHCM")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property DtAlteracao_ich() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As Talledex.UAU.DAL.JoinCondition

				If Me._clause.JoinConditions.ContainsKey(ColumnNames.DtAlteracao_ich) Then
					where = Me._clause.JoinConditions(ColumnNames.DtAlteracao_ich)
				Else
					where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DtAlteracao_ich, Parameters.DtAlteracao_ich, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "IntegracaoContabilHCM")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property ContaReduzida_ich() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As Talledex.UAU.DAL.JoinCondition

				If Me._clause.JoinConditions.ContainsKey(ColumnNames.ContaReduzida_ich) Then
					where = Me._clause.JoinConditions(ColumnNames.ContaReduzida_ich)
				Else
					where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.ContaReduzida_ich, Parameters.ContaReduzida_ich, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "IntegracaoContabilHCM")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Private _clause as Talledex.UAU.DAL.JoinParameter
		End Class

		''' <summary>
		''' Result columns go into the joined table's list on the shared JoinParameter.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the dictionary and the local caches together. Clearing only the dictionary would
		''' leave cached conditions that the query no longer uses.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Num_ich_J = Nothing
			Me._Empresa_ich_J = Nothing
			Me._DtInicio_ich_J = Nothing
			Me._DtFim_ich_J = Nothing
			Me._UsrAlteracao_ich_J = Nothing
			Me._DtAlteracao_ich_J = Nothing
			Me._ContaReduzida_ich_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
			
			Dim columnName as String
			If FromJoinClause Is Nothing Then
				columnName = ColumnParameter.Name.Replace("@", "")
			Else
				columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			Dim where As Talledex.UAU.DAL.JoinCondition

			If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
				where = Me._joinparameter.JoinConditions(columnName)
			Else
				where = New Talledex.UAU.DAL.JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(where)
			End If

			Return where
		End Function

#Region "JoinConditions"
	
		''' <summary>
		''' Caches the condition obtained from TearOff. TearOff already looks conditions up by
		''' column name, so this cache only saves the lookup.
		''' </summary>
		Public ReadOnly Property Num_ich() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._Num_ich_J Is Nothing Then
					Me._Num_ich_J = TearOff.Num_ich
				End If
				Return Me._Num_ich_J
			End Get
		End Property

		Public ReadOnly Property Empresa_ich() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._Empresa_ich_J Is Nothing Then
					Me._Empresa_ich_J = TearOff.Empresa_ich
				End If
				Return Me._Empresa_ich_J
			End Get
		End Property

		Public ReadOnly Property DtInicio_ich() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._DtInicio_ich_J Is Nothing Then
					Me._DtInicio_ich_J = TearOff.DtInicio_ich
				End If
				Return Me._DtInicio_ich_J
			End Get
		End Property

		Public ReadOnly Property DtFim_ich() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._DtFim_ich_J Is Nothing Then
					Me._DtFim_ich_J = TearOff.DtFim_ich
				End If
				Return Me._DtFim_ich_J
			End Get
		End Property

		Public ReadOnly Property UsrAlteracao_ich() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._UsrAlteracao_ich_J Is Nothing Then
					Me._UsrAlteracao_ich_J = TearOff.UsrAlteracao_ich
				End If
				Return Me._UsrAlteracao_ich_J
			End Get
		End Property

		Public ReadOnly Property DtAlteracao_ich() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._DtAlteracao_ich_J Is Nothing Then
					Me._DtAlteracao_ich_J = TearOff.DtAlteracao_ich
				End If
				Return Me._DtAlteracao_ich_J
			End Get
		End Property

		Public ReadOnly Property ContaReduzida_ich() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._ContaReduzida_ich_J Is Nothing Then
					Me._ContaReduzida_ich_J = TearOff.ContaReduzida_ich
				End If
				Return Me._ContaReduzida_ich_J
			End Get
		End Property

		''' <summary>
		''' Per-column caches. ClearJoinConditions resets them to Nothing.
		''' </summary>
		Private _Num_ich_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Empresa_ich_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _DtInicio_ich_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _DtFim_ich_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _UsrAlteracao_ich_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _DtAlteracao_ich_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _ContaReduzida_ich_J As Talledex.UAU.DAL.JoinCondition = Nothing
#End Region

		Private _joinparameter As Talledex.UAU.DAL.JoinParameter
	End Class

	''' <summary>
	''' List of joins that the Joins property registers with the query, indexed by joined alias.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
		
		''' <summary>
		''' Each read wraps the stored JoinParameter in a new JoinClause, whose caches start empty.
		''' Conditions still persist because they live in the shared JoinParameter. An unknown alias
		''' returns Nothing, so callers must check the result before use.
		''' </summary>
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
#End Region

End Class
