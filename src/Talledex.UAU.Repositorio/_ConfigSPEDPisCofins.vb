' Maps rows of the ConfigSPEDPisCofins table onto a typed, inheritable entity built on
' SqlClientEntity, and is compiled only when the CSharpEntity symbol is not defined. The
' constructor sets QuerySource, and both loaders build their SELECT text from it before passing it
' to the base LoadFromSql, which fills the entity. Each column property reads or writes through
' GetField, which pairs a member of the shared fields object with the column name, so the typed
' accessors and the s_ string wrappers reach the same stored value. The s_ wrappers add one null
' convention: String.Empty stands for a database null, both when reading and when writing.
#If Not CSharpEntity Then
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _ConfigSPEDPisCofins
	Inherits SqlClientEntity

	''' <summary>
	''' Its members are passed to GetField together with each column name, and every column property
	''' in this class goes through it; the field initializer creates it at construction, so it
	''' exists before any property is read.
	''' </summary>
	Private fields As MyFields = New MyFields()
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' Stays Nothing until ColumnNamesCOM first asks for it; after that the same instance is kept
	''' and reused.
	''' </summary>
	Private _columnNamesCOM As ConfigSPEDPisCofinsColumnNames
		
	Public Sub New() 
		' LoadAll and LoadByPrimaryKey both read QuerySource to name the table, so changing this
		' value in a derived class changes both queries.
		Me.QuerySource = "ConfigSPEDPisCofins"
	End Sub
	
	#Region "AddNew"
	''' <summary>
	''' Only chains to the base implementation, so a new row behaves as SqlClientEntity defines it;
	''' an override in a derived class should keep the MyBase call to preserve that behaviour.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
	#End Region	

	#Region "LoadAll"
	''' <summary>
	''' Returns the Boolean result of LoadFromSql for an unfiltered SELECT of every column from the
	''' table named by QuerySource.
	''' </summary>
	Public Function LoadAll() As Boolean
	
		' The statement has no placeholders, so no parameter dictionary is built and Nothing goes
		' straight to LoadFromSql.
		Dim parameters As ListDictionary = Nothing
	
		
        ' Hard code the query to prevent SQL Injection

		Dim sql As String = "SELECT * FROM " & Me.QuerySource
		 
		' adCmdText makes the base loader run the string as literal SQL text, not as a stored
		' procedure or a table name.
		Return MyBase.LoadFromSql(sql, parameters, CommandTypeEnum.adCmdText)
		
	End Function
	#End Region
	
	#Region "Persistence"


	#Region "LoadByPrimaryKey"
	
	''' <summary>
	''' Loads a single row of via the primary key
	''' </summary>
	''' <param name="Num_cspc"></param>
	Public Overridable Function LoadByPrimaryKey(Num_cspc As Integer) As Boolean
		
		' Holds the single key value under the name from Parameters.Num_cspc, so the key travels
		' as a parameter instead of being spliced into the SQL text.
		Dim parametros as ListDictionary = New ListDictionary()
		' Still empty when it is appended below, so the first SELECT ends with a bare WHERE; the
		' condition itself is supplied only at the LoadFromSql call.
		Dim where As String = ""
		
        parametros.Add(Parameters.Num_cspc, Num_cspc)

		 
		' The text UAUADODBUtil.CriaDeclaracaoParametros builds from the parameter dictionary
		' comes first, and the SELECT is appended after it.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		' Square brackets quote the table name; at this point where is empty, so the text ends
		' with the WHERE keyword and nothing after it.
		sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + where
		where = MyBase.GetWherePrimaryKey()
		 
		' where now holds the result of GetWherePrimaryKey, and appending it here completes the
		' clause; if sql were built after that assignment, the condition would appear twice. With
		' key 7, parametros holds one entry, Parameters.Num_cspc mapped to 7, and the final text
		' is the parameter prefix, then the SELECT ending in WHERE, then the primary-key
		' condition.
		Return MyBase.LoadFromSql(sql & where, parametros, CommandTypeEnum.adCmdText)
				
	End Function
	
	#End Region

	#End Region	

	#Region "Properties"
	
	''' <summary>
	''' Lazy getter: the first call creates the column-name object and every later call returns that
	''' same instance.
	''' </summary>
	Public Function ColumnNamesCOM() As ConfigSPEDPisCofinsColumnNames
		if _columnNamesCOM is nothing then _columnNamesCOM = New ConfigSPEDPisCofinsColumnNames()
		return _columnNamesCOM
	End Function
	
	
    ''' <summary>
    ''' Every typed property follows one pattern: GetField pairs the member of fields with the
    ''' column name, and the Get/Set helper of the matching type reads or writes the value, so the
    ''' VB type declared here must agree with the helper used in both accessors.
    ''' </summary>
    Public Overridable Property Num_cspc As Integer
        Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_cspc, "Num_cspc"))
        End Get
        Set(ByVal value as Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Num_cspc, "Num_cspc"), value)
        End Set
    End Property
    Public Overridable Property Descricao_cspc As String
        Get
			Return MyBase.GetString(MyBase.GetField(fields.Descricao_cspc, "Descricao_cspc"))
        End Get
        Set(ByVal value as String)
			MyBase.SetString(MyBase.GetField(fields.Descricao_cspc, "Descricao_cspc"), value)
        End Set
    End Property
    ''' <summary>
    ''' Uses the Short helpers rather than Byte ones, and s_EmpresaEscr_cspc below converts through
    ''' GetShortAsString and SetShortAsString to match.
    ''' </summary>
    Public Overridable Property EmpresaEscr_cspc As Short
        Get
			Return MyBase.GetShort(MyBase.GetField(fields.EmpresaEscr_cspc, "EmpresaEscr_cspc"))
        End Get
        Set(ByVal value as Short)
			MyBase.SetShort(MyBase.GetField(fields.EmpresaEscr_cspc, "EmpresaEscr_cspc"), value)
        End Set
    End Property
    ''' <summary>
    ''' A Byte holds only 0 to 255, so converting any value outside that range to Byte fails in the
    ''' calling code before SetByte runs.
    ''' </summary>
    Public Overridable Property Tributacao_cspc As Byte
        Get
			Return MyBase.GetByte(MyBase.GetField(fields.Tributacao_cspc, "Tributacao_cspc"))
        End Get
        Set(ByVal value as Byte)
			MyBase.SetByte(MyBase.GetField(fields.Tributacao_cspc, "Tributacao_cspc"), value)
        End Set
    End Property
    Public Overridable Property Escrituracao_cspc As Byte
        Get
			Return MyBase.GetByte(MyBase.GetField(fields.Escrituracao_cspc, "Escrituracao_cspc"))
        End Get
        Set(ByVal value as Byte)
			MyBase.SetByte(MyBase.GetField(fields.Escrituracao_cspc, "Escrituracao_cspc"), value)
        End Set
    End Property
    Public Overridable Property BuscarReceita_cspc As Byte
        Get
			Return MyBase.GetByte(MyBase.GetField(fields.BuscarReceita_cspc, "BuscarReceita_cspc"))
        End Get
        Set(ByVal value as Byte)
			MyBase.SetByte(MyBase.GetField(fields.BuscarReceita_cspc, "BuscarReceita_cspc"), value)
        End Set
    End Property
    Public Overridable Property AtividadePreponderante_cspc As Byte
        Get
			Return MyBase.GetByte(MyBase.GetField(fields.AtividadePreponderante_cspc, "AtividadePreponderante_cspc"))
        End Get
        Set(ByVal value as Byte)
			MyBase.SetByte(MyBase.GetField(fields.AtividadePreponderante_cspc, "AtividadePreponderante_cspc"), value)
        End Set
    End Property
    Public Overridable Property IncidenciaTributaria_cspc As Byte
        Get
			Return MyBase.GetByte(MyBase.GetField(fields.IncidenciaTributaria_cspc, "IncidenciaTributaria_cspc"))
        End Get
        Set(ByVal value as Byte)
			MyBase.SetByte(MyBase.GetField(fields.IncidenciaTributaria_cspc, "IncidenciaTributaria_cspc"), value)
        End Set
    End Property
    Public Overridable Property IndicadorSituacao_cspc As Byte
        Get
			Return MyBase.GetByte(MyBase.GetField(fields.IndicadorSituacao_cspc, "IndicadorSituacao_cspc"))
        End Get
        Set(ByVal value as Byte)
			MyBase.SetByte(MyBase.GetField(fields.IndicadorSituacao_cspc, "IndicadorSituacao_cspc"), value)
        End Set
    End Property
    Public Overridable Property ApropriacaoCreditos_cspc As Byte
        Get
			Return MyBase.GetByte(MyBase.GetField(fields.ApropriacaoCreditos_cspc, "ApropriacaoCreditos_cspc"))
        End Get
        Set(ByVal value as Byte)
			MyBase.SetByte(MyBase.GetField(fields.ApropriacaoCreditos_cspc, "ApropriacaoCreditos_cspc"), value)
        End Set
    End Property
    ''' <summary>
    ''' String column handled like Descricao_cspc, but it has no s_ wrapper in this file, so
    ''' assigning String.Empty here goes to SetString instead of nulling the column.
    ''' </summary>
    Public Overridable Property NaturezaJuridica_cspc As String
        Get
			Return MyBase.GetString(MyBase.GetField(fields.NaturezaJuridica_cspc, "NaturezaJuridica_cspc"))
        End Get
        Set(ByVal value as String)
			MyBase.SetString(MyBase.GetField(fields.NaturezaJuridica_cspc, "NaturezaJuridica_cspc"), value)
        End Set
    End Property
    Public Overridable Property TipoContribuicao_cspc As Byte
        Get
			Return MyBase.GetByte(MyBase.GetField(fields.TipoContribuicao_cspc, "TipoContribuicao_cspc"))
        End Get
        Set(ByVal value as Byte)
			MyBase.SetByte(MyBase.GetField(fields.TipoContribuicao_cspc, "TipoContribuicao_cspc"), value)
        End Set
    End Property
    ''' <summary>
    ''' No s_ string wrapper is defined for this column in this file, so the empty-string-as-null
    ''' convention does not apply; reads and writes go only through GetBoolean and SetBoolean.
    ''' </summary>
    Public Overridable Property PossuiParceiro_cspc As Boolean
        Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.PossuiParceiro_cspc, "PossuiParceiro_cspc"))
        End Get
        Set(ByVal value as Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.PossuiParceiro_cspc, "PossuiParceiro_cspc"), value)
        End Set
    End Property
    Public Overridable Property ParticipaReceita_cspc As Boolean
        Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.ParticipaReceita_cspc, "ParticipaReceita_cspc"))
        End Get
        Set(ByVal value as Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.ParticipaReceita_cspc, "ParticipaReceita_cspc"), value)
        End Set
    End Property
    Public Overridable Property ParticipaDespesa_cspc As Boolean
        Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.ParticipaDespesa_cspc, "ParticipaDespesa_cspc"))
        End Get
        Set(ByVal value as Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.ParticipaDespesa_cspc, "ParticipaDespesa_cspc"), value)
        End Set
    End Property
    ''' <summary>
    ''' Held as a Double, so a value such as 0.1 is stored in binary floating point and may not
    ''' compare exactly equal after a round trip.
    ''' </summary>
    Public Overridable Property PorcParceria_cspc As Double
        Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PorcParceria_cspc, "PorcParceria_cspc"))
        End Get
        Set(ByVal value as Double)
			MyBase.SetDouble(MyBase.GetField(fields.PorcParceria_cspc, "PorcParceria_cspc"), value)
        End Set
    End Property
    Public Overridable Property GerarReceitaFutura_cspc As Boolean
        Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.GerarReceitaFutura_cspc, "GerarReceitaFutura_cspc"))
        End Get
        Set(ByVal value as Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.GerarReceitaFutura_cspc, "GerarReceitaFutura_cspc"), value)
        End Set
    End Property
    Public Overridable Property ApuracaoReceitaBruta_cspc As Byte
        Get
			Return MyBase.GetByte(MyBase.GetField(fields.ApuracaoReceitaBruta_cspc, "ApuracaoReceitaBruta_cspc"))
        End Get
        Set(ByVal value as Byte)
			MyBase.SetByte(MyBase.GetField(fields.ApuracaoReceitaBruta_cspc, "ApuracaoReceitaBruta_cspc"), value)
        End Set
    End Property
    Public Overridable Property CodigoReceita_cspc As String
        Get
			Return MyBase.GetString(MyBase.GetField(fields.CodigoReceita_cspc, "CodigoReceita_cspc"))
        End Get
        Set(ByVal value as String)
			MyBase.SetString(MyBase.GetField(fields.CodigoReceita_cspc, "CodigoReceita_cspc"), value)
        End Set
    End Property
    Public Overridable Property AtivoInat_cspc As Byte
        Get
			Return MyBase.GetByte(MyBase.GetField(fields.AtivoInat_cspc, "AtivoInat_cspc"))
        End Get
        Set(ByVal value as Byte)
			MyBase.SetByte(MyBase.GetField(fields.AtivoInat_cspc, "AtivoInat_cspc"), value)
        End Set
    End Property
    ''' <summary>
    ''' DateTime is a value type, so this getter always returns a DateTime; telling a null column
    ''' apart needs a separate IsColumnNull check, as the s_ wrappers below do.
    ''' </summary>
    Public Overridable Property DataCad_cspc As DateTime
        Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_cspc, "DataCad_cspc"))
        End Get
        Set(ByVal value as DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_cspc, "DataCad_cspc"), value)
        End Set
    End Property
    Public Overridable Property UsrCad_cspc As String
        Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_cspc, "UsrCad_cspc"))
        End Get
        Set(ByVal value as String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_cspc, "UsrCad_cspc"), value)
        End Set
    End Property
    Public Overridable Property Anexos_cspc As Byte
        Get
			Return MyBase.GetByte(MyBase.GetField(fields.Anexos_cspc, "Anexos_cspc"))
        End Get
        Set(ByVal value as Byte)
			MyBase.SetByte(MyBase.GetField(fields.Anexos_cspc, "Anexos_cspc"), value)
        End Set
    End Property
    Public Overridable Property PeriodoApuracao_cspc As Byte
        Get
			Return MyBase.GetByte(MyBase.GetField(fields.PeriodoApuracao_cspc, "PeriodoApuracao_cspc"))
        End Get
        Set(ByVal value as Byte)
			MyBase.SetByte(MyBase.GetField(fields.PeriodoApuracao_cspc, "PeriodoApuracao_cspc"), value)
        End Set
    End Property
    ''' <summary>
    ''' Same Double pattern as PorcParceria_cspc; each Double column pairs GetDouble and SetDouble
    ''' with its own column name.
    ''' </summary>
    Public Overridable Property PercentualCisao_cspc As Double
        Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PercentualCisao_cspc, "PercentualCisao_cspc"))
        End Get
        Set(ByVal value as Double)
			MyBase.SetDouble(MyBase.GetField(fields.PercentualCisao_cspc, "PercentualCisao_cspc"), value)
        End Set
    End Property
    Public Overridable Property DataSituacaoEspecial_cspc As DateTime
        Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataSituacaoEspecial_cspc, "DataSituacaoEspecial_cspc"))
        End Get
        Set(ByVal value as DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataSituacaoEspecial_cspc, "DataSituacaoEspecial_cspc"), value)
        End Set
    End Property
    Public Overridable Property EstimativaLucroRealAnual_cspc As String
        Get
			Return MyBase.GetString(MyBase.GetField(fields.EstimativaLucroRealAnual_cspc, "EstimativaLucroRealAnual_cspc"))
        End Get
        Set(ByVal value as String)
			MyBase.SetString(MyBase.GetField(fields.EstimativaLucroRealAnual_cspc, "EstimativaLucroRealAnual_cspc"), value)
        End Set
    End Property
    Public Overridable Property PorcAliqIRPJ_cspc As Double
        Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PorcAliqIRPJ_cspc, "PorcAliqIRPJ_cspc"))
        End Get
        Set(ByVal value as Double)
			MyBase.SetDouble(MyBase.GetField(fields.PorcAliqIRPJ_cspc, "PorcAliqIRPJ_cspc"), value)
        End Set
    End Property
    Public Overridable Property PorcAliqCSLL_cspc As Double
        Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PorcAliqCSLL_cspc, "PorcAliqCSLL_cspc"))
        End Get
        Set(ByVal value as Double)
			MyBase.SetDouble(MyBase.GetField(fields.PorcAliqCSLL_cspc, "PorcAliqCSLL_cspc"), value)
        End Set
    End Property
    Public Overridable Property ValLimiteAdicIRPJ_cspc As Double
        Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValLimiteAdicIRPJ_cspc, "ValLimiteAdicIRPJ_cspc"))
        End Get
        Set(ByVal value as Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValLimiteAdicIRPJ_cspc, "ValLimiteAdicIRPJ_cspc"), value)
        End Set
    End Property
    Public Overridable Property PorcAliqAdicIRPJ_cspc As Double
        Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PorcAliqAdicIRPJ_cspc, "PorcAliqAdicIRPJ_cspc"))
        End Get
        Set(ByVal value as Double)
			MyBase.SetDouble(MyBase.GetField(fields.PorcAliqAdicIRPJ_cspc, "PorcAliqAdicIRPJ_cspc"), value)
        End Set
    End Property
    Public Overridable Property CodigoCmf_cspc As String
        Get
			Return MyBase.GetString(MyBase.GetField(fields.CodigoCmf_cspc, "CodigoCmf_cspc"))
        End Get
        Set(ByVal value as String)
			MyBase.SetString(MyBase.GetField(fields.CodigoCmf_cspc, "CodigoCmf_cspc"), value)
        End Set
    End Property
    Public Overridable Property Padrao_cspc As Boolean
        Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.Padrao_cspc, "Padrao_cspc"))
        End Get
        Set(ByVal value as Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.Padrao_cspc, "Padrao_cspc"), value)
        End Set
    End Property
    ''' <summary>
    ''' This and the following Cap columns are typed String and use GetString and SetString; unlike
    ''' the s_ wrappers, assigning String.Empty here passes through SetString and does not null the
    ''' column.
    ''' </summary>
    Public Overridable Property CapIRRFRetido_cspc As String
        Get
			Return MyBase.GetString(MyBase.GetField(fields.CapIRRFRetido_cspc, "CapIRRFRetido_cspc"))
        End Get
        Set(ByVal value as String)
			MyBase.SetString(MyBase.GetField(fields.CapIRRFRetido_cspc, "CapIRRFRetido_cspc"), value)
        End Set
    End Property
    Public Overridable Property CapIRPJTotal_cspc As String
        Get
			Return MyBase.GetString(MyBase.GetField(fields.CapIRPJTotal_cspc, "CapIRPJTotal_cspc"))
        End Get
        Set(ByVal value as String)
			MyBase.SetString(MyBase.GetField(fields.CapIRPJTotal_cspc, "CapIRPJTotal_cspc"), value)
        End Set
    End Property
    Public Overridable Property CapIRPJCredito_cspc As String
        Get
			Return MyBase.GetString(MyBase.GetField(fields.CapIRPJCredito_cspc, "CapIRPJCredito_cspc"))
        End Get
        Set(ByVal value as String)
			MyBase.SetString(MyBase.GetField(fields.CapIRPJCredito_cspc, "CapIRPJCredito_cspc"), value)
        End Set
    End Property
    Public Overridable Property CapCSLLRetida_cspc As String
        Get
			Return MyBase.GetString(MyBase.GetField(fields.CapCSLLRetida_cspc, "CapCSLLRetida_cspc"))
        End Get
        Set(ByVal value as String)
			MyBase.SetString(MyBase.GetField(fields.CapCSLLRetida_cspc, "CapCSLLRetida_cspc"), value)
        End Set
    End Property
    Public Overridable Property CapCSLLTotal_cspc As String
        Get
			Return MyBase.GetString(MyBase.GetField(fields.CapCSLLTotal_cspc, "CapCSLLTotal_cspc"))
        End Get
        Set(ByVal value as String)
			MyBase.SetString(MyBase.GetField(fields.CapCSLLTotal_cspc, "CapCSLLTotal_cspc"), value)
        End Set
    End Property
    Public Overridable Property CapCSLLCredito_cspc As String
        Get
			Return MyBase.GetString(MyBase.GetField(fields.CapCSLLCredito_cspc, "CapCSLLCredito_cspc"))
        End Get
        Set(ByVal value as String)
			MyBase.SetString(MyBase.GetField(fields.CapCSLLCredito_cspc, "CapCSLLCredito_cspc"), value)
        End Set
    End Property

	''' <summary>
	''' String view of Num_cspc: reading a null column gives String.Empty instead of going through
	''' the Integer getter, and writing String.Empty sets the column to null.
	''' </summary>
	Public Overridable Property s_Num_cspc As String
		Get
            ' This literal must match the column name given to GetField below, otherwise the null
            ' check and the value read would refer to different columns.
            If MyBase.IsColumnNull("Num_cspc") Then
                Return String.Empty
            Else
 			    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_cspc, "Num_cspc"))
			End If
		End Get
		Set(ByVal Value As String)
			' VB's = operator treats Nothing and "" as equal, so assigning Nothing also nulls the
			' column. Example: "" calls SetColumnNull("Num_cspc"), while "42" is passed to
			' SetIntegerAsString and the Integer it returns is written through Num_cspc.
			If String.Empty = value then
                MyBase.SetColumnNull("Num_cspc")
			Else
			    ' Writes through the typed property instead of calling SetInteger directly, so an
			    ' override of the Overridable Num_cspc in a derived class also receives values
			    ' that arrive as strings.
			    Me.Num_cspc = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same convention for Descricao_cspc: a null reads back as String.Empty, so through this
	''' property a null and an empty description look the same, and assigning String.Empty stores
	''' null instead of an empty string.
	''' </summary>
	Public Overridable Property s_Descricao_cspc As String
		Get
            If MyBase.IsColumnNull("Descricao_cspc") Then
                Return String.Empty
            Else
 			    Return MyBase.GetStringAsString(MyBase.GetField(fields.Descricao_cspc, "Descricao_cspc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value then
                MyBase.SetColumnNull("Descricao_cspc")
			Else
			    ' The result of SetStringAsString is written through the Overridable
			    ' Descricao_cspc property, so derived overrides see it just as with the other s_
			    ' setters.
			    Me.Descricao_cspc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' String view over the Short column; the getter checks IsColumnNull before calling
	''' GetShortAsString, so a null is reported as String.Empty instead of being converted.
	''' </summary>
	Public Overridable Property s_EmpresaEscr_cspc As String
		Get
            If MyBase.IsColumnNull("EmpresaEscr_cspc") Then
                Return String.Empty
            Else
 			    Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaEscr_cspc, "EmpresaEscr_cspc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value then
                MyBase.SetColumnNull("EmpresaEscr_cspc")
			Else
			    ' The Short value returned by SetShortAsString is assigned through
			    ' EmpresaEscr_cspc, which stores it with SetShort under the same column name that
			    ' SetColumnNull uses above.
			    Me.EmpresaEscr_cspc = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property


	#End Region	

End Class
#End If
