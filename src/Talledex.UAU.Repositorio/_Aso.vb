' Maps the Aso table onto an ADO-based entity. Typed and string properties read and write the
' current row. Nested clause classes collect WHERE, aggregate and join parameters into the
' entity's Query, and the command builders produce the INSERT, UPDATE and DELETE text that the
' base class runs. Column names flow from the ColumnNames constants into GetField calls, clause
' keys and SQL, while the Parameters class supplies the matching "@"-prefixed ADO parameters, so
' the two lists must stay in step. Num_Aso is the key and identity column: it is left out of the
' INSERT column list and comes back through an output parameter. The AsoInfo-based methods
' validate first, then call the base class, and can also adjust the rows already loaded.
Imports System
Imports System.Data
Imports System.Runtime.InteropServices
Imports System.Data.SqlTypes
Imports System.Text

Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.ControlChars

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB

''' <summary>
''' Declared MustInherit, so it is always used through a derived type; the code below itself creates
''' and returns the type Aso. Everything shared between the nested clause helpers and the outer
''' entity goes through the BusinessEntity reference they receive, above all its Query and
''' QuerySource.
''' </summary>
Public MustInherit Class _Aso
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' Holds one UAUADODB.Field slot per column. Every typed accessor hands its slot, together with
    ''' the column name, to MyBase.GetField. All slots start as Nothing.
    ''' </summary>
    Private fields As New MyFields
    ''' <summary>
    ''' Built lazily by the Where property and kept for the entity's lifetime, so the WhereParameter
    ''' objects cached inside it survive between calls until WhereClauseReset.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Built lazily by the Aggregate property; it keeps cached AggregateParameter objects the same
    ''' way the where clause does, until AggregateClauseReset.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Created on the first read of Joins, which also registers it with Query.SetJoins, so the
    ''' query and this field refer to the same list.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Cache behind ColumnNamesCOM, so repeated COM calls get the same AsoColumnNames instance.
    ''' </summary>
    Private dl As AsoColumnNames

    Public Sub New()
        ' QuerySource is the table name used in the text of LoadAll, LoadByPrimaryKey, INSERT and
        ' DELETE, and the source key for every where parameter. Changing it retargets all of them
        ' at once.
        Me.QuerySource = "Aso"
    End Sub

    Public Overrides Sub AddNew()
        ' Only forwards to the base AddNew. The overload taking an AsoInfo further down is the one
        ' that validates input and copies values.
        MyBase.AddNew()
    End Sub

#Region "Where Clause"
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' The tear-off is created once per clause and holds a back reference to it, so its
                ' properties can reach the entity's Query.
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property NumCapRH_Aso() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Each read pairs the column name with a freshly requested ADO parameter and
                    ' fixes the operand to Equal. A caller who wants a different comparison
                    ' changes it on the returned object. The same pattern repeats for every column
                    ' below.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumCapRH_Aso, Parameters.NumCapRH_Aso, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    ' Registration happens on the read itself, before the caller sets any value,
                    ' so merely touching the property already adds the parameter to the query's
                    ' list under QuerySource "Aso".
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataEmissao_Aso() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataEmissao_Aso, Parameters.DataEmissao_Aso, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataProxExame_Aso() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataProxExame_Aso, Parameters.DataProxExame_Aso, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_Aso() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.UsrAlt_Aso, Parameters.UsrAlt_Aso, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_Aso() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataAlt_Aso, Parameters.DataAlt_Aso, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Observacao_Aso() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Observacao_Aso, Parameters.Observacao_Aso, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_Aso() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Anexos_Aso, Parameters.Anexos_Aso, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoExame_Aso() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.TipoExame_Aso, Parameters.TipoExame_Aso, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CRMMedico_Aso() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.CRMMedico_Aso, Parameters.CRMMedico_Aso, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UFMedico_Aso() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.UFMedico_Aso, Parameters.UFMedico_Aso, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Resultado_Aso() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Resultado_Aso, Parameters.Resultado_Aso, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CRMRespPCMSO_Aso() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.CRMRespPCMSO_Aso, Parameters.CRMRespPCMSO_Aso, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UFRespPCMSO_Aso() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.UFRespPCMSO_Aso, Parameters.UFRespPCMSO_Aso, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_Aso() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Num_Aso, Parameters.Num_Aso, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Back reference to the owning clause; through its private _entity field the tear-off
            ''' reaches Query and QuerySource.
            ''' </summary>
            Private _clause as WhereClause
        End Class

        Public ReadOnly Property NumCapRH_Aso() As Talledex.UAU.DAL.WhereParameter 
            Get
                ' The cache decides between first and later reads. The first read of NumCapRH_Aso
                ' adds one parameter to the query; a second read returns the same object and adds
                ' nothing. After WhereClauseReset the field is Nothing again, so the next read
                ' registers a new parameter.
                If _NumCapRH_Aso_W Is Nothing Then
                    _NumCapRH_Aso_W = TearOff.NumCapRH_Aso
                End If
                Return _NumCapRH_Aso_W
            End Get
        End Property

        Public ReadOnly Property DataEmissao_Aso() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _DataEmissao_Aso_W Is Nothing Then
                    _DataEmissao_Aso_W = TearOff.DataEmissao_Aso
                End If
                Return _DataEmissao_Aso_W
            End Get
        End Property

        Public ReadOnly Property DataProxExame_Aso() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _DataProxExame_Aso_W Is Nothing Then
                    _DataProxExame_Aso_W = TearOff.DataProxExame_Aso
                End If
                Return _DataProxExame_Aso_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_Aso() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _UsrAlt_Aso_W Is Nothing Then
                    _UsrAlt_Aso_W = TearOff.UsrAlt_Aso
                End If
                Return _UsrAlt_Aso_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_Aso() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _DataAlt_Aso_W Is Nothing Then
                    _DataAlt_Aso_W = TearOff.DataAlt_Aso
                End If
                Return _DataAlt_Aso_W
            End Get
        End Property

        Public ReadOnly Property Observacao_Aso() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _Observacao_Aso_W Is Nothing Then
                    _Observacao_Aso_W = TearOff.Observacao_Aso
                End If
                Return _Observacao_Aso_W
            End Get
        End Property

        Public ReadOnly Property Anexos_Aso() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _Anexos_Aso_W Is Nothing Then
                    _Anexos_Aso_W = TearOff.Anexos_Aso
                End If
                Return _Anexos_Aso_W
            End Get
        End Property

        Public ReadOnly Property TipoExame_Aso() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _TipoExame_Aso_W Is Nothing Then
                    _TipoExame_Aso_W = TearOff.TipoExame_Aso
                End If
                Return _TipoExame_Aso_W
            End Get
        End Property

        Public ReadOnly Property CRMMedico_Aso() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _CRMMedico_Aso_W Is Nothing Then
                    _CRMMedico_Aso_W = TearOff.CRMMedico_Aso
                End If
                Return _CRMMedico_Aso_W
            End Get
        End Property

        Public ReadOnly Property UFMedico_Aso() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _UFMedico_Aso_W Is Nothing Then
                    _UFMedico_Aso_W = TearOff.UFMedico_Aso
                End If
                Return _UFMedico_Aso_W
            End Get
        End Property

        Public ReadOnly Property Resultado_Aso() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _Resultado_Aso_W Is Nothing Then
                    _Resultado_Aso_W = TearOff.Resultado_Aso
                End If
                Return _Resultado_Aso_W
            End Get
        End Property

        Public ReadOnly Property CRMRespPCMSO_Aso() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _CRMRespPCMSO_Aso_W Is Nothing Then
                    _CRMRespPCMSO_Aso_W = TearOff.CRMRespPCMSO_Aso
                End If
                Return _CRMRespPCMSO_Aso_W
            End Get
        End Property

        Public ReadOnly Property UFRespPCMSO_Aso() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _UFRespPCMSO_Aso_W Is Nothing Then
                    _UFRespPCMSO_Aso_W = TearOff.UFRespPCMSO_Aso
                End If
                Return _UFRespPCMSO_Aso_W
            End Get
        End Property

        Public ReadOnly Property Num_Aso() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _Num_Aso_W Is Nothing Then
                    _Num_Aso_W = TearOff.Num_Aso
                End If
                Return _Num_Aso_W
            End Get
        End Property

        ''' <summary>
        ''' Forgets every cached where parameter and empties the query's where list, which lets a
        ''' new search start from no conditions.
        ''' </summary>
        Public Sub WhereClauseReset()

        ' The caches must be cleared as well as the query flushed. Otherwise the next column read
        ' would return an old object that is no longer in the query's list instead of registering
        ' a new one.
        _NumCapRH_Aso_W = Nothing
        _DataEmissao_Aso_W = Nothing
        _DataProxExame_Aso_W = Nothing
        _UsrAlt_Aso_W = Nothing
        _DataAlt_Aso_W = Nothing
        _Observacao_Aso_W = Nothing
        _Anexos_Aso_W = Nothing
        _TipoExame_Aso_W = Nothing
        _CRMMedico_Aso_W = Nothing
        _UFMedico_Aso_W = Nothing
        _Resultado_Aso_W = Nothing
        _CRMRespPCMSO_Aso_W = Nothing
        _UFRespPCMSO_Aso_W = Nothing
        _Num_Aso_W = Nothing
            ' The flush runs after the caches are cleared; both steps finish before any new
            ' parameter can be registered, so order within this method has no visible effect.
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        ''' <summary>
        ''' One cache slot per column. Nothing means no parameter has been registered for that
        ''' column since construction or the last reset.
        ''' </summary>
        Private _NumCapRH_Aso_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DataEmissao_Aso_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DataProxExame_Aso_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _UsrAlt_Aso_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DataAlt_Aso_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Observacao_Aso_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Anexos_Aso_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _TipoExame_Aso_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CRMMedico_Aso_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _UFMedico_Aso_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Resultado_Aso_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CRMRespPCMSO_Aso_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _UFRespPCMSO_Aso_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Num_Aso_W As Talledex.UAU.DAL.WhereParameter = Nothing

        ''' <summary>
        ''' The entity whose Query receives the parameters; it is set once in the constructor and
        ''' never replaced.
        ''' </summary>
        Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

#End Region	' Where Clause

#Region "Aggregate Clause"
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub
        
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    ' Created once per aggregate clause, keeping its back reference so each
                    ' tear-off property can reach the entity's Query.
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property NumCapRH_Aso() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' Unlike the where tear-off, no operand and no QuerySource are passed: the
                    ' parameter carries only the column name and its ADO parameter, and
                    ' AddAggregateParameter takes it alone.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumCapRH_Aso, Parameters.NumCapRH_Aso)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataEmissao_Aso() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DataEmissao_Aso, Parameters.DataEmissao_Aso)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataProxExame_Aso() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DataProxExame_Aso, Parameters.DataProxExame_Aso)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_Aso() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.UsrAlt_Aso, Parameters.UsrAlt_Aso)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_Aso() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DataAlt_Aso, Parameters.DataAlt_Aso)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Observacao_Aso() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Observacao_Aso, Parameters.Observacao_Aso)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_Aso() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Anexos_Aso, Parameters.Anexos_Aso)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoExame_Aso() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.TipoExame_Aso, Parameters.TipoExame_Aso)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CRMMedico_Aso() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.CRMMedico_Aso, Parameters.CRMMedico_Aso)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UFMedico_Aso() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.UFMedico_Aso, Parameters.UFMedico_Aso)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Resultado_Aso() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Resultado_Aso, Parameters.Resultado_Aso)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CRMRespPCMSO_Aso() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.CRMRespPCMSO_Aso, Parameters.CRMRespPCMSO_Aso)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UFRespPCMSO_Aso() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.UFRespPCMSO_Aso, Parameters.UFRespPCMSO_Aso)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_Aso() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Num_Aso, Parameters.Num_Aso)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class
    
        Public ReadOnly Property NumCapRH_Aso() As Talledex.UAU.DAL.AggregateParameter 
            Get
                ' The first read of an aggregate column registers the parameter and caches it;
                ' later reads return the cached object until AggregateClauseReset, so a column is
                ' aggregated once per reset through this path.
                If _NumCapRH_Aso_W Is Nothing Then
                    _NumCapRH_Aso_W = TearOff.NumCapRH_Aso
                End If
                Return _NumCapRH_Aso_W
            End Get
        End Property

        Public ReadOnly Property DataEmissao_Aso() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _DataEmissao_Aso_W Is Nothing Then
                    _DataEmissao_Aso_W = TearOff.DataEmissao_Aso
                End If
                Return _DataEmissao_Aso_W
            End Get
        End Property

        Public ReadOnly Property DataProxExame_Aso() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _DataProxExame_Aso_W Is Nothing Then
                    _DataProxExame_Aso_W = TearOff.DataProxExame_Aso
                End If
                Return _DataProxExame_Aso_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_Aso() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _UsrAlt_Aso_W Is Nothing Then
                    _UsrAlt_Aso_W = TearOff.UsrAlt_Aso
                End If
                Return _UsrAlt_Aso_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_Aso() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _DataAlt_Aso_W Is Nothing Then
                    _DataAlt_Aso_W = TearOff.DataAlt_Aso
                End If
                Return _DataAlt_Aso_W
            End Get
        End Property

        Public ReadOnly Property Observacao_Aso() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _Observacao_Aso_W Is Nothing Then
                    _Observacao_Aso_W = TearOff.Observacao_Aso
                End If
                Return _Observacao_Aso_W
            End Get
        End Property

        Public ReadOnly Property Anexos_Aso() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _Anexos_Aso_W Is Nothing Then
                    _Anexos_Aso_W = TearOff.Anexos_Aso
                End If
                Return _Anexos_Aso_W
            End Get
        End Property

        Public ReadOnly Property TipoExame_Aso() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _TipoExame_Aso_W Is Nothing Then
                    _TipoExame_Aso_W = TearOff.TipoExame_Aso
                End If
                Return _TipoExame_Aso_W
            End Get
        End Property

        Public ReadOnly Property CRMMedico_Aso() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _CRMMedico_Aso_W Is Nothing Then
                    _CRMMedico_Aso_W = TearOff.CRMMedico_Aso
                End If
                Return _CRMMedico_Aso_W
            End Get
        End Property

        Public ReadOnly Property UFMedico_Aso() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _UFMedico_Aso_W Is Nothing Then
                    _UFMedico_Aso_W = TearOff.UFMedico_Aso
                End If
                Return _UFMedico_Aso_W
            End Get
        End Property

        Public ReadOnly Property Resultado_Aso() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _Resultado_Aso_W Is Nothing Then
                    _Resultado_Aso_W = TearOff.Resultado_Aso
                End If
                Return _Resultado_Aso_W
            End Get
        End Property

        Public ReadOnly Property CRMRespPCMSO_Aso() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _CRMRespPCMSO_Aso_W Is Nothing Then
                    _CRMRespPCMSO_Aso_W = TearOff.CRMRespPCMSO_Aso
                End If
                Return _CRMRespPCMSO_Aso_W
            End Get
        End Property

        Public ReadOnly Property UFRespPCMSO_Aso() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _UFRespPCMSO_Aso_W Is Nothing Then
                    _UFRespPCMSO_Aso_W = TearOff.UFRespPCMSO_Aso
                End If
                Return _UFRespPCMSO_Aso_W
            End Get
        End Property

        Public ReadOnly Property Num_Aso() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _Num_Aso_W Is Nothing Then
                    _Num_Aso_W = TearOff.Num_Aso
                End If
                Return _Num_Aso_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the aggregate caches and then flushes the query's aggregate list, for the same
        ''' reason as WhereClauseReset: without clearing, later reads would return parameters the
        ''' query no longer holds.
        ''' </summary>
        Public Sub AggregateClauseReset()

      _NumCapRH_Aso_W = Nothing
      _DataEmissao_Aso_W = Nothing
      _DataProxExame_Aso_W = Nothing
      _UsrAlt_Aso_W = Nothing
      _DataAlt_Aso_W = Nothing
      _Observacao_Aso_W = Nothing
      _Anexos_Aso_W = Nothing
      _TipoExame_Aso_W = Nothing
      _CRMMedico_Aso_W = Nothing
      _UFMedico_Aso_W = Nothing
      _Resultado_Aso_W = Nothing
      _CRMRespPCMSO_Aso_W = Nothing
      _UFRespPCMSO_Aso_W = Nothing
      _Num_Aso_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _NumCapRH_Aso_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _DataEmissao_Aso_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _DataProxExame_Aso_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _UsrAlt_Aso_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _DataAlt_Aso_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Observacao_Aso_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Anexos_Aso_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _TipoExame_Aso_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _CRMMedico_Aso_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _UFMedico_Aso_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Resultado_Aso_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _CRMRespPCMSO_Aso_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _UFRespPCMSO_Aso_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Num_Aso_W As Talledex.UAU.DAL.AggregateParameter = Nothing


        ''' <summary>
        ''' Entity whose Query collects the aggregate parameters; set only in the constructor.
        ''' </summary>
        Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

#End Region	' Aggregate Clause

#Region "Join Clause"
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The join tear-off receives the JoinParameter itself rather than this
                    ' wrapper, because every lookup and insertion goes through that parameter's
                    ' JoinConditions dictionary.
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' Passes the column name straight through; which columns of the joined table appear in
            ' the result is kept by the JoinParameter, not here.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the JoinParameter's conditions and every cached condition together. Clearing
        ''' only the dictionary would leave the cached properties returning conditions that are no
        ''' longer part of the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _NumCapRH_Aso_J = Nothing
            _DataEmissao_Aso_J = Nothing
            _DataProxExame_Aso_J = Nothing
            _UsrAlt_Aso_J = Nothing
            _DataAlt_Aso_J = Nothing
            _Observacao_Aso_J = Nothing
            _Anexos_Aso_J = Nothing
            _TipoExame_Aso_J = Nothing
            _CRMMedico_Aso_J = Nothing
            _UFMedico_Aso_J = Nothing
            _Resultado_Aso_J = Nothing
            _CRMRespPCMSO_Aso_J = Nothing
            _UFRespPCMSO_Aso_J = Nothing
            _Num_Aso_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds or returns a join condition built from an arbitrary ADO parameter instead of a
        ''' fixed Aso column. FromJoinClause selects whether the column name is qualified with
        ''' another join's alias, and Operand defaults to Equal.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
            Dim condition As Talledex.UAU.DAL.JoinCondition
            Dim columnName As String

            If FromJoinClause Is Nothing Then
                ' Without a source join the key is the bare column: a parameter named "@Num_Aso"
                ' gives "Num_Aso".
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source join the key is qualified by that join's alias. For alias X and
                ' parameter "@Num_Aso" it becomes "[X].[Num_Aso]", so the same column from two
                ' different joins yields two distinct keys.
                columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' A key already present returns the existing condition unchanged, so the Operand
            ' passed on a second call with the same column and alias is ignored.
            If _joinparameter.JoinConditions.ContainsKey(columnName) Then
                condition = _joinparameter.JoinConditions(columnName)
            Else
                ' New conditions from this method pass Nothing as the last constructor argument,
                ' whereas the tear-off properties pass "Aso" there.
                condition = New Talledex.UAU.DAL.JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(condition)
            End If

            Return condition
        End Function

        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumCapRH_Aso() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim condition As Talledex.UAU.DAL.JoinCondition
                    ' The dictionary check is what makes repeated reads idempotent: the first read
                    ' of NumCapRH_Aso inserts a condition, and later reads, even through a new
                    ' JoinClause wrapper over the same JoinParameter, return that entry.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumCapRH_Aso) Then
                        condition = _clause.JoinConditions(ColumnNames.NumCapRH_Aso)
                    Else
                        ' New conditions start with the Equal operand, an empty string and False,
                        ' Nothing and "Aso" as the remaining arguments; callers change them on the
                        ' returned object.
                        condition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumCapRH_Aso, _Aso.Parameters.NumCapRH_Aso, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Aso")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property DataEmissao_Aso() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim condition As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataEmissao_Aso) Then
                        condition = _clause.JoinConditions(ColumnNames.DataEmissao_Aso)
                    Else
                        condition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DataEmissao_Aso, _Aso.Parameters.DataEmissao_Aso, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Aso")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property DataProxExame_Aso() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim condition As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataProxExame_Aso) Then
                        condition = _clause.JoinConditions(ColumnNames.DataProxExame_Aso)
                    Else
                        condition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DataProxExame_Aso, _Aso.Parameters.DataProxExame_Aso, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Aso")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property UsrAlt_Aso() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim condition As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_Aso) Then
                        condition = _clause.JoinConditions(ColumnNames.UsrAlt_Aso)
                    Else
                        condition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.UsrAlt_Aso, _Aso.Parameters.UsrAlt_Aso, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Aso")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property DataAlt_Aso() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim condition As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_Aso) Then
                        condition = _clause.JoinConditions(ColumnNames.DataAlt_Aso)
                    Else
                        condition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DataAlt_Aso, _Aso.Parameters.DataAlt_Aso, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Aso")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Observacao_Aso() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim condition As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Observacao_Aso) Then
                        condition = _clause.JoinConditions(ColumnNames.Observacao_Aso)
                    Else
                        condition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Observacao_Aso, _Aso.Parameters.Observacao_Aso, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Aso")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Anexos_Aso() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim condition As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Anexos_Aso) Then
                        condition = _clause.JoinConditions(ColumnNames.Anexos_Aso)
                    Else
                        condition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Anexos_Aso, _Aso.Parameters.Anexos_Aso, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Aso")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property TipoExame_Aso() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim condition As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.TipoExame_Aso) Then
                        condition = _clause.JoinConditions(ColumnNames.TipoExame_Aso)
                    Else
                        condition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.TipoExame_Aso, _Aso.Parameters.TipoExame_Aso, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Aso")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property CRMMedico_Aso() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim condition As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CRMMedico_Aso) Then
                        condition = _clause.JoinConditions(ColumnNames.CRMMedico_Aso)
                    Else
                        condition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.CRMMedico_Aso, _Aso.Parameters.CRMMedico_Aso, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Aso")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property UFMedico_Aso() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim condition As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UFMedico_Aso) Then
                        condition = _clause.JoinConditions(ColumnNames.UFMedico_Aso)
                    Else
                        condition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.UFMedico_Aso, _Aso.Parameters.UFMedico_Aso, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Aso")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Resultado_Aso() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim condition As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Resultado_Aso) Then
                        condition = _clause.JoinConditions(ColumnNames.Resultado_Aso)
                    Else
                        condition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Resultado_Aso, _Aso.Parameters.Resultado_Aso, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Aso")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property CRMRespPCMSO_Aso() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim condition As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CRMRespPCMSO_Aso) Then
                        condition = _clause.JoinConditions(ColumnNames.CRMRespPCMSO_Aso)
                    Else
                        condition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.CRMRespPCMSO_Aso, _Aso.Parameters.CRMRespPCMSO_Aso, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Aso")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property UFRespPCMSO_Aso() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim condition As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UFRespPCMSO_Aso) Then
                        condition = _clause.JoinConditions(ColumnNames.UFRespPCMSO_Aso)
                    Else
                        condition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.UFRespPCMSO_Aso, _Aso.Parameters.UFRespPCMSO_Aso, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Aso")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Num_Aso() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim condition As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_Aso) Then
                        condition = _clause.JoinConditions(ColumnNames.Num_Aso)
                    Else
                        condition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Num_Aso, _Aso.Parameters.Num_Aso, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Aso")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property


            ''' <summary>
            ''' The JoinParameter whose JoinConditions dictionary is read and extended by every
            ''' property of the tear-off.
            ''' </summary>
            Private _clause As Talledex.UAU.DAL.JoinParameter
        End Class

        Public ReadOnly Property NumCapRH_Aso() As Talledex.UAU.DAL.JoinCondition
            Get
                ' Caches the condition in this wrapper. Because the tear-off already deduplicates
                ' by key, the cache only saves the dictionary lookup on later reads.
                If _NumCapRH_Aso_J Is Nothing Then
                    _NumCapRH_Aso_J = TearOff.NumCapRH_Aso
                End If
                Return _NumCapRH_Aso_J
            End Get
        End Property

        Public ReadOnly Property DataEmissao_Aso() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DataEmissao_Aso_J Is Nothing Then
                    _DataEmissao_Aso_J = TearOff.DataEmissao_Aso
                End If
                Return _DataEmissao_Aso_J
            End Get
        End Property

        Public ReadOnly Property DataProxExame_Aso() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DataProxExame_Aso_J Is Nothing Then
                    _DataProxExame_Aso_J = TearOff.DataProxExame_Aso
                End If
                Return _DataProxExame_Aso_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_Aso() As Talledex.UAU.DAL.JoinCondition
            Get
                If _UsrAlt_Aso_J Is Nothing Then
                    _UsrAlt_Aso_J = TearOff.UsrAlt_Aso
                End If
                Return _UsrAlt_Aso_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_Aso() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DataAlt_Aso_J Is Nothing Then
                    _DataAlt_Aso_J = TearOff.DataAlt_Aso
                End If
                Return _DataAlt_Aso_J
            End Get
        End Property

        Public ReadOnly Property Observacao_Aso() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Observacao_Aso_J Is Nothing Then
                    _Observacao_Aso_J = TearOff.Observacao_Aso
                End If
                Return _Observacao_Aso_J
            End Get
        End Property

        Public ReadOnly Property Anexos_Aso() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Anexos_Aso_J Is Nothing Then
                    _Anexos_Aso_J = TearOff.Anexos_Aso
                End If
                Return _Anexos_Aso_J
            End Get
        End Property

        Public ReadOnly Property TipoExame_Aso() As Talledex.UAU.DAL.JoinCondition
            Get
                If _TipoExame_Aso_J Is Nothing Then
                    _TipoExame_Aso_J = TearOff.TipoExame_Aso
                End If
                Return _TipoExame_Aso_J
            End Get
        End Property

        Public ReadOnly Property CRMMedico_Aso() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CRMMedico_Aso_J Is Nothing Then
                    _CRMMedico_Aso_J = TearOff.CRMMedico_Aso
                End If
                Return _CRMMedico_Aso_J
            End Get
        End Property

        Public ReadOnly Property UFMedico_Aso() As Talledex.UAU.DAL.JoinCondition
            Get
                If _UFMedico_Aso_J Is Nothing Then
                    _UFMedico_Aso_J = TearOff.UFMedico_Aso
                End If
                Return _UFMedico_Aso_J
            End Get
        End Property

        Public ReadOnly Property Resultado_Aso() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Resultado_Aso_J Is Nothing Then
                    _Resultado_Aso_J = TearOff.Resultado_Aso
                End If
                Return _Resultado_Aso_J
            End Get
        End Property

        Public ReadOnly Property CRMRespPCMSO_Aso() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CRMRespPCMSO_Aso_J Is Nothing Then
                    _CRMRespPCMSO_Aso_J = TearOff.CRMRespPCMSO_Aso
                End If
                Return _CRMRespPCMSO_Aso_J
            End Get
        End Property

        Public ReadOnly Property UFRespPCMSO_Aso() As Talledex.UAU.DAL.JoinCondition
            Get
                If _UFRespPCMSO_Aso_J Is Nothing Then
                    _UFRespPCMSO_Aso_J = TearOff.UFRespPCMSO_Aso
                End If
                Return _UFRespPCMSO_Aso_J
            End Get
        End Property

        Public ReadOnly Property Num_Aso() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Num_Aso_J Is Nothing Then
                    _Num_Aso_J = TearOff.Num_Aso
                End If
                Return _Num_Aso_J
            End Get
        End Property

        ''' <summary>
        ''' Per-wrapper caches, cleared by ClearJoinConditions. A new JoinClause from JoinsProxy
        ''' starts with all of them empty.
        ''' </summary>
        Private _NumCapRH_Aso_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DataEmissao_Aso_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DataProxExame_Aso_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _UsrAlt_Aso_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DataAlt_Aso_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Observacao_Aso_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Anexos_Aso_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _TipoExame_Aso_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CRMMedico_Aso_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _UFMedico_Aso_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Resultado_Aso_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CRMRespPCMSO_Aso_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _UFRespPCMSO_Aso_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Num_Aso_J As Talledex.UAU.DAL.JoinCondition = Nothing

        ''' <summary>
        ''' Set only in the constructor; every method of the wrapper acts on this JoinParameter.
        ''' </summary>
        Private _joinparameter As Talledex.UAU.DAL.JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' Each indexer read builds a new JoinClause, so its cached conditions are not
                    ' shared between reads. Conditions added through any wrapper still land in the
                    ' same underlying JoinParameter.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' An alias that is not in the list yields Nothing, so a caller that chains
                    ' straight into a property gets a NullReferenceException.
                    Return Nothing
                End If
            End Get
        End Property
    End Class

#End Region	' Join Clause

#Region "AsoColumnNames Class"

    ''' <summary>
    '''  Represents the names of the columns in the [Aso]
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()>
    Public Class AsoColumnNames 


        ''' <summary>
        ''' Instance properties that return the same strings as the ColumnNames constants, exposed
        ''' in a form COM clients can read. The two lists must be edited together.
        ''' </summary>
        Public ReadOnly Property NumCapRH_Aso() As String
            Get
                Return "NumCapRH_Aso"
            End Get
        End Property


        Public ReadOnly Property DataEmissao_Aso() As String
            Get
                Return "DataEmissao_Aso"
            End Get
        End Property


        Public ReadOnly Property DataProxExame_Aso() As String
            Get
                Return "DataProxExame_Aso"
            End Get
        End Property


        Public ReadOnly Property UsrAlt_Aso() As String
            Get
                Return "UsrAlt_Aso"
            End Get
        End Property


        Public ReadOnly Property DataAlt_Aso() As String
            Get
                Return "DataAlt_Aso"
            End Get
        End Property


        Public ReadOnly Property Observacao_Aso() As String
            Get
                Return "Observacao_Aso"
            End Get
        End Property


        Public ReadOnly Property Anexos_Aso() As String
            Get
                Return "Anexos_Aso"
            End Get
        End Property


        Public ReadOnly Property TipoExame_Aso() As String
            Get
                Return "TipoExame_Aso"
            End Get
        End Property


        Public ReadOnly Property CRMMedico_Aso() As String
            Get
                Return "CRMMedico_Aso"
            End Get
        End Property


        Public ReadOnly Property UFMedico_Aso() As String
            Get
                Return "UFMedico_Aso"
            End Get
        End Property


        Public ReadOnly Property Resultado_Aso() As String
            Get
                Return "Resultado_Aso"
            End Get
        End Property


        Public ReadOnly Property CRMRespPCMSO_Aso() As String
            Get
                Return "CRMRespPCMSO_Aso"
            End Get
        End Property


        Public ReadOnly Property UFRespPCMSO_Aso() As String
            Get
                Return "UFRespPCMSO_Aso"
            End Get
        End Property


        Public ReadOnly Property Num_Aso() As String
            Get
                Return "Num_Aso"
            End Get
        End Property

    End Class
#End Region

#Region "Properties"

    ''' <summary>
    ''' Each typed property passes its Field slot and column name to MyBase.GetField and converts
    ''' the result with the matching typed getter or setter. The setters write into the current row;
    ''' nothing reaches the database until the base class saves.
    ''' </summary>
    Public Overridable Property NumCapRH_Aso As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCapRH_Aso, ColumnNames.NumCapRH_Aso))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumCapRH_Aso, ColumnNames.NumCapRH_Aso), Value)
        End Set
    End Property

    Public Overridable Property DataEmissao_Aso As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataEmissao_Aso, ColumnNames.DataEmissao_Aso))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(fields.DataEmissao_Aso, ColumnNames.DataEmissao_Aso), Value)
        End Set
    End Property

    Public Overridable Property DataProxExame_Aso As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataProxExame_Aso, ColumnNames.DataProxExame_Aso))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(fields.DataProxExame_Aso, ColumnNames.DataProxExame_Aso), Value)
        End Set
    End Property

    Public Overridable Property UsrAlt_Aso As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_Aso, ColumnNames.UsrAlt_Aso))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrAlt_Aso, ColumnNames.UsrAlt_Aso), Value)
        End Set
    End Property

    Public Overridable Property DataAlt_Aso As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_Aso, ColumnNames.DataAlt_Aso))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_Aso, ColumnNames.DataAlt_Aso), Value)
        End Set
    End Property

    Public Overridable Property Observacao_Aso As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Observacao_Aso, ColumnNames.Observacao_Aso))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Observacao_Aso, ColumnNames.Observacao_Aso), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte here matches the TinyInt ADO parameter declared for this column, as Integer matches Int
    ''' and String matches VarChar for the other properties.
    ''' </summary>
    Public Overridable Property Anexos_Aso As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Anexos_Aso, ColumnNames.Anexos_Aso))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Anexos_Aso, ColumnNames.Anexos_Aso), Value)
        End Set
    End Property

    Public Overridable Property TipoExame_Aso As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoExame_Aso, ColumnNames.TipoExame_Aso))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoExame_Aso, ColumnNames.TipoExame_Aso), Value)
        End Set
    End Property

    Public Overridable Property CRMMedico_Aso As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CRMMedico_Aso, ColumnNames.CRMMedico_Aso))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CRMMedico_Aso, ColumnNames.CRMMedico_Aso), Value)
        End Set
    End Property

    Public Overridable Property UFMedico_Aso As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UFMedico_Aso, ColumnNames.UFMedico_Aso))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UFMedico_Aso, ColumnNames.UFMedico_Aso), Value)
        End Set
    End Property

    Public Overridable Property Resultado_Aso As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Resultado_Aso, ColumnNames.Resultado_Aso))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Resultado_Aso, ColumnNames.Resultado_Aso), Value)
        End Set
    End Property

    Public Overridable Property CRMRespPCMSO_Aso As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CRMRespPCMSO_Aso, ColumnNames.CRMRespPCMSO_Aso))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CRMRespPCMSO_Aso, ColumnNames.CRMRespPCMSO_Aso), Value)
        End Set
    End Property

    Public Overridable Property UFRespPCMSO_Aso As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UFRespPCMSO_Aso, ColumnNames.UFRespPCMSO_Aso))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UFRespPCMSO_Aso, ColumnNames.UFRespPCMSO_Aso), Value)
        End Set
    End Property

    Public Overridable Property Num_Aso As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_Aso, ColumnNames.Num_Aso))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_Aso, ColumnNames.Num_Aso), Value)
        End Set
    End Property

#End Region

#Region "String Properties"

    ''' <summary>
    ''' The s_ properties present each column as text: a null column reads as String.Empty, and
    ''' assigning String.Empty writes a null. As a result, a string column holding an empty string
    ''' cannot be told apart from a null one through these properties.
    ''' </summary>
    Public Overridable Property s_NumCapRH_Aso As String
        Get
            ' The null test runs first, so the typed conversion never sees a null value.
            If Me.IsColumnNull(ColumnNames.NumCapRH_Aso) Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(MyBase.GetField(fields.NumCapRH_Aso, ColumnNames.NumCapRH_Aso))
            End If
        End Get
        Set(value As String)
            ' The test is an exact comparison with String.Empty: "" sets the column null, while "
            ' " goes on to the conversion.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumCapRH_Aso)
            Else
                ' Non-empty text is converted by SetIntegerAsString and assigned through the
                ' Overridable NumCapRH_Aso property, so an override of that property also sees
                ' writes made as text. For example, s_NumCapRH_Aso = "15" stores 15, and
                ' s_NumCapRH_Aso = "" makes the getter return "" again.
                Me.NumCapRH_Aso = MyClass.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataEmissao_Aso As String
        Get
            If Me.IsColumnNull(ColumnNames.DataEmissao_Aso) Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(MyBase.GetField(fields.DataEmissao_Aso, ColumnNames.DataEmissao_Aso))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataEmissao_Aso)
            Else
                ' Dates follow the same path: the text is parsed by SetDateTimeAsString and stored
                ' through the typed DataEmissao_Aso setter. Text that the conversion cannot parse
                ' fails there rather than being stored.
                Me.DataEmissao_Aso = MyClass.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataProxExame_Aso As String
        Get
            If Me.IsColumnNull(ColumnNames.DataProxExame_Aso) Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(MyBase.GetField(fields.DataProxExame_Aso, ColumnNames.DataProxExame_Aso))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataProxExame_Aso)
            Else
                Me.DataProxExame_Aso = MyClass.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAlt_Aso As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrAlt_Aso) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(MyBase.GetField(fields.UsrAlt_Aso, ColumnNames.UsrAlt_Aso))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.UsrAlt_Aso)
            Else
                Me.UsrAlt_Aso = MyClass.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataAlt_Aso As String
        Get
            If Me.IsColumnNull(ColumnNames.DataAlt_Aso) Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_Aso, ColumnNames.DataAlt_Aso))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataAlt_Aso)
            Else
                Me.DataAlt_Aso = MyClass.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Observacao_Aso As String
        Get
            If Me.IsColumnNull(ColumnNames.Observacao_Aso) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(MyBase.GetField(fields.Observacao_Aso, ColumnNames.Observacao_Aso))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Observacao_Aso)
            Else
                Me.Observacao_Aso = MyClass.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Anexos_Aso As String
        Get
            If Me.IsColumnNull(ColumnNames.Anexos_Aso) Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(MyBase.GetField(fields.Anexos_Aso, ColumnNames.Anexos_Aso))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Anexos_Aso)
            Else
                ' TinyInt columns convert through SetByteAsString into the Byte property, so text
                ' outside 0 to 255 cannot be stored as a byte.
                Me.Anexos_Aso = MyClass.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoExame_Aso As String
        Get
            If Me.IsColumnNull(ColumnNames.TipoExame_Aso) Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(MyBase.GetField(fields.TipoExame_Aso, ColumnNames.TipoExame_Aso))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.TipoExame_Aso)
            Else
                Me.TipoExame_Aso = MyClass.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CRMMedico_Aso As String
        Get
            If Me.IsColumnNull(ColumnNames.CRMMedico_Aso) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(MyBase.GetField(fields.CRMMedico_Aso, ColumnNames.CRMMedico_Aso))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CRMMedico_Aso)
            Else
                Me.CRMMedico_Aso = MyClass.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UFMedico_Aso As String
        Get
            If Me.IsColumnNull(ColumnNames.UFMedico_Aso) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(MyBase.GetField(fields.UFMedico_Aso, ColumnNames.UFMedico_Aso))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.UFMedico_Aso)
            Else
                Me.UFMedico_Aso = MyClass.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Resultado_Aso As String
        Get
            If Me.IsColumnNull(ColumnNames.Resultado_Aso) Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(MyBase.GetField(fields.Resultado_Aso, ColumnNames.Resultado_Aso))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Resultado_Aso)
            Else
                Me.Resultado_Aso = MyClass.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CRMRespPCMSO_Aso As String
        Get
            If Me.IsColumnNull(ColumnNames.CRMRespPCMSO_Aso) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(MyBase.GetField(fields.CRMRespPCMSO_Aso, ColumnNames.CRMRespPCMSO_Aso))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CRMRespPCMSO_Aso)
            Else
                Me.CRMRespPCMSO_Aso = MyClass.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UFRespPCMSO_Aso As String
        Get
            If Me.IsColumnNull(ColumnNames.UFRespPCMSO_Aso) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(MyBase.GetField(fields.UFRespPCMSO_Aso, ColumnNames.UFRespPCMSO_Aso))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.UFRespPCMSO_Aso)
            Else
                Me.UFRespPCMSO_Aso = MyClass.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Num_Aso As String
        Get
            If Me.IsColumnNull(ColumnNames.Num_Aso) Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(MyBase.GetField(fields.Num_Aso, ColumnNames.Num_Aso))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Num_Aso)
            Else
                Me.Num_Aso = MyClass.SetIntegerAsString(value)
            End If
        End Set
    End Property


#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Loads every row of the table with plain command text and no parameters; the True or False
    ''' result comes straight from LoadFromSql.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return Me.LoadFromSql("SELECT * FROM " +  Me.QuerySource + "", Nothing, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the single row whose key matches. The parameter list, its declarations and the WHERE
    ''' text are built here, and the key predicate comes from GetWherePrimaryKey.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_Aso as Integer) As Boolean

        Dim paramList As New System.Collections.Specialized.ListDictionary()
        Dim strPrimaryKeyWhereClause As String = ""

        ' The list is keyed by the ADO parameter object with the key value as its entry; this one
        ' pair is all that LoadFromSql receives for binding.
        paramList.Add(_Aso.Parameters.Num_Aso, Num_Aso)
        Dim whereText As String         ' Generate the WHERE clause
        ' The parameter declarations are produced first, so the SELECT is appended after them in
        ' the same command text.
        whereText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(paramList)
        ' The table name is bracketed, and the text ends at WHERE so that the primary-key
        ' predicate can be appended next.
        whereText += "SELECT * FROM [" + MyClass.QuerySource + "] WHERE " 
       
        ' The predicate comes from the base class, which is given "Num_Aso" as the key through
        ' GetPrimaryKeyFields below.
        strPrimaryKeyWhereClause = Me.GetWherePrimaryKey()
        whereText += strPrimaryKeyWhereClause
        Return Me.LoadFromSql(whereText, paramList, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Created once and kept, so Where.Num_Aso read twice returns the same cached WhereParameter
    ''' rather than adding a second condition.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Created once and kept, so its cached aggregate parameters persist until AggregateClauseReset
    ''' is called.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property
#End Region

#Region "Commands"

    ''' <summary>
    ''' Builds an INSERT that leaves out the identity column and then reads the new identity back
    ''' through an output parameter, all in one command text.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim columns As New System.Text.StringBuilder()
        Dim values As New System.Text.StringBuilder()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' CreateParameters appends Num_Aso last. The statement uses positional "?" markers, so the
        ' thirteen value markers bind to the first thirteen parameters in order and the final
        ' marker binds Num_Aso.
        CreateParameters(cmd)

        For Each parameter As UAUADODB.Parameter In cmd.Parameters
            ' Num_Aso is skipped because the database assigns it. Every other parameter adds
            ' "[name]," with "@" stripped and a "?," placeholder, so after the loop there are
            ' thirteen of each with a trailing comma.
            If parameter.Name <> _Aso.Parameters.Num_Aso.Name Then
                columns.Append("[")
                columns.Append(parameter.Name.Replace("@", ""))
                columns.Append("],")
                values.Append("?,")
            End If
        Next

        Dim identityParam As UAUADODB.Parameter = New UAUADODB.ParameterClass()
        ' Fetches the Num_Aso parameter by name and switches it to output, so the value selected
        ' from SCOPE_IDENTITY flows back into it after execution.
        identityParam = cmd.Parameters.Item(_Aso.Parameters.Num_Aso.Name)
        identityParam.Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

        ' The ToString(0, Length - 1) calls drop the trailing comma. With the thirteen columns the
        ' text reads INSERT INTO [Aso] ([NumCapRH_Aso],…,[UFRespPCMSO_Aso]) VALUES (?,…,?)
        ' followed by SELECT ? = SCOPE_IDENTITY(), which returns the identity generated in the
        ' same scope.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1), "?")

        Return cmd
    End Function

    ''' <summary>
    ''' The UPDATE text is built entirely by the base class from the full parameter collection,
    ''' Num_Aso included, so the parameter list must keep the same names as the columns.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Deletes by key alone, so only the Num_Aso parameter is appended. The text is its declaration
    ''' followed by a bracketed DELETE with the base class's primary-key predicate.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(_Aso.Parameters.Num_Aso)
        ' The declarations come first and the DELETE is appended to them, mirroring
        ' LoadByPrimaryKey.
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' Appends all fourteen column parameters in a fixed order. The INSERT relies on Num_Aso coming
    ''' last for its positional markers, so new columns belong before it.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(_Aso.Parameters.NumCapRH_Aso)
        cmd.Parameters.Append(_Aso.Parameters.DataEmissao_Aso)
        cmd.Parameters.Append(_Aso.Parameters.DataProxExame_Aso)
        cmd.Parameters.Append(_Aso.Parameters.UsrAlt_Aso)
        cmd.Parameters.Append(_Aso.Parameters.DataAlt_Aso)
        cmd.Parameters.Append(_Aso.Parameters.Observacao_Aso)
        cmd.Parameters.Append(_Aso.Parameters.Anexos_Aso)
        cmd.Parameters.Append(_Aso.Parameters.TipoExame_Aso)
        cmd.Parameters.Append(_Aso.Parameters.CRMMedico_Aso)
        cmd.Parameters.Append(_Aso.Parameters.UFMedico_Aso)
        cmd.Parameters.Append(_Aso.Parameters.Resultado_Aso)
        cmd.Parameters.Append(_Aso.Parameters.CRMRespPCMSO_Aso)
        cmd.Parameters.Append(_Aso.Parameters.UFRespPCMSO_Aso)
        cmd.Parameters.Append(_Aso.Parameters.Num_Aso)
    End Sub

    ''' <summary>
    ''' Tells the base class that Num_Aso alone is the primary key; this drives the predicate
    ''' returned by GetWherePrimaryKey for the load and delete commands.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_Aso"}
    End Function

    ''' <summary>
    ''' The same column is reported as the identity, matching the INSERT that leaves it out and
    ''' reads it back.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return "Num_Aso"
    End Function

    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer

        ' Positions the cursor by stepping from the first row. An index of zero or less stays
        ' on the first row. An index at or beyond RowCount steps RowCount - 1 times, which
        ' leaves the cursor on the last row. Any other index steps Index times: for Index 2
        ' the cursor rests on the third row.
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' With an empty recordset RowCount is 0, so any index takes this branch and the loop
            ' runs from 0 to -2, which does nothing, leaving the cursor after Rewind.
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            Me.Rewind()
        Else
            Me.Rewind()
            For i = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub

#End Region

#Region "ColumnNamesCOM"

    ''' <summary>
    '''  Recupera apenas o nome das colunas em um tipo que pode ser exposto via COM
    ''' </summary>
    Public Function ColumnNamesCOM() As Aso.AsoColumnNames
        
        ' The instance is created once per entity and returned on every later call.
        If dl Is Nothing Then
            dl = new AsoColumnNames
        End If
        return dl
    End Function

#End Region

#Region "Parameters"

    ''' <summary>
    ''' Shared properties that return a newly requested ADO parameter for each column, with the
    ''' "@"-prefixed name, SQL type and size. Other code strips the "@" to obtain column names, so
    ''' each name must equal its column with the prefix added.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property NumCapRH_Aso() As UAUADODB.Parameter
            Get
                ' A size of 0 is passed for the fixed-width types: Int, DateTime and TinyInt.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumCapRH_Aso", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataEmissao_Aso() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataEmissao_Aso", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataProxExame_Aso() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataProxExame_Aso", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_Aso() As UAUADODB.Parameter
            Get
                ' VarChar parameters carry an explicit size: 8 here, 2000 for Observacao_Aso, 20
                ' for both CRM columns and 5 for both UF columns.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrAlt_Aso", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_Aso() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataAlt_Aso", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Observacao_Aso() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Observacao_Aso", SqlDbType.VarChar, 2000)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_Aso() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Anexos_Aso", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoExame_Aso() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoExame_Aso", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CRMMedico_Aso() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CRMMedico_Aso", SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property UFMedico_Aso() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UFMedico_Aso", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property Resultado_Aso() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Resultado_Aso", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CRMRespPCMSO_Aso() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CRMRespPCMSO_Aso", SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property UFRespPCMSO_Aso() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UFRespPCMSO_Aso", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property Num_Aso() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_Aso", SqlDbType.Int, 0)
            End Get
        End Property

    End Class

#End Region

#Region "Convenience Class for Second Level Deep Properties"

    ''' <summary>
    '''  Esta é uma Classe de Conveniência, representando os nomes das colunas na tabela [Aso]
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames

        ''' <summary>
        ''' Compile-time constants used as dictionary keys, GetField names and IsColumnNull
        ''' arguments throughout the class. Renaming one here without the matching AsoColumnNames
        ''' property and Parameters name breaks the mapping.
        ''' </summary>
        Public Const NumCapRH_Aso As String = "NumCapRH_Aso"
        Public Const DataEmissao_Aso As String = "DataEmissao_Aso"
        Public Const DataProxExame_Aso As String = "DataProxExame_Aso"
        Public Const UsrAlt_Aso As String = "UsrAlt_Aso"
        Public Const DataAlt_Aso As String = "DataAlt_Aso"
        Public Const Observacao_Aso As String = "Observacao_Aso"
        Public Const Anexos_Aso As String = "Anexos_Aso"
        Public Const TipoExame_Aso As String = "TipoExame_Aso"
        Public Const CRMMedico_Aso As String = "CRMMedico_Aso"
        Public Const UFMedico_Aso As String = "UFMedico_Aso"
        Public Const Resultado_Aso As String = "Resultado_Aso"
        Public Const CRMRespPCMSO_Aso As String = "CRMRespPCMSO_Aso"
        Public Const UFRespPCMSO_Aso As String = "UFRespPCMSO_Aso"
        Public Const Num_Aso As String = "Num_Aso"
    End Class

    ''' <summary>
    ''' Private holder for the per-column Field references passed to GetField; it has one property
    ''' per column, and none of them is set in this class.
    ''' </summary>
    Private Class MyFields
        Public Property NumCapRH_Aso As UAUADODB.Field
        Public Property DataEmissao_Aso As UAUADODB.Field
        Public Property DataProxExame_Aso As UAUADODB.Field
        Public Property UsrAlt_Aso As UAUADODB.Field
        Public Property DataAlt_Aso As UAUADODB.Field
        Public Property Observacao_Aso As UAUADODB.Field
        Public Property Anexos_Aso As UAUADODB.Field
        Public Property TipoExame_Aso As UAUADODB.Field
        Public Property CRMMedico_Aso As UAUADODB.Field
        Public Property UFMedico_Aso As UAUADODB.Field
        Public Property Resultado_Aso As UAUADODB.Field
        Public Property CRMRespPCMSO_Aso As UAUADODB.Field
        Public Property UFRespPCMSO_Aso As UAUADODB.Field
        Public Property Num_Aso As UAUADODB.Field
    End Class


#End Region

#Region "Properties Methods"

    ''' <summary>
    ''' Created on first access and handed to Query.SetJoins at that moment, so the query sees joins
    ''' added later through the same list.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = new JoinsProxy()
                Me.Query.SetJoins(_joins)    
            End If

            Return _joins
        End Get
    End Property
#End Region

#Region "Manutencao"

    ''' <summary>
    ''' Single entry point for validation used by AddNew, Insert and Alter; currently it only checks
    ''' required columns. The Catch rethrows with a bare Throw, so exceptions pass through
    ''' unchanged.
    ''' </summary>
    Private Sub ValidaDados(ObjAsoInfo as AsoInfo)

        Try

            ValidaDadosNotNull(objAsoInfo)
        Catch ex As System.Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Its body is empty; both Delete overloads call it before doing any other work.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal Num_Aso as Integer)

    End Sub


    ''' <summary>
    ''' Collects the names of required columns that hold their empty value into a comma-separated
    ''' string and raises ExceptionValoresInvalidos when any were found.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ObjAsoInfo as AsoInfo)

        Dim s_ColuNulas As String = ""

        Try
            ' DataEmissao_Aso is the only column checked. When it equals the Date converted from
            ' that literal, "DataEmissao_Aso," is appended, trailing comma included.
            If objAsoInfo.DataEmissao_Aso = CType("#12:00:00 AM#", Date) Then s_ColuNulas += "DataEmissao_Aso,"

            ' A non-empty list raises ExceptionValoresInvalidos with an empty first argument and
            ' the list of names as the second; the surrounding Catch rethrows it unchanged.
            If Not s_ColuNulas = "" Then Throw New ExceptionValoresInvalidos("", s_ColuNulas)

        Catch ex As System.Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Validates the info object, then positions on a row to write: the existing row with the same
    ''' key when one is loaded, otherwise a new one. It then copies the values column by column.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objAsoInfo as AsoInfo)

        Try
            

            ValidaDados(objAsoInfo)
            ' With rows loaded, FindByPrimaryKey moves to the row matching the info's key. Only
            ' when the search ends at EOF is a new row added, so an info whose key is already
            ' loaded overwrites that row instead of duplicating it.
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objAsoInfo)
                If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    MyBase.AddNew()                    
                End If
            eLSE
                ' With no rows loaded, there is nothing to search, so a new row is always added.
                MyBase.AddNew()
            End If

            ' NumCapRH_Aso, DataEmissao_Aso and TipoExame_Aso are copied without a null check;
            ' Num_Aso is never copied here, so a newly added row gets its key elsewhere.
            Me.NumCapRH_Aso = objAsoInfo.NumCapRH_Aso
            Me.DataEmissao_Aso = objAsoInfo.DataEmissao_Aso
            ' For each nullable column, a null in the info object becomes a null in the row
            ' instead of the typed property's default value, so the row keeps the distinction
            ' between missing and zero or empty.
            If objAsoInfo.IsColumnNull(objAsoInfo.ColumnNames.DataProxExame_Aso) Then
            Me.SetColumnNull(objAsoInfo.ColumnNames.DataProxExame_Aso)
            Else
            Me.DataProxExame_Aso = objAsoInfo.DataProxExame_Aso
            End If
            If objAsoInfo.IsColumnNull(objAsoInfo.ColumnNames.UsrAlt_Aso) Then
            Me.SetColumnNull(objAsoInfo.ColumnNames.UsrAlt_Aso)
            Else
            Me.UsrAlt_Aso = objAsoInfo.UsrAlt_Aso
            End If
            If objAsoInfo.IsColumnNull(objAsoInfo.ColumnNames.DataAlt_Aso) Then
            Me.SetColumnNull(objAsoInfo.ColumnNames.DataAlt_Aso)
            Else
            Me.DataAlt_Aso = objAsoInfo.DataAlt_Aso
            End If
            If objAsoInfo.IsColumnNull(objAsoInfo.ColumnNames.Observacao_Aso) Then
            Me.SetColumnNull(objAsoInfo.ColumnNames.Observacao_Aso)
            Else
            Me.Observacao_Aso = objAsoInfo.Observacao_Aso
            End If
            If objAsoInfo.IsColumnNull(objAsoInfo.ColumnNames.Anexos_Aso) Then
            Me.SetColumnNull(objAsoInfo.ColumnNames.Anexos_Aso)
            Else
            Me.Anexos_Aso = objAsoInfo.Anexos_Aso
            End If
            Me.TipoExame_Aso = objAsoInfo.TipoExame_Aso
            If objAsoInfo.IsColumnNull(objAsoInfo.ColumnNames.CRMMedico_Aso) Then
            Me.SetColumnNull(objAsoInfo.ColumnNames.CRMMedico_Aso)
            Else
            Me.CRMMedico_Aso = objAsoInfo.CRMMedico_Aso
            End If
            If objAsoInfo.IsColumnNull(objAsoInfo.ColumnNames.UFMedico_Aso) Then
            Me.SetColumnNull(objAsoInfo.ColumnNames.UFMedico_Aso)
            Else
            Me.UFMedico_Aso = objAsoInfo.UFMedico_Aso
            End If
            If objAsoInfo.IsColumnNull(objAsoInfo.ColumnNames.Resultado_Aso) Then
            Me.SetColumnNull(objAsoInfo.ColumnNames.Resultado_Aso)
            Else
            Me.Resultado_Aso = objAsoInfo.Resultado_Aso
            End If
            If objAsoInfo.IsColumnNull(objAsoInfo.ColumnNames.CRMRespPCMSO_Aso) Then
            Me.SetColumnNull(objAsoInfo.ColumnNames.CRMRespPCMSO_Aso)
            Else
            Me.CRMRespPCMSO_Aso = objAsoInfo.CRMRespPCMSO_Aso
            End If
            If objAsoInfo.IsColumnNull(objAsoInfo.ColumnNames.UFRespPCMSO_Aso) Then
            Me.SetColumnNull(objAsoInfo.ColumnNames.UFRespPCMSO_Aso)
            Else
            Me.UFRespPCMSO_Aso = objAsoInfo.UFRespPCMSO_Aso
            End If

            ' Return exits before the Catch, which only rethrows any exception raised during
            ' validation or copying.
            Return 

        Catch ex As System.Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Validates the info object before the base insert, so invalid data raises before any command
    ''' runs.
    ''' </summary>
    Public Function Insert(ByVal objAsoInfo as AsoInfo) As Integer

        Try

            ValidaDados(objAsoInfo)

             MyBase.Insert(objAsoInfo)
             ' Returns whatever Num_Aso the info object holds after MyBase.Insert; this method
             ' does not read the key from anywhere else.
             Return objAsoInfo.Num_Aso

        Catch ex As System.Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Runs the same validation as Insert and then hands the info object to the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objAsoInfo as AsoInfo)

        Try
            
            ValidaDados(objAsoInfo)

             MyBase.Alter(objAsoInfo)

        Catch ex As System.Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds an AsoInfo carrying only the key and passes it to the overload below, so both delete
    ''' paths behave the same.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Num_Aso as Integer)

        Try

            ValidaDELETE(Num_Aso)
                        
            Dim objAsoInfo as AsoInfo =New AsoInfo
            objAsoInfo.Num_Aso = Num_Aso

            Me.Delete(objAsoInfo)

        Catch ex As System.Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Deletes in the database through the base class, then removes the same row from the loaded
    ''' recordset if it is present, keeping the in-memory rows in step with the table.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objAsoInfo as AsoInfo)

        Dim objAso As Aso = new Aso()

        Try
            ValidaDELETE(objAsoInfo.Num_Aso)

            ' The database delete runs first; if it throws, the loaded rows are left untouched.
            MyBase.Delete(objAsoInfo)

            ' The local clean-up only runs when rows are loaded, since there is nothing to search
            ' otherwise.
            If Me.RowCount <> 0 Then  'Se contiver dados entra no if
                ' Position and filter are saved before FindByPrimaryKey moves the cursor, and
                ' restored at the end, so the caller's view of the recordset is back where it was.
                Me.ArmazenarPosicaoEFiltro()

                Dim m_objAsoInfo As AsoInfo = New AsoInfo
                m_objAsoInfo.Num_Aso = objAsoInfo.Num_Aso
                ' The search uses a new info object holding only the key, so no other field of the
                ' caller's object takes part in it.
                Me.FindByPrimaryKey(m_objAsoInfo)

                If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    ' Only a match is deleted; at EOF nothing was found and the recordset is left
                    ' alone. AcceptChanges then settles the deletion of the current row.
                    CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
                Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                ' Runs whether or not a row was found, undoing the cursor move made by the search.
                Me.RestaurarPosicaoFiltro()    
            End If
            

        Catch ex As System.Exception
            Throw
        End Try

    End Sub


    Public Function GetInfoData() As AsoInfo

        Dim i_Columnames As New AsoInfo
        ' The row fields are copied only when there is a current row, that is, when the recordset is
        ' at neither BOF nor EOF. Otherwise a new AsoInfo with only its default values is returned.
        ' Columns that are null in the row are not copied and keep the info object's default.
        If Not (CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF OrElse CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF) Then
            ' NumCapRH_Aso, DataEmissao_Aso, TipoExame_Aso and Num_Aso are read without a null
            ' check, matching the columns AddNew copies unconditionally; only the remaining
            ' columns are guarded.
            i_Columnames.NumCapRH_Aso = Me.NumCapRH_Aso
            i_Columnames.DataEmissao_Aso = Me.DataEmissao_Aso
            If Not Me.IsColumnNull("DataProxExame_Aso") Then
            i_Columnames.DataProxExame_Aso = Me.DataProxExame_Aso
            End If
            If Not Me.IsColumnNull("UsrAlt_Aso") Then
            i_Columnames.UsrAlt_Aso = Me.UsrAlt_Aso
            End If
            If Not Me.IsColumnNull("DataAlt_Aso") Then
            i_Columnames.DataAlt_Aso = Me.DataAlt_Aso
            End If
            If Not Me.IsColumnNull("Observacao_Aso") Then
            i_Columnames.Observacao_Aso = Me.Observacao_Aso
            End If
            If Not Me.IsColumnNull("Anexos_Aso") Then
            i_Columnames.Anexos_Aso = Me.Anexos_Aso
            End If
            i_Columnames.TipoExame_Aso = Me.TipoExame_Aso
            If Not Me.IsColumnNull("CRMMedico_Aso") Then
            i_Columnames.CRMMedico_Aso = Me.CRMMedico_Aso
            End If
            If Not Me.IsColumnNull("UFMedico_Aso") Then
            i_Columnames.UFMedico_Aso = Me.UFMedico_Aso
            End If
            If Not Me.IsColumnNull("Resultado_Aso") Then
            i_Columnames.Resultado_Aso = Me.Resultado_Aso
            End If
            If Not Me.IsColumnNull("CRMRespPCMSO_Aso") Then
            i_Columnames.CRMRespPCMSO_Aso = Me.CRMRespPCMSO_Aso
            End If
            If Not Me.IsColumnNull("UFRespPCMSO_Aso") Then
            i_Columnames.UFRespPCMSO_Aso = Me.UFRespPCMSO_Aso
            End If
            ' Num_Aso is copied last, so the returned info carries the key needed by Delete and by
            ' FindByPrimaryKey.
            i_Columnames.Num_Aso = Me.Num_Aso

        End If

        Return i_Columnames 

    End Function

#End Region

End Class
