' Maps rows of the Terreno table onto an entity object built on SqlClientEntity. The constructor
' sets the table name in QuerySource, and both load methods read it when they build their SELECT
' text, so it has to be in place before any load. Every typed property reaches its column by
' passing the shared MyFields instance and the column's literal name to GetField, then using the
' base accessor that matches its type. The s_ properties add a string form on top of the typed
' ones and map empty text to a database null. The class is MustInherit, so callers always work
' through a derived class.
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.DAL.UAUADODBUtil

Partial Public MustInherit Class _Terreno
    Inherits Talledex.UAU.DAL.SqlClientEntity

		''' <summary>
		''' QuerySource feeds both LoadAll and LoadByPrimaryKey, so a derived class that changes it
		''' before loading sends both queries to the new name.
		''' </summary>
		Public Sub New() 
			Me.QuerySource = "Terreno"
		End Sub

		''' <summary>
		''' Only forwards to the base AddNew, so a new row gets exactly the base class's setup and
		''' nothing specific to Terreno.
		''' </summary>
		Public Overrides Sub AddNew()
			MyBase.AddNew()

		End Sub

		''' <summary>
		''' Returns whatever LoadFromSql reports. No parameters are needed because the text has no
		''' placeholders. The table name is appended without brackets here, unlike in
		''' LoadByPrimaryKey.
		''' </summary>
		Public Function LoadAll() As Boolean

            Dim parameters As ListDictionary = Nothing

            Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
        End Function

		''' <summary>
		''' Builds one command in three pieces. The first is the parameter declaration text from
		''' CriaDeclaracaoParametros, then the SELECT with a trailing WHERE, then the condition from
		''' GetWherePrimaryKey. For key "T01" the text is the declaration, then "SELECT * FROM
		''' [Terreno] WHERE ", then the base's key condition, and the dictionary carries "T01".
		''' </summary>
		Public Overridable Function LoadByPrimaryKey(Codigo_Terr As String) As Boolean

            Dim parameters As ListDictionary = New ListDictionary()
            Dim wherePrimaryKey As String = ""

            ' The dictionary is new on each call and holds only this one entry. That entry is used
            ' twice: CriaDeclaracaoParametros turns it into text, and LoadFromSql receives it as
            ' the parameter set.
            parameters.Add(_Terreno.Parameters.Codigo_Terr, Codigo_Terr)


            Dim sqlDeclaracao As String = CriaDeclaracaoParametros(parameters)
            sqlDeclaracao = sqlDeclaracao & "SELECT * FROM [" + Me.QuerySource + "] WHERE " & wherePrimaryKey

            wherePrimaryKey = MyBase.GetWherePrimaryKey()

            Return MyBase.LoadFromSql(sqlDeclaracao & wherePrimaryKey, parameters, UAUADODB.CommandTypeEnum.adCmdText)
        End Function

		#Region "Column Names"

		''' <summary>
		''' In Visual Basic, a Static local inside an instance method belongs to each object. The
		''' first call on an entity creates the TerrenoColumnNames, and later calls on that entity
		''' return the same object rather than a new one.
		''' </summary>
		Public Function ColumnNamesCOM() As TerrenoColumnNames
			Static _asp As TerrenoColumnNames
			If _asp Is Nothing Then
				_asp = New TerrenoColumnNames()
			End If

			Return _asp
		End Function

		#End Region	

		#Region "Properties" 
		
		''' <summary>
		''' Every typed property passes GetField two arguments: the MyFields entry and the column
		''' name as a literal. Both must name the same column, so keep them in step when you add or
		''' rename a property. Reads and writes go through the base accessor for the declared type:
		''' GetString and SetString for String columns like this one.
		''' </summary>
		Public Overridable Property Codigo_Terr() As String
		Get
				Return GetString(GetField(fields.Codigo_Terr, "Codigo_Terr"))
		End Get
		Set(ByVal Value as String)
				SetString(GetField(fields.Codigo_Terr, "Codigo_Terr"), Value)
        End Set
        End Property	
		
		Public Overridable Property Descricao_Terr() As String
		Get
				Return GetString(GetField(fields.Descricao_Terr, "Descricao_Terr"))
		End Get
		Set(ByVal Value as String)
				SetString(GetField(fields.Descricao_Terr, "Descricao_Terr"), Value)
        End Set
        End Property	
		
		''' <summary>
		''' Integer columns use GetInteger and SetInteger on the same GetField path. Integer is a
		''' value type, so the getter cannot return Nothing for a null column. Use IsColumnNull to
		''' tell a null apart from a stored number.
		''' </summary>
		Public Overridable Property NumBrr_Terr() As Integer
		Get
				Return GetInteger(GetField(fields.NumBrr_Terr, "NumBrr_Terr"))
		End Get
		Set(ByVal Value as Integer)
				SetInteger(GetField(fields.NumBrr_Terr, "NumBrr_Terr"), Value)
        End Set
        End Property	
		
		Public Overridable Property NumLogr_Terr() As Integer
		Get
				Return GetInteger(GetField(fields.NumLogr_Terr, "NumLogr_Terr"))
		End Get
		Set(ByVal Value as Integer)
				SetInteger(GetField(fields.NumLogr_Terr, "NumLogr_Terr"), Value)
        End Set
        End Property	
		
		Public Overridable Property NumEnd_Terr() As String
		Get
				Return GetString(GetField(fields.NumEnd_Terr, "NumEnd_Terr"))
		End Get
		Set(ByVal Value as String)
				SetString(GetField(fields.NumEnd_Terr, "NumEnd_Terr"), Value)
        End Set
        End Property	
		
		Public Overridable Property ReferEnd_Terr() As String
		Get
				Return GetString(GetField(fields.ReferEnd_Terr, "ReferEnd_Terr"))
		End Get
		Set(ByVal Value as String)
				SetString(GetField(fields.ReferEnd_Terr, "ReferEnd_Terr"), Value)
        End Set
        End Property	
		
		Public Overridable Property Zona_Terr() As String
		Get
				Return GetString(GetField(fields.Zona_Terr, "Zona_Terr"))
		End Get
		Set(ByVal Value as String)
				SetString(GetField(fields.Zona_Terr, "Zona_Terr"), Value)
        End Set
        End Property	
		
		''' <summary>
		''' Double columns follow the same pattern with GetDouble and SetDouble. Like the Integer
		''' properties, the getter returns a value type, so a null column never shows up here as
		''' Nothing.
		''' </summary>
		Public Overridable Property CoefZona_Terr() As Double
		Get
				Return GetDouble(GetField(fields.CoefZona_Terr, "CoefZona_Terr"))
		End Get
		Set(ByVal Value as Double)
				SetDouble(GetField(fields.CoefZona_Terr, "CoefZona_Terr"), Value)
        End Set
        End Property	
		
		Public Overridable Property Area_Terr() As Double
		Get
				Return GetDouble(GetField(fields.Area_Terr, "Area_Terr"))
		End Get
		Set(ByVal Value as Double)
				SetDouble(GetField(fields.Area_Terr, "Area_Terr"), Value)
        End Set
        End Property	
		
		''' <summary>
		''' The setter takes a Byte, so a caller's value outside 0 to 255 fails when Visual Basic
		''' converts it to Byte, before SetByte runs.
		''' </summary>
		Public Overridable Property Anexos_Terr() As Byte
		Get
				Return GetByte(GetField(fields.Anexos_Terr, "Anexos_Terr"))
		End Get
		Set(ByVal Value as Byte)
				SetByte(GetField(fields.Anexos_Terr, "Anexos_Terr"), Value)
        End Set
        End Property	
		
		Public Overridable Property UsrCad_Terr() As String
		Get
				Return GetString(GetField(fields.UsrCad_Terr, "UsrCad_Terr"))
		End Get
		Set(ByVal Value as String)
				SetString(GetField(fields.UsrCad_Terr, "UsrCad_Terr"), Value)
        End Set
        End Property	
		
		''' <summary>
		''' DateTime is a value type, so this getter cannot report a null DataCad_Terr as Nothing.
		''' Check IsColumnNull("DataCad_Terr") when null has to be detected.
		''' </summary>
		Public Overridable Property DataCad_Terr() As DateTime
		Get
				Return GetDateTime(GetField(fields.DataCad_Terr, "DataCad_Terr"))
		End Get
		Set(ByVal Value as DateTime)
				SetDateTime(GetField(fields.DataCad_Terr, "DataCad_Terr"), Value)
        End Set
        End Property	
		
		Public Overridable Property UsrAlt_Terr() As String
		Get
				Return GetString(GetField(fields.UsrAlt_Terr, "UsrAlt_Terr"))
		End Get
		Set(ByVal Value as String)
				SetString(GetField(fields.UsrAlt_Terr, "UsrAlt_Terr"), Value)
        End Set
        End Property	
		
		Public Overridable Property DataAlt_Terr() As DateTime
		Get
				Return GetDateTime(GetField(fields.DataAlt_Terr, "DataAlt_Terr"))
		End Get
		Set(ByVal Value as DateTime)
				SetDateTime(GetField(fields.DataAlt_Terr, "DataAlt_Terr"), Value)
        End Set
        End Property	
		
		Public Overridable Property Observacao_Terr() As String
		Get
				Return GetString(GetField(fields.Observacao_Terr, "Observacao_Terr"))
		End Get
		Set(ByVal Value as String)
				SetString(GetField(fields.Observacao_Terr, "Observacao_Terr"), Value)
        End Set
        End Property	
		
		Public Overridable Property AreaUtil_Terr() As Double
		Get
				Return GetDouble(GetField(fields.AreaUtil_Terr, "AreaUtil_Terr"))
		End Get
		Set(ByVal Value as Double)
				SetDouble(GetField(fields.AreaUtil_Terr, "AreaUtil_Terr"), Value)
        End Set
        End Property	
		
		Public Overridable Property CodCateg_Terr() As String
		Get
				Return GetString(GetField(fields.CodCateg_Terr, "CodCateg_Terr"))
		End Get
		Set(ByVal Value as String)
				SetString(GetField(fields.CodCateg_Terr, "CodCateg_Terr"), Value)
        End Set
        End Property	
		
		Public Overridable Property UnidArea_Terr() As String
		Get
				Return GetString(GetField(fields.UnidArea_Terr, "UnidArea_Terr"))
		End Get
		Set(ByVal Value as String)
				SetString(GetField(fields.UnidArea_Terr, "UnidArea_Terr"), Value)
        End Set
        End Property	
		
		Public Overridable Property UnidLote_Terr() As String
		Get
				Return GetString(GetField(fields.UnidLote_Terr, "UnidLote_Terr"))
		End Get
		Set(ByVal Value as String)
				SetString(GetField(fields.UnidLote_Terr, "UnidLote_Terr"), Value)
        End Set
        End Property	
		
		Public Overridable Property AreaAPP_Terr() As Double
		Get
				Return GetDouble(GetField(fields.AreaAPP_Terr, "AreaAPP_Terr"))
		End Get
		Set(ByVal Value as Double)
				SetDouble(GetField(fields.AreaAPP_Terr, "AreaAPP_Terr"), Value)
        End Set
        End Property	
		
		Public Overridable Property AreaSaldo_Terr() As Double
		Get
				Return GetDouble(GetField(fields.AreaSaldo_Terr, "AreaSaldo_Terr"))
		End Get
		Set(ByVal Value as Double)
				SetDouble(GetField(fields.AreaSaldo_Terr, "AreaSaldo_Terr"), Value)
        End Set
        End Property	
		
		Public Overridable Property AreaLote_Terr() As Double
		Get
				Return GetDouble(GetField(fields.AreaLote_Terr, "AreaLote_Terr"))
		End Get
		Set(ByVal Value as Double)
				SetDouble(GetField(fields.AreaLote_Terr, "AreaLote_Terr"), Value)
        End Set
        End Property	
		
		Public Overridable Property ValorLote_Terr() As Double
		Get
				Return GetDouble(GetField(fields.ValorLote_Terr, "ValorLote_Terr"))
		End Get
		Set(ByVal Value as Double)
				SetDouble(GetField(fields.ValorLote_Terr, "ValorLote_Terr"), Value)
        End Set
        End Property	
		
		Public Overridable Property InfraEstrutura_Terr() As String
		Get
				Return GetString(GetField(fields.InfraEstrutura_Terr, "InfraEstrutura_Terr"))
		End Get
		Set(ByVal Value as String)
				SetString(GetField(fields.InfraEstrutura_Terr, "InfraEstrutura_Terr"), Value)
        End Set
        End Property	
		
		Public Overridable Property QtdeHabitante_Terr() As Double
		Get
				Return GetDouble(GetField(fields.QtdeHabitante_Terr, "QtdeHabitante_Terr"))
		End Get
		Set(ByVal Value as Double)
				SetDouble(GetField(fields.QtdeHabitante_Terr, "QtdeHabitante_Terr"), Value)
        End Set
        End Property	
		
		Public Overridable Property RendaPerCapta_Terr() As Double
		Get
				Return GetDouble(GetField(fields.RendaPerCapta_Terr, "RendaPerCapta_Terr"))
		End Get
		Set(ByVal Value as Double)
				SetDouble(GetField(fields.RendaPerCapta_Terr, "RendaPerCapta_Terr"), Value)
        End Set
        End Property	
		
		Public Overridable Property TipoArea_Terr() As Byte
		Get
				Return GetByte(GetField(fields.TipoArea_Terr, "TipoArea_Terr"))
		End Get
		Set(ByVal Value as Byte)
				SetByte(GetField(fields.TipoArea_Terr, "TipoArea_Terr"), Value)
        End Set
        End Property	
		
		Public Overridable Property OrigemCad_Terr() As Byte
		Get
				Return GetByte(GetField(fields.OrigemCad_Terr, "OrigemCad_Terr"))
		End Get
		Set(ByVal Value as Byte)
				SetByte(GetField(fields.OrigemCad_Terr, "OrigemCad_Terr"), Value)
        End Set
        End Property	
		
		Public Overridable Property ValorVGV_Terr() As Double
		Get
				Return GetDouble(GetField(fields.ValorVGV_Terr, "ValorVGV_Terr"))
		End Get
		Set(ByVal Value as Double)
				SetDouble(GetField(fields.ValorVGV_Terr, "ValorVGV_Terr"), Value)
        End Set
        End Property	
		
		Public Overridable Property CodPesCorretor_Terr() As Integer
		Get
				Return GetInteger(GetField(fields.CodPesCorretor_Terr, "CodPesCorretor_Terr"))
		End Get
		Set(ByVal Value as Integer)
				SetInteger(GetField(fields.CodPesCorretor_Terr, "CodPesCorretor_Terr"), Value)
        End Set
        End Property	
		
		Public Overridable Property QtdeLote_Terr() As Integer
		Get
				Return GetInteger(GetField(fields.QtdeLote_Terr, "QtdeLote_Terr"))
		End Get
		Set(ByVal Value as Integer)
				SetInteger(GetField(fields.QtdeLote_Terr, "QtdeLote_Terr"), Value)
        End Set
        End Property	
		
		Public Overridable Property StatusArea_Terr() As Byte
		Get
				Return GetByte(GetField(fields.StatusArea_Terr, "StatusArea_Terr"))
		End Get
		Set(ByVal Value as Byte)
				SetByte(GetField(fields.StatusArea_Terr, "StatusArea_Terr"), Value)
        End Set
        End Property	
		
		Public Overridable Property Numvtwf_Terr() As Integer
		Get
				Return GetInteger(GetField(fields.Numvtwf_Terr, "Numvtwf_Terr"))
		End Get
		Set(ByVal Value as Integer)
				SetInteger(GetField(fields.Numvtwf_Terr, "Numvtwf_Terr"), Value)
        End Set
        End Property	
		
		Public Overridable Property CodOrigem_Terr() As String
		Get
				Return GetString(GetField(fields.CodOrigem_Terr, "CodOrigem_Terr"))
		End Get
		Set(ByVal Value as String)
				SetString(GetField(fields.CodOrigem_Terr, "CodOrigem_Terr"), Value)
        End Set
        End Property	
		
		Public Overridable Property Ender_Terr() As String
		Get
				Return GetString(GetField(fields.Ender_Terr, "Ender_Terr"))
		End Get
		Set(ByVal Value as String)
				SetString(GetField(fields.Ender_Terr, "Ender_Terr"), Value)
        End Set
        End Property	
		
		Public Overridable Property Setor_Terr() As String
		Get
				Return GetString(GetField(fields.Setor_Terr, "Setor_Terr"))
		End Get
		Set(ByVal Value as String)
				SetString(GetField(fields.Setor_Terr, "Setor_Terr"), Value)
        End Set
        End Property	
		
		Public Overridable Property Cidade_Terr() As String
		Get
				Return GetString(GetField(fields.Cidade_Terr, "Cidade_Terr"))
		End Get
		Set(ByVal Value as String)
				SetString(GetField(fields.Cidade_Terr, "Cidade_Terr"), Value)
        End Set
        End Property	
		
		Public Overridable Property Uf_Terr() As String
		Get
				Return GetString(GetField(fields.Uf_Terr, "Uf_Terr"))
		End Get
		Set(ByVal Value as String)
				SetString(GetField(fields.Uf_Terr, "Uf_Terr"), Value)
        End Set
        End Property	
		
		Public Overridable Property Cep_Terr() As String
		Get
				Return GetString(GetField(fields.Cep_Terr, "Cep_Terr"))
		End Get
		Set(ByVal Value as String)
				SetString(GetField(fields.Cep_Terr, "Cep_Terr"), Value)
        End Set
        End Property	
		
		#End Region	

		#Region "String Properties" 

		''' <summary>
		''' The getter checks IsColumnNull first and returns String.Empty for a null column;
		''' otherwise it formats through GetStringAsString. The setter sends any non-empty value
		''' through SetStringAsString and then the typed Codigo_Terr property, so writes end up on
		''' the same GetField path as the typed properties.
		''' </summary>
		Public Overridable Property s_Codigo_Terr() As String
			Get
					If Me.IsColumnNull("Codigo_Terr") Then
						Return String.Empty
					Else
    					Return GetStringAsString(GetField(fields.Codigo_Terr, "Codigo_Terr"))
					End If
			End Get
			Set(ByVal Value As String)
				' Visual Basic's string "=" treats Nothing as equal to String.Empty, so assigning
				' either "" or Nothing sets the column to null. As a result, empty text can never
				' be stored through this property; it always becomes null.
				If String.Empty = Value Then
					Me.SetColumnNull("Codigo_Terr")
				Else		
					Me.Codigo_Terr = SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Descricao_Terr() As String
			Get
					If Me.IsColumnNull("Descricao_Terr") Then
						Return String.Empty
					Else
    					Return GetStringAsString(GetField(fields.Descricao_Terr, "Descricao_Terr"))
					End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull("Descricao_Terr")
				Else		
					Me.Descricao_Terr = SetStringAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' Reading a null NumBrr_Terr gives "" rather than "0", because the IsColumnNull check runs
		''' before GetIntegerAsString. For example, assigning "12" passes through
		''' SetIntegerAsString, and the result is written by the NumBrr_Terr setter with SetInteger.
		''' </summary>
		Public Overridable Property s_NumBrr_Terr() As String
			Get
					If Me.IsColumnNull("NumBrr_Terr") Then
						Return String.Empty
					Else
    					Return GetIntegerAsString(GetField(fields.NumBrr_Terr, "NumBrr_Terr"))
					End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull("NumBrr_Terr")
				Else		
					' Only the value returned by SetIntegerAsString is written, through the typed
					' setter. Any change to how text becomes a number belongs in that conversion,
					' not here.
					Me.NumBrr_Terr = SetIntegerAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' Works like s_NumBrr_Terr: "" or Nothing sets NumLogr_Terr to null, and any other text is
		''' converted and written through the Integer property.
		''' </summary>
		Public Overridable Property s_NumLogr_Terr() As String
			Get
					If Me.IsColumnNull("NumLogr_Terr") Then
						Return String.Empty
					Else
    					Return GetIntegerAsString(GetField(fields.NumLogr_Terr, "NumLogr_Terr"))
					End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull("NumLogr_Terr")
				Else		
					Me.NumLogr_Terr = SetIntegerAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' NumEnd_Terr is a String column, so no numeric conversion happens. Here too, "" produces
		''' null rather than empty text.
		''' </summary>
		Public Overridable Property s_NumEnd_Terr() As String
			Get
					If Me.IsColumnNull("NumEnd_Terr") Then
						Return String.Empty
					Else
    					Return GetStringAsString(GetField(fields.NumEnd_Terr, "NumEnd_Terr"))
					End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull("NumEnd_Terr")
				Else		
					Me.NumEnd_Terr = SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_ReferEnd_Terr() As String
			Get
					If Me.IsColumnNull("ReferEnd_Terr") Then
						Return String.Empty
					Else
    					Return GetStringAsString(GetField(fields.ReferEnd_Terr, "ReferEnd_Terr"))
					End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull("ReferEnd_Terr")
				Else		
					Me.ReferEnd_Terr = SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Zona_Terr() As String
			Get
					If Me.IsColumnNull("Zona_Terr") Then
						Return String.Empty
					Else
    					Return GetStringAsString(GetField(fields.Zona_Terr, "Zona_Terr"))
					End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull("Zona_Terr")
				Else		
					Me.Zona_Terr = SetStringAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' Follows the same null mapping for a Double column. After s_CoefZona_Terr = "", the
		''' column is null and this getter returns "", while the typed CoefZona_Terr getter still
		''' returns a Double.
		''' </summary>
		Public Overridable Property s_CoefZona_Terr() As String
			Get
					If Me.IsColumnNull("CoefZona_Terr") Then
						Return String.Empty
					Else
    					Return GetDoubleAsString(GetField(fields.CoefZona_Terr, "CoefZona_Terr"))
					End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull("CoefZona_Terr")
				Else		
					Me.CoefZona_Terr = SetDoubleAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' Text such as "150.5" goes through SetDoubleAsString and then the Area_Terr setter. A
		''' null Area_Terr reads back as "" instead of a formatted number.
		''' </summary>
		Public Overridable Property s_Area_Terr() As String
			Get
					If Me.IsColumnNull("Area_Terr") Then
						Return String.Empty
					Else
    					Return GetDoubleAsString(GetField(fields.Area_Terr, "Area_Terr"))
					End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull("Area_Terr")
				Else		
					Me.Area_Terr = SetDoubleAsString(Value)
				End If
			End Set
		End Property

	#End Region  	

	#Region "Fields"
	''' <summary>
	''' A single MyFields instance, created when the entity is constructed, is passed to every
	''' GetField call in the properties. It is initialized inline, so it exists before the
	''' constructor body sets QuerySource and before any property can be used.
	''' </summary>
	Private fields As MyFields = New MyFields() 
	
	Private _whereClause As WhereClause = Nothing
	
	Private _aggregateClause As AggregateClause = Nothing

	Private _joins As JoinsProxy = Nothing
	#End Region	

	End Class
