' Maps rows of the Recebidas table onto an abstract entity built on SqlClientEntity, with one
' typed property per column and two ways to load rows. The constructor stores the table name in
' QuerySource, and both LoadAll and LoadByPrimaryKey splice it into their SELECT text before
' handing that text to the base LoadFromSql. LoadByPrimaryKey also passes a ListDictionary of the
' seven key values and takes its WHERE condition from the base GetWherePrimaryKey. Every property
' getter and setter resolves its column through the base GetField, using the matching entry of the
' private fields object plus the column name, and then converts the value with a typed base
' helper. Values therefore live in whatever row the base class currently holds, not in fields of
' this class.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports UAUADODB
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Recebidas
	Inherits SqlClientEntity

		''' <summary>
		''' Sets the table name before any load runs; LoadAll and LoadByPrimaryKey both read
		''' QuerySource, so a subclass that changes it after construction points both queries at a
		''' different table.
		''' </summary>
		Public Sub New() 
			Me.QuerySource = "Recebidas"
		End Sub

	''' <summary>
	''' Only forwards to the base AddNew, so a new row here behaves exactly like one in the base
	''' entity; a subclass overriding this should keep the MyBase call or the base never prepares
	''' the row.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
				End Sub

	''' <summary>
	''' Loads every row of the table with no filter, so the whole table is fetched in one call.
	''' </summary>
	Public Function LoadAll() As Boolean

		' Nothing is passed because the statement has no placeholders, so LoadFromSql receives no
		' parameter list at all.
		Dim parameters As ListDictionary = Nothing
	
    	' The table name is concatenated without brackets here, unlike in LoadByPrimaryKey; for
    	' QuerySource "Recebidas" the text is exactly "SELECT * FROM Recebidas". The Boolean from
    	' LoadFromSql is returned unchanged.
    	Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads the one row identified by the seven-part key. The values travel in a ListDictionary
	''' rather than in the SQL text, and the condition itself comes from the base
	''' GetWherePrimaryKey, so the keys added below must be the ones that condition refers to.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Empresa_rec As Int16, ByVal NumParcGer_Rec As Int32, ByVal NumParc_Rec As Int32, ByVal NumVend_Rec As Int32, ByVal Obra_Rec As String, ByVal ParcType_Rec As String, ByVal Tipo_Rec As String) As Boolean

		' ListDictionary keeps insertion order, so the list receives the keys in the order added
		' below, which differs from the argument order of the signature.
		Dim parameters As ListDictionary = New ListDictionary()
		Dim sql As String  = ""		
		' Each key comes from _Recebidas.Parameters, one per key column; adding the same key twice
		' would make ListDictionary.Add throw ArgumentException.
		parameters.Add(_Recebidas.Parameters.Empresa_rec, Empresa_rec)
		parameters.Add(_Recebidas.Parameters.NumVend_Rec, NumVend_Rec)
		' String key values are added as given; ListDictionary accepts a Nothing value without
		' error, so a missing Obra_Rec, ParcType_Rec or Tipo_Rec is not caught here.
		parameters.Add(_Recebidas.Parameters.Obra_Rec, Obra_Rec)
		parameters.Add(_Recebidas.Parameters.NumParc_Rec, NumParc_Rec)
		parameters.Add(_Recebidas.Parameters.ParcType_Rec, ParcType_Rec)
		parameters.Add(_Recebidas.Parameters.Tipo_Rec, Tipo_Rec)
		parameters.Add(_Recebidas.Parameters.NumParcGer_Rec, NumParcGer_Rec)
		' The text built from the parameter list becomes the start of the statement, and the
		' SELECT is appended after it, so this call must come before the += lines that follow.
		sql = UAUADODBUtil.CriaDeclaracaoParametros( parameters )
		' Brackets quote the table name as an identifier; for QuerySource "Recebidas" this yields
		' "SELECT * FROM [Recebidas] WHERE ".
		sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE "		
		' The text so far ends in "WHERE ", so it needs a non-empty condition from the base; an
		' empty string would leave a statement ending in WHERE.
		sql += MyBase.GetWherePrimaryKey()
		
    	' The same parameter list goes with the text, so the values the WHERE condition refers to
    	' are supplied from it; the result of LoadFromSql is returned unchanged.
    	Return MyBase.LoadFromSql(sql, parameters, CommandTypeEnum.adCmdText)
	
	End Function

	''' <summary>
	''' Returns one RecebidasColumnNames object per entity instance, created on the first call and
	''' reused afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As RecebidasColumnNames
		' A Static local in an instance method keeps its value per instance between calls; it
		' starts as Nothing, which the check below relies on to create the object only once.
		Static columnNames As RecebidasColumnNames
		If columnNames Is Nothing Then
			columnNames = New RecebidasColumnNames()
		End If
		Return columnNames
	End Function

	''' <summary>
	''' First of the seven key columns, read and written as Int16 through GetShort and SetShort.
	''' Every property in this class follows the same pattern: GetField finds the column from the
	''' fields entry and the name string, and the typed helper converts between the stored value and
	''' the .NET type.
	''' </summary>
	Public Overridable Property Empresa_rec As Int16
		Get
				Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_rec, "Empresa_rec"))
		End Get
		Set(ByVal value As Int16 )
				MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_rec, "Empresa_rec"), value)
		End Set
	End Property
    					
	''' <summary>
	''' Key column mapped as Int32 through GetInteger and SetInteger; the key properties are
	''' ordinary setters, so changing one alters the in-memory row but does not reload anything.
	''' </summary>
	Public Overridable Property NumVend_Rec As Int32
		Get
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumVend_Rec, "NumVend_Rec"))
		End Get
		Set(ByVal value As Int32 )
				MyBase.SetInteger(MyBase.GetField(Me.fields.NumVend_Rec, "NumVend_Rec"), value)
		End Set
	End Property
    					
	Public Overridable Property Obra_Rec As String
		Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_Rec, "Obra_Rec"))
		End Get
		Set(ByVal value As String )
				MyBase.SetString(MyBase.GetField(Me.fields.Obra_Rec, "Obra_Rec"), value)
		End Set
	End Property
    					
	Public Overridable Property NumParc_Rec As Int32
		Get
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumParc_Rec, "NumParc_Rec"))
		End Get
		Set(ByVal value As Int32 )
				MyBase.SetInteger(MyBase.GetField(Me.fields.NumParc_Rec, "NumParc_Rec"), value)
		End Set
	End Property
    					
	Public Overridable Property ParcType_Rec As String
		Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.ParcType_Rec, "ParcType_Rec"))
		End Get
		Set(ByVal value As String )
				MyBase.SetString(MyBase.GetField(Me.fields.ParcType_Rec, "ParcType_Rec"), value)
		End Set
	End Property
    					
	Public Overridable Property Tipo_Rec As String
		Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.Tipo_Rec, "Tipo_Rec"))
		End Get
		Set(ByVal value As String )
				MyBase.SetString(MyBase.GetField(Me.fields.Tipo_Rec, "Tipo_Rec"), value)
		End Set
	End Property
    					
	Public Overridable Property NumParcGer_Rec As Int32
		Get
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumParcGer_Rec, "NumParcGer_Rec"))
		End Get
		Set(ByVal value As Int32 )
				MyBase.SetInteger(MyBase.GetField(Me.fields.NumParcGer_Rec, "NumParcGer_Rec"), value)
		End Set
	End Property
    					
	''' <summary>
	''' Mapped as Double through GetDouble and SetDouble rather than an integer type, so callers get
	''' a Double back and an Integer assigned to it widens implicitly.
	''' </summary>
	Public Overridable Property NumReceb_Rec As Double
		Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.NumReceb_Rec, "NumReceb_Rec"))
		End Get
		Set(ByVal value As Double )
				MyBase.SetDouble(MyBase.GetField(Me.fields.NumReceb_Rec, "NumReceb_Rec"), value)
		End Set
	End Property
    					
	''' <summary>
	''' DateTime columns go through GetDateTime and SetDateTime; Data_Rec is not among the key
	''' columns, so changing it has no effect on which row LoadByPrimaryKey finds.
	''' </summary>
	Public Overridable Property Data_Rec As DateTime
		Get
				Return MyBase.GetDateTime(MyBase.GetField(Me.fields.Data_Rec, "Data_Rec"))
		End Get
		Set(ByVal value As DateTime )
				MyBase.SetDateTime(MyBase.GetField(Me.fields.Data_Rec, "Data_Rec"), value)
		End Set
	End Property
    					
	Public Overridable Property PorcentVl_Rec As Double
		Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcentVl_Rec, "PorcentVl_Rec"))
		End Get
		Set(ByVal value As Double )
				MyBase.SetDouble(MyBase.GetField(Me.fields.PorcentVl_Rec, "PorcentVl_Rec"), value)
		End Set
	End Property
    					
	''' <summary>
	''' Valor_Rec and ValorConf_Rec, like each Vl pair below, are separate columns with their own
	''' fields entries, so setting one never changes its Conf counterpart.
	''' </summary>
	Public Overridable Property Valor_Rec As Double
		Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.Valor_Rec, "Valor_Rec"))
		End Get
		Set(ByVal value As Double )
				MyBase.SetDouble(MyBase.GetField(Me.fields.Valor_Rec, "Valor_Rec"), value)
		End Set
	End Property
    					
	Public Overridable Property ValorConf_Rec As Double
		Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValorConf_Rec, "ValorConf_Rec"))
		End Get
		Set(ByVal value As Double )
				MyBase.SetDouble(MyBase.GetField(Me.fields.ValorConf_Rec, "ValorConf_Rec"), value)
		End Set
	End Property
    					
	Public Overridable Property VlCorrecao_Rec As Double
		Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.VlCorrecao_Rec, "VlCorrecao_Rec"))
		End Get
		Set(ByVal value As Double )
				MyBase.SetDouble(MyBase.GetField(Me.fields.VlCorrecao_Rec, "VlCorrecao_Rec"), value)
		End Set
	End Property
    					
	Public Overridable Property VlCorrecaoConf_Rec As Double
		Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.VlCorrecaoConf_Rec, "VlCorrecaoConf_Rec"))
		End Get
		Set(ByVal value As Double )
				MyBase.SetDouble(MyBase.GetField(Me.fields.VlCorrecaoConf_Rec, "VlCorrecaoConf_Rec"), value)
		End Set
	End Property
    					
	Public Overridable Property VlMulta_Rec As Double
		Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.VlMulta_Rec, "VlMulta_Rec"))
		End Get
		Set(ByVal value As Double )
				MyBase.SetDouble(MyBase.GetField(Me.fields.VlMulta_Rec, "VlMulta_Rec"), value)
		End Set
	End Property
    					
	Public Overridable Property VlMultaConf_Rec As Double
		Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.VlMultaConf_Rec, "VlMultaConf_Rec"))
		End Get
		Set(ByVal value As Double )
				MyBase.SetDouble(MyBase.GetField(Me.fields.VlMultaConf_Rec, "VlMultaConf_Rec"), value)
		End Set
	End Property
    					
	''' <summary>
	''' VlJurosParc_Rec and VlJuros_Rec are distinct columns, each with its own Conf sibling, so the
	''' same pattern holds four times here.
	''' </summary>
	Public Overridable Property VlJurosParc_Rec As Double
		Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.VlJurosParc_Rec, "VlJurosParc_Rec"))
		End Get
		Set(ByVal value As Double )
				MyBase.SetDouble(MyBase.GetField(Me.fields.VlJurosParc_Rec, "VlJurosParc_Rec"), value)
		End Set
	End Property
    					
	Public Overridable Property VlJurosParcConf_Rec As Double
		Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.VlJurosParcConf_Rec, "VlJurosParcConf_Rec"))
		End Get
		Set(ByVal value As Double )
				MyBase.SetDouble(MyBase.GetField(Me.fields.VlJurosParcConf_Rec, "VlJurosParcConf_Rec"), value)
		End Set
	End Property
    					
	Public Overridable Property VlJuros_Rec As Double
		Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.VlJuros_Rec, "VlJuros_Rec"))
		End Get
		Set(ByVal value As Double )
				MyBase.SetDouble(MyBase.GetField(Me.fields.VlJuros_Rec, "VlJuros_Rec"), value)
		End Set
	End Property
    					
	Public Overridable Property VlJurosConf_Rec As Double
		Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.VlJurosConf_Rec, "VlJurosConf_Rec"))
		End Get
		Set(ByVal value As Double )
				MyBase.SetDouble(MyBase.GetField(Me.fields.VlJurosConf_Rec, "VlJurosConf_Rec"), value)
		End Set
	End Property
    					
	Public Overridable Property VlDesconto_Rec As Double
		Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.VlDesconto_Rec, "VlDesconto_Rec"))
		End Get
		Set(ByVal value As Double )
				MyBase.SetDouble(MyBase.GetField(Me.fields.VlDesconto_Rec, "VlDesconto_Rec"), value)
		End Set
	End Property
    					
	Public Overridable Property VlDescontoConf_Rec As Double
		Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.VlDescontoConf_Rec, "VlDescontoConf_Rec"))
		End Get
		Set(ByVal value As Double )
				MyBase.SetDouble(MyBase.GetField(Me.fields.VlDescontoConf_Rec, "VlDescontoConf_Rec"), value)
		End Set
	End Property
    					
	Public Overridable Property VlAcresConf_Rec As Double
		Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.VlAcresConf_Rec, "VlAcresConf_Rec"))
		End Get
		Set(ByVal value As Double )
				MyBase.SetDouble(MyBase.GetField(Me.fields.VlAcresConf_Rec, "VlAcresConf_Rec"), value)
		End Set
	End Property
    					
	Public Overridable Property VlAcres_Rec As Double
		Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.VlAcres_Rec, "VlAcres_Rec"))
		End Get
		Set(ByVal value As Double )
				MyBase.SetDouble(MyBase.GetField(Me.fields.VlAcres_Rec, "VlAcres_Rec"), value)
		End Set
	End Property
    					
	''' <summary>
	''' Byte columns hold only 0 to 255, so a wider value must be converted before assignment, and a
	''' conversion from an out-of-range Integer throws OverflowException.
	''' </summary>
	Public Overridable Property Status_Rec As Byte
		Get
				Return MyBase.GetByte(MyBase.GetField(Me.fields.Status_Rec, "Status_Rec"))
		End Get
		Set(ByVal value As Byte )
				MyBase.SetByte(MyBase.GetField(Me.fields.Status_Rec, "Status_Rec"), value)
		End Set
	End Property
    					
	''' <summary>
	''' User_Rec and UserDesc_Rec are plain String columns, read and written without any length
	''' check in this class.
	''' </summary>
	Public Overridable Property User_Rec As String
		Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.User_Rec, "User_Rec"))
		End Get
		Set(ByVal value As String )
				MyBase.SetString(MyBase.GetField(Me.fields.User_Rec, "User_Rec"), value)
		End Set
	End Property
    					
	Public Overridable Property UserDesc_Rec As String
		Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.UserDesc_Rec, "UserDesc_Rec"))
		End Get
		Set(ByVal value As String )
				MyBase.SetString(MyBase.GetField(Me.fields.UserDesc_Rec, "UserDesc_Rec"), value)
		End Set
	End Property
    					
	''' <summary>
	''' Int32 column, not part of the key, using the same GetInteger and SetInteger helpers as the
	''' key columns.
	''' </summary>
	Public Overridable Property OrigParc_Rec As Int32
		Get
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.OrigParc_Rec, "OrigParc_Rec"))
		End Get
		Set(ByVal value As Int32 )
				MyBase.SetInteger(MyBase.GetField(Me.fields.OrigParc_Rec, "OrigParc_Rec"), value)
		End Set
	End Property
    					
	Public Overridable Property DataVenci_Rec As DateTime
		Get
				Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataVenci_Rec, "DataVenci_Rec"))
		End Get
		Set(ByVal value As DateTime )
				MyBase.SetDateTime(MyBase.GetField(Me.fields.DataVenci_Rec, "DataVenci_Rec"), value)
		End Set
	End Property
    					
	Public Overridable Property Cliente_Rec As Int32
		Get
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.Cliente_Rec, "Cliente_Rec"))
		End Get
		Set(ByVal value As Int32 )
				MyBase.SetInteger(MyBase.GetField(Me.fields.Cliente_Rec, "Cliente_Rec"), value)
		End Set
	End Property
    					
	''' <summary>
	''' Byte column like Status_Rec; AmortParc_Rec and BegEndParc_Rec below use the same Byte
	''' mapping and the same 0 to 255 range.
	''' </summary>
	Public Overridable Property EParte_Rec As Byte
		Get
				Return MyBase.GetByte(MyBase.GetField(Me.fields.EParte_Rec, "EParte_Rec"))
		End Get
		Set(ByVal value As Byte )
				MyBase.SetByte(MyBase.GetField(Me.fields.EParte_Rec, "EParte_Rec"), value)
		End Set
	End Property
    					
	Public Overridable Property JurosParc_Rec As Double
		Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.JurosParc_Rec, "JurosParc_Rec"))
		End Get
		Set(ByVal value As Double )
				MyBase.SetDouble(MyBase.GetField(Me.fields.JurosParc_Rec, "JurosParc_Rec"), value)
		End Set
	End Property
    					
	Public Overridable Property ComoParc_Rec As String
		Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.ComoParc_Rec, "ComoParc_Rec"))
		End Get
		Set(ByVal value As String )
				MyBase.SetString(MyBase.GetField(Me.fields.ComoParc_Rec, "ComoParc_Rec"), value)
		End Set
	End Property
    					
	Public Overridable Property IdxReaj_Rec As String
		Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.IdxReaj_Rec, "IdxReaj_Rec"))
		End Get
		Set(ByVal value As String )
				MyBase.SetString(MyBase.GetField(Me.fields.IdxReaj_Rec, "IdxReaj_Rec"), value)
		End Set
	End Property
    					
	Public Overridable Property AmortParc_Rec As Byte
		Get
				Return MyBase.GetByte(MyBase.GetField(Me.fields.AmortParc_Rec, "AmortParc_Rec"))
		End Get
		Set(ByVal value As Byte )
				MyBase.SetByte(MyBase.GetField(Me.fields.AmortParc_Rec, "AmortParc_Rec"), value)
		End Set
	End Property
    					
	Public Overridable Property BegEndParc_Rec As Byte
		Get
				Return MyBase.GetByte(MyBase.GetField(Me.fields.BegEndParc_Rec, "BegEndParc_Rec"))
		End Get
		Set(ByVal value As Byte )
				MyBase.SetByte(MyBase.GetField(Me.fields.BegEndParc_Rec, "BegEndParc_Rec"), value)
		End Set
	End Property
    					
	''' <summary>
	''' DtIdxParc_Rec, DtJurParc_Rec, DtParc_Rec and DtCalReaj_Rec all use the DateTime helpers, so
	''' each one keeps its own value and none is derived from another.
	''' </summary>
	Public Overridable Property DtIdxParc_Rec As DateTime
		Get
				Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DtIdxParc_Rec, "DtIdxParc_Rec"))
		End Get
		Set(ByVal value As DateTime )
				MyBase.SetDateTime(MyBase.GetField(Me.fields.DtIdxParc_Rec, "DtIdxParc_Rec"), value)
		End Set
	End Property
    					
	Public Overridable Property DtJurParc_Rec As DateTime
		Get
				Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DtJurParc_Rec, "DtJurParc_Rec"))
		End Get
		Set(ByVal value As DateTime )
				MyBase.SetDateTime(MyBase.GetField(Me.fields.DtJurParc_Rec, "DtJurParc_Rec"), value)
		End Set
	End Property
    					
	Public Overridable Property Cap_Rec As String
		Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.Cap_Rec, "Cap_Rec"))
		End Get
		Set(ByVal value As String )
				MyBase.SetString(MyBase.GetField(Me.fields.Cap_Rec, "Cap_Rec"), value)
		End Set
	End Property
    					
	''' <summary>
	''' Int16 column, so values are limited to -32768 through 32767; GrupoIdx_Rec and GrupoParc_Rec
	''' below share that range.
	''' </summary>
	Public Overridable Property TotParc_Rec As Int16
		Get
				Return MyBase.GetShort(MyBase.GetField(Me.fields.TotParc_Rec, "TotParc_Rec"))
		End Get
		Set(ByVal value As Int16 )
				MyBase.SetShort(MyBase.GetField(Me.fields.TotParc_Rec, "TotParc_Rec"), value)
		End Set
	End Property
    					
	Public Overridable Property DtParc_Rec As DateTime
		Get
				Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DtParc_Rec, "DtParc_Rec"))
		End Get
		Set(ByVal value As DateTime )
				MyBase.SetDateTime(MyBase.GetField(Me.fields.DtParc_Rec, "DtParc_Rec"), value)
		End Set
	End Property
    					
	''' <summary>
	''' Double column read and written independently; no property in this class computes it from the
	''' other amounts.
	''' </summary>
	Public Overridable Property ValorResiduo_Rec As Double
		Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValorResiduo_Rec, "ValorResiduo_Rec"))
		End Get
		Set(ByVal value As Double )
				MyBase.SetDouble(MyBase.GetField(Me.fields.ValorResiduo_Rec, "ValorResiduo_Rec"), value)
		End Set
	End Property
    					
	Public Overridable Property GrupoIdx_Rec As Int16
		Get
				Return MyBase.GetShort(MyBase.GetField(Me.fields.GrupoIdx_Rec, "GrupoIdx_Rec"))
		End Get
		Set(ByVal value As Int16 )
				MyBase.SetShort(MyBase.GetField(Me.fields.GrupoIdx_Rec, "GrupoIdx_Rec"), value)
		End Set
	End Property
    					
	Public Overridable Property GrupoParc_Rec As Int16
		Get
				Return MyBase.GetShort(MyBase.GetField(Me.fields.GrupoParc_Rec, "GrupoParc_Rec"))
		End Get
		Set(ByVal value As Int16 )
				MyBase.SetShort(MyBase.GetField(Me.fields.GrupoParc_Rec, "GrupoParc_Rec"), value)
		End Set
	End Property
    					
	Public Overridable Property DtCalReaj_Rec As DateTime
		Get
				Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DtCalReaj_Rec, "DtCalReaj_Rec"))
		End Get
		Set(ByVal value As DateTime )
				MyBase.SetDateTime(MyBase.GetField(Me.fields.DtCalReaj_Rec, "DtCalReaj_Rec"), value)
		End Set
	End Property
    					
	Public Overridable Property VlrDescAdiant_Rec As Double
		Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.VlrDescAdiant_Rec, "VlrDescAdiant_Rec"))
		End Get
		Set(ByVal value As Double )
				MyBase.SetDouble(MyBase.GetField(Me.fields.VlrDescAdiant_Rec, "VlrDescAdiant_Rec"), value)
		End Set
	End Property
    					
	''' <summary>
	''' The last column property; a new column would need both a fields entry and a property that
	''' follows this same GetField pattern.
	''' </summary>
	Public Overridable Property VlCorrecaoAtrConf_Rec As Double
		Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.VlCorrecaoAtrConf_Rec, "VlCorrecaoAtrConf_Rec"))
		End Get
		Set(ByVal value As Double )
				MyBase.SetDouble(MyBase.GetField(Me.fields.VlCorrecaoAtrConf_Rec, "VlCorrecaoAtrConf_Rec"), value)
		End Set
	End Property
    					

	''' <summary>
	''' Lookup object with one entry per column, used by every property accessor above; as a field
	''' initializer it is created before the constructor body runs, so properties can be used as
	''' soon as the object exists.
	''' </summary>
	Private fields As MyFields = New MyFields()

	''' <summary>
	''' These three references start as Nothing, so any code that reads them must create them or
	''' check for Nothing first.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing
End Class
