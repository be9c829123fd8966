' Maps the ConfigSuprimentosGruposDeObra table onto an ADODB recordset entity, with one typed
' property and one string property per column reading and writing the current row. Loads run
' through LoadFromSql, and the insert, update and delete commands are assembled from the shared
' Parameters definitions, so CreateParameters fixes the column order of both insert and update.
' AddNew(Info), Insert and Alter validate an Info object before passing it on, and GetInfoData
' copies the current row back into a new Info object. Where, Aggregate and Joins create helper
' objects on first use, and these add conditions to the entity's Query until the matching reset or
' clear is called.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports System.Runtime.InteropServices
Imports System.Text


''' <summary>
''' Data-access base for the ConfigSuprimentosGruposDeObra table, one row per CodGrpObra_csgo. It is
''' MustInherit, so the concrete ConfigSuprimentosGruposDeObra class is what gets created. All SQL,
''' filters, aggregates and joins here are built from QuerySource and the column and parameter lists
''' below.
''' </summary>
Public MustInherit Class _ConfigSuprimentosGruposDeObra
    Inherits SqlClientEntity

    ''' <summary>
    ''' Setting QuerySource is the only work this constructor does, so a new instance holds no rows
    ''' until LoadAll, LoadByPrimaryKey or another base load runs.
    ''' </summary>
    Public Sub New() 
        ' Every command and filter in this class uses QuerySource as the table name. Changing it
        ' here retargets the loads, the insert/update/delete commands and all the where, aggregate
        ' and join conditions.
        Me.QuerySource = "ConfigSuprimentosGruposDeObra"
    End Sub

    ''' <summary>
    ''' Forwards straight to the base with no validation. It sits beside the AddNew(Info) overload
    ''' further down, so a call with no argument adds a blank row that the caller fills property by
    ''' property, while the Info overload validates first and fills every column itself.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row with no parameters. An empty table gives an empty set, not an error.
    ''' </summary>
    Public Function LoadAll() As Boolean
        ' The statement has no placeholders, so no parameter list is built and the variable is
        ' passed on as Nothing.
        Dim l_ListParam As ListDictionary = Nothing


        ' Selecting every column gives each typed and s_ property below a field to read once the
        ' load returns. The Boolean is whatever LoadFromSql reports.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, l_ListParam)
    End Function

    ''' <summary>
    ''' Loads at most one row, because CodGrpObra_csgo is the only primary key column.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodGrpObra_csgo As String) As Boolean

		' The one dictionary serves two purposes: CriaDeclaracaoParametros turns it into
		' declaration text, and LoadFromSql receives it as the value list for the same statement.
		Dim parms As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As String = ""

		' Parameters.CodGrpObra_csgo calls CriaADODBAParameter on every read, so the key used here
		' comes from its own factory call and is not shared with the delete command or with any
		' filter.
		parms.Add(Parameters.CodGrpObra_csgo, CodGrpObra_csgo)

		' The parameter declaration text comes first, so the SELECT that follows can refer to
		' @CodGrpObra_csgo.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
        ' wherePrimaryKey is still empty at this point, so this line only ends in "WHERE ". The
        ' key condition is appended when the query runs.
        sql += "SELECT * FROM [" & Me.QuerySource & "] WHERE " + wherePrimaryKey

		' This must come before the LoadFromSql call, because that call appends wherePrimaryKey to
		' complete the WHERE clause.
		wherePrimaryKey = GetWherePrimaryKey()

        ' The text sent is the declaration block, then "SELECT * FROM
        ' [ConfigSuprimentosGruposDeObra] WHERE ", then the key condition from GetWherePrimaryKey.
        ' A key that matches no row makes the SELECT return no rows. The key value is not checked
        ' for Nothing here, as ValidaDados does for Insert and Alter.
        Return MyBase.LoadFromSql(sql + wherePrimaryKey , parms)
    End Function


    ''' <summary>
    ''' Cache behind ColumnNamesCOM. It stays Nothing until the first call and is then kept for the
    ''' life of the entity.
    ''' </summary>
    Private _lockobject As ConfigSuprimentosGruposDeObraColumnNames
    ''' <summary>
    ''' Returns one instance, created on the first call and reused for the life of the entity. It
    ''' exposes the same strings as ColumnNames, but as instance properties on a COM-visible class.
    ''' </summary>
    Public Function ColumnNamesCOM() As ConfigSuprimentosGruposDeObraColumnNames
        ' A single instance is enough, because the object only returns constant strings and holds
        ' no state of its own.
        If (_lockobject Is Nothing) Then
            _lockobject = New ConfigSuprimentosGruposDeObraColumnNames()
        End If
        Return _lockobject
    End Function

    ''' <summary>
    ''' Key column accessor for the current row. Each typed property below follows the same pattern:
    ''' its MyFields slot and its column name go to GetField, and the base's typed Get or Set helper
    ''' does the conversion. The key is one of the 15 parameters the update receives, and it is the
    ''' only one the delete binds.
    ''' </summary>
    Public Overridable Property CodGrpObra_csgo As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodGrpObra_csgo, "CodGrpObra_csgo"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodGrpObra_csgo, "CodGrpObra_csgo"), Value)
        End Set
    End Property


    ''' <summary>
    ''' Every property's CLR type matches the SqlDbType of its Parameters entry: Byte with TinyInt,
    ''' Int32 with Int, Double with adDouble, String with VarChar, and Boolean with Bit. Changing a
    ''' property type without changing its parameter would bind a value of the wrong type.
    ''' </summary>
    Public Overridable Property TipoOrdemCompra_csgo As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoOrdemCompra_csgo, "TipoOrdemCompra_csgo"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoOrdemCompra_csgo, "TipoOrdemCompra_csgo"), Value)
        End Set
    End Property


    ''' <summary>
    ''' AddNew(Info) and GetInfoData treat this column as nullable, so a loaded row may hold NULL
    ''' here. Check IsColumnNull(ColumnNames.EnderecoEntrega_csgo), or read s_EnderecoEntrega_csgo,
    ''' before relying on the typed value.
    ''' </summary>
    Public Overridable Property EnderecoEntrega_csgo As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.EnderecoEntrega_csgo, "EnderecoEntrega_csgo"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.EnderecoEntrega_csgo, "EnderecoEntrega_csgo"), Value)
        End Set
    End Property


    ''' <summary>
    ''' Nullable in the same way as EnderecoEntrega_csgo. AddNew(Info) copies a NULL from the Info
    ''' object as NULL and does not write a zero byte.
    ''' </summary>
    Public Overridable Property EnderecoFaturamento_csgo As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.EnderecoFaturamento_csgo, "EnderecoFaturamento_csgo"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.EnderecoFaturamento_csgo, "EnderecoFaturamento_csgo"), Value)
        End Set
    End Property


    ''' <summary>
    ''' Int32 property bound as SqlDbType.Int. It is nullable on the AddNew(Info) and GetInfoData
    ''' paths, so a NULL column is handled through SetColumnNull there instead of through this
    ''' setter.
    ''' </summary>
    Public Overridable Property CodEmpPag_csgo As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodEmpPag_csgo, "CodEmpPag_csgo"))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.CodEmpPag_csgo, "CodEmpPag_csgo"), Value)
        End Set
    End Property


    ''' <summary>
    ''' Same shape as CodEmpPag_csgo. The two columns are copied independently, so one can be NULL
    ''' while the other holds a value.
    ''' </summary>
    Public Overridable Property CodEmpFat_csgo As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodEmpFat_csgo, "CodEmpFat_csgo"))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.CodEmpFat_csgo, "CodEmpFat_csgo"), Value)
        End Set
    End Property


    ''' <summary>
    ''' Free-text column, bound as VarChar 1000. A NULL here reads as String.Empty through
    ''' s_ObservacaoFornecedor_csgo, and through that property an empty string can only be stored as
    ''' NULL.
    ''' </summary>
    Public Overridable Property ObservacaoFornecedor_csgo As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ObservacaoFornecedor_csgo, "ObservacaoFornecedor_csgo"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ObservacaoFornecedor_csgo, "ObservacaoFornecedor_csgo"), Value)
        End Set
    End Property


    ''' <summary>
    ''' The three Double tolerance columns are the last nullable group in AddNew(Info) and
    ''' GetInfoData. Each is checked with IsColumnNull on its own before it is copied.
    ''' </summary>
    Public Overridable Property PorcTolEntrega_csgo As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.PorcTolEntrega_csgo, "PorcTolEntrega_csgo"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.PorcTolEntrega_csgo, "PorcTolEntrega_csgo"), Value)
        End Set
    End Property


    Public Overridable Property PorcTolEntregaPreco_csgo As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.PorcTolEntregaPreco_csgo, "PorcTolEntregaPreco_csgo"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.PorcTolEntregaPreco_csgo, "PorcTolEntregaPreco_csgo"), Value)
        End Set
    End Property


    Public Overridable Property PorcTolEntregaPrecoReducao_csgo As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.PorcTolEntregaPrecoReducao_csgo, "PorcTolEntregaPrecoReducao_csgo"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.PorcTolEntregaPrecoReducao_csgo, "PorcTolEntregaPrecoReducao_csgo"), Value)
        End Set
    End Property


    ''' <summary>
    ''' Unlike the nullable group above, AddNew(Info) and GetInfoData copy the four Informar and
    ''' Recalcular flags without a null check, so whatever the typed getter returns for a NULL flag
    ''' is what gets copied.
    ''' </summary>
    Public Overridable Property InformarLocInsumo_csgo As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.InformarLocInsumo_csgo, "InformarLocInsumo_csgo"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.InformarLocInsumo_csgo, "InformarLocInsumo_csgo"), Value)
        End Set
    End Property


    Public Overridable Property InformarPersonalizacao_csgo As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.InformarPersonalizacao_csgo, "InformarPersonalizacao_csgo"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.InformarPersonalizacao_csgo, "InformarPersonalizacao_csgo"), Value)
        End Set
    End Property


    Public Overridable Property InformarRespRetirada_csgo As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.InformarRespRetirada_csgo, "InformarRespRetirada_csgo"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.InformarRespRetirada_csgo, "InformarRespRetirada_csgo"), Value)
        End Set
    End Property


    ''' <summary>
    ''' Copied unconditionally, like the Informar flags, in both directions between the row and the
    ''' Info object.
    ''' </summary>
    Public Overridable Property RecalcularDataEntrega_csgo As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.RecalcularDataEntrega_csgo, "RecalcularDataEntrega_csgo"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.RecalcularDataEntrega_csgo, "RecalcularDataEntrega_csgo"), Value)
        End Set
    End Property


    ''' <summary>
    ''' This is the only Boolean column. It is bound as a Bit parameter, while the other flags are
    ''' Byte columns bound as TinyInt, range 0 to 255.
    ''' </summary>
    Public Overridable Property HabilitarFollowUP_csgo As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.HabilitarFollowUP_csgo, "HabilitarFollowUP_csgo"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.HabilitarFollowUP_csgo, "HabilitarFollowUP_csgo"), Value)
        End Set
    End Property


    ''' <summary>
    ''' The s_ properties are string views of the typed columns. A NULL column reads as
    ''' String.Empty, and assigning String.Empty writes NULL. Because of this, the key or the notes
    ''' column can never hold an empty string through these setters; it becomes NULL instead.
    ''' </summary>
    Public Overridable Property s_CodGrpObra_csgo As String
        Get
            ' The null test looks the column up by its ColumnNames constant, while the read goes
            ' through GetField with the MyFields slot. Both must name the same column, or the test
            ' and the value would refer to different fields.
            If Me.IsColumnNull(ColumnNames.CodGrpObra_csgo) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodGrpObra_csgo, "CodGrpObra_csgo"))
            End If
        End Get
        Set(ByVal Value As String)
            ' Only an exact empty string means NULL. A value of Nothing is not equal to
            ' String.Empty here, so it goes down the conversion branch.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CodGrpObra_csgo)
            Else
                ' The converted text goes through the typed property rather than straight to the
                ' field, so the same GetField and SetString path writes the value.
                Me.CodGrpObra_csgo = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property


    Public Overridable Property s_TipoOrdemCompra_csgo As String
        Get
            If Me.IsColumnNull(ColumnNames.TipoOrdemCompra_csgo) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoOrdemCompra_csgo, "TipoOrdemCompra_csgo"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.TipoOrdemCompra_csgo)
            Else
                ' An input of "" takes the SetColumnNull branch, while "0" takes this branch and
                ' is stored as a value. "0" and "" therefore give different results: a zero byte
                ' and NULL. Turning the text into a Byte is left to SetByteAsString.
                Me.TipoOrdemCompra_csgo = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property


    Public Overridable Property s_EnderecoEntrega_csgo As String
        Get
            If Me.IsColumnNull(ColumnNames.EnderecoEntrega_csgo) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.EnderecoEntrega_csgo, "EnderecoEntrega_csgo"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.EnderecoEntrega_csgo)
            Else
                ' Same branch choice as s_TipoOrdemCompra_csgo. This is the way to clear the
                ' column from text, since the typed Byte property has no value that stands for
                ' NULL.
                Me.EnderecoEntrega_csgo = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property


    Public Overridable Property s_EnderecoFaturamento_csgo As String
        Get
            If Me.IsColumnNull(ColumnNames.EnderecoFaturamento_csgo) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.EnderecoFaturamento_csgo, "EnderecoFaturamento_csgo"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.EnderecoFaturamento_csgo)
            Else
                Me.EnderecoFaturamento_csgo = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property


    Public Overridable Property s_CodEmpPag_csgo As String
        Get
            If Me.IsColumnNull(ColumnNames.CodEmpPag_csgo) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodEmpPag_csgo, "CodEmpPag_csgo"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CodEmpPag_csgo)
            Else
                ' The text is converted by SetIntegerAsString. Whatever that helper does with text
                ' that is not an Int32 reaches the caller directly, because no Try wraps this
                ' setter.
                Me.CodEmpPag_csgo = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property


    Public Overridable Property s_CodEmpFat_csgo As String
        Get
            If Me.IsColumnNull(ColumnNames.CodEmpFat_csgo) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodEmpFat_csgo, "CodEmpFat_csgo"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CodEmpFat_csgo)
            Else
                Me.CodEmpFat_csgo = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property


    Public Overridable Property s_ObservacaoFornecedor_csgo As String
        Get
            If Me.IsColumnNull(ColumnNames.ObservacaoFornecedor_csgo) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ObservacaoFornecedor_csgo, "ObservacaoFornecedor_csgo"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ObservacaoFornecedor_csgo)
            Else
                ' Any non-empty text, including a single space, is stored as given through
                ' SetStringAsString. Only the exact empty string becomes NULL.
                Me.ObservacaoFornecedor_csgo = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property


    Public Overridable Property s_PorcTolEntrega_csgo As String
        Get
            If Me.IsColumnNull(ColumnNames.PorcTolEntrega_csgo) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcTolEntrega_csgo, "PorcTolEntrega_csgo"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.PorcTolEntrega_csgo)
            Else
                ' Parsing of the text into a Double, including how the decimal separator is read,
                ' is done entirely by SetDoubleAsString.
                Me.PorcTolEntrega_csgo = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property


    Public Overridable Property s_PorcTolEntregaPreco_csgo As String
        Get
            If Me.IsColumnNull(ColumnNames.PorcTolEntregaPreco_csgo) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcTolEntregaPreco_csgo, "PorcTolEntregaPreco_csgo"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.PorcTolEntregaPreco_csgo)
            Else
                Me.PorcTolEntregaPreco_csgo = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property


    Public Overridable Property s_PorcTolEntregaPrecoReducao_csgo As String
        Get
            If Me.IsColumnNull(ColumnNames.PorcTolEntregaPrecoReducao_csgo) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcTolEntregaPrecoReducao_csgo, "PorcTolEntregaPrecoReducao_csgo"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.PorcTolEntregaPrecoReducao_csgo)
            Else
                Me.PorcTolEntregaPrecoReducao_csgo = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property


    Public Overridable Property s_InformarLocInsumo_csgo As String
        Get
            If Me.IsColumnNull(ColumnNames.InformarLocInsumo_csgo) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.InformarLocInsumo_csgo, "InformarLocInsumo_csgo"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.InformarLocInsumo_csgo)
            Else
                ' Same conversion as the other Byte-backed s_ properties. Only the exact empty
                ' string stores NULL.
                Me.InformarLocInsumo_csgo = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property


    Public Overridable Property s_InformarPersonalizacao_csgo As String
        Get
            If Me.IsColumnNull(ColumnNames.InformarPersonalizacao_csgo) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.InformarPersonalizacao_csgo, "InformarPersonalizacao_csgo"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.InformarPersonalizacao_csgo)
            Else
                Me.InformarPersonalizacao_csgo = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property


    Public Overridable Property s_InformarRespRetirada_csgo As String
        Get
            If Me.IsColumnNull(ColumnNames.InformarRespRetirada_csgo) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.InformarRespRetirada_csgo, "InformarRespRetirada_csgo"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.InformarRespRetirada_csgo)
            Else
                Me.InformarRespRetirada_csgo = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property


    Public Overridable Property s_RecalcularDataEntrega_csgo As String
        Get
            If Me.IsColumnNull(ColumnNames.RecalcularDataEntrega_csgo) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.RecalcularDataEntrega_csgo, "RecalcularDataEntrega_csgo"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.RecalcularDataEntrega_csgo)
            Else
                Me.RecalcularDataEntrega_csgo = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property


    Public Overridable Property s_HabilitarFollowUP_csgo As String
        Get
            If Me.IsColumnNull(ColumnNames.HabilitarFollowUP_csgo) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.HabilitarFollowUP_csgo, "HabilitarFollowUP_csgo"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.HabilitarFollowUP_csgo)
            Else
                ' The text is turned into a Boolean by SetBooleanAsString, and the result is then
                ' bound as a Bit through the typed property.
                Me.HabilitarFollowUP_csgo = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Backing field for Where. It stays Nothing until first read, so an entity that never filters
    ''' never creates a WhereClause.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Created once per entity and reused. Filters added through it stay on this entity's Query
    ''' until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            If _whereClause Is Nothing Then
                ' The clause receives this entity, so every condition it adds lands on this
                ' entity's own Query and QuerySource and not on any other instance's.
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Backing field for Aggregate, created on first read in the same way as _whereClause.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Created once per entity and reused. Aggregates added through it stay on this entity's Query
    ''' until AggregateClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                ' As with Where, passing Me ties every aggregate parameter to this entity's Query.
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Builds a positional INSERT. Each parameter name, with "@" removed, becomes a column name,
    ''' and each parameter adds one "?". For that reason the order in CreateParameters is also the
    ''' order of the VALUES list.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command()

        ' Names collects the bracketed column list and Values the matching placeholders. Both grow
        ' by exactly one entry per parameter, which keeps them aligned.
        Dim Names As StringBuilder = New StringBuilder
        Dim Values As StringBuilder = New StringBuilder
        ' Plain SQL text with positional "?" placeholders. Unlike the load and the delete, no
        ' CriaDeclaracaoParametros block is prepended, because nothing refers to the parameters by
        ' name.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        ' With two parameters, for example, the loop gives Names
        ' "[CodGrpObra_csgo],[TipoOrdemCompra_csgo]," and Values "?,?,".
        For Each param As UAUADODB.Parameter In cmd.Parameters
            Names.Append("[")
            ' Example: "@PorcTolEntrega_csgo" becomes "PorcTolEntrega_csgo", so each parameter
            ' name has to be "@" followed by the exact column name for the INSERT column list to
            ' be valid.
            Names.Append(param.Name.Replace("@", ""))
            Names.Append("],")
            Values.Append("?,")
        Next

        ' Length - 1 drops the trailing comma from both builders. CreateParameters always appends
        ' 15 parameters, so neither builder is empty here.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, Names.ToString(0, Names.Length - 1), Values.ToString(0, Values.Length - 1))

        ' With the 15 parameters the text is "INSERT INTO [ConfigSuprimentosGruposDeObra]
        ' ([CodGrpObra_csgo],...,[HabilitarFollowUP_csgo]) VALUES (?,...,?)" with 15 placeholders.
        ' The values are bound by position, so the first "?" takes the first parameter appended.
        Return cmd

    End Function


    ''' <summary>
    ''' The update receives the same 15 parameters, including the key, in the same order as the
    ''' insert.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        ' Like the insert, this is plain text, but its wording is produced by GetSQLUpdate from
        ' the parameter collection rather than assembled here.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText


        CreateParameters(cmd)
        ' GetSQLUpdate receives the collection only after CreateParameters has filled it. Calling
        ' it earlier would hand it an empty collection.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' The delete binds only the key. Any other column values on the row play no part in which row
    ''' is removed.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim wherePrimaryKey As StringBuilder = New StringBuilder
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Only the key is appended, so the declaration block built next declares that single
        ' parameter.
        cmd.Parameters.Append( Parameters.CodGrpObra_csgo )

        ' The parameter declaration text goes before the DELETE so that the WHERE clause can refer
        ' to @CodGrpObra_csgo.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' The final text is the declaration block followed by "DELETE FROM
        ' [ConfigSuprimentosGruposDeObra] WHERE " and the condition returned by
        ' GetWherePrimaryKey, which has to refer to the @CodGrpObra_csgo name declared just before
        ' it.
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " + Me.GetWherePrimaryKey

        Return cmd
    End Function

    ''' <summary>
    ''' This order defines the INSERT column list and the position of each "?". A parameter added
    ''' here is automatically included in both the insert and the update.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		' The key comes first, so it is the first column and the first "?" of the insert, and the
		' first parameter the update receives.
		cmd.Parameters.Append( Parameters.CodGrpObra_csgo)
		cmd.Parameters.Append( Parameters.TipoOrdemCompra_csgo)
		cmd.Parameters.Append( Parameters.EnderecoEntrega_csgo)
		cmd.Parameters.Append( Parameters.EnderecoFaturamento_csgo)
		cmd.Parameters.Append( Parameters.CodEmpPag_csgo)
		cmd.Parameters.Append( Parameters.CodEmpFat_csgo)
		cmd.Parameters.Append( Parameters.ObservacaoFornecedor_csgo)
		cmd.Parameters.Append( Parameters.PorcTolEntrega_csgo)
		cmd.Parameters.Append( Parameters.PorcTolEntregaPreco_csgo)
		cmd.Parameters.Append( Parameters.PorcTolEntregaPrecoReducao_csgo)
		cmd.Parameters.Append( Parameters.InformarLocInsumo_csgo)
		cmd.Parameters.Append( Parameters.InformarPersonalizacao_csgo)
		cmd.Parameters.Append( Parameters.InformarRespRetirada_csgo)
		cmd.Parameters.Append( Parameters.RecalcularDataEntrega_csgo)
		' HabilitarFollowUP_csgo is the 15th and last entry. Reordering these lines changes the
		' column order of the insert, but names and placeholders still stay matched, because the
		' insert loop derives both from this one list.
		cmd.Parameters.Append( Parameters.HabilitarFollowUP_csgo)
	End Sub

    ''' <summary>
    ''' CodGrpObra_csgo is the single key column. It matches the one parameter bound in
    ''' LoadByPrimaryKey and GetDeleteCommand.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' A new array is returned on every call, so a caller that changes the array it received
        ' does not change the key list seen by later calls.
        Return New String() {"CodGrpObra_csgo" }
    End Function


    ''' <summary>
    ''' Positions the cursor by rewinding and then stepping forward Index times. For example, Index
    ''' 2 gives Rewind followed by two MoveNext calls, which lands on the third row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' If Index is at or past RowCount, the loop steps RowCount - 1 times from the first row.
        ' With 3 rows and Index 5, that is two MoveNext calls, leaving the cursor on the last
        ' row.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            ' With RowCount 0, an Index of 0 also reaches this branch (0 >= 0). The bound is then
            ' -2, so the loop body never runs and only Rewind happens.
            For intI As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        Else
            ' Zero and negative indexes both land on the first row.
            If Index <= 0 Then
                MyBase.Rewind()
            Else
                MyBase.Rewind()
                ' The bound Index - 1 gives exactly Index steps. For example, Index 1 gives one
                ' MoveNext and lands on the second row.
                For intI As Integer = 0 To Index - 1
                    MyBase.MoveNext()
                Next
            End If
        End If
    End Sub


    ''' <summary>
    ''' Backing field for Joins. Once set, it is never replaced in this class, so Query receives
    ''' this proxy through SetJoins only once.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' The first access creates the proxy and registers it on Query through SetJoins, so joins
    ''' added later through it become part of that query. Later accesses return the same proxy.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' Registration happens in the same step as creation, so the proxy a caller
                ' receives is already the one the Query reads joins from.
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property


    ''' <summary>
    ''' The Catch only rethrows, so ExceptionValoresInvalidos reaches the caller unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objConfigSuprimentosGruposDeObraInfo As ConfigSuprimentosGruposDeObraInfo)
        Try
            ' Only the not-null check exists, so ValidaDados passes or fails on exactly the rules
            ' in ValidaDadosNotNull.
            ValidaDadosNotNull(objConfigSuprimentosGruposDeObraInfo)
        Catch ex As Exception
            ' A bare Throw rethrows the original exception with its stack trace intact, unlike
            ' Throw ex. The same holds for every Catch in this class.
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal CodGrpObra_csgo As String)

    End Sub

    ''' <summary>
    ''' Of all the columns, only CodGrpObra_csgo is required here. The names of invalid columns are
    ''' collected with a trailing comma, giving for example "CodGrpObra_csgo,".
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objConfigSuprimentosGruposDeObraInfo As ConfigSuprimentosGruposDeObraInfo)
        ' Names of failing columns are appended here, so a single exception can report several
        ' columns if more checks are added.
        Dim strValoresInvalidos As String = ""
        ' If the Info object itself is Nothing, reading its CodGrpObra_csgo raises a
        ' NullReferenceException, and the Catch rethrows it unchanged instead of reporting it as
        ' ExceptionValoresInvalidos.
        Try
            ' parametro tipo string
            If objConfigSuprimentosGruposDeObraInfo.CodGrpObra_csgo Is Nothing Then
                ' Using the ColumnNames constant means the message names the column exactly as the
                ' table does.
                strValoresInvalidos = strValoresInvalidos & ColumnNames.CodGrpObra_csgo + ","
            End If
            ' An empty string passes this check, because only Nothing is counted as invalid.
            If strValoresInvalidos <> "" Then
                ' The first constructor argument is an empty string, and the collected names, such
                ' as "CodGrpObra_csgo,", go in the second.
                Throw New ExceptionValoresInvalidos("", strValoresInvalidos)

            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Works on the loaded recordset only; nothing is written to the database here. If a loaded row
    ''' has the same key, that row is overwritten; otherwise a new row is added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objConfigSuprimentosGruposDeObraInfo As ConfigSuprimentosGruposDeObraInfo)
        Try
            ' Validation runs before any row is added or found, so a Nothing key leaves the
            ' recordset unchanged.
            ValidaDados(objConfigSuprimentosGruposDeObraInfo)

            ' FindByPrimaryKey runs only when rows are loaded. With RowCount 0, a new row is added
            ' straight away.
            If MyBase.RowCount <> 0 Then
                ' The Info object is passed as is. FindByPrimaryKey is expected to use its key to
                ' position the recordset, and the EOF test that follows reads the outcome.
                FindByPrimaryKey(objConfigSuprimentosGruposDeObraInfo)
                ' EOF after the search means the key was not found, so a new row is needed. If the
                ' key was found, the fields below overwrite that row.
                If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' With no rows loaded, no search is made, so AddNew(Info) on an empty entity
                ' always adds a row, even if the key already exists in the database.
                MyBase.AddNew()
            End If

            ' The key, TipoOrdemCompra_csgo, the Informar flags, RecalcularDataEntrega_csgo and
            ' HabilitarFollowUP_csgo are always copied. The columns in between keep NULL when the
            ' source has NULL, instead of taking the default of their value type.
            Me.CodGrpObra_csgo = objConfigSuprimentosGruposDeObraInfo.CodGrpObra_csgo
            ' Both of these are assigned without a null check, unlike the eight nullable columns
            ' that follow.
            Me.TipoOrdemCompra_csgo = objConfigSuprimentosGruposDeObraInfo.TipoOrdemCompra_csgo
            If objConfigSuprimentosGruposDeObraInfo.IsColumnNull(objConfigSuprimentosGruposDeObraInfo.ColumnNames.EnderecoEntrega_csgo) Then
                ' The column name for this entity's SetColumnNull comes from the Info object's
                ' ColumnNames. It has to equal this class's constant for the right field to be
                ' cleared.
                Me.SetColumnNull(objConfigSuprimentosGruposDeObraInfo.ColumnNames.EnderecoEntrega_csgo)
            Else
                Me.EnderecoEntrega_csgo = objConfigSuprimentosGruposDeObraInfo.EnderecoEntrega_csgo
            End If
            If objConfigSuprimentosGruposDeObraInfo.IsColumnNull(objConfigSuprimentosGruposDeObraInfo.ColumnNames.EnderecoFaturamento_csgo) Then
                Me.SetColumnNull(objConfigSuprimentosGruposDeObraInfo.ColumnNames.EnderecoFaturamento_csgo)
            Else
                Me.EnderecoFaturamento_csgo = objConfigSuprimentosGruposDeObraInfo.EnderecoFaturamento_csgo
            End If
            If objConfigSuprimentosGruposDeObraInfo.IsColumnNull(objConfigSuprimentosGruposDeObraInfo.ColumnNames.CodEmpPag_csgo) Then
                Me.SetColumnNull(objConfigSuprimentosGruposDeObraInfo.ColumnNames.CodEmpPag_csgo)
            Else
                Me.CodEmpPag_csgo = objConfigSuprimentosGruposDeObraInfo.CodEmpPag_csgo
            End If
            If objConfigSuprimentosGruposDeObraInfo.IsColumnNull(objConfigSuprimentosGruposDeObraInfo.ColumnNames.CodEmpFat_csgo) Then
                Me.SetColumnNull(objConfigSuprimentosGruposDeObraInfo.ColumnNames.CodEmpFat_csgo)
            Else
                Me.CodEmpFat_csgo = objConfigSuprimentosGruposDeObraInfo.CodEmpFat_csgo
            End If
            If objConfigSuprimentosGruposDeObraInfo.IsColumnNull(objConfigSuprimentosGruposDeObraInfo.ColumnNames.ObservacaoFornecedor_csgo) Then
                Me.SetColumnNull(objConfigSuprimentosGruposDeObraInfo.ColumnNames.ObservacaoFornecedor_csgo)
            Else
                Me.ObservacaoFornecedor_csgo = objConfigSuprimentosGruposDeObraInfo.ObservacaoFornecedor_csgo
            End If
            If objConfigSuprimentosGruposDeObraInfo.IsColumnNull(objConfigSuprimentosGruposDeObraInfo.ColumnNames.PorcTolEntrega_csgo) Then
                Me.SetColumnNull(objConfigSuprimentosGruposDeObraInfo.ColumnNames.PorcTolEntrega_csgo)
            Else
                Me.PorcTolEntrega_csgo = objConfigSuprimentosGruposDeObraInfo.PorcTolEntrega_csgo
            End If
            If objConfigSuprimentosGruposDeObraInfo.IsColumnNull(objConfigSuprimentosGruposDeObraInfo.ColumnNames.PorcTolEntregaPreco_csgo) Then
                Me.SetColumnNull(objConfigSuprimentosGruposDeObraInfo.ColumnNames.PorcTolEntregaPreco_csgo)
            Else
                Me.PorcTolEntregaPreco_csgo = objConfigSuprimentosGruposDeObraInfo.PorcTolEntregaPreco_csgo
            End If
            If objConfigSuprimentosGruposDeObraInfo.IsColumnNull(objConfigSuprimentosGruposDeObraInfo.ColumnNames.PorcTolEntregaPrecoReducao_csgo) Then
                Me.SetColumnNull(objConfigSuprimentosGruposDeObraInfo.ColumnNames.PorcTolEntregaPrecoReducao_csgo)
            Else
                Me.PorcTolEntregaPrecoReducao_csgo = objConfigSuprimentosGruposDeObraInfo.PorcTolEntregaPrecoReducao_csgo
            End If
            ' From here on the values are copied directly. If the Info flags were never set, their
            ' defaults are written into the row.
            Me.InformarLocInsumo_csgo = objConfigSuprimentosGruposDeObraInfo.InformarLocInsumo_csgo
            Me.InformarPersonalizacao_csgo = objConfigSuprimentosGruposDeObraInfo.InformarPersonalizacao_csgo
            Me.InformarRespRetirada_csgo = objConfigSuprimentosGruposDeObraInfo.InformarRespRetirada_csgo
            Me.RecalcularDataEntrega_csgo = objConfigSuprimentosGruposDeObraInfo.RecalcularDataEntrega_csgo
            ' The method only fills the current row. Nothing is written to the database, and the
            ' row stays positioned where AddNew or FindByPrimaryKey left it.
            Me.HabilitarFollowUP_csgo = objConfigSuprimentosGruposDeObraInfo.HabilitarFollowUP_csgo
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs first, so a Nothing key is rejected before MyBase.Insert is called.
    ''' </summary>
    Public Sub Insert(ByVal objConfigSuprimentosGruposDeObraInfo As ConfigSuprimentosGruposDeObraInfo)
        Try
            ValidaDados(objConfigSuprimentosGruposDeObraInfo)

            ' The base receives the same Info object that was validated. What it writes and how is
            ' left entirely to MyBase.Insert.
            MyBase.Insert(objConfigSuprimentosGruposDeObraInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The same validation as Insert: a Nothing key is rejected before MyBase.Alter is called.
    ''' </summary>
    Public Sub Alter(ByVal objConfigSuprimentosGruposDeObraInfo As ConfigSuprimentosGruposDeObraInfo)
        Try
            ' Alter uses exactly the same check as Insert, so a Nothing key fails before the base
            ' update is reached.
            ValidaDados(objConfigSuprimentosGruposDeObraInfo)


            ' The whole Info object is handed to the base, so the Info object is the only source
            ' of the values used.
            MyBase.Alter(objConfigSuprimentosGruposDeObraInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Only the key is filled in on the Info object. The delete command binds nothing else.
    ''' </summary>
    Public Sub Delete(ByVal CodGrpObra_csgo As String)
        Try
            ValidaDELETE( CodGrpObra_csgo)
            ' Only the key is filled in on the new Info object. Every other column keeps the Info
            ' object's defaults, which the delete does not use.
            Dim objConfigSuprimentosGruposDeObraInfo As New ConfigSuprimentosGruposDeObraInfo()
            objConfigSuprimentosGruposDeObraInfo.CodGrpObra_csgo = CodGrpObra_csgo
            ' Overload resolution picks Delete(Info) here, because the argument is an Info object,
            ' so this is not a recursive call to Delete(String).
            Delete(objConfigSuprimentosGruposDeObraInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes from the database and then from the loaded recordset, so the in-memory rows keep
    ''' matching the table.
    ''' </summary>
    Public Sub Delete(ByVal objConfigSuprimentosGruposDeObraInfo As ConfigSuprimentosGruposDeObraInfo)
		Dim objConfigSuprimentosGruposDeObra As ConfigSuprimentosGruposDeObra = New ConfigSuprimentosGruposDeObra ()
        Try
            ' The key is passed on from the Info object, so both Delete overloads reach the same
            ' check.
            ValidaDELETE( objConfigSuprimentosGruposDeObraInfo.CodGrpObra_csgo)

            ' The database row is removed first. The loaded recordset is adjusted only after this
            ' call returns without throwing.
            MyBase.Delete(objConfigSuprimentosGruposDeObraInfo)

			' With no rows loaded there is nothing to adjust in memory, and the position and
			' filter are left as they are.
			If Me.RowCount <> 0 Then
				' Armazena a posição e filtro
				Me.ArmazenarPosicaoEFiltro()

                ' Filtra o objeto pela chave primaria
                Dim objConfigSuprimentosGruposDeObraInfoRetorno As ConfigSuprimentosGruposDeObraInfo = New ConfigSuprimentosGruposDeObraInfo()
                ' Only the key is needed to locate the loaded row.
                objConfigSuprimentosGruposDeObraInfoRetorno.CodGrpObra_csgo = objConfigSuprimentosGruposDeObraInfo.CodGrpObra_csgo
                ' The search uses a separate Info object that carries only the key, so the
                ' remaining values in the caller's object play no part in finding the loaded row.
                FindByPrimaryKey(objConfigSuprimentosGruposDeObraInfoRetorno)

                ' Se existir o registro então apaga
                If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    ' The current row is the one FindByPrimaryKey positioned on. adAffectCurrent
                    ' limits both the delete and the AcceptChanges call to that single row.
                    CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    ' AcceptChanges on the current row only commits the in-memory removal, so the
                    ' recordset no longer treats that row as a pending delete.
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

				' Restaura a posição e filtro
				Me.RestaurarPosicaoFiltro()

			End If

        Catch ex As Exception
            Throw
        End Try
    End Sub
	
    ''' <summary>
    ''' Copies the current row into a new Info object.
    ''' </summary>
    Public Function GetInfoData() As ConfigSuprimentosGruposDeObraInfo
        ' A new Info object is created on each call, so changes made to the returned object never
        ' reach the recordset unless it is passed back through AddNew(Info) or Alter.
        Dim objConfigSuprimentosGruposDeObraInfo As ConfigSuprimentosGruposDeObraInfo = New ConfigSuprimentosGruposDeObraInfo()
        ' With no current row, EOF or BOF is true, so nothing is copied and the returned Info
        ' keeps its defaults. Columns that are NULL are also left at the Info object's default.
        If (Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF) AndAlso (Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF) Then
            ' The key and TipoOrdemCompra_csgo are copied without a null check, mirroring the way
            ' AddNew(Info) writes them.
            objConfigSuprimentosGruposDeObraInfo.CodGrpObra_csgo = Me.CodGrpObra_csgo
            objConfigSuprimentosGruposDeObraInfo.TipoOrdemCompra_csgo = Me.TipoOrdemCompra_csgo
            If Not IsColumnNull(ColumnNames.EnderecoEntrega_csgo) Then
                objConfigSuprimentosGruposDeObraInfo.EnderecoEntrega_csgo = Me.EnderecoEntrega_csgo
            End If
            If Not IsColumnNull(ColumnNames.EnderecoFaturamento_csgo) Then
                objConfigSuprimentosGruposDeObraInfo.EnderecoFaturamento_csgo = Me.EnderecoFaturamento_csgo
            End If
            If Not IsColumnNull(ColumnNames.CodEmpPag_csgo) Then
                objConfigSuprimentosGruposDeObraInfo.CodEmpPag_csgo = Me.CodEmpPag_csgo
            End If
            If Not IsColumnNull(ColumnNames.CodEmpFat_csgo) Then
                objConfigSuprimentosGruposDeObraInfo.CodEmpFat_csgo = Me.CodEmpFat_csgo
            End If
            If Not IsColumnNull(ColumnNames.ObservacaoFornecedor_csgo) Then
                objConfigSuprimentosGruposDeObraInfo.ObservacaoFornecedor_csgo = Me.ObservacaoFornecedor_csgo
            End If
            If Not IsColumnNull(ColumnNames.PorcTolEntrega_csgo) Then
                objConfigSuprimentosGruposDeObraInfo.PorcTolEntrega_csgo = Me.PorcTolEntrega_csgo
            End If
            If Not IsColumnNull(ColumnNames.PorcTolEntregaPreco_csgo) Then
                objConfigSuprimentosGruposDeObraInfo.PorcTolEntregaPreco_csgo = Me.PorcTolEntregaPreco_csgo
            End If
            If Not IsColumnNull(ColumnNames.PorcTolEntregaPrecoReducao_csgo) Then
                objConfigSuprimentosGruposDeObraInfo.PorcTolEntregaPrecoReducao_csgo = Me.PorcTolEntregaPrecoReducao_csgo
            End If
            ' Like AddNew(Info), the flags are copied without a null check, so this method and
            ' AddNew(Info) treat the same eight columns as nullable.
            objConfigSuprimentosGruposDeObraInfo.InformarLocInsumo_csgo = Me.InformarLocInsumo_csgo
            objConfigSuprimentosGruposDeObraInfo.InformarPersonalizacao_csgo = Me.InformarPersonalizacao_csgo
            objConfigSuprimentosGruposDeObraInfo.InformarRespRetirada_csgo = Me.InformarRespRetirada_csgo
            objConfigSuprimentosGruposDeObraInfo.RecalcularDataEntrega_csgo = Me.RecalcularDataEntrega_csgo
            objConfigSuprimentosGruposDeObraInfo.HabilitarFollowUP_csgo = Me.HabilitarFollowUP_csgo
        End If
        Return objConfigSuprimentosGruposDeObraInfo
    End Function


    ''' <summary>
    ''' Each property returns the ADODB parameter for one column, with its type and size. These are
    ''' used by CreateParameters, the delete command, filters, aggregates and join conditions.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public Class Parameters

        
        ''' <summary>
        ''' Shared and read-only, but each read builds a new parameter through CriaADODBAParameter,
        ''' so changing a returned parameter's value does not affect the next read.
        ''' </summary>
        Public Shared ReadOnly Property CodGrpObra_csgo As UAUADODB.Parameter
            Get
                ' The key is a VarChar of 30 characters, and this same definition is used wherever
                ' the key is bound.
                Return UAUADODBUtil.CriaADODBAParameter("@CodGrpObra_csgo", SqlDbType.VarChar, 30)
            End Get
        End Property
        
        
        Public Shared ReadOnly Property TipoOrdemCompra_csgo As UAUADODB.Parameter
            Get
                ' Size 0 is passed for the fixed-width types. Only the two VarChar entries carry a
                ' length, 30 and 1000.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoOrdemCompra_csgo", SqlDbType.TinyInt, 0)
            End Get
        End Property
        
        
        Public Shared ReadOnly Property EnderecoEntrega_csgo As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EnderecoEntrega_csgo", SqlDbType.TinyInt, 0)
            End Get
        End Property
        
        
        Public Shared ReadOnly Property EnderecoFaturamento_csgo As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EnderecoFaturamento_csgo", SqlDbType.TinyInt, 0)
            End Get
        End Property
        
        
        Public Shared ReadOnly Property CodEmpPag_csgo As UAUADODB.Parameter
            Get
                ' The two Int32 columns are bound as SqlDbType.Int with size 0, like the TinyInt
                ' entries.
                Return UAUADODBUtil.CriaADODBAParameter("@CodEmpPag_csgo", SqlDbType.Int, 0)
            End Get
        End Property
        
        
        Public Shared ReadOnly Property CodEmpFat_csgo As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodEmpFat_csgo", SqlDbType.Int, 0)
            End Get
        End Property
        
        
        Public Shared ReadOnly Property ObservacaoFornecedor_csgo As UAUADODB.Parameter
            Get
                ' The notes column is bound as a VarChar of 1000 characters.
                Return UAUADODBUtil.CriaADODBAParameter("@ObservacaoFornecedor_csgo", SqlDbType.VarChar, 1000)
            End Get
        End Property
        
        
        Public Shared ReadOnly Property PorcTolEntrega_csgo As UAUADODB.Parameter
            Get
                ' The three tolerance columns are bound as adDouble with 5 and 2 passed as the
                ' extra size arguments, while the property setters accept any Double.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcTolEntrega_csgo", UAUADODB.DataTypeEnum.adDouble, 5, 2)
            End Get
        End Property
        
        
        Public Shared ReadOnly Property PorcTolEntregaPreco_csgo As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcTolEntregaPreco_csgo", UAUADODB.DataTypeEnum.adDouble, 5, 2)
            End Get
        End Property
        
        
        Public Shared ReadOnly Property PorcTolEntregaPrecoReducao_csgo As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcTolEntregaPrecoReducao_csgo", UAUADODB.DataTypeEnum.adDouble, 5, 2)
            End Get
        End Property
        
        
        Public Shared ReadOnly Property InformarLocInsumo_csgo As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@InformarLocInsumo_csgo", SqlDbType.TinyInt, 0)
            End Get
        End Property
        
        
        Public Shared ReadOnly Property InformarPersonalizacao_csgo As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@InformarPersonalizacao_csgo", SqlDbType.TinyInt, 0)
            End Get
        End Property
        
        
        Public Shared ReadOnly Property InformarRespRetirada_csgo As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@InformarRespRetirada_csgo", SqlDbType.TinyInt, 0)
            End Get
        End Property
        
        
        Public Shared ReadOnly Property RecalcularDataEntrega_csgo As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@RecalcularDataEntrega_csgo", SqlDbType.TinyInt, 0)
            End Get
        End Property
        
        
        Public Shared ReadOnly Property HabilitarFollowUP_csgo As UAUADODB.Parameter
            Get
                ' The only Bit parameter, which matches the only Boolean property.
                Return UAUADODBUtil.CriaADODBAParameter("@HabilitarFollowUP_csgo", SqlDbType.Bit, 0)
            End Get
        End Property
        
    End Class


    ''' <summary>
    ''' COM-visible counterpart of ColumnNames. The same names are exposed through instance
    ''' properties, reached via ColumnNamesCOM.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()>
    Public Class ConfigSuprimentosGruposDeObraColumnNames

        
        ''' <summary>
        ''' Each property returns the same literal as the matching ColumnNames constant. The two
        ''' lists are separate literals and have to be changed together.
        ''' </summary>
        Public ReadOnly Property CodGrpObra_csgo As String
            Get
                Return "CodGrpObra_csgo"
            End Get
        End Property
        

        Public ReadOnly Property TipoOrdemCompra_csgo As String
            Get
                Return "TipoOrdemCompra_csgo"
            End Get
        End Property
        

        Public ReadOnly Property EnderecoEntrega_csgo As String
            Get
                Return "EnderecoEntrega_csgo"
            End Get
        End Property
        

        Public ReadOnly Property EnderecoFaturamento_csgo As String
            Get
                Return "EnderecoFaturamento_csgo"
            End Get
        End Property
        

        Public ReadOnly Property CodEmpPag_csgo As String
            Get
                Return "CodEmpPag_csgo"
            End Get
        End Property
        

        Public ReadOnly Property CodEmpFat_csgo As String
            Get
                Return "CodEmpFat_csgo"
            End Get
        End Property
        

        Public ReadOnly Property ObservacaoFornecedor_csgo As String
            Get
                Return "ObservacaoFornecedor_csgo"
            End Get
        End Property
        

        Public ReadOnly Property PorcTolEntrega_csgo As String
            Get
                Return "PorcTolEntrega_csgo"
            End Get
        End Property
        

        Public ReadOnly Property PorcTolEntregaPreco_csgo As String
            Get
                Return "PorcTolEntregaPreco_csgo"
            End Get
        End Property
        

        Public ReadOnly Property PorcTolEntregaPrecoReducao_csgo As String
            Get
                Return "PorcTolEntregaPrecoReducao_csgo"
            End Get
        End Property
        

        Public ReadOnly Property InformarLocInsumo_csgo As String
            Get
                Return "InformarLocInsumo_csgo"
            End Get
        End Property
        

        Public ReadOnly Property InformarPersonalizacao_csgo As String
            Get
                Return "InformarPersonalizacao_csgo"
            End Get
        End Property
        

        Public ReadOnly Property InformarRespRetirada_csgo As String
            Get
                Return "InformarRespRetirada_csgo"
            End Get
        End Property
        

        Public ReadOnly Property RecalcularDataEntrega_csgo As String
            Get
                Return "RecalcularDataEntrega_csgo"
            End Get
        End Property
        

        Public ReadOnly Property HabilitarFollowUP_csgo As String
            Get
                Return "HabilitarFollowUP_csgo"
            End Get
        End Property
        

    End Class

    ''' <summary>
    ''' Column names as constants, used for null checks and to build where, aggregate and join
    ''' parameters. Each constant has to equal the real column name.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public Class ColumnNames

        ''' <summary>
        ''' Const values are copied into the code that references them, so renaming a column here
        ''' also requires rebuilding that code. The names feed IsColumnNull, SetColumnNull and every
        ''' WhereParameter and AggregateParameter below.
        ''' </summary>
        Public Const CodGrpObra_csgo As String = "CodGrpObra_csgo"
        Public Const TipoOrdemCompra_csgo As String = "TipoOrdemCompra_csgo"
        Public Const EnderecoEntrega_csgo As String = "EnderecoEntrega_csgo"
        Public Const EnderecoFaturamento_csgo As String = "EnderecoFaturamento_csgo"
        Public Const CodEmpPag_csgo As String = "CodEmpPag_csgo"
        Public Const CodEmpFat_csgo As String = "CodEmpFat_csgo"
        Public Const ObservacaoFornecedor_csgo As String = "ObservacaoFornecedor_csgo"
        Public Const PorcTolEntrega_csgo As String = "PorcTolEntrega_csgo"
        Public Const PorcTolEntregaPreco_csgo As String = "PorcTolEntregaPreco_csgo"
        Public Const PorcTolEntregaPrecoReducao_csgo As String = "PorcTolEntregaPrecoReducao_csgo"
        Public Const InformarLocInsumo_csgo As String = "InformarLocInsumo_csgo"
        Public Const InformarPersonalizacao_csgo As String = "InformarPersonalizacao_csgo"
        Public Const InformarRespRetirada_csgo As String = "InformarRespRetirada_csgo"
        Public Const RecalcularDataEntrega_csgo As String = "RecalcularDataEntrega_csgo"
        Public Const HabilitarFollowUP_csgo As String = "HabilitarFollowUP_csgo"

    End Class

    ''' <summary>
    ''' Holds one Field slot per column. Each typed property passes its slot, together with the
    ''' column name, to GetField.
    ''' </summary>
    Private Class MyFields

        
        Public Property CodGrpObra_csgo As UAUADODB.Field
        
        
        Public Property TipoOrdemCompra_csgo As UAUADODB.Field
        
        
        Public Property EnderecoEntrega_csgo As UAUADODB.Field
        
        
        Public Property EnderecoFaturamento_csgo As UAUADODB.Field
        
        
        Public Property CodEmpPag_csgo As UAUADODB.Field
        
        
        Public Property CodEmpFat_csgo As UAUADODB.Field
        
        
        Public Property ObservacaoFornecedor_csgo As UAUADODB.Field
        
        
        Public Property PorcTolEntrega_csgo As UAUADODB.Field
        
        
        Public Property PorcTolEntregaPreco_csgo As UAUADODB.Field
        
        
        Public Property PorcTolEntregaPrecoReducao_csgo As UAUADODB.Field
        
        
        Public Property InformarLocInsumo_csgo As UAUADODB.Field
        
        
        Public Property InformarPersonalizacao_csgo As UAUADODB.Field
        
        
        Public Property InformarRespRetirada_csgo As UAUADODB.Field
        
        
        Public Property RecalcularDataEntrega_csgo As UAUADODB.Field
        
        
        Public Property HabilitarFollowUP_csgo As UAUADODB.Field
        
    End Class

	''' <summary>
	''' One MyFields per entity. Its Field references are passed to GetField together with the
	''' column name.
	''' </summary>
	Private fields As MyFields = New MyFields()

    ''' <summary>
    ''' Filters on this table. Each TearOff property access adds a new equality parameter to the
    ''' entity's Query. The plain properties add it once and then return the cached parameter.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public Class WhereClause

        ''' <summary>
        ''' The entity is typed as BusinessEntity, so only its Query and QuerySource are used by the
        ''' clause and its tear-off.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' One tear-off per clause, created on first read. All cached properties below create their
		''' condition through it.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "TearOffWhereParameter class"

		<ComVisibleAttribute(False)>
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property CodGrpObra_csgo() As WhereParameter
				Get
					' The column name and a new parameter definition are paired with the Equal
					' operand. Any other comparison has to be set on the returned WhereParameter.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodGrpObra_csgo, Parameters.CodGrpObra_csgo, WhereParameter.Operand.Equal)
					' Every access adds another parameter. Reading TearOff.CodGrpObra_csgo twice
					' therefore adds two conditions on the same column.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoOrdemCompra_csgo() As WhereParameter
				Get
					' Same pattern as CodGrpObra_csgo: each read builds, adds and returns a new
					' equality condition on this column.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoOrdemCompra_csgo, Parameters.TipoOrdemCompra_csgo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EnderecoEntrega_csgo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EnderecoEntrega_csgo, Parameters.EnderecoEntrega_csgo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EnderecoFaturamento_csgo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EnderecoFaturamento_csgo, Parameters.EnderecoFaturamento_csgo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodEmpPag_csgo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodEmpPag_csgo, Parameters.CodEmpPag_csgo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodEmpFat_csgo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodEmpFat_csgo, Parameters.CodEmpFat_csgo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObservacaoFornecedor_csgo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ObservacaoFornecedor_csgo, Parameters.ObservacaoFornecedor_csgo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcTolEntrega_csgo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcTolEntrega_csgo, Parameters.PorcTolEntrega_csgo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcTolEntregaPreco_csgo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcTolEntregaPreco_csgo, Parameters.PorcTolEntregaPreco_csgo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcTolEntregaPrecoReducao_csgo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcTolEntregaPrecoReducao_csgo, Parameters.PorcTolEntregaPrecoReducao_csgo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property InformarLocInsumo_csgo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.InformarLocInsumo_csgo, Parameters.InformarLocInsumo_csgo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property InformarPersonalizacao_csgo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.InformarPersonalizacao_csgo, Parameters.InformarPersonalizacao_csgo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property InformarRespRetirada_csgo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.InformarRespRetirada_csgo, Parameters.InformarRespRetirada_csgo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RecalcularDataEntrega_csgo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.RecalcularDataEntrega_csgo, Parameters.RecalcularDataEntrega_csgo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HabilitarFollowUP_csgo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.HabilitarFollowUP_csgo, Parameters.HabilitarFollowUP_csgo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' The owning clause, reached through its _entity to add conditions to that entity's
			''' Query.
			''' </summary>
			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' Cached, so repeated reads refer to one condition. The cache stays until
		''' WhereClauseReset.
		''' </summary>
		Public ReadOnly Property CodGrpObra_csgo() As WhereParameter 
			Get
				' Only the first read goes through TearOff and adds a condition. Later reads
				' return the same object, so changing its value changes that single condition.
				If _CodGrpObra_csgo_W Is Nothing Then
					_CodGrpObra_csgo_W = TearOff.CodGrpObra_csgo
				End If
				Return _CodGrpObra_csgo_W
			End Get
		End Property

		Public ReadOnly Property TipoOrdemCompra_csgo() As WhereParameter 
			Get
				If _TipoOrdemCompra_csgo_W Is Nothing Then
					_TipoOrdemCompra_csgo_W = TearOff.TipoOrdemCompra_csgo
				End If
				Return _TipoOrdemCompra_csgo_W
			End Get
		End Property

		Public ReadOnly Property EnderecoEntrega_csgo() As WhereParameter 
			Get
				If _EnderecoEntrega_csgo_W Is Nothing Then
					_EnderecoEntrega_csgo_W = TearOff.EnderecoEntrega_csgo
				End If
				Return _EnderecoEntrega_csgo_W
			End Get
		End Property

		Public ReadOnly Property EnderecoFaturamento_csgo() As WhereParameter 
			Get
				If _EnderecoFaturamento_csgo_W Is Nothing Then
					_EnderecoFaturamento_csgo_W = TearOff.EnderecoFaturamento_csgo
				End If
				Return _EnderecoFaturamento_csgo_W
			End Get
		End Property

		Public ReadOnly Property CodEmpPag_csgo() As WhereParameter 
			Get
				If _CodEmpPag_csgo_W Is Nothing Then
					_CodEmpPag_csgo_W = TearOff.CodEmpPag_csgo
				End If
				Return _CodEmpPag_csgo_W
			End Get
		End Property

		Public ReadOnly Property CodEmpFat_csgo() As WhereParameter 
			Get
				If _CodEmpFat_csgo_W Is Nothing Then
					_CodEmpFat_csgo_W = TearOff.CodEmpFat_csgo
				End If
				Return _CodEmpFat_csgo_W
			End Get
		End Property

		Public ReadOnly Property ObservacaoFornecedor_csgo() As WhereParameter 
			Get
				If _ObservacaoFornecedor_csgo_W Is Nothing Then
					_ObservacaoFornecedor_csgo_W = TearOff.ObservacaoFornecedor_csgo
				End If
				Return _ObservacaoFornecedor_csgo_W
			End Get
		End Property

		Public ReadOnly Property PorcTolEntrega_csgo() As WhereParameter 
			Get
				If _PorcTolEntrega_csgo_W Is Nothing Then
					_PorcTolEntrega_csgo_W = TearOff.PorcTolEntrega_csgo
				End If
				Return _PorcTolEntrega_csgo_W
			End Get
		End Property

		Public ReadOnly Property PorcTolEntregaPreco_csgo() As WhereParameter 
			Get
				If _PorcTolEntregaPreco_csgo_W Is Nothing Then
					_PorcTolEntregaPreco_csgo_W = TearOff.PorcTolEntregaPreco_csgo
				End If
				Return _PorcTolEntregaPreco_csgo_W
			End Get
		End Property

		Public ReadOnly Property PorcTolEntregaPrecoReducao_csgo() As WhereParameter 
			Get
				If _PorcTolEntregaPrecoReducao_csgo_W Is Nothing Then
					_PorcTolEntregaPrecoReducao_csgo_W = TearOff.PorcTolEntregaPrecoReducao_csgo
				End If
				Return _PorcTolEntregaPrecoReducao_csgo_W
			End Get
		End Property

		Public ReadOnly Property InformarLocInsumo_csgo() As WhereParameter 
			Get
				If _InformarLocInsumo_csgo_W Is Nothing Then
					_InformarLocInsumo_csgo_W = TearOff.InformarLocInsumo_csgo
				End If
				Return _InformarLocInsumo_csgo_W
			End Get
		End Property

		Public ReadOnly Property InformarPersonalizacao_csgo() As WhereParameter 
			Get
				If _InformarPersonalizacao_csgo_W Is Nothing Then
					_InformarPersonalizacao_csgo_W = TearOff.InformarPersonalizacao_csgo
				End If
				Return _InformarPersonalizacao_csgo_W
			End Get
		End Property

		Public ReadOnly Property InformarRespRetirada_csgo() As WhereParameter 
			Get
				If _InformarRespRetirada_csgo_W Is Nothing Then
					_InformarRespRetirada_csgo_W = TearOff.InformarRespRetirada_csgo
				End If
				Return _InformarRespRetirada_csgo_W
			End Get
		End Property

		Public ReadOnly Property RecalcularDataEntrega_csgo() As WhereParameter 
			Get
				If _RecalcularDataEntrega_csgo_W Is Nothing Then
					_RecalcularDataEntrega_csgo_W = TearOff.RecalcularDataEntrega_csgo
				End If
				Return _RecalcularDataEntrega_csgo_W
			End Get
		End Property

		Public ReadOnly Property HabilitarFollowUP_csgo() As WhereParameter 
			Get
				If _HabilitarFollowUP_csgo_W Is Nothing Then
					_HabilitarFollowUP_csgo_W = TearOff.HabilitarFollowUP_csgo
				End If
				Return _HabilitarFollowUP_csgo_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column. A non-Nothing slot means that column's condition is already
		''' in the Query.
		''' </summary>
		Private _CodGrpObra_csgo_W As WhereParameter = Nothing
		Private _TipoOrdemCompra_csgo_W As WhereParameter = Nothing
		Private _EnderecoEntrega_csgo_W As WhereParameter = Nothing
		Private _EnderecoFaturamento_csgo_W As WhereParameter = Nothing
		Private _CodEmpPag_csgo_W As WhereParameter = Nothing
		Private _CodEmpFat_csgo_W As WhereParameter = Nothing
		Private _ObservacaoFornecedor_csgo_W As WhereParameter = Nothing
		Private _PorcTolEntrega_csgo_W As WhereParameter = Nothing
		Private _PorcTolEntregaPreco_csgo_W As WhereParameter = Nothing
		Private _PorcTolEntregaPrecoReducao_csgo_W As WhereParameter = Nothing
		Private _InformarLocInsumo_csgo_W As WhereParameter = Nothing
		Private _InformarPersonalizacao_csgo_W As WhereParameter = Nothing
		Private _InformarRespRetirada_csgo_W As WhereParameter = Nothing
		Private _RecalcularDataEntrega_csgo_W As WhereParameter = Nothing
		Private _HabilitarFollowUP_csgo_W As WhereParameter = Nothing


		''' <summary>
		''' The cached fields and the Query's where parameters have to be cleared together. Clearing
		''' only the cache would leave the old filters in place, and clearing only the Query would
		''' let the cached properties return parameters no longer in the query.
		''' </summary>
		Public Sub WhereClauseReset()

		' The slots are cleared before the Query is flushed. Both steps have to run for a later
		' read to add a fresh condition.
		_CodGrpObra_csgo_W = Nothing
		_TipoOrdemCompra_csgo_W = Nothing
		_EnderecoEntrega_csgo_W = Nothing
		_EnderecoFaturamento_csgo_W = Nothing
		_CodEmpPag_csgo_W = Nothing
		_CodEmpFat_csgo_W = Nothing
		_ObservacaoFornecedor_csgo_W = Nothing
		_PorcTolEntrega_csgo_W = Nothing
		_PorcTolEntregaPreco_csgo_W = Nothing
		_PorcTolEntregaPrecoReducao_csgo_W = Nothing
		_InformarLocInsumo_csgo_W = Nothing
		_InformarPersonalizacao_csgo_W = Nothing
		_InformarRespRetirada_csgo_W = Nothing
		_RecalcularDataEntrega_csgo_W = Nothing
		_HabilitarFollowUP_csgo_W = Nothing
			' Flushes the Query's where parameters, which includes conditions added through
			' TearOff that were never cached here.
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The entity whose Query holds the conditions, set once in the constructor.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class


    ''' <summary>
    ''' Aggregates on this table follow the same pattern as WhereClause. TearOff adds a new
    ''' AggregateParameter on each access, and the plain properties cache one per column until
    ''' AggregateClauseReset.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public Class AggregateClause

        ''' <summary>
        ''' The entity whose Query receives the aggregates. The clause keeps no aggregate list of
        ''' its own.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					' Created on first read and then reused, exactly as in WhereClause.
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		<ComVisibleAttribute(False)>
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		''' <summary>
		''' Every access adds another aggregate parameter to the Query.
		''' </summary>
		Public ReadOnly Property CodGrpObra_csgo() As AggregateParameter
			Get
				' An AggregateParameter carries a column name and a parameter definition but no
				' operand, unlike the WhereParameter.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodGrpObra_csgo, Parameters.CodGrpObra_csgo)
				' Unlike AddWhereParemeter, this call takes no QuerySource, so the aggregate is
				' tied to the Query alone.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoOrdemCompra_csgo() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoOrdemCompra_csgo, Parameters.TipoOrdemCompra_csgo)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property EnderecoEntrega_csgo() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EnderecoEntrega_csgo, Parameters.EnderecoEntrega_csgo)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property EnderecoFaturamento_csgo() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EnderecoFaturamento_csgo, Parameters.EnderecoFaturamento_csgo)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodEmpPag_csgo() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodEmpPag_csgo, Parameters.CodEmpPag_csgo)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodEmpFat_csgo() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodEmpFat_csgo, Parameters.CodEmpFat_csgo)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ObservacaoFornecedor_csgo() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObservacaoFornecedor_csgo, Parameters.ObservacaoFornecedor_csgo)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcTolEntrega_csgo() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcTolEntrega_csgo, Parameters.PorcTolEntrega_csgo)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcTolEntregaPreco_csgo() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcTolEntregaPreco_csgo, Parameters.PorcTolEntregaPreco_csgo)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcTolEntregaPrecoReducao_csgo() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcTolEntregaPrecoReducao_csgo, Parameters.PorcTolEntregaPrecoReducao_csgo)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property InformarLocInsumo_csgo() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.InformarLocInsumo_csgo, Parameters.InformarLocInsumo_csgo)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property InformarPersonalizacao_csgo() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.InformarPersonalizacao_csgo, Parameters.InformarPersonalizacao_csgo)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property InformarRespRetirada_csgo() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.InformarRespRetirada_csgo, Parameters.InformarRespRetirada_csgo)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property RecalcularDataEntrega_csgo() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.RecalcularDataEntrega_csgo, Parameters.RecalcularDataEntrega_csgo)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property HabilitarFollowUP_csgo() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.HabilitarFollowUP_csgo, Parameters.HabilitarFollowUP_csgo)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		Public ReadOnly Property CodGrpObra_csgo() As AggregateParameter 
			Get
				If _CodGrpObra_csgo_W Is Nothing Then
					' The first read adds the aggregate to the Query. Later reads return the same
					' parameter until AggregateClauseReset.
					_CodGrpObra_csgo_W = TearOff.CodGrpObra_csgo
				End If
				Return _CodGrpObra_csgo_W
			End Get
		End Property

		Public ReadOnly Property TipoOrdemCompra_csgo() As AggregateParameter 
			Get
				If _TipoOrdemCompra_csgo_W Is Nothing Then
					_TipoOrdemCompra_csgo_W = TearOff.TipoOrdemCompra_csgo
				End If
				Return _TipoOrdemCompra_csgo_W
			End Get
		End Property

		Public ReadOnly Property EnderecoEntrega_csgo() As AggregateParameter 
			Get
				If _EnderecoEntrega_csgo_W Is Nothing Then
					_EnderecoEntrega_csgo_W = TearOff.EnderecoEntrega_csgo
				End If
				Return _EnderecoEntrega_csgo_W
			End Get
		End Property

		Public ReadOnly Property EnderecoFaturamento_csgo() As AggregateParameter 
			Get
				If _EnderecoFaturamento_csgo_W Is Nothing Then
					_EnderecoFaturamento_csgo_W = TearOff.EnderecoFaturamento_csgo
				End If
				Return _EnderecoFaturamento_csgo_W
			End Get
		End Property

		Public ReadOnly Property CodEmpPag_csgo() As AggregateParameter 
			Get
				If _CodEmpPag_csgo_W Is Nothing Then
					_CodEmpPag_csgo_W = TearOff.CodEmpPag_csgo
				End If
				Return _CodEmpPag_csgo_W
			End Get
		End Property

		Public ReadOnly Property CodEmpFat_csgo() As AggregateParameter 
			Get
				If _CodEmpFat_csgo_W Is Nothing Then
					_CodEmpFat_csgo_W = TearOff.CodEmpFat_csgo
				End If
				Return _CodEmpFat_csgo_W
			End Get
		End Property

		Public ReadOnly Property ObservacaoFornecedor_csgo() As AggregateParameter 
			Get
				If _ObservacaoFornecedor_csgo_W Is Nothing Then
					_ObservacaoFornecedor_csgo_W = TearOff.ObservacaoFornecedor_csgo
				End If
				Return _ObservacaoFornecedor_csgo_W
			End Get
		End Property

		Public ReadOnly Property PorcTolEntrega_csgo() As AggregateParameter 
			Get
				If _PorcTolEntrega_csgo_W Is Nothing Then
					_PorcTolEntrega_csgo_W = TearOff.PorcTolEntrega_csgo
				End If
				Return _PorcTolEntrega_csgo_W
			End Get
		End Property

		Public ReadOnly Property PorcTolEntregaPreco_csgo() As AggregateParameter 
			Get
				If _PorcTolEntregaPreco_csgo_W Is Nothing Then
					_PorcTolEntregaPreco_csgo_W = TearOff.PorcTolEntregaPreco_csgo
				End If
				Return _PorcTolEntregaPreco_csgo_W
			End Get
		End Property

		Public ReadOnly Property PorcTolEntregaPrecoReducao_csgo() As AggregateParameter 
			Get
				If _PorcTolEntregaPrecoReducao_csgo_W Is Nothing Then
					_PorcTolEntregaPrecoReducao_csgo_W = TearOff.PorcTolEntregaPrecoReducao_csgo
				End If
				Return _PorcTolEntregaPrecoReducao_csgo_W
			End Get
		End Property

		Public ReadOnly Property InformarLocInsumo_csgo() As AggregateParameter 
			Get
				If _InformarLocInsumo_csgo_W Is Nothing Then
					_InformarLocInsumo_csgo_W = TearOff.InformarLocInsumo_csgo
				End If
				Return _InformarLocInsumo_csgo_W
			End Get
		End Property

		Public ReadOnly Property InformarPersonalizacao_csgo() As AggregateParameter 
			Get
				If _InformarPersonalizacao_csgo_W Is Nothing Then
					_InformarPersonalizacao_csgo_W = TearOff.InformarPersonalizacao_csgo
				End If
				Return _InformarPersonalizacao_csgo_W
			End Get
		End Property

		Public ReadOnly Property InformarRespRetirada_csgo() As AggregateParameter 
			Get
				If _InformarRespRetirada_csgo_W Is Nothing Then
					_InformarRespRetirada_csgo_W = TearOff.InformarRespRetirada_csgo
				End If
				Return _InformarRespRetirada_csgo_W
			End Get
		End Property

		Public ReadOnly Property RecalcularDataEntrega_csgo() As AggregateParameter 
			Get
				If _RecalcularDataEntrega_csgo_W Is Nothing Then
					_RecalcularDataEntrega_csgo_W = TearOff.RecalcularDataEntrega_csgo
				End If
				Return _RecalcularDataEntrega_csgo_W
			End Get
		End Property

		Public ReadOnly Property HabilitarFollowUP_csgo() As AggregateParameter 
			Get
				If _HabilitarFollowUP_csgo_W Is Nothing Then
					_HabilitarFollowUP_csgo_W = TearOff.HabilitarFollowUP_csgo
				End If
				Return _HabilitarFollowUP_csgo_W
			End Get
		End Property

		Private _CodGrpObra_csgo_W As AggregateParameter = Nothing
		Private _TipoOrdemCompra_csgo_W As AggregateParameter = Nothing
		Private _EnderecoEntrega_csgo_W As AggregateParameter = Nothing
		Private _EnderecoFaturamento_csgo_W As AggregateParameter = Nothing
		Private _CodEmpPag_csgo_W As AggregateParameter = Nothing
		Private _CodEmpFat_csgo_W As AggregateParameter = Nothing
		Private _ObservacaoFornecedor_csgo_W As AggregateParameter = Nothing
		Private _PorcTolEntrega_csgo_W As AggregateParameter = Nothing
		Private _PorcTolEntregaPreco_csgo_W As AggregateParameter = Nothing
		Private _PorcTolEntregaPrecoReducao_csgo_W As AggregateParameter = Nothing
		Private _InformarLocInsumo_csgo_W As AggregateParameter = Nothing
		Private _InformarPersonalizacao_csgo_W As AggregateParameter = Nothing
		Private _InformarRespRetirada_csgo_W As AggregateParameter = Nothing
		Private _RecalcularDataEntrega_csgo_W As AggregateParameter = Nothing
		Private _HabilitarFollowUP_csgo_W As AggregateParameter = Nothing

		''' <summary>
		''' As in WhereClauseReset, the cache and the Query's aggregate list are cleared together so
		''' that they stay consistent.
		''' </summary>
		Public Sub AggregateClauseReset()

		' Clearing the slots lets the next cached read add a new aggregate, but only together with
		' the flush below.
		_CodGrpObra_csgo_W = Nothing
		_TipoOrdemCompra_csgo_W = Nothing
		_EnderecoEntrega_csgo_W = Nothing
		_EnderecoFaturamento_csgo_W = Nothing
		_CodEmpPag_csgo_W = Nothing
		_CodEmpFat_csgo_W = Nothing
		_ObservacaoFornecedor_csgo_W = Nothing
		_PorcTolEntrega_csgo_W = Nothing
		_PorcTolEntregaPreco_csgo_W = Nothing
		_PorcTolEntregaPrecoReducao_csgo_W = Nothing
		_InformarLocInsumo_csgo_W = Nothing
		_InformarPersonalizacao_csgo_W = Nothing
		_InformarRespRetirada_csgo_W = Nothing
		_RecalcularDataEntrega_csgo_W = Nothing
		_HabilitarFollowUP_csgo_W = Nothing
			' Also removes aggregates added through TearOff that were never cached.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class


    ''' <summary>
    ''' Wraps one JoinParameter from the Joins proxy. The conditions are stored on that
    ''' JoinParameter, not on this wrapper, so a new wrapper for the same alias still sees them.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public Class JoinClause

        ''' <summary>
        ''' Every state change in this class goes to the wrapped JoinParameter, except the cache of
        ''' returned conditions.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub
		
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' The tear-off receives the JoinParameter itself, not this wrapper, so its
					' conditions are keyed in the same dictionary that AddJoinCondition uses.
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Public Sub AddResultColumn(ByVal ColumnName As String)
			' The column name is passed on unchanged, so it has to be a column of the joined
			' table.
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			' Only the result columns are cleared. Join conditions stay in place.
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		Protected Sub ClearJoinConditions()
			' The dictionary and the cache slots have to be cleared together. The tear-off looks
			' in the dictionary first, so a condition left there would come back even after the
			' slot was cleared.
			_joinparameter.JoinConditions.Clear()
			_CodGrpObra_csgo_J = Nothing
			_TipoOrdemCompra_csgo_J = Nothing
			_EnderecoEntrega_csgo_J = Nothing
			_EnderecoFaturamento_csgo_J = Nothing
			_CodEmpPag_csgo_J = Nothing
			_CodEmpFat_csgo_J = Nothing
			_ObservacaoFornecedor_csgo_J = Nothing
			_PorcTolEntrega_csgo_J = Nothing
			_PorcTolEntregaPreco_csgo_J = Nothing
			_PorcTolEntregaPrecoReducao_csgo_J = Nothing
			_InformarLocInsumo_csgo_J = Nothing
			_InformarPersonalizacao_csgo_J = Nothing
			_InformarRespRetirada_csgo_J = Nothing
			_RecalcularDataEntrega_csgo_J = Nothing
			_HabilitarFollowUP_csgo_J = Nothing
		End Sub

		''' <summary>
		''' Returns the condition stored under the same key if there is one, so repeated calls never
		''' add a duplicate.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			' Preenche o JoinConditioParameter
			Dim jcp As JoinCondition
			' The dictionary key for this condition. It decides whether an existing condition is
			' reused.
			Dim KeyValueFrom As String
			' With no FromJoinClause, the key is the bare column name, which is the same key
			' TearOffJoinParameter uses. AddJoinCondition(Nothing, Parameters.CodGrpObra_csgo) and
			' TearOff.CodGrpObra_csgo therefore return the same condition.
			If FromJoinClause Is Nothing Then
				KeyValueFrom = ColumnParameter.Name.Replace("@","")
			Else
				' With a FromJoinClause whose alias is G and the parameter @CodGrpObra_csgo, the
				' key becomes "[G].[CodGrpObra_csgo]".
				KeyValueFrom = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
			End If
			' Order matters. If the tear-off added the condition first, the stored one, tagged
			' with the table name, is returned. If this call comes first, its untagged condition
			' is the one the tear-off returns later. An Operand given for an existing key is
			' ignored.
			If _joinparameter.JoinConditions.ContainsKey(KeyValueFrom) Then
				jcp = _joinparameter.JoinConditions(KeyValueFrom)
			Else
				' Here the table name argument is Nothing, whereas the tear-off passes
				' "ConfigSuprimentosGruposDeObra". The empty string and False are passed unchanged
				' in both places.
				jcp = New JoinCondition(KeyValueFrom, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(jcp)
			End If
			Return jcp
		End Function
		
		
		Public ReadOnly Property CodGrpObra_csgo() As JoinCondition
			Get
				If _CodGrpObra_csgo_J Is Nothing Then
					' The cache sits on the wrapper. A new JoinClause for the same alias starts
					' with empty slots, but its tear-off finds the stored condition in the
					' dictionary.
					_CodGrpObra_csgo_J = TearOff.CodGrpObra_csgo
				End If
				Return _CodGrpObra_csgo_J
			End Get
		End Property
		

		Public ReadOnly Property TipoOrdemCompra_csgo() As JoinCondition
			Get
				If _TipoOrdemCompra_csgo_J Is Nothing Then
					_TipoOrdemCompra_csgo_J = TearOff.TipoOrdemCompra_csgo
				End If
				Return _TipoOrdemCompra_csgo_J
			End Get
		End Property
		

		Public ReadOnly Property EnderecoEntrega_csgo() As JoinCondition
			Get
				If _EnderecoEntrega_csgo_J Is Nothing Then
					_EnderecoEntrega_csgo_J = TearOff.EnderecoEntrega_csgo
				End If
				Return _EnderecoEntrega_csgo_J
			End Get
		End Property
		

		Public ReadOnly Property EnderecoFaturamento_csgo() As JoinCondition
			Get
				If _EnderecoFaturamento_csgo_J Is Nothing Then
					_EnderecoFaturamento_csgo_J = TearOff.EnderecoFaturamento_csgo
				End If
				Return _EnderecoFaturamento_csgo_J
			End Get
		End Property
		

		Public ReadOnly Property CodEmpPag_csgo() As JoinCondition
			Get
				If _CodEmpPag_csgo_J Is Nothing Then
					_CodEmpPag_csgo_J = TearOff.CodEmpPag_csgo
				End If
				Return _CodEmpPag_csgo_J
			End Get
		End Property
		

		Public ReadOnly Property CodEmpFat_csgo() As JoinCondition
			Get
				If _CodEmpFat_csgo_J Is Nothing Then
					_CodEmpFat_csgo_J = TearOff.CodEmpFat_csgo
				End If
				Return _CodEmpFat_csgo_J
			End Get
		End Property
		

		Public ReadOnly Property ObservacaoFornecedor_csgo() As JoinCondition
			Get
				If _ObservacaoFornecedor_csgo_J Is Nothing Then
					_ObservacaoFornecedor_csgo_J = TearOff.ObservacaoFornecedor_csgo
				End If
				Return _ObservacaoFornecedor_csgo_J
			End Get
		End Property
		

		Public ReadOnly Property PorcTolEntrega_csgo() As JoinCondition
			Get
				If _PorcTolEntrega_csgo_J Is Nothing Then
					_PorcTolEntrega_csgo_J = TearOff.PorcTolEntrega_csgo
				End If
				Return _PorcTolEntrega_csgo_J
			End Get
		End Property
		

		Public ReadOnly Property PorcTolEntregaPreco_csgo() As JoinCondition
			Get
				If _PorcTolEntregaPreco_csgo_J Is Nothing Then
					_PorcTolEntregaPreco_csgo_J = TearOff.PorcTolEntregaPreco_csgo
				End If
				Return _PorcTolEntregaPreco_csgo_J
			End Get
		End Property
		

		Public ReadOnly Property PorcTolEntregaPrecoReducao_csgo() As JoinCondition
			Get
				If _PorcTolEntregaPrecoReducao_csgo_J Is Nothing Then
					_PorcTolEntregaPrecoReducao_csgo_J = TearOff.PorcTolEntregaPrecoReducao_csgo
				End If
				Return _PorcTolEntregaPrecoReducao_csgo_J
			End Get
		End Property
		

		Public ReadOnly Property InformarLocInsumo_csgo() As JoinCondition
			Get
				If _InformarLocInsumo_csgo_J Is Nothing Then
					_InformarLocInsumo_csgo_J = TearOff.InformarLocInsumo_csgo
				End If
				Return _InformarLocInsumo_csgo_J
			End Get
		End Property
		

		Public ReadOnly Property InformarPersonalizacao_csgo() As JoinCondition
			Get
				If _InformarPersonalizacao_csgo_J Is Nothing Then
					_InformarPersonalizacao_csgo_J = TearOff.InformarPersonalizacao_csgo
				End If
				Return _InformarPersonalizacao_csgo_J
			End Get
		End Property
		

		Public ReadOnly Property InformarRespRetirada_csgo() As JoinCondition
			Get
				If _InformarRespRetirada_csgo_J Is Nothing Then
					_InformarRespRetirada_csgo_J = TearOff.InformarRespRetirada_csgo
				End If
				Return _InformarRespRetirada_csgo_J
			End Get
		End Property
		

		Public ReadOnly Property RecalcularDataEntrega_csgo() As JoinCondition
			Get
				If _RecalcularDataEntrega_csgo_J Is Nothing Then
					_RecalcularDataEntrega_csgo_J = TearOff.RecalcularDataEntrega_csgo
				End If
				Return _RecalcularDataEntrega_csgo_J
			End Get
		End Property
		

		Public ReadOnly Property HabilitarFollowUP_csgo() As JoinCondition
			Get
				If _HabilitarFollowUP_csgo_J Is Nothing Then
					_HabilitarFollowUP_csgo_J = TearOff.HabilitarFollowUP_csgo
				End If
				Return _HabilitarFollowUP_csgo_J
			End Get
		End Property
		

		''' <summary>
		''' Per-wrapper cache of returned conditions, cleared only by ClearJoinConditions.
		''' </summary>
		Private _CodGrpObra_csgo_J As JoinCondition = Nothing
		Private _TipoOrdemCompra_csgo_J As JoinCondition = Nothing
		Private _EnderecoEntrega_csgo_J As JoinCondition = Nothing
		Private _EnderecoFaturamento_csgo_J As JoinCondition = Nothing
		Private _CodEmpPag_csgo_J As JoinCondition = Nothing
		Private _CodEmpFat_csgo_J As JoinCondition = Nothing
		Private _ObservacaoFornecedor_csgo_J As JoinCondition = Nothing
		Private _PorcTolEntrega_csgo_J As JoinCondition = Nothing
		Private _PorcTolEntregaPreco_csgo_J As JoinCondition = Nothing
		Private _PorcTolEntregaPrecoReducao_csgo_J As JoinCondition = Nothing
		Private _InformarLocInsumo_csgo_J As JoinCondition = Nothing
		Private _InformarPersonalizacao_csgo_J As JoinCondition = Nothing
		Private _InformarRespRetirada_csgo_J As JoinCondition = Nothing
		Private _RecalcularDataEntrega_csgo_J As JoinCondition = Nothing
		Private _HabilitarFollowUP_csgo_J As JoinCondition = Nothing

		''' <summary>
		''' The JoinParameter taken from the JoinsProxy. Conditions and result columns are stored on
		''' it.
		''' </summary>
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		<ComVisibleAttribute(False)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				' Although the parameter is named clause, it is the JoinParameter whose
				' JoinConditions dictionary is read and filled.
				Me._clause = clause
			End Sub
		
		
			''' <summary>
			''' Keyed by the bare column name and tagged with the table name
			''' ConfigSuprimentosGruposDeObra. A second access, or a later wrapper over the same
			''' JoinParameter, returns the stored condition instead of adding another.
			''' </summary>
			Public ReadOnly Property CodGrpObra_csgo() As JoinCondition
				Get
					' The key is the bare column name, the same key AddJoinCondition builds when
					' no FromJoinClause is given.
					If _clause.JoinConditions.ContainsKey("CodGrpObra_csgo") Then
						Return _clause.JoinConditions("CodGrpObra_csgo")
					Else
						' The condition defaults to Equal. To compare with another operand, change
						' the returned condition or call AddJoinCondition before the first
						' tear-off read.
						Dim where As JoinCondition = New JoinCondition("CodGrpObra_csgo", Parameters.CodGrpObra_csgo, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSuprimentosGruposDeObra")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
		

			Public ReadOnly Property TipoOrdemCompra_csgo() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("TipoOrdemCompra_csgo") Then
						Return _clause.JoinConditions("TipoOrdemCompra_csgo")
					Else
						Dim where As JoinCondition = New JoinCondition("TipoOrdemCompra_csgo", Parameters.TipoOrdemCompra_csgo, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSuprimentosGruposDeObra")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
		

			Public ReadOnly Property EnderecoEntrega_csgo() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("EnderecoEntrega_csgo") Then
						Return _clause.JoinConditions("EnderecoEntrega_csgo")
					Else
						Dim where As JoinCondition = New JoinCondition("EnderecoEntrega_csgo", Parameters.EnderecoEntrega_csgo, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSuprimentosGruposDeObra")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
		

			Public ReadOnly Property EnderecoFaturamento_csgo() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("EnderecoFaturamento_csgo") Then
						Return _clause.JoinConditions("EnderecoFaturamento_csgo")
					Else
						Dim where As JoinCondition = New JoinCondition("EnderecoFaturamento_csgo", Parameters.EnderecoFaturamento_csgo, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSuprimentosGruposDeObra")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
		

			Public ReadOnly Property CodEmpPag_csgo() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("CodEmpPag_csgo") Then
						Return _clause.JoinConditions("CodEmpPag_csgo")
					Else
						Dim where As JoinCondition = New JoinCondition("CodEmpPag_csgo", Parameters.CodEmpPag_csgo, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSuprimentosGruposDeObra")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
		

			Public ReadOnly Property CodEmpFat_csgo() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("CodEmpFat_csgo") Then
						Return _clause.JoinConditions("CodEmpFat_csgo")
					Else
						Dim where As JoinCondition = New JoinCondition("CodEmpFat_csgo", Parameters.CodEmpFat_csgo, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSuprimentosGruposDeObra")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
		

			Public ReadOnly Property ObservacaoFornecedor_csgo() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("ObservacaoFornecedor_csgo") Then
						Return _clause.JoinConditions("ObservacaoFornecedor_csgo")
					Else
						Dim where As JoinCondition = New JoinCondition("ObservacaoFornecedor_csgo", Parameters.ObservacaoFornecedor_csgo, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSuprimentosGruposDeObra")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
		

			Public ReadOnly Property PorcTolEntrega_csgo() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("PorcTolEntrega_csgo") Then
						Return _clause.JoinConditions("PorcTolEntrega_csgo")
					Else
						Dim where As JoinCondition = New JoinCondition("PorcTolEntrega_csgo", Parameters.PorcTolEntrega_csgo, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSuprimentosGruposDeObra")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
		

			Public ReadOnly Property PorcTolEntregaPreco_csgo() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("PorcTolEntregaPreco_csgo") Then
						Return _clause.JoinConditions("PorcTolEntregaPreco_csgo")
					Else
						Dim where As JoinCondition = New JoinCondition("PorcTolEntregaPreco_csgo", Parameters.PorcTolEntregaPreco_csgo, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSuprimentosGruposDeObra")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
		

			Public ReadOnly Property PorcTolEntregaPrecoReducao_csgo() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("PorcTolEntregaPrecoReducao_csgo") Then
						Return _clause.JoinConditions("PorcTolEntregaPrecoReducao_csgo")
					Else
						Dim where As JoinCondition = New JoinCondition("PorcTolEntregaPrecoReducao_csgo", Parameters.PorcTolEntregaPrecoReducao_csgo, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSuprimentosGruposDeObra")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
		

			Public ReadOnly Property InformarLocInsumo_csgo() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("InformarLocInsumo_csgo") Then
						Return _clause.JoinConditions("InformarLocInsumo_csgo")
					Else
						Dim where As JoinCondition = New JoinCondition("InformarLocInsumo_csgo", Parameters.InformarLocInsumo_csgo, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSuprimentosGruposDeObra")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
		

			Public ReadOnly Property InformarPersonalizacao_csgo() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("InformarPersonalizacao_csgo") Then
						Return _clause.JoinConditions("InformarPersonalizacao_csgo")
					Else
						Dim where As JoinCondition = New JoinCondition("InformarPersonalizacao_csgo", Parameters.InformarPersonalizacao_csgo, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSuprimentosGruposDeObra")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
		

			Public ReadOnly Property InformarRespRetirada_csgo() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("InformarRespRetirada_csgo") Then
						Return _clause.JoinConditions("InformarRespRetirada_csgo")
					Else
						Dim where As JoinCondition = New JoinCondition("InformarRespRetirada_csgo", Parameters.InformarRespRetirada_csgo, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSuprimentosGruposDeObra")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
		

			Public ReadOnly Property RecalcularDataEntrega_csgo() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("RecalcularDataEntrega_csgo") Then
						Return _clause.JoinConditions("RecalcularDataEntrega_csgo")
					Else
						Dim where As JoinCondition = New JoinCondition("RecalcularDataEntrega_csgo", Parameters.RecalcularDataEntrega_csgo, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSuprimentosGruposDeObra")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
		

			Public ReadOnly Property HabilitarFollowUP_csgo() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("HabilitarFollowUP_csgo") Then
						Return _clause.JoinConditions("HabilitarFollowUP_csgo")
					Else
						Dim where As JoinCondition = New JoinCondition("HabilitarFollowUP_csgo", Parameters.HabilitarFollowUP_csgo, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSuprimentosGruposDeObra")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
		

			''' <summary>
			''' The JoinParameter whose dictionary every property in this tear-off reads and writes.
			''' </summary>
			Private _clause as JoinParameter
		End Class

    End Class

    ''' <summary>
    ''' Join list registered on the entity's Query through the Joins property.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public Class JoinsProxy 
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Being the Default property, it lets callers write Joins("G") and receive a wrapper for
        ''' the join registered under that alias.
        ''' </summary>
        Default Overloads ReadOnly Property Item( ByVal  JoinedAlias as String ) As JoinClause
            Get
                ' Each read returns a new JoinClause wrapper. An alias that has not been
                ' registered returns Nothing, so callers must check the result before using it.
                If MyBase.Contains( JoinedAlias ) Then
                    ' MyBase.Item returns the stored JoinParameter, and conditions added through
                    ' the new wrapper are stored on it.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

End Class
