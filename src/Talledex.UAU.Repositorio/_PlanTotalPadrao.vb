''' <summary>
''' Base entity for the PlanTotalPadrao table, keyed by Num_plt.
''' </summary>
Public MustInherit Class _PlanTotalPadrao
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one UAUADODB.Field slot per column. Each typed property passes its slot, together with
    ''' the matching ColumnNames constant, to the base GetField, which resolves the field for the
    ''' current row. This class never assigns these slots itself.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Stays Nothing until the Where property first builds it. After that, one WhereClause serves
    ''' this entity for its lifetime, so filter parameters cached inside it stay in place from one
    ''' query to the next until WhereClauseReset clears them.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

    Public Sub New()
        ' Sets the table name that every SQL text in this class is built from: LoadAll,
        ' LoadByPrimaryKey, the insert and delete commands, and the key under which
        ' where-parameters are registered on the query. Changing it retargets all of them at once.
        Me.QuerySource = "PlanTotalPadrao"
    End Sub

    ''' <summary>
    ''' Only delegates to the base. To start a new row that is already filled from a
    ''' PlanTotalPadraoInfo, use the overload further down, which calls the base AddNew first and
    ''' then copies each column.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters for this entity's query. Each property here registers its condition
    ''' on first read and caches it. TearOff underneath registers a fresh condition on every read.
    ''' WhereClauseReset clears both the caches and the query's registered parameters.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Every getter in this class builds a new equality WhereParameter and adds it to the
        ''' owning entity's query as a side effect of the read. Reading the same property twice
        ''' therefore adds two conditions for that column. The cached properties of WhereClause call
        ''' into here only once per reset.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' Keeps the owning WhereClause so the getters can reach its private _entity. This
            ''' works because VB allows a nested class to read its container's private members.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_plt() As WhereParameter
                Get
                    ' The parameter object comes from the shared Parameters property, which
                    ' creates a new Parameter on each read. Each condition therefore has its own
                    ' @Num_plt parameter, paired with the column name constant and the Equal
                    ' operand.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_plt, Parameters.Num_plt, WhereParameter.Operand.Equal)
                    ' Registration is keyed by the entity's QuerySource, which is
                    ' "PlanTotalPadrao" for this class. The same object that was registered is
                    ' then returned, so the caller works with the instance the query holds.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPpl_plt() As WhereParameter
                Get
                    ' Same pattern as Num_plt. The parameter is typed Int, matching the Integer
                    ' property NumPpl_plt on the entity.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPpl_plt, Parameters.NumPpl_plt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Item_plt() As WhereParameter
                Get
                    ' Item_plt is a text column. Its parameter is VarChar with size 0, as built in
                    ' Parameters.Item_plt.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_plt, Parameters.Item_plt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Serv_plt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Serv_plt, Parameters.Serv_plt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Id_plt() As WhereParameter
                Get
                    ' Id_plt is an Int column. It is filtered the same way as the key, but
                    ' GetPrimaryKeyFields does not include it, so it plays no part in the
                    ' key-based load or delete.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Id_plt, Parameters.Id_plt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_plt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_plt, Parameters.Descr_plt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property G1g2_plt() As WhereParameter
                Get
                    ' G1g2_plt maps to a TinyInt parameter and a Byte property. Values compared
                    ' here therefore fall within 0 to 255.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.G1g2_plt, Parameters.G1g2_plt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataIni_plt() As WhereParameter
                Get
                    ' DataIni_plt is filtered with Equal by default, which compares the full
                    ' DateTime value, time part included, unless the operand is changed on the
                    ' returned parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataIni_plt, Parameters.DataIni_plt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataFim_plt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataFim_plt, Parameters.DataFim_plt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ProdEq_plt() As WhereParameter
                Get
                    ' ProdEq_plt uses a Float parameter, matching the Double property. Equality on
                    ' floating values is exact, so a computed value may not match a stored one
                    ' that looks equal.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ProdEq_plt, Parameters.ProdEq_plt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Custo_plt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Custo_plt, Parameters.Custo_plt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_plt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_plt, Parameters.Anexos_plt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Qtde_plt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Qtde_plt, Parameters.Qtde_plt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Unid_plt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Unid_plt, Parameters.Unid_plt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property RateioCRD_plt() As WhereParameter
                Get
                    ' RateioCRD_plt is a Bit column, exposed as Boolean on the entity.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.RateioCRD_plt, Parameters.RateioCRD_plt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValidarCusto_plt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValidarCusto_plt, Parameters.ValidarCusto_plt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoControle_plt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoControle_plt, Parameters.TipoControle_plt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Integrado_plt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Integrado_plt, Parameters.Integrado_plt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodExternoInteg_plt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodExternoInteg_plt, Parameters.CodExternoInteg_plt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_plt() As WhereParameter
                Get
                    ' AtInat_plt is the last of the twenty columns and is handled like the other
                    ' TinyInt columns.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_plt, Parameters.AtInat_plt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Set once by the constructor and never replaced. Every getter above depends on it
            ''' being non-null.
            ''' </summary>
            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Lazy, cached access to the Num_plt condition. The first read goes through TearOff, which
        ''' builds and registers the parameter. Later reads return the cached instance without
        ''' registering again. For example, reading Where.Num_plt three times adds one condition,
        ''' not three, until WhereClauseReset runs.
        ''' </summary>
        Public ReadOnly Property Num_plt() As WhereParameter
            Get
                ' Nothing means no Num_plt condition has been registered since construction or
                ' since the last reset.
                If _Num_plt_W Is Nothing Then
                    _Num_plt_W = TearOff.Num_plt
                End If
                Return _Num_plt_W
            End Get
        End Property

        Public ReadOnly Property NumPpl_plt() As WhereParameter
            Get
                ' Same caching rule for NumPpl_plt: at most one registration per reset.
                If _NumPpl_plt_W Is Nothing Then
                    _NumPpl_plt_W = TearOff.NumPpl_plt
                End If
                Return _NumPpl_plt_W
            End Get
        End Property

        Public ReadOnly Property Item_plt() As WhereParameter
            Get
                ' Same caching rule for Item_plt.
                If _Item_plt_W Is Nothing Then
                    _Item_plt_W = TearOff.Item_plt
                End If
                Return _Item_plt_W
            End Get
        End Property

        Public ReadOnly Property Serv_plt() As WhereParameter
            Get
                If _Serv_plt_W Is Nothing Then
                    _Serv_plt_W = TearOff.Serv_plt
                End If
                Return _Serv_plt_W
            End Get
        End Property

        Public ReadOnly Property Id_plt() As WhereParameter
            Get
                ' Same caching rule for Id_plt.
                If _Id_plt_W Is Nothing Then
                    _Id_plt_W = TearOff.Id_plt
                End If
                Return _Id_plt_W
            End Get
        End Property

        Public ReadOnly Property Descr_plt() As WhereParameter
            Get
                If _Descr_plt_W Is Nothing Then
                    _Descr_plt_W = TearOff.Descr_plt
                End If
                Return _Descr_plt_W
            End Get
        End Property

        Public ReadOnly Property G1g2_plt() As WhereParameter
            Get
                If _G1g2_plt_W Is Nothing Then
                    _G1g2_plt_W = TearOff.G1g2_plt
                End If
                Return _G1g2_plt_W
            End Get
        End Property

        Public ReadOnly Property DataIni_plt() As WhereParameter
            Get
                ' Same caching rule for DataIni_plt. To filter on a second date condition for the
                ' same column before a reset, go through TearOff directly.
                If _DataIni_plt_W Is Nothing Then
                    _DataIni_plt_W = TearOff.DataIni_plt
                End If
                Return _DataIni_plt_W
            End Get
        End Property

        Public ReadOnly Property DataFim_plt() As WhereParameter
            Get
                If _DataFim_plt_W Is Nothing Then
                    _DataFim_plt_W = TearOff.DataFim_plt
                End If
                Return _DataFim_plt_W
            End Get
        End Property

        Public ReadOnly Property ProdEq_plt() As WhereParameter
            Get
                If _ProdEq_plt_W Is Nothing Then
                    _ProdEq_plt_W = TearOff.ProdEq_plt
                End If
                Return _ProdEq_plt_W
            End Get
        End Property

        Public ReadOnly Property Custo_plt() As WhereParameter
            Get
                If _Custo_plt_W Is Nothing Then
                    _Custo_plt_W = TearOff.Custo_plt
                End If
                Return _Custo_plt_W
            End Get
        End Property

        Public ReadOnly Property Anexos_plt() As WhereParameter
            Get
                If _Anexos_plt_W Is Nothing Then
                    _Anexos_plt_W = TearOff.Anexos_plt
                End If
                Return _Anexos_plt_W
            End Get
        End Property

        Public ReadOnly Property Qtde_plt() As WhereParameter
            Get
                ' Same caching rule for Qtde_plt.
                If _Qtde_plt_W Is Nothing Then
                    _Qtde_plt_W = TearOff.Qtde_plt
                End If
                Return _Qtde_plt_W
            End Get
        End Property

        Public ReadOnly Property Unid_plt() As WhereParameter
            Get
                If _Unid_plt_W Is Nothing Then
                    _Unid_plt_W = TearOff.Unid_plt
                End If
                Return _Unid_plt_W
            End Get
        End Property

        Public ReadOnly Property RateioCRD_plt() As WhereParameter
            Get
                If _RateioCRD_plt_W Is Nothing Then
                    _RateioCRD_plt_W = TearOff.RateioCRD_plt
                End If
                Return _RateioCRD_plt_W
            End Get
        End Property

        Public ReadOnly Property ValidarCusto_plt() As WhereParameter
            Get
                If _ValidarCusto_plt_W Is Nothing Then
                    _ValidarCusto_plt_W = TearOff.ValidarCusto_plt
                End If
                Return _ValidarCusto_plt_W
            End Get
        End Property

        Public ReadOnly Property TipoControle_plt() As WhereParameter
            Get
                ' Same caching rule for TipoControle_plt.
                If _TipoControle_plt_W Is Nothing Then
                    _TipoControle_plt_W = TearOff.TipoControle_plt
                End If
                Return _TipoControle_plt_W
            End Get
        End Property

        Public ReadOnly Property Integrado_plt() As WhereParameter
            Get
                If _Integrado_plt_W Is Nothing Then
                    _Integrado_plt_W = TearOff.Integrado_plt
                End If
                Return _Integrado_plt_W
            End Get
        End Property

        Public ReadOnly Property CodExternoInteg_plt() As WhereParameter
            Get
                If _CodExternoInteg_plt_W Is Nothing Then
                    _CodExternoInteg_plt_W = TearOff.CodExternoInteg_plt
                End If
                Return _CodExternoInteg_plt_W
            End Get
        End Property

        Public ReadOnly Property AtInat_plt() As WhereParameter
            Get
                ' Same caching rule for AtInat_plt.
                If _AtInat_plt_W Is Nothing Then
                    _AtInat_plt_W = TearOff.AtInat_plt
                End If
                Return _AtInat_plt_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column property above. Each starts as Nothing and is filled on the
        ''' first read of its property.
        ''' </summary>
        Private _Num_plt_W As WhereParameter = Nothing
        Private _NumPpl_plt_W As WhereParameter = Nothing
        Private _Item_plt_W As WhereParameter = Nothing
        Private _Serv_plt_W As WhereParameter = Nothing
        Private _Id_plt_W As WhereParameter = Nothing
        Private _Descr_plt_W As WhereParameter = Nothing
        Private _G1g2_plt_W As WhereParameter = Nothing
        Private _DataIni_plt_W As WhereParameter = Nothing
        Private _DataFim_plt_W As WhereParameter = Nothing
        Private _ProdEq_plt_W As WhereParameter = Nothing
        Private _Custo_plt_W As WhereParameter = Nothing
        Private _Anexos_plt_W As WhereParameter = Nothing
        Private _Qtde_plt_W As WhereParameter = Nothing
        Private _Unid_plt_W As WhereParameter = Nothing
        Private _RateioCRD_plt_W As WhereParameter = Nothing
        Private _ValidarCusto_plt_W As WhereParameter = Nothing
        Private _TipoControle_plt_W As WhereParameter = Nothing
        Private _Integrado_plt_W As WhereParameter = Nothing
        Private _CodExternoInteg_plt_W As WhereParameter = Nothing
        Private _AtInat_plt_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears all twenty cache slots and then flushes the parameters registered on the query.
        ''' Both steps are needed. Flushing alone would leave cached parameters that the next read
        ''' returns without re-registering them, so the filter would silently disappear. Clearing
        ''' alone would leave the old conditions in the query.
        ''' </summary>
        Public Sub WhereClauseReset()
            _Num_plt_W = Nothing
            _NumPpl_plt_W = Nothing
            _Item_plt_W = Nothing
            _Serv_plt_W = Nothing
            _Id_plt_W = Nothing
            _Descr_plt_W = Nothing
            _G1g2_plt_W = Nothing
            _DataIni_plt_W = Nothing
            _DataFim_plt_W = Nothing
            _ProdEq_plt_W = Nothing
            _Custo_plt_W = Nothing
            _Anexos_plt_W = Nothing
            _Qtde_plt_W = Nothing
            _Unid_plt_W = Nothing
            _RateioCRD_plt_W = Nothing
            _ValidarCusto_plt_W = Nothing
            _TipoControle_plt_W = Nothing
            _Integrado_plt_W = Nothing
            _CodExternoInteg_plt_W = Nothing
            _AtInat_plt_W = Nothing
            ' Runs after the caches are cleared. On return, the query holds no where-parameters,
            ' and every property will register afresh on its next read.
            Me._entity.Query.FlushWhereParameters()
        End Sub

        ''' <summary>
        ''' Takes the entity as a BusinessEntity. Only its Query and QuerySource members are used,
        ''' through the tear-off getters.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Creates at most one TearOffWhereParameter per WhereClause and returns it on every read.
        ''' The tear-off itself keeps no cache, so reading its properties directly always registers
        ''' a new condition.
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
    ''' Builds the statement by appending QuerySource to the SELECT text and returns whatever the
    ''' base LoadFromSql reports.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Num_plt As Integer) As Boolean
        Dim parameters As ListDictionary = New ListDictionary()
        ' The key in the dictionary is a Parameter object named @Num_plt, freshly created by the
        ' shared property. The value is the integer to look up.
        parameters.Add(_PlanTotalPadrao.Parameters.Num_plt, Num_plt)
        ' The declaration text produced from the same dictionary goes first, and the SELECT is
        ' appended after it. The whole string is sent as one batch.
        Dim _sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' Here the table name is bracketed, and the WHERE text comes from the base class rather
        ' than being written out in this class.
        _sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(_sql, parameters)
    End Function

    ''' <summary>
    ''' Created on first call to ColumnNamesCOM and reused after that.
    ''' </summary>
    Private _columnNamesCOM As PlanTotalPadraoColumnNames = Nothing
    ''' <summary>
    ''' Returns one shared PlanTotalPadraoColumnNames instance per entity. That class is marked
    ''' ComClass, while ColumnNames is ComVisible(False), so this instance is how COM callers read
    ''' the column names.
    ''' </summary>
    Public Function ColumnNamesCOM() As PlanTotalPadraoColumnNames
        If _columnNamesCOM Is Nothing Then _columnNamesCOM = New PlanTotalPadraoColumnNames
        Return _columnNamesCOM
    End Function

    ''' <summary>
    ''' Typed accessor for the current row. GetField resolves the field from the slot and the column
    ''' name, and GetInteger converts its value. To tell a NULL column apart from a real value, use
    ''' IsColumnNull or s_Num_plt.
    ''' </summary>
    Public Overridable Property Num_plt As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields._Num_plt, ColumnNames.Num_plt))
        End Get
        Set(ByVal Value As Integer)
            ' The write goes through the same GetField lookup and then SetInteger. The s_ string
            ' setter and the AddNew overload both end up here via Me.Num_plt.
            MyBase.SetInteger(MyBase.GetField(fields._Num_plt, ColumnNames.Num_plt), Value)
        End Set
    End Property

    Public Overridable Property NumPpl_plt As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields._NumPpl_plt, ColumnNames.NumPpl_plt))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields._NumPpl_plt, ColumnNames.NumPpl_plt), Value)
        End Set
    End Property

    Public Overridable Property Item_plt As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._Item_plt, ColumnNames.Item_plt))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._Item_plt, ColumnNames.Item_plt), Value)
        End Set
    End Property

    Public Overridable Property Serv_plt As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._Serv_plt, ColumnNames.Serv_plt))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._Serv_plt, ColumnNames.Serv_plt), Value)
        End Set
    End Property

    Public Overridable Property Id_plt As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields._Id_plt, ColumnNames.Id_plt))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields._Id_plt, ColumnNames.Id_plt), Value)
        End Set
    End Property

    Public Overridable Property Descr_plt As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._Descr_plt, ColumnNames.Descr_plt))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._Descr_plt, ColumnNames.Descr_plt), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte accessor for a column whose parameter is TinyInt.
    ''' </summary>
    Public Overridable Property G1g2_plt As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields._G1g2_plt, ColumnNames.G1g2_plt))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields._G1g2_plt, ColumnNames.G1g2_plt), Value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime accessor. Its parameter type is DateTime, and its text form is handled by
    ''' s_DataIni_plt.
    ''' </summary>
    Public Overridable Property DataIni_plt As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields._DataIni_plt, ColumnNames.DataIni_plt))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields._DataIni_plt, ColumnNames.DataIni_plt), Value)
        End Set
    End Property

    Public Overridable Property DataFim_plt As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields._DataFim_plt, ColumnNames.DataFim_plt))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields._DataFim_plt, ColumnNames.DataFim_plt), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double accessor for a column whose parameter is Float.
    ''' </summary>
    Public Overridable Property ProdEq_plt As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields._ProdEq_plt, ColumnNames.ProdEq_plt))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields._ProdEq_plt, ColumnNames.ProdEq_plt), Value)
        End Set
    End Property

    Public Overridable Property Custo_plt As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._Custo_plt, ColumnNames.Custo_plt))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._Custo_plt, ColumnNames.Custo_plt), Value)
        End Set
    End Property

    Public Overridable Property Anexos_plt As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields._Anexos_plt, ColumnNames.Anexos_plt))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields._Anexos_plt, ColumnNames.Anexos_plt), Value)
        End Set
    End Property

    Public Overridable Property Qtde_plt As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields._Qtde_plt, ColumnNames.Qtde_plt))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields._Qtde_plt, ColumnNames.Qtde_plt), Value)
        End Set
    End Property

    Public Overridable Property Unid_plt As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._Unid_plt, ColumnNames.Unid_plt))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._Unid_plt, ColumnNames.Unid_plt), Value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean accessor for a column whose parameter is Bit.
    ''' </summary>
    Public Overridable Property RateioCRD_plt As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields._RateioCRD_plt, ColumnNames.RateioCRD_plt))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields._RateioCRD_plt, ColumnNames.RateioCRD_plt), Value)
        End Set
    End Property

    Public Overridable Property ValidarCusto_plt As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields._ValidarCusto_plt, ColumnNames.ValidarCusto_plt))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields._ValidarCusto_plt, ColumnNames.ValidarCusto_plt), Value)
        End Set
    End Property

    Public Overridable Property TipoControle_plt As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields._TipoControle_plt, ColumnNames.TipoControle_plt))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields._TipoControle_plt, ColumnNames.TipoControle_plt), Value)
        End Set
    End Property

    Public Overridable Property Integrado_plt As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields._Integrado_plt, ColumnNames.Integrado_plt))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields._Integrado_plt, ColumnNames.Integrado_plt), Value)
        End Set
    End Property

    Public Overridable Property CodExternoInteg_plt As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._CodExternoInteg_plt, ColumnNames.CodExternoInteg_plt))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._CodExternoInteg_plt, ColumnNames.CodExternoInteg_plt), Value)
        End Set
    End Property

    Public Overridable Property AtInat_plt As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields._AtInat_plt, ColumnNames.AtInat_plt))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields._AtInat_plt, ColumnNames.AtInat_plt), Value)
        End Set
    End Property

    ''' <summary>
    ''' String view of Num_plt that carries NULL as text. A NULL column reads as an empty string.
    ''' Setting an empty string, or Nothing (VB's = treats Nothing as equal to String.Empty), sets
    ''' the column NULL. Any other text is converted by SetIntegerAsString and assigned through the
    ''' overridable Num_plt property. For example, setting "42" stores 42 and reads back as
    ''' GetIntegerAsString's text for 42.
    ''' </summary>
    Public Overridable Property s_Num_plt As String
        Get
            ' The NULL check comes first, so GetIntegerAsString is reached only when the column
            ' holds a value.
            If MyBase.IsColumnNull(ColumnNames.Num_plt) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._Num_plt, ColumnNames.Num_plt))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Num_plt)
            Else
                ' Assigns through Me.Num_plt rather than calling SetInteger directly, so an
                ' override of Num_plt in a derived class also applies to string input. What
                ' happens with text that cannot be parsed is decided by the base
                ' SetIntegerAsString.
                Me.Num_plt = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumPpl_plt As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumPpl_plt) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._NumPpl_plt, ColumnNames.NumPpl_plt))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumPpl_plt)
            Else
                Me.NumPpl_plt = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For text columns, this wrapper cannot store an empty string. An empty value always becomes
    ''' NULL. To pass an empty string to the base SetString, assign Item_plt directly.
    ''' </summary>
    Public Overridable Property s_Item_plt As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Item_plt) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._Item_plt, ColumnNames.Item_plt))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Item_plt)
            Else
                ' Non-empty text passes through SetStringAsString before reaching the typed
                ' setter.
                Me.Item_plt = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same NULL-as-empty rule for Serv_plt. An empty string written here becomes NULL, not ''.
    ''' </summary>
    Public Overridable Property s_Serv_plt As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Serv_plt) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._Serv_plt, ColumnNames.Serv_plt))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Serv_plt)
            Else
                Me.Serv_plt = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Id_plt As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Id_plt) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._Id_plt, ColumnNames.Id_plt))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Id_plt)
            Else
                Me.Id_plt = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same NULL-as-empty rule for Descr_plt.
    ''' </summary>
    Public Overridable Property s_Descr_plt As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Descr_plt) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._Descr_plt, ColumnNames.Descr_plt))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Descr_plt)
            Else
                Me.Descr_plt = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte column as text. Empty sets NULL. Other text is converted by SetByteAsString, which
    ''' decides how values outside 0 to 255 are handled.
    ''' </summary>
    Public Overridable Property s_G1g2_plt As String
        Get
            If MyBase.IsColumnNull(ColumnNames.G1g2_plt) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields._G1g2_plt, ColumnNames.G1g2_plt))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.G1g2_plt)
            Else
                Me.G1g2_plt = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime column as text. Formatting on read and parsing on write are done by the base
    ''' GetDateTimeAsString and SetDateTimeAsString, so the text format is whatever those use.
    ''' </summary>
    Public Overridable Property s_DataIni_plt As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataIni_plt) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields._DataIni_plt, ColumnNames.DataIni_plt))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataIni_plt)
            Else
                Me.DataIni_plt = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataFim_plt As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataFim_plt) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields._DataFim_plt, ColumnNames.DataFim_plt))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataFim_plt)
            Else
                Me.DataFim_plt = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double column as text. Conversion in both directions is done by the base GetDoubleAsString
    ''' and SetDoubleAsString.
    ''' </summary>
    Public Overridable Property s_ProdEq_plt As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ProdEq_plt) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields._ProdEq_plt, ColumnNames.ProdEq_plt))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ProdEq_plt)
            Else
                Me.ProdEq_plt = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Custo_plt is a text column even though it is paired with numeric-looking columns. It gets
    ''' the same NULL-as-empty treatment as the other strings.
    ''' </summary>
    Public Overridable Property s_Custo_plt As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Custo_plt) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._Custo_plt, ColumnNames.Custo_plt))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Custo_plt)
            Else
                Me.Custo_plt = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Anexos_plt As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Anexos_plt) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields._Anexos_plt, ColumnNames.Anexos_plt))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Anexos_plt)
            Else
                Me.Anexos_plt = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Qtde_plt As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Qtde_plt) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields._Qtde_plt, ColumnNames.Qtde_plt))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Qtde_plt)
            Else
                Me.Qtde_plt = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Unid_plt As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Unid_plt) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._Unid_plt, ColumnNames.Unid_plt))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Unid_plt)
            Else
                Me.Unid_plt = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean column as text. An empty string means NULL, and any other text goes to
    ''' SetBooleanAsString for conversion.
    ''' </summary>
    Public Overridable Property s_RateioCRD_plt As String
        Get
            If MyBase.IsColumnNull(ColumnNames.RateioCRD_plt) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields._RateioCRD_plt, ColumnNames.RateioCRD_plt))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.RateioCRD_plt)
            Else
                Me.RateioCRD_plt = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValidarCusto_plt As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ValidarCusto_plt) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields._ValidarCusto_plt, ColumnNames.ValidarCusto_plt))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ValidarCusto_plt)
            Else
                Me.ValidarCusto_plt = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoControle_plt As String
        Get
            If MyBase.IsColumnNull(ColumnNames.TipoControle_plt) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields._TipoControle_plt, ColumnNames.TipoControle_plt))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.TipoControle_plt)
            Else
                Me.TipoControle_plt = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Integrado_plt As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Integrado_plt) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields._Integrado_plt, ColumnNames.Integrado_plt))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Integrado_plt)
            Else
                Me.Integrado_plt = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same NULL-as-empty rule for CodExternoInteg_plt.
    ''' </summary>
    Public Overridable Property s_CodExternoInteg_plt As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodExternoInteg_plt) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._CodExternoInteg_plt, ColumnNames.CodExternoInteg_plt))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodExternoInteg_plt)
            Else
                Me.CodExternoInteg_plt = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The last of the twenty string wrappers. Empty or Nothing sets AtInat_plt to NULL, and other
    ''' text goes through SetByteAsString.
    ''' </summary>
    Public Overridable Property s_AtInat_plt As String
        Get
            If MyBase.IsColumnNull(ColumnNames.AtInat_plt) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields._AtInat_plt, ColumnNames.AtInat_plt))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.AtInat_plt)
            Else
                Me.AtInat_plt = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Entry point for filtering. The WhereClause is created on first use, bound to this entity,
    ''' and reused afterwards. Conditions added through it stay registered on Query until
    ''' WhereClause.WhereClauseReset flushes them.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then _whereClause = New WhereClause(Me)
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Parameter factory. Each shared property builds a new Parameter on every read, named "@" plus
    ''' the column name, with the SQL type of that column and size 0. GetInsertCommand derives
    ''' column names by stripping the "@", so a parameter name must stay equal to "@" plus its
    ''' column name.
    ''' </summary>
    Public Class Parameters

        Public Shared ReadOnly Property Num_plt As UAUADODB.Parameter
            Get
                ' Int key parameter. It is used by LoadByPrimaryKey, GetDeleteCommand and
                ' CreateParameters, and each use gets its own instance.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_plt", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumPpl_plt As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPpl_plt", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Item_plt As UAUADODB.Parameter
            Get
                ' VarChar with size 0. No length is fixed here.
                Return UAUADODBUtil.CriaADODBAParameter("@Item_plt", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Serv_plt As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Serv_plt", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Id_plt As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Id_plt", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Descr_plt As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Descr_plt", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property G1g2_plt As UAUADODB.Parameter
            Get
                ' TinyInt type, matching the Byte property G1g2_plt.
                Return UAUADODBUtil.CriaADODBAParameter("@G1g2_plt", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataIni_plt As UAUADODB.Parameter
            Get
                ' DateTime type, matching the DateTime property DataIni_plt.
                Return UAUADODBUtil.CriaADODBAParameter("@DataIni_plt", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataFim_plt As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataFim_plt", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ProdEq_plt As UAUADODB.Parameter
            Get
                ' Float type, matching the Double property ProdEq_plt.
                Return UAUADODBUtil.CriaADODBAParameter("@ProdEq_plt", SqlDbType.Float, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Custo_plt As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Custo_plt", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_plt As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_plt", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Qtde_plt As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Qtde_plt", SqlDbType.Float, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Unid_plt As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Unid_plt", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property RateioCRD_plt As UAUADODB.Parameter
            Get
                ' Bit type, matching the Boolean property RateioCRD_plt.
                Return UAUADODBUtil.CriaADODBAParameter("@RateioCRD_plt", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValidarCusto_plt As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValidarCusto_plt", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoControle_plt As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoControle_plt", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Integrado_plt As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Integrado_plt", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodExternoInteg_plt As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodExternoInteg_plt", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AtInat_plt As UAUADODB.Parameter
            Get
                ' The last parameter. AtInat_plt is also the last column appended by
                ' CreateParameters, so it ends up last in the INSERT column list.
                Return UAUADODBUtil.CriaADODBAParameter("@AtInat_plt", SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' COM-visible mirror of ColumnNames. Each property returns the matching constant, so the two
    ''' classes stay in step as long as new columns are added to both.
    ''' </summary>
    <ComClass()> _
    Public Class PlanTotalPadraoColumnNames

        ''' <summary>
        ''' Returns the same text as ColumnNames.Num_plt. No lookup is involved.
        ''' </summary>
        Public ReadOnly Property Num_plt As String
            Get
                Return ColumnNames.Num_plt
            End Get
        End Property

        Public ReadOnly Property NumPpl_plt As String
            Get
                Return ColumnNames.NumPpl_plt
            End Get
        End Property

        Public ReadOnly Property Item_plt As String
            Get
                Return ColumnNames.Item_plt
            End Get
        End Property

        Public ReadOnly Property Serv_plt As String
            Get
                Return ColumnNames.Serv_plt
            End Get
        End Property

        Public ReadOnly Property Id_plt As String
            Get
                Return ColumnNames.Id_plt
            End Get
        End Property

        Public ReadOnly Property Descr_plt As String
            Get
                Return ColumnNames.Descr_plt
            End Get
        End Property

        Public ReadOnly Property G1g2_plt As String
            Get
                Return ColumnNames.G1g2_plt
            End Get
        End Property

        Public ReadOnly Property DataIni_plt As String
            Get
                Return ColumnNames.DataIni_plt
            End Get
        End Property

        Public ReadOnly Property DataFim_plt As String
            Get
                Return ColumnNames.DataFim_plt
            End Get
        End Property

        Public ReadOnly Property ProdEq_plt As String
            Get
                Return ColumnNames.ProdEq_plt
            End Get
        End Property

        Public ReadOnly Property Custo_plt As String
            Get
                Return ColumnNames.Custo_plt
            End Get
        End Property

        Public ReadOnly Property Anexos_plt As String
            Get
                Return ColumnNames.Anexos_plt
            End Get
        End Property

        Public ReadOnly Property Qtde_plt As String
            Get
                Return ColumnNames.Qtde_plt
            End Get
        End Property

        Public ReadOnly Property Unid_plt As String
            Get
                Return ColumnNames.Unid_plt
            End Get
        End Property

        Public ReadOnly Property RateioCRD_plt As String
            Get
                Return ColumnNames.RateioCRD_plt
            End Get
        End Property

        Public ReadOnly Property ValidarCusto_plt As String
            Get
                Return ColumnNames.ValidarCusto_plt
            End Get
        End Property

        Public ReadOnly Property TipoControle_plt As String
            Get
                Return ColumnNames.TipoControle_plt
            End Get
        End Property

        Public ReadOnly Property Integrado_plt As String
            Get
                Return ColumnNames.Integrado_plt
            End Get
        End Property

        Public ReadOnly Property CodExternoInteg_plt As String
            Get
                Return ColumnNames.CodExternoInteg_plt
            End Get
        End Property

        Public ReadOnly Property AtInat_plt As String
            Get
                Return ColumnNames.AtInat_plt
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Column name constants used throughout: in GetField, IsColumnNull and SetColumnNull calls,
    ''' and in where-parameters. They must match the database column names exactly, and also the
    ''' parameter names after the "@" is removed.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const Num_plt As String = "Num_plt"
        Public Const NumPpl_plt As String = "NumPpl_plt"
        Public Const Item_plt As String = "Item_plt"
        Public Const Serv_plt As String = "Serv_plt"
        Public Const Id_plt As String = "Id_plt"
        Public Const Descr_plt As String = "Descr_plt"
        Public Const G1g2_plt As String = "G1g2_plt"
        Public Const DataIni_plt As String = "DataIni_plt"
        Public Const DataFim_plt As String = "DataFim_plt"
        Public Const ProdEq_plt As String = "ProdEq_plt"
        Public Const Custo_plt As String = "Custo_plt"
        Public Const Anexos_plt As String = "Anexos_plt"
        Public Const Qtde_plt As String = "Qtde_plt"
        Public Const Unid_plt As String = "Unid_plt"
        Public Const RateioCRD_plt As String = "RateioCRD_plt"
        Public Const ValidarCusto_plt As String = "ValidarCusto_plt"
        Public Const TipoControle_plt As String = "TipoControle_plt"
        Public Const Integrado_plt As String = "Integrado_plt"
        Public Const CodExternoInteg_plt As String = "CodExternoInteg_plt"
        Public Const AtInat_plt As String = "AtInat_plt"
    End Class

    ''' <summary>
    ''' Private holder for the per-column Field slots. The only instance is the fields member of the
    ''' entity.
    ''' </summary>
    Private Class MyFields
        Public _Num_plt As UAUADODB.Field
        Public _NumPpl_plt As UAUADODB.Field
        Public _Item_plt As UAUADODB.Field
        Public _Serv_plt As UAUADODB.Field
        Public _Id_plt As UAUADODB.Field
        Public _Descr_plt As UAUADODB.Field
        Public _G1g2_plt As UAUADODB.Field
        Public _DataIni_plt As UAUADODB.Field
        Public _DataFim_plt As UAUADODB.Field
        Public _ProdEq_plt As UAUADODB.Field
        Public _Custo_plt As UAUADODB.Field
        Public _Anexos_plt As UAUADODB.Field
        Public _Qtde_plt As UAUADODB.Field
        Public _Unid_plt As UAUADODB.Field
        Public _RateioCRD_plt As UAUADODB.Field
        Public _ValidarCusto_plt As UAUADODB.Field
        Public _TipoControle_plt As UAUADODB.Field
        Public _Integrado_plt As UAUADODB.Field
        Public _CodExternoInteg_plt As UAUADODB.Field
        Public _AtInat_plt As UAUADODB.Field
    End Class

    ''' <summary>
    ''' Builds a positional INSERT from the parameter list. CreateParameters fills the command. For
    ''' each parameter, the column name is its name with "@" removed and wrapped in brackets, and
    ''' one "?" is added. Both lists are built in the same loop, so column i always binds to
    ''' placeholder i. With the twenty parameters, the text is INSERT INTO [PlanTotalPadrao]
    ''' ([Num_plt],[NumPpl_plt],...,[AtInat_plt]) VALUES (?,?,...,?) with twenty placeholders, and
    ''' Num_plt is among the inserted columns.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim FieldNames As Text.StringBuilder = New Text.StringBuilder()
        Dim FieldValues As Text.StringBuilder = New Text.StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Parameters must be appended before the loop, since the column list is derived from
        ' cmd.Parameters.
        Me.CreateParameters(cmd)
        For Each p As UAUADODB.Parameter In cmd.Parameters
            ' Replace removes every "@" in the name. The names built in Parameters hold only the
            ' leading one, so each yields a plain column name.
            FieldNames.Append("[" + p.Name.Replace("@", "") + "],")
            FieldValues.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma from each list. This assumes at least
        ' one parameter was appended. With zero, the length argument would be -1 and
        ' StringBuilder.ToString would throw.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})", Me.QuerySource, FieldNames.ToString(0, FieldNames.Length - 1), FieldValues.ToString(0, FieldValues.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' The update command carries all twenty parameters, in the same order as the insert. The SQL
    ''' text is produced by the base GetSQLUpdate from that collection, so any change to parameter
    ''' order or names also changes the update text.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Num_plt)
        ' The declaration text must go first. The DELETE is appended after it with +=, so the
        ' order of these two lines matters.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' Fixes the order of all twenty parameters, which sets the column order of the INSERT and the
    ''' parameter collection given to GetSQLUpdate. Adding a column requires a ColumnNames constant,
    ''' a Parameters property, a MyFields slot and an append here, or the new column will not be
    ''' written.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.Num_plt)
        cmd.Parameters.Append(Parameters.NumPpl_plt)
        cmd.Parameters.Append(Parameters.Item_plt)
        cmd.Parameters.Append(Parameters.Serv_plt)
        cmd.Parameters.Append(Parameters.Id_plt)
        cmd.Parameters.Append(Parameters.Descr_plt)
        cmd.Parameters.Append(Parameters.G1g2_plt)
        cmd.Parameters.Append(Parameters.DataIni_plt)
        cmd.Parameters.Append(Parameters.DataFim_plt)
        cmd.Parameters.Append(Parameters.ProdEq_plt)
        cmd.Parameters.Append(Parameters.Custo_plt)
        cmd.Parameters.Append(Parameters.Anexos_plt)
        cmd.Parameters.Append(Parameters.Qtde_plt)
        cmd.Parameters.Append(Parameters.Unid_plt)
        cmd.Parameters.Append(Parameters.RateioCRD_plt)
        cmd.Parameters.Append(Parameters.ValidarCusto_plt)
        cmd.Parameters.Append(Parameters.TipoControle_plt)
        cmd.Parameters.Append(Parameters.Integrado_plt)
        cmd.Parameters.Append(Parameters.CodExternoInteg_plt)
        cmd.Parameters.Append(Parameters.AtInat_plt)
    End Sub

    ''' <summary>
    ''' Names Num_plt as the only key column. The base GetWherePrimaryKey, used by LoadByPrimaryKey
    ''' and GetDeleteCommand, is called from this class alongside it.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_plt"}
    End Function

    ''' <summary>
    ''' Starts a new row through the base AddNew and then copies every column from the info object.
    ''' Columns that are NULL on the info object are set NULL here rather than copied as a typed
    ''' value. For example, an info object with only Num_plt = 7 set yields a row with Num_plt 7 and
    ''' the other nineteen columns NULL.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objPlanTotalPadraoInfo As PlanTotalPadraoInfo)
        ' Must run before any assignment below, since the typed setters and SetColumnNull act on
        ' the current row, which AddNew creates.
        MyBase.AddNew()
        ' The check uses the info object's own NULL flag, so a column never assigned there stays
        ' NULL instead of receiving the type's default value.
        If objPlanTotalPadraoInfo.IsColumnNull(ColumnNames.Num_plt) Then
            Me.SetColumnNull(ColumnNames.Num_plt)
        Else
            ' Assigned through the overridable property, so derived classes see the value pass
            ' through their override.
            Me.Num_plt = objPlanTotalPadraoInfo.Num_plt
        End If
        If objPlanTotalPadraoInfo.IsColumnNull(ColumnNames.NumPpl_plt) Then
            Me.SetColumnNull(ColumnNames.NumPpl_plt)
        Else
            Me.NumPpl_plt = objPlanTotalPadraoInfo.NumPpl_plt
        End If
        If objPlanTotalPadraoInfo.IsColumnNull(ColumnNames.Item_plt) Then
            Me.SetColumnNull(ColumnNames.Item_plt)
        Else
            Me.Item_plt = objPlanTotalPadraoInfo.Item_plt
        End If
        If objPlanTotalPadraoInfo.IsColumnNull(ColumnNames.Serv_plt) Then
            Me.SetColumnNull(ColumnNames.Serv_plt)
        Else
            Me.Serv_plt = objPlanTotalPadraoInfo.Serv_plt
        End If
        If objPlanTotalPadraoInfo.IsColumnNull(ColumnNames.Id_plt) Then
            Me.SetColumnNull(ColumnNames.Id_plt)
        Else
            Me.Id_plt = objPlanTotalPadraoInfo.Id_plt
        End If
        If objPlanTotalPadraoInfo.IsColumnNull(ColumnNames.Descr_plt) Then
            Me.SetColumnNull(ColumnNames.Descr_plt)
        Else
            Me.Descr_plt = objPlanTotalPadraoInfo.Descr_plt
        End If
        If objPlanTotalPadraoInfo.IsColumnNull(ColumnNames.G1g2_plt) Then
            Me.SetColumnNull(ColumnNames.G1g2_plt)
        Else
            Me.G1g2_plt = objPlanTotalPadraoInfo.G1g2_plt
        End If
        ' Dates follow the same rule. A NULL start date on the info object gives a NULL column,
        ' not DateTime's default value.
        If objPlanTotalPadraoInfo.IsColumnNull(ColumnNames.DataIni_plt) Then
            Me.SetColumnNull(ColumnNames.DataIni_plt)
        Else
            Me.DataIni_plt = objPlanTotalPadraoInfo.DataIni_plt
        End If
        If objPlanTotalPadraoInfo.IsColumnNull(ColumnNames.DataFim_plt) Then
            Me.SetColumnNull(ColumnNames.DataFim_plt)
        Else
            Me.DataFim_plt = objPlanTotalPadraoInfo.DataFim_plt
        End If
        If objPlanTotalPadraoInfo.IsColumnNull(ColumnNames.ProdEq_plt) Then
            Me.SetColumnNull(ColumnNames.ProdEq_plt)
        Else
            Me.ProdEq_plt = objPlanTotalPadraoInfo.ProdEq_plt
        End If
        If objPlanTotalPadraoInfo.IsColumnNull(ColumnNames.Custo_plt) Then
            Me.SetColumnNull(ColumnNames.Custo_plt)
        Else
            Me.Custo_plt = objPlanTotalPadraoInfo.Custo_plt
        End If
        If objPlanTotalPadraoInfo.IsColumnNull(ColumnNames.Anexos_plt) Then
            Me.SetColumnNull(ColumnNames.Anexos_plt)
        Else
            Me.Anexos_plt = objPlanTotalPadraoInfo.Anexos_plt
        End If
        If objPlanTotalPadraoInfo.IsColumnNull(ColumnNames.Qtde_plt) Then
            Me.SetColumnNull(ColumnNames.Qtde_plt)
        Else
            Me.Qtde_plt = objPlanTotalPadraoInfo.Qtde_plt
        End If
        If objPlanTotalPadraoInfo.IsColumnNull(ColumnNames.Unid_plt) Then
            Me.SetColumnNull(ColumnNames.Unid_plt)
        Else
            Me.Unid_plt = objPlanTotalPadraoInfo.Unid_plt
        End If
        If objPlanTotalPadraoInfo.IsColumnNull(ColumnNames.RateioCRD_plt) Then
            Me.SetColumnNull(ColumnNames.RateioCRD_plt)
        Else
            Me.RateioCRD_plt = objPlanTotalPadraoInfo.RateioCRD_plt
        End If
        If objPlanTotalPadraoInfo.IsColumnNull(ColumnNames.ValidarCusto_plt) Then
            Me.SetColumnNull(ColumnNames.ValidarCusto_plt)
        Else
            Me.ValidarCusto_plt = objPlanTotalPadraoInfo.ValidarCusto_plt
        End If
        If objPlanTotalPadraoInfo.IsColumnNull(ColumnNames.TipoControle_plt) Then
            Me.SetColumnNull(ColumnNames.TipoControle_plt)
        Else
            Me.TipoControle_plt = objPlanTotalPadraoInfo.TipoControle_plt
        End If
        If objPlanTotalPadraoInfo.IsColumnNull(ColumnNames.Integrado_plt) Then
            Me.SetColumnNull(ColumnNames.Integrado_plt)
        Else
            Me.Integrado_plt = objPlanTotalPadraoInfo.Integrado_plt
        End If
        If objPlanTotalPadraoInfo.IsColumnNull(ColumnNames.CodExternoInteg_plt) Then
            Me.SetColumnNull(ColumnNames.CodExternoInteg_plt)
        Else
            Me.CodExternoInteg_plt = objPlanTotalPadraoInfo.CodExternoInteg_plt
        End If
        ' The last column copied. Each of the twenty columns has its own NULL-or-value branch, in
        ' the same order as CreateParameters.
        If objPlanTotalPadraoInfo.IsColumnNull(ColumnNames.AtInat_plt) Then
            Me.SetColumnNull(ColumnNames.AtInat_plt)
        Else
            Me.AtInat_plt = objPlanTotalPadraoInfo.AtInat_plt
        End If
    End Sub

    ''' <summary>
    ''' Passes the info object to the base Insert. Whether the base fills the row through
    ''' AddNew(info) and GetInsertCommand is decided in the base class.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objPlanTotalPadraoInfo As PlanTotalPadraoInfo)
        MyBase.Insert(objPlanTotalPadraoInfo)
    End Sub

    ''' <summary>
    ''' Passes the info object to the base Alter. The update text itself comes from GetUpdateCommand
    ''' above.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objPlanTotalPadraoInfo As PlanTotalPadraoInfo)
        MyBase.Alter(objPlanTotalPadraoInfo)
    End Sub

    ''' <summary>
    ''' Passes the info object to the base Delete. GetDeleteCommand binds only Num_plt, so only the
    ''' key identifies the row to remove.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objPlanTotalPadraoInfo As PlanTotalPadraoInfo)
        MyBase.Delete(objPlanTotalPadraoInfo)
    End Sub

    ''' <summary>
    ''' Copies the current row into a new PlanTotalPadraoInfo. With no rows, or with the cursor past
    ''' the end, it returns a fresh info object with nothing assigned. Otherwise it copies only
    ''' non-NULL columns, so NULL columns stay unassigned on the result. This mirrors the NULL
    ''' handling in AddNew(info), so a round trip keeps NULLs as NULLs.
    ''' </summary>
    Public Function GetInfoData() As PlanTotalPadraoInfo
        Dim objPlanTotalPadraoInfo As PlanTotalPadraoInfo = New PlanTotalPadraoInfo
        ' OrElse short-circuits, so EOF is not consulted when RowCount is 0. Either condition
        ' alone yields the empty info object.
        If Not (Me.RowCount = 0 OrElse Me.EOF) Then
            ' Each line guards with IsColumnNull before reading, because the typed getters alone
            ' do not say whether the column was NULL.
            If Not Me.IsColumnNull(ColumnNames.Num_plt) Then objPlanTotalPadraoInfo.Num_plt = Me.Num_plt
            If Not Me.IsColumnNull(ColumnNames.NumPpl_plt) Then objPlanTotalPadraoInfo.NumPpl_plt = Me.NumPpl_plt
            If Not Me.IsColumnNull(ColumnNames.Item_plt) Then objPlanTotalPadraoInfo.Item_plt = Me.Item_plt
            If Not Me.IsColumnNull(ColumnNames.Serv_plt) Then objPlanTotalPadraoInfo.Serv_plt = Me.Serv_plt
            If Not Me.IsColumnNull(ColumnNames.Id_plt) Then objPlanTotalPadraoInfo.Id_plt = Me.Id_plt
            If Not Me.IsColumnNull(ColumnNames.Descr_plt) Then objPlanTotalPadraoInfo.Descr_plt = Me.Descr_plt
            If Not Me.IsColumnNull(ColumnNames.G1g2_plt) Then objPlanTotalPadraoInfo.G1g2_plt = Me.G1g2_plt
            If Not Me.IsColumnNull(ColumnNames.DataIni_plt) Then objPlanTotalPadraoInfo.DataIni_plt = Me.DataIni_plt
            If Not Me.IsColumnNull(ColumnNames.DataFim_plt) Then objPlanTotalPadraoInfo.DataFim_plt = Me.DataFim_plt
            If Not Me.IsColumnNull(ColumnNames.ProdEq_plt) Then objPlanTotalPadraoInfo.ProdEq_plt = Me.ProdEq_plt
            If Not Me.IsColumnNull(ColumnNames.Custo_plt) Then objPlanTotalPadraoInfo.Custo_plt = Me.Custo_plt
            If Not Me.IsColumnNull(ColumnNames.Anexos_plt) Then objPlanTotalPadraoInfo.Anexos_plt = Me.Anexos_plt
            If Not Me.IsColumnNull(ColumnNames.Qtde_plt) Then objPlanTotalPadraoInfo.Qtde_plt = Me.Qtde_plt
            If Not Me.IsColumnNull(ColumnNames.Unid_plt) Then objPlanTotalPadraoInfo.Unid_plt = Me.Unid_plt
            If Not Me.IsColumnNull(ColumnNames.RateioCRD_plt) Then objPlanTotalPadraoInfo.RateioCRD_plt = Me.RateioCRD_plt
            If Not Me.IsColumnNull(ColumnNames.ValidarCusto_plt) Then objPlanTotalPadraoInfo.ValidarCusto_plt = Me.ValidarCusto_plt
            If Not Me.IsColumnNull(ColumnNames.TipoControle_plt) Then objPlanTotalPadraoInfo.TipoControle_plt = Me.TipoControle_plt
            If Not Me.IsColumnNull(ColumnNames.Integrado_plt) Then objPlanTotalPadraoInfo.Integrado_plt = Me.Integrado_plt
            If Not Me.IsColumnNull(ColumnNames.CodExternoInteg_plt) Then objPlanTotalPadraoInfo.CodExternoInteg_plt = Me.CodExternoInteg_plt
            If Not Me.IsColumnNull(ColumnNames.AtInat_plt) Then objPlanTotalPadraoInfo.AtInat_plt = Me.AtInat_plt
        End If
        ' Always returns a new instance and never Nothing, even when no row was available to copy.
        Return objPlanTotalPadraoInfo
    End Function

End Class
