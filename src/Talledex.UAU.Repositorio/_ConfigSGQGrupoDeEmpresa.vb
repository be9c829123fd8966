' Maps the five-column row source "ConfigSGQGrupoDeEmpresa" onto the inherited SqlClientEntity: a
' varchar(30) key, CodGrpEmp_csep, and four tinyint columns. Nested Where, Aggregate and Join
' builders register parameters on the inherited Query, and the Joins proxy wraps each stored join
' parameter in a JoinClause. Typed and string-form properties read and write the current row
' through GetField with the shared fields holder. The Get*Command overrides build ADODB text
' commands from the Parameters factory. The info-object methods require the key to be set, then
' add, insert, alter or delete through the base class and keep the locally loaded rows in step.
#Region "Includes"
Imports Microsoft.VisualBasic
Imports System
Imports System.Collections.Specialized
Imports System.Data.SqlTypes
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports UAUADODB
#End Region

''' <summary>
''' Declared MustInherit, so only derived classes are instantiated. QuerySource, set in the
''' constructor, is the table name placed in each SELECT, INSERT and DELETE built here.
''' </summary>
Public MustInherit Class _ConfigSGQGrupoDeEmpresa
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters against the owning entity's Query. Each per-column property caches
    ''' one WhereParameter, so repeated reads of Where.FVS_csep reuse a single registered condition.
    ''' Reading through TearOff instead registers a new condition on every access, which is how a
    ''' second condition on the same column is added.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' The entity is kept so each tear-off can reach its Query and QuerySource; the clause
        ''' itself holds no SQL text.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            _entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and then reused. It holds only a back reference to this clause, so
        ''' one instance serves all five columns.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read registers an Equal condition through the tear-off. Later reads return
        ''' that same object until WhereClauseReset clears the cache, and the other four column
        ''' properties follow this pattern.
        ''' </summary>
        Public ReadOnly Property CodGrpEmp_csep() As WhereParameter
             Get
                 If _CodGrpEmp_csep_W Is Nothing Then
                     _CodGrpEmp_csep_W = TearOff.CodGrpEmp_csep
                 End If
                 Return _CodGrpEmp_csep_W
             End Get
         End Property
        
         Public ReadOnly Property GerarComentAltPessoa_csep() As WhereParameter
             Get
                 If _GerarComentAltPessoa_csep_W Is Nothing Then
                     _GerarComentAltPessoa_csep_W = TearOff.GerarComentAltPessoa_csep
                 End If
                 Return _GerarComentAltPessoa_csep_W
             End Get
         End Property
        
         Public ReadOnly Property FVS_csep() As WhereParameter
             Get
                 If _FVS_csep_W Is Nothing Then
                     _FVS_csep_W = TearOff.FVS_csep
                 End If
                 Return _FVS_csep_W
             End Get
         End Property
        
         Public ReadOnly Property FVM_csep() As WhereParameter
             Get
                 If _FVM_csep_W Is Nothing Then
                     _FVM_csep_W = TearOff.FVM_csep
                 End If
                 Return _FVM_csep_W
             End Get
         End Property
        
         Public ReadOnly Property AvaliacaoFornecedor_csep() As WhereParameter
             Get
                 If _AvaliacaoFornecedor_csep_W Is Nothing Then
                     _AvaliacaoFornecedor_csep_W = TearOff.AvaliacaoFornecedor_csep
                 End If
                 Return _AvaliacaoFornecedor_csep_W
             End Get
         End Property
        
        ''' <summary>
        ''' One cache slot per column. Nothing means this clause has not registered a condition for
        ''' that column since the last reset.
        ''' </summary>
        Private _CodGrpEmp_csep_W As WhereParameter = Nothing
        Private _GerarComentAltPessoa_csep_W As WhereParameter = Nothing
        Private _FVS_csep_W As WhereParameter = Nothing
        Private _FVM_csep_W As WhereParameter = Nothing
        Private _AvaliacaoFornecedor_csep_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears both the cached parameters and the query's where list, and both halves matter.
        ''' Flushing alone would leave the cached properties returning parameters built before the
        ''' flush. Clearing the cache alone would make the next read register a new condition beside
        ''' the old one still held by the query.
        ''' </summary>
        Public Sub WhereClauseReset()

              _CodGrpEmp_csep_W = Nothing
                  _GerarComentAltPessoa_csep_W = Nothing
                  _FVS_csep_W = Nothing
                  _FVM_csep_W = Nothing
                  _AvaliacaoFornecedor_csep_W = Nothing
              Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Unlike the cached properties, every read here constructs a fresh WhereParameter with
        ''' Operand.Equal and appends it to the query. Reading the same property twice therefore
        ''' yields two separate conditions.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        

            Public ReadOnly Property CodGrpEmp_csep() As WhereParameter
                Get
                    ' The column constant names the column, and Parameters.CodGrpEmp_csep supplies
                    ' the name, SQL type and size. QuerySource is passed so the condition is tied
                    ' to this entity's table.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodGrpEmp_csep, Parameters.CodGrpEmp_csep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property GerarComentAltPessoa_csep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.GerarComentAltPessoa_csep, Parameters.GerarComentAltPessoa_csep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property FVS_csep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.FVS_csep, Parameters.FVS_csep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property FVM_csep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.FVM_csep, Parameters.FVM_csep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AvaliacaoFornecedor_csep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AvaliacaoFornecedor_csep, Parameters.AvaliacaoFornecedor_csep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause as WhereClause
        End Class
    End Class
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregate parameters. The cached per-column properties register
    ''' once, TearOff registers on every read, and AggregateClauseReset clears both the cache and
    ''' the query's aggregate list.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            _entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Public ReadOnly Property CodGrpEmp_csep() As AggregateParameter
             Get
                 If _CodGrpEmp_csep_W Is Nothing Then
                     _CodGrpEmp_csep_W = TearOff.CodGrpEmp_csep
                 End If
                 Return _CodGrpEmp_csep_W
             End Get
         End Property
        
         Public ReadOnly Property GerarComentAltPessoa_csep() As AggregateParameter
             Get
                 If _GerarComentAltPessoa_csep_W Is Nothing Then
                     _GerarComentAltPessoa_csep_W = TearOff.GerarComentAltPessoa_csep
                 End If
                 Return _GerarComentAltPessoa_csep_W
             End Get
         End Property
        
         Public ReadOnly Property FVS_csep() As AggregateParameter
             Get
                 If _FVS_csep_W Is Nothing Then
                     _FVS_csep_W = TearOff.FVS_csep
                 End If
                 Return _FVS_csep_W
             End Get
         End Property
        
         Public ReadOnly Property FVM_csep() As AggregateParameter
             Get
                 If _FVM_csep_W Is Nothing Then
                     _FVM_csep_W = TearOff.FVM_csep
                 End If
                 Return _FVM_csep_W
             End Get
         End Property
        
         Public ReadOnly Property AvaliacaoFornecedor_csep() As AggregateParameter
             Get
                 If _AvaliacaoFornecedor_csep_W Is Nothing Then
                     _AvaliacaoFornecedor_csep_W = TearOff.AvaliacaoFornecedor_csep
                 End If
                 Return _AvaliacaoFornecedor_csep_W
             End Get
         End Property
        
        Private _CodGrpEmp_csep_W As AggregateParameter = Nothing
        Private _GerarComentAltPessoa_csep_W As AggregateParameter = Nothing
        Private _FVS_csep_W As AggregateParameter = Nothing
        Private _FVM_csep_W As AggregateParameter = Nothing
        Private _AvaliacaoFornecedor_csep_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Uses the same two-step reset as WhereClauseReset, applied to the aggregate list.
        ''' </summary>
        Public Sub AggregateClauseReset()

              _CodGrpEmp_csep_W = Nothing
                  _GerarComentAltPessoa_csep_W = Nothing
                  _FVS_csep_W = Nothing
                  _FVM_csep_W = Nothing
                  _AvaliacaoFornecedor_csep_W = Nothing
              Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        

            Public ReadOnly Property CodGrpEmp_csep() As AggregateParameter
                Get
                    ' Unlike the where tear-off, no QuerySource or operand is passed; only the
                    ' column name and the parameter template reach AddAggregateParameter.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodGrpEmp_csep, Parameters.CodGrpEmp_csep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property GerarComentAltPessoa_csep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.GerarComentAltPessoa_csep, Parameters.GerarComentAltPessoa_csep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property FVS_csep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.FVS_csep, Parameters.FVS_csep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property FVM_csep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.FVM_csep, Parameters.FVM_csep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AvaliacaoFornecedor_csep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AvaliacaoFornecedor_csep, Parameters.AvaliacaoFornecedor_csep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause as AggregateClause
        End Class
    End Class
#End Region

#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter from the query's join list. Conditions live in that parameter's
    ''' JoinConditions dictionary, keyed by column text. Both the tear-off and AddJoinCondition
    ''' return the existing condition for a key already present instead of adding a second one.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' Stores only the join parameter. JoinsProxy builds a new JoinClause on each lookup, so
        ''' the cached _J fields belong to one wrapper, while the conditions themselves are shared
        ''' through the parameter.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Built lazily over the JoinParameter rather than over this clause. Its look-ups therefore
        ''' see conditions added through any wrapper of that same parameter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Both result-column methods only forward to the join parameter; this clause keeps no
        ''' column list of its own.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
              _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Protected, so only derived clauses can call it. The cached _J fields are cleared
        ''' together with the dictionary; otherwise the column properties would keep returning
        ''' conditions that are no longer in JoinConditions.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _CodGrpEmp_csep_J = Nothing
            _GerarComentAltPessoa_csep_J = Nothing
            _FVS_csep_J = Nothing
            _FVM_csep_J = Nothing
            _AvaliacaoFornecedor_csep_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds or finds a condition whose left side may be a column of another joined table. When
        ''' the key already exists, the stored condition is returned unchanged and the Operand
        ''' argument is ignored.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim FromColumnName As String
            If Not FromJoinClause Is Nothing then
                ' Example: a FromJoinClause with JoinedAlias "E" and a parameter named "@FVS_csep"
                ' gives "[E].[FVS_csep]". Stripping "@" turns the parameter name into a column
                ' name, and the bracketed form never collides with the bare keys used by the
                ' tear-off.
                FromColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
            Else
                ' With no source clause the key is the bare column, "FVS_csep" for the same
                ' parameter. That matches the key the tear-off uses, so a condition created there
                ' is returned here, and the reverse also holds.
                FromColumnName = ColumnParameter.Name.Replace("@", "")  
            End if

            Dim jc As JoinCondition

            If _joinparameter.JoinConditions.ContainsKey(FromColumnName) Then
                jc = _joinparameter.JoinConditions(FromColumnName)
            Else
                ' Created with an empty third argument and Nothing for the last two. The tear-off
                ' instead passes the table name "ConfigSGQGrupoDeEmpresa" as the final argument.
                jc = new JoinCondition(FromColumnName,ColumnParameter, "", Operand, false, nothing, nothing)
                _joinparameter.AddJoinCondition(jc)
            
            End If

            Return jc
        End Function
    
        ''' <summary>
        ''' Cached on this wrapper after the first read. A fresh wrapper from JoinsProxy reads
        ''' through the tear-off again and finds the same dictionary entry.
        ''' </summary>
        Public ReadOnly Property CodGrpEmp_csep() As JoinCondition
             Get
                 If _CodGrpEmp_csep_J Is Nothing Then
                     _CodGrpEmp_csep_J = TearOff.CodGrpEmp_csep
                 End If
                 Return _CodGrpEmp_csep_J
             End Get
         End Property
        
         Public ReadOnly Property GerarComentAltPessoa_csep() As JoinCondition
             Get
                 If _GerarComentAltPessoa_csep_J Is Nothing Then
                     _GerarComentAltPessoa_csep_J = TearOff.GerarComentAltPessoa_csep
                 End If
                 Return _GerarComentAltPessoa_csep_J
             End Get
         End Property
        
         Public ReadOnly Property FVS_csep() As JoinCondition
             Get
                 If _FVS_csep_J Is Nothing Then
                     _FVS_csep_J = TearOff.FVS_csep
                 End If
                 Return _FVS_csep_J
             End Get
         End Property
        
         Public ReadOnly Property FVM_csep() As JoinCondition
             Get
                 If _FVM_csep_J Is Nothing Then
                     _FVM_csep_J = TearOff.FVM_csep
                 End If
                 Return _FVM_csep_J
             End Get
         End Property
        
         Public ReadOnly Property AvaliacaoFornecedor_csep() As JoinCondition
             Get
                 If _AvaliacaoFornecedor_csep_J Is Nothing Then
                     _AvaliacaoFornecedor_csep_J = TearOff.AvaliacaoFornecedor_csep
                 End If
                 Return _AvaliacaoFornecedor_csep_J
             End Get
         End Property
        
        Private _CodGrpEmp_csep_J As JoinCondition = Nothing
        Private _GerarComentAltPessoa_csep_J As JoinCondition = Nothing
        Private _FVS_csep_J As JoinCondition = Nothing
        Private _FVM_csep_J As JoinCondition = Nothing
        Private _AvaliacaoFornecedor_csep_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Each property checks JoinConditions for its bare column name and creates an Equal
        ''' condition only when the name is absent. Repeated reads, even across wrappers, therefore
        ''' share one condition per column.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property CodGrpEmp_csep() As JoinCondition
                Get
                    Dim jc As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("CodGrpEmp_csep") Then
                        jc = Me._clause.JoinConditions("CodGrpEmp_csep")
                    Else
                        ' The table name passed last matches the QuerySource set in the
                        ' constructor. If the table name changes, both places must change
                        ' together.
                        jc = New JoinCondition("CodGrpEmp_csep", Parameters.CodGrpEmp_csep, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSGQGrupoDeEmpresa")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc
                End Get
            End Property

            Public ReadOnly Property GerarComentAltPessoa_csep() As JoinCondition
                Get
                    Dim jc As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("GerarComentAltPessoa_csep") Then
                        jc = Me._clause.JoinConditions("GerarComentAltPessoa_csep")
                    Else
                        jc = New JoinCondition("GerarComentAltPessoa_csep", Parameters.GerarComentAltPessoa_csep, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSGQGrupoDeEmpresa")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc
                End Get
            End Property

            Public ReadOnly Property FVS_csep() As JoinCondition
                Get
                    Dim jc As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("FVS_csep") Then
                        jc = Me._clause.JoinConditions("FVS_csep")
                    Else
                        jc = New JoinCondition("FVS_csep", Parameters.FVS_csep, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSGQGrupoDeEmpresa")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc
                End Get
            End Property

            Public ReadOnly Property FVM_csep() As JoinCondition
                Get
                    Dim jc As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("FVM_csep") Then
                        jc = Me._clause.JoinConditions("FVM_csep")
                    Else
                        jc = New JoinCondition("FVM_csep", Parameters.FVM_csep, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSGQGrupoDeEmpresa")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc
                End Get
            End Property

            Public ReadOnly Property AvaliacaoFornecedor_csep() As JoinCondition
                Get
                    Dim jc As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("AvaliacaoFornecedor_csep") Then
                        jc = Me._clause.JoinConditions("AvaliacaoFornecedor_csep")
                    Else
                        jc = New JoinCondition("AvaliacaoFornecedor_csep", Parameters.AvaliacaoFornecedor_csep, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSGQGrupoDeEmpresa")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc
                End Get
            End Property

            Private _clause as JoinParameter
        End Class
    End Class
#End Region	

#Region "JoinAccessor"        
    <ComVisible(False)> _
    Public class JoinsProxy
        Inherits  UAU.DAL.DynamicQuery.ListJoinsParameter


        Public Default ReadOnly Property Item (ByVal JoinedAlias As String) As JoinClause
            Get 
                ' Contains is checked first, so an unknown alias returns Nothing rather than
                ' failing. A known alias gets a new JoinClause wrapper on every call.
                If MyBase.Contains(JoinedAlias) Then
                    return New JoinClause(MyBase.Item(JoinedAlias))                        
                Else
                    return Nothing    
                End If
            End Get
        End Property
    End Class        
#End Region

    ''' <summary>
    ''' Where and Aggregate create these on first access and then keep them for the entity's
    ''' lifetime. Their cached parameters persist until the matching Reset is called.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing

#Region "Where Clause"
    Public ReadOnly Property Where As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property
#End Region

#Region "Aggregate Clause"
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property
#End Region

    ''' <summary>
    ''' QuerySource must be set before any load or command is built, since LoadAll, LoadByPrimaryKey
    ''' and the insert and delete commands all read it.
    ''' </summary>
    Public Sub New() 
        Me.QuerySource = "ConfigSGQGrupoDeEmpresa"
        
    End Sub

 ''' <summary>
 ''' Only defers to the base. The overload taking an info object adds validation and value copying
 ''' on top of it.
 ''' </summary>
 Public Overrides Sub AddNew()
        MyBase.AddNew()
       
    End Sub



    ''' <summary>
    ''' The table name is appended without brackets here, unlike in LoadByPrimaryKey and the command
    ''' builders. The Boolean comes straight from LoadFromSql.
    ''' </summary>
    Public Function LoadAll() As Boolean
             Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

          
    
    ''' <summary>
    ''' Loads the row matching one key value. The ListDictionary maps the Parameters.CodGrpEmp_csep
    ''' template to the value. That same dictionary produces the declaration prefix and is then
    ''' handed to LoadFromSql for binding.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodGrpEmp_csep As String) As Boolean

        Dim parameters As ListDictionary = New ListDictionary()
        Dim whereClause As String = ""

        parameters.Add(_ConfigSGQGrupoDeEmpresa.Parameters.CodGrpEmp_csep, CodGrpEmp_csep)

        ' whereClause is still empty when this string is built, so the text ends in "WHERE ". The
        ' key condition is attached only after GetWherePrimaryKey returns below.
        Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters) + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + whereClause

        whereClause = MyBase.GetWherePrimaryKey()
        
        strSQL += whereClause
                  
        Return MyBase.LoadFromSql(strSQL, parameters)            
            
    End Function

    ''' <summary>
    ''' These constants serve both for field look-ups in the typed properties and as the first
    ''' argument of every where, aggregate and join parameter. Each value equals the parameter name
    ''' without its "@".
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames
        
        Public Const CodGrpEmp_csep As String = "CodGrpEmp_csep"
        Public Const GerarComentAltPessoa_csep As String = "GerarComentAltPessoa_csep"
        Public Const FVS_csep As String = "FVS_csep"
        Public Const FVM_csep As String = "FVM_csep"
        Public Const AvaliacaoFornecedor_csep As String = "AvaliacaoFornecedor_csep"
    End Class

    ''' <summary>
    ''' COM clients cannot read VB constants, so this ComClass republishes each ColumnNames value as
    ''' an instance property. ColumnNamesCOM hands out a single shared instance.
    ''' </summary>
    <ComClass()> _
    Public Class ConfigSGQGrupoDeEmpresaColumnNames

        Public ReadOnly Property CodGrpEmp_csep() As String
            Get
		    Return _ConfigSGQGrupoDeEmpresa.ColumnNames.CodGrpEmp_csep
            End Get
        End Property
    
        Public ReadOnly Property GerarComentAltPessoa_csep() As String
            Get
		    Return _ConfigSGQGrupoDeEmpresa.ColumnNames.GerarComentAltPessoa_csep
            End Get
        End Property
    
        Public ReadOnly Property FVS_csep() As String
            Get
		    Return _ConfigSGQGrupoDeEmpresa.ColumnNames.FVS_csep
            End Get
        End Property
    
        Public ReadOnly Property FVM_csep() As String
            Get
		    Return _ConfigSGQGrupoDeEmpresa.ColumnNames.FVM_csep
            End Get
        End Property
    
        Public ReadOnly Property AvaliacaoFornecedor_csep() As String
            Get
		    Return _ConfigSGQGrupoDeEmpresa.ColumnNames.AvaliacaoFornecedor_csep
            End Get
        End Property
    
    End Class

''' <summary>
''' Each property read calls CriaADODBAParameter again, and nothing here caches the result. The key
''' is VarChar with size 30; the other four are TinyInt with size 0.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class Parameters 

        Public Shared ReadOnly Property CodGrpEmp_csep As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodGrpEmp_csep", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property		

        Public Shared ReadOnly Property GerarComentAltPessoa_csep As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@GerarComentAltPessoa_csep", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property		

        Public Shared ReadOnly Property FVS_csep As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@FVS_csep", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property		

        Public Shared ReadOnly Property FVM_csep As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@FVM_csep", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property		

        Public Shared ReadOnly Property AvaliacaoFornecedor_csep As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AvaliacaoFornecedor_csep", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property		

    End Class

    ''' <summary>
    ''' Typed accessors read and write the current row's field, located by GetField from the fields
    ''' holder slot and the column name. The four Byte properties below follow the same pattern with
    ''' GetByte and SetByte.
    ''' </summary>
    Public Overridable Property CodGrpEmp_csep() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CodGrpEmp_csep, ColumnNames.CodGrpEmp_csep))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.CodGrpEmp_csep, ColumnNames.CodGrpEmp_csep), Value)
        End Set
    End Property

    Public Overridable Property GerarComentAltPessoa_csep() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.GerarComentAltPessoa_csep, ColumnNames.GerarComentAltPessoa_csep))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.GerarComentAltPessoa_csep, ColumnNames.GerarComentAltPessoa_csep), Value)
        End Set
    End Property

    Public Overridable Property FVS_csep() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.FVS_csep, ColumnNames.FVS_csep))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.FVS_csep, ColumnNames.FVS_csep), Value)
        End Set
    End Property

    Public Overridable Property FVM_csep() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.FVM_csep, ColumnNames.FVM_csep))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.FVM_csep, ColumnNames.FVM_csep), Value)
        End Set
    End Property

    Public Overridable Property AvaliacaoFornecedor_csep() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.AvaliacaoFornecedor_csep, ColumnNames.AvaliacaoFornecedor_csep))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.AvaliacaoFornecedor_csep, ColumnNames.AvaliacaoFornecedor_csep), Value)
        End Set
    End Property


    ''' <summary>
    ''' String-form counterpart for values that may be absent. A null column reads as String.Empty,
    ''' and assigning String.Empty stores a null rather than an empty string. Any other text goes
    ''' through SetStringAsString and then the typed setter.
    ''' </summary>
    Public Overridable Property s_CodGrpEmp_csep() As String
      Get
                If Me.IsColumnNull(ColumnNames.CodGrpEmp_csep) then
                    Return String.Empty
                else
                    Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodGrpEmp_csep, ColumnNames.CodGrpEmp_csep))
                end if

   End Get
   Set(ByVal Value As String)
                if Value = String.Empty then
                    ' Because the key has a string counterpart, assigning "" to s_CodGrpEmp_csep
                    ' nulls the key column itself.
                    Me.SetColumnNull(ColumnNames.CodGrpEmp_csep)
                else
                    Me.CodGrpEmp_csep = MyBase.SetStringAsString(Value)
                end if
            End Set
    End Property        

    Public Overridable Property s_GerarComentAltPessoa_csep() As String
      Get
                ' The null check runs first, so GetByteAsString is never asked to format a null
                ' field.
                If Me.IsColumnNull(ColumnNames.GerarComentAltPessoa_csep) then
                    Return String.Empty
                else
                    Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.GerarComentAltPessoa_csep, ColumnNames.GerarComentAltPessoa_csep))
                end if

   End Get
   Set(ByVal Value As String)
                if Value = String.Empty then
                    Me.SetColumnNull(ColumnNames.GerarComentAltPessoa_csep)
                else
                    ' Example: assigning "1" passes "1" through SetByteAsString and stores the
                    ' result through the Byte property GerarComentAltPessoa_csep.
                    Me.GerarComentAltPessoa_csep = MyBase.SetByteAsString(Value)
                end if
            End Set
    End Property        

    Public Overridable Property s_FVS_csep() As String
      Get
                If Me.IsColumnNull(ColumnNames.FVS_csep) then
                    Return String.Empty
                else
                    Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.FVS_csep, ColumnNames.FVS_csep))
                end if

   End Get
   Set(ByVal Value As String)
                if Value = String.Empty then
                    Me.SetColumnNull(ColumnNames.FVS_csep)
                else
                    Me.FVS_csep = MyBase.SetByteAsString(Value)
                end if
            End Set
    End Property        

    Public Overridable Property s_FVM_csep() As String
      Get
                If Me.IsColumnNull(ColumnNames.FVM_csep) then
                    Return String.Empty
                else
                    Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.FVM_csep, ColumnNames.FVM_csep))
                end if

   End Get
   Set(ByVal Value As String)
                if Value = String.Empty then
                    Me.SetColumnNull(ColumnNames.FVM_csep)
                else
                    Me.FVM_csep = MyBase.SetByteAsString(Value)
                end if
            End Set
    End Property        

    Public Overridable Property s_AvaliacaoFornecedor_csep() As String
      Get
                If Me.IsColumnNull(ColumnNames.AvaliacaoFornecedor_csep) then
                    Return String.Empty
                else
                    Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.AvaliacaoFornecedor_csep, ColumnNames.AvaliacaoFornecedor_csep))
                end if

   End Get
   Set(ByVal Value As String)
                if Value = String.Empty then
                    Me.SetColumnNull(ColumnNames.AvaliacaoFornecedor_csep)
                else
                    Me.AvaliacaoFornecedor_csep = MyBase.SetByteAsString(Value)
                end if
            End Set
    End Property        

    ''' <summary>
    ''' Builds a positional INSERT from the same parameter list it binds. CreateParameters appends
    ''' five parameters in a fixed order. The loop turns each name into a bracketed column and a "?"
    ''' marker, so columns and markers always line up with cmd.Parameters.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd as UAUADODB.Command = New UAUADODB.CommandClass()
        Dim fieldsSQL as System.Text.StringBuilder = new System.Text.StringBuilder()
        Dim parametersSQL as System.Text.StringBuilder = new System.Text.StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText
                  
        Me.CreateParameters(cmd)
        
        For Each p as Parameter in cmd.Parameters
            fieldsSQL.Append("[")
            fieldsSQL.Append(p.Name.Replace("@",""))
            fieldsSQL.Append("],")

            parametersSQL.Append("?,")
        Next

        ' ToString(0, Length-1) drops the trailing comma. With five entries and the constructor's
        ' QuerySource the result is "INSERT INTO [ConfigSGQGrupoDeEmpresa]
        ' ([CodGrpEmp_csep],[GerarComentAltPessoa_csep],[FVS_csep],[FVM_csep],[AvaliacaoFornecedor_csep])
        ' VALUES (?,?,?,?,?)".
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, fieldsSQL.ToString(0, fieldsSQL.Length-1) , parametersSQL.ToString(0, parametersSQL.Length-1)  )

        Return cmd

    End Function	
      
    ''' <summary>
    ''' Binds all five parameters and lets the base GetSQLUpdate write the statement text from that
    ''' collection.
    ''' </summary>
    Protected Overrides  Function GetUpdateCommand() as UAUADODB.Command
        Dim cmd as UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)           


        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        
        Return cmd

    End Function	
    		
''' <summary>
''' Only the key parameter is bound. The text starts with the declaration block produced from the
''' command's parameters and ends with the base class's primary-key condition.
''' </summary>
Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim fieldsSQL as System.Text.StringBuilder = new System.Text.StringBuilder()
        Dim cmd as UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText
                  
        cmd.Parameters.Append(Parameters.CodGrpEmp_csep)               

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd
        
    End Function	

''' <summary>
''' This order fixes the order of the INSERT columns and markers. Changing it moves both together,
''' since GetInsertCommand reads the names back from this collection.
''' </summary>
Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

   cmd.Parameters.Append(Parameters.CodGrpEmp_csep)               

   cmd.Parameters.Append(Parameters.GerarComentAltPessoa_csep)               

   cmd.Parameters.Append(Parameters.FVS_csep)               

   cmd.Parameters.Append(Parameters.FVM_csep)               

   cmd.Parameters.Append(Parameters.AvaliacaoFornecedor_csep)               

    End Sub
    
    ''' <summary>
    ''' Overrides the base hook with a one-column key, CodGrpEmp_csep. This matches GetDeleteCommand
    ''' and LoadByPrimaryKey, which bind only the key parameter.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Dim Pk as String() = { ColumnNames.CodGrpEmp_csep  } 
        Return Pk
    End Function
    
    ''' <summary>
    ''' This positions the cursor by walking from the first row. Index 2 means two MoveNext
    ''' calls, landing on the third row. A zero or negative index stays on the first row. An
    ''' index at or beyond RowCount steps RowCount - 1 times, to the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' With an empty row set, Index 0 also takes this branch: Rewind runs, and the loop 0 To -2
        ' does nothing.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            for I As Integer = 0 To (MyBase.RowCount - 2)
                MyBase.MoveNext()
            Next
        elseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            for I As Integer = 0 To (Index-1)
                MyBase.MoveNext()
            Next
        End if
    End Sub

    


    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' The proxy is created and registered with the query on the first read only. Later reads
    ''' return the same instance, so SetJoins runs once per entity.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = new JoinsProxy() 

                MyBase.Query.SetJoins(_joins)
            End If

            return _joins
        End Get
    End Property

    ''' <summary>
    ''' Single validation entry point for AddNew, Insert and Alter. The catch uses a bare Throw,
    ''' which rethrows the original exception with its stack.
    ''' </summary>
    Private Sub ValidaDados(ByVal objConfigSGQGrupoDeEmpresaInfo As ConfigSGQGrupoDeEmpresaInfo)
        
        Try
ValidaDadosNotNull(objConfigSGQGrupoDeEmpresaInfo)
        Catch ex As System.Exception
            Throw
        End Try
        
    End Sub

Private Sub ValidaDELETE(ByVal CodGrpEmp_csep As String)

    End Sub

''' <summary>
''' Collects the name of each required column that is Nothing into a comma-terminated list, then
''' throws once. Only CodGrpEmp_csep is checked. A Nothing key gives the message "CodGrpEmp_csep,"
''' in an ExceptionValoresInvalidos whose first argument is empty.
''' </summary>
Private Sub ValidaDadosNotNull(ByVal objConfigSGQGrupoDeEmpresaInfo As ConfigSGQGrupoDeEmpresaInfo)
        
Dim errorMSG As String = ""

        Try
            If objConfigSGQGrupoDeEmpresaInfo.CodGrpEmp_csep Is Nothing Then
                 errorMSG += "CodGrpEmp_csep," 
            End If


			If Not errorMSG = "" Then
				Throw New ExceptionValoresInvalidos("", errorMSG)
			End If	
        Catch ex As System.Exception
            Throw 

        End Try

End Sub

    ''' <summary>
    ''' Adds or updates a row in the locally loaded set from an info object. Validation runs first,
    ''' so an info object without a key leaves the set untouched. When rows exist, FindByPrimaryKey
    ''' positions the view and only an EOF result adds a row; otherwise the matched row is
    ''' overwritten. An empty set skips the search.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objConfigSGQGrupoDeEmpresaInfo As ConfigSGQGrupoDeEmpresaInfo)
        
        Try
            ValidaDados(objConfigSGQGrupoDeEmpresaInfo)

            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objConfigSGQGrupoDeEmpresaInfo)

                If Me.DefaultView.EOF() Then
                    MyBase.AddNew()
                End If                        
            else
                MyBase.AddNew() 
            End If
                                     
            ' The key is assigned even when an existing row was found, rewriting it with the value
            ' it was matched on.
            Me.CodGrpEmp_csep = objConfigSGQGrupoDeEmpresaInfo.CodGrpEmp_csep
		

                ' Only this column carries a null through: a null on the info object becomes a
                ' null column. FVS_csep, FVM_csep and AvaliacaoFornecedor_csep are copied as
                ' values with no null check. GetInfoData applies the same split in the other
                ' direction.
                If objConfigSGQGrupoDeEmpresaInfo.IsColumnNull(objConfigSGQGrupoDeEmpresaInfo.ColumnNames().GerarComentAltPessoa_csep) Then
                    MyBase.SetColumnNull(objConfigSGQGrupoDeEmpresaInfo.ColumnNames().GerarComentAltPessoa_csep)
                Else
                    Me.GerarComentAltPessoa_csep = objConfigSGQGrupoDeEmpresaInfo.GerarComentAltPessoa_csep
                End If
                    
            Me.FVS_csep = objConfigSGQGrupoDeEmpresaInfo.FVS_csep
		

            Me.FVM_csep = objConfigSGQGrupoDeEmpresaInfo.FVM_csep
		

            Me.AvaliacaoFornecedor_csep = objConfigSGQGrupoDeEmpresaInfo.AvaliacaoFornecedor_csep
		

        Catch ex As System.Exception
            Throw 

        End Try    
    End Sub

    ''' <summary>
    ''' Validates before handing the info object to the base Insert, so a missing key throws before
    ''' anything is written.
    ''' </summary>
    Public Sub Insert(ByVal objConfigSGQGrupoDeEmpresaInfo As ConfigSGQGrupoDeEmpresaInfo)
         Try

             ValidaDados(objConfigSGQGrupoDeEmpresaInfo)
             MyBase.Insert(objConfigSGQGrupoDeEmpresaInfo)
        Catch ex As System.Exception
            Throw 

        End Try
    End Sub

    ''' <summary>
    ''' Follows the same order as Insert: validation first, then the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objConfigSGQGrupoDeEmpresaInfo As ConfigSGQGrupoDeEmpresaInfo)
        Try
            ValidaDados(objConfigSGQGrupoDeEmpresaInfo)
            MyBase.Alter(objConfigSGQGrupoDeEmpresaInfo)  
        Catch ex As System.Exception
            Throw 

        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object holding only the key and delegates to the info overload, so both
    ''' Delete forms share the same local-row handling.
    ''' </summary>
    Public Sub Delete(ByVal CodGrpEmp_csep As String)
  Try
            ValidaDELETE(CodGrpEmp_csep)
            Dim objConfigSGQGrupoDeEmpresaInfo As ConfigSGQGrupoDeEmpresaInfo = New ConfigSGQGrupoDeEmpresaInfo()

         objConfigSGQGrupoDeEmpresaInfo.CodGrpEmp_csep = CodGrpEmp_csep			

            Me.Delete(objConfigSGQGrupoDeEmpresaInfo)            
        Catch ex As System.Exception
            Throw 

        End Try
    End Sub 

    ''' <summary>
    ''' Deletes through the base class, then removes the row with the same key from the locally
    ''' loaded set. The current position and filter are stored before the search and restored
    ''' afterwards, so the caller's cursor and filter survive the FindByPrimaryKey move.
    ''' </summary>
    Public Sub Delete(ByVal objConfigSGQGrupoDeEmpresaInfo As ConfigSGQGrupoDeEmpresaInfo)
Dim objFilho as New ConfigSGQGrupoDeEmpresa

  Try
            ValidaDELETE(objConfigSGQGrupoDeEmpresaInfo.CodGrpEmp_csep)

            MyBase.Delete(objConfigSGQGrupoDeEmpresaInfo)

            If MyBase.RowCount <> 0 Then
                MyBase.ArmazenarPosicaoEFiltro()

                ' A separate info object carrying only the key is searched for, so the other
                ' values on the caller's object play no part in locating the row.
                Dim objConfigSGQGrupoDeEmpresaInfoDelete As ConfigSGQGrupoDeEmpresaInfo = New ConfigSGQGrupoDeEmpresaInfo()
	
                objConfigSGQGrupoDeEmpresaInfoDelete.CodGrpEmp_csep = objConfigSGQGrupoDeEmpresaInfo.CodGrpEmp_csep


                MyBase.FindByPrimaryKey(objConfigSGQGrupoDeEmpresaInfoDelete)

                If Not Me.DefaultView.EOF Then
                    ' Both calls use adAffectCurrent, so only the row found by key is removed and
                    ' accepted. Other pending changes in the set are left as they were.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                MyBase.RestaurarPosicaoFiltro()
                
            End If
        Catch ex As System.Exception
            Throw 
        End Try


    End Sub		
    
    Public Function GetInfoData() As ConfigSGQGrupoDeEmpresaInfo
        
        Dim reg As ConfigSGQGrupoDeEmpresaInfo = new ConfigSGQGrupoDeEmpresaInfo()

        ' Values are read unless the view is at EOF or BOF, where there is no current row.
        ' Otherwise an empty info object is returned.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            reg.CodGrpEmp_csep = CodGrpEmp_csep
                    
            ' A null GerarComentAltPessoa_csep leaves the info object's default in place. The
            ' other three Byte columns are read without a null check.
            If Not Me.IsColumnNull("GerarComentAltPessoa_csep") Then
                reg.GerarComentAltPessoa_csep = GerarComentAltPessoa_csep
            End If
            reg.FVS_csep = FVS_csep
            reg.FVM_csep = FVM_csep
            reg.AvaliacaoFornecedor_csep = AvaliacaoFornecedor_csep
        End if

        Return reg            
    End Function

    
    Private kz As ConfigSGQGrupoDeEmpresaColumnNames

''' <summary>
''' Created on the first call and reused, so every caller of this method on the same entity receives
''' the same ConfigSGQGrupoDeEmpresaColumnNames instance.
''' </summary>
Public Function ColumnNamesCOM() As ConfigSGQGrupoDeEmpresaColumnNames
        If kz Is Nothing Then
            kz = New ConfigSGQGrupoDeEmpresaColumnNames()
        End If
        Return kz
    End Function 

''' <summary>
''' One holder per entity. Each typed property passes its slot here, together with the column name,
''' to GetField.
''' </summary>
Private fields As New MyFields()

''' <summary>
''' One Field slot per column. The class is private and is reached only through the typed
''' properties' GetField calls.
''' </summary>
Private Class MyFields
        Public Property CodGrpEmp_csep As UAUADODB.Field
        Public Property GerarComentAltPessoa_csep As UAUADODB.Field
        Public Property FVS_csep As UAUADODB.Field
        Public Property FVM_csep As UAUADODB.Field
        Public Property AvaliacaoFornecedor_csep As UAUADODB.Field
    End Class               

End Class
