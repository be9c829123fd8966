' Maps the table named by QuerySource to a data-access entity built on SqlClientEntity and the
' UAUADODB recordset types. Typed and string column properties read and write the current row
' through base GetField helpers, keeping resolved fields in a private cache. The Where, Aggregate
' and Joins builders register parameters on the shared base Query, and each builder caches what it
' registers so repeated reads do not add duplicates. Insert, update and delete commands all build
' their parameters from the Parameters class. The info-object operations validate their input
' first and then delegate to the base entity.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic

''' <summary>
''' Rows are identified by a composite key of four columns (Empresa_item, Contrato_item,
''' CodReaj_item, DtBase_item). Indice_item is the only non-key column.
''' </summary>
Public MustInherit Class _ItensReajcontrato
	Inherits SqlClientEntity

	''' <summary>
	''' Holds the Field objects for the five columns. Each column property passes its slot here
	''' together with the column name to the base GetField.
	''' </summary>
	Private fields As MyFields = New MyFields()

	''' <summary>
	''' Every piece of SQL this class builds (LoadAll, LoadByPrimaryKey, insert, delete) takes its
	''' table name from QuerySource, so it must be set before any of them run.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "ItensReajcontrato"
	End Sub

	Public Overrides Sub AddNew()
        MyBase.AddNew()
	End Sub

    ''' <summary>
    ''' Loads every row of the table with no filter. The table name is concatenated without brackets
    ''' here, unlike the other statements in this class.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
	End Function

    ''' <summary>
    ''' The parameter order here differs from both the argument order and the GetPrimaryKeyFields
    ''' order. paramList pairs each Parameter object with its argument value, so the values are
    ''' matched by parameter and not by position in the list.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodReaj_item As Short, ByVal Contrato_item As Integer, ByVal DtBase_item As DateTime, ByVal Empresa_item As Short) As Boolean

        Dim paramList As ListDictionary = New ListDictionary()
        Dim _WhereClause As String = ""

		paramList.Add(_ItensReajcontrato.Parameters.Empresa_item, Empresa_item)
		paramList.Add(_ItensReajcontrato.Parameters.Contrato_item, Contrato_item)
		paramList.Add(_ItensReajcontrato.Parameters.CodReaj_item, CodReaj_item)
		paramList.Add(_ItensReajcontrato.Parameters.DtBase_item, DtBase_item)

        ' The declaration text built from paramList goes in front of the SELECT so that the
        ' @-named values used by the key condition exist when the batch runs.
        Dim _params As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)

        ' _WhereClause is still empty at this point, so this string ends with "WHERE ". The key
        ' condition is appended after it below. Moving the assignment above this line would put
        ' the condition in twice.
        Dim _sqlStr As String = _params + "SELECT * " +
          "FROM [" + Me.QuerySource + "] " +
          "WHERE " + _WhereClause

		' GetWherePrimaryKey builds the condition over the key columns that GetPrimaryKeyFields
		' returns.
		_WhereClause = Me.GetWherePrimaryKey()

            _sqlStr += _WhereClause

        Return Me.LoadFromSql(_sqlStr, paramList)

    End Function

	''' <summary>
	''' Creates one ItensReajcontratoColumnNames on the first call and keeps it in zn, so later
	''' calls return that same instance.
	''' </summary>
	Public Function ColumnNamesCOM() As ItensReajcontratoColumnNames
        If zn Is Nothing Then
            zn = New ItensReajcontratoColumnNames()
        End If
        Return zn
	End Function

	''' <summary>
	''' The constants here and the ItensReajcontratoColumnNames properties must spell each column
	''' exactly alike. Both are used as column keys, and Parameters prefixes these constants with
	''' "@".
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
		Public Const Empresa_item As String =  "Empresa_item"
		Public Const Contrato_item As String =  "Contrato_item"
		Public Const CodReaj_item As String =  "CodReaj_item"
		Public Const DtBase_item As String =  "DtBase_item"
		Public Const Indice_item As String =  "Indice_item"
	End Class

	''' <summary>
	''' A COM-visible mirror of ColumnNames. Properties are used because the constants in
	''' ColumnNames are not exposed to COM.
	''' </summary>
	<ComClass()> _
    Public Class ItensReajcontratoColumnNames
        Public ReadOnly Property Empresa_item() As String
            Get
                Return "Empresa_item"
            End Get
        End Property
        Public ReadOnly Property Contrato_item() As String
            Get
                Return "Contrato_item"
            End Get
        End Property
        Public ReadOnly Property CodReaj_item() As String
            Get
                Return "CodReaj_item"
            End Get
        End Property
        Public ReadOnly Property DtBase_item() As String
            Get
                Return "DtBase_item"
            End Get
        End Property
        Public ReadOnly Property Indice_item() As String
            Get
                Return "Indice_item"
            End Get
        End Property

    End Class

    Dim zn As ItensReajcontratoColumnNames

	''' <summary>
	''' Caches one UAUADODB.Field per column. The properties are only a storage slot; filling them
	''' is left to the base GetField call.
	''' </summary>
	Private Class MyFields
		Private _Empresa_item As UAUADODB.Field
		Private _Contrato_item As UAUADODB.Field
		Private _CodReaj_item As UAUADODB.Field
		Private _DtBase_item As UAUADODB.Field
		Private _Indice_item As UAUADODB.Field

		Public Property Empresa_item() As UAUADODB.Field
			Get
				Return _Empresa_item
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Empresa_item = Value
			End Set
		End Property

		Public Property Contrato_item() As UAUADODB.Field
			Get
				Return _Contrato_item
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Contrato_item = Value
			End Set
		End Property

		Public Property CodReaj_item() As UAUADODB.Field
			Get
				Return _CodReaj_item
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CodReaj_item = Value
			End Set
		End Property

		Public Property DtBase_item() As UAUADODB.Field
			Get
				Return _DtBase_item
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DtBase_item = Value
			End Set
		End Property

		Public Property Indice_item() As UAUADODB.Field
			Get
				Return _Indice_item
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Indice_item = Value
			End Set
		End Property
	End Class

	#Region "Column Properties"

	''' <summary>
	''' Each typed property reads or writes the current row through a base helper for its SQL type:
	''' Short for SmallInt, Integer for Int, DateTime and String. They do not check for NULL; the s_
	''' properties do.
	''' </summary>
	Public Overridable Property Empresa_item As Short
		Get
            Return CType(MyBase.GetShort(MyBase.GetField(fields.Empresa_item, ColumnNames.Empresa_item)), Short)
		End Get
		Set(ByVal Value As Short)

            MyBase.SetShort(MyBase.GetField(fields.Empresa_item, ColumnNames.Empresa_item), Value)

		End Set
	End Property

	Public Overridable Property Contrato_item As Integer
		Get
            Return CType(MyBase.GetInteger(MyBase.GetField(fields.Contrato_item, ColumnNames.Contrato_item)), Integer)
		End Get
		Set(ByVal Value As Integer)

            MyBase.SetInteger(MyBase.GetField(fields.Contrato_item, ColumnNames.Contrato_item), Value)

		End Set
	End Property

	Public Overridable Property CodReaj_item As Short
		Get
            Return CType(MyBase.GetShort(MyBase.GetField(fields.CodReaj_item, ColumnNames.CodReaj_item)), Short)
		End Get
		Set(ByVal Value As Short)

            MyBase.SetShort(MyBase.GetField(fields.CodReaj_item, ColumnNames.CodReaj_item), Value)

		End Set
	End Property

	Public Overridable Property DtBase_item As DateTime
		Get
            Return CType(MyBase.GetDateTime(MyBase.GetField(fields.DtBase_item, ColumnNames.DtBase_item)), DateTime)
		End Get
		Set(ByVal Value As DateTime)

            MyBase.SetDateTime(MyBase.GetField(fields.DtBase_item, ColumnNames.DtBase_item), Value)

		End Set
	End Property

	Public Overridable Property Indice_item As String
		Get
            Return CType(MyBase.GetString(MyBase.GetField(fields.Indice_item, ColumnNames.Indice_item)), String)
		End Get
		Set(ByVal Value As String)

            MyBase.SetString(MyBase.GetField(fields.Indice_item, ColumnNames.Indice_item), Value)

		End Set
	End Property


	#End Region

	#Region "String Properties"

	''' <summary>
	''' The string properties map a NULL column to String.Empty on read and String.Empty to NULL on
	''' write. Any other text is converted through the base SetXAsString helper and stored via the
	''' typed property.
	''' </summary>
	Public Overridable Property s_Empresa_item As String
		Get
			If Me.IsColumnNull(ColumnNames.Empresa_item) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_item, ColumnNames.Empresa_item))
			End If
		End Get
		Set(Value As String)
			' In Visual Basic, comparing Nothing with String.Empty using = gives True. Assigning
			' Nothing therefore also makes the column NULL instead of reaching the conversion
			' branch.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Empresa_item)
			Else
				Me.Empresa_item = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Contrato_item As String
		Get
			If Me.IsColumnNull(ColumnNames.Contrato_item) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Contrato_item, ColumnNames.Contrato_item))
			End If
		End Get
		Set(Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Contrato_item)
			Else
				Me.Contrato_item = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodReaj_item As String
		Get
			If Me.IsColumnNull(ColumnNames.CodReaj_item) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.CodReaj_item, ColumnNames.CodReaj_item))
			End If
		End Get
		Set(Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.CodReaj_item)
			Else
				Me.CodReaj_item = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DtBase_item As String
		Get
			If Me.IsColumnNull(ColumnNames.DtBase_item) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtBase_item, ColumnNames.DtBase_item))
			End If
		End Get
		Set(Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DtBase_item)
			Else
				Me.DtBase_item = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Indice_item As String
		Get
			If Me.IsColumnNull(ColumnNames.Indice_item) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Indice_item, ColumnNames.Indice_item))
			End If
		End Get
		Set(Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Indice_item)
			Else
				Me.Indice_item = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property


	#End Region

    ''' <summary>
    ''' Each read calls CriaADODBAParameter again rather than returning a stored object. The name is
    ''' "@" plus the column name, and other code strips that "@" to recover the column, so the
    ''' prefix must stay.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

		Public Shared ReadOnly Property Empresa_item() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.Empresa_item, SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Contrato_item() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.Contrato_item, SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodReaj_item() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.CodReaj_item, SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DtBase_item() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.DtBase_item, SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Indice_item() As UAUADODB.Parameter
			Get
				' Indice_item is the only parameter with a size, 5, which matches a VarChar
				' column. The numeric and date parameters pass 0.
				Return UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.Indice_item, SqlDbType.VarChar, 5)
			End Get
		End Property

	End Class

	#Region "WhereClause"
    ''' <summary>
    ''' Builds equality filters on the entity's Query. Each column property creates and registers
    ''' its parameter only once, until WhereClauseReset is called.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        #Region "TearOff's"
		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub


			''' <summary>
			''' Every read of a tear-off property creates a new Equal WhereParameter and registers
			''' it on the Query. Reading it twice adds two conditions, which is why the outer
			''' WhereClause properties cache the result.
			''' </summary>
			Public ReadOnly Property Empresa_item() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_item, Parameters.Empresa_item, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_item() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_item, Parameters.Contrato_item, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodReaj_item() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodReaj_item, Parameters.CodReaj_item, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtBase_item() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DtBase_item, Parameters.DtBase_item, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Indice_item() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Indice_item, Parameters.Indice_item, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause As WhereClause
		End Class
		#End Region

		''' <summary>
		''' The first read registers the parameter through TearOff and caches it. Later reads return
		''' that same object, so a caller can set its value without adding another condition.
		''' </summary>
		Public ReadOnly Property Empresa_item() As WhereParameter
			Get
				If _Empresa_item_W Is Nothing Then
					_Empresa_item_W = TearOff.Empresa_item
				End If
				Return _Empresa_item_W
			End Get
		End Property

		Public ReadOnly Property Contrato_item() As WhereParameter
			Get
				If _Contrato_item_W Is Nothing Then
					_Contrato_item_W = TearOff.Contrato_item
				End If
				Return _Contrato_item_W
			End Get
		End Property

		Public ReadOnly Property CodReaj_item() As WhereParameter
			Get
				If _CodReaj_item_W Is Nothing Then
					_CodReaj_item_W = TearOff.CodReaj_item
				End If
				Return _CodReaj_item_W
			End Get
		End Property

		Public ReadOnly Property DtBase_item() As WhereParameter
			Get
				If _DtBase_item_W Is Nothing Then
					_DtBase_item_W = TearOff.DtBase_item
				End If
				Return _DtBase_item_W
			End Get
		End Property

		Public ReadOnly Property Indice_item() As WhereParameter
			Get
				If _Indice_item_W Is Nothing Then
					_Indice_item_W = TearOff.Indice_item
				End If
				Return _Indice_item_W
			End Get
		End Property

		Private _Empresa_item_W As WhereParameter = Nothing
		Private _Contrato_item_W As WhereParameter = Nothing
		Private _CodReaj_item_W As WhereParameter = Nothing
		Private _DtBase_item_W As WhereParameter = Nothing
		Private _Indice_item_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cached parameters and flushes them from the Query together. Flushing alone
        ''' would let the properties return objects that are no longer in the query; clearing alone
        ''' would leave stale conditions in place.
        ''' </summary>
        Public Sub WhereClauseReset()

		_Empresa_item_W = Nothing
		_Contrato_item_W = Nothing
		_CodReaj_item_W = Nothing
		_DtBase_item_W = Nothing
		_Indice_item_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

	    Private _tearOff As TearOffWhereParameter

		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property


        Public Sub New(entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _entity As BusinessEntity
    End Class
	#End Region

	''' <summary>
	''' Creates one WhereClause for this entity on first access and reuses it afterwards, so its
	''' cached parameters persist across reads.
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

	#Region "Aggregate Clause"
    ''' <summary>
    ''' Works like WhereClause but registers AggregateParameters through AddAggregateParameter. Each
    ''' tear-off read adds one, and the outer properties cache the first one until
    ''' AggregateClauseReset.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        #Region "AggregateParameter TearOff's"
		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub


		''' <summary>
		''' No operand is passed here. Each read adds a new AggregateParameter for the column to the
		''' Query.
		''' </summary>
		Public ReadOnly Property Empresa_item() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_item, Parameters.Empresa_item)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Contrato_item() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_item, Parameters.Contrato_item)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodReaj_item() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodReaj_item, Parameters.CodReaj_item)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DtBase_item() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtBase_item, Parameters.DtBase_item)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Indice_item() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Indice_item, Parameters.Indice_item)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause As AggregateClause
		End Class
		#End Region

		''' <summary>
		''' Caching here keeps repeated reads of Aggregate.Empresa_item from adding the same column
		''' to the aggregate list again.
		''' </summary>
		Public ReadOnly Property Empresa_item() As AggregateParameter
			Get
				If _Empresa_item_W Is Nothing Then
					_Empresa_item_W = TearOff.Empresa_item
				End If
				Return _Empresa_item_W
			End Get
		End Property

		Public ReadOnly Property Contrato_item() As AggregateParameter
			Get
				If _Contrato_item_W Is Nothing Then
					_Contrato_item_W = TearOff.Contrato_item
				End If
				Return _Contrato_item_W
			End Get
		End Property

		Public ReadOnly Property CodReaj_item() As AggregateParameter
			Get
				If _CodReaj_item_W Is Nothing Then
					_CodReaj_item_W = TearOff.CodReaj_item
				End If
				Return _CodReaj_item_W
			End Get
		End Property

		Public ReadOnly Property DtBase_item() As AggregateParameter
			Get
				If _DtBase_item_W Is Nothing Then
					_DtBase_item_W = TearOff.DtBase_item
				End If
				Return _DtBase_item_W
			End Get
		End Property

		Public ReadOnly Property Indice_item() As AggregateParameter
			Get
				If _Indice_item_W Is Nothing Then
					_Indice_item_W = TearOff.Indice_item
				End If
				Return _Indice_item_W
			End Get
		End Property

		Private _Empresa_item_W As AggregateParameter = Nothing
		Private _Contrato_item_W As AggregateParameter = Nothing
		Private _CodReaj_item_W As AggregateParameter = Nothing
		Private _DtBase_item_W As AggregateParameter = Nothing
		Private _Indice_item_W As AggregateParameter = Nothing

        ''' <summary>
        ''' As with WhereClauseReset, the caches and the Query's aggregate list must be cleared
        ''' together to stay consistent.
        ''' </summary>
        Public Sub AggregateClauseReset()

		_Empresa_item_W = Nothing
		_Contrato_item_W = Nothing
		_CodReaj_item_W = Nothing
		_DtBase_item_W = Nothing
		_Indice_item_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

		Private _tearOff As TearOffAggregateParameter

		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property


        Public Sub New(entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _entity As BusinessEntity
    End Class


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
	''' The column list comes from the parameter names with "@" removed. Each column gets a
	''' positional "?" placeholder, so values bind in the order CreateParameters appends them.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

		Dim Columns As StringBuilder = New StringBuilder()
		Dim Values As StringBuilder = New StringBuilder()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		Dim param As UAUADODB.Parameter
		' Each pass appends a bracketed column and a placeholder, each with a trailing comma.
		' ToString(0, Length - 1) below drops the final comma.
		For Each param In cmd.Parameters
			Columns.Append("[" & param.Name.Replace("@","") & "],")
			Values.Append("?,")
		Next

        ' With the five parameters this gives INSERT INTO [ItensReajcontrato]
        ' ([Empresa_item],[Contrato_item],[CodReaj_item],[DtBase_item],[Indice_item]) VALUES
        ' (?,?,?,?,?). An empty parameter list would make Length - 1 negative, but
        ' CreateParameters always appends five.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, Columns.ToString(0, Columns.Length - 1), Values.ToString(0, Values.Length - 1))

        Return cmd

	End Function

	''' <summary>
	''' The base GetSQLUpdate builds the statement text from the same five parameters used for
	''' insert.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	''' <summary>
	''' Only the four key parameters are appended, because the delete filters by the primary key
	''' alone and does not need Indice_item.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim CommandText As StringBuilder = New StringBuilder()

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        cmd.Parameters.Append(_ItensReajcontrato.Parameters.Empresa_item)
		cmd.Parameters.Append(_ItensReajcontrato.Parameters.Contrato_item)
		cmd.Parameters.Append(_ItensReajcontrato.Parameters.CodReaj_item)
		cmd.Parameters.Append(_ItensReajcontrato.Parameters.DtBase_item)

        ' The parameter declarations built from cmd come first and the DELETE is appended after
        ' them. The key condition refers to those declared names.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

        Return cmd

	End Function

	''' <summary>
	''' Sets the parameter order shared by insert and update. Reordering these lines changes how
	''' values line up with the positional placeholders in the INSERT.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(_ItensReajcontrato.Parameters.Empresa_item)
		cmd.Parameters.Append(_ItensReajcontrato.Parameters.Contrato_item)
		cmd.Parameters.Append(_ItensReajcontrato.Parameters.CodReaj_item)
		cmd.Parameters.Append(_ItensReajcontrato.Parameters.DtBase_item)
		cmd.Parameters.Append(_ItensReajcontrato.Parameters.Indice_item)
	End Sub

	''' <summary>
	''' The four key columns returned here drive GetWherePrimaryKey, which LoadByPrimaryKey and
	''' GetDeleteCommand both use.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String()  {ColumnNames.CodReaj_item, ColumnNames.Contrato_item, ColumnNames.DtBase_item, ColumnNames.Empresa_item }
	End Function

	Public Sub Item ( ByVal Index As Integer)
		Dim i As Int32
		' An index at or past RowCount moves to the last row. Zero or negative goes to the first
		' row. Otherwise the cursor moves from the first row, e.g. Index 3 gives Rewind and then
		' three MoveNext calls, landing on the fourth row.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind
			' The loop runs RowCount - 1 times. For example, RowCount 5 gives four MoveNext calls
			' and lands on the fifth row. With RowCount 0 any Index of zero or more enters this
			' branch, the loop does not run, and only Rewind happens.
			For i = 0 To MyBase.RowCount -2
				MyBase.MoveNext
			Next i
		Else
			If Index <= 0 Then
				MyBase.Rewind
			Else
				MyBase.Rewind
				For i = 0 To Index -1
					MyBase.MoveNext
				Next i
			End If
		End If
	End Sub

#Region "Joins"
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' The first access creates the proxy and hands it to Query.SetJoins. Later accesses return
    ''' that registered instance, so joins added through it reach the query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
      Get
	  	If _joins Is Nothing Then
       		 _joins = New JoinsProxy()
       		 MyBase.Query.SetJoins(_joins)
	     End If
        Return _joins
      End Get
    End Property

    <ComVisible(False)> _
    Public Class JoinsProxy
          Inherits DynamicQuery.ListJoinsParameter


		''' <summary>
		''' Returns a new JoinClause wrapper on every lookup, or Nothing for an unknown alias.
		''' Wrappers do not share their cached conditions, but the tear-off reuses conditions
		''' already stored on the JoinParameter.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
    				Return Nothing
				End If
			End Get
		End Property
    End Class

    #Region "JoinClause"
    <ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        #Region "JoinParameter TearOff's"
		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub


		''' <summary>
		''' Reuses a condition already stored under the column name. Otherwise it creates an Equal
		''' condition tied to the ItensReajcontrato table and adds it to the JoinParameter, so
		''' reading the property again finds the stored one.
		''' </summary>
		Public ReadOnly Property Empresa_item() As JoinCondition
			Get
			Dim where As JoinCondition
			If _clause.JoinConditions.ContainsKey("Empresa_item") Then
				where = _clause.JoinConditions("Empresa_item")
			Else
				where = New JoinCondition("Empresa_item", Parameters.Empresa_item, "", WhereParameter.Operand.Equal, False, Nothing, "ItensReajcontrato")
				_clause.AddJoinCondition(where)
			End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Contrato_item() As JoinCondition
			Get
			Dim where As JoinCondition
			If _clause.JoinConditions.ContainsKey("Contrato_item") Then
				where = _clause.JoinConditions("Contrato_item")
			Else
				where = New JoinCondition("Contrato_item", Parameters.Contrato_item, "", WhereParameter.Operand.Equal, False, Nothing, "ItensReajcontrato")
				_clause.AddJoinCondition(where)
			End If
				Return where
			End Get
		End Property

		Public ReadOnly Property CodReaj_item() As JoinCondition
			Get
			Dim where As JoinCondition
			If _clause.JoinConditions.ContainsKey("CodReaj_item") Then
				where = _clause.JoinConditions("CodReaj_item")
			Else
				where = New JoinCondition("CodReaj_item", Parameters.CodReaj_item, "", WhereParameter.Operand.Equal, False, Nothing, "ItensReajcontrato")
				_clause.AddJoinCondition(where)
			End If
				Return where
			End Get
		End Property

		Public ReadOnly Property DtBase_item() As JoinCondition
			Get
			Dim where As JoinCondition
			If _clause.JoinConditions.ContainsKey("DtBase_item") Then
				where = _clause.JoinConditions("DtBase_item")
			Else
				where = New JoinCondition("DtBase_item", Parameters.DtBase_item, "", WhereParameter.Operand.Equal, False, Nothing, "ItensReajcontrato")
				_clause.AddJoinCondition(where)
			End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Indice_item() As JoinCondition
			Get
			Dim where As JoinCondition
			If _clause.JoinConditions.ContainsKey("Indice_item") Then
				where = _clause.JoinConditions("Indice_item")
			Else
				where = New JoinCondition("Indice_item", Parameters.Indice_item, "", WhereParameter.Operand.Equal, False, Nothing, "ItensReajcontrato")
				_clause.AddJoinCondition(where)
			End If
				Return where
			End Get
		End Property


			Private _clause As JoinParameter
		End Class
		#End Region

		''' <summary>
		''' Caches the condition from the tear-off. Reads after the first return it without looking
		''' it up in JoinConditions again.
		''' </summary>
		Public ReadOnly Property Empresa_item() As JoinCondition
			Get
				If _Empresa_item_J Is Nothing Then
					_Empresa_item_J = TearOff.Empresa_item
				End If
				Return _Empresa_item_J
			End Get
		End Property

		Public ReadOnly Property Contrato_item() As JoinCondition
			Get
				If _Contrato_item_J Is Nothing Then
					_Contrato_item_J = TearOff.Contrato_item
				End If
				Return _Contrato_item_J
			End Get
		End Property

		Public ReadOnly Property CodReaj_item() As JoinCondition
			Get
				If _CodReaj_item_J Is Nothing Then
					_CodReaj_item_J = TearOff.CodReaj_item
				End If
				Return _CodReaj_item_J
			End Get
		End Property

		Public ReadOnly Property DtBase_item() As JoinCondition
			Get
				If _DtBase_item_J Is Nothing Then
					_DtBase_item_J = TearOff.DtBase_item
				End If
				Return _DtBase_item_J
			End Get
		End Property

		Public ReadOnly Property Indice_item() As JoinCondition
			Get
				If _Indice_item_J Is Nothing Then
					_Indice_item_J = TearOff.Indice_item
				End If
				Return _Indice_item_J
			End Get
		End Property

		Private _Empresa_item_J As JoinCondition = Nothing
		Private _Contrato_item_J As JoinCondition = Nothing
		Private _CodReaj_item_J As JoinCondition = Nothing
		Private _DtBase_item_J As JoinCondition = Nothing
		Private _Indice_item_J As JoinCondition = Nothing

		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

		''' <summary>
		''' Clears the stored conditions and this wrapper's caches together. Keeping the caches
		''' would return conditions that are no longer part of the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_item_J = Nothing
			Me._Contrato_item_J = Nothing
			Me._CodReaj_item_J = Nothing
			Me._DtBase_item_J = Nothing
			Me._Indice_item_J = Nothing
		End Sub

        ''' <summary>
        ''' Adds or reuses a join condition keyed by the column reference it builds. If a condition
        ''' with that key already exists, it is returned unchanged and the Operand argument is
        ''' ignored.
        ''' </summary>
        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim _JoinCond As JoinCondition
			Dim _columnToAdd As String

			' Without a source clause the key is the bare column name. With one it is qualified by
			' that clause's alias: for alias R and parameter @Contrato_item the key becomes
			' [R].[Contrato_item].
			If FromJoinClause Is Nothing Then
				_columnToAdd = ColumnParameter.Name.Replace("@","")
			Else
				_columnToAdd = "["+ FromJoinClause._joinparameter.JoinedAlias +"].[" + ColumnParameter.Name.Replace("@","") + "]"
			End If

			' The lookup keeps repeated calls for the same column reference from adding duplicate
			' conditions.
			If _joinparameter.JoinConditions.ContainsKey(_columnToAdd) Then
				_JoinCond = _joinparameter.JoinConditions(_columnToAdd)
			Else
				_JoinCond = _
				New JoinCondition(_columnToAdd, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(_JoinCond)
			End If

            Return _JoinCond
        End Function



        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property
	End Class
	#End Region
#End Region


#Region "Create Default Info Data"
    ''' <summary>
    ''' Wraps ValidaDadosNotNull. Its exceptions, including ExceptionValoresInvalidos, propagate
    ''' unchanged to AddNew, Insert and Alter.
    ''' </summary>
    Private Sub ValidaDados(ByVal objItensReajcontratoInfo As ItensReajcontratoInfo)

        Try
            Me.ValidaDadosNotNull(objItensReajcontratoInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal CodReaj_item As Short, ByVal Contrato_item As Integer, ByVal DtBase_item As DateTime, ByVal Empresa_item As Short)

    End Sub

    ''' <summary>
    ''' Only DtBase_item and Indice_item are checked. The numeric key fields are value types, so
    ''' they always have some value.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objItensReajcontratoInfo As ItensReajcontratoInfo)
        Dim strNoNullFields As String = ""

        Try

            ' A DtBase_item equal to this CDate value is treated as not set.
            If objItensReajcontratoInfo.DtBase_item = CDate("#12:00:00 AM#") Then
                strNoNullFields = strNoNullFields + "DtBase_item,"
            End If
            If objItensReajcontratoInfo.Indice_item Is Nothing Then
                strNoNullFields = strNoNullFields + "Indice_item,"
            End If


            ' Every missing column is reported in one exception. If both are missing, the list is
            ' "DtBase_item,Indice_item,", including the trailing comma.
            If strNoNullFields <> "" Then
                Throw New ExceptionValoresInvalidos("", strNoNullFields)
            End If


        Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region
	#Region "Add, Insert, Alter & Delete"
        ''' <summary>
        ''' Works as an upsert on the loaded rows. After validation it either adds a row or moves to
        ''' the row with the same key, then writes all five columns to whichever row is current.
        ''' </summary>
        Public Overloads Sub AddNew(ByVal objItensReajcontratoInfo As ItensReajcontratoInfo)
            Try
                ValidaDados(objItensReajcontratoInfo)
                ' With no rows there is nothing to search, so a new row is added directly.
                ' Otherwise FindByPrimaryKey runs first, and a new row is added only when no match
                ' leaves the view at EOF.
                If (Me.RowCount = 0) Then
					MyBase.AddNew()
                Else
                    Me.FindByPrimaryKey(objItensReajcontratoInfo)
                    If (Me.DefaultView.EOF) Then
                        MyBase.AddNew()
                    End If
                End If

                ' When a matching row was found these assignments overwrite it, so the same key is
                ' never added twice to the loaded rows.
                Me.Empresa_item = objItensReajcontratoInfo.Empresa_item
                Me.Contrato_item = objItensReajcontratoInfo.Contrato_item
                Me.CodReaj_item = objItensReajcontratoInfo.CodReaj_item
                Me.DtBase_item = objItensReajcontratoInfo.DtBase_item
                Me.Indice_item = objItensReajcontratoInfo.Indice_item
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Insert and Alter validate the required columns before the base call runs, so invalid
        ''' input never reaches the base entity.
        ''' </summary>
        Public Sub Insert(ByVal objItensReajcontratoInfo As ItensReajcontratoInfo)
            Try
                ValidaDados(objItensReajcontratoInfo)
                MyBase.Insert(objItensReajcontratoInfo)
            Catch ex As Exception
                Throw
            End Try
        End Sub

		Public Sub Alter(ByVal objItensReajcontratoInfo As ItensReajcontratoInfo)
            Try
                ValidaDados(objItensReajcontratoInfo)
                MyBase.Alter(objItensReajcontratoInfo)
            Catch ex As Exception
                Throw
            End Try
        End Sub

		''' <summary>
		''' Builds an info object with only the four key values and passes it to the other overload.
		''' Indice_item stays at its default, which causes no error because neither Delete overload
		''' runs ValidaDados.
		''' </summary>
		Public Sub Delete(ByVal CodReaj_item As Short, ByVal Contrato_item As Integer, ByVal DtBase_item As DateTime, ByVal Empresa_item As Short)
            Try
                ValidaDELETE(CodReaj_item, Contrato_item, DtBase_item, Empresa_item)

                Dim objItensReajcontratoInfo As ItensReajcontratoInfo = New ItensReajcontratoInfo()
				objItensReajcontratoInfo.Empresa_item = Empresa_item
				objItensReajcontratoInfo.Contrato_item = Contrato_item
				objItensReajcontratoInfo.CodReaj_item = CodReaj_item
				objItensReajcontratoInfo.DtBase_item = DtBase_item

                Delete(objItensReajcontratoInfo)

            Catch ex As Exception
                Throw
            End Try
        End Sub

		''' <summary>
		''' Deletes through the base entity first. If rows are loaded, it then removes the matching
		''' row from the local view so the loaded data reflects the delete.
		''' </summary>
		Public Sub Delete(ByVal objItensReajcontratoInfo As ItensReajcontratoInfo)

			Dim Itens As ItensReajcontrato = New ItensReajcontrato()

            Try
                ValidaDELETE(objItensReajcontratoInfo.CodReaj_item, objItensReajcontratoInfo.Contrato_item, objItensReajcontratoInfo.DtBase_item, objItensReajcontratoInfo.Empresa_item)
                ' Runs before the local row is touched. If it throws, the loaded rows are left as
                ' they were.
                MyBase.Delete(objItensReajcontratoInfo)

                'Se ha itens
                If (Me.RowCount <> 0) Then
                    ' The position and filter are saved before FindByPrimaryKey moves the cursor.
                    ' RestaurarPosicaoFiltro puts them back once the local row is gone.
                    Me.ArmazenarPosicaoEFiltro()

					Dim ItensDelete As ItensReajcontratoInfo = New ItensReajcontratoInfo()
					ItensDelete.Empresa_item = objItensReajcontratoInfo.Empresa_item
					ItensDelete.Contrato_item = objItensReajcontratoInfo.Contrato_item
					ItensDelete.CodReaj_item = objItensReajcontratoInfo.CodReaj_item
					ItensDelete.DtBase_item = objItensReajcontratoInfo.DtBase_item
                    Me.FindByPrimaryKey(ItensDelete)

                    ' A key not found among the loaded rows leaves the view at EOF, and nothing is
                    ' removed locally. A found row is deleted and accepted as the current row
                    ' only.
                    If (Me.DefaultView.EOF = False) Then
                        Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                        Me.AcceptChanges(AffectEnum.adAffectCurrent)
                    End If

                    Me.RestaurarPosicaoFiltro()
                End If

            Catch ex As Exception
                Throw
            End Try
        End Sub
#End Region
#Region "Info Classes"
        ''' <summary>
        ''' Copies the current row's five column values into a new info object. The copy can be
        ''' passed back to AddNew, Insert, Alter or Delete.
        ''' </summary>
        Public Function GetInfoData() As ItensReajcontratoInfo

            Dim Classe As ItensReajcontratoInfo = New ItensReajcontratoInfo()

            ' When there is no current row, EOF or BOF is true. In that case the returned info
            ' keeps its default values instead of reading a row.
            If (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
            Else
				Classe.Empresa_item = Me.Empresa_item
				Classe.Contrato_item = Me.Contrato_item
				Classe.CodReaj_item = Me.CodReaj_item
				Classe.DtBase_item = Me.DtBase_item
				Classe.Indice_item = Me.Indice_item
            End If

            Return Classe

        End Function
#End Region
    End Class
