' Maps rows of the ObraConfigPgtoDebito table onto an entity built on SqlClientEntity; the key is
' Empresa_ocpd, Obra_ocpd, BancoOcp_ocpd and NumForma_ocpd. Loads run SQL text prefixed with
' parameter declarations from UAUADODBUtil.CriaDeclaracaoParametros. Insert, update and delete
' commands take their column names, SQL types and sizes from the Parameters factory. Typed and
' string-form properties read and write the current row through the base GetField helpers, and the
' string forms map an empty string to a database null. Where, Aggregate and Joins are created on
' first access and register their conditions on the base Query object, where conditions accumulate
' until the matching reset or flush runs, while the info-object methods validate and then move key
' and nullable values between an ObraConfigPgtoDebitoInfo and the current row.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices


''' <summary>
''' Being MustInherit, this class is never instantiated directly; a concrete subclass supplies the
''' instance that the Where, Aggregate and Joins helpers receive as Me.
''' </summary>
Public MustInherit Class _ObraConfigPgtoDebito
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column; every typed property passes the matching slot together with
	''' the column name to GetField.
	''' </summary>
	Private fields As MyFields = New MyFields
	''' <summary>
	''' Created on first use of Where and then reused, so conditions added through it stay on Query
	''' until WhereClauseReset runs.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Created on first use of Aggregate and then reused, so aggregates added through it stay on
	''' Query until AggregateClauseReset runs.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing

	Public Sub New()
		' QuerySource names the table in every SQL string built here and is the name under which
		' where parameters are registered, so it must be set before any load or command is built.
		Me.QuerySource = "ObraConfigPgtoDebito"
	End Sub

	''' <summary>
	''' Adds a blank row through the base unchanged; the overload that takes an info object is the
	''' one that looks for an existing key first.
	''' </summary>
	Public Overloads Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

#Region "Load"

	Public Function LoadAll() As Boolean
		' No parameters are passed, so the statement is a plain SELECT of every column and every
		' row of the table.
		Dim parametros As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Loads the row matching the four-part key: values go into a parameter dictionary, its
	''' declarations are placed before the SELECT, and the key condition text from
	''' GetWherePrimaryKey is appended just before LoadFromSql runs, whose result is returned.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal BancoOcp_ocpd As Int16, ByVal Empresa_ocpd As Int16, ByVal NumForma_ocpd As Byte, ByVal Obra_ocpd As String) As Boolean

		Dim parametros As ListDictionary = New ListDictionary
		Dim sWhere As String = ""

		' Each dictionary key is a fresh Parameter from the Parameters factory paired with the
		' caller's value; ListDictionary keeps insertion order, here Empresa, Obra, BancoOcp,
		' NumForma.
		parametros.Add(Parameters.Empresa_ocpd, Empresa_ocpd)
		parametros.Add(Parameters.Obra_ocpd, Obra_ocpd)
		parametros.Add(Parameters.BancoOcp_ocpd, BancoOcp_ocpd)
		parametros.Add(Parameters.NumForma_ocpd, NumForma_ocpd)

		' CriaDeclaracaoParametros turns the dictionary into declaration text that the SELECT is
		' appended to.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sWhere
		' The key condition fetched here is joined onto sql in the LoadFromSql call below, giving
		' declarations, then SELECT * FROM [ObraConfigPgtoDebito] WHERE, then the condition.
		sWhere = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sql & sWhere, parametros, CommandTypeEnum.adCmdText)

	End Function

#End Region

	''' <summary>
	''' A Static local in an instance method is kept per instance in Visual Basic, so each entity
	''' creates one ObraConfigPgtoDebitoColumnNames on its first call and returns that same object
	''' afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As ObraConfigPgtoDebitoColumnNames
		Static objColumnNames As ObraConfigPgtoDebitoColumnNames
		If objColumnNames Is Nothing Then
			objColumnNames = New ObraConfigPgtoDebitoColumnNames
		End If
		Return objColumnNames
	End Function

#Region "Where Clause"
    ''' <summary>
    ''' Where builder bound to one entity. Each named property caches its WhereParameter, so
    ''' repeated reads return and register one condition; TearOff builds a new one every time.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		
		''' <summary>
		''' Created on first read and reused; it builds uncached where parameters against this
		''' clause's entity.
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
		''' Every getter here builds a new WhereParameter with the Equal operand and registers it on
		''' the entity's Query under QuerySource, so reading the same property twice adds two
		''' conditions.
		''' </summary>
		<ComVisible(False)> Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Reading Where.TearOff.Empresa_ocpd twice registers two Empresa_ocpd conditions,
			''' while reading Where.Empresa_ocpd twice registers one.
			''' </summary>
			Public ReadOnly Property Empresa_ocpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_ocpd, Parameters.Empresa_ocpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_ocpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_ocpd, Parameters.Obra_ocpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property BancoOcp_ocpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.BancoOcp_ocpd, Parameters.BancoOcp_ocpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumForma_ocpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumForma_ocpd, Parameters.NumForma_ocpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FormaPgto_ocpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.FormaPgto_ocpd, Parameters.FormaPgto_ocpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoPgto_ocpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoPgto_ocpd, Parameters.TipoPgto_ocpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region
		
		''' <summary>
		''' The first read delegates to TearOff, which registers the condition on Query; later reads
		''' return the cached object without registering again.
		''' </summary>
		Public ReadOnly Property Empresa_ocpd() As WhereParameter 
			Get
				If _Empresa_ocpd_W Is Nothing Then
					_Empresa_ocpd_W = TearOff.Empresa_ocpd
				End If
				Return _Empresa_ocpd_W
			End Get
		End Property

		Public ReadOnly Property Obra_ocpd() As WhereParameter 
			Get
				If _Obra_ocpd_W Is Nothing Then
					_Obra_ocpd_W = TearOff.Obra_ocpd
				End If
				Return _Obra_ocpd_W
			End Get
		End Property

		Public ReadOnly Property BancoOcp_ocpd() As WhereParameter 
			Get
				If _BancoOcp_ocpd_W Is Nothing Then
					_BancoOcp_ocpd_W = TearOff.BancoOcp_ocpd
				End If
				Return _BancoOcp_ocpd_W
			End Get
		End Property

		Public ReadOnly Property NumForma_ocpd() As WhereParameter 
			Get
				If _NumForma_ocpd_W Is Nothing Then
					_NumForma_ocpd_W = TearOff.NumForma_ocpd
				End If
				Return _NumForma_ocpd_W
			End Get
		End Property

		Public ReadOnly Property FormaPgto_ocpd() As WhereParameter 
			Get
				If _FormaPgto_ocpd_W Is Nothing Then
					_FormaPgto_ocpd_W = TearOff.FormaPgto_ocpd
				End If
				Return _FormaPgto_ocpd_W
			End Get
		End Property

		Public ReadOnly Property TipoPgto_ocpd() As WhereParameter 
			Get
				If _TipoPgto_ocpd_W Is Nothing Then
					_TipoPgto_ocpd_W = TearOff.TipoPgto_ocpd
				End If
				Return _TipoPgto_ocpd_W
			End Get
		End Property

		''' <summary>
		''' Conditions already registered through the named properties; they are cleared only by
		''' WhereClauseReset.
		''' </summary>
		Private _Empresa_ocpd_W As WhereParameter = Nothing
		Private _Obra_ocpd_W As WhereParameter = Nothing
		Private _BancoOcp_ocpd_W As WhereParameter = Nothing
		Private _NumForma_ocpd_W As WhereParameter = Nothing
		Private _FormaPgto_ocpd_W As WhereParameter = Nothing
		Private _TipoPgto_ocpd_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cached conditions and flushes every where parameter on Query, including ones
		''' added through TearOff, so the next property read registers a fresh condition; clearing
		''' only the cache would leave the old conditions in the query.
		''' </summary>
		Public Sub WhereClauseReset()

		_Empresa_ocpd_W = Nothing
		_Obra_ocpd_W = Nothing
		_BancoOcp_ocpd_W = Nothing
		_NumForma_ocpd_W = Nothing
		_FormaPgto_ocpd_W = Nothing
		_TipoPgto_ocpd_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' Entity whose Query receives the conditions; the nested TearOffWhereParameter reads this
		''' private field through its enclosing class.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class	

	''' <summary>
	''' Created once per entity and kept for its lifetime, so every caller shares the same cached
	''' conditions.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

    ''' <summary>
    ''' Same caching pattern as WhereClause, for AggregateParameter objects; they are added with
    ''' Query.AddAggregateParameter, which takes no QuerySource.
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
		''' <summary>
		''' Each getter creates and registers a new AggregateParameter, so repeated reads add
		''' duplicates; the named properties on AggregateClause cache instead.
		''' </summary>
		<ComVisible(False)> Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property Empresa_ocpd() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_ocpd, Parameters.Empresa_ocpd)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_ocpd() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_ocpd, Parameters.Obra_ocpd)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property BancoOcp_ocpd() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.BancoOcp_ocpd, Parameters.BancoOcp_ocpd)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumForma_ocpd() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumForma_ocpd, Parameters.NumForma_ocpd)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property FormaPgto_ocpd() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.FormaPgto_ocpd, Parameters.FormaPgto_ocpd)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoPgto_ocpd() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoPgto_ocpd, Parameters.TipoPgto_ocpd)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Caches the first TearOff result, so the aggregate for this column is registered only
		''' once between resets.
		''' </summary>
		Public ReadOnly Property Empresa_ocpd() As AggregateParameter 
			Get
				If _Empresa_ocpd_W Is Nothing Then
					_Empresa_ocpd_W = TearOff.Empresa_ocpd
				End If
				Return _Empresa_ocpd_W
			End Get
		End Property

		Public ReadOnly Property Obra_ocpd() As AggregateParameter 
			Get
				If _Obra_ocpd_W Is Nothing Then
					_Obra_ocpd_W = TearOff.Obra_ocpd
				End If
				Return _Obra_ocpd_W
			End Get
		End Property

		Public ReadOnly Property BancoOcp_ocpd() As AggregateParameter 
			Get
				If _BancoOcp_ocpd_W Is Nothing Then
					_BancoOcp_ocpd_W = TearOff.BancoOcp_ocpd
				End If
				Return _BancoOcp_ocpd_W
			End Get
		End Property

		Public ReadOnly Property NumForma_ocpd() As AggregateParameter 
			Get
				If _NumForma_ocpd_W Is Nothing Then
					_NumForma_ocpd_W = TearOff.NumForma_ocpd
				End If
				Return _NumForma_ocpd_W
			End Get
		End Property

		Public ReadOnly Property FormaPgto_ocpd() As AggregateParameter 
			Get
				If _FormaPgto_ocpd_W Is Nothing Then
					_FormaPgto_ocpd_W = TearOff.FormaPgto_ocpd
				End If
				Return _FormaPgto_ocpd_W
			End Get
		End Property

		Public ReadOnly Property TipoPgto_ocpd() As AggregateParameter 
			Get
				If _TipoPgto_ocpd_W Is Nothing Then
					_TipoPgto_ocpd_W = TearOff.TipoPgto_ocpd
				End If
				Return _TipoPgto_ocpd_W
			End Get
		End Property

		Private _Empresa_ocpd_W As AggregateParameter = Nothing
		Private _Obra_ocpd_W As AggregateParameter = Nothing
		Private _BancoOcp_ocpd_W As AggregateParameter = Nothing
		Private _NumForma_ocpd_W As AggregateParameter = Nothing
		Private _FormaPgto_ocpd_W As AggregateParameter = Nothing
		Private _TipoPgto_ocpd_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the caches and calls FlushAggregateParameters on Query, so aggregates added
		''' through TearOff are removed as well.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_ocpd_W = Nothing
		_Obra_ocpd_W = Nothing
		_BancoOcp_ocpd_W = Nothing
		_NumForma_ocpd_W = Nothing
		_FormaPgto_ocpd_W = Nothing
		_TipoPgto_ocpd_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class	

	''' <summary>
	''' Created on first read and kept, so aggregates set through it accumulate on the same Query.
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

#Region "Data Properties"
		''' <summary>
		''' Typed accessor for the current row through GetShort and SetShort; reading a null column
		''' this way is left to GetShort, whereas s_Empresa_ocpd checks IsColumnNull first.
		''' </summary>
		Public Overridable Property Empresa_ocpd As Int16
			Get
				Return MyBase.GetShort(MyBase.GetField(fields.Empresa_ocpd, ColumnNames.Empresa_ocpd))
			End Get
			Set(ByVal Value As Int16)
				MyBase.SetShort(MyBase.GetField(fields.Empresa_ocpd, ColumnNames.Empresa_ocpd), Value)
			End Set
		End Property

		''' <summary>
		''' Obra_ocpd is one of the key columns and is sent as VarChar with size 5 by the Parameters
		''' factory.
		''' </summary>
		Public Overridable Property Obra_ocpd As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Obra_ocpd, ColumnNames.Obra_ocpd))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.Obra_ocpd, ColumnNames.Obra_ocpd), Value)
			End Set
		End Property

		Public Overridable Property BancoOcp_ocpd As Int16
			Get
				Return MyBase.GetShort(MyBase.GetField(fields.BancoOcp_ocpd, ColumnNames.BancoOcp_ocpd))
			End Get
			Set(ByVal Value As Int16)
				MyBase.SetShort(MyBase.GetField(fields.BancoOcp_ocpd, ColumnNames.BancoOcp_ocpd), Value)
			End Set
		End Property

		''' <summary>
		''' NumForma_ocpd maps to a TinyInt parameter, and Byte covers the same 0 to 255 range.
		''' </summary>
		Public Overridable Property NumForma_ocpd As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.NumForma_ocpd, ColumnNames.NumForma_ocpd))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.NumForma_ocpd, ColumnNames.NumForma_ocpd), Value)
			End Set
		End Property

		Public Overridable Property FormaPgto_ocpd As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.FormaPgto_ocpd, ColumnNames.FormaPgto_ocpd))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.FormaPgto_ocpd, ColumnNames.FormaPgto_ocpd), Value)
			End Set
		End Property

		Public Overridable Property TipoPgto_ocpd As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.TipoPgto_ocpd, ColumnNames.TipoPgto_ocpd))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.TipoPgto_ocpd, ColumnNames.TipoPgto_ocpd), Value)
			End Set
		End Property

#End Region	

#Region "String Properties"

		''' <summary>
		''' String view of Empresa_ocpd: a null column reads as an empty string and assigning an
		''' empty string stores null. Visual Basic's = treats Nothing as equal to an empty string,
		''' so assigning Nothing also stores null; other text goes through SetShortAsString and then
		''' the typed setter.
		''' </summary>
		Public Overridable Property s_Empresa_ocpd As String
			Get
				If Me.IsColumnNull(ColumnNames.Empresa_ocpd) Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_ocpd, ColumnNames.Empresa_ocpd))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.Empresa_ocpd)
				Else
					Me.Empresa_ocpd = MyBase.SetShortAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' Same null mapping as the other string forms, so an empty string can never be stored in
		''' Obra_ocpd through this property; assigning it always sets the column to null.
		''' </summary>
		Public Overridable Property s_Obra_ocpd As String
			Get
				If Me.IsColumnNull(ColumnNames.Obra_ocpd) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_ocpd, ColumnNames.Obra_ocpd))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.Obra_ocpd)
				Else
					Me.Obra_ocpd = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_BancoOcp_ocpd As String
			Get
				If Me.IsColumnNull(ColumnNames.BancoOcp_ocpd) Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(fields.BancoOcp_ocpd, ColumnNames.BancoOcp_ocpd))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.BancoOcp_ocpd)
				Else
					Me.BancoOcp_ocpd = MyBase.SetShortAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' Non-empty text is converted by SetByteAsString before the Byte setter runs, so that
		''' helper decides what happens to text outside 0 to 255.
		''' </summary>
		Public Overridable Property s_NumForma_ocpd As String
			Get
				If Me.IsColumnNull(ColumnNames.NumForma_ocpd) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.NumForma_ocpd, ColumnNames.NumForma_ocpd))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.NumForma_ocpd)
				Else
					Me.NumForma_ocpd = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_FormaPgto_ocpd As String
			Get
				If Me.IsColumnNull(ColumnNames.FormaPgto_ocpd) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.FormaPgto_ocpd, ColumnNames.FormaPgto_ocpd))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.FormaPgto_ocpd)
				Else
					Me.FormaPgto_ocpd = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_TipoPgto_ocpd As String
			Get
				If Me.IsColumnNull(ColumnNames.TipoPgto_ocpd) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoPgto_ocpd, ColumnNames.TipoPgto_ocpd))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.TipoPgto_ocpd)
				Else
					Me.TipoPgto_ocpd = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property


#End Region  

#Region "GetInsertCommand"
    
	''' <summary>
	''' Builds the Insert SQL statement for the current object
	''' </summary>
	''' <returns>Returns a Command Object</returns>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As Command = New Command()
        ' This local fields shadows the class-level MyFields field inside this method.
        Dim fields As StringBuilder = New StringBuilder
        Dim values As StringBuilder = New StringBuilder

		cmd.CommandType = CommandTypeEnum.adCmdText

		' Appends the six column parameters, whose order sets both the column list and the
		' positional ? placeholders.
		Me.CreateParameters(cmd)

		' Each parameter name without its @ becomes a bracketed column and adds one ? placeholder,
		' so columns and placeholders stay aligned by position.
		For Each myParam As UAUADODB.Parameter In cmd.Parameters
            fields.Append("[")
            fields.Append(myParam.Name.Replace("@", ""))
            fields.Append("],")
            values.Append("?,")
		Next

        ' ToString(0, Length - 1) drops the trailing comma; with six parameters the text is INSERT
        ' INTO [ObraConfigPgtoDebito]
        ' ([Empresa_ocpd],[Obra_ocpd],[BancoOcp_ocpd],[NumForma_ocpd],[FormaPgto_ocpd],[TipoPgto_ocpd])
        ' VALUES (?,?,?,?,?,?).
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, fields.ToString(0, (fields.Length - 1)), values.ToString(0, (values.Length - 1)))

		Return cmd
   
	End Function	
	
#End Region	

#Region "GetUpdateCommand"
	
	''' <summary>
	''' Builds the Update SQL statement for the current object
	''' </summary>
	''' <returns>Returns a Command Object</returns>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As Command = New Command

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' All six parameters, key columns included, are handed to the base GetSQLUpdate, which
        ' produces the statement text.
        Me.CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function	
	
#End Region	
	
#Region "GetDeleteCommand"	
	''' <summary>
	''' Builds the Delete SQL statement for the current object
	''' </summary>
	''' <returns>Returns a Command Object</returns>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim sb As StringBuilder = New StringBuilder
		Dim cmd As Command = New Command

		cmd.CommandType = CommandTypeEnum.adCmdText

		' Only the four key parameters are appended, in the order Empresa, Obra, BancoOcp,
		' NumForma; the two non-key columns play no part in a delete.
		cmd.Parameters.Append(Parameters.Empresa_ocpd)
		
		cmd.Parameters.Append(Parameters.Obra_ocpd)
		
		cmd.Parameters.Append(Parameters.BancoOcp_ocpd)
		
		cmd.Parameters.Append(Parameters.NumForma_ocpd)
		
		' Declaration text goes first, then the DELETE is appended with the key condition from
		' GetWherePrimaryKey.
		cmd.CommandText  = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
   
		Return cmd
   
	End Function	
	
#End Region	

#Region "Create Parameters"
	
	''' <summary>
	''' Lists all six columns in one place; insert and update both depend on it, so adding or
	''' reordering a column here changes both statements.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
	    
	cmd.Parameters.Append(Parameters.Empresa_ocpd)
	
	cmd.Parameters.Append(Parameters.Obra_ocpd)
	
	cmd.Parameters.Append(Parameters.BancoOcp_ocpd)
	
	cmd.Parameters.Append(Parameters.NumForma_ocpd)
	
	cmd.Parameters.Append(Parameters.FormaPgto_ocpd)
	
	cmd.Parameters.Append(Parameters.TipoPgto_ocpd)
	
	End Sub
	
#End Region	

#Region "Primary Key"

	Protected Overrides Function GetPrimaryKeyFields() As String()
		' Four of the six columns form the key; FormaPgto_ocpd and TipoPgto_ocpd are the non-key
		' columns copied separately, with their null state, in AddNew and GetInfoData.
		Return New String() {"BancoOcp_ocpd", "Empresa_ocpd", "NumForma_ocpd", "Obra_ocpd"}
	End Function

#End Region

#Region "Parameters"
	
	''' <summary>
	''' Every property call builds a new Parameter through CriaADODBAParameter, so callers never
	''' share one instance; the type and size set here are reused by loads, commands and join
	''' conditions.
	''' </summary>
	<ComVisible(False)> Public class Parameters
		
		Public Shared ReadOnly Property Empresa_ocpd As UAUADODB.Parameter
			Get
				' Int16 columns are sent as SmallInt and Byte columns as TinyInt, each with size
				' 0.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_ocpd", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_ocpd As UAUADODB.Parameter
			Get
				' Obra_ocpd is sent as VarChar with size 5, and FormaPgto_ocpd below uses 15.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_ocpd", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property BancoOcp_ocpd As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@BancoOcp_ocpd", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumForma_ocpd As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumForma_ocpd", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property FormaPgto_ocpd As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@FormaPgto_ocpd", System.Data.SqlDbType.VarChar, 15)
			End Get
		End Property

		Public Shared ReadOnly Property TipoPgto_ocpd As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoPgto_ocpd", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

	End Class	
#End Region	

#Region "Column Names COM"

	''' <summary>
	''' ColumnNames is marked ComVisible(False), so this class, reached through ColumnNamesCOM,
	''' gives COM callers the same six names as instance properties.
	''' </summary>
	<ComClass()> Public Class ObraConfigPgtoDebitoColumnNames

		Public Sub New()
			MyBase.New()
		End Sub

		Public ReadOnly Property Empresa_ocpd() As String
			Get
				Return "Empresa_ocpd"
			End Get
		End Property

		Public ReadOnly Property Obra_ocpd() As String
			Get
				Return "Obra_ocpd"
			End Get
		End Property

		Public ReadOnly Property BancoOcp_ocpd() As String
			Get
				Return "BancoOcp_ocpd"
			End Get
		End Property

		Public ReadOnly Property NumForma_ocpd() As String
			Get
				Return "NumForma_ocpd"
			End Get
		End Property

		Public ReadOnly Property FormaPgto_ocpd() As String
			Get
				Return "FormaPgto_ocpd"
			End Get
		End Property

		Public ReadOnly Property TipoPgto_ocpd() As String
			Get
				Return "TipoPgto_ocpd"
			End Get
		End Property

	End Class

#End Region

#Region "Column Names"
	''' <summary>
	''' Column names used by the accessors, parameters and join keys in this file; each must equal
	''' the matching Parameters name without its @, because join conditions are keyed both ways.
	''' </summary>
	<ComVisible(False)> Public class ColumnNames
	
		Public Const Empresa_ocpd As String = "Empresa_ocpd"
		Public Const Obra_ocpd As String = "Obra_ocpd"
		Public Const BancoOcp_ocpd As String = "BancoOcp_ocpd"
		Public Const NumForma_ocpd As String = "NumForma_ocpd"
		Public Const FormaPgto_ocpd As String = "FormaPgto_ocpd"
		Public Const TipoPgto_ocpd As String = "TipoPgto_ocpd"

	End Class	

#End Region    	

#Region "Fields"

	''' <summary>
	''' Holder of one Field slot per column, passed to GetField by the typed properties.
	''' </summary>
	Private Class MyFields

		Private _Empresa_ocpd As UAUADODB.Field
		Private _Obra_ocpd As UAUADODB.Field
		Private _BancoOcp_ocpd As UAUADODB.Field
		Private _NumForma_ocpd As UAUADODB.Field
		Private _FormaPgto_ocpd As UAUADODB.Field
		Private _TipoPgto_ocpd As UAUADODB.Field

		Public Property Empresa_ocpd() As UAUADODB.Field
			Get
				Return _Empresa_ocpd
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Empresa_ocpd = value
			End Set
		End Property

		Public Property Obra_ocpd() As UAUADODB.Field
			Get
				Return _Obra_ocpd
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Obra_ocpd = value
			End Set
		End Property

		Public Property BancoOcp_ocpd() As UAUADODB.Field
			Get
				Return _BancoOcp_ocpd
			End Get
			Set(ByVal value As UAUADODB.Field)
				_BancoOcp_ocpd = value
			End Set
		End Property

		Public Property NumForma_ocpd() As UAUADODB.Field
			Get
				Return _NumForma_ocpd
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumForma_ocpd = value
			End Set
		End Property

		Public Property FormaPgto_ocpd() As UAUADODB.Field
			Get
				Return _FormaPgto_ocpd
			End Get
			Set(ByVal value As UAUADODB.Field)
				_FormaPgto_ocpd = value
			End Set
		End Property

		Public Property TipoPgto_ocpd() As UAUADODB.Field
			Get
				Return _TipoPgto_ocpd
			End Get
			Set(ByVal value As UAUADODB.Field)
				_TipoPgto_ocpd = value
			End Set
		End Property

	End Class

#End Region

#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter and exposes its join conditions per column. Named properties cache a
    ''' JoinCondition, and both TearOff and AddJoinCondition look up JoinConditions by key first, so
    ''' asking again for the same key returns the stored condition.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
		
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Forwards to the JoinParameter, which holds the columns returned from the joined table.
		''' </summary>
		Public sub AddResultColumn(ByVal ColumnName As String)
		
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)

		End Sub

		''' <summary>
		''' Forwards to the JoinParameter to empty its list of columns returned from the joined
		''' table.
		''' </summary>
		Public sub ClearResultColumn()
		
			Me._joinparameter.ClearResultColumnFromJoinedTable()

		End Sub

		''' <summary>
		''' Empties JoinConditions and the per-column cache together; clearing only the cache would
		''' still hand back old conditions, because TearOff finds them in the dictionary.
		''' </summary>
		Protected Sub ClearJoinConditions()
			
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_ocpd_J = Nothing
			Me._Obra_ocpd_J = Nothing
			Me._BancoOcp_ocpd_J = Nothing
			Me._NumForma_ocpd_J = Nothing
			Me._FormaPgto_ocpd_J = Nothing
			Me._TipoPgto_ocpd_J = Nothing

		End Sub
		
		''' <summary>
		''' Adds or returns the condition for ColumnParameter. Without FromJoinClause the key is the
		''' bare column name, such as Obra_ocpd; with a clause whose alias is T2 it is
		''' [T2].[Obra_ocpd]. For an existing key the stored condition is returned and Operand is
		''' ignored.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim _colName As String

			If FromJoinClause is Nothing Then
				_colName = ColumnParameter.Name.Replace("@", "")
			Else
				_colName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			' A bare key is the same key TearOffJoinParameter uses, so AddJoinCondition(Nothing,
			' Parameters.Obra_ocpd) and the Obra_ocpd property share one entry, created by
			' whichever runs first.
			If Me._joinparameter.JoinConditions.ContainsKey(_colName) Then

				return Me._joinparameter.JoinConditions(_colName)

			else
			
			Dim _jc as JoinCondition
			' Conditions from this path pass Nothing as the last constructor argument, while the
			' TearOff properties pass the table name.
			_jc = new JoinCondition(_colName, ColumnParameter, "", Operand, False, Nothing, Nothing)
			Me._joinparameter.AddJoinCondition(_jc)
			
			return _jc

			End If
		
		End Function

		''' <summary>
		''' Cached after the first read; the TearOff lookup underneath also reuses any condition
		''' already stored under Empresa_ocpd.
		''' </summary>
		Public ReadOnly Property Empresa_ocpd() As JoinCondition
			Get
				If _Empresa_ocpd_J Is Nothing Then
					_Empresa_ocpd_J = TearOff.Empresa_ocpd
				End If
				Return _Empresa_ocpd_J
			End Get
		End Property

		Public ReadOnly Property Obra_ocpd() As JoinCondition
			Get
				If _Obra_ocpd_J Is Nothing Then
					_Obra_ocpd_J = TearOff.Obra_ocpd
				End If
				Return _Obra_ocpd_J
			End Get
		End Property

		Public ReadOnly Property BancoOcp_ocpd() As JoinCondition
			Get
				If _BancoOcp_ocpd_J Is Nothing Then
					_BancoOcp_ocpd_J = TearOff.BancoOcp_ocpd
				End If
				Return _BancoOcp_ocpd_J
			End Get
		End Property

		Public ReadOnly Property NumForma_ocpd() As JoinCondition
			Get
				If _NumForma_ocpd_J Is Nothing Then
					_NumForma_ocpd_J = TearOff.NumForma_ocpd
				End If
				Return _NumForma_ocpd_J
			End Get
		End Property

		Public ReadOnly Property FormaPgto_ocpd() As JoinCondition
			Get
				If _FormaPgto_ocpd_J Is Nothing Then
					_FormaPgto_ocpd_J = TearOff.FormaPgto_ocpd
				End If
				Return _FormaPgto_ocpd_J
			End Get
		End Property

		Public ReadOnly Property TipoPgto_ocpd() As JoinCondition
			Get
				If _TipoPgto_ocpd_J Is Nothing Then
					_TipoPgto_ocpd_J = TearOff.TipoPgto_ocpd
				End If
				Return _TipoPgto_ocpd_J
			End Get
		End Property


		#Region "TearOff's"
		''' <summary>
		''' Each getter returns the condition already stored under the bare column name, or creates
		''' one with Equal, registers it on the JoinParameter and returns it.
		''' </summary>
		<ComVisible(False)> Public Class TearOffJoinParameter


			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
		
		Public ReadOnly Property Empresa_ocpd() As JoinCondition
			Get
				Dim where As JoinCondition 
				
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_ocpd) Then
					
					Return Me._clause.JoinConditions(ColumnNames.Empresa_ocpd)
					
				Else
				
				where = new JoinCondition(ColumnNames.Empresa_ocpd, Parameters.Empresa_ocpd, "", WhereParameter.Operand.Equal, False, Nothing, "ObraConfigPgtoDebito")
				Me._clause.AddJoinCondition(where)

				Return where
				
				End If

			End Get
		End Property

		Public ReadOnly Property Obra_ocpd() As JoinCondition
			Get
				Dim where As JoinCondition 
				
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_ocpd) Then
					
					Return Me._clause.JoinConditions(ColumnNames.Obra_ocpd)
					
				Else
				
				where = new JoinCondition(ColumnNames.Obra_ocpd, Parameters.Obra_ocpd, "", WhereParameter.Operand.Equal, False, Nothing, "ObraConfigPgtoDebito")
				Me._clause.AddJoinCondition(where)

				Return where
				
				End If

			End Get
		End Property

		Public ReadOnly Property BancoOcp_ocpd() As JoinCondition
			Get
				Dim where As JoinCondition 
				
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.BancoOcp_ocpd) Then
					
					Return Me._clause.JoinConditions(ColumnNames.BancoOcp_ocpd)
					
				Else
				
				where = new JoinCondition(ColumnNames.BancoOcp_ocpd, Parameters.BancoOcp_ocpd, "", WhereParameter.Operand.Equal, False, Nothing, "ObraConfigPgtoDebito")
				Me._clause.AddJoinCondition(where)

				Return where
				
				End If

			End Get
		End Property

		Public ReadOnly Property NumForma_ocpd() As JoinCondition
			Get
				Dim where As JoinCondition 
				
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumForma_ocpd) Then
					
					Return Me._clause.JoinConditions(ColumnNames.NumForma_ocpd)
					
				Else
				
				where = new JoinCondition(ColumnNames.NumForma_ocpd, Parameters.NumForma_ocpd, "", WhereParameter.Operand.Equal, False, Nothing, "ObraConfigPgtoDebito")
				Me._clause.AddJoinCondition(where)

				Return where
				
				End If

			End Get
		End Property

		Public ReadOnly Property FormaPgto_ocpd() As JoinCondition
			Get
				Dim where As JoinCondition 
				
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.FormaPgto_ocpd) Then
					
					Return Me._clause.JoinConditions(ColumnNames.FormaPgto_ocpd)
					
				Else
				
				where = new JoinCondition(ColumnNames.FormaPgto_ocpd, Parameters.FormaPgto_ocpd, "", WhereParameter.Operand.Equal, False, Nothing, "ObraConfigPgtoDebito")
				Me._clause.AddJoinCondition(where)

				Return where
				
				End If

			End Get
		End Property

		Public ReadOnly Property TipoPgto_ocpd() As JoinCondition
			Get
				Dim where As JoinCondition 
				
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoPgto_ocpd) Then
					
					Return Me._clause.JoinConditions(ColumnNames.TipoPgto_ocpd)
					
				Else
				
				where = new JoinCondition(ColumnNames.TipoPgto_ocpd, Parameters.TipoPgto_ocpd, "", WhereParameter.Operand.Equal, False, Nothing, "ObraConfigPgtoDebito")
				Me._clause.AddJoinCondition(where)

				Return where
				
				End If

			End Get
		End Property


		Private _clause as JoinParameter
		End Class
		#End Region	

		''' <summary>
		''' Cache per wrapper; JoinsProxy builds a new JoinClause on every lookup, so this cache
		''' starts empty each time and reuse across lookups can only come from the JoinParameter's
		''' JoinConditions.
		''' </summary>
		Private _Empresa_ocpd_J As JoinCondition = Nothing
		Private _Obra_ocpd_J As JoinCondition = Nothing
		Private _BancoOcp_ocpd_J As JoinCondition = Nothing
		Private _NumForma_ocpd_J As JoinCondition = Nothing
		Private _FormaPgto_ocpd_J As JoinCondition = Nothing
		Private _TipoPgto_ocpd_J As JoinCondition = Nothing
	
		Private _joinparameter as JoinParameter
		private _tearOff As TearOffJoinParameter

    End Class	

#End Region	

#Region "JoinsProxy"

	''' <summary>
	''' Join list registered with Query through the Joins property; its default indexer wraps the
	''' JoinParameter stored for an alias.
	''' </summary>
	<ComVisible(False)> Public class JoinsProxy
		Inherits ListJoinsParameter

	    ''' <summary>
	    ''' Returns Nothing for an unknown alias, so callers must check before use; each call builds
	    ''' a new JoinClause around the stored parameter.
	    ''' </summary>
	    Public Default ReadOnly Property JoinedAlias(ByVal JoinedAliasName As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAliasName) then
					Return new JoinClause(MyBase.Item(JoinedAliasName))
				else
					Return nothing
				End If
			End Get
		End Property

	End Class

#End Region	

	

#Region "Position"

	''' <summary>
	''' Positions the cursor by rewinding and stepping forward Index times, so each call costs
	''' O(Index). With RowCount 3, Index 2 gives Rewind plus two MoveNext calls and lands on the
	''' third row. Index 5 is clamped to two moves, which leaves the cursor on the last row.
	''' Zero or a negative Index gives the first row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		' With RowCount 0, any Index of 0 or more takes this branch: Rewind runs and the loop from
		' 0 To -2 does nothing.
		If Index >= MyBase.RowCount Then

			MyBase.Rewind()

			' Moves exactly RowCount - 1 times, so the cursor always ends on the last row.
			For z As Integer = 0 To ( MyBase.RowCount -2)

				MyBase.MoveNext()

			Next

		Else

			If Index <= 0 Then

				MyBase.Rewind()

			Else

				MyBase.Rewind()

				' Index 1 runs one MoveNext and lands on the second row, since Rewind has just
				' placed the cursor on the first.
				For z As Integer = 0 To (Index - 1)

					MyBase.MoveNext()

				Next

			End If

		End If

	End Sub

#End Region
	
	private _joins As JoinsProxy = Nothing

	Public ReadOnly Property Joins As JoinsProxy 
		Get
			' SetJoins runs only when the proxy is first created, so Query and this property keep
			' referring to the same JoinsProxy.
			If _joins is nothing Then 
				_joins = new JoinsProxy
				MyBase.Query.SetJoins( _joins )
			End If 
			Return _joins
		End Get
	End Property

#Region "Adicionada Manualmente"

    ''' <summary>
    ''' Runs the not-null checks; Throw in the Catch rethrows the original exception with its stack
    ''' trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objObraConfigPgtoDebitoInfo As ObraConfigPgtoDebitoInfo)

        Try
            'Validando primeiro as propriedades que não aceitam null
            ValidaDadosNotNull(objObraConfigPgtoDebitoInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal BancoOcp_ocpd As Int16, ByVal Empresa_ocpd As Int16, ByVal NumForma_ocpd As Byte, ByVal Obra_ocpd As String)

    End Sub

    ''' <summary>
    ''' Builds a comma-terminated list of required columns left unset and throws
    ''' ExceptionValoresInvalidos with it; only Obra_ocpd is checked, so a missing Obra gives the
    ''' list "Obra_ocpd,".
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objObraConfigPgtoDebitoInfo As ObraConfigPgtoDebitoInfo)
        Dim sRetorno As String = ""

        Try

            'Verificando se foram setadas colunas NOT NULL	
            If objObraConfigPgtoDebitoInfo.Obra_ocpd Is Nothing Then sRetorno += "Obra_ocpd,"

            'Caso positivo, lança exceção
            If sRetorno <> "" Then
                Throw New ExceptionValoresInvalidos("", sRetorno)
            End If

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Upserts into the loaded rows: when rows exist, FindByPrimaryKey looks for the key and a row
    ''' is added only if the view ends at EOF, otherwise the found row is overwritten below. An
    ''' empty collection always gets a new row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objObraConfigPgtoDebitoInfo As ObraConfigPgtoDebitoInfo)

        Try
            ValidaDados(objObraConfigPgtoDebitoInfo)

            If MyBase.RowCount <> 0 Then

                Me.FindByPrimaryKey(objObraConfigPgtoDebitoInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            'PRIMARY KEY
            Empresa_ocpd = objObraConfigPgtoDebitoInfo.Empresa_ocpd 
            ' The key values are copied without null checks; only Obra_ocpd was checked by
            ' ValidaDados.
            Obra_ocpd = objObraConfigPgtoDebitoInfo.Obra_ocpd 
            BancoOcp_ocpd = objObraConfigPgtoDebitoInfo.BancoOcp_ocpd 
            NumForma_ocpd = objObraConfigPgtoDebitoInfo.NumForma_ocpd 

            'CAMPOS
            If objObraConfigPgtoDebitoInfo.IsColumnNull(objObraConfigPgtoDebitoInfo.ColumnNames.FormaPgto_ocpd) Then
                ' Null in the info object becomes null in the row rather than a default value, so
                ' the nullable columns keep their null state through the copy.
                Me.SetColumnNull(objObraConfigPgtoDebitoInfo.ColumnNames.FormaPgto_ocpd)
            Else
                FormaPgto_ocpd = objObraConfigPgtoDebitoInfo.FormaPgto_ocpd 
            End If

            If objObraConfigPgtoDebitoInfo.IsColumnNull(objObraConfigPgtoDebitoInfo.ColumnNames.TipoPgto_ocpd) Then
                Me.SetColumnNull(objObraConfigPgtoDebitoInfo.ColumnNames.TipoPgto_ocpd)
            Else
                TipoPgto_ocpd = objObraConfigPgtoDebitoInfo.TipoPgto_ocpd 
            End If

        Catch ex As Exception

            Throw

        End Try

    End Sub

    Public Overloads Sub Insert(ByVal objObraConfigPgtoDebitoInfo As ObraConfigPgtoDebitoInfo)

        Try
            ' Validation runs before MyBase.Insert, so a missing Obra_ocpd throws before the base
            ' insert is reached.
            ValidaDados(objObraConfigPgtoDebitoInfo)

            MyBase.Insert(DirectCast(objObraConfigPgtoDebitoInfo, Info))

        Catch ex As Exception

            Throw

        End Try

    End Sub

    Public Overloads Sub Alter(ByVal objObraConfigPgtoDebitoInfo As ObraConfigPgtoDebitoInfo)

        Try
            ValidaDados(objObraConfigPgtoDebitoInfo)

            ' Validation runs before MyBase.Alter, with the same Obra_ocpd rule as Insert.
            MyBase.Alter(DirectCast(objObraConfigPgtoDebitoInfo, Info))

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Builds an info object holding only the four key values and passes it to the info overload;
    ''' FormaPgto_ocpd and TipoPgto_ocpd are left unset.
    ''' </summary>
    Public Overloads Sub Delete(ByVal BancoOcp_ocpd As Int16, ByVal Empresa_ocpd As Int16, ByVal NumForma_ocpd As Byte, ByVal Obra_ocpd As String)

        Try
            ValidaDelete(BancoOcp_ocpd, Empresa_ocpd, NumForma_ocpd, Obra_ocpd)

            Dim objObraConfigPgtoDebitoInfo As ObraConfigPgtoDebitoInfo
            objObraConfigPgtoDebitoInfo = New ObraConfigPgtoDebitoInfo()
            	
				objObraConfigPgtoDebitoInfo.Empresa_ocpd = Empresa_ocpd 	
				objObraConfigPgtoDebitoInfo.Obra_ocpd = Obra_ocpd 	
				objObraConfigPgtoDebitoInfo.BancoOcp_ocpd = BancoOcp_ocpd 	
				objObraConfigPgtoDebitoInfo.NumForma_ocpd = NumForma_ocpd 	

            Me.Delete(objObraConfigPgtoDebitoInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Esta função exclui um item da coleção
    ''' </summary>
    ''' <param name="objObraConfigPgtoDebitoInfo">Tipo do item a ser excluído da coleção</param>
    Public Overloads Sub Delete(ByVal objObraConfigPgtoDebitoInfo As ObraConfigPgtoDebitoInfo)

        Dim objObraConfigPgtoDebito As ObraConfigPgtoDebito = New ObraConfigPgtoDebito()

        Try
            ValidaDelete(objObraConfigPgtoDebitoInfo.BancoOcp_ocpd, objObraConfigPgtoDebitoInfo.Empresa_ocpd, objObraConfigPgtoDebitoInfo.NumForma_ocpd, objObraConfigPgtoDebitoInfo.Obra_ocpd)
            ' The base delete runs first; the steps below then remove the same key from the loaded
            ' rows if it is still there.
            MyBase.Delete(DirectCast(objObraConfigPgtoDebitoInfo, Info))

            If Me.RowCount = 0 Then
                'A coleção ficará vazia e o registro corrente será nulo.
                'A Coleção não possui registros e o registro corrente é nulo.
            Else

                'Armazena posição e filtro correntes, caso já não o tenha feito
                Me.ArmazenarPosicaoEFiltro()

                ' A new info object holding only the four key values is used for the lookup.
                Dim objObraConfigPgtoDebitoInfoLocal As ObraConfigPgtoDebitoInfo = New ObraConfigPgtoDebitoInfo
                objObraConfigPgtoDebitoInfoLocal.Empresa_ocpd = objObraConfigPgtoDebitoInfo.Empresa_ocpd
                objObraConfigPgtoDebitoInfoLocal.Obra_ocpd = objObraConfigPgtoDebitoInfo.Obra_ocpd
                objObraConfigPgtoDebitoInfoLocal.BancoOcp_ocpd = objObraConfigPgtoDebitoInfo.BancoOcp_ocpd
                objObraConfigPgtoDebitoInfoLocal.NumForma_ocpd = objObraConfigPgtoDebitoInfo.NumForma_ocpd

                'Tenta posicionar registro corrente nas chaves primarias alteradas
                Me.FindByPrimaryKey(objObraConfigPgtoDebitoInfoLocal)

                ' Only a matching row is removed from the view and committed with adAffectCurrent;
                ' with no match the loaded rows are left as they were before the restore.
                If Not (Me.DefaultView.EOF) Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    'Commita as alterações
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                'Restaura posição e filtro guardados anteriormente, caso não o tenha feito.
                Me.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object; when there is no current row nothing is read
    ''' from it.
    ''' </summary>
    Public Function GetInfoData() As ObraConfigPgtoDebitoInfo

        Dim objObraConfigPgtoDebitoInfo As ObraConfigPgtoDebitoInfo
        objObraConfigPgtoDebitoInfo = New ObraConfigPgtoDebitoInfo

        ' This is true unless the view is at BOF or EOF. When it is false, there is no current
        ' row and the info object is returned with default member values.
        If (Not Me.DefaultView.EOF) And (Not Me.DefaultView.BOF) Then

				'Carrega Primary Key
				objObraConfigPgtoDebitoInfo.Empresa_ocpd = Me.Empresa_ocpd
				' The four key columns are copied without null checks, unlike the two nullable
				' columns below.
				objObraConfigPgtoDebitoInfo.Obra_ocpd = Me.Obra_ocpd
				objObraConfigPgtoDebitoInfo.BancoOcp_ocpd = Me.BancoOcp_ocpd
				objObraConfigPgtoDebitoInfo.NumForma_ocpd = Me.NumForma_ocpd

				' Carregando itens que podem ser nulos
				If Not Me.IsColumnNull(ColumnNames.FormaPgto_ocpd) Then
					' A null column leaves the info member as it was on construction instead of
					' copying a value.
					objObraConfigPgtoDebitoInfo.FormaPgto_ocpd = Me.FormaPgto_ocpd
				End If

				If Not Me.IsColumnNull(ColumnNames.TipoPgto_ocpd) Then
					objObraConfigPgtoDebitoInfo.TipoPgto_ocpd = Me.TipoPgto_ocpd
				End If

        End If

        Return objObraConfigPgtoDebitoInfo

    End Function

#End Region
	
End Class
