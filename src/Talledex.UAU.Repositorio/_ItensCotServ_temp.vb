' Exposes rows of the ItensCotServ_temp table as typed properties on top of the SqlClientEntity
' base, which holds the loaded data and runs the SQL. The constructor stores the table name in
' QuerySource, and both load methods build their SELECT text from it before handing it to the base
' LoadFromSql with a parameter dictionary. Each property reads or writes one column through the
' base GetField plus a type-specific getter or setter. The four key columns also get string-typed
' companions that map an empty string to a database null. The class is abstract and partial, so a
' subclass must be instantiated to use it.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Collections.Specialized

Partial Public MustInherit Class _ItensCotServ_temp
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' Holder passed with each column name to the base GetField, so every accessor resolves its
	''' column through this one shared instance.
	''' </summary>
	Private fields As New _ItensCotServ_temp.MyFields
	Private _whereClause As _ItensCotServ_temp.WhereClause = Nothing
	Private _aggregateClause As _ItensCotServ_temp.AggregateClause = Nothing
	Private _joins As _ItensCotServ_temp.JoinsProxy = Nothing

#Region "Default Constructor"
	''' <summary>
	''' QuerySource must be set here because LoadAll and LoadByPrimaryKey read it to name the table
	''' in their SELECT text.
	''' </summary>
	Public Sub New() 
		Me.QuerySource = "ItensCotServ_temp"
	End Sub
#End Region

#Region "Public Methods"
	''' <summary>
	''' Adds no behaviour of its own; the override only forwards to the base AddNew.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
	''' <summary>
	''' Loads every row of the table, with no filter and no parameters; the Boolean result is
	''' whatever the base LoadFromSql reports.
	''' </summary>
	Public Function LoadAll() As Boolean
	
		' Create the parameters
		Dim parms As ListDictionary = Nothing

	
		' The parameter dictionary is Nothing, so the base receives no parameters. Unlike
		' LoadByPrimaryKey, the table name is not wrapped in brackets here.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, CommandTypeEnum.adCmdText)
				
	End Function


	''' <summary>
	''' Loads the single row matching all four key values. A declaration block built from the
	''' parameters is prefixed to the query, and the WHERE predicate comes from the base class.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Empresa_ServTemp As Short, ByVal NumPedido_ServTemp As Integer, ByVal Obra_ServTemp As String, ByVal Serv_ServTemp As String) As Boolean

		' ListDictionary keeps insertion order, so the parameters reach CriaDeclaracaoParametros
		' in the order Empresa, NumPedido, Obra, Serv.
		Dim parms As New ListDictionary
		Dim whereParameters As String = String.Empty
		parms.Add(_ItensCotServ_temp.Parameters.Empresa_ServTemp, Empresa_ServTemp)
		parms.Add(_ItensCotServ_temp.Parameters.NumPedido_ServTemp, NumPedido_ServTemp)
		parms.Add(_ItensCotServ_temp.Parameters.Obra_ServTemp, Obra_ServTemp)
		parms.Add(_ItensCotServ_temp.Parameters.Serv_ServTemp, Serv_ServTemp)
		' The declaration text returned for the four parameters becomes the start of the command,
		' and the SELECT is appended after it in one batch.
		Dim sqlParms As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
		' whereParameters is still empty here, so this line contributes only the text up to "WHERE
		' ". The predicate itself is appended in the LoadFromSql call below.
		sqlParms = sqlParms & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereParameters
		' The key predicate is fetched only after the SELECT text is built, and it is added once,
		' in the return line. Moving this above the previous line would put the predicate into the
		' query twice.
		whereParameters = MyBase.GetWherePrimaryKey()
		' The same parms dictionary goes to LoadFromSql, so the parameter names it holds must
		' match those used in the predicate from GetWherePrimaryKey.
		Return MyBase.LoadFromSql(sqlParms + whereParameters, parms, CommandTypeEnum.adCmdText)
		
	End Function

	''' <summary>
	''' Cache for the column-names object. It stays Nothing until ColumnNamesCOM is first called.
	''' </summary>
	Private _columnNamesCOM As _ItensCotServ_temp.ItensCotServ_tempColumnNames
	''' <summary>
	''' Lazily creates the column-names object on the first call; every later call on this entity
	''' returns that same instance.
	''' </summary>
	Public Function ColumnNamesCOM() As _ItensCotServ_temp.ItensCotServ_tempColumnNames
		If (_columnNamesCOM Is Nothing) Then            
			_columnNamesCOM = New _ItensCotServ_temp.ItensCotServ_tempColumnNames              
		End If
		Return _columnNamesCOM
	End Function

#End Region	

#Region "Properties"
	''' <summary>
	''' First key column, held as a Short. Every typed property follows this shape: GetField
	''' resolves the column from the shared holder and its name, then the matching typed helper
	''' converts the value.
	''' </summary>
	Public Overridable Property Empresa_ServTemp() As Short
		Get
			' The typed getter does not check for a null column first; that check exists only in
			' the s_ string properties below.
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_ServTemp, "Empresa_ServTemp"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_ServTemp, "Empresa_ServTemp"), Value)
		
	End Set
	End Property

	Public Overridable Property Obra_ServTemp() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_ServTemp, "Obra_ServTemp"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Obra_ServTemp, "Obra_ServTemp"), Value)
		
	End Set
	End Property

	''' <summary>
	''' Key column read and written as Integer. LoadByPrimaryKey passes it as its second parameter,
	''' although it is declared after Obra here.
	''' </summary>
	Public Overridable Property NumPedido_ServTemp() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumPedido_ServTemp, "NumPedido_ServTemp"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumPedido_ServTemp, "NumPedido_ServTemp"), Value)
		
	End Set
	End Property

	Public Overridable Property Serv_ServTemp() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Serv_ServTemp, "Serv_ServTemp"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Serv_ServTemp, "Serv_ServTemp"), Value)
		
	End Set
	End Property

	Public Overridable Property Cotacao_ServTemp() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Cotacao_ServTemp, "Cotacao_ServTemp"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Cotacao_ServTemp, "Cotacao_ServTemp"), Value)
		
	End Set
	End Property

	Public Overridable Property Unid_ServTemp() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Unid_ServTemp, "Unid_ServTemp"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Unid_ServTemp, "Unid_ServTemp"), Value)
		
	End Set
	End Property

	''' <summary>
	''' Quantity columns use the Double helpers, so values keep their fractional part on both read
	''' and write.
	''' </summary>
	Public Overridable Property Qtde_ServTemp() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Qtde_ServTemp, "Qtde_ServTemp"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Qtde_ServTemp, "Qtde_ServTemp"), Value)
		
	End Set
	End Property

	Public Overridable Property QtdeCot_ServTemp() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.QtdeCot_ServTemp, "QtdeCot_ServTemp"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.QtdeCot_ServTemp, "QtdeCot_ServTemp"), Value)
		
	End Set
	End Property

	''' <summary>
	''' Byte is unsigned in Visual Basic, so this and the other Byte columns accept only 0 to 255
	''' through the typed setter.
	''' </summary>
	Public Overridable Property Estagio_ServTemp() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Estagio_ServTemp, "Estagio_ServTemp"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Estagio_ServTemp, "Estagio_ServTemp"), Value)
		
	End Set
	End Property

	Public Overridable Property Confirmado_ServTemp() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Confirmado_ServTemp, "Confirmado_ServTemp"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Confirmado_ServTemp, "Confirmado_ServTemp"), Value)
		
	End Set
	End Property

	Public Overridable Property QuemConf_ServTemp() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.QuemConf_ServTemp, "QuemConf_ServTemp"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.QuemConf_ServTemp, "QuemConf_ServTemp"), Value)
		
	End Set
	End Property

	Public Overridable Property PrecoOrc_ServTemp() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PrecoOrc_ServTemp, "PrecoOrc_ServTemp"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.PrecoOrc_ServTemp, "PrecoOrc_ServTemp"), Value)
		
	End Set
	End Property

	''' <summary>
	''' Date columns use the DateTime helpers, and the same pattern repeats for every other DateTime
	''' property below.
	''' </summary>
	Public Overridable Property DataConf_ServTemp() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataConf_ServTemp, "DataConf_ServTemp"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataConf_ServTemp, "DataConf_ServTemp"), Value)
		
	End Set
	End Property

	Public Overridable Property Obs_ServTemp() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obs_ServTemp, "Obs_ServTemp"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Obs_ServTemp, "Obs_ServTemp"), Value)
		
	End Set
	End Property

	Public Overridable Property Cotada_ServTemp() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Cotada_ServTemp, "Cotada_ServTemp"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Cotada_ServTemp, "Cotada_ServTemp"), Value)
		
	End Set
	End Property

	Public Overridable Property Data_ServTemp() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.Data_ServTemp, "Data_ServTemp"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.Data_ServTemp, "Data_ServTemp"), Value)
		
	End Set
	End Property

	Public Overridable Property QuemAlt_ServTemp() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.QuemAlt_ServTemp, "QuemAlt_ServTemp"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.QuemAlt_ServTemp, "QuemAlt_ServTemp"), Value)
		
	End Set
	End Property

	Public Overridable Property DataAlt_ServTemp() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_ServTemp, "DataAlt_ServTemp"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_ServTemp, "DataAlt_ServTemp"), Value)
		
	End Set
	End Property

	Public Overridable Property Origem_ServTemp() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Origem_ServTemp, "Origem_ServTemp"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Origem_ServTemp, "Origem_ServTemp"), Value)
		
	End Set
	End Property

	Public Overridable Property NumOrca_ServTemp() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.NumOrca_ServTemp, "NumOrca_ServTemp"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.NumOrca_ServTemp, "NumOrca_ServTemp"), Value)
		
	End Set
	End Property

	Public Overridable Property ItemOrca_ServTemp() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ItemOrca_ServTemp, "ItemOrca_ServTemp"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.ItemOrca_ServTemp, "ItemOrca_ServTemp"), Value)
		
	End Set
	End Property

	Public Overridable Property ItemPl_ServTemp() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ItemPl_ServTemp, "ItemPl_ServTemp"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.ItemPl_ServTemp, "ItemPl_ServTemp"), Value)
		
	End Set
	End Property

	Public Overridable Property MesPl_ServTemp() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.MesPl_ServTemp, "MesPl_ServTemp"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.MesPl_ServTemp, "MesPl_ServTemp"), Value)
		
	End Set
	End Property

	Public Overridable Property ProdPl_ServTemp() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.ProdPl_ServTemp, "ProdPl_ServTemp"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.ProdPl_ServTemp, "ProdPl_ServTemp"), Value)
		
	End Set
	End Property

	Public Overridable Property ContratoPl_ServTemp() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.ContratoPl_ServTemp, "ContratoPl_ServTemp"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.ContratoPl_ServTemp, "ContratoPl_ServTemp"), Value)
		
	End Set
	End Property

	''' <summary>
	''' Short limits this column to −32768 to 32767 when set through the typed property.
	''' </summary>
	Public Overridable Property ItemPed_ServTemp() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.ItemPed_ServTemp, "ItemPed_ServTemp"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.ItemPed_ServTemp, "ItemPed_ServTemp"), Value)
		
	End Set
	End Property

	''' <summary>
	''' The column name literal uses the lowercase "Servtemp" spelling. Each literal must match the
	''' holder member name and the column as written, so do not change its casing.
	''' </summary>
	Public Overridable Property UsrDel_Servtemp() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrDel_Servtemp, "UsrDel_Servtemp"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrDel_Servtemp, "UsrDel_Servtemp"), Value)
		
	End Set
	End Property

	Public Overridable Property DataDel_Servtemp() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataDel_Servtemp, "DataDel_Servtemp"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataDel_Servtemp, "DataDel_Servtemp"), Value)
		
	End Set
	End Property

	''' <summary>
	''' Same Byte pattern as above; any value outside 0 to 255 cannot be assigned through this
	''' property.
	''' </summary>
	Public Overridable Property Excluido_Servtemp() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Excluido_Servtemp, "Excluido_Servtemp"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Excluido_Servtemp, "Excluido_Servtemp"), Value)
		
	End Set
	End Property

	Public Overridable Property Cap_ServTemp() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Cap_ServTemp, "Cap_ServTemp"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Cap_ServTemp, "Cap_ServTemp"), Value)
		
	End Set
	End Property

	Public Overridable Property Anexos_ServTemp() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Anexos_ServTemp, "Anexos_ServTemp"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Anexos_ServTemp, "Anexos_ServTemp"), Value)
		
	End Set
	End Property

	Public Overridable Property Anexo_ServTemp() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Anexo_ServTemp, "Anexo_ServTemp"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Anexo_ServTemp, "Anexo_ServTemp"), Value)
		
	End Set
	End Property

	''' <summary>
	''' Integer column; it follows the same GetField-then-typed-helper path as the other Integer
	''' properties.
	''' </summary>
	Public Overridable Property Contrato_ServTemp() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Contrato_ServTemp, "Contrato_ServTemp"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Contrato_ServTemp, "Contrato_ServTemp"), Value)
		
	End Set
	End Property

	Public Overridable Property NumAditivo_ServTemp() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumAditivo_ServTemp, "NumAditivo_ServTemp"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumAditivo_ServTemp, "NumAditivo_ServTemp"), Value)
		
	End Set
	End Property

	Public Overridable Property DtInicio_ServTemp() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DtInicio_ServTemp, "DtInicio_ServTemp"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DtInicio_ServTemp, "DtInicio_ServTemp"), Value)
		
	End Set
	End Property

	Public Overridable Property DtInicioOrig_ServTemp() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DtInicioOrig_ServTemp, "DtInicioOrig_ServTemp"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DtInicioOrig_ServTemp, "DtInicioOrig_ServTemp"), Value)
		
	End Set
	End Property

	Public Overridable Property CategMovFin_ServTemp() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CategMovFin_ServTemp, "CategMovFin_ServTemp"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CategMovFin_ServTemp, "CategMovFin_ServTemp"), Value)
		
	End Set
	End Property

	Public Overridable Property Especificacao_ServTemp() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Especificacao_ServTemp, "Especificacao_ServTemp"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Especificacao_ServTemp, "Especificacao_ServTemp"), Value)
		
	End Set
	End Property

	''' <summary>
	''' Last typed property; only the four key columns below also get string companions.
	''' </summary>
	Public Overridable Property TipoFrete_ServTemp() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.TipoFrete_ServTemp, "TipoFrete_ServTemp"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.TipoFrete_ServTemp, "TipoFrete_ServTemp"), Value)
		
	End Set
	End Property


	''' <summary>
	''' String view of Empresa_ServTemp. A null column reads as an empty string, and assigning an
	''' empty string stores a null.
	''' </summary>
	Public Overridable Property s_Empresa_ServTemp() As String
		Get
			' The null check runs by column name before any conversion, so a null column never
			' reaches GetShortAsString.
			If MyBase.IsColumnNull("Empresa_ServTemp") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_ServTemp, "Empresa_ServTemp"))
			End If
			
		End Get
		Set(ByVal Value As String)  
			' In Visual Basic, "=" on strings treats Nothing as equal to String.Empty, so
			' assigning Nothing also sets the column to null.
			If   String.Empty = Value   Then
				MyBase.SetColumnNull("Empresa_ServTemp")
			Else
				' For example, assigning "12" sends the text through SetShortAsString and stores
				' the result via the typed Empresa_ServTemp setter. Because that setter is
				' overridable, any override of it also runs here.
				Me.Empresa_ServTemp = MyBase.SetShortAsString(Value)
			End If		
		End Set
	End Property

	''' <summary>
	''' Same null-to-empty mapping for the Obra key column. Because the column is already a string,
	''' a non-empty value passes through the string helpers rather than a numeric conversion.
	''' </summary>
	Public Overridable Property s_Obra_ServTemp() As String
		Get
			If MyBase.IsColumnNull("Obra_ServTemp") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_ServTemp, "Obra_ServTemp"))
			End If
			
		End Get
		Set(ByVal Value As String)  
			If   String.Empty = Value   Then
				MyBase.SetColumnNull("Obra_ServTemp")
			Else
				' Goes through the overridable Obra_ServTemp setter rather than writing the field
				' directly, matching the other s_ setters.
				Me.Obra_ServTemp = MyBase.SetStringAsString(Value)
			End If		
		End Set
	End Property

	''' <summary>
	''' String view of the Integer NumPedido key. Reading a null gives "", and writing "" stores a
	''' null instead of zero.
	''' </summary>
	Public Overridable Property s_NumPedido_ServTemp() As String
		Get
			If MyBase.IsColumnNull("NumPedido_ServTemp") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPedido_ServTemp, "NumPedido_ServTemp"))
			End If
			
		End Get
		Set(ByVal Value As String)  
			If   String.Empty = Value   Then
				MyBase.SetColumnNull("NumPedido_ServTemp")
			Else
				' Any non-empty text goes to SetIntegerAsString, and its result is assigned
				' through the typed NumPedido_ServTemp property.
				Me.NumPedido_ServTemp = MyBase.SetIntegerAsString(Value)
			End If		
		End Set
	End Property

	''' <summary>
	''' String view of the Serv key column, with the same rule that "" and null are treated as the
	''' same value in both directions.
	''' </summary>
	Public Overridable Property s_Serv_ServTemp() As String
		Get
			If MyBase.IsColumnNull("Serv_ServTemp") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Serv_ServTemp, "Serv_ServTemp"))
			End If
			
		End Get
		Set(ByVal Value As String)  
			If   String.Empty = Value   Then
				MyBase.SetColumnNull("Serv_ServTemp")
			Else
				' The non-empty branch delegates to the Serv_ServTemp setter, so typed and string
				' writes reach the column by one path.
				Me.Serv_ServTemp = MyBase.SetStringAsString(Value)
			End If		
		End Set
	End Property

#End Region	

End Class
