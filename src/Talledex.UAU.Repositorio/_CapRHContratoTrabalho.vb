' Maps rows of the CapRHContratoTrabalho table onto typed properties of an entity built on
' SqlClientEntity, whose base methods run the queries and hold the column values. The constructor
' fixes QuerySource, which both load methods read to build their SELECT text. LoadAll fetches
' every row. LoadByPrimaryKey puts the key value into a parameter dictionary and asks the base
' class for the primary-key predicate. Each typed property reads or writes one column by passing
' its cached field entry and the column name to GetField, then to the base Get or Set helper for
' its type, while the s_ properties add a string view over twelve of those columns in which empty
' text means a null column.
Imports System.Collections.Specialized

Imports UAUADODB
Imports Talledex.UAU.DAL


''' <summary>
''' Acesso a dados da tabela: CapRHContratoTrabalho
''' </summary>
Partial Public MustInherit Class _CapRHContratoTrabalho
	Inherits Talledex.UAU.DAL.SqlClientEntity

       ''' <summary>
       ''' Supplies the per-column entry that every property passes to GetField next to the column
       ''' name written as a string literal. Both appear side by side in each accessor, so renaming
       ''' a column means editing the MyFields member and the literal together.
       ''' </summary>
       Private fields As MyFields = New MyFields()
       Private _whereClause As WhereClause = Nothing
       Private _aggregateClause As AggregateClause = Nothing
       Private _joins As JoinsProxy = Nothing
       ''' <summary>
       ''' Stays Nothing until the first call to ColumnNamesCOM creates it; later calls reuse the
       ''' same instance.
       ''' </summary>
       Dim fx As CapRHContratoTrabalhoColumnNames

#Region "Construtores"
       ''' <summary>
       ''' Sets QuerySource, the table name that LoadAll and LoadByPrimaryKey splice into their SQL,
       ''' so it has to run before either load. Because the class is MustInherit, this constructor
       ''' only runs as part of constructing a derived class.
       ''' </summary>
       Public Sub New()
           Me.QuerySource = "CapRHContratoTrabalho"
       End Sub

       Public Overrides Sub AddNew()
           MyBase.AddNew()
       End Sub
#End Region

       ''' <summary>
       ''' Selects every column of every row in QuerySource with no filter. The text carries no
       ''' parameters, so the dictionary passed on is Nothing and the command goes as plain text
       ''' (adCmdText). Returns whatever LoadFromSql reports.
       ''' </summary>
       Public Function LoadAll() As Boolean

           Dim parametros As ListDictionary = Nothing
           Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, CommandTypeEnum.adCmdText)

       End Function

       ''' <summary>
       ''' Loads the row whose key column matches the argument. This method does not concatenate the
       ''' value into the SQL; it travels in parametros, CriaDeclaracaoParametros turns that
       ''' dictionary into a prefix, and GetWherePrimaryKey supplies the predicate. For a key of 42
       ''' the dictionary holds one entry, Parameters.NumCapRH_CapRhCT mapped to 42, and the command
       ''' is that prefix, then SELECT * FROM [CapRHContratoTrabalho] WHERE, then the predicate.
       ''' </summary>
       Public Overridable Function LoadByPrimaryKey(ByVal NumCapRH_CapRhCT As Integer) As Boolean

           Dim parametros As ListDictionary = New ListDictionary()
           ' Still empty when the SELECT line concatenates it, so that concatenation adds nothing;
           ' the predicate is assigned afterwards and only appended in the LoadFromSql call.
           Dim clausulaWhere As String = ""

           ' The only entry in the dictionary, so both the declaration prefix and the primary-key
           ' predicate work from this one key and value.
           parametros.Add(_CapRHContratoTrabalho.Parameters.NumCapRH_CapRhCT, NumCapRH_CapRhCT)

           ' Built first so the declarations come before the SELECT in the same command text.
           Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
           ' Square brackets delimit the table name as an identifier; the text ends in WHERE
           ' followed by a space, waiting for the predicate.
           sql += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & clausulaWhere
           ' The predicate text comes from the base class and is appended directly after WHERE on
           ' the next line.
           clausulaWhere = MyBase.GetWherePrimaryKey()
           Return MyBase.LoadFromSql(sql & clausulaWhere, parametros, CommandTypeEnum.adCmdText)

       End Function

#Region "Nomes das Colunas"
       ''' <summary>
       ''' Creates CapRHContratoTrabalhoColumnNames lazily in fx, so every call on the same entity
       ''' returns the same object.
       ''' </summary>
       Public Function ColumnNamesCOM As CapRHContratoTrabalhoColumnNames
           If Me.fx Is Nothing Then fx = New CapRHContratoTrabalhoColumnNames
           Return Me.fx
       End Function
#End Region

#Region "Propriedades"
           ''' <summary>
           ''' Key column, the one LoadByPrimaryKey filters on. It reads through GetInteger and
           ''' writes through SetInteger. The s_ setter for this column assigns back through this
           ''' property, so an override here also changes what s_NumCapRH_CapRhCT stores.
           ''' </summary>
           Public Overridable Property NumCapRH_CapRhCT() As Integer
               Get
                   Return MyBase.GetInteger(Me.GetField(Me.fields.NumCapRH_CapRhCT, "NumCapRH_CapRhCT"))
               End Get
               Set(ByVal Value As Integer)
                   Me.SetInteger(Me.GetField(Me.fields.NumCapRH_CapRhCT, "NumCapRH_CapRhCT"), Value)
               End Set
           End Property

           ''' <summary>
           ''' Byte column, holding only 0 to 255. An Integer outside that range assigned here fails
           ''' with an overflow while converting to Byte, before the setter body runs.
           ''' </summary>
           Public Overridable Property TpAdmissao_CapRhCT() As Byte
               Get
                   Return MyBase.GetByte(Me.GetField(Me.fields.TpAdmissao_CapRhCT, "TpAdmissao_CapRhCT"))
               End Get
               Set(ByVal Value As Byte)
                   Me.SetByte(Me.GetField(Me.fields.TpAdmissao_CapRhCT, "TpAdmissao_CapRhCT"), Value)
               End Set
           End Property

           Public Overridable Property IndAdmissao_CapRhCT() As Byte
               Get
                   Return MyBase.GetByte(Me.GetField(Me.fields.IndAdmissao_CapRhCT, "IndAdmissao_CapRhCT"))
               End Get
               Set(ByVal Value As Byte)
                   Me.SetByte(Me.GetField(Me.fields.IndAdmissao_CapRhCT, "IndAdmissao_CapRhCT"), Value)
               End Set
           End Property

           Public Overridable Property NatAtividade_CapRhCT() As Byte
               Get
                   Return MyBase.GetByte(Me.GetField(Me.fields.NatAtividade_CapRhCT, "NatAtividade_CapRhCT"))
               End Get
               Set(ByVal Value As Byte)
                   Me.SetByte(Me.GetField(Me.fields.NatAtividade_CapRhCT, "NatAtividade_CapRhCT"), Value)
               End Set
           End Property

           ''' <summary>
           ''' Date column read through GetDateTime. Its s_ form turns text into a date with
           ''' SetDateTimeAsString, so that base helper decides which text is accepted.
           ''' </summary>
           Public Overridable Property DtTerminoContrato_CapRhCT() As DateTime
               Get
                   Return MyBase.GetDateTime(Me.GetField(Me.fields.DtTerminoContrato_CapRhCT, "DtTerminoContrato_CapRhCT"))
               End Get
               Set(ByVal Value As DateTime)
                   Me.SetDateTime(Me.GetField(Me.fields.DtTerminoContrato_CapRhCT, "DtTerminoContrato_CapRhCT"), Value)
               End Set
           End Property

           ''' <summary>
           ''' Boolean column. In its string view below, empty text makes the column null rather
           ''' than storing False.
           ''' </summary>
           Public Overridable Property TrabTemporario_CapRhCT() As Boolean
               Get
                   Return MyBase.GetBoolean(Me.GetField(Me.fields.TrabTemporario_CapRhCT, "TrabTemporario_CapRhCT"))
               End Get
               Set(ByVal Value As Boolean)
                   Me.SetBoolean(Me.GetField(Me.fields.TrabTemporario_CapRhCT, "TrabTemporario_CapRhCT"), Value)
               End Set
           End Property

           Public Overridable Property MotivoContratacao_CapRhCT() As Integer
               Get
                   Return MyBase.GetInteger(Me.GetField(Me.fields.MotivoContratacao_CapRhCT, "MotivoContratacao_CapRhCT"))
               End Get
               Set(ByVal Value As Integer)
                   Me.SetInteger(Me.GetField(Me.fields.MotivoContratacao_CapRhCT, "MotivoContratacao_CapRhCT"), Value)
               End Set
           End Property

           ''' <summary>
           ''' Text column. An empty string assigned here goes straight to SetString, whereas
           ''' assigning empty text to s_CpfSubstituido_CapRhCT calls SetColumnNull instead.
           ''' </summary>
           Public Overridable Property CpfSubstituido_CapRhCT() As String
               Get
                   Return MyBase.GetString(Me.GetField(Me.fields.CpfSubstituido_CapRhCT, "CpfSubstituido_CapRhCT"))
               End Get
               Set(ByVal Value As String)
                   Me.SetString(Me.GetField(Me.fields.CpfSubstituido_CapRhCT, "CpfSubstituido_CapRhCT"), Value)
               End Set
           End Property

           ''' <summary>
           ''' Written like any other column; no code in this class fills UsrAlt_CapRhCT or
           ''' DataAlt_CapRhCT on load or on AddNew.
           ''' </summary>
           Public Overridable Property UsrAlt_CapRhCT() As String
               Get
                   Return MyBase.GetString(Me.GetField(Me.fields.UsrAlt_CapRhCT, "UsrAlt_CapRhCT"))
               End Get
               Set(ByVal Value As String)
                   Me.SetString(Me.GetField(Me.fields.UsrAlt_CapRhCT, "UsrAlt_CapRhCT"), Value)
               End Set
           End Property

           Public Overridable Property DataAlt_CapRhCT() As DateTime
               Get
                   Return MyBase.GetDateTime(Me.GetField(Me.fields.DataAlt_CapRhCT, "DataAlt_CapRhCT"))
               End Get
               Set(ByVal Value As DateTime)
                   Me.SetDateTime(Me.GetField(Me.fields.DataAlt_CapRhCT, "DataAlt_CapRhCT"), Value)
               End Set
           End Property

           Public Overridable Property TipoRegPrev_CapRhCT() As Byte
               Get
                   Return MyBase.GetByte(Me.GetField(Me.fields.TipoRegPrev_CapRhCT, "TipoRegPrev_CapRhCT"))
               End Get
               Set(ByVal Value As Byte)
                   Me.SetByte(Me.GetField(Me.fields.TipoRegPrev_CapRhCT, "TipoRegPrev_CapRhCT"), Value)
               End Set
           End Property

           Public Overridable Property TipoRegTrab_CapRhCT() As Byte
               Get
                   Return MyBase.GetByte(Me.GetField(Me.fields.TipoRegTrab_CapRhCT, "TipoRegTrab_CapRhCT"))
               End Get
               Set(ByVal Value As Byte)
                   Me.SetByte(Me.GetField(Me.fields.TipoRegTrab_CapRhCT, "TipoRegTrab_CapRhCT"), Value)
               End Set
           End Property

           ''' <summary>
           ''' From this column to the end of the class, properties have no s_ string counterpart.
           ''' The remaining fourteen columns offer only the typed getter and setter.
           ''' </summary>
           Public Overridable Property CotaDeficiencia_CapRhCT() As Boolean
               Get
                   Return MyBase.GetBoolean(Me.GetField(Me.fields.CotaDeficiencia_CapRhCT, "CotaDeficiencia_CapRhCT"))
               End Get
               Set(ByVal Value As Boolean)
                   Me.SetBoolean(Me.GetField(Me.fields.CotaDeficiencia_CapRhCT, "CotaDeficiencia_CapRhCT"), Value)
               End Set
           End Property

           Public Overridable Property JustificativaContratacao_CapRhCT() As String
               Get
                   Return MyBase.GetString(Me.GetField(Me.fields.JustificativaContratacao_CapRhCT, "JustificativaContratacao_CapRhCT"))
               End Get
               Set(ByVal Value As String)
                   Me.SetString(Me.GetField(Me.fields.JustificativaContratacao_CapRhCT, "JustificativaContratacao_CapRhCT"), Value)
               End Set
           End Property

           Public Overridable Property DescSalarioVariavel_CapRhCT() As String
               Get
                   Return MyBase.GetString(Me.GetField(Me.fields.DescSalarioVariavel_CapRhCT, "DescSalarioVariavel_CapRhCT"))
               End Get
               Set(ByVal Value As String)
                   Me.SetString(Me.GetField(Me.fields.DescSalarioVariavel_CapRhCT, "DescSalarioVariavel_CapRhCT"), Value)
               End Set
           End Property

           ''' <summary>
           ''' The only Short-typed property of the entity, with a range of -32768 to 32767, read
           ''' with GetShort and written with SetShort.
           ''' </summary>
           Public Overridable Property EmpEduc_CapRhCT() As Short
               Get
                   Return MyBase.GetShort(Me.GetField(Me.fields.EmpEduc_CapRhCT, "EmpEduc_CapRhCT"))
               End Get
               Set(ByVal Value As Short)
                   Me.SetShort(Me.GetField(Me.fields.EmpEduc_CapRhCT, "EmpEduc_CapRhCT"), Value)
               End Set
           End Property

           Public Overridable Property NumEntEduc_CapRhCT() As Integer
               Get
                   Return MyBase.GetInteger(Me.GetField(Me.fields.NumEntEduc_CapRhCT, "NumEntEduc_CapRhCT"))
               End Get
               Set(ByVal Value As Integer)
                   Me.SetInteger(Me.GetField(Me.fields.NumEntEduc_CapRhCT, "NumEntEduc_CapRhCT"), Value)
               End Set
           End Property

           Public Overridable Property MtvDesligTSV_CapRhCT() As String
               Get
                   Return MyBase.GetString(Me.GetField(Me.fields.MtvDesligTSV_CapRhCT, "MtvDesligTSV_CapRhCT"))
               End Get
               Set(ByVal Value As String)
                   Me.SetString(Me.GetField(Me.fields.MtvDesligTSV_CapRhCT, "MtvDesligTSV_CapRhCT"), Value)
               End Set
           End Property

           Public Overridable Property ClauAsseg_CapRhCT() As Byte
               Get
                   Return MyBase.GetByte(Me.GetField(Me.fields.ClauAsseg_CapRhCT, "ClauAsseg_CapRhCT"))
               End Get
               Set(ByVal Value As Byte)
                   Me.SetByte(Me.GetField(Me.fields.ClauAsseg_CapRhCT, "ClauAsseg_CapRhCT"), Value)
               End Set
           End Property

           Public Overridable Property TmpParc_CapRhCT() As Byte
               Get
                   Return MyBase.GetByte(Me.GetField(Me.fields.TmpParc_CapRhCT, "TmpParc_CapRhCT"))
               End Get
               Set(ByVal Value As Byte)
                   Me.SetByte(Me.GetField(Me.fields.TmpParc_CapRhCT, "TmpParc_CapRhCT"), Value)
               End Set
           End Property

           Public Overridable Property JustificativaProrrogacao_CapRhCT() As String
               Get
                   Return MyBase.GetString(Me.GetField(Me.fields.JustificativaProrrogacao_CapRhCT, "JustificativaProrrogacao_CapRhCT"))
               End Get
               Set(ByVal Value As String)
                   Me.SetString(Me.GetField(Me.fields.JustificativaProrrogacao_CapRhCT, "JustificativaProrrogacao_CapRhCT"), Value)
               End Set
           End Property

           Public Overridable Property ObjetoDeterminante_CapRhCT() As String
               Get
                   Return MyBase.GetString(Me.GetField(Me.fields.ObjetoDeterminante_CapRhCT, "ObjetoDeterminante_CapRhCT"))
               End Get
               Set(ByVal Value As String)
                   Me.SetString(Me.GetField(Me.fields.ObjetoDeterminante_CapRhCT, "ObjetoDeterminante_CapRhCT"), Value)
               End Set
           End Property

           Public Overridable Property NrProcTrab_CapRhCT() As String
               Get
                   Return MyBase.GetString(Me.GetField(Me.fields.NrProcTrab_CapRhCT, "NrProcTrab_CapRhCT"))
               End Get
               Set(ByVal Value As String)
                   Me.SetString(Me.GetField(Me.fields.NrProcTrab_CapRhCT, "NrProcTrab_CapRhCT"), Value)
               End Set
           End Property

           Public Overridable Property MatriculaTSVE_CapRhCT() As Boolean
               Get
                   Return MyBase.GetBoolean(Me.GetField(Me.fields.MatriculaTSVE_CapRhCT, "MatriculaTSVE_CapRhCT"))
               End Get
               Set(ByVal Value As Boolean)
                   Me.SetBoolean(Me.GetField(Me.fields.MatriculaTSVE_CapRhCT, "MatriculaTSVE_CapRhCT"), Value)
               End Set
           End Property

           ''' <summary>
           ''' In this class only the s_ properties test IsColumnNull. How a null in this column or
           ''' in CodPesEstAtivPratica_CapRhCT comes back is left to the base GetInteger.
           ''' </summary>
           Public Overridable Property CodPesEntQualificadora_CapRhCT() As Integer
               Get
                   Return MyBase.GetInteger(Me.GetField(Me.fields.CodPesEntQualificadora_CapRhCT, "CodPesEntQualificadora_CapRhCT"))
               End Get
               Set(ByVal Value As Integer)
                   Me.SetInteger(Me.GetField(Me.fields.CodPesEntQualificadora_CapRhCT, "CodPesEntQualificadora_CapRhCT"), Value)
               End Set
           End Property

           Public Overridable Property CodPesEstAtivPratica_CapRhCT() As Integer
               Get
                   Return MyBase.GetInteger(Me.GetField(Me.fields.CodPesEstAtivPratica_CapRhCT, "CodPesEstAtivPratica_CapRhCT"))
               End Get
               Set(ByVal Value As Integer)
                   Me.SetInteger(Me.GetField(Me.fields.CodPesEstAtivPratica_CapRhCT, "CodPesEstAtivPratica_CapRhCT"), Value)
               End Set
           End Property

           ''' <summary>
           ''' String view of the key. Returns String.Empty when IsColumnNull reports the column
           ''' null, otherwise the text from GetIntegerAsString. The null test uses the column name
           ''' string, not the fields entry.
           ''' </summary>
           Public Overridable Property s_NumCapRH_CapRhCT() As String
               Get
                   If Me.IsColumnNull("NumCapRH_CapRhCT") Then
                       Return String.Empty
               	Else
                       Return Me.GetIntegerAsString(Me.GetField(Me.fields.NumCapRH_CapRhCT, "NumCapRH_CapRhCT"))
                   End If
               End Get
               Set(ByVal Value As String)
                   ' VB string equality treats Nothing as equal to String.Empty, so assigning
                   ' either one marks the column null instead of converting it. For example, ""
                   ' calls SetColumnNull("NumCapRH_CapRhCT"), while "17" goes through
                   ' SetIntegerAsString and then the typed setter.
                   If String.Empty = value Then
                       Me.SetColumnNull("NumCapRH_CapRhCT")
               	Else
                       ' Assigning through the Overridable typed property, not through SetInteger
                       ' directly, keeps any derived-class override in the write path.
                       Me.NumCapRH_CapRhCT = Me.SetIntegerAsString(value)
                   End If
               End Set
           End Property

           ''' <summary>
           ''' Same pattern as s_NumCapRH_CapRhCT for a Byte column. The converted value is assigned
           ''' to TpAdmissao_CapRhCT, so it must fit in a Byte.
           ''' </summary>
           Public Overridable Property s_TpAdmissao_CapRhCT() As String
               Get
                   If Me.IsColumnNull("TpAdmissao_CapRhCT") Then
                       Return String.Empty
               	Else
                       Return Me.GetByteAsString(Me.GetField(Me.fields.TpAdmissao_CapRhCT, "TpAdmissao_CapRhCT"))
                   End If
               End Get
               Set(ByVal Value As String)
                   If String.Empty = value Then
                       Me.SetColumnNull("TpAdmissao_CapRhCT")
               	Else
                       Me.TpAdmissao_CapRhCT = Me.SetByteAsString(value)
                   End If
               End Set
           End Property

           Public Overridable Property s_IndAdmissao_CapRhCT() As String
               Get
                   If Me.IsColumnNull("IndAdmissao_CapRhCT") Then
                       Return String.Empty
               	Else
                       Return Me.GetByteAsString(Me.GetField(Me.fields.IndAdmissao_CapRhCT, "IndAdmissao_CapRhCT"))
                   End If
               End Get
               Set(ByVal Value As String)
                   If String.Empty = value Then
                       Me.SetColumnNull("IndAdmissao_CapRhCT")
               	Else
                       Me.IndAdmissao_CapRhCT = Me.SetByteAsString(value)
                   End If
               End Set
           End Property

           Public Overridable Property s_NatAtividade_CapRhCT() As String
               Get
                   If Me.IsColumnNull("NatAtividade_CapRhCT") Then
                       Return String.Empty
               	Else
                       Return Me.GetByteAsString(Me.GetField(Me.fields.NatAtividade_CapRhCT, "NatAtividade_CapRhCT"))
                   End If
               End Get
               Set(ByVal Value As String)
                   If String.Empty = value Then
                       Me.SetColumnNull("NatAtividade_CapRhCT")
               	Else
                       Me.NatAtividade_CapRhCT = Me.SetByteAsString(value)
                   End If
               End Set
           End Property

           ''' <summary>
           ''' Reads through GetDateTimeAsString. On write, non-empty text goes through
           ''' SetDateTimeAsString and then the typed DtTerminoContrato_CapRhCT setter.
           ''' </summary>
           Public Overridable Property s_DtTerminoContrato_CapRhCT() As String
               Get
                   If Me.IsColumnNull("DtTerminoContrato_CapRhCT") Then
                       Return String.Empty
               	Else
                       Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DtTerminoContrato_CapRhCT, "DtTerminoContrato_CapRhCT"))
                   End If
               End Get
               Set(ByVal Value As String)
                   If String.Empty = value Then
                       Me.SetColumnNull("DtTerminoContrato_CapRhCT")
               	Else
                       Me.DtTerminoContrato_CapRhCT = Me.SetDateTimeAsString(value)
                   End If
               End Set
           End Property

           ''' <summary>
           ''' A null column reads back as String.Empty, not as the text for False, so callers can
           ''' tell a missing flag from a false one.
           ''' </summary>
           Public Overridable Property s_TrabTemporario_CapRhCT() As String
               Get
                   If Me.IsColumnNull("TrabTemporario_CapRhCT") Then
                       Return String.Empty
               	Else
                       Return Me.GetBooleanAsString(Me.GetField(Me.fields.TrabTemporario_CapRhCT, "TrabTemporario_CapRhCT"))
                   End If
               End Get
               Set(ByVal Value As String)
                   If String.Empty = value Then
                       Me.SetColumnNull("TrabTemporario_CapRhCT")
               	Else
                       Me.TrabTemporario_CapRhCT = Me.SetBooleanAsString(value)
                   End If
               End Set
           End Property

           Public Overridable Property s_MotivoContratacao_CapRhCT() As String
               Get
                   If Me.IsColumnNull("MotivoContratacao_CapRhCT") Then
                       Return String.Empty
               	Else
                       Return Me.GetIntegerAsString(Me.GetField(Me.fields.MotivoContratacao_CapRhCT, "MotivoContratacao_CapRhCT"))
                   End If
               End Get
               Set(ByVal Value As String)
                   If String.Empty = value Then
                       Me.SetColumnNull("MotivoContratacao_CapRhCT")
               	Else
                       Me.MotivoContratacao_CapRhCT = Me.SetIntegerAsString(value)
                   End If
               End Set
           End Property

           ''' <summary>
           ''' Even for a string column the round trip goes through helpers: GetStringAsString on
           ''' read and SetStringAsString on write, with empty text stored as null.
           ''' </summary>
           Public Overridable Property s_CpfSubstituido_CapRhCT() As String
               Get
                   If Me.IsColumnNull("CpfSubstituido_CapRhCT") Then
                       Return String.Empty
               	Else
                       Return Me.GetStringAsString(Me.GetField(Me.fields.CpfSubstituido_CapRhCT, "CpfSubstituido_CapRhCT"))
                   End If
               End Get
               Set(ByVal Value As String)
                   If String.Empty = value Then
                       Me.SetColumnNull("CpfSubstituido_CapRhCT")
               	Else
                       Me.CpfSubstituido_CapRhCT = Me.SetStringAsString(value)
                   End If
               End Set
           End Property

           Public Overridable Property s_UsrAlt_CapRhCT() As String
               Get
                   If Me.IsColumnNull("UsrAlt_CapRhCT") Then
                       Return String.Empty
               	Else
                       Return Me.GetStringAsString(Me.GetField(Me.fields.UsrAlt_CapRhCT, "UsrAlt_CapRhCT"))
                   End If
               End Get
               Set(ByVal Value As String)
                   If String.Empty = value Then
                       Me.SetColumnNull("UsrAlt_CapRhCT")
               	Else
                       Me.UsrAlt_CapRhCT = Me.SetStringAsString(value)
                   End If
               End Set
           End Property

           ''' <summary>
           ''' Same date handling as s_DtTerminoContrato_CapRhCT, applied to DataAlt_CapRhCT.
           ''' </summary>
           Public Overridable Property s_DataAlt_CapRhCT() As String
               Get
                   If Me.IsColumnNull("DataAlt_CapRhCT") Then
                       Return String.Empty
               	Else
                       Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataAlt_CapRhCT, "DataAlt_CapRhCT"))
                   End If
               End Get
               Set(ByVal Value As String)
                   If String.Empty = value Then
                       Me.SetColumnNull("DataAlt_CapRhCT")
               	Else
                       Me.DataAlt_CapRhCT = Me.SetDateTimeAsString(value)
                   End If
               End Set
           End Property

           Public Overridable Property s_TipoRegPrev_CapRhCT() As String
               Get
                   If Me.IsColumnNull("TipoRegPrev_CapRhCT") Then
                       Return String.Empty
               	Else
                       Return Me.GetByteAsString(Me.GetField(Me.fields.TipoRegPrev_CapRhCT, "TipoRegPrev_CapRhCT"))
                   End If
               End Get
               Set(ByVal Value As String)
                   If String.Empty = value Then
                       Me.SetColumnNull("TipoRegPrev_CapRhCT")
               	Else
                       Me.TipoRegPrev_CapRhCT = Me.SetByteAsString(value)
                   End If
               End Set
           End Property

           ''' <summary>
           ''' Last column with a string view. Like s_TipoRegPrev_CapRhCT, it follows the Byte
           ''' pattern of s_TpAdmissao_CapRhCT.
           ''' </summary>
           Public Overridable Property s_TipoRegTrab_CapRhCT() As String
               Get
                   If Me.IsColumnNull("TipoRegTrab_CapRhCT") Then
                       Return String.Empty
               	Else
                       Return Me.GetByteAsString(Me.GetField(Me.fields.TipoRegTrab_CapRhCT, "TipoRegTrab_CapRhCT"))
                   End If
               End Get
               Set(ByVal Value As String)
                   If String.Empty = value Then
                       Me.SetColumnNull("TipoRegTrab_CapRhCT")
               	Else
                       Me.TipoRegTrab_CapRhCT = Me.SetByteAsString(value)
                   End If
               End Set
           End Property


#End Region

   End Class
