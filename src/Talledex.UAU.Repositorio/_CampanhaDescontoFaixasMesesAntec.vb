' Maps the CampanhaDescontoFaixasMesesAntec table onto the SqlClientEntity base. Rows are loaded
' by a plain or a key-filtered SELECT, then read and written through typed and string column
' properties, and saved through the INSERT, UPDATE and DELETE commands built by the overrides
' below. Num_cdfm is both the primary key and the identity, so inserts leave it out and read it
' back through an output parameter. Where, Aggregate and Joins each lazily create one helper that
' registers parameters on the entity's shared Query object, and their reset methods must clear
' that Query as well as their own cached parameters. The Info-based AddNew, Insert, Alter, Delete
' and GetInfoData methods move values between an Info object and the current row.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

Public MustInherit Class _CampanhaDescontoFaixasMesesAntec
    Inherits UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' One MyFields per entity caches an ADO Field slot for each column. Every typed property hands
    ''' its slot and its column name to GetField, so this object is shared by all the property
    ''' accessors of the instance.
    ''' </summary>
    Private fields As New MyFields()

    Public Sub New()
        ' QuerySource is the table name that every generated statement puts in brackets, and the
        ' Where helper registers its conditions under it. It has to be set here, before any load,
        ' query or command is built.
        Me.QuerySource = "CampanhaDescontoFaixasMesesAntec"
    End Sub

    Public Overrides Sub AddNew()
        ' Only delegates to the base. The Info overload further down is the one that looks up an
        ' existing row and fills in column values.
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        ' Nothing is passed as the parameter list because the statement has no placeholders, so
        ' the whole table is read with no filter.
        Dim params As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, params, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Num_cdfm As Long) As Boolean
        Dim params As New ListDictionary()
        Dim strWhere As String = ""
        params.Add(Parameters.Num_cdfm, Num_cdfm)
        ' The parameter text from CriaDeclaracaoParametros is placed in front of the SELECT, so
        ' the @Num_cdfm value added above travels with the statement.
        Dim sql As String = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(params)
        ' strWhere is still empty here, so this line only ends the text at WHERE. The key
        ' condition is appended in the LoadFromSql call, after GetWherePrimaryKey has filled
        ' strWhere. Moving that assignment below the call would send a SELECT that ends in a bare
        ' WHERE.
        sql = sql + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWhere
        strWhere = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sql + strWhere, params, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

#Region "Where Clause"
    ''' <summary>
    ''' Per-entity cache of one WhereParameter per column. The first read of a column property
    ''' registers a condition on the entity's Query. Later reads return that same object, so
    ''' repeated reads refer to one condition instead of adding more.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

#Region "TearOff's"
        ''' <summary>
        ''' Every read of a property here builds a new WhereParameter and registers it again, unlike
        ''' the cached properties of WhereClause. Reading TearOff.MesInicio_cdfm twice therefore
        ''' puts two separate MesInicio_cdfm conditions on the Query.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter


            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_cdfm() As WhereParameter
                Get
                    ' Each condition carries the column name, the parameter from Parameters and
                    ' Equal as its starting operand. It is registered under QuerySource as its
                    ' table, and the six properties below follow the same steps for their own
                    ' columns.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_cdfm, Parameters.Num_cdfm, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCd_cdfm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCd_cdfm, Parameters.NumCd_cdfm, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCdf_cdfm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCdf_cdfm, Parameters.NumCdf_cdfm, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoDesconto_cdfm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoDesconto_cdfm, Parameters.TipoDesconto_cdfm, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MesInicio_cdfm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.MesInicio_cdfm, Parameters.MesInicio_cdfm, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MesFinal_cdfm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.MesFinal_cdfm, Parameters.MesFinal_cdfm, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_cdfm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_cdfm, Parameters.Valor_cdfm, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Gives the tear-off access to the owning clause's _entity, which is where the
            ''' registered conditions end up.
            ''' </summary>
            Private _clause As WhereClause

        End Class
#End Region	'TearOff's

        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' Created once per WhereClause and reused by every cached property.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Both halves of the reset are needed. Clearing only the cache would leave the old
        ''' conditions on the Query. Flushing only the Query would leave cached parameters that
        ''' later reads return without registering them again, so those conditions would silently
        ''' drop out of the next query.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_cdfm_W = Nothing
            _NumCd_cdfm_W = Nothing
            _NumCdf_cdfm_W = Nothing
            _TipoDesconto_cdfm_W = Nothing
            _MesInicio_cdfm_W = Nothing
            _MesFinal_cdfm_W = Nothing
            _Valor_cdfm_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Fetched lazily through TearOff, and that first fetch is the only point where the
        ''' condition gets registered. The six properties below follow the same pattern.
        ''' </summary>
        Public ReadOnly Property Num_cdfm() As WhereParameter
            Get
                If _Num_cdfm_W Is Nothing Then
                    _Num_cdfm_W = TearOff.Num_cdfm
                End If
                Return _Num_cdfm_W
            End Get
        End Property

        Public ReadOnly Property NumCd_cdfm() As WhereParameter
            Get
                If _NumCd_cdfm_W Is Nothing Then
                    _NumCd_cdfm_W = TearOff.NumCd_cdfm
                End If
                Return _NumCd_cdfm_W
            End Get
        End Property

        Public ReadOnly Property NumCdf_cdfm() As WhereParameter
            Get
                If _NumCdf_cdfm_W Is Nothing Then
                    _NumCdf_cdfm_W = TearOff.NumCdf_cdfm
                End If
                Return _NumCdf_cdfm_W
            End Get
        End Property

        Public ReadOnly Property TipoDesconto_cdfm() As WhereParameter
            Get
                If _TipoDesconto_cdfm_W Is Nothing Then
                    _TipoDesconto_cdfm_W = TearOff.TipoDesconto_cdfm
                End If
                Return _TipoDesconto_cdfm_W
            End Get
        End Property

        Public ReadOnly Property MesInicio_cdfm() As WhereParameter
            Get
                If _MesInicio_cdfm_W Is Nothing Then
                    _MesInicio_cdfm_W = TearOff.MesInicio_cdfm
                End If
                Return _MesInicio_cdfm_W
            End Get
        End Property

        Public ReadOnly Property MesFinal_cdfm() As WhereParameter
            Get
                If _MesFinal_cdfm_W Is Nothing Then
                    _MesFinal_cdfm_W = TearOff.MesFinal_cdfm
                End If
                Return _MesFinal_cdfm_W
            End Get
        End Property

        Public ReadOnly Property Valor_cdfm() As WhereParameter
            Get
                If _Valor_cdfm_W Is Nothing Then
                    _Valor_cdfm_W = TearOff.Valor_cdfm
                End If
                Return _Valor_cdfm_W
            End Get
        End Property

        ''' <summary>
        ''' Each slot stays Nothing until its property is first read, and WhereClauseReset sets it
        ''' back to Nothing.
        ''' </summary>
        Private _Num_cdfm_W As WhereParameter = Nothing
        Private _NumCd_cdfm_W As WhereParameter = Nothing
        Private _NumCdf_cdfm_W As WhereParameter = Nothing
        Private _TipoDesconto_cdfm_W As WhereParameter = Nothing
        Private _MesInicio_cdfm_W As WhereParameter = Nothing
        Private _MesFinal_cdfm_W As WhereParameter = Nothing
        Private _Valor_cdfm_W As WhereParameter = Nothing

        ''' <summary>
        ''' Typed as BusinessEntity, so the clause reaches the entity only through its Query and
        ''' QuerySource.
        ''' </summary>
        Private _entity As BusinessEntity

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
    End Class

#End Region	'Where Clause

#Region "Aggregate Clause"
    ''' <summary>
    ''' Uses the same caching and reset scheme as WhereClause. The difference is that parameters go
    ''' to the Query's aggregate list and carry no table name or operand.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

#Region "TearOff's"
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter


            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_cdfm() As AggregateParameter
                Get
                    ' The local is named where but holds an AggregateParameter. Each read of a
                    ' tear-off property adds one more parameter to the Query's aggregate list.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_cdfm, Parameters.Num_cdfm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCd_cdfm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCd_cdfm, Parameters.NumCd_cdfm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCdf_cdfm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCdf_cdfm, Parameters.NumCdf_cdfm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoDesconto_cdfm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoDesconto_cdfm, Parameters.TipoDesconto_cdfm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MesInicio_cdfm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MesInicio_cdfm, Parameters.MesInicio_cdfm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MesFinal_cdfm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MesFinal_cdfm, Parameters.MesFinal_cdfm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_cdfm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_cdfm, Parameters.Valor_cdfm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
#End Region	'TearOff's

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' As in WhereClauseReset, the cached slots and the Query's aggregate list are cleared
        ''' together so the two cannot drift apart.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_cdfm_W = Nothing
            _NumCd_cdfm_W = Nothing
            _NumCdf_cdfm_W = Nothing
            _TipoDesconto_cdfm_W = Nothing
            _MesInicio_cdfm_W = Nothing
            _MesFinal_cdfm_W = Nothing
            _Valor_cdfm_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' A cached slot, so only the first read adds an aggregate parameter for this column.
        ''' </summary>
        Public ReadOnly Property Num_cdfm() As AggregateParameter
            Get
                If _Num_cdfm_W Is Nothing Then
                    _Num_cdfm_W = TearOff.Num_cdfm
                End If
                Return _Num_cdfm_W
            End Get
        End Property

        Public ReadOnly Property NumCd_cdfm() As AggregateParameter
            Get
                If _NumCd_cdfm_W Is Nothing Then
                    _NumCd_cdfm_W = TearOff.NumCd_cdfm
                End If
                Return _NumCd_cdfm_W
            End Get
        End Property

        Public ReadOnly Property NumCdf_cdfm() As AggregateParameter
            Get
                If _NumCdf_cdfm_W Is Nothing Then
                    _NumCdf_cdfm_W = TearOff.NumCdf_cdfm
                End If
                Return _NumCdf_cdfm_W
            End Get
        End Property

        Public ReadOnly Property TipoDesconto_cdfm() As AggregateParameter
            Get
                If _TipoDesconto_cdfm_W Is Nothing Then
                    _TipoDesconto_cdfm_W = TearOff.TipoDesconto_cdfm
                End If
                Return _TipoDesconto_cdfm_W
            End Get
        End Property

        Public ReadOnly Property MesInicio_cdfm() As AggregateParameter
            Get
                If _MesInicio_cdfm_W Is Nothing Then
                    _MesInicio_cdfm_W = TearOff.MesInicio_cdfm
                End If
                Return _MesInicio_cdfm_W
            End Get
        End Property

        Public ReadOnly Property MesFinal_cdfm() As AggregateParameter
            Get
                If _MesFinal_cdfm_W Is Nothing Then
                    _MesFinal_cdfm_W = TearOff.MesFinal_cdfm
                End If
                Return _MesFinal_cdfm_W
            End Get
        End Property

        Public ReadOnly Property Valor_cdfm() As AggregateParameter
            Get
                If _Valor_cdfm_W Is Nothing Then
                    _Valor_cdfm_W = TearOff.Valor_cdfm
                End If
                Return _Valor_cdfm_W
            End Get
        End Property

        Private _Num_cdfm_W As AggregateParameter = Nothing
        Private _NumCd_cdfm_W As AggregateParameter = Nothing
        Private _NumCdf_cdfm_W As AggregateParameter = Nothing
        Private _TipoDesconto_cdfm_W As AggregateParameter = Nothing
        Private _MesInicio_cdfm_W As AggregateParameter = Nothing
        Private _MesFinal_cdfm_W As AggregateParameter = Nothing
        Private _Valor_cdfm_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
    End Class

#End Region	'Aggregate Clause

#Region "QueryItem Class"
#End Region	'Query Item Class

#Region "QueryGroup Class"
#End Region	' Query Group

#Region "Parameters"

    ''' <summary>
    ''' Each read of one of these Shared properties calls CriaADODBAParameter again rather than
    ''' returning a stored object. Each parameter name is its column name with an @ prefix, which
    ''' GetInsertCommand relies on when it strips the @ to build the column list.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters
        Public Shared ReadOnly Property Num_cdfm As UAUADODB.Parameter
            Get
                ' BigInt matches the Long type of the Num_cdfm property and of LoadByPrimaryKey's
                ' argument. In the properties below, Int pairs with Integer properties and TinyInt
                ' with the Byte property.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_cdfm", System.Data.SqlDbType.BigInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumCd_cdfm As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumCd_cdfm", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumCdf_cdfm As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumCdf_cdfm", System.Data.SqlDbType.BigInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoDesconto_cdfm As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoDesconto_cdfm", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property MesInicio_cdfm As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@MesInicio_cdfm", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property MesFinal_cdfm As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@MesFinal_cdfm", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Valor_cdfm As UAUADODB.Parameter
            Get
                ' Valor_cdfm is the only parameter built through an overload that takes an ADO
                ' DataTypeEnum and two further numbers instead of a SqlDbType. It pairs with the
                ' Double property.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Valor_cdfm", UAUADODB.DataTypeEnum.adDouble, 18, CShort(15))
            End Get
        End Property

    End Class
#End Region	'Parameters

#Region "ColumnNames"

    ''' <summary>
    ''' COM clients read column names through an instance of this class, which ColumnNamesCOM
    ''' returns. Each property forwards to the matching constant in ColumnNames, so a name is
    ''' changed in one place only.
    ''' </summary>
    <ComClass()> _
    Public Class CampanhaDescontoFaixasMesesAntecColumnNames
        Public ReadOnly Property Num_cdfm() As String
            Get
                Return ColumnNames.Num_cdfm
            End Get
        End Property

        Public ReadOnly Property NumCd_cdfm() As String
            Get
                Return ColumnNames.NumCd_cdfm
            End Get
        End Property

        Public ReadOnly Property NumCdf_cdfm() As String
            Get
                Return ColumnNames.NumCdf_cdfm
            End Get
        End Property

        Public ReadOnly Property TipoDesconto_cdfm() As String
            Get
                Return ColumnNames.TipoDesconto_cdfm
            End Get
        End Property

        Public ReadOnly Property MesInicio_cdfm() As String
            Get
                Return ColumnNames.MesInicio_cdfm
            End Get
        End Property

        Public ReadOnly Property MesFinal_cdfm() As String
            Get
                Return ColumnNames.MesFinal_cdfm
            End Get
        End Property

        Public ReadOnly Property Valor_cdfm() As String
            Get
                Return ColumnNames.Valor_cdfm
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Parameters, WhereParameter, JoinCondition and the typed properties all key on these strings.
    ''' They go into bracketed SQL unchanged, so each must match the table's column name.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const Num_cdfm As String = "Num_cdfm"
        Public Const NumCd_cdfm As String = "NumCd_cdfm"
        Public Const NumCdf_cdfm As String = "NumCdf_cdfm"
        Public Const TipoDesconto_cdfm As String = "TipoDesconto_cdfm"
        Public Const MesInicio_cdfm As String = "MesInicio_cdfm"
        Public Const MesFinal_cdfm As String = "MesFinal_cdfm"
        Public Const Valor_cdfm As String = "Valor_cdfm"
    End Class

#End Region	'ColumnNames

#Region "Fields"

    ''' <summary>
    ''' Holds one ADO Field slot per column for GetField. Every slot starts as Nothing.
    ''' </summary>
    Private Class MyFields
        Private _Num_cdfm As UAUADODB.Field
        Private _NumCd_cdfm As UAUADODB.Field
        Private _NumCdf_cdfm As UAUADODB.Field
        Private _TipoDesconto_cdfm As UAUADODB.Field
        Private _MesInicio_cdfm As UAUADODB.Field
        Private _MesFinal_cdfm As UAUADODB.Field
        Private _Valor_cdfm As UAUADODB.Field

        Public Property Num_cdfm() As UAUADODB.Field
            Get
                Return _Num_cdfm
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Num_cdfm = Value
            End Set
        End Property

        Public Property NumCd_cdfm() As UAUADODB.Field
            Get
                Return _NumCd_cdfm
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumCd_cdfm = Value
            End Set
        End Property

        Public Property NumCdf_cdfm() As UAUADODB.Field
            Get
                Return _NumCdf_cdfm
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumCdf_cdfm = Value
            End Set
        End Property

        Public Property TipoDesconto_cdfm() As UAUADODB.Field
            Get
                Return _TipoDesconto_cdfm
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _TipoDesconto_cdfm = Value
            End Set
        End Property

        Public Property MesInicio_cdfm() As UAUADODB.Field
            Get
                Return _MesInicio_cdfm
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _MesInicio_cdfm = Value
            End Set
        End Property

        Public Property MesFinal_cdfm() As UAUADODB.Field
            Get
                Return _MesFinal_cdfm
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _MesFinal_cdfm = Value
            End Set
        End Property

        Public Property Valor_cdfm() As UAUADODB.Field
            Get
                Return _Valor_cdfm
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Valor_cdfm = Value
            End Set
        End Property
    End Class

#End Region	'Fields

#Region "Properties"

    Public Overridable Property Num_cdfm As Long
        Get
            ' Typed access goes through GetField with the cached slot and the column name,
            ' followed by GetLong or SetLong. The value belongs to whichever row the cursor is on,
            ' which is why GetInfoData checks EOF and BOF before reading.
            Return MyBase.GetLong(MyBase.GetField(fields.Num_cdfm, ColumnNames.Num_cdfm))
        End Get
        Set(ByVal Value As Long)
            MyBase.SetLong(MyBase.GetField(fields.Num_cdfm, ColumnNames.Num_cdfm), Value)
        End Set
    End Property

    Public Overridable Property NumCd_cdfm As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCd_cdfm, ColumnNames.NumCd_cdfm))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumCd_cdfm, ColumnNames.NumCd_cdfm), Value)
        End Set
    End Property

    Public Overridable Property NumCdf_cdfm As Long
        Get
            Return MyBase.GetLong(MyBase.GetField(fields.NumCdf_cdfm, ColumnNames.NumCdf_cdfm))
        End Get
        Set(ByVal Value As Long)
            MyBase.SetLong(MyBase.GetField(fields.NumCdf_cdfm, ColumnNames.NumCdf_cdfm), Value)
        End Set
    End Property

    Public Overridable Property TipoDesconto_cdfm As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoDesconto_cdfm, ColumnNames.TipoDesconto_cdfm))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoDesconto_cdfm, ColumnNames.TipoDesconto_cdfm), Value)
        End Set
    End Property

    Public Overridable Property MesInicio_cdfm As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.MesInicio_cdfm, ColumnNames.MesInicio_cdfm))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.MesInicio_cdfm, ColumnNames.MesInicio_cdfm), Value)
        End Set
    End Property

    Public Overridable Property MesFinal_cdfm As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.MesFinal_cdfm, ColumnNames.MesFinal_cdfm))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.MesFinal_cdfm, ColumnNames.MesFinal_cdfm), Value)
        End Set
    End Property

    Public Overridable Property Valor_cdfm As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Valor_cdfm, ColumnNames.Valor_cdfm))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Valor_cdfm, ColumnNames.Valor_cdfm), Value)
        End Set
    End Property

    ''' <summary>
    ''' The string form maps null and empty both ways. A null column reads as String.Empty, and
    ''' assigning String.Empty sets the column to null. VB's string = treats Nothing as empty, so
    ''' assigning Nothing also nulls the column. Any other text goes through SetLongAsString and the
    ''' result is stored through Num_cdfm.
    ''' </summary>
    Public Overridable Property s_Num_cdfm As String
        Get
            If Me.IsColumnNull(ColumnNames.Num_cdfm) Then
                Return String.Empty
            Else
                Return MyBase.GetLongAsString(MyBase.GetField(fields.Num_cdfm, ColumnNames.Num_cdfm))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Num_cdfm)
            Else
                Me.Num_cdfm = MyBase.SetLongAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the same null-and-empty mapping as s_Num_cdfm, through the Integer helpers. The
    ''' string properties below repeat it with the helpers that match each column's type.
    ''' </summary>
    Public Overridable Property s_NumCd_cdfm As String
        Get
            If Me.IsColumnNull(ColumnNames.NumCd_cdfm) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCd_cdfm, ColumnNames.NumCd_cdfm))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumCd_cdfm)
            Else
                Me.NumCd_cdfm = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumCdf_cdfm As String
        Get
            If Me.IsColumnNull(ColumnNames.NumCdf_cdfm) Then
                Return String.Empty
            Else
                Return MyBase.GetLongAsString(MyBase.GetField(fields.NumCdf_cdfm, ColumnNames.NumCdf_cdfm))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumCdf_cdfm)
            Else
                Me.NumCdf_cdfm = MyBase.SetLongAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoDesconto_cdfm As String
        Get
            If Me.IsColumnNull(ColumnNames.TipoDesconto_cdfm) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoDesconto_cdfm, ColumnNames.TipoDesconto_cdfm))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.TipoDesconto_cdfm)
            Else
                Me.TipoDesconto_cdfm = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_MesInicio_cdfm As String
        Get
            If Me.IsColumnNull(ColumnNames.MesInicio_cdfm) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.MesInicio_cdfm, ColumnNames.MesInicio_cdfm))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.MesInicio_cdfm)
            Else
                Me.MesInicio_cdfm = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_MesFinal_cdfm As String
        Get
            If Me.IsColumnNull(ColumnNames.MesFinal_cdfm) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.MesFinal_cdfm, ColumnNames.MesFinal_cdfm))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.MesFinal_cdfm)
            Else
                Me.MesFinal_cdfm = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Valor_cdfm As String
        Get
            If Me.IsColumnNull(ColumnNames.Valor_cdfm) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor_cdfm, ColumnNames.Valor_cdfm))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Valor_cdfm)
            Else
                Me.Valor_cdfm = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

#End Region	'Properties

    ''' <summary>
    ''' Created on first use with Me as its entity and kept for the life of the entity, so no second
    ''' WhereClause is ever made. WhereClauseReset is therefore the way to drop earlier conditions.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return Me._whereClause
        End Get
    End Property

    ''' <summary>
    ''' Created lazily once per entity, like Where, and cleared with AggregateClauseReset rather
    ''' than being replaced.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return Me._aggregateClause
        End Get
    End Property

    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        ' Create the SQL command 
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim strInsert As New System.Text.StringBuilder()
        Dim strValues As New System.Text.StringBuilder
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' CreateParameters appends all seven parameters with Num_cdfm last. That order is what
        ' lines the placeholders up below.
        Me.CreateParameters(cmd)

        For Each p As UAUADODB.Parameter In cmd.Parameters

            ' Every parameter except the key becomes a bracketed column and a ? placeholder. The
            ' six value columns give
            ' [NumCd_cdfm],[NumCdf_cdfm],[TipoDesconto_cdfm],[MesInicio_cdfm],[MesFinal_cdfm],[Valor_cdfm],
            ' and ?,?,?,?,?,?.
            If p.Name <> Parameters.Num_cdfm.Name Then
                strInsert.Append("[")
                strInsert.Append(p.Name.Replace("@", ""))
                strInsert.Append("],")
                strValues.Append("?,")
            End If

        Next

        Dim myParam As New UAUADODB.ParameterClass()
        ' Num_cdfm becomes an output parameter because its value comes from the database and not
        ' from the row being inserted.
        cmd.Parameters(Parameters.Num_cdfm.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
        ' ToString(0, Length - 1) drops the trailing comma from both lists. ADO binds ?
        ' placeholders by position, so the first six parameters fill VALUES in CreateParameters
        ' order. The final ? binds to Num_cdfm, which receives SCOPE_IDENTITY(), the identity
        ' produced by this INSERT. If Num_cdfm were not last, the new key and the column values
        ' would be bound to the wrong placeholders.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, _
            strInsert.ToString(0, strInsert.Length - 1), _
            strValues.ToString(0, strValues.Length - 1), "?")
        Return cmd

    End Function

    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        ' Create the SQL command 
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Uses the same seven parameters, in the same order as the insert. GetSQLUpdate in the
        ' base builds the statement text from that collection.
        Me.CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim str As New System.Text.StringBuilder()

        ' Create the SQL command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Only the key parameter is appended. This matches GetPrimaryKeyFields, which lists
        ' Num_cdfm alone, for the WHERE text returned by GetWherePrimaryKey.
        cmd.Parameters.Append(Parameters.Num_cdfm)
        cmd.CommandText = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The DELETE is appended after the parameter text with +=, the same layout
        ' LoadByPrimaryKey uses for its SELECT.
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()


        Return cmd

    End Function

    ''' <summary>
    ''' The order is part of the contract, because GetInsertCommand needs Num_cdfm as the last
    ''' parameter. A new column gets its parameter added before Num_cdfm, plus matching entries in
    ''' Parameters, ColumnNames, MyFields and the properties.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.NumCd_cdfm)
        cmd.Parameters.Append(Parameters.NumCdf_cdfm)
        cmd.Parameters.Append(Parameters.TipoDesconto_cdfm)
        cmd.Parameters.Append(Parameters.MesInicio_cdfm)
        cmd.Parameters.Append(Parameters.MesFinal_cdfm)
        cmd.Parameters.Append(Parameters.Valor_cdfm)
        cmd.Parameters.Append(Parameters.Num_cdfm)

    End Sub

    Protected Overrides Function GetPrimaryKeyFields() As String()

        ' Num_cdfm is the only key column, and GetIdentityField names the same column. Because key
        ' and identity are one column, the insert leaves it out of its column list.
        Return New String() {ColumnNames.Num_cdfm}

    End Function

    Protected Overrides Function GetIdentityField() As String
        Return ColumnNames.Num_cdfm
    End Function

#Region "COM Objects"
    ''' <summary>
    ''' Positions the cursor by rewinding and stepping forward, so the cost grows with Index.
    ''' With RowCount 5, Item(2) moves twice and lands on the third row. Item(0) or any negative
    ''' index stays on the first row. Item(5) or higher moves four times and leaves the cursor
    ''' on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' On an empty set every index takes this branch. The loop 0 To -2 does not run, so only
        ' Rewind happens.
        If Index >= Me.RowCount Then

            Me.Rewind()
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            Me.Rewind()
        Else
            Me.Rewind()
            For i As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        End If

    End Sub

    Public Function ColumnNamesCOM() As CampanhaDescontoFaixasMesesAntecColumnNames
        ' A Static local in an instance method is kept per entity instance. Each entity therefore
        ' builds one column-names object on the first call and returns that same object
        ' afterwards.
        Static fi As CampanhaDescontoFaixasMesesAntecColumnNames
        If fi Is Nothing Then
            fi = New CampanhaDescontoFaixasMesesAntecColumnNames
        End If

        Return fi
    End Function
#End Region	'COM Objects

#Region "1:1 Properties"
#End Region	'1:1 Properties

#Region "Where Clause"
    Private _whereClause As WhereClause = Nothing
#End Region	'Where Clause

#Region "Aggregate Clause"
    Private _aggregateClause As AggregateClause = Nothing
#End Region	'Aggregate Clause

#Region "Fill Methods"
#End Region	' Fill Methods

#Region "Helper Methods"


#Region "JOINER"



#Region "JoinClause"
    ''' <summary>
    ''' Wraps one JoinParameter held in the entity's Joins list. Result columns and join conditions
    ''' added here go straight into that JoinParameter, so apart from cached references a JoinClause
    ''' keeps no state of its own.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the parameter's conditions and the cached references together. If the cache were
        ''' kept, its properties would keep returning conditions that are no longer in
        ''' JoinConditions. They would also not be added back, because TearOff is read only when a
        ''' slot is Nothing.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_cdfm_J = Nothing
            Me._NumCd_cdfm_J = Nothing
            Me._NumCdf_cdfm_J = Nothing
            Me._TipoDesconto_cdfm_J = Nothing
            Me._MesInicio_cdfm_J = Nothing
            Me._MesFinal_cdfm_J = Nothing
            Me._Valor_cdfm_J = Nothing
        End Sub


        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim JoinCondition As JoinCondition
            Dim FromTable As String
            If FromJoinClause Is Nothing Then
                FromTable = ColumnParameter.Name.Replace("@", "")
            Else
                FromTable = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If
            ' An existing condition under that key is returned as it is. A repeated call therefore
            ' never adds a duplicate, and its Operand argument is ignored in that case.
            If Me._joinparameter.JoinConditions.ContainsKey(FromTable) Then
                JoinCondition = Me._joinparameter.JoinConditions(FromTable)
            Else
                ' Unlike the tear-off properties, a condition made here passes Nothing as its last
                ' argument instead of the table name.
                JoinCondition = New JoinCondition(FromTable, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(JoinCondition)
            End If

            Return JoinCondition
        End Function

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                ' Built on first use around this clause's JoinParameter and reused by every cached
                ' property.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

#Region "TearOffJoinParameter class"

        ''' <summary>
        ''' Each property first looks up its column name in JoinConditions and only creates and adds
        ''' a condition when none is found. Unlike the where tear-off, repeated reads therefore
        ''' return one shared condition.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter
            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_cdfm() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_cdfm) Then
                        where = Me._clause.JoinConditions(ColumnNames.Num_cdfm)
                    Else
                        ' The condition is keyed by the bare column name and uses Equal as its
                        ' operand and the table name as its last argument. The six properties
                        ' below do the same for their own columns.
                        where = New JoinCondition(ColumnNames.Num_cdfm, Parameters.Num_cdfm, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDescontoFaixasMesesAntec")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCd_cdfm() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCd_cdfm) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumCd_cdfm)
                    Else
                        where = New JoinCondition(ColumnNames.NumCd_cdfm, Parameters.NumCd_cdfm, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDescontoFaixasMesesAntec")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCdf_cdfm() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCdf_cdfm) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumCdf_cdfm)
                    Else
                        where = New JoinCondition(ColumnNames.NumCdf_cdfm, Parameters.NumCdf_cdfm, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDescontoFaixasMesesAntec")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoDesconto_cdfm() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoDesconto_cdfm) Then
                        where = Me._clause.JoinConditions(ColumnNames.TipoDesconto_cdfm)
                    Else
                        where = New JoinCondition(ColumnNames.TipoDesconto_cdfm, Parameters.TipoDesconto_cdfm, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDescontoFaixasMesesAntec")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property MesInicio_cdfm() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.MesInicio_cdfm) Then
                        where = Me._clause.JoinConditions(ColumnNames.MesInicio_cdfm)
                    Else
                        where = New JoinCondition(ColumnNames.MesInicio_cdfm, Parameters.MesInicio_cdfm, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDescontoFaixasMesesAntec")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property MesFinal_cdfm() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.MesFinal_cdfm) Then
                        where = Me._clause.JoinConditions(ColumnNames.MesFinal_cdfm)
                    Else
                        where = New JoinCondition(ColumnNames.MesFinal_cdfm, Parameters.MesFinal_cdfm, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDescontoFaixasMesesAntec")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_cdfm() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Valor_cdfm) Then
                        where = Me._clause.JoinConditions(ColumnNames.Valor_cdfm)
                    Else
                        where = New JoinCondition(ColumnNames.Valor_cdfm, Parameters.Valor_cdfm, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDescontoFaixasMesesAntec")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Holds the JoinParameter itself, not a JoinClause, even though it is named _clause.
            ''' </summary>
            Private _clause As Talledex.UAU.DAL.JoinParameter
        End Class
#End Region	'TearOffJoinParameter class

        Private _tearOff As TearOffJoinParameter


        Public ReadOnly Property Num_cdfm() As JoinCondition
            Get
                ' Cached per JoinClause instance. The Joins indexer builds a new JoinClause on
                ' every read, so this cache lasts only while the caller keeps that instance. The
                ' lookup in TearOff still keeps conditions unique across instances.
                If _Num_cdfm_J Is Nothing Then
                    _Num_cdfm_J = TearOff.Num_cdfm
                End If

                Return _Num_cdfm_J
            End Get
        End Property

        Public ReadOnly Property NumCd_cdfm() As JoinCondition
            Get
                If _NumCd_cdfm_J Is Nothing Then
                    _NumCd_cdfm_J = TearOff.NumCd_cdfm
                End If

                Return _NumCd_cdfm_J
            End Get
        End Property

        Public ReadOnly Property NumCdf_cdfm() As JoinCondition
            Get
                If _NumCdf_cdfm_J Is Nothing Then
                    _NumCdf_cdfm_J = TearOff.NumCdf_cdfm
                End If

                Return _NumCdf_cdfm_J
            End Get
        End Property

        Public ReadOnly Property TipoDesconto_cdfm() As JoinCondition
            Get
                If _TipoDesconto_cdfm_J Is Nothing Then
                    _TipoDesconto_cdfm_J = TearOff.TipoDesconto_cdfm
                End If

                Return _TipoDesconto_cdfm_J
            End Get
        End Property

        Public ReadOnly Property MesInicio_cdfm() As JoinCondition
            Get
                If _MesInicio_cdfm_J Is Nothing Then
                    _MesInicio_cdfm_J = TearOff.MesInicio_cdfm
                End If

                Return _MesInicio_cdfm_J
            End Get
        End Property

        Public ReadOnly Property MesFinal_cdfm() As JoinCondition
            Get
                If _MesFinal_cdfm_J Is Nothing Then
                    _MesFinal_cdfm_J = TearOff.MesFinal_cdfm
                End If

                Return _MesFinal_cdfm_J
            End Get
        End Property

        Public ReadOnly Property Valor_cdfm() As JoinCondition
            Get
                If _Valor_cdfm_J Is Nothing Then
                    _Valor_cdfm_J = TearOff.Valor_cdfm
                End If

                Return _Valor_cdfm_J
            End Get
        End Property

        ''' <summary>
        ''' These slots are set back to Nothing by ClearJoinConditions together with the conditions
        ''' they refer to.
        ''' </summary>
        Private _Num_cdfm_J As JoinCondition = Nothing
        Private _NumCd_cdfm_J As JoinCondition = Nothing
        Private _NumCdf_cdfm_J As JoinCondition = Nothing
        Private _TipoDesconto_cdfm_J As JoinCondition = Nothing
        Private _MesInicio_cdfm_J As JoinCondition = Nothing
        Private _MesFinal_cdfm_J As JoinCondition = Nothing
        Private _Valor_cdfm_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter

    End Class

#End Region	'JoinClause

#Region "JoinsProxy"
    ''' <summary>
    ''' Indexes joins by alias over the base join list.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        Default Public ReadOnly Property [Self](ByVal JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    ' DirectCast to the base type selects the inherited indexer rather than this
                    ' Default property, which would otherwise call itself. Each read wraps the
                    ' stored JoinParameter in a new JoinClause. An unknown alias gives Nothing, so
                    ' callers must check the result before chaining on it.
                    Return New JoinClause(DirectCast(Me, Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter)(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class
#End Region	'JoinsProxy

#Region "JoinsProxy"

    Private _joins As JoinsProxy = Nothing

    Public ReadOnly Property Joins As JoinsProxy
        Get
            ' Created on first read and handed to Query.SetJoins once, so joins added through this
            ' list are the ones the Query holds.
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                Me.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

#End Region	'JoinsProxy

#End Region	'JOINER


#End Region	'Helper Methods

#Region "Validacao de Dados"

    ''' <summary>
    ''' Runs before every Info-based AddNew, Insert and Alter. Throw with no argument rethrows with
    ''' the original stack trace, so callers see the exception from ValidaDadosNotNull unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objCampanhaDescontoFaixasMesesAntecInfo As CampanhaDescontoFaixasMesesAntecInfo)
        Try
            ' Checar por VAZIOS/NOTHING em campos NOT NULL 
            ValidaDadosNotNull(objCampanhaDescontoFaixasMesesAntecInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_cdfm As Long)
        Try
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDadosNotNull(ByVal objCampanhaDescontoFaixasMesesAntecInfo As CampanhaDescontoFaixasMesesAntecInfo)
        Dim msg As String = ""
        Try
            If msg <> "" Then
                Throw New ExceptionValoresInvalidos("", msg)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Alteracao de Dados"

    Public Overloads Sub AddNew(ByVal objCampanhaDescontoFaixasMesesAntecInfo As CampanhaDescontoFaixasMesesAntecInfo)
        Try
            Me.ValidaDados(objCampanhaDescontoFaixasMesesAntecInfo)
            ' verificar se o Primary row jah existe.
            ' Caso faltem campos na Primary Key, isto serah verificado
            ' por FindByPrimaryKey().
            If Me.RowCount Then
                FindByPrimaryKey(objCampanhaDescontoFaixasMesesAntecInfo)
                ' se existir, o DefaultView.Eof sempre serah 0 (zero)
                ' ispso muda o estado do Recordset de 
                ' adRsEOF = True E adRsBOF = True, para
                ' adRsEOF = True E adRsBOF = False,
                ' mudando de UnchangedEntity para AddedEntity.
                ' Ou seja, o comando abaixo nao executa, EXCETO se o Primary Key nao for
                ' encontrado.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Num_cdfm is not copied because it is the identity that the database fills on insert.
            ' Above, it only served to find an existing row.
            Me.NumCd_cdfm = objCampanhaDescontoFaixasMesesAntecInfo.NumCd_cdfm
            Me.NumCdf_cdfm = objCampanhaDescontoFaixasMesesAntecInfo.NumCdf_cdfm
            Me.TipoDesconto_cdfm = objCampanhaDescontoFaixasMesesAntecInfo.TipoDesconto_cdfm
            Me.MesInicio_cdfm = objCampanhaDescontoFaixasMesesAntecInfo.MesInicio_cdfm
            Me.MesFinal_cdfm = objCampanhaDescontoFaixasMesesAntecInfo.MesFinal_cdfm
            Me.Valor_cdfm = objCampanhaDescontoFaixasMesesAntecInfo.Valor_cdfm
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function Insert(ByVal objCampanhaDescontoFaixasMesesAntecInfo As CampanhaDescontoFaixasMesesAntecInfo) As Integer
        Try
            Me.ValidaDados(objCampanhaDescontoFaixasMesesAntecInfo)
            ' nao verificar se o Primary row jah existe.
            ' Vai gerar outro registro identico (pois o ID sera distinto).
            MyBase.Insert(objCampanhaDescontoFaixasMesesAntecInfo)
            ' Returns the Num_cdfm value the Info holds after MyBase.Insert. The Long is narrowed
            ' to the Integer return type, so a value above 2,147,483,647 raises an
            ' OverflowException.
            Return objCampanhaDescontoFaixasMesesAntecInfo.Num_cdfm
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub Alter(ByVal objCampanhaDescontoFaixasMesesAntecInfo As CampanhaDescontoFaixasMesesAntecInfo)
        Try
            ' assume-se que o Primary key jah foi 'carregado' corretamente, 
            ' entao nao checarah por FindByPrimaryKey()
            ' somente efetuar uma atualizadoa dos dados:
            Me.ValidaDados(objCampanhaDescontoFaixasMesesAntecInfo)
            ' Validation runs before the base call, so an exception from ValidaDados stops the
            ' call before any data is changed.
            MyBase.Alter(objCampanhaDescontoFaixasMesesAntecInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal Num_cdfm As Long)
        Try
            Me.ValidaDELETE(Num_cdfm)
            Dim Info As CampanhaDescontoFaixasMesesAntecInfo = New CampanhaDescontoFaixasMesesAntecInfo
            ' Only the key is set on this Info. The Info overload reads nothing else from it here
            ' apart from what it passes on to MyBase.Delete.
            Info.Num_cdfm = Num_cdfm

            Me.Delete(Info)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    Public Sub Delete(ByVal objCampanhaDescontoFaixasMesesAntecInfo As CampanhaDescontoFaixasMesesAntecInfo)
        Dim objCampanhaDescontoFaixasMesesAntec As New CampanhaDescontoFaixasMesesAntec()
        Try
            Me.ValidaDELETE(objCampanhaDescontoFaixasMesesAntecInfo.Num_cdfm)
            ' MyBase.Delete runs first. The block below then removes the same key from the rows
            ' already loaded in this entity, so the loaded set stays in step with it.
            MyBase.Delete(objCampanhaDescontoFaixasMesesAntecInfo)

            ' verificar se o Primary key EXISTE.
            ' isso eh feito para se manter
            ' o estado do Recordset CORRETAMENTE para as chamadas 
            ' Me.DefaultView.EOP, Me.DefaultView.EOF, Me.DefaultView.Delete(), etc!
            If Me.RowCount Then
                ' ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro bracket the search, so the
                ' caller's cursor position and filter survive the move made by FindByPrimaryKey.
                ' An exception between the two skips the restore.
                Me.ArmazenarPosicaoEFiltro()
                ' soh vai localizar se todos os fields que formam a PK estiverem filled...
                Dim myInfo As CampanhaDescontoFaixasMesesAntecInfo = New CampanhaDescontoFaixasMesesAntecInfo
                ' A fresh Info holding only the key is used for the search instead of the caller's
                ' object.
                myInfo.Num_cdfm = objCampanhaDescontoFaixasMesesAntecInfo.Num_cdfm
                Me.FindByPrimaryKey(myInfo)
                ' When the key is not among the loaded rows, EOF is true and nothing local
                ' changes.
                If Not Me.DefaultView.EOF Then
                    ' MUDA DE ESTADO de Recordset para dnUnchaned
                    ' PARA dnDeletedEntity
                    Me.DefaultView.Delete()
                    ' MUDA DE ESTADO de Recordset para dnDetachedEntity.
                    Me.AcceptChanges()
                End If
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub


#End Region

#Region "Obtencao de Dados"

    ''' <summary>
    ''' Returns a new Info on each call. With no current row (EOF or BOF true) it gives an Info
    ''' with default values. A current row has its seven columns copied.
    ''' </summary>
    Public Function GetInfoData() As CampanhaDescontoFaixasMesesAntecInfo
        Dim Info As CampanhaDescontoFaixasMesesAntecInfo = New CampanhaDescontoFaixasMesesAntecInfo
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            Info.Num_cdfm = Me.Num_cdfm
            Info.NumCd_cdfm = Me.NumCd_cdfm
            Info.NumCdf_cdfm = Me.NumCdf_cdfm
            Info.TipoDesconto_cdfm = Me.TipoDesconto_cdfm
            Info.MesInicio_cdfm = Me.MesInicio_cdfm
            Info.MesFinal_cdfm = Me.MesFinal_cdfm
            Info.Valor_cdfm = Me.Valor_cdfm
        End If
        Return Info
    End Function

#End Region

End Class
