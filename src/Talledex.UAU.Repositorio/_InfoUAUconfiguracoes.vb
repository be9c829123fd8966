' Maps rows of the InfoUAUconfiguracoes query source onto an ADO-backed entity built on
' SqlClientEntity: fifteen columns keyed by Remetente_IuauConf, fourteen strings and one Boolean.
' Rows come in through LoadAll or LoadByPrimaryKey. Each column is exposed both as a typed
' property and as an s_ string property that turns database null into an empty string. GetInfoData
' copies the current row out to an InfoUAUconfiguracoesInfo, and AddNew copies one back in.
' Insert, Alter and Delete validate first and then call the base, while the overridden
' GetInsertCommand, GetUpdateCommand and GetDeleteCommand build their ADO commands from the nested
' Parameters factory. The nested WhereClause, AggregateClause and JoinClause register conditions
' on the base Query object, and the entity keeps one Where, one Aggregate and one Joins object, so
' repeated access keeps adding to the same query.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Declared MustInherit, so callers work with a subclass. Every column property here is
''' Overridable, and the s_ setters and AddNew assign through those properties, so an override in a
''' subclass also sees values written by those paths.
''' </summary>
Public MustInherit Class _InfoUAUconfiguracoes
    Inherits UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' One Field slot per column, held per entity instance. Each typed property hands its slot
    ''' together with the literal column name to the base GetField. When a column is added, its
    ''' MyFields property, the string beside it and its ColumnNames constant have to be kept in
    ''' step.
    ''' </summary>
    Private fields As New MyFields()

    Public Sub New()

        ' Every statement this class builds (LoadAll, LoadByPrimaryKey, insert and delete) and
        ' every where condition registered by WhereClause reads the table name from QuerySource.
        ' Setting it in the constructor is what ties the whole class to InfoUAUconfiguracoes.
        Me.QuerySource = "InfoUAUconfiguracoes"
    End Sub

    ''' <summary>
    ''' Only delegates to the base to add a blank row. Unlike the overload that takes an Info
    ''' object, it sets no columns and runs no validation or key search, so the caller assigns the
    ''' columns, including the key, afterwards.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub

    ''' <summary>
    ''' Loads every row of the query source with no filter and no parameters. Parameters is passed
    ''' as Nothing rather than as an empty dictionary, and the Boolean result is whatever the base
    ''' LoadFromSql returns.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim Parameters As Collections.Specialized.ListDictionary = Nothing


        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, Parameters, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Loads the row whose key equals Remetente_IuauConf. The value goes into a ListDictionary
    ''' under the Remetente parameter, and the parameter declarations built from that dictionary
    ''' come first in the batch. Then comes SELECT * FROM [InfoUAUconfiguracoes] WHERE, and the key
    ''' condition from GetWherePrimaryKey is appended last.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Remetente_IuauConf As String) As Boolean

        Dim parameters As New Collections.Specialized.ListDictionary()
        Dim sqlWhere As String = ""
        parameters.Add(_InfoUAUconfiguracoes.Parameters.Remetente_IuauConf, Remetente_IuauConf)


        Dim sqlDeclaracoes As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' At this point sqlWhere is still empty, so the text ends with WHERE and a space and
        ' nothing after it. The condition assigned on the next step is joined on in the
        ' LoadFromSql call itself, so both places have to change together if the order is moved.
        sqlDeclaracoes &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlWhere


        sqlWhere = Me.GetWherePrimaryKey()

        ' The parameters dictionary carries the key value to LoadFromSql together with the text,
        ' and the method returns the base's Boolean unchanged.
        Return MyBase.LoadFromSql(sqlDeclaracoes & sqlWhere, parameters, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Returns an InfoUAUconfiguracoesColumnNames object for COM callers. A Static local inside an
    ''' instance method lives per entity instance, so each entity creates its object on the first
    ''' call and returns that same object afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As InfoUAUconfiguracoesColumnNames

        Static objColumnNames As InfoUAUconfiguracoesColumnNames
        If objColumnNames Is Nothing Then
            objColumnNames = New InfoUAUconfiguracoesColumnNames()
        End If
        Return objColumnNames
    End Function

    ''' <summary>
    ''' The typed column accessors all follow one pattern: the getter reads through GetField and
    ''' GetString, and the setter writes through GetField and SetString, both passing the cached
    ''' slot from fields and the column name. The s_ setters, AddNew and GetInfoData all go through
    ''' these properties.
    ''' </summary>
    Public Overridable Property Remetente_IuauConf() As System.String
        Get
            Return Me.GetString(Me.GetField(fields.Remetente_IuauConf, "Remetente_IuauConf"))
        End Get
        Set(value As System.String)
            Me.SetString(Me.GetField(fields.Remetente_IuauConf, "Remetente_IuauConf"), value)
        End Set
    End Property
    Public Overridable Property Operador_IUAUConf() As System.String
        Get
            Return Me.GetString(Me.GetField(fields.Operador_IUAUConf, "Operador_IUAUConf"))
        End Get
        Set(value As System.String)
            Me.SetString(Me.GetField(fields.Operador_IUAUConf, "Operador_IUAUConf"), value)
        End Set
    End Property
    Public Overridable Property ServidorSmtp_IUAUConf() As System.String
        Get
            Return Me.GetString(Me.GetField(fields.ServidorSmtp_IUAUConf, "ServidorSmtp_IUAUConf"))
        End Get
        Set(value As System.String)
            Me.SetString(Me.GetField(fields.ServidorSmtp_IUAUConf, "ServidorSmtp_IUAUConf"), value)
        End Set
    End Property
    Public Overridable Property UsuarioSMTP_IUAUConf() As System.String
        Get
            Return Me.GetString(Me.GetField(fields.UsuarioSMTP_IUAUConf, "UsuarioSMTP_IUAUConf"))
        End Get
        Set(value As System.String)
            Me.SetString(Me.GetField(fields.UsuarioSMTP_IUAUConf, "UsuarioSMTP_IUAUConf"), value)
        End Set
    End Property
    Public Overridable Property SenhaSMTP_IUAUConf() As System.String
        Get
            Return Me.GetString(Me.GetField(fields.SenhaSMTP_IUAUConf, "SenhaSMTP_IUAUConf"))
        End Get
        Set(value As System.String)
            Me.SetString(Me.GetField(fields.SenhaSMTP_IUAUConf, "SenhaSMTP_IUAUConf"), value)
        End Set
    End Property
    Public Overridable Property PortaSMTP_IUAUConf() As System.String
        Get
            Return Me.GetString(Me.GetField(fields.PortaSMTP_IUAUConf, "PortaSMTP_IUAUConf"))
        End Get
        Set(value As System.String)
            Me.SetString(Me.GetField(fields.PortaSMTP_IUAUConf, "PortaSMTP_IUAUConf"), value)
        End Set
    End Property
    Public Overridable Property IPProxy_IUAUConf() As System.String
        Get
            Return Me.GetString(Me.GetField(fields.IPProxy_IUAUConf, "IPProxy_IUAUConf"))
        End Get
        Set(value As System.String)
            Me.SetString(Me.GetField(fields.IPProxy_IUAUConf, "IPProxy_IUAUConf"), value)
        End Set
    End Property
    Public Overridable Property PortaProxy_IUAUConf() As System.String
        Get
            Return Me.GetString(Me.GetField(fields.PortaProxy_IUAUConf, "PortaProxy_IUAUConf"))
        End Get
        Set(value As System.String)
            Me.SetString(Me.GetField(fields.PortaProxy_IUAUConf, "PortaProxy_IUAUConf"), value)
        End Set
    End Property
    Public Overridable Property UsuarioProxy_IUAUConf() As System.String
        Get
            Return Me.GetString(Me.GetField(fields.UsuarioProxy_IUAUConf, "UsuarioProxy_IUAUConf"))
        End Get
        Set(value As System.String)
            Me.SetString(Me.GetField(fields.UsuarioProxy_IUAUConf, "UsuarioProxy_IUAUConf"), value)
        End Set
    End Property
    Public Overridable Property SenhaProxy_IUAUConf() As System.String
        Get
            Return Me.GetString(Me.GetField(fields.SenhaProxy_IUAUConf, "SenhaProxy_IUAUConf"))
        End Get
        Set(value As System.String)
            Me.SetString(Me.GetField(fields.SenhaProxy_IUAUConf, "SenhaProxy_IUAUConf"), value)
        End Set
    End Property
    Public Overridable Property OperadoraSMS_IUAUConf() As System.String
        Get
            Return Me.GetString(Me.GetField(fields.OperadoraSMS_IUAUConf, "OperadoraSMS_IUAUConf"))
        End Get
        Set(value As System.String)
            Me.SetString(Me.GetField(fields.OperadoraSMS_IUAUConf, "OperadoraSMS_IUAUConf"), value)
        End Set
    End Property
    Public Overridable Property UsuarioTWW_IUAUConf() As System.String
        Get
            Return Me.GetString(Me.GetField(fields.UsuarioTWW_IUAUConf, "UsuarioTWW_IUAUConf"))
        End Get
        Set(value As System.String)
            Me.SetString(Me.GetField(fields.UsuarioTWW_IUAUConf, "UsuarioTWW_IUAUConf"), value)
        End Set
    End Property
    Public Overridable Property SenhaTWW_IUAUConf() As System.String
        Get
            Return Me.GetString(Me.GetField(fields.SenhaTWW_IUAUConf, "SenhaTWW_IUAUConf"))
        End Get
        Set(value As System.String)
            Me.SetString(Me.GetField(fields.SenhaTWW_IUAUConf, "SenhaTWW_IUAUConf"), value)
        End Set
    End Property
    ''' <summary>
    ''' This is the only Boolean column. It uses GetBoolean and SetBoolean, and it is the column
    ''' that AddNew and GetInfoData copy without first testing for null.
    ''' </summary>
    Public Overridable Property UsarSSL_IUAUConf() As System.Boolean
        Get
            Return Me.GetBoolean(Me.GetField(fields.UsarSSL_IUAUConf, "UsarSSL_IUAUConf"))
        End Get
        Set(value As System.Boolean)
            Me.SetBoolean(Me.GetField(fields.UsarSSL_IUAUConf, "UsarSSL_IUAUConf"), value)
        End Set
    End Property
    Public Overridable Property TelefoneVirtual_IUAUConf() As System.String
        Get
            Return Me.GetString(Me.GetField(fields.TelefoneVirtual_IUAUConf, "TelefoneVirtual_IUAUConf"))
        End Get
        Set(value As System.String)
            Me.SetString(Me.GetField(fields.TelefoneVirtual_IUAUConf, "TelefoneVirtual_IUAUConf"), value)
        End Set
    End Property

    ''' <summary>
    ''' String view of the column that folds null into the empty string in both directions: a null
    ''' column reads as String.Empty, and assigning String.Empty sets the column to null. For
    ''' example, assigning an empty string stores null and reading it back gives an empty string.
    ''' Assigning abc goes through SetStringAsString and then the typed Remetente_IuauConf setter,
    ''' so an override of that property also applies here. An empty string therefore cannot be
    ''' stored as a value through this property.
    ''' </summary>
    Public Overridable Property s_Remetente_IuauConf() As String

        Get
            ' The null test names the column through the ColumnNames constant, while the value
            ' read uses the fields slot and a literal. Both spell the same column.
            If Me.IsColumnNull(_InfoUAUconfiguracoes.ColumnNames.Remetente_IuauConf) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.Remetente_IuauConf, "Remetente_IuauConf"))
            End If
        End Get

        Set(value As String)
            ' In Visual Basic a Nothing string compares equal to String.Empty under =, so
            ' assigning Nothing also takes the null branch.
            If String.Empty = value Then
                Me.SetColumnNull(_InfoUAUconfiguracoes.ColumnNames.Remetente_IuauConf)
            Else
                Me.Remetente_IuauConf = Me.SetStringAsString(value)
            End If

        End Set
    End Property
    Public Overridable Property s_Operador_IUAUConf() As String

        Get
            If Me.IsColumnNull(_InfoUAUconfiguracoes.ColumnNames.Operador_IUAUConf) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.Operador_IUAUConf, "Operador_IUAUConf"))
            End If
        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_InfoUAUconfiguracoes.ColumnNames.Operador_IUAUConf)
            Else
                Me.Operador_IUAUConf = Me.SetStringAsString(value)
            End If

        End Set
    End Property
    Public Overridable Property s_ServidorSmtp_IUAUConf() As String

        Get
            If Me.IsColumnNull(_InfoUAUconfiguracoes.ColumnNames.ServidorSmtp_IUAUConf) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.ServidorSmtp_IUAUConf, "ServidorSmtp_IUAUConf"))
            End If
        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_InfoUAUconfiguracoes.ColumnNames.ServidorSmtp_IUAUConf)
            Else
                Me.ServidorSmtp_IUAUConf = Me.SetStringAsString(value)
            End If

        End Set
    End Property
    Public Overridable Property s_UsuarioSMTP_IUAUConf() As String

        Get
            If Me.IsColumnNull(_InfoUAUconfiguracoes.ColumnNames.UsuarioSMTP_IUAUConf) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.UsuarioSMTP_IUAUConf, "UsuarioSMTP_IUAUConf"))
            End If
        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_InfoUAUconfiguracoes.ColumnNames.UsuarioSMTP_IUAUConf)
            Else
                Me.UsuarioSMTP_IUAUConf = Me.SetStringAsString(value)
            End If

        End Set
    End Property
    Public Overridable Property s_SenhaSMTP_IUAUConf() As String

        Get
            If Me.IsColumnNull(_InfoUAUconfiguracoes.ColumnNames.SenhaSMTP_IUAUConf) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.SenhaSMTP_IUAUConf, "SenhaSMTP_IUAUConf"))
            End If
        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_InfoUAUconfiguracoes.ColumnNames.SenhaSMTP_IUAUConf)
            Else
                Me.SenhaSMTP_IUAUConf = Me.SetStringAsString(value)
            End If

        End Set
    End Property
    Public Overridable Property s_PortaSMTP_IUAUConf() As String

        Get
            If Me.IsColumnNull(_InfoUAUconfiguracoes.ColumnNames.PortaSMTP_IUAUConf) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.PortaSMTP_IUAUConf, "PortaSMTP_IUAUConf"))
            End If
        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_InfoUAUconfiguracoes.ColumnNames.PortaSMTP_IUAUConf)
            Else
                Me.PortaSMTP_IUAUConf = Me.SetStringAsString(value)
            End If

        End Set
    End Property
    Public Overridable Property s_IPProxy_IUAUConf() As String

        Get
            If Me.IsColumnNull(_InfoUAUconfiguracoes.ColumnNames.IPProxy_IUAUConf) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.IPProxy_IUAUConf, "IPProxy_IUAUConf"))
            End If
        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_InfoUAUconfiguracoes.ColumnNames.IPProxy_IUAUConf)
            Else
                Me.IPProxy_IUAUConf = Me.SetStringAsString(value)
            End If

        End Set
    End Property
    Public Overridable Property s_PortaProxy_IUAUConf() As String

        Get
            If Me.IsColumnNull(_InfoUAUconfiguracoes.ColumnNames.PortaProxy_IUAUConf) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.PortaProxy_IUAUConf, "PortaProxy_IUAUConf"))
            End If
        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_InfoUAUconfiguracoes.ColumnNames.PortaProxy_IUAUConf)
            Else
                Me.PortaProxy_IUAUConf = Me.SetStringAsString(value)
            End If

        End Set
    End Property
    Public Overridable Property s_UsuarioProxy_IUAUConf() As String

        Get
            If Me.IsColumnNull(_InfoUAUconfiguracoes.ColumnNames.UsuarioProxy_IUAUConf) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.UsuarioProxy_IUAUConf, "UsuarioProxy_IUAUConf"))
            End If
        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_InfoUAUconfiguracoes.ColumnNames.UsuarioProxy_IUAUConf)
            Else
                Me.UsuarioProxy_IUAUConf = Me.SetStringAsString(value)
            End If

        End Set
    End Property
    Public Overridable Property s_SenhaProxy_IUAUConf() As String

        Get
            If Me.IsColumnNull(_InfoUAUconfiguracoes.ColumnNames.SenhaProxy_IUAUConf) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.SenhaProxy_IUAUConf, "SenhaProxy_IUAUConf"))
            End If
        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_InfoUAUconfiguracoes.ColumnNames.SenhaProxy_IUAUConf)
            Else
                Me.SenhaProxy_IUAUConf = Me.SetStringAsString(value)
            End If

        End Set
    End Property
    Public Overridable Property s_OperadoraSMS_IUAUConf() As String

        Get
            If Me.IsColumnNull(_InfoUAUconfiguracoes.ColumnNames.OperadoraSMS_IUAUConf) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.OperadoraSMS_IUAUConf, "OperadoraSMS_IUAUConf"))
            End If
        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_InfoUAUconfiguracoes.ColumnNames.OperadoraSMS_IUAUConf)
            Else
                Me.OperadoraSMS_IUAUConf = Me.SetStringAsString(value)
            End If

        End Set
    End Property
    Public Overridable Property s_UsuarioTWW_IUAUConf() As String

        Get
            If Me.IsColumnNull(_InfoUAUconfiguracoes.ColumnNames.UsuarioTWW_IUAUConf) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.UsuarioTWW_IUAUConf, "UsuarioTWW_IUAUConf"))
            End If
        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_InfoUAUconfiguracoes.ColumnNames.UsuarioTWW_IUAUConf)
            Else
                Me.UsuarioTWW_IUAUConf = Me.SetStringAsString(value)
            End If

        End Set
    End Property
    Public Overridable Property s_SenhaTWW_IUAUConf() As String

        Get
            If Me.IsColumnNull(_InfoUAUconfiguracoes.ColumnNames.SenhaTWW_IUAUConf) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.SenhaTWW_IUAUConf, "SenhaTWW_IUAUConf"))
            End If
        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_InfoUAUconfiguracoes.ColumnNames.SenhaTWW_IUAUConf)
            Else
                Me.SenhaTWW_IUAUConf = Me.SetStringAsString(value)
            End If

        End Set
    End Property
    ''' <summary>
    ''' Uses the same null and empty folding as the string accessors. The non-empty path converts
    ''' text through GetBooleanAsString and SetBooleanAsString and writes through the Boolean
    ''' UsarSSL_IUAUConf property, so SetBooleanAsString decides which text counts as true or false.
    ''' </summary>
    Public Overridable Property s_UsarSSL_IUAUConf() As String

        Get
            If Me.IsColumnNull(_InfoUAUconfiguracoes.ColumnNames.UsarSSL_IUAUConf) Then
                Return String.Empty
            Else
                Return Me.GetBooleanAsString(Me.GetField(fields.UsarSSL_IUAUConf, "UsarSSL_IUAUConf"))
            End If
        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_InfoUAUconfiguracoes.ColumnNames.UsarSSL_IUAUConf)
            Else
                Me.UsarSSL_IUAUConf = Me.SetBooleanAsString(value)
            End If

        End Set
    End Property
    Public Overridable Property s_TelefoneVirtual_IUAUConf() As String

        Get
            If Me.IsColumnNull(_InfoUAUconfiguracoes.ColumnNames.TelefoneVirtual_IUAUConf) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.TelefoneVirtual_IUAUConf, "TelefoneVirtual_IUAUConf"))
            End If
        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_InfoUAUconfiguracoes.ColumnNames.TelefoneVirtual_IUAUConf)
            Else
                Me.TelefoneVirtual_IUAUConf = Me.SetStringAsString(value)
            End If

        End Set
    End Property
    ''' <summary>
    ''' Created on first access and kept in _whereClause for the life of the entity. Conditions
    ''' added through Where therefore build up on this entity's Query across calls until
    ''' WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New _InfoUAUconfiguracoes.WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property
    ''' <summary>
    ''' Uses the same lazy caching as Where. AggregateClauseReset on the returned object clears both
    ''' its cached parameters and the base Query's aggregate list.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New _InfoUAUconfiguracoes.AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property


    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        ' Each call gets a new CommandClass. With adCmdText, ADO treats the built string as SQL
        ' text rather than as a table or procedure name.
        Dim cmd As Command = New CommandClass()
        Dim sql As New Text.StringBuilder()
        Dim strParameters As New Text.StringBuilder
        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)
        For Each p As UAUADODB.Parameter In cmd.Parameters
            ' Both builders keep a trailing comma, which the ToString(0, Length - 1) calls below
            ' cut off. CreateParameters always appends fifteen parameters, so neither builder is
            ' empty when it is trimmed.
            sql.Append("[" + p.Name.Replace("@", "") + "],")
            strParameters.Append("?,")
        Next

        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ",
            Me.QuerySource, sql.ToString(0, sql.Length - 1), strParameters.ToString(0, strParameters.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' Carries the same fifteen parameters as the insert. The SQL text comes from the base
    ''' GetSQLUpdate, which receives the parameters collection, so CreateParameters runs before the
    ''' text is built.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command


        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Only the key parameter is appended, so the delete command binds just Remetente_IuauConf. The
    ''' declaration text built from the command comes first, and the DELETE with the
    ''' GetWherePrimaryKey condition is appended after it.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim sql As New Text.StringBuilder()

        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Uses the same Remetente parameter factory as LoadByPrimaryKey, so the key's type and
        ' size are the same for load and delete.
        cmd.Parameters.Append(_InfoUAUconfiguracoes.Parameters.Remetente_IuauConf)

        ' The declarations are generated from the command's parameters, which is why the key
        ' parameter is appended before this line and the DELETE text is added afterwards with &=.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "]" + " WHERE " + Me.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' Appends one parameter per column, key first. Insert and update share this list, so adding,
    ''' removing or reordering a column here changes the INSERT column list and its ? positions at
    ''' once. Each Append takes a fresh parameter from the Parameters factory properties.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(_InfoUAUconfiguracoes.Parameters.Remetente_IuauConf)
        cmd.Parameters.Append(_InfoUAUconfiguracoes.Parameters.Operador_IUAUConf)
        cmd.Parameters.Append(_InfoUAUconfiguracoes.Parameters.ServidorSmtp_IUAUConf)
        cmd.Parameters.Append(_InfoUAUconfiguracoes.Parameters.UsuarioSMTP_IUAUConf)
        cmd.Parameters.Append(_InfoUAUconfiguracoes.Parameters.SenhaSMTP_IUAUConf)
        cmd.Parameters.Append(_InfoUAUconfiguracoes.Parameters.PortaSMTP_IUAUConf)
        cmd.Parameters.Append(_InfoUAUconfiguracoes.Parameters.IPProxy_IUAUConf)
        cmd.Parameters.Append(_InfoUAUconfiguracoes.Parameters.PortaProxy_IUAUConf)
        cmd.Parameters.Append(_InfoUAUconfiguracoes.Parameters.UsuarioProxy_IUAUConf)
        cmd.Parameters.Append(_InfoUAUconfiguracoes.Parameters.SenhaProxy_IUAUConf)
        cmd.Parameters.Append(_InfoUAUconfiguracoes.Parameters.OperadoraSMS_IUAUConf)
        cmd.Parameters.Append(_InfoUAUconfiguracoes.Parameters.UsuarioTWW_IUAUConf)
        cmd.Parameters.Append(_InfoUAUconfiguracoes.Parameters.SenhaTWW_IUAUConf)
        cmd.Parameters.Append(_InfoUAUconfiguracoes.Parameters.UsarSSL_IUAUConf)
        cmd.Parameters.Append(_InfoUAUconfiguracoes.Parameters.TelefoneVirtual_IUAUConf)

    End Sub


    ''' <summary>
    ''' The key is the single column Remetente_IuauConf. LoadByPrimaryKey and GetDeleteCommand add
    ''' only the Remetente parameter, so changing this list would also require changing those
    ''' parameter lists.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Return New String() {"Remetente_IuauConf"}


    End Function

    ''' <summary>
    ''' Moves the current row to a position by rewinding and stepping forward, clamping out-of-range
    ''' values as the inline notes describe.
    ''' </summary>
    Public Sub Item(Index As Integer)


        ' Index is zero-based. An index at or past RowCount rewinds and then calls MoveNext
        ' RowCount - 1 times; for 3 rows and Index 5 that is 2 moves from the first row. Index
        ' 0 or below only rewinds, and Index 2 rewinds and moves twice.
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' With RowCount 0, Index 0 or above is at or past RowCount, and the loop bound 0 To -2
            ' runs no times, so an empty recordset is only rewound.
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
            Return
        End If
        ' Index 0 reaches this test only when rows exist. A negative Index reaches it even with no
        ' rows, and in both cases the method just rewinds.
        If Index <= 0 Then
            Me.Rewind()
            Return
        End If

        ' For 1 <= Index < RowCount the loop runs Index times from the first row, so Index 1 lands
        ' on the second row.
        Me.Rewind()
        For i = 0 To Index - 1
            Me.MoveNext()
        Next


    End Sub

    ''' <summary>
    ''' Shadows hides any base members with these names, so Where, Aggregate and Joins cache their
    ''' builders in these fields. All three start as Nothing and are filled on first access.
    ''' </summary>
    Private Shadows _whereClause As WhereClause = Nothing
    Private Shadows _aggregateClause As AggregateClause = Nothing
    Private Shadows _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' The first call creates the proxy and hands it to the base Query through SetJoins. Later
    ''' calls return the same object, so registration happens once per entity and joins added
    ''' through any reference land in the same list.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy

                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Runs the not-null checks before Insert, Alter and AddNew touch any data. The catch rethrows
    ''' with a bare Throw, which keeps the original exception and its stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objInfoUAUconfiguracoesInfo As InfoUAUconfiguracoesInfo)

        Try


            Me.ValidaDadosNotNull(objInfoUAUconfiguracoesInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal Remetente_IuauConf As String)

    End Sub

    ''' <summary>
    ''' Collects the names of required columns that are Nothing into a comma-terminated list and
    ''' throws ExceptionValoresInvalidos with that list as the second argument. Only
    ''' Remetente_IuauConf is checked. If it is Nothing the list becomes Remetente_IuauConf, with a
    ''' trailing comma and the exception is thrown. An empty string passes because the test is Is
    ''' Nothing.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objInfoUAUconfiguracoesInfo As InfoUAUconfiguracoesInfo)

        Dim strError As String = ""

        Try


            ' A new required column would be added as another test of this form, so all missing
            ' columns are reported together in one exception.
            If objInfoUAUconfiguracoesInfo.Remetente_IuauConf Is Nothing Then

                strError &= "Remetente_IuauConf,"
            End If


            If strError <> "" Then
                ' The first argument is an empty string, and the collected column list, trailing
                ' comma included, goes in the second.
                Throw New ExceptionValoresInvalidos("", strError)
            End If


        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Overloads Sub AddNew(ByVal objInfoUAUconfiguracoesInfo As InfoUAUconfiguracoesInfo)

        Try
            Me.ValidaDados(objInfoUAUconfiguracoesInfo)

            ' Acts as insert-or-update on the loaded recordset. If rows are loaded,
            ' FindByPrimaryKey looks for the Info's key; at EOF nothing matched and a new row is
            ' added, otherwise the found row stays current and is overwritten below. With no rows
            ' loaded, a new row is always added without searching.
            If Me.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objInfoUAUconfiguracoesInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' The key is copied with no null check because ValidaDados has already thrown if it
            ' was Nothing.
            Me.Remetente_IuauConf = objInfoUAUconfiguracoesInfo.Remetente_IuauConf

            ' Each nullable column mirrors the Info's null flag. A null column on the Info sets
            ' this row's column to null; otherwise the value is copied through the typed property.
            ' The name comes from the Info's own ColumnNames() and is used on both objects, so the
            ' two classes have to agree on column names.
            If objInfoUAUconfiguracoesInfo.IsColumnNull(objInfoUAUconfiguracoesInfo.ColumnNames().Operador_IUAUConf) Then
                Me.SetColumnNull(objInfoUAUconfiguracoesInfo.ColumnNames().Operador_IUAUConf)
            Else
                Me.Operador_IUAUConf = objInfoUAUconfiguracoesInfo.Operador_IUAUConf
            End If

            If objInfoUAUconfiguracoesInfo.IsColumnNull(objInfoUAUconfiguracoesInfo.ColumnNames().ServidorSmtp_IUAUConf) Then
                Me.SetColumnNull(objInfoUAUconfiguracoesInfo.ColumnNames().ServidorSmtp_IUAUConf)
            Else
                Me.ServidorSmtp_IUAUConf = objInfoUAUconfiguracoesInfo.ServidorSmtp_IUAUConf
            End If

            If objInfoUAUconfiguracoesInfo.IsColumnNull(objInfoUAUconfiguracoesInfo.ColumnNames().UsuarioSMTP_IUAUConf) Then
                Me.SetColumnNull(objInfoUAUconfiguracoesInfo.ColumnNames().UsuarioSMTP_IUAUConf)
            Else
                Me.UsuarioSMTP_IUAUConf = objInfoUAUconfiguracoesInfo.UsuarioSMTP_IUAUConf
            End If

            If objInfoUAUconfiguracoesInfo.IsColumnNull(objInfoUAUconfiguracoesInfo.ColumnNames().SenhaSMTP_IUAUConf) Then
                Me.SetColumnNull(objInfoUAUconfiguracoesInfo.ColumnNames().SenhaSMTP_IUAUConf)
            Else
                Me.SenhaSMTP_IUAUConf = objInfoUAUconfiguracoesInfo.SenhaSMTP_IUAUConf
            End If

            If objInfoUAUconfiguracoesInfo.IsColumnNull(objInfoUAUconfiguracoesInfo.ColumnNames().PortaSMTP_IUAUConf) Then
                Me.SetColumnNull(objInfoUAUconfiguracoesInfo.ColumnNames().PortaSMTP_IUAUConf)
            Else
                Me.PortaSMTP_IUAUConf = objInfoUAUconfiguracoesInfo.PortaSMTP_IUAUConf
            End If

            If objInfoUAUconfiguracoesInfo.IsColumnNull(objInfoUAUconfiguracoesInfo.ColumnNames().IPProxy_IUAUConf) Then
                Me.SetColumnNull(objInfoUAUconfiguracoesInfo.ColumnNames().IPProxy_IUAUConf)
            Else
                Me.IPProxy_IUAUConf = objInfoUAUconfiguracoesInfo.IPProxy_IUAUConf
            End If

            If objInfoUAUconfiguracoesInfo.IsColumnNull(objInfoUAUconfiguracoesInfo.ColumnNames().PortaProxy_IUAUConf) Then
                Me.SetColumnNull(objInfoUAUconfiguracoesInfo.ColumnNames().PortaProxy_IUAUConf)
            Else
                Me.PortaProxy_IUAUConf = objInfoUAUconfiguracoesInfo.PortaProxy_IUAUConf
            End If

            If objInfoUAUconfiguracoesInfo.IsColumnNull(objInfoUAUconfiguracoesInfo.ColumnNames().UsuarioProxy_IUAUConf) Then
                Me.SetColumnNull(objInfoUAUconfiguracoesInfo.ColumnNames().UsuarioProxy_IUAUConf)
            Else
                Me.UsuarioProxy_IUAUConf = objInfoUAUconfiguracoesInfo.UsuarioProxy_IUAUConf
            End If

            If objInfoUAUconfiguracoesInfo.IsColumnNull(objInfoUAUconfiguracoesInfo.ColumnNames().SenhaProxy_IUAUConf) Then
                Me.SetColumnNull(objInfoUAUconfiguracoesInfo.ColumnNames().SenhaProxy_IUAUConf)
            Else
                Me.SenhaProxy_IUAUConf = objInfoUAUconfiguracoesInfo.SenhaProxy_IUAUConf
            End If

            If objInfoUAUconfiguracoesInfo.IsColumnNull(objInfoUAUconfiguracoesInfo.ColumnNames().OperadoraSMS_IUAUConf) Then
                Me.SetColumnNull(objInfoUAUconfiguracoesInfo.ColumnNames().OperadoraSMS_IUAUConf)
            Else
                Me.OperadoraSMS_IUAUConf = objInfoUAUconfiguracoesInfo.OperadoraSMS_IUAUConf
            End If

            If objInfoUAUconfiguracoesInfo.IsColumnNull(objInfoUAUconfiguracoesInfo.ColumnNames().UsuarioTWW_IUAUConf) Then
                Me.SetColumnNull(objInfoUAUconfiguracoesInfo.ColumnNames().UsuarioTWW_IUAUConf)
            Else
                Me.UsuarioTWW_IUAUConf = objInfoUAUconfiguracoesInfo.UsuarioTWW_IUAUConf
            End If

            If objInfoUAUconfiguracoesInfo.IsColumnNull(objInfoUAUconfiguracoesInfo.ColumnNames().SenhaTWW_IUAUConf) Then
                Me.SetColumnNull(objInfoUAUconfiguracoesInfo.ColumnNames().SenhaTWW_IUAUConf)
            Else
                Me.SenhaTWW_IUAUConf = objInfoUAUconfiguracoesInfo.SenhaTWW_IUAUConf
            End If

            ' UsarSSL_IUAUConf is copied as a plain Boolean with no null test, so the row always
            ' receives the Info's Boolean value, even if that column is null on the Info.
            Me.UsarSSL_IUAUConf = objInfoUAUconfiguracoesInfo.UsarSSL_IUAUConf

            If objInfoUAUconfiguracoesInfo.IsColumnNull(objInfoUAUconfiguracoesInfo.ColumnNames().TelefoneVirtual_IUAUConf) Then
                Me.SetColumnNull(objInfoUAUconfiguracoesInfo.ColumnNames().TelefoneVirtual_IUAUConf)
            Else
                Me.TelefoneVirtual_IUAUConf = objInfoUAUconfiguracoesInfo.TelefoneVirtual_IUAUConf
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates the Info and then lets the base Insert write it. Unlike Delete, this method does
    ''' not itself touch the local recordset.
    ''' </summary>
    Public Sub Insert(ByVal objInfoUAUconfiguracoesInfo As InfoUAUconfiguracoesInfo)

        Try
            Me.ValidaDados(objInfoUAUconfiguracoesInfo)

            MyBase.Insert(objInfoUAUconfiguracoesInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Follows the same validate-then-delegate pattern as Insert and hands the whole Info to the
    ''' base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objInfoUAUconfiguracoesInfo As InfoUAUconfiguracoesInfo)

        Try
            Me.ValidaDados(objInfoUAUconfiguracoesInfo)

            MyBase.Alter(objInfoUAUconfiguracoesInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds an Info that carries only the key and passes it to the Info overload, so both delete
    ''' paths end in the same base call and the same local row removal.
    ''' </summary>
    Public Sub Delete(ByVal Remetente_IuauConf As String)

        Try
            Me.ValidaDELETE(Remetente_IuauConf)

            Dim objInfoUAUconfiguracoesInfo As New InfoUAUconfiguracoesInfo()

            objInfoUAUconfiguracoesInfo.Remetente_IuauConf = Remetente_IuauConf

            Me.Delete(objInfoUAUconfiguracoesInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes through the base first, then removes the matching row from the local recordset if
    ''' any rows are loaded. When the key is not found locally, the recordset is only restored to
    ''' its saved position and filter.
    ''' </summary>
    Public Sub Delete(ByVal objInfoUAUconfiguracoesInfo As InfoUAUconfiguracoesInfo)

        Dim oInfoUAUconfiguracoes As New InfoUAUconfiguracoes

        Try
            Me.ValidaDELETE(objInfoUAUconfiguracoesInfo.Remetente_IuauConf)

            MyBase.Delete(objInfoUAUconfiguracoesInfo)

            ' This block is skipped when no rows are loaded, since there is no local row to
            ' remove.
            If Me.RowCount <> 0 Then
                ' Runs before FindByPrimaryKey, which moves the cursor. RestaurarPosicaoFiltro
                ' below then puts the saved position and filter back, so the caller's current row
                ' and filter survive the delete.
                Me.ArmazenarPosicaoEFiltro()
                Dim obj As New InfoUAUconfiguracoesInfo()
                obj.Remetente_IuauConf = objInfoUAUconfiguracoesInfo.Remetente_IuauConf
                ' The search uses a new Info that holds only the key, so other column values on
                ' the caller's Info play no part in finding the local row.
                MyBase.FindByPrimaryKey(obj)
                If Not Me.DefaultView.EOF Then
                    ' Deletes only the current row and accepts the change for that row alone, so
                    ' other pending edits in the recordset are left as they were.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If


        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies the current row into a new Info. The key and UsarSSL_IUAUConf are always copied;
    ''' every other column is copied only when it is not null, so null columns keep whatever value a
    ''' new Info starts with.
    ''' </summary>
    Public Function GetInfoData() As InfoUAUconfiguracoesInfo

        Dim objInfoUAUconfiguracoesInfo As New InfoUAUconfiguracoesInfo

        ' This is false when the view is at BOF or EOF, where there is no current row. In that
        ' case a blank Info object is returned.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            objInfoUAUconfiguracoesInfo.Remetente_IuauConf = Me.Remetente_IuauConf

            ' These IsColumnNull calls take literal strings rather than ColumnNames constants.
            ' They spell the same names, so a rename has to change both.
            If Not Me.IsColumnNull("Operador_IUAUConf") Then
                objInfoUAUconfiguracoesInfo.Operador_IUAUConf = Me.Operador_IUAUConf
            End If

            If Not Me.IsColumnNull("ServidorSmtp_IUAUConf") Then
                objInfoUAUconfiguracoesInfo.ServidorSmtp_IUAUConf = Me.ServidorSmtp_IUAUConf
            End If

            If Not Me.IsColumnNull("UsuarioSMTP_IUAUConf") Then
                objInfoUAUconfiguracoesInfo.UsuarioSMTP_IUAUConf = Me.UsuarioSMTP_IUAUConf
            End If

            If Not Me.IsColumnNull("SenhaSMTP_IUAUConf") Then
                objInfoUAUconfiguracoesInfo.SenhaSMTP_IUAUConf = Me.SenhaSMTP_IUAUConf
            End If

            If Not Me.IsColumnNull("PortaSMTP_IUAUConf") Then
                objInfoUAUconfiguracoesInfo.PortaSMTP_IUAUConf = Me.PortaSMTP_IUAUConf
            End If

            If Not Me.IsColumnNull("IPProxy_IUAUConf") Then
                objInfoUAUconfiguracoesInfo.IPProxy_IUAUConf = Me.IPProxy_IUAUConf
            End If

            If Not Me.IsColumnNull("PortaProxy_IUAUConf") Then
                objInfoUAUconfiguracoesInfo.PortaProxy_IUAUConf = Me.PortaProxy_IUAUConf
            End If

            If Not Me.IsColumnNull("UsuarioProxy_IUAUConf") Then
                objInfoUAUconfiguracoesInfo.UsuarioProxy_IUAUConf = Me.UsuarioProxy_IUAUConf
            End If

            If Not Me.IsColumnNull("SenhaProxy_IUAUConf") Then
                objInfoUAUconfiguracoesInfo.SenhaProxy_IUAUConf = Me.SenhaProxy_IUAUConf
            End If

            If Not Me.IsColumnNull("OperadoraSMS_IUAUConf") Then
                objInfoUAUconfiguracoesInfo.OperadoraSMS_IUAUConf = Me.OperadoraSMS_IUAUConf
            End If

            If Not Me.IsColumnNull("UsuarioTWW_IUAUConf") Then
                objInfoUAUconfiguracoesInfo.UsuarioTWW_IUAUConf = Me.UsuarioTWW_IUAUConf
            End If

            If Not Me.IsColumnNull("SenhaTWW_IUAUConf") Then
                objInfoUAUconfiguracoesInfo.SenhaTWW_IUAUConf = Me.SenhaTWW_IUAUConf
            End If

            ' Copied without a null test, as in AddNew. A null UsarSSL column is read through
            ' GetBoolean, and the base decides what that returns for null.
            objInfoUAUconfiguracoesInfo.UsarSSL_IUAUConf = Me.UsarSSL_IUAUConf()

            If Not Me.IsColumnNull("TelefoneVirtual_IUAUConf") Then
                objInfoUAUconfiguracoesInfo.TelefoneVirtual_IUAUConf = Me.TelefoneVirtual_IUAUConf
            End If

        End If

        Return objInfoUAUconfiguracoesInfo

    End Function

#Region "Parameters"
    ''' <summary>
    ''' Factory for the ADO parameter of every column. Each property calls CriaADODBAParameter on
    ''' every access, so each Append and each where, aggregate or join condition gets its own call.
    ''' The name, type and size given here are the ones used by insert, update, delete and every
    ''' query builder.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters
        Public Shared ReadOnly Property Remetente_IuauConf() As UAUADODB.Parameter
            Get
                ' The key parameter is VarChar of size 150. LoadByPrimaryKey, GetDeleteCommand and
                ' every Remetente condition take it from here.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Remetente_IuauConf", SqlDbType.VarChar, 150)
            End Get
        End Property
        Public Shared ReadOnly Property Operador_IUAUConf() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Operador_IUAUConf", SqlDbType.VarChar, 150)
            End Get
        End Property
        Public Shared ReadOnly Property ServidorSmtp_IUAUConf() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ServidorSmtp_IUAUConf", SqlDbType.VarChar, 150)
            End Get
        End Property
        Public Shared ReadOnly Property UsuarioSMTP_IUAUConf() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsuarioSMTP_IUAUConf", SqlDbType.VarChar, 150)
            End Get
        End Property
        Public Shared ReadOnly Property SenhaSMTP_IUAUConf() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@SenhaSMTP_IUAUConf", SqlDbType.VarChar, 150)
            End Get
        End Property
        Public Shared ReadOnly Property PortaSMTP_IUAUConf() As UAUADODB.Parameter
            Get
                ' PortaSMTP_IUAUConf is passed as VarChar of size 6, as text rather than as a
                ' number. PortaProxy_IUAUConf uses the same type and size.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PortaSMTP_IUAUConf", SqlDbType.VarChar, 6)
            End Get
        End Property
        Public Shared ReadOnly Property IPProxy_IUAUConf() As UAUADODB.Parameter
            Get
                ' IPProxy_IUAUConf has size 22, unlike the 150 used by most of the text columns.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@IPProxy_IUAUConf", SqlDbType.VarChar, 22)
            End Get
        End Property
        Public Shared ReadOnly Property PortaProxy_IUAUConf() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PortaProxy_IUAUConf", SqlDbType.VarChar, 6)
            End Get
        End Property
        Public Shared ReadOnly Property UsuarioProxy_IUAUConf() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsuarioProxy_IUAUConf", SqlDbType.VarChar, 150)
            End Get
        End Property
        Public Shared ReadOnly Property SenhaProxy_IUAUConf() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@SenhaProxy_IUAUConf", SqlDbType.VarChar, 150)
            End Get
        End Property
        Public Shared ReadOnly Property OperadoraSMS_IUAUConf() As UAUADODB.Parameter
            Get
                ' Sizes differ by column: 20 here, 100 for the two TWW columns and 50 for
                ' TelefoneVirtual_IUAUConf. A new column needs its own size rather than one copied
                ' from a neighbour.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@OperadoraSMS_IUAUConf", SqlDbType.VarChar, 20)
            End Get
        End Property
        Public Shared ReadOnly Property UsuarioTWW_IUAUConf() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsuarioTWW_IUAUConf", SqlDbType.VarChar, 100)
            End Get
        End Property
        Public Shared ReadOnly Property SenhaTWW_IUAUConf() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@SenhaTWW_IUAUConf", SqlDbType.VarChar, 100)
            End Get
        End Property
        Public Shared ReadOnly Property UsarSSL_IUAUConf() As UAUADODB.Parameter
            Get
                ' The Boolean column is passed as Bit with size 0, and it is the only parameter
                ' that is not VarChar.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsarSSL_IUAUConf", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property TelefoneVirtual_IUAUConf() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TelefoneVirtual_IUAUConf", SqlDbType.VarChar, 50)
            End Get
        End Property
    End Class
#End Region

#Region " ColumnNames "

    ''' <summary>
    ''' Instance-based copy of the ColumnNames constants, marked ComClass so COM clients can read
    ''' column names, since ColumnNames itself is ComVisible(False). Both lists have to be edited
    ''' together when a column changes.
    ''' </summary>
    <ComClass()>
    Public Class InfoUAUconfiguracoesColumnNames

        ''' <summary>
        ''' COM clients need a public parameterless constructor to create the class.
        ''' </summary>
        Public Sub New()
        End Sub

        Public ReadOnly Property Remetente_IuauConf() As String
            Get
                Return "Remetente_IuauConf"
            End Get
        End Property
        Public ReadOnly Property Operador_IUAUConf() As String
            Get
                Return "Operador_IUAUConf"
            End Get
        End Property
        Public ReadOnly Property ServidorSmtp_IUAUConf() As String
            Get
                Return "ServidorSmtp_IUAUConf"
            End Get
        End Property
        Public ReadOnly Property UsuarioSMTP_IUAUConf() As String
            Get
                Return "UsuarioSMTP_IUAUConf"
            End Get
        End Property
        Public ReadOnly Property SenhaSMTP_IUAUConf() As String
            Get
                Return "SenhaSMTP_IUAUConf"
            End Get
        End Property
        Public ReadOnly Property PortaSMTP_IUAUConf() As String
            Get
                Return "PortaSMTP_IUAUConf"
            End Get
        End Property
        Public ReadOnly Property IPProxy_IUAUConf() As String
            Get
                Return "IPProxy_IUAUConf"
            End Get
        End Property
        Public ReadOnly Property PortaProxy_IUAUConf() As String
            Get
                Return "PortaProxy_IUAUConf"
            End Get
        End Property
        Public ReadOnly Property UsuarioProxy_IUAUConf() As String
            Get
                Return "UsuarioProxy_IUAUConf"
            End Get
        End Property
        Public ReadOnly Property SenhaProxy_IUAUConf() As String
            Get
                Return "SenhaProxy_IUAUConf"
            End Get
        End Property
        Public ReadOnly Property OperadoraSMS_IUAUConf() As String
            Get
                Return "OperadoraSMS_IUAUConf"
            End Get
        End Property
        Public ReadOnly Property UsuarioTWW_IUAUConf() As String
            Get
                Return "UsuarioTWW_IUAUConf"
            End Get
        End Property
        Public ReadOnly Property SenhaTWW_IUAUConf() As String
            Get
                Return "SenhaTWW_IUAUConf"
            End Get
        End Property
        Public ReadOnly Property UsarSSL_IUAUConf() As String
            Get
                Return "UsarSSL_IUAUConf"
            End Get
        End Property
        Public ReadOnly Property TelefoneVirtual_IUAUConf() As String
            Get
                Return "TelefoneVirtual_IUAUConf"
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Compile-time column names used by the s_ accessors and by the WhereClause and
    ''' AggregateClause tear-offs. The strings match the names passed to GetField and the MyFields
    ''' property names.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames
        Public Const Remetente_IuauConf As String = "Remetente_IuauConf"
        Public Const Operador_IUAUConf As String = "Operador_IUAUConf"
        Public Const ServidorSmtp_IUAUConf As String = "ServidorSmtp_IUAUConf"
        Public Const UsuarioSMTP_IUAUConf As String = "UsuarioSMTP_IUAUConf"
        Public Const SenhaSMTP_IUAUConf As String = "SenhaSMTP_IUAUConf"
        Public Const PortaSMTP_IUAUConf As String = "PortaSMTP_IUAUConf"
        Public Const IPProxy_IUAUConf As String = "IPProxy_IUAUConf"
        Public Const PortaProxy_IUAUConf As String = "PortaProxy_IUAUConf"
        Public Const UsuarioProxy_IUAUConf As String = "UsuarioProxy_IUAUConf"
        Public Const SenhaProxy_IUAUConf As String = "SenhaProxy_IUAUConf"
        Public Const OperadoraSMS_IUAUConf As String = "OperadoraSMS_IUAUConf"
        Public Const UsuarioTWW_IUAUConf As String = "UsuarioTWW_IUAUConf"
        Public Const SenhaTWW_IUAUConf As String = "SenhaTWW_IUAUConf"
        Public Const UsarSSL_IUAUConf As String = "UsarSSL_IUAUConf"
        Public Const TelefoneVirtual_IUAUConf As String = "TelefoneVirtual_IUAUConf"
    End Class

    ''' <summary>
    ''' Holds the Field slots that the typed properties pass to GetField. It only stores and returns
    ''' them, and all fifteen start as Nothing.
    ''' </summary>
    Private Class MyFields

        Public Property Remetente_IuauConf() As UAUADODB.Field
            Get
                Return Me._Remetente_IuauConf
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Remetente_IuauConf = value
            End Set
        End Property

        Public Property Operador_IUAUConf() As UAUADODB.Field
            Get
                Return Me._Operador_IUAUConf
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Operador_IUAUConf = value
            End Set
        End Property

        Public Property ServidorSmtp_IUAUConf() As UAUADODB.Field
            Get
                Return Me._ServidorSmtp_IUAUConf
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._ServidorSmtp_IUAUConf = value
            End Set
        End Property

        Public Property UsuarioSMTP_IUAUConf() As UAUADODB.Field
            Get
                Return Me._UsuarioSMTP_IUAUConf
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._UsuarioSMTP_IUAUConf = value
            End Set
        End Property

        Public Property SenhaSMTP_IUAUConf() As UAUADODB.Field
            Get
                Return Me._SenhaSMTP_IUAUConf
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._SenhaSMTP_IUAUConf = value
            End Set
        End Property

        Public Property PortaSMTP_IUAUConf() As UAUADODB.Field
            Get
                Return Me._PortaSMTP_IUAUConf
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._PortaSMTP_IUAUConf = value
            End Set
        End Property

        Public Property IPProxy_IUAUConf() As UAUADODB.Field
            Get
                Return Me._IPProxy_IUAUConf
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._IPProxy_IUAUConf = value
            End Set
        End Property

        Public Property PortaProxy_IUAUConf() As UAUADODB.Field
            Get
                Return Me._PortaProxy_IUAUConf
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._PortaProxy_IUAUConf = value
            End Set
        End Property

        Public Property UsuarioProxy_IUAUConf() As UAUADODB.Field
            Get
                Return Me._UsuarioProxy_IUAUConf
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._UsuarioProxy_IUAUConf = value
            End Set
        End Property

        Public Property SenhaProxy_IUAUConf() As UAUADODB.Field
            Get
                Return Me._SenhaProxy_IUAUConf
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._SenhaProxy_IUAUConf = value
            End Set
        End Property

        Public Property OperadoraSMS_IUAUConf() As UAUADODB.Field
            Get
                Return Me._OperadoraSMS_IUAUConf
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._OperadoraSMS_IUAUConf = value
            End Set
        End Property

        Public Property UsuarioTWW_IUAUConf() As UAUADODB.Field
            Get
                Return Me._UsuarioTWW_IUAUConf
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._UsuarioTWW_IUAUConf = value
            End Set
        End Property

        Public Property SenhaTWW_IUAUConf() As UAUADODB.Field
            Get
                Return Me._SenhaTWW_IUAUConf
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._SenhaTWW_IUAUConf = value
            End Set
        End Property

        Public Property UsarSSL_IUAUConf() As UAUADODB.Field
            Get
                Return Me._UsarSSL_IUAUConf
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._UsarSSL_IUAUConf = value
            End Set
        End Property

        Public Property TelefoneVirtual_IUAUConf() As UAUADODB.Field
            Get
                Return Me._TelefoneVirtual_IUAUConf
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._TelefoneVirtual_IUAUConf = value
            End Set
        End Property

        Private _Remetente_IuauConf As UAUADODB.Field
        Private _Operador_IUAUConf As UAUADODB.Field
        Private _ServidorSmtp_IUAUConf As UAUADODB.Field
        Private _UsuarioSMTP_IUAUConf As UAUADODB.Field
        Private _SenhaSMTP_IUAUConf As UAUADODB.Field
        Private _PortaSMTP_IUAUConf As UAUADODB.Field
        Private _IPProxy_IUAUConf As UAUADODB.Field
        Private _PortaProxy_IUAUConf As UAUADODB.Field
        Private _UsuarioProxy_IUAUConf As UAUADODB.Field
        Private _SenhaProxy_IUAUConf As UAUADODB.Field
        Private _OperadoraSMS_IUAUConf As UAUADODB.Field
        Private _UsuarioTWW_IUAUConf As UAUADODB.Field
        Private _SenhaTWW_IUAUConf As UAUADODB.Field
        Private _UsarSSL_IUAUConf As UAUADODB.Field
        Private _TelefoneVirtual_IUAUConf As UAUADODB.Field

    End Class
#End Region

#Region "Where Clause"

    ''' <summary>
    ''' Builds equality conditions on this entity's Query. Each TearOff property creates and
    ''' registers a new WhereParameter on every access, while each outer property caches the first
    ''' one. So Where.Remetente_IuauConf returns the same registered condition every time, whereas
    ''' Where.TearOff.Remetente_IuauConf adds another condition on each call.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' Takes the entity as a BusinessEntity, and the tear-offs reach its Query and QuerySource
        ''' through this reference.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' One tear-off object is created per clause on first use. It holds no state beyond its
        ''' reference to the clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter

        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Remetente_IuauConf() As WhereParameter
                Get
                    ' The condition starts with the Equal operand, the ColumnNames constant and a
                    ' fresh parameter from Parameters. It is registered together with QuerySource
                    ' before it is returned, so it is already part of the query even if the caller
                    ' never sets anything on it.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Remetente_IuauConf, Parameters.Remetente_IuauConf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Operador_IUAUConf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Operador_IUAUConf, Parameters.Operador_IUAUConf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property ServidorSmtp_IUAUConf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ServidorSmtp_IUAUConf, Parameters.ServidorSmtp_IUAUConf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property UsuarioSMTP_IUAUConf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsuarioSMTP_IUAUConf, Parameters.UsuarioSMTP_IUAUConf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property SenhaSMTP_IUAUConf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.SenhaSMTP_IUAUConf, Parameters.SenhaSMTP_IUAUConf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property PortaSMTP_IUAUConf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PortaSMTP_IUAUConf, Parameters.PortaSMTP_IUAUConf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property IPProxy_IUAUConf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.IPProxy_IUAUConf, Parameters.IPProxy_IUAUConf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property PortaProxy_IUAUConf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PortaProxy_IUAUConf, Parameters.PortaProxy_IUAUConf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property UsuarioProxy_IUAUConf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsuarioProxy_IUAUConf, Parameters.UsuarioProxy_IUAUConf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property SenhaProxy_IUAUConf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.SenhaProxy_IUAUConf, Parameters.SenhaProxy_IUAUConf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property OperadoraSMS_IUAUConf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.OperadoraSMS_IUAUConf, Parameters.OperadoraSMS_IUAUConf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property UsuarioTWW_IUAUConf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsuarioTWW_IUAUConf, Parameters.UsuarioTWW_IUAUConf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property SenhaTWW_IUAUConf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.SenhaTWW_IUAUConf, Parameters.SenhaTWW_IUAUConf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property UsarSSL_IUAUConf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsarSSL_IUAUConf, Parameters.UsarSSL_IUAUConf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property TelefoneVirtual_IUAUConf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TelefoneVirtual_IUAUConf, Parameters.TelefoneVirtual_IUAUConf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Caches the first tear-off result, so the condition is registered once per clause until
        ''' WhereClauseReset clears the cache.
        ''' </summary>
        Public ReadOnly Property Remetente_IuauConf() As WhereParameter
            Get
                If _Remetente_IuauConf_W Is Nothing Then
                    _Remetente_IuauConf_W = TearOff.Remetente_IuauConf
                End If
                Return _Remetente_IuauConf_W
            End Get
        End Property

        Public ReadOnly Property Operador_IUAUConf() As WhereParameter
            Get
                If _Operador_IUAUConf_W Is Nothing Then
                    _Operador_IUAUConf_W = TearOff.Operador_IUAUConf
                End If
                Return _Operador_IUAUConf_W
            End Get
        End Property

        Public ReadOnly Property ServidorSmtp_IUAUConf() As WhereParameter
            Get
                If _ServidorSmtp_IUAUConf_W Is Nothing Then
                    _ServidorSmtp_IUAUConf_W = TearOff.ServidorSmtp_IUAUConf
                End If
                Return _ServidorSmtp_IUAUConf_W
            End Get
        End Property

        Public ReadOnly Property UsuarioSMTP_IUAUConf() As WhereParameter
            Get
                If _UsuarioSMTP_IUAUConf_W Is Nothing Then
                    _UsuarioSMTP_IUAUConf_W = TearOff.UsuarioSMTP_IUAUConf
                End If
                Return _UsuarioSMTP_IUAUConf_W
            End Get
        End Property

        Public ReadOnly Property SenhaSMTP_IUAUConf() As WhereParameter
            Get
                If _SenhaSMTP_IUAUConf_W Is Nothing Then
                    _SenhaSMTP_IUAUConf_W = TearOff.SenhaSMTP_IUAUConf
                End If
                Return _SenhaSMTP_IUAUConf_W
            End Get
        End Property

        Public ReadOnly Property PortaSMTP_IUAUConf() As WhereParameter
            Get
                If _PortaSMTP_IUAUConf_W Is Nothing Then
                    _PortaSMTP_IUAUConf_W = TearOff.PortaSMTP_IUAUConf
                End If
                Return _PortaSMTP_IUAUConf_W
            End Get
        End Property

        Public ReadOnly Property IPProxy_IUAUConf() As WhereParameter
            Get
                If _IPProxy_IUAUConf_W Is Nothing Then
                    _IPProxy_IUAUConf_W = TearOff.IPProxy_IUAUConf
                End If
                Return _IPProxy_IUAUConf_W
            End Get
        End Property

        Public ReadOnly Property PortaProxy_IUAUConf() As WhereParameter
            Get
                If _PortaProxy_IUAUConf_W Is Nothing Then
                    _PortaProxy_IUAUConf_W = TearOff.PortaProxy_IUAUConf
                End If
                Return _PortaProxy_IUAUConf_W
            End Get
        End Property

        Public ReadOnly Property UsuarioProxy_IUAUConf() As WhereParameter
            Get
                If _UsuarioProxy_IUAUConf_W Is Nothing Then
                    _UsuarioProxy_IUAUConf_W = TearOff.UsuarioProxy_IUAUConf
                End If
                Return _UsuarioProxy_IUAUConf_W
            End Get
        End Property

        Public ReadOnly Property SenhaProxy_IUAUConf() As WhereParameter
            Get
                If _SenhaProxy_IUAUConf_W Is Nothing Then
                    _SenhaProxy_IUAUConf_W = TearOff.SenhaProxy_IUAUConf
                End If
                Return _SenhaProxy_IUAUConf_W
            End Get
        End Property

        Public ReadOnly Property OperadoraSMS_IUAUConf() As WhereParameter
            Get
                If _OperadoraSMS_IUAUConf_W Is Nothing Then
                    _OperadoraSMS_IUAUConf_W = TearOff.OperadoraSMS_IUAUConf
                End If
                Return _OperadoraSMS_IUAUConf_W
            End Get
        End Property

        Public ReadOnly Property UsuarioTWW_IUAUConf() As WhereParameter
            Get
                If _UsuarioTWW_IUAUConf_W Is Nothing Then
                    _UsuarioTWW_IUAUConf_W = TearOff.UsuarioTWW_IUAUConf
                End If
                Return _UsuarioTWW_IUAUConf_W
            End Get
        End Property

        Public ReadOnly Property SenhaTWW_IUAUConf() As WhereParameter
            Get
                If _SenhaTWW_IUAUConf_W Is Nothing Then
                    _SenhaTWW_IUAUConf_W = TearOff.SenhaTWW_IUAUConf
                End If
                Return _SenhaTWW_IUAUConf_W
            End Get
        End Property

        Public ReadOnly Property UsarSSL_IUAUConf() As WhereParameter
            Get
                If _UsarSSL_IUAUConf_W Is Nothing Then
                    _UsarSSL_IUAUConf_W = TearOff.UsarSSL_IUAUConf
                End If
                Return _UsarSSL_IUAUConf_W
            End Get
        End Property

        Public ReadOnly Property TelefoneVirtual_IUAUConf() As WhereParameter
            Get
                If _TelefoneVirtual_IUAUConf_W Is Nothing Then
                    _TelefoneVirtual_IUAUConf_W = TearOff.TelefoneVirtual_IUAUConf
                End If
                Return _TelefoneVirtual_IUAUConf_W
            End Get
        End Property

        ''' <summary>
        ''' Per-clause cache of the conditions returned by the outer properties. WhereClauseReset
        ''' sets every one of them back to Nothing.
        ''' </summary>
        Private _Remetente_IuauConf_W As WhereParameter = Nothing
        Private _Operador_IUAUConf_W As WhereParameter = Nothing
        Private _ServidorSmtp_IUAUConf_W As WhereParameter = Nothing
        Private _UsuarioSMTP_IUAUConf_W As WhereParameter = Nothing
        Private _SenhaSMTP_IUAUConf_W As WhereParameter = Nothing
        Private _PortaSMTP_IUAUConf_W As WhereParameter = Nothing
        Private _IPProxy_IUAUConf_W As WhereParameter = Nothing
        Private _PortaProxy_IUAUConf_W As WhereParameter = Nothing
        Private _UsuarioProxy_IUAUConf_W As WhereParameter = Nothing
        Private _SenhaProxy_IUAUConf_W As WhereParameter = Nothing
        Private _OperadoraSMS_IUAUConf_W As WhereParameter = Nothing
        Private _UsuarioTWW_IUAUConf_W As WhereParameter = Nothing
        Private _SenhaTWW_IUAUConf_W As WhereParameter = Nothing
        Private _UsarSSL_IUAUConf_W As WhereParameter = Nothing
        Private _TelefoneVirtual_IUAUConf_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears all fifteen cached conditions and then flushes the base Query's where list. Both
        ''' steps are needed: flushing alone would leave the outer properties returning parameters
        ''' that are no longer in the query, and clearing alone would leave the old conditions
        ''' registered.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Remetente_IuauConf_W = Nothing
            _Operador_IUAUConf_W = Nothing
            _ServidorSmtp_IUAUConf_W = Nothing
            _UsuarioSMTP_IUAUConf_W = Nothing
            _SenhaSMTP_IUAUConf_W = Nothing
            _PortaSMTP_IUAUConf_W = Nothing
            _IPProxy_IUAUConf_W = Nothing
            _PortaProxy_IUAUConf_W = Nothing
            _UsuarioProxy_IUAUConf_W = Nothing
            _SenhaProxy_IUAUConf_W = Nothing
            _OperadoraSMS_IUAUConf_W = Nothing
            _UsuarioTWW_IUAUConf_W = Nothing
            _SenhaTWW_IUAUConf_W = Nothing
            _UsarSSL_IUAUConf_W = Nothing
            _TelefoneVirtual_IUAUConf_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The clause reaches the entity only through this field. TearOffWhereParameter reads it
        ''' through _clause, which Visual Basic allows because the tear-off class is nested inside
        ''' WhereClause.
        ''' </summary>
        Private _entity As BusinessEntity
    End Class

#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Has the same structure as WhereClause but for aggregates. TearOff properties create and
    ''' register a new AggregateParameter on each access through AddAggregateParameter, which,
    ''' unlike the where path, is not given QuerySource. The outer properties cache the first one.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffAggregateParameter

        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Remetente_IuauConf() As AggregateParameter
                Get
                    ' Built from the ColumnNames constant and a fresh parameter with no operand,
                    ' then registered on the entity's Query at once.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Remetente_IuauConf, Parameters.Remetente_IuauConf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Operador_IUAUConf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Operador_IUAUConf, Parameters.Operador_IUAUConf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ServidorSmtp_IUAUConf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ServidorSmtp_IUAUConf, Parameters.ServidorSmtp_IUAUConf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsuarioSMTP_IUAUConf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsuarioSMTP_IUAUConf, Parameters.UsuarioSMTP_IUAUConf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SenhaSMTP_IUAUConf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.SenhaSMTP_IUAUConf, Parameters.SenhaSMTP_IUAUConf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PortaSMTP_IUAUConf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PortaSMTP_IUAUConf, Parameters.PortaSMTP_IUAUConf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IPProxy_IUAUConf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IPProxy_IUAUConf, Parameters.IPProxy_IUAUConf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PortaProxy_IUAUConf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PortaProxy_IUAUConf, Parameters.PortaProxy_IUAUConf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsuarioProxy_IUAUConf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsuarioProxy_IUAUConf, Parameters.UsuarioProxy_IUAUConf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SenhaProxy_IUAUConf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.SenhaProxy_IUAUConf, Parameters.SenhaProxy_IUAUConf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property OperadoraSMS_IUAUConf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.OperadoraSMS_IUAUConf, Parameters.OperadoraSMS_IUAUConf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsuarioTWW_IUAUConf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsuarioTWW_IUAUConf, Parameters.UsuarioTWW_IUAUConf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SenhaTWW_IUAUConf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.SenhaTWW_IUAUConf, Parameters.SenhaTWW_IUAUConf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsarSSL_IUAUConf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsarSSL_IUAUConf, Parameters.UsarSSL_IUAUConf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TelefoneVirtual_IUAUConf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TelefoneVirtual_IUAUConf, Parameters.TelefoneVirtual_IUAUConf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Returns the cached aggregate for this column, creating and registering it through the
        ''' tear-off only on first access.
        ''' </summary>
        Public ReadOnly Property Remetente_IuauConf() As AggregateParameter
            Get
                If _Remetente_IuauConf_W Is Nothing Then
                    _Remetente_IuauConf_W = TearOff.Remetente_IuauConf
                End If
                Return _Remetente_IuauConf_W
            End Get
        End Property

        Public ReadOnly Property Operador_IUAUConf() As AggregateParameter
            Get
                If _Operador_IUAUConf_W Is Nothing Then
                    _Operador_IUAUConf_W = TearOff.Operador_IUAUConf
                End If
                Return _Operador_IUAUConf_W
            End Get
        End Property

        Public ReadOnly Property ServidorSmtp_IUAUConf() As AggregateParameter
            Get
                If _ServidorSmtp_IUAUConf_W Is Nothing Then
                    _ServidorSmtp_IUAUConf_W = TearOff.ServidorSmtp_IUAUConf
                End If
                Return _ServidorSmtp_IUAUConf_W
            End Get
        End Property

        Public ReadOnly Property UsuarioSMTP_IUAUConf() As AggregateParameter
            Get
                If _UsuarioSMTP_IUAUConf_W Is Nothing Then
                    _UsuarioSMTP_IUAUConf_W = TearOff.UsuarioSMTP_IUAUConf
                End If
                Return _UsuarioSMTP_IUAUConf_W
            End Get
        End Property

        Public ReadOnly Property SenhaSMTP_IUAUConf() As AggregateParameter
            Get
                If _SenhaSMTP_IUAUConf_W Is Nothing Then
                    _SenhaSMTP_IUAUConf_W = TearOff.SenhaSMTP_IUAUConf
                End If
                Return _SenhaSMTP_IUAUConf_W
            End Get
        End Property

        Public ReadOnly Property PortaSMTP_IUAUConf() As AggregateParameter
            Get
                If _PortaSMTP_IUAUConf_W Is Nothing Then
                    _PortaSMTP_IUAUConf_W = TearOff.PortaSMTP_IUAUConf
                End If
                Return _PortaSMTP_IUAUConf_W
            End Get
        End Property

        Public ReadOnly Property IPProxy_IUAUConf() As AggregateParameter
            Get
                If _IPProxy_IUAUConf_W Is Nothing Then
                    _IPProxy_IUAUConf_W = TearOff.IPProxy_IUAUConf
                End If
                Return _IPProxy_IUAUConf_W
            End Get
        End Property

        Public ReadOnly Property PortaProxy_IUAUConf() As AggregateParameter
            Get
                If _PortaProxy_IUAUConf_W Is Nothing Then
                    _PortaProxy_IUAUConf_W = TearOff.PortaProxy_IUAUConf
                End If
                Return _PortaProxy_IUAUConf_W
            End Get
        End Property

        Public ReadOnly Property UsuarioProxy_IUAUConf() As AggregateParameter
            Get
                If _UsuarioProxy_IUAUConf_W Is Nothing Then
                    _UsuarioProxy_IUAUConf_W = TearOff.UsuarioProxy_IUAUConf
                End If
                Return _UsuarioProxy_IUAUConf_W
            End Get
        End Property

        Public ReadOnly Property SenhaProxy_IUAUConf() As AggregateParameter
            Get
                If _SenhaProxy_IUAUConf_W Is Nothing Then
                    _SenhaProxy_IUAUConf_W = TearOff.SenhaProxy_IUAUConf
                End If
                Return _SenhaProxy_IUAUConf_W
            End Get
        End Property

        Public ReadOnly Property OperadoraSMS_IUAUConf() As AggregateParameter
            Get
                If _OperadoraSMS_IUAUConf_W Is Nothing Then
                    _OperadoraSMS_IUAUConf_W = TearOff.OperadoraSMS_IUAUConf
                End If
                Return _OperadoraSMS_IUAUConf_W
            End Get
        End Property

        Public ReadOnly Property UsuarioTWW_IUAUConf() As AggregateParameter
            Get
                If _UsuarioTWW_IUAUConf_W Is Nothing Then
                    _UsuarioTWW_IUAUConf_W = TearOff.UsuarioTWW_IUAUConf
                End If
                Return _UsuarioTWW_IUAUConf_W
            End Get
        End Property

        Public ReadOnly Property SenhaTWW_IUAUConf() As AggregateParameter
            Get
                If _SenhaTWW_IUAUConf_W Is Nothing Then
                    _SenhaTWW_IUAUConf_W = TearOff.SenhaTWW_IUAUConf
                End If
                Return _SenhaTWW_IUAUConf_W
            End Get
        End Property

        Public ReadOnly Property UsarSSL_IUAUConf() As AggregateParameter
            Get
                If _UsarSSL_IUAUConf_W Is Nothing Then
                    _UsarSSL_IUAUConf_W = TearOff.UsarSSL_IUAUConf
                End If
                Return _UsarSSL_IUAUConf_W
            End Get
        End Property

        Public ReadOnly Property TelefoneVirtual_IUAUConf() As AggregateParameter
            Get
                If _TelefoneVirtual_IUAUConf_W Is Nothing Then
                    _TelefoneVirtual_IUAUConf_W = TearOff.TelefoneVirtual_IUAUConf
                End If
                Return _TelefoneVirtual_IUAUConf_W
            End Get
        End Property

        ''' <summary>
        ''' Per-clause cache for the outer aggregate properties, all cleared by
        ''' AggregateClauseReset.
        ''' </summary>
        Private _Remetente_IuauConf_W As AggregateParameter = Nothing
        Private _Operador_IUAUConf_W As AggregateParameter = Nothing
        Private _ServidorSmtp_IUAUConf_W As AggregateParameter = Nothing
        Private _UsuarioSMTP_IUAUConf_W As AggregateParameter = Nothing
        Private _SenhaSMTP_IUAUConf_W As AggregateParameter = Nothing
        Private _PortaSMTP_IUAUConf_W As AggregateParameter = Nothing
        Private _IPProxy_IUAUConf_W As AggregateParameter = Nothing
        Private _PortaProxy_IUAUConf_W As AggregateParameter = Nothing
        Private _UsuarioProxy_IUAUConf_W As AggregateParameter = Nothing
        Private _SenhaProxy_IUAUConf_W As AggregateParameter = Nothing
        Private _OperadoraSMS_IUAUConf_W As AggregateParameter = Nothing
        Private _UsuarioTWW_IUAUConf_W As AggregateParameter = Nothing
        Private _SenhaTWW_IUAUConf_W As AggregateParameter = Nothing
        Private _UsarSSL_IUAUConf_W As AggregateParameter = Nothing
        Private _TelefoneVirtual_IUAUConf_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached aggregates and flushes the Query's aggregate list, for the same reason
        ''' as WhereClauseReset: the cache and the registered list have to be emptied together.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Remetente_IuauConf_W = Nothing
            _Operador_IUAUConf_W = Nothing
            _ServidorSmtp_IUAUConf_W = Nothing
            _UsuarioSMTP_IUAUConf_W = Nothing
            _SenhaSMTP_IUAUConf_W = Nothing
            _PortaSMTP_IUAUConf_W = Nothing
            _IPProxy_IUAUConf_W = Nothing
            _PortaProxy_IUAUConf_W = Nothing
            _UsuarioProxy_IUAUConf_W = Nothing
            _SenhaProxy_IUAUConf_W = Nothing
            _OperadoraSMS_IUAUConf_W = Nothing
            _UsuarioTWW_IUAUConf_W = Nothing
            _SenhaTWW_IUAUConf_W = Nothing
            _UsarSSL_IUAUConf_W = Nothing
            _TelefoneVirtual_IUAUConf_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
    End Class

#End Region

#Region " JoinClause "

    ''' <summary>
    ''' Wraps one JoinParameter that JoinsProxy found by alias. Conditions live in that
    ''' JoinParameter's JoinConditions dictionary, keyed by column expression. So, unlike
    ''' WhereClause, repeated TearOff access for the same column returns the existing condition
    ''' instead of adding a second one.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

        ''' <summary>
        ''' Keeps a reference to the JoinParameter, so changes made through this wrapper are made on
        ''' that JoinParameter itself.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property
        ''' <summary>
        ''' Adds a column of the joined table to the result, and ClearResultColumn empties that list
        ''' again. Both act on the JoinParameter, so their effect persists across different
        ''' JoinClause wrappers for the same alias.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
        ''' <summary>
        ''' This clears the conditions on the JoinParameter itself. The _J fields cached in this
        ''' wrapper are set back to Nothing too.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Remetente_IuauConf_J = Nothing
            _Operador_IUAUConf_J = Nothing
            _ServidorSmtp_IUAUConf_J = Nothing
            _UsuarioSMTP_IUAUConf_J = Nothing
            _SenhaSMTP_IUAUConf_J = Nothing
            _PortaSMTP_IUAUConf_J = Nothing
            _IPProxy_IUAUConf_J = Nothing
            _PortaProxy_IUAUConf_J = Nothing
            _UsuarioProxy_IUAUConf_J = Nothing
            _SenhaProxy_IUAUConf_J = Nothing
            _OperadoraSMS_IUAUConf_J = Nothing
            _UsuarioTWW_IUAUConf_J = Nothing
            _SenhaTWW_IUAUConf_J = Nothing
            _UsarSSL_IUAUConf_J = Nothing
            _TelefoneVirtual_IUAUConf_J = Nothing
        End Sub

        Public Function AddJoinCondition(FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim columnFullExpression As String
            If FromJoinClause Is Nothing Then
                ' The parameter names in Parameters are @ followed by the column name, so this
                ' bare key equals the key the TearOffJoinParameter properties use.
                ' AddJoinCondition(Nothing, Parameters.Operador_IUAUConf) and
                ' TearOff.Operador_IUAUConf therefore return the same condition.
                columnFullExpression = ColumnParameter.Name.Replace("@", "")
            Else
                ' Qualifying the key with the other clause's alias gives each source table its own
                ' key, so the same column name can carry separate conditions for different
                ' aliases.
                columnFullExpression = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim joinCondition As JoinCondition
            If _joinparameter.JoinConditions.ContainsKey(columnFullExpression) Then

                joinCondition = _joinparameter.JoinConditions(columnFullExpression)
            Else
                ' New conditions made here pass Nothing as the last argument, where the tear-off
                ' conditions pass the query source name InfoUAUconfiguracoes.
                joinCondition = New JoinCondition(columnFullExpression, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(joinCondition)

            End If
            Return joinCondition

        End Function

        ''' <summary>
        ''' Caches the tear-off condition in this wrapper only. JoinsProxy.Item builds a new wrapper
        ''' on each lookup, so this cache lasts only as long as the caller keeps this JoinClause,
        ''' while the condition itself stays in the JoinParameter.
        ''' </summary>
        Public ReadOnly Property Remetente_IuauConf() As JoinCondition
            Get
                If _Remetente_IuauConf_J Is Nothing Then
                    _Remetente_IuauConf_J = TearOff.Remetente_IuauConf
                End If
                Return _Remetente_IuauConf_J
            End Get
        End Property

        Public ReadOnly Property Operador_IUAUConf() As JoinCondition
            Get
                If _Operador_IUAUConf_J Is Nothing Then
                    _Operador_IUAUConf_J = TearOff.Operador_IUAUConf
                End If
                Return _Operador_IUAUConf_J
            End Get
        End Property

        Public ReadOnly Property ServidorSmtp_IUAUConf() As JoinCondition
            Get
                If _ServidorSmtp_IUAUConf_J Is Nothing Then
                    _ServidorSmtp_IUAUConf_J = TearOff.ServidorSmtp_IUAUConf
                End If
                Return _ServidorSmtp_IUAUConf_J
            End Get
        End Property

        Public ReadOnly Property UsuarioSMTP_IUAUConf() As JoinCondition
            Get
                If _UsuarioSMTP_IUAUConf_J Is Nothing Then
                    _UsuarioSMTP_IUAUConf_J = TearOff.UsuarioSMTP_IUAUConf
                End If
                Return _UsuarioSMTP_IUAUConf_J
            End Get
        End Property

        Public ReadOnly Property SenhaSMTP_IUAUConf() As JoinCondition
            Get
                If _SenhaSMTP_IUAUConf_J Is Nothing Then
                    _SenhaSMTP_IUAUConf_J = TearOff.SenhaSMTP_IUAUConf
                End If
                Return _SenhaSMTP_IUAUConf_J
            End Get
        End Property

        Public ReadOnly Property PortaSMTP_IUAUConf() As JoinCondition
            Get
                If _PortaSMTP_IUAUConf_J Is Nothing Then
                    _PortaSMTP_IUAUConf_J = TearOff.PortaSMTP_IUAUConf
                End If
                Return _PortaSMTP_IUAUConf_J
            End Get
        End Property

        Public ReadOnly Property IPProxy_IUAUConf() As JoinCondition
            Get
                If _IPProxy_IUAUConf_J Is Nothing Then
                    _IPProxy_IUAUConf_J = TearOff.IPProxy_IUAUConf
                End If
                Return _IPProxy_IUAUConf_J
            End Get
        End Property

        Public ReadOnly Property PortaProxy_IUAUConf() As JoinCondition
            Get
                If _PortaProxy_IUAUConf_J Is Nothing Then
                    _PortaProxy_IUAUConf_J = TearOff.PortaProxy_IUAUConf
                End If
                Return _PortaProxy_IUAUConf_J
            End Get
        End Property

        Public ReadOnly Property UsuarioProxy_IUAUConf() As JoinCondition
            Get
                If _UsuarioProxy_IUAUConf_J Is Nothing Then
                    _UsuarioProxy_IUAUConf_J = TearOff.UsuarioProxy_IUAUConf
                End If
                Return _UsuarioProxy_IUAUConf_J
            End Get
        End Property

        Public ReadOnly Property SenhaProxy_IUAUConf() As JoinCondition
            Get
                If _SenhaProxy_IUAUConf_J Is Nothing Then
                    _SenhaProxy_IUAUConf_J = TearOff.SenhaProxy_IUAUConf
                End If
                Return _SenhaProxy_IUAUConf_J
            End Get
        End Property

        Public ReadOnly Property OperadoraSMS_IUAUConf() As JoinCondition
            Get
                If _OperadoraSMS_IUAUConf_J Is Nothing Then
                    _OperadoraSMS_IUAUConf_J = TearOff.OperadoraSMS_IUAUConf
                End If
                Return _OperadoraSMS_IUAUConf_J
            End Get
        End Property

        Public ReadOnly Property UsuarioTWW_IUAUConf() As JoinCondition
            Get
                If _UsuarioTWW_IUAUConf_J Is Nothing Then
                    _UsuarioTWW_IUAUConf_J = TearOff.UsuarioTWW_IUAUConf
                End If
                Return _UsuarioTWW_IUAUConf_J
            End Get
        End Property

        Public ReadOnly Property SenhaTWW_IUAUConf() As JoinCondition
            Get
                If _SenhaTWW_IUAUConf_J Is Nothing Then
                    _SenhaTWW_IUAUConf_J = TearOff.SenhaTWW_IUAUConf
                End If
                Return _SenhaTWW_IUAUConf_J
            End Get
        End Property

        Public ReadOnly Property UsarSSL_IUAUConf() As JoinCondition
            Get
                If _UsarSSL_IUAUConf_J Is Nothing Then
                    _UsarSSL_IUAUConf_J = TearOff.UsarSSL_IUAUConf
                End If
                Return _UsarSSL_IUAUConf_J
            End Get
        End Property

        Public ReadOnly Property TelefoneVirtual_IUAUConf() As JoinCondition
            Get
                If _TelefoneVirtual_IUAUConf_J Is Nothing Then
                    _TelefoneVirtual_IUAUConf_J = TearOff.TelefoneVirtual_IUAUConf
                End If
                Return _TelefoneVirtual_IUAUConf_J
            End Get
        End Property


        ''' <summary>
        ''' Looks up or creates one equality condition per column in the JoinParameter's dictionary,
        ''' keyed by the bare column name and tagged with InfoUAUconfiguracoes.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffJoinParameter


            Public Sub New(ByVal clause As JoinParameter)
                _clause = clause
            End Sub

            Public ReadOnly Property Remetente_IuauConf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Checking ContainsKey before adding means a second access for the same column
                    ' returns the stored condition, so this never adds a duplicate key to
                    ' JoinConditions.
                    If _clause.JoinConditions.ContainsKey("Remetente_IuauConf") Then
                        where = _clause.JoinConditions("Remetente_IuauConf")
                    Else
                        ' The lookup key and the first argument are both the bare column name. The
                        ' parameter comes fresh from Parameters, the operand is Equal, and the
                        ' last argument is the query source name.
                        where = New JoinCondition("Remetente_IuauConf", Parameters.Remetente_IuauConf, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUconfiguracoes")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Operador_IUAUConf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Operador_IUAUConf") Then
                        where = _clause.JoinConditions("Operador_IUAUConf")
                    Else
                        where = New JoinCondition("Operador_IUAUConf", Parameters.Operador_IUAUConf, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUconfiguracoes")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ServidorSmtp_IUAUConf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("ServidorSmtp_IUAUConf") Then
                        where = _clause.JoinConditions("ServidorSmtp_IUAUConf")
                    Else
                        where = New JoinCondition("ServidorSmtp_IUAUConf", Parameters.ServidorSmtp_IUAUConf, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUconfiguracoes")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsuarioSMTP_IUAUConf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("UsuarioSMTP_IUAUConf") Then
                        where = _clause.JoinConditions("UsuarioSMTP_IUAUConf")
                    Else
                        where = New JoinCondition("UsuarioSMTP_IUAUConf", Parameters.UsuarioSMTP_IUAUConf, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUconfiguracoes")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property SenhaSMTP_IUAUConf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("SenhaSMTP_IUAUConf") Then
                        where = _clause.JoinConditions("SenhaSMTP_IUAUConf")
                    Else
                        where = New JoinCondition("SenhaSMTP_IUAUConf", Parameters.SenhaSMTP_IUAUConf, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUconfiguracoes")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property PortaSMTP_IUAUConf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("PortaSMTP_IUAUConf") Then
                        where = _clause.JoinConditions("PortaSMTP_IUAUConf")
                    Else
                        where = New JoinCondition("PortaSMTP_IUAUConf", Parameters.PortaSMTP_IUAUConf, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUconfiguracoes")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property IPProxy_IUAUConf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("IPProxy_IUAUConf") Then
                        where = _clause.JoinConditions("IPProxy_IUAUConf")
                    Else
                        where = New JoinCondition("IPProxy_IUAUConf", Parameters.IPProxy_IUAUConf, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUconfiguracoes")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property PortaProxy_IUAUConf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("PortaProxy_IUAUConf") Then
                        where = _clause.JoinConditions("PortaProxy_IUAUConf")
                    Else
                        where = New JoinCondition("PortaProxy_IUAUConf", Parameters.PortaProxy_IUAUConf, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUconfiguracoes")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsuarioProxy_IUAUConf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("UsuarioProxy_IUAUConf") Then
                        where = _clause.JoinConditions("UsuarioProxy_IUAUConf")
                    Else
                        where = New JoinCondition("UsuarioProxy_IUAUConf", Parameters.UsuarioProxy_IUAUConf, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUconfiguracoes")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property SenhaProxy_IUAUConf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("SenhaProxy_IUAUConf") Then
                        where = _clause.JoinConditions("SenhaProxy_IUAUConf")
                    Else
                        where = New JoinCondition("SenhaProxy_IUAUConf", Parameters.SenhaProxy_IUAUConf, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUconfiguracoes")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property OperadoraSMS_IUAUConf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("OperadoraSMS_IUAUConf") Then
                        where = _clause.JoinConditions("OperadoraSMS_IUAUConf")
                    Else
                        where = New JoinCondition("OperadoraSMS_IUAUConf", Parameters.OperadoraSMS_IUAUConf, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUconfiguracoes")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsuarioTWW_IUAUConf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("UsuarioTWW_IUAUConf") Then
                        where = _clause.JoinConditions("UsuarioTWW_IUAUConf")
                    Else
                        where = New JoinCondition("UsuarioTWW_IUAUConf", Parameters.UsuarioTWW_IUAUConf, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUconfiguracoes")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property SenhaTWW_IUAUConf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("SenhaTWW_IUAUConf") Then
                        where = _clause.JoinConditions("SenhaTWW_IUAUConf")
                    Else
                        where = New JoinCondition("SenhaTWW_IUAUConf", Parameters.SenhaTWW_IUAUConf, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUconfiguracoes")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsarSSL_IUAUConf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("UsarSSL_IUAUConf") Then
                        where = _clause.JoinConditions("UsarSSL_IUAUConf")
                    Else
                        where = New JoinCondition("UsarSSL_IUAUConf", Parameters.UsarSSL_IUAUConf, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUconfiguracoes")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property TelefoneVirtual_IUAUConf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("TelefoneVirtual_IUAUConf") Then
                        where = _clause.JoinConditions("TelefoneVirtual_IUAUConf")
                    Else
                        where = New JoinCondition("TelefoneVirtual_IUAUConf", Parameters.TelefoneVirtual_IUAUConf, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUconfiguracoes")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' _clause here is the JoinParameter itself, not the JoinClause wrapper, so conditions
            ''' added by the tear-offs go straight into its JoinConditions.
            ''' </summary>
            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Per-wrapper caches filled by the outer properties and set back to Nothing by
        ''' ClearJoinConditions.
        ''' </summary>
        Private _Remetente_IuauConf_J As JoinCondition = Nothing
        Private _Operador_IUAUConf_J As JoinCondition = Nothing
        Private _ServidorSmtp_IUAUConf_J As JoinCondition = Nothing
        Private _UsuarioSMTP_IUAUConf_J As JoinCondition = Nothing
        Private _SenhaSMTP_IUAUConf_J As JoinCondition = Nothing
        Private _PortaSMTP_IUAUConf_J As JoinCondition = Nothing
        Private _IPProxy_IUAUConf_J As JoinCondition = Nothing
        Private _PortaProxy_IUAUConf_J As JoinCondition = Nothing
        Private _UsuarioProxy_IUAUConf_J As JoinCondition = Nothing
        Private _SenhaProxy_IUAUConf_J As JoinCondition = Nothing
        Private _OperadoraSMS_IUAUConf_J As JoinCondition = Nothing
        Private _UsuarioTWW_IUAUConf_J As JoinCondition = Nothing
        Private _SenhaTWW_IUAUConf_J As JoinCondition = Nothing
        Private _UsarSSL_IUAUConf_J As JoinCondition = Nothing
        Private _TelefoneVirtual_IUAUConf_J As JoinCondition = Nothing

        ''' <summary>
        ''' The joined table that this wrapper edits. ClearJoinConditions empties its conditions and
        ''' AddJoinCondition fills them.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

#End Region

    ''' <summary>
    ''' The list of joins that the entity's Joins property registers on the Query exactly once.
    ''' Lookups by alias go through Item.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter


        ''' <summary>
        ''' Returns a new JoinClause around the stored JoinParameter on every call, or Nothing when
        ''' the alias is not in the list, so callers need to test for Nothing. Two lookups of the
        ''' same alias give two wrappers over one JoinParameter.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    Dim itemReturned As New JoinClause(MyBase.Item(JoinedAlias))
                    Return itemReturned
                End If
                Return Nothing
            End Get
        End Property

    End Class

End Class
