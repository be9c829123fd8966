''' <summary>
''' Base entity for the PlanProd table, keyed by Empresa_ppl plus Obra_ppl plus Prod_ppl.
''' </summary>
Public MustInherit Class _PlanProd
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column. Every typed property passes its slot, together with the
    ''' column name, to GetField. A new column needs its own slot here as well as a constant in
    ''' ColumnNames.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Created on the first read of Where and kept from then on. All filters set through Where on
    ''' this entity share one WhereClause and its cached parameters.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

    Public Sub New()
        ' QuerySource names the table in LoadAll, LoadByPrimaryKey and the insert and delete
        ' commands. It is also the table under which each where filter is registered.
        Me.QuerySource = "PlanProd"
    End Sub

    ''' <summary>
    ''' Only forwards to the base. The overload that takes a PlanProdInfo calls the same base AddNew
    ''' before it copies values.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Each nested helper class carries ComVisible(False). Column names are offered to COM through
    ''' PlanProdColumnNames, which carries ComClass.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Builds a new filter on every read. The caching lives in WhereClause's own properties,
        ''' which call these getters at most once between resets.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                ' The clause is kept so that the getters can reach its entity's Query and
                ' QuerySource. A Nothing clause makes the first getter fail.
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Every getter here fixes Operand.Equal when it creates the filter. None of them takes
            ''' an operand from the caller.
            ''' </summary>
            Public ReadOnly Property Empresa_ppl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_ppl, Parameters.Empresa_ppl, WhereParameter.Operand.Equal)
                    ' The filter is registered under the entity's QuerySource, which the
                    ' constructor sets to "PlanProd", before it is returned. It takes part in the
                    ' query even if the caller ignores the return value.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_ppl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_ppl, Parameters.Obra_ppl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Prod_ppl() As WhereParameter
                Get
                    ' The three key columns Empresa_ppl, Obra_ppl and Prod_ppl come first, in the
                    ' same order as in GetPrimaryKeyFields.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Prod_ppl, Parameters.Prod_ppl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_ppl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_ppl, Parameters.Contrato_ppl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Item_ppl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_ppl, Parameters.Item_ppl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Dini_ppl() As WhereParameter
                Get
                    ' Dini_ppl uses the parameter from Parameters.Dini_ppl, so the filter carries
                    ' the SqlDbType.DateTime type set there rather than a text type.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Dini_ppl, Parameters.Dini_ppl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Dfim_ppl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Dfim_ppl, Parameters.Dfim_ppl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_ppl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_ppl, Parameters.Descricao_ppl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Unid_ppl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Unid_ppl, Parameters.Unid_ppl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Qtde_ppl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Qtde_ppl, Parameters.Qtde_ppl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeVen_ppl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.QtdeVen_ppl, Parameters.QtdeVen_ppl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Controle_ppl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Controle_ppl, Parameters.Controle_ppl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_ppl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_ppl, Parameters.Tipo_ppl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPes_ppl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPes_ppl, Parameters.CodPes_ppl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_ppl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_ppl, Parameters.Anexos_ppl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcentComissao_ppl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcentComissao_ppl, Parameters.PorcentComissao_ppl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CatProd_ppl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CatProd_ppl, Parameters.CatProd_ppl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ProdutoRateioPadrao_ppl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ProdutoRateioPadrao_ppl, Parameters.ProdutoRateioPadrao_ppl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_ppl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_ppl, Parameters.AtInat_ppl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPadrao_ppl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPadrao_ppl, Parameters.NumPadrao_ppl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Set once by the constructor. Every getter reaches the entity and its query through
            ''' it.
            ''' </summary>
            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Reads the tear-off at most once until WhereClauseReset. A second read returns the same
        ''' WhereParameter instead of registering another Empresa_ppl filter with the query.
        ''' </summary>
        Public ReadOnly Property Empresa_ppl() As WhereParameter
            Get
                ' After WhereClauseReset this field is Nothing again, so the next read registers a
                ' fresh filter with the flushed query.
                If _Empresa_ppl_W Is Nothing Then
                    _Empresa_ppl_W = TearOff.Empresa_ppl
                End If
                Return _Empresa_ppl_W
            End Get
        End Property

        Public ReadOnly Property Obra_ppl() As WhereParameter
            Get
                If _Obra_ppl_W Is Nothing Then
                    _Obra_ppl_W = TearOff.Obra_ppl
                End If
                Return _Obra_ppl_W
            End Get
        End Property

        Public ReadOnly Property Prod_ppl() As WhereParameter
            Get
                If _Prod_ppl_W Is Nothing Then
                    _Prod_ppl_W = TearOff.Prod_ppl
                End If
                Return _Prod_ppl_W
            End Get
        End Property

        Public ReadOnly Property Contrato_ppl() As WhereParameter
            Get
                If _Contrato_ppl_W Is Nothing Then
                    _Contrato_ppl_W = TearOff.Contrato_ppl
                End If
                Return _Contrato_ppl_W
            End Get
        End Property

        Public ReadOnly Property Item_ppl() As WhereParameter
            Get
                If _Item_ppl_W Is Nothing Then
                    _Item_ppl_W = TearOff.Item_ppl
                End If
                Return _Item_ppl_W
            End Get
        End Property

        Public ReadOnly Property Dini_ppl() As WhereParameter
            Get
                If _Dini_ppl_W Is Nothing Then
                    _Dini_ppl_W = TearOff.Dini_ppl
                End If
                Return _Dini_ppl_W
            End Get
        End Property

        Public ReadOnly Property Dfim_ppl() As WhereParameter
            Get
                If _Dfim_ppl_W Is Nothing Then
                    _Dfim_ppl_W = TearOff.Dfim_ppl
                End If
                Return _Dfim_ppl_W
            End Get
        End Property

        Public ReadOnly Property Descricao_ppl() As WhereParameter
            Get
                If _Descricao_ppl_W Is Nothing Then
                    _Descricao_ppl_W = TearOff.Descricao_ppl
                End If
                Return _Descricao_ppl_W
            End Get
        End Property

        Public ReadOnly Property Unid_ppl() As WhereParameter
            Get
                If _Unid_ppl_W Is Nothing Then
                    _Unid_ppl_W = TearOff.Unid_ppl
                End If
                Return _Unid_ppl_W
            End Get
        End Property

        Public ReadOnly Property Qtde_ppl() As WhereParameter
            Get
                If _Qtde_ppl_W Is Nothing Then
                    _Qtde_ppl_W = TearOff.Qtde_ppl
                End If
                Return _Qtde_ppl_W
            End Get
        End Property

        Public ReadOnly Property QtdeVen_ppl() As WhereParameter
            Get
                If _QtdeVen_ppl_W Is Nothing Then
                    _QtdeVen_ppl_W = TearOff.QtdeVen_ppl
                End If
                Return _QtdeVen_ppl_W
            End Get
        End Property

        Public ReadOnly Property Controle_ppl() As WhereParameter
            Get
                If _Controle_ppl_W Is Nothing Then
                    _Controle_ppl_W = TearOff.Controle_ppl
                End If
                Return _Controle_ppl_W
            End Get
        End Property

        Public ReadOnly Property Tipo_ppl() As WhereParameter
            Get
                If _Tipo_ppl_W Is Nothing Then
                    _Tipo_ppl_W = TearOff.Tipo_ppl
                End If
                Return _Tipo_ppl_W
            End Get
        End Property

        Public ReadOnly Property CodPes_ppl() As WhereParameter
            Get
                If _CodPes_ppl_W Is Nothing Then
                    _CodPes_ppl_W = TearOff.CodPes_ppl
                End If
                Return _CodPes_ppl_W
            End Get
        End Property

        Public ReadOnly Property Anexos_ppl() As WhereParameter
            Get
                If _Anexos_ppl_W Is Nothing Then
                    _Anexos_ppl_W = TearOff.Anexos_ppl
                End If
                Return _Anexos_ppl_W
            End Get
        End Property

        Public ReadOnly Property PorcentComissao_ppl() As WhereParameter
            Get
                If _PorcentComissao_ppl_W Is Nothing Then
                    _PorcentComissao_ppl_W = TearOff.PorcentComissao_ppl
                End If
                Return _PorcentComissao_ppl_W
            End Get
        End Property

        Public ReadOnly Property CatProd_ppl() As WhereParameter
            Get
                If _CatProd_ppl_W Is Nothing Then
                    _CatProd_ppl_W = TearOff.CatProd_ppl
                End If
                Return _CatProd_ppl_W
            End Get
        End Property

        Public ReadOnly Property ProdutoRateioPadrao_ppl() As WhereParameter
            Get
                If _ProdutoRateioPadrao_ppl_W Is Nothing Then
                    _ProdutoRateioPadrao_ppl_W = TearOff.ProdutoRateioPadrao_ppl
                End If
                Return _ProdutoRateioPadrao_ppl_W
            End Get
        End Property

        Public ReadOnly Property AtInat_ppl() As WhereParameter
            Get
                If _AtInat_ppl_W Is Nothing Then
                    _AtInat_ppl_W = TearOff.AtInat_ppl
                End If
                Return _AtInat_ppl_W
            End Get
        End Property

        Public ReadOnly Property NumPadrao_ppl() As WhereParameter
            Get
                If _NumPadrao_ppl_W Is Nothing Then
                    _NumPadrao_ppl_W = TearOff.NumPadrao_ppl
                End If
                Return _NumPadrao_ppl_W
            End Get
        End Property

        ''' <summary>
        ''' Cache fields for the properties above. Each must appear in WhereClauseReset, or its
        ''' property would keep handing back the old filter after the query's where parameters are
        ''' flushed.
        ''' </summary>
        Private _Empresa_ppl_W As WhereParameter = Nothing
        Private _Obra_ppl_W As WhereParameter = Nothing
        Private _Prod_ppl_W As WhereParameter = Nothing
        Private _Contrato_ppl_W As WhereParameter = Nothing
        Private _Item_ppl_W As WhereParameter = Nothing
        Private _Dini_ppl_W As WhereParameter = Nothing
        Private _Dfim_ppl_W As WhereParameter = Nothing
        Private _Descricao_ppl_W As WhereParameter = Nothing
        Private _Unid_ppl_W As WhereParameter = Nothing
        Private _Qtde_ppl_W As WhereParameter = Nothing
        Private _QtdeVen_ppl_W As WhereParameter = Nothing
        Private _Controle_ppl_W As WhereParameter = Nothing
        Private _Tipo_ppl_W As WhereParameter = Nothing
        Private _CodPes_ppl_W As WhereParameter = Nothing
        Private _Anexos_ppl_W As WhereParameter = Nothing
        Private _PorcentComissao_ppl_W As WhereParameter = Nothing
        Private _CatProd_ppl_W As WhereParameter = Nothing
        Private _ProdutoRateioPadrao_ppl_W As WhereParameter = Nothing
        Private _AtInat_ppl_W As WhereParameter = Nothing
        Private _NumPadrao_ppl_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears every cached filter and then flushes the query's where parameters. If the flush
        ''' were left out, the next property read would add a second filter for the same column. If
        ''' the fields were left set, the properties would hand back filters the query no longer
        ''' holds.
        ''' </summary>
        Public Sub WhereClauseReset()
            _Empresa_ppl_W = Nothing
            _Obra_ppl_W = Nothing
            _Prod_ppl_W = Nothing
            _Contrato_ppl_W = Nothing
            _Item_ppl_W = Nothing
            _Dini_ppl_W = Nothing
            _Dfim_ppl_W = Nothing
            _Descricao_ppl_W = Nothing
            _Unid_ppl_W = Nothing
            _Qtde_ppl_W = Nothing
            _QtdeVen_ppl_W = Nothing
            _Controle_ppl_W = Nothing
            _Tipo_ppl_W = Nothing
            _CodPes_ppl_W = Nothing
            _Anexos_ppl_W = Nothing
            _PorcentComissao_ppl_W = Nothing
            _CatProd_ppl_W = Nothing
            _ProdutoRateioPadrao_ppl_W = Nothing
            _AtInat_ppl_W = Nothing
            _NumPadrao_ppl_W = Nothing
            Me._entity.Query.FlushWhereParameters()
        End Sub

        ''' <summary>
        ''' Typed as BusinessEntity because the clause uses only its Query and QuerySource.
        ''' _PlanProd passes itself in through the Where property.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' One tear-off per clause, built on first use and bound to this clause.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter
        ''' <summary>
        ''' Set by the constructor. Both the tear-off getters and WhereClauseReset go through it to
        ''' reach the query.
        ''' </summary>
        Private _entity As BusinessEntity
    End Class
#End Region

    ''' <summary>
    ''' Loads the table with a plain SELECT * on QuerySource and returns whatever LoadFromSql
    ''' reports.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

    ''' <summary>
    ''' Overridable, so a derived entity can change how a single row is found. The three arguments
    ''' are the primary key, in the order GetPrimaryKeyFields lists it.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_ppl As Short, ByVal Obra_ppl As String, ByVal Prod_ppl As Integer) As Boolean
        ' ListDictionary keeps insertion order. The parameters therefore stay in the order
        ' Empresa_ppl, Obra_ppl, Prod_ppl when the text is built from them.
        Dim parameters As ListDictionary = New ListDictionary()
        parameters.Add(_PlanProd.Parameters.Empresa_ppl, Empresa_ppl)
        parameters.Add(_PlanProd.Parameters.Obra_ppl, Obra_ppl)
        parameters.Add(_PlanProd.Parameters.Prod_ppl, Prod_ppl)
        ' The text from CriaDeclaracaoParametros comes first and the SELECT is appended after it,
        ' so the whole batch goes to LoadFromSql together with the same dictionary. For
        ' LoadByPrimaryKey(1, "A10", 25), the dictionary holds 1, "A10" and 25 under the three key
        ' parameters.
        Dim _sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' The table name is bracketed here, as in the insert and delete commands. The WHERE part
        ' comes from GetWherePrimaryKey.
        _sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(_sql, parameters)
    End Function

    Private _columnNamesCOM As PlanProdColumnNames = Nothing
    ''' <summary>
    ''' Built on the first call and reused afterwards. It returns the ComClass wrapper whose
    ''' properties give COM callers the column names.
    ''' </summary>
    Public Function ColumnNamesCOM() As PlanProdColumnNames
        If _columnNamesCOM Is Nothing Then _columnNamesCOM = New PlanProdColumnNames
        Return _columnNamesCOM
    End Function

    ''' <summary>
    ''' Short matches SqlDbType.SmallInt in Parameters.Empresa_ppl. The property type, the
    ''' GetShort/SetShort pair and that SqlDbType must change together.
    ''' </summary>
    Public Overridable Property Empresa_ppl As Short
        Get
            ' Passes this column's slot from fields and its name to GetField, then reads the
            ' result through the typed GetShort.
            Return MyBase.GetShort(MyBase.GetField(fields._Empresa_ppl, ColumnNames.Empresa_ppl))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields._Empresa_ppl, ColumnNames.Empresa_ppl), Value)
        End Set
    End Property

    ''' <summary>
    ''' String matches SqlDbType.VarChar in Parameters.Obra_ppl. It is the only text column of the
    ''' primary key.
    ''' </summary>
    Public Overridable Property Obra_ppl As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._Obra_ppl, ColumnNames.Obra_ppl))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._Obra_ppl, ColumnNames.Obra_ppl), Value)
        End Set
    End Property

    Public Overridable Property Prod_ppl As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields._Prod_ppl, ColumnNames.Prod_ppl))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields._Prod_ppl, ColumnNames.Prod_ppl), Value)
        End Set
    End Property

    Public Overridable Property Contrato_ppl As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields._Contrato_ppl, ColumnNames.Contrato_ppl))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields._Contrato_ppl, ColumnNames.Contrato_ppl), Value)
        End Set
    End Property

    Public Overridable Property Item_ppl As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._Item_ppl, ColumnNames.Item_ppl))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._Item_ppl, ColumnNames.Item_ppl), Value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime matches SqlDbType.DateTime in Parameters.Dini_ppl. Dfim_ppl follows the same
    ''' pairing.
    ''' </summary>
    Public Overridable Property Dini_ppl As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields._Dini_ppl, ColumnNames.Dini_ppl))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields._Dini_ppl, ColumnNames.Dini_ppl), Value)
        End Set
    End Property

    Public Overridable Property Dfim_ppl As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields._Dfim_ppl, ColumnNames.Dfim_ppl))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields._Dfim_ppl, ColumnNames.Dfim_ppl), Value)
        End Set
    End Property

    Public Overridable Property Descricao_ppl As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._Descricao_ppl, ColumnNames.Descricao_ppl))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._Descricao_ppl, ColumnNames.Descricao_ppl), Value)
        End Set
    End Property

    Public Overridable Property Unid_ppl As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._Unid_ppl, ColumnNames.Unid_ppl))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._Unid_ppl, ColumnNames.Unid_ppl), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double matches SqlDbType.Float in Parameters.Qtde_ppl, as it does for QtdeVen_ppl and
    ''' PorcentComissao_ppl.
    ''' </summary>
    Public Overridable Property Qtde_ppl As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields._Qtde_ppl, ColumnNames.Qtde_ppl))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields._Qtde_ppl, ColumnNames.Qtde_ppl), Value)
        End Set
    End Property

    Public Overridable Property QtdeVen_ppl As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields._QtdeVen_ppl, ColumnNames.QtdeVen_ppl))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields._QtdeVen_ppl, ColumnNames.QtdeVen_ppl), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte matches SqlDbType.TinyInt, as it does for Anexos_ppl and AtInat_ppl.
    ''' </summary>
    Public Overridable Property Controle_ppl As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields._Controle_ppl, ColumnNames.Controle_ppl))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields._Controle_ppl, ColumnNames.Controle_ppl), Value)
        End Set
    End Property

    Public Overridable Property Tipo_ppl As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._Tipo_ppl, ColumnNames.Tipo_ppl))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._Tipo_ppl, ColumnNames.Tipo_ppl), Value)
        End Set
    End Property

    Public Overridable Property CodPes_ppl As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields._CodPes_ppl, ColumnNames.CodPes_ppl))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields._CodPes_ppl, ColumnNames.CodPes_ppl), Value)
        End Set
    End Property

    Public Overridable Property Anexos_ppl As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields._Anexos_ppl, ColumnNames.Anexos_ppl))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields._Anexos_ppl, ColumnNames.Anexos_ppl), Value)
        End Set
    End Property

    Public Overridable Property PorcentComissao_ppl As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields._PorcentComissao_ppl, ColumnNames.PorcentComissao_ppl))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields._PorcentComissao_ppl, ColumnNames.PorcentComissao_ppl), Value)
        End Set
    End Property

    Public Overridable Property CatProd_ppl As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._CatProd_ppl, ColumnNames.CatProd_ppl))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._CatProd_ppl, ColumnNames.CatProd_ppl), Value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean matches SqlDbType.Bit in Parameters.ProdutoRateioPadrao_ppl.
    ''' </summary>
    Public Overridable Property ProdutoRateioPadrao_ppl As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields._ProdutoRateioPadrao_ppl, ColumnNames.ProdutoRateioPadrao_ppl))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields._ProdutoRateioPadrao_ppl, ColumnNames.ProdutoRateioPadrao_ppl), Value)
        End Set
    End Property

    Public Overridable Property AtInat_ppl As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields._AtInat_ppl, ColumnNames.AtInat_ppl))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields._AtInat_ppl, ColumnNames.AtInat_ppl), Value)
        End Set
    End Property

    Public Overridable Property NumPadrao_ppl As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields._NumPadrao_ppl, ColumnNames.NumPadrao_ppl))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields._NumPadrao_ppl, ColumnNames.NumPadrao_ppl), Value)
        End Set
    End Property

    ''' <summary>
    ''' Text view of Empresa_ppl. A null column reads as an empty string, and setting an empty
    ''' string stores null instead of a number.
    ''' </summary>
    Public Overridable Property s_Empresa_ppl As String
        Get
            ' Null is tested by column name before GetField is reached, so a null column never
            ' goes through GetShortAsString.
            If MyBase.IsColumnNull(ColumnNames.Empresa_ppl) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields._Empresa_ppl, ColumnNames.Empresa_ppl))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB's string = treats Nothing as equal to String.Empty, so assigning Nothing also
            ' nulls the column. For example, s_Empresa_ppl = "" stores null and a later read
            ' returns "", while s_Empresa_ppl = "3" goes through SetShortAsString and then the
            ' Empresa_ppl setter.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_ppl)
            Else
                ' Assigns through Me.Empresa_ppl rather than calling SetShort directly. An
                ' override of the typed property in a derived class therefore also applies to text
                ' input.
                Me.Empresa_ppl = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Obra_ppl As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Obra_ppl) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._Obra_ppl, ColumnNames.Obra_ppl))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Obra_ppl)
            Else
                ' Obra_ppl is a key column, yet an empty string still nulls it here. Nothing in
                ' this property keeps a key column from being set to null.
                Me.Obra_ppl = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Prod_ppl As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Prod_ppl) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._Prod_ppl, ColumnNames.Prod_ppl))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Prod_ppl)
            Else
                Me.Prod_ppl = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Contrato_ppl As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Contrato_ppl) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._Contrato_ppl, ColumnNames.Contrato_ppl))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Contrato_ppl)
            Else
                Me.Contrato_ppl = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Item_ppl As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Item_ppl) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._Item_ppl, ColumnNames.Item_ppl))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Item_ppl)
            Else
                Me.Item_ppl = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Dini_ppl As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Dini_ppl) Then
                Return String.Empty
            Else
                ' Formatting of the date text is left to GetDateTimeAsString and
                ' SetDateTimeAsString. This property only chooses between null and a value.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields._Dini_ppl, ColumnNames.Dini_ppl))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Dini_ppl)
            Else
                Me.Dini_ppl = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Dfim_ppl As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Dfim_ppl) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields._Dfim_ppl, ColumnNames.Dfim_ppl))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Dfim_ppl)
            Else
                Me.Dfim_ppl = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Descricao_ppl As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Descricao_ppl) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._Descricao_ppl, ColumnNames.Descricao_ppl))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Descricao_ppl)
            Else
                Me.Descricao_ppl = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Unid_ppl As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Unid_ppl) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._Unid_ppl, ColumnNames.Unid_ppl))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Unid_ppl)
            Else
                Me.Unid_ppl = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Qtde_ppl As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Qtde_ppl) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields._Qtde_ppl, ColumnNames.Qtde_ppl))
            End If
        End Get
        Set(ByVal Value As String)
            ' Only an exactly empty string or Nothing maps to null. Any other text, even a single
            ' space, is handed to SetDoubleAsString for conversion.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Qtde_ppl)
            Else
                Me.Qtde_ppl = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_QtdeVen_ppl As String
        Get
            If MyBase.IsColumnNull(ColumnNames.QtdeVen_ppl) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields._QtdeVen_ppl, ColumnNames.QtdeVen_ppl))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.QtdeVen_ppl)
            Else
                Me.QtdeVen_ppl = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Controle_ppl As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Controle_ppl) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields._Controle_ppl, ColumnNames.Controle_ppl))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Controle_ppl)
            Else
                Me.Controle_ppl = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Tipo_ppl As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Tipo_ppl) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._Tipo_ppl, ColumnNames.Tipo_ppl))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Tipo_ppl)
            Else
                Me.Tipo_ppl = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodPes_ppl As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodPes_ppl) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._CodPes_ppl, ColumnNames.CodPes_ppl))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodPes_ppl)
            Else
                Me.CodPes_ppl = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Anexos_ppl As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Anexos_ppl) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields._Anexos_ppl, ColumnNames.Anexos_ppl))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Anexos_ppl)
            Else
                Me.Anexos_ppl = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_PorcentComissao_ppl As String
        Get
            If MyBase.IsColumnNull(ColumnNames.PorcentComissao_ppl) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields._PorcentComissao_ppl, ColumnNames.PorcentComissao_ppl))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.PorcentComissao_ppl)
            Else
                Me.PorcentComissao_ppl = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CatProd_ppl As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CatProd_ppl) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._CatProd_ppl, ColumnNames.CatProd_ppl))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CatProd_ppl)
            Else
                Me.CatProd_ppl = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ProdutoRateioPadrao_ppl As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ProdutoRateioPadrao_ppl) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields._ProdutoRateioPadrao_ppl, ColumnNames.ProdutoRateioPadrao_ppl))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ProdutoRateioPadrao_ppl)
            Else
                ' Boolean text conversion is left to SetBooleanAsString. An empty value nulls the
                ' column rather than storing False.
                Me.ProdutoRateioPadrao_ppl = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_AtInat_ppl As String
        Get
            If MyBase.IsColumnNull(ColumnNames.AtInat_ppl) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields._AtInat_ppl, ColumnNames.AtInat_ppl))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.AtInat_ppl)
            Else
                Me.AtInat_ppl = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumPadrao_ppl As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumPadrao_ppl) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._NumPadrao_ppl, ColumnNames.NumPadrao_ppl))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumPadrao_ppl)
            Else
                Me.NumPadrao_ppl = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Passing Me ties the clause to this entity's Query. The clause is never replaced, only reset
    ''' through WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then _whereClause = New WhereClause(Me)
            Return _whereClause
        End Get
    End Property

#Region "Joins"
    ''' <summary>
    ''' The proxy is handed to Query.SetJoins only once, on first access. Joins added later
    ''' through the same proxy go into that one registered list.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The proxy is created and passed to SetJoins in the same step. Reading Joins a second
            ' time returns the same proxy object.
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Nothing until the first read of Joins, and set only there.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Wraps an existing JoinParameter. The join conditions are stored in that JoinParameter,
    ''' not in this wrapper.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' Keeps the JoinParameter handed over by JoinsProxy. Two JoinClause objects built for the
        ''' same alias share it and so see the same conditions.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                ' The tear-off is bound to the JoinParameter, so the conditions it makes go into
                ' the same JoinConditions that AddJoinCondition searches.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Finds or creates a condition keyed by column name; with a source clause the key is
        ''' [alias].[column] of that clause's table. An existing key returns its condition and
        ''' Operand is ignored.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim jc As JoinCondition
            Dim key As String

            ' Parameters.Empresa_ppl is named "@Empresa_ppl". With no source clause the key is
            ' "Empresa_ppl", the key the tear-off's Empresa_ppl uses through ColumnNames, so both
            ' paths return one shared condition. With a source clause aliased "PP", the key is
            ' "[PP].[Empresa_ppl]", which is a separate condition.
            If FromJoinClause Is Nothing Then
                ' ColumnParameter must not be Nothing, since its Name is read on both branches.
                key = ColumnParameter.Name.Replace("@", "")
            Else
                key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' The lookup is by exact string, alias and brackets included. The same column with and
            ' without a source clause gives two different conditions.
            If _joinparameter.JoinConditions.ContainsKey(key) Then
                jc = _joinparameter.JoinConditions(key)
            Else
                ' A new condition takes this call's Operand, an empty third argument and Nothing
                ' for the last two. The tear-off instead passes "PlanProd" as the last argument.
                jc = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(jc)
            End If

            Return jc
        End Function

        ''' <summary>
        ''' Cached on top of the tear-off's own find-or-create, so repeated reads skip the lookup in
        ''' JoinConditions.
        ''' </summary>
        Public ReadOnly Property Empresa_ppl() As JoinCondition
            Get
                If _Empresa_ppl_J Is Nothing Then
                    _Empresa_ppl_J = TearOff.Empresa_ppl
                End If
                Return _Empresa_ppl_J
            End Get
        End Property

        Public ReadOnly Property Obra_ppl() As JoinCondition
            Get
                If _Obra_ppl_J Is Nothing Then
                    _Obra_ppl_J = TearOff.Obra_ppl
                End If
                Return _Obra_ppl_J
            End Get
        End Property

        Public ReadOnly Property Prod_ppl() As JoinCondition
            Get
                If _Prod_ppl_J Is Nothing Then
                    _Prod_ppl_J = TearOff.Prod_ppl
                End If
                Return _Prod_ppl_J
            End Get
        End Property

        Public ReadOnly Property CodPes_ppl() As JoinCondition
            Get
                If _CodPes_ppl_J Is Nothing Then
                    _CodPes_ppl_J = TearOff.CodPes_ppl
                End If
                Return _CodPes_ppl_J
            End Get
        End Property

        ''' <summary>
        ''' Join shortcuts exist for the three key columns and CodPes_ppl. Other columns are joined
        ''' through AddJoinCondition with a Parameters entry.
        ''' </summary>
        Private _Empresa_ppl_J As JoinCondition = Nothing
        Private _Obra_ppl_J As JoinCondition = Nothing
        Private _Prod_ppl_J As JoinCondition = Nothing
        Private _CodPes_ppl_J As JoinCondition = Nothing

        ''' <summary>
        ''' Set by the constructor. It is also read from another JoinClause when AddJoinCondition
        ''' needs that clause's JoinedAlias.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Each property returns the condition already stored under the column's name, or
        ''' creates one with Equal and adds it. Repeated reads never duplicate a condition.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' The tear-off works on the JoinParameter directly rather than on a JoinClause, so the
            ''' conditions it adds belong to the join itself.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_ppl() As JoinCondition
                Get
                    ' Keyed by the bare constant "Empresa_ppl", not by "@Empresa_ppl". A condition
                    ' added through AddJoinCondition without a source clause lands under the same
                    ' key.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_ppl) Then
                        Return _clause.JoinConditions(ColumnNames.Empresa_ppl)
                    Else
                        ' Created with Operand.Equal. When a condition already sits under this
                        ' key, that condition is returned with whatever operand it already has.
                        Dim jc As JoinCondition = New JoinCondition(ColumnNames.Empresa_ppl, Parameters.Empresa_ppl, "", WhereParameter.Operand.Equal, False, Nothing, "PlanProd")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property Obra_ppl() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_ppl) Then
                        Return _clause.JoinConditions(ColumnNames.Obra_ppl)
                    Else
                        Dim jc As JoinCondition = New JoinCondition(ColumnNames.Obra_ppl, Parameters.Obra_ppl, "", WhereParameter.Operand.Equal, False, Nothing, "PlanProd")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property Prod_ppl() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Prod_ppl) Then
                        Return _clause.JoinConditions(ColumnNames.Prod_ppl)
                    Else
                        Dim jc As JoinCondition = New JoinCondition(ColumnNames.Prod_ppl, Parameters.Prod_ppl, "", WhereParameter.Operand.Equal, False, Nothing, "PlanProd")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property CodPes_ppl() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodPes_ppl) Then
                        Return _clause.JoinConditions(ColumnNames.CodPes_ppl)
                    Else
                        Dim jc As JoinCondition = New JoinCondition(ColumnNames.CodPes_ppl, Parameters.CodPes_ppl, "", WhereParameter.Operand.Equal, False, Nothing, "PlanProd")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Set once by the constructor. Every getter reads and writes its JoinConditions.
            ''' </summary>
            Private _clause As JoinParameter
        End Class

    End Class

    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing when the alias is not registered. When it is, a new JoinClause
        ''' wrapping the stored JoinParameter is returned on every call.
        ''' </summary>
        Default Public Overloads ReadOnly Property [Item](ByVal JoinedAlias As String) As JoinClause
            Get
                ' Callers must test the result for Nothing before reading a column property on it,
                ' because an unregistered alias yields Nothing rather than an error.
                If Me.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class
#End Region

    ''' <summary>
    ''' Each member calls CriaADODBAParameter on every read instead of keeping a shared instance, so
    ''' each command and each key lookup gets its parameters from its own call. The name after "@"
    ''' must equal the column name, because GetInsertCommand and AddJoinCondition strip the "@" to
    ''' get the column.
    ''' </summary>
    Public Class Parameters

        Public Shared ReadOnly Property Empresa_ppl As UAUADODB.Parameter
            Get
                ' SmallInt pairs with the Short property. The last argument is 0 for every
                ' parameter in this class, whatever its type.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_ppl", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_ppl As UAUADODB.Parameter
            Get
                ' VarChar pairs with the String property, like the other text columns below.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_ppl", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Prod_ppl As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Prod_ppl", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Contrato_ppl As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Contrato_ppl", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Item_ppl As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Item_ppl", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Dini_ppl As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Dini_ppl", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Dfim_ppl As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Dfim_ppl", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Descricao_ppl As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Descricao_ppl", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Unid_ppl As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Unid_ppl", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Qtde_ppl As UAUADODB.Parameter
            Get
                ' Float pairs with the Double property, as it does for QtdeVen_ppl and
                ' PorcentComissao_ppl.
                Return UAUADODBUtil.CriaADODBAParameter("@Qtde_ppl", SqlDbType.Float, 0)
            End Get
        End Property

        Public Shared ReadOnly Property QtdeVen_ppl As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeVen_ppl", SqlDbType.Float, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Controle_ppl As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Controle_ppl", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_ppl As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_ppl", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodPes_ppl As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodPes_ppl", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_ppl As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_ppl", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcentComissao_ppl As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcentComissao_ppl", SqlDbType.Float, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CatProd_ppl As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CatProd_ppl", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ProdutoRateioPadrao_ppl As UAUADODB.Parameter
            Get
                ' Bit pairs with the Boolean property ProdutoRateioPadrao_ppl.
                Return UAUADODBUtil.CriaADODBAParameter("@ProdutoRateioPadrao_ppl", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AtInat_ppl As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AtInat_ppl", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumPadrao_ppl As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPadrao_ppl", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' Columns of the tables joined with PlanProd (Pessoas, PrdSrv), for the queries that
        ''' read them back with the plan: the joined table's own parameters.
        ''' </summary>
        Public Shared ReadOnly Property Nome_pes As UAUADODB.Parameter
            Get
                ' CreateParameters does not append this parameter, so it never enters the insert,
                ' update or delete commands.
                Return _Pessoas.Parameters.Nome_pes
            End Get
        End Property

        Public Shared ReadOnly Property Atividade_psc As UAUADODB.Parameter
            Get
                Return _PrdSrv.Parameters.Atividade_psc
            End Get
        End Property

    End Class

    ''' <summary>
    ''' ComClass exposes this class and its instance properties to COM. Each property returns the
    ''' matching ColumnNames constant, which is declared in a ComVisible(False) class.
    ''' </summary>
    <ComClass()> _
    Public Class PlanProdColumnNames

        Public ReadOnly Property Empresa_ppl As String
            Get
                ' Returns the constant itself, so COM callers and .NET callers use the same
                ' string.
                Return ColumnNames.Empresa_ppl
            End Get
        End Property

        Public ReadOnly Property Obra_ppl As String
            Get
                Return ColumnNames.Obra_ppl
            End Get
        End Property

        Public ReadOnly Property Prod_ppl As String
            Get
                Return ColumnNames.Prod_ppl
            End Get
        End Property

        Public ReadOnly Property Contrato_ppl As String
            Get
                Return ColumnNames.Contrato_ppl
            End Get
        End Property

        Public ReadOnly Property Item_ppl As String
            Get
                Return ColumnNames.Item_ppl
            End Get
        End Property

        Public ReadOnly Property Dini_ppl As String
            Get
                Return ColumnNames.Dini_ppl
            End Get
        End Property

        Public ReadOnly Property Dfim_ppl As String
            Get
                Return ColumnNames.Dfim_ppl
            End Get
        End Property

        Public ReadOnly Property Descricao_ppl As String
            Get
                Return ColumnNames.Descricao_ppl
            End Get
        End Property

        Public ReadOnly Property Unid_ppl As String
            Get
                Return ColumnNames.Unid_ppl
            End Get
        End Property

        Public ReadOnly Property Qtde_ppl As String
            Get
                Return ColumnNames.Qtde_ppl
            End Get
        End Property

        Public ReadOnly Property QtdeVen_ppl As String
            Get
                Return ColumnNames.QtdeVen_ppl
            End Get
        End Property

        Public ReadOnly Property Controle_ppl As String
            Get
                Return ColumnNames.Controle_ppl
            End Get
        End Property

        Public ReadOnly Property Tipo_ppl As String
            Get
                Return ColumnNames.Tipo_ppl
            End Get
        End Property

        Public ReadOnly Property CodPes_ppl As String
            Get
                Return ColumnNames.CodPes_ppl
            End Get
        End Property

        Public ReadOnly Property Anexos_ppl As String
            Get
                Return ColumnNames.Anexos_ppl
            End Get
        End Property

        Public ReadOnly Property PorcentComissao_ppl As String
            Get
                Return ColumnNames.PorcentComissao_ppl
            End Get
        End Property

        Public ReadOnly Property CatProd_ppl As String
            Get
                Return ColumnNames.CatProd_ppl
            End Get
        End Property

        Public ReadOnly Property ProdutoRateioPadrao_ppl As String
            Get
                Return ColumnNames.ProdutoRateioPadrao_ppl
            End Get
        End Property

        Public ReadOnly Property AtInat_ppl As String
            Get
                Return ColumnNames.AtInat_ppl
            End Get
        End Property

        Public ReadOnly Property NumPadrao_ppl As String
            Get
                Return ColumnNames.NumPadrao_ppl
            End Get
        End Property

    End Class

    ''' <summary>
    ''' These constants supply the column names for GetField, IsColumnNull, SetColumnNull, the where
    ''' filters and the tear-off join keys. Each value must equal the name in Parameters without
    ''' "@".
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const Empresa_ppl As String = "Empresa_ppl"
        Public Const Obra_ppl As String = "Obra_ppl"
        Public Const Prod_ppl As String = "Prod_ppl"
        Public Const Contrato_ppl As String = "Contrato_ppl"
        Public Const Item_ppl As String = "Item_ppl"
        Public Const Dini_ppl As String = "Dini_ppl"
        Public Const Dfim_ppl As String = "Dfim_ppl"
        Public Const Descricao_ppl As String = "Descricao_ppl"
        Public Const Unid_ppl As String = "Unid_ppl"
        Public Const Qtde_ppl As String = "Qtde_ppl"
        Public Const QtdeVen_ppl As String = "QtdeVen_ppl"
        Public Const Controle_ppl As String = "Controle_ppl"
        Public Const Tipo_ppl As String = "Tipo_ppl"
        Public Const CodPes_ppl As String = "CodPes_ppl"
        Public Const Anexos_ppl As String = "Anexos_ppl"
        Public Const PorcentComissao_ppl As String = "PorcentComissao_ppl"
        Public Const CatProd_ppl As String = "CatProd_ppl"
        Public Const ProdutoRateioPadrao_ppl As String = "ProdutoRateioPadrao_ppl"
        Public Const AtInat_ppl As String = "AtInat_ppl"
        Public Const NumPadrao_ppl As String = "NumPadrao_ppl"
    End Class

    ''' <summary>
    ''' Private, because only this class passes its slots to GetField. It holds one slot per column.
    ''' </summary>
    Private Class MyFields
        Public _Empresa_ppl As UAUADODB.Field
        Public _Obra_ppl As UAUADODB.Field
        Public _Prod_ppl As UAUADODB.Field
        Public _Contrato_ppl As UAUADODB.Field
        Public _Item_ppl As UAUADODB.Field
        Public _Dini_ppl As UAUADODB.Field
        Public _Dfim_ppl As UAUADODB.Field
        Public _Descricao_ppl As UAUADODB.Field
        Public _Unid_ppl As UAUADODB.Field
        Public _Qtde_ppl As UAUADODB.Field
        Public _QtdeVen_ppl As UAUADODB.Field
        Public _Controle_ppl As UAUADODB.Field
        Public _Tipo_ppl As UAUADODB.Field
        Public _CodPes_ppl As UAUADODB.Field
        Public _Anexos_ppl As UAUADODB.Field
        Public _PorcentComissao_ppl As UAUADODB.Field
        Public _CatProd_ppl As UAUADODB.Field
        Public _ProdutoRateioPadrao_ppl As UAUADODB.Field
        Public _AtInat_ppl As UAUADODB.Field
        Public _NumPadrao_ppl As UAUADODB.Field
    End Class

    ''' <summary>
    ''' The column list and the placeholders come from the same loop over the command's parameters,
    ''' so their order always matches. With the parameters from CreateParameters the text reads
    ''' INSERT INTO [PlanProd] ([Empresa_ppl],[Obra_ppl],...,[NumPadrao_ppl]) VALUES (?,?,...,?),
    ''' with one ? per column.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim FieldNames As Text.StringBuilder = New Text.StringBuilder()
        Dim FieldValues As Text.StringBuilder = New Text.StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' CreateParameters always appends parameters, so both builders end with a comma and the
        ' Length - 1 trim below always has something to drop.
        Me.CreateParameters(cmd)
        For Each p As UAUADODB.Parameter In cmd.Parameters
            ' Strips "@" and brackets the rest, so "@Qtde_ppl" becomes "[Qtde_ppl],".
            FieldNames.Append("[" + p.Name.Replace("@", "") + "],")
            ' Positional ? placeholders are matched by order, not by name. The command's parameter
            ' order is what ties each value to its column.
            FieldValues.Append("?,")
        Next
        ' ToString(0, Length - 1) removes the trailing comma from each list.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})", Me.QuerySource, FieldNames.ToString(0, FieldNames.Length - 1), FieldValues.ToString(0, FieldValues.Length - 1))
        Return cmd
    End Function

    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        ' GetSQLUpdate receives the full parameter list, key columns included. No parameter value
        ' is assigned in this method.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Appends only the key parameters, in the order GetPrimaryKeyFields lists them. The text
        ' from CriaDeclaracaoParametros is built from them before the DELETE is appended.
        cmd.Parameters.Append(Parameters.Empresa_ppl)
        cmd.Parameters.Append(Parameters.Obra_ppl)
        cmd.Parameters.Append(Parameters.Prod_ppl)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' The order here fixes the column order of the insert statement and of the parameter list
    ''' handed to GetSQLUpdate. A new column must be appended here as well as added to Parameters
    ''' and ColumnNames.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.Empresa_ppl)
        cmd.Parameters.Append(Parameters.Obra_ppl)
        cmd.Parameters.Append(Parameters.Prod_ppl)
        cmd.Parameters.Append(Parameters.Contrato_ppl)
        cmd.Parameters.Append(Parameters.Item_ppl)
        cmd.Parameters.Append(Parameters.Dini_ppl)
        cmd.Parameters.Append(Parameters.Dfim_ppl)
        cmd.Parameters.Append(Parameters.Descricao_ppl)
        cmd.Parameters.Append(Parameters.Unid_ppl)
        cmd.Parameters.Append(Parameters.Qtde_ppl)
        cmd.Parameters.Append(Parameters.QtdeVen_ppl)
        cmd.Parameters.Append(Parameters.Controle_ppl)
        cmd.Parameters.Append(Parameters.Tipo_ppl)
        cmd.Parameters.Append(Parameters.CodPes_ppl)
        cmd.Parameters.Append(Parameters.Anexos_ppl)
        cmd.Parameters.Append(Parameters.PorcentComissao_ppl)
        cmd.Parameters.Append(Parameters.CatProd_ppl)
        cmd.Parameters.Append(Parameters.ProdutoRateioPadrao_ppl)
        cmd.Parameters.Append(Parameters.AtInat_ppl)
        cmd.Parameters.Append(Parameters.NumPadrao_ppl)
    End Sub

    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' Uses literal names, not ColumnNames constants, so a renamed key column must be changed
        ' here by hand. The order matches LoadByPrimaryKey and GetDeleteCommand.
        Return New String() {"Empresa_ppl", "Obra_ppl", "Prod_ppl"}
    End Function

    ''' <summary>
    ''' Starts a new row, then copies each column. A column that is null in the info object is set
    ''' null here instead of taking whatever the info's typed property returns.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objPlanProdInfo As PlanProdInfo)
        MyBase.AddNew()
        ' Null is checked on the source object by column name, and only non-null values go through
        ' the typed setters. objPlanProdInfo must not be Nothing.
        If objPlanProdInfo.IsColumnNull(ColumnNames.Empresa_ppl) Then
            Me.SetColumnNull(ColumnNames.Empresa_ppl)
        Else
            Me.Empresa_ppl = objPlanProdInfo.Empresa_ppl
        End If
        If objPlanProdInfo.IsColumnNull(ColumnNames.Obra_ppl) Then
            Me.SetColumnNull(ColumnNames.Obra_ppl)
        Else
            Me.Obra_ppl = objPlanProdInfo.Obra_ppl
        End If
        If objPlanProdInfo.IsColumnNull(ColumnNames.Prod_ppl) Then
            Me.SetColumnNull(ColumnNames.Prod_ppl)
        Else
            Me.Prod_ppl = objPlanProdInfo.Prod_ppl
        End If
        If objPlanProdInfo.IsColumnNull(ColumnNames.Contrato_ppl) Then
            Me.SetColumnNull(ColumnNames.Contrato_ppl)
        Else
            Me.Contrato_ppl = objPlanProdInfo.Contrato_ppl
        End If
        If objPlanProdInfo.IsColumnNull(ColumnNames.Item_ppl) Then
            Me.SetColumnNull(ColumnNames.Item_ppl)
        Else
            Me.Item_ppl = objPlanProdInfo.Item_ppl
        End If
        If objPlanProdInfo.IsColumnNull(ColumnNames.Dini_ppl) Then
            Me.SetColumnNull(ColumnNames.Dini_ppl)
        Else
            Me.Dini_ppl = objPlanProdInfo.Dini_ppl
        End If
        If objPlanProdInfo.IsColumnNull(ColumnNames.Dfim_ppl) Then
            Me.SetColumnNull(ColumnNames.Dfim_ppl)
        Else
            Me.Dfim_ppl = objPlanProdInfo.Dfim_ppl
        End If
        If objPlanProdInfo.IsColumnNull(ColumnNames.Descricao_ppl) Then
            Me.SetColumnNull(ColumnNames.Descricao_ppl)
        Else
            Me.Descricao_ppl = objPlanProdInfo.Descricao_ppl
        End If
        If objPlanProdInfo.IsColumnNull(ColumnNames.Unid_ppl) Then
            Me.SetColumnNull(ColumnNames.Unid_ppl)
        Else
            Me.Unid_ppl = objPlanProdInfo.Unid_ppl
        End If
        If objPlanProdInfo.IsColumnNull(ColumnNames.Qtde_ppl) Then
            Me.SetColumnNull(ColumnNames.Qtde_ppl)
        Else
            Me.Qtde_ppl = objPlanProdInfo.Qtde_ppl
        End If
        If objPlanProdInfo.IsColumnNull(ColumnNames.QtdeVen_ppl) Then
            Me.SetColumnNull(ColumnNames.QtdeVen_ppl)
        Else
            Me.QtdeVen_ppl = objPlanProdInfo.QtdeVen_ppl
        End If
        If objPlanProdInfo.IsColumnNull(ColumnNames.Controle_ppl) Then
            Me.SetColumnNull(ColumnNames.Controle_ppl)
        Else
            Me.Controle_ppl = objPlanProdInfo.Controle_ppl
        End If
        If objPlanProdInfo.IsColumnNull(ColumnNames.Tipo_ppl) Then
            Me.SetColumnNull(ColumnNames.Tipo_ppl)
        Else
            Me.Tipo_ppl = objPlanProdInfo.Tipo_ppl
        End If
        If objPlanProdInfo.IsColumnNull(ColumnNames.CodPes_ppl) Then
            Me.SetColumnNull(ColumnNames.CodPes_ppl)
        Else
            Me.CodPes_ppl = objPlanProdInfo.CodPes_ppl
        End If
        If objPlanProdInfo.IsColumnNull(ColumnNames.Anexos_ppl) Then
            Me.SetColumnNull(ColumnNames.Anexos_ppl)
        Else
            Me.Anexos_ppl = objPlanProdInfo.Anexos_ppl
        End If
        If objPlanProdInfo.IsColumnNull(ColumnNames.PorcentComissao_ppl) Then
            Me.SetColumnNull(ColumnNames.PorcentComissao_ppl)
        Else
            Me.PorcentComissao_ppl = objPlanProdInfo.PorcentComissao_ppl
        End If
        If objPlanProdInfo.IsColumnNull(ColumnNames.CatProd_ppl) Then
            Me.SetColumnNull(ColumnNames.CatProd_ppl)
        Else
            Me.CatProd_ppl = objPlanProdInfo.CatProd_ppl
        End If
        If objPlanProdInfo.IsColumnNull(ColumnNames.ProdutoRateioPadrao_ppl) Then
            Me.SetColumnNull(ColumnNames.ProdutoRateioPadrao_ppl)
        Else
            Me.ProdutoRateioPadrao_ppl = objPlanProdInfo.ProdutoRateioPadrao_ppl
        End If
        If objPlanProdInfo.IsColumnNull(ColumnNames.AtInat_ppl) Then
            Me.SetColumnNull(ColumnNames.AtInat_ppl)
        Else
            Me.AtInat_ppl = objPlanProdInfo.AtInat_ppl
        End If
        If objPlanProdInfo.IsColumnNull(ColumnNames.NumPadrao_ppl) Then
            Me.SetColumnNull(ColumnNames.NumPadrao_ppl)
        Else
            Me.NumPadrao_ppl = objPlanProdInfo.NumPadrao_ppl
        End If
    End Sub

    Public Overloads Sub Insert(ByVal objPlanProdInfo As PlanProdInfo)
        ' The info object goes to the base Insert as it is. This overload only fixes the parameter
        ' type to PlanProdInfo.
        MyBase.Insert(objPlanProdInfo)
    End Sub

    Public Overloads Sub Alter(ByVal objPlanProdInfo As PlanProdInfo)
        ' Same pattern as Insert: it forwards to the base Alter with the PlanProdInfo unchanged.
        MyBase.Alter(objPlanProdInfo)
    End Sub

    Public Overloads Sub Delete(ByVal objPlanProdInfo As PlanProdInfo)
        ' Same pattern again: it forwards to the base Delete with the PlanProdInfo unchanged.
        MyBase.Delete(objPlanProdInfo)
    End Sub

    ''' <summary>
    ''' Reads the current row into a new PlanProdInfo. With no rows, or past the last row, the
    ''' returned object has no column set. A null column is simply not assigned, so that column of
    ''' the info stays as it was when the info was constructed.
    ''' </summary>
    Public Function GetInfoData() As PlanProdInfo
        Dim objPlanProdInfo As PlanProdInfo = New PlanProdInfo
        ' RowCount = 0 is tested first with OrElse, so EOF is not consulted on an empty result.
        If Not (Me.RowCount = 0 OrElse Me.EOF) Then
            If Not Me.IsColumnNull(ColumnNames.Empresa_ppl) Then objPlanProdInfo.Empresa_ppl = Me.Empresa_ppl
            If Not Me.IsColumnNull(ColumnNames.Obra_ppl) Then objPlanProdInfo.Obra_ppl = Me.Obra_ppl
            If Not Me.IsColumnNull(ColumnNames.Prod_ppl) Then objPlanProdInfo.Prod_ppl = Me.Prod_ppl
            If Not Me.IsColumnNull(ColumnNames.Contrato_ppl) Then objPlanProdInfo.Contrato_ppl = Me.Contrato_ppl
            If Not Me.IsColumnNull(ColumnNames.Item_ppl) Then objPlanProdInfo.Item_ppl = Me.Item_ppl
            If Not Me.IsColumnNull(ColumnNames.Dini_ppl) Then objPlanProdInfo.Dini_ppl = Me.Dini_ppl
            If Not Me.IsColumnNull(ColumnNames.Dfim_ppl) Then objPlanProdInfo.Dfim_ppl = Me.Dfim_ppl
            If Not Me.IsColumnNull(ColumnNames.Descricao_ppl) Then objPlanProdInfo.Descricao_ppl = Me.Descricao_ppl
            If Not Me.IsColumnNull(ColumnNames.Unid_ppl) Then objPlanProdInfo.Unid_ppl = Me.Unid_ppl
            If Not Me.IsColumnNull(ColumnNames.Qtde_ppl) Then objPlanProdInfo.Qtde_ppl = Me.Qtde_ppl
            If Not Me.IsColumnNull(ColumnNames.QtdeVen_ppl) Then objPlanProdInfo.QtdeVen_ppl = Me.QtdeVen_ppl
            If Not Me.IsColumnNull(ColumnNames.Controle_ppl) Then objPlanProdInfo.Controle_ppl = Me.Controle_ppl
            If Not Me.IsColumnNull(ColumnNames.Tipo_ppl) Then objPlanProdInfo.Tipo_ppl = Me.Tipo_ppl
            If Not Me.IsColumnNull(ColumnNames.CodPes_ppl) Then objPlanProdInfo.CodPes_ppl = Me.CodPes_ppl
            If Not Me.IsColumnNull(ColumnNames.Anexos_ppl) Then objPlanProdInfo.Anexos_ppl = Me.Anexos_ppl
            If Not Me.IsColumnNull(ColumnNames.PorcentComissao_ppl) Then objPlanProdInfo.PorcentComissao_ppl = Me.PorcentComissao_ppl
            If Not Me.IsColumnNull(ColumnNames.CatProd_ppl) Then objPlanProdInfo.CatProd_ppl = Me.CatProd_ppl
            If Not Me.IsColumnNull(ColumnNames.ProdutoRateioPadrao_ppl) Then objPlanProdInfo.ProdutoRateioPadrao_ppl = Me.ProdutoRateioPadrao_ppl
            If Not Me.IsColumnNull(ColumnNames.AtInat_ppl) Then objPlanProdInfo.AtInat_ppl = Me.AtInat_ppl
            If Not Me.IsColumnNull(ColumnNames.NumPadrao_ppl) Then objPlanProdInfo.NumPadrao_ppl = Me.NumPadrao_ppl
        End If
        Return objPlanProdInfo
    End Function

End Class
