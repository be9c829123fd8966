' Maps the Cotacao table, keyed by Empresa_cot and Num_cot, onto an entity built on
' SqlClientEntity. Typed and string properties read and write the current row. CotacaoInfo objects
' are copied in by AddNew and out by GetInfoData. Where, Aggregate and Joins hand out builder
' objects that register conditions with the base Query, and each builder caches one object per
' column until its reset or clear method runs. Parameters creates a fresh ADO parameter per
' column: CreateParameters appends all 18 in one order for the insert and update commands, while
' the delete and the key load use only the two key parameters. The ColumnNames constants, the
' CotacaoColumnNames properties and the parameter names must all spell the same column names,
' because every path looks columns up by text.
#Region "Custom Imports"
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU
Imports Talledex.UAU.DAL.DynamicQuery
#End Region

''' <summary>
''' Base entity for the Cotacao table. It holds the column access, the query helpers and the
''' insert, update and delete commands, and a concrete subclass is required.
''' </summary>
Public MustInherit Class _Cotacao
    Inherits SqlClientEntity

#Region "Constructor Methods"

    ''' <summary>
    ''' QuerySource is set before anything else runs. Every SQL statement and every where
    ''' registration in this class uses it as the table name.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "Cotacao"
    End Sub

    ''' <summary>
    ''' A parameterless call does only what the base AddNew does. The overload that takes a
    ''' CotacaoInfo calls MyBase.AddNew directly and never passes through here, so code added to
    ''' this override would not run for that path.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub

    ''' <summary>
    ''' Loads every row of the table with no parameters, which is why the parameter list is
    ''' Nothing.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim listaParametros As System.Collections.Specialized.ListDictionary = Nothing


        ' The table name goes in without the square brackets that LoadByPrimaryKey and the
        ' commands use. The result is whatever the base LoadFromSql returns, passed through
        ' unchanged.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, listaParametros, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Loads at most the one row whose two key columns match. The argument types Int16 and
    ''' Int32 match the SmallInt and Int parameter types.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_cot As Int16, ByVal Num_cot As Int32) As Boolean
        ' ListDictionary keeps items in the order they are added, which keeps the key values in
        ' the same order as the key columns.
        Dim listaParametros As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()
        ' Still empty when the SELECT text is built two steps below. It is filled only by the
        ' GetWherePrimaryKey call.
        Dim strPKWhere As String = ""


        ' The dictionary keys are fresh ADO Parameter objects, because each Parameters property
        ' creates a new one on every read. The values are the method arguments: the SmallInt
        ' parameter takes the Int16 argument and the Int parameter takes the Int32 one.
        listaParametros.Add(_Cotacao.Parameters.Empresa_cot, Empresa_cot)
        listaParametros.Add(_Cotacao.Parameters.Num_cot, Num_cot)


        ' The parameter declarations go first so the SELECT that follows can refer to the key
        ' parameters.
        Dim fullSql As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
        ' strPKWhere is still empty here, so this text ends with "WHERE " and no condition.
        ' The key condition is appended in the LoadFromSql call below, after
        ' GetWherePrimaryKey has filled strPKWhere. Moving the assignment above this line
        ' without dropping the later append would put the key condition into the SQL twice.
        fullSql = fullSql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strPKWhere

        ' Filled from the base class after the SELECT text already exists. Its text is joined onto
        ' fullSql only inside the return statement.
        strPKWhere = GetWherePrimaryKey()

        ' The final SQL is the parameter declarations, then the SELECT, then the key
        ' condition. listaParametros holds Empresa_cot before Num_cot, the same order
        ' GetPrimaryKeyFields reports, so the values line up with the key columns.
        Return MyBase.LoadFromSql(fullSql & strPKWhere, listaParametros, CommandTypeEnum.adCmdText)

    End Function

#End Region

#Region "ColumnNames"

    ''' <summary>
    ''' Backing field for ColumnNamesCOM. It stays Nothing until the first call and then keeps one
    ''' CotacaoColumnNames instance for the life of this entity.
    ''' </summary>
    Private [my] As CotacaoColumnNames

    ''' <summary>
    ''' COM clients cannot reach the Const members of ColumnNames, which are shared and marked
    ''' ComVisible(False). This instance exposes the same names as instance properties and is
    ''' created on first call, then reused.
    ''' </summary>
    Public Function ColumnNamesCOM() As CotacaoColumnNames
        If ([my] Is Nothing) Then
            [my] = New CotacaoColumnNames
        End If
        Return [my]
    End Function

    ''' <summary>
    ''' These constants must match the table's column names exactly. They are used as field
    ''' keys, null checks and where, aggregate and join keys throughout this class.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames
        ''' <summary>
        ''' The two key columns are listed first. GetPrimaryKeyFields, CreateParameters and the key
        ''' load all put Empresa_cot before Num_cot in the same way.
        ''' </summary>
        Public Const Empresa_cot As String = "Empresa_cot"
        Public Const Num_cot As String = "Num_cot"
        Public Const Data_cot As String = "Data_cot"
        Public Const Cotador_cot As String = "Cotador_cot"
        ''' <summary>
        ''' Status_cot is read and written as a Byte and sent as TinyInt. So are the other
        ''' single-byte columns: Tipo_cot, Anexos_cot, CasaDecQtde_Cot, CasaDecPreco_Cot and
        ''' TipoPrecoMeta_cot.
        ''' </summary>
        Public Const Status_cot As String = "Status_cot"
        Public Const Obs_cot As String = "Obs_cot"
        Public Const Tipo_cot As String = "Tipo_cot"
        Public Const Anexos_cot As String = "Anexos_cot"
        Public Const Descricao_cot As String = "Descricao_cot"
        Public Const HistLanc_cot As String = "HistLanc_cot"
        Public Const CategMovFin_cot As String = "CategMovFin_cot"
        Public Const NumCotG_cot As String = "NumCotG_cot"
        ''' <summary>
        ''' CasaDecQtde_Cot and CasaDecPreco_Cot end in _Cot with a capital C, unlike the rest. The
        ''' same spelling is repeated in MyFields, the Parameters names and CotacaoColumnNames, and
        ''' every copy has to match the column exactly.
        ''' </summary>
        Public Const CasaDecQtde_Cot As String = "CasaDecQtde_Cot"
        Public Const CasaDecPreco_Cot As String = "CasaDecPreco_Cot"
        Public Const HistLancPago_cot As String = "HistLancPago_cot"
        Public Const EmailResposta_cot As String = "EmailResposta_cot"
        Public Const TipoPrecoMeta_cot As String = "TipoPrecoMeta_cot"
        ''' <summary>
        ''' Last of the 18 columns. The insert column list ends with it because CreateParameters
        ''' appends it last.
        ''' </summary>
        Public Const UsrCad_cot As String = "UsrCad_cot"
    End Class

#End Region

#Region "Properties"

    ''' <summary>
    ''' Holds one Field per column for this instance. Every typed property passes its slot to
    ''' GetField together with the column name.
    ''' </summary>
    Private fields As New MyFields()

    ''' <summary>
    ''' Plain holder with one Field property per column. It does no lookup or validation itself.
    ''' </summary>
    Private Class MyFields
        ''' <summary>
        ''' Every slot starts as Nothing, and MyFields never fills them itself. Each typed property
        ''' passes its slot to the base GetField together with the column name, and what happens to
        ''' the slot after that is decided in the base class.
        ''' </summary>
        Private _Empresa_cot As Field
        Private _Num_cot As Field
        Private _Data_cot As Field
        Private _Cotador_cot As Field
        Private _Status_cot As Field
        Private _Obs_cot As Field
        Private _Tipo_cot As Field
        Private _Anexos_cot As Field
        Private _Descricao_cot As Field
        Private _HistLanc_cot As Field
        Private _CategMovFin_cot As Field
        Private _NumCotG_cot As Field
        Private _CasaDecQtde_Cot As Field
        Private _CasaDecPreco_Cot As Field
        Private _HistLancPago_cot As Field
        Private _EmailResposta_cot As Field
        Private _TipoPrecoMeta_cot As Field
        Private _UsrCad_cot As Field

        ''' <summary>
        ''' Pass-through property with no logic. The other 17 properties below follow the same
        ''' get-and-set pattern on their own backing slot.
        ''' </summary>
        Public Property Empresa_cot() As Field
            Get
                Return _Empresa_cot
            End Get
            Set(ByVal Value As Field)
                _Empresa_cot = Value
            End Set
        End Property

        Public Property Num_cot() As Field
            Get
                Return _Num_cot
            End Get
            Set(ByVal Value As Field)
                _Num_cot = Value
            End Set
        End Property

        Public Property Data_cot() As Field
            Get
                Return _Data_cot
            End Get
            Set(ByVal Value As Field)
                _Data_cot = Value
            End Set
        End Property

        Public Property Cotador_cot() As Field
            Get
                Return _Cotador_cot
            End Get
            Set(ByVal Value As Field)
                _Cotador_cot = Value
            End Set
        End Property

        Public Property Status_cot() As Field
            Get
                Return _Status_cot
            End Get
            Set(ByVal Value As Field)
                _Status_cot = Value
            End Set
        End Property

        Public Property Obs_cot() As Field
            Get
                Return _Obs_cot
            End Get
            Set(ByVal Value As Field)
                _Obs_cot = Value
            End Set
        End Property

        Public Property Tipo_cot() As Field
            Get
                Return _Tipo_cot
            End Get
            Set(ByVal Value As Field)
                _Tipo_cot = Value
            End Set
        End Property

        Public Property Anexos_cot() As Field
            Get
                Return _Anexos_cot
            End Get
            Set(ByVal Value As Field)
                _Anexos_cot = Value
            End Set
        End Property

        Public Property Descricao_cot() As Field
            Get
                Return _Descricao_cot
            End Get
            Set(ByVal Value As Field)
                _Descricao_cot = Value
            End Set
        End Property

        Public Property HistLanc_cot() As Field
            Get
                Return _HistLanc_cot
            End Get
            Set(ByVal Value As Field)
                _HistLanc_cot = Value
            End Set
        End Property

        Public Property CategMovFin_cot() As Field
            Get
                Return _CategMovFin_cot
            End Get
            Set(ByVal Value As Field)
                _CategMovFin_cot = Value
            End Set
        End Property

        Public Property NumCotG_cot() As Field
            Get
                Return _NumCotG_cot
            End Get
            Set(ByVal Value As Field)
                _NumCotG_cot = Value
            End Set
        End Property

        Public Property CasaDecQtde_Cot() As Field
            Get
                Return _CasaDecQtde_Cot
            End Get
            Set(ByVal Value As Field)
                _CasaDecQtde_Cot = Value
            End Set
        End Property

        Public Property CasaDecPreco_Cot() As Field
            Get
                Return _CasaDecPreco_Cot
            End Get
            Set(ByVal Value As Field)
                _CasaDecPreco_Cot = Value
            End Set
        End Property

        Public Property HistLancPago_cot() As Field
            Get
                Return _HistLancPago_cot
            End Get
            Set(ByVal Value As Field)
                _HistLancPago_cot = Value
            End Set
        End Property

        Public Property EmailResposta_cot() As Field
            Get
                Return _EmailResposta_cot
            End Get
            Set(ByVal Value As Field)
                _EmailResposta_cot = Value
            End Set
        End Property

        Public Property TipoPrecoMeta_cot() As Field
            Get
                Return _TipoPrecoMeta_cot
            End Get
            Set(ByVal Value As Field)
                _TipoPrecoMeta_cot = Value
            End Set
        End Property

        Public Property UsrCad_cot() As Field
            Get
                Return _UsrCad_cot
            End Get
            Set(ByVal Value As Field)
                _UsrCad_cot = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The typed properties read and write the current row through the base helpers. fields
    ''' keeps the Field for each column, and the column name passed along with it must match the
    ''' name in ColumnNames.
    ''' </summary>
    Public Overridable Property Empresa_cot() As Int16
        Get
            ' Reads the current row through the base short helper, which pairs with the Int16 type
            ' and the SmallInt parameter. A caller that may meet NULL can test IsColumnNull first,
            ' or use s_Empresa_cot, which returns an empty string for NULL.
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_cot, ColumnNames.Empresa_cot))
        End Get
        Set(ByVal Value As Int16)
            ' AddNew writes the info object's key into this setter without a null check, and
            ' GetInfoData reads it back the same way. Changing it on a loaded row changes the key
            ' that row carries.
            MyBase.SetShort(MyBase.GetField(fields.Empresa_cot, ColumnNames.Empresa_cot), Value)
        End Set
    End Property

    ''' <summary>
    ''' Second key column, a 32-bit integer sent as an Int parameter. Like Empresa_cot, AddNew and
    ''' GetInfoData copy it without a null check.
    ''' </summary>
    Public Overridable Property Num_cot() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_cot, ColumnNames.Num_cot))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.Num_cot, ColumnNames.Num_cot), Value)
        End Set
    End Property

    ''' <summary>
    ''' Date and time of the row, sent as a DateTime parameter. AddNew and GetInfoData both check it
    ''' for NULL before copying, so a NULL date stays NULL on both sides.
    ''' </summary>
    Public Overridable Property Data_cot() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.Data_cot, ColumnNames.Data_cot))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.Data_cot, ColumnNames.Data_cot), Value)
        End Set
    End Property

    ''' <summary>
    ''' Text sent through a varchar parameter of size 8, the same size as UsrCad_cot. Null-checked
    ''' on both copies, in AddNew and in GetInfoData.
    ''' </summary>
    Public Overridable Property Cotador_cot() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Cotador_cot, ColumnNames.Cotador_cot))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Cotador_cot, ColumnNames.Cotador_cot), Value)
        End Set
    End Property

    ''' <summary>
    ''' Single byte, 0 to 255, sent as TinyInt. Null-checked in AddNew and GetInfoData.
    ''' </summary>
    Public Overridable Property Status_cot() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Status_cot, ColumnNames.Status_cot))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Status_cot, ColumnNames.Status_cot), Value)
        End Set
    End Property

    ''' <summary>
    ''' Long text sent as an NText parameter. It is null-checked in AddNew and GetInfoData, so a
    ''' NULL here leaves the matching member of the returned info object unset.
    ''' </summary>
    Public Overridable Property Obs_cot() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obs_cot, ColumnNames.Obs_cot))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obs_cot, ColumnNames.Obs_cot), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte sent as TinyInt, null-checked on both copies like Status_cot.
    ''' </summary>
    Public Overridable Property Tipo_cot() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Tipo_cot, ColumnNames.Tipo_cot))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Tipo_cot, ColumnNames.Tipo_cot), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte sent as TinyInt, null-checked on both copies like Tipo_cot.
    ''' </summary>
    Public Overridable Property Anexos_cot() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Anexos_cot, ColumnNames.Anexos_cot))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Anexos_cot, ColumnNames.Anexos_cot), Value)
        End Set
    End Property

    ''' <summary>
    ''' Text of up to 100 characters, sent as varchar. Null-checked on both copies.
    ''' </summary>
    Public Overridable Property Descricao_cot() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Descricao_cot, ColumnNames.Descricao_cot))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Descricao_cot, ColumnNames.Descricao_cot), Value)
        End Set
    End Property

    ''' <summary>
    ''' Text sent as varchar 500, the same size as HistLancPago_cot. Null-checked on both copies.
    ''' </summary>
    Public Overridable Property HistLanc_cot() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.HistLanc_cot, ColumnNames.HistLanc_cot))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.HistLanc_cot, ColumnNames.HistLanc_cot), Value)
        End Set
    End Property

    ''' <summary>
    ''' Text sent as varchar 5, the shortest text parameter in this class. Null-checked on both
    ''' copies.
    ''' </summary>
    Public Overridable Property CategMovFin_cot() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CategMovFin_cot, ColumnNames.CategMovFin_cot))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CategMovFin_cot, ColumnNames.CategMovFin_cot), Value)
        End Set
    End Property

    ''' <summary>
    ''' A 32-bit integer sent as Int, like Num_cot, but not part of the key. Its where, aggregate
    ''' and join entries are separate from those of Num_cot. Null-checked on both copies.
    ''' </summary>
    Public Overridable Property NumCotG_cot() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCotG_cot, ColumnNames.NumCotG_cot))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumCotG_cot, ColumnNames.NumCotG_cot), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte sent as TinyInt. AddNew and GetInfoData copy this column without a null check, so it
    ''' always receives a value from the info object and is always read on the way out.
    ''' </summary>
    Public Overridable Property CasaDecQtde_Cot() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.CasaDecQtde_Cot, ColumnNames.CasaDecQtde_Cot))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.CasaDecQtde_Cot, ColumnNames.CasaDecQtde_Cot), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte sent as TinyInt. Like CasaDecQtde_Cot, it is copied without a null check in both
    ''' directions.
    ''' </summary>
    Public Overridable Property CasaDecPreco_Cot() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.CasaDecPreco_Cot, ColumnNames.CasaDecPreco_Cot))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.CasaDecPreco_Cot, ColumnNames.CasaDecPreco_Cot), Value)
        End Set
    End Property

    ''' <summary>
    ''' Text sent as varchar 500. Null-checked on both copies, unlike the numeric columns around it.
    ''' </summary>
    Public Overridable Property HistLancPago_cot() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.HistLancPago_cot, ColumnNames.HistLancPago_cot))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.HistLancPago_cot, ColumnNames.HistLancPago_cot), Value)
        End Set
    End Property

    ''' <summary>
    ''' Text sent as varchar 200. Null-checked on both copies.
    ''' </summary>
    Public Overridable Property EmailResposta_cot() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.EmailResposta_cot, ColumnNames.EmailResposta_cot))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.EmailResposta_cot, ColumnNames.EmailResposta_cot), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte sent as TinyInt. AddNew and GetInfoData copy it without a null check, like the two
    ''' decimal-place columns.
    ''' </summary>
    Public Overridable Property TipoPrecoMeta_cot() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoPrecoMeta_cot, ColumnNames.TipoPrecoMeta_cot))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoPrecoMeta_cot, ColumnNames.TipoPrecoMeta_cot), Value)
        End Set
    End Property

    ''' <summary>
    ''' Text sent as varchar 8, the last column in every list. Null-checked on both copies.
    ''' </summary>
    Public Overridable Property UsrCad_cot() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_cot, ColumnNames.UsrCad_cot))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_cot, ColumnNames.UsrCad_cot), Value)
        End Set
    End Property


    ''' <summary>
    ''' The string-typed properties map NULL to an empty string when read, and an empty string
    ''' to NULL when written. Through these setters an empty string can never be stored, only
    ''' NULL. Any other text is converted by the matching SetXAsString and then assigned through
    ''' the typed property.
    ''' </summary>
    Public Overridable Property s_Empresa_cot() As String
        Get
            ' IsColumnNull is checked before GetField is touched, so a NULL column never reaches
            ' the short helper in this getter.
            If Me.IsColumnNull(ColumnNames.Empresa_cot) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_cot, ColumnNames.Empresa_cot))
            End If
        End Get
        Set(ByVal Value As String)
            ' In Visual Basic the = operator treats Nothing as an empty string. Assigning Nothing
            ' to this property therefore also stores NULL instead of reaching the parse branch.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_cot)
            Else
                ' Parsing the text is left to the base SetShortAsString, and this setter does no
                ' checking of its own. The parsed value then goes through the typed Empresa_cot
                ' setter.
                Me.Empresa_cot = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Num_cot() As String
        Get
            ' Same NULL-to-empty mapping as s_Empresa_cot, with the integer helpers in place of
            ' the short ones.
            If Me.IsColumnNull(ColumnNames.Num_cot) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_cot, ColumnNames.Num_cot))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Num_cot)
            Else
                ' The base helper turns the text into an Int32, which is assigned through Num_cot,
                ' the second key column.
                Me.Num_cot = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Data_cot() As String
        Get
            ' Dates follow the same mapping. The text read back comes from GetDateTimeAsString, so
            ' its format is set by that base helper.
            If Me.IsColumnNull(ColumnNames.Data_cot) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Data_cot, ColumnNames.Data_cot))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Data_cot)
            Else
                ' SetDateTimeAsString turns the text into a DateTime for the typed setter. Which
                ' texts it accepts is decided in the base class.
                Me.Data_cot = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For the text columns this means a written "" becomes NULL, not an empty string.
    ''' </summary>
    Public Overridable Property s_Cotador_cot() As String
        Get
            If Me.IsColumnNull(ColumnNames.Cotador_cot) Then
                Return String.Empty
            Else
                ' Text columns still go through the base string helpers in both directions,
                ' keeping the same shape as the numeric columns.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Cotador_cot, ColumnNames.Cotador_cot))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Cotador_cot)
            Else
                ' Any non-empty text takes this branch, including a string of spaces. Only an
                ' exact empty string or Nothing becomes NULL.
                Me.Cotador_cot = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Status_cot() As String
        Get
            If Me.IsColumnNull(ColumnNames.Status_cot) Then
                Return String.Empty
            Else
                ' Byte columns use the byte helpers. The value written must fit 0 to 255 once the
                ' base helper has converted it, because the typed setter takes a Byte.
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Status_cot, ColumnNames.Status_cot))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Status_cot)
            Else
                Me.Status_cot = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Obs_cot() As String
        Get
            If Me.IsColumnNull(ColumnNames.Obs_cot) Then
                Return String.Empty
            Else
                ' Obs_cot can hold long text, but the empty-string rule still turns "" into NULL.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obs_cot, ColumnNames.Obs_cot))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Obs_cot)
            Else
                Me.Obs_cot = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Tipo_cot() As String
        Get
            If Me.IsColumnNull(ColumnNames.Tipo_cot) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_cot, ColumnNames.Tipo_cot))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Tipo_cot)
            Else
                Me.Tipo_cot = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Anexos_cot() As String
        Get
            If Me.IsColumnNull(ColumnNames.Anexos_cot) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_cot, ColumnNames.Anexos_cot))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Anexos_cot)
            Else
                Me.Anexos_cot = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Descricao_cot() As String
        Get
            If Me.IsColumnNull(ColumnNames.Descricao_cot) Then
                Return String.Empty
            Else
                ' Descricao_cot follows the same rules. Non-empty text passes through
                ' SetStringAsString before the typed setter.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Descricao_cot, ColumnNames.Descricao_cot))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Descricao_cot)
            Else
                Me.Descricao_cot = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_HistLanc_cot() As String
        Get
            If Me.IsColumnNull(ColumnNames.HistLanc_cot) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.HistLanc_cot, ColumnNames.HistLanc_cot))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.HistLanc_cot)
            Else
                Me.HistLanc_cot = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CategMovFin_cot() As String
        Get
            If Me.IsColumnNull(ColumnNames.CategMovFin_cot) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CategMovFin_cot, ColumnNames.CategMovFin_cot))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CategMovFin_cot)
            Else
                Me.CategMovFin_cot = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumCotG_cot() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumCotG_cot) Then
                Return String.Empty
            Else
                ' NumCotG_cot uses the integer helpers, like s_Num_cot.
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCotG_cot, ColumnNames.NumCotG_cot))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumCotG_cot)
            Else
                Me.NumCotG_cot = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CasaDecQtde_Cot() As String
        Get
            If Me.IsColumnNull(ColumnNames.CasaDecQtde_Cot) Then
                Return String.Empty
            Else
                ' CasaDecQtde_Cot can be set to NULL through this property, even though AddNew and
                ' GetInfoData copy the column without a null check.
                Return MyBase.GetByteAsString(MyBase.GetField(fields.CasaDecQtde_Cot, ColumnNames.CasaDecQtde_Cot))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CasaDecQtde_Cot)
            Else
                Me.CasaDecQtde_Cot = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CasaDecPreco_Cot() As String
        Get
            If Me.IsColumnNull(ColumnNames.CasaDecPreco_Cot) Then
                Return String.Empty
            Else
                ' Like CasaDecQtde_Cot, CasaDecPreco_Cot can be nulled here even though AddNew
                ' always writes it.
                Return MyBase.GetByteAsString(MyBase.GetField(fields.CasaDecPreco_Cot, ColumnNames.CasaDecPreco_Cot))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CasaDecPreco_Cot)
            Else
                Me.CasaDecPreco_Cot = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_HistLancPago_cot() As String
        Get
            If Me.IsColumnNull(ColumnNames.HistLancPago_cot) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.HistLancPago_cot, ColumnNames.HistLancPago_cot))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.HistLancPago_cot)
            Else
                Me.HistLancPago_cot = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_EmailResposta_cot() As String
        Get
            If Me.IsColumnNull(ColumnNames.EmailResposta_cot) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.EmailResposta_cot, ColumnNames.EmailResposta_cot))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.EmailResposta_cot)
            Else
                Me.EmailResposta_cot = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoPrecoMeta_cot() As String
        Get
            If Me.IsColumnNull(ColumnNames.TipoPrecoMeta_cot) Then
                Return String.Empty
            Else
                ' TipoPrecoMeta_cot can also be set to NULL here, although AddNew and GetInfoData
                ' copy it without a null check.
                Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoPrecoMeta_cot, ColumnNames.TipoPrecoMeta_cot))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.TipoPrecoMeta_cot)
            Else
                Me.TipoPrecoMeta_cot = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_cot() As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrCad_cot) Then
                Return String.Empty
            Else
                ' Last of the string properties, with the same rules as s_Cotador_cot.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_cot, ColumnNames.UsrCad_cot))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_cot)
            Else
                Me.UsrCad_cot = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property


#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Both start as Nothing and are filled on the first read of Where and Aggregate. No code here
    ''' sets them back; the reset methods clear the clause contents instead.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' Created on first use and kept for the life of the entity, so its cached conditions last
    ''' until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                ' The clause keeps a reference to this entity, and its conditions reach this
                ' entity's Query through that reference.
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Created on first use and kept, like Where. AggregateClauseReset clears it.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                ' Built the same way as the where clause and bound to this entity.
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' The entity is stored only to reach its Query and QuerySource when a condition is
        ''' registered.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    ' One tear-off per clause. It carries no per-column state, so one instance
                    ' serves every read.
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                ' The tear-off reaches the entity through the clause's private field, which a
                ' nested class is allowed to read.
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Every read of these properties builds a new WhereParameter with the Equal
            ''' operand and registers it with the query. Reading the same property twice
            ''' therefore adds two conditions on that column, for example for a range with two
            ''' operands.
            ''' </summary>
            Public ReadOnly Property Empresa_cot() As WhereParameter
                Get
                    ' Parameters supplies a new SmallInt parameter for this condition, so two
                    ' conditions on Empresa_cot never share a parameter object.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_cot, Parameters.Empresa_cot, WhereParameter.Operand.Equal)
                    ' The condition is registered under this entity's QuerySource, so it
                    ' applies to the Cotacao table.
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_cot() As WhereParameter
                Get
                    ' Same pattern on Num_cot with a fresh Int parameter. Reading it twice gives
                    ' two Num_cot conditions.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_cot, Parameters.Num_cot, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Data_cot() As WhereParameter
                Get
                    ' Each read adds a DateTime condition, so two reads can describe a date range
                    ' with one condition per bound.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Data_cot, Parameters.Data_cot, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cotador_cot() As WhereParameter
                Get
                    ' Cotador_cot conditions carry the varchar 8 parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Cotador_cot, Parameters.Cotador_cot, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_cot() As WhereParameter
                Get
                    ' Status_cot conditions carry the TinyInt parameter, whose range is 0 to 255.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_cot, Parameters.Status_cot, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obs_cot() As WhereParameter
                Get
                    ' Conditions on Obs_cot use the NText parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obs_cot, Parameters.Obs_cot, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_cot() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_cot, Parameters.Tipo_cot, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_cot() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_cot, Parameters.Anexos_cot, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_cot() As WhereParameter
                Get
                    ' Conditions on Descricao_cot carry the varchar 100 parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_cot, Parameters.Descricao_cot, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property HistLanc_cot() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.HistLanc_cot, Parameters.HistLanc_cot, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CategMovFin_cot() As WhereParameter
                Get
                    ' CategMovFin_cot conditions use the varchar 5 parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CategMovFin_cot, Parameters.CategMovFin_cot, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCotG_cot() As WhereParameter
                Get
                    ' NumCotG_cot is filtered with its own Int parameter, independent of the
                    ' Num_cot key column.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCotG_cot, Parameters.NumCotG_cot, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CasaDecQtde_Cot() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CasaDecQtde_Cot, Parameters.CasaDecQtde_Cot, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CasaDecPreco_Cot() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CasaDecPreco_Cot, Parameters.CasaDecPreco_Cot, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property HistLancPago_cot() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.HistLancPago_cot, Parameters.HistLancPago_cot, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmailResposta_cot() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmailResposta_cot, Parameters.EmailResposta_cot, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoPrecoMeta_cot() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoPrecoMeta_cot, Parameters.TipoPrecoMeta_cot, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_cot() As WhereParameter
                Get
                    ' Last tear-off property. The varchar 8 parameter matches UsrCad_cot.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_cot, Parameters.UsrCad_cot, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Set once in the constructor and never replaced.
            ''' </summary>
            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' The first read registers the condition through TearOff and caches it, and later
        ''' reads return that same object. Repeated use of Where.Empresa_cot configures one
        ''' condition instead of adding a new one each time.
        ''' </summary>
        Public ReadOnly Property Empresa_cot() As WhereParameter
            Get
                If _Empresa_cot_W Is Nothing Then
                    _Empresa_cot_W = TearOff.Empresa_cot
                End If
                Return _Empresa_cot_W
            End Get
        End Property

        Public ReadOnly Property Num_cot() As WhereParameter
            Get
                If _Num_cot_W Is Nothing Then
                    _Num_cot_W = TearOff.Num_cot
                End If
                Return _Num_cot_W
            End Get
        End Property

        Public ReadOnly Property Data_cot() As WhereParameter
            Get
                If _Data_cot_W Is Nothing Then
                    _Data_cot_W = TearOff.Data_cot
                End If
                Return _Data_cot_W
            End Get
        End Property

        Public ReadOnly Property Cotador_cot() As WhereParameter
            Get
                If _Cotador_cot_W Is Nothing Then
                    _Cotador_cot_W = TearOff.Cotador_cot
                End If
                Return _Cotador_cot_W
            End Get
        End Property

        Public ReadOnly Property Status_cot() As WhereParameter
            Get
                If _Status_cot_W Is Nothing Then
                    _Status_cot_W = TearOff.Status_cot
                End If
                Return _Status_cot_W
            End Get
        End Property

        Public ReadOnly Property Obs_cot() As WhereParameter
            Get
                If _Obs_cot_W Is Nothing Then
                    _Obs_cot_W = TearOff.Obs_cot
                End If
                Return _Obs_cot_W
            End Get
        End Property

        Public ReadOnly Property Tipo_cot() As WhereParameter
            Get
                If _Tipo_cot_W Is Nothing Then
                    _Tipo_cot_W = TearOff.Tipo_cot
                End If
                Return _Tipo_cot_W
            End Get
        End Property

        Public ReadOnly Property Anexos_cot() As WhereParameter
            Get
                If _Anexos_cot_W Is Nothing Then
                    _Anexos_cot_W = TearOff.Anexos_cot
                End If
                Return _Anexos_cot_W
            End Get
        End Property

        Public ReadOnly Property Descricao_cot() As WhereParameter
            Get
                If _Descricao_cot_W Is Nothing Then
                    _Descricao_cot_W = TearOff.Descricao_cot
                End If
                Return _Descricao_cot_W
            End Get
        End Property

        Public ReadOnly Property HistLanc_cot() As WhereParameter
            Get
                If _HistLanc_cot_W Is Nothing Then
                    _HistLanc_cot_W = TearOff.HistLanc_cot
                End If
                Return _HistLanc_cot_W
            End Get
        End Property

        Public ReadOnly Property CategMovFin_cot() As WhereParameter
            Get
                If _CategMovFin_cot_W Is Nothing Then
                    _CategMovFin_cot_W = TearOff.CategMovFin_cot
                End If
                Return _CategMovFin_cot_W
            End Get
        End Property

        Public ReadOnly Property NumCotG_cot() As WhereParameter
            Get
                If _NumCotG_cot_W Is Nothing Then
                    _NumCotG_cot_W = TearOff.NumCotG_cot
                End If
                Return _NumCotG_cot_W
            End Get
        End Property

        Public ReadOnly Property CasaDecQtde_Cot() As WhereParameter
            Get
                If _CasaDecQtde_Cot_W Is Nothing Then
                    _CasaDecQtde_Cot_W = TearOff.CasaDecQtde_Cot
                End If
                Return _CasaDecQtde_Cot_W
            End Get
        End Property

        Public ReadOnly Property CasaDecPreco_Cot() As WhereParameter
            Get
                If _CasaDecPreco_Cot_W Is Nothing Then
                    _CasaDecPreco_Cot_W = TearOff.CasaDecPreco_Cot
                End If
                Return _CasaDecPreco_Cot_W
            End Get
        End Property

        Public ReadOnly Property HistLancPago_cot() As WhereParameter
            Get
                If _HistLancPago_cot_W Is Nothing Then
                    _HistLancPago_cot_W = TearOff.HistLancPago_cot
                End If
                Return _HistLancPago_cot_W
            End Get
        End Property

        Public ReadOnly Property EmailResposta_cot() As WhereParameter
            Get
                If _EmailResposta_cot_W Is Nothing Then
                    _EmailResposta_cot_W = TearOff.EmailResposta_cot
                End If
                Return _EmailResposta_cot_W
            End Get
        End Property

        Public ReadOnly Property TipoPrecoMeta_cot() As WhereParameter
            Get
                If _TipoPrecoMeta_cot_W Is Nothing Then
                    _TipoPrecoMeta_cot_W = TearOff.TipoPrecoMeta_cot
                End If
                Return _TipoPrecoMeta_cot_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_cot() As WhereParameter
            Get
                If _UsrCad_cot_W Is Nothing Then
                    _UsrCad_cot_W = TearOff.UsrCad_cot
                End If
                Return _UsrCad_cot_W
            End Get
        End Property


        ''' <summary>
        ''' Per-column cache for the properties above. Nothing means no condition has been taken for
        ''' that column yet, or WhereClauseReset has just cleared it.
        ''' </summary>
        Private _Empresa_cot_W As WhereParameter = Nothing
        Private _Num_cot_W As WhereParameter = Nothing
        Private _Data_cot_W As WhereParameter = Nothing
        Private _Cotador_cot_W As WhereParameter = Nothing
        Private _Status_cot_W As WhereParameter = Nothing
        Private _Obs_cot_W As WhereParameter = Nothing
        Private _Tipo_cot_W As WhereParameter = Nothing
        Private _Anexos_cot_W As WhereParameter = Nothing
        Private _Descricao_cot_W As WhereParameter = Nothing
        Private _HistLanc_cot_W As WhereParameter = Nothing
        Private _CategMovFin_cot_W As WhereParameter = Nothing
        Private _NumCotG_cot_W As WhereParameter = Nothing
        Private _CasaDecQtde_Cot_W As WhereParameter = Nothing
        Private _CasaDecPreco_Cot_W As WhereParameter = Nothing
        Private _HistLancPago_cot_W As WhereParameter = Nothing
        Private _EmailResposta_cot_W As WhereParameter = Nothing
        Private _TipoPrecoMeta_cot_W As WhereParameter = Nothing
        Private _UsrCad_cot_W As WhereParameter = Nothing


        ''' <summary>
        ''' Both halves are needed. Clearing only the cached fields would leave the old
        ''' conditions in the query. Flushing only the query would leave cached objects that
        ''' later reads would return even though they are no longer registered.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Empresa_cot_W = Nothing
            _Num_cot_W = Nothing
            _Data_cot_W = Nothing
            _Cotador_cot_W = Nothing
            _Status_cot_W = Nothing
            _Obs_cot_W = Nothing
            _Tipo_cot_W = Nothing
            _Anexos_cot_W = Nothing
            _Descricao_cot_W = Nothing
            _HistLanc_cot_W = Nothing
            _CategMovFin_cot_W = Nothing
            _NumCotG_cot_W = Nothing
            _CasaDecQtde_Cot_W = Nothing
            _CasaDecPreco_Cot_W = Nothing
            _HistLancPago_cot_W = Nothing
            _EmailResposta_cot_W = Nothing
            _TipoPrecoMeta_cot_W = Nothing
            _UsrCad_cot_W = Nothing
            ' Flushes every where parameter held by the query, including those added through
            ' TearOff, not only the cached ones above.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The entity whose Query holds the conditions, set in the constructor.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Created by the first TearOff read. WhereClauseReset leaves it in place, since it holds
        ''' no per-column state.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
    End Class


    ''' <summary>
    ''' Works like WhereClause, but for aggregate parameters. Cached properties register one
    ''' parameter per column, while TearOff registers a new one on every read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

        ''' <summary>
        ''' Stores the entity so that aggregates reach its Query.
        ''' </summary>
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

        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                ' Keeps the owning clause, through which each property reaches the entity's Query.
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Each read creates an AggregateParameter for the column and adds it to the query.
            ''' Unlike the where parameters, no table name is passed.
            ''' </summary>
            Public ReadOnly Property Empresa_cot() As AggregateParameter
                Get
                    ' Each aggregate gets a fresh parameter from Parameters, so two reads give two
                    ' independent aggregates on Empresa_cot.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_cot, Parameters.Empresa_cot)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_cot() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_cot, Parameters.Num_cot)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Data_cot() As AggregateParameter
                Get
                    ' Each read adds a Data_cot aggregate with a fresh DateTime parameter.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Data_cot, Parameters.Data_cot)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cotador_cot() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cotador_cot, Parameters.Cotador_cot)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_cot() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_cot, Parameters.Status_cot)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obs_cot() As AggregateParameter
                Get
                    ' Aggregates on Obs_cot carry the NText parameter.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obs_cot, Parameters.Obs_cot)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_cot() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_cot, Parameters.Tipo_cot)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_cot() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_cot, Parameters.Anexos_cot)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_cot() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_cot, Parameters.Descricao_cot)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property HistLanc_cot() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.HistLanc_cot, Parameters.HistLanc_cot)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CategMovFin_cot() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CategMovFin_cot, Parameters.CategMovFin_cot)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCotG_cot() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCotG_cot, Parameters.NumCotG_cot)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CasaDecQtde_Cot() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CasaDecQtde_Cot, Parameters.CasaDecQtde_Cot)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CasaDecPreco_Cot() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CasaDecPreco_Cot, Parameters.CasaDecPreco_Cot)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property HistLancPago_cot() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.HistLancPago_cot, Parameters.HistLancPago_cot)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmailResposta_cot() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmailResposta_cot, Parameters.EmailResposta_cot)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoPrecoMeta_cot() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoPrecoMeta_cot, Parameters.TipoPrecoMeta_cot)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_cot() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_cot, Parameters.UsrCad_cot)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Set in the constructor and never replaced.
            ''' </summary>
            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' The first read registers the aggregate through TearOff and caches it, and later
        ''' reads return the same object until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Empresa_cot() As AggregateParameter
            Get
                If _Empresa_cot_W Is Nothing Then
                    _Empresa_cot_W = TearOff.Empresa_cot
                End If
                Return _Empresa_cot_W
            End Get
        End Property

        Public ReadOnly Property Num_cot() As AggregateParameter
            Get
                If _Num_cot_W Is Nothing Then
                    _Num_cot_W = TearOff.Num_cot
                End If
                Return _Num_cot_W
            End Get
        End Property

        Public ReadOnly Property Data_cot() As AggregateParameter
            Get
                If _Data_cot_W Is Nothing Then
                    _Data_cot_W = TearOff.Data_cot
                End If
                Return _Data_cot_W
            End Get
        End Property

        Public ReadOnly Property Cotador_cot() As AggregateParameter
            Get
                If _Cotador_cot_W Is Nothing Then
                    _Cotador_cot_W = TearOff.Cotador_cot
                End If
                Return _Cotador_cot_W
            End Get
        End Property

        Public ReadOnly Property Status_cot() As AggregateParameter
            Get
                If _Status_cot_W Is Nothing Then
                    _Status_cot_W = TearOff.Status_cot
                End If
                Return _Status_cot_W
            End Get
        End Property

        Public ReadOnly Property Obs_cot() As AggregateParameter
            Get
                If _Obs_cot_W Is Nothing Then
                    _Obs_cot_W = TearOff.Obs_cot
                End If
                Return _Obs_cot_W
            End Get
        End Property

        Public ReadOnly Property Tipo_cot() As AggregateParameter
            Get
                If _Tipo_cot_W Is Nothing Then
                    _Tipo_cot_W = TearOff.Tipo_cot
                End If
                Return _Tipo_cot_W
            End Get
        End Property

        Public ReadOnly Property Anexos_cot() As AggregateParameter
            Get
                If _Anexos_cot_W Is Nothing Then
                    _Anexos_cot_W = TearOff.Anexos_cot
                End If
                Return _Anexos_cot_W
            End Get
        End Property

        Public ReadOnly Property Descricao_cot() As AggregateParameter
            Get
                If _Descricao_cot_W Is Nothing Then
                    _Descricao_cot_W = TearOff.Descricao_cot
                End If
                Return _Descricao_cot_W
            End Get
        End Property

        Public ReadOnly Property HistLanc_cot() As AggregateParameter
            Get
                If _HistLanc_cot_W Is Nothing Then
                    _HistLanc_cot_W = TearOff.HistLanc_cot
                End If
                Return _HistLanc_cot_W
            End Get
        End Property

        Public ReadOnly Property CategMovFin_cot() As AggregateParameter
            Get
                If _CategMovFin_cot_W Is Nothing Then
                    _CategMovFin_cot_W = TearOff.CategMovFin_cot
                End If
                Return _CategMovFin_cot_W
            End Get
        End Property

        Public ReadOnly Property NumCotG_cot() As AggregateParameter
            Get
                If _NumCotG_cot_W Is Nothing Then
                    _NumCotG_cot_W = TearOff.NumCotG_cot
                End If
                Return _NumCotG_cot_W
            End Get
        End Property

        Public ReadOnly Property CasaDecQtde_Cot() As AggregateParameter
            Get
                If _CasaDecQtde_Cot_W Is Nothing Then
                    _CasaDecQtde_Cot_W = TearOff.CasaDecQtde_Cot
                End If
                Return _CasaDecQtde_Cot_W
            End Get
        End Property

        Public ReadOnly Property CasaDecPreco_Cot() As AggregateParameter
            Get
                If _CasaDecPreco_Cot_W Is Nothing Then
                    _CasaDecPreco_Cot_W = TearOff.CasaDecPreco_Cot
                End If
                Return _CasaDecPreco_Cot_W
            End Get
        End Property

        Public ReadOnly Property HistLancPago_cot() As AggregateParameter
            Get
                If _HistLancPago_cot_W Is Nothing Then
                    _HistLancPago_cot_W = TearOff.HistLancPago_cot
                End If
                Return _HistLancPago_cot_W
            End Get
        End Property

        Public ReadOnly Property EmailResposta_cot() As AggregateParameter
            Get
                If _EmailResposta_cot_W Is Nothing Then
                    _EmailResposta_cot_W = TearOff.EmailResposta_cot
                End If
                Return _EmailResposta_cot_W
            End Get
        End Property

        Public ReadOnly Property TipoPrecoMeta_cot() As AggregateParameter
            Get
                If _TipoPrecoMeta_cot_W Is Nothing Then
                    _TipoPrecoMeta_cot_W = TearOff.TipoPrecoMeta_cot
                End If
                Return _TipoPrecoMeta_cot_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_cot() As AggregateParameter
            Get
                If _UsrCad_cot_W Is Nothing Then
                    _UsrCad_cot_W = TearOff.UsrCad_cot
                End If
                Return _UsrCad_cot_W
            End Get
        End Property


        ''' <summary>
        ''' Cache for the aggregate properties. AggregateClauseReset sets every slot back to
        ''' Nothing.
        ''' </summary>
        Private _Empresa_cot_W As AggregateParameter = Nothing
        Private _Num_cot_W As AggregateParameter = Nothing
        Private _Data_cot_W As AggregateParameter = Nothing
        Private _Cotador_cot_W As AggregateParameter = Nothing
        Private _Status_cot_W As AggregateParameter = Nothing
        Private _Obs_cot_W As AggregateParameter = Nothing
        Private _Tipo_cot_W As AggregateParameter = Nothing
        Private _Anexos_cot_W As AggregateParameter = Nothing
        Private _Descricao_cot_W As AggregateParameter = Nothing
        Private _HistLanc_cot_W As AggregateParameter = Nothing
        Private _CategMovFin_cot_W As AggregateParameter = Nothing
        Private _NumCotG_cot_W As AggregateParameter = Nothing
        Private _CasaDecQtde_Cot_W As AggregateParameter = Nothing
        Private _CasaDecPreco_Cot_W As AggregateParameter = Nothing
        Private _HistLancPago_cot_W As AggregateParameter = Nothing
        Private _EmailResposta_cot_W As AggregateParameter = Nothing
        Private _TipoPrecoMeta_cot_W As AggregateParameter = Nothing
        Private _UsrCad_cot_W As AggregateParameter = Nothing


        ''' <summary>
        ''' Clears the cached aggregates and flushes them from the query together, for the same
        ''' reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Empresa_cot_W = Nothing
            _Num_cot_W = Nothing
            _Data_cot_W = Nothing
            _Cotador_cot_W = Nothing
            _Status_cot_W = Nothing
            _Obs_cot_W = Nothing
            _Tipo_cot_W = Nothing
            _Anexos_cot_W = Nothing
            _Descricao_cot_W = Nothing
            _HistLanc_cot_W = Nothing
            _CategMovFin_cot_W = Nothing
            _NumCotG_cot_W = Nothing
            _CasaDecQtde_Cot_W = Nothing
            _CasaDecPreco_Cot_W = Nothing
            _HistLancPago_cot_W = Nothing
            _EmailResposta_cot_W = Nothing
            _TipoPrecoMeta_cot_W = Nothing
            _UsrCad_cot_W = Nothing
            ' Flushes every aggregate in the query, including those added through TearOff that
            ' were never cached here.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' The entity whose Query receives the aggregates.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Kept across AggregateClauseReset, like the where tear-off.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter
    End Class

#End Region

#Region "Fill Methods"


    ''' <summary>
    ''' Builds the parameterized INSERT from the shared parameter list. No parameter values are
    ''' assigned here.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        ' CommandClass is the creatable ADO class behind the Command interface.
        Dim cmd As Command = New CommandClass
        Dim sbFullFields As StringBuilder = New StringBuilder
        Dim sbFullValores As StringBuilder = New StringBuilder
        ' adCmdText tells ADO to treat CommandText as a SQL statement.
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' The parameters must be in place before the loop, which reads their names to build the
        ' column list.
        CreateParameters(cmd)

        ' Each "?" placeholder is positional. The column list and the values are therefore
        ' paired only by the order in which CreateParameters appends the parameters.
        ' Reordering that method changes which column each value lands in.
        For Each p As Parameter In cmd.Parameters
            ' Each name is wrapped in square brackets.
            sbFullFields.Append("[")
            ' Column names are taken from the parameter names with "@" removed. A parameter
            ' name must therefore equal the table column name once "@" is removed, e.g.
            ' "@Obs_cot" becomes [Obs_cot].
            sbFullFields.Append(p.Name.Replace("@", ""))
            sbFullFields.Append("],")

            ' One placeholder per parameter, so the two builders always hold the same number of
            ' entries.
            sbFullValores.Append("?,")
        Next

        ' The text is built only from the parameter list. With the 18 parameters it reads
        ' "INSERT INTO [Cotacao] ([Empresa_cot],[Num_cot],...,[UsrCad_cot]) VALUES
        ' (?,?,...,?)", with one "?" per column. ToString(0, Length - 1) drops the trailing
        ' comma. CreateParameters always appends 18 parameters, so the builders are never
        ' empty and the length is never -1.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbFullFields.ToString(0, sbFullFields.Length - 1), sbFullValores.ToString(0, sbFullValores.Length - 1))

        Return cmd

    End Function

    ''' <summary>
    ''' Builds the UPDATE by handing the full parameter list to the base GetSQLUpdate.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New CommandClass
        ' Text command, as for the insert.
        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)
        ' The update receives all 18 parameters, including the two key columns, and leaves the
        ' SET and WHERE text to GetSQLUpdate.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd

    End Function

    ''' <summary>
    ''' Only the two key parameters are appended, in the same order GetPrimaryKeyFields lists
    ''' them. The delete condition depends on nothing but Empresa_cot and Num_cot.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim sbWhere As StringBuilder = New StringBuilder
        Dim cmd As Command = New CommandClass
        ' Text command, built below from the parameter declarations and the DELETE statement.
        cmd.CommandType = CommandTypeEnum.adCmdText


        cmd.Parameters.Append(Parameters.Empresa_cot)
        cmd.Parameters.Append(Parameters.Num_cot)
        ' The parameter declarations come first and the DELETE statement is appended after
        ' them, so both run as one command text.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' The key condition appears once, directly after WHERE, and the table name is bracketed as
        ' in the insert.
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()
        Return cmd

    End Function

    ''' <summary>
    ''' All 18 columns go in, keys first, in one fixed order. Both the insert command and the
    ''' update command use this list. The insert also derives its column list and its
    ''' placeholders from it, so adding a column here adds it to both statements.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        ' Each Parameters read creates a new object, so every command receives its own set and no
        ' parameter is shared between commands.
        cmd.Parameters.Append(Parameters.Empresa_cot)
        cmd.Parameters.Append(Parameters.Num_cot)
        cmd.Parameters.Append(Parameters.Data_cot)
        cmd.Parameters.Append(Parameters.Cotador_cot)
        cmd.Parameters.Append(Parameters.Status_cot)
        cmd.Parameters.Append(Parameters.Obs_cot)
        cmd.Parameters.Append(Parameters.Tipo_cot)
        cmd.Parameters.Append(Parameters.Anexos_cot)
        cmd.Parameters.Append(Parameters.Descricao_cot)
        cmd.Parameters.Append(Parameters.HistLanc_cot)
        cmd.Parameters.Append(Parameters.CategMovFin_cot)
        cmd.Parameters.Append(Parameters.NumCotG_cot)
        cmd.Parameters.Append(Parameters.CasaDecQtde_Cot)
        cmd.Parameters.Append(Parameters.CasaDecPreco_Cot)
        cmd.Parameters.Append(Parameters.HistLancPago_cot)
        cmd.Parameters.Append(Parameters.EmailResposta_cot)
        cmd.Parameters.Append(Parameters.TipoPrecoMeta_cot)
        cmd.Parameters.Append(Parameters.UsrCad_cot)

    End Sub

    ''' <summary>
    ''' Empresa_cot comes first and Num_cot second. LoadByPrimaryKey, GetDeleteCommand and the
    ''' Delete overloads all pass the key values in this same order.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' Returns a new two-element array on every call. Only these two columns identify a row for
        ' the key load and the delete.
        Return New String() {ColumnNames.Empresa_cot, ColumnNames.Num_cot}

    End Function

#End Region

#Region "Base Method"

    ''' <summary>
    ''' Moves the cursor to the row at zero-based Index by rewinding and then calling MoveNext
    ''' Index times, so the cost grows with Index. For Index = 3 the cursor moves three times
    ''' and stops on the fourth row.
    ''' </summary>
    Public Sub Item(ByVal Index As Int32)
        ' Loop counter for both the clamping loop and the stepping loop.
        Dim i As Int32

        ' An Index at or past RowCount does not raise an error. The cursor is rewound and
        ' moved RowCount - 1 times, which takes it to the last row. For RowCount = 5 and Index
        ' = 9 there are four moves.
        If Index >= MyBase.RowCount Then

            MyBase.Rewind()
            ' For RowCount = 0 the range 0 To -2 is empty, and for RowCount = 1 the range 0 To -1
            ' is empty. In both cases the cursor is only rewound.
            For i = 0 To RowCount - 2
                MyBase.MoveNext()
            Next i
            Exit Sub
        Else
            ' Zero or a negative Index leaves the cursor on the first row after the rewind.
            If Index <= 0 Then

                MyBase.Rewind()
                Exit Sub
            End If
        End If

        MyBase.Rewind()

        ' Here Index lies between 1 and RowCount - 1, so at most RowCount - 1 moves are made and
        ' the cursor never passes the last row. For Index = 1 it moves once, to the second row.
        For i = 0 To Index - 1
            MyBase.MoveNext()
        Next i
    End Sub

    ''' <summary>
    ''' Created by the Joins property on first read and kept for the life of the entity.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' The proxy is created and handed to Query.SetJoins only on the first read. Later reads
    ''' return the same instance, so joins added through it stay registered with the query.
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

    ''' <summary>The tables Cotacao is joined with, by the name each join is added under.</summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public NotInheritable Class Relations
        Public Const ItensCotPrecoMeta As String = "ItensCotPrecoMeta"
        Public Const PrecoMeta As String = "PrecoMeta"
    End Class


#End Region

#Region "Parameters"
    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read rather than returning a stored
    ''' parameter. The name, with "@" removed, must equal the column name, because the insert
    ''' builds its column list from it. A size of 0 is used for the fixed-size types.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Empresa_cot() As Parameter
            Get
                ' SmallInt matches the Int16 type of Empresa_cot, range -32768 to 32767.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_cot", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' Int matches the Int32 Num_cot property, range -2147483648 to 2147483647.
        ''' </summary>
        Public Shared ReadOnly Property Num_cot() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_cot", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Data_cot() As Parameter
            Get
                ' Size 0, as for every fixed-size type in this class.
                Return UAUADODBUtil.CriaADODBAParameter("@Data_cot", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        ''' <summary>
        ''' Cotador_cot is declared as varchar with a size of 8 characters, the same as
        ''' UsrCad_cot.
        ''' </summary>
        Public Shared ReadOnly Property Cotador_cot() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Cotador_cot", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property Status_cot() As Parameter
            Get
                ' TinyInt matches the Byte properties, range 0 to 255. The same pairing
                ' applies to Tipo_cot, Anexos_cot, the two decimal-place columns and
                ' TipoPrecoMeta_cot.
                Return UAUADODBUtil.CriaADODBAParameter("@Status_cot", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obs_cot() As Parameter
            Get
                ' 1073741823 is 2^30 - 1, the largest character count an ntext value can hold.
                Return UAUADODBUtil.CriaADODBAParameter("@Obs_cot", System.Data.SqlDbType.NText, 1073741823)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_cot() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_cot", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_cot() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_cot", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Descricao_cot() As Parameter
            Get
                ' Descricao_cot accepts up to 100 characters.
                Return UAUADODBUtil.CriaADODBAParameter("@Descricao_cot", System.Data.SqlDbType.VarChar, 100)
            End Get
        End Property

        Public Shared ReadOnly Property HistLanc_cot() As Parameter
            Get
                ' HistLanc_cot is sized 500, the same as HistLancPago_cot.
                Return UAUADODBUtil.CriaADODBAParameter("@HistLanc_cot", System.Data.SqlDbType.VarChar, 500)
            End Get
        End Property

        Public Shared ReadOnly Property CategMovFin_cot() As Parameter
            Get
                ' CategMovFin_cot is declared with a size of 5 characters.
                Return UAUADODBUtil.CriaADODBAParameter("@CategMovFin_cot", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property NumCotG_cot() As Parameter
            Get
                ' Int, like Num_cot.
                Return UAUADODBUtil.CriaADODBAParameter("@NumCotG_cot", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CasaDecQtde_Cot() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CasaDecQtde_Cot", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CasaDecPreco_Cot() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CasaDecPreco_Cot", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property HistLancPago_cot() As Parameter
            Get
                ' 500 characters, like HistLanc_cot.
                Return UAUADODBUtil.CriaADODBAParameter("@HistLancPago_cot", System.Data.SqlDbType.VarChar, 500)
            End Get
        End Property

        Public Shared ReadOnly Property EmailResposta_cot() As Parameter
            Get
                ' EmailResposta_cot is sized 200 characters.
                Return UAUADODBUtil.CriaADODBAParameter("@EmailResposta_cot", System.Data.SqlDbType.VarChar, 200)
            End Get
        End Property

        Public Shared ReadOnly Property TipoPrecoMeta_cot() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoPrecoMeta_cot", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_cot() As Parameter
            Get
                ' UsrCad_cot is sized 8, like Cotador_cot.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_cot", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

    End Class
#End Region

#Region "Validar"
    ''' <summary>
    ''' AddNew, Insert and Alter call this first, so an exception raised by the checks stops each of
    ''' them before rows or the database are touched.
    ''' </summary>
    Private Sub ValidaDados(ByVal objCotacaoInfo As CotacaoInfo)
        Try
            Me.ValidaDadosNotNull(objCotacaoInfo)

        Catch err As Exception
            ' Throw with no argument rethrows the same exception and keeps its original stack
            ' trace.
            Throw

        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Empresa_cot As Int16, ByVal Num_cot As Int32)
    End Sub

    Private Sub ValidaDadosNotNull(ByVal objCotacaoInfo As CotacaoInfo)
        Dim msgErr As String = ""
        Try
            If (msgErr <> "") Then
                Throw New ExceptionValoresInvalidos("", msgErr)
            End If
        Catch err As Exception
            Throw

        End Try
    End Sub
#End Region

#Region "AddNew-Edit-Save"


    ''' <summary>
    ''' With rows already loaded, this first looks the key up in the loaded set. If the key is
    ''' found, the fields below overwrite that row instead of adding a second row with the same
    ''' key. A new row is added only when the key is not found or nothing is loaded.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objCotacaoInfo As CotacaoInfo)
        Try
            ' Validation comes first, so a failure leaves the loaded rows and the cursor as they
            ' were.
            Me.ValidaDados(objCotacaoInfo)
            ' FindByPrimaryKey runs only when there are loaded rows. An empty set always gets
            ' a new row.
            If Me.RowCount <> 0 Then
                ' The lookup leaves the cursor on the matching row, so the assignments below
                ' overwrite that row. Unlike Delete, the previous position and filter are not
                ' saved or restored.
                Me.FindByPrimaryKey(objCotacaoInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' The key columns are copied before the other columns and without a null check.
            ' The row always receives whatever Empresa_cot and Num_cot the info object
            ' returns.
            Me.Empresa_cot = objCotacaoInfo.Empresa_cot
            Me.Num_cot = objCotacaoInfo.Num_cot
            ' Each nullable column follows the same rule: a null in the info object becomes a
            ' null in the row, and any other value goes through the typed setter.
            If objCotacaoInfo.IsColumnNull(objCotacaoInfo.ColumnNames().Data_cot) Then
                ' The name passed here comes from the info object's ColumnNames, so the info type
                ' and this entity must spell the column the same way.
                Me.SetColumnNull(objCotacaoInfo.ColumnNames().Data_cot)
            Else
                ' A non-null value goes through the typed setter, which writes through the base
                ' DateTime helper.
                Me.Data_cot = objCotacaoInfo.Data_cot
            End If
            If objCotacaoInfo.IsColumnNull(objCotacaoInfo.ColumnNames().Cotador_cot) Then
                Me.SetColumnNull(objCotacaoInfo.ColumnNames().Cotador_cot)
            Else
                Me.Cotador_cot = objCotacaoInfo.Cotador_cot
            End If
            If objCotacaoInfo.IsColumnNull(objCotacaoInfo.ColumnNames().Status_cot) Then
                Me.SetColumnNull(objCotacaoInfo.ColumnNames().Status_cot)
            Else
                Me.Status_cot = objCotacaoInfo.Status_cot
            End If
            If objCotacaoInfo.IsColumnNull(objCotacaoInfo.ColumnNames().Obs_cot) Then
                Me.SetColumnNull(objCotacaoInfo.ColumnNames().Obs_cot)
            Else
                Me.Obs_cot = objCotacaoInfo.Obs_cot
            End If
            If objCotacaoInfo.IsColumnNull(objCotacaoInfo.ColumnNames().Tipo_cot) Then
                Me.SetColumnNull(objCotacaoInfo.ColumnNames().Tipo_cot)
            Else
                Me.Tipo_cot = objCotacaoInfo.Tipo_cot
            End If
            If objCotacaoInfo.IsColumnNull(objCotacaoInfo.ColumnNames().Anexos_cot) Then
                Me.SetColumnNull(objCotacaoInfo.ColumnNames().Anexos_cot)
            Else
                Me.Anexos_cot = objCotacaoInfo.Anexos_cot
            End If
            If objCotacaoInfo.IsColumnNull(objCotacaoInfo.ColumnNames().Descricao_cot) Then
                Me.SetColumnNull(objCotacaoInfo.ColumnNames().Descricao_cot)
            Else
                Me.Descricao_cot = objCotacaoInfo.Descricao_cot
            End If
            If objCotacaoInfo.IsColumnNull(objCotacaoInfo.ColumnNames().HistLanc_cot) Then
                Me.SetColumnNull(objCotacaoInfo.ColumnNames().HistLanc_cot)
            Else
                Me.HistLanc_cot = objCotacaoInfo.HistLanc_cot
            End If
            If objCotacaoInfo.IsColumnNull(objCotacaoInfo.ColumnNames().CategMovFin_cot) Then
                Me.SetColumnNull(objCotacaoInfo.ColumnNames().CategMovFin_cot)
            Else
                Me.CategMovFin_cot = objCotacaoInfo.CategMovFin_cot
            End If
            If objCotacaoInfo.IsColumnNull(objCotacaoInfo.ColumnNames().NumCotG_cot) Then
                Me.SetColumnNull(objCotacaoInfo.ColumnNames().NumCotG_cot)
            Else
                Me.NumCotG_cot = objCotacaoInfo.NumCotG_cot
            End If
            ' CasaDecQtde_Cot and CasaDecPreco_Cot are copied without a null check. These
            ' columns always receive the info object's value through the typed setter.
            Me.CasaDecQtde_Cot = objCotacaoInfo.CasaDecQtde_Cot
            Me.CasaDecPreco_Cot = objCotacaoInfo.CasaDecPreco_Cot
            If objCotacaoInfo.IsColumnNull(objCotacaoInfo.ColumnNames().HistLancPago_cot) Then
                Me.SetColumnNull(objCotacaoInfo.ColumnNames().HistLancPago_cot)
            Else
                Me.HistLancPago_cot = objCotacaoInfo.HistLancPago_cot
            End If
            If objCotacaoInfo.IsColumnNull(objCotacaoInfo.ColumnNames().EmailResposta_cot) Then
                Me.SetColumnNull(objCotacaoInfo.ColumnNames().EmailResposta_cot)
            Else
                Me.EmailResposta_cot = objCotacaoInfo.EmailResposta_cot
            End If
            ' TipoPrecoMeta_cot is also copied without a null check, unlike its neighbours.
            Me.TipoPrecoMeta_cot = objCotacaoInfo.TipoPrecoMeta_cot
            If objCotacaoInfo.IsColumnNull(objCotacaoInfo.ColumnNames().UsrCad_cot) Then
                Me.SetColumnNull(objCotacaoInfo.ColumnNames().UsrCad_cot)
            Else
                Me.UsrCad_cot = objCotacaoInfo.UsrCad_cot
            End If
        Catch err As Exception
            ' The exception is rethrown unchanged and nothing is undone. A failure partway through
            ' leaves the row holding only the columns copied so far.
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' The checks in ValidaDados run before the base Insert, so an exception raised there stops
    ''' the insert before any database call.
    ''' </summary>
    Public Sub Insert(ByVal objCotacaoInfo As CotacaoInfo)
        Try
            Me.ValidaDados(objCotacaoInfo)
            ' The base Insert receives the info object itself, not the current row of this entity.
            MyBase.Insert(objCotacaoInfo)

        Catch err As Exception
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' The same check runs before the base update.
    ''' </summary>
    Public Sub Alter(ByVal objCotacaoInfo As CotacaoInfo)
        Try
            Me.ValidaDados(objCotacaoInfo)
            ' As with Insert, the info object goes straight to the base class after the check.
            MyBase.Alter(objCotacaoInfo)

        Catch err As Exception
            Throw

        End Try
    End Sub


#End Region

#Region "Delete"

    ''' <summary>
    ''' Builds an info object with only the two key fields set and delegates to the overload
    ''' that takes an info object. The other fields keep their defaults and play no part in the
    ''' delete.
    ''' </summary>
    Public Sub Delete(ByVal Empresa_cot As Int16, ByVal Num_cot As Int32)
        Try

            Me.ValidaDELETE(Empresa_cot, Num_cot)
            Dim objCotacaoInfo As CotacaoInfo = New CotacaoInfo
            objCotacaoInfo.Empresa_cot = Empresa_cot
            objCotacaoInfo.Num_cot = Num_cot
            ' Because of this delegation, the database delete and the in-memory cleanup both
            ' happen in the overload below.
            Me.Delete(objCotacaoInfo)

        Catch err As Exception
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Removes the record from the database first. If rows are loaded, it then also removes the
    ''' matching row from the loaded set, so the in-memory data does not keep showing a record
    ''' the database no longer has.
    ''' </summary>
    Public Sub Delete(ByVal objCotacaoInfo As CotacaoInfo)
        Dim TObjCotacao As New Cotacao
        Try

            ' When this overload is reached from the key overload, ValidaDELETE runs a second time
            ' with the same key.
            Me.ValidaDELETE(objCotacaoInfo.Empresa_cot, objCotacaoInfo.Num_cot)
            ' The database delete runs before the in-memory removal. If it throws, the loaded
            ' row stays where it is.
            MyBase.Delete(objCotacaoInfo)
            If Me.RowCount <> 0 Then
                ' FindByPrimaryKey moves the view to the key row. Saving the position and
                ' filter first lets RestaurarPosicaoFiltro put the caller back where it was,
                ' whether or not the row was found.
                Me.ArmazenarPosicaoEFiltro()
                ' The lookup uses a fresh info object carrying only the two key values.
                Dim objCotacaoInfoChave As CotacaoInfo = New CotacaoInfo
                objCotacaoInfoChave.Empresa_cot = objCotacaoInfo.Empresa_cot
                objCotacaoInfoChave.Num_cot = objCotacaoInfo.Num_cot
                Me.FindByPrimaryKey(objCotacaoInfoChave)
                ' EOF means the deleted key was not among the loaded rows. In that case only
                ' the database delete has happened.
                If Not Me.DefaultView.EOF Then
                    ' adAffectCurrent limits the delete to the row the view is on, the one
                    ' FindByPrimaryKey has just found.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' The row was already removed from the database above. This accepts the
                    ' removal of the current row in the loaded set only.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If
        Catch err As Exception
            Throw

        End Try
    End Sub

#End Region

#Region "Get Data"
    ''' <summary>
    ''' Copies the current row into a new CotacaoInfo. When the view has no current row, the
    ''' object is returned with every field left at its default.
    ''' </summary>
    Public Function GetInfoData() As CotacaoInfo
        Dim objCotacaoInfo As CotacaoInfo = New CotacaoInfo
        ' The copy runs only when the view is at neither EOF nor BOF. With no current row,
        ' where EOF or BOF is true, nothing is copied.
        If Not Me.DefaultView.EOF() AndAlso Not Me.DefaultView.BOF() Then
            ' The key columns are copied without a null check, as in AddNew.
            objCotacaoInfo.Empresa_cot = Me.Empresa_cot
            objCotacaoInfo.Num_cot = Me.Num_cot
            ' A null column leaves the matching member of the returned object unset.
            If Not IsColumnNull("Data_cot") Then
                objCotacaoInfo.Data_cot = Me.Data_cot
            End If
            If Not IsColumnNull("Cotador_cot") Then
                objCotacaoInfo.Cotador_cot = Me.Cotador_cot
            End If
            If Not IsColumnNull("Status_cot") Then
                objCotacaoInfo.Status_cot = Me.Status_cot
            End If
            If Not IsColumnNull("Obs_cot") Then
                objCotacaoInfo.Obs_cot = Me.Obs_cot
            End If
            If Not IsColumnNull("Tipo_cot") Then
                objCotacaoInfo.Tipo_cot = Me.Tipo_cot
            End If
            If Not IsColumnNull("Anexos_cot") Then
                objCotacaoInfo.Anexos_cot = Me.Anexos_cot
            End If
            If Not IsColumnNull("Descricao_cot") Then
                objCotacaoInfo.Descricao_cot = Me.Descricao_cot
            End If
            If Not IsColumnNull("HistLanc_cot") Then
                objCotacaoInfo.HistLanc_cot = Me.HistLanc_cot
            End If
            If Not IsColumnNull("CategMovFin_cot") Then
                objCotacaoInfo.CategMovFin_cot = Me.CategMovFin_cot
            End If
            If Not IsColumnNull("NumCotG_cot") Then
                objCotacaoInfo.NumCotG_cot = Me.NumCotG_cot
            End If
            ' CasaDecQtde_Cot and CasaDecPreco_Cot are read without a null check, whatever the
            ' row holds.
            objCotacaoInfo.CasaDecQtde_Cot = Me.CasaDecQtde_Cot
            objCotacaoInfo.CasaDecPreco_Cot = Me.CasaDecPreco_Cot
            If Not IsColumnNull("HistLancPago_cot") Then
                objCotacaoInfo.HistLancPago_cot = Me.HistLancPago_cot
            End If
            If Not IsColumnNull("EmailResposta_cot") Then
                objCotacaoInfo.EmailResposta_cot = Me.EmailResposta_cot
            End If
            ' TipoPrecoMeta_cot is read without a null check, like the two decimal-place
            ' columns above.
            objCotacaoInfo.TipoPrecoMeta_cot = Me.TipoPrecoMeta_cot
            If Not IsColumnNull("UsrCad_cot") Then
                objCotacaoInfo.UsrCad_cot = Me.UsrCad_cot
            End If
        End If
        ' A new object on every call, so changing it does not change the loaded row.
        Return objCotacaoInfo
    End Function

#End Region

#Region "Join Clause"

    ''' <summary>
    ''' Wraps one JoinParameter and offers per-column shortcuts for join conditions, like the where
    ''' and aggregate clauses. All state except the per-column caches lives in that JoinParameter.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' JoinsProxy passes the stored JoinParameter here on each indexer read.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created once per JoinClause and bound to the same JoinParameter, so conditions added
        ''' through it land in that join.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off receives the JoinParameter itself rather than this clause.
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Result columns are added to the joined table's list of output columns, and
        ''' ClearResultColumn empties that whole list.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' Passes the name to the JoinParameter unchanged. No check is made here that the
            ' column exists in the joined table.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Removes every join condition of this join, including those added through TearOff and
        ''' AddJoinCondition. The cached conditions in this class's fields are also cleared.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' The dictionary is cleared before the caches. A later read of a cached property then
            ' finds Nothing, goes back through TearOff and creates a new condition because the key
            ' is gone.
            _joinparameter.JoinConditions.Clear()
            _Empresa_cot_J = Nothing
            _Num_cot_J = Nothing
            _Data_cot_J = Nothing
            _Cotador_cot_J = Nothing
            _Status_cot_J = Nothing
            _Obs_cot_J = Nothing
            _Tipo_cot_J = Nothing
            _Anexos_cot_J = Nothing
            _Descricao_cot_J = Nothing
            _HistLanc_cot_J = Nothing
            _CategMovFin_cot_J = Nothing
            _NumCotG_cot_J = Nothing
            _CasaDecQtde_Cot_J = Nothing
            _CasaDecPreco_Cot_J = Nothing
            _HistLancPago_cot_J = Nothing
            _EmailResposta_cot_J = Nothing
            _TipoPrecoMeta_cot_J = Nothing
            _UsrCad_cot_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds a join condition on the given parameter's column, or returns the existing one.
        ''' A Nothing FromJoinClause gives the bare column name. Otherwise the name is qualified
        ''' with the other clause's alias.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim condicao As JoinCondition
            Dim nomeColuna As String
            ' With no other clause the key is the bare name. For example "@Num_cot" becomes
            ' "Num_cot", the same text as ColumnNames.Num_cot.
            If FromJoinClause Is Nothing Then
                nomeColuna = ColumnParameter.Name.Replace("@", "")
            Else
                ' Example: a FromJoinClause with alias "C2" and the parameter "@Num_cot" give
                ' "[C2].[Num_cot]".
                nomeColuna = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            ' Conditions are keyed by the built name, so a second call for the same column and
            ' alias returns the first condition rather than adding another. The same column
            ' from two aliases gives two entries.
            If _joinparameter.JoinConditions.ContainsKey(nomeColuna) Then
                condicao = _joinparameter.JoinConditions(nomeColuna)
            Else
                ' This condition is created with Nothing as the last argument, while the
                ' TearOff properties pass "Cotacao". A bare-name call here and a TearOff
                ' property for the same column share one key. Whichever runs first creates the
                ' entry, and the other returns it.
                condicao = New JoinCondition(nomeColuna, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' Registered with the JoinParameter, so later calls with the same key find it.
                _joinparameter.AddJoinCondition(condicao)
            End If
            Return condicao
        End Function

        ''' <summary>
        ''' Each property returns the condition already stored for its column name, if there is
        ''' one, and otherwise creates and registers it. Repeated reads never add duplicate join
        ''' conditions, unlike the where tear-off.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' Holds the JoinParameter directly, unlike the where tear-off, which holds its clause.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Empresa_cot() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    ' The lookup key is the bare column name from ColumnNames. It matches the
                    ' key AddJoinCondition uses when FromJoinClause is Nothing.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_cot) Then
                        condicao = _clause.JoinConditions(ColumnNames.Empresa_cot)
                    Else
                        ' Every property here passes the same positional arguments: an empty
                        ' string, the Equal operand, False, Nothing and "Cotacao". Only the column
                        ' name and the parameter differ.
                        condicao = New JoinCondition(ColumnNames.Empresa_cot, Parameters.Empresa_cot, "", WhereParameter.Operand.Equal, False, Nothing, "Cotacao")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Num_cot() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    ' Lookup is by bare column name. A Num_cot condition added through
                    ' AddJoinCondition with a Nothing clause is found here too.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_cot) Then
                        condicao = _clause.JoinConditions(ColumnNames.Num_cot)
                    Else
                        condicao = New JoinCondition(ColumnNames.Num_cot, Parameters.Num_cot, "", WhereParameter.Operand.Equal, False, Nothing, "Cotacao")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Data_cot() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Data_cot) Then
                        condicao = _clause.JoinConditions(ColumnNames.Data_cot)
                    Else
                        condicao = New JoinCondition(ColumnNames.Data_cot, Parameters.Data_cot, "", WhereParameter.Operand.Equal, False, Nothing, "Cotacao")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Cotador_cot() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Cotador_cot) Then
                        condicao = _clause.JoinConditions(ColumnNames.Cotador_cot)
                    Else
                        condicao = New JoinCondition(ColumnNames.Cotador_cot, Parameters.Cotador_cot, "", WhereParameter.Operand.Equal, False, Nothing, "Cotacao")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Status_cot() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Status_cot) Then
                        condicao = _clause.JoinConditions(ColumnNames.Status_cot)
                    Else
                        condicao = New JoinCondition(ColumnNames.Status_cot, Parameters.Status_cot, "", WhereParameter.Operand.Equal, False, Nothing, "Cotacao")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Obs_cot() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Obs_cot) Then
                        condicao = _clause.JoinConditions(ColumnNames.Obs_cot)
                    Else
                        condicao = New JoinCondition(ColumnNames.Obs_cot, Parameters.Obs_cot, "", WhereParameter.Operand.Equal, False, Nothing, "Cotacao")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Tipo_cot() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Tipo_cot) Then
                        condicao = _clause.JoinConditions(ColumnNames.Tipo_cot)
                    Else
                        condicao = New JoinCondition(ColumnNames.Tipo_cot, Parameters.Tipo_cot, "", WhereParameter.Operand.Equal, False, Nothing, "Cotacao")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Anexos_cot() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Anexos_cot) Then
                        condicao = _clause.JoinConditions(ColumnNames.Anexos_cot)
                    Else
                        condicao = New JoinCondition(ColumnNames.Anexos_cot, Parameters.Anexos_cot, "", WhereParameter.Operand.Equal, False, Nothing, "Cotacao")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Descricao_cot() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Descricao_cot) Then
                        condicao = _clause.JoinConditions(ColumnNames.Descricao_cot)
                    Else
                        condicao = New JoinCondition(ColumnNames.Descricao_cot, Parameters.Descricao_cot, "", WhereParameter.Operand.Equal, False, Nothing, "Cotacao")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property HistLanc_cot() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.HistLanc_cot) Then
                        condicao = _clause.JoinConditions(ColumnNames.HistLanc_cot)
                    Else
                        condicao = New JoinCondition(ColumnNames.HistLanc_cot, Parameters.HistLanc_cot, "", WhereParameter.Operand.Equal, False, Nothing, "Cotacao")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property CategMovFin_cot() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CategMovFin_cot) Then
                        condicao = _clause.JoinConditions(ColumnNames.CategMovFin_cot)
                    Else
                        condicao = New JoinCondition(ColumnNames.CategMovFin_cot, Parameters.CategMovFin_cot, "", WhereParameter.Operand.Equal, False, Nothing, "Cotacao")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property NumCotG_cot() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumCotG_cot) Then
                        condicao = _clause.JoinConditions(ColumnNames.NumCotG_cot)
                    Else
                        condicao = New JoinCondition(ColumnNames.NumCotG_cot, Parameters.NumCotG_cot, "", WhereParameter.Operand.Equal, False, Nothing, "Cotacao")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property CasaDecQtde_Cot() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CasaDecQtde_Cot) Then
                        condicao = _clause.JoinConditions(ColumnNames.CasaDecQtde_Cot)
                    Else
                        condicao = New JoinCondition(ColumnNames.CasaDecQtde_Cot, Parameters.CasaDecQtde_Cot, "", WhereParameter.Operand.Equal, False, Nothing, "Cotacao")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property CasaDecPreco_Cot() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CasaDecPreco_Cot) Then
                        condicao = _clause.JoinConditions(ColumnNames.CasaDecPreco_Cot)
                    Else
                        condicao = New JoinCondition(ColumnNames.CasaDecPreco_Cot, Parameters.CasaDecPreco_Cot, "", WhereParameter.Operand.Equal, False, Nothing, "Cotacao")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property HistLancPago_cot() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.HistLancPago_cot) Then
                        condicao = _clause.JoinConditions(ColumnNames.HistLancPago_cot)
                    Else
                        condicao = New JoinCondition(ColumnNames.HistLancPago_cot, Parameters.HistLancPago_cot, "", WhereParameter.Operand.Equal, False, Nothing, "Cotacao")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property EmailResposta_cot() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.EmailResposta_cot) Then
                        condicao = _clause.JoinConditions(ColumnNames.EmailResposta_cot)
                    Else
                        condicao = New JoinCondition(ColumnNames.EmailResposta_cot, Parameters.EmailResposta_cot, "", WhereParameter.Operand.Equal, False, Nothing, "Cotacao")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property TipoPrecoMeta_cot() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.TipoPrecoMeta_cot) Then
                        condicao = _clause.JoinConditions(ColumnNames.TipoPrecoMeta_cot)
                    Else
                        condicao = New JoinCondition(ColumnNames.TipoPrecoMeta_cot, Parameters.TipoPrecoMeta_cot, "", WhereParameter.Operand.Equal, False, Nothing, "Cotacao")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property UsrCad_cot() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_cot) Then
                        condicao = _clause.JoinConditions(ColumnNames.UsrCad_cot)
                    Else
                        condicao = New JoinCondition(ColumnNames.UsrCad_cot, Parameters.UsrCad_cot, "", WhereParameter.Operand.Equal, False, Nothing, "Cotacao")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property


            ''' <summary>
            ''' Set in the constructor. Every property looks up and adds conditions in this one
            ''' JoinParameter.
            ''' </summary>
            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' The first read caches the condition on this JoinClause. JoinsProxy builds a new
        ''' JoinClause on every indexer read, so this cache lasts only as long as the caller
        ''' keeps that instance. The condition itself stays in the JoinParameter.
        ''' </summary>
        Public ReadOnly Property Empresa_cot() As JoinCondition
            Get
                If _Empresa_cot_J Is Nothing Then
                    _Empresa_cot_J = TearOff.Empresa_cot
                End If
                Return _Empresa_cot_J
            End Get
        End Property

        Public ReadOnly Property Num_cot() As JoinCondition
            Get
                If _Num_cot_J Is Nothing Then
                    _Num_cot_J = TearOff.Num_cot
                End If
                Return _Num_cot_J
            End Get
        End Property

        Public ReadOnly Property Data_cot() As JoinCondition
            Get
                If _Data_cot_J Is Nothing Then
                    _Data_cot_J = TearOff.Data_cot
                End If
                Return _Data_cot_J
            End Get
        End Property

        Public ReadOnly Property Cotador_cot() As JoinCondition
            Get
                If _Cotador_cot_J Is Nothing Then
                    _Cotador_cot_J = TearOff.Cotador_cot
                End If
                Return _Cotador_cot_J
            End Get
        End Property

        Public ReadOnly Property Status_cot() As JoinCondition
            Get
                If _Status_cot_J Is Nothing Then
                    _Status_cot_J = TearOff.Status_cot
                End If
                Return _Status_cot_J
            End Get
        End Property

        Public ReadOnly Property Obs_cot() As JoinCondition
            Get
                If _Obs_cot_J Is Nothing Then
                    _Obs_cot_J = TearOff.Obs_cot
                End If
                Return _Obs_cot_J
            End Get
        End Property

        Public ReadOnly Property Tipo_cot() As JoinCondition
            Get
                If _Tipo_cot_J Is Nothing Then
                    _Tipo_cot_J = TearOff.Tipo_cot
                End If
                Return _Tipo_cot_J
            End Get
        End Property

        Public ReadOnly Property Anexos_cot() As JoinCondition
            Get
                If _Anexos_cot_J Is Nothing Then
                    _Anexos_cot_J = TearOff.Anexos_cot
                End If
                Return _Anexos_cot_J
            End Get
        End Property

        Public ReadOnly Property Descricao_cot() As JoinCondition
            Get
                If _Descricao_cot_J Is Nothing Then
                    _Descricao_cot_J = TearOff.Descricao_cot
                End If
                Return _Descricao_cot_J
            End Get
        End Property

        Public ReadOnly Property HistLanc_cot() As JoinCondition
            Get
                If _HistLanc_cot_J Is Nothing Then
                    _HistLanc_cot_J = TearOff.HistLanc_cot
                End If
                Return _HistLanc_cot_J
            End Get
        End Property

        Public ReadOnly Property CategMovFin_cot() As JoinCondition
            Get
                If _CategMovFin_cot_J Is Nothing Then
                    _CategMovFin_cot_J = TearOff.CategMovFin_cot
                End If
                Return _CategMovFin_cot_J
            End Get
        End Property

        Public ReadOnly Property NumCotG_cot() As JoinCondition
            Get
                If _NumCotG_cot_J Is Nothing Then
                    _NumCotG_cot_J = TearOff.NumCotG_cot
                End If
                Return _NumCotG_cot_J
            End Get
        End Property

        Public ReadOnly Property CasaDecQtde_Cot() As JoinCondition
            Get
                If _CasaDecQtde_Cot_J Is Nothing Then
                    _CasaDecQtde_Cot_J = TearOff.CasaDecQtde_Cot
                End If
                Return _CasaDecQtde_Cot_J
            End Get
        End Property

        Public ReadOnly Property CasaDecPreco_Cot() As JoinCondition
            Get
                If _CasaDecPreco_Cot_J Is Nothing Then
                    _CasaDecPreco_Cot_J = TearOff.CasaDecPreco_Cot
                End If
                Return _CasaDecPreco_Cot_J
            End Get
        End Property

        Public ReadOnly Property HistLancPago_cot() As JoinCondition
            Get
                If _HistLancPago_cot_J Is Nothing Then
                    _HistLancPago_cot_J = TearOff.HistLancPago_cot
                End If
                Return _HistLancPago_cot_J
            End Get
        End Property

        Public ReadOnly Property EmailResposta_cot() As JoinCondition
            Get
                If _EmailResposta_cot_J Is Nothing Then
                    _EmailResposta_cot_J = TearOff.EmailResposta_cot
                End If
                Return _EmailResposta_cot_J
            End Get
        End Property

        Public ReadOnly Property TipoPrecoMeta_cot() As JoinCondition
            Get
                If _TipoPrecoMeta_cot_J Is Nothing Then
                    _TipoPrecoMeta_cot_J = TearOff.TipoPrecoMeta_cot
                End If
                Return _TipoPrecoMeta_cot_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_cot() As JoinCondition
            Get
                If _UsrCad_cot_J Is Nothing Then
                    _UsrCad_cot_J = TearOff.UsrCad_cot
                End If
                Return _UsrCad_cot_J
            End Get
        End Property


        ''' <summary>
        ''' Per-clause caches, cleared by ClearJoinConditions together with the JoinParameter's
        ''' dictionary.
        ''' </summary>
        Private _Empresa_cot_J As JoinCondition = Nothing
        Private _Num_cot_J As JoinCondition = Nothing
        Private _Data_cot_J As JoinCondition = Nothing
        Private _Cotador_cot_J As JoinCondition = Nothing
        Private _Status_cot_J As JoinCondition = Nothing
        Private _Obs_cot_J As JoinCondition = Nothing
        Private _Tipo_cot_J As JoinCondition = Nothing
        Private _Anexos_cot_J As JoinCondition = Nothing
        Private _Descricao_cot_J As JoinCondition = Nothing
        Private _HistLanc_cot_J As JoinCondition = Nothing
        Private _CategMovFin_cot_J As JoinCondition = Nothing
        Private _NumCotG_cot_J As JoinCondition = Nothing
        Private _CasaDecQtde_Cot_J As JoinCondition = Nothing
        Private _CasaDecPreco_Cot_J As JoinCondition = Nothing
        Private _HistLancPago_cot_J As JoinCondition = Nothing
        Private _EmailResposta_cot_J As JoinCondition = Nothing
        Private _TipoPrecoMeta_cot_J As JoinCondition = Nothing
        Private _UsrCad_cot_J As JoinCondition = Nothing

        ''' <summary>
        ''' The join this clause edits, set in the constructor and never replaced.
        ''' </summary>
        Private _joinparameter As JoinParameter
        ''' <summary>
        ''' Created on the first TearOff read and kept even after ClearJoinConditions.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' A join list that hands out JoinClause wrappers by alias, so callers get the per-column
    ''' shortcuts for a stored join.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Every read wraps the stored JoinParameter in a new JoinClause. An alias that is not
        ''' registered returns Nothing, so callers must check before using the result. Shadows
        ''' hides the base indexer only when the object is typed as JoinsProxy.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                Dim clausula As JoinClause
                If MyBase.Contains(JoinedAlias) Then
                    ' MyBase.Item reaches the base indexer that this Shadows property hides, and
                    ' returns the stored JoinParameter.
                    clausula = New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    clausula = Nothing
                End If
                Return clausula
            End Get
        End Property
    End Class

#End Region

#Region "ColumnNames"

    ''' <summary>
    ''' Exposed to COM. Each property returns the same text as the matching ColumnNames
    ''' constant, so the two lists must be kept identical.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> _
    Public Class CotacaoColumnNames

        Public ReadOnly Property Empresa_cot() As String
            Get
                Return "Empresa_cot"
            End Get
        End Property

        Public ReadOnly Property Num_cot() As String
            Get
                Return "Num_cot"
            End Get
        End Property

        Public ReadOnly Property Data_cot() As String
            Get
                Return "Data_cot"
            End Get
        End Property

        Public ReadOnly Property Cotador_cot() As String
            Get
                Return "Cotador_cot"
            End Get
        End Property

        Public ReadOnly Property Status_cot() As String
            Get
                Return "Status_cot"
            End Get
        End Property

        Public ReadOnly Property Obs_cot() As String
            Get
                Return "Obs_cot"
            End Get
        End Property

        Public ReadOnly Property Tipo_cot() As String
            Get
                Return "Tipo_cot"
            End Get
        End Property

        Public ReadOnly Property Anexos_cot() As String
            Get
                Return "Anexos_cot"
            End Get
        End Property

        Public ReadOnly Property Descricao_cot() As String
            Get
                Return "Descricao_cot"
            End Get
        End Property

        Public ReadOnly Property HistLanc_cot() As String
            Get
                Return "HistLanc_cot"
            End Get
        End Property

        Public ReadOnly Property CategMovFin_cot() As String
            Get
                Return "CategMovFin_cot"
            End Get
        End Property

        Public ReadOnly Property NumCotG_cot() As String
            Get
                Return "NumCotG_cot"
            End Get
        End Property

        ''' <summary>
        ''' Capital C in _Cot, as in the ColumnNames constant.
        ''' </summary>
        Public ReadOnly Property CasaDecQtde_Cot() As String
            Get
                Return "CasaDecQtde_Cot"
            End Get
        End Property

        Public ReadOnly Property CasaDecPreco_Cot() As String
            Get
                Return "CasaDecPreco_Cot"
            End Get
        End Property

        Public ReadOnly Property HistLancPago_cot() As String
            Get
                Return "HistLancPago_cot"
            End Get
        End Property

        Public ReadOnly Property EmailResposta_cot() As String
            Get
                Return "EmailResposta_cot"
            End Get
        End Property

        Public ReadOnly Property TipoPrecoMeta_cot() As String
            Get
                Return "TipoPrecoMeta_cot"
            End Get
        End Property

        Public ReadOnly Property UsrCad_cot() As String
            Get
                Return "UsrCad_cot"
            End Get
        End Property


    End Class


#End Region

End Class
