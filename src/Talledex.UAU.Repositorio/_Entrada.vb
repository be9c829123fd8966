' Defines the base entity for the Entrada table on top of SqlClientEntity. Typed column properties
' read and write the current row of the loaded set, and the Active ORM overrides build the INSERT,
' UPDATE and DELETE commands from one shared parameter list. The nested WhereClause,
' AggregateClause and JoinClause classes hand out one parameter or condition per column. Each one
' is registered with the entity's Query, or with a JoinParameter, the first time it is read, and
' is cached after that. The static Parameters class calls UAUADODBUtil.CriaADODBAParameter on
' every read instead of caching, and CreateParameters fixes the order that the positional insert
' relies on. AddNew, Insert and Alter take an EntradaInfo and validate it before writing, while
' Delete removes the row from the database first and then from the loaded set.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text

Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Base entity for one row set of the Entrada table. Every SQL text it builds takes its table
''' name from QuerySource, which the constructor sets, so the Where, Aggregate and Join helpers
''' all target the same table.
''' </summary>
Public MustInherit Class _Entrada
    Inherits SqlClientEntity

    ''' <summary>
    ''' One MyFields instance per entity. Its Field slots are handed to GetField, together with the
    ''' column name, on every typed and string property access, so the slots are never shared
    ''' between two entities.
    ''' </summary>
    Private fields As MyFields = New MyFields

    ''' <summary>
    ''' QuerySource is set before any caller can reach a Load, Where or command method, so none of
    ''' them can build SQL against an empty table name.
    ''' </summary>
    Public Sub New()
        ' Every load, insert, update and delete string is built from this value. The join
        ' tear-offs hard-code the same "Entrada" text separately, so a rename has to change
        ' both places.
        Me.QuerySource = "Entrada"
    End Sub

    ''' <summary>
    ''' Delegates straight to the base. The AddNew overload that takes an EntradaInfo calls
    ''' MyBase.AddNew directly, so it does not pass through this override.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table with no filter. The Boolean result is whatever LoadFromSql
    ''' returns.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim lstParametros As ListDictionary = Nothing
        ' The parameter list is left as Nothing because this query has no placeholders. Unlike
        ' the other statements, this one does not put brackets around the table name.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, lstParametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the single row whose company and receipt number match. The parameter names added
    ''' here must be the ones GetWherePrimaryKey refers to, or the WHERE text will reference
    ''' undeclared parameters.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_ent As Short, ByVal NumEnt_ent As Integer) As Boolean
        ' A new ListDictionary is created on each call, so parameters from an earlier load can
        ' never leak into this query.
        Dim lstParametros As ListDictionary = New ListDictionary
        Dim strWhere As String = ""

        ' Empresa_ent is added first and NumEnt_ent second. This is the same order used by
        ' GetPrimaryKeyFields, GetDeleteCommand and CreateParameters.
        lstParametros.Add(Parameters.Empresa_ent, Empresa_ent)
        lstParametros.Add(Parameters.NumEnt_ent, NumEnt_ent)

        ' The declaration text is built from the two entries just added, so it must be created
        ' after them. Any parameter added later would not be declared.
        Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(lstParametros)
        ' strWhere is still empty at this point, so the SQL ends in "WHERE ". The key
        ' condition is appended only in the LoadFromSql call below, after it has been
        ' computed.
        strSQL = strSQL & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
        ' The key condition comes from the base class. Assigning it here does not change strSQL,
        ' which was already concatenated, so it reaches the statement only through the
        ' concatenation in the return line.
        strWhere = MyBase.GetWherePrimaryKey()

        ' For example, with Empresa_ent 1 and NumEnt_ent 250, the command is the declaration text,
        ' then "SELECT * FROM [Entrada] WHERE ", then the key condition, with both values bound
        ' from lstParametros. The method returns LoadFromSql's Boolean unchanged.
        Return MyBase.LoadFromSql(strSQL & strWhere, lstParametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Exposes the column-name constants through an object instance. EntradaColumnNames is marked
    ''' ComClass, while ColumnNames is ComVisible(False) and holds only Const members, so this is
    ''' the route available to COM callers.
    ''' </summary>
    Public Function ColumnNamesCOM() As EntradaColumnNames
        ' This is a Static local in an instance method, so each entity instance keeps its own
        ' lazily created EntradaColumnNames.
        Static objColumnNames As EntradaColumnNames
        ' Only the first call on an instance creates the object. Every later call on the same
        ' entity returns that same EntradaColumnNames.
        If objColumnNames Is Nothing Then
            objColumnNames = New EntradaColumnNames
        End If
        Return objColumnNames
    End Function

#Region "Where Clause"
    ''' <summary>
    ''' Reached through the entity's Where property, so there is one per entity. Each column
    ''' property creates its WhereParameter on first read, adds it to the entity's Query and caches
    ''' it, so reading the same column again never adds a duplicate condition.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

#Region "TearOff's"
        ''' <summary>
        ''' Each read of a tear-off property builds a new WhereParameter and adds it to the query.
        ''' Reading the same property twice therefore registers two parameters for that column,
        ''' which the cached properties on WhereClause avoid.
        ''' </summary>
        <ComVisible(False)> _
        Public class TearOffWhereParameter

            ''' <summary>
            ''' Only the clause is stored. The entity is reached later through _clause._entity, a
            ''' private field of WhereClause that is accessible here because this class is nested
            ''' inside it.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

        
            Public ReadOnly Property Empresa_ent() As WhereParameter
                Get
                    ' Operand.Equal is only the initial operand handed to the constructor. The
                    ' column name and the parameter come from the ColumnNames and Parameters
                    ' classes of this entity.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_ent, Parameters.Empresa_ent, WhereParameter.Operand.Equal)
                    ' Registered under the entity's QuerySource, so the condition is tied to the
                    ' "Entrada" table name set in the constructor.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumEnt_ent() As WhereParameter
                Get
                    ' Same pattern as Empresa_ent, with the Int parameter for NumEnt_ent. Repeated
                    ' reads keep adding new parameters.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumEnt_ent, Parameters.NumEnt_ent, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_ent() As WhereParameter
                Get
                    ' Obra_ent uses the VarChar parameter of size 5, so the value compared here is
                    ' text, not a number.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_ent, Parameters.Obra_ent, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Ins_ent() As WhereParameter
                Get
                    ' Ins_ent is compared as VarChar of size 10.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Ins_ent, Parameters.Ins_ent, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_ent() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_ent, Parameters.NumProc_ent, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumOC_ent() As WhereParameter
                Get
                    ' NumOC_ent can hold null (see AddNew). An Equal test against a value does not
                    ' match rows where it is null.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumOC_ent, Parameters.NumOC_ent, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCot_ent() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCot_ent, Parameters.NumCot_ent, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ControlaEst_ent() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ControlaEst_ent, Parameters.ControlaEst_ent, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Qtde_ent() As WhereParameter
                Get
                    ' Qtde_ent is a double column, so Equal matches only exactly equal stored
                    ' values. For example, 2.5 matches 2.5 but not 2.4999.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Qtde_ent, Parameters.Qtde_ent, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValPrecoUnit_ent() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValPrecoUnit_ent, Parameters.ValPrecoUnit_ent, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_ent() As WhereParameter
                Get
                    ' DataCad_ent is a DateTime, so Equal compares the full value including the
                    ' time of day, not only the date.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_ent, Parameters.DataCad_ent, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_ent() As WhereParameter
                Get
                    ' UsrCad_ent is compared as VarChar of size 8.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_ent, Parameters.UsrCad_ent, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Back-reference to the owning clause. It is used to reach the entity's Query and
            ''' QuerySource.
            ''' </summary>
            Private _clause as WhereClause
        End Class
#End Region	

        ''' <summary>
        ''' The first read goes through TearOff, which both creates the parameter and adds it to the
        ''' query. The result is kept in _Empresa_ent_W, so reading Where.Empresa_ent three times
        ''' adds just one parameter.
        ''' </summary>
        Public ReadOnly Property Empresa_ent() As WhereParameter 
            Get
                If _Empresa_ent_W Is Nothing Then
                    _Empresa_ent_W = TearOff.Empresa_ent
                End If
                Return _Empresa_ent_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy cache as Empresa_ent: the query holds at most one NumEnt_ent parameter from
        ''' this property until WhereClauseReset runs.
        ''' </summary>
        Public ReadOnly Property NumEnt_ent() As WhereParameter 
            Get
                If _NumEnt_ent_W Is Nothing Then
                    _NumEnt_ent_W = TearOff.NumEnt_ent
                End If
                Return _NumEnt_ent_W
            End Get
        End Property

        ''' <summary>
        ''' Cached after the first read. Changes made to the returned object apply to the single
        ''' parameter already held by the query.
        ''' </summary>
        Public ReadOnly Property Obra_ent() As WhereParameter 
            Get
                If _Obra_ent_W Is Nothing Then
                    _Obra_ent_W = TearOff.Obra_ent
                End If
                Return _Obra_ent_W
            End Get
        End Property

        Public ReadOnly Property Ins_ent() As WhereParameter 
            Get
                If _Ins_ent_W Is Nothing Then
                    _Ins_ent_W = TearOff.Ins_ent
                End If
                Return _Ins_ent_W
            End Get
        End Property

        ''' <summary>
        ''' Cached in _NumProc_ent_W. A second read returns the same instance instead of asking the
        ''' tear-off again.
        ''' </summary>
        Public ReadOnly Property NumProc_ent() As WhereParameter 
            Get
                If _NumProc_ent_W Is Nothing Then
                    _NumProc_ent_W = TearOff.NumProc_ent
                End If
                Return _NumProc_ent_W
            End Get
        End Property

        Public ReadOnly Property NumOC_ent() As WhereParameter 
            Get
                If _NumOC_ent_W Is Nothing Then
                    _NumOC_ent_W = TearOff.NumOC_ent
                End If
                Return _NumOC_ent_W
            End Get
        End Property

        Public ReadOnly Property NumCot_ent() As WhereParameter 
            Get
                If _NumCot_ent_W Is Nothing Then
                    _NumCot_ent_W = TearOff.NumCot_ent
                End If
                Return _NumCot_ent_W
            End Get
        End Property

        Public ReadOnly Property ControlaEst_ent() As WhereParameter 
            Get
                If _ControlaEst_ent_W Is Nothing Then
                    _ControlaEst_ent_W = TearOff.ControlaEst_ent
                End If
                Return _ControlaEst_ent_W
            End Get
        End Property

        ''' <summary>
        ''' Cached in _Qtde_ent_W, following the same rule as the other columns.
        ''' </summary>
        Public ReadOnly Property Qtde_ent() As WhereParameter 
            Get
                If _Qtde_ent_W Is Nothing Then
                    _Qtde_ent_W = TearOff.Qtde_ent
                End If
                Return _Qtde_ent_W
            End Get
        End Property

        Public ReadOnly Property ValPrecoUnit_ent() As WhereParameter 
            Get
                If _ValPrecoUnit_ent_W Is Nothing Then
                    _ValPrecoUnit_ent_W = TearOff.ValPrecoUnit_ent
                End If
                Return _ValPrecoUnit_ent_W
            End Get
        End Property

        ''' <summary>
        ''' Cached in _DataCad_ent_W. WhereClauseReset is the only place in this class that sets it
        ''' back to Nothing.
        ''' </summary>
        Public ReadOnly Property DataCad_ent() As WhereParameter 
            Get
                If _DataCad_ent_W Is Nothing Then
                    _DataCad_ent_W = TearOff.DataCad_ent
                End If
                Return _DataCad_ent_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_ent() As WhereParameter 
            Get
                If _UsrCad_ent_W Is Nothing Then
                    _UsrCad_ent_W = TearOff.UsrCad_ent
                End If
                Return _UsrCad_ent_W
            End Get
        End Property

        ''' <summary>
        ''' Nothing means this column has no parameter from this clause in the query yet. The
        ''' property getters fill these fields, and WhereClauseReset clears them.
        ''' </summary>
        Private _Empresa_ent_W As WhereParameter = Nothing
        Private _NumEnt_ent_W As WhereParameter = Nothing
        Private _Obra_ent_W As WhereParameter = Nothing
        Private _Ins_ent_W As WhereParameter = Nothing
        Private _NumProc_ent_W As WhereParameter = Nothing
        Private _NumOC_ent_W As WhereParameter = Nothing
        Private _NumCot_ent_W As WhereParameter = Nothing
        Private _ControlaEst_ent_W As WhereParameter = Nothing
        Private _Qtde_ent_W As WhereParameter = Nothing
        Private _ValPrecoUnit_ent_W As WhereParameter = Nothing
        Private _DataCad_ent_W As WhereParameter = Nothing
        Private _UsrCad_ent_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both steps are needed. If only the cached fields were cleared, the next property
        ''' read would add a second parameter for a column the query already holds. If only the
        ''' query were flushed, the cached parameters would no longer belong to any query, and
        ''' values set on them would have no effect.
        ''' </summary>
        Public Sub WhereClauseReset()

        _Empresa_ent_W = Nothing
        _NumEnt_ent_W = Nothing
        _Obra_ent_W = Nothing
        _Ins_ent_W = Nothing
        _NumProc_ent_W = Nothing
        _NumOC_ent_W = Nothing
        _NumCot_ent_W = Nothing
        _ControlaEst_ent_W = Nothing
        _Qtde_ent_W = Nothing
        _ValPrecoUnit_ent_W = Nothing
        _DataCad_ent_W = Nothing
        _UsrCad_ent_W = Nothing
            ' Reached through the same _entity that the tear-off registers on, so the flush acts
            ' on the query that received these parameters.
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        ''' <summary>
        ''' Set once in the constructor. The entity's Where property passes Me, so this is always
        ''' the owning _Entrada when built that way.
        ''' </summary>
        Private _entity As BusinessEntity
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Stays Nothing until the TearOff property is first read.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
        ''' <summary>
        ''' Created once per clause, so all of its parameters attach to the same entity.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property
    End Class


    ''' <summary>
    ''' Mirrors WhereClause for aggregate parameters. It is reached through the entity's Aggregate
    ''' property, caches one parameter per column, and AggregateClauseReset clears both the caches
    ''' and the query's aggregate list.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause
#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Each read creates a new AggregateParameter and adds it to the query, so reading twice
        ''' gives two entries for the same column.
        ''' </summary>
        <ComVisible(False)> _
        Public class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
    
        
            Public ReadOnly Property Empresa_ent() As AggregateParameter
                Get
                    ' Only the column name and the parameter are passed. Unlike the WHERE
                    ' tear-offs, no operand is given.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_ent, Parameters.Empresa_ent)
                    ' AddAggregateParameter receives only the parameter. Unlike AddWhereParemeter,
                    ' it is not given QuerySource.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumEnt_ent() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumEnt_ent, Parameters.NumEnt_ent)
                    ' Same pattern for NumEnt_ent, with one new registration per read.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_ent() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_ent, Parameters.Obra_ent)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Ins_ent() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Ins_ent, Parameters.Ins_ent)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_ent() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_ent, Parameters.NumProc_ent)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumOC_ent() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumOC_ent, Parameters.NumOC_ent)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCot_ent() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCot_ent, Parameters.NumCot_ent)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ControlaEst_ent() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ControlaEst_ent, Parameters.ControlaEst_ent)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Qtde_ent() As AggregateParameter
                Get
                    ' Qtde_ent uses the adDouble parameter with arguments 18 and 6.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Qtde_ent, Parameters.Qtde_ent)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValPrecoUnit_ent() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValPrecoUnit_ent, Parameters.ValPrecoUnit_ent)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_ent() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_ent, Parameters.DataCad_ent)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_ent() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_ent, Parameters.UsrCad_ent)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class
#End Region	

        ''' <summary>
        ''' Lazily cached: the first read registers through TearOff, and later reads return the same
        ''' AggregateParameter.
        ''' </summary>
        Public ReadOnly Property Empresa_ent() As AggregateParameter
            Get
                If _Empresa_ent_W Is Nothing Then
                    _Empresa_ent_W = TearOff.Empresa_ent
                End If
                Return _Empresa_ent_W
            End Get
        End Property

        ''' <summary>
        ''' Cached in _NumEnt_ent_W until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property NumEnt_ent() As AggregateParameter
            Get
                If _NumEnt_ent_W Is Nothing Then
                    _NumEnt_ent_W = TearOff.NumEnt_ent
                End If
                Return _NumEnt_ent_W
            End Get
        End Property

        Public ReadOnly Property Obra_ent() As AggregateParameter
            Get
                If _Obra_ent_W Is Nothing Then
                    _Obra_ent_W = TearOff.Obra_ent
                End If
                Return _Obra_ent_W
            End Get
        End Property

        Public ReadOnly Property Ins_ent() As AggregateParameter
            Get
                If _Ins_ent_W Is Nothing Then
                    _Ins_ent_W = TearOff.Ins_ent
                End If
                Return _Ins_ent_W
            End Get
        End Property

        Public ReadOnly Property NumProc_ent() As AggregateParameter
            Get
                If _NumProc_ent_W Is Nothing Then
                    _NumProc_ent_W = TearOff.NumProc_ent
                End If
                Return _NumProc_ent_W
            End Get
        End Property

        Public ReadOnly Property NumOC_ent() As AggregateParameter
            Get
                If _NumOC_ent_W Is Nothing Then
                    _NumOC_ent_W = TearOff.NumOC_ent
                End If
                Return _NumOC_ent_W
            End Get
        End Property

        Public ReadOnly Property NumCot_ent() As AggregateParameter
            Get
                If _NumCot_ent_W Is Nothing Then
                    _NumCot_ent_W = TearOff.NumCot_ent
                End If
                Return _NumCot_ent_W
            End Get
        End Property

        Public ReadOnly Property ControlaEst_ent() As AggregateParameter
            Get
                If _ControlaEst_ent_W Is Nothing Then
                    _ControlaEst_ent_W = TearOff.ControlaEst_ent
                End If
                Return _ControlaEst_ent_W
            End Get
        End Property

        ''' <summary>
        ''' Cached in _Qtde_ent_W, so one Aggregate.Qtde_ent entry exists in the query however often
        ''' it is read.
        ''' </summary>
        Public ReadOnly Property Qtde_ent() As AggregateParameter
            Get
                If _Qtde_ent_W Is Nothing Then
                    _Qtde_ent_W = TearOff.Qtde_ent
                End If
                Return _Qtde_ent_W
            End Get
        End Property

        Public ReadOnly Property ValPrecoUnit_ent() As AggregateParameter
            Get
                If _ValPrecoUnit_ent_W Is Nothing Then
                    _ValPrecoUnit_ent_W = TearOff.ValPrecoUnit_ent
                End If
                Return _ValPrecoUnit_ent_W
            End Get
        End Property

        Public ReadOnly Property DataCad_ent() As AggregateParameter
            Get
                If _DataCad_ent_W Is Nothing Then
                    _DataCad_ent_W = TearOff.DataCad_ent
                End If
                Return _DataCad_ent_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_ent() As AggregateParameter
            Get
                If _UsrCad_ent_W Is Nothing Then
                    _UsrCad_ent_W = TearOff.UsrCad_ent
                End If
                Return _UsrCad_ent_W
            End Get
        End Property

        ''' <summary>
        ''' Nothing means no aggregate parameter for that column has been added through this clause
        ''' yet.
        ''' </summary>
        Private _Empresa_ent_W As AggregateParameter = Nothing
        Private _NumEnt_ent_W As AggregateParameter = Nothing
        Private _Obra_ent_W As AggregateParameter = Nothing
        Private _Ins_ent_W As AggregateParameter = Nothing
        Private _NumProc_ent_W As AggregateParameter = Nothing
        Private _NumOC_ent_W As AggregateParameter = Nothing
        Private _NumCot_ent_W As AggregateParameter = Nothing
        Private _ControlaEst_ent_W As AggregateParameter = Nothing
        Private _Qtde_ent_W As AggregateParameter = Nothing
        Private _ValPrecoUnit_ent_W As AggregateParameter = Nothing
        Private _DataCad_ent_W As AggregateParameter = Nothing
        Private _UsrCad_ent_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached parameters and also flushes them from the query, for the same
        ''' reason WhereClauseReset does both.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Empresa_ent_W = Nothing
        _NumEnt_ent_W = Nothing
        _Obra_ent_W = Nothing
        _Ins_ent_W = Nothing
        _NumProc_ent_W = Nothing
        _NumOC_ent_W = Nothing
        _NumCot_ent_W = Nothing
        _ControlaEst_ent_W = Nothing
        _Qtde_ent_W = Nothing
        _ValPrecoUnit_ent_W = Nothing
        _DataCad_ent_W = Nothing
        _UsrCad_ent_W = Nothing
            ' Uses the same _entity as the tear-off, so it flushes the query those parameters were
            ' added to.
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        ''' <summary>
        ''' Set in the constructor. The Aggregate property passes the owning entity.
        ''' </summary>
        Private _entity As BusinessEntity
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Stays Nothing until TearOff is first read, and is then reused for the life of the
        ''' clause.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property
    End Class


#End Region	

#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter, which is the entry JoinsProxy holds for one joined alias. It hands
    ''' out JoinConditions for the Entrada columns, stored in that JoinParameter's JoinConditions
    ''' dictionary, where the query reads them.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

#Region "JoinParameter TearOff's"
        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, each property first looks up an existing
        ''' condition. Repeated reads therefore return the same JoinCondition, even through
        ''' different JoinClause wrappers of the same JoinParameter.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' The argument is the JoinParameter itself, not a JoinClause. It is what the
            ''' JoinClause.TearOff property passes.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_ent() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    ' If a condition is already stored under the bare column name "Empresa_ent",
                    ' that same object is returned and nothing is added.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_ent) Then
                        condicao = _clause.JoinConditions(ColumnNames.Empresa_ent)
                    Else
                        ' Builds an equality condition marked with the "Entrada" table. The
                        ' empty string and Nothing arguments are passed through to
                        ' JoinCondition unchanged.
                        condicao = New JoinCondition(ColumnNames.Empresa_ent, Parameters.Empresa_ent, "", WhereParameter.Operand.Equal, False, Nothing, "Entrada")
                        ' Stored on the JoinParameter rather than on this tear-off, so the next
                        ' lookup and the query both see it.
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property NumEnt_ent() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    ' Lookup key "NumEnt_ent": a condition already stored under that name is
                    ' reused.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumEnt_ent) Then
                        condicao = _clause.JoinConditions(ColumnNames.NumEnt_ent)
                    Else
                        ' Same arguments as Empresa_ent apart from the column and parameter, and
                        ' also marked with "Entrada".
                        condicao = New JoinCondition(ColumnNames.NumEnt_ent, Parameters.NumEnt_ent, "", WhereParameter.Operand.Equal, False, Nothing, "Entrada")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Obra_ent() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_ent) Then
                        condicao = _clause.JoinConditions(ColumnNames.Obra_ent)
                    Else
                        condicao = New JoinCondition(ColumnNames.Obra_ent, Parameters.Obra_ent, "", WhereParameter.Operand.Equal, False, Nothing, "Entrada")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Ins_ent() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Ins_ent) Then
                        condicao = _clause.JoinConditions(ColumnNames.Ins_ent)
                    Else
                        condicao = New JoinCondition(ColumnNames.Ins_ent, Parameters.Ins_ent, "", WhereParameter.Operand.Equal, False, Nothing, "Entrada")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property NumProc_ent() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumProc_ent) Then
                        condicao = _clause.JoinConditions(ColumnNames.NumProc_ent)
                    Else
                        condicao = New JoinCondition(ColumnNames.NumProc_ent, Parameters.NumProc_ent, "", WhereParameter.Operand.Equal, False, Nothing, "Entrada")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property NumOC_ent() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumOC_ent) Then
                        ' NumOC_ent follows the same lookup-then-add rule.
                        condicao = _clause.JoinConditions(ColumnNames.NumOC_ent)
                    Else
                        condicao = New JoinCondition(ColumnNames.NumOC_ent, Parameters.NumOC_ent, "", WhereParameter.Operand.Equal, False, Nothing, "Entrada")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property NumCot_ent() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumCot_ent) Then
                        condicao = _clause.JoinConditions(ColumnNames.NumCot_ent)
                    Else
                        condicao = New JoinCondition(ColumnNames.NumCot_ent, Parameters.NumCot_ent, "", WhereParameter.Operand.Equal, False, Nothing, "Entrada")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property ControlaEst_ent() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ControlaEst_ent) Then
                        condicao = _clause.JoinConditions(ColumnNames.ControlaEst_ent)
                    Else
                        condicao = New JoinCondition(ColumnNames.ControlaEst_ent, Parameters.ControlaEst_ent, "", WhereParameter.Operand.Equal, False, Nothing, "Entrada")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Qtde_ent() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Qtde_ent) Then
                        condicao = _clause.JoinConditions(ColumnNames.Qtde_ent)
                    Else
                        ' Qtde_ent joins with Operand.Equal, so the comparison is between exact
                        ' double values.
                        condicao = New JoinCondition(ColumnNames.Qtde_ent, Parameters.Qtde_ent, "", WhereParameter.Operand.Equal, False, Nothing, "Entrada")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property ValPrecoUnit_ent() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValPrecoUnit_ent) Then
                        condicao = _clause.JoinConditions(ColumnNames.ValPrecoUnit_ent)
                    Else
                        condicao = New JoinCondition(ColumnNames.ValPrecoUnit_ent, Parameters.ValPrecoUnit_ent, "", WhereParameter.Operand.Equal, False, Nothing, "Entrada")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property DataCad_ent() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_ent) Then
                        condicao = _clause.JoinConditions(ColumnNames.DataCad_ent)
                    Else
                        ' DataCad_ent joins on the full DateTime value.
                        condicao = New JoinCondition(ColumnNames.DataCad_ent, Parameters.DataCad_ent, "", WhereParameter.Operand.Equal, False, Nothing, "Entrada")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property UsrCad_ent() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_ent) Then
                        condicao = _clause.JoinConditions(ColumnNames.UsrCad_ent)
                    Else
                        condicao = New JoinCondition(ColumnNames.UsrCad_ent, Parameters.UsrCad_ent, "", WhereParameter.Operand.Equal, False, Nothing, "Entrada")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            ''' <summary>
            ''' Holds the JoinParameter, although the name and the constructor argument call it a
            ''' clause.
            ''' </summary>
            Private _clause As JoinParameter
        End Class
#End Region

        ''' <summary>
        ''' Per-instance caches. JoinsProxy creates a new JoinClause on every lookup, so these
        ''' caches are not shared between lookups. The key check in the tear-off is what keeps
        ''' conditions unique.
        ''' </summary>
        Private _Empresa_ent_J As JoinCondition = Nothing
        Private _NumEnt_ent_J As JoinCondition = Nothing
        Private _Obra_ent_J As JoinCondition = Nothing
        Private _Ins_ent_J As JoinCondition = Nothing
        Private _NumProc_ent_J As JoinCondition = Nothing
        Private _NumOC_ent_J As JoinCondition = Nothing
        Private _NumCot_ent_J As JoinCondition = Nothing
        Private _ControlaEst_ent_J As JoinCondition = Nothing
        Private _Qtde_ent_J As JoinCondition = Nothing
        Private _ValPrecoUnit_ent_J As JoinCondition = Nothing
        Private _DataCad_ent_J As JoinCondition = Nothing
        Private _UsrCad_ent_J As JoinCondition = Nothing

        ''' <summary>
        ''' The JoinParameter taken from the JoinsProxy list. It is never replaced, so every
        ''' JoinClause built for one alias works on the same object and the same conditions.
        ''' </summary>
        Private _joinparameter As JoinParameter
        ''' <summary>
        ''' JoinsProxy.Item calls this on every lookup, so a JoinClause is a short-lived wrapper
        ''' whose own state is limited to its _J caches and its tear-off.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created once per JoinClause instance. A new JoinsProxy lookup gets a new tear-off, but
        ''' it reads the same dictionary.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off is given the JoinParameter itself rather than this clause,
                    ' so conditions are stored where the query reads them.
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Forwards to AddResultColumnFromJoinedTable. This clause keeps no copy of the column
        ''' list.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Forwards the clear to the JoinParameter, so the result columns added through any wrapper
        ''' of it are affected.
        ''' </summary>
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the join parameter's conditions and sets the cached _J fields of this
        ''' instance back to Nothing.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' Clears the dictionary on the shared JoinParameter, so conditions added through any
            ' other wrapper of it are removed too. The _J fields reset below belong to this
            ' instance only.
            _joinparameter.JoinConditions.Clear()
            _Empresa_ent_J = Nothing
            _NumEnt_ent_J = Nothing
            _Obra_ent_J = Nothing
            _Ins_ent_J = Nothing
            _NumProc_ent_J = Nothing
            _NumOC_ent_J = Nothing
            _NumCot_ent_J = Nothing
            _ControlaEst_ent_J = Nothing
            _Qtde_ent_J = Nothing
            _ValPrecoUnit_ent_J = Nothing
            _DataCad_ent_J = Nothing
            _UsrCad_ent_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim condicao As JoinCondition
            Dim strColuna As String

            ' Nothing selects the unqualified column name. Any other value qualifies it with that
            ' clause's alias.
            If FromJoinClause Is Nothing Then
                ' Column names are derived by stripping "@" from the parameter name. This
                ' relies on each parameter being named "@" followed by its column name.
                strColuna = ColumnParameter.Name.Replace("@", "")
            Else
                ' Reads the other clause's private _joinparameter, which is allowed because both
                ' are JoinClause instances. Each part is wrapped in brackets, as in
                ' "[E].[Obra_ent]".
                strColuna = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' Looking up by the same key text means the same column from the same alias is
            ' never added twice.
            If _joinparameter.JoinConditions.ContainsKey(strColuna) Then
                ' When the key exists, the stored condition is returned as it is, and the Operand
                ' argument of this call is not applied to it.
                condicao = _joinparameter.JoinConditions(strColuna)
            Else
                ' The table argument is Nothing here, unlike the per-column tear-offs, which
                ' pass "Entrada".
                condicao = New JoinCondition(strColuna, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' Stored on the same JoinParameter the tear-off uses, so conditions from both
                ' routes live in one dictionary.
                _joinparameter.AddJoinCondition(condicao)
            End If

            ' Returns either the stored condition or the new one, so callers always receive the
            ' object held in the dictionary.
            Return condicao
        End Function

        ''' <summary>
        ''' Cached in _Empresa_ent_J after the first read. Because JoinsProxy builds a new
        ''' JoinClause per lookup, the cache only spares this instance from repeating the dictionary
        ''' check.
        ''' </summary>
        Public ReadOnly Property Empresa_ent() As JoinCondition
            Get
                If _Empresa_ent_J Is Nothing Then
                    _Empresa_ent_J = TearOff.Empresa_ent
                End If
                Return _Empresa_ent_J
            End Get
        End Property

        ''' <summary>
        ''' Same caching for NumEnt_ent. The tear-off's key check ensures a fresh wrapper still
        ''' returns the stored condition.
        ''' </summary>
        Public ReadOnly Property NumEnt_ent() As JoinCondition
            Get
                If _NumEnt_ent_J Is Nothing Then
                    _NumEnt_ent_J = TearOff.NumEnt_ent
                End If
                Return _NumEnt_ent_J
            End Get
        End Property

        Public ReadOnly Property Obra_ent() As JoinCondition
            Get
                If _Obra_ent_J Is Nothing Then
                    _Obra_ent_J = TearOff.Obra_ent
                End If
                Return _Obra_ent_J
            End Get
        End Property

        Public ReadOnly Property Ins_ent() As JoinCondition
            Get
                If _Ins_ent_J Is Nothing Then
                    _Ins_ent_J = TearOff.Ins_ent
                End If
                Return _Ins_ent_J
            End Get
        End Property

        Public ReadOnly Property NumProc_ent() As JoinCondition
            Get
                If _NumProc_ent_J Is Nothing Then
                    _NumProc_ent_J = TearOff.NumProc_ent
                End If
                Return _NumProc_ent_J
            End Get
        End Property

        Public ReadOnly Property NumOC_ent() As JoinCondition
            Get
                If _NumOC_ent_J Is Nothing Then
                    _NumOC_ent_J = TearOff.NumOC_ent
                End If
                Return _NumOC_ent_J
            End Get
        End Property

        Public ReadOnly Property NumCot_ent() As JoinCondition
            Get
                If _NumCot_ent_J Is Nothing Then
                    _NumCot_ent_J = TearOff.NumCot_ent
                End If
                Return _NumCot_ent_J
            End Get
        End Property

        Public ReadOnly Property ControlaEst_ent() As JoinCondition
            Get
                If _ControlaEst_ent_J Is Nothing Then
                    _ControlaEst_ent_J = TearOff.ControlaEst_ent
                End If
                Return _ControlaEst_ent_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _Qtde_ent_J until ClearJoinConditions runs on this instance.
        ''' </summary>
        Public ReadOnly Property Qtde_ent() As JoinCondition
            Get
                If _Qtde_ent_J Is Nothing Then
                    _Qtde_ent_J = TearOff.Qtde_ent
                End If
                Return _Qtde_ent_J
            End Get
        End Property

        Public ReadOnly Property ValPrecoUnit_ent() As JoinCondition
            Get
                If _ValPrecoUnit_ent_J Is Nothing Then
                    _ValPrecoUnit_ent_J = TearOff.ValPrecoUnit_ent
                End If
                Return _ValPrecoUnit_ent_J
            End Get
        End Property

        Public ReadOnly Property DataCad_ent() As JoinCondition
            Get
                If _DataCad_ent_J Is Nothing Then
                    _DataCad_ent_J = TearOff.DataCad_ent
                End If
                Return _DataCad_ent_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _UsrCad_ent_J, following the same rule as the other columns.
        ''' </summary>
        Public ReadOnly Property UsrCad_ent() As JoinCondition
            Get
                If _UsrCad_ent_J Is Nothing Then
                    _UsrCad_ent_J = TearOff.UsrCad_ent
                End If
                Return _UsrCad_ent_J
            End Get
        End Property
    End Class

    ''' <summary>
    ''' A ListJoinsParameter whose default indexer wraps the stored JoinParameter in a JoinClause.
    ''' This lets callers write Joins("alias").Obra_ent to reach typed Entrada column conditions.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Default property, so Joins("E") calls it. Overloads hides the base indexer with the same
        ''' signature, which returns the raw JoinParameter.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                Dim clausula As JoinClause
                ' The Contains check runs before the base indexer is read, so an unknown alias
                ' returns Nothing instead of reading a missing entry.
                If MyBase.Contains(JoinedAlias) Then
                    ' A new JoinClause is made on each lookup, wrapping the stored
                    ' JoinParameter.
                    clausula = New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' Callers must check for Nothing. For example, Joins("X").Obra_ent on an
                    ' unknown alias fails with a null reference.
                    clausula = Nothing
                End If
                Return clausula
            End Get
        End Property
    End Class
#End Region

#Region "Parameters"
    ''' <summary>
    ''' Each property returns a parameter named "@" followed by its column name. GetInsertCommand
    ''' and JoinClause.AddJoinCondition strip the "@" to get column names back, so that naming form
    ''' must be kept.
    ''' </summary>
    <ComVisible(False)> _
    Public class Parameters 
        
        Public Shared ReadOnly Property Empresa_ent() As Parameter
            Get
                ' SmallInt matches the Short type of the Empresa_ent property. Values must fit
                ' in -32768 to 32767.
                Return UAUADODBUtil.CriaADODBAParameter( "@Empresa_ent", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' Int matches the Integer type of NumEnt_ent. The size argument is 0, as for the other
        ''' fixed-width types here.
        ''' </summary>
        Public Shared ReadOnly Property NumEnt_ent() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( "@NumEnt_ent", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_ent() As Parameter
            Get
                ' VarChar size 5. The other string columns use sizes 10 and 8 below.
                Return UAUADODBUtil.CriaADODBAParameter( "@Obra_ent", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        ''' <summary>
        ''' Ins_ent is passed as VarChar with size 10.
        ''' </summary>
        Public Shared ReadOnly Property Ins_ent() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( "@Ins_ent", System.Data.SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property NumProc_ent() As Parameter
            Get
                ' Int, matching the Integer NumProc_ent property.
                Return UAUADODBUtil.CriaADODBAParameter( "@NumProc_ent", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumOC_ent() As Parameter
            Get
                ' Int for NumOC_ent. AddNew may instead store null in this column through
                ' SetColumnNull.
                Return UAUADODBUtil.CriaADODBAParameter( "@NumOC_ent", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumCot_ent() As Parameter
            Get
                ' Int for NumCot_ent, which AddNew may also leave null.
                Return UAUADODBUtil.CriaADODBAParameter( "@NumCot_ent", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ControlaEst_ent() As Parameter
            Get
                ' TinyInt matches the Byte type of the ControlaEst_ent property, so values run
                ' from 0 to 255.
                Return UAUADODBUtil.CriaADODBAParameter( "@ControlaEst_ent", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Qtde_ent() As Parameter
            Get
                ' Unlike the other parameters, this one uses an ADO DataTypeEnum type and
                ' passes two size arguments, 18 and 6.
                Return UAUADODBUtil.CriaADODBAParameter( "@Qtde_ent", DataTypeEnum.adDouble, 18,6)
            End Get
        End Property

        Public Shared ReadOnly Property ValPrecoUnit_ent() As Parameter
            Get
                ' Same type and size arguments as Qtde_ent, since ValPrecoUnit_ent is also a
                ' Double property.
                Return UAUADODBUtil.CriaADODBAParameter( "@ValPrecoUnit_ent", DataTypeEnum.adDouble, 18,6)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_ent() As Parameter
            Get
                ' DateTime matches the type of the DataCad_ent property.
                Return UAUADODBUtil.CriaADODBAParameter( "@DataCad_ent", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_ent() As Parameter
            Get
                ' UsrCad_ent is passed as VarChar with size 8.
                Return UAUADODBUtil.CriaADODBAParameter( "@UsrCad_ent", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

    End Class
#End Region	

#Region "ColumnNames"
    ''' <summary>
    ''' COM-exposed mirror of ColumnNames. Every property returns the matching constant, so the text
    ''' seen by COM callers cannot differ from what the .NET code uses.
    ''' </summary>
    <ComClass()> _
    Public Class EntradaColumnNames


        ''' <summary>
        ''' Returns the constant "Empresa_ent". COM callers cannot reach Const members directly.
        ''' </summary>
        Public ReadOnly Property Empresa_ent() As String
            Get
                Return ColumnNames.Empresa_ent
            End Get
        End Property

        Public ReadOnly Property NumEnt_ent() As String
            Get
                Return ColumnNames.NumEnt_ent
            End Get
        End Property

        Public ReadOnly Property Obra_ent() As String
            Get
                Return ColumnNames.Obra_ent
            End Get
        End Property

        Public ReadOnly Property Ins_ent() As String
            Get
                Return ColumnNames.Ins_ent
            End Get
        End Property

        Public ReadOnly Property NumProc_ent() As String
            Get
                Return ColumnNames.NumProc_ent
            End Get
        End Property

        Public ReadOnly Property NumOC_ent() As String
            Get
                Return ColumnNames.NumOC_ent
            End Get
        End Property

        Public ReadOnly Property NumCot_ent() As String
            Get
                Return ColumnNames.NumCot_ent
            End Get
        End Property

        Public ReadOnly Property ControlaEst_ent() As String
            Get
                Return ColumnNames.ControlaEst_ent
            End Get
        End Property

        Public ReadOnly Property Qtde_ent() As String
            Get
                Return ColumnNames.Qtde_ent
            End Get
        End Property

        Public ReadOnly Property ValPrecoUnit_ent() As String
            Get
                Return ColumnNames.ValPrecoUnit_ent
            End Get
        End Property

        Public ReadOnly Property DataCad_ent() As String
            Get
                Return ColumnNames.DataCad_ent
            End Get
        End Property

        Public ReadOnly Property UsrCad_ent() As String
            Get
                Return ColumnNames.UsrCad_ent
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Each value equals its own member name. These strings are the keys for GetField,
    ''' IsColumnNull, SetColumnNull, the WhereParameter and AggregateParameter constructors and the
    ''' join-condition lookups, and they must match the Parameters names without the "@".
    ''' </summary>
    <ComVisible(False)> _
    Public class ColumnNames 
        Public Const Empresa_ent As String = "Empresa_ent"
        Public Const NumEnt_ent As String = "NumEnt_ent"
        Public Const Obra_ent As String = "Obra_ent"
        Public Const Ins_ent As String = "Ins_ent"
        Public Const NumProc_ent As String = "NumProc_ent"
        Public Const NumOC_ent As String = "NumOC_ent"
        Public Const NumCot_ent As String = "NumCot_ent"
        Public Const ControlaEst_ent As String = "ControlaEst_ent"
        Public Const Qtde_ent As String = "Qtde_ent"
        Public Const ValPrecoUnit_ent As String = "ValPrecoUnit_ent"
        Public Const DataCad_ent As String = "DataCad_ent"
        Public Const UsrCad_ent As String = "UsrCad_ent"

    End Class
#End Region	

#Region "Fields"
    ''' <summary>
    ''' Holds one Field slot per column. Each slot is passed to GetField together with the
    ''' column name on every property access.
    ''' </summary>
    Private Class MyFields
        ''' <summary>
        ''' Each slot starts as Nothing. It is given to GetField together with the column name on
        ''' every typed property access.
        ''' </summary>
        Private _Empresa_ent As Field
        Private _NumEnt_ent As Field
        Private _Obra_ent As Field
        Private _Ins_ent As Field
        Private _NumProc_ent As Field
        Private _NumOC_ent As Field
        Private _NumCot_ent As Field
        Private _ControlaEst_ent As Field
        Private _Qtde_ent As Field
        Private _ValPrecoUnit_ent As Field
        Private _DataCad_ent As Field
        Private _UsrCad_ent As Field

        ''' <summary>
        ''' Plain storage property with no logic. What fills the slot is decided by GetField in the
        ''' base class.
        ''' </summary>
        Public Property Empresa_ent() As Field
            Get
                Return _Empresa_ent
            End Get
            Set(ByVal Value As Field)
                _Empresa_ent = Value
            End Set
        End Property

        Public Property NumEnt_ent() As Field
            Get
                Return _NumEnt_ent
            End Get
            Set(ByVal Value As Field)
                _NumEnt_ent = Value
            End Set
        End Property

        Public Property Obra_ent() As Field
            Get
                Return _Obra_ent
            End Get
            Set(ByVal Value As Field)
                _Obra_ent = Value
            End Set
        End Property

        Public Property Ins_ent() As Field
            Get
                Return _Ins_ent
            End Get
            Set(ByVal Value As Field)
                _Ins_ent = Value
            End Set
        End Property

        Public Property NumProc_ent() As Field
            Get
                Return _NumProc_ent
            End Get
            Set(ByVal Value As Field)
                _NumProc_ent = Value
            End Set
        End Property

        Public Property NumOC_ent() As Field
            Get
                Return _NumOC_ent
            End Get
            Set(ByVal Value As Field)
                _NumOC_ent = Value
            End Set
        End Property

        Public Property NumCot_ent() As Field
            Get
                Return _NumCot_ent
            End Get
            Set(ByVal Value As Field)
                _NumCot_ent = Value
            End Set
        End Property

        Public Property ControlaEst_ent() As Field
            Get
                Return _ControlaEst_ent
            End Get
            Set(ByVal Value As Field)
                _ControlaEst_ent = Value
            End Set
        End Property

        Public Property Qtde_ent() As Field
            Get
                Return _Qtde_ent
            End Get
            Set(ByVal Value As Field)
                _Qtde_ent = Value
            End Set
        End Property

        Public Property ValPrecoUnit_ent() As Field
            Get
                Return _ValPrecoUnit_ent
            End Get
            Set(ByVal Value As Field)
                _ValPrecoUnit_ent = Value
            End Set
        End Property

        Public Property DataCad_ent() As Field
            Get
                Return _DataCad_ent
            End Get
            Set(ByVal Value As Field)
                _DataCad_ent = Value
            End Set
        End Property

        Public Property UsrCad_ent() As Field
            Get
                Return _UsrCad_ent
            End Get
            Set(ByVal Value As Field)
                _UsrCad_ent = Value
            End Set
        End Property
    End Class
#End Region

#Region "ColumnProperties"
    ''' <summary>
    ''' Strongly typed column accessors. They read and write the current row of the loaded set,
    ''' so call them only while positioned on a row.
    ''' </summary>
    Public Overridable Property Empresa_ent As Short

        Get
            ' GetField is given this column's slot and its name, and GetShort reads the Short
            ' value from the current row.
            Return Me.GetShort(Me.GetField(fields.Empresa_ent, ColumnNames.Empresa_ent))
        End Get
        Set(ByVal Value As Short)
        ' Writes through the same GetField lookup as the getter, so reads and writes always target
        ' the same column.
        Me.SetShort(Me.GetField(fields.Empresa_ent, ColumnNames.Empresa_ent), Value)
        End Set
    End Property

    Public Overridable Property NumEnt_ent As Integer

        Get
            ' Reads NumEnt_ent from the current row as an Integer.
            Return Me.GetInteger(Me.GetField(fields.NumEnt_ent, ColumnNames.NumEnt_ent))
        End Get
        Set(ByVal Value As Integer)
        Me.SetInteger(Me.GetField(fields.NumEnt_ent, ColumnNames.NumEnt_ent), Value)
        End Set
    End Property

    Public Overridable Property Obra_ent As String

        Get
            ' Obra_ent is read as text through GetString.
            Return Me.GetString(Me.GetField(fields.Obra_ent, ColumnNames.Obra_ent))
        End Get
        Set(ByVal Value As String)
        Me.SetString(Me.GetField(fields.Obra_ent, ColumnNames.Obra_ent), Value)
        End Set
    End Property

    Public Overridable Property Ins_ent As String

        Get
            Return Me.GetString(Me.GetField(fields.Ins_ent, ColumnNames.Ins_ent))
        End Get
        Set(ByVal Value As String)
        Me.SetString(Me.GetField(fields.Ins_ent, ColumnNames.Ins_ent), Value)
        End Set
    End Property

    Public Overridable Property NumProc_ent As Integer

        Get
            ' NumProc_ent is read as an Integer. AddNew always copies it by value and never leaves
            ' it null.
            Return Me.GetInteger(Me.GetField(fields.NumProc_ent, ColumnNames.NumProc_ent))
        End Get
        Set(ByVal Value As Integer)
        Me.SetInteger(Me.GetField(fields.NumProc_ent, ColumnNames.NumProc_ent), Value)
        End Set
    End Property

    Public Overridable Property NumOC_ent As Integer

        Get
            ' NumOC_ent can be null in the row. GetInfoData checks IsColumnNull before reading it
            ' through this getter.
            Return Me.GetInteger(Me.GetField(fields.NumOC_ent, ColumnNames.NumOC_ent))
        End Get
        Set(ByVal Value As Integer)
        Me.SetInteger(Me.GetField(fields.NumOC_ent, ColumnNames.NumOC_ent), Value)
        End Set
    End Property

    Public Overridable Property NumCot_ent As Integer

        Get
            Return Me.GetInteger(Me.GetField(fields.NumCot_ent, ColumnNames.NumCot_ent))
        End Get
        Set(ByVal Value As Integer)
        Me.SetInteger(Me.GetField(fields.NumCot_ent, ColumnNames.NumCot_ent), Value)
        End Set
    End Property

    Public Overridable Property ControlaEst_ent As Byte

        Get
            ' ControlaEst_ent is read through GetByte, matching the TinyInt parameter.
            Return Me.GetByte(Me.GetField(fields.ControlaEst_ent, ColumnNames.ControlaEst_ent))
        End Get
        Set(ByVal Value As Byte)
        Me.SetByte(Me.GetField(fields.ControlaEst_ent, ColumnNames.ControlaEst_ent), Value)
        End Set
    End Property

    Public Overridable Property Qtde_ent As Double

        Get
            ' Qtde_ent is read as a Double through GetDouble.
            Return Me.GetDouble(Me.GetField(fields.Qtde_ent, ColumnNames.Qtde_ent))
        End Get
        Set(ByVal Value As Double)
        Me.SetDouble(Me.GetField(fields.Qtde_ent, ColumnNames.Qtde_ent), Value)
        End Set
    End Property

    Public Overridable Property ValPrecoUnit_ent As Double

        Get
            Return Me.GetDouble(Me.GetField(fields.ValPrecoUnit_ent, ColumnNames.ValPrecoUnit_ent))
        End Get
        Set(ByVal Value As Double)
        Me.SetDouble(Me.GetField(fields.ValPrecoUnit_ent, ColumnNames.ValPrecoUnit_ent), Value)
        End Set
    End Property

    Public Overridable Property DataCad_ent As DateTime

        Get
            ' DataCad_ent is read as a DateTime through GetDateTime.
            Return Me.GetDateTime(Me.GetField(fields.DataCad_ent, ColumnNames.DataCad_ent))
        End Get
        Set(ByVal Value As DateTime)
        Me.SetDateTime(Me.GetField(fields.DataCad_ent, ColumnNames.DataCad_ent), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_ent As String

        Get
            ' UsrCad_ent is read as text through GetString.
            Return Me.GetString(Me.GetField(fields.UsrCad_ent, ColumnNames.UsrCad_ent))
        End Get
        Set(ByVal Value As String)
        Me.SetString(Me.GetField(fields.UsrCad_ent, ColumnNames.UsrCad_ent), Value)
        End Set
    End Property


#End Region	

#Region "String Properties"


    ''' <summary>
    ''' String-typed mirrors of the column properties. A null column reads as String.Empty, and
    ''' assigning String.Empty stores null. This means an empty string cannot be stored through
    ''' these properties, and null and "" round-trip to each other.
    ''' </summary>
    Public Overridable Property s_Empresa_ent As String
        Get
            ' The null check runs before the typed read, so a null column never reaches
            ' GetShortAsString.
            If Me.IsColumnNull(ColumnNames.Empresa_ent) Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(Me.GetField(fields.Empresa_ent, ColumnNames.Empresa_ent))
            End If
        End Get
        Set(ByVal Value As String)
            ' In Visual Basic, comparing a string with = treats Nothing as equal to String.Empty,
            ' so assigning Nothing here also stores null.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Empresa_ent)
            Else
                ' A non-empty value is converted and then routed through the typed setter, so
                ' it follows the same write path as Empresa_ent.
                Me.Empresa_ent = Me.SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumEnt_ent As String
        Get
            ' A null NumEnt_ent reads as String.Empty, the same value as an unset column.
            If Me.IsColumnNull(ColumnNames.NumEnt_ent) Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(fields.NumEnt_ent, ColumnNames.NumEnt_ent))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumEnt_ent)
            Else
                ' A non-empty value such as "250" is converted by SetIntegerAsString to 250 and
                ' then stored through the NumEnt_ent setter.
                Me.NumEnt_ent = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Obra_ent As String
        Get
            ' A null Obra_ent reads as String.Empty, so callers cannot tell null from an unset
            ' column through this property.
            If Me.IsColumnNull(ColumnNames.Obra_ent) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.Obra_ent, ColumnNames.Obra_ent))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Obra_ent)
            Else
                ' Obra_ent, Ins_ent and UsrCad_ent are strings, so only the exact empty string
                ' is mapped to null. Any other text, including whitespace, is stored as given.
                Me.Obra_ent = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Ins_ent As String
        Get
            If Me.IsColumnNull(ColumnNames.Ins_ent) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.Ins_ent, ColumnNames.Ins_ent))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Ins_ent)
            Else
                Me.Ins_ent = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumProc_ent As String
        Get
            If Me.IsColumnNull(ColumnNames.NumProc_ent) Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(fields.NumProc_ent, ColumnNames.NumProc_ent))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumProc_ent)
            Else
                ' Routed through the NumProc_ent setter after SetIntegerAsString converts the
                ' text.
                Me.NumProc_ent = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumOC_ent As String
        Get
            If Me.IsColumnNull(ColumnNames.NumOC_ent) Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(fields.NumOC_ent, ColumnNames.NumOC_ent))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumOC_ent)
            Else
                Me.NumOC_ent = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumCot_ent As String
        Get
            If Me.IsColumnNull(ColumnNames.NumCot_ent) Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(fields.NumCot_ent, ColumnNames.NumCot_ent))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumCot_ent)
            Else
                ' Converted with SetIntegerAsString and stored through NumCot_ent, so a string
                ' value can never write null here except through the empty-string branch.
                Me.NumCot_ent = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ControlaEst_ent As String
        Get
            If Me.IsColumnNull(ColumnNames.ControlaEst_ent) Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(fields.ControlaEst_ent, ColumnNames.ControlaEst_ent))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ControlaEst_ent)
            Else
                ' The text is converted to a Byte by SetByteAsString and then stored through the
                ' typed setter.
                Me.ControlaEst_ent = Me.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Qtde_ent As String
        Get
            If Me.IsColumnNull(ColumnNames.Qtde_ent) Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.Qtde_ent, ColumnNames.Qtde_ent))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Qtde_ent)
            Else
                ' The text is converted to a Double by SetDoubleAsString and then stored through
                ' the Qtde_ent setter.
                Me.Qtde_ent = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValPrecoUnit_ent As String
        Get
            If Me.IsColumnNull(ColumnNames.ValPrecoUnit_ent) Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.ValPrecoUnit_ent, ColumnNames.ValPrecoUnit_ent))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ValPrecoUnit_ent)
            Else
                Me.ValPrecoUnit_ent = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCad_ent As String
        Get
            If Me.IsColumnNull(ColumnNames.DataCad_ent) Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(fields.DataCad_ent, ColumnNames.DataCad_ent))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataCad_ent)
            Else
                ' The text is converted by SetDateTimeAsString and then stored through the
                ' DataCad_ent setter.
                Me.DataCad_ent = Me.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_ent As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrCad_ent) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.UsrCad_ent, ColumnNames.UsrCad_ent))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.UsrCad_ent)
            Else
                ' The text is converted by SetStringAsString and stored through UsrCad_ent, as for
                ' the other string columns.
                Me.UsrCad_ent = Me.SetStringAsString(value)
            End If
        End Set
    End Property


#End Region

#Region "Where Clause"
''' <summary>
''' Stays Nothing until Where is first read. WhereClauseReset clears the clause's contents but keeps
''' this instance.
''' </summary>
Private _whereClause as WhereClause = Nothing
    ''' <summary>
    ''' Created lazily, once per entity. Every filter built through it lands in this entity's
    ''' Query.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
    Get
        If _whereClause Is Nothing Then
            _whereClause = new WhereClause(Me)
        End If

        Return _whereClause
    End Get
    End Property

    ''' <summary>
    ''' Stays Nothing until Aggregate is first read. The clause is then reused for the life of the
    ''' entity.
    ''' </summary>
    Private _aggregateClause as AggregateClause = Nothing
    ''' <summary>
    ''' Created lazily, once per entity, with Me as its entity, so its parameters land in this
    ''' entity's Query.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
    Get
        If _aggregateClause Is Nothing Then
            _aggregateClause = new AggregateClause(Me)
        End If

        Return _aggregateClause
    End Get
    End Property

#End Region	

#Region "Active ORM"

    ''' <summary>
    ''' Builds an INSERT that lists all twelve columns. Values are bound positionally through
    ''' "?" placeholders, so the order in CreateParameters decides which value goes into which
    ''' column.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        ' A new Command on each call, so parameters never pile up across inserts.
        Dim cmd As Command = New Command
        Dim strColunas As StringBuilder = New StringBuilder
        Dim strValores As StringBuilder = New StringBuilder

        ' Text command, so CommandText holds the INSERT statement itself.
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' The column list comes from these same parameters, so columns and placeholders always
        ' stay aligned in count and order.
        CreateParameters(cmd)

        ' Iterates in the order CreateParameters appended, so the Nth column name pairs with the
        ' Nth "?".
        For Each param As Parameter In cmd.Parameters
            ' The column name is the parameter name with "@" removed. For example, "@Qtde_ent"
            ' becomes "[Qtde_ent]".
            strColunas.Append("[" & param.Name.Replace("@", "") & "]")
            strColunas.Append(",")

            strValores.Append("?")
            strValores.Append(",")
        Next

        ' ToString(0, Length - 1) drops the trailing comma. With the twelve parameters this
        ' gives twelve bracketed columns and "?,?,?,?,?,?,?,?,?,?,?,?". The list is never
        ' empty because CreateParameters always appends twelve parameters, so the length is
        ' never 0 here.
        cmd.CommandText = String.Format("INSERT INTO [{0}]" & " ({1})" & " VALUES ({2})  ", Me.QuerySource, strColunas.ToString(0, strColunas.Length - 1), strValores.ToString(0, strValores.Length - 1))

        ' Returns the command to the base class, which binds the values and runs it.
        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same twelve parameters as the insert, but the statement text comes from
    ''' GetSQLUpdate rather than being assembled here.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmdret As Command
        Dim cmd As Command = New Command
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Adds the same twelve parameters as an insert. GetSQLUpdate builds the statement from
        ' this parameter collection.
        CreateParameters(cmd)

        ' Passes the parameter collection, so the update statement is built from exactly the
        ' parameters CreateParameters appended.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        ' cmdret only refers to the same Command object. No copy is made.
        cmdret = cmd

        Return cmdret

    End Function

    ''' <summary>
    ''' A delete needs only the key, so only the two key parameters are appended. Their names
    ''' must match what GetWherePrimaryKey emits.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim str As StringBuilder = New StringBuilder
        Dim cmd As Command = New Command
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Only the key parameters are appended, in the same order as LoadByPrimaryKey: Empresa_ent
        ' first, then NumEnt_ent.
        cmd.Parameters.Append(Parameters.Empresa_ent)
        cmd.Parameters.Append(Parameters.NumEnt_ent)

        ' The parameter declaration text comes first and the DELETE is appended after it, so
        ' the statement uses parameters that have already been declared.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' For example, this yields the declaration text followed by "DELETE FROM [Entrada] WHERE "
        ' and the key condition from the base class.
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "]" & " WHERE " & Me.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' The order of these appends is the binding order for the positional placeholders in the
    ''' insert. Changing the order, or adding a column in only one place, would shift values
    ''' into the wrong columns.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        ' Empresa_ent and NumEnt_ent come first, matching the key order of GetPrimaryKeyFields.
        cmd.Parameters.Append(Parameters.Empresa_ent)
        cmd.Parameters.Append(Parameters.NumEnt_ent)
        cmd.Parameters.Append(Parameters.Obra_ent)
        cmd.Parameters.Append(Parameters.Ins_ent)
        cmd.Parameters.Append(Parameters.NumProc_ent)
        cmd.Parameters.Append(Parameters.NumOC_ent)
        cmd.Parameters.Append(Parameters.NumCot_ent)
        cmd.Parameters.Append(Parameters.ControlaEst_ent)
        cmd.Parameters.Append(Parameters.Qtde_ent)
        cmd.Parameters.Append(Parameters.ValPrecoUnit_ent)
        cmd.Parameters.Append(Parameters.DataCad_ent)
        ' UsrCad_ent is last, so it binds to the last "?" of the INSERT.
        cmd.Parameters.Append(Parameters.UsrCad_ent)

    End Sub

    ''' <summary>
    ''' Composite key: company first, then receipt number. These names must match the parameters
    ''' used by LoadByPrimaryKey and GetDeleteCommand.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        ' The names carry no "@" and must equal the ColumnNames constants for these two columns.
        ' Their order sets the key order.
        Dim keys As String() = {"Empresa_ent", "NumEnt_ent"}
        Return keys

    End Function

    ''' <summary>
    ''' Positions the cursor by zero-based row index by rewinding and stepping forward. For
    ''' example, Index 2 means Rewind and then two MoveNext calls, which lands on the third row.
    ''' An index of 0 or below lands on the first row. An index of RowCount or more steps
    ''' RowCount - 1 times, which moves to the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' This branch covers Index at or past RowCount. With RowCount 0 the loop below runs from 0
        ' To -2, which has no iterations, so only Rewind happens.
        If Not (Index < Me.RowCount) Then
            Me.Rewind()
            ' 0 To RowCount - 2 is RowCount - 1 steps. For example, RowCount 5 gives 4 MoveNext
            ' calls and lands on the row with index 4, the last one.
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        Else
            ' Zero and negative indexes both just rewind to the first row.
            If Index <= 0 Then
                Me.Rewind()
            Else
                Me.Rewind()
                ' 0 To Index - 1 is Index steps. For example, Index 3 gives 3 MoveNext calls and
                ' lands on the row with index 3.
                For i As Integer = 0 To Index - 1
                    Me.MoveNext()
                Next
            End If
        End If
    End Sub

#End Region

#Region "Joins"
''' <summary>
''' Stays Nothing until Joins is first read.
''' </summary>
Private _joins As JoinsProxy = Nothing
''' <summary>
''' Created once and registered with the Query on first access. Later joins added through this
''' proxy are then seen by the same query.
''' </summary>
Public ReadOnly Property Joins() As JoinsProxy
    Get
        If _joins Is Nothing Then
            _joins = New JoinsProxy
            ' SetJoins is called only when the proxy is created. Later reads return the same
            ' object without registering it again.
            Me.Query.SetJoins(_joins)
        End If
        Return _joins
    End Get
End Property

#End Region	

#Region "Methods"

    ''' <summary>
    ''' The single validation entry point used by AddNew, Insert and Alter. It runs only the
    ''' not-null checks.
    ''' </summary>
    Private Sub ValidaDados(ByVal objEntradaInfo As EntradaInfo)
        Try
            ' Pass-through wrapper. Throw without an argument rethrows with the original
            ' stack, so the exception from the null checks reaches the caller unchanged.
            ValidaDadosNotNull(objEntradaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Called with the key values by both Delete overloads before any delete work is done.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal Empresa_ent As Short, ByVal NumEnt_ent As Integer)
    End Sub


    ''' <summary>
    ''' Collects every missing required field into one message before throwing, so the caller
    ''' sees all problems at once. For example, missing Obra_ent and UsrCad_ent give
    ''' "Obra_ent,UsrCad_ent,", with a trailing comma. Only these four fields are checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objEntradaInfo As EntradaInfo)
        ' Field names are appended here one after another, each followed by a comma.
        Dim strMensagem As String = ""
        Try

            ' Only Nothing is caught here. An empty string "" passes this check.
            If objEntradaInfo.Obra_ent Is Nothing Then
                strMensagem += "Obra_ent,"
            End If

            ' Ins_ent is checked the same way. Any non-Nothing text, including "", is accepted.
            If objEntradaInfo.Ins_ent Is Nothing Then
                strMensagem += "Ins_ent,"
            End If

            ' DataCad_ent is a DateTime value type and cannot be Nothing, so this check compares
            ' against a fixed value instead.
            If objEntradaInfo.DataCad_ent = "#12:00:00 AM#" Then
                strMensagem += "DataCad_ent,"
            End If

            ' UsrCad_ent is checked for Nothing only, like Obra_ent and Ins_ent.
            If objEntradaInfo.UsrCad_ent Is Nothing Then
                strMensagem += "UsrCad_ent,"
            End If


            If strMensagem <> "" Then
                ' Thrown only when at least one field name was collected. When all four checks
                ' pass, nothing is thrown.
                Throw New ExceptionValoresInvalidos(String.Empty, strMensagem)
            End If
        Catch ex As Exception
            ' Rethrows the ExceptionValoresInvalidos, or anything raised by the checks, with its
            ' original stack.
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Validates the input and then writes it into the in-memory set. If a row with the same
    ''' key is already loaded, that row is overwritten instead of a duplicate being added, so
    ''' this behaves like an upsert on the loaded rows.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objEntradaInfo As EntradaInfo)
        Try

            ' Runs first, so input that fails validation leaves the loaded set unchanged.
            ValidaDados(objEntradaInfo)

            ' With no rows loaded there is nothing to search, so a new row is added directly.
            If MyBase.RowCount = 0 Then
                ' The first row of an empty set is always a new row, and no search is needed.
                MyBase.AddNew()
            Else
                ' Searches the loaded rows by the key fields of the info object. For example, with
                ' rows keyed (1,10) and (1,11), input (1,11) stays on that row, while (1,12) hits
                ' EOF and a new row is added.
                MyBase.FindByPrimaryKey(objEntradaInfo)
                ' EOF after the key search means there is no loaded row with this key.
                ' Otherwise the cursor stays on the match, and the assignments below overwrite
                ' it.
                If Me.DefaultView.EOF Then
                    ' A new row is added only when the key was not found. In that case the
                    ' assignments below fill that new row.
                    MyBase.AddNew()
                End If
            End If

            ' All assignments write to the current row, which is either the new row or the matched
            ' one. If one assignment throws, the assignments before it stay in place.
            Empresa_ent = objEntradaInfo.Empresa_ent
            NumEnt_ent = objEntradaInfo.NumEnt_ent
            Obra_ent = objEntradaInfo.Obra_ent
            Ins_ent = objEntradaInfo.Ins_ent
            NumProc_ent = objEntradaInfo.NumProc_ent

            ' NumOC_ent and NumCot_ent are the only columns that keep null from the input.
            ' Every other column is copied by value.
            If objEntradaInfo.IsColumnNull(objEntradaInfo.ColumnNames().NumOC_ent) Then
                ' Null is copied from the input by setting this row's column to null, instead of
                ' reading the input's typed value.
                Me.SetColumnNull(objEntradaInfo.ColumnNames().NumOC_ent)
            Else
                NumOC_ent = objEntradaInfo.NumOC_ent
            End If

            If objEntradaInfo.IsColumnNull(objEntradaInfo.ColumnNames().NumCot_ent) Then
                Me.SetColumnNull(objEntradaInfo.ColumnNames().NumCot_ent)
            Else
                NumCot_ent = objEntradaInfo.NumCot_ent
            End If

            ' Copied by value, so whatever the input holds, including its default, is stored.
            ControlaEst_ent = objEntradaInfo.ControlaEst_ent
            Qtde_ent = objEntradaInfo.Qtde_ent
            ValPrecoUnit_ent = objEntradaInfo.ValPrecoUnit_ent
            ' Copied by value. Validation already rejected the one DataCad_ent value it checks
            ' for.
            DataCad_ent = objEntradaInfo.DataCad_ent
            UsrCad_ent = objEntradaInfo.UsrCad_ent

        Catch ex As Exception
            ' Rethrows unchanged, so callers receive ExceptionValoresInvalidos or any error raised
            ' by the base calls.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the base insert, so incomplete data raises
    ''' ExceptionValoresInvalidos and never reaches the database.
    ''' </summary>
    Public Sub Insert(ByVal objEntradaInfo As EntradaInfo)
        Try

            ValidaDados(objEntradaInfo)

            ' Reached only when validation passed. The info object is handed to the base insert
            ' unchanged.
            MyBase.Insert(objEntradaInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Same validation as Insert, applied before the base update.
    ''' </summary>
    Public Sub Alter(ByVal objEntradaInfo As EntradaInfo)
        Try

            ValidaDados(objEntradaInfo)

            ' Reached only when validation passed. The info object is handed to the base update
            ' unchanged.
            MyBase.Alter(objEntradaInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object that carries only the two key fields. All other fields keep their
    ''' defaults, which is enough for the key-based delete.
    ''' </summary>
    Public Sub Delete(ByVal Empresa_ent As Short, ByVal NumEnt_ent As Integer)
        Try

            ' Runs again inside the overload called below, so this path calls ValidaDELETE twice
            ' with the same key.
            ValidaDELETE(Empresa_ent, NumEnt_ent)

            ' A fresh info object, so every field apart from the two key fields keeps its default
            ' value.
            Dim objInfo as New EntradaInfo

            objInfo.Empresa_ent = Empresa_ent
            objInfo.NumEnt_ent = NumEnt_ent

        ' Delegates to the info-based overload, which performs both the database delete and the
        ' local removal.
        Delete(objInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Deletes the row in the database and then also removes it from the loaded set, so the
    ''' in-memory rows match the table.
    ''' </summary>
    Public Sub Delete(ByVal objEntradaInfo As EntradaInfo)

        Dim objEntrada As New Entrada
        Try

            ValidaDELETE(objEntradaInfo.Empresa_ent,objEntradaInfo.NumEnt_ent)

            ' The database delete runs first. If it throws, the loaded rows are left untouched.
            MyBase.Delete(objEntradaInfo)

            ' With no rows loaded there is nothing to remove locally.
            If MyBase.RowCount <> 0 Then

                ' Saved before the key search because the search moves the cursor and may
                ' change the filter. RestaurarPosicaoFiltro below puts both back.
                MyBase.ArmazenarPosicaoEFiltro()

                ' A key-only info object used just for the search, built from the two key fields
                ' of the input.
                Dim objInfo as New EntradaInfo

                objInfo.Empresa_ent = objEntradaInfo.Empresa_ent
                objInfo.NumEnt_ent = objEntradaInfo.NumEnt_ent
                ' Moves the cursor to the matching loaded row, or to EOF when there is none.
                MyBase.FindByPrimaryKey(objInfo)

                ' EOF means the row was not among the loaded rows. In that case only the
                ' database delete happens.
                If (Me.DefaultView.EOF = False) Then
                    ' Removes the row the search landed on, which is the one matching both key
                    ' fields.
                    Me.DefaultView.Delete()
                    ' Accepting the change commits the local removal so it is not left pending
                    ' on the loaded set.
                    Me.AcceptChanges()
                End If

                ' Put back after the optional removal, whether or not a match was found.
                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies the current row into a new EntradaInfo. When the cursor is not on a row, a
    ''' default EntradaInfo is returned.
    ''' </summary>
    Public Function GetInfoData() As EntradaInfo
    
        ' Created before the position check, so a default EntradaInfo is returned when the cursor
        ' is off the rows.
        Dim item As EntradaInfo = New EntradaInfo


        ' Both ends are checked. When the cursor is before the first row or after the last, no
        ' typed getter is called.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            item.Empresa_ent = Empresa_ent
            item.NumEnt_ent = NumEnt_ent
            item.Obra_ent = Obra_ent
            item.Ins_ent = Ins_ent
            item.NumProc_ent = NumProc_ent

            ' A null NumOC_ent or NumCot_ent leaves that field of the returned info unassigned
            ' instead of reading the column through the typed getter.
            If Not Me.IsColumnNull("NumOC_ent") Then
                ' Read only when the column is not null, so a null never goes through the typed
                ' getter.
                item.NumOC_ent = NumOC_ent
            End If

            If Not Me.IsColumnNull("NumCot_ent") Then
                item.NumCot_ent = NumCot_ent
            End If

            ' The remaining columns are copied by value, through the typed getters, in the same
            ' order as CreateParameters.
            item.ControlaEst_ent = ControlaEst_ent
            item.Qtde_ent = Qtde_ent
            item.ValPrecoUnit_ent = ValPrecoUnit_ent
            item.DataCad_ent = DataCad_ent
            item.UsrCad_ent = UsrCad_ent

        End If

        ' The result is a new object each call, so later changes to it do not touch the loaded
        ' row.
        Return item

    End Function

#End Region

End Class
