' Maps rows of the InsumosGeral query source onto an abstract entity built on SqlClientEntity, so
' callers work through a derived class. The constructor fixes QuerySource, and both loaders read
' it to build SELECT text. That text is run through the base LoadFromSql as an ADO text command,
' and LoadByPrimaryKey adds a generated parameter prefix and a base-supplied key predicate. Each
' typed property passes its MyFields member and its column name to the base GetField, then reads
' or writes the result with the base accessor that matches the property type. Column names are
' exposed through an InsumosGeralColumnNames object that is created on first request.
#Region "Imports"
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB
#End Region

Partial Public MustInherit Class _InsumosGeral
	Inherits SqlClientEntity

	''' <summary>
	''' Per-instance holder whose members are passed, one per property, as the first argument to
	''' GetField, so every property accessor below depends on it.
	''' </summary>
	Private fields As New MyFields()
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' Stays Nothing until ColumnNamesCOM first runs and is read only through that method.
	''' </summary>
	Private _columnNames As InsumosGeralColumnNames

	Public Sub New() 
		' Set at construction, so LoadAll and LoadByPrimaryKey can build their FROM clause from it
		' before any load happens.
		Me.QuerySource = "InsumosGeral"
	End Sub

    ''' <summary>
    ''' Adds nothing to the base behaviour and only forwards to SqlClientEntity.AddNew.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub
	
	''' <summary>
	''' Returns whatever LoadFromSql reports for an unfiltered select of every column in
	''' QuerySource.
	''' </summary>
	Public Function LoadAll() As Boolean
	
		' An unfiltered select needs no parameters, so Nothing is passed as the list rather than
		' an empty ListDictionary.
		Dim paramList As ListDictionary = Nothing
		' Produces "SELECT * FROM InsumosGeral", without the square brackets that LoadByPrimaryKey
		' puts around the same name.
		Dim sql As String = "SELECT * FROM " & Me.QuerySource
		
		' adCmdText makes the ADO command treat sql as literal statement text rather than as a
		' table or procedure name.
		Return MyBase.LoadFromSql(sql, paramList, CommandTypeEnum.adCmdText)
		
	End Function

	''' <summary>
	''' Loads the row whose key matches the given code and returns the Boolean that LoadFromSql
	''' gives for the parameterized statement.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(Cod_ins As String) As Boolean

		Dim paramList As New ListDictionary()
		Dim sqlWhere As String = ""

		' Inside this method the parameter Cod_ins hides the property of the same name, so the
		' value added is the caller's argument, not the entity's current Cod_ins.
		paramList.Add(_InsumosGeral.Parameters.Cod_ins, Cod_ins)


		' The text returned for paramList is placed in front of the SELECT, so the parameter part
		' and the query travel as one command string.
		Dim parameters As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)

		Dim sql As String
		' sqlWhere is still empty here, so the string ends with "WHERE ", giving the parameter
		' text followed by "SELECT * FROM [InsumosGeral] WHERE ".
		sql = parameters & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlWhere

		' The key predicate comes from the base class and is fetched only after the prefix and
		' SELECT have been assembled.
		sqlWhere = MyBase.GetWherePrimaryKey()
		' Appending after "WHERE " completes the statement, so this step must stay after the
		' SELECT text is built.
		sql += sqlWhere

		' The same list that produced the parameter prefix is handed to LoadFromSql along with the
		' finished statement.
		Return MyBase.LoadFromSql(sql, paramList, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' The first call creates the InsumosGeralColumnNames object, and later calls return that same
	''' instance for this entity.
	''' </summary>
	Public Function ColumnNamesCOM() As InsumosGeralColumnNames
		If _columnNames Is Nothing Then
			_columnNames = New InsumosGeralColumnNames()
		End If
		Return _columnNames
	End Function
	
	''' <summary>
	''' Maps to InsumosGeral.Cod_ins
	''' </summary>
	Public Overridable Property Cod_ins As String
		Get
			' Every property follows this pattern: the MyFields member and the literal column name
			' go to GetField, and the typed base getter reads the value. The literal repeats the
			' column named in the summary, so a rename must change both.
			Return MyBase.GetString(MyBase.GetField(Me.fields.Cod_ins, "Cod_ins"))
		End Get
		Set
			' Writes go through the same GetField arguments as reads, so the getter and setter of
			' a property address the same column.
			MyBase.SetString(MyBase.GetField(Me.fields.Cod_ins, "Cod_ins"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to InsumosGeral.Descr_ins
	''' </summary>
	Public Overridable Property Descr_ins As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Descr_ins, "Descr_ins"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.Descr_ins, "Descr_ins"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to InsumosGeral.Unid_ins
	''' </summary>
	Public Overridable Property Unid_ins As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Unid_ins, "Unid_ins"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.Unid_ins, "Unid_ins"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to InsumosGeral.Conf_ins
	''' </summary>
	Public Overridable Property Conf_ins As Byte
		Get
			' Byte-typed columns are read with GetByte, so their values lie in the VB Byte range
			' of 0 to 255.
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Conf_ins, "Conf_ins"))
		End Get
		Set
			' Assigning a number outside 0 to 255 fails when the caller converts it to Byte,
			' before SetByte is reached.
			MyBase.SetByte(MyBase.GetField(Me.fields.Conf_ins, "Conf_ins"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to InsumosGeral.QuemCad_ins
	''' </summary>
	Public Overridable Property QuemCad_ins As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.QuemCad_ins, "QuemCad_ins"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.QuemCad_ins, "QuemCad_ins"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to InsumosGeral.AtInat_ins
	''' </summary>
	Public Overridable Property AtInat_ins As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.AtInat_ins, "AtInat_ins"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me.fields.AtInat_ins, "AtInat_ins"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to InsumosGeral.Tvenc_ins
	''' </summary>
	Public Overridable Property Tvenc_ins As String
		Get
			' String columns such as this one use GetString and SetString with no length or format
			' check in this class.
			Return MyBase.GetString(MyBase.GetField(Me.fields.Tvenc_ins, "Tvenc_ins"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.Tvenc_ins, "Tvenc_ins"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to InsumosGeral.Compra_ins
	''' </summary>
	Public Overridable Property Compra_ins As Short
		Get
			' Short-typed columns use GetShort, which limits values to the range -32768 through
			' 32767.
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Compra_ins, "Compra_ins"))
		End Get
		Set
			' A value such as 40000 cannot be assigned here because it overflows Short in the
			' caller's conversion.
			MyBase.SetShort(MyBase.GetField(Me.fields.Compra_ins, "Compra_ins"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to InsumosGeral.Antec_ins
	''' </summary>
	Public Overridable Property Antec_ins As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Antec_ins, "Antec_ins"))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(Me.fields.Antec_ins, "Antec_ins"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to InsumosGeral.Util_ins
	''' </summary>
	Public Overridable Property Util_ins As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Util_ins, "Util_ins"))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(Me.fields.Util_ins, "Util_ins"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to InsumosGeral.Est_ins
	''' </summary>
	Public Overridable Property Est_ins As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Est_ins, "Est_ins"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me.fields.Est_ins, "Est_ins"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to InsumosGeral.TPagto_ins
	''' </summary>
	Public Overridable Property TPagto_ins As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.TPagto_ins, "TPagto_ins"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me.fields.TPagto_ins, "TPagto_ins"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to InsumosGeral.Categ_ins
	''' </summary>
	Public Overridable Property Categ_ins As String
		Get
			' Categ_ins is another string column and follows the same GetField lookup as Cod_ins.
			Return MyBase.GetString(MyBase.GetField(Me.fields.Categ_ins, "Categ_ins"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.Categ_ins, "Categ_ins"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to InsumosGeral.G1G2_ins
	''' </summary>
	Public Overridable Property G1G2_ins As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.G1G2_ins, "G1G2_ins"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me.fields.G1G2_ins, "G1G2_ins"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to InsumosGeral.Cap_ins
	''' </summary>
	Public Overridable Property Cap_ins As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Cap_ins, "Cap_ins"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.Cap_ins, "Cap_ins"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to InsumosGeral.Mao_ins
	''' </summary>
	Public Overridable Property Mao_ins As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Mao_ins, "Mao_ins"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me.fields.Mao_ins, "Mao_ins"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to InsumosGeral.Encargo_ins
	''' </summary>
	Public Overridable Property Encargo_ins As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Encargo_ins, "Encargo_ins"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me.fields.Encargo_ins, "Encargo_ins"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to InsumosGeral.Tcompra_ins
	''' </summary>
	Public Overridable Property Tcompra_ins As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Tcompra_ins, "Tcompra_ins"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.Tcompra_ins, "Tcompra_ins"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to InsumosGeral.NTVenc_ins
	''' </summary>
	Public Overridable Property NTVenc_ins As Short
		Get
			' NTVenc_ins shares the Short accessors, so the same 16-bit range applies.
			Return MyBase.GetShort(MyBase.GetField(Me.fields.NTVenc_ins, "NTVenc_ins"))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(Me.fields.NTVenc_ins, "NTVenc_ins"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to InsumosGeral.Tipo_ins
	''' </summary>
	Public Overridable Property Tipo_ins As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Tipo_ins, "Tipo_ins"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me.fields.Tipo_ins, "Tipo_ins"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to InsumosGeral.NCompra_ins
	''' </summary>
	Public Overridable Property NCompra_ins As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.NCompra_ins, "NCompra_ins"))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(Me.fields.NCompra_ins, "NCompra_ins"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to InsumosGeral.DtVenc_ins
	''' </summary>
	Public Overridable Property DtVenc_ins As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.DtVenc_ins, "DtVenc_ins"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me.fields.DtVenc_ins, "DtVenc_ins"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to InsumosGeral.DataCad_ins
	''' </summary>
	Public Overridable Property DataCad_ins As DateTime
		Get
			' Date columns are read through GetDateTime into a non-nullable DateTime.
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_ins, "DataCad_ins"))
		End Get
		Set
			' Assigning Nothing to this DateTime property passes the default DateTime value to
			' SetDateTime, because VB converts Nothing to a value type's default.
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_ins, "DataCad_ins"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to InsumosGeral.DataAlt_ins
	''' </summary>
	Public Overridable Property DataAlt_ins As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAlt_ins, "DataAlt_ins"))
		End Get
		Set
			' DataAlt_ins has the same DateTime handling as DataCad_ins, and each is set
			' independently.
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAlt_ins, "DataAlt_ins"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to InsumosGeral.UsrAlt_ins
	''' </summary>
	Public Overridable Property UsrAlt_ins As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrAlt_ins, "UsrAlt_ins"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.UsrAlt_ins, "UsrAlt_ins"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to InsumosGeral.Anexos_ins
	''' </summary>
	Public Overridable Property Anexos_ins As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Anexos_ins, "Anexos_ins"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me.fields.Anexos_ins, "Anexos_ins"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to InsumosGeral.CodTipoNet_ins
	''' </summary>
	Public Overridable Property CodTipoNet_ins As Double
		Get
			' Double-typed columns use GetDouble and SetDouble, so stored values follow binary
			' floating-point rules.
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.CodTipoNet_ins, "CodTipoNet_ins"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(Me.fields.CodTipoNet_ins, "CodTipoNet_ins"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to InsumosGeral.CodDeprec_ins
	''' </summary>
	Public Overridable Property CodDeprec_ins As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodDeprec_ins, "CodDeprec_ins"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.CodDeprec_ins, "CodDeprec_ins"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to InsumosGeral.CodGrupo_Ins
	''' </summary>
	Public Overridable Property CodGrupo_Ins As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodGrupo_Ins, "CodGrupo_Ins"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.CodGrupo_Ins, "CodGrupo_Ins"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to InsumosGeral.Patrimonio_Ins
	''' </summary>
	Public Overridable Property Patrimonio_Ins As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Patrimonio_Ins, "Patrimonio_Ins"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me.fields.Patrimonio_Ins, "Patrimonio_Ins"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to InsumosGeral.Preco_ins
	''' </summary>
	Public Overridable Property Preco_ins As Double
		Get
			' Stored as a binary Double, so a decimal amount such as 0.1 is held as the nearest
			' binary fraction rather than exactly.
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.Preco_ins, "Preco_ins"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(Me.fields.Preco_ins, "Preco_ins"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to InsumosGeral.Dtcot_ins
	''' </summary>
	Public Overridable Property Dtcot_ins As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.Dtcot_ins, "Dtcot_ins"))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(Me.fields.Dtcot_ins, "Dtcot_ins"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to InsumosGeral.Moeda_ins
	''' </summary>
	Public Overridable Property Moeda_ins As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Moeda_ins, "Moeda_ins"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.Moeda_ins, "Moeda_ins"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to InsumosGeral.PrecoImProd_ins
	''' </summary>
	Public Overridable Property PrecoImProd_ins As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.PrecoImProd_ins, "PrecoImProd_ins"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(Me.fields.PrecoImProd_ins, "PrecoImProd_ins"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to InsumosGeral.PorServ_Ins
	''' </summary>
	Public Overridable Property PorServ_Ins As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorServ_Ins, "PorServ_Ins"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(Me.fields.PorServ_Ins, "PorServ_Ins"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to InsumosGeral.CapAplic_Ins
	''' </summary>
	Public Overridable Property CapAplic_Ins As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CapAplic_Ins, "CapAplic_Ins"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.CapAplic_Ins, "CapAplic_Ins"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to InsumosGeral.QtdeEstMin_Ins
	''' </summary>
	Public Overridable Property QtdeEstMin_Ins As Double
		Get
			' This class places no relation between QtdeEstMin_Ins and QtdeEstMax_Ins, and each is
			' read and written on its own.
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.QtdeEstMin_Ins, "QtdeEstMin_Ins"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(Me.fields.QtdeEstMin_Ins, "QtdeEstMin_Ins"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to InsumosGeral.QtdeEstMax_Ins
	''' </summary>
	Public Overridable Property QtdeEstMax_Ins As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.QtdeEstMax_Ins, "QtdeEstMax_Ins"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(Me.fields.QtdeEstMax_Ins, "QtdeEstMax_Ins"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to InsumosGeral.CodLocArm_Ins
	''' </summary>
	Public Overridable Property CodLocArm_Ins As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodLocArm_Ins, "CodLocArm_Ins"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.CodLocArm_Ins, "CodLocArm_Ins"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to InsumosGeral.NCM_Ins
	''' </summary>
	Public Overridable Property NCM_Ins As String
		Get
			' NCM_Ins is kept as a string, so any leading zeros in the value are preserved as
			' text.
			Return MyBase.GetString(MyBase.GetField(Me.fields.NCM_Ins, "NCM_Ins"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.NCM_Ins, "NCM_Ins"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to InsumosGeral.IndUtilizacaoBem_ins
	''' </summary>
	Public Overridable Property IndUtilizacaoBem_ins As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.IndUtilizacaoBem_ins, "IndUtilizacaoBem_ins"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me.fields.IndUtilizacaoBem_ins, "IndUtilizacaoBem_ins"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to InsumosGeral.CapEstorno_ins
	''' </summary>
	Public Overridable Property CapEstorno_ins As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CapEstorno_ins, "CapEstorno_ins"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.CapEstorno_ins, "CapEstorno_ins"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to InsumosGeral.ControlaPrecoMeta_Ins
	''' </summary>
	Public Overridable Property ControlaPrecoMeta_Ins As Boolean
		Get
			' Boolean columns use GetBoolean and SetBoolean, and only ControlaPrecoMeta_Ins and
			' ItemManutPat_Ins are typed this way.
			Return MyBase.GetBoolean(MyBase.GetField(Me.fields.ControlaPrecoMeta_Ins, "ControlaPrecoMeta_Ins"))
		End Get
		Set
			MyBase.SetBoolean(MyBase.GetField(Me.fields.ControlaPrecoMeta_Ins, "ControlaPrecoMeta_Ins"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to InsumosGeral.CapacTrabEquip_ins
	''' </summary>
	Public Overridable Property CapacTrabEquip_ins As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CapacTrabEquip_ins, "CapacTrabEquip_ins"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.CapacTrabEquip_ins, "CapacTrabEquip_ins"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to InsumosGeral.CodMarcPat_Ins
	''' </summary>
	Public Overridable Property CodMarcPat_Ins As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodMarcPat_Ins, "CodMarcPat_Ins"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.CodMarcPat_Ins, "CodMarcPat_Ins"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to InsumosGeral.ItemManutPat_Ins
	''' </summary>
	Public Overridable Property ItemManutPat_Ins As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(Me.fields.ItemManutPat_Ins, "ItemManutPat_Ins"))
		End Get
		Set
			MyBase.SetBoolean(MyBase.GetField(Me.fields.ItemManutPat_Ins, "ItemManutPat_Ins"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to InsumosGeral.CodSubGrPat_Ins
	''' </summary>
	Public Overridable Property CodSubGrPat_Ins As Integer
		Get
			' CodSubGrPat_Ins is the only Integer property, so it is read with GetInteger and
			' limited to the 32-bit signed range.
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodSubGrPat_Ins, "CodSubGrPat_Ins"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.CodSubGrPat_Ins, "CodSubGrPat_Ins"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to InsumosGeral.NumApi_ins
	''' </summary>
	Public Overridable Property NumApi_ins As Short
		Get
			' NumApi_ins uses the Short accessors, so a value above 32767 cannot be assigned.
			Return MyBase.GetShort(MyBase.GetField(Me.fields.NumApi_ins, "NumApi_ins"))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(Me.fields.NumApi_ins, "NumApi_ins"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to InsumosGeral.CEST_ins
	''' </summary>
	Public Overridable Property CEST_ins As String
		Get
			' A new column needs a MyFields member and a property shaped like this one, with
			' matching column name literals in the getter and setter.
			Return MyBase.GetString(MyBase.GetField(Me.fields.CEST_ins, "CEST_ins"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.CEST_ins, "CEST_ins"), Value)
		End Set
	End Property
	

End Class
