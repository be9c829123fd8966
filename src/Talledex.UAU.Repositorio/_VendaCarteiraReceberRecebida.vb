Imports System
Imports System.Data
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _VendaCarteiraReceberRecebida
    Inherits SqlClientEntity

#Region "Properties"
#Region "Columns"
		''' <summary>
		''' Maps to DB table VendaCarteiraReceberRecebida's field Id_vcr of type System.Int32
		''' </summary>
		Public Overridable Property Id_vcr() As System.Int32
			Get
				' Every property follows this pattern. GetField is given the entry from fields and
				' the column name as a string, so that string must match the column exactly. The
				' typed Get and Set calls must also match the property type; Int32 uses GetInteger
				' and SetInteger.
				Return MyBase.GetInteger(MyBase.GetField(fields.Id_vcr, "Id_vcr"))
			End Get
			Set(ByVal value As System.Int32)
				' Id_vcr is the column that LoadByPrimaryKey looks up.
				MyBase.SetInteger(MyBase.GetField(fields.Id_vcr, "Id_vcr"), value)
			End Set
		End Property
		''' <summary>
		''' Maps to DB table VendaCarteiraReceberRecebida's field Idvc_vcr of type System.Int32
		''' </summary>
		Public Overridable Property Idvc_vcr() As System.Int32
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.Idvc_vcr, "Idvc_vcr"))
			End Get
			Set(ByVal value As System.Int32)
				MyBase.SetInteger(MyBase.GetField(fields.Idvc_vcr, "Idvc_vcr"), value)
			End Set
		End Property
		''' <summary>
		''' Maps to DB table VendaCarteiraReceberRecebida's field Excluida_vcr of type System.Boolean
		''' </summary>
		Public Overridable Property Excluida_vcr() As System.Boolean
			Get
				' Neither load method filters on this flag, so callers that must skip such rows
				' have to check it themselves.
				Return MyBase.GetBoolean(MyBase.GetField(fields.Excluida_vcr, "Excluida_vcr"))
			End Get
			Set(ByVal value As System.Boolean)
				MyBase.SetBoolean(MyBase.GetField(fields.Excluida_vcr, "Excluida_vcr"), value)
			End Set
		End Property
		''' <summary>
		''' Maps to DB table VendaCarteiraReceberRecebida's field Empresa_vcr of type System.Int16
		''' </summary>
		Public Overridable Property Empresa_vcr() As System.Int16
			Get
				' Int16 holds only -32768 to 32767, so a larger value cannot be assigned to this
				' property.
				Return MyBase.GetShort(MyBase.GetField(fields.Empresa_vcr, "Empresa_vcr"))
			End Get
			Set(ByVal value As System.Int16)
				MyBase.SetShort(MyBase.GetField(fields.Empresa_vcr, "Empresa_vcr"), value)
			End Set
		End Property
		''' <summary>
		''' Maps to DB table VendaCarteiraReceberRecebida's field Obra_vcr of type System.String
		''' </summary>
		Public Overridable Property Obra_vcr() As System.String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Obra_vcr, "Obra_vcr"))
			End Get
			Set(ByVal value As System.String)
				MyBase.SetString(MyBase.GetField(fields.Obra_vcr, "Obra_vcr"), value)
			End Set
		End Property
		''' <summary>
		''' Maps to DB table VendaCarteiraReceberRecebida's field NumVend_vcr of type System.Int32
		''' </summary>
		Public Overridable Property NumVend_vcr() As System.Int32
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.NumVend_vcr, "NumVend_vcr"))
			End Get
			Set(ByVal value As System.Int32)
				MyBase.SetInteger(MyBase.GetField(fields.NumVend_vcr, "NumVend_vcr"), value)
			End Set
		End Property
		''' <summary>
		''' Maps to DB table VendaCarteiraReceberRecebida's field Tipo_vcr of type System.String
		''' </summary>
		Public Overridable Property Tipo_vcr() As System.String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Tipo_vcr, "Tipo_vcr"))
			End Get
			Set(ByVal value As System.String)
				MyBase.SetString(MyBase.GetField(fields.Tipo_vcr, "Tipo_vcr"), value)
			End Set
		End Property
		''' <summary>
		''' Maps to DB table VendaCarteiraReceberRecebida's field NumParc_vcr of type System.Int32
		''' </summary>
		Public Overridable Property NumParc_vcr() As System.Int32
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.NumParc_vcr, "NumParc_vcr"))
			End Get
			Set(ByVal value As System.Int32)
				MyBase.SetInteger(MyBase.GetField(fields.NumParc_vcr, "NumParc_vcr"), value)
			End Set
		End Property
		''' <summary>
		''' Maps to DB table VendaCarteiraReceberRecebida's field NumParcGer_vcr of type System.Int32
		''' </summary>
		Public Overridable Property NumParcGer_vcr() As System.Int32
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.NumParcGer_vcr, "NumParcGer_vcr"))
			End Get
			Set(ByVal value As System.Int32)
				MyBase.SetInteger(MyBase.GetField(fields.NumParcGer_vcr, "NumParcGer_vcr"), value)
			End Set
		End Property
		''' <summary>
		''' Maps to DB table VendaCarteiraReceberRecebida's field DataContabil_vcr of type System.DateTime
		''' </summary>
		Public Overridable Property DataContabil_vcr() As System.DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.DataContabil_vcr, "DataContabil_vcr"))
			End Get
			Set(ByVal value As System.DateTime)
				MyBase.SetDateTime(MyBase.GetField(fields.DataContabil_vcr, "DataContabil_vcr"), value)
			End Set
		End Property
		''' <summary>
		''' Maps to DB table VendaCarteiraReceberRecebida's field DataEstorno_vcr of type System.DateTime
		''' </summary>
		Public Overridable Property DataEstorno_vcr() As System.DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.DataEstorno_vcr, "DataEstorno_vcr"))
			End Get
			Set(ByVal value As System.DateTime)
				MyBase.SetDateTime(MyBase.GetField(fields.DataEstorno_vcr, "DataEstorno_vcr"), value)
			End Set
		End Property
		''' <summary>
		''' Maps to DB table VendaCarteiraReceberRecebida's field Cap_vcr of type System.String
		''' </summary>
		Public Overridable Property Cap_vcr() As System.String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Cap_vcr, "Cap_vcr"))
			End Get
			Set(ByVal value As System.String)
				MyBase.SetString(MyBase.GetField(fields.Cap_vcr, "Cap_vcr"), value)
			End Set
		End Property
		''' <summary>
		''' Maps to DB table VendaCarteiraReceberRecebida's field PadraoCobrancaOriginal_vcr of type System.Int32
		''' </summary>
		Public Overridable Property PadraoCobrancaOriginal_vcr() As System.Int32
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.PadraoCobrancaOriginal_vcr, "PadraoCobrancaOriginal_vcr"))
			End Get
			Set(ByVal value As System.Int32)
				MyBase.SetInteger(MyBase.GetField(fields.PadraoCobrancaOriginal_vcr, "PadraoCobrancaOriginal_vcr"), value)
			End Set
		End Property
		''' <summary>
		''' Maps to DB table VendaCarteiraReceberRecebida's field UsrCad_vcr of type System.String
		''' </summary>
		Public Overridable Property UsrCad_vcr() As System.String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.UsrCad_vcr, "UsrCad_vcr"))
			End Get
			Set(ByVal value As System.String)
				MyBase.SetString(MyBase.GetField(fields.UsrCad_vcr, "UsrCad_vcr"), value)
			End Set
		End Property
		''' <summary>
		''' Maps to DB table VendaCarteiraReceberRecebida's field DataCad_vcr of type System.DateTime
		''' </summary>
		Public Overridable Property DataCad_vcr() As System.DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_vcr, "DataCad_vcr"))
			End Get
			Set(ByVal value As System.DateTime)
				MyBase.SetDateTime(MyBase.GetField(fields.DataCad_vcr, "DataCad_vcr"), value)
			End Set
		End Property
		''' <summary>
		''' Maps to DB table VendaCarteiraReceberRecebida's field UsrExclusao_vcr of type System.String
		''' </summary>
		Public Overridable Property UsrExclusao_vcr() As System.String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.UsrExclusao_vcr, "UsrExclusao_vcr"))
			End Get
			Set(ByVal value As System.String)
				MyBase.SetString(MyBase.GetField(fields.UsrExclusao_vcr, "UsrExclusao_vcr"), value)
			End Set
		End Property
		''' <summary>
		''' Maps to DB table VendaCarteiraReceberRecebida's field TipoExclusao_vcr of type System.Byte
		''' </summary>
		Public Overridable Property TipoExclusao_vcr() As System.Byte
			Get
				' Byte holds only 0 to 255.
				Return MyBase.GetByte(MyBase.GetField(fields.TipoExclusao_vcr, "TipoExclusao_vcr"))
			End Get
			Set(ByVal value As System.Byte)
				MyBase.SetByte(MyBase.GetField(fields.TipoExclusao_vcr, "TipoExclusao_vcr"), value)
			End Set
		End Property
		''' <summary>
		''' Maps to DB table VendaCarteiraReceberRecebida's field Valor_vcr of type System.Double
		''' </summary>
		Public Overridable Property Valor_vcr() As System.Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.Valor_vcr, "Valor_vcr"))
			End Get
			Set(ByVal value As System.Double)
				MyBase.SetDouble(MyBase.GetField(fields.Valor_vcr, "Valor_vcr"), value)
			End Set
		End Property
		''' <summary>
		''' Maps to DB table VendaCarteiraReceberRecebida's field ValorPrincipalPrice_vcr of type System.Double
		''' </summary>
		Public Overridable Property ValorPrincipalPrice_vcr() As System.Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValorPrincipalPrice_vcr, "ValorPrincipalPrice_vcr"))
			End Get
			Set(ByVal value As System.Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValorPrincipalPrice_vcr, "ValorPrincipalPrice_vcr"), value)
			End Set
		End Property
		''' <summary>
		''' Maps to DB table VendaCarteiraReceberRecebida's field CapJuros_vcr of type System.String
		''' </summary>
		Public Overridable Property CapJuros_vcr() As System.String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.CapJuros_vcr, "CapJuros_vcr"))
			End Get
			Set(ByVal value As System.String)
				MyBase.SetString(MyBase.GetField(fields.CapJuros_vcr, "CapJuros_vcr"), value)
			End Set
		End Property
		''' <summary>
		''' Maps to DB table VendaCarteiraReceberRecebida's field VlJurosParc_vcr of type System.Double
		''' </summary>
		Public Overridable Property VlJurosParc_vcr() As System.Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.VlJurosParc_vcr, "VlJurosParc_vcr"))
			End Get
			Set(ByVal value As System.Double)
				MyBase.SetDouble(MyBase.GetField(fields.VlJurosParc_vcr, "VlJurosParc_vcr"), value)
			End Set
		End Property
		''' <summary>
		''' Maps to DB table VendaCarteiraReceberRecebida's field ValorJurosPrice_vcr of type System.Double
		''' </summary>
		Public Overridable Property ValorJurosPrice_vcr() As System.Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValorJurosPrice_vcr, "ValorJurosPrice_vcr"))
			End Get
			Set(ByVal value As System.Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValorJurosPrice_vcr, "ValorJurosPrice_vcr"), value)
			End Set
		End Property
		''' <summary>
		''' Maps to DB table VendaCarteiraReceberRecebida's field VlJurosParcEmb_vcr of type System.Double
		''' </summary>
		Public Overridable Property VlJurosParcEmb_vcr() As System.Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.VlJurosParcEmb_vcr, "VlJurosParcEmb_vcr"))
			End Get
			Set(ByVal value As System.Double)
				MyBase.SetDouble(MyBase.GetField(fields.VlJurosParcEmb_vcr, "VlJurosParcEmb_vcr"), value)
			End Set
		End Property
		''' <summary>
		''' Maps to DB table VendaCarteiraReceberRecebida's field CapCorrecao_vcr of type System.String
		''' </summary>
		Public Overridable Property CapCorrecao_vcr() As System.String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.CapCorrecao_vcr, "CapCorrecao_vcr"))
			End Get
			Set(ByVal value As System.String)
				MyBase.SetString(MyBase.GetField(fields.CapCorrecao_vcr, "CapCorrecao_vcr"), value)
			End Set
		End Property
		''' <summary>
		''' Maps to DB table VendaCarteiraReceberRecebida's field VlCorrecao_vcr of type System.Double
		''' </summary>
		Public Overridable Property VlCorrecao_vcr() As System.Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.VlCorrecao_vcr, "VlCorrecao_vcr"))
			End Get
			Set(ByVal value As System.Double)
				MyBase.SetDouble(MyBase.GetField(fields.VlCorrecao_vcr, "VlCorrecao_vcr"), value)
			End Set
		End Property
		''' <summary>
		''' Maps to DB table VendaCarteiraReceberRecebida's field VlCorrecaoEmb_vcr of type System.Double
		''' </summary>
		Public Overridable Property VlCorrecaoEmb_vcr() As System.Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.VlCorrecaoEmb_vcr, "VlCorrecaoEmb_vcr"))
			End Get
			Set(ByVal value As System.Double)
				MyBase.SetDouble(MyBase.GetField(fields.VlCorrecaoEmb_vcr, "VlCorrecaoEmb_vcr"), value)
			End Set
		End Property
		''' <summary>
		''' Maps to DB table VendaCarteiraReceberRecebida's field CapMulta_vcr of type System.String
		''' </summary>
		Public Overridable Property CapMulta_vcr() As System.String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.CapMulta_vcr, "CapMulta_vcr"))
			End Get
			Set(ByVal value As System.String)
				MyBase.SetString(MyBase.GetField(fields.CapMulta_vcr, "CapMulta_vcr"), value)
			End Set
		End Property
		''' <summary>
		''' Maps to DB table VendaCarteiraReceberRecebida's field VlMulta_vcr of type System.Double
		''' </summary>
		Public Overridable Property VlMulta_vcr() As System.Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.VlMulta_vcr, "VlMulta_vcr"))
			End Get
			Set(ByVal value As System.Double)
				MyBase.SetDouble(MyBase.GetField(fields.VlMulta_vcr, "VlMulta_vcr"), value)
			End Set
		End Property
		''' <summary>
		''' Maps to DB table VendaCarteiraReceberRecebida's field CapJurosAtr_vcr of type System.String
		''' </summary>
		Public Overridable Property CapJurosAtr_vcr() As System.String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.CapJurosAtr_vcr, "CapJurosAtr_vcr"))
			End Get
			Set(ByVal value As System.String)
				MyBase.SetString(MyBase.GetField(fields.CapJurosAtr_vcr, "CapJurosAtr_vcr"), value)
			End Set
		End Property
		''' <summary>
		''' Maps to DB table VendaCarteiraReceberRecebida's field VlJuros_vcr of type System.Double
		''' </summary>
		Public Overridable Property VlJuros_vcr() As System.Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.VlJuros_vcr, "VlJuros_vcr"))
			End Get
			Set(ByVal value As System.Double)
				MyBase.SetDouble(MyBase.GetField(fields.VlJuros_vcr, "VlJuros_vcr"), value)
			End Set
		End Property
		''' <summary>
		''' Maps to DB table VendaCarteiraReceberRecebida's field CapCorrecaoAtr_vcr of type System.String
		''' </summary>
		Public Overridable Property CapCorrecaoAtr_vcr() As System.String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.CapCorrecaoAtr_vcr, "CapCorrecaoAtr_vcr"))
			End Get
			Set(ByVal value As System.String)
				MyBase.SetString(MyBase.GetField(fields.CapCorrecaoAtr_vcr, "CapCorrecaoAtr_vcr"), value)
			End Set
		End Property
		''' <summary>
		''' Maps to DB table VendaCarteiraReceberRecebida's field VlCorrecaoAtr_vcr of type System.Double
		''' </summary>
		Public Overridable Property VlCorrecaoAtr_vcr() As System.Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.VlCorrecaoAtr_vcr, "VlCorrecaoAtr_vcr"))
			End Get
			Set(ByVal value As System.Double)
				MyBase.SetDouble(MyBase.GetField(fields.VlCorrecaoAtr_vcr, "VlCorrecaoAtr_vcr"), value)
			End Set
		End Property
		''' <summary>
		''' Maps to DB table VendaCarteiraReceberRecebida's field CapDescontoAntec_vcr of type System.String
		''' </summary>
		Public Overridable Property CapDescontoAntec_vcr() As System.String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.CapDescontoAntec_vcr, "CapDescontoAntec_vcr"))
			End Get
			Set(ByVal value As System.String)
				MyBase.SetString(MyBase.GetField(fields.CapDescontoAntec_vcr, "CapDescontoAntec_vcr"), value)
			End Set
		End Property
		''' <summary>
		''' Maps to DB table VendaCarteiraReceberRecebida's field VlrDescAdiant_vcr of type System.Double
		''' </summary>
		Public Overridable Property VlrDescAdiant_vcr() As System.Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.VlrDescAdiant_vcr, "VlrDescAdiant_vcr"))
			End Get
			Set(ByVal value As System.Double)
				MyBase.SetDouble(MyBase.GetField(fields.VlrDescAdiant_vcr, "VlrDescAdiant_vcr"), value)
			End Set
		End Property
		''' <summary>
		''' Maps to DB table VendaCarteiraReceberRecebida's field CapTaxaBol_vcr of type System.String
		''' </summary>
		Public Overridable Property CapTaxaBol_vcr() As System.String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.CapTaxaBol_vcr, "CapTaxaBol_vcr"))
			End Get
			Set(ByVal value As System.String)
				MyBase.SetString(MyBase.GetField(fields.CapTaxaBol_vcr, "CapTaxaBol_vcr"), value)
			End Set
		End Property
		''' <summary>
		''' Maps to DB table VendaCarteiraReceberRecebida's field VlTaxaBol_vcr of type System.Double
		''' </summary>
		Public Overridable Property VlTaxaBol_vcr() As System.Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.VlTaxaBol_vcr, "VlTaxaBol_vcr"))
			End Get
			Set(ByVal value As System.Double)
				MyBase.SetDouble(MyBase.GetField(fields.VlTaxaBol_vcr, "VlTaxaBol_vcr"), value)
			End Set
		End Property
		''' <summary>
		''' Maps to DB table VendaCarteiraReceberRecebida's field CapDescontoCusta_vcr of type System.String
		''' </summary>
		Public Overridable Property CapDescontoCusta_vcr() As System.String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.CapDescontoCusta_vcr, "CapDescontoCusta_vcr"))
			End Get
			Set(ByVal value As System.String)
				MyBase.SetString(MyBase.GetField(fields.CapDescontoCusta_vcr, "CapDescontoCusta_vcr"), value)
			End Set
		End Property
		''' <summary>
		''' Maps to DB table VendaCarteiraReceberRecebida's field ValDescontoCusta_vcr of type System.Double
		''' </summary>
		Public Overridable Property ValDescontoCusta_vcr() As System.Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValDescontoCusta_vcr, "ValDescontoCusta_vcr"))
			End Get
			Set(ByVal value As System.Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValDescontoCusta_vcr, "ValDescontoCusta_vcr"), value)
			End Set
		End Property
		''' <summary>
		''' Maps to DB table VendaCarteiraReceberRecebida's field ValDescontoImposto_vcr of type System.Double
		''' </summary>
		Public Overridable Property ValDescontoImposto_vcr() As System.Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValDescontoImposto_vcr, "ValDescontoImposto_vcr"))
			End Get
			Set(ByVal value As System.Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValDescontoImposto_vcr, "ValDescontoImposto_vcr"), value)
			End Set
		End Property
		''' <summary>
		''' Maps to DB table VendaCarteiraReceberRecebida's field CapRepasse_vcr of type System.String
		''' </summary>
		Public Overridable Property CapRepasse_vcr() As System.String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.CapRepasse_vcr, "CapRepasse_vcr"))
			End Get
			Set(ByVal value As System.String)
				MyBase.SetString(MyBase.GetField(fields.CapRepasse_vcr, "CapRepasse_vcr"), value)
			End Set
		End Property
		''' <summary>
		''' Maps to DB table VendaCarteiraReceberRecebida's field CapAcrescimo_vcr of type System.String
		''' </summary>
		Public Overridable Property CapAcrescimo_vcr() As System.String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.CapAcrescimo_vcr, "CapAcrescimo_vcr"))
			End Get
			Set(ByVal value As System.String)
				MyBase.SetString(MyBase.GetField(fields.CapAcrescimo_vcr, "CapAcrescimo_vcr"), value)
			End Set
		End Property
		''' <summary>
		''' Maps to DB table VendaCarteiraReceberRecebida's field CapDesconto_vcr of type System.String
		''' </summary>
		Public Overridable Property CapDesconto_vcr() As System.String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.CapDesconto_vcr, "CapDesconto_vcr"))
			End Get
			Set(ByVal value As System.String)
				MyBase.SetString(MyBase.GetField(fields.CapDesconto_vcr, "CapDesconto_vcr"), value)
			End Set
		End Property
		''' <summary>
		''' Maps to DB table VendaCarteiraReceberRecebida's field CapDescontoCondicional_vcr of type System.String
		''' </summary>
		Public Overridable Property CapDescontoCondicional_vcr() As System.String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.CapDescontoCondicional_vcr, "CapDescontoCondicional_vcr"))
			End Get
			Set(ByVal value As System.String)
				MyBase.SetString(MyBase.GetField(fields.CapDescontoCondicional_vcr, "CapDescontoCondicional_vcr"), value)
			End Set
		End Property
#End Region	
#End Region	

#Region "Data Properties"
	''' <summary>
	''' Each entity gets its own MyFields instance. Every property getter and setter passes a member
	''' of it to GetField.
	''' </summary>
	Private fields As New MyFields
	Private _whereClause As WhereClause = Nothing

	Private _aggregateClause As AggregateClause = Nothing

	Private _joins As JoinsProxy = Nothing

#End Region	

#Region "Table Column Names Collection Property"

	Private _columnNames As VendaCarteiraReceberRecebidaColumnNames
	''' <summary>
	''' The names object is created on the first call, and the same instance is returned on every
	''' later call.
	''' </summary>
	Public Function ColumnNamesCOM() As _VendaCarteiraReceberRecebida.VendaCarteiraReceberRecebidaColumnNames
		If _columnNames Is Nothing Then
			_columnNames = New VendaCarteiraReceberRecebidaColumnNames
		End If

  		Return _columnNames
	End Function

#End Region	

#Region "Constructors"
    ''' <summary>
    ''' The class is MustInherit, so this constructor runs only as part of building a subclass
    ''' instance.
    ''' </summary>
    Public Sub New()
        ' QuerySource names the table that both LoadAll and LoadByPrimaryKey read from. Changing
        ' it after construction changes the FROM target of both methods.
        Me.QuerySource = "VendaCarteiraReceberRecebida"
    End Sub
#End Region	

#Region "Methods"

	''' <summary>
	''' This adds nothing to the base behaviour. It stays here as a point that subclasses can
	''' override, and an override should still reach MyBase.AddNew.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
			
	End Sub

	''' <summary>
	''' The Boolean from LoadFromSql is returned unchanged; nothing here checks the rows that were
	''' read.
	''' </summary>
	Public Function LoadAll() As Boolean
    Dim paramList As ListDictionary = Nothing

    ' There is no WHERE clause, so every row in the table is loaded, including rows with
    ' Excluida_vcr set. No parameters are needed, so Nothing is passed as the list. Here the table
    ' name is not wrapped in brackets, unlike in LoadByPrimaryKey.
    Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, paramList, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Loads a single row of via the primary key
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(Id_vcr As Int32) As Boolean
        Dim paramList As ListDictionary = New ListDictionary()
        ' This starts empty and gets its value only from GetWherePrimaryKey further down.
        Dim _wherePKSql As String = ""

        ' The key is stored under the name held in Parameters.Id_vcr, not under the bare column
        ' name. Both the declarations and LoadFromSql read it from this one list.
        paramList.Add(_VendaCarteiraReceberRecebida.Parameters.Id_vcr, Id_vcr)


		' The statement begins with the text built from paramList, so every parameter has to be
		' added before this call. A parameter added afterwards would still be passed to
		' LoadFromSql but would be missing from these declarations.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)

        ' At this point _wherePKSql is still the empty string, so this line ends the text with
        ' "WHERE " and no condition. The condition is joined on only in the LoadFromSql call
        ' below. Keep that later concatenation, or the statement ends in a bare WHERE.
        sql = sql & "SELECT * FROM [" + Me.QuerySource + "] WHERE " + _wherePKSql
        
		' This must run before the final call, because its result is the only condition text the
		' query gets. The base class builds it from the entity's key.
		_wherePKSql = MyBase.GetWherePrimaryKey()

    ' The finished statement has three parts in this order: the parameter declarations, the
    ' SELECT, and the key condition. The same paramList goes along, so the key value reaches the
    ' command. Whether no row or one row matches, the method returns whatever LoadFromSql reports.
    Return MyBase.LoadFromSql(sql & _wherePKSql, paramList, UAUADODB.CommandTypeEnum.adCmdText)
	End Function
#End Region	

End Class
