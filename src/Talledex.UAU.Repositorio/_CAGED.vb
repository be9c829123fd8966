' Maps rows of the CAGED table to an ADO-backed entity whose typed and string-form column
' properties read and write the current row, after LoadAll or LoadByPrimaryKey fill it by SQL.
' Where, Aggregate and Joins lazily build clause objects whose column properties register
' parameters or join conditions on the entity's shared Query. Insert, update and delete commands
' are assembled from the Parameters factory, with Sequencia_caged as both key and identity and
' read back after an insert. The CAGEDInfo-based methods validate a transfer object first, then
' either copy it into the loaded rows, call the base persistence routines, or drop the matching
' row from the loaded view.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Base entity for one table, where every member works against the same QuerySource and the same
''' base Query object. Conditions added through Where, Aggregate and Joins therefore accumulate in
''' one pending query until their reset methods flush them.
''' </summary>
Public MustInherit Class _CAGED
    Inherits SqlClientEntity
    ''' <summary>
    ''' The constructor only fixes the table name, and every SQL string built below reads it back
    ''' from QuerySource.
    ''' </summary>
    Public Sub New()
        ' Set before any load, clause or command is built, because each of those concatenates or
        ' registers QuerySource when it runs.
        Me.QuerySource = "CAGED"
    End Sub
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row and every column of QuerySource with no WHERE clause and returns the Boolean
    ''' result of the base LoadFromSql.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function
    ''' <summary>
    ''' Builds a parameterized single-row SELECT. The key value goes into listaParametros under the
    ''' Sequencia_caged parameter, CriaDeclaracaoParametros turns that list into a declaration
    ''' prefix, and GetWherePrimaryKey supplies the condition text. The same list is passed to
    ''' LoadFromSql with the SQL, so the key is bound as a parameter rather than spliced into the
    ''' text.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Sequencia_caged As Int32) As Boolean

        Dim listaParametros As ListDictionary = New ListDictionary()
        Dim PrimaryKeyWhere As String = ""

        listaParametros.Add(_CAGED.Parameters.Sequencia_caged, Sequencia_caged)
        Dim strParamExpression As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
        ' At this point PrimaryKeyWhere is still empty, so sqlert ends at "WHERE ". The real
        ' condition is read on the next line and appended only when the two strings are joined in
        ' the LoadFromSql call.
        Dim sqlert As String = strParamExpression + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + PrimaryKeyWhere
        PrimaryKeyWhere = Me.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sqlert + PrimaryKeyWhere, listaParametros)
    End Function

    ''' <summary>
    ''' Lazily creates one CAGEDColumnNames per entity and returns that same instance on every later
    ''' call, giving COM clients instance properties for the column-name constants.
    ''' </summary>
    Public Function ColumnNamesCOM() As CAGEDColumnNames
        If Me._ColumnNames Is Nothing Then
            Me._ColumnNames = New CAGEDColumnNames
        End If
        Return Me._ColumnNames
    End Function
    ''' <summary>
    ''' Stays Nothing until ColumnNamesCOM first runs.
    ''' </summary>
    Private _ColumnNames As CAGEDColumnNames

    ''' <summary>
    ''' Each typed accessor passes the column's slot in the private MyFields holder, together with
    ''' the literal column name, to GetField, then reads or writes through the matching base typed
    ''' getter or setter. The literal has to equal both the ColumnNames constant and the table
    ''' column.
    ''' </summary>
    Public Overridable Property NumCapRH_caged() As Int32
        Get
            Return MyBase.GetInteger(Me.GetField(Me.fields.NumCapRH_caged, "NumCapRH_caged"))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(Me.GetField(Me.fields.NumCapRH_caged, "NumCapRH_caged"), Value)
        End Set
    End Property
    ''' <summary>
    ''' DateTime is a value type, so this property cannot express NULL; to store NULL, use
    ''' s_Data_caged with an empty string or call SetColumnNull.
    ''' </summary>
    Public Overridable Property Data_caged() As DateTime
        Get
            Return MyBase.GetDateTime(Me.GetField(Me.fields.Data_caged, "Data_caged"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(Me.GetField(Me.fields.Data_caged, "Data_caged"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Byte matches the TinyInt type that Parameters declares for this column.
    ''' </summary>
    Public Overridable Property TipoEnvio_caged() As Byte
        Get
            Return MyBase.GetByte(Me.GetField(Me.fields.TipoEnvio_caged, "TipoEnvio_caged"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(Me.GetField(Me.fields.TipoEnvio_caged, "TipoEnvio_caged"), Value)
        End Set
    End Property
    ''' <summary>
    ''' DataAdmissao_caged is one of the columns that AddNew and GetInfoData treat as nullable,
    ''' checking IsColumnNull before they copy it.
    ''' </summary>
    Public Overridable Property DataAdmissao_caged() As DateTime
        Get
            Return MyBase.GetDateTime(Me.GetField(Me.fields.DataAdmissao_caged, "DataAdmissao_caged"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(Me.GetField(Me.fields.DataAdmissao_caged, "DataAdmissao_caged"), Value)
        End Set
    End Property
    Public Overridable Property DataEnvio_caged() As DateTime
        Get
            Return MyBase.GetDateTime(Me.GetField(Me.fields.DataEnvio_caged, "DataEnvio_caged"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(Me.GetField(Me.fields.DataEnvio_caged, "DataEnvio_caged"), Value)
        End Set
    End Property
    ''' <summary>
    ''' String columns go through GetString and SetString. The parameter declared for UsrEnvio_caged
    ''' has a VarChar length of 8.
    ''' </summary>
    Public Overridable Property UsrEnvio_caged() As String
        Get
            Return MyBase.GetString(Me.GetField(Me.fields.UsrEnvio_caged, "UsrEnvio_caged"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(Me.GetField(Me.fields.UsrEnvio_caged, "UsrEnvio_caged"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Int16 matches the SmallInt parameter. AddNew and GetInfoData always copy this column as a
    ''' value and never check it for NULL.
    ''' </summary>
    Public Overridable Property Empresa_Caged() As Int16
        Get
            Return MyBase.GetShort(Me.GetField(Me.fields.Empresa_Caged, "Empresa_Caged"))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(Me.GetField(Me.fields.Empresa_Caged, "Empresa_Caged"), Value)
        End Set
    End Property
    ''' <summary>
    ''' The parameter for this column is declared VarChar with a length of 5. AddNew copies NULL for
    ''' it through SetColumnNull rather than through this setter.
    ''' </summary>
    Public Overridable Property Obra_caged() As String
        Get
            Return MyBase.GetString(Me.GetField(Me.fields.Obra_caged, "Obra_caged"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(Me.GetField(Me.fields.Obra_caged, "Obra_caged"), Value)
        End Set
    End Property
    Public Overridable Property SequenciaEtx_caged() As Int32
        Get
            Return MyBase.GetInteger(Me.GetField(Me.fields.SequenciaEtx_caged, "SequenciaEtx_caged"))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(Me.GetField(Me.fields.SequenciaEtx_caged, "SequenciaEtx_caged"), Value)
        End Set
    End Property
    ''' <summary>
    ''' This is the key and identity column. GetInsertCommand leaves it out of the column list and
    ''' fills it back as an output parameter, so a value set here before an insert is not what gets
    ''' stored.
    ''' </summary>
    Public Overridable Property Sequencia_caged() As Int32
        Get
            Return MyBase.GetInteger(Me.GetField(Me.fields.Sequencia_caged, "Sequencia_caged"))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(Me.GetField(Me.fields.Sequencia_caged, "Sequencia_caged"), Value)
        End Set
    End Property
    ''' <summary>
    ''' String view of the column in which an empty string stands for NULL in both directions: a
    ''' NULL column reads as "", and assigning "" calls SetColumnNull instead of converting. Any
    ''' other text goes through SetIntegerAsString and then the typed setter, so "42" stores 42,
    ''' while "" stores NULL rather than 0.
    ''' </summary>
    Public Overridable Property s_NumCapRH_caged() As String
        Get
            If Me.IsColumnNull(_CAGED.ColumnNames.NumCapRH_caged) Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(Me.GetField(Me.fields.NumCapRH_caged, "NumCapRH_caged"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_CAGED.ColumnNames.NumCapRH_caged)
            Else
                NumCapRH_caged = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Follows the same empty-means-NULL rule. Non-empty text is parsed by the base
    ''' SetDateTimeAsString, so the accepted formats and any parse failure come from that method.
    ''' </summary>
    Public Overridable Property s_Data_caged() As String
        Get
            If Me.IsColumnNull(_CAGED.ColumnNames.Data_caged) Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(Me.GetField(Me.fields.Data_caged, "Data_caged"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_CAGED.ColumnNames.Data_caged)
            Else
                Data_caged = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Non-empty text is converted by SetByteAsString before the Byte setter runs, so the TinyInt
    ''' range applies to it.
    ''' </summary>
    Public Overridable Property s_TipoEnvio_caged() As String
        Get
            If Me.IsColumnNull(_CAGED.ColumnNames.TipoEnvio_caged) Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(Me.GetField(Me.fields.TipoEnvio_caged, "TipoEnvio_caged"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_CAGED.ColumnNames.TipoEnvio_caged)
            Else
                TipoEnvio_caged = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The string form lets a caller clear this nullable date by assigning "", which AddNew does by
    ''' calling SetColumnNull directly.
    ''' </summary>
    Public Overridable Property s_DataAdmissao_caged() As String
        Get
            If Me.IsColumnNull(_CAGED.ColumnNames.DataAdmissao_caged) Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(Me.GetField(Me.fields.DataAdmissao_caged, "DataAdmissao_caged"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_CAGED.ColumnNames.DataAdmissao_caged)
            Else
                DataAdmissao_caged = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Reading this property returns "" for NULL before GetDateTimeAsString is ever called, so the
    ''' base formatter never sees a NULL value.
    ''' </summary>
    Public Overridable Property s_DataEnvio_caged() As String
        Get
            If Me.IsColumnNull(_CAGED.ColumnNames.DataEnvio_caged) Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(Me.GetField(Me.fields.DataEnvio_caged, "DataEnvio_caged"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_CAGED.ColumnNames.DataEnvio_caged)
            Else
                DataEnvio_caged = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' For string columns, an empty value cannot be stored through this property: assigning ""
    ''' nulls the column, so an empty string round-trips as NULL and a NULL column reads back as "".
    ''' </summary>
    Public Overridable Property s_UsrEnvio_caged() As String
        Get
            If Me.IsColumnNull(_CAGED.ColumnNames.UsrEnvio_caged) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(Me.GetField(Me.fields.UsrEnvio_caged, "UsrEnvio_caged"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_CAGED.ColumnNames.UsrEnvio_caged)
            Else
                UsrEnvio_caged = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The typed setter receives the result of SetShortAsString, so the SmallInt range applies to
    ''' any non-empty text.
    ''' </summary>
    Public Overridable Property s_Empresa_Caged() As String
        Get
            If Me.IsColumnNull(_CAGED.ColumnNames.Empresa_Caged) Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(Me.GetField(Me.fields.Empresa_Caged, "Empresa_Caged"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_CAGED.ColumnNames.Empresa_Caged)
            Else
                Empresa_Caged = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Follows the same empty-means-NULL rule as s_UsrEnvio_caged, so "" and NULL cannot be told
    ''' apart through this property.
    ''' </summary>
    Public Overridable Property s_Obra_caged() As String
        Get
            If Me.IsColumnNull(_CAGED.ColumnNames.Obra_caged) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(Me.GetField(Me.fields.Obra_caged, "Obra_caged"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_CAGED.ColumnNames.Obra_caged)
            Else
                Obra_caged = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Non-empty text takes the integer path through SetIntegerAsString and then the
    ''' SequenciaEtx_caged setter.
    ''' </summary>
    Public Overridable Property s_SequenciaEtx_caged() As String
        Get
            If Me.IsColumnNull(_CAGED.ColumnNames.SequenciaEtx_caged) Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(Me.GetField(Me.fields.SequenciaEtx_caged, "SequenciaEtx_caged"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_CAGED.ColumnNames.SequenciaEtx_caged)
            Else
                SequenciaEtx_caged = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Writing this property sets the key column locally, but an insert still takes the key from
    ''' the identity output described in GetInsertCommand.
    ''' </summary>
    Public Overridable Property s_Sequencia_caged() As String
        Get
            If Me.IsColumnNull(_CAGED.ColumnNames.Sequencia_caged) Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(Me.GetField(Me.fields.Sequencia_caged, "Sequencia_caged"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_CAGED.ColumnNames.Sequencia_caged)
            Else
                Sequencia_caged = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' One MyFields per entity. Each of its slots is passed, with the matching column name, on
    ''' every typed get and set above.
    ''' </summary>
    Private fields As _CAGED.MyFields = New _CAGED.MyFields
    ''' <summary>
    ''' A plain holder with one UAUADODB.Field slot for each of the ten columns. Its property
    ''' accessors only store and return the slot and do no other work.
    ''' </summary>
    Private Class MyFields
        Private _NumCapRH_caged As UAUADODB.Field
        Private _Data_caged As UAUADODB.Field
        Private _TipoEnvio_caged As UAUADODB.Field
        Private _DataAdmissao_caged As UAUADODB.Field
        Private _DataEnvio_caged As UAUADODB.Field
        Private _UsrEnvio_caged As UAUADODB.Field
        Private _Empresa_Caged As UAUADODB.Field
        Private _Obra_caged As UAUADODB.Field
        Private _SequenciaEtx_caged As UAUADODB.Field
        Private _Sequencia_caged As UAUADODB.Field
        Public Property NumCapRH_caged() As UAUADODB.Field
            Get
                Return _NumCapRH_caged
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumCapRH_caged = Value
            End Set
        End Property
        Public Property Data_caged() As UAUADODB.Field
            Get
                Return _Data_caged
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Data_caged = Value
            End Set
        End Property
        Public Property TipoEnvio_caged() As UAUADODB.Field
            Get
                Return _TipoEnvio_caged
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _TipoEnvio_caged = Value
            End Set
        End Property
        Public Property DataAdmissao_caged() As UAUADODB.Field
            Get
                Return _DataAdmissao_caged
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataAdmissao_caged = Value
            End Set
        End Property
        Public Property DataEnvio_caged() As UAUADODB.Field
            Get
                Return _DataEnvio_caged
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataEnvio_caged = Value
            End Set
        End Property
        Public Property UsrEnvio_caged() As UAUADODB.Field
            Get
                Return _UsrEnvio_caged
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _UsrEnvio_caged = Value
            End Set
        End Property
        Public Property Empresa_Caged() As UAUADODB.Field
            Get
                Return _Empresa_Caged
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Empresa_Caged = Value
            End Set
        End Property
        Public Property Obra_caged() As UAUADODB.Field
            Get
                Return _Obra_caged
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Obra_caged = Value
            End Set
        End Property
        Public Property SequenciaEtx_caged() As UAUADODB.Field
            Get
                Return _SequenciaEtx_caged
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _SequenciaEtx_caged = Value
            End Set
        End Property
        Public Property Sequencia_caged() As UAUADODB.Field
            Get
                Return _Sequencia_caged
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Sequencia_caged = Value
            End Set
        End Property
    End Class
    ''' <summary>
    ''' Builds equality filters on the owning entity's Query. Each column property creates its
    ''' WhereParameter on first use through TearOff and caches it, so repeated reads of
    ''' Where.Obra_caged return one registered condition. TearOff registers a new condition on every
    ''' read, which is how a second condition on the same column, such as a range bound, is added.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        ''' <summary>
        ''' Created once per WhereClause and reused; it holds only a back reference to this clause.
        ''' </summary>
        Public ReadOnly Property TearOff As WhereClause.TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New WhereClause.TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property
        ''' <summary>
        ''' Each property builds a WhereParameter from the column name, the column's parameter and
        ''' the Equal operand, and adds it to the entity's Query under QuerySource. It returns the
        ''' parameter so the caller can set its value or change its operand. Nothing is cached here.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffWhereParameter
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
            Public ReadOnly Property NumCapRH_caged() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRH_caged, Parameters.NumCapRH_caged, WhereParameter.Operand.Equal)
                    ' Registration happens before the return, so even a discarded result stays in
                    ' the query until WhereClauseReset flushes it.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Data_caged() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Data_caged, Parameters.Data_caged, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property TipoEnvio_caged() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoEnvio_caged, Parameters.TipoEnvio_caged, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property DataAdmissao_caged() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAdmissao_caged, Parameters.DataAdmissao_caged, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property DataEnvio_caged() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataEnvio_caged, Parameters.DataEnvio_caged, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property UsrEnvio_caged() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrEnvio_caged, Parameters.UsrEnvio_caged, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Empresa_Caged() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_Caged, Parameters.Empresa_Caged, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Obra_caged() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_caged, Parameters.Obra_caged, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property SequenciaEtx_caged() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.SequenciaEtx_caged, Parameters.SequenciaEtx_caged, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Sequencia_caged() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Sequencia_caged, Parameters.Sequencia_caged, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Cached form: after the first read, _NumCapRH_caged_W holds the condition that TearOff
        ''' registered, and later reads add nothing further for this column.
        ''' </summary>
        Public ReadOnly Property NumCapRH_caged() As WhereParameter
            Get
                If _NumCapRH_caged_W Is Nothing Then
                    _NumCapRH_caged_W = TearOff.NumCapRH_caged
                End If
                Return _NumCapRH_caged_W
            End Get
        End Property
        Public ReadOnly Property Data_caged() As WhereParameter
            Get
                If _Data_caged_W Is Nothing Then
                    _Data_caged_W = TearOff.Data_caged
                End If
                Return _Data_caged_W
            End Get
        End Property
        Public ReadOnly Property TipoEnvio_caged() As WhereParameter
            Get
                If _TipoEnvio_caged_W Is Nothing Then
                    _TipoEnvio_caged_W = TearOff.TipoEnvio_caged
                End If
                Return _TipoEnvio_caged_W
            End Get
        End Property
        Public ReadOnly Property DataAdmissao_caged() As WhereParameter
            Get
                If _DataAdmissao_caged_W Is Nothing Then
                    _DataAdmissao_caged_W = TearOff.DataAdmissao_caged
                End If
                Return _DataAdmissao_caged_W
            End Get
        End Property
        Public ReadOnly Property DataEnvio_caged() As WhereParameter
            Get
                If _DataEnvio_caged_W Is Nothing Then
                    _DataEnvio_caged_W = TearOff.DataEnvio_caged
                End If
                Return _DataEnvio_caged_W
            End Get
        End Property
        Public ReadOnly Property UsrEnvio_caged() As WhereParameter
            Get
                If _UsrEnvio_caged_W Is Nothing Then
                    _UsrEnvio_caged_W = TearOff.UsrEnvio_caged
                End If
                Return _UsrEnvio_caged_W
            End Get
        End Property
        Public ReadOnly Property Empresa_Caged() As WhereParameter
            Get
                If _Empresa_Caged_W Is Nothing Then
                    _Empresa_Caged_W = TearOff.Empresa_Caged
                End If
                Return _Empresa_Caged_W
            End Get
        End Property
        Public ReadOnly Property Obra_caged() As WhereParameter
            Get
                If _Obra_caged_W Is Nothing Then
                    _Obra_caged_W = TearOff.Obra_caged
                End If
                Return _Obra_caged_W
            End Get
        End Property
        Public ReadOnly Property SequenciaEtx_caged() As WhereParameter
            Get
                If _SequenciaEtx_caged_W Is Nothing Then
                    _SequenciaEtx_caged_W = TearOff.SequenciaEtx_caged
                End If
                Return _SequenciaEtx_caged_W
            End Get
        End Property
        Public ReadOnly Property Sequencia_caged() As WhereParameter
            Get
                If _Sequencia_caged_W Is Nothing Then
                    _Sequencia_caged_W = TearOff.Sequencia_caged
                End If
                Return _Sequencia_caged_W
            End Get
        End Property

        ''' <summary>
        ''' Each cache stays Nothing until its property is first read, and WhereClauseReset puts
        ''' every one back to Nothing.
        ''' </summary>
        Private _NumCapRH_caged_W As WhereParameter = Nothing
        Private _Data_caged_W As WhereParameter = Nothing
        Private _TipoEnvio_caged_W As WhereParameter = Nothing
        Private _DataAdmissao_caged_W As WhereParameter = Nothing
        Private _DataEnvio_caged_W As WhereParameter = Nothing
        Private _UsrEnvio_caged_W As WhereParameter = Nothing
        Private _Empresa_Caged_W As WhereParameter = Nothing
        Private _Obra_caged_W As WhereParameter = Nothing
        Private _SequenciaEtx_caged_W As WhereParameter = Nothing
        Private _Sequencia_caged_W As WhereParameter = Nothing
        ''' <summary>
        ''' Clears all ten caches and flushes every where parameter from the entity's Query. Both
        ''' steps are needed: clearing only the caches would leave old conditions in the query, and
        ''' flushing only the query would leave the properties returning parameters that are no
        ''' longer attached to it.
        ''' </summary>
        Public Sub WhereClauseReset()

            _NumCapRH_caged_W = Nothing
            _Data_caged_W = Nothing
            _TipoEnvio_caged_W = Nothing
            _DataAdmissao_caged_W = Nothing
            _DataEnvio_caged_W = Nothing
            _UsrEnvio_caged_W = Nothing
            _Empresa_Caged_W = Nothing
            _Obra_caged_W = Nothing
            _SequenciaEtx_caged_W = Nothing
            _Sequencia_caged_W = Nothing
            ' This also drops conditions that TearOff added directly, because the flush acts on
            ' the whole Query and not only on the cached ones.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The entity whose Query receives every condition. The constructor sets it once, and
        ''' TearOffWhereParameter reaches it through its clause.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As WhereClause.TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Lazily creates one WhereClause bound to this entity and returns that same instance, with its
    ''' caches, on every later read.
    ''' </summary>
    Public ReadOnly Property Where() As _CAGED.WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New _CAGED.WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property
    Private _whereClause As _CAGED.WhereClause = Nothing

    ''' <summary>
    ''' Mirrors WhereClause for aggregate parameters. The properties register AggregateParameter
    ''' objects on the entity's Query, the cached ones once per column and the TearOff ones on every
    ''' read. Unlike where parameters, these are added without a QuerySource argument.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        Public ReadOnly Property TearOff As AggregateClause.TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New AggregateClause.TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property
        ''' <summary>
        ''' Each property creates an AggregateParameter from the column name and parameter,
        ''' registers it at once with AddAggregateParameter, and returns it for further setup.
        ''' Reading the same property twice adds two aggregates.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffAggregateParameter
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
            Public ReadOnly Property NumCapRH_caged() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH_caged, Parameters.NumCapRH_caged)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Data_caged() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Data_caged, Parameters.Data_caged)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property TipoEnvio_caged() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoEnvio_caged, Parameters.TipoEnvio_caged)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property DataAdmissao_caged() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAdmissao_caged, Parameters.DataAdmissao_caged)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property DataEnvio_caged() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataEnvio_caged, Parameters.DataEnvio_caged)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property UsrEnvio_caged() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrEnvio_caged, Parameters.UsrEnvio_caged)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Empresa_Caged() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_Caged, Parameters.Empresa_Caged)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Obra_caged() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_caged, Parameters.Obra_caged)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property SequenciaEtx_caged() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.SequenciaEtx_caged, Parameters.SequenciaEtx_caged)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Sequencia_caged() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Sequencia_caged, Parameters.Sequencia_caged)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Caches the first aggregate registered for the column, so later reads return the same
        ''' object and do not register another.
        ''' </summary>
        Public ReadOnly Property NumCapRH_caged() As AggregateParameter
            Get
                If _NumCapRH_caged_W Is Nothing Then
                    _NumCapRH_caged_W = TearOff.NumCapRH_caged
                End If
                Return _NumCapRH_caged_W
            End Get
        End Property
        Public ReadOnly Property Data_caged() As AggregateParameter
            Get
                If _Data_caged_W Is Nothing Then
                    _Data_caged_W = TearOff.Data_caged
                End If
                Return _Data_caged_W
            End Get
        End Property
        Public ReadOnly Property TipoEnvio_caged() As AggregateParameter
            Get
                If _TipoEnvio_caged_W Is Nothing Then
                    _TipoEnvio_caged_W = TearOff.TipoEnvio_caged
                End If
                Return _TipoEnvio_caged_W
            End Get
        End Property
        Public ReadOnly Property DataAdmissao_caged() As AggregateParameter
            Get
                If _DataAdmissao_caged_W Is Nothing Then
                    _DataAdmissao_caged_W = TearOff.DataAdmissao_caged
                End If
                Return _DataAdmissao_caged_W
            End Get
        End Property
        Public ReadOnly Property DataEnvio_caged() As AggregateParameter
            Get
                If _DataEnvio_caged_W Is Nothing Then
                    _DataEnvio_caged_W = TearOff.DataEnvio_caged
                End If
                Return _DataEnvio_caged_W
            End Get
        End Property
        Public ReadOnly Property UsrEnvio_caged() As AggregateParameter
            Get
                If _UsrEnvio_caged_W Is Nothing Then
                    _UsrEnvio_caged_W = TearOff.UsrEnvio_caged
                End If
                Return _UsrEnvio_caged_W
            End Get
        End Property
        Public ReadOnly Property Empresa_Caged() As AggregateParameter
            Get
                If _Empresa_Caged_W Is Nothing Then
                    _Empresa_Caged_W = TearOff.Empresa_Caged
                End If
                Return _Empresa_Caged_W
            End Get
        End Property
        Public ReadOnly Property Obra_caged() As AggregateParameter
            Get
                If _Obra_caged_W Is Nothing Then
                    _Obra_caged_W = TearOff.Obra_caged
                End If
                Return _Obra_caged_W
            End Get
        End Property
        Public ReadOnly Property SequenciaEtx_caged() As AggregateParameter
            Get
                If _SequenciaEtx_caged_W Is Nothing Then
                    _SequenciaEtx_caged_W = TearOff.SequenciaEtx_caged
                End If
                Return _SequenciaEtx_caged_W
            End Get
        End Property
        Public ReadOnly Property Sequencia_caged() As AggregateParameter
            Get
                If _Sequencia_caged_W Is Nothing Then
                    _Sequencia_caged_W = TearOff.Sequencia_caged
                End If
                Return _Sequencia_caged_W
            End Get
        End Property

        Private _NumCapRH_caged_W As AggregateParameter = Nothing
        Private _Data_caged_W As AggregateParameter = Nothing
        Private _TipoEnvio_caged_W As AggregateParameter = Nothing
        Private _DataAdmissao_caged_W As AggregateParameter = Nothing
        Private _DataEnvio_caged_W As AggregateParameter = Nothing
        Private _UsrEnvio_caged_W As AggregateParameter = Nothing
        Private _Empresa_Caged_W As AggregateParameter = Nothing
        Private _Obra_caged_W As AggregateParameter = Nothing
        Private _SequenciaEtx_caged_W As AggregateParameter = Nothing
        Private _Sequencia_caged_W As AggregateParameter = Nothing
        ''' <summary>
        ''' Resets the aggregate caches and flushes all aggregate parameters from the Query. The two
        ''' steps belong together for the same reason as in WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _NumCapRH_caged_W = Nothing
            _Data_caged_W = Nothing
            _TipoEnvio_caged_W = Nothing
            _DataAdmissao_caged_W = Nothing
            _DataEnvio_caged_W = Nothing
            _UsrEnvio_caged_W = Nothing
            _Empresa_Caged_W = Nothing
            _Obra_caged_W = Nothing
            _SequenciaEtx_caged_W = Nothing
            _Sequencia_caged_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As AggregateClause.TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Lazily creates one AggregateClause bound to this entity and keeps it for the entity's
    ''' lifetime.
    ''' </summary>
    Public ReadOnly Property Aggregate() As _CAGED.AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New _CAGED.AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property
    Private _aggregateClause As _CAGED.AggregateClause = Nothing

    ''' <summary>
    ''' Builds a positional INSERT from the full parameter set. CreateParameters appends all ten
    ''' parameters, and the loop writes a bracketed column and a "?" for every one except
    ''' Sequencia_caged. The final "?" in SELECT ... = SCOPE_IDENTITY() lines up with
    ''' Sequencia_caged, which is marked as output so that the generated key comes back.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim p As UAUADODB.Parameter
        Dim nomeCampos As New Text.StringBuilder
        Dim parametros As New Text.StringBuilder
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        ' With the nine non-key parameters, the builders end as
        ' "[NumCapRH_caged],...,[SequenciaEtx_caged]," and "?,?,?,?,?,?,?,?,?,". The ToString(0,
        ' Length - 1) calls below cut off each trailing comma. The builders are never empty at
        ' that point, because CreateParameters always appends nine non-key parameters.
        For Each p In cmd.Parameters
            If p.Name <> _CAGED.Parameters.Sequencia_caged.Name Then
                nomeCampos.Append("[")
                ' Column names come from the parameter names with "@" removed, so each entry in
                ' Parameters must be named "@" plus its exact column name.
                nomeCampos.Append(p.Name.Replace("@", ""))
                nomeCampos.Append("],")

                parametros.Append("?,")
            End If
        Next
        Dim parameter As UAUADODB.Parameter = New ParameterClass()
        ' Only the key parameter is switched to output. The others keep the direction that
        ' CriaADODBAParameter gave them.
        cmd.Parameters(_CAGED.Parameters.Sequencia_caged.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
        ' The "?" markers are filled in the order the parameters were appended, so Sequencia_caged
        ' must stay last in CreateParameters to match the trailing marker. New Object(3) gives the
        ' four slots for {0} to {3}. The resulting statement has the shape INSERT INTO [CAGED]
        ' ([NumCapRH_caged],...) VALUES (?,...) SELECT ? = SCOPE_IDENTITY().
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object(3) {Me.QuerySource, nomeCampos.ToString(0, nomeCampos.Length - 1), parametros.ToString(0, parametros.Length - 1), "?"})
        Return cmd
    End Function

    ''' <summary>
    ''' Appends all ten parameters, including the key, and lets the base GetSQLUpdate write the
    ''' statement text from that collection. Any change to CreateParameters therefore changes the
    ''' UPDATE as well.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Uses only the key parameter. Its declaration prefix from CriaDeclaracaoParametros comes
    ''' first, followed by a DELETE on QuerySource filtered by GetWherePrimaryKey, the same
    ''' condition that LoadByPrimaryKey uses.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim sql As Text.StringBuilder = New Text.StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(_CAGED.Parameters.Sequencia_caged)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' Appends one parameter per column in a fixed order that the insert and update commands share.
    ''' The insert's positional markers depend on this order, with Sequencia_caged last.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(_CAGED.Parameters.NumCapRH_caged)
        cmd.Parameters.Append(_CAGED.Parameters.Data_caged)
        cmd.Parameters.Append(_CAGED.Parameters.TipoEnvio_caged)
        cmd.Parameters.Append(_CAGED.Parameters.DataAdmissao_caged)
        cmd.Parameters.Append(_CAGED.Parameters.DataEnvio_caged)
        cmd.Parameters.Append(_CAGED.Parameters.UsrEnvio_caged)
        cmd.Parameters.Append(_CAGED.Parameters.Empresa_Caged)
        cmd.Parameters.Append(_CAGED.Parameters.Obra_caged)
        cmd.Parameters.Append(_CAGED.Parameters.SequenciaEtx_caged)
        cmd.Parameters.Append(_CAGED.Parameters.Sequencia_caged)
    End Sub

    ''' <summary>
    ''' Sequencia_caged alone forms the key, and GetIdentityField names the same column, which is
    ''' why the insert omits it and reads the value back instead.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Sequencia_caged"}
    End Function

    Protected Overrides Function GetIdentityField() As String
        Return "Sequencia_caged"
    End Function
    ''' <summary>
    ''' Positions the cursor on the zero-based row Index by rewinding and stepping forward. For
    ''' example, Index 3 gives four rows in: Rewind, then three MoveNext calls. An Index at or
    ''' past RowCount steps to the last row, and zero or a negative Index lands on the first
    ''' row. Each call costs up to Index moves from the start.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' With RowCount 5 and Index 7, four MoveNext calls run from the first row, ending on
        ' the last row.
        If (Index >= Me.RowCount) Then
            Me.Rewind()
            ' With RowCount 0 or 1, the range 0 To RowCount - 2 is empty, so only the Rewind runs.
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf (Index <= 0) Then
            Me.Rewind()
        Else
            Me.Rewind()
            ' Index 2 with RowCount 5 runs MoveNext for i = 0 and i = 1, ending on the third row.
            For i As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub
    ''' <summary>
    ''' Creates the JoinsProxy on the first read and hands it to Query.SetJoins only at that moment.
    ''' Joins added through later reads go into the same collection the query already holds.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy()
                Me.Query.SetJoins(Me._joins)
            End If
            Return Me._joins
        End Get
    End Property
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Wraps one JoinParameter from the proxy and exposes this table's columns as join conditions.
    ''' Its cache fields belong to this wrapper instance, but the conditions live in the
    ''' JoinParameter's JoinConditions, which the TearOff properties check before adding. As a
    ''' result, two wrappers for the same alias reuse the same conditions.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub
        ''' <summary>
        ''' Built over the same JoinParameter as this clause, so the conditions it creates land in
        ''' the shared dictionary.
        ''' </summary>
        Public ReadOnly Property TearOff As JoinClause.TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New JoinClause.TearOffJoinParameter(Me._joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column of the joined table to the result set; the JoinParameter does the work.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the shared condition dictionary and also the wrapper's caches. Clearing only the
        ''' dictionary would leave the properties returning conditions that are no longer part of
        ''' the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._NumCapRH_caged_J = Nothing
            Me._Data_caged_J = Nothing
            Me._TipoEnvio_caged_J = Nothing
            Me._DataAdmissao_caged_J = Nothing
            Me._DataEnvio_caged_J = Nothing
            Me._UsrEnvio_caged_J = Nothing
            Me._Empresa_Caged_J = Nothing
            Me._Obra_caged_J = Nothing
            Me._SequenciaEtx_caged_J = Nothing
            Me._Sequencia_caged_J = Nothing
        End Sub

        ''' <summary>
        ''' Looks up or creates a condition keyed by column text. With no FromJoinClause the key is
        ''' the bare column, so Parameters.Obra_caged gives "Obra_caged"; with a FromJoinClause
        ''' whose alias is X, the key is "[X].[Obra_caged]". An existing key returns the stored
        ''' condition unchanged, so Operand only takes effect when the condition is first created.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim ColumnTableName As String
            If FromJoinClause Is Nothing Then
                ColumnTableName = ColumnParameter.Name.Replace("@", "")
            Else
                ColumnTableName = "[" + FromJoinClause._joinparameter.JoinedAlias + "]" + ".[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If
            Dim jc As JoinCondition
            ' A duplicate key is not added a second time; the caller gets the condition already
            ' stored under that key.
            If (Me._joinparameter.JoinConditions.ContainsKey(ColumnTableName)) Then
                jc = Me._joinparameter.JoinConditions(ColumnTableName)
            Else
                jc = New JoinCondition(ColumnTableName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(jc)
            End If
            Return jc
        End Function

        ''' <summary>
        ''' Cached per JoinClause wrapper. The first read goes through TearOff, which reuses any
        ''' condition already stored under the column name.
        ''' </summary>
        Public ReadOnly Property NumCapRH_caged() As JoinCondition
            Get
                If Me._NumCapRH_caged_J Is Nothing Then
                    Me._NumCapRH_caged_J = Me.TearOff.NumCapRH_caged
                End If
                Return Me._NumCapRH_caged_J
            End Get
        End Property
        Public ReadOnly Property Data_caged() As JoinCondition
            Get
                If Me._Data_caged_J Is Nothing Then
                    Me._Data_caged_J = Me.TearOff.Data_caged
                End If
                Return Me._Data_caged_J
            End Get
        End Property
        Public ReadOnly Property TipoEnvio_caged() As JoinCondition
            Get
                If Me._TipoEnvio_caged_J Is Nothing Then
                    Me._TipoEnvio_caged_J = Me.TearOff.TipoEnvio_caged
                End If
                Return Me._TipoEnvio_caged_J
            End Get
        End Property
        Public ReadOnly Property DataAdmissao_caged() As JoinCondition
            Get
                If Me._DataAdmissao_caged_J Is Nothing Then
                    Me._DataAdmissao_caged_J = Me.TearOff.DataAdmissao_caged
                End If
                Return Me._DataAdmissao_caged_J
            End Get
        End Property
        Public ReadOnly Property DataEnvio_caged() As JoinCondition
            Get
                If Me._DataEnvio_caged_J Is Nothing Then
                    Me._DataEnvio_caged_J = Me.TearOff.DataEnvio_caged
                End If
                Return Me._DataEnvio_caged_J
            End Get
        End Property
        Public ReadOnly Property UsrEnvio_caged() As JoinCondition
            Get
                If Me._UsrEnvio_caged_J Is Nothing Then
                    Me._UsrEnvio_caged_J = Me.TearOff.UsrEnvio_caged
                End If
                Return Me._UsrEnvio_caged_J
            End Get
        End Property
        Public ReadOnly Property Empresa_Caged() As JoinCondition
            Get
                If Me._Empresa_Caged_J Is Nothing Then
                    Me._Empresa_Caged_J = Me.TearOff.Empresa_Caged
                End If
                Return Me._Empresa_Caged_J
            End Get
        End Property
        Public ReadOnly Property Obra_caged() As JoinCondition
            Get
                If Me._Obra_caged_J Is Nothing Then
                    Me._Obra_caged_J = Me.TearOff.Obra_caged
                End If
                Return Me._Obra_caged_J
            End Get
        End Property
        Public ReadOnly Property SequenciaEtx_caged() As JoinCondition
            Get
                If Me._SequenciaEtx_caged_J Is Nothing Then
                    Me._SequenciaEtx_caged_J = Me.TearOff.SequenciaEtx_caged
                End If
                Return Me._SequenciaEtx_caged_J
            End Get
        End Property
        Public ReadOnly Property Sequencia_caged() As JoinCondition
            Get
                If Me._Sequencia_caged_J Is Nothing Then
                    Me._Sequencia_caged_J = Me.TearOff.Sequencia_caged
                End If
                Return Me._Sequencia_caged_J
            End Get
        End Property

        ''' <summary>
        ''' Each property returns the condition stored under the bare column name, creating one with
        ''' Equal and the table name "CAGED" when none exists. AddJoinCondition with no
        ''' FromJoinClause builds the same bare key, so both routes share one condition per column.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
            Public ReadOnly Property NumCapRH_caged() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCapRH_caged) Then
                        jc = Me._clause.JoinConditions(ColumnNames.NumCapRH_caged)
                    Else
                        jc = New JoinCondition(ColumnNames.NumCapRH_caged, Parameters.NumCapRH_caged, "", WhereParameter.Operand.Equal, False, Nothing, "CAGED")
                        Me._clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property
            Public ReadOnly Property Data_caged() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Data_caged) Then
                        jc = Me._clause.JoinConditions(ColumnNames.Data_caged)
                    Else
                        jc = New JoinCondition(ColumnNames.Data_caged, Parameters.Data_caged, "", WhereParameter.Operand.Equal, False, Nothing, "CAGED")
                        Me._clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property
            Public ReadOnly Property TipoEnvio_caged() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoEnvio_caged) Then
                        jc = Me._clause.JoinConditions(ColumnNames.TipoEnvio_caged)
                    Else
                        jc = New JoinCondition(ColumnNames.TipoEnvio_caged, Parameters.TipoEnvio_caged, "", WhereParameter.Operand.Equal, False, Nothing, "CAGED")
                        Me._clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property
            Public ReadOnly Property DataAdmissao_caged() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAdmissao_caged) Then
                        jc = Me._clause.JoinConditions(ColumnNames.DataAdmissao_caged)
                    Else
                        jc = New JoinCondition(ColumnNames.DataAdmissao_caged, Parameters.DataAdmissao_caged, "", WhereParameter.Operand.Equal, False, Nothing, "CAGED")
                        Me._clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property
            Public ReadOnly Property DataEnvio_caged() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataEnvio_caged) Then
                        jc = Me._clause.JoinConditions(ColumnNames.DataEnvio_caged)
                    Else
                        jc = New JoinCondition(ColumnNames.DataEnvio_caged, Parameters.DataEnvio_caged, "", WhereParameter.Operand.Equal, False, Nothing, "CAGED")
                        Me._clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property
            Public ReadOnly Property UsrEnvio_caged() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrEnvio_caged) Then
                        jc = Me._clause.JoinConditions(ColumnNames.UsrEnvio_caged)
                    Else
                        jc = New JoinCondition(ColumnNames.UsrEnvio_caged, Parameters.UsrEnvio_caged, "", WhereParameter.Operand.Equal, False, Nothing, "CAGED")
                        Me._clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property
            Public ReadOnly Property Empresa_Caged() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_Caged) Then
                        jc = Me._clause.JoinConditions(ColumnNames.Empresa_Caged)
                    Else
                        jc = New JoinCondition(ColumnNames.Empresa_Caged, Parameters.Empresa_Caged, "", WhereParameter.Operand.Equal, False, Nothing, "CAGED")
                        Me._clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property
            Public ReadOnly Property Obra_caged() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_caged) Then
                        jc = Me._clause.JoinConditions(ColumnNames.Obra_caged)
                    Else
                        jc = New JoinCondition(ColumnNames.Obra_caged, Parameters.Obra_caged, "", WhereParameter.Operand.Equal, False, Nothing, "CAGED")
                        Me._clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property
            Public ReadOnly Property SequenciaEtx_caged() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.SequenciaEtx_caged) Then
                        jc = Me._clause.JoinConditions(ColumnNames.SequenciaEtx_caged)
                    Else
                        jc = New JoinCondition(ColumnNames.SequenciaEtx_caged, Parameters.SequenciaEtx_caged, "", WhereParameter.Operand.Equal, False, Nothing, "CAGED")
                        Me._clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property
            Public ReadOnly Property Sequencia_caged() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Sequencia_caged) Then
                        jc = Me._clause.JoinConditions(ColumnNames.Sequencia_caged)
                    Else
                        jc = New JoinCondition(ColumnNames.Sequencia_caged, Parameters.Sequencia_caged, "", WhereParameter.Operand.Equal, False, Nothing, "CAGED")
                        Me._clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Private _clause As JoinParameter
        End Class


        Private _NumCapRH_caged_J As JoinCondition = Nothing
        Private _Data_caged_J As JoinCondition = Nothing
        Private _TipoEnvio_caged_J As JoinCondition = Nothing
        Private _DataAdmissao_caged_J As JoinCondition = Nothing
        Private _DataEnvio_caged_J As JoinCondition = Nothing
        Private _UsrEnvio_caged_J As JoinCondition = Nothing
        Private _Empresa_Caged_J As JoinCondition = Nothing
        Private _Obra_caged_J As JoinCondition = Nothing
        Private _SequenciaEtx_caged_J As JoinCondition = Nothing
        Private _Sequencia_caged_J As JoinCondition = Nothing

        ''' <summary>
        ''' Set once by the constructor and passed on to TearOffJoinParameter, so both objects
        ''' operate on the same JoinConditions.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As JoinClause.TearOffJoinParameter
    End Class

    ''' <summary>
    ''' Join collection handed to the Query. The default Item returns a new JoinClause wrapper on
    ''' each lookup, or Nothing when the alias is not in the list, so callers must check for Nothing
    ''' before they touch a condition.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits ListJoinsParameter
        Public Sub New
            MyBase.New
        End Sub
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As _CAGED.JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    ' A fresh wrapper is made each time and its cache fields start empty, while
                    ' the conditions already in the underlying JoinParameter persist.
                    Return New _CAGED.JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Factory for each column's parameter: the name with "@", the SQL type and the size. Each read
    ''' calls CriaADODBAParameter again, and nothing is stored here. The names, minus "@", serve as
    ''' column names in GetInsertCommand and AddJoinCondition. Size 0 is passed for the fixed-size
    ''' types.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters
        Public Shared ReadOnly Property NumCapRH_caged() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_caged", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Data_caged() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Data_caged", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property TipoEnvio_caged() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoEnvio_caged", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataAdmissao_caged() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAdmissao_caged", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataEnvio_caged() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataEnvio_caged", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UsrEnvio_caged() As UAUADODB.Parameter
            Get
                ' Size 8 is the VarChar length declared for UsrEnvio_caged, and Obra_caged below
                ' uses 5.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrEnvio_caged", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property Empresa_Caged() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_Caged", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Obra_caged() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_caged", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property SequenciaEtx_caged() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@SequenciaEtx_caged", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Sequencia_caged() As UAUADODB.Parameter
            Get
                ' Sequencia_caged is always appended last by CreateParameters, and
                ' GetInsertCommand turns it into the output parameter.
                Return UAUADODBUtil.CriaADODBAParameter("@Sequencia_caged", SqlDbType.Int, 0)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' A COM-visible class whose instance properties return the ColumnNames constants, because
    ''' ColumnNames itself is hidden from COM. ColumnNamesCOM hands out one instance per entity.
    ''' </summary>
    <ComClass()> Public Class CAGEDColumnNames
        Public ReadOnly Property NumCapRH_caged() As String
            Get
                Return ColumnNames.NumCapRH_caged
            End Get
        End Property
        Public ReadOnly Property Data_caged() As String
            Get
                Return ColumnNames.Data_caged
            End Get
        End Property
        Public ReadOnly Property TipoEnvio_caged() As String
            Get
                Return ColumnNames.TipoEnvio_caged
            End Get
        End Property
        Public ReadOnly Property DataAdmissao_caged() As String
            Get
                Return ColumnNames.DataAdmissao_caged
            End Get
        End Property
        Public ReadOnly Property DataEnvio_caged() As String
            Get
                Return ColumnNames.DataEnvio_caged
            End Get
        End Property
        Public ReadOnly Property UsrEnvio_caged() As String
            Get
                Return ColumnNames.UsrEnvio_caged
            End Get
        End Property
        Public ReadOnly Property Empresa_Caged() As String
            Get
                Return ColumnNames.Empresa_Caged
            End Get
        End Property
        Public ReadOnly Property Obra_caged() As String
            Get
                Return ColumnNames.Obra_caged
            End Get
        End Property
        Public ReadOnly Property SequenciaEtx_caged() As String
            Get
                Return ColumnNames.SequenciaEtx_caged
            End Get
        End Property
        Public ReadOnly Property Sequencia_caged() As String
            Get
                Return ColumnNames.Sequencia_caged
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Column-name constants used by IsColumnNull, SetColumnNull, WhereParameter,
    ''' AggregateParameter and the join keys. They must match the literals passed to GetField and
    ''' the strings in GetPrimaryKeyFields and GetInfoData.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames
        Public Const NumCapRH_caged As String = "NumCapRH_caged"
        Public Const Data_caged As String = "Data_caged"
        Public Const TipoEnvio_caged As String = "TipoEnvio_caged"
        Public Const DataAdmissao_caged As String = "DataAdmissao_caged"
        Public Const DataEnvio_caged As String = "DataEnvio_caged"
        Public Const UsrEnvio_caged As String = "UsrEnvio_caged"
        Public Const Empresa_Caged As String = "Empresa_Caged"
        Public Const Obra_caged As String = "Obra_caged"
        Public Const SequenciaEtx_caged As String = "SequenciaEtx_caged"
        Public Const Sequencia_caged As String = "Sequencia_caged"
    End Class


    ''' <summary>
    ''' The single validation entry called by AddNew, Insert and Alter before they touch any row. It
    ''' runs only the not-null check, and Throw rethrows the original exception with its stack
    ''' intact.
    ''' </summary>
    Private Sub ValidaDados(ByVal objCAGEDInfo As CAGEDInfo)
        Try
            ValidaDadosNotNull(objCAGEDInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Sequencia_caged As Int32)

    End Sub

    ''' <summary>
    ''' Collects the names of invalid fields into a comma-terminated list and raises one
    ''' ExceptionValoresInvalidos carrying that list. Only Data_caged is checked: a value equal to
    ''' the date produced by CDate from the midnight literal counts as missing, which gives the list
    ''' "Data_caged,".
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objCAGEDInfo As CAGEDInfo)
        Dim camposInvalidos As String = ""
        Try
            If objCAGEDInfo.Data_caged = CDate("#12:00:00 AM#") Then
                camposInvalidos += "Data_caged,"
            End If
            If camposInvalidos <> "" Then
                Throw (New ExceptionValoresInvalidos("", camposInvalidos))
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies a CAGEDInfo into the loaded rows as an upsert. After validation, if rows are loaded
    ''' it searches for the matching key with FindByPrimaryKey and adds a row only when that search
    ''' ends at EOF; otherwise it overwrites the row it found. When no rows are loaded, it always
    ''' adds a new one.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objCAGEDInfo As CAGEDInfo)

        Try
            ValidaDados(objCAGEDInfo)
            ' Validation runs first, so an invalid Data_caged throws before any row is added or
            ' changed.
            If (Me.RowCount <> 0) Then
                Me.FindByPrimaryKey(objCAGEDInfo)
                If (Me.DefaultView.EOF) Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()

            End If
            ' NumCapRH_caged, Data_caged, TipoEnvio_caged and Empresa_Caged are copied as plain
            ' values, while the other columns copy NULL from the info object by checking
            ' IsColumnNull. Sequencia_caged is never assigned, so a row that was found keeps its
            ' key.
            Me.NumCapRH_caged = objCAGEDInfo.NumCapRH_caged
            Me.Data_caged = objCAGEDInfo.Data_caged
            Me.TipoEnvio_caged = objCAGEDInfo.TipoEnvio_caged
            If (objCAGEDInfo.IsColumnNull(objCAGEDInfo.ColumnNames.DataAdmissao_caged)) Then
                Me.SetColumnNull(objCAGEDInfo.ColumnNames.DataAdmissao_caged)
            Else
                Me.DataAdmissao_caged = objCAGEDInfo.DataAdmissao_caged
            End If
            If (objCAGEDInfo.IsColumnNull(objCAGEDInfo.ColumnNames.DataEnvio_caged)) Then
                Me.SetColumnNull(objCAGEDInfo.ColumnNames.DataEnvio_caged)
            Else
                Me.DataEnvio_caged = objCAGEDInfo.DataEnvio_caged
            End If
            If (objCAGEDInfo.IsColumnNull(objCAGEDInfo.ColumnNames.UsrEnvio_caged)) Then
                Me.SetColumnNull(objCAGEDInfo.ColumnNames.UsrEnvio_caged)
            Else
                Me.UsrEnvio_caged = objCAGEDInfo.UsrEnvio_caged
            End If
            Me.Empresa_Caged = objCAGEDInfo.Empresa_Caged
            If (objCAGEDInfo.IsColumnNull(objCAGEDInfo.ColumnNames.Obra_caged)) Then
                Me.SetColumnNull(objCAGEDInfo.ColumnNames.Obra_caged)
            Else
                Me.Obra_caged = objCAGEDInfo.Obra_caged
            End If
            If (objCAGEDInfo.IsColumnNull(objCAGEDInfo.ColumnNames.SequenciaEtx_caged)) Then
                Me.SetColumnNull(objCAGEDInfo.ColumnNames.SequenciaEtx_caged)
            Else
                Me.SequenciaEtx_caged = objCAGEDInfo.SequenciaEtx_caged
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, hands the info to the base Insert, and then returns Sequencia_caged read from the
    ''' same object. The result is whatever key that call left in objCAGEDInfo. A validation failure
    ''' throws before the base Insert is called.
    ''' </summary>
    Public Function Insert(ByVal objCAGEDInfo As CAGEDInfo) As Int32
        Try
            ValidaDados(objCAGEDInfo)
            MyBase.Insert(objCAGEDInfo)
            Return objCAGEDInfo.Sequencia_caged
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Applies the same validation as Insert before the base Alter. This method does no key lookup
    ''' and copies nothing into the loaded rows.
    ''' </summary>
    Public Sub Alter(ByVal objCAGEDInfo As CAGEDInfo)
        Try
            ValidaDados(objCAGEDInfo)
            MyBase.Alter(objCAGEDInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the key in a new CAGEDInfo that holds only Sequencia_caged and passes it to the
    ''' CAGEDInfo overload, so both Delete overloads end in the same path.
    ''' </summary>
    Public Sub Delete(ByVal Sequencia_caged As Int32)
        Try
            ValidaDELETE(Sequencia_caged)
            Dim objCAGEDInfo As CAGEDInfo = New CAGEDInfo()
            objCAGEDInfo.Sequencia_caged = Sequencia_caged
            Delete(objCAGEDInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base, then keeps the loaded rows in step. If any rows are loaded, it
    ''' saves the position and filter, finds the deleted key, removes that row from the view and
    ''' accepts the change, and finally restores the position and filter.
    ''' </summary>
    Public Sub Delete(ByVal objCAGEDInfo As CAGEDInfo)
        Dim objCAGED As CAGED = New CAGED
        Try
            ValidaDELETE(objCAGEDInfo.Sequencia_caged)
            MyBase.Delete(objCAGEDInfo)
            If (Me.RowCount <> 0) Then
                ' Saved before FindByPrimaryKey because the search moves the cursor.
                ' RestaurarPosicaoFiltro returns the view to the saved state once the row is gone.
                Me.ArmazenarPosicaoEFiltro()
                Dim Info As CAGEDInfo = New CAGEDInfo()
                Info.Sequencia_caged = objCAGEDInfo.Sequencia_caged
                Me.FindByPrimaryKey(Info)
                If (Not Me.DefaultView.EOF) Then
                    ' adAffectCurrent limits both the delete and the accept to the row just found.
                    ' When the key is not among the loaded rows, EOF skips both and the view is
                    ' left as it was.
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
    ''' Builds a CAGEDInfo from the current row only.
    ''' </summary>
    Public Function GetInfoData() As CAGEDInfo
        Dim info As CAGEDInfo = New CAGEDInfo()
        ' Fields are read only when the view is at neither BOF nor EOF. With no current
        ' row, an empty CAGEDInfo is returned.
        If (Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False) Then
            info.NumCapRH_caged = Me.NumCapRH_caged
            info.Data_caged = Me.Data_caged
            info.TipoEnvio_caged = Me.TipoEnvio_caged
            ' Nullable columns are copied only when not NULL, so a NULL leaves that CAGEDInfo
            ' field at its default. The four value columns and the key are copied unconditionally.
            If Not Me.IsColumnNull("DataAdmissao_caged") Then
                info.DataAdmissao_caged = Me.DataAdmissao_caged
            End If
            If Not Me.IsColumnNull("DataEnvio_caged") Then
                info.DataEnvio_caged = Me.DataEnvio_caged
            End If
            If Not Me.IsColumnNull("UsrEnvio_caged") Then
                info.UsrEnvio_caged = Me.UsrEnvio_caged
            End If
            info.Empresa_Caged = Me.Empresa_Caged
            If Not Me.IsColumnNull("Obra_caged") Then
                info.Obra_caged = Me.Obra_caged
            End If
            If Not Me.IsColumnNull("SequenciaEtx_caged") Then
                info.SequenciaEtx_caged = Me.SequenciaEtx_caged
            End If
            info.Sequencia_caged = Me.Sequencia_caged
        End If
        Return info
    End Function
End Class
