''' <summary>
''' Base entity for the NotasFiscaisTransporte table, keyed by EmpresaNf_nft plus NumNf_nft.
''' </summary>
Public MustInherit Class _NotasFiscaisTransporte
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one slot per column. Each typed property hands its slot and the matching column name
    ''' to MyBase.GetField. Nothing in this class assigns these slots, so any reuse of a looked-up
    ''' field happens inside GetField.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Created on first read of Where and then kept for the life of the entity. Any where
    ''' parameters it has cached stay in effect across later queries until
    ''' WhereClause.WhereClauseReset is called.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

    Public Sub New()
        ' QuerySource is the table name. LoadAll, LoadByPrimaryKey, the insert and delete
        ' commands, and the where-parameter registration all read it, so the constructor sets it
        ' before any of them can run.
        Me.QuerySource = "NotasFiscaisTransporte"
    End Sub

    Public Overrides Sub AddNew()
        ' Only forwards to the base class. The overload that takes a NotasFiscaisTransporteInfo
        ' also starts with MyBase.AddNew and then fills in the new row's columns.
        MyBase.AddNew()
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Builds per-column filters for the owning entity's Query. Each column property returns a
    ''' WhereParameter that is created and registered the first time it is read, and the same object
    ''' is returned on later reads.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Unlike the cached properties of WhereClause, every read of a property here builds a
        ''' fresh WhereParameter and registers it on the query. Reading the same property twice
        ''' therefore adds two parameters for that column.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property EmpresaNf_nft() As WhereParameter
                Get
                    ' The parameter starts with the Equal operand. The object returned is the same
                    ' one handed to AddWhereParemeter, so a caller holding it refers to the
                    ' parameter the query now contains.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaNf_nft, Parameters.EmpresaNf_nft, WhereParameter.Operand.Equal)
                    ' Reaches the entity through the owning WhereClause's private _entity field,
                    ' which the nested class can see. The table name passed along comes from the
                    ' entity's QuerySource.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPes_nft() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPes_nft, Parameters.CodPes_nft, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Frete_nft() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Frete_nft, Parameters.Frete_nft, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Placa_nft() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Placa_nft, Parameters.Placa_nft, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UfPlaca_nft() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UfPlaca_nft, Parameters.UfPlaca_nft, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Qtde_nft() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Qtde_nft, Parameters.Qtde_nft, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Especie_nft() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Especie_nft, Parameters.Especie_nft, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Marca_nft() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Marca_nft, Parameters.Marca_nft, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Numero_nft() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Numero_nft, Parameters.Numero_nft, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PesoBruto_nft() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PesoBruto_nft, Parameters.PesoBruto_nft, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PesoLiquido_nft() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PesoLiquido_nft, Parameters.PesoLiquido_nft, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumNf_nft() As WhereParameter
                Get
                    ' Same pattern as the other columns. NumNf_nft is one of the two key columns,
                    ' and LoadByPrimaryKey and GetDeleteCommand filter on it without going through
                    ' this clause.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumNf_nft, Parameters.NumNf_nft, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Back-reference set once by the constructor. It is the only state this class holds.
            ''' </summary>
            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Lazy cache over the tear-off. The first read registers a parameter and stores it; later
        ''' reads return the stored object without registering again. Example: reading
        ''' Where.EmpresaNf_nft twice adds one parameter to the query, while reading
        ''' Where.TearOff.EmpresaNf_nft twice adds two.
        ''' </summary>
        Public ReadOnly Property EmpresaNf_nft() As WhereParameter
            Get
                If _EmpresaNf_nft_W Is Nothing Then
                    _EmpresaNf_nft_W = TearOff.EmpresaNf_nft
                End If
                Return _EmpresaNf_nft_W
            End Get
        End Property

        Public ReadOnly Property CodPes_nft() As WhereParameter
            Get
                If _CodPes_nft_W Is Nothing Then
                    _CodPes_nft_W = TearOff.CodPes_nft
                End If
                Return _CodPes_nft_W
            End Get
        End Property

        Public ReadOnly Property Frete_nft() As WhereParameter
            Get
                If _Frete_nft_W Is Nothing Then
                    _Frete_nft_W = TearOff.Frete_nft
                End If
                Return _Frete_nft_W
            End Get
        End Property

        Public ReadOnly Property Placa_nft() As WhereParameter
            Get
                If _Placa_nft_W Is Nothing Then
                    _Placa_nft_W = TearOff.Placa_nft
                End If
                Return _Placa_nft_W
            End Get
        End Property

        Public ReadOnly Property UfPlaca_nft() As WhereParameter
            Get
                If _UfPlaca_nft_W Is Nothing Then
                    _UfPlaca_nft_W = TearOff.UfPlaca_nft
                End If
                Return _UfPlaca_nft_W
            End Get
        End Property

        Public ReadOnly Property Qtde_nft() As WhereParameter
            Get
                If _Qtde_nft_W Is Nothing Then
                    _Qtde_nft_W = TearOff.Qtde_nft
                End If
                Return _Qtde_nft_W
            End Get
        End Property

        Public ReadOnly Property Especie_nft() As WhereParameter
            Get
                If _Especie_nft_W Is Nothing Then
                    _Especie_nft_W = TearOff.Especie_nft
                End If
                Return _Especie_nft_W
            End Get
        End Property

        Public ReadOnly Property Marca_nft() As WhereParameter
            Get
                If _Marca_nft_W Is Nothing Then
                    _Marca_nft_W = TearOff.Marca_nft
                End If
                Return _Marca_nft_W
            End Get
        End Property

        Public ReadOnly Property Numero_nft() As WhereParameter
            Get
                If _Numero_nft_W Is Nothing Then
                    _Numero_nft_W = TearOff.Numero_nft
                End If
                Return _Numero_nft_W
            End Get
        End Property

        Public ReadOnly Property PesoBruto_nft() As WhereParameter
            Get
                If _PesoBruto_nft_W Is Nothing Then
                    _PesoBruto_nft_W = TearOff.PesoBruto_nft
                End If
                Return _PesoBruto_nft_W
            End Get
        End Property

        Public ReadOnly Property PesoLiquido_nft() As WhereParameter
            Get
                If _PesoLiquido_nft_W Is Nothing Then
                    _PesoLiquido_nft_W = TearOff.PesoLiquido_nft
                End If
                Return _PesoLiquido_nft_W
            End Get
        End Property

        Public ReadOnly Property NumNf_nft() As WhereParameter
            Get
                If _NumNf_nft_W Is Nothing Then
                    _NumNf_nft_W = TearOff.NumNf_nft
                End If
                Return _NumNf_nft_W
            End Get
        End Property

        ''' <summary>
        ''' Cached parameters, one per column. Nothing means the column has not been registered
        ''' since construction or the last WhereClauseReset.
        ''' </summary>
        Private _EmpresaNf_nft_W As WhereParameter = Nothing
        Private _CodPes_nft_W As WhereParameter = Nothing
        Private _Frete_nft_W As WhereParameter = Nothing
        Private _Placa_nft_W As WhereParameter = Nothing
        Private _UfPlaca_nft_W As WhereParameter = Nothing
        Private _Qtde_nft_W As WhereParameter = Nothing
        Private _Especie_nft_W As WhereParameter = Nothing
        Private _Marca_nft_W As WhereParameter = Nothing
        Private _Numero_nft_W As WhereParameter = Nothing
        Private _PesoBruto_nft_W As WhereParameter = Nothing
        Private _PesoLiquido_nft_W As WhereParameter = Nothing
        Private _NumNf_nft_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears both the local caches and the query's where parameters, and both steps are
        ''' needed. Flushing only the query would leave cached objects that are never registered
        ''' again on the next read. Clearing only the caches would leave the old parameters active
        ''' in the query.
        ''' </summary>
        Public Sub WhereClauseReset()
            _EmpresaNf_nft_W = Nothing
            _CodPes_nft_W = Nothing
            _Frete_nft_W = Nothing
            _Placa_nft_W = Nothing
            _UfPlaca_nft_W = Nothing
            _Qtde_nft_W = Nothing
            _Especie_nft_W = Nothing
            _Marca_nft_W = Nothing
            _Numero_nft_W = Nothing
            _PesoBruto_nft_W = Nothing
            _PesoLiquido_nft_W = Nothing
            _NumNf_nft_W = Nothing
            ' Runs after the caches are cleared, so once this method returns, the next read of any
            ' column property registers a fresh parameter.
            Me._entity.Query.FlushWhereParameters()
        End Sub

        ''' <summary>
        ''' Where passes the owning entity here. Every parameter registered through this clause goes
        ''' to that entity's Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' One tear-off per WhereClause, created on first use. Its properties do the actual
        ''' registration, and the cached column properties above call into it.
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

    Public Function LoadAll() As Boolean
        ' Loads every row of the table with no filter and returns the Boolean result of
        ' LoadFromSql unchanged.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

    ''' <summary>
    ''' The key is EmpresaNf_nft plus NumNf_nft, in that order, matching GetPrimaryKeyFields and the
    ''' parameters GetDeleteCommand appends. The ListDictionary maps each freshly built Parameter
    ''' object to its value.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal EmpresaNf_nft As Short, ByVal NumNf_nft As Integer) As Boolean
        Dim parameters As ListDictionary = New ListDictionary()
        parameters.Add(_NotasFiscaisTransporte.Parameters.EmpresaNf_nft, EmpresaNf_nft)
        parameters.Add(_NotasFiscaisTransporte.Parameters.NumNf_nft, NumNf_nft)
        ' The SQL text starts with whatever CriaDeclaracaoParametros returns for the two key
        ' parameters. The SELECT is appended after it, so both travel together to LoadFromSql
        ' along with the parameter dictionary.
        Dim _sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' The table name is bracketed here. The WHERE text comes from the base class's
        ' GetWherePrimaryKey rather than being written in this method.
        _sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(_sql, parameters)
    End Function

    Private _columnNamesCOM As NotasFiscaisTransporteColumnNames = Nothing
    Public Function ColumnNamesCOM() As NotasFiscaisTransporteColumnNames
        ' One NotasFiscaisTransporteColumnNames per entity, created on first call. It offers the
        ' column-name constants as instance properties for COM callers, which cannot read the
        ' Const members of ColumnNames.
        If _columnNamesCOM Is Nothing Then _columnNamesCOM = New NotasFiscaisTransporteColumnNames
        Return _columnNamesCOM
    End Function

    Public Overridable Property EmpresaNf_nft As Short
        Get
            ' The typed properties mirror the SqlDbType each column is given in Parameters:
            ' SmallInt maps to Short, Int to Integer, Float to Double and VarChar to String.
            ' Changing a column's type means changing it in both places.
            Return MyBase.GetShort(MyBase.GetField(fields._EmpresaNf_nft, ColumnNames.EmpresaNf_nft))
        End Get
        Set(ByVal Value As Short)
            ' Setters write through SetShort, SetInteger, SetDouble or SetString. These getters do
            ' no null check of their own, so when a column may be null, use IsColumnNull or the
            ' matching s_ property.
            MyBase.SetShort(MyBase.GetField(fields._EmpresaNf_nft, ColumnNames.EmpresaNf_nft), Value)
        End Set
    End Property

    Public Overridable Property CodPes_nft As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields._CodPes_nft, ColumnNames.CodPes_nft))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields._CodPes_nft, ColumnNames.CodPes_nft), Value)
        End Set
    End Property

    Public Overridable Property Frete_nft As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields._Frete_nft, ColumnNames.Frete_nft))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields._Frete_nft, ColumnNames.Frete_nft), Value)
        End Set
    End Property

    Public Overridable Property Placa_nft As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._Placa_nft, ColumnNames.Placa_nft))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._Placa_nft, ColumnNames.Placa_nft), Value)
        End Set
    End Property

    Public Overridable Property UfPlaca_nft As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._UfPlaca_nft, ColumnNames.UfPlaca_nft))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._UfPlaca_nft, ColumnNames.UfPlaca_nft), Value)
        End Set
    End Property

    Public Overridable Property Qtde_nft As Double
        Get
            ' Qtde_nft, PesoBruto_nft and PesoLiquido_nft are the three Double columns, matching
            ' their Float parameters.
            Return MyBase.GetDouble(MyBase.GetField(fields._Qtde_nft, ColumnNames.Qtde_nft))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields._Qtde_nft, ColumnNames.Qtde_nft), Value)
        End Set
    End Property

    Public Overridable Property Especie_nft As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._Especie_nft, ColumnNames.Especie_nft))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._Especie_nft, ColumnNames.Especie_nft), Value)
        End Set
    End Property

    Public Overridable Property Marca_nft As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._Marca_nft, ColumnNames.Marca_nft))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._Marca_nft, ColumnNames.Marca_nft), Value)
        End Set
    End Property

    Public Overridable Property Numero_nft As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._Numero_nft, ColumnNames.Numero_nft))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._Numero_nft, ColumnNames.Numero_nft), Value)
        End Set
    End Property

    Public Overridable Property PesoBruto_nft As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields._PesoBruto_nft, ColumnNames.PesoBruto_nft))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields._PesoBruto_nft, ColumnNames.PesoBruto_nft), Value)
        End Set
    End Property

    Public Overridable Property PesoLiquido_nft As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields._PesoLiquido_nft, ColumnNames.PesoLiquido_nft))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields._PesoLiquido_nft, ColumnNames.PesoLiquido_nft), Value)
        End Set
    End Property

    Public Overridable Property NumNf_nft As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields._NumNf_nft, ColumnNames.NumNf_nft))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields._NumNf_nft, ColumnNames.NumNf_nft), Value)
        End Set
    End Property

    ''' <summary>
    ''' The s_ properties give a string view of each column in which NULL and the empty string are
    ''' the same thing. Reading a null column returns String.Empty. Writing String.Empty sets the
    ''' column to NULL. Any other text is converted by the base class and then stored through the
    ''' typed setter.
    ''' </summary>
    Public Overridable Property s_EmpresaNf_nft As String
        Get
            If MyBase.IsColumnNull(ColumnNames.EmpresaNf_nft) Then
                Return String.Empty
            Else
                ' Reached only when the column is not null, so GetShortAsString never sees a null
                ' column through this path.
                Return MyBase.GetShortAsString(MyBase.GetField(fields._EmpresaNf_nft, ColumnNames.EmpresaNf_nft))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
            ' also makes the column NULL. Example: s_EmpresaNf_nft = Nothing and s_EmpresaNf_nft =
            ' "" both call SetColumnNull, and a later read returns "".
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.EmpresaNf_nft)
            Else
                ' Routes through the typed EmpresaNf_nft property, so any override of that
                ' property in a derived class also applies to string writes.
                Me.EmpresaNf_nft = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodPes_nft As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodPes_nft) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._CodPes_nft, ColumnNames.CodPes_nft))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodPes_nft)
            Else
                ' Conversion of the text to an Integer is left to SetIntegerAsString. Text it
                ' cannot convert is handled there, not in this setter.
                Me.CodPes_nft = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Frete_nft As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Frete_nft) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields._Frete_nft, ColumnNames.Frete_nft))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Frete_nft)
            Else
                Me.Frete_nft = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For string columns this means an empty string can only be written as NULL through
    ''' s_Placa_nft. The typed Placa_nft setter passes the value straight to SetString without this
    ''' check.
    ''' </summary>
    Public Overridable Property s_Placa_nft As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Placa_nft) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._Placa_nft, ColumnNames.Placa_nft))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Placa_nft)
            Else
                ' The text is passed through SetStringAsString before being assigned through the
                ' typed Placa_nft setter.
                Me.Placa_nft = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UfPlaca_nft As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UfPlaca_nft) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._UfPlaca_nft, ColumnNames.UfPlaca_nft))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UfPlaca_nft)
            Else
                Me.UfPlaca_nft = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Qtde_nft As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Qtde_nft) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields._Qtde_nft, ColumnNames.Qtde_nft))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Qtde_nft)
            Else
                ' Parsing of the text into a Double is left to SetDoubleAsString, so number
                ' formats are whatever that method accepts.
                Me.Qtde_nft = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Especie_nft As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Especie_nft) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._Especie_nft, ColumnNames.Especie_nft))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Especie_nft)
            Else
                Me.Especie_nft = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Marca_nft As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Marca_nft) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._Marca_nft, ColumnNames.Marca_nft))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Marca_nft)
            Else
                Me.Marca_nft = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Numero_nft As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Numero_nft) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._Numero_nft, ColumnNames.Numero_nft))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Numero_nft)
            Else
                Me.Numero_nft = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_PesoBruto_nft As String
        Get
            If MyBase.IsColumnNull(ColumnNames.PesoBruto_nft) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields._PesoBruto_nft, ColumnNames.PesoBruto_nft))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.PesoBruto_nft)
            Else
                Me.PesoBruto_nft = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_PesoLiquido_nft As String
        Get
            If MyBase.IsColumnNull(ColumnNames.PesoLiquido_nft) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields._PesoLiquido_nft, ColumnNames.PesoLiquido_nft))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.PesoLiquido_nft)
            Else
                ' Same path as the other Double columns: non-empty text is converted by
                ' SetDoubleAsString and then assigned through PesoLiquido_nft.
                Me.PesoLiquido_nft = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumNf_nft As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumNf_nft) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._NumNf_nft, ColumnNames.NumNf_nft))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumNf_nft)
            Else
                ' NumNf_nft is a key column, so writing "" here makes a key column NULL on the
                ' current row.
                Me.NumNf_nft = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public ReadOnly Property Where() As WhereClause
        Get
            ' Bound to Me on first read and then reused, so parameters cached by one query's
            ' filter remain for the next unless WhereClauseReset is called.
            If _whereClause Is Nothing Then _whereClause = New WhereClause(Me)
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Each Shared property builds a new Parameter on every read, named "@" plus the column name,
    ''' with its SqlDbType and size 0. Commands never share a parameter object, and each
    ''' LoadByPrimaryKey call uses fresh dictionary keys.
    ''' </summary>
    Public Class Parameters

        Public Shared ReadOnly Property EmpresaNf_nft As UAUADODB.Parameter
            Get
                ' The name without "@" must equal the column name. GetInsertCommand builds the
                ' INSERT column list by stripping "@" from these names.
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaNf_nft", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodPes_nft As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodPes_nft", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Frete_nft As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Frete_nft", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Placa_nft As UAUADODB.Parameter
            Get
                ' The VarChar columns are Placa_nft, UfPlaca_nft, Especie_nft, Marca_nft and
                ' Numero_nft, matching the String properties.
                Return UAUADODBUtil.CriaADODBAParameter("@Placa_nft", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UfPlaca_nft As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UfPlaca_nft", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Qtde_nft As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Qtde_nft", SqlDbType.Float, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Especie_nft As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Especie_nft", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Marca_nft As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Marca_nft", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Numero_nft As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Numero_nft", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PesoBruto_nft As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PesoBruto_nft", SqlDbType.Float, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PesoLiquido_nft As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PesoLiquido_nft", SqlDbType.Float, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumNf_nft As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumNf_nft", SqlDbType.Int, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Exposed to COM as a class, with instance properties that return the ColumnNames constants,
    ''' one per column.
    ''' </summary>
    <ComClass()> _
    Public Class NotasFiscaisTransporteColumnNames

        Public ReadOnly Property EmpresaNf_nft As String
            Get
                Return ColumnNames.EmpresaNf_nft
            End Get
        End Property

        Public ReadOnly Property CodPes_nft As String
            Get
                Return ColumnNames.CodPes_nft
            End Get
        End Property

        Public ReadOnly Property Frete_nft As String
            Get
                Return ColumnNames.Frete_nft
            End Get
        End Property

        Public ReadOnly Property Placa_nft As String
            Get
                Return ColumnNames.Placa_nft
            End Get
        End Property

        Public ReadOnly Property UfPlaca_nft As String
            Get
                Return ColumnNames.UfPlaca_nft
            End Get
        End Property

        Public ReadOnly Property Qtde_nft As String
            Get
                Return ColumnNames.Qtde_nft
            End Get
        End Property

        Public ReadOnly Property Especie_nft As String
            Get
                Return ColumnNames.Especie_nft
            End Get
        End Property

        Public ReadOnly Property Marca_nft As String
            Get
                Return ColumnNames.Marca_nft
            End Get
        End Property

        Public ReadOnly Property Numero_nft As String
            Get
                Return ColumnNames.Numero_nft
            End Get
        End Property

        Public ReadOnly Property PesoBruto_nft As String
            Get
                Return ColumnNames.PesoBruto_nft
            End Get
        End Property

        Public ReadOnly Property PesoLiquido_nft As String
            Get
                Return ColumnNames.PesoLiquido_nft
            End Get
        End Property

        Public ReadOnly Property NumNf_nft As String
            Get
                Return ColumnNames.NumNf_nft
            End Get
        End Property

    End Class

    ''' <summary>
    ''' The column names as constants, used by the typed properties, the s_ properties,
    ''' WhereParameter creation, AddNew and GetInfoData. These strings must match the table's column
    ''' names and the Parameters names without "@".
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const EmpresaNf_nft As String = "EmpresaNf_nft"
        Public Const CodPes_nft As String = "CodPes_nft"
        Public Const Frete_nft As String = "Frete_nft"
        Public Const Placa_nft As String = "Placa_nft"
        Public Const UfPlaca_nft As String = "UfPlaca_nft"
        Public Const Qtde_nft As String = "Qtde_nft"
        Public Const Especie_nft As String = "Especie_nft"
        Public Const Marca_nft As String = "Marca_nft"
        Public Const Numero_nft As String = "Numero_nft"
        Public Const PesoBruto_nft As String = "PesoBruto_nft"
        Public Const PesoLiquido_nft As String = "PesoLiquido_nft"
        Public Const NumNf_nft As String = "NumNf_nft"
    End Class

    ''' <summary>
    ''' One UAUADODB.Field slot per column, reached only through the private fields instance.
    ''' </summary>
    Private Class MyFields
        Public _EmpresaNf_nft As UAUADODB.Field
        Public _CodPes_nft As UAUADODB.Field
        Public _Frete_nft As UAUADODB.Field
        Public _Placa_nft As UAUADODB.Field
        Public _UfPlaca_nft As UAUADODB.Field
        Public _Qtde_nft As UAUADODB.Field
        Public _Especie_nft As UAUADODB.Field
        Public _Marca_nft As UAUADODB.Field
        Public _Numero_nft As UAUADODB.Field
        Public _PesoBruto_nft As UAUADODB.Field
        Public _PesoLiquido_nft As UAUADODB.Field
        Public _NumNf_nft As UAUADODB.Field
    End Class

    ''' <summary>
    ''' Builds an INSERT covering every parameter CreateParameters appends, twelve in all. The "?"
    ''' markers carry no names, so values bind by position, and the append order in CreateParameters
    ''' is the order the values bind.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim FieldNames As Text.StringBuilder = New Text.StringBuilder()
        Dim FieldValues As Text.StringBuilder = New Text.StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        For Each p As UAUADODB.Parameter In cmd.Parameters
            ' Strips "@" from each parameter name to get the bracketed column name. Example:
            ' "@Placa_nft" becomes "[Placa_nft],".
            FieldNames.Append("[" + p.Name.Replace("@", "") + "],")
            FieldValues.Append("?,")
        Next
        ' ToString(0, Length - 1) cuts the trailing comma from both lists. The length is never
        ' zero here because CreateParameters always appends twelve parameters.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})", Me.QuerySource, FieldNames.ToString(0, FieldNames.Length - 1), FieldValues.ToString(0, FieldValues.Length - 1))
        Return cmd
    End Function

    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        ' The UPDATE text comes from the base class's GetSQLUpdate, given the same twelve
        ' parameters in the same order as the INSERT.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Only the two key parameters are appended, in the same order as LoadByPrimaryKey and
        ' GetPrimaryKeyFields.
        cmd.Parameters.Append(Parameters.EmpresaNf_nft)
        cmd.Parameters.Append(Parameters.NumNf_nft)
        ' As in LoadByPrimaryKey, the command text starts with the output of
        ' CriaDeclaracaoParametros, and the DELETE is appended after it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' The single list of columns shared by insert and update. A new column must be added here, in
    ''' Parameters, ColumnNames, MyFields, the typed and s_ properties, AddNew and GetInfoData.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.EmpresaNf_nft)
        cmd.Parameters.Append(Parameters.CodPes_nft)
        cmd.Parameters.Append(Parameters.Frete_nft)
        cmd.Parameters.Append(Parameters.Placa_nft)
        cmd.Parameters.Append(Parameters.UfPlaca_nft)
        cmd.Parameters.Append(Parameters.Qtde_nft)
        cmd.Parameters.Append(Parameters.Especie_nft)
        cmd.Parameters.Append(Parameters.Marca_nft)
        cmd.Parameters.Append(Parameters.Numero_nft)
        cmd.Parameters.Append(Parameters.PesoBruto_nft)
        cmd.Parameters.Append(Parameters.PesoLiquido_nft)
        cmd.Parameters.Append(Parameters.NumNf_nft)
    End Sub

    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' These literals match ColumnNames.EmpresaNf_nft and ColumnNames.NumNf_nft, the key pair
        ' used by LoadByPrimaryKey and GetDeleteCommand.
        Return New String() {"EmpresaNf_nft", "NumNf_nft"}
    End Function

    Public Overloads Sub AddNew(ByVal objNotasFiscaisTransporteInfo As NotasFiscaisTransporteInfo)
        ' Starts a new row first, so every value below is written to that new row.
        ' objNotasFiscaisTransporteInfo must be an object, since its IsColumnNull is called for
        ' every column.
        MyBase.AddNew()
        ' A column that is null in the info object is set to NULL on the row rather than copied.
        ' Missing values stay NULL instead of becoming the zero or empty value of the typed
        ' property.
        If objNotasFiscaisTransporteInfo.IsColumnNull(ColumnNames.EmpresaNf_nft) Then
            Me.SetColumnNull(ColumnNames.EmpresaNf_nft)
        Else
            Me.EmpresaNf_nft = objNotasFiscaisTransporteInfo.EmpresaNf_nft
        End If
        If objNotasFiscaisTransporteInfo.IsColumnNull(ColumnNames.CodPes_nft) Then
            Me.SetColumnNull(ColumnNames.CodPes_nft)
        Else
            Me.CodPes_nft = objNotasFiscaisTransporteInfo.CodPes_nft
        End If
        If objNotasFiscaisTransporteInfo.IsColumnNull(ColumnNames.Frete_nft) Then
            Me.SetColumnNull(ColumnNames.Frete_nft)
        Else
            Me.Frete_nft = objNotasFiscaisTransporteInfo.Frete_nft
        End If
        If objNotasFiscaisTransporteInfo.IsColumnNull(ColumnNames.Placa_nft) Then
            Me.SetColumnNull(ColumnNames.Placa_nft)
        Else
            Me.Placa_nft = objNotasFiscaisTransporteInfo.Placa_nft
        End If
        If objNotasFiscaisTransporteInfo.IsColumnNull(ColumnNames.UfPlaca_nft) Then
            Me.SetColumnNull(ColumnNames.UfPlaca_nft)
        Else
            Me.UfPlaca_nft = objNotasFiscaisTransporteInfo.UfPlaca_nft
        End If
        If objNotasFiscaisTransporteInfo.IsColumnNull(ColumnNames.Qtde_nft) Then
            Me.SetColumnNull(ColumnNames.Qtde_nft)
        Else
            Me.Qtde_nft = objNotasFiscaisTransporteInfo.Qtde_nft
        End If
        If objNotasFiscaisTransporteInfo.IsColumnNull(ColumnNames.Especie_nft) Then
            Me.SetColumnNull(ColumnNames.Especie_nft)
        Else
            Me.Especie_nft = objNotasFiscaisTransporteInfo.Especie_nft
        End If
        If objNotasFiscaisTransporteInfo.IsColumnNull(ColumnNames.Marca_nft) Then
            Me.SetColumnNull(ColumnNames.Marca_nft)
        Else
            Me.Marca_nft = objNotasFiscaisTransporteInfo.Marca_nft
        End If
        If objNotasFiscaisTransporteInfo.IsColumnNull(ColumnNames.Numero_nft) Then
            Me.SetColumnNull(ColumnNames.Numero_nft)
        Else
            Me.Numero_nft = objNotasFiscaisTransporteInfo.Numero_nft
        End If
        If objNotasFiscaisTransporteInfo.IsColumnNull(ColumnNames.PesoBruto_nft) Then
            Me.SetColumnNull(ColumnNames.PesoBruto_nft)
        Else
            Me.PesoBruto_nft = objNotasFiscaisTransporteInfo.PesoBruto_nft
        End If
        If objNotasFiscaisTransporteInfo.IsColumnNull(ColumnNames.PesoLiquido_nft) Then
            Me.SetColumnNull(ColumnNames.PesoLiquido_nft)
        Else
            Me.PesoLiquido_nft = objNotasFiscaisTransporteInfo.PesoLiquido_nft
        End If
        If objNotasFiscaisTransporteInfo.IsColumnNull(ColumnNames.NumNf_nft) Then
            Me.SetColumnNull(ColumnNames.NumNf_nft)
        Else
            Me.NumNf_nft = objNotasFiscaisTransporteInfo.NumNf_nft
        End If
    End Sub

    Public Overloads Sub Insert(ByVal objNotasFiscaisTransporteInfo As NotasFiscaisTransporteInfo)
        ' Insert, Alter and Delete pass the info object to the base class unchanged. How it maps
        ' the object to a command is decided there.
        MyBase.Insert(objNotasFiscaisTransporteInfo)
    End Sub

    Public Overloads Sub Alter(ByVal objNotasFiscaisTransporteInfo As NotasFiscaisTransporteInfo)
        MyBase.Alter(objNotasFiscaisTransporteInfo)
    End Sub

    Public Overloads Sub Delete(ByVal objNotasFiscaisTransporteInfo As NotasFiscaisTransporteInfo)
        MyBase.Delete(objNotasFiscaisTransporteInfo)
    End Sub

    Public Function GetInfoData() As NotasFiscaisTransporteInfo
        ' A new info object is always returned, never Nothing. When there are no rows or EOF is
        ' true, nothing is copied into it.
        Dim objNotasFiscaisTransporteInfo As NotasFiscaisTransporteInfo = New NotasFiscaisTransporteInfo
        ' OrElse stops at RowCount = 0, so EOF is read only when rows exist. Example: RowCount 3
        ' and EOF False copies values, while RowCount 0 returns the untouched info object.
        If Not (Me.RowCount = 0 OrElse Me.EOF) Then
            ' Only non-null columns are copied. A null column keeps whatever default
            ' NotasFiscaisTransporteInfo gives it, and AddNew reads that back through the info
            ' object's own IsColumnNull.
            If Not Me.IsColumnNull(ColumnNames.EmpresaNf_nft) Then objNotasFiscaisTransporteInfo.EmpresaNf_nft = Me.EmpresaNf_nft
            If Not Me.IsColumnNull(ColumnNames.CodPes_nft) Then objNotasFiscaisTransporteInfo.CodPes_nft = Me.CodPes_nft
            If Not Me.IsColumnNull(ColumnNames.Frete_nft) Then objNotasFiscaisTransporteInfo.Frete_nft = Me.Frete_nft
            If Not Me.IsColumnNull(ColumnNames.Placa_nft) Then objNotasFiscaisTransporteInfo.Placa_nft = Me.Placa_nft
            If Not Me.IsColumnNull(ColumnNames.UfPlaca_nft) Then objNotasFiscaisTransporteInfo.UfPlaca_nft = Me.UfPlaca_nft
            If Not Me.IsColumnNull(ColumnNames.Qtde_nft) Then objNotasFiscaisTransporteInfo.Qtde_nft = Me.Qtde_nft
            If Not Me.IsColumnNull(ColumnNames.Especie_nft) Then objNotasFiscaisTransporteInfo.Especie_nft = Me.Especie_nft
            If Not Me.IsColumnNull(ColumnNames.Marca_nft) Then objNotasFiscaisTransporteInfo.Marca_nft = Me.Marca_nft
            If Not Me.IsColumnNull(ColumnNames.Numero_nft) Then objNotasFiscaisTransporteInfo.Numero_nft = Me.Numero_nft
            If Not Me.IsColumnNull(ColumnNames.PesoBruto_nft) Then objNotasFiscaisTransporteInfo.PesoBruto_nft = Me.PesoBruto_nft
            If Not Me.IsColumnNull(ColumnNames.PesoLiquido_nft) Then objNotasFiscaisTransporteInfo.PesoLiquido_nft = Me.PesoLiquido_nft
            If Not Me.IsColumnNull(ColumnNames.NumNf_nft) Then objNotasFiscaisTransporteInfo.NumNf_nft = Me.NumNf_nft
        End If
        Return objNotasFiscaisTransporteInfo
    End Function

End Class
