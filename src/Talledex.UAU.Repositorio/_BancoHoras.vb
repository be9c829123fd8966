' Maps the BancoHoras table onto an ADO recordset-backed entity. Typed and string properties read
' and write the current row's columns, and LoadAll and LoadByPrimaryKey fill the recordset through
' the base LoadFromSql. The base class asks this class for its INSERT, UPDATE and DELETE commands,
' all built from the shared Parameters definitions, with Codigo_bch serving as both key and
' identity. The Info-based AddNew, Insert, Alter and Delete check required fields before
' delegating to the base operations, and Delete also removes the row from the loaded recordset.
' Nested Where, Aggregate and Join classes register per-column parameters with the base Query
' object and cache one parameter per column until reset.
Imports System.Collections.Specialized
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Runtime.InteropServices
Imports System.Text

Imports Talledex.UAU.DAL
Imports UAUADODB

'''<summary>
'''Objeto BancoHoras que atua como base de acesso a dados da tabela dbo.BancoHoras.
'''</summary>
Public MustInherit Class _BancoHoras
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' One Field slot per column. Every typed getter and setter passes the slot to GetField
    ''' together with the column name. Each entity instance has its own set.
    ''' </summary>
    Private fields As MyFields = New MyFields
    ''' <summary>
    ''' Created on the first read of Where and kept for the entity's lifetime. Parameters cached
    ''' inside it persist until WhereClauseReset.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Created on the first read of Aggregate and kept like the where clause. Its cached parameters
    ''' are cleared through AggregateClauseReset.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing

#Region " Construtores "
    '''<summary>
    '''Construtor padrão da class _BancoHoras.
    '''</summary>
    Public Sub New()
        ' Table name used by every SQL text built here, and the source passed when where
        ' parameters are registered. LoadByPrimaryKey, GetInsertCommand and GetDeleteCommand wrap
        ' it in brackets; LoadAll appends it unquoted.
        Me.QuerySource = "BancoHoras"
    End Sub
#End Region
#Region " AddNew "
    ''' <summary>
    ''' Adds a blank row through the base class with no validation. The overload taking a
    ''' BancoHorasInfo validates first and may reuse an existing row instead of adding one.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub
#End Region
#Region " LoadAll "
    ''' <summary>
    ''' Loads every row and column of the table with no filter. The Boolean result is whatever
    ''' LoadFromSql returns.
    ''' </summary>
    Public Function LoadAll() As Boolean
        ' Nothing is passed as the parameter list because the SELECT text has no placeholders.
        Dim parametros As ListDictionary = Nothing
        Return MyBase.LoadFromSql(("SELECT * FROM " + Me.QuerySource), parametros, CommandTypeEnum.adCmdText)
    End Function
#End Region
#Region " LoadByPrimaryKey "
    '''<summary>
    '''Carrega uma linha do banco de dados para dentro do objeto _BancoHoras.
    '''</summary>
    '''<param name="Codigo_bch"> Valor da coluna Codigo_bch da linha que será carregada.</param>
    '''<returns>True se o objeto foi carregado, False se nenhuma linha corrsponder ao filtro estabelecido.</returns>
    Public Overridable Function LoadByPrimaryKey(ByVal Codigo_bch As Integer) As Boolean
        ' Holds the single key value. The declaration text generated from this list is placed
        ' ahead of the SELECT, and the same list is passed to LoadFromSql.
        Dim parametros As ListDictionary = New ListDictionary
        ' Starts empty, so the first concatenation below ends the text with the bare WHERE
        ' keyword. The real predicate is attached only after GetWherePrimaryKey is read.
        Dim pk As String = ""
        parametros.Add(_BancoHoras.Parameters.Codigo_bch, Codigo_bch)
        Dim sqlDeclare As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        sqlDeclare += ("SELECT * FROM [" _
                    + (Me.QuerySource + ("] WHERE " + pk)))
        ' Reassigned after the SELECT text was built, so the predicate reaches the query only
        ' through the concatenation in the return statement.
        pk = Me.GetWherePrimaryKey
        ' Final text is the declaration, then SELECT * FROM [BancoHoras] WHERE, then the key
        ' predicate. It runs as adCmdText with the one-entry parameter list built above.
        Return MyBase.LoadFromSql((sqlDeclare + pk), parametros, CommandTypeEnum.adCmdText)
    End Function
#End Region
    ''' <summary>
    ''' Created on the first ColumnNamesCOM call and reused on later calls.
    ''' </summary>
    Private cn As BancoHorasColumnNames
    ''' <summary>
    ''' Returns the COM-visible column-name object. ColumnNames, which is marked ComVisible(False),
    ''' carries the same strings as constants.
    ''' </summary>
    Public Function ColumnNamesCOM() As BancoHorasColumnNames
        If (cn Is Nothing) Then
            cn = New BancoHorasColumnNames
        End If
        Return cn
    End Function
#Region " Propriedades Escalares "
    ''' <summary>
    ''' Integer key column, read and written through GetInteger and SetInteger on the Field that
    ''' GetField resolves. It is also the identity field, so GetInsertCommand leaves it out of the
    ''' column list and reads it back through an output parameter.
    ''' </summary>
    Public Overridable Property Codigo_bch() As Integer
        Get
            Return Me.GetInteger(Me.GetField(fields.Codigo_bch, "Codigo_bch"))
        End Get
        Set(ByVal Value As Integer)
            Me.SetInteger(Me.GetField(fields.Codigo_bch, "Codigo_bch"), Value)
        End Set
    End Property
    ''' <summary>
    ''' String column whose parameter is VarChar with size 100. ValidaDadosNotNull rejects a
    ''' BancoHorasInfo whose description is Nothing before Insert, Alter or the Info-based AddNew
    ''' can proceed.
    ''' </summary>
    Public Overridable Property Descricao_bch() As String
        Get
            Return Me.GetString(Me.GetField(fields.Descricao_bch, "Descricao_bch"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.Descricao_bch, "Descricao_bch"), Value)
        End Set
    End Property
    ''' <summary>
    ''' DateTime column mapped to Date. The validation treats the default Date value as missing for
    ''' this column.
    ''' </summary>
    Public Overridable Property InicioVigencia_bch() As Date
        Get
            Return Me.GetDateTime(Me.GetField(fields.InicioVigencia_bch, "InicioVigencia_bch"))
        End Get
        Set(ByVal Value As Date)
            Me.SetDateTime(Me.GetField(fields.InicioVigencia_bch, "InicioVigencia_bch"), Value)
        End Set
    End Property
    ''' <summary>
    ''' DateTime column treated as optional. AddNew and GetInfoData check IsColumnNull before
    ''' copying it, unlike InicioVigencia_bch, which is copied directly.
    ''' </summary>
    Public Overridable Property TerminoVigencia_bch() As Date
        Get
            Return Me.GetDateTime(Me.GetField(fields.TerminoVigencia_bch, "TerminoVigencia_bch"))
        End Get
        Set(ByVal Value As Date)
            Me.SetDateTime(Me.GetField(fields.TerminoVigencia_bch, "TerminoVigencia_bch"), Value)
        End Set
    End Property
    ''' <summary>
    ''' TinyInt column exposed as Byte, so the property type itself limits values to 0 through 255.
    ''' AddNew copies it without a null check.
    ''' </summary>
    Public Overridable Property LimiteHora_bch() As Byte
        Get
            Return Me.GetByte(Me.GetField(fields.LimiteHora_bch, "LimiteHora_bch"))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(fields.LimiteHora_bch, "LimiteHora_bch"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Double column whose parameter is built from ADO's adDouble rather than a SqlDbType. AddNew
    ''' and GetInfoData treat it as nullable.
    ''' </summary>
    Public Overridable Property QtdeLimiteSaldo_bch() As Double
        Get
            Return Me.GetDouble(Me.GetField(fields.QtdeLimiteSaldo_bch, "QtdeLimiteSaldo_bch"))
        End Get
        Set(ByVal Value As Double)
            Me.SetDouble(Me.GetField(fields.QtdeLimiteSaldo_bch, "QtdeLimiteSaldo_bch"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Bit column exposed as Boolean. Both AddNew and GetInfoData copy it without checking for
    ''' null.
    ''' </summary>
    Public Overridable Property LancAviso_bch() As Boolean
        Get
            Return Me.GetBoolean(Me.GetField(fields.LancAviso_bch, "LancAviso_bch"))
        End Get
        Set(ByVal Value As Boolean)
            Me.SetBoolean(Me.GetField(fields.LancAviso_bch, "LancAviso_bch"), Value)
        End Set
    End Property
    ''' <summary>
    ''' TinyInt column exposed as Byte, handled as nullable by AddNew and GetInfoData through
    ''' IsColumnNull.
    ''' </summary>
    Public Overridable Property Anexos_bch() As Byte
        Get
            Return Me.GetByte(Me.GetField(fields.Anexos_bch, "Anexos_bch"))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(fields.Anexos_bch, "Anexos_bch"), Value)
        End Set
    End Property
    ''' <summary>
    ''' SmallInt column exposed as Short, range -32768 to 32767. This column and the three ProvDesc
    ''' columns after it are copied without null checks in both directions.
    ''' </summary>
    Public Overridable Property ProvDescSaldoInfo_bch() As Short
        Get
            Return Me.GetShort(Me.GetField(fields.ProvDescSaldoInfo_bch, "ProvDescSaldoInfo_bch"))
        End Get
        Set(ByVal Value As Short)
            Me.SetShort(Me.GetField(fields.ProvDescSaldoInfo_bch, "ProvDescSaldoInfo_bch"), Value)
        End Set
    End Property
    ''' <summary>
    ''' SmallInt column exposed as Short, with the same mapping and copying rules as
    ''' ProvDescSaldoInfo_bch.
    ''' </summary>
    Public Overridable Property ProvDescDebitoInfo_bch() As Short
        Get
            Return Me.GetShort(Me.GetField(fields.ProvDescDebitoInfo_bch, "ProvDescDebitoInfo_bch"))
        End Get
        Set(ByVal Value As Short)
            Me.SetShort(Me.GetField(fields.ProvDescDebitoInfo_bch, "ProvDescDebitoInfo_bch"), Value)
        End Set
    End Property
    ''' <summary>
    ''' SmallInt column exposed as Short. GetInfoData copies it unconditionally, so the info
    ''' receives whatever GetShort returns for the current row.
    ''' </summary>
    Public Overridable Property ProvDescPagto_bch() As Short
        Get
            Return Me.GetShort(Me.GetField(fields.ProvDescPagto_bch, "ProvDescPagto_bch"))
        End Get
        Set(ByVal Value As Short)
            Me.SetShort(Me.GetField(fields.ProvDescPagto_bch, "ProvDescPagto_bch"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Last of the four SmallInt columns. CreateParameters appends its parameter just before the
    ''' audit columns.
    ''' </summary>
    Public Overridable Property ProvDescDesconto_bch() As Short
        Get
            Return Me.GetShort(Me.GetField(fields.ProvDescDesconto_bch, "ProvDescDesconto_bch"))
        End Get
        Set(ByVal Value As Short)
            Me.SetShort(Me.GetField(fields.ProvDescDesconto_bch, "ProvDescDesconto_bch"), Value)
        End Set
    End Property
    ''' <summary>
    ''' String column whose parameter is VarChar with size 8. The validation requires the info's
    ''' value not to be Nothing.
    ''' </summary>
    Public Overridable Property UsrCad_bch() As String
        Get
            Return Me.GetString(Me.GetField(fields.UsrCad_bch, "UsrCad_bch"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.UsrCad_bch, "UsrCad_bch"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Required DateTime column. The default Date value counts as missing in ValidaDadosNotNull.
    ''' </summary>
    Public Overridable Property DataCad_bch() As Date
        Get
            Return Me.GetDateTime(Me.GetField(fields.DataCad_bch, "DataCad_bch"))
        End Get
        Set(ByVal Value As Date)
            Me.SetDateTime(Me.GetField(fields.DataCad_bch, "DataCad_bch"), Value)
        End Set
    End Property
    ''' <summary>
    ''' String column whose parameter is VarChar with size 8. Unlike UsrCad_bch, it is not validated
    ''' and is copied only when not null.
    ''' </summary>
    Public Overridable Property UsrAlt_bch() As String
        Get
            Return Me.GetString(Me.GetField(fields.UsrAlt_bch, "UsrAlt_bch"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.UsrAlt_bch, "UsrAlt_bch"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Optional DateTime column. AddNew and GetInfoData both skip it when the source value is null.
    ''' </summary>
    Public Overridable Property DataAlt_bch() As Date
        Get
            Return Me.GetDateTime(Me.GetField(fields.DataAlt_bch, "DataAlt_bch"))
        End Get
        Set(ByVal Value As Date)
            Me.SetDateTime(Me.GetField(fields.DataAlt_bch, "DataAlt_bch"), Value)
        End Set
    End Property
#End Region

#Region " Propriedades String "
    ''' <summary>
    ''' Text view of the key. A null column reads as an empty string instead of going through
    ''' GetInteger. Assigning an empty string sets the column to null, and so does Nothing, because
    ''' VB string equality treats Nothing as equal to an empty string.
    ''' </summary>
    Public Overridable Property s_Codigo_bch() As String
        Get
            ' Null detection uses the column name from ColumnNames, while the value path uses the
            ' Field slot.
            If Me.IsColumnNull(ColumnNames.Codigo_bch) Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(fields.Codigo_bch, "Codigo_bch"))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.Codigo_bch)
            Else
                ' Non-empty text is converted by SetIntegerAsString and stored through the typed
                ' Codigo_bch setter, so it follows the same Field path as a direct assignment.
                Me.Codigo_bch = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text view of the description, where empty text and null are interchangeable. An empty
    ''' description cannot be stored through this property because it becomes null.
    ''' </summary>
    Public Overridable Property s_Descricao_bch() As String
        Get
            If Me.IsColumnNull(ColumnNames.Descricao_bch) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.Descricao_bch, "Descricao_bch"))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.Descricao_bch)
            Else
                ' Non-empty text passes through SetStringAsString before reaching the typed
                ' setter.
                Me.Descricao_bch = Me.SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Date as text, formatted by GetDateTimeAsString and parsed back by SetDateTimeAsString. The
    ''' empty string stands for null in both directions.
    ''' </summary>
    Public Overridable Property s_InicioVigencia_bch() As String
        Get
            If Me.IsColumnNull(ColumnNames.InicioVigencia_bch) Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(fields.InicioVigencia_bch, "InicioVigencia_bch"))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.InicioVigencia_bch)
            Else
                Me.InicioVigencia_bch = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same null-as-empty rule. For this optional end date, assigning an empty string is how the
    ''' string API clears it.
    ''' </summary>
    Public Overridable Property s_TerminoVigencia_bch() As String
        Get
            If Me.IsColumnNull(ColumnNames.TerminoVigencia_bch) Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(fields.TerminoVigencia_bch, "TerminoVigencia_bch"))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.TerminoVigencia_bch)
            Else
                Me.TerminoVigencia_bch = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Byte as text. Conversion in both directions is done by the base GetByteAsString and
    ''' SetByteAsString.
    ''' </summary>
    Public Overridable Property s_LimiteHora_bch() As String
        Get
            If Me.IsColumnNull(ColumnNames.LimiteHora_bch) Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(fields.LimiteHora_bch, "LimiteHora_bch"))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.LimiteHora_bch)
            Else
                Me.LimiteHora_bch = Me.SetByteAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Double as text. Assigning an empty string nulls the limit, and AddNew and GetInfoData then
    ''' carry that null instead of a number.
    ''' </summary>
    Public Overridable Property s_QtdeLimiteSaldo_bch() As String
        Get
            If Me.IsColumnNull(ColumnNames.QtdeLimiteSaldo_bch) Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.QtdeLimiteSaldo_bch, "QtdeLimiteSaldo_bch"))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.QtdeLimiteSaldo_bch)
            Else
                Me.QtdeLimiteSaldo_bch = Me.SetDoubleAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Boolean as text. An empty string means null, not False.
    ''' </summary>
    Public Overridable Property s_LancAviso_bch() As String
        Get
            If Me.IsColumnNull(ColumnNames.LancAviso_bch) Then
                Return String.Empty
            Else
                Return Me.GetBooleanAsString(Me.GetField(fields.LancAviso_bch, "LancAviso_bch"))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.LancAviso_bch)
            Else
                Me.LancAviso_bch = Me.SetBooleanAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same Byte text mapping as s_LimiteHora_bch, applied to Anexos_bch.
    ''' </summary>
    Public Overridable Property s_Anexos_bch() As String
        Get
            If Me.IsColumnNull(ColumnNames.Anexos_bch) Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(fields.Anexos_bch, "Anexos_bch"))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.Anexos_bch)
            Else
                Me.Anexos_bch = Me.SetByteAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Short as text. The four ProvDesc string properties share this pattern through
    ''' GetShortAsString and SetShortAsString.
    ''' </summary>
    Public Overridable Property s_ProvDescSaldoInfo_bch() As String
        Get
            If Me.IsColumnNull(ColumnNames.ProvDescSaldoInfo_bch) Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(Me.GetField(fields.ProvDescSaldoInfo_bch, "ProvDescSaldoInfo_bch"))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.ProvDescSaldoInfo_bch)
            Else
                Me.ProvDescSaldoInfo_bch = Me.SetShortAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same Short text pattern as s_ProvDescSaldoInfo_bch, for the debit column.
    ''' </summary>
    Public Overridable Property s_ProvDescDebitoInfo_bch() As String
        Get
            If Me.IsColumnNull(ColumnNames.ProvDescDebitoInfo_bch) Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(Me.GetField(fields.ProvDescDebitoInfo_bch, "ProvDescDebitoInfo_bch"))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.ProvDescDebitoInfo_bch)
            Else
                Me.ProvDescDebitoInfo_bch = Me.SetShortAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same Short text pattern, for the payment column.
    ''' </summary>
    Public Overridable Property s_ProvDescPagto_bch() As String
        Get
            If Me.IsColumnNull(ColumnNames.ProvDescPagto_bch) Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(Me.GetField(fields.ProvDescPagto_bch, "ProvDescPagto_bch"))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.ProvDescPagto_bch)
            Else
                Me.ProvDescPagto_bch = Me.SetShortAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Last ProvDesc text property. An empty string nulls the column, even though AddNew copies
    ''' this column without a null check.
    ''' </summary>
    Public Overridable Property s_ProvDescDesconto_bch() As String
        Get
            If Me.IsColumnNull(ColumnNames.ProvDescDesconto_bch) Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(Me.GetField(fields.ProvDescDesconto_bch, "ProvDescDesconto_bch"))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.ProvDescDesconto_bch)
            Else
                Me.ProvDescDesconto_bch = Me.SetShortAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text view of UsrCad_bch. Empty text nulls the column rather than storing an empty name.
    ''' </summary>
    Public Overridable Property s_UsrCad_bch() As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrCad_bch) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.UsrCad_bch, "UsrCad_bch"))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.UsrCad_bch)
            Else
                Me.UsrCad_bch = Me.SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Date as text. A null column reads back as an empty string, not as the default Date.
    ''' </summary>
    Public Overridable Property s_DataCad_bch() As String
        Get
            If Me.IsColumnNull(ColumnNames.DataCad_bch) Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(fields.DataCad_bch, "DataCad_bch"))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.DataCad_bch)
            Else
                Me.DataCad_bch = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text view of UsrAlt_bch, following the same empty-means-null rule.
    ''' </summary>
    Public Overridable Property s_UsrAlt_bch() As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrAlt_bch) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.UsrAlt_bch, "UsrAlt_bch"))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.UsrAlt_bch)
            Else
                Me.UsrAlt_bch = Me.SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Date text for the alteration timestamp. Empty text nulls it.
    ''' </summary>
    Public Overridable Property s_DataAlt_bch() As String
        Get
            If Me.IsColumnNull(ColumnNames.DataAlt_bch) Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(fields.DataAlt_bch, "DataAlt_bch"))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.DataAlt_bch)
            Else
                Me.DataAlt_bch = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property
#End Region

#Region " Propriedades de Controle "
    ''' <summary>
    ''' Created on first access and bound to this entity, so every where parameter it hands out is
    ''' registered with this entity's Query.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If (Me._whereClause Is Nothing) Then
                Me._whereClause = New WhereClause(Me)
            End If
            Return Me._whereClause
        End Get
    End Property
    ''' <summary>
    ''' Same lazy pattern as Where, for aggregate parameters bound to this entity.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If (Me._aggregateClause Is Nothing) Then
                Me._aggregateClause = New AggregateClause(Me)
            End If
            Return Me._aggregateClause
        End Get
    End Property
#End Region

#Region " Métodos de Acesso a Comandos "
    ''' <summary>
    ''' Builds INSERT INTO [BancoHoras] (columns) VALUES (markers), with one '?' per non-key column,
    ''' followed by SELECT ? = SCOPE_IDENTITY(). The new identity therefore comes back through the
    ''' Codigo_bch parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass
        Dim n As StringBuilder = New StringBuilder
        Dim v As StringBuilder = New StringBuilder
        CType(cmd, _Command).CommandType = CommandTypeEnum.adCmdText
        ' Appends all 16 parameters with the key last. ADO binds '?' markers in command text by
        ' position, so the 15 VALUES markers match the first 15 parameters and the final marker
        ' matches Codigo_bch.
        Me.CreateParameters(cmd)
        For Each p As Parameter In CType(cmd, _Command).Parameters
            ' Skips the identity column by comparing parameter names, so it never appears in the
            ' column list. Stripping @ turns a name like @Descricao_bch into [Descricao_bch].
            If (CType(p, _Parameter).Name <> CType(_BancoHoras.Parameters.Codigo_bch, _Parameter).Name) Then
                n.Append("[")
                n.Append(CType(p, _Parameter).Name.Replace("@", ""))
                ' Each entry ends with a comma; the trailing one is cut off when the statement is
                ' assembled.
                n.Append("],")
                v.Append("?,")
            End If
        Next
        Dim p1 As Parameter = New ParameterClass
        ' Switches the key parameter, looked up by name in the command's collection, to output so
        ' the value selected from SCOPE_IDENTITY is written back into it.
        CType(CType(cmd, _Command).Parameters.Item(CType(_BancoHoras.Parameters.Codigo_bch, _Parameter).Name), _Parameter).Direction = ParameterDirectionEnum.adParamOutput
        ' Substring(0, Length - 1) drops the final comma from each list. With 15 non-key
        ' parameters, n holds [Descricao_bch] through [DataAlt_bch] and v holds 15 markers, so
        ' neither is ever empty. The fourth format argument supplies the output marker.
        CType(cmd, _Command).CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & _
                                         " SELECT {3} = SCOPE_IDENTITY()  ", _
            Me.QuerySource, n.ToString.Substring(0, n.Length - 1), _
            v.ToString.Substring(0, v.Length - 1), "?")
        Return cmd
    End Function
    ''' <summary>
    ''' Creates the same 16 parameters as the insert. The base GetSQLUpdate builds the command text
    ''' from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass
        CType(cmd, _Command).CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        CType(cmd, _Command).CommandText = Me.GetSQLUpdate(CType(cmd, _Command).Parameters)
        Return cmd
    End Function
    ''' <summary>
    ''' Needs only the key parameter. Its declaration comes first, and the WHERE predicate comes
    ''' from GetWherePrimaryKey, the same shape LoadByPrimaryKey uses for its SELECT.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim pk As StringBuilder = New StringBuilder
        Dim cmd As Command = New CommandClass
        CType(cmd, _Command).CommandType = CommandTypeEnum.adCmdText
        CType(cmd, _Command).Parameters.Append(_BancoHoras.Parameters.Codigo_bch)
        ' Starts the text with the declaration generated from the command's parameters. The +=
        ' below appends the DELETE instead of replacing the declaration.
        CType(cmd, _Command).CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        CType(cmd, _Command).CommandText += ("DELETE FROM [" _
                    + (Me.QuerySource + ("] WHERE " + Me.GetWherePrimaryKey)))
        Return cmd
    End Function
    ''' <summary>
    ''' Parameter order matters: GetInsertCommand relies on the key coming last for positional
    ''' binding, and the update command receives the same order.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        CType(cmd, _Command).Parameters.Append(_BancoHoras.Parameters.Descricao_bch)
        CType(cmd, _Command).Parameters.Append(_BancoHoras.Parameters.InicioVigencia_bch)
        CType(cmd, _Command).Parameters.Append(_BancoHoras.Parameters.TerminoVigencia_bch)
        CType(cmd, _Command).Parameters.Append(_BancoHoras.Parameters.LimiteHora_bch)
        CType(cmd, _Command).Parameters.Append(_BancoHoras.Parameters.QtdeLimiteSaldo_bch)
        CType(cmd, _Command).Parameters.Append(_BancoHoras.Parameters.LancAviso_bch)
        CType(cmd, _Command).Parameters.Append(_BancoHoras.Parameters.Anexos_bch)
        CType(cmd, _Command).Parameters.Append(_BancoHoras.Parameters.ProvDescSaldoInfo_bch)
        CType(cmd, _Command).Parameters.Append(_BancoHoras.Parameters.ProvDescDebitoInfo_bch)
        CType(cmd, _Command).Parameters.Append(_BancoHoras.Parameters.ProvDescPagto_bch)
        CType(cmd, _Command).Parameters.Append(_BancoHoras.Parameters.ProvDescDesconto_bch)
        CType(cmd, _Command).Parameters.Append(_BancoHoras.Parameters.UsrCad_bch)
        CType(cmd, _Command).Parameters.Append(_BancoHoras.Parameters.DataCad_bch)
        CType(cmd, _Command).Parameters.Append(_BancoHoras.Parameters.UsrAlt_bch)
        CType(cmd, _Command).Parameters.Append(_BancoHoras.Parameters.DataAlt_bch)
        ' Appended last, so the final '?' in the insert text lines up with this parameter.
        CType(cmd, _Command).Parameters.Append(_BancoHoras.Parameters.Codigo_bch)
    End Sub
#End Region

#Region "Métodos de Acesso aos Campos de Identity e Primary Key"
    ''' <summary>
    ''' Single-column key. The name must match ColumnNames.Codigo_bch and the Parameters entry
    ''' stripped of @.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Dim array() As String = {"Codigo_bch"}
        Return array
    End Function
    ''' <summary>
    ''' The key column is also the identity, which is why the insert leaves it out and reads it
    ''' back.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return "Codigo_bch"
    End Function
#End Region

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and then stepping forward.
    ''' Index 0 or any negative value stays on the first row. Index 3 steps three times, landing
    ''' on the fourth row. An Index at or past RowCount steps RowCount - 1 times, e.g. nine
    ''' steps for ten rows. Every call starts again from the first row, so the cost grows with
    ''' Index.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' With an empty recordset, RowCount is 0, so any non-negative Index takes this branch and
        ' the loop from 0 to -2 makes no moves.
        If (Index >= Me.RowCount) Then
            Me.Rewind()
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
            Return
        End If
        ' Reached only when Index is below RowCount, so zero or a negative index just rewinds.
        If (Index <= 0) Then
            Me.Rewind()
            Return
        End If
        Me.Rewind()
        ' The loop from 0 to Index - 1 makes Index moves. Here Index lies between 1 and RowCount -
        ' 1, so the cursor never steps past the last row.
        For i = 0 To Index - 1
            Me.MoveNext()
        Next
    End Sub

    ''' <summary>
    ''' Created on the first Joins read and handed to the base Query once through SetJoins. Later
    ''' reads return the same proxy.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If (Me._joins Is Nothing) Then
                Me._joins = New JoinsProxy()
                ' Registration happens only inside the Nothing check, so this property gives the
                ' Query a proxy only once.
                MyBase.Query.SetJoins(Me._joins)
            End If
            Return Me._joins
        End Get
    End Property

#Region " ValidaDados "
    ''' <summary>
    ''' Runs the required-field checks used by Insert, Alter and the Info-based AddNew. Throw
    ''' without an argument rethrows with the original stack.
    ''' </summary>
    Private Sub ValidaDados(ByVal objBancoHorasInfo As BancoHorasInfo)
        Try
            Me.ValidaDadosNotNull(objBancoHorasInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region " ValidaDELETE "
    Private Sub ValidaDELETE(ByVal Codigo_bch As Int32)
    End Sub
#End Region
#Region " ValidaDadosNotNull "


    ''' <summary>
    ''' Collects every missing required field in one pass instead of stopping at the first. For
    ''' example, a Nothing Descricao_bch and a default DataCad_bch give the list
    ''' "Descricao_bch,DataCad_bch,", and the trailing comma stays in the message.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objBancoHorasInfo As BancoHorasInfo)
        Dim erros As String = ""
        Try
            If objBancoHorasInfo.Descricao_bch Is Nothing Then
                erros += "Descricao_bch,"
            End If
            ' A time-only literal #12:00:00 AM# is midnight on January 1 of year 1, the Date
            ' default, so this tests whether the value still holds the default.
            If objBancoHorasInfo.InicioVigencia_bch = #12:00:00 AM# Then
                erros += "InicioVigencia_bch,"
            End If
            If objBancoHorasInfo.UsrCad_bch Is Nothing Then
                erros += "UsrCad_bch,"
            End If
            If objBancoHorasInfo.DataCad_bch = #12:00:00 AM# Then
                erros += "DataCad_bch,"
            End If
            If erros <> "" Then
                ' Thrown only when at least one name was appended. The first argument is an empty
                ' string and the name list goes in the second.
                Throw New ExceptionValoresInvalidos("", erros)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region
#Region " AddNew "
    ''' <summary>
    ''' Validates the info, then either reuses the loaded row whose key matches or adds a new row.
    ''' The info's columns are then copied into whichever row is current.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objBancoHorasInfo As BancoHorasInfo)
        Try
            Me.ValidaDados(objBancoHorasInfo)
            ' With rows loaded, FindByPrimaryKey positions the recordset on the matching key. EOF
            ' means no row matched, so a new row is added; otherwise the found row is overwritten
            ' in place.
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objBancoHorasInfo)
                If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If

            Else

                ' With an empty recordset there is nothing to search, so a row is always added.
                MyBase.AddNew()

            End If

            ' Codigo_bch is never copied from the info: a reused row keeps its own key, and a new
            ' row gets none from this method.
            Me.Descricao_bch = objBancoHorasInfo.Descricao_bch
            Me.InicioVigencia_bch = objBancoHorasInfo.InicioVigencia_bch
            ' For nullable columns, a null in the info becomes a null here. The column name comes
            ' from the info's ColumnNames() and is applied to this row, which works because both
            ' sides use the same names.
            If objBancoHorasInfo.IsColumnNull(objBancoHorasInfo.ColumnNames().TerminoVigencia_bch) Then
                Me.SetColumnNull(objBancoHorasInfo.ColumnNames().TerminoVigencia_bch)
            Else
                Me.TerminoVigencia_bch = objBancoHorasInfo.TerminoVigencia_bch
            End If
            ' LimiteHora_bch, LancAviso_bch, the four ProvDesc columns, UsrCad_bch and DataCad_bch
            ' are copied without a null check.
            Me.LimiteHora_bch = objBancoHorasInfo.LimiteHora_bch
            If objBancoHorasInfo.IsColumnNull(objBancoHorasInfo.ColumnNames().QtdeLimiteSaldo_bch) Then
                Me.SetColumnNull(objBancoHorasInfo.ColumnNames().QtdeLimiteSaldo_bch)
            Else
                Me.QtdeLimiteSaldo_bch = objBancoHorasInfo.QtdeLimiteSaldo_bch
            End If
            Me.LancAviso_bch = objBancoHorasInfo.LancAviso_bch
            If objBancoHorasInfo.IsColumnNull(objBancoHorasInfo.ColumnNames().Anexos_bch) Then
                Me.SetColumnNull(objBancoHorasInfo.ColumnNames().Anexos_bch)
            Else
                Me.Anexos_bch = objBancoHorasInfo.Anexos_bch
            End If
            Me.ProvDescSaldoInfo_bch = objBancoHorasInfo.ProvDescSaldoInfo_bch
            Me.ProvDescDebitoInfo_bch = objBancoHorasInfo.ProvDescDebitoInfo_bch
            Me.ProvDescPagto_bch = objBancoHorasInfo.ProvDescPagto_bch
            Me.ProvDescDesconto_bch = objBancoHorasInfo.ProvDescDesconto_bch
            Me.UsrCad_bch = objBancoHorasInfo.UsrCad_bch
            Me.DataCad_bch = objBancoHorasInfo.DataCad_bch
            ' The alteration audit columns are optional and follow the null-preserving pattern.
            If objBancoHorasInfo.IsColumnNull(objBancoHorasInfo.ColumnNames().UsrAlt_bch) Then
                Me.SetColumnNull(objBancoHorasInfo.ColumnNames().UsrAlt_bch)
            Else
                Me.UsrAlt_bch = objBancoHorasInfo.UsrAlt_bch
            End If
            If objBancoHorasInfo.IsColumnNull(objBancoHorasInfo.ColumnNames().DataAlt_bch) Then
                Me.SetColumnNull(objBancoHorasInfo.ColumnNames().DataAlt_bch)
            Else
                Me.DataAlt_bch = objBancoHorasInfo.DataAlt_bch
            End If
        Catch Ex As Exception
            Throw
        End Try
    End Sub
#End Region
#Region " Insert "
    ''' <summary>
    ''' Checks required fields, then delegates to the base Insert. The return value is the info's
    ''' Codigo_bch read after that call; the output parameter set up in GetInsertCommand is there to
    ''' carry the identity back.
    ''' </summary>
    Public Overloads Function Insert(ByVal objBancoHorasInfo As BancoHorasInfo) As Integer
        Try
            Me.ValidaDados(objBancoHorasInfo)
            MyBase.Insert(objBancoHorasInfo)
            Return objBancoHorasInfo.Codigo_bch
        Catch Ex As Exception
            Throw
        End Try
    End Function
#End Region
#Region " Alter "

    ''' <summary>
    ''' Same validation as Insert before the base Alter. The key is not checked here.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objBancoHorasInfo As BancoHorasInfo)
        Try
            Me.ValidaDados(objBancoHorasInfo)
            MyBase.Alter(objBancoHorasInfo)
        Catch Ex As Exception
            Throw
        End Try
    End Sub
#End Region
#Region " Delete "
    ''' <summary>
    ''' Wraps the key in an otherwise empty BancoHorasInfo and calls the Info overload, so the
    ''' database delete and the local row cleanup both run.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Codigo_bch As Int32)
        Try
            Me.ValidaDELETE(Codigo_bch)
            Dim objBancoHorasInfo As New BancoHorasInfo
            objBancoHorasInfo.Codigo_bch = Codigo_bch
            Me.Delete(objBancoHorasInfo)
        Catch Ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class. If rows are loaded, it also removes the matching row from
    ''' the local recordset, saving the cursor position and filter first and restoring them
    ''' afterwards.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objBancoHorasInfo As BancoHorasInfo)

        Dim objBancoHoras As New BancoHoras
        Try
            Me.ValidaDELETE(objBancoHorasInfo.Codigo_bch)
            MyBase.Delete(objBancoHorasInfo)
            If Not Me.RowCount = 0 Then
                ' Saved before FindByPrimaryKey moves the cursor, so the caller's position and
                ' filter come back after the local removal.
                Me.ArmazenarPosicaoEFiltro()
                ' The lookup uses a separate info that carries only the key.
                Dim objBancoHorasInfoTemp As New BancoHorasInfo
                objBancoHorasInfoTemp.Codigo_bch = objBancoHorasInfo.Codigo_bch
                Me.FindByPrimaryKey(objBancoHorasInfoTemp)
                ' EOF means the key is not among the loaded rows, so there is nothing to remove
                ' locally.
                If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    ' Deletes only the current row from the recordset, and AcceptChanges is
                    ' limited to that same row.
                    CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                ' Runs whether or not the key was found, as long as the recordset had rows.
                Me.RestaurarPosicaoFiltro()
            End If
        Catch Ex As Exception
            Throw
        End Try
    End Sub
#End Region
    ''' <summary>
    ''' Copies the current row into a new info. The test is false when EOF or BOF is set, which
    ''' means there is no current row. In that case a fresh info with default values is returned.
    ''' </summary>
    Public Function GetInfoData() As BancoHorasInfo
        Dim objBancoHorasInfo As New BancoHorasInfo

        If (Not (CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF) AndAlso Not (CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF)) Then
            ' The key is copied too, unlike in AddNew, so an info built here identifies its row.
            objBancoHorasInfo.Codigo_bch = Me.Codigo_bch
            objBancoHorasInfo.Descricao_bch = Me.Descricao_bch
            objBancoHorasInfo.InicioVigencia_bch = Me.InicioVigencia_bch
            ' Optional columns are copied only when not null, so a null leaves the info's own
            ' default in place. The name is passed here as a literal string rather than through
            ' ColumnNames.
            If Not Me.IsColumnNull("TerminoVigencia_bch") Then
                objBancoHorasInfo.TerminoVigencia_bch = Me.TerminoVigencia_bch
            End If
            objBancoHorasInfo.LimiteHora_bch = Me.LimiteHora_bch
            If Not Me.IsColumnNull("QtdeLimiteSaldo_bch") Then
                objBancoHorasInfo.QtdeLimiteSaldo_bch = Me.QtdeLimiteSaldo_bch
            End If
            objBancoHorasInfo.LancAviso_bch = Me.LancAviso_bch
            If Not Me.IsColumnNull("Anexos_bch") Then
                objBancoHorasInfo.Anexos_bch = Me.Anexos_bch
            End If
            objBancoHorasInfo.ProvDescSaldoInfo_bch = Me.ProvDescSaldoInfo_bch
            objBancoHorasInfo.ProvDescDebitoInfo_bch = Me.ProvDescDebitoInfo_bch
            objBancoHorasInfo.ProvDescPagto_bch = Me.ProvDescPagto_bch
            objBancoHorasInfo.ProvDescDesconto_bch = Me.ProvDescDesconto_bch
            objBancoHorasInfo.UsrCad_bch = Me.UsrCad_bch
            objBancoHorasInfo.DataCad_bch = Me.DataCad_bch
            If Not Me.IsColumnNull("UsrAlt_bch") Then
                objBancoHorasInfo.UsrAlt_bch = Me.UsrAlt_bch
            End If
            If Not Me.IsColumnNull("DataAlt_bch") Then
                objBancoHorasInfo.DataAlt_bch = Me.DataAlt_bch
            End If
        End If
        Return objBancoHorasInfo
    End Function

#Region "Parameters"
    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read, passing the column name prefixed with
    ''' @, a type and a size. The commands and the where, aggregate and join code all take their
    ''' parameters from here.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Codigo_bch As Parameter
            Get
                ' Size 0 is passed for fixed-width types; only the VarChar columns give a length.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Codigo_bch", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Descricao_bch As Parameter
            Get
                ' VarChar with size 100, the only long text column.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Descricao_bch", SqlDbType.VarChar, 100)
            End Get
        End Property
        Public Shared ReadOnly Property InicioVigencia_bch As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@InicioVigencia_bch", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property TerminoVigencia_bch As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TerminoVigencia_bch", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property LimiteHora_bch As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@LimiteHora_bch", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property QtdeLimiteSaldo_bch As Parameter
            Get
                ' Uses ADO's DataTypeEnum instead of SqlDbType and passes two extra numbers, 18
                ' and 6, so it calls a different CriaADODBAParameter overload from the other
                ' columns.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@QtdeLimiteSaldo_bch", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property
        Public Shared ReadOnly Property LancAviso_bch As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@LancAviso_bch", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Anexos_bch As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Anexos_bch", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ProvDescSaldoInfo_bch As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ProvDescSaldoInfo_bch", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ProvDescDebitoInfo_bch As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ProvDescDebitoInfo_bch", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ProvDescPagto_bch As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ProvDescPagto_bch", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ProvDescDesconto_bch As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ProvDescDesconto_bch", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UsrCad_bch As Parameter
            Get
                ' VarChar with size 8, the same as UsrAlt_bch.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_bch", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DataCad_bch As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_bch", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UsrAlt_bch As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrAlt_bch", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DataAlt_bch As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataAlt_bch", SqlDbType.DateTime, 0)
            End Get
        End Property
    End Class
#End Region

#Region " Class BancoHorasColumnNames "
    ''' <summary>
    ''' Exposes the same names as ColumnNames through instance properties. The ComClass attribute
    ''' makes VB generate COM interfaces for this class.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> _
    Public Class BancoHorasColumnNames

        ''' <summary>
        ''' Public parameterless constructor, which COM creation of a ComClass type requires.
        ''' </summary>
        Public Sub New()
        End Sub

        Public ReadOnly Property Codigo_bch() As String
            Get
                Return "Codigo_bch"
            End Get
        End Property
        Public ReadOnly Property Descricao_bch() As String
            Get
                Return "Descricao_bch"
            End Get
        End Property
        Public ReadOnly Property InicioVigencia_bch() As String
            Get
                Return "InicioVigencia_bch"
            End Get
        End Property
        Public ReadOnly Property TerminoVigencia_bch() As String
            Get
                Return "TerminoVigencia_bch"
            End Get
        End Property
        Public ReadOnly Property LimiteHora_bch() As String
            Get
                Return "LimiteHora_bch"
            End Get
        End Property
        Public ReadOnly Property QtdeLimiteSaldo_bch() As String
            Get
                Return "QtdeLimiteSaldo_bch"
            End Get
        End Property
        Public ReadOnly Property LancAviso_bch() As String
            Get
                Return "LancAviso_bch"
            End Get
        End Property
        Public ReadOnly Property Anexos_bch() As String
            Get
                Return "Anexos_bch"
            End Get
        End Property
        Public ReadOnly Property ProvDescSaldoInfo_bch() As String
            Get
                Return "ProvDescSaldoInfo_bch"
            End Get
        End Property
        Public ReadOnly Property ProvDescDebitoInfo_bch() As String
            Get
                Return "ProvDescDebitoInfo_bch"
            End Get
        End Property
        Public ReadOnly Property ProvDescPagto_bch() As String
            Get
                Return "ProvDescPagto_bch"
            End Get
        End Property
        Public ReadOnly Property ProvDescDesconto_bch() As String
            Get
                Return "ProvDescDesconto_bch"
            End Get
        End Property
        Public ReadOnly Property UsrCad_bch() As String
            Get
                Return "UsrCad_bch"
            End Get
        End Property
        Public ReadOnly Property DataCad_bch() As String
            Get
                Return "DataCad_bch"
            End Get
        End Property
        Public ReadOnly Property UsrAlt_bch() As String
            Get
                Return "UsrAlt_bch"
            End Get
        End Property
        Public ReadOnly Property DataAlt_bch() As String
            Get
                Return "DataAlt_bch"
            End Get
        End Property
    End Class
#End Region

#Region " Class ColumnNames "
    ''' <summary>
    ''' Compile-time name constants, hidden from COM. The string properties, the where and aggregate
    ''' parameters and the join keys all use them.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames

        Public Const Codigo_bch As String = "Codigo_bch"
        Public Const Descricao_bch As String = "Descricao_bch"
        Public Const InicioVigencia_bch As String = "InicioVigencia_bch"
        Public Const TerminoVigencia_bch As String = "TerminoVigencia_bch"
        Public Const LimiteHora_bch As String = "LimiteHora_bch"
        Public Const QtdeLimiteSaldo_bch As String = "QtdeLimiteSaldo_bch"
        Public Const LancAviso_bch As String = "LancAviso_bch"
        Public Const Anexos_bch As String = "Anexos_bch"
        Public Const ProvDescSaldoInfo_bch As String = "ProvDescSaldoInfo_bch"
        Public Const ProvDescDebitoInfo_bch As String = "ProvDescDebitoInfo_bch"
        Public Const ProvDescPagto_bch As String = "ProvDescPagto_bch"
        Public Const ProvDescDesconto_bch As String = "ProvDescDesconto_bch"
        Public Const UsrCad_bch As String = "UsrCad_bch"
        Public Const DataCad_bch As String = "DataCad_bch"
        Public Const UsrAlt_bch As String = "UsrAlt_bch"
        Public Const DataAlt_bch As String = "DataAlt_bch"

    End Class
#End Region

#Region " MyFields "
    ''' <summary>
    ''' Holds the Field objects passed to GetField along with the column names; the class itself
    ''' only stores them.
    ''' </summary>
    Private Class MyFields

        Public Property Codigo_bch As Field
        Public Property Descricao_bch As Field
        Public Property InicioVigencia_bch As Field
        Public Property TerminoVigencia_bch As Field
        Public Property LimiteHora_bch As Field
        Public Property QtdeLimiteSaldo_bch As Field
        Public Property LancAviso_bch As Field
        Public Property Anexos_bch As Field
        Public Property ProvDescSaldoInfo_bch As Field
        Public Property ProvDescDebitoInfo_bch As Field
        Public Property ProvDescPagto_bch As Field
        Public Property ProvDescDesconto_bch As Field
        Public Property UsrCad_bch As Field
        Public Property DataCad_bch As Field
        Public Property UsrAlt_bch As Field
        Public Property DataAlt_bch As Field
    End Class
#End Region

#Region " Cláusula Where "
    ''' <summary>
    ''' Per-column where parameters. The named properties return one cached parameter per column
    ''' until WhereClauseReset, while TearOff creates and registers a new parameter on every read.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The factory is created once; its properties do the actual creation and registration.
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

        ''' <summary>
        ''' The first read creates an Equal parameter for Codigo_bch and registers it with the
        ''' entity's Query. Later reads return the same object, so reading this twice still adds
        ''' only one condition.
        ''' </summary>
        Public ReadOnly Property Codigo_bch() As WhereParameter
            Get
                If _Codigo_bch_W Is Nothing Then
                    _Codigo_bch_W = TearOff.Codigo_bch
                End If
                Return _Codigo_bch_W
            End Get
        End Property

        Private _Codigo_bch_W As WhereParameter = Nothing
        Public ReadOnly Property Descricao_bch() As WhereParameter
            Get
                If _Descricao_bch_W Is Nothing Then
                    _Descricao_bch_W = TearOff.Descricao_bch
                End If
                Return _Descricao_bch_W
            End Get
        End Property

        Private _Descricao_bch_W As WhereParameter = Nothing
        ''' <summary>
        ''' Cached like Codigo_bch: one registered parameter for InicioVigencia_bch until reset.
        ''' </summary>
        Public ReadOnly Property InicioVigencia_bch() As WhereParameter
            Get
                If _InicioVigencia_bch_W Is Nothing Then
                    _InicioVigencia_bch_W = TearOff.InicioVigencia_bch
                End If
                Return _InicioVigencia_bch_W
            End Get
        End Property

        Private _InicioVigencia_bch_W As WhereParameter = Nothing
        Public ReadOnly Property TerminoVigencia_bch() As WhereParameter
            Get
                If _TerminoVigencia_bch_W Is Nothing Then
                    _TerminoVigencia_bch_W = TearOff.TerminoVigencia_bch
                End If
                Return _TerminoVigencia_bch_W
            End Get
        End Property

        Private _TerminoVigencia_bch_W As WhereParameter = Nothing
        ''' <summary>
        ''' Same caching for LimiteHora_bch. The parameter type is TinyInt, taken from Parameters.
        ''' </summary>
        Public ReadOnly Property LimiteHora_bch() As WhereParameter
            Get
                If _LimiteHora_bch_W Is Nothing Then
                    _LimiteHora_bch_W = TearOff.LimiteHora_bch
                End If
                Return _LimiteHora_bch_W
            End Get
        End Property

        Private _LimiteHora_bch_W As WhereParameter = Nothing
        Public ReadOnly Property QtdeLimiteSaldo_bch() As WhereParameter
            Get
                If _QtdeLimiteSaldo_bch_W Is Nothing Then
                    _QtdeLimiteSaldo_bch_W = TearOff.QtdeLimiteSaldo_bch
                End If
                Return _QtdeLimiteSaldo_bch_W
            End Get
        End Property

        Private _QtdeLimiteSaldo_bch_W As WhereParameter = Nothing
        Public ReadOnly Property LancAviso_bch() As WhereParameter
            Get
                If _LancAviso_bch_W Is Nothing Then
                    _LancAviso_bch_W = TearOff.LancAviso_bch
                End If
                Return _LancAviso_bch_W
            End Get
        End Property

        Private _LancAviso_bch_W As WhereParameter = Nothing
        Public ReadOnly Property Anexos_bch() As WhereParameter
            Get
                If _Anexos_bch_W Is Nothing Then
                    _Anexos_bch_W = TearOff.Anexos_bch
                End If
                Return _Anexos_bch_W
            End Get
        End Property

        Private _Anexos_bch_W As WhereParameter = Nothing
        ''' <summary>
        ''' Same caching for ProvDescSaldoInfo_bch.
        ''' </summary>
        Public ReadOnly Property ProvDescSaldoInfo_bch() As WhereParameter
            Get
                If _ProvDescSaldoInfo_bch_W Is Nothing Then
                    _ProvDescSaldoInfo_bch_W = TearOff.ProvDescSaldoInfo_bch
                End If
                Return _ProvDescSaldoInfo_bch_W
            End Get
        End Property

        Private _ProvDescSaldoInfo_bch_W As WhereParameter = Nothing
        Public ReadOnly Property ProvDescDebitoInfo_bch() As WhereParameter
            Get
                If _ProvDescDebitoInfo_bch_W Is Nothing Then
                    _ProvDescDebitoInfo_bch_W = TearOff.ProvDescDebitoInfo_bch
                End If
                Return _ProvDescDebitoInfo_bch_W
            End Get
        End Property

        Private _ProvDescDebitoInfo_bch_W As WhereParameter = Nothing
        Public ReadOnly Property ProvDescPagto_bch() As WhereParameter
            Get
                If _ProvDescPagto_bch_W Is Nothing Then
                    _ProvDescPagto_bch_W = TearOff.ProvDescPagto_bch
                End If
                Return _ProvDescPagto_bch_W
            End Get
        End Property

        Private _ProvDescPagto_bch_W As WhereParameter = Nothing
        Public ReadOnly Property ProvDescDesconto_bch() As WhereParameter
            Get
                If _ProvDescDesconto_bch_W Is Nothing Then
                    _ProvDescDesconto_bch_W = TearOff.ProvDescDesconto_bch
                End If
                Return _ProvDescDesconto_bch_W
            End Get
        End Property

        Private _ProvDescDesconto_bch_W As WhereParameter = Nothing
        ''' <summary>
        ''' Same caching for UsrCad_bch, whose parameter is VarChar with size 8.
        ''' </summary>
        Public ReadOnly Property UsrCad_bch() As WhereParameter
            Get
                If _UsrCad_bch_W Is Nothing Then
                    _UsrCad_bch_W = TearOff.UsrCad_bch
                End If
                Return _UsrCad_bch_W
            End Get
        End Property

        Private _UsrCad_bch_W As WhereParameter = Nothing
        Public ReadOnly Property DataCad_bch() As WhereParameter
            Get
                If _DataCad_bch_W Is Nothing Then
                    _DataCad_bch_W = TearOff.DataCad_bch
                End If
                Return _DataCad_bch_W
            End Get
        End Property

        Private _DataCad_bch_W As WhereParameter = Nothing
        Public ReadOnly Property UsrAlt_bch() As WhereParameter
            Get
                If _UsrAlt_bch_W Is Nothing Then
                    _UsrAlt_bch_W = TearOff.UsrAlt_bch
                End If
                Return _UsrAlt_bch_W
            End Get
        End Property

        Private _UsrAlt_bch_W As WhereParameter = Nothing
        Public ReadOnly Property DataAlt_bch() As WhereParameter
            Get
                If _DataAlt_bch_W Is Nothing Then
                    _DataAlt_bch_W = TearOff.DataAlt_bch
                End If
                Return _DataAlt_bch_W
            End Get
        End Property

        Private _DataAlt_bch_W As WhereParameter = Nothing
        ''' <summary>
        ''' Drops every cached parameter and flushes the Query's where list. Clearing the cache
        ''' makes the next read create and register a fresh parameter instead of returning one that
        ''' was flushed.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Codigo_bch_W = Nothing
            _Descricao_bch_W = Nothing
            _InicioVigencia_bch_W = Nothing
            _TerminoVigencia_bch_W = Nothing
            _LimiteHora_bch_W = Nothing
            _QtdeLimiteSaldo_bch_W = Nothing
            _LancAviso_bch_W = Nothing
            _Anexos_bch_W = Nothing
            _ProvDescSaldoInfo_bch_W = Nothing
            _ProvDescDebitoInfo_bch_W = Nothing
            _ProvDescPagto_bch_W = Nothing
            _ProvDescDesconto_bch_W = Nothing
            _UsrCad_bch_W = Nothing
            _DataCad_bch_W = Nothing
            _UsrAlt_bch_W = Nothing
            _DataAlt_bch_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Entity whose Query receives the parameters. TearOffWhereParameter reaches it through the
        ''' clause.
        ''' </summary>
        Private _entity As Talledex.UAU.DAL.BusinessEntity

        ''' <summary>
        ''' Factory side of the clause. Every property read builds a new WhereParameter with
        ''' Operand.Equal and registers it, so two reads of TearOff.Codigo_bch register two
        ''' conditions.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Codigo_bch() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Codigo_bch, Parameters.Codigo_bch, WhereParameter.Operand.Equal)
                    ' The entity's QuerySource, BancoHoras, is passed as the table for the
                    ' parameter.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property
            Public ReadOnly Property Descricao_bch() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Descricao_bch, Parameters.Descricao_bch, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property
            Public ReadOnly Property InicioVigencia_bch() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.InicioVigencia_bch, Parameters.InicioVigencia_bch, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property
            Public ReadOnly Property TerminoVigencia_bch() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.TerminoVigencia_bch, Parameters.TerminoVigencia_bch, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property
            Public ReadOnly Property LimiteHora_bch() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.LimiteHora_bch, Parameters.LimiteHora_bch, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property
            Public ReadOnly Property QtdeLimiteSaldo_bch() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.QtdeLimiteSaldo_bch, Parameters.QtdeLimiteSaldo_bch, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property
            Public ReadOnly Property LancAviso_bch() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.LancAviso_bch, Parameters.LancAviso_bch, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property
            Public ReadOnly Property Anexos_bch() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Anexos_bch, Parameters.Anexos_bch, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property
            Public ReadOnly Property ProvDescSaldoInfo_bch() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.ProvDescSaldoInfo_bch, Parameters.ProvDescSaldoInfo_bch, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property
            Public ReadOnly Property ProvDescDebitoInfo_bch() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.ProvDescDebitoInfo_bch, Parameters.ProvDescDebitoInfo_bch, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property
            Public ReadOnly Property ProvDescPagto_bch() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.ProvDescPagto_bch, Parameters.ProvDescPagto_bch, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property
            Public ReadOnly Property ProvDescDesconto_bch() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.ProvDescDesconto_bch, Parameters.ProvDescDesconto_bch, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property
            Public ReadOnly Property UsrCad_bch() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.UsrCad_bch, Parameters.UsrCad_bch, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property
            Public ReadOnly Property DataCad_bch() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.DataCad_bch, Parameters.DataCad_bch, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property
            Public ReadOnly Property UsrAlt_bch() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_bch, Parameters.UsrAlt_bch, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property
            Public ReadOnly Property DataAlt_bch() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.DataAlt_bch, Parameters.DataAlt_bch, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Private _clause As WhereClause
        End Class
    End Class
#End Region

#Region " Cláusula Aggregate "
    ''' <summary>
    ''' Mirrors WhereClause for aggregate parameters: cached per column until AggregateClauseReset
    ''' and created through TearOff.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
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

        ''' <summary>
        ''' The first read creates and registers an aggregate parameter; later reads reuse it.
        ''' </summary>
        Public ReadOnly Property Codigo_bch() As AggregateParameter
            Get
                If _Codigo_bch_W Is Nothing Then
                    _Codigo_bch_W = TearOff.Codigo_bch
                End If
                Return _Codigo_bch_W
            End Get
        End Property

        Private _Codigo_bch_W As AggregateParameter = Nothing
        Public ReadOnly Property Descricao_bch() As AggregateParameter
            Get
                If _Descricao_bch_W Is Nothing Then
                    _Descricao_bch_W = TearOff.Descricao_bch
                End If
                Return _Descricao_bch_W
            End Get
        End Property

        Private _Descricao_bch_W As AggregateParameter = Nothing
        Public ReadOnly Property InicioVigencia_bch() As AggregateParameter
            Get
                If _InicioVigencia_bch_W Is Nothing Then
                    _InicioVigencia_bch_W = TearOff.InicioVigencia_bch
                End If
                Return _InicioVigencia_bch_W
            End Get
        End Property

        Private _InicioVigencia_bch_W As AggregateParameter = Nothing
        Public ReadOnly Property TerminoVigencia_bch() As AggregateParameter
            Get
                If _TerminoVigencia_bch_W Is Nothing Then
                    _TerminoVigencia_bch_W = TearOff.TerminoVigencia_bch
                End If
                Return _TerminoVigencia_bch_W
            End Get
        End Property

        Private _TerminoVigencia_bch_W As AggregateParameter = Nothing
        Public ReadOnly Property LimiteHora_bch() As AggregateParameter
            Get
                If _LimiteHora_bch_W Is Nothing Then
                    _LimiteHora_bch_W = TearOff.LimiteHora_bch
                End If
                Return _LimiteHora_bch_W
            End Get
        End Property

        Private _LimiteHora_bch_W As AggregateParameter = Nothing
        Public ReadOnly Property QtdeLimiteSaldo_bch() As AggregateParameter
            Get
                If _QtdeLimiteSaldo_bch_W Is Nothing Then
                    _QtdeLimiteSaldo_bch_W = TearOff.QtdeLimiteSaldo_bch
                End If
                Return _QtdeLimiteSaldo_bch_W
            End Get
        End Property

        Private _QtdeLimiteSaldo_bch_W As AggregateParameter = Nothing
        Public ReadOnly Property LancAviso_bch() As AggregateParameter
            Get
                If _LancAviso_bch_W Is Nothing Then
                    _LancAviso_bch_W = TearOff.LancAviso_bch
                End If
                Return _LancAviso_bch_W
            End Get
        End Property

        Private _LancAviso_bch_W As AggregateParameter = Nothing
        Public ReadOnly Property Anexos_bch() As AggregateParameter
            Get
                If _Anexos_bch_W Is Nothing Then
                    _Anexos_bch_W = TearOff.Anexos_bch
                End If
                Return _Anexos_bch_W
            End Get
        End Property

        Private _Anexos_bch_W As AggregateParameter = Nothing
        Public ReadOnly Property ProvDescSaldoInfo_bch() As AggregateParameter
            Get
                If _ProvDescSaldoInfo_bch_W Is Nothing Then
                    _ProvDescSaldoInfo_bch_W = TearOff.ProvDescSaldoInfo_bch
                End If
                Return _ProvDescSaldoInfo_bch_W
            End Get
        End Property

        Private _ProvDescSaldoInfo_bch_W As AggregateParameter = Nothing
        Public ReadOnly Property ProvDescDebitoInfo_bch() As AggregateParameter
            Get
                If _ProvDescDebitoInfo_bch_W Is Nothing Then
                    _ProvDescDebitoInfo_bch_W = TearOff.ProvDescDebitoInfo_bch
                End If
                Return _ProvDescDebitoInfo_bch_W
            End Get
        End Property

        Private _ProvDescDebitoInfo_bch_W As AggregateParameter = Nothing
        Public ReadOnly Property ProvDescPagto_bch() As AggregateParameter
            Get
                If _ProvDescPagto_bch_W Is Nothing Then
                    _ProvDescPagto_bch_W = TearOff.ProvDescPagto_bch
                End If
                Return _ProvDescPagto_bch_W
            End Get
        End Property

        Private _ProvDescPagto_bch_W As AggregateParameter = Nothing
        Public ReadOnly Property ProvDescDesconto_bch() As AggregateParameter
            Get
                If _ProvDescDesconto_bch_W Is Nothing Then
                    _ProvDescDesconto_bch_W = TearOff.ProvDescDesconto_bch
                End If
                Return _ProvDescDesconto_bch_W
            End Get
        End Property

        Private _ProvDescDesconto_bch_W As AggregateParameter = Nothing
        Public ReadOnly Property UsrCad_bch() As AggregateParameter
            Get
                If _UsrCad_bch_W Is Nothing Then
                    _UsrCad_bch_W = TearOff.UsrCad_bch
                End If
                Return _UsrCad_bch_W
            End Get
        End Property

        Private _UsrCad_bch_W As AggregateParameter = Nothing
        Public ReadOnly Property DataCad_bch() As AggregateParameter
            Get
                If _DataCad_bch_W Is Nothing Then
                    _DataCad_bch_W = TearOff.DataCad_bch
                End If
                Return _DataCad_bch_W
            End Get
        End Property

        Private _DataCad_bch_W As AggregateParameter = Nothing
        Public ReadOnly Property UsrAlt_bch() As AggregateParameter
            Get
                If _UsrAlt_bch_W Is Nothing Then
                    _UsrAlt_bch_W = TearOff.UsrAlt_bch
                End If
                Return _UsrAlt_bch_W
            End Get
        End Property

        Private _UsrAlt_bch_W As AggregateParameter = Nothing
        Public ReadOnly Property DataAlt_bch() As AggregateParameter
            Get
                If _DataAlt_bch_W Is Nothing Then
                    _DataAlt_bch_W = TearOff.DataAlt_bch
                End If
                Return _DataAlt_bch_W
            End Get
        End Property

        Private _DataAlt_bch_W As AggregateParameter = Nothing
        ''' <summary>
        ''' Clears the cached aggregate parameters and flushes the Query's aggregate list, so the
        ''' next read registers a new parameter.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Codigo_bch_W = Nothing
            _Descricao_bch_W = Nothing
            _InicioVigencia_bch_W = Nothing
            _TerminoVigencia_bch_W = Nothing
            _LimiteHora_bch_W = Nothing
            _QtdeLimiteSaldo_bch_W = Nothing
            _LancAviso_bch_W = Nothing
            _Anexos_bch_W = Nothing
            _ProvDescSaldoInfo_bch_W = Nothing
            _ProvDescDebitoInfo_bch_W = Nothing
            _ProvDescPagto_bch_W = Nothing
            _ProvDescDesconto_bch_W = Nothing
            _UsrCad_bch_W = Nothing
            _DataCad_bch_W = Nothing
            _UsrAlt_bch_W = Nothing
            _DataAlt_bch_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As Talledex.UAU.DAL.BusinessEntity

        ''' <summary>
        ''' Each read creates an AggregateParameter from the column name and its Parameters entry
        ''' and adds it to the Query. Unlike where parameters, no table source is passed.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Codigo_bch() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_bch, Parameters.Codigo_bch)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property
            Public ReadOnly Property Descricao_bch() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_bch, Parameters.Descricao_bch)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property
            Public ReadOnly Property InicioVigencia_bch() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.InicioVigencia_bch, Parameters.InicioVigencia_bch)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property
            Public ReadOnly Property TerminoVigencia_bch() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.TerminoVigencia_bch, Parameters.TerminoVigencia_bch)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property
            Public ReadOnly Property LimiteHora_bch() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.LimiteHora_bch, Parameters.LimiteHora_bch)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property
            Public ReadOnly Property QtdeLimiteSaldo_bch() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.QtdeLimiteSaldo_bch, Parameters.QtdeLimiteSaldo_bch)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property
            Public ReadOnly Property LancAviso_bch() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.LancAviso_bch, Parameters.LancAviso_bch)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property
            Public ReadOnly Property Anexos_bch() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_bch, Parameters.Anexos_bch)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property
            Public ReadOnly Property ProvDescSaldoInfo_bch() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.ProvDescSaldoInfo_bch, Parameters.ProvDescSaldoInfo_bch)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property
            Public ReadOnly Property ProvDescDebitoInfo_bch() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.ProvDescDebitoInfo_bch, Parameters.ProvDescDebitoInfo_bch)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property
            Public ReadOnly Property ProvDescPagto_bch() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.ProvDescPagto_bch, Parameters.ProvDescPagto_bch)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property
            Public ReadOnly Property ProvDescDesconto_bch() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.ProvDescDesconto_bch, Parameters.ProvDescDesconto_bch)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property
            Public ReadOnly Property UsrCad_bch() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_bch, Parameters.UsrCad_bch)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property
            Public ReadOnly Property DataCad_bch() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_bch, Parameters.DataCad_bch)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property
            Public ReadOnly Property UsrAlt_bch() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_bch, Parameters.UsrAlt_bch)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property
            Public ReadOnly Property DataAlt_bch() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_bch, Parameters.DataAlt_bch)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Private _clause As AggregateClause
        End Class
    End Class
#End Region

#Region " Classe Interna de JoinClause para BancoHoras "
    ''' <summary>
    ''' Wraps a JoinParameter taken from JoinsProxy. It lets callers choose result columns from the
    ''' joined table and attach join conditions keyed by column name.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The column is added to the joined table's result list by the wrapped JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the condition dictionary and every cached condition reference together. Clearing
        ''' only one side would let a cached property return a condition no longer in the
        ''' dictionary.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Codigo_bch_J = Nothing
            Me._Descricao_bch_J = Nothing
            Me._InicioVigencia_bch_J = Nothing
            Me._TerminoVigencia_bch_J = Nothing
            Me._LimiteHora_bch_J = Nothing
            Me._QtdeLimiteSaldo_bch_J = Nothing
            Me._LancAviso_bch_J = Nothing
            Me._Anexos_bch_J = Nothing
            Me._ProvDescSaldoInfo_bch_J = Nothing
            Me._ProvDescDebitoInfo_bch_J = Nothing
            Me._ProvDescPagto_bch_J = Nothing
            Me._ProvDescDesconto_bch_J = Nothing
            Me._UsrCad_bch_J = Nothing
            Me._DataCad_bch_J = Nothing
            Me._UsrAlt_bch_J = Nothing
            Me._DataAlt_bch_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, _
                            Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim j As JoinCondition
            Dim strParameterName As String

            If FromJoinClause Is Nothing Then
                strParameterName = CType(ColumnParameter, _Parameter).Name.Replace("@", "")
            Else
                strParameterName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & CType(ColumnParameter, _Parameter).Name.Replace("@", "") & "]"
            End If

            If (Me._joinparameter.JoinConditions.ContainsKey(strParameterName)) Then
                j = Me._joinparameter.JoinConditions(strParameterName)
            Else
                ' New conditions get an empty third argument and Nothing as the last argument,
                ' unlike the TearOff conditions, which pass BancoHoras.
                j = New JoinCondition(strParameterName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(j)
            End If

            Return j
        End Function

        ''' <summary>
        ''' Built lazily on the wrapped JoinParameter, not on this clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Cached per JoinClause instance. JoinsProxy.Item builds a new JoinClause on each call, so
        ''' this cache lasts only for that instance, but TearOff finds the same condition again by
        ''' key.
        ''' </summary>
        Public ReadOnly Property Codigo_bch() As JoinCondition
            Get
                If _Codigo_bch_J Is Nothing Then
                    _Codigo_bch_J = TearOff.Codigo_bch
                End If
                Return _Codigo_bch_J
            End Get
        End Property

        Private _Codigo_bch_J As JoinCondition = Nothing
        Public ReadOnly Property Descricao_bch() As JoinCondition
            Get
                If _Descricao_bch_J Is Nothing Then
                    _Descricao_bch_J = TearOff.Descricao_bch
                End If
                Return _Descricao_bch_J
            End Get
        End Property

        Private _Descricao_bch_J As JoinCondition = Nothing
        Public ReadOnly Property InicioVigencia_bch() As JoinCondition
            Get
                If _InicioVigencia_bch_J Is Nothing Then
                    _InicioVigencia_bch_J = TearOff.InicioVigencia_bch
                End If
                Return _InicioVigencia_bch_J
            End Get
        End Property

        Private _InicioVigencia_bch_J As JoinCondition = Nothing
        Public ReadOnly Property TerminoVigencia_bch() As JoinCondition
            Get
                If _TerminoVigencia_bch_J Is Nothing Then
                    _TerminoVigencia_bch_J = TearOff.TerminoVigencia_bch
                End If
                Return _TerminoVigencia_bch_J
            End Get
        End Property

        Private _TerminoVigencia_bch_J As JoinCondition = Nothing
        Public ReadOnly Property LimiteHora_bch() As JoinCondition
            Get
                If _LimiteHora_bch_J Is Nothing Then
                    _LimiteHora_bch_J = TearOff.LimiteHora_bch
                End If
                Return _LimiteHora_bch_J
            End Get
        End Property

        Private _LimiteHora_bch_J As JoinCondition = Nothing
        Public ReadOnly Property QtdeLimiteSaldo_bch() As JoinCondition
            Get
                If _QtdeLimiteSaldo_bch_J Is Nothing Then
                    _QtdeLimiteSaldo_bch_J = TearOff.QtdeLimiteSaldo_bch
                End If
                Return _QtdeLimiteSaldo_bch_J
            End Get
        End Property

        Private _QtdeLimiteSaldo_bch_J As JoinCondition = Nothing
        Public ReadOnly Property LancAviso_bch() As JoinCondition
            Get
                If _LancAviso_bch_J Is Nothing Then
                    _LancAviso_bch_J = TearOff.LancAviso_bch
                End If
                Return _LancAviso_bch_J
            End Get
        End Property

        Private _LancAviso_bch_J As JoinCondition = Nothing
        Public ReadOnly Property Anexos_bch() As JoinCondition
            Get
                If _Anexos_bch_J Is Nothing Then
                    _Anexos_bch_J = TearOff.Anexos_bch
                End If
                Return _Anexos_bch_J
            End Get
        End Property

        Private _Anexos_bch_J As JoinCondition = Nothing
        Public ReadOnly Property ProvDescSaldoInfo_bch() As JoinCondition
            Get
                If _ProvDescSaldoInfo_bch_J Is Nothing Then
                    _ProvDescSaldoInfo_bch_J = TearOff.ProvDescSaldoInfo_bch
                End If
                Return _ProvDescSaldoInfo_bch_J
            End Get
        End Property

        Private _ProvDescSaldoInfo_bch_J As JoinCondition = Nothing
        Public ReadOnly Property ProvDescDebitoInfo_bch() As JoinCondition
            Get
                If _ProvDescDebitoInfo_bch_J Is Nothing Then
                    _ProvDescDebitoInfo_bch_J = TearOff.ProvDescDebitoInfo_bch
                End If
                Return _ProvDescDebitoInfo_bch_J
            End Get
        End Property

        Private _ProvDescDebitoInfo_bch_J As JoinCondition = Nothing
        Public ReadOnly Property ProvDescPagto_bch() As JoinCondition
            Get
                If _ProvDescPagto_bch_J Is Nothing Then
                    _ProvDescPagto_bch_J = TearOff.ProvDescPagto_bch
                End If
                Return _ProvDescPagto_bch_J
            End Get
        End Property

        Private _ProvDescPagto_bch_J As JoinCondition = Nothing
        Public ReadOnly Property ProvDescDesconto_bch() As JoinCondition
            Get
                If _ProvDescDesconto_bch_J Is Nothing Then
                    _ProvDescDesconto_bch_J = TearOff.ProvDescDesconto_bch
                End If
                Return _ProvDescDesconto_bch_J
            End Get
        End Property

        Private _ProvDescDesconto_bch_J As JoinCondition = Nothing
        Public ReadOnly Property UsrCad_bch() As JoinCondition
            Get
                If _UsrCad_bch_J Is Nothing Then
                    _UsrCad_bch_J = TearOff.UsrCad_bch
                End If
                Return _UsrCad_bch_J
            End Get
        End Property

        Private _UsrCad_bch_J As JoinCondition = Nothing
        Public ReadOnly Property DataCad_bch() As JoinCondition
            Get
                If _DataCad_bch_J Is Nothing Then
                    _DataCad_bch_J = TearOff.DataCad_bch
                End If
                Return _DataCad_bch_J
            End Get
        End Property

        Private _DataCad_bch_J As JoinCondition = Nothing
        Public ReadOnly Property UsrAlt_bch() As JoinCondition
            Get
                If _UsrAlt_bch_J Is Nothing Then
                    _UsrAlt_bch_J = TearOff.UsrAlt_bch
                End If
                Return _UsrAlt_bch_J
            End Get
        End Property

        Private _UsrAlt_bch_J As JoinCondition = Nothing
        Public ReadOnly Property DataAlt_bch() As JoinCondition
            Get
                If _DataAlt_bch_J Is Nothing Then
                    _DataAlt_bch_J = TearOff.DataAlt_bch
                End If
                Return _DataAlt_bch_J
            End Get
        End Property

        Private _DataAlt_bch_J As JoinCondition = Nothing
        ''' <summary>
        ''' Each property looks the column up in JoinConditions by its plain name and adds an Equal
        ''' condition tagged BancoHoras only when it is absent, so repeated reads return the same
        ''' condition.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Codigo_bch() As JoinCondition
                Get
                    Dim cond As JoinCondition
                    ' Keyed by the plain column name. Conditions added through AddJoinCondition
                    ' with a FromJoinClause use the bracketed alias form, so those keys never
                    ' collide with these.
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Codigo_bch)) Then
                        cond = Me._clause.JoinConditions(ColumnNames.Codigo_bch)
                    Else
                        cond = New JoinCondition(ColumnNames.Codigo_bch, Parameters.Codigo_bch, "", WhereParameter.Operand.Equal, False, Nothing, "BancoHoras")
                        Me._clause.AddJoinCondition(cond)
                    End If
                    Return cond
                End Get
            End Property
            Public ReadOnly Property Descricao_bch() As JoinCondition
                Get
                    Dim cond As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Descricao_bch)) Then
                        cond = Me._clause.JoinConditions(ColumnNames.Descricao_bch)
                    Else
                        cond = New JoinCondition(ColumnNames.Descricao_bch, Parameters.Descricao_bch, "", WhereParameter.Operand.Equal, False, Nothing, "BancoHoras")
                        Me._clause.AddJoinCondition(cond)
                    End If
                    Return cond
                End Get
            End Property
            Public ReadOnly Property InicioVigencia_bch() As JoinCondition
                Get
                    Dim cond As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.InicioVigencia_bch)) Then
                        cond = Me._clause.JoinConditions(ColumnNames.InicioVigencia_bch)
                    Else
                        cond = New JoinCondition(ColumnNames.InicioVigencia_bch, Parameters.InicioVigencia_bch, "", WhereParameter.Operand.Equal, False, Nothing, "BancoHoras")
                        Me._clause.AddJoinCondition(cond)
                    End If
                    Return cond
                End Get
            End Property
            Public ReadOnly Property TerminoVigencia_bch() As JoinCondition
                Get
                    Dim cond As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.TerminoVigencia_bch)) Then
                        cond = Me._clause.JoinConditions(ColumnNames.TerminoVigencia_bch)
                    Else
                        cond = New JoinCondition(ColumnNames.TerminoVigencia_bch, Parameters.TerminoVigencia_bch, "", WhereParameter.Operand.Equal, False, Nothing, "BancoHoras")
                        Me._clause.AddJoinCondition(cond)
                    End If
                    Return cond
                End Get
            End Property
            Public ReadOnly Property LimiteHora_bch() As JoinCondition
                Get
                    Dim cond As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.LimiteHora_bch)) Then
                        cond = Me._clause.JoinConditions(ColumnNames.LimiteHora_bch)
                    Else
                        cond = New JoinCondition(ColumnNames.LimiteHora_bch, Parameters.LimiteHora_bch, "", WhereParameter.Operand.Equal, False, Nothing, "BancoHoras")
                        Me._clause.AddJoinCondition(cond)
                    End If
                    Return cond
                End Get
            End Property
            Public ReadOnly Property QtdeLimiteSaldo_bch() As JoinCondition
                Get
                    Dim cond As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.QtdeLimiteSaldo_bch)) Then
                        cond = Me._clause.JoinConditions(ColumnNames.QtdeLimiteSaldo_bch)
                    Else
                        cond = New JoinCondition(ColumnNames.QtdeLimiteSaldo_bch, Parameters.QtdeLimiteSaldo_bch, "", WhereParameter.Operand.Equal, False, Nothing, "BancoHoras")
                        Me._clause.AddJoinCondition(cond)
                    End If
                    Return cond
                End Get
            End Property
            Public ReadOnly Property LancAviso_bch() As JoinCondition
                Get
                    Dim cond As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.LancAviso_bch)) Then
                        cond = Me._clause.JoinConditions(ColumnNames.LancAviso_bch)
                    Else
                        cond = New JoinCondition(ColumnNames.LancAviso_bch, Parameters.LancAviso_bch, "", WhereParameter.Operand.Equal, False, Nothing, "BancoHoras")
                        Me._clause.AddJoinCondition(cond)
                    End If
                    Return cond
                End Get
            End Property
            Public ReadOnly Property Anexos_bch() As JoinCondition
                Get
                    Dim cond As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_bch)) Then
                        cond = Me._clause.JoinConditions(ColumnNames.Anexos_bch)
                    Else
                        cond = New JoinCondition(ColumnNames.Anexos_bch, Parameters.Anexos_bch, "", WhereParameter.Operand.Equal, False, Nothing, "BancoHoras")
                        Me._clause.AddJoinCondition(cond)
                    End If
                    Return cond
                End Get
            End Property
            Public ReadOnly Property ProvDescSaldoInfo_bch() As JoinCondition
                Get
                    Dim cond As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.ProvDescSaldoInfo_bch)) Then
                        cond = Me._clause.JoinConditions(ColumnNames.ProvDescSaldoInfo_bch)
                    Else
                        cond = New JoinCondition(ColumnNames.ProvDescSaldoInfo_bch, Parameters.ProvDescSaldoInfo_bch, "", WhereParameter.Operand.Equal, False, Nothing, "BancoHoras")
                        Me._clause.AddJoinCondition(cond)
                    End If
                    Return cond
                End Get
            End Property
            Public ReadOnly Property ProvDescDebitoInfo_bch() As JoinCondition
                Get
                    Dim cond As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.ProvDescDebitoInfo_bch)) Then
                        cond = Me._clause.JoinConditions(ColumnNames.ProvDescDebitoInfo_bch)
                    Else
                        cond = New JoinCondition(ColumnNames.ProvDescDebitoInfo_bch, Parameters.ProvDescDebitoInfo_bch, "", WhereParameter.Operand.Equal, False, Nothing, "BancoHoras")
                        Me._clause.AddJoinCondition(cond)
                    End If
                    Return cond
                End Get
            End Property
            Public ReadOnly Property ProvDescPagto_bch() As JoinCondition
                Get
                    Dim cond As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.ProvDescPagto_bch)) Then
                        cond = Me._clause.JoinConditions(ColumnNames.ProvDescPagto_bch)
                    Else
                        cond = New JoinCondition(ColumnNames.ProvDescPagto_bch, Parameters.ProvDescPagto_bch, "", WhereParameter.Operand.Equal, False, Nothing, "BancoHoras")
                        Me._clause.AddJoinCondition(cond)
                    End If
                    Return cond
                End Get
            End Property
            Public ReadOnly Property ProvDescDesconto_bch() As JoinCondition
                Get
                    Dim cond As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.ProvDescDesconto_bch)) Then
                        cond = Me._clause.JoinConditions(ColumnNames.ProvDescDesconto_bch)
                    Else
                        cond = New JoinCondition(ColumnNames.ProvDescDesconto_bch, Parameters.ProvDescDesconto_bch, "", WhereParameter.Operand.Equal, False, Nothing, "BancoHoras")
                        Me._clause.AddJoinCondition(cond)
                    End If
                    Return cond
                End Get
            End Property
            Public ReadOnly Property UsrCad_bch() As JoinCondition
                Get
                    Dim cond As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_bch)) Then
                        cond = Me._clause.JoinConditions(ColumnNames.UsrCad_bch)
                    Else
                        cond = New JoinCondition(ColumnNames.UsrCad_bch, Parameters.UsrCad_bch, "", WhereParameter.Operand.Equal, False, Nothing, "BancoHoras")
                        Me._clause.AddJoinCondition(cond)
                    End If
                    Return cond
                End Get
            End Property
            Public ReadOnly Property DataCad_bch() As JoinCondition
                Get
                    Dim cond As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_bch)) Then
                        cond = Me._clause.JoinConditions(ColumnNames.DataCad_bch)
                    Else
                        cond = New JoinCondition(ColumnNames.DataCad_bch, Parameters.DataCad_bch, "", WhereParameter.Operand.Equal, False, Nothing, "BancoHoras")
                        Me._clause.AddJoinCondition(cond)
                    End If
                    Return cond
                End Get
            End Property
            Public ReadOnly Property UsrAlt_bch() As JoinCondition
                Get
                    Dim cond As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_bch)) Then
                        cond = Me._clause.JoinConditions(ColumnNames.UsrAlt_bch)
                    Else
                        cond = New JoinCondition(ColumnNames.UsrAlt_bch, Parameters.UsrAlt_bch, "", WhereParameter.Operand.Equal, False, Nothing, "BancoHoras")
                        Me._clause.AddJoinCondition(cond)
                    End If
                    Return cond
                End Get
            End Property
            Public ReadOnly Property DataAlt_bch() As JoinCondition
                Get
                    Dim cond As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_bch)) Then
                        cond = Me._clause.JoinConditions(ColumnNames.DataAlt_bch)
                    Else
                        cond = New JoinCondition(ColumnNames.DataAlt_bch, Parameters.DataAlt_bch, "", WhereParameter.Operand.Equal, False, Nothing, "BancoHoras")
                        Me._clause.AddJoinCondition(cond)
                    End If
                    Return cond
                End Get
            End Property

            Private _clause As Talledex.UAU.DAL.JoinParameter
        End Class
    End Class
#End Region

#Region "JoinsProxy"
    ''' <summary>
    ''' Typed view over the base list of join parameters. The entity's Joins property registers it
    ''' with the Query.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' For a known alias, returns a fresh JoinClause around the stored JoinParameter; for an
        ''' unknown alias, returns Nothing, so callers must check before chaining.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If (MyBase.Contains(JoinedAlias)) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                Return Nothing
            End Get
        End Property
    End Class
#End Region

End Class
