''' <summary>
''' Base entity for the DicobWeb table, keyed by Num_dcw.
''' </summary>
Public MustInherit Class _DicobWeb
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one UAUADODB.Field slot per column. Every typed accessor passes its slot to GetField
    ''' together with the matching ColumnNames constant, so the slot and the constant must stay
    ''' paired when a column is added or renamed.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Created on the first read of Where and reused after that, so the where-filter caches live as
    ''' long as this entity instance.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

    ''' <summary>
    ''' Sets the table name before anything else runs. LoadAll, LoadByPrimaryKey, the insert and
    ''' delete command text and every where-filter registration all read QuerySource, so changing
    ''' the value here retargets all of them together.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "DicobWeb"
    End Sub

    ''' <summary>
    ''' Only forwards to the base. The DicobWebInfo overload further down also starts with
    ''' MyBase.AddNew before it copies values into the new row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on this table's columns and registers them with the owning entity's
    ''' Query under its QuerySource. It is hidden from COM, so COM callers cannot reach it directly.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Factory side of the where clause. Each property read makes a fresh WhereParameter and
        ''' registers it at once, with no caching, so reading the same tear-off property twice adds
        ''' two filters on that column.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' Keeps the clause so the properties can reach the clause's entity, its Query and its
            ''' QuerySource.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each getter in this class follows the same three steps: build a WhereParameter from
            ''' the column-name constant, a new parameter from Parameters and the Equal operand; add
            ''' it to the entity's query under QuerySource; and return it so the caller can go on
            ''' configuring it.
            ''' </summary>
            Public ReadOnly Property Num_dcw() As WhereParameter
                Get
                    ' Parameters.Num_dcw creates a new Int parameter named @Num_dcw on every
                    ' access. This filter therefore shares its parameter object with no other
                    ' filter or command.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_dcw, Parameters.Num_dcw, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, so merely reading the property
                    ' changes the query. The method name is spelled AddWhereParemeter, exactly as
                    ' the query type exposes it.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_dcw() As WhereParameter
                Get
                    ' Empresa_dcw is matched through a SmallInt parameter, which corresponds to
                    ' the Short type of the entity property.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_dcw, Parameters.Empresa_dcw, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_dcw() As WhereParameter
                Get
                    ' Obra_dcw, like the other three text columns, is matched through a VarChar
                    ' parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_dcw, Parameters.Obra_dcw, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVen_dcw() As WhereParameter
                Get
                    ' NumVen_dcw uses an Int parameter, the same as the other Integer columns
                    ' Num_dcw, NumParc_dcw, NumParcGer_dcw and NumRemessa_dcw.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVen_dcw, Parameters.NumVen_dcw, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoParc_dcw() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoParc_dcw, Parameters.TipoParc_dcw, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParc_dcw() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParc_dcw, Parameters.NumParc_dcw, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParcGer_dcw() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParcGer_dcw, Parameters.NumParcGer_dcw, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValParc_dcw() As WhereParameter
                Get
                    ' ValParc_dcw uses a Float parameter, matching the Double entity property.
                    ' ValorComissao_dcw uses the same type.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValParc_dcw, Parameters.ValParc_dcw, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataEnvio_dcw() As WhereParameter
                Get
                    ' Date filters use DateTime parameters. With the Equal operand, a stored value
                    ' matches only when both date and time are equal to the supplied value.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataEnvio_dcw, Parameters.DataEnvio_dcw, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrEnvio_dcw() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrEnvio_dcw, Parameters.UsrEnvio_dcw, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataBaixaOcor_dcw() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataBaixaOcor_dcw, Parameters.DataBaixaOcor_dcw, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrBaixa_dcw() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrBaixa_dcw, Parameters.UsrBaixa_dcw, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MotivoBaixaOcor_dcw() As WhereParameter
                Get
                    ' MotivoBaixaOcor_dcw and TipoValorEnviado_dcw are matched through TinyInt
                    ' parameters, corresponding to their Byte properties.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.MotivoBaixaOcor_dcw, Parameters.MotivoBaixaOcor_dcw, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCalculo_dcw() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCalculo_dcw, Parameters.DataCalculo_dcw, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorComissao_dcw() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorComissao_dcw, Parameters.ValorComissao_dcw, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumRemessa_dcw() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumRemessa_dcw, Parameters.NumRemessa_dcw, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoValorEnviado_dcw() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoValorEnviado_dcw, Parameters.TipoValorEnviado_dcw, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Set once by the constructor. The tear-off never creates or replaces its clause.
            ''' </summary>
            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Cached counterpart of TearOff.Num_dcw. The first read registers a filter and stores it,
        ''' and later reads return that same object. The caller can therefore configure the returned
        ''' filter across several statements without adding duplicate filters on the column.
        ''' </summary>
        Public ReadOnly Property Num_dcw() As WhereParameter
            Get
                ' Nothing means no filter on this column has been registered through this property
                ' since the clause was created or since the last WhereClauseReset.
                If _Num_dcw_W Is Nothing Then
                    _Num_dcw_W = TearOff.Num_dcw
                End If
                Return _Num_dcw_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching pattern as Num_dcw. Each column has its own backing field among the ones
        ''' declared after the properties.
        ''' </summary>
        Public ReadOnly Property Empresa_dcw() As WhereParameter
            Get
                If _Empresa_dcw_W Is Nothing Then
                    _Empresa_dcw_W = TearOff.Empresa_dcw
                End If
                Return _Empresa_dcw_W
            End Get
        End Property

        Public ReadOnly Property Obra_dcw() As WhereParameter
            Get
                If _Obra_dcw_W Is Nothing Then
                    _Obra_dcw_W = TearOff.Obra_dcw
                End If
                Return _Obra_dcw_W
            End Get
        End Property

        Public ReadOnly Property NumVen_dcw() As WhereParameter
            Get
                If _NumVen_dcw_W Is Nothing Then
                    _NumVen_dcw_W = TearOff.NumVen_dcw
                End If
                Return _NumVen_dcw_W
            End Get
        End Property

        Public ReadOnly Property TipoParc_dcw() As WhereParameter
            Get
                If _TipoParc_dcw_W Is Nothing Then
                    _TipoParc_dcw_W = TearOff.TipoParc_dcw
                End If
                Return _TipoParc_dcw_W
            End Get
        End Property

        Public ReadOnly Property NumParc_dcw() As WhereParameter
            Get
                If _NumParc_dcw_W Is Nothing Then
                    _NumParc_dcw_W = TearOff.NumParc_dcw
                End If
                Return _NumParc_dcw_W
            End Get
        End Property

        Public ReadOnly Property NumParcGer_dcw() As WhereParameter
            Get
                If _NumParcGer_dcw_W Is Nothing Then
                    _NumParcGer_dcw_W = TearOff.NumParcGer_dcw
                End If
                Return _NumParcGer_dcw_W
            End Get
        End Property

        Public ReadOnly Property ValParc_dcw() As WhereParameter
            Get
                If _ValParc_dcw_W Is Nothing Then
                    _ValParc_dcw_W = TearOff.ValParc_dcw
                End If
                Return _ValParc_dcw_W
            End Get
        End Property

        ''' <summary>
        ''' DataEnvio_dcw follows the same pattern. Only the first read after a reset adds a
        ''' DateTime filter to the query.
        ''' </summary>
        Public ReadOnly Property DataEnvio_dcw() As WhereParameter
            Get
                If _DataEnvio_dcw_W Is Nothing Then
                    _DataEnvio_dcw_W = TearOff.DataEnvio_dcw
                End If
                Return _DataEnvio_dcw_W
            End Get
        End Property

        Public ReadOnly Property UsrEnvio_dcw() As WhereParameter
            Get
                If _UsrEnvio_dcw_W Is Nothing Then
                    _UsrEnvio_dcw_W = TearOff.UsrEnvio_dcw
                End If
                Return _UsrEnvio_dcw_W
            End Get
        End Property

        Public ReadOnly Property DataBaixaOcor_dcw() As WhereParameter
            Get
                If _DataBaixaOcor_dcw_W Is Nothing Then
                    _DataBaixaOcor_dcw_W = TearOff.DataBaixaOcor_dcw
                End If
                Return _DataBaixaOcor_dcw_W
            End Get
        End Property

        Public ReadOnly Property UsrBaixa_dcw() As WhereParameter
            Get
                If _UsrBaixa_dcw_W Is Nothing Then
                    _UsrBaixa_dcw_W = TearOff.UsrBaixa_dcw
                End If
                Return _UsrBaixa_dcw_W
            End Get
        End Property

        Public ReadOnly Property MotivoBaixaOcor_dcw() As WhereParameter
            Get
                If _MotivoBaixaOcor_dcw_W Is Nothing Then
                    _MotivoBaixaOcor_dcw_W = TearOff.MotivoBaixaOcor_dcw
                End If
                Return _MotivoBaixaOcor_dcw_W
            End Get
        End Property

        Public ReadOnly Property DataCalculo_dcw() As WhereParameter
            Get
                If _DataCalculo_dcw_W Is Nothing Then
                    _DataCalculo_dcw_W = TearOff.DataCalculo_dcw
                End If
                Return _DataCalculo_dcw_W
            End Get
        End Property

        Public ReadOnly Property ValorComissao_dcw() As WhereParameter
            Get
                If _ValorComissao_dcw_W Is Nothing Then
                    _ValorComissao_dcw_W = TearOff.ValorComissao_dcw
                End If
                Return _ValorComissao_dcw_W
            End Get
        End Property

        Public ReadOnly Property NumRemessa_dcw() As WhereParameter
            Get
                If _NumRemessa_dcw_W Is Nothing Then
                    _NumRemessa_dcw_W = TearOff.NumRemessa_dcw
                End If
                Return _NumRemessa_dcw_W
            End Get
        End Property

        ''' <summary>
        ''' Last cached column property. Any new column needs a property here, a backing field, a
        ''' line in WhereClauseReset and a matching TearOff property.
        ''' </summary>
        Public ReadOnly Property TipoValorEnviado_dcw() As WhereParameter
            Get
                If _TipoValorEnviado_dcw_W Is Nothing Then
                    _TipoValorEnviado_dcw_W = TearOff.TipoValorEnviado_dcw
                End If
                Return _TipoValorEnviado_dcw_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column, all starting empty. A slot is filled only by its own property
        ''' and cleared only by WhereClauseReset.
        ''' </summary>
        Private _Num_dcw_W As WhereParameter = Nothing
        Private _Empresa_dcw_W As WhereParameter = Nothing
        Private _Obra_dcw_W As WhereParameter = Nothing
        Private _NumVen_dcw_W As WhereParameter = Nothing
        Private _TipoParc_dcw_W As WhereParameter = Nothing
        Private _NumParc_dcw_W As WhereParameter = Nothing
        Private _NumParcGer_dcw_W As WhereParameter = Nothing
        Private _ValParc_dcw_W As WhereParameter = Nothing
        Private _DataEnvio_dcw_W As WhereParameter = Nothing
        Private _UsrEnvio_dcw_W As WhereParameter = Nothing
        Private _DataBaixaOcor_dcw_W As WhereParameter = Nothing
        Private _UsrBaixa_dcw_W As WhereParameter = Nothing
        Private _MotivoBaixaOcor_dcw_W As WhereParameter = Nothing
        Private _DataCalculo_dcw_W As WhereParameter = Nothing
        Private _ValorComissao_dcw_W As WhereParameter = Nothing
        Private _NumRemessa_dcw_W As WhereParameter = Nothing
        Private _TipoValorEnviado_dcw_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears every cached filter and then asks the query to flush its where parameters. After
        ''' that, the next read of any column property builds and registers a new filter instead of
        ''' returning one from before the reset.
        ''' </summary>
        Public Sub WhereClauseReset()
            _Num_dcw_W = Nothing
            _Empresa_dcw_W = Nothing
            _Obra_dcw_W = Nothing
            _NumVen_dcw_W = Nothing
            _TipoParc_dcw_W = Nothing
            _NumParc_dcw_W = Nothing
            _NumParcGer_dcw_W = Nothing
            _ValParc_dcw_W = Nothing
            _DataEnvio_dcw_W = Nothing
            _UsrEnvio_dcw_W = Nothing
            _DataBaixaOcor_dcw_W = Nothing
            _UsrBaixa_dcw_W = Nothing
            _MotivoBaixaOcor_dcw_W = Nothing
            _DataCalculo_dcw_W = Nothing
            _ValorComissao_dcw_W = Nothing
            _NumRemessa_dcw_W = Nothing
            _TipoValorEnviado_dcw_W = Nothing
            ' Filters added through TearOff directly were never cached in this class, so this call
            ' is the only step of the reset that acts on them.
            Me._entity.Query.FlushWhereParameters()
        End Sub

        ''' <summary>
        ''' Takes a BusinessEntity rather than a _DicobWeb. The Where property passes Me.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per clause and reused. The cached column properties above all read through
        ''' it, so they share this single tear-off and its clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Filled lazily by the TearOff property.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
        ''' <summary>
        ''' Entity whose Query receives every registered filter and whose QuerySource names the
        ''' table used for registration.
        ''' </summary>
        Private _entity As BusinessEntity
    End Class
#End Region

    ''' <summary>
    ''' Selects every row and column of the table with no filter and returns the Boolean result of
    ''' the base loader.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

    ''' <summary>
    ''' Overridable, so a derived entity can replace the key lookup. The base version loads rows
    ''' whose single key column equals the given value.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_dcw As Integer) As Boolean
        ' The dictionary maps a parameter object to its value. CriaDeclaracaoParametros builds
        ' leading SQL text from it, and the same dictionary is then passed to LoadFromSql along
        ' with the statement.
        Dim parameters As ListDictionary = New ListDictionary()
        ' Parameters.Num_dcw yields a new @Num_dcw Int parameter, so this lookup owns its own
        ' parameter object. For example, LoadByPrimaryKey(42) adds that parameter with the value
        ' 42.
        parameters.Add(_DicobWeb.Parameters.Num_dcw, Num_dcw)
        ' The declaration text comes first and the SELECT is appended after it. The final query
        ' text therefore begins with whatever the helper generated for the parameters in the
        ' dictionary.
        Dim _sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' GetWherePrimaryKey comes from the base, and GetPrimaryKeyFields in this class names
        ' Num_dcw as the only key column. The table name is bracketed here.
        _sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(_sql, parameters)
    End Function

    ''' <summary>
    ''' Created on the first call to ColumnNamesCOM and reused afterwards.
    ''' </summary>
    Private _columnNamesCOM As DicobWebColumnNames = Nothing
    ''' <summary>
    ''' Gives COM callers access to the column names, since ColumnNames itself is marked as not
    ''' visible to COM.
    ''' </summary>
    Public Function ColumnNamesCOM() As DicobWebColumnNames
        If _columnNamesCOM Is Nothing Then _columnNamesCOM = New DicobWebColumnNames
        Return _columnNamesCOM
    End Function

    ''' <summary>
    ''' The typed accessors read and write the current row through GetField, using this column's
    ''' field slot and name. They do no null test of their own; the s_ prefixed string properties
    ''' are the ones that handle null.
    ''' </summary>
    Public Overridable Property Num_dcw As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields._Num_dcw, ColumnNames.Num_dcw))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields._Num_dcw, ColumnNames.Num_dcw), Value)
        End Set
    End Property

    ''' <summary>
    ''' Short corresponds to the SmallInt parameter type declared for this column.
    ''' </summary>
    Public Overridable Property Empresa_dcw As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields._Empresa_dcw, ColumnNames.Empresa_dcw))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields._Empresa_dcw, ColumnNames.Empresa_dcw), Value)
        End Set
    End Property

    ''' <summary>
    ''' String column with no conversion in the typed accessor. Null handling lives only in
    ''' s_Obra_dcw.
    ''' </summary>
    Public Overridable Property Obra_dcw As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._Obra_dcw, ColumnNames.Obra_dcw))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._Obra_dcw, ColumnNames.Obra_dcw), Value)
        End Set
    End Property

    Public Overridable Property NumVen_dcw As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields._NumVen_dcw, ColumnNames.NumVen_dcw))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields._NumVen_dcw, ColumnNames.NumVen_dcw), Value)
        End Set
    End Property

    Public Overridable Property TipoParc_dcw As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._TipoParc_dcw, ColumnNames.TipoParc_dcw))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._TipoParc_dcw, ColumnNames.TipoParc_dcw), Value)
        End Set
    End Property

    Public Overridable Property NumParc_dcw As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields._NumParc_dcw, ColumnNames.NumParc_dcw))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields._NumParc_dcw, ColumnNames.NumParc_dcw), Value)
        End Set
    End Property

    Public Overridable Property NumParcGer_dcw As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields._NumParcGer_dcw, ColumnNames.NumParcGer_dcw))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields._NumParcGer_dcw, ColumnNames.NumParcGer_dcw), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double corresponds to the Float parameter type declared for this column.
    ''' </summary>
    Public Overridable Property ValParc_dcw As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields._ValParc_dcw, ColumnNames.ValParc_dcw))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields._ValParc_dcw, ColumnNames.ValParc_dcw), Value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime corresponds to the DateTime parameter type declared for this column.
    ''' </summary>
    Public Overridable Property DataEnvio_dcw As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields._DataEnvio_dcw, ColumnNames.DataEnvio_dcw))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields._DataEnvio_dcw, ColumnNames.DataEnvio_dcw), Value)
        End Set
    End Property

    Public Overridable Property UsrEnvio_dcw As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._UsrEnvio_dcw, ColumnNames.UsrEnvio_dcw))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._UsrEnvio_dcw, ColumnNames.UsrEnvio_dcw), Value)
        End Set
    End Property

    Public Overridable Property DataBaixaOcor_dcw As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields._DataBaixaOcor_dcw, ColumnNames.DataBaixaOcor_dcw))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields._DataBaixaOcor_dcw, ColumnNames.DataBaixaOcor_dcw), Value)
        End Set
    End Property

    Public Overridable Property UsrBaixa_dcw As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._UsrBaixa_dcw, ColumnNames.UsrBaixa_dcw))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._UsrBaixa_dcw, ColumnNames.UsrBaixa_dcw), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte corresponds to the TinyInt parameter type declared for this column.
    ''' </summary>
    Public Overridable Property MotivoBaixaOcor_dcw As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields._MotivoBaixaOcor_dcw, ColumnNames.MotivoBaixaOcor_dcw))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields._MotivoBaixaOcor_dcw, ColumnNames.MotivoBaixaOcor_dcw), Value)
        End Set
    End Property

    Public Overridable Property DataCalculo_dcw As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields._DataCalculo_dcw, ColumnNames.DataCalculo_dcw))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields._DataCalculo_dcw, ColumnNames.DataCalculo_dcw), Value)
        End Set
    End Property

    Public Overridable Property ValorComissao_dcw As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields._ValorComissao_dcw, ColumnNames.ValorComissao_dcw))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields._ValorComissao_dcw, ColumnNames.ValorComissao_dcw), Value)
        End Set
    End Property

    Public Overridable Property NumRemessa_dcw As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields._NumRemessa_dcw, ColumnNames.NumRemessa_dcw))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields._NumRemessa_dcw, ColumnNames.NumRemessa_dcw), Value)
        End Set
    End Property

    Public Overridable Property TipoValorEnviado_dcw As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields._TipoValorEnviado_dcw, ColumnNames.TipoValorEnviado_dcw))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields._TipoValorEnviado_dcw, ColumnNames.TipoValorEnviado_dcw), Value)
        End Set
    End Property

    ''' <summary>
    ''' String form of the column. A null column reads as String.Empty, and writing String.Empty
    ''' sets the column back to null, so "" round-trips to null rather than to a numeric zero.
    ''' </summary>
    Public Overridable Property s_Num_dcw As String
        Get
            ' The null test runs before GetField, so a null column never reaches the integer
            ' getter.
            If MyBase.IsColumnNull(ColumnNames.Num_dcw) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._Num_dcw, ColumnNames.Num_dcw))
            End If
        End Get
        Set(ByVal Value As String)
            ' In Visual Basic, comparing strings with = treats Nothing as equal to String.Empty.
            ' Assigning Nothing here therefore also makes the column null.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Num_dcw)
            Else
                ' Non-empty text is converted by SetIntegerAsString and then stored through the
                ' typed Num_dcw setter. For example, "42" ends up stored as the integer 42.
                Me.Num_dcw = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Empresa_dcw As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Empresa_dcw) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields._Empresa_dcw, ColumnNames.Empresa_dcw))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_dcw)
            Else
                Me.Empresa_dcw = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For text columns, the only difference between Obra_dcw and s_Obra_dcw is the null handling.
    ''' An empty string cannot be stored through s_Obra_dcw, because it always becomes null.
    ''' </summary>
    Public Overridable Property s_Obra_dcw As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Obra_dcw) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._Obra_dcw, ColumnNames.Obra_dcw))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Obra_dcw)
            Else
                ' Writes through the typed setter, so overriding Obra_dcw in a derived class also
                ' changes what this setter stores.
                Me.Obra_dcw = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumVen_dcw As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumVen_dcw) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._NumVen_dcw, ColumnNames.NumVen_dcw))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumVen_dcw)
            Else
                Me.NumVen_dcw = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoParc_dcw As String
        Get
            If MyBase.IsColumnNull(ColumnNames.TipoParc_dcw) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._TipoParc_dcw, ColumnNames.TipoParc_dcw))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.TipoParc_dcw)
            Else
                Me.TipoParc_dcw = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumParc_dcw As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumParc_dcw) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._NumParc_dcw, ColumnNames.NumParc_dcw))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumParc_dcw)
            Else
                Me.NumParc_dcw = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumParcGer_dcw As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumParcGer_dcw) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._NumParcGer_dcw, ColumnNames.NumParcGer_dcw))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumParcGer_dcw)
            Else
                Me.NumParcGer_dcw = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the double conversions. An empty or Nothing value nulls the column instead of storing
    ''' 0.
    ''' </summary>
    Public Overridable Property s_ValParc_dcw As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ValParc_dcw) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields._ValParc_dcw, ColumnNames.ValParc_dcw))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ValParc_dcw)
            Else
                Me.ValParc_dcw = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Dates follow the same rule: String.Empty stands for a null date in both directions, and
    ''' non-empty text is converted by SetDateTimeAsString before it reaches the typed setter.
    ''' </summary>
    Public Overridable Property s_DataEnvio_dcw As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataEnvio_dcw) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields._DataEnvio_dcw, ColumnNames.DataEnvio_dcw))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataEnvio_dcw)
            Else
                Me.DataEnvio_dcw = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrEnvio_dcw As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrEnvio_dcw) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._UsrEnvio_dcw, ColumnNames.UsrEnvio_dcw))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsrEnvio_dcw)
            Else
                Me.UsrEnvio_dcw = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataBaixaOcor_dcw As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataBaixaOcor_dcw) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields._DataBaixaOcor_dcw, ColumnNames.DataBaixaOcor_dcw))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataBaixaOcor_dcw)
            Else
                Me.DataBaixaOcor_dcw = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrBaixa_dcw As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrBaixa_dcw) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._UsrBaixa_dcw, ColumnNames.UsrBaixa_dcw))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsrBaixa_dcw)
            Else
                Me.UsrBaixa_dcw = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte column in string form. Reading goes through GetByteAsString, and writing goes through
    ''' SetByteAsString and then the typed Byte setter.
    ''' </summary>
    Public Overridable Property s_MotivoBaixaOcor_dcw As String
        Get
            If MyBase.IsColumnNull(ColumnNames.MotivoBaixaOcor_dcw) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields._MotivoBaixaOcor_dcw, ColumnNames.MotivoBaixaOcor_dcw))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.MotivoBaixaOcor_dcw)
            Else
                Me.MotivoBaixaOcor_dcw = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCalculo_dcw As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataCalculo_dcw) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields._DataCalculo_dcw, ColumnNames.DataCalculo_dcw))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataCalculo_dcw)
            Else
                Me.DataCalculo_dcw = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorComissao_dcw As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ValorComissao_dcw) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields._ValorComissao_dcw, ColumnNames.ValorComissao_dcw))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ValorComissao_dcw)
            Else
                Me.ValorComissao_dcw = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same integer handling as s_Num_dcw, applied to NumRemessa_dcw.
    ''' </summary>
    Public Overridable Property s_NumRemessa_dcw As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumRemessa_dcw) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._NumRemessa_dcw, ColumnNames.NumRemessa_dcw))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumRemessa_dcw)
            Else
                Me.NumRemessa_dcw = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoValorEnviado_dcw As String
        Get
            If MyBase.IsColumnNull(ColumnNames.TipoValorEnviado_dcw) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields._TipoValorEnviado_dcw, ColumnNames.TipoValorEnviado_dcw))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.TipoValorEnviado_dcw)
            Else
                Me.TipoValorEnviado_dcw = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Created on first access and kept. Cached filters therefore survive between calls until
    ''' WhereClauseReset clears them.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then _whereClause = New WhereClause(Me)
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Every property returns a newly created parameter each time it is read. The parameter is
    ''' named after its column with an @ prefix and typed to match the column, and the same third
    ''' argument, 0, is passed for every column.
    ''' </summary>
    Public Class Parameters

        Public Shared ReadOnly Property Num_dcw As UAUADODB.Parameter
            Get
                ' GetInsertCommand strips the @ from this name to get the column name, so the text
                ' after @ must equal ColumnNames.Num_dcw.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_dcw", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_dcw As UAUADODB.Parameter
            Get
                ' SmallInt matches the Short type of Empresa_dcw.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_dcw", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_dcw As UAUADODB.Parameter
            Get
                ' VarChar is used for all four text columns: Obra_dcw, TipoParc_dcw, UsrEnvio_dcw
                ' and UsrBaixa_dcw.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_dcw", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumVen_dcw As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumVen_dcw", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoParc_dcw As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoParc_dcw", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumParc_dcw As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumParc_dcw", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumParcGer_dcw As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumParcGer_dcw", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValParc_dcw As UAUADODB.Parameter
            Get
                ' Float is used for both Double columns, ValParc_dcw and ValorComissao_dcw.
                Return UAUADODBUtil.CriaADODBAParameter("@ValParc_dcw", SqlDbType.Float, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataEnvio_dcw As UAUADODB.Parameter
            Get
                ' DateTime is used for the three date columns: DataEnvio_dcw, DataBaixaOcor_dcw
                ' and DataCalculo_dcw.
                Return UAUADODBUtil.CriaADODBAParameter("@DataEnvio_dcw", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrEnvio_dcw As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrEnvio_dcw", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataBaixaOcor_dcw As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataBaixaOcor_dcw", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrBaixa_dcw As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrBaixa_dcw", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property MotivoBaixaOcor_dcw As UAUADODB.Parameter
            Get
                ' TinyInt is used for both Byte columns.
                Return UAUADODBUtil.CriaADODBAParameter("@MotivoBaixaOcor_dcw", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataCalculo_dcw As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCalculo_dcw", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValorComissao_dcw As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorComissao_dcw", SqlDbType.Float, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumRemessa_dcw As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumRemessa_dcw", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoValorEnviado_dcw As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoValorEnviado_dcw", SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' COM-visible wrapper. Each property returns the matching constant from ColumnNames, so the
    ''' two classes must list the same columns.
    ''' </summary>
    <ComClass()> _
    Public Class DicobWebColumnNames

        Public ReadOnly Property Num_dcw As String
            Get
                Return ColumnNames.Num_dcw
            End Get
        End Property

        Public ReadOnly Property Empresa_dcw As String
            Get
                Return ColumnNames.Empresa_dcw
            End Get
        End Property

        Public ReadOnly Property Obra_dcw As String
            Get
                Return ColumnNames.Obra_dcw
            End Get
        End Property

        Public ReadOnly Property NumVen_dcw As String
            Get
                Return ColumnNames.NumVen_dcw
            End Get
        End Property

        Public ReadOnly Property TipoParc_dcw As String
            Get
                Return ColumnNames.TipoParc_dcw
            End Get
        End Property

        Public ReadOnly Property NumParc_dcw As String
            Get
                Return ColumnNames.NumParc_dcw
            End Get
        End Property

        Public ReadOnly Property NumParcGer_dcw As String
            Get
                Return ColumnNames.NumParcGer_dcw
            End Get
        End Property

        Public ReadOnly Property ValParc_dcw As String
            Get
                Return ColumnNames.ValParc_dcw
            End Get
        End Property

        Public ReadOnly Property DataEnvio_dcw As String
            Get
                Return ColumnNames.DataEnvio_dcw
            End Get
        End Property

        Public ReadOnly Property UsrEnvio_dcw As String
            Get
                Return ColumnNames.UsrEnvio_dcw
            End Get
        End Property

        Public ReadOnly Property DataBaixaOcor_dcw As String
            Get
                Return ColumnNames.DataBaixaOcor_dcw
            End Get
        End Property

        Public ReadOnly Property UsrBaixa_dcw As String
            Get
                Return ColumnNames.UsrBaixa_dcw
            End Get
        End Property

        Public ReadOnly Property MotivoBaixaOcor_dcw As String
            Get
                Return ColumnNames.MotivoBaixaOcor_dcw
            End Get
        End Property

        Public ReadOnly Property DataCalculo_dcw As String
            Get
                Return ColumnNames.DataCalculo_dcw
            End Get
        End Property

        Public ReadOnly Property ValorComissao_dcw As String
            Get
                Return ColumnNames.ValorComissao_dcw
            End Get
        End Property

        Public ReadOnly Property NumRemessa_dcw As String
            Get
                Return ColumnNames.NumRemessa_dcw
            End Get
        End Property

        Public ReadOnly Property TipoValorEnviado_dcw As String
            Get
                Return ColumnNames.TipoValorEnviado_dcw
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Single source of the column-name strings. Where filters, typed accessors, null checks and
    ''' both Info copy methods all look columns up by these constants.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        ''' <summary>
        ''' "Num_dcw" also appears as a literal in GetPrimaryKeyFields, so renaming this column
        ''' means changing both places.
        ''' </summary>
        Public Const Num_dcw As String = "Num_dcw"
        Public Const Empresa_dcw As String = "Empresa_dcw"
        Public Const Obra_dcw As String = "Obra_dcw"
        Public Const NumVen_dcw As String = "NumVen_dcw"
        Public Const TipoParc_dcw As String = "TipoParc_dcw"
        Public Const NumParc_dcw As String = "NumParc_dcw"
        Public Const NumParcGer_dcw As String = "NumParcGer_dcw"
        Public Const ValParc_dcw As String = "ValParc_dcw"
        Public Const DataEnvio_dcw As String = "DataEnvio_dcw"
        Public Const UsrEnvio_dcw As String = "UsrEnvio_dcw"
        Public Const DataBaixaOcor_dcw As String = "DataBaixaOcor_dcw"
        Public Const UsrBaixa_dcw As String = "UsrBaixa_dcw"
        Public Const MotivoBaixaOcor_dcw As String = "MotivoBaixaOcor_dcw"
        Public Const DataCalculo_dcw As String = "DataCalculo_dcw"
        Public Const ValorComissao_dcw As String = "ValorComissao_dcw"
        Public Const NumRemessa_dcw As String = "NumRemessa_dcw"
        Public Const TipoValorEnviado_dcw As String = "TipoValorEnviado_dcw"
    End Class

    ''' <summary>
    ''' One slot per column, passed to GetField alongside the column name. The class is private to
    ''' this entity.
    ''' </summary>
    Private Class MyFields
        Public _Num_dcw As UAUADODB.Field
        Public _Empresa_dcw As UAUADODB.Field
        Public _Obra_dcw As UAUADODB.Field
        Public _NumVen_dcw As UAUADODB.Field
        Public _TipoParc_dcw As UAUADODB.Field
        Public _NumParc_dcw As UAUADODB.Field
        Public _NumParcGer_dcw As UAUADODB.Field
        Public _ValParc_dcw As UAUADODB.Field
        Public _DataEnvio_dcw As UAUADODB.Field
        Public _UsrEnvio_dcw As UAUADODB.Field
        Public _DataBaixaOcor_dcw As UAUADODB.Field
        Public _UsrBaixa_dcw As UAUADODB.Field
        Public _MotivoBaixaOcor_dcw As UAUADODB.Field
        Public _DataCalculo_dcw As UAUADODB.Field
        Public _ValorComissao_dcw As UAUADODB.Field
        Public _NumRemessa_dcw As UAUADODB.Field
        Public _TipoValorEnviado_dcw As UAUADODB.Field
    End Class

    ''' <summary>
    ''' The column list and the placeholders come from the same loop over the parameters, so they
    ''' stay aligned with the order set by CreateParameters.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim FieldNames As Text.StringBuilder = New Text.StringBuilder()
        Dim FieldValues As Text.StringBuilder = New Text.StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        ' Plain text command that uses positional ? placeholders rather than named ones.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' CreateParameters appends all 17 parameters, including the key Num_dcw, so the key is
        ' among the inserted columns.
        Me.CreateParameters(cmd)
        For Each p As UAUADODB.Parameter In cmd.Parameters
            ' Replace removes the @ to turn a parameter name into a column name. For example,
            ' "@Num_dcw" becomes "[Num_dcw],".
            FieldNames.Append("[" + p.Name.Replace("@", "") + "],")
            ' Adds one ? per parameter, in the same order as the column names.
            FieldValues.Append("?,")
        Next
        ' ToString(0, Length - 1) trims the trailing comma from each builder. With 17 parameters
        ' this gives 17 bracketed names and 17 question marks. Neither builder is empty, because
        ' CreateParameters always appends parameters.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})", Me.QuerySource, FieldNames.ToString(0, FieldNames.Length - 1), FieldValues.ToString(0, FieldValues.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' Gets the same 17 parameters in the same order and lets the base GetSQLUpdate build the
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
    ''' Needs only the key parameter. The declaration text is generated from the command first, and
    ''' the DELETE statement is appended after it.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' A fresh @Num_dcw parameter, since Parameters creates a new one on each access.
        cmd.Parameters.Append(Parameters.Num_dcw)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' The key condition comes from the base GetWherePrimaryKey. The table name is bracketed,
        ' as in LoadByPrimaryKey.
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' The order here fixes the insert column order and the update parameter order. Adding a column
    ''' needs a line here, a Parameters property and a ColumnNames constant.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.Num_dcw)
        cmd.Parameters.Append(Parameters.Empresa_dcw)
        cmd.Parameters.Append(Parameters.Obra_dcw)
        cmd.Parameters.Append(Parameters.NumVen_dcw)
        cmd.Parameters.Append(Parameters.TipoParc_dcw)
        cmd.Parameters.Append(Parameters.NumParc_dcw)
        cmd.Parameters.Append(Parameters.NumParcGer_dcw)
        cmd.Parameters.Append(Parameters.ValParc_dcw)
        cmd.Parameters.Append(Parameters.DataEnvio_dcw)
        cmd.Parameters.Append(Parameters.UsrEnvio_dcw)
        cmd.Parameters.Append(Parameters.DataBaixaOcor_dcw)
        cmd.Parameters.Append(Parameters.UsrBaixa_dcw)
        cmd.Parameters.Append(Parameters.MotivoBaixaOcor_dcw)
        cmd.Parameters.Append(Parameters.DataCalculo_dcw)
        cmd.Parameters.Append(Parameters.ValorComissao_dcw)
        cmd.Parameters.Append(Parameters.NumRemessa_dcw)
        cmd.Parameters.Append(Parameters.TipoValorEnviado_dcw)
    End Sub

    ''' <summary>
    ''' Num_dcw is the only key column. It is used by GetWherePrimaryKey for both the key load and
    ''' the delete.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_dcw"}
    End Function

    ''' <summary>
    ''' Starts a new row and copies each column from the Info object, checking for null first. A
    ''' null in the source therefore becomes SetColumnNull here, rather than a value read through
    ''' the typed Info property.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objDicobWebInfo As DicobWebInfo)
        ' Must run before the assignments, because the setters write into the row it creates.
        MyBase.AddNew()
        ' Every column below follows this same test-then-copy pattern, in the same order as
        ' ColumnNames.
        If objDicobWebInfo.IsColumnNull(ColumnNames.Num_dcw) Then
            Me.SetColumnNull(ColumnNames.Num_dcw)
        Else
            Me.Num_dcw = objDicobWebInfo.Num_dcw
        End If
        If objDicobWebInfo.IsColumnNull(ColumnNames.Empresa_dcw) Then
            Me.SetColumnNull(ColumnNames.Empresa_dcw)
        Else
            Me.Empresa_dcw = objDicobWebInfo.Empresa_dcw
        End If
        If objDicobWebInfo.IsColumnNull(ColumnNames.Obra_dcw) Then
            Me.SetColumnNull(ColumnNames.Obra_dcw)
        Else
            Me.Obra_dcw = objDicobWebInfo.Obra_dcw
        End If
        If objDicobWebInfo.IsColumnNull(ColumnNames.NumVen_dcw) Then
            Me.SetColumnNull(ColumnNames.NumVen_dcw)
        Else
            Me.NumVen_dcw = objDicobWebInfo.NumVen_dcw
        End If
        If objDicobWebInfo.IsColumnNull(ColumnNames.TipoParc_dcw) Then
            Me.SetColumnNull(ColumnNames.TipoParc_dcw)
        Else
            Me.TipoParc_dcw = objDicobWebInfo.TipoParc_dcw
        End If
        If objDicobWebInfo.IsColumnNull(ColumnNames.NumParc_dcw) Then
            Me.SetColumnNull(ColumnNames.NumParc_dcw)
        Else
            Me.NumParc_dcw = objDicobWebInfo.NumParc_dcw
        End If
        If objDicobWebInfo.IsColumnNull(ColumnNames.NumParcGer_dcw) Then
            Me.SetColumnNull(ColumnNames.NumParcGer_dcw)
        Else
            Me.NumParcGer_dcw = objDicobWebInfo.NumParcGer_dcw
        End If
        If objDicobWebInfo.IsColumnNull(ColumnNames.ValParc_dcw) Then
            Me.SetColumnNull(ColumnNames.ValParc_dcw)
        Else
            Me.ValParc_dcw = objDicobWebInfo.ValParc_dcw
        End If
        If objDicobWebInfo.IsColumnNull(ColumnNames.DataEnvio_dcw) Then
            Me.SetColumnNull(ColumnNames.DataEnvio_dcw)
        Else
            Me.DataEnvio_dcw = objDicobWebInfo.DataEnvio_dcw
        End If
        If objDicobWebInfo.IsColumnNull(ColumnNames.UsrEnvio_dcw) Then
            Me.SetColumnNull(ColumnNames.UsrEnvio_dcw)
        Else
            Me.UsrEnvio_dcw = objDicobWebInfo.UsrEnvio_dcw
        End If
        If objDicobWebInfo.IsColumnNull(ColumnNames.DataBaixaOcor_dcw) Then
            Me.SetColumnNull(ColumnNames.DataBaixaOcor_dcw)
        Else
            Me.DataBaixaOcor_dcw = objDicobWebInfo.DataBaixaOcor_dcw
        End If
        If objDicobWebInfo.IsColumnNull(ColumnNames.UsrBaixa_dcw) Then
            Me.SetColumnNull(ColumnNames.UsrBaixa_dcw)
        Else
            Me.UsrBaixa_dcw = objDicobWebInfo.UsrBaixa_dcw
        End If
        If objDicobWebInfo.IsColumnNull(ColumnNames.MotivoBaixaOcor_dcw) Then
            Me.SetColumnNull(ColumnNames.MotivoBaixaOcor_dcw)
        Else
            Me.MotivoBaixaOcor_dcw = objDicobWebInfo.MotivoBaixaOcor_dcw
        End If
        If objDicobWebInfo.IsColumnNull(ColumnNames.DataCalculo_dcw) Then
            Me.SetColumnNull(ColumnNames.DataCalculo_dcw)
        Else
            Me.DataCalculo_dcw = objDicobWebInfo.DataCalculo_dcw
        End If
        If objDicobWebInfo.IsColumnNull(ColumnNames.ValorComissao_dcw) Then
            Me.SetColumnNull(ColumnNames.ValorComissao_dcw)
        Else
            Me.ValorComissao_dcw = objDicobWebInfo.ValorComissao_dcw
        End If
        If objDicobWebInfo.IsColumnNull(ColumnNames.NumRemessa_dcw) Then
            Me.SetColumnNull(ColumnNames.NumRemessa_dcw)
        Else
            Me.NumRemessa_dcw = objDicobWebInfo.NumRemessa_dcw
        End If
        If objDicobWebInfo.IsColumnNull(ColumnNames.TipoValorEnviado_dcw) Then
            Me.SetColumnNull(ColumnNames.TipoValorEnviado_dcw)
        Else
            Me.TipoValorEnviado_dcw = objDicobWebInfo.TipoValorEnviado_dcw
        End If
    End Sub

    ''' <summary>
    ''' Passes the Info object to the base Insert unchanged.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objDicobWebInfo As DicobWebInfo)
        MyBase.Insert(objDicobWebInfo)
    End Sub

    ''' <summary>
    ''' Same delegation, for Alter.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objDicobWebInfo As DicobWebInfo)
        MyBase.Alter(objDicobWebInfo)
    End Sub

    ''' <summary>
    ''' Same delegation, for Delete.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objDicobWebInfo As DicobWebInfo)
        MyBase.Delete(objDicobWebInfo)
    End Sub

    ''' <summary>
    ''' Copies the current row into a new DicobWebInfo. A column that is null here is not assigned,
    ''' so the Info keeps its own initial value for that column.
    ''' </summary>
    Public Function GetInfoData() As DicobWebInfo
        Dim objDicobWebInfo As DicobWebInfo = New DicobWebInfo
        ' With no rows, or when positioned past the last row, the method returns the fresh Info
        ' with nothing assigned. OrElse skips the EOF test when RowCount is 0.
        If Not (Me.RowCount = 0 OrElse Me.EOF) Then
            ' Reads only the current row. Other rows of a multi-row load are not copied.
            If Not Me.IsColumnNull(ColumnNames.Num_dcw) Then objDicobWebInfo.Num_dcw = Me.Num_dcw
            If Not Me.IsColumnNull(ColumnNames.Empresa_dcw) Then objDicobWebInfo.Empresa_dcw = Me.Empresa_dcw
            If Not Me.IsColumnNull(ColumnNames.Obra_dcw) Then objDicobWebInfo.Obra_dcw = Me.Obra_dcw
            If Not Me.IsColumnNull(ColumnNames.NumVen_dcw) Then objDicobWebInfo.NumVen_dcw = Me.NumVen_dcw
            If Not Me.IsColumnNull(ColumnNames.TipoParc_dcw) Then objDicobWebInfo.TipoParc_dcw = Me.TipoParc_dcw
            If Not Me.IsColumnNull(ColumnNames.NumParc_dcw) Then objDicobWebInfo.NumParc_dcw = Me.NumParc_dcw
            If Not Me.IsColumnNull(ColumnNames.NumParcGer_dcw) Then objDicobWebInfo.NumParcGer_dcw = Me.NumParcGer_dcw
            If Not Me.IsColumnNull(ColumnNames.ValParc_dcw) Then objDicobWebInfo.ValParc_dcw = Me.ValParc_dcw
            If Not Me.IsColumnNull(ColumnNames.DataEnvio_dcw) Then objDicobWebInfo.DataEnvio_dcw = Me.DataEnvio_dcw
            If Not Me.IsColumnNull(ColumnNames.UsrEnvio_dcw) Then objDicobWebInfo.UsrEnvio_dcw = Me.UsrEnvio_dcw
            If Not Me.IsColumnNull(ColumnNames.DataBaixaOcor_dcw) Then objDicobWebInfo.DataBaixaOcor_dcw = Me.DataBaixaOcor_dcw
            If Not Me.IsColumnNull(ColumnNames.UsrBaixa_dcw) Then objDicobWebInfo.UsrBaixa_dcw = Me.UsrBaixa_dcw
            If Not Me.IsColumnNull(ColumnNames.MotivoBaixaOcor_dcw) Then objDicobWebInfo.MotivoBaixaOcor_dcw = Me.MotivoBaixaOcor_dcw
            If Not Me.IsColumnNull(ColumnNames.DataCalculo_dcw) Then objDicobWebInfo.DataCalculo_dcw = Me.DataCalculo_dcw
            If Not Me.IsColumnNull(ColumnNames.ValorComissao_dcw) Then objDicobWebInfo.ValorComissao_dcw = Me.ValorComissao_dcw
            If Not Me.IsColumnNull(ColumnNames.NumRemessa_dcw) Then objDicobWebInfo.NumRemessa_dcw = Me.NumRemessa_dcw
            If Not Me.IsColumnNull(ColumnNames.TipoValorEnviado_dcw) Then objDicobWebInfo.TipoValorEnviado_dcw = Me.TipoValorEnviado_dcw
        End If
        ' Never returns Nothing. An empty result is a new DicobWebInfo.
        Return objDicobWebInfo
    End Function

End Class
