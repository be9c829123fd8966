' Exposes one SQL Server table as an ADO recordset-backed entity for the rest of the program.
' Typed properties read and write the current row through per-instance Field slots, their s_ twins
' turn null into an empty string and back, and the nested Parameters class supplies the name, SQL
' type and size that every command, filter and join uses. Rows are loaded through LoadAll,
' LoadByPrimaryKey or the inherited Query, which the Where, Aggregate and Joins builders fill with
' conditions beforehand and which keep per-column caches until their reset methods run. Saving
' goes through GetInsertCommand, GetUpdateCommand and GetDeleteCommand, all of which depend on
' CreateParameters appending the key last. The info-based AddNew, Insert and Alter validate
' required fields before anything else, Delete removes the row from the table and then from the
' loaded rows, and GetInfoData copies the current row back into a detached info object.
Imports Talledex.UAU.DAL
Imports System.Text
Imports UAUADODB
Imports System.Runtime.InteropServices
Imports System.Collections.Specialized


''' <summary>
''' Abstract data-access base for the ReconhecimentoJurosObra table. Num_RJO is the single
''' identity key. All other columns are exposed as typed properties, as string properties, and
''' through where, aggregate and join builders.
''' </summary>
Public MustInherit Class _ReconhecimentoJurosObra
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column for this instance and is passed to GetField together
    ''' with the column name by every property.
    ''' </summary>
    Private fields As MyFields = New MyFields

    ''' <summary>
    ''' Runs when a subclass instance is created, before any load, builder or command method, so
    ''' QuerySource is already set when LoadAll, the where tear-offs, GetInsertCommand and
    ''' GetDeleteCommand read it. Changing the table name here does not change the literal table
    ''' name passed by the join tear-offs further down.
    ''' </summary>
    Public Sub New()
        ' QuerySource is the table name written into every generated SELECT, INSERT and
        ' DELETE. It is also the key under which where parameters are registered.
        Me.QuerySource = "ReconhecimentoJurosObra"
    End Sub

    ''' <summary>
    ''' Adds an empty row through the base class, with no validation and no copied values.
    ''' AddNew(info) below calls MyBase.AddNew directly, so anything added to this override would
    ''' not run on that path.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Returns the Boolean reported by LoadFromSql for a SELECT of every column and every row. The
    ''' table name is inserted without square brackets here, whereas LoadByPrimaryKey and the three
    ''' command builders wrap it in brackets.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parametros As ListDictionary = Nothing
        ' No parameters are bound, so Nothing is passed in place of a parameter list.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads at most the row whose identity equals Num_RJO, through a parameter rather than
    ''' text placed inside the statement.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_RJO As Long) As Boolean
        ' A ListDictionary enumerates its entries in the order they were added. Here it holds one
        ' entry, with the Parameter object as the key and the Long key value as that entry's
        ' value.
        Dim parametros As ListDictionary = New ListDictionary
        Dim strWhere As String = ""
        ' Parameters.Num_RJO builds a new Parameter object on this read, so the object stored in
        ' the dictionary is not the one GetDeleteCommand or CreateParameters use.
        parametros.Add(Parameters.Num_RJO, Num_RJO)
        ' The parameter list built above is turned into text placed in front of the SELECT, so
        ' the same ListDictionary is passed again to LoadFromSql for binding.
        Dim strSql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' strWhere is still empty when it is concatenated here, so the text ends in "WHERE ".
        ' The key condition comes from GetWherePrimaryKey on the next line and is appended in
        ' the LoadFromSql call.
        strSql = strSql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
        ' Because this assignment comes after strSql was built, the condition is appended only in
        ' the call below. Moving it above the concatenation would place the condition inside
        ' strSql, and the call would then add it a second time.
        strWhere = MyBase.GetWherePrimaryKey()
        ' For key 42 the statement sent is the declaration text for @Num_RJO, then "SELECT * FROM
        ' [ReconhecimentoJurosObra] WHERE " and the key condition, with 42 supplied from
        ' parametros. The Boolean from LoadFromSql is passed back unchanged.
        Return MyBase.LoadFromSql(strSql & strWhere, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' A Static local in an instance method is kept per instance, so each entity creates its
    ''' names object once and then returns the same one.
    ''' </summary>
    Public Function ColumnNamesCOM() As ReconhecimentoJurosObraColumnNames
        Static objColumnNames As ReconhecimentoJurosObraColumnNames
        If objColumnNames Is Nothing Then
            ' The names object holds no state of its own, since each of its properties returns a
            ' constant literal, so keeping one per entity costs only the first allocation.
            objColumnNames = New ReconhecimentoJurosObraColumnNames
        End If
        Return objColumnNames
    End Function

#Region "Properties"
    ''' <summary>
    ''' The identity key. It is set by the database on insert and read back through the output
    ''' parameter.
    ''' </summary>
    Public Overridable Property Num_RJO() As Long
        Get
            ' The slot handed to GetField comes from this instance's own MyFields object, created
            ' together with the entity, while the second argument names the column in the row. The
            ' same pair of slot and column constant is used by the getter, the setter and the
            ' string twin of each column.
            Return MyBase.GetLong(MyBase.GetField(fields.Num_RJO, ColumnNames.Num_RJO))
        End Get
        Set(ByVal Value As Long)
            ' AddNew(info) never copies Num_RJO into the row, so a key reaches the current row
            ' here only when a caller sets it, either directly or through s_Num_RJO.
            MyBase.SetLong(MyBase.GetField(fields.Num_RJO, ColumnNames.Num_RJO), Value)
        End Set
    End Property

    ''' <summary>
    ''' CNPJ values are kept as text. The matching parameter holds 14 characters, which fits the
    ''' digits of a CNPJ but not a punctuated form.
    ''' </summary>
    Public Overridable Property NU_CNPJ_AGRUPADOR_RJO() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.NU_CNPJ_AGRUPADOR_RJO, ColumnNames.NU_CNPJ_AGRUPADOR_RJO))
        End Get
        Set(ByVal Value As String)
            ' Nothing in this setter checks the 14-character size declared in
            ' Parameters.NU_CNPJ_AGRUPADOR_RJO, so the value is handed on at whatever length the
            ' caller gives.
            MyBase.SetString(MyBase.GetField(fields.NU_CNPJ_AGRUPADOR_RJO, ColumnNames.NU_CNPJ_AGRUPADOR_RJO), Value)
        End Set
    End Property

    ''' <summary>
    ''' Declared with the same 14-character VarChar parameter as NU_CNPJ_AGRUPADOR_RJO.
    ''' ValidaDadosNotNull rejects an info whose value is Nothing, but an empty string is not
    ''' Nothing and passes.
    ''' </summary>
    Public Overridable Property NU_CNPJ_CONSTRUTORA_RJO() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.NU_CNPJ_CONSTRUTORA_RJO, ColumnNames.NU_CNPJ_CONSTRUTORA_RJO))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.NU_CNPJ_CONSTRUTORA_RJO, ColumnNames.NU_CNPJ_CONSTRUTORA_RJO), Value)
        End Set
    End Property

    ''' <summary>
    ''' A Long matches the BigInt parameter, so values up to 9,223,372,036,854,775,807 bind without
    ''' narrowing. This column is not in ValidaDadosNotNull's list, and a Long can never be Nothing.
    ''' </summary>
    Public Overridable Property NU_APF_RJO() As Long
        Get
            Return MyBase.GetLong(MyBase.GetField(fields.NU_APF_RJO, ColumnNames.NU_APF_RJO))
        End Get
        Set(ByVal Value As Long)
            MyBase.SetLong(MyBase.GetField(fields.NU_APF_RJO, ColumnNames.NU_APF_RJO), Value)
        End Set
    End Property

    ''' <summary>
    ''' Limited to 50 characters by its parameter and required by ValidaDadosNotNull, which tests
    ''' only for Nothing, so an empty string still counts as filled.
    ''' </summary>
    Public Overridable Property NO_EMPREENDIMENTO_RJO() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.NO_EMPREENDIMENTO_RJO, ColumnNames.NO_EMPREENDIMENTO_RJO))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.NO_EMPREENDIMENTO_RJO, ColumnNames.NO_EMPREENDIMENTO_RJO), Value)
        End Set
    End Property

    ''' <summary>
    ''' Holds either a CPF or a CNPJ in the same 14-character column.
    ''' </summary>
    Public Overridable Property NU_CPF_CNPJ_MUTUARIO_RJO() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.NU_CPF_CNPJ_MUTUARIO_RJO, ColumnNames.NU_CPF_CNPJ_MUTUARIO_RJO))
        End Get
        Set(ByVal Value As String)
            ' Unlike its s_ twin, this setter has no empty-string branch, so an empty string goes
            ' to SetString as it is rather than making the column null.
            MyBase.SetString(MyBase.GetField(fields.NU_CPF_CNPJ_MUTUARIO_RJO, ColumnNames.NU_CPF_CNPJ_MUTUARIO_RJO), Value)
        End Set
    End Property

    ''' <summary>
    ''' Limited to 50 characters, like NO_EMPREENDIMENTO_RJO, and required by ValidaDadosNotNull.
    ''' The where and join tear-offs create its conditions with the Equal operand.
    ''' </summary>
    Public Overridable Property NO_MUTUARIO_RJO() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.NO_MUTUARIO_RJO, ColumnNames.NO_MUTUARIO_RJO))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.NO_MUTUARIO_RJO, ColumnNames.NO_MUTUARIO_RJO), Value)
        End Set
    End Property

    ''' <summary>
    ''' The 30-character parameter is the only VarChar of that size in this class. The value is
    ''' required by ValidaDadosNotNull and kept as a string, so any leading zeros the caller
    ''' supplies are not lost to a numeric conversion.
    ''' </summary>
    Public Overridable Property NU_CONTRATO_RJO() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.NU_CONTRATO_RJO, ColumnNames.NU_CONTRATO_RJO))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.NU_CONTRATO_RJO, ColumnNames.NU_CONTRATO_RJO), Value)
        End Set
    End Property

    ''' <summary>
    ''' The three business dates below are all required by ValidaDadosNotNull. They cannot be
    ''' left at the unset Date value when saving through the info-based methods.
    ''' </summary>
    Public Overridable Property DT_VENCIMENTO_RJO() As Date
        Get
            ' The getter does not test for null. When that distinction matters,
            ' s_DT_VENCIMENTO_RJO checks IsColumnNull first and returns an empty string for a null
            ' column.
            Return MyBase.GetDateTime(MyBase.GetField(fields.DT_VENCIMENTO_RJO, ColumnNames.DT_VENCIMENTO_RJO))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(fields.DT_VENCIMENTO_RJO, ColumnNames.DT_VENCIMENTO_RJO), Value)
        End Set
    End Property

    ''' <summary>
    ''' Required like the other two business dates. VR_PAGO_RJO is not checked by validation, so an
    ''' info can pass with a payment date and a zero amount.
    ''' </summary>
    Public Overridable Property DT_PAGAMENTO_RJO() As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DT_PAGAMENTO_RJO, ColumnNames.DT_PAGAMENTO_RJO))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(fields.DT_PAGAMENTO_RJO, ColumnNames.DT_PAGAMENTO_RJO), Value)
        End Set
    End Property

    ''' <summary>
    ''' Third required business date, declared as DateTime with size 0 like every date parameter in
    ''' this class.
    ''' </summary>
    Public Overridable Property DT_REMESSA_RJO() As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DT_REMESSA_RJO, ColumnNames.DT_REMESSA_RJO))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(fields.DT_REMESSA_RJO, ColumnNames.DT_REMESSA_RJO), Value)
        End Set
    End Property

    ''' <summary>
    ''' Kept as Double. The parameter below declares precision 18 and scale 2.
    ''' </summary>
    Public Overridable Property VR_PAGO_RJO() As Double
        Get
            ' Double is binary floating point, so a decimal amount such as 0.1 is held as the
            ' nearest binary value. Sums computed in memory can therefore differ slightly from the
            ' scale-2 values declared for the column.
            Return MyBase.GetDouble(MyBase.GetField(fields.VR_PAGO_RJO, ColumnNames.VR_PAGO_RJO))
        End Get
        Set(ByVal Value As Double)
            ' No range or sign check is made here, and VR_PAGO_RJO is not among the fields
            ' ValidaDadosNotNull tests, so a negative amount is accepted.
            MyBase.SetDouble(MyBase.GetField(fields.VR_PAGO_RJO, ColumnNames.VR_PAGO_RJO), Value)
        End Set
    End Property

    ''' <summary>
    ''' Limited to 20 characters by its parameter and required by ValidaDadosNotNull. As a string it
    ''' keeps any separators or leading zeros the caller supplies.
    ''' </summary>
    Public Overridable Property NU_CONTA_CORRENTE_RJO() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.NU_CONTA_CORRENTE_RJO, ColumnNames.NU_CONTA_CORRENTE_RJO))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.NU_CONTA_CORRENTE_RJO, ColumnNames.NU_CONTA_CORRENTE_RJO), Value)
        End Set
    End Property

    ''' <summary>
    ''' A Byte holds 0 to 255, matching the TinyInt parameter.
    ''' </summary>
    Public Overridable Property NO_OPERACAO() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.NO_OPERACAO, ColumnNames.NO_OPERACAO))
        End Get
        Set(ByVal Value As Byte)
            ' Assigning an Integer such as 300 to this Byte property needs a narrowing conversion,
            ' which throws OverflowException before the setter runs, so the column is not touched.
            MyBase.SetByte(MyBase.GetField(fields.NO_OPERACAO, ColumnNames.NO_OPERACAO), Value)
        End Set
    End Property

    ''' <summary>
    ''' Limited to 8 characters, the same size as UsrAtInat_RJO, and required by ValidaDadosNotNull.
    ''' </summary>
    Public Overridable Property UsrCad_RJO() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_RJO, ColumnNames.UsrCad_RJO))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_RJO, ColumnNames.UsrCad_RJO), Value)
        End Set
    End Property

    ''' <summary>
    ''' Required by ValidaDadosNotNull. Nothing in this class fills it from the clock; AddNew(info)
    ''' copies whatever date the info carries.
    ''' </summary>
    Public Overridable Property DataCad_RJO() As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_RJO, ColumnNames.DataCad_RJO))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_RJO, ColumnNames.DataCad_RJO), Value)
        End Set
    End Property

    ''' <summary>
    ''' A Boolean cannot be Nothing, which is why ValidaDadosNotNull has no check for this column.
    ''' </summary>
    Public Overridable Property Ativo_RJO() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.Ativo_RJO, ColumnNames.Ativo_RJO))
        End Get
        Set(ByVal Value As Boolean)
            ' The typed setter writes only True or False. Within this class, the only call that
            ' makes Ativo_RJO null is in s_Ativo_RJO, when it receives an empty string.
            MyBase.SetBoolean(MyBase.GetField(fields.Ativo_RJO, ColumnNames.Ativo_RJO), Value)
        End Set
    End Property

    ''' <summary>
    ''' Together with DataAtInat_RJO, this is one of the two optional columns. Null is carried
    ''' explicitly in AddNew and GetInfoData.
    ''' </summary>
    Public Overridable Property UsrAtInat_RJO() As String
        Get
            ' A null column read here goes through GetString without any check. GetInfoData avoids
            ' that path by testing IsColumnNull on this column first.
            Return MyBase.GetString(MyBase.GetField(fields.UsrAtInat_RJO, ColumnNames.UsrAtInat_RJO))
        End Get
        Set(ByVal Value As String)
            ' Limited to 8 characters like UsrCad_RJO. Setting it through this property stores a
            ' value; AddNew(info) calls SetColumnNull instead when the info's column is null.
            MyBase.SetString(MyBase.GetField(fields.UsrAtInat_RJO, ColumnNames.UsrAtInat_RJO), Value)
        End Set
    End Property

    Public Overridable Property DataAtInat_RJO() As Date
        Get
            ' When the column is null, GetInfoData skips this getter and leaves the info's
            ' DataAtInat_RJO at its default.
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAtInat_RJO, ColumnNames.DataAtInat_RJO))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAtInat_RJO, ColumnNames.DataAtInat_RJO), Value)
        End Set
    End Property
#End Region

#Region "String Properties"
    ''' <summary>
    ''' A null column reads as an empty string. Writing an empty string stores null, and any
    ''' other value is parsed into the typed property.
    ''' </summary>
    Public Overridable Property s_Num_RJO() As String
        Get
            ' IsColumnNull is tested before GetField, so a null column never goes through the
            ' typed conversion in GetLongAsString.
            If MyBase.IsColumnNull(ColumnNames.Num_RJO) Then
                Return String.Empty
            Else
                ' GetLongAsString formats the typed value; for a row whose key is 42 this property
                ' returns that key as text.
                Return MyBase.GetLongAsString(MyBase.GetField(fields.Num_RJO, ColumnNames.Num_RJO))
            End If
        End Get
        Set(ByVal Value As String)
            ' In VB a string compared with = treats Nothing as empty, so assigning Nothing
            ' also sets the column to null.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Num_RJO)
            Else
                ' The text is parsed by SetLongAsString and the result is stored through the typed
                ' Num_RJO property. Because that property is Overridable, an override of Num_RJO
                ' in a subclass also runs on this path.
                Me.Num_RJO = MyBase.SetLongAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NU_CNPJ_AGRUPADOR_RJO() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NU_CNPJ_AGRUPADOR_RJO) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.NU_CNPJ_AGRUPADOR_RJO, ColumnNames.NU_CNPJ_AGRUPADOR_RJO))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NU_CNPJ_AGRUPADOR_RJO)
            Else
                ' SetStringAsString is used even though both sides are strings, so string columns
                ' take the same route as the numeric and date ones.
                Me.NU_CNPJ_AGRUPADOR_RJO = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NU_CNPJ_CONSTRUTORA_RJO() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NU_CNPJ_CONSTRUTORA_RJO) Then
                Return String.Empty
            Else
                ' Reading through this twin tells a null NU_CNPJ_CONSTRUTORA_RJO, returned as
                ' String.Empty, apart from a stored value; the typed getter offers no such check.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.NU_CNPJ_CONSTRUTORA_RJO, ColumnNames.NU_CNPJ_CONSTRUTORA_RJO))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NU_CNPJ_CONSTRUTORA_RJO)
            Else
                Me.NU_CNPJ_CONSTRUTORA_RJO = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NU_APF_RJO() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NU_APF_RJO) Then
                Return String.Empty
            Else
                Return MyBase.GetLongAsString(MyBase.GetField(fields.NU_APF_RJO, ColumnNames.NU_APF_RJO))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NU_APF_RJO)
            Else
                ' If SetLongAsString throws on text such as "abc", the assignment to NU_APF_RJO
                ' never happens and the column keeps its previous value.
                Me.NU_APF_RJO = MyBase.SetLongAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NO_EMPREENDIMENTO_RJO() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NO_EMPREENDIMENTO_RJO) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.NO_EMPREENDIMENTO_RJO, ColumnNames.NO_EMPREENDIMENTO_RJO))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NO_EMPREENDIMENTO_RJO)
            Else
                ' Storing null through this path is not checked locally: ValidaDadosNotNull only
                ' inspects info objects, so a required column such as this one can be made null on
                ' the row here.
                Me.NO_EMPREENDIMENTO_RJO = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NU_CPF_CNPJ_MUTUARIO_RJO() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NU_CPF_CNPJ_MUTUARIO_RJO) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.NU_CPF_CNPJ_MUTUARIO_RJO, ColumnNames.NU_CPF_CNPJ_MUTUARIO_RJO))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NU_CPF_CNPJ_MUTUARIO_RJO)
            Else
                ' A CPF and a CNPJ both pass through this same setter; nothing here checks which
                ' of the two the text is, or its length against the 14-character parameter.
                Me.NU_CPF_CNPJ_MUTUARIO_RJO = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NO_MUTUARIO_RJO() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NO_MUTUARIO_RJO) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.NO_MUTUARIO_RJO, ColumnNames.NO_MUTUARIO_RJO))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NO_MUTUARIO_RJO)
            Else
                Me.NO_MUTUARIO_RJO = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NU_CONTRATO_RJO() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NU_CONTRATO_RJO) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.NU_CONTRATO_RJO, ColumnNames.NU_CONTRATO_RJO))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NU_CONTRATO_RJO)
            Else
                Me.NU_CONTRATO_RJO = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DT_VENCIMENTO_RJO() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DT_VENCIMENTO_RJO) Then
                Return String.Empty
            Else
                ' Formatting is left to GetDateTimeAsString. All five date columns use this same
                ' helper, so any format change there affects each of them alike.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DT_VENCIMENTO_RJO, ColumnNames.DT_VENCIMENTO_RJO))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DT_VENCIMENTO_RJO)
            Else
                ' SetDateTimeAsString parses the text first, and only its result reaches the typed
                ' DT_VENCIMENTO_RJO setter; a parse failure leaves the column as it was.
                Me.DT_VENCIMENTO_RJO = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DT_PAGAMENTO_RJO() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DT_PAGAMENTO_RJO) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DT_PAGAMENTO_RJO, ColumnNames.DT_PAGAMENTO_RJO))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DT_PAGAMENTO_RJO)
            Else
                ' Clearing this date with an empty string makes the column null, whereas an info
                ' carrying an unset DT_PAGAMENTO_RJO would be rejected by ValidaDadosNotNull.
                Me.DT_PAGAMENTO_RJO = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DT_REMESSA_RJO() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DT_REMESSA_RJO) Then
                Return String.Empty
            Else
                ' A null DT_REMESSA_RJO reads as String.Empty, and passing that same empty string
                ' back to the setter below restores the null, so the value round-trips.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DT_REMESSA_RJO, ColumnNames.DT_REMESSA_RJO))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DT_REMESSA_RJO)
            Else
                Me.DT_REMESSA_RJO = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_VR_PAGO_RJO() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.VR_PAGO_RJO) Then
                Return String.Empty
            Else
                ' The number of decimals shown depends on GetDoubleAsString, not on the scale 2
                ' declared in Parameters.VR_PAGO_RJO, which is not passed here.
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.VR_PAGO_RJO, ColumnNames.VR_PAGO_RJO))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.VR_PAGO_RJO)
            Else
                ' Text such as "1234.56" is parsed by SetDoubleAsString; how the decimal separator
                ' is treated is left to that helper.
                Me.VR_PAGO_RJO = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NU_CONTA_CORRENTE_RJO() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NU_CONTA_CORRENTE_RJO) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.NU_CONTA_CORRENTE_RJO, ColumnNames.NU_CONTA_CORRENTE_RJO))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NU_CONTA_CORRENTE_RJO)
            Else
                Me.NU_CONTA_CORRENTE_RJO = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NO_OPERACAO() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NO_OPERACAO) Then
                Return String.Empty
            Else
                ' GetByteAsString returns the stored value, within the Byte range of 0 to 255, as
                ' text.
                Return MyBase.GetByteAsString(MyBase.GetField(fields.NO_OPERACAO, ColumnNames.NO_OPERACAO))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NO_OPERACAO)
            Else
                ' Text such as "300" must become a Byte before the typed setter runs, so if that
                ' conversion throws, nothing is stored.
                Me.NO_OPERACAO = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_RJO() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrCad_RJO) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_RJO, ColumnNames.UsrCad_RJO))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_RJO)
            Else
                Me.UsrCad_RJO = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCad_RJO() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataCad_RJO) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_RJO, ColumnNames.DataCad_RJO))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataCad_RJO)
            Else
                ' Parsing happens in SetDateTimeAsString, and DataCad_RJO is then stored through
                ' the typed setter like every other date twin.
                Me.DataCad_RJO = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' An empty string stores null rather than False. Ativo_RJO therefore ends up null, not
    ''' False, when cleared through this property.
    ''' </summary>
    Public Overridable Property s_Ativo_RJO() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Ativo_RJO) Then
                Return String.Empty
            Else
                ' GetBooleanAsString decides the text used for True and False, while the setter
                ' parses through SetBooleanAsString. The two helpers must agree for a value read
                ' here to be written back unchanged.
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Ativo_RJO, ColumnNames.Ativo_RJO))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Ativo_RJO)
            Else
                Me.Ativo_RJO = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAtInat_RJO() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrAtInat_RJO) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAtInat_RJO, ColumnNames.UsrAtInat_RJO))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsrAtInat_RJO)
            Else
                Me.UsrAtInat_RJO = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataAtInat_RJO() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataAtInat_RJO) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAtInat_RJO, ColumnNames.DataAtInat_RJO))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataAtInat_RJO)
            Else
                ' Writing an empty string here gives the same null state that AddNew(info) sets
                ' when the info's DataAtInat_RJO column is null.
                Me.DataAtInat_RJO = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property
#End Region

#Region "Parameters"
    ''' <summary>
    ''' Each property returns a new Parameter on every read. Its name without "@" must equal the
    ''' column name, because INSERT and join code derive column names from it.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Num_RJO() As Parameter
            Get
                ' Size 0 is passed for fixed-length types. Only the VarChar parameters carry a
                ' length.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_RJO", SqlDbType.BigInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' VarChar of size 14, the declaration shared by the three columns in this class whose
        ''' names contain CNPJ.
        ''' </summary>
        Public Shared ReadOnly Property NU_CNPJ_AGRUPADOR_RJO() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NU_CNPJ_AGRUPADOR_RJO", SqlDbType.VarChar, 14)
            End Get
        End Property

        Public Shared ReadOnly Property NU_CNPJ_CONSTRUTORA_RJO() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NU_CNPJ_CONSTRUTORA_RJO", SqlDbType.VarChar, 14)
            End Get
        End Property

        Public Shared ReadOnly Property NU_APF_RJO() As Parameter
            Get
                ' BigInt with size 0, the same declaration as the key, matching the Long property.
                Return UAUADODBUtil.CriaADODBAParameter("@NU_APF_RJO", SqlDbType.BigInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NO_EMPREENDIMENTO_RJO() As Parameter
            Get
                ' Project and borrower names are limited to 50 characters.
                Return UAUADODBUtil.CriaADODBAParameter("@NO_EMPREENDIMENTO_RJO", SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property NU_CPF_CNPJ_MUTUARIO_RJO() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NU_CPF_CNPJ_MUTUARIO_RJO", SqlDbType.VarChar, 14)
            End Get
        End Property

        Public Shared ReadOnly Property NO_MUTUARIO_RJO() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NO_MUTUARIO_RJO", SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property NU_CONTRATO_RJO() As Parameter
            Get
                ' Contract numbers are limited to 30 characters.
                Return UAUADODBUtil.CriaADODBAParameter("@NU_CONTRATO_RJO", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property DT_VENCIMENTO_RJO() As Parameter
            Get
                ' DateTime with size 0. The three business dates, DataCad_RJO and DataAtInat_RJO
                ' all use this same declaration.
                Return UAUADODBUtil.CriaADODBAParameter("@DT_VENCIMENTO_RJO", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DT_PAGAMENTO_RJO() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DT_PAGAMENTO_RJO", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DT_REMESSA_RJO() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DT_REMESSA_RJO", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property VR_PAGO_RJO() As Parameter
            Get
                ' This is the only parameter built with an ADO data type and a precision and
                ' scale, 18 and 2, instead of a SqlDbType and a size.
                Return UAUADODBUtil.CriaADODBAParameter("@VR_PAGO_RJO", DataTypeEnum.adDouble, 18, 2)
            End Get
        End Property

        Public Shared ReadOnly Property NU_CONTA_CORRENTE_RJO() As Parameter
            Get
                ' Account numbers are limited to 20 characters.
                Return UAUADODBUtil.CriaADODBAParameter("@NU_CONTA_CORRENTE_RJO", SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property NO_OPERACAO() As Parameter
            Get
                ' TinyInt with size 0, matching the Byte property's range of 0 to 255.
                Return UAUADODBUtil.CriaADODBAParameter("@NO_OPERACAO", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_RJO() As Parameter
            Get
                ' User names here and in UsrAtInat_RJO are limited to 8 characters.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_RJO", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_RJO() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_RJO", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Ativo_RJO() As Parameter
            Get
                ' Bit with size 0, carrying the Boolean Ativo_RJO.
                Return UAUADODBUtil.CriaADODBAParameter("@Ativo_RJO", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAtInat_RJO() As Parameter
            Get
                ' Same 8-character VarChar as UsrCad_RJO.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAtInat_RJO", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataAtInat_RJO() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAtInat_RJO", SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' COM-visible copy of the column names, returned by ColumnNamesCOM, because the constants
    ''' in ColumnNames are hidden from COM. Its values must stay equal to those constants.
    ''' </summary>
    <ComClass()> _
    Public Class ReconhecimentoJurosObraColumnNames

        ''' <summary>
        ''' Each property returns the literal directly. A change here must be matched in ColumnNames
        ''' by hand, because nothing in the class ties the two sets of names together.
        ''' </summary>
        Public ReadOnly Property Num_RJO() As String
            Get
                Return "Num_RJO"
            End Get
        End Property

        Public ReadOnly Property NU_CNPJ_AGRUPADOR_RJO() As String
            Get
                Return "NU_CNPJ_AGRUPADOR_RJO"
            End Get
        End Property

        Public ReadOnly Property NU_CNPJ_CONSTRUTORA_RJO() As String
            Get
                Return "NU_CNPJ_CONSTRUTORA_RJO"
            End Get
        End Property

        Public ReadOnly Property NU_APF_RJO() As String
            Get
                Return "NU_APF_RJO"
            End Get
        End Property

        Public ReadOnly Property NO_EMPREENDIMENTO_RJO() As String
            Get
                Return "NO_EMPREENDIMENTO_RJO"
            End Get
        End Property

        Public ReadOnly Property NU_CPF_CNPJ_MUTUARIO_RJO() As String
            Get
                Return "NU_CPF_CNPJ_MUTUARIO_RJO"
            End Get
        End Property

        Public ReadOnly Property NO_MUTUARIO_RJO() As String
            Get
                Return "NO_MUTUARIO_RJO"
            End Get
        End Property

        Public ReadOnly Property NU_CONTRATO_RJO() As String
            Get
                Return "NU_CONTRATO_RJO"
            End Get
        End Property

        Public ReadOnly Property DT_VENCIMENTO_RJO() As String
            Get
                Return "DT_VENCIMENTO_RJO"
            End Get
        End Property

        Public ReadOnly Property DT_PAGAMENTO_RJO() As String
            Get
                Return "DT_PAGAMENTO_RJO"
            End Get
        End Property

        Public ReadOnly Property DT_REMESSA_RJO() As String
            Get
                Return "DT_REMESSA_RJO"
            End Get
        End Property

        Public ReadOnly Property VR_PAGO_RJO() As String
            Get
                Return "VR_PAGO_RJO"
            End Get
        End Property

        Public ReadOnly Property NU_CONTA_CORRENTE_RJO() As String
            Get
                Return "NU_CONTA_CORRENTE_RJO"
            End Get
        End Property

        Public ReadOnly Property NO_OPERACAO() As String
            Get
                Return "NO_OPERACAO"
            End Get
        End Property

        Public ReadOnly Property UsrCad_RJO() As String
            Get
                Return "UsrCad_RJO"
            End Get
        End Property

        Public ReadOnly Property DataCad_RJO() As String
            Get
                Return "DataCad_RJO"
            End Get
        End Property

        Public ReadOnly Property Ativo_RJO() As String
            Get
                Return "Ativo_RJO"
            End Get
        End Property

        Public ReadOnly Property UsrAtInat_RJO() As String
            Get
                Return "UsrAtInat_RJO"
            End Get
        End Property

        ''' <summary>
        ''' Last of the COM-visible names. Its value also equals the literal that GetInfoData passes
        ''' to IsColumnNull.
        ''' </summary>
        Public ReadOnly Property DataAtInat_RJO() As String
            Get
                Return "DataAtInat_RJO"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Column name constants used by the properties, the null checks and the query builders.
    ''' Each must match the database column and the parameter name without "@".
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        ''' <summary>
        ''' Used as the column key for GetField, IsColumnNull, SetColumnNull, WhereParameter and
        ''' JoinCondition throughout the class, so a change here moves all of them together.
        ''' GetPrimaryKeyFields and GetIdentityField use their own literal instead.
        ''' </summary>
        Public Const Num_RJO As String = "Num_RJO"
        Public Const NU_CNPJ_AGRUPADOR_RJO As String = "NU_CNPJ_AGRUPADOR_RJO"
        Public Const NU_CNPJ_CONSTRUTORA_RJO As String = "NU_CNPJ_CONSTRUTORA_RJO"
        Public Const NU_APF_RJO As String = "NU_APF_RJO"
        Public Const NO_EMPREENDIMENTO_RJO As String = "NO_EMPREENDIMENTO_RJO"
        Public Const NU_CPF_CNPJ_MUTUARIO_RJO As String = "NU_CPF_CNPJ_MUTUARIO_RJO"
        Public Const NO_MUTUARIO_RJO As String = "NO_MUTUARIO_RJO"
        Public Const NU_CONTRATO_RJO As String = "NU_CONTRATO_RJO"
        Public Const DT_VENCIMENTO_RJO As String = "DT_VENCIMENTO_RJO"
        Public Const DT_PAGAMENTO_RJO As String = "DT_PAGAMENTO_RJO"
        Public Const DT_REMESSA_RJO As String = "DT_REMESSA_RJO"
        Public Const VR_PAGO_RJO As String = "VR_PAGO_RJO"
        Public Const NU_CONTA_CORRENTE_RJO As String = "NU_CONTA_CORRENTE_RJO"
        Public Const NO_OPERACAO As String = "NO_OPERACAO"
        Public Const UsrCad_RJO As String = "UsrCad_RJO"
        Public Const DataCad_RJO As String = "DataCad_RJO"
        Public Const Ativo_RJO As String = "Ativo_RJO"
        ''' <summary>
        ''' GetInfoData tests nullness of this column and the next one with string literals rather
        ''' than these constants.
        ''' </summary>
        Public Const UsrAtInat_RJO As String = "UsrAtInat_RJO"
        Public Const DataAtInat_RJO As String = "DataAtInat_RJO"
    End Class
#End Region

#Region "Fields"
    ''' <summary>
    ''' Private per-instance slots, one per column. They are only read and written through
    ''' GetField.
    ''' </summary>
    Private Class MyFields
        ''' <summary>
        ''' Each slot starts as Nothing. Within this class, the slots appear only as the first
        ''' argument to GetField.
        ''' </summary>
        Private _Num_RJO As Field
        Private _NU_CNPJ_AGRUPADOR_RJO As Field
        Private _NU_CNPJ_CONSTRUTORA_RJO As Field
        Private _NU_APF_RJO As Field
        Private _NO_EMPREENDIMENTO_RJO As Field
        Private _NU_CPF_CNPJ_MUTUARIO_RJO As Field
        Private _NO_MUTUARIO_RJO As Field
        Private _NU_CONTRATO_RJO As Field
        Private _DT_VENCIMENTO_RJO As Field
        Private _DT_PAGAMENTO_RJO As Field
        Private _DT_REMESSA_RJO As Field
        Private _VR_PAGO_RJO As Field
        Private _NU_CONTA_CORRENTE_RJO As Field
        Private _NO_OPERACAO As Field
        Private _UsrCad_RJO As Field
        Private _DataCad_RJO As Field
        Private _Ativo_RJO As Field
        Private _UsrAtInat_RJO As Field
        Private _DataAtInat_RJO As Field

        ''' <summary>
        ''' The slots are read-write properties. When a VB property is passed to a ByRef parameter,
        ''' the value is written back through its Set accessor after the call.
        ''' </summary>
        Public Property Num_RJO() As Field
            Get
                Return _Num_RJO
            End Get
            Set(ByVal Value As Field)
                _Num_RJO = Value
            End Set
        End Property

        Public Property NU_CNPJ_AGRUPADOR_RJO() As Field
            Get
                Return _NU_CNPJ_AGRUPADOR_RJO
            End Get
            Set(ByVal Value As Field)
                _NU_CNPJ_AGRUPADOR_RJO = Value
            End Set
        End Property

        Public Property NU_CNPJ_CONSTRUTORA_RJO() As Field
            Get
                Return _NU_CNPJ_CONSTRUTORA_RJO
            End Get
            Set(ByVal Value As Field)
                _NU_CNPJ_CONSTRUTORA_RJO = Value
            End Set
        End Property

        Public Property NU_APF_RJO() As Field
            Get
                Return _NU_APF_RJO
            End Get
            Set(ByVal Value As Field)
                _NU_APF_RJO = Value
            End Set
        End Property

        Public Property NO_EMPREENDIMENTO_RJO() As Field
            Get
                Return _NO_EMPREENDIMENTO_RJO
            End Get
            Set(ByVal Value As Field)
                _NO_EMPREENDIMENTO_RJO = Value
            End Set
        End Property

        Public Property NU_CPF_CNPJ_MUTUARIO_RJO() As Field
            Get
                Return _NU_CPF_CNPJ_MUTUARIO_RJO
            End Get
            Set(ByVal Value As Field)
                _NU_CPF_CNPJ_MUTUARIO_RJO = Value
            End Set
        End Property

        Public Property NO_MUTUARIO_RJO() As Field
            Get
                Return _NO_MUTUARIO_RJO
            End Get
            Set(ByVal Value As Field)
                _NO_MUTUARIO_RJO = Value
            End Set
        End Property

        Public Property NU_CONTRATO_RJO() As Field
            Get
                Return _NU_CONTRATO_RJO
            End Get
            Set(ByVal Value As Field)
                _NU_CONTRATO_RJO = Value
            End Set
        End Property

        Public Property DT_VENCIMENTO_RJO() As Field
            Get
                Return _DT_VENCIMENTO_RJO
            End Get
            Set(ByVal Value As Field)
                _DT_VENCIMENTO_RJO = Value
            End Set
        End Property

        Public Property DT_PAGAMENTO_RJO() As Field
            Get
                Return _DT_PAGAMENTO_RJO
            End Get
            Set(ByVal Value As Field)
                _DT_PAGAMENTO_RJO = Value
            End Set
        End Property

        Public Property DT_REMESSA_RJO() As Field
            Get
                Return _DT_REMESSA_RJO
            End Get
            Set(ByVal Value As Field)
                _DT_REMESSA_RJO = Value
            End Set
        End Property

        Public Property VR_PAGO_RJO() As Field
            Get
                Return _VR_PAGO_RJO
            End Get
            Set(ByVal Value As Field)
                _VR_PAGO_RJO = Value
            End Set
        End Property

        Public Property NU_CONTA_CORRENTE_RJO() As Field
            Get
                Return _NU_CONTA_CORRENTE_RJO
            End Get
            Set(ByVal Value As Field)
                _NU_CONTA_CORRENTE_RJO = Value
            End Set
        End Property

        Public Property NO_OPERACAO() As Field
            Get
                Return _NO_OPERACAO
            End Get
            Set(ByVal Value As Field)
                _NO_OPERACAO = Value
            End Set
        End Property

        Public Property UsrCad_RJO() As Field
            Get
                Return _UsrCad_RJO
            End Get
            Set(ByVal Value As Field)
                _UsrCad_RJO = Value
            End Set
        End Property

        Public Property DataCad_RJO() As Field
            Get
                Return _DataCad_RJO
            End Get
            Set(ByVal Value As Field)
                _DataCad_RJO = Value
            End Set
        End Property

        Public Property Ativo_RJO() As Field
            Get
                Return _Ativo_RJO
            End Get
            Set(ByVal Value As Field)
                _Ativo_RJO = Value
            End Set
        End Property

        Public Property UsrAtInat_RJO() As Field
            Get
                Return _UsrAtInat_RJO
            End Get
            Set(ByVal Value As Field)
                _UsrAtInat_RJO = Value
            End Set
        End Property

        Public Property DataAtInat_RJO() As Field
            Get
                Return _DataAtInat_RJO
            End Get
            Set(ByVal Value As Field)
                _DataAtInat_RJO = Value
            End Set
        End Property
    End Class
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds filter conditions for the next load. Each column property registers its condition
    ''' on first read and caches it.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' The entity is stored as BusinessEntity, so the clause reaches Query and QuerySource
        ''' through that base type; the Where property passes the entity itself.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created lazily and shared for the life of this where clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' Lazy creation means every column property of this clause shares one tear-off,
                ' which holds only a back reference to the clause.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter

        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' The tear-off keeps the clause so each property can reach _entity; it has no other
            ''' state.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_RJO() As WhereParameter
                Get
                    ' Every read of a tear-off property creates a new WhereParameter and
                    ' registers it with the query. Reading it twice therefore adds two
                    ' conditions on the column, for example a range with two different
                    ' operands.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_RJO, Parameters.Num_RJO, WhereParameter.Operand.Equal)
                    ' Where parameters are registered under QuerySource. This means the
                    ' constructor's table name also decides where these conditions are filed.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NU_CNPJ_AGRUPADOR_RJO() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NU_CNPJ_AGRUPADOR_RJO, Parameters.NU_CNPJ_AGRUPADOR_RJO, WhereParameter.Operand.Equal)
                    ' Every column property follows the pattern of Num_RJO: a WhereParameter built
                    ' from the column constant, a new Parameter object and the Equal operand,
                    ' filed under QuerySource.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NU_CNPJ_CONSTRUTORA_RJO() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NU_CNPJ_CONSTRUTORA_RJO, Parameters.NU_CNPJ_CONSTRUTORA_RJO, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NU_APF_RJO() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NU_APF_RJO, Parameters.NU_APF_RJO, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NO_EMPREENDIMENTO_RJO() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NO_EMPREENDIMENTO_RJO, Parameters.NO_EMPREENDIMENTO_RJO, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NU_CPF_CNPJ_MUTUARIO_RJO() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NU_CPF_CNPJ_MUTUARIO_RJO, Parameters.NU_CPF_CNPJ_MUTUARIO_RJO, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NO_MUTUARIO_RJO() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NO_MUTUARIO_RJO, Parameters.NO_MUTUARIO_RJO, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NU_CONTRATO_RJO() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NU_CONTRATO_RJO, Parameters.NU_CONTRATO_RJO, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DT_VENCIMENTO_RJO() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DT_VENCIMENTO_RJO, Parameters.DT_VENCIMENTO_RJO, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DT_PAGAMENTO_RJO() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DT_PAGAMENTO_RJO, Parameters.DT_PAGAMENTO_RJO, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DT_REMESSA_RJO() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DT_REMESSA_RJO, Parameters.DT_REMESSA_RJO, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property VR_PAGO_RJO() As WhereParameter
                Get
                    ' Built with the adDouble parameter of precision 18 and scale 2, this is the
                    ' only where condition whose parameter is not declared through a SqlDbType.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.VR_PAGO_RJO, Parameters.VR_PAGO_RJO, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NU_CONTA_CORRENTE_RJO() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NU_CONTA_CORRENTE_RJO, Parameters.NU_CONTA_CORRENTE_RJO, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NO_OPERACAO() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NO_OPERACAO, Parameters.NO_OPERACAO, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_RJO() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_RJO, Parameters.UsrCad_RJO, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_RJO() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_RJO, Parameters.DataCad_RJO, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Ativo_RJO() As WhereParameter
                Get
                    ' Ativo_RJO is compared through its Bit parameter, with the Equal operand like
                    ' every other column.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Ativo_RJO, Parameters.Ativo_RJO, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAtInat_RJO() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAtInat_RJO, Parameters.UsrAtInat_RJO, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAtInat_RJO() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAtInat_RJO, Parameters.DataAtInat_RJO, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Back reference used by every property to reach the entity's Query and QuerySource.
            ''' </summary>
            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' The cached parameters are cleared before the query's list is flushed. Without this,
        ''' the next read would return a parameter that is no longer part of the query.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' The order among these assignments does not matter; what matters is that all of them
            ' come before the flush.
            _Num_RJO_W = Nothing
            _NU_CNPJ_AGRUPADOR_RJO_W = Nothing
            _NU_CNPJ_CONSTRUTORA_RJO_W = Nothing
            _NU_APF_RJO_W = Nothing
            _NO_EMPREENDIMENTO_RJO_W = Nothing
            _NU_CPF_CNPJ_MUTUARIO_RJO_W = Nothing
            _NO_MUTUARIO_RJO_W = Nothing
            _NU_CONTRATO_RJO_W = Nothing
            _DT_VENCIMENTO_RJO_W = Nothing
            _DT_PAGAMENTO_RJO_W = Nothing
            _DT_REMESSA_RJO_W = Nothing
            _VR_PAGO_RJO_W = Nothing
            _NU_CONTA_CORRENTE_RJO_W = Nothing
            _NO_OPERACAO_W = Nothing
            _UsrCad_RJO_W = Nothing
            _DataCad_RJO_W = Nothing
            _Ativo_RJO_W = Nothing
            _UsrAtInat_RJO_W = Nothing
            _DataAtInat_RJO_W = Nothing
            ' This empties the query's where list, so the next read of any column property
            ' registers a fresh parameter.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The cached field makes repeated reads of Where.Num_RJO return the single parameter
        ''' registered on first read. The same pattern applies to every column below.
        ''' </summary>
        Private _Num_RJO_W As WhereParameter = Nothing
        Public ReadOnly Property Num_RJO() As WhereParameter
            Get
                If _Num_RJO_W Is Nothing Then
                    ' Only this first read reaches TearOff and registers a condition; later reads
                    ' return the cached object.
                    _Num_RJO_W = TearOff.Num_RJO
                End If
                Return _Num_RJO_W
            End Get
        End Property

        Private _NU_CNPJ_AGRUPADOR_RJO_W As WhereParameter = Nothing
        Public ReadOnly Property NU_CNPJ_AGRUPADOR_RJO() As WhereParameter
            Get
                If _NU_CNPJ_AGRUPADOR_RJO_W Is Nothing Then
                    _NU_CNPJ_AGRUPADOR_RJO_W = TearOff.NU_CNPJ_AGRUPADOR_RJO
                End If
                Return _NU_CNPJ_AGRUPADOR_RJO_W
            End Get
        End Property

        Private _NU_CNPJ_CONSTRUTORA_RJO_W As WhereParameter = Nothing
        Public ReadOnly Property NU_CNPJ_CONSTRUTORA_RJO() As WhereParameter
            Get
                If _NU_CNPJ_CONSTRUTORA_RJO_W Is Nothing Then
                    _NU_CNPJ_CONSTRUTORA_RJO_W = TearOff.NU_CNPJ_CONSTRUTORA_RJO
                End If
                Return _NU_CNPJ_CONSTRUTORA_RJO_W
            End Get
        End Property

        Private _NU_APF_RJO_W As WhereParameter = Nothing
        Public ReadOnly Property NU_APF_RJO() As WhereParameter
            Get
                If _NU_APF_RJO_W Is Nothing Then
                    ' If Where.NU_APF_RJO is read three times before a load, one condition is
                    ' registered, whereas reading TearOff.NU_APF_RJO three times registers three.
                    _NU_APF_RJO_W = TearOff.NU_APF_RJO
                End If
                Return _NU_APF_RJO_W
            End Get
        End Property

        Private _NO_EMPREENDIMENTO_RJO_W As WhereParameter = Nothing
        Public ReadOnly Property NO_EMPREENDIMENTO_RJO() As WhereParameter
            Get
                If _NO_EMPREENDIMENTO_RJO_W Is Nothing Then
                    _NO_EMPREENDIMENTO_RJO_W = TearOff.NO_EMPREENDIMENTO_RJO
                End If
                Return _NO_EMPREENDIMENTO_RJO_W
            End Get
        End Property

        Private _NU_CPF_CNPJ_MUTUARIO_RJO_W As WhereParameter = Nothing
        Public ReadOnly Property NU_CPF_CNPJ_MUTUARIO_RJO() As WhereParameter
            Get
                If _NU_CPF_CNPJ_MUTUARIO_RJO_W Is Nothing Then
                    _NU_CPF_CNPJ_MUTUARIO_RJO_W = TearOff.NU_CPF_CNPJ_MUTUARIO_RJO
                End If
                Return _NU_CPF_CNPJ_MUTUARIO_RJO_W
            End Get
        End Property

        Private _NO_MUTUARIO_RJO_W As WhereParameter = Nothing
        Public ReadOnly Property NO_MUTUARIO_RJO() As WhereParameter
            Get
                If _NO_MUTUARIO_RJO_W Is Nothing Then
                    _NO_MUTUARIO_RJO_W = TearOff.NO_MUTUARIO_RJO
                End If
                Return _NO_MUTUARIO_RJO_W
            End Get
        End Property

        Private _NU_CONTRATO_RJO_W As WhereParameter = Nothing
        Public ReadOnly Property NU_CONTRATO_RJO() As WhereParameter
            Get
                If _NU_CONTRATO_RJO_W Is Nothing Then
                    _NU_CONTRATO_RJO_W = TearOff.NU_CONTRATO_RJO
                End If
                Return _NU_CONTRATO_RJO_W
            End Get
        End Property

        Private _DT_VENCIMENTO_RJO_W As WhereParameter = Nothing
        Public ReadOnly Property DT_VENCIMENTO_RJO() As WhereParameter
            Get
                If _DT_VENCIMENTO_RJO_W Is Nothing Then
                    _DT_VENCIMENTO_RJO_W = TearOff.DT_VENCIMENTO_RJO
                End If
                Return _DT_VENCIMENTO_RJO_W
            End Get
        End Property

        Private _DT_PAGAMENTO_RJO_W As WhereParameter = Nothing
        Public ReadOnly Property DT_PAGAMENTO_RJO() As WhereParameter
            Get
                If _DT_PAGAMENTO_RJO_W Is Nothing Then
                    _DT_PAGAMENTO_RJO_W = TearOff.DT_PAGAMENTO_RJO
                End If
                Return _DT_PAGAMENTO_RJO_W
            End Get
        End Property

        Private _DT_REMESSA_RJO_W As WhereParameter = Nothing
        Public ReadOnly Property DT_REMESSA_RJO() As WhereParameter
            Get
                If _DT_REMESSA_RJO_W Is Nothing Then
                    _DT_REMESSA_RJO_W = TearOff.DT_REMESSA_RJO
                End If
                Return _DT_REMESSA_RJO_W
            End Get
        End Property

        Private _VR_PAGO_RJO_W As WhereParameter = Nothing
        Public ReadOnly Property VR_PAGO_RJO() As WhereParameter
            Get
                If _VR_PAGO_RJO_W Is Nothing Then
                    _VR_PAGO_RJO_W = TearOff.VR_PAGO_RJO
                End If
                Return _VR_PAGO_RJO_W
            End Get
        End Property

        Private _NU_CONTA_CORRENTE_RJO_W As WhereParameter = Nothing
        Public ReadOnly Property NU_CONTA_CORRENTE_RJO() As WhereParameter
            Get
                If _NU_CONTA_CORRENTE_RJO_W Is Nothing Then
                    _NU_CONTA_CORRENTE_RJO_W = TearOff.NU_CONTA_CORRENTE_RJO
                End If
                Return _NU_CONTA_CORRENTE_RJO_W
            End Get
        End Property

        Private _NO_OPERACAO_W As WhereParameter = Nothing
        Public ReadOnly Property NO_OPERACAO() As WhereParameter
            Get
                If _NO_OPERACAO_W Is Nothing Then
                    _NO_OPERACAO_W = TearOff.NO_OPERACAO
                End If
                Return _NO_OPERACAO_W
            End Get
        End Property

        Private _UsrCad_RJO_W As WhereParameter = Nothing
        Public ReadOnly Property UsrCad_RJO() As WhereParameter
            Get
                If _UsrCad_RJO_W Is Nothing Then
                    _UsrCad_RJO_W = TearOff.UsrCad_RJO
                End If
                Return _UsrCad_RJO_W
            End Get
        End Property

        Private _DataCad_RJO_W As WhereParameter = Nothing
        Public ReadOnly Property DataCad_RJO() As WhereParameter
            Get
                If _DataCad_RJO_W Is Nothing Then
                    _DataCad_RJO_W = TearOff.DataCad_RJO
                End If
                Return _DataCad_RJO_W
            End Get
        End Property

        Private _Ativo_RJO_W As WhereParameter = Nothing
        Public ReadOnly Property Ativo_RJO() As WhereParameter
            Get
                If _Ativo_RJO_W Is Nothing Then
                    _Ativo_RJO_W = TearOff.Ativo_RJO
                End If
                Return _Ativo_RJO_W
            End Get
        End Property

        Private _UsrAtInat_RJO_W As WhereParameter = Nothing
        Public ReadOnly Property UsrAtInat_RJO() As WhereParameter
            Get
                If _UsrAtInat_RJO_W Is Nothing Then
                    _UsrAtInat_RJO_W = TearOff.UsrAtInat_RJO
                End If
                Return _UsrAtInat_RJO_W
            End Get
        End Property

        Private _DataAtInat_RJO_W As WhereParameter = Nothing
        Public ReadOnly Property DataAtInat_RJO() As WhereParameter
            Get
                If _DataAtInat_RJO_W Is Nothing Then
                    _DataAtInat_RJO_W = TearOff.DataAtInat_RJO
                End If
                Return _DataAtInat_RJO_W
            End Get
        End Property


        ''' <summary>
        ''' Set once by the constructor. All registrations, and the flush in WhereClauseReset, go
        ''' through this entity's Query.
        ''' </summary>
        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' One where clause per entity, created on first access. It is not reset when a new load
    ''' runs; WhereClauseReset does that.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                ' The entity passes itself, so conditions registered through this clause land in
                ' its own Query.
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Nothing until Where is first read. This class never replaces it, so all conditions for this
    ''' entity go through one WhereClause.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Builds aggregate columns for the next query, with the same lazy-caching and reset rules
    ''' as the where clause.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        ''' <summary>
        ''' Same construction as WhereClause: the entity is kept as BusinessEntity and reached by
        ''' the tear-off through _clause.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    ' One tear-off per aggregate clause, created on first use and kept for the
                    ' life of the clause.
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffAggregateParameter

        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_RJO() As AggregateParameter
                Get
                    ' Aggregate parameters are registered without QuerySource, unlike where
                    ' parameters. Each read of a tear-off property adds another aggregate.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_RJO, Parameters.Num_RJO)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NU_CNPJ_AGRUPADOR_RJO() As AggregateParameter
                Get
                    ' No aggregate function is chosen anywhere in this code; the
                    ' AggregateParameter built here carries only the column constant and its
                    ' Parameter.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NU_CNPJ_AGRUPADOR_RJO, Parameters.NU_CNPJ_AGRUPADOR_RJO)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NU_CNPJ_CONSTRUTORA_RJO() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NU_CNPJ_CONSTRUTORA_RJO, Parameters.NU_CNPJ_CONSTRUTORA_RJO)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NU_APF_RJO() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NU_APF_RJO, Parameters.NU_APF_RJO)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NO_EMPREENDIMENTO_RJO() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NO_EMPREENDIMENTO_RJO, Parameters.NO_EMPREENDIMENTO_RJO)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NU_CPF_CNPJ_MUTUARIO_RJO() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NU_CPF_CNPJ_MUTUARIO_RJO, Parameters.NU_CPF_CNPJ_MUTUARIO_RJO)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NO_MUTUARIO_RJO() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NO_MUTUARIO_RJO, Parameters.NO_MUTUARIO_RJO)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NU_CONTRATO_RJO() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NU_CONTRATO_RJO, Parameters.NU_CONTRATO_RJO)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DT_VENCIMENTO_RJO() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DT_VENCIMENTO_RJO, Parameters.DT_VENCIMENTO_RJO)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DT_PAGAMENTO_RJO() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DT_PAGAMENTO_RJO, Parameters.DT_PAGAMENTO_RJO)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DT_REMESSA_RJO() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DT_REMESSA_RJO, Parameters.DT_REMESSA_RJO)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property VR_PAGO_RJO() As AggregateParameter
                Get
                    ' Built from the adDouble parameter with precision 18 and scale 2, the same
                    ' declaration VR_PAGO_RJO uses in commands and where conditions.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.VR_PAGO_RJO, Parameters.VR_PAGO_RJO)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NU_CONTA_CORRENTE_RJO() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NU_CONTA_CORRENTE_RJO, Parameters.NU_CONTA_CORRENTE_RJO)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NO_OPERACAO() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NO_OPERACAO, Parameters.NO_OPERACAO)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_RJO() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_RJO, Parameters.UsrCad_RJO)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_RJO() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_RJO, Parameters.DataCad_RJO)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Ativo_RJO() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Ativo_RJO, Parameters.Ativo_RJO)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAtInat_RJO() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAtInat_RJO, Parameters.UsrAtInat_RJO)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAtInat_RJO() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAtInat_RJO, Parameters.DataAtInat_RJO)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Back reference to the aggregate clause, used only to reach its entity's Query.
            ''' </summary>
            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Clears the cached aggregates first and then flushes the query, for the same reason
        ''' as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_RJO_W = Nothing
            _NU_CNPJ_AGRUPADOR_RJO_W = Nothing
            _NU_CNPJ_CONSTRUTORA_RJO_W = Nothing
            _NU_APF_RJO_W = Nothing
            _NO_EMPREENDIMENTO_RJO_W = Nothing
            _NU_CPF_CNPJ_MUTUARIO_RJO_W = Nothing
            _NO_MUTUARIO_RJO_W = Nothing
            _NU_CONTRATO_RJO_W = Nothing
            _DT_VENCIMENTO_RJO_W = Nothing
            _DT_PAGAMENTO_RJO_W = Nothing
            _DT_REMESSA_RJO_W = Nothing
            _VR_PAGO_RJO_W = Nothing
            _NU_CONTA_CORRENTE_RJO_W = Nothing
            _NO_OPERACAO_W = Nothing
            _UsrCad_RJO_W = Nothing
            _DataCad_RJO_W = Nothing
            _Ativo_RJO_W = Nothing
            _UsrAtInat_RJO_W = Nothing
            _DataAtInat_RJO_W = Nothing
            ' Each reset calls only its own flush. AggregateClauseReset never calls
            ' FlushWhereParameters, and WhereClauseReset never calls FlushAggregateParameters.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _Num_RJO_W As AggregateParameter = Nothing
        Public ReadOnly Property Num_RJO() As AggregateParameter
            Get
                If _Num_RJO_W Is Nothing Then
                    ' Cached after the first read as in WhereClause, so reading Aggregate.Num_RJO
                    ' twice adds one aggregate, while reading Aggregate.TearOff.Num_RJO twice adds
                    ' two.
                    _Num_RJO_W = TearOff.Num_RJO
                End If
                Return _Num_RJO_W
            End Get
        End Property

        Private _NU_CNPJ_AGRUPADOR_RJO_W As AggregateParameter = Nothing
        Public ReadOnly Property NU_CNPJ_AGRUPADOR_RJO() As AggregateParameter
            Get
                If _NU_CNPJ_AGRUPADOR_RJO_W Is Nothing Then
                    _NU_CNPJ_AGRUPADOR_RJO_W = TearOff.NU_CNPJ_AGRUPADOR_RJO
                End If
                Return _NU_CNPJ_AGRUPADOR_RJO_W
            End Get
        End Property

        Private _NU_CNPJ_CONSTRUTORA_RJO_W As AggregateParameter = Nothing
        Public ReadOnly Property NU_CNPJ_CONSTRUTORA_RJO() As AggregateParameter
            Get
                If _NU_CNPJ_CONSTRUTORA_RJO_W Is Nothing Then
                    _NU_CNPJ_CONSTRUTORA_RJO_W = TearOff.NU_CNPJ_CONSTRUTORA_RJO
                End If
                Return _NU_CNPJ_CONSTRUTORA_RJO_W
            End Get
        End Property

        Private _NU_APF_RJO_W As AggregateParameter = Nothing
        Public ReadOnly Property NU_APF_RJO() As AggregateParameter
            Get
                If _NU_APF_RJO_W Is Nothing Then
                    _NU_APF_RJO_W = TearOff.NU_APF_RJO
                End If
                Return _NU_APF_RJO_W
            End Get
        End Property

        Private _NO_EMPREENDIMENTO_RJO_W As AggregateParameter = Nothing
        Public ReadOnly Property NO_EMPREENDIMENTO_RJO() As AggregateParameter
            Get
                If _NO_EMPREENDIMENTO_RJO_W Is Nothing Then
                    _NO_EMPREENDIMENTO_RJO_W = TearOff.NO_EMPREENDIMENTO_RJO
                End If
                Return _NO_EMPREENDIMENTO_RJO_W
            End Get
        End Property

        Private _NU_CPF_CNPJ_MUTUARIO_RJO_W As AggregateParameter = Nothing
        Public ReadOnly Property NU_CPF_CNPJ_MUTUARIO_RJO() As AggregateParameter
            Get
                If _NU_CPF_CNPJ_MUTUARIO_RJO_W Is Nothing Then
                    _NU_CPF_CNPJ_MUTUARIO_RJO_W = TearOff.NU_CPF_CNPJ_MUTUARIO_RJO
                End If
                Return _NU_CPF_CNPJ_MUTUARIO_RJO_W
            End Get
        End Property

        Private _NO_MUTUARIO_RJO_W As AggregateParameter = Nothing
        Public ReadOnly Property NO_MUTUARIO_RJO() As AggregateParameter
            Get
                If _NO_MUTUARIO_RJO_W Is Nothing Then
                    _NO_MUTUARIO_RJO_W = TearOff.NO_MUTUARIO_RJO
                End If
                Return _NO_MUTUARIO_RJO_W
            End Get
        End Property

        Private _NU_CONTRATO_RJO_W As AggregateParameter = Nothing
        Public ReadOnly Property NU_CONTRATO_RJO() As AggregateParameter
            Get
                If _NU_CONTRATO_RJO_W Is Nothing Then
                    _NU_CONTRATO_RJO_W = TearOff.NU_CONTRATO_RJO
                End If
                Return _NU_CONTRATO_RJO_W
            End Get
        End Property

        Private _DT_VENCIMENTO_RJO_W As AggregateParameter = Nothing
        Public ReadOnly Property DT_VENCIMENTO_RJO() As AggregateParameter
            Get
                If _DT_VENCIMENTO_RJO_W Is Nothing Then
                    _DT_VENCIMENTO_RJO_W = TearOff.DT_VENCIMENTO_RJO
                End If
                Return _DT_VENCIMENTO_RJO_W
            End Get
        End Property

        Private _DT_PAGAMENTO_RJO_W As AggregateParameter = Nothing
        Public ReadOnly Property DT_PAGAMENTO_RJO() As AggregateParameter
            Get
                If _DT_PAGAMENTO_RJO_W Is Nothing Then
                    _DT_PAGAMENTO_RJO_W = TearOff.DT_PAGAMENTO_RJO
                End If
                Return _DT_PAGAMENTO_RJO_W
            End Get
        End Property

        Private _DT_REMESSA_RJO_W As AggregateParameter = Nothing
        Public ReadOnly Property DT_REMESSA_RJO() As AggregateParameter
            Get
                If _DT_REMESSA_RJO_W Is Nothing Then
                    _DT_REMESSA_RJO_W = TearOff.DT_REMESSA_RJO
                End If
                Return _DT_REMESSA_RJO_W
            End Get
        End Property

        Private _VR_PAGO_RJO_W As AggregateParameter = Nothing
        Public ReadOnly Property VR_PAGO_RJO() As AggregateParameter
            Get
                If _VR_PAGO_RJO_W Is Nothing Then
                    _VR_PAGO_RJO_W = TearOff.VR_PAGO_RJO
                End If
                Return _VR_PAGO_RJO_W
            End Get
        End Property

        Private _NU_CONTA_CORRENTE_RJO_W As AggregateParameter = Nothing
        Public ReadOnly Property NU_CONTA_CORRENTE_RJO() As AggregateParameter
            Get
                If _NU_CONTA_CORRENTE_RJO_W Is Nothing Then
                    _NU_CONTA_CORRENTE_RJO_W = TearOff.NU_CONTA_CORRENTE_RJO
                End If
                Return _NU_CONTA_CORRENTE_RJO_W
            End Get
        End Property

        Private _NO_OPERACAO_W As AggregateParameter = Nothing
        Public ReadOnly Property NO_OPERACAO() As AggregateParameter
            Get
                If _NO_OPERACAO_W Is Nothing Then
                    _NO_OPERACAO_W = TearOff.NO_OPERACAO
                End If
                Return _NO_OPERACAO_W
            End Get
        End Property

        Private _UsrCad_RJO_W As AggregateParameter = Nothing
        Public ReadOnly Property UsrCad_RJO() As AggregateParameter
            Get
                If _UsrCad_RJO_W Is Nothing Then
                    _UsrCad_RJO_W = TearOff.UsrCad_RJO
                End If
                Return _UsrCad_RJO_W
            End Get
        End Property

        Private _DataCad_RJO_W As AggregateParameter = Nothing
        Public ReadOnly Property DataCad_RJO() As AggregateParameter
            Get
                If _DataCad_RJO_W Is Nothing Then
                    _DataCad_RJO_W = TearOff.DataCad_RJO
                End If
                Return _DataCad_RJO_W
            End Get
        End Property

        Private _Ativo_RJO_W As AggregateParameter = Nothing
        Public ReadOnly Property Ativo_RJO() As AggregateParameter
            Get
                If _Ativo_RJO_W Is Nothing Then
                    _Ativo_RJO_W = TearOff.Ativo_RJO
                End If
                Return _Ativo_RJO_W
            End Get
        End Property

        Private _UsrAtInat_RJO_W As AggregateParameter = Nothing
        Public ReadOnly Property UsrAtInat_RJO() As AggregateParameter
            Get
                If _UsrAtInat_RJO_W Is Nothing Then
                    _UsrAtInat_RJO_W = TearOff.UsrAtInat_RJO
                End If
                Return _UsrAtInat_RJO_W
            End Get
        End Property

        Private _DataAtInat_RJO_W As AggregateParameter = Nothing
        Public ReadOnly Property DataAtInat_RJO() As AggregateParameter
            Get
                If _DataAtInat_RJO_W Is Nothing Then
                    _DataAtInat_RJO_W = TearOff.DataAtInat_RJO
                End If
                Return _DataAtInat_RJO_W
            End Get
        End Property


        ''' <summary>
        ''' Set by the constructor; the Aggregate property passes the owning entity.
        ''' </summary>
        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' One aggregate clause per entity, created on first access.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                ' The entity passes itself, so aggregates registered here go into its own Query.
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Nothing until Aggregate is first read, and never replaced by this class;
    ''' AggregateClauseReset clears what it holds instead.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
#End Region

    ''' <summary>
    ''' Builds a single statement that inserts all non-key columns and returns the new identity
    ''' through an output parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        ' Only the command type, the parameters and the text are set here; this method assigns no
        ' connection and no parameter values.
        Dim cmd As Command = New CommandClass
        ' With three non-key columns A, B and C, sqlColumns would end as "[A],[B],[C]," and
        ' sqlParams as "?,?,?,", and the trimmed text would be INSERT INTO
        ' [ReconhecimentoJurosObra] ([A],[B],[C]) VALUES (?,?,?)  SELECT ? = SCOPE_IDENTITY().
        Dim sqlColumns As StringBuilder = New StringBuilder
        Dim sqlParams As StringBuilder = New StringBuilder
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' The loop below walks this collection, so the column list follows the order in which
        ' CreateParameters appends.
        CreateParameters(cmd)

        ' Column names are taken from the parameter names with "@" removed, so each parameter
        ' name in Parameters must equal its column name. For example, "@NU_CONTRATO_RJO"
        ' becomes "[NU_CONTRATO_RJO]".
        For Each parameter As Parameter In cmd.Parameters
            ' The identity key is left out of the column list because the database assigns it.
            ' It is still kept in the collection as the output parameter.
            If parameter.Name <> Parameters.Num_RJO.Name Then
                sqlColumns.Append("[")
                sqlColumns.Append(parameter.Name.Replace("@", ""))
                ' Every entry, and every "?" on the next line, ends with a comma. The format
                ' call below keeps all but the last character, so "?,?,?," (length 6) becomes
                ' "?,?,?". The lists are never empty because CreateParameters always supplies
                ' 18 non-key columns.
                sqlColumns.Append("],")
                sqlParams.Append("?,")
            End If
        Next

        Dim p As Parameter = New ParameterClass
        ' The key parameter becomes an output, so after execution it holds the value assigned
        ' by SCOPE_IDENTITY() in the trailing SELECT.
        cmd.Parameters(Parameters.Num_RJO.Name).Direction = ParameterDirectionEnum.adParamOutput

        ' The statement has one positional "?" per non-key column in VALUES, then a final "?"
        ' that receives SCOPE_IDENTITY(). With the 18 non-key parameters this is 19
        ' placeholders, bound in parameter order. SCOPE_IDENTITY returns the identity made by
        ' this INSERT in this scope, not one made by a trigger.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", QuerySource, sqlColumns.ToString(0, sqlColumns.Length - 1), sqlParams.ToString(0, sqlParams.Length - 1), "?")

        ' The returned command holds all 19 parameters: the 18 bound to VALUES, and the key marked
        ' as output for the trailing SELECT.
        Return cmd
    End Function

    ''' <summary>
    ''' Unlike GetInsertCommand, this method leaves the key parameter's direction as
    ''' CreateParameters created it and adds no SCOPE_IDENTITY step.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' The key is the last parameter of this collection, and GetSQLUpdate receives the whole
        ' collection, key included.
        CreateParameters(cmd)

        ' The UPDATE text is produced from the same parameter collection used for INSERT, so
        ' the columns it covers follow CreateParameters.
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)

        ' As in GetInsertCommand, only type, parameters and text are set here.
        Return cmd
    End Function

    ''' <summary>
    ''' Deletes by key only. No other column takes part in the match.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim sqlWhere As StringBuilder = New StringBuilder
        Dim cmd As Command = New CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Only the key is appended, so the declaration built next covers a single parameter and
        ' every other column is ignored by the delete.
        cmd.Parameters.Append(Parameters.Num_RJO)
        ' CriaDeclaracaoParametros receives the command here, whereas LoadByPrimaryKey passes it a
        ' ListDictionary; each call produces the prefix for its own parameter set.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' The delete is bound only by the key parameter appended above. The text is the
        ' declaration produced from the command, followed by the DELETE and the key condition.
        cmd.CommandText += "DELETE FROM [" & QuerySource & "] WHERE " & GetWherePrimaryKey()
        ' For key 42 the command carries one parameter and text made of its declaration followed
        ' by "DELETE FROM [ReconhecimentoJurosObra] WHERE " and the key condition; the value 42
        ' itself is not assigned in this method.
        Return cmd
    End Function

    ''' <summary>
    ''' Appends the 18 data parameters and then the key, for both INSERT and UPDATE. Because
    ''' INSERT binds by position, the order here is the order of the generated column list, and
    ''' adding a column means adding its parameter here as well.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        ' Since each call builds fresh parameter objects, setting values or direction on one
        ' command's parameters leaves any other command's parameters unchanged. GetInsertCommand
        ' relies on this when it turns the key into an output.
        cmd.Parameters.Append(Parameters.NU_CNPJ_AGRUPADOR_RJO)
        cmd.Parameters.Append(Parameters.NU_CNPJ_CONSTRUTORA_RJO)
        cmd.Parameters.Append(Parameters.NU_APF_RJO)
        cmd.Parameters.Append(Parameters.NO_EMPREENDIMENTO_RJO)
        cmd.Parameters.Append(Parameters.NU_CPF_CNPJ_MUTUARIO_RJO)
        cmd.Parameters.Append(Parameters.NO_MUTUARIO_RJO)
        cmd.Parameters.Append(Parameters.NU_CONTRATO_RJO)
        cmd.Parameters.Append(Parameters.DT_VENCIMENTO_RJO)
        cmd.Parameters.Append(Parameters.DT_PAGAMENTO_RJO)
        cmd.Parameters.Append(Parameters.DT_REMESSA_RJO)
        cmd.Parameters.Append(Parameters.VR_PAGO_RJO)
        cmd.Parameters.Append(Parameters.NU_CONTA_CORRENTE_RJO)
        cmd.Parameters.Append(Parameters.NO_OPERACAO)
        cmd.Parameters.Append(Parameters.UsrCad_RJO)
        cmd.Parameters.Append(Parameters.DataCad_RJO)
        cmd.Parameters.Append(Parameters.Ativo_RJO)
        cmd.Parameters.Append(Parameters.UsrAtInat_RJO)
        cmd.Parameters.Append(Parameters.DataAtInat_RJO)
        ' Num_RJO must stay the last parameter appended. The INSERT text puts its "?" after
        ' all the VALUES placeholders, and ADO binds "?" markers by position, so moving it
        ' would shift every value into the wrong column.
        cmd.Parameters.Append(Parameters.Num_RJO)
    End Sub

    ''' <summary>
    ''' These names must equal ColumnNames.Num_RJO. GetWherePrimaryKey, used by the load and
    ''' delete statements, is built on this key.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' A new array is returned on every call, so a caller that changes it does not affect later
        ' calls.
        Return New String() {"Num_RJO"}
    End Function

    ''' <summary>
    ''' The identity column is the same as the key, which is why INSERT leaves it out and reads
    ''' it back.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        ' Returned as a literal rather than ColumnNames.Num_RJO, so this string, the one in
        ' GetPrimaryKeyFields and the constant must be kept equal by hand.
        Return "Num_RJO"
    End Function

    ''' <summary>
    ''' Moves the cursor to a zero-based row by rewinding and stepping forward. With RowCount 4,
    ''' Item(2) makes two MoveNext calls and lands on the third row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' An index at or beyond RowCount steps forward RowCount - 1 times from the first
        ' row, going to the last row. With RowCount 4, Item(10) makes three MoveNext
        ' calls.
        If Index >= RowCount Then
            Rewind()
            Dim i As Integer
            ' For RowCount 1 this loop runs from 0 to -1 and makes no move. For RowCount 0, every
            ' index of zero or more takes this branch, and the loop from 0 to -2 also makes no
            ' move.
            For i = 0 To RowCount - 2
                MoveNext()
            Next
            Return
        End If
        ' Zero and negative indexes both end on the first row.
        If Index <= 0 Then
            Rewind()
            Return
        End If
        Rewind()
        Dim j As Integer
        ' For Index 1 the loop runs once, with j = 0, and leaves the cursor on the second row.
        For j = 0 To Index - 1
            MoveNext()
        Next
    End Sub

    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                ' The proxy is registered with the query only once, on first access. Later
                ' accesses return the same list the query already holds.
                Query.SetJoins(_joins)

            End If

            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Nothing until Joins is first read. This class never sets it back to Nothing or registers a
    ''' second proxy with the query.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

#Region "Join Clause"
    ''' <summary>
    ''' Wraps one join parameter and exposes its conditions per column. Instances are
    ''' short-lived because JoinsProxy creates a new one on every lookup.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause
        ''' <summary>
        ''' One cache per column. ClearJoinConditions sets them all back to Nothing together with
        ''' clearing the join parameter's dictionary.
        ''' </summary>
        Private _Num_RJO_J As JoinCondition = Nothing
        Private _NU_CNPJ_AGRUPADOR_RJO_J As JoinCondition = Nothing
        Private _NU_CNPJ_CONSTRUTORA_RJO_J As JoinCondition = Nothing
        Private _NU_APF_RJO_J As JoinCondition = Nothing
        Private _NO_EMPREENDIMENTO_RJO_J As JoinCondition = Nothing
        Private _NU_CPF_CNPJ_MUTUARIO_RJO_J As JoinCondition = Nothing
        Private _NO_MUTUARIO_RJO_J As JoinCondition = Nothing
        Private _NU_CONTRATO_RJO_J As JoinCondition = Nothing
        Private _DT_VENCIMENTO_RJO_J As JoinCondition = Nothing
        Private _DT_PAGAMENTO_RJO_J As JoinCondition = Nothing
        Private _DT_REMESSA_RJO_J As JoinCondition = Nothing
        Private _VR_PAGO_RJO_J As JoinCondition = Nothing
        Private _NU_CONTA_CORRENTE_RJO_J As JoinCondition = Nothing
        Private _NO_OPERACAO_J As JoinCondition = Nothing
        Private _UsrCad_RJO_J As JoinCondition = Nothing
        Private _DataCad_RJO_J As JoinCondition = Nothing
        Private _Ativo_RJO_J As JoinCondition = Nothing
        Private _UsrAtInat_RJO_J As JoinCondition = Nothing
        Private _DataAtInat_RJO_J As JoinCondition = Nothing
        ''' <summary>
        ''' The wrapped join parameter owns the conditions and result columns; this class adds only
        ''' typed access and per-column caches.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off is given the join parameter rather than this clause, so it
                    ' reads and adds conditions directly in the parameter's dictionary.
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Selects an extra column from the joined table into the result. ClearResultColumn
        ''' removes all of them.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' The column name is passed as given, with no brackets or alias added here.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            ' Because every JoinClause for an alias wraps the same stored parameter, this also
            ' removes result columns added through an earlier wrapper for that alias.
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the dictionary first and then the caches, so no cached property can return a
        ''' condition that is no longer in the dictionary. Being Protected, it can be called only
        ''' from JoinClause or a subclass.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_RJO_J = Nothing
            _NU_CNPJ_AGRUPADOR_RJO_J = Nothing
            _NU_CNPJ_CONSTRUTORA_RJO_J = Nothing
            _NU_APF_RJO_J = Nothing
            _NO_EMPREENDIMENTO_RJO_J = Nothing
            _NU_CPF_CNPJ_MUTUARIO_RJO_J = Nothing
            _NO_MUTUARIO_RJO_J = Nothing
            _NU_CONTRATO_RJO_J = Nothing
            _DT_VENCIMENTO_RJO_J = Nothing
            _DT_PAGAMENTO_RJO_J = Nothing
            _DT_REMESSA_RJO_J = Nothing
            _VR_PAGO_RJO_J = Nothing
            _NU_CONTA_CORRENTE_RJO_J = Nothing
            _NO_OPERACAO_J = Nothing
            _UsrCad_RJO_J = Nothing
            _DataCad_RJO_J = Nothing
            _Ativo_RJO_J = Nothing
            _UsrAtInat_RJO_J = Nothing
            _DataAtInat_RJO_J = Nothing
        End Sub

        ''' <summary>
        ''' The condition's key and column text come from ColumnParameter's name without "@". With a
        ''' FromJoinClause aliased "R" and Parameters.NU_CONTRATO_RJO, the key is
        ''' "[R].[NU_CONTRATO_RJO]"; with FromJoinClause Nothing it is "NU_CONTRATO_RJO", the same
        ''' key the tear-off uses, so a later tear-off read returns this condition.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim objJoinCondition As JoinCondition
            Dim strColumn As String
            If FromJoinClause Is Nothing Then
                strColumn = ColumnParameter.Name.Replace("@", "")
            Else
                strColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            ' Conditions are keyed by the column text. A second call for the same column
            ' returns the existing condition, and the Operand passed in that later call is
            ' ignored.
            If _joinparameter.JoinConditions.ContainsKey(strColumn) Then
                objJoinCondition = _joinparameter.JoinConditions(strColumn)
            Else
                ' The last argument, where the tear-off passes the table name, is Nothing here, so
                ' conditions made through this method carry no table name.
                objJoinCondition = New JoinCondition(strColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' Registering through the join parameter lets a second call for the same key find
                ' this condition in the check above.
                _joinparameter.AddJoinCondition(objJoinCondition)
            End If
            Return objJoinCondition
        End Function

        ''' <summary>
        ''' Cached per JoinClause instance. The condition itself is deduplicated by the tear-off
        ''' through the join parameter's dictionary.
        ''' </summary>
        Public ReadOnly Property Num_RJO() As JoinCondition
            Get
                If _Num_RJO_J Is Nothing Then
                    _Num_RJO_J = TearOff.Num_RJO
                End If
                Return _Num_RJO_J
            End Get
        End Property

        Public ReadOnly Property NU_CNPJ_AGRUPADOR_RJO() As JoinCondition
            Get
                If _NU_CNPJ_AGRUPADOR_RJO_J Is Nothing Then
                    _NU_CNPJ_AGRUPADOR_RJO_J = TearOff.NU_CNPJ_AGRUPADOR_RJO
                End If
                Return _NU_CNPJ_AGRUPADOR_RJO_J
            End Get
        End Property

        Public ReadOnly Property NU_CNPJ_CONSTRUTORA_RJO() As JoinCondition
            Get
                If _NU_CNPJ_CONSTRUTORA_RJO_J Is Nothing Then
                    _NU_CNPJ_CONSTRUTORA_RJO_J = TearOff.NU_CNPJ_CONSTRUTORA_RJO
                End If
                Return _NU_CNPJ_CONSTRUTORA_RJO_J
            End Get
        End Property

        Public ReadOnly Property NU_APF_RJO() As JoinCondition
            Get
                If _NU_APF_RJO_J Is Nothing Then
                    _NU_APF_RJO_J = TearOff.NU_APF_RJO
                End If
                Return _NU_APF_RJO_J
            End Get
        End Property

        Public ReadOnly Property NO_EMPREENDIMENTO_RJO() As JoinCondition
            Get
                If _NO_EMPREENDIMENTO_RJO_J Is Nothing Then
                    _NO_EMPREENDIMENTO_RJO_J = TearOff.NO_EMPREENDIMENTO_RJO
                End If
                Return _NO_EMPREENDIMENTO_RJO_J
            End Get
        End Property

        Public ReadOnly Property NU_CPF_CNPJ_MUTUARIO_RJO() As JoinCondition
            Get
                If _NU_CPF_CNPJ_MUTUARIO_RJO_J Is Nothing Then
                    _NU_CPF_CNPJ_MUTUARIO_RJO_J = TearOff.NU_CPF_CNPJ_MUTUARIO_RJO
                End If
                Return _NU_CPF_CNPJ_MUTUARIO_RJO_J
            End Get
        End Property

        Public ReadOnly Property NO_MUTUARIO_RJO() As JoinCondition
            Get
                If _NO_MUTUARIO_RJO_J Is Nothing Then
                    _NO_MUTUARIO_RJO_J = TearOff.NO_MUTUARIO_RJO
                End If
                Return _NO_MUTUARIO_RJO_J
            End Get
        End Property

        Public ReadOnly Property NU_CONTRATO_RJO() As JoinCondition
            Get
                If _NU_CONTRATO_RJO_J Is Nothing Then
                    _NU_CONTRATO_RJO_J = TearOff.NU_CONTRATO_RJO
                End If
                Return _NU_CONTRATO_RJO_J
            End Get
        End Property

        Public ReadOnly Property DT_VENCIMENTO_RJO() As JoinCondition
            Get
                If _DT_VENCIMENTO_RJO_J Is Nothing Then
                    _DT_VENCIMENTO_RJO_J = TearOff.DT_VENCIMENTO_RJO
                End If
                Return _DT_VENCIMENTO_RJO_J
            End Get
        End Property

        Public ReadOnly Property DT_PAGAMENTO_RJO() As JoinCondition
            Get
                If _DT_PAGAMENTO_RJO_J Is Nothing Then
                    _DT_PAGAMENTO_RJO_J = TearOff.DT_PAGAMENTO_RJO
                End If
                Return _DT_PAGAMENTO_RJO_J
            End Get
        End Property

        Public ReadOnly Property DT_REMESSA_RJO() As JoinCondition
            Get
                If _DT_REMESSA_RJO_J Is Nothing Then
                    _DT_REMESSA_RJO_J = TearOff.DT_REMESSA_RJO
                End If
                Return _DT_REMESSA_RJO_J
            End Get
        End Property

        Public ReadOnly Property VR_PAGO_RJO() As JoinCondition
            Get
                If _VR_PAGO_RJO_J Is Nothing Then
                    _VR_PAGO_RJO_J = TearOff.VR_PAGO_RJO
                End If
                Return _VR_PAGO_RJO_J
            End Get
        End Property

        Public ReadOnly Property NU_CONTA_CORRENTE_RJO() As JoinCondition
            Get
                If _NU_CONTA_CORRENTE_RJO_J Is Nothing Then
                    _NU_CONTA_CORRENTE_RJO_J = TearOff.NU_CONTA_CORRENTE_RJO
                End If
                Return _NU_CONTA_CORRENTE_RJO_J
            End Get
        End Property

        Public ReadOnly Property NO_OPERACAO() As JoinCondition
            Get
                If _NO_OPERACAO_J Is Nothing Then
                    _NO_OPERACAO_J = TearOff.NO_OPERACAO
                End If
                Return _NO_OPERACAO_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_RJO() As JoinCondition
            Get
                If _UsrCad_RJO_J Is Nothing Then
                    _UsrCad_RJO_J = TearOff.UsrCad_RJO
                End If
                Return _UsrCad_RJO_J
            End Get
        End Property

        Public ReadOnly Property DataCad_RJO() As JoinCondition
            Get
                If _DataCad_RJO_J Is Nothing Then
                    _DataCad_RJO_J = TearOff.DataCad_RJO
                End If
                Return _DataCad_RJO_J
            End Get
        End Property

        Public ReadOnly Property Ativo_RJO() As JoinCondition
            Get
                If _Ativo_RJO_J Is Nothing Then
                    _Ativo_RJO_J = TearOff.Ativo_RJO
                End If
                Return _Ativo_RJO_J
            End Get
        End Property

        Public ReadOnly Property UsrAtInat_RJO() As JoinCondition
            Get
                If _UsrAtInat_RJO_J Is Nothing Then
                    _UsrAtInat_RJO_J = TearOff.UsrAtInat_RJO
                End If
                Return _UsrAtInat_RJO_J
            End Get
        End Property

        Public ReadOnly Property DataAtInat_RJO() As JoinCondition
            Get
                If _DataAtInat_RJO_J Is Nothing Then
                    ' Last of the per-column properties; all of them read through the same lazily
                    ' created tear-off.
                    _DataAtInat_RJO_J = TearOff.DataAtInat_RJO
                End If
                Return _DataAtInat_RJO_J
            End Get
        End Property

        <ComVisible(False)> _
        Public Class TearOffJoinParameter
            Private _clause As JoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                ' The tear-off keeps only the join parameter and never sees the JoinClause caches.
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_RJO() As JoinCondition
                Get
                    Dim objJoinCondition As JoinCondition
                    ' The tear-off keys conditions by the bare column name, whereas
                    ' AddJoinCondition with a FromJoinClause uses the alias-qualified name.
                    ' The same column can therefore appear under both keys.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_RJO) Then
                        objJoinCondition = _clause.JoinConditions(ColumnNames.Num_RJO)
                    Else
                        ' The table name is given here as a literal, not as QuerySource, so it
                        ' must be changed along with the constructor if the table is renamed.
                        objJoinCondition = New JoinCondition(ColumnNames.Num_RJO, Parameters.Num_RJO, "", WhereParameter.Operand.Equal, False, Nothing, "ReconhecimentoJurosObra")
                        ' Once added, the condition is found by key on the next read, whether from
                        ' this tear-off or from any other JoinClause built over the same join
                        ' parameter.
                        _clause.AddJoinCondition(objJoinCondition)
                    End If
                    Return objJoinCondition
                End Get
            End Property

            Public ReadOnly Property NU_CNPJ_AGRUPADOR_RJO() As JoinCondition
                Get
                    Dim objJoinCondition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NU_CNPJ_AGRUPADOR_RJO) Then
                        objJoinCondition = _clause.JoinConditions(ColumnNames.NU_CNPJ_AGRUPADOR_RJO)
                    Else
                        ' Every property of this tear-off passes the same Equal operand, False
                        ' flag, Nothing and table literal; only the column constant and its
                        ' Parameter differ.
                        objJoinCondition = New JoinCondition(ColumnNames.NU_CNPJ_AGRUPADOR_RJO, Parameters.NU_CNPJ_AGRUPADOR_RJO, "", WhereParameter.Operand.Equal, False, Nothing, "ReconhecimentoJurosObra")
                        _clause.AddJoinCondition(objJoinCondition)
                    End If
                    Return objJoinCondition
                End Get
            End Property

            Public ReadOnly Property NU_CNPJ_CONSTRUTORA_RJO() As JoinCondition
                Get
                    Dim objJoinCondition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NU_CNPJ_CONSTRUTORA_RJO) Then
                        objJoinCondition = _clause.JoinConditions(ColumnNames.NU_CNPJ_CONSTRUTORA_RJO)
                    Else
                        objJoinCondition = New JoinCondition(ColumnNames.NU_CNPJ_CONSTRUTORA_RJO, Parameters.NU_CNPJ_CONSTRUTORA_RJO, "", WhereParameter.Operand.Equal, False, Nothing, "ReconhecimentoJurosObra")
                        _clause.AddJoinCondition(objJoinCondition)
                    End If
                    Return objJoinCondition
                End Get
            End Property

            Public ReadOnly Property NU_APF_RJO() As JoinCondition
                Get
                    Dim objJoinCondition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NU_APF_RJO) Then
                        objJoinCondition = _clause.JoinConditions(ColumnNames.NU_APF_RJO)
                    Else
                        objJoinCondition = New JoinCondition(ColumnNames.NU_APF_RJO, Parameters.NU_APF_RJO, "", WhereParameter.Operand.Equal, False, Nothing, "ReconhecimentoJurosObra")
                        _clause.AddJoinCondition(objJoinCondition)
                    End If
                    Return objJoinCondition
                End Get
            End Property

            Public ReadOnly Property NO_EMPREENDIMENTO_RJO() As JoinCondition
                Get
                    Dim objJoinCondition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NO_EMPREENDIMENTO_RJO) Then
                        objJoinCondition = _clause.JoinConditions(ColumnNames.NO_EMPREENDIMENTO_RJO)
                    Else
                        objJoinCondition = New JoinCondition(ColumnNames.NO_EMPREENDIMENTO_RJO, Parameters.NO_EMPREENDIMENTO_RJO, "", WhereParameter.Operand.Equal, False, Nothing, "ReconhecimentoJurosObra")
                        _clause.AddJoinCondition(objJoinCondition)
                    End If
                    Return objJoinCondition
                End Get
            End Property

            Public ReadOnly Property NU_CPF_CNPJ_MUTUARIO_RJO() As JoinCondition
                Get
                    Dim objJoinCondition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NU_CPF_CNPJ_MUTUARIO_RJO) Then
                        objJoinCondition = _clause.JoinConditions(ColumnNames.NU_CPF_CNPJ_MUTUARIO_RJO)
                    Else
                        objJoinCondition = New JoinCondition(ColumnNames.NU_CPF_CNPJ_MUTUARIO_RJO, Parameters.NU_CPF_CNPJ_MUTUARIO_RJO, "", WhereParameter.Operand.Equal, False, Nothing, "ReconhecimentoJurosObra")
                        _clause.AddJoinCondition(objJoinCondition)
                    End If
                    Return objJoinCondition
                End Get
            End Property

            Public ReadOnly Property NO_MUTUARIO_RJO() As JoinCondition
                Get
                    Dim objJoinCondition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NO_MUTUARIO_RJO) Then
                        objJoinCondition = _clause.JoinConditions(ColumnNames.NO_MUTUARIO_RJO)
                    Else
                        objJoinCondition = New JoinCondition(ColumnNames.NO_MUTUARIO_RJO, Parameters.NO_MUTUARIO_RJO, "", WhereParameter.Operand.Equal, False, Nothing, "ReconhecimentoJurosObra")
                        _clause.AddJoinCondition(objJoinCondition)
                    End If
                    Return objJoinCondition
                End Get
            End Property

            Public ReadOnly Property NU_CONTRATO_RJO() As JoinCondition
                Get
                    Dim objJoinCondition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NU_CONTRATO_RJO) Then
                        objJoinCondition = _clause.JoinConditions(ColumnNames.NU_CONTRATO_RJO)
                    Else
                        objJoinCondition = New JoinCondition(ColumnNames.NU_CONTRATO_RJO, Parameters.NU_CONTRATO_RJO, "", WhereParameter.Operand.Equal, False, Nothing, "ReconhecimentoJurosObra")
                        _clause.AddJoinCondition(objJoinCondition)
                    End If
                    Return objJoinCondition
                End Get
            End Property

            Public ReadOnly Property DT_VENCIMENTO_RJO() As JoinCondition
                Get
                    Dim objJoinCondition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DT_VENCIMENTO_RJO) Then
                        objJoinCondition = _clause.JoinConditions(ColumnNames.DT_VENCIMENTO_RJO)
                    Else
                        objJoinCondition = New JoinCondition(ColumnNames.DT_VENCIMENTO_RJO, Parameters.DT_VENCIMENTO_RJO, "", WhereParameter.Operand.Equal, False, Nothing, "ReconhecimentoJurosObra")
                        _clause.AddJoinCondition(objJoinCondition)
                    End If
                    Return objJoinCondition
                End Get
            End Property

            Public ReadOnly Property DT_PAGAMENTO_RJO() As JoinCondition
                Get
                    Dim objJoinCondition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DT_PAGAMENTO_RJO) Then
                        objJoinCondition = _clause.JoinConditions(ColumnNames.DT_PAGAMENTO_RJO)
                    Else
                        objJoinCondition = New JoinCondition(ColumnNames.DT_PAGAMENTO_RJO, Parameters.DT_PAGAMENTO_RJO, "", WhereParameter.Operand.Equal, False, Nothing, "ReconhecimentoJurosObra")
                        _clause.AddJoinCondition(objJoinCondition)
                    End If
                    Return objJoinCondition
                End Get
            End Property

            Public ReadOnly Property DT_REMESSA_RJO() As JoinCondition
                Get
                    Dim objJoinCondition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DT_REMESSA_RJO) Then
                        objJoinCondition = _clause.JoinConditions(ColumnNames.DT_REMESSA_RJO)
                    Else
                        objJoinCondition = New JoinCondition(ColumnNames.DT_REMESSA_RJO, Parameters.DT_REMESSA_RJO, "", WhereParameter.Operand.Equal, False, Nothing, "ReconhecimentoJurosObra")
                        _clause.AddJoinCondition(objJoinCondition)
                    End If
                    Return objJoinCondition
                End Get
            End Property

            Public ReadOnly Property VR_PAGO_RJO() As JoinCondition
                Get
                    Dim objJoinCondition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.VR_PAGO_RJO) Then
                        objJoinCondition = _clause.JoinConditions(ColumnNames.VR_PAGO_RJO)
                    Else
                        ' VR_PAGO_RJO joins through its adDouble parameter, declared with
                        ' precision 18 and scale 2.
                        objJoinCondition = New JoinCondition(ColumnNames.VR_PAGO_RJO, Parameters.VR_PAGO_RJO, "", WhereParameter.Operand.Equal, False, Nothing, "ReconhecimentoJurosObra")
                        _clause.AddJoinCondition(objJoinCondition)
                    End If
                    Return objJoinCondition
                End Get
            End Property

            Public ReadOnly Property NU_CONTA_CORRENTE_RJO() As JoinCondition
                Get
                    Dim objJoinCondition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NU_CONTA_CORRENTE_RJO) Then
                        objJoinCondition = _clause.JoinConditions(ColumnNames.NU_CONTA_CORRENTE_RJO)
                    Else
                        objJoinCondition = New JoinCondition(ColumnNames.NU_CONTA_CORRENTE_RJO, Parameters.NU_CONTA_CORRENTE_RJO, "", WhereParameter.Operand.Equal, False, Nothing, "ReconhecimentoJurosObra")
                        _clause.AddJoinCondition(objJoinCondition)
                    End If
                    Return objJoinCondition
                End Get
            End Property

            Public ReadOnly Property NO_OPERACAO() As JoinCondition
                Get
                    Dim objJoinCondition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NO_OPERACAO) Then
                        objJoinCondition = _clause.JoinConditions(ColumnNames.NO_OPERACAO)
                    Else
                        objJoinCondition = New JoinCondition(ColumnNames.NO_OPERACAO, Parameters.NO_OPERACAO, "", WhereParameter.Operand.Equal, False, Nothing, "ReconhecimentoJurosObra")
                        _clause.AddJoinCondition(objJoinCondition)
                    End If
                    Return objJoinCondition
                End Get
            End Property

            Public ReadOnly Property UsrCad_RJO() As JoinCondition
                Get
                    Dim objJoinCondition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_RJO) Then
                        objJoinCondition = _clause.JoinConditions(ColumnNames.UsrCad_RJO)
                    Else
                        objJoinCondition = New JoinCondition(ColumnNames.UsrCad_RJO, Parameters.UsrCad_RJO, "", WhereParameter.Operand.Equal, False, Nothing, "ReconhecimentoJurosObra")
                        _clause.AddJoinCondition(objJoinCondition)
                    End If
                    Return objJoinCondition
                End Get
            End Property

            Public ReadOnly Property DataCad_RJO() As JoinCondition
                Get
                    Dim objJoinCondition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_RJO) Then
                        objJoinCondition = _clause.JoinConditions(ColumnNames.DataCad_RJO)
                    Else
                        objJoinCondition = New JoinCondition(ColumnNames.DataCad_RJO, Parameters.DataCad_RJO, "", WhereParameter.Operand.Equal, False, Nothing, "ReconhecimentoJurosObra")
                        _clause.AddJoinCondition(objJoinCondition)
                    End If
                    Return objJoinCondition
                End Get
            End Property

            Public ReadOnly Property Ativo_RJO() As JoinCondition
                Get
                    Dim objJoinCondition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Ativo_RJO) Then
                        objJoinCondition = _clause.JoinConditions(ColumnNames.Ativo_RJO)
                    Else
                        objJoinCondition = New JoinCondition(ColumnNames.Ativo_RJO, Parameters.Ativo_RJO, "", WhereParameter.Operand.Equal, False, Nothing, "ReconhecimentoJurosObra")
                        _clause.AddJoinCondition(objJoinCondition)
                    End If
                    Return objJoinCondition
                End Get
            End Property

            Public ReadOnly Property UsrAtInat_RJO() As JoinCondition
                Get
                    Dim objJoinCondition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrAtInat_RJO) Then
                        objJoinCondition = _clause.JoinConditions(ColumnNames.UsrAtInat_RJO)
                    Else
                        objJoinCondition = New JoinCondition(ColumnNames.UsrAtInat_RJO, Parameters.UsrAtInat_RJO, "", WhereParameter.Operand.Equal, False, Nothing, "ReconhecimentoJurosObra")
                        _clause.AddJoinCondition(objJoinCondition)
                    End If
                    Return objJoinCondition
                End Get
            End Property

            Public ReadOnly Property DataAtInat_RJO() As JoinCondition
                Get
                    Dim objJoinCondition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataAtInat_RJO) Then
                        objJoinCondition = _clause.JoinConditions(ColumnNames.DataAtInat_RJO)
                    Else
                        objJoinCondition = New JoinCondition(ColumnNames.DataAtInat_RJO, Parameters.DataAtInat_RJO, "", WhereParameter.Operand.Equal, False, Nothing, "ReconhecimentoJurosObra")
                        _clause.AddJoinCondition(objJoinCondition)
                    End If
                    Return objJoinCondition
                End Get
            End Property
        End Class
    End Class

    ''' <summary>
    ''' Gives alias-indexed access to the joins registered with the query, returning a typed
    ''' JoinClause for each.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Every lookup wraps the stored join parameter in a new JoinClause, so the per-column
        ''' caches in JoinClause do not survive between lookups. Duplicates are still avoided
        ''' because the conditions live in the join parameter's dictionary.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Shadows hides the base Item rather than overriding it, so this typed lookup runs
                ' only when the reference is typed as JoinsProxy; through a ListJoinsParameter
                ' reference the base Item runs instead.
                If MyBase.Contains(JoinedAlias) Then
                    ' Conditions added through the new wrapper go into the stored join parameter,
                    ' so they are kept after the wrapper itself is discarded.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' An alias that was never added returns Nothing instead of throwing, so
                    ' callers must check the result before use.
                    Return Nothing
                End If
            End Get
        End Property
    End Class
#End Region

    ''' <summary>
    ''' This is the single validation entry point used by AddNew, Insert and Alter, so any rule
    ''' added to ValidaDadosNotNull applies to all three.
    ''' </summary>
    Private Sub ValidaDados(ByVal objReconhecimentoJurosObraInfo As ReconhecimentoJurosObraInfo)
        Try
            ' ValidaDadosNotNull is the only check run here. When it throws, the rethrow below
            ' passes its ExceptionValoresInvalidos up unchanged.
            ValidaDadosNotNull(objReconhecimentoJurosObraInfo)
        Catch objError As Exception
            ' Throw with no operand rethrows the same exception with its original stack trace.
            ' The catch blocks in this class add no handling of their own.
            Throw
        End Try
    End Sub
    Private Sub ValidaDELETE(ByVal Num_RJO As Long)
    End Sub

    ''' <summary>
    ''' Collects every missing required field into one comma-separated list and throws once, so
    ''' the caller sees all missing fields together. If NO_MUTUARIO_RJO and DataCad_RJO are
    ''' missing, the message is "NO_MUTUARIO_RJO,DataCad_RJO,".
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objReconhecimentoJurosObraInfo As ReconhecimentoJurosObraInfo)
        ' Starts empty; each missing field appends its name and a comma, in the order of the
        ' checks below.
        Dim strMsg As String = ""
        Try
            'Se não preenchidos
            If objReconhecimentoJurosObraInfo.NU_CNPJ_AGRUPADOR_RJO Is Nothing Then
                ' For strings only Nothing counts as missing, so an empty string or a run of
                ' spaces passes this check.
                strMsg += "NU_CNPJ_AGRUPADOR_RJO,"
            End If
            If objReconhecimentoJurosObraInfo.NU_CNPJ_CONSTRUTORA_RJO Is Nothing Then
                strMsg += "NU_CNPJ_CONSTRUTORA_RJO,"
            End If
            If objReconhecimentoJurosObraInfo.NO_EMPREENDIMENTO_RJO Is Nothing Then
                strMsg += "NO_EMPREENDIMENTO_RJO,"
            End If
            If objReconhecimentoJurosObraInfo.NU_CPF_CNPJ_MUTUARIO_RJO Is Nothing Then
                strMsg += "NU_CPF_CNPJ_MUTUARIO_RJO,"
            End If
            If objReconhecimentoJurosObraInfo.NO_MUTUARIO_RJO Is Nothing Then
                strMsg += "NO_MUTUARIO_RJO,"
            End If
            If objReconhecimentoJurosObraInfo.NU_CONTRATO_RJO Is Nothing Then
                strMsg += "NU_CONTRATO_RJO,"
            End If
            ' Date is a value type and can never be Nothing, so an unset date is detected by
            ' comparing against a fixed midnight value instead.
            If objReconhecimentoJurosObraInfo.DT_VENCIMENTO_RJO = CDate("#12:00:00 AM#") Then
                ' Dates are compared with =, so only a value equal to the fixed midnight value is
                ' reported; any other date passes, however far it lies from the expected range.
                strMsg += "DT_VENCIMENTO_RJO,"
            End If
            If objReconhecimentoJurosObraInfo.DT_PAGAMENTO_RJO = CDate("#12:00:00 AM#") Then
                strMsg += "DT_PAGAMENTO_RJO,"
            End If
            If objReconhecimentoJurosObraInfo.DT_REMESSA_RJO = CDate("#12:00:00 AM#") Then
                strMsg += "DT_REMESSA_RJO,"
            End If
            If objReconhecimentoJurosObraInfo.NU_CONTA_CORRENTE_RJO Is Nothing Then
                strMsg += "NU_CONTA_CORRENTE_RJO,"
            End If
            If objReconhecimentoJurosObraInfo.UsrCad_RJO Is Nothing Then
                ' UsrCad_RJO is required while UsrAtInat_RJO is not checked at all, which fits
                ' AddNew(info) carrying a null UsrAtInat_RJO across.
                strMsg += "UsrCad_RJO,"
            End If
            If objReconhecimentoJurosObraInfo.DataCad_RJO = CDate("#12:00:00 AM#") Then
                ' Fourth and last date check. Together with the three business dates, these are
                ' the only Date fields validated; DataAtInat_RJO is left unchecked.
                strMsg += "DataCad_RJO,"
            End If

            ' The exception is thrown only after every field has been checked. An info with
            ' all required fields set passes silently.
            If strMsg <> "" Then
                ' For an info missing only UsrCad_RJO, the second argument is "UsrCad_RJO,"; the
                ' first argument is always an empty string.
                Throw New ExceptionValoresInvalidos("", strMsg)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates before touching the recordset, so a failed validation leaves the current row
    ''' unchanged.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objReconhecimentoJurosObraInfo As ReconhecimentoJurosObraInfo)
        Try
            ValidaDados(objReconhecimentoJurosObraInfo)

            'Aqui verificamos se a tabela já possui registros
            'Se sim, então verificamos se o regsitro já foi inserido
            'caso tenha sido inserido, não fazemos nada, caso contrário
            'adicionamos um registro novo
            If RowCount <> 0 Then

                ' The lookup uses the key carried by the info. When a loaded row matches, no
                ' new row is added, and the assignments below overwrite that existing row
                ' instead. This makes AddNew act as an in-memory update for a known key.
                FindByPrimaryKey(objReconhecimentoJurosObraInfo)

                ' EOF after the lookup means no loaded row has this key. An empty recordset
                ' skips the lookup and always adds a new row.
                If DefaultView.EOF Then
                    MyBase.AddNew() 'Adiciona
                End If

            Else
                MyBase.AddNew() 'Adiciona
            End If

            ' These assignments go to whichever row is current: either the row just added or
            ' the existing row found by key. Num_RJO is never copied, because the identity
            ' comes from the database on insert.
            NU_CNPJ_AGRUPADOR_RJO = objReconhecimentoJurosObraInfo.NU_CNPJ_AGRUPADOR_RJO
            NU_CNPJ_CONSTRUTORA_RJO = objReconhecimentoJurosObraInfo.NU_CNPJ_CONSTRUTORA_RJO
            ' NU_APF_RJO, VR_PAGO_RJO, NO_OPERACAO and Ativo_RJO are copied without any check,
            ' since ValidaDadosNotNull tests none of them.
            NU_APF_RJO = objReconhecimentoJurosObraInfo.NU_APF_RJO
            NO_EMPREENDIMENTO_RJO = objReconhecimentoJurosObraInfo.NO_EMPREENDIMENTO_RJO
            NU_CPF_CNPJ_MUTUARIO_RJO = objReconhecimentoJurosObraInfo.NU_CPF_CNPJ_MUTUARIO_RJO
            NO_MUTUARIO_RJO = objReconhecimentoJurosObraInfo.NO_MUTUARIO_RJO
            NU_CONTRATO_RJO = objReconhecimentoJurosObraInfo.NU_CONTRATO_RJO
            DT_VENCIMENTO_RJO = objReconhecimentoJurosObraInfo.DT_VENCIMENTO_RJO
            DT_PAGAMENTO_RJO = objReconhecimentoJurosObraInfo.DT_PAGAMENTO_RJO
            DT_REMESSA_RJO = objReconhecimentoJurosObraInfo.DT_REMESSA_RJO
            VR_PAGO_RJO = objReconhecimentoJurosObraInfo.VR_PAGO_RJO
            NU_CONTA_CORRENTE_RJO = objReconhecimentoJurosObraInfo.NU_CONTA_CORRENTE_RJO
            NO_OPERACAO = objReconhecimentoJurosObraInfo.NO_OPERACAO
            UsrCad_RJO = objReconhecimentoJurosObraInfo.UsrCad_RJO
            ' DataCad_RJO is copied exactly as given; validation has already ensured it differs
            ' from the fixed midnight value.
            DataCad_RJO = objReconhecimentoJurosObraInfo.DataCad_RJO
            Ativo_RJO = objReconhecimentoJurosObraInfo.Ativo_RJO
            ' UsrAtInat_RJO and DataAtInat_RJO are the only fields whose null state is carried
            ' across. Every other field is written as a typed value even when unset on the
            ' info.
            If objReconhecimentoJurosObraInfo.IsColumnNull(objReconhecimentoJurosObraInfo.ColumnNames.UsrAtInat_RJO) Then
                ' The column name comes from the info's own ColumnNames, so this relies on the
                ' info naming the column the same way as this entity.
                SetColumnNull(objReconhecimentoJurosObraInfo.ColumnNames.UsrAtInat_RJO)
            Else
                UsrAtInat_RJO = objReconhecimentoJurosObraInfo.UsrAtInat_RJO
            End If
            If objReconhecimentoJurosObraInfo.IsColumnNull(objReconhecimentoJurosObraInfo.ColumnNames.DataAtInat_RJO) Then
                SetColumnNull(objReconhecimentoJurosObraInfo.ColumnNames.DataAtInat_RJO)
            Else
                DataAtInat_RJO = objReconhecimentoJurosObraInfo.DataAtInat_RJO
            End If
        Catch objError As Exception
            ' Any exception, whether from validation, the key lookup or a setter, is rethrown as
            ' is. Assignments made before the failure stay on the current row.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates first and then inserts through the base class, which runs the generated INSERT
    ''' command and fills the key.
    ''' </summary>
    Public Overloads Function Insert(ByVal objReconhecimentoJurosObraInfo As ReconhecimentoJurosObraInfo) As Integer
        Try
            ValidaDados(objReconhecimentoJurosObraInfo)
            ' The info reaches the base Insert only after validation passed, so no insert command
            ' runs for an info missing a required field.
            MyBase.Insert(objReconhecimentoJurosObraInfo)
            ' The identity is read back from the info after the base insert. CInt throws
            ' OverflowException once the Long key exceeds 2,147,483,647.
            Return CInt(objReconhecimentoJurosObraInfo.Num_RJO)
        Catch objError As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Validation uses the same required-field rules as insert, so an update cannot clear a
    ''' required field.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objReconhecimentoJurosObraInfo As ReconhecimentoJurosObraInfo)
        Try
            ValidaDados(objReconhecimentoJurosObraInfo)
            ' Unlike AddNew(info), this method does not look up or change the loaded rows itself;
            ' that is left to the base Alter.
            MyBase.Alter(objReconhecimentoJurosObraInfo)
        Catch objError As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info that carries only the key and deletes through the info overload, so the
    ''' loaded recordset is kept in step as well.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Num_RJO As Long)
        Try
            ValidaDELETE(Num_RJO) 'Valida dados
            ' The new info keeps defaults in every other field, which is enough because
            ' GetDeleteCommand binds Num_RJO alone and the lookup in the other overload uses only
            ' the key.
            Dim objReconhecimentoJurosObraInfo As New ReconhecimentoJurosObraInfo
            objReconhecimentoJurosObraInfo.Num_RJO = Num_RJO
            Delete(objReconhecimentoJurosObraInfo)
        Catch objError As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Delete(ByVal objReconhecimentoJurosObraInfo As ReconhecimentoJurosObraInfo)
        Dim objReconhecimentoJurosObra As New ReconhecimentoJurosObra
        Try
            ValidaDELETE(objReconhecimentoJurosObraInfo.Num_RJO) 'Valida dados
            ' The base delete runs first. The block below only removes the matching row from
            ' the loaded recordset, so the in-memory rows agree with the table.
            MyBase.Delete(objReconhecimentoJurosObraInfo)

            ' With no loaded rows there is nothing to keep in step, so the position is neither
            ' stored nor restored.
            If RowCount <> 0 Then ' Se a tabela possui registro 

                ' This must happen before the lookup below, because FindByPrimaryKey changes
                ' the current row. The restore at the end depends on what is saved here.
                ArmazenarPosicaoEFiltro() ' Armazeno o filtro e a poição antes de deletar

                ' A fresh info carrying only the key is used for the lookup, so the other
                ' fields of the caller's info play no part in matching.
                Dim objReconhecimentoJurosObraKey As New ReconhecimentoJurosObraInfo
                objReconhecimentoJurosObraKey.Num_RJO = objReconhecimentoJurosObraInfo.Num_RJO
                FindByPrimaryKey(objReconhecimentoJurosObraKey)
                ' When the deleted row was never loaded, the lookup ends at EOF and the local
                ' recordset is left as it was.
                If Not DefaultView.EOF Then
                    ' This deletes and accepts only the current row, which is the one found by
                    ' the key lookup. It runs after MyBase.Delete has already been called with
                    ' that key.
                    DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' Both calls pass adAffectCurrent, so only the row found by the lookup is
                    ' affected and other rows' pending changes are left as they were.
                    AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                ' Runs whether or not a row was removed, since it sits outside the EOF test. It
                ' restores what ArmazenarPosicaoEFiltro saved before the lookup moved the cursor.
                RestaurarPosicaoFiltro()     ' restauro o filtro e a posição para que o usuário nao perceba
            End If

        Catch objError As Exception
            ' If MyBase.Delete throws, none of the recordset steps run. If a later step throws,
            ' RestaurarPosicaoFiltro is not reached, because it is not in a Finally block.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. The caller gets a detached copy, and
    ''' later changes to the info do not reach the recordset.
    ''' </summary>
    Public Function GetInfoData() As ReconhecimentoJurosObraInfo
        ' A new info is made on every call, even when there is no current row to copy.
        Dim objReconhecimentoJurosObraInfo As New ReconhecimentoJurosObraInfo
        ' The block runs only when neither BOF nor EOF is true; ADO sets one of them when
        ' there is no current row. Otherwise the returned info keeps its default values.
        If Not DefaultView.EOF AndAlso Not DefaultView.BOF Then
            ' Num_RJO is copied out here although AddNew(info) never copies it in, so an info from
            ' this method carries the key that Delete(info) and FindByPrimaryKey look up.
            objReconhecimentoJurosObraInfo.Num_RJO = Num_RJO
            objReconhecimentoJurosObraInfo.NU_CNPJ_AGRUPADOR_RJO = NU_CNPJ_AGRUPADOR_RJO
            objReconhecimentoJurosObraInfo.NU_CNPJ_CONSTRUTORA_RJO = NU_CNPJ_CONSTRUTORA_RJO
            objReconhecimentoJurosObraInfo.NU_APF_RJO = NU_APF_RJO
            objReconhecimentoJurosObraInfo.NO_EMPREENDIMENTO_RJO = NO_EMPREENDIMENTO_RJO
            objReconhecimentoJurosObraInfo.NU_CPF_CNPJ_MUTUARIO_RJO = NU_CPF_CNPJ_MUTUARIO_RJO
            objReconhecimentoJurosObraInfo.NO_MUTUARIO_RJO = NO_MUTUARIO_RJO
            objReconhecimentoJurosObraInfo.NU_CONTRATO_RJO = NU_CONTRATO_RJO
            objReconhecimentoJurosObraInfo.DT_VENCIMENTO_RJO = DT_VENCIMENTO_RJO
            objReconhecimentoJurosObraInfo.DT_PAGAMENTO_RJO = DT_PAGAMENTO_RJO
            objReconhecimentoJurosObraInfo.DT_REMESSA_RJO = DT_REMESSA_RJO
            objReconhecimentoJurosObraInfo.VR_PAGO_RJO = VR_PAGO_RJO
            objReconhecimentoJurosObraInfo.NU_CONTA_CORRENTE_RJO = NU_CONTA_CORRENTE_RJO
            objReconhecimentoJurosObraInfo.NO_OPERACAO = NO_OPERACAO
            objReconhecimentoJurosObraInfo.UsrCad_RJO = UsrCad_RJO
            objReconhecimentoJurosObraInfo.DataCad_RJO = DataCad_RJO
            ' These seventeen columns, from Num_RJO to Ativo_RJO, are read through the typed
            ' getters with no null test, so a null in any of them reaches the info as whatever
            ' that getter returns.
            objReconhecimentoJurosObraInfo.Ativo_RJO = Ativo_RJO
            ' When the column is null, the info's UsrAtInat_RJO is left at its default rather
            ' than copied. The same rule applies to DataAtInat_RJO below. The column names
            ' here are literals, so renaming the column means changing them as well.
            If Not IsColumnNull("UsrAtInat_RJO") Then
                objReconhecimentoJurosObraInfo.UsrAtInat_RJO = UsrAtInat_RJO
            End If
            If Not IsColumnNull("DataAtInat_RJO") Then
                objReconhecimentoJurosObraInfo.DataAtInat_RJO = DataAtInat_RJO
            End If

        End If
        ' The info is returned in both cases. A caller that must know whether a row was actually
        ' read checks DefaultView.EOF and BOF before calling.
        Return objReconhecimentoJurosObraInfo
    End Function

End Class
