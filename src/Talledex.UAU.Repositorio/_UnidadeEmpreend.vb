''' <summary>
''' Base entity for the UnidadeEmpreend table, keyed by CodTipoUnid_UnE plus NumBloco_UnE.
''' </summary>
Public MustInherit Class _UnidadeEmpreend
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one slot per column, and each typed accessor passes the matching slot to
    ''' MyBase.GetField along with the column name. Nothing in this class assigns the slots, so what
    ''' they hold is left to GetField. Each entity instance has its own MyFields.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Created on the first read of Where and kept for the life of the entity. Every caller of
    ''' Where on this instance therefore shares the where-parameter cache inside it.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

    Public Sub New()
        ' QuerySource supplies the table name to LoadAll, LoadByPrimaryKey, the insert and delete
        ' commands, and the where parameters registered through WhereClause. The join conditions
        ' further down use the literal "UnidadeEmpreend" instead, so changing QuerySource does not
        ' change them.
        Me.QuerySource = "UnidadeEmpreend"
    End Sub

    ''' <summary>
    ''' Only delegates to the base. The overload that takes UnidadeEmpreendInfo calls MyBase.AddNew
    ''' directly, so code added here, or in a subclass override, does not run on that path.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on this entity's query. The first read of a column property creates
    ''' a WhereParameter and registers it with the entity's Query under QuerySource. Later reads
    ''' return that same object, so a caller can set its value without adding the condition a second
    ''' time. WhereClauseReset ends one such filter cycle.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' The uncached builder behind WhereClause. Each property read makes a fresh WhereParameter
        ''' and registers it at once, so reading the same property twice adds two conditions on one
        ''' column. The cached properties of WhereClause are what keep that from happening.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodTipoUnid_UnE() As WhereParameter
                Get
                    ' Combines the column name, a freshly built typed parameter from Parameters
                    ' and the Equal operand. Every condition created by this tear-off starts as an
                    ' equality test.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodTipoUnid_UnE, Parameters.CodTipoUnid_UnE, WhereParameter.Operand.Equal)
                    ' Registration happens on read, before the caller has assigned any value to
                    ' the returned parameter, and it is keyed by the entity's current QuerySource.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumBloco_UnE() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumBloco_UnE, Parameters.NumBloco_UnE, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeUn_UnE() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.QtdeUn_UnE, Parameters.QtdeUn_UnE, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Area_UnE() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Area_UnE, Parameters.Area_UnE, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorCusto_UnE() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorCusto_UnE, Parameters.ValorCusto_UnE, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorVenda_UnE() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorVenda_UnE, Parameters.ValorVenda_UnE, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_UnE() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_UnE, Parameters.Anexos_UnE, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMven_UnE() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMven_UnE, Parameters.NumMven_UnE, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_UnE() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_UnE, Parameters.UsrCad_UnE, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_UnE() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_UnE, Parameters.DataCad_UnE, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_UnE() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_UnE, Parameters.UsrAlt_UnE, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_UnE() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_UnE, Parameters.DataAlt_UnE, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdePerm_UnE() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.QtdePerm_UnE, Parameters.QtdePerm_UnE, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_UnE() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_UnE, Parameters.Tipo_UnE, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCatSetR_UnE() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCatSetR_UnE, Parameters.NumCatSetR_UnE, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCatSetD_UnE() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCatSetD_UnE, Parameters.NumCatSetD_UnE, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMesesAluguel_UnE() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMesesAluguel_UnE, Parameters.NumMesesAluguel_UnE, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property RotatividadeEst_UnE() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.RotatividadeEst_UnE, Parameters.RotatividadeEst_UnE, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The owning WhereClause. Through its _entity the tear-off reaches both the entity's
            ''' Query and its QuerySource.
            ''' </summary>
            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Lazy cache over TearOff: the first read registers the condition, and later reads return
        ''' the cached parameter without touching the query. For example, reading Where.NumBloco_UnE
        ''' three times adds one condition, while reading TearOff.NumBloco_UnE three times adds
        ''' three.
        ''' </summary>
        Public ReadOnly Property CodTipoUnid_UnE() As WhereParameter
            Get
                If _CodTipoUnid_UnE_W Is Nothing Then
                    _CodTipoUnid_UnE_W = TearOff.CodTipoUnid_UnE
                End If
                Return _CodTipoUnid_UnE_W
            End Get
        End Property

        Public ReadOnly Property NumBloco_UnE() As WhereParameter
            Get
                If _NumBloco_UnE_W Is Nothing Then
                    _NumBloco_UnE_W = TearOff.NumBloco_UnE
                End If
                Return _NumBloco_UnE_W
            End Get
        End Property

        Public ReadOnly Property QtdeUn_UnE() As WhereParameter
            Get
                If _QtdeUn_UnE_W Is Nothing Then
                    _QtdeUn_UnE_W = TearOff.QtdeUn_UnE
                End If
                Return _QtdeUn_UnE_W
            End Get
        End Property

        Public ReadOnly Property Area_UnE() As WhereParameter
            Get
                If _Area_UnE_W Is Nothing Then
                    _Area_UnE_W = TearOff.Area_UnE
                End If
                Return _Area_UnE_W
            End Get
        End Property

        Public ReadOnly Property ValorCusto_UnE() As WhereParameter
            Get
                If _ValorCusto_UnE_W Is Nothing Then
                    _ValorCusto_UnE_W = TearOff.ValorCusto_UnE
                End If
                Return _ValorCusto_UnE_W
            End Get
        End Property

        Public ReadOnly Property ValorVenda_UnE() As WhereParameter
            Get
                If _ValorVenda_UnE_W Is Nothing Then
                    _ValorVenda_UnE_W = TearOff.ValorVenda_UnE
                End If
                Return _ValorVenda_UnE_W
            End Get
        End Property

        Public ReadOnly Property Anexos_UnE() As WhereParameter
            Get
                If _Anexos_UnE_W Is Nothing Then
                    _Anexos_UnE_W = TearOff.Anexos_UnE
                End If
                Return _Anexos_UnE_W
            End Get
        End Property

        Public ReadOnly Property NumMven_UnE() As WhereParameter
            Get
                If _NumMven_UnE_W Is Nothing Then
                    _NumMven_UnE_W = TearOff.NumMven_UnE
                End If
                Return _NumMven_UnE_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_UnE() As WhereParameter
            Get
                If _UsrCad_UnE_W Is Nothing Then
                    _UsrCad_UnE_W = TearOff.UsrCad_UnE
                End If
                Return _UsrCad_UnE_W
            End Get
        End Property

        Public ReadOnly Property DataCad_UnE() As WhereParameter
            Get
                If _DataCad_UnE_W Is Nothing Then
                    _DataCad_UnE_W = TearOff.DataCad_UnE
                End If
                Return _DataCad_UnE_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_UnE() As WhereParameter
            Get
                If _UsrAlt_UnE_W Is Nothing Then
                    _UsrAlt_UnE_W = TearOff.UsrAlt_UnE
                End If
                Return _UsrAlt_UnE_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_UnE() As WhereParameter
            Get
                If _DataAlt_UnE_W Is Nothing Then
                    _DataAlt_UnE_W = TearOff.DataAlt_UnE
                End If
                Return _DataAlt_UnE_W
            End Get
        End Property

        Public ReadOnly Property QtdePerm_UnE() As WhereParameter
            Get
                If _QtdePerm_UnE_W Is Nothing Then
                    _QtdePerm_UnE_W = TearOff.QtdePerm_UnE
                End If
                Return _QtdePerm_UnE_W
            End Get
        End Property

        Public ReadOnly Property Tipo_UnE() As WhereParameter
            Get
                If _Tipo_UnE_W Is Nothing Then
                    _Tipo_UnE_W = TearOff.Tipo_UnE
                End If
                Return _Tipo_UnE_W
            End Get
        End Property

        Public ReadOnly Property NumCatSetR_UnE() As WhereParameter
            Get
                If _NumCatSetR_UnE_W Is Nothing Then
                    _NumCatSetR_UnE_W = TearOff.NumCatSetR_UnE
                End If
                Return _NumCatSetR_UnE_W
            End Get
        End Property

        Public ReadOnly Property NumCatSetD_UnE() As WhereParameter
            Get
                If _NumCatSetD_UnE_W Is Nothing Then
                    _NumCatSetD_UnE_W = TearOff.NumCatSetD_UnE
                End If
                Return _NumCatSetD_UnE_W
            End Get
        End Property

        Public ReadOnly Property NumMesesAluguel_UnE() As WhereParameter
            Get
                If _NumMesesAluguel_UnE_W Is Nothing Then
                    _NumMesesAluguel_UnE_W = TearOff.NumMesesAluguel_UnE
                End If
                Return _NumMesesAluguel_UnE_W
            End Get
        End Property

        ''' <summary>
        ''' This is the last cached property. Each of the eighteen names in ColumnNames has a cached
        ''' property here and an uncached counterpart in TearOffWhereParameter.
        ''' </summary>
        Public ReadOnly Property RotatividadeEst_UnE() As WhereParameter
            Get
                If _RotatividadeEst_UnE_W Is Nothing Then
                    _RotatividadeEst_UnE_W = TearOff.RotatividadeEst_UnE
                End If
                Return _RotatividadeEst_UnE_W
            End Get
        End Property

        ''' <summary>
        ''' Nothing means the column has no condition in the current cycle. Any other value is the
        ''' parameter already registered with the query. WhereClauseReset sets all eighteen back to
        ''' Nothing.
        ''' </summary>
        Private _CodTipoUnid_UnE_W As WhereParameter = Nothing
        Private _NumBloco_UnE_W As WhereParameter = Nothing
        Private _QtdeUn_UnE_W As WhereParameter = Nothing
        Private _Area_UnE_W As WhereParameter = Nothing
        Private _ValorCusto_UnE_W As WhereParameter = Nothing
        Private _ValorVenda_UnE_W As WhereParameter = Nothing
        Private _Anexos_UnE_W As WhereParameter = Nothing
        Private _NumMven_UnE_W As WhereParameter = Nothing
        Private _UsrCad_UnE_W As WhereParameter = Nothing
        Private _DataCad_UnE_W As WhereParameter = Nothing
        Private _UsrAlt_UnE_W As WhereParameter = Nothing
        Private _DataAlt_UnE_W As WhereParameter = Nothing
        Private _QtdePerm_UnE_W As WhereParameter = Nothing
        Private _Tipo_UnE_W As WhereParameter = Nothing
        Private _NumCatSetR_UnE_W As WhereParameter = Nothing
        Private _NumCatSetD_UnE_W As WhereParameter = Nothing
        Private _NumMesesAluguel_UnE_W As WhereParameter = Nothing
        Private _RotatividadeEst_UnE_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears both halves of the state together. If only the query were flushed, the properties
        ''' would keep returning parameters the query no longer holds, so setting their values would
        ''' filter nothing. If only the caches were cleared, the old conditions would stay in the
        ''' query while new reads added more.
        ''' </summary>
        Public Sub WhereClauseReset()
            _CodTipoUnid_UnE_W = Nothing
            _NumBloco_UnE_W = Nothing
            _QtdeUn_UnE_W = Nothing
            _Area_UnE_W = Nothing
            _ValorCusto_UnE_W = Nothing
            _ValorVenda_UnE_W = Nothing
            _Anexos_UnE_W = Nothing
            _NumMven_UnE_W = Nothing
            _UsrCad_UnE_W = Nothing
            _DataCad_UnE_W = Nothing
            _UsrAlt_UnE_W = Nothing
            _DataAlt_UnE_W = Nothing
            _QtdePerm_UnE_W = Nothing
            _Tipo_UnE_W = Nothing
            _NumCatSetR_UnE_W = Nothing
            _NumCatSetD_UnE_W = Nothing
            _NumMesesAluguel_UnE_W = Nothing
            _RotatividadeEst_UnE_W = Nothing
            ' Runs after every cache has been cleared. The TearOff instance is kept, since it only
            ' carries a back reference and no per-cycle state.
            Me._entity.Query.FlushWhereParameters()
        End Sub

        ''' <summary>
        ''' The entity whose Query receives the conditions. The Where property passes the owning
        ''' _UnidadeEmpreend here.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' One tear-off per WhereClause, created on first use. It stores only the clause reference,
        ''' so reusing it across reset cycles carries nothing over.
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
    ''' Loads every row of the table and returns whatever LoadFromSql returns. Unlike
    ''' LoadByPrimaryKey and the command builders, this method does not wrap the table name in
    ''' brackets.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal CodTipoUnid_UnE As String, ByVal NumBloco_UnE As Integer) As Boolean
        ' ListDictionary enumerates in insertion order, so any code walking it sees the key string
        ' first and the block number second, matching GetPrimaryKeyFields.
        Dim parameters As ListDictionary = New ListDictionary()
        ' Parameters.CodTipoUnid_UnE builds a new object on every read, so this key is never
        ' shared with a command or a where condition.
        parameters.Add(_UnidadeEmpreend.Parameters.CodTipoUnid_UnE, CodTipoUnid_UnE)
        parameters.Add(_UnidadeEmpreend.Parameters.NumBloco_UnE, NumBloco_UnE)
        ' Only the declaration text is built here. The values stay in the dictionary, which is
        ' passed to LoadFromSql beside the SQL text instead of being concatenated into it.
        Dim _sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        _sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(_sql, parameters)
    End Function

    ''' <summary>
    ''' Created on the first call to ColumnNamesCOM and reused after that.
    ''' </summary>
    Private _columnNamesCOM As UnidadeEmpreendColumnNames = Nothing
    ''' <summary>
    ''' Gives COM clients the column names. ColumnNames is ComVisible(False) and holds only
    ''' constants, so this returns an instance whose properties return those same constants.
    ''' </summary>
    Public Function ColumnNamesCOM() As UnidadeEmpreendColumnNames
        If _columnNamesCOM Is Nothing Then _columnNamesCOM = New UnidadeEmpreendColumnNames
        Return _columnNamesCOM
    End Function

    ''' <summary>
    ''' Every typed accessor pairs its MyFields slot with its column name in GetField and does no
    ''' null test of its own. Code that must recognise a null column checks IsColumnNull first, as
    ''' GetInfoData does, or uses the matching s_ property.
    ''' </summary>
    Public Overridable Property CodTipoUnid_UnE As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._CodTipoUnid_UnE, ColumnNames.CodTipoUnid_UnE))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._CodTipoUnid_UnE, ColumnNames.CodTipoUnid_UnE), Value)
        End Set
    End Property

    ''' <summary>
    ''' Second half of the primary key. Integer here matches the SqlDbType.Int parameter and the
    ''' Integer argument of LoadByPrimaryKey.
    ''' </summary>
    Public Overridable Property NumBloco_UnE As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields._NumBloco_UnE, ColumnNames.NumBloco_UnE))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields._NumBloco_UnE, ColumnNames.NumBloco_UnE), Value)
        End Set
    End Property

    Public Overridable Property QtdeUn_UnE As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields._QtdeUn_UnE, ColumnNames.QtdeUn_UnE))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields._QtdeUn_UnE, ColumnNames.QtdeUn_UnE), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double on this side pairs with SqlDbType.Float in Parameters. ValorCusto_UnE and
    ''' ValorVenda_UnE follow the same pairing.
    ''' </summary>
    Public Overridable Property Area_UnE As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields._Area_UnE, ColumnNames.Area_UnE))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields._Area_UnE, ColumnNames.Area_UnE), Value)
        End Set
    End Property

    Public Overridable Property ValorCusto_UnE As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields._ValorCusto_UnE, ColumnNames.ValorCusto_UnE))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields._ValorCusto_UnE, ColumnNames.ValorCusto_UnE), Value)
        End Set
    End Property

    Public Overridable Property ValorVenda_UnE As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields._ValorVenda_UnE, ColumnNames.ValorVenda_UnE))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields._ValorVenda_UnE, ColumnNames.ValorVenda_UnE), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte properties pair with SqlDbType.TinyInt parameters, so only values from 0 to 255 can be
    ''' held. Tipo_UnE, NumMesesAluguel_UnE and RotatividadeEst_UnE follow the same rule.
    ''' </summary>
    Public Overridable Property Anexos_UnE As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields._Anexos_UnE, ColumnNames.Anexos_UnE))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields._Anexos_UnE, ColumnNames.Anexos_UnE), Value)
        End Set
    End Property

    Public Overridable Property NumMven_UnE As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields._NumMven_UnE, ColumnNames.NumMven_UnE))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields._NumMven_UnE, ColumnNames.NumMven_UnE), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_UnE As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._UsrCad_UnE, ColumnNames.UsrCad_UnE))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._UsrCad_UnE, ColumnNames.UsrCad_UnE), Value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime pairs with SqlDbType.DateTime in Parameters, and DataAlt_UnE follows the same
    ''' pattern.
    ''' </summary>
    Public Overridable Property DataCad_UnE As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields._DataCad_UnE, ColumnNames.DataCad_UnE))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields._DataCad_UnE, ColumnNames.DataCad_UnE), Value)
        End Set
    End Property

    Public Overridable Property UsrAlt_UnE As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._UsrAlt_UnE, ColumnNames.UsrAlt_UnE))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._UsrAlt_UnE, ColumnNames.UsrAlt_UnE), Value)
        End Set
    End Property

    Public Overridable Property DataAlt_UnE As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields._DataAlt_UnE, ColumnNames.DataAlt_UnE))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields._DataAlt_UnE, ColumnNames.DataAlt_UnE), Value)
        End Set
    End Property

    Public Overridable Property QtdePerm_UnE As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields._QtdePerm_UnE, ColumnNames.QtdePerm_UnE))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields._QtdePerm_UnE, ColumnNames.QtdePerm_UnE), Value)
        End Set
    End Property

    Public Overridable Property Tipo_UnE As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields._Tipo_UnE, ColumnNames.Tipo_UnE))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields._Tipo_UnE, ColumnNames.Tipo_UnE), Value)
        End Set
    End Property

    Public Overridable Property NumCatSetR_UnE As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields._NumCatSetR_UnE, ColumnNames.NumCatSetR_UnE))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields._NumCatSetR_UnE, ColumnNames.NumCatSetR_UnE), Value)
        End Set
    End Property

    Public Overridable Property NumCatSetD_UnE As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields._NumCatSetD_UnE, ColumnNames.NumCatSetD_UnE))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields._NumCatSetD_UnE, ColumnNames.NumCatSetD_UnE), Value)
        End Set
    End Property

    Public Overridable Property NumMesesAluguel_UnE As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields._NumMesesAluguel_UnE, ColumnNames.NumMesesAluguel_UnE))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields._NumMesesAluguel_UnE, ColumnNames.NumMesesAluguel_UnE), Value)
        End Set
    End Property

    Public Overridable Property RotatividadeEst_UnE As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields._RotatividadeEst_UnE, ColumnNames.RotatividadeEst_UnE))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields._RotatividadeEst_UnE, ColumnNames.RotatividadeEst_UnE), Value)
        End Set
    End Property

    ''' <summary>
    ''' String view of the column in which the empty string stands for null in both directions. A
    ''' null column reads as "", and assigning "" stores null rather than empty text. A stored empty
    ''' text therefore reads exactly like null, and empty text cannot be written through this
    ''' property.
    ''' </summary>
    Public Overridable Property s_CodTipoUnid_UnE As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodTipoUnid_UnE) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._CodTipoUnid_UnE, ColumnNames.CodTipoUnid_UnE))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to "", so assigning Nothing also nulls
            ' the column.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodTipoUnid_UnE)
            Else
                ' Non-empty text passes through SetStringAsString and then the typed setter, so it
                ' ends up stored the same way as a direct assignment to CodTipoUnid_UnE.
                Me.CodTipoUnid_UnE = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For example, assigning "12" converts through SetIntegerAsString and sets NumBloco_UnE, while
    ''' assigning "" nulls this key column. Reading a null block number returns "" rather than "0".
    ''' </summary>
    Public Overridable Property s_NumBloco_UnE As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumBloco_UnE) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._NumBloco_UnE, ColumnNames.NumBloco_UnE))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumBloco_UnE)
            Else
                ' Any handling of non-numeric text is left to SetIntegerAsString, since this
                ' setter adds no check of its own.
                Me.NumBloco_UnE = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_QtdeUn_UnE As String
        Get
            If MyBase.IsColumnNull(ColumnNames.QtdeUn_UnE) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._QtdeUn_UnE, ColumnNames.QtdeUn_UnE))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.QtdeUn_UnE)
            Else
                Me.QtdeUn_UnE = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double columns follow the same empty-means-null rule. The text format on read and the
    ''' parsing on write belong to GetDoubleAsString and SetDoubleAsString.
    ''' </summary>
    Public Overridable Property s_Area_UnE As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Area_UnE) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields._Area_UnE, ColumnNames.Area_UnE))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Area_UnE)
            Else
                Me.Area_UnE = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorCusto_UnE As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ValorCusto_UnE) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields._ValorCusto_UnE, ColumnNames.ValorCusto_UnE))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ValorCusto_UnE)
            Else
                Me.ValorCusto_UnE = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorVenda_UnE As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ValorVenda_UnE) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields._ValorVenda_UnE, ColumnNames.ValorVenda_UnE))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ValorVenda_UnE)
            Else
                Me.ValorVenda_UnE = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For Byte columns the text goes through SetByteAsString into a Byte property, so a value
    ''' outside 0 to 255 cannot end up in Anexos_UnE.
    ''' </summary>
    Public Overridable Property s_Anexos_UnE As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Anexos_UnE) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields._Anexos_UnE, ColumnNames.Anexos_UnE))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Anexos_UnE)
            Else
                Me.Anexos_UnE = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumMven_UnE As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumMven_UnE) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._NumMven_UnE, ColumnNames.NumMven_UnE))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumMven_UnE)
            Else
                Me.NumMven_UnE = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_UnE As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrCad_UnE) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._UsrCad_UnE, ColumnNames.UsrCad_UnE))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_UnE)
            Else
                Me.UsrCad_UnE = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For dates, empty text means null, and any other text is converted by SetDateTimeAsString
    ''' before it reaches DataCad_UnE.
    ''' </summary>
    Public Overridable Property s_DataCad_UnE As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataCad_UnE) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields._DataCad_UnE, ColumnNames.DataCad_UnE))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataCad_UnE)
            Else
                Me.DataCad_UnE = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAlt_UnE As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrAlt_UnE) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._UsrAlt_UnE, ColumnNames.UsrAlt_UnE))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsrAlt_UnE)
            Else
                Me.UsrAlt_UnE = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataAlt_UnE As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataAlt_UnE) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields._DataAlt_UnE, ColumnNames.DataAlt_UnE))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataAlt_UnE)
            Else
                Me.DataAlt_UnE = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_QtdePerm_UnE As String
        Get
            If MyBase.IsColumnNull(ColumnNames.QtdePerm_UnE) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._QtdePerm_UnE, ColumnNames.QtdePerm_UnE))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.QtdePerm_UnE)
            Else
                Me.QtdePerm_UnE = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Tipo_UnE As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Tipo_UnE) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields._Tipo_UnE, ColumnNames.Tipo_UnE))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Tipo_UnE)
            Else
                Me.Tipo_UnE = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumCatSetR_UnE As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumCatSetR_UnE) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._NumCatSetR_UnE, ColumnNames.NumCatSetR_UnE))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumCatSetR_UnE)
            Else
                Me.NumCatSetR_UnE = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumCatSetD_UnE As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumCatSetD_UnE) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._NumCatSetD_UnE, ColumnNames.NumCatSetD_UnE))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumCatSetD_UnE)
            Else
                Me.NumCatSetD_UnE = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumMesesAluguel_UnE As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumMesesAluguel_UnE) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields._NumMesesAluguel_UnE, ColumnNames.NumMesesAluguel_UnE))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumMesesAluguel_UnE)
            Else
                Me.NumMesesAluguel_UnE = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Last of the string views. All eighteen columns have one, and each follows the same
    ''' empty-means-null rule.
    ''' </summary>
    Public Overridable Property s_RotatividadeEst_UnE As String
        Get
            If MyBase.IsColumnNull(ColumnNames.RotatividadeEst_UnE) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields._RotatividadeEst_UnE, ColumnNames.RotatividadeEst_UnE))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.RotatividadeEst_UnE)
            Else
                Me.RotatividadeEst_UnE = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Entry point for filters, with one WhereClause per entity created on first read. Conditions
    ''' registered through it build up on the query until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            ' The entity passes itself, so the clause's tear-offs register on this entity's Query
            ' and QuerySource.
            If _whereClause Is Nothing Then _whereClause = New WhereClause(Me)
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Parameter factories: each property read builds a new UAUADODB.Parameter with an "@" name, an
    ''' SQL type and size 0, so no two commands or conditions share an object. Each name minus its
    ''' "@" must equal the column name, because GetInsertCommand builds its column list from these
    ''' names.
    ''' </summary>
    Public Class Parameters

        Public Shared ReadOnly Property CodTipoUnid_UnE As UAUADODB.Parameter
            Get
                ' Size 0 is passed for every parameter, the VarChar ones included. Any length
                ' handling is left to CriaADODBAParameter.
                Return UAUADODBUtil.CriaADODBAParameter("@CodTipoUnid_UnE", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumBloco_UnE As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumBloco_UnE", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property QtdeUn_UnE As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeUn_UnE", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Area_UnE As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Area_UnE", SqlDbType.Float, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValorCusto_UnE As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorCusto_UnE", SqlDbType.Float, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValorVenda_UnE As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorVenda_UnE", SqlDbType.Float, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_UnE As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_UnE", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumMven_UnE As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumMven_UnE", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_UnE As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_UnE", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_UnE As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_UnE", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_UnE As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_UnE", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_UnE As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_UnE", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property QtdePerm_UnE As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@QtdePerm_UnE", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_UnE As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_UnE", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumCatSetR_UnE As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCatSetR_UnE", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumCatSetD_UnE As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCatSetD_UnE", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumMesesAluguel_UnE As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumMesesAluguel_UnE", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property RotatividadeEst_UnE As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@RotatividadeEst_UnE", SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' COM-visible mirror of ColumnNames that clients reach through ColumnNamesCOM. Each property
    ''' returns the matching constant, so the two classes cannot hold different text for a column.
    ''' </summary>
    <ComClass()> _
    Public Class UnidadeEmpreendColumnNames

        Public ReadOnly Property CodTipoUnid_UnE As String
            Get
                Return ColumnNames.CodTipoUnid_UnE
            End Get
        End Property

        Public ReadOnly Property NumBloco_UnE As String
            Get
                Return ColumnNames.NumBloco_UnE
            End Get
        End Property

        Public ReadOnly Property QtdeUn_UnE As String
            Get
                Return ColumnNames.QtdeUn_UnE
            End Get
        End Property

        Public ReadOnly Property Area_UnE As String
            Get
                Return ColumnNames.Area_UnE
            End Get
        End Property

        Public ReadOnly Property ValorCusto_UnE As String
            Get
                Return ColumnNames.ValorCusto_UnE
            End Get
        End Property

        Public ReadOnly Property ValorVenda_UnE As String
            Get
                Return ColumnNames.ValorVenda_UnE
            End Get
        End Property

        Public ReadOnly Property Anexos_UnE As String
            Get
                Return ColumnNames.Anexos_UnE
            End Get
        End Property

        Public ReadOnly Property NumMven_UnE As String
            Get
                Return ColumnNames.NumMven_UnE
            End Get
        End Property

        Public ReadOnly Property UsrCad_UnE As String
            Get
                Return ColumnNames.UsrCad_UnE
            End Get
        End Property

        Public ReadOnly Property DataCad_UnE As String
            Get
                Return ColumnNames.DataCad_UnE
            End Get
        End Property

        Public ReadOnly Property UsrAlt_UnE As String
            Get
                Return ColumnNames.UsrAlt_UnE
            End Get
        End Property

        Public ReadOnly Property DataAlt_UnE As String
            Get
                Return ColumnNames.DataAlt_UnE
            End Get
        End Property

        Public ReadOnly Property QtdePerm_UnE As String
            Get
                Return ColumnNames.QtdePerm_UnE
            End Get
        End Property

        Public ReadOnly Property Tipo_UnE As String
            Get
                Return ColumnNames.Tipo_UnE
            End Get
        End Property

        Public ReadOnly Property NumCatSetR_UnE As String
            Get
                Return ColumnNames.NumCatSetR_UnE
            End Get
        End Property

        Public ReadOnly Property NumCatSetD_UnE As String
            Get
                Return ColumnNames.NumCatSetD_UnE
            End Get
        End Property

        Public ReadOnly Property NumMesesAluguel_UnE As String
            Get
                Return ColumnNames.NumMesesAluguel_UnE
            End Get
        End Property

        Public ReadOnly Property RotatividadeEst_UnE As String
            Get
                Return ColumnNames.RotatividadeEst_UnE
            End Get
        End Property

    End Class

    ''' <summary>
    ''' The column names as constants. They are the keys passed to GetField, IsColumnNull,
    ''' SetColumnNull and the where parameters. The two key names must also match the literals in
    ''' GetPrimaryKeyFields.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        ''' <summary>
        ''' One of the two key columns, listed with NumBloco_UnE in GetPrimaryKeyFields.
        ''' </summary>
        Public Const CodTipoUnid_UnE As String = "CodTipoUnid_UnE"
        Public Const NumBloco_UnE As String = "NumBloco_UnE"
        Public Const QtdeUn_UnE As String = "QtdeUn_UnE"
        Public Const Area_UnE As String = "Area_UnE"
        Public Const ValorCusto_UnE As String = "ValorCusto_UnE"
        Public Const ValorVenda_UnE As String = "ValorVenda_UnE"
        Public Const Anexos_UnE As String = "Anexos_UnE"
        Public Const NumMven_UnE As String = "NumMven_UnE"
        Public Const UsrCad_UnE As String = "UsrCad_UnE"
        Public Const DataCad_UnE As String = "DataCad_UnE"
        Public Const UsrAlt_UnE As String = "UsrAlt_UnE"
        Public Const DataAlt_UnE As String = "DataAlt_UnE"
        Public Const QtdePerm_UnE As String = "QtdePerm_UnE"
        Public Const Tipo_UnE As String = "Tipo_UnE"
        Public Const NumCatSetR_UnE As String = "NumCatSetR_UnE"
        Public Const NumCatSetD_UnE As String = "NumCatSetD_UnE"
        Public Const NumMesesAluguel_UnE As String = "NumMesesAluguel_UnE"
        Public Const RotatividadeEst_UnE As String = "RotatividadeEst_UnE"
    End Class

    ''' <summary>
    ''' One Field slot per column, used only by this class's typed accessors as the first argument
    ''' to GetField.
    ''' </summary>
    Private Class MyFields
        Public _CodTipoUnid_UnE As UAUADODB.Field
        Public _NumBloco_UnE As UAUADODB.Field
        Public _QtdeUn_UnE As UAUADODB.Field
        Public _Area_UnE As UAUADODB.Field
        Public _ValorCusto_UnE As UAUADODB.Field
        Public _ValorVenda_UnE As UAUADODB.Field
        Public _Anexos_UnE As UAUADODB.Field
        Public _NumMven_UnE As UAUADODB.Field
        Public _UsrCad_UnE As UAUADODB.Field
        Public _DataCad_UnE As UAUADODB.Field
        Public _UsrAlt_UnE As UAUADODB.Field
        Public _DataAlt_UnE As UAUADODB.Field
        Public _QtdePerm_UnE As UAUADODB.Field
        Public _Tipo_UnE As UAUADODB.Field
        Public _NumCatSetR_UnE As UAUADODB.Field
        Public _NumCatSetD_UnE As UAUADODB.Field
        Public _NumMesesAluguel_UnE As UAUADODB.Field
        Public _RotatividadeEst_UnE As UAUADODB.Field
    End Class

    ''' <summary>
    ''' Builds a positional INSERT covering all eighteen columns. After CreateParameters fills the
    ''' command, the loop strips "@" from each parameter name to get a bracketed column and adds one
    ''' "?" per parameter, so columns and placeholders line up by position. The first two give
    ''' "[CodTipoUnid_UnE],[NumBloco_UnE]," and "?,?,", which become INSERT INTO [UnidadeEmpreend]
    ''' ([CodTipoUnid_UnE],[NumBloco_UnE],...) VALUES (?,?,...).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim FieldNames As Text.StringBuilder = New Text.StringBuilder()
        Dim FieldValues As Text.StringBuilder = New Text.StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        ' Plain SQL text is used, not a stored procedure or a table name.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        ' The loop walks cmd.Parameters in append order, which is the order set in
        ' CreateParameters.
        For Each p As UAUADODB.Parameter In cmd.Parameters
            ' Replace removes every "@" in the name, but since none of these column names contains
            ' one, only the prefix is dropped.
            FieldNames.Append("[" + p.Name.Replace("@", "") + "],")
            FieldValues.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma from both lists. An empty list would
        ' give a length of -1 and throw, but CreateParameters always appends eighteen parameters.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})", Me.QuerySource, FieldNames.ToString(0, FieldNames.Length - 1), FieldValues.ToString(0, FieldValues.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' The UPDATE text comes from GetSQLUpdate over the same eighteen parameters in
    ''' CreateParameters order. Reordering that method therefore affects updates as well as inserts.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Deletes by key alone. Only the two key parameters are appended, their declaration text goes
    ''' first, and GetWherePrimaryKey supplies the WHERE text. The pattern matches LoadByPrimaryKey,
    ''' but here the Command overload of CriaDeclaracaoParametros is used.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.CodTipoUnid_UnE)
        cmd.Parameters.Append(Parameters.NumBloco_UnE)
        ' Called only after both key parameters have been appended, since it receives the command
        ' that holds them.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' The += keeps the declaration text in front of the DELETE statement, so both go out as a
        ' single command text.
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' The order here is the binding order for the positional "?" placeholders of the INSERT, with
    ''' the two key columns first as in GetPrimaryKeyFields. A new column would need its parameter
    ''' added here, in Parameters and in ColumnNames for the insert and accessors to cover it.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.CodTipoUnid_UnE)
        cmd.Parameters.Append(Parameters.NumBloco_UnE)
        cmd.Parameters.Append(Parameters.QtdeUn_UnE)
        cmd.Parameters.Append(Parameters.Area_UnE)
        cmd.Parameters.Append(Parameters.ValorCusto_UnE)
        cmd.Parameters.Append(Parameters.ValorVenda_UnE)
        cmd.Parameters.Append(Parameters.Anexos_UnE)
        cmd.Parameters.Append(Parameters.NumMven_UnE)
        cmd.Parameters.Append(Parameters.UsrCad_UnE)
        cmd.Parameters.Append(Parameters.DataCad_UnE)
        cmd.Parameters.Append(Parameters.UsrAlt_UnE)
        cmd.Parameters.Append(Parameters.DataAlt_UnE)
        cmd.Parameters.Append(Parameters.QtdePerm_UnE)
        cmd.Parameters.Append(Parameters.Tipo_UnE)
        cmd.Parameters.Append(Parameters.NumCatSetR_UnE)
        cmd.Parameters.Append(Parameters.NumCatSetD_UnE)
        cmd.Parameters.Append(Parameters.NumMesesAluguel_UnE)
        cmd.Parameters.Append(Parameters.RotatividadeEst_UnE)
    End Sub

    ''' <summary>
    ''' Key column names as literals, in the same order the key parameters are appended in
    ''' GetDeleteCommand and LoadByPrimaryKey. They must stay equal to the ColumnNames constants.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"CodTipoUnid_UnE", "NumBloco_UnE"}
    End Function

    ''' <summary>
    ''' Starts a new row and copies every column of the info object into it. Each column is tested
    ''' with the info's IsColumnNull before it is read, so a null in the info becomes a null in the
    ''' row rather than a typed default. Because MyBase.AddNew is called instead of Me.AddNew, an
    ''' AddNew override in a subclass is skipped here.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objUnidadeEmpreendInfo As UnidadeEmpreendInfo)
        MyBase.AddNew()
        ' The same two-way choice repeats for all eighteen columns: null in the source leads to
        ' SetColumnNull, and anything else is assigned through the typed property.
        If objUnidadeEmpreendInfo.IsColumnNull(ColumnNames.CodTipoUnid_UnE) Then
            Me.SetColumnNull(ColumnNames.CodTipoUnid_UnE)
        Else
            Me.CodTipoUnid_UnE = objUnidadeEmpreendInfo.CodTipoUnid_UnE
        End If
        If objUnidadeEmpreendInfo.IsColumnNull(ColumnNames.NumBloco_UnE) Then
            Me.SetColumnNull(ColumnNames.NumBloco_UnE)
        Else
            ' Key parts are copied like any other column, so a null key in the info gives a null
            ' key in the new row.
            Me.NumBloco_UnE = objUnidadeEmpreendInfo.NumBloco_UnE
        End If
        If objUnidadeEmpreendInfo.IsColumnNull(ColumnNames.QtdeUn_UnE) Then
            Me.SetColumnNull(ColumnNames.QtdeUn_UnE)
        Else
            Me.QtdeUn_UnE = objUnidadeEmpreendInfo.QtdeUn_UnE
        End If
        If objUnidadeEmpreendInfo.IsColumnNull(ColumnNames.Area_UnE) Then
            Me.SetColumnNull(ColumnNames.Area_UnE)
        Else
            Me.Area_UnE = objUnidadeEmpreendInfo.Area_UnE
        End If
        If objUnidadeEmpreendInfo.IsColumnNull(ColumnNames.ValorCusto_UnE) Then
            Me.SetColumnNull(ColumnNames.ValorCusto_UnE)
        Else
            Me.ValorCusto_UnE = objUnidadeEmpreendInfo.ValorCusto_UnE
        End If
        If objUnidadeEmpreendInfo.IsColumnNull(ColumnNames.ValorVenda_UnE) Then
            Me.SetColumnNull(ColumnNames.ValorVenda_UnE)
        Else
            Me.ValorVenda_UnE = objUnidadeEmpreendInfo.ValorVenda_UnE
        End If
        If objUnidadeEmpreendInfo.IsColumnNull(ColumnNames.Anexos_UnE) Then
            Me.SetColumnNull(ColumnNames.Anexos_UnE)
        Else
            Me.Anexos_UnE = objUnidadeEmpreendInfo.Anexos_UnE
        End If
        If objUnidadeEmpreendInfo.IsColumnNull(ColumnNames.NumMven_UnE) Then
            Me.SetColumnNull(ColumnNames.NumMven_UnE)
        Else
            Me.NumMven_UnE = objUnidadeEmpreendInfo.NumMven_UnE
        End If
        If objUnidadeEmpreendInfo.IsColumnNull(ColumnNames.UsrCad_UnE) Then
            Me.SetColumnNull(ColumnNames.UsrCad_UnE)
        Else
            Me.UsrCad_UnE = objUnidadeEmpreendInfo.UsrCad_UnE
        End If
        If objUnidadeEmpreendInfo.IsColumnNull(ColumnNames.DataCad_UnE) Then
            Me.SetColumnNull(ColumnNames.DataCad_UnE)
        Else
            Me.DataCad_UnE = objUnidadeEmpreendInfo.DataCad_UnE
        End If
        If objUnidadeEmpreendInfo.IsColumnNull(ColumnNames.UsrAlt_UnE) Then
            Me.SetColumnNull(ColumnNames.UsrAlt_UnE)
        Else
            Me.UsrAlt_UnE = objUnidadeEmpreendInfo.UsrAlt_UnE
        End If
        If objUnidadeEmpreendInfo.IsColumnNull(ColumnNames.DataAlt_UnE) Then
            Me.SetColumnNull(ColumnNames.DataAlt_UnE)
        Else
            Me.DataAlt_UnE = objUnidadeEmpreendInfo.DataAlt_UnE
        End If
        If objUnidadeEmpreendInfo.IsColumnNull(ColumnNames.QtdePerm_UnE) Then
            Me.SetColumnNull(ColumnNames.QtdePerm_UnE)
        Else
            Me.QtdePerm_UnE = objUnidadeEmpreendInfo.QtdePerm_UnE
        End If
        If objUnidadeEmpreendInfo.IsColumnNull(ColumnNames.Tipo_UnE) Then
            Me.SetColumnNull(ColumnNames.Tipo_UnE)
        Else
            Me.Tipo_UnE = objUnidadeEmpreendInfo.Tipo_UnE
        End If
        If objUnidadeEmpreendInfo.IsColumnNull(ColumnNames.NumCatSetR_UnE) Then
            Me.SetColumnNull(ColumnNames.NumCatSetR_UnE)
        Else
            Me.NumCatSetR_UnE = objUnidadeEmpreendInfo.NumCatSetR_UnE
        End If
        If objUnidadeEmpreendInfo.IsColumnNull(ColumnNames.NumCatSetD_UnE) Then
            Me.SetColumnNull(ColumnNames.NumCatSetD_UnE)
        Else
            Me.NumCatSetD_UnE = objUnidadeEmpreendInfo.NumCatSetD_UnE
        End If
        If objUnidadeEmpreendInfo.IsColumnNull(ColumnNames.NumMesesAluguel_UnE) Then
            Me.SetColumnNull(ColumnNames.NumMesesAluguel_UnE)
        Else
            Me.NumMesesAluguel_UnE = objUnidadeEmpreendInfo.NumMesesAluguel_UnE
        End If
        If objUnidadeEmpreendInfo.IsColumnNull(ColumnNames.RotatividadeEst_UnE) Then
            Me.SetColumnNull(ColumnNames.RotatividadeEst_UnE)
        Else
            Me.RotatividadeEst_UnE = objUnidadeEmpreendInfo.RotatividadeEst_UnE
        End If
    End Sub

    ''' <summary>
    ''' Insert, Alter and Delete pass the info object straight to the matching base overload, and
    ''' this class adds no handling around them.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objUnidadeEmpreendInfo As UnidadeEmpreendInfo)
        MyBase.Insert(objUnidadeEmpreendInfo)
    End Sub

    Public Overloads Sub Alter(ByVal objUnidadeEmpreendInfo As UnidadeEmpreendInfo)
        MyBase.Alter(objUnidadeEmpreendInfo)
    End Sub

    Public Overloads Sub Delete(ByVal objUnidadeEmpreendInfo As UnidadeEmpreendInfo)
        MyBase.Delete(objUnidadeEmpreendInfo)
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. If there are no rows or the cursor is past
    ''' the end, the info comes back as constructed, with nothing assigned. Only non-null columns
    ''' are copied, so null columns keep whatever default the info object has.
    ''' </summary>
    Public Function GetInfoData() As UnidadeEmpreendInfo
        Dim objUnidadeEmpreendInfo As UnidadeEmpreendInfo = New UnidadeEmpreendInfo
        ' Because OrElse tests RowCount = 0 first, EOF is never consulted on an empty entity.
        If Not (Me.RowCount = 0 OrElse Me.EOF) Then
            ' Each column is read through its typed property only after IsColumnNull has ruled out
            ' null, which keeps the null-free typed accessors away from null values.
            If Not Me.IsColumnNull(ColumnNames.CodTipoUnid_UnE) Then objUnidadeEmpreendInfo.CodTipoUnid_UnE = Me.CodTipoUnid_UnE
            If Not Me.IsColumnNull(ColumnNames.NumBloco_UnE) Then objUnidadeEmpreendInfo.NumBloco_UnE = Me.NumBloco_UnE
            If Not Me.IsColumnNull(ColumnNames.QtdeUn_UnE) Then objUnidadeEmpreendInfo.QtdeUn_UnE = Me.QtdeUn_UnE
            If Not Me.IsColumnNull(ColumnNames.Area_UnE) Then objUnidadeEmpreendInfo.Area_UnE = Me.Area_UnE
            If Not Me.IsColumnNull(ColumnNames.ValorCusto_UnE) Then objUnidadeEmpreendInfo.ValorCusto_UnE = Me.ValorCusto_UnE
            If Not Me.IsColumnNull(ColumnNames.ValorVenda_UnE) Then objUnidadeEmpreendInfo.ValorVenda_UnE = Me.ValorVenda_UnE
            If Not Me.IsColumnNull(ColumnNames.Anexos_UnE) Then objUnidadeEmpreendInfo.Anexos_UnE = Me.Anexos_UnE
            If Not Me.IsColumnNull(ColumnNames.NumMven_UnE) Then objUnidadeEmpreendInfo.NumMven_UnE = Me.NumMven_UnE
            If Not Me.IsColumnNull(ColumnNames.UsrCad_UnE) Then objUnidadeEmpreendInfo.UsrCad_UnE = Me.UsrCad_UnE
            If Not Me.IsColumnNull(ColumnNames.DataCad_UnE) Then objUnidadeEmpreendInfo.DataCad_UnE = Me.DataCad_UnE
            If Not Me.IsColumnNull(ColumnNames.UsrAlt_UnE) Then objUnidadeEmpreendInfo.UsrAlt_UnE = Me.UsrAlt_UnE
            If Not Me.IsColumnNull(ColumnNames.DataAlt_UnE) Then objUnidadeEmpreendInfo.DataAlt_UnE = Me.DataAlt_UnE
            If Not Me.IsColumnNull(ColumnNames.QtdePerm_UnE) Then objUnidadeEmpreendInfo.QtdePerm_UnE = Me.QtdePerm_UnE
            If Not Me.IsColumnNull(ColumnNames.Tipo_UnE) Then objUnidadeEmpreendInfo.Tipo_UnE = Me.Tipo_UnE
            If Not Me.IsColumnNull(ColumnNames.NumCatSetR_UnE) Then objUnidadeEmpreendInfo.NumCatSetR_UnE = Me.NumCatSetR_UnE
            If Not Me.IsColumnNull(ColumnNames.NumCatSetD_UnE) Then objUnidadeEmpreendInfo.NumCatSetD_UnE = Me.NumCatSetD_UnE
            If Not Me.IsColumnNull(ColumnNames.NumMesesAluguel_UnE) Then objUnidadeEmpreendInfo.NumMesesAluguel_UnE = Me.NumMesesAluguel_UnE
            If Not Me.IsColumnNull(ColumnNames.RotatividadeEst_UnE) Then objUnidadeEmpreendInfo.RotatividadeEst_UnE = Me.RotatividadeEst_UnE
        End If
        ' An object is returned even when nothing was copied, so the result is never Nothing.
        Return objUnidadeEmpreendInfo
    End Function

    ''' <summary>
    ''' The joins of the query, created once per entity; the join clauses name the columns the
    ''' callers join on.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' The first read creates the proxy and hands it to Query.SetJoins. Later reads return the same
    ''' object without calling SetJoins again, so SetJoins runs once per entity.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

  ''' <summary>
  ''' Wraps one JoinParameter and offers join conditions for just three columns: CodTipoUnid_UnE,
  ''' NumBloco_UnE and NumCatSetR_UnE. No other column of the table has a join condition here.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(False)> _
  Public Class JoinClause

    ''' <summary>
    ''' The JoinParameter owns the JoinConditions dictionary that the tear-off reads and adds to.
    ''' </summary>
    Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
      Me._joinparameter = JParameter
    End Sub

    ''' <summary>
    ''' Created once per JoinClause. JoinsProxy.Item builds a new JoinClause on every lookup, so
    ''' this cache lasts only as long as the wrapper the caller keeps.
    ''' </summary>
    Public ReadOnly Property TearOff() As TearOffJoinParameter
      Get
        If _tearOff Is Nothing Then
          _tearOff = New TearOffJoinParameter(_joinparameter)
        End If
        Return _tearOff
      End Get
    End Property

    ''' <summary>
    ''' Finds or creates one condition per column in the JoinParameter's JoinConditions. Unlike
    ''' TearOffWhereParameter, each property checks the dictionary first and creates a condition
    ''' only when none is stored under the column name.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class TearOffJoinParameter

      Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
        Me._clause = clause
      End Sub

      Public ReadOnly Property CodTipoUnid_UnE() As Talledex.UAU.DAL.JoinCondition
        Get
          Dim jc As Talledex.UAU.DAL.JoinCondition
          ' Any condition already stored under this column is reused as it is, with whatever
          ' settings it carries by then.
          If _clause.JoinConditions.ContainsKey("CodTipoUnid_UnE") Then
            jc = _clause.JoinConditions("CodTipoUnid_UnE")
          Else
            ' A new condition gets the Equal operand and the table name "UnidadeEmpreend" as a
            ' literal rather than QuerySource, so a subclass with a different QuerySource still
            ' produces conditions that name this table.
            jc = New Talledex.UAU.DAL.JoinCondition("CodTipoUnid_UnE", _UnidadeEmpreend.Parameters.CodTipoUnid_UnE, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "UnidadeEmpreend")
            _clause.AddJoinCondition(jc)
          End If
          Return jc
        End Get
      End Property

      Public ReadOnly Property NumBloco_UnE() As Talledex.UAU.DAL.JoinCondition
        Get
          Dim jc As Talledex.UAU.DAL.JoinCondition
          If _clause.JoinConditions.ContainsKey("NumBloco_UnE") Then
            jc = _clause.JoinConditions("NumBloco_UnE")
          Else
            jc = New Talledex.UAU.DAL.JoinCondition("NumBloco_UnE", _UnidadeEmpreend.Parameters.NumBloco_UnE, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "UnidadeEmpreend")
            _clause.AddJoinCondition(jc)
          End If
          Return jc
        End Get
      End Property

      Public ReadOnly Property NumCatSetR_UnE() As Talledex.UAU.DAL.JoinCondition
        Get
          Dim jc As Talledex.UAU.DAL.JoinCondition
          If _clause.JoinConditions.ContainsKey("NumCatSetR_UnE") Then
            jc = _clause.JoinConditions("NumCatSetR_UnE")
          Else
            ' NumCatSetR_UnE is the only non-key column with a join condition here, and
            ' NumCatSetD_UnE has none.
            jc = New Talledex.UAU.DAL.JoinCondition("NumCatSetR_UnE", _UnidadeEmpreend.Parameters.NumCatSetR_UnE, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "UnidadeEmpreend")
            _clause.AddJoinCondition(jc)
          End If
          Return jc
        End Get
      End Property

      ''' <summary>
      ''' The JoinParameter shared with the enclosing JoinClause. Conditions are stored there, not
      ''' in the tear-off.
      ''' </summary>
      Private _clause As Talledex.UAU.DAL.JoinParameter
    End Class

    ''' <summary>
    ''' Per-wrapper cache on top of the dictionary lookup. Repeated reads on one JoinClause return
    ''' the same object without searching JoinConditions again.
    ''' </summary>
    Public ReadOnly Property CodTipoUnid_UnE() As Talledex.UAU.DAL.JoinCondition
      Get
        If _CodTipoUnid_UnE_J Is Nothing Then
          _CodTipoUnid_UnE_J = TearOff.CodTipoUnid_UnE
        End If
        Return _CodTipoUnid_UnE_J
      End Get
    End Property

    Public ReadOnly Property NumBloco_UnE() As Talledex.UAU.DAL.JoinCondition
      Get
        If _NumBloco_UnE_J Is Nothing Then
          _NumBloco_UnE_J = TearOff.NumBloco_UnE
        End If
        Return _NumBloco_UnE_J
      End Get
    End Property

    Public ReadOnly Property NumCatSetR_UnE() As Talledex.UAU.DAL.JoinCondition
      Get
        If _NumCatSetR_UnE_J Is Nothing Then
          _NumCatSetR_UnE_J = TearOff.NumCatSetR_UnE
        End If
        Return _NumCatSetR_UnE_J
      End Get
    End Property

    ''' <summary>
    ''' Each stays Nothing until its first read. There is no reset like WhereClauseReset, so a
    ''' wrapper keeps its conditions for as long as it lives.
    ''' </summary>
    Private _CodTipoUnid_UnE_J As Talledex.UAU.DAL.JoinCondition = Nothing
    Private _NumBloco_UnE_J As Talledex.UAU.DAL.JoinCondition = Nothing
    Private _NumCatSetR_UnE_J As Talledex.UAU.DAL.JoinCondition = Nothing

    Private _joinparameter As Talledex.UAU.DAL.JoinParameter
    Private _tearOff As TearOffJoinParameter
  End Class

  ''' <summary>
  ''' Typed view over the base ListJoinsParameter, in which indexing by alias wraps the stored
  ''' JoinParameter in a JoinClause.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(False)> _
  Public Class JoinsProxy
    Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

    ''' <summary>
    ''' Nothing for an alias that is not in the list.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
      Get
        ' A new JoinClause is built on every successful lookup, so reading Joins("x") twice gives
        ' two wrappers around whatever MyBase.Item returns for "x". Their _J caches are separate,
        ' but the conditions they create or reuse are kept in that JoinParameter's JoinConditions.
        If MyBase.Contains(JoinedAlias) Then
          Return New JoinClause(MyBase.Item(JoinedAlias))
        Else
          Return Nothing
        End If
      End Get
    End Property
  End Class

End Class
