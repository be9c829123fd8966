' Maps the Balanco table onto an ADO-style recordset entity: typed and string properties read and
' write the current row's seven columns, and the load, insert, update and delete methods build
' their SQL from QuerySource and the Parameters factory. Nested WhereClause, AggregateClause and
' JoinClause builders register conditions on the entity's shared Query object, and each caches one
' parameter per column until its reset method clears both the cache and the query. The BalancoInfo
' methods validate required fields, then copy values between an info object and the current row,
' and a delete also removes the matching row from the loaded recordset. Column names, parameter
' names without the @ prefix, and the key columns Ano_bal, NumMsc_bal and Tipo_bal must stay
' identical across ColumnNames, Parameters and GetPrimaryKeyFields, because the INSERT text and
' the join keys are derived from them.
Imports System
Imports System.Collections.Specialized
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' MustInherit, so it is only used through a derived class, and every query and row operation here
''' goes through the SqlClientEntity base.
''' </summary>
Public MustInherit Class _Balanco
    Inherits SqlClientEntity

#Region "Default Constructor"
    Public Sub New() 
        ' QuerySource also serves as the table name in every SQL statement built in this class.
        ' The join conditions below hard-code the same "Balanco" text, so renaming the table means
        ' changing both.
        Me.QuerySource = "Balanco"
    End Sub
#End Region

    ''' <summary>
    ''' Overloads keeps this parameterless form visible beside the AddNew(BalancoInfo) overload
    ''' further down, which calls MyBase.AddNew directly rather than this override.
    ''' </summary>
    Public Overloads Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region "Where Clause"
    Public Function LoadAll() As Boolean

        Dim parms As ListDictionary = Nothing
        ' parms stays Nothing because the statement has no placeholders, so the whole table is
        ' loaded with no filter.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource,parms, CommandTypeEnum.adCmdText)


    End Function

    ''' <summary>
    ''' Values are added in the order NumMsc_bal, Ano_bal, Tipo_bal, but the signature and
    ''' GetPrimaryKeyFields put Ano_bal first. Callers must follow the signature's order.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Ano_bal As Int16, ByVal NumMsc_bal As Int16, ByVal Tipo_bal As Byte) As Boolean

        Dim parms As ListDictionary = New ListDictionary()
        Dim sql As String = ""


        parms.Add(Parameters.NumMsc_bal, NumMsc_bal)
        parms.Add(Parameters.Ano_bal, Ano_bal)
        parms.Add(Parameters.Tipo_bal, Tipo_bal)


        ' The declaration text for the three parameters goes ahead of the SELECT. The final batch
        ' is therefore the declarations, then SELECT * FROM [Balanco] WHERE, followed by the key
        ' predicate from GetWherePrimaryKey.
        Dim declaracaoParms As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
        ' sql is still empty at this point, so concatenating it adds nothing; the WHERE body comes
        ' only from the next step.
        sql = declaracaoParms + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sql

        sql += Me.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sql, parms, CommandTypeEnum.adCmdText)


    End Function


#End Region

#Region "Nuller Methods"
#End Region

#Region "Propriedades"
    ''' <summary>
    ''' Each typed accessor passes both the private Field slot for its column and the column name to
    ''' GetField. The s_ string properties below send their non-empty writes back through these
    ''' setters.
    ''' </summary>
    Public Overridable Property NumMsc_bal As Int16
        Get
            Return MyBase.GetShort(Me.GetField(fields.NumMsc_bal, ColumnNames.NumMsc_bal))
        End Get
        Set(ByVal Value As Int16) 
            MyBase.SetShort(Me.GetField(fields.NumMsc_bal, ColumnNames.NumMsc_bal), Value)
        End Set
    End Property

    Public Overridable Property Ano_bal As Int16
        Get
            Return MyBase.GetShort(Me.GetField(fields.Ano_bal, ColumnNames.Ano_bal))
        End Get
        Set(ByVal Value As Int16) 
            MyBase.SetShort(Me.GetField(fields.Ano_bal, ColumnNames.Ano_bal), Value)
        End Set
    End Property

    Public Overridable Property Tipo_bal As Byte
        Get
            Return MyBase.GetByte(Me.GetField(fields.Tipo_bal, ColumnNames.Tipo_bal))
        End Get
        Set(ByVal Value As Byte) 
            MyBase.SetByte(Me.GetField(fields.Tipo_bal, ColumnNames.Tipo_bal), Value)
        End Set
    End Property

    Public Overridable Property GrupoAtivoPassivo_bal As String
        Get
            Return MyBase.GetString(Me.GetField(fields.GrupoAtivoPassivo_bal, ColumnNames.GrupoAtivoPassivo_bal))
        End Get
        Set(ByVal Value As String) 
            MyBase.SetString(Me.GetField(fields.GrupoAtivoPassivo_bal, ColumnNames.GrupoAtivoPassivo_bal), Value)
        End Set
    End Property

    Public Overridable Property BalancoPersonalizado_bal As Boolean
        Get
            Return MyBase.GetBoolean(Me.GetField(fields.BalancoPersonalizado_bal, ColumnNames.BalancoPersonalizado_bal))
        End Get
        Set(ByVal Value As Boolean) 
            MyBase.SetBoolean(Me.GetField(fields.BalancoPersonalizado_bal, ColumnNames.BalancoPersonalizado_bal), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_bal As String
        Get
            Return MyBase.GetString(Me.GetField(fields.UsrCad_bal, ColumnNames.UsrCad_bal))
        End Get
        Set(ByVal Value As String) 
            MyBase.SetString(Me.GetField(fields.UsrCad_bal, ColumnNames.UsrCad_bal), Value)
        End Set
    End Property

    ''' <summary>
    ''' DataCad_bal is one of the three values ValidaDadosNotNull checks before AddNew, Insert and
    ''' Alter go ahead.
    ''' </summary>
    Public Overridable Property DataCad_bal As DateTime
        Get
            Return MyBase.GetDateTime(Me.GetField(fields.DataCad_bal, ColumnNames.DataCad_bal))
        End Get
        Set(ByVal Value As DateTime) 
            MyBase.SetDateTime(Me.GetField(fields.DataCad_bal, ColumnNames.DataCad_bal), Value)
        End Set
    End Property


    ''' <summary>
    ''' These are string views of each column. A NULL column reads as String.Empty and assigning
    ''' String.Empty writes NULL, so setting s_NumMsc_bal to "" and reading it back returns "". Any
    ''' other text is converted by the base SetShortAsString and stored through the typed NumMsc_bal
    ''' setter.
    ''' </summary>
    Public Overridable Property s_NumMsc_bal As String
        Get
            If Me.IsColumnNull(ColumnNames.NumMsc_bal) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(Me.GetField(fields.NumMsc_bal, ColumnNames.NumMsc_bal))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
            ' also clears the column. Whitespace such as " " is not empty and goes on to
            ' conversion.
            If String.Empty = value Then	
                Me.SetColumnNull(ColumnNames.NumMsc_bal)
            Else
                Me.NumMsc_bal = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Ano_bal As String
        Get
            If Me.IsColumnNull(ColumnNames.Ano_bal) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(Me.GetField(fields.Ano_bal, ColumnNames.Ano_bal))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then	
                Me.SetColumnNull(ColumnNames.Ano_bal)
            Else
                Me.Ano_bal = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Tipo_bal uses the byte conversions, matching its Byte property type and its TinyInt
    ''' parameter.
    ''' </summary>
    Public Overridable Property s_Tipo_bal As String
        Get
            If Me.IsColumnNull(ColumnNames.Tipo_bal) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(Me.GetField(fields.Tipo_bal, ColumnNames.Tipo_bal))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then	
                Me.SetColumnNull(ColumnNames.Tipo_bal)
            Else
                Me.Tipo_bal = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For string columns, only String.Empty or Nothing becomes NULL; a blank such as " " passes
    ''' through SetStringAsString and is stored as text.
    ''' </summary>
    Public Overridable Property s_GrupoAtivoPassivo_bal As String
        Get
            If Me.IsColumnNull(ColumnNames.GrupoAtivoPassivo_bal) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(Me.GetField(fields.GrupoAtivoPassivo_bal, ColumnNames.GrupoAtivoPassivo_bal))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then	
                Me.SetColumnNull(ColumnNames.GrupoAtivoPassivo_bal)
            Else
                Me.GrupoAtivoPassivo_bal = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_BalancoPersonalizado_bal As String
        Get
            If Me.IsColumnNull(ColumnNames.BalancoPersonalizado_bal) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(Me.GetField(fields.BalancoPersonalizado_bal, ColumnNames.BalancoPersonalizado_bal))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then	
                Me.SetColumnNull(ColumnNames.BalancoPersonalizado_bal)
            Else
                Me.BalancoPersonalizado_bal = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_bal As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrCad_bal) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(Me.GetField(fields.UsrCad_bal, ColumnNames.UsrCad_bal))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then	
                Me.SetColumnNull(ColumnNames.UsrCad_bal)
            Else
                Me.UsrCad_bal = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Dates written or read as text rely on the base SetDateTimeAsString and GetDateTimeAsString
    ''' helpers, so the text format is theirs, not this class's.
    ''' </summary>
    Public Overridable Property s_DataCad_bal As String
        Get
            If Me.IsColumnNull(ColumnNames.DataCad_bal) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(Me.GetField(fields.DataCad_bal, ColumnNames.DataCad_bal))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then	
                Me.SetColumnNull(ColumnNames.DataCad_bal)
            Else
                Me.DataCad_bal = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property


#End Region

#Region "Parameters"
    ''' <summary>
    ''' Each property calls CriaADODBAParameter again on every read instead of caching a shared
    ''' instance. Each name is the column name with an @ prefix, which GetInsertCommand and
    ''' AddJoinCondition strip to recover the column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public class Parameters 

        ''' <summary>
        ''' Size 0 is passed for the fixed-width types SmallInt, TinyInt, Bit and DateTime. Only the
        ''' VarChar columns carry a length: 25 for GrupoAtivoPassivo_bal and 8 for UsrCad_bal.
        ''' </summary>
        Public Shared ReadOnly Property NumMsc_bal As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumMsc_bal", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Ano_bal As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Ano_bal", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_bal As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_bal", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property GrupoAtivoPassivo_bal As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@GrupoAtivoPassivo_bal", System.Data.SqlDbType.VarChar, 25)
            End Get
        End Property

        Public Shared ReadOnly Property BalancoPersonalizado_bal As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@BalancoPersonalizado_bal", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_bal As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_bal", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_bal As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_bal", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' Each constant must equal the database column and the parameter name without @. For the key
    ''' columns it must also equal the strings in GetPrimaryKeyFields.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames

        Public Const NumMsc_bal As String = "NumMsc_bal"
        Public Const Ano_bal As String = "Ano_bal"
        Public Const Tipo_bal As String = "Tipo_bal"
        Public Const GrupoAtivoPassivo_bal As String = "GrupoAtivoPassivo_bal"
        Public Const BalancoPersonalizado_bal As String = "BalancoPersonalizado_bal"
        Public Const UsrCad_bal As String = "UsrCad_bal"
        Public Const DataCad_bal As String = "DataCad_bal"

    End Class
    
    ''' <summary>
    ''' ComClass exposes this type to COM clients, which do not see Shared members. Each constant is
    ''' therefore re-exposed as an instance property returning the same string.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()>
    Public Class BalancoColumnNames

        Public ReadOnly Property NumMsc_bal() As String
            Get
                Return ColumnNames.NumMsc_bal
            End Get
        End Property
        Public ReadOnly Property Ano_bal() As String
            Get
                Return ColumnNames.Ano_bal
            End Get
        End Property
        Public ReadOnly Property Tipo_bal() As String
            Get
                Return ColumnNames.Tipo_bal
            End Get
        End Property
        Public ReadOnly Property GrupoAtivoPassivo_bal() As String
            Get
                Return ColumnNames.GrupoAtivoPassivo_bal
            End Get
        End Property
        Public ReadOnly Property BalancoPersonalizado_bal() As String
            Get
                Return ColumnNames.BalancoPersonalizado_bal
            End Get
        End Property
        Public ReadOnly Property UsrCad_bal() As String
            Get
                Return ColumnNames.UsrCad_bal
            End Get
        End Property
        Public ReadOnly Property DataCad_bal() As String
            Get
                Return ColumnNames.DataCad_bal
            End Get
        End Property

    End Class


    ''' <summary>
    ''' Creates the BalancoColumnNames object on the first call and returns that same instance on
    ''' every later call.
    ''' </summary>
    Public Function ColumnNamesCOM() As  BalancoColumnNames 
        if (_columnNamesCOM Is nothing) then
            _columnNamesCOM =  new BalancoColumnNames()
        end if
        return _columnNamesCOM
    End Function
    
#End Region

#Region "_Properties"

    Private _columnNamesCOM As BalancoColumnNames
    ''' <summary>
    ''' Holds one Field slot per column, created with the entity and handed to GetField by every
    ''' typed property; being private, only this class's accessors use it.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    Private class MyFields

        Public Property NumMsc_bal As UAUADODB.Field
        Public Property Ano_bal As UAUADODB.Field
        Public Property Tipo_bal As UAUADODB.Field
        Public Property GrupoAtivoPassivo_bal As UAUADODB.Field
        Public Property BalancoPersonalizado_bal As UAUADODB.Field
        Public Property UsrCad_bal As UAUADODB.Field
        Public Property DataCad_bal As UAUADODB.Field

    End Class
#End Region


#Region "Where Clause"

    ''' <summary>
    ''' Builds equality filters on the entity's Query. The column properties of this class cache one
    ''' WhereParameter each, while the TearOff properties create and register a new one on every
    ''' read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first read and reused afterwards, so all cached column properties share one
        ''' TearOffWhereParameter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If
                Return Me._tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Holds a reference back to its WhereClause and reaches the entity through
        ''' _clause._entity, so the conditions it registers land in the owning entity's Query.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Every read registers another condition: reading TearOff.NumMsc_bal twice adds two
            ''' separate WhereParameters for the same column, both filed under QuerySource.
            ''' </summary>
            Public ReadOnly Property NumMsc_bal() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMsc_bal, Parameters.NumMsc_bal, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Ano_bal() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Ano_bal, Parameters.Ano_bal, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_bal() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_bal, Parameters.Tipo_bal, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property GrupoAtivoPassivo_bal() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.GrupoAtivoPassivo_bal, Parameters.GrupoAtivoPassivo_bal, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property BalancoPersonalizado_bal() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.BalancoPersonalizado_bal, Parameters.BalancoPersonalizado_bal, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_bal() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_bal, Parameters.UsrCad_bal, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_bal() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_bal, Parameters.DataCad_bal, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' This is the cached form. The first read registers one condition through TearOff; later
        ''' reads return that same object and register nothing, so reading Where.NumMsc_bal three
        ''' times yields one condition.
        ''' </summary>
        Public ReadOnly Property NumMsc_bal() As WhereParameter 
            Get
                If _NumMsc_bal_W Is Nothing Then
                    _NumMsc_bal_W = TearOff.NumMsc_bal
                End If
                Return _NumMsc_bal_W
            End Get
        End Property

        Public ReadOnly Property Ano_bal() As WhereParameter 
            Get
                If _Ano_bal_W Is Nothing Then
                    _Ano_bal_W = TearOff.Ano_bal
                End If
                Return _Ano_bal_W
            End Get
        End Property

        Public ReadOnly Property Tipo_bal() As WhereParameter 
            Get
                If _Tipo_bal_W Is Nothing Then
                    _Tipo_bal_W = TearOff.Tipo_bal
                End If
                Return _Tipo_bal_W
            End Get
        End Property

        Public ReadOnly Property GrupoAtivoPassivo_bal() As WhereParameter 
            Get
                If _GrupoAtivoPassivo_bal_W Is Nothing Then
                    _GrupoAtivoPassivo_bal_W = TearOff.GrupoAtivoPassivo_bal
                End If
                Return _GrupoAtivoPassivo_bal_W
            End Get
        End Property

        Public ReadOnly Property BalancoPersonalizado_bal() As WhereParameter 
            Get
                If _BalancoPersonalizado_bal_W Is Nothing Then
                    _BalancoPersonalizado_bal_W = TearOff.BalancoPersonalizado_bal
                End If
                Return _BalancoPersonalizado_bal_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_bal() As WhereParameter 
            Get
                If _UsrCad_bal_W Is Nothing Then
                    _UsrCad_bal_W = TearOff.UsrCad_bal
                End If
                Return _UsrCad_bal_W
            End Get
        End Property

        Public ReadOnly Property DataCad_bal() As WhereParameter 
            Get
                If _DataCad_bal_W Is Nothing Then
                    _DataCad_bal_W = TearOff.DataCad_bal
                End If
                Return _DataCad_bal_W
            End Get
        End Property

        Private _NumMsc_bal_W As WhereParameter = Nothing
        Private _Ano_bal_W As WhereParameter = Nothing
        Private _Tipo_bal_W As WhereParameter = Nothing
        Private _GrupoAtivoPassivo_bal_W As WhereParameter = Nothing
        Private _BalancoPersonalizado_bal_W As WhereParameter = Nothing
        Private _UsrCad_bal_W As WhereParameter = Nothing
        Private _DataCad_bal_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the seven cached parameters and flushes the query's where parameters together.
        ''' Clearing only the cache would leave old conditions in the query. Flushing only the query
        ''' would leave cached objects that later reads return without registering them again.
        ''' </summary>
        Public Sub WhereClauseReset()

            _NumMsc_bal_W = Nothing
            _Ano_bal_W = Nothing
            _Tipo_bal_W = Nothing
            _GrupoAtivoPassivo_bal_W = Nothing
            _BalancoPersonalizado_bal_W = Nothing
            _UsrCad_bal_W = Nothing
            _DataCad_bal_W = Nothing
                Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' One WhereClause per entity, created lazily and bound to Me, so its conditions land on this
    ''' entity's Query.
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
    ''' Uses the same caching scheme as WhereClause, but each parameter is registered with
    ''' AddAggregateParameter and carries no operand and no QuerySource.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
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

        Private _tearOff As TearOffAggregateParameter

        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Each read appends a new AggregateParameter for the column; reading through the
            ''' cached properties below registers it only once.
            ''' </summary>
            Public ReadOnly Property NumMsc_bal() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMsc_bal, Parameters.NumMsc_bal)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Ano_bal() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Ano_bal, Parameters.Ano_bal)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_bal() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_bal, Parameters.Tipo_bal)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property GrupoAtivoPassivo_bal() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.GrupoAtivoPassivo_bal, Parameters.GrupoAtivoPassivo_bal)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property BalancoPersonalizado_bal() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.BalancoPersonalizado_bal, Parameters.BalancoPersonalizado_bal)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_bal() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_bal, Parameters.UsrCad_bal)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_bal() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_bal, Parameters.DataCad_bal)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause as AggregateClause
        End Class

        Public ReadOnly Property NumMsc_bal() As AggregateParameter 
            Get
                If _NumMsc_bal_W Is Nothing Then
                    _NumMsc_bal_W = TearOff.NumMsc_bal
                End If
                Return _NumMsc_bal_W
            End Get
        End Property

        Public ReadOnly Property Ano_bal() As AggregateParameter 
            Get
                If _Ano_bal_W Is Nothing Then
                    _Ano_bal_W = TearOff.Ano_bal
                End If
                Return _Ano_bal_W
            End Get
        End Property

        Public ReadOnly Property Tipo_bal() As AggregateParameter 
            Get
                If _Tipo_bal_W Is Nothing Then
                    _Tipo_bal_W = TearOff.Tipo_bal
                End If
                Return _Tipo_bal_W
            End Get
        End Property

        Public ReadOnly Property GrupoAtivoPassivo_bal() As AggregateParameter 
            Get
                If _GrupoAtivoPassivo_bal_W Is Nothing Then
                    _GrupoAtivoPassivo_bal_W = TearOff.GrupoAtivoPassivo_bal
                End If
                Return _GrupoAtivoPassivo_bal_W
            End Get
        End Property

        Public ReadOnly Property BalancoPersonalizado_bal() As AggregateParameter 
            Get
                If _BalancoPersonalizado_bal_W Is Nothing Then
                    _BalancoPersonalizado_bal_W = TearOff.BalancoPersonalizado_bal
                End If
                Return _BalancoPersonalizado_bal_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_bal() As AggregateParameter 
            Get
                If _UsrCad_bal_W Is Nothing Then
                    _UsrCad_bal_W = TearOff.UsrCad_bal
                End If
                Return _UsrCad_bal_W
            End Get
        End Property

        Public ReadOnly Property DataCad_bal() As AggregateParameter 
            Get
                If _DataCad_bal_W Is Nothing Then
                    _DataCad_bal_W = TearOff.DataCad_bal
                End If
                Return _DataCad_bal_W
            End Get
        End Property

        Private _NumMsc_bal_W As AggregateParameter = Nothing
        Private _Ano_bal_W As AggregateParameter = Nothing
        Private _Tipo_bal_W As AggregateParameter = Nothing
        Private _GrupoAtivoPassivo_bal_W As AggregateParameter = Nothing
        Private _BalancoPersonalizado_bal_W As AggregateParameter = Nothing
        Private _UsrCad_bal_W As AggregateParameter = Nothing
        Private _DataCad_bal_W As AggregateParameter = Nothing

        ''' <summary>
        ''' As in WhereClauseReset, the cache and the query's aggregate parameters are cleared
        ''' together, so the next cached read registers a fresh parameter.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _NumMsc_bal_W = Nothing
        _Ano_bal_W = Nothing
        _Tipo_bal_W = Nothing
        _GrupoAtivoPassivo_bal_W = Nothing
        _BalancoPersonalizado_bal_W = Nothing
        _UsrCad_bal_W = Nothing
        _DataCad_bal_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' Created lazily and bound to this entity, in the same way as Where.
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
    ''' Builds a positional INSERT over all seven columns. The column list and the placeholders come
    ''' from the same loop over the parameters CreateParameters appended, so the n-th column always
    ''' lines up with the n-th ?.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As Command = New CommandClass()
        Dim parm As Parameter

        Dim sqlColunas As New StringBuilder
        Dim sqlValores As New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        ' Column names are recovered by removing @ from each parameter name; for example, @Ano_bal
        ' becomes [Ano_bal]. A parameter named differently from its column would therefore produce
        ' the wrong column.
        For Each parm In cmd.Parameters

            sqlColunas.Append("[")
            sqlColunas.Append(parm.Name.Replace("@", ""))
            sqlColunas.Append("],")

            sqlValores.Append("?,")

        Next

        ' ToString(0, Length - 1) drops the trailing comma. Seven parameters give
        ' "[NumMsc_bal],...,[DataCad_bal]" and "?,?,?,?,?,?,?". CreateParameters always appends
        ' seven, so neither builder is empty when trimmed.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlColunas.ToString(0, sqlColunas.Length - 1), sqlValores.ToString(0, sqlValores.Length - 1))

        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same seven parameters as the insert; the statement text comes from the base
    ''' GetSQLUpdate, which receives the whole parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Only the three key parameters are appended, in the order NumMsc_bal, Ano_bal, Tipo_bal, and
    ''' the WHERE text comes from GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim sqlWhere As New StringBuilder

        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(_Balanco.Parameters.NumMsc_bal)
        cmd.Parameters.Append(_Balanco.Parameters.Ano_bal)
        cmd.Parameters.Append(_Balanco.Parameters.Tipo_bal)


        ' The declaration prefix is written first and the DELETE is appended with &=, the same
        ' layout LoadByPrimaryKey uses for its SELECT.
        cmd.commandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.commandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

        Return cmd

    End Function


    ''' <summary>
    ''' Appends all seven parameters in column order. This order fixes both the column list and the
    ''' placeholder order of the INSERT built from it.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(_Balanco.Parameters.NumMsc_bal)
        cmd.Parameters.Append(_Balanco.Parameters.Ano_bal)
        cmd.Parameters.Append(_Balanco.Parameters.Tipo_bal)
        cmd.Parameters.Append(_Balanco.Parameters.GrupoAtivoPassivo_bal)
        cmd.Parameters.Append(_Balanco.Parameters.BalancoPersonalizado_bal)
        cmd.Parameters.Append(_Balanco.Parameters.UsrCad_bal)
        cmd.Parameters.Append(_Balanco.Parameters.DataCad_bal)

    End Sub


    ''' <summary>
    ''' Lists the three key columns as plain names matching ColumnNames; LoadByPrimaryKey,
    ''' GetDeleteCommand and Delete supply values for exactly these three.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Ano_bal", "NumMsc_bal", "Tipo_bal" }
    End Function

    ''' <summary>
    ''' Moves the cursor by stepping from the first row. An index at or beyond RowCount steps
    ''' RowCount - 1 times, which leaves the cursor on the last row. Zero or a negative index stays
    ''' on the first row. Each call costs up to RowCount moves.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        If Index >= Me.RowCount Then
            MyBase.Rewind()
            For i As Integer = 0 To Me.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            ' For Index 3 the loop runs i = 0 to 2, making three MoveNext calls from the first row
            ' and landing on the fourth row, so Index counts from zero.
            For i As Integer = 0 To Index - 1
                MyBase.MoveNext()
            Next

        End If
    End Sub
#Region "Joins"

    ''' <summary>
    ''' The proxy is created once and passed to Query.SetJoins only on that first read. Later reads
    ''' return the same object, so joins added to it belong to this entity's query.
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

    Private _joins As JoinsProxy = Nothing

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter


        Public Sub New()
        End Sub

        ''' <summary>
        ''' Returns a new JoinClause wrapper on each lookup of an existing alias, and Nothing for an
        ''' unknown alias, so callers must check for Nothing. A new wrapper starts with empty cached
        ''' column properties, but its TearOff lookups reuse conditions already stored in the
        ''' JoinParameter.
        ''' </summary>
        Public Default ReadOnly Property Item(JoinedAlias As String) As JoinClause
            Get
                Dim joinClause As JoinClause

                If Me.Contains(JoinedAlias) Then

                    joinClause = New JoinClause(MyBase.Item(JoinedAlias))

                Else

                    joinClause = Nothing

                End If	

                Return joinClause
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Wraps one JoinParameter. The column properties and AddJoinCondition both get or create
    ''' conditions in its JoinConditions dictionary, keyed either by column name or by
    ''' [alias].[column].
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        Public Sub New(JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' TearOff is bound to the JoinParameter itself rather than to this wrapper, so its lookups
        ''' see conditions added through any wrapper of the same join.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter

        Private _joinparameter As JoinParameter

        Public Sub AddResultColumn(ColumnName As String)
            ' Result-column calls pass straight through to the wrapped JoinParameter, so they
            ' change that join whichever wrapper made them.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the dictionary and the seven cached references together. Otherwise the cached
        ''' properties would keep returning conditions that are no longer in JoinConditions.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._NumMsc_bal_J = Nothing
            Me._Ano_bal_J = Nothing
            Me._Tipo_bal_J = Nothing
            Me._GrupoAtivoPassivo_bal_J = Nothing
            Me._BalancoPersonalizado_bal_J = Nothing
            Me._UsrCad_bal_J = Nothing
            Me._DataCad_bal_J = Nothing
        End Sub

        ''' <summary>
        ''' Works as get-or-create. If a condition with the computed key already exists, it is
        ''' returned unchanged and Operand is ignored; only a newly created condition uses Operand.
        ''' </summary>
        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim jCondition As JoinCondition
            Dim key As String

            ' With no FromJoinClause the key is the bare column name, so @Ano_bal gives Ano_bal,
            ' the same key the Ano_bal property uses, and both routes share one condition. With a
            ' clause whose alias is b2, the key becomes [b2].[Ano_bal].
            If (FromJoinClause Is Nothing) Then

                key = ColumnParameter.Name.Replace("@", "")

            Else
                key = "[" & FromJoinClause._joinparameter.JoinedAlias & "]." & "[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            If (Me._joinparameter.JoinConditions.ContainsKey(key)) Then

                jCondition = Me._joinparameter.JoinConditions(key)

            Else

                ' Unlike the column properties, which pass "Balanco" as the last argument,
                ' conditions made here pass Nothing in that position.
                jCondition = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(jCondition)

            End If

            Return jCondition

        End Function


        ''' <summary>
        ''' Cached per wrapper: the first read asks TearOff, which returns the stored condition for
        ''' NumMsc_bal or creates one.
        ''' </summary>
        Public ReadOnly Property NumMsc_bal() As JoinCondition 
            Get
                If _NumMsc_bal_J Is Nothing Then
                    _NumMsc_bal_J = TearOff.NumMsc_bal
                End If
                Return _NumMsc_bal_J
            End Get
        End Property

        Public ReadOnly Property Ano_bal() As JoinCondition 
            Get
                If _Ano_bal_J Is Nothing Then
                    _Ano_bal_J = TearOff.Ano_bal
                End If
                Return _Ano_bal_J
            End Get
        End Property

        Public ReadOnly Property Tipo_bal() As JoinCondition 
            Get
                If _Tipo_bal_J Is Nothing Then
                    _Tipo_bal_J = TearOff.Tipo_bal
                End If
                Return _Tipo_bal_J
            End Get
        End Property

        Public ReadOnly Property GrupoAtivoPassivo_bal() As JoinCondition 
            Get
                If _GrupoAtivoPassivo_bal_J Is Nothing Then
                    _GrupoAtivoPassivo_bal_J = TearOff.GrupoAtivoPassivo_bal
                End If
                Return _GrupoAtivoPassivo_bal_J
            End Get
        End Property

        Public ReadOnly Property BalancoPersonalizado_bal() As JoinCondition 
            Get
                If _BalancoPersonalizado_bal_J Is Nothing Then
                    _BalancoPersonalizado_bal_J = TearOff.BalancoPersonalizado_bal
                End If
                Return _BalancoPersonalizado_bal_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_bal() As JoinCondition 
            Get
                If _UsrCad_bal_J Is Nothing Then
                    _UsrCad_bal_J = TearOff.UsrCad_bal
                End If
                Return _UsrCad_bal_J
            End Get
        End Property

        Public ReadOnly Property DataCad_bal() As JoinCondition 
            Get
                If _DataCad_bal_J Is Nothing Then
                    _DataCad_bal_J = TearOff.DataCad_bal
                End If
                Return _DataCad_bal_J
            End Get
        End Property

        Private _NumMsc_bal_J As JoinCondition = Nothing
        Private _Ano_bal_J As JoinCondition = Nothing
        Private _Tipo_bal_J As JoinCondition = Nothing
        Private _GrupoAtivoPassivo_bal_J As JoinCondition = Nothing
        Private _BalancoPersonalizado_bal_J As JoinCondition = Nothing
        Private _UsrCad_bal_J As JoinCondition = Nothing
        Private _DataCad_bal_J As JoinCondition = Nothing


        ''' <summary>
        ''' Each property looks up the column name in JoinConditions and creates an Equal condition
        ''' tagged "Balanco" only when none exists, so repeated reads never add a duplicate key.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property NumMsc_bal() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumMsc_bal) Then

                        where = Me._clause.JoinConditions(ColumnNames.NumMsc_bal)

                    Else

                        where = New JoinCondition(ColumnNames.NumMsc_bal, Parameters.NumMsc_bal, "", WhereParameter.Operand.Equal, False, Nothing, "Balanco")
                        Me._clause.AddJoinCondition(where)

                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Ano_bal() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Ano_bal) Then

                        where = Me._clause.JoinConditions(ColumnNames.Ano_bal)

                    Else

                        where = New JoinCondition(ColumnNames.Ano_bal, Parameters.Ano_bal, "", WhereParameter.Operand.Equal, False, Nothing, "Balanco")
                        Me._clause.AddJoinCondition(where)

                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_bal() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Tipo_bal) Then

                        where = Me._clause.JoinConditions(ColumnNames.Tipo_bal)

                    Else

                        where = New JoinCondition(ColumnNames.Tipo_bal, Parameters.Tipo_bal, "", WhereParameter.Operand.Equal, False, Nothing, "Balanco")
                        Me._clause.AddJoinCondition(where)

                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property GrupoAtivoPassivo_bal() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.GrupoAtivoPassivo_bal) Then

                        where = Me._clause.JoinConditions(ColumnNames.GrupoAtivoPassivo_bal)

                    Else

                        where = New JoinCondition(ColumnNames.GrupoAtivoPassivo_bal, Parameters.GrupoAtivoPassivo_bal, "", WhereParameter.Operand.Equal, False, Nothing, "Balanco")
                        Me._clause.AddJoinCondition(where)

                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property BalancoPersonalizado_bal() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.BalancoPersonalizado_bal) Then

                        where = Me._clause.JoinConditions(ColumnNames.BalancoPersonalizado_bal)

                    Else

                        where = New JoinCondition(ColumnNames.BalancoPersonalizado_bal, Parameters.BalancoPersonalizado_bal, "", WhereParameter.Operand.Equal, False, Nothing, "Balanco")
                        Me._clause.AddJoinCondition(where)

                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_bal() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_bal) Then

                        where = Me._clause.JoinConditions(ColumnNames.UsrCad_bal)

                    Else

                        where = New JoinCondition(ColumnNames.UsrCad_bal, Parameters.UsrCad_bal, "", WhereParameter.Operand.Equal, False, Nothing, "Balanco")
                        Me._clause.AddJoinCondition(where)

                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_bal() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_bal) Then

                        where = Me._clause.JoinConditions(ColumnNames.DataCad_bal)

                    Else

                        where = New JoinCondition(ColumnNames.DataCad_bal, Parameters.DataCad_bal, "", WhereParameter.Operand.Equal, False, Nothing, "Balanco")
                        Me._clause.AddJoinCondition(where)

                    End If

                    Return where
                End Get
            End Property


            Private _clause as JoinParameter
        End Class

    End Class
#End Region


    ''' <summary>
    ''' Only the not-null checks run here. The Catch rethrows with a bare Throw, which keeps the
    ''' original exception and its stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objBalancoInfo As BalancoInfo)

            Try
                ValidaDadosNotNull(objBalancoInfo)

            Catch ex As Exception

                Throw

            End Try

    End Sub


    Private Sub ValidaDELETE(ByVal Ano_bal As Int16, ByVal NumMsc_bal As Int16, ByVal Tipo_bal As Byte)

    End Sub


    ''' <summary>
    ''' Collects every failing column before throwing, so one call reports all of them: both strings
    ''' being Nothing gives "GrupoAtivoPassivo_bal,UsrCad_bal," with its trailing comma. Empty
    ''' strings are not Nothing and pass, and the numeric and Boolean columns are not checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objBalancoInfo As BalancoInfo)

            Dim Msg As String = ""

            Try


                If objBalancoInfo.GrupoAtivoPassivo_bal Is Nothing Then
                    Msg = Msg + "GrupoAtivoPassivo_bal,"
                End If

                If objBalancoInfo.UsrCad_bal Is Nothing Then
                    Msg = Msg + "UsrCad_bal,"
                End If

                If objBalancoInfo.DataCad_bal = "#12:00:00 AM#" Then
                    Msg = Msg + "DataCad_bal,"
                End If

                ' The comma-joined list of failing columns becomes the second argument of
                ' ExceptionValoresInvalidos, with an empty first argument.
                If Msg <> "" Then
                    Throw New ExceptionValoresInvalidos("", msg)
                End If

            Catch ex As Exception

                Throw

            End Try

    End Sub


    ''' <summary>
    ''' Works as an upsert into the loaded recordset. When rows are loaded, FindByPrimaryKey
    ''' positions the cursor, and a new row is added only if it ends at EOF; a matching row is
    ''' overwritten in place. Validation runs first, so an invalid info changes no row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objBalancoInfo As BalancoInfo)

        Try

            Me.ValidaDados(objBalancoInfo)

            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objBalancoInfo)

                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' An empty recordset skips the search, since there is no row to match, and always
                ' gets a new row.
                MyBase.AddNew()
            End If


            ' All seven columns, including the key, are copied to whichever row is current, so a
            ' matched row has its key rewritten with the same values.
            Me.NumMsc_bal = objBalancoInfo.NumMsc_bal
            Me.Ano_bal = objBalancoInfo.Ano_bal
            Me.Tipo_bal = objBalancoInfo.Tipo_bal
            Me.GrupoAtivoPassivo_bal = objBalancoInfo.GrupoAtivoPassivo_bal
            Me.BalancoPersonalizado_bal = objBalancoInfo.BalancoPersonalizado_bal
            Me.UsrCad_bal = objBalancoInfo.UsrCad_bal
            Me.DataCad_bal = objBalancoInfo.DataCad_bal
				
        Catch ex As Exception

            Throw

        End Try

    End Sub


    ''' <summary>
    ''' Validation happens here; writing the row is left to the base Insert, which receives the
    ''' whole info object.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objBalancoInfo As BalancoInfo)

        Try

            Me.ValidaDados(objBalancoInfo)
            MyBase.Insert(objBalancoInfo)

        Catch ex As Exception

            Throw

        End Try


    End Sub

    ''' <summary>
    ''' Works like Insert, but hands the validated info to the base Alter.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objBalancoInfo As BalancoInfo)

        Try

            Me.ValidaDados(objBalancoInfo)
            MyBase.Alter(objBalancoInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub


    ''' <summary>
    ''' Builds an info object holding only the three key values and defers to the overload below,
    ''' whose local search reads only those key fields.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Ano_bal As Int16, ByVal NumMsc_bal As Int16, ByVal Tipo_bal As Byte)

        Try
            Me.ValidaDELETE(Ano_bal, NumMsc_bal, Tipo_bal)

            Dim objBalancoInfo As New BalancoInfo
            objBalancoInfo.NumMsc_bal = NumMsc_bal
            objBalancoInfo.Ano_bal = Ano_bal
            objBalancoInfo.Tipo_bal = Tipo_bal

            ' Me.Delete resolves to this class's BalancoInfo overload rather than the base one, so
            ' the loaded recordset is updated as well.
            Me.Delete(objBalancoInfo)
        Catch ex As Exception

            Throw

        End Try

    End Sub

    Public Overloads Sub Delete(ByVal objBalancoInfo As BalancoInfo)
		Dim objBalanco As New Balanco
        Try
            Me.ValidaDELETE(objBalancoInfo.Ano_bal, objBalancoInfo.NumMsc_bal, objBalancoInfo.Tipo_bal)

            ' The base Delete runs first. The local recordset is touched only when rows are
            ' loaded, and only after that call returns without throwing.
            MyBase.Delete(objBalancoInfo)
            If Me.RowCount <> 0 Then

                ' FindByPrimaryKey moves the cursor, so the position and filter are saved before
                ' the search and restored after it.
                Me.ArmazenarPosicaoEFiltro()

                ' A fresh info object carries just the three key values into the search.
                Dim objBalancoInfoAux As New BalancoInfo
                objBalancoInfoAux.NumMsc_bal = objBalancoInfo.NumMsc_bal
                objBalancoInfoAux.Ano_bal = objBalancoInfo.Ano_bal
                objBalancoInfoAux.Tipo_bal = objBalancoInfo.Tipo_bal
				
                Me.FindByPrimaryKey(objBalancoInfoAux)
				
                ' EOF means no loaded row has the key, and nothing is removed. Otherwise the
                ' current row is deleted from the view, and AcceptChanges is applied to that same
                ' record only, through adAffectCurrent.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Returns a filled BalancoInfo only when the cursor is on a row, that is, neither EOF nor BOF.
    ''' On an empty or exhausted recordset, the returned object has every field at its default.
    ''' </summary>
    Public Function GetInfoData() As BalancoInfo
        Dim Info As New BalancoInfo
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
						
            Info.NumMsc_bal = Me.NumMsc_bal
            Info.Ano_bal = Me.Ano_bal
            Info.Tipo_bal = Me.Tipo_bal
            Info.GrupoAtivoPassivo_bal = Me.GrupoAtivoPassivo_bal
            Info.BalancoPersonalizado_bal = Me.BalancoPersonalizado_bal
            Info.UsrCad_bal = Me.UsrCad_bal
            Info.DataCad_bal = Me.DataCad_bal
				
        End If
        Return Info
    End Function

End Class
