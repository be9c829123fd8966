' Gives code a typed view of the ProcessoESocial table on top of SqlClientEntity. The load methods
' fill the base recordset, and the typed and s_ properties read or write columns of the current
' row through GetField. Where, Aggregate and Joins collect conditions on the shared base Query
' object; Where and Aggregate cache what they hand out until their reset methods clear both the
' cache and the Query list. Insert, Alter and AddNew check the required columns of a
' ProcessoESocialInfo first. The overridden command builders produce the insert, update and delete
' SQL, and they depend on CreateParameters appending Numero_proce last.
Imports System
Imports System.Data
Imports System.Collections.Specialized
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB

''' <summary>
''' Declared MustInherit, so it is used through a subclass. Every member that builds SQL or
''' registers a where condition reads the table name from QuerySource, which the constructor fills.
''' The join tear-offs are the exception and pass the literal name "ProcessoESocial", so a change of
''' table name has to be made in both places.
''' </summary>
Public MustInherit Class _ProcessoESocial
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one UAUADODB.Field slot per column. Each typed property passes its slot together with
    ''' the column name to GetField, so the slot and the ColumnNames constant for a column always
    ''' travel as a pair. It is created with the instance, so it is never Nothing when a property
    ''' runs.
    ''' </summary>
    Private fields As MyFields = New MyFields
    ''' <summary>
    ''' Backing store for ColumnNamesCOM; stays Nothing until that method is first called and is
    ''' then reused for the life of the entity.
    ''' </summary>
    Private _columnNamesCOM As ProcessoESocialColumnNames

    Public Sub New()
        ' Sets the table name that LoadAll, LoadByPrimaryKey, the insert, update and delete
        ' commands and the where registrations all read at call time. A subclass that points at
        ' another source has to change it before any of those run.
        Me.QuerySource = "ProcessoESocial"
    End Sub

    ''' <summary>
    ''' Declared Overloads Overrides because this class also adds AddNew(ProcessoESocialInfo); both
    ''' signatures stay callable. This one forwards to the base row creation with no column values
    ''' set.
    ''' </summary>
    Public Overloads Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        Dim listParams As ListDictionary = Nothing
        ' Reads every row with no filter. The parameter list is Nothing because the text holds no
        ' placeholders, and the Boolean result is passed on unchanged from LoadFromSql.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, listParams, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the row whose key equals Numero_proce. The list carries one entry, the key parameter
    ''' paired with the value, and the same list goes both to CriaDeclaracaoParametros and to
    ''' LoadFromSql, so the text and the bound values come from one source.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Numero_proce As Integer) As Boolean
        Dim listParams As ListDictionary = New ListDictionary
        Dim sWhere As String = ""

        listParams.Add(Parameters.Numero_proce, Numero_proce)

        ' CriaDeclaracaoParametros turns the parameter list into leading text; the SELECT is
        ' appended after it, so the two run as one batch.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(listParams)
        ' At this point sWhere is still the empty string, so the text ends right after WHERE; the
        ' key predicate is only joined on in the return statement.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sWhere
        ' GetWherePrimaryKey supplies the key predicate. Because it is appended after this
        ' assignment, the final text reads: the declaration text, then SELECT * FROM
        ' [ProcessoESocial] WHERE, then that predicate. Moving the concatenation ahead of this
        ' assignment would leave nothing after WHERE.
        sWhere = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sql & sWhere, listParams, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Returns a single lazily created ProcessoESocialColumnNames. It carries the same names as the
    ''' ColumnNames constants but as instance properties, the form a ComClass exposes to COM
    ''' callers.
    ''' </summary>
    Public Function ColumnNamesCOM() As ProcessoESocialColumnNames
        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New ProcessoESocialColumnNames
        End If
        Return _columnNamesCOM
    End Function

#Region "Where Clause"
    ''' <summary>
    ''' Collects equality conditions for a query on the entity it was given. Reading a column
    ''' property here registers that column once and hands back the same WhereParameter on later
    ''' reads; reading the same column through TearOff registers a new condition each time, so
    ''' TearOff is the way to place two conditions on one column. Every condition lands in the
    ''' entity's shared Query, which is why WhereClauseReset has to run before building an unrelated
    ''' query.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Keeps the entity whose Query receives every condition; nothing else is stored, so
        ''' several WhereClause objects over one entity feed the same Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            _entity = entity
        End Sub

        ''' <summary>
        ''' Creates the tear-off on first use and keeps it; the tear-off holds no per-column state,
        ''' so one shared instance is enough.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        ''' <summary>
        ''' Produces a fresh WhereParameter on every property read and registers it with the
        ''' entity's Query before returning it. It has no cache, so two reads of the same property
        ''' add two conditions.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Numero_proce() As WhereParameter
                Get
                    ' Each condition pairs the column name from ColumnNames with the typed
                    ' parameter from Parameters and starts with Operand.Equal.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Numero_proce, Parameters.Numero_proce, WhereParameter.Operand.Equal)
                    ' Registration happens here, inside the getter, so a condition joins the query
                    ' even if the caller discards the returned object. The table name passed along
                    ' is QuerySource as it stands at call time.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Every property below follows the Numero_proce pattern with its own column and
            ''' parameter. A new column needs a matching entry in this tear-off, in the cached
            ''' properties and their reset list, in the aggregate and join clauses, and in
            ''' ColumnNames and Parameters.
            ''' </summary>
            Public ReadOnly Property TipoProc_proce() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoProc_proce, Parameters.TipoProc_proce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_proce() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_proce, Parameters.NumProc_proce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_proce() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_proce, Parameters.Descricao_proce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obs_proce() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obs_proce, Parameters.Obs_proce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataIniValidade_proce() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataIniValidade_proce, Parameters.DataIniValidade_proce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataFimValidade_proce() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataFimValidade_proce, Parameters.DataFimValidade_proce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NacaoVara_proce() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NacaoVara_proce, Parameters.NacaoVara_proce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UfVara_proce() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UfVara_proce, Parameters.UfVara_proce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCidVara_proce() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCidVara_proce, Parameters.NumCidVara_proce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IdVara_proce() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.IdVara_proce, Parameters.IdVara_proce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IndAutoria_proce() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.IndAutoria_proce, Parameters.IndAutoria_proce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_proce() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_proce, Parameters.AtInat_proce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_proce() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_proce, Parameters.DataAlt_proce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_proce() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_proce, Parameters.UsrAlt_proce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_proce() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_proce, Parameters.Anexos_proce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IndMateriaProc_proce() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.IndMateriaProc_proce, Parameters.IndMateriaProc_proce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEmp_proce() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodEmp_proce, Parameters.CodEmp_proce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Back reference to the owning clause; the tear-off reaches the entity through the
            ''' clause's private _entity field, which a nested class is allowed to read.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' The first read goes through TearOff and so registers exactly one condition; later reads
        ''' return that cached object without touching the Query, until WhereClauseReset clears the
        ''' cache.
        ''' </summary>
        Public ReadOnly Property Numero_proce() As WhereParameter
            Get
                If _Numero_proce_W Is Nothing Then
                    _Numero_proce_W = TearOff.Numero_proce
                End If
                Return _Numero_proce_W
            End Get
        End Property

        Public ReadOnly Property TipoProc_proce() As WhereParameter
            Get
                If _TipoProc_proce_W Is Nothing Then
                    _TipoProc_proce_W = TearOff.TipoProc_proce
                End If
                Return _TipoProc_proce_W
            End Get
        End Property

        Public ReadOnly Property NumProc_proce() As WhereParameter
            Get
                If _NumProc_proce_W Is Nothing Then
                    _NumProc_proce_W = TearOff.NumProc_proce
                End If
                Return _NumProc_proce_W
            End Get
        End Property

        Public ReadOnly Property Descricao_proce() As WhereParameter
            Get
                If _Descricao_proce_W Is Nothing Then
                    _Descricao_proce_W = TearOff.Descricao_proce
                End If
                Return _Descricao_proce_W
            End Get
        End Property

        Public ReadOnly Property Obs_proce() As WhereParameter
            Get
                If _Obs_proce_W Is Nothing Then
                    _Obs_proce_W = TearOff.Obs_proce
                End If
                Return _Obs_proce_W
            End Get
        End Property

        Public ReadOnly Property DataIniValidade_proce() As WhereParameter
            Get
                If _DataIniValidade_proce_W Is Nothing Then
                    _DataIniValidade_proce_W = TearOff.DataIniValidade_proce
                End If
                Return _DataIniValidade_proce_W
            End Get
        End Property

        Public ReadOnly Property DataFimValidade_proce() As WhereParameter
            Get
                If _DataFimValidade_proce_W Is Nothing Then
                    _DataFimValidade_proce_W = TearOff.DataFimValidade_proce
                End If
                Return _DataFimValidade_proce_W
            End Get
        End Property

        Public ReadOnly Property NacaoVara_proce() As WhereParameter
            Get
                If _NacaoVara_proce_W Is Nothing Then
                    _NacaoVara_proce_W = TearOff.NacaoVara_proce
                End If
                Return _NacaoVara_proce_W
            End Get
        End Property

        Public ReadOnly Property UfVara_proce() As WhereParameter
            Get
                If _UfVara_proce_W Is Nothing Then
                    _UfVara_proce_W = TearOff.UfVara_proce
                End If
                Return _UfVara_proce_W
            End Get
        End Property

        Public ReadOnly Property NumCidVara_proce() As WhereParameter
            Get
                If _NumCidVara_proce_W Is Nothing Then
                    _NumCidVara_proce_W = TearOff.NumCidVara_proce
                End If
                Return _NumCidVara_proce_W
            End Get
        End Property

        Public ReadOnly Property IdVara_proce() As WhereParameter
            Get
                If _IdVara_proce_W Is Nothing Then
                    _IdVara_proce_W = TearOff.IdVara_proce
                End If
                Return _IdVara_proce_W
            End Get
        End Property

        Public ReadOnly Property IndAutoria_proce() As WhereParameter
            Get
                If _IndAutoria_proce_W Is Nothing Then
                    _IndAutoria_proce_W = TearOff.IndAutoria_proce
                End If
                Return _IndAutoria_proce_W
            End Get
        End Property

        Public ReadOnly Property AtInat_proce() As WhereParameter
            Get
                If _AtInat_proce_W Is Nothing Then
                    _AtInat_proce_W = TearOff.AtInat_proce
                End If
                Return _AtInat_proce_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_proce() As WhereParameter
            Get
                If _DataAlt_proce_W Is Nothing Then
                    _DataAlt_proce_W = TearOff.DataAlt_proce
                End If
                Return _DataAlt_proce_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_proce() As WhereParameter
            Get
                If _UsrAlt_proce_W Is Nothing Then
                    _UsrAlt_proce_W = TearOff.UsrAlt_proce
                End If
                Return _UsrAlt_proce_W
            End Get
        End Property

        Public ReadOnly Property Anexos_proce() As WhereParameter
            Get
                If _Anexos_proce_W Is Nothing Then
                    _Anexos_proce_W = TearOff.Anexos_proce
                End If
                Return _Anexos_proce_W
            End Get
        End Property

        Public ReadOnly Property IndMateriaProc_proce() As WhereParameter
            Get
                If _IndMateriaProc_proce_W Is Nothing Then
                    _IndMateriaProc_proce_W = TearOff.IndMateriaProc_proce
                End If
                Return _IndMateriaProc_proce_W
            End Get
        End Property

        Public ReadOnly Property CodEmp_proce() As WhereParameter
            Get
                If _CodEmp_proce_W Is Nothing Then
                    _CodEmp_proce_W = TearOff.CodEmp_proce
                End If
                Return _CodEmp_proce_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column; Nothing means no condition has been registered through the
        ''' cached property since the last reset.
        ''' </summary>
        Private _Numero_proce_W As WhereParameter = Nothing
        Private _TipoProc_proce_W As WhereParameter = Nothing
        Private _NumProc_proce_W As WhereParameter = Nothing
        Private _Descricao_proce_W As WhereParameter = Nothing
        Private _Obs_proce_W As WhereParameter = Nothing
        Private _DataIniValidade_proce_W As WhereParameter = Nothing
        Private _DataFimValidade_proce_W As WhereParameter = Nothing
        Private _NacaoVara_proce_W As WhereParameter = Nothing
        Private _UfVara_proce_W As WhereParameter = Nothing
        Private _NumCidVara_proce_W As WhereParameter = Nothing
        Private _IdVara_proce_W As WhereParameter = Nothing
        Private _IndAutoria_proce_W As WhereParameter = Nothing
        Private _AtInat_proce_W As WhereParameter = Nothing
        Private _DataAlt_proce_W As WhereParameter = Nothing
        Private _UsrAlt_proce_W As WhereParameter = Nothing
        Private _Anexos_proce_W As WhereParameter = Nothing
        Private _IndMateriaProc_proce_W As WhereParameter = Nothing
        Private _CodEmp_proce_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears both sides of the clause state. Clearing only these fields would leave old
        ''' conditions in the Query; flushing only the Query would leave the properties returning
        ''' objects that are no longer registered, and later reads would not add them back. The
        ''' flush also drops conditions added through TearOff, which live only in the Query.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Numero_proce_W = Nothing
            _TipoProc_proce_W = Nothing
            _NumProc_proce_W = Nothing
            _Descricao_proce_W = Nothing
            _Obs_proce_W = Nothing
            _DataIniValidade_proce_W = Nothing
            _DataFimValidade_proce_W = Nothing
            _NacaoVara_proce_W = Nothing
            _UfVara_proce_W = Nothing
            _NumCidVara_proce_W = Nothing
            _IdVara_proce_W = Nothing
            _IndAutoria_proce_W = Nothing
            _AtInat_proce_W = Nothing
            _DataAlt_proce_W = Nothing
            _UsrAlt_proce_W = Nothing
            _Anexos_proce_W = Nothing
            _IndMateriaProc_proce_W = Nothing
            _CodEmp_proce_W = Nothing
            ' Flushed after the fields, so that when the method returns both the caches and the
            ' Query's where list are empty.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The entity whose Query collects the conditions; set only by the constructor.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Tear-off cache filled on first read of the TearOff property.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
    End Class
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregate selections: cached column properties register once,
    ''' TearOff registers on each read, and AggregateClauseReset clears both. Unlike the where path,
    ''' registration passes no table name to the Query.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            _entity = entity
        End Sub

        ''' <summary>
        ''' Creates the tear-off once and keeps it; like the where tear-off it holds only the back
        ''' reference.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "AggregateParameter TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Numero_proce() As AggregateParameter
                Get
                    ' An AggregateParameter is built from the column name and typed parameter
                    ' only; no operand is involved, and AddAggregateParameter receives no
                    ' QuerySource.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Numero_proce, Parameters.Numero_proce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoProc_proce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoProc_proce, Parameters.TipoProc_proce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_proce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_proce, Parameters.NumProc_proce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_proce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_proce, Parameters.Descricao_proce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obs_proce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obs_proce, Parameters.Obs_proce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataIniValidade_proce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataIniValidade_proce, Parameters.DataIniValidade_proce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataFimValidade_proce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataFimValidade_proce, Parameters.DataFimValidade_proce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NacaoVara_proce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NacaoVara_proce, Parameters.NacaoVara_proce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UfVara_proce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UfVara_proce, Parameters.UfVara_proce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCidVara_proce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCidVara_proce, Parameters.NumCidVara_proce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IdVara_proce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IdVara_proce, Parameters.IdVara_proce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IndAutoria_proce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IndAutoria_proce, Parameters.IndAutoria_proce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_proce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_proce, Parameters.AtInat_proce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_proce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_proce, Parameters.DataAlt_proce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_proce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_proce, Parameters.UsrAlt_proce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_proce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_proce, Parameters.Anexos_proce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IndMateriaProc_proce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IndMateriaProc_proce, Parameters.IndMateriaProc_proce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEmp_proce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodEmp_proce, Parameters.CodEmp_proce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' First read registers one aggregate through TearOff and caches it; later reads return the
        ''' same object until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Numero_proce() As AggregateParameter
            Get
                If _Numero_proce_W Is Nothing Then
                    _Numero_proce_W = TearOff.Numero_proce
                End If
                Return _Numero_proce_W
            End Get
        End Property

        Public ReadOnly Property TipoProc_proce() As AggregateParameter
            Get
                If _TipoProc_proce_W Is Nothing Then
                    _TipoProc_proce_W = TearOff.TipoProc_proce
                End If
                Return _TipoProc_proce_W
            End Get
        End Property

        Public ReadOnly Property NumProc_proce() As AggregateParameter
            Get
                If _NumProc_proce_W Is Nothing Then
                    _NumProc_proce_W = TearOff.NumProc_proce
                End If
                Return _NumProc_proce_W
            End Get
        End Property

        Public ReadOnly Property Descricao_proce() As AggregateParameter
            Get
                If _Descricao_proce_W Is Nothing Then
                    _Descricao_proce_W = TearOff.Descricao_proce
                End If
                Return _Descricao_proce_W
            End Get
        End Property

        Public ReadOnly Property Obs_proce() As AggregateParameter
            Get
                If _Obs_proce_W Is Nothing Then
                    _Obs_proce_W = TearOff.Obs_proce
                End If
                Return _Obs_proce_W
            End Get
        End Property

        Public ReadOnly Property DataIniValidade_proce() As AggregateParameter
            Get
                If _DataIniValidade_proce_W Is Nothing Then
                    _DataIniValidade_proce_W = TearOff.DataIniValidade_proce
                End If
                Return _DataIniValidade_proce_W
            End Get
        End Property

        Public ReadOnly Property DataFimValidade_proce() As AggregateParameter
            Get
                If _DataFimValidade_proce_W Is Nothing Then
                    _DataFimValidade_proce_W = TearOff.DataFimValidade_proce
                End If
                Return _DataFimValidade_proce_W
            End Get
        End Property

        Public ReadOnly Property NacaoVara_proce() As AggregateParameter
            Get
                If _NacaoVara_proce_W Is Nothing Then
                    _NacaoVara_proce_W = TearOff.NacaoVara_proce
                End If
                Return _NacaoVara_proce_W
            End Get
        End Property

        Public ReadOnly Property UfVara_proce() As AggregateParameter
            Get
                If _UfVara_proce_W Is Nothing Then
                    _UfVara_proce_W = TearOff.UfVara_proce
                End If
                Return _UfVara_proce_W
            End Get
        End Property

        Public ReadOnly Property NumCidVara_proce() As AggregateParameter
            Get
                If _NumCidVara_proce_W Is Nothing Then
                    _NumCidVara_proce_W = TearOff.NumCidVara_proce
                End If
                Return _NumCidVara_proce_W
            End Get
        End Property

        Public ReadOnly Property IdVara_proce() As AggregateParameter
            Get
                If _IdVara_proce_W Is Nothing Then
                    _IdVara_proce_W = TearOff.IdVara_proce
                End If
                Return _IdVara_proce_W
            End Get
        End Property

        Public ReadOnly Property IndAutoria_proce() As AggregateParameter
            Get
                If _IndAutoria_proce_W Is Nothing Then
                    _IndAutoria_proce_W = TearOff.IndAutoria_proce
                End If
                Return _IndAutoria_proce_W
            End Get
        End Property

        Public ReadOnly Property AtInat_proce() As AggregateParameter
            Get
                If _AtInat_proce_W Is Nothing Then
                    _AtInat_proce_W = TearOff.AtInat_proce
                End If
                Return _AtInat_proce_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_proce() As AggregateParameter
            Get
                If _DataAlt_proce_W Is Nothing Then
                    _DataAlt_proce_W = TearOff.DataAlt_proce
                End If
                Return _DataAlt_proce_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_proce() As AggregateParameter
            Get
                If _UsrAlt_proce_W Is Nothing Then
                    _UsrAlt_proce_W = TearOff.UsrAlt_proce
                End If
                Return _UsrAlt_proce_W
            End Get
        End Property

        Public ReadOnly Property Anexos_proce() As AggregateParameter
            Get
                If _Anexos_proce_W Is Nothing Then
                    _Anexos_proce_W = TearOff.Anexos_proce
                End If
                Return _Anexos_proce_W
            End Get
        End Property

        Public ReadOnly Property IndMateriaProc_proce() As AggregateParameter
            Get
                If _IndMateriaProc_proce_W Is Nothing Then
                    _IndMateriaProc_proce_W = TearOff.IndMateriaProc_proce
                End If
                Return _IndMateriaProc_proce_W
            End Get
        End Property

        Public ReadOnly Property CodEmp_proce() As AggregateParameter
            Get
                If _CodEmp_proce_W Is Nothing Then
                    _CodEmp_proce_W = TearOff.CodEmp_proce
                End If
                Return _CodEmp_proce_W
            End Get
        End Property

        ''' <summary>
        ''' Per-column caches for the aggregate properties; Nothing means not yet registered since
        ''' the last reset.
        ''' </summary>
        Private _Numero_proce_W As AggregateParameter = Nothing
        Private _TipoProc_proce_W As AggregateParameter = Nothing
        Private _NumProc_proce_W As AggregateParameter = Nothing
        Private _Descricao_proce_W As AggregateParameter = Nothing
        Private _Obs_proce_W As AggregateParameter = Nothing
        Private _DataIniValidade_proce_W As AggregateParameter = Nothing
        Private _DataFimValidade_proce_W As AggregateParameter = Nothing
        Private _NacaoVara_proce_W As AggregateParameter = Nothing
        Private _UfVara_proce_W As AggregateParameter = Nothing
        Private _NumCidVara_proce_W As AggregateParameter = Nothing
        Private _IdVara_proce_W As AggregateParameter = Nothing
        Private _IndAutoria_proce_W As AggregateParameter = Nothing
        Private _AtInat_proce_W As AggregateParameter = Nothing
        Private _DataAlt_proce_W As AggregateParameter = Nothing
        Private _UsrAlt_proce_W As AggregateParameter = Nothing
        Private _Anexos_proce_W As AggregateParameter = Nothing
        Private _IndMateriaProc_proce_W As AggregateParameter = Nothing
        Private _CodEmp_proce_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Same two-step reset as the where clause: caches first, then the Query's aggregate list,
        ''' so no cached object outlives its registration.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Numero_proce_W = Nothing
            _TipoProc_proce_W = Nothing
            _NumProc_proce_W = Nothing
            _Descricao_proce_W = Nothing
            _Obs_proce_W = Nothing
            _DataIniValidade_proce_W = Nothing
            _DataFimValidade_proce_W = Nothing
            _NacaoVara_proce_W = Nothing
            _UfVara_proce_W = Nothing
            _NumCidVara_proce_W = Nothing
            _IdVara_proce_W = Nothing
            _IndAutoria_proce_W = Nothing
            _AtInat_proce_W = Nothing
            _DataAlt_proce_W = Nothing
            _UsrAlt_proce_W = Nothing
            _Anexos_proce_W = Nothing
            _IndMateriaProc_proce_W = Nothing
            _CodEmp_proce_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class
#End Region

#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter and manages the join conditions in its JoinConditions dictionary,
    ''' keyed by column name. Nothing here touches the entity's Query directly; the wrapped
    ''' JoinParameter is obtained through JoinsProxy, the list that Joins hands to Query.SetJoins.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' Keeps the JoinParameter; every method of this class reads or changes that object, so two
        ''' JoinClause wrappers over the same JoinParameter see the same conditions.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off receives the JoinParameter itself, not this clause, and is created once per
        ''' wrapper.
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
        ''' Delegates straight to the JoinParameter, which records a column of the joined table for
        ''' the result; nothing is checked here.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Removes the result columns recorded through AddResultColumn on this JoinParameter.
        ''' </summary>
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' This clears every join condition on the parameter. The cached _J fields of this
        ''' class are also set back to Nothing.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' The dictionary is cleared before the caches. Both steps are needed: a cached
            ' property would otherwise keep returning a condition the dictionary no longer holds,
            ' and the tear-off is not consulted again while the cache is set.
            _joinparameter.JoinConditions.Clear()
            _Numero_proce_J = Nothing
            _TipoProc_proce_J = Nothing
            _NumProc_proce_J = Nothing
            _Descricao_proce_J = Nothing
            _Obs_proce_J = Nothing
            _DataIniValidade_proce_J = Nothing
            _DataFimValidade_proce_J = Nothing
            _NacaoVara_proce_J = Nothing
            _UfVara_proce_J = Nothing
            _NumCidVara_proce_J = Nothing
            _IdVara_proce_J = Nothing
            _IndAutoria_proce_J = Nothing
            _AtInat_proce_J = Nothing
            _DataAlt_proce_J = Nothing
            _UsrAlt_proce_J = Nothing
            _Anexos_proce_J = Nothing
            _IndMateriaProc_proce_J = Nothing
            _CodEmp_proce_J = Nothing
        End Sub

        ''' <summary>
        ''' Finds or creates a join condition for any column, not only those of this table. The key
        ''' is the parameter name without its @; when FromJoinClause is given, the key also names
        ''' that join's alias, so the same column compared against two different joins gets two
        ''' separate conditions.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim ColumnName As String
            If FromJoinClause Is Nothing Then
                ' With no source clause the key is the bare column name: Parameters.CodEmp_proce,
                ' named "@CodEmp_proce", gives "CodEmp_proce", the same key the tear-off
                ' properties look up.
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause whose JoinedAlias is P, the same parameter gives the key
                ' "[P].[CodEmp_proce]".
                ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' An existing key returns the stored condition untouched, so a second call with the
            ' same key adds nothing and its Operand argument is ignored.
            If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                Return _joinparameter.JoinConditions(ColumnName)
            Else
                ' The new condition is created with an empty string and with
                ' the given operand, and the dictionary takes ownership of it
                ' through AddJoinCondition.
                Dim _join As JoinCondition = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(_join)
                Return _join
            End If
        End Function

        ''' <summary>
        ''' Cached per JoinClause object. JoinsProxy.Item builds a new JoinClause on each lookup, so
        ''' this cache does not carry over between lookups; the tear-off's dictionary check is what
        ''' stops a second wrapper from adding a duplicate condition.
        ''' </summary>
        Public ReadOnly Property Numero_proce() As JoinCondition
            Get
                If _Numero_proce_J Is Nothing Then
                    _Numero_proce_J = TearOff.Numero_proce
                End If
                Return _Numero_proce_J
            End Get
        End Property

        Public ReadOnly Property TipoProc_proce() As JoinCondition
            Get
                If _TipoProc_proce_J Is Nothing Then
                    _TipoProc_proce_J = TearOff.TipoProc_proce
                End If
                Return _TipoProc_proce_J
            End Get
        End Property

        Public ReadOnly Property NumProc_proce() As JoinCondition
            Get
                If _NumProc_proce_J Is Nothing Then
                    _NumProc_proce_J = TearOff.NumProc_proce
                End If
                Return _NumProc_proce_J
            End Get
        End Property

        Public ReadOnly Property Descricao_proce() As JoinCondition
            Get
                If _Descricao_proce_J Is Nothing Then
                    _Descricao_proce_J = TearOff.Descricao_proce
                End If
                Return _Descricao_proce_J
            End Get
        End Property

        Public ReadOnly Property Obs_proce() As JoinCondition
            Get
                If _Obs_proce_J Is Nothing Then
                    _Obs_proce_J = TearOff.Obs_proce
                End If
                Return _Obs_proce_J
            End Get
        End Property

        Public ReadOnly Property DataIniValidade_proce() As JoinCondition
            Get
                If _DataIniValidade_proce_J Is Nothing Then
                    _DataIniValidade_proce_J = TearOff.DataIniValidade_proce
                End If
                Return _DataIniValidade_proce_J
            End Get
        End Property

        Public ReadOnly Property DataFimValidade_proce() As JoinCondition
            Get
                If _DataFimValidade_proce_J Is Nothing Then
                    _DataFimValidade_proce_J = TearOff.DataFimValidade_proce
                End If
                Return _DataFimValidade_proce_J
            End Get
        End Property

        Public ReadOnly Property NacaoVara_proce() As JoinCondition
            Get
                If _NacaoVara_proce_J Is Nothing Then
                    _NacaoVara_proce_J = TearOff.NacaoVara_proce
                End If
                Return _NacaoVara_proce_J
            End Get
        End Property

        Public ReadOnly Property UfVara_proce() As JoinCondition
            Get
                If _UfVara_proce_J Is Nothing Then
                    _UfVara_proce_J = TearOff.UfVara_proce
                End If
                Return _UfVara_proce_J
            End Get
        End Property

        Public ReadOnly Property NumCidVara_proce() As JoinCondition
            Get
                If _NumCidVara_proce_J Is Nothing Then
                    _NumCidVara_proce_J = TearOff.NumCidVara_proce
                End If
                Return _NumCidVara_proce_J
            End Get
        End Property

        Public ReadOnly Property IdVara_proce() As JoinCondition
            Get
                If _IdVara_proce_J Is Nothing Then
                    _IdVara_proce_J = TearOff.IdVara_proce
                End If
                Return _IdVara_proce_J
            End Get
        End Property

        Public ReadOnly Property IndAutoria_proce() As JoinCondition
            Get
                If _IndAutoria_proce_J Is Nothing Then
                    _IndAutoria_proce_J = TearOff.IndAutoria_proce
                End If
                Return _IndAutoria_proce_J
            End Get
        End Property

        Public ReadOnly Property AtInat_proce() As JoinCondition
            Get
                If _AtInat_proce_J Is Nothing Then
                    _AtInat_proce_J = TearOff.AtInat_proce
                End If
                Return _AtInat_proce_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_proce() As JoinCondition
            Get
                If _DataAlt_proce_J Is Nothing Then
                    _DataAlt_proce_J = TearOff.DataAlt_proce
                End If
                Return _DataAlt_proce_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_proce() As JoinCondition
            Get
                If _UsrAlt_proce_J Is Nothing Then
                    _UsrAlt_proce_J = TearOff.UsrAlt_proce
                End If
                Return _UsrAlt_proce_J
            End Get
        End Property

        Public ReadOnly Property Anexos_proce() As JoinCondition
            Get
                If _Anexos_proce_J Is Nothing Then
                    _Anexos_proce_J = TearOff.Anexos_proce
                End If
                Return _Anexos_proce_J
            End Get
        End Property

        Public ReadOnly Property IndMateriaProc_proce() As JoinCondition
            Get
                If _IndMateriaProc_proce_J Is Nothing Then
                    _IndMateriaProc_proce_J = TearOff.IndMateriaProc_proce
                End If
                Return _IndMateriaProc_proce_J
            End Get
        End Property

        Public ReadOnly Property CodEmp_proce() As JoinCondition
            Get
                If _CodEmp_proce_J Is Nothing Then
                    _CodEmp_proce_J = TearOff.CodEmp_proce
                End If
                Return _CodEmp_proce_J
            End Get
        End Property

#Region "JoinCondition TearOff's"
        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, each property here looks up the dictionary
        ''' first, so repeated reads return the same condition and only the first read creates one.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Numero_proce() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The key is a literal equal to the ColumnNames constant; renaming a column
                    ' means changing the constant, this literal and the parameter name together,
                    ' or this lookup and the stored condition fall out of step.
                    If _clause.JoinConditions.ContainsKey("Numero_proce") Then
                        where = _clause.JoinConditions("Numero_proce")
                    Else
                        ' New conditions start with an empty string, Operand.Equal and the literal
                        ' table name as the last constructor argument, where AddJoinCondition on
                        ' the clause passes Nothing in that position.
                        where = New JoinCondition(ColumnNames.Numero_proce, Parameters.Numero_proce, "", WhereParameter.Operand.Equal, False, Nothing, "ProcessoESocial")
                        ' Added to the JoinParameter, so the next read of this property finds it
                        ' in JoinConditions.
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoProc_proce() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("TipoProc_proce") Then
                        where = _clause.JoinConditions("TipoProc_proce")
                    Else
                        where = New JoinCondition(ColumnNames.TipoProc_proce, Parameters.TipoProc_proce, "", WhereParameter.Operand.Equal, False, Nothing, "ProcessoESocial")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_proce() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("NumProc_proce") Then
                        where = _clause.JoinConditions("NumProc_proce")
                    Else
                        where = New JoinCondition(ColumnNames.NumProc_proce, Parameters.NumProc_proce, "", WhereParameter.Operand.Equal, False, Nothing, "ProcessoESocial")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_proce() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Descricao_proce") Then
                        where = _clause.JoinConditions("Descricao_proce")
                    Else
                        where = New JoinCondition(ColumnNames.Descricao_proce, Parameters.Descricao_proce, "", WhereParameter.Operand.Equal, False, Nothing, "ProcessoESocial")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Obs_proce() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Obs_proce") Then
                        where = _clause.JoinConditions("Obs_proce")
                    Else
                        where = New JoinCondition(ColumnNames.Obs_proce, Parameters.Obs_proce, "", WhereParameter.Operand.Equal, False, Nothing, "ProcessoESocial")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataIniValidade_proce() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataIniValidade_proce") Then
                        where = _clause.JoinConditions("DataIniValidade_proce")
                    Else
                        where = New JoinCondition(ColumnNames.DataIniValidade_proce, Parameters.DataIniValidade_proce, "", WhereParameter.Operand.Equal, False, Nothing, "ProcessoESocial")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataFimValidade_proce() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataFimValidade_proce") Then
                        where = _clause.JoinConditions("DataFimValidade_proce")
                    Else
                        where = New JoinCondition(ColumnNames.DataFimValidade_proce, Parameters.DataFimValidade_proce, "", WhereParameter.Operand.Equal, False, Nothing, "ProcessoESocial")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NacaoVara_proce() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("NacaoVara_proce") Then
                        where = _clause.JoinConditions("NacaoVara_proce")
                    Else
                        where = New JoinCondition(ColumnNames.NacaoVara_proce, Parameters.NacaoVara_proce, "", WhereParameter.Operand.Equal, False, Nothing, "ProcessoESocial")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property UfVara_proce() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("UfVara_proce") Then
                        where = _clause.JoinConditions("UfVara_proce")
                    Else
                        where = New JoinCondition(ColumnNames.UfVara_proce, Parameters.UfVara_proce, "", WhereParameter.Operand.Equal, False, Nothing, "ProcessoESocial")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCidVara_proce() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("NumCidVara_proce") Then
                        where = _clause.JoinConditions("NumCidVara_proce")
                    Else
                        where = New JoinCondition(ColumnNames.NumCidVara_proce, Parameters.NumCidVara_proce, "", WhereParameter.Operand.Equal, False, Nothing, "ProcessoESocial")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property IdVara_proce() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("IdVara_proce") Then
                        where = _clause.JoinConditions("IdVara_proce")
                    Else
                        where = New JoinCondition(ColumnNames.IdVara_proce, Parameters.IdVara_proce, "", WhereParameter.Operand.Equal, False, Nothing, "ProcessoESocial")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property IndAutoria_proce() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("IndAutoria_proce") Then
                        where = _clause.JoinConditions("IndAutoria_proce")
                    Else
                        where = New JoinCondition(ColumnNames.IndAutoria_proce, Parameters.IndAutoria_proce, "", WhereParameter.Operand.Equal, False, Nothing, "ProcessoESocial")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_proce() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("AtInat_proce") Then
                        where = _clause.JoinConditions("AtInat_proce")
                    Else
                        where = New JoinCondition(ColumnNames.AtInat_proce, Parameters.AtInat_proce, "", WhereParameter.Operand.Equal, False, Nothing, "ProcessoESocial")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_proce() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataAlt_proce") Then
                        where = _clause.JoinConditions("DataAlt_proce")
                    Else
                        where = New JoinCondition(ColumnNames.DataAlt_proce, Parameters.DataAlt_proce, "", WhereParameter.Operand.Equal, False, Nothing, "ProcessoESocial")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_proce() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("UsrAlt_proce") Then
                        where = _clause.JoinConditions("UsrAlt_proce")
                    Else
                        where = New JoinCondition(ColumnNames.UsrAlt_proce, Parameters.UsrAlt_proce, "", WhereParameter.Operand.Equal, False, Nothing, "ProcessoESocial")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_proce() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Anexos_proce") Then
                        where = _clause.JoinConditions("Anexos_proce")
                    Else
                        where = New JoinCondition(ColumnNames.Anexos_proce, Parameters.Anexos_proce, "", WhereParameter.Operand.Equal, False, Nothing, "ProcessoESocial")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property IndMateriaProc_proce() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("IndMateriaProc_proce") Then
                        where = _clause.JoinConditions("IndMateriaProc_proce")
                    Else
                        where = New JoinCondition(ColumnNames.IndMateriaProc_proce, Parameters.IndMateriaProc_proce, "", WhereParameter.Operand.Equal, False, Nothing, "ProcessoESocial")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEmp_proce() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CodEmp_proce") Then
                        where = _clause.JoinConditions("CodEmp_proce")
                    Else
                        where = New JoinCondition(ColumnNames.CodEmp_proce, Parameters.CodEmp_proce, "", WhereParameter.Operand.Equal, False, Nothing, "ProcessoESocial")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Holds the JoinParameter directly, despite the _clause name the other tear-offs use
            ''' for their owning clause.
            ''' </summary>
            Private _clause As JoinParameter
        End Class
#End Region

        ''' <summary>
        ''' Per-wrapper caches for the column join properties; ClearJoinConditions resets them
        ''' together with the dictionary.
        ''' </summary>
        Private _Numero_proce_J As JoinCondition = Nothing
        Private _TipoProc_proce_J As JoinCondition = Nothing
        Private _NumProc_proce_J As JoinCondition = Nothing
        Private _Descricao_proce_J As JoinCondition = Nothing
        Private _Obs_proce_J As JoinCondition = Nothing
        Private _DataIniValidade_proce_J As JoinCondition = Nothing
        Private _DataFimValidade_proce_J As JoinCondition = Nothing
        Private _NacaoVara_proce_J As JoinCondition = Nothing
        Private _UfVara_proce_J As JoinCondition = Nothing
        Private _NumCidVara_proce_J As JoinCondition = Nothing
        Private _IdVara_proce_J As JoinCondition = Nothing
        Private _IndAutoria_proce_J As JoinCondition = Nothing
        Private _AtInat_proce_J As JoinCondition = Nothing
        Private _DataAlt_proce_J As JoinCondition = Nothing
        Private _UsrAlt_proce_J As JoinCondition = Nothing
        Private _Anexos_proce_J As JoinCondition = Nothing
        Private _IndMateriaProc_proce_J As JoinCondition = Nothing
        Private _CodEmp_proce_J As JoinCondition = Nothing

        ''' <summary>
        ''' Shared by this wrapper, its tear-off and every condition they add.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class
#End Region

#Region "JoinsProxy"
    ''' <summary>
    ''' Join list handed to the entity's Query by Joins; it adds a string indexer that wraps each
    ''' stored JoinParameter in a JoinClause.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Shadows the base indexer. Each call returns a new JoinClause around the stored
        ''' JoinParameter, so wrappers from two calls share conditions but not property caches. An
        ''' alias that is not in the list returns Nothing, so callers have to check before using the
        ''' result.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

#End Region

#Region "Parameters"
    ''' <summary>
    ''' Source of the ADO parameter for each column. Each property calls CriaADODBAParameter again
    ''' on every read; nothing is cached here. The names carry an @ prefix that other code strips
    ''' with Replace to get the column name, so a parameter name has to stay "@" plus its
    ''' ColumnNames value.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Numero_proce As UAUADODB.Parameter
            Get
                ' The last argument is 0 for fixed-width types such as Int and the declared length
                ' for VarChar columns.
                Return UAUADODBUtil.CriaADODBAParameter("@Numero_proce", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoProc_proce As UAUADODB.Parameter
            Get
                ' TinyInt pairs with the Byte property TipoProc_proce and the Byte converters
                ' behind s_TipoProc_proce.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoProc_proce", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumProc_proce As UAUADODB.Parameter
            Get
                ' VarChar with length 21; the other VarChar columns use 50, 255, 5, 5, 4 and 8.
                Return UAUADODBUtil.CriaADODBAParameter("@NumProc_proce", System.Data.SqlDbType.VarChar, 21)
            End Get
        End Property

        Public Shared ReadOnly Property Descricao_proce As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Descricao_proce", System.Data.SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property Obs_proce As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Obs_proce", System.Data.SqlDbType.VarChar, 255)
            End Get
        End Property

        Public Shared ReadOnly Property DataIniValidade_proce As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataIniValidade_proce", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataFimValidade_proce As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataFimValidade_proce", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NacaoVara_proce As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NacaoVara_proce", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property UfVara_proce As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UfVara_proce", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property NumCidVara_proce As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCidVara_proce", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property IdVara_proce As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IdVara_proce", System.Data.SqlDbType.VarChar, 4)
            End Get
        End Property

        Public Shared ReadOnly Property IndAutoria_proce As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IndAutoria_proce", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AtInat_proce As UAUADODB.Parameter
            Get
                ' Bit pairs with the Boolean property AtInat_proce.
                Return UAUADODBUtil.CriaADODBAParameter("@AtInat_proce", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_proce As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_proce", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_proce As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_proce", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_proce As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_proce", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property IndMateriaProc_proce As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IndMateriaProc_proce", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodEmp_proce As UAUADODB.Parameter
            Get
                ' SmallInt pairs with the Short property CodEmp_proce.
                Return UAUADODBUtil.CriaADODBAParameter("@CodEmp_proce", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames COM"
    ''' <summary>
    ''' COM-visible class returning the column names as read-only properties; each value equals the
    ''' matching ColumnNames constant, so a rename has to be made in both classes.
    ''' </summary>
    <ComClass()> _
    Public Class ProcessoESocialColumnNames

        Public ReadOnly Property Numero_proce() As String
            Get
                Return "Numero_proce"
            End Get
        End Property

        Public ReadOnly Property TipoProc_proce() As String
            Get
                Return "TipoProc_proce"
            End Get
        End Property

        Public ReadOnly Property NumProc_proce() As String
            Get
                Return "NumProc_proce"
            End Get
        End Property

        Public ReadOnly Property Descricao_proce() As String
            Get
                Return "Descricao_proce"
            End Get
        End Property

        Public ReadOnly Property Obs_proce() As String
            Get
                Return "Obs_proce"
            End Get
        End Property

        Public ReadOnly Property DataIniValidade_proce() As String
            Get
                Return "DataIniValidade_proce"
            End Get
        End Property

        Public ReadOnly Property DataFimValidade_proce() As String
            Get
                Return "DataFimValidade_proce"
            End Get
        End Property

        Public ReadOnly Property NacaoVara_proce() As String
            Get
                Return "NacaoVara_proce"
            End Get
        End Property

        Public ReadOnly Property UfVara_proce() As String
            Get
                Return "UfVara_proce"
            End Get
        End Property

        Public ReadOnly Property NumCidVara_proce() As String
            Get
                Return "NumCidVara_proce"
            End Get
        End Property

        Public ReadOnly Property IdVara_proce() As String
            Get
                Return "IdVara_proce"
            End Get
        End Property

        Public ReadOnly Property IndAutoria_proce() As String
            Get
                Return "IndAutoria_proce"
            End Get
        End Property

        Public ReadOnly Property AtInat_proce() As String
            Get
                Return "AtInat_proce"
            End Get
        End Property

        Public ReadOnly Property DataAlt_proce() As String
            Get
                Return "DataAlt_proce"
            End Get
        End Property

        Public ReadOnly Property UsrAlt_proce() As String
            Get
                Return "UsrAlt_proce"
            End Get
        End Property

        Public ReadOnly Property Anexos_proce() As String
            Get
                Return "Anexos_proce"
            End Get
        End Property

        Public ReadOnly Property IndMateriaProc_proce() As String
            Get
                Return "IndMateriaProc_proce"
            End Get
        End Property

        Public ReadOnly Property CodEmp_proce() As String
            Get
                Return "CodEmp_proce"
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' Column names as compile-time constants, used by the typed properties, the where, aggregate
    ''' and join tear-offs and the null checks. Each value has to equal its parameter name without
    ''' the @, the literal keys in the join tear-offs and, for Numero_proce, the strings in
    ''' GetPrimaryKeyFields and GetIdentityField.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames

        Public Const Numero_proce As String = "Numero_proce"
        Public Const TipoProc_proce As String = "TipoProc_proce"
        Public Const NumProc_proce As String = "NumProc_proce"
        Public Const Descricao_proce As String = "Descricao_proce"
        Public Const Obs_proce As String = "Obs_proce"
        Public Const DataIniValidade_proce As String = "DataIniValidade_proce"
        Public Const DataFimValidade_proce As String = "DataFimValidade_proce"
        Public Const NacaoVara_proce As String = "NacaoVara_proce"
        Public Const UfVara_proce As String = "UfVara_proce"
        Public Const NumCidVara_proce As String = "NumCidVara_proce"
        Public Const IdVara_proce As String = "IdVara_proce"
        Public Const IndAutoria_proce As String = "IndAutoria_proce"
        Public Const AtInat_proce As String = "AtInat_proce"
        Public Const DataAlt_proce As String = "DataAlt_proce"
        Public Const UsrAlt_proce As String = "UsrAlt_proce"
        Public Const Anexos_proce As String = "Anexos_proce"
        Public Const IndMateriaProc_proce As String = "IndMateriaProc_proce"
        Public Const CodEmp_proce As String = "CodEmp_proce"

    End Class
#End Region

#Region "Fields"
    ''' <summary>
    ''' Private holder for the Field slots; only the typed properties use it, always through the
    ''' fields instance.
    ''' </summary>
    Private Class MyFields

        Private _Numero_proce As UAUADODB.Field
        Private _TipoProc_proce As UAUADODB.Field
        Private _NumProc_proce As UAUADODB.Field
        Private _Descricao_proce As UAUADODB.Field
        Private _Obs_proce As UAUADODB.Field
        Private _DataIniValidade_proce As UAUADODB.Field
        Private _DataFimValidade_proce As UAUADODB.Field
        Private _NacaoVara_proce As UAUADODB.Field
        Private _UfVara_proce As UAUADODB.Field
        Private _NumCidVara_proce As UAUADODB.Field
        Private _IdVara_proce As UAUADODB.Field
        Private _IndAutoria_proce As UAUADODB.Field
        Private _AtInat_proce As UAUADODB.Field
        Private _DataAlt_proce As UAUADODB.Field
        Private _UsrAlt_proce As UAUADODB.Field
        Private _Anexos_proce As UAUADODB.Field
        Private _IndMateriaProc_proce As UAUADODB.Field
        Private _CodEmp_proce As UAUADODB.Field

        Public Property Numero_proce() As UAUADODB.Field
            Get
                Return _Numero_proce
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Numero_proce = Value
            End Set
        End Property

        Public Property TipoProc_proce() As UAUADODB.Field
            Get
                Return _TipoProc_proce
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _TipoProc_proce = Value
            End Set
        End Property

        Public Property NumProc_proce() As UAUADODB.Field
            Get
                Return _NumProc_proce
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumProc_proce = Value
            End Set
        End Property

        Public Property Descricao_proce() As UAUADODB.Field
            Get
                Return _Descricao_proce
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Descricao_proce = Value
            End Set
        End Property

        Public Property Obs_proce() As UAUADODB.Field
            Get
                Return _Obs_proce
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Obs_proce = Value
            End Set
        End Property

        Public Property DataIniValidade_proce() As UAUADODB.Field
            Get
                Return _DataIniValidade_proce
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataIniValidade_proce = Value
            End Set
        End Property

        Public Property DataFimValidade_proce() As UAUADODB.Field
            Get
                Return _DataFimValidade_proce
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataFimValidade_proce = Value
            End Set
        End Property

        Public Property NacaoVara_proce() As UAUADODB.Field
            Get
                Return _NacaoVara_proce
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NacaoVara_proce = Value
            End Set
        End Property

        Public Property UfVara_proce() As UAUADODB.Field
            Get
                Return _UfVara_proce
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _UfVara_proce = Value
            End Set
        End Property

        Public Property NumCidVara_proce() As UAUADODB.Field
            Get
                Return _NumCidVara_proce
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumCidVara_proce = Value
            End Set
        End Property

        Public Property IdVara_proce() As UAUADODB.Field
            Get
                Return _IdVara_proce
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _IdVara_proce = Value
            End Set
        End Property

        Public Property IndAutoria_proce() As UAUADODB.Field
            Get
                Return _IndAutoria_proce
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _IndAutoria_proce = Value
            End Set
        End Property

        Public Property AtInat_proce() As UAUADODB.Field
            Get
                Return _AtInat_proce
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _AtInat_proce = Value
            End Set
        End Property

        Public Property DataAlt_proce() As UAUADODB.Field
            Get
                Return _DataAlt_proce
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataAlt_proce = Value
            End Set
        End Property

        Public Property UsrAlt_proce() As UAUADODB.Field
            Get
                Return _UsrAlt_proce
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _UsrAlt_proce = Value
            End Set
        End Property

        Public Property Anexos_proce() As UAUADODB.Field
            Get
                Return _Anexos_proce
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Anexos_proce = Value
            End Set
        End Property

        Public Property IndMateriaProc_proce() As UAUADODB.Field
            Get
                Return _IndMateriaProc_proce
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _IndMateriaProc_proce = Value
            End Set
        End Property

        Public Property CodEmp_proce() As UAUADODB.Field
            Get
                Return _CodEmp_proce
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _CodEmp_proce = Value
            End Set
        End Property

    End Class
#End Region

#Region "Properties"
    ''' <summary>
    ''' Typed properties read and write the current row through GetField. They run no null check
    ''' themselves; GetInfoData and the s_ properties test IsColumnNull before reading a nullable
    ''' column, and direct callers need the same test.
    ''' </summary>
    Public Overridable Property Numero_proce As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Numero_proce, ColumnNames.Numero_proce))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Numero_proce, ColumnNames.Numero_proce), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte because the column is TinyInt, so only 0 to 255 can pass through this property.
    ''' </summary>
    Public Overridable Property TipoProc_proce As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoProc_proce, ColumnNames.TipoProc_proce))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoProc_proce, ColumnNames.TipoProc_proce), Value)
        End Set
    End Property

    Public Overridable Property NumProc_proce As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.NumProc_proce, ColumnNames.NumProc_proce))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.NumProc_proce, ColumnNames.NumProc_proce), Value)
        End Set
    End Property

    Public Overridable Property Descricao_proce As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Descricao_proce, ColumnNames.Descricao_proce))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Descricao_proce, ColumnNames.Descricao_proce), Value)
        End Set
    End Property

    Public Overridable Property Obs_proce As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obs_proce, ColumnNames.Obs_proce))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obs_proce, ColumnNames.Obs_proce), Value)
        End Set
    End Property

    Public Overridable Property DataIniValidade_proce As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataIniValidade_proce, ColumnNames.DataIniValidade_proce))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataIniValidade_proce, ColumnNames.DataIniValidade_proce), Value)
        End Set
    End Property

    Public Overridable Property DataFimValidade_proce As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataFimValidade_proce, ColumnNames.DataFimValidade_proce))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataFimValidade_proce, ColumnNames.DataFimValidade_proce), Value)
        End Set
    End Property

    Public Overridable Property NacaoVara_proce As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.NacaoVara_proce, ColumnNames.NacaoVara_proce))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.NacaoVara_proce, ColumnNames.NacaoVara_proce), Value)
        End Set
    End Property

    Public Overridable Property UfVara_proce As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UfVara_proce, ColumnNames.UfVara_proce))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UfVara_proce, ColumnNames.UfVara_proce), Value)
        End Set
    End Property

    Public Overridable Property NumCidVara_proce As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCidVara_proce, ColumnNames.NumCidVara_proce))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumCidVara_proce, ColumnNames.NumCidVara_proce), Value)
        End Set
    End Property

    Public Overridable Property IdVara_proce As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.IdVara_proce, ColumnNames.IdVara_proce))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.IdVara_proce, ColumnNames.IdVara_proce), Value)
        End Set
    End Property

    Public Overridable Property IndAutoria_proce As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.IndAutoria_proce, ColumnNames.IndAutoria_proce))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.IndAutoria_proce, ColumnNames.IndAutoria_proce), Value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean for the Bit column.
    ''' </summary>
    Public Overridable Property AtInat_proce As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.AtInat_proce, ColumnNames.AtInat_proce))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.AtInat_proce, ColumnNames.AtInat_proce), Value)
        End Set
    End Property

    Public Overridable Property DataAlt_proce As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_proce, ColumnNames.DataAlt_proce))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_proce, ColumnNames.DataAlt_proce), Value)
        End Set
    End Property

    Public Overridable Property UsrAlt_proce As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_proce, ColumnNames.UsrAlt_proce))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrAlt_proce, ColumnNames.UsrAlt_proce), Value)
        End Set
    End Property

    Public Overridable Property Anexos_proce As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Anexos_proce, ColumnNames.Anexos_proce))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Anexos_proce, ColumnNames.Anexos_proce), Value)
        End Set
    End Property

    Public Overridable Property IndMateriaProc_proce As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.IndMateriaProc_proce, ColumnNames.IndMateriaProc_proce))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.IndMateriaProc_proce, ColumnNames.IndMateriaProc_proce), Value)
        End Set
    End Property

    ''' <summary>
    ''' Short for the SmallInt column, so values are limited to -32768 to 32767.
    ''' </summary>
    Public Overridable Property CodEmp_proce As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.CodEmp_proce, ColumnNames.CodEmp_proce))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.CodEmp_proce, ColumnNames.CodEmp_proce), Value)
        End Set
    End Property

#End Region

#Region "String Properties"

    ''' <summary>
    ''' String view of the column. A null column reads as String.Empty, and an empty assignment
    ''' writes a null, so null and the empty string map onto each other in both directions.
    ''' </summary>
    Public Overridable Property s_Numero_proce As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Numero_proce) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Numero_proce, ColumnNames.Numero_proce))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB's string = treats Nothing as equal to String.Empty, so assigning Nothing also
            ' sets the column to null.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Numero_proce)
            Else
                ' Goes through the Overridable Numero_proce property rather than the field, so a
                ' subclass override of the typed property also applies to string assignments;
                ' SetIntegerAsString does the conversion from text.
                Me.Numero_proce = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoProc_proce As String
        Get
            If MyBase.IsColumnNull(ColumnNames.TipoProc_proce) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoProc_proce, ColumnNames.TipoProc_proce))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.TipoProc_proce)
            Else
                Me.TipoProc_proce = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumProc_proce As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumProc_proce) Then
                Return String.Empty
            Else
                ' String columns pass through GetStringAsString and SetStringAsString, keeping the
                ' same null-to-empty mapping as the numeric ones.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.NumProc_proce, ColumnNames.NumProc_proce))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumProc_proce)
            Else
                Me.NumProc_proce = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Descricao_proce As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Descricao_proce) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Descricao_proce, ColumnNames.Descricao_proce))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Descricao_proce)
            Else
                Me.Descricao_proce = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Obs_proce As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Obs_proce) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obs_proce, ColumnNames.Obs_proce))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Obs_proce)
            Else
                Me.Obs_proce = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataIniValidade_proce As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataIniValidade_proce) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataIniValidade_proce, ColumnNames.DataIniValidade_proce))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataIniValidade_proce)
            Else
                Me.DataIniValidade_proce = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataFimValidade_proce As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataFimValidade_proce) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataFimValidade_proce, ColumnNames.DataFimValidade_proce))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataFimValidade_proce)
            Else
                Me.DataFimValidade_proce = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NacaoVara_proce As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NacaoVara_proce) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.NacaoVara_proce, ColumnNames.NacaoVara_proce))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NacaoVara_proce)
            Else
                Me.NacaoVara_proce = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UfVara_proce As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UfVara_proce) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UfVara_proce, ColumnNames.UfVara_proce))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UfVara_proce)
            Else
                Me.UfVara_proce = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumCidVara_proce As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumCidVara_proce) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCidVara_proce, ColumnNames.NumCidVara_proce))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumCidVara_proce)
            Else
                Me.NumCidVara_proce = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_IdVara_proce As String
        Get
            If MyBase.IsColumnNull(ColumnNames.IdVara_proce) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.IdVara_proce, ColumnNames.IdVara_proce))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.IdVara_proce)
            Else
                Me.IdVara_proce = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_IndAutoria_proce As String
        Get
            If MyBase.IsColumnNull(ColumnNames.IndAutoria_proce) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.IndAutoria_proce, ColumnNames.IndAutoria_proce))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.IndAutoria_proce)
            Else
                Me.IndAutoria_proce = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_AtInat_proce As String
        Get
            If MyBase.IsColumnNull(ColumnNames.AtInat_proce) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.AtInat_proce, ColumnNames.AtInat_proce))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.AtInat_proce)
            Else
                ' SetBooleanAsString converts the text before it reaches the Boolean property.
                Me.AtInat_proce = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataAlt_proce As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataAlt_proce) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_proce, ColumnNames.DataAlt_proce))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataAlt_proce)
            Else
                Me.DataAlt_proce = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAlt_proce As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrAlt_proce) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_proce, ColumnNames.UsrAlt_proce))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsrAlt_proce)
            Else
                Me.UsrAlt_proce = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Anexos_proce As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Anexos_proce) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_proce, ColumnNames.Anexos_proce))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Anexos_proce)
            Else
                Me.Anexos_proce = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_IndMateriaProc_proce As String
        Get
            If MyBase.IsColumnNull(ColumnNames.IndMateriaProc_proce) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.IndMateriaProc_proce, ColumnNames.IndMateriaProc_proce))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.IndMateriaProc_proce)
            Else
                Me.IndMateriaProc_proce = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodEmp_proce As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodEmp_proce) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.CodEmp_proce, ColumnNames.CodEmp_proce))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodEmp_proce)
            Else
                ' SetShortAsString produces the Short that CodEmp_proce stores.
                Me.CodEmp_proce = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "Where Clause Property"
    ''' <summary>
    ''' One WhereClause per entity, created on first read. Every caller shares it, so conditions
    ''' pile up across queries until WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing
#End Region

#Region "Aggregate Clause Property"
    ''' <summary>
    ''' One AggregateClause per entity, created on first read and shared the same way as Where.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
#End Region

#Region "Insert, Update and Delete Commands"
    ''' <summary>
    ''' Builds an INSERT that leaves Numero_proce out of the column list and returns the generated
    ''' key through an output parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim FieldList As StringBuilder = New StringBuilder
        Dim ValueList As StringBuilder = New StringBuilder

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Fills cmd.Parameters with the 17 non-key parameters and then Numero_proce, 18 in all.
        CreateParameters(cmd)

        ' Iterates in the order CreateParameters appended, so the column list and the placeholders
        ' come out in that same order.
        For Each param As UAUADODB.Parameter In cmd.Parameters
            ' The key is skipped in both lists because the database generates it; the comparison
            ' is by name, so the key parameter has to keep the name "@Numero_proce".
            If param.Name <> Parameters.Numero_proce.Name Then
                FieldList.Append("[")
                ' Strips the @ to get the column name: "@TipoProc_proce" becomes
                ' "[TipoProc_proce],".
                FieldList.Append(param.Name.Replace("@", ""))
                FieldList.Append("],")

                ' One placeholder per listed column, so 17 columns give 17 placeholders.
                ValueList.Append("?,")
            End If
        Next

        Dim ParamIdentity As UAUADODB.Parameter
        ParamIdentity = New UAUADODB.Parameter

        ' Takes the key parameter already in the collection and marks it as output, so the
        ' identity value can flow back through it.
        ParamIdentity = cmd.Parameters.Item(Parameters.Numero_proce.Name)
        ParamIdentity.Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
        ' Trimming with Length - 1 drops the trailing comma from each list; both lists always hold
        ' 17 entries here, so neither is empty. The fourth argument adds one more placeholder
        ' after SCOPE_IDENTITY(); placeholders bind by position, and because Numero_proce was
        ' appended last, the 18th placeholder lines up with the key. The text becomes INSERT INTO
        ' [ProcessoESocial] ([TipoProc_proce],...,[CodEmp_proce]) VALUES (?,...,?) SELECT ? =
        ' SCOPE_IDENTITY().
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
                                        QuerySource, _
                                        FieldList.ToString(0, FieldList.Length - 1), _
                                        ValueList.ToString(0, ValueList.Length - 1), _
                                        "?")

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same parameter list and order as the insert, key last, and lets GetSQLUpdate build
    ''' the text from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)
        ' GetSQLUpdate receives the whole collection, with the key as its last entry.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' The delete needs only the key, so Numero_proce is the only parameter appended.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim deleteSQL As StringBuilder = New StringBuilder
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Numero_proce)

        ' The declaration text is assigned first and the DELETE is appended after it with &=, so
        ' both run as one command.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        With cmd
            ' GetWherePrimaryKey gives the same key predicate that LoadByPrimaryKey uses.
            .CommandText &= "DELETE FROM [" & QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
        End With

        Return cmd
    End Function

    ''' <summary>
    ''' Sets the parameter order that both the insert and update commands rely on. The non-key
    ''' columns come first, and Numero_proce is appended last; moving it would misalign the
    ''' positional placeholders of the INSERT text.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.TipoProc_proce)
        cmd.Parameters.Append(Parameters.NumProc_proce)
        cmd.Parameters.Append(Parameters.Descricao_proce)
        cmd.Parameters.Append(Parameters.Obs_proce)
        cmd.Parameters.Append(Parameters.DataIniValidade_proce)
        cmd.Parameters.Append(Parameters.DataFimValidade_proce)
        cmd.Parameters.Append(Parameters.NacaoVara_proce)
        cmd.Parameters.Append(Parameters.UfVara_proce)
        cmd.Parameters.Append(Parameters.NumCidVara_proce)
        cmd.Parameters.Append(Parameters.IdVara_proce)
        cmd.Parameters.Append(Parameters.IndAutoria_proce)
        cmd.Parameters.Append(Parameters.AtInat_proce)
        cmd.Parameters.Append(Parameters.DataAlt_proce)
        cmd.Parameters.Append(Parameters.UsrAlt_proce)
        cmd.Parameters.Append(Parameters.Anexos_proce)
        cmd.Parameters.Append(Parameters.IndMateriaProc_proce)
        cmd.Parameters.Append(Parameters.CodEmp_proce)

        ' Has to stay last: the insert's final placeholder, the one after SCOPE_IDENTITY(), is
        ' bound by position to this parameter.
        cmd.Parameters.Append(Parameters.Numero_proce)

    End Sub

    ''' <summary>
    ''' The single key column reported to the base class; it has to equal ColumnNames.Numero_proce.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Numero_proce"}
    End Function

    ''' <summary>
    ''' Reports Numero_proce as the identity column, consistent with the insert leaving it out and
    ''' reading it back through SCOPE_IDENTITY().
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return "Numero_proce"
    End Function
#End Region

#Region "Base Entity Method(s) Implementation"
    ''' <summary>
    ''' Moves the cursor by rewinding and stepping forward, not by jumping, so the cost grows
    ''' with Index. Index 0 or any negative value lands on the first row. Index 2 makes two
    ''' MoveNext calls and lands on the third row. Any Index at or above RowCount makes
    ''' RowCount - 1 moves and leaves the cursor on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' With an empty recordset RowCount is 0, so every Index, even 0, takes this branch; the
        ' loop then runs from 0 to -2, which is zero iterations, and only the rewind happens.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            Dim i As Integer
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            Dim i As Integer
            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If

    End Sub

    ''' <summary>
    ''' Creates the JoinsProxy on first read and hands it to Query.SetJoins in the same step, so the
    ''' Query is given the list once and later reads return that same list.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing
#End Region

#Region "Code Generation: COM Object / Methods"

    ''' <summary>
    ''' Entry point for the checks that Insert, Alter and AddNew run before touching data; it runs
    ''' only the required-column check and rethrows any exception unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objProcessoESocialInfo As ProcessoESocialInfo)
        Try
            ValidaDadosNotNull(objProcessoESocialInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Numero_proce As Int32)
    End Sub

    ''' <summary>
    ''' Collects the names of missing required columns and throws once with all of them. Example:
    ''' when only NumProc_proce and UsrAlt_proce fail, the list is "NumProc_proce,UsrAlt_proce,",
    ''' trailing comma included.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objProcessoESocialInfo As ProcessoESocialInfo)
        Dim sListaCamposNotNull As String
        sListaCamposNotNull = ""
        Try

            ' Only Nothing counts as missing here: Is Nothing does not match an empty string, so
            ' "" passes this check.
            If objProcessoESocialInfo.NumProc_proce Is Nothing Then
                sListaCamposNotNull = sListaCamposNotNull & "NumProc_proce" & ","
            End If

            If objProcessoESocialInfo.DataIniValidade_proce = "#12:00:00 AM#" Then
                sListaCamposNotNull = sListaCamposNotNull & "DataIniValidade_proce" & ","
            End If

            If objProcessoESocialInfo.DataAlt_proce = "#12:00:00 AM#" Then
                sListaCamposNotNull = sListaCamposNotNull & "DataAlt_proce" & ","
            End If

            If objProcessoESocialInfo.UsrAlt_proce Is Nothing Then
                sListaCamposNotNull = sListaCamposNotNull & "UsrAlt_proce" & ","
            End If

            ' Nothing is thrown when every check passes; otherwise ExceptionValoresInvalidos
            ' carries the list as its second argument.
            If sListaCamposNotNull <> "" Then
                Throw New ExceptionValoresInvalidos("", sListaCamposNotNull)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Adds or refreshes a row in the loaded recordset from an info object. When rows are loaded it
    ''' first searches by key; a search that ends at EOF adds a new row, and otherwise the found row
    ''' is overwritten. With no rows loaded it adds directly. Numero_proce itself is not assigned
    ''' here.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objProcessoESocialInfo As ProcessoESocialInfo)
        Try

            Call ValidaDados(objProcessoESocialInfo)

            ' RowCount 0 skips the search, since there is nothing to find.
            If MyBase.RowCount <> 0 Then
                ' FindByPrimaryKey receives the whole info object; the position it leaves in
                ' DefaultView decides between overwriting and adding.
                MyBase.FindByPrimaryKey(objProcessoESocialInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' TipoProc_proce, NumProc_proce, DataIniValidade_proce, AtInat_proce, DataAlt_proce
            ' and UsrAlt_proce are copied without a null test; the other columns go through
            ' IsColumnNull on the info object.
            TipoProc_proce = objProcessoESocialInfo.TipoProc_proce
            NumProc_proce = objProcessoESocialInfo.NumProc_proce
            ' A null on the info object is carried over with SetColumnNull instead of copying a
            ' default value into the row.
            If objProcessoESocialInfo.IsColumnNull(objProcessoESocialInfo.ColumnNames.Descricao_proce) Then
                MyBase.SetColumnNull(objProcessoESocialInfo.ColumnNames.Descricao_proce)
            Else
                Descricao_proce = objProcessoESocialInfo.Descricao_proce
            End If

            If objProcessoESocialInfo.IsColumnNull(objProcessoESocialInfo.ColumnNames.Obs_proce) Then
                MyBase.SetColumnNull(objProcessoESocialInfo.ColumnNames.Obs_proce)
            Else
                Obs_proce = objProcessoESocialInfo.Obs_proce
            End If

            DataIniValidade_proce = objProcessoESocialInfo.DataIniValidade_proce
            If objProcessoESocialInfo.IsColumnNull(objProcessoESocialInfo.ColumnNames.DataFimValidade_proce) Then
                MyBase.SetColumnNull(objProcessoESocialInfo.ColumnNames.DataFimValidade_proce)
            Else
                DataFimValidade_proce = objProcessoESocialInfo.DataFimValidade_proce
            End If

            If objProcessoESocialInfo.IsColumnNull(objProcessoESocialInfo.ColumnNames.NacaoVara_proce) Then
                MyBase.SetColumnNull(objProcessoESocialInfo.ColumnNames.NacaoVara_proce)
            Else
                NacaoVara_proce = objProcessoESocialInfo.NacaoVara_proce
            End If

            If objProcessoESocialInfo.IsColumnNull(objProcessoESocialInfo.ColumnNames.UfVara_proce) Then
                MyBase.SetColumnNull(objProcessoESocialInfo.ColumnNames.UfVara_proce)
            Else
                UfVara_proce = objProcessoESocialInfo.UfVara_proce
            End If

            If objProcessoESocialInfo.IsColumnNull(objProcessoESocialInfo.ColumnNames.NumCidVara_proce) Then
                MyBase.SetColumnNull(objProcessoESocialInfo.ColumnNames.NumCidVara_proce)
            Else
                NumCidVara_proce = objProcessoESocialInfo.NumCidVara_proce
            End If

            If objProcessoESocialInfo.IsColumnNull(objProcessoESocialInfo.ColumnNames.IdVara_proce) Then
                MyBase.SetColumnNull(objProcessoESocialInfo.ColumnNames.IdVara_proce)
            Else
                IdVara_proce = objProcessoESocialInfo.IdVara_proce
            End If

            If objProcessoESocialInfo.IsColumnNull(objProcessoESocialInfo.ColumnNames.IndAutoria_proce) Then
                MyBase.SetColumnNull(objProcessoESocialInfo.ColumnNames.IndAutoria_proce)
            Else
                IndAutoria_proce = objProcessoESocialInfo.IndAutoria_proce
            End If

            ' Copied as is, so whatever the info object holds for these three columns ends up in
            ' the row.
            AtInat_proce = objProcessoESocialInfo.AtInat_proce
            DataAlt_proce = objProcessoESocialInfo.DataAlt_proce
            UsrAlt_proce = objProcessoESocialInfo.UsrAlt_proce
            If objProcessoESocialInfo.IsColumnNull(objProcessoESocialInfo.ColumnNames.Anexos_proce) Then
                MyBase.SetColumnNull(objProcessoESocialInfo.ColumnNames.Anexos_proce)
            Else
                Anexos_proce = objProcessoESocialInfo.Anexos_proce
            End If

            If objProcessoESocialInfo.IsColumnNull(objProcessoESocialInfo.ColumnNames.IndMateriaProc_proce) Then
                MyBase.SetColumnNull(objProcessoESocialInfo.ColumnNames.IndMateriaProc_proce)
            Else
                IndMateriaProc_proce = objProcessoESocialInfo.IndMateriaProc_proce
            End If

            If objProcessoESocialInfo.IsColumnNull(objProcessoESocialInfo.ColumnNames.CodEmp_proce) Then
                MyBase.SetColumnNull(objProcessoESocialInfo.ColumnNames.CodEmp_proce)
            Else
                CodEmp_proce = objProcessoESocialInfo.CodEmp_proce
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates and hands the info object to the base Insert before returning its key.
    ''' </summary>
    Public Function Insert(ByVal objProcessoESocialInfo As ProcessoESocialInfo) As Int32
        Try
            Call ValidaDados(objProcessoESocialInfo)

            MyBase.Insert(objProcessoESocialInfo)

            ' Read after MyBase.Insert, so the caller gets whatever key value the object holds
            ' once the base call returns.
            Return objProcessoESocialInfo.Numero_proce

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Validates and passes the info object to the base Alter; no value is returned.
    ''' </summary>
    Public Sub Alter(ByVal objProcessoESocialInfo As ProcessoESocialInfo)
        Try
            Call ValidaDados(objProcessoESocialInfo)

            MyBase.Alter(objProcessoESocialInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object holding only the key and delegates to Delete(ProcessoESocialInfo).
    ''' </summary>
    Public Sub Delete(ByVal Numero_proce As Int32)
        Try
            Call ValidaDELETE(Numero_proce)

            Dim objProcessoESocialInfo As New ProcessoESocialInfo

            ' Only the key is set; every other field keeps the info object's default.
            objProcessoESocialInfo.Numero_proce = Numero_proce

            Delete(objProcessoESocialInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class and then, when rows are loaded, removes the same row from the
    ''' in-memory view so the loaded data matches, keeping the caller's position and filter.
    ''' </summary>
    Public Sub Delete(ByVal objProcessoESocialInfo As ProcessoESocialInfo)
        Dim ProcessoESocial As New ProcessoESocial

        Try
            Call ValidaDELETE(objProcessoESocialInfo.Numero_proce)

            MyBase.Delete(objProcessoESocialInfo)

            If MyBase.RowCount <> 0 Then
                ' Saves the position and filter before FindByPrimaryKey moves the cursor;
                ' RestaurarPosicaoFiltro puts them back afterwards.
                MyBase.ArmazenarPosicaoEFiltro()

                ' A fresh info object with only the key set, so the search uses nothing but
                ' Numero_proce.
                Dim infTemp As New ProcessoESocialInfo

                infTemp.Numero_proce = objProcessoESocialInfo.Numero_proce

                MyBase.FindByPrimaryKey(infTemp)
                ' If the row is not in the view, nothing is removed and only the position is
                ' restored.
                If Not Me.DefaultView.EOF Then
                    ' Deletes the current row from the view and then accepts that change for the
                    ' current row only, leaving other pending changes in place.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                ' Sits inside the RowCount check, so it only runs after ArmazenarPosicaoEFiltro
                ' has saved a state.
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. When a row is current, the key and the
    ''' required columns are copied directly and nullable ones only when not null, so a null column
    ''' leaves the info object's own default.
    ''' </summary>
    Public Function GetInfoData() As ProcessoESocialInfo
        Dim infoData As New ProcessoESocialInfo

        ' EOF or BOF is true when there is no current row. In that case the info object is
        ' returned with its default values.
        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
            infoData.Numero_proce = Numero_proce
            infoData.TipoProc_proce = TipoProc_proce
            infoData.NumProc_proce = NumProc_proce
            If Not IsColumnNull(ColumnNames.Descricao_proce) Then
                infoData.Descricao_proce = Descricao_proce
            End If
            If Not IsColumnNull(ColumnNames.Obs_proce) Then
                infoData.Obs_proce = Obs_proce
            End If
            ' DataIniValidade_proce, AtInat_proce, DataAlt_proce and UsrAlt_proce are read without
            ' an IsColumnNull test, matching the columns AddNew copies directly.
            infoData.DataIniValidade_proce = DataIniValidade_proce
            If Not IsColumnNull(ColumnNames.DataFimValidade_proce) Then
                infoData.DataFimValidade_proce = DataFimValidade_proce
            End If
            If Not IsColumnNull(ColumnNames.NacaoVara_proce) Then
                infoData.NacaoVara_proce = NacaoVara_proce
            End If
            If Not IsColumnNull(ColumnNames.UfVara_proce) Then
                infoData.UfVara_proce = UfVara_proce
            End If
            If Not IsColumnNull(ColumnNames.NumCidVara_proce) Then
                infoData.NumCidVara_proce = NumCidVara_proce
            End If
            If Not IsColumnNull(ColumnNames.IdVara_proce) Then
                infoData.IdVara_proce = IdVara_proce
            End If
            If Not IsColumnNull(ColumnNames.IndAutoria_proce) Then
                infoData.IndAutoria_proce = IndAutoria_proce
            End If
            infoData.AtInat_proce = AtInat_proce
            infoData.DataAlt_proce = DataAlt_proce
            infoData.UsrAlt_proce = UsrAlt_proce
            If Not IsColumnNull(ColumnNames.Anexos_proce) Then
                infoData.Anexos_proce = Anexos_proce
            End If
            If Not IsColumnNull(ColumnNames.IndMateriaProc_proce) Then
                infoData.IndMateriaProc_proce = IndMateriaProc_proce
            End If
            If Not IsColumnNull(ColumnNames.CodEmp_proce) Then
                infoData.CodEmp_proce = CodEmp_proce
            End If
        End If

        Return infoData
    End Function

#End Region

End Class
