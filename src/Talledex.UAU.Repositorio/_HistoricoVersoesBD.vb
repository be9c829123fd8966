''' <summary>
''' Base entity for the HistoricoVersoesBD table, keyed by Num_hvbd.
''' </summary>
Public MustInherit Class _HistoricoVersoesBD
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one UAUADODB.Field slot per column. Every typed property hands its slot to
    ''' MyBase.GetField together with the column name, so adding a column needs a matching slot in
    ''' MyFields.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Starts empty and is created on first read of Where. After that the same WhereClause lives as
    ''' long as the entity, so conditions added through it build up until WhereClauseReset is
    ''' called.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

    Public Sub New()
        ' QuerySource is the single source of the table name. LoadAll, LoadByPrimaryKey, the
        ' insert and delete SQL, and every where parameter registered by WhereClause read it, so
        ' changing it here retargets all of them.
        Me.QuerySource = "HistoricoVersoesBD"
    End Sub

    ''' <summary>
    ''' Only delegates to the base. The overload that takes a HistoricoVersoesBDInfo calls
    ''' MyBase.AddNew directly, so logic added here would not run for that path.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Read-only view of QuerySource, i.e. the table name set in the constructor.
    ''' </summary>
    Public ReadOnly Property TableName As String
        Get
            Return Me.QuerySource
        End Get
    End Property

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters for this table against one BusinessEntity. Each condition is
    ''' registered on that entity's Query at the moment its property is read, not when the query
    ''' runs.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Each read of one of these properties builds a new WhereParameter and registers it at
        ''' once. Reading Where.TearOff.Num_hvbd twice therefore adds two Num_hvbd conditions,
        ''' whereas the cached properties on WhereClause add only one.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_hvbd() As WhereParameter
                Get
                    ' The parameter pairs the column name with a parameter from the Parameters
                    ' class and the Equal operand. It is added to the entity's query under
                    ' QuerySource before being returned, so the caller fills in its value
                    ' afterwards on the object that is already registered.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_hvbd, Parameters.Num_hvbd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAtualizacao_hvbd() As WhereParameter
                Get
                    ' Same build-and-register pattern as Num_hvbd, with the DateTime parameter for
                    ' the update date column.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAtualizacao_hvbd, Parameters.DataAtualizacao_hvbd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Modulo_hvbd() As WhereParameter
                Get
                    ' Builds and registers an equality condition on Modulo_hvbd, bound to a
                    ' VarChar parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Modulo_hvbd, Parameters.Modulo_hvbd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property VersaoMod_hvbd() As WhereParameter
                Get
                    ' Builds and registers an equality condition on VersaoMod_hvbd, bound to a
                    ' VarChar parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.VersaoMod_hvbd, Parameters.VersaoMod_hvbd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Computador_hvbd() As WhereParameter
                Get
                    ' Builds and registers an equality condition on Computador_hvbd, bound to a
                    ' VarChar parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Computador_hvbd, Parameters.Computador_hvbd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property VersaoBD_hvbd() As WhereParameter
                Get
                    ' Builds and registers an equality condition on VersaoBD_hvbd, bound to a
                    ' VarChar parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.VersaoBD_hvbd, Parameters.VersaoBD_hvbd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsuarioUAU_hvbd() As WhereParameter
                Get
                    ' Builds and registers an equality condition on UsuarioUAU_hvbd, bound to a
                    ' VarChar parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsuarioUAU_hvbd, Parameters.UsuarioUAU_hvbd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsuarioAD_hvbd() As WhereParameter
                Get
                    ' Builds and registers an equality condition on UsuarioAD_hvbd, bound to a
                    ' VarChar parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsuarioAD_hvbd, Parameters.UsuarioAD_hvbd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property VersaoUAU_hvbd() As WhereParameter
                Get
                    ' Builds and registers an equality condition on VersaoUAU_hvbd, bound to a
                    ' VarChar parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.VersaoUAU_hvbd, Parameters.VersaoUAU_hvbd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property FlagCompativel_hvdb() As WhereParameter
                Get
                    ' This column and the next use the suffix _hvdb in the property, the constant,
                    ' the parameter name and MyFields alike. Renaming any one of them without the
                    ' others breaks the lookup between column names and parameters.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.FlagCompativel_hvdb, Parameters.FlagCompativel_hvdb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property StatusExecucao_hvdb() As WhereParameter
                Get
                    ' Builds and registers an equality condition on StatusExecucao_hvdb, bound to
                    ' a TinyInt parameter like the flag column.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.StatusExecucao_hvdb, Parameters.StatusExecucao_hvdb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Back-reference to the owning WhereClause. The tear-off uses it to reach the clause's
            ''' private _entity, which a nested class may read.
            ''' </summary>
            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' The first read since the last reset goes through TearOff, which registers the condition.
        ''' Later reads return that same cached object, so Where.Num_hvbd read twice registers one
        ''' condition, and setting its value again changes that condition instead of adding another.
        ''' </summary>
        Public ReadOnly Property Num_hvbd() As WhereParameter
            Get
                If _Num_hvbd_W Is Nothing Then
                    _Num_hvbd_W = TearOff.Num_hvbd
                End If
                Return _Num_hvbd_W
            End Get
        End Property

        ''' <summary>
        ''' Cached like Num_hvbd. The condition is registered once until WhereClauseReset clears the
        ''' cache.
        ''' </summary>
        Public ReadOnly Property DataAtualizacao_hvbd() As WhereParameter
            Get
                If _DataAtualizacao_hvbd_W Is Nothing Then
                    _DataAtualizacao_hvbd_W = TearOff.DataAtualizacao_hvbd
                End If
                Return _DataAtualizacao_hvbd_W
            End Get
        End Property

        ''' <summary>
        ''' Cached accessor for the Modulo_hvbd condition. It registers on first read and returns
        ''' the same object afterwards.
        ''' </summary>
        Public ReadOnly Property Modulo_hvbd() As WhereParameter
            Get
                If _Modulo_hvbd_W Is Nothing Then
                    _Modulo_hvbd_W = TearOff.Modulo_hvbd
                End If
                Return _Modulo_hvbd_W
            End Get
        End Property

        ''' <summary>
        ''' Cached accessor for the VersaoMod_hvbd condition. It registers on first read and returns
        ''' the same object afterwards.
        ''' </summary>
        Public ReadOnly Property VersaoMod_hvbd() As WhereParameter
            Get
                If _VersaoMod_hvbd_W Is Nothing Then
                    _VersaoMod_hvbd_W = TearOff.VersaoMod_hvbd
                End If
                Return _VersaoMod_hvbd_W
            End Get
        End Property

        ''' <summary>
        ''' Cached accessor for the Computador_hvbd condition, following the same register-once
        ''' rule.
        ''' </summary>
        Public ReadOnly Property Computador_hvbd() As WhereParameter
            Get
                If _Computador_hvbd_W Is Nothing Then
                    _Computador_hvbd_W = TearOff.Computador_hvbd
                End If
                Return _Computador_hvbd_W
            End Get
        End Property

        ''' <summary>
        ''' Cached accessor for the VersaoBD_hvbd condition, following the same register-once rule.
        ''' </summary>
        Public ReadOnly Property VersaoBD_hvbd() As WhereParameter
            Get
                If _VersaoBD_hvbd_W Is Nothing Then
                    _VersaoBD_hvbd_W = TearOff.VersaoBD_hvbd
                End If
                Return _VersaoBD_hvbd_W
            End Get
        End Property

        ''' <summary>
        ''' Cached accessor for the UsuarioUAU_hvbd condition, following the same register-once
        ''' rule.
        ''' </summary>
        Public ReadOnly Property UsuarioUAU_hvbd() As WhereParameter
            Get
                If _UsuarioUAU_hvbd_W Is Nothing Then
                    _UsuarioUAU_hvbd_W = TearOff.UsuarioUAU_hvbd
                End If
                Return _UsuarioUAU_hvbd_W
            End Get
        End Property

        ''' <summary>
        ''' Cached accessor for the UsuarioAD_hvbd condition, following the same register-once rule.
        ''' </summary>
        Public ReadOnly Property UsuarioAD_hvbd() As WhereParameter
            Get
                If _UsuarioAD_hvbd_W Is Nothing Then
                    _UsuarioAD_hvbd_W = TearOff.UsuarioAD_hvbd
                End If
                Return _UsuarioAD_hvbd_W
            End Get
        End Property

        ''' <summary>
        ''' Cached accessor for the VersaoUAU_hvbd condition, following the same register-once rule.
        ''' </summary>
        Public ReadOnly Property VersaoUAU_hvbd() As WhereParameter
            Get
                If _VersaoUAU_hvbd_W Is Nothing Then
                    _VersaoUAU_hvbd_W = TearOff.VersaoUAU_hvbd
                End If
                Return _VersaoUAU_hvbd_W
            End Get
        End Property

        ''' <summary>
        ''' Cached accessor for the FlagCompativel_hvdb condition, following the same register-once
        ''' rule.
        ''' </summary>
        Public ReadOnly Property FlagCompativel_hvdb() As WhereParameter
            Get
                If _FlagCompativel_hvdb_W Is Nothing Then
                    _FlagCompativel_hvdb_W = TearOff.FlagCompativel_hvdb
                End If
                Return _FlagCompativel_hvdb_W
            End Get
        End Property

        ''' <summary>
        ''' Cached accessor for the StatusExecucao_hvdb condition, following the same register-once
        ''' rule.
        ''' </summary>
        Public ReadOnly Property StatusExecucao_hvdb() As WhereParameter
            Get
                If _StatusExecucao_hvdb_W Is Nothing Then
                    _StatusExecucao_hvdb_W = TearOff.StatusExecucao_hvdb
                End If
                Return _StatusExecucao_hvdb_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column. Nothing means the condition has not been registered since
        ''' construction or the last WhereClauseReset.
        ''' </summary>
        Private _Num_hvbd_W As WhereParameter = Nothing
        Private _DataAtualizacao_hvbd_W As WhereParameter = Nothing
        Private _Modulo_hvbd_W As WhereParameter = Nothing
        Private _VersaoMod_hvbd_W As WhereParameter = Nothing
        Private _Computador_hvbd_W As WhereParameter = Nothing
        Private _VersaoBD_hvbd_W As WhereParameter = Nothing
        Private _UsuarioUAU_hvbd_W As WhereParameter = Nothing
        Private _UsuarioAD_hvbd_W As WhereParameter = Nothing
        Private _VersaoUAU_hvbd_W As WhereParameter = Nothing
        Private _FlagCompativel_hvdb_W As WhereParameter = Nothing
        Private _StatusExecucao_hvdb_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both halves are needed. Flushing the query alone would leave these caches pointing at
        ''' parameters no longer registered, so later reads would return them without adding them
        ''' back. Clearing only the caches would leave the old conditions active in the query.
        ''' </summary>
        Public Sub WhereClauseReset()
            _Num_hvbd_W = Nothing
            _DataAtualizacao_hvbd_W = Nothing
            _Modulo_hvbd_W = Nothing
            _VersaoMod_hvbd_W = Nothing
            _Computador_hvbd_W = Nothing
            _VersaoBD_hvbd_W = Nothing
            _UsuarioUAU_hvbd_W = Nothing
            _UsuarioAD_hvbd_W = Nothing
            _VersaoUAU_hvbd_W = Nothing
            _FlagCompativel_hvdb_W = Nothing
            _StatusExecucao_hvdb_W = Nothing
            ' Removes every where parameter from the entity's query, including any added through
            ' TearOff, which are not tracked in the cache fields above.
            Me._entity.Query.FlushWhereParameters()
        End Sub

        ''' <summary>
        ''' The entity passed in supplies the Query that conditions are added to and the QuerySource
        ''' they are registered under. Where passes the owning _HistoricoVersoesBD.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per WhereClause and reused. It caches nothing itself, so sharing it never
        ''' stops a new condition from being registered.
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
    ''' Unfiltered load of every column and row of the table. No parameters are used, and the
    ''' Boolean result is whatever MyBase.LoadFromSql reports.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Num_hvbd As Integer) As Boolean
        Dim parameters As ListDictionary = New ListDictionary()
        ' The dictionary key is the parameter object from Parameters.Num_hvbd and the value is the
        ' requested key. For example, LoadByPrimaryKey(7) binds 7 to @Num_hvbd.
        parameters.Add(_HistoricoVersoesBD.Parameters.Num_hvbd, Num_hvbd)
        Dim _sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' Unlike LoadAll, the table name is wrapped in brackets here.
        _sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(_sql, parameters)
    End Function

    ''' <summary>
    ''' Created lazily by ColumnNamesCOM and then reused for the entity's lifetime.
    ''' </summary>
    Private _columnNamesCOM As HistoricoVersoesBDColumnNames = Nothing
    ''' <summary>
    ''' ColumnNames is marked ComVisible(False) and holds only constants. This returns a COM-class
    ''' instance whose properties hand out the same strings to COM callers.
    ''' </summary>
    Public Function ColumnNamesCOM() As HistoricoVersoesBDColumnNames
        If _columnNamesCOM Is Nothing Then _columnNamesCOM = New HistoricoVersoesBDColumnNames
        Return _columnNamesCOM
    End Function

    ''' <summary>
    ''' Reads and writes the current row through the base typed helpers on the field found by
    ''' GetField. To tell a null column apart from a value, use IsColumnNull or s_Num_hvbd.
    ''' </summary>
    Public Overridable Property Num_hvbd As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields._Num_hvbd, ColumnNames.Num_hvbd))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields._Num_hvbd, ColumnNames.Num_hvbd), Value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime counterpart of the typed accessors. It maps to the SqlDbType.DateTime parameter
    ''' declared in Parameters.
    ''' </summary>
    Public Overridable Property DataAtualizacao_hvbd As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields._DataAtualizacao_hvbd, ColumnNames.DataAtualizacao_hvbd))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields._DataAtualizacao_hvbd, ColumnNames.DataAtualizacao_hvbd), Value)
        End Set
    End Property

    ''' <summary>
    ''' The string columns in this block all use GetString/SetString with VarChar parameters.
    ''' </summary>
    Public Overridable Property Modulo_hvbd As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._Modulo_hvbd, ColumnNames.Modulo_hvbd))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._Modulo_hvbd, ColumnNames.Modulo_hvbd), Value)
        End Set
    End Property

    Public Overridable Property VersaoMod_hvbd As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._VersaoMod_hvbd, ColumnNames.VersaoMod_hvbd))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._VersaoMod_hvbd, ColumnNames.VersaoMod_hvbd), Value)
        End Set
    End Property

    Public Overridable Property Computador_hvbd As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._Computador_hvbd, ColumnNames.Computador_hvbd))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._Computador_hvbd, ColumnNames.Computador_hvbd), Value)
        End Set
    End Property

    Public Overridable Property VersaoBD_hvbd As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._VersaoBD_hvbd, ColumnNames.VersaoBD_hvbd))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._VersaoBD_hvbd, ColumnNames.VersaoBD_hvbd), Value)
        End Set
    End Property

    Public Overridable Property UsuarioUAU_hvbd As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._UsuarioUAU_hvbd, ColumnNames.UsuarioUAU_hvbd))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._UsuarioUAU_hvbd, ColumnNames.UsuarioUAU_hvbd), Value)
        End Set
    End Property

    Public Overridable Property UsuarioAD_hvbd As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._UsuarioAD_hvbd, ColumnNames.UsuarioAD_hvbd))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._UsuarioAD_hvbd, ColumnNames.UsuarioAD_hvbd), Value)
        End Set
    End Property

    Public Overridable Property VersaoUAU_hvbd As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._VersaoUAU_hvbd, ColumnNames.VersaoUAU_hvbd))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._VersaoUAU_hvbd, ColumnNames.VersaoUAU_hvbd), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte suits the TinyInt parameter type, whose range is 0 to 255. The same holds for
    ''' StatusExecucao_hvdb below.
    ''' </summary>
    Public Overridable Property FlagCompativel_hvdb As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields._FlagCompativel_hvdb, ColumnNames.FlagCompativel_hvdb))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields._FlagCompativel_hvdb, ColumnNames.FlagCompativel_hvdb), Value)
        End Set
    End Property

    Public Overridable Property StatusExecucao_hvdb As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields._StatusExecucao_hvdb, ColumnNames.StatusExecucao_hvdb))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields._StatusExecucao_hvdb, ColumnNames.StatusExecucao_hvdb), Value)
        End Set
    End Property

    ''' <summary>
    ''' String view of the key. A null column reads as an empty string, and the null check runs
    ''' before GetField, so a null value never reaches the integer conversion.
    ''' </summary>
    Public Overridable Property s_Num_hvbd As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Num_hvbd) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._Num_hvbd, ColumnNames.Num_hvbd))
            End If
        End Get
        Set(ByVal Value As String)
            ' The empty string is the only text that marks the column null. Because VB's string
            ' "=" treats Nothing as an empty string, assigning Nothing nulls the column as well.
            ' Any other text, such as "42", goes through SetIntegerAsString and then the typed
            ' Num_hvbd setter.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Num_hvbd)
            Else
                Me.Num_hvbd = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Null reads as an empty string. Otherwise the date is formatted by GetDateTimeAsString, and
    ''' the setter parses through SetDateTimeAsString.
    ''' </summary>
    Public Overridable Property s_DataAtualizacao_hvbd As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataAtualizacao_hvbd) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields._DataAtualizacao_hvbd, ColumnNames.DataAtualizacao_hvbd))
            End If
        End Get
        Set(ByVal Value As String)
            ' Empty or Nothing nulls the date. Other text is converted by the base helper, so its
            ' parsing rules decide what happens on malformed input.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataAtualizacao_hvbd)
            Else
                Me.DataAtualizacao_hvbd = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For text columns this mapping means an empty string can never be stored. Writing "" stores
    ''' null, and both read back as "".
    ''' </summary>
    Public Overridable Property s_Modulo_hvbd As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Modulo_hvbd) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._Modulo_hvbd, ColumnNames.Modulo_hvbd))
            End If
        End Get
        Set(ByVal Value As String)
            ' Empty or Nothing nulls Modulo_hvbd. Any other text is passed through
            ' SetStringAsString and then the typed setter.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Modulo_hvbd)
            Else
                Me.Modulo_hvbd = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_VersaoMod_hvbd As String
        Get
            If MyBase.IsColumnNull(ColumnNames.VersaoMod_hvbd) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._VersaoMod_hvbd, ColumnNames.VersaoMod_hvbd))
            End If
        End Get
        Set(ByVal Value As String)
            ' Same empty-means-null rule for VersaoMod_hvbd.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.VersaoMod_hvbd)
            Else
                Me.VersaoMod_hvbd = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Computador_hvbd As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Computador_hvbd) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._Computador_hvbd, ColumnNames.Computador_hvbd))
            End If
        End Get
        Set(ByVal Value As String)
            ' Same empty-means-null rule for Computador_hvbd.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Computador_hvbd)
            Else
                Me.Computador_hvbd = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_VersaoBD_hvbd As String
        Get
            If MyBase.IsColumnNull(ColumnNames.VersaoBD_hvbd) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._VersaoBD_hvbd, ColumnNames.VersaoBD_hvbd))
            End If
        End Get
        Set(ByVal Value As String)
            ' Same empty-means-null rule for VersaoBD_hvbd.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.VersaoBD_hvbd)
            Else
                Me.VersaoBD_hvbd = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsuarioUAU_hvbd As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsuarioUAU_hvbd) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._UsuarioUAU_hvbd, ColumnNames.UsuarioUAU_hvbd))
            End If
        End Get
        Set(ByVal Value As String)
            ' Same empty-means-null rule for UsuarioUAU_hvbd.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsuarioUAU_hvbd)
            Else
                Me.UsuarioUAU_hvbd = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsuarioAD_hvbd As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsuarioAD_hvbd) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._UsuarioAD_hvbd, ColumnNames.UsuarioAD_hvbd))
            End If
        End Get
        Set(ByVal Value As String)
            ' Same empty-means-null rule for UsuarioAD_hvbd.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsuarioAD_hvbd)
            Else
                Me.UsuarioAD_hvbd = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_VersaoUAU_hvbd As String
        Get
            If MyBase.IsColumnNull(ColumnNames.VersaoUAU_hvbd) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._VersaoUAU_hvbd, ColumnNames.VersaoUAU_hvbd))
            End If
        End Get
        Set(ByVal Value As String)
            ' Same empty-means-null rule for VersaoUAU_hvbd.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.VersaoUAU_hvbd)
            Else
                Me.VersaoUAU_hvbd = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte columns read back as the text from GetByteAsString, or an empty string when null.
    ''' </summary>
    Public Overridable Property s_FlagCompativel_hvdb As String
        Get
            If MyBase.IsColumnNull(ColumnNames.FlagCompativel_hvdb) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields._FlagCompativel_hvdb, ColumnNames.FlagCompativel_hvdb))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.FlagCompativel_hvdb)
            Else
                ' Non-empty text is converted by SetByteAsString. Handling of text outside 0 to
                ' 255 or non-numeric text is left to that helper.
                Me.FlagCompativel_hvdb = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_StatusExecucao_hvdb As String
        Get
            If MyBase.IsColumnNull(ColumnNames.StatusExecucao_hvdb) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields._StatusExecucao_hvdb, ColumnNames.StatusExecucao_hvdb))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.StatusExecucao_hvdb)
            Else
                ' Same conversion path as the flag column: the base parser first, then the typed
                ' Byte setter.
                Me.StatusExecucao_hvdb = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns a WhereClause bound to this entity, creating it on first use. Later calls return the
    ''' same instance, so its cached conditions persist between queries until WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then _whereClause = New WhereClause(Me)
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read instead of holding a cached object.
    ''' The name is the column name prefixed with "@", paired with its SQL type and a size argument
    ''' of 0.
    ''' </summary>
    Public Class Parameters

        Public Shared ReadOnly Property Num_hvbd As UAUADODB.Parameter
            Get
                ' Int parameter for the identity key. Its name "@Num_hvbd" is the exact string
                ' GetInsertCommand compares against to leave the key out of the insert.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_hvbd", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataAtualizacao_hvbd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAtualizacao_hvbd", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Modulo_hvbd As UAUADODB.Parameter
            Get
                ' VarChar parameters here and below pass 0 as the size, so how long the value may
                ' be is left to CriaADODBAParameter.
                Return UAUADODBUtil.CriaADODBAParameter("@Modulo_hvbd", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property VersaoMod_hvbd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@VersaoMod_hvbd", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Computador_hvbd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Computador_hvbd", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property VersaoBD_hvbd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@VersaoBD_hvbd", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsuarioUAU_hvbd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsuarioUAU_hvbd", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsuarioAD_hvbd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsuarioAD_hvbd", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property VersaoUAU_hvbd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@VersaoUAU_hvbd", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property FlagCompativel_hvdb As UAUADODB.Parameter
            Get
                ' TinyInt, matching the Byte type of the FlagCompativel_hvdb property.
                Return UAUADODBUtil.CriaADODBAParameter("@FlagCompativel_hvdb", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property StatusExecucao_hvdb As UAUADODB.Parameter
            Get
                ' TinyInt, matching the Byte type of the StatusExecucao_hvdb property.
                Return UAUADODBUtil.CriaADODBAParameter("@StatusExecucao_hvdb", SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' COM-exposed instance wrapper over the ColumnNames constants. Each property returns the
    ''' constant of the same name, and ColumnNamesCOM hands out an instance.
    ''' </summary>
    <ComClass()> _
    Public Class HistoricoVersoesBDColumnNames

        Public ReadOnly Property Num_hvbd As String
            Get
                Return ColumnNames.Num_hvbd
            End Get
        End Property

        Public ReadOnly Property DataAtualizacao_hvbd As String
            Get
                Return ColumnNames.DataAtualizacao_hvbd
            End Get
        End Property

        Public ReadOnly Property Modulo_hvbd As String
            Get
                Return ColumnNames.Modulo_hvbd
            End Get
        End Property

        Public ReadOnly Property VersaoMod_hvbd As String
            Get
                Return ColumnNames.VersaoMod_hvbd
            End Get
        End Property

        Public ReadOnly Property Computador_hvbd As String
            Get
                Return ColumnNames.Computador_hvbd
            End Get
        End Property

        Public ReadOnly Property VersaoBD_hvbd As String
            Get
                Return ColumnNames.VersaoBD_hvbd
            End Get
        End Property

        Public ReadOnly Property UsuarioUAU_hvbd As String
            Get
                Return ColumnNames.UsuarioUAU_hvbd
            End Get
        End Property

        Public ReadOnly Property UsuarioAD_hvbd As String
            Get
                Return ColumnNames.UsuarioAD_hvbd
            End Get
        End Property

        Public ReadOnly Property VersaoUAU_hvbd As String
            Get
                Return ColumnNames.VersaoUAU_hvbd
            End Get
        End Property

        Public ReadOnly Property FlagCompativel_hvdb As String
            Get
                Return ColumnNames.FlagCompativel_hvdb
            End Get
        End Property

        Public ReadOnly Property StatusExecucao_hvdb As String
            Get
                Return ColumnNames.StatusExecucao_hvdb
            End Get
        End Property

    End Class

    ''' <summary>
    ''' These strings must equal the database column names. They must also equal the parameter names
    ''' minus "@", because GetInsertCommand builds the column list by stripping "@" from each
    ''' parameter name.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const Num_hvbd As String = "Num_hvbd"
        Public Const DataAtualizacao_hvbd As String = "DataAtualizacao_hvbd"
        Public Const Modulo_hvbd As String = "Modulo_hvbd"
        Public Const VersaoMod_hvbd As String = "VersaoMod_hvbd"
        Public Const Computador_hvbd As String = "Computador_hvbd"
        Public Const VersaoBD_hvbd As String = "VersaoBD_hvbd"
        Public Const UsuarioUAU_hvbd As String = "UsuarioUAU_hvbd"
        Public Const UsuarioAD_hvbd As String = "UsuarioAD_hvbd"
        Public Const VersaoUAU_hvbd As String = "VersaoUAU_hvbd"
        Public Const FlagCompativel_hvdb As String = "FlagCompativel_hvdb"
        Public Const StatusExecucao_hvdb As String = "StatusExecucao_hvdb"
    End Class

    ''' <summary>
    ''' Makes the same constants reachable as Columns.X as well as ColumnNames.X, adding no members
    ''' of its own.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Columns
        Inherits ColumnNames
    End Class

    ''' <summary>
    ''' Field slots passed to GetField by each typed property, one per constant in ColumnNames.
    ''' </summary>
    Private Class MyFields
        Public _Num_hvbd As UAUADODB.Field
        Public _DataAtualizacao_hvbd As UAUADODB.Field
        Public _Modulo_hvbd As UAUADODB.Field
        Public _VersaoMod_hvbd As UAUADODB.Field
        Public _Computador_hvbd As UAUADODB.Field
        Public _VersaoBD_hvbd As UAUADODB.Field
        Public _UsuarioUAU_hvbd As UAUADODB.Field
        Public _UsuarioAD_hvbd As UAUADODB.Field
        Public _VersaoUAU_hvbd As UAUADODB.Field
        Public _FlagCompativel_hvdb As UAUADODB.Field
        Public _StatusExecucao_hvdb As UAUADODB.Field
    End Class

    ''' <summary>
    ''' The column list comes from the parameters that CreateParameters appends, in that order.
    ''' Num_hvbd is skipped because GetIdentityField marks it as the identity column. Each remaining
    ''' parameter contributes one bracketed column name and one "?" placeholder.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim FieldNames As Text.StringBuilder = New Text.StringBuilder()
        Dim FieldValues As Text.StringBuilder = New Text.StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        For Each p As UAUADODB.Parameter In cmd.Parameters
            If p.Name = "@Num_hvbd" Then Continue For
            ' Replace removes every "@" in the name, not only the leading one. For example,
            ' "@Modulo_hvbd" becomes "[Modulo_hvbd],".
            FieldNames.Append("[" + p.Name.Replace("@", "") + "],")
            FieldValues.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma. With the 11 parameters from
        ' CreateParameters, 10 remain after the key is skipped, giving ten column names and
        ' "?,?,?,?,?,?,?,?,?,?" minus its final comma. If no parameter remained, Length - 1 would
        ' be -1 and ToString would throw.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})", Me.QuerySource, FieldNames.ToString(0, FieldNames.Length - 1), FieldValues.ToString(0, FieldValues.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' Appends the full parameter set, key included, and lets the base GetSQLUpdate build the
    ''' statement text from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' A delete needs only the key, so the key is the only parameter appended. The declaration
    ''' prefix is built from the command, and the WHERE text comes from the base GetWherePrimaryKey,
    ''' as in LoadByPrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Num_hvbd)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' The append order here sets the column order of the insert statement. Adding a column means
    ''' updating this list together with ColumnNames, Parameters, MyFields, the typed and s_
    ''' properties, AddNew and GetInfoData.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.Num_hvbd)
        cmd.Parameters.Append(Parameters.DataAtualizacao_hvbd)
        cmd.Parameters.Append(Parameters.Modulo_hvbd)
        cmd.Parameters.Append(Parameters.VersaoMod_hvbd)
        cmd.Parameters.Append(Parameters.Computador_hvbd)
        cmd.Parameters.Append(Parameters.VersaoBD_hvbd)
        cmd.Parameters.Append(Parameters.UsuarioUAU_hvbd)
        cmd.Parameters.Append(Parameters.UsuarioAD_hvbd)
        cmd.Parameters.Append(Parameters.VersaoUAU_hvbd)
        cmd.Parameters.Append(Parameters.FlagCompativel_hvdb)
        cmd.Parameters.Append(Parameters.StatusExecucao_hvdb)
    End Sub

    ''' <summary>
    ''' Num_hvbd is the only key column. It is what both the load and delete WHERE texts depend on.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_hvbd"}
    End Function

    Protected Overrides Function GetIdentityField() As String
        Return "Num_hvbd"
    End Function

    ''' <summary>
    ''' Starts a new row through the base, then copies every column from the info object. A column
    ''' that is null in the source is set null here rather than given a default. A Nothing argument
    ''' fails with NullReferenceException at the first IsColumnNull call.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objHistoricoVersoesBDInfo As HistoricoVersoesBDInfo)
        MyBase.AddNew()
        ' The key is copied too, even though the insert statement built by GetInsertCommand does
        ' not list it.
        If objHistoricoVersoesBDInfo.IsColumnNull(ColumnNames.Num_hvbd) Then
            Me.SetColumnNull(ColumnNames.Num_hvbd)
        Else
            Me.Num_hvbd = objHistoricoVersoesBDInfo.Num_hvbd
        End If
        If objHistoricoVersoesBDInfo.IsColumnNull(ColumnNames.DataAtualizacao_hvbd) Then
            Me.SetColumnNull(ColumnNames.DataAtualizacao_hvbd)
        Else
            Me.DataAtualizacao_hvbd = objHistoricoVersoesBDInfo.DataAtualizacao_hvbd
        End If
        If objHistoricoVersoesBDInfo.IsColumnNull(ColumnNames.Modulo_hvbd) Then
            Me.SetColumnNull(ColumnNames.Modulo_hvbd)
        Else
            Me.Modulo_hvbd = objHistoricoVersoesBDInfo.Modulo_hvbd
        End If
        If objHistoricoVersoesBDInfo.IsColumnNull(ColumnNames.VersaoMod_hvbd) Then
            Me.SetColumnNull(ColumnNames.VersaoMod_hvbd)
        Else
            Me.VersaoMod_hvbd = objHistoricoVersoesBDInfo.VersaoMod_hvbd
        End If
        If objHistoricoVersoesBDInfo.IsColumnNull(ColumnNames.Computador_hvbd) Then
            Me.SetColumnNull(ColumnNames.Computador_hvbd)
        Else
            Me.Computador_hvbd = objHistoricoVersoesBDInfo.Computador_hvbd
        End If
        If objHistoricoVersoesBDInfo.IsColumnNull(ColumnNames.VersaoBD_hvbd) Then
            Me.SetColumnNull(ColumnNames.VersaoBD_hvbd)
        Else
            Me.VersaoBD_hvbd = objHistoricoVersoesBDInfo.VersaoBD_hvbd
        End If
        If objHistoricoVersoesBDInfo.IsColumnNull(ColumnNames.UsuarioUAU_hvbd) Then
            Me.SetColumnNull(ColumnNames.UsuarioUAU_hvbd)
        Else
            Me.UsuarioUAU_hvbd = objHistoricoVersoesBDInfo.UsuarioUAU_hvbd
        End If
        If objHistoricoVersoesBDInfo.IsColumnNull(ColumnNames.UsuarioAD_hvbd) Then
            Me.SetColumnNull(ColumnNames.UsuarioAD_hvbd)
        Else
            Me.UsuarioAD_hvbd = objHistoricoVersoesBDInfo.UsuarioAD_hvbd
        End If
        If objHistoricoVersoesBDInfo.IsColumnNull(ColumnNames.VersaoUAU_hvbd) Then
            Me.SetColumnNull(ColumnNames.VersaoUAU_hvbd)
        Else
            Me.VersaoUAU_hvbd = objHistoricoVersoesBDInfo.VersaoUAU_hvbd
        End If
        If objHistoricoVersoesBDInfo.IsColumnNull(ColumnNames.FlagCompativel_hvdb) Then
            Me.SetColumnNull(ColumnNames.FlagCompativel_hvdb)
        Else
            Me.FlagCompativel_hvdb = objHistoricoVersoesBDInfo.FlagCompativel_hvdb
        End If
        If objHistoricoVersoesBDInfo.IsColumnNull(ColumnNames.StatusExecucao_hvdb) Then
            Me.SetColumnNull(ColumnNames.StatusExecucao_hvdb)
        Else
            Me.StatusExecucao_hvdb = objHistoricoVersoesBDInfo.StatusExecucao_hvdb
        End If
    End Sub

    ''' <summary>
    ''' The return value is read from the info object after MyBase.Insert completes. It therefore
    ''' reflects any key the base call stores there; otherwise it is the Num_hvbd the caller passed
    ''' in.
    ''' </summary>
    Public Overloads Function Insert(ByVal objHistoricoVersoesBDInfo As HistoricoVersoesBDInfo) As Integer
        MyBase.Insert(objHistoricoVersoesBDInfo)
        Return objHistoricoVersoesBDInfo.Num_hvbd
    End Function

    Public Overloads Sub Alter(ByVal objHistoricoVersoesBDInfo As HistoricoVersoesBDInfo)
        ' Update is left entirely to the base. The SQL comes from GetUpdateCommand above.
        MyBase.Alter(objHistoricoVersoesBDInfo)
    End Sub

    Public Overloads Sub Delete(ByVal objHistoricoVersoesBDInfo As HistoricoVersoesBDInfo)
        ' Deletion is left entirely to the base. The key-only SQL comes from GetDeleteCommand
        ' above.
        MyBase.Delete(objHistoricoVersoesBDInfo)
    End Sub

    ''' <summary>
    ''' Always returns a new HistoricoVersoesBDInfo, never Nothing. With no rows, or with the cursor
    ''' past the end, the object is returned without any column copied. Otherwise only non-null
    ''' columns of the current row are copied, and null ones keep whatever the new object starts
    ''' with.
    ''' </summary>
    Public Function GetInfoData() As HistoricoVersoesBDInfo
        Dim objHistoricoVersoesBDInfo As HistoricoVersoesBDInfo = New HistoricoVersoesBDInfo
        ' OrElse short-circuits, so EOF is not consulted when RowCount is 0.
        If Not (Me.RowCount = 0 OrElse Me.EOF) Then
            If Not Me.IsColumnNull(ColumnNames.Num_hvbd) Then objHistoricoVersoesBDInfo.Num_hvbd = Me.Num_hvbd
            If Not Me.IsColumnNull(ColumnNames.DataAtualizacao_hvbd) Then objHistoricoVersoesBDInfo.DataAtualizacao_hvbd = Me.DataAtualizacao_hvbd
            If Not Me.IsColumnNull(ColumnNames.Modulo_hvbd) Then objHistoricoVersoesBDInfo.Modulo_hvbd = Me.Modulo_hvbd
            If Not Me.IsColumnNull(ColumnNames.VersaoMod_hvbd) Then objHistoricoVersoesBDInfo.VersaoMod_hvbd = Me.VersaoMod_hvbd
            If Not Me.IsColumnNull(ColumnNames.Computador_hvbd) Then objHistoricoVersoesBDInfo.Computador_hvbd = Me.Computador_hvbd
            If Not Me.IsColumnNull(ColumnNames.VersaoBD_hvbd) Then objHistoricoVersoesBDInfo.VersaoBD_hvbd = Me.VersaoBD_hvbd
            If Not Me.IsColumnNull(ColumnNames.UsuarioUAU_hvbd) Then objHistoricoVersoesBDInfo.UsuarioUAU_hvbd = Me.UsuarioUAU_hvbd
            If Not Me.IsColumnNull(ColumnNames.UsuarioAD_hvbd) Then objHistoricoVersoesBDInfo.UsuarioAD_hvbd = Me.UsuarioAD_hvbd
            If Not Me.IsColumnNull(ColumnNames.VersaoUAU_hvbd) Then objHistoricoVersoesBDInfo.VersaoUAU_hvbd = Me.VersaoUAU_hvbd
            If Not Me.IsColumnNull(ColumnNames.FlagCompativel_hvdb) Then objHistoricoVersoesBDInfo.FlagCompativel_hvdb = Me.FlagCompativel_hvdb
            If Not Me.IsColumnNull(ColumnNames.StatusExecucao_hvdb) Then objHistoricoVersoesBDInfo.StatusExecucao_hvdb = Me.StatusExecucao_hvdb
        End If
        Return objHistoricoVersoesBDInfo
    End Function

End Class
