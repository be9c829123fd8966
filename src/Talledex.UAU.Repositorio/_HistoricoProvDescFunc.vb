' Maps each row of the HistoricoProvDescFunc query source onto typed, overridable properties of an
' abstract entity built on SqlClientEntity. The constructor sets QuerySource, and both load
' methods build their SQL text from it. LoadAll issues an unfiltered SELECT. LoadByPrimaryKey puts
' the output of UAUADODBUtil.CriaDeclaracaoParametros for a single Num_PDFunc parameter ahead of
' its SELECT, then appends the condition returned by GetWherePrimaryKey. Every property passes the
' matching entry of the private fields object, with the literal column name, to MyBase.GetField,
' and converts through the base class's Get or Set helper for that type.
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _HistoricoProvDescFunc
	Inherits SqlClientEntity

	''' <summary>
	''' Each property refers to a member of MyFields with the same name as the column, so adding a
	''' property here also needs a matching member in MyFields.
	''' </summary>
	Private fields As New MyFields()
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' QuerySource is the only state set on construction, and it must be set before any load,
	''' because LoadAll and LoadByPrimaryKey both concatenate it into their SQL. A subclass that
	''' assigns a different source after this redirects both queries.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "HistoricoProvDescFunc"
	End Sub

       ''' <summary>
       ''' Only forwards to the base implementation, and adds no behaviour of its own. Because it is
       ''' declared Overrides, subclasses can still override it again.
       ''' </summary>
       Public Overrides Sub AddNew()
           MyBase.AddNew()
       End Sub

       Public Function LoadAll() As Boolean

           ' The unfiltered query binds no values, so Nothing is passed through to LoadFromSql in
           ' place of a dictionary.
           Dim parameters As ListDictionary = Nothing

           ' With the default source, the command text is SELECT * FROM HistoricoProvDescFunc,
           ' without the square brackets that LoadByPrimaryKey puts around the name. The Boolean
           ' returned is whatever LoadFromSql reports.
           Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

       End Function

	''' <summary>
	''' Looks up a single row by its Int64 key. The key travels as a bound parameter in the
	''' dictionary and is never spliced into the SQL text.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_PDFunc As Int64) As Boolean

   		Dim parameters As ListDictionary = New ListDictionary()
   		Dim strWhereClause As String = ""
		' The key value is stored under the Parameters.Num_PDFunc entry. This same dictionary
		' feeds both the declaration text built next and the final LoadFromSql call.
		parameters.Add(_HistoricoProvDescFunc.Parameters.Num_PDFunc, Num_PDFunc)
           ' The declaration text starts the command, so everything appended afterwards follows it
           ' in one command string.
           strWhereClause = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

           ' The source name is wrapped in square brackets here. With the default source, the
           ' string so far ends in SELECT * FROM [HistoricoProvDescFunc] WHERE, and the key
           ' condition follows.
           strWhereClause += "SELECT * FROM [" + Me.QuerySource + "] WHERE "
		' The condition comes from GetWherePrimaryKey. Any change to how the parameter is keyed on
		' the line above has to stay consistent with what that condition refers to.
		strWhereClause += GetWherePrimaryKey()

           ' The command is sent as plain text, carrying the declaration, the query and the bound
           ' key value together.
           Return MyBase.LoadFromSql(strWhereClause + "", parameters, CommandTypeEnum.adCmdText)
       End Function

#Region "ColumnNames"
       ''' <summary>
       ''' Creates the column-name object on the first call and returns that same instance on every
       ''' later call.
       ''' </summary>
       Public Function ColumnNamesCOM() As HistoricoProvDescFuncColumnNames
           If _ColumnNames Is Nothing Then
               _ColumnNames = New HistoricoProvDescFuncColumnNames()
           End If
           Return _ColumnNames
       End Function
       ''' <summary>
       ''' Stays Nothing until ColumnNamesCOM is first called.
       ''' </summary>
       Private _ColumnNames As HistoricoProvDescFuncColumnNames
#End Region

#Region "Properties"
	''' <summary>
	''' The key column that LoadByPrimaryKey filters on. Each property names its column twice, once
	''' as a fields member and once as a string, so renaming a column means changing both, or the
	''' two would no longer agree.
	''' </summary>
	Public Overridable Property Num_PDFunc() As Int64
		Get
			Return MyBase.GetLong(MyBase.GetField(fields.Num_PDFunc, "Num_PDFunc"))
		End Get
		Set(ByVal Value As Int64)
			MyBase.SetLong(MyBase.GetField(fields.Num_PDFunc, "Num_PDFunc"), Value)
		End Set
	End Property

	''' <summary>
	''' Read and written as Int16. A wider value assigned here must fit between -32768 and 32767, or
	''' converting it to Int16 raises an overflow.
	''' </summary>
	Public Overridable Property CodProvDesc_PDFunc() As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.CodProvDesc_PDFunc, "CodProvDesc_PDFunc"))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.CodProvDesc_PDFunc, "CodProvDesc_PDFunc"), Value)
		End Set
	End Property

	''' <summary>
	''' Int32 column, read through GetInteger and written through SetInteger.
	''' </summary>
	Public Overridable Property NumCapRH_PDFunc() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumCapRH_PDFunc, "NumCapRH_PDFunc"))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.NumCapRH_PDFunc, "NumCapRH_PDFunc"), Value)
		End Set
	End Property

	Public Overridable Property CodEmp_PDFunc() As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.CodEmp_PDFunc, "CodEmp_PDFunc"))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.CodEmp_PDFunc, "CodEmp_PDFunc"), Value)
		End Set
	End Property

	''' <summary>
	''' String columns such as this one go through GetString and SetString. No length or content
	''' check is made in this class before the value reaches the base.
	''' </summary>
	Public Overridable Property Descricao_PDFunc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Descricao_PDFunc, "Descricao_PDFunc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Descricao_PDFunc, "Descricao_PDFunc"), Value)
		End Set
	End Property

	Public Overridable Property Tipo_PDFunc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Tipo_PDFunc, "Tipo_PDFunc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Tipo_PDFunc, "Tipo_PDFunc"), Value)
		End Set
	End Property

	''' <summary>
	''' Byte columns accept only 0 to 255. Assigning 256, for example, fails when the value is
	''' converted to Byte, before SetByte is reached.
	''' </summary>
	Public Overridable Property TipoCalculo_PDFunc() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.TipoCalculo_PDFunc, "TipoCalculo_PDFunc"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.TipoCalculo_PDFunc, "TipoCalculo_PDFunc"), Value)
		End Set
	End Property

	''' <summary>
	''' Held as a String rather than a number. A caller that needs arithmetic on it must convert the
	''' text itself.
	''' </summary>
	Public Overridable Property QtdeValor_PDFunc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.QtdeValor_PDFunc, "QtdeValor_PDFunc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.QtdeValor_PDFunc, "QtdeValor_PDFunc"), Value)
		End Set
	End Property

	''' <summary>
	''' Double column, read through GetDouble and written through SetDouble.
	''' </summary>
	Public Overridable Property Porcentual_PDFunc() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Porcentual_PDFunc, "Porcentual_PDFunc"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Porcentual_PDFunc, "Porcentual_PDFunc"), Value)
		End Set
	End Property

	Public Overridable Property BaseCalculo_PDFunc() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.BaseCalculo_PDFunc, "BaseCalculo_PDFunc"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.BaseCalculo_PDFunc, "BaseCalculo_PDFunc"), Value)
		End Set
	End Property

	Public Overridable Property HoraExtraDSR_PDFunc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.HoraExtraDSR_PDFunc, "HoraExtraDSR_PDFunc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.HoraExtraDSR_PDFunc, "HoraExtraDSR_PDFunc"), Value)
		End Set
	End Property

	Public Overridable Property PorcDSR_PDFunc() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PorcDSR_PDFunc, "PorcDSR_PDFunc"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.PorcDSR_PDFunc, "PorcDSR_PDFunc"), Value)
		End Set
	End Property

	''' <summary>
	''' Byte column, following the same GetField then GetByte or SetByte path as the other Byte
	''' properties.
	''' </summary>
	Public Overridable Property RAIS_PDFunc() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.RAIS_PDFunc, "RAIS_PDFunc"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.RAIS_PDFunc, "RAIS_PDFunc"), Value)
		End Set
	End Property

	Public Overridable Property CategDirf_PDFunc() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.CategDirf_PDFunc, "CategDirf_PDFunc"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.CategDirf_PDFunc, "CategDirf_PDFunc"), Value)
		End Set
	End Property

	Public Overridable Property Rescisao_PDFunc() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Rescisao_PDFunc, "Rescisao_PDFunc"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Rescisao_PDFunc, "Rescisao_PDFunc"), Value)
		End Set
	End Property

	Public Overridable Property Irrf_PDFunc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Irrf_PDFunc, "Irrf_PDFunc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Irrf_PDFunc, "Irrf_PDFunc"), Value)
		End Set
	End Property

	Public Overridable Property Inss_PDFunc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Inss_PDFunc, "Inss_PDFunc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Inss_PDFunc, "Inss_PDFunc"), Value)
		End Set
	End Property

	Public Overridable Property Fgts_PDFunc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Fgts_PDFunc, "Fgts_PDFunc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Fgts_PDFunc, "Fgts_PDFunc"), Value)
		End Set
	End Property

	Public Overridable Property DecTerceiro_PDFunc() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.DecTerceiro_PDFunc, "DecTerceiro_PDFunc"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.DecTerceiro_PDFunc, "DecTerceiro_PDFunc"), Value)
		End Set
	End Property

	Public Overridable Property Ferias_PDFunc() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Ferias_PDFunc, "Ferias_PDFunc"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Ferias_PDFunc, "Ferias_PDFunc"), Value)
		End Set
	End Property

	Public Overridable Property PensaoAl_PDFunc() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.PensaoAl_PDFunc, "PensaoAl_PDFunc"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.PensaoAl_PDFunc, "PensaoAl_PDFunc"), Value)
		End Set
	End Property

	Public Overridable Property ContSindical_PDFunc() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.ContSindical_PDFunc, "ContSindical_PDFunc"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.ContSindical_PDFunc, "ContSindical_PDFunc"), Value)
		End Set
	End Property

	Public Overridable Property BaseAdtoQuinz_PDFunc() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.BaseAdtoQuinz_PDFunc, "BaseAdtoQuinz_PDFunc"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.BaseAdtoQuinz_PDFunc, "BaseAdtoQuinz_PDFunc"), Value)
		End Set
	End Property

	Public Overridable Property AtInat_PDFunc() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.AtInat_PDFunc, "AtInat_PDFunc"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.AtInat_PDFunc, "AtInat_PDFunc"), Value)
		End Set
	End Property

	Public Overridable Property VerbaIrrf_PDFunc() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.VerbaIrrf_PDFunc, "VerbaIrrf_PDFunc"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.VerbaIrrf_PDFunc, "VerbaIrrf_PDFunc"), Value)
		End Set
	End Property

	Public Overridable Property VerbaDec_PDFunc() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.VerbaDec_PDFunc, "VerbaDec_PDFunc"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.VerbaDec_PDFunc, "VerbaDec_PDFunc"), Value)
		End Set
	End Property

	Public Overridable Property VerbaInss_PDFunc() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.VerbaInss_PDFunc, "VerbaInss_PDFunc"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.VerbaInss_PDFunc, "VerbaInss_PDFunc"), Value)
		End Set
	End Property

	Public Overridable Property Fixo_PDFunc() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Fixo_PDFunc, "Fixo_PDFunc"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Fixo_PDFunc, "Fixo_PDFunc"), Value)
		End Set
	End Property

	''' <summary>
	''' Double column, so it shares Double's binary precision. A value such as 0.1 is stored as the
	''' nearest binary fraction, not exactly.
	''' </summary>
	Public Overridable Property ValorLimite_PDFunc() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorLimite_PDFunc, "ValorLimite_PDFunc"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorLimite_PDFunc, "ValorLimite_PDFunc"), Value)
		End Set
	End Property

	Public Overridable Property ValorExterno_PDFunc() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorExterno_PDFunc, "ValorExterno_PDFunc"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorExterno_PDFunc, "ValorExterno_PDFunc"), Value)
		End Set
	End Property

	Public Overridable Property Instituto_PDFunc() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Instituto_PDFunc, "Instituto_PDFunc"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Instituto_PDFunc, "Instituto_PDFunc"), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_PDFunc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_PDFunc, "UsrCad_PDFunc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_PDFunc, "UsrCad_PDFunc"), Value)
		End Set
	End Property

	''' <summary>
	''' DateTime column, read through GetDateTime and written through SetDateTime.
	''' </summary>
	Public Overridable Property DataCad_PDFunc() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_PDFunc, "DataCad_PDFunc"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_PDFunc, "DataCad_PDFunc"), Value)
		End Set
	End Property

	Public Overridable Property CodEntidade_PDFunc() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.CodEntidade_PDFunc, "CodEntidade_PDFunc"))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.CodEntidade_PDFunc, "CodEntidade_PDFunc"), Value)
		End Set
	End Property

	Public Overridable Property Cap_PDFunc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Cap_PDFunc, "Cap_PDFunc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Cap_PDFunc, "Cap_PDFunc"), Value)
		End Set
	End Property

	Public Overridable Property UsrAlt_PDFunc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_PDFunc, "UsrAlt_PDFunc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrAlt_PDFunc, "UsrAlt_PDFunc"), Value)
		End Set
	End Property

	''' <summary>
	''' DateTime column, using the same GetDateTime and SetDateTime pair as DataCad_PDFunc.
	''' </summary>
	Public Overridable Property DataAlt_PDFunc() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_PDFunc, "DataAlt_PDFunc"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_PDFunc, "DataAlt_PDFunc"), Value)
		End Set
	End Property

	''' <summary>
	''' Boolean column, read through GetBoolean and written through SetBoolean.
	''' </summary>
	Public Overridable Property Retencao_PDFunc() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.Retencao_PDFunc, "Retencao_PDFunc"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.Retencao_PDFunc, "Retencao_PDFunc"), Value)
		End Set
	End Property

	Public Overridable Property CodTv_PDFunc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodTv_PDFunc, "CodTv_PDFunc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodTv_PDFunc, "CodTv_PDFunc"), Value)
		End Set
	End Property

	Public Overridable Property CodPesFav_PDFunc() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.CodPesFav_PDFunc, "CodPesFav_PDFunc"))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.CodPesFav_PDFunc, "CodPesFav_PDFunc"), Value)
		End Set
	End Property

	Public Overridable Property ChequeNominal_PDFunc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ChequeNominal_PDFunc, "ChequeNominal_PDFunc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.ChequeNominal_PDFunc, "ChequeNominal_PDFunc"), Value)
		End Set
	End Property

	''' <summary>
	''' Boolean column that uses the same GetBoolean and SetBoolean helpers as Retencao_PDFunc.
	''' </summary>
	Public Overridable Property DiasTrab_PDFunc() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.DiasTrab_PDFunc, "DiasTrab_PDFunc"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.DiasTrab_PDFunc, "DiasTrab_PDFunc"), Value)
		End Set
	End Property

	''' <summary>
	''' The last mapped column. A new column would be added after it, with its own property and a
	''' matching MyFields member.
	''' </summary>
	Public Overridable Property CodEventoRes_PDFunc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodEventoRes_PDFunc, "CodEventoRes_PDFunc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodEventoRes_PDFunc, "CodEventoRes_PDFunc"), Value)
		End Set
	End Property
#End Region
End Class
