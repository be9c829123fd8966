' Maps the ModVenObr table to an entity object. Typed properties and their string-form twins read
' and write the current row through the base-class field helpers. The lazily created Where,
' Aggregate and Joins helpers add conditions to the entity's shared Query, and those conditions
' stay there until the matching reset or clear method removes them. Column names, parameter
' definitions and the three-column key (Empresa_MvObr, NumMven_MvObr, Obra_MvObr) are declared
' once, and the load, insert, update and delete commands reuse them. The info-object methods
' validate required fields first, then copy values into or out of the current row or hand the info
' object to the base class.
#Region "Includes"
Imports System
Imports System.Collections.Specialized
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

#End Region

''' <summary>
''' Declared MustInherit, so the entity is used through a derived type. Every statement built below
''' takes the table name from QuerySource, which the constructor sets.
''' </summary>
Public MustInherit Class _ModVenObr
    Inherits SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Builds filter conditions, one per column. Each condition it creates is pushed into the
    ''' owning entity's Query at once and tagged with the entity's QuerySource, so reading one of
    ''' its properties is enough to add a filter.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause
        ''' <summary>
        ''' Keeps the entity whose Query receives the conditions. The Where property passes the
        ''' entity itself.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and then kept, so every cached property below goes through the same
        ''' tear-off instance.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumMven_MvObr() As WhereParameter
                Get
                    ' Pairs the column name with a definition from Parameters. That definition
                    ' fixes the SQL type and size used when the value is bound.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMven_MvObr, Parameters.NumMven_MvObr)
                    ' Registration happens here, inside the getter, before the caller has set any
                    ' value or operator on the returned object. The caller therefore changes the
                    ' same object the query already holds.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_MvObr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_MvObr, Parameters.Empresa_MvObr)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_MvObr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_MvObr, Parameters.Obra_MvObr)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_MvObr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_MvObr, Parameters.UsrCad_MvObr)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_MvObr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_MvObr, Parameters.DataCad_MvObr)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obs_MvObr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obs_MvObr, Parameters.Obs_MvObr)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_MvObr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_MvObr, Parameters.Tipo_MvObr)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' Returns the same WhereParameter on every read until WhereClauseReset runs. The column is
        ''' registered once, on the first read through TearOff, no matter how many times this
        ''' property is read afterwards. The other six column properties below follow the same
        ''' pattern.
        ''' </summary>
        Public ReadOnly Property NumMven_MvObr() As WhereParameter
            Get
                If _NumMven_MvObr_W Is Nothing Then
                    _NumMven_MvObr_W = TearOff.NumMven_MvObr
                End If
                Return _NumMven_MvObr_W
            End Get
        End Property

        Public ReadOnly Property Empresa_MvObr() As WhereParameter
            Get
                If _Empresa_MvObr_W Is Nothing Then
                    _Empresa_MvObr_W = TearOff.Empresa_MvObr
                End If
                Return _Empresa_MvObr_W
            End Get
        End Property

        Public ReadOnly Property Obra_MvObr() As WhereParameter
            Get
                If _Obra_MvObr_W Is Nothing Then
                    _Obra_MvObr_W = TearOff.Obra_MvObr
                End If
                Return _Obra_MvObr_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_MvObr() As WhereParameter
            Get
                If _UsrCad_MvObr_W Is Nothing Then
                    _UsrCad_MvObr_W = TearOff.UsrCad_MvObr
                End If
                Return _UsrCad_MvObr_W
            End Get
        End Property

        Public ReadOnly Property DataCad_MvObr() As WhereParameter
            Get
                If _DataCad_MvObr_W Is Nothing Then
                    _DataCad_MvObr_W = TearOff.DataCad_MvObr
                End If
                Return _DataCad_MvObr_W
            End Get
        End Property

        Public ReadOnly Property Obs_MvObr() As WhereParameter
            Get
                If _Obs_MvObr_W Is Nothing Then
                    _Obs_MvObr_W = TearOff.Obs_MvObr
                End If
                Return _Obs_MvObr_W
            End Get
        End Property

        Public ReadOnly Property Tipo_MvObr() As WhereParameter
            Get
                If _Tipo_MvObr_W Is Nothing Then
                    _Tipo_MvObr_W = TearOff.Tipo_MvObr
                End If
                Return _Tipo_MvObr_W
            End Get
        End Property

        ''' <summary>
        ''' Cache slots for the seven cached properties. Nothing means the column has not been added
        ''' to the query since the last reset.
        ''' </summary>
        Private _NumMven_MvObr_W As WhereParameter = Nothing
        Private _Empresa_MvObr_W As WhereParameter = Nothing
        Private _Obra_MvObr_W As WhereParameter = Nothing
        Private _UsrCad_MvObr_W As WhereParameter = Nothing
        Private _DataCad_MvObr_W As WhereParameter = Nothing
        Private _Obs_MvObr_W As WhereParameter = Nothing
        Private _Tipo_MvObr_W As WhereParameter = Nothing

        ''' <summary>
        ''' Returns the clause to an empty state so the entity can be queried again with new
        ''' filters.
        ''' </summary>
        Public Sub WhereClauseReset()

            _NumMven_MvObr_W = Nothing
            _Empresa_MvObr_W = Nothing
            _Obra_MvObr_W = Nothing
            _UsrCad_MvObr_W = Nothing
            _DataCad_MvObr_W = Nothing
            _Obs_MvObr_W = Nothing
            _Tipo_MvObr_W = Nothing
            ' Both halves are needed. Clearing only the caches would leave the old conditions in
            ' the query. Flushing only the query would leave cached objects that the query no
            ' longer holds, so a later read would return a condition with no effect.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Same design as WhereClause, but for aggregate columns. Conditions are registered with
    ''' AddAggregateParameter, which takes no QuerySource.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause
        ''' <summary>
        ''' Keeps the entity whose Query collects the aggregate parameters. The Aggregate property
        ''' passes the entity itself.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and then kept for the life of the clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumMven_MvObr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMven_MvObr, Parameters.NumMven_MvObr)
                    ' Registration happens before the caller configures the returned object, so
                    ' later changes reach the instance the query already holds.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_MvObr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_MvObr, Parameters.Empresa_MvObr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_MvObr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_MvObr, Parameters.Obra_MvObr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_MvObr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_MvObr, Parameters.UsrCad_MvObr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_MvObr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_MvObr, Parameters.DataCad_MvObr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obs_MvObr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obs_MvObr, Parameters.Obs_MvObr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_MvObr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_MvObr, Parameters.Tipo_MvObr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Cached counterpart of the tear-off. The first read registers the column, and later reads
        ''' return that same object until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property NumMven_MvObr() As AggregateParameter
            Get
                If _NumMven_MvObr_W Is Nothing Then
                    _NumMven_MvObr_W = TearOff.NumMven_MvObr
                End If
                Return _NumMven_MvObr_W
            End Get
        End Property

        Public ReadOnly Property Empresa_MvObr() As AggregateParameter
            Get
                If _Empresa_MvObr_W Is Nothing Then
                    _Empresa_MvObr_W = TearOff.Empresa_MvObr
                End If
                Return _Empresa_MvObr_W
            End Get
        End Property

        Public ReadOnly Property Obra_MvObr() As AggregateParameter
            Get
                If _Obra_MvObr_W Is Nothing Then
                    _Obra_MvObr_W = TearOff.Obra_MvObr
                End If
                Return _Obra_MvObr_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_MvObr() As AggregateParameter
            Get
                If _UsrCad_MvObr_W Is Nothing Then
                    _UsrCad_MvObr_W = TearOff.UsrCad_MvObr
                End If
                Return _UsrCad_MvObr_W
            End Get
        End Property

        Public ReadOnly Property DataCad_MvObr() As AggregateParameter
            Get
                If _DataCad_MvObr_W Is Nothing Then
                    _DataCad_MvObr_W = TearOff.DataCad_MvObr
                End If
                Return _DataCad_MvObr_W
            End Get
        End Property

        Public ReadOnly Property Obs_MvObr() As AggregateParameter
            Get
                If _Obs_MvObr_W Is Nothing Then
                    _Obs_MvObr_W = TearOff.Obs_MvObr
                End If
                Return _Obs_MvObr_W
            End Get
        End Property

        Public ReadOnly Property Tipo_MvObr() As AggregateParameter
            Get
                If _Tipo_MvObr_W Is Nothing Then
                    _Tipo_MvObr_W = TearOff.Tipo_MvObr
                End If
                Return _Tipo_MvObr_W
            End Get
        End Property

        ''' <summary>
        ''' Cache slots for the cached aggregate properties. Nothing means the column has not been
        ''' registered since the last reset.
        ''' </summary>
        Private _NumMven_MvObr_W As AggregateParameter = Nothing
        Private _Empresa_MvObr_W As AggregateParameter = Nothing
        Private _Obra_MvObr_W As AggregateParameter = Nothing
        Private _UsrCad_MvObr_W As AggregateParameter = Nothing
        Private _DataCad_MvObr_W As AggregateParameter = Nothing
        Private _Obs_MvObr_W As AggregateParameter = Nothing
        Private _Tipo_MvObr_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached aggregate parameters so that later reads register them again.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _NumMven_MvObr_W = Nothing
            _Empresa_MvObr_W = Nothing
            _Obra_MvObr_W = Nothing
            _UsrCad_MvObr_W = Nothing
            _DataCad_MvObr_W = Nothing
            _Obs_MvObr_W = Nothing
            _Tipo_MvObr_W = Nothing
            ' Flushing the query together with the caches keeps the two in step. If the caches
            ' kept objects the query had dropped, they would be returned without taking part in
            ' the query.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

#End Region

#Region "Fields Class"
    ''' <summary>
    ''' Holds one UAUADODB.Field slot per column. Each slot starts as Nothing and is handed to
    ''' GetField, together with the column name, on every typed property read and write.
    ''' </summary>
    Private Class MyFields
        Public Property NumMven_MvObr() As UAUADODB.Field
            Get
                Return _NumMven_MvObr
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumMven_MvObr = Value
            End Set
        End Property

        Public Property Empresa_MvObr() As UAUADODB.Field
            Get
                Return _Empresa_MvObr
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Empresa_MvObr = Value
            End Set
        End Property

        Public Property Obra_MvObr() As UAUADODB.Field
            Get
                Return _Obra_MvObr
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Obra_MvObr = Value
            End Set
        End Property

        Public Property UsrCad_MvObr() As UAUADODB.Field
            Get
                Return _UsrCad_MvObr
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _UsrCad_MvObr = Value
            End Set
        End Property

        Public Property DataCad_MvObr() As UAUADODB.Field
            Get
                Return _DataCad_MvObr
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataCad_MvObr = Value
            End Set
        End Property

        Public Property Obs_MvObr() As UAUADODB.Field
            Get
                Return _Obs_MvObr
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Obs_MvObr = Value
            End Set
        End Property

        Public Property Tipo_MvObr() As UAUADODB.Field
            Get
                Return _Tipo_MvObr
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Tipo_MvObr = Value
            End Set
        End Property


        Private _NumMven_MvObr As UAUADODB.Field
        Private _Empresa_MvObr As UAUADODB.Field
        Private _Obra_MvObr As UAUADODB.Field
        Private _UsrCad_MvObr As UAUADODB.Field
        Private _DataCad_MvObr As UAUADODB.Field
        Private _Obs_MvObr As UAUADODB.Field
        Private _Tipo_MvObr As UAUADODB.Field
    End Class

    ''' <summary>
    ''' One instance per entity, so all property accessors of this entity share these Field slots.
    ''' </summary>
    Private fields As MyFields = New MyFields()
#End Region

#Region "AddNew Method"

    ''' <summary>
    ''' The table name set here is used by LoadAll, LoadByPrimaryKey, the insert, update and delete
    ''' commands, and the where-parameter registration. The join conditions below use the same name
    ''' as a separate literal.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "ModVenObr"
    End Sub

    ''' <summary>
    ''' Adds the blank row through the base class. The AddNew overload further down calls the base
    ''' class in the same way and then fills the row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub


    ''' <summary>
    ''' Loads every row of the table with no parameters, so criteria is passed as Nothing.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim criteria As ListDictionary = Nothing

        ' Unlike the other statements here, the table name in this one is not bracketed.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, criteria, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Builds a parameterized SELECT for one key. The text has three parts in order: the text
    ''' returned by CriaDeclaracaoParametros for the three parameters, the SELECT with WHERE, and
    ''' the key condition from GetWherePrimaryKey. The same dictionary travels to LoadFromSql with
    ''' the values.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(Empresa_MvObr As Int16, NumMven_MvObr As Int32, Obra_MvObr As String) As Boolean
        Dim parametros As ListDictionary = New ListDictionary()
        Dim whereSQL As String = String.Empty

        ' The dictionary keys are the parameter objects and the values are the method arguments.
        ' The three keys are added in the order NumMven, Empresa, Obra.
        parametros.Add(Parameters.NumMven_MvObr, NumMven_MvObr)
        parametros.Add(Parameters.Empresa_MvObr, Empresa_MvObr)
        parametros.Add(Parameters.Obra_MvObr, Obra_MvObr)
        ' The text returned here starts the statement, ahead of the SELECT.
        Dim SQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)

        ' whereSQL is still empty at this point, so the text ends with "WHERE ". The key condition
        ' is added only by the concatenation in the LoadFromSql call.
        SQL += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + whereSQL
        ' The condition is fetched after the SELECT is built, and it is joined to it only when
        ' LoadFromSql is called.
        whereSQL = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(SQL + whereSQL, parametros, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property NumMven_MvObr() As UAUADODB.Parameter
            Get
                ' Size 0 is given for the fixed-width types int, smallint, datetime and bit. The
                ' variable-width columns give their length: 5 and 8 characters for the two varchar
                ' columns, and 1073741823 (2^30 − 1, the ntext maximum) for Obs_MvObr.
                Return UAUADODBUtil.CriaADODBAParameter("@NumMven_MvObr", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_MvObr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_MvObr", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_MvObr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_MvObr", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_MvObr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_MvObr", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_MvObr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_MvObr", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obs_MvObr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Obs_MvObr", SqlDbType.NText, 1073741823)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_MvObr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_MvObr", SqlDbType.Bit, 0)
            End Get
        End Property
    End Class

#End Region

#Region "Column Names"

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames

        Public Const NumMven_MvObr As String = "NumMven_MvObr"
        Public Const Empresa_MvObr As String = "Empresa_MvObr"
        Public Const Obra_MvObr As String = "Obra_MvObr"
        Public Const UsrCad_MvObr As String = "UsrCad_MvObr"
        Public Const DataCad_MvObr As String = "DataCad_MvObr"
        Public Const Obs_MvObr As String = "Obs_MvObr"
        Public Const Tipo_MvObr As String = "Tipo_MvObr"

    End Class

    ''' <summary>
    ''' Created on first call of ColumnNamesCOM and then reused.
    ''' </summary>
    Private adj As ModVenObrColumnNames

    ''' <summary>
    ''' Gives COM callers one shared ModVenObrColumnNames object per entity, because ColumnNames
    ''' itself is not visible to COM.
    ''' </summary>
    Public Function ColumnNamesCOM() As ModVenObrColumnNames
        If adj Is Nothing Then
            adj = New ModVenObrColumnNames()
        End If
        Return adj
    End Function

    <Microsoft.VisualBasic.ComClassAttribute()> _
    Public Class ModVenObrColumnNames

        Public ReadOnly Property NumMven_MvObr() As String
            Get
                Return "NumMven_MvObr"
            End Get
        End Property

        Public ReadOnly Property Empresa_MvObr() As String
            Get
                Return "Empresa_MvObr"
            End Get
        End Property

        Public ReadOnly Property Obra_MvObr() As String
            Get
                Return "Obra_MvObr"
            End Get
        End Property

        Public ReadOnly Property UsrCad_MvObr() As String
            Get
                Return "UsrCad_MvObr"
            End Get
        End Property

        Public ReadOnly Property DataCad_MvObr() As String
            Get
                Return "DataCad_MvObr"
            End Get
        End Property

        Public ReadOnly Property Obs_MvObr() As String
            Get
                Return "Obs_MvObr"
            End Get
        End Property

        Public ReadOnly Property Tipo_MvObr() As String
            Get
                Return "Tipo_MvObr"
            End Get
        End Property

    End Class

#End Region

#Region "Properties"
    ''' <summary>
    ''' Reads and writes the current row. GetField receives the cached slot and the column name, and
    ''' GetInteger or SetInteger converts the value. The .NET type follows the parameter's SQL type:
    ''' int maps to Int32. Reading a null column goes through GetInteger, not through the s_ guard
    ''' below.
    ''' </summary>
    Public Overridable Property NumMven_MvObr As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumMven_MvObr, ColumnNames.NumMven_MvObr))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumMven_MvObr, ColumnNames.NumMven_MvObr), Value)
        End Set
    End Property

    ''' <summary>
    ''' smallint maps to Int16, matching the SmallInt parameter used for this key column.
    ''' </summary>
    Public Overridable Property Empresa_MvObr As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_MvObr, ColumnNames.Empresa_MvObr))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_MvObr, ColumnNames.Empresa_MvObr), Value)
        End Set
    End Property

    ''' <summary>
    ''' Part of the key, declared varchar(5) in Parameters. This property does not check the length.
    ''' </summary>
    Public Overridable Property Obra_MvObr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_MvObr, ColumnNames.Obra_MvObr))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_MvObr, ColumnNames.Obra_MvObr), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_MvObr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_MvObr, ColumnNames.UsrCad_MvObr))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_MvObr, ColumnNames.UsrCad_MvObr), Value)
        End Set
    End Property

    ''' <summary>
    ''' datetime maps to DateTime. The s_DataCad_MvObr property offers the null-aware string form.
    ''' </summary>
    Public Overridable Property DataCad_MvObr As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_MvObr, ColumnNames.DataCad_MvObr))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_MvObr, ColumnNames.DataCad_MvObr), Value)
        End Set
    End Property

    ''' <summary>
    ''' The ntext column, stored through the same string helpers as the varchar columns. It is the
    ''' only column that AddNew and GetInfoData copy with a null check.
    ''' </summary>
    Public Overridable Property Obs_MvObr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obs_MvObr, ColumnNames.Obs_MvObr))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obs_MvObr, ColumnNames.Obs_MvObr), Value)
        End Set
    End Property

    ''' <summary>
    ''' bit maps to Boolean.
    ''' </summary>
    Public Overridable Property Tipo_MvObr As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.Tipo_MvObr, ColumnNames.Tipo_MvObr))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.Tipo_MvObr, ColumnNames.Tipo_MvObr), Value)
        End Set
    End Property


    ''' <summary>
    ''' String form of the column. Null in the row reads as an empty string, and assigning an empty
    ''' string writes null. Any other text is converted by SetIntegerAsString and then stored
    ''' through the typed property, so an override of NumMven_MvObr also takes effect here. The
    ''' other s_ properties follow the same pattern.
    ''' </summary>
    Public Overridable Property s_NumMven_MvObr As String
        Get
            If Me.IsColumnNull(ColumnNames.NumMven_MvObr) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumMven_MvObr, ColumnNames.NumMven_MvObr))
            End If
        End Get
        Set(Value As String)
            ' In Visual Basic an = comparison treats Nothing as equal to String.Empty, so
            ' assigning Nothing also sets the column to null.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumMven_MvObr)
            Else
                Me.NumMven_MvObr = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Empresa_MvObr As String
        Get
            If Me.IsColumnNull(ColumnNames.Empresa_MvObr) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_MvObr, ColumnNames.Empresa_MvObr))
            End If
        End Get
        Set(Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Empresa_MvObr)
            Else
                Me.Empresa_MvObr = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For this string column an empty string cannot be stored through the s_ form: it always
    ''' becomes null.
    ''' </summary>
    Public Overridable Property s_Obra_MvObr As String
        Get
            If Me.IsColumnNull(ColumnNames.Obra_MvObr) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_MvObr, ColumnNames.Obra_MvObr))
            End If
        End Get
        Set(Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Obra_MvObr)
            Else
                Me.Obra_MvObr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_MvObr As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrCad_MvObr) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_MvObr, ColumnNames.UsrCad_MvObr))
            End If
        End Get
        Set(Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.UsrCad_MvObr)
            Else
                Me.UsrCad_MvObr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The text is converted by SetDateTimeAsString. Text it cannot convert is handled by that
    ''' helper, not here.
    ''' </summary>
    Public Overridable Property s_DataCad_MvObr As String
        Get
            If Me.IsColumnNull(ColumnNames.DataCad_MvObr) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_MvObr, ColumnNames.DataCad_MvObr))
            End If
        End Get
        Set(Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.DataCad_MvObr)
            Else
                Me.DataCad_MvObr = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Obs_MvObr As String
        Get
            If Me.IsColumnNull(ColumnNames.Obs_MvObr) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obs_MvObr, ColumnNames.Obs_MvObr))
            End If
        End Get
        Set(Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Obs_MvObr)
            Else
                Me.Obs_MvObr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Null reads as an empty string. The text of a non-null value comes from GetBooleanAsString.
    ''' </summary>
    Public Overridable Property s_Tipo_MvObr As String
        Get
            If Me.IsColumnNull(ColumnNames.Tipo_MvObr) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Tipo_MvObr, ColumnNames.Tipo_MvObr))
            End If
        End Get
        Set(Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Tipo_MvObr)
            Else
                Me.Tipo_MvObr = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property


#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Created once per entity, so every filter added through Where collects on the same clause and
    ''' the same Query until WhereClauseReset.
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
    ''' <summary>
    ''' Bracketed because Aggregate is a Visual Basic keyword. Like Where, the clause is created
    ''' once and then reused.
    ''' </summary>
    Public ReadOnly Property [Aggregate] As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' Builds a positional INSERT over all seven columns. CreateParameters sets the parameter
    ''' order, and that order fixes which "?" placeholder each value fills.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        Dim strProps As StringBuilder = New StringBuilder
        Dim strValues As StringBuilder = New StringBuilder

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        Dim p As UAUADODB.Parameter
        ' For each parameter, the column name comes from the parameter name with "@" removed.
        ' Example for the first two: "[NumMven_MvObr],[Empresa_MvObr]," and "?,?,". All seven end
        ' with a trailing comma in each builder.
        For Each p In cmd.Parameters
            strProps.Append("[")
            strProps.Append(p.Name.Replace("@", ""))
            strProps.Append("],")
            strValues.Append("?,")
        Next

        ' ToString(0, Length - 1) drops that trailing comma. CreateParameters always appends seven
        ' parameters, so neither builder is empty when this runs.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
                         Me.QuerySource, _
                         strProps.ToString(0, (strProps.Length - 1)), _
                         strValues.ToString(0, (strValues.Length - 1)))

        Return cmd
    End Function

    ''' <summary>
    ''' Binds the same seven parameters as the insert. GetSQLUpdate builds the statement text from
    ''' that parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        cmd.CommandText = GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Binds only the three key parameters. The statement text is the text returned by
    ''' CriaDeclaracaoParametros, followed by the DELETE and the key condition from
    ''' GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim where As StringBuilder = New StringBuilder
        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' The key parameters are appended in the order NumMven, Empresa, Obra, the same order
        ' LoadByPrimaryKey uses for its dictionary.
        cmd.Parameters.Append(Parameters.NumMven_MvObr)
        cmd.Parameters.Append(Parameters.Empresa_MvObr)
        cmd.Parameters.Append(Parameters.Obra_MvObr)

        ' The text returned here is assigned first. The next line appends to it, so it ends up
        ' ahead of the DELETE.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        Return cmd
    End Function


    ''' <summary>
    ''' The append order is the single place that fixes the position of each column in the insert.
    ''' GetUpdateCommand hands the same list to GetSQLUpdate.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.NumMven_MvObr)
        cmd.Parameters.Append(Parameters.Empresa_MvObr)
        cmd.Parameters.Append(Parameters.Obra_MvObr)
        cmd.Parameters.Append(Parameters.UsrCad_MvObr)
        cmd.Parameters.Append(Parameters.DataCad_MvObr)
        cmd.Parameters.Append(Parameters.Obs_MvObr)
        cmd.Parameters.Append(Parameters.Tipo_MvObr)
    End Sub

    ''' <summary>
    ''' Names the three key columns in the order Empresa, NumMven, Obra. LoadByPrimaryKey,
    ''' GetDeleteCommand and both Delete methods also work with exactly these three columns, so a
    ''' change to the key must be made in all of them.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {ColumnNames.Empresa_MvObr, ColumnNames.NumMven_MvObr, ColumnNames.Obra_MvObr}
    End Function

#Region "Dynamic Fields"

    ''' <summary>
    ''' Positions the view on the row with zero-based number Index by rewinding and then stepping
    ''' forward. With RowCount 0 the first branch applies: Rewind runs and the loop makes no steps.
    ''' The cost grows with Index, because every call starts again from the first row.
    ''' </summary>
    Public Sub Item(ByVal Index As Int32)
        ' An index at or past RowCount moves to the last row. The view then ends on the
        ' last row instead of raising an error.
        If Index >= MyBase.RowCount Then
            Dim i As Int32

            MyBase.Rewind()

            ' Steps RowCount - 1 times from the first row. Example: RowCount 3, Index 5. The loop
            ' runs for i = 0 and 1, so two MoveNext calls land on the third row.
            For i = 0 To (MyBase.RowCount - 2)
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Negative and zero indexes both leave the view on the first row.
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            Dim i As Int32

            ' Makes Index steps. Example: Index 2 means i = 0 and 1, so two MoveNext calls land on
            ' the row numbered 2.
            For i = 0 To (Index - 1)
                MyBase.MoveNext()
            Next
        End If
    End Sub

#End Region

#Region "JoinClause Merge"

    ''' <summary>
    ''' Created on first use and handed to Query.SetJoins only then. Later join additions go into
    ''' this same object, which the query already holds.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing

#Region "JoinClause"
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Returns Nothing when the alias has not been added, so callers must check before using
        ''' the result. Each lookup wraps the stored JoinParameter in a new JoinClause.
        ''' </summary>
        Public Default ReadOnly Property [JoinAlias](ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If

                Return Nothing
            End Get
        End Property
    End Class

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause


        Public Sub New(ByVal JParameter As JoinParameter)
            ' All conditions and result columns added through this wrapper go to this
            ' JoinParameter.
            Me._joinparameter = JParameter
        End Sub

        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' Adds a column of the joined table to the result set. ClearResultColumn empties that
            ' list again.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears both the conditions and the cached references. Clearing only the conditions would
        ''' leave the cached properties returning objects that no longer belong to the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._NumMven_MvObr_J = Nothing
            Me._Empresa_MvObr_J = Nothing
            Me._Obra_MvObr_J = Nothing
            Me._UsrCad_MvObr_J = Nothing
            Me._DataCad_MvObr_J = Nothing
            Me._Obs_MvObr_J = Nothing
            Me._Tipo_MvObr_J = Nothing
        End Sub

        ''' <summary>
        ''' Created once per wrapper on first use.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumMven_MvObr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumMven_MvObr) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumMven_MvObr)
                    Else
                        ' A new condition uses the Equal operand and the table name "ModVenObr" as
                        ' a literal, not QuerySource. The condition is stored before it is
                        ' returned, so the caller changes the stored instance.
                        where = New JoinCondition(ColumnNames.NumMven_MvObr, Parameters.NumMven_MvObr, "", WhereParameter.Operand.Equal, False, Nothing, "ModVenObr")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_MvObr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_MvObr) Then
                        where = Me._clause.JoinConditions(ColumnNames.Empresa_MvObr)
                    Else
                        where = New JoinCondition(ColumnNames.Empresa_MvObr, Parameters.Empresa_MvObr, "", WhereParameter.Operand.Equal, False, Nothing, "ModVenObr")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_MvObr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_MvObr) Then
                        where = Me._clause.JoinConditions(ColumnNames.Obra_MvObr)
                    Else
                        where = New JoinCondition(ColumnNames.Obra_MvObr, Parameters.Obra_MvObr, "", WhereParameter.Operand.Equal, False, Nothing, "ModVenObr")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_MvObr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_MvObr) Then
                        where = Me._clause.JoinConditions(ColumnNames.UsrCad_MvObr)
                    Else
                        where = New JoinCondition(ColumnNames.UsrCad_MvObr, Parameters.UsrCad_MvObr, "", WhereParameter.Operand.Equal, False, Nothing, "ModVenObr")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_MvObr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_MvObr) Then
                        where = Me._clause.JoinConditions(ColumnNames.DataCad_MvObr)
                    Else
                        where = New JoinCondition(ColumnNames.DataCad_MvObr, Parameters.DataCad_MvObr, "", WhereParameter.Operand.Equal, False, Nothing, "ModVenObr")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obs_MvObr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obs_MvObr) Then
                        where = Me._clause.JoinConditions(ColumnNames.Obs_MvObr)
                    Else
                        where = New JoinCondition(ColumnNames.Obs_MvObr, Parameters.Obs_MvObr, "", WhereParameter.Operand.Equal, False, Nothing, "ModVenObr")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_MvObr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Tipo_MvObr) Then
                        where = Me._clause.JoinConditions(ColumnNames.Tipo_MvObr)
                    Else
                        where = New JoinCondition(ColumnNames.Tipo_MvObr, Parameters.Tipo_MvObr, "", WhereParameter.Operand.Equal, False, Nothing, "ModVenObr")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Adds or reuses a condition keyed by a column name taken from the parameter. If a
        ''' condition with that key already exists, it is returned unchanged and the Operand
        ''' argument is ignored.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim ColumnName As String

            If FromJoinClause Is Nothing Then
                ' With no source clause the key is the bare column name. Example: "@Obra_MvObr"
                ' gives "Obra_MvObr", the same key the TearOff properties use.
                ColumnName = DirectCast(ColumnParameter, UAUADODB._Parameter).Name.Replace("@", "")
            Else
                ' With a source clause the name is qualified by that clause's alias. Example:
                ' alias B and "@Obra_MvObr" give "[B].[Obra_MvObr]", a different key from the bare
                ' name.
                ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & DirectCast(ColumnParameter, UAUADODB._Parameter).Name.Replace("@", "") & "]"
            End If

            Dim jc As JoinCondition

            ' Returns the stored condition when the key is already present, so calling this twice
            ' never adds a duplicate.
            If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                jc = Me._joinparameter.JoinConditions(ColumnName)
            Else
                jc = New JoinCondition(ColumnName, ColumnParameter, "", Operand)
                Me._joinparameter.AddJoinCondition(jc)
            End If

            Return jc

        End Function

        Private _tearOff As TearOffJoinParameter = Nothing
        Private _joinparameter As JoinParameter = Nothing

        ''' <summary>
        ''' Caches the condition returned by TearOff. Because TearOff also looks up by column name,
        ''' this cache saves a dictionary lookup but does not change which condition is returned.
        ''' </summary>
        Public ReadOnly Property NumMven_MvObr() As JoinCondition
            Get
                If Me._NumMven_MvObr_J Is Nothing Then
                    Me._NumMven_MvObr_J = Me.TearOff.NumMven_MvObr
                End If
                Return _NumMven_MvObr_J
            End Get
        End Property

        Public ReadOnly Property Empresa_MvObr() As JoinCondition
            Get
                If Me._Empresa_MvObr_J Is Nothing Then
                    Me._Empresa_MvObr_J = Me.TearOff.Empresa_MvObr
                End If
                Return _Empresa_MvObr_J
            End Get
        End Property

        Public ReadOnly Property Obra_MvObr() As JoinCondition
            Get
                If Me._Obra_MvObr_J Is Nothing Then
                    Me._Obra_MvObr_J = Me.TearOff.Obra_MvObr
                End If
                Return _Obra_MvObr_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_MvObr() As JoinCondition
            Get
                If Me._UsrCad_MvObr_J Is Nothing Then
                    Me._UsrCad_MvObr_J = Me.TearOff.UsrCad_MvObr
                End If
                Return _UsrCad_MvObr_J
            End Get
        End Property

        Public ReadOnly Property DataCad_MvObr() As JoinCondition
            Get
                If Me._DataCad_MvObr_J Is Nothing Then
                    Me._DataCad_MvObr_J = Me.TearOff.DataCad_MvObr
                End If
                Return _DataCad_MvObr_J
            End Get
        End Property

        Public ReadOnly Property Obs_MvObr() As JoinCondition
            Get
                If Me._Obs_MvObr_J Is Nothing Then
                    Me._Obs_MvObr_J = Me.TearOff.Obs_MvObr
                End If
                Return _Obs_MvObr_J
            End Get
        End Property

        Public ReadOnly Property Tipo_MvObr() As JoinCondition
            Get
                If Me._Tipo_MvObr_J Is Nothing Then
                    Me._Tipo_MvObr_J = Me.TearOff.Tipo_MvObr
                End If
                Return _Tipo_MvObr_J
            End Get
        End Property

        ''' <summary>
        ''' Cleared by ClearJoinConditions together with the underlying condition list.
        ''' </summary>
        Private _NumMven_MvObr_J As JoinCondition = Nothing
        Private _Empresa_MvObr_J As JoinCondition = Nothing
        Private _Obra_MvObr_J As JoinCondition = Nothing
        Private _UsrCad_MvObr_J As JoinCondition = Nothing
        Private _DataCad_MvObr_J As JoinCondition = Nothing
        Private _Obs_MvObr_J As JoinCondition = Nothing
        Private _Tipo_MvObr_J As JoinCondition = Nothing

    End Class

#End Region

#End Region

    ''' <summary>
    ''' The single entry point for validation. AddNew, Insert and Alter call it before they touch
    ''' the row or the database.
    ''' </summary>
    Private Sub ValidaDados(ByVal objModVenObrInfo As ModVenObrInfo)
        Try
            ValidaDadosNotNull(objModVenObrInfo)

        Catch ex As Exception

            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Called by both Delete overloads with the key values before anything is deleted.
    ''' </summary>
    Private Sub ValidaDELETE(Empresa_MvObr As Int16, NumMven_MvObr As Int32, Obra_MvObr As String)

    End Sub

    ''' <summary>
    ''' Collects the names of every missing required field before throwing, so one exception reports
    ''' them all. Example: if Obra_MvObr and UsrCad_MvObr are both Nothing, the list becomes
    ''' "Obra_MvObr,UsrCad_MvObr," with its trailing comma.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objModVenObrInfo As ModVenObrInfo)
        Dim strCampos As String
        strCampos = ""
        Try
            ' Verificar se campo é nao nulo
            If objModVenObrInfo.Obra_MvObr Is Nothing Then
                strCampos = strCampos + "Obra_MvObr,"
            End If

            ' Verificar se campo é nao nulo
            If objModVenObrInfo.UsrCad_MvObr Is Nothing Then
                strCampos = strCampos + "UsrCad_MvObr,"
            End If

            ' Verificar se campo é nao nulo
            If objModVenObrInfo.DataCad_MvObr = "#12:00:00 AM#" Then
                strCampos = strCampos + "DataCad_MvObr,"
            End If


            ' Throws only when at least one name was collected. The list goes in as the second
            ' argument of ExceptionValoresInvalidos.
            If strCampos <> "" Then
                Throw New ExceptionValoresInvalidos("", strCampos)
            End If

        Catch ex As Exception

            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Fills a row from the info object. If rows are already loaded, it first searches for the key
    ''' and fills the matching row when one is found, which overwrites that row. A new row is added
    ''' only when nothing matches or nothing is loaded. Validation runs before any row changes.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objModVenObrInfo As ModVenObrInfo)

        Try

            ValidaDados(objModVenObrInfo)

            ' Visual Basic converts the integer RowCount to Boolean here, so any nonzero count is
            ' True.
            If Me.RowCount Then

                Me.FindByPrimaryKey(objModVenObrInfo)

                ' EOF after the search means no loaded row has this key, so a blank row is added.
                ' Otherwise the setters below write into the row the view is on.
                If Me.DefaultView.EOF Then _
                    MyBase.AddNew()

            Else
                MyBase.AddNew()
            End If
            ' NumMven_MvObr, Empresa_MvObr and UsrCad_MvObr are written from the info object
            ' without a null check. Obs_MvObr is the only field that honours null.
            Me.NumMven_MvObr = objModVenObrInfo.NumMven_MvObr
            Me.Empresa_MvObr = objModVenObrInfo.Empresa_MvObr
            Me.Obra_MvObr = objModVenObrInfo.Obra_MvObr
            Me.UsrCad_MvObr = objModVenObrInfo.UsrCad_MvObr
            Me.DataCad_MvObr = objModVenObrInfo.DataCad_MvObr
            ' Null in the info object becomes null in the row, so the Obs_MvObr getter is never
            ' read on a null value.
            If objModVenObrInfo.IsColumnNull(objModVenObrInfo.ColumnNames().Obs_MvObr) Then
                Me.SetColumnNull(objModVenObrInfo.ColumnNames().Obs_MvObr)
            Else
                Me.Obs_MvObr = objModVenObrInfo.Obs_MvObr
            End If
            Me.Tipo_MvObr = objModVenObrInfo.Tipo_MvObr

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates, then passes the whole info object to the base Insert. If validation fails,
    ''' nothing is sent to the base class.
    ''' </summary>
    Public Sub Insert(ByVal objModVenObrInfo As ModVenObrInfo)
        Try

            ValidaDados(objModVenObrInfo)

            MyBase.Insert(objModVenObrInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates, then passes the info object to the base Alter. Validation covers the same
    ''' required fields as Insert.
    ''' </summary>
    Public Sub Alter(ByVal objModVenObrInfo As ModVenObrInfo)
        Try

            ValidaDados(objModVenObrInfo)

            MyBase.Alter(objModVenObrInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds an info object holding only the three key fields and delegates to the other overload.
    ''' The non-key fields keep their defaults, which is enough because deletion here works by key.
    ''' </summary>
    Public Sub Delete(Empresa_MvObr As Int16, NumMven_MvObr As Int32, Obra_MvObr As String)
        Try

            ValidaDELETE(Empresa_MvObr, NumMven_MvObr, Obra_MvObr)

            Dim objModVenObrInfo As New ModVenObrInfo

            objModVenObrInfo.NumMven_MvObr = NumMven_MvObr
            objModVenObrInfo.Empresa_MvObr = Empresa_MvObr
            objModVenObrInfo.Obra_MvObr = Obra_MvObr

            Delete(objModVenObrInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes in the base class first, then removes the same key from the rows loaded in this
    ''' entity, so the loaded set matches the table.
    ''' </summary>
    Public Sub Delete(ByVal objModVenObrInfo As ModVenObrInfo)
        Dim objModVenObr As New ModVenObr
        Try

            ValidaDELETE(objModVenObrInfo.Empresa_MvObr, objModVenObrInfo.NumMven_MvObr, objModVenObrInfo.Obra_MvObr)

            ' Runs before the local removal, so if the base delete throws, the loaded rows stay
            ' unchanged.
            MyBase.Delete(objModVenObrInfo)

            ' Skips the local search when nothing is loaded.
            If Me.RowCount Then

                ' FindByPrimaryKey and the row delete change the view's position. This call and
                ' RestaurarPosicaoFiltro bracket those steps.
                Me.ArmazenarPosicaoEFiltro()

                ' A key-only copy is searched, the same way AddNew searches.
                Dim o As New ModVenObrInfo()
                o.NumMven_MvObr = objModVenObrInfo.NumMven_MvObr
                o.Empresa_MvObr = objModVenObrInfo.Empresa_MvObr
                o.Obra_MvObr = objModVenObrInfo.Obra_MvObr

                Me.FindByPrimaryKey(o)
                If Not Me.DefaultView.EOF() Then
                    Me.DefaultView.Delete() ' Delete current Row
                    Me.AcceptChanges() ' This should delete the Row
                End If

                Me.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ' Pega os dados da tabela e joga na business info
    Public Function GetInfoData() As ModVenObrInfo
        Dim objModVenObrInfo As New ModVenObrInfo()

        ' The condition is False when the view is at EOF or BOF, that is, when there is no
        ' current row. In that case the method returns a new info with default values.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            objModVenObrInfo.NumMven_MvObr = Me.NumMven_MvObr
            objModVenObrInfo.Empresa_MvObr = Me.Empresa_MvObr
            objModVenObrInfo.Obra_MvObr = Me.Obra_MvObr
            objModVenObrInfo.UsrCad_MvObr = Me.UsrCad_MvObr
            objModVenObrInfo.DataCad_MvObr = Me.DataCad_MvObr
            ' The other fields are copied without a check. Obs_MvObr is copied only when not null,
            ' so a null leaves the info object's field at its default, which matches the null
            ' check in AddNew.
            If Not Me.IsColumnNull(ColumnNames.Obs_MvObr) Then
                objModVenObrInfo.Obs_MvObr = Me.Obs_MvObr
            End If
            objModVenObrInfo.Tipo_MvObr = Me.Tipo_MvObr
        End If

        Return objModVenObrInfo
    End Function
End Class
