' Maps one table onto a row set with a cursor. Typed properties read and write columns of the
' current row, and the s_ properties add a text form in which "" means null. The CRUD methods take
' an info object, run not-null checks, then call the base class, and AddNew and Delete also keep
' the loaded rows in step with the given key. Load, insert, update and delete commands are text
' with bound parameters, all defined once in the Parameters class. Where, Aggregate and Joins are
' created on first use and register their conditions in the entity's Query, so each clause's cache
' and that Query must be reset together.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL

Imports UAUADODB

''' <summary>
''' MustInherit, so only a derived class is ever created. The base chain supplies QuerySource,
''' Query, the cursor members (Rewind, MoveNext, RowCount, DefaultView) and the LoadFromSql, Insert,
''' Alter and Delete calls that the methods here build on.
''' </summary>
Public MustInherit Class _GrupoExposicaoAgentesNoc
    Inherits SqlClientEntity

    ''' <summary>
    ''' QuerySource names the table for every statement this class builds: LoadAll,
    ''' LoadByPrimaryKey, insert and delete.
    ''' </summary>
    Public Sub New()
        ' The base constructor runs first, so QuerySource is not yet set while it runs.
        MyBase.New
        ' The name is bracketed in LoadByPrimaryKey, insert and delete, and used bare in LoadAll.
        ' The join tear-offs repeat the same name as a string literal, so renaming the table means
        ' changing both places.
        Me.QuerySource = "GrupoExposicaoAgentesNoc"
    End Sub

    ''' <summary>
    ''' Overridden only to forward to the base. The Overloads AddNew that takes an info object calls
    ''' MyBase.AddNew directly, so code placed here would not run on that path.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew
    End Sub

    ''' <summary>
    ''' The Boolean result comes straight from LoadFromSql. This method adds no check of its own.
    ''' </summary>
    Public Function LoadAll() As Boolean

        ' Nothing is passed, not an empty dictionary. With no parameters there is no declaration
        ' text to build, so the command is only the SELECT, unlike LoadByPrimaryKey.
        Dim parameters As ListDictionary = Nothing
        ' No parameters are passed. The text runs as it is and returns every row of the table.
        Return MyBase.LoadFromSql(("SELECT * FROM " & Me.QuerySource), parameters, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Loads the row whose three-part key matches the arguments. The result is whatever
    ''' LoadFromSql reports. A key that matches nothing still runs the query.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey( _
                CodAgenteNoc_gExpAg As String, _
                NumGExp_gExpAg As Integer, _
                TipoAgenteNoc_gExpAg As Short) As Boolean

        ' ListDictionary keeps its entries in insertion order, and the code, number, type order of
        ' the three Add calls below depends on that.
        Dim parameters As ListDictionary = New ListDictionary
        Dim strWhere As String = ""

        ' The key parameters go in as code, number, type. GetPrimaryKeyFields and
        ' GetDeleteCommand use the same order, so change all three together if the key
        ' changes.
        parameters.Add(_GrupoExposicaoAgentesNoc.Parameters.CodAgenteNoc_gExpAg, CodAgenteNoc_gExpAg)
        ' The number key part is sent as SqlDbType.Int, the same width as the Integer argument.
        parameters.Add(_GrupoExposicaoAgentesNoc.Parameters.NumGExp_gExpAg, NumGExp_gExpAg)
        ' The type key part is sent as SmallInt. Its range, -32768 to 32767, is exactly that of
        ' the Short argument.
        parameters.Add(_GrupoExposicaoAgentesNoc.Parameters.TipoAgenteNoc_gExpAg, TipoAgenteNoc_gExpAg)

        ' The declaration text that CriaDeclaracaoParametros builds from these three
        ' parameters comes first, and the SELECT is appended after it. The command text is
        ' that declaration followed by the query.
        Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' strWhere is still empty when it is joined in here, so this text ends at "WHERE ".
        ' The key condition is added only in the return statement below, after
        ' GetWherePrimaryKey has filled strWhere. If the assignment were moved above this line
        ' and the second append kept, the condition would appear twice.
        strSQL += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWhere

        ' GetDeleteCommand takes its key condition from this same call, so loading by key and
        ' deleting by key use the same condition text.
        strWhere = GetWherePrimaryKey()
        ' The parameters dictionary is passed with the text so the three key values are bound
        ' to the statement rather than written into it.
        Return MyBase.LoadFromSql(strSQL + strWhere, parameters, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Returns one wrapper, created on the first call. A Static local in an instance method
    ''' keeps one value per entity instance, so each entity has its own wrapper.
    ''' </summary>
    Public Function ColumnNamesCOM() As GrupoExposicaoAgentesNocColumnNames
        'índice do acesso de componentes
        Static columnNamesObj As GrupoExposicaoAgentesNocColumnNames
        ' Only the first call on a given entity finds Nothing here. Each later call skips the
        ' creation and returns the stored wrapper.
        If columnNamesObj Is Nothing Then
            ' The wrapper keeps no state of its own. Each of its properties returns a ColumnNames
            ' constant.
            columnNamesObj = New GrupoExposicaoAgentesNocColumnNames
        End If
        ' After the first call, the same wrapper object is returned every time for this entity.
        Return columnNamesObj
    End Function

#Region "Propriedades"

    ''' <summary>
    ''' Typed accessors read and write the column of the current row through GetField. The s_
    ''' properties further down add null handling on top of these.
    ''' </summary>
    Public Overridable Property NumGExp_gExpAg() As Integer
        Get
            ' GetField receives this column's slot in the fields object together with the column
            ' name. Every accessor of this column, typed or text, passes that same pair.
            Dim Data_Column As Field = GetField(fields.NumGExp_gExpAg, "NumGExp_gExpAg")
            ' GetInteger returns an Integer, the same width as the Int parameter used when this
            ' column is written.
            Return GetInteger(Data_Column)
        End Get
        Set(ByVal value As Integer)
            ' This repeats the getter's lookup with the same slot and name, so a read and a write
            ' address the same column.
            Dim Data_Column As Field = GetField(fields.NumGExp_gExpAg, "NumGExp_gExpAg")
            ' SetInteger writes into the current row. AddNew reaches this setter for the number
            ' key part without any null test.
            SetInteger(Data_Column, value)
        End Set
    End Property

    ''' <summary>
    ''' Code key part, first in the key order used by LoadByPrimaryKey, GetDeleteCommand and
    ''' GetPrimaryKeyFields. Its parameter is VarChar of size 20. This property does not limit the
    ''' length of the text itself.
    ''' </summary>
    Public Overridable Property CodAgenteNoc_gExpAg() As String
        Get
            ' s_CodAgenteNoc_gExpAg passes the same slot and name, so the typed form and the text
            ' form read one column.
            Dim Data_Column As Field = GetField(fields.CodAgenteNoc_gExpAg, "CodAgenteNoc_gExpAg")
            ' GetString returns the stored code as a String.
            Return GetString(Data_Column)
        End Get
        Set(ByVal value As String)
            Dim Data_Column As Field = GetField(fields.CodAgenteNoc_gExpAg, "CodAgenteNoc_gExpAg")
            ' Text goes to SetString as given. Only the s_ form maps "" to null, so "" set here is
            ' handed on to SetString unchanged.
            SetString(Data_Column, value)
        End Set
    End Property

    ''' <summary>
    ''' Type key part, third in the key order. Its parameter is SmallInt, whose range matches Short.
    ''' </summary>
    Public Overridable Property TipoAgenteNoc_gExpAg() As Short
        Get
            Dim Data_Column As Field = GetField(fields.TipoAgenteNoc_gExpAg, "TipoAgenteNoc_gExpAg")
            ' GetShort converts the field to a Short for the caller.
            Return GetShort(Data_Column)
        End Get
        Set(ByVal value As Short)
            Dim Data_Column As Field = GetField(fields.TipoAgenteNoc_gExpAg, "TipoAgenteNoc_gExpAg")
            ' SetShort writes the type into the current row. AddNew copies this key part without a
            ' null test.
            SetShort(Data_Column, value)
        End Set
    End Property

    ''' <summary>
    ''' Description, sent as VarChar of size 100. It is one of the optional columns: AddNew copies
    ''' its null state, and GetInfoData skips it when it is null.
    ''' </summary>
    Public Overridable Property DescrAgenteNoc_gExpAg() As String
        Get
            Dim Data_Column As Field = GetField(fields.DescrAgenteNoc_gExpAg, "DescrAgenteNoc_gExpAg")
            ' GetString reads the text. s_DescrAgenteNoc_gExpAg checks IsColumnNull first and is
            ' the form to use when the column may be null.
            Return GetString(Data_Column)
        End Get
        Set(ByVal value As String)
            Dim Data_Column As Field = GetField(fields.DescrAgenteNoc_gExpAg, "DescrAgenteNoc_gExpAg")
            ' SetString stores the description in the current row.
            SetString(Data_Column, value)
        End Set
    End Property

    ''' <summary>
    ''' Sent as TinyInt. Byte spans 0 to 255, the same range as tinyint, so a stored value needs no
    ''' narrowing.
    ''' </summary>
    Public Overridable Property TipoAvaliacao_gExpAg() As Byte
        Get
            Dim Data_Column As Field = GetField(fields.TipoAvaliacao_gExpAg, "TipoAvaliacao_gExpAg")
            ' GetByte returns the stored value as a Byte.
            Return GetByte(Data_Column)
        End Get
        Set(ByVal value As Byte)
            Dim Data_Column As Field = GetField(fields.TipoAvaliacao_gExpAg, "TipoAvaliacao_gExpAg")
            ' The argument is already a Byte, so no value outside 0 to 255 can reach SetByte
            ' through this property.
            SetByte(Data_Column, value)
        End Set
    End Property

    ''' <summary>
    ''' First of the two Double columns. Both are sent as adDouble with the extra arguments 10 and 4
    ''' in Parameters.
    ''' </summary>
    Public Overridable Property IntConcDose_gExpAg() As Double
        Get
            Dim Data_Column As Field = GetField(fields.IntConcDose_gExpAg, "IntConcDose_gExpAg")
            ' GetDouble returns the numeric value. The s_ form returns GetDoubleAsString instead.
            Return GetDouble(Data_Column)
        End Get
        Set(ByVal value As Double)
            Dim Data_Column As Field = GetField(fields.IntConcDose_gExpAg, "IntConcDose_gExpAg")
            ' A 0 stored here stays distinct from the null that s_IntConcDose_gExpAg stores for
            ' "".
            SetDouble(Data_Column, value)
        End Set
    End Property

    ''' <summary>
    ''' Second Double column, defined in Parameters exactly like IntConcDose_gExpAg.
    ''' </summary>
    Public Overridable Property LimiteTolerancia_gExpAg() As Double
        Get
            Dim Data_Column As Field = GetField(fields.LimiteTolerancia_gExpAg, "LimiteTolerancia_gExpAg")
            ' GetDouble reads this column through its own slot in fields.
            Return GetDouble(Data_Column)
        End Get
        Set(ByVal value As Double)
            Dim Data_Column As Field = GetField(fields.LimiteTolerancia_gExpAg, "LimiteTolerancia_gExpAg")
            ' SetDouble writes the limit into the current row.
            SetDouble(Data_Column, value)
        End Set
    End Property

    ''' <summary>
    ''' Byte column sent as TinyInt, like TipoAvaliacao_gExpAg, UtilizaEPC_gExpAg and
    ''' UtilizaEPI_gExpAg.
    ''' </summary>
    Public Overridable Property UnidadeMedida_gExpAg() As Byte
        Get
            Dim Data_Column As Field = GetField(fields.UnidadeMedida_gExpAg, "UnidadeMedida_gExpAg")
            ' GetByte returns the unit as a Byte.
            Return GetByte(Data_Column)
        End Get
        Set(ByVal value As Byte)
            Dim Data_Column As Field = GetField(fields.UnidadeMedida_gExpAg, "UnidadeMedida_gExpAg")
            ' SetByte stores the unit in the current row.
            SetByte(Data_Column, value)
        End Set
    End Property

    ''' <summary>
    ''' Text column sent as VarChar of size 40.
    ''' </summary>
    Public Overridable Property TecnicaMedicao_gExpAg() As String
        Get
            Dim Data_Column As Field = GetField(fields.TecnicaMedicao_gExpAg, "TecnicaMedicao_gExpAg")
            ' GetString returns the technique text. A null is handled only by the s_ form, which
            ' tests for it first.
            Return GetString(Data_Column)
        End Get
        Set(ByVal value As String)
            Dim Data_Column As Field = GetField(fields.TecnicaMedicao_gExpAg, "TecnicaMedicao_gExpAg")
            ' SetString stores the text in the current row.
            SetString(Data_Column, value)
        End Set
    End Property

    ''' <summary>
    ''' A Byte column, not a Boolean: unlike the Bit columns it can hold any value from 0 to 255.
    ''' </summary>
    Public Overridable Property UtilizaEPC_gExpAg() As Byte
        Get
            Dim Data_Column As Field = GetField(fields.UtilizaEPC_gExpAg, "UtilizaEPC_gExpAg")
            ' GetByte reads the value through the UtilizaEPC_gExpAg slot.
            Return GetByte(Data_Column)
        End Get
        Set(ByVal value As Byte)
            Dim Data_Column As Field = GetField(fields.UtilizaEPC_gExpAg, "UtilizaEPC_gExpAg")
            ' SetByte writes the Byte into the current row.
            SetByte(Data_Column, value)
        End Set
    End Property

    ''' <summary>
    ''' First of the eight Bit columns, each exposed as Boolean: EficaciaEPC, EficaciaEPI,
    ''' MedProtecao, CondFuncionamento, UsoIninterrupto, PrazoValidade, PeriodicidadeTroca and
    ''' Higienizacao.
    ''' </summary>
    Public Overridable Property EficaciaEPC_gExpAg() As Boolean
        Get
            Dim Data_Column As Field = GetField(fields.EficaciaEPC_gExpAg, "EficaciaEPC_gExpAg")
            ' GetBoolean reads the Bit column as True or False.
            Return GetBoolean(Data_Column)
        End Get
        Set(ByVal value As Boolean)
            Dim Data_Column As Field = GetField(fields.EficaciaEPC_gExpAg, "EficaciaEPC_gExpAg")
            ' To store null instead of False, set s_EficaciaEPC_gExpAg to "".
            SetBoolean(Data_Column, value)
        End Set
    End Property

    ''' <summary>
    ''' Byte column sent as TinyInt, paired by name with the Boolean EficaciaEPI_gExpAg that
    ''' follows.
    ''' </summary>
    Public Overridable Property UtilizaEPI_gExpAg() As Byte
        Get
            Dim Data_Column As Field = GetField(fields.UtilizaEPI_gExpAg, "UtilizaEPI_gExpAg")
            ' GetByte returns the stored value.
            Return GetByte(Data_Column)
        End Get
        Set(ByVal value As Byte)
            Dim Data_Column As Field = GetField(fields.UtilizaEPI_gExpAg, "UtilizaEPI_gExpAg")
            ' SetByte writes it into the current row.
            SetByte(Data_Column, value)
        End Set
    End Property

    ''' <summary>
    ''' Bit column exposed as Boolean.
    ''' </summary>
    Public Overridable Property EficaciaEPI_gExpAg() As Boolean
        Get
            Dim Data_Column As Field = GetField(fields.EficaciaEPI_gExpAg, "EficaciaEPI_gExpAg")
            ' GetBoolean reads the flag through its own slot.
            Return GetBoolean(Data_Column)
        End Get
        Set(ByVal value As Boolean)
            Dim Data_Column As Field = GetField(fields.EficaciaEPI_gExpAg, "EficaciaEPI_gExpAg")
            ' SetBoolean writes True or False. Setting "" through the s_ form is the way to store
            ' null here.
            SetBoolean(Data_Column, value)
        End Set
    End Property

    ''' <summary>
    ''' Bit column exposed as Boolean, optional in AddNew and GetInfoData.
    ''' </summary>
    Public Overridable Property MedProtecao_gExpAg() As Boolean
        Get
            Dim Data_Column As Field = GetField(fields.MedProtecao_gExpAg, "MedProtecao_gExpAg")
            ' GetBoolean reads the flag.
            Return GetBoolean(Data_Column)
        End Get
        Set(ByVal value As Boolean)
            Dim Data_Column As Field = GetField(fields.MedProtecao_gExpAg, "MedProtecao_gExpAg")
            ' SetBoolean writes the flag into the current row.
            SetBoolean(Data_Column, value)
        End Set
    End Property

    ''' <summary>
    ''' Bit column exposed as Boolean.
    ''' </summary>
    Public Overridable Property CondFuncionamento_gExpAg() As Boolean
        Get
            Dim Data_Column As Field = GetField(fields.CondFuncionamento_gExpAg, "CondFuncionamento_gExpAg")
            ' GetBoolean reads the flag through the CondFuncionamento_gExpAg slot.
            Return GetBoolean(Data_Column)
        End Get
        Set(ByVal value As Boolean)
            Dim Data_Column As Field = GetField(fields.CondFuncionamento_gExpAg, "CondFuncionamento_gExpAg")
            ' SetBoolean writes the flag.
            SetBoolean(Data_Column, value)
        End Set
    End Property

    ''' <summary>
    ''' Bit column exposed as Boolean.
    ''' </summary>
    Public Overridable Property UsoIninterrupto_gExpAg() As Boolean
        Get
            Dim Data_Column As Field = GetField(fields.UsoIninterrupto_gExpAg, "UsoIninterrupto_gExpAg")
            ' GetBoolean reads the flag.
            Return GetBoolean(Data_Column)
        End Get
        Set(ByVal value As Boolean)
            Dim Data_Column As Field = GetField(fields.UsoIninterrupto_gExpAg, "UsoIninterrupto_gExpAg")
            ' SetBoolean writes the flag into the current row.
            SetBoolean(Data_Column, value)
        End Set
    End Property

    ''' <summary>
    ''' Bit column exposed as Boolean.
    ''' </summary>
    Public Overridable Property PrazoValidade_gExpAg() As Boolean
        Get
            Dim Data_Column As Field = GetField(fields.PrazoValidade_gExpAg, "PrazoValidade_gExpAg")
            ' GetBoolean reads the flag through its own slot.
            Return GetBoolean(Data_Column)
        End Get
        Set(ByVal value As Boolean)
            Dim Data_Column As Field = GetField(fields.PrazoValidade_gExpAg, "PrazoValidade_gExpAg")
            ' SetBoolean writes the flag.
            SetBoolean(Data_Column, value)
        End Set
    End Property

    ''' <summary>
    ''' Bit column exposed as Boolean.
    ''' </summary>
    Public Overridable Property PeriodicidadeTroca_gExpAg() As Boolean
        Get
            Dim Data_Column As Field = GetField(fields.PeriodicidadeTroca_gExpAg, "PeriodicidadeTroca_gExpAg")
            ' GetBoolean reads the flag.
            Return GetBoolean(Data_Column)
        End Get
        Set(ByVal value As Boolean)
            Dim Data_Column As Field = GetField(fields.PeriodicidadeTroca_gExpAg, "PeriodicidadeTroca_gExpAg")
            ' SetBoolean writes the flag into the current row.
            SetBoolean(Data_Column, value)
        End Set
    End Property

    ''' <summary>
    ''' Last of the Bit columns, exposed as Boolean.
    ''' </summary>
    Public Overridable Property Higienizacao_gExpAg() As Boolean
        Get
            Dim Data_Column As Field = GetField(fields.Higienizacao_gExpAg, "Higienizacao_gExpAg")
            ' GetBoolean reads the flag.
            Return GetBoolean(Data_Column)
        End Get
        Set(ByVal value As Boolean)
            Dim Data_Column As Field = GetField(fields.Higienizacao_gExpAg, "Higienizacao_gExpAg")
            ' SetBoolean writes the flag.
            SetBoolean(Data_Column, value)
        End Set
    End Property

    ''' <summary>
    ''' User column, sent as VarChar of size 8. ValidaDadosNotNull rejects an info whose user is
    ''' Nothing, and AddNew copies the value without a null test.
    ''' </summary>
    Public Overridable Property UsrAlt_gExpAg() As String
        Get
            Dim Data_Column As Field = GetField(fields.UsrAlt_gExpAg, "UsrAlt_gExpAg")
            ' GetString returns the stored user text.
            Return GetString(Data_Column)
        End Get
        Set(ByVal value As String)
            Dim Data_Column As Field = GetField(fields.UsrAlt_gExpAg, "UsrAlt_gExpAg")
            ' SetString stores the user text in the current row.
            SetString(Data_Column, value)
        End Set
    End Property

    ''' <summary>
    ''' Date column, sent as SqlDbType.DateTime. AddNew and GetInfoData copy it without a null test,
    ''' like the user column.
    ''' </summary>
    Public Overridable Property DataAlt_gExpAg() As DateTime
        Get
            Dim Data_Column As Field = GetField(fields.DataAlt_gExpAg, "DataAlt_gExpAg")
            ' GetDateTime returns the stored moment as a DateTime.
            Return GetDateTime(Data_Column)
        End Get
        Set(ByVal value As DateTime)
            Dim Data_Column As Field = GetField(fields.DataAlt_gExpAg, "DataAlt_gExpAg")
            ' SetDateTime writes the value into the current row.
            SetDateTime(Data_Column, value)
        End Set
    End Property

#End Region

#Region "String"

    ''' <summary>
    ''' Text form of the column. Reading a null gives "" and setting "" stores null, so an empty
    ''' string and a null look the same through this property. Any other text goes through
    ''' SetIntegerAsString to the typed property.
    ''' </summary>
    Public Overridable Property s_NumGExp_gExpAg() As String
        Get
            ' The null test goes by the ColumnNames constant. GetField runs only on the Else side,
            ' so GetIntegerAsString is never handed a null field.
            If IsColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.NumGExp_gExpAg) Then
                Return String.Empty
            Else
                Dim Data_Column As Field = GetField(fields.NumGExp_gExpAg, "NumGExp_gExpAg")
                ' The formatting of the number is whatever GetIntegerAsString produces.
                Return GetIntegerAsString(Data_Column)
            End If
        End Get
        Set(ByVal Value As String)
            ' VB's = operator treats Nothing and "" as equal, so setting Nothing also lands here
            ' and stores null. Text made of spaces, such as " ", is not empty and goes to the
            ' converter.
            If String.Empty = Value Then
                ' Makes this key part null in the current row. AddNew and GetInfoData copy key
                ' parts with no null test.
                SetColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.NumGExp_gExpAg)
            Else
                ' Assigning through the typed property keeps a single write path:
                ' SetIntegerAsString converts the text, then the typed setter stores it with
                ' SetInteger.
                Me.NumGExp_gExpAg = SetIntegerAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' For text columns too, "" is stored as null and never as an empty string, so a blank code
    ''' cannot be written through this property.
    ''' </summary>
    Public Overridable Property s_CodAgenteNoc_gExpAg() As String
        Get
            ' The null check comes before any read, as in every s_ getter.
            If IsColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.CodAgenteNoc_gExpAg) Then
                Return String.Empty
            Else
                Dim Data_Column As Field = GetField(fields.CodAgenteNoc_gExpAg, "CodAgenteNoc_gExpAg")
                ' GetStringAsString returns the stored text.
                Return GetStringAsString(Data_Column)
            End If
        End Get
        Set(ByVal Value As String)
            ' Nothing also matches this test under VB string comparison.
            If String.Empty = Value Then
                ' Clears the code, the first key part, to null in the current row.
                SetColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.CodAgenteNoc_gExpAg)
            Else
                ' The text is handed to SetStringAsString, and its result goes to the typed
                ' setter.
                Me.CodAgenteNoc_gExpAg = SetStringAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' A null type reads as "". Non-empty text is converted by SetShortAsString before it
    ''' reaches the Short property.
    ''' </summary>
    Public Overridable Property s_TipoAgenteNoc_gExpAg() As String
        Get
            ' A null type is detected by column name before GetField is reached.
            If IsColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.TipoAgenteNoc_gExpAg) Then
                Return String.Empty
            Else
                Dim Data_Column As Field = GetField(fields.TipoAgenteNoc_gExpAg, "TipoAgenteNoc_gExpAg")
                ' GetShortAsString produces the text form of the stored Short.
                Return GetShortAsString(Data_Column)
            End If
        End Get
        Set(ByVal Value As String)
            ' "" or Nothing both take this branch.
            If String.Empty = Value Then
                ' Makes the third key part null in the current row.
                SetColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.TipoAgenteNoc_gExpAg)
            Else
                ' SetShortAsString converts the text, and the Short setter stores the result.
                Me.TipoAgenteNoc_gExpAg = SetShortAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Setting "" clears the description to null. Reading a null description gives "" back.
    ''' </summary>
    Public Overridable Property s_DescrAgenteNoc_gExpAg() As String
        Get
            ' The null check uses the ColumnNames constant, not the field slot.
            If IsColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.DescrAgenteNoc_gExpAg) Then
                Return String.Empty
            Else
                Dim Data_Column As Field = GetField(fields.DescrAgenteNoc_gExpAg, "DescrAgenteNoc_gExpAg")
                ' GetStringAsString returns the stored description.
                Return GetStringAsString(Data_Column)
            End If
        End Get
        Set(ByVal Value As String)
            ' Nothing or "" both clear the column.
            If String.Empty = Value Then
                SetColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.DescrAgenteNoc_gExpAg)
            Else
                ' Any non-empty text goes through SetStringAsString to the typed setter.
                Me.DescrAgenteNoc_gExpAg = SetStringAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Non-empty text is converted by SetByteAsString. "" clears the column instead of storing
    ''' a zero.
    ''' </summary>
    Public Overridable Property s_TipoAvaliacao_gExpAg() As String
        Get
            ' The null check comes first, so GetByteAsString only sees a stored value.
            If IsColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.TipoAvaliacao_gExpAg) Then
                Return String.Empty
            Else
                Dim Data_Column As Field = GetField(fields.TipoAvaliacao_gExpAg, "TipoAvaliacao_gExpAg")
                ' GetByteAsString gives the text form of the Byte.
                Return GetByteAsString(Data_Column)
            End If
        End Get
        Set(ByVal Value As String)
            ' "" or Nothing clears the column.
            If String.Empty = Value Then
                SetColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.TipoAvaliacao_gExpAg)
            Else
                ' SetByteAsString converts the text, and the Byte setter stores it.
                Me.TipoAvaliacao_gExpAg = SetByteAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' "" stores null rather than 0, so an unmeasured value and a measured zero stay distinct
    ''' in the row.
    ''' </summary>
    Public Overridable Property s_IntConcDose_gExpAg() As String
        Get
            ' A null dose reads as "" without a call to GetField.
            If IsColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.IntConcDose_gExpAg) Then
                Return String.Empty
            Else
                Dim Data_Column As Field = GetField(fields.IntConcDose_gExpAg, "IntConcDose_gExpAg")
                ' GetDoubleAsString decides how the Double is written as text.
                Return GetDoubleAsString(Data_Column)
            End If
        End Get
        Set(ByVal Value As String)
            ' "" or Nothing leads to null here.
            If String.Empty = Value Then
                SetColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.IntConcDose_gExpAg)
            Else
                ' SetDoubleAsString converts the text before SetDouble stores it.
                Me.IntConcDose_gExpAg = SetDoubleAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Same rule as the other double column: "" means null, and any other text goes through
    ''' SetDoubleAsString.
    ''' </summary>
    Public Overridable Property s_LimiteTolerancia_gExpAg() As String
        Get
            ' The null check comes before the read, as in IntConcDose.
            If IsColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.LimiteTolerancia_gExpAg) Then
                Return String.Empty
            Else
                Dim Data_Column As Field = GetField(fields.LimiteTolerancia_gExpAg, "LimiteTolerancia_gExpAg")
                ' GetDoubleAsString returns the limit as text.
                Return GetDoubleAsString(Data_Column)
            End If
        End Get
        Set(ByVal Value As String)
            ' "" or Nothing clears the limit.
            If String.Empty = Value Then
                SetColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.LimiteTolerancia_gExpAg)
            Else
                ' Non-empty text goes through SetDoubleAsString to the Double setter.
                Me.LimiteTolerancia_gExpAg = SetDoubleAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Text form of the unit column. A null reads as "", and "" or Nothing stores null.
    ''' </summary>
    Public Overridable Property s_UnidadeMedida_gExpAg() As String
        Get
            If IsColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.UnidadeMedida_gExpAg) Then
                Return String.Empty
            Else
                Dim Data_Column As Field = GetField(fields.UnidadeMedida_gExpAg, "UnidadeMedida_gExpAg")
                ' GetByteAsString runs only when the column holds a value.
                Return GetByteAsString(Data_Column)
            End If
        End Get
        Set(ByVal Value As String)
            ' "" or Nothing clears the unit.
            If String.Empty = Value Then
                SetColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.UnidadeMedida_gExpAg)
            Else
                ' SetByteAsString converts the text, and the Byte setter stores it.
                Me.UnidadeMedida_gExpAg = SetByteAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Text form of the technique column, with the same null rule as the other s_ properties.
    ''' </summary>
    Public Overridable Property s_TecnicaMedicao_gExpAg() As String
        Get
            If IsColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.TecnicaMedicao_gExpAg) Then
                Return String.Empty
            Else
                Dim Data_Column As Field = GetField(fields.TecnicaMedicao_gExpAg, "TecnicaMedicao_gExpAg")
                ' GetStringAsString returns the stored technique.
                Return GetStringAsString(Data_Column)
            End If
        End Get
        Set(ByVal Value As String)
            ' "" or Nothing stores null, never a blank string.
            If String.Empty = Value Then
                SetColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.TecnicaMedicao_gExpAg)
            Else
                ' SetStringAsString's result reaches the typed setter.
                Me.TecnicaMedicao_gExpAg = SetStringAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Text form of a Byte column. "" stores null, so null and 0 stay apart.
    ''' </summary>
    Public Overridable Property s_UtilizaEPC_gExpAg() As String
        Get
            If IsColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.UtilizaEPC_gExpAg) Then
                Return String.Empty
            Else
                Dim Data_Column As Field = GetField(fields.UtilizaEPC_gExpAg, "UtilizaEPC_gExpAg")
                ' GetByteAsString gives the stored Byte as text.
                Return GetByteAsString(Data_Column)
            End If
        End Get
        Set(ByVal Value As String)
            ' "" or Nothing clears the column.
            If String.Empty = Value Then
                SetColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.UtilizaEPC_gExpAg)
            Else
                ' SetByteAsString converts the text, and the Byte setter stores it.
                Me.UtilizaEPC_gExpAg = SetByteAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Boolean columns follow the same rule: "" stores null rather than False. Any other text
    ''' goes through SetBooleanAsString.
    ''' </summary>
    Public Overridable Property s_EficaciaEPC_gExpAg() As String
        Get
            If IsColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.EficaciaEPC_gExpAg) Then
                Return String.Empty
            Else
                Dim Data_Column As Field = GetField(fields.EficaciaEPC_gExpAg, "EficaciaEPC_gExpAg")
                ' GetBooleanAsString decides the text shown for True and False.
                Return GetBooleanAsString(Data_Column)
            End If
        End Get
        Set(ByVal Value As String)
            ' "" or Nothing stores null, leaving the flag neither True nor False.
            If String.Empty = Value Then
                SetColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.EficaciaEPC_gExpAg)
            Else
                ' SetBooleanAsString converts the text before SetBoolean stores it.
                Me.EficaciaEPC_gExpAg = SetBooleanAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Text form of the UtilizaEPI Byte column. A null reads as "", and "" or Nothing stores null.
    ''' </summary>
    Public Overridable Property s_UtilizaEPI_gExpAg() As String
        Get
            If IsColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.UtilizaEPI_gExpAg) Then
                Return String.Empty
            Else
                Dim Data_Column As Field = GetField(fields.UtilizaEPI_gExpAg, "UtilizaEPI_gExpAg")
                ' GetByteAsString runs only for a non-null value.
                Return GetByteAsString(Data_Column)
            End If
        End Get
        Set(ByVal Value As String)
            ' "" or Nothing clears the column.
            If String.Empty = Value Then
                SetColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.UtilizaEPI_gExpAg)
            Else
                ' SetByteAsString converts the text for the Byte setter.
                Me.UtilizaEPI_gExpAg = SetByteAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Text form of a Bit column, with the same rule as s_EficaciaEPC_gExpAg.
    ''' </summary>
    Public Overridable Property s_EficaciaEPI_gExpAg() As String
        Get
            If IsColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.EficaciaEPI_gExpAg) Then
                Return String.Empty
            Else
                Dim Data_Column As Field = GetField(fields.EficaciaEPI_gExpAg, "EficaciaEPI_gExpAg")
                ' GetBooleanAsString gives the text form of the flag.
                Return GetBooleanAsString(Data_Column)
            End If
        End Get
        Set(ByVal Value As String)
            ' "" or Nothing stores null rather than False.
            If String.Empty = Value Then
                SetColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.EficaciaEPI_gExpAg)
            Else
                ' SetBooleanAsString converts the text for the Boolean setter.
                Me.EficaciaEPI_gExpAg = SetBooleanAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Text form of a Bit column, with the same null rule.
    ''' </summary>
    Public Overridable Property s_MedProtecao_gExpAg() As String
        Get
            If IsColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.MedProtecao_gExpAg) Then
                Return String.Empty
            Else
                Dim Data_Column As Field = GetField(fields.MedProtecao_gExpAg, "MedProtecao_gExpAg")
                ' GetBooleanAsString runs only when the flag is not null.
                Return GetBooleanAsString(Data_Column)
            End If
        End Get
        Set(ByVal Value As String)
            ' "" or Nothing clears the flag.
            If String.Empty = Value Then
                SetColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.MedProtecao_gExpAg)
            Else
                ' The converted text reaches SetBoolean through the typed setter.
                Me.MedProtecao_gExpAg = SetBooleanAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Text form of a Bit column, with the same null rule.
    ''' </summary>
    Public Overridable Property s_CondFuncionamento_gExpAg() As String
        Get
            If IsColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.CondFuncionamento_gExpAg) Then
                Return String.Empty
            Else
                Dim Data_Column As Field = GetField(fields.CondFuncionamento_gExpAg, "CondFuncionamento_gExpAg")
                ' GetBooleanAsString gives the flag as text.
                Return GetBooleanAsString(Data_Column)
            End If
        End Get
        Set(ByVal Value As String)
            ' "" or Nothing stores null.
            If String.Empty = Value Then
                SetColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.CondFuncionamento_gExpAg)
            Else
                ' SetBooleanAsString converts, then the typed setter stores the result.
                Me.CondFuncionamento_gExpAg = SetBooleanAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Text form of a Bit column, with the same null rule.
    ''' </summary>
    Public Overridable Property s_UsoIninterrupto_gExpAg() As String
        Get
            If IsColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.UsoIninterrupto_gExpAg) Then
                Return String.Empty
            Else
                Dim Data_Column As Field = GetField(fields.UsoIninterrupto_gExpAg, "UsoIninterrupto_gExpAg")
                ' GetBooleanAsString gives the flag as text.
                Return GetBooleanAsString(Data_Column)
            End If
        End Get
        Set(ByVal Value As String)
            ' "" or Nothing stores null.
            If String.Empty = Value Then
                SetColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.UsoIninterrupto_gExpAg)
            Else
                ' SetBooleanAsString converts, then the typed setter stores the result.
                Me.UsoIninterrupto_gExpAg = SetBooleanAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Text form of a Bit column, with the same null rule.
    ''' </summary>
    Public Overridable Property s_PrazoValidade_gExpAg() As String
        Get
            If IsColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.PrazoValidade_gExpAg) Then
                Return String.Empty
            Else
                Dim Data_Column As Field = GetField(fields.PrazoValidade_gExpAg, "PrazoValidade_gExpAg")
                ' GetBooleanAsString gives the flag as text.
                Return GetBooleanAsString(Data_Column)
            End If
        End Get
        Set(ByVal Value As String)
            ' "" or Nothing stores null.
            If String.Empty = Value Then
                SetColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.PrazoValidade_gExpAg)
            Else
                ' SetBooleanAsString converts, then the typed setter stores the result.
                Me.PrazoValidade_gExpAg = SetBooleanAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Text form of a Bit column, with the same null rule.
    ''' </summary>
    Public Overridable Property s_PeriodicidadeTroca_gExpAg() As String
        Get
            If IsColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.PeriodicidadeTroca_gExpAg) Then
                Return String.Empty
            Else
                Dim Data_Column As Field = GetField(fields.PeriodicidadeTroca_gExpAg, "PeriodicidadeTroca_gExpAg")
                ' GetBooleanAsString gives the flag as text.
                Return GetBooleanAsString(Data_Column)
            End If
        End Get
        Set(ByVal Value As String)
            ' "" or Nothing stores null.
            If String.Empty = Value Then
                SetColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.PeriodicidadeTroca_gExpAg)
            Else
                ' SetBooleanAsString converts, then the typed setter stores the result.
                Me.PeriodicidadeTroca_gExpAg = SetBooleanAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Text form of the last Bit column, with the same null rule.
    ''' </summary>
    Public Overridable Property s_Higienizacao_gExpAg() As String
        Get
            If IsColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.Higienizacao_gExpAg) Then
                Return String.Empty
            Else
                Dim Data_Column As Field = GetField(fields.Higienizacao_gExpAg, "Higienizacao_gExpAg")
                ' GetBooleanAsString gives the flag as text.
                Return GetBooleanAsString(Data_Column)
            End If
        End Get
        Set(ByVal Value As String)
            ' "" or Nothing stores null.
            If String.Empty = Value Then
                SetColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.Higienizacao_gExpAg)
            Else
                ' SetBooleanAsString converts, then the typed setter stores the result.
                Me.Higienizacao_gExpAg = SetBooleanAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Setting "" makes the user column null. That is the state ValidaDadosNotNull rejects when
    ''' it is checked on an info object.
    ''' </summary>
    Public Overridable Property s_UsrAlt_gExpAg() As String
        Get
            ' A null user reads as "".
            If IsColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.UsrAlt_gExpAg) Then
                Return String.Empty
            Else
                Dim Data_Column As Field = GetField(fields.UsrAlt_gExpAg, "UsrAlt_gExpAg")
                ' GetStringAsString returns the stored user text.
                Return GetStringAsString(Data_Column)
            End If
        End Get
        Set(ByVal Value As String)
            ' "" or Nothing makes the user column null.
            If String.Empty = Value Then
                SetColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.UsrAlt_gExpAg)
            Else
                ' Non-empty text goes through SetStringAsString to the typed setter.
                Me.UsrAlt_gExpAg = SetStringAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' A null date reads as "". Other text is converted by SetDateTimeAsString before it
    ''' reaches the DateTime property.
    ''' </summary>
    Public Overridable Property s_DataAlt_gExpAg() As String
        Get
            ' The null check comes before the read, so GetDateTimeAsString only sees a stored
            ' date.
            If IsColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.DataAlt_gExpAg) Then
                Return String.Empty
            Else
                Dim Data_Column As Field = GetField(fields.DataAlt_gExpAg, "DataAlt_gExpAg")
                ' The date text format is whatever GetDateTimeAsString produces.
                Return GetDateTimeAsString(Data_Column)
            End If
        End Get
        Set(ByVal Value As String)
            ' "" or Nothing clears the date.
            If String.Empty = Value Then
                SetColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.DataAlt_gExpAg)
            Else
                ' SetDateTimeAsString converts the text, and SetDateTime stores the result.
                Me.DataAlt_gExpAg = SetDateTimeAsString(Value)
            End If
        End Set
    End Property


#End Region

#Region "Propriedades do Construtor de Query"

    ''' <summary>
    ''' Created on first use and kept, so every read of Where for this entity returns the same
    ''' clause and its cached conditions.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            ' The first read creates the clause and passes this entity in, so its conditions go to
            ' this entity's Query.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            ' The same WhereClause object comes back on each later read.
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Created on first use and kept, like Where, so cached aggregates survive between reads.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' The first read creates the clause, bound to this entity.
            If _aggregateClause Is Nothing then
                _aggregateClause = New AggregateClause(Me)
            End If

            ' Later reads return the stored AggregateClause.
            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Backs Where. Only the Where getter assigns it in this class, so once created it lasts as
    ''' long as the entity.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Backs Aggregate, with the same lifetime as _whereClause.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
#End Region

#Region "Query Builder Implementação de Métodos Abstratos"

    ''' <summary>
    ''' Builds the INSERT for all 21 columns. The key columns are part of the column list, like
    ''' every other column.
    ''' </summary>
    protected Overrides Function GetInsertCommand() as UAUADODB.Command

        ' A new command is made on each call, so CreateParameters always appends to an empty
        ' collection and parameters never pile up across inserts.
        Dim cmd As UAUADODB.Command = new UAUADODB.CommandClass()
        Dim strList, strValues as System.Text.StringBuilder
        strList = new System.Text.StringBuilder
        strValues = new System.Text.StringBuilder
        ' Text mode, so the "?" placeholders built below are sent as part of the command text.
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' The parameters must be in the collection before the loop below runs, because the
        ' loop takes both the column names and their order from cmd.Parameters.
        CreateParameters(cmd)

        dim param As UAUADODB.Parameter
        ' The column list and the placeholder list are filled in the same loop, so the nth
        ' column always pairs with the nth "?" and the nth parameter. Each column name is the
        ' parameter name without its "@": "@NumGExp_gExpAg" becomes "[NumGExp_gExpAg],".
        For Each param In cmd.Parameters
            ' Replace removes every "@" in the name, not just the first one. Each name in
            ' Parameters holds only the leading "@".
            strList.Append("["+param.Name.Replace("@","")+"],")
            ' One "?" per parameter. ADO binds "?" placeholders by position, which is why the two
            ' lists must stay in step.
            strValues.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from each list: "[A],[B]," becomes
        ' "[A],[B]" and "?,?," becomes "?,?". CreateParameters always adds 21 parameters, so
        ' neither list is empty here. With no parameters the length would be -1 and ToString
        ' would throw.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", QuerySource , strList.ToString( 0, strList.Length - 1 ), strValues.ToString( 0, strValues.Length - 1 )) 
        ' With the 21 parameters the text reads INSERT INTO [GrupoExposicaoAgentesNoc]
        ' ([NumGExp_gExpAg],[CodAgenteNoc_gExpAg],...,[DataAlt_gExpAg]) VALUES (?,?,...,?), with
        ' 21 names and 21 placeholders. No parameter value is set in this method.
        Return cmd
        
    End Function

    ''' <summary>
    ''' Update uses the same 21 parameters as insert. The UPDATE text itself comes from
    ''' GetSQLUpdate in the base class.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() as UAUADODB.Command
        ' A new command on each call, so the update's parameter list starts empty.
        Dim cmd As UAUADODB.Command = new UAUADODB.CommandClass()

        ' Text mode for the UPDATE text that GetSQLUpdate returns.
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' The parameters must be appended before GetSQLUpdate is called, since that text is
        ' built from cmd.Parameters.
        CreateParameters( cmd )

        cmd.commandText = MyBase.GetSQLUpdate(cmd.Parameters)

        ' The command holds the same 21 parameters, in the same order, as the insert command.
        Return cmd
    End Function

    ''' <summary>
    ''' Delete binds only the three key parameters. The other columns play no part in choosing
    ''' the row.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = CType(Nothing,UAUADODB.Command)

        Dim strBuilder As System.Text.StringBuilder = new System.Text.StringBuilder()
        

        ' A new command on each call, so only the three key parameters are present.
        cmd = new UAUADODB.CommandClass()
        ' Text mode, because the command is declaration text followed by a DELETE.
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Code, number, type: the same order as GetPrimaryKeyFields and LoadByPrimaryKey.
        cmd.parameters.Append(_GrupoExposicaoAgentesNoc.Parameters.CodAgenteNoc_gExpAg)
        ' Second in the key order: the number key part, sent as Int.
        cmd.parameters.Append(_GrupoExposicaoAgentesNoc.Parameters.NumGExp_gExpAg)
        ' Third in the key order: the type key part, sent as SmallInt.
        cmd.parameters.Append(_GrupoExposicaoAgentesNoc.Parameters.TipoAgenteNoc_gExpAg)

        ' The declaration text comes first and the DELETE is appended to it with +=. This
        ' assignment must stay before the append, or the declaration would replace the
        ' statement.
        cmd.commandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.commandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + GetWherePrimaryKey()
        
        ' The command carries exactly the three key parameters appended above.
        Return cmd
    End Function

    ''' <summary>
    ''' Shadows hides any base member named CreateParameters instead of overriding it. A call
    ''' made through the base type reaches the base version, not this list. Only the insert and
    ''' update commands of this class use it.
    ''' </summary>
    Private Shadows Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        ' The order here is the order of the INSERT column list and its "?" placeholders, so
        ' moving a line moves its column with it. This list starts with the group number,
        ' unlike the key order of LoadByPrimaryKey and GetDeleteCommand (code, number, type).
        cmd.Parameters.Append(_GrupoExposicaoAgentesNoc.Parameters.NumGExp_gExpAg)
        ' Position 2: the code key part. The INSERT column list therefore begins
        ' [NumGExp_gExpAg],[CodAgenteNoc_gExpAg].
        cmd.Parameters.Append(_GrupoExposicaoAgentesNoc.Parameters.CodAgenteNoc_gExpAg)
        ' Position 3: the type key part. The key columns are inserted like any other column, and
        ' nothing here marks them as keys.
        cmd.Parameters.Append(_GrupoExposicaoAgentesNoc.Parameters.TipoAgenteNoc_gExpAg)
        ' Position 4: description, VarChar of size 100.
        cmd.Parameters.Append(_GrupoExposicaoAgentesNoc.Parameters.DescrAgenteNoc_gExpAg)
        ' Position 5: TinyInt column.
        cmd.Parameters.Append(_GrupoExposicaoAgentesNoc.Parameters.TipoAvaliacao_gExpAg)
        ' Position 6: first Double column.
        cmd.Parameters.Append(_GrupoExposicaoAgentesNoc.Parameters.IntConcDose_gExpAg)
        ' Position 7: second Double column.
        cmd.Parameters.Append(_GrupoExposicaoAgentesNoc.Parameters.LimiteTolerancia_gExpAg)
        ' Position 8: TinyInt unit column.
        cmd.Parameters.Append(_GrupoExposicaoAgentesNoc.Parameters.UnidadeMedida_gExpAg)
        ' Position 9: VarChar of size 40.
        cmd.Parameters.Append(_GrupoExposicaoAgentesNoc.Parameters.TecnicaMedicao_gExpAg)
        ' Position 10: TinyInt column.
        cmd.Parameters.Append(_GrupoExposicaoAgentesNoc.Parameters.UtilizaEPC_gExpAg)
        ' Position 11: first Bit column.
        cmd.Parameters.Append(_GrupoExposicaoAgentesNoc.Parameters.EficaciaEPC_gExpAg)
        ' Position 12: TinyInt column.
        cmd.Parameters.Append(_GrupoExposicaoAgentesNoc.Parameters.UtilizaEPI_gExpAg)
        ' Position 13: Bit column.
        cmd.Parameters.Append(_GrupoExposicaoAgentesNoc.Parameters.EficaciaEPI_gExpAg)
        ' Position 14: Bit column.
        cmd.Parameters.Append(_GrupoExposicaoAgentesNoc.Parameters.MedProtecao_gExpAg)
        ' Position 15: Bit column.
        cmd.Parameters.Append(_GrupoExposicaoAgentesNoc.Parameters.CondFuncionamento_gExpAg)
        ' Position 16: Bit column.
        cmd.Parameters.Append(_GrupoExposicaoAgentesNoc.Parameters.UsoIninterrupto_gExpAg)
        ' Position 17: Bit column.
        cmd.Parameters.Append(_GrupoExposicaoAgentesNoc.Parameters.PrazoValidade_gExpAg)
        ' Position 18: Bit column.
        cmd.Parameters.Append(_GrupoExposicaoAgentesNoc.Parameters.PeriodicidadeTroca_gExpAg)
        ' Position 19: last Bit column.
        cmd.Parameters.Append(_GrupoExposicaoAgentesNoc.Parameters.Higienizacao_gExpAg)
        ' Position 20: user, VarChar of size 8.
        cmd.Parameters.Append(_GrupoExposicaoAgentesNoc.Parameters.UsrAlt_gExpAg)
        ' Position 21 and last. This list is why both lists in GetInsertCommand hold 21 entries.
        cmd.Parameters.Append(_GrupoExposicaoAgentesNoc.Parameters.DataAlt_gExpAg)
    End Sub

    ''' <summary>
    ''' Key column names in the order code, number, type. The key parameter lists in
    ''' LoadByPrimaryKey and GetDeleteCommand follow the same order.
    ''' </summary>
    protected Overrides Function GetPrimaryKeyFields() as String()

        ' These three strings equal the ColumnNames constants for the key columns but are written
        ' out literally, so a column rename has to change them here too.
        return New String() {"CodAgenteNoc_gExpAg", "NumGExp_gExpAg", "TipoAgenteNoc_gExpAg"}
    End Function

    ''' <summary>
    ''' Moves the cursor and returns nothing. Index is zero-based and is counted from the first
    ''' row after Rewind.
    ''' </summary>
    public Sub Item(byval Index as Integer)

        ' An index at or beyond RowCount moves forward RowCount - 1 times from the first
        ' row, so all such indexes land in the same place. With 10 rows, Index 10 and Index
        ' 25 both make 9 MoveNext calls.
        if Index >= MyBase.RowCount then
            ' Rewind first, so the count of MoveNext calls below is measured from the first row.
            MyBase.Rewind()
            dim i as integer
            ' With RowCount 1 the range is 0 to -1 and the loop does not run, so the cursor stays
            ' on the only row. With RowCount 0, any Index of 0 or more comes here, the range is 0
            ' to -2, and only Rewind runs.
            for i = 0 to (MyBase.RowCount - 2)
                MyBase.MoveNext
            next
            ' Exit Sub keeps the branches below from rewinding again.
            exit sub
        end if

        ' Zero and negative indexes both leave the cursor on the first row.
        if Index <= 0 then
            ' Index 0 and every negative index end here, on the first row.
            MyBase.Rewind()
            exit sub
        end if            
    
        ' With Index 3 this rewinds and calls MoveNext three times, which reaches the fourth
        ' row. Every call walks from the first row again, so reaching row n costs n steps each
        ' time.
        MyBase.Rewind()
        dim j as integer
        ' With Index 1 the range is 0 to 0: one MoveNext, which reaches the second row.
        for j = 0 to (index - 1)
            MyBase.MoveNext
        next
    End Sub

#End Region

#Region "Query Joins"

    ''' <summary>
    ''' The proxy is registered with Query only when it is first created. Later reads return the
    ''' same proxy, so the query never receives a second join list from this entity.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The first read builds the proxy.
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                ' SetJoins receives the same object that Joins returns, so joins added through the
                ' returned proxy are the ones the query holds.
                Query.SetJoins(_joins)
            End If
            ' Every later read returns the proxy created on the first read.
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Backs Joins. It is assigned only inside the Joins getter.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
#End Region

#Region "Métodos CRUD"

    ''' <summary>
    ''' Runs the not-null checks. The Catch only rethrows, so the exception and its stack reach
    ''' the caller unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objGrupoExposicaoAgentesNocInfo As GrupoExposicaoAgentesNocInfo)
        Try
            ' Not-null checking is the only validation this method runs. Any exception passes to
            ' the caller.
            Me.ValidaDadosNotNull(objGrupoExposicaoAgentesNocInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal CodAgenteNoc_gExpAg As String, ByVal NumGExp_gExpAg As Integer, ByVal TipoAgenteNoc_gExpAg As Short)
        Try
    
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Every failing column is collected before anything is thrown, so one exception lists all
    ''' of them instead of stopping at the first.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objGrupoExposicaoAgentesNocInfo As GrupoExposicaoAgentesNocInfo)
        ' Collects the failing column names, each followed by a comma.
        Dim colunasInvalidas As String = ""
        Try
            ' Only Nothing fails this check. An empty string passes.
            If objGrupoExposicaoAgentesNocInfo.CodAgenteNoc_gExpAg Is Nothing Then
                ' The code column is the first key part. A code of Nothing is listed here.
                colunasInvalidas += "CodAgenteNoc_gExpAg,"
            End If
            ' An empty user string passes, because only Nothing is checked.
            If objGrupoExposicaoAgentesNocInfo.UsrAlt_gExpAg Is Nothing Then
                ' Appended after the code, so with both missing the list reads
                ' "CodAgenteNoc_gExpAg,UsrAlt_gExpAg,".
                colunasInvalidas += "UsrAlt_gExpAg,"
            End If
            If objGrupoExposicaoAgentesNocInfo.DataAlt_gExpAg = "#12:00:00 AM#" Then
                colunasInvalidas += "DataAlt_gExpAg,"
            End If

            ' The list keeps its trailing comma. With both the code and the user missing, the
            ' exception receives "CodAgenteNoc_gExpAg,UsrAlt_gExpAg,".
            If Not (colunasInvalidas = "") Then
                ' The column list goes in as the second argument. The first is passed as "".
                Throw New ExceptionValoresInvalidos("", colunasInvalidas)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Fills the current row from an info object, reusing a loaded row with the same key when
    ''' there is one. Validation runs first, so invalid input throws before any row is added or
    ''' the cursor moves.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objGrupoExposicaoAgentesNocInfo As GrupoExposicaoAgentesNocInfo)
        Try
            ' Validation runs before the lookup and before AddNew, so a rejected info leaves the
            ' loaded rows and the cursor as they were.
            ValidaDados(objGrupoExposicaoAgentesNocInfo)

            'Verifica se já existe, caso exista, da F5
            If MyBase.RowCount <> 0 Then
                ' When rows are loaded, a row with the same key is looked up first. If one is
                ' found it is overwritten with the values below, so the loaded set never gets
                ' a second row with that key.
                MyBase.FindByPrimaryKey(objGrupoExposicaoAgentesNocInfo)
                ' EOF after the lookup is taken to mean that no loaded row has this key.
                If DefaultView.EOF Then
                    ' Only when no match is found is a new row added. A match stays current and is
                    ' overwritten below.
                    MyBase.AddNew()
                End If
            Else
                ' With nothing loaded there is nothing to match, so a new row is always added.
                MyBase.AddNew()
            End If

            ' The key, user and date columns are copied without a null check.
            ' ValidaDadosNotNull has already rejected a missing code or user.
            Me.NumGExp_gExpAg = objGrupoExposicaoAgentesNocInfo.NumGExp_gExpAg
            ' Copied as it is. ValidaDadosNotNull has already rejected a code of Nothing.
            Me.CodAgenteNoc_gExpAg = objGrupoExposicaoAgentesNocInfo.CodAgenteNoc_gExpAg
            ' The type key part is copied without a null test, like the other two key parts.
            Me.TipoAgenteNoc_gExpAg = objGrupoExposicaoAgentesNocInfo.TipoAgenteNoc_gExpAg
            ' The nullable columns copy the null state as well as the value. A null in the
            ' info clears a value already held by a found row instead of leaving the old value
            ' in place.
            If objGrupoExposicaoAgentesNocInfo.IsColumnNull(objGrupoExposicaoAgentesNocInfo.ColumnNames.DescrAgenteNoc_gExpAg) Then
                ' The column name comes from the info's ColumnNames. The entity uses it to choose
                ' the column, so both classes must name the columns alike.
                Me.SetColumnNull(objGrupoExposicaoAgentesNocInfo.ColumnNames.DescrAgenteNoc_gExpAg)
            Else
                ' Copied only when the info holds a value.
                Me.DescrAgenteNoc_gExpAg = objGrupoExposicaoAgentesNocInfo.DescrAgenteNoc_gExpAg
            End If
            If objGrupoExposicaoAgentesNocInfo.IsColumnNull(objGrupoExposicaoAgentesNocInfo.ColumnNames.TipoAvaliacao_gExpAg) Then
                ' A null evaluation type in the info clears the value held by a found row.
                Me.SetColumnNull(objGrupoExposicaoAgentesNocInfo.ColumnNames.TipoAvaliacao_gExpAg)
            Else
                ' The Byte value goes through the typed setter.
                Me.TipoAvaliacao_gExpAg = objGrupoExposicaoAgentesNocInfo.TipoAvaliacao_gExpAg
            End If
            If objGrupoExposicaoAgentesNocInfo.IsColumnNull(objGrupoExposicaoAgentesNocInfo.ColumnNames.IntConcDose_gExpAg) Then
                ' A null dose in the info becomes a null dose in the row, not 0.
                Me.SetColumnNull(objGrupoExposicaoAgentesNocInfo.ColumnNames.IntConcDose_gExpAg)
            Else
                ' The Double value is copied through SetDouble.
                Me.IntConcDose_gExpAg = objGrupoExposicaoAgentesNocInfo.IntConcDose_gExpAg
            End If
            If objGrupoExposicaoAgentesNocInfo.IsColumnNull(objGrupoExposicaoAgentesNocInfo.ColumnNames.LimiteTolerancia_gExpAg) Then
                ' A null limit in the info clears the row's limit.
                Me.SetColumnNull(objGrupoExposicaoAgentesNocInfo.ColumnNames.LimiteTolerancia_gExpAg)
            Else
                ' The Double value is copied through the typed setter.
                Me.LimiteTolerancia_gExpAg = objGrupoExposicaoAgentesNocInfo.LimiteTolerancia_gExpAg
            End If
            If objGrupoExposicaoAgentesNocInfo.IsColumnNull(objGrupoExposicaoAgentesNocInfo.ColumnNames.UnidadeMedida_gExpAg) Then
                ' A null unit in the info clears the row's unit.
                Me.SetColumnNull(objGrupoExposicaoAgentesNocInfo.ColumnNames.UnidadeMedida_gExpAg)
            Else
                ' The Byte unit is copied through the typed setter.
                Me.UnidadeMedida_gExpAg = objGrupoExposicaoAgentesNocInfo.UnidadeMedida_gExpAg
            End If
            If objGrupoExposicaoAgentesNocInfo.IsColumnNull(objGrupoExposicaoAgentesNocInfo.ColumnNames.TecnicaMedicao_gExpAg) Then
                ' A null technique clears the text in the row.
                Me.SetColumnNull(objGrupoExposicaoAgentesNocInfo.ColumnNames.TecnicaMedicao_gExpAg)
            Else
                ' The text is copied through SetString.
                Me.TecnicaMedicao_gExpAg = objGrupoExposicaoAgentesNocInfo.TecnicaMedicao_gExpAg
            End If
            If objGrupoExposicaoAgentesNocInfo.IsColumnNull(objGrupoExposicaoAgentesNocInfo.ColumnNames.UtilizaEPC_gExpAg) Then
                ' A null Byte in the info gives a null column, not 0.
                Me.SetColumnNull(objGrupoExposicaoAgentesNocInfo.ColumnNames.UtilizaEPC_gExpAg)
            Else
                ' The Byte is copied through the typed setter.
                Me.UtilizaEPC_gExpAg = objGrupoExposicaoAgentesNocInfo.UtilizaEPC_gExpAg
            End If
            If objGrupoExposicaoAgentesNocInfo.IsColumnNull(objGrupoExposicaoAgentesNocInfo.ColumnNames.EficaciaEPC_gExpAg) Then
                ' A null flag in the info gives a null flag in the row, not False.
                Me.SetColumnNull(objGrupoExposicaoAgentesNocInfo.ColumnNames.EficaciaEPC_gExpAg)
            Else
                ' The Boolean is copied through SetBoolean.
                Me.EficaciaEPC_gExpAg = objGrupoExposicaoAgentesNocInfo.EficaciaEPC_gExpAg
            End If
            If objGrupoExposicaoAgentesNocInfo.IsColumnNull(objGrupoExposicaoAgentesNocInfo.ColumnNames.UtilizaEPI_gExpAg) Then
                ' A null in the info clears the Byte column.
                Me.SetColumnNull(objGrupoExposicaoAgentesNocInfo.ColumnNames.UtilizaEPI_gExpAg)
            Else
                ' The Byte is copied through the typed setter.
                Me.UtilizaEPI_gExpAg = objGrupoExposicaoAgentesNocInfo.UtilizaEPI_gExpAg
            End If
            If objGrupoExposicaoAgentesNocInfo.IsColumnNull(objGrupoExposicaoAgentesNocInfo.ColumnNames.EficaciaEPI_gExpAg) Then
                ' The null state of this flag is carried over.
                Me.SetColumnNull(objGrupoExposicaoAgentesNocInfo.ColumnNames.EficaciaEPI_gExpAg)
            Else
                ' The Boolean is copied through SetBoolean.
                Me.EficaciaEPI_gExpAg = objGrupoExposicaoAgentesNocInfo.EficaciaEPI_gExpAg
            End If
            If objGrupoExposicaoAgentesNocInfo.IsColumnNull(objGrupoExposicaoAgentesNocInfo.ColumnNames.MedProtecao_gExpAg) Then
                ' The null state of this flag is carried over.
                Me.SetColumnNull(objGrupoExposicaoAgentesNocInfo.ColumnNames.MedProtecao_gExpAg)
            Else
                ' The Boolean is copied through SetBoolean.
                Me.MedProtecao_gExpAg = objGrupoExposicaoAgentesNocInfo.MedProtecao_gExpAg
            End If
            If objGrupoExposicaoAgentesNocInfo.IsColumnNull(objGrupoExposicaoAgentesNocInfo.ColumnNames.CondFuncionamento_gExpAg) Then
                ' The null state of this flag is carried over.
                Me.SetColumnNull(objGrupoExposicaoAgentesNocInfo.ColumnNames.CondFuncionamento_gExpAg)
            Else
                ' The Boolean is copied through SetBoolean.
                Me.CondFuncionamento_gExpAg = objGrupoExposicaoAgentesNocInfo.CondFuncionamento_gExpAg
            End If
            If objGrupoExposicaoAgentesNocInfo.IsColumnNull(objGrupoExposicaoAgentesNocInfo.ColumnNames.UsoIninterrupto_gExpAg) Then
                ' The null state of this flag is carried over.
                Me.SetColumnNull(objGrupoExposicaoAgentesNocInfo.ColumnNames.UsoIninterrupto_gExpAg)
            Else
                ' The Boolean is copied through SetBoolean.
                Me.UsoIninterrupto_gExpAg = objGrupoExposicaoAgentesNocInfo.UsoIninterrupto_gExpAg
            End If
            If objGrupoExposicaoAgentesNocInfo.IsColumnNull(objGrupoExposicaoAgentesNocInfo.ColumnNames.PrazoValidade_gExpAg) Then
                ' The null state of this flag is carried over.
                Me.SetColumnNull(objGrupoExposicaoAgentesNocInfo.ColumnNames.PrazoValidade_gExpAg)
            Else
                ' The Boolean is copied through SetBoolean.
                Me.PrazoValidade_gExpAg = objGrupoExposicaoAgentesNocInfo.PrazoValidade_gExpAg
            End If
            If objGrupoExposicaoAgentesNocInfo.IsColumnNull(objGrupoExposicaoAgentesNocInfo.ColumnNames.PeriodicidadeTroca_gExpAg) Then
                ' The null state of this flag is carried over.
                Me.SetColumnNull(objGrupoExposicaoAgentesNocInfo.ColumnNames.PeriodicidadeTroca_gExpAg)
            Else
                ' The Boolean is copied through SetBoolean.
                Me.PeriodicidadeTroca_gExpAg = objGrupoExposicaoAgentesNocInfo.PeriodicidadeTroca_gExpAg
            End If
            If objGrupoExposicaoAgentesNocInfo.IsColumnNull(objGrupoExposicaoAgentesNocInfo.ColumnNames.Higienizacao_gExpAg) Then
                ' The null state of the last flag is carried over.
                Me.SetColumnNull(objGrupoExposicaoAgentesNocInfo.ColumnNames.Higienizacao_gExpAg)
            Else
                ' The Boolean is copied through SetBoolean.
                Me.Higienizacao_gExpAg = objGrupoExposicaoAgentesNocInfo.Higienizacao_gExpAg
            End If
            ' Copied without a null test. A user of Nothing was rejected by ValidaDadosNotNull.
            Me.UsrAlt_gExpAg = objGrupoExposicaoAgentesNocInfo.UsrAlt_gExpAg
            ' The date is copied without a null test. It is the last column set, after the user.
            Me.DataAlt_gExpAg = objGrupoExposicaoAgentesNocInfo.DataAlt_gExpAg
        Catch ex As Exception
            ' The exception is rethrown as it is. A failure partway through the copy leaves the
            ' earlier columns already set.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates first, then inserts through the base class with the same info object.
    ''' </summary>
    Public Sub Insert(ByVal objGrupoExposicaoAgentesNocInfo As GrupoExposicaoAgentesNocInfo)
        Try
            ' Validation comes first, so an invalid info never reaches MyBase.Insert.
            ValidaDados(objGrupoExposicaoAgentesNocInfo)
            ' The same info object is passed on unchanged.
            MyBase.Insert(objGrupoExposicaoAgentesNocInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same validation as Insert before the base class updates the row.
    ''' </summary>
    Public Sub Alter(ByVal objGrupoExposicaoAgentesNocInfo As GrupoExposicaoAgentesNocInfo)
        Try
            ' The same not-null checks as Insert run before anything is sent.
            ValidaDados(objGrupoExposicaoAgentesNocInfo)
            ' The same info object is passed on unchanged.
            MyBase.Alter(objGrupoExposicaoAgentesNocInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Only the three key values are needed. The other columns of the info built here stay at
    ''' their defaults and are not used to choose the row.
    ''' </summary>
    Public Sub Delete(ByVal CodAgenteNoc_gExpAg As String, ByVal NumGExp_gExpAg As Integer, ByVal TipoAgenteNoc_gExpAg As Short)
        Try
            ValidaDELETE(CodAgenteNoc_gExpAg, NumGExp_gExpAg, TipoAgenteNoc_gExpAg)
            ' A new info object, so all its other columns hold whatever a new info starts with.
            Dim objGrupoExposicaoAgentesNocInfo As New GrupoExposicaoAgentesNocInfo
            ' The code key part, the one column of the three that is a reference type.
            objGrupoExposicaoAgentesNocInfo.CodAgenteNoc_gExpAg = CodAgenteNoc_gExpAg
            objGrupoExposicaoAgentesNocInfo.NumGExp_gExpAg = NumGExp_gExpAg
            ' Third key part, the last value the lookup needs.
            objGrupoExposicaoAgentesNocInfo.TipoAgenteNoc_gExpAg = TipoAgenteNoc_gExpAg
            ' Goes to the info overload, which deletes through the base class and then updates the
            ' loaded rows.
            Delete(objGrupoExposicaoAgentesNocInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class first, then removes the matching row from the rows
    ''' already loaded, so the loaded set stops showing the deleted row.
    ''' </summary>
    Public Sub Delete(ByVal objGrupoExposicaoAgentesNocInfo As GrupoExposicaoAgentesNocInfo)
        Dim objGrupoExposicaoAgentesNoc As New GrupoExposicaoAgentesNoc
        Try
            ValidaDELETE(objGrupoExposicaoAgentesNocInfo.CodAgenteNoc_gExpAg, objGrupoExposicaoAgentesNocInfo.NumGExp_gExpAg, objGrupoExposicaoAgentesNocInfo.TipoAgenteNoc_gExpAg)
            ' The base delete comes first. If it throws, the Catch rethrows before any loaded row
            ' is touched.
            MyBase.Delete(objGrupoExposicaoAgentesNocInfo)
            ' With no rows loaded there is nothing local to remove.
            If MyBase.RowCount <> 0 Then
                ' The position and filter are saved before FindByPrimaryKey moves the cursor
                ' and are restored afterwards. The caller's position and filter therefore
                ' survive the lookup.
                MyBase.ArmazenarPosicaoEFiltro()
                ' A fresh info that carries only the key is used for the lookup.
                Dim info As New GrupoExposicaoAgentesNocInfo
                ' Only the key columns are copied into the lookup info.
                info.CodAgenteNoc_gExpAg = objGrupoExposicaoAgentesNocInfo.CodAgenteNoc_gExpAg
                info.NumGExp_gExpAg = objGrupoExposicaoAgentesNocInfo.NumGExp_gExpAg
                ' With all three key parts set, FindByPrimaryKey has the full key.
                info.TipoAgenteNoc_gExpAg = objGrupoExposicaoAgentesNocInfo.TipoAgenteNoc_gExpAg
                ' The lookup moves the cursor. This is why the position and filter were saved
                ' first.
                MyBase.FindByPrimaryKey(info)
                If DefaultView.EOF = False Then
                    ' adAffectCurrent limits both the delete and AcceptChanges to the found
                    ' row, so pending edits on other loaded rows are kept. If the key is not
                    ' among the loaded rows, nothing local changes.
                    DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' Commits the local removal of this one row only.
                    AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Puts back the position and filter saved before the lookup, whether or not a row
                ' was found.
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region


    ''' <summary>
    ''' Copies the current row into a new info object.
    ''' </summary>
    Public Function GetInfoData() As GrupoExposicaoAgentesNocInfo
        ' A new info is made even when no row is current, so the caller always receives an object.
        Dim info As New GrupoExposicaoAgentesNocInfo
        ' Because of AndAlso, the copy is skipped when the view is at EOF or at BOF, as with
        ' no current row. In that case the info is returned with nothing copied into it.
        If DefaultView.EOF = False AndAlso DefaultView.BOF = False Then
            ' The key parts are copied with no null test, unlike the optional columns below.
            ' AddNew also copies them unconditionally.
            info.NumGExp_gExpAg = Me.NumGExp_gExpAg
            ' Code key part, copied as it is.
            info.CodAgenteNoc_gExpAg = Me.CodAgenteNoc_gExpAg
            ' Type key part, copied as it is.
            info.TipoAgenteNoc_gExpAg = Me.TipoAgenteNoc_gExpAg
            ' A null column is not copied, so the matching info property keeps the value a new
            ' info starts with.
            If Not MyBase.IsColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.DescrAgenteNoc_gExpAg) Then
                ' Copied only when the description is not null.
                info.DescrAgenteNoc_gExpAg = Me.DescrAgenteNoc_gExpAg
            End If
            If Not MyBase.IsColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.TipoAvaliacao_gExpAg) Then
                ' Copied only when not null.
                info.TipoAvaliacao_gExpAg = Me.TipoAvaliacao_gExpAg
            End If
            If Not MyBase.IsColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.IntConcDose_gExpAg) Then
                ' Copied only when not null, so a missing dose keeps the info's starting value.
                info.IntConcDose_gExpAg = Me.IntConcDose_gExpAg
            End If
            If Not MyBase.IsColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.LimiteTolerancia_gExpAg) Then
                ' Copied only when not null.
                info.LimiteTolerancia_gExpAg = Me.LimiteTolerancia_gExpAg
            End If
            If Not MyBase.IsColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.UnidadeMedida_gExpAg) Then
                ' Copied only when not null.
                info.UnidadeMedida_gExpAg = Me.UnidadeMedida_gExpAg
            End If
            If Not MyBase.IsColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.TecnicaMedicao_gExpAg) Then
                ' Copied only when not null.
                info.TecnicaMedicao_gExpAg = Me.TecnicaMedicao_gExpAg
            End If
            If Not MyBase.IsColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.UtilizaEPC_gExpAg) Then
                ' Copied only when not null.
                info.UtilizaEPC_gExpAg = Me.UtilizaEPC_gExpAg
            End If
            If Not MyBase.IsColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.EficaciaEPC_gExpAg) Then
                ' Copied only when not null.
                info.EficaciaEPC_gExpAg = Me.EficaciaEPC_gExpAg
            End If
            If Not MyBase.IsColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.UtilizaEPI_gExpAg) Then
                ' Copied only when not null.
                info.UtilizaEPI_gExpAg = Me.UtilizaEPI_gExpAg
            End If
            If Not MyBase.IsColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.EficaciaEPI_gExpAg) Then
                ' Copied only when not null.
                info.EficaciaEPI_gExpAg = Me.EficaciaEPI_gExpAg
            End If
            If Not MyBase.IsColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.MedProtecao_gExpAg) Then
                ' Copied only when not null.
                info.MedProtecao_gExpAg = Me.MedProtecao_gExpAg
            End If
            If Not MyBase.IsColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.CondFuncionamento_gExpAg) Then
                ' Copied only when not null.
                info.CondFuncionamento_gExpAg = Me.CondFuncionamento_gExpAg
            End If
            If Not MyBase.IsColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.UsoIninterrupto_gExpAg) Then
                ' Copied only when not null.
                info.UsoIninterrupto_gExpAg = Me.UsoIninterrupto_gExpAg
            End If
            If Not MyBase.IsColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.PrazoValidade_gExpAg) Then
                ' Copied only when not null.
                info.PrazoValidade_gExpAg = Me.PrazoValidade_gExpAg
            End If
            If Not MyBase.IsColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.PeriodicidadeTroca_gExpAg) Then
                ' Copied only when not null.
                info.PeriodicidadeTroca_gExpAg = Me.PeriodicidadeTroca_gExpAg
            End If
            If Not MyBase.IsColumnNull(_GrupoExposicaoAgentesNoc.ColumnNames.Higienizacao_gExpAg) Then
                ' Copied only when not null, the last optional column.
                info.Higienizacao_gExpAg = Me.Higienizacao_gExpAg
            End If
            ' Copied without a null test, as AddNew does in the other direction.
            info.UsrAlt_gExpAg = Me.UsrAlt_gExpAg
            ' Copied without a null test.
            info.DataAlt_gExpAg = Me.DataAlt_gExpAg
        End If
        ' Returns the info with the current row's values, or untouched when the view is at BOF or
        ' EOF.
        Return info
    End Function


#Region "Classes Auxiliares"

#Region "Parameters"

    ''' <summary>
    ''' Parameter definitions for every column, used by the commands, filters, aggregates and
    ''' joins. Each property calls CriaADODBAParameter on every read and stores nothing in this
    ''' class. Each name is "@" followed by the exact column name, because the insert builder
    ''' and AddJoinCondition strip the "@" to get the column name back.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class Parameters 

        ''' <summary>
        ''' The types and sizes here are what every statement built by this class sends. A
        ''' change to a column's definition has to be made here once to reach insert, update,
        ''' delete and the filters.
        ''' </summary>
        Public Shared ReadOnly Property NumGExp_gExpAg() As UAUADODB.Parameter
            Get
                ' Size 0, as for every fixed-width type here. Only the VarChar columns pass a
                ' length.
                Return UAUADODBUtil.CriaADODBAParameter("@NumGExp_gExpAg", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodAgenteNoc_gExpAg() As UAUADODB.Parameter
            Get
                ' Size 20 bounds what the parameter sends for the code key part.
                Return UAUADODBUtil.CriaADODBAParameter("@CodAgenteNoc_gExpAg", SqlDbType.VarChar, 20)
            End Get
        End Property
        Public Shared ReadOnly Property TipoAgenteNoc_gExpAg() As UAUADODB.Parameter
            Get
                ' SmallInt with size 0, matching the Short key part.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoAgenteNoc_gExpAg", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DescrAgenteNoc_gExpAg() As UAUADODB.Parameter
            Get
                ' Size 100 for the description.
                Return UAUADODBUtil.CriaADODBAParameter("@DescrAgenteNoc_gExpAg", SqlDbType.VarChar, 100)
            End Get
        End Property
        Public Shared ReadOnly Property TipoAvaliacao_gExpAg() As UAUADODB.Parameter
            Get
                ' TinyInt with size 0, matching the Byte property.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoAvaliacao_gExpAg", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property IntConcDose_gExpAg() As UAUADODB.Parameter
            Get
                ' The two double columns are the only ones built from DataTypeEnum with two
                ' extra arguments. Both use the same values.
                Return UAUADODBUtil.CriaADODBAParameter("@IntConcDose_gExpAg", UAUADODB.DataTypeEnum.adDouble, 10, 4)
            End Get
        End Property
        Public Shared ReadOnly Property LimiteTolerancia_gExpAg() As UAUADODB.Parameter
            Get
                ' Same definition as IntConcDose_gExpAg, so the two Double columns are sent alike.
                Return UAUADODBUtil.CriaADODBAParameter("@LimiteTolerancia_gExpAg", UAUADODB.DataTypeEnum.adDouble, 10, 4)
            End Get
        End Property
        Public Shared ReadOnly Property UnidadeMedida_gExpAg() As UAUADODB.Parameter
            Get
                ' TinyInt with size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@UnidadeMedida_gExpAg", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property TecnicaMedicao_gExpAg() As UAUADODB.Parameter
            Get
                ' Size 40 for the technique text.
                Return UAUADODBUtil.CriaADODBAParameter("@TecnicaMedicao_gExpAg", SqlDbType.VarChar, 40)
            End Get
        End Property
        Public Shared ReadOnly Property UtilizaEPC_gExpAg() As UAUADODB.Parameter
            Get
                ' TinyInt with size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@UtilizaEPC_gExpAg", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property EficaciaEPC_gExpAg() As UAUADODB.Parameter
            Get
                ' Bit with size 0, matching the Boolean property.
                Return UAUADODBUtil.CriaADODBAParameter("@EficaciaEPC_gExpAg", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UtilizaEPI_gExpAg() As UAUADODB.Parameter
            Get
                ' TinyInt with size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@UtilizaEPI_gExpAg", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property EficaciaEPI_gExpAg() As UAUADODB.Parameter
            Get
                ' Bit with size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@EficaciaEPI_gExpAg", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property MedProtecao_gExpAg() As UAUADODB.Parameter
            Get
                ' Bit with size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@MedProtecao_gExpAg", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CondFuncionamento_gExpAg() As UAUADODB.Parameter
            Get
                ' Bit with size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@CondFuncionamento_gExpAg", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UsoIninterrupto_gExpAg() As UAUADODB.Parameter
            Get
                ' Bit with size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@UsoIninterrupto_gExpAg", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property PrazoValidade_gExpAg() As UAUADODB.Parameter
            Get
                ' Bit with size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@PrazoValidade_gExpAg", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property PeriodicidadeTroca_gExpAg() As UAUADODB.Parameter
            Get
                ' Bit with size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@PeriodicidadeTroca_gExpAg", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Higienizacao_gExpAg() As UAUADODB.Parameter
            Get
                ' Bit with size 0, the last Bit parameter.
                Return UAUADODBUtil.CriaADODBAParameter("@Higienizacao_gExpAg", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UsrAlt_gExpAg() As UAUADODB.Parameter
            Get
                ' Size 8 for the user text.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_gExpAg", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DataAlt_gExpAg() As UAUADODB.Parameter
            Get
                ' DateTime with size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_gExpAg", SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' COM-visible copy of ColumnNames. Constants are not reachable through a COM interface, so
    ''' each name is exposed as a read-only property that returns the constant.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> _
    Public class GrupoExposicaoAgentesNocColumnNames

        ''' <summary>
        ''' Each property here returns its ColumnNames constant, so the COM names cannot drift from
        ''' the ones used in SQL.
        ''' </summary>
        Public ReadOnly Property NumGExp_gExpAg() As String
            Get
                Return ColumnNames.NumGExp_gExpAg
            End Get
        End Property
        ''' <summary>
        ''' Name of the code key part.
        ''' </summary>
        Public ReadOnly Property CodAgenteNoc_gExpAg() As String
            Get
                Return ColumnNames.CodAgenteNoc_gExpAg
            End Get
        End Property
        ''' <summary>
        ''' Name of the type key part.
        ''' </summary>
        Public ReadOnly Property TipoAgenteNoc_gExpAg() As String
            Get
                Return ColumnNames.TipoAgenteNoc_gExpAg
            End Get
        End Property
        Public ReadOnly Property DescrAgenteNoc_gExpAg() As String
            Get
                Return ColumnNames.DescrAgenteNoc_gExpAg
            End Get
        End Property
        Public ReadOnly Property TipoAvaliacao_gExpAg() As String
            Get
                Return ColumnNames.TipoAvaliacao_gExpAg
            End Get
        End Property
        Public ReadOnly Property IntConcDose_gExpAg() As String
            Get
                Return ColumnNames.IntConcDose_gExpAg
            End Get
        End Property
        Public ReadOnly Property LimiteTolerancia_gExpAg() As String
            Get
                Return ColumnNames.LimiteTolerancia_gExpAg
            End Get
        End Property
        Public ReadOnly Property UnidadeMedida_gExpAg() As String
            Get
                Return ColumnNames.UnidadeMedida_gExpAg
            End Get
        End Property
        Public ReadOnly Property TecnicaMedicao_gExpAg() As String
            Get
                Return ColumnNames.TecnicaMedicao_gExpAg
            End Get
        End Property
        Public ReadOnly Property UtilizaEPC_gExpAg() As String
            Get
                Return ColumnNames.UtilizaEPC_gExpAg
            End Get
        End Property
        Public ReadOnly Property EficaciaEPC_gExpAg() As String
            Get
                Return ColumnNames.EficaciaEPC_gExpAg
            End Get
        End Property
        Public ReadOnly Property UtilizaEPI_gExpAg() As String
            Get
                Return ColumnNames.UtilizaEPI_gExpAg
            End Get
        End Property
        Public ReadOnly Property EficaciaEPI_gExpAg() As String
            Get
                Return ColumnNames.EficaciaEPI_gExpAg
            End Get
        End Property
        Public ReadOnly Property MedProtecao_gExpAg() As String
            Get
                Return ColumnNames.MedProtecao_gExpAg
            End Get
        End Property
        Public ReadOnly Property CondFuncionamento_gExpAg() As String
            Get
                Return ColumnNames.CondFuncionamento_gExpAg
            End Get
        End Property
        Public ReadOnly Property UsoIninterrupto_gExpAg() As String
            Get
                Return ColumnNames.UsoIninterrupto_gExpAg
            End Get
        End Property
        Public ReadOnly Property PrazoValidade_gExpAg() As String
            Get
                Return ColumnNames.PrazoValidade_gExpAg
            End Get
        End Property
        Public ReadOnly Property PeriodicidadeTroca_gExpAg() As String
            Get
                Return ColumnNames.PeriodicidadeTroca_gExpAg
            End Get
        End Property
        Public ReadOnly Property Higienizacao_gExpAg() As String
            Get
                Return ColumnNames.Higienizacao_gExpAg
            End Get
        End Property
        ''' <summary>
        ''' Name of the user column checked by ValidaDadosNotNull.
        ''' </summary>
        Public ReadOnly Property UsrAlt_gExpAg() As String
            Get
                Return ColumnNames.UsrAlt_gExpAg
            End Get
        End Property
        ''' <summary>
        ''' Name of the date column checked by ValidaDadosNotNull.
        ''' </summary>
        Public ReadOnly Property DataAlt_gExpAg() As String
            Get
                Return ColumnNames.DataAlt_gExpAg
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Column name constants. Each value equals its member name and the column name used in the
    ''' SQL text and the field lookups.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class ColumnNames

        ''' <summary>
        ''' Number key part. GetPrimaryKeyFields writes the same text as a literal.
        ''' </summary>
        Public Const NumGExp_gExpAg As String = "NumGExp_gExpAg"
        ''' <summary>
        ''' Code key part, also written as a literal in GetPrimaryKeyFields.
        ''' </summary>
        Public Const CodAgenteNoc_gExpAg As String = "CodAgenteNoc_gExpAg"
        ''' <summary>
        ''' Type key part, also written as a literal in GetPrimaryKeyFields.
        ''' </summary>
        Public Const TipoAgenteNoc_gExpAg As String = "TipoAgenteNoc_gExpAg"
        Public Const DescrAgenteNoc_gExpAg As String = "DescrAgenteNoc_gExpAg"
        Public Const TipoAvaliacao_gExpAg As String = "TipoAvaliacao_gExpAg"
        Public Const IntConcDose_gExpAg As String = "IntConcDose_gExpAg"
        Public Const LimiteTolerancia_gExpAg As String = "LimiteTolerancia_gExpAg"
        Public Const UnidadeMedida_gExpAg As String = "UnidadeMedida_gExpAg"
        Public Const TecnicaMedicao_gExpAg As String = "TecnicaMedicao_gExpAg"
        Public Const UtilizaEPC_gExpAg As String = "UtilizaEPC_gExpAg"
        Public Const EficaciaEPC_gExpAg As String = "EficaciaEPC_gExpAg"
        Public Const UtilizaEPI_gExpAg As String = "UtilizaEPI_gExpAg"
        Public Const EficaciaEPI_gExpAg As String = "EficaciaEPI_gExpAg"
        Public Const MedProtecao_gExpAg As String = "MedProtecao_gExpAg"
        Public Const CondFuncionamento_gExpAg As String = "CondFuncionamento_gExpAg"
        Public Const UsoIninterrupto_gExpAg As String = "UsoIninterrupto_gExpAg"
        Public Const PrazoValidade_gExpAg As String = "PrazoValidade_gExpAg"
        Public Const PeriodicidadeTroca_gExpAg As String = "PeriodicidadeTroca_gExpAg"
        Public Const Higienizacao_gExpAg As String = "Higienizacao_gExpAg"
        ''' <summary>
        ''' User column, one of the three checked by ValidaDadosNotNull.
        ''' </summary>
        Public Const UsrAlt_gExpAg As String = "UsrAlt_gExpAg"
        ''' <summary>
        ''' Date column, one of the three checked by ValidaDadosNotNull.
        ''' </summary>
        Public Const DataAlt_gExpAg As String = "DataAlt_gExpAg"
    End Class
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' One Field slot per column. Every typed property passes its slot to GetField together
    ''' with the column name.
    ''' </summary>
    Private class MyFields 
        ''' <summary>
        ''' Holds the Field slot that GetField receives for the number column.
        ''' </summary>
        private _NumGExp_gExpAg as Field
        Public Property NumGExp_gExpAg() As Field
            Get
                Return _NumGExp_gExpAg
            End Get
            Set(ByVal value As Field)
                _NumGExp_gExpAg = value
            End Set
        End Property
        ''' <summary>
        ''' Slot for the code key part.
        ''' </summary>
        private _CodAgenteNoc_gExpAg as Field
        Public Property CodAgenteNoc_gExpAg() As Field
            Get
                Return _CodAgenteNoc_gExpAg
            End Get
            Set(ByVal value As Field)
                _CodAgenteNoc_gExpAg = value
            End Set
        End Property
        ''' <summary>
        ''' Slot for the type key part.
        ''' </summary>
        private _TipoAgenteNoc_gExpAg as Field
        Public Property TipoAgenteNoc_gExpAg() As Field
            Get
                Return _TipoAgenteNoc_gExpAg
            End Get
            Set(ByVal value As Field)
                _TipoAgenteNoc_gExpAg = value
            End Set
        End Property
        private _DescrAgenteNoc_gExpAg as Field
        Public Property DescrAgenteNoc_gExpAg() As Field
            Get
                Return _DescrAgenteNoc_gExpAg
            End Get
            Set(ByVal value As Field)
                _DescrAgenteNoc_gExpAg = value
            End Set
        End Property
        private _TipoAvaliacao_gExpAg as Field
        Public Property TipoAvaliacao_gExpAg() As Field
            Get
                Return _TipoAvaliacao_gExpAg
            End Get
            Set(ByVal value As Field)
                _TipoAvaliacao_gExpAg = value
            End Set
        End Property
        private _IntConcDose_gExpAg as Field
        Public Property IntConcDose_gExpAg() As Field
            Get
                Return _IntConcDose_gExpAg
            End Get
            Set(ByVal value As Field)
                _IntConcDose_gExpAg = value
            End Set
        End Property
        private _LimiteTolerancia_gExpAg as Field
        Public Property LimiteTolerancia_gExpAg() As Field
            Get
                Return _LimiteTolerancia_gExpAg
            End Get
            Set(ByVal value As Field)
                _LimiteTolerancia_gExpAg = value
            End Set
        End Property
        private _UnidadeMedida_gExpAg as Field
        Public Property UnidadeMedida_gExpAg() As Field
            Get
                Return _UnidadeMedida_gExpAg
            End Get
            Set(ByVal value As Field)
                _UnidadeMedida_gExpAg = value
            End Set
        End Property
        private _TecnicaMedicao_gExpAg as Field
        Public Property TecnicaMedicao_gExpAg() As Field
            Get
                Return _TecnicaMedicao_gExpAg
            End Get
            Set(ByVal value As Field)
                _TecnicaMedicao_gExpAg = value
            End Set
        End Property
        private _UtilizaEPC_gExpAg as Field
        Public Property UtilizaEPC_gExpAg() As Field
            Get
                Return _UtilizaEPC_gExpAg
            End Get
            Set(ByVal value As Field)
                _UtilizaEPC_gExpAg = value
            End Set
        End Property
        private _EficaciaEPC_gExpAg as Field
        Public Property EficaciaEPC_gExpAg() As Field
            Get
                Return _EficaciaEPC_gExpAg
            End Get
            Set(ByVal value As Field)
                _EficaciaEPC_gExpAg = value
            End Set
        End Property
        private _UtilizaEPI_gExpAg as Field
        Public Property UtilizaEPI_gExpAg() As Field
            Get
                Return _UtilizaEPI_gExpAg
            End Get
            Set(ByVal value As Field)
                _UtilizaEPI_gExpAg = value
            End Set
        End Property
        private _EficaciaEPI_gExpAg as Field
        Public Property EficaciaEPI_gExpAg() As Field
            Get
                Return _EficaciaEPI_gExpAg
            End Get
            Set(ByVal value As Field)
                _EficaciaEPI_gExpAg = value
            End Set
        End Property
        private _MedProtecao_gExpAg as Field
        Public Property MedProtecao_gExpAg() As Field
            Get
                Return _MedProtecao_gExpAg
            End Get
            Set(ByVal value As Field)
                _MedProtecao_gExpAg = value
            End Set
        End Property
        private _CondFuncionamento_gExpAg as Field
        Public Property CondFuncionamento_gExpAg() As Field
            Get
                Return _CondFuncionamento_gExpAg
            End Get
            Set(ByVal value As Field)
                _CondFuncionamento_gExpAg = value
            End Set
        End Property
        private _UsoIninterrupto_gExpAg as Field
        Public Property UsoIninterrupto_gExpAg() As Field
            Get
                Return _UsoIninterrupto_gExpAg
            End Get
            Set(ByVal value As Field)
                _UsoIninterrupto_gExpAg = value
            End Set
        End Property
        private _PrazoValidade_gExpAg as Field
        Public Property PrazoValidade_gExpAg() As Field
            Get
                Return _PrazoValidade_gExpAg
            End Get
            Set(ByVal value As Field)
                _PrazoValidade_gExpAg = value
            End Set
        End Property
        private _PeriodicidadeTroca_gExpAg as Field
        Public Property PeriodicidadeTroca_gExpAg() As Field
            Get
                Return _PeriodicidadeTroca_gExpAg
            End Get
            Set(ByVal value As Field)
                _PeriodicidadeTroca_gExpAg = value
            End Set
        End Property
        private _Higienizacao_gExpAg as Field
        Public Property Higienizacao_gExpAg() As Field
            Get
                Return _Higienizacao_gExpAg
            End Get
            Set(ByVal value As Field)
                _Higienizacao_gExpAg = value
            End Set
        End Property
        private _UsrAlt_gExpAg as Field
        Public Property UsrAlt_gExpAg() As Field
            Get
                Return _UsrAlt_gExpAg
            End Get
            Set(ByVal value As Field)
                _UsrAlt_gExpAg = value
            End Set
        End Property
        private _DataAlt_gExpAg as Field
        Public Property DataAlt_gExpAg() As Field
            Get
                Return _DataAlt_gExpAg
            End Get
            Set(ByVal value As Field)
                _DataAlt_gExpAg = value
            End Set
        End Property
    End Class
    ''' <summary>
    ''' A single MyFields instance per entity, shared by all the typed properties.
    ''' </summary>
    Private fields As New MyFields

    ''' <summary>
    ''' Filter builder for this entity. Its column properties cache one WhereParameter each,
    ''' while TearOff makes a new one on every read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class WhereClause

        ''' <summary>
        ''' The entity is kept so that each condition can be added to the entity's Query under its
        ''' QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' The tear-off object itself is created once for each clause and then reused.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' The tear-off is created on the first read of TearOff.
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                ' Every later read returns the same tear-off object.
                Return _tearOff
            End Get
        End Property

        #region "TearOff's"
        ''' <summary>
        ''' Each property read creates a new Equal condition for its column and adds it to the
        ''' entity's query straight away. Reading the same property twice adds two conditions on
        ''' that column.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public class TearOffWhereParameter

            ''' <summary>
            ''' Keeps the clause so that each property can reach the clause's entity and Query.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        

            Public ReadOnly Property NumGExp_gExpAg() As WhereParameter
                Get
                    ' The value parameter comes from Parameters, so a filter value has the
                    ' same type and size that insert and update use.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumGExp_gExpAg, Parameters.NumGExp_gExpAg, WhereParameter.Operand.Equal)
                    ' Registers under this entity's QuerySource. Each read adds one more Equal
                    ' condition.
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodAgenteNoc_gExpAg() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodAgenteNoc_gExpAg, Parameters.CodAgenteNoc_gExpAg, WhereParameter.Operand.Equal)
                    ' The code condition is sent as VarChar of size 20.
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoAgenteNoc_gExpAg() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoAgenteNoc_gExpAg, Parameters.TipoAgenteNoc_gExpAg, WhereParameter.Operand.Equal)
                    ' Registered under QuerySource, with the SmallInt parameter.
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescrAgenteNoc_gExpAg() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DescrAgenteNoc_gExpAg, Parameters.DescrAgenteNoc_gExpAg, WhereParameter.Operand.Equal)
                    ' One new description condition per read.
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoAvaliacao_gExpAg() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoAvaliacao_gExpAg, Parameters.TipoAvaliacao_gExpAg, WhereParameter.Operand.Equal)
                    ' One new condition per read, with a TinyInt parameter.
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IntConcDose_gExpAg() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.IntConcDose_gExpAg, Parameters.IntConcDose_gExpAg, WhereParameter.Operand.Equal)
                    ' One new condition per read, with the Double parameter.
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property LimiteTolerancia_gExpAg() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.LimiteTolerancia_gExpAg, Parameters.LimiteTolerancia_gExpAg, WhereParameter.Operand.Equal)
                    ' One new condition per read, with the Double parameter.
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UnidadeMedida_gExpAg() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UnidadeMedida_gExpAg, Parameters.UnidadeMedida_gExpAg, WhereParameter.Operand.Equal)
                    ' One new condition per read, with TinyInt.
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TecnicaMedicao_gExpAg() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TecnicaMedicao_gExpAg, Parameters.TecnicaMedicao_gExpAg, WhereParameter.Operand.Equal)
                    ' One new condition per read, with VarChar of size 40.
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UtilizaEPC_gExpAg() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UtilizaEPC_gExpAg, Parameters.UtilizaEPC_gExpAg, WhereParameter.Operand.Equal)
                    ' One new condition per read, with TinyInt.
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EficaciaEPC_gExpAg() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EficaciaEPC_gExpAg, Parameters.EficaciaEPC_gExpAg, WhereParameter.Operand.Equal)
                    ' One new condition per read, with Bit.
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UtilizaEPI_gExpAg() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UtilizaEPI_gExpAg, Parameters.UtilizaEPI_gExpAg, WhereParameter.Operand.Equal)
                    ' One new condition per read, with TinyInt.
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EficaciaEPI_gExpAg() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EficaciaEPI_gExpAg, Parameters.EficaciaEPI_gExpAg, WhereParameter.Operand.Equal)
                    ' One new condition per read, with Bit.
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MedProtecao_gExpAg() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.MedProtecao_gExpAg, Parameters.MedProtecao_gExpAg, WhereParameter.Operand.Equal)
                    ' One new condition per read, with Bit.
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CondFuncionamento_gExpAg() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CondFuncionamento_gExpAg, Parameters.CondFuncionamento_gExpAg, WhereParameter.Operand.Equal)
                    ' One new condition per read, with Bit.
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsoIninterrupto_gExpAg() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsoIninterrupto_gExpAg, Parameters.UsoIninterrupto_gExpAg, WhereParameter.Operand.Equal)
                    ' One new condition per read, with Bit.
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PrazoValidade_gExpAg() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PrazoValidade_gExpAg, Parameters.PrazoValidade_gExpAg, WhereParameter.Operand.Equal)
                    ' One new condition per read, with Bit.
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PeriodicidadeTroca_gExpAg() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PeriodicidadeTroca_gExpAg, Parameters.PeriodicidadeTroca_gExpAg, WhereParameter.Operand.Equal)
                    ' One new condition per read, with Bit.
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Higienizacao_gExpAg() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Higienizacao_gExpAg, Parameters.Higienizacao_gExpAg, WhereParameter.Operand.Equal)
                    ' One new condition per read, with Bit.
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_gExpAg() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_gExpAg, Parameters.UsrAlt_gExpAg, WhereParameter.Operand.Equal)
                    ' One new condition per read, with VarChar of size 8.
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_gExpAg() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_gExpAg, Parameters.DataAlt_gExpAg, WhereParameter.Operand.Equal)
                    ' One new condition per read, with DateTime.
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class
        #end region

        ''' <summary>
        ''' The first read creates the condition through TearOff and stores it. Later reads
        ''' return that same object, so each column's condition is added to the query only once
        ''' until WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property NumGExp_gExpAg() As WhereParameter 
            Get
                ' Nothing means either no read yet or a WhereClauseReset since the last one.
                If _NumGExp_gExpAg_W Is Nothing Then
                    ' Going through TearOff is what adds the condition to the query, once per
                    ' cache fill.
                    _NumGExp_gExpAg_W = TearOff.NumGExp_gExpAg
                End If
                Return _NumGExp_gExpAg_W
            End Get
        End Property
        Public ReadOnly Property CodAgenteNoc_gExpAg() As WhereParameter 
            Get
                ' Empty until the first read or after a reset.
                If _CodAgenteNoc_gExpAg_W Is Nothing Then
                    ' Adds the code condition to the query and caches it.
                    _CodAgenteNoc_gExpAg_W = TearOff.CodAgenteNoc_gExpAg
                End If
                Return _CodAgenteNoc_gExpAg_W
            End Get
        End Property
        Public ReadOnly Property TipoAgenteNoc_gExpAg() As WhereParameter 
            Get
                ' Empty until the first read or after a reset.
                If _TipoAgenteNoc_gExpAg_W Is Nothing Then
                    ' Adds the type condition and caches it.
                    _TipoAgenteNoc_gExpAg_W = TearOff.TipoAgenteNoc_gExpAg
                End If
                Return _TipoAgenteNoc_gExpAg_W
            End Get
        End Property
        Public ReadOnly Property DescrAgenteNoc_gExpAg() As WhereParameter 
            Get
                ' Empty until the first read or after a reset.
                If _DescrAgenteNoc_gExpAg_W Is Nothing Then
                    ' Adds and caches the condition for this column.
                    _DescrAgenteNoc_gExpAg_W = TearOff.DescrAgenteNoc_gExpAg
                End If
                Return _DescrAgenteNoc_gExpAg_W
            End Get
        End Property
        Public ReadOnly Property TipoAvaliacao_gExpAg() As WhereParameter 
            Get
                If _TipoAvaliacao_gExpAg_W Is Nothing Then
                    ' Adds and caches the condition for this column.
                    _TipoAvaliacao_gExpAg_W = TearOff.TipoAvaliacao_gExpAg
                End If
                Return _TipoAvaliacao_gExpAg_W
            End Get
        End Property
        Public ReadOnly Property IntConcDose_gExpAg() As WhereParameter 
            Get
                If _IntConcDose_gExpAg_W Is Nothing Then
                    ' Adds and caches the condition for this column.
                    _IntConcDose_gExpAg_W = TearOff.IntConcDose_gExpAg
                End If
                Return _IntConcDose_gExpAg_W
            End Get
        End Property
        Public ReadOnly Property LimiteTolerancia_gExpAg() As WhereParameter 
            Get
                If _LimiteTolerancia_gExpAg_W Is Nothing Then
                    ' Adds and caches the condition for this column.
                    _LimiteTolerancia_gExpAg_W = TearOff.LimiteTolerancia_gExpAg
                End If
                Return _LimiteTolerancia_gExpAg_W
            End Get
        End Property
        Public ReadOnly Property UnidadeMedida_gExpAg() As WhereParameter 
            Get
                If _UnidadeMedida_gExpAg_W Is Nothing Then
                    ' Adds and caches the condition for this column.
                    _UnidadeMedida_gExpAg_W = TearOff.UnidadeMedida_gExpAg
                End If
                Return _UnidadeMedida_gExpAg_W
            End Get
        End Property
        Public ReadOnly Property TecnicaMedicao_gExpAg() As WhereParameter 
            Get
                If _TecnicaMedicao_gExpAg_W Is Nothing Then
                    ' Adds and caches the condition for this column.
                    _TecnicaMedicao_gExpAg_W = TearOff.TecnicaMedicao_gExpAg
                End If
                Return _TecnicaMedicao_gExpAg_W
            End Get
        End Property
        Public ReadOnly Property UtilizaEPC_gExpAg() As WhereParameter 
            Get
                If _UtilizaEPC_gExpAg_W Is Nothing Then
                    ' Adds and caches the condition for this column.
                    _UtilizaEPC_gExpAg_W = TearOff.UtilizaEPC_gExpAg
                End If
                Return _UtilizaEPC_gExpAg_W
            End Get
        End Property
        Public ReadOnly Property EficaciaEPC_gExpAg() As WhereParameter 
            Get
                If _EficaciaEPC_gExpAg_W Is Nothing Then
                    ' Adds and caches the condition for this column.
                    _EficaciaEPC_gExpAg_W = TearOff.EficaciaEPC_gExpAg
                End If
                Return _EficaciaEPC_gExpAg_W
            End Get
        End Property
        Public ReadOnly Property UtilizaEPI_gExpAg() As WhereParameter 
            Get
                If _UtilizaEPI_gExpAg_W Is Nothing Then
                    ' Adds and caches the condition for this column.
                    _UtilizaEPI_gExpAg_W = TearOff.UtilizaEPI_gExpAg
                End If
                Return _UtilizaEPI_gExpAg_W
            End Get
        End Property
        Public ReadOnly Property EficaciaEPI_gExpAg() As WhereParameter 
            Get
                If _EficaciaEPI_gExpAg_W Is Nothing Then
                    ' Adds and caches the condition for this column.
                    _EficaciaEPI_gExpAg_W = TearOff.EficaciaEPI_gExpAg
                End If
                Return _EficaciaEPI_gExpAg_W
            End Get
        End Property
        Public ReadOnly Property MedProtecao_gExpAg() As WhereParameter 
            Get
                If _MedProtecao_gExpAg_W Is Nothing Then
                    ' Adds and caches the condition for this column.
                    _MedProtecao_gExpAg_W = TearOff.MedProtecao_gExpAg
                End If
                Return _MedProtecao_gExpAg_W
            End Get
        End Property
        Public ReadOnly Property CondFuncionamento_gExpAg() As WhereParameter 
            Get
                If _CondFuncionamento_gExpAg_W Is Nothing Then
                    ' Adds and caches the condition for this column.
                    _CondFuncionamento_gExpAg_W = TearOff.CondFuncionamento_gExpAg
                End If
                Return _CondFuncionamento_gExpAg_W
            End Get
        End Property
        Public ReadOnly Property UsoIninterrupto_gExpAg() As WhereParameter 
            Get
                If _UsoIninterrupto_gExpAg_W Is Nothing Then
                    ' Adds and caches the condition for this column.
                    _UsoIninterrupto_gExpAg_W = TearOff.UsoIninterrupto_gExpAg
                End If
                Return _UsoIninterrupto_gExpAg_W
            End Get
        End Property
        Public ReadOnly Property PrazoValidade_gExpAg() As WhereParameter 
            Get
                If _PrazoValidade_gExpAg_W Is Nothing Then
                    ' Adds and caches the condition for this column.
                    _PrazoValidade_gExpAg_W = TearOff.PrazoValidade_gExpAg
                End If
                Return _PrazoValidade_gExpAg_W
            End Get
        End Property
        Public ReadOnly Property PeriodicidadeTroca_gExpAg() As WhereParameter 
            Get
                If _PeriodicidadeTroca_gExpAg_W Is Nothing Then
                    ' Adds and caches the condition for this column.
                    _PeriodicidadeTroca_gExpAg_W = TearOff.PeriodicidadeTroca_gExpAg
                End If
                Return _PeriodicidadeTroca_gExpAg_W
            End Get
        End Property
        Public ReadOnly Property Higienizacao_gExpAg() As WhereParameter 
            Get
                If _Higienizacao_gExpAg_W Is Nothing Then
                    ' Adds and caches the condition for this column.
                    _Higienizacao_gExpAg_W = TearOff.Higienizacao_gExpAg
                End If
                Return _Higienizacao_gExpAg_W
            End Get
        End Property
        Public ReadOnly Property UsrAlt_gExpAg() As WhereParameter 
            Get
                If _UsrAlt_gExpAg_W Is Nothing Then
                    ' Adds and caches the condition for this column.
                    _UsrAlt_gExpAg_W = TearOff.UsrAlt_gExpAg
                End If
                Return _UsrAlt_gExpAg_W
            End Get
        End Property
        Public ReadOnly Property DataAlt_gExpAg() As WhereParameter 
            Get
                If _DataAlt_gExpAg_W Is Nothing Then
                    ' Adds and caches the condition for this column.
                    _DataAlt_gExpAg_W = TearOff.DataAlt_gExpAg
                End If
                Return _DataAlt_gExpAg_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached conditions and flushes the query's where parameters together.
        ''' Flushing only the query would let the cached properties keep returning conditions
        ''' that are no longer in it. Clearing only the cache would leave the old conditions in
        ''' the query, and the next read would add another.
        ''' </summary>
        Public Sub WhereClauseReset()

        ' All 21 caches are cleared before the flush, one per column property.
        _NumGExp_gExpAg_W = Nothing
        _CodAgenteNoc_gExpAg_W = Nothing
        _TipoAgenteNoc_gExpAg_W = Nothing
        _DescrAgenteNoc_gExpAg_W = Nothing
        _TipoAvaliacao_gExpAg_W = Nothing
        _IntConcDose_gExpAg_W = Nothing
        _LimiteTolerancia_gExpAg_W = Nothing
        _UnidadeMedida_gExpAg_W = Nothing
        _TecnicaMedicao_gExpAg_W = Nothing
        _UtilizaEPC_gExpAg_W = Nothing
        _EficaciaEPC_gExpAg_W = Nothing
        _UtilizaEPI_gExpAg_W = Nothing
        _EficaciaEPI_gExpAg_W = Nothing
        _MedProtecao_gExpAg_W = Nothing
        _CondFuncionamento_gExpAg_W = Nothing
        _UsoIninterrupto_gExpAg_W = Nothing
        _PrazoValidade_gExpAg_W = Nothing
        _PeriodicidadeTroca_gExpAg_W = Nothing
        _Higienizacao_gExpAg_W = Nothing
        _UsrAlt_gExpAg_W = Nothing
        _DataAlt_gExpAg_W = Nothing
            ' The flush comes after the caches are cleared. The tear-off object itself is kept,
            ' because it holds no conditions.
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        ''' <summary>
        ''' Cache of the number condition, filled by the NumGExp_gExpAg property.
        ''' </summary>
        Private _NumGExp_gExpAg_W As WhereParameter = Nothing
        Private _CodAgenteNoc_gExpAg_W As WhereParameter = Nothing
        Private _TipoAgenteNoc_gExpAg_W As WhereParameter = Nothing
        Private _DescrAgenteNoc_gExpAg_W As WhereParameter = Nothing
        Private _TipoAvaliacao_gExpAg_W As WhereParameter = Nothing
        Private _IntConcDose_gExpAg_W As WhereParameter = Nothing
        Private _LimiteTolerancia_gExpAg_W As WhereParameter = Nothing
        Private _UnidadeMedida_gExpAg_W As WhereParameter = Nothing
        Private _TecnicaMedicao_gExpAg_W As WhereParameter = Nothing
        Private _UtilizaEPC_gExpAg_W As WhereParameter = Nothing
        Private _EficaciaEPC_gExpAg_W As WhereParameter = Nothing
        Private _UtilizaEPI_gExpAg_W As WhereParameter = Nothing
        Private _EficaciaEPI_gExpAg_W As WhereParameter = Nothing
        Private _MedProtecao_gExpAg_W As WhereParameter = Nothing
        Private _CondFuncionamento_gExpAg_W As WhereParameter = Nothing
        Private _UsoIninterrupto_gExpAg_W As WhereParameter = Nothing
        Private _PrazoValidade_gExpAg_W As WhereParameter = Nothing
        Private _PeriodicidadeTroca_gExpAg_W As WhereParameter = Nothing
        Private _Higienizacao_gExpAg_W As WhereParameter = Nothing
        Private _UsrAlt_gExpAg_W As WhereParameter = Nothing
        Private _DataAlt_gExpAg_W As WhereParameter = Nothing
    ''' <summary>
    ''' The entity whose Query receives this clause's conditions.
    ''' </summary>
    Private _entity As BusinessEntity
        ''' <summary>
        ''' Created on the first read of TearOff and never cleared, not even by WhereClauseReset.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter = Nothing
    End Class

    ''' <summary>
    ''' Aggregate builder for this entity. It follows the same scheme as WhereClause: cached
    ''' column properties over a tear-off that adds a new parameter on every read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class AggregateClause

        ''' <summary>
        ''' The entity is kept so that each aggregate can be added to its Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' The first read creates the aggregate tear-off.
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                ' Later reads return the same tear-off object.
                Return _tearOff
            End Get
        End Property

        #region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Each read creates a new AggregateParameter for its column and adds it to the query,
        ''' so repeated reads add repeated aggregates.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public class TearOffAggregateParameter

            ''' <summary>
            ''' Keeps the clause so that each property can reach its entity's Query.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End SUb
    

            Public ReadOnly Property NumGExp_gExpAg() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumGExp_gExpAg, Parameters.NumGExp_gExpAg)
                    ' AddAggregateParameter gets no table name, unlike the where tear-offs, which
                    ' pass QuerySource.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodAgenteNoc_gExpAg() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodAgenteNoc_gExpAg, Parameters.CodAgenteNoc_gExpAg)
                    ' One new aggregate per read, with the VarChar parameter of size 20.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoAgenteNoc_gExpAg() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoAgenteNoc_gExpAg, Parameters.TipoAgenteNoc_gExpAg)
                    ' One new aggregate per read, with SmallInt.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescrAgenteNoc_gExpAg() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescrAgenteNoc_gExpAg, Parameters.DescrAgenteNoc_gExpAg)
                    ' One new aggregate per read on the description.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoAvaliacao_gExpAg() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoAvaliacao_gExpAg, Parameters.TipoAvaliacao_gExpAg)
                    ' One new aggregate per read, with TinyInt.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IntConcDose_gExpAg() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IntConcDose_gExpAg, Parameters.IntConcDose_gExpAg)
                    ' One new aggregate per read, with the Double parameter.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property LimiteTolerancia_gExpAg() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.LimiteTolerancia_gExpAg, Parameters.LimiteTolerancia_gExpAg)
                    ' One new aggregate per read, with the Double parameter.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UnidadeMedida_gExpAg() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UnidadeMedida_gExpAg, Parameters.UnidadeMedida_gExpAg)
                    ' One new aggregate per read, with TinyInt.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TecnicaMedicao_gExpAg() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TecnicaMedicao_gExpAg, Parameters.TecnicaMedicao_gExpAg)
                    ' One new aggregate per read, with VarChar of size 40.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UtilizaEPC_gExpAg() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UtilizaEPC_gExpAg, Parameters.UtilizaEPC_gExpAg)
                    ' One new aggregate per read, with TinyInt.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EficaciaEPC_gExpAg() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EficaciaEPC_gExpAg, Parameters.EficaciaEPC_gExpAg)
                    ' One new aggregate per read, with Bit.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UtilizaEPI_gExpAg() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UtilizaEPI_gExpAg, Parameters.UtilizaEPI_gExpAg)
                    ' One new aggregate per read, with TinyInt.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EficaciaEPI_gExpAg() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EficaciaEPI_gExpAg, Parameters.EficaciaEPI_gExpAg)
                    ' One new aggregate per read, with Bit.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MedProtecao_gExpAg() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MedProtecao_gExpAg, Parameters.MedProtecao_gExpAg)
                    ' One new aggregate per read, with Bit.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CondFuncionamento_gExpAg() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CondFuncionamento_gExpAg, Parameters.CondFuncionamento_gExpAg)
                    ' One new aggregate per read, with Bit.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsoIninterrupto_gExpAg() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsoIninterrupto_gExpAg, Parameters.UsoIninterrupto_gExpAg)
                    ' One new aggregate per read, with Bit.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PrazoValidade_gExpAg() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PrazoValidade_gExpAg, Parameters.PrazoValidade_gExpAg)
                    ' One new aggregate per read, with Bit.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PeriodicidadeTroca_gExpAg() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PeriodicidadeTroca_gExpAg, Parameters.PeriodicidadeTroca_gExpAg)
                    ' One new aggregate per read, with Bit.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Higienizacao_gExpAg() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Higienizacao_gExpAg, Parameters.Higienizacao_gExpAg)
                    ' One new aggregate per read, with Bit.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_gExpAg() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_gExpAg, Parameters.UsrAlt_gExpAg)
                    ' One new aggregate per read, with VarChar of size 8.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_gExpAg() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_gExpAg, Parameters.DataAlt_gExpAg)
                    ' One new aggregate per read, with DateTime.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class
    #end region

        ''' <summary>
        ''' The first read adds the aggregate through TearOff and keeps it. Later reads return
        ''' the same object until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property NumGExp_gExpAg() As AggregateParameter 
            Get
                ' Nothing means either no read yet or an AggregateClauseReset since the last one.
                If _NumGExp_gExpAg_W Is Nothing Then
                    ' Going through TearOff adds the aggregate to the query, once per cache fill.
                    _NumGExp_gExpAg_W = TearOff.NumGExp_gExpAg
                End If
                Return _NumGExp_gExpAg_W
            End Get
        End Property

        Public ReadOnly Property CodAgenteNoc_gExpAg() As AggregateParameter 
            Get
                If _CodAgenteNoc_gExpAg_W Is Nothing Then
                    ' Adds the code aggregate and caches it.
                    _CodAgenteNoc_gExpAg_W = TearOff.CodAgenteNoc_gExpAg
                End If
                Return _CodAgenteNoc_gExpAg_W
            End Get
        End Property

        Public ReadOnly Property TipoAgenteNoc_gExpAg() As AggregateParameter 
            Get
                If _TipoAgenteNoc_gExpAg_W Is Nothing Then
                    ' Adds the type aggregate and caches it.
                    _TipoAgenteNoc_gExpAg_W = TearOff.TipoAgenteNoc_gExpAg
                End If
                Return _TipoAgenteNoc_gExpAg_W
            End Get
        End Property

        Public ReadOnly Property DescrAgenteNoc_gExpAg() As AggregateParameter 
            Get
                If _DescrAgenteNoc_gExpAg_W Is Nothing Then
                    ' Adds and caches the aggregate for this column.
                    _DescrAgenteNoc_gExpAg_W = TearOff.DescrAgenteNoc_gExpAg
                End If
                Return _DescrAgenteNoc_gExpAg_W
            End Get
        End Property

        Public ReadOnly Property TipoAvaliacao_gExpAg() As AggregateParameter 
            Get
                If _TipoAvaliacao_gExpAg_W Is Nothing Then
                    ' Adds and caches the aggregate for this column.
                    _TipoAvaliacao_gExpAg_W = TearOff.TipoAvaliacao_gExpAg
                End If
                Return _TipoAvaliacao_gExpAg_W
            End Get
        End Property

        Public ReadOnly Property IntConcDose_gExpAg() As AggregateParameter 
            Get
                If _IntConcDose_gExpAg_W Is Nothing Then
                    ' Adds and caches the aggregate for this column.
                    _IntConcDose_gExpAg_W = TearOff.IntConcDose_gExpAg
                End If
                Return _IntConcDose_gExpAg_W
            End Get
        End Property

        Public ReadOnly Property LimiteTolerancia_gExpAg() As AggregateParameter 
            Get
                If _LimiteTolerancia_gExpAg_W Is Nothing Then
                    ' Adds and caches the aggregate for this column.
                    _LimiteTolerancia_gExpAg_W = TearOff.LimiteTolerancia_gExpAg
                End If
                Return _LimiteTolerancia_gExpAg_W
            End Get
        End Property

        Public ReadOnly Property UnidadeMedida_gExpAg() As AggregateParameter 
            Get
                If _UnidadeMedida_gExpAg_W Is Nothing Then
                    ' Adds and caches the aggregate for this column.
                    _UnidadeMedida_gExpAg_W = TearOff.UnidadeMedida_gExpAg
                End If
                Return _UnidadeMedida_gExpAg_W
            End Get
        End Property

        Public ReadOnly Property TecnicaMedicao_gExpAg() As AggregateParameter 
            Get
                If _TecnicaMedicao_gExpAg_W Is Nothing Then
                    ' Adds and caches the aggregate for this column.
                    _TecnicaMedicao_gExpAg_W = TearOff.TecnicaMedicao_gExpAg
                End If
                Return _TecnicaMedicao_gExpAg_W
            End Get
        End Property

        Public ReadOnly Property UtilizaEPC_gExpAg() As AggregateParameter 
            Get
                If _UtilizaEPC_gExpAg_W Is Nothing Then
                    ' Adds and caches the aggregate for this column.
                    _UtilizaEPC_gExpAg_W = TearOff.UtilizaEPC_gExpAg
                End If
                Return _UtilizaEPC_gExpAg_W
            End Get
        End Property

        Public ReadOnly Property EficaciaEPC_gExpAg() As AggregateParameter 
            Get
                If _EficaciaEPC_gExpAg_W Is Nothing Then
                    ' Adds and caches the aggregate for this column.
                    _EficaciaEPC_gExpAg_W = TearOff.EficaciaEPC_gExpAg
                End If
                Return _EficaciaEPC_gExpAg_W
            End Get
        End Property

        Public ReadOnly Property UtilizaEPI_gExpAg() As AggregateParameter 
            Get
                If _UtilizaEPI_gExpAg_W Is Nothing Then
                    ' Adds and caches the aggregate for this column.
                    _UtilizaEPI_gExpAg_W = TearOff.UtilizaEPI_gExpAg
                End If
                Return _UtilizaEPI_gExpAg_W
            End Get
        End Property

        Public ReadOnly Property EficaciaEPI_gExpAg() As AggregateParameter 
            Get
                If _EficaciaEPI_gExpAg_W Is Nothing Then
                    ' Adds and caches the aggregate for this column.
                    _EficaciaEPI_gExpAg_W = TearOff.EficaciaEPI_gExpAg
                End If
                Return _EficaciaEPI_gExpAg_W
            End Get
        End Property

        Public ReadOnly Property MedProtecao_gExpAg() As AggregateParameter 
            Get
                If _MedProtecao_gExpAg_W Is Nothing Then
                    ' Adds and caches the aggregate for this column.
                    _MedProtecao_gExpAg_W = TearOff.MedProtecao_gExpAg
                End If
                Return _MedProtecao_gExpAg_W
            End Get
        End Property

        Public ReadOnly Property CondFuncionamento_gExpAg() As AggregateParameter 
            Get
                If _CondFuncionamento_gExpAg_W Is Nothing Then
                    ' Adds and caches the aggregate for this column.
                    _CondFuncionamento_gExpAg_W = TearOff.CondFuncionamento_gExpAg
                End If
                Return _CondFuncionamento_gExpAg_W
            End Get
        End Property

        Public ReadOnly Property UsoIninterrupto_gExpAg() As AggregateParameter 
            Get
                If _UsoIninterrupto_gExpAg_W Is Nothing Then
                    ' Adds and caches the aggregate for this column.
                    _UsoIninterrupto_gExpAg_W = TearOff.UsoIninterrupto_gExpAg
                End If
                Return _UsoIninterrupto_gExpAg_W
            End Get
        End Property

        Public ReadOnly Property PrazoValidade_gExpAg() As AggregateParameter 
            Get
                If _PrazoValidade_gExpAg_W Is Nothing Then
                    ' Adds and caches the aggregate for this column.
                    _PrazoValidade_gExpAg_W = TearOff.PrazoValidade_gExpAg
                End If
                Return _PrazoValidade_gExpAg_W
            End Get
        End Property

        Public ReadOnly Property PeriodicidadeTroca_gExpAg() As AggregateParameter 
            Get
                If _PeriodicidadeTroca_gExpAg_W Is Nothing Then
                    ' Adds and caches the aggregate for this column.
                    _PeriodicidadeTroca_gExpAg_W = TearOff.PeriodicidadeTroca_gExpAg
                End If
                Return _PeriodicidadeTroca_gExpAg_W
            End Get
        End Property

        Public ReadOnly Property Higienizacao_gExpAg() As AggregateParameter 
            Get
                If _Higienizacao_gExpAg_W Is Nothing Then
                    ' Adds and caches the aggregate for this column.
                    _Higienizacao_gExpAg_W = TearOff.Higienizacao_gExpAg
                End If
                Return _Higienizacao_gExpAg_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_gExpAg() As AggregateParameter 
            Get
                If _UsrAlt_gExpAg_W Is Nothing Then
                    ' Adds and caches the aggregate for this column.
                    _UsrAlt_gExpAg_W = TearOff.UsrAlt_gExpAg
                End If
                Return _UsrAlt_gExpAg_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_gExpAg() As AggregateParameter 
            Get
                If _DataAlt_gExpAg_W Is Nothing Then
                    ' Adds and caches the aggregate for this column.
                    _DataAlt_gExpAg_W = TearOff.DataAlt_gExpAg
                End If
                Return _DataAlt_gExpAg_W
            End Get
        End Property


        ''' <summary>
        ''' Clears the cache and flushes the query's aggregate parameters in one step, for the
        ''' same reason as WhereClauseReset: the cache and the query must stay in agreement.
        ''' </summary>
        Public Sub AggregateClauseReset()

        ' All 21 aggregate caches are cleared before the flush.
        _NumGExp_gExpAg_W = Nothing
        _CodAgenteNoc_gExpAg_W = Nothing
        _TipoAgenteNoc_gExpAg_W = Nothing
        _DescrAgenteNoc_gExpAg_W = Nothing
        _TipoAvaliacao_gExpAg_W = Nothing
        _IntConcDose_gExpAg_W = Nothing
        _LimiteTolerancia_gExpAg_W = Nothing
        _UnidadeMedida_gExpAg_W = Nothing
        _TecnicaMedicao_gExpAg_W = Nothing
        _UtilizaEPC_gExpAg_W = Nothing
        _EficaciaEPC_gExpAg_W = Nothing
        _UtilizaEPI_gExpAg_W = Nothing
        _EficaciaEPI_gExpAg_W = Nothing
        _MedProtecao_gExpAg_W = Nothing
        _CondFuncionamento_gExpAg_W = Nothing
        _UsoIninterrupto_gExpAg_W = Nothing
        _PrazoValidade_gExpAg_W = Nothing
        _PeriodicidadeTroca_gExpAg_W = Nothing
        _Higienizacao_gExpAg_W = Nothing
        _UsrAlt_gExpAg_W = Nothing
        _DataAlt_gExpAg_W = Nothing
            ' The flush comes after the caches are cleared. The tear-off object is kept, because
            ' it holds no aggregates.
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        ''' <summary>
        ''' Cache of the number aggregate, filled by the NumGExp_gExpAg property.
        ''' </summary>
        Private _NumGExp_gExpAg_W As AggregateParameter = Nothing
        Private _CodAgenteNoc_gExpAg_W As AggregateParameter = Nothing
        Private _TipoAgenteNoc_gExpAg_W As AggregateParameter = Nothing
        Private _DescrAgenteNoc_gExpAg_W As AggregateParameter = Nothing
        Private _TipoAvaliacao_gExpAg_W As AggregateParameter = Nothing
        Private _IntConcDose_gExpAg_W As AggregateParameter = Nothing
        Private _LimiteTolerancia_gExpAg_W As AggregateParameter = Nothing
        Private _UnidadeMedida_gExpAg_W As AggregateParameter = Nothing
        Private _TecnicaMedicao_gExpAg_W As AggregateParameter = Nothing
        Private _UtilizaEPC_gExpAg_W As AggregateParameter = Nothing
        Private _EficaciaEPC_gExpAg_W As AggregateParameter = Nothing
        Private _UtilizaEPI_gExpAg_W As AggregateParameter = Nothing
        Private _EficaciaEPI_gExpAg_W As AggregateParameter = Nothing
        Private _MedProtecao_gExpAg_W As AggregateParameter = Nothing
        Private _CondFuncionamento_gExpAg_W As AggregateParameter = Nothing
        Private _UsoIninterrupto_gExpAg_W As AggregateParameter = Nothing
        Private _PrazoValidade_gExpAg_W As AggregateParameter = Nothing
        Private _PeriodicidadeTroca_gExpAg_W As AggregateParameter = Nothing
        Private _Higienizacao_gExpAg_W As AggregateParameter = Nothing
        Private _UsrAlt_gExpAg_W As AggregateParameter = Nothing
        Private _DataAlt_gExpAg_W As AggregateParameter = Nothing
        ''' <summary>
        ''' The entity whose Query receives this clause's aggregates.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Created on the first read of TearOff and kept through AggregateClauseReset.
        ''' </summary>
        private _tearOff As TearOffAggregateParameter = nothing
    End Class


    ''' <summary>
    ''' Join conditions for one joined use of this table. JoinsProxy builds a new JoinClause on
    ''' every lookup, so the cached properties last only as long as the caller keeps this
    ''' instance. The conditions themselves are held by the JoinParameter.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class JoinClause

        ''' <summary>
        ''' The JoinParameter holds the conditions and result columns, so they outlive this
        ''' JoinClause.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub
    
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off works directly on the JoinParameter, not on this clause.
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                ' Later reads on this JoinClause return the same tear-off.
                Return _tearOff
            End Get
        End Property


        #region "Where Clause"
        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, these look up the condition by column name
        ''' first and add one only when it is missing. Repeated reads never duplicate a join
        ''' condition on the same column.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                ' Keeps the JoinParameter whose JoinConditions dictionary each property looks up
                ' and adds to.
                Me._clause = clause
            End Sub
    
            Public ReadOnly Property NumGExp_gExpAg() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The key is the bare column name. AddJoinCondition called with FromJoinClause
                    ' Nothing uses the same key, so whichever runs first creates the condition and
                    ' the other returns it.
                    If _clause.JoinConditions.ContainsKey( ColumnNames.NumGExp_gExpAg) Then
                        ' An existing condition is returned as it is, even one created through
                        ' AddJoinCondition without the table name.
                        where = _clause.JoinConditions(ColumnNames.NumGExp_gExpAg)
                    Else
                        ' The last argument names this table as the source of the column. The
                        ' value parameter comes from Parameters, like every other builder.
                        where = new JoinCondition(ColumnNames.NumGExp_gExpAg, _GrupoExposicaoAgentesNoc.Parameters.NumGExp_gExpAg, "", WhereParameter.Operand.Equal, False, Nothing, "GrupoExposicaoAgentesNoc")
                        ' Stored under the bare column name, so the next read finds it.
                        _clause.AddJoinCondition(where)
                    End If
                                
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodAgenteNoc_gExpAg() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Looked up by the bare code column name.
                    If _clause.JoinConditions.ContainsKey( ColumnNames.CodAgenteNoc_gExpAg) Then
                        where = _clause.JoinConditions(ColumnNames.CodAgenteNoc_gExpAg)
                    Else
                        where = new JoinCondition(ColumnNames.CodAgenteNoc_gExpAg, _GrupoExposicaoAgentesNoc.Parameters.CodAgenteNoc_gExpAg, "", WhereParameter.Operand.Equal, False, Nothing, "GrupoExposicaoAgentesNoc")
                        ' Added once, and found on the next read.
                        _clause.AddJoinCondition(where)
                    End If
                                
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoAgenteNoc_gExpAg() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Looked up by the bare type column name.
                    If _clause.JoinConditions.ContainsKey( ColumnNames.TipoAgenteNoc_gExpAg) Then
                        where = _clause.JoinConditions(ColumnNames.TipoAgenteNoc_gExpAg)
                    Else
                        where = new JoinCondition(ColumnNames.TipoAgenteNoc_gExpAg, _GrupoExposicaoAgentesNoc.Parameters.TipoAgenteNoc_gExpAg, "", WhereParameter.Operand.Equal, False, Nothing, "GrupoExposicaoAgentesNoc")
                        ' Added once, and found on the next read.
                        _clause.AddJoinCondition(where)
                    End If
                                
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescrAgenteNoc_gExpAg() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Looked up by the bare column name.
                    If _clause.JoinConditions.ContainsKey( ColumnNames.DescrAgenteNoc_gExpAg) Then
                        where = _clause.JoinConditions(ColumnNames.DescrAgenteNoc_gExpAg)
                    Else
                        where = new JoinCondition(ColumnNames.DescrAgenteNoc_gExpAg, _GrupoExposicaoAgentesNoc.Parameters.DescrAgenteNoc_gExpAg, "", WhereParameter.Operand.Equal, False, Nothing, "GrupoExposicaoAgentesNoc")
                        ' Added once, then reused.
                        _clause.AddJoinCondition(where)
                    End If
                                
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoAvaliacao_gExpAg() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Looked up by the bare column name.
                    If _clause.JoinConditions.ContainsKey( ColumnNames.TipoAvaliacao_gExpAg) Then
                        where = _clause.JoinConditions(ColumnNames.TipoAvaliacao_gExpAg)
                    Else
                        where = new JoinCondition(ColumnNames.TipoAvaliacao_gExpAg, _GrupoExposicaoAgentesNoc.Parameters.TipoAvaliacao_gExpAg, "", WhereParameter.Operand.Equal, False, Nothing, "GrupoExposicaoAgentesNoc")
                        ' Added once, then reused.
                        _clause.AddJoinCondition(where)
                    End If
                                
                    Return where
                End Get
            End Property

            Public ReadOnly Property IntConcDose_gExpAg() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Looked up by the bare column name.
                    If _clause.JoinConditions.ContainsKey( ColumnNames.IntConcDose_gExpAg) Then
                        where = _clause.JoinConditions(ColumnNames.IntConcDose_gExpAg)
                    Else
                        where = new JoinCondition(ColumnNames.IntConcDose_gExpAg, _GrupoExposicaoAgentesNoc.Parameters.IntConcDose_gExpAg, "", WhereParameter.Operand.Equal, False, Nothing, "GrupoExposicaoAgentesNoc")
                        ' Added once, then reused.
                        _clause.AddJoinCondition(where)
                    End If
                                
                    Return where
                End Get
            End Property

            Public ReadOnly Property LimiteTolerancia_gExpAg() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Looked up by the bare column name.
                    If _clause.JoinConditions.ContainsKey( ColumnNames.LimiteTolerancia_gExpAg) Then
                        where = _clause.JoinConditions(ColumnNames.LimiteTolerancia_gExpAg)
                    Else
                        where = new JoinCondition(ColumnNames.LimiteTolerancia_gExpAg, _GrupoExposicaoAgentesNoc.Parameters.LimiteTolerancia_gExpAg, "", WhereParameter.Operand.Equal, False, Nothing, "GrupoExposicaoAgentesNoc")
                        ' Added once, then reused.
                        _clause.AddJoinCondition(where)
                    End If
                                
                    Return where
                End Get
            End Property

            Public ReadOnly Property UnidadeMedida_gExpAg() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Looked up by the bare column name.
                    If _clause.JoinConditions.ContainsKey( ColumnNames.UnidadeMedida_gExpAg) Then
                        where = _clause.JoinConditions(ColumnNames.UnidadeMedida_gExpAg)
                    Else
                        where = new JoinCondition(ColumnNames.UnidadeMedida_gExpAg, _GrupoExposicaoAgentesNoc.Parameters.UnidadeMedida_gExpAg, "", WhereParameter.Operand.Equal, False, Nothing, "GrupoExposicaoAgentesNoc")
                        ' Added once, then reused.
                        _clause.AddJoinCondition(where)
                    End If
                                
                    Return where
                End Get
            End Property

            Public ReadOnly Property TecnicaMedicao_gExpAg() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Looked up by the bare column name.
                    If _clause.JoinConditions.ContainsKey( ColumnNames.TecnicaMedicao_gExpAg) Then
                        where = _clause.JoinConditions(ColumnNames.TecnicaMedicao_gExpAg)
                    Else
                        where = new JoinCondition(ColumnNames.TecnicaMedicao_gExpAg, _GrupoExposicaoAgentesNoc.Parameters.TecnicaMedicao_gExpAg, "", WhereParameter.Operand.Equal, False, Nothing, "GrupoExposicaoAgentesNoc")
                        ' Added once, then reused.
                        _clause.AddJoinCondition(where)
                    End If
                                
                    Return where
                End Get
            End Property

            Public ReadOnly Property UtilizaEPC_gExpAg() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Looked up by the bare column name.
                    If _clause.JoinConditions.ContainsKey( ColumnNames.UtilizaEPC_gExpAg) Then
                        where = _clause.JoinConditions(ColumnNames.UtilizaEPC_gExpAg)
                    Else
                        where = new JoinCondition(ColumnNames.UtilizaEPC_gExpAg, _GrupoExposicaoAgentesNoc.Parameters.UtilizaEPC_gExpAg, "", WhereParameter.Operand.Equal, False, Nothing, "GrupoExposicaoAgentesNoc")
                        ' Added once, then reused.
                        _clause.AddJoinCondition(where)
                    End If
                                
                    Return where
                End Get
            End Property

            Public ReadOnly Property EficaciaEPC_gExpAg() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Looked up by the bare column name.
                    If _clause.JoinConditions.ContainsKey( ColumnNames.EficaciaEPC_gExpAg) Then
                        where = _clause.JoinConditions(ColumnNames.EficaciaEPC_gExpAg)
                    Else
                        where = new JoinCondition(ColumnNames.EficaciaEPC_gExpAg, _GrupoExposicaoAgentesNoc.Parameters.EficaciaEPC_gExpAg, "", WhereParameter.Operand.Equal, False, Nothing, "GrupoExposicaoAgentesNoc")
                        ' Added once, then reused.
                        _clause.AddJoinCondition(where)
                    End If
                                
                    Return where
                End Get
            End Property

            Public ReadOnly Property UtilizaEPI_gExpAg() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Looked up by the bare column name.
                    If _clause.JoinConditions.ContainsKey( ColumnNames.UtilizaEPI_gExpAg) Then
                        where = _clause.JoinConditions(ColumnNames.UtilizaEPI_gExpAg)
                    Else
                        where = new JoinCondition(ColumnNames.UtilizaEPI_gExpAg, _GrupoExposicaoAgentesNoc.Parameters.UtilizaEPI_gExpAg, "", WhereParameter.Operand.Equal, False, Nothing, "GrupoExposicaoAgentesNoc")
                        ' Added once, then reused.
                        _clause.AddJoinCondition(where)
                    End If
                                
                    Return where
                End Get
            End Property

            Public ReadOnly Property EficaciaEPI_gExpAg() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Looked up by the bare column name.
                    If _clause.JoinConditions.ContainsKey( ColumnNames.EficaciaEPI_gExpAg) Then
                        where = _clause.JoinConditions(ColumnNames.EficaciaEPI_gExpAg)
                    Else
                        where = new JoinCondition(ColumnNames.EficaciaEPI_gExpAg, _GrupoExposicaoAgentesNoc.Parameters.EficaciaEPI_gExpAg, "", WhereParameter.Operand.Equal, False, Nothing, "GrupoExposicaoAgentesNoc")
                        ' Added once, then reused.
                        _clause.AddJoinCondition(where)
                    End If
                                
                    Return where
                End Get
            End Property

            Public ReadOnly Property MedProtecao_gExpAg() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Looked up by the bare column name.
                    If _clause.JoinConditions.ContainsKey( ColumnNames.MedProtecao_gExpAg) Then
                        where = _clause.JoinConditions(ColumnNames.MedProtecao_gExpAg)
                    Else
                        where = new JoinCondition(ColumnNames.MedProtecao_gExpAg, _GrupoExposicaoAgentesNoc.Parameters.MedProtecao_gExpAg, "", WhereParameter.Operand.Equal, False, Nothing, "GrupoExposicaoAgentesNoc")
                        ' Added once, then reused.
                        _clause.AddJoinCondition(where)
                    End If
                                
                    Return where
                End Get
            End Property

            Public ReadOnly Property CondFuncionamento_gExpAg() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Looked up by the bare column name.
                    If _clause.JoinConditions.ContainsKey( ColumnNames.CondFuncionamento_gExpAg) Then
                        where = _clause.JoinConditions(ColumnNames.CondFuncionamento_gExpAg)
                    Else
                        where = new JoinCondition(ColumnNames.CondFuncionamento_gExpAg, _GrupoExposicaoAgentesNoc.Parameters.CondFuncionamento_gExpAg, "", WhereParameter.Operand.Equal, False, Nothing, "GrupoExposicaoAgentesNoc")
                        ' Added once, then reused.
                        _clause.AddJoinCondition(where)
                    End If
                                
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsoIninterrupto_gExpAg() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Looked up by the bare column name.
                    If _clause.JoinConditions.ContainsKey( ColumnNames.UsoIninterrupto_gExpAg) Then
                        where = _clause.JoinConditions(ColumnNames.UsoIninterrupto_gExpAg)
                    Else
                        where = new JoinCondition(ColumnNames.UsoIninterrupto_gExpAg, _GrupoExposicaoAgentesNoc.Parameters.UsoIninterrupto_gExpAg, "", WhereParameter.Operand.Equal, False, Nothing, "GrupoExposicaoAgentesNoc")
                        ' Added once, then reused.
                        _clause.AddJoinCondition(where)
                    End If
                                
                    Return where
                End Get
            End Property

            Public ReadOnly Property PrazoValidade_gExpAg() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Looked up by the bare column name.
                    If _clause.JoinConditions.ContainsKey( ColumnNames.PrazoValidade_gExpAg) Then
                        where = _clause.JoinConditions(ColumnNames.PrazoValidade_gExpAg)
                    Else
                        where = new JoinCondition(ColumnNames.PrazoValidade_gExpAg, _GrupoExposicaoAgentesNoc.Parameters.PrazoValidade_gExpAg, "", WhereParameter.Operand.Equal, False, Nothing, "GrupoExposicaoAgentesNoc")
                        ' Added once, then reused.
                        _clause.AddJoinCondition(where)
                    End If
                                
                    Return where
                End Get
            End Property

            Public ReadOnly Property PeriodicidadeTroca_gExpAg() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Looked up by the bare column name.
                    If _clause.JoinConditions.ContainsKey( ColumnNames.PeriodicidadeTroca_gExpAg) Then
                        where = _clause.JoinConditions(ColumnNames.PeriodicidadeTroca_gExpAg)
                    Else
                        where = new JoinCondition(ColumnNames.PeriodicidadeTroca_gExpAg, _GrupoExposicaoAgentesNoc.Parameters.PeriodicidadeTroca_gExpAg, "", WhereParameter.Operand.Equal, False, Nothing, "GrupoExposicaoAgentesNoc")
                        ' Added once, then reused.
                        _clause.AddJoinCondition(where)
                    End If
                                
                    Return where
                End Get
            End Property

            Public ReadOnly Property Higienizacao_gExpAg() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Looked up by the bare column name.
                    If _clause.JoinConditions.ContainsKey( ColumnNames.Higienizacao_gExpAg) Then
                        where = _clause.JoinConditions(ColumnNames.Higienizacao_gExpAg)
                    Else
                        where = new JoinCondition(ColumnNames.Higienizacao_gExpAg, _GrupoExposicaoAgentesNoc.Parameters.Higienizacao_gExpAg, "", WhereParameter.Operand.Equal, False, Nothing, "GrupoExposicaoAgentesNoc")
                        ' Added once, then reused.
                        _clause.AddJoinCondition(where)
                    End If
                                
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_gExpAg() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Looked up by the bare column name.
                    If _clause.JoinConditions.ContainsKey( ColumnNames.UsrAlt_gExpAg) Then
                        where = _clause.JoinConditions(ColumnNames.UsrAlt_gExpAg)
                    Else
                        where = new JoinCondition(ColumnNames.UsrAlt_gExpAg, _GrupoExposicaoAgentesNoc.Parameters.UsrAlt_gExpAg, "", WhereParameter.Operand.Equal, False, Nothing, "GrupoExposicaoAgentesNoc")
                        ' Added once, then reused.
                        _clause.AddJoinCondition(where)
                    End If
                                
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_gExpAg() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Looked up by the bare column name.
                    If _clause.JoinConditions.ContainsKey( ColumnNames.DataAlt_gExpAg) Then
                        where = _clause.JoinConditions(ColumnNames.DataAlt_gExpAg)
                    Else
                        where = new JoinCondition(ColumnNames.DataAlt_gExpAg, _GrupoExposicaoAgentesNoc.Parameters.DataAlt_gExpAg, "", WhereParameter.Operand.Equal, False, Nothing, "GrupoExposicaoAgentesNoc")
                        ' Added once, then reused.
                        _clause.AddJoinCondition(where)
                    End If
                                
                    Return where
                End Get
            End Property


            Private _clause as JoinParameter
        End Class
    #end region

        ''' <summary>
        ''' The column is added to the joined table's result columns. ClearResultColumn below
        ''' empties that list.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' The name is passed through as given. The JoinParameter keeps the list.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            ' Empties the result columns held by the JoinParameter, which other JoinClause
            ' wrappers on the same join also see.
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Removes every condition of this join, including those added through
        ''' AddJoinCondition.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' Clearing the dictionary first means the next read of any column property builds a
            ' fresh condition.
            _joinparameter.JoinConditions.Clear()
            ' The 21 caches are cleared so that none keeps returning a condition that is no longer
            ' in the dictionary.
            _NumGExp_gExpAg_J = Nothing
            _CodAgenteNoc_gExpAg_J = Nothing
            _TipoAgenteNoc_gExpAg_J = Nothing
            _DescrAgenteNoc_gExpAg_J = Nothing
            _TipoAvaliacao_gExpAg_J = Nothing
            _IntConcDose_gExpAg_J = Nothing
            _LimiteTolerancia_gExpAg_J = Nothing
            _UnidadeMedida_gExpAg_J = Nothing
            _TecnicaMedicao_gExpAg_J = Nothing
            _UtilizaEPC_gExpAg_J = Nothing
            _EficaciaEPC_gExpAg_J = Nothing
            _UtilizaEPI_gExpAg_J = Nothing
            _EficaciaEPI_gExpAg_J = Nothing
            _MedProtecao_gExpAg_J = Nothing
            _CondFuncionamento_gExpAg_J = Nothing
            _UsoIninterrupto_gExpAg_J = Nothing
            _PrazoValidade_gExpAg_J = Nothing
            _PeriodicidadeTroca_gExpAg_J = Nothing
            _Higienizacao_gExpAg_J = Nothing
            _UsrAlt_gExpAg_J = Nothing
            _DataAlt_gExpAg_J = Nothing
        End SUb
    
        ''' <summary>
        ''' Adds a condition on a column of another joined table, or on an unqualified column
        ''' when FromJoinClause is Nothing. An existing condition under the same key is returned
        ''' instead of a second one being added.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim where As JoinCondition
            Dim strParam As String
            ' With no source clause, the key is the bare column name: "@NumGExp_gExpAg"
            ' becomes "NumGExp_gExpAg". With a source joined as "g" it becomes
            ' "[g].[NumGExp_gExpAg]", so the same column joined from two aliases gives two
            ' separate conditions.
            If FromJoinClause Is Nothing Then
                ' Without a source clause, only the "@" is stripped: "@CodAgenteNoc_gExpAg" gives
                ' "CodAgenteNoc_gExpAg", the same key the tear-off properties use.
                strParam = ColumnParameter.Name.Replace("@","")
            Else
                ' The source's JoinedAlias qualifies the column, so this key never collides with a
                ' bare-name key from the tear-offs.
                strParam = "["+FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
            End If
                                
            ' A condition already under this key wins, and the Operand passed now is not applied
            ' to it.
            If _joinparameter.JoinConditions.ContainsKey( strParam ) Then
                where = _joinparameter.JoinConditions(strParam)
            Else
                ' Created with Nothing as the last argument, where the tear-offs pass the table
                ' name.
                where = New JoinCondition( strParam, ColumnParameter, "", Operand, False, Nothing, Nothing )
                ' Stored under strParam, so a later call with the same alias and column returns
                ' this object.
                _joinparameter.AddJoinCondition( where )
            End If
                                
            Return where
        End Function

        ''' <summary>
        ''' The first read goes through TearOff, which reuses any condition already held for
        ''' this column. The result is kept for later reads on this JoinClause instance.
        ''' </summary>
        Public ReadOnly Property NumGExp_gExpAg() As JoinCondition
            Get
                ' The first read goes to TearOff, which reuses a condition already in the
                ' JoinParameter.
                If _NumGExp_gExpAg_J Is Nothing Then
                    ' Caches the condition for this JoinClause instance only.
                    _NumGExp_gExpAg_J = TearOff.NumGExp_gExpAg
                End If
                Return _NumGExp_gExpAg_J
            End Get
        End Property

        Public ReadOnly Property CodAgenteNoc_gExpAg() As JoinCondition
            Get
                If _CodAgenteNoc_gExpAg_J Is Nothing Then
                    ' Cached after the first read on this instance.
                    _CodAgenteNoc_gExpAg_J = TearOff.CodAgenteNoc_gExpAg
                End If
                Return _CodAgenteNoc_gExpAg_J
            End Get
        End Property

        Public ReadOnly Property TipoAgenteNoc_gExpAg() As JoinCondition
            Get
                If _TipoAgenteNoc_gExpAg_J Is Nothing Then
                    ' Cached after the first read on this instance.
                    _TipoAgenteNoc_gExpAg_J = TearOff.TipoAgenteNoc_gExpAg
                End If
                Return _TipoAgenteNoc_gExpAg_J
            End Get
        End Property

        Public ReadOnly Property DescrAgenteNoc_gExpAg() As JoinCondition
            Get
                If _DescrAgenteNoc_gExpAg_J Is Nothing Then
                    ' Cached after the first read on this instance.
                    _DescrAgenteNoc_gExpAg_J = TearOff.DescrAgenteNoc_gExpAg
                End If
                Return _DescrAgenteNoc_gExpAg_J
            End Get
        End Property

        Public ReadOnly Property TipoAvaliacao_gExpAg() As JoinCondition
            Get
                If _TipoAvaliacao_gExpAg_J Is Nothing Then
                    ' Cached after the first read on this instance.
                    _TipoAvaliacao_gExpAg_J = TearOff.TipoAvaliacao_gExpAg
                End If
                Return _TipoAvaliacao_gExpAg_J
            End Get
        End Property

        Public ReadOnly Property IntConcDose_gExpAg() As JoinCondition
            Get
                If _IntConcDose_gExpAg_J Is Nothing Then
                    ' Cached after the first read on this instance.
                    _IntConcDose_gExpAg_J = TearOff.IntConcDose_gExpAg
                End If
                Return _IntConcDose_gExpAg_J
            End Get
        End Property

        Public ReadOnly Property LimiteTolerancia_gExpAg() As JoinCondition
            Get
                If _LimiteTolerancia_gExpAg_J Is Nothing Then
                    ' Cached after the first read on this instance.
                    _LimiteTolerancia_gExpAg_J = TearOff.LimiteTolerancia_gExpAg
                End If
                Return _LimiteTolerancia_gExpAg_J
            End Get
        End Property

        Public ReadOnly Property UnidadeMedida_gExpAg() As JoinCondition
            Get
                If _UnidadeMedida_gExpAg_J Is Nothing Then
                    ' Cached after the first read on this instance.
                    _UnidadeMedida_gExpAg_J = TearOff.UnidadeMedida_gExpAg
                End If
                Return _UnidadeMedida_gExpAg_J
            End Get
        End Property

        Public ReadOnly Property TecnicaMedicao_gExpAg() As JoinCondition
            Get
                If _TecnicaMedicao_gExpAg_J Is Nothing Then
                    ' Cached after the first read on this instance.
                    _TecnicaMedicao_gExpAg_J = TearOff.TecnicaMedicao_gExpAg
                End If
                Return _TecnicaMedicao_gExpAg_J
            End Get
        End Property

        Public ReadOnly Property UtilizaEPC_gExpAg() As JoinCondition
            Get
                If _UtilizaEPC_gExpAg_J Is Nothing Then
                    ' Cached after the first read on this instance.
                    _UtilizaEPC_gExpAg_J = TearOff.UtilizaEPC_gExpAg
                End If
                Return _UtilizaEPC_gExpAg_J
            End Get
        End Property

        Public ReadOnly Property EficaciaEPC_gExpAg() As JoinCondition
            Get
                If _EficaciaEPC_gExpAg_J Is Nothing Then
                    ' Cached after the first read on this instance.
                    _EficaciaEPC_gExpAg_J = TearOff.EficaciaEPC_gExpAg
                End If
                Return _EficaciaEPC_gExpAg_J
            End Get
        End Property

        Public ReadOnly Property UtilizaEPI_gExpAg() As JoinCondition
            Get
                If _UtilizaEPI_gExpAg_J Is Nothing Then
                    ' Cached after the first read on this instance.
                    _UtilizaEPI_gExpAg_J = TearOff.UtilizaEPI_gExpAg
                End If
                Return _UtilizaEPI_gExpAg_J
            End Get
        End Property

        Public ReadOnly Property EficaciaEPI_gExpAg() As JoinCondition
            Get
                If _EficaciaEPI_gExpAg_J Is Nothing Then
                    ' Cached after the first read on this instance.
                    _EficaciaEPI_gExpAg_J = TearOff.EficaciaEPI_gExpAg
                End If
                Return _EficaciaEPI_gExpAg_J
            End Get
        End Property

        Public ReadOnly Property MedProtecao_gExpAg() As JoinCondition
            Get
                If _MedProtecao_gExpAg_J Is Nothing Then
                    ' Cached after the first read on this instance.
                    _MedProtecao_gExpAg_J = TearOff.MedProtecao_gExpAg
                End If
                Return _MedProtecao_gExpAg_J
            End Get
        End Property

        Public ReadOnly Property CondFuncionamento_gExpAg() As JoinCondition
            Get
                If _CondFuncionamento_gExpAg_J Is Nothing Then
                    ' Cached after the first read on this instance.
                    _CondFuncionamento_gExpAg_J = TearOff.CondFuncionamento_gExpAg
                End If
                Return _CondFuncionamento_gExpAg_J
            End Get
        End Property

        Public ReadOnly Property UsoIninterrupto_gExpAg() As JoinCondition
            Get
                If _UsoIninterrupto_gExpAg_J Is Nothing Then
                    ' Cached after the first read on this instance.
                    _UsoIninterrupto_gExpAg_J = TearOff.UsoIninterrupto_gExpAg
                End If
                Return _UsoIninterrupto_gExpAg_J
            End Get
        End Property

        Public ReadOnly Property PrazoValidade_gExpAg() As JoinCondition
            Get
                If _PrazoValidade_gExpAg_J Is Nothing Then
                    ' Cached after the first read on this instance.
                    _PrazoValidade_gExpAg_J = TearOff.PrazoValidade_gExpAg
                End If
                Return _PrazoValidade_gExpAg_J
            End Get
        End Property

        Public ReadOnly Property PeriodicidadeTroca_gExpAg() As JoinCondition
            Get
                If _PeriodicidadeTroca_gExpAg_J Is Nothing Then
                    ' Cached after the first read on this instance.
                    _PeriodicidadeTroca_gExpAg_J = TearOff.PeriodicidadeTroca_gExpAg
                End If
                Return _PeriodicidadeTroca_gExpAg_J
            End Get
        End Property

        Public ReadOnly Property Higienizacao_gExpAg() As JoinCondition
            Get
                If _Higienizacao_gExpAg_J Is Nothing Then
                    ' Cached after the first read on this instance.
                    _Higienizacao_gExpAg_J = TearOff.Higienizacao_gExpAg
                End If
                Return _Higienizacao_gExpAg_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_gExpAg() As JoinCondition
            Get
                If _UsrAlt_gExpAg_J Is Nothing Then
                    ' Cached after the first read on this instance.
                    _UsrAlt_gExpAg_J = TearOff.UsrAlt_gExpAg
                End If
                Return _UsrAlt_gExpAg_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_gExpAg() As JoinCondition
            Get
                If _DataAlt_gExpAg_J Is Nothing Then
                    ' Cached after the first read on this instance.
                    _DataAlt_gExpAg_J = TearOff.DataAlt_gExpAg
                End If
                Return _DataAlt_gExpAg_J
            End Get
        End Property


        ''' <summary>
        ''' Per-instance cache. ClearJoinConditions resets it together with the dictionary.
        ''' </summary>
        Private _NumGExp_gExpAg_J As JoinCondition = Nothing
        Private _CodAgenteNoc_gExpAg_J As JoinCondition = Nothing
        Private _TipoAgenteNoc_gExpAg_J As JoinCondition = Nothing
        Private _DescrAgenteNoc_gExpAg_J As JoinCondition = Nothing
        Private _TipoAvaliacao_gExpAg_J As JoinCondition = Nothing
        Private _IntConcDose_gExpAg_J As JoinCondition = Nothing
        Private _LimiteTolerancia_gExpAg_J As JoinCondition = Nothing
        Private _UnidadeMedida_gExpAg_J As JoinCondition = Nothing
        Private _TecnicaMedicao_gExpAg_J As JoinCondition = Nothing
        Private _UtilizaEPC_gExpAg_J As JoinCondition = Nothing
        Private _EficaciaEPC_gExpAg_J As JoinCondition = Nothing
        Private _UtilizaEPI_gExpAg_J As JoinCondition = Nothing
        Private _EficaciaEPI_gExpAg_J As JoinCondition = Nothing
        Private _MedProtecao_gExpAg_J As JoinCondition = Nothing
        Private _CondFuncionamento_gExpAg_J As JoinCondition = Nothing
        Private _UsoIninterrupto_gExpAg_J As JoinCondition = Nothing
        Private _PrazoValidade_gExpAg_J As JoinCondition = Nothing
        Private _PeriodicidadeTroca_gExpAg_J As JoinCondition = Nothing
        Private _Higienizacao_gExpAg_J As JoinCondition = Nothing
        Private _UsrAlt_gExpAg_J As JoinCondition = Nothing
        Private _DataAlt_gExpAg_J As JoinCondition = Nothing

        ''' <summary>
        ''' The shared join data. Every JoinClause built by JoinsProxy for the same alias wraps the
        ''' same kind of stored entry.
        ''' </summary>
        Private _joinparameter as JoinParameter
        ''' <summary>
        ''' Created on the first read of TearOff. ClearJoinConditions leaves it in place.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter

    End Class

    ''' <summary>
    ''' Join list registered with the entity's query and indexed by the joined alias.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Shadows replaces the base default indexer for calls made through JoinsProxy. An
        ''' unknown alias returns Nothing instead of throwing, so callers must check the result.
        ''' Each read wraps the stored JoinParameter in a new JoinClause.
        ''' </summary>
        Public Shadows Default ReadOnly Property Item( ByVal JoinedAlias As String ) As JoinClause
            Get                            
                ' Contains is checked first, so the base indexer is only reached for an alias that
                ' is present.
                If MyBase.Contains( JoinedAlias ) Then
                    ' A new wrapper on each read, so its _J caches start empty. The conditions
                    ' themselves persist in the stored JoinParameter.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                else
                    ' An unknown alias gives Nothing, so reading a column property on the result
                    ' throws NullReferenceException.
                    Return Nothing
                End If
            End Get
        End Property

    End Class
#End Region

#End Region

End Class
