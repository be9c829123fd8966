' Maps the EntidadeEducativa table onto an ADO-style recordset entity derived from
' SqlClientEntity, with typed and string-form accessors for its six columns. Queries are built
' through the lazily created Where, Aggregate and Joins objects, which register parameters with
' the inherited Query; LoadAll and LoadByPrimaryKey then fill the recordset. AddNew, Insert, Alter
' and Delete run ValidaDados on an EntidadeEducativaInfo before handing off to the base class. The
' overridden GetInsertCommand, GetUpdateCommand and GetDeleteCommand build command text from the
' parameter list that CreateParameters assembles. Numero_educ is both primary key and identity, so
' it is left out of the inserted columns and comes back through an output parameter.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text


Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB

''' <summary>
''' Abstract, so callers work with a concrete subclass such as the EntidadeEducativa created inside
''' Delete. ColumnNames, Parameters, MyFields and the typed properties all repeat the same six
''' column names, so adding or renaming a column means editing each of these sets in step.
''' </summary>
Public MustInherit Class _EntidadeEducativa
    Inherits SqlClientEntity

    Public Sub New()
        ' QuerySource names the table that every SQL string and where registration below uses.
        ' Here that covers LoadAll, LoadByPrimaryKey, the tear-off where parameters and the insert
        ' and delete text, so changing it retargets all of them at once.
        Me.QuerySource = "EntidadeEducativa"
    End Sub

#Region "Nested Classes"

    #Region "Parameters"
    ''' <summary>
    ''' Parameter definitions for the six columns, each carrying the SQL type and size used in
    ''' command text and where clauses. Each read calls UAUADODBUtil.CriaADODBAParameter again, and
    ''' nothing is cached in this class.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public class Parameters 

     ''' <summary>
     ''' Size 0 is passed for the fixed-width types (Int, DateTime, TinyInt, SmallInt). Only
     ''' UsrAlt_educ passes a length, 8, to match its VarChar column.
     ''' </summary>
     Public Shared ReadOnly Property CodPes_educ() As Parameter
      Get
       Return UAUADODBUtil.CriaADODBAParameter("@CodPes_educ", SqlDbType.Int, 0)
      End Get
     End Property	
     Public Shared ReadOnly Property DataAlt_educ() As Parameter
      Get
       Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_educ", SqlDbType.DateTime, 0)
      End Get
     End Property	
     Public Shared ReadOnly Property UsrAlt_educ() As Parameter
      Get
       Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_educ", SqlDbType.VarChar, 8)
      End Get
     End Property	
     Public Shared ReadOnly Property Anexos_educ() As Parameter
      Get
       Return UAUADODBUtil.CriaADODBAParameter("@Anexos_educ", SqlDbType.TinyInt, 0)
      End Get
     End Property	
     Public Shared ReadOnly Property NumEst_educ() As Parameter
      Get
       Return UAUADODBUtil.CriaADODBAParameter("@NumEst_educ", SqlDbType.SmallInt, 0)
      End Get
     End Property	
     Public Shared ReadOnly Property Numero_educ() As Parameter
      Get
       Return UAUADODBUtil.CriaADODBAParameter("@Numero_educ", SqlDbType.Int, 0)
      End Get
     End Property	

    End class		
    #End Region	

    #Region "ColumnNames"
    
    ''' <summary>
    ''' Compile-time constants for the column names, used by the where, aggregate and join builders
    ''' and by the field lookups in the typed properties.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public class ColumnNames
    
        Public Const CodPes_educ As String = "CodPes_educ"
        Public Const DataAlt_educ As String = "DataAlt_educ"
        Public Const UsrAlt_educ As String = "UsrAlt_educ"
        Public Const Anexos_educ As String = "Anexos_educ"
        Public Const NumEst_educ As String = "NumEst_educ"
        Public Const Numero_educ As String = "Numero_educ"

    End class	

    ''' <summary>
    ''' Instance wrapper over ColumnNames for COM callers, which cannot reach Const members. Each
    ''' property simply returns the matching constant, and ColumnNamesCOM hands out one shared
    ''' instance.
    ''' </summary>
    <Microsoft.VisualBasic.ComClassAttribute()>  _
    Public class EntidadeEducativaColumnNames
    
        Public ReadOnly Property CodPes_educ() As String 
            Get
                Return ColumnNames.CodPes_educ
            End Get
        End Property
        Public ReadOnly Property DataAlt_educ() As String 
            Get
                Return ColumnNames.DataAlt_educ
            End Get
        End Property
        Public ReadOnly Property UsrAlt_educ() As String 
            Get
                Return ColumnNames.UsrAlt_educ
            End Get
        End Property
        Public ReadOnly Property Anexos_educ() As String 
            Get
                Return ColumnNames.Anexos_educ
            End Get
        End Property
        Public ReadOnly Property NumEst_educ() As String 
            Get
                Return ColumnNames.NumEst_educ
            End Get
        End Property
        Public ReadOnly Property Numero_educ() As String 
            Get
                Return ColumnNames.Numero_educ
            End Get
        End Property

    End class	
    #End Region	
    
#Region "Where Clause"
    ''' <summary>
    ''' Collects equality filters for the owning entity. Each column property builds its
    ''' WhereParameter once per reset and caches it, so reading the same property twice refers to
    ''' one registered condition, not two.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' The tear-off object is created once per WhereClause. Reading one of its properties
        ''' directly always registers a new WhereParameter, which lets a caller put two conditions
        ''' on the same column. The cached properties below register only once per column.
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
        ''' The first read goes through TearOff, which adds the parameter to the entity's Query.
        ''' Later reads return the cached instance without adding anything, until WhereClauseReset
        ''' clears the cache.
        ''' </summary>
        Public ReadOnly Property CodPes_educ() As WhereParameter
            Get
                If _CodPes_educ_W Is Nothing Then
                    _CodPes_educ_W = TearOff.CodPes_educ
                End If
                Return _CodPes_educ_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_educ() As WhereParameter
            Get
                If _DataAlt_educ_W Is Nothing Then
                    _DataAlt_educ_W = TearOff.DataAlt_educ
                End If
                Return _DataAlt_educ_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_educ() As WhereParameter
            Get
                If _UsrAlt_educ_W Is Nothing Then
                    _UsrAlt_educ_W = TearOff.UsrAlt_educ
                End If
                Return _UsrAlt_educ_W
            End Get
        End Property

        Public ReadOnly Property Anexos_educ() As WhereParameter
            Get
                If _Anexos_educ_W Is Nothing Then
                    _Anexos_educ_W = TearOff.Anexos_educ
                End If
                Return _Anexos_educ_W
            End Get
        End Property

        Public ReadOnly Property NumEst_educ() As WhereParameter
            Get
                If _NumEst_educ_W Is Nothing Then
                    _NumEst_educ_W = TearOff.NumEst_educ
                End If
                Return _NumEst_educ_W
            End Get
        End Property

        Public ReadOnly Property Numero_educ() As WhereParameter
            Get
                If _Numero_educ_W Is Nothing Then
                    _Numero_educ_W = TearOff.Numero_educ
                End If
                Return _Numero_educ_W
            End Get
        End Property

        ''' <summary>
        ''' Both halves are needed. If only the cached fields were cleared, the old parameters would
        ''' stay registered in the Query. If only the Query were flushed, the properties would
        ''' return cached parameters that are no longer registered and so would have no effect.
        ''' </summary>
        Public Sub WhereClauseReset()

            _CodPes_educ_W = Nothing
            _DataAlt_educ_W = Nothing
            _UsrAlt_educ_W = Nothing
            _Anexos_educ_W = Nothing
            _NumEst_educ_W = Nothing
            _Numero_educ_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        ''' <summary>
        ''' Per-column cache of the parameter already registered through TearOff. Nothing means the
        ''' column has no cached filter since the last reset.
        ''' </summary>
        Private _CodPes_educ_W As WhereParameter = Nothing
        Private _DataAlt_educ_W As WhereParameter = Nothing
        Private _UsrAlt_educ_W As WhereParameter = Nothing
        Private _Anexos_educ_W As WhereParameter = Nothing
        Private _NumEst_educ_W As WhereParameter = Nothing
        Private _Numero_educ_W As WhereParameter = Nothing
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Builds a fresh WhereParameter on every read and registers it immediately against the
        ''' entity's QuerySource with the Equal operand. Callers can then change the returned
        ''' object.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
        Public class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
    

            Public ReadOnly Property CodPes_educ() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPes_educ, Parameters.CodPes_educ, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, so merely reading this property adds
                    ' a condition to the query. Reads made while debugging or logging count too.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_educ() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_educ, Parameters.DataAlt_educ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_educ() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_educ, Parameters.UsrAlt_educ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_educ() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_educ, Parameters.Anexos_educ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumEst_educ() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumEst_educ, Parameters.NumEst_educ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Numero_educ() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Numero_educ, Parameters.Numero_educ, WhereParameter.Operand.Equal)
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
    ''' Same lazy pattern as WhereClause, but for aggregate parameters. These are registered without
    ''' the QuerySource and without an operand.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' Created once per AggregateClause. Each direct read of a tear-off property adds another
        ''' AggregateParameter to the Query.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Cached after the first read, so repeated access refers to the single aggregate already
        ''' added for this column until AggregateClauseReset runs.
        ''' </summary>
        Public ReadOnly Property CodPes_educ() As AggregateParameter
            Get
                If _CodPes_educ_W Is Nothing Then
                    _CodPes_educ_W = TearOff.CodPes_educ
                End If
                Return _CodPes_educ_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_educ() As AggregateParameter
            Get
                If _DataAlt_educ_W Is Nothing Then
                    _DataAlt_educ_W = TearOff.DataAlt_educ
                End If
                Return _DataAlt_educ_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_educ() As AggregateParameter
            Get
                If _UsrAlt_educ_W Is Nothing Then
                    _UsrAlt_educ_W = TearOff.UsrAlt_educ
                End If
                Return _UsrAlt_educ_W
            End Get
        End Property

        Public ReadOnly Property Anexos_educ() As AggregateParameter
            Get
                If _Anexos_educ_W Is Nothing Then
                    _Anexos_educ_W = TearOff.Anexos_educ
                End If
                Return _Anexos_educ_W
            End Get
        End Property

        Public ReadOnly Property NumEst_educ() As AggregateParameter
            Get
                If _NumEst_educ_W Is Nothing Then
                    _NumEst_educ_W = TearOff.NumEst_educ
                End If
                Return _NumEst_educ_W
            End Get
        End Property

        Public ReadOnly Property Numero_educ() As AggregateParameter
            Get
                If _Numero_educ_W Is Nothing Then
                    _Numero_educ_W = TearOff.Numero_educ
                End If
                Return _Numero_educ_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the six cached aggregates and flushes them from the Query together. This keeps
        ''' the cache and the registered list consistent, for the same reason as in
        ''' WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _CodPes_educ_W = Nothing
            _DataAlt_educ_W = Nothing
            _UsrAlt_educ_W = Nothing
            _Anexos_educ_W = Nothing
            _NumEst_educ_W = Nothing
            _Numero_educ_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _CodPes_educ_W As AggregateParameter = Nothing
        Private _DataAlt_educ_W As AggregateParameter = Nothing
        Private _UsrAlt_educ_W As AggregateParameter = Nothing
        Private _Anexos_educ_W As AggregateParameter = Nothing
        Private _NumEst_educ_W As AggregateParameter = Nothing
        Private _Numero_educ_W As AggregateParameter = Nothing
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' The AggregateParameter counterpart of TearOffWhereParameter: it creates and registers a
        ''' new parameter on every property read.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
        Public class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
    

            Public ReadOnly Property CodPes_educ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPes_educ, Parameters.CodPes_educ)
                    ' AddAggregateParameter is called without the QuerySource, unlike the where
                    ' registration, so these entries are not tagged with the table name here.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_educ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_educ, Parameters.DataAlt_educ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_educ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_educ, Parameters.UsrAlt_educ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_educ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_educ, Parameters.Anexos_educ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumEst_educ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumEst_educ, Parameters.NumEst_educ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Numero_educ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Numero_educ, Parameters.Numero_educ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class
    End Class
    #End Region	

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index, e.g. Index 2 gives two MoveNext calls and
    ''' lands on the third row. Index 0 or below rewinds to the first row. Index at or past
    ''' RowCount steps RowCount - 1 times, which leaves the cursor on the last row.
    ''' </summary>
    Public Sub Item(Index As Integer)
        ' With an empty recordset (RowCount 0), any Index of 0 or more takes this branch. It
        ' rewinds, and the loop from 0 To -2 runs zero times.
        If (Index >= Me.RowCount) Then
            Me.Rewind()
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            Me.Rewind()
        Else
            Me.Rewind()
            For i As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub

    #Region "Query Logic"   
    ''' <summary>
    ''' One MyFields instance per entity holds the UAUADODB.Field slot for each column. These slots
    ''' are passed to GetField by every typed property.
    ''' </summary>
    Private fields As New MyFields()
    Private _whereClause as WhereClause = Nothing
    
    ''' <summary>
    ''' The WhereClause is created on first access and kept for the life of the entity, so its
    ''' cached parameters persist across reads until WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    Private _aggregateClause as AggregateClause = Nothing

    ''' <summary>
    ''' Lazily created once per entity, like Where, and bound to this entity's Query.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

   #End Region 


    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of QuerySource with no where clause. The result of LoadFromSql is returned
    ''' unchanged.
    ''' </summary>
    Public Function LoadAll() As Boolean

        LoadAll = MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)

    End Function

    ''' <summary>
    ''' Loads the single row whose identity column equals Numero_educ. The result is the Boolean
    ''' returned by LoadFromSql.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Numero_educ As Integer) As Boolean

        Dim parms As ListDictionary = New ListDictionary()
        Dim w As String = ""
        
        ' The key value is added under the Numero_educ parameter object. The same entry supplies
        ' both the parameter declaration text and the value passed to LoadFromSql.
        parms.Add(_EntidadeEducativa.Parameters.Numero_educ,Numero_educ)
         
        ' The command text starts with whatever CriaDeclaracaoParametros produces for parms, and
        ' the SELECT is appended after it. w is still empty when appended on the next line. The
        ' WHERE text actually comes from GetWherePrimaryKey, which is concatenated in the
        ' LoadFromSql call.
        Dim CmdText As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
        CmdText += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + w
        w = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(CmdText + w, parms)

        End Function
    

    Private qm as EntidadeEducativaColumnNames
    ''' <summary>
    ''' Creates the COM column-name wrapper on first call and returns that same instance afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() as EntidadeEducativaColumnNames
    
        If qm is Nothing Then
            qm = new EntidadeEducativaColumnNames()
        End If
        
        Return qm
    
    End Function
    
    ''' <summary>
    ''' Typed read and write of CodPes_educ through the base GetInteger and SetInteger helpers.
    ''' GetField receives the MyFields slot and the column name for the current row.
    ''' </summary>
    Public Overridable Property CodPes_educ As Integer


                        Get
                                Return MyBase.GetInteger(MyBase.GetField(fields.CodPes_educ, ColumnNames.CodPes_educ))
                        End Get
                Set(ByVal Value As Integer)
           MyBase.SetInteger(MyBase.GetField(fields.CodPes_educ, ColumnNames.CodPes_educ), Value)

                End Set 

    End Property

    Public Overridable Property DataAlt_educ As DateTime


                        Get
                                Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_educ, ColumnNames.DataAlt_educ))
                        End Get
                Set(ByVal Value As DateTime)
           MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_educ, ColumnNames.DataAlt_educ), Value)

                End Set 

    End Property

    Public Overridable Property UsrAlt_educ As String


                        Get
                                Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_educ, ColumnNames.UsrAlt_educ))
                        End Get
                Set(ByVal Value As String)
           MyBase.SetString(MyBase.GetField(fields.UsrAlt_educ, ColumnNames.UsrAlt_educ), Value)

                End Set 

    End Property

    Public Overridable Property Anexos_educ As Byte


                        Get
                                Return MyBase.GetByte(MyBase.GetField(fields.Anexos_educ, ColumnNames.Anexos_educ))
                        End Get
                Set(ByVal Value As Byte)
           MyBase.SetByte(MyBase.GetField(fields.Anexos_educ, ColumnNames.Anexos_educ), Value)

                End Set 

    End Property

    Public Overridable Property NumEst_educ As Short


                        Get
                                Return MyBase.GetShort(MyBase.GetField(fields.NumEst_educ, ColumnNames.NumEst_educ))
                        End Get
                Set(ByVal Value As Short)
           MyBase.SetShort(MyBase.GetField(fields.NumEst_educ, ColumnNames.NumEst_educ), Value)

                End Set 

    End Property

    Public Overridable Property Numero_educ As Integer


                        Get
                                Return MyBase.GetInteger(MyBase.GetField(fields.Numero_educ, ColumnNames.Numero_educ))
                        End Get
                Set(ByVal Value As Integer)
           MyBase.SetInteger(MyBase.GetField(fields.Numero_educ, ColumnNames.Numero_educ), Value)

                End Set 

    End Property


  
    ''' <summary>
    ''' String view of CodPes_educ. A null column reads as String.Empty, and assigning String.Empty
    ''' stores null, so "" and null round-trip to each other.
    ''' </summary>
    Public Overridable Property s_CodPes_educ As String
        Get
            If (Me.IsColumnNull(ColumnNames.CodPes_educ)) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPes_educ, ColumnNames.CodPes_educ))
            End If
        End Get
        Set(ByVal Value As String)
            ' Only an exactly empty string maps to null. Any other text, including spaces, goes
            ' through SetIntegerAsString and then the typed setter.
            If String.Empty = Value Then
                 Me.SetColumnNull(ColumnNames.CodPes_educ)
            Else
                ' Goes through the CodPes_educ property rather than setting the field directly. An
                ' override of the typed property therefore also applies to string assignments.
                Me.CodPes_educ = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Same null and empty mapping as s_CodPes_educ. Non-empty text is converted by
    ''' SetDateTimeAsString before reaching DataAlt_educ.
    ''' </summary>
    Public Overridable Property s_DataAlt_educ As String
        Get
            If (Me.IsColumnNull(ColumnNames.DataAlt_educ)) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_educ, ColumnNames.DataAlt_educ))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                 Me.SetColumnNull(ColumnNames.DataAlt_educ)
            Else
                Me.DataAlt_educ = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' A null UsrAlt_educ reads as "", so this accessor cannot tell a null column from a stored
    ''' empty string. Assigning "" always stores null.
    ''' </summary>
    Public Overridable Property s_UsrAlt_educ As String
        Get
            If (Me.IsColumnNull(ColumnNames.UsrAlt_educ)) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_educ, ColumnNames.UsrAlt_educ))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                 Me.SetColumnNull(ColumnNames.UsrAlt_educ)
            Else
                Me.UsrAlt_educ = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Anexos_educ is a TinyInt column held as Byte. Non-empty text is converted by SetByteAsString
    ''' before being stored through the typed setter.
    ''' </summary>
    Public Overridable Property s_Anexos_educ As String
        Get
            If (Me.IsColumnNull(ColumnNames.Anexos_educ)) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_educ, ColumnNames.Anexos_educ))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                 Me.SetColumnNull(ColumnNames.Anexos_educ)
            Else
                Me.Anexos_educ = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Non-empty text reaches the Short-typed NumEst_educ through SetShortAsString. Assigning ""
    ''' stores null, for example s_NumEst_educ = "" reads back as "".
    ''' </summary>
    Public Overridable Property s_NumEst_educ As String
        Get
            If (Me.IsColumnNull(ColumnNames.NumEst_educ)) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.NumEst_educ, ColumnNames.NumEst_educ))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                 Me.SetColumnNull(ColumnNames.NumEst_educ)
            Else
                Me.NumEst_educ = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' String view of the identity column Numero_educ, with the same null and empty mapping as the
    ''' other s_ properties.
    ''' </summary>
    Public Overridable Property s_Numero_educ As String
        Get
            If (Me.IsColumnNull(ColumnNames.Numero_educ)) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Numero_educ, ColumnNames.Numero_educ))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                 Me.SetColumnNull(ColumnNames.Numero_educ)
            Else
                Me.Numero_educ = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

            
#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter from the Joins list and exposes its conditions per column. The
    ''' column conditions are cached per JoinClause instance, while the conditions themselves live
    ''' in the JoinParameter.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub
        
        ''' <summary>
        ''' The tear-off shares this clause's JoinParameter. Conditions it adds are stored in that
        ''' JoinParameter and are not tied to this wrapper object.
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
        ''' Result columns are forwarded straight to the joined-table list of the JoinParameter.
        ''' Nothing is kept on the JoinClause itself.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the JoinParameter's condition dictionary and the six cached fields together.
        ''' Without this pairing, the properties could return conditions that are no longer in
        ''' JoinConditions.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._CodPes_educ_J = Nothing
            Me._DataAlt_educ_J = Nothing
            Me._UsrAlt_educ_J = Nothing
            Me._Anexos_educ_J = Nothing
            Me._NumEst_educ_J = Nothing
            Me._Numero_educ_J = Nothing
        End Sub

        ''' <summary>
        ''' Finds or creates a condition keyed by the alias of the source column. An existing key is
        ''' returned as is, so repeated calls with the same source never add duplicates, and the
        ''' Operand argument is ignored in that case.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter as Parameter, ByVal Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal  ) As JoinCondition
        
            Dim FromJoinCond as JoinCondition
            Dim fromAlias as String
            
            If FromJoinClause is Nothing Then
            
                ' With no source clause the key is the bare column name, for example parameter
                ' "@CodPes_educ" gives "CodPes_educ". That is the same key the CodPes_educ
                ' tear-off uses, so both routes share one condition.
                fromAlias = ColumnParameter.Name.Replace("@","")
                
            Else
            
                ' With a source clause whose JoinedAlias is, say, E1, the key becomes
                ' "[E1].[CodPes_educ]". This keeps conditions from different joined tables on the
                ' same column apart.
                fromAlias = "[" + FromJoinClause._joinparameter.JoinedAlias  + "].[" + ColumnParameter.Name.Replace("@","") + "]"
               
            End If
                            
            ' Looked up in the JoinParameter rather than in this wrapper's fields. A condition
            ' added through another JoinClause for the same JoinParameter is therefore found here
            ' too.
            If Me._joinparameter.JoinConditions.ContainsKey(fromAlias) Then
                FromJoinCond = Me._joinparameter.JoinConditions(fromAlias)
            Else
                FromJoinCond = New JoinCondition(fromAlias, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(FromJoinCond)
            End If
        
            Return FromJoinCond
                    
        End Function

        ''' <summary>
        ''' The first read goes through TearOff, which finds or adds the "CodPes_educ" condition.
        ''' Later reads on this JoinClause instance return the cached object.
        ''' </summary>
        Public ReadOnly Property CodPes_educ() As JoinCondition
            Get
                If _CodPes_educ_J Is Nothing Then
                    _CodPes_educ_J = TearOff.CodPes_educ
                End If
                Return _CodPes_educ_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_educ() As JoinCondition
            Get
                If _DataAlt_educ_J Is Nothing Then
                    _DataAlt_educ_J = TearOff.DataAlt_educ
                End If
                Return _DataAlt_educ_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_educ() As JoinCondition
            Get
                If _UsrAlt_educ_J Is Nothing Then
                    _UsrAlt_educ_J = TearOff.UsrAlt_educ
                End If
                Return _UsrAlt_educ_J
            End Get
        End Property

        Public ReadOnly Property Anexos_educ() As JoinCondition
            Get
                If _Anexos_educ_J Is Nothing Then
                    _Anexos_educ_J = TearOff.Anexos_educ
                End If
                Return _Anexos_educ_J
            End Get
        End Property

        Public ReadOnly Property NumEst_educ() As JoinCondition
            Get
                If _NumEst_educ_J Is Nothing Then
                    _NumEst_educ_J = TearOff.NumEst_educ
                End If
                Return _NumEst_educ_J
            End Get
        End Property

        Public ReadOnly Property Numero_educ() As JoinCondition
            Get
                If _Numero_educ_J Is Nothing Then
                    _Numero_educ_J = TearOff.Numero_educ
                End If
                Return _Numero_educ_J
            End Get
        End Property

        ''' <summary>
        ''' Per-column cache of join conditions for this wrapper only. JoinsProxy builds a new
        ''' JoinClause per indexer read, so these start empty each time, while TearOff still finds
        ''' conditions already in the JoinParameter.
        ''' </summary>
        Private _CodPes_educ_J as JoinCondition = Nothing
        Private _DataAlt_educ_J as JoinCondition = Nothing
        Private _UsrAlt_educ_J as JoinCondition = Nothing
        Private _Anexos_educ_J as JoinCondition = Nothing
        Private _NumEst_educ_J as JoinCondition = Nothing
        Private _Numero_educ_J as JoinCondition = Nothing
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Find-or-create access to join conditions keyed by the plain column name. Unlike the
        ''' where and aggregate tear-offs, reading a property twice never adds a second entry.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
        Public class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
    

            Public ReadOnly Property CodPes_educ() As JoinCondition
                Get
                    ' Return existing 
                    Dim whereadd As JoinCondition
                    Dim joinAlias As String = "CodPes_educ"
                    
                    ' ContainsKey runs before AddJoinCondition, so the dictionary keeps at most
                    ' one condition per alias and the add cannot meet a duplicate key.
                    If Me._clause.JoinConditions.ContainsKey(joinAlias) Then
                        whereadd = Me._clause.JoinConditions(joinAlias)
                    Else
                        whereadd = New  JoinCondition("CodPes_educ", Parameters.CodPes_educ, "", WhereParameter.Operand.Equal, False, Nothing, "EntidadeEducativa")
                        Me._clause.AddJoinCondition(whereadd)
                    End If
                    
                    Return whereadd                        
                End Get
            End Property

            Public ReadOnly Property DataAlt_educ() As JoinCondition
                Get
                    ' Return existing 
                    Dim whereadd As JoinCondition
                    Dim joinAlias As String = "DataAlt_educ"
                    
                    If Me._clause.JoinConditions.ContainsKey(joinAlias) Then
                        whereadd = Me._clause.JoinConditions(joinAlias)
                    Else
                        whereadd = New  JoinCondition("DataAlt_educ", Parameters.DataAlt_educ, "", WhereParameter.Operand.Equal, False, Nothing, "EntidadeEducativa")
                        Me._clause.AddJoinCondition(whereadd)
                    End If
                    
                    Return whereadd                        
                End Get
            End Property

            Public ReadOnly Property UsrAlt_educ() As JoinCondition
                Get
                    ' Return existing 
                    Dim whereadd As JoinCondition
                    Dim joinAlias As String = "UsrAlt_educ"
                    
                    If Me._clause.JoinConditions.ContainsKey(joinAlias) Then
                        whereadd = Me._clause.JoinConditions(joinAlias)
                    Else
                        whereadd = New  JoinCondition("UsrAlt_educ", Parameters.UsrAlt_educ, "", WhereParameter.Operand.Equal, False, Nothing, "EntidadeEducativa")
                        Me._clause.AddJoinCondition(whereadd)
                    End If
                    
                    Return whereadd                        
                End Get
            End Property

            Public ReadOnly Property Anexos_educ() As JoinCondition
                Get
                    ' Return existing 
                    Dim whereadd As JoinCondition
                    Dim joinAlias As String = "Anexos_educ"
                    
                    If Me._clause.JoinConditions.ContainsKey(joinAlias) Then
                        whereadd = Me._clause.JoinConditions(joinAlias)
                    Else
                        whereadd = New  JoinCondition("Anexos_educ", Parameters.Anexos_educ, "", WhereParameter.Operand.Equal, False, Nothing, "EntidadeEducativa")
                        Me._clause.AddJoinCondition(whereadd)
                    End If
                    
                    Return whereadd                        
                End Get
            End Property

            Public ReadOnly Property NumEst_educ() As JoinCondition
                Get
                    ' Return existing 
                    Dim whereadd As JoinCondition
                    Dim joinAlias As String = "NumEst_educ"
                    
                    If Me._clause.JoinConditions.ContainsKey(joinAlias) Then
                        whereadd = Me._clause.JoinConditions(joinAlias)
                    Else
                        whereadd = New  JoinCondition("NumEst_educ", Parameters.NumEst_educ, "", WhereParameter.Operand.Equal, False, Nothing, "EntidadeEducativa")
                        Me._clause.AddJoinCondition(whereadd)
                    End If
                    
                    Return whereadd                        
                End Get
            End Property

            Public ReadOnly Property Numero_educ() As JoinCondition
                Get
                    ' Return existing 
                    Dim whereadd As JoinCondition
                    Dim joinAlias As String = "Numero_educ"
                    
                    If Me._clause.JoinConditions.ContainsKey(joinAlias) Then
                        whereadd = Me._clause.JoinConditions(joinAlias)
                    Else
                        whereadd = New  JoinCondition("Numero_educ", Parameters.Numero_educ, "", WhereParameter.Operand.Equal, False, Nothing, "EntidadeEducativa")
                        Me._clause.AddJoinCondition(whereadd)
                    End If
                    
                    Return whereadd                        
                End Get
            End Property


            Private _clause as JoinParameter
        End Class
        

    End Class
    #End Region	

    #Region "Joins Proxy"
    ''' <summary>
    ''' Join list handed to the entity's Query. Its string indexer wraps entries in a JoinClause for
    ''' per-column access.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class JoinsProxy
        inherits ListJoinsParameter
        
        ''' <summary>
        ''' Returns Nothing when the alias is not in the list, so callers must check for Nothing
        ''' before using the result.
        ''' </summary>
        DEFAULT Public ReadOnly Overloads Property Item (ByVal JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    ' A new wrapper is built on every read. Two reads of the same alias give
                    ' different JoinClause objects that share one JoinParameter.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                Return Nothing
            End Get
    
    End Property
    
    End Class
    #End Region
           
    ''' <summary>
    ''' Created on first access and registered with Query through SetJoins at that moment. Later
    ''' reads return the same proxy without registering it again.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If Object.Equals(_joins, Nothing) Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If
        
            Return _joins
        End Get
    
    End Property

    Private _joins As JoinsProxy = Nothing       
    
#Region "Validação dos dados" 
''' <summary>
''' Shared validation step for AddNew, Insert and Alter. Any exception from the not-null check is
''' rethrown unchanged to the caller.
''' </summary>
Private Sub ValidaDados(objEntidadeEducativaInfo As EntidadeEducativaInfo)
    
Try 
ValidaDadosNotNull(objEntidadeEducativaInfo)        
  
Catch ex As Exception
Throw
End Try
    
End Sub

Private Sub ValidaDELETE(Numero_educ As Integer)

End Sub

    ''' <summary>
    ''' Gathers every missing required column into one comma-terminated list before throwing, so
    ''' callers see all failures at once. For example, both checks failing gives
    ''' "DataAlt_educ,UsrAlt_educ,".
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objEntidadeEducativaInfo As EntidadeEducativaInfo)
        
        Dim ColunasNotNull As String = ""
        
        Try 
            If objEntidadeEducativaInfo.DataAlt_educ = "#12:00:00 AM#" Then
                ColunasNotNull = ColunasNotNull + "DataAlt_educ,"
            End If
            ' Only Nothing counts as missing here, so an empty UsrAlt_educ string passes the
            ' check.
            If objEntidadeEducativaInfo.UsrAlt_educ Is Nothing Then
                ColunasNotNull = ColunasNotNull + "UsrAlt_educ,"
            End If

            ' The exception is raised only when at least one column was appended. Otherwise the
            ' method returns normally and the caller goes on to write.
            If ColunasNotNull <> "" Then
                   
               Throw New ExceptionValoresInvalidos("",ColunasNotNull)
            End If
           
        Catch ex As Exception
            Throw    
        End Try
    
    End Sub
    #End Region

#Region "Auxiliar Methods"

#Region "AddNew"
    ''' <summary>
    ''' Stages one info object into the local recordset. If a row with the same key is already
    ''' loaded, that row is overwritten in place; otherwise a new row is appended. Numero_educ is
    ''' never copied, leaving the identity value to the row itself.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objEntidadeEducativaInfo As EntidadeEducativaInfo)
        
        Try 
            'Validação dos dados
            ValidaDados(objEntidadeEducativaInfo)

            'teste se já existe registro para pode fazer o AddNew ou o alter
            If Me.RowCount <> 0 Then
                ' FindByPrimaryKey positions the cursor. EOF afterwards means no loaded row
                ' matches, so a new row is added. Otherwise the assignments below overwrite the
                ' row that was found.
                Me.FindByPrimaryKey(objEntidadeEducativaInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
            
                MyBase.AddNew()
            
            End If  

            ' CodPes_educ, DataAlt_educ and UsrAlt_educ are copied without null checks, while the
            ' two nullable columns below go through IsColumnNull so a null in the info object
            ' stays null in the row.
            Me.CodPes_educ = objEntidadeEducativaInfo.CodPes_educ
            Me.DataAlt_educ = objEntidadeEducativaInfo.DataAlt_educ
            Me.UsrAlt_educ = objEntidadeEducativaInfo.UsrAlt_educ
            
            If objEntidadeEducativaInfo.IsColumnNull(objEntidadeEducativaInfo.ColumnNames().Anexos_educ) Then
                Me.SetColumnNull(objEntidadeEducativaInfo.ColumnNames().Anexos_educ)        
            Else
                Me.Anexos_educ = objEntidadeEducativaInfo.Anexos_educ
            End If
            
            If objEntidadeEducativaInfo.IsColumnNull(objEntidadeEducativaInfo.ColumnNames().NumEst_educ) Then
                Me.SetColumnNull(objEntidadeEducativaInfo.ColumnNames().NumEst_educ)        
            Else
                Me.NumEst_educ = objEntidadeEducativaInfo.NumEst_educ
            End If
            
        
        Catch ex As Exception
            Throw    
        End Try
    End Sub
    #End Region


    #Region "Insert"
    ''' <summary>
    ''' Validates, inserts through the base class, and then returns Numero_educ as read from the
    ''' info object after MyBase.Insert has run.
    ''' </summary>
    Public Function Insert(ByVal objEntidadeEducativaInfo As EntidadeEducativaInfo) As Integer
        
        Try 
            'Validação dos dados
            ValidaDados(objEntidadeEducativaInfo)
            
            ' Validation comes first, so an info object that fails ValidaDados never reaches the
            ' base insert.
            MyBase.Insert(objEntidadeEducativaInfo)
            
        
Return objEntidadeEducativaInfo.Numero_educ
            
        Catch ex As Exception
            Throw    
        End Try
        
    End Function
    #End Region


    #Region "Alter"
    ''' <summary>
    ''' Validates and then delegates the update to the base Alter. Exceptions from either step reach
    ''' the caller unchanged.
    ''' </summary>
    Public Sub Alter(ByVal objEntidadeEducativaInfo As EntidadeEducativaInfo)
        
        Try 
            'Validação dos dados
            
            ValidaDados(objEntidadeEducativaInfo)
            
            MyBase.Alter(objEntidadeEducativaInfo)
        
            
        Catch ex As Exception
            Throw    
        End Try
        
    End Sub
    #End Region

    #Region "Delete"
    ''' <summary>
    ''' Builds an info object that holds only the key and routes it through the Delete overload
    ''' below, so ValidaDELETE runs twice for this path.
    ''' </summary>
    Public Sub Delete(Numero_educ As Integer)
        
        Try 
            'Validação dos dados
            
            ValidaDELETE(Numero_educ)
            
            Dim objEntidadeEducativaInfo As EntidadeEducativaInfo = new EntidadeEducativaInfo()
            objEntidadeEducativaInfo.Numero_educ = Numero_educ
            Me.Delete(objEntidadeEducativaInfo)
        
            
        Catch ex As Exception
            Throw    
        End Try
        
    End Sub

''' <summary>
''' Deletes the row from the database through the base class, and then also removes the matching row
''' from the locally loaded recordset if one is present.
''' </summary>
Public Sub Delete(objEntidadeEducativaInfo As EntidadeEducativaInfo)

Dim objEntidadeEducativa as New EntidadeEducativa             
        Try 
             
            'Validação dos dados
            
            ValidaDELETE(objEntidadeEducativaInfo.Numero_educ)
            
            ' The database delete happens before any local cleanup. If it throws, the local
            ' recordset is left untouched.
            MyBase.Delete(objEntidadeEducativaInfo)

            
            'Posiciona as informação em outra na entidade já que o recordset é compartilhado por um enter da grid
            If Me.RowCount <> 0 Then
                ' Position and filter are saved before the key search moves the cursor, and
                ' restored afterwards. The caller's row position therefore survives the local
                ' delete.
                Me.ArmazenarPosicaoEFiltro()
                
                Dim objEntidadeEducativaKey As EntidadeEducativaInfo = New EntidadeEducativaInfo()
                objEntidadeEducativaKey.Numero_educ = objEntidadeEducativaInfo.Numero_educ
                ' Only Numero_educ is set on the search key, so the lookup matches on the identity
                ' column alone.
                Me.FindByPrimaryKey(objEntidadeEducativaKey)

                ' EOF means the row was not loaded locally, so there is nothing to remove and only
                ' the saved position is restored.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If
            
        Catch ex As Exception
            Throw    
        End Try
        
    End Sub
    #End Region

#Region "GetInfoData"

    ''' <summary>
    ''' Copies the current row into a new EntidadeEducativaInfo. Null Anexos_educ or NumEst_educ are
    ''' skipped, leaving those members at whatever the new info object holds by default.
    ''' </summary>
    Public Function GetInfoData() As EntidadeEducativaInfo
        
     Dim objEntidadeEducativaInfo As EntidadeEducativaInfo = new EntidadeEducativaInfo()
      
        ' The recordset has no current row when EOF or BOF is set. In that case an empty info
        ' object is returned with no fields copied.
        If(Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False) Then
                          objEntidadeEducativaInfo.CodPes_educ = Me.CodPes_educ
                          objEntidadeEducativaInfo.DataAlt_educ = Me.DataAlt_educ
                          objEntidadeEducativaInfo.UsrAlt_educ = Me.UsrAlt_educ
          
                          ' Reading Anexos_educ while the column is null is avoided by this check.
                          ' The info object's value for that column is simply left unset.
                          If Not Me.IsColumnNull("Anexos_educ") Then
                              objEntidadeEducativaInfo.Anexos_educ = Me.Anexos_educ
                          End If               
                          
                          If Not Me.IsColumnNull("NumEst_educ") Then
                              objEntidadeEducativaInfo.NumEst_educ = Me.NumEst_educ
                          End If               
                          objEntidadeEducativaInfo.Numero_educ = Me.Numero_educ
                       
        
        End If
        Return objEntidadeEducativaInfo
        
    End Function
    #End Region

#End Region 'Auxiliar Methods

#Region "GenerateItens"
''' <summary>
''' Builds an INSERT over every column except the identity, followed by SCOPE_IDENTITY() assigned to
''' an output parameter. The result reads INSERT INTO [EntidadeEducativa]
''' ([CodPes_educ],[DataAlt_educ],[UsrAlt_educ],[Anexos_educ],[NumEst_educ]) VALUES (?,?,?,?,?)
''' SELECT ? = SCOPE_IDENTITY().
''' </summary>
Protected Overrides Function GetInsertCommand() As UAUADODB.Command
    
        Dim cmd As Command = New Command()
        Dim columns, param As StringBuilder
        columns = New StringBuilder()
        param = New StringBuilder()
        
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' INSERT INTO [tabelax] ([col1], [col2], [col3]) VALUES (?, ?, ?)
        ' SELECT [Numero_educ] = SCOPE_IDENTITY()
        CreateParameters(cmd)
        
        ' Columns and markers are appended in parameter order, each followed by a comma. The
        ' trailing comma is cut by ToString(0, Length - 1) when the command text is formatted.
        ' Five non-identity columns give five "?" markers.
        For Each p As Parameter In cmd.Parameters
            
            ' The identity column is skipped by comparing parameter names, so it never appears in
            ' the column list or the VALUES markers.
            if p.Name <> _EntidadeEducativa.Parameters.Numero_educ.Name Then
                columns.Append("[")
                columns.Append(p.Name.Replace("@", ""))
                columns.Append("],")
                param.Append("?,")
                
            End if
        
Next

        Dim paramReturn As Parameter = New Parameter()
        ' Numero_educ stays in the parameter collection but becomes an output parameter. It pairs
        ' with the final "?" in the SELECT, which only lines up because CreateParameters appends
        ' it last.
        cmd.Parameters(_EntidadeEducativa.Parameters.Numero_educ.Name).Direction = ParameterDirectionEnum.adParamOutput

        ' Generates Query as String
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " + " SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource, columns.ToString(0, columns.Length - 1), param.ToString(0, param.Length - 1), "?"})
        
        Return cmd

End Function
    

    ''' <summary>
    ''' Uses the same six parameters as the insert, and lets the base GetSQLUpdate produce the
    ''' UPDATE text from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

  Dim cmd = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' UPDATE ... 
        Me.CreateParameters(cmd)
        
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        
        Return cmd
        
    End Function
    
    ''' <summary>
    ''' The delete needs only the key parameter. Its text is the declaration produced by
    ''' CriaDeclaracaoParametros, followed by the DELETE with the primary-key WHERE.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

  Dim sql as StringBuilder = new StringBuilder()
        
        Dim cmd as Command = new Command()
        cmd.CommandType = CommandTypeEnum.adCmdText
        
        cmd.Parameters.Append(Parameters.Numero_educ )
        ' CommandText is assigned here first and then extended with +=, so the declaration text
        ' comes before the DELETE statement.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        With cmd

            .CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

        End With    
            
        Return cmd
        
    End Function
    
    ''' <summary>
    ''' Fixes the parameter order shared by insert and update. The insert's positional "?" markers
    ''' depend on this order, and Numero_educ has to stay last.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd as Command)
    

      
        cmd.Parameters.Append(_EntidadeEducativa.Parameters.CodPes_educ )

      
        cmd.Parameters.Append(_EntidadeEducativa.Parameters.DataAlt_educ )

      
        cmd.Parameters.Append(_EntidadeEducativa.Parameters.UsrAlt_educ )

      
        cmd.Parameters.Append(_EntidadeEducativa.Parameters.Anexos_educ )

      
        cmd.Parameters.Append(_EntidadeEducativa.Parameters.NumEst_educ )

      
        ' Appended last so that, after the insert loop skips it, it lines up with the trailing
        ' SCOPE_IDENTITY() marker.
        cmd.Parameters.Append(_EntidadeEducativa.Parameters.Numero_educ )


    End Sub

    ''' <summary>
    ''' Numero_educ is the only key column. The same name is reported as the identity field below,
    ''' which is why the insert leaves it out and reads it back.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
         Return New String() {"Numero_educ"}
    End Function
    
    ''' <summary>
    ''' Names the identity column. GetInsertCommand handles the same column separately by setting
    ''' its parameter to output.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String       
        Return "Numero_educ"
    End Function
    #End Region

#Region "Fields  Strutct"
''' <summary>
''' Holds one UAUADODB.Field slot per column, each passed to GetField together with the column name
''' by the typed properties. The six slot names must match ColumnNames.
''' </summary>
Private Class MyFields
    
    
        Public Property CodPes_educ As UAUADODB.Field
                      
        Public Property DataAlt_educ As UAUADODB.Field
                      
        Public Property UsrAlt_educ As UAUADODB.Field
                      
        Public Property Anexos_educ As UAUADODB.Field
                      
        Public Property NumEst_educ As UAUADODB.Field
                      
        Public Property Numero_educ As UAUADODB.Field
                
    End Class
#End Region

#End Region

End Class
