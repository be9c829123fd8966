' Maps the CessaoRecebiveisGrupoCobranca table onto the SqlClientEntity base. Typed and
' string-typed properties read and write the current row's columns, and the nested Parameters and
' ColumnNames classes supply the names that every query, command and builder here uses. Rows are
' loaded through LoadAll or LoadByPrimaryKey. Filters, aggregates and joins go through the lazily
' built Where, Aggregate and Joins objects, which all register their pieces on the shared base
' Query. Writes flow from an info object through ValidaDados into AddNew, Insert, Alter or Delete,
' and the base class gets the SQL text from GetInsertCommand, GetUpdateCommand or
' GetDeleteCommand, while GetInfoData copies the current row back out.
Imports Talledex.UAU.DAL
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Text
Imports System.Runtime.InteropServices
''' <summary>
''' Abstract class _CessaoRecebiveisGrupoCobranca
''' </summary>	
Public MustInherit Class _CessaoRecebiveisGrupoCobranca
    Inherits SqlClientEntity

    ''' <summary>
    ''' Every SQL string built in this class reads QuerySource, so it must hold the table name
    ''' before any load or command is made; most of the generated text wraps it in brackets.
    ''' </summary>
    Public Sub New() 
        Me.QuerySource = "CessaoRecebiveisGrupoCobranca"
    End Sub

    ''' <summary>
    ''' Only forwards to the base with no validation or values; the overload further down that takes
    ''' an info object validates first and then fills the row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Selects every row and column of the table with no filter, and returns whatever Boolean the
    ''' base LoadFromSql reports.
    ''' </summary>
    Public Function LoadAll() As Boolean
            Return MyBase.LoadFromSql(("SELECT * FROM " + Me.QuerySource))
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Id_crgc As Int32) As Boolean

        Dim listParams As ListDictionary = New ListDictionary()
        Dim sqlColumnNames As String = ""
        ' The ListDictionary maps the parameter object to its value; the declaration helper and
        ' LoadFromSql both receive this same list.
        listParams.Add(_CessaoRecebiveisGrupoCobranca.Parameters.Id_crgc, Id_crgc)

        Dim sqlParam As String = UAUADODBUtil.CriaDeclaracaoParametros(listParams) & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlColumnNames
        ' The string already ends in WHERE and sqlColumnNames adds nothing, so GetWherePrimaryKey
        ' has to supply the complete condition.
        sqlParam &= Me.GetWherePrimaryKey

        Return MyBase.LoadFromSql(sqlParam, listParams, UAUADODB.CommandTypeEnum.adCmdText)
    End Function


    ''' <summary>
    ''' Creates the COM-visible column name object on the first call and returns that same instance
    ''' on every later call.
    ''' </summary>
    Public Function ColumnNamesCOM() as CessaoRecebiveisGrupoCobrancaColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New CessaoRecebiveisGrupoCobrancaColumnNames()
        End If

        Return _columnNames
    End Function


    ''' <summary>
    ''' Each typed accessor passes its slot from fields and its column name to GetField, then reads
    ''' or writes with the base helper for the column type. The helpers match the parameters
    ''' declared below: Int, VarChar, DateTime, Bit and TinyInt.
    ''' </summary>
    Public Overridable Property Id_crgc As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Id_crgc, ColumnNames.Id_crgc))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.Id_crgc, ColumnNames.Id_crgc), Value)
        End Set
    End Property

    Public Overridable Property Descricao_crgc As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Descricao_crgc, ColumnNames.Descricao_crgc))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.Descricao_crgc, ColumnNames.Descricao_crgc), Value)
        End Set
    End Property

    Public Overridable Property Comprador_crgc As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Comprador_crgc, ColumnNames.Comprador_crgc))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.Comprador_crgc, ColumnNames.Comprador_crgc), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_crgc As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_crgc, ColumnNames.UsrCad_crgc))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.UsrCad_crgc, ColumnNames.UsrCad_crgc), Value)
        End Set
    End Property

    Public Overridable Property DataCad_crgc As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_crgc, ColumnNames.DataCad_crgc))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_crgc, ColumnNames.DataCad_crgc), Value)
        End Set
    End Property

    Public Overridable Property Ativo_crgc As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.Ativo_crgc, ColumnNames.Ativo_crgc))
        End Get
        Set
            MyBase.SetBoolean(MyBase.GetField(fields.Ativo_crgc, ColumnNames.Ativo_crgc), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte matches the TinyInt parameter declared in Parameters, so values run from 0 to 255.
    ''' </summary>
    Public Overridable Property Anexos_crgc As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Anexos_crgc, ColumnNames.Anexos_crgc))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(fields.Anexos_crgc, ColumnNames.Anexos_crgc), Value)
        End Set
    End Property

    ''' <summary>
    ''' String-form accessors: a null column reads as an empty string, and assigning an empty string
    ''' writes a database null. Any other text is converted by the base SetIntegerAsString and then
    ''' stored through the typed Id_crgc property, so assigning "42" makes the column 42.
    ''' </summary>
    Public Overridable Property s_Id_crgc As String
        Get
        ' The null check comes before GetField, so the converting getter only ever runs on a
        ' non-null column.
        If MyBase.IsColumnNull(ColumnNames.Id_crgc) Then Return String.Empty
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Id_crgc, ColumnNames.Id_crgc))
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Id_crgc)
            Else
                Id_crgc = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Empty and null cannot be told apart through this property. A null Descricao_crgc reads as an
    ''' empty string, and writing an empty string stores null, so an actual empty description cannot
    ''' be saved this way.
    ''' </summary>
    Public Overridable Property s_Descricao_crgc As String
        Get
        If MyBase.IsColumnNull(ColumnNames.Descricao_crgc) Then Return String.Empty
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Descricao_crgc, ColumnNames.Descricao_crgc))
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Descricao_crgc)
            Else
                Descricao_crgc = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same string mapping as s_Id_crgc. Text goes through SetIntegerAsString, and an empty string
    ''' nulls Comprador_crgc instead of storing zero.
    ''' </summary>
    Public Overridable Property s_Comprador_crgc As String
        Get
        If MyBase.IsColumnNull(ColumnNames.Comprador_crgc) Then Return String.Empty
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Comprador_crgc, ColumnNames.Comprador_crgc))
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Comprador_crgc)
            Else
                Comprador_crgc = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' An empty string nulls UsrCad_crgc. Other text is passed through SetStringAsString before it
    ''' reaches the typed property.
    ''' </summary>
    Public Overridable Property s_UsrCad_crgc As String
        Get
        If MyBase.IsColumnNull(ColumnNames.UsrCad_crgc) Then Return String.Empty
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_crgc, ColumnNames.UsrCad_crgc))
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_crgc)
            Else
                UsrCad_crgc = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text is converted by SetDateTimeAsString before the assignment, so that helper's parsing
    ''' decides which date strings are accepted. An empty string nulls the column.
    ''' </summary>
    Public Overridable Property s_DataCad_crgc As String
        Get
        If MyBase.IsColumnNull(ColumnNames.DataCad_crgc) Then Return String.Empty
            Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_crgc, ColumnNames.DataCad_crgc))
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DataCad_crgc)
            Else
                DataCad_crgc = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text becomes a Boolean through SetBooleanAsString. An empty string stores null rather than
    ''' False, so a third state is possible only through this property or a null load.
    ''' </summary>
    Public Overridable Property s_Ativo_crgc As String
        Get
        If MyBase.IsColumnNull(ColumnNames.Ativo_crgc) Then Return String.Empty
            Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.Ativo_crgc, ColumnNames.Ativo_crgc))
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Ativo_crgc)
            Else
                Ativo_crgc = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text is turned into a byte by SetByteAsString, and an empty string writes null. AddNew and
    ''' GetInfoData both check this column for null separately.
    ''' </summary>
    Public Overridable Property s_Anexos_crgc As String
        Get
        If MyBase.IsColumnNull(ColumnNames.Anexos_crgc) Then Return String.Empty
            Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Anexos_crgc, ColumnNames.Anexos_crgc))
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Anexos_crgc)
            Else
                Anexos_crgc = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Created on the first read of Where and kept for the entity's life, so conditions cached in
    ''' it stay until WhereClauseReset is called.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                ' The clause keeps a reference to this entity, which is how its parameters reach
                ' Query and QuerySource.
                _whereClause = New WhereClause(Me)
            End If
    
            Return _whereClause
        End Get
    End Property


    ''' <summary>
    ''' Kept for the entity's life like _whereClause; AggregateClauseReset empties its cache and the
    ''' Query's aggregate list.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing

    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
    
            Return _aggregateClause
        End Get
    End Property


    ''' <summary>
    ''' Each property calls the parameter factory again on every access, and each command or builder
    ''' that uses one gets the result of its own call. The size argument is the VarChar length, 100
    ''' and 8, and 0 for the fixed-size types.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Id_crgc As UAUADODB.Parameter
            Get
                ' The name carries the at sign; GetInsertCommand and AddJoinCondition strip it to
                ' get the column name.
                Return UAUADODBUtil.CriaADODBAParameter("@Id_crgc", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Descricao_crgc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Descricao_crgc", SqlDbType.VarChar, 100)
            End Get
        End Property

        Public Shared ReadOnly Property Comprador_crgc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Comprador_crgc", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_crgc As UAUADODB.Parameter
            Get
                ' Size 8 caps UsrCad_crgc at eight characters in the parameter, though the typed
                ' property does not check the length.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_crgc", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_crgc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_crgc", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Ativo_crgc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Ativo_crgc", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_crgc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_crgc", SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class


    ''' <summary>
    ''' Instance properties returning the same text as the ColumnNames constants; the ComClass
    ''' attribute exposes them to COM, which does not see the Const members of ColumnNames.
    ''' </summary>
    <ComClass()> _
    Public Class CessaoRecebiveisGrupoCobrancaColumnNames
        Public ReadOnly Property Id_crgc As String
            Get
                Return "Id_crgc"
            End Get
        End Property

        Public ReadOnly Property Descricao_crgc As String
            Get
                Return "Descricao_crgc"
            End Get
        End Property

        Public ReadOnly Property Comprador_crgc As String
            Get
                Return "Comprador_crgc"
            End Get
        End Property

        Public ReadOnly Property UsrCad_crgc As String
            Get
                Return "UsrCad_crgc"
            End Get
        End Property

        Public ReadOnly Property DataCad_crgc As String
            Get
                Return "DataCad_crgc"
            End Get
        End Property

        Public ReadOnly Property Ativo_crgc As String
            Get
                Return "Ativo_crgc"
            End Get
        End Property

        Public ReadOnly Property Anexos_crgc As String
            Get
                Return "Anexos_crgc"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Column names used by the accessors, the null checks and the where and aggregate builders.
    ''' Each must match the table column exactly and equal the parameter name without its at sign.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames

        Public Const Id_crgc As String = "Id_crgc"
        Public Const Descricao_crgc As String = "Descricao_crgc"
        Public Const Comprador_crgc As String = "Comprador_crgc"
        Public Const UsrCad_crgc As String = "UsrCad_crgc"
        Public Const DataCad_crgc As String = "DataCad_crgc"
        Public Const Ativo_crgc As String = "Ativo_crgc"
        Public Const Anexos_crgc As String = "Anexos_crgc"

    End Class

    ''' <summary>
    ''' Backing field for ColumnNamesCOM; stays Nothing until the first call.
    ''' </summary>
    Private _columnNames As CessaoRecebiveisGrupoCobrancaColumnNames = Nothing


    ''' <summary>
    ''' Holds one Field slot per column; the typed accessors hand the slot to GetField on every read
    ''' or write.
    ''' </summary>
    Private fields As New MyFields()

    ''' <summary>
    ''' Plain holders with no logic; any use of a slot happens in the base GetField.
    ''' </summary>
    Private Class MyFields
        Public Property Id_crgc As UAUADODB.Field
            Get
                Return _Id_crgc
            End Get
            Set(Value As UAUADODB.Field)
                 _Id_crgc = Value
            End Set
        End Property
        Private _Id_crgc as UAUADODB.Field

        Public Property Descricao_crgc As UAUADODB.Field
            Get
                Return _Descricao_crgc
            End Get
            Set(Value As UAUADODB.Field)
                 _Descricao_crgc = Value
            End Set
        End Property
        Private _Descricao_crgc as UAUADODB.Field

        Public Property Comprador_crgc As UAUADODB.Field
            Get
                Return _Comprador_crgc
            End Get
            Set(Value As UAUADODB.Field)
                 _Comprador_crgc = Value
            End Set
        End Property
        Private _Comprador_crgc as UAUADODB.Field

        Public Property UsrCad_crgc As UAUADODB.Field
            Get
                Return _UsrCad_crgc
            End Get
            Set(Value As UAUADODB.Field)
                 _UsrCad_crgc = Value
            End Set
        End Property
        Private _UsrCad_crgc as UAUADODB.Field

        Public Property DataCad_crgc As UAUADODB.Field
            Get
                Return _DataCad_crgc
            End Get
            Set(Value As UAUADODB.Field)
                 _DataCad_crgc = Value
            End Set
        End Property
        Private _DataCad_crgc as UAUADODB.Field

        Public Property Ativo_crgc As UAUADODB.Field
            Get
                Return _Ativo_crgc
            End Get
            Set(Value As UAUADODB.Field)
                 _Ativo_crgc = Value
            End Set
        End Property
        Private _Ativo_crgc as UAUADODB.Field

        Public Property Anexos_crgc As UAUADODB.Field
            Get
                Return _Anexos_crgc
            End Get
            Set(Value As UAUADODB.Field)
                 _Anexos_crgc = Value
            End Set
        End Property
        Private _Anexos_crgc as UAUADODB.Field

    End Class
    ''' <summary>
    ''' Builds equality filters on the entity's Query. The TearOff properties create and register a
    ''' new WhereParameter on every access, while the same-named properties of this class cache the
    ''' first one. So reading Where.Ativo_crgc twice adds one condition, but reading
    ''' TearOff.Ativo_crgc twice adds two.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
    
        ''' <summary>
        ''' Created once and given this clause, so its properties can reach the entity's Query and
        ''' QuerySource.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
    
            Public ReadOnly Property Id_crgc() As WhereParameter
                Get
                    ' The operand starts as Equal. The returned object is the same instance
                    ' registered on Query, so whatever the caller sets on it is what the query
                    ' uses.
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Id_crgc, Parameters.Id_crgc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Descricao_crgc() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Descricao_crgc, Parameters.Descricao_crgc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Comprador_crgc() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Comprador_crgc, Parameters.Comprador_crgc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property UsrCad_crgc() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.UsrCad_crgc, Parameters.UsrCad_crgc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property DataCad_crgc() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DataCad_crgc, Parameters.DataCad_crgc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Ativo_crgc() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Ativo_crgc, Parameters.Ativo_crgc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Anexos_crgc() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Anexos_crgc, Parameters.Anexos_crgc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property


            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' Caches the first tear-off result, so only one condition per column is registered until
        ''' WhereClauseReset clears the cache.
        ''' </summary>
        Public ReadOnly Property Id_crgc() As WhereParameter 
         Get
                If _Id_crgc_W Is Nothing Then
                    _Id_crgc_W = TearOff.Id_crgc
                End If
                Return _Id_crgc_W
            End Get
        End Property

        Public ReadOnly Property Descricao_crgc() As WhereParameter 
         Get
                If _Descricao_crgc_W Is Nothing Then
                    _Descricao_crgc_W = TearOff.Descricao_crgc
                End If
                Return _Descricao_crgc_W
            End Get
        End Property

        Public ReadOnly Property Comprador_crgc() As WhereParameter 
         Get
                If _Comprador_crgc_W Is Nothing Then
                    _Comprador_crgc_W = TearOff.Comprador_crgc
                End If
                Return _Comprador_crgc_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_crgc() As WhereParameter 
         Get
                If _UsrCad_crgc_W Is Nothing Then
                    _UsrCad_crgc_W = TearOff.UsrCad_crgc
                End If
                Return _UsrCad_crgc_W
            End Get
        End Property

        Public ReadOnly Property DataCad_crgc() As WhereParameter 
         Get
                If _DataCad_crgc_W Is Nothing Then
                    _DataCad_crgc_W = TearOff.DataCad_crgc
                End If
                Return _DataCad_crgc_W
            End Get
        End Property

        Public ReadOnly Property Ativo_crgc() As WhereParameter 
         Get
                If _Ativo_crgc_W Is Nothing Then
                    _Ativo_crgc_W = TearOff.Ativo_crgc
                End If
                Return _Ativo_crgc_W
            End Get
        End Property

        Public ReadOnly Property Anexos_crgc() As WhereParameter 
         Get
                If _Anexos_crgc_W Is Nothing Then
                    _Anexos_crgc_W = TearOff.Anexos_crgc
                End If
                Return _Anexos_crgc_W
            End Get
        End Property

        Private _Id_crgc_W As WhereParameter = Nothing
        Private _Descricao_crgc_W As WhereParameter = Nothing
        Private _Comprador_crgc_W As WhereParameter = Nothing
        Private _UsrCad_crgc_W As WhereParameter = Nothing
        Private _DataCad_crgc_W As WhereParameter = Nothing
        Private _Ativo_crgc_W As WhereParameter = Nothing
        Private _Anexos_crgc_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clearing only the cache would leave the old conditions in Query. Only flushing Query
        ''' would leave cached handles that are no longer registered. This does both, so the next
        ''' access registers fresh conditions.
        ''' </summary>
        Public Sub WhereClauseReset()

        _Id_crgc_W = Nothing
        _Descricao_crgc_W = Nothing
        _Comprador_crgc_W = Nothing
        _UsrCad_crgc_W = Nothing
        _DataCad_crgc_W = Nothing
        _Ativo_crgc_W = Nothing
        _Anexos_crgc_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

    End Class


    ''' <summary>
    ''' Same pattern as WhereClause, for aggregates. TearOff adds a new AggregateParameter to Query
    ''' on every access, while the cached properties add one per column until AggregateClauseReset.
    ''' The cache fields reuse the _W suffix of the where clause.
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

        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
    
            Public ReadOnly Property Id_crgc() As AggregateParameter
                Get
                    ' Built from only the column name and its typed parameter. The returned object
                    ' is the instance added to Query, so settings made on it afterwards apply to
                    ' the query.
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Id_crgc, Parameters.Id_crgc)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property Descricao_crgc() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_crgc, Parameters.Descricao_crgc)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property Comprador_crgc() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Comprador_crgc, Parameters.Comprador_crgc)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property UsrCad_crgc() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_crgc, Parameters.UsrCad_crgc)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property DataCad_crgc() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_crgc, Parameters.DataCad_crgc)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property Ativo_crgc() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Ativo_crgc, Parameters.Ativo_crgc)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property Anexos_crgc() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_crgc, Parameters.Anexos_crgc)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property


            Private _clause as AggregateClause
        End Class

        ''' <summary>
        ''' Caches the first tear-off result, so repeated reads do not add duplicate aggregates for
        ''' this column.
        ''' </summary>
        Public ReadOnly Property Id_crgc() As AggregateParameter 
            Get
                If _Id_crgc_W Is Nothing Then
                    _Id_crgc_W = TearOff.Id_crgc
                End If
                Return _Id_crgc_W
            End Get
        End Property

        Public ReadOnly Property Descricao_crgc() As AggregateParameter 
            Get
                If _Descricao_crgc_W Is Nothing Then
                    _Descricao_crgc_W = TearOff.Descricao_crgc
                End If
                Return _Descricao_crgc_W
            End Get
        End Property

        Public ReadOnly Property Comprador_crgc() As AggregateParameter 
            Get
                If _Comprador_crgc_W Is Nothing Then
                    _Comprador_crgc_W = TearOff.Comprador_crgc
                End If
                Return _Comprador_crgc_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_crgc() As AggregateParameter 
            Get
                If _UsrCad_crgc_W Is Nothing Then
                    _UsrCad_crgc_W = TearOff.UsrCad_crgc
                End If
                Return _UsrCad_crgc_W
            End Get
        End Property

        Public ReadOnly Property DataCad_crgc() As AggregateParameter 
            Get
                If _DataCad_crgc_W Is Nothing Then
                    _DataCad_crgc_W = TearOff.DataCad_crgc
                End If
                Return _DataCad_crgc_W
            End Get
        End Property

        Public ReadOnly Property Ativo_crgc() As AggregateParameter 
            Get
                If _Ativo_crgc_W Is Nothing Then
                    _Ativo_crgc_W = TearOff.Ativo_crgc
                End If
                Return _Ativo_crgc_W
            End Get
        End Property

        Public ReadOnly Property Anexos_crgc() As AggregateParameter 
            Get
                If _Anexos_crgc_W Is Nothing Then
                    _Anexos_crgc_W = TearOff.Anexos_crgc
                End If
                Return _Anexos_crgc_W
            End Get
        End Property

        Private _Id_crgc_W As AggregateParameter = Nothing
        Private _Descricao_crgc_W As AggregateParameter = Nothing
        Private _Comprador_crgc_W As AggregateParameter = Nothing
        Private _UsrCad_crgc_W As AggregateParameter = Nothing
        Private _DataCad_crgc_W As AggregateParameter = Nothing
        Private _Ativo_crgc_W As AggregateParameter = Nothing
        Private _Anexos_crgc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached handles and flushes the aggregates from Query together, for the same
        ''' reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Id_crgc_W = Nothing
        _Descricao_crgc_W = Nothing
        _Comprador_crgc_W = Nothing
        _UsrCad_crgc_W = Nothing
        _DataCad_crgc_W = Nothing
        _Ativo_crgc_W = Nothing
        _Anexos_crgc_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

    End Class


    ''' <summary>
    ''' Wraps one JoinParameter of the query. The column properties return the join condition stored
    ''' under the column name, creating and adding it on first use and caching it in the _J fields.
    ''' AddJoinCondition links a column of another joined table, or an unqualified column, to a
    ''' parameter of this table.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Built around the same JoinParameter, so the tear-off lookups and AddJoinCondition share
        ''' one JoinConditions dictionary.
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
        ''' Adds a column of the joined table to the result set through the JoinParameter;
        ''' ClearResultColumn removes all such columns.
        ''' </summary>
        Public Sub AddResultColumn(byval ColumnName as String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub


        ''' <summary>
        ''' The cache fields are cleared along with the dictionary, otherwise the column properties
        ''' would keep returning conditions that are no longer in JoinConditions.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Id_crgc_J = Nothing
            _Descricao_crgc_J = Nothing
            _Comprador_crgc_J = Nothing
            _UsrCad_crgc_J = Nothing
            _DataCad_crgc_J = Nothing
            _Ativo_crgc_J = Nothing
            _Anexos_crgc_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim CurrJC as JoinCondition 
            Dim FromColumnName as String

            If FromJoinClause Is Nothing Then
                FromColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                FromColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            If Not _joinparameter.JoinConditions.ContainsKey(FromColumnName) Then
                CurrJC = New JoinCondition(FromColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(CurrJC)
            Else
                CurrJC = _joinparameter.JoinConditions(FromColumnName)
            End If

            Return CurrJC

        End Function
    
        ''' <summary>
        ''' Caches the tear-off lookup for this wrapper; the tear-off already reuses a stored
        ''' condition, so the cache only skips the dictionary check.
        ''' </summary>
        Public ReadOnly Property Id_crgc() As JoinCondition
            Get
                If _Id_crgc_J Is Nothing Then
                    _Id_crgc_J = TearOff.Id_crgc
                End If
                Return _Id_crgc_J
            End Get
        End Property

        Public ReadOnly Property Descricao_crgc() As JoinCondition
            Get
                If _Descricao_crgc_J Is Nothing Then
                    _Descricao_crgc_J = TearOff.Descricao_crgc
                End If
                Return _Descricao_crgc_J
            End Get
        End Property

        Public ReadOnly Property Comprador_crgc() As JoinCondition
            Get
                If _Comprador_crgc_J Is Nothing Then
                    _Comprador_crgc_J = TearOff.Comprador_crgc
                End If
                Return _Comprador_crgc_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_crgc() As JoinCondition
            Get
                If _UsrCad_crgc_J Is Nothing Then
                    _UsrCad_crgc_J = TearOff.UsrCad_crgc
                End If
                Return _UsrCad_crgc_J
            End Get
        End Property

        Public ReadOnly Property DataCad_crgc() As JoinCondition
            Get
                If _DataCad_crgc_J Is Nothing Then
                    _DataCad_crgc_J = TearOff.DataCad_crgc
                End If
                Return _DataCad_crgc_J
            End Get
        End Property

        Public ReadOnly Property Ativo_crgc() As JoinCondition
            Get
                If _Ativo_crgc_J Is Nothing Then
                    _Ativo_crgc_J = TearOff.Ativo_crgc
                End If
                Return _Ativo_crgc_J
            End Get
        End Property

        Public ReadOnly Property Anexos_crgc() As JoinCondition
            Get
                If _Anexos_crgc_J Is Nothing Then
                    _Anexos_crgc_J = TearOff.Anexos_crgc
                End If
                Return _Anexos_crgc_J
            End Get
        End Property

        Private _Id_crgc_J As JoinCondition = Nothing
        Private _Descricao_crgc_J As JoinCondition = Nothing
        Private _Comprador_crgc_J As JoinCondition = Nothing
        Private _UsrCad_crgc_J As JoinCondition = Nothing
        Private _DataCad_crgc_J As JoinCondition = Nothing
        Private _Ativo_crgc_J As JoinCondition = Nothing
        Private _Anexos_crgc_J As JoinCondition = Nothing


        ''' <summary>
        ''' Finds or creates the join condition for each column, keyed by the bare column name and
        ''' tagged with the table name, so each column has at most one condition per JoinParameter
        ''' under that key.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public sub New(byVal clause As JoinParameter)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property Id_crgc() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    ' If AddJoinCondition earlier stored a condition under the unqualified column
                    ' name, this returns that one instead of creating another.
                    If Me._clause.JoinConditions.ContainsKey("Id_crgc") Then
                        jc = Me._clause.JoinConditions("Id_crgc") 
                    Else
                        jc = new JoinCondition("Id_crgc", Parameters.Id_crgc, "", WhereParameter.Operand.Equal, False, Nothing,"CessaoRecebiveisGrupoCobranca") 
                        Me._clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property Descricao_crgc() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Descricao_crgc") Then
                        jc = Me._clause.JoinConditions("Descricao_crgc") 
                    Else
                        jc = new JoinCondition("Descricao_crgc", Parameters.Descricao_crgc, "", WhereParameter.Operand.Equal, False, Nothing,"CessaoRecebiveisGrupoCobranca") 
                        Me._clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property Comprador_crgc() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Comprador_crgc") Then
                        jc = Me._clause.JoinConditions("Comprador_crgc") 
                    Else
                        jc = new JoinCondition("Comprador_crgc", Parameters.Comprador_crgc, "", WhereParameter.Operand.Equal, False, Nothing,"CessaoRecebiveisGrupoCobranca") 
                        Me._clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property UsrCad_crgc() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("UsrCad_crgc") Then
                        jc = Me._clause.JoinConditions("UsrCad_crgc") 
                    Else
                        jc = new JoinCondition("UsrCad_crgc", Parameters.UsrCad_crgc, "", WhereParameter.Operand.Equal, False, Nothing,"CessaoRecebiveisGrupoCobranca") 
                        Me._clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property DataCad_crgc() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataCad_crgc") Then
                        jc = Me._clause.JoinConditions("DataCad_crgc") 
                    Else
                        jc = new JoinCondition("DataCad_crgc", Parameters.DataCad_crgc, "", WhereParameter.Operand.Equal, False, Nothing,"CessaoRecebiveisGrupoCobranca") 
                        Me._clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property Ativo_crgc() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Ativo_crgc") Then
                        jc = Me._clause.JoinConditions("Ativo_crgc") 
                    Else
                        jc = new JoinCondition("Ativo_crgc", Parameters.Ativo_crgc, "", WhereParameter.Operand.Equal, False, Nothing,"CessaoRecebiveisGrupoCobranca") 
                        Me._clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property Anexos_crgc() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Anexos_crgc") Then
                        jc = Me._clause.JoinConditions("Anexos_crgc") 
                    Else
                        jc = new JoinCondition("Anexos_crgc", Parameters.Anexos_crgc, "", WhereParameter.Operand.Equal, False, Nothing,"CessaoRecebiveisGrupoCobranca") 
                        Me._clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

        
            Private _clause as JoinParameter
        End Class
        
        Private _joinparameter as JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' Join list for this entity. Indexing by alias returns Nothing for an unknown alias, and
    ''' otherwise a new JoinClause wrapper on every lookup, so the _J caches of one wrapper are not
    ''' shared with the next.
    ''' </summary>
    <ComVisible(False)> _
    Public class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias as String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    return new JoinClause(MyBase.Item(JoinedAlias))
                Else
                    return Nothing
                End If
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Builds a parameterized INSERT for every parameter except the identity, followed by a SELECT
    ''' that assigns SCOPE_IDENTITY() to the last placeholder. Placeholders are positional question
    ''' marks, so they follow the order of CreateParameters: six value columns first and Id_crgc
    ''' last. The result is INSERT INTO [CessaoRecebiveisGrupoCobranca]
    ''' ([Descricao_crgc],...,[Anexos_crgc]) VALUES (?,?,?,?,?,?) SELECT ? = SCOPE_IDENTITY().
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim strSQLAux As StringBuilder = New StringBuilder
        Dim strValues As StringBuilder = New StringBuilder


        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)

        Dim p As UAUADODB.Parameter 

        For Each p In cmd.Parameters
            ' Id_crgc is left out of the column list because it is the identity column. Matching
            ' by Name works because every factory call for it uses the name @Id_crgc.
            If p.Name <> _CessaoRecebiveisGrupoCobranca.Parameters.Id_crgc.Name Then        
                strSQLAux.Append("[")
                strSQLAux.Append(p.Name.Replace("@", ""))
                strSQLAux.Append("],")
                strValues.Append("?,")
            End If
        Next
        Dim p_Id_crgc As UAUADODB.Parameter = New UAUADODB.ParameterClass()
        p_Id_crgc = cmd.Parameters(_CessaoRecebiveisGrupoCobranca.Parameters.Id_crgc.Name)
        ' Marking the key as output lets the final placeholder carry the new identity back out of
        ' the command.
        p_Id_crgc.Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
        ' Each ToString(0, Length - 1) call drops the trailing comma the loop left behind.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & " SELECT {3} = SCOPE_IDENTITY() " & " ", _
            Me.QuerySource, _
            strSQLAux.ToString(0, strSQLAux.Length - 1), _
            strValues.ToString(0, strValues.Length - 1), "?")

        Return cmd

    End Function

    ''' <summary>
    ''' Sends all seven parameters, key included, to the base GetSQLUpdate, which builds the UPDATE
    ''' text from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
    
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd      
    End Function

    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim strSQL As StringBuilder = New StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(_CessaoRecebiveisGrupoCobranca.Parameters.Id_crgc)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' Order matters: the insert text relies on Id_crgc being appended last, so its placeholder is
    ''' the SCOPE_IDENTITY target. Adding a column means appending its parameter before Id_crgc here
    ''' and adding matching members to Parameters, ColumnNames, MyFields and the clause builders.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(_CessaoRecebiveisGrupoCobranca.Parameters.Descricao_crgc)
        cmd.Parameters.Append(_CessaoRecebiveisGrupoCobranca.Parameters.Comprador_crgc)
        cmd.Parameters.Append(_CessaoRecebiveisGrupoCobranca.Parameters.UsrCad_crgc)
        cmd.Parameters.Append(_CessaoRecebiveisGrupoCobranca.Parameters.DataCad_crgc)
        cmd.Parameters.Append(_CessaoRecebiveisGrupoCobranca.Parameters.Ativo_crgc)
        cmd.Parameters.Append(_CessaoRecebiveisGrupoCobranca.Parameters.Anexos_crgc)
        cmd.Parameters.Append(_CessaoRecebiveisGrupoCobranca.Parameters.Id_crgc)

    End Sub

    ''' <summary>
    ''' Returns the one key column to the base class; LoadByPrimaryKey and GetDeleteCommand take
    ''' their WHERE text from the base GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() { "Id_crgc" }
    End Function

    ''' <summary>
    ''' Returns the same column as the key. GetInsertCommand excludes it from the insert separately,
    ''' by parameter name.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return "Id_crgc"
    End Function

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward, so the
    ''' cost grows with Index. For example, Index 2 rewinds and calls MoveNext twice, landing on
    ''' the third row. Index 0 or below lands on the first row. Index equal to or above RowCount
    ''' steps RowCount - 1 times from the first row and ends on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer) 

        If Index >= MyBase.RowCount Then
            Dim i As Integer
            MyBase.Rewind
            ' When RowCount is 0 the range 0 To -2 is empty, so the method only rewinds. With 5
            ' rows it steps 4 times and lands on the fifth.
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext
            Next
         Exit Sub
        End If

        If Index <= 0 Then
            MyBase.Rewind
            Exit Sub
        End If
    
        MyBase.Rewind
        Dim j As Integer
        For j = 0 To Index - 1
            MyBase.MoveNext
        Next
    End Sub



    ''' <summary>
    ''' Created and registered with Query on the first read, so joins added through it take part in
    ''' the entity's queries; later reads return the same list.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing

    ''----------------------Métodos para Implementação de Validação de Dados no BO -----------------------
    Private Sub ValidaDados(objCessaoRecebiveisGrupoCobrancaInfo As CessaoRecebiveisGrupoCobrancaInfo)


        ' Only the not-null check runs here. The bare Throw passes the original exception on with
        ' its stack trace.
        Try
            ValidaDadosNotNull(objCessaoRecebiveisGrupoCobrancaInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(prmId_crgc As Int32)

    End Sub

    ''' <summary>
    ''' Collects the name of each missing required value into a comma-terminated list and throws
    ''' once with all of them. With Descricao_crgc and UsrCad_crgc both Nothing, the second argument
    ''' is "Descricao_crgc,UsrCad_crgc,". Comprador_crgc, Ativo_crgc and Anexos_crgc are not
    ''' checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objCessaoRecebiveisGrupoCobrancaInfo As CessaoRecebiveisGrupoCobrancaInfo)
        Dim parametros As String = ""
        Try
        If objCessaoRecebiveisGrupoCobrancaInfo.Descricao_crgc Is Nothing Then
            parametros = parametros & "Descricao_crgc,"
        End If
        If objCessaoRecebiveisGrupoCobrancaInfo.UsrCad_crgc Is Nothing Then
            parametros = parametros & "UsrCad_crgc,"
        End If
        If objCessaoRecebiveisGrupoCobrancaInfo.DataCad_crgc = "#12:00:00 AM#" Then
            parametros = parametros & "DataCad_crgc,"
        End If
        ' An empty list means every checked value was present, so the method returns without
        ' throwing.
        If parametros = "" Then
        
        Else
            Throw New ExceptionValoresInvalidos("", parametros)
        End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, then picks the row to fill. When rows are loaded it looks up the key held by the
    ''' info object and adds a new row only if none matches, so a matching key overwrites that row's
    ''' values. With no rows loaded it always adds. Id_crgc is never copied here.
    ''' </summary>
    Public Overloads Sub AddNew(objCessaoRecebiveisGrupoCobrancaInfo As CessaoRecebiveisGrupoCobrancaInfo)


        Try
            ValidaDados(objCessaoRecebiveisGrupoCobrancaInfo)
            If MyBase.RowCount<>0 Then
                MyBase.FindByPrimaryKey(objCessaoRecebiveisGrupoCobrancaInfo)
                ' EOF after FindByPrimaryKey means no loaded row has that key. Otherwise the
                ' cursor is left on the matching row, and the assignments below overwrite it.
                If Me.DefaultView.EOF = True Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
        Me.Descricao_crgc = objCessaoRecebiveisGrupoCobrancaInfo.Descricao_crgc
        Me.Comprador_crgc = objCessaoRecebiveisGrupoCobrancaInfo.Comprador_crgc
        Me.UsrCad_crgc = objCessaoRecebiveisGrupoCobrancaInfo.UsrCad_crgc
        Me.DataCad_crgc = objCessaoRecebiveisGrupoCobrancaInfo.DataCad_crgc
        Me.Ativo_crgc = objCessaoRecebiveisGrupoCobrancaInfo.Ativo_crgc
            ' A null Anexos_crgc in the info object is written as a column null instead of being
            ' read through its Byte property.
            If objCessaoRecebiveisGrupoCobrancaInfo.IsColumnNull(objCessaoRecebiveisGrupoCobrancaInfo.ColumnNames().Anexos_crgc) Then
                MyBase.SetColumnNull(objCessaoRecebiveisGrupoCobrancaInfo.ColumnNames().Anexos_crgc)
            Else
        Me.Anexos_crgc = objCessaoRecebiveisGrupoCobrancaInfo.Anexos_crgc
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, lets the base Insert persist the info object, then returns the Id_crgc found on
    ''' the info object. The result is the new key only if the base call wrote it back there.
    ''' </summary>
    Public Function Insert(objCessaoRecebiveisGrupoCobrancaInfo As CessaoRecebiveisGrupoCobrancaInfo) As Integer


        Try
            ValidaDados(objCessaoRecebiveisGrupoCobrancaInfo)
            MyBase.Insert(objCessaoRecebiveisGrupoCobrancaInfo)
            Return objCessaoRecebiveisGrupoCobrancaInfo.Id_crgc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs the same validation as Insert before the base Alter, so a failed check throws before
    ''' anything is sent.
    ''' </summary>
    Public Sub Alter(objCessaoRecebiveisGrupoCobrancaInfo As CessaoRecebiveisGrupoCobrancaInfo)

        Try
            ValidaDados(objCessaoRecebiveisGrupoCobrancaInfo)
            MyBase.Alter(objCessaoRecebiveisGrupoCobrancaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object holding only the key and passes it to the other Delete overload, so
    ''' both paths run the same steps.
    ''' </summary>
    Public sub Delete(Id_crgc As Int32) 
    

        Try
            ValidaDELETE(Id_crgc)
            Dim objCessaoRecebiveisGrupoCobrancaInfo As CessaoRecebiveisGrupoCobrancaInfo = New CessaoRecebiveisGrupoCobrancaInfo()
            objCessaoRecebiveisGrupoCobrancaInfo.Id_crgc = Id_crgc
            Me.Delete(objCessaoRecebiveisGrupoCobrancaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class and then, if rows are loaded, also removes the matching row
    ''' from the local view. The position and filter are saved first and restored at the end, so the
    ''' caller's cursor ends where it was even though FindByPrimaryKey moves it.
    ''' </summary>
    Public sub Delete(objCessaoRecebiveisGrupoCobrancaInfo As CessaoRecebiveisGrupoCobrancaInfo)

        Dim obj As New CessaoRecebiveisGrupoCobranca()
        Try
            ValidaDELETE(objCessaoRecebiveisGrupoCobrancaInfo.Id_crgc)
            MyBase.Delete(objCessaoRecebiveisGrupoCobrancaInfo)
            If MyBase.RowCount()<>0 Then
                MyBase.ArmazenarPosicaoEFiltro()
                ' A fresh info object carrying only the key is used for the lookup, so the other
                ' values in the caller's object play no part in finding the row.
                Dim i As New CessaoRecebiveisGrupoCobrancaInfo()
                i.Id_crgc = objCessaoRecebiveisGrupoCobrancaInfo.Id_crgc
                MyBase.FindByPrimaryKey(i)
                If Me.DefaultView.EOF = False Then
                    ' Both calls affect only the current row, so other pending changes in the view
                    ' are left as they were.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Copies the current row's columns into a new info object, one property at a time.
    ''' </summary>
    Public Function GetInfoData() As CessaoRecebiveisGrupoCobrancaInfo
        Dim res As CessaoRecebiveisGrupoCobrancaInfo = New CessaoRecebiveisGrupoCobrancaInfo()
    ' The block is skipped when EOF or BOF is set, which means there is no current row. In
    ' that case a new info object with default values is returned.
    If Me.DefaultView.EOF = false AndAlso Me.DefaultView.BOF = false Then
        res.Id_crgc = Id_crgc
        res.Descricao_crgc = Descricao_crgc
        res.Comprador_crgc = Comprador_crgc
        res.UsrCad_crgc = UsrCad_crgc
        res.DataCad_crgc = DataCad_crgc
        res.Ativo_crgc = Ativo_crgc
        ' Anexos_crgc is copied only when it is not null, so a null column leaves the info
        ' object's own default in place.
        If Not MyBase.IsColumnNull(_CessaoRecebiveisGrupoCobranca.ColumnNames.Anexos_crgc) Then
            res.Anexos_crgc = Anexos_crgc
        End If
    End If
        Return res
    End Function
End Class
