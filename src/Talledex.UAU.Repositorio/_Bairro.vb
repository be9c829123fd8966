' Maps the Bairro table to a recordset-backed entity: typed and string properties read and write
' columns of the current row, while loading, inserting, updating and deleting go through the
' SqlClientEntity base using SQL text and ADODB commands built here. The nested WhereClause,
' AggregateClause and JoinClause types let callers add filter, aggregate and join conditions to
' the entity's Query. Each works through a tear-off object that builds and registers a condition,
' plus caching properties that keep the first one built. ColumnNames and Parameters are the shared
' source of column text and parameter shapes for all of these. The BairroInfo methods validate
' first, then either fill a row or call the base, and Delete also drops the matching row from the
' loaded recordset.
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Abstract, so it is used through a derived class; the Delete overload below instantiates Bairro,
''' which the code expects to be a concrete type. Column knowledge lives in the nested ColumnNames
''' and Parameters classes so that the where, aggregate, join and command builders all agree on the
''' same seven names.
''' </summary>
Public MustInherit Class _Bairro
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' One MyFields instance per entity holds the Field slots that the typed properties hand to
    ''' GetField together with the column name.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    ''' <summary>
    ''' QuerySource is set before anything else runs, because LoadAll, LoadByPrimaryKey, the insert
    ''' and delete commands and the where tear-offs all read it to name the table.
    ''' </summary>
    Public Sub New()
        ' Brackets are added around this name where SQL is built, except in LoadAll, which
        ' concatenates it bare.
        Me.QuerySource = "Bairro"
    End Sub

#Region "Where Clause"
#Region "WhereClause Class"
#Enable Warning BC42355
#End Region

''' <summary>
''' Groups equality filters on the Bairro columns; it holds the owning entity so that every
''' parameter it produces lands in that entity's Query.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

#Region "TearOff's class"
    ''' <summary>
    ''' Each property here builds a fresh WhereParameter and adds it to the query on every read, so
    ''' two reads add two conditions on the same column. Use the tear-off directly when a column
    ''' needs more than one condition.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class TearOffWhereParameter

        Public Sub New(ByVal clause As WhereClause)
            Me._clause = clause
        End Sub

#Region "ColumnParameter"

        ''' <summary>
        ''' The parameter pairs the column name with the Parameters shape for that column and starts
        ''' with the EQUAL operand, which a caller can change on the returned object.
        ''' </summary>
        Public ReadOnly Property Num_brr() As Talledex.UAU.DAL.WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_brr, Parameters.Num_brr, WhereParameter.Operand.EQUAL)
                ' Registration happens inside the getter, so merely evaluating this property
                ' changes the query; the table name from QuerySource is passed so the condition is
                ' tied to Bairro.
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        ''' <summary>
        ''' Same build-and-register pattern as Num_brr, applied to NumCid_brr.
        ''' </summary>
        Public ReadOnly Property NumCid_brr() As Talledex.UAU.DAL.WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCid_brr, Parameters.NumCid_brr, WhereParameter.Operand.EQUAL)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        ''' <summary>
        ''' Desc_brr uses the VarChar(100) parameter shape from Parameters.
        ''' </summary>
        Public ReadOnly Property Desc_brr() As Talledex.UAU.DAL.WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Desc_brr, Parameters.Desc_brr, WhereParameter.Operand.EQUAL)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        ''' <summary>
        ''' UsrCad_brr uses the VarChar(8) parameter shape from Parameters.
        ''' </summary>
        Public ReadOnly Property UsrCad_brr() As Talledex.UAU.DAL.WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_brr, Parameters.UsrCad_brr, WhereParameter.Operand.EQUAL)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        ''' <summary>
        ''' DataCad_brr uses the DateTime parameter shape from Parameters.
        ''' </summary>
        Public ReadOnly Property DataCad_brr() As Talledex.UAU.DAL.WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_brr, Parameters.DataCad_brr, WhereParameter.Operand.EQUAL)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        ''' <summary>
        ''' AtInat_brr uses the Bit parameter shape from Parameters.
        ''' </summary>
        Public ReadOnly Property AtInat_brr() As Talledex.UAU.DAL.WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_brr, Parameters.AtInat_brr, WhereParameter.Operand.EQUAL)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        ''' <summary>
        ''' CodigoDNE_brr uses the Int parameter shape from Parameters.
        ''' </summary>
        Public ReadOnly Property CodigoDNE_brr() As Talledex.UAU.DAL.WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.CodigoDNE_brr, Parameters.CodigoDNE_brr, WhereParameter.Operand.EQUAL)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property


#End Region	'ColumnParameter

        ''' <summary>
        ''' Back-reference to the owning WhereClause, read to reach its _entity and then the Query
        ''' and QuerySource.
        ''' </summary>
        Private _clause as WhereClause
    End Class
#End Region	'TearOff's class

    ''' <summary>
    ''' The entity passed here is the one whose Query receives every condition, so a WhereClause
    ''' must not be shared between entities.
    ''' </summary>
    Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
        Me._entity = entity
    End Sub

    ''' <summary>
    ''' Created lazily on first read and then reused for the life of this WhereClause;
    ''' WhereClauseReset does not discard it.
    ''' </summary>
    Public ReadOnly Property TearOff() As TearOffWhereParameter
        Get
            If _tearOff Is Nothing Then
                _tearOff = New TearOffWhereParameter(Me)
            End If
            Return _tearOff
        End Get
    End Property

    ''' <summary>
    ''' The first read builds and registers one parameter through the tear-off, and later reads
    ''' return that same object. Writing Where.Num_brr.Value twice therefore changes one condition
    ''' rather than adding a second.
    ''' </summary>
    Public ReadOnly Property Num_brr() As Talledex.UAU.DAL.WhereParameter
        Get
            If Me._Num_brr_W Is Nothing Then
                Me._Num_brr_W = TearOff.Num_brr
            End If
            Return Me._Num_brr_W
        End Get
    End Property

    Public ReadOnly Property NumCid_brr() As Talledex.UAU.DAL.WhereParameter
        Get
            If Me._NumCid_brr_W Is Nothing Then
                Me._NumCid_brr_W = TearOff.NumCid_brr
            End If
            Return Me._NumCid_brr_W
        End Get
    End Property

    Public ReadOnly Property Desc_brr() As Talledex.UAU.DAL.WhereParameter
        Get
            If Me._Desc_brr_W Is Nothing Then
                Me._Desc_brr_W = TearOff.Desc_brr
            End If
            Return Me._Desc_brr_W
        End Get
    End Property

    Public ReadOnly Property UsrCad_brr() As Talledex.UAU.DAL.WhereParameter
        Get
            If Me._UsrCad_brr_W Is Nothing Then
                Me._UsrCad_brr_W = TearOff.UsrCad_brr
            End If
            Return Me._UsrCad_brr_W
        End Get
    End Property

    Public ReadOnly Property DataCad_brr() As Talledex.UAU.DAL.WhereParameter
        Get
            If Me._DataCad_brr_W Is Nothing Then
                Me._DataCad_brr_W = TearOff.DataCad_brr
            End If
            Return Me._DataCad_brr_W
        End Get
    End Property

    Public ReadOnly Property AtInat_brr() As Talledex.UAU.DAL.WhereParameter
        Get
            If Me._AtInat_brr_W Is Nothing Then
                Me._AtInat_brr_W = TearOff.AtInat_brr
            End If
            Return Me._AtInat_brr_W
        End Get
    End Property

    Public ReadOnly Property CodigoDNE_brr() As Talledex.UAU.DAL.WhereParameter
        Get
            If Me._CodigoDNE_brr_W Is Nothing Then
                Me._CodigoDNE_brr_W = TearOff.CodigoDNE_brr
            End If
            Return Me._CodigoDNE_brr_W
        End Get
    End Property

    ''' <summary>
    ''' Caches for the per-column properties above; Nothing means no condition has been added yet
    ''' for that column through this clause.
    ''' </summary>
    Private _Num_brr_W As Talledex.UAU.DAL.WhereParameter = Nothing
    Private _NumCid_brr_W As Talledex.UAU.DAL.WhereParameter = Nothing
    Private _Desc_brr_W As Talledex.UAU.DAL.WhereParameter = Nothing
    Private _UsrCad_brr_W As Talledex.UAU.DAL.WhereParameter = Nothing
    Private _DataCad_brr_W As Talledex.UAU.DAL.WhereParameter = Nothing
    Private _AtInat_brr_W As Talledex.UAU.DAL.WhereParameter = Nothing
    Private _CodigoDNE_brr_W As Talledex.UAU.DAL.WhereParameter = Nothing

    ''' <summary>
    ''' Call this before building a new filter on the same entity. It empties both the local caches
    ''' and the query's list, so later reads build and register fresh parameters.
    ''' </summary>
    Public Sub WhereClauseReset()

        _Num_brr_W = Nothing
        _NumCid_brr_W = Nothing
        _Desc_brr_W = Nothing
        _UsrCad_brr_W = Nothing
        _DataCad_brr_W = Nothing
        _AtInat_brr_W = Nothing
        _CodigoDNE_brr_W = Nothing

        ' The caches are cleared before flushing; if only the flush ran, the cached properties
        ' would keep returning parameters that are no longer in the query.
        Me._entity.Query.FlushWhereParameters()

    End Sub

    Private _entity As Talledex.UAU.DAL.BusinessEntity
    Private _tearOff as TearOffWhereParameter
End Class

    ''' <summary>
    ''' One WhereClause per entity, created on first use, so every caller adds to the same set of
    ''' conditions until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing
#End Region

#Region "Aggregate Clause"
#Enable Warning BC42355
''' <summary>
''' Mirrors WhereClause, but produces AggregateParameter objects registered with the query's
''' aggregate list.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

#Region "TearOff's class"
    ''' <summary>
    ''' As with the where tear-off, every property read here creates and registers a new aggregate
    ''' parameter, so repeated reads add repeated aggregates.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class TearOffAggregateParameter

        Public Sub New(ByVal clause As AggregateClause)
            Me._clause = clause
        End Sub

    #Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Unlike the where version, the parameter is built without an operand and added without a
        ''' QuerySource, taking only the column name and parameter shape.
        ''' </summary>
        Public ReadOnly Property Num_brr() As Talledex.UAU.DAL.AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_brr, Parameters.Num_brr)
                ' Adding happens during the get, so reading the property is enough to include this
                ' column in the aggregate list.
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        ''' <summary>
        ''' Same pattern as Num_brr for NumCid_brr.
        ''' </summary>
        Public ReadOnly Property NumCid_brr() As Talledex.UAU.DAL.AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCid_brr, Parameters.NumCid_brr)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        ''' <summary>
        ''' Same pattern for Desc_brr.
        ''' </summary>
        Public ReadOnly Property Desc_brr() As Talledex.UAU.DAL.AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Desc_brr, Parameters.Desc_brr)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        ''' <summary>
        ''' Same pattern for UsrCad_brr.
        ''' </summary>
        Public ReadOnly Property UsrCad_brr() As Talledex.UAU.DAL.AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_brr, Parameters.UsrCad_brr)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        ''' <summary>
        ''' Same pattern for DataCad_brr.
        ''' </summary>
        Public ReadOnly Property DataCad_brr() As Talledex.UAU.DAL.AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_brr, Parameters.DataCad_brr)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        ''' <summary>
        ''' Same pattern for AtInat_brr.
        ''' </summary>
        Public ReadOnly Property AtInat_brr() As Talledex.UAU.DAL.AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_brr, Parameters.AtInat_brr)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        ''' <summary>
        ''' Same pattern for CodigoDNE_brr.
        ''' </summary>
        Public ReadOnly Property CodigoDNE_brr() As Talledex.UAU.DAL.AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodigoDNE_brr, Parameters.CodigoDNE_brr)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property


    #End Region	'AggregateParameter TearOff's

        Private _clause as AggregateClause
    End Class
#End Region	'TearOff's class

    ''' <summary>
    ''' The entity stored here supplies the Query that AggregateClauseReset flushes.
    ''' </summary>
    Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
        Me._entity = entity
    End Sub

    ''' <summary>
    ''' Lazily created and kept for the clause's lifetime, as in WhereClause.
    ''' </summary>
    Public ReadOnly Property TearOff() As TearOffAggregateParameter
        Get
            If _tearOff Is Nothing Then
                _tearOff = New TearOffAggregateParameter(Me)
            End If
            Return _tearOff
        End Get
    End Property

    ''' <summary>
    ''' Caches the first aggregate for Num_brr, so repeated reads configure one parameter instead of
    ''' stacking several.
    ''' </summary>
    Public ReadOnly Property Num_brr() As Talledex.UAU.DAL.AggregateParameter
        Get
            If Me._Num_brr_W Is Nothing Then
                Me._Num_brr_W = TearOff.Num_brr
            End If
            Return Me._Num_brr_W
        End Get
    End Property

    Public ReadOnly Property NumCid_brr() As Talledex.UAU.DAL.AggregateParameter
        Get
            If Me._NumCid_brr_W Is Nothing Then
                Me._NumCid_brr_W = TearOff.NumCid_brr
            End If
            Return Me._NumCid_brr_W
        End Get
    End Property

    Public ReadOnly Property Desc_brr() As Talledex.UAU.DAL.AggregateParameter
        Get
            If Me._Desc_brr_W Is Nothing Then
                Me._Desc_brr_W = TearOff.Desc_brr
            End If
            Return Me._Desc_brr_W
        End Get
    End Property

    Public ReadOnly Property UsrCad_brr() As Talledex.UAU.DAL.AggregateParameter
        Get
            If Me._UsrCad_brr_W Is Nothing Then
                Me._UsrCad_brr_W = TearOff.UsrCad_brr
            End If
            Return Me._UsrCad_brr_W
        End Get
    End Property

    Public ReadOnly Property DataCad_brr() As Talledex.UAU.DAL.AggregateParameter
        Get
            If Me._DataCad_brr_W Is Nothing Then
                Me._DataCad_brr_W = TearOff.DataCad_brr
            End If
            Return Me._DataCad_brr_W
        End Get
    End Property

    Public ReadOnly Property AtInat_brr() As Talledex.UAU.DAL.AggregateParameter
        Get
            If Me._AtInat_brr_W Is Nothing Then
                Me._AtInat_brr_W = TearOff.AtInat_brr
            End If
            Return Me._AtInat_brr_W
        End Get
    End Property

    Public ReadOnly Property CodigoDNE_brr() As Talledex.UAU.DAL.AggregateParameter
        Get
            If Me._CodigoDNE_brr_W Is Nothing Then
                Me._CodigoDNE_brr_W = TearOff.CodigoDNE_brr
            End If
            Return Me._CodigoDNE_brr_W
        End Get
    End Property

    ''' <summary>
    ''' Nothing means no aggregate has been added through this clause for that column since the last
    ''' reset.
    ''' </summary>
    Private _Num_brr_W As Talledex.UAU.DAL.AggregateParameter = Nothing
    Private _NumCid_brr_W As Talledex.UAU.DAL.AggregateParameter = Nothing
    Private _Desc_brr_W As Talledex.UAU.DAL.AggregateParameter = Nothing
    Private _UsrCad_brr_W As Talledex.UAU.DAL.AggregateParameter = Nothing
    Private _DataCad_brr_W As Talledex.UAU.DAL.AggregateParameter = Nothing
    Private _AtInat_brr_W As Talledex.UAU.DAL.AggregateParameter = Nothing
    Private _CodigoDNE_brr_W As Talledex.UAU.DAL.AggregateParameter = Nothing

    ''' <summary>
    ''' Clears the cached aggregates and then the query's aggregate list, which lets a new aggregate
    ''' query be built on the same entity.
    ''' </summary>
    Public Sub AggregateClauseReset()

        _Num_brr_W = Nothing
        _NumCid_brr_W = Nothing
        _Desc_brr_W = Nothing
        _UsrCad_brr_W = Nothing
        _DataCad_brr_W = Nothing
        _AtInat_brr_W = Nothing
        _CodigoDNE_brr_W = Nothing

        ' Flushing only the query without the lines above would leave these properties returning
        ' parameters that the query no longer holds.
        Me._entity.Query.FlushAggregateParameters()

    End Sub

    Private _entity As Talledex.UAU.DAL.BusinessEntity
    Private _tearOff As TearOffAggregateParameter
End Class

    ''' <summary>
    ''' One AggregateClause per entity, created on first use and shared by all callers.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
#End Region

#Region "AddNew() Method"

    ''' <summary>
    ''' Adds nothing to the base behaviour; the BairroInfo overload further down is the one that
    ''' fills columns.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()


    End Sub
#End Region

#Region "LoadAll() Method"

    ''' <summary>
    ''' Loads every Bairro row with no filter; the result is whatever the base LoadFromSql reports.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)

    End Function

#End Region

#Region "LoadByPrimaryKey() Method"
    ''' <summary>
    ''' Loads the single row whose key equals Num_brr, matching the one-column key returned by
    ''' GetPrimaryKeyFields.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_brr As Integer) As Boolean

        Dim parms As ListDictionary = New ListDictionary()
        ' Starts empty and gets its real value only after the command text has been built; it is
        ' appended at the return.
        Dim custWhere As String = String.Empty

        ' The dictionary maps the parameter shape to its value, and the same dictionary feeds both
        ' the declaration text and LoadFromSql.
        parms.Add(Parameters.Num_brr, Num_brr)

        ' This declaration text is placed ahead of the SELECT, so the statement carries its own
        ' parameter declarations.
        Dim sqlParamDeclaration As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parms)
        ' At this point the text ends in "WHERE " because custWhere is still empty; for example
        ' "<declarations>SELECT * FROM [Bairro] WHERE ".
        Dim sqlCommand As String = sqlParamDeclaration & "SELECT * FROM [" + Me.QuerySource + "] WHERE " + custWhere
        ' Filled from the base key clause, which is built from the key field list returned by
        ' GetPrimaryKeyFields.
        custWhere = Me.GetWherePrimaryKey()

        ' The final SQL is the declarations plus "SELECT * FROM [Bairro] WHERE " plus the key
        ' clause, run with the Num_brr value from parms.
        Return MyBase.LoadFromSql(sqlCommand & custWhere, parms)


    End Function

#End Region


#Region "ColumnNames"

    ''' <summary>
    ''' Backing field for ColumnNamesCOM; it stays Nothing until the first call.
    ''' </summary>
    Private ec As BairroColumnNames

    ''' <summary>
    ''' Returns the same BairroColumnNames instance on every call, so COM clients reading column
    ''' names share one object per entity.
    ''' </summary>
    Public Function ColumnNamesCOM() As BairroColumnNames

        If ec Is Nothing Then
            ec = New BairroColumnNames()
        End If

        Return ec

    End Function

    ''' <summary>
    ''' 	Class Column Names Class. To be use in COM environment.
    ''' </summary>
    <ComClass()> _
    Public Class BairroColumnNames

        ''' <summary>
        ''' Each getter returns the matching ColumnNames constant, so the COM view and the .NET
        ''' constants cannot drift apart.
        ''' </summary>
        Public ReadOnly Property Num_brr() As String
            Get
                Return ColumnNames.Num_brr
            End Get
        End Property
        Public ReadOnly Property NumCid_brr() As String
            Get
                Return ColumnNames.NumCid_brr
            End Get
        End Property
        Public ReadOnly Property Desc_brr() As String
            Get
                Return ColumnNames.Desc_brr
            End Get
        End Property
        Public ReadOnly Property UsrCad_brr() As String
            Get
                Return ColumnNames.UsrCad_brr
            End Get
        End Property
        Public ReadOnly Property DataCad_brr() As String
            Get
                Return ColumnNames.DataCad_brr
            End Get
        End Property
        Public ReadOnly Property AtInat_brr() As String
            Get
                Return ColumnNames.AtInat_brr
            End Get
        End Property
        Public ReadOnly Property CodigoDNE_brr() As String
            Get
                Return ColumnNames.CodigoDNE_brr
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Constants give compile-time column names for the where, aggregate and join builders and for
    ''' the typed properties; changing one here changes the SQL column every one of them uses.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames
        Public Const Num_brr As String = "Num_brr"
        Public Const NumCid_brr As String = "NumCid_brr"
        Public Const Desc_brr As String = "Desc_brr"
        Public Const UsrCad_brr As String = "UsrCad_brr"
        Public Const DataCad_brr As String = "DataCad_brr"
        Public Const AtInat_brr As String = "AtInat_brr"
        Public Const CodigoDNE_brr As String = "CodigoDNE_brr"

    End Class
#End Region

#Region "Fields"

    ''' <summary>
    ''' Private holder of one Field slot per column; the typed properties hand these slots to the
    ''' base GetField together with the column name.
    ''' </summary>
    Private Class MyFields
        Private _Num_brr As UAUADODB.Field
        Private _NumCid_brr As UAUADODB.Field
        Private _Desc_brr As UAUADODB.Field
        Private _UsrCad_brr As UAUADODB.Field
        Private _DataCad_brr As UAUADODB.Field
        Private _AtInat_brr As UAUADODB.Field
        Private _CodigoDNE_brr As UAUADODB.Field

        Public Property Num_brr() As UAUADODB.Field
            Get
                Return _Num_brr
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Num_brr = Value
            End Set
        End Property

        Public Property NumCid_brr() As UAUADODB.Field
            Get
                Return _NumCid_brr
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumCid_brr = Value
            End Set
        End Property

        Public Property Desc_brr() As UAUADODB.Field
            Get
                Return _Desc_brr
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Desc_brr = Value
            End Set
        End Property

        Public Property UsrCad_brr() As UAUADODB.Field
            Get
                Return _UsrCad_brr
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _UsrCad_brr = Value
            End Set
        End Property

        Public Property DataCad_brr() As UAUADODB.Field
            Get
                Return _DataCad_brr
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataCad_brr = Value
            End Set
        End Property

        Public Property AtInat_brr() As UAUADODB.Field
            Get
                Return _AtInat_brr
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _AtInat_brr = Value
            End Set
        End Property

        Public Property CodigoDNE_brr() As UAUADODB.Field
            Get
                Return _CodigoDNE_brr
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _CodigoDNE_brr = Value
            End Set
        End Property
    End Class

#End Region

#Region "Properties"


    ''' <summary>
    ''' Reads and writes the current row through GetField with this column's Field slot and name;
    ''' which row is current depends on the recordset position set by Rewind, MoveNext or Item.
    ''' </summary>
    Public Overridable Property Num_brr() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_brr, ColumnNames.Num_brr))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_brr, ColumnNames.Num_brr), Value)
        End Set
    End Property

    ''' <summary>
    ''' Same access pattern as Num_brr for NumCid_brr, as an Integer.
    ''' </summary>
    Public Overridable Property NumCid_brr() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCid_brr, ColumnNames.NumCid_brr))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumCid_brr, ColumnNames.NumCid_brr), Value)
        End Set
    End Property

    ''' <summary>
    ''' Same access pattern, typed as String through GetString and SetString.
    ''' </summary>
    Public Overridable Property Desc_brr() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Desc_brr, ColumnNames.Desc_brr))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Desc_brr, ColumnNames.Desc_brr), Value)
        End Set
    End Property

    ''' <summary>
    ''' Same access pattern for UsrCad_brr; the matching parameter is declared with length 8.
    ''' </summary>
    Public Overridable Property UsrCad_brr() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_brr, ColumnNames.UsrCad_brr))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_brr, ColumnNames.UsrCad_brr), Value)
        End Set
    End Property

    ''' <summary>
    ''' Same access pattern, typed as DateTime.
    ''' </summary>
    Public Overridable Property DataCad_brr() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_brr, ColumnNames.DataCad_brr))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_brr, ColumnNames.DataCad_brr), Value)
        End Set
    End Property

    ''' <summary>
    ''' Same access pattern, typed as Boolean; AddNew and GetInfoData copy this column without a
    ''' null check.
    ''' </summary>
    Public Overridable Property AtInat_brr() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.AtInat_brr, ColumnNames.AtInat_brr))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.AtInat_brr, ColumnNames.AtInat_brr), Value)
        End Set
    End Property

    ''' <summary>
    ''' Same access pattern for CodigoDNE_brr as an Integer.
    ''' </summary>
    Public Overridable Property CodigoDNE_brr() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodigoDNE_brr, ColumnNames.CodigoDNE_brr))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.CodigoDNE_brr, ColumnNames.CodigoDNE_brr), Value)
        End Set
    End Property


#End Region

#Region "String Properties"

    ''' <summary>
    ''' String view of Num_brr: a null column reads as an empty string, and writing an empty string
    ''' sets the column to null.
    ''' </summary>
    Public Overridable Property s_Num_brr() As String
        Get
            ' The null check comes first so the typed getter is never asked to convert a null
            ' value.
            If MyBase.IsColumnNull(ColumnNames.Num_brr) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_brr, ColumnNames.Num_brr))
            End If
        End Get
        Set(ByVal Value As String)
            ' Only the exact empty string maps to null; a value such as " " takes the conversion
            ' path below.
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Num_brr)
            Else
                ' Converts the text with SetIntegerAsString and stores it through the typed
                ' Num_brr setter; for example "12" becomes 12.
                Me.Num_brr = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same string-to-null mapping as s_Num_brr, applied to NumCid_brr.
    ''' </summary>
    Public Overridable Property s_NumCid_brr() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumCid_brr) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCid_brr, ColumnNames.NumCid_brr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumCid_brr)
            Else
                Me.NumCid_brr = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For Desc_brr the conversion is string to string; the only special case is that an empty
    ''' string becomes a null column.
    ''' </summary>
    Public Overridable Property s_Desc_brr() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Desc_brr) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Desc_brr, ColumnNames.Desc_brr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Desc_brr)
            Else
                Me.Desc_brr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same mapping as s_Desc_brr, applied to UsrCad_brr.
    ''' </summary>
    Public Overridable Property s_UsrCad_brr() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrCad_brr) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_brr, ColumnNames.UsrCad_brr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_brr)
            Else
                Me.UsrCad_brr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' An empty string clears the date to null; any other text is parsed by SetDateTimeAsString
    ''' before the typed setter runs.
    ''' </summary>
    Public Overridable Property s_DataCad_brr() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataCad_brr) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_brr, ColumnNames.DataCad_brr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DataCad_brr)
            Else
                Me.DataCad_brr = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' An empty string nulls the bit column; any other text is converted by SetBooleanAsString.
    ''' </summary>
    Public Overridable Property s_AtInat_brr() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.AtInat_brr) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.AtInat_brr, ColumnNames.AtInat_brr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.AtInat_brr)
            Else
                Me.AtInat_brr = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same mapping as s_Num_brr, applied to CodigoDNE_brr.
    ''' </summary>
    Public Overridable Property s_CodigoDNE_brr() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodigoDNE_brr) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodigoDNE_brr, ColumnNames.CodigoDNE_brr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.CodigoDNE_brr)
            Else
                Me.CodigoDNE_brr = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property


#End Region

#Region "Query Propertie"

    ''' <summary>
    ''' Creates the join list on first read and hands it to the query at the same time, so later
    ''' changes through this proxy are seen by the query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy()
                ' SetJoins is called only once, when the proxy is created; replacing _joins
                ' elsewhere would leave the query holding the old list.
                Query.SetJoins(CType(Me._joins, Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter))
            End If
            Return Me._joins
        End Get
    End Property
    Private _joins As JoinsProxy = Nothing

#End Region

#Region "Join Clause"
    ''' <summary>
    ''' Adds only an alias-keyed indexer that wraps stored JoinParameter objects in JoinClause.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Returns Nothing when no join with that alias exists, so check the result before using
        ''' it.
        ''' </summary>
        Default Overloads Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' A new JoinClause wrapper is made on each lookup, so its cached condition
                    ' fields start empty every time; the tear-off still finds existing conditions
                    ' by key in the underlying JoinConditions.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Wraps one JoinParameter to add or reuse conditions keyed by Bairro column, and to manage the
    ''' columns pulled from the joined table.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause


#Region "TearOff's class"
        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, these properties first look up an existing
        ''' condition by column name and return it, so repeated reads do not add duplicates.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                Me._clause = clause
            End Sub


        #Region "JoinConditions"
            ''' <summary>
            ''' With a condition already keyed as "Num_brr" in JoinConditions, that one is returned;
            ''' otherwise a new EQUAL condition for Bairro is created and added.
            ''' </summary>
            Public ReadOnly Property Num_brr() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing

                    ' The key is the bare column name, while AddJoinCondition below keys by a
                    ' bracketed alias.column when a source clause is given, so the two kinds of
                    ' keys do not collide.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_brr) Then

                        Return Me._clause.JoinConditions(ColumnNames.Num_brr)

                    End If

                    ' The constructor receives the column, its parameter shape, an empty string,
                    ' the EQUAL operand, False, Nothing and the table name "Bairro".
                    where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Num_brr, Parameters.Num_brr,"",WhereParameter.Operand.EQUAL,False,Nothing,"Bairro")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same lookup-then-create rule as Num_brr, keyed by "NumCid_brr".
            ''' </summary>
            Public ReadOnly Property NumCid_brr() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCid_brr) Then

                        Return Me._clause.JoinConditions(ColumnNames.NumCid_brr)

                    End If

                    where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumCid_brr, Parameters.NumCid_brr,"",WhereParameter.Operand.EQUAL,False,Nothing,"Bairro")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same lookup-then-create rule, keyed by "Desc_brr".
            ''' </summary>
            Public ReadOnly Property Desc_brr() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Desc_brr) Then

                        Return Me._clause.JoinConditions(ColumnNames.Desc_brr)

                    End If

                    where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Desc_brr, Parameters.Desc_brr,"",WhereParameter.Operand.EQUAL,False,Nothing,"Bairro")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same lookup-then-create rule, keyed by "UsrCad_brr".
            ''' </summary>
            Public ReadOnly Property UsrCad_brr() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_brr) Then

                        Return Me._clause.JoinConditions(ColumnNames.UsrCad_brr)

                    End If

                    where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.UsrCad_brr, Parameters.UsrCad_brr,"",WhereParameter.Operand.EQUAL,False,Nothing,"Bairro")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same lookup-then-create rule, keyed by "DataCad_brr".
            ''' </summary>
            Public ReadOnly Property DataCad_brr() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_brr) Then

                        Return Me._clause.JoinConditions(ColumnNames.DataCad_brr)

                    End If

                    where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DataCad_brr, Parameters.DataCad_brr,"",WhereParameter.Operand.EQUAL,False,Nothing,"Bairro")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same lookup-then-create rule, keyed by "AtInat_brr".
            ''' </summary>
            Public ReadOnly Property AtInat_brr() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.AtInat_brr) Then

                        Return Me._clause.JoinConditions(ColumnNames.AtInat_brr)

                    End If

                    where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.AtInat_brr, Parameters.AtInat_brr,"",WhereParameter.Operand.EQUAL,False,Nothing,"Bairro")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same lookup-then-create rule, keyed by "CodigoDNE_brr".
            ''' </summary>
            Public ReadOnly Property CodigoDNE_brr() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodigoDNE_brr) Then

                        Return Me._clause.JoinConditions(ColumnNames.CodigoDNE_brr)

                    End If

                    where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.CodigoDNE_brr, Parameters.CodigoDNE_brr,"",WhereParameter.Operand.EQUAL,False,Nothing,"Bairro")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

        #End Region	'JoinConditions

            ''' <summary>
            ''' The JoinParameter being edited; unlike the other tear-offs it refers to the join
            ''' itself and not to an outer clause.
            ''' </summary>
            Private _clause as Talledex.UAU.DAL.JoinParameter
        End Class
#End Region	'TearOff's class

        ''' <summary>
        ''' All methods of this wrapper act on the JParameter given here, which the JoinsProxy
        ''' indexer takes from its own list.
        ''' </summary>
        Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Lazily created and kept for this wrapper's lifetime.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
          Get
            If _tearOff Is Nothing Then
                _tearOff = new TearOffJoinParameter(Me._joinparameter)
            End If
            Return _tearOff
          End Get
        End Property

        ''' <summary>
        ''' Forwards the column name to the join so that column from the joined table is part of the
        ''' result.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Removes every result column previously added from the joined table.
        ''' </summary>
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the join's condition dictionary and the local caches together; clearing only the
        ''' dictionary would leave the cached properties returning conditions that are no longer in
        ''' the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_brr_J = Nothing
            Me._NumCid_brr_J = Nothing
            Me._Desc_brr_J = Nothing
            Me._UsrCad_brr_J = Nothing
            Me._DataCad_brr_J = Nothing
            Me._AtInat_brr_J = Nothing
            Me._CodigoDNE_brr_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds or reuses a condition whose key comes from the parameter name. Operand applies only
        ''' when a new condition is created; an existing one is returned unchanged.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.EQUAL) As Talledex.UAU.DAL.JoinCondition

            Dim campo As String

            ' Without a source clause the key is just the parameter name without "@", so
            ' Parameters.Num_brr gives "Num_brr", the same key the tear-off uses.
            If FromJoinClause Is Nothing Then
                campo = CStr(ColumnParameter.Name).Replace("@", "")
            Else
                ' With a source clause whose alias is "C", Parameters.NumCid_brr gives
                ' "[C].[NumCid_brr]", which qualifies the column by the other side's alias.
                campo = "[" & FromJoinClause._joinparameter.JoinedAlias & "]" _
                & ".[" & CStr(ColumnParameter.Name).Replace("@", "") & "]"
            End If

            Dim where As Talledex.UAU.DAL.JoinCondition = Nothing

            ' Reuse by key means that a second call with the same column and alias returns the
            ' first condition, even when a different Operand is passed.
            If Me._joinparameter.JoinConditions.ContainsKey(campo) Then
                where = Me._joinparameter.JoinConditions(campo)

            Else
                ' Created without the table-name argument the tear-off passes, and then registered
                ' with the join.
                where = New Talledex.UAU.DAL.JoinCondition(campo, ColumnParameter,"",Operand,False,Nothing,Nothing)
                Me._joinparameter.AddJoinCondition(where)

            End If

            Return where

        End Function

        Private _joinparameter as Talledex.UAU.DAL.JoinParameter
        Private _tearOff as TearOffJoinParameter

        ''' <summary>
        ''' Caches the tear-off result for this wrapper; because the tear-off reuses conditions by
        ''' key, this cache mainly saves the dictionary lookup.
        ''' </summary>
        Public ReadOnly Property Num_brr() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._Num_brr_J Is Nothing) Then
                  Me._Num_brr_J = TearOff.Num_brr
                End If
                Return Me._Num_brr_J
            End Get
        End Property

        Private _Num_brr_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Public ReadOnly Property NumCid_brr() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._NumCid_brr_J Is Nothing) Then
                  Me._NumCid_brr_J = TearOff.NumCid_brr
                End If
                Return Me._NumCid_brr_J
            End Get
        End Property

        Private _NumCid_brr_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Public ReadOnly Property Desc_brr() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._Desc_brr_J Is Nothing) Then
                  Me._Desc_brr_J = TearOff.Desc_brr
                End If
                Return Me._Desc_brr_J
            End Get
        End Property

        Private _Desc_brr_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Public ReadOnly Property UsrCad_brr() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._UsrCad_brr_J Is Nothing) Then
                  Me._UsrCad_brr_J = TearOff.UsrCad_brr
                End If
                Return Me._UsrCad_brr_J
            End Get
        End Property

        Private _UsrCad_brr_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Public ReadOnly Property DataCad_brr() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._DataCad_brr_J Is Nothing) Then
                  Me._DataCad_brr_J = TearOff.DataCad_brr
                End If
                Return Me._DataCad_brr_J
            End Get
        End Property

        Private _DataCad_brr_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Public ReadOnly Property AtInat_brr() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._AtInat_brr_J Is Nothing) Then
                  Me._AtInat_brr_J = TearOff.AtInat_brr
                End If
                Return Me._AtInat_brr_J
            End Get
        End Property

        Private _AtInat_brr_J as Talledex.UAU.DAL.JoinCondition = Nothing
        Public ReadOnly Property CodigoDNE_brr() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._CodigoDNE_brr_J Is Nothing) Then
                  Me._CodigoDNE_brr_J = TearOff.CodigoDNE_brr
                End If
                Return Me._CodigoDNE_brr_J
            End Get
        End Property

        Private _CodigoDNE_brr_J as Talledex.UAU.DAL.JoinCondition = Nothing

    End Class
#End Region


#Region "Parameters"
    ''' <summary>
    ''' Central factory of ADODB parameter shapes; the names, SQL types and sizes here must match
    ''' the table, because insert, update, delete and key loading all use them.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters

        ''' <summary>
        ''' Each read calls the factory again instead of returning a stored object, so separate
        ''' commands do not append one shared instance.
        ''' </summary>
        Public Shared ReadOnly Property Num_brr As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_brr", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumCid_brr As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumCid_brr", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Desc_brr As UAUADODB.Parameter
            Get
                ' Declared as VarChar with size 100; a size of 0 is used for the fixed-size types.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Desc_brr", SqlDbType.VarChar, 100)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_brr As UAUADODB.Parameter
            Get
                ' Declared as VarChar with size 8.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_brr", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_brr As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_brr", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AtInat_brr As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AtInat_brr", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodigoDNE_brr As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodigoDNE_brr", SqlDbType.Int, 0)
            End Get
        End Property


    End Class
#End Region

#Region "DBMSCommands"

    ''' <summary>
    ''' Builds a positional INSERT whose column list and "?" placeholders come from the same
    ''' parameter collection, keeping them in the same order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

		Dim cmd As Command = New CommandClass()
		Dim sb_fields As System.Text.StringBuilder = New System.Text.StringBuilder()
		Dim sb_params As System.Text.StringBuilder = New System.Text.StringBuilder()

		' Plain text command, so the "?" markers are bound to parameters by position.
		cmd.CommandType = CommandTypeEnum.adCmdText

		' Fill cmd parameters
        Me.CreateParameters(cmd)

		' For seven parameters this yields "[Num_brr],...,[CodigoDNE_brr]," and seven "?,"
		' entries, each with a trailing comma.
		For Each p As Parameter in cmd.Parameters
			sb_fields.Append("[")
			sb_fields.Append(p.Name.Replace("@", ""))
			sb_fields.Append("],")
			sb_params.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma; for example "INSERT INTO [Bairro]
		' ([Num_brr],...) VALUES (?,...)". CreateParameters always appends seven entries, so the
		' length is never zero here.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sb_fields.ToString(0, sb_fields.Length-1), _
								sb_params.ToString(0, sb_params.Length-1))

		Return cmd

    End Function

    ''' <summary>
    ''' Uses the same seven parameters as the insert and leaves the text to the base GetSQLUpdate,
    ''' which receives that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

            Dim cmd As Command = New CommandClass()
            cmd.CommandType = CommandTypeEnum.adCmdText
            ' Fill cmd parameters
            Me.CreateParameters(cmd)
            ' The parameter order set by CreateParameters is what the base sees when it builds the
            ' SET and key parts.
            cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
            Return cmd

    End Function

    ''' <summary>
    ''' Deletes by key alone, so the only parameter is Num_brr, the single field in
    ''' GetPrimaryKeyFields.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim sb_fields As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Set cmd parameters
        cmd.Parameters.Append(Parameters.Num_brr)
        ' The declaration text is placed first, and the DELETE is appended after it.
        cmd.CommandText=Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros( cmd)
        ' The key clause comes from the base, built from GetPrimaryKeyFields.
        cmd.CommandText &= ("DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey())

        Return cmd

    End Function

    ''' <summary>
    ''' This order fixes both the INSERT column order and the parameter order passed to
    ''' GetSQLUpdate; add a new column here and in Parameters together.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.Num_brr)
        cmd.Parameters.Append(Parameters.NumCid_brr)
        cmd.Parameters.Append(Parameters.Desc_brr)
        cmd.Parameters.Append(Parameters.UsrCad_brr)
        cmd.Parameters.Append(Parameters.DataCad_brr)
        cmd.Parameters.Append(Parameters.AtInat_brr)
        cmd.Parameters.Append(Parameters.CodigoDNE_brr)

    End Sub

#End Region


#Region "Primary Keys"

    ''' <summary>
    ''' A single-column key, Num_brr, which LoadByPrimaryKey, GetDeleteCommand and both Delete
    ''' overloads also assume.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Dim _PrimaryKeyFields() As String = New String() {"Num_brr"}
		Return 	_PrimaryKeyFields	

    End Function

#End Region

#Region "Item Property"

    Public Overloads Sub Item(ByVal Index As Int32)
        Dim i As Integer

        ' Index is zero-based: Index 3 rewinds and moves three times, landing on the fourth row.
        ' An Index at or past RowCount moves RowCount - 1 times from the first row, to the last
        ' row.
        ' Zero or a negative Index goes to the first row.
        If Index >= Me.RowCount Then
            ' With an empty recordset, Index 0 already meets this test, so only Rewind runs and
            ' the loop to RowCount - 2 executes no passes.
            Me.Rewind()
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
            Exit Sub
        End If

        If Index <= 0 Then
            Me.Rewind()
            Exit Sub
        End If

        Me.Rewind()

        For i = 0 To Index - 1
            Me.MoveNext()
        Next

    End Sub

#End Region
	
#Region "Entity Methods"

    ''' <summary>
    ''' Central validation hook called by AddNew, Insert and Alter before any data is written;
    ''' exceptions are rethrown unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objBairroInfo As BairroInfo)
        Try

            Me.ValidaDadosNotNull(objBairroInfo)

        Catch Throw_ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Called by both Delete overloads before anything is removed; any exception raised here
    ''' propagates and stops the delete.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal Num_brr As Integer)
        Try


        Catch Throw_ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Throws ExceptionValoresInvalidos carrying Msgerro when that message is not empty.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objBairroInfo As BairroInfo)

        Dim Msgerro As String = ""


        Try


            If Msgerro <> "" Then
                Throw New ExceptionValoresInvalidos("", Msgerro)
            End If

        Catch Throw_ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Writes BairroInfo values into a row: when rows are loaded and the key is already present,
    ''' that row is overwritten, otherwise a new row is added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objBairroInfo As BairroInfo)
        Try

            'Valida Dados inseridos
            ValidaDados(objBairroInfo)

            ' With no loaded rows there is nothing to search, so a new row is added directly.
            If Me.RowCount <> 0 Then
                ' Verificar se já existe um registro
                Me.FindByPrimaryKey(objBairroInfo)

                ' EOF after the key search means no match, so a new row is added; on a match the
                ' cursor stays on the found row and the assignments below overwrite it.
                If CType(Me.DefaultView, RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Atribui valores de campos
            Me.Num_brr = objBairroInfo.Num_brr

            ' Nullable columns copy null as null instead of writing a default value; Num_brr and
            ' AtInat_brr are copied without this check.
            If objBairroInfo.IsColumnNull(objBairroInfo.ColumnNames.NumCid_brr) Then
                SetColumnNull(objBairroInfo.ColumnNames.NumCid_brr)
            Else
                Me.NumCid_brr = objBairroInfo.NumCid_brr
            End If
            If objBairroInfo.IsColumnNull(objBairroInfo.ColumnNames.Desc_brr) Then
                SetColumnNull(objBairroInfo.ColumnNames.Desc_brr)
            Else
                Me.Desc_brr = objBairroInfo.Desc_brr
            End If
            If objBairroInfo.IsColumnNull(objBairroInfo.ColumnNames.UsrCad_brr) Then
                SetColumnNull(objBairroInfo.ColumnNames.UsrCad_brr)
            Else
                Me.UsrCad_brr = objBairroInfo.UsrCad_brr
            End If
            If objBairroInfo.IsColumnNull(objBairroInfo.ColumnNames.DataCad_brr) Then
                SetColumnNull(objBairroInfo.ColumnNames.DataCad_brr)
            Else
                Me.DataCad_brr = objBairroInfo.DataCad_brr
            End If
            ' AtInat_brr is assigned straight from the info object, so a null there is not carried
            ' over as null.
            Me.AtInat_brr = objBairroInfo.AtInat_brr
            If objBairroInfo.IsColumnNull(objBairroInfo.ColumnNames.CodigoDNE_brr) Then
                SetColumnNull(objBairroInfo.ColumnNames.CodigoDNE_brr)
            Else
                Me.CodigoDNE_brr = objBairroInfo.CodigoDNE_brr
            End If

        Catch Throw_ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates and then hands the whole BairroInfo to the base Insert; no row in the loaded
    ''' recordset is touched here.
    ''' </summary>
    Public Sub Insert(ByVal objBairroInfo As BairroInfo)
        Try

            'Valida Dados inseridos
            ValidaDados(objBairroInfo)


            MyBase.Insert(objBairroInfo)

        Catch Throw_ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same shape as Insert, delegating the update to the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objBairroInfo As BairroInfo)
        Try

            'Valida Dados inseridos
            ValidaDados(objBairroInfo)


            MyBase.Alter(objBairroInfo)

        Catch Throw_ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Convenience overload that deletes by key value alone.
    ''' </summary>
    Public Sub Delete(ByVal Num_brr As Integer)
        Try


            ValidaDELETE(Num_brr)


            ' Only the key is set, which is all the other overload and the key search need.
            Dim objBairroInfo As New BairroInfo()

            objBairroInfo.Num_brr = Num_brr
            Delete(objBairroInfo)

        Catch Throw_ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes in the database through the base and then, when rows are loaded, removes the same
    ''' row from the in-memory recordset.
    ''' </summary>
    Public Sub Delete(ByVal objBairroInfo As BairroInfo)
        Dim objBairro As New Bairro()

        Try


            ValidaDELETE(objBairroInfo.Num_brr) ' Valida se pode excluir

            ' The base delete runs first; if it throws, the local recordset is left as it was.
            MyBase.Delete(objBairroInfo)

            ' With no loaded rows there is no local copy to remove, so the position and filter
            ' steps are skipped.
            If Me.RowCount <> 0 Then
                'Armazena posiçao e filtro
                Me.ArmazenarPosicaoEFiltro()

                Dim objBairroInfoChave As New BairroInfo()

                objBairroInfoChave.Num_brr = objBairroInfo.Num_brr
                ' The search moves the cursor and may change the filter, which is why position and
                ' filter are stored beforehand and restored afterward.
                Me.FindByPrimaryKey(objBairroInfoChave)

                ' Not EOF means the row was found locally; the recordset delete and AcceptChanges
                ' act only on that current row.
                If Not CType(Me.DefaultView, RecordsetClass).EOF Then
                    CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                'Restaura posicao e filtro
                Me.RestaurarPosicaoFiltro()
            End If

        Catch Throw_ex As Exception
            Throw
        End Try
    End Sub

#Region "Get Informations Data"

    ''' <summary>
    ''' Copies the current row into a new BairroInfo so that callers get a detached snapshot of the
    ''' fields.
    ''' </summary>
    Public Function GetInfoData() As BairroInfo

        Dim objBairroInfo As New BairroInfo()

        ' Fields are copied unless the recordset is at EOF or BOF, which means it has no current
        ' row. Then the returned object keeps its defaults.
        If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
            ' The key is always copied when a current row exists; nullable columns below are
            ' copied only when not null, so null columns keep the BairroInfo defaults.
            objBairroInfo.Num_brr = Me.Num_brr
            If Not Me.IsColumnNull(ColumnNames.NumCid_brr) Then
                objBairroInfo.NumCid_brr = Me.NumCid_brr
            End If
            If Not Me.IsColumnNull(ColumnNames.Desc_brr) Then
                objBairroInfo.Desc_brr = Me.Desc_brr
            End If
            If Not Me.IsColumnNull(ColumnNames.UsrCad_brr) Then
                objBairroInfo.UsrCad_brr = Me.UsrCad_brr
            End If
            If Not Me.IsColumnNull(ColumnNames.DataCad_brr) Then
                objBairroInfo.DataCad_brr = Me.DataCad_brr
            End If
            ' AtInat_brr is copied without a null check, as in AddNew.
            objBairroInfo.AtInat_brr = Me.AtInat_brr
            If Not Me.IsColumnNull(ColumnNames.CodigoDNE_brr) Then
                objBairroInfo.CodigoDNE_brr = Me.CodigoDNE_brr
            End If
        End If

        Return objBairroInfo

    End Function

#End Region

#End Region

End Class
