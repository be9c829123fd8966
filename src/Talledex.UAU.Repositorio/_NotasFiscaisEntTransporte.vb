' Maps one table, named by QuerySource, onto a SqlClientEntity: typed properties read and write
' the current row's columns, and the nested Parameters class supplies an ADO parameter per column
' for the commands built here. The Where, Aggregate and Joins helpers are created lazily. Their
' per-column properties register or reuse a condition on MyBase.Query on first read and cache it
' until a reset. AddNew, Insert, Alter and Delete take a NotasFiscaisEntTransporteInfo, validate
' it, then call the base class; AddNew and Delete also keep the loaded rows in step. GetInfoData
' copies the current row back into an Info, and the s_ properties map empty text to NULL.
Option Explicit On

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL

Imports UAUADODB

''' <summary>
''' Class used to implement basic acess of the table NotasFiscaisEntTransporte.
'''<pre>
'''This table contains the following columns:
'''Empresa_nfet, NumNfe_nfet, Frete_nfet, Placa_nfet, UfPlaca_nfet, Qtde_nfet, Especie_nfet, Marca_nfet
'''Numero_nfet, PesoBruto_nfet, PesoLiquido_nfet, CodPes_nfet
'''</pre> 
''' </summary>
Public MustInherit Class _NotasFiscaisEntTransporte
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column. Each typed property passes its slot to MyBase.GetField
    ''' together with the column name, so this single instance serves the getters and setters of all
    ''' twelve columns of the entity.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    ''' <summary>
    ''' Sets QuerySource to the table name before any load. LoadAll, LoadByPrimaryKey, the insert
    ''' and delete commands and the where-clause registration all read QuerySource, so a subclass
    ''' that changes it redirects every one of them.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "NotasFiscaisEntTransporte"
    End Sub

    ''' <summary>
    ''' Passes straight through to the base AddNew. The Overloads AddNew further down, which takes
    ''' an Info object, is the one that looks for an existing row with the same key and fills the
    ''' columns.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of QuerySource with no filter. The parameter list is Nothing because the
    ''' statement has no placeholders, and the Boolean comes straight from LoadFromSql.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parametros As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the row with the given composite key. The two values go into a ListDictionary keyed by
    ''' the Parameters objects, and CriaDeclaracaoParametros turns that list into a declaration
    ''' prefix that the SELECT follows. Example: for key (1, 500) the text is that prefix, then
    ''' SELECT * FROM [table] WHERE, then the base class's primary-key condition, run with both
    ''' values bound.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_nfet As Int16, ByVal NumNfe_nfet As Int32) As Boolean
        Dim parametros As ListDictionary = New ListDictionary()
        Dim wherePk As String = ""

        parametros.Add(Parameters.Empresa_nfet, Empresa_nfet)
        parametros.Add(Parameters.NumNfe_nfet, NumNfe_nfet)

        Dim query As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' wherePk is still empty here, so this line ends with WHERE and a space. The key condition
        ' is fetched on the next line and appended only in the LoadFromSql call, so passing query
        ' alone would leave the WHERE with nothing after it.
        query = query & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePk
        wherePk = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(query & wherePk, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Returns a NotasFiscaisEntTransporteColumnNames built on the first call. A Static local in an
    ''' instance method is kept per object in Visual Basic, so each entity holds its own copy and
    ''' later calls return that same instance.
    ''' </summary>
    Public Function ColumnNamesCOM() As NotasFiscaisEntTransporteColumnNames
        Static objColumnNames As NotasFiscaisEntTransporteColumnNames
        If objColumnNames Is Nothing Then
            objColumnNames = New NotasFiscaisEntTransporteColumnNames()
        End If
        Return objColumnNames
    End Function

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on the entity's query, with one property per column. Each property
    ''' reads through TearOff only while its cached field is Nothing. The first read therefore
    ''' registers a WhereParameter with Query, and later reads return that same object without
    ''' adding another. WhereClauseReset starts the cycle again.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

#Region "TearOff's class"

        ''' <summary>
        ''' Creates and registers WhereParameters without any caching. Every read of one of its
        ''' properties builds a new WhereParameter and adds it to the owning entity's query, so
        ''' reading TearOff.Placa_nfet twice adds two conditions on that column. The cached
        ''' properties of WhereClause call it at most once per column between resets.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Pairs the column name with its Parameters definition and Operand.Equal, then adds it
            ''' under QuerySource through the clause's entity. The caller receives the same object
            ''' that was passed to AddWhereParemeter.
            ''' </summary>
            Public ReadOnly Property Empresa_nfet() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_nfet, Parameters.Empresa_nfet, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same steps as Empresa_nfet, for the second key column. Parameters.NumNfe_nfet is
            ''' read anew on each call.
            ''' </summary>
            Public ReadOnly Property NumNfe_nfet() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumNfe_nfet, Parameters.NumNfe_nfet, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Frete_nfet() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Frete_nfet, Parameters.Frete_nfet, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Uses the VarChar definition of size 7 from Parameters for the filter value.
            ''' </summary>
            Public ReadOnly Property Placa_nfet() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Placa_nfet, Parameters.Placa_nfet, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UfPlaca_nfet() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UfPlaca_nfet, Parameters.UfPlaca_nfet, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Uses the adDouble definition from Parameters, so the filter value for this column is
            ''' bound as a double.
            ''' </summary>
            Public ReadOnly Property Qtde_nfet() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Qtde_nfet, Parameters.Qtde_nfet, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Especie_nfet() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Especie_nfet, Parameters.Especie_nfet, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Marca_nfet() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Marca_nfet, Parameters.Marca_nfet, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Numero_nfet() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Numero_nfet, Parameters.Numero_nfet, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PesoBruto_nfet() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PesoBruto_nfet, Parameters.PesoBruto_nfet, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PesoLiquido_nfet() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PesoLiquido_nfet, Parameters.PesoLiquido_nfet, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPes_nfet() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPes_nfet, Parameters.CodPes_nfet, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Back reference to the owning clause, set once by the constructor. The nested class
            ''' uses it to reach the clause's private _entity.
            ''' </summary>
            Private _clause as WhereClause
        End Class
#End Region	

        ''' <summary>
        ''' The first read asks TearOff to build and register the condition and keeps it in
        ''' _Empresa_nfet_W. Every later read returns the cached object, so setting its value
        ''' several times still yields one condition on the column.
        ''' </summary>
        Public ReadOnly Property Empresa_nfet() As WhereParameter 
            Get
                If _Empresa_nfet_W Is Nothing Then
                    _Empresa_nfet_W = TearOff.Empresa_nfet
                End If
                Return _Empresa_nfet_W
            End Get
        End Property

        Public ReadOnly Property NumNfe_nfet() As WhereParameter 
            Get
                If _NumNfe_nfet_W Is Nothing Then
                    _NumNfe_nfet_W = TearOff.NumNfe_nfet
                End If
                Return _NumNfe_nfet_W
            End Get
        End Property

        Public ReadOnly Property Frete_nfet() As WhereParameter 
            Get
                If _Frete_nfet_W Is Nothing Then
                    _Frete_nfet_W = TearOff.Frete_nfet
                End If
                Return _Frete_nfet_W
            End Get
        End Property

        Public ReadOnly Property Placa_nfet() As WhereParameter 
            Get
                If _Placa_nfet_W Is Nothing Then
                    _Placa_nfet_W = TearOff.Placa_nfet
                End If
                Return _Placa_nfet_W
            End Get
        End Property

        Public ReadOnly Property UfPlaca_nfet() As WhereParameter 
            Get
                If _UfPlaca_nfet_W Is Nothing Then
                    _UfPlaca_nfet_W = TearOff.UfPlaca_nfet
                End If
                Return _UfPlaca_nfet_W
            End Get
        End Property

        Public ReadOnly Property Qtde_nfet() As WhereParameter 
            Get
                If _Qtde_nfet_W Is Nothing Then
                    _Qtde_nfet_W = TearOff.Qtde_nfet
                End If
                Return _Qtde_nfet_W
            End Get
        End Property

        Public ReadOnly Property Especie_nfet() As WhereParameter 
            Get
                If _Especie_nfet_W Is Nothing Then
                    _Especie_nfet_W = TearOff.Especie_nfet
                End If
                Return _Especie_nfet_W
            End Get
        End Property

        Public ReadOnly Property Marca_nfet() As WhereParameter 
            Get
                If _Marca_nfet_W Is Nothing Then
                    _Marca_nfet_W = TearOff.Marca_nfet
                End If
                Return _Marca_nfet_W
            End Get
        End Property

        Public ReadOnly Property Numero_nfet() As WhereParameter 
            Get
                If _Numero_nfet_W Is Nothing Then
                    _Numero_nfet_W = TearOff.Numero_nfet
                End If
                Return _Numero_nfet_W
            End Get
        End Property

        Public ReadOnly Property PesoBruto_nfet() As WhereParameter 
            Get
                If _PesoBruto_nfet_W Is Nothing Then
                    _PesoBruto_nfet_W = TearOff.PesoBruto_nfet
                End If
                Return _PesoBruto_nfet_W
            End Get
        End Property

        Public ReadOnly Property PesoLiquido_nfet() As WhereParameter 
            Get
                If _PesoLiquido_nfet_W Is Nothing Then
                    _PesoLiquido_nfet_W = TearOff.PesoLiquido_nfet
                End If
                Return _PesoLiquido_nfet_W
            End Get
        End Property

        Public ReadOnly Property CodPes_nfet() As WhereParameter 
            Get
                If _CodPes_nfet_W Is Nothing Then
                    _CodPes_nfet_W = TearOff.CodPes_nfet
                End If
                Return _CodPes_nfet_W
            End Get
        End Property

        ''' <summary>
        ''' Cache slots, one per column, for conditions already registered through TearOff. Nothing
        ''' means the column has no condition from this clause since construction or since the last
        ''' WhereClauseReset.
        ''' </summary>
        Private _Empresa_nfet_W As WhereParameter = Nothing
        Private _NumNfe_nfet_W As WhereParameter = Nothing
        Private _Frete_nfet_W As WhereParameter = Nothing
        Private _Placa_nfet_W As WhereParameter = Nothing
        Private _UfPlaca_nfet_W As WhereParameter = Nothing
        Private _Qtde_nfet_W As WhereParameter = Nothing
        Private _Especie_nfet_W As WhereParameter = Nothing
        Private _Marca_nfet_W As WhereParameter = Nothing
        Private _Numero_nfet_W As WhereParameter = Nothing
        Private _PesoBruto_nfet_W As WhereParameter = Nothing
        Private _PesoLiquido_nfet_W As WhereParameter = Nothing
        Private _CodPes_nfet_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears all twelve caches and then calls FlushWhereParameters on the entity's query.
        ''' Clearing the caches lets the next read of a column property go through TearOff again and
        ''' register a fresh condition, while the flush acts on the query's own list.
        ''' </summary>
        Public Sub WhereClauseReset()

        _Empresa_nfet_W = Nothing
        _NumNfe_nfet_W = Nothing
        _Frete_nfet_W = Nothing
        _Placa_nfet_W = Nothing
        _UfPlaca_nfet_W = Nothing
        _Qtde_nfet_W = Nothing
        _Especie_nfet_W = Nothing
        _Marca_nfet_W = Nothing
        _Numero_nfet_W = Nothing
        _PesoBruto_nfet_W = Nothing
        _PesoLiquido_nfet_W = Nothing
        _CodPes_nfet_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The entity is held as BusinessEntity; the tear-off reaches its Query and QuerySource
        ''' through this field.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
        ''' <summary>
        ''' Created on first use and then reused, so every cached property of this clause registers
        ''' through the same tear-off object.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter( Me )
                End If

                Return _tearOff
            End Get
        End Property
    End Class

#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Counterpart of WhereClause for aggregate columns. Its cached per-column properties register
    ''' an AggregateParameter with the query on first read. Unlike the where version,
    ''' AddAggregateParameter is called without QuerySource.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

#Region "AggregateParameter TearOff's"
    ''' <summary>
    ''' Builds an AggregateParameter from a column name and its Parameters definition and adds it to
    ''' the query on every read, with no caching. The outer clause's properties limit this to one
    ''' call per column until AggregateClauseReset.
    ''' </summary>
    <ComVisible(False)> Public Class TearOffAggregateParameter

        Public Sub New(ByVal clause As AggregateClause)
            Me._clause = clause
        End Sub


            ''' <summary>
            ''' Each call constructs and registers a new aggregate entry for the first key column
            ''' and returns that entry.
            ''' </summary>
            Public ReadOnly Property Empresa_nfet() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_nfet, Parameters.Empresa_nfet)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumNfe_nfet() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumNfe_nfet, Parameters.NumNfe_nfet)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Frete_nfet() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Frete_nfet, Parameters.Frete_nfet)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Placa_nfet() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Placa_nfet, Parameters.Placa_nfet)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UfPlaca_nfet() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UfPlaca_nfet, Parameters.UfPlaca_nfet)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Qtde_nfet() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Qtde_nfet, Parameters.Qtde_nfet)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Especie_nfet() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Especie_nfet, Parameters.Especie_nfet)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Marca_nfet() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Marca_nfet, Parameters.Marca_nfet)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Numero_nfet() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Numero_nfet, Parameters.Numero_nfet)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PesoBruto_nfet() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PesoBruto_nfet, Parameters.PesoBruto_nfet)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PesoLiquido_nfet() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PesoLiquido_nfet, Parameters.PesoLiquido_nfet)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPes_nfet() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPes_nfet, Parameters.CodPes_nfet)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


        Private _clause as AggregateClause
    End Class
    #End Region	

        ''' <summary>
        ''' Cached the same way as the WhereClause properties: the first read registers through
        ''' TearOff, and later reads return the same AggregateParameter.
        ''' </summary>
        Public ReadOnly Property Empresa_nfet() As AggregateParameter 
            Get
                If _Empresa_nfet_W Is Nothing Then
                    _Empresa_nfet_W = TearOff.Empresa_nfet
                End If
                Return _Empresa_nfet_W
            End Get
        End Property

        Public ReadOnly Property NumNfe_nfet() As AggregateParameter 
            Get
                If _NumNfe_nfet_W Is Nothing Then
                    _NumNfe_nfet_W = TearOff.NumNfe_nfet
                End If
                Return _NumNfe_nfet_W
            End Get
        End Property

        Public ReadOnly Property Frete_nfet() As AggregateParameter 
            Get
                If _Frete_nfet_W Is Nothing Then
                    _Frete_nfet_W = TearOff.Frete_nfet
                End If
                Return _Frete_nfet_W
            End Get
        End Property

        Public ReadOnly Property Placa_nfet() As AggregateParameter 
            Get
                If _Placa_nfet_W Is Nothing Then
                    _Placa_nfet_W = TearOff.Placa_nfet
                End If
                Return _Placa_nfet_W
            End Get
        End Property

        Public ReadOnly Property UfPlaca_nfet() As AggregateParameter 
            Get
                If _UfPlaca_nfet_W Is Nothing Then
                    _UfPlaca_nfet_W = TearOff.UfPlaca_nfet
                End If
                Return _UfPlaca_nfet_W
            End Get
        End Property

        Public ReadOnly Property Qtde_nfet() As AggregateParameter 
            Get
                If _Qtde_nfet_W Is Nothing Then
                    _Qtde_nfet_W = TearOff.Qtde_nfet
                End If
                Return _Qtde_nfet_W
            End Get
        End Property

        Public ReadOnly Property Especie_nfet() As AggregateParameter 
            Get
                If _Especie_nfet_W Is Nothing Then
                    _Especie_nfet_W = TearOff.Especie_nfet
                End If
                Return _Especie_nfet_W
            End Get
        End Property

        Public ReadOnly Property Marca_nfet() As AggregateParameter 
            Get
                If _Marca_nfet_W Is Nothing Then
                    _Marca_nfet_W = TearOff.Marca_nfet
                End If
                Return _Marca_nfet_W
            End Get
        End Property

        Public ReadOnly Property Numero_nfet() As AggregateParameter 
            Get
                If _Numero_nfet_W Is Nothing Then
                    _Numero_nfet_W = TearOff.Numero_nfet
                End If
                Return _Numero_nfet_W
            End Get
        End Property

        Public ReadOnly Property PesoBruto_nfet() As AggregateParameter 
            Get
                If _PesoBruto_nfet_W Is Nothing Then
                    _PesoBruto_nfet_W = TearOff.PesoBruto_nfet
                End If
                Return _PesoBruto_nfet_W
            End Get
        End Property

        Public ReadOnly Property PesoLiquido_nfet() As AggregateParameter 
            Get
                If _PesoLiquido_nfet_W Is Nothing Then
                    _PesoLiquido_nfet_W = TearOff.PesoLiquido_nfet
                End If
                Return _PesoLiquido_nfet_W
            End Get
        End Property

        Public ReadOnly Property CodPes_nfet() As AggregateParameter 
            Get
                If _CodPes_nfet_W Is Nothing Then
                    _CodPes_nfet_W = TearOff.CodPes_nfet
                End If
                Return _CodPes_nfet_W
            End Get
        End Property

        ''' <summary>
        ''' Cache slots for registered aggregate parameters, one per column. Each is Nothing until
        ''' its column's property is first read, and again after AggregateClauseReset.
        ''' </summary>
        Private _Empresa_nfet_W As AggregateParameter = Nothing
        Private _NumNfe_nfet_W As AggregateParameter = Nothing
        Private _Frete_nfet_W As AggregateParameter = Nothing
        Private _Placa_nfet_W As AggregateParameter = Nothing
        Private _UfPlaca_nfet_W As AggregateParameter = Nothing
        Private _Qtde_nfet_W As AggregateParameter = Nothing
        Private _Especie_nfet_W As AggregateParameter = Nothing
        Private _Marca_nfet_W As AggregateParameter = Nothing
        Private _Numero_nfet_W As AggregateParameter = Nothing
        Private _PesoBruto_nfet_W As AggregateParameter = Nothing
        Private _PesoLiquido_nfet_W As AggregateParameter = Nothing

        Private _CodPes_nfet_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears every aggregate cache and then calls FlushAggregateParameters on the query, so
        ''' the next read of any column property registers anew through TearOff.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Empresa_nfet_W = Nothing
        _NumNfe_nfet_W = Nothing
        _Frete_nfet_W = Nothing
        _Placa_nfet_W = Nothing
        _UfPlaca_nfet_W = Nothing
        _Qtde_nfet_W = Nothing
        _Especie_nfet_W = Nothing
        _Marca_nfet_W = Nothing
        _Numero_nfet_W = Nothing
        _PesoBruto_nfet_W = Nothing
        _PesoLiquido_nfet_W = Nothing
        _CodPes_nfet_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
        ''' <summary>
        ''' Created once per clause on first use and reused afterwards, as WhereClause.TearOff is.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter( Me )
                End If

                Return _tearOff
            End Get
        End Property
    End Class

#End Region	

#Region "Columns Enum"

	''' <summary>
	''' Enum used to access the columns of the table NotasFiscaisEntTransporte
	''' </summary>

 <ComVisible(False)> Public Class ColumnNames
    
        ''' <summary>
        ''' Column-name constants. They are the first argument of every WhereParameter,
        ''' AggregateParameter and JoinCondition built in this class, and the lookup key used by the
        ''' join tear-off.
        ''' </summary>
        Public Const [Empresa_nfet] As String = "Empresa_nfet"
        Public Const [NumNfe_nfet] As String = "NumNfe_nfet"
        Public Const [Frete_nfet] As String = "Frete_nfet"
        Public Const [Placa_nfet] As String = "Placa_nfet"
        Public Const [UfPlaca_nfet] As String = "UfPlaca_nfet"
        Public Const [Qtde_nfet] As String = "Qtde_nfet"
        Public Const [Especie_nfet] As String = "Especie_nfet"
        Public Const [Marca_nfet] As String = "Marca_nfet"
        Public Const [Numero_nfet] As String = "Numero_nfet"
        Public Const [PesoBruto_nfet] As String = "PesoBruto_nfet"
        Public Const [PesoLiquido_nfet] As String = "PesoLiquido_nfet"
        Public Const [CodPes_nfet] As String = "CodPes_nfet"

    End Class

#End Region	

#Region "ColumnNamesCOM class, for BackWards Compatibility"
	''' <summary>
	''' Class used to access the columns of the table NotasFiscaisEntTransporte
	''' </summary>

    <Microsoft.VisualBasic.ComClass()> Public Class NotasFiscaisEntTransporteColumnNames 
    
        ''' <summary>
        ''' COM-visible twin of ColumnNames. Each property returns the same text as the matching
        ''' constant, but as an instance property, which COM clients reach through the object
        ''' returned by ColumnNamesCOM.
        ''' </summary>
        Public ReadOnly Property [Empresa_nfet]() As String 
            Get
                Return "Empresa_nfet"
            End Get
        End Property
        Public ReadOnly Property [NumNfe_nfet]() As String 
            Get
                Return "NumNfe_nfet"
            End Get
        End Property
        Public ReadOnly Property [Frete_nfet]() As String 
            Get
                Return "Frete_nfet"
            End Get
        End Property
        Public ReadOnly Property [Placa_nfet]() As String 
            Get
                Return "Placa_nfet"
            End Get
        End Property
        Public ReadOnly Property [UfPlaca_nfet]() As String 
            Get
                Return "UfPlaca_nfet"
            End Get
        End Property
        Public ReadOnly Property [Qtde_nfet]() As String 
            Get
                Return "Qtde_nfet"
            End Get
        End Property
        Public ReadOnly Property [Especie_nfet]() As String 
            Get
                Return "Especie_nfet"
            End Get
        End Property
        Public ReadOnly Property [Marca_nfet]() As String 
            Get
                Return "Marca_nfet"
            End Get
        End Property
        Public ReadOnly Property [Numero_nfet]() As String 
            Get
                Return "Numero_nfet"
            End Get
        End Property
        Public ReadOnly Property [PesoBruto_nfet]() As String 
            Get
                Return "PesoBruto_nfet"
            End Get
        End Property
        Public ReadOnly Property [PesoLiquido_nfet]() As String 
            Get
                Return "PesoLiquido_nfet"
            End Get
        End Property
        Public ReadOnly Property [CodPes_nfet]() As String 
            Get
                Return "CodPes_nfet"
            End Get
        End Property

    End Class

#End Region	

#Region "Parameters Struct"

    ''' <summary>
    '''   The Parameters struct
    ''' </summary>

    <ComVisible(False)> Public Class Parameters

        ''' <summary>
        ''' Every read of a property in this class calls CriaADODBAParameter again with the
        ''' @-prefixed column name, a type and a size. GetInsertCommand derives column names by
        ''' stripping the @, so the text after @ must match the column exactly. Empresa_nfet is
        ''' SmallInt, passed with size 0.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_nfet As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_nfet", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' Int, size 0, for the second key column. Wherever both keys are used, it is appended
        ''' right after Empresa_nfet.
        ''' </summary>
        Public Shared ReadOnly Property NumNfe_nfet As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumNfe_nfet", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' TinyInt, which matches the Byte type of the Frete_nfet property.
        ''' </summary>
        Public Shared ReadOnly Property Frete_nfet As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Frete_nfet", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' VarChar, passed with size 7 to the helper.
        ''' </summary>
        Public Shared ReadOnly Property Placa_nfet As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Placa_nfet", System.Data.SqlDbType.VarChar, 7)
            End Get
        End Property

        ''' <summary>
        ''' VarChar, passed with size 5.
        ''' </summary>
        Public Shared ReadOnly Property UfPlaca_nfet As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UfPlaca_nfet", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        ''' <summary>
        ''' Uses DataTypeEnum.adDouble with the two arguments 18 and 6 instead of a SqlDbType and
        ''' one size. The Double property Qtde_nfet reads and writes this column.
        ''' </summary>
        Public Shared ReadOnly Property Qtde_nfet As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Qtde_nfet", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' VarChar of size 60, the same length used for Marca_nfet and Numero_nfet.
        ''' </summary>
        Public Shared ReadOnly Property Especie_nfet As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Especie_nfet", System.Data.SqlDbType.VarChar, 60)
            End Get
        End Property

        Public Shared ReadOnly Property Marca_nfet As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Marca_nfet", System.Data.SqlDbType.VarChar, 60)
            End Get
        End Property

        Public Shared ReadOnly Property Numero_nfet As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Numero_nfet", System.Data.SqlDbType.VarChar, 60)
            End Get
        End Property

        ''' <summary>
        ''' Same adDouble form and arguments as Qtde_nfet; PesoLiquido_nfet below repeats it.
        ''' </summary>
        Public Shared ReadOnly Property PesoBruto_nfet As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PesoBruto_nfet", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PesoLiquido_nfet As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PesoLiquido_nfet", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' Int with size 0, read and written as Int32 by the CodPes_nfet property.
        ''' </summary>
        Public Shared ReadOnly Property CodPes_nfet As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodPes_nfet", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

    End Class

#End Region	


    ''' <summary>
    ''' Private holder of one Field reference per column. The typed properties hand these references
    ''' to MyBase.GetField along with the column name.
    ''' </summary>
    Private Class MyFields

Private _Empresa_nfet As Field 
Private _NumNfe_nfet As Field 
Private _Frete_nfet As Field 
Private _Placa_nfet As Field 
Private _UfPlaca_nfet As Field 
Private _Qtde_nfet As Field 
Private _Especie_nfet As Field 
Private _Marca_nfet As Field 
Private _Numero_nfet As Field 
Private _PesoBruto_nfet As Field 
Private _PesoLiquido_nfet As Field 
Private _CodPes_nfet As Field 


        Public Property [Empresa_nfet] As Field 
            Get
                Return Me._Empresa_nfet
             End Get
             Set(ByVal Value as Field)
                Me._Empresa_nfet = Value
             End Set
         End Property

        Public Property [NumNfe_nfet] As Field 
            Get
                Return Me._NumNfe_nfet
             End Get
             Set(ByVal Value as Field)
                Me._NumNfe_nfet = Value
             End Set
         End Property

        Public Property [Frete_nfet] As Field 
            Get
                Return Me._Frete_nfet
             End Get
             Set(ByVal Value as Field)
                Me._Frete_nfet = Value
             End Set
         End Property

        Public Property [Placa_nfet] As Field 
            Get
                Return Me._Placa_nfet
             End Get
             Set(ByVal Value as Field)
                Me._Placa_nfet = Value
             End Set
         End Property

        Public Property [UfPlaca_nfet] As Field 
            Get
                Return Me._UfPlaca_nfet
             End Get
             Set(ByVal Value as Field)
                Me._UfPlaca_nfet = Value
             End Set
         End Property

        Public Property [Qtde_nfet] As Field 
            Get
                Return Me._Qtde_nfet
             End Get
             Set(ByVal Value as Field)
                Me._Qtde_nfet = Value
             End Set
         End Property

        Public Property [Especie_nfet] As Field 
            Get
                Return Me._Especie_nfet
             End Get
             Set(ByVal Value as Field)
                Me._Especie_nfet = Value
             End Set
         End Property

        Public Property [Marca_nfet] As Field 
            Get
                Return Me._Marca_nfet
             End Get
             Set(ByVal Value as Field)
                Me._Marca_nfet = Value
             End Set
         End Property

        Public Property [Numero_nfet] As Field 
            Get
                Return Me._Numero_nfet
             End Get
             Set(ByVal Value as Field)
                Me._Numero_nfet = Value
             End Set
         End Property

        Public Property [PesoBruto_nfet] As Field 
            Get
                Return Me._PesoBruto_nfet
             End Get
             Set(ByVal Value as Field)
                Me._PesoBruto_nfet = Value
             End Set
         End Property

        Public Property [PesoLiquido_nfet] As Field 
            Get
                Return Me._PesoLiquido_nfet
             End Get
             Set(ByVal Value as Field)
                Me._PesoLiquido_nfet = Value
             End Set
         End Property

        Public Property [CodPes_nfet] As Field 
            Get
                Return Me._CodPes_nfet
             End Get
             Set(ByVal Value as Field)
                Me._CodPes_nfet = Value
             End Set
         End Property
	
     End Class


#Region "Where Clause"

    ''' <summary>
    ''' Returns one WhereClause per entity, created on first access. Its cached conditions therefore
    ''' persist across calls until WhereClauseReset is run.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause( Me )
            End If
            Return _whereClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"

    ''' <summary>
    ''' Same lazy single instance for the aggregate clause; its caches persist until
    ''' AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = new AggregateClause( Me )
            End If
            Return _aggregateClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
#End Region

''' <summary>
''' Builds the INSERT from the command's parameter list rather than from ColumnNames.
''' CreateParameters appends every column first, so all twelve columns are always listed, including
''' ones whose value is NULL.
''' </summary>
Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New CommandClass()

        Dim queryColumns As StringBuilder = New StringBuilder()
        Dim queryValues As StringBuilder = New StringBuilder()
        
        cmd.CommandType = CommandTypeEnum.adCmdText
        

CreateParameters(cmd)

        ' Each parameter name loses its @ to become the column name, so @Placa_nfet becomes
        ' [Placa_nfet]. One ? is added per parameter, which keeps the column and placeholder
        ' counts equal.
        For	Each param As Parameter In cmd.Parameters
            queryColumns.Append( "[" )
            queryColumns.Append( param.Name.Replace( "@", "" ) )
            queryColumns.Append( "]," )

            queryValues.Append( "?," )
        Next
	
        ' ToString(0, Length - 1) drops the trailing comma left by the loop. With twelve
        ' parameters the column list reads [Empresa_nfet],...,[CodPes_nfet] and the values are
        ' twelve comma-separated ? marks. An empty list would make the length argument -1, a case
        ' CreateParameters never leaves.
        cmd.CommandText = String.Format( "INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource,
                                                                                  queryColumns.ToString( 0, queryColumns.Length - 1 ),
                                                                                  queryValues.ToString( 0, queryValues.Length - 1 ) )             

       Return cmd

End Function

''' <summary>
''' Appends the same twelve parameters, in the same order as the insert, and lets GetSQLUpdate in
''' the base class turn that collection into the statement text.
''' </summary>
Protected Overrides Function GetUpdateCommand() As Command
         
        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText


        CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd			

End Function

''' <summary>
''' Appends only the two key parameters, Empresa_nfet then NumNfe_nfet, in the order of
''' GetPrimaryKeyFields. The declaration text from CriaDeclaracaoParametros is built from the
''' command after those appends. The DELETE with the base class's primary-key condition is then
''' added to it with +=, so the statement follows the declarations.
''' </summary>
Protected Overrides Function GetDeleteCommand() As Command

        Dim deleteWhere As StringBuilder = New StringBuilder()

        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

  cmd.Parameters.Append(Parameters.Empresa_nfet)
  
  cmd.Parameters.Append(Parameters.NumNfe_nfet)
   
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

        Return cmd
End Function

''' <summary>
''' Appends one parameter per column in table order: the two keys, then the ten other columns.
''' GetInsertCommand and GetUpdateCommand both rely on this order, and the insert pairs values with
''' columns by position, so reordering here reorders the INSERT column list.
''' </summary>
Private Sub CreateParameters(cmd As Command)
                    
        cmd.Parameters.Append(Parameters.Empresa_nfet)

cmd.Parameters.Append(Parameters.NumNfe_nfet)


cmd.Parameters.Append(Parameters.Frete_nfet)


cmd.Parameters.Append(Parameters.Placa_nfet)


cmd.Parameters.Append(Parameters.UfPlaca_nfet)


cmd.Parameters.Append(Parameters.Qtde_nfet)


cmd.Parameters.Append(Parameters.Especie_nfet)


cmd.Parameters.Append(Parameters.Marca_nfet)


cmd.Parameters.Append(Parameters.Numero_nfet)


cmd.Parameters.Append(Parameters.PesoBruto_nfet)


cmd.Parameters.Append(Parameters.PesoLiquido_nfet)


cmd.Parameters.Append(Parameters.CodPes_nfet)


End Sub

    ''' <summary>
    ''' Names the composite key in the same order as the key arguments of LoadByPrimaryKey and
    ''' Delete and the parameters of GetDeleteCommand: Empresa_nfet, then NumNfe_nfet.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String(){"Empresa_nfet","NumNfe_nfet"}
    End Function

    ''' <summary>
    ''' Positions the cursor by index, counting from the first row. An Index of 0 or below
    ''' rewinds to the first row. An Index of 3 rewinds and moves three times, landing on the
    ''' fourth row. An Index equal to or above RowCount moves RowCount - 1 times, which ends
    ''' on the last row. Every call walks from the start, so the cost grows with the index.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' With an empty set, RowCount 0 and Index 0 take this branch: Rewind, then For 0 To -2,
        ' which runs no iterations.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For i As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            For i As Integer = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

#Region "Join"

    ''' <summary>
    ''' Nothing until Joins is first read; it then holds the one list shared with the query.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' SetJoins sits inside the Nothing check, so the query receives the list only once per entity.
    ''' The cast is to DynamicQuery.ListJoinsParameter, the base type JoinsProxy inherits.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(CType(_joins, DynamicQuery.ListJoinsParameter))
            End If

            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Wraps one JoinParameter from the joins list and adds result-column control and per-column
    ''' join conditions. Conditions are stored in the JoinParameter's JoinConditions dictionary,
    ''' keyed by column reference, while the _X_J fields only cache what this wrapper has already
    ''' fetched.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter 
        End Sub		
        
        ''' <summary>
        ''' Created on first use around the same JoinParameter as this clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter( Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Forwards to AddResultColumnFromJoinedTable on the wrapped JoinParameter;
        ''' ClearResultColumn calls its clearing counterpart.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the dictionary and every cached condition together. Clearing only the dictionary
        ''' would leave the cached properties returning conditions that JoinConditions no longer
        ''' holds. It is Protected, so only derived clauses can call it.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_nfet_J = Nothing
            Me._NumNfe_nfet_J = Nothing
            Me._Frete_nfet_J = Nothing
            Me._Placa_nfet_J = Nothing
            Me._UfPlaca_nfet_J = Nothing
            Me._Qtde_nfet_J = Nothing
            Me._Especie_nfet_J = Nothing
            Me._Marca_nfet_J = Nothing
            Me._Numero_nfet_J = Nothing
            Me._PesoBruto_nfet_J = Nothing
            Me._PesoLiquido_nfet_J = Nothing
            Me._CodPes_nfet_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds or reuses a condition on the given column. The key is the parameter name without @
        ''' when FromJoinClause is Nothing, or [alias].[column] built from the other clause's
        ''' JoinedAlias. Example: Parameters.CodPes_nfet with a clause aliased T2 gives
        ''' [T2].[CodPes_nfet]. If that key already exists, the stored condition is returned
        ''' unchanged, so Operand applies only when the condition is first created.
        ''' </summary>
        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As Parameter, Optional Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim cond As JoinCondition
            Dim columnReference As string

            ' With no source clause the lookup key is the bare column name, such as Empresa_nfet,
            ' which is the same string the tear-off properties look up.
            If ( FromJoinClause is Nothing ) Then
                columnReference = ColumnParameter.Name.Replace("@", "")
            Else
                columnReference = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
           
            If _joinparameter.JoinConditions.ContainsKey( columnReference ) Then
                cond = _joinparameter.JoinConditions( columnReference ) 
            Else
                cond = New JoinCondition( columnReference, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(cond)
            End If
            
            Return cond
        End Function
           
        ''' <summary>
        ''' Cached per wrapper: the first read goes through TearOff, which returns a condition
        ''' already in JoinConditions under Empresa_nfet or creates and adds one. JoinsProxy builds
        ''' a new JoinClause on each lookup, so a fresh wrapper starts with empty caches and relies
        ''' on that dictionary check to find earlier conditions.
        ''' </summary>
        Public ReadOnly Property Empresa_nfet() As JoinCondition
            Get
                If _Empresa_nfet_J is Nothing Then
                    _Empresa_nfet_J = TearOff.Empresa_nfet
                End If
                Return _Empresa_nfet_J
            End Get
        End Property
        
        Public ReadOnly Property NumNfe_nfet() As JoinCondition
            Get
                If _NumNfe_nfet_J is Nothing Then
                    _NumNfe_nfet_J = TearOff.NumNfe_nfet
                End If
                Return _NumNfe_nfet_J
            End Get
        End Property
        
        Public ReadOnly Property Frete_nfet() As JoinCondition
            Get
                If _Frete_nfet_J is Nothing Then
                    _Frete_nfet_J = TearOff.Frete_nfet
                End If
                Return _Frete_nfet_J
            End Get
        End Property
        
        Public ReadOnly Property Placa_nfet() As JoinCondition
            Get
                If _Placa_nfet_J is Nothing Then
                    _Placa_nfet_J = TearOff.Placa_nfet
                End If
                Return _Placa_nfet_J
            End Get
        End Property
        
        Public ReadOnly Property UfPlaca_nfet() As JoinCondition
            Get
                If _UfPlaca_nfet_J is Nothing Then
                    _UfPlaca_nfet_J = TearOff.UfPlaca_nfet
                End If
                Return _UfPlaca_nfet_J
            End Get
        End Property
        
        Public ReadOnly Property Qtde_nfet() As JoinCondition
            Get
                If _Qtde_nfet_J is Nothing Then
                    _Qtde_nfet_J = TearOff.Qtde_nfet
                End If
                Return _Qtde_nfet_J
            End Get
        End Property
        
        Public ReadOnly Property Especie_nfet() As JoinCondition
            Get
                If _Especie_nfet_J is Nothing Then
                    _Especie_nfet_J = TearOff.Especie_nfet
                End If
                Return _Especie_nfet_J
            End Get
        End Property
        
        Public ReadOnly Property Marca_nfet() As JoinCondition
            Get
                If _Marca_nfet_J is Nothing Then
                    _Marca_nfet_J = TearOff.Marca_nfet
                End If
                Return _Marca_nfet_J
            End Get
        End Property
        
        Public ReadOnly Property Numero_nfet() As JoinCondition
            Get
                If _Numero_nfet_J is Nothing Then
                    _Numero_nfet_J = TearOff.Numero_nfet
                End If
                Return _Numero_nfet_J
            End Get
        End Property
        
        Public ReadOnly Property PesoBruto_nfet() As JoinCondition
            Get
                If _PesoBruto_nfet_J is Nothing Then
                    _PesoBruto_nfet_J = TearOff.PesoBruto_nfet
                End If
                Return _PesoBruto_nfet_J
            End Get
        End Property
        
        Public ReadOnly Property PesoLiquido_nfet() As JoinCondition
            Get
                If _PesoLiquido_nfet_J is Nothing Then
                    _PesoLiquido_nfet_J = TearOff.PesoLiquido_nfet
                End If
                Return _PesoLiquido_nfet_J
            End Get
        End Property
        
        Public ReadOnly Property CodPes_nfet() As JoinCondition
            Get
                If _CodPes_nfet_J is Nothing Then
                    _CodPes_nfet_J = TearOff.CodPes_nfet
                End If
                Return _CodPes_nfet_J
            End Get
        End Property
        

        ''' <summary>
        ''' Per-wrapper caches for join conditions. ClearJoinConditions clears them together with
        ''' the dictionary.
        ''' </summary>
        Private _Empresa_nfet_J As JoinCondition = Nothing
        Private _NumNfe_nfet_J As JoinCondition = Nothing
        Private _Frete_nfet_J As JoinCondition = Nothing
        Private _Placa_nfet_J As JoinCondition = Nothing
        Private _UfPlaca_nfet_J As JoinCondition = Nothing
        Private _Qtde_nfet_J As JoinCondition = Nothing
        Private _Especie_nfet_J As JoinCondition = Nothing
        Private _Marca_nfet_J As JoinCondition = Nothing
        Private _Numero_nfet_J As JoinCondition = Nothing
        Private _PesoBruto_nfet_J As JoinCondition = Nothing
        Private _PesoLiquido_nfet_J As JoinCondition = Nothing
        Private _CodPes_nfet_J As JoinCondition = Nothing

        ''' <summary>
        ''' The wrapped entry from JoinsProxy; all conditions and result columns of this clause are
        ''' kept on it.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Looks up or creates join conditions on the wrapped JoinParameter, with one property per
        ''' column. Each property first checks JoinConditions for the column name and returns what
        ''' is stored there. Only a missing key leads to a new JoinCondition with Operand.Equal and
        ''' the table name as its last argument.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

        ''' <summary>
        ''' When the ContainsKey check succeeds, the stored object is returned instead of building
        ''' another. This holds even when the read comes from a different TearOffJoinParameter over
        ''' the same JoinParameter.
        ''' </summary>
        Public ReadOnly Property Empresa_nfet() As JoinCondition
            Get
               Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey( ColumnNames.Empresa_nfet ) Then
                    where = Me._clause.JoinConditions(ColumnNames.Empresa_nfet)
                Else
                    ' The constructor receives the column name, the Parameters definition, an
                    ' empty string, Operand.Equal, False, Nothing and the table name. The same
                    ' column name is the lookup key checked just above.
                    where = New JoinCondition(ColumnNames.Empresa_nfet, Parameters.Empresa_nfet, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntTransporte")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property
        
        Public ReadOnly Property NumNfe_nfet() As JoinCondition
            Get
               Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey( ColumnNames.NumNfe_nfet ) Then
                    where = Me._clause.JoinConditions(ColumnNames.NumNfe_nfet)
                Else
                    where = New JoinCondition(ColumnNames.NumNfe_nfet, Parameters.NumNfe_nfet, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntTransporte")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property
        
        Public ReadOnly Property Frete_nfet() As JoinCondition
            Get
               Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey( ColumnNames.Frete_nfet ) Then
                    where = Me._clause.JoinConditions(ColumnNames.Frete_nfet)
                Else
                    where = New JoinCondition(ColumnNames.Frete_nfet, Parameters.Frete_nfet, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntTransporte")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property
        
        Public ReadOnly Property Placa_nfet() As JoinCondition
            Get
               Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey( ColumnNames.Placa_nfet ) Then
                    where = Me._clause.JoinConditions(ColumnNames.Placa_nfet)
                Else
                    where = New JoinCondition(ColumnNames.Placa_nfet, Parameters.Placa_nfet, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntTransporte")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property
        
        Public ReadOnly Property UfPlaca_nfet() As JoinCondition
            Get
               Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey( ColumnNames.UfPlaca_nfet ) Then
                    where = Me._clause.JoinConditions(ColumnNames.UfPlaca_nfet)
                Else
                    where = New JoinCondition(ColumnNames.UfPlaca_nfet, Parameters.UfPlaca_nfet, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntTransporte")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property
        
        Public ReadOnly Property Qtde_nfet() As JoinCondition
            Get
               Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey( ColumnNames.Qtde_nfet ) Then
                    where = Me._clause.JoinConditions(ColumnNames.Qtde_nfet)
                Else
                    where = New JoinCondition(ColumnNames.Qtde_nfet, Parameters.Qtde_nfet, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntTransporte")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property
        
        Public ReadOnly Property Especie_nfet() As JoinCondition
            Get
               Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey( ColumnNames.Especie_nfet ) Then
                    where = Me._clause.JoinConditions(ColumnNames.Especie_nfet)
                Else
                    where = New JoinCondition(ColumnNames.Especie_nfet, Parameters.Especie_nfet, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntTransporte")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property
        
        Public ReadOnly Property Marca_nfet() As JoinCondition
            Get
               Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey( ColumnNames.Marca_nfet ) Then
                    where = Me._clause.JoinConditions(ColumnNames.Marca_nfet)
                Else
                    where = New JoinCondition(ColumnNames.Marca_nfet, Parameters.Marca_nfet, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntTransporte")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property
        
        Public ReadOnly Property Numero_nfet() As JoinCondition
            Get
               Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey( ColumnNames.Numero_nfet ) Then
                    where = Me._clause.JoinConditions(ColumnNames.Numero_nfet)
                Else
                    where = New JoinCondition(ColumnNames.Numero_nfet, Parameters.Numero_nfet, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntTransporte")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property
        
        Public ReadOnly Property PesoBruto_nfet() As JoinCondition
            Get
               Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey( ColumnNames.PesoBruto_nfet ) Then
                    where = Me._clause.JoinConditions(ColumnNames.PesoBruto_nfet)
                Else
                    where = New JoinCondition(ColumnNames.PesoBruto_nfet, Parameters.PesoBruto_nfet, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntTransporte")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property
        
        Public ReadOnly Property PesoLiquido_nfet() As JoinCondition
            Get
               Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey( ColumnNames.PesoLiquido_nfet ) Then
                    where = Me._clause.JoinConditions(ColumnNames.PesoLiquido_nfet)
                Else
                    where = New JoinCondition(ColumnNames.PesoLiquido_nfet, Parameters.PesoLiquido_nfet, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntTransporte")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property
        
        Public ReadOnly Property CodPes_nfet() As JoinCondition
            Get
               Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey( ColumnNames.CodPes_nfet ) Then
                    where = Me._clause.JoinConditions(ColumnNames.CodPes_nfet)
                Else
                    where = New JoinCondition(ColumnNames.CodPes_nfet, Parameters.CodPes_nfet, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntTransporte")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property
        
            Private _clause as JoinParameter
        End Class
    End Class

    ''' <summary>
    ''' The list of joins exposed through the entity's Joins property. The default indexer looks an
    ''' alias up in the base list.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an alias not in the list, so Joins("X").Empresa_nfet raises a
        ''' NullReferenceException when X was never added. For a known alias it builds a new
        ''' JoinClause around the stored JoinParameter each time, so one wrapper's caches are not
        ''' seen by the next lookup.
        ''' </summary>
        Default Public ReadOnly Property Joins(JoinedAlias As String) As JoinClause
      Get
                If MyBase.Contains(JoinedAlias) Then
                Return New JoinClause(DirectCast(Me, DynamicQuery.ListJoinsParameter)(JoinedAlias))
                Else
                Return Nothing
                End If
            End Get
        End Property
    End Class
#End Region	

#Region "Integrity Check"

    ''' <summary>
    ''' Runs the not-null check. The bare Throw in the Catch rethrows the original exception with
    ''' its stack trace, so callers see what ValidaDadosNotNull raised.
    ''' </summary>
    Private Sub ValidaDados(objNotasFiscaisEntTransporteInfo As NotasFiscaisEntTransporteInfo)

     Try

        ValidaDadosNotNull(objNotasFiscaisEntTransporteInfo)
 
     Catch ex As Exception
        Throw
     End Try

    End Sub

Private Sub ValidaDELETE(Empresa_nfet As Int16, NumNfe_nfet As Int32)

End Sub

Private Sub ValidaDadosNotNull(objNotasFiscaisEntTransporteInfo As NotasFiscaisEntTransporteInfo)

        Dim msgError As String = ""
     
     Try

        If msgError <> "" Then
        Throw New ExceptionValoresInvalidos("", msgError)
        End If
        
     Catch ex As Exception
        Throw
     End Try

End Sub
#End Region	

#Region "Metodos Public ADD, INSERT, ALTER E DELETE"

''' <summary>
''' Prepara os dados da entidade para a inserção.
    ''' <param name="objNotasFiscaisEntTransporteInfo">Objeto NotasFiscaisEntTransporte que contém os dados para a inserção.</param> 
    ''' </summary>        
    Public Overloads Sub AddNew(objNotasFiscaisEntTransporteInfo As NotasFiscaisEntTransporteInfo)
    
     ' Validation runs before any row is searched or added, so an exception from it leaves the
     ' loaded rows untouched.
     Try

        '' Valida Dados
        ValidaDados(objNotasFiscaisEntTransporteInfo)
        
        ' When the search finds a loaded row with the same key, no row is added and the
        ' assignments below overwrite that row in place. Only EOF, meaning no match, leads to
        ' MyBase.AddNew. With nothing loaded, the search is skipped entirely.
        If MyBase.RowCount <> 0 Then

            
            '' Procura se já existe alguma registro 
            MyBase.FindByPrimaryKey(objNotasFiscaisEntTransporteInfo)         
                   
            '' Caso não exista nenhum registro passado por parâmetro AddNew do DAL e 
            '' seta os valores do mesmo
            If Me.DefaultView.EOF Then
                MyBase.AddNew()
            End If

        Else
            '' Caso não exista nenhum registro passado por parâmetro AddNew do DAL e 
            '' seta os valores do mesmo
            MyBase.AddNew()
        End If


	
        ' The key columns are copied without a null check, unlike the others. Each of the
        ' remaining ten follows one pattern: a null in the Info becomes SetColumnNull on this row,
        ' otherwise the value is copied through the typed property.
        Me.Empresa_nfet = objNotasFiscaisEntTransporteInfo.Empresa_nfet

        Me.NumNfe_nfet = objNotasFiscaisEntTransporteInfo.NumNfe_nfet

        ' Example: an Info with Frete_nfet null leaves this row's Frete_nfet null even if the row
        ' found above already held a value, because SetColumnNull replaces it.
        If objNotasFiscaisEntTransporteInfo.IsColumnNull(objNotasFiscaisEntTransporteInfo.ColumnNames().Frete_nfet) Then
            MyBase.SetColumnNull(objNotasFiscaisEntTransporteInfo.ColumnNames().Frete_nfet)
        Else
            Me.Frete_nfet = objNotasFiscaisEntTransporteInfo.Frete_nfet
        End If

        If objNotasFiscaisEntTransporteInfo.IsColumnNull(objNotasFiscaisEntTransporteInfo.ColumnNames().Placa_nfet) Then
            MyBase.SetColumnNull(objNotasFiscaisEntTransporteInfo.ColumnNames().Placa_nfet)
        Else
            Me.Placa_nfet = objNotasFiscaisEntTransporteInfo.Placa_nfet
        End If

        If objNotasFiscaisEntTransporteInfo.IsColumnNull(objNotasFiscaisEntTransporteInfo.ColumnNames().UfPlaca_nfet) Then
            MyBase.SetColumnNull(objNotasFiscaisEntTransporteInfo.ColumnNames().UfPlaca_nfet)
        Else
            Me.UfPlaca_nfet = objNotasFiscaisEntTransporteInfo.UfPlaca_nfet
        End If

        If objNotasFiscaisEntTransporteInfo.IsColumnNull(objNotasFiscaisEntTransporteInfo.ColumnNames().Qtde_nfet) Then
            MyBase.SetColumnNull(objNotasFiscaisEntTransporteInfo.ColumnNames().Qtde_nfet)
        Else
            Me.Qtde_nfet = objNotasFiscaisEntTransporteInfo.Qtde_nfet
        End If

        If objNotasFiscaisEntTransporteInfo.IsColumnNull(objNotasFiscaisEntTransporteInfo.ColumnNames().Especie_nfet) Then
            MyBase.SetColumnNull(objNotasFiscaisEntTransporteInfo.ColumnNames().Especie_nfet)
        Else
            Me.Especie_nfet = objNotasFiscaisEntTransporteInfo.Especie_nfet
        End If

        If objNotasFiscaisEntTransporteInfo.IsColumnNull(objNotasFiscaisEntTransporteInfo.ColumnNames().Marca_nfet) Then
            MyBase.SetColumnNull(objNotasFiscaisEntTransporteInfo.ColumnNames().Marca_nfet)
        Else
            Me.Marca_nfet = objNotasFiscaisEntTransporteInfo.Marca_nfet
        End If

        If objNotasFiscaisEntTransporteInfo.IsColumnNull(objNotasFiscaisEntTransporteInfo.ColumnNames().Numero_nfet) Then
            MyBase.SetColumnNull(objNotasFiscaisEntTransporteInfo.ColumnNames().Numero_nfet)
        Else
            Me.Numero_nfet = objNotasFiscaisEntTransporteInfo.Numero_nfet
        End If

        If objNotasFiscaisEntTransporteInfo.IsColumnNull(objNotasFiscaisEntTransporteInfo.ColumnNames().PesoBruto_nfet) Then
            MyBase.SetColumnNull(objNotasFiscaisEntTransporteInfo.ColumnNames().PesoBruto_nfet)
        Else
            Me.PesoBruto_nfet = objNotasFiscaisEntTransporteInfo.PesoBruto_nfet
        End If

        If objNotasFiscaisEntTransporteInfo.IsColumnNull(objNotasFiscaisEntTransporteInfo.ColumnNames().PesoLiquido_nfet) Then
            MyBase.SetColumnNull(objNotasFiscaisEntTransporteInfo.ColumnNames().PesoLiquido_nfet)
        Else
            Me.PesoLiquido_nfet = objNotasFiscaisEntTransporteInfo.PesoLiquido_nfet
        End If

        If objNotasFiscaisEntTransporteInfo.IsColumnNull(objNotasFiscaisEntTransporteInfo.ColumnNames().CodPes_nfet) Then
            MyBase.SetColumnNull(objNotasFiscaisEntTransporteInfo.ColumnNames().CodPes_nfet)
        Else
            Me.CodPes_nfet = objNotasFiscaisEntTransporteInfo.CodPes_nfet
        End If


     Catch ex As Exception
        ' Rethrows unchanged. A failure partway through leaves the row added or found above with
        ' only the columns assigned so far.
        Throw
     End Try

    End Sub

    ''' <summary>
    ''' Validates, then passes the whole Info object to the base Insert. This method itself does not
    ''' search or reposition the loaded rows.
    ''' </summary>
    Public Sub Insert(objNotasFiscaisEntTransporteInfo As NotasFiscaisEntTransporteInfo)

     Try
    
    	'' Valida Dados
        ValidaDados(objNotasFiscaisEntTransporteInfo)
        

        MyBase.Insert(objNotasFiscaisEntTransporteInfo)

     Catch ex As Exception
        Throw
     End Try

    End Sub

    ''' <summary>
    ''' Same shape as Insert: validation, then the base Alter with the whole Info.
    ''' </summary>
    Public Sub Alter(objNotasFiscaisEntTransporteInfo As NotasFiscaisEntTransporteInfo)

     Try

        ValidaDados(objNotasFiscaisEntTransporteInfo)
        
        MyBase.Alter(objNotasFiscaisEntTransporteInfo)

     Catch ex As Exception
        Throw
     End Try

    End Sub

    ''' <summary>
    ''' Builds an Info holding only the two key values and delegates to the Info overload. Both
    ''' entry points therefore share the base delete and the cleanup of the loaded view.
    ''' </summary>
    Public Overloads Sub Delete(Empresa_nfet As Int16, NumNfe_nfet As Int32)

     Try

        '' Valida Dados
        ValidaDELETE(Empresa_nfet,NumNfe_nfet )

        Dim obj As new NotasFiscaisEntTransporteInfo()

        obj.Empresa_nfet = Empresa_nfet

        obj.NumNfe_nfet = NumNfe_nfet

        Me.Delete(obj)

     Catch ex As Exception
        Throw
     End Try

    End Sub


    ''' <summary>
    ''' Deletes through the base class first. When rows are loaded, it then also removes the
    ''' matching row from DefaultView. Position and filter are saved before the search, because
    ''' FindByPrimaryKey moves the cursor, and restored afterwards.
    ''' </summary>
    Public Overloads Sub Delete(objNotasFiscaisEntTransporteInfo As NotasFiscaisEntTransporteInfo)
    
    Dim _oTrans As NotasFiscaisEntTransporte = New NotasFiscaisEntTransporte()

     Try
                
        
        ValidaDELETE(objNotasFiscaisEntTransporteInfo.Empresa_nfet,objNotasFiscaisEntTransporteInfo.NumNfe_nfet)

        ' If this throws, the Catch rethrows before the loaded view is touched, so a failed delete
        ' leaves the loaded row in place.
        MyBase.Delete(objNotasFiscaisEntTransporteInfo)
        
        '' Se existir DefaultView 
        If MyBase.RowCount <> 0 Then
            
            '' Armazena Posição e Filtro
            MyBase.ArmazenarPosicaoEFiltro()
            
            '' Cria um objeto sem nenhumpreenchimento    
            Dim objs As New NotasFiscaisEntTransporteInfo()
				
            '' Preenche Chave Primária 

            objs.Empresa_nfet = objNotasFiscaisEntTransporteInfo.Empresa_nfet

            objs.NumNfe_nfet = objNotasFiscaisEntTransporteInfo.NumNfe_nfet


            
       	      ' The search uses a fresh Info that carries only the two key values passed in.
       	      MyBase.FindByPrimaryKey(objs)

            '' Exclui a linha corrente da DefaultView
            If Not Me.DefaultView.EOF Then
                ' adAffectCurrent limits both the delete and the AcceptChanges call to the row the
                ' search landed on.
                Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                '' Persiste a exclusão DefaultView
                Me.AcceptChanges( UAUADODB.AffectEnum.adAffectCurrent )            
            
           End If
                                
            ' Runs only inside the RowCount check, like the ArmazenarPosicaoEFiltro call, so each
            ' store is paired with one restore.
            MyBase.RestaurarPosicaoFiltro()
        End If

     Catch ex As Exception
        Throw
     End Try
    
    End Sub

    ''' <summary>
''' Obtém um <see cref="NotasFiscaisEntTransporteInfo"/> preenchido.
''' </summary>
''' <returns><see cref="NotasFiscaisEntTransporteInfo"/> preenchido</returns>
    Public Function GetInfoData() As NotasFiscaisEntTransporteInfo

        ' Copies the current row into a new Info object. The copy is skipped when the view
        ' is at EOF or BOF, so that there is no current row; the object is then returned
        ' without any assignments.
        Dim objInfo As NotasFiscaisEntTransporteInfo = New NotasFiscaisEntTransporteInfo()

        If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then

        ' The two key columns are copied without a null check. Each other column is copied only
        ' when not null, so a null column leaves that Info field as the new Info object set it.
        objInfo.Empresa_nfet = Me.Empresa_nfet

        objInfo.NumNfe_nfet = Me.NumNfe_nfet

        If Not MyBase.IsColumnNull("Frete_nfet") Then
            objInfo.Frete_nfet = Me.Frete_nfet
        End If

        If Not MyBase.IsColumnNull("Placa_nfet") Then
            objInfo.Placa_nfet = Me.Placa_nfet
        End If

        If Not MyBase.IsColumnNull("UfPlaca_nfet") Then
            objInfo.UfPlaca_nfet = Me.UfPlaca_nfet
        End If

        If Not MyBase.IsColumnNull("Qtde_nfet") Then
            objInfo.Qtde_nfet = Me.Qtde_nfet
        End If

        If Not MyBase.IsColumnNull("Especie_nfet") Then
            objInfo.Especie_nfet = Me.Especie_nfet
        End If

        If Not MyBase.IsColumnNull("Marca_nfet") Then
            objInfo.Marca_nfet = Me.Marca_nfet
        End If

        If Not MyBase.IsColumnNull("Numero_nfet") Then
            objInfo.Numero_nfet = Me.Numero_nfet
        End If

        If Not MyBase.IsColumnNull("PesoBruto_nfet") Then
            objInfo.PesoBruto_nfet = Me.PesoBruto_nfet
        End If

        If Not MyBase.IsColumnNull("PesoLiquido_nfet") Then
            objInfo.PesoLiquido_nfet = Me.PesoLiquido_nfet
        End If

        If Not MyBase.IsColumnNull("CodPes_nfet") Then
            objInfo.CodPes_nfet = Me.CodPes_nfet
        End If

        End If

        Return objInfo    
        
        End Function

#End Region		

#Region "properties"

''' <summary>
''' Reads and writes the current row through the base class's short accessors, passing the Field
''' slot and the column name together to GetField. NumNfe_nfet and CodPes_nfet use the Integer pair,
''' Frete_nfet the Byte pair, Qtde_nfet and the two weights the Double pair, and the text columns
''' the String pair.
''' </summary>
Public Overridable Property [Empresa_nfet]() As Int16
        Get
Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_nfet, "Empresa_nfet"))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_nfet, "Empresa_nfet"), Value)
        End Set
    End Property

Public Overridable Property [NumNfe_nfet]() As Int32
        Get
Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumNfe_nfet, "NumNfe_nfet"))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumNfe_nfet, "NumNfe_nfet"), Value)
        End Set
    End Property

''' <summary>
''' Byte in .NET, matching the TinyInt parameter of this column.
''' </summary>
Public Overridable Property [Frete_nfet]() As Byte
        Get
Return MyBase.GetByte(MyBase.GetField(Me.fields.Frete_nfet, "Frete_nfet"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Frete_nfet, "Frete_nfet"), Value)
        End Set
    End Property

Public Overridable Property [Placa_nfet]() As String
        Get
Return MyBase.GetString(MyBase.GetField(Me.fields.Placa_nfet, "Placa_nfet"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Placa_nfet, "Placa_nfet"), Value)
        End Set
    End Property

Public Overridable Property [UfPlaca_nfet]() As String
        Get
Return MyBase.GetString(MyBase.GetField(Me.fields.UfPlaca_nfet, "UfPlaca_nfet"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UfPlaca_nfet, "UfPlaca_nfet"), Value)
        End Set
    End Property

''' <summary>
''' Double, matching the adDouble parameter used for this column.
''' </summary>
Public Overridable Property [Qtde_nfet]() As Double
        Get
Return MyBase.GetDouble(MyBase.GetField(Me.fields.Qtde_nfet, "Qtde_nfet"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.Qtde_nfet, "Qtde_nfet"), Value)
        End Set
    End Property

Public Overridable Property [Especie_nfet]() As String
        Get
Return MyBase.GetString(MyBase.GetField(Me.fields.Especie_nfet, "Especie_nfet"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Especie_nfet, "Especie_nfet"), Value)
        End Set
    End Property

Public Overridable Property [Marca_nfet]() As String
        Get
Return MyBase.GetString(MyBase.GetField(Me.fields.Marca_nfet, "Marca_nfet"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Marca_nfet, "Marca_nfet"), Value)
        End Set
    End Property

Public Overridable Property [Numero_nfet]() As String
        Get
Return MyBase.GetString(MyBase.GetField(Me.fields.Numero_nfet, "Numero_nfet"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Numero_nfet, "Numero_nfet"), Value)
        End Set
    End Property

Public Overridable Property [PesoBruto_nfet]() As Double
        Get
Return MyBase.GetDouble(MyBase.GetField(Me.fields.PesoBruto_nfet, "PesoBruto_nfet"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.PesoBruto_nfet, "PesoBruto_nfet"), Value)
        End Set
    End Property

Public Overridable Property [PesoLiquido_nfet]() As Double
        Get
Return MyBase.GetDouble(MyBase.GetField(Me.fields.PesoLiquido_nfet, "PesoLiquido_nfet"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.PesoLiquido_nfet, "PesoLiquido_nfet"), Value)
        End Set
    End Property

Public Overridable Property [CodPes_nfet]() As Int32
        Get
Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodPes_nfet, "CodPes_nfet"))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.CodPes_nfet, "CodPes_nfet"), Value)
        End Set
    End Property

#End Region		

#Region "string properties"

    ''' <summary>
    ''' Text view of the column. The getter turns NULL into an empty string and otherwise formats
    ''' through GetShortAsString. The setter turns an empty string into NULL; Visual Basic's =
    ''' treats Nothing as equal to an empty string, so Nothing also stores NULL. Any other text is
    ''' converted by SetShortAsString and stored through the typed property.
    ''' </summary>
    Public Overridable Property [s_Empresa_nfet]() As String
        Get
        If MyBase.IsColumnNull("Empresa_nfet") Then
            Return String.Empty
        Else
            Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_nfet, "Empresa_nfet"))
        End If
        End Get
        Set(ByVal Value As String)
         ' Example: s_Empresa_nfet = "" stores NULL in this key column, while s_Empresa_nfet =
         ' "12" goes through SetShortAsString and then the Empresa_nfet setter.
         If String.Empty = Value Then   
            MyBase.SetColumnNull("Empresa_nfet")
         Else
            Me.[Empresa_nfet] = MyBase.SetShortAsString(Value)
         End If
        End Set
    End Property

    Public Overridable Property [s_NumNfe_nfet]() As String
        Get
        If MyBase.IsColumnNull("NumNfe_nfet") Then
            Return String.Empty
        Else
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumNfe_nfet, "NumNfe_nfet"))
        End If
        End Get
        Set(ByVal Value As String)
         If String.Empty = Value Then   
            MyBase.SetColumnNull("NumNfe_nfet")
         Else
            Me.[NumNfe_nfet] = MyBase.SetIntegerAsString(Value)
         End If
        End Set
    End Property

    ''' <summary>
    ''' Byte form: the text goes through SetByteAsString before reaching the Byte property.
    ''' </summary>
    Public Overridable Property [s_Frete_nfet]() As String
        Get
        If MyBase.IsColumnNull("Frete_nfet") Then
            Return String.Empty
        Else
            Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Frete_nfet, "Frete_nfet"))
        End If
        End Get
        Set(ByVal Value As String)
         If String.Empty = Value Then   
            MyBase.SetColumnNull("Frete_nfet")
         Else
            Me.[Frete_nfet] = MyBase.SetByteAsString(Value)
         End If
        End Set
    End Property

    ''' <summary>
    ''' For text columns the empty-string rule means an empty Placa_nfet cannot be written through
    ''' this property. "" always becomes NULL, and the getter returns "" for NULL, so both read back
    ''' the same.
    ''' </summary>
    Public Overridable Property [s_Placa_nfet]() As String
        Get
        If MyBase.IsColumnNull("Placa_nfet") Then
            Return String.Empty
        Else
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Placa_nfet, "Placa_nfet"))
        End If
        End Get
        Set(ByVal Value As String)
         If String.Empty = Value Then   
            MyBase.SetColumnNull("Placa_nfet")
         Else
            Me.[Placa_nfet] = MyBase.SetStringAsString(Value)
         End If
        End Set
    End Property

    Public Overridable Property [s_UfPlaca_nfet]() As String
        Get
        If MyBase.IsColumnNull("UfPlaca_nfet") Then
            Return String.Empty
        Else
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UfPlaca_nfet, "UfPlaca_nfet"))
        End If
        End Get
        Set(ByVal Value As String)
         If String.Empty = Value Then   
            MyBase.SetColumnNull("UfPlaca_nfet")
         Else
            Me.[UfPlaca_nfet] = MyBase.SetStringAsString(Value)
         End If
        End Set
    End Property

    ''' <summary>
    ''' Double columns round-trip through GetDoubleAsString and SetDoubleAsString. An empty string
    ''' still means NULL, not zero.
    ''' </summary>
    Public Overridable Property [s_Qtde_nfet]() As String
        Get
        If MyBase.IsColumnNull("Qtde_nfet") Then
            Return String.Empty
        Else
            Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Qtde_nfet, "Qtde_nfet"))
        End If
        End Get
        Set(ByVal Value As String)
         If String.Empty = Value Then   
            MyBase.SetColumnNull("Qtde_nfet")
         Else
            Me.[Qtde_nfet] = MyBase.SetDoubleAsString(Value)
         End If
        End Set
    End Property

    Public Overridable Property [s_Especie_nfet]() As String
        Get
        If MyBase.IsColumnNull("Especie_nfet") Then
            Return String.Empty
        Else
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Especie_nfet, "Especie_nfet"))
        End If
        End Get
        Set(ByVal Value As String)
         If String.Empty = Value Then   
            MyBase.SetColumnNull("Especie_nfet")
         Else
            Me.[Especie_nfet] = MyBase.SetStringAsString(Value)
         End If
        End Set
    End Property

    Public Overridable Property [s_Marca_nfet]() As String
        Get
        If MyBase.IsColumnNull("Marca_nfet") Then
            Return String.Empty
        Else
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Marca_nfet, "Marca_nfet"))
        End If
        End Get
        Set(ByVal Value As String)
         If String.Empty = Value Then   
            MyBase.SetColumnNull("Marca_nfet")
         Else
            Me.[Marca_nfet] = MyBase.SetStringAsString(Value)
         End If
        End Set
    End Property

    Public Overridable Property [s_Numero_nfet]() As String
        Get
        If MyBase.IsColumnNull("Numero_nfet") Then
            Return String.Empty
        Else
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Numero_nfet, "Numero_nfet"))
        End If
        End Get
        Set(ByVal Value As String)
         If String.Empty = Value Then   
            MyBase.SetColumnNull("Numero_nfet")
         Else
            Me.[Numero_nfet] = MyBase.SetStringAsString(Value)
         End If
        End Set
    End Property

    Public Overridable Property [s_PesoBruto_nfet]() As String
        Get
        If MyBase.IsColumnNull("PesoBruto_nfet") Then
            Return String.Empty
        Else
            Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PesoBruto_nfet, "PesoBruto_nfet"))
        End If
        End Get
        Set(ByVal Value As String)
         If String.Empty = Value Then   
            MyBase.SetColumnNull("PesoBruto_nfet")
         Else
            Me.[PesoBruto_nfet] = MyBase.SetDoubleAsString(Value)
         End If
        End Set
    End Property

    Public Overridable Property [s_PesoLiquido_nfet]() As String
        Get
        If MyBase.IsColumnNull("PesoLiquido_nfet") Then
            Return String.Empty
        Else
            Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PesoLiquido_nfet, "PesoLiquido_nfet"))
        End If
        End Get
        Set(ByVal Value As String)
         If String.Empty = Value Then   
            MyBase.SetColumnNull("PesoLiquido_nfet")
         Else
            Me.[PesoLiquido_nfet] = MyBase.SetDoubleAsString(Value)
         End If
        End Set
    End Property

    ''' <summary>
    ''' Last of the text properties; it uses the Integer conversion pair, as s_NumNfe_nfet does.
    ''' </summary>
    Public Overridable Property [s_CodPes_nfet]() As String
        Get
        If MyBase.IsColumnNull("CodPes_nfet") Then
            Return String.Empty
        Else
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodPes_nfet, "CodPes_nfet"))
        End If
        End Get
        Set(ByVal Value As String)
         If String.Empty = Value Then   
            MyBase.SetColumnNull("CodPes_nfet")
         Else
            Me.[CodPes_nfet] = MyBase.SetIntegerAsString(Value)
         End If
        End Set
    End Property


#End Region	


End Class
