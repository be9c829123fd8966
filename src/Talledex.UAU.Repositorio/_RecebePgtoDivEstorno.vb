' Maps rows of the RecebePgtoDivEstorno table onto an entity built on SqlClientEntity, with the
' table name set in the constructor as QuerySource and used by both load methods. LoadAll reads
' every row with a plain SELECT. LoadByPrimaryKey fills a ListDictionary with the ten key values,
' puts the text built from them ahead of a SELECT, and appends the base class's primary-key
' condition. Typed properties read and write the current row through GetField and the matching
' base getter or setter, finding each column through the shared fields collection. The s_ string
' properties wrap the key columns and Cap_rpde, turning a database null into an empty string and
' an empty string back into null.
Imports System
Imports System.Data
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB


Partial Public MustInherit Class _RecebePgtoDivEstorno
	Inherits SqlClientEntity

		
		
		''' <summary>
		''' QuerySource must hold the table name before any load runs, and setting it here
		''' guarantees that for every instance; LoadAll uses it bare, while LoadByPrimaryKey wraps
		''' it in square brackets.
		''' </summary>
		Public Sub New() 
			Me.QuerySource = "RecebePgtoDivEstorno"
		End Sub 
		
		''' <summary>
		''' Adds nothing beyond the base call, so a new row is created exactly as SqlClientEntity
		''' does it; a derived class can still override this.
		''' </summary>
		Public Overrides Sub AddNew()
			MyBase.AddNew()
				
		End Sub
					
		Public Function LoadAll() As Boolean
	
			' No parameter collection is needed because the query below has no placeholders, so
			' Nothing is passed straight to LoadFromSql.
			Dim parametros As ListDictionary = Nothing
			
			' Builds an unfiltered query over the whole table, for example "SELECT * FROM
			' RecebePgtoDivEstorno", with no brackets around the name.
			Dim sqlCmd As String = "SELECT * FROM " & Me.QuerySource
			
			' adCmdText tells ADO to run the string as literal SQL text, not as a stored procedure
			' or table name; the Boolean from LoadFromSql is returned unchanged.
			Return MyBase.LoadFromSql(sqlCmd, parametros, CommandTypeEnum.adCmdText)
		End Function
		
		''' <summary>
		''' Loads a record from the RecebePgtoDivEstorno table using  PRIMARY_KEY
		''' </summary>
		Public Overridable Function LoadByPrimaryKey(ByVal Empresa_rpde as Int16, ByVal NumCont_rpde as Int16, ByVal NumParcGer_rpde as Int32, ByVal NumParc_rpde as Int32, ByVal NumReceb_rpde as Int32, ByVal NumVend_rpde as Int32, ByVal Obra_rpde as String, ByVal ParcType_rpde as String, ByVal TipoRpg_rpde as String, ByVal Tipo_rpde as String) As Boolean

			' Holds the ten primary-key values keyed by the names in the Parameters class, and is
			' passed both to the declaration builder and to LoadFromSql.
			Dim parametros As ListDictionary = New ListDictionary()
			' Stays empty until the base class supplies the key condition further down.
			Dim wherePrimaryKey As String = ""
			
			' ListDictionary keeps insertion order, so anything that enumerates it sees the values
			' in the order added here (Empresa, NumReceb, TipoRpg, ...), not in the order of the
			' method's arguments.
			parametros.Add(_RecebePgtoDivEstorno.Parameters.Empresa_rpde,Empresa_rpde)
			parametros.Add(_RecebePgtoDivEstorno.Parameters.NumReceb_rpde,NumReceb_rpde)
			parametros.Add(_RecebePgtoDivEstorno.Parameters.TipoRpg_rpde,TipoRpg_rpde)
			parametros.Add(_RecebePgtoDivEstorno.Parameters.NumCont_rpde,NumCont_rpde)
			parametros.Add(_RecebePgtoDivEstorno.Parameters.NumParc_rpde,NumParc_rpde)
			parametros.Add(_RecebePgtoDivEstorno.Parameters.NumVend_rpde,NumVend_rpde)
			parametros.Add(_RecebePgtoDivEstorno.Parameters.Obra_rpde,Obra_rpde)
			parametros.Add(_RecebePgtoDivEstorno.Parameters.ParcType_rpde,ParcType_rpde)
			parametros.Add(_RecebePgtoDivEstorno.Parameters.Tipo_rpde,Tipo_rpde)
			parametros.Add(_RecebePgtoDivEstorno.Parameters.NumParcGer_rpde,NumParcGer_rpde)

			' The text built from the dictionary goes first, and the SELECT is appended after it,
			' so both reach the server as one command string.
			Dim sqlCmd As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)			
			' wherePrimaryKey is still empty at this point, so this line leaves sqlCmd ending in "
			' WHERE " with no condition yet.
			sqlCmd += "SELECT * FROM " & "[" & Me.QuerySource & "]" & " WHERE "  &  wherePrimaryKey
			' The real key condition comes from the base class, and is fetched only after the
			' SELECT text has been built.
			wherePrimaryKey = MyBase.GetWherePrimaryKey()
			' The condition is joined on here, so the command sent is the declarations, then
			' "SELECT * FROM [RecebePgtoDivEstorno] WHERE ", then the base condition, with the
			' dictionary supplying the values.
			Return MyBase.LoadFromSql(sqlCmd & wherePrimaryKey, parametros, CommandTypeEnum.adCmdText)			
			
		End Function 	
		
				
		''' <summary>
		''' Cache for ColumnNamesCOM; it stays Nothing until that method is first called.
		''' </summary>
		Private _recebePgtoDivEstornoColumnNamesField As RecebePgtoDivEstornoColumnNames
		Public Function ColumnNamesCOM() As RecebePgtoDivEstornoColumnNames
			' The double negative is simply an "Is Nothing" test, so the object is created on the
			' first call only, and later calls return that same instance.
			If not (_recebePgtoDivEstornoColumnNamesField IsNot Nothing) Then
				_recebePgtoDivEstornoColumnNamesField = new RecebePgtoDivEstornoColumnNames()
				
			End If
			
			Return _recebePgtoDivEstornoColumnNamesField
		End Function
		
		#Region " Class Attributes "
		
		''' <summary>
		''' Maps to RecebePgtoDivEstorno.Empresa_rpde
		''' </summary>
		Public Overridable Property Empresa_rpde As Int16
			Get
				' Each typed accessor follows the same path: GetField gets both the entry from
				' fields and the literal column name, and the base helper matching the property
				' type (GetShort for Int16 here) reads the current row's value.
				Return MyBase.GetShort(MyBase.GetField(fields.Empresa_rpde, "Empresa_rpde"))
			End Get
			Set
				' Writes go through the same GetField lookup, so a getter and its setter always
				' address the same column.
				MyBase.SetShort(MyBase.GetField(fields.Empresa_rpde, "Empresa_rpde"), Value)
			End Set
		End Property
		
		
		''' <summary>
		''' Maps to RecebePgtoDivEstorno.NumReceb_rpde
		''' </summary>
		Public Overridable Property NumReceb_rpde As Int32
			Get
				' Int32 columns use GetInteger and SetInteger; Int16 key columns such as
				' Empresa_rpde and NumCont_rpde use the Short helpers instead.
				Return MyBase.GetInteger(MyBase.GetField(fields.NumReceb_rpde, "NumReceb_rpde"))
			End Get
			Set
				MyBase.SetInteger(MyBase.GetField(fields.NumReceb_rpde, "NumReceb_rpde"), Value)
			End Set
		End Property
		
		
		''' <summary>
		''' Maps to RecebePgtoDivEstorno.TipoRpg_rpde
		''' </summary>
		Public Overridable Property TipoRpg_rpde As String
			Get
				' Character key columns such as TipoRpg_rpde use GetString and SetString, and are
				' passed to LoadByPrimaryKey as String arguments.
				Return MyBase.GetString(MyBase.GetField(fields.TipoRpg_rpde, "TipoRpg_rpde"))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(fields.TipoRpg_rpde, "TipoRpg_rpde"), Value)
			End Set
		End Property
		
		
		''' <summary>
		''' Maps to RecebePgtoDivEstorno.NumCont_rpde
		''' </summary>
		Public Overridable Property NumCont_rpde As Int16
			Get
				Return MyBase.GetShort(MyBase.GetField(fields.NumCont_rpde, "NumCont_rpde"))
			End Get
			Set
				MyBase.SetShort(MyBase.GetField(fields.NumCont_rpde, "NumCont_rpde"), Value)
			End Set
		End Property
		
		
		''' <summary>
		''' Maps to RecebePgtoDivEstorno.NumParc_rpde
		''' </summary>
		Public Overridable Property NumParc_rpde As Int32
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.NumParc_rpde, "NumParc_rpde"))
			End Get
			Set
				MyBase.SetInteger(MyBase.GetField(fields.NumParc_rpde, "NumParc_rpde"), Value)
			End Set
		End Property
		
		
		''' <summary>
		''' Maps to RecebePgtoDivEstorno.NumVend_rpde
		''' </summary>
		Public Overridable Property NumVend_rpde As Int32
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.NumVend_rpde, "NumVend_rpde"))
			End Get
			Set
				MyBase.SetInteger(MyBase.GetField(fields.NumVend_rpde, "NumVend_rpde"), Value)
			End Set
		End Property
		
		
		''' <summary>
		''' Maps to RecebePgtoDivEstorno.Obra_rpde
		''' </summary>
		Public Overridable Property Obra_rpde As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Obra_rpde, "Obra_rpde"))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(fields.Obra_rpde, "Obra_rpde"), Value)
			End Set
		End Property
		
		
		''' <summary>
		''' Maps to RecebePgtoDivEstorno.ParcType_rpde
		''' </summary>
		Public Overridable Property ParcType_rpde As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.ParcType_rpde, "ParcType_rpde"))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(fields.ParcType_rpde, "ParcType_rpde"), Value)
			End Set
		End Property
		
		
		''' <summary>
		''' Maps to RecebePgtoDivEstorno.Tipo_rpde
		''' </summary>
		Public Overridable Property Tipo_rpde As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Tipo_rpde, "Tipo_rpde"))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(fields.Tipo_rpde, "Tipo_rpde"), Value)
			End Set
		End Property
		
		
		''' <summary>
		''' Maps to RecebePgtoDivEstorno.NumParcGer_rpde
		''' </summary>
		Public Overridable Property NumParcGer_rpde As Int32
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.NumParcGer_rpde, "NumParcGer_rpde"))
			End Get
			Set
				MyBase.SetInteger(MyBase.GetField(fields.NumParcGer_rpde, "NumParcGer_rpde"), Value)
			End Set
		End Property
		
		
		''' <summary>
		''' Maps to RecebePgtoDivEstorno.Cap_rpde
		''' </summary>
		Public Overridable Property Cap_rpde As String
			Get
				' Cap_rpde and the other Cap columns below are typed as String, so they are read
				' and written with the string helpers and not as numbers.
				Return MyBase.GetString(MyBase.GetField(fields.Cap_rpde, "Cap_rpde"))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(fields.Cap_rpde, "Cap_rpde"), Value)
			End Set
		End Property
		
		
		''' <summary>
		''' Maps to RecebePgtoDivEstorno.CapCorrecaoAtr_rpde
		''' </summary>
		Public Overridable Property CapCorrecaoAtr_rpde As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.CapCorrecaoAtr_rpde, "CapCorrecaoAtr_rpde"))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(fields.CapCorrecaoAtr_rpde, "CapCorrecaoAtr_rpde"), Value)
			End Set
		End Property
		
		
		''' <summary>
		''' Maps to RecebePgtoDivEstorno.CapJuros_rpde
		''' </summary>
		Public Overridable Property CapJuros_rpde As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.CapJuros_rpde, "CapJuros_rpde"))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(fields.CapJuros_rpde, "CapJuros_rpde"), Value)
			End Set
		End Property
		
		
		''' <summary>
		''' Maps to RecebePgtoDivEstorno.CapCorrecao_rpde
		''' </summary>
		Public Overridable Property CapCorrecao_rpde As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.CapCorrecao_rpde, "CapCorrecao_rpde"))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(fields.CapCorrecao_rpde, "CapCorrecao_rpde"), Value)
			End Set
		End Property
		
		
		''' <summary>
		''' Maps to RecebePgtoDivEstorno.CapMulta_rpde
		''' </summary>
		Public Overridable Property CapMulta_rpde As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.CapMulta_rpde, "CapMulta_rpde"))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(fields.CapMulta_rpde, "CapMulta_rpde"), Value)
			End Set
		End Property
		
		
		''' <summary>
		''' Maps to RecebePgtoDivEstorno.CapJurosAtr_rpde
		''' </summary>
		Public Overridable Property CapJurosAtr_rpde As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.CapJurosAtr_rpde, "CapJurosAtr_rpde"))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(fields.CapJurosAtr_rpde, "CapJurosAtr_rpde"), Value)
			End Set
		End Property
		
		
		''' <summary>
		''' Maps to RecebePgtoDivEstorno.CapAcrescimo_rpde
		''' </summary>
		Public Overridable Property CapAcrescimo_rpde As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.CapAcrescimo_rpde, "CapAcrescimo_rpde"))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(fields.CapAcrescimo_rpde, "CapAcrescimo_rpde"), Value)
			End Set
		End Property
		
		
		''' <summary>
		''' Maps to RecebePgtoDivEstorno.CapDesconto_rpde
		''' </summary>
		Public Overridable Property CapDesconto_rpde As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.CapDesconto_rpde, "CapDesconto_rpde"))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(fields.CapDesconto_rpde, "CapDesconto_rpde"), Value)
			End Set
		End Property
		
		
		''' <summary>
		''' Maps to RecebePgtoDivEstorno.CapDescontoAntec_rpde
		''' </summary>
		Public Overridable Property CapDescontoAntec_rpde As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.CapDescontoAntec_rpde, "CapDescontoAntec_rpde"))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(fields.CapDescontoAntec_rpde, "CapDescontoAntec_rpde"), Value)
			End Set
		End Property
		
		
		''' <summary>
		''' Maps to RecebePgtoDivEstorno.CapTaxaBol_rpde
		''' </summary>
		Public Overridable Property CapTaxaBol_rpde As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.CapTaxaBol_rpde, "CapTaxaBol_rpde"))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(fields.CapTaxaBol_rpde, "CapTaxaBol_rpde"), Value)
			End Set
		End Property
		
		
		''' <summary>
		''' Maps to RecebePgtoDivEstorno.CapDescontoCusta_rpde
		''' </summary>
		Public Overridable Property CapDescontoCusta_rpde As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.CapDescontoCusta_rpde, "CapDescontoCusta_rpde"))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(fields.CapDescontoCusta_rpde, "CapDescontoCusta_rpde"), Value)
			End Set
		End Property
		
		
		''' <summary>
		''' Maps to RecebePgtoDivEstorno.CapRepasse_rpde
		''' </summary>
		Public Overridable Property CapRepasse_rpde As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.CapRepasse_rpde, "CapRepasse_rpde"))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(fields.CapRepasse_rpde, "CapRepasse_rpde"), Value)
			End Set
		End Property
		
		
		''' <summary>
		''' Maps to RecebePgtoDivEstorno.HistLancRec_rpde
		''' </summary>
		Public Overridable Property HistLancRec_rpde As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.HistLancRec_rpde, "HistLancRec_rpde"))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(fields.HistLancRec_rpde, "HistLancRec_rpde"), Value)
			End Set
		End Property
		
		
		''' <summary>
		''' Maps to RecebePgtoDivEstorno.DataContabil_rpde
		''' </summary>
		Public Overridable Property DataContabil_rpde As DateTime
			Get
				' Date columns such as DataContabil_rpde go through GetDateTime and SetDateTime,
				' the only DateTime pair used in this class.
				Return MyBase.GetDateTime(MyBase.GetField(fields.DataContabil_rpde, "DataContabil_rpde"))
			End Get
			Set
				MyBase.SetDateTime(MyBase.GetField(fields.DataContabil_rpde, "DataContabil_rpde"), Value)
			End Set
		End Property
		
		
		''' <summary>
		''' Maps to RecebePgtoDivEstorno.DataVenci_rpde
		''' </summary>
		Public Overridable Property DataVenci_rpde As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.DataVenci_rpde, "DataVenci_rpde"))
			End Get
			Set
				MyBase.SetDateTime(MyBase.GetField(fields.DataVenci_rpde, "DataVenci_rpde"), Value)
			End Set
		End Property
		
		
		''' <summary>
		''' Maps to RecebePgtoDivEstorno.DataRec_rpde
		''' </summary>
		Public Overridable Property DataRec_rpde As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.DataRec_rpde, "DataRec_rpde"))
			End Get
			Set
				MyBase.SetDateTime(MyBase.GetField(fields.DataRec_rpde, "DataRec_rpde"), Value)
			End Set
		End Property
		
		
		''' <summary>
		''' Maps to RecebePgtoDivEstorno.TotParcGrupo_rpde
		''' </summary>
		Public Overridable Property TotParcGrupo_rpde As Int16
			Get
				' TotParcGrupo_rpde is an Int16 column outside the primary key, and it has no s_
				' string counterpart below.
				Return MyBase.GetShort(MyBase.GetField(fields.TotParcGrupo_rpde, "TotParcGrupo_rpde"))
			End Get
			Set
				MyBase.SetShort(MyBase.GetField(fields.TotParcGrupo_rpde, "TotParcGrupo_rpde"), Value)
			End Set
		End Property
		
		
		''' <summary>
		''' Maps to RecebePgtoDivEstorno.DataCad_rpde
		''' </summary>
		Public Overridable Property DataCad_rpde As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_rpde, "DataCad_rpde"))
			End Get
			Set
				MyBase.SetDateTime(MyBase.GetField(fields.DataCad_rpde, "DataCad_rpde"), Value)
			End Set
		End Property
		
		
		''' <summary>
		''' Maps to RecebePgtoDivEstorno.UsrCad_rpde
		''' </summary>
		Public Overridable Property UsrCad_rpde As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.UsrCad_rpde, "UsrCad_rpde"))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(fields.UsrCad_rpde, "UsrCad_rpde"), Value)
			End Set
		End Property
		
		
		''' <summary>
		''' Maps to RecebePgtoDivEstorno.CapDescontoCondicional_rpde
		''' </summary>
		Public Overridable Property CapDescontoCondicional_rpde As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.CapDescontoCondicional_rpde, "CapDescontoCondicional_rpde"))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(fields.CapDescontoCondicional_rpde, "CapDescontoCondicional_rpde"), Value)
			End Set
		End Property
		
		#End Region	
		
		#Region " String Properties "
		
		''' <summary>
		''' Gives Empresa_rpde a text form: a null column reads as String.Empty, so callers such as
		''' text-bound controls never see a database null.
		''' </summary>
		Public Overridable Property s_Empresa_rpde As String
			Get
				' The null check comes first because the typed getter is not asked to represent a
				' null, which an Int16 cannot hold.
				If Me.IsColumnNull("Empresa_rpde") Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_rpde, "Empresa_rpde"))
				End If
			End Get
			Set
			' In Visual Basic, comparing a string with = treats Nothing as equal to String.Empty,
			' so assigning either "" or Nothing clears the column to null.
			If value = String.Empty Then
				Me.SetColumnNull("Empresa_rpde")
			Else
				' SetShortAsString turns the text into an Int16, which is then assigned through
				' the typed property, so it goes through the same GetField and SetShort path as a
				' direct write.
				Me.Empresa_rpde = MyBase.SetShortAsString(value)
			End If
			End Set
		End Property 
		
		Public Overridable Property s_NumReceb_rpde As String
			Get
				If Me.IsColumnNull("NumReceb_rpde") Then
					Return String.Empty
				Else
					' Int32 columns are formatted with GetIntegerAsString and parsed back with
					' SetIntegerAsString, mirroring the Int16 pair used for Empresa_rpde.
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumReceb_rpde, "NumReceb_rpde"))
				End If
			End Get
			Set
			If value = String.Empty Then
				Me.SetColumnNull("NumReceb_rpde")
			Else
				Me.NumReceb_rpde = MyBase.SetIntegerAsString(value)
			End If
			End Set
		End Property 
		
		Public Overridable Property s_TipoRpg_rpde As String
			Get
				If Me.IsColumnNull("TipoRpg_rpde") Then
					Return String.Empty
				Else
					' For String columns the same rule applies, so writing "" through
					' s_TipoRpg_rpde stores null rather than an empty value; through this
					' property, an empty string and a null look the same.
					Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoRpg_rpde, "TipoRpg_rpde"))
				End If
			End Get
			Set
			If value = String.Empty Then
				Me.SetColumnNull("TipoRpg_rpde")
			Else
				' Parsing here is SetStringAsString, and the result is assigned through
				' TipoRpg_rpde, so string writes follow the typed property's path as well.
				Me.TipoRpg_rpde = MyBase.SetStringAsString(value)
			End If
			End Set
		End Property 
		
		Public Overridable Property s_NumCont_rpde As String
			Get
				If Me.IsColumnNull("NumCont_rpde") Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(fields.NumCont_rpde, "NumCont_rpde"))
				End If
			End Get
			Set
			If value = String.Empty Then
				Me.SetColumnNull("NumCont_rpde")
			Else
				Me.NumCont_rpde = MyBase.SetShortAsString(value)
			End If
			End Set
		End Property 
		
		Public Overridable Property s_NumParc_rpde As String
			Get
				If Me.IsColumnNull("NumParc_rpde") Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParc_rpde, "NumParc_rpde"))
				End If
			End Get
			Set
			If value = String.Empty Then
				Me.SetColumnNull("NumParc_rpde")
			Else
				Me.NumParc_rpde = MyBase.SetIntegerAsString(value)
			End If
			End Set
		End Property 
		
		Public Overridable Property s_NumVend_rpde As String
			Get
				If Me.IsColumnNull("NumVend_rpde") Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVend_rpde, "NumVend_rpde"))
				End If
			End Get
			Set
			If value = String.Empty Then
				Me.SetColumnNull("NumVend_rpde")
			Else
				Me.NumVend_rpde = MyBase.SetIntegerAsString(value)
			End If
			End Set
		End Property 
		
		''' <summary>
		''' Obra_rpde is one of the String key columns, so clearing it to null through this property
		''' leaves a row that cannot match a LoadByPrimaryKey call given a non-empty value.
		''' </summary>
		Public Overridable Property s_Obra_rpde As String
			Get
				If Me.IsColumnNull("Obra_rpde") Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_rpde, "Obra_rpde"))
				End If
			End Get
			Set
			If value = String.Empty Then
				Me.SetColumnNull("Obra_rpde")
			Else
				Me.Obra_rpde = MyBase.SetStringAsString(value)
			End If
			End Set
		End Property 
		
		Public Overridable Property s_ParcType_rpde As String
			Get
				If Me.IsColumnNull("ParcType_rpde") Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.ParcType_rpde, "ParcType_rpde"))
				End If
			End Get
			Set
			If value = String.Empty Then
				Me.SetColumnNull("ParcType_rpde")
			Else
				Me.ParcType_rpde = MyBase.SetStringAsString(value)
			End If
			End Set
		End Property 
		
		Public Overridable Property s_Tipo_rpde As String
			Get
				If Me.IsColumnNull("Tipo_rpde") Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.Tipo_rpde, "Tipo_rpde"))
				End If
			End Get
			Set
			If value = String.Empty Then
				Me.SetColumnNull("Tipo_rpde")
			Else
				Me.Tipo_rpde = MyBase.SetStringAsString(value)
			End If
			End Set
		End Property 
		
		''' <summary>
		''' NumParcGer_rpde is the last of the ten key columns to get a string form, matching the
		''' last value added in LoadByPrimaryKey.
		''' </summary>
		Public Overridable Property s_NumParcGer_rpde As String
			Get
				If Me.IsColumnNull("NumParcGer_rpde") Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParcGer_rpde, "NumParcGer_rpde"))
				End If
			End Get
			Set
			If value = String.Empty Then
				Me.SetColumnNull("NumParcGer_rpde")
			Else
				Me.NumParcGer_rpde = MyBase.SetIntegerAsString(value)
			End If
			End Set
		End Property 
		
		''' <summary>
		''' Cap_rpde is the only column outside the primary key with an s_ string property; the
		''' other Cap columns, dates and TotParcGrupo_rpde are reachable only through their typed
		''' properties.
		''' </summary>
		Public Overridable Property s_Cap_rpde As String
			Get
				If Me.IsColumnNull("Cap_rpde") Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.Cap_rpde, "Cap_rpde"))
				End If
			End Get
			Set
			' As with the other s_ setters, the empty-string test comes before conversion, so ""
			' never reaches SetStringAsString.
			If value = String.Empty Then
				Me.SetColumnNull("Cap_rpde")
			Else
				Me.Cap_rpde = MyBase.SetStringAsString(value)
			End If
			End Set
		End Property 
		
		
		
		#End Region
		
		#Region " Where Clause "
		Private _whereClause As WhereClause = Nothing
		
		#End Region
		
		#Region " Aggregate Clause "
		
		Private _aggregateClause as AggregateClause = Nothing
				
		#End Region
		
		#Region " Fields Collection "
			
		''' <summary>
		''' One MyFields instance per entity; every typed accessor passes an entry from it as the
		''' first argument of GetField, so it has to exist before any property is read, which its
		''' initializer ensures.
		''' </summary>
		Private fields As New MyFields()		
		
	#End Region	
	
	#Region " Joins Proxy "
	
	Private _joins As JoinsProxy = Nothing 	
	
	#End Region	
	
	

End Class
