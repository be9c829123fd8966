' Maps the TabCodigoESocial table onto an ADO-style recordset entity built on SqlClientEntity.
' Typed and string-form properties read and write the current row's columns. The Load methods fill
' the rowset from SQL text plus declared parameters. The nested Where, Aggregate and Join clause
' classes build a dynamic query: touching a column property registers a parameter with the
' entity's shared Query object. The Commands region supplies the insert, update and delete
' commands the base class runs, with Num_tces as the identity key. The info-based AddNew, Insert,
' Alter and Delete validate required columns first, and Delete also drops the matching row from
' the loaded rowset.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Text
Imports UAUADODB

''' <summary>
''' Abstract base for the table entity. It holds one MyFields instance and lazily built Where,
''' Aggregate and Joins helpers per entity instance. All of them refer back to the same base Query
''' object, so conditions added through any of them accumulate in one query until reset.
''' </summary>
Public MustInherit Class _TabCodigoESocial
    Inherits SqlClientEntity

    ''' <summary>
    ''' Per-instance holder of the field references passed to GetField with the column name by every
    ''' typed property. It starts with all slots empty.
    ''' </summary>
    Private fields As New MyFields()

    Public Sub New()
        ' QuerySource names the table for every SQL string built in this class and for each where
        ' parameter registered through the Where clause. Changing it redirects all of them
        ' together.
        Me.QuerySource = "TabCodigoESocial"
    End Sub

    ''' <summary>
    ''' Delegates straight to the base AddNew. The overload taking a TabCodigoESocialInfo further
    ''' down also calls this base method, after validation and a key lookup.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table with no filter, replacing whatever LoadFromSql held before.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim listaParametros As ListDictionary = Nothing
        ' No parameters are declared for this query, so the list passed in is Nothing rather than
        ' an empty dictionary.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, listaParametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the single row whose Num_tces equals the argument. It does this by declaring the key
    ''' parameter in the SQL text and appending the base primary key condition. Overridable, so a
    ''' derived entity can change how the key lookup is built.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_tces As Integer) As Boolean
        Dim listaParametros As ListDictionary = New ListDictionary()
        Dim wherePk As String = ""
        ' The key value goes into the list under the parameter built by Parameters.Num_tces.
        ' LoadFromSql receives this same list, so the declaration text and the bound values come
        ' from one source.
        listaParametros.Add(_TabCodigoESocial.Parameters.Num_tces, Num_tces)
        ' The declaration text for the listed parameters is produced first, so it precedes the
        ' SELECT in the final command string.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
        ' wherePk is still empty at this point, so the string ends with "WHERE ". The condition
        ' itself is added on the next two lines.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePk
        ' The primary key condition comes from the base class, which builds it from
        ' GetPrimaryKeyFields. Only Num_tces is listed there, so the condition covers that one
        ' column.
        wherePk = MyBase.GetWherePrimaryKey()
        ' The final text is declarations, then SELECT ... WHERE, then the key condition. The
        ' return value is whatever LoadFromSql reports for the load.
        Return MyBase.LoadFromSql(sql & wherePk, listaParametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Returns a COM-visible column-name object. The Static local keeps one instance per entity
    ''' object, so repeated calls hand back the same instance instead of allocating a new one each
    ''' time.
    ''' </summary>
    Public Function ColumnNamesCOM() As TabCodigoESocialColumnNames
        Static nomesColunas As TabCodigoESocialColumnNames
        If nomesColunas Is Nothing Then
            nomesColunas = New TabCodigoESocialColumnNames()
        End If
        Return nomesColunas
    End Function

#Region "Properties"
    ''' <summary>
    ''' Reads and writes the key column of the current row as Integer. Like every typed property
    ''' here, it resolves the field through GetField with both the cached field slot and the column
    ''' name, then converts with the matching base helper.
    ''' </summary>
    Public Overridable Property Num_tces() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_tces, ColumnNames.Num_tces))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_tces, ColumnNames.Num_tces), Value)
        End Set
    End Property

    Public Overridable Property Tipo_tces() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Tipo_tces, ColumnNames.Tipo_tces))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Tipo_tces, ColumnNames.Tipo_tces), Value)
        End Set
    End Property

    Public Overridable Property CodESocial_tces() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodESocial_tces, ColumnNames.CodESocial_tces))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodESocial_tces, ColumnNames.CodESocial_tces), Value)
        End Set
    End Property

    Public Overridable Property Descricao_tces() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Descricao_tces, ColumnNames.Descricao_tces))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Descricao_tces, ColumnNames.Descricao_tces), Value)
        End Set
    End Property

    ''' <summary>
    ''' The Date typed property goes through GetDateTime and SetDateTime. A null column can be
    ''' detected through IsColumnNull or the s_DataAlt_tces string form, which returns an empty
    ''' string for it.
    ''' </summary>
    Public Overridable Property DataAlt_tces() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_tces, ColumnNames.DataAlt_tces))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_tces, ColumnNames.DataAlt_tces), Value)
        End Set
    End Property

    Public Overridable Property UsrAlt_tces() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_tces, ColumnNames.UsrAlt_tces))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrAlt_tces, ColumnNames.UsrAlt_tces), Value)
        End Set
    End Property

    Public Overridable Property Observacao_tces() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Observacao_tces, ColumnNames.Observacao_tces))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Observacao_tces, ColumnNames.Observacao_tces), Value)
        End Set
    End Property

    ''' <summary>
    ''' AtInat_tces is a Byte column, matching the TinyInt parameter type declared in Parameters.
    ''' Values outside 0 to 255 cannot be assigned through this property.
    ''' </summary>
    Public Overridable Property AtInat_tces() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.AtInat_tces, ColumnNames.AtInat_tces))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.AtInat_tces, ColumnNames.AtInat_tces), Value)
        End Set
    End Property
#End Region

#Region "String Properties"
    ''' <summary>
    ''' The string-form properties map database NULL to the empty string and back. Reading a null
    ''' column returns "", and assigning "" sets the column to NULL instead of storing a value.
    ''' </summary>
    Public Overridable Property s_Num_tces() As String
        Get
            ' The null check runs before GetField, so a null column never reaches the integer
            ' conversion helper.
            If MyBase.IsColumnNull(ColumnNames.Num_tces) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_tces, ColumnNames.Num_tces))
            End If
        End Get
        Set(ByVal Value As String)
            ' For example, assigning "" sets Num_tces to NULL, while assigning "42" converts
            ' through SetIntegerAsString and then goes through the typed Num_tces setter.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Num_tces)
            Else
                ' Routing through the typed property keeps a single write path per column, so both
                ' property forms store values the same way.
                Me.Num_tces = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Tipo_tces() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Tipo_tces) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Tipo_tces, ColumnNames.Tipo_tces))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Tipo_tces)
            Else
                Me.Tipo_tces = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For string columns the empty-string rule makes "" and NULL indistinguishable. Setting
    ''' s_CodESocial_tces to "" stores NULL, and reading it back returns "" again.
    ''' </summary>
    Public Overridable Property s_CodESocial_tces() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodESocial_tces) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodESocial_tces, ColumnNames.CodESocial_tces))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodESocial_tces)
            Else
                Me.CodESocial_tces = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Descricao_tces() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Descricao_tces) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Descricao_tces, ColumnNames.Descricao_tces))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Descricao_tces)
            Else
                Me.Descricao_tces = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Dates round-trip as text through GetDateTimeAsString and SetDateTimeAsString. The text
    ''' format accepted or produced is whatever those base helpers use.
    ''' </summary>
    Public Overridable Property s_DataAlt_tces() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataAlt_tces) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_tces, ColumnNames.DataAlt_tces))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataAlt_tces)
            Else
                Me.DataAlt_tces = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAlt_tces() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrAlt_tces) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_tces, ColumnNames.UsrAlt_tces))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsrAlt_tces)
            Else
                Me.UsrAlt_tces = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Observacao_tces() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Observacao_tces) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Observacao_tces, ColumnNames.Observacao_tces))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Observacao_tces)
            Else
                Me.Observacao_tces = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern for the Byte column. A non-empty string is converted by SetByteAsString before
    ''' reaching the typed AtInat_tces setter.
    ''' </summary>
    Public Overridable Property s_AtInat_tces() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.AtInat_tces) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.AtInat_tces, ColumnNames.AtInat_tces))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.AtInat_tces)
            Else
                Me.AtInat_tces = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters for the entity's dynamic query. Each column property yields a
    ''' WhereParameter that is already registered with the entity's Query, so callers only set its
    ''' value. Properties on this class cache the parameter, and the TearOff variant creates a fresh
    ''' one on every access.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off helper is created once per WhereClause and reused. Its properties, however,
        ''' build and register a new WhereParameter on every call.
        ''' </summary>
        Public ReadOnly Property [TearOff]() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' Keeps the owning clause so each property can reach the clause's entity, its Query
            ''' and its QuerySource.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
                
            End Sub
        
    
            ''' <summary>
            ''' Each access adds another Num_tces equality condition to the query. Reading this
            ''' property twice registers two conditions, which is how a caller can put the same
            ''' column in a filter more than once.
            ''' </summary>
            Public ReadOnly Property Num_tces() As WhereParameter
                Get
                    ' The condition uses the column name, the column's parameter definition and
                    ' the Equal operand. A caller can change the operand or value on the returned
                    ' object before the query runs.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_tces, Parameters.Num_tces, WhereParameter.Operand.Equal)
                    ' Registration happens here, inside the getter, so merely reading the property
                    ' changes the query even if the returned parameter is never used.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_tces() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_tces, Parameters.Tipo_tces, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodESocial_tces() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodESocial_tces, Parameters.CodESocial_tces, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_tces() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_tces, Parameters.Descricao_tces, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_tces() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_tces, Parameters.DataAlt_tces, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_tces() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_tces, Parameters.UsrAlt_tces, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Observacao_tces() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Observacao_tces, Parameters.Observacao_tces, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_tces() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_tces, Parameters.AtInat_tces, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' Cached form: the first read registers one Num_tces condition through TearOff, and later
        ''' reads return that same object. A column therefore appears only once no matter how often
        ''' this property is touched.
        ''' </summary>
        Public ReadOnly Property Num_tces() As WhereParameter
            Get
                ' The cache is empty initially and after WhereClauseReset. In both cases the next
                ' read registers a fresh condition with the query.
                If Me._Num_tces_W Is Nothing Then
                    Me._Num_tces_W = TearOff.Num_tces
                End If
                Return Me._Num_tces_W
            End Get
        End Property

        Public ReadOnly Property Tipo_tces() As WhereParameter
            Get
                If Me._Tipo_tces_W Is Nothing Then
                    Me._Tipo_tces_W = TearOff.Tipo_tces
                End If
                Return Me._Tipo_tces_W
            End Get
        End Property

        Public ReadOnly Property CodESocial_tces() As WhereParameter
            Get
                If Me._CodESocial_tces_W Is Nothing Then
                    Me._CodESocial_tces_W = TearOff.CodESocial_tces
                End If
                Return Me._CodESocial_tces_W
            End Get
        End Property

        Public ReadOnly Property Descricao_tces() As WhereParameter
            Get
                If Me._Descricao_tces_W Is Nothing Then
                    Me._Descricao_tces_W = TearOff.Descricao_tces
                End If
                Return Me._Descricao_tces_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_tces() As WhereParameter
            Get
                If Me._DataAlt_tces_W Is Nothing Then
                    Me._DataAlt_tces_W = TearOff.DataAlt_tces
                End If
                Return Me._DataAlt_tces_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_tces() As WhereParameter
            Get
                If Me._UsrAlt_tces_W Is Nothing Then
                    Me._UsrAlt_tces_W = TearOff.UsrAlt_tces
                End If
                Return Me._UsrAlt_tces_W
            End Get
        End Property

        Public ReadOnly Property Observacao_tces() As WhereParameter
            Get
                If Me._Observacao_tces_W Is Nothing Then
                    Me._Observacao_tces_W = TearOff.Observacao_tces
                End If
                Return Me._Observacao_tces_W
            End Get
        End Property

        Public ReadOnly Property AtInat_tces() As WhereParameter
            Get
                If Me._AtInat_tces_W Is Nothing Then
                    Me._AtInat_tces_W = TearOff.AtInat_tces
                End If
                Return Me._AtInat_tces_W
            End Get
        End Property

        ''' <summary>
        ''' Clears both the cached parameters and the query's registered where parameters. Both are
        ''' needed: flushing the query alone would leave cached parameters that the properties
        ''' return without registering them again.
        ''' </summary>
        Public Sub WhereClauseReset()


                ' Each cache slot is cleared so the next property read goes back through TearOff
                ' and re-registers with the query.
                Me._Num_tces_W = Nothing
                Me._Tipo_tces_W = Nothing
                Me._CodESocial_tces_W = Nothing
                Me._Descricao_tces_W = Nothing
                Me._DataAlt_tces_W = Nothing
                Me._UsrAlt_tces_W = Nothing
                Me._Observacao_tces_W = Nothing
                Me._AtInat_tces_W = Nothing
                ' The flush affects the shared Query object, so it also drops where parameters
                ' added through TearOff or by any other code using the same entity's Query.
                Me._entity.Query.FlushWhereParameters()

        End Sub
    
        ''' <summary>
        ''' One cache slot per column, used only by the cached properties above. Each slot stays
        ''' Nothing until its property is first read.
        ''' </summary>
        Private _Num_tces_W As WhereParameter = Nothing
        Private _Tipo_tces_W As WhereParameter = Nothing
        Private _CodESocial_tces_W As WhereParameter = Nothing
        Private _Descricao_tces_W As WhereParameter = Nothing
        Private _DataAlt_tces_W As WhereParameter = Nothing
        Private _UsrAlt_tces_W As WhereParameter = Nothing
        Private _Observacao_tces_W As WhereParameter = Nothing
        Private _AtInat_tces_W As WhereParameter = Nothing

        ''' <summary>
        ''' The entity whose Query receives the parameters. It is set once in the constructor and
        ''' reached by the tear-off through its clause.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' The WhereClause is created on first access and kept for the entity's lifetime, so its cache
    ''' persists across calls until WhereClauseReset.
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
    ''' Builds aggregate parameters for the dynamic query in the same way WhereClause builds
    ''' filters. Reading a column property registers an AggregateParameter with the entity's Query,
    ''' which the caller then configures.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
    
        ''' <summary>
        ''' Created once per AggregateClause. Each property of the tear-off registers a new
        ''' aggregate every time it is read.
        ''' </summary>
        Public ReadOnly Property [TearOff]() As TearOffAggregateParameter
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
            ''' The aggregate gets the column name and parameter definition but no operand. The
            ''' aggregate function and alias are left to the caller through the returned object.
            ''' </summary>
            Public ReadOnly Property Num_tces() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_tces, Parameters.Num_tces)
                    ' As with the where tear-off, registration happens in the getter, so each read
                    ' adds one more aggregate to the query.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_tces() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_tces, Parameters.Tipo_tces)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodESocial_tces() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodESocial_tces, Parameters.CodESocial_tces)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_tces() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_tces, Parameters.Descricao_tces)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_tces() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_tces, Parameters.DataAlt_tces)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_tces() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_tces, Parameters.UsrAlt_tces)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Observacao_tces() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Observacao_tces, Parameters.Observacao_tces)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_tces() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_tces, Parameters.AtInat_tces)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class

        ''' <summary>
        ''' The first read registers one Num_tces aggregate, and later reads return the cached
        ''' object. A column is aggregated only once through this path.
        ''' </summary>
        Public ReadOnly Property Num_tces() As AggregateParameter
            Get
                If Me._Num_tces_W Is Nothing Then
                    Me._Num_tces_W = TearOff.Num_tces
                End If
                Return Me._Num_tces_W
            End Get
        End Property

        Public ReadOnly Property Tipo_tces() As AggregateParameter
            Get
                If Me._Tipo_tces_W Is Nothing Then
                    Me._Tipo_tces_W = TearOff.Tipo_tces
                End If
                Return Me._Tipo_tces_W
            End Get
        End Property

        Public ReadOnly Property CodESocial_tces() As AggregateParameter
            Get
                If Me._CodESocial_tces_W Is Nothing Then
                    Me._CodESocial_tces_W = TearOff.CodESocial_tces
                End If
                Return Me._CodESocial_tces_W
            End Get
        End Property

        Public ReadOnly Property Descricao_tces() As AggregateParameter
            Get
                If Me._Descricao_tces_W Is Nothing Then
                    Me._Descricao_tces_W = TearOff.Descricao_tces
                End If
                Return Me._Descricao_tces_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_tces() As AggregateParameter
            Get
                If Me._DataAlt_tces_W Is Nothing Then
                    Me._DataAlt_tces_W = TearOff.DataAlt_tces
                End If
                Return Me._DataAlt_tces_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_tces() As AggregateParameter
            Get
                If Me._UsrAlt_tces_W Is Nothing Then
                    Me._UsrAlt_tces_W = TearOff.UsrAlt_tces
                End If
                Return Me._UsrAlt_tces_W
            End Get
        End Property

        Public ReadOnly Property Observacao_tces() As AggregateParameter
            Get
                If Me._Observacao_tces_W Is Nothing Then
                    Me._Observacao_tces_W = TearOff.Observacao_tces
                End If
                Return Me._Observacao_tces_W
            End Get
        End Property

        Public ReadOnly Property AtInat_tces() As AggregateParameter
            Get
                If Me._AtInat_tces_W Is Nothing Then
                    Me._AtInat_tces_W = TearOff.AtInat_tces
                End If
                Return Me._AtInat_tces_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached aggregates and flushes the query's aggregate list. Doing both keeps
        ''' the next property read registering again, just as WhereClauseReset does for filters.
        ''' </summary>
        Public Sub AggregateClauseReset()


                Me._Num_tces_W = Nothing
                Me._Tipo_tces_W = Nothing
                Me._CodESocial_tces_W = Nothing
                Me._Descricao_tces_W = Nothing
                Me._DataAlt_tces_W = Nothing
                Me._UsrAlt_tces_W = Nothing
                Me._Observacao_tces_W = Nothing
                Me._AtInat_tces_W = Nothing
                ' The flush is on the shared Query, so aggregates added by any path for this
                ' entity are removed.
                Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _Num_tces_W As AggregateParameter = Nothing
        Private _Tipo_tces_W As AggregateParameter = Nothing
        Private _CodESocial_tces_W As AggregateParameter = Nothing
        Private _Descricao_tces_W As AggregateParameter = Nothing
        Private _DataAlt_tces_W As AggregateParameter = Nothing
        Private _UsrAlt_tces_W As AggregateParameter = Nothing
        Private _Observacao_tces_W As AggregateParameter = Nothing
        Private _AtInat_tces_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Created lazily and kept for the entity's lifetime, mirroring the Where property.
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

#Region "Commands"
    ''' <summary>
    ''' Builds the INSERT command for the base class. It lists every column except the identity key,
    ''' marks the key parameter as output, and reads the new identity back through SCOPE_IDENTITY in
    ''' the same batch.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass()
        Dim colunas As New StringBuilder()
        Dim valores As New StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Num_tces is appended last in CreateParameters. The seven value placeholders therefore
        ' bind, in order, to the non-key parameters, and the final placeholder in the SELECT binds
        ' to Num_tces.
        CreateParameters(cmd)

        ' The loop follows the collection order, so columns and placeholders stay aligned.
        ' Reordering CreateParameters would change which value goes to which column.
        For Each param As Parameter In cmd.Parameters
            ' The key is skipped because the database generates it. Listing it here would try to
            ' insert into the identity column.
            If param.Name <> Parameters.Num_tces.Name Then
                colunas.Append("[")
                ' Parameter names carry an @ prefix. For example, "@Tipo_tces" becomes
                ' "[Tipo_tces]" in the column list.
                colunas.Append(param.Name.Replace("@", ""))
                colunas.Append("],")
                valores.Append("?,")
            End If
        Next

        ' Marking the key parameter as output lets the value assigned by SELECT ... =
        ' SCOPE_IDENTITY() come back to the caller after execution.
        cmd.Parameters(Parameters.Num_tces.Name).Direction = ParameterDirectionEnum.adParamOutput
        ' ToString(0, Length - 1) drops the trailing comma. With seven columns, "?,?,?,?,?,?,?,"
        ' becomes "?,?,?,?,?,?,?" and the column list ends at "[AtInat_tces]". The literal "?" as
        ' the fourth argument becomes the output placeholder.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, colunas.ToString(0, colunas.Length - 1), valores.ToString(0, valores.Length - 1), "?")
        Return cmd
    End Function

    ''' <summary>
    ''' The UPDATE text comes entirely from the base GetSQLUpdate, built from the full parameter
    ''' collection including Num_tces. The base class decides which parameter forms the key
    ''' condition.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' A delete needs only the key, so the command holds just the Num_tces parameter. Its
    ''' declaration text is placed before the DELETE statement.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Num_tces)
        ' CommandText is assigned here and then extended with &=, keeping the declaration ahead of
        ' the DELETE.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' Appends one parameter per column to the command in a fixed order, with the key last.
    ''' GetInsertCommand relies on that order for positional binding, and GetUpdateCommand uses the
    ''' same collection.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(Parameters.Tipo_tces)
        cmd.Parameters.Append(Parameters.CodESocial_tces)
        cmd.Parameters.Append(Parameters.Descricao_tces)
        cmd.Parameters.Append(Parameters.DataAlt_tces)
        cmd.Parameters.Append(Parameters.UsrAlt_tces)
        cmd.Parameters.Append(Parameters.Observacao_tces)
        cmd.Parameters.Append(Parameters.AtInat_tces)
        ' Must stay last: the INSERT text puts the output placeholder after all value
        ' placeholders, and positional binding matches by order.
        cmd.Parameters.Append(Parameters.Num_tces)
    End Sub

    ''' <summary>
    ''' Num_tces is the only key column. GetWherePrimaryKey and the key lookups therefore match on
    ''' it alone.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_tces"}
    End Function

    ''' <summary>
    ''' The same column is reported as the identity, which is why the insert leaves it out and reads
    ''' it back.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return "Num_tces"
    End Function
#End Region

    ''' <summary>
    ''' Positions the rowset cursor on the row at a zero-based index. It does this by rewinding to
    ''' the first row and stepping forward, so each call costs up to RowCount moves.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer

        ' Any index at or past the row count leaves the cursor on the last row, because
        ' RowCount - 1 calls to MoveNext from the first row reach it. With no rows loaded, the
        ' loop does not run.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
            Return
        End If

        ' Negative indexes are treated like 0. For example, Index -3 just rewinds to the first
        ' row.
        If Index <= 0 Then
            MyBase.Rewind()
            Return
        End If

        ' With 5 rows and Index 2, the loop runs for i = 0 and 1, giving two MoveNext calls that
        ' land on the third row.
        MyBase.Rewind()
        For i = 0 To Index - 1
            MyBase.MoveNext()
        Next
    End Sub

    ''' <summary>
    ''' The join collection is created on first access and handed to the Query at the same moment.
    ''' Joins added later through the proxy are therefore seen by the query without another SetJoins
    ''' call.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' SetJoins runs only once, when the proxy is created, so the Query keeps pointing
                ' at this same proxy object.
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing

#Region "Validation and Info"
    ''' <summary>
    ''' Single entry point for validation, used by AddNew, Insert and Alter before any data is
    ''' touched. The Catch rethrows unchanged, so callers see the original exception.
    ''' </summary>
    Private Sub ValidaDados(ByVal objTabCodigoESocialInfo As TabCodigoESocialInfo)
        Try
            ValidaDadosNotNull(objTabCodigoESocialInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Called before both Delete overloads. Its body is empty, so any key value passes on to the
    ''' delete.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal Num_tces As Integer)
    End Sub

    ''' <summary>
    ''' Collects the names of required values that are missing into a comma-separated list. If any
    ''' are missing, it throws a single exception naming them all instead of stopping at the first
    ''' one.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objTabCodigoESocialInfo As TabCodigoESocialInfo)
        Dim camposInvalidos As String = ""
        Try
            ' String columns count as missing only when Nothing. An empty string passes this
            ' check.
            If objTabCodigoESocialInfo.CodESocial_tces Is Nothing Then
                camposInvalidos &= "CodESocial_tces,"
            End If
            If objTabCodigoESocialInfo.Descricao_tces Is Nothing Then
                camposInvalidos &= "Descricao_tces,"
            End If
            ' A Date cannot be Nothing, so a missing date is detected by comparing against the
            ' midnight literal, which matches a Date left at its default value.
            If objTabCodigoESocialInfo.DataAlt_tces = CDate("#12:00:00 AM#") Then
                camposInvalidos &= "DataAlt_tces,"
            End If
            ' Tipo_tces, AtInat_tces and Observacao_tces are not checked here, so their default or
            ' null values are accepted.
            If objTabCodigoESocialInfo.UsrAlt_tces Is Nothing Then
                camposInvalidos &= "UsrAlt_tces,"
            End If
            ' The list keeps its trailing comma. For example, missing CodESocial_tces and
            ' UsrAlt_tces gives "CodESocial_tces,UsrAlt_tces," as the second exception argument.
            If camposInvalidos <> "" Then
                Throw New ExceptionValoresInvalidos("", camposInvalidos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Puts the info's values into the loaded rowset. If a row with the same key is already loaded
    ''' it is overwritten in place; otherwise a new row is appended. No database command runs here.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objTabCodigoESocialInfo As TabCodigoESocialInfo)
        Try
            ValidaDados(objTabCodigoESocialInfo)
            ' With no rows loaded there is nothing to search, so a new row is always added.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objTabCodigoESocialInfo)
                ' EOF after the key search means no loaded row matched, so a new row is added.
                ' Otherwise the cursor stays on the found row, and the assignments below overwrite
                ' it.
                If CType(Me.DefaultView, RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Num_tces is not copied. A new row keeps whatever key the base AddNew gave it, and a
            ' found row keeps its existing key.
            Me.Tipo_tces = objTabCodigoESocialInfo.Tipo_tces
            Me.CodESocial_tces = objTabCodigoESocialInfo.CodESocial_tces
            Me.Descricao_tces = objTabCodigoESocialInfo.Descricao_tces
            Me.DataAlt_tces = objTabCodigoESocialInfo.DataAlt_tces
            Me.UsrAlt_tces = objTabCodigoESocialInfo.UsrAlt_tces
            ' A null Observacao_tces on the info is carried over as a null column, instead of
            ' copying the info's property value.
            If objTabCodigoESocialInfo.IsColumnNull(objTabCodigoESocialInfo.ColumnNames().Observacao_tces) Then
                MyBase.SetColumnNull(objTabCodigoESocialInfo.ColumnNames().Observacao_tces)
            Else
                Me.Observacao_tces = objTabCodigoESocialInfo.Observacao_tces
            End If
            Me.AtInat_tces = objTabCodigoESocialInfo.AtInat_tces
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, then inserts through the base class using the info.
    ''' </summary>
    Public Overloads Function Insert(ByVal objTabCodigoESocialInfo As TabCodigoESocialInfo) As Integer
        Try
            ValidaDados(objTabCodigoESocialInfo)
            MyBase.Insert(objTabCodigoESocialInfo)
            ' The returned key is whatever Num_tces the info holds once the base Insert returns.
            Return objTabCodigoESocialInfo.Num_tces
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Validates with the same required-column rules as Insert, then updates through the base
    ''' class. An invalid info throws before any update runs.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objTabCodigoESocialInfo As TabCodigoESocialInfo)
        Try
            ValidaDados(objTabCodigoESocialInfo)
            MyBase.Alter(objTabCodigoESocialInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Wraps a bare key in an info so deleting by key and deleting by info take the same path.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Num_tces As Integer)
        Try
            ValidaDELETE(Num_tces)
            ' Only Num_tces is set. Delete needs nothing else, and the other columns stay at
            ' default values.
            Dim info As New TabCodigoESocialInfo()
            info.Num_tces = Num_tces
            Delete(info)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class, then removes the same key from the loaded rowset so the
    ''' local rows match the table.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objTabCodigoESocialInfo As TabCodigoESocialInfo)
        Try
            ValidaDELETE(objTabCodigoESocialInfo.Num_tces)
            MyBase.Delete(objTabCodigoESocialInfo)
            ' The local cleanup runs only when rows are loaded. With none loaded there is nothing
            ' to search or remove.
            If MyBase.RowCount <> 0 Then
                ' The current position and filter are saved first because FindByPrimaryKey moves
                ' the cursor. RestaurarPosicaoFiltro then puts them back once the row is gone.
                MyBase.ArmazenarPosicaoEFiltro()
                Dim infoBusca As New TabCodigoESocialInfo()
                infoBusca.Num_tces = objTabCodigoESocialInfo.Num_tces
                ' A separate info holding only the key is used for the search, so the caller's
                ' info is not used as the lookup argument.
                MyBase.FindByPrimaryKey(infoBusca)
                If Not CType(Me.DefaultView, RecordsetClass).EOF Then
                    ' Deletes only the row under the cursor. AcceptChanges on that row then
                    ' commits the removal locally, so it is not queued as a pending change for
                    ' another database call.
                    CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Runs whether or not the key was found, so the caller's position and filter are
                ' restored in both cases.
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info. When there is no current row, BOF or EOF is true and
    ''' the info comes back with default values.
    ''' </summary>
    Public Function GetInfoData() As TabCodigoESocialInfo
        Dim info As New TabCodigoESocialInfo()
        ' The cursor is read through the DefaultView cast to RecordsetClass, the same view AddNew
        ' and Delete use for their EOF checks.
        If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
            info.Num_tces = Me.Num_tces
            info.Tipo_tces = Me.Tipo_tces
            info.CodESocial_tces = Me.CodESocial_tces
            info.Descricao_tces = Me.Descricao_tces
            info.DataAlt_tces = Me.DataAlt_tces
            info.UsrAlt_tces = Me.UsrAlt_tces
            ' A null Observacao_tces is skipped, leaving the info's own default instead of passing
            ' a null column through the typed getter.
            If Not MyBase.IsColumnNull("Observacao_tces") Then
                info.Observacao_tces = Me.Observacao_tces
            End If
            info.AtInat_tces = Me.AtInat_tces
        End If
        Return info
    End Function
#End Region

#Region "Parameters"
    ''' <summary>
    ''' Factory for the ADO parameter definitions, giving each column's name, SQL type and size.
    ''' Every property call goes back to CriaADODBAParameter, so callers get a separate object each
    ''' time and can change direction or value without affecting others.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Sub New()
        End Sub

        Public Shared ReadOnly Property Num_tces() As Parameter
            Get
                ' The @-prefixed name is what the insert builder strips to get the column name,
                ' and what GetInsertCommand uses to find this parameter by name.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_tces", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_tces() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_tces", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodESocial_tces() As Parameter
            Get
                ' VarChar parameters carry their sizes: 10 here, 500 for the description, 8 for
                ' the user column and 1000 for the observation. Fixed-size types pass 0.
                Return UAUADODBUtil.CriaADODBAParameter("@CodESocial_tces", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property Descricao_tces() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Descricao_tces", SqlDbType.VarChar, 500)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_tces() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_tces", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_tces() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_tces", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property Observacao_tces() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Observacao_tces", SqlDbType.VarChar, 1000)
            End Get
        End Property

        Public Shared ReadOnly Property AtInat_tces() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AtInat_tces", SqlDbType.TinyInt, 0)
            End Get
        End Property
    End Class
#End Region

#Region "Column Names"
    ''' <summary>
    ''' COM-visible column-name source, returned by ColumnNamesCOM. Each property returns the same
    ''' text as the matching ColumnNames constant, so the two classes must be kept in step when a
    ''' column changes.
    ''' </summary>
    <ComClass()> _
    Public Class TabCodigoESocialColumnNames

        Public Sub New()
        End Sub

        Public ReadOnly Property Num_tces() As String
            Get
                Return "Num_tces"
            End Get
        End Property

        Public ReadOnly Property Tipo_tces() As String
            Get
                Return "Tipo_tces"
            End Get
        End Property

        Public ReadOnly Property CodESocial_tces() As String
            Get
                Return "CodESocial_tces"
            End Get
        End Property

        Public ReadOnly Property Descricao_tces() As String
            Get
                Return "Descricao_tces"
            End Get
        End Property

        Public ReadOnly Property DataAlt_tces() As String
            Get
                Return "DataAlt_tces"
            End Get
        End Property

        Public ReadOnly Property UsrAlt_tces() As String
            Get
                Return "UsrAlt_tces"
            End Get
        End Property

        Public ReadOnly Property Observacao_tces() As String
            Get
                Return "Observacao_tces"
            End Get
        End Property

        Public ReadOnly Property AtInat_tces() As String
            Get
                Return "AtInat_tces"
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Compile-time column names used by the typed properties, the where, aggregate and join
    ''' builders, and the null checks. Renaming a column here changes all of those paths at once.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const Num_tces As String = "Num_tces"
        Public Const Tipo_tces As String = "Tipo_tces"
        Public Const CodESocial_tces As String = "CodESocial_tces"
        Public Const Descricao_tces As String = "Descricao_tces"
        Public Const DataAlt_tces As String = "DataAlt_tces"
        Public Const UsrAlt_tces As String = "UsrAlt_tces"
        Public Const Observacao_tces As String = "Observacao_tces"
        Public Const AtInat_tces As String = "AtInat_tces"

        Public Sub New()
        End Sub
    End Class
#End Region

#Region "Fields"
    ''' <summary>
    ''' Holds one Field slot per column for the typed properties to pass to GetField. The slots
    ''' start empty, and this class only stores and returns them.
    ''' </summary>
    Private Class MyFields
        Private _Num_tces As UAUADODB.Field
        Private _Tipo_tces As UAUADODB.Field
        Private _CodESocial_tces As UAUADODB.Field
        Private _Descricao_tces As UAUADODB.Field
        Private _DataAlt_tces As UAUADODB.Field
        Private _UsrAlt_tces As UAUADODB.Field
        Private _Observacao_tces As UAUADODB.Field
        Private _AtInat_tces As UAUADODB.Field

        Public Sub New()
        End Sub

        Public Property Num_tces() As UAUADODB.Field
            Get
                Return _Num_tces
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Num_tces = Value
            End Set
        End Property

        Public Property Tipo_tces() As UAUADODB.Field
            Get
                Return _Tipo_tces
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Tipo_tces = Value
            End Set
        End Property

        Public Property CodESocial_tces() As UAUADODB.Field
            Get
                Return _CodESocial_tces
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _CodESocial_tces = Value
            End Set
        End Property

        Public Property Descricao_tces() As UAUADODB.Field
            Get
                Return _Descricao_tces
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Descricao_tces = Value
            End Set
        End Property

        Public Property DataAlt_tces() As UAUADODB.Field
            Get
                Return _DataAlt_tces
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataAlt_tces = Value
            End Set
        End Property

        Public Property UsrAlt_tces() As UAUADODB.Field
            Get
                Return _UsrAlt_tces
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _UsrAlt_tces = Value
            End Set
        End Property

        Public Property Observacao_tces() As UAUADODB.Field
            Get
                Return _Observacao_tces
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Observacao_tces = Value
            End Set
        End Property

        Public Property AtInat_tces() As UAUADODB.Field
            Get
                Return _AtInat_tces
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _AtInat_tces = Value
            End Set
        End Property
    End Class
#End Region

#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter from the join list. It adds join conditions and result columns for a
    ''' joined table, reusing an existing condition when its key is already present instead of
    ''' adding a duplicate.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause


        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub
    
        ''' <summary>
        ''' The tear-off is built once per JoinClause around the same JoinParameter. Its properties
        ''' look up or create conditions in that parameter's dictionary.
        ''' </summary>
        Public ReadOnly Property [TearOff]() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column from the joined table to the query result. The name is passed as given,
        ''' with no check that it exists.
        ''' </summary>
        Public Sub AddResultColumn(ColumnName As String)
          
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
    
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
    
        ''' <summary>
        ''' Empties the join's condition dictionary and the cached condition fields together. The
        ''' next property read then creates a fresh condition instead of returning one that no
        ''' longer belongs to the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_tces_J = Nothing
            Me._Tipo_tces_J = Nothing
            Me._CodESocial_tces_J = Nothing
            Me._Descricao_tces_J = Nothing
            Me._DataAlt_tces_J = Nothing
            Me._UsrAlt_tces_J = Nothing
            Me._Observacao_tces_J = Nothing
            Me._AtInat_tces_J = Nothing
        End Sub

       ''' <summary>
       ''' Returns the condition for a column, creating it only if its key is new. The key depends
       ''' on whether the column belongs to another joined table, so the same column can be used
       ''' both bare and qualified by an alias.
       ''' </summary>
       Public Function AddJoinCondition(FromJoinClause As JoinClause,ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
    
           Dim jc As JoinCondition
           Dim key As String
           ' With no source clause, the key is the bare column name. For example, "@Num_tces"
           ' gives "Num_tces", the same key the tear-off uses, so both paths share one condition.
           If (FromJoinClause Is Nothing)                             
               key = ColumnParameter.Name.Replace("@", "") 
               
           Else
               ' With a source clause, the key is qualified by that clause's alias. For example,
               ' alias T2 and "@Num_tces" give "[T2].[Num_tces]".
               key = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
           End If
           
           ' An existing key returns the stored condition unchanged, including its original
           ' operand. The Operand argument only matters when the condition is first created.
           If Me._joinparameter.JoinConditions.ContainsKey(key) Then                       
               jc = Me._joinparameter.JoinConditions(key)
           Else
               jc = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
               Me._joinparameter.AddJoinCondition(jc)
           End If
           
           Return jc           
       End Function
       
        ''' <summary>
        ''' Column properties keyed by the bare column name. Each read returns the condition already
        ''' stored under that name, or creates and stores one with the Equal operand.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter


            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                Me._clause = clause
                
            End Sub
        
    
            Public ReadOnly Property Num_tces() As JoinCondition
                Get                                 
                    Dim where As JoinCondition
                    ' Because lookup happens before creation, repeated reads return the same
                    ' condition, unlike the where and aggregate tear-offs.
                    If Me._clause.JoinConditions.ContainsKey(_TabCodigoESocial.ColumnNames.Num_tces) Then                        
                        where = Me._clause.JoinConditions(_TabCodigoESocial.ColumnNames.Num_tces)                                                
                    Else
                        ' New conditions are created with an empty value and the table name as the
                        ' last argument. A condition created through AddJoinCondition with the
                        ' same key passes Nothing there instead.
                        where = New JoinCondition(_TabCodigoESocial.ColumnNames.Num_tces, _TabCodigoESocial.Parameters.Num_tces, "", WhereParameter.Operand.Equal, False, Nothing, "TabCodigoESocial")
                        Me._clause.AddJoinCondition(where)
                    End If
                    
                    Return where
                                   
                End Get
            End Property

            Public ReadOnly Property Tipo_tces() As JoinCondition
                Get                                 
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(_TabCodigoESocial.ColumnNames.Tipo_tces) Then                        
                        where = Me._clause.JoinConditions(_TabCodigoESocial.ColumnNames.Tipo_tces)                                                
                    Else
                        where = New JoinCondition(_TabCodigoESocial.ColumnNames.Tipo_tces, _TabCodigoESocial.Parameters.Tipo_tces, "", WhereParameter.Operand.Equal, False, Nothing, "TabCodigoESocial")
                        Me._clause.AddJoinCondition(where)
                    End If
                    
                    Return where
                                   
                End Get
            End Property

            Public ReadOnly Property CodESocial_tces() As JoinCondition
                Get                                 
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(_TabCodigoESocial.ColumnNames.CodESocial_tces) Then                        
                        where = Me._clause.JoinConditions(_TabCodigoESocial.ColumnNames.CodESocial_tces)                                                
                    Else
                        where = New JoinCondition(_TabCodigoESocial.ColumnNames.CodESocial_tces, _TabCodigoESocial.Parameters.CodESocial_tces, "", WhereParameter.Operand.Equal, False, Nothing, "TabCodigoESocial")
                        Me._clause.AddJoinCondition(where)
                    End If
                    
                    Return where
                                   
                End Get
            End Property

            Public ReadOnly Property Descricao_tces() As JoinCondition
                Get                                 
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(_TabCodigoESocial.ColumnNames.Descricao_tces) Then                        
                        where = Me._clause.JoinConditions(_TabCodigoESocial.ColumnNames.Descricao_tces)                                                
                    Else
                        where = New JoinCondition(_TabCodigoESocial.ColumnNames.Descricao_tces, _TabCodigoESocial.Parameters.Descricao_tces, "", WhereParameter.Operand.Equal, False, Nothing, "TabCodigoESocial")
                        Me._clause.AddJoinCondition(where)
                    End If
                    
                    Return where
                                   
                End Get
            End Property

            Public ReadOnly Property DataAlt_tces() As JoinCondition
                Get                                 
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(_TabCodigoESocial.ColumnNames.DataAlt_tces) Then                        
                        where = Me._clause.JoinConditions(_TabCodigoESocial.ColumnNames.DataAlt_tces)                                                
                    Else
                        where = New JoinCondition(_TabCodigoESocial.ColumnNames.DataAlt_tces, _TabCodigoESocial.Parameters.DataAlt_tces, "", WhereParameter.Operand.Equal, False, Nothing, "TabCodigoESocial")
                        Me._clause.AddJoinCondition(where)
                    End If
                    
                    Return where
                                   
                End Get
            End Property

            Public ReadOnly Property UsrAlt_tces() As JoinCondition
                Get                                 
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(_TabCodigoESocial.ColumnNames.UsrAlt_tces) Then                        
                        where = Me._clause.JoinConditions(_TabCodigoESocial.ColumnNames.UsrAlt_tces)                                                
                    Else
                        where = New JoinCondition(_TabCodigoESocial.ColumnNames.UsrAlt_tces, _TabCodigoESocial.Parameters.UsrAlt_tces, "", WhereParameter.Operand.Equal, False, Nothing, "TabCodigoESocial")
                        Me._clause.AddJoinCondition(where)
                    End If
                    
                    Return where
                                   
                End Get
            End Property

            Public ReadOnly Property Observacao_tces() As JoinCondition
                Get                                 
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(_TabCodigoESocial.ColumnNames.Observacao_tces) Then                        
                        where = Me._clause.JoinConditions(_TabCodigoESocial.ColumnNames.Observacao_tces)                                                
                    Else
                        where = New JoinCondition(_TabCodigoESocial.ColumnNames.Observacao_tces, _TabCodigoESocial.Parameters.Observacao_tces, "", WhereParameter.Operand.Equal, False, Nothing, "TabCodigoESocial")
                        Me._clause.AddJoinCondition(where)
                    End If
                    
                    Return where
                                   
                End Get
            End Property

            Public ReadOnly Property AtInat_tces() As JoinCondition
                Get                                 
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(_TabCodigoESocial.ColumnNames.AtInat_tces) Then                        
                        where = Me._clause.JoinConditions(_TabCodigoESocial.ColumnNames.AtInat_tces)                                                
                    Else
                        where = New JoinCondition(_TabCodigoESocial.ColumnNames.AtInat_tces, _TabCodigoESocial.Parameters.AtInat_tces, "", WhereParameter.Operand.Equal, False, Nothing, "TabCodigoESocial")
                        Me._clause.AddJoinCondition(where)
                    End If
                    
                    Return where
                                   
                End Get
            End Property


            Private _clause as Talledex.UAU.DAL.JoinParameter
        End Class                
              
        ''' <summary>
        ''' Per-clause cache of the conditions returned by the column properties. It is cleared by
        ''' ClearJoinConditions.
        ''' </summary>
        Private _Num_tces_J As JoinCondition = Nothing
        Private _Tipo_tces_J As JoinCondition = Nothing
        Private _CodESocial_tces_J As JoinCondition = Nothing
        Private _Descricao_tces_J As JoinCondition = Nothing
        Private _DataAlt_tces_J As JoinCondition = Nothing
        Private _UsrAlt_tces_J As JoinCondition = Nothing
        Private _Observacao_tces_J As JoinCondition = Nothing
        Private _AtInat_tces_J As JoinCondition = Nothing

        ''' <summary>
        ''' The first read fetches the condition through the tear-off and later reads return the
        ''' cached one. Because the tear-off also reuses dictionary entries, both paths yield the
        ''' same object while the condition stays in the join.
        ''' </summary>
        Public ReadOnly Property Num_tces() As JoinCondition           
            Get
                If Me._Num_tces_J Is Nothing Then
                    Me._Num_tces_J = TearOff.Num_tces
                End If           
                Return Me._Num_tces_J
            End Get         
        End Property

        Public ReadOnly Property Tipo_tces() As JoinCondition           
            Get
                If Me._Tipo_tces_J Is Nothing Then
                    Me._Tipo_tces_J = TearOff.Tipo_tces
                End If           
                Return Me._Tipo_tces_J
            End Get         
        End Property

        Public ReadOnly Property CodESocial_tces() As JoinCondition           
            Get
                If Me._CodESocial_tces_J Is Nothing Then
                    Me._CodESocial_tces_J = TearOff.CodESocial_tces
                End If           
                Return Me._CodESocial_tces_J
            End Get         
        End Property

        Public ReadOnly Property Descricao_tces() As JoinCondition           
            Get
                If Me._Descricao_tces_J Is Nothing Then
                    Me._Descricao_tces_J = TearOff.Descricao_tces
                End If           
                Return Me._Descricao_tces_J
            End Get         
        End Property

        Public ReadOnly Property DataAlt_tces() As JoinCondition           
            Get
                If Me._DataAlt_tces_J Is Nothing Then
                    Me._DataAlt_tces_J = TearOff.DataAlt_tces
                End If           
                Return Me._DataAlt_tces_J
            End Get         
        End Property

        Public ReadOnly Property UsrAlt_tces() As JoinCondition           
            Get
                If Me._UsrAlt_tces_J Is Nothing Then
                    Me._UsrAlt_tces_J = TearOff.UsrAlt_tces
                End If           
                Return Me._UsrAlt_tces_J
            End Get         
        End Property

        Public ReadOnly Property Observacao_tces() As JoinCondition           
            Get
                If Me._Observacao_tces_J Is Nothing Then
                    Me._Observacao_tces_J = TearOff.Observacao_tces
                End If           
                Return Me._Observacao_tces_J
            End Get         
        End Property

        Public ReadOnly Property AtInat_tces() As JoinCondition           
            Get
                If Me._AtInat_tces_J Is Nothing Then
                    Me._AtInat_tces_J = TearOff.AtInat_tces
                End If           
                Return Me._AtInat_tces_J
            End Get         
        End Property


        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' The join list attached to the Query by the Joins property. Looking up an alias wraps the
    ''' stored JoinParameter in a JoinClause.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Shadows the base indexer so callers get a JoinClause instead of the raw parameter. An
        ''' unknown alias returns Nothing.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' A new wrapper is built on every lookup, so the JoinClause condition cache
                    ' does not carry over between lookups. The conditions themselves persist in
                    ' the shared JoinParameter.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

#End Region	
   	
End Class
