' Maps one database table, whose name is set in the constructor as QuerySource, to a typed entity
' built on SqlClientEntity, and builds its SQL from ADO parameters. Where, Aggregate and Joins
' each lazily create one helper per entity; those helpers register filter, aggregate and join
' parameters on the shared Query object as their properties are read. The typed properties read
' and write the current row through cached Field slots. The insert, update and delete commands all
' draw on the same four Parameters. The Info-based methods validate first, then delegate to the
' base class and keep the loaded rows in step with the database.
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Text
Imports UAUADODB
''' <summary>
''' Abstract base for the table entity; the four column members share one spelling across
''' ColumnNames, Parameters, MyFields and the typed properties, and the SQL builders depend on that
''' match.
''' </summary>
Public MustInherit Class _NotaFiscalLoteRPSRet
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Where Clause"
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

#Region "TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumNflt_nflr() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' The column constant names the SQL column and the Parameters entry supplies
                    ' its type and size; the operand is always Equal, though the returned object
                    ' can still be changed by the caller.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumNflt_nflr, Parameters.NumNflt_nflr, DAL.WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, so merely reading the property
                    ' changes the query that will later run.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProtocoloRec_nflr() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumProtocoloRec_nflr, Parameters.NumProtocoloRec_nflr, DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SituacaoLote_nflr() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.SituacaoLote_nflr, Parameters.SituacaoLote_nflr, DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumLote_nflr() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumLote_nflr, Parameters.NumLote_nflr, DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause as WhereClause
        End Class
#End Region

        ''' <summary>
        ''' The first read creates and registers the filter through the tear-off; later reads return
        ''' the cached object without adding another one.
        ''' </summary>
        Public ReadOnly Property NumNflt_nflr() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _NumNflt_nflr_W Is Nothing Then
                    _NumNflt_nflr_W = TearOff.NumNflt_nflr
                End If
                Return _NumNflt_nflr_W
            End Get
        End Property

        Public ReadOnly Property NumProtocoloRec_nflr() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _NumProtocoloRec_nflr_W Is Nothing Then
                    _NumProtocoloRec_nflr_W = TearOff.NumProtocoloRec_nflr
                End If
                Return _NumProtocoloRec_nflr_W
            End Get
        End Property

        Public ReadOnly Property SituacaoLote_nflr() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _SituacaoLote_nflr_W Is Nothing Then
                    _SituacaoLote_nflr_W = TearOff.SituacaoLote_nflr
                End If
                Return _SituacaoLote_nflr_W
            End Get
        End Property

        Public ReadOnly Property NumLote_nflr() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _NumLote_nflr_W Is Nothing Then
                    _NumLote_nflr_W = TearOff.NumLote_nflr
                End If
                Return _NumLote_nflr_W
            End Get
        End Property

        Private _NumNflt_nflr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _NumProtocoloRec_nflr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _SituacaoLote_nflr_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _NumLote_nflr_W As Talledex.UAU.DAL.WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cached filters and flushes every where parameter on the Query; both steps are
        ''' needed, or a cached property would return a filter the Query no longer holds.
        ''' </summary>
        Public Sub WhereClauseReset()

        _NumNflt_nflr_W = Nothing
        _NumProtocoloRec_nflr_W = Nothing
        _SituacaoLote_nflr_W = Nothing
        _NumLote_nflr_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Entity whose Query receives the parameters; the tear-off reaches it through its
        ''' back-reference to this clause.
        ''' </summary>
        Private _entity As Talledex.UAU.DAL.BusinessEntity 

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub
            
        Private _tearOff As TearOffWhereParameter
        ''' <summary>
        ''' Created once per clause and passed this clause, so every tear-off property works against
        ''' the same entity and Query.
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
#End Region	

#Region "Aggregate Clause"
    <System.Runtime.InteropServices.ComVisible(False)>
    Public class AggregateClause

        Public ReadOnly Property NumNflt_nflr() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _NumNflt_nflr_W Is Nothing Then
                    _NumNflt_nflr_W = TearOff.NumNflt_nflr
                End If
                Return _NumNflt_nflr_W
            End Get
        End Property

        Public ReadOnly Property NumProtocoloRec_nflr() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _NumProtocoloRec_nflr_W Is Nothing Then
                    _NumProtocoloRec_nflr_W = TearOff.NumProtocoloRec_nflr
                End If
                Return _NumProtocoloRec_nflr_W
            End Get
        End Property

        Public ReadOnly Property SituacaoLote_nflr() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _SituacaoLote_nflr_W Is Nothing Then
                    _SituacaoLote_nflr_W = TearOff.SituacaoLote_nflr
                End If
                Return _SituacaoLote_nflr_W
            End Get
        End Property

        Public ReadOnly Property NumLote_nflr() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _NumLote_nflr_W Is Nothing Then
                    _NumLote_nflr_W = TearOff.NumLote_nflr
                End If
                Return _NumLote_nflr_W
            End Get
        End Property

        Private _NumNflt_nflr_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _NumProtocoloRec_nflr_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _SituacaoLote_nflr_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _NumLote_nflr_W As Talledex.UAU.DAL.AggregateParameter = Nothing

        ''' <summary>
        ''' Clears both the cached parameters and the Query's aggregate list; clearing only one
        ''' would leave the two out of step.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _NumNflt_nflr_W = Nothing
        _NumProtocoloRec_nflr_W = Nothing
        _SituacaoLote_nflr_W = Nothing
        _NumLote_nflr_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As Talledex.UAU.DAL.BusinessEntity 

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub
            
        Private _tearOff As TearOffAggregateParameter
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "AggregateParameter TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
      Public ReadOnly Property NumNflt_nflr() As Talledex.UAU.DAL.AggregateParameter
       Get
        ' Unlike where parameters, aggregates are added without a QuerySource argument and carry
        ' no operand.
        Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumNflt_nflr, Parameters.NumNflt_nflr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
        Return where
       End Get
      End Property

      Public ReadOnly Property NumProtocoloRec_nflr() As Talledex.UAU.DAL.AggregateParameter
       Get
        Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumProtocoloRec_nflr, Parameters.NumProtocoloRec_nflr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
        Return where
       End Get
      End Property

      Public ReadOnly Property SituacaoLote_nflr() As Talledex.UAU.DAL.AggregateParameter
       Get
        Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.SituacaoLote_nflr, Parameters.SituacaoLote_nflr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
        Return where
       End Get
      End Property

      Public ReadOnly Property NumLote_nflr() As Talledex.UAU.DAL.AggregateParameter
       Get
        Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumLote_nflr, Parameters.NumLote_nflr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
        Return where
       End Get
      End Property


   Private _clause as AggregateClause
  End Class
#End Region	
    End Class
#End Region	

#Region "Join Clause"
'*****************  Join Class and Clause class
    <System.Runtime.InteropServices.ComVisible(False)>
Public Class JoinClause

        Private _NumNflt_nflr_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumProtocoloRec_nflr_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _SituacaoLote_nflr_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumLote_nflr_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Private _joinparameter As Talledex.UAU.DAL.JoinParameter

        Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Private _tearOff As TearOffJoinParameter
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off is given the JoinParameter itself rather than this clause, so
                    ' it reads and writes the same JoinConditions map.
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the shared conditions map and the cached references together, so a later
        ''' property read builds a fresh condition instead of returning one that was removed.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _NumNflt_nflr_J = Nothing
            _NumProtocoloRec_nflr_J = Nothing
            _SituacaoLote_nflr_J = Nothing
            _NumLote_nflr_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the join condition keyed by the computed column name, creating and registering
        ''' it only when absent; on reuse the existing condition comes back unchanged and the
        ''' Operand argument is ignored.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
            Dim joinCond As Talledex.UAU.DAL.JoinCondition
            Dim columnName As String
            If FromJoinClause Is Nothing Then
                ' With no source clause, the key is the bare column: a parameter named
                ' "@NumLote_nflr" yields "NumLote_nflr", the same key the tear-off uses.
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause, the name is qualified by that join's alias: alias "L" and
                ' "@NumLote_nflr" give "[L].[NumLote_nflr]", a key distinct from the bare column
                ' name.
                columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            ' Checking the key first keeps the map to one condition per name, so repeated calls
            ' refer to one condition.
            If _joinparameter.JoinConditions.ContainsKey(columnName) Then
                joinCond = _joinparameter.JoinConditions(columnName)
            Else
                joinCond = New Talledex.UAU.DAL.JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(joinCond)
            End If
            Return joinCond
        End Function

        ''' <summary>
        ''' Caches the tear-off result; because the tear-off itself looks the key up in the shared
        ''' map, a new JoinClause over the same JoinParameter still finds the same condition.
        ''' </summary>
        Public ReadOnly Property NumNflt_nflr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumNflt_nflr_J Is Nothing Then
                    _NumNflt_nflr_J = TearOff.NumNflt_nflr
                End If
                Return _NumNflt_nflr_J
            End Get
        End Property

        Public ReadOnly Property NumProtocoloRec_nflr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumProtocoloRec_nflr_J Is Nothing Then
                    _NumProtocoloRec_nflr_J = TearOff.NumProtocoloRec_nflr
                End If
                Return _NumProtocoloRec_nflr_J
            End Get
        End Property

        Public ReadOnly Property SituacaoLote_nflr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _SituacaoLote_nflr_J Is Nothing Then
                    _SituacaoLote_nflr_J = TearOff.SituacaoLote_nflr
                End If
                Return _SituacaoLote_nflr_J
            End Get
        End Property

        Public ReadOnly Property NumLote_nflr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumLote_nflr_J Is Nothing Then
                    _NumLote_nflr_J = TearOff.NumLote_nflr
                End If
                Return _NumLote_nflr_J
            End Get
        End Property

    <System.Runtime.InteropServices.ComVisible(False)>
Public Class TearOffJoinParameter

Public Sub New(ByVal clause As JoinParameter)
Me._clause = clause
End Sub


Public ReadOnly Property NumNflt_nflr() As Talledex.UAU.DAL.JoinCondition
Get
        If _clause.JoinConditions.ContainsKey(ColumnNames.NumNflt_nflr) = True Then
            return _clause.JoinConditions(ColumnNames.NumNflt_nflr)
        Else
' New conditions carry this entity's table name as their final argument and an Equal operand; the
' Nothing and False arguments are passed as shown and are not interpreted here.
Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumNflt_nflr, Parameters.NumNflt_nflr, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalLoteRPSRet")
' Added to the JoinParameter before returning, so the ContainsKey check on the next read returns
' this same object.
me._clause.AddJoinCondition(where)
            return where
        End If
End Get
End Property

Public ReadOnly Property NumProtocoloRec_nflr() As Talledex.UAU.DAL.JoinCondition
Get
        If _clause.JoinConditions.ContainsKey(ColumnNames.NumProtocoloRec_nflr) = True Then
            return _clause.JoinConditions(ColumnNames.NumProtocoloRec_nflr)
        Else
Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumProtocoloRec_nflr, Parameters.NumProtocoloRec_nflr, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalLoteRPSRet")
me._clause.AddJoinCondition(where)
            return where
        End If
End Get
End Property

Public ReadOnly Property SituacaoLote_nflr() As Talledex.UAU.DAL.JoinCondition
Get
        If _clause.JoinConditions.ContainsKey(ColumnNames.SituacaoLote_nflr) = True Then
            return _clause.JoinConditions(ColumnNames.SituacaoLote_nflr)
        Else
Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.SituacaoLote_nflr, Parameters.SituacaoLote_nflr, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalLoteRPSRet")
me._clause.AddJoinCondition(where)
            return where
        End If
End Get
End Property

Public ReadOnly Property NumLote_nflr() As Talledex.UAU.DAL.JoinCondition
Get
        If _clause.JoinConditions.ContainsKey(ColumnNames.NumLote_nflr) = True Then
            return _clause.JoinConditions(ColumnNames.NumLote_nflr)
        Else
Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumLote_nflr, Parameters.NumLote_nflr, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalLoteRPSRet")
me._clause.AddJoinCondition(where)
            return where
        End If
End Get
End Property


Private _clause as Talledex.UAU.DAL.JoinParameter
End Class

End Class	
#End Region	

#Region "Parameters"
    <System.Runtime.InteropServices.ComVisible(False)>
    Public class Parameters 
    
        Public Shared ReadOnly Property NumNflt_nflr() As UAUADODB.Parameter
            Get
                ' The "@" prefix plus the column name is what the insert builder and
                ' AddJoinCondition strip back into a column name, so the two spellings must stay
                ' aligned.
                Return  UAUADODBUtil.CriaADODBAParameter("@NumNflt_nflr", SqlDbType.Int, 0) 
            End Get
        End Property

        Public Shared ReadOnly Property NumProtocoloRec_nflr() As UAUADODB.Parameter
            Get
                ' VarChar with size 60; the fixed-width types in this class pass a size of 0.
                Return  UAUADODBUtil.CriaADODBAParameter("@NumProtocoloRec_nflr", SqlDbType.VarChar, 60) 
            End Get
        End Property

        Public Shared ReadOnly Property SituacaoLote_nflr() As UAUADODB.Parameter
            Get
                ' TinyInt column, matching the Byte type of the SituacaoLote_nflr property and its
                ' string converters.
                Return  UAUADODBUtil.CriaADODBAParameter("@SituacaoLote_nflr", SqlDbType.TinyInt, 0) 
            End Get
        End Property

        Public Shared ReadOnly Property NumLote_nflr() As UAUADODB.Parameter
            Get
                Return  UAUADODBUtil.CriaADODBAParameter("@NumLote_nflr", SqlDbType.Int, 0) 
            End Get
        End Property

End Class
#End Region	

#Region "ColumnNames"
''' <summary>
''' SQL column names used for field lookup, null checks and join keys; each constant equals its
''' parameter name without "@".
''' </summary>
<System.Runtime.InteropServices.ComVisible(false)> Public Class ColumnNames

Public Const NumNflt_nflr As String = "NumNflt_nflr"
Public Const NumProtocoloRec_nflr As String = "NumProtocoloRec_nflr"
Public Const SituacaoLote_nflr As String = "SituacaoLote_nflr"
Public Const NumLote_nflr As String = "NumLote_nflr"

End Class

''' <summary>
''' This inner class is provided only as a way for VB6 Com Components
''' to access the public constants. When using .Net use the root level ColumnNames
''' class.
''' </summary>
<Microsoft.VisualBasic.ComClass()>
Public Class NotaFiscalLoteRPSRetColumnNames

        Public ReadOnly Property NumNflt_nflr() As String
            Get 
                Return ColumnNames.NumNflt_nflr 
            End Get
        End Property
        
        Public ReadOnly Property NumProtocoloRec_nflr() As String
            Get 
                Return ColumnNames.NumProtocoloRec_nflr 
            End Get
        End Property
        
        Public ReadOnly Property SituacaoLote_nflr() As String
            Get 
                Return ColumnNames.SituacaoLote_nflr 
            End Get
        End Property
        
        Public ReadOnly Property NumLote_nflr() As String
            Get 
                Return ColumnNames.NumLote_nflr 
            End Get
        End Property
        
End Class
#End Region	

    ''' <summary>
    ''' One MyFields instance per entity holds the Field slot for each column, and every typed
    ''' property passes its slot to GetField together with the column name.
    ''' </summary>
    Private fields As _NotaFiscalLoteRPSRet.MyFields = New _NotaFiscalLoteRPSRet.MyFields
    ''' <summary>
    ''' Plain holder of four Field references with no logic; what GetField does with the slot is
    ''' decided by the base class.
    ''' </summary>
    Private Class MyFields
        Private _NumNflt_nflr As UAUADODB.Field 
        Private _NumProtocoloRec_nflr As UAUADODB.Field 
        Private _SituacaoLote_nflr As UAUADODB.Field 
        Private _NumLote_nflr As UAUADODB.Field 

        Public Property NumNflt_nflr() As UAUADODB.Field 
            Get
                Return Me._NumNflt_nflr
            End Get
            Set(ByVal Value As UAUADODB.Field )
                Me._NumNflt_nflr = Value
            End Set
        End Property

        Public Property NumProtocoloRec_nflr() As UAUADODB.Field 
            Get
                Return Me._NumProtocoloRec_nflr
            End Get
            Set(ByVal Value As UAUADODB.Field )
                Me._NumProtocoloRec_nflr = Value
            End Set
        End Property

        Public Property SituacaoLote_nflr() As UAUADODB.Field 
            Get
                Return Me._SituacaoLote_nflr
            End Get
            Set(ByVal Value As UAUADODB.Field )
                Me._SituacaoLote_nflr = Value
            End Set
        End Property

        Public Property NumLote_nflr() As UAUADODB.Field 
            Get
                Return Me._NumLote_nflr
            End Get
            Set(ByVal Value As UAUADODB.Field )
                Me._NumLote_nflr = Value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' QuerySource becomes the table name in every SELECT, INSERT and DELETE built below and in
    ''' each WhereParameter registered by WhereClause.
    ''' </summary>
    Public Sub New() 
        Me.QuerySource = "NotaFiscalLoteRPSRet"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

''' <summary>
''' Loads every row with no parameters; unlike the other statements, the table name is not wrapped
''' in brackets here.
''' </summary>
Public Function LoadAll() As Boolean

        Dim parms As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parms, CommandTypeEnum.adCmdText)
    End Function

''' <summary>
''' Loads a single record based on the primary key.  
''' </summary>
''' <param name="NumNflt_nflr">Type : Int32, NumNflt_nflr.</param>
    Public Overridable Function LoadByPrimaryKey(ByVal NumNflt_nflr As Int32) As Boolean

        ' The key value is keyed by the shared Parameters object, and the same dictionary feeds
        ' both the declaration text and the load call.
        Dim parms As ListDictionary = New ListDictionary()
        Dim sqlWhere As String = ""
        parms.Add(Parameters.NumNflt_nflr, NumNflt_nflr)
        ' Parameter declaration text goes first; the SELECT is appended after it, so the command
        ' sent is declarations followed by the query.
        Dim sql as String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
        ' sqlWhere is still empty at this point, so the text ends in "WHERE " and the key
        ' condition is only appended in the final call below.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlWhere

        ' The condition comes from the base class, which builds it from the key fields listed by
        ' GetPrimaryKeyFields.
        sqlWhere = Me.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sql  & " " & sqlWhere , parms, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Lazily created on the first ColumnNamesCOM call and then reused for this entity.
    ''' </summary>
    Private ColumnNamesCamposObjectModel11 As NotaFiscalLoteRPSRetColumnNames = Nothing
    Public Function ColumnNamesCOM() As NotaFiscalLoteRPSRetColumnNames
        If Me.ColumnNamesCamposObjectModel11 Is Nothing Then
            Me.ColumnNamesCamposObjectModel11 = New NotaFiscalLoteRPSRetColumnNames()
        End If

        Return Me.ColumnNamesCamposObjectModel11
    End Function	
    
''' <summary>
''' Reads and writes the key column of the current row as Int32 through the cached Field slot.
''' </summary>
Public Overridable Property NumNflt_nflr As Int32
Get
Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumNflt_nflr, ColumnNames.NumNflt_nflr))
End Get
Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumNflt_nflr, ColumnNames.NumNflt_nflr), Value)
End Set
End Property

Public Overridable Property NumProtocoloRec_nflr As String
Get
Return MyBase.GetString(MyBase.GetField(Me.fields.NumProtocoloRec_nflr, ColumnNames.NumProtocoloRec_nflr))
End Get
Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.NumProtocoloRec_nflr, ColumnNames.NumProtocoloRec_nflr), Value)
End Set
End Property

''' <summary>
''' TinyInt is exposed as Byte, so values outside 0 to 255 cannot be assigned through this property.
''' </summary>
Public Overridable Property SituacaoLote_nflr As Byte
Get
Return MyBase.GetByte(MyBase.GetField(Me.fields.SituacaoLote_nflr, ColumnNames.SituacaoLote_nflr))
End Get
Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.SituacaoLote_nflr, ColumnNames.SituacaoLote_nflr), Value)
End Set
End Property

Public Overridable Property NumLote_nflr As Int32
Get
Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumLote_nflr, ColumnNames.NumLote_nflr))
End Get
Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumLote_nflr, ColumnNames.NumLote_nflr), Value)
End Set
End Property


''' <summary>
''' String views of the columns: an empty string stands for a database null in both directions, so a
''' null reads back as "" and assigning "" makes the column null.
''' </summary>
Public Overridable Property s_NumNflt_nflr As String
Get
If MyBase.IsColumnNull(ColumnNames.NumNflt_nflr) Then
	Return String.Empty
Else
	Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumNflt_nflr, ColumnNames.NumNflt_nflr))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumNflt_nflr)
            Else
                ' Non-empty text is converted by the base class and then stored through the typed
                ' property, which goes through the same Field path as a direct Int32 assignment.
                NumNflt_nflr = MyBase.SetIntegerAsString(Value)
            End If
End Set
End Property

Public Overridable Property s_NumProtocoloRec_nflr As String
Get
If MyBase.IsColumnNull(ColumnNames.NumProtocoloRec_nflr) Then
	Return String.Empty
Else
	Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.NumProtocoloRec_nflr, ColumnNames.NumProtocoloRec_nflr))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumProtocoloRec_nflr)
            Else
                ' For the VarChar column the text passes through SetStringAsString before storage;
                ' only an exactly empty string is turned into null, so whitespace is stored as
                ' given.
                NumProtocoloRec_nflr = MyBase.SetStringAsString(Value)
            End If
End Set
End Property

Public Overridable Property s_SituacaoLote_nflr As String
Get
If MyBase.IsColumnNull(ColumnNames.SituacaoLote_nflr) Then
	Return String.Empty
Else
	Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.SituacaoLote_nflr, ColumnNames.SituacaoLote_nflr))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.SituacaoLote_nflr)
            Else
                SituacaoLote_nflr = MyBase.SetByteAsString(Value)
            End If
End Set
End Property

Public Overridable Property s_NumLote_nflr As String
Get
If MyBase.IsColumnNull(ColumnNames.NumLote_nflr) Then
	Return String.Empty
Else
	Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumLote_nflr, ColumnNames.NumLote_nflr))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumLote_nflr)
            Else
                NumLote_nflr = MyBase.SetIntegerAsString(Value)
            End If
End Set
End Property


    ''' <summary>
    ''' Access the Query.Where clause
    ''' </summary>
Public ReadOnly Property Where() As WhereClause
        Get 
            ' Created once per entity, so filters registered through Where stay on the Query until
            ' WhereClauseReset is called.
            If Me._whereClause Is Nothing Then
                Me._whereClause = New WhereClause(Me)
            End If
        
            Return Me._whereClause
        End Get
    End Property

    ''' <summary>
    ''' Access the Query.Aggregate clause
    ''' </summary>
Public ReadOnly Property Aggregate() As AggregateClause
        Get 
            If Me._aggregateClause Is Nothing Then
                Me._aggregateClause = New AggregateClause(Me)
            End If
        
            Return Me._aggregateClause
        End Get
    End Property


    Private _whereClause As WhereClause = Nothing 
    Private _aggregateClause As AggregateClause = Nothing 

    ''' <summary>
    ''' Builds a positional INSERT over every parameter CreateParameters appends, so the column list
    ''' and the "?" placeholders share one order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

Dim cmd As Command = new CommandClass
Dim fieldNames As StringBuilder = New StringBuilder()
Dim fieldValues As StringBuilder = New StringBuilder()
cmd.CommandType = CommandTypeEnum.adCmdText
    CreateParameters(cmd)
    For Each p As Parameter In CType(cmd.Parameters, IEnumerable)

        fieldNames.Append("[")
        ' The column name is the parameter name with "@" removed, which works only while
        ' Parameters names equal ColumnNames plus "@".
        fieldNames.Append(p.Name.Replace("@", ""))
        fieldNames.Append("],")
        fieldValues.Append("?,")
    Next
    ' The last character of each builder is a trailing comma and is cut off; with the four
    ' parameters the result is INSERT INTO [NotaFiscalLoteRPSRet]
    ' ([NumNflt_nflr],[NumProtocoloRec_nflr],[SituacaoLote_nflr],[NumLote_nflr]) VALUES (?,?,?,?).
    cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, fieldNames.ToString(0, fieldNames.Length - 1), fieldValues.ToString(0, fieldValues.Length - 1))

    Return cmd

End Function
 
Protected Overrides Function GetUpdateCommand() As Command

Dim cmd As Command = New CommandClass
cmd.CommandType = CommandTypeEnum.adCmdText

    CreateParameters(cmd)

    ' The UPDATE text is produced by the base class from the four appended parameters, so changing
    ' CreateParameters changes both the INSERT and the UPDATE.
    cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

    return cmd

End Function	

Protected Overrides Function GetDeleteCommand() As Command

Dim cmd As Command = New CommandClass

cmd.CommandType = CommandTypeEnum.adCmdText
' Only the key parameter is appended, since the DELETE needs nothing but the key condition.
cmd.Parameters.Append(Parameters.NumNflt_nflr)

    ' Declarations come first and the DELETE text is appended after them, the same layout
    ' LoadByPrimaryKey uses.
    cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

    cmd.CommandText = cmd.CommandText & "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

    Return cmd

End Function	

''' <summary>
''' The order here sets the positional order of the INSERT placeholders and of the parameters handed
''' to GetSQLUpdate.
''' </summary>
Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.NumNflt_nflr)

        cmd.Parameters.Append(Parameters.NumProtocoloRec_nflr)

        cmd.Parameters.Append(Parameters.SituacaoLote_nflr)

        cmd.Parameters.Append(Parameters.NumLote_nflr)

End Sub

    Protected Overrides Function GetPrimaryKeyFields() As String()

        ' A single-column key; GetWherePrimaryKey and the key lookups in the base class rely on
        ' this list.
        Return New String() {ColumnNames.NumNflt_nflr}

    End Function

''' <summary>
''' Positions the view by stepping from the first row, so the cost grows with Index. The
''' index is zero-based: with RowCount 3, Index 2 ends on the third row, Index 0 or any
''' negative value stays on the first row, and Index 3 or more steps to the last row.
''' </summary>
Public Sub Item(ByVal Index As Int32)
Dim iRecIndex As Integer
' With RowCount 0 this branch is also taken for Index 0: Rewind runs and the loop from 0 to -2
' makes no steps.
If Index >= MyBase.RowCount Then 
Me.Rewind()
' Stepping RowCount - 1 times from the first row ends on the last row; with RowCount 3 the loop
' runs for 0 and 1, two moves.
For iRecIndex = 0 To Me.RowCount - 2
	Me.MoveNext()
Next
else
If Index <= 0 Then 
                Me.Rewind()
        else 
	Me.Rewind()
	' Index moves from the first row: Index 1 makes one MoveNext and lands on the second row.
	For iRecIndex = 0 To Index - 1
		Me.MoveNext()
	Next
End If
End If
End Sub

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Public Default ReadOnly Property Join(JoinedAlias as String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' A new JoinClause is built on each lookup, so its cached fields do not
                    ' persist, but the conditions stay in the shared JoinParameter and are found
                    ' again by key.
                    Return new JoinClause(DirectCast(Me, ListJoinsParameter)(JoinedAlias))
                Else
                    ' An unknown alias gives Nothing rather than an error, so callers must check
                    ' the result before use.
                    Return Nothing
                End If
            End Get
        End Property
    
    End Class

#Region "Joins Proxy"
    Private _joins As JoinsProxy = Nothing
    Public ReadOnly Property Joins As JoinsProxy
        Get
            ' Created on first access and handed to Query.SetJoins only then, so later reads
            ' return the same registered list.
            If _joins Is Nothing Then
                _joins = new JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If

            return _joins 
        End Get
    End Property

    ''' <summary>
    ''' Validation entry point used by AddNew, Insert and Alter before any data is written; the bare
    ''' Throw rethrows with the original stack trace kept.
    ''' </summary>
    Private Sub ValidaDados(ByVal objNotaFiscalLoteRPSRetInfo As NotaFiscalLoteRPSRetInfo)
        Try
            Me.ValidaDadosNotNull(objNotaFiscalLoteRPSRetInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Hook called by both Delete overloads with the key value before any row is removed.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal NumNflt_nflr As Int32)
    End Sub

    Private Sub ValidaDadosNotNull(ByVal objNotaFiscalLoteRPSRetInfo As NotaFiscalLoteRPSRetInfo)
        Dim strMsg As String = ""

        Try
            ' A non-empty strMsg raises ExceptionValoresInvalidos with an empty first argument and
            ' the accumulated message as the second.
            If strMsg <> "" Then
                Throw New ExceptionValoresInvalidos("", strMsg)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Adds a row or updates a loaded one: when rows are already in memory the key is searched
    ''' first, and only a miss (EOF) adds a new row, otherwise the found row is overwritten.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objNotaFiscalLoteRPSRetInfo As NotaFiscalLoteRPSRetInfo)
        Try
            'Redefine o metodo AddNew. Pode ser alterado para bloquear o AddNew
            ValidaDados(objNotaFiscalLoteRPSRetInfo)
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objNotaFiscalLoteRPSRetInfo)
                If (DefaultView.EOF) Then
                    MyBase.AddNew()
                End If
            Else
                ' With no rows loaded there is nothing to search, so a new row is always added.
                MyBase.AddNew()
            End If
                ' The key is copied unconditionally, while the other columns go through the null
                ' checks below, so a null in the Info object becomes a null column rather than a
                ' default value.
                NumNflt_nflr = objNotaFiscalLoteRPSRetInfo.NumNflt_nflr
            If objNotaFiscalLoteRPSRetInfo.IsColumnNull(objNotaFiscalLoteRPSRetInfo.ColumnNames().NumProtocoloRec_nflr)Then
                MyBase.SetColumnNull(objNotaFiscalLoteRPSRetInfo.ColumnNames().NumProtocoloRec_nflr)
            Else
                NumProtocoloRec_nflr = objNotaFiscalLoteRPSRetInfo.NumProtocoloRec_nflr
            End If
            If objNotaFiscalLoteRPSRetInfo.IsColumnNull(objNotaFiscalLoteRPSRetInfo.ColumnNames().SituacaoLote_nflr)Then
                MyBase.SetColumnNull(objNotaFiscalLoteRPSRetInfo.ColumnNames().SituacaoLote_nflr)
            Else
                SituacaoLote_nflr = objNotaFiscalLoteRPSRetInfo.SituacaoLote_nflr
            End If
            If objNotaFiscalLoteRPSRetInfo.IsColumnNull(objNotaFiscalLoteRPSRetInfo.ColumnNames().NumLote_nflr)Then
                MyBase.SetColumnNull(objNotaFiscalLoteRPSRetInfo.ColumnNames().NumLote_nflr)
            Else
                NumLote_nflr = objNotaFiscalLoteRPSRetInfo.NumLote_nflr
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Insert(ByVal objNotaFiscalLoteRPSRetInfo As NotaFiscalLoteRPSRetInfo)
        Try
            Me.ValidaDados(objNotaFiscalLoteRPSRetInfo)
            ' Validation runs before the base Insert, so an exception from ValidaDados stops the
            ' write.
            MyBase.Insert(objNotaFiscalLoteRPSRetInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Alter(ByVal objNotaFiscalLoteRPSRetInfo As NotaFiscalLoteRPSRetInfo)
        Try
            Me.ValidaDados(objNotaFiscalLoteRPSRetInfo)
            MyBase.Alter(objNotaFiscalLoteRPSRetInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal NumNflt_nflr As Int32)
        Try
            Me.ValidaDELETE(NumNflt_nflr)
            ' Builds an Info object holding only the key, which is all the other Delete overload
            ' reads.
            Dim objInfo As NotaFiscalLoteRPSRetInfo = New NotaFiscalLoteRPSRetInfo()
                objInfo.NumNflt_nflr = NumNflt_nflr

            Delete(objInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal objNotaFiscalLoteRPSRetInfo As NotaFiscalLoteRPSRetInfo)
        Dim apagar As NotaFiscalLoteRPSRet = New NotaFiscalLoteRPSRet()
        Try
            Me.ValidaDELETE(objNotaFiscalLoteRPSRetInfo.NumNflt_nflr)

            ' The database delete runs first; the steps below only bring the rows held in memory
            ' into line with it.
            MyBase.Delete(objNotaFiscalLoteRPSRetInfo)

            If MyBase.RowCount <> 0 Then
                ' The current position and filter are saved because FindByPrimaryKey moves the
                ' view, and they are restored at the end whether or not a row was found.
                MyBase.ArmazenarPosicaoEFiltro()
                Dim objInfoNotaFiscalLoteRPSRet As NotaFiscalLoteRPSRetInfo = New NotaFiscalLoteRPSRetInfo()
                    objInfoNotaFiscalLoteRPSRet.NumNflt_nflr = objNotaFiscalLoteRPSRetInfo.NumNflt_nflr

                MyBase.FindByPrimaryKey(objInfoNotaFiscalLoteRPSRet)

                If (DefaultView.EOF = False) Then
                    ' Removes the matching in-memory row and accepts the change for that row
                    ' alone, so the local set no longer shows a row already deleted in the
                    ' database.
                    DefaultView.Delete(AffectEnum.adAffectCurrent)
                    AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' If there is no current row (BOF or EOF true), a blank info object is returned. Otherwise
    ''' the current row is copied, and null columns are left unset in the result.
    ''' </summary>
    Public Function GetInfoData() As NotaFiscalLoteRPSRetInfo
        Dim objInfo As New NotaFiscalLoteRPSRetInfo()
        If DefaultView.EOF = True Or DefaultView.BOF = True Then
        Else
            ' The key is copied without a null check, while the other three columns are copied
            ' only when not null, leaving their Info defaults in place otherwise.
            objInfo.NumNflt_nflr = NumNflt_nflr
            If Not MyBase.IsColumnNull(ColumnNames.NumProtocoloRec_nflr) Then
                objInfo.NumProtocoloRec_nflr = NumProtocoloRec_nflr
            End If
            If Not MyBase.IsColumnNull(ColumnNames.SituacaoLote_nflr) Then
                objInfo.SituacaoLote_nflr = SituacaoLote_nflr
            End If
            If Not MyBase.IsColumnNull(ColumnNames.NumLote_nflr) Then
                objInfo.NumLote_nflr = NumLote_nflr
            End If
        End If
        Return objInfo
    End Function

#End Region   
End Class
