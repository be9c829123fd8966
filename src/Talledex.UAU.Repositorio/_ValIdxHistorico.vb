' Maps the ValIdxHistorico table onto an in-memory entity built on SqlClientEntity. Typed and
' string properties read and write the current row, and LoadAll and LoadByPrimaryKey fill the
' entity from SELECT text. The overridden command builders give the base class the INSERT, UPDATE
' and DELETE text it runs. Where, Aggregate and Joins lazily create clause objects that register
' parameters with the shared Query object, so reading a column property on them adds a condition
' as a side effect. The info-based methods check required fields before passing a
' ValIdxHistoricoInfo to the base Insert, Alter or Delete, and AddNew and Delete also keep the
' loaded rows in step.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Data.SqlDbType
Imports System.Text
Imports System.Runtime.InteropServices

''' <summary>
''' Declared MustInherit, so callers work through a derived type and get every member below through
''' it; QuerySource is fixed in the constructor for all of them.
''' </summary>
Public MustInherit Class _ValIdxHistorico
	Inherits SqlClientEntity

#Region "Private Property Declarations"

	''' <summary>
	''' Holds one Field slot per column. Each typed property passes its slot together with the
	''' literal column name to GetField, so the slot and the name must stay paired when a column is
	''' renamed.
	''' </summary>
	Private fields As New MyFields()
	''' <summary>
	''' Each of these three is created on the first read of its public property and reused
	''' afterwards, so conditions added through it accumulate on the same Query until they are
	''' reset.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing

#End Region

	Public Sub New() 
		' QuerySource is the table name placed into every statement this class builds: LoadAll,
		' LoadByPrimaryKey, the insert and delete text, and the table argument of each where
		' parameter. Changing it redirects all of them at once.
		Me.QuerySource = "ValIdxHistorico"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Loads every row of QuerySource with no filter and returns the Boolean result of LoadFromSql
	''' unchanged.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim resposltRet As Boolean
		resposltRet = MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
		Return resposltRet
	End Function

	''' <summary>
	''' The SQL text is assembled in two pieces. The parameter declarations come first, followed by
	''' "SELECT * FROM [ValIdxHistorico] WHERE ", and then the predicate from GetWherePrimaryKey is
	''' appended at the end.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Idx_vih As String, ByVal Num_vih As Int16) As Boolean
		Dim _params As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()
		Dim wherePK As String = ""
		'Carregar variáveis com valores da chave primária
		_params.Add(Parameters.Num_vih, Num_vih)
		_params.Add(Parameters.Idx_vih, Idx_vih)
		' CriaDeclaracaoParametros turns the dictionary into declaration text that is placed in
		' front of the SELECT. The same dictionary is then passed to LoadFromSql, so the names
		' added above must match the ones used in the predicate.
		Dim _sqlClientParameters As String = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(_params)
		' wherePK is still empty at this point, so this string ends in "WHERE " with nothing after
		' it. The predicate is only joined on two lines below.
		Dim sSqlSelect As String = _sqlClientParameters & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePK
		'Adicionar parametros do Where
		wherePK = GetWherePrimaryKey()
		sSqlSelect = sSqlSelect & wherePK
		Dim resposltRet As Boolean
		resposltRet = MyBase.LoadFromSql(sSqlSelect, _params)
		Return resposltRet
	End Function

'Util para obter os nomes de colunas em aplicação com COM+ 3.0
	Private aun As ValIdxHistoricoColumnNames

	''' <summary>
	''' Creates the column-name object on first call and returns that same instance on every later
	''' call.
	''' </summary>
	Public Function ColumnNamesCOM() As ValIdxHistoricoColumnNames
		If aun Is Nothing Then
			aun = New ValIdxHistoricoColumnNames
		End If
		Return aun
	End Function


#Region "Class Property Declarations"


	''' <summary>
	''' The typed accessors read and write the column on the current row through the base Get/Set
	''' helpers. The s_ properties further down route their writes back through these.
	''' </summary>
	Public Overridable Property Num_vih() As Int16
		Get
			Return GetShort(MyBase.GetField(fields.Num_vih,"Num_vih"))
		End Get
		Set(ByVal Value As Int16)
			SetShort(MyBase.GetField(fields.Num_vih,"Num_vih"), Value)
		End Set
	End Property

	Public Overridable Property Idx_vih() As String
		Get
			Return GetString(MyBase.GetField(fields.Idx_vih,"Idx_vih"))
		End Get
		Set(ByVal Value As String)
			SetString(MyBase.GetField(fields.Idx_vih,"Idx_vih"), Value)
		End Set
	End Property

	Public Overridable Property Valor_vih() As Double
		Get
			Return GetDouble(MyBase.GetField(fields.Valor_vih,"Valor_vih"))
		End Get
		Set(ByVal Value As Double)
			SetDouble(MyBase.GetField(fields.Valor_vih,"Valor_vih"), Value)
		End Set
	End Property

	Public Overridable Property DataIni_vih() As Date
		Get
			Return GetDateTime(MyBase.GetField(fields.DataIni_vih,"DataIni_vih"))
		End Get
		Set(ByVal Value As Date)
			SetDateTime(MyBase.GetField(fields.DataIni_vih,"DataIni_vih"), Value)
		End Set
	End Property

	Public Overridable Property DataFim_vih() As Date
		Get
			Return GetDateTime(MyBase.GetField(fields.DataFim_vih,"DataFim_vih"))
		End Get
		Set(ByVal Value As Date)
			SetDateTime(MyBase.GetField(fields.DataFim_vih,"DataFim_vih"), Value)
		End Set
	End Property

	Public Overridable Property DataCad_vih() As Date
		Get
			Return GetDateTime(MyBase.GetField(fields.DataCad_vih,"DataCad_vih"))
		End Get
		Set(ByVal Value As Date)
			SetDateTime(MyBase.GetField(fields.DataCad_vih,"DataCad_vih"), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_vih() As String
		Get
			Return GetString(MyBase.GetField(fields.UsrCad_vih,"UsrCad_vih"))
		End Get
		Set(ByVal Value As String)
			SetString(MyBase.GetField(fields.UsrCad_vih,"UsrCad_vih"), Value)
		End Set
	End Property

	Public Overridable Property TipoCadastro_vih() As Int16
		Get
			Return GetShort(MyBase.GetField(fields.TipoCadastro_vih,"TipoCadastro_vih"))
		End Get
		Set(ByVal Value As Int16)
			SetShort(MyBase.GetField(fields.TipoCadastro_vih,"TipoCadastro_vih"), Value)
		End Set
	End Property


	''' <summary>
	''' String view of the column. A database null reads as String.Empty, and any other value is
	''' formatted by GetShortAsString.
	''' </summary>
	Public Overridable Property s_Num_vih() As String
		Get
			If Me.IsColumnNull("Num_vih") Then
				Return String.Empty
			End If
			Return GetShortAsString(MyBase.GetField(fields.Num_vih,"Num_vih"))
		End Get
		Set(ByVal Value As String)
			' An empty string stores a database null rather than zero. Any other text is converted
			' by SetShortAsString and assigned through Num_vih, so it follows the same path as a
			' typed write.
			If String.Empty = value Then
				Me.SetColumnNull("Num_vih")
			Else
				Num_vih = SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Idx_vih() As String
		Get
			If Me.IsColumnNull("Idx_vih") Then
				Return String.Empty
			End If
			Return GetStringAsString(MyBase.GetField(fields.Idx_vih,"Idx_vih"))
		End Get
		Set(ByVal Value As String)
			' An empty string always becomes a database null here, so an empty Idx_vih text value
			' cannot be stored through this property. Only the typed Idx_vih setter can store one.
			If String.Empty = value Then
				Me.SetColumnNull("Idx_vih")
			Else
				Idx_vih = SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' The same null mapping applies as for the other s_ properties. Non-empty text is parsed by
	''' SetDoubleAsString before it is assigned to Valor_vih.
	''' </summary>
	Public Overridable Property s_Valor_vih() As String
		Get
			If Me.IsColumnNull("Valor_vih") Then
				Return String.Empty
			End If
			Return GetDoubleAsString(MyBase.GetField(fields.Valor_vih,"Valor_vih"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("Valor_vih")
			Else
				Valor_vih = SetDoubleAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' All three date columns share this pattern. Null reads as String.Empty, and non-empty text is
	''' parsed by SetDateTimeAsString and then written through the typed Date property.
	''' </summary>
	Public Overridable Property s_DataIni_vih() As String
		Get
			If Me.IsColumnNull("DataIni_vih") Then
				Return String.Empty
			End If
			Return GetDateTimeAsString(MyBase.GetField(fields.DataIni_vih,"DataIni_vih"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("DataIni_vih")
			Else
				DataIni_vih = SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataFim_vih() As String
		Get
			If Me.IsColumnNull("DataFim_vih") Then
				Return String.Empty
			End If
			Return GetDateTimeAsString(MyBase.GetField(fields.DataFim_vih,"DataFim_vih"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("DataFim_vih")
			Else
				DataFim_vih = SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataCad_vih() As String
		Get
			If Me.IsColumnNull("DataCad_vih") Then
				Return String.Empty
			End If
			Return GetDateTimeAsString(MyBase.GetField(fields.DataCad_vih,"DataCad_vih"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("DataCad_vih")
			Else
				DataCad_vih = SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_vih() As String
		Get
			If Me.IsColumnNull("UsrCad_vih") Then
				Return String.Empty
			End If
			Return GetStringAsString(MyBase.GetField(fields.UsrCad_vih,"UsrCad_vih"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("UsrCad_vih")
			Else
				UsrCad_vih = SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' This is the last string view. Empty text maps to null, and other text is parsed as a short
	''' and assigned to TipoCadastro_vih.
	''' </summary>
	Public Overridable Property s_TipoCadastro_vih() As String
		Get
			If Me.IsColumnNull("TipoCadastro_vih") Then
				Return String.Empty
			End If
			Return GetShortAsString(MyBase.GetField(fields.TipoCadastro_vih,"TipoCadastro_vih"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("TipoCadastro_vih")
			Else
				TipoCadastro_vih = SetShortAsString(Value)
			End If
		End Set
	End Property


#End Region

	''' <summary>
	''' Plain container with one Field property per column. Its properties are only read in this
	''' class, as the first argument to GetField.
	''' </summary>
	Private Class MyFields
		Public Property Num_vih As Field
		Public Property Idx_vih As Field
		Public Property Valor_vih As Field
		Public Property DataIni_vih As Field
		Public Property DataFim_vih As Field
		Public Property DataCad_vih As Field
		Public Property UsrCad_vih As Field
		Public Property TipoCadastro_vih As Field
	End Class
#Region "Where Clause"
    ''' <summary>
    ''' Builds WHERE conditions on the owning entity's Query. Each column property registers a
    ''' single Equal parameter under QuerySource the first time it is read and returns that cached
    ''' parameter after that.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per clause. Unlike the cached column properties below, every read of a
        ''' TearOff column property registers another parameter.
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
		''' Use these properties to add a second condition on a column that already has one. Each
		''' read creates and registers a fresh WhereParameter and returns it without caching it.
		''' </summary>
		<ComVisible(False)> Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Num_vih() As WhereParameter
				Get 
					' The parameter starts with the Equal operand. It is registered with the Query
					' before it is returned, so any later change the caller makes to the returned
					' object affects the registered condition.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_vih, Parameters.Num_vih, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Idx_vih() As WhereParameter
				Get 
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Idx_vih, Parameters.Idx_vih, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_vih() As WhereParameter
				Get 
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_vih, Parameters.Valor_vih, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataIni_vih() As WhereParameter
				Get 
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataIni_vih, Parameters.DataIni_vih, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataFim_vih() As WhereParameter
				Get 
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataFim_vih, Parameters.DataFim_vih, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_vih() As WhereParameter
				Get 
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_vih, Parameters.DataCad_vih, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_vih() As WhereParameter
				Get 
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_vih, Parameters.UsrCad_vih, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoCadastro_vih() As WhereParameter
				Get 
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoCadastro_vih, Parameters.TipoCadastro_vih, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
#End Region	

		''' <summary>
		''' The first read delegates to TearOff.Num_vih, which creates and registers the parameter.
		''' Later reads return the same object, so reading Where.Num_vih twice still leaves only one
		''' condition in the Query.
		''' </summary>
		Public ReadOnly Property Num_vih() As WhereParameter 
			Get
				If _Num_vih_W Is Nothing Then
					_Num_vih_W = TearOff.Num_vih
				End If
				Return _Num_vih_W
			End Get
		End Property

		Public ReadOnly Property Idx_vih() As WhereParameter 
			Get
				If _Idx_vih_W Is Nothing Then
					_Idx_vih_W = TearOff.Idx_vih
				End If
				Return _Idx_vih_W
			End Get
		End Property

		Public ReadOnly Property Valor_vih() As WhereParameter 
			Get
				If _Valor_vih_W Is Nothing Then
					_Valor_vih_W = TearOff.Valor_vih
				End If
				Return _Valor_vih_W
			End Get
		End Property

		Public ReadOnly Property DataIni_vih() As WhereParameter 
			Get
				If _DataIni_vih_W Is Nothing Then
					_DataIni_vih_W = TearOff.DataIni_vih
				End If
				Return _DataIni_vih_W
			End Get
		End Property

		Public ReadOnly Property DataFim_vih() As WhereParameter 
			Get
				If _DataFim_vih_W Is Nothing Then
					_DataFim_vih_W = TearOff.DataFim_vih
				End If
				Return _DataFim_vih_W
			End Get
		End Property

		Public ReadOnly Property DataCad_vih() As WhereParameter 
			Get
				If _DataCad_vih_W Is Nothing Then
					_DataCad_vih_W = TearOff.DataCad_vih
				End If
				Return _DataCad_vih_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_vih() As WhereParameter 
			Get
				If _UsrCad_vih_W Is Nothing Then
					_UsrCad_vih_W = TearOff.UsrCad_vih
				End If
				Return _UsrCad_vih_W
			End Get
		End Property

		Public ReadOnly Property TipoCadastro_vih() As WhereParameter 
			Get
				If _TipoCadastro_vih_W Is Nothing Then
					_TipoCadastro_vih_W = TearOff.TipoCadastro_vih
				End If
				Return _TipoCadastro_vih_W
			End Get
		End Property

		Private _Num_vih_W As WhereParameter = Nothing
		Private _Idx_vih_W As WhereParameter = Nothing
		Private _Valor_vih_W As WhereParameter = Nothing
		Private _DataIni_vih_W As WhereParameter = Nothing
		Private _DataFim_vih_W As WhereParameter = Nothing
		Private _DataCad_vih_W As WhereParameter = Nothing
		Private _UsrCad_vih_W As WhereParameter = Nothing
		Private _TipoCadastro_vih_W As WhereParameter = Nothing

			''' <summary>
			''' Clears the cached parameters and flushes the Query together. Flushing alone would
			''' leave the cache returning parameters that are no longer registered. Clearing the
			''' cache alone would leave the old conditions in the Query.
			''' </summary>
			Public Sub WhereClauseReset()

			_Num_vih_W = Nothing
				_Idx_vih_W = Nothing
				_Valor_vih_W = Nothing
				_DataIni_vih_W = Nothing
				_DataFim_vih_W = Nothing
				_DataCad_vih_W = Nothing
				_UsrCad_vih_W = Nothing
				_TipoCadastro_vih_W = Nothing
				Me._entity.Query.FlushWhereParameters()

			End Sub
	
		Private _entity as BusinessEntity
		Private _tearOff as TearOffWhereParameter
    End Class 

    ''' <summary>
    ''' Created lazily with this entity as owner and kept for the entity's lifetime.
    ''' WhereClauseReset is how its conditions are cleared.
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
    ''' Mirrors WhereClause for aggregates. Each column property creates and registers one
    ''' AggregateParameter on the owning Query the first time it is read.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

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
		<ComVisible(False)> Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property Num_vih() As AggregateParameter
				Get 
					' Aggregate parameters are added without the QuerySource argument that where
					' parameters carry. Each read of a TearOff property adds another one.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_vih, Parameters.Num_vih)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Idx_vih() As AggregateParameter
				Get 
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Idx_vih, Parameters.Idx_vih)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_vih() As AggregateParameter
				Get 
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_vih, Parameters.Valor_vih)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataIni_vih() As AggregateParameter
				Get 
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataIni_vih, Parameters.DataIni_vih)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataFim_vih() As AggregateParameter
				Get 
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataFim_vih, Parameters.DataFim_vih)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_vih() As AggregateParameter
				Get 
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_vih, Parameters.DataCad_vih)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_vih() As AggregateParameter
				Get 
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_vih, Parameters.UsrCad_vih)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoCadastro_vih() As AggregateParameter
				Get 
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoCadastro_vih, Parameters.TipoCadastro_vih)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Returns the parameter cached on first use, so repeated reads do not add duplicate
		''' aggregates to the Query.
		''' </summary>
		Public ReadOnly Property Num_vih() As AggregateParameter 
			Get
				If _Num_vih_W Is Nothing Then
					_Num_vih_W = TearOff.Num_vih
				End If
				Return _Num_vih_W
			End Get
		End Property

		Public ReadOnly Property Idx_vih() As AggregateParameter 
			Get
				If _Idx_vih_W Is Nothing Then
					_Idx_vih_W = TearOff.Idx_vih
				End If
				Return _Idx_vih_W
			End Get
		End Property

		Public ReadOnly Property Valor_vih() As AggregateParameter 
			Get
				If _Valor_vih_W Is Nothing Then
					_Valor_vih_W = TearOff.Valor_vih
				End If
				Return _Valor_vih_W
			End Get
		End Property

		Public ReadOnly Property DataIni_vih() As AggregateParameter 
			Get
				If _DataIni_vih_W Is Nothing Then
					_DataIni_vih_W = TearOff.DataIni_vih
				End If
				Return _DataIni_vih_W
			End Get
		End Property

		Public ReadOnly Property DataFim_vih() As AggregateParameter 
			Get
				If _DataFim_vih_W Is Nothing Then
					_DataFim_vih_W = TearOff.DataFim_vih
				End If
				Return _DataFim_vih_W
			End Get
		End Property

		Public ReadOnly Property DataCad_vih() As AggregateParameter 
			Get
				If _DataCad_vih_W Is Nothing Then
					_DataCad_vih_W = TearOff.DataCad_vih
				End If
				Return _DataCad_vih_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_vih() As AggregateParameter 
			Get
				If _UsrCad_vih_W Is Nothing Then
					_UsrCad_vih_W = TearOff.UsrCad_vih
				End If
				Return _UsrCad_vih_W
			End Get
		End Property

		Public ReadOnly Property TipoCadastro_vih() As AggregateParameter 
			Get
				If _TipoCadastro_vih_W Is Nothing Then
					_TipoCadastro_vih_W = TearOff.TipoCadastro_vih
				End If
				Return _TipoCadastro_vih_W
			End Get
		End Property

		Private _Num_vih_W As AggregateParameter = Nothing
		Private _Idx_vih_W As AggregateParameter = Nothing
		Private _Valor_vih_W As AggregateParameter = Nothing
		Private _DataIni_vih_W As AggregateParameter = Nothing
		Private _DataFim_vih_W As AggregateParameter = Nothing
		Private _DataCad_vih_W As AggregateParameter = Nothing
		Private _UsrCad_vih_W As AggregateParameter = Nothing
		Private _TipoCadastro_vih_W As AggregateParameter = Nothing

			''' <summary>
			''' Nulls the caches and calls FlushAggregateParameters. Both steps are needed for the
			''' same reason as in WhereClauseReset, so that the cache and the Query stay in
			''' agreement.
			''' </summary>
			Public Sub AggregateClauseReset()

		_Num_vih_W = Nothing
			_Idx_vih_W = Nothing
			_Valor_vih_W = Nothing
			_DataIni_vih_W = Nothing
			_DataFim_vih_W = Nothing
			_DataCad_vih_W = Nothing
			_UsrCad_vih_W = Nothing
			_TipoCadastro_vih_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

			End Sub
	
		Private _entity as BusinessEntity
		Private _tearOff as TearOffAggregateParameter
    End Class
	
    ''' <summary>
    ''' The aggregate clause is lazily created once, in the same way as Where.
    ''' </summary>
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
	''' Builds a positional INSERT from the eight parameters that CreateParameters appends. Each
	''' name is stripped of "@" and bracketed for the column list, and each parameter adds one "?"
	''' placeholder, so the column order and the value order are always the same.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText

		'Insert
		Dim sql As StringBuilder = New StringBuilder()
		Dim values As StringBuilder = New StringBuilder()

		CreateParameters(cmd)
		' With the current parameter set, the loop yields
		' "[Num_vih],[Idx_vih],...,[TipoCadastro_vih]," and eight "?," entries, each ending with a
		' trailing comma.
		For Each p As Parameter In cmd.Parameters
			sql.Append("[")
			sql.Append(p.Name.Replace("@", ""))
			sql.Append("],")
			values.Append("?,")
		Next
		' ToString(0, Length - 1) removes the trailing comma from both lists. This relies on
		' CreateParameters adding at least one parameter, because an empty builder would give a
		' length of -1.
		cmd.CommandText = string.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
			Me.QuerySource, sql.ToString(0, sql.Length - 1), values.ToString(0, values.Length - 1))

		Return cmd
	End Function
	
	''' <summary>
	''' Appends all eight column parameters and lets the base GetSQLUpdate build the statement text
	''' from that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function
	
	''' <summary>
	''' Only the two key parameters are appended, in the order Num_vih then Idx_vih. They are first
	''' turned into declaration text, and the DELETE statement is appended after that text.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim sql As StringBuilder = New StringBuilder()
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Num_vih)
		cmd.Parameters.Append(Parameters.Idx_vih)
		cmd.CommandText = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' The predicate comes from GetWherePrimaryKey, the same source LoadByPrimaryKey uses, so
		' delete and load match rows the same way.
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()
		Return cmd
	End Function
	
	''' <summary>
	''' This order is the column order of the generated INSERT and of the collection given to
	''' GetSQLUpdate. Adding a column means adding a line here, in Parameters and in ColumnNames.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

			cmd.Parameters.Append(Parameters.Num_vih)
			cmd.Parameters.Append(Parameters.Idx_vih)
			cmd.Parameters.Append(Parameters.Valor_vih)
			cmd.Parameters.Append(Parameters.DataIni_vih)
			cmd.Parameters.Append(Parameters.DataFim_vih)
			cmd.Parameters.Append(Parameters.DataCad_vih)
			cmd.Parameters.Append(Parameters.UsrCad_vih)
			cmd.Parameters.Append(Parameters.TipoCadastro_vih)

	End Sub
	
	''' <summary>
	''' Idx_vih and Num_vih together form the composite key that the base class uses to locate rows.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String(){"Idx_vih", "Num_vih"}
	End Function

	''' <summary>
	''' Positions the cursor by rewinding and stepping forward. Index 0 or below stays on the first
	''' row. Index 3 takes three steps and lands on the fourth row. Any index at or above RowCount
	''' takes RowCount - 1 steps, e.g. 4 steps with 5 rows.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		' With zero rows, any index of 0 or more enters this branch and the loop from 0 to -2 runs
		' no times, so the cursor is only rewound. A negative index with zero rows goes to the
		' next branch instead.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			For I As Integer = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf Index <=0 then
			MyBase.Rewind()
		Else	
			MyBase.Rewind()
			For I As Integer = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If
	End Sub

#Region "Join"
    '<exclude />
    <ComVisible(False)> Public class JoinClause

        ''' <summary>
        ''' Wraps one JoinParameter taken from the Joins list. Column properties, result columns and
        ''' join conditions all act on that wrapped object.
        ''' </summary>
        Public Sub New(JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub
		
		''' <summary>
		''' The tear-off shares this clause's JoinParameter, so conditions it creates land in the
		''' same JoinConditions dictionary.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If
	
                Return _tearOff
            End Get
        End Property

		''' <summary>
		''' Adds a column from the joined table to the result set, and ClearResultColumn removes all
		''' of them. Both calls go straight to the JoinParameter.
		''' </summary>
		Public Sub AddResultColumn(ColumnName as String)
			_joinparameter.AddResultColumnFromJoinedTable(columnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the shared dictionary and also the cached condition fields. Without the second
		''' step, the cached fields would still return conditions that were removed from the
		''' dictionary.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Num_vih_J = Nothing
			_Idx_vih_J = Nothing
			_Valor_vih_J = Nothing
			_DataIni_vih_J = Nothing
			_DataFim_vih_J = Nothing
			_DataCad_vih_J = Nothing
			_UsrCad_vih_J = Nothing
			_TipoCadastro_vih_J = Nothing
		End Sub
		''' <summary>
		''' Returns the condition stored under the computed key, creating and adding it only when
		''' the key is new. If the key already exists, the Operand passed on the later call is
		''' ignored.
		''' </summary>
		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim columnFromjoin As string
			' With no source clause the key is the bare column name, for example "Num_vih". With a
			' source whose alias is h, the same parameter gives "[h].[Num_vih]", so the two forms
			' never collide.
			If(FromJoinClause Is Nothing) Then
				columnFromjoin = ColumnParameter.Name.Replace("@", "")
			Else
				columnFromjoin = "[" & FromJoinClause._joinparameter.JoinedAlias &"].[" &ColumnParameter.Name.Replace("@", "") &"]"
			End If
		
			Dim JoinCondition As JoinCondition
			if _joinparameter.JoinConditions.ContainsKey(columnFromjoin) Then
				JoinCondition = _joinparameter.JoinConditions(columnFromjoin)
			Else	
				JoinCondition = New JoinCondition(columnFromjoin, ColumnParameter, "", Operand, False,Nothing, Nothing)
				_joinparameter.AddJoinCondition(JoinCondition)
			End If

			Return JoinCondition
		End Function

		#Region "JoinParameter TearOff's"
		<ComVisible(False)> Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Looks the condition up by the plain column name. A new condition is created only on
			''' the first request and is tagged with the table "ValIdxHistorico" and the Equal
			''' operand.
			''' </summary>
			Public ReadOnly Property Num_vih() As JoinCondition
				Get
					Dim where As JoinCondition
					if _clause.JoinConditions.ContainsKey("Num_vih") then
						where = _clause.JoinConditions("Num_vih")
					Else
						Where = new JoinCondition(ColumnNames.Num_vih, Parameters.Num_vih, "", WhereParameter.Operand.Equal, False, Nothing, "ValIdxHistorico")
						_clause.AddJoinCondition(Where)	
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Idx_vih() As JoinCondition
				Get
					Dim where As JoinCondition
					if _clause.JoinConditions.ContainsKey("Idx_vih") then
						where = _clause.JoinConditions("Idx_vih")
					Else
						Where = new JoinCondition(ColumnNames.Idx_vih, Parameters.Idx_vih, "", WhereParameter.Operand.Equal, False, Nothing, "ValIdxHistorico")
						_clause.AddJoinCondition(Where)	
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_vih() As JoinCondition
				Get
					Dim where As JoinCondition
					if _clause.JoinConditions.ContainsKey("Valor_vih") then
						where = _clause.JoinConditions("Valor_vih")
					Else
						Where = new JoinCondition(ColumnNames.Valor_vih, Parameters.Valor_vih, "", WhereParameter.Operand.Equal, False, Nothing, "ValIdxHistorico")
						_clause.AddJoinCondition(Where)	
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DataIni_vih() As JoinCondition
				Get
					Dim where As JoinCondition
					if _clause.JoinConditions.ContainsKey("DataIni_vih") then
						where = _clause.JoinConditions("DataIni_vih")
					Else
						Where = new JoinCondition(ColumnNames.DataIni_vih, Parameters.DataIni_vih, "", WhereParameter.Operand.Equal, False, Nothing, "ValIdxHistorico")
						_clause.AddJoinCondition(Where)	
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DataFim_vih() As JoinCondition
				Get
					Dim where As JoinCondition
					if _clause.JoinConditions.ContainsKey("DataFim_vih") then
						where = _clause.JoinConditions("DataFim_vih")
					Else
						Where = new JoinCondition(ColumnNames.DataFim_vih, Parameters.DataFim_vih, "", WhereParameter.Operand.Equal, False, Nothing, "ValIdxHistorico")
						_clause.AddJoinCondition(Where)	
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_vih() As JoinCondition
				Get
					Dim where As JoinCondition
					if _clause.JoinConditions.ContainsKey("DataCad_vih") then
						where = _clause.JoinConditions("DataCad_vih")
					Else
						Where = new JoinCondition(ColumnNames.DataCad_vih, Parameters.DataCad_vih, "", WhereParameter.Operand.Equal, False, Nothing, "ValIdxHistorico")
						_clause.AddJoinCondition(Where)	
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_vih() As JoinCondition
				Get
					Dim where As JoinCondition
					if _clause.JoinConditions.ContainsKey("UsrCad_vih") then
						where = _clause.JoinConditions("UsrCad_vih")
					Else
						Where = new JoinCondition(ColumnNames.UsrCad_vih, Parameters.UsrCad_vih, "", WhereParameter.Operand.Equal, False, Nothing, "ValIdxHistorico")
						_clause.AddJoinCondition(Where)	
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoCadastro_vih() As JoinCondition
				Get
					Dim where As JoinCondition
					if _clause.JoinConditions.ContainsKey("TipoCadastro_vih") then
						where = _clause.JoinConditions("TipoCadastro_vih")
					Else
						Where = new JoinCondition(ColumnNames.TipoCadastro_vih, Parameters.TipoCadastro_vih, "", WhereParameter.Operand.Equal, False, Nothing, "ValIdxHistorico")
						_clause.AddJoinCondition(Where)	
					End If
					Return where
				End Get
			End Property


			Private _clause as JoinParameter
		End Class
#End Region	
		''' <summary>
		''' Caches the tear-off result for this JoinClause instance. Because the Joins indexer
		''' returns a new JoinClause on every access, this cache does not carry over between
		''' separate indexer reads, but the dictionary does.
		''' </summary>
		Public ReadOnly Property Num_vih As JoinCondition
			Get
				If _Num_vih_J Is Nothing Then
						_Num_vih_J = TearOff.Num_vih
				End If
				Return _Num_vih_J
			End Get
		End Property
		
		Public ReadOnly Property Idx_vih As JoinCondition
			Get
				If _Idx_vih_J Is Nothing Then
						_Idx_vih_J = TearOff.Idx_vih
				End If
				Return _Idx_vih_J
			End Get
		End Property
		
		Public ReadOnly Property Valor_vih As JoinCondition
			Get
				If _Valor_vih_J Is Nothing Then
						_Valor_vih_J = TearOff.Valor_vih
				End If
				Return _Valor_vih_J
			End Get
		End Property
		
		Public ReadOnly Property DataIni_vih As JoinCondition
			Get
				If _DataIni_vih_J Is Nothing Then
						_DataIni_vih_J = TearOff.DataIni_vih
				End If
				Return _DataIni_vih_J
			End Get
		End Property
		
		Public ReadOnly Property DataFim_vih As JoinCondition
			Get
				If _DataFim_vih_J Is Nothing Then
						_DataFim_vih_J = TearOff.DataFim_vih
				End If
				Return _DataFim_vih_J
			End Get
		End Property
		
		Public ReadOnly Property DataCad_vih As JoinCondition
			Get
				If _DataCad_vih_J Is Nothing Then
						_DataCad_vih_J = TearOff.DataCad_vih
				End If
				Return _DataCad_vih_J
			End Get
		End Property
		
		Public ReadOnly Property UsrCad_vih As JoinCondition
			Get
				If _UsrCad_vih_J Is Nothing Then
						_UsrCad_vih_J = TearOff.UsrCad_vih
				End If
				Return _UsrCad_vih_J
			End Get
		End Property
		
		Public ReadOnly Property TipoCadastro_vih As JoinCondition
			Get
				If _TipoCadastro_vih_J Is Nothing Then
						_TipoCadastro_vih_J = TearOff.TipoCadastro_vih
				End If
				Return _TipoCadastro_vih_J
			End Get
		End Property
		
		Private _Num_vih_J As JoinCondition = Nothing
		Private _Idx_vih_J As JoinCondition = Nothing
		Private _Valor_vih_J As JoinCondition = Nothing
		Private _DataIni_vih_J As JoinCondition = Nothing
		Private _DataFim_vih_J As JoinCondition = Nothing
		Private _DataCad_vih_J As JoinCondition = Nothing
		Private _UsrCad_vih_J As JoinCondition = Nothing
		Private _TipoCadastro_vih_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff as TearOffJoinParameter
   End Class

		''' <summary>
		''' Shadows the list's default indexer. It wraps the stored JoinParameter for a known alias
		''' in a new JoinClause and returns Nothing for an unknown alias, so callers must check for
		''' Nothing before using the result.
		''' </summary>
		<ComVisible(False)> Public Class JoinsProxy 
			Inherits UAU.DAL.DynamicQuery.ListJoinsParameter
		
			Default Public Shadows ReadOnly Property [Self](JoinedAlias as String) As JoinClause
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
	''' The proxy is created once and handed to Query.SetJoins in the same step. This means joins
	''' added through it are the ones the Query sees.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins is Nothing Then
				_joins = New JoinsProxy()
				Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

#End Region

#Region "Metodo Anterior"
	''' <summary>
	''' Only null checks are performed, and any exception from them propagates unchanged through the
	''' bare Throw.
	''' </summary>
	Private Sub ValidaDados(ByVal objValIdxHistoricoInfo As ValIdxHistoricoInfo)
		Try
			ValidaDadosNotNull(objValIdxHistoricoInfo)

		Catch ex As Exception

			Throw 

		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Idx_vih As String, ByVal Num_vih As Int16)
		Try

		Catch ex As Exception

			Throw 

		End Try
	End Sub


	''' <summary>
	''' Reference fields are checked for Nothing and date fields against the converted midnight
	''' value. Numeric fields are not checked.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objValIdxHistoricoInfo As ValIdxHistoricoInfo)
		Dim strErro As String = ""

		' The names of the missing fields build up in one comma-terminated list, so a single
		' exception reports them all. For example, a null Idx_vih and a null UsrCad_vih give
		' "Idx_vih,UsrCad_vih,".
		Try
			If objValIdxHistoricoInfo.Idx_vih is Nothing Then					
				strErro = strErro & "Idx_vih,"	
			End If
			If objValIdxHistoricoInfo.DataIni_vih = Cdate("#12:00:00 AM#") Then					
				strErro = strErro & "DataIni_vih,"	
			End If
			If objValIdxHistoricoInfo.DataFim_vih = Cdate("#12:00:00 AM#") Then					
				strErro = strErro & "DataFim_vih,"	
			End If
			If objValIdxHistoricoInfo.DataCad_vih = Cdate("#12:00:00 AM#") Then					
				strErro = strErro & "DataCad_vih,"	
			End If
			If objValIdxHistoricoInfo.UsrCad_vih is Nothing Then					
				strErro = strErro & "UsrCad_vih,"	
			End If
			' The exception is raised only when at least one name was collected. An info with
			' every checked field set passes silently.
			If strErro <> "" Then
				Throw New ExceptionValoresInvalidos("", strErro)
			End If

		Catch ex As Exception

			Throw 

		End Try
	End Sub

	''' <summary>
	''' Acts as add-or-update on the loaded rows. Every path ends with all eight fields copied into
	''' whichever row is current after the branch below.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objValIdxHistoricoInfo As ValIdxHistoricoInfo)

		Try
			ValidaDados(objValIdxHistoricoInfo)
			' When rows are loaded, the key lookup runs first and a row is added only if the view
			' ends at EOF. Otherwise the assignments overwrite the row the view is on after the
			' lookup. With no rows loaded, a new row is always added.
			If Not MyBase.RowCount = 0 Then
				MyBase.FindByPrimaryKey(objValIdxHistoricoInfo)
				If Me.DefaultView.EOF = True Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			Me.Num_vih = objValIdxHistoricoInfo.Num_vih
			Me.Idx_vih = objValIdxHistoricoInfo.Idx_vih
			Me.Valor_vih = objValIdxHistoricoInfo.Valor_vih
			Me.DataIni_vih = objValIdxHistoricoInfo.DataIni_vih
			Me.DataFim_vih = objValIdxHistoricoInfo.DataFim_vih
			Me.DataCad_vih = objValIdxHistoricoInfo.DataCad_vih
			Me.UsrCad_vih = objValIdxHistoricoInfo.UsrCad_vih
			Me.TipoCadastro_vih = objValIdxHistoricoInfo.TipoCadastro_vih

		Catch ex As Exception

			Throw

		End Try
	End Sub

	''' <summary>
	''' Validation runs before the base call, so an info that fails the null checks never reaches
	''' the base Insert. Alter follows the same order.
	''' </summary>
	Public Sub Insert(ByVal objValIdxHistoricoInfo As ValIdxHistoricoInfo)

		Try
			ValidaDados(objValIdxHistoricoInfo)
			MyBase.Insert(objValIdxHistoricoInfo)

		Catch ex As Exception

			Throw   

		End Try
	End Sub

	Public Sub Alter(ByVal objValIdxHistoricoInfo As ValIdxHistoricoInfo)

		Try
			ValidaDados(objValIdxHistoricoInfo)
			MyBase.Alter (objValIdxHistoricoInfo)

		Catch ex As Exception

			Throw

		End Try
	End Sub

	''' <summary>
	''' The info built here carries only the two key fields, and the other fields stay at their
	''' defaults. Me.Delete resolves to the info overload below.
	''' </summary>
	Public Sub Delete(ByVal Idx_vih As String, ByVal Num_vih As Int16)

		Try
			ValidaDELETE(Idx_vih, Num_vih)

			Dim objValIdxHistoricoInfo As New ValIdxHistoricoInfo()
			objValIdxHistoricoInfo.Num_vih = Num_vih
			objValIdxHistoricoInfo.Idx_vih = Idx_vih
			Me.Delete(objValIdxHistoricoInfo)

		Catch ex As Exception

			Throw

		End Try
	End Sub

	''' <summary>
	''' Deletes through the base class and then removes the same key from the rows already loaded,
	''' so the in-memory view does not keep showing the deleted row.
	''' </summary>
	Public Sub Delete(ByVal objValIdxHistoricoInfo As ValIdxHistoricoInfo)
			Dim obj As New ValIdxHistorico
		Try
			ValidaDELETE (objValIdxHistoricoInfo.Idx_vih, objValIdxHistoricoInfo.Num_vih)
			MyBase.Delete (objValIdxHistoricoInfo)
			' The loaded rows are only touched when some are present. With zero rows, only the
			' base Delete runs.
			If Not MyBase.RowCount = 0 Then
				' The position and filter are stored before the key lookup moves the view, and
				' they are restored after the local removal. This leaves the caller's cursor and
				' filter as they were.
				MyBase.ArmazenarPosicaoEFiltro()

				Dim objInfo As New ValIdxHistoricoInfo()
				objInfo.Num_vih = objValIdxHistoricoInfo.Num_vih
				objInfo.Idx_vih = objValIdxHistoricoInfo.Idx_vih
				MyBase.FindByPrimaryKey(objInfo)
				' The current row is deleted and accepted only when the lookup found it. A key
				' that was not loaded leaves the view unchanged.
				If Me.DefaultView.EOF = False Then
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                MyBase.RestaurarPosicaoFiltro()
            End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Function GetInfoData() As ValIdxHistoricoInfo
		Dim objValIdxHistoricoInfo As New ValIdxHistoricoInfo()
		' The fields are copied only when there is a current row, that is, when the view is at
		' neither BOF nor EOF. Otherwise an info with default values is returned.
		If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
			objValIdxHistoricoInfo.Num_vih = Me.Num_vih
			objValIdxHistoricoInfo.Idx_vih = Me.Idx_vih
			objValIdxHistoricoInfo.Valor_vih = Me.Valor_vih
			objValIdxHistoricoInfo.DataIni_vih = Me.DataIni_vih
			objValIdxHistoricoInfo.DataFim_vih = Me.DataFim_vih
			objValIdxHistoricoInfo.DataCad_vih = Me.DataCad_vih
			objValIdxHistoricoInfo.UsrCad_vih = Me.UsrCad_vih
			objValIdxHistoricoInfo.TipoCadastro_vih = Me.TipoCadastro_vih

		End If

		Return objValIdxHistoricoInfo
	End Function

	''' <summary>
	''' Each property builds a new Parameter on every read, so separate commands never share a
	''' Parameter object. The names carry the "@" that the insert builder strips.
	''' </summary>
	<ComVisible(False)>Public class Parameters		
		Public shared ReadOnly Property Num_vih As Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_vih", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public shared ReadOnly Property Idx_vih As Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Idx_vih", SqlDbType.VarChar, 5)
			End Get
		End Property
		Public shared ReadOnly Property Valor_vih As Parameter
			Get
				' Valor_vih is the only column created with an ADODB DataTypeEnum value rather
				' than SqlDbType, and the only one given two numeric arguments.
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Valor_vih", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		Public shared ReadOnly Property DataIni_vih As Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataIni_vih", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public shared ReadOnly Property DataFim_vih As Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataFim_vih", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public shared ReadOnly Property DataCad_vih As Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_vih", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public shared ReadOnly Property UsrCad_vih As Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_vih", SqlDbType.VarChar, 8)
			End Get
		End Property
		Public shared ReadOnly Property TipoCadastro_vih As Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoCadastro_vih", SqlDbType.SmallInt, 0)
			End Get
		End Property
	End Class

	''' <summary>
	''' Exposes the ColumnNames constants as instance properties on a ComClass, because ColumnNames
	''' is hidden from COM and its constants are not reachable there.
	''' </summary>
	<ComClass()> Public Class ValIdxHistoricoColumnNames
	
		Public Readonly Property Num_vih As String
			Get
				Return ColumnNames.Num_vih
			End Get
		End Property 

		Public Readonly Property Idx_vih As String
			Get
				Return ColumnNames.Idx_vih
			End Get
		End Property 

		Public Readonly Property Valor_vih As String
			Get
				Return ColumnNames.Valor_vih
			End Get
		End Property 

		Public Readonly Property DataIni_vih As String
			Get
				Return ColumnNames.DataIni_vih
			End Get
		End Property 

		Public Readonly Property DataFim_vih As String
			Get
				Return ColumnNames.DataFim_vih
			End Get
		End Property 

		Public Readonly Property DataCad_vih As String
			Get
				Return ColumnNames.DataCad_vih
			End Get
		End Property 

		Public Readonly Property UsrCad_vih As String
			Get
				Return ColumnNames.UsrCad_vih
			End Get
		End Property 

		Public Readonly Property TipoCadastro_vih As String
			Get
				Return ColumnNames.TipoCadastro_vih
			End Get
		End Property 

	End Class	

	''' <summary>
	''' Column names as constants. They are shared by the where, aggregate and join builders and by
	''' the COM column-name class.
	''' </summary>
	<ComVisible(False)> Public class ColumnNames
        Public Const Num_vih As String = "Num_vih"
	Public Const Idx_vih As String = "Idx_vih"
	Public Const Valor_vih As String = "Valor_vih"
	Public Const DataIni_vih As String = "DataIni_vih"
	Public Const DataFim_vih As String = "DataFim_vih"
	Public Const DataCad_vih As String = "DataCad_vih"
	Public Const UsrCad_vih As String = "UsrCad_vih"
	Public Const TipoCadastro_vih As String = "TipoCadastro_vih"
	End Class

#End Region	

End Class
