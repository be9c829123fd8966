''' <summary>
''' Maps one table, named by QuerySource as "Divulgacao", onto a row-based SqlClientEntity, with
''' typed and string properties for its five columns. Those properties read and write the current
''' row through the base class. Where, Aggregate and Joins hand out clause builders whose column
''' properties register parameters or conditions on the shared Query object. This class builds the
''' INSERT and DELETE text itself and gets the UPDATE text from the base. The CRUD methods check a
''' DivulgacaoInfo, then call the base operations and, on delete, also drop the matching row from
''' the loaded view.
''' </summary>
Public MustInherit Class _Divulgacao
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' One Field slot per column. Every typed property passes its slot together with the column
    ''' name to getField on each read and write.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Both clause builders are created on first use by Where and Aggregate, so each entity keeps a
    ''' single builder and its cache of parameters.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality WHERE filters on this entity's Query. It works with parameters over the same
    ''' column names that the typed properties use.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

#Region "TearOff's"
        ''' <summary>
        ''' Each property read here makes and registers a new parameter, so reading Cod_dvg twice
        ''' adds two filters on that column. Use it when a column needs more than one condition.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Cod_dvg() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Cod_dvg, Parameters.Cod_dvg, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_dvg() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Descr_dvg, Parameters.Descr_dvg, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Login_dvg() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Login_dvg, Parameters.Login_dvg, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtCad_dvg() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DtCad_dvg, Parameters.DtCad_dvg, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_dvg() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.AtInat_dvg, Parameters.AtInat_dvg, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Gives the tear-off access to the clause's private _entity and, through it, to the
            ''' Query the filters are added to.
            ''' </summary>
            Private _clause as WhereClause
        End Class
#End Region	

        ''' <summary>
        ''' Unlike the tear-off, this property caches the first parameter it registers. Repeated
        ''' reads of Where.Cod_dvg therefore return and configure one filter rather than stacking
        ''' new ones.
        ''' </summary>
        Public ReadOnly Property Cod_dvg() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _Cod_dvg_W Is Nothing Then
                    _Cod_dvg_W = TearOff.Cod_dvg
                End If
                Return _Cod_dvg_W
            End Get
        End Property

        Public ReadOnly Property Descr_dvg() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _Descr_dvg_W Is Nothing Then
                    _Descr_dvg_W = TearOff.Descr_dvg
                End If
                Return _Descr_dvg_W
            End Get
        End Property

        Public ReadOnly Property Login_dvg() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _Login_dvg_W Is Nothing Then
                    _Login_dvg_W = TearOff.Login_dvg
                End If
                Return _Login_dvg_W
            End Get
        End Property

        Public ReadOnly Property DtCad_dvg() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _DtCad_dvg_W Is Nothing Then
                    _DtCad_dvg_W = TearOff.DtCad_dvg
                End If
                Return _DtCad_dvg_W
            End Get
        End Property

        Public ReadOnly Property AtInat_dvg() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _AtInat_dvg_W Is Nothing Then
                    _AtInat_dvg_W = TearOff.AtInat_dvg
                End If
                Return _AtInat_dvg_W
            End Get
        End Property

		''' <summary>
		''' The caches behind the properties above. Nothing means no filter has been registered for
		''' that column since the last reset.
		''' </summary>
		Private _Cod_dvg_W as Talledex.UAU.DAL.WhereParameter 		 = Nothing
		Private _Descr_dvg_W as Talledex.UAU.DAL.WhereParameter 		 = Nothing
		Private _Login_dvg_W as Talledex.UAU.DAL.WhereParameter 		 = Nothing
		Private _DtCad_dvg_W as Talledex.UAU.DAL.WhereParameter 		 = Nothing
		Private _AtInat_dvg_W as Talledex.UAU.DAL.WhereParameter 		 = Nothing

        ''' <summary>
        ''' Clears the caches and the Query's where parameters together. If only the query were
        ''' flushed, a cached property would keep returning a parameter that is no longer part of
        ''' the query.
        ''' </summary>
        Public Sub WhereClauseReset()

		_Cod_dvg_W = Nothing
		_Descr_dvg_W = Nothing
		_Login_dvg_W = Nothing
		_DtCad_dvg_W = Nothing
		_AtInat_dvg_W = Nothing
			Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Private _entity as Talledex.UAU.DAL.BusinessEntity 
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' The entity whose Query receives the parameters. Where passes the owning entity in here.
        ''' </summary>
        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub
        
        
        ''' <summary>
        ''' Created lazily and reused, so every cached property and every direct TearOff call goes
        ''' through the same helper bound to this clause.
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
    ''' Lazily creates the single WhereClause bound to this entity. Filters added through it persist
    ''' until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Works like WhereClause but for aggregate columns. Its parameters go to
    ''' Query.AddAggregateParameter, which takes no QuerySource.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Every property read builds a new AggregateParameter for the column and registers it.
        ''' Reading the same property twice adds two aggregates on that column.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Cod_dvg() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Cod_dvg, Parameters.Cod_dvg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_dvg() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Descr_dvg, Parameters.Descr_dvg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Login_dvg() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Login_dvg, Parameters.Login_dvg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtCad_dvg() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DtCad_dvg, Parameters.DtCad_dvg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_dvg() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.AtInat_dvg, Parameters.AtInat_dvg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause as AggregateClause
        End Class
#End Region	

        ''' <summary>
        ''' Caches the first aggregate registered for the column, so later reads return that same
        ''' parameter until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Cod_dvg() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Cod_dvg_W Is Nothing Then
                    _Cod_dvg_W = TearOff.Cod_dvg
                End If
                Return _Cod_dvg_W
            End Get
        End Property

        Public ReadOnly Property Descr_dvg() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Descr_dvg_W Is Nothing Then
                    _Descr_dvg_W = TearOff.Descr_dvg
                End If
                Return _Descr_dvg_W
            End Get
        End Property

        Public ReadOnly Property Login_dvg() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Login_dvg_W Is Nothing Then
                    _Login_dvg_W = TearOff.Login_dvg
                End If
                Return _Login_dvg_W
            End Get
        End Property

        Public ReadOnly Property DtCad_dvg() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _DtCad_dvg_W Is Nothing Then
                    _DtCad_dvg_W = TearOff.DtCad_dvg
                End If
                Return _DtCad_dvg_W
            End Get
        End Property

        Public ReadOnly Property AtInat_dvg() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _AtInat_dvg_W Is Nothing Then
                    _AtInat_dvg_W = TearOff.AtInat_dvg
                End If
                Return _AtInat_dvg_W
            End Get
        End Property

		Private _Cod_dvg_W as Talledex.UAU.DAL.AggregateParameter         = Nothing
		Private _Descr_dvg_W as Talledex.UAU.DAL.AggregateParameter         = Nothing
		Private _Login_dvg_W as Talledex.UAU.DAL.AggregateParameter         = Nothing
		Private _DtCad_dvg_W as Talledex.UAU.DAL.AggregateParameter         = Nothing
		Private _AtInat_dvg_W as Talledex.UAU.DAL.AggregateParameter         = Nothing

        ''' <summary>
        ''' Resets the cached aggregates and flushes the Query's aggregate list. This keeps the
        ''' cache and the query consistent with each other.
        ''' </summary>
        Public Sub AggregateClauseReset()

		_Cod_dvg_W = Nothing
		_Descr_dvg_W = Nothing
		_Login_dvg_W = Nothing
		_DtCad_dvg_W = Nothing
		_AtInat_dvg_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _entity as Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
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
    End Class	

    ''' <summary>
    ''' Lazily creates one AggregateClause per entity, bound to this entity's Query.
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

#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter from Joins and exposes this table's columns as join conditions on
    ''' it. The conditions are stored in the JoinParameter itself, not in this wrapper.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class JoinClause

#Region "JoinClause JoinParameter TearOff's"
        ''' <summary>
        ''' Looks conditions up by column name in the JoinParameter's JoinConditions. A column
        ''' therefore gets at most one condition here, and later reads return the one already
        ''' stored.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public class TearOffJoinParameter

            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Cod_dvg() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    ' Reuses an existing condition for this column so repeated reads, even through
                    ' different JoinClause wrappers, never add a second condition under the same
                    ' key.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Cod_dvg) then
                        where = Me._clause.JoinConditions(ColumnNames.Cod_dvg) 
                    else
                        ' New conditions default to Equal, and "Divulgacao" is passed as the last
                        ' argument. AddJoinCondition below passes Nothing in that position
                        ' instead.
                        where = new Talledex.UAU.DAL.JoinCondition(ColumnNames.Cod_dvg, Parameters.Cod_dvg, "",Talledex.UAU.DAL.WhereParameter.Operand.Equal , false,nothing,"Divulgacao")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_dvg() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Descr_dvg) then
                        where = Me._clause.JoinConditions(ColumnNames.Descr_dvg) 
                    else
                        where = new Talledex.UAU.DAL.JoinCondition(ColumnNames.Descr_dvg, Parameters.Descr_dvg, "",Talledex.UAU.DAL.WhereParameter.Operand.Equal , false,nothing,"Divulgacao")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Login_dvg() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Login_dvg) then
                        where = Me._clause.JoinConditions(ColumnNames.Login_dvg) 
                    else
                        where = new Talledex.UAU.DAL.JoinCondition(ColumnNames.Login_dvg, Parameters.Login_dvg, "",Talledex.UAU.DAL.WhereParameter.Operand.Equal , false,nothing,"Divulgacao")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DtCad_dvg() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DtCad_dvg) then
                        where = Me._clause.JoinConditions(ColumnNames.DtCad_dvg) 
                    else
                        where = new Talledex.UAU.DAL.JoinCondition(ColumnNames.DtCad_dvg, Parameters.DtCad_dvg, "",Talledex.UAU.DAL.WhereParameter.Operand.Equal , false,nothing,"Divulgacao")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_dvg() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.AtInat_dvg) then
                        where = Me._clause.JoinConditions(ColumnNames.AtInat_dvg) 
                    else
                        where = new Talledex.UAU.DAL.JoinCondition(ColumnNames.AtInat_dvg, Parameters.AtInat_dvg, "",Talledex.UAU.DAL.WhereParameter.Operand.Equal , false,nothing,"Divulgacao")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

        Private _clause as Talledex.UAU.DAL.JoinParameter 

        End Class
#End Region	

        ''' <summary>
        ''' Adds or clears columns from the joined table in the result set. It only forwards to the
        ''' wrapped JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
    
        ''' <summary>
        ''' Empties the JoinParameter's conditions and the cached properties together. Otherwise the
        ''' cache would return conditions that are no longer in the dictionary.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Cod_dvg_J = Nothing
            Me._Descr_dvg_J = Nothing
            Me._Login_dvg_J = Nothing
            Me._DtCad_dvg_J = Nothing
            Me._AtInat_dvg_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause,ByVal ColumnParameter As UAUADODB.Parameter, _
                                         Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal ) As Talledex.UAU.DAL.JoinCondition

            Dim columnName As String
            Dim condition As Talledex.UAU.DAL.JoinCondition
            
            If FromJoinClause Is Nothing Then
               'Join with the joined table
               columnName = ColumnParameter.Name.Replace("@", "")
            Else
                'Join with another Join table.
                columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If
            
            ' If a condition already exists under the derived name, it is returned as is and the
            ' Operand argument of this call is ignored.
            If Me._joinparameter.JoinConditions.ContainsKey(columnName ) Then
                condition = Me._joinparameter.JoinConditions(columnName)
            Else
                condition = new Talledex.UAU.DAL.JoinCondition(columnName,ColumnParameter, "", Operand, False, Nothing, Nothing) 
                Me._joinparameter.AddJoinCondition(condition)
            End If
            
            Return condition
        End Function

        ''' <summary>
        ''' Caches the condition from TearOff. Because JoinsProxy.Item makes a new JoinClause on
        ''' each access, this cache only lasts as long as the wrapper the caller holds.
        ''' </summary>
        Public ReadOnly Property Cod_dvg() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Cod_dvg_J Is Nothing Then
                    _Cod_dvg_J = TearOff.Cod_dvg
                End If
                Return _Cod_dvg_J
            End Get
        End Property

        Public ReadOnly Property Descr_dvg() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Descr_dvg_J Is Nothing Then
                    _Descr_dvg_J = TearOff.Descr_dvg
                End If
                Return _Descr_dvg_J
            End Get
        End Property

        Public ReadOnly Property Login_dvg() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Login_dvg_J Is Nothing Then
                    _Login_dvg_J = TearOff.Login_dvg
                End If
                Return _Login_dvg_J
            End Get
        End Property

        Public ReadOnly Property DtCad_dvg() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DtCad_dvg_J Is Nothing Then
                    _DtCad_dvg_J = TearOff.DtCad_dvg
                End If
                Return _DtCad_dvg_J
            End Get
        End Property

        Public ReadOnly Property AtInat_dvg() As Talledex.UAU.DAL.JoinCondition
            Get
                If _AtInat_dvg_J Is Nothing Then
                    _AtInat_dvg_J = TearOff.AtInat_dvg
                End If
                Return _AtInat_dvg_J
            End Get
        End Property

		Private _Cod_dvg_J as Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Descr_dvg_J as Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Login_dvg_J as Talledex.UAU.DAL.JoinCondition = Nothing
		Private _DtCad_dvg_J as Talledex.UAU.DAL.JoinCondition = Nothing
		Private _AtInat_dvg_J as Talledex.UAU.DAL.JoinCondition = Nothing

		''' <summary>
		''' The JoinParameter being configured. The tear-off is built over this same object, so both
		''' see one JoinConditions dictionary.
		''' </summary>
		Private _joinparameter as Talledex.UAU.DAL.JoinParameter
        Private _tearOff As TearOffJoinParameter

        Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
            Me._joinparameter = JParameter
        End Sub
        
        
        ''' <summary>
        ''' Created once per wrapper, over the wrapped JoinParameter rather than over this
        ''' JoinClause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get

        End Property

    End Class	

    ''' <summary>
    ''' Join list that is registered with Query by the Joins property. Its indexer returns
    ''' JoinClause wrappers instead of raw JoinParameters.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class JoinsProxy

        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
    
        ''' <summary>
        ''' Returns Nothing for an alias that is not in the list, so callers must check before use.
        ''' Each successful lookup makes a fresh wrapper over the stored JoinParameter.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause

            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return new JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class	

#End Region	

    Public Sub New()
        MyBase.New()
        ' QuerySource holds the table name used by LoadAll, LoadByPrimaryKey, the INSERT and
        ' DELETE text and the where parameters.
        MyBase.QuerySource = "Divulgacao"
    End Sub
    
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub
    
    ''' <summary>
    ''' Loads every row of the table with no parameters, which is why the list is left as Nothing.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim listParameters As  System.Collections.Specialized.ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + MyBase.QuerySource, listParameters, UAUADODB.CommandTypeEnum.adCmdText)
    End Function
    
    Public Overridable Function LoadByPrimaryKey( _
        ByVal Cod_dvg as short) As Boolean

        Dim listParameters As  System.Collections.Specialized.ListDictionary = new System.Collections.Specialized.ListDictionary()
        Dim pkItems As String = ""
        listParameters.Add(Parameters.Cod_dvg, Cod_dvg)
        
        ' Starts the SQL text with the parameter declarations produced from listParameters. The
        ' SELECT and the key condition are appended after them.
        Dim sqlparam As string = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(listParameters)
        
        ' pkItems is still empty at this point, so this text ends with "WHERE ". The key condition
        ' is appended once pkItems is filled on the next line.
        sqlparam += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + pkItems
        ' The base supplies the key condition text. It is concatenated after sqlparam in the
        ' LoadFromSql call.
        pkItems = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sqlparam + pkItems, listParameters, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Cached instance of the COM-visible column-name class, created on the first ColumnNamesCOM
    ''' call and returned on every later call.
    ''' </summary>
    Private pt As DivulgacaoColumnNames
    Public Function ColumnNamesCOM() As DivulgacaoColumnNames
        If pt Is Nothing Then
            pt = new DivulgacaoColumnNames
        End If
        Return pt
    End Function
			
#Region "Properties"
    
    ''' <summary>
    ''' Typed accessors for the current row. Each get and set goes through the base Get/Set helper
    ''' for the column type, with the cached field slot and the column name.
    ''' </summary>
    Public overridable Property Cod_dvg As System.Int16
        Get
            Return MyBase.GetShort( MyBase.getField(fields.Cod_dvg,"Cod_dvg"))
        End Get
        Set(ByVal Value As System.Int16)
            MyBase.SetShort(MyBase.getField(fields.Cod_dvg,"Cod_dvg") , Value )
        End Set
    End Property

    Public overridable Property Descr_dvg As System.String
        Get
            Return MyBase.GetString( MyBase.getField(fields.Descr_dvg,"Descr_dvg"))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.getField(fields.Descr_dvg,"Descr_dvg") , Value )
        End Set
    End Property

    Public overridable Property Login_dvg As System.String
        Get
            Return MyBase.GetString( MyBase.getField(fields.Login_dvg,"Login_dvg"))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.getField(fields.Login_dvg,"Login_dvg") , Value )
        End Set
    End Property

    Public overridable Property DtCad_dvg As System.DateTime
        Get
            Return MyBase.GetDateTime( MyBase.getField(fields.DtCad_dvg,"DtCad_dvg"))
        End Get
        Set(ByVal Value As System.DateTime)
            MyBase.SetDateTime(MyBase.getField(fields.DtCad_dvg,"DtCad_dvg") , Value )
        End Set
    End Property

    Public overridable Property AtInat_dvg As System.Byte
        Get
            Return MyBase.GetByte( MyBase.getField(fields.AtInat_dvg,"AtInat_dvg"))
        End Get
        Set(ByVal Value As System.Byte)
            MyBase.SetByte(MyBase.getField(fields.AtInat_dvg,"AtInat_dvg") , Value )
        End Set
    End Property


    ''' <summary>
    ''' String view of Cod_dvg. A null column reads as String.Empty, and setting String.Empty stores
    ''' null, so an empty string and null round-trip to each other.
    ''' </summary>
    Public overridable Property s_Cod_dvg As String
        Get
            If IsColumnNull("Cod_dvg") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString( MyBase.getField(fields.Cod_dvg,"Cod_dvg"))
            End If
        End Get
        Set(ByVal Value As String)
            
            ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
            ' also makes the column null. Any other text is converted by setShortAsString and
            ' stored through Cod_dvg.
            If String.Empty = Value Then
                SetColumnNull("Cod_dvg")
            Else
            Cod_dvg = MyBase.setShortAsString(Value)
            End If
            
        End Set
    End Property

    Public overridable Property s_Descr_dvg As String
        Get
            If IsColumnNull("Descr_dvg") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString( MyBase.getField(fields.Descr_dvg,"Descr_dvg"))
            End If
        End Get
        Set(ByVal Value As String)
            
            If String.Empty = Value Then
                SetColumnNull("Descr_dvg")
            Else
            Descr_dvg = MyBase.setStringAsString(Value)
            End If
            
        End Set
    End Property

    Public overridable Property s_Login_dvg As String
        Get
            If IsColumnNull("Login_dvg") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString( MyBase.getField(fields.Login_dvg,"Login_dvg"))
            End If
        End Get
        Set(ByVal Value As String)
            
            If String.Empty = Value Then
                SetColumnNull("Login_dvg")
            Else
            Login_dvg = MyBase.setStringAsString(Value)
            End If
            
        End Set
    End Property

    Public overridable Property s_DtCad_dvg As String
        Get
            If IsColumnNull("DtCad_dvg") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString( MyBase.getField(fields.DtCad_dvg,"DtCad_dvg"))
            End If
        End Get
        Set(ByVal Value As String)
            
            If String.Empty = Value Then
                SetColumnNull("DtCad_dvg")
            Else
            DtCad_dvg = MyBase.setDateTimeAsString(Value)
            End If
            
        End Set
    End Property

    Public overridable Property s_AtInat_dvg As String
        Get
            If IsColumnNull("AtInat_dvg") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString( MyBase.getField(fields.AtInat_dvg,"AtInat_dvg"))
            End If
        End Get
        Set(ByVal Value As String)
            
            If String.Empty = Value Then
                SetColumnNull("AtInat_dvg")
            Else
            AtInat_dvg = MyBase.setByteAsString(Value)
            End If
            
        End Set
    End Property


#End Region  

#Region "Parameters"
    ''' <summary>
    ''' Parameter definitions used by the clause builders, LoadByPrimaryKey and the insert, update
    ''' and delete commands. Each property calls the factory on every read and never caches the
    ''' result.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)> _
    Public class Parameters
		
		''' <summary>
		''' The name carries "@". The insert builder and AddJoinCondition remove it to get the
		''' column name, so the text after "@" must match the column.
		''' </summary>
		Public shared ReadOnly property Cod_dvg As UAUADODB.Parameter
			Get 
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Cod_dvg", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public shared ReadOnly property Descr_dvg As UAUADODB.Parameter
			Get 
				' VarChar parameters give a size of 50 and 8. Fixed-size types such as SmallInt,
				' DateTime and TinyInt pass 0.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Descr_dvg", System.Data.SqlDbType.VarChar, 50)
			End Get
		End Property

		Public shared ReadOnly property Login_dvg As UAUADODB.Parameter
			Get 
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Login_dvg", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

		Public shared ReadOnly property DtCad_dvg As UAUADODB.Parameter
			Get 
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DtCad_dvg", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public shared ReadOnly property AtInat_dvg As UAUADODB.Parameter
			Get 
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AtInat_dvg", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

	End Class
#End Region	

#Region "ColumnNames"
    ''' <summary>
    ''' Column-name constants shared by the where, aggregate and join builders. Each value is
    ''' identical to the property and column name.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)> _
    public class ColumnNames
        
        Public Const Cod_dvg  As String = "Cod_dvg"
        Public Const Descr_dvg  As String = "Descr_dvg"
        Public Const Login_dvg  As String = "Login_dvg"
        Public Const DtCad_dvg  As String = "DtCad_dvg"
        Public Const AtInat_dvg  As String = "AtInat_dvg"

    End Class
    
    ''' <summary>
    ''' COM-exposed mirror of ColumnNames. The constants and nested builder classes are marked
    ''' ComVisible(False), so COM callers reach the names through this class, obtained from
    ''' ColumnNamesCOM.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> _
    public class DivulgacaoColumnNames
    
        Public ReadOnly property Cod_dvg() As String
            Get
                Return ColumnNames.Cod_dvg 
            End Get
        End Property

        Public ReadOnly property Descr_dvg() As String
            Get
                Return ColumnNames.Descr_dvg 
            End Get
        End Property

        Public ReadOnly property Login_dvg() As String
            Get
                Return ColumnNames.Login_dvg 
            End Get
        End Property

        Public ReadOnly property DtCad_dvg() As String
            Get
                Return ColumnNames.DtCad_dvg 
            End Get
        End Property

        Public ReadOnly property AtInat_dvg() As String
            Get
                Return ColumnNames.AtInat_dvg 
            End Get
        End Property


    End Class

#End Region

    ''' <summary>
    ''' Builds a positional INSERT over all five columns. For the five parameters the text becomes
    ''' INSERT INTO [Divulgacao] ([Cod_dvg],[Descr_dvg],[Login_dvg],[DtCad_dvg],[AtInat_dvg]) VALUES
    ''' (?,?,?,?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = new UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)   
        
        Dim PSb As System.Text.StringBuilder = new System.Text.StringBuilder( )
        Dim SSb As System.Text.StringBuilder = new System.Text.StringBuilder( )
        
        Dim p As UAUADODB.Parameter
        
        ' The column list and the "?" markers come from the same loop, so the nth marker lines up
        ' with the nth parameter appended in CreateParameters.
        for each p In  cmd.Parameters
            PSb.Append("[")
            PSb.Append(p.Name.Replace("@", ""))
            PSb.Append("],")
            SSb.Append("?,")
        Next
        
        ' ToString(0, Length - 1) drops the trailing comma. CreateParameters always appends five
        ' parameters, so neither builder is empty here.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, PSb.ToString(0, PSb.Length - 1), SSb.ToString(0, SSb.Length - 1))

        Return cmd

    End Function
    
    ''' <summary>
    ''' Appends the same five parameters as the insert and lets the base build the UPDATE text from
    ''' that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        
        Dim cmd As UAUADODB.Command = new UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        
        CreateParameters(cmd)
        
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        
        Return cmd

    End Function
        
    ''' <summary>
    ''' Only the key parameter is appended. The statement is that parameter's declaration followed
    ''' by a DELETE limited by the base's primary-key condition.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim sSqlWhere As New System.Text.StringBuilder
        Dim cmd As UAUADODB.Command = new UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Cod_dvg)
        
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        
        Return cmd

    End Function

    ''' <summary>
    ''' Sets the parameter order that the INSERT text relies on. Changing the order changes which
    ''' column each "?" fills.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
    
		cmd.Parameters.Append(Parameters.Cod_dvg)
		cmd.Parameters.Append(Parameters.Descr_dvg)
		cmd.Parameters.Append(Parameters.Login_dvg)
		cmd.Parameters.Append(Parameters.DtCad_dvg)
		cmd.Parameters.Append(Parameters.AtInat_dvg)
    End Sub
    
    ''' <summary>
    ''' The key is the single column Cod_dvg, matching the only parameter bound by LoadByPrimaryKey
    ''' and GetDeleteCommand.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String() 
        Return new String() { "Cod_dvg" }
    End Function
				
#Region "MyFields"
    ''' <summary>
    ''' Plain holder for one Field reference per column, with no logic of its own. Its slots are
    ''' handed to getField by the typed properties.
    ''' </summary>
    Private class MyFields
		Private _Cod_dvg as UAUADODB.Field

		Private _Descr_dvg as UAUADODB.Field

		Private _Login_dvg as UAUADODB.Field

		Private _DtCad_dvg as UAUADODB.Field

		Private _AtInat_dvg as UAUADODB.Field


        Public property Cod_dvg() As UAUADODB.Field
            Get
                return _Cod_dvg
            End Get
            Set (value As UAUADODB.Field)
                _Cod_dvg = value
            End Set 
        End Property

        Public property Descr_dvg() As UAUADODB.Field
            Get
                return _Descr_dvg
            End Get
            Set (value As UAUADODB.Field)
                _Descr_dvg = value
            End Set 
        End Property

        Public property Login_dvg() As UAUADODB.Field
            Get
                return _Login_dvg
            End Get
            Set (value As UAUADODB.Field)
                _Login_dvg = value
            End Set 
        End Property

        Public property DtCad_dvg() As UAUADODB.Field
            Get
                return _DtCad_dvg
            End Get
            Set (value As UAUADODB.Field)
                _DtCad_dvg = value
            End Set 
        End Property

        Public property AtInat_dvg() As UAUADODB.Field
            Get
                return _AtInat_dvg
            End Get
            Set (value As UAUADODB.Field)
                _AtInat_dvg = value
            End Set 
        End Property


    End Class
    
#End Region	

#Region "Item Enumerado"
    Public Sub Item(ByVal Index As Integer)

        Dim i As Integer, Maximo As Integer

        ' Index is zero-based. An Index at or past RowCount moves RowCount - 1 steps from the
        ' first row, which leaves the cursor on the last row. For example, with RowCount 3 and
        ' Index 5, two MoveNext calls are made. Zero or a negative Index stays on the first row.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            Maximo = MyBase.RowCount - 2
            For i = 0 To Maximo
                MyBase.MoveNext()
            Next 
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            ' For an Index between 1 and RowCount - 1, Index MoveNext calls follow the rewind.
            ' Index 2 gives Maximo 1, so the loop runs for i = 0 and 1 and stops on the third row.
            MyBase.Rewind()
            Maximo = Index - 1
            For i = 0 To Maximo
                MyBase.MoveNext()
            Next 
        End If

    End Sub
#End Region	

    ''' <summary>
    ''' Created by the Joins property, which also registers it with Query. Until Joins is read, the
    ''' query has no join list from this entity.
    ''' </summary>
    Dim _joins As JoinsProxy = Nothing
    Public ReadOnly Property Joins() As JoinsProxy

        Get
            if Me._joins Is Nothing Then
                Me._joins = new JoinsProxy
                ' SetJoins is called only on the first read, so every later read returns the list
                ' the query already holds.
                MyBase.Query.SetJoins(Me._joins)
            End If
            
            Return Me._joins
        End Get
        
    End Property
    
#Region "CRUD Methods"
    ''' <summary>
    ''' Runs the not-null checks and rethrows any exception unchanged, so callers receive
    ''' ExceptionValoresInvalidos as it was raised.
    ''' </summary>
    Private Sub ValidaDados(objDivulgacaoInfo as DivulgacaoInfo)
        Try
            ValidaDadosNotNull(objDivulgacaoInfo)
             
        Catch ex As Exception
            Throw 
        End Try
    End Sub
    Private Sub ValidaDELETE(Cod_dvg As Int16) 
    End Sub
    ''' <summary>
    ''' Collects the name of every missing required field into one comma-terminated string. If both
    ''' strings are Nothing, the result is "Descr_dvg,Login_dvg,".
    ''' </summary>
    Private Sub ValidaDadosNotNull(objDivulgacaoInfo as DivulgacaoInfo)
        Dim strCampos as String = ""
        Try
            ' Only Nothing counts as missing here, so an empty string passes the check. Cod_dvg
            ' and AtInat_dvg are value types and are not checked.
            If objDivulgacaoInfo.Descr_dvg Is Nothing  Then
                strCampos = strCampos & "Descr_dvg,"
            End If
            If objDivulgacaoInfo.Login_dvg Is Nothing  Then
                strCampos = strCampos & "Login_dvg,"
            End If
            ' A DtCad_dvg equal to this midnight date value is treated as unset and listed.
            If objDivulgacaoInfo.DtCad_dvg = CDate("#12:00:00 AM#") Then
                strCampos = strCampos & "DtCad_dvg,"
            End If
            If strCampos <> "" Then

                ' One exception reports all missing fields at once rather than stopping at the
                ' first one.
                Throw New ExceptionValoresInvalidos("",strCampos)
            End If
        Catch ex As Exception
            Throw 
        End Try
    End Sub
    ''' <summary>
    ''' Inserts or overwrites a row in the loaded set. Validation comes first, so invalid data never
    ''' adds a row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objDivulgacaoInfo as DivulgacaoInfo )
        Try
            ValidaDados(objDivulgacaoInfo)
            ' With rows loaded, the key is looked up first. A match makes the assignments below
            ' overwrite that row, while no match adds a new one.
            If MyBase.RowCount <> 0 then
                'DoSeek Primary Key '''
                MyBase.FindByPrimaryKey(objDivulgacaoInfo)
                If Me.DefaultView.EOF then
                    'Record Not Found Add One
                    MyBase.AddNew() 
                End If        
            Else
                MyBase.AddNew() 
            End If
            
            ' The values are assigned to whatever row is current after the seek or AddNew, which
            ' is either the found row or the new one.
            Cod_dvg = objDivulgacaoInfo.Cod_dvg 
            Descr_dvg = objDivulgacaoInfo.Descr_dvg 
            Login_dvg = objDivulgacaoInfo.Login_dvg 
            DtCad_dvg = objDivulgacaoInfo.DtCad_dvg 
            AtInat_dvg = objDivulgacaoInfo.AtInat_dvg 
        Catch ex As Exception
            Throw 
        End Try
    End Sub
    ''' <summary>
    ''' Validates before handing the object to the base Insert. Alter below follows the same order
    ''' with the base Alter.
    ''' </summary>
    Public Sub Insert(ByVal objDivulgacaoInfo as DivulgacaoInfo)
        Try
            ValidaDados(objDivulgacaoInfo) 
            mybase.Insert(objDivulgacaoInfo)
        Catch ex As Exception
            Throw 
        End Try
   End Sub

    Public Sub Alter(ByVal objDivulgacaoInfo as DivulgacaoInfo)
        Try
            ValidaDados(objDivulgacaoInfo) 
            mybase.Alter(objDivulgacaoInfo)
        Catch ex As Exception
            Throw 
        End Try
   End Sub
   ''' <summary>
   ''' Only the key is needed, so a DivulgacaoInfo holding just Cod_dvg is built and passed to the
   ''' overload below.
   ''' </summary>
   Public Sub Delete(ByVal Cod_dvg As Int16 )
       Try
          ValidaDELETE(Cod_dvg) 
          
          Dim infoDivulgacaoInfo As DivulgacaoInfo = new DivulgacaoInfo()
          
          infoDivulgacaoInfo.Cod_dvg  = Cod_dvg
          Delete(infoDivulgacaoInfo)
           
        Catch ex As Exception
            Throw 
        End Try 
   End Sub
   ''' <summary>
   ''' Deletes through the base and then also removes the matching row from the view already loaded
   ''' in this entity, if there is one.
   ''' </summary>
   Public Sub Delete(ByVal objDivulgacaoInfo as DivulgacaoInfo)

       Dim objcol As new Divulgacao()
        
       Try
           ValidaDELETE(objDivulgacaoInfo.Cod_dvg) 
            
           mybase.Delete(objDivulgacaoInfo)
            
            ' With no rows loaded, there is nothing local to remove and only the base delete runs.
            If MyBase.RowCount <> 0 then
                ' Saves the cursor position and filter, because FindByPrimaryKey moves the cursor.
                ' RestaurarPosicaoFiltro below puts both back.
                MyBase.ArmazenarPosicaoEFiltro()
                Dim filtro As DivulgacaoInfo
                'Set find by master filter keys
                filtro = New DivulgacaoInfo()
                filtro.Cod_dvg = objDivulgacaoInfo.Cod_dvg 

                ' Seeks using only the key. If no loaded row matches, the view is at EOF and
                ' nothing is removed locally.
                MyBase.FindByPrimaryKey(filtro)
                If not Me.DefaultView.EOF then
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)   
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()  
            End If
            
        Catch ex As Exception
            Throw 
        End Try

    End Sub
    
    Public Function GetInfoData() As DivulgacaoInfo
        Dim objInfo As DivulgacaoInfo =  New DivulgacaoInfo()
        ' The fields are copied unless the view is at BOF or EOF, that is, with no current row.
        ' Then a new DivulgacaoInfo with its default values is returned.
        If Not me.DefaultView.EOF AndAlso Not me.DefaultView.BOF Then
            objInfo.Cod_dvg = Cod_dvg
            objInfo.Descr_dvg = Descr_dvg
            objInfo.Login_dvg = Login_dvg
            objInfo.DtCad_dvg = DtCad_dvg
            objInfo.AtInat_dvg = AtInat_dvg
        End If
        Return objInfo
    End Function

#End Region	
End Class
