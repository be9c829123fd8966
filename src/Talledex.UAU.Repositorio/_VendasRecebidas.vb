' Maps the VendasRecebidas query source onto a data-access entity built on SqlClientEntity. The
' constructor fixes the source name, the two load methods build ADO text commands from it and hand
' them to the base LoadFromSql, and each column is exposed as a typed property. Every property
' routes through GetField, using a slot from the shared MyFields instance plus the column's
' literal name, and then through the base class's typed getter or setter. Both loaders read
' QuerySource to form their SQL, so it must still hold what the constructor set. The class is
' MustInherit and partial, so callers reach it only through a subclass.
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _VendasRecebidas
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one slot per column. Every property passes its own slot together with the column name
	''' into GetField, so adding a column needs both a MyFields member and a property that uses it.
	''' </summary>
	Private fields As MyFields = New MyFields()
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' Stays Nothing until ColumnNamesCOM first runs. After that, every call returns this same
	''' instance.
	''' </summary>
	Private _columnNamesCOM As VendasRecebidasColumnNames

#Region "Initialize Collections"
    ''' <summary>
    ''' QuerySource is the name that LoadAll and LoadByPrimaryKey splice into their SELECT text, so
    ''' changing it here retargets both loaders at once.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "VendasRecebidas"
    End Sub
#End Region

#Region "AddNew Method"
	''' <summary>
	''' Forwards straight to the base AddNew with no extra work. A subclass can still override it
	''' again.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
#End Region

#Region "LoadAll Method"
    ''' <summary>
    ''' Reads every column of every row in the query source, with no filter and no parameters. The
    ''' Boolean comes straight from the base LoadFromSql.
    ''' </summary>
    Public Function LoadAll() As Boolean

        ' Left as Nothing because the statement has no placeholders, so there is nothing to
        ' declare or bind.
        Dim parameters As ListDictionary = Nothing


        ' The source name is concatenated as written, without brackets. adCmdText tells ADO to run
        ' the string as SQL text rather than as a stored procedure or table name.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

    End Function
#End Region

#Region "LoadByPrimaryKey Method"
    ''' <summary>
    ''' Loads the row identified by the three-part key. The arguments become named parameters, a
    ''' declaration prefix is generated from them, and the condition text from GetWherePrimaryKey is
    ''' appended after WHERE. Example: LoadByPrimaryKey(1, 250, "A1") binds 1, 250 and "A1" under
    ''' the Empresa_vrec, Num_VRec and Obra_VRec parameter keys, then returns whatever LoadFromSql
    ''' reports.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_vrec As Short, ByVal Num_VRec As Integer, ByVal Obra_VRec As String) As Boolean
		' ListDictionary enumerates in insertion order, so the parameters travel in the order they
		' are added below: Empresa_vrec, Num_VRec, Obra_VRec.
		Dim parameters As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As String = ""
		
		parameters.Add(_VendasRecebidas.Parameters.Empresa_vrec, Empresa_vrec)
        parameters.Add(_VendasRecebidas.Parameters.Num_VRec, Num_VRec)
        parameters.Add(_VendasRecebidas.Parameters.Obra_VRec, Obra_VRec)

		' The SQL opens with the declaration text that CriaDeclaracaoParametros builds from this
		' collection. The same collection is later passed to LoadFromSql, so the prefix and the
		' bound values come from one set of names and values.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' Brackets around the query source let a name with spaces or a reserved word still parse.
		' The trailing space after WHERE keeps it apart from the appended condition.
		sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " 
		
		' The key condition is not written out here. It comes entirely from GetWherePrimaryKey, so
		' changing the key columns means changing that method as well as the parameters above.
		wherePrimaryKey = GetWherePrimaryKey()
		sql += wherePrimaryKey
		
		' The parameters are passed again so the base can bind the actual values. The Boolean
		' result is returned unchanged.
		Return MyBase.LoadFromSql(sql, parameters, CommandTypeEnum.adCmdText)
	End Function
#End Region

#Region "ColumnNames Class"
	''' <summary>
	''' Lazily creates the column-name holder on first use and caches it in _columnNamesCOM, so
	''' repeated calls on one entity share a single object.
	''' </summary>
	Public Function ColumnNamesCOM () As VendasRecebidasColumnNames
        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New VendasRecebidasColumnNames()
        End If
        Return _columnNamesCOM
    End Function

#End Region

#Region "Properties  Methods"
    ''' <summary>
    ''' Each property below follows one pattern. GetField receives the MyFields slot and the column
    ''' name as a literal string, and its result goes to the base accessor for the property's type
    ''' (Short here). The slot and the string must name the same column. A copied property with only
    ''' one of the two changed would pair a slot with the wrong column.
    ''' </summary>
    Public Overridable Property [Empresa_vrec] As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_vrec, "Empresa_vrec"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_vrec, "Empresa_vrec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Together with Empresa_vrec and Obra_VRec, this forms the key that LoadByPrimaryKey takes as
    ''' its three arguments, with the same types: Short, Integer and String.
    ''' </summary>
    Public Overridable Property [Num_VRec] As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_VRec, "Num_VRec"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Num_VRec, "Num_VRec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String columns go through GetString and SetString. The setter passes Value on with no
    ''' trimming or length check here.
    ''' </summary>
    Public Overridable Property [Obra_VRec] As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_VRec, "Obra_VRec"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Obra_VRec, "Obra_VRec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer columns use GetInteger and SetInteger. Vendedor_VRec and Cliente_VRec below follow
    ''' the same form.
    ''' </summary>
    Public Overridable Property [Contrato_VRec] As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Contrato_VRec, "Contrato_VRec"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Contrato_VRec, "Contrato_VRec"), Value)
        End Set
    End Property

    Public Overridable Property [Vendedor_VRec] As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Vendedor_VRec, "Vendedor_VRec"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Vendedor_VRec, "Vendedor_VRec"), Value)
        End Set
    End Property

    Public Overridable Property [Cliente_VRec] As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Cliente_VRec, "Cliente_VRec"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Cliente_VRec, "Cliente_VRec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double columns such as this one go through GetDouble and SetDouble, so arithmetic on them is
    ''' binary floating point. For example, 0.1 + 0.2 yields 0.30000000000000004 rather than 0.3,
    ''' and any rounding is left to the caller.
    ''' </summary>
    Public Overridable Property [ValorTot_VRec] As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValorTot_VRec, "ValorTot_VRec"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValorTot_VRec, "ValorTot_VRec"), Value)
        End Set
    End Property

    Public Overridable Property [Juros_VRec] As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.Juros_VRec, "Juros_VRec"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.Juros_VRec, "Juros_VRec"), Value)
        End Set
    End Property

    Public Overridable Property [Multa_VRec] As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.Multa_VRec, "Multa_VRec"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.Multa_VRec, "Multa_VRec"), Value)
        End Set
    End Property

    Public Overridable Property [Desconto_VRec] As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.Desconto_VRec, "Desconto_VRec"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.Desconto_VRec, "Desconto_VRec"), Value)
        End Set
    End Property

    Public Overridable Property [User_VRec] As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.User_VRec, "User_VRec"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.User_VRec, "User_VRec"), Value)
        End Set
    End Property

    Public Overridable Property [IntExt_VRec] As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.IntExt_VRec, "IntExt_VRec"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.IntExt_VRec, "IntExt_VRec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime columns go through GetDateTime and SetDateTime. Several later columns use this same
    ''' form.
    ''' </summary>
    Public Overridable Property [Data_VRec] As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.Data_VRec, "Data_VRec"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.Data_VRec, "Data_VRec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte columns hold 0 to 255. A value outside that range cannot become a Byte, so it never
    ''' reaches SetByte.
    ''' </summary>
    Public Overridable Property [Status_VRec] As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Status_VRec, "Status_VRec"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Status_VRec, "Status_VRec"), Value)
        End Set
    End Property

    Public Overridable Property [UserStatus_VRec] As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UserStatus_VRec, "UserStatus_VRec"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UserStatus_VRec, "UserStatus_VRec"), Value)
        End Set
    End Property

    Public Overridable Property [Acrescimo_VRec] As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.Acrescimo_VRec, "Acrescimo_VRec"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.Acrescimo_VRec, "Acrescimo_VRec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' PlanoIndexador_VRec, JurContrato_VRec and Adiantamento_VRec below are all Byte columns read
    ''' and written through the same GetByte and SetByte pair.
    ''' </summary>
    Public Overridable Property [PlanoIndexador_VRec] As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.PlanoIndexador_VRec, "PlanoIndexador_VRec"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.PlanoIndexador_VRec, "PlanoIndexador_VRec"), Value)
        End Set
    End Property

    Public Overridable Property [JurContrato_VRec] As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.JurContrato_VRec, "JurContrato_VRec"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.JurContrato_VRec, "JurContrato_VRec"), Value)
        End Set
    End Property

    Public Overridable Property [Adiantamento_VRec] As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Adiantamento_VRec, "Adiantamento_VRec"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Adiantamento_VRec, "Adiantamento_VRec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' StatusEscritura_VRec and StatusCobranca_VRec are String columns, unlike Status_VRec, which
    ''' is a Byte. Comparisons against them need text values, not numbers.
    ''' </summary>
    Public Overridable Property [StatusEscritura_VRec] As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.StatusEscritura_VRec, "StatusEscritura_VRec"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.StatusEscritura_VRec, "StatusEscritura_VRec"), Value)
        End Set
    End Property

    Public Overridable Property [StatusCobranca_VRec] As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.StatusCobranca_VRec, "StatusCobranca_VRec"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.StatusCobranca_VRec, "StatusCobranca_VRec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Both VlrCorretagem_VRec and VlrLiberarCorretor_VRec are separate Double columns. Setting one
    ''' does not change the other in this code.
    ''' </summary>
    Public Overridable Property [VlrCorretagem_VRec] As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.VlrCorretagem_VRec, "VlrCorretagem_VRec"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.VlrCorretagem_VRec, "VlrCorretagem_VRec"), Value)
        End Set
    End Property

    Public Overridable Property [VlrLiberarCorretor_VRec] As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.VlrLiberarCorretor_VRec, "VlrLiberarCorretor_VRec"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.VlrLiberarCorretor_VRec, "VlrLiberarCorretor_VRec"), Value)
        End Set
    End Property

    Public Overridable Property [ReajusteAnual_VRec] As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.ReajusteAnual_VRec, "ReajusteAnual_VRec"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.ReajusteAnual_VRec, "ReajusteAnual_VRec"), Value)
        End Set
    End Property

    Public Overridable Property [GerarResiduo_VRec] As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.GerarResiduo_VRec, "GerarResiduo_VRec"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.GerarResiduo_VRec, "GerarResiduo_VRec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Short columns accept -32768 to 32767. CarenciaAtraso_VRec and RetroagirIdx_VRec share this
    ''' form.
    ''' </summary>
    Public Overridable Property [CarenciaAtraso_VRec] As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.CarenciaAtraso_VRec, "CarenciaAtraso_VRec"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.CarenciaAtraso_VRec, "CarenciaAtraso_VRec"), Value)
        End Set
    End Property

    Public Overridable Property [RetroagirIdx_VRec] As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.RetroagirIdx_VRec, "RetroagirIdx_VRec"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.RetroagirIdx_VRec, "RetroagirIdx_VRec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The mixed-case "Vrec" suffix appears identically in the property, the MyFields member and
    ''' the column string. A rename has to change all three together.
    ''' </summary>
    Public Overridable Property [DataBaseResiduo_Vrec] As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataBaseResiduo_Vrec, "DataBaseResiduo_Vrec"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataBaseResiduo_Vrec, "DataBaseResiduo_Vrec"), Value)
        End Set
    End Property

    Public Overridable Property [CorrecaoAtr_VRec] As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.CorrecaoAtr_VRec, "CorrecaoAtr_VRec"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.CorrecaoAtr_VRec, "CorrecaoAtr_VRec"), Value)
        End Set
    End Property

    Public Overridable Property [CorrecaoProRata_VRec] As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.CorrecaoProRata_VRec, "CorrecaoProRata_VRec"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.CorrecaoProRata_VRec, "CorrecaoProRata_VRec"), Value)
        End Set
    End Property

    Public Overridable Property [Anexos_Vrec] As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Anexos_Vrec, "Anexos_Vrec"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Anexos_Vrec, "Anexos_Vrec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' DataCessao_Vrec and DataCancel_Vrec are independent DateTime columns. Nothing here keeps one
    ''' in step with the other.
    ''' </summary>
    Public Overridable Property [DataCessao_Vrec] As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCessao_Vrec, "DataCessao_Vrec"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCessao_Vrec, "DataCessao_Vrec"), Value)
        End Set
    End Property

    Public Overridable Property [DataCancel_Vrec] As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCancel_Vrec, "DataCancel_Vrec"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCancel_Vrec, "DataCancel_Vrec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' CodDvg_Vrec and NumFin_Vrec are Short, so values above 32767 cannot be stored through them.
    ''' </summary>
    Public Overridable Property [CodDvg_Vrec] As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.CodDvg_Vrec, "CodDvg_Vrec"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.CodDvg_Vrec, "CodDvg_Vrec"), Value)
        End Set
    End Property

    Public Overridable Property [NumFin_Vrec] As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.NumFin_Vrec, "NumFin_Vrec"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.NumFin_Vrec, "NumFin_Vrec"), Value)
        End Set
    End Property

    Public Overridable Property [AniversarioContr_Vrec] As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.AniversarioContr_Vrec, "AniversarioContr_Vrec"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.AniversarioContr_Vrec, "AniversarioContr_Vrec"), Value)
        End Set
    End Property

    Public Overridable Property [CobrarTaxaBol_Vrec] As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.CobrarTaxaBol_Vrec, "CobrarTaxaBol_Vrec"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.CobrarTaxaBol_Vrec, "CobrarTaxaBol_Vrec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' DataCad_Vrec is an ordinary DateTime column. Nothing in this class fills it automatically
    ''' when AddNew runs.
    ''' </summary>
    Public Overridable Property [DataCad_Vrec] As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_Vrec, "DataCad_Vrec"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_Vrec, "DataCad_Vrec"), Value)
        End Set
    End Property

    Public Overridable Property [AlmoxCentral_Vrec] As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.AlmoxCentral_Vrec, "AlmoxCentral_Vrec"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.AlmoxCentral_Vrec, "AlmoxCentral_Vrec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' ObraFiscal_Vrec is a String column separate from the key part Obra_VRec. Setting it has no
    ''' effect on which row LoadByPrimaryKey selects.
    ''' </summary>
    Public Overridable Property [ObraFiscal_Vrec] As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.ObraFiscal_Vrec, "ObraFiscal_Vrec"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.ObraFiscal_Vrec, "ObraFiscal_Vrec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' TipoVenda_VRec and DiaRepasse_VRec are Byte columns, limited to 0 to 255 like the other Byte
    ''' properties.
    ''' </summary>
    Public Overridable Property [TipoVenda_VRec] As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoVenda_VRec, "TipoVenda_VRec"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.TipoVenda_VRec, "TipoVenda_VRec"), Value)
        End Set
    End Property

    Public Overridable Property [DiaRepasse_VRec] As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.DiaRepasse_VRec, "DiaRepasse_VRec"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.DiaRepasse_VRec, "DiaRepasse_VRec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' ValProvisaoCurto_Vrec and ValProvisaoLongo_VRec are Double columns. Their names differ in
    ''' suffix case ("Vrec" and "VRec"), and each property uses its own spelling throughout.
    ''' </summary>
    Public Overridable Property [ValProvisaoCurto_Vrec] As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValProvisaoCurto_Vrec, "ValProvisaoCurto_Vrec"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValProvisaoCurto_Vrec, "ValProvisaoCurto_Vrec"), Value)
        End Set
    End Property

    Public Overridable Property [ValProvisaoLongo_VRec] As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValProvisaoLongo_VRec, "ValProvisaoLongo_VRec"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValProvisaoLongo_VRec, "ValProvisaoLongo_VRec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' CapProvisaoCurto_Vrec and CapProvisaoLongo_Vrec are String columns handled by GetString and
    ''' SetString like the others.
    ''' </summary>
    Public Overridable Property [CapProvisaoCurto_Vrec] As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CapProvisaoCurto_Vrec, "CapProvisaoCurto_Vrec"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.CapProvisaoCurto_Vrec, "CapProvisaoCurto_Vrec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' This is the last column property. A column added to the query source needs a MyFields slot
    ''' and a property here in the same pattern before code can reach it through this entity.
    ''' </summary>
    Public Overridable Property [CapProvisaoLongo_Vrec] As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CapProvisaoLongo_Vrec, "CapProvisaoLongo_Vrec"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.CapProvisaoLongo_Vrec, "CapProvisaoLongo_Vrec"), Value)
        End Set
    End Property


#End Region

End Class
