' Maps one row of the EmpresaESocial table onto typed properties of an entity built on
' SqlClientEntity. The constructor sets QuerySource, and both loaders build their SELECT text from
' it and hand that text to LoadFromSql. LoadByPrimaryKey also adds a one-entry parameter
' dictionary and a key condition taken from the base class. Each property reads or writes its
' column by passing its MyFields member and column name to GetField, then calling the typed base
' accessor that matches the property's declared type. ColumnNamesCOM creates one column-names
' object on demand and keeps it in this instance.
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB


Partial Public MustInherit Class _EmpresaESocial
	Inherits SqlClientEntity

#Region "InnerClass MyFields"
	''' <summary>
	''' There is one MyFields instance per entity. Each property passes its own member of it to
	''' GetField together with the column name, so a member and its name string must stay paired.
	''' </summary>
	Private fields As MyFields = New MyFields()
#End Region	

#Region "Where Clause"
    Private _whereClause As WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
    Private _aggregateClause As AggregateClause = Nothing
#End Region	

    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Holds the object that ColumnNamesCOM returns. It stays Nothing until that function is first
    ''' called, and each new instance of this entity starts with its own empty field.
    ''' </summary>
    Dim _columnNames As EmpresaESocialColumnNames

    ''' <summary>
    ''' This is the only constructor declared and it takes no arguments, so a subclass constructor
    ''' runs it and starts with the same table name unless the subclass assigns QuerySource again.
    ''' </summary>
    Public Sub New()
        ' QuerySource names the table that both LoadAll and LoadByPrimaryKey read from, so
        ' changing it here changes both queries.
        Me.QuerySource = "EmpresaESocial"
    End Sub

    ''' <summary>
    ''' Only forwards to the base AddNew and sets no column values of its own. Any column that is
    ''' not assigned afterwards keeps whatever value the base class gives a new row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

	''' <summary>
	''' Loads every row of the table named in QuerySource, with no filter and no parameters. The
	''' Boolean result is whatever LoadFromSql returns.
	''' </summary>
	Public Function LoadAll() As Boolean		
		' The table name is joined without square brackets here, unlike in LoadByPrimaryKey, so it
		' is sent exactly as QuerySource holds it. For example, QuerySource = "EmpresaESocial"
		' gives "SELECT * FROM EmpresaESocial".
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
	End Function
	
    ''' <summary>
    ''' Loads the single row whose key matches Empresa_empes. The Boolean result is whatever
    ''' LoadFromSql returns.
    ''' </summary>
    Public Overridable Overloads Function LoadByPrimaryKey(Empresa_empes As Int16) As Boolean
		' ListDictionary keeps its entries in insertion order. Here it holds exactly one entry,
		' the key parameter, which is turned into declaration text and also passed to LoadFromSql
		' with the query. Adding the same key twice would raise an ArgumentException.
		Dim parametros As ListDictionary = New ListDictionary()
		' Starts empty and is still empty when the SELECT text is built just below, so that
		' concatenation adds nothing after WHERE. It gets its real content only from
		' GetWherePrimaryKey afterwards.
		Dim sqlBuilder As String = ""
 	
		' The key is passed as a parameter value and is never pasted into the SQL text. Because it
		' is an Int16, only keys from -32768 to 32767 can be requested.
		parametros.Add(_EmpresaESocial.Parameters.Empresa_empes, Empresa_empes)
		
		' The declaration text comes first and the SELECT is appended after it. Both go to
		' LoadFromSql as one string, together with the same parametros dictionary.
		Dim parms As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros) 
		' Because sqlBuilder is still empty, parms now ends in "WHERE " with no condition. For the
		' default table the text is the parameter declarations followed by "SELECT * FROM
		' [EmpresaESocial] WHERE ". The brackets make the name read as a single identifier.
		parms = parms & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlBuilder
		' The condition text comes from the base class and is not built from Empresa_empes in this
		' method. Only the parametros dictionary carries the key value.
		sqlBuilder = MyBase.GetWherePrimaryKey()
		
		' Appending sqlBuilder here is what puts the condition after "WHERE ". Without it the
		' statement would end in a bare WHERE. The dictionary passed here is the same one the
		' declarations were built from, so the declarations and values stay in step.
		Return MyBase.LoadFromSql(parms + sqlBuilder, parametros)
    End Function
	
#Region "Columns Properties From _EmpresaESocial"

    ''' <summary>
    ''' The instance is created on the first call and then reused. Every caller of this entity gets
    ''' the same EmpresaESocialColumnNames object.
    ''' </summary>
    Public Overloads Function ColumnNamesCOM() As EmpresaESocialColumnNames
        ' A Nothing check is the only test, so once the object is created it is kept for the life
        ' of this instance and never replaced.
        If _columnNames Is Nothing Then
         _columnNames = new EmpresaESocialColumnNames()
        End If
        ' _columnNames is already declared as EmpresaESocialColumnNames, so this CType performs no
        ' conversion.
        Return CType(_columnNames, EmpresaESocialColumnNames)
    End Function

    ''' <summary>
    ''' This is the key column. Its Int16 type matches the parameter of LoadByPrimaryKey, so keep
    ''' the two types the same if either one changes.
    ''' </summary>
    Public Overridable Overloads Property Empresa_empes As Int16
        Get
            ' Every getter and setter finds its column through a string literal. A misspelt name
            ' compiles without error and only fails when the property is used.
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_empes, "Empresa_empes"))
        End Get
        Set
            ' Assigning this property changes only the value held in the entity. LoadByPrimaryKey
            ' takes its key as an argument and does not read this property, so setting it does not
            ' make a later load fetch that row.
            MyBase.SetShort(MyBase.GetField(fields.Empresa_empes, "Empresa_empes"), value)
        End Set
    End Property

    ''' <summary>
    ''' Int32 columns go through GetInteger and SetInteger and accept -2147483648 to 2147483647. The
    ''' same range holds for NumPagDOU_empes, ProcMenorAprendiz_empes, ProcJudTerceiro_empes and
    ''' NumProcDeficiencia_empes below.
    ''' </summary>
    Public Overridable Overloads Property CodSoftwareHouse_empes As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodSoftwareHouse_empes, "CodSoftwareHouse_empes"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.CodSoftwareHouse_empes, "CodSoftwareHouse_empes"), value)
        End Set
    End Property

    ''' <summary>
    ''' String columns go through GetString and SetString. Nothing in this property trims the text,
    ''' checks its length or changes what is passed in, so any such rule has to be applied by the
    ''' caller or the base accessors.
    ''' </summary>
    Public Overridable Overloads Property CodClasTributaria_empes As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodClasTributaria_empes, "CodClasTributaria_empes"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.CodClasTributaria_empes, "CodClasTributaria_empes"), value)
        End Set
    End Property

    ''' <summary>
    ''' This column is Int16 like the key, so it holds -32768 to 32767 through GetShort and
    ''' SetShort. A caller with a wider Integer value must convert it first, and Visual Basic raises
    ''' an OverflowException if that value is out of range.
    ''' </summary>
    Public Overridable Overloads Property TipoClasTributaria_empes As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.TipoClasTributaria_empes, "TipoClasTributaria_empes"))
        End Get
        Set
            MyBase.SetShort(MyBase.GetField(fields.TipoClasTributaria_empes, "TipoClasTributaria_empes"), value)
        End Set
    End Property

    ''' <summary>
    ''' Byte columns hold 0 to 255, and a value outside that range cannot be assigned through this
    ''' property. The same limit applies to every Byte property below.
    ''' </summary>
    Public Overridable Overloads Property IndCooperativa_empes As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.IndCooperativa_empes, "IndCooperativa_empes"))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(fields.IndCooperativa_empes, "IndCooperativa_empes"), value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean columns are read and written through GetBoolean and SetBoolean. A Byte column such
    ''' as IndCooperativa_empes goes through GetByte instead, so changing a property between the two
    ''' types also means changing its accessor calls.
    ''' </summary>
    Public Overridable Overloads Property IndConstrutora_empes As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.IndConstrutora_empes, "IndConstrutora_empes"))
        End Get
        Set
            MyBase.SetBoolean(MyBase.GetField(fields.IndConstrutora_empes, "IndConstrutora_empes"), value)
        End Set
    End Property

    Public Overridable Overloads Property IndDadosIsencao_empes As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.IndDadosIsencao_empes, "IndDadosIsencao_empes"))
        End Get
        Set
            MyBase.SetBoolean(MyBase.GetField(fields.IndDadosIsencao_empes, "IndDadosIsencao_empes"), value)
        End Set
    End Property

    Public Overridable Overloads Property SiglaMinisterio_empes As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.SiglaMinisterio_empes, "SiglaMinisterio_empes"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.SiglaMinisterio_empes, "SiglaMinisterio_empes"), value)
        End Set
    End Property

    Public Overridable Overloads Property NumCertificado_empes As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.NumCertificado_empes, "NumCertificado_empes"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.NumCertificado_empes, "NumCertificado_empes"), value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime is a value type, so this getter always returns a date and never Nothing. What it
    ''' returns for an empty column is decided inside GetDateTime.
    ''' </summary>
    Public Overridable Overloads Property DataEmissaoCert_empes As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataEmissaoCert_empes, "DataEmissaoCert_empes"))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(fields.DataEmissaoCert_empes, "DataEmissaoCert_empes"), value)
        End Set
    End Property

    ''' <summary>
    ''' The issue date and the expiry date are stored independently. Neither setter compares its
    ''' value with the other column.
    ''' </summary>
    Public Overridable Overloads Property DataVenctoCert_empes As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataVenctoCert_empes, "DataVenctoCert_empes"))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(fields.DataVenctoCert_empes, "DataVenctoCert_empes"), value)
        End Set
    End Property

    Public Overridable Overloads Property NumProtRenovacao_empes As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.NumProtRenovacao_empes, "NumProtRenovacao_empes"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.NumProtRenovacao_empes, "NumProtRenovacao_empes"), value)
        End Set
    End Property

    ''' <summary>
    ''' Pairs by name with NumProtRenovacao_empes, but the two use different types: that one is a
    ''' String and this one is a DateTime. Each is read and written separately.
    ''' </summary>
    Public Overridable Overloads Property DataProtRenovacao_empes As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataProtRenovacao_empes, "DataProtRenovacao_empes"))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(fields.DataProtRenovacao_empes, "DataProtRenovacao_empes"), value)
        End Set
    End Property

    Public Overridable Overloads Property DataDOU_empes As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataDOU_empes, "DataDOU_empes"))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(fields.DataDOU_empes, "DataDOU_empes"), value)
        End Set
    End Property

    ''' <summary>
    ''' Pairs by name with DataDOU_empes. This half is an Int32 and the other is a DateTime, so they
    ''' use different accessors.
    ''' </summary>
    Public Overridable Overloads Property NumPagDOU_empes As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumPagDOU_empes, "NumPagDOU_empes"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.NumPagDOU_empes, "NumPagDOU_empes"), value)
        End Set
    End Property

    ''' <summary>
    ''' This flag and the next four are all Boolean and independent. Setting one of them does not
    ''' read or change any other column.
    ''' </summary>
    Public Overridable Overloads Property IndInfoFGTS_empes As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.IndInfoFGTS_empes, "IndInfoFGTS_empes"))
        End Get
        Set
            MyBase.SetBoolean(MyBase.GetField(fields.IndInfoFGTS_empes, "IndInfoFGTS_empes"), value)
        End Set
    End Property

    Public Overridable Overloads Property FinanciamentoFGTS_empes As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.FinanciamentoFGTS_empes, "FinanciamentoFGTS_empes"))
        End Get
        Set
            MyBase.SetBoolean(MyBase.GetField(fields.FinanciamentoFGTS_empes, "FinanciamentoFGTS_empes"), value)
        End Set
    End Property

    Public Overridable Overloads Property DebitoAutomatico_empes As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.DebitoAutomatico_empes, "DebitoAutomatico_empes"))
        End Get
        Set
            MyBase.SetBoolean(MyBase.GetField(fields.DebitoAutomatico_empes, "DebitoAutomatico_empes"), value)
        End Set
    End Property

    Public Overridable Overloads Property AvisoSMS_empes As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.AvisoSMS_empes, "AvisoSMS_empes"))
        End Get
        Set
            MyBase.SetBoolean(MyBase.GetField(fields.AvisoSMS_empes, "AvisoSMS_empes"), value)
        End Set
    End Property

    Public Overridable Overloads Property AgendaRecolhimento_empes As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.AgendaRecolhimento_empes, "AgendaRecolhimento_empes"))
        End Get
        Set
            MyBase.SetBoolean(MyBase.GetField(fields.AgendaRecolhimento_empes, "AgendaRecolhimento_empes"), value)
        End Set
    End Property

    ''' <summary>
    ''' Within this class this column, and UsrAlt_empes below it, is set only through its own
    ''' setter. Neither AddNew nor the loaders in this file assign it.
    ''' </summary>
    Public Overridable Overloads Property DataAlt_empes As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_empes, "DataAlt_empes"))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_empes, "DataAlt_empes"), value)
        End Set
    End Property

    Public Overridable Overloads Property UsrAlt_empes As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_empes, "UsrAlt_empes"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.UsrAlt_empes, "UsrAlt_empes"), value)
        End Set
    End Property

    ''' <summary>
    ''' Unlike the Boolean columns whose names start with Ind, this one and the other Byte Ind
    ''' columns can hold more than two distinct values, so code reading them must not assume
    ''' True/False semantics.
    ''' </summary>
    Public Overridable Overloads Property IndAcordoIsencaoMulta_empes As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.IndAcordoIsencaoMulta_empes, "IndAcordoIsencaoMulta_empes"))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(fields.IndAcordoIsencaoMulta_empes, "IndAcordoIsencaoMulta_empes"), value)
        End Set
    End Property

    Public Overridable Overloads Property InfoComplementares_empes As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.InfoComplementares_empes, "InfoComplementares_empes"))
        End Get
        Set
            MyBase.SetBoolean(MyBase.GetField(fields.InfoComplementares_empes, "InfoComplementares_empes"), value)
        End Set
    End Property

    Public Overridable Overloads Property IndSocioOstensivo_empes As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.IndSocioOstensivo_empes, "IndSocioOstensivo_empes"))
        End Get
        Set
            MyBase.SetBoolean(MyBase.GetField(fields.IndSocioOstensivo_empes, "IndSocioOstensivo_empes"), value)
        End Set
    End Property

    Public Overridable Overloads Property IndSituacaoEspecial_empes As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.IndSituacaoEspecial_empes, "IndSituacaoEspecial_empes"))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(fields.IndSituacaoEspecial_empes, "IndSituacaoEspecial_empes"), value)
        End Set
    End Property

    ''' <summary>
    ''' This spelling appears three times: in the property name, in the MyFields member and in the
    ''' column string. The column string must match the table, so renaming one of the three means
    ''' deciding which of the others must follow.
    ''' </summary>
    Public Overridable Overloads Property IndSitucaoPesFis_empes As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.IndSitucaoPesFis_empes, "IndSitucaoPesFis_empes"))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(fields.IndSitucaoPesFis_empes, "IndSitucaoPesFis_empes"), value)
        End Set
    End Property

    Public Overridable Overloads Property ProcMenorAprendiz_empes As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.ProcMenorAprendiz_empes, "ProcMenorAprendiz_empes"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.ProcMenorAprendiz_empes, "ProcMenorAprendiz_empes"), value)
        End Set
    End Property

    Public Overridable Overloads Property ProcJudTerceiro_empes As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.ProcJudTerceiro_empes, "ProcJudTerceiro_empes"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.ProcJudTerceiro_empes, "ProcJudTerceiro_empes"), value)
        End Set
    End Property

    Public Overridable Overloads Property RegistroPonto_empes As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.RegistroPonto_empes, "RegistroPonto_empes"))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(fields.RegistroPonto_empes, "RegistroPonto_empes"), value)
        End Set
    End Property

    Public Overridable Overloads Property IndContratoAprendiz_empes As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.IndContratoAprendiz_empes, "IndContratoAprendiz_empes"))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(fields.IndContratoAprendiz_empes, "IndContratoAprendiz_empes"), value)
        End Set
    End Property

    ''' <summary>
    ''' Stored apart from IndContratoAprendiz_empes above it, which is a Byte. The two columns are
    ''' not kept in step by this class.
    ''' </summary>
    Public Overridable Overloads Property IndEntidadeEducativa_empes As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.IndEntidadeEducativa_empes, "IndEntidadeEducativa_empes"))
        End Get
        Set
            MyBase.SetBoolean(MyBase.GetField(fields.IndEntidadeEducativa_empes, "IndEntidadeEducativa_empes"), value)
        End Set
    End Property

    Public Overridable Overloads Property IndContDeficiencia_empes As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.IndContDeficiencia_empes, "IndContDeficiencia_empes"))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(fields.IndContDeficiencia_empes, "IndContDeficiencia_empes"), value)
        End Set
    End Property

    Public Overridable Overloads Property IndTrabalhoTemporario_empes As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.IndTrabalhoTemporario_empes, "IndTrabalhoTemporario_empes"))
        End Get
        Set
            MyBase.SetBoolean(MyBase.GetField(fields.IndTrabalhoTemporario_empes, "IndTrabalhoTemporario_empes"), value)
        End Set
    End Property

    ''' <summary>
    ''' Stored independently of IndTrabalhoTemporario_empes. Setting that flag to False does not
    ''' clear or check this text.
    ''' </summary>
    Public Overridable Overloads Property NumRegTrabalhoTemporario_empes As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.NumRegTrabalhoTemporario_empes, "NumRegTrabalhoTemporario_empes"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.NumRegTrabalhoTemporario_empes, "NumRegTrabalhoTemporario_empes"), value)
        End Set
    End Property

    ''' <summary>
    ''' This Int32 column is independent of the Byte column IndContDeficiencia_empes, and neither
    ''' setter reads the other.
    ''' </summary>
    Public Overridable Overloads Property NumProcDeficiencia_empes As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumProcDeficiencia_empes, "NumProcDeficiencia_empes"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.NumProcDeficiencia_empes, "NumProcDeficiencia_empes"), value)
        End Set
    End Property

    Public Overridable Overloads Property IndContrSubstituida_empes As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.IndContrSubstituida_empes, "IndContrSubstituida_empes"))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(fields.IndContrSubstituida_empes, "IndContrSubstituida_empes"), value)
        End Set
    End Property

    ''' <summary>
    ''' Like IndContrSubstituida_empes above it, this column uses GetByte and SetByte. Switching it
    ''' to Boolean would mean changing both accessor calls and the property type together.
    ''' </summary>
    Public Overridable Overloads Property IndDesFolha_empes As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.IndDesFolha_empes, "IndDesFolha_empes"))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(fields.IndDesFolha_empes, "IndDesFolha_empes"), value)
        End Set
    End Property

    ''' <summary>
    ''' Phases F1, F2 and F3 each have a start date and a Byte type column, declared as adjacent
    ''' pairs. Each pair uses its own MyFields member and column name, so edits to one phase do not
    ''' carry over to the others.
    ''' </summary>
    Public Overridable Overloads Property DtInicioF1_empes As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DtInicioF1_empes, "DtInicioF1_empes"))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(fields.DtInicioF1_empes, "DtInicioF1_empes"), value)
        End Set
    End Property

    ''' <summary>
    ''' This is the type half of the F1 pair and holds 0 to 255. Its value is not tied to whether
    ''' DtInicioF1_empes has been set.
    ''' </summary>
    Public Overridable Overloads Property TipoAmbF1_empes As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoAmbF1_empes, "TipoAmbF1_empes"))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(fields.TipoAmbF1_empes, "TipoAmbF1_empes"), value)
        End Set
    End Property

    Public Overridable Overloads Property DtInicioF2_empes As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DtInicioF2_empes, "DtInicioF2_empes"))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(fields.DtInicioF2_empes, "DtInicioF2_empes"), value)
        End Set
    End Property

    Public Overridable Overloads Property TipoAmbF2_empes As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoAmbF2_empes, "TipoAmbF2_empes"))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(fields.TipoAmbF2_empes, "TipoAmbF2_empes"), value)
        End Set
    End Property

    Public Overridable Overloads Property DtInicioF3_empes As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DtInicioF3_empes, "DtInicioF3_empes"))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(fields.DtInicioF3_empes, "DtInicioF3_empes"), value)
        End Set
    End Property

    ''' <summary>
    ''' This is the last column property. Adding a new column needs a MyFields member, a property
    ''' whose name string matches the table column, and the Get and Set accessor pair that matches
    ''' its type.
    ''' </summary>
    Public Overridable Overloads Property TipoAmbF3_empes As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoAmbF3_empes, "TipoAmbF3_empes"))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(fields.TipoAmbF3_empes, "TipoAmbF3_empes"), value)
        End Set
    End Property

#End Region

End Class
