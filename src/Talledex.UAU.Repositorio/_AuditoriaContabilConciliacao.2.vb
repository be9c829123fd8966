''' <summary>
''' Base entity for the AuditoriaContabilConciliacao table, keyed by NumAudc_accl plus Num_accl.
''' </summary>
Public MustInherit Class _AuditoriaContabilConciliacao
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one field slot per column. Every typed getter and setter passes its slot, together
    ''' with the column name, to GetField.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Stays Nothing until the Where property is first read. After that it holds the single
    ''' WhereClause for this entity, so filters built through it add up on one query.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

    Public Sub New()
        ' QuerySource holds the table name. LoadAll, LoadByPrimaryKey, the insert and delete
        ' command builders and every where parameter registered through WhereClause read it, so
        ' changing it here moves all of them to another table at once.
        Me.QuerySource = "AuditoriaContabilConciliacao"
    End Sub

    ''' <summary>
    ''' Adds no behaviour over the base AddNew. The overload further down also calls MyBase.AddNew
    ''' before copying values from an info object.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Gives one filter property per column. The first read of a property registers an equality
    ''' condition on the entity's query. Later reads return the same WhereParameter without adding
    ''' it again, until WhereClauseReset clears both the cache and the query.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Each property here builds a new WhereParameter and adds it to the entity's query on
        ''' every read, with no caching. Reading TearOff.Obra_accl twice therefore adds two
        ''' conditions on Obra_accl, while reading WhereClause.Obra_accl twice adds one.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' Keeps a reference back to the owning clause. This is how every property reaches the
            ''' clause's _entity, its Query and its QuerySource.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Pairs the column name with a freshly created typed parameter and the Equal operand.
            ''' It then adds the pair to the entity's query under the table name and returns it, so
            ''' the caller can still set a value or change the operand on the registered object.
            ''' </summary>
            Public ReadOnly Property Num_accl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_accl, Parameters.Num_accl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same as Num_accl, for the second primary-key column. Filtering on both key columns
            ''' gives at most the single row that LoadByPrimaryKey would load.
            ''' </summary>
            Public ReadOnly Property NumAudc_accl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAudc_accl, Parameters.NumAudc_accl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMsc_accl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMsc_accl, Parameters.NumMsc_accl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Ano_accl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Ano_accl, Parameters.Ano_accl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Conta_accl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Conta_accl, Parameters.Conta_accl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_accl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_accl, Parameters.Empresa_accl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_accl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_accl, Parameters.Obra_accl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds an equality condition on a Double column, whose parameter is typed Float.
            ''' Exact equality on floating values matches only rows whose stored value compares
            ''' equal bit for bit.
            ''' </summary>
            Public ReadOnly Property ValorContabil_accl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorContabil_accl, Parameters.ValorContabil_accl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorFinanceiro_accl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorFinanceiro_accl, Parameters.ValorFinanceiro_accl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorAjuste_accl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorAjuste_accl, Parameters.ValorAjuste_accl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorDiferenca_accl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorDiferenca_accl, Parameters.ValorDiferenca_accl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property StatusValidacao_accl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.StatusValidacao_accl, Parameters.StatusValidacao_accl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraFiscal_accl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraFiscal_accl, Parameters.ObraFiscal_accl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The clause whose _entity every property above writes into. It is set once in the
            ''' constructor and not replaced afterwards.
            ''' </summary>
            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Lazy cache: the first read goes through TearOff, which registers the condition on the
        ''' query, and stores the result. Later reads return the stored parameter, so repeated
        ''' access adds only one condition on Num_accl until WhereClauseReset runs.
        ''' </summary>
        Public ReadOnly Property Num_accl() As WhereParameter
            Get
                If _Num_accl_W Is Nothing Then
                    _Num_accl_W = TearOff.Num_accl
                End If
                Return _Num_accl_W
            End Get
        End Property

        Public ReadOnly Property NumAudc_accl() As WhereParameter
            Get
                If _NumAudc_accl_W Is Nothing Then
                    _NumAudc_accl_W = TearOff.NumAudc_accl
                End If
                Return _NumAudc_accl_W
            End Get
        End Property

        Public ReadOnly Property NumMsc_accl() As WhereParameter
            Get
                If _NumMsc_accl_W Is Nothing Then
                    _NumMsc_accl_W = TearOff.NumMsc_accl
                End If
                Return _NumMsc_accl_W
            End Get
        End Property

        Public ReadOnly Property Ano_accl() As WhereParameter
            Get
                If _Ano_accl_W Is Nothing Then
                    _Ano_accl_W = TearOff.Ano_accl
                End If
                Return _Ano_accl_W
            End Get
        End Property

        Public ReadOnly Property Conta_accl() As WhereParameter
            Get
                If _Conta_accl_W Is Nothing Then
                    _Conta_accl_W = TearOff.Conta_accl
                End If
                Return _Conta_accl_W
            End Get
        End Property

        Public ReadOnly Property Empresa_accl() As WhereParameter
            Get
                If _Empresa_accl_W Is Nothing Then
                    _Empresa_accl_W = TearOff.Empresa_accl
                End If
                Return _Empresa_accl_W
            End Get
        End Property

        Public ReadOnly Property Obra_accl() As WhereParameter
            Get
                If _Obra_accl_W Is Nothing Then
                    _Obra_accl_W = TearOff.Obra_accl
                End If
                Return _Obra_accl_W
            End Get
        End Property

        Public ReadOnly Property ValorContabil_accl() As WhereParameter
            Get
                If _ValorContabil_accl_W Is Nothing Then
                    _ValorContabil_accl_W = TearOff.ValorContabil_accl
                End If
                Return _ValorContabil_accl_W
            End Get
        End Property

        Public ReadOnly Property ValorFinanceiro_accl() As WhereParameter
            Get
                If _ValorFinanceiro_accl_W Is Nothing Then
                    _ValorFinanceiro_accl_W = TearOff.ValorFinanceiro_accl
                End If
                Return _ValorFinanceiro_accl_W
            End Get
        End Property

        Public ReadOnly Property ValorAjuste_accl() As WhereParameter
            Get
                If _ValorAjuste_accl_W Is Nothing Then
                    _ValorAjuste_accl_W = TearOff.ValorAjuste_accl
                End If
                Return _ValorAjuste_accl_W
            End Get
        End Property

        Public ReadOnly Property ValorDiferenca_accl() As WhereParameter
            Get
                If _ValorDiferenca_accl_W Is Nothing Then
                    _ValorDiferenca_accl_W = TearOff.ValorDiferenca_accl
                End If
                Return _ValorDiferenca_accl_W
            End Get
        End Property

        Public ReadOnly Property StatusValidacao_accl() As WhereParameter
            Get
                If _StatusValidacao_accl_W Is Nothing Then
                    _StatusValidacao_accl_W = TearOff.StatusValidacao_accl
                End If
                Return _StatusValidacao_accl_W
            End Get
        End Property

        Public ReadOnly Property ObraFiscal_accl() As WhereParameter
            Get
                If _ObraFiscal_accl_W Is Nothing Then
                    _ObraFiscal_accl_W = TearOff.ObraFiscal_accl
                End If
                Return _ObraFiscal_accl_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column. Nothing means no condition for that column has been
        ''' registered through this clause since the last reset.
        ''' </summary>
        Private _Num_accl_W As WhereParameter = Nothing
        Private _NumAudc_accl_W As WhereParameter = Nothing
        Private _NumMsc_accl_W As WhereParameter = Nothing
        Private _Ano_accl_W As WhereParameter = Nothing
        Private _Conta_accl_W As WhereParameter = Nothing
        Private _Empresa_accl_W As WhereParameter = Nothing
        Private _Obra_accl_W As WhereParameter = Nothing
        Private _ValorContabil_accl_W As WhereParameter = Nothing
        Private _ValorFinanceiro_accl_W As WhereParameter = Nothing
        Private _ValorAjuste_accl_W As WhereParameter = Nothing
        Private _ValorDiferenca_accl_W As WhereParameter = Nothing
        Private _StatusValidacao_accl_W As WhereParameter = Nothing
        Private _ObraFiscal_accl_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears every cached parameter and also flushes the query's where list. Doing both keeps
        ''' the two in step. If only the caches were cleared, the old conditions would stay on the
        ''' query, and the next property read would add a second one for the same column.
        ''' </summary>
        Public Sub WhereClauseReset()
            _Num_accl_W = Nothing
            _NumAudc_accl_W = Nothing
            _NumMsc_accl_W = Nothing
            _Ano_accl_W = Nothing
            _Conta_accl_W = Nothing
            _Empresa_accl_W = Nothing
            _Obra_accl_W = Nothing
            _ValorContabil_accl_W = Nothing
            _ValorFinanceiro_accl_W = Nothing
            _ValorAjuste_accl_W = Nothing
            _ValorDiferenca_accl_W = Nothing
            _StatusValidacao_accl_W = Nothing
            _ObraFiscal_accl_W = Nothing
            ' Removes every registered where parameter from the entity's query, including any
            ' added directly through TearOff. Those are not covered by the caches above.
            Me._entity.Query.FlushWhereParameters()
        End Sub

        ''' <summary>
        ''' Takes the entity whose Query receives the conditions. The Where property passes the
        ''' owning _AuditoriaContabilConciliacao here.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and then reused. All cached properties of this clause share one
        ''' TearOffWhereParameter that points back at this clause.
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
        ''' <summary>
        ''' The entity whose Query and QuerySource every registered condition uses.
        ''' </summary>
        Private _entity As BusinessEntity
    End Class
#End Region

    ''' <summary>
    ''' Runs SELECT * against the table with no filter and returns what LoadFromSql reports.
    ''' Whatever conditions are on the where list are not part of this text.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

    ''' <summary>
    ''' Loads the single row identified by the composite key. The first argument is an Integer and
    ''' the second a Long, in the same order as GetPrimaryKeyFields.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal NumAudc_accl As Integer, ByVal Num_accl As Long) As Boolean
        Dim parameters As ListDictionary = New ListDictionary()
        ' ListDictionary keeps insertion order, so the parameters stay in the order NumAudc_accl
        ' then Num_accl. This matches GetPrimaryKeyFields and GetDeleteCommand. Each Parameters
        ' property call builds a new parameter object, which serves as the key for its value.
        parameters.Add(_AuditoriaContabilConciliacao.Parameters.NumAudc_accl, NumAudc_accl)
        parameters.Add(_AuditoriaContabilConciliacao.Parameters.Num_accl, Num_accl)
        ' The declaration text built from the parameter list goes before the SELECT. The key
        ' values therefore travel as parameters and are never concatenated into the statement.
        Dim _sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' The WHERE part comes from the base class's primary-key clause rather than being written
        ' here. Changing the key columns requires changing GetPrimaryKeyFields, not this line.
        _sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(_sql, parameters)
    End Function

    ''' <summary>
    ''' Cached instance of the COM-visible column-name wrapper. It is created on the first
    ''' ColumnNamesCOM call and reused afterwards.
    ''' </summary>
    Private _columnNamesCOM As AuditoriaContabilConciliacaoColumnNames = Nothing
    ''' <summary>
    ''' Returns the same wrapper object on every call, so COM clients can read column names without
    ''' reaching the ComVisible(False) ColumnNames constants.
    ''' </summary>
    Public Function ColumnNamesCOM() As AuditoriaContabilConciliacaoColumnNames
        If _columnNamesCOM Is Nothing Then _columnNamesCOM = New AuditoriaContabilConciliacaoColumnNames
        Return _columnNamesCOM
    End Function

    ''' <summary>
    ''' Long, matching the BigInt parameter type. Every typed property follows this pattern: it
    ''' passes its MyFields slot and its column name to GetField and converts the result with the
    ''' type-specific getter or setter.
    ''' </summary>
    Public Overridable Property Num_accl As Long
        Get
            Return MyBase.GetLong(MyBase.GetField(fields._Num_accl, ColumnNames.Num_accl))
        End Get
        Set(ByVal Value As Long)
            MyBase.SetLong(MyBase.GetField(fields._Num_accl, ColumnNames.Num_accl), Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer, matching the Int parameter. Together with Num_accl this is the composite key, so
    ''' setting both identifies the row that update and delete target.
    ''' </summary>
    Public Overridable Property NumAudc_accl As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields._NumAudc_accl, ColumnNames.NumAudc_accl))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields._NumAudc_accl, ColumnNames.NumAudc_accl), Value)
        End Set
    End Property

    ''' <summary>
    ''' Short, matching the SmallInt parameter. The same Short/SmallInt pairing is used for Ano_accl
    ''' and Empresa_accl.
    ''' </summary>
    Public Overridable Property NumMsc_accl As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields._NumMsc_accl, ColumnNames.NumMsc_accl))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields._NumMsc_accl, ColumnNames.NumMsc_accl), Value)
        End Set
    End Property

    Public Overridable Property Ano_accl As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields._Ano_accl, ColumnNames.Ano_accl))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields._Ano_accl, ColumnNames.Ano_accl), Value)
        End Set
    End Property

    ''' <summary>
    ''' String column sent as VarChar. This typed setter passes the value straight to SetString,
    ''' whereas the s_ variant turns an empty string into a null column.
    ''' </summary>
    Public Overridable Property Conta_accl As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._Conta_accl, ColumnNames.Conta_accl))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._Conta_accl, ColumnNames.Conta_accl), Value)
        End Set
    End Property

    Public Overridable Property Empresa_accl As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields._Empresa_accl, ColumnNames.Empresa_accl))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields._Empresa_accl, ColumnNames.Empresa_accl), Value)
        End Set
    End Property

    Public Overridable Property Obra_accl As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._Obra_accl, ColumnNames.Obra_accl))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._Obra_accl, ColumnNames.Obra_accl), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double, matching the Float parameter, as do the three other Valor columns.
    ''' </summary>
    Public Overridable Property ValorContabil_accl As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields._ValorContabil_accl, ColumnNames.ValorContabil_accl))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields._ValorContabil_accl, ColumnNames.ValorContabil_accl), Value)
        End Set
    End Property

    Public Overridable Property ValorFinanceiro_accl As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields._ValorFinanceiro_accl, ColumnNames.ValorFinanceiro_accl))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields._ValorFinanceiro_accl, ColumnNames.ValorFinanceiro_accl), Value)
        End Set
    End Property

    Public Overridable Property ValorAjuste_accl As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields._ValorAjuste_accl, ColumnNames.ValorAjuste_accl))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields._ValorAjuste_accl, ColumnNames.ValorAjuste_accl), Value)
        End Set
    End Property

    Public Overridable Property ValorDiferenca_accl As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields._ValorDiferenca_accl, ColumnNames.ValorDiferenca_accl))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields._ValorDiferenca_accl, ColumnNames.ValorDiferenca_accl), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte, matching TinyInt, so the property holds values from 0 to 255.
    ''' </summary>
    Public Overridable Property StatusValidacao_accl As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields._StatusValidacao_accl, ColumnNames.StatusValidacao_accl))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields._StatusValidacao_accl, ColumnNames.StatusValidacao_accl), Value)
        End Set
    End Property

    Public Overridable Property ObraFiscal_accl As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._ObraFiscal_accl, ColumnNames.ObraFiscal_accl))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._ObraFiscal_accl, ColumnNames.ObraFiscal_accl), Value)
        End Set
    End Property

    ''' <summary>
    ''' String view of Num_accl. A null column reads as an empty string. Writing an empty string
    ''' sets the column to null, and any other text is parsed and then stored through the typed
    ''' Num_accl property.
    ''' </summary>
    Public Overridable Property s_Num_accl As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Num_accl) Then
                Return String.Empty
            Else
                Return MyBase.GetLongAsString(MyBase.GetField(fields._Num_accl, ColumnNames.Num_accl))
            End If
        End Get
        Set(ByVal Value As String)
            ' With VB's string = operator, Nothing compares equal to String.Empty, so assigning
            ' Nothing also sets the column to null rather than reaching the parser.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Num_accl)
            Else
                ' The parsed value is assigned through Me.Num_accl rather than written to the
                ' field directly. An override of the typed property in a derived class therefore
                ' also applies to string writes.
                Me.Num_accl = MyBase.SetLongAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumAudc_accl As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumAudc_accl) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._NumAudc_accl, ColumnNames.NumAudc_accl))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumAudc_accl)
            Else
                Me.NumAudc_accl = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumMsc_accl As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumMsc_accl) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields._NumMsc_accl, ColumnNames.NumMsc_accl))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumMsc_accl)
            Else
                Me.NumMsc_accl = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Ano_accl As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Ano_accl) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields._Ano_accl, ColumnNames.Ano_accl))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Ano_accl)
            Else
                Me.Ano_accl = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For text columns the empty string is the null marker in both directions. Writing "" stores
    ''' null, and a null column reads back as "", so an empty but non-null Conta_accl cannot be told
    ''' apart through this property.
    ''' </summary>
    Public Overridable Property s_Conta_accl As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Conta_accl) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._Conta_accl, ColumnNames.Conta_accl))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Conta_accl)
            Else
                Me.Conta_accl = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Empresa_accl As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Empresa_accl) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields._Empresa_accl, ColumnNames.Empresa_accl))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_accl)
            Else
                Me.Empresa_accl = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Obra_accl As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Obra_accl) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._Obra_accl, ColumnNames.Obra_accl))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Obra_accl)
            Else
                Me.Obra_accl = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text is read and written through the base class's Double helpers. The number format they use
    ''' is decided there, not here.
    ''' </summary>
    Public Overridable Property s_ValorContabil_accl As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ValorContabil_accl) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields._ValorContabil_accl, ColumnNames.ValorContabil_accl))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ValorContabil_accl)
            Else
                Me.ValorContabil_accl = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorFinanceiro_accl As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ValorFinanceiro_accl) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields._ValorFinanceiro_accl, ColumnNames.ValorFinanceiro_accl))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ValorFinanceiro_accl)
            Else
                Me.ValorFinanceiro_accl = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorAjuste_accl As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ValorAjuste_accl) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields._ValorAjuste_accl, ColumnNames.ValorAjuste_accl))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ValorAjuste_accl)
            Else
                Me.ValorAjuste_accl = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorDiferenca_accl As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ValorDiferenca_accl) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields._ValorDiferenca_accl, ColumnNames.ValorDiferenca_accl))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ValorDiferenca_accl)
            Else
                Me.ValorDiferenca_accl = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null mapping as the other s_ properties. A non-empty string is converted by
    ''' SetByteAsString before it reaches the Byte property.
    ''' </summary>
    Public Overridable Property s_StatusValidacao_accl As String
        Get
            If MyBase.IsColumnNull(ColumnNames.StatusValidacao_accl) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields._StatusValidacao_accl, ColumnNames.StatusValidacao_accl))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.StatusValidacao_accl)
            Else
                Me.StatusValidacao_accl = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ObraFiscal_accl As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ObraFiscal_accl) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._ObraFiscal_accl, ColumnNames.ObraFiscal_accl))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ObraFiscal_accl)
            Else
                Me.ObraFiscal_accl = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Lazily creates the one WhereClause for this entity, passing Me, so filters built through it
    ''' land on this entity's query and share its cache.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then _whereClause = New WhereClause(Me)
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Factory properties for typed command parameters. Each read calls CriaADODBAParameter again,
    ''' so each use gets its own parameter object. Names are the column names with "@" in front,
    ''' which GetInsertCommand relies on when it derives column names.
    ''' </summary>
    Public Class Parameters

        Public Shared ReadOnly Property Num_accl As UAUADODB.Parameter
            Get
                ' BigInt lines up with the Long type of Num_accl. Changing one without the other
                ' would make the parameter type differ from the property type.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_accl", SqlDbType.BigInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumAudc_accl As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumAudc_accl", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumMsc_accl As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumMsc_accl", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Ano_accl As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Ano_accl", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Conta_accl As UAUADODB.Parameter
            Get
                ' Size 0 is passed for the VarChar parameters as for all the others. Any length
                ' handling is left to CriaADODBAParameter.
                Return UAUADODBUtil.CriaADODBAParameter("@Conta_accl", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_accl As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_accl", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_accl As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_accl", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValorContabil_accl As UAUADODB.Parameter
            Get
                ' Float lines up with the Double properties. ValorFinanceiro_accl,
                ' ValorAjuste_accl and ValorDiferenca_accl use the same type.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorContabil_accl", SqlDbType.Float, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValorFinanceiro_accl As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorFinanceiro_accl", SqlDbType.Float, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValorAjuste_accl As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorAjuste_accl", SqlDbType.Float, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValorDiferenca_accl As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorDiferenca_accl", SqlDbType.Float, 0)
            End Get
        End Property

        Public Shared ReadOnly Property StatusValidacao_accl As UAUADODB.Parameter
            Get
                ' TinyInt lines up with the Byte type of StatusValidacao_accl.
                Return UAUADODBUtil.CriaADODBAParameter("@StatusValidacao_accl", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ObraFiscal_accl As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ObraFiscal_accl", SqlDbType.VarChar, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' COM-exposed mirror of ColumnNames. Each property returns the matching constant, so the two
    ''' lists must gain and lose columns together.
    ''' </summary>
    <ComClass()> _
    Public Class AuditoriaContabilConciliacaoColumnNames

        Public ReadOnly Property Num_accl As String
            Get
                Return ColumnNames.Num_accl
            End Get
        End Property

        Public ReadOnly Property NumAudc_accl As String
            Get
                Return ColumnNames.NumAudc_accl
            End Get
        End Property

        Public ReadOnly Property NumMsc_accl As String
            Get
                Return ColumnNames.NumMsc_accl
            End Get
        End Property

        Public ReadOnly Property Ano_accl As String
            Get
                Return ColumnNames.Ano_accl
            End Get
        End Property

        Public ReadOnly Property Conta_accl As String
            Get
                Return ColumnNames.Conta_accl
            End Get
        End Property

        Public ReadOnly Property Empresa_accl As String
            Get
                Return ColumnNames.Empresa_accl
            End Get
        End Property

        Public ReadOnly Property Obra_accl As String
            Get
                Return ColumnNames.Obra_accl
            End Get
        End Property

        Public ReadOnly Property ValorContabil_accl As String
            Get
                Return ColumnNames.ValorContabil_accl
            End Get
        End Property

        Public ReadOnly Property ValorFinanceiro_accl As String
            Get
                Return ColumnNames.ValorFinanceiro_accl
            End Get
        End Property

        Public ReadOnly Property ValorAjuste_accl As String
            Get
                Return ColumnNames.ValorAjuste_accl
            End Get
        End Property

        Public ReadOnly Property ValorDiferenca_accl As String
            Get
                Return ColumnNames.ValorDiferenca_accl
            End Get
        End Property

        Public ReadOnly Property StatusValidacao_accl As String
            Get
                Return ColumnNames.StatusValidacao_accl
            End Get
        End Property

        Public ReadOnly Property ObraFiscal_accl As String
            Get
                Return ColumnNames.ObraFiscal_accl
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Constants hold the exact column names used by the typed properties, the null checks, the
    ''' where parameters and the info-copy code.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        ''' <summary>
        ''' Each constant's value equals its member name. GetPrimaryKeyFields and the "@" parameter
        ''' names repeat these strings as literals, so a rename must be made in all three places.
        ''' </summary>
        Public Const Num_accl As String = "Num_accl"
        Public Const NumAudc_accl As String = "NumAudc_accl"
        Public Const NumMsc_accl As String = "NumMsc_accl"
        Public Const Ano_accl As String = "Ano_accl"
        Public Const Conta_accl As String = "Conta_accl"
        Public Const Empresa_accl As String = "Empresa_accl"
        Public Const Obra_accl As String = "Obra_accl"
        Public Const ValorContabil_accl As String = "ValorContabil_accl"
        Public Const ValorFinanceiro_accl As String = "ValorFinanceiro_accl"
        Public Const ValorAjuste_accl As String = "ValorAjuste_accl"
        Public Const ValorDiferenca_accl As String = "ValorDiferenca_accl"
        Public Const StatusValidacao_accl As String = "StatusValidacao_accl"
        Public Const ObraFiscal_accl As String = "ObraFiscal_accl"
    End Class

    ''' <summary>
    ''' Private holder of one UAUADODB.Field slot per column, in the same set as ColumnNames. Only
    ''' the GetField calls in the properties read it.
    ''' </summary>
    Private Class MyFields
        Public _Num_accl As UAUADODB.Field
        Public _NumAudc_accl As UAUADODB.Field
        Public _NumMsc_accl As UAUADODB.Field
        Public _Ano_accl As UAUADODB.Field
        Public _Conta_accl As UAUADODB.Field
        Public _Empresa_accl As UAUADODB.Field
        Public _Obra_accl As UAUADODB.Field
        Public _ValorContabil_accl As UAUADODB.Field
        Public _ValorFinanceiro_accl As UAUADODB.Field
        Public _ValorAjuste_accl As UAUADODB.Field
        Public _ValorDiferenca_accl As UAUADODB.Field
        Public _StatusValidacao_accl As UAUADODB.Field
        Public _ObraFiscal_accl As UAUADODB.Field
    End Class

    ''' <summary>
    ''' Builds an INSERT that lists every parameter from CreateParameters as a bracketed column with
    ''' a positional "?" placeholder. Column order and placeholder order therefore always agree with
    ''' the parameter order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim FieldNames As Text.StringBuilder = New Text.StringBuilder()
        Dim FieldValues As Text.StringBuilder = New Text.StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        For Each p As UAUADODB.Parameter In cmd.Parameters
            ' Removing "@" from a name such as "@Obra_accl" gives the bracketed column
            ' [Obra_accl]. Each parameter name must therefore equal its column name once the
            ' prefix is removed.
            FieldNames.Append("[" + p.Name.Replace("@", "") + "],")
            FieldValues.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma. With the thirteen parameters, the
        ' result is thirteen bracketed names and thirteen question marks. An empty list would make
        ' the length -1, but CreateParameters always appends thirteen.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})", Me.QuerySource, FieldNames.ToString(0, FieldNames.Length - 1), FieldValues.ToString(0, FieldValues.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' Fills the command with all thirteen parameters. The base class's GetSQLUpdate then builds
    ''' the statement text from that same collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Appends only the two key parameters, in the order NumAudc_accl then Num_accl used by
    ''' GetPrimaryKeyFields and LoadByPrimaryKey. It then appends a DELETE whose WHERE comes from
    ''' the base class's primary-key clause.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.NumAudc_accl)
        cmd.Parameters.Append(Parameters.Num_accl)
        ' The declaration text built from the command's parameters starts the command text, and
        ' the DELETE is appended after it rather than replacing it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' Appends one parameter per column in a fixed order, shared by insert and update. Adding a
    ''' column here also adds it to the INSERT column list and to the update built by GetSQLUpdate.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.Num_accl)
        cmd.Parameters.Append(Parameters.NumAudc_accl)
        cmd.Parameters.Append(Parameters.NumMsc_accl)
        cmd.Parameters.Append(Parameters.Ano_accl)
        cmd.Parameters.Append(Parameters.Conta_accl)
        cmd.Parameters.Append(Parameters.Empresa_accl)
        cmd.Parameters.Append(Parameters.Obra_accl)
        cmd.Parameters.Append(Parameters.ValorContabil_accl)
        cmd.Parameters.Append(Parameters.ValorFinanceiro_accl)
        cmd.Parameters.Append(Parameters.ValorAjuste_accl)
        cmd.Parameters.Append(Parameters.ValorDiferenca_accl)
        cmd.Parameters.Append(Parameters.StatusValidacao_accl)
        cmd.Parameters.Append(Parameters.ObraFiscal_accl)
    End Sub

    ''' <summary>
    ''' Composite key, NumAudc_accl first and Num_accl second. These literals must match the
    ''' ColumnNames constants and the parameter order in LoadByPrimaryKey and GetDeleteCommand.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"NumAudc_accl", "Num_accl"}
    End Function

    ''' <summary>
    ''' Starts a new row through the base AddNew, then copies every column from the info object. A
    ''' column that is null in the info object is set to null here, rather than being copied as a
    ''' default value.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objAuditoriaContabilConciliacaoInfo As AuditoriaContabilConciliacaoInfo)
        ' Has to run before any property is set, so that the copies below write into the newly
        ' added row and not into the current one.
        MyBase.AddNew()
        ' Asks the info object itself whether the column is null, so its own null state decides
        ' each branch rather than the value's type default.
        If objAuditoriaContabilConciliacaoInfo.IsColumnNull(ColumnNames.Num_accl) Then
            Me.SetColumnNull(ColumnNames.Num_accl)
        Else
            ' Assigned through the overridable property, so a derived class's setter runs during
            ' the copy.
            Me.Num_accl = objAuditoriaContabilConciliacaoInfo.Num_accl
        End If
        If objAuditoriaContabilConciliacaoInfo.IsColumnNull(ColumnNames.NumAudc_accl) Then
            Me.SetColumnNull(ColumnNames.NumAudc_accl)
        Else
            Me.NumAudc_accl = objAuditoriaContabilConciliacaoInfo.NumAudc_accl
        End If
        If objAuditoriaContabilConciliacaoInfo.IsColumnNull(ColumnNames.NumMsc_accl) Then
            Me.SetColumnNull(ColumnNames.NumMsc_accl)
        Else
            Me.NumMsc_accl = objAuditoriaContabilConciliacaoInfo.NumMsc_accl
        End If
        If objAuditoriaContabilConciliacaoInfo.IsColumnNull(ColumnNames.Ano_accl) Then
            Me.SetColumnNull(ColumnNames.Ano_accl)
        Else
            Me.Ano_accl = objAuditoriaContabilConciliacaoInfo.Ano_accl
        End If
        If objAuditoriaContabilConciliacaoInfo.IsColumnNull(ColumnNames.Conta_accl) Then
            Me.SetColumnNull(ColumnNames.Conta_accl)
        Else
            Me.Conta_accl = objAuditoriaContabilConciliacaoInfo.Conta_accl
        End If
        If objAuditoriaContabilConciliacaoInfo.IsColumnNull(ColumnNames.Empresa_accl) Then
            Me.SetColumnNull(ColumnNames.Empresa_accl)
        Else
            Me.Empresa_accl = objAuditoriaContabilConciliacaoInfo.Empresa_accl
        End If
        If objAuditoriaContabilConciliacaoInfo.IsColumnNull(ColumnNames.Obra_accl) Then
            Me.SetColumnNull(ColumnNames.Obra_accl)
        Else
            Me.Obra_accl = objAuditoriaContabilConciliacaoInfo.Obra_accl
        End If
        If objAuditoriaContabilConciliacaoInfo.IsColumnNull(ColumnNames.ValorContabil_accl) Then
            Me.SetColumnNull(ColumnNames.ValorContabil_accl)
        Else
            Me.ValorContabil_accl = objAuditoriaContabilConciliacaoInfo.ValorContabil_accl
        End If
        If objAuditoriaContabilConciliacaoInfo.IsColumnNull(ColumnNames.ValorFinanceiro_accl) Then
            Me.SetColumnNull(ColumnNames.ValorFinanceiro_accl)
        Else
            Me.ValorFinanceiro_accl = objAuditoriaContabilConciliacaoInfo.ValorFinanceiro_accl
        End If
        If objAuditoriaContabilConciliacaoInfo.IsColumnNull(ColumnNames.ValorAjuste_accl) Then
            Me.SetColumnNull(ColumnNames.ValorAjuste_accl)
        Else
            Me.ValorAjuste_accl = objAuditoriaContabilConciliacaoInfo.ValorAjuste_accl
        End If
        If objAuditoriaContabilConciliacaoInfo.IsColumnNull(ColumnNames.ValorDiferenca_accl) Then
            Me.SetColumnNull(ColumnNames.ValorDiferenca_accl)
        Else
            Me.ValorDiferenca_accl = objAuditoriaContabilConciliacaoInfo.ValorDiferenca_accl
        End If
        If objAuditoriaContabilConciliacaoInfo.IsColumnNull(ColumnNames.StatusValidacao_accl) Then
            Me.SetColumnNull(ColumnNames.StatusValidacao_accl)
        Else
            Me.StatusValidacao_accl = objAuditoriaContabilConciliacaoInfo.StatusValidacao_accl
        End If
        If objAuditoriaContabilConciliacaoInfo.IsColumnNull(ColumnNames.ObraFiscal_accl) Then
            Me.SetColumnNull(ColumnNames.ObraFiscal_accl)
        Else
            Me.ObraFiscal_accl = objAuditoriaContabilConciliacaoInfo.ObraFiscal_accl
        End If
    End Sub

    ''' <summary>Returns the Num_accl held by the info object after MyBase.Insert has run.</summary>
    Public Overloads Function Insert(ByVal objAuditoriaContabilConciliacaoInfo As AuditoriaContabilConciliacaoInfo) As Integer
        ' Hands the info object to the base Insert. Afterwards Num_accl is read back from that
        ' same object, so any value the base writes into it is what this method returns.
        MyBase.Insert(objAuditoriaContabilConciliacaoInfo)
        ' Num_accl is a Long but the function returns Integer, so the value is narrowed on return.
        ' With VB's default overflow checking, a value above Integer.MaxValue raises
        ' OverflowException.
        Return objAuditoriaContabilConciliacaoInfo.Num_accl
    End Function

    ''' <summary>
    ''' Forwards to the base Alter with the same info object. No columns are copied or checked here.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objAuditoriaContabilConciliacaoInfo As AuditoriaContabilConciliacaoInfo)
        MyBase.Alter(objAuditoriaContabilConciliacaoInfo)
    End Sub

    ''' <summary>
    ''' Forwards to the base Delete with the same info object.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objAuditoriaContabilConciliacaoInfo As AuditoriaContabilConciliacaoInfo)
        MyBase.Delete(objAuditoriaContabilConciliacaoInfo)
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. Only non-null columns are copied, so a null
    ''' column keeps whatever default the info object was created with.
    ''' </summary>
    Public Function GetInfoData() As AuditoriaContabilConciliacaoInfo
        Dim objAuditoriaContabilConciliacaoInfo As AuditoriaContabilConciliacaoInfo = New AuditoriaContabilConciliacaoInfo
        ' With no rows, or when the cursor has moved past the last row, nothing is copied. The
        ' caller then gets a fresh, empty info object rather than Nothing.
        If Not (Me.RowCount = 0 OrElse Me.EOF) Then
            ' Each column is checked for null before the typed getter runs, so a null value is
            ' never converted into the info object's field.
            If Not Me.IsColumnNull(ColumnNames.Num_accl) Then objAuditoriaContabilConciliacaoInfo.Num_accl = Me.Num_accl
            If Not Me.IsColumnNull(ColumnNames.NumAudc_accl) Then objAuditoriaContabilConciliacaoInfo.NumAudc_accl = Me.NumAudc_accl
            If Not Me.IsColumnNull(ColumnNames.NumMsc_accl) Then objAuditoriaContabilConciliacaoInfo.NumMsc_accl = Me.NumMsc_accl
            If Not Me.IsColumnNull(ColumnNames.Ano_accl) Then objAuditoriaContabilConciliacaoInfo.Ano_accl = Me.Ano_accl
            If Not Me.IsColumnNull(ColumnNames.Conta_accl) Then objAuditoriaContabilConciliacaoInfo.Conta_accl = Me.Conta_accl
            If Not Me.IsColumnNull(ColumnNames.Empresa_accl) Then objAuditoriaContabilConciliacaoInfo.Empresa_accl = Me.Empresa_accl
            If Not Me.IsColumnNull(ColumnNames.Obra_accl) Then objAuditoriaContabilConciliacaoInfo.Obra_accl = Me.Obra_accl
            If Not Me.IsColumnNull(ColumnNames.ValorContabil_accl) Then objAuditoriaContabilConciliacaoInfo.ValorContabil_accl = Me.ValorContabil_accl
            If Not Me.IsColumnNull(ColumnNames.ValorFinanceiro_accl) Then objAuditoriaContabilConciliacaoInfo.ValorFinanceiro_accl = Me.ValorFinanceiro_accl
            If Not Me.IsColumnNull(ColumnNames.ValorAjuste_accl) Then objAuditoriaContabilConciliacaoInfo.ValorAjuste_accl = Me.ValorAjuste_accl
            If Not Me.IsColumnNull(ColumnNames.ValorDiferenca_accl) Then objAuditoriaContabilConciliacaoInfo.ValorDiferenca_accl = Me.ValorDiferenca_accl
            If Not Me.IsColumnNull(ColumnNames.StatusValidacao_accl) Then objAuditoriaContabilConciliacaoInfo.StatusValidacao_accl = Me.StatusValidacao_accl
            If Not Me.IsColumnNull(ColumnNames.ObraFiscal_accl) Then objAuditoriaContabilConciliacaoInfo.ObraFiscal_accl = Me.ObraFiscal_accl
        End If
        ' Always returns a new object. Later changes to this entity's row do not affect it, and
        ' edits to it reach the database only through AddNew, Insert, Alter or Delete.
        Return objAuditoriaContabilConciliacaoInfo
    End Function

End Class
