' Maps the ConfiguracaoEmail table onto an ADO recordset entity built on SqlClientEntity, with one
' row per ServidorSmtp_ConfEm key. Typed and string-formatted properties read and write the
' current row. The nested Where, Aggregate and Joins builders register parameters on the inherited
' Query object so that the base class can compose a dynamic query. LoadAll and LoadByPrimaryKey
' fill the recordset with plain SQL text. GetInsertCommand, GetUpdateCommand and GetDeleteCommand
' build the commands the base class runs when saving. The CRUD methods at the end validate a
' ConfiguracaoEmailInfo before passing it to the base class, and keep the loaded recordset in step
' after a delete.
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Text

''' <summary>
''' Cannot be instantiated directly; Delete(ConfiguracaoEmailInfo) creates a ConfiguracaoEmail, so
''' that subclass is the concrete entity. Every SQL text built here targets the table named in
''' QuerySource.
''' </summary>
Public MustInherit Class _ConfiguracaoEmail
	Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' QuerySource names the table in the SELECT, INSERT and DELETE texts and is the key under
    ''' which where parameters are registered, so it must be set before any of those builders runs.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "ConfiguracaoEmail"
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Holds at most one cached WhereParameter per column, so that repeated reads of one property
    ''' refine the same filter instead of adding new ones to the entity's Query.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' The entity is kept so that every parameter created here is registered on that entity's
        ''' Query, and WhereClauseReset can flush them there.
        ''' </summary>
        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Clears both sides of the state: the local caches and the parameters already registered
        ''' on Query. If only the caches were cleared, the old filters would still apply. If only
        ''' Query were flushed, the cached objects would no longer take part in the query.
        ''' </summary>
        Public Sub WhereClauseReset()

            Me._ServidorSmtp_ConfEm_W = Nothing
            Me._PortaSMTP_ConfEm_W = Nothing
            Me._IPProxy_ConfEm_W = Nothing
            Me._PortaProxy_ConfEm_W = Nothing
            Me._UsrAlt_ConfEm_W = Nothing
            Me._DataAlt_ConfEm_W = Nothing
            Me._UsarSSL_confEm_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' On first access this goes through TearOff, which creates and registers the parameter;
        ''' later reads return the cached one. The six properties below follow the same pattern for
        ''' their columns.
        ''' </summary>
        Public ReadOnly Property ServidorSmtp_ConfEm() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ServidorSmtp_ConfEm_W Is Nothing Then
                    _ServidorSmtp_ConfEm_W = TearOff.ServidorSmtp_ConfEm
                End If
                Return _ServidorSmtp_ConfEm_W
            End Get
        End Property

        Public ReadOnly Property PortaSMTP_ConfEm() As Talledex.UAU.DAL.WhereParameter
            Get
                If _PortaSMTP_ConfEm_W Is Nothing Then
                    _PortaSMTP_ConfEm_W = TearOff.PortaSMTP_ConfEm
                End If
                Return _PortaSMTP_ConfEm_W
            End Get
        End Property

        Public ReadOnly Property IPProxy_ConfEm() As Talledex.UAU.DAL.WhereParameter
            Get
                If _IPProxy_ConfEm_W Is Nothing Then
                    _IPProxy_ConfEm_W = TearOff.IPProxy_ConfEm
                End If
                Return _IPProxy_ConfEm_W
            End Get
        End Property

        Public ReadOnly Property PortaProxy_ConfEm() As Talledex.UAU.DAL.WhereParameter
            Get
                If _PortaProxy_ConfEm_W Is Nothing Then
                    _PortaProxy_ConfEm_W = TearOff.PortaProxy_ConfEm
                End If
                Return _PortaProxy_ConfEm_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_ConfEm() As Talledex.UAU.DAL.WhereParameter
            Get
                If _UsrAlt_ConfEm_W Is Nothing Then
                    _UsrAlt_ConfEm_W = TearOff.UsrAlt_ConfEm
                End If
                Return _UsrAlt_ConfEm_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_ConfEm() As Talledex.UAU.DAL.WhereParameter
            Get
                If _DataAlt_ConfEm_W Is Nothing Then
                    _DataAlt_ConfEm_W = TearOff.DataAlt_ConfEm
                End If
                Return _DataAlt_ConfEm_W
            End Get
        End Property

        Public ReadOnly Property UsarSSL_confEm() As Talledex.UAU.DAL.WhereParameter
            Get
                If _UsarSSL_confEm_W Is Nothing Then
                    _UsarSSL_confEm_W = TearOff.UsarSSL_confEm
                End If
                Return _UsarSSL_confEm_W
            End Get
        End Property

        ''' <summary>
        ''' These caches stay Nothing until the matching property is first read, and they return to
        ''' Nothing after WhereClauseReset.
        ''' </summary>
        Private _ServidorSmtp_ConfEm_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _PortaSMTP_ConfEm_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _IPProxy_ConfEm_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _PortaProxy_ConfEm_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _UsrAlt_ConfEm_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DataAlt_ConfEm_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _UsarSSL_confEm_W As Talledex.UAU.DAL.WhereParameter = Nothing

        ''' <summary>
        ''' Unlike the cached properties of WhereClause, every read of a property here creates and
        ''' registers a new WhereParameter. Reading TearOff.DataAlt_ConfEm twice therefore gives two
        ''' separate filters on the same column, for example a lower and an upper bound.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Each new parameter starts with the Equal operand and is added under the entity's
            ''' QuerySource. The caller sets the value, or changes the operand, on the returned
            ''' object.
            ''' </summary>
            Public ReadOnly Property ServidorSmtp_ConfEm() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ServidorSmtp_ConfEm, Parameters.ServidorSmtp_ConfEm, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PortaSMTP_ConfEm() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PortaSMTP_ConfEm, Parameters.PortaSMTP_ConfEm, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IPProxy_ConfEm() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.IPProxy_ConfEm, Parameters.IPProxy_ConfEm, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PortaProxy_ConfEm() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PortaProxy_ConfEm, Parameters.PortaProxy_ConfEm, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_ConfEm() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_ConfEm, Parameters.UsrAlt_ConfEm, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_ConfEm() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_ConfEm, Parameters.DataAlt_ConfEm, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsarSSL_confEm() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsarSSL_confEm, Parameters.UsarSSL_confEm, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' Created once per WhereClause and kept, so that all tear-off properties share the same
        ''' back-reference to this clause and its entity.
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
    Private _entity As Talledex.UAU.DAL.BusinessEntity
    End Class
#End Region


#region "Aggregate Clause"

    ''' <summary>
    ''' The counterpart of WhereClause for aggregate columns: one cached AggregateParameter per
    ''' column, each registered on the entity's Query the first time its property is read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Clears the local caches and calls FlushAggregateParameters, so that the next property
        ''' read registers a fresh aggregate parameter and nothing is left behind in Query.
        ''' </summary>
        Public Sub AggregateClauseReset()

            Me._ServidorSmtp_ConfEm_W = Nothing
            Me._PortaSMTP_ConfEm_W = Nothing
            Me._IPProxy_ConfEm_W = Nothing
            Me._PortaProxy_ConfEm_W = Nothing
            Me._UsrAlt_ConfEm_W = Nothing
            Me._DataAlt_ConfEm_W = Nothing
            Me._UsarSSL_confEm_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        ''' <summary>
        ''' Caches the parameter returned by TearOff, so that repeated reads refer to the one
        ''' aggregate already registered. The remaining properties repeat this for their columns.
        ''' </summary>
        Public ReadOnly Property ServidorSmtp_ConfEm() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _ServidorSmtp_ConfEm_W Is Nothing Then
                    _ServidorSmtp_ConfEm_W = TearOff.ServidorSmtp_ConfEm
                End If
                Return _ServidorSmtp_ConfEm_W
            End Get
        End Property

        Public ReadOnly Property PortaSMTP_ConfEm() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _PortaSMTP_ConfEm_W Is Nothing Then
                    _PortaSMTP_ConfEm_W = TearOff.PortaSMTP_ConfEm
                End If
                Return _PortaSMTP_ConfEm_W
            End Get
        End Property

        Public ReadOnly Property IPProxy_ConfEm() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _IPProxy_ConfEm_W Is Nothing Then
                    _IPProxy_ConfEm_W = TearOff.IPProxy_ConfEm
                End If
                Return _IPProxy_ConfEm_W
            End Get
        End Property

        Public ReadOnly Property PortaProxy_ConfEm() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _PortaProxy_ConfEm_W Is Nothing Then
                    _PortaProxy_ConfEm_W = TearOff.PortaProxy_ConfEm
                End If
                Return _PortaProxy_ConfEm_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_ConfEm() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _UsrAlt_ConfEm_W Is Nothing Then
                    _UsrAlt_ConfEm_W = TearOff.UsrAlt_ConfEm
                End If
                Return _UsrAlt_ConfEm_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_ConfEm() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _DataAlt_ConfEm_W Is Nothing Then
                    _DataAlt_ConfEm_W = TearOff.DataAlt_ConfEm
                End If
                Return _DataAlt_ConfEm_W
            End Get
        End Property

        Public ReadOnly Property UsarSSL_confEm() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _UsarSSL_confEm_W Is Nothing Then
                    _UsarSSL_confEm_W = TearOff.UsarSSL_confEm
                End If
                Return _UsarSSL_confEm_W
            End Get
        End Property

        Private _ServidorSmtp_ConfEm_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _PortaSMTP_ConfEm_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _IPProxy_ConfEm_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _PortaProxy_ConfEm_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _UsrAlt_ConfEm_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _DataAlt_ConfEm_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _UsarSSL_confEm_W As Talledex.UAU.DAL.AggregateParameter = Nothing

        ''' <summary>
        ''' Each read adds a new AggregateParameter to Query. The cached properties of
        ''' AggregateClause are the way to avoid duplicate aggregate columns.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
            ''' <summary>
            ''' AddAggregateParameter receives no table name, unlike the where parameters, which are
            ''' registered under QuerySource.
            ''' </summary>
            Public ReadOnly Property ServidorSmtp_ConfEm() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ServidorSmtp_ConfEm, Parameters.ServidorSmtp_ConfEm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PortaSMTP_ConfEm() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PortaSMTP_ConfEm, Parameters.PortaSMTP_ConfEm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IPProxy_ConfEm() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IPProxy_ConfEm, Parameters.IPProxy_ConfEm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PortaProxy_ConfEm() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PortaProxy_ConfEm, Parameters.PortaProxy_ConfEm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_ConfEm() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_ConfEm, Parameters.UsrAlt_ConfEm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_ConfEm() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_ConfEm, Parameters.DataAlt_ConfEm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsarSSL_confEm() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsarSSL_confEm, Parameters.UsarSSL_confEm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class

        ''' <summary>
        ''' Built once and reused for the lifetime of this AggregateClause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffAggregateParameter
        Private _entity As Talledex.UAU.DAL.BusinessEntity
    End Class
#end Region	

    ''' <summary>
    ''' Declared Overloads because AddNew(ConfiguracaoEmailInfo) below shares the name. This version
    ''' only appends a blank row through the base class.
    ''' </summary>
    Public Overloads Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' No parameters are needed, so Nothing is passed as the parameter list. The Boolean result
    ''' comes straight from LoadFromSql.
    ''' </summary>
    Public Function LoadAll() as Boolean

        Dim parms As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parms, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Fetches the row whose key column equals ServidorSmtp_ConfEm. The SQL text is built from
    ''' three pieces: the parameter declarations, the SELECT prefix and the primary-key condition
    ''' from GetWherePrimaryKey.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey( ByVal ServidorSmtp_ConfEm as String ) as Boolean

        Dim parms as ListDictionary = New ListDictionary()
        Dim whereSql as String = ""
        ' The key is the only entry, stored under the shared @ServidorSmtp_ConfEm parameter
        ' definition (VarChar 150). CriaDeclaracaoParametros builds its text from this list.
        parms.Add(_ConfiguracaoEmail.Parameters.ServidorSmtp_ConfEm,ServidorSmtp_ConfEm )
        'criando comando SQL
        Dim Sql as String 

        ' Poe a declaracao dos parametros
        Sql = UAUADODBUtil.CriaDeclaracaoParametros(parms)

        ' whereSql is still empty at this point, so Sql ends in "WHERE ". The key condition is
        ' appended afterwards, when LoadFromSql is called.
        Sql = Sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereSql

        ' Assigned only after Sql is built, which is why it is concatenated separately in the call
        ' below and not inside the SELECT text.
        whereSql = Me.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(Sql & whereSql, parms, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

#Region "Get Columns Names"
    ''' <summary>
    ''' Filled on the first call to ColumnNamesCOM and returned on every later call.
    ''' </summary>
    Private lK As ConfiguracaoEmailColumnNames
    ''' <summary>
    ''' Returns a COM-visible object that exposes the ColumnNames constants as instance properties,
    ''' for callers that cannot reach the constants of the non-COM ColumnNames class.
    ''' </summary>
    Public Function ColumnNamesCOM() As ConfiguracaoEmailColumnNames
        If ( lK Is Nothing ) Then
            lK = New ConfiguracaoEmailColumnNames()
        End if
        Return lK
    End Function
#End Region


#Region "Properties" 
        ''' <summary>
        ''' Every typed property passes both the stored Field slot from the fields structure and the
        ''' column name to GetField, then converts with the matching typed base helper. The four
        ''' text columns follow this pattern.
        ''' </summary>
        Public Overridable Property ServidorSmtp_ConfEm() As String
            Get
                Return MyBase.GetString(MyBase.GetField(Me.fields.ServidorSmtp_ConfEm, ColumnNames.ServidorSmtp_ConfEm))
            End Get
            Set(ByVal Value As String)
                MyBase.SetString(MyBase.GetField(Me.fields.ServidorSmtp_ConfEm, ColumnNames.ServidorSmtp_ConfEm), Value)
            End Set
        End Property

        Public Overridable Property PortaSMTP_ConfEm() As String
            Get
                Return MyBase.GetString(MyBase.GetField(Me.fields.PortaSMTP_ConfEm, ColumnNames.PortaSMTP_ConfEm))
            End Get
            Set(ByVal Value As String)
                MyBase.SetString(MyBase.GetField(Me.fields.PortaSMTP_ConfEm, ColumnNames.PortaSMTP_ConfEm), Value)
            End Set
        End Property

        Public Overridable Property IPProxy_ConfEm() As String
            Get
                Return MyBase.GetString(MyBase.GetField(Me.fields.IPProxy_ConfEm, ColumnNames.IPProxy_ConfEm))
            End Get
            Set(ByVal Value As String)
                MyBase.SetString(MyBase.GetField(Me.fields.IPProxy_ConfEm, ColumnNames.IPProxy_ConfEm), Value)
            End Set
        End Property

        Public Overridable Property PortaProxy_ConfEm() As String
            Get
                Return MyBase.GetString(MyBase.GetField(Me.fields.PortaProxy_ConfEm, ColumnNames.PortaProxy_ConfEm))
            End Get
            Set(ByVal Value As String)
                MyBase.SetString(MyBase.GetField(Me.fields.PortaProxy_ConfEm, ColumnNames.PortaProxy_ConfEm), Value)
            End Set
        End Property

        Public Overridable Property UsrAlt_ConfEm() As String
            Get
                Return MyBase.GetString(MyBase.GetField(Me.fields.UsrAlt_ConfEm, ColumnNames.UsrAlt_ConfEm))
            End Get
            Set(ByVal Value As String)
                MyBase.SetString(MyBase.GetField(Me.fields.UsrAlt_ConfEm, ColumnNames.UsrAlt_ConfEm), Value)
            End Set
        End Property

        ''' <summary>
        ''' The date column is read and written through GetDateTime and SetDateTime, not the string
        ''' helpers.
        ''' </summary>
        Public Overridable Property DataAlt_ConfEm() As DateTime
            Get
                Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAlt_ConfEm, ColumnNames.DataAlt_ConfEm))
            End Get
            Set(ByVal Value As DateTime)
                MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAlt_ConfEm, ColumnNames.DataAlt_ConfEm), Value)
            End Set
        End Property

        ''' <summary>
        ''' Stored in a Bit column, as the UsarSSL_confEm parameter shows, and read and written
        ''' through the Boolean helpers.
        ''' </summary>
        Public Overridable Property UsarSSL_confEm() As Boolean
            Get
                Return MyBase.GetBoolean(MyBase.GetField(Me.fields.UsarSSL_confEm, ColumnNames.UsarSSL_confEm))
            End Get
            Set(ByVal Value As Boolean)
                MyBase.SetBoolean(MyBase.GetField(Me.fields.UsarSSL_confEm, ColumnNames.UsarSSL_confEm), Value)
            End Set
        End Property

#End Region  

#Region "String Properties" 

        ''' <summary>
        ''' The s_ properties present each column as text. A database null reads as an empty string,
        ''' and writing an empty string stores null again. A null value therefore round-trips
        ''' unchanged through read and write.
        ''' </summary>
        Public Overridable Property s_ServidorSmtp_ConfEm() As String
            Get
                If Me.IsColumnNull(ColumnNames.ServidorSmtp_ConfEm) Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ServidorSmtp_ConfEm, ColumnNames.ServidorSmtp_ConfEm))
                End If
            End Get
            Set(ByVal Value As String)
                ' Only the empty string maps to null. Any other value is converted by
                ' SetStringAsString and then passes through the typed property, so it takes the
                ' same GetField path as a direct assignment.
                If [String].Empty = Value Then
                    Me.SetColumnNull(ColumnNames.ServidorSmtp_ConfEm)
                Else
                    Me.ServidorSmtp_ConfEm = MyBase.SetStringAsString(Value)
                End If
            End Set
        End Property

        Public Overridable Property s_PortaSMTP_ConfEm() As String
            Get
                If Me.IsColumnNull(ColumnNames.PortaSMTP_ConfEm) Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.PortaSMTP_ConfEm, ColumnNames.PortaSMTP_ConfEm))
                End If
            End Get
            Set(ByVal Value As String)
                If [String].Empty = Value Then
                    Me.SetColumnNull(ColumnNames.PortaSMTP_ConfEm)
                Else
                    Me.PortaSMTP_ConfEm = MyBase.SetStringAsString(Value)
                End If
            End Set
        End Property

        Public Overridable Property s_IPProxy_ConfEm() As String
            Get
                If Me.IsColumnNull(ColumnNames.IPProxy_ConfEm) Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.IPProxy_ConfEm, ColumnNames.IPProxy_ConfEm))
                End If
            End Get
            Set(ByVal Value As String)
                If [String].Empty = Value Then
                    Me.SetColumnNull(ColumnNames.IPProxy_ConfEm)
                Else
                    Me.IPProxy_ConfEm = MyBase.SetStringAsString(Value)
                End If
            End Set
        End Property

        Public Overridable Property s_PortaProxy_ConfEm() As String
            Get
                If Me.IsColumnNull(ColumnNames.PortaProxy_ConfEm) Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.PortaProxy_ConfEm, ColumnNames.PortaProxy_ConfEm))
                End If
            End Get
            Set(ByVal Value As String)
                If [String].Empty = Value Then
                    Me.SetColumnNull(ColumnNames.PortaProxy_ConfEm)
                Else
                    Me.PortaProxy_ConfEm = MyBase.SetStringAsString(Value)
                End If
            End Set
        End Property

        Public Overridable Property s_UsrAlt_ConfEm() As String
            Get
                If Me.IsColumnNull(ColumnNames.UsrAlt_ConfEm) Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrAlt_ConfEm, ColumnNames.UsrAlt_ConfEm))
                End If
            End Get
            Set(ByVal Value As String)
                If [String].Empty = Value Then
                    Me.SetColumnNull(ColumnNames.UsrAlt_ConfEm)
                Else
                    Me.UsrAlt_ConfEm = MyBase.SetStringAsString(Value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Text goes through GetDateTimeAsString on read and SetDateTimeAsString on write. A value
        ''' that conversion cannot parse fails in the setter, not at save time.
        ''' </summary>
        Public Overridable Property s_DataAlt_ConfEm() As String
            Get
                If Me.IsColumnNull(ColumnNames.DataAlt_ConfEm) Then
                    Return String.Empty
                Else
                    Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAlt_ConfEm, ColumnNames.DataAlt_ConfEm))
                End If
            End Get
            Set(ByVal Value As String)
                If [String].Empty = Value Then
                    Me.SetColumnNull(ColumnNames.DataAlt_ConfEm)
                Else
                    Me.DataAlt_ConfEm = MyBase.SetDateTimeAsString(Value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Converts between text and Boolean with the base helpers. As in the other s_ properties,
        ''' an empty string means null and not False.
        ''' </summary>
        Public Overridable Property s_UsarSSL_confEm() As String
            Get
                If Me.IsColumnNull(ColumnNames.UsarSSL_confEm) Then
                    Return String.Empty
                Else
                    Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.UsarSSL_confEm, ColumnNames.UsarSSL_confEm))
                End If
            End Get
            Set(ByVal Value As String)
                If [String].Empty = Value Then
                    Me.SetColumnNull(ColumnNames.UsarSSL_confEm)
                Else
                    Me.UsarSSL_confEm = MyBase.SetBooleanAsString(Value)
                End If
            End Set
        End Property


#End Region

#Region "Where Clause"
        ''' <summary>
        ''' Created on first access with this entity as its owner, and then reused. Filters
        ''' therefore build up across calls until WhereClauseReset is called.
        ''' </summary>
        Public ReadOnly Property Where() As WhereClause
            Get
                If _whereClause Is Nothing Then
                    _whereClause = new WhereClause(Me)
                End If
                Return _whereClause
            End Get
        End Property
        Private _whereClause as WhereClause=nothing
#End Region		

#Region "Aggregate Clause"
        ''' <summary>
        ''' Lazily created and reused in the same way as Where, so aggregate columns build up until
        ''' AggregateClauseReset is called.
        ''' </summary>
        Public ReadOnly Property Aggregate() As AggregateClause
            Get
                If _aggregateClause Is Nothing Then
                    _aggregateClause = new AggregateClause(Me)
                End If
                Return _aggregateClause
            End Get
        End Property
        Private _aggregateClause as AggregateClause = nothing
#End Region	


    ''' <summary>
    ''' Builds a positional INSERT covering all seven columns. Column names come from the parameter
    ''' names with "@" removed, and each value is a "?" placeholder matched by order to
    ''' cmd.Parameters.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New CommandClass()     
        Dim nomeParams as StringBuilder =  New StringBuilder()
        Dim valoresParam As New  StringBuilder()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Must run before the loop, because the column list and the placeholders are both derived
        ' from the parameters appended here.
        CreateParameters(cmd)

        For Each param As UAUADODB.Parameter In cmd.Parameters
            ' For example, "@PortaSMTP_ConfEm" becomes "[PortaSMTP_ConfEm],". Each pass also adds
            ' one "?," so that the two lists always have the same length.
            nomeParams.Append("[" & param.Name.Replace("@","") & "],")
            valoresParam.Append("?,")
        Next 
        
        ' ToString(0, Length - 1) drops the trailing comma. With seven parameters the values part
        ' becomes "?,?,?,?,?,?,?".
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, nomeParams.ToString(0, nomeParams.Length - 1), valoresParam.ToString(0, valoresParam.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same seven parameters, in the same order, as the insert. GetSQLUpdate turns that
    ''' collection into the UPDATE text.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New CommandClass()     
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Only the key parameter is added, so a delete binds a single value, matched by the condition
    ''' from GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim strParam as New StringBuilder()
        Dim cmd As UAUADODB.Command = New CommandClass()     
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        cmd.Parameters.Append(_ConfiguracaoEmail.Parameters.ServidorSmtp_ConfEm)

        ' The declaration text for the key parameter goes first, and the DELETE statement is
        ' appended to it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' The order of the appends fixes the column order of the INSERT and the order in which values
    ''' bind to its placeholders. Reordering them changes which value lands in which column.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
    
    
        cmd.Parameters.Append(_ConfiguracaoEmail.Parameters.ServidorSmtp_ConfEm)
        cmd.Parameters.Append(_ConfiguracaoEmail.Parameters.PortaSMTP_ConfEm)
        cmd.Parameters.Append(_ConfiguracaoEmail.Parameters.IPProxy_ConfEm)
        cmd.Parameters.Append(_ConfiguracaoEmail.Parameters.PortaProxy_ConfEm)
        cmd.Parameters.Append(_ConfiguracaoEmail.Parameters.UsrAlt_ConfEm)
        cmd.Parameters.Append(_ConfiguracaoEmail.Parameters.DataAlt_ConfEm)
        cmd.Parameters.Append(_ConfiguracaoEmail.Parameters.UsarSSL_confEm)
    
    End Sub

    ''' <summary>
    ''' ServidorSmtp_ConfEm is the only key column, matching the single parameter that
    ''' LoadByPrimaryKey and GetDeleteCommand bind.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() { ColumnNames.ServidorSmtp_ConfEm}
    End Function

    Public Sub Item(ByVal Index As Integer)
          Dim contador As Integer
        ' An Index at or beyond RowCount moves RowCount - 1 times from the first row, which leaves
        ' the cursor on the last row. With RowCount 5, Index 2 gives two moves and lands on the
        ' third row; Index 7 gives four moves and lands on the last row.
        If ( Index >= Me.RowCount) Then
            Me.Rewind()
              ' With RowCount 0, the range 0 To -2 is empty, so any Index leaves the cursor where
              ' Rewind put it.
              For contador = 0 To Me.RowCount -2
                Me.MoveNext()
              Next
        ElseIf ( Index <= 0 ) Then
              ' A zero or negative Index always selects the first row.
              Me.Rewind()
        Else
              Me.Rewind()
              ' Index moves after Rewind reach the zero-based row Index. For example, Index 3
              ' gives the moves 0, 1 and 2, which land on the fourth row.
              For contador = 0 To Index - 1
                Me.MoveNext()
              Next
        End If
    End Sub

#Region "Specialized Properties and Methods for Joining"
    ''' <summary>
    ''' The JoinsProxy is created once and handed to Query.SetJoins in the same step. Later reads
    ''' return the same list, so joins added through it remain visible to the query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get

            If (_joins Is Nothing) Then
                _joins = new JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If

            Return _joins

        End Get
    End Property

    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Wraps a single JoinParameter. Result columns and join conditions set here are stored on that
    ''' JoinParameter, so a new JoinClause over the same JoinParameter sees them.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Built once per JoinClause over the same JoinParameter, so both cached and direct
        ''' tear-off access read and write one JoinConditions collection.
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
        ''' Selects a column of the joined table to be returned in the result. ClearResultColumn
        ''' empties that selection.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the JoinParameter's conditions and resets every cached condition together. If
        ''' the caches were kept, they would point at conditions that are no longer part of the
        ''' join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._ServidorSmtp_ConfEm_J = Nothing
            Me._PortaSMTP_ConfEm_J = Nothing
            Me._IPProxy_ConfEm_J = Nothing
            Me._PortaProxy_ConfEm_J = Nothing
            Me._UsrAlt_ConfEm_J = Nothing
            Me._DataAlt_ConfEm_J = Nothing
            Me._UsarSSL_confEm_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the existing condition when one is already stored under the computed alias. In
        ''' that case the Operand argument is ignored, because it is applied only when a new
        ''' condition is created.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand as Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) as JoinCondition
            Dim c As JoinCondition
            Dim [alias] as String

            ' Without a source clause, the alias is the bare column name, for example
            ' "ServidorSmtp_ConfEm".
            If ( FromJoinClause Is Nothing ) Then
                [alias] = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause whose JoinedAlias is "E", the parameter @PortaProxy_ConfEm
                ' gives the alias "[E].[PortaProxy_ConfEm]", which keeps the same column from
                ' different joins apart.
                [alias] = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            If ( _joinparameter.JoinConditions.ContainsKey([alias]) ) Then
                c = _joinparameter.JoinConditions([alias])
            Else
                c = new JoinCondition([alias], ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(c)
            End If
            Return c
        End Function

        ''' <summary>
        ''' Caches the condition returned by TearOff. Because TearOff also looks for an existing
        ''' condition first, a call after the cache is lost returns the stored condition rather than
        ''' a duplicate. The remaining properties repeat this for their columns.
        ''' </summary>
        Public ReadOnly Property ServidorSmtp_ConfEm() As JoinCondition
            Get

                If _ServidorSmtp_ConfEm_J Is Nothing Then
                    _ServidorSmtp_ConfEm_J = TearOff.ServidorSmtp_ConfEm
                End If
                Return _ServidorSmtp_ConfEm_J
            End Get
        End Property

        Public ReadOnly Property PortaSMTP_ConfEm() As JoinCondition
            Get

                If _PortaSMTP_ConfEm_J Is Nothing Then
                    _PortaSMTP_ConfEm_J = TearOff.PortaSMTP_ConfEm
                End If
                Return _PortaSMTP_ConfEm_J
            End Get
        End Property

        Public ReadOnly Property IPProxy_ConfEm() As JoinCondition
            Get

                If _IPProxy_ConfEm_J Is Nothing Then
                    _IPProxy_ConfEm_J = TearOff.IPProxy_ConfEm
                End If
                Return _IPProxy_ConfEm_J
            End Get
        End Property

        Public ReadOnly Property PortaProxy_ConfEm() As JoinCondition
            Get

                If _PortaProxy_ConfEm_J Is Nothing Then
                    _PortaProxy_ConfEm_J = TearOff.PortaProxy_ConfEm
                End If
                Return _PortaProxy_ConfEm_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_ConfEm() As JoinCondition
            Get

                If _UsrAlt_ConfEm_J Is Nothing Then
                    _UsrAlt_ConfEm_J = TearOff.UsrAlt_ConfEm
                End If
                Return _UsrAlt_ConfEm_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_ConfEm() As JoinCondition
            Get

                If _DataAlt_ConfEm_J Is Nothing Then
                    _DataAlt_ConfEm_J = TearOff.DataAlt_ConfEm
                End If
                Return _DataAlt_ConfEm_J
            End Get
        End Property

        Public ReadOnly Property UsarSSL_confEm() As JoinCondition
            Get

                If _UsarSSL_confEm_J Is Nothing Then
                    _UsarSSL_confEm_J = TearOff.UsarSSL_confEm
                End If
                Return _UsarSSL_confEm_J
            End Get
        End Property


        Private _ServidorSmtp_ConfEm_J As JoinCondition = Nothing
        Private _PortaSMTP_ConfEm_J As JoinCondition = Nothing
        Private _IPProxy_ConfEm_J As JoinCondition = Nothing
        Private _PortaProxy_ConfEm_J As JoinCondition = Nothing
        Private _UsrAlt_ConfEm_J As JoinCondition = Nothing
        Private _DataAlt_ConfEm_J As JoinCondition = Nothing
        Private _UsarSSL_confEm_J As JoinCondition = Nothing
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Every property here looks up its condition by the plain column name before creating one,
        ''' so repeated reads never add a second condition for the same column.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property ServidorSmtp_ConfEm() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ServidorSmtp_ConfEm") then
                        where = Me._clause.JoinConditions("ServidorSmtp_ConfEm")
                    Else
                        ' The new condition uses the Equal operand and carries "ConfiguracaoEmail"
                        ' as its final argument. It is added to the JoinParameter so that later
                        ' lookups by the same name find it.
                        where = new JoinCondition(ColumnNames.ServidorSmtp_ConfEm, Parameters.ServidorSmtp_ConfEm, "", WhereParameter.Operand.Equal, False, Nothing, "ConfiguracaoEmail")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property PortaSMTP_ConfEm() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("PortaSMTP_ConfEm") then
                        where = Me._clause.JoinConditions("PortaSMTP_ConfEm")
                    Else
                        where = new JoinCondition(ColumnNames.PortaSMTP_ConfEm, Parameters.PortaSMTP_ConfEm, "", WhereParameter.Operand.Equal, False, Nothing, "ConfiguracaoEmail")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property IPProxy_ConfEm() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("IPProxy_ConfEm") then
                        where = Me._clause.JoinConditions("IPProxy_ConfEm")
                    Else
                        where = new JoinCondition(ColumnNames.IPProxy_ConfEm, Parameters.IPProxy_ConfEm, "", WhereParameter.Operand.Equal, False, Nothing, "ConfiguracaoEmail")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property PortaProxy_ConfEm() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("PortaProxy_ConfEm") then
                        where = Me._clause.JoinConditions("PortaProxy_ConfEm")
                    Else
                        where = new JoinCondition(ColumnNames.PortaProxy_ConfEm, Parameters.PortaProxy_ConfEm, "", WhereParameter.Operand.Equal, False, Nothing, "ConfiguracaoEmail")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_ConfEm() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("UsrAlt_ConfEm") then
                        where = Me._clause.JoinConditions("UsrAlt_ConfEm")
                    Else
                        where = new JoinCondition(ColumnNames.UsrAlt_ConfEm, Parameters.UsrAlt_ConfEm, "", WhereParameter.Operand.Equal, False, Nothing, "ConfiguracaoEmail")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_ConfEm() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataAlt_ConfEm") then
                        where = Me._clause.JoinConditions("DataAlt_ConfEm")
                    Else
                        where = new JoinCondition(ColumnNames.DataAlt_ConfEm, Parameters.DataAlt_ConfEm, "", WhereParameter.Operand.Equal, False, Nothing, "ConfiguracaoEmail")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property UsarSSL_confEm() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("UsarSSL_confEm") then
                        where = Me._clause.JoinConditions("UsarSSL_confEm")
                    Else
                        where = new JoinCondition(ColumnNames.UsarSSL_confEm, Parameters.UsarSSL_confEm, "", WhereParameter.Operand.Equal, False, Nothing, "ConfiguracaoEmail")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property


            Private _clause as JoinParameter
        End Class

    End Class

    ''' <summary>
    ''' Inherits the list of join parameters. The indexer below wraps entries as JoinClause objects,
    ''' so callers work with the per-column condition properties.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Returns Nothing for an unknown alias, so callers must check before use. Each read
        ''' creates a new JoinClause wrapper, which means its cached conditions start empty, while
        ''' the conditions themselves stay in the shared JoinParameter.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class
#End Region	

#Region "CRUD Methods"
    ''' <summary>
    ''' The single validation entry point used by AddNew, Insert and Alter. At present it performs
    ''' only the not-null checks.
    ''' </summary>
    Private Sub ValidaDados(ByVal objConfiguracaoEmailInfo As ConfiguracaoEmailInfo)
        Try
            Me.ValidaDadosNotNull(objConfiguracaoEmailInfo)
        Catch ex As System.Exception
            ' A bare Throw rethrows the same exception object and keeps its original stack trace.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Called by both Delete overloads before anything is removed, so a check added here runs on
    ''' every delete path.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal ServidorSmtp_ConfEm as String)
    End Sub

    ''' <summary>
    ''' Collects every missing required value before throwing once, so the caller sees all problems
    ''' together and not only the first.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objConfiguracaoEmailInfo As ConfiguracaoEmailInfo)
Dim strColuna As String = ""

        Try
            ' Each missing column adds its name and a comma. With both the server and the user
            ' missing, strColuna becomes "ServidorSmtp_ConfEm,UsrAlt_ConfEm,", trailing comma
            ' included.
            If (objConfiguracaoEmailInfo.ServidorSmtp_ConfEm Is Nothing) Then strColuna = strColuna+"ServidorSmtp_ConfEm,"
            If (objConfiguracaoEmailInfo.UsrAlt_ConfEm Is Nothing) Then strColuna = strColuna+"UsrAlt_ConfEm,"
            ' The date counts as missing when it equals the midnight value parsed from this
            ' literal. The port, proxy and SSL columns are not checked here.
            If (objConfiguracaoEmailInfo.DataAlt_ConfEm = CDate("#12:00:00 AM#")) Then strColuna = strColuna+"DataAlt_ConfEm,"
            ' An empty list means every required value was present, and the method returns without
            ' throwing.
            If (strColuna <> "") Then
                Throw New ExceptionValoresInvalidos("", strColuna)
            End If
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Adds a row or fills an existing one in memory. When rows are loaded and one has the same
    ''' key, that row is overwritten in place instead of a duplicate being appended.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objConfiguracaoEmailInfo As ConfiguracaoEmailInfo)
        Try
            ValidaDados(objConfiguracaoEmailInfo)

            ' With no rows loaded there is nothing to search, so a blank row is appended directly.
            If Not Me.RowCount = 0 Then

                Me.FindByPrimaryKey(objConfiguracaoEmailInfo)

                ' EOF after FindByPrimaryKey means no loaded row has this key, so a new row is
                ' appended. Otherwise the cursor stays on the matching row, and the assignments
                ' below overwrite it.
                If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF = True Then
                    MyBase.AddNew()
                End If

            Else
                MyBase.AddNew()
            End If

                ' The key is always copied, because validation has already rejected a null key.
                ' This also writes the same key back when an existing row was found.
                Me.ServidorSmtp_ConfEm = objConfiguracaoEmailInfo.ServidorSmtp_ConfEm
                ' The three optional columns copy null explicitly, so that an overwritten row does
                ' not keep the values it held before.
                If objConfiguracaoEmailInfo.IsColumnNull(objConfiguracaoEmailInfo.ColumnNames().PortaSMTP_ConfEm) Then
                    Me.SetColumnNull(objConfiguracaoEmailInfo.ColumnNames().PortaSMTP_ConfEm)
                Else
                    Me.PortaSMTP_ConfEm = objConfiguracaoEmailInfo.PortaSMTP_ConfEm
                End If
                If objConfiguracaoEmailInfo.IsColumnNull(objConfiguracaoEmailInfo.ColumnNames().IPProxy_ConfEm) Then
                    Me.SetColumnNull(objConfiguracaoEmailInfo.ColumnNames().IPProxy_ConfEm)
                Else
                    Me.IPProxy_ConfEm = objConfiguracaoEmailInfo.IPProxy_ConfEm
                End If
                If objConfiguracaoEmailInfo.IsColumnNull(objConfiguracaoEmailInfo.ColumnNames().PortaProxy_ConfEm) Then
                    Me.SetColumnNull(objConfiguracaoEmailInfo.ColumnNames().PortaProxy_ConfEm)
                Else
                    Me.PortaProxy_ConfEm = objConfiguracaoEmailInfo.PortaProxy_ConfEm
                End If
            'UsrAlt_ConfEm
            Me.UsrAlt_ConfEm = objConfiguracaoEmailInfo.UsrAlt_ConfEm
            
            'DataAlt_ConfEm
            Me.DataAlt_ConfEm = objConfiguracaoEmailInfo.DataAlt_ConfEm
            
            'UsarSSL_confEm
            Me.UsarSSL_confEm = objConfiguracaoEmailInfo.UsarSSL_confEm
            
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs first, so a row with missing required values never reaches the base Insert.
    ''' </summary>
    Public Sub Insert(ByVal objConfiguracaoEmailInfo As ConfiguracaoEmailInfo)
        Try
            ValidaDados(objConfiguracaoEmailInfo)
            MyBase.Insert(objConfiguracaoEmailInfo)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the same required values as Insert before the base class applies the change.
    ''' </summary>
    Public Sub Alter(ByVal objConfiguracaoEmailInfo As ConfiguracaoEmailInfo)
        Try
            ValidaDados(objConfiguracaoEmailInfo)
            MyBase.Alter(objConfiguracaoEmailInfo)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object holding only the key and delegates to the other overload, so both ways
    ''' of deleting run the same steps.
    ''' </summary>
    Public Sub Delete(ByVal ServidorSmtp_ConfEm as String )
        Try
            Me.ValidaDELETE(ServidorSmtp_ConfEm)
            Dim objConfiguracaoEmailInfo as ConfiguracaoEmailInfo = New ConfiguracaoEmailInfo()
            objConfiguracaoEmailInfo.ServidorSmtp_ConfEm = ServidorSmtp_ConfEm
            Delete(objConfiguracaoEmailInfo)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class first. If rows are loaded, the matching in-memory row is then
    ''' removed as well, so the loaded recordset no longer shows the deleted record.
    ''' </summary>
    Public Sub Delete(ByVal objConfiguracaoEmailInfo As ConfiguracaoEmailInfo )
    Dim objConfiguracaoEmail as ConfiguracaoEmail = New ConfiguracaoEmail()
    Dim objConfiguracaoEmailInfoAUX As ConfiguracaoEmailInfo

        Try
            Me.ValidaDELETE(objConfiguracaoEmailInfo.ServidorSmtp_ConfEm)
            ' Runs before the in-memory cleanup, so an exception here leaves the loaded rows
            ' untouched.
            MyBase.Delete(objConfiguracaoEmailInfo)

            ' With no rows loaded there is no cached copy to remove, and the position is not saved
            ' or restored.
            If Not Me.RowCount = 0 Then
                 ' Garante que o objeto fiquara poisicionado no registro correto apos deleta o arquivo
                ArmazenarPosicaoEFiltro()

                objConfiguracaoEmailInfoAUX = New ConfiguracaoEmailInfo()
                objConfiguracaoEmailInfoAUX.ServidorSmtp_ConfEm = objConfiguracaoEmailInfo.ServidorSmtp_ConfEm
                Me.FindByPrimaryKey(objConfiguracaoEmailInfoAUX)

                ' The row is removed only when the key was found. If it was not found, only the
                ' saved position and filter are restored.
                If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF = False Then
                    ' Marks only the current row as deleted, and AcceptChanges on that row keeps
                    ' the removal from being sent to the database a second time.
                    CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                ' Garante que o objeto fiquara poisicionado no registro correto apos deleta o arquivo
                RestaurarPosicaoFiltro()

            End If
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object, which gives a snapshot that can be changed
    ''' without affecting the recordset.
    ''' </summary>
    Public Function GetInfoData() As ConfiguracaoEmailInfo
        Dim objConfiguracaoEmailInfo As ConfiguracaoEmailInfo = New ConfiguracaoEmailInfo()

        ' When the cursor is at BOF or EOF, where there is no current row, the info object is
        ' returned with every property at its default.
        If Not(CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF) AndAlso Not(CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF) Then
            objConfiguracaoEmailInfo.ServidorSmtp_ConfEm = Me.ServidorSmtp_ConfEm
            ' A null in an optional column leaves the info property at its default and does not
            ' assign a converted null. The required columns are copied without this check.
            If Not IsColumnNull("PortaSMTP_ConfEm") Then
                objConfiguracaoEmailInfo.PortaSMTP_ConfEm = Me.PortaSMTP_ConfEm
            End If

            If Not IsColumnNull("IPProxy_ConfEm") Then
                objConfiguracaoEmailInfo.IPProxy_ConfEm = Me.IPProxy_ConfEm
            End If

            If Not IsColumnNull("PortaProxy_ConfEm") Then
                objConfiguracaoEmailInfo.PortaProxy_ConfEm = Me.PortaProxy_ConfEm
            End If
            objConfiguracaoEmailInfo.UsrAlt_ConfEm = Me.UsrAlt_ConfEm
            objConfiguracaoEmailInfo.DataAlt_ConfEm = Me.DataAlt_ConfEm
            objConfiguracaoEmailInfo.UsarSSL_confEm = Me.UsarSSL_confEm
        End If

        Return objConfiguracaoEmailInfo
    End Function
#End Region


#Region "Parameters"
    ''' <summary>
    ''' Each property returns the ADO parameter definition for one column, with its SQL type and
    ''' size. The same definitions drive the insert, update, delete and key-load commands.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public class Parameters 

        ''' <summary>
        ''' Each read calls the helper again and returns the result for the caller to append or
        ''' fill. Sizes are 150 for the server, 6 for each port, 22 for the proxy address and 8 for
        ''' the user.
        ''' </summary>
        Public Shared ReadOnly Property ServidorSmtp_ConfEm As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ServidorSmtp_ConfEm", SqlDbType.VarChar, 150)
            End Get
        End Property

        Public Shared ReadOnly Property PortaSMTP_ConfEm As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PortaSMTP_ConfEm", SqlDbType.VarChar, 6)
            End Get
        End Property

        Public Shared ReadOnly Property IPProxy_ConfEm As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IPProxy_ConfEm", SqlDbType.VarChar, 22)
            End Get
        End Property

        Public Shared ReadOnly Property PortaProxy_ConfEm As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PortaProxy_ConfEm", SqlDbType.VarChar, 6)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_ConfEm As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_ConfEm", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_ConfEm As UAUADODB.Parameter
            Get
                ' DateTime and Bit are fixed-size types, so they are given a size of 0.
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_ConfEm", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsarSSL_confEm As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsarSSL_confEm", SqlDbType.Bit, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' ComClass exposes this wrapper to COM, so COM clients can read the column names through
    ''' instance properties.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass>
    Public Class ConfiguracaoEmailColumnNames

        Public Sub New()
        End Sub

        Public ReadOnly Property ServidorSmtp_ConfEm As String
            Get
                Return ColumnNames.ServidorSmtp_ConfEm
            End Get
        End Property

        Public ReadOnly Property PortaSMTP_ConfEm As String
            Get
                Return ColumnNames.PortaSMTP_ConfEm
            End Get
        End Property

        Public ReadOnly Property IPProxy_ConfEm As String
            Get
                Return ColumnNames.IPProxy_ConfEm
            End Get
        End Property

        Public ReadOnly Property PortaProxy_ConfEm As String
            Get
                Return ColumnNames.PortaProxy_ConfEm
            End Get
        End Property

        Public ReadOnly Property UsrAlt_ConfEm As String
            Get
                Return ColumnNames.UsrAlt_ConfEm
            End Get
        End Property

        Public ReadOnly Property DataAlt_ConfEm As String
            Get
                Return ColumnNames.DataAlt_ConfEm
            End Get
        End Property

        Public ReadOnly Property UsarSSL_confEm As String
            Get
                Return ColumnNames.UsarSSL_confEm
            End Get
        End Property

    End Class

    ''' <summary>
    ''' The column names as compile-time constants. They are the keys used by GetField,
    ''' IsColumnNull, SetColumnNull and the where and aggregate parameters.
    ''' </summary>
    <system.runtime.interopservices.ComVisible(False)> Public Class ColumnNames
        Public Const ServidorSmtp_ConfEm As String = "ServidorSmtp_ConfEm"
        Public Const PortaSMTP_ConfEm As String = "PortaSMTP_ConfEm"
        Public Const IPProxy_ConfEm As String = "IPProxy_ConfEm"
        Public Const PortaProxy_ConfEm As String = "PortaProxy_ConfEm"
        Public Const UsrAlt_ConfEm As String = "UsrAlt_ConfEm"
        Public Const DataAlt_ConfEm As String = "DataAlt_ConfEm"
        Public Const UsarSSL_confEm As String = "UsarSSL_confEm"
    End Class
#End Region	


#Region "Fields Struct"
    ''' <summary>
    ''' One instance per entity. Its slots are passed to GetField together with the column name
    ''' whenever a typed property is read or written.
    ''' </summary>
    Private fields As MyFields = New MyFields
    ''' <summary>
    ''' Holds one Field reference per column. The properties only store and return the reference;
    ''' all access to values goes through GetField in the base class.
    ''' </summary>
    Private Class MyFields


        Public Property ServidorSmtp_ConfEm() As UAUADODB.Field
            Get
                Return _ServidorSmtp_ConfEm
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ServidorSmtp_ConfEm = value
            End Set
        End Property

        Public Property PortaSMTP_ConfEm() As UAUADODB.Field
            Get
                Return _PortaSMTP_ConfEm
            End Get
            Set(ByVal value As UAUADODB.Field)
                _PortaSMTP_ConfEm = value
            End Set
        End Property

        Public Property IPProxy_ConfEm() As UAUADODB.Field
            Get
                Return _IPProxy_ConfEm
            End Get
            Set(ByVal value As UAUADODB.Field)
                _IPProxy_ConfEm = value
            End Set
        End Property

        Public Property PortaProxy_ConfEm() As UAUADODB.Field
            Get
                Return _PortaProxy_ConfEm
            End Get
            Set(ByVal value As UAUADODB.Field)
                _PortaProxy_ConfEm = value
            End Set
        End Property

        Public Property UsrAlt_ConfEm() As UAUADODB.Field
            Get
                Return _UsrAlt_ConfEm
            End Get
            Set(ByVal value As UAUADODB.Field)
                _UsrAlt_ConfEm = value
            End Set
        End Property

        Public Property DataAlt_ConfEm() As UAUADODB.Field
            Get
                Return _DataAlt_ConfEm
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DataAlt_ConfEm = value
            End Set
        End Property

        Public Property UsarSSL_confEm() As UAUADODB.Field
            Get
                Return _UsarSSL_confEm
            End Get
            Set(ByVal value As UAUADODB.Field)
                _UsarSSL_confEm = value
            End Set
        End Property


        Private _ServidorSmtp_ConfEm As UAUADODB.Field
        Private _PortaSMTP_ConfEm As UAUADODB.Field
        Private _IPProxy_ConfEm As UAUADODB.Field
        Private _PortaProxy_ConfEm As UAUADODB.Field
        Private _UsrAlt_ConfEm As UAUADODB.Field
        Private _DataAlt_ConfEm As UAUADODB.Field
        Private _UsarSSL_confEm As UAUADODB.Field
    End Class
#End Region	

End Class
