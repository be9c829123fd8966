' Maps one table row type, whose key is the pair NumCid_Ciddp and Tipo_Ciddp, onto an ADO
' recordset held by the SqlClientEntity base, and exposes its five columns as typed and string
' properties that read and write the current row. Loading goes through LoadFromSql with SQL built
' from QuerySource, and saving goes through the insert, update and delete commands built here,
' each taking its parameters from the shared Parameters class. The Where, Aggregate and Joins
' builders lazily create helper objects that register conditions on the entity's Query, so the
' conditions a caller touches shape the next dynamic query. The Info-based AddNew, Insert, Alter
' and Delete methods validate a CidadeDeParaInfo first, and GetInfoData copies the current row
' back into a new Info.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL
Imports System.Text
Imports System.Collections.Specialized
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

Imports UAUADODB

Public MustInherit Class _CidadeDePara
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column; each typed property passes its slot together with the
    ''' column name to the base GetField.
    ''' </summary>
    Private fields As New MyFields()

    Public Sub New() 
        ' Every SQL statement built in this class names its table through QuerySource, so this
        ' value is the single place that binds the entity to its table.
        Me.QuerySource = "CidadeDePara"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub

    ''' <summary>
    ''' Passes no parameters and selects every column of every row of the table into the recordset;
    ''' the Boolean result is whatever LoadFromSql returns.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parameters As ListDictionary = Nothing
        
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' The two key values go into a ListDictionary under the ADO parameters from the Parameters
    ''' class, and CriaDeclaracaoParametros turns that dictionary into text that is placed before
    ''' the SELECT.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal NumCid_Ciddp As Integer, ByVal Tipo_Ciddp As Byte) As Boolean

        Dim parameters As ListDictionary = New ListDictionary()
        Dim _WhereString As String = ""
        parameters.Add(_CidadeDePara.Parameters.NumCid_Ciddp, NumCid_Ciddp)
        parameters.Add(_CidadeDePara.Parameters.Tipo_Ciddp, Tipo_Ciddp)
        Dim _SlectSQL As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' _WhereString is still empty when joined here, so the predicate comes only from the
        ' GetWherePrimaryKey text appended in the return statement.
        _SlectSQL = _SlectSQL + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + _WhereString 

        ' The WHERE text is produced by the base class, which knows the key columns through
        ' GetPrimaryKeyFields below.
        _WhereString = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(_SlectSQL + _WhereString, parameters, UAUADODB.CommandTypeEnum.adCmdText)

    End Function 

    ''' <summary>
    ''' Creates the COM-visible column name wrapper on first call and returns that same instance on
    ''' every later call.
    ''' </summary>
    Public Function ColumnNamesCOM() As CidadeDeParaColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New CidadeDeParaColumnNames()
        End If

        Return _ColumnNames
    End Function

    Private _ColumnNames As CidadeDeParaColumnNames


#Region "Class Property Declarations"

    
    ''' <summary>
    ''' Reads and writes the current row of the recordset, so the value depends on where the cursor
    ''' stands; Item, FindByPrimaryKey and AddNew move or create that row.
    ''' </summary>
    Public Overridable Property NumCid_Ciddp As Integer
    Get
        Return MyBase.GetInteger(MyBase.GetField(fields.NumCid_Ciddp, ColumnNames.NumCid_Ciddp))
    End Get
    Set(ByVal Value As Integer)
        MyBase.SetInteger(MyBase.GetField(fields.NumCid_Ciddp, ColumnNames.NumCid_Ciddp), Value)
    End Set
    End Property

    Public Overridable Property CodigoExterno_Ciddp As String
    Get
        Return MyBase.GetString(MyBase.GetField(fields.CodigoExterno_Ciddp, ColumnNames.CodigoExterno_Ciddp))
    End Get
    Set(ByVal Value As String)
        MyBase.SetString(MyBase.GetField(fields.CodigoExterno_Ciddp, ColumnNames.CodigoExterno_Ciddp), Value)
    End Set
    End Property

    Public Overridable Property UsrAlt_Ciddp As String
    Get
        Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_Ciddp, ColumnNames.UsrAlt_Ciddp))
    End Get
    Set(ByVal Value As String)
        MyBase.SetString(MyBase.GetField(fields.UsrAlt_Ciddp, ColumnNames.UsrAlt_Ciddp), Value)
    End Set
    End Property

    Public Overridable Property DataAlt_Ciddp As DateTime
    Get
        Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_Ciddp, ColumnNames.DataAlt_Ciddp))
    End Get
    Set(ByVal Value As DateTime)
        MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_Ciddp, ColumnNames.DataAlt_Ciddp), Value)
    End Set
    End Property

    Public Overridable Property Tipo_Ciddp As Byte
    Get
        Return MyBase.GetByte(MyBase.GetField(fields.Tipo_Ciddp, ColumnNames.Tipo_Ciddp))
    End Get
    Set(ByVal Value As Byte)
        MyBase.SetByte(MyBase.GetField(fields.Tipo_Ciddp, ColumnNames.Tipo_Ciddp), Value)
    End Set
    End Property


#End Region

#Region "String Property Declarations"
    ''' <summary>
    ''' The s_ properties let callers handle nulls as text. A null column reads as an empty string,
    ''' and writing an empty string sets the column to null, so both round-trip to the same state.
    ''' </summary>
    Public Overridable Property s_NumCid_Ciddp As String
    Get
        If Me.IsColumnNull(ColumnNames.NumCid_Ciddp) then
            Return String.Empty
        Else
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCid_Ciddp, ColumnNames.NumCid_Ciddp))
        End If
    End Get
    Set(ByVal Value As String)
        ' Any other string is converted by SetIntegerAsString and stored through the typed
        ' property, so text that will not convert fails in that helper, not here.
        If string.Empty = Value Then
            Me.SetColumnNull(ColumnNames.NumCid_Ciddp)
        Else
            Me.NumCid_Ciddp = MyBase.SetIntegerAsString(Value)
        End If
    End Set
    End Property

    Public Overridable Property s_CodigoExterno_Ciddp As String
    Get
        If Me.IsColumnNull(ColumnNames.CodigoExterno_Ciddp) then
            Return String.Empty
        Else
            Return MyBase.GetStringAsString(MyBase.GetField(fields.CodigoExterno_Ciddp, ColumnNames.CodigoExterno_Ciddp))
        End If
    End Get
    Set(ByVal Value As String)
        If string.Empty = Value Then
            Me.SetColumnNull(ColumnNames.CodigoExterno_Ciddp)
        Else
            Me.CodigoExterno_Ciddp = MyBase.SetStringAsString(Value)
        End If
    End Set
    End Property

    Public Overridable Property s_UsrAlt_Ciddp As String
    Get
        If Me.IsColumnNull(ColumnNames.UsrAlt_Ciddp) then
            Return String.Empty
        Else
            Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_Ciddp, ColumnNames.UsrAlt_Ciddp))
        End If
    End Get
    Set(ByVal Value As String)
        If string.Empty = Value Then
            Me.SetColumnNull(ColumnNames.UsrAlt_Ciddp)
        Else
            Me.UsrAlt_Ciddp = MyBase.SetStringAsString(Value)
        End If
    End Set
    End Property

    ''' <summary>
    ''' The date is formatted and parsed by the base GetDateTimeAsString and SetDateTimeAsString, so
    ''' the text layout depends on those helpers.
    ''' </summary>
    Public Overridable Property s_DataAlt_Ciddp As String
    Get
        If Me.IsColumnNull(ColumnNames.DataAlt_Ciddp) then
            Return String.Empty
        Else
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_Ciddp, ColumnNames.DataAlt_Ciddp))
        End If
    End Get
    Set(ByVal Value As String)
        If string.Empty = Value Then
            Me.SetColumnNull(ColumnNames.DataAlt_Ciddp)
        Else
            Me.DataAlt_Ciddp = MyBase.SetDateTimeAsString(Value)
        End If
    End Set
    End Property

    Public Overridable Property s_Tipo_Ciddp As String
    Get
        If Me.IsColumnNull(ColumnNames.Tipo_Ciddp) then
            Return String.Empty
        Else
            Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_Ciddp, ColumnNames.Tipo_Ciddp))
        End If
    End Get
    Set(ByVal Value As String)
        If string.Empty = Value Then
            Me.SetColumnNull(ColumnNames.Tipo_Ciddp)
        Else
            Me.Tipo_Ciddp = MyBase.SetByteAsString(Value)
        End If
    End Set
    End Property


#End Region	

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters for the next dynamic query. Each column property caches the
    ''' WhereParameter it first obtains, so reading Where.NumCid_Ciddp twice registers the filter
    ''' only once and returns the same object for the caller to set a value on.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' TearOff is created once per WhereClause and holds a back reference to it so its
		''' properties can reach the entity's Query.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' The cache field is filled from TearOff only while it is Nothing; after WhereClauseReset
		''' clears it, the next read registers a fresh filter.
		''' </summary>
		Public ReadOnly Property [NumCid_Ciddp]() As WhereParameter
			Get
			    If _NumCid_Ciddp_W Is Nothing Then
			        _NumCid_Ciddp_W = TearOff.[NumCid_Ciddp]
				End If
				Return _NumCid_Ciddp_W
			End Get
		End Property

		Public ReadOnly Property [CodigoExterno_Ciddp]() As WhereParameter
			Get
			    If _CodigoExterno_Ciddp_W Is Nothing Then
			        _CodigoExterno_Ciddp_W = TearOff.[CodigoExterno_Ciddp]
				End If
				Return _CodigoExterno_Ciddp_W
			End Get
		End Property

		Public ReadOnly Property [UsrAlt_Ciddp]() As WhereParameter
			Get
			    If _UsrAlt_Ciddp_W Is Nothing Then
			        _UsrAlt_Ciddp_W = TearOff.[UsrAlt_Ciddp]
				End If
				Return _UsrAlt_Ciddp_W
			End Get
		End Property

		Public ReadOnly Property [DataAlt_Ciddp]() As WhereParameter
			Get
			    If _DataAlt_Ciddp_W Is Nothing Then
			        _DataAlt_Ciddp_W = TearOff.[DataAlt_Ciddp]
				End If
				Return _DataAlt_Ciddp_W
			End Get
		End Property

		Public ReadOnly Property [Tipo_Ciddp]() As WhereParameter
			Get
			    If _Tipo_Ciddp_W Is Nothing Then
			        _Tipo_Ciddp_W = TearOff.[Tipo_Ciddp]
				End If
				Return _Tipo_Ciddp_W
			End Get
		End Property

        ''' <summary>
        ''' Both steps are needed together: clearing the cached fields without flushing would leave
        ''' old filters in the query, and flushing without clearing would hand back parameters the
        ''' query no longer holds.
        ''' </summary>
        Public Sub WhereClauseReset()

			_NumCid_Ciddp_W = Nothing
			_CodigoExterno_Ciddp_W = Nothing
			_UsrAlt_Ciddp_W = Nothing
			_DataAlt_Ciddp_W = Nothing
			_Tipo_Ciddp_W = Nothing
				Me._entity.Query.FlushWhereParameters()

        End Sub
    
		Private _NumCid_Ciddp_W As WhereParameter = Nothing
		Private _CodigoExterno_Ciddp_W As WhereParameter = Nothing
		Private _UsrAlt_Ciddp_W As WhereParameter = Nothing
		Private _DataAlt_Ciddp_W As WhereParameter = Nothing
		Private _Tipo_Ciddp_W As WhereParameter = Nothing

        Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Unlike WhereClause, every property read here builds a new WhereParameter and registers
        ''' it again, so reading TearOff.NumCid_Ciddp twice adds two filters on the same column.
        ''' </summary>
        <ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property [NumCid_Ciddp]() As WhereParameter
				Get
					' The filter pairs the column name with the matching ADO parameter and always
					' uses the Equal operand; it is registered under QuerySource so the query
					' knows which table the column belongs to.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.[NumCid_Ciddp], Parameters.[NumCid_Ciddp], WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [CodigoExterno_Ciddp]() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.[CodigoExterno_Ciddp], Parameters.[CodigoExterno_Ciddp], WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [UsrAlt_Ciddp]() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.[UsrAlt_Ciddp], Parameters.[UsrAlt_Ciddp], WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [DataAlt_Ciddp]() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.[DataAlt_Ciddp], Parameters.[DataAlt_Ciddp], WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [Tipo_Ciddp]() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.[Tipo_Ciddp], Parameters.[Tipo_Ciddp], WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		
    End Class

    ''' <summary>
    ''' Created on first read and kept for the life of the entity, so all callers share one set of
    ''' cached filters.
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
    ''' Works like WhereClause but registers AggregateParameter objects, each built from a column
    ''' name and its ADO parameter, for aggregate queries.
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

		Public ReadOnly Property [NumCid_Ciddp]() As AggregateParameter
			Get
			    If _NumCid_Ciddp_W Is Nothing Then
			        _NumCid_Ciddp_W = TearOff.[NumCid_Ciddp]
				End If
				Return _NumCid_Ciddp_W
			End Get
		End Property

		Public ReadOnly Property [CodigoExterno_Ciddp]() As AggregateParameter
			Get
			    If _CodigoExterno_Ciddp_W Is Nothing Then
			        _CodigoExterno_Ciddp_W = TearOff.[CodigoExterno_Ciddp]
				End If
				Return _CodigoExterno_Ciddp_W
			End Get
		End Property

		Public ReadOnly Property [UsrAlt_Ciddp]() As AggregateParameter
			Get
			    If _UsrAlt_Ciddp_W Is Nothing Then
			        _UsrAlt_Ciddp_W = TearOff.[UsrAlt_Ciddp]
				End If
				Return _UsrAlt_Ciddp_W
			End Get
		End Property

		Public ReadOnly Property [DataAlt_Ciddp]() As AggregateParameter
			Get
			    If _DataAlt_Ciddp_W Is Nothing Then
			        _DataAlt_Ciddp_W = TearOff.[DataAlt_Ciddp]
				End If
				Return _DataAlt_Ciddp_W
			End Get
		End Property

		Public ReadOnly Property [Tipo_Ciddp]() As AggregateParameter
			Get
			    If _Tipo_Ciddp_W Is Nothing Then
			        _Tipo_Ciddp_W = TearOff.[Tipo_Ciddp]
				End If
				Return _Tipo_Ciddp_W
			End Get
		End Property

        ''' <summary>
        ''' Clears the five cached aggregate parameters and flushes them from the Query, so the next
        ''' property read registers a new one.
        ''' </summary>
        Public Sub AggregateClauseReset()

		_NumCid_Ciddp_W = Nothing
		_CodigoExterno_Ciddp_W = Nothing
		_UsrAlt_Ciddp_W = Nothing
		_DataAlt_Ciddp_W = Nothing
		_Tipo_Ciddp_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

        End Sub
    
		Private _NumCid_Ciddp_W As AggregateParameter = Nothing
		Private _CodigoExterno_Ciddp_W As AggregateParameter = Nothing
		Private _UsrAlt_Ciddp_W As AggregateParameter = Nothing
		Private _DataAlt_Ciddp_W As AggregateParameter = Nothing
		Private _Tipo_Ciddp_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Each property read creates and registers a new AggregateParameter; only the
        ''' AggregateClause properties above cache them.
        ''' </summary>
        <ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		Public ReadOnly Property [NumCid_Ciddp]() As AggregateParameter
			Get
				' AddAggregateParameter takes no table name, unlike the where path, which passes
				' QuerySource.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[NumCid_Ciddp], Parameters.[NumCid_Ciddp])
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [CodigoExterno_Ciddp]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[CodigoExterno_Ciddp], Parameters.[CodigoExterno_Ciddp])
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [UsrAlt_Ciddp]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[UsrAlt_Ciddp], Parameters.[UsrAlt_Ciddp])
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [DataAlt_Ciddp]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[DataAlt_Ciddp], Parameters.[DataAlt_Ciddp])
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [Tipo_Ciddp]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[Tipo_Ciddp], Parameters.[Tipo_Ciddp])
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		
    End Class

    ''' <summary>
    ''' Created on first read and reused afterwards, so its cached aggregate parameters persist
    ''' until AggregateClauseReset.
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
	''' Builds an INSERT whose column list comes from the parameter names. With the five parameters
	''' from CreateParameters it yields INSERT INTO [CidadeDePara]
	''' ([NumCid_Ciddp],[CodigoExterno_Ciddp],[UsrAlt_Ciddp],[DataAlt_Ciddp],[Tipo_Ciddp]) VALUES
	''' (?,?,?,?,?).
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command 
	    Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Dim param As Parameter

        Dim sbValuesField = New StringBuilder()
        Dim sbValues = New StringBuilder()
	    
        Me.CreateParameters(cmd)
                
        ' Each parameter name has its @ removed to get the column name, so the parameter names in
        ' the Parameters class must equal the column names.
        For Each param In cmd.Parameters
            sbValuesField.Append("[")
            sbValuesField.Append(param.Name.Replace("@", ""))
            sbValuesField.Append("],")

	        ' The ? markers are positional, so the nth value binds to the nth parameter in the
	        ' command, which is also the nth name in the column list.
	        sbValues.Append("?,")
        Next
        
		' Substring drops the trailing comma from each list; CreateParameters always appends five
		' parameters, so neither builder is empty when it is cut.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbValuesField.ToString().Substring(0, sbValuesField.ToString().Length - 1) , sbValues.ToString().Substring(0, sbValues.ToString().Length - 1) )

        Return cmd 
	
	End Function

	''' <summary>
	''' Uses the same five parameters as the insert, and the base GetSQLUpdate turns that collection
	''' into the UPDATE text.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command 
	    Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        
        Return cmd 
				
	End Function

	''' <summary>
	''' Only the two key parameters are appended, because the delete needs nothing but the key to
	''' find its row.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command 
	Dim sbValuesField As New StringBuilder()
	    
	    Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
	    
		'A ordem de inserção dos parâmetros deve ser a mesmo ordem dos campos do banco de dados.
		cmd.Parameters.Append(_CidadeDePara.Parameters.NumCid_Ciddp)
		cmd.Parameters.Append(_CidadeDePara.Parameters.Tipo_Ciddp)
        
        ' The text from CriaDeclaracaoParametros for the key parameters is placed before the
        ' DELETE, and the WHERE predicate comes from the base GetWherePrimaryKey, as in
        ' LoadByPrimaryKey.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd) + "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey
        Return cmd
        
    End Function

    ''' <summary>
    ''' Shared by the insert and update builders so both commands list the columns in the same
    ''' order.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		'A ordem de inserção dos parâmetros deve ser a mesmo ordem dos campos do banco de dados.
		cmd.Parameters.Append(_CidadeDePara.Parameters.NumCid_Ciddp)
		cmd.Parameters.Append(_CidadeDePara.Parameters.CodigoExterno_Ciddp)
		cmd.Parameters.Append(_CidadeDePara.Parameters.UsrAlt_Ciddp)
		cmd.Parameters.Append(_CidadeDePara.Parameters.DataAlt_Ciddp)
		cmd.Parameters.Append(_CidadeDePara.Parameters.Tipo_Ciddp)
    End Sub


    ''' <summary>
    ''' Declares the composite key in the same two-column order used by LoadByPrimaryKey, the delete
    ''' command and the Delete overloads.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"NumCid_Ciddp","Tipo_Ciddp"}

    End Function

    ''' <summary>
    ''' Moves the cursor to row Index by rewinding and stepping forward. With RowCount 3, Item(2)
    ''' lands on the third row, Item(0) or Item(-4) on the first, and Item(3) or Item(5) steps twice
    ''' and ends on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        
        ' With an empty recordset RowCount is 0, so Item(0) also takes this branch: it rewinds and
        ' the loop from 0 to -2 runs no times.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()

            Dim i As Integer
            ' Steps RowCount minus 1 times after rewinding, so the cursor ends on the last row;
            ' with RowCount 3 the loop runs for i = 0 and 1.
            For i = 0 To CInt(MyBase.RowCount - 2)
                MyBase.MoveNext()
            Next
        Else
            If Index <= 0 Then
                MyBase.Rewind()
            Else
                MyBase.Rewind()

                Dim i As Integer
                For i = 0 To (CInt(Index) - 1)
                    MyBase.MoveNext()
                Next
            End If
        End If

    End Sub

#Region "Parameters"
    ''' <summary>
    ''' Supplies the typed ADO parameters used by the command builders, the filters and the joins.
    ''' Each property calls CriaADODBAParameter on every read and passes the name, SQL type and
    ''' size.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

		Public Shared ReadOnly Property [NumCid_Ciddp]As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCid_Ciddp", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property [CodigoExterno_Ciddp]As UAUADODB.Parameter
			Get
				' VarChar with size 40; the other VarChar column, UsrAlt_Ciddp, uses 8, and the
				' fixed-size types pass 0.
				Return UAUADODBUtil.CriaADODBAParameter("@CodigoExterno_Ciddp", System.Data.SqlDbType.VarChar, 40)
			End Get
		End Property

		Public Shared ReadOnly Property [UsrAlt_Ciddp]As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_Ciddp", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property [DataAlt_Ciddp]As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_Ciddp", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property [Tipo_Ciddp]As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_Ciddp", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

    End Class
#End Region	

#Region "ColumnNames"
    ''' <summary>
    ''' COM-visible wrapper whose instance properties return the same strings as the ColumnNames
    ''' constants, because COM clients cannot read shared constants.
    ''' </summary>
    <ComClass()> _
    Public Class CidadeDeParaColumnNames

        Public ReadOnly Property [NumCid_Ciddp]() As String 
			Get
				Return ColumnNames.[NumCid_Ciddp]
			End Get
		End Property

		Public ReadOnly Property [CodigoExterno_Ciddp]() As String 
			Get
				Return ColumnNames.[CodigoExterno_Ciddp]
			End Get
		End Property

		Public ReadOnly Property [UsrAlt_Ciddp]() As String 
			Get
				Return ColumnNames.[UsrAlt_Ciddp]
			End Get
		End Property

		Public ReadOnly Property [DataAlt_Ciddp]() As String 
			Get
				Return ColumnNames.[DataAlt_Ciddp]
			End Get
		End Property

		Public ReadOnly Property [Tipo_Ciddp]() As String 
			Get
				Return ColumnNames.[Tipo_Ciddp]
			End Get
		End Property

    End Class

    ''' <summary>
    ''' Column names used by the typed properties, the filter builders and the null checks; each
    ''' constant equals the name of its parameter without the @.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        
        Public Const [NumCid_Ciddp] As String = "NumCid_Ciddp"
		Public Const [CodigoExterno_Ciddp] As String = "CodigoExterno_Ciddp"
		Public Const [UsrAlt_Ciddp] As String = "UsrAlt_Ciddp"
		Public Const [DataAlt_Ciddp] As String = "DataAlt_Ciddp"
		Public Const [Tipo_Ciddp] As String = "Tipo_Ciddp"

	End Class
#End Region	

#Region "Join Methods"
		''' <summary>
		''' A plain holder with one Field slot per column; it does nothing itself and exists only to
		''' be passed to GetField.
		''' </summary>
		Private Class MyFields
		
			Public Property [NumCid_Ciddp]() As UAUADODB.Field
				Get
					Return _NumCid_Ciddp
				End Get
				Set (ByVal Value As UAUADODB.Field)
					_NumCid_Ciddp = Value
				End Set
			End Property
			Private _NumCid_Ciddp As UAUADODB.Field

			
			Public Property [CodigoExterno_Ciddp]() As UAUADODB.Field
				Get
					Return _CodigoExterno_Ciddp
				End Get
				Set (ByVal Value As UAUADODB.Field)
					_CodigoExterno_Ciddp = Value
				End Set
			End Property
			Private _CodigoExterno_Ciddp As UAUADODB.Field

			
			Public Property [UsrAlt_Ciddp]() As UAUADODB.Field
				Get
					Return _UsrAlt_Ciddp
				End Get
				Set (ByVal Value As UAUADODB.Field)
					_UsrAlt_Ciddp = Value
				End Set
			End Property
			Private _UsrAlt_Ciddp As UAUADODB.Field

			
			Public Property [DataAlt_Ciddp]() As UAUADODB.Field
				Get
					Return _DataAlt_Ciddp
				End Get
				Set (ByVal Value As UAUADODB.Field)
					_DataAlt_Ciddp = Value
				End Set
			End Property
			Private _DataAlt_Ciddp As UAUADODB.Field

			
			Public Property [Tipo_Ciddp]() As UAUADODB.Field
				Get
					Return _Tipo_Ciddp
				End Get
				Set (ByVal Value As UAUADODB.Field)
					_Tipo_Ciddp = Value
				End Set
			End Property
			Private _Tipo_Ciddp As UAUADODB.Field

			
		End Class
		
	''' <summary>
	''' Wraps one JoinParameter so callers can add join conditions on this table's columns.
	''' JoinsProxy builds a new wrapper on each lookup, so the cached condition fields below last
	''' only as long as that wrapper.
	''' </summary>
	<ComVisible(False)> _
    Public Class JoinClause
        
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Reuses the condition already stored under the column name in the JoinParameter, so
            ''' repeated reads, even through different wrappers, never add a second condition for
            ''' the same column.
            ''' </summary>
            Public ReadOnly Property [NumCid_Ciddp]() As JoinCondition 
			Get 
				Dim condition As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("NumCid_Ciddp") Then
					condition = Me._clause.JoinConditions("NumCid_Ciddp")
				Else
					' The new condition names the column, its ADO parameter and the table
					' CidadeDePara, with an Equal operand.
					condition = New JoinCondition("NumCid_Ciddp", _CidadeDePara.Parameters.NumCid_Ciddp, "", WhereParameter.Operand.Equal, False, Nothing, "CidadeDePara")
					Me._clause.AddJoinCondition(condition)
				End If
				Return condition
			End Get
		End Property

		Public ReadOnly Property [CodigoExterno_Ciddp]() As JoinCondition 
			Get 
				Dim condition As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("CodigoExterno_Ciddp") Then
					condition = Me._clause.JoinConditions("CodigoExterno_Ciddp")
				Else
					condition = New JoinCondition("CodigoExterno_Ciddp", _CidadeDePara.Parameters.CodigoExterno_Ciddp, "", WhereParameter.Operand.Equal, False, Nothing, "CidadeDePara")
					Me._clause.AddJoinCondition(condition)
				End If
				Return condition
			End Get
		End Property

		Public ReadOnly Property [UsrAlt_Ciddp]() As JoinCondition 
			Get 
				Dim condition As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("UsrAlt_Ciddp") Then
					condition = Me._clause.JoinConditions("UsrAlt_Ciddp")
				Else
					condition = New JoinCondition("UsrAlt_Ciddp", _CidadeDePara.Parameters.UsrAlt_Ciddp, "", WhereParameter.Operand.Equal, False, Nothing, "CidadeDePara")
					Me._clause.AddJoinCondition(condition)
				End If
				Return condition
			End Get
		End Property

		Public ReadOnly Property [DataAlt_Ciddp]() As JoinCondition 
			Get 
				Dim condition As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("DataAlt_Ciddp") Then
					condition = Me._clause.JoinConditions("DataAlt_Ciddp")
				Else
					condition = New JoinCondition("DataAlt_Ciddp", _CidadeDePara.Parameters.DataAlt_Ciddp, "", WhereParameter.Operand.Equal, False, Nothing, "CidadeDePara")
					Me._clause.AddJoinCondition(condition)
				End If
				Return condition
			End Get
		End Property

		Public ReadOnly Property [Tipo_Ciddp]() As JoinCondition 
			Get 
				Dim condition As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("Tipo_Ciddp") Then
					condition = Me._clause.JoinConditions("Tipo_Ciddp")
				Else
					condition = New JoinCondition("Tipo_Ciddp", _CidadeDePara.Parameters.Tipo_Ciddp, "", WhereParameter.Operand.Equal, False, Nothing, "CidadeDePara")
					Me._clause.AddJoinCondition(condition)
				End If
				Return condition
			End Get
		End Property

		   
            Private _clause as JoinParameter
        End Class
		

        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created on first read from the wrapped JoinParameter and reused afterwards.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If (_tearOff Is Nothing) Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Passes straight to the JoinParameter, which owns the list of columns the join returns
        ''' from the joined table.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the JoinParameter's condition dictionary and also clears the five cached
        ''' conditions, so the next property read creates and registers a new condition.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _NumCid_Ciddp_J = Nothing
            _CodigoExterno_Ciddp_J = Nothing
            _UsrAlt_Ciddp_J = Nothing
            _DataAlt_Ciddp_J = Nothing
            _Tipo_Ciddp_J = Nothing
        End Sub

        ''' <summary>
        ''' Links a column of another table, or of the main table, into this join and returns the
        ''' condition stored under the computed key, creating it only when that key is absent.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            ' check what is the source table for the targetColumn
            ' if we have a parameter's name among its values
            ' it means that the source table is the main one.
            Dim fromAlias as string
            
            ' With no source clause the key is the bare column name, so the parameter
            ' @NumCid_Ciddp gives NumCid_Ciddp, taken as a column of the main table.
            If FromJoinClause Is Nothing Then
                fromAlias = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause whose alias is C2, the same parameter gives
                ' [C2].[NumCid_Ciddp], so equal column names from different aliases get different
                ' keys.
                fromAlias = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            Dim jp As JoinCondition
            
            ' Lookup by this key makes the call idempotent: a second call with the same source and
            ' column returns the first condition, and a different Operand on that second call has
            ' no effect.
            If _joinparameter.JoinConditions.ContainsKey(fromAlias) Then
                jp = _joinparameter.JoinConditions(fromAlias)
            Else
                jp = New JoinCondition(fromAlias, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(jp)
            End If

            Return jp
        End Function

		''' <summary>
		''' Caches the first condition within this wrapper; TearOff would return the stored
		''' condition anyway, so the cache saves only the dictionary lookup.
		''' </summary>
		Public ReadOnly Property [NumCid_Ciddp]() As JoinCondition
		Get
		    If _NumCid_Ciddp_J Is Nothing Then
			        _NumCid_Ciddp_J = TearOff.[NumCid_Ciddp]
				End If
				Return _NumCid_Ciddp_J
		End Get
		End Property

		Public ReadOnly Property [CodigoExterno_Ciddp]() As JoinCondition
		Get
		    If _CodigoExterno_Ciddp_J Is Nothing Then
			        _CodigoExterno_Ciddp_J = TearOff.[CodigoExterno_Ciddp]
				End If
				Return _CodigoExterno_Ciddp_J
		End Get
		End Property

		Public ReadOnly Property [UsrAlt_Ciddp]() As JoinCondition
		Get
		    If _UsrAlt_Ciddp_J Is Nothing Then
			        _UsrAlt_Ciddp_J = TearOff.[UsrAlt_Ciddp]
				End If
				Return _UsrAlt_Ciddp_J
		End Get
		End Property

		Public ReadOnly Property [DataAlt_Ciddp]() As JoinCondition
		Get
		    If _DataAlt_Ciddp_J Is Nothing Then
			        _DataAlt_Ciddp_J = TearOff.[DataAlt_Ciddp]
				End If
				Return _DataAlt_Ciddp_J
		End Get
		End Property

		Public ReadOnly Property [Tipo_Ciddp]() As JoinCondition
		Get
		    If _Tipo_Ciddp_J Is Nothing Then
			        _Tipo_Ciddp_J = TearOff.[Tipo_Ciddp]
				End If
				Return _Tipo_Ciddp_J
		End Get
		End Property

			Private _NumCid_Ciddp_J As JoinCondition = Nothing
			Private _CodigoExterno_Ciddp_J As JoinCondition = Nothing
			Private _UsrAlt_Ciddp_J As JoinCondition = Nothing
			Private _DataAlt_Ciddp_J As JoinCondition = Nothing
			Private _Tipo_Ciddp_J As JoinCondition = Nothing


        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class


    ''' <summary>
    ''' The proxy is created on first read and handed to the Query once through SetJoins, so later
    ''' joins added through it reach the same Query.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If (_joins Is Nothing) then
                _joins = New JoinsProxy()
            	Me.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    <ComVisible(False)>	_
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Shadows the base indexer to return a JoinClause wrapper for the alias, or Nothing when
		''' no join has that alias, so callers must check for Nothing before using it.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause 
			Get
		        If MyBase.Contains(JoinedAlias) then
		            ' A new JoinClause is built on every lookup around the stored JoinParameter;
		            ' conditions persist in that parameter, not in the wrapper.
		            Return New JoinClause((MyBase.Item(JoinedAlias)))
		        Else
		            Return Nothing
		        End If
			End Get
		End Property

    End Class

    Private _joins As JoinsProxy = Nothing
#End Region	

#Region "Validations & Exceptions"
    ''' <summary>
    ''' The single validation step run by AddNew, Insert and Alter before any data reaches the
    ''' recordset or the database.
    ''' </summary>
    Private Sub ValidaDados(ByVal objCidadeDeParaInfo As CidadeDeParaInfo)
        Try
            ValidaDadosNotNull(objCidadeDeParaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal NumCid_Ciddp As Integer, ByVal Tipo_Ciddp As Byte)

        Try
            'Não existe validação.
        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Checks only the two string fields for Nothing; the key, date and Tipo fields are value types
    ''' and are not checked here.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objCidadeDeParaInfo As CidadeDeParaInfo)

        Dim camposInvalidos As String = ""

        Try

            If objCidadeDeParaInfo.CodigoExterno_Ciddp Is Nothing Then
                camposInvalidos = camposInvalidos + "CodigoExterno_Ciddp,"
            End If
            
            If objCidadeDeParaInfo.UsrAlt_Ciddp Is Nothing Then
                camposInvalidos = camposInvalidos + "UsrAlt_Ciddp,"
            End If

            ' All missing fields are gathered before one exception is thrown; if both are Nothing
            ' the list is CodigoExterno_Ciddp,UsrAlt_Ciddp, with the trailing comma kept.
            If camposInvalidos <> "" Then
                Throw New ExceptionValoresInvalidos("", camposInvalidos)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region

#Region "Insert"
    
    ''' <summary>
    ''' Works like an upsert on the loaded recordset. With rows loaded it searches for the key and,
    ''' when the search leaves the view at EOF, appends a new row; otherwise the found row is
    ''' current and its values are overwritten below.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objCidadeDeParaInfo As CidadeDeParaInfo)

        Try
            ValidaDados(objCidadeDeParaInfo)

            ' With an empty recordset no search is made and a row is always appended.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objCidadeDeParaInfo)

                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If

            Else
                MyBase.AddNew()
            End If


            Me.NumCid_Ciddp = objCidadeDeParaInfo.NumCid_Ciddp
            Me.CodigoExterno_Ciddp = objCidadeDeParaInfo.CodigoExterno_Ciddp
            Me.UsrAlt_Ciddp = objCidadeDeParaInfo.UsrAlt_Ciddp
            ' A null date in the Info is copied as a null column, since the typed DataAlt_Ciddp
            ' setter cannot express null.
            If objCidadeDeParaInfo.IsColumnNull(objCidadeDeParaInfo.ColumnNames.DataAlt_Ciddp) Then
                MyBase.SetColumnNull(objCidadeDeParaInfo.ColumnNames.DataAlt_Ciddp)
            Else
                Me.DataAlt_Ciddp = objCidadeDeParaInfo.DataAlt_Ciddp
            End If
            Me.Tipo_Ciddp = objCidadeDeParaInfo.Tipo_Ciddp
                
        Catch ex As Exception
            Throw
        End Try
    End Sub
    
    ''' <summary>
    ''' Validates the Info and then hands it to the base Insert; no check for an existing key is
    ''' made here.
    ''' </summary>
    Public Sub Insert(ByVal objCidadeDeParaInfo As CidadeDeParaInfo)

        Try

            ValidaDados(objCidadeDeParaInfo)
            MyBase.Insert(objCidadeDeParaInfo)


        Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region

#Region "Update"
    
    ''' <summary>
    ''' Validates the Info and then hands it to the base Alter, which decides how the row is found
    ''' and updated.
    ''' </summary>
    Public Sub Alter(ByVal objCidadeDeParaInfo As CidadeDeParaInfo)

        Try
            ValidaDados(objCidadeDeParaInfo)

            MyBase.Alter(objCidadeDeParaInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region

#Region "Delete"
    
    ''' <summary>
    ''' Builds an Info that carries only the two key values and delegates to the Info overload, so
    ''' both entry points follow one delete path.
    ''' </summary>
    Public Sub Delete(ByVal NumCid_Ciddp As Integer, ByVal Tipo_Ciddp As Byte)

        Try

            ValidaDELETE(NumCid_Ciddp, Tipo_Ciddp)

            Dim objCidadeDeParaInfo As CidadeDeParaInfo = New CidadeDeParaInfo
			objCidadeDeParaInfo.NumCid_Ciddp = NumCid_Ciddp
			objCidadeDeParaInfo.Tipo_Ciddp = Tipo_Ciddp

            Delete(objCidadeDeParaInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub
    
    ''' <summary>
    ''' Deletes through the base class first and then removes the same key from the loaded
    ''' recordset, so the rows in memory stop showing the deleted record.
    ''' </summary>
    Public Sub Delete(ByVal objCidadeDeParaInfo As CidadeDeParaInfo)
       Dim objCidadeDePara As New CidadeDePara()

        Try
            ValidaDELETE(objCidadeDeParaInfo.NumCid_Ciddp, objCidadeDeParaInfo.Tipo_Ciddp)
            MyBase.Delete(objCidadeDeParaInfo)

            Dim objCidadeDeParaInfo_tmp As CidadeDeParaInfo
            
            ' With nothing loaded there is no copy in memory to remove, and only the base delete
            ' takes effect.
            If MyBase.RowCount <> 0 Then
                
                ' Saves the cursor position and filter because FindByPrimaryKey moves the cursor;
                ' RestaurarPosicaoFiltro puts them back after the local delete.
                MyBase.ArmazenarPosicaoEFiltro()

                objCidadeDeParaInfo_tmp = New CidadeDeParaInfo()
                objCidadeDeParaInfo_tmp.NumCid_Ciddp = objCidadeDeParaInfo.NumCid_Ciddp
                objCidadeDeParaInfo_tmp.Tipo_Ciddp = objCidadeDeParaInfo.Tipo_Ciddp

                MyBase.FindByPrimaryKey(objCidadeDeParaInfo_tmp)

                ' EOF after the search means the key is not among the loaded rows, so nothing is
                ' removed locally.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    ' Accepting the change on the current row only means the local delete is not
                    ' kept as a pending change for a later save.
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
    
    ''' <summary>
    ''' Takes a snapshot of the current row into a new Info; changes to the returned object do not
    ''' write back to the recordset.
    ''' </summary>
    Public Function GetInfoData() As CidadeDeParaInfo

        Dim objCidadeDeParaInfo As CidadeDeParaInfo = New CidadeDeParaInfo()

        ' With no current row, where EOF or BOF is set, a new info with no values copied is returned.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            objCidadeDeParaInfo.NumCid_Ciddp = NumCid_Ciddp
            objCidadeDeParaInfo.CodigoExterno_Ciddp = CodigoExterno_Ciddp
            objCidadeDeParaInfo.UsrAlt_Ciddp = UsrAlt_Ciddp
            ' A null date is left unset in the Info, so the caller sees it as null through the
            ' Info's own IsColumnNull.
            If Not MyBase.IsColumnNull(ColumnNames.DataAlt_Ciddp) Then
                objCidadeDeParaInfo.DataAlt_Ciddp = DataAlt_Ciddp
            End If
            objCidadeDeParaInfo.Tipo_Ciddp = Tipo_Ciddp
            
        End If

        Return objCidadeDeParaInfo

    End Function
#End Region

End Class
