' Maps one database table of commission installment calculation rows onto an ADO-style recordset
' inherited from SqlClientEntity, exposing each column as a typed property and as a string
' property that turns an empty string into a database null. Rows are loaded with LoadAll or
' LoadByPrimaryKey, navigated with Item, and read or written through the properties or through
' Info objects passed to AddNew, Insert, Alter and Delete, which run the required-field check
' first. The base class calls GetInsertCommand, GetUpdateCommand and GetDeleteCommand to persist
' changes; all three draw their parameters from the nested Parameters factory, and the insert
' captures the new Num_cpc identity through an output parameter. The Where, Aggregate and Joins
' builders create their nested clause objects lazily and register conditions on the entity's
' shared Query object, so every condition built through them persists until the matching reset or
' flush is called.
Imports System
Imports System.Data
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB

''' <summary>
''' Abstract base keyed by the pair NumCfc_cpc and Num_cpc, with Num_cpc as the identity column. The
''' concrete ComissaoParcelasCalculo type used in this file derives from it and is the type
''' instantiated when an object is needed.
''' </summary>
Public MustInherit Class _ComissaoParcelasCalculo
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' Holds one slot per column. Each property accessor passes the slot and the column name to
    ''' MyBase.GetField, which returns the field that the base Get and Set helpers read and write.
    ''' </summary>
    Private fields As New MyFields
    Public Sub New() 
        ' QuerySource is the table name. It is used in every SQL statement built here, as the key
        ' for where-parameter registration, and it matches the table name that the join tear-off
        ' passes literally.
        Me.QuerySource = "ComissaoParcelasCalculo"
    End Sub
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub
    ''' <summary>
    ''' Loads every row of the table with no filter. The parameter list is Nothing because the
    ''' statement has no placeholders, and the result is whatever LoadFromSql returns.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parameterList As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameterList, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the rows matching a composite key. The parameter declarations come first, then the
    ''' SELECT, then the key predicate from GetWherePrimaryKey.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal NumCfc_cpc As Integer, ByVal Num_cpc As Integer) As Boolean

        Dim parameterList As ListDictionary = New ListDictionary
        Dim sqlAccess as string = ""
        ' Num_cpc is added before NumCfc_cpc, the same order GetDeleteCommand appends the key
        ' parameters, so both statements bind their key values the same way.
        parameterList.Add(_ComissaoParcelasCalculo.Parameters.Num_cpc, Num_cpc)
        parameterList.Add(_ComissaoParcelasCalculo.Parameters.NumCfc_cpc, NumCfc_cpc)

        ' Text derived from the parameter list is placed ahead of the SELECT, so the statement
        ' sent to LoadFromSql is this prefix followed by the query.
        Dim sqlCmd As String = UAUADODBUtil.CriaDeclaracaoParametros(parameterList)
        ' sqlAccess is still empty at this point, so this text ends with "WHERE ". The key
        ' predicate is assigned on the next statement and appended inside the LoadFromSql call,
        ' which makes the order of these lines significant.
        sqlCmd += "SELECT * FROM [" +  Me.QuerySource + "] WHERE " + sqlAccess
        sqlAccess= GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sqlCmd + sqlAccess, parameterList, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    <ComVisible(False)> _
    Public Class Parameters 
        Public Shared ReadOnly Property NumCfc_cpc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCfc_cpc", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Num_cpc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_cpc", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property TipoPar_cpc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoPar_cpc", SqlDbType.VarChar, 3)
            End Get
        End Property
        Public Shared ReadOnly Property Tipo_cpc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_cpc", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Valor_cpc As UAUADODB.Parameter
            Get
                ' Valor_cpc is the one parameter built with the ADO DataTypeEnum.adDouble type and
                ' an extra 6S argument, through a different overload than the SqlDbType columns.
                Return UAUADODBUtil.CriaADODBAParameter("@Valor_cpc", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property
        Public Shared ReadOnly Property NumParc_cpc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumParc_cpc", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UsrCad_cpc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_cpc", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DataCad_cpc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_cpc", SqlDbType.DateTime, 0)
            End Get
        End Property
    End Class

    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const NumCfc_cpc As String = "NumCfc_cpc"
        Public Const Num_cpc As String = "Num_cpc"
        Public Const TipoPar_cpc As String = "TipoPar_cpc"
        Public Const Tipo_cpc As String = "Tipo_cpc"
        Public Const Valor_cpc As String = "Valor_cpc"
        Public Const NumParc_cpc As String = "NumParc_cpc"
        Public Const UsrCad_cpc As String = "UsrCad_cpc"
        Public Const DataCad_cpc As String = "DataCad_cpc"
    End Class

    <ComClass()> _
    Public Class ComissaoParcelasCalculoColumnNames
        Public ReadOnly Property NumCfc_cpc As String 
            Get
                Return ComissaoParcelasCalculo.ColumnNames.NumCfc_cpc
            End Get
        End Property
        Public ReadOnly Property Num_cpc As String 
            Get
                Return ComissaoParcelasCalculo.ColumnNames.Num_cpc
            End Get
        End Property
        Public ReadOnly Property TipoPar_cpc As String 
            Get
                Return ComissaoParcelasCalculo.ColumnNames.TipoPar_cpc
            End Get
        End Property
        Public ReadOnly Property Tipo_cpc As String 
            Get
                Return ComissaoParcelasCalculo.ColumnNames.Tipo_cpc
            End Get
        End Property
        Public ReadOnly Property Valor_cpc As String 
            Get
                Return ComissaoParcelasCalculo.ColumnNames.Valor_cpc
            End Get
        End Property
        Public ReadOnly Property NumParc_cpc As String 
            Get
                Return ComissaoParcelasCalculo.ColumnNames.NumParc_cpc
            End Get
        End Property
        Public ReadOnly Property UsrCad_cpc As String 
            Get
                Return ComissaoParcelasCalculo.ColumnNames.UsrCad_cpc
            End Get
        End Property
        Public ReadOnly Property DataCad_cpc As String 
            Get
                Return ComissaoParcelasCalculo.ColumnNames.DataCad_cpc
            End Get
        End Property
    End Class

    Dim _comissaoParcelasCalculoColumnNames As ComissaoParcelasCalculoColumnNames 
    ''' <summary>
    ''' Creates the wrapper on first call and returns that same instance on every later call from
    ''' this entity.
    ''' </summary>
    Public Function ColumnNamesCOM() As ComissaoParcelasCalculoColumnNames 
        If _comissaoParcelasCalculoColumnNames Is Nothing Then
            _comissaoParcelasCalculoColumnNames = New ComissaoParcelasCalculoColumnNames()
        End If
        Return _comissaoParcelasCalculoColumnNames
    End Function

    ''' <summary>
    ''' Slots filled and consumed by MyBase.GetField. Only this class reads them, through the
    ''' property accessors.
    ''' </summary>
    Private Class MyFields 
        Public Property NumCfc_cpc As UAUADODB.Field
        Public Property Num_cpc As UAUADODB.Field
        Public Property TipoPar_cpc As UAUADODB.Field
        Public Property Tipo_cpc As UAUADODB.Field
        Public Property Valor_cpc As UAUADODB.Field
        Public Property NumParc_cpc As UAUADODB.Field
        Public Property UsrCad_cpc As UAUADODB.Field
        Public Property DataCad_cpc As UAUADODB.Field
    End Class

    ''' <summary>
    ''' The typed properties read and write the current row of the base recordset, so a valid
    ''' position is required first, for example after a load and an Item call. Null columns are
    ''' handled by the s_ string variants, which check IsColumnNull before converting.
    ''' </summary>
    Public Overridable Property NumCfc_cpc As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCfc_cpc, "NumCfc_cpc"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumCfc_cpc, "NumCfc_cpc"), Value)
        End Set
    End Property

    Public Overridable Property Num_cpc As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_cpc, "Num_cpc"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Num_cpc, "Num_cpc"), Value)
        End Set
    End Property

    Public Overridable Property TipoPar_cpc As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.TipoPar_cpc, "TipoPar_cpc"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.TipoPar_cpc, "TipoPar_cpc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte corresponds to the TinyInt parameter type declared for Tipo_cpc.
    ''' </summary>
    Public Overridable Property Tipo_cpc As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Tipo_cpc, "Tipo_cpc"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Tipo_cpc, "Tipo_cpc"), Value)
        End Set
    End Property

    Public Overridable Property Valor_cpc As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.Valor_cpc, "Valor_cpc"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.Valor_cpc, "Valor_cpc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Short corresponds to the SmallInt parameter type. NumParc_cpc is the one column that AddNew
    ''' and GetInfoData treat as nullable.
    ''' </summary>
    Public Overridable Property NumParc_cpc As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.NumParc_cpc, "NumParc_cpc"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.NumParc_cpc, "NumParc_cpc"), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_cpc As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_cpc, "UsrCad_cpc"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_cpc, "UsrCad_cpc"), Value)
        End Set
    End Property

    Public Overridable Property DataCad_cpc As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_cpc, "DataCad_cpc"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_cpc, "DataCad_cpc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String view of the column. A null column reads as String.Empty, and assigning String.Empty
    ''' writes a null. Any other text is converted by SetIntegerAsString and stored through the
    ''' typed property, so "42" stores 42, while text that cannot be converted fails inside that
    ''' helper.
    ''' </summary>
    Public Overridable Property s_NumCfc_cpc As String
        Get
            If IsColumnNull("NumCfc_cpc") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCfc_cpc, "NumCfc_cpc"))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
            ' also nulls the column.
            If String.Empty = Value Then
                SetColumnNull("NumCfc_cpc")
            Else
                Me.NumCfc_cpc = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Num_cpc As String
        Get
            If IsColumnNull("Num_cpc") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_cpc, "Num_cpc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Num_cpc")
            Else
                Me.Num_cpc = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Only an exact empty string becomes null. Any other text, including a single space, goes
    ''' through SetStringAsString and is stored.
    ''' </summary>
    Public Overridable Property s_TipoPar_cpc As String
        Get
            If IsColumnNull("TipoPar_cpc") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.TipoPar_cpc, "TipoPar_cpc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("TipoPar_cpc")
            Else
                Me.TipoPar_cpc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Tipo_cpc As String
        Get
            If IsColumnNull("Tipo_cpc") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Tipo_cpc, "Tipo_cpc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Tipo_cpc")
            Else
                Me.Tipo_cpc = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null convention as the other s_ properties. Number formatting and parsing are left to
    ''' GetDoubleAsString and SetDoubleAsString.
    ''' </summary>
    Public Overridable Property s_Valor_cpc As String
        Get
            If IsColumnNull("Valor_cpc") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Valor_cpc, "Valor_cpc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Valor_cpc")
            Else
                Me.Valor_cpc = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumParc_cpc As String
        Get
            If IsColumnNull("NumParc_cpc") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.NumParc_cpc, "NumParc_cpc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("NumParc_cpc")
            Else
                Me.NumParc_cpc = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_cpc As String
        Get
            If IsColumnNull("UsrCad_cpc") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_cpc, "UsrCad_cpc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("UsrCad_cpc")
            Else
                Me.UsrCad_cpc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' An empty string nulls DataCad_cpc. Parsing other text into a DateTime is done by
    ''' SetDateTimeAsString.
    ''' </summary>
    Public Overridable Property s_DataCad_cpc As String
        Get
            If IsColumnNull("DataCad_cpc") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_cpc, "DataCad_cpc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DataCad_cpc")
            Else
                Me.DataCad_cpc = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Builds filter conditions for the next query. The first read of a column property creates an
    ''' Equal WhereParameter through the tear-off and registers it on the entity's Query under
    ''' QuerySource. Later reads return the same cached parameter, so each column has at most one
    ''' condition here until WhereClauseReset runs.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        Private _NumCfc_cpc_W As WhereParameter = Nothing
        Private _Num_cpc_W As WhereParameter = Nothing
        Private _TipoPar_cpc_W As WhereParameter = Nothing
        Private _Tipo_cpc_W As WhereParameter = Nothing
        Private _Valor_cpc_W As WhereParameter = Nothing
        Private _NumParc_cpc_W As WhereParameter = Nothing
        Private _UsrCad_cpc_W As WhereParameter = Nothing
        Private _DataCad_cpc_W As WhereParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                ' The tear-off is created once per clause and holds a back-reference to it, so it
                ' can reach the entity's Query.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The cache is what keeps repeated reads such as Where.NumCfc_cpc from registering a
        ''' second condition on the same column.
        ''' </summary>
        Public ReadOnly Property NumCfc_cpc() As WhereParameter
            Get
                If _NumCfc_cpc_W Is Nothing Then
                    _NumCfc_cpc_W = TearOff.NumCfc_cpc
                End If
                Return _NumCfc_cpc_W
            End Get
        End Property

        Public ReadOnly Property Num_cpc() As WhereParameter
            Get
                If _Num_cpc_W Is Nothing Then
                    _Num_cpc_W = TearOff.Num_cpc
                End If
                Return _Num_cpc_W
            End Get
        End Property

        Public ReadOnly Property TipoPar_cpc() As WhereParameter
            Get
                If _TipoPar_cpc_W Is Nothing Then
                    _TipoPar_cpc_W = TearOff.TipoPar_cpc
                End If
                Return _TipoPar_cpc_W
            End Get
        End Property

        Public ReadOnly Property Tipo_cpc() As WhereParameter
            Get
                If _Tipo_cpc_W Is Nothing Then
                    _Tipo_cpc_W = TearOff.Tipo_cpc
                End If
                Return _Tipo_cpc_W
            End Get
        End Property

        Public ReadOnly Property Valor_cpc() As WhereParameter
            Get
                If _Valor_cpc_W Is Nothing Then
                    _Valor_cpc_W = TearOff.Valor_cpc
                End If
                Return _Valor_cpc_W
            End Get
        End Property

        Public ReadOnly Property NumParc_cpc() As WhereParameter
            Get
                If _NumParc_cpc_W Is Nothing Then
                    _NumParc_cpc_W = TearOff.NumParc_cpc
                End If
                Return _NumParc_cpc_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_cpc() As WhereParameter
            Get
                If _UsrCad_cpc_W Is Nothing Then
                    _UsrCad_cpc_W = TearOff.UsrCad_cpc
                End If
                Return _UsrCad_cpc_W
            End Get
        End Property

        Public ReadOnly Property DataCad_cpc() As WhereParameter
            Get
                If _DataCad_cpc_W Is Nothing Then
                    _DataCad_cpc_W = TearOff.DataCad_cpc
                End If
                Return _DataCad_cpc_W
            End Get
        End Property

        ''' <summary>
        ''' Both the caches and the Query's where list must be cleared together. If only the Query
        ''' were flushed, the next property read would return a cached parameter that is no longer
        ''' registered, so it would silently stop filtering.
        ''' </summary>
        Public Sub WhereClauseReset()
            _NumCfc_cpc_W = Nothing
            _Num_cpc_W = Nothing
            _TipoPar_cpc_W = Nothing
            _Tipo_cpc_W = Nothing
            _Valor_cpc_W = Nothing
            _NumParc_cpc_W = Nothing
            _UsrCad_cpc_W = Nothing
            _DataCad_cpc_W = Nothing
            Me._entity.Query.FlushWhereParameters()
        End Sub

        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Private _clause As WhereClause

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumCfc_cpc() As WhereParameter
                Get
                    ' The parameter takes the bare column name together with the column's
                    ' parameter object from the Parameters factory, and Equal is its starting
                    ' operand.
                    Dim where As WhereParameter = New WhereParameter("NumCfc_cpc", _ComissaoParcelasCalculo.Parameters.NumCfc_cpc, WhereParameter.Operand.Equal)
                    ' The condition is registered on the owning entity's Query under that entity's
                    ' QuerySource at the moment the property is read, not when the query runs.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_cpc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Num_cpc", _ComissaoParcelasCalculo.Parameters.Num_cpc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoPar_cpc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipoPar_cpc", _ComissaoParcelasCalculo.Parameters.TipoPar_cpc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_cpc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Tipo_cpc", _ComissaoParcelasCalculo.Parameters.Tipo_cpc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_cpc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Valor_cpc", _ComissaoParcelasCalculo.Parameters.Valor_cpc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParc_cpc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumParc_cpc", _ComissaoParcelasCalculo.Parameters.NumParc_cpc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_cpc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UsrCad_cpc", _ComissaoParcelasCalculo.Parameters.UsrCad_cpc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_cpc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataCad_cpc", _ComissaoParcelasCalculo.Parameters.DataCad_cpc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

        End Class

    End Class

    ''' <summary>
    ''' Same lazy, cache-per-column pattern as WhereClause, but for aggregate parameters.
    ''' Registration goes through AddAggregateParameter without a table name.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Private _NumCfc_cpc_W As AggregateParameter = Nothing
        Private _Num_cpc_W As AggregateParameter = Nothing
        Private _TipoPar_cpc_W As AggregateParameter = Nothing
        Private _Tipo_cpc_W As AggregateParameter = Nothing
        Private _Valor_cpc_W As AggregateParameter = Nothing
        Private _NumParc_cpc_W As AggregateParameter = Nothing
        Private _UsrCad_cpc_W As AggregateParameter = Nothing
        Private _DataCad_cpc_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once and bound to this clause, which gives it access to the entity's Query.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read registers an aggregate for the column. Later reads reuse it until
        ''' AggregateClauseReset runs.
        ''' </summary>
        Public ReadOnly Property NumCfc_cpc() As AggregateParameter
            Get
                If _NumCfc_cpc_W Is Nothing Then
                    _NumCfc_cpc_W = TearOff.NumCfc_cpc
                End If
                Return _NumCfc_cpc_W
            End Get
        End Property

        Public ReadOnly Property Num_cpc() As AggregateParameter
            Get
                If _Num_cpc_W Is Nothing Then
                    _Num_cpc_W = TearOff.Num_cpc
                End If
                Return _Num_cpc_W
            End Get
        End Property

        Public ReadOnly Property TipoPar_cpc() As AggregateParameter
            Get
                If _TipoPar_cpc_W Is Nothing Then
                    _TipoPar_cpc_W = TearOff.TipoPar_cpc
                End If
                Return _TipoPar_cpc_W
            End Get
        End Property

        Public ReadOnly Property Tipo_cpc() As AggregateParameter
            Get
                If _Tipo_cpc_W Is Nothing Then
                    _Tipo_cpc_W = TearOff.Tipo_cpc
                End If
                Return _Tipo_cpc_W
            End Get
        End Property

        Public ReadOnly Property Valor_cpc() As AggregateParameter
            Get
                If _Valor_cpc_W Is Nothing Then
                    _Valor_cpc_W = TearOff.Valor_cpc
                End If
                Return _Valor_cpc_W
            End Get
        End Property

        Public ReadOnly Property NumParc_cpc() As AggregateParameter
            Get
                If _NumParc_cpc_W Is Nothing Then
                    _NumParc_cpc_W = TearOff.NumParc_cpc
                End If
                Return _NumParc_cpc_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_cpc() As AggregateParameter
            Get
                If _UsrCad_cpc_W Is Nothing Then
                    _UsrCad_cpc_W = TearOff.UsrCad_cpc
                End If
                Return _UsrCad_cpc_W
            End Get
        End Property

        Public ReadOnly Property DataCad_cpc() As AggregateParameter
            Get
                If _DataCad_cpc_W Is Nothing Then
                    _DataCad_cpc_W = TearOff.DataCad_cpc
                End If
                Return _DataCad_cpc_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the caches and flushes the Query's aggregate list together, for the same reason
        ''' given for WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()
            _NumCfc_cpc_W = Nothing
            _Num_cpc_W = Nothing
            _TipoPar_cpc_W = Nothing
            _Tipo_cpc_W = Nothing
            _Valor_cpc_W = Nothing
            _NumParc_cpc_W = Nothing
            _UsrCad_cpc_W = Nothing
            _DataCad_cpc_W = Nothing
            Me._entity.Query.FlushAggregateParameters()
        End Sub

        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Private _clause As AggregateClause

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumCfc_cpc() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter("NumCfc_cpc", _ComissaoParcelasCalculo.Parameters.NumCfc_cpc)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property Num_cpc() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter("Num_cpc", _ComissaoParcelasCalculo.Parameters.Num_cpc)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property TipoPar_cpc() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter("TipoPar_cpc", _ComissaoParcelasCalculo.Parameters.TipoPar_cpc)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property Tipo_cpc() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter("Tipo_cpc", _ComissaoParcelasCalculo.Parameters.Tipo_cpc)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property Valor_cpc() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter("Valor_cpc", _ComissaoParcelasCalculo.Parameters.Valor_cpc)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property NumParc_cpc() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter("NumParc_cpc", _ComissaoParcelasCalculo.Parameters.NumParc_cpc)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property UsrCad_cpc() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter("UsrCad_cpc", _ComissaoParcelasCalculo.Parameters.UsrCad_cpc)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property DataCad_cpc() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter("DataCad_cpc", _ComissaoParcelasCalculo.Parameters.DataCad_cpc)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

        End Class

    End Class

    ''' <summary>
    ''' Wraps one JoinParameter taken from the Joins list. Its conditions live in that
    ''' JoinParameter's JoinConditions dictionary, keyed by column name, and this class only adds a
    ''' per-wrapper cache on top of it.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        Private _NumCfc_cpc_J As JoinCondition = Nothing
        Private _Num_cpc_J As JoinCondition = Nothing
        Private _TipoPar_cpc_J As JoinCondition = Nothing
        Private _Tipo_cpc_J As JoinCondition = Nothing
        Private _Valor_cpc_J As JoinCondition = Nothing
        Private _NumParc_cpc_J As JoinCondition = Nothing
        Private _UsrCad_cpc_J As JoinCondition = Nothing
        Private _DataCad_cpc_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off is bound to the JoinParameter, not to this wrapper. Conditions it adds
        ''' therefore persist in the shared dictionary even after the wrapper is discarded.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column from the joined table to the query's result columns.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the shared dictionary and every cached condition together. Otherwise a cached
        ''' property would go on returning a condition that is no longer part of the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._NumCfc_cpc_J = Nothing
            Me._Num_cpc_J = Nothing
            Me._TipoPar_cpc_J = Nothing
            Me._Tipo_cpc_J = Nothing
            Me._Valor_cpc_J = Nothing
            Me._NumParc_cpc_J = Nothing
            Me._UsrCad_cpc_J = Nothing
            Me._DataCad_cpc_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim condition As JoinCondition
            Dim columnName As String
            If FromJoinClause Is Nothing Then
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If
            ' When the key already exists, the stored condition is returned and the Operand passed
            ' in is ignored. Calling this twice with different operands keeps the first one.
            If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
                condition = Me._joinparameter.JoinConditions(columnName)
            Else
                ' Conditions created here pass Nothing as the last argument, whereas the tear-off
                ' passes the table name.
                condition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(condition)
            End If
            Return condition
        End Function

        ''' <summary>
        ''' The first read fetches or creates the condition through the tear-off. Later reads return
        ''' the cached object held by this wrapper.
        ''' </summary>
        Public ReadOnly Property NumCfc_cpc() As JoinCondition
            Get
                If _NumCfc_cpc_J Is Nothing Then
                    _NumCfc_cpc_J = TearOff.NumCfc_cpc
                End If
                Return _NumCfc_cpc_J
            End Get
        End Property

        Public ReadOnly Property Num_cpc() As JoinCondition
            Get
                If _Num_cpc_J Is Nothing Then
                    _Num_cpc_J = TearOff.Num_cpc
                End If
                Return _Num_cpc_J
            End Get
        End Property

        Public ReadOnly Property TipoPar_cpc() As JoinCondition
            Get
                If _TipoPar_cpc_J Is Nothing Then
                    _TipoPar_cpc_J = TearOff.TipoPar_cpc
                End If
                Return _TipoPar_cpc_J
            End Get
        End Property

        Public ReadOnly Property Tipo_cpc() As JoinCondition
            Get
                If _Tipo_cpc_J Is Nothing Then
                    _Tipo_cpc_J = TearOff.Tipo_cpc
                End If
                Return _Tipo_cpc_J
            End Get
        End Property

        Public ReadOnly Property Valor_cpc() As JoinCondition
            Get
                If _Valor_cpc_J Is Nothing Then
                    _Valor_cpc_J = TearOff.Valor_cpc
                End If
                Return _Valor_cpc_J
            End Get
        End Property

        Public ReadOnly Property NumParc_cpc() As JoinCondition
            Get
                If _NumParc_cpc_J Is Nothing Then
                    _NumParc_cpc_J = TearOff.NumParc_cpc
                End If
                Return _NumParc_cpc_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_cpc() As JoinCondition
            Get
                If _UsrCad_cpc_J Is Nothing Then
                    _UsrCad_cpc_J = TearOff.UsrCad_cpc
                End If
                Return _UsrCad_cpc_J
            End Get
        End Property

        Public ReadOnly Property DataCad_cpc() As JoinCondition
            Get
                If _DataCad_cpc_J Is Nothing Then
                    _DataCad_cpc_J = TearOff.DataCad_cpc
                End If
                Return _DataCad_cpc_J
            End Get
        End Property

        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Private _clause As JoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumCfc_cpc() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumCfc_cpc") Then
                        condition = Me._clause.JoinConditions("NumCfc_cpc")
                    Else
                        ' A new condition defaults to Equal and carries the table name
                        ' "ComissaoParcelasCalculo", the same text the constructor stores in
                        ' QuerySource.
                        condition = New JoinCondition("NumCfc_cpc", _ComissaoParcelasCalculo.Parameters.NumCfc_cpc, "", WhereParameter.Operand.Equal, False, Nothing, "ComissaoParcelasCalculo")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Num_cpc() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Num_cpc") Then
                        condition = Me._clause.JoinConditions("Num_cpc")
                    Else
                        condition = New JoinCondition("Num_cpc", _ComissaoParcelasCalculo.Parameters.Num_cpc, "", WhereParameter.Operand.Equal, False, Nothing, "ComissaoParcelasCalculo")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property TipoPar_cpc() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("TipoPar_cpc") Then
                        condition = Me._clause.JoinConditions("TipoPar_cpc")
                    Else
                        condition = New JoinCondition("TipoPar_cpc", _ComissaoParcelasCalculo.Parameters.TipoPar_cpc, "", WhereParameter.Operand.Equal, False, Nothing, "ComissaoParcelasCalculo")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Tipo_cpc() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Tipo_cpc") Then
                        condition = Me._clause.JoinConditions("Tipo_cpc")
                    Else
                        condition = New JoinCondition("Tipo_cpc", _ComissaoParcelasCalculo.Parameters.Tipo_cpc, "", WhereParameter.Operand.Equal, False, Nothing, "ComissaoParcelasCalculo")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Valor_cpc() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Valor_cpc") Then
                        condition = Me._clause.JoinConditions("Valor_cpc")
                    Else
                        condition = New JoinCondition("Valor_cpc", _ComissaoParcelasCalculo.Parameters.Valor_cpc, "", WhereParameter.Operand.Equal, False, Nothing, "ComissaoParcelasCalculo")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property NumParc_cpc() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumParc_cpc") Then
                        condition = Me._clause.JoinConditions("NumParc_cpc")
                    Else
                        condition = New JoinCondition("NumParc_cpc", _ComissaoParcelasCalculo.Parameters.NumParc_cpc, "", WhereParameter.Operand.Equal, False, Nothing, "ComissaoParcelasCalculo")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property UsrCad_cpc() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("UsrCad_cpc") Then
                        condition = Me._clause.JoinConditions("UsrCad_cpc")
                    Else
                        condition = New JoinCondition("UsrCad_cpc", _ComissaoParcelasCalculo.Parameters.UsrCad_cpc, "", WhereParameter.Operand.Equal, False, Nothing, "ComissaoParcelasCalculo")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property DataCad_cpc() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataCad_cpc") Then
                        condition = Me._clause.JoinConditions("DataCad_cpc")
                    Else
                        condition = New JoinCondition("DataCad_cpc", _ComissaoParcelasCalculo.Parameters.DataCad_cpc, "", WhereParameter.Operand.Equal, False, Nothing, "ComissaoParcelasCalculo")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

        End Class

    End Class

    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                Dim clause As JoinClause
                If MyBase.Contains(JoinedAlias) Then
                    ' A new JoinClause wrapper is built on every indexer read, so its cached
                    ' properties do not carry over between reads. The conditions themselves
                    ' persist in the underlying JoinParameter.
                    clause = New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    clause = Nothing
                End If
                Return clause
            End Get
        End Property

    End Class

    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Created on first access and kept for the life of the entity, so conditions cached in it
    ''' survive until WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Lazily created and kept in the same way as Where.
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
    ''' Builds a positional INSERT whose columns and placeholders follow cmd.Parameters order,
    ''' skipping Num_cpc. Num_cpc is the last parameter appended, so it binds to the trailing "?" in
    ''' "SELECT ? = SCOPE_IDENTITY()" and receives the generated identity.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = new CommandClass()
        Dim sqlInsert As new System.Text.StringBuilder
        Dim sqlValues As new System.Text.StringBuilder
        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        Dim param As UAUADODB.Parameter
        For Each param In cmd.Parameters
            ' Parameters.Num_cpc.Name is "@Num_cpc". Every other parameter contributes "[column],"
            ' and "?,", which yields seven columns and seven placeholders.
            If param.Name <> _ComissaoParcelasCalculo.Parameters.Num_cpc.Name Then
                sqlInsert.Append("[")
                sqlInsert.Append(param.Name.Replace("@", ""))
                sqlInsert.Append("],")
                sqlValues.Append("?,")
            End If
        Next

        dim parImportacao As new UAUADODB.ParameterClass
        ' Output direction is required so the identity assigned by the SELECT is returned in this
        ' parameter rather than sent as an input.
        cmd.Parameters(_ComissaoParcelasCalculo.Parameters.Num_cpc.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

        ' ToString(0, Length - 1) drops the trailing comma from each list. For example,
        ' "[NumCfc_cpc],...,[DataCad_cpc]," loses its final comma before being placed between the
        ' parentheses.
        cmd.CommandText = String.Format(
            "INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ",
            New Object() {Me.QuerySource, sqlInsert.ToString(0, sqlInsert.Length - 1), sqlValues.ToString(0, sqlValues.Length - 1), "?"})

        Return cmd

    End Function

    ''' <summary>
    ''' Appends every column parameter in CreateParameters order. The statement text is produced by
    ''' the base GetSQLUpdate from that parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = new CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Uses only the two key parameters, in the Num_cpc then NumCfc_cpc order also used by
    ''' LoadByPrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim columns as new System.Text.StringBuilder

        Dim cmd As UAUADODB.Command = new CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Num_cpc)
        cmd.Parameters.Append(Parameters.NumCfc_cpc)
        ' The parameter declaration text is written first, and the DELETE with the key predicate
        ' from GetWherePrimaryKey is appended after it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + GetWherePrimaryKey()
        Return cmd

    End Function

    ''' <summary>
    ''' The append order here defines the placeholder order for both insert and update. Num_cpc must
    ''' remain last, because GetInsertCommand binds its trailing identity placeholder to the final
    ''' parameter.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.NumCfc_cpc)
        cmd.Parameters.Append(Parameters.TipoPar_cpc)
        cmd.Parameters.Append(Parameters.Tipo_cpc)
        cmd.Parameters.Append(Parameters.Valor_cpc)
        cmd.Parameters.Append(Parameters.NumParc_cpc)
        cmd.Parameters.Append(Parameters.UsrCad_cpc)
        cmd.Parameters.Append(Parameters.DataCad_cpc)
        cmd.Parameters.Append(Parameters.Num_cpc)
    End Sub

    ''' <summary>
    ''' Names of the composite key columns, exposed to the base class.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"NumCfc_cpc", "Num_cpc" }
    End Function

    ''' <summary>
    ''' Identifies Num_cpc to the base class as the identity column, the same column
    ''' GetInsertCommand leaves out of its column list and returns as output.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return "Num_cpc"
    End Function

    ''' <summary>
    ''' Positions the cursor on a zero-based row. An Index of 0 or less goes to the first row. An
    ''' Index of RowCount or more moves to the last row. For example, with RowCount 5, Index 2
    ''' rewinds and makes two MoveNext calls to reach the third row, while Index 7 makes four calls
    ''' and ends on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' With RowCount 0 every Index falls into this branch, and the loop runs zero times, so the
        ' cursor is only rewound.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For y As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        Else
            If Index <= 0 Then
                MyBase.Rewind()
            Else
                MyBase.Rewind()
                For y As Integer = 0 To Index - 1
                    MyBase.MoveNext()
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' The proxy is created once and handed to Query.SetJoins on that same first access, so joins
    ''' added through it are the ones the query sees.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = new JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' The Try block rethrows with a bare Throw, which keeps the original stack trace, so the
    ''' validation exception reaches the caller unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objComissaoParcelasCalculoInfo As ComissaoParcelasCalculoInfo)
        Try
            ValidaDadosNotNull(objComissaoParcelasCalculoInfo)
        Catch ex As Exception
            Throw
        End Try   
    End Sub

    Private Sub ValidaDELETE(ByVal NumCfc_cpc As Integer, ByVal Num_cpc As Integer)


    End Sub

    ''' <summary>
    ''' Collects the name of each missing required field into a comma-separated list and throws
    ''' ExceptionValoresInvalidos with that list. For example, with TipoPar_cpc and UsrCad_cpc both
    ''' Nothing the message is "TipoPar_cpc,UsrCad_cpc,". An empty string counts as present, because
    ''' the check is Is Nothing.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objComissaoParcelasCalculoInfo As ComissaoParcelasCalculoInfo)

        Dim msgErro As String = ""
        Try
            If (objComissaoParcelasCalculoInfo.TipoPar_cpc Is Nothing) Then msgErro += "TipoPar_cpc,"
            If (objComissaoParcelasCalculoInfo.UsrCad_cpc Is Nothing) Then msgErro += "UsrCad_cpc,"
            If (objComissaoParcelasCalculoInfo.DataCad_cpc = "#12:00:00 AM#") Then msgErro += "DataCad_cpc,"
            If msgErro <> "" Then Throw New ExceptionValoresInvalidos("", msgErro)
        Catch ex As Exception
            Throw
        End Try   
    End Sub

    ''' <summary>
    ''' Prepares an in-memory row from an Info object after validating it. When rows are loaded,
    ''' FindByPrimaryKey positions the cursor: if no match is found the view ends at EOF and a new
    ''' row is added, otherwise the matching row is overwritten. With no rows loaded, a new row is
    ''' always added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objComissaoParcelasCalculoInfo As ComissaoParcelasCalculoInfo)

        Try
            ValidaDados(objComissaoParcelasCalculoInfo)
            if MyBase.RowCount <> 0 Then

                MyBase.FindByPrimaryKey(objComissaoParcelasCalculoInfo)

                If (Me.DefaultView.EOF) Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Num_cpc is never copied here because it is the identity column, so a newly added row
            ' gets its value only from the insert.
            Me.NumCfc_cpc = objComissaoParcelasCalculoInfo.NumCfc_cpc 
            Me.TipoPar_cpc = objComissaoParcelasCalculoInfo.TipoPar_cpc 
            Me.Tipo_cpc = objComissaoParcelasCalculoInfo.Tipo_cpc 
            Me.Valor_cpc = objComissaoParcelasCalculoInfo.Valor_cpc 
            ' NumParc_cpc is the one column copied with a null check, because its typed property
            ' cannot hold a null. When the Info column is null, the row's column is nulled
            ' directly.
            If (objComissaoParcelasCalculoInfo.IsColumnNull(objComissaoParcelasCalculoInfo.ColumnNames().NumParc_cpc)) Then
                MyBase.SetColumnNull(objComissaoParcelasCalculoInfo.ColumnNames().NumParc_cpc)
            Else
                Me.NumParc_cpc = objComissaoParcelasCalculoInfo.NumParc_cpc 
            End If
            Me.UsrCad_cpc = objComissaoParcelasCalculoInfo.UsrCad_cpc 
            Me.DataCad_cpc = objComissaoParcelasCalculoInfo.DataCad_cpc 
        Catch ex As Exception
            Throw
        End Try        
    End Sub

    ''' <summary>
    ''' Validates, lets the base perform the insert, then returns whatever Num_cpc holds on the Info
    ''' object after that call.
    ''' </summary>
    Public Function Insert(ByVal objComissaoParcelasCalculoInfo As ComissaoParcelasCalculoInfo) As Int32

        Try
            ValidaDados(objComissaoParcelasCalculoInfo)
            MyBase.Insert(objComissaoParcelasCalculoInfo)
            Return objComissaoParcelasCalculoInfo.Num_cpc
        Catch ex As Exception
            Throw
        End Try       
              
    End Function

    ''' <summary>
    ''' Validates the Info object, then hands it to the base Alter. No key lookup is done here.
    ''' </summary>
    Public Sub Alter(ByVal objComissaoParcelasCalculoInfo As ComissaoParcelasCalculoInfo)

        Try

            ValidaDados(objComissaoParcelasCalculoInfo)
            MyBase.Alter(objComissaoParcelasCalculoInfo)
            
        Catch ex As Exception
            Throw
        End Try
        
    End Sub

    ''' <summary>
    ''' Builds an Info object that carries only the two key values and delegates to the Info
    ''' overload. That overload runs the same pre-delete check and the same local row removal.
    ''' </summary>
    Public Overloads Sub Delete(ByVal NumCfc_cpc As Integer, ByVal Num_cpc As Integer)

        Try
            ValidaDELETE(NumCfc_cpc, Num_cpc) 
            Dim objComissaoParcelasCalculoInfo As new ComissaoParcelasCalculoInfo()
            objComissaoParcelasCalculoInfo.Num_cpc = Num_cpc
            objComissaoParcelasCalculoInfo.NumCfc_cpc = NumCfc_cpc
            Delete(objComissaoParcelasCalculoInfo)

        Catch ex As Exception
            Throw
        End Try
        
    End Sub

    ''' <summary>
    ''' Deletes through the base, then removes the same row from the rows already loaded so they
    ''' stay consistent. The current position and filter are saved before the lookup and restored
    ''' afterwards, so the caller's cursor is left where it was.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objComissaoParcelasCalculoInfo As ComissaoParcelasCalculoInfo)

        dim objComissaoParcelasCalculo As new ComissaoParcelasCalculo()
        Try
            ValidaDELETE(objComissaoParcelasCalculoInfo.NumCfc_cpc, objComissaoParcelasCalculoInfo.Num_cpc) 
            MyBase.Delete(objComissaoParcelasCalculoInfo)

            if MyBase.RowCount <> 0 Then
                MyBase.ArmazenarPosicaoEFiltro()
                ' A key-only copy is searched, so FindByPrimaryKey looks only at the two key
                ' values and ignores the other fields of the caller's object.
                Dim objComissaoParcelasCalculoInfoKEY As New ComissaoParcelasCalculoInfo()
                objComissaoParcelasCalculoInfoKEY.Num_cpc = objComissaoParcelasCalculoInfo.Num_cpc
                objComissaoParcelasCalculoInfoKEY.NumCfc_cpc = objComissaoParcelasCalculoInfo.NumCfc_cpc
                MyBase.FindByPrimaryKey(objComissaoParcelasCalculoInfoKEY)

                If Not Me.DefaultView.EOF Then
                    ' The row is removed only when the lookup found it, meaning the view is not at
                    ' EOF. AcceptChanges then marks this local removal as accepted in the
                    ' recordset.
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
    ''' Copies the current row into a new Info object. When the view is at EOF or BOF, an unfilled
    ''' Info object is returned instead of raising an error.
    ''' </summary>
    Public Function GetInfoData() As ComissaoParcelasCalculoInfo

        Dim objComissaoParcelasCalculoInfo As new ComissaoParcelasCalculoInfo()
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
           
            objComissaoParcelasCalculoInfo.NumCfc_cpc  = NumCfc_cpc
            objComissaoParcelasCalculoInfo.Num_cpc  = Num_cpc
            objComissaoParcelasCalculoInfo.TipoPar_cpc  = TipoPar_cpc
            objComissaoParcelasCalculoInfo.Tipo_cpc  = Tipo_cpc
            objComissaoParcelasCalculoInfo.Valor_cpc  = Valor_cpc
          
            ' A null NumParc_cpc is left unset on the Info object rather than read through the
            ' typed property.
            If Not IsColumnNull("NumParc_cpc") Then
                objComissaoParcelasCalculoInfo.NumParc_cpc  = NumParc_cpc
            End If
            
            objComissaoParcelasCalculoInfo.UsrCad_cpc  = UsrCad_cpc
            objComissaoParcelasCalculoInfo.DataCad_cpc  = DataCad_cpc

        End If

        Return objComissaoParcelasCalculoInfo

    End Function

End Class
