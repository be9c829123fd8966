' Maps the GruposDeObra table onto a SqlClientEntity. Typed properties read and write the current
' row's columns by name, and their s_ twins translate empty text to and from database null.
' Queries are composed through the lazily created Where, Aggregate and Joins objects. Their
' per-column properties build parameters from the shared Parameters factory and register them on
' the entity's Query under QuerySource, which the constructor sets. The Info-based AddNew, Insert
' and Alter run ValidaDados first, and the Delete overloads end in the base Delete before also
' removing the matching row from the loaded recordset. Each Get*Command call builds a new ADODB
' command, and CreateParameters fixes the column order that the insert placeholders depend on.
Imports System.Runtime.InteropServices
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.UAUADODBUtil
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' MustInherit, so instances come only from derived classes. The Where, Aggregate, Joins and
''' ColumnNamesCOM helpers are each created once per instance on first access and kept in private
''' fields, so every later read on the same entity returns the same helper object.
''' </summary>
Public MustInherit Class _GruposDeObra
    Inherits SqlClientEntity

        Private fields As MyFields = New MyFields
        #Region "Where Clause"
            ''' <summary>
            ''' Holds one WhereParameter per column for an entity, created on first read and kept
            ''' until WhereClauseReset. The per-column properties of this class return the cached
            ''' object, so setting its value refines a single condition instead of adding another
            ''' one to the query.
            ''' </summary>
            <ComVisible(False)> _
            Public Class WhereClause

                Public Sub New(ByVal entity As BusinessEntity)
                    Me._entity = entity
                End Sub
        		
                ''' <summary>
                ''' Created once per WhereClause and reused. Unlike the cached properties of the
                ''' outer class, every read of one of its column properties registers a fresh
                ''' WhereParameter. Reading TearOff.Codigo_cger twice therefore puts two conditions
                ''' on Codigo_cger into the query, which is the way to give one column two separate
                ''' conditions.
                ''' </summary>
                Public ReadOnly Property TearOff As TearOffWhereParameter
                    Get
                        If _tearOff Is Nothing Then
                            _tearOff = new TearOffWhereParameter(Me)
                        End If

                        Return _tearOff
                    End Get
                End Property

                Private _tearOff As TearOffWhereParameter

                <ComVisible(False)> _
                Public Class TearOffWhereParameter

                    Public Sub New(ByVal clause As WhereClause)
                        Me._clause = clause
                    End Sub
                	
                    Public ReadOnly Property Codigo_cger() As WhereParameter
                        Get
                            ' Each read builds an equality condition from the column name and a
                            ' parameter newly obtained from Parameters, then registers it on the
                            ' owning entity's Query under that entity's QuerySource before
                            ' returning it. The other seven properties repeat this for their own
                            ' column and parameter.
                            Dim where As WhereParameter = New WhereParameter(ColumnNames.Codigo_cger, Parameters.Codigo_cger, WhereParameter.Operand.Equal)
                            Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                            Return where
                        End Get
                    End Property

                    Public ReadOnly Property Desc_cger() As WhereParameter
                        Get
                            Dim where As WhereParameter = New WhereParameter(ColumnNames.Desc_cger, Parameters.Desc_cger, WhereParameter.Operand.Equal)
                            Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                            Return where
                        End Get
                    End Property

                    Public ReadOnly Property Anexos_Cger() As WhereParameter
                        Get
                            Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_Cger, Parameters.Anexos_Cger, WhereParameter.Operand.Equal)
                            Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                            Return where
                        End Get
                    End Property

                    Public ReadOnly Property AtInat_cger() As WhereParameter
                        Get
                            Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_cger, Parameters.AtInat_cger, WhereParameter.Operand.Equal)
                            Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                            Return where
                        End Get
                    End Property

                    Public ReadOnly Property UsrCad_cger() As WhereParameter
                        Get
                            Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_cger, Parameters.UsrCad_cger, WhereParameter.Operand.Equal)
                            Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                            Return where
                        End Get
                    End Property

                    Public ReadOnly Property DataCad_cger() As WhereParameter
                        Get
                            Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_cger, Parameters.DataCad_cger, WhereParameter.Operand.Equal)
                            Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                            Return where
                        End Get
                    End Property

                    Public ReadOnly Property UsrAlt_cger() As WhereParameter
                        Get
                            Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_cger, Parameters.UsrAlt_cger, WhereParameter.Operand.Equal)
                            Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                            Return where
                        End Get
                    End Property

                    Public ReadOnly Property DataAlt_cger() As WhereParameter
                        Get
                            Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_cger, Parameters.DataAlt_cger, WhereParameter.Operand.Equal)
                            Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                            Return where
                        End Get
                    End Property


                    ''' <summary>
                    ''' Gives the tear-off a route to the entity through the owning clause's private
                    ''' _entity field, which a nested class is allowed to read.
                    ''' </summary>
                    Private _clause as WhereClause
                End Class
                	
                ''' <summary>
                ''' Lazy: the first read delegates to TearOff, which registers a new condition, and
                ''' later reads return that same object without registering again. Example: reading
                ''' Where.Codigo_cger three times adds one condition to the query, while reading
                ''' Where.TearOff.Codigo_cger three times adds three.
                ''' </summary>
                Public ReadOnly Property Codigo_cger() As WhereParameter 
                    Get
                        If _Codigo_cger_W is Nothing Then
                            _Codigo_cger_W = TearOff.Codigo_cger
                        End If
                        Return _Codigo_cger_W
                    End Get
                End Property

                Public ReadOnly Property Desc_cger() As WhereParameter 
                    Get
                        If _Desc_cger_W is Nothing Then
                            _Desc_cger_W = TearOff.Desc_cger
                        End If
                        Return _Desc_cger_W
                    End Get
                End Property

                Public ReadOnly Property Anexos_Cger() As WhereParameter 
                    Get
                        If _Anexos_Cger_W is Nothing Then
                            _Anexos_Cger_W = TearOff.Anexos_Cger
                        End If
                        Return _Anexos_Cger_W
                    End Get
                End Property

                Public ReadOnly Property AtInat_cger() As WhereParameter 
                    Get
                        If _AtInat_cger_W is Nothing Then
                            _AtInat_cger_W = TearOff.AtInat_cger
                        End If
                        Return _AtInat_cger_W
                    End Get
                End Property

                Public ReadOnly Property UsrCad_cger() As WhereParameter 
                    Get
                        If _UsrCad_cger_W is Nothing Then
                            _UsrCad_cger_W = TearOff.UsrCad_cger
                        End If
                        Return _UsrCad_cger_W
                    End Get
                End Property

                Public ReadOnly Property DataCad_cger() As WhereParameter 
                    Get
                        If _DataCad_cger_W is Nothing Then
                            _DataCad_cger_W = TearOff.DataCad_cger
                        End If
                        Return _DataCad_cger_W
                    End Get
                End Property

                Public ReadOnly Property UsrAlt_cger() As WhereParameter 
                    Get
                        If _UsrAlt_cger_W is Nothing Then
                            _UsrAlt_cger_W = TearOff.UsrAlt_cger
                        End If
                        Return _UsrAlt_cger_W
                    End Get
                End Property

                Public ReadOnly Property DataAlt_cger() As WhereParameter 
                    Get
                        If _DataAlt_cger_W is Nothing Then
                            _DataAlt_cger_W = TearOff.DataAlt_cger
                        End If
                        Return _DataAlt_cger_W
                    End Get
                End Property

                ''' <summary>
                ''' Per-column caches filled by the properties above. Nothing means that no
                ''' condition has been cached for the column yet, and WhereClauseReset returns all
                ''' eight fields to this state.
                ''' </summary>
                Private _Codigo_cger_W As WhereParameter = Nothing
                Private _Desc_cger_W As WhereParameter = Nothing
                Private _Anexos_Cger_W As WhereParameter = Nothing
                Private _AtInat_cger_W As WhereParameter = Nothing
                Private _UsrCad_cger_W As WhereParameter = Nothing
                Private _DataCad_cger_W As WhereParameter = Nothing
                Private _UsrAlt_cger_W As WhereParameter = Nothing
                Private _DataAlt_cger_W As WhereParameter = Nothing

                ''' <summary>
                ''' Both steps are needed together. Clearing only the caches would let the next read
                ''' register a second condition while the first stayed in the query. Flushing only
                ''' the query would leave the cached objects in place, so later reads would hand
                ''' back conditions that the flush removed from the query.
                ''' </summary>
                Public Sub WhereClauseReset()
                	
                    _Codigo_cger_W = Nothing
                    _Desc_cger_W = Nothing
                    _Anexos_Cger_W = Nothing
                    _AtInat_cger_W = Nothing
                    _UsrCad_cger_W = Nothing
                    _DataCad_cger_W = Nothing
                    _UsrAlt_cger_W = Nothing
                    _DataAlt_cger_W = Nothing
                    Me._entity.Query.FlushWhereParameters
                	
                End Sub
            
                ''' <summary>
                ''' The entity whose Query and QuerySource every registration in this clause uses.
                ''' It is set once by the constructor.
                ''' </summary>
                Private _entity As BusinessEntity
            End Class	

            ''' <summary>
            ''' One WhereClause per entity, created on first access with Me as its entity.
            ''' Conditions cached in it therefore survive between reads until WhereClauseReset is
            ''' called.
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
            ''' <summary>
            ''' Mirrors WhereClause for aggregates. It keeps cached per-column AggregateParameter
            ''' objects and a TearOff that adds a fresh one on every read, and AggregateClauseReset
            ''' clears both the cache and the query's aggregate list.
            ''' </summary>
            <ComVisible(False)> _
            Public Class AggregateClause

                Public Sub New(ByVal entity As BusinessEntity)
                    Me._entity = entity
                End Sub
        		
                Public ReadOnly Property TearOff As TearOffAggregateParameter
                    Get
                        If _tearOff Is Nothing Then
                            _tearOff = new TearOffAggregateParameter(Me)
                        End If

                        Return _tearOff
                    End Get
                End Property

                Private _tearOff As TearOffAggregateParameter

                <ComVisible(False)> _
                Public Class TearOffAggregateParameter

                    Public Sub New(ByVal clause As AggregateClause)
                        Me._clause = clause
                    End Sub
                	
                    Public ReadOnly Property Codigo_cger() As AggregateParameter
                        Get
                            ' Unlike the where tear-off, this registration passes no QuerySource.
                            ' Only the parameter itself goes to AddAggregateParameter, and a new
                            ' one is added on every read of the property.
                            Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_cger, Parameters.Codigo_cger)
                            Me._clause._entity.Query.AddAggregateParameter(where)
                            Return where
                        End Get
                    End Property

                    Public ReadOnly Property Desc_cger() As AggregateParameter
                        Get
                            Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Desc_cger, Parameters.Desc_cger)
                            Me._clause._entity.Query.AddAggregateParameter(where)
                            Return where
                        End Get
                    End Property

                    Public ReadOnly Property Anexos_Cger() As AggregateParameter
                        Get
                            Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_Cger, Parameters.Anexos_Cger)
                            Me._clause._entity.Query.AddAggregateParameter(where)
                            Return where
                        End Get
                    End Property

                    Public ReadOnly Property AtInat_cger() As AggregateParameter
                        Get
                            Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_cger, Parameters.AtInat_cger)
                            Me._clause._entity.Query.AddAggregateParameter(where)
                            Return where
                        End Get
                    End Property

                    Public ReadOnly Property UsrCad_cger() As AggregateParameter
                        Get
                            Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_cger, Parameters.UsrCad_cger)
                            Me._clause._entity.Query.AddAggregateParameter(where)
                            Return where
                        End Get
                    End Property

                    Public ReadOnly Property DataCad_cger() As AggregateParameter
                        Get
                            Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_cger, Parameters.DataCad_cger)
                            Me._clause._entity.Query.AddAggregateParameter(where)
                            Return where
                        End Get
                    End Property

                    Public ReadOnly Property UsrAlt_cger() As AggregateParameter
                        Get
                            Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_cger, Parameters.UsrAlt_cger)
                            Me._clause._entity.Query.AddAggregateParameter(where)
                            Return where
                        End Get
                    End Property

                    Public ReadOnly Property DataAlt_cger() As AggregateParameter
                        Get
                            Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_cger, Parameters.DataAlt_cger)
                            Me._clause._entity.Query.AddAggregateParameter(where)
                            Return where
                        End Get
                    End Property


                    Private _clause as AggregateClause
                End Class
                	
                ''' <summary>
                ''' Same lazy pattern as the where clause. The first read registers one aggregate
                ''' for the column through TearOff, and later reads reuse it until
                ''' AggregateClauseReset clears the cache.
                ''' </summary>
                Public ReadOnly Property Codigo_cger() As AggregateParameter 
                    Get
                        If _Codigo_cger_W is Nothing Then
                            _Codigo_cger_W = TearOff.Codigo_cger
                        End If
                        Return _Codigo_cger_W
                    End Get
                End Property

                Public ReadOnly Property Desc_cger() As AggregateParameter 
                    Get
                        If _Desc_cger_W is Nothing Then
                            _Desc_cger_W = TearOff.Desc_cger
                        End If
                        Return _Desc_cger_W
                    End Get
                End Property

                Public ReadOnly Property Anexos_Cger() As AggregateParameter 
                    Get
                        If _Anexos_Cger_W is Nothing Then
                            _Anexos_Cger_W = TearOff.Anexos_Cger
                        End If
                        Return _Anexos_Cger_W
                    End Get
                End Property

                Public ReadOnly Property AtInat_cger() As AggregateParameter 
                    Get
                        If _AtInat_cger_W is Nothing Then
                            _AtInat_cger_W = TearOff.AtInat_cger
                        End If
                        Return _AtInat_cger_W
                    End Get
                End Property

                Public ReadOnly Property UsrCad_cger() As AggregateParameter 
                    Get
                        If _UsrCad_cger_W is Nothing Then
                            _UsrCad_cger_W = TearOff.UsrCad_cger
                        End If
                        Return _UsrCad_cger_W
                    End Get
                End Property

                Public ReadOnly Property DataCad_cger() As AggregateParameter 
                    Get
                        If _DataCad_cger_W is Nothing Then
                            _DataCad_cger_W = TearOff.DataCad_cger
                        End If
                        Return _DataCad_cger_W
                    End Get
                End Property

                Public ReadOnly Property UsrAlt_cger() As AggregateParameter 
                    Get
                        If _UsrAlt_cger_W is Nothing Then
                            _UsrAlt_cger_W = TearOff.UsrAlt_cger
                        End If
                        Return _UsrAlt_cger_W
                    End Get
                End Property

                Public ReadOnly Property DataAlt_cger() As AggregateParameter 
                    Get
                        If _DataAlt_cger_W is Nothing Then
                            _DataAlt_cger_W = TearOff.DataAlt_cger
                        End If
                        Return _DataAlt_cger_W
                    End Get
                End Property

                Private _Codigo_cger_W As AggregateParameter = Nothing
                Private _Desc_cger_W As AggregateParameter = Nothing
                Private _Anexos_Cger_W As AggregateParameter = Nothing
                Private _AtInat_cger_W As AggregateParameter = Nothing
                Private _UsrCad_cger_W As AggregateParameter = Nothing
                Private _DataCad_cger_W As AggregateParameter = Nothing
                Private _UsrAlt_cger_W As AggregateParameter = Nothing
                Private _DataAlt_cger_W As AggregateParameter = Nothing

                ''' <summary>
                ''' Clears the eight cached aggregates and flushes the query's aggregate list in one
                ''' call, for the same reason WhereClauseReset does both: the cache and the query
                ''' must agree about which aggregates exist.
                ''' </summary>
                Public Sub AggregateClauseReset()
                	
                    _Codigo_cger_W = Nothing
                    _Desc_cger_W = Nothing
                    _Anexos_Cger_W = Nothing
                    _AtInat_cger_W = Nothing
                    _UsrCad_cger_W = Nothing
                    _DataCad_cger_W = Nothing
                    _UsrAlt_cger_W = Nothing
                    _DataAlt_cger_W = Nothing
                    Me._entity.Query.FlushAggregateParameters
                	
                End Sub
            
                Private _entity As BusinessEntity
            End Class	

            ''' <summary>
            ''' Created on first access and kept for the entity's lifetime, like Where, so
            ''' aggregates cached in it persist across reads.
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

        ''' <summary>
        ''' Exposes the ColumnNames constants as instance properties. ColumnNames is marked
        ''' ComVisible(False) and holds only constants, so this class, marked ComClass, is the route
        ''' by which COM callers read the names. Each getter returns its constant unchanged.
        ''' </summary>
        <ComClass()> _
        Public Class GruposDeObraColumnNames
    
            Public ReadOnly Property Codigo_cger() As String
                Get
                    Return _GruposDeObra.ColumnNames.Codigo_cger
                End Get
            End Property
    
            Public ReadOnly Property Desc_cger() As String
                Get
                    Return _GruposDeObra.ColumnNames.Desc_cger
                End Get
            End Property
    
            Public ReadOnly Property Anexos_Cger() As String
                Get
                    Return _GruposDeObra.ColumnNames.Anexos_Cger
                End Get
            End Property
    
            Public ReadOnly Property AtInat_cger() As String
                Get
                    Return _GruposDeObra.ColumnNames.AtInat_cger
                End Get
            End Property
    
            Public ReadOnly Property UsrCad_cger() As String
                Get
                    Return _GruposDeObra.ColumnNames.UsrCad_cger
                End Get
            End Property
    
            Public ReadOnly Property DataCad_cger() As String
                Get
                    Return _GruposDeObra.ColumnNames.DataCad_cger
                End Get
            End Property
    
            Public ReadOnly Property UsrAlt_cger() As String
                Get
                    Return _GruposDeObra.ColumnNames.UsrAlt_cger
                End Get
            End Property
    
            Public ReadOnly Property DataAlt_cger() As String
                Get
                    Return _GruposDeObra.ColumnNames.DataAlt_cger
                End Get
            End Property
    
        End Class
        
        ''' <summary>
        ''' Returns one GruposDeObraColumnNames per entity. It is created on the first call and kept
        ''' in un, so later calls return that same instance.
        ''' </summary>
        Public Function ColumnNamesCOM() As GruposDeObraColumnNames
            If un is nothing Then
                un = New GruposDeObraColumnNames()
            End If
            Return un
        End Function
        
        Private un As GruposDeObraColumnNames = Nothing
        
        ''' <summary>
        ''' QuerySource names the table for LoadAll, LoadByPrimaryKey, the three generated commands
        ''' and every where registration. It is therefore set here, before any of them can run.
        ''' </summary>
        Public Sub New() 
            Me.QuerySource = "GruposDeObra"
        End Sub
        
        ''' <summary>
        ''' Only forwards to the base. The Info overload further down calls MyBase.AddNew directly,
        ''' so an override of this method in a derived class is not run by that overload.
        ''' </summary>
        Public Overrides Sub AddNew()
            MyBase.AddNew()
        End Sub
        	
        ''' <summary>
        ''' Selects every column of every row from the table named by QuerySource and returns the
        ''' Boolean that LoadFromSql reports.
        ''' </summary>
        Public Function LoadAll() As Boolean
            Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
        End Function
        
        Public Overridable Function LoadByPrimaryKey(ByVal Codigo_cger As String) As Boolean
            Dim parametersArray As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()
            Dim sqlWherePrimaryKey As String = ""
            parametersArray.Add(Parameters.Codigo_cger, Codigo_cger)
            Dim sqlSelectFrom As String = CriaDeclaracaoParametros(parametersArray)
            ' sqlWherePrimaryKey is still empty at this point, so this line adds only the text up
            ' to and including WHERE. The key condition is fetched on the next line and appended
            ' when LoadFromSql is called.
            sqlSelectFrom += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlWherePrimaryKey
            sqlWherePrimaryKey = MyBase.GetWherePrimaryKey()
            Return MyBase.LoadFromSql(sqlSelectFrom + sqlWherePrimaryKey, parametersArray)
        End Function
    
        ''' <summary>
        ''' Column names used as keys for every get, set, null test and parameter in this file. Each
        ''' constant equals its parameter name in Parameters without the leading @. GetInsertCommand
        ''' and AddJoinCondition rely on this when they strip the @ to recover a column name.
        ''' </summary>
        <ComVisible(False)> _
        Public Class ColumnNames
            
            Public Const Codigo_cger As String = "Codigo_cger"
            Public Const Desc_cger As String = "Desc_cger"
            Public Const Anexos_Cger As String = "Anexos_Cger"
            Public Const AtInat_cger As String = "AtInat_cger"
            Public Const UsrCad_cger As String = "UsrCad_cger"
            Public Const DataCad_cger As String = "DataCad_cger"
            Public Const UsrAlt_cger As String = "UsrAlt_cger"
            Public Const DataAlt_cger As String = "DataAlt_cger"
            
        End Class

        Private Class MyFields

            Private _Codigo_cger As Field
            Private _Desc_cger As Field
            Private _Anexos_Cger As Field
            Private _AtInat_cger As Field
            Private _UsrCad_cger As Field
            Private _DataCad_cger As Field
            Private _UsrAlt_cger As Field
            Private _DataAlt_cger As Field

            Public Property Codigo_cger() As Field
                Get
                    Return _Codigo_cger
                End Get
                Set(ByVal Value As Field)
                    _Codigo_cger = Value
                End Set
            End Property

            Public Property Desc_cger() As Field
                Get
                    Return _Desc_cger
                End Get
                Set(ByVal Value As Field)
                    _Desc_cger = Value
                End Set
            End Property

            Public Property Anexos_Cger() As Field
                Get
                    Return _Anexos_Cger
                End Get
                Set(ByVal Value As Field)
                    _Anexos_Cger = Value
                End Set
            End Property

            Public Property AtInat_cger() As Field
                Get
                    Return _AtInat_cger
                End Get
                Set(ByVal Value As Field)
                    _AtInat_cger = Value
                End Set
            End Property

            Public Property UsrCad_cger() As Field
                Get
                    Return _UsrCad_cger
                End Get
                Set(ByVal Value As Field)
                    _UsrCad_cger = Value
                End Set
            End Property

            Public Property DataCad_cger() As Field
                Get
                    Return _DataCad_cger
                End Get
                Set(ByVal Value As Field)
                    _DataCad_cger = Value
                End Set
            End Property

            Public Property UsrAlt_cger() As Field
                Get
                    Return _UsrAlt_cger
                End Get
                Set(ByVal Value As Field)
                    _UsrAlt_cger = Value
                End Set
            End Property

            Public Property DataAlt_cger() As Field
                Get
                    Return _DataAlt_cger
                End Get
                Set(ByVal Value As Field)
                    _DataAlt_cger = Value
                End Set
            End Property

        End Class
    
        ''' <summary>
        ''' Wraps one JoinParameter from the Joins list and offers per-column join conditions on
        ''' this table. The conditions live in that JoinParameter's JoinConditions dictionary, so
        ''' every JoinClause built over the same JoinParameter sees them.
        ''' </summary>
        <ComVisible(False)> _
        Public Class JoinClause

            Public Sub New(ByVal JParameter As JoinParameter)
                Me._joinparameter = JParameter
            End Sub
            	
            ''' <summary>
            ''' Created once per JoinClause. It is given the JoinParameter itself rather than the
            ''' clause, because its properties only need the JoinConditions dictionary and
            ''' AddJoinCondition.
            ''' </summary>
            Public ReadOnly Property TearOff As TearOffJoinParameter
                Get
                    If _tearOff is Nothing Then
                        _tearOff = new TearOffJoinParameter(Me._joinparameter)
                    End If

                    Return _tearOff
                End Get
            End Property
            Private _tearOff As TearOffJoinParameter

            <ComVisible(False)> _
            Public Class TearOffJoinParameter

                Public Sub New(ByVal clause As JoinParameter)
                    Me._clause = clause
                End Sub
            		
                Public ReadOnly Property Codigo_cger() As JoinCondition
                    Get
                        Dim where As JoinCondition
                        ' Checks the dictionary for the column name first and returns the existing
                        ' entry if there is one. Otherwise it builds an equality condition tagged
                        ' with the table name GruposDeObra and adds it through AddJoinCondition.
                        ' Unlike the where tear-off, a read here does not always add something.
                        If _clause.JoinConditions.ContainsKey(ColumnNames.Codigo_cger) Then
                            where = _clause.JoinConditions(ColumnNames.Codigo_cger)
                        Else
                            where = New JoinCondition(ColumnNames.Codigo_cger, Parameters.Codigo_cger, "", WhereParameter.Operand.Equal, False, Nothing ,"GruposDeObra")
                            _clause.AddJoinCondition(where)
                        End If
                        
                        Return where
                    End Get
                End Property

                Public ReadOnly Property Desc_cger() As JoinCondition
                    Get
                        Dim where As JoinCondition
                        If _clause.JoinConditions.ContainsKey(ColumnNames.Desc_cger) Then
                            where = _clause.JoinConditions(ColumnNames.Desc_cger)
                        Else
                            where = New JoinCondition(ColumnNames.Desc_cger, Parameters.Desc_cger, "", WhereParameter.Operand.Equal, False, Nothing ,"GruposDeObra")
                            _clause.AddJoinCondition(where)
                        End If
                        
                        Return where
                    End Get
                End Property

                Public ReadOnly Property Anexos_Cger() As JoinCondition
                    Get
                        Dim where As JoinCondition
                        If _clause.JoinConditions.ContainsKey(ColumnNames.Anexos_Cger) Then
                            where = _clause.JoinConditions(ColumnNames.Anexos_Cger)
                        Else
                            where = New JoinCondition(ColumnNames.Anexos_Cger, Parameters.Anexos_Cger, "", WhereParameter.Operand.Equal, False, Nothing ,"GruposDeObra")
                            _clause.AddJoinCondition(where)
                        End If
                        
                        Return where
                    End Get
                End Property

                Public ReadOnly Property AtInat_cger() As JoinCondition
                    Get
                        Dim where As JoinCondition
                        If _clause.JoinConditions.ContainsKey(ColumnNames.AtInat_cger) Then
                            where = _clause.JoinConditions(ColumnNames.AtInat_cger)
                        Else
                            where = New JoinCondition(ColumnNames.AtInat_cger, Parameters.AtInat_cger, "", WhereParameter.Operand.Equal, False, Nothing ,"GruposDeObra")
                            _clause.AddJoinCondition(where)
                        End If
                        
                        Return where
                    End Get
                End Property

                Public ReadOnly Property UsrCad_cger() As JoinCondition
                    Get
                        Dim where As JoinCondition
                        If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_cger) Then
                            where = _clause.JoinConditions(ColumnNames.UsrCad_cger)
                        Else
                            where = New JoinCondition(ColumnNames.UsrCad_cger, Parameters.UsrCad_cger, "", WhereParameter.Operand.Equal, False, Nothing ,"GruposDeObra")
                            _clause.AddJoinCondition(where)
                        End If
                        
                        Return where
                    End Get
                End Property

                Public ReadOnly Property DataCad_cger() As JoinCondition
                    Get
                        Dim where As JoinCondition
                        If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_cger) Then
                            where = _clause.JoinConditions(ColumnNames.DataCad_cger)
                        Else
                            where = New JoinCondition(ColumnNames.DataCad_cger, Parameters.DataCad_cger, "", WhereParameter.Operand.Equal, False, Nothing ,"GruposDeObra")
                            _clause.AddJoinCondition(where)
                        End If
                        
                        Return where
                    End Get
                End Property

                Public ReadOnly Property UsrAlt_cger() As JoinCondition
                    Get
                        Dim where As JoinCondition
                        If _clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_cger) Then
                            where = _clause.JoinConditions(ColumnNames.UsrAlt_cger)
                        Else
                            where = New JoinCondition(ColumnNames.UsrAlt_cger, Parameters.UsrAlt_cger, "", WhereParameter.Operand.Equal, False, Nothing ,"GruposDeObra")
                            _clause.AddJoinCondition(where)
                        End If
                        
                        Return where
                    End Get
                End Property

                Public ReadOnly Property DataAlt_cger() As JoinCondition
                    Get
                        Dim where As JoinCondition
                        If _clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_cger) Then
                            where = _clause.JoinConditions(ColumnNames.DataAlt_cger)
                        Else
                            where = New JoinCondition(ColumnNames.DataAlt_cger, Parameters.DataAlt_cger, "", WhereParameter.Operand.Equal, False, Nothing ,"GruposDeObra")
                            _clause.AddJoinCondition(where)
                        End If
                        
                        Return where
                    End Get
                End Property


                ''' <summary>
                ''' The join whose condition dictionary every property of this tear-off reads and
                ''' extends.
                ''' </summary>
                Private _clause as JoinParameter
            End Class	
        		
    
            ''' <summary>
            ''' Asks the join to also return ColumnName from the joined table. ClearResultColumn
            ''' drops every such request at once.
            ''' </summary>
            Public Sub AddResultColumn(ByVal ColumnName As String)
                Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
            End Sub
        
            Public Sub ClearResultColumn()
                Me._joinparameter.ClearResultColumnFromJoinedTable()
            End Sub
        
            ''' <summary>
            ''' Protected, so only derived classes can call it. It clears the dictionary and the
            ''' eight cached conditions together. A later column read then builds and adds a new
            ''' condition instead of returning a cached one that the dictionary no longer holds.
            ''' </summary>
            Protected Sub ClearJoinConditions()
                Me._joinparameter.JoinConditions.Clear
                Me._Codigo_cger_J = Nothing
                Me._Desc_cger_J = Nothing
                Me._Anexos_Cger_J = Nothing
                Me._AtInat_cger_J = Nothing
                Me._UsrCad_cger_J = Nothing
                Me._DataCad_cger_J = Nothing
                Me._UsrAlt_cger_J = Nothing
                Me._DataAlt_cger_J = Nothing
            End Sub
        
            ''' <summary>
            ''' Joins on any given parameter rather than one of this table's named columns, and
            ''' reuses a condition already stored under the same key. The condition is created with
            ''' Nothing as its table name, whereas the per-column tear-off conditions carry
            ''' GruposDeObra. The operand defaults to Equal when the caller omits it.
            ''' </summary>
            Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
                Dim jc as JoinCondition
                Dim key As String
                ' The key tells the source table apart. With FromJoinClause Nothing and a
                ' parameter named @Codigo_cger, the key is Codigo_cger. With a clause whose
                ' JoinedAlias is A, it is [A].[Codigo_cger]. The same column from two tables
                ' therefore gives two distinct conditions.
                if FromJoinClause Is Nothing Then
                    'join with base table
                    key = ColumnParameter.Name.Replace("@", "")
                else
                    'join with previously joined table
                    key = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
                end if
                
                If Me._joinparameter.JoinConditions.ContainsKey(key) Then
                    jc = Me._joinparameter.JoinConditions(key)
                Else
                    jc = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
                    Me._joinparameter.AddJoinCondition(jc)
                End If
                
                Return jc
            End Function
        
            ''' <summary>
            ''' Cached per wrapper: the first read goes through TearOff, and later reads on this
            ''' JoinClause return the same object. JoinsProxy builds a new JoinClause on every
            ''' index, so this cache starts empty each time. The dictionary lookup in TearOff is
            ''' what keeps the condition single across wrappers.
            ''' </summary>
            Public ReadOnly Property Codigo_cger() As JoinCondition
                Get
                    if _Codigo_cger_J is Nothing then
                        _Codigo_cger_J = TearOff.Codigo_cger
                    End If
                    Return _Codigo_cger_J
                End Get
            End Property

            Public ReadOnly Property Desc_cger() As JoinCondition
                Get
                    if _Desc_cger_J is Nothing then
                        _Desc_cger_J = TearOff.Desc_cger
                    End If
                    Return _Desc_cger_J
                End Get
            End Property

            Public ReadOnly Property Anexos_Cger() As JoinCondition
                Get
                    if _Anexos_Cger_J is Nothing then
                        _Anexos_Cger_J = TearOff.Anexos_Cger
                    End If
                    Return _Anexos_Cger_J
                End Get
            End Property

            Public ReadOnly Property AtInat_cger() As JoinCondition
                Get
                    if _AtInat_cger_J is Nothing then
                        _AtInat_cger_J = TearOff.AtInat_cger
                    End If
                    Return _AtInat_cger_J
                End Get
            End Property

            Public ReadOnly Property UsrCad_cger() As JoinCondition
                Get
                    if _UsrCad_cger_J is Nothing then
                        _UsrCad_cger_J = TearOff.UsrCad_cger
                    End If
                    Return _UsrCad_cger_J
                End Get
            End Property

            Public ReadOnly Property DataCad_cger() As JoinCondition
                Get
                    if _DataCad_cger_J is Nothing then
                        _DataCad_cger_J = TearOff.DataCad_cger
                    End If
                    Return _DataCad_cger_J
                End Get
            End Property

            Public ReadOnly Property UsrAlt_cger() As JoinCondition
                Get
                    if _UsrAlt_cger_J is Nothing then
                        _UsrAlt_cger_J = TearOff.UsrAlt_cger
                    End If
                    Return _UsrAlt_cger_J
                End Get
            End Property

            Public ReadOnly Property DataAlt_cger() As JoinCondition
                Get
                    if _DataAlt_cger_J is Nothing then
                        _DataAlt_cger_J = TearOff.DataAlt_cger
                    End If
                    Return _DataAlt_cger_J
                End Get
            End Property

            Private _Codigo_cger_J As JoinCondition = Nothing
            Private _Desc_cger_J As JoinCondition = Nothing
            Private _Anexos_Cger_J As JoinCondition = Nothing
            Private _AtInat_cger_J As JoinCondition = Nothing
            Private _UsrCad_cger_J As JoinCondition = Nothing
            Private _DataCad_cger_J As JoinCondition = Nothing
            Private _UsrAlt_cger_J As JoinCondition = Nothing
            Private _DataAlt_cger_J As JoinCondition = Nothing

            ''' <summary>
            ''' The wrapped join. AddJoinCondition reads this field from another JoinClause to get
            ''' that join's alias, which is allowed because both are instances of the same class.
            ''' </summary>
            Private _joinparameter As JoinParameter

        End Class	

        ''' <summary>
        ''' The list of joins that the Joins property registers with the entity's Query. Its indexer
        ''' hands out JoinClause wrappers instead of raw join parameters.
        ''' </summary>
        <ComVisible(False)> _
        Public Class JoinsProxy
            Inherits ListJoinsParameter

            ''' <summary>
            ''' Returns Nothing for an alias that is not in the list, and a new JoinClause wrapper
            ''' on every call for one that is. Reading a column through a Nothing result raises a
            ''' NullReferenceException.
            ''' </summary>
            Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause 
                Get
                    if Me.Contains(JoinedAlias) Then
                        Return New JoinClause(MyBase.Item(JoinedAlias))
                    Else
                        Return Nothing
                    End If
                End Get
            End Property
        End Class


        ''' <summary>
        ''' Factory for the ADODB parameters of the eight columns. The names carry the @ prefix, the
        ''' VarChar ones carry the lengths 30, 50 and 8, and the TinyInt and DateTime ones pass 0 as
        ''' their size. Each property calls CriaADODBAParameter on every read and keeps no reference
        ''' of its own.
        ''' </summary>
        <ComVisible(False)> _
        Public Class Parameters
    
            Public Shared ReadOnly Property Codigo_cger() As Parameter
                Get
                    Return CriaADODBAParameter("@Codigo_cger", SqlDbType.VarChar, 30)
                End Get
            End Property

            Public Shared ReadOnly Property Desc_cger() As Parameter
                Get
                    Return CriaADODBAParameter("@Desc_cger", SqlDbType.VarChar, 50)
                End Get
            End Property

            Public Shared ReadOnly Property Anexos_Cger() As Parameter
                Get
                    Return CriaADODBAParameter("@Anexos_Cger", SqlDbType.TinyInt, 0)
                End Get
            End Property

            Public Shared ReadOnly Property AtInat_cger() As Parameter
                Get
                    Return CriaADODBAParameter("@AtInat_cger", SqlDbType.TinyInt, 0)
                End Get
            End Property

            Public Shared ReadOnly Property UsrCad_cger() As Parameter
                Get
                    Return CriaADODBAParameter("@UsrCad_cger", SqlDbType.VarChar, 8)
                End Get
            End Property

            Public Shared ReadOnly Property DataCad_cger() As Parameter
                Get
                    Return CriaADODBAParameter("@DataCad_cger", SqlDbType.DateTime, 0)
                End Get
            End Property

            Public Shared ReadOnly Property UsrAlt_cger() As Parameter
                Get
                    Return CriaADODBAParameter("@UsrAlt_cger", SqlDbType.VarChar, 8)
                End Get
            End Property

            Public Shared ReadOnly Property DataAlt_cger() As Parameter
                Get
                    Return CriaADODBAParameter("@DataAlt_cger", SqlDbType.DateTime, 0)
                End Get
            End Property

        End Class
    
        ''' <summary>
        ''' Typed accessors for the current row. Each one reads or writes the named column through
        ''' the base class, so it acts on whichever row the cursor is on. Moving the cursor with
        ''' Item or FindByPrimaryKey changes what these properties return.
        ''' </summary>
        Public Overridable Property Codigo_cger() As String
            Get
                Return MyBase.GetString(ColumnNames.Codigo_cger)
            End Get
            Set(ByVal Value As String)
                MyBase.SetString(ColumnNames.Codigo_cger, Value)
            End Set
        End Property

        Public Overridable Property Desc_cger() As String
            Get
                Return MyBase.GetString(ColumnNames.Desc_cger)
            End Get
            Set(ByVal Value As String)
                MyBase.SetString(ColumnNames.Desc_cger, Value)
            End Set
        End Property

        ''' <summary>
        ''' Byte matches the TinyInt parameter, so the value range is 0 to 255.
        ''' </summary>
        Public Overridable Property Anexos_Cger() As Byte
            Get
                Return MyBase.GetByte(ColumnNames.Anexos_Cger)
            End Get
            Set(ByVal Value As Byte)
                MyBase.SetByte(ColumnNames.Anexos_Cger, Value)
            End Set
        End Property

        Public Overridable Property AtInat_cger() As Byte
            Get
                Return MyBase.GetByte(ColumnNames.AtInat_cger)
            End Get
            Set(ByVal Value As Byte)
                MyBase.SetByte(ColumnNames.AtInat_cger, Value)
            End Set
        End Property

        Public Overridable Property UsrCad_cger() As String
            Get
                Return MyBase.GetString(ColumnNames.UsrCad_cger)
            End Get
            Set(ByVal Value As String)
                MyBase.SetString(ColumnNames.UsrCad_cger, Value)
            End Set
        End Property

        Public Overridable Property DataCad_cger() As DateTime
            Get
                Return MyBase.GetDateTime(ColumnNames.DataCad_cger)
            End Get
            Set(ByVal Value As DateTime)
                MyBase.SetDateTime(ColumnNames.DataCad_cger, Value)
            End Set
        End Property

        Public Overridable Property UsrAlt_cger() As String
            Get
                Return MyBase.GetString(ColumnNames.UsrAlt_cger)
            End Get
            Set(ByVal Value As String)
                MyBase.SetString(ColumnNames.UsrAlt_cger, Value)
            End Set
        End Property

        Public Overridable Property DataAlt_cger() As DateTime
            Get
                Return MyBase.GetDateTime(ColumnNames.DataAlt_cger)
            End Get
            Set(ByVal Value As DateTime)
                MyBase.SetDateTime(ColumnNames.DataAlt_cger, Value)
            End Set
        End Property

    #Region "String Property Convenience Methods"
        ''' <summary>
        ''' The s_ properties map database null to String.Empty and back. Example: setting
        ''' s_Codigo_cger to an empty string sets the column null, while X1 goes through
        ''' SetStringAsString and then the typed Codigo_cger setter. A null column reads back as an
        ''' empty string, so an empty string cannot be stored through these properties.
        ''' </summary>
        Public Overridable Property s_Codigo_cger() As String
            Get
                If Me.IsColumnNull(ColumnNames.Codigo_cger) Then
                    Return String.Empty
                End If
                Return MyBase.GetStringAsString(ColumnNames.Codigo_cger)
            End Get
            Set(ByVal Value As String)
                ' In Visual Basic, string equality treats Nothing as an empty string, so this test
                ' is also True for Nothing. Assigning Nothing therefore sets the column null, just
                ' as an empty string does.
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.Codigo_cger)
                Else
                    Me.Codigo_cger = MyBase.SetStringAsString(Value)
                End If
            End Set
        End Property
        
        Public Overridable Property s_Desc_cger() As String
            Get
                If Me.IsColumnNull(ColumnNames.Desc_cger) Then
                    Return String.Empty
                End If
                Return MyBase.GetStringAsString(ColumnNames.Desc_cger)
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.Desc_cger)
                Else
                    Me.Desc_cger = MyBase.SetStringAsString(Value)
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' For the TinyInt columns, non-empty text passes through SetByteAsString before it reaches
        ''' the Byte property. A non-null value is read back as text through GetByteAsString.
        ''' </summary>
        Public Overridable Property s_Anexos_Cger() As String
            Get
                If Me.IsColumnNull(ColumnNames.Anexos_Cger) Then
                    Return String.Empty
                End If
                Return MyBase.GetByteAsString(ColumnNames.Anexos_Cger)
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.Anexos_Cger)
                Else
                    Me.Anexos_Cger = MyBase.SetByteAsString(Value)
                End If
            End Set
        End Property
        
        Public Overridable Property s_AtInat_cger() As String
            Get
                If Me.IsColumnNull(ColumnNames.AtInat_cger) Then
                    Return String.Empty
                End If
                Return MyBase.GetByteAsString(ColumnNames.AtInat_cger)
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.AtInat_cger)
                Else
                    Me.AtInat_cger = MyBase.SetByteAsString(Value)
                End If
            End Set
        End Property
        
        Public Overridable Property s_UsrCad_cger() As String
            Get
                If Me.IsColumnNull(ColumnNames.UsrCad_cger) Then
                    Return String.Empty
                End If
                Return MyBase.GetStringAsString(ColumnNames.UsrCad_cger)
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.UsrCad_cger)
                Else
                    Me.UsrCad_cger = MyBase.SetStringAsString(Value)
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' For the DateTime columns, non-empty text passes through SetDateTimeAsString before it
        ''' reaches the typed setter. A non-null value is read back through GetDateTimeAsString.
        ''' </summary>
        Public Overridable Property s_DataCad_cger() As String
            Get
                If Me.IsColumnNull(ColumnNames.DataCad_cger) Then
                    Return String.Empty
                End If
                Return MyBase.GetDateTimeAsString(ColumnNames.DataCad_cger)
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.DataCad_cger)
                Else
                    Me.DataCad_cger = MyBase.SetDateTimeAsString(Value)
                End If
            End Set
        End Property
        
        Public Overridable Property s_UsrAlt_cger() As String
            Get
                If Me.IsColumnNull(ColumnNames.UsrAlt_cger) Then
                    Return String.Empty
                End If
                Return MyBase.GetStringAsString(ColumnNames.UsrAlt_cger)
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.UsrAlt_cger)
                Else
                    Me.UsrAlt_cger = MyBase.SetStringAsString(Value)
                End If
            End Set
        End Property
        
        Public Overridable Property s_DataAlt_cger() As String
            Get
                If Me.IsColumnNull(ColumnNames.DataAlt_cger) Then
                    Return String.Empty
                End If
                Return MyBase.GetDateTimeAsString(ColumnNames.DataAlt_cger)
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.DataAlt_cger)
                Else
                    Me.DataAlt_cger = MyBase.SetDateTimeAsString(Value)
                End If
            End Set
        End Property
        

    #End Region  


        ''' <summary>
        ''' Builds an INSERT that names every column, with one ? placeholder per parameter. ADO
        ''' binds positional placeholders in parameter order, so the column list and the values stay
        ''' paired only because both come from the same loop over the parameters that
        ''' CreateParameters appended.
        ''' </summary>
        Protected Overrides Function GetInsertCommand() As Command
            Dim cmd As Command = new CommandClass
            Dim campos, valores As StringBuilder
            campos = New StringBuilder
            valores = New StringBuilder
            
            cmd.CommandType = CommandTypeEnum.adCmdText

            CreateParameters(cmd)
            ' With the eight parameters, this loop yields [Codigo_cger],[Desc_cger], and so on up
            ' to [DataAlt_cger], plus eight ? marks, each list ending in a trailing comma.
            For Each param As Parameter In cmd.Parameters
                campos.Append("[")
                campos.Append(param.Name.Replace("@",""))
                campos.Append("],")
                valores.Append("?,")
            Next

            ' ToString(0, Length - 1) drops the trailing comma from both lists. CreateParameters
            ' always appends eight parameters, so neither builder is empty here and the length
            ' passed is never negative.
            cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, campos.ToString(0, campos.Length - 1), valores.ToString(0, valores.Length - 1))
            
            return cmd
        End Function
        
        ''' <summary>
        ''' Adds all eight parameters in the CreateParameters order and lets the base GetSQLUpdate
        ''' build the statement text from that parameter collection.
        ''' </summary>
        Protected Overrides Function GetUpdateCommand() As Command
            Dim cmd As Command = new CommandClass
            cmd.CommandType = CommandTypeEnum.adCmdText
            CreateParameters(cmd)
            cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

            return cmd
        End Function
        
        ''' <summary>
        ''' Binds only the key parameter, because GetPrimaryKeyFields lists Codigo_cger alone. The
        ''' declaration text from CriaDeclaracaoParametros comes first, and the DELETE with the
        ''' GetWherePrimaryKey condition follows it.
        ''' </summary>
        Protected Overrides Function GetDeleteCommand() As Command
            Dim campos As StringBuilder
            campos = New StringBuilder
            Dim cmd As Command = new CommandClass
            cmd.CommandType = CommandTypeEnum.adCmdText
            cmd.Parameters.Append(Parameters.Codigo_cger)
            cmd.CommandText = CriaDeclaracaoParametros(cmd)
            cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey

            return cmd
        End Function
        
        ''' <summary>
        ''' Fixes the order of all eight parameters for the insert and update commands. Reordering,
        ''' adding or removing one here changes the INSERT column list along with it.
        ''' </summary>
        Private Sub CreateParameters(ByVal cmd As Command)
            cmd.Parameters.Append(Parameters.Codigo_cger)
            cmd.Parameters.Append(Parameters.Desc_cger)
            cmd.Parameters.Append(Parameters.Anexos_Cger)
            cmd.Parameters.Append(Parameters.AtInat_cger)
            cmd.Parameters.Append(Parameters.UsrCad_cger)
            cmd.Parameters.Append(Parameters.DataCad_cger)
            cmd.Parameters.Append(Parameters.UsrAlt_cger)
            cmd.Parameters.Append(Parameters.DataAlt_cger)
            
        End Sub
        
        ''' <summary>
        ''' The primary key is the single column Codigo_cger, and the base class receives it through
        ''' this override.
        ''' </summary>
        Protected Overrides Function GetPrimaryKeyFields() As String()
            Return New String() {ColumnNames.Codigo_cger}
        End Function
        
        ''' <summary>
        ''' Positions the cursor by stepping from the first row, since the recordset has no direct
        ''' index access. An Index of zero or less stays on the first row. An Index of RowCount or
        ''' more makes RowCount - 1 moves, which leaves the cursor on the last row. For example,
        ''' with 5 rows, Item(3) rewinds and makes 3 moves, landing on the fourth row.
        ''' </summary>
        Public Sub Item(ByVal Index As Integer)
            Dim i As Integer
            If Index >= MyBase.RowCount Then
                MyBase.Rewind()
                ' With zero rows, any Index of zero or more takes this branch. The loop then runs
                ' from 0 To -2, makes no moves, and leaves the cursor where Rewind put it.
                For i = 0 To MyBase.RowCount - 2
                    MyBase.MoveNext()
                Next
            Else
                If Index <= 0 Then
                    MyBase.Rewind()
                Else
                    MyBase.Rewind()
                    For i = 0 To Index - 1
                        MyBase.MoveNext()
                    Next
                End If
            End If
        End Sub
        	
        ''' <summary>
        ''' Created on first access and handed to Query.SetJoins once, so the query and this
        ''' property share one list. Later reads return the same list without registering it again.
        ''' </summary>
        Public ReadOnly Property Joins() As JoinsProxy
            Get
                If _joins Is Nothing Then
                    _joins = New JoinsProxy()
                    Me.Query.SetJoins(_joins)
                End If
                
                Return _joins
            End Get
        End Property
        
        Private _joins As JoinsProxy = Nothing


        ''' <summary>
        ''' Runs the not-null checks and lets any exception through unchanged. Throw without an
        ''' argument keeps the original stack trace.
        ''' </summary>
        Private Sub ValidaDados(objGruposDeObraInfo as GruposDeObraInfo)
            Try    
                ValidaDadosNotNull(objGruposDeObraInfo)
            Catch ex as Exception
                Throw
            End Try
        End Sub
        
        Private Sub ValidaDELETE(Codigo_cger as String)
            
        End Sub
        
        ''' <summary>
        ''' Collects the name of every missing required value and throws once with the whole list,
        ''' so a caller sees all the gaps together. Only Codigo_cger, Desc_cger, UsrCad_cger and
        ''' DataCad_cger are checked, so the other four columns may be null. Example: an info with
        ''' no Codigo_cger and an unset DataCad_cger yields Codigo_cger,DataCad_cger, with a
        ''' trailing comma.
        ''' </summary>
        Private Sub ValidaDadosNotNull(objGruposDeObraInfo as GruposDeObraInfo)    
            Dim StrNotNull As String
            StrNotNull = ""
            
            Try
                
                ' The string checks test only for Nothing, so an empty string passes them.
                If objGruposDeObraInfo.Codigo_cger Is nothing Then
                    StrNotNull = StrNotNull + "Codigo_cger,"
                End If
                
                If objGruposDeObraInfo.Desc_cger Is nothing Then
                    StrNotNull = StrNotNull + "Desc_cger,"
                End If
                
                If objGruposDeObraInfo.UsrCad_cger Is nothing Then
                    StrNotNull = StrNotNull + "UsrCad_cger,"
                End If
                
                ' A date literal with no date part is midnight on 1 January of year 1, which is
                ' the default DateTime value. This test therefore catches a DataCad_cger that was
                ' never assigned, while midnight on any later day passes.
                If objGruposDeObraInfo.DataCad_cger = #12:00:00 AM# Then
                    StrNotNull = StrNotNull + "DataCad_cger,"
                End If
                
            
                ' A non-empty list means at least one field was missing. The exception receives an
                ' empty first argument and the list as its second.
                If StrNotNull <> "" Then
                    Throw New ExceptionValoresInvalidos("", StrNotNull)
                End If
    
            Catch ex as Exception
                throw
            End Try
        End Sub
        
        
        ''' <summary>
        ''' Works as an in-memory upsert. After validation, if rows are loaded, it positions on the
        ''' row with the same key and overwrites it. It adds a new row only when no row matches or
        ''' nothing is loaded. A validation failure throws before any row is touched.
        ''' </summary>
        Public Overloads Sub AddNew(ByVal objGruposDeObraInfo as GruposDeObraInfo)
            Try    
                ValidaDados(objGruposDeObraInfo)     
                        
                If Me.RowCount <> 0 Then
                
                    ' FindByPrimaryKey moves the cursor, so when a match is found the assignments
                    ' below overwrite that existing row. EOF after the search means there was no
                    ' match, and a new row is added instead.
                    Me.FindByPrimaryKey(objGruposDeObraInfo)
                    If Me.DefaultView.EOF Then
                        MyBase.AddNew()
                    End If
                Else
                    MyBase.AddNew()
                End If
                
                ' Required columns are copied directly. Optional ones go through IsColumnNull on
                ' the source, so a null there becomes a null column here rather than the
                ' property's default value.
                Me.Codigo_cger = objGruposDeObraInfo.Codigo_cger 
                
                Me.Desc_cger = objGruposDeObraInfo.Desc_cger 
                
                If objGruposDeObraInfo.IsColumnNull(objGruposDeObraInfo.ColumnNames().Anexos_Cger) Then
                    me.SetColumnNull(objGruposDeObraInfo.ColumnNames().Anexos_Cger)
                Else
                    Me.Anexos_Cger = objGruposDeObraInfo.Anexos_Cger
                End If
                If objGruposDeObraInfo.IsColumnNull(objGruposDeObraInfo.ColumnNames().AtInat_cger) Then
                    me.SetColumnNull(objGruposDeObraInfo.ColumnNames().AtInat_cger)
                Else
                    Me.AtInat_cger = objGruposDeObraInfo.AtInat_cger
                End If
                
                Me.UsrCad_cger = objGruposDeObraInfo.UsrCad_cger 
                
                Me.DataCad_cger = objGruposDeObraInfo.DataCad_cger 
                
                If objGruposDeObraInfo.IsColumnNull(objGruposDeObraInfo.ColumnNames().UsrAlt_cger) Then
                    me.SetColumnNull(objGruposDeObraInfo.ColumnNames().UsrAlt_cger)
                Else
                    Me.UsrAlt_cger = objGruposDeObraInfo.UsrAlt_cger
                End If
                If objGruposDeObraInfo.IsColumnNull(objGruposDeObraInfo.ColumnNames().DataAlt_cger) Then
                    me.SetColumnNull(objGruposDeObraInfo.ColumnNames().DataAlt_cger)
                Else
                    Me.DataAlt_cger = objGruposDeObraInfo.DataAlt_cger
                End If
                            
            Catch ex as Exception
                throw    
            End Try
        End Sub
        
        ''' <summary>
        ''' Validates first, then hands the info to the base Insert. A validation failure throws
        ''' before the base class is reached.
        ''' </summary>
        Public Overloads Sub Insert(ByVal objGruposDeObraInfo as GruposDeObraInfo)
            Try    
                ValidaDados(objGruposDeObraInfo)                
                MyBase.Insert(objGruposDeObraInfo)
               
            Catch ex as Exception
                Throw    
            End Try
        End Sub
        
        ''' <summary>
        ''' Same order as Insert: ValidaDados must pass before the base Alter receives the object.
        ''' </summary>
        Public Overloads Sub Alter(ByVal objGruposDeObraInfo as GruposDeObraInfo)
            Try     
                ValidaDados(objGruposDeObraInfo)
                MyBase.Alter(objGruposDeObraInfo)
            
            Catch ex as Exception
                Throw     
            End Try
        End Sub
        
        ''' <summary>
        ''' Builds an info that carries only the key and delegates to the Info overload, so both
        ''' overloads share one path. ValidaDados is not run on this path, so the unset required
        ''' fields on this info do not raise an error.
        ''' </summary>
        Public Overloads Sub Delete(ByVal Codigo_cger as String)
            Try    
                ValidaDELETE(Codigo_cger)        
                Dim Info As GruposDeObraInfo
                Info = New GruposDeObraInfo()
                
                info.Codigo_cger = Codigo_cger
                Delete(Info)
                 
            Catch ex as Exception
                Throw
            End Try
        End Sub
        
        ''' <summary>
        ''' Deletes through the base class first. Then, if a recordset is loaded, it also removes
        ''' the same row from it, so the loaded rows no longer include the deleted one.
        ''' </summary>
        Public Overloads Sub Delete(ByVal objGruposDeObraInfo as GruposDeObraInfo)
            Dim objGruposDeObra as GruposDeObra
            
            objGruposDeObra = New GruposDeObra
            
            Try    
    
                ValidaDELETE(objGruposDeObraInfo.Codigo_cger)
        
                MyBase.Delete(objGruposDeObraInfo)
                
                    
                If Me.RowCount <> 0 Then
                
                    ' Saves the cursor position and the filter because FindByPrimaryKey moves the
                    ' cursor. RestaurarPosicaoFiltro puts both back after the removal, whether or
                    ' not a matching row was found.
                    Me.ArmazenarPosicaoEFiltro()
                    
                    Dim collection As GruposDeObraInfo
                    collection = New GruposDeObraInfo
                    collection.Codigo_cger = objGruposDeObraInfo.Codigo_cger
                    MyBase.FindByPrimaryKey(collection)
                    
                    ' Not EOF means the key was found. The current row is deleted from the view,
                    ' and the change is accepted for that row only through adAffectCurrent.
                    If Not Me.DefaultView.EOF Then
                    
                        Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                        Me.AcceptChanges(AffectEnum.adAffectCurrent) 
                    
                    End If
                    
                    Me.RestaurarPosicaoFiltro()

                End If
                
            Catch ex as Exception
                Throw
            End Try
        End Sub
        
        ''' <summary>
        ''' Copies the current row into a new info object. Required columns are always copied, and
        ''' the four optional ones only when they are not null. A null column leaves the info's own
        ''' default for that field.
        ''' </summary>
        Public Function GetInfoData() As GruposDeObraInfo
            Dim info As GruposDeObraInfo = New GruposDeObraInfo
            
            ' The body is skipped when BOF or EOF is true, meaning the recordset has no current
            ' row. In that case the returned info keeps all its defaults.
            If not Me.DefaultView.EOF AndAlso not Me.DefaultView.BOF Then
            
                info.Codigo_cger = Me.Codigo_cger
                
                info.Desc_cger = Me.Desc_cger
                
                If Not MyBase.IsColumnNull("Anexos_Cger") Then
                    info.Anexos_Cger = Me.Anexos_Cger
                End If
                If Not MyBase.IsColumnNull("AtInat_cger") Then
                    info.AtInat_cger = Me.AtInat_cger
                End If
                
                info.UsrCad_cger = Me.UsrCad_cger
                
                info.DataCad_cger = Me.DataCad_cger
                
                If Not MyBase.IsColumnNull("UsrAlt_cger") Then
                    info.UsrAlt_cger = Me.UsrAlt_cger
                End If
                If Not MyBase.IsColumnNull("DataAlt_cger") Then
                    info.DataAlt_cger = Me.DataAlt_cger
                End If
    
            End If

            Return info
            
        End Function

End Class
