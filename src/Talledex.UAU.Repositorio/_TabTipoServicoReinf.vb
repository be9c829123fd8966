' Maps the TabTipoServicoReinf table, a five-column table keyed by Codigo_ttsr, onto a
' recordset-backed entity built on SqlClientEntity. LoadAll or LoadByPrimaryKey fills the base
' recordset. The typed and s_ string properties then read and write columns of the current row,
' and Item moves that row. Queries are composed through the lazily created Where, Aggregate and
' Joins helpers, which register their conditions on the shared MyBase.Query and take column names
' and ADO parameters from the ColumnNames and Parameters nested classes. AddNew, Insert and Alter
' run the not-null check before touching data, and the GetInsertCommand, GetUpdateCommand and
' GetDeleteCommand overrides build their SQL from the same parameters in one fixed order.
Imports System
Imports System.Data
Imports System.Collections.Specialized

Imports Microsoft.VisualBasic

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB



''' <summary>
''' MustInherit, so callers work through a derived class. All row data lives in the base recordset;
''' this class supplies the column names, parameter types and SQL text for one table.
''' </summary>
Public MustInherit Class _TabTipoServicoReinf
    Inherits Talledex.UAU.DAL.SqlClientEntity
    
    Public Sub New()
        ' QuerySource holds the table name that every SQL string and every query registration in
        ' this class reads, so it must be set before any load or command is built.
        MyBase.QuerySource = "TabTipoServicoReinf"
    End Sub
    
    ''' <summary>
    ''' Only forwards to the base. The Info overload further down decides between writing into a
    ''' found row and appending a new one.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew
    End Sub
    
    Public Function LoadAll() As Boolean
        Dim parameters As ListDictionary = Nothing
        
        ' No parameter dictionary is passed, so the base loads every row and column of the table
        ' with no filter.
        Return MyBase.LoadFromSql(("SELECT * FROM " _
                        + MyBase.QuerySource), parameters)
    End Function
    
    ''' <summary>
    ''' Loads the rows matching one key value and returns whatever LoadFromSql reports.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Codigo_ttsr As String) As Boolean
        Dim parameters As ListDictionary = New ListDictionary()
        Dim _WhereClause As String = ""
        
        ' The dictionary pairs the ADO parameter (@Codigo_ttsr, VarChar of size 9) with the
        ' caller's value. The same dictionary drives both the declaration prefix and the load
        ' call.
        parameters.Add(_TabTipoServicoReinf.Parameters.Codigo_ttsr, Codigo_ttsr)
        
        ' CriaDeclaracaoParametros turns the dictionary into parameter-declaration text, which is
        ' placed ahead of the SELECT.
        Dim sqlLoadBy As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' _WhereClause contributes nothing yet, so this text ends just after the WHERE keyword.
        ' The key condition is joined on only in the LoadFromSql call two lines below.
        sqlLoadBy += ("SELECT * FROM [" _
                    + (MyBase.QuerySource + ("] WHERE " + _WhereClause)))
        
        ' Reassigning _WhereClause here does not change sqlLoadBy, which is already built. The
        ' condition reaches the query only through the concatenation on the next line.
        _WhereClause = MyBase.GetWherePrimaryKey
        Return MyBase.LoadFromSql((sqlLoadBy + _WhereClause), parameters)
    End Function
    
    ''' <summary>
    ''' Created on the first call and reused afterwards, so every caller shares one
    ''' TabTipoServicoReinfColumnNames instance. That class is marked ComClass, while ColumnNames is
    ''' hidden from COM.
    ''' </summary>
    Public Function ColumnNamesCOM() As _TabTipoServicoReinf.TabTipoServicoReinfColumnNames
        If (Me._columnNamesCOM Is Nothing) Then
            Me._columnNamesCOM = New _TabTipoServicoReinf.TabTipoServicoReinfColumnNames()
        End If
        Return Me._columnNamesCOM
    End Function
    
    ''' <summary>
    ''' All five typed properties follow one pattern: the MyFields slot and the column name go to
    ''' GetField, and the base Get or Set method for the column's type reads or writes the current
    ''' row. Codigo_ttsr is the single key column named by GetPrimaryKeyFields, and its parameter is
    ''' VarChar of size 9.
    ''' </summary>
    Public Overridable Property Codigo_ttsr() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Codigo_ttsr, "Codigo_ttsr"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.Codigo_ttsr, "Codigo_ttsr"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' Its parameter is declared VarChar of size 100.
    ''' </summary>
    Public Overridable Property Descr_ttsr() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Descr_ttsr, "Descr_ttsr"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.Descr_ttsr, "Descr_ttsr"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' Its parameter is declared VarChar of size 8.
    ''' </summary>
    Public Overridable Property UsrCad_ttsr() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_ttsr, "UsrCad_ttsr"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_ttsr, "UsrCad_ttsr"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' Read and written as Date here. The s_DataCad_ttsr form goes through GetDateTimeAsString and
    ''' SetDateTimeAsString instead.
    ''' </summary>
    Public Overridable Property DataCad_ttsr() As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_ttsr, "DataCad_ttsr"))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_ttsr, "DataCad_ttsr"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' Byte column whose parameter is TinyInt, so values are limited to 0 through 255 on both
    ''' sides.
    ''' </summary>
    Public Overridable Property AtInat_ttsr() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.AtInat_ttsr, "AtInat_ttsr"))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(Me.fields.AtInat_ttsr, "AtInat_ttsr"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' String views of the columns. A NULL column reads as an empty string, and assigning an empty
    ''' string writes NULL rather than a value, so through these properties empty text and NULL
    ''' cannot be told apart. Non-empty input goes through the base SetXAsString helper and is
    ''' stored by the typed setter.
    ''' </summary>
    Public Overridable Property s_Codigo_ttsr() As String
        Get
            If MyBase.IsColumnNull("Codigo_ttsr") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Codigo_ttsr, "Codigo_ttsr"))
            End If
        End Get
        Set
            ' The comparison is exact, so a single space does not count as empty and is handed to
            ' SetStringAsString.
            If (String.Empty = value) Then
                MyBase.SetColumnNull("Codigo_ttsr")
            Else
                Me.Codigo_ttsr = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    
    Public Overridable Property s_Descr_ttsr() As String
        Get
            If MyBase.IsColumnNull("Descr_ttsr") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Descr_ttsr, "Descr_ttsr"))
            End If
        End Get
        Set
            If (String.Empty = value) Then
                MyBase.SetColumnNull("Descr_ttsr")
            Else
                Me.Descr_ttsr = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    
    Public Overridable Property s_UsrCad_ttsr() As String
        Get
            If MyBase.IsColumnNull("UsrCad_ttsr") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_ttsr, "UsrCad_ttsr"))
            End If
        End Get
        Set
            If (String.Empty = value) Then
                MyBase.SetColumnNull("UsrCad_ttsr")
            Else
                Me.UsrCad_ttsr = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' A non-empty string is handed to SetDateTimeAsString, and the result is stored through
    ''' DataCad_ttsr. An empty string clears the column instead of storing any date.
    ''' </summary>
    Public Overridable Property s_DataCad_ttsr() As String
        Get
            If MyBase.IsColumnNull("DataCad_ttsr") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_ttsr, "DataCad_ttsr"))
            End If
        End Get
        Set
            If (String.Empty = value) Then
                MyBase.SetColumnNull("DataCad_ttsr")
            Else
                Me.DataCad_ttsr = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Example: assigning "1" passes the text to SetByteAsString and stores the result through
    ''' AtInat_ttsr, while assigning "" makes the column NULL.
    ''' </summary>
    Public Overridable Property s_AtInat_ttsr() As String
        Get
            If MyBase.IsColumnNull("AtInat_ttsr") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.AtInat_ttsr, "AtInat_ttsr"))
            End If
        End Get
        Set
            If (String.Empty = value) Then
                MyBase.SetColumnNull("AtInat_ttsr")
            Else
                Me.AtInat_ttsr = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Created on first access and kept in _whereClause, so the conditions cached by the
    ''' WhereClause persist between reads until WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If (_whereClause Is Nothing) Then
                _whereClause = New WhereClause(Me)
            End If
            
            Return _whereClause
        End Get
    End Property
    
    ''' <summary>
    ''' Same lazy pattern as Where. The AggregateClause and its cached parameters live as long as
    ''' this entity.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If (_aggregateClause Is Nothing) Then
                _aggregateClause = New AggregateClause(Me)
            End If
            
            Return _aggregateClause
        End Get
    End Property
    
    ''' <summary>
    ''' Supplies the ADO parameter for each column, with its @ name, SQL type and size.
    ''' GetInsertCommand and AddJoinCondition strip the @ from that name and use the rest as the
    ''' column name.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>  _
    Public Class Parameters
        
        Public Shared ReadOnly Property Codigo_ttsr() As UAUADODB.Parameter
            Get
                ' Each access calls CriaADODBAParameter again; nothing is stored in this class.
                Return UAUADODBUtil.CriaADODBAParameter("@Codigo_ttsr", System.Data.SqlDbType.VarChar, 9)
            End Get
        End Property
        
        Public Shared ReadOnly Property Descr_ttsr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Descr_ttsr", System.Data.SqlDbType.VarChar, 100)
            End Get
        End Property
        
        Public Shared ReadOnly Property UsrCad_ttsr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_ttsr", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataCad_ttsr() As UAUADODB.Parameter
            Get
                ' Size 0 is passed for the DateTime and TinyInt parameters, which are fixed-length
                ' types.
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_ttsr", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property AtInat_ttsr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AtInat_ttsr", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' COM-facing copy of ColumnNames: the same five names as read-only instance properties,
    ''' reached through ColumnNamesCOM.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()>  _
    Public Class TabTipoServicoReinfColumnNames
        
        Public ReadOnly Property Codigo_ttsr() As String
            Get
                Return "Codigo_ttsr"
            End Get
        End Property
        
        Public ReadOnly Property Descr_ttsr() As String
            Get
                Return "Descr_ttsr"
            End Get
        End Property
        
        Public ReadOnly Property UsrCad_ttsr() As String
            Get
                Return "UsrCad_ttsr"
            End Get
        End Property
        
        Public ReadOnly Property DataCad_ttsr() As String
            Get
                Return "DataCad_ttsr"
            End Get
        End Property
        
        Public ReadOnly Property AtInat_ttsr() As String
            Get
                Return "AtInat_ttsr"
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Constant names used by the Where, Aggregate and Join helpers. Each one must equal the table
    ''' column and the matching parameter name without its @, because other code builds SQL from
    ''' either source.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>  _
    Public Class ColumnNames
        
        Public Const Codigo_ttsr As String = "Codigo_ttsr"
        
        Public Const Descr_ttsr As String = "Descr_ttsr"
        
        Public Const UsrCad_ttsr As String = "UsrCad_ttsr"
        
        Public Const DataCad_ttsr As String = "DataCad_ttsr"
        
        Public Const AtInat_ttsr As String = "AtInat_ttsr"
    End Class
    
    ''' <summary>
    ''' Builds equality filters on the entity's Query. Each column property registers one
    ''' WhereParameter on first access and returns that same object afterwards, while TearOff
    ''' registers a fresh one on every access.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>  _
    Public Class WhereClause
        
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' One TearOffWhereParameter per clause, created on demand and then reused.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If (_tearOff Is Nothing) Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                
                Return _tearOff
            End Get
        End Property
        
        ''' <summary>
        ''' Example: reading Where.Codigo_ttsr twice registers one condition, while reading
        ''' Where.TearOff.Codigo_ttsr twice registers two, so the same column can be filtered more
        ''' than once.
        ''' </summary>
        Public ReadOnly Property Codigo_ttsr() As WhereParameter
            Get
                If _Codigo_ttsr_W Is Nothing Then
                    _Codigo_ttsr_W = TearOff.Codigo_ttsr
                End If
                Return _Codigo_ttsr_W
            End Get
        End Property
        
        Public ReadOnly Property Descr_ttsr() As WhereParameter
            Get
                If _Descr_ttsr_W Is Nothing Then
                    _Descr_ttsr_W = TearOff.Descr_ttsr
                End If
                Return _Descr_ttsr_W
            End Get
        End Property
        
        Public ReadOnly Property UsrCad_ttsr() As WhereParameter
            Get
                If _UsrCad_ttsr_W Is Nothing Then
                    _UsrCad_ttsr_W = TearOff.UsrCad_ttsr
                End If
                Return _UsrCad_ttsr_W
            End Get
        End Property
        
        Public ReadOnly Property DataCad_ttsr() As WhereParameter
            Get
                If _DataCad_ttsr_W Is Nothing Then
                    _DataCad_ttsr_W = TearOff.DataCad_ttsr
                End If
                Return _DataCad_ttsr_W
            End Get
        End Property
        
        Public ReadOnly Property AtInat_ttsr() As WhereParameter
            Get
                If _AtInat_ttsr_W Is Nothing Then
                    _AtInat_ttsr_W = TearOff.AtInat_ttsr
                End If
                Return _AtInat_ttsr_W
            End Get
        End Property
        
        ''' <summary>
        ''' Both steps are needed. Clearing only the cached fields would leave the old conditions in
        ''' the Query. Flushing only would make the properties keep returning the pre-flush objects
        ''' instead of registering new ones.
        ''' </summary>
        Public Sub WhereClauseReset()
            
            _Codigo_ttsr_W = Nothing
            _Descr_ttsr_W = Nothing
            _UsrCad_ttsr_W = Nothing
            _DataCad_ttsr_W = Nothing
            _AtInat_ttsr_W = Nothing
            Me._entity.Query.FlushWhereParameters
            
        End Sub
        
        Private _Codigo_ttsr_W As WhereParameter = Nothing
        
        Private _Descr_ttsr_W As WhereParameter = Nothing
        
        Private _UsrCad_ttsr_W As WhereParameter = Nothing
        
        Private _DataCad_ttsr_W As WhereParameter = Nothing
        
        Private _AtInat_ttsr_W As WhereParameter = Nothing
        
        ''' <summary>
        ''' The entity whose Query receives every registered condition. TearOffWhereParameter
        ''' reaches it through this field.
        ''' </summary>
        Private _entity As BusinessEntity
        
        Private _tearOff As TearOffWhereParameter
        
        <System.Runtime.InteropServices.ComVisible(false)>  _
        Public Class TearOffWhereParameter
            
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
            
            Public ReadOnly Property Codigo_ttsr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Codigo_ttsr, Parameters.Codigo_ttsr, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, so merely reading the property adds
                    ' a condition to the query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            
            Public ReadOnly Property Descr_ttsr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_ttsr, Parameters.Descr_ttsr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            
            Public ReadOnly Property UsrCad_ttsr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_ttsr, Parameters.UsrCad_ttsr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            
            Public ReadOnly Property DataCad_ttsr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_ttsr, Parameters.DataCad_ttsr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            
            Public ReadOnly Property AtInat_ttsr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_ttsr, Parameters.AtInat_ttsr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            
            Private _clause As WhereClause
        End Class
    End Class
    
    ''' <summary>
    ''' Same shape as WhereClause, but an AggregateParameter carries no operand and is registered
    ''' without the QuerySource.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>  _
    Public Class AggregateClause
        
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If (_tearOff Is Nothing) Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If
                
                Return _tearOff
            End Get
        End Property
        
        Public ReadOnly Property Codigo_ttsr() As AggregateParameter
            Get
                If _Codigo_ttsr_W Is Nothing Then
                    _Codigo_ttsr_W = TearOff.Codigo_ttsr
                End If
                Return _Codigo_ttsr_W
            End Get
        End Property
        
        Public ReadOnly Property Descr_ttsr() As AggregateParameter
            Get
                If _Descr_ttsr_W Is Nothing Then
                    _Descr_ttsr_W = TearOff.Descr_ttsr
                End If
                Return _Descr_ttsr_W
            End Get
        End Property
        
        Public ReadOnly Property UsrCad_ttsr() As AggregateParameter
            Get
                If _UsrCad_ttsr_W Is Nothing Then
                    _UsrCad_ttsr_W = TearOff.UsrCad_ttsr
                End If
                Return _UsrCad_ttsr_W
            End Get
        End Property
        
        Public ReadOnly Property DataCad_ttsr() As AggregateParameter
            Get
                If _DataCad_ttsr_W Is Nothing Then
                    _DataCad_ttsr_W = TearOff.DataCad_ttsr
                End If
                Return _DataCad_ttsr_W
            End Get
        End Property
        
        Public ReadOnly Property AtInat_ttsr() As AggregateParameter
            Get
                If _AtInat_ttsr_W Is Nothing Then
                    _AtInat_ttsr_W = TearOff.AtInat_ttsr
                End If
                Return _AtInat_ttsr_W
            End Get
        End Property
        
        ''' <summary>
        ''' As in WhereClauseReset, the cached fields and the Query's aggregate list are cleared
        ''' together, so the next property access registers a fresh parameter.
        ''' </summary>
        Public Sub AggregateClauseReset()
            
            _Codigo_ttsr_W = Nothing
            _Descr_ttsr_W = Nothing
            _UsrCad_ttsr_W = Nothing
            _DataCad_ttsr_W = Nothing
            _AtInat_ttsr_W = Nothing
            Me._entity.Query.FlushAggregateParameters
            
        End Sub
        
        Private _Codigo_ttsr_W As AggregateParameter = Nothing
        
        Private _Descr_ttsr_W As AggregateParameter = Nothing
        
        Private _UsrCad_ttsr_W As AggregateParameter = Nothing
        
        Private _DataCad_ttsr_W As AggregateParameter = Nothing
        
        Private _AtInat_ttsr_W As AggregateParameter = Nothing
        
        Private _entity As BusinessEntity
        
        Private _tearOff As TearOffAggregateParameter
        
        <System.Runtime.InteropServices.ComVisible(false)>  _
        Public Class TearOffAggregateParameter
            
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
            
            Public ReadOnly Property Codigo_ttsr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_ttsr, Parameters.Codigo_ttsr)
                    ' Each access appends another aggregate to the Query. The cached properties on
                    ' AggregateClause avoid that when the same column is read repeatedly.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            
            Public ReadOnly Property Descr_ttsr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_ttsr, Parameters.Descr_ttsr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            
            Public ReadOnly Property UsrCad_ttsr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_ttsr, Parameters.UsrCad_ttsr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            
            Public ReadOnly Property DataCad_ttsr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_ttsr, Parameters.DataCad_ttsr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            
            Public ReadOnly Property AtInat_ttsr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_ttsr, Parameters.AtInat_ttsr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            
            Private _clause As AggregateClause
        End Class
    End Class
    
    ''' <summary>
    ''' Wraps one JoinParameter from the Joins list. Conditions and result columns are stored in
    ''' that JoinParameter; this wrapper only caches the conditions it has handed out.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>  _
    Public Class JoinClause
        
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub
        
        ''' <summary>
        ''' The tear-off is built over the JoinParameter, not over this wrapper, so its conditions
        ''' are shared by any other JoinClause that wraps the same JoinParameter.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If (_tearOff Is Nothing) Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If
                
                Return _tearOff
            End Get
        End Property
        
        ''' <summary>
        ''' Adds the named column of the joined table to the result columns through the
        ''' JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable
        End Sub
        
        ''' <summary>
        ''' Clears both the JoinParameter's conditions and the cached fields. If the cache were
        ''' kept, the properties would return conditions that are no longer in JoinConditions.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear
            Me._Codigo_ttsr_J = Nothing
            Me._Descr_ttsr_J = Nothing
            Me._UsrCad_ttsr_J = Nothing
            Me._DataCad_ttsr_J = Nothing
            Me._AtInat_ttsr_J = Nothing
        End Sub
        
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim parametersource As String
            If (Not (FromJoinClause) Is Nothing) Then
                parametersource = String.Concat("[", FromJoinClause._joinparameter.JoinedAlias, "].[", ColumnParameter.Name.Replace("@", ""), "]")
            Else
                parametersource = ColumnParameter.Name.Replace("@", "")
            End If
            
            ' An existing condition under the same key is returned unchanged. No duplicate is
            ' added, and the Operand of a repeated call is ignored.
            If _joinparameter.JoinConditions.ContainsKey(parametersource) Then
                Return _joinparameter.JoinConditions(parametersource)
            Else
                Dim newWHCMD As JoinCondition = New JoinCondition(parametersource, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(newWHCMD)
                Return newWHCMD
                
            End If
        End Function
        
        ''' <summary>
        ''' Cached on first access. The tear-off also reuses an existing JoinConditions entry, so
        ''' repeated access never adds duplicates.
        ''' </summary>
        Public ReadOnly Property Codigo_ttsr() As JoinCondition
            Get
                If _Codigo_ttsr_J Is Nothing Then
                    _Codigo_ttsr_J = TearOff.Codigo_ttsr
                End If
                Return _Codigo_ttsr_J
            End Get
        End Property
        
        Public ReadOnly Property Descr_ttsr() As JoinCondition
            Get
                If _Descr_ttsr_J Is Nothing Then
                    _Descr_ttsr_J = TearOff.Descr_ttsr
                End If
                Return _Descr_ttsr_J
            End Get
        End Property
        
        Public ReadOnly Property UsrCad_ttsr() As JoinCondition
            Get
                If _UsrCad_ttsr_J Is Nothing Then
                    _UsrCad_ttsr_J = TearOff.UsrCad_ttsr
                End If
                Return _UsrCad_ttsr_J
            End Get
        End Property
        
        Public ReadOnly Property DataCad_ttsr() As JoinCondition
            Get
                If _DataCad_ttsr_J Is Nothing Then
                    _DataCad_ttsr_J = TearOff.DataCad_ttsr
                End If
                Return _DataCad_ttsr_J
            End Get
        End Property
        
        Public ReadOnly Property AtInat_ttsr() As JoinCondition
            Get
                If _AtInat_ttsr_J Is Nothing Then
                    _AtInat_ttsr_J = TearOff.AtInat_ttsr
                End If
                Return _AtInat_ttsr_J
            End Get
        End Property
        
        Private _Codigo_ttsr_J As JoinCondition = Nothing
        
        Private _Descr_ttsr_J As JoinCondition = Nothing
        
        Private _UsrCad_ttsr_J As JoinCondition = Nothing
        
        Private _DataCad_ttsr_J As JoinCondition = Nothing
        
        Private _AtInat_ttsr_J As JoinCondition = Nothing
        
        Private _joinparameter As JoinParameter
        
        Private _tearOff As TearOffJoinParameter
        
        <System.Runtime.InteropServices.ComVisible(false)>  _
        Public Class TearOffJoinParameter
            
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
            
            ''' <summary>
            ''' Looks up by the bare column name, which is the same key AddJoinCondition produces
            ''' when no FromJoinClause is given. The two paths therefore share one entry per column.
            ''' </summary>
            Public ReadOnly Property Codigo_ttsr() As JoinCondition
                Get
                    Dim joinwhere As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Codigo_ttsr) Then
                        joinwhere = _clause.JoinConditions(ColumnNames.Codigo_ttsr)
                    Else
                        joinwhere = New JoinCondition(ColumnNames.Codigo_ttsr, Parameters.Codigo_ttsr, "", WhereParameter.Operand.Equal, False, Nothing, "TabTipoServicoReinf")
                        _clause.AddJoinCondition(joinwhere)
                    End If
                    
                    Return joinwhere
                End Get
            End Property
            
            Public ReadOnly Property Descr_ttsr() As JoinCondition
                Get
                    Dim joinwhere As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Descr_ttsr) Then
                        joinwhere = _clause.JoinConditions(ColumnNames.Descr_ttsr)
                    Else
                        joinwhere = New JoinCondition(ColumnNames.Descr_ttsr, Parameters.Descr_ttsr, "", WhereParameter.Operand.Equal, False, Nothing, "TabTipoServicoReinf")
                        _clause.AddJoinCondition(joinwhere)
                    End If
                    
                    Return joinwhere
                End Get
            End Property
            
            Public ReadOnly Property UsrCad_ttsr() As JoinCondition
                Get
                    Dim joinwhere As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_ttsr) Then
                        joinwhere = _clause.JoinConditions(ColumnNames.UsrCad_ttsr)
                    Else
                        joinwhere = New JoinCondition(ColumnNames.UsrCad_ttsr, Parameters.UsrCad_ttsr, "", WhereParameter.Operand.Equal, False, Nothing, "TabTipoServicoReinf")
                        _clause.AddJoinCondition(joinwhere)
                    End If
                    
                    Return joinwhere
                End Get
            End Property
            
            Public ReadOnly Property DataCad_ttsr() As JoinCondition
                Get
                    Dim joinwhere As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_ttsr) Then
                        joinwhere = _clause.JoinConditions(ColumnNames.DataCad_ttsr)
                    Else
                        joinwhere = New JoinCondition(ColumnNames.DataCad_ttsr, Parameters.DataCad_ttsr, "", WhereParameter.Operand.Equal, False, Nothing, "TabTipoServicoReinf")
                        _clause.AddJoinCondition(joinwhere)
                    End If
                    
                    Return joinwhere
                End Get
            End Property
            
            Public ReadOnly Property AtInat_ttsr() As JoinCondition
                Get
                    Dim joinwhere As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.AtInat_ttsr) Then
                        joinwhere = _clause.JoinConditions(ColumnNames.AtInat_ttsr)
                    Else
                        joinwhere = New JoinCondition(ColumnNames.AtInat_ttsr, Parameters.AtInat_ttsr, "", WhereParameter.Operand.Equal, False, Nothing, "TabTipoServicoReinf")
                        _clause.AddJoinCondition(joinwhere)
                    End If
                    
                    Return joinwhere
                End Get
            End Property
            
            Private _clause As JoinParameter
        End Class
    End Class
    
    ''' <summary>
    ''' The list of joins handed to the Query by the Joins property. The indexer returns a new
    ''' JoinClause wrapper on each call, or Nothing for an unknown alias, so callers must check for
    ''' Nothing.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>  _
    Public Class JoinsProxy
        Inherits ListJoinsParameter
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                Dim jp As JoinClause
                If MyBase.Contains(JoinedAlias) Then
                    ' Because a new wrapper is made each time, the JoinClause cached fields do not
                    ' carry over between indexer calls; only state kept in the JoinParameter does.
                    jp = New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    jp = Nothing
                End If
                
                Return jp
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' The column list and the placeholders both come from the parameter names in CreateParameters
    ''' order, so the two lists line up. The five columns give [Codigo_ttsr],...,[AtInat_ttsr] and
    ''' ?,?,?,?,?.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        
        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        Dim CollumNames As New System.Text.StringBuilder
        Dim Params As New System.Text.StringBuilder
        
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        
        CreateParameters(cmd)
        Dim parameter As UAUADODB.Parameter
        For Each parameter In cmd.Parameters
            CollumNames.Append("[")
            CollumNames.Append(parameter.Name.Replace("@", ""))
            CollumNames.Append("],")
            Params.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma. This requires at least one parameter:
        ' an empty builder would pass a length of -1, and CreateParameters always appends five.
        Dim sqlInsert As String = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, CollumNames.ToString(0, CollumNames.Length - 1), Params.ToString(0, Params.Length - 1))
        cmd.CommandText = sqlInsert

        Return cmd
    End Function
    
    ''' <summary>
    ''' Uses the same five parameters as the insert. GetSQLUpdate receives that collection and
    ''' returns the statement text.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        
        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        
        Return cmd
    End Function
    
    ''' <summary>
    ''' Only the key parameter is appended, so the statement binds just Codigo_ttsr. The declaration
    ''' prefix is built from the command's parameters before the DELETE text is appended.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim WhereClause As New System.Text.StringBuilder
        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        
        cmd.Parameters.Append(_TabTipoServicoReinf.Parameters.Codigo_ttsr)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
                    
        cmd.CommandText += ("DELETE FROM [" _
                    + (Me.QuerySource + ("] WHERE " + Me.GetWherePrimaryKey)))
        
        Return cmd
    End Function
    
    ''' <summary>
    ''' Fixed order: Codigo_ttsr, Descr_ttsr, UsrCad_ttsr, DataCad_ttsr, AtInat_ttsr. The positional
    ''' ? placeholders in the insert depend on it, so a new column must be added here and in
    ''' Parameters together.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(_TabTipoServicoReinf.Parameters.Codigo_ttsr)
        cmd.Parameters.Append(_TabTipoServicoReinf.Parameters.Descr_ttsr)
        cmd.Parameters.Append(_TabTipoServicoReinf.Parameters.UsrCad_ttsr)
        cmd.Parameters.Append(_TabTipoServicoReinf.Parameters.DataCad_ttsr)
        cmd.Parameters.Append(_TabTipoServicoReinf.Parameters.AtInat_ttsr)
    End Sub
    
    ''' <summary>
    ''' A one-column key. LoadByPrimaryKey and GetDeleteCommand each bind exactly one parameter,
    ''' which matches this list.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Dim pk As String() = New String() {"Codigo_ttsr"}
        Return pk
    End Function
    
    ''' <summary>
    ''' On first access the proxy is created and passed to Query.SetJoins, so the Query holds this
    ''' same list. Later accesses return the stored instance without registering it again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If (_joins Is Nothing) Then
                _joins = New JoinsProxy
                MyBase.Query.SetJoins(CType(_joins, ListJoinsParameter))
            End If
            
            Return _joins
        End Get
    End Property
    
    ''' <summary>
    ''' Positions the cursor by stepping forward from the first row. With 3 rows, Index 2
    ''' rewinds and moves twice, landing on the third row. Index 3 or more moves twice, to
    ''' the last row. Index 0 or less stays on the first row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        If (Index >= MyBase.RowCount) Then
            MyBase.Rewind
            ' With RowCount 0, Index 0 enters this branch and the loop bound is -2. No move
            ' happens, and the cursor stays where Rewind left it.
            For i = 0 To (MyBase.RowCount - 2)
                MyBase.MoveNext
            Next
            Return
        End If
        
        If (Index <= 0) Then
            MyBase.Rewind
            Return
        End If
        
        MyBase.Rewind
        For i = 0 To (Index - 1)
            MyBase.MoveNext
        Next
    End Sub
    
    ''' <summary>
    ''' Wraps the not-null check. The catch rethrows with a bare Throw, which keeps the original
    ''' stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objTabTipoServicoReinfInfo As Talledex.UAU.Repositorio.TabTipoServicoReinfInfo)
        
        Try 
            ValidaDadosNotNull(objTabTipoServicoReinfInfo)
        Catch Expt As System.Exception
            
            Throw 

        End Try
        
    End Sub
    
    Private Sub ValidaDELETE(ByVal Codigo_ttsr As String)

    End Sub
    
    ''' <summary>
    ''' Collects every missing field before throwing, so one exception names all of them. With
    ''' Codigo_ttsr and UsrCad_ttsr both Nothing, msgRetorno is "Codigo_ttsr,UsrCad_ttsr,", trailing
    ''' comma included.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objTabTipoServicoReinfInfo As Talledex.UAU.Repositorio.TabTipoServicoReinfInfo)
        Dim msgRetorno As String = ""
        Try 
            If (objTabTipoServicoReinfInfo.Codigo_ttsr Is Nothing) Then
                msgRetorno = (msgRetorno + "Codigo_ttsr,")
            End If
            
            If (objTabTipoServicoReinfInfo.Descr_ttsr Is Nothing) Then
                msgRetorno = (msgRetorno + "Descr_ttsr,")
            End If
            
            If (objTabTipoServicoReinfInfo.UsrCad_ttsr Is Nothing) Then
                msgRetorno = (msgRetorno + "UsrCad_ttsr,")
            End If
            
            If (objTabTipoServicoReinfInfo.DataCad_ttsr = "#12:00:00 AM#") Then
                msgRetorno = (msgRetorno + "DataCad_ttsr,")
            End If
            
            If msgRetorno <> "" Then
                
                ' The comma-separated list of field names is passed as the second argument, and it
                ' is thrown only when at least one check matched.
                Throw New ExceptionValoresInvalidos("", msgRetorno)
            End If
        Catch Expt As System.Exception
            
            Throw 

        End Try
    End Sub
    
    ''' <summary>
    ''' Writes the Info's values into the loaded data. A new row is appended when no row is loaded
    ''' or when the key search ends at EOF; otherwise none is appended. All five fields are then
    ''' copied into the current row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objTabTipoServicoReinfInfo As Talledex.UAU.Repositorio.TabTipoServicoReinfInfo)
        Try 
            ValidaDados(objTabTipoServicoReinfInfo)

            ' With no rows loaded there is nothing to search, so the branch below appends
            ' directly.
            If (MyBase.RowCount <> 0) Then

                MyBase.FindByPrimaryKey(objTabTipoServicoReinfInfo)
                ' EOF after the search means no loaded row has this key. When the search is not at
                ' EOF, no row is appended and the assignments below write into whichever row is
                ' current.
                If Me.DefaultView.EOF Then                        
                    MyBase.AddNew
                End If
            Else
                MyBase.AddNew
            End If

            ' Runs on every path, so the values land either in the appended row or in the current
            ' row left by the search.
            Me.Codigo_ttsr = objTabTipoServicoReinfInfo.Codigo_ttsr
            Me.Descr_ttsr = objTabTipoServicoReinfInfo.Descr_ttsr
            Me.UsrCad_ttsr = objTabTipoServicoReinfInfo.UsrCad_ttsr
            Me.DataCad_ttsr = objTabTipoServicoReinfInfo.DataCad_ttsr
            Me.AtInat_ttsr = objTabTipoServicoReinfInfo.AtInat_ttsr

        Catch Expt As System.Exception
            
            Throw 

        End Try
    End Sub
    
    ''' <summary>
    ''' Validation runs first, so an Info with missing fields raises ExceptionValoresInvalidos and
    ''' MyBase.Insert is not reached.
    ''' </summary>
    Public Sub Insert(ByVal objTabTipoServicoReinfInfo As Talledex.UAU.Repositorio.TabTipoServicoReinfInfo)

        Try 
            ValidaDados(objTabTipoServicoReinfInfo)
            MyBase.Insert(objTabTipoServicoReinfInfo)
        Catch Expt As System.Exception

            Throw 

        End Try

    End Sub
    
    ''' <summary>
    ''' Same order as Insert: the not-null check must pass before MyBase.Alter runs.
    ''' </summary>
    Public Sub Alter(ByVal objTabTipoServicoReinfInfo As Talledex.UAU.Repositorio.TabTipoServicoReinfInfo)
        Try 
            ValidaDados(objTabTipoServicoReinfInfo)
            MyBase.Alter(objTabTipoServicoReinfInfo)
        Catch Expt As System.Exception

            Throw 

        End Try
    End Sub
    
    ''' <summary>
    ''' Builds an Info holding only the key and delegates to the Info overload, so the other fields
    ''' stay at their defaults. The not-null check is not applied on delete.
    ''' </summary>
    Public Sub Delete(ByVal Codigo_ttsr As String)

        Try 
            ValidaDELETE(Codigo_ttsr)
            Dim objTabTipoServicoReinfInfo As TabTipoServicoReinfInfo = New TabTipoServicoReinfInfo
            objTabTipoServicoReinfInfo.Codigo_ttsr = Codigo_ttsr         
            Delete(objTabTipoServicoReinfInfo)
        Catch Expt As System.Exception

            Throw 

        End Try

    End Sub
    
    ''' <summary>
    ''' Deletes through the base first. Then, if rows are loaded, it also removes the row with the
    ''' same key from the loaded view.
    ''' </summary>
    Public Sub Delete(ByVal objTabTipoServicoReinfInfo As Talledex.UAU.Repositorio.TabTipoServicoReinfInfo)
        Dim objTabTipoServicoReinf As TabTipoServicoReinf = New TabTipoServicoReinf
        Try

            ValidaDELETE(objTabTipoServicoReinfInfo.Codigo_ttsr) 
            MyBase.Delete(objTabTipoServicoReinfInfo)

            'Caso tenha encontrado o objeto a ser excluido specialmente em tabelas filhas onde o usuario navega ate o fim para processar delecao em massa
            If (MyBase.RowCount <> 0) Then 

                ' Position and filter are saved before FindByPrimaryKey moves the cursor and
                ' restored after the row is removed, which puts the caller's navigation state
                ' back.
                MyBase.ArmazenarPosicaoEFiltro()
                Dim objInfo As TabTipoServicoReinfInfo = new TabTipoServicoReinfInfo
                objInfo.Codigo_ttsr = objTabTipoServicoReinfInfo.Codigo_ttsr
                ' The search uses a fresh Info holding only the key, not the caller's object.
                MyBase.FindByPrimaryKey(objInfo)
                If Not (Me.DefaultView.EOF) Then 
                    ' adAffectCurrent limits both the delete and the accept to the found row, so
                    ' other rows in the view are not touched.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro() 

            End If

        Catch Expt As System.Exception
            
            Throw 

        End Try
    End Sub
    
    Public Function GetInfoData() As TabTipoServicoReinfInfo
        Dim objTabTipoServicoReinfInfo As TabTipoServicoReinfInfo = New TabTipoServicoReinfInfo
        ' Fields are copied only when there is a current row, that is, when the view is
        ' at neither BOF nor EOF. Otherwise an Info with default values is returned.
        If (Not (Me.DefaultView.EOF) AndAlso Not (Me.DefaultView.BOF)) Then
            objTabTipoServicoReinfInfo.Codigo_ttsr = Me.Codigo_ttsr
            objTabTipoServicoReinfInfo.Descr_ttsr = Me.Descr_ttsr
            objTabTipoServicoReinfInfo.UsrCad_ttsr = Me.UsrCad_ttsr
            objTabTipoServicoReinfInfo.DataCad_ttsr = Me.DataCad_ttsr
            objTabTipoServicoReinfInfo.AtInat_ttsr = Me.AtInat_ttsr
        End If
        Return objTabTipoServicoReinfInfo
    End Function
    
    ''' <summary>
    ''' Field slots that the typed properties pass to GetField, one per column.
    ''' </summary>
    Private fields As MyFields = New MyFields
    
    ''' <summary>
    ''' Backing fields for Where, Aggregate, Joins and ColumnNamesCOM. Each stays Nothing until its
    ''' property is first read, and is reused from then on.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    
    Private _aggregateClause As AggregateClause = Nothing
    
    Private _joins As JoinsProxy = Nothing
    
    Private _columnNamesCOM As _TabTipoServicoReinf.TabTipoServicoReinfColumnNames
    
    ''' <summary>
    ''' Holds one UAUADODB.Field per column, with plain get and set and no logic of its own.
    ''' </summary>
    Private Class MyFields
        
        Public Property Codigo_ttsr() As UAUADODB.Field
            Get
                Return Me._Codigo_ttsr
            End Get
            Set
                Me._Codigo_ttsr = value
            End Set
        End Property
        
        Public Property Descr_ttsr() As UAUADODB.Field
            Get
                Return Me._Descr_ttsr
            End Get
            Set
                Me._Descr_ttsr = value
            End Set
        End Property
        
        Public Property UsrCad_ttsr() As UAUADODB.Field
            Get
                Return Me._UsrCad_ttsr
            End Get
            Set
                Me._UsrCad_ttsr = value
            End Set
        End Property
        
        Public Property DataCad_ttsr() As UAUADODB.Field
            Get
                Return Me._DataCad_ttsr
            End Get
            Set
                Me._DataCad_ttsr = value
            End Set
        End Property
        
        Public Property AtInat_ttsr() As UAUADODB.Field
            Get
                Return Me._AtInat_ttsr
            End Get
            Set
                Me._AtInat_ttsr = value
            End Set
        End Property
        
        Private _Codigo_ttsr As UAUADODB.Field
        
        Private _Descr_ttsr As UAUADODB.Field
        
        Private _UsrCad_ttsr As UAUADODB.Field
        
        Private _DataCad_ttsr As UAUADODB.Field
        
        Private _AtInat_ttsr As UAUADODB.Field
    End Class
End Class
