' Maps one database table onto an entity that loads rows, exposes the current row through typed
' and string properties, and supplies the ADO commands for inserting, updating and deleting.
' Loading goes through LoadAll or LoadByPrimaryKey into the base entity's row set. A cursor picks
' the current row, and the column properties read and write it through GetField and the MyFields
' slots. AddNew, Insert and Alter validate an info object with ValidaDados before touching rows or
' calling the base class, while Delete goes straight to the base delete and then removes the local
' copy. Nested WhereClause, AggregateClause and JoinClause types register conditions on the
' entity's Query, caching one object per column while their TearOff types build new ones.
' Parameters, ColumnNames, the COM column-name class, CreateParameters and MyFields each list the
' same eighteen columns and have to change together.
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Data
Imports Microsoft.VisualBasic

''' <summary>
''' Abstract base for the table entity. A concrete class derives from it, and Delete creates one as
''' IntegracaoProcessoPagtoHCM. The typed properties read and write the current row of the loaded
''' set.
''' </summary>
Public MustInherit Class _IntegracaoProcessoPagtoHCM
	Inherits SqlClientEntity

		''' <summary>
		''' Every statement builder here, and every where and aggregate registration, reads
		''' QuerySource when it runs, not when the clause object is created. So this assignment has
		''' to happen before any load or query work. The JoinCondition calls in TearOffJoinParameter
		''' pass the table name as a separate literal, so renaming the table means changing both.
		''' </summary>
		Public Sub New() 
			' Table name used by every statement this entity builds and by the where, aggregate
			' and join helpers.
			Me.QuerySource = "IntegracaoProcessoPagtoHCM"
		End Sub

		''' <summary>
		''' Only calls the base AddNew. The overload that takes an info object calls that base
		''' method and then assigns every column at once, so it relies on the added row being the
		''' one the typed properties address.
		''' </summary>
		Public Overrides Sub AddNew()
			MyBase.AddNew()
		End Sub

		''' <summary>
		''' Reads every row and column in one statement, with no parameters and no condition in its
		''' text, so the loaded set can be as large as the table. The Boolean is whatever
		''' LoadFromSql returns, passed through unchanged.
		''' </summary>
		Public Function LoadAll() As Boolean
			' QuerySource has no brackets here but does in the other statements. Both forms work
			' for this plain identifier.
			Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
		End Function

		''' <summary>
		''' The parameter declaration text goes in front of the SELECT, so the key travels as a
		''' parameter in the dictionary. wherePK is still empty when SQL is first built. The
		''' primary-key condition is appended only at the LoadFromSql call, after GetWherePrimaryKey
		''' has run, so the call must keep the "SQL + wherePK" form.
		''' </summary>
		Public Overridable Function LoadByPrimaryKey(Num_iph As Integer) As Boolean
			' The same dictionary feeds both the declaration text and LoadFromSql, so the declared
			' parameter and the bound value come from one entry and cannot drift apart.
			Dim parameters As New System.Collections.Specialized.ListDictionary()
			Dim wherePK As String = ""

			' The key goes in as a parameter value, never as SQL text. For Num_iph 42 the
			' dictionary holds one entry: the @Num_iph Int parameter read from the Parameters
			' class, mapped to 42.
			parameters.Add(_IntegracaoProcessoPagtoHCM.Parameters.Num_iph, Num_iph)
			' The declaration text is built from the dictionary as it stands at this point, so a
			' parameter added to the dictionary afterwards would be missing from this text while
			' still being passed to LoadFromSql.
			Dim sqlParameters As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
			Dim SQL As String = sqlParameters + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePK
			wherePK = MyBase.GetWherePrimaryKey()

			Return MyBase.LoadFromSql(SQL + wherePK, parameters)
		End Function

		''' <summary>
		''' Created on the first call and reused for the life of this entity.
		''' </summary>
		Public Function ColumnNamesCOM() As IntegracaoProcessoPagtoHCMColumnNames

			If xp Is Nothing Then
				xp = New IntegracaoProcessoPagtoHCMColumnNames()
			End If
			Return xp

		End Function

	#Region "Columns"
		
		''' <summary>
		''' Each column property hands its MyFields slot and its column name to GetField and
		''' converts through the getter or setter that matches the column's SqlDbType in Parameters,
		''' here Int to Integer. Num_iph is the identity key, so a value set here is left out of the
		''' column list that GetInsertCommand builds.
		''' </summary>
		Public Overridable Property Num_iph() As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_iph, "Num_iph"))
			End Get
			Set 
				MyBase.SetInteger(MyBase.GetField(Me.fields.Num_iph, "Num_iph"), Value)
			End Set
		End Property
		
		''' <summary>
		''' Short matches the SmallInt parameter, so only values from -32768 to 32767 fit. AddNew
		''' and GetInfoData copy this column with no null test.
		''' </summary>
		Public Overridable Property CodCifHCM_iph() As Short
			Get
				Return MyBase.GetShort(MyBase.GetField(Me.fields.CodCifHCM_iph, "CodCifHCM_iph"))
			End Get
			Set 
				MyBase.SetShort(MyBase.GetField(Me.fields.CodCifHCM_iph, "CodCifHCM_iph"), Value)
			End Set
		End Property
		
		''' <summary>
		''' Integer for an Int column. AddNew copies it from the info object only when that object's
		''' column is not null, and GetInfoData copies it back only when the row's column is not
		''' null. This gives NULL a path in both directions.
		''' </summary>
		Public Overridable Property CodForn_iph() As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodForn_iph, "CodForn_iph"))
			End Get
			Set 
				MyBase.SetInteger(MyBase.GetField(Me.fields.CodForn_iph, "CodForn_iph"), Value)
			End Set
		End Property
		
		''' <summary>
		''' Boolean for a Bit column. AddNew and GetInfoData copy it with no null test, unlike the
		''' nullable columns such as CodForn_iph.
		''' </summary>
		Public Overridable Property GerarDocFiscal_iph() As Boolean
			Get
				Return MyBase.GetBoolean(MyBase.GetField(Me.fields.GerarDocFiscal_iph, "GerarDocFiscal_iph"))
			End Get
			Set 
				MyBase.SetBoolean(MyBase.GetField(Me.fields.GerarDocFiscal_iph, "GerarDocFiscal_iph"), Value)
			End Set
		End Property
		
		''' <summary>
		''' String for a VarChar column declared with size 2 in Parameters. This property checks no
		''' length. The size belongs to the parameter built for the commands.
		''' </summary>
		Public Overridable Property EspecieDoc_iph() As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.EspecieDoc_iph, "EspecieDoc_iph"))
			End Get
			Set 
				MyBase.SetString(MyBase.GetField(Me.fields.EspecieDoc_iph, "EspecieDoc_iph"), Value)
			End Set
		End Property
		
		''' <summary>
		''' Held as Byte (TinyInt), so the value ranges from 0 to 255.
		''' </summary>
		Public Overridable Property DtDocFiscal_iph() As Byte
			Get
				' AddNew writes NULL here when the info object's column is null, rather than
				' storing 0, and GetInfoData skips the column when the row holds NULL.
				Return MyBase.GetByte(MyBase.GetField(Me.fields.DtDocFiscal_iph, "DtDocFiscal_iph"))
			End Get
			Set 
				MyBase.SetByte(MyBase.GetField(Me.fields.DtDocFiscal_iph, "DtDocFiscal_iph"), Value)
			End Set
		End Property
		
		''' <summary>
		''' VarChar with size 8 in Parameters. ValidaDadosNotNull rejects an info object whose value
		''' here is Nothing, so AddNew never reaches its direct copy of this column with Nothing.
		''' </summary>
		Public Overridable Property UsrAlteracao_iph() As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.UsrAlteracao_iph, "UsrAlteracao_iph"))
			End Get
			Set 
				MyBase.SetString(MyBase.GetField(Me.fields.UsrAlteracao_iph, "UsrAlteracao_iph"), Value)
			End Set
		End Property
		
		''' <summary>
		''' DateTime column. ValidaDadosNotNull treats the default Date value as unset, so AddNew
		''' copies only a value that differs from it.
		''' </summary>
		Public Overridable Property DtAlteracao_iph() As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DtAlteracao_iph, "DtAlteracao_iph"))
			End Get
			Set 
				MyBase.SetDateTime(MyBase.GetField(Me.fields.DtAlteracao_iph, "DtAlteracao_iph"), Value)
			End Set
		End Property
		
		''' <summary>
		''' Byte for TinyInt, like DtDocFiscal_iph, so the range is 0 to 255. Unlike
		''' DtDocFiscal_iph, AddNew and GetInfoData copy it with no null test.
		''' </summary>
		Public Overridable Property TipoFornecedor_iph() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoFornecedor_iph, "TipoFornecedor_iph"))
			End Get
			Set 
				MyBase.SetByte(MyBase.GetField(Me.fields.TipoFornecedor_iph, "TipoFornecedor_iph"), Value)
			End Set
		End Property
		
		''' <summary>
		''' Bit column read and written as Boolean. It is copied without a null test in both AddNew
		''' and GetInfoData.
		''' </summary>
		Public Overridable Property AgruparProcesso_iph() As Boolean
			Get
				Return MyBase.GetBoolean(MyBase.GetField(Me.fields.AgruparProcesso_iph, "AgruparProcesso_iph"))
			End Get
			Set 
				MyBase.SetBoolean(MyBase.GetField(Me.fields.AgruparProcesso_iph, "AgruparProcesso_iph"), Value)
			End Set
		End Property
		
		''' <summary>
		''' Integer column that AddNew and GetInfoData treat as nullable, copying it only when the
		''' source column is not null.
		''' </summary>
		Public Overridable Property CodFornProcAgrupado_iph() As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodFornProcAgrupado_iph, "CodFornProcAgrupado_iph"))
			End Get
			Set 
				MyBase.SetInteger(MyBase.GetField(Me.fields.CodFornProcAgrupado_iph, "CodFornProcAgrupado_iph"), Value)
			End Set
		End Property
		
		''' <summary>
		''' Boolean column copied directly in AddNew and GetInfoData, in the same way as
		''' AgruparProcesso_iph.
		''' </summary>
		Public Overridable Property AgruparComOutrosCIF_iph() As Boolean
			Get
				Return MyBase.GetBoolean(MyBase.GetField(Me.fields.AgruparComOutrosCIF_iph, "AgruparComOutrosCIF_iph"))
			End Get
			Set 
				MyBase.SetBoolean(MyBase.GetField(Me.fields.AgruparComOutrosCIF_iph, "AgruparComOutrosCIF_iph"), Value)
			End Set
		End Property
		
		''' <summary>
		''' Bit column, copied with no null test in both directions.
		''' </summary>
		Public Overridable Property Encargo_iph() As Boolean
			Get
				Return MyBase.GetBoolean(MyBase.GetField(Me.fields.Encargo_iph, "Encargo_iph"))
			End Get
			Set 
				MyBase.SetBoolean(MyBase.GetField(Me.fields.Encargo_iph, "Encargo_iph"), Value)
			End Set
		End Property
		
		''' <summary>
		''' Bit column and the last of the Boolean group. It is copied unconditionally like the
		''' others.
		''' </summary>
		Public Overridable Property ProcServico_iph() As Boolean
			Get
				Return MyBase.GetBoolean(MyBase.GetField(Me.fields.ProcServico_iph, "ProcServico_iph"))
			End Get
			Set 
				MyBase.SetBoolean(MyBase.GetField(Me.fields.ProcServico_iph, "ProcServico_iph"), Value)
			End Set
		End Property
		
		''' <summary>
		''' VarChar with size 10 in Parameters, the same size as CodIns_iph. AddNew and GetInfoData
		''' treat it as nullable.
		''' </summary>
		Public Overridable Property CodComp_iph() As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.CodComp_iph, "CodComp_iph"))
			End Get
			Set 
				MyBase.SetString(MyBase.GetField(Me.fields.CodComp_iph, "CodComp_iph"), Value)
			End Set
		End Property
		
		''' <summary>
		''' TinyInt held as Byte, so 0 to 255. AddNew and GetInfoData treat it as nullable.
		''' </summary>
		Public Overridable Property TipoImposto_iph() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoImposto_iph, "TipoImposto_iph"))
			End Get
			Set 
				MyBase.SetByte(MyBase.GetField(Me.fields.TipoImposto_iph, "TipoImposto_iph"), Value)
			End Set
		End Property
		
		''' <summary>
		''' Int column that AddNew and GetInfoData treat as nullable.
		''' </summary>
		Public Overridable Property NumCimp_iph() As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCimp_iph, "NumCimp_iph"))
			End Get
			Set 
				MyBase.SetInteger(MyBase.GetField(Me.fields.NumCimp_iph, "NumCimp_iph"), Value)
			End Set
		End Property
		
		''' <summary>
		''' VarChar with size 10. It is the last non-key parameter appended in CreateParameters, so
		''' it binds to the last column of the INSERT.
		''' </summary>
		Public Overridable Property CodIns_iph() As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.CodIns_iph, "CodIns_iph"))
			End Get
			Set 
				MyBase.SetString(MyBase.GetField(Me.fields.CodIns_iph, "CodIns_iph"), Value)
			End Set
		End Property
		

	#End Region	

	#Region "String Properties"

		''' <summary>
		''' In these string properties an empty string and NULL are the same thing. The getters
		''' return String.Empty for NULL, and the setters store NULL for String.Empty. A string
		''' column set to "" is therefore written as NULL, not as an empty value.
		''' </summary>
		Public Overridable Property s_Num_iph() As String
			Get
				' The null test comes first, so GetIntegerAsString runs only for a non-null
				' column, and the empty string is the only text a NULL produces.
				If Me.IsColumnNull("Num_iph") Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_iph, "Num_iph"))
				End If
			End Get
			Set
				' VB string equality treats Nothing as equal to the empty string, so assigning
				' Nothing also stores NULL. A single space is not equal to String.Empty, so it
				' goes on to SetIntegerAsString instead of becoming NULL.
				If String.Empty = value Then
					MyBase.SetColumnNull("Num_iph")
				Else
					' Going through the typed Num_iph setter writes the same GetField slot as a
					' direct assignment. The text only decides which Integer SetIntegerAsString
					' returns.
					Me.Num_iph = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property
		
		Public Overridable Property s_CodCifHCM_iph() As String
			Get
				' Same null-first order as s_Num_iph, using the Short conversion helpers.
				If Me.IsColumnNull("CodCifHCM_iph") Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.CodCifHCM_iph, "CodCifHCM_iph"))
				End If
			End Get
			Set
				If String.Empty = value Then
					MyBase.SetColumnNull("CodCifHCM_iph")
				Else
					' SetShortAsString returns a Short, so the typed setter receives a value that
					' already lies in the SmallInt range.
					Me.CodCifHCM_iph = MyBase.SetShortAsString(value)
				End If
			End Set
		End Property
		
		Public Overridable Property s_CodForn_iph() As String
			Get
				If Me.IsColumnNull("CodForn_iph") Then
					Return String.Empty
				Else
					' A non-null Int value is turned into text by GetIntegerAsString. NULL never
					' reaches it.
					Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodForn_iph, "CodForn_iph"))
				End If
			End Get
			Set
				If String.Empty = value Then
					MyBase.SetColumnNull("CodForn_iph")
				Else
					' Empty text clears the column to NULL. This is the same state AddNew produces
					' when the info object's CodForn_iph is null.
					Me.CodForn_iph = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property
		
		Public Overridable Property s_GerarDocFiscal_iph() As String
			Get
				If Me.IsColumnNull("GerarDocFiscal_iph") Then
					Return String.Empty
				Else
					' GetBooleanAsString decides the exact spelling of the Bit value.
					Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.GerarDocFiscal_iph, "GerarDocFiscal_iph"))
				End If
			End Get
			Set
				If String.Empty = value Then
					MyBase.SetColumnNull("GerarDocFiscal_iph")
				Else
					' The spellings SetBooleanAsString accepts decide which non-empty strings can
					' be stored. The empty string never reaches it.
					Me.GerarDocFiscal_iph = MyBase.SetBooleanAsString(value)
				End If
			End Set
		End Property
		
		Public Overridable Property s_EspecieDoc_iph() As String
			Get
				If Me.IsColumnNull("EspecieDoc_iph") Then
					Return String.Empty
				Else
					' A non-null VarChar value goes through GetStringAsString. A NULL returns
					' String.Empty without calling it.
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.EspecieDoc_iph, "EspecieDoc_iph"))
				End If
			End Get
			Set
				If String.Empty = value Then
					MyBase.SetColumnNull("EspecieDoc_iph")
				Else
					' Only non-empty text reaches SetStringAsString. This setter does not check
					' length against the size-2 parameter.
					Me.EspecieDoc_iph = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property
		
		Public Overridable Property s_DtDocFiscal_iph() As String
			Get
				If Me.IsColumnNull("DtDocFiscal_iph") Then
					Return String.Empty
				Else
					' The column is a Byte, so the text read here comes from a value between 0 and
					' 255.
					Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.DtDocFiscal_iph, "DtDocFiscal_iph"))
				End If
			End Get
			Set
				If String.Empty = value Then
					MyBase.SetColumnNull("DtDocFiscal_iph")
				Else
					' SetByteAsString returns a Byte, so the typed setter receives a value between
					' 0 and 255.
					Me.DtDocFiscal_iph = MyBase.SetByteAsString(value)
				End If
			End Set
		End Property
		
		Public Overridable Property s_UsrAlteracao_iph() As String
			Get
				If Me.IsColumnNull("UsrAlteracao_iph") Then
					Return String.Empty
				Else
					' Same null-first read as the other string columns. UsrAlteracao_iph is
					' VarChar with size 8.
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrAlteracao_iph, "UsrAlteracao_iph"))
				End If
			End Get
			Set
				If String.Empty = value Then
					MyBase.SetColumnNull("UsrAlteracao_iph")
				Else
					' Assigning an empty string here stores NULL. Such a row still passes this
					' class's validation only if the info object later copied into it carries a
					' non-Nothing value.
					Me.UsrAlteracao_iph = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property
		
		Public Overridable Property s_DtAlteracao_iph() As String
			Get
				If Me.IsColumnNull("DtAlteracao_iph") Then
					Return String.Empty
				Else
					' GetDateTimeAsString produces the date text. Assigning that same text back
					' goes through SetDateTimeAsString, so a round trip depends on the two helpers
					' using compatible formats.
					Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DtAlteracao_iph, "DtAlteracao_iph"))
				End If
			End Get
			Set
				If String.Empty = value Then
					MyBase.SetColumnNull("DtAlteracao_iph")
				Else
					' The DateTime that SetDateTimeAsString returns goes through the typed setter,
					' the same path as a direct DtAlteracao_iph assignment.
					Me.DtAlteracao_iph = MyBase.SetDateTimeAsString(value)
				End If
			End Set
		End Property
		
		Public Overridable Property s_TipoFornecedor_iph() As String
			Get
				If Me.IsColumnNull("TipoFornecedor_iph") Then
					Return String.Empty
				Else
					' Byte column read through GetByteAsString, like DtDocFiscal_iph.
					Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TipoFornecedor_iph, "TipoFornecedor_iph"))
				End If
			End Get
			Set
				If String.Empty = value Then
					MyBase.SetColumnNull("TipoFornecedor_iph")
				Else
					' Non-empty text becomes the Byte that SetByteAsString returns.
					Me.TipoFornecedor_iph = MyBase.SetByteAsString(value)
				End If
			End Set
		End Property
		
		Public Overridable Property s_AgruparProcesso_iph() As String
			Get
				If Me.IsColumnNull("AgruparProcesso_iph") Then
					Return String.Empty
				Else
					' Same Boolean text conversion as s_GerarDocFiscal_iph.
					Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.AgruparProcesso_iph, "AgruparProcesso_iph"))
				End If
			End Get
			Set
				If String.Empty = value Then
					MyBase.SetColumnNull("AgruparProcesso_iph")
				Else
					Me.AgruparProcesso_iph = MyBase.SetBooleanAsString(value)
				End If
			End Set
		End Property
		
		Public Overridable Property s_CodFornProcAgrupado_iph() As String
			Get
				If Me.IsColumnNull("CodFornProcAgrupado_iph") Then
					Return String.Empty
				Else
					' Integer column. NULL gives String.Empty, and any other value goes through
					' GetIntegerAsString.
					Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodFornProcAgrupado_iph, "CodFornProcAgrupado_iph"))
				End If
			End Get
			Set
				If String.Empty = value Then
					MyBase.SetColumnNull("CodFornProcAgrupado_iph")
				Else
					' Empty text or Nothing stores NULL. Any other text goes through
					' SetIntegerAsString and the typed setter.
					Me.CodFornProcAgrupado_iph = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property
		
		Public Overridable Property s_AgruparComOutrosCIF_iph() As String
			Get
				If Me.IsColumnNull("AgruparComOutrosCIF_iph") Then
					Return String.Empty
				Else
					Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.AgruparComOutrosCIF_iph, "AgruparComOutrosCIF_iph"))
				End If
			End Get
			Set
				If String.Empty = value Then
					MyBase.SetColumnNull("AgruparComOutrosCIF_iph")
				Else
					' Boolean text goes through SetBooleanAsString. Empty text stores NULL even
					' though AddNew copies this column without a null test.
					Me.AgruparComOutrosCIF_iph = MyBase.SetBooleanAsString(value)
				End If
			End Set
		End Property
		
		Public Overridable Property s_Encargo_iph() As String
			Get
				If Me.IsColumnNull("Encargo_iph") Then
					Return String.Empty
				Else
					Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.Encargo_iph, "Encargo_iph"))
				End If
			End Get
			Set
				If String.Empty = value Then
					MyBase.SetColumnNull("Encargo_iph")
				Else
					' Same Boolean handling as the other Bit columns.
					Me.Encargo_iph = MyBase.SetBooleanAsString(value)
				End If
			End Set
		End Property
		
		Public Overridable Property s_ProcServico_iph() As String
			Get
				If Me.IsColumnNull("ProcServico_iph") Then
					Return String.Empty
				Else
					Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.ProcServico_iph, "ProcServico_iph"))
				End If
			End Get
			Set
				If String.Empty = value Then
					MyBase.SetColumnNull("ProcServico_iph")
				Else
					' Same Boolean handling. Empty text stores NULL.
					Me.ProcServico_iph = MyBase.SetBooleanAsString(value)
				End If
			End Set
		End Property
		
		Public Overridable Property s_CodComp_iph() As String
			Get
				If Me.IsColumnNull("CodComp_iph") Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodComp_iph, "CodComp_iph"))
				End If
			End Get
			Set
				If String.Empty = value Then
					MyBase.SetColumnNull("CodComp_iph")
				Else
					' CodComp_iph is VarChar with size 10. Empty text becomes NULL, not an empty
					' value.
					Me.CodComp_iph = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property
		
		Public Overridable Property s_TipoImposto_iph() As String
			Get
				If Me.IsColumnNull("TipoImposto_iph") Then
					Return String.Empty
				Else
					' TinyInt column read through GetByteAsString.
					Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TipoImposto_iph, "TipoImposto_iph"))
				End If
			End Get
			Set
				If String.Empty = value Then
					MyBase.SetColumnNull("TipoImposto_iph")
				Else
					' SetByteAsString returns a Byte, so the value stays within 0 to 255.
					Me.TipoImposto_iph = MyBase.SetByteAsString(value)
				End If
			End Set
		End Property
		
		Public Overridable Property s_NumCimp_iph() As String
			Get
				If Me.IsColumnNull("NumCimp_iph") Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCimp_iph, "NumCimp_iph"))
				End If
			End Get
			Set
				If String.Empty = value Then
					MyBase.SetColumnNull("NumCimp_iph")
				Else
					' Integer column. Empty text stores NULL, which AddNew's null test also
					' produces from a null info value.
					Me.NumCimp_iph = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property
		
		Public Overridable Property s_CodIns_iph() As String
			Get
				If Me.IsColumnNull("CodIns_iph") Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodIns_iph, "CodIns_iph"))
				End If
			End Get
			Set
				If String.Empty = value Then
					MyBase.SetColumnNull("CodIns_iph")
				Else
					' The last string property. It follows the same NULL rule for empty text as
					' every other s_ property in this region.
					Me.CodIns_iph = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property
		

	#End Region	

	#Region "Where Clause"
		''' <summary>
		''' One WhereClause per entity, created on first use and kept after that.
		''' </summary>
		Public ReadOnly Property Where() As WhereClause
			Get
				If _whereClause Is Nothing then
					' Passing Me gives the clause the entity whose Query receives every condition
					' the clause registers.
					_whereClause = New WhereClause(Me)
				End If
				Return _whereClause
			End Get
		End Property

		''' <summary>
		''' Stays Nothing until Where is first read.
		''' </summary>
		Private _whereClause As WhereClause = Nothing
	#End Region	

	#Region "Aggregate Clause"
		''' <summary>
		''' One AggregateClause per entity, created on first use and kept after that.
		''' </summary>
		Public ReadOnly Property Aggregate() As AggregateClause
			Get
				If _aggregateClause Is Nothing then
					' Passing Me ties the aggregate clause to this entity's Query, the same one
					' the where clause and joins use.
					_aggregateClause = New AggregateClause(Me)
				End If
				Return _aggregateClause
			End Get
		End Property

		Private _aggregateClause As AggregateClause = Nothing
	#End Region

		''' <summary>
		''' Builds an INSERT that leaves out the key and reads the generated identity back through
		''' an output parameter.
		''' </summary>
		Protected Overrides Function GetInsertCommand() As UAUADODB.Command
			' A new command on each call, so the parameter collection starts empty before
			' CreateParameters fills it.
			Dim cmd As UAUADODB.Command = New CommandClass()
			Dim columns As New System.Text.StringBuilder
			Dim values As New System.Text.StringBuilder
			' Text command: ADO binds the ? markers below by position, in collection order.
			cmd.CommandType = CommandTypeEnum.adCmdText

			' Appends all 18 parameters in CreateParameters order, with the key last. The loop
			' below and the final ? marker both depend on that order.
			CreateParameters(cmd)

			Dim p As UAUADODB.Parameter
			' Walks the collection in append order. For the first parameter, @CodCifHCM_iph, the
			' loop adds "[CodCifHCM_iph]," to columns and "?," to values. After the 17 non-key
			' parameters, each list has 17 entries and one trailing comma.
			For Each p In cmd.Parameters
				' Num_iph is the identity column, so it is left out of the column and value lists.
				' The server assigns its value.
				if p.Name <> Parameters.Num_iph.Name then
					columns.Append("[")
					' Stripping the @ depends on each parameter name being the column name with @
					' in front, as the Parameters class builds them. "@CodForn_iph" becomes
					' "[CodForn_iph],".
					columns.Append(p.Name.Replace("@", ""))
					columns.Append("],")
					' One marker per column added, so the column list and the VALUES list always
					' have the same length.
					values.Append("?,")
				end if
			Next


			' Insert Command
			Dim tmpParam As UAUADODB.Parameter = New ParameterClass()


				' Num_iph stays in the parameter collection as an output, so the SCOPE_IDENTITY
				' value has a parameter to land in.
				tmpParam = cmd.Parameters(Parameters.Num_iph.Name)
				tmpParam.Direction = ParameterDirectionEnum.adParamOutput

			' The statement has one "?" per column in VALUES, plus a last "?" for SCOPE_IDENTITY.
			' ADO binds "?" markers by position. The order from CreateParameters, with Num_iph
			' appended last, is what lines the values up with their columns. With the 17 non-key
			' columns that gives 18 markers for 18 parameters. Taking Length - 1 characters cuts
			' the trailing comma from both lists.
			cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object(){Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1), "?"})

			' The command is returned without running it. The base class receives it with Num_iph
			' already set as an output.
			Return cmd
		End Function

		''' <summary>
		''' All 18 parameters, key included, are appended before GetSQLUpdate builds the text from
		''' that collection.
		''' </summary>
		Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
			' A new command with an empty collection on each call, like the insert.
			Dim cmd As UAUADODB.Command = New CommandClass()
			cmd.CommandType = CommandTypeEnum.adCmdText

			' The update keeps every column, the key included. The key's direction is left as
			' Parameters created it, since the output direction set in GetInsertCommand was on a
			' different parameter object.
			CreateParameters(cmd)

			' Updating
			cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

			Return cmd
		End Function

		''' <summary>
		''' Only the key parameter is appended, so the delete depends on Num_iph alone. The
		''' declaration text from CriaDeclaracaoParametros comes first, then the DELETE with the
		''' primary-key condition.
		''' </summary>
		Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
			Dim columns As New System.Text.StringBuilder
			Dim cmd As UAUADODB.Command = New CommandClass()

			cmd.CommandType = CommandTypeEnum.adCmdText

			' Only @Num_iph is in the collection, so the declaration text below declares just the
			' key.
			cmd.Parameters.Append(Parameters.Num_iph)

			' Assigned with = first, so any text from an earlier use is replaced before the DELETE
			' is appended with +=.
			cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

			' The condition text comes from the base GetWherePrimaryKey, the same source
			' LoadByPrimaryKey uses, so loading by key and deleting by key build their conditions
			' in the same way.
			cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

			Return cmd
		End Function

		''' <summary>
		''' Order matters for the positional binding in GetInsertCommand: every non-key column comes
		''' first and Num_iph comes last. Moving Num_iph, or adding a column after it, would bind
		''' the identity output to a data column. A new column has to be added here and also in
		''' Parameters, ColumnNames, the ComClass names and MyFields.
		''' </summary>
		Private Sub CreateParameters(cmd As UAUADODB.Command)
			' The first append becomes the first column of the INSERT column list and the first ?
			' marker.
			cmd.Parameters.Append(Parameters.CodCifHCM_iph)
			cmd.Parameters.Append(Parameters.CodForn_iph)
			cmd.Parameters.Append(Parameters.GerarDocFiscal_iph)
			cmd.Parameters.Append(Parameters.EspecieDoc_iph)
			cmd.Parameters.Append(Parameters.DtDocFiscal_iph)
			cmd.Parameters.Append(Parameters.UsrAlteracao_iph)
			cmd.Parameters.Append(Parameters.DtAlteracao_iph)
			cmd.Parameters.Append(Parameters.TipoFornecedor_iph)
			cmd.Parameters.Append(Parameters.AgruparProcesso_iph)
			cmd.Parameters.Append(Parameters.CodFornProcAgrupado_iph)
			cmd.Parameters.Append(Parameters.AgruparComOutrosCIF_iph)
			cmd.Parameters.Append(Parameters.Encargo_iph)
			cmd.Parameters.Append(Parameters.ProcServico_iph)
			cmd.Parameters.Append(Parameters.CodComp_iph)
			cmd.Parameters.Append(Parameters.TipoImposto_iph)
			cmd.Parameters.Append(Parameters.NumCimp_iph)
			cmd.Parameters.Append(Parameters.CodIns_iph)
			cmd.Parameters.Append(Parameters.Num_iph)
		End Sub

		''' <summary>
		''' Num_iph is both the primary key and the identity column. GetInsertCommand and
		''' GetDeleteCommand assume this single-column key.
		''' </summary>
		Protected Overrides Function GetPrimaryKeyFields() As String() 
			' A new array is built on each call, so a caller that changes the returned array does
			' not affect later calls.
			Return New String() {"Num_iph"}
		End Function

		Protected Overrides Function GetIdentityField() As String
			' A literal rather than ColumnNames.Num_iph, so renaming the key column means changing
			' this string, GetPrimaryKeyFields and the constants together.
			Return "Num_iph"
		End Function

		''' <summary>
		''' Positions the cursor by rewinding and stepping forward, so the cost grows with Index. An
		''' Index at or past RowCount leaves the cursor on the last row. Zero or a negative Index
		''' leaves it on the first row. With RowCount 5, Index 2 makes two MoveNext calls and lands
		''' on the third row, and Index 9 makes four calls and ends on the last row.
		''' </summary>
		Public Sub Item(Index As Integer)

			If Not (Index < MyBase.RowCount) Then
				MyBase.Rewind()
				' 0 To RowCount - 2 gives RowCount - 1 steps, exactly the distance from the first
				' row to the last. With RowCount 1 the loop runs zero times and the cursor stays
				' on the only row.
				For i As Integer = 0 To MyBase.RowCount - 2
					MyBase.MoveNext()
				Next
			ElseIf Index <= 0 Then
				MyBase.Rewind()
			Else
				MyBase.Rewind()
				' 0 To Index - 1 runs Index times. Index 1 makes one MoveNext and lands on the
				' second row.
				For i As Integer = 0 To Index - 1
					MyBase.MoveNext()
				Next
			End If

		End Sub


	#Region "JoinsProxy"
		''' <summary>
		''' The proxy is handed to the query once, on first access. Later joins go into that same
		''' list.
		''' </summary>
		Public ReadOnly Property Joins() As JoinsProxy
			Get
				If _joins Is Nothing Then
					_joins = New JoinsProxy()
					' SetJoins receives the proxy only here, so the query and this property share
					' one list. Assigning a new object to _joins elsewhere would leave the query
					' holding the earlier list.
					Me.Query.SetJoins(_joins)
				End If
				Return _joins
			End Get
		End Property

		Private _joins As JoinsProxy = Nothing
	#End Region

		''' <summary>
		''' AddNew, Insert and Alter run this before anything changes. Delete does not, so a delete
		''' needs only the key.
		''' </summary>
		Private Sub ValidaDados(objIntegracaoProcessoPagtoHCMInfo As IntegracaoProcessoPagtoHCMInfo)
			' Throw without an argument rethrows the same exception with its stack trace intact.
			' These handlers, here and in the methods below, change nothing the caller sees.
			Try
			ValidaDadosNotNull(objIntegracaoProcessoPagtoHCMInfo)
			Catch ex As System.Exception
				Throw
			End Try
		End Sub
		Private Sub ValidaDELETE(Num_iph As Integer)

		End Sub
		''' <summary>
		''' Collects every missing required column before throwing, so one exception names all of
		''' them. With both missing, the list passed is "UsrAlteracao_iph,DtAlteracao_iph,",
		''' trailing comma included.
		''' </summary>
		Private Sub ValidaDadosNotNull(objIntegracaoProcessoPagtoHCMInfo As IntegracaoProcessoPagtoHCMInfo)
			' Starts empty and gains one name and a comma for each failed check. It is still empty
			' afterwards only when both checks passed.
			Dim BloqueioCamposNull As String = ""
			Try
				' Only Nothing is rejected. An empty user string passes this check.
				If objIntegracaoProcessoPagtoHCMInfo.UsrAlteracao_iph Is Nothing Then
					BloqueioCamposNull += "UsrAlteracao_iph,"
				End If 
				' #12:00:00 AM# is the default Date value, midnight on 1 January of year 1. A
				' DtAlteracao_iph that was never set still holds it.
				If objIntegracaoProcessoPagtoHCMInfo.DtAlteracao_iph = #12:00:00 AM# Then
					BloqueioCamposNull += "DtAlteracao_iph,"
				End If 
				If BloqueioCamposNull <> "" Then
					' Thrown after both checks, so one exception reports every failure. The first
					' argument is passed empty and the collected names second. A Nothing info
					' object fails before this, at the first property read, with the runtime's
					' null reference exception.
					Throw New ExceptionValoresInvalidos("", BloqueioCamposNull)
				End If
			Catch ex As System.Exception
				Throw
			End Try
		End Sub

		''' <summary>
		''' Validation comes first, so a rejected info object leaves the loaded rows untouched. If a
		''' loaded row has the same primary key, that row is overwritten in place; otherwise a new
		''' row is appended. Num_iph itself is never copied onto the row here.
		''' </summary>
		Public Overloads Sub AddNew(objIntegracaoProcessoPagtoHCMInfo As IntegracaoProcessoPagtoHCMInfo)
			Try
				ValidaDados(objIntegracaoProcessoPagtoHCMInfo)

				' FindByPrimaryKey moves the cursor. Eof afterwards means no loaded row has this
				' key.
				If Me.RowCount <> 0 Then
					' The search uses the info object's Num_iph. An info object whose Num_iph was
					' never set and is still 0 matches only a loaded row keyed 0.
					Me.FindByPrimaryKey(objIntegracaoProcessoPagtoHCMInfo)
					If Me.DefaultView.Eof Then
						MyBase.AddNew()
					End If
				Else
					' On an empty set no row can match, so a new row is always added without
					' searching.
					MyBase.AddNew()
				End If

				' Columns copied with no null check are written as given. Nullable columns go
				' through IsColumnNull, so a missing value becomes NULL rather than the type's
				' default. For example, a null CodForn_iph stays NULL instead of turning into 0.
				Me.CodCifHCM_iph = objIntegracaoProcessoPagtoHCMInfo.CodCifHCM_iph
				' The column name comes from the info object's ColumnNames(). That name is then
				' passed to this entity's SetColumnNull, so both classes have to use the same
				' column strings.
				If objIntegracaoProcessoPagtoHCMInfo.IsColumnNull(objIntegracaoProcessoPagtoHCMInfo.ColumnNames().CodForn_iph) Then
					Me.SetColumnNull(objIntegracaoProcessoPagtoHCMInfo.ColumnNames().CodForn_iph)
				Else
					Me.CodForn_iph = objIntegracaoProcessoPagtoHCMInfo.CodForn_iph
				End If 
				Me.GerarDocFiscal_iph = objIntegracaoProcessoPagtoHCMInfo.GerarDocFiscal_iph
				If objIntegracaoProcessoPagtoHCMInfo.IsColumnNull(objIntegracaoProcessoPagtoHCMInfo.ColumnNames().EspecieDoc_iph) Then
					Me.SetColumnNull(objIntegracaoProcessoPagtoHCMInfo.ColumnNames().EspecieDoc_iph)
				Else
					Me.EspecieDoc_iph = objIntegracaoProcessoPagtoHCMInfo.EspecieDoc_iph
				End If 
				If objIntegracaoProcessoPagtoHCMInfo.IsColumnNull(objIntegracaoProcessoPagtoHCMInfo.ColumnNames().DtDocFiscal_iph) Then
					Me.SetColumnNull(objIntegracaoProcessoPagtoHCMInfo.ColumnNames().DtDocFiscal_iph)
				Else
					Me.DtDocFiscal_iph = objIntegracaoProcessoPagtoHCMInfo.DtDocFiscal_iph
				End If 
				' Copied without a null test. ValidaDados has already rejected Nothing for this
				' column.
				Me.UsrAlteracao_iph = objIntegracaoProcessoPagtoHCMInfo.UsrAlteracao_iph
				' Also copied directly. Validation has already ruled out the default Date value.
				Me.DtAlteracao_iph = objIntegracaoProcessoPagtoHCMInfo.DtAlteracao_iph
				' TipoFornecedor_iph and the Boolean columns after it are copied with no null
				' test, so the info object's value, default or not, is written to the row.
				Me.TipoFornecedor_iph = objIntegracaoProcessoPagtoHCMInfo.TipoFornecedor_iph
				Me.AgruparProcesso_iph = objIntegracaoProcessoPagtoHCMInfo.AgruparProcesso_iph
				If objIntegracaoProcessoPagtoHCMInfo.IsColumnNull(objIntegracaoProcessoPagtoHCMInfo.ColumnNames().CodFornProcAgrupado_iph) Then
					Me.SetColumnNull(objIntegracaoProcessoPagtoHCMInfo.ColumnNames().CodFornProcAgrupado_iph)
				Else
					Me.CodFornProcAgrupado_iph = objIntegracaoProcessoPagtoHCMInfo.CodFornProcAgrupado_iph
				End If 
				Me.AgruparComOutrosCIF_iph = objIntegracaoProcessoPagtoHCMInfo.AgruparComOutrosCIF_iph
				Me.Encargo_iph = objIntegracaoProcessoPagtoHCMInfo.Encargo_iph
				Me.ProcServico_iph = objIntegracaoProcessoPagtoHCMInfo.ProcServico_iph
				If objIntegracaoProcessoPagtoHCMInfo.IsColumnNull(objIntegracaoProcessoPagtoHCMInfo.ColumnNames().CodComp_iph) Then
					Me.SetColumnNull(objIntegracaoProcessoPagtoHCMInfo.ColumnNames().CodComp_iph)
				Else
					Me.CodComp_iph = objIntegracaoProcessoPagtoHCMInfo.CodComp_iph
				End If 
				If objIntegracaoProcessoPagtoHCMInfo.IsColumnNull(objIntegracaoProcessoPagtoHCMInfo.ColumnNames().TipoImposto_iph) Then
					Me.SetColumnNull(objIntegracaoProcessoPagtoHCMInfo.ColumnNames().TipoImposto_iph)
				Else
					Me.TipoImposto_iph = objIntegracaoProcessoPagtoHCMInfo.TipoImposto_iph
				End If 
				If objIntegracaoProcessoPagtoHCMInfo.IsColumnNull(objIntegracaoProcessoPagtoHCMInfo.ColumnNames().NumCimp_iph) Then
					Me.SetColumnNull(objIntegracaoProcessoPagtoHCMInfo.ColumnNames().NumCimp_iph)
				Else
					Me.NumCimp_iph = objIntegracaoProcessoPagtoHCMInfo.NumCimp_iph
				End If 
				If objIntegracaoProcessoPagtoHCMInfo.IsColumnNull(objIntegracaoProcessoPagtoHCMInfo.ColumnNames().CodIns_iph) Then
					Me.SetColumnNull(objIntegracaoProcessoPagtoHCMInfo.ColumnNames().CodIns_iph)
				Else
					Me.CodIns_iph = objIntegracaoProcessoPagtoHCMInfo.CodIns_iph
				End If 
			Catch ex As System.Exception
				Throw
			End Try
		End Sub

		''' <summary>
		''' The key returned is read back from the info object after MyBase.Insert. It is whatever
		''' value the insert leaves there.
		''' </summary>
		Public Function Insert(objIntegracaoProcessoPagtoHCMInfo As IntegracaoProcessoPagtoHCMInfo) As Integer
			Try
				' Validation runs before the base insert, so a rejected object never reaches the
				' base Insert.
				ValidaDados(objIntegracaoProcessoPagtoHCMInfo)
				MyBase.Insert(objIntegracaoProcessoPagtoHCMInfo)
				Return objIntegracaoProcessoPagtoHCMInfo.Num_iph
			Catch ex As System.Exception
				Throw
			End Try
		End Function

		''' <summary>
		''' Validated the same way as Insert before the base class writes the change.
		''' </summary>
		Public Sub Alter(objIntegracaoProcessoPagtoHCMInfo As IntegracaoProcessoPagtoHCMInfo)
			Try
				ValidaDados(objIntegracaoProcessoPagtoHCMInfo)
				' Nothing here positions the cursor or touches loaded rows first. Which row
				' changes is left to the base Alter and the info object it receives.
				MyBase.Alter(objIntegracaoProcessoPagtoHCMInfo)
			Catch ex As System.Exception
				Throw
			End Try
		End Sub

		''' <summary>
		''' Builds an info object with only Num_iph set and passes it to the other overload, so
		''' deleting by key and by object follow the same path.
		''' </summary>
		Public Sub Delete(Num_iph AS Integer)
			Try
				ValidaDELETE(Num_iph)
				' A new info object carries only the key. Its other fields stay at their defaults,
				' and the delete path does not validate them.
				Dim objIntegracaoProcessoPagtoHCMInfo As New IntegracaoProcessoPagtoHCMInfo
				objIntegracaoProcessoPagtoHCMInfo.Num_iph = Num_iph
				' Me.Delete chooses the overload that takes an info object, so deleting by key
				' runs the base delete and the local row removal in the same order as a direct
				' call.
				Me.Delete(objIntegracaoProcessoPagtoHCMInfo)
			Catch ex As System.Exception
				Throw
			End Try
		End Sub

		''' <summary>
		''' MyBase.Delete runs first and the in-memory copy is removed afterwards. If the database
		''' delete throws, the loaded rows stay as they were.
		''' </summary>
		Public Sub Delete(objIntegracaoProcessoPagtoHCMInfo As IntegracaoProcessoPagtoHCMInfo)
			Dim objIntegracaoProcessoPagtoHCM as New IntegracaoProcessoPagtoHCM
			Try
				ValidaDELETE(objIntegracaoProcessoPagtoHCMInfo.Num_iph)
				MyBase.Delete(objIntegracaoProcessoPagtoHCMInfo)

				' With no rows loaded there is no local copy to remove.
				If Me.RowCount <> 0 Then
				' The search moves the cursor, so position and filter are saved here and restored
				' after, leaving the caller where they were.
				Me.ArmazenarPosicaoEFiltro()
					' A second info object carrying only the key is used for the search, so
					' FindByPrimaryKey compares the key alone, whatever else the caller's object
					' holds.
					Dim objIntegracaoProcessoPagtoHCMInfo2 As New IntegracaoProcessoPagtoHCMInfo
					objIntegracaoProcessoPagtoHCMInfo2.Num_iph = objIntegracaoProcessoPagtoHCMInfo.Num_iph
					Me.FindByPrimaryKey(objIntegracaoProcessoPagtoHCMInfo2)
					' Eof after the search means the deleted row was not among the loaded rows.
					' Nothing local is removed then, and position and filter are still restored.
					If Not Me.DefaultView.Eof Then
						' Removes the row the search has just made current, which is the match for
						' the deleted key.
						Me.DefaultView.Delete()
						' adAffectCurrent confirms the removal for the current row only. Pending
						' changes on other rows stay as they are.
						Me.AcceptChanges(AffectEnum.adAffectCurrent)
					End If
				' Inside the RowCount test, so it runs only when ArmazenarPosicaoEFiltro has run
				' first, and the two calls stay paired.
				Me.RestaurarPosicaoFiltro()
				End If
			Catch ex As System.Exception
				Throw
			End Try
		End Sub
		
		''' <summary>
		''' Copies the current row into a new info object.
		''' </summary>
		Public Function GetInfoData() As IntegracaoProcessoPagtoHCMInfo
			Dim objIntegracaoProcessoPagtoHCMInfo As New IntegracaoProcessoPagtoHCMInfo
			' The block is skipped when Eof or Bof is true, where there is no current row. The
			' info object then comes back with every field at its default.
			If (not Me.DefaultView.Eof) AndAlso (not Me.DefaultView.Bof) Then
				' The key is copied with no null test, like the other columns that AddNew also
				' copies directly.
				objIntegracaoProcessoPagtoHCMInfo.Num_iph = Me.Num_iph
				objIntegracaoProcessoPagtoHCMInfo.CodCifHCM_iph = Me.CodCifHCM_iph
				' For a null column the info field is not assigned and keeps its own default.
				If Not Me.IsColumnNull("CodForn_iph") Then
					objIntegracaoProcessoPagtoHCMInfo.CodForn_iph = Me.CodForn_iph
				End If 
				objIntegracaoProcessoPagtoHCMInfo.GerarDocFiscal_iph = Me.GerarDocFiscal_iph
				If Not Me.IsColumnNull("EspecieDoc_iph") Then
					objIntegracaoProcessoPagtoHCMInfo.EspecieDoc_iph = Me.EspecieDoc_iph
				End If 
				If Not Me.IsColumnNull("DtDocFiscal_iph") Then
					objIntegracaoProcessoPagtoHCMInfo.DtDocFiscal_iph = Me.DtDocFiscal_iph
				End If 
				' The columns copied here without a null test are the nine AddNew copies directly,
				' plus the key. The remaining eight follow the IsColumnNull pattern in both
				' methods.
				objIntegracaoProcessoPagtoHCMInfo.UsrAlteracao_iph = Me.UsrAlteracao_iph
				objIntegracaoProcessoPagtoHCMInfo.DtAlteracao_iph = Me.DtAlteracao_iph
				objIntegracaoProcessoPagtoHCMInfo.TipoFornecedor_iph = Me.TipoFornecedor_iph
				objIntegracaoProcessoPagtoHCMInfo.AgruparProcesso_iph = Me.AgruparProcesso_iph
				If Not Me.IsColumnNull("CodFornProcAgrupado_iph") Then
					objIntegracaoProcessoPagtoHCMInfo.CodFornProcAgrupado_iph = Me.CodFornProcAgrupado_iph
				End If 
				objIntegracaoProcessoPagtoHCMInfo.AgruparComOutrosCIF_iph = Me.AgruparComOutrosCIF_iph
				objIntegracaoProcessoPagtoHCMInfo.Encargo_iph = Me.Encargo_iph
				objIntegracaoProcessoPagtoHCMInfo.ProcServico_iph = Me.ProcServico_iph
				If Not Me.IsColumnNull("CodComp_iph") Then
					objIntegracaoProcessoPagtoHCMInfo.CodComp_iph = Me.CodComp_iph
				End If 
				If Not Me.IsColumnNull("TipoImposto_iph") Then
					objIntegracaoProcessoPagtoHCMInfo.TipoImposto_iph = Me.TipoImposto_iph
				End If 
				If Not Me.IsColumnNull("NumCimp_iph") Then
					objIntegracaoProcessoPagtoHCMInfo.NumCimp_iph = Me.NumCimp_iph
				End If 
				If Not Me.IsColumnNull("CodIns_iph") Then
					objIntegracaoProcessoPagtoHCMInfo.CodIns_iph = Me.CodIns_iph
				End If 
			End If
			Return objIntegracaoProcessoPagtoHCMInfo
		End Function

#Region "Parameters"
        ''' <summary>
        ''' Each property calls CriaADODBAParameter on every read; nothing is cached in this class.
        ''' Fixed-width types pass size 0, and only the VarChar parameters carry a length.
        ''' GetInsertCommand and AddJoinCondition strip the "@" to get the column name, so each name
        ''' must be the column name with "@" in front.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisibleAttribute(False)>
		Public class Parameters 
			
			''' <summary>
			''' Int with size 0, as with every fixed-width type here. Its name with @ is what
			''' GetInsertCommand compares against to leave the identity column out of the column
			''' list.
			''' </summary>
			Public Shared ReadOnly Property Num_iph As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Num_iph", System.Data.SqlDbType.Int, 0)
				End Get
			End Property
			
			Public Shared ReadOnly Property CodCifHCM_iph As UAUADODB.Parameter
				Get
					' SmallInt with size 0. It matches the Short type of the CodCifHCM_iph
					' property.
					Return UAUADODBUtil.CriaADODBAParameter("@CodCifHCM_iph", System.Data.SqlDbType.SmallInt, 0)
				End Get
			End Property
			
			Public Shared ReadOnly Property CodForn_iph As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@CodForn_iph", System.Data.SqlDbType.Int, 0)
				End Get
			End Property
			
			Public Shared ReadOnly Property GerarDocFiscal_iph As UAUADODB.Parameter
				Get
					' Bit, size 0. The five Bit parameters match the five Boolean properties.
					Return UAUADODBUtil.CriaADODBAParameter("@GerarDocFiscal_iph", System.Data.SqlDbType.Bit, 0)
				End Get
			End Property
			
			Public Shared ReadOnly Property EspecieDoc_iph As UAUADODB.Parameter
				Get
					' VarChar with size 2, the only width declared for EspecieDoc_iph in this
					' class.
					Return UAUADODBUtil.CriaADODBAParameter("@EspecieDoc_iph", System.Data.SqlDbType.VarChar, 2)
				End Get
			End Property
			
			Public Shared ReadOnly Property DtDocFiscal_iph As UAUADODB.Parameter
				Get
					' TinyInt, matching the Byte property and its range of 0 to 255.
					Return UAUADODBUtil.CriaADODBAParameter("@DtDocFiscal_iph", System.Data.SqlDbType.TinyInt, 0)
				End Get
			End Property
			
			Public Shared ReadOnly Property UsrAlteracao_iph As UAUADODB.Parameter
				Get
					' VarChar with size 8 for the column that ValidaDadosNotNull requires.
					Return UAUADODBUtil.CriaADODBAParameter("@UsrAlteracao_iph", System.Data.SqlDbType.VarChar, 8)
				End Get
			End Property
			
			Public Shared ReadOnly Property DtAlteracao_iph As UAUADODB.Parameter
				Get
					' DateTime with size 0 for the other column that ValidaDadosNotNull requires.
					Return UAUADODBUtil.CriaADODBAParameter("@DtAlteracao_iph", System.Data.SqlDbType.DateTime, 0)
				End Get
			End Property
			
			Public Shared ReadOnly Property TipoFornecedor_iph As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@TipoFornecedor_iph", System.Data.SqlDbType.TinyInt, 0)
				End Get
			End Property
			
			Public Shared ReadOnly Property AgruparProcesso_iph As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@AgruparProcesso_iph", System.Data.SqlDbType.Bit, 0)
				End Get
			End Property
			
			Public Shared ReadOnly Property CodFornProcAgrupado_iph As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@CodFornProcAgrupado_iph", System.Data.SqlDbType.Int, 0)
				End Get
			End Property
			
			Public Shared ReadOnly Property AgruparComOutrosCIF_iph As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@AgruparComOutrosCIF_iph", System.Data.SqlDbType.Bit, 0)
				End Get
			End Property
			
			Public Shared ReadOnly Property Encargo_iph As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Encargo_iph", System.Data.SqlDbType.Bit, 0)
				End Get
			End Property
			
			Public Shared ReadOnly Property ProcServico_iph As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@ProcServico_iph", System.Data.SqlDbType.Bit, 0)
				End Get
			End Property
			
			Public Shared ReadOnly Property CodComp_iph As UAUADODB.Parameter
				Get
					' VarChar with size 10, the same declaration as CodIns_iph.
					Return UAUADODBUtil.CriaADODBAParameter("@CodComp_iph", System.Data.SqlDbType.VarChar, 10)
				End Get
			End Property
			
			Public Shared ReadOnly Property TipoImposto_iph As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@TipoImposto_iph", System.Data.SqlDbType.TinyInt, 0)
				End Get
			End Property
			
			Public Shared ReadOnly Property NumCimp_iph As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@NumCimp_iph", System.Data.SqlDbType.Int, 0)
				End Get
			End Property
			
			Public Shared ReadOnly Property CodIns_iph As UAUADODB.Parameter
				Get
					' VarChar with size 10. It is the last non-key parameter in CreateParameters.
					Return UAUADODBUtil.CriaADODBAParameter("@CodIns_iph", System.Data.SqlDbType.VarChar, 10)
				End Get
			End Property
			

		End Class
#End Region	

#Region "ColumnNames"

        ''' <summary>
        ''' Constants for .NET code. The ComClass below returns the same names through instance
        ''' properties for COM callers, so both must change together when a column is renamed.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisibleAttribute(False)>
		Public class ColumnNames
		
			''' <summary>
			''' Const values are compiled into each calling assembly, so after a column rename the
			''' callers have to be rebuilt as well as this class changed.
			''' </summary>
			Public Const Num_iph As String = "Num_iph"
			Public Const CodCifHCM_iph As String = "CodCifHCM_iph"
			Public Const CodForn_iph As String = "CodForn_iph"
			Public Const GerarDocFiscal_iph As String = "GerarDocFiscal_iph"
			Public Const EspecieDoc_iph As String = "EspecieDoc_iph"
			Public Const DtDocFiscal_iph As String = "DtDocFiscal_iph"
			Public Const UsrAlteracao_iph As String = "UsrAlteracao_iph"
			Public Const DtAlteracao_iph As String = "DtAlteracao_iph"
			Public Const TipoFornecedor_iph As String = "TipoFornecedor_iph"
			Public Const AgruparProcesso_iph As String = "AgruparProcesso_iph"
			Public Const CodFornProcAgrupado_iph As String = "CodFornProcAgrupado_iph"
			Public Const AgruparComOutrosCIF_iph As String = "AgruparComOutrosCIF_iph"
			Public Const Encargo_iph As String = "Encargo_iph"
			Public Const ProcServico_iph As String = "ProcServico_iph"
			Public Const CodComp_iph As String = "CodComp_iph"
			Public Const TipoImposto_iph As String = "TipoImposto_iph"
			Public Const NumCimp_iph As String = "NumCimp_iph"
			Public Const CodIns_iph As String = "CodIns_iph"
			
		End Class
#End Region

#Region "IntegracaoProcessoPagtoHCMColumnNames"


		''' <summary>
		''' Instance form of ColumnNames for COM clients, reached through ColumnNamesCOM.
		''' </summary>
		<Microsoft.VisualBasic.ComClass()>
		Public class IntegracaoProcessoPagtoHCMColumnNames

			''' <summary>
			''' An instance property rather than a constant, so COM callers can read it through an
			''' object. The string has to match ColumnNames.Num_iph.
			''' </summary>
			Public ReadOnly Property Num_iph() As String
				Get
					Return "Num_iph"
				End Get
			End Property
			Public ReadOnly Property CodCifHCM_iph() As String
				Get
					Return "CodCifHCM_iph"
				End Get
			End Property
			Public ReadOnly Property CodForn_iph() As String
				Get
					Return "CodForn_iph"
				End Get
			End Property
			Public ReadOnly Property GerarDocFiscal_iph() As String
				Get
					Return "GerarDocFiscal_iph"
				End Get
			End Property
			Public ReadOnly Property EspecieDoc_iph() As String
				Get
					Return "EspecieDoc_iph"
				End Get
			End Property
			Public ReadOnly Property DtDocFiscal_iph() As String
				Get
					Return "DtDocFiscal_iph"
				End Get
			End Property
			Public ReadOnly Property UsrAlteracao_iph() As String
				Get
					Return "UsrAlteracao_iph"
				End Get
			End Property
			Public ReadOnly Property DtAlteracao_iph() As String
				Get
					Return "DtAlteracao_iph"
				End Get
			End Property
			Public ReadOnly Property TipoFornecedor_iph() As String
				Get
					Return "TipoFornecedor_iph"
				End Get
			End Property
			Public ReadOnly Property AgruparProcesso_iph() As String
				Get
					Return "AgruparProcesso_iph"
				End Get
			End Property
			Public ReadOnly Property CodFornProcAgrupado_iph() As String
				Get
					Return "CodFornProcAgrupado_iph"
				End Get
			End Property
			Public ReadOnly Property AgruparComOutrosCIF_iph() As String
				Get
					Return "AgruparComOutrosCIF_iph"
				End Get
			End Property
			Public ReadOnly Property Encargo_iph() As String
				Get
					Return "Encargo_iph"
				End Get
			End Property
			Public ReadOnly Property ProcServico_iph() As String
				Get
					Return "ProcServico_iph"
				End Get
			End Property
			Public ReadOnly Property CodComp_iph() As String
				Get
					Return "CodComp_iph"
				End Get
			End Property
			Public ReadOnly Property TipoImposto_iph() As String
				Get
					Return "TipoImposto_iph"
				End Get
			End Property
			Public ReadOnly Property NumCimp_iph() As String
				Get
					Return "NumCimp_iph"
				End Get
			End Property
			Public ReadOnly Property CodIns_iph() As String
				Get
					Return "CodIns_iph"
				End Get
			End Property
			

		End Class

#End Region

#Region "Where Clause"
	''' <summary>
	''' Two ways to get a condition. The properties of WhereClause create one per column on first
	''' access and return that same object after, so reading Where.CodForn_iph twice adds it to the
	''' query only once. Each read of TearOff.X builds and registers a new WhereParameter, which
	''' allows two conditions on one column, such as a lower and an upper bound.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
    Public class WhereClause

        ''' <summary>
        ''' The entity is the only link to the Query and to QuerySource. The TearOff reaches both
        ''' through this field.
        ''' </summary>
        Public Sub New(entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' Created on first use. The TearOff keeps a reference back to this clause to reach the
		''' entity's query.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing then
					' Created once and kept, so every cached property below registers through the
					' same TearOff.
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)>
		Public class TearOffWhereParameter

			Public Sub New(clause As WhereClause)
				' Keeps the clause so each property can reach the entity's Query and QuerySource
				' through it.
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Reading the property registers the new condition with the query as a side effect.
			''' </summary>
			Public ReadOnly Property Num_iph() As Talledex.UAU.DAL.WhereParameter
				Get
					' The column name comes from ColumnNames and the parameter from a new read of
					' Parameters, so the condition carries the SqlDbType and size declared there.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_iph, Parameters.Num_iph)
					' Registration happens before the caller sets a value or an operator on the
					' returned object. A condition that is read but never configured is still in
					' the query's list.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCifHCM_iph() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCifHCM_iph, Parameters.CodCifHCM_iph)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodForn_iph() As Talledex.UAU.DAL.WhereParameter
				Get
					' Same pattern as Num_iph. Two reads of TearOff.CodForn_iph register two
					' separate conditions on this column.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodForn_iph, Parameters.CodForn_iph)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property GerarDocFiscal_iph() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.GerarDocFiscal_iph, Parameters.GerarDocFiscal_iph)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EspecieDoc_iph() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EspecieDoc_iph, Parameters.EspecieDoc_iph)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtDocFiscal_iph() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DtDocFiscal_iph, Parameters.DtDocFiscal_iph)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlteracao_iph() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlteracao_iph, Parameters.UsrAlteracao_iph)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtAlteracao_iph() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DtAlteracao_iph, Parameters.DtAlteracao_iph)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoFornecedor_iph() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoFornecedor_iph, Parameters.TipoFornecedor_iph)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AgruparProcesso_iph() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AgruparProcesso_iph, Parameters.AgruparProcesso_iph)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodFornProcAgrupado_iph() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodFornProcAgrupado_iph, Parameters.CodFornProcAgrupado_iph)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AgruparComOutrosCIF_iph() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AgruparComOutrosCIF_iph, Parameters.AgruparComOutrosCIF_iph)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Encargo_iph() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Encargo_iph, Parameters.Encargo_iph)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ProcServico_iph() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ProcServico_iph, Parameters.ProcServico_iph)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodComp_iph() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodComp_iph, Parameters.CodComp_iph)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoImposto_iph() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoImposto_iph, Parameters.TipoImposto_iph)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCimp_iph() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCimp_iph, Parameters.NumCimp_iph)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodIns_iph() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodIns_iph, Parameters.CodIns_iph)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' The first read goes through TearOff and keeps the result. Later reads return it without
		''' registering again, until WhereClauseReset sets the field back to Nothing.
		''' </summary>
		Public ReadOnly Property Num_iph() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Num_iph_W Is Nothing Then
					_Num_iph_W = TearOff.Num_iph
				End If
				Return _Num_iph_W
			End Get
		End Property

		Public ReadOnly Property CodCifHCM_iph() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _CodCifHCM_iph_W Is Nothing Then
					_CodCifHCM_iph_W = TearOff.CodCifHCM_iph
				End If
				Return _CodCifHCM_iph_W
			End Get
		End Property

		''' <summary>
		''' Reading Where.CodForn_iph twice gives one registered condition, and reading
		''' Where.TearOff.CodForn_iph twice gives two.
		''' </summary>
		Public ReadOnly Property CodForn_iph() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _CodForn_iph_W Is Nothing Then
					_CodForn_iph_W = TearOff.CodForn_iph
				End If
				Return _CodForn_iph_W
			End Get
		End Property

		Public ReadOnly Property GerarDocFiscal_iph() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _GerarDocFiscal_iph_W Is Nothing Then
					_GerarDocFiscal_iph_W = TearOff.GerarDocFiscal_iph
				End If
				Return _GerarDocFiscal_iph_W
			End Get
		End Property

		Public ReadOnly Property EspecieDoc_iph() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _EspecieDoc_iph_W Is Nothing Then
					_EspecieDoc_iph_W = TearOff.EspecieDoc_iph
				End If
				Return _EspecieDoc_iph_W
			End Get
		End Property

		Public ReadOnly Property DtDocFiscal_iph() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _DtDocFiscal_iph_W Is Nothing Then
					_DtDocFiscal_iph_W = TearOff.DtDocFiscal_iph
				End If
				Return _DtDocFiscal_iph_W
			End Get
		End Property

		Public ReadOnly Property UsrAlteracao_iph() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _UsrAlteracao_iph_W Is Nothing Then
					_UsrAlteracao_iph_W = TearOff.UsrAlteracao_iph
				End If
				Return _UsrAlteracao_iph_W
			End Get
		End Property

		Public ReadOnly Property DtAlteracao_iph() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _DtAlteracao_iph_W Is Nothing Then
					_DtAlteracao_iph_W = TearOff.DtAlteracao_iph
				End If
				Return _DtAlteracao_iph_W
			End Get
		End Property

		Public ReadOnly Property TipoFornecedor_iph() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _TipoFornecedor_iph_W Is Nothing Then
					_TipoFornecedor_iph_W = TearOff.TipoFornecedor_iph
				End If
				Return _TipoFornecedor_iph_W
			End Get
		End Property

		Public ReadOnly Property AgruparProcesso_iph() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _AgruparProcesso_iph_W Is Nothing Then
					_AgruparProcesso_iph_W = TearOff.AgruparProcesso_iph
				End If
				Return _AgruparProcesso_iph_W
			End Get
		End Property

		Public ReadOnly Property CodFornProcAgrupado_iph() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _CodFornProcAgrupado_iph_W Is Nothing Then
					_CodFornProcAgrupado_iph_W = TearOff.CodFornProcAgrupado_iph
				End If
				Return _CodFornProcAgrupado_iph_W
			End Get
		End Property

		Public ReadOnly Property AgruparComOutrosCIF_iph() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _AgruparComOutrosCIF_iph_W Is Nothing Then
					_AgruparComOutrosCIF_iph_W = TearOff.AgruparComOutrosCIF_iph
				End If
				Return _AgruparComOutrosCIF_iph_W
			End Get
		End Property

		Public ReadOnly Property Encargo_iph() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Encargo_iph_W Is Nothing Then
					_Encargo_iph_W = TearOff.Encargo_iph
				End If
				Return _Encargo_iph_W
			End Get
		End Property

		Public ReadOnly Property ProcServico_iph() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _ProcServico_iph_W Is Nothing Then
					_ProcServico_iph_W = TearOff.ProcServico_iph
				End If
				Return _ProcServico_iph_W
			End Get
		End Property

		Public ReadOnly Property CodComp_iph() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _CodComp_iph_W Is Nothing Then
					_CodComp_iph_W = TearOff.CodComp_iph
				End If
				Return _CodComp_iph_W
			End Get
		End Property

		Public ReadOnly Property TipoImposto_iph() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _TipoImposto_iph_W Is Nothing Then
					_TipoImposto_iph_W = TearOff.TipoImposto_iph
				End If
				Return _TipoImposto_iph_W
			End Get
		End Property

		Public ReadOnly Property NumCimp_iph() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _NumCimp_iph_W Is Nothing Then
					_NumCimp_iph_W = TearOff.NumCimp_iph
				End If
				Return _NumCimp_iph_W
			End Get
		End Property

		Public ReadOnly Property CodIns_iph() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _CodIns_iph_W Is Nothing Then
					_CodIns_iph_W = TearOff.CodIns_iph
				End If
				Return _CodIns_iph_W
			End Get
		End Property

	''' <summary>
	''' Both steps are needed. Clearing only the cached fields would leave the old conditions in the
	''' query. Flushing only the query would leave cached objects the query no longer holds, and
	''' later reads would return them.
	''' </summary>
	Public Sub WhereClauseReset()

		_Num_iph_W = Nothing
		_CodCifHCM_iph_W = Nothing
		_CodForn_iph_W = Nothing
		_GerarDocFiscal_iph_W = Nothing
		_EspecieDoc_iph_W = Nothing
		_DtDocFiscal_iph_W = Nothing
		_UsrAlteracao_iph_W = Nothing
		_DtAlteracao_iph_W = Nothing
		_TipoFornecedor_iph_W = Nothing
		_AgruparProcesso_iph_W = Nothing
		_CodFornProcAgrupado_iph_W = Nothing
		_AgruparComOutrosCIF_iph_W = Nothing
		_Encargo_iph_W = Nothing
		_ProcServico_iph_W = Nothing
		_CodComp_iph_W = Nothing
		_TipoImposto_iph_W = Nothing
		_NumCimp_iph_W = Nothing
		_CodIns_iph_W = Nothing
			' The flush acts on the entity's Query, the same object every TearOff registration
			' used.
			Me._entity.Query.FlushWhereParameters()

	End Sub
	

		''' <summary>
		''' Set only in the constructor, and shared with the TearOff through the clause reference.
		''' </summary>
		Private _entity As Talledex.UAU.DAL.BusinessEntity
		Private _tearOff As TearOffWhereParameter = Nothing




		''' <summary>
		''' One cached condition per column, each Nothing until its property is first read or after
		''' a reset.
		''' </summary>
		Private _Num_iph_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CodCifHCM_iph_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CodForn_iph_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _GerarDocFiscal_iph_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _EspecieDoc_iph_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _DtDocFiscal_iph_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _UsrAlteracao_iph_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _DtAlteracao_iph_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _TipoFornecedor_iph_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _AgruparProcesso_iph_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CodFornProcAgrupado_iph_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _AgruparComOutrosCIF_iph_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Encargo_iph_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ProcServico_iph_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CodComp_iph_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _TipoImposto_iph_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _NumCimp_iph_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CodIns_iph_W As Talledex.UAU.DAL.WhereParameter = Nothing
	End Class	

#End Region

#Region "Aggregate Clause"
	''' <summary>
	''' Same caching as WhereClause. The properties here register an aggregate once per column,
	''' while TearOff registers a new one on each read.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
    Public class AggregateClause

        Public Sub New(entity As Talledex.UAU.DAL.BusinessEntity)
            ' Holds the entity whose Query receives every aggregate this clause registers.
            Me._entity = entity
        End Sub
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing then
					' Created once and kept, so the cached aggregate properties all register
					' through one TearOff.
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)>
		Public class TearOffAggregateParameter

			Public Sub New(clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
			''' <summary>
			''' Reading the property registers the new aggregate with the query as a side effect.
			''' </summary>
			Public ReadOnly Property Num_iph() As Talledex.UAU.DAL.AggregateParameter
				Get
					' Built from the ColumnNames constant and a new read of Parameters, like the
					' where conditions.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_iph, Parameters.Num_iph)
					' AddAggregateParameter takes no table name, unlike AddWhereParemeter in the
					' where clause. Registration happens on every read of the property.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCifHCM_iph() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCifHCM_iph, Parameters.CodCifHCM_iph)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodForn_iph() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodForn_iph, Parameters.CodForn_iph)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property GerarDocFiscal_iph() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.GerarDocFiscal_iph, Parameters.GerarDocFiscal_iph)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EspecieDoc_iph() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EspecieDoc_iph, Parameters.EspecieDoc_iph)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtDocFiscal_iph() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtDocFiscal_iph, Parameters.DtDocFiscal_iph)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlteracao_iph() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlteracao_iph, Parameters.UsrAlteracao_iph)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtAlteracao_iph() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtAlteracao_iph, Parameters.DtAlteracao_iph)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoFornecedor_iph() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoFornecedor_iph, Parameters.TipoFornecedor_iph)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AgruparProcesso_iph() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AgruparProcesso_iph, Parameters.AgruparProcesso_iph)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodFornProcAgrupado_iph() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodFornProcAgrupado_iph, Parameters.CodFornProcAgrupado_iph)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AgruparComOutrosCIF_iph() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AgruparComOutrosCIF_iph, Parameters.AgruparComOutrosCIF_iph)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Encargo_iph() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Encargo_iph, Parameters.Encargo_iph)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ProcServico_iph() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ProcServico_iph, Parameters.ProcServico_iph)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodComp_iph() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodComp_iph, Parameters.CodComp_iph)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoImposto_iph() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoImposto_iph, Parameters.TipoImposto_iph)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCimp_iph() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCimp_iph, Parameters.NumCimp_iph)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodIns_iph() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodIns_iph, Parameters.CodIns_iph)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Cached after the first read, so Aggregate.Num_iph read twice registers one aggregate
		''' until AggregateClauseReset clears it.
		''' </summary>
		Public ReadOnly Property Num_iph() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Num_iph_W Is Nothing Then
					_Num_iph_W = TearOff.Num_iph
				End If
				Return _Num_iph_W
			End Get
		End Property

		Public ReadOnly Property CodCifHCM_iph() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _CodCifHCM_iph_W Is Nothing Then
					_CodCifHCM_iph_W = TearOff.CodCifHCM_iph
				End If
				Return _CodCifHCM_iph_W
			End Get
		End Property

		Public ReadOnly Property CodForn_iph() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _CodForn_iph_W Is Nothing Then
					_CodForn_iph_W = TearOff.CodForn_iph
				End If
				Return _CodForn_iph_W
			End Get
		End Property

		Public ReadOnly Property GerarDocFiscal_iph() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _GerarDocFiscal_iph_W Is Nothing Then
					_GerarDocFiscal_iph_W = TearOff.GerarDocFiscal_iph
				End If
				Return _GerarDocFiscal_iph_W
			End Get
		End Property

		Public ReadOnly Property EspecieDoc_iph() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _EspecieDoc_iph_W Is Nothing Then
					_EspecieDoc_iph_W = TearOff.EspecieDoc_iph
				End If
				Return _EspecieDoc_iph_W
			End Get
		End Property

		Public ReadOnly Property DtDocFiscal_iph() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _DtDocFiscal_iph_W Is Nothing Then
					_DtDocFiscal_iph_W = TearOff.DtDocFiscal_iph
				End If
				Return _DtDocFiscal_iph_W
			End Get
		End Property

		Public ReadOnly Property UsrAlteracao_iph() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _UsrAlteracao_iph_W Is Nothing Then
					_UsrAlteracao_iph_W = TearOff.UsrAlteracao_iph
				End If
				Return _UsrAlteracao_iph_W
			End Get
		End Property

		Public ReadOnly Property DtAlteracao_iph() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _DtAlteracao_iph_W Is Nothing Then
					_DtAlteracao_iph_W = TearOff.DtAlteracao_iph
				End If
				Return _DtAlteracao_iph_W
			End Get
		End Property

		Public ReadOnly Property TipoFornecedor_iph() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _TipoFornecedor_iph_W Is Nothing Then
					_TipoFornecedor_iph_W = TearOff.TipoFornecedor_iph
				End If
				Return _TipoFornecedor_iph_W
			End Get
		End Property

		Public ReadOnly Property AgruparProcesso_iph() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _AgruparProcesso_iph_W Is Nothing Then
					_AgruparProcesso_iph_W = TearOff.AgruparProcesso_iph
				End If
				Return _AgruparProcesso_iph_W
			End Get
		End Property

		Public ReadOnly Property CodFornProcAgrupado_iph() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _CodFornProcAgrupado_iph_W Is Nothing Then
					_CodFornProcAgrupado_iph_W = TearOff.CodFornProcAgrupado_iph
				End If
				Return _CodFornProcAgrupado_iph_W
			End Get
		End Property

		Public ReadOnly Property AgruparComOutrosCIF_iph() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _AgruparComOutrosCIF_iph_W Is Nothing Then
					_AgruparComOutrosCIF_iph_W = TearOff.AgruparComOutrosCIF_iph
				End If
				Return _AgruparComOutrosCIF_iph_W
			End Get
		End Property

		Public ReadOnly Property Encargo_iph() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Encargo_iph_W Is Nothing Then
					_Encargo_iph_W = TearOff.Encargo_iph
				End If
				Return _Encargo_iph_W
			End Get
		End Property

		Public ReadOnly Property ProcServico_iph() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _ProcServico_iph_W Is Nothing Then
					_ProcServico_iph_W = TearOff.ProcServico_iph
				End If
				Return _ProcServico_iph_W
			End Get
		End Property

		Public ReadOnly Property CodComp_iph() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _CodComp_iph_W Is Nothing Then
					_CodComp_iph_W = TearOff.CodComp_iph
				End If
				Return _CodComp_iph_W
			End Get
		End Property

		Public ReadOnly Property TipoImposto_iph() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _TipoImposto_iph_W Is Nothing Then
					_TipoImposto_iph_W = TearOff.TipoImposto_iph
				End If
				Return _TipoImposto_iph_W
			End Get
		End Property

		Public ReadOnly Property NumCimp_iph() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _NumCimp_iph_W Is Nothing Then
					_NumCimp_iph_W = TearOff.NumCimp_iph
				End If
				Return _NumCimp_iph_W
			End Get
		End Property

		Public ReadOnly Property CodIns_iph() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _CodIns_iph_W Is Nothing Then
					_CodIns_iph_W = TearOff.CodIns_iph
				End If
				Return _CodIns_iph_W
			End Get
		End Property

	''' <summary>
	''' Clears the cached aggregates and flushes the query's list together, for the same reason as
	''' WhereClauseReset.
	''' </summary>
	Public Sub AggregateClauseReset()

		_Num_iph_W = Nothing
		_CodCifHCM_iph_W = Nothing
		_CodForn_iph_W = Nothing
		_GerarDocFiscal_iph_W = Nothing
		_EspecieDoc_iph_W = Nothing
		_DtDocFiscal_iph_W = Nothing
		_UsrAlteracao_iph_W = Nothing
		_DtAlteracao_iph_W = Nothing
		_TipoFornecedor_iph_W = Nothing
		_AgruparProcesso_iph_W = Nothing
		_CodFornProcAgrupado_iph_W = Nothing
		_AgruparComOutrosCIF_iph_W = Nothing
		_Encargo_iph_W = Nothing
		_ProcServico_iph_W = Nothing
		_CodComp_iph_W = Nothing
		_TipoImposto_iph_W = Nothing
		_NumCimp_iph_W = Nothing
		_CodIns_iph_W = Nothing
			' The flush acts on the same Query the aggregates were added to.
			Me._entity.Query.FlushAggregateParameters()

	End Sub
	

		Private _entity As Talledex.UAU.DAL.BusinessEntity
		Private _tearOff As TearOffAggregateParameter = Nothing


		''' <summary>
		''' One cached aggregate per column, Nothing until first read.
		''' </summary>
		Private _Num_iph_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _CodCifHCM_iph_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _CodForn_iph_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _GerarDocFiscal_iph_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _EspecieDoc_iph_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _DtDocFiscal_iph_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _UsrAlteracao_iph_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _DtAlteracao_iph_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _TipoFornecedor_iph_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _AgruparProcesso_iph_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _CodFornProcAgrupado_iph_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _AgruparComOutrosCIF_iph_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Encargo_iph_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _ProcServico_iph_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _CodComp_iph_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _TipoImposto_iph_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _NumCimp_iph_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _CodIns_iph_W As Talledex.UAU.DAL.AggregateParameter = Nothing
	End Class	

#End Region

#Region "Where Clause"
        ''' <summary>
        ''' Wraps one JoinParameter and gives typed access to this table's columns as join
        ''' conditions.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public class JoinClause

            Public Sub New(JParameter As Talledex.UAU.DAL.JoinParameter)
                ' The wrapped JoinParameter is the one stored in JoinsProxy. Conditions added
                ' through this clause go into its JoinConditions dictionary.
                Me._joinparameter = JParameter
            End Sub

            Public ReadOnly Property TearOff As TearOffJoinParameter
                Get
                    If _tearOff Is Nothing then
                        ' Built on the wrapped JoinParameter, not on this clause, so the TearOff
                        ' reads and writes the same JoinConditions dictionary as AddJoinCondition.
                        _tearOff = new TearOffJoinParameter(_joinparameter)
                    End If

                    Return _tearOff
                End Get
            End Property

            ''' <summary>
            ''' The column is added from the joined table, not from this one.
            ''' </summary>
            Public Sub AddResultColumn(ColumnName As String)
                Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
            End Sub

            Public Sub ClearResultColumn()
                ' Clears only the result columns taken from the joined table. The join conditions
                ' stay as they are.
                Me._joinparameter.ClearResultColumnFromJoinedTable()
            End Sub

            Protected Sub ClearJoinConditions()
                ' Clears the shared dictionary together with this instance's cached fields.
                ' Another JoinClause wrapping the same JoinParameter keeps its own cached fields.
                Me._joinparameter.JoinConditions.Clear()
                Me._Num_iph_J = Nothing
                Me._CodCifHCM_iph_J = Nothing
                Me._CodForn_iph_J = Nothing
                Me._GerarDocFiscal_iph_J = Nothing
                Me._EspecieDoc_iph_J = Nothing
                Me._DtDocFiscal_iph_J = Nothing
                Me._UsrAlteracao_iph_J = Nothing
                Me._DtAlteracao_iph_J = Nothing
                Me._TipoFornecedor_iph_J = Nothing
                Me._AgruparProcesso_iph_J = Nothing
                Me._CodFornProcAgrupado_iph_J = Nothing
                Me._AgruparComOutrosCIF_iph_J = Nothing
                Me._Encargo_iph_J = Nothing
                Me._ProcServico_iph_J = Nothing
                Me._CodComp_iph_J = Nothing
                Me._TipoImposto_iph_J = Nothing
                Me._NumCimp_iph_J = Nothing
                Me._CodIns_iph_J = Nothing
            End Sub

		''' <summary>
		''' Names the column to compare either through another join's alias or, with FromJoinClause
		''' Nothing, by its bare name, then finds or creates the condition under that name. With a
		''' clause whose alias is F and Parameters.CodForn_iph, the key is "[F].[CodForn_iph]"; with
		''' Nothing it is "CodForn_iph".
		''' </summary>
		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition
			Dim FromJoinedColumnName As String
			Dim JParam As JoinCondition

			If FromJoinClause is Nothing Then
				' The bare name equals the ColumnNames constant, the same key TearOffJoinParameter
				' uses, so this route and the TearOff properties share one entry per column.
				FromJoinedColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                FromJoinedColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' Looking up by the built name keeps one condition per source column. A second call
            ' with a different Operand returns the existing condition, and the new Operand is not
            ' applied.
            If Not Me._joinparameter.JoinConditions.ContainsKey(FromJoinedColumnName) Then
                ' The third argument is Nothing here, while the TearOff properties pass an empty
                ' string and add a table name.
                JParam = New Talledex.UAU.DAL.JoinCondition(FromJoinedColumnName, ColumnParameter, Nothing, Operand)
                Me._joinparameter.AddJoinCondition(JParam)
            Else
                JParam = Me._joinparameter.JoinConditions(FromJoinedColumnName)
            End If
            Return JParam
        End Function

        ''' <summary>
        ''' The cached field lives only in this JoinClause instance. JoinsProxy builds a new
        ''' JoinClause on every lookup, so the JoinConditions check in TearOffJoinParameter is what
        ''' keeps repeated lookups from adding duplicates.
        ''' </summary>
        Public ReadOnly Property Num_iph() As Talledex.UAU.DAL.JoinCondition 
            Get
                ' The cache is checked before the TearOff, so a condition removed by
                ' ClearJoinConditions on this instance is built again on the next read.
                If _Num_iph_J Is Nothing Then
                    _Num_iph_J = TearOff.Num_iph
                End If
                Return _Num_iph_J
            End Get
        End Property

        Public ReadOnly Property CodCifHCM_iph() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _CodCifHCM_iph_J Is Nothing Then
                    _CodCifHCM_iph_J = TearOff.CodCifHCM_iph
                End If
                Return _CodCifHCM_iph_J
            End Get
        End Property

        Public ReadOnly Property CodForn_iph() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _CodForn_iph_J Is Nothing Then
                    _CodForn_iph_J = TearOff.CodForn_iph
                End If
                Return _CodForn_iph_J
            End Get
        End Property

        Public ReadOnly Property GerarDocFiscal_iph() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _GerarDocFiscal_iph_J Is Nothing Then
                    _GerarDocFiscal_iph_J = TearOff.GerarDocFiscal_iph
                End If
                Return _GerarDocFiscal_iph_J
            End Get
        End Property

        Public ReadOnly Property EspecieDoc_iph() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _EspecieDoc_iph_J Is Nothing Then
                    _EspecieDoc_iph_J = TearOff.EspecieDoc_iph
                End If
                Return _EspecieDoc_iph_J
            End Get
        End Property

        Public ReadOnly Property DtDocFiscal_iph() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _DtDocFiscal_iph_J Is Nothing Then
                    _DtDocFiscal_iph_J = TearOff.DtDocFiscal_iph
                End If
                Return _DtDocFiscal_iph_J
            End Get
        End Property

        Public ReadOnly Property UsrAlteracao_iph() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _UsrAlteracao_iph_J Is Nothing Then
                    _UsrAlteracao_iph_J = TearOff.UsrAlteracao_iph
                End If
                Return _UsrAlteracao_iph_J
            End Get
        End Property

        Public ReadOnly Property DtAlteracao_iph() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _DtAlteracao_iph_J Is Nothing Then
                    _DtAlteracao_iph_J = TearOff.DtAlteracao_iph
                End If
                Return _DtAlteracao_iph_J
            End Get
        End Property

        Public ReadOnly Property TipoFornecedor_iph() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _TipoFornecedor_iph_J Is Nothing Then
                    _TipoFornecedor_iph_J = TearOff.TipoFornecedor_iph
                End If
                Return _TipoFornecedor_iph_J
            End Get
        End Property

        Public ReadOnly Property AgruparProcesso_iph() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _AgruparProcesso_iph_J Is Nothing Then
                    _AgruparProcesso_iph_J = TearOff.AgruparProcesso_iph
                End If
                Return _AgruparProcesso_iph_J
            End Get
        End Property

        Public ReadOnly Property CodFornProcAgrupado_iph() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _CodFornProcAgrupado_iph_J Is Nothing Then
                    _CodFornProcAgrupado_iph_J = TearOff.CodFornProcAgrupado_iph
                End If
                Return _CodFornProcAgrupado_iph_J
            End Get
        End Property

        Public ReadOnly Property AgruparComOutrosCIF_iph() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _AgruparComOutrosCIF_iph_J Is Nothing Then
                    _AgruparComOutrosCIF_iph_J = TearOff.AgruparComOutrosCIF_iph
                End If
                Return _AgruparComOutrosCIF_iph_J
            End Get
        End Property

        Public ReadOnly Property Encargo_iph() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _Encargo_iph_J Is Nothing Then
                    _Encargo_iph_J = TearOff.Encargo_iph
                End If
                Return _Encargo_iph_J
            End Get
        End Property

        Public ReadOnly Property ProcServico_iph() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _ProcServico_iph_J Is Nothing Then
                    _ProcServico_iph_J = TearOff.ProcServico_iph
                End If
                Return _ProcServico_iph_J
            End Get
        End Property

        Public ReadOnly Property CodComp_iph() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _CodComp_iph_J Is Nothing Then
                    _CodComp_iph_J = TearOff.CodComp_iph
                End If
                Return _CodComp_iph_J
            End Get
        End Property

        Public ReadOnly Property TipoImposto_iph() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _TipoImposto_iph_J Is Nothing Then
                    _TipoImposto_iph_J = TearOff.TipoImposto_iph
                End If
                Return _TipoImposto_iph_J
            End Get
        End Property

        Public ReadOnly Property NumCimp_iph() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _NumCimp_iph_J Is Nothing Then
                    _NumCimp_iph_J = TearOff.NumCimp_iph
                End If
                Return _NumCimp_iph_J
            End Get
        End Property

        Public ReadOnly Property CodIns_iph() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _CodIns_iph_J Is Nothing Then
                    _CodIns_iph_J = TearOff.CodIns_iph
                End If
                Return _CodIns_iph_J
            End Get
        End Property


        #Region "TearOff's"
            ''' <summary>
            ''' Creates or returns one condition per column, keyed by the column name in the wrapped
            ''' JoinParameter.
            ''' </summary>
            <System.Runtime.InteropServices.ComVisible(False)>
            Public Class TearOffJoinParameter

                Public Sub New(clause As Talledex.UAU.DAL.JoinParameter)
                    Me._clause = clause
                End Sub

                ''' <summary>
                ''' Keyed by the unqualified column name. A condition added here does not collide
                ''' with one added through AddJoinCondition with a FromJoinClause.
                ''' </summary>
                Public ReadOnly Property Num_iph() As Talledex.UAU.DAL.JoinCondition
                    Get
                        Dim parameter As JoinCondition
                        If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_iph) Then
                            ' Every condition made here starts with Operand.Equal and names this
                            ' entity's table.
                            parameter = New JoinCondition(ColumnNames.Num_iph, Parameters.Num_iph, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "IntegracaoProcessoPagtoHCM")
                            ' The condition is stored in the JoinParameter under its column name,
                            ' which is the key that ContainsKey finds on the next read.
                            Me._clause.AddJoinCondition(parameter)
                        Else
                            parameter = Me._clause.JoinConditions(ColumnNames.Num_iph)
                        End If
                        Return parameter
                    End Get
                End Property

                Public ReadOnly Property CodCifHCM_iph() As Talledex.UAU.DAL.JoinCondition
                    Get
                        Dim parameter As JoinCondition
                        If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.CodCifHCM_iph) Then
                            ' Same find-or-create pattern as Num_iph, keyed by the CodCifHCM_iph
                            ' column name.
                            parameter = New JoinCondition(ColumnNames.CodCifHCM_iph, Parameters.CodCifHCM_iph, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "IntegracaoProcessoPagtoHCM")
                            Me._clause.AddJoinCondition(parameter)
                        Else
                            parameter = Me._clause.JoinConditions(ColumnNames.CodCifHCM_iph)
                        End If
                        Return parameter
                    End Get
                End Property

                Public ReadOnly Property CodForn_iph() As Talledex.UAU.DAL.JoinCondition
                    Get
                        Dim parameter As JoinCondition
                        If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.CodForn_iph) Then
                            parameter = New JoinCondition(ColumnNames.CodForn_iph, Parameters.CodForn_iph, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "IntegracaoProcessoPagtoHCM")
                            Me._clause.AddJoinCondition(parameter)
                        Else
                            parameter = Me._clause.JoinConditions(ColumnNames.CodForn_iph)
                        End If
                        Return parameter
                    End Get
                End Property

                Public ReadOnly Property GerarDocFiscal_iph() As Talledex.UAU.DAL.JoinCondition
                    Get
                        Dim parameter As JoinCondition
                        If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.GerarDocFiscal_iph) Then
                            parameter = New JoinCondition(ColumnNames.GerarDocFiscal_iph, Parameters.GerarDocFiscal_iph, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "IntegracaoProcessoPagtoHCM")
                            Me._clause.AddJoinCondition(parameter)
                        Else
                            parameter = Me._clause.JoinConditions(ColumnNames.GerarDocFiscal_iph)
                        End If
                        Return parameter
                    End Get
                End Property

                Public ReadOnly Property EspecieDoc_iph() As Talledex.UAU.DAL.JoinCondition
                    Get
                        Dim parameter As JoinCondition
                        If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.EspecieDoc_iph) Then
                            parameter = New JoinCondition(ColumnNames.EspecieDoc_iph, Parameters.EspecieDoc_iph, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "IntegracaoProcessoPagtoHCM")
                            Me._clause.AddJoinCondition(parameter)
                        Else
                            parameter = Me._clause.JoinConditions(ColumnNames.EspecieDoc_iph)
                        End If
                        Return parameter
                    End Get
                End Property

                Public ReadOnly Property DtDocFiscal_iph() As Talledex.UAU.DAL.JoinCondition
                    Get
                        Dim parameter As JoinCondition
                        If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.DtDocFiscal_iph) Then
                            parameter = New JoinCondition(ColumnNames.DtDocFiscal_iph, Parameters.DtDocFiscal_iph, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "IntegracaoProcessoPagtoHCM")
                            Me._clause.AddJoinCondition(parameter)
                        Else
                            parameter = Me._clause.JoinConditions(ColumnNames.DtDocFiscal_iph)
                        End If
                        Return parameter
                    End Get
                End Property

                Public ReadOnly Property UsrAlteracao_iph() As Talledex.UAU.DAL.JoinCondition
                    Get
                        Dim parameter As JoinCondition
                        If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlteracao_iph) Then
                            parameter = New JoinCondition(ColumnNames.UsrAlteracao_iph, Parameters.UsrAlteracao_iph, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "IntegracaoProcessoPagtoHCM")
                            Me._clause.AddJoinCondition(parameter)
                        Else
                            parameter = Me._clause.JoinConditions(ColumnNames.UsrAlteracao_iph)
                        End If
                        Return parameter
                    End Get
                End Property

                Public ReadOnly Property DtAlteracao_iph() As Talledex.UAU.DAL.JoinCondition
                    Get
                        Dim parameter As JoinCondition
                        If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.DtAlteracao_iph) Then
                            parameter = New JoinCondition(ColumnNames.DtAlteracao_iph, Parameters.DtAlteracao_iph, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "IntegracaoProcessoPagtoHCM")
                            Me._clause.AddJoinCondition(parameter)
                        Else
                            parameter = Me._clause.JoinConditions(ColumnNames.DtAlteracao_iph)
                        End If
                        Return parameter
                    End Get
                End Property

                Public ReadOnly Property TipoFornecedor_iph() As Talledex.UAU.DAL.JoinCondition
                    Get
                        Dim parameter As JoinCondition
                        If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoFornecedor_iph) Then
                            parameter = New JoinCondition(ColumnNames.TipoFornecedor_iph, Parameters.TipoFornecedor_iph, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "IntegracaoProcessoPagtoHCM")
                            Me._clause.AddJoinCondition(parameter)
                        Else
                            parameter = Me._clause.JoinConditions(ColumnNames.TipoFornecedor_iph)
                        End If
                        Return parameter
                    End Get
                End Property

                Public ReadOnly Property AgruparProcesso_iph() As Talledex.UAU.DAL.JoinCondition
                    Get
                        Dim parameter As JoinCondition
                        If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.AgruparProcesso_iph) Then
                            parameter = New JoinCondition(ColumnNames.AgruparProcesso_iph, Parameters.AgruparProcesso_iph, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "IntegracaoProcessoPagtoHCM")
                            Me._clause.AddJoinCondition(parameter)
                        Else
                            parameter = Me._clause.JoinConditions(ColumnNames.AgruparProcesso_iph)
                        End If
                        Return parameter
                    End Get
                End Property

                Public ReadOnly Property CodFornProcAgrupado_iph() As Talledex.UAU.DAL.JoinCondition
                    Get
                        Dim parameter As JoinCondition
                        If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.CodFornProcAgrupado_iph) Then
                            parameter = New JoinCondition(ColumnNames.CodFornProcAgrupado_iph, Parameters.CodFornProcAgrupado_iph, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "IntegracaoProcessoPagtoHCM")
                            Me._clause.AddJoinCondition(parameter)
                        Else
                            parameter = Me._clause.JoinConditions(ColumnNames.CodFornProcAgrupado_iph)
                        End If
                        Return parameter
                    End Get
                End Property

                Public ReadOnly Property AgruparComOutrosCIF_iph() As Talledex.UAU.DAL.JoinCondition
                    Get
                        Dim parameter As JoinCondition
                        If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.AgruparComOutrosCIF_iph) Then
                            parameter = New JoinCondition(ColumnNames.AgruparComOutrosCIF_iph, Parameters.AgruparComOutrosCIF_iph, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "IntegracaoProcessoPagtoHCM")
                            Me._clause.AddJoinCondition(parameter)
                        Else
                            parameter = Me._clause.JoinConditions(ColumnNames.AgruparComOutrosCIF_iph)
                        End If
                        Return parameter
                    End Get
                End Property

                Public ReadOnly Property Encargo_iph() As Talledex.UAU.DAL.JoinCondition
                    Get
                        Dim parameter As JoinCondition
                        If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Encargo_iph) Then
                            parameter = New JoinCondition(ColumnNames.Encargo_iph, Parameters.Encargo_iph, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "IntegracaoProcessoPagtoHCM")
                            Me._clause.AddJoinCondition(parameter)
                        Else
                            parameter = Me._clause.JoinConditions(ColumnNames.Encargo_iph)
                        End If
                        Return parameter
                    End Get
                End Property

                Public ReadOnly Property ProcServico_iph() As Talledex.UAU.DAL.JoinCondition
                    Get
                        Dim parameter As JoinCondition
                        If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.ProcServico_iph) Then
                            parameter = New JoinCondition(ColumnNames.ProcServico_iph, Parameters.ProcServico_iph, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "IntegracaoProcessoPagtoHCM")
                            Me._clause.AddJoinCondition(parameter)
                        Else
                            parameter = Me._clause.JoinConditions(ColumnNames.ProcServico_iph)
                        End If
                        Return parameter
                    End Get
                End Property

                Public ReadOnly Property CodComp_iph() As Talledex.UAU.DAL.JoinCondition
                    Get
                        Dim parameter As JoinCondition
                        If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.CodComp_iph) Then
                            parameter = New JoinCondition(ColumnNames.CodComp_iph, Parameters.CodComp_iph, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "IntegracaoProcessoPagtoHCM")
                            Me._clause.AddJoinCondition(parameter)
                        Else
                            parameter = Me._clause.JoinConditions(ColumnNames.CodComp_iph)
                        End If
                        Return parameter
                    End Get
                End Property

                Public ReadOnly Property TipoImposto_iph() As Talledex.UAU.DAL.JoinCondition
                    Get
                        Dim parameter As JoinCondition
                        If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoImposto_iph) Then
                            parameter = New JoinCondition(ColumnNames.TipoImposto_iph, Parameters.TipoImposto_iph, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "IntegracaoProcessoPagtoHCM")
                            Me._clause.AddJoinCondition(parameter)
                        Else
                            parameter = Me._clause.JoinConditions(ColumnNames.TipoImposto_iph)
                        End If
                        Return parameter
                    End Get
                End Property

                Public ReadOnly Property NumCimp_iph() As Talledex.UAU.DAL.JoinCondition
                    Get
                        Dim parameter As JoinCondition
                        If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCimp_iph) Then
                            parameter = New JoinCondition(ColumnNames.NumCimp_iph, Parameters.NumCimp_iph, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "IntegracaoProcessoPagtoHCM")
                            Me._clause.AddJoinCondition(parameter)
                        Else
                            parameter = Me._clause.JoinConditions(ColumnNames.NumCimp_iph)
                        End If
                        Return parameter
                    End Get
                End Property

                Public ReadOnly Property CodIns_iph() As Talledex.UAU.DAL.JoinCondition
                    Get
                        Dim parameter As JoinCondition
                        If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.CodIns_iph) Then
                            parameter = New JoinCondition(ColumnNames.CodIns_iph, Parameters.CodIns_iph, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "IntegracaoProcessoPagtoHCM")
                            Me._clause.AddJoinCondition(parameter)
                        Else
                            parameter = Me._clause.JoinConditions(ColumnNames.CodIns_iph)
                        End If
                        Return parameter
                    End Get
                End Property


                ''' <summary>
                ''' The wrapped JoinParameter, shared with the owning JoinClause and with the list
                ''' in JoinsProxy.
                ''' </summary>
                Private _clause As Talledex.UAU.DAL.JoinParameter
            End Class
            #End Region	

            ''' <summary>
            ''' One cached condition per column, local to this JoinClause instance.
            ''' </summary>
            Private _Num_iph_J As Talledex.UAU.DAL.JoinCondition = Nothing
            Private _CodCifHCM_iph_J As Talledex.UAU.DAL.JoinCondition = Nothing
            Private _CodForn_iph_J As Talledex.UAU.DAL.JoinCondition = Nothing
            Private _GerarDocFiscal_iph_J As Talledex.UAU.DAL.JoinCondition = Nothing
            Private _EspecieDoc_iph_J As Talledex.UAU.DAL.JoinCondition = Nothing
            Private _DtDocFiscal_iph_J As Talledex.UAU.DAL.JoinCondition = Nothing
            Private _UsrAlteracao_iph_J As Talledex.UAU.DAL.JoinCondition = Nothing
            Private _DtAlteracao_iph_J As Talledex.UAU.DAL.JoinCondition = Nothing
            Private _TipoFornecedor_iph_J As Talledex.UAU.DAL.JoinCondition = Nothing
            Private _AgruparProcesso_iph_J As Talledex.UAU.DAL.JoinCondition = Nothing
            Private _CodFornProcAgrupado_iph_J As Talledex.UAU.DAL.JoinCondition = Nothing
            Private _AgruparComOutrosCIF_iph_J As Talledex.UAU.DAL.JoinCondition = Nothing
            Private _Encargo_iph_J As Talledex.UAU.DAL.JoinCondition = Nothing
            Private _ProcServico_iph_J As Talledex.UAU.DAL.JoinCondition = Nothing
            Private _CodComp_iph_J As Talledex.UAU.DAL.JoinCondition = Nothing
            Private _TipoImposto_iph_J As Talledex.UAU.DAL.JoinCondition = Nothing
            Private _NumCimp_iph_J As Talledex.UAU.DAL.JoinCondition = Nothing
            Private _CodIns_iph_J As Talledex.UAU.DAL.JoinCondition = Nothing

            ''' <summary>
            ''' Set once in the constructor. Every condition lookup on this clause goes through it.
            ''' </summary>
            Private _joinparameter As Talledex.UAU.DAL.JoinParameter
            Private _tearOff As TearOffJoinParameter = Nothing

	    End Class	

	#End Region

	#Region "JoinsProxy"

        ''' <summary>
        ''' List of joins for this entity with typed access by alias.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public class JoinsProxy
            Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

            ''' <summary>
            ''' Starts with no joins. Joins passes this instance to the query right after
            ''' constructing it.
            ''' </summary>
            Public Sub New()

            End Sub

            ''' <summary>
            ''' Shadows the base indexer so it can return this entity's typed JoinClause. It returns
            ''' Nothing for an alias that has not been added, so callers must check the result. Each
            ''' hit wraps the stored JoinParameter in a new JoinClause.
            ''' </summary>
            Default Public Shadows ReadOnly Property Item(JoinedAlias As String) As _IntegracaoProcessoPagtoHCM.JoinClause
                Get
                    ' Contains is checked first, so an unknown alias returns Nothing and never
                    ' reaches the base indexer.
                    If MyBase.Contains(JoinedAlias) Then
                        return New _IntegracaoProcessoPagtoHCM.JoinClause(MyBase.Item(JoinedAlias))
                    Else
                        Return Nothing
                    End If
                End Get
            End Property


        End Class

	#End Region

        ''' <summary>
        ''' Filled by ColumnNamesCOM on its first call.
        ''' </summary>
        Private xp As IntegracaoProcessoPagtoHCMColumnNames

#Region "Data Properties"
		''' <summary>
		''' One Field slot per column. Every typed property passes its slot to GetField together
		''' with the column name.
		''' </summary>
		Private fields As new MyFields()
        ''' <summary>
        ''' Slots start as Nothing and are read and written only through these properties. The
        ''' entity passes each slot to GetField together with its column name.
        ''' </summary>
        Private class MyFields
		
			''' <summary>
			''' Holds the slot for the key column, which the Num_iph and s_Num_iph properties pass
			''' to GetField.
			''' </summary>
			Public Property Num_iph() As Field
				Get
					Return Me._Num_iph
				End Get
				Set
					Me._Num_iph = Value
				End Set
			End Property
			Private _Num_iph	As Field
		
			Public Property CodCifHCM_iph() As Field
				Get
					Return Me._CodCifHCM_iph
				End Get
				Set
					Me._CodCifHCM_iph = Value
				End Set
			End Property
			Private _CodCifHCM_iph	As Field
		
			Public Property CodForn_iph() As Field
				Get
					Return Me._CodForn_iph
				End Get
				Set
					Me._CodForn_iph = Value
				End Set
			End Property
			Private _CodForn_iph	As Field
		
			Public Property GerarDocFiscal_iph() As Field
				Get
					Return Me._GerarDocFiscal_iph
				End Get
				Set
					Me._GerarDocFiscal_iph = Value
				End Set
			End Property
			Private _GerarDocFiscal_iph	As Field
		
			Public Property EspecieDoc_iph() As Field
				Get
					Return Me._EspecieDoc_iph
				End Get
				Set
					Me._EspecieDoc_iph = Value
				End Set
			End Property
			Private _EspecieDoc_iph	As Field
		
			Public Property DtDocFiscal_iph() As Field
				Get
					Return Me._DtDocFiscal_iph
				End Get
				Set
					Me._DtDocFiscal_iph = Value
				End Set
			End Property
			Private _DtDocFiscal_iph	As Field
		
			Public Property UsrAlteracao_iph() As Field
				Get
					Return Me._UsrAlteracao_iph
				End Get
				Set
					Me._UsrAlteracao_iph = Value
				End Set
			End Property
			Private _UsrAlteracao_iph	As Field
		
			Public Property DtAlteracao_iph() As Field
				Get
					Return Me._DtAlteracao_iph
				End Get
				Set
					Me._DtAlteracao_iph = Value
				End Set
			End Property
			Private _DtAlteracao_iph	As Field
		
			Public Property TipoFornecedor_iph() As Field
				Get
					Return Me._TipoFornecedor_iph
				End Get
				Set
					Me._TipoFornecedor_iph = Value
				End Set
			End Property
			Private _TipoFornecedor_iph	As Field
		
			Public Property AgruparProcesso_iph() As Field
				Get
					Return Me._AgruparProcesso_iph
				End Get
				Set
					Me._AgruparProcesso_iph = Value
				End Set
			End Property
			Private _AgruparProcesso_iph	As Field
		
			Public Property CodFornProcAgrupado_iph() As Field
				Get
					Return Me._CodFornProcAgrupado_iph
				End Get
				Set
					Me._CodFornProcAgrupado_iph = Value
				End Set
			End Property
			Private _CodFornProcAgrupado_iph	As Field
		
			Public Property AgruparComOutrosCIF_iph() As Field
				Get
					Return Me._AgruparComOutrosCIF_iph
				End Get
				Set
					Me._AgruparComOutrosCIF_iph = Value
				End Set
			End Property
			Private _AgruparComOutrosCIF_iph	As Field
		
			Public Property Encargo_iph() As Field
				Get
					Return Me._Encargo_iph
				End Get
				Set
					Me._Encargo_iph = Value
				End Set
			End Property
			Private _Encargo_iph	As Field
		
			Public Property ProcServico_iph() As Field
				Get
					Return Me._ProcServico_iph
				End Get
				Set
					Me._ProcServico_iph = Value
				End Set
			End Property
			Private _ProcServico_iph	As Field
		
			Public Property CodComp_iph() As Field
				Get
					Return Me._CodComp_iph
				End Get
				Set
					Me._CodComp_iph = Value
				End Set
			End Property
			Private _CodComp_iph	As Field
		
			Public Property TipoImposto_iph() As Field
				Get
					Return Me._TipoImposto_iph
				End Get
				Set
					Me._TipoImposto_iph = Value
				End Set
			End Property
			Private _TipoImposto_iph	As Field
		
			Public Property NumCimp_iph() As Field
				Get
					Return Me._NumCimp_iph
				End Get
				Set
					Me._NumCimp_iph = Value
				End Set
			End Property
			Private _NumCimp_iph	As Field
		
			''' <summary>
			''' The last slot, for CodIns_iph. Adding a column means adding its slot here as well as
			''' in the other column lists.
			''' </summary>
			Public Property CodIns_iph() As Field
				Get
					Return Me._CodIns_iph
				End Get
				Set
					Me._CodIns_iph = Value
				End Set
			End Property
			Private _CodIns_iph	As Field
		
		End Class
#End Region	

End Class
