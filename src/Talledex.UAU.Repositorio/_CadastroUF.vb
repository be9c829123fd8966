' Maps the CadastroUF table, keyed by CodNacao_uf plus Desc_uf, onto an abstract entity that reads
' and writes the current row of a recordset held by the SqlClientEntity base. Loads build SQL text
' from QuerySource, with parameter declarations produced by UAUADODBUtil. The insert, update and
' delete command builders hand the base class ADODB commands whose parameters come from the nested
' Parameters class. Typed and string properties read and write the columns of the current row.
' Where, Aggregate and Joins lazily create helper objects that register conditions on the shared
' Query object. The CadastroUFInfo overloads validate required fields, call the base persistence
' methods and keep the loaded recordset in step with them.
#Region "Usings"
Imports System
Imports System.Data
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
#End Region

''' <summary>
''' Holds every column accessor, query helper and command builder for CadastroUF. It is MustInherit,
''' so callers work through a derived class, and Delete creates a CadastroUF for that purpose.
''' </summary>
Public MustInherit Class _CadastroUF
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column. Each typed property passes its slot to the base GetField
    ''' together with the column name.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    ''' <summary>
    ''' The constructor sets QuerySource first because every SQL string built below uses it as the
    ''' table name, and so do the Where and Join registrations.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "CadastroUF"
    End Sub

    Public Overloads Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        ' LoadAll passes Nothing for the parameter list because its SELECT has no parameters. The
        ' Boolean result is whatever LoadFromSql returns.
        Dim parametros As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Both key values are put into a ListDictionary, and CriaDeclaracaoParametros turns it into
    ''' declaration text placed ahead of the SELECT. The key condition itself comes from the base
    ''' GetWherePrimaryKey, and the same dictionary goes to LoadFromSql so the declared names
    ''' receive these values.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodNacao_uf As String, ByVal Desc_uf As String) As Boolean
        Dim parametros As ListDictionary = New ListDictionary()
        Dim whereSql As String = ""
        parametros.Add(Parameters.Desc_uf, Desc_uf)
        parametros.Add(Parameters.CodNacao_uf, CodNacao_uf)
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' whereSql is still empty at this point, so this line ends with "WHERE " and the key
        ' condition is appended only in the Return below. Moving the GetWherePrimaryKey call above
        ' this line would put the condition into the text twice.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereSql
        whereSql = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sql & whereSql, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' A Static local in an instance method lives as long as this entity. The CadastroUFColumnNames
    ''' object is therefore created on the first call, and each later call on the same entity
    ''' returns that same object.
    ''' </summary>
    Public Function ColumnNamesCOM() As CadastroUFColumnNames
        Static nomesColunas As CadastroUFColumnNames
        If nomesColunas Is Nothing Then
            nomesColunas = New CadastroUFColumnNames()
        End If
        Return nomesColunas
    End Function

#Region "Propriedades"
    ''' <summary>
    ''' Each typed property reads or writes the current row through GetField, using this entity's
    ''' Field slot and the column name. The s_ string properties below send their non-empty writes
    ''' through these setters.
    ''' </summary>
    Public Overridable Property Desc_uf() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Desc_uf, "Desc_uf"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Desc_uf, "Desc_uf"), Value)
        End Set
    End Property

    ''' <summary>
    ''' AddNew and GetInfoData call IsColumnNull before they copy this column, and they do the same
    ''' for UsrCad_uf and DataCad_uf. These three columns are the ones they treat as nullable.
    ''' </summary>
    Public Overridable Property CodIBGE_uf() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodIBGE_uf, "CodIBGE_uf"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.CodIBGE_uf, "CodIBGE_uf"), Value)
        End Set
    End Property

    Public Overridable Property Nome_uf() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Nome_uf, "Nome_uf"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Nome_uf, "Nome_uf"), Value)
        End Set
    End Property

    ''' <summary>
    ''' This is one half of the key listed by GetPrimaryKeyFields, paired with Desc_uf.
    ''' LoadByPrimaryKey and GetDeleteCommand both take their parameters for these two columns.
    ''' </summary>
    Public Overridable Property CodNacao_uf() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodNacao_uf, "CodNacao_uf"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodNacao_uf, "CodNacao_uf"), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_uf() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_uf, "UsrCad_uf"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_uf, "UsrCad_uf"), Value)
        End Set
    End Property

    Public Overridable Property DataCad_uf() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_uf, "DataCad_uf"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_uf, "DataCad_uf"), Value)
        End Set
    End Property

    ''' <summary>
    ''' AddNew and GetInfoData copy this flag without a null check, unlike the three nullable
    ''' columns.
    ''' </summary>
    Public Overridable Property AtInat_uf() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.AtInat_uf, "AtInat_uf"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.AtInat_uf, "AtInat_uf"), Value)
        End Set
    End Property
#End Region

#Region "Propriedades String"
    ''' <summary>
    ''' Each s_ property gives a string view of one column. A NULL column reads as String.Empty, and
    ''' assigning String.Empty writes NULL, so an empty string can never be stored through these
    ''' properties. Any other value goes through the matching SetXAsString conversion and then the
    ''' typed setter.
    ''' </summary>
    Public Overridable Property s_Desc_uf() As String
        Get
            If MyBase.IsColumnNull("Desc_uf") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Desc_uf, "Desc_uf"))
            End If
        End Get
        Set(ByVal Value As String)
            ' Visual Basic string equality treats Nothing as equal to String.Empty, so assigning
            ' Nothing also sets the column to NULL.
            If String.Empty = Value Then
                MyBase.SetColumnNull("Desc_uf")
            Else
                Me.Desc_uf = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Example: assigning "" sets CodIBGE_uf to NULL. Assigning "31" passes through
    ''' SetIntegerAsString, and the result is stored by the typed CodIBGE_uf setter.
    ''' </summary>
    Public Overridable Property s_CodIBGE_uf() As String
        Get
            If MyBase.IsColumnNull("CodIBGE_uf") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodIBGE_uf, "CodIBGE_uf"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CodIBGE_uf")
            Else
                Me.CodIBGE_uf = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Nome_uf() As String
        Get
            If MyBase.IsColumnNull("Nome_uf") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Nome_uf, "Nome_uf"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Nome_uf")
            Else
                Me.Nome_uf = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodNacao_uf() As String
        Get
            If MyBase.IsColumnNull("CodNacao_uf") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodNacao_uf, "CodNacao_uf"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CodNacao_uf")
            Else
                Me.CodNacao_uf = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_uf() As String
        Get
            If MyBase.IsColumnNull("UsrCad_uf") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_uf, "UsrCad_uf"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("UsrCad_uf")
            Else
                Me.UsrCad_uf = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The text format of the date is decided by the base GetDateTimeAsString and
    ''' SetDateTimeAsString, not here.
    ''' </summary>
    Public Overridable Property s_DataCad_uf() As String
        Get
            If MyBase.IsColumnNull("DataCad_uf") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_uf, "DataCad_uf"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataCad_uf")
            Else
                Me.DataCad_uf = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A non-empty string is converted by SetBooleanAsString before the typed AtInat_uf setter
    ''' stores it.
    ''' </summary>
    Public Overridable Property s_AtInat_uf() As String
        Get
            If MyBase.IsColumnNull("AtInat_uf") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.AtInat_uf, "AtInat_uf"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("AtInat_uf")
            Else
                Me.AtInat_uf = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on the entity's Query. Each column property on this class hands out
    ''' one WhereParameter per clause, and that parameter is registered against QuerySource the
    ''' first time the property is read.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' One TearOffWhereParameter is created per clause on first use and reused afterwards.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Desc_uf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Desc_uf, Parameters.Desc_uf, WhereParameter.Operand.Equal)
                    ' Registration happens before the return, so the condition becomes part of the
                    ' query even if the caller ignores the returned object.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodIBGE_uf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodIBGE_uf, Parameters.CodIBGE_uf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Nome_uf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Nome_uf, Parameters.Nome_uf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodNacao_uf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodNacao_uf, Parameters.CodNacao_uf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_uf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_uf, Parameters.UsrCad_uf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_uf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_uf, Parameters.DataCad_uf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_uf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_uf, Parameters.AtInat_uf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' The first read goes through TearOff and registers a condition. Later reads return the
        ''' same object and add nothing more until WhereClauseReset clears the cache.
        ''' </summary>
        Public ReadOnly Property Desc_uf() As WhereParameter
            Get
                If _Desc_uf_W Is Nothing Then
                    _Desc_uf_W = TearOff.Desc_uf
                End If
                Return _Desc_uf_W
            End Get
        End Property

        Public ReadOnly Property CodIBGE_uf() As WhereParameter
            Get
                If _CodIBGE_uf_W Is Nothing Then
                    _CodIBGE_uf_W = TearOff.CodIBGE_uf
                End If
                Return _CodIBGE_uf_W
            End Get
        End Property

        Public ReadOnly Property Nome_uf() As WhereParameter
            Get
                If _Nome_uf_W Is Nothing Then
                    _Nome_uf_W = TearOff.Nome_uf
                End If
                Return _Nome_uf_W
            End Get
        End Property

        Public ReadOnly Property CodNacao_uf() As WhereParameter
            Get
                If _CodNacao_uf_W Is Nothing Then
                    _CodNacao_uf_W = TearOff.CodNacao_uf
                End If
                Return _CodNacao_uf_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_uf() As WhereParameter
            Get
                If _UsrCad_uf_W Is Nothing Then
                    _UsrCad_uf_W = TearOff.UsrCad_uf
                End If
                Return _UsrCad_uf_W
            End Get
        End Property

        Public ReadOnly Property DataCad_uf() As WhereParameter
            Get
                If _DataCad_uf_W Is Nothing Then
                    _DataCad_uf_W = TearOff.DataCad_uf
                End If
                Return _DataCad_uf_W
            End Get
        End Property

        Public ReadOnly Property AtInat_uf() As WhereParameter
            Get
                If _AtInat_uf_W Is Nothing Then
                    _AtInat_uf_W = TearOff.AtInat_uf
                End If
                Return _AtInat_uf_W
            End Get
        End Property

        Private _Desc_uf_W As WhereParameter = Nothing
        Private _CodIBGE_uf_W As WhereParameter = Nothing
        Private _Nome_uf_W As WhereParameter = Nothing
        Private _CodNacao_uf_W As WhereParameter = Nothing
        Private _UsrCad_uf_W As WhereParameter = Nothing
        Private _DataCad_uf_W As WhereParameter = Nothing
        Private _AtInat_uf_W As WhereParameter = Nothing

        ''' <summary>
        ''' The cached parameters and the query's where list must be cleared together. Flushing
        ''' alone would leave the cached properties holding parameters that the query no longer
        ''' contains, and later reads would not register them again. Clearing only the caches would
        ''' leave the old conditions active in the query.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Desc_uf_W = Nothing
            _CodIBGE_uf_W = Nothing
            _Nome_uf_W = Nothing
            _CodNacao_uf_W = Nothing
            _UsrCad_uf_W = Nothing
            _DataCad_uf_W = Nothing
            _AtInat_uf_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' One WhereClause is created per entity on first read, so its cached parameters persist across
    ''' calls.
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
    ''' Mirrors WhereClause for aggregates. Each column property caches one AggregateParameter that
    ''' is added to the entity's Query on first read.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Desc_uf() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.Desc_uf, Parameters.Desc_uf)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property CodIBGE_uf() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.CodIBGE_uf, Parameters.CodIBGE_uf)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property Nome_uf() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.Nome_uf, Parameters.Nome_uf)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property CodNacao_uf() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.CodNacao_uf, Parameters.CodNacao_uf)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property UsrCad_uf() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_uf, Parameters.UsrCad_uf)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property DataCad_uf() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_uf, Parameters.DataCad_uf)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property AtInat_uf() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_uf, Parameters.AtInat_uf)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' The first read registers through TearOff, and later reads return the cached object until
        ''' AggregateClauseReset runs.
        ''' </summary>
        Public ReadOnly Property Desc_uf() As AggregateParameter
            Get
                If _Desc_uf_W Is Nothing Then
                    _Desc_uf_W = TearOff.Desc_uf
                End If
                Return _Desc_uf_W
            End Get
        End Property

        Public ReadOnly Property CodIBGE_uf() As AggregateParameter
            Get
                If _CodIBGE_uf_W Is Nothing Then
                    _CodIBGE_uf_W = TearOff.CodIBGE_uf
                End If
                Return _CodIBGE_uf_W
            End Get
        End Property

        Public ReadOnly Property Nome_uf() As AggregateParameter
            Get
                If _Nome_uf_W Is Nothing Then
                    _Nome_uf_W = TearOff.Nome_uf
                End If
                Return _Nome_uf_W
            End Get
        End Property

        Public ReadOnly Property CodNacao_uf() As AggregateParameter
            Get
                If _CodNacao_uf_W Is Nothing Then
                    _CodNacao_uf_W = TearOff.CodNacao_uf
                End If
                Return _CodNacao_uf_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_uf() As AggregateParameter
            Get
                If _UsrCad_uf_W Is Nothing Then
                    _UsrCad_uf_W = TearOff.UsrCad_uf
                End If
                Return _UsrCad_uf_W
            End Get
        End Property

        Public ReadOnly Property DataCad_uf() As AggregateParameter
            Get
                If _DataCad_uf_W Is Nothing Then
                    _DataCad_uf_W = TearOff.DataCad_uf
                End If
                Return _DataCad_uf_W
            End Get
        End Property

        Public ReadOnly Property AtInat_uf() As AggregateParameter
            Get
                If _AtInat_uf_W Is Nothing Then
                    _AtInat_uf_W = TearOff.AtInat_uf
                End If
                Return _AtInat_uf_W
            End Get
        End Property

        Private _Desc_uf_W As AggregateParameter = Nothing
        Private _CodIBGE_uf_W As AggregateParameter = Nothing
        Private _Nome_uf_W As AggregateParameter = Nothing
        Private _CodNacao_uf_W As AggregateParameter = Nothing
        Private _UsrCad_uf_W As AggregateParameter = Nothing
        Private _DataCad_uf_W As AggregateParameter = Nothing
        Private _AtInat_uf_W As AggregateParameter = Nothing

        ''' <summary>
        ''' The caches are cleared and the query's aggregates are flushed together, for the same
        ''' reason as in WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Desc_uf_W = Nothing
            _CodIBGE_uf_W = Nothing
            _Nome_uf_W = Nothing
            _CodNacao_uf_W = Nothing
            _UsrCad_uf_W = Nothing
            _DataCad_uf_W = Nothing
            _AtInat_uf_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' One AggregateClause is created per entity, lazily, on first read.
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
    ''' Builds the column list and the placeholder list from the same parameter collection, so both
    ''' lists always have the same length and order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New Command()
        Dim fldName As StringBuilder = New StringBuilder()
        Dim paramName As StringBuilder = New StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        Dim p As Parameter
        For Each p In cmd.Parameters
            fldName.Append("[")
            ' Removing "@" turns "@Desc_uf" into "Desc_uf", so each parameter name in Parameters
            ' must match its column name exactly.
            fldName.Append(p.Name.Replace("@", ""))
            fldName.Append("],")
            paramName.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma. CreateParameters always appends seven
        ' parameters, so neither builder is empty here. The resulting text is INSERT INTO
        ' [CadastroUF] ([Desc_uf],[CodIBGE_uf],...,[AtInat_uf]) VALUES (?,?,?,?,?,?,?).
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
                                        Me.QuerySource, _
                                        fldName.ToString(0, fldName.Length - 1), _
                                        paramName.ToString(0, paramName.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same seven parameters as the insert, and the base GetSQLUpdate turns that
    ''' collection into the statement text.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Only the two key parameters are appended. Their declaration text precedes the DELETE
    ''' statement, in the same way LoadByPrimaryKey prefixes its SELECT.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim whereSql As StringBuilder = New StringBuilder()
        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Desc_uf)
        cmd.Parameters.Append(Parameters.CodNacao_uf)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' The append order fixes the column order in the INSERT and the order of its positional ?
    ''' markers. GetInsertCommand and GetUpdateCommand both depend on this list.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(Parameters.Desc_uf)
        cmd.Parameters.Append(Parameters.CodIBGE_uf)
        cmd.Parameters.Append(Parameters.Nome_uf)
        cmd.Parameters.Append(Parameters.CodNacao_uf)
        cmd.Parameters.Append(Parameters.UsrCad_uf)
        cmd.Parameters.Append(Parameters.DataCad_uf)
        cmd.Parameters.Append(Parameters.AtInat_uf)
    End Sub

    ''' <summary>
    ''' Lists the key columns for the base class in the order CodNacao_uf then Desc_uf.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"CodNacao_uf", "Desc_uf"}
    End Function

#Region "Movimentação Básica em DataRow"
    ''' <summary>
    ''' Moves the cursor by rewinding and stepping forward, so each call costs up to RowCount
    ''' moves. An Index of 0 or less lands on the first row. An Index at or past RowCount steps
    ''' to the last row. Otherwise Index 3 means Rewind plus three MoveNext calls, which
    ''' reaches the fourth row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        If Index >= RowCount Then
            Rewind()
            ' Using RowCount - 2 as the upper bound gives RowCount - 1 moves. With 5 rows, i runs
            ' from 0 to 3, and four MoveNext calls take the cursor from the first row to the
            ' fifth. With 0 or 1 row the loop does not run.
            For i = 0 To RowCount - 2
                MoveNext()
            Next
            Return
        End If

        If Index <= 0 Then
            Rewind()
            Return
        End If

        Rewind()
        For i = 0 To Index - 1
            MoveNext()
        Next i
    End Sub
#End Region

    ''' <summary>
    ''' SetJoins runs only when the JoinsProxy is first created, so the Query and the entity share
    ''' that single proxy. Later reads do not register it again.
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

#Region "Validação e Manutenção"
    ''' <summary>
    ''' Only the not-null check runs here. Throw without an argument rethrows the original exception
    ''' with its stack trace intact.
    ''' </summary>
    Private Sub ValidaDados(ByVal objCadastroUFInfo As CadastroUFInfo)
        Try
            ValidaDadosNotNull(objCadastroUFInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal CodNacao_uf As String, ByVal Desc_uf As String)
    End Sub

    ''' <summary>
    ''' Collects the name of each missing required field, followed by a comma. Example: with Desc_uf
    ''' and CodNacao_uf both Nothing, the list becomes "Desc_uf,CodNacao_uf," and is passed to
    ''' ExceptionValoresInvalidos with its trailing comma.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objCadastroUFInfo As CadastroUFInfo)
        Dim camposInvalidos As String = ""
        Try
            ' Only Nothing counts as missing, so an empty string passes this check.
            If objCadastroUFInfo.Desc_uf Is Nothing Then
                camposInvalidos &= "Desc_uf,"
            End If
            If objCadastroUFInfo.Nome_uf Is Nothing Then
                camposInvalidos &= "Nome_uf,"
            End If
            If objCadastroUFInfo.CodNacao_uf Is Nothing Then
                camposInvalidos &= "CodNacao_uf,"
            End If
            If camposInvalidos <> "" Then
                Throw New ExceptionValoresInvalidos("", camposInvalidos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Works as an upsert on the loaded recordset. When rows are loaded, FindByPrimaryKey looks up
    ''' the key first. If the recordset is at EOF afterwards, a new row is added; otherwise the
    ''' current row has its values overwritten.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objCadastroUFInfo As CadastroUFInfo)
        Try
            ValidaDados(objCadastroUFInfo)
            ' With no rows loaded there is nothing to search, so a row is added directly.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objCadastroUFInfo)
                If CType(Me.DefaultView, RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' Desc_uf, Nome_uf and CodNacao_uf have already passed ValidaDados, so they are copied
            ' without null checks. AtInat_uf is also copied unchecked further down.
            Me.Desc_uf = objCadastroUFInfo.Desc_uf
            ' A NULL in the info object becomes a NULL column here instead of passing through the
            ' typed setter. The same pattern is used for UsrCad_uf and DataCad_uf.
            If objCadastroUFInfo.IsColumnNull(objCadastroUFInfo.ColumnNames().CodIBGE_uf) Then
                MyBase.SetColumnNull(objCadastroUFInfo.ColumnNames().CodIBGE_uf)
            Else
                Me.CodIBGE_uf = objCadastroUFInfo.CodIBGE_uf
            End If
            Me.Nome_uf = objCadastroUFInfo.Nome_uf
            Me.CodNacao_uf = objCadastroUFInfo.CodNacao_uf
            If objCadastroUFInfo.IsColumnNull(objCadastroUFInfo.ColumnNames().UsrCad_uf) Then
                MyBase.SetColumnNull(objCadastroUFInfo.ColumnNames().UsrCad_uf)
            Else
                Me.UsrCad_uf = objCadastroUFInfo.UsrCad_uf
            End If
            If objCadastroUFInfo.IsColumnNull(objCadastroUFInfo.ColumnNames().DataCad_uf) Then
                MyBase.SetColumnNull(objCadastroUFInfo.ColumnNames().DataCad_uf)
            Else
                Me.DataCad_uf = objCadastroUFInfo.DataCad_uf
            End If
            Me.AtInat_uf = objCadastroUFInfo.AtInat_uf
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' When ValidaDados throws, the base Insert is never reached.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objCadastroUFInfo As CadastroUFInfo)
        Try
            ValidaDados(objCadastroUFInfo)
            MyBase.Insert(objCadastroUFInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' As with Insert, validation must pass before the base Alter runs.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objCadastroUFInfo As CadastroUFInfo)
        Try
            ValidaDados(objCadastroUFInfo)
            MyBase.Alter(objCadastroUFInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object that carries only the two key fields and then delegates. Deleting by
    ''' key and deleting by object therefore share one path for persistence and recordset updates.
    ''' </summary>
    Public Overloads Sub Delete(ByVal CodNacao_uf As String, ByVal Desc_uf As String)
        Try
            ValidaDELETE(CodNacao_uf, Desc_uf)
            Dim objCadastroUFInfo As CadastroUFInfo = New CadastroUFInfo()
            objCadastroUFInfo.Desc_uf = Desc_uf
            objCadastroUFInfo.CodNacao_uf = CodNacao_uf
            Delete(objCadastroUFInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The base Delete runs first. Then any loaded copy of the row is removed, so the recordset
    ''' matches the table.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objCadastroUFInfo As CadastroUFInfo)
        Dim objCadastroUF As CadastroUF = New CadastroUF()
        Try
            ValidaDELETE(objCadastroUFInfo.CodNacao_uf, objCadastroUFInfo.Desc_uf)
            MyBase.Delete(objCadastroUFInfo)
            ' When nothing is loaded, there is no local row to remove.
            If MyBase.RowCount <> 0 Then
                ' The position and filter are saved before FindByPrimaryKey moves the cursor, and
                ' they are restored at the end whether or not the row was found.
                MyBase.ArmazenarPosicaoEFiltro()
                Dim objChave As CadastroUFInfo = New CadastroUFInfo()
                objChave.Desc_uf = objCadastroUFInfo.Desc_uf
                objChave.CodNacao_uf = objCadastroUFInfo.CodNacao_uf
                MyBase.FindByPrimaryKey(objChave)
                If Not CType(Me.DefaultView, RecordsetClass).EOF Then
                    ' adAffectCurrent limits the recordset Delete to the current row, and
                    ' AcceptChanges with the same flag applies to that row alone.
                    CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The three nullable columns are copied only when they are not NULL. Otherwise they keep the
    ''' defaults of a new CadastroUFInfo.
    ''' </summary>
    Public Function GetInfoData() As CadastroUFInfo
        Dim objCadastroUFInfo As CadastroUFInfo = New CadastroUFInfo()
        ' The info is filled unless the recordset is at BOF or EOF, which is the state of a
        ' recordset with no current row. In that case an empty CadastroUFInfo is returned.
        If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
            objCadastroUFInfo.Desc_uf = Me.Desc_uf
            ' GetInfoData checks the same nullable columns that AddNew checks on the way in, so a
            ' round trip through both keeps NULLs as NULLs.
            If Not MyBase.IsColumnNull("CodIBGE_uf") Then
                objCadastroUFInfo.CodIBGE_uf = Me.CodIBGE_uf
            End If
            objCadastroUFInfo.Nome_uf = Me.Nome_uf
            objCadastroUFInfo.CodNacao_uf = Me.CodNacao_uf
            If Not MyBase.IsColumnNull("UsrCad_uf") Then
                objCadastroUFInfo.UsrCad_uf = Me.UsrCad_uf
            End If
            If Not MyBase.IsColumnNull("DataCad_uf") Then
                objCadastroUFInfo.DataCad_uf = Me.DataCad_uf
            End If
            objCadastroUFInfo.AtInat_uf = Me.AtInat_uf
        End If
        Return objCadastroUFInfo
    End Function
#End Region

#Region "Parameters"
    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read, so nothing is cached in this class.
    ''' The "@" prefix on the names is what GetInsertCommand strips to obtain the column names.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Desc_uf() As Parameter
            Get
                ' Desc_uf and CodNacao_uf, the two key columns, are both declared as VarChar of
                ' size 5.
                Return UAUADODBUtil.CriaADODBAParameter("@Desc_uf", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property CodIBGE_uf() As Parameter
            Get
                ' Fixed-width types here (Int, DateTime and Bit) are declared with size 0, while
                ' VarChar columns carry their length.
                Return UAUADODBUtil.CriaADODBAParameter("@CodIBGE_uf", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Nome_uf() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Nome_uf", SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property CodNacao_uf() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodNacao_uf", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_uf() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_uf", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_uf() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_uf", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AtInat_uf() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AtInat_uf", SqlDbType.Bit, 0)
            End Get
        End Property
    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' The ComClass attribute exposes these names to COM callers as instance properties. Each value
    ''' must stay equal to the matching constant in ColumnNames.
    ''' </summary>
    <ComClass()> _
    Public Class CadastroUFColumnNames

        Public Sub New()
        End Sub

        Public ReadOnly Property Desc_uf() As String
            Get
                Return "Desc_uf"
            End Get
        End Property

        Public ReadOnly Property CodIBGE_uf() As String
            Get
                Return "CodIBGE_uf"
            End Get
        End Property

        Public ReadOnly Property Nome_uf() As String
            Get
                Return "Nome_uf"
            End Get
        End Property

        Public ReadOnly Property CodNacao_uf() As String
            Get
                Return "CodNacao_uf"
            End Get
        End Property

        Public ReadOnly Property UsrCad_uf() As String
            Get
                Return "UsrCad_uf"
            End Get
        End Property

        Public ReadOnly Property DataCad_uf() As String
            Get
                Return "DataCad_uf"
            End Get
        End Property

        Public ReadOnly Property AtInat_uf() As String
            Get
                Return "AtInat_uf"
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Compile-time constants for .NET code. WhereClause and AggregateClause use them to name the
    ''' column in each parameter.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const Desc_uf As String = "Desc_uf"
        Public Const CodIBGE_uf As String = "CodIBGE_uf"
        Public Const Nome_uf As String = "Nome_uf"
        Public Const CodNacao_uf As String = "CodNacao_uf"
        Public Const UsrCad_uf As String = "UsrCad_uf"
        Public Const DataCad_uf As String = "DataCad_uf"
        Public Const AtInat_uf As String = "AtInat_uf"
    End Class
#End Region

#Region "Fields"
    ''' <summary>
    ''' Only the typed properties of the outer class read or write these slots, through GetField.
    ''' </summary>
    Private Class MyFields
        Private _Desc_uf As Field
        Private _CodIBGE_uf As Field
        Private _Nome_uf As Field
        Private _CodNacao_uf As Field
        Private _UsrCad_uf As Field
        Private _DataCad_uf As Field
        Private _AtInat_uf As Field

        Public Property Desc_uf() As Field
            Get
                Return _Desc_uf
            End Get
            Set(ByVal Value As Field)
                _Desc_uf = Value
            End Set
        End Property

        Public Property CodIBGE_uf() As Field
            Get
                Return _CodIBGE_uf
            End Get
            Set(ByVal Value As Field)
                _CodIBGE_uf = Value
            End Set
        End Property

        Public Property Nome_uf() As Field
            Get
                Return _Nome_uf
            End Get
            Set(ByVal Value As Field)
                _Nome_uf = Value
            End Set
        End Property

        Public Property CodNacao_uf() As Field
            Get
                Return _CodNacao_uf
            End Get
            Set(ByVal Value As Field)
                _CodNacao_uf = Value
            End Set
        End Property

        Public Property UsrCad_uf() As Field
            Get
                Return _UsrCad_uf
            End Get
            Set(ByVal Value As Field)
                _UsrCad_uf = Value
            End Set
        End Property

        Public Property DataCad_uf() As Field
            Get
                Return _DataCad_uf
            End Get
            Set(ByVal Value As Field)
                _DataCad_uf = Value
            End Set
        End Property

        Public Property AtInat_uf() As Field
            Get
                Return _AtInat_uf
            End Get
            Set(ByVal Value As Field)
                _AtInat_uf = Value
            End Set
        End Property
    End Class
#End Region

#Region "Joins"
    ''' <summary>
    ''' Wraps one JoinParameter from JoinsProxy and adds conditions and result columns to it. Each
    ''' column property caches the JoinCondition it obtains.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' The tear-off wraps the underlying JoinParameter, not this clause, so its conditions land
        ''' directly in JoinConditions.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Both result-column methods forward to the JoinParameter and leave the join conditions
        ''' untouched.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' The dictionary and the cached conditions are cleared together, so the column properties
        ''' create new conditions on their next read.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Desc_uf_J = Nothing
            _CodIBGE_uf_J = Nothing
            _Nome_uf_J = Nothing
            _CodNacao_uf_J = Nothing
            _UsrCad_uf_J = Nothing
            _DataCad_uf_J = Nothing
            _AtInat_uf_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim tmpParamName As String
            If (FromJoinClause Is Nothing) Then
                tmpParamName = ColumnParameter.Name.Replace("@", "")
            Else
                tmpParamName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If
            Dim jc As JoinCondition
            ' An existing key returns the condition already stored, so the Operand argument is
            ' ignored on a repeat call.
            If _joinparameter.JoinConditions.ContainsKey(tmpParamName) Then
                jc = _joinparameter.JoinConditions(tmpParamName)
            Else
                jc = New JoinCondition(tmpParamName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(jc)
            End If
            Return jc
        End Function

        ''' <summary>
        ''' The first read goes through TearOff, and later reads on this JoinClause return the
        ''' cached condition until ClearJoinConditions runs.
        ''' </summary>
        Public ReadOnly Property Desc_uf() As JoinCondition
            Get
                If _Desc_uf_J Is Nothing Then
                    _Desc_uf_J = TearOff.Desc_uf
                End If
                Return _Desc_uf_J
            End Get
        End Property

        Public ReadOnly Property CodIBGE_uf() As JoinCondition
            Get
                If _CodIBGE_uf_J Is Nothing Then
                    _CodIBGE_uf_J = TearOff.CodIBGE_uf
                End If
                Return _CodIBGE_uf_J
            End Get
        End Property

        Public ReadOnly Property Nome_uf() As JoinCondition
            Get
                If _Nome_uf_J Is Nothing Then
                    _Nome_uf_J = TearOff.Nome_uf
                End If
                Return _Nome_uf_J
            End Get
        End Property

        Public ReadOnly Property CodNacao_uf() As JoinCondition
            Get
                If _CodNacao_uf_J Is Nothing Then
                    _CodNacao_uf_J = TearOff.CodNacao_uf
                End If
                Return _CodNacao_uf_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_uf() As JoinCondition
            Get
                If _UsrCad_uf_J Is Nothing Then
                    _UsrCad_uf_J = TearOff.UsrCad_uf
                End If
                Return _UsrCad_uf_J
            End Get
        End Property

        Public ReadOnly Property DataCad_uf() As JoinCondition
            Get
                If _DataCad_uf_J Is Nothing Then
                    _DataCad_uf_J = TearOff.DataCad_uf
                End If
                Return _DataCad_uf_J
            End Get
        End Property

        Public ReadOnly Property AtInat_uf() As JoinCondition
            Get
                If _AtInat_uf_J Is Nothing Then
                    _AtInat_uf_J = TearOff.AtInat_uf
                End If
                Return _AtInat_uf_J
            End Get
        End Property

        <ComVisible(False)> _
        Public Class TearOffJoinParameter
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Desc_uf() As JoinCondition
                Get
                    Dim joincolumn As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Desc_uf") Then
                        joincolumn = _clause.JoinConditions("Desc_uf")
                    Else
                        ' These conditions pass "CadastroUF" as the last constructor argument,
                        ' whereas AddJoinCondition passes Nothing there.
                        joincolumn = New JoinCondition("Desc_uf", Parameters.Desc_uf, "", WhereParameter.Operand.Equal, False, Nothing, "CadastroUF")
                        _clause.AddJoinCondition(joincolumn)
                    End If
                    Return joincolumn
                End Get
            End Property

            Public ReadOnly Property CodIBGE_uf() As JoinCondition
                Get
                    Dim joincolumn As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CodIBGE_uf") Then
                        joincolumn = _clause.JoinConditions("CodIBGE_uf")
                    Else
                        joincolumn = New JoinCondition("CodIBGE_uf", Parameters.CodIBGE_uf, "", WhereParameter.Operand.Equal, False, Nothing, "CadastroUF")
                        _clause.AddJoinCondition(joincolumn)
                    End If
                    Return joincolumn
                End Get
            End Property

            Public ReadOnly Property Nome_uf() As JoinCondition
                Get
                    Dim joincolumn As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Nome_uf") Then
                        joincolumn = _clause.JoinConditions("Nome_uf")
                    Else
                        joincolumn = New JoinCondition("Nome_uf", Parameters.Nome_uf, "", WhereParameter.Operand.Equal, False, Nothing, "CadastroUF")
                        _clause.AddJoinCondition(joincolumn)
                    End If
                    Return joincolumn
                End Get
            End Property

            Public ReadOnly Property CodNacao_uf() As JoinCondition
                Get
                    Dim joincolumn As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CodNacao_uf") Then
                        joincolumn = _clause.JoinConditions("CodNacao_uf")
                    Else
                        joincolumn = New JoinCondition("CodNacao_uf", Parameters.CodNacao_uf, "", WhereParameter.Operand.Equal, False, Nothing, "CadastroUF")
                        _clause.AddJoinCondition(joincolumn)
                    End If
                    Return joincolumn
                End Get
            End Property

            Public ReadOnly Property UsrCad_uf() As JoinCondition
                Get
                    Dim joincolumn As JoinCondition
                    If _clause.JoinConditions.ContainsKey("UsrCad_uf") Then
                        joincolumn = _clause.JoinConditions("UsrCad_uf")
                    Else
                        joincolumn = New JoinCondition("UsrCad_uf", Parameters.UsrCad_uf, "", WhereParameter.Operand.Equal, False, Nothing, "CadastroUF")
                        _clause.AddJoinCondition(joincolumn)
                    End If
                    Return joincolumn
                End Get
            End Property

            Public ReadOnly Property DataCad_uf() As JoinCondition
                Get
                    Dim joincolumn As JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataCad_uf") Then
                        joincolumn = _clause.JoinConditions("DataCad_uf")
                    Else
                        joincolumn = New JoinCondition("DataCad_uf", Parameters.DataCad_uf, "", WhereParameter.Operand.Equal, False, Nothing, "CadastroUF")
                        _clause.AddJoinCondition(joincolumn)
                    End If
                    Return joincolumn
                End Get
            End Property

            Public ReadOnly Property AtInat_uf() As JoinCondition
                Get
                    Dim joincolumn As JoinCondition
                    If _clause.JoinConditions.ContainsKey("AtInat_uf") Then
                        joincolumn = _clause.JoinConditions("AtInat_uf")
                    Else
                        joincolumn = New JoinCondition("AtInat_uf", Parameters.AtInat_uf, "", WhereParameter.Operand.Equal, False, Nothing, "CadastroUF")
                        _clause.AddJoinCondition(joincolumn)
                    End If
                    Return joincolumn
                End Get
            End Property

            Private _clause As JoinParameter
        End Class

        Private _Desc_uf_J As JoinCondition = Nothing
        Private _CodIBGE_uf_J As JoinCondition = Nothing
        Private _Nome_uf_J As JoinCondition = Nothing
        Private _CodNacao_uf_J As JoinCondition = Nothing
        Private _UsrCad_uf_J As JoinCondition = Nothing
        Private _DataCad_uf_J As JoinCondition = Nothing
        Private _AtInat_uf_J As JoinCondition = Nothing

        ''' <summary>
        ''' This is the JoinParameter owned by JoinsProxy. Every method of this clause changes that
        ''' shared object.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Default Public ReadOnly Property JoinClausePorAlias(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Each read builds a new JoinClause, so its cached conditions do not survive
                ' between reads. The key check in JoinConditions still prevents duplicate
                ' conditions. An unknown alias returns Nothing.
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                Return Nothing
            End Get
        End Property
    End Class
#End Region

End Class
