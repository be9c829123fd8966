''' <summary>
''' Base entity for the ComissaoDistribuicao table, keyed by CodHrq_cob plus CodCargo_cob plus NumCom_cob.
''' </summary>
Public MustInherit Class _ComissaoDistribuicao
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one UAUADODB.Field slot per column. Every typed property passes its slot to GetField
    ''' together with the column name, so the slot name and the column constant used in each
    ''' accessor must stay paired.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Created on first read of Where and then reused, so the lazily cached WhereParameter objects
    ''' inside it persist across calls until WhereClauseReset clears them.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

    Public Sub New()
        ' Every SQL builder in this class reads QuerySource for the table name: LoadAll,
        ' LoadByPrimaryKey, and the insert, update and delete commands. Changing it here retargets
        ' all of them at once.
        Me.QuerySource = "ComissaoDistribuicao"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Gives filter access to the table's ten columns. Each property yields a WhereParameter that
    ''' compares that column with Equal and registers it on the owning entity's Query under
    ''' QuerySource.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Builds a fresh WhereParameter on every property read and registers it with the query at
        ''' once. Reading the same property twice therefore adds two conditions. The outer
        ''' WhereClause properties go through here only once per column, until they are reset.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' Keeps the owning WhereClause so each property can reach that clause's entity, and
            ''' through it the entity's Query and QuerySource.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' The same three steps repeat for each column below. Pair the ColumnNames constant
            ''' with the Parameters entry of the same column, default the operand to Equal, and add
            ''' the result to the query before returning it, so callers can still change its value
            ''' or operand afterwards.
            ''' </summary>
            Public ReadOnly Property CodHrq_cob() As WhereParameter
                Get
                    ' Parameters.CodHrq_cob is read here, so a new ADODB parameter named
                    ' @CodHrq_cob is created for this condition. The condition does not share a
                    ' parameter object with any command built elsewhere in the class.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodHrq_cob, Parameters.CodHrq_cob, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, so merely reading the property puts
                    ' the condition into the next query. Assigning a value later changes the same
                    ' object that is already in the query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodCargo_cob() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCargo_cob, Parameters.CodCargo_cob, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCom_cob() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCom_cob, Parameters.NumCom_cob, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPrimeiroIntegrante_cob() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPrimeiroIntegrante_cob, Parameters.CodPrimeiroIntegrante_cob, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_cob() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_cob, Parameters.Tipo_cob, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property GerarProcesso_cob() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.GerarProcesso_cob, Parameters.GerarProcesso_cob, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PgtoDireto_cob() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PgtoDireto_cob, Parameters.PgtoDireto_cob, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property GerarComissao_cob() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.GerarComissao_cob, Parameters.GerarComissao_cob, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property RegraLiberacao_cob() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.RegraLiberacao_cob, Parameters.RegraLiberacao_cob, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_cob() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_cob, Parameters.Valor_cob, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Back reference to the WhereClause that created this object. It is set once in the
            ''' constructor and never replaced.
            ''' </summary>
            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Returns the cached parameter when one exists. Only the first read goes through TearOff,
        ''' so only the first read adds a condition to the query. Later reads return the same object
        ''' and add nothing. The other nine properties below follow the same pattern.
        ''' </summary>
        Public ReadOnly Property CodHrq_cob() As WhereParameter
            Get
                ' A Nothing cache means either that the column was never filtered or that
                ' WhereClauseReset has run. In both cases a new condition is registered.
                If _CodHrq_cob_W Is Nothing Then
                    _CodHrq_cob_W = TearOff.CodHrq_cob
                End If
                Return _CodHrq_cob_W
            End Get
        End Property

        Public ReadOnly Property CodCargo_cob() As WhereParameter
            Get
                If _CodCargo_cob_W Is Nothing Then
                    _CodCargo_cob_W = TearOff.CodCargo_cob
                End If
                Return _CodCargo_cob_W
            End Get
        End Property

        Public ReadOnly Property NumCom_cob() As WhereParameter
            Get
                If _NumCom_cob_W Is Nothing Then
                    _NumCom_cob_W = TearOff.NumCom_cob
                End If
                Return _NumCom_cob_W
            End Get
        End Property

        Public ReadOnly Property CodPrimeiroIntegrante_cob() As WhereParameter
            Get
                If _CodPrimeiroIntegrante_cob_W Is Nothing Then
                    _CodPrimeiroIntegrante_cob_W = TearOff.CodPrimeiroIntegrante_cob
                End If
                Return _CodPrimeiroIntegrante_cob_W
            End Get
        End Property

        Public ReadOnly Property Tipo_cob() As WhereParameter
            Get
                If _Tipo_cob_W Is Nothing Then
                    _Tipo_cob_W = TearOff.Tipo_cob
                End If
                Return _Tipo_cob_W
            End Get
        End Property

        Public ReadOnly Property GerarProcesso_cob() As WhereParameter
            Get
                If _GerarProcesso_cob_W Is Nothing Then
                    _GerarProcesso_cob_W = TearOff.GerarProcesso_cob
                End If
                Return _GerarProcesso_cob_W
            End Get
        End Property

        Public ReadOnly Property PgtoDireto_cob() As WhereParameter
            Get
                If _PgtoDireto_cob_W Is Nothing Then
                    _PgtoDireto_cob_W = TearOff.PgtoDireto_cob
                End If
                Return _PgtoDireto_cob_W
            End Get
        End Property

        Public ReadOnly Property GerarComissao_cob() As WhereParameter
            Get
                If _GerarComissao_cob_W Is Nothing Then
                    _GerarComissao_cob_W = TearOff.GerarComissao_cob
                End If
                Return _GerarComissao_cob_W
            End Get
        End Property

        Public ReadOnly Property RegraLiberacao_cob() As WhereParameter
            Get
                If _RegraLiberacao_cob_W Is Nothing Then
                    _RegraLiberacao_cob_W = TearOff.RegraLiberacao_cob
                End If
                Return _RegraLiberacao_cob_W
            End Get
        End Property

        Public ReadOnly Property Valor_cob() As WhereParameter
            Get
                If _Valor_cob_W Is Nothing Then
                    _Valor_cob_W = TearOff.Valor_cob
                End If
                Return _Valor_cob_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column. A non-Nothing slot means a condition for that column is
        ''' already in the entity's query, so the slots must be cleared together with the query's
        ''' where list to stay consistent.
        ''' </summary>
        Private _CodHrq_cob_W As WhereParameter = Nothing
        Private _CodCargo_cob_W As WhereParameter = Nothing
        Private _NumCom_cob_W As WhereParameter = Nothing
        Private _CodPrimeiroIntegrante_cob_W As WhereParameter = Nothing
        Private _Tipo_cob_W As WhereParameter = Nothing
        Private _GerarProcesso_cob_W As WhereParameter = Nothing
        Private _PgtoDireto_cob_W As WhereParameter = Nothing
        Private _GerarComissao_cob_W As WhereParameter = Nothing
        Private _RegraLiberacao_cob_W As WhereParameter = Nothing
        Private _Valor_cob_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears all ten cached parameters and then flushes the query's where parameters. Doing
        ''' only one of the two would leave stale state: either cached objects that are no longer in
        ''' the query, or query conditions with no cached handle. The next property read would then
        ''' skip or duplicate a condition.
        ''' </summary>
        Public Sub WhereClauseReset()
            _CodHrq_cob_W = Nothing
            _CodCargo_cob_W = Nothing
            _NumCom_cob_W = Nothing
            _CodPrimeiroIntegrante_cob_W = Nothing
            _Tipo_cob_W = Nothing
            _GerarProcesso_cob_W = Nothing
            _PgtoDireto_cob_W = Nothing
            _GerarComissao_cob_W = Nothing
            _RegraLiberacao_cob_W = Nothing
            _Valor_cob_W = Nothing
            ' Runs after the caches are cleared, so the next access to any column property builds
            ' and registers a fresh parameter.
            Me._entity.Query.FlushWhereParameters()
        End Sub

        ''' <summary>
        ''' The entity supplies both the Query that collects conditions and the QuerySource used as
        ''' the table key when registering them.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off is created once per WhereClause and reused. Its properties still add a new
        ''' condition on every read, so repeated direct use of TearOff can add several conditions
        ''' for the same column.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter
        Private _entity As BusinessEntity
    End Class
#End Region

    ''' <summary>
    ''' Loads every row of the table by passing a plain SELECT of all columns to LoadFromSql. No
    ''' parameters are involved, and the Boolean result comes straight from the base call.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

    ''' <summary>
    ''' Loads the single row matching the three-part key. The ListDictionary maps each parameter
    ''' object to its value. The SQL text is a parameter declaration prefix followed by a SELECT
    ''' whose WHERE clause comes from GetWherePrimaryKey. Both the text and the values go to
    ''' LoadFromSql.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodHrq_cob As Integer, ByVal CodCargo_cob As String, ByVal NumCom_cob As Integer) As Boolean
        ' Insertion order here is CodHrq_cob, CodCargo_cob, NumCom_cob. This matches the order of
        ' GetPrimaryKeyFields and GetDeleteCommand, which keeps the key handling consistent across
        ' load and delete.
        Dim parameters As ListDictionary = New ListDictionary()
        parameters.Add(_ComissaoDistribuicao.Parameters.CodHrq_cob, CodHrq_cob)
        parameters.Add(_ComissaoDistribuicao.Parameters.CodCargo_cob, CodCargo_cob)
        parameters.Add(_ComissaoDistribuicao.Parameters.NumCom_cob, NumCom_cob)
        ' The declaration text is built from the same dictionary later handed to LoadFromSql, so
        ' the declared names and the bound values come from one source.
        Dim _sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' The string is appended to the declaration prefix rather than replacing it. Assigning
        ' with = here would drop the parameter declarations that the WHERE clause's names rely on.
        _sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        ' Uses the overload that takes the parameter dictionary, so the three key values are bound
        ' to the statement rather than written into the SQL text.
        Return MyBase.LoadFromSql(_sql, parameters)
    End Function

    ''' <summary>
    ''' Created on first call to ColumnNamesCOM and then reused for the life of this entity.
    ''' </summary>
    Private _columnNamesCOM As ComissaoDistribuicaoColumnNames = Nothing
    ''' <summary>
    ''' Returns one shared instance of the object form of the column names. This lets callers read
    ''' the names through instance properties instead of the ColumnNames constants.
    ''' </summary>
    Public Function ColumnNamesCOM() As ComissaoDistribuicaoColumnNames
        If _columnNamesCOM Is Nothing Then _columnNamesCOM = New ComissaoDistribuicaoColumnNames
        Return _columnNamesCOM
    End Function

    ''' <summary>
    ''' Typed accessors for each column. GetField resolves the storage from the MyFields slot and
    ''' the column name, and GetInteger or SetInteger converts it. The s_ properties further down
    ''' call these setters after parsing text.
    ''' </summary>
    Public Overridable Property CodHrq_cob As Integer
        Get
            ' The value comes from the current row. If the column is null, the result depends on
            ' GetInteger. Use s_CodHrq_cob or IsColumnNull to tell null apart from a stored value.
            Return MyBase.GetInteger(MyBase.GetField(fields._CodHrq_cob, ColumnNames.CodHrq_cob))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields._CodHrq_cob, ColumnNames.CodHrq_cob), Value)
        End Set
    End Property

    ''' <summary>
    ''' String counterpart of the key columns. It is bound as VarChar in Parameters and passed as a
    ''' String in LoadByPrimaryKey.
    ''' </summary>
    Public Overridable Property CodCargo_cob As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._CodCargo_cob, ColumnNames.CodCargo_cob))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._CodCargo_cob, ColumnNames.CodCargo_cob), Value)
        End Set
    End Property

    Public Overridable Property NumCom_cob As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields._NumCom_cob, ColumnNames.NumCom_cob))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields._NumCom_cob, ColumnNames.NumCom_cob), Value)
        End Set
    End Property

    Public Overridable Property CodPrimeiroIntegrante_cob As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields._CodPrimeiroIntegrante_cob, ColumnNames.CodPrimeiroIntegrante_cob))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields._CodPrimeiroIntegrante_cob, ColumnNames.CodPrimeiroIntegrante_cob), Value)
        End Set
    End Property

    Public Overridable Property Tipo_cob As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields._Tipo_cob, ColumnNames.Tipo_cob))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields._Tipo_cob, ColumnNames.Tipo_cob), Value)
        End Set
    End Property

    Public Overridable Property GerarProcesso_cob As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields._GerarProcesso_cob, ColumnNames.GerarProcesso_cob))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields._GerarProcesso_cob, ColumnNames.GerarProcesso_cob), Value)
        End Set
    End Property

    Public Overridable Property PgtoDireto_cob As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields._PgtoDireto_cob, ColumnNames.PgtoDireto_cob))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields._PgtoDireto_cob, ColumnNames.PgtoDireto_cob), Value)
        End Set
    End Property

    ''' <summary>
    ''' Exposed as Boolean to match SqlDbType.Bit in Parameters.GerarComissao_cob.
    ''' </summary>
    Public Overridable Property GerarComissao_cob As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields._GerarComissao_cob, ColumnNames.GerarComissao_cob))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields._GerarComissao_cob, ColumnNames.GerarComissao_cob), Value)
        End Set
    End Property

    Public Overridable Property RegraLiberacao_cob As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields._RegraLiberacao_cob, ColumnNames.RegraLiberacao_cob))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields._RegraLiberacao_cob, ColumnNames.RegraLiberacao_cob), Value)
        End Set
    End Property

    ''' <summary>
    ''' Exposed as Double to match SqlDbType.Float in Parameters.Valor_cob.
    ''' </summary>
    Public Overridable Property Valor_cob As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields._Valor_cob, ColumnNames.Valor_cob))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields._Valor_cob, ColumnNames.Valor_cob), Value)
        End Set
    End Property

    ''' <summary>
    ''' Text view of the column. A null column reads as an empty string, and assigning an empty
    ''' string sets the column to null. For example, setting "" calls SetColumnNull, and a later
    ''' read returns "" again. Setting "42" goes through SetIntegerAsString and then the typed
    ''' CodHrq_cob setter.
    ''' </summary>
    Public Overridable Property s_CodHrq_cob As String
        Get
            ' The null check comes first, so GetIntegerAsString is only reached for a column that
            ' holds a value.
            If MyBase.IsColumnNull(ColumnNames.CodHrq_cob) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._CodHrq_cob, ColumnNames.CodHrq_cob))
            End If
        End Get
        Set(ByVal Value As String)
            ' Only an exact empty string means null. Any other text, including whitespace, goes to
            ' the conversion branch.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodHrq_cob)
            Else
                ' Parsing is left to SetIntegerAsString. Its result is then assigned through the
                ' typed property, so the write follows the same GetField and SetInteger path as a
                ' direct assignment.
                Me.CodHrq_cob = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same empty-means-null rule as the numeric columns. For this String column, that means an
    ''' empty value can never be stored as text through s_CodCargo_cob. It becomes null instead.
    ''' </summary>
    Public Overridable Property s_CodCargo_cob As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodCargo_cob) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._CodCargo_cob, ColumnNames.CodCargo_cob))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodCargo_cob)
            Else
                Me.CodCargo_cob = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumCom_cob As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumCom_cob) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._NumCom_cob, ColumnNames.NumCom_cob))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumCom_cob)
            Else
                Me.NumCom_cob = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodPrimeiroIntegrante_cob As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodPrimeiroIntegrante_cob) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._CodPrimeiroIntegrante_cob, ColumnNames.CodPrimeiroIntegrante_cob))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodPrimeiroIntegrante_cob)
            Else
                Me.CodPrimeiroIntegrante_cob = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte version of the text mapping. Non-empty text is converted by SetByteAsString before the
    ''' typed Tipo_cob setter stores it.
    ''' </summary>
    Public Overridable Property s_Tipo_cob As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Tipo_cob) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields._Tipo_cob, ColumnNames.Tipo_cob))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Tipo_cob)
            Else
                Me.Tipo_cob = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_GerarProcesso_cob As String
        Get
            If MyBase.IsColumnNull(ColumnNames.GerarProcesso_cob) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields._GerarProcesso_cob, ColumnNames.GerarProcesso_cob))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.GerarProcesso_cob)
            Else
                Me.GerarProcesso_cob = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_PgtoDireto_cob As String
        Get
            If MyBase.IsColumnNull(ColumnNames.PgtoDireto_cob) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields._PgtoDireto_cob, ColumnNames.PgtoDireto_cob))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.PgtoDireto_cob)
            Else
                Me.PgtoDireto_cob = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean version of the text mapping. The text forms accepted and produced are those of
    ''' SetBooleanAsString and GetBooleanAsString.
    ''' </summary>
    Public Overridable Property s_GerarComissao_cob As String
        Get
            If MyBase.IsColumnNull(ColumnNames.GerarComissao_cob) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields._GerarComissao_cob, ColumnNames.GerarComissao_cob))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.GerarComissao_cob)
            Else
                Me.GerarComissao_cob = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_RegraLiberacao_cob As String
        Get
            If MyBase.IsColumnNull(ColumnNames.RegraLiberacao_cob) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields._RegraLiberacao_cob, ColumnNames.RegraLiberacao_cob))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.RegraLiberacao_cob)
            Else
                Me.RegraLiberacao_cob = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double version of the text mapping. Formatting on read is done by GetDoubleAsString, and
    ''' parsing on write by SetDoubleAsString.
    ''' </summary>
    Public Overridable Property s_Valor_cob As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Valor_cob) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields._Valor_cob, ColumnNames.Valor_cob))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Valor_cob)
            Else
                ' Assigns through Valor_cob, so the parsed Double is stored by SetDouble under the
                ' Valor_cob column.
                Me.Valor_cob = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Entry point for building filters. The first read creates a WhereClause bound to this entity,
    ''' and later reads return that same clause together with its cached conditions.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then _whereClause = New WhereClause(Me)
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Factory for the ADODB parameters of each column. Each name is "@" plus the column name, and
    ''' GetInsertCommand removes the "@" to recover the column list. Renaming a parameter without
    ''' the matching column would therefore break inserts.
    ''' </summary>
    Public Class Parameters

        ''' <summary>
        ''' CriaADODBAParameter is called on each read, with SqlDbType.Int and size 0. Callers such
        ''' as CreateParameters and the where clause each read the property on their own.
        ''' </summary>
        Public Shared ReadOnly Property CodHrq_cob As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodHrq_cob", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodCargo_cob As UAUADODB.Parameter
            Get
                ' Declared as VarChar with size 0, the same size argument used for every parameter
                ' in this class.
                Return UAUADODBUtil.CriaADODBAParameter("@CodCargo_cob", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumCom_cob As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCom_cob", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodPrimeiroIntegrante_cob As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodPrimeiroIntegrante_cob", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_cob As UAUADODB.Parameter
            Get
                ' TinyInt here matches the Byte properties. The same holds for GerarProcesso_cob,
                ' PgtoDireto_cob and RegraLiberacao_cob.
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_cob", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property GerarProcesso_cob As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@GerarProcesso_cob", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PgtoDireto_cob As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PgtoDireto_cob", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property GerarComissao_cob As UAUADODB.Parameter
            Get
                ' Bit matches the Boolean property GerarComissao_cob.
                Return UAUADODBUtil.CriaADODBAParameter("@GerarComissao_cob", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property RegraLiberacao_cob As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@RegraLiberacao_cob", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Valor_cob As UAUADODB.Parameter
            Get
                ' Float matches the Double property Valor_cob.
                Return UAUADODBUtil.CriaADODBAParameter("@Valor_cob", SqlDbType.Float, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Exposes the column names as instance properties, each returning the matching ColumnNames
    ''' constant. The class is marked ComClass, whereas ColumnNames below is marked
    ''' ComVisible(False).
    ''' </summary>
    <ComClass()> _
    Public Class ComissaoDistribuicaoColumnNames

        Public ReadOnly Property CodHrq_cob As String
            Get
                Return ColumnNames.CodHrq_cob
            End Get
        End Property

        Public ReadOnly Property CodCargo_cob As String
            Get
                Return ColumnNames.CodCargo_cob
            End Get
        End Property

        Public ReadOnly Property NumCom_cob As String
            Get
                Return ColumnNames.NumCom_cob
            End Get
        End Property

        Public ReadOnly Property CodPrimeiroIntegrante_cob As String
            Get
                Return ColumnNames.CodPrimeiroIntegrante_cob
            End Get
        End Property

        Public ReadOnly Property Tipo_cob As String
            Get
                Return ColumnNames.Tipo_cob
            End Get
        End Property

        Public ReadOnly Property GerarProcesso_cob As String
            Get
                Return ColumnNames.GerarProcesso_cob
            End Get
        End Property

        Public ReadOnly Property PgtoDireto_cob As String
            Get
                Return ColumnNames.PgtoDireto_cob
            End Get
        End Property

        Public ReadOnly Property GerarComissao_cob As String
            Get
                Return ColumnNames.GerarComissao_cob
            End Get
        End Property

        Public ReadOnly Property RegraLiberacao_cob As String
            Get
                Return ColumnNames.RegraLiberacao_cob
            End Get
        End Property

        Public ReadOnly Property Valor_cob As String
            Get
                Return ColumnNames.Valor_cob
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Column names as constants. They are used by the accessors, the null checks, the where
    ''' conditions and ComissaoDistribuicaoColumnNames. Each constant's text equals its column name.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        ''' <summary>
        ''' The first three constants name the primary key columns, matching the string literals in
        ''' GetPrimaryKeyFields.
        ''' </summary>
        Public Const CodHrq_cob As String = "CodHrq_cob"
        Public Const CodCargo_cob As String = "CodCargo_cob"
        Public Const NumCom_cob As String = "NumCom_cob"
        Public Const CodPrimeiroIntegrante_cob As String = "CodPrimeiroIntegrante_cob"
        Public Const Tipo_cob As String = "Tipo_cob"
        Public Const GerarProcesso_cob As String = "GerarProcesso_cob"
        Public Const PgtoDireto_cob As String = "PgtoDireto_cob"
        Public Const GerarComissao_cob As String = "GerarComissao_cob"
        Public Const RegraLiberacao_cob As String = "RegraLiberacao_cob"
        Public Const Valor_cob As String = "Valor_cob"
    End Class

    ''' <summary>
    ''' Private storage layout with one Field per column. It is only reached through the fields
    ''' instance declared at the top of the class.
    ''' </summary>
    Private Class MyFields
        Public _CodHrq_cob As UAUADODB.Field
        Public _CodCargo_cob As UAUADODB.Field
        Public _NumCom_cob As UAUADODB.Field
        Public _CodPrimeiroIntegrante_cob As UAUADODB.Field
        Public _Tipo_cob As UAUADODB.Field
        Public _GerarProcesso_cob As UAUADODB.Field
        Public _PgtoDireto_cob As UAUADODB.Field
        Public _GerarComissao_cob As UAUADODB.Field
        Public _RegraLiberacao_cob As UAUADODB.Field
        Public _Valor_cob As UAUADODB.Field
    End Class

    ''' <summary>
    ''' Builds an INSERT from the same ten parameters that CreateParameters appends. Column names
    ''' come from the parameter names with "@" removed, and each column gets a positional "?"
    ''' placeholder.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim FieldNames As Text.StringBuilder = New Text.StringBuilder()
        Dim FieldValues As Text.StringBuilder = New Text.StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' The parameters must be appended before the loop, because the column list is derived
        ' entirely from them. Their order sets both the column order and the order in which values
        ' bind to the placeholders.
        Me.CreateParameters(cmd)
        ' Each pass adds one bracketed column and one placeholder, each followed by a comma. With
        ' ten parameters this gives ten columns and "?,?,?,?,?,?,?,?,?,?,".
        For Each p As UAUADODB.Parameter In cmd.Parameters
            ' Replace removes every "@" in the name, not just the first. For example, "@Valor_cob"
            ' becomes "[Valor_cob],". This relies on the parameter names in the Parameters class
            ' being "@" plus the exact column name.
            FieldNames.Append("[" + p.Name.Replace("@", "") + "],")
            FieldValues.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma. For example,
        ' "[CodHrq_cob],[CodCargo_cob]," becomes "[CodHrq_cob],[CodCargo_cob]". This needs at
        ' least one parameter, which CreateParameters guarantees by always appending ten.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})", Me.QuerySource, FieldNames.ToString(0, FieldNames.Length - 1), FieldValues.ToString(0, FieldValues.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' Attaches the full parameter set and lets GetSQLUpdate produce the statement text from that
    ''' collection, so the update sees the same ten parameters as the insert.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        ' GetSQLUpdate receives the parameters already appended, so CreateParameters must run
        ' first.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Binds only the three key parameters. The text is their declaration followed by a DELETE
    ''' restricted by GetWherePrimaryKey, so exactly the key columns identify the row.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' The append order, CodHrq_cob, CodCargo_cob, NumCom_cob, is the same key order used by
        ' LoadByPrimaryKey and GetPrimaryKeyFields.
        cmd.Parameters.Append(Parameters.CodHrq_cob)
        cmd.Parameters.Append(Parameters.CodCargo_cob)
        cmd.Parameters.Append(Parameters.NumCom_cob)
        ' The command text is first set to the declaration built from the appended parameters, so
        ' those parameters must already be in cmd before this call.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' Appended with += so that the parameter declarations stay ahead of the DELETE statement.
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' Appends all ten column parameters in a fixed order: the three key columns first, then the
    ''' other seven. The INSERT's column and placeholder order follows this sequence exactly.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.CodHrq_cob)
        cmd.Parameters.Append(Parameters.CodCargo_cob)
        cmd.Parameters.Append(Parameters.NumCom_cob)
        cmd.Parameters.Append(Parameters.CodPrimeiroIntegrante_cob)
        cmd.Parameters.Append(Parameters.Tipo_cob)
        cmd.Parameters.Append(Parameters.GerarProcesso_cob)
        cmd.Parameters.Append(Parameters.PgtoDireto_cob)
        cmd.Parameters.Append(Parameters.GerarComissao_cob)
        cmd.Parameters.Append(Parameters.RegraLiberacao_cob)
        cmd.Parameters.Append(Parameters.Valor_cob)
    End Sub

    ''' <summary>
    ''' Names the three key columns in the same order that the key parameters are appended elsewhere
    ''' in this class.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"CodHrq_cob", "CodCargo_cob", "NumCom_cob"}
    End Function

    ''' <summary>
    ''' Starts a new row through the base AddNew and copies the Info object into it column by
    ''' column. A column that is null in the source is explicitly set to null here instead of being
    ''' given a typed default.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objComissaoDistribuicaoInfo As ComissaoDistribuicaoInfo)
        ' The row must exist before any setter or SetColumnNull runs, because every assignment
        ' below writes to the current row.
        MyBase.AddNew()
        ' Each column is checked separately, so a partly filled Info object yields a row where
        ' only the populated columns hold values. The nine blocks that follow repeat this per
        ' column.
        If objComissaoDistribuicaoInfo.IsColumnNull(ColumnNames.CodHrq_cob) Then
            Me.SetColumnNull(ColumnNames.CodHrq_cob)
        Else
            Me.CodHrq_cob = objComissaoDistribuicaoInfo.CodHrq_cob
        End If
        If objComissaoDistribuicaoInfo.IsColumnNull(ColumnNames.CodCargo_cob) Then
            Me.SetColumnNull(ColumnNames.CodCargo_cob)
        Else
            Me.CodCargo_cob = objComissaoDistribuicaoInfo.CodCargo_cob
        End If
        If objComissaoDistribuicaoInfo.IsColumnNull(ColumnNames.NumCom_cob) Then
            Me.SetColumnNull(ColumnNames.NumCom_cob)
        Else
            Me.NumCom_cob = objComissaoDistribuicaoInfo.NumCom_cob
        End If
        If objComissaoDistribuicaoInfo.IsColumnNull(ColumnNames.CodPrimeiroIntegrante_cob) Then
            Me.SetColumnNull(ColumnNames.CodPrimeiroIntegrante_cob)
        Else
            Me.CodPrimeiroIntegrante_cob = objComissaoDistribuicaoInfo.CodPrimeiroIntegrante_cob
        End If
        If objComissaoDistribuicaoInfo.IsColumnNull(ColumnNames.Tipo_cob) Then
            Me.SetColumnNull(ColumnNames.Tipo_cob)
        Else
            Me.Tipo_cob = objComissaoDistribuicaoInfo.Tipo_cob
        End If
        If objComissaoDistribuicaoInfo.IsColumnNull(ColumnNames.GerarProcesso_cob) Then
            Me.SetColumnNull(ColumnNames.GerarProcesso_cob)
        Else
            Me.GerarProcesso_cob = objComissaoDistribuicaoInfo.GerarProcesso_cob
        End If
        If objComissaoDistribuicaoInfo.IsColumnNull(ColumnNames.PgtoDireto_cob) Then
            Me.SetColumnNull(ColumnNames.PgtoDireto_cob)
        Else
            Me.PgtoDireto_cob = objComissaoDistribuicaoInfo.PgtoDireto_cob
        End If
        If objComissaoDistribuicaoInfo.IsColumnNull(ColumnNames.GerarComissao_cob) Then
            Me.SetColumnNull(ColumnNames.GerarComissao_cob)
        Else
            Me.GerarComissao_cob = objComissaoDistribuicaoInfo.GerarComissao_cob
        End If
        If objComissaoDistribuicaoInfo.IsColumnNull(ColumnNames.RegraLiberacao_cob) Then
            Me.SetColumnNull(ColumnNames.RegraLiberacao_cob)
        Else
            Me.RegraLiberacao_cob = objComissaoDistribuicaoInfo.RegraLiberacao_cob
        End If
        ' The last column copied. After this the new row mirrors the Info object's values and
        ' nulls for all ten columns.
        If objComissaoDistribuicaoInfo.IsColumnNull(ColumnNames.Valor_cob) Then
            Me.SetColumnNull(ColumnNames.Valor_cob)
        Else
            Me.Valor_cob = objComissaoDistribuicaoInfo.Valor_cob
        End If
    End Sub

    ''' <summary>
    ''' Passes the Info object to the base Insert. The Alter and Delete overloads below pass their
    ''' Info object to the base Alter and Delete in the same way.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objComissaoDistribuicaoInfo As ComissaoDistribuicaoInfo)
        MyBase.Insert(objComissaoDistribuicaoInfo)
    End Sub

    Public Overloads Sub Alter(ByVal objComissaoDistribuicaoInfo As ComissaoDistribuicaoInfo)
        MyBase.Alter(objComissaoDistribuicaoInfo)
    End Sub

    Public Overloads Sub Delete(ByVal objComissaoDistribuicaoInfo As ComissaoDistribuicaoInfo)
        MyBase.Delete(objComissaoDistribuicaoInfo)
    End Sub

    ''' <summary>
    ''' Copies the current row into a new Info object. When there are no rows or the cursor is at
    ''' EOF, the object is returned with nothing assigned, so callers get an Info object either way.
    ''' </summary>
    Public Function GetInfoData() As ComissaoDistribuicaoInfo
        Dim objComissaoDistribuicaoInfo As ComissaoDistribuicaoInfo = New ComissaoDistribuicaoInfo
        ' Guards against reading from an empty result or from past the last row. Both cases skip
        ' all column reads.
        If Not (Me.RowCount = 0 OrElse Me.EOF) Then
            ' Only non-null columns are assigned. A null column leaves the Info property
            ' untouched, so it keeps whatever null or default state the new
            ' ComissaoDistribuicaoInfo starts with.
            If Not Me.IsColumnNull(ColumnNames.CodHrq_cob) Then objComissaoDistribuicaoInfo.CodHrq_cob = Me.CodHrq_cob
            If Not Me.IsColumnNull(ColumnNames.CodCargo_cob) Then objComissaoDistribuicaoInfo.CodCargo_cob = Me.CodCargo_cob
            If Not Me.IsColumnNull(ColumnNames.NumCom_cob) Then objComissaoDistribuicaoInfo.NumCom_cob = Me.NumCom_cob
            If Not Me.IsColumnNull(ColumnNames.CodPrimeiroIntegrante_cob) Then objComissaoDistribuicaoInfo.CodPrimeiroIntegrante_cob = Me.CodPrimeiroIntegrante_cob
            If Not Me.IsColumnNull(ColumnNames.Tipo_cob) Then objComissaoDistribuicaoInfo.Tipo_cob = Me.Tipo_cob
            If Not Me.IsColumnNull(ColumnNames.GerarProcesso_cob) Then objComissaoDistribuicaoInfo.GerarProcesso_cob = Me.GerarProcesso_cob
            If Not Me.IsColumnNull(ColumnNames.PgtoDireto_cob) Then objComissaoDistribuicaoInfo.PgtoDireto_cob = Me.PgtoDireto_cob
            If Not Me.IsColumnNull(ColumnNames.GerarComissao_cob) Then objComissaoDistribuicaoInfo.GerarComissao_cob = Me.GerarComissao_cob
            If Not Me.IsColumnNull(ColumnNames.RegraLiberacao_cob) Then objComissaoDistribuicaoInfo.RegraLiberacao_cob = Me.RegraLiberacao_cob
            If Not Me.IsColumnNull(ColumnNames.Valor_cob) Then objComissaoDistribuicaoInfo.Valor_cob = Me.Valor_cob
        End If
        ' The result is a new object. Changing it does not touch the entity's row until it is
        ' passed back through AddNew, Insert, Alter or Delete.
        Return objComissaoDistribuicaoInfo
    End Function

End Class
