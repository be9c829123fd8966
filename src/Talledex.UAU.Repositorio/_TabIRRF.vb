''' <summary>
''' Base entity for the TabIRRF table, keyed by DataInicioVig_IR plus Tipo_IR plus Aliquota_IR.
''' </summary>
Public MustInherit Class _TabIRRF
    Inherits SqlClientEntity

    ''' <summary>
    ''' Per-instance holder with one UAUADODB.Field slot per column. Each typed property hands its
    ''' slot, together with the column name, to GetField.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Created on first read of Where and then reused, so every filter built through Where on this
    ''' entity goes into the same WhereClause.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

    Public Sub New()
        ' Every SQL string built in this class uses this table name. The WhereParameter objects
        ' are also registered under it in the entity's Query, so it must be set before Where,
        ' LoadAll or any command builder runs.
        Me.QuerySource = "TabIRRF"
    End Sub

    ''' <summary>
    ''' Only delegates. AddNew(TabIRRFInfo) calls MyBase.AddNew directly, so a subclass override of
    ''' this method is not run by that overload.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Per-entity filter builder with one cached WhereParameter per column. Reading a column
    ''' property registers an equality condition on the entity's Query. WhereClauseReset clears both
    ''' the cache and the Query's registered conditions.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Uncached factory behind WhereClause. Each property read builds a new Equal condition and
        ''' registers it on the owning entity's Query immediately, so reading the same property
        ''' twice adds two conditions.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' The value parameter comes from Parameters.Aliquota_IR, which builds a fresh
            ''' parameter on each call, so no two conditions share a parameter object. The operand
            ''' starts as Equal.
            ''' </summary>
            Public ReadOnly Property Aliquota_IR() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Aliquota_IR, Parameters.Aliquota_IR, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern as Aliquota_IR. Registration happens as a side effect of the read, even
            ''' if the caller discards the returned parameter.
            ''' </summary>
            Public ReadOnly Property ValorLimite_IR() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorLimite_IR, Parameters.ValorLimite_IR, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorDeducao_IR() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorDeducao_IR, Parameters.ValorDeducao_IR, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorInferior_IR() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorInferior_IR, Parameters.ValorInferior_IR, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_IR() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_IR, Parameters.UsrAlt_IR, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_IR() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_IR, Parameters.DataAlt_IR, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Ultima_IR() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Ultima_IR, Parameters.Ultima_IR, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' One of the three key columns. Filtering on DataInicioVig_IR, Tipo_IR and Aliquota_IR
            ''' together reaches the same columns that LoadByPrimaryKey matches.
            ''' </summary>
            Public ReadOnly Property DataInicioVig_IR() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataInicioVig_IR, Parameters.DataInicioVig_IR, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_IR() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_IR, Parameters.Tipo_IR, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Back-reference used to reach the owning entity's Query and QuerySource.
            ''' </summary>
            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Unlike the TearOff getter, this one registers the condition only on the first read.
        ''' Later reads return the same WhereParameter, so a caller can set its value and operand
        ''' across several statements without adding extra conditions.
        ''' </summary>
        Public ReadOnly Property Aliquota_IR() As WhereParameter
            Get
                If _Aliquota_IR_W Is Nothing Then
                    _Aliquota_IR_W = TearOff.Aliquota_IR
                End If
                Return _Aliquota_IR_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching as Aliquota_IR. After WhereClauseReset the field is Nothing again, so the
        ''' next read registers a new condition.
        ''' </summary>
        Public ReadOnly Property ValorLimite_IR() As WhereParameter
            Get
                If _ValorLimite_IR_W Is Nothing Then
                    _ValorLimite_IR_W = TearOff.ValorLimite_IR
                End If
                Return _ValorLimite_IR_W
            End Get
        End Property

        Public ReadOnly Property ValorDeducao_IR() As WhereParameter
            Get
                If _ValorDeducao_IR_W Is Nothing Then
                    _ValorDeducao_IR_W = TearOff.ValorDeducao_IR
                End If
                Return _ValorDeducao_IR_W
            End Get
        End Property

        Public ReadOnly Property ValorInferior_IR() As WhereParameter
            Get
                If _ValorInferior_IR_W Is Nothing Then
                    _ValorInferior_IR_W = TearOff.ValorInferior_IR
                End If
                Return _ValorInferior_IR_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_IR() As WhereParameter
            Get
                If _UsrAlt_IR_W Is Nothing Then
                    _UsrAlt_IR_W = TearOff.UsrAlt_IR
                End If
                Return _UsrAlt_IR_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_IR() As WhereParameter
            Get
                If _DataAlt_IR_W Is Nothing Then
                    _DataAlt_IR_W = TearOff.DataAlt_IR
                End If
                Return _DataAlt_IR_W
            End Get
        End Property

        Public ReadOnly Property Ultima_IR() As WhereParameter
            Get
                If _Ultima_IR_W Is Nothing Then
                    _Ultima_IR_W = TearOff.Ultima_IR
                End If
                Return _Ultima_IR_W
            End Get
        End Property

        ''' <summary>
        ''' Cached like the other columns. Reading DataInicioVig_IR, Tipo_IR and Aliquota_IR yields
        ''' three separate registered conditions on the Query.
        ''' </summary>
        Public ReadOnly Property DataInicioVig_IR() As WhereParameter
            Get
                If _DataInicioVig_IR_W Is Nothing Then
                    _DataInicioVig_IR_W = TearOff.DataInicioVig_IR
                End If
                Return _DataInicioVig_IR_W
            End Get
        End Property

        Public ReadOnly Property Tipo_IR() As WhereParameter
            Get
                If _Tipo_IR_W Is Nothing Then
                    _Tipo_IR_W = TearOff.Tipo_IR
                End If
                Return _Tipo_IR_W
            End Get
        End Property

        ''' <summary>
        ''' Cache fields start as Nothing. The "Is Nothing" test in each property getter depends on
        ''' this to decide when to register.
        ''' </summary>
        Private _Aliquota_IR_W As WhereParameter = Nothing
        Private _ValorLimite_IR_W As WhereParameter = Nothing
        Private _ValorDeducao_IR_W As WhereParameter = Nothing
        Private _ValorInferior_IR_W As WhereParameter = Nothing
        Private _UsrAlt_IR_W As WhereParameter = Nothing
        Private _DataAlt_IR_W As WhereParameter = Nothing
        Private _Ultima_IR_W As WhereParameter = Nothing
        Private _DataInicioVig_IR_W As WhereParameter = Nothing
        Private _Tipo_IR_W As WhereParameter = Nothing

        ''' <summary>
        ''' The cache fields and the Query's registered parameters must be cleared together. If only
        ''' the cache were cleared, the next property read would register a second condition for the
        ''' same column. If only the Query were flushed, the cached parameters would no longer be in
        ''' the query.
        ''' </summary>
        Public Sub WhereClauseReset()
            _Aliquota_IR_W = Nothing
            _ValorLimite_IR_W = Nothing
            _ValorDeducao_IR_W = Nothing
            _ValorInferior_IR_W = Nothing
            _UsrAlt_IR_W = Nothing
            _DataAlt_IR_W = Nothing
            _Ultima_IR_W = Nothing
            _DataInicioVig_IR_W = Nothing
            _Tipo_IR_W = Nothing
            Me._entity.Query.FlushWhereParameters()
        End Sub

        ''' <summary>
        ''' Keeps the entity only to reach its Query and QuerySource. The WhereClause does not run
        ''' any query itself.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created lazily and reused for this WhereClause. Its properties are still uncached, so
        ''' going through TearOff directly always adds a new condition.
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
    ''' Loads every row with no parameters. The table name is appended without square brackets,
    ''' unlike in LoadByPrimaryKey and the command builders.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

    ''' <summary>
    ''' The argument order matches GetPrimaryKeyFields (DataInicioVig_IR, Tipo_IR, Aliquota_IR). The
    ''' same three parameter names appear in the declaration prefix and in the WHERE text from
    ''' GetWherePrimaryKey.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal DataInicioVig_IR As DateTime, ByVal Tipo_IR As Byte, ByVal Aliquota_IR As Double) As Boolean
        ' A ListDictionary keeps insertion order. Each key is a freshly built Parameter and each
        ' value is the argument that goes with it.
        Dim parameters As ListDictionary = New ListDictionary()
        parameters.Add(_TabIRRF.Parameters.DataInicioVig_IR, DataInicioVig_IR)
        parameters.Add(_TabIRRF.Parameters.Tipo_IR, Tipo_IR)
        parameters.Add(_TabIRRF.Parameters.Aliquota_IR, Aliquota_IR)
        ' The parameter declaration text comes first, and the SELECT is appended after it, so the
        ' batch declares the parameters before the WHERE clause uses them.
        Dim _sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        _sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        ' Returns whatever LoadFromSql reports for this parameterized query.
        Return MyBase.LoadFromSql(_sql, parameters)
    End Function

    ''' <summary>
    ''' Created on first call to ColumnNamesCOM and then reused.
    ''' </summary>
    Private _columnNamesCOM As TabIRRFColumnNames = Nothing
    ''' <summary>
    ''' ColumnNames is marked ComVisible(False) and holds only constants. This method gives COM
    ''' callers the same column names through an instance of the ComClass wrapper.
    ''' </summary>
    Public Function ColumnNamesCOM() As TabIRRFColumnNames
        If _columnNamesCOM Is Nothing Then _columnNamesCOM = New TabIRRFColumnNames
        Return _columnNamesCOM
    End Function

    ''' <summary>
    ''' Typed access goes through GetField with this column's MyFields slot and name. NULL is tested
    ''' separately with IsColumnNull, as the s_ properties and GetInfoData do.
    ''' </summary>
    Public Overridable Property Aliquota_IR As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields._Aliquota_IR, ColumnNames.Aliquota_IR))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields._Aliquota_IR, ColumnNames.Aliquota_IR), Value)
        End Set
    End Property

    Public Overridable Property ValorLimite_IR As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields._ValorLimite_IR, ColumnNames.ValorLimite_IR))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields._ValorLimite_IR, ColumnNames.ValorLimite_IR), Value)
        End Set
    End Property

    Public Overridable Property ValorDeducao_IR As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields._ValorDeducao_IR, ColumnNames.ValorDeducao_IR))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields._ValorDeducao_IR, ColumnNames.ValorDeducao_IR), Value)
        End Set
    End Property

    Public Overridable Property ValorInferior_IR As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields._ValorInferior_IR, ColumnNames.ValorInferior_IR))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields._ValorInferior_IR, ColumnNames.ValorInferior_IR), Value)
        End Set
    End Property

    ''' <summary>
    ''' The only String column. Its string wrapper s_UsrAlt_IR maps an empty value to NULL.
    ''' </summary>
    Public Overridable Property UsrAlt_IR As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._UsrAlt_IR, ColumnNames.UsrAlt_IR))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._UsrAlt_IR, ColumnNames.UsrAlt_IR), Value)
        End Set
    End Property

    Public Overridable Property DataAlt_IR As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields._DataAlt_IR, ColumnNames.DataAlt_IR))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields._DataAlt_IR, ColumnNames.DataAlt_IR), Value)
        End Set
    End Property

    ''' <summary>
    ''' Maps a Bit column. Parameters.Ultima_IR declares it as SqlDbType.Bit.
    ''' </summary>
    Public Overridable Property Ultima_IR As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields._Ultima_IR, ColumnNames.Ultima_IR))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields._Ultima_IR, ColumnNames.Ultima_IR), Value)
        End Set
    End Property

    Public Overridable Property DataInicioVig_IR As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields._DataInicioVig_IR, ColumnNames.DataInicioVig_IR))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields._DataInicioVig_IR, ColumnNames.DataInicioVig_IR), Value)
        End Set
    End Property

    ''' <summary>
    ''' Maps a TinyInt column to Byte, so stored values must fit in 0 to 255.
    ''' </summary>
    Public Overridable Property Tipo_IR As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields._Tipo_IR, ColumnNames.Tipo_IR))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields._Tipo_IR, ColumnNames.Tipo_IR), Value)
        End Set
    End Property

    ''' <summary>
    ''' NULL and String.Empty are the same value in both directions. A NULL column reads as "".
    ''' Assigning "" (or Nothing, which VB's string = treats as equal to "") stores NULL.
    ''' </summary>
    Public Overridable Property s_Aliquota_IR As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Aliquota_IR) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields._Aliquota_IR, ColumnNames.Aliquota_IR))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Aliquota_IR)
            Else
                ' The conversion result is assigned through the Overridable typed property, not
                ' stored directly. A subclass override of Aliquota_IR therefore also runs for
                ' string assignments.
                Me.Aliquota_IR = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorLimite_IR As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ValorLimite_IR) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields._ValorLimite_IR, ColumnNames.ValorLimite_IR))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ValorLimite_IR)
            Else
                Me.ValorLimite_IR = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorDeducao_IR As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ValorDeducao_IR) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields._ValorDeducao_IR, ColumnNames.ValorDeducao_IR))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ValorDeducao_IR)
            Else
                Me.ValorDeducao_IR = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorInferior_IR As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ValorInferior_IR) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields._ValorInferior_IR, ColumnNames.ValorInferior_IR))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ValorInferior_IR)
            Else
                Me.ValorInferior_IR = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' With this column, assigning "" stores NULL rather than an empty string. A value read back as
    ''' "" can therefore mean NULL, but it cannot be written back as a non-NULL empty string.
    ''' </summary>
    Public Overridable Property s_UsrAlt_IR As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrAlt_IR) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._UsrAlt_IR, ColumnNames.UsrAlt_IR))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsrAlt_IR)
            Else
                Me.UsrAlt_IR = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The date is converted to and from text by the base class's GetDateTimeAsString and
    ''' SetDateTimeAsString helpers. An empty string still means NULL.
    ''' </summary>
    Public Overridable Property s_DataAlt_IR As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataAlt_IR) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields._DataAlt_IR, ColumnNames.DataAlt_IR))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataAlt_IR)
            Else
                Me.DataAlt_IR = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' An empty string means NULL. Any other text goes through SetBooleanAsString before reaching
    ''' the Ultima_IR setter.
    ''' </summary>
    Public Overridable Property s_Ultima_IR As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Ultima_IR) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields._Ultima_IR, ColumnNames.Ultima_IR))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Ultima_IR)
            Else
                Me.Ultima_IR = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A key column. Setting it to "" makes the key column NULL on this row.
    ''' </summary>
    Public Overridable Property s_DataInicioVig_IR As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataInicioVig_IR) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields._DataInicioVig_IR, ColumnNames.DataInicioVig_IR))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataInicioVig_IR)
            Else
                Me.DataInicioVig_IR = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The text must convert to a Byte through SetByteAsString. Setting "" stores NULL instead.
    ''' </summary>
    Public Overridable Property s_Tipo_IR As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Tipo_IR) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields._Tipo_IR, ColumnNames.Tipo_IR))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Tipo_IR)
            Else
                Me.Tipo_IR = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' One WhereClause per entity, created on first use. Conditions accumulate on this entity's
    ''' Query until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then _whereClause = New WhereClause(Me)
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Parameter factories. Each property read builds a new parameter, so a command or dictionary
    ''' never shares a parameter object with another. The parameter name is "@" plus the column
    ''' name, which GetInsertCommand relies on when it strips "@" to get the column name.
    ''' </summary>
    Public Class Parameters

        ''' <summary>
        ''' Size 0 for every parameter here. The .NET types map as Double to Float, String to
        ''' VarChar, DateTime to DateTime, Boolean to Bit and Byte to TinyInt.
        ''' </summary>
        Public Shared ReadOnly Property Aliquota_IR As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Aliquota_IR", SqlDbType.Float, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValorLimite_IR As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorLimite_IR", SqlDbType.Float, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValorDeducao_IR As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorDeducao_IR", SqlDbType.Float, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValorInferior_IR As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorInferior_IR", SqlDbType.Float, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_IR As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_IR", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_IR As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_IR", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Ultima_IR As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Ultima_IR", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataInicioVig_IR As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataInicioVig_IR", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_IR As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_IR", SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' COM-exposed instance wrapper. Each property returns the matching ColumnNames constant.
    ''' </summary>
    <ComClass()> _
    Public Class TabIRRFColumnNames

        Public ReadOnly Property Aliquota_IR As String
            Get
                Return ColumnNames.Aliquota_IR
            End Get
        End Property

        Public ReadOnly Property ValorLimite_IR As String
            Get
                Return ColumnNames.ValorLimite_IR
            End Get
        End Property

        Public ReadOnly Property ValorDeducao_IR As String
            Get
                Return ColumnNames.ValorDeducao_IR
            End Get
        End Property

        Public ReadOnly Property ValorInferior_IR As String
            Get
                Return ColumnNames.ValorInferior_IR
            End Get
        End Property

        Public ReadOnly Property UsrAlt_IR As String
            Get
                Return ColumnNames.UsrAlt_IR
            End Get
        End Property

        Public ReadOnly Property DataAlt_IR As String
            Get
                Return ColumnNames.DataAlt_IR
            End Get
        End Property

        Public ReadOnly Property Ultima_IR As String
            Get
                Return ColumnNames.Ultima_IR
            End Get
        End Property

        Public ReadOnly Property DataInicioVig_IR As String
            Get
                Return ColumnNames.DataInicioVig_IR
            End Get
        End Property

        Public ReadOnly Property Tipo_IR As String
            Get
                Return ColumnNames.Tipo_IR
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Column names used by GetField, IsColumnNull and SetColumnNull, and by the WhereParameter
    ''' column. Each constant equals the parameter name without its "@".
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const Aliquota_IR As String = "Aliquota_IR"
        Public Const ValorLimite_IR As String = "ValorLimite_IR"
        Public Const ValorDeducao_IR As String = "ValorDeducao_IR"
        Public Const ValorInferior_IR As String = "ValorInferior_IR"
        Public Const UsrAlt_IR As String = "UsrAlt_IR"
        Public Const DataAlt_IR As String = "DataAlt_IR"
        Public Const Ultima_IR As String = "Ultima_IR"
        Public Const DataInicioVig_IR As String = "DataInicioVig_IR"
        Public Const Tipo_IR As String = "Tipo_IR"
    End Class

    ''' <summary>
    ''' Private to this class. Only the typed properties read or write these slots, always through
    ''' GetField.
    ''' </summary>
    Private Class MyFields
        Public _Aliquota_IR As UAUADODB.Field
        Public _ValorLimite_IR As UAUADODB.Field
        Public _ValorDeducao_IR As UAUADODB.Field
        Public _ValorInferior_IR As UAUADODB.Field
        Public _UsrAlt_IR As UAUADODB.Field
        Public _DataAlt_IR As UAUADODB.Field
        Public _Ultima_IR As UAUADODB.Field
        Public _DataInicioVig_IR As UAUADODB.Field
        Public _Tipo_IR As UAUADODB.Field
    End Class

    ''' <summary>
    ''' Builds the INSERT from the same nine parameters as the update. Column names come from the
    ''' parameter names with "@" removed, and each column gets one positional "?" placeholder. The
    ''' placeholders are bound by position, so values line up with columns in CreateParameters
    ''' order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim FieldNames As Text.StringBuilder = New Text.StringBuilder()
        Dim FieldValues As Text.StringBuilder = New Text.StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        For Each p As UAUADODB.Parameter In cmd.Parameters
            ' For example, "@Aliquota_IR" becomes "[Aliquota_IR],". Replace removes every "@", and
            ' no column name here contains one.
            FieldNames.Append("[" + p.Name.Replace("@", "") + "],")
            FieldValues.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma from both lists. This needs at least
        ' one parameter, which CreateParameters always supplies (nine). With nine columns the text
        ' reads INSERT INTO [TabIRRF] ([Aliquota_IR],...,[Tipo_IR]) VALUES (?,?,?,?,?,?,?,?,?).
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})", Me.QuerySource, FieldNames.ToString(0, FieldNames.Length - 1), FieldValues.ToString(0, FieldValues.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' Appends all nine parameters, then lets GetSQLUpdate build the statement text from that
    ''' collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Only the three key parameters are appended, in the same order as GetPrimaryKeyFields and
    ''' LoadByPrimaryKey. The non-key columns play no part in choosing the row.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.DataInicioVig_IR)
        cmd.Parameters.Append(Parameters.Tipo_IR)
        cmd.Parameters.Append(Parameters.Aliquota_IR)
        ' The declaration prefix is assigned first and the DELETE is appended to it, the same
        ' two-step pattern LoadByPrimaryKey uses with its ListDictionary.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' Fixes the column order for both insert and update. This order is not the key order. Adding a
    ''' column means adding it here, in Parameters, in ColumnNames and in MyFields.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.Aliquota_IR)
        cmd.Parameters.Append(Parameters.ValorLimite_IR)
        cmd.Parameters.Append(Parameters.ValorDeducao_IR)
        cmd.Parameters.Append(Parameters.ValorInferior_IR)
        cmd.Parameters.Append(Parameters.UsrAlt_IR)
        cmd.Parameters.Append(Parameters.DataAlt_IR)
        cmd.Parameters.Append(Parameters.Ultima_IR)
        cmd.Parameters.Append(Parameters.DataInicioVig_IR)
        cmd.Parameters.Append(Parameters.Tipo_IR)
    End Sub

    ''' <summary>
    ''' Written as literals rather than ColumnNames constants, so these must be kept equal to the
    ''' column names by hand. The order matches the key parameters appended in GetDeleteCommand and
    ''' LoadByPrimaryKey.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"DataInicioVig_IR", "Tipo_IR", "Aliquota_IR"}
    End Function

    ''' <summary>
    ''' Starts a new row, then copies each column from the info object. Where the info reports NULL,
    ''' the NULL is kept with SetColumnNull instead of copying a typed value.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objTabIRRFInfo As TabIRRFInfo)
        MyBase.AddNew()
        ' The null test uses the info object's own IsColumnNull with the same ColumnNames constant
        ' that this entity uses.
        If objTabIRRFInfo.IsColumnNull(ColumnNames.Aliquota_IR) Then
            Me.SetColumnNull(ColumnNames.Aliquota_IR)
        Else
            Me.Aliquota_IR = objTabIRRFInfo.Aliquota_IR
        End If
        If objTabIRRFInfo.IsColumnNull(ColumnNames.ValorLimite_IR) Then
            Me.SetColumnNull(ColumnNames.ValorLimite_IR)
        Else
            Me.ValorLimite_IR = objTabIRRFInfo.ValorLimite_IR
        End If
        If objTabIRRFInfo.IsColumnNull(ColumnNames.ValorDeducao_IR) Then
            Me.SetColumnNull(ColumnNames.ValorDeducao_IR)
        Else
            Me.ValorDeducao_IR = objTabIRRFInfo.ValorDeducao_IR
        End If
        If objTabIRRFInfo.IsColumnNull(ColumnNames.ValorInferior_IR) Then
            Me.SetColumnNull(ColumnNames.ValorInferior_IR)
        Else
            Me.ValorInferior_IR = objTabIRRFInfo.ValorInferior_IR
        End If
        If objTabIRRFInfo.IsColumnNull(ColumnNames.UsrAlt_IR) Then
            Me.SetColumnNull(ColumnNames.UsrAlt_IR)
        Else
            Me.UsrAlt_IR = objTabIRRFInfo.UsrAlt_IR
        End If
        If objTabIRRFInfo.IsColumnNull(ColumnNames.DataAlt_IR) Then
            Me.SetColumnNull(ColumnNames.DataAlt_IR)
        Else
            Me.DataAlt_IR = objTabIRRFInfo.DataAlt_IR
        End If
        If objTabIRRFInfo.IsColumnNull(ColumnNames.Ultima_IR) Then
            Me.SetColumnNull(ColumnNames.Ultima_IR)
        Else
            Me.Ultima_IR = objTabIRRFInfo.Ultima_IR
        End If
        If objTabIRRFInfo.IsColumnNull(ColumnNames.DataInicioVig_IR) Then
            Me.SetColumnNull(ColumnNames.DataInicioVig_IR)
        Else
            Me.DataInicioVig_IR = objTabIRRFInfo.DataInicioVig_IR
        End If
        If objTabIRRFInfo.IsColumnNull(ColumnNames.Tipo_IR) Then
            Me.SetColumnNull(ColumnNames.Tipo_IR)
        Else
            Me.Tipo_IR = objTabIRRFInfo.Tipo_IR
        End If
    End Sub

    ''' <summary>
    ''' Forwards to the base Insert. Only the parameter type is narrowed to TabIRRFInfo.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objTabIRRFInfo As TabIRRFInfo)
        MyBase.Insert(objTabIRRFInfo)
    End Sub

    ''' <summary>
    ''' Forwards to the base Alter unchanged.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objTabIRRFInfo As TabIRRFInfo)
        MyBase.Alter(objTabIRRFInfo)
    End Sub

    ''' <summary>
    ''' Forwards to the base Delete unchanged.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objTabIRRFInfo As TabIRRFInfo)
        MyBase.Delete(objTabIRRFInfo)
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. If no rows were loaded or the cursor is past
    ''' the end, the object comes back with no column set.
    ''' </summary>
    Public Function GetInfoData() As TabIRRFInfo
        Dim objTabIRRFInfo As TabIRRFInfo = New TabIRRFInfo
        If Not (Me.RowCount = 0 OrElse Me.EOF) Then
            ' Columns that are NULL are skipped, so the info object keeps whatever initial state a
            ' new TabIRRFInfo has for them. This mirrors the null handling in AddNew(TabIRRFInfo).
            If Not Me.IsColumnNull(ColumnNames.Aliquota_IR) Then objTabIRRFInfo.Aliquota_IR = Me.Aliquota_IR
            If Not Me.IsColumnNull(ColumnNames.ValorLimite_IR) Then objTabIRRFInfo.ValorLimite_IR = Me.ValorLimite_IR
            If Not Me.IsColumnNull(ColumnNames.ValorDeducao_IR) Then objTabIRRFInfo.ValorDeducao_IR = Me.ValorDeducao_IR
            If Not Me.IsColumnNull(ColumnNames.ValorInferior_IR) Then objTabIRRFInfo.ValorInferior_IR = Me.ValorInferior_IR
            If Not Me.IsColumnNull(ColumnNames.UsrAlt_IR) Then objTabIRRFInfo.UsrAlt_IR = Me.UsrAlt_IR
            If Not Me.IsColumnNull(ColumnNames.DataAlt_IR) Then objTabIRRFInfo.DataAlt_IR = Me.DataAlt_IR
            If Not Me.IsColumnNull(ColumnNames.Ultima_IR) Then objTabIRRFInfo.Ultima_IR = Me.Ultima_IR
            If Not Me.IsColumnNull(ColumnNames.DataInicioVig_IR) Then objTabIRRFInfo.DataInicioVig_IR = Me.DataInicioVig_IR
            If Not Me.IsColumnNull(ColumnNames.Tipo_IR) Then objTabIRRFInfo.Tipo_IR = Me.Tipo_IR
        End If
        Return objTabIRRFInfo
    End Function

End Class
