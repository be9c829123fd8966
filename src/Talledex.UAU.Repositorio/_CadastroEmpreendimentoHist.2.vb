''' <summary>
''' Base entity for the CadastroEmpreendimentoHist table, keyed by Emp_EmpreeHist plus NumEmpree_EmpreeHist plus Num_EmpreeHist.
''' </summary>
Public MustInherit Class _CadastroEmpreendimentoHist
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one UAUADODB.Field slot per column. The slots start as Nothing. Every typed property
    ''' passes its slot and its column name to GetField, so this object is shared by all the getters
    ''' and setters of the entity.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Stays Nothing until the Where property is first read. After that it holds the entity's only
    ''' WhereClause, so cached where parameters persist between queries on the same entity.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

    Public Sub New()
        ' QuerySource names the table. LoadAll and LoadByPrimaryKey read it when they build their
        ' SELECT text. The insert and delete commands use it as the target table. The where
        ' parameters are registered under it as well, so it must be set before any of these run.
        Me.QuerySource = "CadastroEmpreendimentoHist"
    End Sub

    ''' <summary>
    ''' Only forwards to the base AddNew. The AddNew overload that takes an info object also calls
    ''' MyBase.AddNew directly, so neither path depends on this override adding anything.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Builds filter conditions for the entity's query. Each property reads its WhereParameter from
    ''' TearOff once and caches it. Repeated reads of the same property return one object, which is
    ''' registered with the query only once. The cache lasts until WhereClauseReset clears both the
    ''' slots and the query's where parameters. A single WhereClause lives as long as its entity,
    ''' because the Where property creates it lazily and keeps it.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' Keeps a back reference to the owning WhereClause. Every property reaches the entity,
            ''' its Query and its QuerySource through this reference.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Emp_EmpreeHist() As WhereParameter
                Get
                    ' The column name comes from ColumnNames. The typed ADODB parameter comes from
                    ' the Parameters class, which builds a new parameter object on each read. The
                    ' operand is fixed to Equal, and every property in this class follows the same
                    ' three-part pattern.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Emp_EmpreeHist, Parameters.Emp_EmpreeHist, WhereParameter.Operand.Equal)
                    ' Registration happens as soon as the property is read, before the caller has
                    ' given the parameter any value. The returned object is the same one the query
                    ' now holds, so the caller sets the condition's value on it directly.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumEmpree_EmpreeHist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumEmpree_EmpreeHist, Parameters.NumEmpree_EmpreeHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_EmpreeHist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_EmpreeHist, Parameters.Num_EmpreeHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NomePre_EmpreeHist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NomePre_EmpreeHist, Parameters.NomePre_EmpreeHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_EmpreeHist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_EmpreeHist, Parameters.Descricao_EmpreeHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obs_EmpreeHist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obs_EmpreeHist, Parameters.Obs_EmpreeHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_EmpreeHist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_EmpreeHist, Parameters.Status_EmpreeHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtEmpreendimento_EmpreeHist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DtEmpreendimento_EmpreeHist, Parameters.DtEmpreendimento_EmpreeHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAprov_EmpreeHist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAprov_EmpreeHist, Parameters.UsrAprov_EmpreeHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtAnalise_EmpreeHist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DtAnalise_EmpreeHist, Parameters.DtAnalise_EmpreeHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_EmpreeHist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_EmpreeHist, Parameters.Tipo_EmpreeHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_EmpreeHist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_EmpreeHist, Parameters.UsrCad_EmpreeHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtCad_EmpreeHist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DtCad_EmpreeHist, Parameters.DtCad_EmpreeHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_EmpreeHist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_EmpreeHist, Parameters.Anexos_EmpreeHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodTerr_EmpreeHist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodTerr_EmpreeHist, Parameters.CodTerr_EmpreeHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Set only by the constructor and never replaced, so all tear-off parameters of one
            ''' WhereClause go to the same entity's query.
            ''' </summary>
            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Lazy cache: the first read asks TearOff for a parameter, which also registers it with
        ''' the query. Later reads return the stored object without registering again. For example,
        ''' two reads of Emp_EmpreeHist add one Equal condition and return the same object both
        ''' times, until WhereClauseReset empties the slot.
        ''' </summary>
        Public ReadOnly Property Emp_EmpreeHist() As WhereParameter
            Get
                If _Emp_EmpreeHist_W Is Nothing Then
                    _Emp_EmpreeHist_W = TearOff.Emp_EmpreeHist
                End If
                Return _Emp_EmpreeHist_W
            End Get
        End Property

        ''' <summary>
        ''' Follows the same cache-on-first-read rule as Emp_EmpreeHist. The same holds for every
        ''' property down to CodTerr_EmpreeHist, each backed by its own _W slot.
        ''' </summary>
        Public ReadOnly Property NumEmpree_EmpreeHist() As WhereParameter
            Get
                If _NumEmpree_EmpreeHist_W Is Nothing Then
                    _NumEmpree_EmpreeHist_W = TearOff.NumEmpree_EmpreeHist
                End If
                Return _NumEmpree_EmpreeHist_W
            End Get
        End Property

        Public ReadOnly Property Num_EmpreeHist() As WhereParameter
            Get
                If _Num_EmpreeHist_W Is Nothing Then
                    _Num_EmpreeHist_W = TearOff.Num_EmpreeHist
                End If
                Return _Num_EmpreeHist_W
            End Get
        End Property

        Public ReadOnly Property NomePre_EmpreeHist() As WhereParameter
            Get
                If _NomePre_EmpreeHist_W Is Nothing Then
                    _NomePre_EmpreeHist_W = TearOff.NomePre_EmpreeHist
                End If
                Return _NomePre_EmpreeHist_W
            End Get
        End Property

        Public ReadOnly Property Descricao_EmpreeHist() As WhereParameter
            Get
                If _Descricao_EmpreeHist_W Is Nothing Then
                    _Descricao_EmpreeHist_W = TearOff.Descricao_EmpreeHist
                End If
                Return _Descricao_EmpreeHist_W
            End Get
        End Property

        Public ReadOnly Property Obs_EmpreeHist() As WhereParameter
            Get
                If _Obs_EmpreeHist_W Is Nothing Then
                    _Obs_EmpreeHist_W = TearOff.Obs_EmpreeHist
                End If
                Return _Obs_EmpreeHist_W
            End Get
        End Property

        Public ReadOnly Property Status_EmpreeHist() As WhereParameter
            Get
                If _Status_EmpreeHist_W Is Nothing Then
                    _Status_EmpreeHist_W = TearOff.Status_EmpreeHist
                End If
                Return _Status_EmpreeHist_W
            End Get
        End Property

        Public ReadOnly Property DtEmpreendimento_EmpreeHist() As WhereParameter
            Get
                If _DtEmpreendimento_EmpreeHist_W Is Nothing Then
                    _DtEmpreendimento_EmpreeHist_W = TearOff.DtEmpreendimento_EmpreeHist
                End If
                Return _DtEmpreendimento_EmpreeHist_W
            End Get
        End Property

        Public ReadOnly Property UsrAprov_EmpreeHist() As WhereParameter
            Get
                If _UsrAprov_EmpreeHist_W Is Nothing Then
                    _UsrAprov_EmpreeHist_W = TearOff.UsrAprov_EmpreeHist
                End If
                Return _UsrAprov_EmpreeHist_W
            End Get
        End Property

        Public ReadOnly Property DtAnalise_EmpreeHist() As WhereParameter
            Get
                If _DtAnalise_EmpreeHist_W Is Nothing Then
                    _DtAnalise_EmpreeHist_W = TearOff.DtAnalise_EmpreeHist
                End If
                Return _DtAnalise_EmpreeHist_W
            End Get
        End Property

        Public ReadOnly Property Tipo_EmpreeHist() As WhereParameter
            Get
                If _Tipo_EmpreeHist_W Is Nothing Then
                    _Tipo_EmpreeHist_W = TearOff.Tipo_EmpreeHist
                End If
                Return _Tipo_EmpreeHist_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_EmpreeHist() As WhereParameter
            Get
                If _UsrCad_EmpreeHist_W Is Nothing Then
                    _UsrCad_EmpreeHist_W = TearOff.UsrCad_EmpreeHist
                End If
                Return _UsrCad_EmpreeHist_W
            End Get
        End Property

        Public ReadOnly Property DtCad_EmpreeHist() As WhereParameter
            Get
                If _DtCad_EmpreeHist_W Is Nothing Then
                    _DtCad_EmpreeHist_W = TearOff.DtCad_EmpreeHist
                End If
                Return _DtCad_EmpreeHist_W
            End Get
        End Property

        Public ReadOnly Property Anexos_EmpreeHist() As WhereParameter
            Get
                If _Anexos_EmpreeHist_W Is Nothing Then
                    _Anexos_EmpreeHist_W = TearOff.Anexos_EmpreeHist
                End If
                Return _Anexos_EmpreeHist_W
            End Get
        End Property

        Public ReadOnly Property CodTerr_EmpreeHist() As WhereParameter
            Get
                If _CodTerr_EmpreeHist_W Is Nothing Then
                    _CodTerr_EmpreeHist_W = TearOff.CodTerr_EmpreeHist
                End If
                Return _CodTerr_EmpreeHist_W
            End Get
        End Property

        ''' <summary>
        ''' There are fifteen cache slots, one per column, matching the fifteen TearOff properties.
        ''' Nothing in a slot means that column's condition has not been requested since the last
        ''' reset.
        ''' </summary>
        Private _Emp_EmpreeHist_W As WhereParameter = Nothing
        Private _NumEmpree_EmpreeHist_W As WhereParameter = Nothing
        Private _Num_EmpreeHist_W As WhereParameter = Nothing
        Private _NomePre_EmpreeHist_W As WhereParameter = Nothing
        Private _Descricao_EmpreeHist_W As WhereParameter = Nothing
        Private _Obs_EmpreeHist_W As WhereParameter = Nothing
        Private _Status_EmpreeHist_W As WhereParameter = Nothing
        Private _DtEmpreendimento_EmpreeHist_W As WhereParameter = Nothing
        Private _UsrAprov_EmpreeHist_W As WhereParameter = Nothing
        Private _DtAnalise_EmpreeHist_W As WhereParameter = Nothing
        Private _Tipo_EmpreeHist_W As WhereParameter = Nothing
        Private _UsrCad_EmpreeHist_W As WhereParameter = Nothing
        Private _DtCad_EmpreeHist_W As WhereParameter = Nothing
        Private _Anexos_EmpreeHist_W As WhereParameter = Nothing
        Private _CodTerr_EmpreeHist_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both sides must be cleared together. If the query were flushed but a slot kept its
        ''' object, the next property read would return a parameter the query no longer holds, and
        ''' that condition would silently vanish from the filter. Clearing the slots forces the next
        ''' read to create and register a fresh parameter.
        ''' </summary>
        Public Sub WhereClauseReset()
            _Emp_EmpreeHist_W = Nothing
            _NumEmpree_EmpreeHist_W = Nothing
            _Num_EmpreeHist_W = Nothing
            _NomePre_EmpreeHist_W = Nothing
            _Descricao_EmpreeHist_W = Nothing
            _Obs_EmpreeHist_W = Nothing
            _Status_EmpreeHist_W = Nothing
            _DtEmpreendimento_EmpreeHist_W = Nothing
            _UsrAprov_EmpreeHist_W = Nothing
            _DtAnalise_EmpreeHist_W = Nothing
            _Tipo_EmpreeHist_W = Nothing
            _UsrCad_EmpreeHist_W = Nothing
            _DtCad_EmpreeHist_W = Nothing
            _Anexos_EmpreeHist_W = Nothing
            _CodTerr_EmpreeHist_W = Nothing
            Me._entity.Query.FlushWhereParameters()
        End Sub

        ''' <summary>
        ''' The entity is stored here so that TearOffWhereParameter can reach its Query and
        ''' QuerySource through _clause._entity, and so that WhereClauseReset can flush the same
        ''' query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and then reused, so every tear-off parameter of this clause shares
        ''' one TearOffWhereParameter bound to this clause.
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
    ''' Loads every row of the table with an unfiltered SELECT and no parameters. The Boolean result
    ''' is whatever LoadFromSql returns.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

    ''' <summary>
    ''' The ListDictionary maps each ADODB parameter from the Parameters class to its argument
    ''' value. The order is Emp_EmpreeHist, NumEmpree_EmpreeHist, Num_EmpreeHist, the same order
    ''' GetPrimaryKeyFields and GetDeleteCommand use. CriaDeclaracaoParametros builds a text prefix
    ''' from that dictionary. The SELECT with the base class's primary-key WHERE text is then
    ''' appended, and the same dictionary is passed to LoadFromSql with the combined text.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Emp_EmpreeHist As Short, ByVal NumEmpree_EmpreeHist As String, ByVal Num_EmpreeHist As Integer) As Boolean
        Dim parameters As ListDictionary = New ListDictionary()
        parameters.Add(_CadastroEmpreendimentoHist.Parameters.Emp_EmpreeHist, Emp_EmpreeHist)
        parameters.Add(_CadastroEmpreendimentoHist.Parameters.NumEmpree_EmpreeHist, NumEmpree_EmpreeHist)
        parameters.Add(_CadastroEmpreendimentoHist.Parameters.Num_EmpreeHist, Num_EmpreeHist)
        Dim _sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' The table name is wrapped in brackets here, as in the insert and delete commands, while
        ' LoadAll uses QuerySource without brackets.
        _sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(_sql, parameters)
    End Function

    ''' <summary>
    ''' Created on the first call and kept for the entity's life. ColumnNames is marked
    ''' ComVisible(False), so this ComClass instance is the way to expose the same column-name
    ''' strings through instance properties.
    ''' </summary>
    Private _columnNamesCOM As CadastroEmpreendimentoHistColumnNames = Nothing
    Public Function ColumnNamesCOM() As CadastroEmpreendimentoHistColumnNames
        If _columnNamesCOM Is Nothing Then _columnNamesCOM = New CadastroEmpreendimentoHistColumnNames
        Return _columnNamesCOM
    End Function

    ''' <summary>
    ''' Each typed property resolves its Field through GetField, using the cached slot in fields and
    ''' the column name. It then converts with the matching typed helper, here GetShort and
    ''' SetShort. The .NET type follows the parameter type: Short for SmallInt, Integer for Int,
    ''' String for VarChar, DateTime for DateTime, Byte for TinyInt.
    ''' </summary>
    Public Overridable Property Emp_EmpreeHist As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields._Emp_EmpreeHist, ColumnNames.Emp_EmpreeHist))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields._Emp_EmpreeHist, ColumnNames.Emp_EmpreeHist), Value)
        End Set
    End Property

    ''' <summary>
    ''' NumEmpree_EmpreeHist is a String even though it is part of the key together with the numeric
    ''' Emp_EmpreeHist and Num_EmpreeHist. Its parameter is declared VarChar.
    ''' </summary>
    Public Overridable Property NumEmpree_EmpreeHist As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._NumEmpree_EmpreeHist, ColumnNames.NumEmpree_EmpreeHist))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._NumEmpree_EmpreeHist, ColumnNames.NumEmpree_EmpreeHist), Value)
        End Set
    End Property

    Public Overridable Property Num_EmpreeHist As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields._Num_EmpreeHist, ColumnNames.Num_EmpreeHist))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields._Num_EmpreeHist, ColumnNames.Num_EmpreeHist), Value)
        End Set
    End Property

    Public Overridable Property NomePre_EmpreeHist As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._NomePre_EmpreeHist, ColumnNames.NomePre_EmpreeHist))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._NomePre_EmpreeHist, ColumnNames.NomePre_EmpreeHist), Value)
        End Set
    End Property

    Public Overridable Property Descricao_EmpreeHist As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._Descricao_EmpreeHist, ColumnNames.Descricao_EmpreeHist))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._Descricao_EmpreeHist, ColumnNames.Descricao_EmpreeHist), Value)
        End Set
    End Property

    Public Overridable Property Obs_EmpreeHist As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._Obs_EmpreeHist, ColumnNames.Obs_EmpreeHist))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._Obs_EmpreeHist, ColumnNames.Obs_EmpreeHist), Value)
        End Set
    End Property

    Public Overridable Property Status_EmpreeHist As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._Status_EmpreeHist, ColumnNames.Status_EmpreeHist))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._Status_EmpreeHist, ColumnNames.Status_EmpreeHist), Value)
        End Set
    End Property

    Public Overridable Property DtEmpreendimento_EmpreeHist As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields._DtEmpreendimento_EmpreeHist, ColumnNames.DtEmpreendimento_EmpreeHist))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields._DtEmpreendimento_EmpreeHist, ColumnNames.DtEmpreendimento_EmpreeHist), Value)
        End Set
    End Property

    Public Overridable Property UsrAprov_EmpreeHist As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._UsrAprov_EmpreeHist, ColumnNames.UsrAprov_EmpreeHist))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._UsrAprov_EmpreeHist, ColumnNames.UsrAprov_EmpreeHist), Value)
        End Set
    End Property

    ''' <summary>
    ''' DtAnalise_EmpreeHist is typed as String, and its parameter is VarChar. Nowhere in this class
    ''' is it handled as a date, unlike DtEmpreendimento_EmpreeHist and DtCad_EmpreeHist.
    ''' </summary>
    Public Overridable Property DtAnalise_EmpreeHist As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._DtAnalise_EmpreeHist, ColumnNames.DtAnalise_EmpreeHist))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._DtAnalise_EmpreeHist, ColumnNames.DtAnalise_EmpreeHist), Value)
        End Set
    End Property

    Public Overridable Property Tipo_EmpreeHist As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._Tipo_EmpreeHist, ColumnNames.Tipo_EmpreeHist))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._Tipo_EmpreeHist, ColumnNames.Tipo_EmpreeHist), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_EmpreeHist As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._UsrCad_EmpreeHist, ColumnNames.UsrCad_EmpreeHist))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._UsrCad_EmpreeHist, ColumnNames.UsrCad_EmpreeHist), Value)
        End Set
    End Property

    Public Overridable Property DtCad_EmpreeHist As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields._DtCad_EmpreeHist, ColumnNames.DtCad_EmpreeHist))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields._DtCad_EmpreeHist, ColumnNames.DtCad_EmpreeHist), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte maps to the TinyInt parameter, so values are limited to 0 through 255 on the .NET side.
    ''' </summary>
    Public Overridable Property Anexos_EmpreeHist As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields._Anexos_EmpreeHist, ColumnNames.Anexos_EmpreeHist))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields._Anexos_EmpreeHist, ColumnNames.Anexos_EmpreeHist), Value)
        End Set
    End Property

    Public Overridable Property CodTerr_EmpreeHist As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._CodTerr_EmpreeHist, ColumnNames.CodTerr_EmpreeHist))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._CodTerr_EmpreeHist, ColumnNames.CodTerr_EmpreeHist), Value)
        End Set
    End Property

    ''' <summary>
    ''' The s_ properties give a string view of each column. A null column reads as String.Empty,
    ''' and assigning String.Empty sets the column to null instead of converting it. In VB,
    ''' comparing Nothing with String.Empty using = is True, so assigning Nothing also nulls the
    ''' column. Any other text goes through SetShortAsString and then through the typed setter.
    ''' </summary>
    Public Overridable Property s_Emp_EmpreeHist As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Emp_EmpreeHist) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields._Emp_EmpreeHist, ColumnNames.Emp_EmpreeHist))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Emp_EmpreeHist)
            Else
                Me.Emp_EmpreeHist = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For string columns this rule means an empty string can never be stored through the s_
    ''' property. Assigning "" makes the column null, and reading it back gives "" again. To store a
    ''' real empty string, use the typed NumEmpree_EmpreeHist property.
    ''' </summary>
    Public Overridable Property s_NumEmpree_EmpreeHist As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumEmpree_EmpreeHist) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._NumEmpree_EmpreeHist, ColumnNames.NumEmpree_EmpreeHist))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumEmpree_EmpreeHist)
            Else
                Me.NumEmpree_EmpreeHist = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The text is converted by SetIntegerAsString before the typed setter runs. What happens on
    ''' non-numeric text is decided by that helper, not here.
    ''' </summary>
    Public Overridable Property s_Num_EmpreeHist As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Num_EmpreeHist) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._Num_EmpreeHist, ColumnNames.Num_EmpreeHist))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Num_EmpreeHist)
            Else
                Me.Num_EmpreeHist = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NomePre_EmpreeHist As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NomePre_EmpreeHist) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._NomePre_EmpreeHist, ColumnNames.NomePre_EmpreeHist))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NomePre_EmpreeHist)
            Else
                Me.NomePre_EmpreeHist = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Descricao_EmpreeHist As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Descricao_EmpreeHist) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._Descricao_EmpreeHist, ColumnNames.Descricao_EmpreeHist))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Descricao_EmpreeHist)
            Else
                Me.Descricao_EmpreeHist = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Obs_EmpreeHist As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Obs_EmpreeHist) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._Obs_EmpreeHist, ColumnNames.Obs_EmpreeHist))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Obs_EmpreeHist)
            Else
                Me.Obs_EmpreeHist = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Status_EmpreeHist As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Status_EmpreeHist) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._Status_EmpreeHist, ColumnNames.Status_EmpreeHist))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Status_EmpreeHist)
            Else
                Me.Status_EmpreeHist = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date text is produced by GetDateTimeAsString and parsed by SetDateTimeAsString. Any format
    ''' or culture rule lives in those helpers.
    ''' </summary>
    Public Overridable Property s_DtEmpreendimento_EmpreeHist As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DtEmpreendimento_EmpreeHist) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields._DtEmpreendimento_EmpreeHist, ColumnNames.DtEmpreendimento_EmpreeHist))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DtEmpreendimento_EmpreeHist)
            Else
                Me.DtEmpreendimento_EmpreeHist = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAprov_EmpreeHist As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrAprov_EmpreeHist) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._UsrAprov_EmpreeHist, ColumnNames.UsrAprov_EmpreeHist))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsrAprov_EmpreeHist)
            Else
                Me.UsrAprov_EmpreeHist = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Although the name suggests a date, this column goes through the string-to-string helpers. No
    ''' date parsing takes place.
    ''' </summary>
    Public Overridable Property s_DtAnalise_EmpreeHist As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DtAnalise_EmpreeHist) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._DtAnalise_EmpreeHist, ColumnNames.DtAnalise_EmpreeHist))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DtAnalise_EmpreeHist)
            Else
                Me.DtAnalise_EmpreeHist = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Tipo_EmpreeHist As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Tipo_EmpreeHist) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._Tipo_EmpreeHist, ColumnNames.Tipo_EmpreeHist))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Tipo_EmpreeHist)
            Else
                Me.Tipo_EmpreeHist = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_EmpreeHist As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrCad_EmpreeHist) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._UsrCad_EmpreeHist, ColumnNames.UsrCad_EmpreeHist))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_EmpreeHist)
            Else
                Me.UsrCad_EmpreeHist = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DtCad_EmpreeHist As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DtCad_EmpreeHist) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields._DtCad_EmpreeHist, ColumnNames.DtCad_EmpreeHist))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DtCad_EmpreeHist)
            Else
                Me.DtCad_EmpreeHist = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text is converted to Byte by SetByteAsString. Whether values outside 0 through 255 fail is
    ''' up to that helper.
    ''' </summary>
    Public Overridable Property s_Anexos_EmpreeHist As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Anexos_EmpreeHist) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields._Anexos_EmpreeHist, ColumnNames.Anexos_EmpreeHist))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Anexos_EmpreeHist)
            Else
                Me.Anexos_EmpreeHist = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodTerr_EmpreeHist As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodTerr_EmpreeHist) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._CodTerr_EmpreeHist, ColumnNames.CodTerr_EmpreeHist))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodTerr_EmpreeHist)
            Else
                Me.CodTerr_EmpreeHist = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Lazily creates the WhereClause bound to this entity and returns that same instance on every
    ''' later read. Conditions added through it therefore accumulate until WhereClauseReset is
    ''' called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then _whereClause = New WhereClause(Me)
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Every Shared property here builds a new ADODB parameter on each read and caches nothing, so
    ''' no two commands share a parameter object. Each name is the column name with an "@" prefix,
    ''' and every size is passed as 0. GetInsertCommand strips the "@" to get the column name back,
    ''' so each parameter name must stay equal to "@" plus its column name.
    ''' </summary>
    Public Class Parameters

        Public Shared ReadOnly Property Emp_EmpreeHist As UAUADODB.Parameter
            Get
                ' SmallInt matches the Short type of the Emp_EmpreeHist property.
                Return UAUADODBUtil.CriaADODBAParameter("@Emp_EmpreeHist", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumEmpree_EmpreeHist As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumEmpree_EmpreeHist", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Num_EmpreeHist As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_EmpreeHist", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NomePre_EmpreeHist As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NomePre_EmpreeHist", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Descricao_EmpreeHist As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Descricao_EmpreeHist", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obs_EmpreeHist As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Obs_EmpreeHist", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Status_EmpreeHist As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Status_EmpreeHist", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DtEmpreendimento_EmpreeHist As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DtEmpreendimento_EmpreeHist", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAprov_EmpreeHist As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAprov_EmpreeHist", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DtAnalise_EmpreeHist As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DtAnalise_EmpreeHist", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_EmpreeHist As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_EmpreeHist", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_EmpreeHist As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_EmpreeHist", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DtCad_EmpreeHist As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DtCad_EmpreeHist", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_EmpreeHist As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_EmpreeHist", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodTerr_EmpreeHist As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodTerr_EmpreeHist", SqlDbType.VarChar, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Exposes the ColumnNames constants as read-only instance properties, because a COM client
    ''' reaches this class through ColumnNamesCOM and cannot see ColumnNames.
    ''' </summary>
    <ComClass()> _
    Public Class CadastroEmpreendimentoHistColumnNames

        Public ReadOnly Property Emp_EmpreeHist As String
            Get
                Return ColumnNames.Emp_EmpreeHist
            End Get
        End Property

        Public ReadOnly Property NumEmpree_EmpreeHist As String
            Get
                Return ColumnNames.NumEmpree_EmpreeHist
            End Get
        End Property

        Public ReadOnly Property Num_EmpreeHist As String
            Get
                Return ColumnNames.Num_EmpreeHist
            End Get
        End Property

        Public ReadOnly Property NomePre_EmpreeHist As String
            Get
                Return ColumnNames.NomePre_EmpreeHist
            End Get
        End Property

        Public ReadOnly Property Descricao_EmpreeHist As String
            Get
                Return ColumnNames.Descricao_EmpreeHist
            End Get
        End Property

        Public ReadOnly Property Obs_EmpreeHist As String
            Get
                Return ColumnNames.Obs_EmpreeHist
            End Get
        End Property

        Public ReadOnly Property Status_EmpreeHist As String
            Get
                Return ColumnNames.Status_EmpreeHist
            End Get
        End Property

        Public ReadOnly Property DtEmpreendimento_EmpreeHist As String
            Get
                Return ColumnNames.DtEmpreendimento_EmpreeHist
            End Get
        End Property

        Public ReadOnly Property UsrAprov_EmpreeHist As String
            Get
                Return ColumnNames.UsrAprov_EmpreeHist
            End Get
        End Property

        Public ReadOnly Property DtAnalise_EmpreeHist As String
            Get
                Return ColumnNames.DtAnalise_EmpreeHist
            End Get
        End Property

        Public ReadOnly Property Tipo_EmpreeHist As String
            Get
                Return ColumnNames.Tipo_EmpreeHist
            End Get
        End Property

        Public ReadOnly Property UsrCad_EmpreeHist As String
            Get
                Return ColumnNames.UsrCad_EmpreeHist
            End Get
        End Property

        Public ReadOnly Property DtCad_EmpreeHist As String
            Get
                Return ColumnNames.DtCad_EmpreeHist
            End Get
        End Property

        Public ReadOnly Property Anexos_EmpreeHist As String
            Get
                Return ColumnNames.Anexos_EmpreeHist
            End Get
        End Property

        Public ReadOnly Property CodTerr_EmpreeHist As String
            Get
                Return ColumnNames.CodTerr_EmpreeHist
            End Get
        End Property

    End Class

    ''' <summary>
    ''' These constants name the database columns. GetField, IsColumnNull, SetColumnNull and the
    ''' where parameters all use them. GetPrimaryKeyFields spells the three key names as literals
    ''' instead of using these constants, so renaming a key column means changing both places.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const Emp_EmpreeHist As String = "Emp_EmpreeHist"
        Public Const NumEmpree_EmpreeHist As String = "NumEmpree_EmpreeHist"
        Public Const Num_EmpreeHist As String = "Num_EmpreeHist"
        Public Const NomePre_EmpreeHist As String = "NomePre_EmpreeHist"
        Public Const Descricao_EmpreeHist As String = "Descricao_EmpreeHist"
        Public Const Obs_EmpreeHist As String = "Obs_EmpreeHist"
        Public Const Status_EmpreeHist As String = "Status_EmpreeHist"
        Public Const DtEmpreendimento_EmpreeHist As String = "DtEmpreendimento_EmpreeHist"
        Public Const UsrAprov_EmpreeHist As String = "UsrAprov_EmpreeHist"
        Public Const DtAnalise_EmpreeHist As String = "DtAnalise_EmpreeHist"
        Public Const Tipo_EmpreeHist As String = "Tipo_EmpreeHist"
        Public Const UsrCad_EmpreeHist As String = "UsrCad_EmpreeHist"
        Public Const DtCad_EmpreeHist As String = "DtCad_EmpreeHist"
        Public Const Anexos_EmpreeHist As String = "Anexos_EmpreeHist"
        Public Const CodTerr_EmpreeHist As String = "CodTerr_EmpreeHist"
    End Class

    ''' <summary>
    ''' One Field slot per column, in the same fifteen-column order as ColumnNames. All slots start
    ''' as Nothing.
    ''' </summary>
    Private Class MyFields
        Public _Emp_EmpreeHist As UAUADODB.Field
        Public _NumEmpree_EmpreeHist As UAUADODB.Field
        Public _Num_EmpreeHist As UAUADODB.Field
        Public _NomePre_EmpreeHist As UAUADODB.Field
        Public _Descricao_EmpreeHist As UAUADODB.Field
        Public _Obs_EmpreeHist As UAUADODB.Field
        Public _Status_EmpreeHist As UAUADODB.Field
        Public _DtEmpreendimento_EmpreeHist As UAUADODB.Field
        Public _UsrAprov_EmpreeHist As UAUADODB.Field
        Public _DtAnalise_EmpreeHist As UAUADODB.Field
        Public _Tipo_EmpreeHist As UAUADODB.Field
        Public _UsrCad_EmpreeHist As UAUADODB.Field
        Public _DtCad_EmpreeHist As UAUADODB.Field
        Public _Anexos_EmpreeHist As UAUADODB.Field
        Public _CodTerr_EmpreeHist As UAUADODB.Field
    End Class

    ''' <summary>
    ''' Builds the column list and the placeholder list from one loop over the same parameter
    ''' collection, so the column order and the positional "?" bindings always match. Num_EmpreeHist
    ''' is included like every other column. The trailing comma is dropped with ToString(0, Length -
    ''' 1), which needs at least one parameter: with none, the length would be -1 and ToString would
    ''' throw.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim FieldNames As Text.StringBuilder = New Text.StringBuilder()
        Dim FieldValues As Text.StringBuilder = New Text.StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        For Each p As UAUADODB.Parameter In cmd.Parameters
            FieldNames.Append("[" + p.Name.Replace("@", "") + "],")
            FieldValues.Append("?,")
        Next
        ' With the fifteen parameters from CreateParameters this yields INSERT INTO
        ' [CadastroEmpreendimentoHist] ([Emp_EmpreeHist],...,[CodTerr_EmpreeHist]) VALUES with
        ' fifteen "?" placeholders. For example, with only the first two parameters the lists
        ' would be "[Emp_EmpreeHist],[NumEmpree_EmpreeHist]" and "?,?".
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})", Me.QuerySource, FieldNames.ToString(0, FieldNames.Length - 1), FieldValues.ToString(0, FieldValues.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same fifteen parameters as the insert. The SQL text comes from GetSQLUpdate, which
    ''' receives the parameter collection, so the update's column set is whatever CreateParameters
    ''' appends.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Only the three key parameters are appended, in the same order as LoadByPrimaryKey and
    ''' GetPrimaryKeyFields. The text is a declaration prefix built by CriaDeclaracaoParametros from
    ''' these parameters, followed by a DELETE whose WHERE comes from GetWherePrimaryKey. This
    ''' mirrors the SELECT in LoadByPrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Emp_EmpreeHist)
        cmd.Parameters.Append(Parameters.NumEmpree_EmpreeHist)
        cmd.Parameters.Append(Parameters.Num_EmpreeHist)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' Shared by the insert and update commands. The append order fixes the insert's column order
    ''' and its positional bindings, so a new column must be added here as well as to Parameters,
    ''' ColumnNames and MyFields.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.Emp_EmpreeHist)
        cmd.Parameters.Append(Parameters.NumEmpree_EmpreeHist)
        cmd.Parameters.Append(Parameters.Num_EmpreeHist)
        cmd.Parameters.Append(Parameters.NomePre_EmpreeHist)
        cmd.Parameters.Append(Parameters.Descricao_EmpreeHist)
        cmd.Parameters.Append(Parameters.Obs_EmpreeHist)
        cmd.Parameters.Append(Parameters.Status_EmpreeHist)
        cmd.Parameters.Append(Parameters.DtEmpreendimento_EmpreeHist)
        cmd.Parameters.Append(Parameters.UsrAprov_EmpreeHist)
        cmd.Parameters.Append(Parameters.DtAnalise_EmpreeHist)
        cmd.Parameters.Append(Parameters.Tipo_EmpreeHist)
        cmd.Parameters.Append(Parameters.UsrCad_EmpreeHist)
        cmd.Parameters.Append(Parameters.DtCad_EmpreeHist)
        cmd.Parameters.Append(Parameters.Anexos_EmpreeHist)
        cmd.Parameters.Append(Parameters.CodTerr_EmpreeHist)
    End Sub

    ''' <summary>
    ''' Key order is Emp_EmpreeHist, NumEmpree_EmpreeHist, Num_EmpreeHist, matching the parameter
    ''' order in LoadByPrimaryKey and GetDeleteCommand.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Emp_EmpreeHist", "NumEmpree_EmpreeHist", "Num_EmpreeHist"}
    End Function

    ''' <summary>
    ''' Always appends a new row, with no lookup for an existing row that has the same key. Each of
    ''' the fifteen columns, keys included, copies the info object's null state as well as its
    ''' value, so a null in the info object becomes a null column. The method only stages values in
    ''' the new row and builds no command.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objCadastroEmpreendimentoHistInfo As CadastroEmpreendimentoHistInfo)
        MyBase.AddNew()
        ' The key columns get the same null test as the others, and nothing here rejects a null
        ' key. A caller must set all three keys on the info object before staging the row.
        If objCadastroEmpreendimentoHistInfo.IsColumnNull(ColumnNames.Emp_EmpreeHist) Then
            Me.SetColumnNull(ColumnNames.Emp_EmpreeHist)
        Else
            Me.Emp_EmpreeHist = objCadastroEmpreendimentoHistInfo.Emp_EmpreeHist
        End If
        If objCadastroEmpreendimentoHistInfo.IsColumnNull(ColumnNames.NumEmpree_EmpreeHist) Then
            Me.SetColumnNull(ColumnNames.NumEmpree_EmpreeHist)
        Else
            Me.NumEmpree_EmpreeHist = objCadastroEmpreendimentoHistInfo.NumEmpree_EmpreeHist
        End If
        If objCadastroEmpreendimentoHistInfo.IsColumnNull(ColumnNames.Num_EmpreeHist) Then
            Me.SetColumnNull(ColumnNames.Num_EmpreeHist)
        Else
            Me.Num_EmpreeHist = objCadastroEmpreendimentoHistInfo.Num_EmpreeHist
        End If
        If objCadastroEmpreendimentoHistInfo.IsColumnNull(ColumnNames.NomePre_EmpreeHist) Then
            Me.SetColumnNull(ColumnNames.NomePre_EmpreeHist)
        Else
            Me.NomePre_EmpreeHist = objCadastroEmpreendimentoHistInfo.NomePre_EmpreeHist
        End If
        If objCadastroEmpreendimentoHistInfo.IsColumnNull(ColumnNames.Descricao_EmpreeHist) Then
            Me.SetColumnNull(ColumnNames.Descricao_EmpreeHist)
        Else
            Me.Descricao_EmpreeHist = objCadastroEmpreendimentoHistInfo.Descricao_EmpreeHist
        End If
        If objCadastroEmpreendimentoHistInfo.IsColumnNull(ColumnNames.Obs_EmpreeHist) Then
            Me.SetColumnNull(ColumnNames.Obs_EmpreeHist)
        Else
            Me.Obs_EmpreeHist = objCadastroEmpreendimentoHistInfo.Obs_EmpreeHist
        End If
        If objCadastroEmpreendimentoHistInfo.IsColumnNull(ColumnNames.Status_EmpreeHist) Then
            Me.SetColumnNull(ColumnNames.Status_EmpreeHist)
        Else
            Me.Status_EmpreeHist = objCadastroEmpreendimentoHistInfo.Status_EmpreeHist
        End If
        If objCadastroEmpreendimentoHistInfo.IsColumnNull(ColumnNames.DtEmpreendimento_EmpreeHist) Then
            Me.SetColumnNull(ColumnNames.DtEmpreendimento_EmpreeHist)
        Else
            Me.DtEmpreendimento_EmpreeHist = objCadastroEmpreendimentoHistInfo.DtEmpreendimento_EmpreeHist
        End If
        If objCadastroEmpreendimentoHistInfo.IsColumnNull(ColumnNames.UsrAprov_EmpreeHist) Then
            Me.SetColumnNull(ColumnNames.UsrAprov_EmpreeHist)
        Else
            Me.UsrAprov_EmpreeHist = objCadastroEmpreendimentoHistInfo.UsrAprov_EmpreeHist
        End If
        If objCadastroEmpreendimentoHistInfo.IsColumnNull(ColumnNames.DtAnalise_EmpreeHist) Then
            Me.SetColumnNull(ColumnNames.DtAnalise_EmpreeHist)
        Else
            Me.DtAnalise_EmpreeHist = objCadastroEmpreendimentoHistInfo.DtAnalise_EmpreeHist
        End If
        If objCadastroEmpreendimentoHistInfo.IsColumnNull(ColumnNames.Tipo_EmpreeHist) Then
            Me.SetColumnNull(ColumnNames.Tipo_EmpreeHist)
        Else
            Me.Tipo_EmpreeHist = objCadastroEmpreendimentoHistInfo.Tipo_EmpreeHist
        End If
        If objCadastroEmpreendimentoHistInfo.IsColumnNull(ColumnNames.UsrCad_EmpreeHist) Then
            Me.SetColumnNull(ColumnNames.UsrCad_EmpreeHist)
        Else
            Me.UsrCad_EmpreeHist = objCadastroEmpreendimentoHistInfo.UsrCad_EmpreeHist
        End If
        If objCadastroEmpreendimentoHistInfo.IsColumnNull(ColumnNames.DtCad_EmpreeHist) Then
            Me.SetColumnNull(ColumnNames.DtCad_EmpreeHist)
        Else
            Me.DtCad_EmpreeHist = objCadastroEmpreendimentoHistInfo.DtCad_EmpreeHist
        End If
        If objCadastroEmpreendimentoHistInfo.IsColumnNull(ColumnNames.Anexos_EmpreeHist) Then
            Me.SetColumnNull(ColumnNames.Anexos_EmpreeHist)
        Else
            Me.Anexos_EmpreeHist = objCadastroEmpreendimentoHistInfo.Anexos_EmpreeHist
        End If
        If objCadastroEmpreendimentoHistInfo.IsColumnNull(ColumnNames.CodTerr_EmpreeHist) Then
            Me.SetColumnNull(ColumnNames.CodTerr_EmpreeHist)
        Else
            Me.CodTerr_EmpreeHist = objCadastroEmpreendimentoHistInfo.CodTerr_EmpreeHist
        End If
    End Sub

    ''' <summary>
    ''' Forwards the info object to the base Insert without any checks. The same holds for Alter and
    ''' Delete below: null keys or missing values reach the base class unchanged.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objCadastroEmpreendimentoHistInfo As CadastroEmpreendimentoHistInfo)
        MyBase.Insert(objCadastroEmpreendimentoHistInfo)
    End Sub

    Public Overloads Sub Alter(ByVal objCadastroEmpreendimentoHistInfo As CadastroEmpreendimentoHistInfo)
        MyBase.Alter(objCadastroEmpreendimentoHistInfo)
    End Sub

    ''' <summary>
    ''' Unlike the load and delete commands, no key arguments are taken here. The base Delete gets
    ''' whatever key values the info object holds.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objCadastroEmpreendimentoHistInfo As CadastroEmpreendimentoHistInfo)
        MyBase.Delete(objCadastroEmpreendimentoHistInfo)
    End Sub

    ''' <summary>
    ''' Returns a new info object on every call. When no rows are loaded or the cursor is at EOF, it
    ''' is returned with its defaults. OrElse means EOF is not read when RowCount is 0. Only EOF is
    ''' tested, not BOF.
    ''' </summary>
    Public Function GetInfoData() As CadastroEmpreendimentoHistInfo
        Dim objCadastroEmpreendimentoHistInfo As CadastroEmpreendimentoHistInfo = New CadastroEmpreendimentoHistInfo
        If Not (Me.RowCount = 0 OrElse Me.EOF) Then
            ' Each column, keys included, is copied only when it is not null. For a null column
            ' the info object keeps the state it had when it was created, and the fifteen lines
            ' below follow the same rule.
            If Not Me.IsColumnNull(ColumnNames.Emp_EmpreeHist) Then objCadastroEmpreendimentoHistInfo.Emp_EmpreeHist = Me.Emp_EmpreeHist
            If Not Me.IsColumnNull(ColumnNames.NumEmpree_EmpreeHist) Then objCadastroEmpreendimentoHistInfo.NumEmpree_EmpreeHist = Me.NumEmpree_EmpreeHist
            If Not Me.IsColumnNull(ColumnNames.Num_EmpreeHist) Then objCadastroEmpreendimentoHistInfo.Num_EmpreeHist = Me.Num_EmpreeHist
            If Not Me.IsColumnNull(ColumnNames.NomePre_EmpreeHist) Then objCadastroEmpreendimentoHistInfo.NomePre_EmpreeHist = Me.NomePre_EmpreeHist
            If Not Me.IsColumnNull(ColumnNames.Descricao_EmpreeHist) Then objCadastroEmpreendimentoHistInfo.Descricao_EmpreeHist = Me.Descricao_EmpreeHist
            If Not Me.IsColumnNull(ColumnNames.Obs_EmpreeHist) Then objCadastroEmpreendimentoHistInfo.Obs_EmpreeHist = Me.Obs_EmpreeHist
            If Not Me.IsColumnNull(ColumnNames.Status_EmpreeHist) Then objCadastroEmpreendimentoHistInfo.Status_EmpreeHist = Me.Status_EmpreeHist
            If Not Me.IsColumnNull(ColumnNames.DtEmpreendimento_EmpreeHist) Then objCadastroEmpreendimentoHistInfo.DtEmpreendimento_EmpreeHist = Me.DtEmpreendimento_EmpreeHist
            If Not Me.IsColumnNull(ColumnNames.UsrAprov_EmpreeHist) Then objCadastroEmpreendimentoHistInfo.UsrAprov_EmpreeHist = Me.UsrAprov_EmpreeHist
            If Not Me.IsColumnNull(ColumnNames.DtAnalise_EmpreeHist) Then objCadastroEmpreendimentoHistInfo.DtAnalise_EmpreeHist = Me.DtAnalise_EmpreeHist
            If Not Me.IsColumnNull(ColumnNames.Tipo_EmpreeHist) Then objCadastroEmpreendimentoHistInfo.Tipo_EmpreeHist = Me.Tipo_EmpreeHist
            If Not Me.IsColumnNull(ColumnNames.UsrCad_EmpreeHist) Then objCadastroEmpreendimentoHistInfo.UsrCad_EmpreeHist = Me.UsrCad_EmpreeHist
            If Not Me.IsColumnNull(ColumnNames.DtCad_EmpreeHist) Then objCadastroEmpreendimentoHistInfo.DtCad_EmpreeHist = Me.DtCad_EmpreeHist
            If Not Me.IsColumnNull(ColumnNames.Anexos_EmpreeHist) Then objCadastroEmpreendimentoHistInfo.Anexos_EmpreeHist = Me.Anexos_EmpreeHist
            If Not Me.IsColumnNull(ColumnNames.CodTerr_EmpreeHist) Then objCadastroEmpreendimentoHistInfo.CodTerr_EmpreeHist = Me.CodTerr_EmpreeHist
        End If
        Return objCadastroEmpreendimentoHistInfo
    End Function

End Class
