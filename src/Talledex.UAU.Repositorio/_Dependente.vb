' Maps rows of the Dependente table onto an entity that holds loaded rows, exposes each column
' through typed and null-aware string properties, and builds its insert, update and delete
' commands. Typed properties go through GetField with the column's MyFields slot and name. Where,
' Aggregate and Joins create clause objects on first use; their column properties register
' parameters or join conditions, built from Parameters and ColumnNames, on the entity's Query.
' AddNew, Insert and Alter validate a DependenteInfo before copying it or passing it to the base.
' The imports compile only when MAKEDLLCSP is not "True".
#If Not (MAKEDLLCSP = "True") Then
Imports System.Collections.Specialized
Imports System.Text
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports UAUADODB
#End If

''' <summary>
''' Base entity for the "Dependente" table. The primary key is CodDepCad_Dep plus CodFunc_Dep,
''' and both are required for loading and deleting a single row.
''' </summary>
Public MustInherit Class _Dependente
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' One MyFields instance per entity. Every typed property passes the slot for its column to
    ''' GetField together with the column name, so slot and name always travel in pairs. A new
    ''' column needs a slot in MyFields as well as its typed and s_ properties.
    ''' </summary>
    Private fields As New MyFields()
    ''' <summary>
    ''' Stays Nothing until Where is first read, then holds that one WhereClause for the life of the
    ''' entity. Its per-column caches therefore survive between queries, and WhereClauseReset
    ''' empties them together with the query's where parameters.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Stays Nothing until Aggregate is first read, then keeps the same AggregateClause. The
    ''' aggregate parameters cached on it survive until AggregateClauseReset clears them along with
    ''' the query's aggregate parameters.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Stays Nothing until Joins is first read. Joins calls Query.SetJoins only while this field is
    ''' Nothing, so the proxy held here and the one given to the query stay the same object as long
    ''' as the field is not reassigned.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' The class is MustInherit, so this runs only while a subclass is being built. Afterwards
    ''' LoadAll, LoadByPrimaryKey, the command builders and every where registration use
    ''' "Dependente" as the table, unless the subclass assigns QuerySource again.
    ''' </summary>
    Public Sub New()
        ' QuerySource serves as the table name in every SQL statement built here and in
        ' where-parameter registration.
        Me.QuerySource = "Dependente"
    End Sub

    ''' <summary>
    ''' Overloads Overrides keeps the parameterless base AddNew callable next to
    ''' AddNew(DependenteInfo). It adds no behaviour of its own.
    ''' </summary>
    Public Overloads Overrides Sub AddNew()
        ' AddNew(DependenteInfo) calls MyBase.AddNew directly instead of this override. Behaviour
        ' added here would therefore run for parameterless calls only, not for rows added from an
        ' info object.
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Reads every row of the table into the entity, with no filter and no declaration prefix. The
    ''' table name is concatenated without brackets here, while LoadByPrimaryKey and the command
    ''' builders wrap it in [ ].
    ''' </summary>
    Public Function LoadAll() As Boolean
        ' Nothing here means the query has no parameters.
        Dim parameterValues As ListDictionary = Nothing
        ' The Nothing ListDictionary is passed as is, and LoadFromSql receives the plain SELECT
        ' text as an adCmdText command.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parameterValues, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the rows matching both key parts. The Boolean comes straight from LoadFromSql.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodDepCad_Dep As Integer, ByVal CodFunc_Dep As Integer) As Boolean
        ' Its keys are the Parameter objects from the Parameters class, each created fresh when
        ' read, and its values are the caller's integers. The same dictionary later feeds both
        ' CriaDeclaracaoParametros and LoadFromSql, so exactly these two bindings are sent.
        Dim parameterValues As New ListDictionary()
        Dim sWhere As String = ""
        ' The keys go in CodDepCad_Dep first, then CodFunc_Dep. This is the order
        ' GetPrimaryKeyFields returns and the order GetDeleteCommand appends, so keep all
        ' three in step if the key changes.
        parameterValues.Add(Parameters.CodDepCad_Dep, CodDepCad_Dep)
        parameterValues.Add(Parameters.CodFunc_Dep, CodFunc_Dep)

        ' The prefix is built from the same ListDictionary that is passed to LoadFromSql. The
        ' prefix text and the bound values therefore always describe the same two keys.
        Dim sql As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameterValues)
        ' The statement ends in "WHERE " with nothing after it. The key condition is added
        ' only at the LoadFromSql call below, as "sql & sWhere". So the assignment from
        ' GetWherePrimaryKey must stay between this line and that call; moving it after the
        ' call would send a statement with an empty WHERE.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sWhere
        sWhere = MyBase.GetWherePrimaryKey()

        ' Example: LoadByPrimaryKey(3, 15) binds 3 to @CodDepCad_Dep and 15 to @CodFunc_Dep. The
        ' command text is the declaration prefix for those two parameters, then SELECT * FROM
        ' [Dependente] WHERE, then the key condition text that GetWherePrimaryKey returned.
        Return MyBase.LoadFromSql(sql & sWhere, parameterValues, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

#Region " COM Interop"
    ''' <summary>
    ''' ColumnNames is ComVisible(False) and holds Const members, so COM clients read the column
    ''' names through this class instead. One instance is created lazily per entity.
    ''' </summary>
    Public Function ColumnNamesCOM() As DependenteColumnNames
        If Not Me.og Is Nothing Then
            Return og
        Else
            ' The new instance is stored in og before it is returned, so the next call takes the
            ' first branch and every COM caller of this entity shares that one object.
            og = New DependenteColumnNames()
            Return og
        End If
    End Function

    ''' <summary>
    ''' Cache behind ColumnNamesCOM. It is Nothing until that method first runs and is assigned
    ''' nowhere else in this class, so one entity never creates a second DependenteColumnNames.
    ''' </summary>
    Private og As DependenteColumnNames

    ''' <summary>
    ''' Each property returns the literal column name. These strings must match the ColumnNames
    ''' constants and the database columns.
    ''' </summary>
    <ComClass()>
    Public Class DependenteColumnNames

        ''' <summary>
        ''' The properties follow the order of ColumnNames, with the two key columns first. None of
        ''' them holds or computes state, so one instance can answer any number of COM callers.
        ''' </summary>
        Public ReadOnly Property CodFunc_Dep() As String
            Get
                Return "CodFunc_Dep"
            End Get
        End Property

        ''' <summary>
        ''' Second key column. A COM caller that needs both key names reads this one together with
        ''' CodFunc_Dep, the same two names GetPrimaryKeyFields returns.
        ''' </summary>
        Public ReadOnly Property CodDepCad_Dep() As String
            Get
                Return "CodDepCad_Dep"
            End Get
        End Property

        Public ReadOnly Property DataCasam_Dep() As String
            Get
                Return "DataCasam_Dep"
            End Get
        End Property

        Public ReadOnly Property CartorioNasc_Dep() As String
            Get
                Return "CartorioNasc_Dep"
            End Get
        End Property

        Public ReadOnly Property TermoNasc_Dep() As String
            Get
                Return "TermoNasc_Dep"
            End Get
        End Property

        Public ReadOnly Property LivroNasc_Dep() As String
            Get
                Return "LivroNasc_Dep"
            End Get
        End Property

        Public ReadOnly Property FolhaNasc_Dep() As String
            Get
                Return "FolhaNasc_Dep"
            End Get
        End Property

        Public ReadOnly Property DataCertidao_Dep() As String
            Get
                Return "DataCertidao_Dep"
            End Get
        End Property

        Public ReadOnly Property DataBaixa_Dep() As String
            Get
                Return "DataBaixa_Dep"
            End Get
        End Property

        Public ReadOnly Property DepIrrf_Dep() As String
            Get
                Return "DepIrrf_Dep"
            End Get
        End Property

        Public ReadOnly Property DepSalFam_Dep() As String
            Get
                Return "DepSalFam_Dep"
            End Get
        End Property

        Public ReadOnly Property NumGPar_Dep() As String
            Get
                Return "NumGPar_Dep"
            End Get
        End Property

        Public ReadOnly Property UsrAlt_Dep() As String
            Get
                Return "UsrAlt_Dep"
            End Get
        End Property

        Public ReadOnly Property DataAlt_Dep() As String
            Get
                Return "DataAlt_Dep"
            End Get
        End Property

        Public ReadOnly Property Invalido_Dep() As String
            Get
                Return "Invalido_Dep"
            End Get
        End Property

        Public ReadOnly Property Situacao_Dep() As String
            Get
                Return "Situacao_Dep"
            End Get
        End Property

        Public ReadOnly Property Permanente_Dep() As String
            Get
                Return "Permanente_Dep"
            End Get
        End Property

        Public ReadOnly Property Universitario_Dep() As String
            Get
                Return "Universitario_Dep"
            End Get
        End Property

        Public ReadOnly Property DataInicio_Dep() As String
            Get
                Return "DataInicio_Dep"
            End Get
        End Property

        Public ReadOnly Property DataCancelamento_Dep() As String
            Get
                Return "DataCancelamento_Dep"
            End Get
        End Property

        Public ReadOnly Property PensaoAlim_Dep() As String
            Get
                Return "PensaoAlim_Dep"
            End Get
        End Property

        Public ReadOnly Property Percentual_Dep() As String
            Get
                Return "Percentual_Dep"
            End Get
        End Property

        Public ReadOnly Property Valor_Dep() As String
            Get
                Return "Valor_Dep"
            End Get
        End Property

        Public ReadOnly Property DtInicioPens_Dep() As String
            Get
                Return "DtInicioPens_Dep"
            End Get
        End Property

        Public ReadOnly Property DtTerminoPens_Dep() As String
            Get
                Return "DtTerminoPens_Dep"
            End Get
        End Property

        ''' <summary>
        ''' Last of the 26 names. A column added to ColumnNames becomes visible to COM callers only
        ''' once a matching read-only property is added to this class.
        ''' </summary>
        Public ReadOnly Property DataBaixaIRRF_Dep() As String
            Get
                Return "DataBaixaIRRF_Dep"
            End Get
        End Property

    End Class

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Hidden from COM. The entity's Where property creates it with the entity itself, so every
    ''' parameter registered through it goes to that entity's Query under the entity's QuerySource.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        Public ReadOnly Property CodFunc_Dep() As WhereParameter
            Get
                ' Only the first read registers. Later reads return the same object, so each
                ' column has at most one cached condition until WhereClauseReset runs.
                If _CodFunc_Dep_W Is Nothing Then
                    ' TearOff itself creates and registers a new WhereParameter on every read.
                    ' This assignment is what limits a column to one registration; reading
                    ' TearOff.CodFunc_Dep directly would add another condition each time.
                    _CodFunc_Dep_W = TearOff.CodFunc_Dep
                End If
                Return _CodFunc_Dep_W
            End Get
        End Property

        ''' <summary>
        ''' Second key column, cached the same way. Conditions set on this property and on
        ''' CodFunc_Dep together cover both parts of the primary key.
        ''' </summary>
        Public ReadOnly Property CodDepCad_Dep() As WhereParameter
            Get
                If _CodDepCad_Dep_W Is Nothing Then
                    _CodDepCad_Dep_W = TearOff.CodDepCad_Dep
                End If
                Return _CodDepCad_Dep_W
            End Get
        End Property

        Public ReadOnly Property DataCasam_Dep() As WhereParameter
            Get
                If _DataCasam_Dep_W Is Nothing Then
                    _DataCasam_Dep_W = TearOff.DataCasam_Dep
                End If
                Return _DataCasam_Dep_W
            End Get
        End Property

        Public ReadOnly Property CartorioNasc_Dep() As WhereParameter
            Get
                If _CartorioNasc_Dep_W Is Nothing Then
                    _CartorioNasc_Dep_W = TearOff.CartorioNasc_Dep
                End If
                Return _CartorioNasc_Dep_W
            End Get
        End Property

        Public ReadOnly Property TermoNasc_Dep() As WhereParameter
            Get
                If _TermoNasc_Dep_W Is Nothing Then
                    _TermoNasc_Dep_W = TearOff.TermoNasc_Dep
                End If
                Return _TermoNasc_Dep_W
            End Get
        End Property

        Public ReadOnly Property LivroNasc_Dep() As WhereParameter
            Get
                If _LivroNasc_Dep_W Is Nothing Then
                    _LivroNasc_Dep_W = TearOff.LivroNasc_Dep
                End If
                Return _LivroNasc_Dep_W
            End Get
        End Property

        Public ReadOnly Property FolhaNasc_Dep() As WhereParameter
            Get
                If _FolhaNasc_Dep_W Is Nothing Then
                    _FolhaNasc_Dep_W = TearOff.FolhaNasc_Dep
                End If
                Return _FolhaNasc_Dep_W
            End Get
        End Property

        Public ReadOnly Property DataCertidao_Dep() As WhereParameter
            Get
                If _DataCertidao_Dep_W Is Nothing Then
                    _DataCertidao_Dep_W = TearOff.DataCertidao_Dep
                End If
                Return _DataCertidao_Dep_W
            End Get
        End Property

        Public ReadOnly Property DataBaixa_Dep() As WhereParameter
            Get
                If _DataBaixa_Dep_W Is Nothing Then
                    _DataBaixa_Dep_W = TearOff.DataBaixa_Dep
                End If
                Return _DataBaixa_Dep_W
            End Get
        End Property

        Public ReadOnly Property DepIrrf_Dep() As WhereParameter
            Get
                If _DepIrrf_Dep_W Is Nothing Then
                    _DepIrrf_Dep_W = TearOff.DepIrrf_Dep
                End If
                Return _DepIrrf_Dep_W
            End Get
        End Property

        Public ReadOnly Property DepSalFam_Dep() As WhereParameter
            Get
                If _DepSalFam_Dep_W Is Nothing Then
                    _DepSalFam_Dep_W = TearOff.DepSalFam_Dep
                End If
                Return _DepSalFam_Dep_W
            End Get
        End Property

        Public ReadOnly Property NumGPar_Dep() As WhereParameter
            Get
                If _NumGPar_Dep_W Is Nothing Then
                    _NumGPar_Dep_W = TearOff.NumGPar_Dep
                End If
                Return _NumGPar_Dep_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_Dep() As WhereParameter
            Get
                If _UsrAlt_Dep_W Is Nothing Then
                    _UsrAlt_Dep_W = TearOff.UsrAlt_Dep
                End If
                Return _UsrAlt_Dep_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_Dep() As WhereParameter
            Get
                If _DataAlt_Dep_W Is Nothing Then
                    _DataAlt_Dep_W = TearOff.DataAlt_Dep
                End If
                Return _DataAlt_Dep_W
            End Get
        End Property

        Public ReadOnly Property Invalido_Dep() As WhereParameter
            Get
                If _Invalido_Dep_W Is Nothing Then
                    _Invalido_Dep_W = TearOff.Invalido_Dep
                End If
                Return _Invalido_Dep_W
            End Get
        End Property

        Public ReadOnly Property Situacao_Dep() As WhereParameter
            Get
                If _Situacao_Dep_W Is Nothing Then
                    _Situacao_Dep_W = TearOff.Situacao_Dep
                End If
                Return _Situacao_Dep_W
            End Get
        End Property

        Public ReadOnly Property Permanente_Dep() As WhereParameter
            Get
                If _Permanente_Dep_W Is Nothing Then
                    _Permanente_Dep_W = TearOff.Permanente_Dep
                End If
                Return _Permanente_Dep_W
            End Get
        End Property

        Public ReadOnly Property Universitario_Dep() As WhereParameter
            Get
                If _Universitario_Dep_W Is Nothing Then
                    _Universitario_Dep_W = TearOff.Universitario_Dep
                End If
                Return _Universitario_Dep_W
            End Get
        End Property

        Public ReadOnly Property DataInicio_Dep() As WhereParameter
            Get
                If _DataInicio_Dep_W Is Nothing Then
                    _DataInicio_Dep_W = TearOff.DataInicio_Dep
                End If
                Return _DataInicio_Dep_W
            End Get
        End Property

        Public ReadOnly Property DataCancelamento_Dep() As WhereParameter
            Get
                If _DataCancelamento_Dep_W Is Nothing Then
                    _DataCancelamento_Dep_W = TearOff.DataCancelamento_Dep
                End If
                Return _DataCancelamento_Dep_W
            End Get
        End Property

        Public ReadOnly Property PensaoAlim_Dep() As WhereParameter
            Get
                If _PensaoAlim_Dep_W Is Nothing Then
                    _PensaoAlim_Dep_W = TearOff.PensaoAlim_Dep
                End If
                Return _PensaoAlim_Dep_W
            End Get
        End Property

        Public ReadOnly Property Percentual_Dep() As WhereParameter
            Get
                If _Percentual_Dep_W Is Nothing Then
                    _Percentual_Dep_W = TearOff.Percentual_Dep
                End If
                Return _Percentual_Dep_W
            End Get
        End Property

        Public ReadOnly Property Valor_Dep() As WhereParameter
            Get
                If _Valor_Dep_W Is Nothing Then
                    _Valor_Dep_W = TearOff.Valor_Dep
                End If
                Return _Valor_Dep_W
            End Get
        End Property

        Public ReadOnly Property DtInicioPens_Dep() As WhereParameter
            Get
                If _DtInicioPens_Dep_W Is Nothing Then
                    _DtInicioPens_Dep_W = TearOff.DtInicioPens_Dep
                End If
                Return _DtInicioPens_Dep_W
            End Get
        End Property

        Public ReadOnly Property DtTerminoPens_Dep() As WhereParameter
            Get
                If _DtTerminoPens_Dep_W Is Nothing Then
                    _DtTerminoPens_Dep_W = TearOff.DtTerminoPens_Dep
                End If
                Return _DtTerminoPens_Dep_W
            End Get
        End Property

        Public ReadOnly Property DataBaixaIRRF_Dep() As WhereParameter
            Get
                If _DataBaixaIRRF_Dep_W Is Nothing Then
                    _DataBaixaIRRF_Dep_W = TearOff.DataBaixaIRRF_Dep
                End If
                ' Last cached column. Adding a column here also needs a private _W field below, a
                ' TearOff property and a line in WhereClauseReset; without the reset line, its
                ' cache would outlive the flush.
                Return _DataBaixaIRRF_Dep_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached parameters and the query's where parameters together. If only the
        ''' query were flushed, the caches would stay set, and the next read would return a
        ''' parameter that is no longer in the query without registering it again.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' The list covers all 26 cache fields declared below. A cache added for a new column
            ' belongs here too, or that column's property keeps returning an object the flush has
            ' dropped.
            _CodFunc_Dep_W = Nothing
            _CodDepCad_Dep_W = Nothing
            _DataCasam_Dep_W = Nothing
            _CartorioNasc_Dep_W = Nothing
            _TermoNasc_Dep_W = Nothing
            _LivroNasc_Dep_W = Nothing
            _FolhaNasc_Dep_W = Nothing
            _DataCertidao_Dep_W = Nothing
            _DataBaixa_Dep_W = Nothing
            _DepIrrf_Dep_W = Nothing
            _DepSalFam_Dep_W = Nothing
            _NumGPar_Dep_W = Nothing
            _UsrAlt_Dep_W = Nothing
            _DataAlt_Dep_W = Nothing
            _Invalido_Dep_W = Nothing
            _Situacao_Dep_W = Nothing
            _Permanente_Dep_W = Nothing
            _Universitario_Dep_W = Nothing
            _DataInicio_Dep_W = Nothing
            _DataCancelamento_Dep_W = Nothing
            _PensaoAlim_Dep_W = Nothing
            _Percentual_Dep_W = Nothing
            _Valor_Dep_W = Nothing
            _DtInicioPens_Dep_W = Nothing
            _DtTerminoPens_Dep_W = Nothing
            _DataBaixaIRRF_Dep_W = Nothing
            ' The flush runs after the caches are cleared and goes through the same entity that
            ' the tear-off registers with.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The tear-off is created once per WhereClause and shared by every column property.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' Only the first read builds the tear-off. It receives Me so it can reach this
                ' clause's private _entity, which a nested class is allowed to read.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Builds a WhereParameter from ColumnNames and Parameters and registers it on every
        ''' property read. It keeps no cache of its own, so direct reads add one condition each; the
        ''' cached path goes through the WhereClause properties.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' WhereClause.TearOff passes Me here, and this reference is how the tear-off reaches
            ''' the entity's Query and QuerySource.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodFunc_Dep() As WhereParameter
                Get
                    ' The condition binds the Int parameter @CodFunc_Dep to the column
                    ' CodFunc_Dep. The parameter object is new on each read, because Parameters
                    ' builds a fresh one every time.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodFunc_Dep, Parameters.CodFunc_Dep)
                    ' The parameter is registered under the entity's QuerySource, which is the
                    ' table name set in the constructor.
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodDepCad_Dep() As WhereParameter
                Get
                    ' Binds the Int parameter @CodDepCad_Dep, the second part of the primary key.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodDepCad_Dep, Parameters.CodDepCad_Dep)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCasam_Dep() As WhereParameter
                Get
                    ' Binds a DateTime parameter for this date column.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCasam_Dep, Parameters.DataCasam_Dep)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CartorioNasc_Dep() As WhereParameter
                Get
                    ' Binds a VarChar parameter declared with length 150.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CartorioNasc_Dep, Parameters.CartorioNasc_Dep)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TermoNasc_Dep() As WhereParameter
                Get
                    ' Binds a VarChar parameter declared with length 8.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TermoNasc_Dep, Parameters.TermoNasc_Dep)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property LivroNasc_Dep() As WhereParameter
                Get
                    ' Binds a VarChar parameter declared with length 6.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.LivroNasc_Dep, Parameters.LivroNasc_Dep)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property FolhaNasc_Dep() As WhereParameter
                Get
                    ' Binds a VarChar parameter declared with length 4.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.FolhaNasc_Dep, Parameters.FolhaNasc_Dep)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCertidao_Dep() As WhereParameter
                Get
                    ' Binds a DateTime parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCertidao_Dep, Parameters.DataCertidao_Dep)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataBaixa_Dep() As WhereParameter
                Get
                    ' Binds a DateTime parameter. DataBaixaIRRF_Dep, at the end of this class, is
                    ' a separate column with its own parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataBaixa_Dep, Parameters.DataBaixa_Dep)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DepIrrf_Dep() As WhereParameter
                Get
                    ' Binds a TinyInt parameter, matching the Byte type of the typed property.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DepIrrf_Dep, Parameters.DepIrrf_Dep)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DepSalFam_Dep() As WhereParameter
                Get
                    ' Binds a TinyInt parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DepSalFam_Dep, Parameters.DepSalFam_Dep)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumGPar_Dep() As WhereParameter
                Get
                    ' Binds a TinyInt parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumGPar_Dep, Parameters.NumGPar_Dep)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_Dep() As WhereParameter
                Get
                    ' Binds a VarChar parameter declared with length 8, the same length as
                    ' TermoNasc_Dep.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_Dep, Parameters.UsrAlt_Dep)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_Dep() As WhereParameter
                Get
                    ' Binds a DateTime parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_Dep, Parameters.DataAlt_Dep)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Invalido_Dep() As WhereParameter
                Get
                    ' Binds a Bit parameter, matching the Boolean typed property.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Invalido_Dep, Parameters.Invalido_Dep)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Situacao_Dep() As WhereParameter
                Get
                    ' Binds a TinyInt parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Situacao_Dep, Parameters.Situacao_Dep)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Permanente_Dep() As WhereParameter
                Get
                    ' Binds a TinyInt parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Permanente_Dep, Parameters.Permanente_Dep)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Universitario_Dep() As WhereParameter
                Get
                    ' Binds a TinyInt parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Universitario_Dep, Parameters.Universitario_Dep)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataInicio_Dep() As WhereParameter
                Get
                    ' Binds a DateTime parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataInicio_Dep, Parameters.DataInicio_Dep)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCancelamento_Dep() As WhereParameter
                Get
                    ' Binds a DateTime parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCancelamento_Dep, Parameters.DataCancelamento_Dep)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PensaoAlim_Dep() As WhereParameter
                Get
                    ' Binds a Bit parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PensaoAlim_Dep, Parameters.PensaoAlim_Dep)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Percentual_Dep() As WhereParameter
                Get
                    ' Binds the adDouble parameter built with the extra arguments 18 and 6, the
                    ' same as Valor_Dep.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Percentual_Dep, Parameters.Percentual_Dep)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_Dep() As WhereParameter
                Get
                    ' Binds the adDouble parameter built with 18 and 6.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_Dep, Parameters.Valor_Dep)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtInicioPens_Dep() As WhereParameter
                Get
                    ' Binds a DateTime parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DtInicioPens_Dep, Parameters.DtInicioPens_Dep)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtTerminoPens_Dep() As WhereParameter
                Get
                    ' Binds a DateTime parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DtTerminoPens_Dep, Parameters.DtTerminoPens_Dep)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataBaixaIRRF_Dep() As WhereParameter
                Get
                    ' Binds a DateTime parameter; this is the last column the where tear-off
                    ' covers.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataBaixaIRRF_Dep, Parameters.DataBaixaIRRF_Dep)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The owning WhereClause. Every registration reads both its entity's Query and its
            ''' entity's QuerySource through this reference.
            ''' </summary>
            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Created by the TearOff property on first read and kept for the life of the clause.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Per-column caches filled by the properties above. Nothing means this clause has not yet
        ''' registered a condition for that column, or that WhereClauseReset has cleared it.
        ''' </summary>
        Private _CodFunc_Dep_W As WhereParameter = Nothing
        Private _CodDepCad_Dep_W As WhereParameter = Nothing
        Private _DataCasam_Dep_W As WhereParameter = Nothing
        Private _CartorioNasc_Dep_W As WhereParameter = Nothing
        Private _TermoNasc_Dep_W As WhereParameter = Nothing
        Private _LivroNasc_Dep_W As WhereParameter = Nothing
        Private _FolhaNasc_Dep_W As WhereParameter = Nothing
        Private _DataCertidao_Dep_W As WhereParameter = Nothing
        Private _DataBaixa_Dep_W As WhereParameter = Nothing
        Private _DepIrrf_Dep_W As WhereParameter = Nothing
        Private _DepSalFam_Dep_W As WhereParameter = Nothing
        Private _NumGPar_Dep_W As WhereParameter = Nothing
        Private _UsrAlt_Dep_W As WhereParameter = Nothing
        Private _DataAlt_Dep_W As WhereParameter = Nothing
        Private _Invalido_Dep_W As WhereParameter = Nothing
        Private _Situacao_Dep_W As WhereParameter = Nothing
        Private _Permanente_Dep_W As WhereParameter = Nothing
        Private _Universitario_Dep_W As WhereParameter = Nothing
        Private _DataInicio_Dep_W As WhereParameter = Nothing
        Private _DataCancelamento_Dep_W As WhereParameter = Nothing
        Private _PensaoAlim_Dep_W As WhereParameter = Nothing
        Private _Percentual_Dep_W As WhereParameter = Nothing
        Private _Valor_Dep_W As WhereParameter = Nothing
        Private _DtInicioPens_Dep_W As WhereParameter = Nothing
        Private _DtTerminoPens_Dep_W As WhereParameter = Nothing
        Private _DataBaixaIRRF_Dep_W As WhereParameter = Nothing

        ''' <summary>
        ''' The entity whose Query receives every registered parameter.
        ''' </summary>
        Private _entity As Talledex.UAU.DAL.BusinessEntity
        ''' <summary>
        ''' The entity's Where property calls this with Me. The stored entity is the only link from
        ''' the clause and its tear-off to the query being built.
        ''' </summary>
        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub
    End Class

    ''' <summary>
    ''' Same structure as WhereClause, for aggregates: a cache per column, a shared tear-off that
    ''' registers an AggregateParameter on each read, and a reset that clears the caches and flushes
    ''' the query's aggregate parameters.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause
        Public ReadOnly Property CodFunc_Dep() As AggregateParameter
            Get
                If _CodFunc_Dep_W Is Nothing Then
                    ' Limits the column to one AggregateParameter; reading TearOff.CodFunc_Dep
                    ' directly would register a new one each time.
                    _CodFunc_Dep_W = TearOff.CodFunc_Dep
                End If
                Return _CodFunc_Dep_W
            End Get
        End Property

        Public ReadOnly Property CodDepCad_Dep() As AggregateParameter
            Get
                If _CodDepCad_Dep_W Is Nothing Then
                    ' Second key column, cached the same way as CodFunc_Dep.
                    _CodDepCad_Dep_W = TearOff.CodDepCad_Dep
                End If
                Return _CodDepCad_Dep_W
            End Get
        End Property

        Public ReadOnly Property DataCasam_Dep() As AggregateParameter
            Get
                If _DataCasam_Dep_W Is Nothing Then
                    _DataCasam_Dep_W = TearOff.DataCasam_Dep
                End If
                Return _DataCasam_Dep_W
            End Get
        End Property

        Public ReadOnly Property CartorioNasc_Dep() As AggregateParameter
            Get
                If _CartorioNasc_Dep_W Is Nothing Then
                    _CartorioNasc_Dep_W = TearOff.CartorioNasc_Dep
                End If
                Return _CartorioNasc_Dep_W
            End Get
        End Property

        Public ReadOnly Property TermoNasc_Dep() As AggregateParameter
            Get
                If _TermoNasc_Dep_W Is Nothing Then
                    _TermoNasc_Dep_W = TearOff.TermoNasc_Dep
                End If
                Return _TermoNasc_Dep_W
            End Get
        End Property

        Public ReadOnly Property LivroNasc_Dep() As AggregateParameter
            Get
                If _LivroNasc_Dep_W Is Nothing Then
                    _LivroNasc_Dep_W = TearOff.LivroNasc_Dep
                End If
                Return _LivroNasc_Dep_W
            End Get
        End Property

        Public ReadOnly Property FolhaNasc_Dep() As AggregateParameter
            Get
                If _FolhaNasc_Dep_W Is Nothing Then
                    _FolhaNasc_Dep_W = TearOff.FolhaNasc_Dep
                End If
                Return _FolhaNasc_Dep_W
            End Get
        End Property

        Public ReadOnly Property DataCertidao_Dep() As AggregateParameter
            Get
                If _DataCertidao_Dep_W Is Nothing Then
                    _DataCertidao_Dep_W = TearOff.DataCertidao_Dep
                End If
                Return _DataCertidao_Dep_W
            End Get
        End Property

        Public ReadOnly Property DataBaixa_Dep() As AggregateParameter
            Get
                If _DataBaixa_Dep_W Is Nothing Then
                    _DataBaixa_Dep_W = TearOff.DataBaixa_Dep
                End If
                Return _DataBaixa_Dep_W
            End Get
        End Property

        Public ReadOnly Property DepIrrf_Dep() As AggregateParameter
            Get
                If _DepIrrf_Dep_W Is Nothing Then
                    _DepIrrf_Dep_W = TearOff.DepIrrf_Dep
                End If
                Return _DepIrrf_Dep_W
            End Get
        End Property

        Public ReadOnly Property DepSalFam_Dep() As AggregateParameter
            Get
                If _DepSalFam_Dep_W Is Nothing Then
                    _DepSalFam_Dep_W = TearOff.DepSalFam_Dep
                End If
                Return _DepSalFam_Dep_W
            End Get
        End Property

        Public ReadOnly Property NumGPar_Dep() As AggregateParameter
            Get
                If _NumGPar_Dep_W Is Nothing Then
                    _NumGPar_Dep_W = TearOff.NumGPar_Dep
                End If
                Return _NumGPar_Dep_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_Dep() As AggregateParameter
            Get
                If _UsrAlt_Dep_W Is Nothing Then
                    _UsrAlt_Dep_W = TearOff.UsrAlt_Dep
                End If
                Return _UsrAlt_Dep_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_Dep() As AggregateParameter
            Get
                If _DataAlt_Dep_W Is Nothing Then
                    _DataAlt_Dep_W = TearOff.DataAlt_Dep
                End If
                Return _DataAlt_Dep_W
            End Get
        End Property

        Public ReadOnly Property Invalido_Dep() As AggregateParameter
            Get
                If _Invalido_Dep_W Is Nothing Then
                    _Invalido_Dep_W = TearOff.Invalido_Dep
                End If
                Return _Invalido_Dep_W
            End Get
        End Property

        Public ReadOnly Property Situacao_Dep() As AggregateParameter
            Get
                If _Situacao_Dep_W Is Nothing Then
                    _Situacao_Dep_W = TearOff.Situacao_Dep
                End If
                Return _Situacao_Dep_W
            End Get
        End Property

        Public ReadOnly Property Permanente_Dep() As AggregateParameter
            Get
                If _Permanente_Dep_W Is Nothing Then
                    _Permanente_Dep_W = TearOff.Permanente_Dep
                End If
                Return _Permanente_Dep_W
            End Get
        End Property

        Public ReadOnly Property Universitario_Dep() As AggregateParameter
            Get
                If _Universitario_Dep_W Is Nothing Then
                    _Universitario_Dep_W = TearOff.Universitario_Dep
                End If
                Return _Universitario_Dep_W
            End Get
        End Property

        Public ReadOnly Property DataInicio_Dep() As AggregateParameter
            Get
                If _DataInicio_Dep_W Is Nothing Then
                    _DataInicio_Dep_W = TearOff.DataInicio_Dep
                End If
                Return _DataInicio_Dep_W
            End Get
        End Property

        Public ReadOnly Property DataCancelamento_Dep() As AggregateParameter
            Get
                If _DataCancelamento_Dep_W Is Nothing Then
                    _DataCancelamento_Dep_W = TearOff.DataCancelamento_Dep
                End If
                Return _DataCancelamento_Dep_W
            End Get
        End Property

        Public ReadOnly Property PensaoAlim_Dep() As AggregateParameter
            Get
                If _PensaoAlim_Dep_W Is Nothing Then
                    _PensaoAlim_Dep_W = TearOff.PensaoAlim_Dep
                End If
                Return _PensaoAlim_Dep_W
            End Get
        End Property

        Public ReadOnly Property Percentual_Dep() As AggregateParameter
            Get
                If _Percentual_Dep_W Is Nothing Then
                    _Percentual_Dep_W = TearOff.Percentual_Dep
                End If
                Return _Percentual_Dep_W
            End Get
        End Property

        Public ReadOnly Property Valor_Dep() As AggregateParameter
            Get
                If _Valor_Dep_W Is Nothing Then
                    _Valor_Dep_W = TearOff.Valor_Dep
                End If
                Return _Valor_Dep_W
            End Get
        End Property

        Public ReadOnly Property DtInicioPens_Dep() As AggregateParameter
            Get
                If _DtInicioPens_Dep_W Is Nothing Then
                    _DtInicioPens_Dep_W = TearOff.DtInicioPens_Dep
                End If
                Return _DtInicioPens_Dep_W
            End Get
        End Property

        Public ReadOnly Property DtTerminoPens_Dep() As AggregateParameter
            Get
                If _DtTerminoPens_Dep_W Is Nothing Then
                    _DtTerminoPens_Dep_W = TearOff.DtTerminoPens_Dep
                End If
                Return _DtTerminoPens_Dep_W
            End Get
        End Property

        Public ReadOnly Property DataBaixaIRRF_Dep() As AggregateParameter
            Get
                If _DataBaixaIRRF_Dep_W Is Nothing Then
                    _DataBaixaIRRF_Dep_W = TearOff.DataBaixaIRRF_Dep
                End If
                ' Last cached aggregate column. A new column needs a property here, an _W field
                ' below, a tear-off property and a line in AggregateClauseReset.
                Return _DataBaixaIRRF_Dep_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the caches and flushes the query's aggregate parameters together, for the
        ''' same reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()
            ' Clears all 26 cache fields declared below before the flush; a cache added for a new
            ' column belongs in this list.
            _CodFunc_Dep_W = Nothing
            _CodDepCad_Dep_W = Nothing
            _DataCasam_Dep_W = Nothing
            _CartorioNasc_Dep_W = Nothing
            _TermoNasc_Dep_W = Nothing
            _LivroNasc_Dep_W = Nothing
            _FolhaNasc_Dep_W = Nothing
            _DataCertidao_Dep_W = Nothing
            _DataBaixa_Dep_W = Nothing
            _DepIrrf_Dep_W = Nothing
            _DepSalFam_Dep_W = Nothing
            _NumGPar_Dep_W = Nothing
            _UsrAlt_Dep_W = Nothing
            _DataAlt_Dep_W = Nothing
            _Invalido_Dep_W = Nothing
            _Situacao_Dep_W = Nothing
            _Permanente_Dep_W = Nothing
            _Universitario_Dep_W = Nothing
            _DataInicio_Dep_W = Nothing
            _DataCancelamento_Dep_W = Nothing
            _PensaoAlim_Dep_W = Nothing
            _Percentual_Dep_W = Nothing
            _Valor_Dep_W = Nothing
            _DtInicioPens_Dep_W = Nothing
            _DtTerminoPens_Dep_W = Nothing
            _DataBaixaIRRF_Dep_W = Nothing
            ' Runs after the caches are cleared and goes through the same entity that the tear-off
            ' registers with.
            Me._entity.Query.FlushAggregateParameters()
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' Built once per clause with Me, so the tear-off can reach this clause's private
                ' _entity.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Builds an AggregateParameter from ColumnNames and Parameters and registers it on every
        ''' read, with no cache of its own.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffAggregateParameter
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodFunc_Dep() As AggregateParameter
                Get
                    ' The variable is named where but holds an AggregateParameter for the Int
                    ' column CodFunc_Dep.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodFunc_Dep, Parameters.CodFunc_Dep)
                    ' Unlike the where tear-off, no QuerySource is passed when registering.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodDepCad_Dep() As AggregateParameter
                Get
                    ' Aggregates on the second key column use the Int parameter @CodDepCad_Dep.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodDepCad_Dep, Parameters.CodDepCad_Dep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCasam_Dep() As AggregateParameter
                Get
                    ' Aggregates on this date column carry a DateTime parameter.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCasam_Dep, Parameters.DataCasam_Dep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CartorioNasc_Dep() As AggregateParameter
                Get
                    ' Carries the VarChar parameter declared with length 150.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CartorioNasc_Dep, Parameters.CartorioNasc_Dep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TermoNasc_Dep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TermoNasc_Dep, Parameters.TermoNasc_Dep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property LivroNasc_Dep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.LivroNasc_Dep, Parameters.LivroNasc_Dep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property FolhaNasc_Dep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.FolhaNasc_Dep, Parameters.FolhaNasc_Dep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCertidao_Dep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCertidao_Dep, Parameters.DataCertidao_Dep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataBaixa_Dep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataBaixa_Dep, Parameters.DataBaixa_Dep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DepIrrf_Dep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DepIrrf_Dep, Parameters.DepIrrf_Dep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DepSalFam_Dep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DepSalFam_Dep, Parameters.DepSalFam_Dep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumGPar_Dep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumGPar_Dep, Parameters.NumGPar_Dep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_Dep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_Dep, Parameters.UsrAlt_Dep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_Dep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_Dep, Parameters.DataAlt_Dep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Invalido_Dep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Invalido_Dep, Parameters.Invalido_Dep)
                    ' Aggregates on Invalido_Dep carry the Bit parameter.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Situacao_Dep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Situacao_Dep, Parameters.Situacao_Dep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Permanente_Dep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Permanente_Dep, Parameters.Permanente_Dep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Universitario_Dep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Universitario_Dep, Parameters.Universitario_Dep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataInicio_Dep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataInicio_Dep, Parameters.DataInicio_Dep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCancelamento_Dep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCancelamento_Dep, Parameters.DataCancelamento_Dep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PensaoAlim_Dep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PensaoAlim_Dep, Parameters.PensaoAlim_Dep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Percentual_Dep() As AggregateParameter
                Get
                    ' Carries the adDouble parameter built with 18 and 6.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Percentual_Dep, Parameters.Percentual_Dep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_Dep() As AggregateParameter
                Get
                    ' Carries the adDouble parameter built with 18 and 6, like Percentual_Dep.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_Dep, Parameters.Valor_Dep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtInicioPens_Dep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtInicioPens_Dep, Parameters.DtInicioPens_Dep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtTerminoPens_Dep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtTerminoPens_Dep, Parameters.DtTerminoPens_Dep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataBaixaIRRF_Dep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataBaixaIRRF_Dep, Parameters.DataBaixaIRRF_Dep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The owning AggregateClause; only its _entity is used, to reach the Query.
            ''' </summary>
            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Created by TearOff on first read and reused afterwards.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Per-column caches, Nothing until the matching property is first read or after
        ''' AggregateClauseReset.
        ''' </summary>
        Private _CodFunc_Dep_W As AggregateParameter = Nothing
        Private _CodDepCad_Dep_W As AggregateParameter = Nothing
        Private _DataCasam_Dep_W As AggregateParameter = Nothing
        Private _CartorioNasc_Dep_W As AggregateParameter = Nothing
        Private _TermoNasc_Dep_W As AggregateParameter = Nothing
        Private _LivroNasc_Dep_W As AggregateParameter = Nothing
        Private _FolhaNasc_Dep_W As AggregateParameter = Nothing
        Private _DataCertidao_Dep_W As AggregateParameter = Nothing
        Private _DataBaixa_Dep_W As AggregateParameter = Nothing
        Private _DepIrrf_Dep_W As AggregateParameter = Nothing
        Private _DepSalFam_Dep_W As AggregateParameter = Nothing
        Private _NumGPar_Dep_W As AggregateParameter = Nothing
        Private _UsrAlt_Dep_W As AggregateParameter = Nothing
        Private _DataAlt_Dep_W As AggregateParameter = Nothing
        Private _Invalido_Dep_W As AggregateParameter = Nothing
        Private _Situacao_Dep_W As AggregateParameter = Nothing
        Private _Permanente_Dep_W As AggregateParameter = Nothing
        Private _Universitario_Dep_W As AggregateParameter = Nothing
        Private _DataInicio_Dep_W As AggregateParameter = Nothing
        Private _DataCancelamento_Dep_W As AggregateParameter = Nothing
        Private _PensaoAlim_Dep_W As AggregateParameter = Nothing
        Private _Percentual_Dep_W As AggregateParameter = Nothing
        Private _Valor_Dep_W As AggregateParameter = Nothing
        Private _DtInicioPens_Dep_W As AggregateParameter = Nothing
        Private _DtTerminoPens_Dep_W As AggregateParameter = Nothing
        Private _DataBaixaIRRF_Dep_W As AggregateParameter = Nothing

        Private _entity As Talledex.UAU.DAL.BusinessEntity
        ''' <summary>
        ''' The entity's Aggregate property calls this with Me, so every aggregate registration goes
        ''' to that entity's Query.
        ''' </summary>
        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub
    End Class

    ''' <summary>
    ''' Wraps one JoinParameter from JoinsProxy and exposes a JoinCondition per Dependente column.
    ''' The conditions live in that JoinParameter's JoinConditions dictionary, so the per-column
    ''' caches here only save repeated lookups within one wrapper.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

        Public ReadOnly Property CodFunc_Dep() As JoinCondition
            Get
                ' The cache belongs to this wrapper. JoinsProxy creates a new wrapper on each
                ' read, but the TearOff lookup still finds the stored condition.
                If _CodFunc_Dep_J Is Nothing Then
                    _CodFunc_Dep_J = TearOff.CodFunc_Dep
                End If
                Return _CodFunc_Dep_J
            End Get
        End Property

        Public ReadOnly Property CodDepCad_Dep() As JoinCondition
            Get
                If _CodDepCad_Dep_J Is Nothing Then
                    ' Second key column, looked up or created through the tear-off like
                    ' CodFunc_Dep.
                    _CodDepCad_Dep_J = TearOff.CodDepCad_Dep
                End If
                Return _CodDepCad_Dep_J
            End Get
        End Property

        Public ReadOnly Property DataCasam_Dep() As JoinCondition
            Get
                If _DataCasam_Dep_J Is Nothing Then
                    _DataCasam_Dep_J = TearOff.DataCasam_Dep
                End If
                Return _DataCasam_Dep_J
            End Get
        End Property

        Public ReadOnly Property CartorioNasc_Dep() As JoinCondition
            Get
                If _CartorioNasc_Dep_J Is Nothing Then
                    _CartorioNasc_Dep_J = TearOff.CartorioNasc_Dep
                End If
                Return _CartorioNasc_Dep_J
            End Get
        End Property

        Public ReadOnly Property TermoNasc_Dep() As JoinCondition
            Get
                If _TermoNasc_Dep_J Is Nothing Then
                    _TermoNasc_Dep_J = TearOff.TermoNasc_Dep
                End If
                Return _TermoNasc_Dep_J
            End Get
        End Property

        Public ReadOnly Property LivroNasc_Dep() As JoinCondition
            Get
                If _LivroNasc_Dep_J Is Nothing Then
                    _LivroNasc_Dep_J = TearOff.LivroNasc_Dep
                End If
                Return _LivroNasc_Dep_J
            End Get
        End Property

        Public ReadOnly Property FolhaNasc_Dep() As JoinCondition
            Get
                If _FolhaNasc_Dep_J Is Nothing Then
                    _FolhaNasc_Dep_J = TearOff.FolhaNasc_Dep
                End If
                Return _FolhaNasc_Dep_J
            End Get
        End Property

        Public ReadOnly Property DataCertidao_Dep() As JoinCondition
            Get
                If _DataCertidao_Dep_J Is Nothing Then
                    _DataCertidao_Dep_J = TearOff.DataCertidao_Dep
                End If
                Return _DataCertidao_Dep_J
            End Get
        End Property

        Public ReadOnly Property DataBaixa_Dep() As JoinCondition
            Get
                If _DataBaixa_Dep_J Is Nothing Then
                    _DataBaixa_Dep_J = TearOff.DataBaixa_Dep
                End If
                Return _DataBaixa_Dep_J
            End Get
        End Property

        Public ReadOnly Property DepIrrf_Dep() As JoinCondition
            Get
                If _DepIrrf_Dep_J Is Nothing Then
                    _DepIrrf_Dep_J = TearOff.DepIrrf_Dep
                End If
                Return _DepIrrf_Dep_J
            End Get
        End Property

        Public ReadOnly Property DepSalFam_Dep() As JoinCondition
            Get
                If _DepSalFam_Dep_J Is Nothing Then
                    _DepSalFam_Dep_J = TearOff.DepSalFam_Dep
                End If
                Return _DepSalFam_Dep_J
            End Get
        End Property

        Public ReadOnly Property NumGPar_Dep() As JoinCondition
            Get
                If _NumGPar_Dep_J Is Nothing Then
                    _NumGPar_Dep_J = TearOff.NumGPar_Dep
                End If
                Return _NumGPar_Dep_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_Dep() As JoinCondition
            Get
                If _UsrAlt_Dep_J Is Nothing Then
                    _UsrAlt_Dep_J = TearOff.UsrAlt_Dep
                End If
                Return _UsrAlt_Dep_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_Dep() As JoinCondition
            Get
                If _DataAlt_Dep_J Is Nothing Then
                    _DataAlt_Dep_J = TearOff.DataAlt_Dep
                End If
                Return _DataAlt_Dep_J
            End Get
        End Property

        Public ReadOnly Property Invalido_Dep() As JoinCondition
            Get
                If _Invalido_Dep_J Is Nothing Then
                    _Invalido_Dep_J = TearOff.Invalido_Dep
                End If
                Return _Invalido_Dep_J
            End Get
        End Property

        Public ReadOnly Property Situacao_Dep() As JoinCondition
            Get
                If _Situacao_Dep_J Is Nothing Then
                    _Situacao_Dep_J = TearOff.Situacao_Dep
                End If
                Return _Situacao_Dep_J
            End Get
        End Property

        Public ReadOnly Property Permanente_Dep() As JoinCondition
            Get
                If _Permanente_Dep_J Is Nothing Then
                    _Permanente_Dep_J = TearOff.Permanente_Dep
                End If
                Return _Permanente_Dep_J
            End Get
        End Property

        Public ReadOnly Property Universitario_Dep() As JoinCondition
            Get
                If _Universitario_Dep_J Is Nothing Then
                    _Universitario_Dep_J = TearOff.Universitario_Dep
                End If
                Return _Universitario_Dep_J
            End Get
        End Property

        Public ReadOnly Property DataInicio_Dep() As JoinCondition
            Get
                If _DataInicio_Dep_J Is Nothing Then
                    _DataInicio_Dep_J = TearOff.DataInicio_Dep
                End If
                Return _DataInicio_Dep_J
            End Get
        End Property

        Public ReadOnly Property DataCancelamento_Dep() As JoinCondition
            Get
                If _DataCancelamento_Dep_J Is Nothing Then
                    _DataCancelamento_Dep_J = TearOff.DataCancelamento_Dep
                End If
                Return _DataCancelamento_Dep_J
            End Get
        End Property

        Public ReadOnly Property PensaoAlim_Dep() As JoinCondition
            Get
                If _PensaoAlim_Dep_J Is Nothing Then
                    _PensaoAlim_Dep_J = TearOff.PensaoAlim_Dep
                End If
                Return _PensaoAlim_Dep_J
            End Get
        End Property

        Public ReadOnly Property Percentual_Dep() As JoinCondition
            Get
                If _Percentual_Dep_J Is Nothing Then
                    _Percentual_Dep_J = TearOff.Percentual_Dep
                End If
                Return _Percentual_Dep_J
            End Get
        End Property

        Public ReadOnly Property Valor_Dep() As JoinCondition
            Get
                If _Valor_Dep_J Is Nothing Then
                    _Valor_Dep_J = TearOff.Valor_Dep
                End If
                Return _Valor_Dep_J
            End Get
        End Property

        Public ReadOnly Property DtInicioPens_Dep() As JoinCondition
            Get
                If _DtInicioPens_Dep_J Is Nothing Then
                    _DtInicioPens_Dep_J = TearOff.DtInicioPens_Dep
                End If
                Return _DtInicioPens_Dep_J
            End Get
        End Property

        Public ReadOnly Property DtTerminoPens_Dep() As JoinCondition
            Get
                If _DtTerminoPens_Dep_J Is Nothing Then
                    _DtTerminoPens_Dep_J = TearOff.DtTerminoPens_Dep
                End If
                Return _DtTerminoPens_Dep_J
            End Get
        End Property

        Public ReadOnly Property DataBaixaIRRF_Dep() As JoinCondition
            Get
                If _DataBaixaIRRF_Dep_J Is Nothing Then
                    _DataBaixaIRRF_Dep_J = TearOff.DataBaixaIRRF_Dep
                End If
                ' Last column. A new one needs a property here, a _J field, a TearOffJoinParameter
                ' property and a line in ClearJoinConditions.
                Return _DataBaixaIRRF_Dep_J
            End Get
        End Property

        ''' <summary>
        ''' Caches for the properties above. They belong to this wrapper only, so a wrapper from a
        ''' new JoinsProxy read starts with every cache Nothing and refills each one from the shared
        ''' dictionary.
        ''' </summary>
        Private _CodFunc_Dep_J As JoinCondition = Nothing
        Private _CodDepCad_Dep_J As JoinCondition = Nothing
        Private _DataCasam_Dep_J As JoinCondition = Nothing
        Private _CartorioNasc_Dep_J As JoinCondition = Nothing
        Private _TermoNasc_Dep_J As JoinCondition = Nothing
        Private _LivroNasc_Dep_J As JoinCondition = Nothing
        Private _FolhaNasc_Dep_J As JoinCondition = Nothing
        Private _DataCertidao_Dep_J As JoinCondition = Nothing
        Private _DataBaixa_Dep_J As JoinCondition = Nothing
        Private _DepIrrf_Dep_J As JoinCondition = Nothing
        Private _DepSalFam_Dep_J As JoinCondition = Nothing
        Private _NumGPar_Dep_J As JoinCondition = Nothing
        Private _UsrAlt_Dep_J As JoinCondition = Nothing
        Private _DataAlt_Dep_J As JoinCondition = Nothing
        Private _Invalido_Dep_J As JoinCondition = Nothing
        Private _Situacao_Dep_J As JoinCondition = Nothing
        Private _Permanente_Dep_J As JoinCondition = Nothing
        Private _Universitario_Dep_J As JoinCondition = Nothing
        Private _DataInicio_Dep_J As JoinCondition = Nothing
        Private _DataCancelamento_Dep_J As JoinCondition = Nothing
        Private _PensaoAlim_Dep_J As JoinCondition = Nothing
        Private _Percentual_Dep_J As JoinCondition = Nothing
        Private _Valor_Dep_J As JoinCondition = Nothing
        Private _DtInicioPens_Dep_J As JoinCondition = Nothing
        Private _DtTerminoPens_Dep_J As JoinCondition = Nothing
        Private _DataBaixaIRRF_Dep_J As JoinCondition = Nothing
        ''' <summary>
        ''' The wrapped JoinParameter, shared with the JoinsProxy list. AddJoinCondition reads its
        ''' JoinedAlias when this clause is passed in as FromJoinClause.
        ''' </summary>
        Private _joinparameter As JoinParameter

        ''' <summary>
        ''' JoinsProxy passes the stored JoinParameter. A Nothing argument would make the column
        ''' properties and AddResultColumn throw NullReferenceException on first use.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Private _tearOff As TearOffJoinParameter
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off receives the JoinParameter itself, not this wrapper, so it
                    ' reads and writes the shared dictionary directly.
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, each property first looks for an existing
        ''' condition under the column name and creates one only when none is stored, so repeated
        ''' reads return the stored object.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffJoinParameter
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodFunc_Dep() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The lookup uses the plain column name, which is the key AddJoinCondition
                    ' uses when FromJoinClause is Nothing. A condition added under an
                    ' alias-qualified key such as [F].[CodFunc_Dep] is a different entry and is
                    ' not found here.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodFunc_Dep) Then
                        where = Me._clause.JoinConditions(ColumnNames.CodFunc_Dep)
                    Else
                        ' New conditions default to WhereParameter.Operand.Equal and carry the
                        ' table name "Dependente". That name matches the QuerySource set in
                        ' the constructor, so the two must change together.
                        where = New JoinCondition(ColumnNames.CodFunc_Dep, Parameters.CodFunc_Dep, "", WhereParameter.Operand.Equal, False, Nothing, "Dependente")
                        ' Stores the new condition in the shared JoinParameter, so the next read
                        ' of this column from any wrapper over it takes the first branch.
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property CodDepCad_Dep() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodDepCad_Dep) Then
                        where = Me._clause.JoinConditions(ColumnNames.CodDepCad_Dep)
                    Else
                        ' Second key column: Equal by default, Int parameter @CodDepCad_Dep, table
                        ' "Dependente".
                        where = New JoinCondition(ColumnNames.CodDepCad_Dep, Parameters.CodDepCad_Dep, "", WhereParameter.Operand.Equal, False, Nothing, "Dependente")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCasam_Dep() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCasam_Dep) Then
                        where = Me._clause.JoinConditions(ColumnNames.DataCasam_Dep)
                    Else
                        where = New JoinCondition(ColumnNames.DataCasam_Dep, Parameters.DataCasam_Dep, "", WhereParameter.Operand.Equal, False, Nothing, "Dependente")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property CartorioNasc_Dep() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CartorioNasc_Dep) Then
                        where = Me._clause.JoinConditions(ColumnNames.CartorioNasc_Dep)
                    Else
                        ' The condition carries the VarChar parameter declared with length 150.
                        where = New JoinCondition(ColumnNames.CartorioNasc_Dep, Parameters.CartorioNasc_Dep, "", WhereParameter.Operand.Equal, False, Nothing, "Dependente")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property TermoNasc_Dep() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.TermoNasc_Dep) Then
                        where = Me._clause.JoinConditions(ColumnNames.TermoNasc_Dep)
                    Else
                        where = New JoinCondition(ColumnNames.TermoNasc_Dep, Parameters.TermoNasc_Dep, "", WhereParameter.Operand.Equal, False, Nothing, "Dependente")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property LivroNasc_Dep() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.LivroNasc_Dep) Then
                        where = Me._clause.JoinConditions(ColumnNames.LivroNasc_Dep)
                    Else
                        where = New JoinCondition(ColumnNames.LivroNasc_Dep, Parameters.LivroNasc_Dep, "", WhereParameter.Operand.Equal, False, Nothing, "Dependente")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property FolhaNasc_Dep() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.FolhaNasc_Dep) Then
                        where = Me._clause.JoinConditions(ColumnNames.FolhaNasc_Dep)
                    Else
                        where = New JoinCondition(ColumnNames.FolhaNasc_Dep, Parameters.FolhaNasc_Dep, "", WhereParameter.Operand.Equal, False, Nothing, "Dependente")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCertidao_Dep() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCertidao_Dep) Then
                        where = Me._clause.JoinConditions(ColumnNames.DataCertidao_Dep)
                    Else
                        where = New JoinCondition(ColumnNames.DataCertidao_Dep, Parameters.DataCertidao_Dep, "", WhereParameter.Operand.Equal, False, Nothing, "Dependente")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataBaixa_Dep() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataBaixa_Dep) Then
                        where = Me._clause.JoinConditions(ColumnNames.DataBaixa_Dep)
                    Else
                        where = New JoinCondition(ColumnNames.DataBaixa_Dep, Parameters.DataBaixa_Dep, "", WhereParameter.Operand.Equal, False, Nothing, "Dependente")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DepIrrf_Dep() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DepIrrf_Dep) Then
                        where = Me._clause.JoinConditions(ColumnNames.DepIrrf_Dep)
                    Else
                        where = New JoinCondition(ColumnNames.DepIrrf_Dep, Parameters.DepIrrf_Dep, "", WhereParameter.Operand.Equal, False, Nothing, "Dependente")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DepSalFam_Dep() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DepSalFam_Dep) Then
                        where = Me._clause.JoinConditions(ColumnNames.DepSalFam_Dep)
                    Else
                        where = New JoinCondition(ColumnNames.DepSalFam_Dep, Parameters.DepSalFam_Dep, "", WhereParameter.Operand.Equal, False, Nothing, "Dependente")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumGPar_Dep() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumGPar_Dep) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumGPar_Dep)
                    Else
                        where = New JoinCondition(ColumnNames.NumGPar_Dep, Parameters.NumGPar_Dep, "", WhereParameter.Operand.Equal, False, Nothing, "Dependente")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_Dep() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_Dep) Then
                        where = Me._clause.JoinConditions(ColumnNames.UsrAlt_Dep)
                    Else
                        where = New JoinCondition(ColumnNames.UsrAlt_Dep, Parameters.UsrAlt_Dep, "", WhereParameter.Operand.Equal, False, Nothing, "Dependente")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_Dep() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_Dep) Then
                        where = Me._clause.JoinConditions(ColumnNames.DataAlt_Dep)
                    Else
                        where = New JoinCondition(ColumnNames.DataAlt_Dep, Parameters.DataAlt_Dep, "", WhereParameter.Operand.Equal, False, Nothing, "Dependente")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Invalido_Dep() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Invalido_Dep) Then
                        where = Me._clause.JoinConditions(ColumnNames.Invalido_Dep)
                    Else
                        ' The condition carries the Bit parameter for Invalido_Dep.
                        where = New JoinCondition(ColumnNames.Invalido_Dep, Parameters.Invalido_Dep, "", WhereParameter.Operand.Equal, False, Nothing, "Dependente")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Situacao_Dep() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Situacao_Dep) Then
                        where = Me._clause.JoinConditions(ColumnNames.Situacao_Dep)
                    Else
                        where = New JoinCondition(ColumnNames.Situacao_Dep, Parameters.Situacao_Dep, "", WhereParameter.Operand.Equal, False, Nothing, "Dependente")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Permanente_Dep() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Permanente_Dep) Then
                        where = Me._clause.JoinConditions(ColumnNames.Permanente_Dep)
                    Else
                        where = New JoinCondition(ColumnNames.Permanente_Dep, Parameters.Permanente_Dep, "", WhereParameter.Operand.Equal, False, Nothing, "Dependente")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Universitario_Dep() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Universitario_Dep) Then
                        where = Me._clause.JoinConditions(ColumnNames.Universitario_Dep)
                    Else
                        where = New JoinCondition(ColumnNames.Universitario_Dep, Parameters.Universitario_Dep, "", WhereParameter.Operand.Equal, False, Nothing, "Dependente")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataInicio_Dep() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataInicio_Dep) Then
                        where = Me._clause.JoinConditions(ColumnNames.DataInicio_Dep)
                    Else
                        where = New JoinCondition(ColumnNames.DataInicio_Dep, Parameters.DataInicio_Dep, "", WhereParameter.Operand.Equal, False, Nothing, "Dependente")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCancelamento_Dep() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCancelamento_Dep) Then
                        where = Me._clause.JoinConditions(ColumnNames.DataCancelamento_Dep)
                    Else
                        where = New JoinCondition(ColumnNames.DataCancelamento_Dep, Parameters.DataCancelamento_Dep, "", WhereParameter.Operand.Equal, False, Nothing, "Dependente")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property PensaoAlim_Dep() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.PensaoAlim_Dep) Then
                        where = Me._clause.JoinConditions(ColumnNames.PensaoAlim_Dep)
                    Else
                        where = New JoinCondition(ColumnNames.PensaoAlim_Dep, Parameters.PensaoAlim_Dep, "", WhereParameter.Operand.Equal, False, Nothing, "Dependente")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Percentual_Dep() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Percentual_Dep) Then
                        where = Me._clause.JoinConditions(ColumnNames.Percentual_Dep)
                    Else
                        ' The condition carries the adDouble parameter built with 18 and 6.
                        where = New JoinCondition(ColumnNames.Percentual_Dep, Parameters.Percentual_Dep, "", WhereParameter.Operand.Equal, False, Nothing, "Dependente")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_Dep() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Valor_Dep) Then
                        where = Me._clause.JoinConditions(ColumnNames.Valor_Dep)
                    Else
                        where = New JoinCondition(ColumnNames.Valor_Dep, Parameters.Valor_Dep, "", WhereParameter.Operand.Equal, False, Nothing, "Dependente")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DtInicioPens_Dep() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DtInicioPens_Dep) Then
                        where = Me._clause.JoinConditions(ColumnNames.DtInicioPens_Dep)
                    Else
                        where = New JoinCondition(ColumnNames.DtInicioPens_Dep, Parameters.DtInicioPens_Dep, "", WhereParameter.Operand.Equal, False, Nothing, "Dependente")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DtTerminoPens_Dep() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DtTerminoPens_Dep) Then
                        where = Me._clause.JoinConditions(ColumnNames.DtTerminoPens_Dep)
                    Else
                        where = New JoinCondition(ColumnNames.DtTerminoPens_Dep, Parameters.DtTerminoPens_Dep, "", WhereParameter.Operand.Equal, False, Nothing, "Dependente")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataBaixaIRRF_Dep() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataBaixaIRRF_Dep) Then
                        where = Me._clause.JoinConditions(ColumnNames.DataBaixaIRRF_Dep)
                    Else
                        ' Last column handled by the join tear-off; its condition defaults to
                        ' Equal like every other column here.
                        where = New JoinCondition(ColumnNames.DataBaixaIRRF_Dep, Parameters.DataBaixaIRRF_Dep, "", WhereParameter.Operand.Equal, False, Nothing, "Dependente")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Holds the JoinParameter whose JoinConditions dictionary every property reads and
            ''' fills.
            ''' </summary>
            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Adds a column from the joined table to the result.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' The name is passed through unchanged, so any alias or brackets must already be part
            ' of ColumnName.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            ' Clears only the result columns taken from the joined table. Join conditions and the
            ' _J caches stay as they are; ClearJoinConditions handles those.
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Protected, so only subclasses of JoinClause can call it. The shared dictionary is
        ''' emptied first and then this wrapper's 26 caches, so none of its properties keeps
        ''' returning a removed condition. Other wrappers over the same JoinParameter keep their own
        ''' caches.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._CodFunc_Dep_J = Nothing
            Me._CodDepCad_Dep_J = Nothing
            Me._DataCasam_Dep_J = Nothing
            Me._CartorioNasc_Dep_J = Nothing
            Me._TermoNasc_Dep_J = Nothing
            Me._LivroNasc_Dep_J = Nothing
            Me._FolhaNasc_Dep_J = Nothing
            Me._DataCertidao_Dep_J = Nothing
            Me._DataBaixa_Dep_J = Nothing
            Me._DepIrrf_Dep_J = Nothing
            Me._DepSalFam_Dep_J = Nothing
            Me._NumGPar_Dep_J = Nothing
            Me._UsrAlt_Dep_J = Nothing
            Me._DataAlt_Dep_J = Nothing
            Me._Invalido_Dep_J = Nothing
            Me._Situacao_Dep_J = Nothing
            Me._Permanente_Dep_J = Nothing
            Me._Universitario_Dep_J = Nothing
            Me._DataInicio_Dep_J = Nothing
            Me._DataCancelamento_Dep_J = Nothing
            Me._PensaoAlim_Dep_J = Nothing
            Me._Percentual_Dep_J = Nothing
            Me._Valor_Dep_J = Nothing
            Me._DtInicioPens_Dep_J = Nothing
            Me._DtTerminoPens_Dep_J = Nothing
            Me._DataBaixaIRRF_Dep_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds or returns a join condition for a column. The dictionary key is the plain
        ''' column name when FromJoinClause is Nothing, and the alias-qualified name otherwise.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause,
            ByVal ColumnParameter As UAUADODB.Parameter,
            Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) _
        As JoinCondition

            Dim RetorneJoin As JoinCondition

            Dim sColumnName As String

            If FromJoinClause Is Nothing Then
                ' The "@" is removed from the parameter name, so "@CodFunc_Dep" becomes
                ' "CodFunc_Dep".
                sColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' The column is qualified with the other clause's alias. With alias "F",
                ' "@CodFunc_Dep" becomes "[F].[CodFunc_Dep]". A plain name and a qualified
                ' name are therefore separate keys.
                sColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' An existing key returns the stored condition, so a second call for the same
            ' column adds nothing.
            If Me._joinparameter.JoinConditions.ContainsKey(sColumnName) Then
                RetorneJoin = Me._joinparameter.JoinConditions(sColumnName)
            Else
                ' Built with Nothing as the third argument and with the caller's Operand, which
                ' defaults to Equal; the tear-off instead passes "" and names the table
                ' "Dependente".
                RetorneJoin = New JoinCondition(sColumnName, ColumnParameter, Nothing, Operand)
                ' Registered in the shared JoinParameter, so a later call with the same column and
                ' the same FromJoinClause returns this object.
                Me._joinparameter.AddJoinCondition(RetorneJoin)
            End If

            Return RetorneJoin

        End Function

    End Class

    ''' <summary>
    ''' Extends ListJoinsParameter with a default indexer that wraps the JoinParameter stored for an
    ''' alias in a JoinClause, so callers get the Dependente column properties.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        Default Public ReadOnly Property Items(ByVal JoinedAlias As String) As JoinClause
            Get
                ' An unknown alias returns Nothing, so callers must check before using the
                ' result.
                If MyBase.Contains(JoinedAlias) Then
                    ' A new JoinClause wraps the stored JoinParameter on each read. Conditions
                    ' persist because they are kept in that JoinParameter.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If

                Return Nothing
            End Get
        End Property

    End Class

#End Region

#Region "Where Clause Implementation"
    ''' <summary>
    ''' Each typed property reads and writes through GetField, which receives both the cached
    ''' Field from MyFields and the column name. Integer matches the Int parameter type.
    ''' </summary>
    Public Overridable Property CodFunc_Dep() As Integer
        Get
            ' A null column is not tested here. s_CodFunc_Dep checks IsColumnNull before reading,
            ' and GetInfoData copies this key without any check.
            Return CType(GetInteger(MyBase.GetField(Me.fields.CodFunc_Dep, "CodFunc_Dep")), Integer)
        End Get
        Set(ByVal Value As Integer)
            ' Writes the current row. Both AddNew(info) and the s_CodFunc_Dep setter end up here
            ' for this column.
            MyBase.SetInteger(MyBase.GetField(Me.fields.CodFunc_Dep, "CodFunc_Dep"), CType(Value, Integer))
        End Set
    End Property

    Public Overridable Property CodDepCad_Dep() As Integer
        Get
            ' Second key column. AddNew copies it right after CodFunc_Dep, and GetInfoData copies
            ' it without a null check.
            Return CType(GetInteger(MyBase.GetField(Me.fields.CodDepCad_Dep, "CodDepCad_Dep")), Integer)
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.CodDepCad_Dep, "CodDepCad_Dep"), CType(Value, Integer))
        End Set
    End Property

    Public Overridable Property DataCasam_Dep() As Date
        Get
            ' Reads through GetDateTime with no null test; GetInfoData calls this only after
            ' IsColumnNull is false.
            Return CType(GetDateTime(MyBase.GetField(Me.fields.DataCasam_Dep, "DataCasam_Dep")), Date)
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCasam_Dep, "DataCasam_Dep"), CType(Value, Date))
        End Set
    End Property

    Public Overridable Property CartorioNasc_Dep() As [String]
        Get
            ' Reads through GetString. s_CartorioNasc_Dep is the accessor that turns a null column
            ' into an empty string.
            Return CType(GetString(MyBase.GetField(Me.fields.CartorioNasc_Dep, "CartorioNasc_Dep")), [String])
        End Get
        Set(ByVal Value As [String])
            MyBase.SetString(MyBase.GetField(Me.fields.CartorioNasc_Dep, "CartorioNasc_Dep"), CType(Value, [String]))
        End Set
    End Property

    Public Overridable Property TermoNasc_Dep() As [String]
        Get
            Return CType(GetString(MyBase.GetField(Me.fields.TermoNasc_Dep, "TermoNasc_Dep")), [String])
        End Get
        Set(ByVal Value As [String])
            ' The parameter for this column is declared with length 8, and no length check is made
            ' here before SetString.
            MyBase.SetString(MyBase.GetField(Me.fields.TermoNasc_Dep, "TermoNasc_Dep"), CType(Value, [String]))
        End Set
    End Property

    Public Overridable Property LivroNasc_Dep() As [String]
        Get
            Return CType(GetString(MyBase.GetField(Me.fields.LivroNasc_Dep, "LivroNasc_Dep")), [String])
        End Get
        Set(ByVal Value As [String])
            ' The parameter for this column is declared with length 6.
            MyBase.SetString(MyBase.GetField(Me.fields.LivroNasc_Dep, "LivroNasc_Dep"), CType(Value, [String]))
        End Set
    End Property

    Public Overridable Property FolhaNasc_Dep() As [String]
        Get
            Return CType(GetString(MyBase.GetField(Me.fields.FolhaNasc_Dep, "FolhaNasc_Dep")), [String])
        End Get
        Set(ByVal Value As [String])
            ' The parameter for this column is declared with length 4.
            MyBase.SetString(MyBase.GetField(Me.fields.FolhaNasc_Dep, "FolhaNasc_Dep"), CType(Value, [String]))
        End Set
    End Property

    Public Overridable Property DataCertidao_Dep() As Date
        Get
            Return CType(GetDateTime(MyBase.GetField(Me.fields.DataCertidao_Dep, "DataCertidao_Dep")), Date)
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCertidao_Dep, "DataCertidao_Dep"), CType(Value, Date))
        End Set
    End Property

    Public Overridable Property DataBaixa_Dep() As Date
        Get
            Return CType(GetDateTime(MyBase.GetField(Me.fields.DataBaixa_Dep, "DataBaixa_Dep")), Date)
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataBaixa_Dep, "DataBaixa_Dep"), CType(Value, Date))
        End Set
    End Property

    ''' <summary>
    ''' Byte properties map to TinyInt parameters, so values are limited to 0–255 on both sides.
    ''' </summary>
    Public Overridable Property DepIrrf_Dep() As Byte
        Get
            Return CType(GetByte(MyBase.GetField(Me.fields.DepIrrf_Dep, "DepIrrf_Dep")), Byte)
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.DepIrrf_Dep, "DepIrrf_Dep"), CType(Value, Byte))
        End Set
    End Property

    Public Overridable Property DepSalFam_Dep() As Byte
        Get
            Return CType(GetByte(MyBase.GetField(Me.fields.DepSalFam_Dep, "DepSalFam_Dep")), Byte)
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.DepSalFam_Dep, "DepSalFam_Dep"), CType(Value, Byte))
        End Set
    End Property

    Public Overridable Property NumGPar_Dep() As Byte
        Get
            Return CType(GetByte(MyBase.GetField(Me.fields.NumGPar_Dep, "NumGPar_Dep")), Byte)
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.NumGPar_Dep, "NumGPar_Dep"), CType(Value, Byte))
        End Set
    End Property

    Public Overridable Property UsrAlt_Dep() As [String]
        Get
            Return CType(GetString(MyBase.GetField(Me.fields.UsrAlt_Dep, "UsrAlt_Dep")), [String])
        End Get
        Set(ByVal Value As [String])
            ' UsrAlt_Dep is one of the two fields ValidaDadosNotNull inspects. Through
            ' AddNew(info), a Nothing value is rejected before this setter runs.
            MyBase.SetString(MyBase.GetField(Me.fields.UsrAlt_Dep, "UsrAlt_Dep"), CType(Value, [String]))
        End Set
    End Property

    Public Overridable Property DataAlt_Dep() As Date
        Get
            Return CType(GetDateTime(MyBase.GetField(Me.fields.DataAlt_Dep, "DataAlt_Dep")), Date)
        End Get
        Set(ByVal Value As Date)
            ' DataAlt_Dep is the other field ValidaDadosNotNull inspects; AddNew copies it without
            ' a null check.
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAlt_Dep, "DataAlt_Dep"), CType(Value, Date))
        End Set
    End Property

    ''' <summary>
    ''' Boolean properties map to Bit parameters.
    ''' </summary>
    Public Overridable Property Invalido_Dep() As Boolean
        Get
            Return CType(GetBoolean(MyBase.GetField(Me.fields.Invalido_Dep, "Invalido_Dep")), Boolean)
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.Invalido_Dep, "Invalido_Dep"), CType(Value, Boolean))
        End Set
    End Property

    Public Overridable Property Situacao_Dep() As Byte
        Get
            Return CType(GetByte(MyBase.GetField(Me.fields.Situacao_Dep, "Situacao_Dep")), Byte)
        End Get
        Set(ByVal Value As Byte)
            ' Backed by a TinyInt parameter. AddNew copies it only when the info object's column
            ' is not null.
            MyBase.SetByte(MyBase.GetField(Me.fields.Situacao_Dep, "Situacao_Dep"), CType(Value, Byte))
        End Set
    End Property

    Public Overridable Property Permanente_Dep() As Byte
        Get
            Return CType(GetByte(MyBase.GetField(Me.fields.Permanente_Dep, "Permanente_Dep")), Byte)
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Permanente_Dep, "Permanente_Dep"), CType(Value, Byte))
        End Set
    End Property

    Public Overridable Property Universitario_Dep() As Byte
        Get
            Return CType(GetByte(MyBase.GetField(Me.fields.Universitario_Dep, "Universitario_Dep")), Byte)
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Universitario_Dep, "Universitario_Dep"), CType(Value, Byte))
        End Set
    End Property

    Public Overridable Property DataInicio_Dep() As Date
        Get
            Return CType(GetDateTime(MyBase.GetField(Me.fields.DataInicio_Dep, "DataInicio_Dep")), Date)
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataInicio_Dep, "DataInicio_Dep"), CType(Value, Date))
        End Set
    End Property

    Public Overridable Property DataCancelamento_Dep() As Date
        Get
            Return CType(GetDateTime(MyBase.GetField(Me.fields.DataCancelamento_Dep, "DataCancelamento_Dep")), Date)
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCancelamento_Dep, "DataCancelamento_Dep"), CType(Value, Date))
        End Set
    End Property

    Public Overridable Property PensaoAlim_Dep() As Boolean
        Get
            Return CType(GetBoolean(MyBase.GetField(Me.fields.PensaoAlim_Dep, "PensaoAlim_Dep")), Boolean)
        End Get
        Set(ByVal Value As Boolean)
            ' AddNew and GetInfoData both copy this column without a null check, so GetInfoData
            ' reads a null in the row through GetBoolean.
            MyBase.SetBoolean(MyBase.GetField(Me.fields.PensaoAlim_Dep, "PensaoAlim_Dep"), CType(Value, Boolean))
        End Set
    End Property

    ''' <summary>
    ''' Percentual_Dep and Valor_Dep are Double and are bound with adDouble.
    ''' </summary>
    Public Overridable Property Percentual_Dep() As Double
        Get
            Return CType(GetDouble(MyBase.GetField(Me.fields.Percentual_Dep, "Percentual_Dep")), Double)
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.Percentual_Dep, "Percentual_Dep"), CType(Value, Double))
        End Set
    End Property

    Public Overridable Property Valor_Dep() As Double
        Get
            Return CType(GetDouble(MyBase.GetField(Me.fields.Valor_Dep, "Valor_Dep")), Double)
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.Valor_Dep, "Valor_Dep"), CType(Value, Double))
        End Set
    End Property

    Public Overridable Property DtInicioPens_Dep() As Date
        Get
            Return CType(GetDateTime(MyBase.GetField(Me.fields.DtInicioPens_Dep, "DtInicioPens_Dep")), Date)
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DtInicioPens_Dep, "DtInicioPens_Dep"), CType(Value, Date))
        End Set
    End Property

    Public Overridable Property DtTerminoPens_Dep() As Date
        Get
            Return CType(GetDateTime(MyBase.GetField(Me.fields.DtTerminoPens_Dep, "DtTerminoPens_Dep")), Date)
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DtTerminoPens_Dep, "DtTerminoPens_Dep"), CType(Value, Date))
        End Set
    End Property

    Public Overridable Property DataBaixaIRRF_Dep() As Date
        Get
            Return CType(GetDateTime(MyBase.GetField(Me.fields.DataBaixaIRRF_Dep, "DataBaixaIRRF_Dep")), Date)
        End Get
        Set(ByVal Value As Date)
            ' Last typed property. CreateParameters appends its parameter 26th, so it is the final
            ' column and marker of the INSERT.
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataBaixaIRRF_Dep, "DataBaixaIRRF_Dep"), CType(Value, Date))
        End Set
    End Property

#Region "Nuff"

    ''' <summary>
    ''' In these text accessors a null column reads as String.Empty and String.Empty writes a
    ''' null, so a read-then-write round trip keeps nulls. A non-empty value is converted and
    ''' then stored through the typed property.
    ''' </summary>
    Public Overridable Property s_CodFunc_Dep() As String
        Get
            If IsColumnNull(ColumnNames.CodFunc_Dep) Then
                Return String.Empty
            Else

                ' Reached only when the column holds a value, so GetIntegerAsString never receives
                ' a null column from here.
                Return CType(GetIntegerAsString(MyBase.GetField(Me.fields.CodFunc_Dep, "CodFunc_Dep")), String)
            End If
        End Get
        Set(ByVal Value As String)
            ' An empty string stores null, not zero.
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.CodFunc_Dep)
            Else
                ' SetIntegerAsString turns the text into an Integer, and the typed setter stores
                ' it. Nothing here catches a conversion failure, so whatever that helper raises
                ' reaches the caller.
                Me.CodFunc_Dep = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodDepCad_Dep() As String
        Get
            If IsColumnNull(ColumnNames.CodDepCad_Dep) Then
                Return String.Empty
            Else

                Return CType(GetIntegerAsString(MyBase.GetField(Me.fields.CodDepCad_Dep, "CodDepCad_Dep")), String)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.CodDepCad_Dep)
            Else
                ' Converts the text before assigning the second key column; no range check is made
                ' here beyond what SetIntegerAsString does.
                Me.CodDepCad_Dep = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCasam_Dep() As String
        Get
            If IsColumnNull(ColumnNames.DataCasam_Dep) Then
                Return String.Empty
            Else

                ' The text format is whatever GetDateTimeAsString produces; the same holds for
                ' every date s_ accessor below.
                Return CType(GetDateTimeAsString(MyBase.GetField(Me.fields.DataCasam_Dep, "DataCasam_Dep")), String)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.DataCasam_Dep)
            Else
                ' Parsing is left to SetDateTimeAsString, and the resulting Date goes through the
                ' typed setter.
                Me.DataCasam_Dep = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CartorioNasc_Dep() As String
        Get
            If IsColumnNull(ColumnNames.CartorioNasc_Dep) Then
                Return String.Empty
            Else

                Return CType(GetStringAsString(MyBase.GetField(Me.fields.CartorioNasc_Dep, "CartorioNasc_Dep")), String)
            End If
        End Get
        Set(ByVal Value As String)
            ' For string columns, assigning "" here stores null. An empty string cannot be
            ' stored through an s_ accessor; assign CartorioNasc_Dep directly for that.
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.CartorioNasc_Dep)
            Else
                ' A non-empty value passes through SetStringAsString and then through the typed
                ' setter.
                Me.CartorioNasc_Dep = SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TermoNasc_Dep() As String
        Get
            If IsColumnNull(ColumnNames.TermoNasc_Dep) Then
                Return String.Empty
            Else

                Return CType(GetStringAsString(MyBase.GetField(Me.fields.TermoNasc_Dep, "TermoNasc_Dep")), String)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.TermoNasc_Dep)
            Else
                Me.TermoNasc_Dep = SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_LivroNasc_Dep() As String
        Get
            If IsColumnNull(ColumnNames.LivroNasc_Dep) Then
                Return String.Empty
            Else

                Return CType(GetStringAsString(MyBase.GetField(Me.fields.LivroNasc_Dep, "LivroNasc_Dep")), String)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.LivroNasc_Dep)
            Else
                Me.LivroNasc_Dep = SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_FolhaNasc_Dep() As String
        Get
            If IsColumnNull(ColumnNames.FolhaNasc_Dep) Then
                Return String.Empty
            Else

                Return CType(GetStringAsString(MyBase.GetField(Me.fields.FolhaNasc_Dep, "FolhaNasc_Dep")), String)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.FolhaNasc_Dep)
            Else
                Me.FolhaNasc_Dep = SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCertidao_Dep() As String
        Get
            If IsColumnNull(ColumnNames.DataCertidao_Dep) Then
                Return String.Empty
            Else

                Return CType(GetDateTimeAsString(MyBase.GetField(Me.fields.DataCertidao_Dep, "DataCertidao_Dep")), String)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.DataCertidao_Dep)
            Else
                Me.DataCertidao_Dep = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataBaixa_Dep() As String
        Get
            If IsColumnNull(ColumnNames.DataBaixa_Dep) Then
                Return String.Empty
            Else

                Return CType(GetDateTimeAsString(MyBase.GetField(Me.fields.DataBaixa_Dep, "DataBaixa_Dep")), String)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.DataBaixa_Dep)
            Else
                Me.DataBaixa_Dep = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DepIrrf_Dep() As String
        Get
            If IsColumnNull(ColumnNames.DepIrrf_Dep) Then
                Return String.Empty
            Else

                ' Text for this TinyInt column comes from GetByteAsString.
                Return CType(GetByteAsString(MyBase.GetField(Me.fields.DepIrrf_Dep, "DepIrrf_Dep")), String)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.DepIrrf_Dep)
            Else
                ' SetByteAsString produces the Byte; no check against the 0 to 255 range is made
                ' here.
                Me.DepIrrf_Dep = SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DepSalFam_Dep() As String
        Get
            If IsColumnNull(ColumnNames.DepSalFam_Dep) Then
                Return String.Empty
            Else

                Return CType(GetByteAsString(MyBase.GetField(Me.fields.DepSalFam_Dep, "DepSalFam_Dep")), String)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.DepSalFam_Dep)
            Else
                Me.DepSalFam_Dep = SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumGPar_Dep() As String
        Get
            If IsColumnNull(ColumnNames.NumGPar_Dep) Then
                Return String.Empty
            Else

                ' Text comes from GetByteAsString. AddNew and GetInfoData copy this column without
                ' a null check, so a null written here with "" is later read through GetByte by
                ' GetInfoData.
                Return CType(GetByteAsString(MyBase.GetField(Me.fields.NumGPar_Dep, "NumGPar_Dep")), String)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.NumGPar_Dep)
            Else
                Me.NumGPar_Dep = SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAlt_Dep() As String
        Get
            If IsColumnNull(ColumnNames.UsrAlt_Dep) Then
                Return String.Empty
            Else

                ' Reached only when UsrAlt_Dep is not null; the text comes from GetStringAsString.
                Return CType(GetStringAsString(MyBase.GetField(Me.fields.UsrAlt_Dep, "UsrAlt_Dep")), String)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.UsrAlt_Dep)
            Else
                Me.UsrAlt_Dep = SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataAlt_Dep() As String
        Get
            If IsColumnNull(ColumnNames.DataAlt_Dep) Then
                Return String.Empty
            Else

                Return CType(GetDateTimeAsString(MyBase.GetField(Me.fields.DataAlt_Dep, "DataAlt_Dep")), String)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.DataAlt_Dep)
            Else
                Me.DataAlt_Dep = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Invalido_Dep() As String
        Get
            If IsColumnNull(ColumnNames.Invalido_Dep) Then
                Return String.Empty
            Else

                ' Text for this Bit column comes from GetBooleanAsString.
                Return CType(GetBooleanAsString(MyBase.GetField(Me.fields.Invalido_Dep, "Invalido_Dep")), String)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.Invalido_Dep)
            Else
                ' SetBooleanAsString decides which texts count as true or false.
                Me.Invalido_Dep = SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Situacao_Dep() As String
        Get
            If IsColumnNull(ColumnNames.Situacao_Dep) Then
                Return String.Empty
            Else

                Return CType(GetByteAsString(MyBase.GetField(Me.fields.Situacao_Dep, "Situacao_Dep")), String)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.Situacao_Dep)
            Else
                Me.Situacao_Dep = SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Permanente_Dep() As String
        Get
            If IsColumnNull(ColumnNames.Permanente_Dep) Then
                Return String.Empty
            Else

                Return CType(GetByteAsString(MyBase.GetField(Me.fields.Permanente_Dep, "Permanente_Dep")), String)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.Permanente_Dep)
            Else
                Me.Permanente_Dep = SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Universitario_Dep() As String
        Get
            If IsColumnNull(ColumnNames.Universitario_Dep) Then
                Return String.Empty
            Else

                Return CType(GetByteAsString(MyBase.GetField(Me.fields.Universitario_Dep, "Universitario_Dep")), String)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.Universitario_Dep)
            Else
                Me.Universitario_Dep = SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataInicio_Dep() As String
        Get
            If IsColumnNull(ColumnNames.DataInicio_Dep) Then
                Return String.Empty
            Else

                Return CType(GetDateTimeAsString(MyBase.GetField(Me.fields.DataInicio_Dep, "DataInicio_Dep")), String)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.DataInicio_Dep)
            Else
                Me.DataInicio_Dep = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCancelamento_Dep() As String
        Get
            If IsColumnNull(ColumnNames.DataCancelamento_Dep) Then
                Return String.Empty
            Else

                Return CType(GetDateTimeAsString(MyBase.GetField(Me.fields.DataCancelamento_Dep, "DataCancelamento_Dep")), String)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.DataCancelamento_Dep)
            Else
                Me.DataCancelamento_Dep = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_PensaoAlim_Dep() As String
        Get
            If IsColumnNull(ColumnNames.PensaoAlim_Dep) Then
                Return String.Empty
            Else

                Return CType(GetBooleanAsString(MyBase.GetField(Me.fields.PensaoAlim_Dep, "PensaoAlim_Dep")), String)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.PensaoAlim_Dep)
            Else
                Me.PensaoAlim_Dep = SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Percentual_Dep() As String
        Get
            If IsColumnNull(ColumnNames.Percentual_Dep) Then
                Return String.Empty
            Else

                ' Reached only for a non-null column; the text comes from GetDoubleAsString.
                Return CType(GetDoubleAsString(MyBase.GetField(Me.fields.Percentual_Dep, "Percentual_Dep")), String)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.Percentual_Dep)
            Else
                ' SetDoubleAsString converts the text, and the Double goes through the typed
                ' setter to the adDouble column.
                Me.Percentual_Dep = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Valor_Dep() As String
        Get
            If IsColumnNull(ColumnNames.Valor_Dep) Then
                Return String.Empty
            Else

                Return CType(GetDoubleAsString(MyBase.GetField(Me.fields.Valor_Dep, "Valor_Dep")), String)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                ' Example: assigning "" to s_Valor_Dep nulls the column, and reading s_Valor_Dep
                ' afterwards returns "", not a formatted zero.
                SetColumnNull(ColumnNames.Valor_Dep)
            Else
                Me.Valor_Dep = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DtInicioPens_Dep() As String
        Get
            If IsColumnNull(ColumnNames.DtInicioPens_Dep) Then
                Return String.Empty
            Else

                Return CType(GetDateTimeAsString(MyBase.GetField(Me.fields.DtInicioPens_Dep, "DtInicioPens_Dep")), String)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.DtInicioPens_Dep)
            Else
                Me.DtInicioPens_Dep = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DtTerminoPens_Dep() As String
        Get
            If IsColumnNull(ColumnNames.DtTerminoPens_Dep) Then
                Return String.Empty
            Else

                Return CType(GetDateTimeAsString(MyBase.GetField(Me.fields.DtTerminoPens_Dep, "DtTerminoPens_Dep")), String)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.DtTerminoPens_Dep)
            Else
                Me.DtTerminoPens_Dep = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataBaixaIRRF_Dep() As String
        Get
            If IsColumnNull(ColumnNames.DataBaixaIRRF_Dep) Then
                Return String.Empty
            Else

                Return CType(GetDateTimeAsString(MyBase.GetField(Me.fields.DataBaixaIRRF_Dep, "DataBaixaIRRF_Dep")), String)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.DataBaixaIRRF_Dep)
            Else
                ' Last s_ accessor. A new column needs both a typed property and an s_ property,
                ' and the s_ setters here assign through the typed one.
                Me.DataBaixaIRRF_Dep = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

#End Region

    ''' <summary>
    ''' One WhereClause per entity, created on first use with this entity as the target of its
    ''' registrations.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If Me._whereClause Is Nothing Then
                ' Passes Me, so the clause and its tear-off register conditions on this entity's
                ' Query.
                Me._whereClause = New WhereClause(Me)
            End If

            Return Me._whereClause
        End Get
    End Property

    ''' <summary>
    ''' One AggregateClause per entity, created on first use.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If Me._aggregateClause Is Nothing Then
                ' Passes Me, so aggregate registrations go to this entity's Query.
                Me._aggregateClause = New AggregateClause(Me)
            End If

            Return Me._aggregateClause
        End Get
    End Property

#End Region

#Region "Command Builders"
    ''' <summary>
    ''' Builds Insert Command
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        ' A new command is built on every call. No command object is shared between inserts.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        Dim SBParamName As New System.Text.StringBuilder
        Dim sbParams As New System.Text.StringBuilder

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' The parameters are appended before the loop below reads them. This call fixes the
        ' column order of the INSERT.
        CreateParameters(cmd)

        Dim parameter As UAUADODB.Parameter
        For Each parameter In cmd.Parameters
            SBParamName.Append("[")
            ' The "@" prefix of the parameter name is removed to get the column name, so
            ' "@CodFunc_Dep" becomes [CodFunc_Dep]. Parameter names must therefore stay "@"
            ' plus the exact column name.
            SBParamName.Append(parameter.Name.Replace("@", ""))
            SBParamName.Append("],")
            sbParams.Append("?,")
        Next

        ' The column list and the "?" markers are filled in the same loop over cmd.Parameters,
        ' so column N always pairs with marker N. ADO binds "?" markers by position.
        ' ToString(0, Length - 1) drops the trailing comma. CreateParameters always appends 26
        ' parameters, so neither builder is empty here. With two parameters this would give
        ' "[CodFunc_Dep],[CodDepCad_Dep]" and "?,?".
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, SBParamName.ToString(0, SBParamName.Length - 1), sbParams.ToString(0, sbParams.Length - 1))

        ' With QuerySource "Dependente", the text becomes INSERT INTO [Dependente]
        ' ([CodFunc_Dep],[CodDepCad_Dep],...,[DataBaixaIRRF_Dep]) VALUES with 26 "?" markers,
        ' followed by the two spaces at the end of the format string. No value is set on any
        ' parameter in this method.
        Return cmd
    End Function

    ''' <summary>
    ''' Builds Update Command
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        ' A fresh command per call, as in the insert builder.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Appends the same 26 parameters in the same order as the insert.
        CreateParameters(cmd)

        ' GetSQLUpdate receives the full list of 26 parameters from CreateParameters, so every
        ' column, keys included, is part of the update.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        ' The text comes from the inherited GetSQLUpdate, which receives the parameters in
        ' CreateParameters order.
        Return cmd
    End Function

    ''' <summary>
    ''' Builds Delete Command
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim sbParams As New System.Text.StringBuilder

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' The key parameters are appended in the order GetPrimaryKeyFields returns:
        ' CodDepCad_Dep, then CodFunc_Dep.
        cmd.Parameters.Append(Parameters.CodDepCad_Dep)
        cmd.Parameters.Append(Parameters.CodFunc_Dep)

        ' The text starts with the prefix built from the two key parameters, and the DELETE is
        ' appended after it. The prefix must be written first and the key parameters appended
        ' before it.
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' Example: the text is the declaration prefix for @CodDepCad_Dep and @CodFunc_Dep, then
        ' DELETE FROM [Dependente] WHERE followed by the condition from GetWherePrimaryKey. The
        ' command holds those two parameters.
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' Create the parameters for the Command
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        ' This order defines the column order of the INSERT and the parameter list passed to
        ' the UPDATE builder. The two key columns come first.
        cmd.Parameters.Append(Parameters.CodFunc_Dep)
        cmd.Parameters.Append(Parameters.CodDepCad_Dep)
        cmd.Parameters.Append(Parameters.DataCasam_Dep)
        cmd.Parameters.Append(Parameters.CartorioNasc_Dep)
        cmd.Parameters.Append(Parameters.TermoNasc_Dep)
        cmd.Parameters.Append(Parameters.LivroNasc_Dep)
        cmd.Parameters.Append(Parameters.FolhaNasc_Dep)
        cmd.Parameters.Append(Parameters.DataCertidao_Dep)
        cmd.Parameters.Append(Parameters.DataBaixa_Dep)
        cmd.Parameters.Append(Parameters.DepIrrf_Dep)
        cmd.Parameters.Append(Parameters.DepSalFam_Dep)
        cmd.Parameters.Append(Parameters.NumGPar_Dep)
        cmd.Parameters.Append(Parameters.UsrAlt_Dep)
        cmd.Parameters.Append(Parameters.DataAlt_Dep)
        cmd.Parameters.Append(Parameters.Invalido_Dep)
        cmd.Parameters.Append(Parameters.Situacao_Dep)
        cmd.Parameters.Append(Parameters.Permanente_Dep)
        cmd.Parameters.Append(Parameters.Universitario_Dep)
        cmd.Parameters.Append(Parameters.DataInicio_Dep)
        cmd.Parameters.Append(Parameters.DataCancelamento_Dep)
        cmd.Parameters.Append(Parameters.PensaoAlim_Dep)
        ' Percentual_Dep is the 22nd parameter and Valor_Dep the 23rd, so in the INSERT they take
        ' the 22nd and 23rd columns and markers.
        cmd.Parameters.Append(Parameters.Percentual_Dep)
        cmd.Parameters.Append(Parameters.Valor_Dep)
        cmd.Parameters.Append(Parameters.DtInicioPens_Dep)
        cmd.Parameters.Append(Parameters.DtTerminoPens_Dep)
        ' Last of the 26 appends. A new column needs its parameter appended here to reach the
        ' INSERT and the UPDATE.
        cmd.Parameters.Append(Parameters.DataBaixaIRRF_Dep)
    End Sub
#End Region

#Region "Where Clause"

    ''' <summary>
    ''' Returns a new two-element array on each call, so a caller that changes it does not affect
    ''' later calls.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' This order is shared with LoadByPrimaryKey and GetDeleteCommand, which append the
        ' key parameters in the same sequence.
        Return New String() {"CodDepCad_Dep", "CodFunc_Dep"}
    End Function
#End Region

    ''' <summary>
    ''' Positions the cursor on the row at a zero-based Index. It rewinds and steps forward
    ''' every time, so the cost grows with Index. An Index at or above RowCount takes
    ''' RowCount - 1 steps and leaves the cursor on the last row; zero or a negative Index
    ''' stays on the first row. Example: with RowCount 3, Index 2 takes two MoveNext calls and
    ''' lands on the third row, while Index 7 takes two and ends on the last row.
    ''' </summary>
    Public Sub Item(Index As Integer)
        ' Only moves the cursor and returns nothing; callers read the row afterwards through the
        ' typed properties or GetInfoData.
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' RowCount - 1 steps from the rewound position go to the last row. With RowCount 0
            ' the loop does not run.
            For Contador As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        Else
            ' This branch is reached only when Index is below RowCount. Negative values are
            ' treated like zero.
            If Index <= 0 Then
                Me.Rewind()
            Else
                Me.Rewind()
                For Contador As Integer = 0 To Index - 1
                    Me.MoveNext()
                Next
            End If
        End If

    End Sub

#Region "Dados"

    ''' <summary>
    ''' The proxy is created on the first read and handed to Query.SetJoins once. Later reads
    ''' return the same proxy, so joins added through it are seen by the query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If Me._joins Is Nothing Then
                ' Created on first read. After this, Joins never builds another proxy for this
                ' entity.
                Me._joins = New JoinsProxy()
                Me.Query.SetJoins(Me._joins)
            End If

            Return Me._joins
        End Get
    End Property

    ''' <summary>
    ''' This is the single validation entry used by AddNew, Insert and Alter. Any rule added
    ''' here applies to all three.
    ''' </summary>
    Private Sub ValidaDados(ByVal objDependenteInfo As DependenteInfo)

        ' ValidaDadosNotNull is the only check. Its exception passes unchanged out through this
        ' Catch and through the one in AddNew, Insert or Alter.
        Try
            'Verifica se os valores passados no objeto não podem ser nulos
            ValidaDadosNotNull(objDependenteInfo)

        Catch e As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal CodDepCad_Dep As Integer, ByVal CodFunc_Dep As Integer)

    End Sub

#End Region

    Private Sub ValidaDadosNotNull(ByVal objDependenteInfo As DependenteInfo)

        ' Missing field names are collected into one comma-separated list so that a single
        ' exception names all of them. When only the user is missing, the list is
        ' "UsrAlt_Dep," with its trailing comma.
        Dim lstrCampos As String = ""

        Try

            'Verifica as propriedades not null

            If objDependenteInfo.UsrAlt_Dep Is Nothing Then

                lstrCampos = lstrCampos & "UsrAlt_Dep,"

            End If

            If objDependenteInfo.DataAlt_Dep = "#12:00:00 AM#" Then

                lstrCampos = lstrCampos & "DataAlt_Dep,"

            End If

            ' The exception is thrown only if at least one name was added. An info object with
            ' every required field present returns normally.
            If Not lstrCampos = "" Then

                ' ExceptionValoresInvalidos receives the collected list as its second
                ' argument.
                Throw New ExceptionValoresInvalidos("", lstrCampos)

            End If

        Catch e As Exception
            ' A bare Throw rethrows the same exception with its original stack trace. No
            ' handling happens in this Catch, and the same holds for the other Try blocks in
            ' this file.
            Throw
        End Try
    End Sub

    Public Overloads Sub AddNew(ByVal objDependenteInfo As DependenteInfo)
        Try
            ' Validation runs before any row is added or positioned. A missing UsrAlt_Dep
            ' throws before the loaded rows are touched.
            ValidaDados(objDependenteInfo)

            ' With rows already loaded, FindByPrimaryKey looks for a row with the same two
            ' keys. A new row is added only when none is found (EOF), so the copy below
            ' overwrites a loaded row with the same key instead of creating a duplicate. With
            ' nothing loaded, a new row is always added.
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objDependenteInfo)

                ' Example: with three rows loaded and none holding keys (2, 40), FindByPrimaryKey
                ' leaves the view at EOF and a fourth row is added. If one of them holds those
                ' keys, the cursor stays on it and its values are overwritten below.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' The keys are copied first and without a null check, so the row always carries
            ' both key values.
            Me.CodFunc_Dep = objDependenteInfo.CodFunc_Dep
            Me.CodDepCad_Dep = objDependenteInfo.CodDepCad_Dep
            ' For nullable columns, a null in the info object becomes a null column here
            ' instead of a default value. The same pattern repeats for each optional column
            ' below.
            If objDependenteInfo.IsColumnNull(objDependenteInfo.ColumnNames.DataCasam_Dep) Then
                MyBase.SetColumnNull(objDependenteInfo.ColumnNames.DataCasam_Dep)
            Else
                Me.DataCasam_Dep = objDependenteInfo.DataCasam_Dep
            End If
            If objDependenteInfo.IsColumnNull(objDependenteInfo.ColumnNames.CartorioNasc_Dep) Then
                MyBase.SetColumnNull(objDependenteInfo.ColumnNames.CartorioNasc_Dep)
            Else
                Me.CartorioNasc_Dep = objDependenteInfo.CartorioNasc_Dep
            End If
            If objDependenteInfo.IsColumnNull(objDependenteInfo.ColumnNames.TermoNasc_Dep) Then
                MyBase.SetColumnNull(objDependenteInfo.ColumnNames.TermoNasc_Dep)
            Else
                Me.TermoNasc_Dep = objDependenteInfo.TermoNasc_Dep
            End If
            If objDependenteInfo.IsColumnNull(objDependenteInfo.ColumnNames.LivroNasc_Dep) Then
                MyBase.SetColumnNull(objDependenteInfo.ColumnNames.LivroNasc_Dep)
            Else
                Me.LivroNasc_Dep = objDependenteInfo.LivroNasc_Dep
            End If
            If objDependenteInfo.IsColumnNull(objDependenteInfo.ColumnNames.FolhaNasc_Dep) Then
                MyBase.SetColumnNull(objDependenteInfo.ColumnNames.FolhaNasc_Dep)
            Else
                Me.FolhaNasc_Dep = objDependenteInfo.FolhaNasc_Dep
            End If
            If objDependenteInfo.IsColumnNull(objDependenteInfo.ColumnNames.DataCertidao_Dep) Then
                MyBase.SetColumnNull(objDependenteInfo.ColumnNames.DataCertidao_Dep)
            Else
                Me.DataCertidao_Dep = objDependenteInfo.DataCertidao_Dep
            End If
            If objDependenteInfo.IsColumnNull(objDependenteInfo.ColumnNames.DataBaixa_Dep) Then
                MyBase.SetColumnNull(objDependenteInfo.ColumnNames.DataBaixa_Dep)
            Else
                Me.DataBaixa_Dep = objDependenteInfo.DataBaixa_Dep
            End If
            If objDependenteInfo.IsColumnNull(objDependenteInfo.ColumnNames.DepIrrf_Dep) Then
                MyBase.SetColumnNull(objDependenteInfo.ColumnNames.DepIrrf_Dep)
            Else
                Me.DepIrrf_Dep = objDependenteInfo.DepIrrf_Dep
            End If
            If objDependenteInfo.IsColumnNull(objDependenteInfo.ColumnNames.DepSalFam_Dep) Then
                MyBase.SetColumnNull(objDependenteInfo.ColumnNames.DepSalFam_Dep)
            Else
                Me.DepSalFam_Dep = objDependenteInfo.DepSalFam_Dep
            End If
            ' NumGPar_Dep, UsrAlt_Dep, DataAlt_Dep, Invalido_Dep and PensaoAlim_Dep are copied
            ' with no null check. These columns always receive the info object's value, even
            ' its default.
            Me.NumGPar_Dep = objDependenteInfo.NumGPar_Dep
            ' UsrAlt_Dep has already passed the Nothing check in ValidaDados, so a string value
            ' reaches this setter.
            Me.UsrAlt_Dep = objDependenteInfo.UsrAlt_Dep
            Me.DataAlt_Dep = objDependenteInfo.DataAlt_Dep
            Me.Invalido_Dep = objDependenteInfo.Invalido_Dep
            If objDependenteInfo.IsColumnNull(objDependenteInfo.ColumnNames.Situacao_Dep) Then
                MyBase.SetColumnNull(objDependenteInfo.ColumnNames.Situacao_Dep)
            Else
                Me.Situacao_Dep = objDependenteInfo.Situacao_Dep
            End If
            If objDependenteInfo.IsColumnNull(objDependenteInfo.ColumnNames.Permanente_Dep) Then
                MyBase.SetColumnNull(objDependenteInfo.ColumnNames.Permanente_Dep)
            Else
                Me.Permanente_Dep = objDependenteInfo.Permanente_Dep
            End If
            If objDependenteInfo.IsColumnNull(objDependenteInfo.ColumnNames.Universitario_Dep) Then
                MyBase.SetColumnNull(objDependenteInfo.ColumnNames.Universitario_Dep)
            Else
                Me.Universitario_Dep = objDependenteInfo.Universitario_Dep
            End If
            If objDependenteInfo.IsColumnNull(objDependenteInfo.ColumnNames.DataInicio_Dep) Then
                MyBase.SetColumnNull(objDependenteInfo.ColumnNames.DataInicio_Dep)
            Else
                Me.DataInicio_Dep = objDependenteInfo.DataInicio_Dep
            End If
            If objDependenteInfo.IsColumnNull(objDependenteInfo.ColumnNames.DataCancelamento_Dep) Then
                MyBase.SetColumnNull(objDependenteInfo.ColumnNames.DataCancelamento_Dep)
            Else
                Me.DataCancelamento_Dep = objDependenteInfo.DataCancelamento_Dep
            End If
            ' PensaoAlim_Dep is also copied without a null check, like the group above.
            Me.PensaoAlim_Dep = objDependenteInfo.PensaoAlim_Dep
            If objDependenteInfo.IsColumnNull(objDependenteInfo.ColumnNames.Percentual_Dep) Then
                MyBase.SetColumnNull(objDependenteInfo.ColumnNames.Percentual_Dep)
            Else
                Me.Percentual_Dep = objDependenteInfo.Percentual_Dep
            End If
            If objDependenteInfo.IsColumnNull(objDependenteInfo.ColumnNames.Valor_Dep) Then
                MyBase.SetColumnNull(objDependenteInfo.ColumnNames.Valor_Dep)
            Else
                Me.Valor_Dep = objDependenteInfo.Valor_Dep
            End If
            If objDependenteInfo.IsColumnNull(objDependenteInfo.ColumnNames.DtInicioPens_Dep) Then
                MyBase.SetColumnNull(objDependenteInfo.ColumnNames.DtInicioPens_Dep)
            Else
                Me.DtInicioPens_Dep = objDependenteInfo.DtInicioPens_Dep
            End If
            If objDependenteInfo.IsColumnNull(objDependenteInfo.ColumnNames.DtTerminoPens_Dep) Then
                MyBase.SetColumnNull(objDependenteInfo.ColumnNames.DtTerminoPens_Dep)
            Else
                Me.DtTerminoPens_Dep = objDependenteInfo.DtTerminoPens_Dep
            End If
            If objDependenteInfo.IsColumnNull(objDependenteInfo.ColumnNames.DataBaixaIRRF_Dep) Then
                MyBase.SetColumnNull(objDependenteInfo.ColumnNames.DataBaixaIRRF_Dep)
            Else
                ' Last column copied. A new column needs a block here, with or without the null
                ' check, and a matching block in GetInfoData.
                Me.DataBaixaIRRF_Dep = objDependenteInfo.DataBaixaIRRF_Dep
            End If
        Catch e As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Insert(ByVal objDependenteInfo As DependenteInfo)
        Try
            ' A missing required audit field throws before MyBase.Insert is called, so nothing
            ' is sent to the database.
            ValidaDados(objDependenteInfo)
            ' The validated object goes to the base Insert unchanged; this override adds only the
            ' validation step.
            MyBase.Insert(objDependenteInfo)
        Catch e As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Alter(ByVal objDependenteInfo As DependenteInfo)
        Try
            ' As with Insert, validation must stay before MyBase.Alter so that an invalid
            ' object never reaches the update.
            ValidaDados(objDependenteInfo)

            ' The base Alter receives the same object that ValidaDados checked, with no values
            ' changed in between.
            MyBase.Alter(objDependenteInfo)
        Catch e As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Delete(ByVal CodDepCad_Dep As Integer, ByVal CodFunc_Dep As Integer)
        Try

            ValidaDELETE(CodDepCad_Dep, CodFunc_Dep)

            ' Builds an info object holding only the two keys and delegates to the other
            ' overload. Both overloads share one path, and all non-key fields stay at their
            ' defaults.
            Dim obj As New DependenteInfo()
            obj.CodDepCad_Dep = CodDepCad_Dep
            obj.CodFunc_Dep = CodFunc_Dep
            ' Calls the overload below, so the base delete and the local row removal run once for
            ' this key.
            Me.Delete(obj)

        Catch e As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Delete(ByVal objDependenteInfo As DependenteInfo)

        Dim objDependente As New Dependente()

        Try

            ValidaDELETE(objDependenteInfo.CodDepCad_Dep, objDependenteInfo.CodFunc_Dep)

            ' The base delete runs first. The loaded rows are changed only if it returns
            ' without throwing, so a failed delete leaves them as they were.
            MyBase.Delete(objDependenteInfo)

            ' With no rows loaded there is nothing local to remove, and the cursor and filter
            ' are left alone.
            If Me.RowCount <> 0 Then
                ' FindByPrimaryKey moves the cursor. Storing the position and filter before
                ' it, and restoring them at the end, gives the caller back the row and filter
                ' they had before the delete.
                Me.ArmazenarPosicaoEFiltro()
                ' A fresh info object carrying only the two keys is used for the lookup. The
                ' search therefore depends only on the key, not on the other values in the
                ' caller's object.
                Dim objDependenteInfoDelete As New DependenteInfo()
                objDependenteInfoDelete.CodDepCad_Dep = objDependenteInfo.CodDepCad_Dep
                objDependenteInfoDelete.CodFunc_Dep = objDependenteInfo.CodFunc_Dep

                Me.FindByPrimaryKey(objDependenteInfoDelete)
                ' The deleted row may not be among the loaded rows. In that case nothing is
                ' removed locally, and position and filter are still restored.
                If Not Me.DefaultView.EOF Then
                    ' The database row has already been removed by MyBase.Delete. These two
                    ' calls only bring the loaded rows in line with it.
                    Me.DefaultView.Delete()
                    Me.AcceptChanges()
                End If
                ' This must run on every path inside this block, including when the row was
                ' not found.
                Me.RestaurarPosicaoFiltro()
            End If

        Catch e As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Copies the row under the cursor into a new DependenteInfo. A caller that needs another
    ''' row must move the cursor first, for example with Item.
    ''' </summary>
    Public Function GetInfoData() As DependenteInfo
        ' Created before the check, so every path returns a DependenteInfo and never Nothing.
        Dim objDependenteInfo As DependenteInfo = New DependenteInfo()

        ' The condition is false when EOF or BOF is set, where there is no current row. In
        ' that case a blank DependenteInfo is returned with every field at its default.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            ' The two keys are copied without a null check, as AddNew does on the way in.
            objDependenteInfo.CodFunc_Dep = Me.CodFunc_Dep
            objDependenteInfo.CodDepCad_Dep = Me.CodDepCad_Dep
            ' When the column is null, the info field is not assigned and keeps its
            ' DependenteInfo default. The same holds for each optional column below.
            If Not Me.IsColumnNull("DataCasam_Dep") Then
                objDependenteInfo.DataCasam_Dep = Me.DataCasam_Dep
            End If
            If Not Me.IsColumnNull("CartorioNasc_Dep") Then
                objDependenteInfo.CartorioNasc_Dep = Me.CartorioNasc_Dep
            End If
            If Not Me.IsColumnNull("TermoNasc_Dep") Then
                objDependenteInfo.TermoNasc_Dep = Me.TermoNasc_Dep
            End If
            If Not Me.IsColumnNull("LivroNasc_Dep") Then
                objDependenteInfo.LivroNasc_Dep = Me.LivroNasc_Dep
            End If
            If Not Me.IsColumnNull("FolhaNasc_Dep") Then
                objDependenteInfo.FolhaNasc_Dep = Me.FolhaNasc_Dep
            End If
            If Not Me.IsColumnNull("DataCertidao_Dep") Then
                objDependenteInfo.DataCertidao_Dep = Me.DataCertidao_Dep
            End If
            If Not Me.IsColumnNull("DataBaixa_Dep") Then
                objDependenteInfo.DataBaixa_Dep = Me.DataBaixa_Dep
            End If
            If Not Me.IsColumnNull("DepIrrf_Dep") Then
                objDependenteInfo.DepIrrf_Dep = Me.DepIrrf_Dep
            End If
            If Not Me.IsColumnNull("DepSalFam_Dep") Then
                objDependenteInfo.DepSalFam_Dep = Me.DepSalFam_Dep
            End If
            ' These four columns are copied with no null check, matching the columns AddNew
            ' copies unconditionally.
            objDependenteInfo.NumGPar_Dep = Me.NumGPar_Dep
            objDependenteInfo.UsrAlt_Dep = Me.UsrAlt_Dep
            objDependenteInfo.DataAlt_Dep = Me.DataAlt_Dep
            objDependenteInfo.Invalido_Dep = Me.Invalido_Dep
            If Not Me.IsColumnNull("Situacao_Dep") Then
                objDependenteInfo.Situacao_Dep = Me.Situacao_Dep
            End If
            If Not Me.IsColumnNull("Permanente_Dep") Then
                objDependenteInfo.Permanente_Dep = Me.Permanente_Dep
            End If
            If Not Me.IsColumnNull("Universitario_Dep") Then
                objDependenteInfo.Universitario_Dep = Me.Universitario_Dep
            End If
            If Not Me.IsColumnNull("DataInicio_Dep") Then
                objDependenteInfo.DataInicio_Dep = Me.DataInicio_Dep
            End If
            If Not Me.IsColumnNull("DataCancelamento_Dep") Then
                objDependenteInfo.DataCancelamento_Dep = Me.DataCancelamento_Dep
            End If
            objDependenteInfo.PensaoAlim_Dep = Me.PensaoAlim_Dep
            If Not Me.IsColumnNull("Percentual_Dep") Then
                objDependenteInfo.Percentual_Dep = Me.Percentual_Dep
            End If
            If Not Me.IsColumnNull("Valor_Dep") Then
                objDependenteInfo.Valor_Dep = Me.Valor_Dep
            End If
            If Not Me.IsColumnNull("DtInicioPens_Dep") Then
                objDependenteInfo.DtInicioPens_Dep = Me.DtInicioPens_Dep
            End If
            If Not Me.IsColumnNull("DtTerminoPens_Dep") Then
                objDependenteInfo.DtTerminoPens_Dep = Me.DtTerminoPens_Dep
            End If
            If Not Me.IsColumnNull("DataBaixaIRRF_Dep") Then
                ' Last optional column. Because this method and AddNew handle the same columns in
                ' the same way, an info object read here can be passed back to AddNew.
                objDependenteInfo.DataBaixaIRRF_Dep = Me.DataBaixaIRRF_Dep
            End If
        End If

        Return objDependenteInfo

    End Function

#Region "Parameters"
    ''' <summary>
    ''' Every read calls CriaADODBAParameter again, and no parameter object is stored in this
    ''' class. Each command therefore receives parameters from its own calls.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property CodFunc_Dep() As UAUADODB.Parameter
            Get
                ' Fixed-size types pass 0 as the size. Only the VarChar entries and the two
                ' adDouble entries pass other values.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodFunc_Dep", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodDepCad_Dep() As UAUADODB.Parameter
            Get
                ' Second key parameter; LoadByPrimaryKey and GetDeleteCommand add it before
                ' @CodFunc_Dep.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodDepCad_Dep", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataCasam_Dep() As UAUADODB.Parameter
            Get
                ' DateTime parameters back every Date typed property, so the property type and
                ' this type change together.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCasam_Dep", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CartorioNasc_Dep() As UAUADODB.Parameter
            Get
                ' 150 is the declared length for this VarChar parameter. TermoNasc_Dep,
                ' LivroNasc_Dep, FolhaNasc_Dep and UsrAlt_Dep use 8, 6, 4 and 8.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CartorioNasc_Dep", SqlDbType.VarChar, 150)
            End Get
        End Property

        Public Shared ReadOnly Property TermoNasc_Dep() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TermoNasc_Dep", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property LivroNasc_Dep() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@LivroNasc_Dep", SqlDbType.VarChar, 6)
            End Get
        End Property

        Public Shared ReadOnly Property FolhaNasc_Dep() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@FolhaNasc_Dep", SqlDbType.VarChar, 4)
            End Get
        End Property

        Public Shared ReadOnly Property DataCertidao_Dep() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCertidao_Dep", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataBaixa_Dep() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataBaixa_Dep", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DepIrrf_Dep() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DepIrrf_Dep", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DepSalFam_Dep() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DepSalFam_Dep", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumGPar_Dep() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumGPar_Dep", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_Dep() As UAUADODB.Parameter
            Get
                ' UsrAlt_Dep shares the declared length 8 with TermoNasc_Dep.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrAlt_Dep", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_Dep() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataAlt_Dep", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Invalido_Dep() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Invalido_Dep", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Situacao_Dep() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Situacao_Dep", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Permanente_Dep() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Permanente_Dep", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Universitario_Dep() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Universitario_Dep", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataInicio_Dep() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataInicio_Dep", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataCancelamento_Dep() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCancelamento_Dep", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PensaoAlim_Dep() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PensaoAlim_Dep", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Percentual_Dep() As UAUADODB.Parameter
            Get
                ' These two entries are the only ones built with an ADO data type instead of
                ' SqlDbType, and they pass 18 and 6 as extra arguments.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Percentual_Dep", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property Valor_Dep() As UAUADODB.Parameter
            Get
                ' Same data type and extra arguments as Percentual_Dep.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Valor_Dep", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property DtInicioPens_Dep() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DtInicioPens_Dep", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DtTerminoPens_Dep() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DtTerminoPens_Dep", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataBaixaIRRF_Dep() As UAUADODB.Parameter
            Get
                ' Last factory; CreateParameters appends it 26th.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataBaixaIRRF_Dep", SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Const strings are compiled into the code that uses them, so a changed value reaches other
    ''' assemblies only when they are rebuilt.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames
        ''' <summary>
        ''' The same names also appear as literals in the typed properties, in GetInfoData and in
        ''' DependenteColumnNames, so changing a value here does not rename the column in those
        ''' places.
        ''' </summary>
        Public Const CodFunc_Dep As String = "CodFunc_Dep"
        Public Const CodDepCad_Dep As String = "CodDepCad_Dep"
        Public Const DataCasam_Dep As String = "DataCasam_Dep"
        Public Const CartorioNasc_Dep As String = "CartorioNasc_Dep"
        Public Const TermoNasc_Dep As String = "TermoNasc_Dep"
        Public Const LivroNasc_Dep As String = "LivroNasc_Dep"
        Public Const FolhaNasc_Dep As String = "FolhaNasc_Dep"
        Public Const DataCertidao_Dep As String = "DataCertidao_Dep"
        Public Const DataBaixa_Dep As String = "DataBaixa_Dep"
        Public Const DepIrrf_Dep As String = "DepIrrf_Dep"
        Public Const DepSalFam_Dep As String = "DepSalFam_Dep"
        Public Const NumGPar_Dep As String = "NumGPar_Dep"
        Public Const UsrAlt_Dep As String = "UsrAlt_Dep"
        Public Const DataAlt_Dep As String = "DataAlt_Dep"
        Public Const Invalido_Dep As String = "Invalido_Dep"
        Public Const Situacao_Dep As String = "Situacao_Dep"
        Public Const Permanente_Dep As String = "Permanente_Dep"
        Public Const Universitario_Dep As String = "Universitario_Dep"
        Public Const DataInicio_Dep As String = "DataInicio_Dep"
        Public Const DataCancelamento_Dep As String = "DataCancelamento_Dep"
        Public Const PensaoAlim_Dep As String = "PensaoAlim_Dep"
        Public Const Percentual_Dep As String = "Percentual_Dep"
        Public Const Valor_Dep As String = "Valor_Dep"
        Public Const DtInicioPens_Dep As String = "DtInicioPens_Dep"
        Public Const DtTerminoPens_Dep As String = "DtTerminoPens_Dep"
        Public Const DataBaixaIRRF_Dep As String = "DataBaixaIRRF_Dep"
    End Class

    ''' <summary>
    ''' Holds one ADO Field per column. It is passed to GetField together with the column name
    ''' by the typed properties.
    ''' </summary>
    Private Class MyFields
        ''' <summary>
        ''' Slots start as Nothing. The typed property of the same column hands each one to
        ''' GetField.
        ''' </summary>
        Private _CodFunc_Dep As UAUADODB.Field
        Private _CodDepCad_Dep As UAUADODB.Field
        Private _DataCasam_Dep As UAUADODB.Field
        Private _CartorioNasc_Dep As UAUADODB.Field
        Private _TermoNasc_Dep As UAUADODB.Field
        Private _LivroNasc_Dep As UAUADODB.Field
        Private _FolhaNasc_Dep As UAUADODB.Field
        Private _DataCertidao_Dep As UAUADODB.Field
        Private _DataBaixa_Dep As UAUADODB.Field
        Private _DepIrrf_Dep As UAUADODB.Field
        Private _DepSalFam_Dep As UAUADODB.Field
        Private _NumGPar_Dep As UAUADODB.Field
        Private _UsrAlt_Dep As UAUADODB.Field
        Private _DataAlt_Dep As UAUADODB.Field
        Private _Invalido_Dep As UAUADODB.Field
        Private _Situacao_Dep As UAUADODB.Field
        Private _Permanente_Dep As UAUADODB.Field
        Private _Universitario_Dep As UAUADODB.Field
        Private _DataInicio_Dep As UAUADODB.Field
        Private _DataCancelamento_Dep As UAUADODB.Field
        Private _PensaoAlim_Dep As UAUADODB.Field
        Private _Percentual_Dep As UAUADODB.Field
        Private _Valor_Dep As UAUADODB.Field
        Private _DtInicioPens_Dep As UAUADODB.Field
        Private _DtTerminoPens_Dep As UAUADODB.Field
        Private _DataBaixaIRRF_Dep As UAUADODB.Field

        Public Property CodFunc_Dep() As UAUADODB.Field
            Get
                Return _CodFunc_Dep
            End Get
            Set(ByVal Value As UAUADODB.Field)
                ' If GetField takes its first argument ByRef, VB copies any value it assigns back
                ' through this setter after the call.
                _CodFunc_Dep = Value
            End Set
        End Property

        Public Property CodDepCad_Dep() As UAUADODB.Field
            Get
                Return _CodDepCad_Dep
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _CodDepCad_Dep = Value
            End Set
        End Property

        Public Property DataCasam_Dep() As UAUADODB.Field
            Get
                Return _DataCasam_Dep
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataCasam_Dep = Value
            End Set
        End Property

        Public Property CartorioNasc_Dep() As UAUADODB.Field
            Get
                Return _CartorioNasc_Dep
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _CartorioNasc_Dep = Value
            End Set
        End Property

        Public Property TermoNasc_Dep() As UAUADODB.Field
            Get
                Return _TermoNasc_Dep
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _TermoNasc_Dep = Value
            End Set
        End Property

        Public Property LivroNasc_Dep() As UAUADODB.Field
            Get
                Return _LivroNasc_Dep
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _LivroNasc_Dep = Value
            End Set
        End Property

        Public Property FolhaNasc_Dep() As UAUADODB.Field
            Get
                Return _FolhaNasc_Dep
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _FolhaNasc_Dep = Value
            End Set
        End Property

        Public Property DataCertidao_Dep() As UAUADODB.Field
            Get
                Return _DataCertidao_Dep
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataCertidao_Dep = Value
            End Set
        End Property

        Public Property DataBaixa_Dep() As UAUADODB.Field
            Get
                Return _DataBaixa_Dep
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataBaixa_Dep = Value
            End Set
        End Property

        Public Property DepIrrf_Dep() As UAUADODB.Field
            Get
                Return _DepIrrf_Dep
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DepIrrf_Dep = Value
            End Set
        End Property

        Public Property DepSalFam_Dep() As UAUADODB.Field
            Get
                Return _DepSalFam_Dep
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DepSalFam_Dep = Value
            End Set
        End Property

        Public Property NumGPar_Dep() As UAUADODB.Field
            Get
                Return _NumGPar_Dep
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumGPar_Dep = Value
            End Set
        End Property

        Public Property UsrAlt_Dep() As UAUADODB.Field
            Get
                Return _UsrAlt_Dep
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _UsrAlt_Dep = Value
            End Set
        End Property

        Public Property DataAlt_Dep() As UAUADODB.Field
            Get
                Return _DataAlt_Dep
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataAlt_Dep = Value
            End Set
        End Property

        Public Property Invalido_Dep() As UAUADODB.Field
            Get
                Return _Invalido_Dep
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Invalido_Dep = Value
            End Set
        End Property

        Public Property Situacao_Dep() As UAUADODB.Field
            Get
                Return _Situacao_Dep
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Situacao_Dep = Value
            End Set
        End Property

        Public Property Permanente_Dep() As UAUADODB.Field
            Get
                Return _Permanente_Dep
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Permanente_Dep = Value
            End Set
        End Property

        Public Property Universitario_Dep() As UAUADODB.Field
            Get
                Return _Universitario_Dep
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Universitario_Dep = Value
            End Set
        End Property

        Public Property DataInicio_Dep() As UAUADODB.Field
            Get
                Return _DataInicio_Dep
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataInicio_Dep = Value
            End Set
        End Property

        Public Property DataCancelamento_Dep() As UAUADODB.Field
            Get
                Return _DataCancelamento_Dep
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataCancelamento_Dep = Value
            End Set
        End Property

        Public Property PensaoAlim_Dep() As UAUADODB.Field
            Get
                Return _PensaoAlim_Dep
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _PensaoAlim_Dep = Value
            End Set
        End Property

        Public Property Percentual_Dep() As UAUADODB.Field
            Get
                Return _Percentual_Dep
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Percentual_Dep = Value
            End Set
        End Property

        Public Property Valor_Dep() As UAUADODB.Field
            Get
                Return _Valor_Dep
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Valor_Dep = Value
            End Set
        End Property

        Public Property DtInicioPens_Dep() As UAUADODB.Field
            Get
                Return _DtInicioPens_Dep
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DtInicioPens_Dep = Value
            End Set
        End Property

        Public Property DtTerminoPens_Dep() As UAUADODB.Field
            Get
                Return _DtTerminoPens_Dep
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DtTerminoPens_Dep = Value
            End Set
        End Property

        Public Property DataBaixaIRRF_Dep() As UAUADODB.Field
            Get
                Return _DataBaixaIRRF_Dep
            End Get
            Set(ByVal Value As UAUADODB.Field)
                ' Last slot. A new column needs a field and a property here to match its typed
                ' property.
                _DataBaixaIRRF_Dep = Value
            End Set
        End Property
    End Class
#End Region

End Class
