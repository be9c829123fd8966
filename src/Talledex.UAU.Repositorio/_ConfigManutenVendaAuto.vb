' Maps the ConfigManutenVendaAuto table to an entity built on the UAU data layer. Typed column
' properties read and write the current row through the base class's field accessors, and nested
' clause classes queue where, aggregate and join conditions on the base Query object before a
' load. Generated ADO commands perform insert, update and delete, with Num_mva serving as both
' primary key and identity column, whose new value the insert reads back. The CustomScripts region
' adds an info-object API (AddNew, Insert, Alter, Delete, GetInfoData) that requires a
' description, copies values between the info object and the current row, and updates the loaded
' rows after a delete. Parameters defines every parameter name, type and size, and
' CreateParameters fixes the order in which they reach the insert and update commands.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Public MustInherit Class _ConfigManutenVendaAuto
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' The QuerySource set here is the table name that LoadAll, LoadByPrimaryKey, the insert and
    ''' delete commands and every where parameter are built against, so it is in place before any
    ''' query helper can run.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "ConfigManutenVendaAuto"
    End Sub

#Region " Where Clause "
    ''' <summary>
    ''' Builds equality filters on the entity's Query. Each column property returns the same
    ''' WhereParameter on repeated reads, so a caller can set its value once and read it again. The
    ''' TearOff properties instead create and register a new parameter on every read, which lets the
    ''' same column be filtered twice. WhereClauseReset drops both the cached parameters and the
    ''' ones already queued on the Query.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

#Region " TearOff's class "

        ''' <summary>
        ''' Factory side of the where clause: it keeps the owning WhereClause so that each property
        ''' can reach that clause's entity and its Query.
        ''' </summary>
        <ComVisible(False)> Public class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

#Region "Num_mva"
            ''' <summary>
            ''' Builds an Equal parameter named after the column and typed by Parameters.Num_mva,
            ''' registers it under the entity's QuerySource and returns it so the caller can fill in
            ''' the value. Two reads register two separate parameters.
            ''' </summary>
            Public ReadOnly Property Num_mva() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Num_mva, Parameters.Num_mva, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property
#End Region

#Region "DataManutencao_mva"
            ''' <summary>
            ''' Same register-on-every-read pattern; the DateTime type of the filter comes from
            ''' Parameters.DataManutencao_mva.
            ''' </summary>
            Public ReadOnly Property DataManutencao_mva() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.DataManutencao_mva, Parameters.DataManutencao_mva, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property
#End Region

#Region "Descricao_mva"
            Public ReadOnly Property Descricao_mva() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Descricao_mva, Parameters.Descricao_mva, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property
#End Region

#Region "UsrCad_mva"
            Public ReadOnly Property UsrCad_mva() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.UsrCad_mva, Parameters.UsrCad_mva, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property
#End Region

#Region "DataCad_mva"
            Public ReadOnly Property DataCad_mva() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.DataCad_mva, Parameters.DataCad_mva, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property
#End Region

#Region "Status_mva"
            ''' <summary>
            ''' The parameter comes from the TinyInt definition in Parameters, so the filter value
            ''' has to fit the 0 to 255 range of that SQL type.
            ''' </summary>
            Public ReadOnly Property Status_mva() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Status_mva, Parameters.Status_mva, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property
#End Region

#Region "UtilizaBlocoEtapa_mva"
            Public ReadOnly Property UtilizaBlocoEtapa_mva() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.UtilizaBlocoEtapa_mva, Parameters.UtilizaBlocoEtapa_mva, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property
#End Region


            ''' <summary>
            ''' Back-reference set once in the constructor. Every property here goes through
            ''' _clause._entity.Query, so the tear-off always writes to the Query of the entity that
            ''' created its clause.
            ''' </summary>
            Private _clause as WhereClause
        End Class
#End Region

        ''' <summary>
        ''' Lazily caches the tear-off result. The first read registers one Equal filter on Num_mva,
        ''' and later reads return that same object, so setting its value twice overwrites it
        ''' instead of adding a second condition. Only WhereClauseReset clears the cache.
        ''' </summary>
        Public ReadOnly Property Num_mva() As WhereParameter 
            Get
                If _Num_mva_W Is Nothing Then
                    _Num_mva_W = TearOff.Num_mva
                End If
                Return _Num_mva_W
            End Get
        End Property

        ''' <summary>
        ''' Each column has its own cache field, so filtering one column never reuses or disturbs
        ''' another column's parameter.
        ''' </summary>
        Public ReadOnly Property DataManutencao_mva() As WhereParameter 
            Get
                If _DataManutencao_mva_W Is Nothing Then
                    _DataManutencao_mva_W = TearOff.DataManutencao_mva
                End If
                Return _DataManutencao_mva_W
            End Get
        End Property

        Public ReadOnly Property Descricao_mva() As WhereParameter 
            Get
                If _Descricao_mva_W Is Nothing Then
                    _Descricao_mva_W = TearOff.Descricao_mva
                End If
                Return _Descricao_mva_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_mva() As WhereParameter 
            Get
                If _UsrCad_mva_W Is Nothing Then
                    _UsrCad_mva_W = TearOff.UsrCad_mva
                End If
                Return _UsrCad_mva_W
            End Get
        End Property

        Public ReadOnly Property DataCad_mva() As WhereParameter 
            Get
                If _DataCad_mva_W Is Nothing Then
                    _DataCad_mva_W = TearOff.DataCad_mva
                End If
                Return _DataCad_mva_W
            End Get
        End Property

        Public ReadOnly Property Status_mva() As WhereParameter 
            Get
                If _Status_mva_W Is Nothing Then
                    _Status_mva_W = TearOff.Status_mva
                End If
                Return _Status_mva_W
            End Get
        End Property

        Public ReadOnly Property UtilizaBlocoEtapa_mva() As WhereParameter 
            Get
                If _UtilizaBlocoEtapa_mva_W Is Nothing Then
                    _UtilizaBlocoEtapa_mva_W = TearOff.UtilizaBlocoEtapa_mva
                End If
                Return _UtilizaBlocoEtapa_mva_W
            End Get
        End Property

       ''' <summary>
       ''' One cached parameter per column. Nothing means no filter has been requested through the
       ''' cached property since construction or the last reset.
       ''' </summary>
       Private _Num_mva_W As WhereParameter = Nothing
       Private _DataManutencao_mva_W As WhereParameter = Nothing
       Private _Descricao_mva_W As WhereParameter = Nothing
       Private _UsrCad_mva_W As WhereParameter = Nothing
       Private _DataCad_mva_W As WhereParameter = Nothing
       Private _Status_mva_W As WhereParameter = Nothing
       Private _UtilizaBlocoEtapa_mva_W As WhereParameter = Nothing

       ''' <summary>
       ''' Both steps are needed. Clearing only the cache fields would leave the old parameters
       ''' queued on the Query. Flushing only the Query would leave the properties returning the old
       ''' objects, because a non-Nothing cache skips the registration in the tear-off.
       ''' </summary>
       Public Sub WhereClauseReset()

       _Num_mva_W = Nothing
       _DataManutencao_mva_W = Nothing
       _Descricao_mva_W = Nothing
       _UsrCad_mva_W = Nothing
       _DataCad_mva_W = Nothing
       _Status_mva_W = Nothing
       _UtilizaBlocoEtapa_mva_W = Nothing
           Me._entity.Query.FlushWhereParameters()

      End Sub
    
        ''' <summary>
        ''' The entity whose Query receives the parameters. The outer Where property supplies it by
        ''' passing Me.
        ''' </summary>
        Private _entity As BusinessEntity

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        Private _tearOff As TearOffWhereParameter
        ''' <summary>
        ''' Created on first use and then shared by all the cached properties of this clause, so
        ''' there is one tear-off per WhereClause.
        ''' </summary>
        Public ReadOnly Property [TearOff]() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property
    End Class	

  

#End Region

#Region " Table Level Consts "
    ''' <summary>
    ''' Compile-time column names, hidden from COM. They serve as where, aggregate and join keys and
    ''' as arguments to IsColumnNull and SetColumnNull. ConfigManutenVendaAutoColumnNames returns
    ''' the same strings as instance properties.
    ''' </summary>
    <ComVisible(False)> Public class ColumnNames
        Public Const Num_mva As String = "Num_mva"
        Public Const DataManutencao_mva As String = "DataManutencao_mva"
        Public Const Descricao_mva As String = "Descricao_mva"
        Public Const UsrCad_mva As String = "UsrCad_mva"
        Public Const DataCad_mva As String = "DataCad_mva"
        Public Const Status_mva As String = "Status_mva"
        Public Const UtilizaBlocoEtapa_mva As String = "UtilizaBlocoEtapa_mva"
    End Class
#End Region

#Region " TableNames's class "
    ''' <summary>
    ''' COM-visible mirror of ColumnNames. Each property returns the literal name of one column, and
    ''' callers reach an instance through ColumnNamesCOM.
    ''' </summary>
    <ComClass()> Public class ConfigManutenVendaAutoColumnNames
        Public ReadOnly Property Num_mva() As String 
            Get
                Return "Num_mva"
            End Get
        End Property
        Public ReadOnly Property DataManutencao_mva() As String 
            Get
                Return "DataManutencao_mva"
            End Get
        End Property
        Public ReadOnly Property Descricao_mva() As String 
            Get
                Return "Descricao_mva"
            End Get
        End Property
        Public ReadOnly Property UsrCad_mva() As String 
            Get
                Return "UsrCad_mva"
            End Get
        End Property
        Public ReadOnly Property DataCad_mva() As String 
            Get
                Return "DataCad_mva"
            End Get
        End Property
        Public ReadOnly Property Status_mva() As String 
            Get
                Return "Status_mva"
            End Get
        End Property
        Public ReadOnly Property UtilizaBlocoEtapa_mva() As String 
            Get
                Return "UtilizaBlocoEtapa_mva"
            End Get
        End Property
    End Class
#End Region

#Region " Internal Class Fields "
    ''' <summary>
    ''' Per-column slots of UAUADODB.Field. Each typed column property passes its slot to
    ''' MyBase.GetField together with the column name. The only instance is the private fields
    ''' member of the entity.
    ''' </summary>
    Private Class MyFields
        Public Property Num_mva() As UAUADODB.Field
            Get
                Return Me._Num_mva
            End Get
            Set(ByVal Value as UAUADODB.Field)
                Me._Num_mva = Value
            End Set
        End Property

        Public Property DataManutencao_mva() As UAUADODB.Field
            Get
                Return Me._DataManutencao_mva
            End Get
            Set(ByVal Value as UAUADODB.Field)
                Me._DataManutencao_mva = Value
            End Set
        End Property

        Public Property Descricao_mva() As UAUADODB.Field
            Get
                Return Me._Descricao_mva
            End Get
            Set(ByVal Value as UAUADODB.Field)
                Me._Descricao_mva = Value
            End Set
        End Property

        Public Property UsrCad_mva() As UAUADODB.Field
            Get
                Return Me._UsrCad_mva
            End Get
            Set(ByVal Value as UAUADODB.Field)
                Me._UsrCad_mva = Value
            End Set
        End Property

        Public Property DataCad_mva() As UAUADODB.Field
            Get
                Return Me._DataCad_mva
            End Get
            Set(ByVal Value as UAUADODB.Field)
                Me._DataCad_mva = Value
            End Set
        End Property

        Public Property Status_mva() As UAUADODB.Field
            Get
                Return Me._Status_mva
            End Get
            Set(ByVal Value as UAUADODB.Field)
                Me._Status_mva = Value
            End Set
        End Property

        Public Property UtilizaBlocoEtapa_mva() As UAUADODB.Field
            Get
                Return Me._UtilizaBlocoEtapa_mva
            End Get
            Set(ByVal Value as UAUADODB.Field)
                Me._UtilizaBlocoEtapa_mva = Value
            End Set
        End Property


        Private _Num_mva As UAUADODB.Field
        Private _DataManutencao_mva As UAUADODB.Field
        Private _Descricao_mva As UAUADODB.Field
        Private _UsrCad_mva As UAUADODB.Field
        Private _DataCad_mva As UAUADODB.Field
        Private _Status_mva As UAUADODB.Field
        Private _UtilizaBlocoEtapa_mva As UAUADODB.Field

    End Class
#End Region

#Region " Aggregate Clause "
    ''' <summary>
    ''' Same structure as WhereClause, but it registers AggregateParameter objects through
    ''' AddAggregateParameter, without a QuerySource argument. Cached properties add one aggregate
    ''' per column until reset, while TearOff properties add one on every read.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

#Region " TearOff's class "

        <ComVisible(False)> Public class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

#Region "Num_mva"
            ''' <summary>
            ''' Pairs the column name with the Parameters.Num_mva definition, queues the result on
            ''' the Query's aggregate list and returns it for further setup by the caller.
            ''' </summary>
            Public ReadOnly Property Num_mva() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Num_mva, Parameters.Num_mva)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property
#End Region

#Region "DataManutencao_mva"
            Public ReadOnly Property DataManutencao_mva() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DataManutencao_mva, Parameters.DataManutencao_mva)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property
#End Region

#Region "Descricao_mva"
            Public ReadOnly Property Descricao_mva() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_mva, Parameters.Descricao_mva)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property
#End Region

#Region "UsrCad_mva"
            Public ReadOnly Property UsrCad_mva() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_mva, Parameters.UsrCad_mva)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property
#End Region

#Region "DataCad_mva"
            Public ReadOnly Property DataCad_mva() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_mva, Parameters.DataCad_mva)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property
#End Region

#Region "Status_mva"
            Public ReadOnly Property Status_mva() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Status_mva, Parameters.Status_mva)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property
#End Region

#Region "UtilizaBlocoEtapa_mva"
            Public ReadOnly Property UtilizaBlocoEtapa_mva() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.UtilizaBlocoEtapa_mva, Parameters.UtilizaBlocoEtapa_mva)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property
#End Region


            Private _clause as AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' The first read queues the Num_mva aggregate and later reads return the same object, so
        ''' repeated access does not aggregate the column twice.
        ''' </summary>
        Public ReadOnly Property Num_mva() As AggregateParameter 
            Get
                If _Num_mva_W Is Nothing Then
                    _Num_mva_W = TearOff.Num_mva
                End If
                Return _Num_mva_W
            End Get
        End Property

        Public ReadOnly Property DataManutencao_mva() As AggregateParameter 
            Get
                If _DataManutencao_mva_W Is Nothing Then
                    _DataManutencao_mva_W = TearOff.DataManutencao_mva
                End If
                Return _DataManutencao_mva_W
            End Get
        End Property

        Public ReadOnly Property Descricao_mva() As AggregateParameter 
            Get
                If _Descricao_mva_W Is Nothing Then
                    _Descricao_mva_W = TearOff.Descricao_mva
                End If
                Return _Descricao_mva_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_mva() As AggregateParameter 
            Get
                If _UsrCad_mva_W Is Nothing Then
                    _UsrCad_mva_W = TearOff.UsrCad_mva
                End If
                Return _UsrCad_mva_W
            End Get
        End Property

        Public ReadOnly Property DataCad_mva() As AggregateParameter 
            Get
                If _DataCad_mva_W Is Nothing Then
                    _DataCad_mva_W = TearOff.DataCad_mva
                End If
                Return _DataCad_mva_W
            End Get
        End Property

        Public ReadOnly Property Status_mva() As AggregateParameter 
            Get
                If _Status_mva_W Is Nothing Then
                    _Status_mva_W = TearOff.Status_mva
                End If
                Return _Status_mva_W
            End Get
        End Property

        Public ReadOnly Property UtilizaBlocoEtapa_mva() As AggregateParameter 
            Get
                If _UtilizaBlocoEtapa_mva_W Is Nothing Then
                    _UtilizaBlocoEtapa_mva_W = TearOff.UtilizaBlocoEtapa_mva
                End If
                Return _UtilizaBlocoEtapa_mva_W
            End Get
        End Property

       ''' <summary>
       ''' One cached aggregate per column. Nothing means none has been requested through the cached
       ''' property since the last AggregateClauseReset.
       ''' </summary>
       Private _Num_mva_W As AggregateParameter = Nothing
       Private _DataManutencao_mva_W As AggregateParameter = Nothing
       Private _Descricao_mva_W As AggregateParameter = Nothing
       Private _UsrCad_mva_W As AggregateParameter = Nothing
       Private _DataCad_mva_W As AggregateParameter = Nothing
       Private _Status_mva_W As AggregateParameter = Nothing
       Private _UtilizaBlocoEtapa_mva_W As AggregateParameter = Nothing

       ''' <summary>
       ''' Same two-part reset as WhereClauseReset: the cache fields are cleared so that the next
       ''' read queues a new aggregate, and FlushAggregateParameters empties the Query's list.
       ''' </summary>
       Public Sub AggregateClauseReset()

       _Num_mva_W = Nothing
       _DataManutencao_mva_W = Nothing
       _Descricao_mva_W = Nothing
       _UsrCad_mva_W = Nothing
       _DataCad_mva_W = Nothing
       _Status_mva_W = Nothing
       _UtilizaBlocoEtapa_mva_W = Nothing
           Me._entity.Query.FlushAggregateParameters()

      End Sub
    
        ''' <summary>
        ''' The entity whose Query receives the aggregates. The outer Aggregate property supplies it
        ''' by passing Me.
        ''' </summary>
        Private _entity As BusinessEntity

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        Private _tearOff As TearOffAggregateParameter
        Public ReadOnly Property [TearOff]() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property
    End Class	

  

#End Region

#Region " Join Clause "
    ''' <summary>
    ''' Wraps one JoinParameter, that is, one joined table. Conditions are keyed by column text in
    ''' its JoinConditions dictionary, so asking twice for the same column returns the stored
    ''' condition instead of adding a duplicate. JoinsProxy's indexer builds a new JoinClause on
    ''' every read, so the _J cache fields last only as long as the caller keeps that instance. The
    ''' dictionary lookup is what prevents duplicates across instances.
    ''' </summary>
    <ComVisible(False)> Public class JoinClause   
#Region " TearOff's class "
            ''' <summary>
            ''' Holds the JoinParameter itself rather than the JoinClause, so it reads and writes
            ''' the same JoinConditions dictionary as the clause that created it.
            ''' </summary>
            <ComVisible(False)> Public class TearOffJoinParameter
        
                Public Sub New(ByVal clause as JoinParameter)
                    Me._clause = clause
                End Sub
			
	
                ''' <summary>
                ''' Looks up the key "Num_mva" and returns the stored condition when it is present.
                ''' Otherwise it creates an Equal condition on that column, tagged with the table
                ''' name ConfigManutenVendaAuto, and adds it to the JoinParameter. The literal key
                ''' and ColumnNames.Num_mva are the same string, so the check and the fetch hit one
                ''' entry.
                ''' </summary>
                Public ReadOnly Property Num_mva() As JoinCondition
                    Get
                        If Me._clause.JoinConditions.ContainsKey("Num_mva")Then
                            return Me._clause.JoinConditions(ColumnNames.Num_mva)
                        Else
                            Dim parametro As JoinCondition = New JoinCondition(ColumnNames.Num_mva, Parameters.Num_mva, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigManutenVendaAuto")
                            Me._clause.AddJoinCondition(parametro)
                            Return parametro
                        End If
                    End Get
                End Property

                ''' <summary>
                ''' The same find-or-create rule applies per column: the literal passed to
                ''' ContainsKey must stay equal to the matching ColumnNames constant, or the lookup
                ''' would miss and a second condition would be added.
                ''' </summary>
                Public ReadOnly Property DataManutencao_mva() As JoinCondition
                    Get
                        If Me._clause.JoinConditions.ContainsKey("DataManutencao_mva")Then
                            return Me._clause.JoinConditions(ColumnNames.DataManutencao_mva)
                        Else
                            Dim parametro As JoinCondition = New JoinCondition(ColumnNames.DataManutencao_mva, Parameters.DataManutencao_mva, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigManutenVendaAuto")
                            Me._clause.AddJoinCondition(parametro)
                            Return parametro
                        End If
                    End Get
                End Property

                Public ReadOnly Property Descricao_mva() As JoinCondition
                    Get
                        If Me._clause.JoinConditions.ContainsKey("Descricao_mva")Then
                            return Me._clause.JoinConditions(ColumnNames.Descricao_mva)
                        Else
                            Dim parametro As JoinCondition = New JoinCondition(ColumnNames.Descricao_mva, Parameters.Descricao_mva, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigManutenVendaAuto")
                            Me._clause.AddJoinCondition(parametro)
                            Return parametro
                        End If
                    End Get
                End Property

                Public ReadOnly Property UsrCad_mva() As JoinCondition
                    Get
                        If Me._clause.JoinConditions.ContainsKey("UsrCad_mva")Then
                            return Me._clause.JoinConditions(ColumnNames.UsrCad_mva)
                        Else
                            Dim parametro As JoinCondition = New JoinCondition(ColumnNames.UsrCad_mva, Parameters.UsrCad_mva, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigManutenVendaAuto")
                            Me._clause.AddJoinCondition(parametro)
                            Return parametro
                        End If
                    End Get
                End Property

                Public ReadOnly Property DataCad_mva() As JoinCondition
                    Get
                        If Me._clause.JoinConditions.ContainsKey("DataCad_mva")Then
                            return Me._clause.JoinConditions(ColumnNames.DataCad_mva)
                        Else
                            Dim parametro As JoinCondition = New JoinCondition(ColumnNames.DataCad_mva, Parameters.DataCad_mva, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigManutenVendaAuto")
                            Me._clause.AddJoinCondition(parametro)
                            Return parametro
                        End If
                    End Get
                End Property

                Public ReadOnly Property Status_mva() As JoinCondition
                    Get
                        If Me._clause.JoinConditions.ContainsKey("Status_mva")Then
                            return Me._clause.JoinConditions(ColumnNames.Status_mva)
                        Else
                            Dim parametro As JoinCondition = New JoinCondition(ColumnNames.Status_mva, Parameters.Status_mva, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigManutenVendaAuto")
                            Me._clause.AddJoinCondition(parametro)
                            Return parametro
                        End If
                    End Get
                End Property

                Public ReadOnly Property UtilizaBlocoEtapa_mva() As JoinCondition
                    Get
                        If Me._clause.JoinConditions.ContainsKey("UtilizaBlocoEtapa_mva")Then
                            return Me._clause.JoinConditions(ColumnNames.UtilizaBlocoEtapa_mva)
                        Else
                            Dim parametro As JoinCondition = New JoinCondition(ColumnNames.UtilizaBlocoEtapa_mva, Parameters.UtilizaBlocoEtapa_mva, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigManutenVendaAuto")
                            Me._clause.AddJoinCondition(parametro)
                            Return parametro
                        End If
                    End Get
                End Property


               
                ''' <summary>
                ''' The JoinParameter passed in by the TearOff property of JoinClause, which is that
                ''' clause's own _joinparameter.
                ''' </summary>
                Private _clause as JoinParameter
            End Class
#End Region	
            ''' <summary>
            ''' Hands a column name of the joined table to the JoinParameter so that it is added to
            ''' that join's result columns.
            ''' </summary>
            Public Sub AddResultColumn(ByVal ColumnName As String)
                _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
            End Sub


        ''' <summary>
        ''' Empties the result-column list built by AddResultColumn for this join.
        ''' </summary>
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
        ''' <summary>
        ''' Clears the dictionary and the cache fields together. Clearing only the dictionary would
        ''' let the cached properties keep returning conditions that are no longer attached to the
        ''' join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_mva_J = Nothing
            _DataManutencao_mva_J = Nothing
            _Descricao_mva_J = Nothing
            _UsrCad_mva_J = Nothing
            _DataCad_mva_J = Nothing
            _Status_mva_J = Nothing
            _UtilizaBlocoEtapa_mva_J = Nothing
        End Sub
   


            Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional [Operand] As WhereParameter.Operand = WhereParameter.Operand.[Equal]) As JoinCondition
                Dim JC As JoinCondition
                Dim ColumnString As String

                If ( FromJoinClause Is Nothing )Then
                    ColumnString = ColumnParameter.Name.Replace("@", "")
                Else
                    ColumnString = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
                End If

                If(_joinparameter.JoinConditions.ContainsKey(ColumnString))Then
                    JC = _joinparameter.JoinConditions(ColumnString)
                Else
                    ' A condition created here gets Nothing as its last argument, whereas the
                    ' tear-off conditions pass the table name ConfigManutenVendaAuto.
                    JC = New JoinCondition(ColumnString, ColumnParameter, "", [Operand], False, Nothing, Nothing)
                    _joinparameter.AddJoinCondition(JC)
                End If

                Return JC
            End Function

            ''' <summary>
            ''' The first read on this JoinClause instance goes through the tear-off, which itself
            ''' reuses any condition already in the dictionary. Later reads return the cached object
            ''' directly.
            ''' </summary>
            Public ReadOnly Property Num_mva() As JoinCondition
                Get
                    If Me._Num_mva_J Is Nothing Then
                        Me._Num_mva_J = TearOff.Num_mva
                    End If
                    Return Me._Num_mva_J
                 End Get
            End Property

            Public ReadOnly Property DataManutencao_mva() As JoinCondition
                Get
                    If Me._DataManutencao_mva_J Is Nothing Then
                        Me._DataManutencao_mva_J = TearOff.DataManutencao_mva
                    End If
                    Return Me._DataManutencao_mva_J
                 End Get
            End Property

            Public ReadOnly Property Descricao_mva() As JoinCondition
                Get
                    If Me._Descricao_mva_J Is Nothing Then
                        Me._Descricao_mva_J = TearOff.Descricao_mva
                    End If
                    Return Me._Descricao_mva_J
                 End Get
            End Property

            Public ReadOnly Property UsrCad_mva() As JoinCondition
                Get
                    If Me._UsrCad_mva_J Is Nothing Then
                        Me._UsrCad_mva_J = TearOff.UsrCad_mva
                    End If
                    Return Me._UsrCad_mva_J
                 End Get
            End Property

            Public ReadOnly Property DataCad_mva() As JoinCondition
                Get
                    If Me._DataCad_mva_J Is Nothing Then
                        Me._DataCad_mva_J = TearOff.DataCad_mva
                    End If
                    Return Me._DataCad_mva_J
                 End Get
            End Property

            Public ReadOnly Property Status_mva() As JoinCondition
                Get
                    If Me._Status_mva_J Is Nothing Then
                        Me._Status_mva_J = TearOff.Status_mva
                    End If
                    Return Me._Status_mva_J
                 End Get
            End Property

            Public ReadOnly Property UtilizaBlocoEtapa_mva() As JoinCondition
                Get
                    If Me._UtilizaBlocoEtapa_mva_J Is Nothing Then
                        Me._UtilizaBlocoEtapa_mva_J = TearOff.UtilizaBlocoEtapa_mva
                    End If
                    Return Me._UtilizaBlocoEtapa_mva_J
                 End Get
            End Property

		  ''' <summary>
		  ''' The JoinParameter taken from the JoinsProxy list. AddJoinCondition,
		  ''' ClearJoinConditions, the result-column methods and the tear-off all work on this one
		  ''' object.
		  ''' </summary>
		  Private _joinparameter As JoinParameter
           Private _Num_mva_J As JoinCondition = Nothing
           Private _DataManutencao_mva_J As JoinCondition = Nothing
           Private _Descricao_mva_J As JoinCondition = Nothing
           Private _UsrCad_mva_J As JoinCondition = Nothing
           Private _DataCad_mva_J As JoinCondition = Nothing
           Private _Status_mva_J As JoinCondition = Nothing
           Private _UtilizaBlocoEtapa_mva_J As JoinCondition = Nothing

        ''' <summary>
        ''' JParameter is the ListJoinsParameter entry picked by JoinsProxy's indexer. Every
        ''' condition and result column of this clause goes into it.
        ''' </summary>
        Public Sub New(JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub

        Private _tearOff As TearOffJoinParameter
        ''' <summary>
        ''' Built on the first read around the same JoinParameter, so tear-off conditions and
        ''' AddJoinCondition entries share one dictionary.
        ''' </summary>
        Public ReadOnly Property [TearOff]() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property
    End Class   

    ''' <summary>
    ''' List of joins for this entity. The Joins property registers it with the Query through
    ''' SetJoins the first time it is read.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits ListJoinsParameter


        ''' <summary>
        ''' Returns Nothing for an unknown alias, so callers check the result before using it. For a
        ''' known alias, each read wraps the stored JoinParameter in a new JoinClause.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String ) As JoinClause
            Get
                 If ( MyBase.Contains(JoinedAlias) ) Then
                    return new JoinClause(MyBase.Item(JoinedAlias))
                Else
                    return Nothing
                End If
            End Get
        End Property
    End Class


#End Region	

    ''' <summary>
    ''' Only forwards to the base. The AddNew overload taking an info object, further down, is the
    ''' one that validates and fills the row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table with a plain SELECT *. parametros stays Nothing because the
    ''' statement has no placeholders, and the Boolean comes straight from LoadFromSql.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parametros As ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the row whose Num_mva equals the argument. The value goes into a ListDictionary keyed
    ''' by the Num_mva parameter, and CriaDeclaracaoParametros turns that list into a declaration
    ''' prefix for the SQL text. The key predicate comes from the base GetWherePrimaryKey, and the
    ''' result is LoadFromSql's Boolean.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey( ByVal Num_mva As Long) As Boolean

        Dim parametros As ListDictionary = New ListDictionary()
        Dim wherePrimaryKey As String = ""

       parametros.Add(_ConfigManutenVendaAuto.Parameters.Num_mva,Num_mva)


        Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        strSQL += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey

        ' The base supplies the predicate text, which is appended to strSQL in the LoadFromSql
        ' call below.
        wherePrimaryKey = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(strSQL + wherePrimaryKey, parametros, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

           ''' <summary>
           ''' Lazily created instance returned by ColumnNamesCOM. Every call after the first
           ''' returns the same object.
           ''' </summary>
           Private ki As ConfigManutenVendaAutoColumnNames
		Public  Function ColumnNamesCOM() As ConfigManutenVendaAutoColumnNames
              If ki Is Nothing Then 
                    ki = new ConfigManutenVendaAutoColumnNames()
              End If
              Return ki
      End Function

    ''' <summary>
    ''' Holds the Field slots passed to GetField by the typed properties below, one MyFields
    ''' instance per entity.
    ''' </summary>
    Private fields As New MyFields()

#Region " Columns Properties "
    ''' <summary>
    ''' Typed accessors for the current row: GetField resolves the column from its MyFields slot and
    ''' name, and GetLong/SetLong convert the value. These properties do no null check of their own;
    ''' the s_ properties and IsColumnNull are the null-aware path.
    ''' </summary>
    Public Overridable Property Num_mva() As Long
        Get
                    Return MyBase.GetLong(MyBase.GetField( fields.Num_mva, "Num_mva"))
        End Get
        Set(ByVal Value As Long )
                    MyBase.SetLong(MyBase.GetField(fields.Num_mva, "Num_mva"),Value)
        End Set
    End Property

    ''' <summary>
    ''' The DateTime accessors use GetDateTime and SetDateTime, matching the DateTime SQL type
    ''' declared in Parameters.
    ''' </summary>
    Public Overridable Property DataManutencao_mva() As DateTime
        Get
                    Return MyBase.GetDateTime(MyBase.GetField( fields.DataManutencao_mva, "DataManutencao_mva"))
        End Get
        Set(ByVal Value As DateTime )
                    MyBase.SetDateTime(MyBase.GetField(fields.DataManutencao_mva, "DataManutencao_mva"),Value)
        End Set
    End Property

    ''' <summary>
    ''' String columns use GetString and SetString. The length limits of 500 and 8 characters are
    ''' declared only on the parameters in Parameters.
    ''' </summary>
    Public Overridable Property Descricao_mva() As String
        Get
                    Return MyBase.GetString(MyBase.GetField( fields.Descricao_mva, "Descricao_mva"))
        End Get
        Set(ByVal Value As String )
                    MyBase.SetString(MyBase.GetField(fields.Descricao_mva, "Descricao_mva"),Value)
        End Set
    End Property

    Public Overridable Property UsrCad_mva() As String
        Get
                    Return MyBase.GetString(MyBase.GetField( fields.UsrCad_mva, "UsrCad_mva"))
        End Get
        Set(ByVal Value As String )
                    MyBase.SetString(MyBase.GetField(fields.UsrCad_mva, "UsrCad_mva"),Value)
        End Set
    End Property

    Public Overridable Property DataCad_mva() As DateTime
        Get
                    Return MyBase.GetDateTime(MyBase.GetField( fields.DataCad_mva, "DataCad_mva"))
        End Get
        Set(ByVal Value As DateTime )
                    MyBase.SetDateTime(MyBase.GetField(fields.DataCad_mva, "DataCad_mva"),Value)
        End Set
    End Property

    ''' <summary>
    ''' Status_mva and UtilizaBlocoEtapa_mva are Byte, in line with their TinyInt parameters, so
    ''' they hold values from 0 to 255.
    ''' </summary>
    Public Overridable Property Status_mva() As Byte
        Get
                    Return MyBase.GetByte(MyBase.GetField( fields.Status_mva, "Status_mva"))
        End Get
        Set(ByVal Value As Byte )
                    MyBase.SetByte(MyBase.GetField(fields.Status_mva, "Status_mva"),Value)
        End Set
    End Property

    Public Overridable Property UtilizaBlocoEtapa_mva() As Byte
        Get
                    Return MyBase.GetByte(MyBase.GetField( fields.UtilizaBlocoEtapa_mva, "UtilizaBlocoEtapa_mva"))
        End Get
        Set(ByVal Value As Byte )
                    MyBase.SetByte(MyBase.GetField(fields.UtilizaBlocoEtapa_mva, "UtilizaBlocoEtapa_mva"),Value)
        End Set
    End Property


#Region " String Properties "

    ''' <summary>
    ''' String view of Num_mva. A null column reads as String.Empty, and setting String.Empty stores
    ''' a null instead of converting. Setting Nothing does the same, because VB's = treats Nothing
    ''' as equal to an empty string. Any other text goes through SetLongAsString and then the typed
    ''' setter.
    ''' </summary>
    Public Overridable Property s_Num_mva() As String
        Get
                 If Me.IsColumnNull(ColumnNames.Num_mva) Then
                    Return String.Empty
                 Else
                    Return MyBase.GetLongAsString(MyBase.GetField( fields.Num_mva, "Num_mva"))
                 End If
            End Get
            Set(ByVal Value As String)
                 If String.Empty = Value Then
                    MyBase.SetColumnNull(ColumnNames.Num_mva)
                    Return
                 End If
                 Me.Num_mva = MyBase.SetLongAsString( Value)
            End Set
    End Property

    ''' <summary>
    ''' The same null mapping applies, with the text converted through GetDateTimeAsString and
    ''' SetDateTimeAsString, so the accepted and produced formats are those of the base helpers.
    ''' </summary>
    Public Overridable Property s_DataManutencao_mva() As String
        Get
                 If Me.IsColumnNull(ColumnNames.DataManutencao_mva) Then
                    Return String.Empty
                 Else
                    Return MyBase.GetDateTimeAsString(MyBase.GetField( fields.DataManutencao_mva, "DataManutencao_mva"))
                 End If
            End Get
            Set(ByVal Value As String)
                 If String.Empty = Value Then
                    MyBase.SetColumnNull(ColumnNames.DataManutencao_mva)
                    Return
                 End If
                 Me.DataManutencao_mva = MyBase.SetDateTimeAsString( Value)
            End Set
    End Property

    ''' <summary>
    ''' For string columns an empty value is stored as null, not as an empty string. A Descricao_mva
    ''' set to "" through this property therefore reads back as String.Empty, and IsColumnNull
    ''' returns True for it.
    ''' </summary>
    Public Overridable Property s_Descricao_mva() As String
        Get
                 If Me.IsColumnNull(ColumnNames.Descricao_mva) Then
                    Return String.Empty
                 Else
                    Return MyBase.GetStringAsString(MyBase.GetField( fields.Descricao_mva, "Descricao_mva"))
                 End If
            End Get
            Set(ByVal Value As String)
                 If String.Empty = Value Then
                    MyBase.SetColumnNull(ColumnNames.Descricao_mva)
                    Return
                 End If
                 Me.Descricao_mva = MyBase.SetStringAsString( Value)
            End Set
    End Property

    Public Overridable Property s_UsrCad_mva() As String
        Get
                 If Me.IsColumnNull(ColumnNames.UsrCad_mva) Then
                    Return String.Empty
                 Else
                    Return MyBase.GetStringAsString(MyBase.GetField( fields.UsrCad_mva, "UsrCad_mva"))
                 End If
            End Get
            Set(ByVal Value As String)
                 If String.Empty = Value Then
                    MyBase.SetColumnNull(ColumnNames.UsrCad_mva)
                    Return
                 End If
                 Me.UsrCad_mva = MyBase.SetStringAsString( Value)
            End Set
    End Property

    Public Overridable Property s_DataCad_mva() As String
        Get
                 If Me.IsColumnNull(ColumnNames.DataCad_mva) Then
                    Return String.Empty
                 Else
                    Return MyBase.GetDateTimeAsString(MyBase.GetField( fields.DataCad_mva, "DataCad_mva"))
                 End If
            End Get
            Set(ByVal Value As String)
                 If String.Empty = Value Then
                    MyBase.SetColumnNull(ColumnNames.DataCad_mva)
                    Return
                 End If
                 Me.DataCad_mva = MyBase.SetDateTimeAsString( Value)
            End Set
    End Property

    ''' <summary>
    ''' The Byte columns convert text through GetByteAsString and SetByteAsString before the typed
    ''' setter runs.
    ''' </summary>
    Public Overridable Property s_Status_mva() As String
        Get
                 If Me.IsColumnNull(ColumnNames.Status_mva) Then
                    Return String.Empty
                 Else
                    Return MyBase.GetByteAsString(MyBase.GetField( fields.Status_mva, "Status_mva"))
                 End If
            End Get
            Set(ByVal Value As String)
                 If String.Empty = Value Then
                    MyBase.SetColumnNull(ColumnNames.Status_mva)
                    Return
                 End If
                 Me.Status_mva = MyBase.SetByteAsString( Value)
            End Set
    End Property

    Public Overridable Property s_UtilizaBlocoEtapa_mva() As String
        Get
                 If Me.IsColumnNull(ColumnNames.UtilizaBlocoEtapa_mva) Then
                    Return String.Empty
                 Else
                    Return MyBase.GetByteAsString(MyBase.GetField( fields.UtilizaBlocoEtapa_mva, "UtilizaBlocoEtapa_mva"))
                 End If
            End Get
            Set(ByVal Value As String)
                 If String.Empty = Value Then
                    MyBase.SetColumnNull(ColumnNames.UtilizaBlocoEtapa_mva)
                    Return
                 End If
                 Me.UtilizaBlocoEtapa_mva = MyBase.SetByteAsString( Value)
            End Set
    End Property


#End Region

#End Region	

#Region " Where Clause "
       
  	
	''' <summary>
	''' Created on the first read and reused afterwards, so filters registered through it build up
	''' on this entity's Query until WhereClauseReset runs.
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
	''' Same lazy creation as Where, for aggregate parameters, with one AggregateClause per entity.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
            Get
                If _aggregateClause Is Nothing Then
                    _aggregateClause = New AggregateClause(Me)
                End If
                Return _aggregateClause
            End Get
        End Property
 		
  		

        Private _whereClause as WhereClause = Nothing
		Private _aggregateClause as AggregateClause = Nothing
#End Region	

#Region "Querying"

    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' On the first read this creates the join list and hands it to Query.SetJoins once. Later
    ''' reads return the same list, so joins added through it stay attached to the Query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = new JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

#End Region


#Region "Insert"
		''' <summary>
		''' Insert a record to the ConfigManutenVendaAuto table.		
		''' </summary>		
        Protected Overrides Function GetInsertCommand() As UAUADODB.Command
            ' Builds an INSERT for every column except Num_mva and reads the new identity back.
            ' With the six other columns the text is INSERT INTO [ConfigManutenVendaAuto]
            ' ([DataManutencao_mva],[Descricao_mva],[UsrCad_mva],[DataCad_mva],[Status_mva],[UtilizaBlocoEtapa_mva])
            ' VALUES (?,?,?,?,?,?) SELECT ? = SCOPE_IDENTITY().
            Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
            Dim strInsert As New Text.StringBuilder()
            Dim strValues As New Text.StringBuilder()

            cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

            ' CreateParameters appends Num_mva last, so the six "?" in VALUES match the first six
            ' parameters in order, and the final "?" in the SELECT matches Num_mva. ADO binds "?"
            ' placeholders by position, so changing the append order would send values to the
            ' wrong columns.
            CreateParameters( cmd )

            For Each p As UAUADODB.Parameter In cmd.Parameters

                ' The identity column is left out of the column list because SQL Server generates
                ' its value. The comparison uses the "@"-prefixed name from Parameters.
                If p.Name <> Parameters.Num_mva.Name Then
                    strInsert.Append("[")
                    strInsert.Append(p.Name.Replace("@", "") )
                    strInsert.Append("],")
                    strValues.Append("?,")
                End If

            Next

            Dim p_Num_mva As UAUADODB.Parameter = New UAUADODB.ParameterClass()

            ' Marks Num_mva as an output parameter, so the value assigned by SELECT ? =
            ' SCOPE_IDENTITY() comes back in that parameter after execution.
            cmd.Parameters(Parameters.Num_mva.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
           
            ' ToString(0, Length - 1) drops the trailing comma from each list. Both lists always
            ' hold six entries here, so neither is empty when it is trimmed.
            cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & _
                    " SELECT {3} = SCOPE_IDENTITY()  " , _
                                    Me.QuerySource, _
                                    strInsert.ToString( 0, strInsert.Length - 1 ), _
                                    strValues.ToString( 0, strValues.Length - 1 ), _
                                    "?"  )
            Return cmd
        End Function

		#End Region	

#Region "Update"
		''' <summary>
		''' Update a record in the ConfigManutenVendaAuto table.		
		''' </summary>		
        Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

            ' The update text is produced by the base GetSQLUpdate from the parameter collection,
            ' in CreateParameters order with Num_mva last.
            Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

            cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

            CreateParameters(cmd)

            cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

            Return cmd


        End Function

#End Region

#Region "Delete"
		''' <summary>
		''' Delete a record from the ConfigManutenVendaAuto table.
        ''' </summary>
        Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

            ' A delete needs only the key. Num_mva is the single parameter, the declaration prefix
            ' is built from it, and GetWherePrimaryKey supplies the predicate.
            Dim wherePrimaryKey As New Text.StringBuilder()

            Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

            cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

            cmd.Parameters.Append(Parameters.Num_mva)

            cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
            cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

            Return cmd


        End Function

#End Region

#Region "CreateParameters"
		
		''' <summary>
		''' Fixes the parameter order shared by the insert and update commands: the six data columns
		''' first, then Num_mva. GetInsertCommand relies on Num_mva being last to match its trailing
		''' placeholder.
		''' </summary>
		Private Sub CreateParameters(cmd as UAUADODB.Command)

           cmd.Parameters.Append(Parameters.DataManutencao_mva)           
           cmd.Parameters.Append(Parameters.Descricao_mva)           
           cmd.Parameters.Append(Parameters.UsrCad_mva)           
           cmd.Parameters.Append(Parameters.DataCad_mva)           
           cmd.Parameters.Append(Parameters.Status_mva)           
           cmd.Parameters.Append(Parameters.UtilizaBlocoEtapa_mva)           
           cmd.Parameters.Append(Parameters.Num_mva)

		End Sub
		
#End Region	

#Region "Source Overriders"

#Region ".GetPrimaryKeyFields"
		
        ''' <summary>
        ''' Num_mva alone forms the primary key, and this override returns it to the base class as a
        ''' one-element array.
        ''' </summary>
        Protected Overrides Function GetPrimaryKeyFields() As String()

            Dim strings As String() = New String( ) { "Num_mva" } 
            Return strings

        End Function

#End Region	

#Region "GetIdentityField"
		
		''' <summary>
		''' The identity and the primary key are the same column. It is the one left out of the
		''' INSERT column list and read back through SCOPE_IDENTITY().
		''' </summary>
		Protected overrides Function GetIdentityField() As String

			Return("Num_mva")

		End Function 
		
#End Region
	
#End Region	

#Region "Predicates"
    
    ''' <summary>
    ''' Moves to a 0-based row index by rewinding and then stepping forward one row at a time, so
    ''' the cost grows with the index.
    ''' </summary>
    Public Overloads Sub Item(ByVal Index As Integer)

        ' An index at or beyond RowCount steps RowCount - 1 times, which moves to the last
        ' row.
        If Index >= Me.RowCount Then
            Me.Rewind()
            For i as Integer = 0 to Me.RowCount - 2
                Me.MoveNext()
            Next
        Elseif Index <= 0 Then
            ' Zero and negative indexes both land on the first row.
            Me.Rewind()
        Else
            Me.Rewind()
            ' Starting at zero with Index - 1 as the bound gives exactly Index moves. For Index 3
            ' the loop runs i = 0, 1, 2 and stops on the fourth row.
            For i as Integer = 0 to Index - 1
                    Me.MoveNext()
            Next
        End If

    End Sub
		
#End Region	

#Region "Parameters"
	''' <summary>
	''' Column parameter definitions. Each read calls CriaADODBAParameter again with the "@" name,
	''' SQL type and size, and nothing is cached in this class. The insert, update, delete and load
	''' code all take their names and types from here.
	''' </summary>
	<ComVisible(False)> Public class Parameters
		
		
		Public Shared ReadOnly Property Num_mva() As UAUADODB.Parameter
            Get
                ' BigInt matches the Long used by the Num_mva property. Fixed-size types pass 0 as
                ' the size.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_mva", System.Data.SqlDbType.BigInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataManutencao_mva() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataManutencao_mva", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Descricao_mva() As UAUADODB.Parameter
            Get
                ' 500 is the VarChar length declared for Descricao_mva.
                Return UAUADODBUtil.CriaADODBAParameter("@Descricao_mva", System.Data.SqlDbType.VarChar, 500)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_mva() As UAUADODB.Parameter
            Get
                ' UsrCad_mva is declared as VarChar with length 8.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_mva", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_mva() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_mva", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Status_mva() As UAUADODB.Parameter
            Get
                ' TinyInt is the SQL counterpart of the Byte properties for Status_mva and
                ' UtilizaBlocoEtapa_mva.
                Return UAUADODBUtil.CriaADODBAParameter("@Status_mva", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UtilizaBlocoEtapa_mva() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UtilizaBlocoEtapa_mva", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property


	End Class	
#End Region	

#Region "CustomScripts"

    ''' <summary>
    ''' Runs the not-null checks. The Catch only rethrows with Throw, which keeps the original stack
    ''' trace, so any exception from ValidaDadosNotNull reaches the caller unchanged.
    ''' </summary>
    Private Sub ValidaDados(objConfigManutenVendaAutoInfo As ConfigManutenVendaAutoInfo)
        Try
            ValidaDadosNotNull(objConfigManutenVendaAutoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Both Delete overloads call this with the key before anything is removed.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal Num_mva As Long)

    End Sub

    ''' <summary>
    ''' Collects the names of required members that are Nothing into a comma-terminated list and
    ''' throws ExceptionValoresInvalidos with that list. Only Descricao_mva is checked, so a Nothing
    ''' description produces "Descricao_mva,", and no other member is rejected here.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objConfigManutenVendaAutoInfo As ConfigManutenVendaAutoInfo)
        Dim stringNull As String = ""

        Try
            If objConfigManutenVendaAutoInfo.Descricao_mva Is Nothing Then
                stringNull += "Descricao_mva,"
            End If

            If stringNull <> "" Then
                Throw New ExceptionValoresInvalidos("", stringNull)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Fills a row from the info object. When rows are loaded, FindByPrimaryKey first looks for the
    ''' info's key: if the key is found, the current row is overwritten in place; otherwise a new
    ''' row is added. With no rows loaded, a new row is always added. Num_mva itself is never copied
    ''' into the row.
    ''' </summary>
    Public Overloads Sub AddNew(objConfigManutenVendaAutoInfo As ConfigManutenVendaAutoInfo)

        Try
            ValidaDados(objConfigManutenVendaAutoInfo)

            If Me.RowCount<>0 Then
                Me.FindByPrimaryKey(objConfigManutenVendaAutoInfo)
                ' EOF after the search means the key was not among the loaded rows.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Nullable columns carry the null state over: if the info reports the column as null,
            ' the row column is set to null instead of being assigned the info's default value.
            If objConfigManutenVendaAutoInfo.IsColumnNull(objConfigManutenVendaAutoInfo.ColumnNames().DataManutencao_mva) Then
               MyBase.SetColumnNull(objConfigManutenVendaAutoInfo.ColumnNames().DataManutencao_mva)
            Else
                Me.DataManutencao_mva = objConfigManutenVendaAutoInfo.DataManutencao_mva
            End If

            ' Descricao_mva, Status_mva and UtilizaBlocoEtapa_mva are assigned without a null
            ' check. ValidaDados has already rejected a Nothing description at this point.
            Me.Descricao_mva = objConfigManutenVendaAutoInfo.Descricao_mva

            If objConfigManutenVendaAutoInfo.IsColumnNull(objConfigManutenVendaAutoInfo.ColumnNames().UsrCad_mva) Then
               MyBase.SetColumnNull(objConfigManutenVendaAutoInfo.ColumnNames().UsrCad_mva)
            Else
                Me.UsrCad_mva = objConfigManutenVendaAutoInfo.UsrCad_mva
            End If

            If objConfigManutenVendaAutoInfo.IsColumnNull(objConfigManutenVendaAutoInfo.ColumnNames().DataCad_mva) Then
               MyBase.SetColumnNull(objConfigManutenVendaAutoInfo.ColumnNames().DataCad_mva)
            Else
                Me.DataCad_mva = objConfigManutenVendaAutoInfo.DataCad_mva
            End If

            Me.Status_mva = objConfigManutenVendaAutoInfo.Status_mva

            Me.UtilizaBlocoEtapa_mva = objConfigManutenVendaAutoInfo.UtilizaBlocoEtapa_mva


        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates, lets the base Insert write the info object, then returns the info's Num_mva
    ''' narrowed to Integer. CType throws OverflowException if that value is above Integer.MaxValue.
    ''' </summary>
    Public Overloads Function Insert(objConfigManutenVendaAutoInfo As ConfigManutenVendaAutoInfo) As Integer

        Try
            ValidaDados(objConfigManutenVendaAutoInfo)
            MyBase.Insert(objConfigManutenVendaAutoInfo)
            Return CType(objConfigManutenVendaAutoInfo.Num_mva, Integer)
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Validates and then delegates to the base Alter, so updates follow the same
    ''' required-description rule as inserts.
    ''' </summary>
    Public Overloads Sub Alter(objConfigManutenVendaAutoInfo As ConfigManutenVendaAutoInfo)
        Try
            ValidaDados(objConfigManutenVendaAutoInfo)
            MyBase.Alter(objConfigManutenVendaAutoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Convenience overload: it wraps the key in a new info object, whose other members keep their
    ''' defaults, and passes that object to the info overload.
    ''' </summary>
    Public Overloads Sub Delete(Num_mva As Long)
        Try
            ValidaDELETE(Num_mva)

            Dim objConfigManutenVendaAutoInfo As New ConfigManutenVendaAutoInfo()


            objConfigManutenVendaAutoInfo.Num_mva = Num_mva

            Me.Delete(objConfigManutenVendaAutoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base, then, if rows are loaded, removes the same key from the in-memory
    ''' set so that the set no longer shows the deleted row. The position and filter are saved
    ''' before FindByPrimaryKey moves the cursor and restored afterwards, so the caller's current
    ''' row and filter are put back.
    ''' </summary>
    Public Overloads Sub Delete(objConfigManutenVendaAutoInfo As ConfigManutenVendaAutoInfo)
        Dim entity as New ConfigManutenVendaAuto()
        Try
            ValidaDELETE(objConfigManutenVendaAutoInfo.Num_mva)

            MyBase.Delete(objConfigManutenVendaAutoInfo)

            If Not Me.RowCount = 0 Then
                Me.ArmazenarPosicaoEFiltro()
                ' A new info object holding only Num_mva is used for the search, so
                ' FindByPrimaryKey is given nothing but the key.
                Dim informacao As New ConfigManutenVendaAutoInfo()
                informacao.Num_mva = objConfigManutenVendaAutoInfo.Num_mva
                Me.FindByPrimaryKey(informacao)
                If Not Me.DefaultView.EOF Then
                    ' Removes only the row that was found, then AcceptChanges on that same row
                    ' commits the removal in the local set.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try


    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. When the view is at EOF or BOF there is no
    ''' current row, and the caller gets an info object with default members, not Nothing. The
    ''' nullable columns are copied only when they are not null, so otherwise they keep the info's
    ''' defaults.
    ''' </summary>
    Public Function GetInfoData() As ConfigManutenVendaAutoInfo
        Dim objConfigManutenVendaAutoInfo As ConfigManutenVendaAutoInfo = New ConfigManutenVendaAutoInfo()

        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            ' Num_mva, Descricao_mva and the two Byte columns are copied without a null check,
            ' mirroring the columns that AddNew assigns directly.
            objConfigManutenVendaAutoInfo.Num_mva = Me.Num_mva
            If Not Me.IsColumnNull(ColumnNames.DataManutencao_mva) Then
                objConfigManutenVendaAutoInfo.DataManutencao_mva = Me.DataManutencao_mva
            End If

            objConfigManutenVendaAutoInfo.Descricao_mva = Me.Descricao_mva
            If Not Me.IsColumnNull(ColumnNames.UsrCad_mva) Then
                objConfigManutenVendaAutoInfo.UsrCad_mva = Me.UsrCad_mva
            End If

            If Not Me.IsColumnNull(ColumnNames.DataCad_mva) Then
                objConfigManutenVendaAutoInfo.DataCad_mva = Me.DataCad_mva
            End If

            objConfigManutenVendaAutoInfo.Status_mva = Me.Status_mva

            objConfigManutenVendaAutoInfo.UtilizaBlocoEtapa_mva = Me.UtilizaBlocoEtapa_mva

        End If

        Return objConfigManutenVendaAutoInfo
    End Function

#End Region

End Class
