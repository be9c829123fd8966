' Maps the ProvDescFerias table onto an entity built on ADO command and parameter objects. Typed
' and string properties read and write the columns of the current row, and nested clause classes
' add where, aggregate and join entries to the entity's Query. The insert, update and delete
' commands are all assembled from one set of parameter factories, so Parameters, ColumnNames,
' CreateParameters and GetPrimaryKeyFields must keep matching names and key sets. Methods that
' take an info object validate the required fields before AddNew, Insert and Alter, and Delete
' removes a row in the database before dropping it from the loaded set. The Where, Aggregate and
' Joins objects are created on first read and cache what they register until their reset or clear
' methods run.
Imports System.Collections.Specialized
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Abstract data-access entity for the ProvDescFerias table. A row is identified by five key
''' columns together: CodProvDesc_PDFer, NumCapRH_PDFer, DataAnoAq_PDFer, NumFer_PDFer and
''' DataFolha_PDFer.
''' </summary>
Public MustInherit Class _ProvDescFerias
	Inherits SqlClientEntity

		''' <summary>
		''' The class is MustInherit, so this constructor runs only while a derived entity is being
		''' built, such as the ProvDescFerias instance created inside Delete(info).
		''' </summary>
		Public Sub New() 
			' Every generated SELECT, INSERT and DELETE, and every where condition, uses this
			' table name.
			Me.QuerySource = "ProvDescFerias"
		End Sub

	''' <summary>
	''' Adds an empty row with no validation. AddNew(info) is the overload that checks required
	''' fields and fills in values.
	''' </summary>
	Public Overrides Sub AddNew()
		' The row is added straight through the base class, without ValidaDados and without the
		' key search that AddNew(info) does first. No column is filled in here, so every value the
		' row needs must be set through the properties afterwards.
		MyBase.AddNew()


	End Sub

	''' <summary>
	''' Loads every row, with no parameters and no filter.
	''' </summary>
	Public Function LoadAll() As Boolean

		' The statement has no placeholders and no declaration text, so no parameter list is
		' passed.
		Dim parameters As ListDictionary = Nothing


		' Unlike LoadByPrimaryKey, this statement has no declaration prefix and does not bracket
		' the table name.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' All five key parts are always sent and matched together, so no partial-key lookup is
	''' possible here.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal CodProvDesc_PDFer As Int16, ByVal DataAnoAq_PDFer As DateTime, ByVal DataFolha_PDFer As DateTime, ByVal NumCapRH_PDFer As Int32, ByVal NumFer_PDFer As Int16) As Boolean
		' Each entry is keyed by a Parameter object from the Parameters class, and its value is
		' the matching argument. This same list is passed both to CriaDeclaracaoParametros and to
		' LoadFromSql.
		Dim parameters As ListDictionary = New ListDictionary()
        Dim wherePrimaryKey As String = ""

		' The arguments arrive in the signature order CodProvDesc, DataAnoAq, DataFolha, NumCapRH,
		' NumFer, which matches GetPrimaryKeyFields and both Delete overloads. They are added in
		' column order instead: CodProvDesc, NumCapRH, DataAnoAq, NumFer, DataFolha. That is the
		' same order GetDeleteCommand uses for its key parameters. Positional callers must follow
		' the signature order, not this order.
		parameters.Add(_ProvDescFerias.Parameters.CodProvDesc_PDFer, CodProvDesc_PDFer)
		parameters.Add(_ProvDescFerias.Parameters.NumCapRH_PDFer, NumCapRH_PDFer)
		parameters.Add(_ProvDescFerias.Parameters.DataAnoAq_PDFer, DataAnoAq_PDFer)
		parameters.Add(_ProvDescFerias.Parameters.NumFer_PDFer, NumFer_PDFer)
		parameters.Add(_ProvDescFerias.Parameters.DataFolha_PDFer, DataFolha_PDFer)

        ' The declaration text built from the five parameters goes in front of the SELECT in the
        ' same command text.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

		' wherePrimaryKey is still empty at this point. The key condition reaches the SQL only
		' through the final LoadFromSql call, after the assignment below.
		sql &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey
        ' The key condition comes from the base GetWherePrimaryKey. GetDeleteCommand calls the
        ' same method, so loading by key and deleting by key build their WHERE text the same way.
        wherePrimaryKey = GetWherePrimaryKey()

		' The final text is the declaration block, the SELECT and the key condition, in that
		' order. The five-entry list goes with it as the parameter values.
		Return MyBase.LoadFromSql(sql & wherePrimaryKey, parameters, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Created on the first call and reused afterwards, so every caller gets the same object.
	''' </summary>
	Public Function ColumnNamesCOM() As ProvDescFeriasColumnNames
		' The check runs on every call, but a new object is built only while ColumnNames_COM is
		' Nothing, so at most one is created per entity.
		If (ColumnNames_COM Is Nothing) Then
            ColumnNames_COM = New ProvDescFeriasColumnNames()
		End If

        Return ColumnNames_COM
	End Function


	#Region "_ProvDescFerias Properties"

        ''' <summary>
        ''' Each typed property reads and writes the current row through the base GetField, which
        ''' receives the handle held in the fields object together with the column name. The base
        ''' GetX and SetX helpers then convert the value. Code that must tell a null column from a
        ''' real value should test IsColumnNull first, as the s_ properties do.
        ''' </summary>
        Public Overridable Property CodProvDesc_PDFer As Int16
            Get
                Return MyBase.GetShort(MyBase.GetField(fields.CodProvDesc_PDFer, "CodProvDesc_PDFer"))
            End Get
            Set(ByVal Value As Int16)
                MyBase.SetShort(MyBase.GetField(fields.CodProvDesc_PDFer, "CodProvDesc_PDFer"), Value)
            End Set
        End Property

        Public Overridable Property NumCapRH_PDFer As Int32
            Get
                Return MyBase.GetInteger(MyBase.GetField(fields.NumCapRH_PDFer, "NumCapRH_PDFer"))
            End Get
            Set(ByVal Value As Int32)
                MyBase.SetInteger(MyBase.GetField(fields.NumCapRH_PDFer, "NumCapRH_PDFer"), Value)
            End Set
        End Property

        Public Overridable Property DataAnoAq_PDFer As DateTime
            Get
                Return MyBase.GetDateTime(MyBase.GetField(fields.DataAnoAq_PDFer, "DataAnoAq_PDFer"))
            End Get
            Set(ByVal Value As DateTime)
                MyBase.SetDateTime(MyBase.GetField(fields.DataAnoAq_PDFer, "DataAnoAq_PDFer"), Value)
            End Set
        End Property

        Public Overridable Property NumFer_PDFer As Int16
            Get
                Return MyBase.GetShort(MyBase.GetField(fields.NumFer_PDFer, "NumFer_PDFer"))
            End Get
            Set(ByVal Value As Int16)
                MyBase.SetShort(MyBase.GetField(fields.NumFer_PDFer, "NumFer_PDFer"), Value)
            End Set
        End Property

        Public Overridable Property DataFolha_PDFer As DateTime
            Get
                Return MyBase.GetDateTime(MyBase.GetField(fields.DataFolha_PDFer, "DataFolha_PDFer"))
            End Get
            Set(ByVal Value As DateTime)
                MyBase.SetDateTime(MyBase.GetField(fields.DataFolha_PDFer, "DataFolha_PDFer"), Value)
            End Set
        End Property

        ''' <summary>
        ''' The matching INSERT and UPDATE parameter is VarChar with size 1. ValidaDadosNotNull
        ''' rejects only a Nothing value for this column in the info object.
        ''' </summary>
        Public Overridable Property CredDeb_PDFer As String
            Get
                Return MyBase.GetString(MyBase.GetField(fields.CredDeb_PDFer, "CredDeb_PDFer"))
            End Get
            Set(ByVal Value As String)
                MyBase.SetString(MyBase.GetField(fields.CredDeb_PDFer, "CredDeb_PDFer"), Value)
            End Set
        End Property

        ''' <summary>
        ''' The Double value is bound through an adDouble parameter created with the extra arguments
        ''' 18 and 6. Qtde_PDFer uses the same parameter shape.
        ''' </summary>
        Public Overridable Property Valor_PDFer As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(fields.Valor_PDFer, "Valor_PDFer"))
            End Get
            Set(ByVal Value As Double)
                MyBase.SetDouble(MyBase.GetField(fields.Valor_PDFer, "Valor_PDFer"), Value)
            End Set
        End Property

        Public Overridable Property Qtde_PDFer As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(fields.Qtde_PDFer, "Qtde_PDFer"))
            End Get
            Set(ByVal Value As Double)
                MyBase.SetDouble(MyBase.GetField(fields.Qtde_PDFer, "Qtde_PDFer"), Value)
            End Set
        End Property

        ''' <summary>
        ''' This is one of the three columns whose null state AddNew(info) copies across, and whose
        ''' value GetInfoData skips while the column is null. The other two are NumProc_PDFer and
        ''' CodESocial_PDFer.
        ''' </summary>
        Public Overridable Property DataPgto_PDFer As DateTime
            Get
                Return MyBase.GetDateTime(MyBase.GetField(fields.DataPgto_PDFer, "DataPgto_PDFer"))
            End Get
            Set(ByVal Value As DateTime)
                MyBase.SetDateTime(MyBase.GetField(fields.DataPgto_PDFer, "DataPgto_PDFer"), Value)
            End Set
        End Property

        ''' <summary>
        ''' Bound through a Bit parameter. Its string view, s_Retencao_PDFer, converts through the
        ''' base boolean helpers.
        ''' </summary>
        Public Overridable Property Retencao_PDFer As Boolean
            Get
                Return MyBase.GetBoolean(MyBase.GetField(fields.Retencao_PDFer, "Retencao_PDFer"))
            End Get
            Set(ByVal Value As Boolean)
                MyBase.SetBoolean(MyBase.GetField(fields.Retencao_PDFer, "Retencao_PDFer"), Value)
            End Set
        End Property

        ''' <summary>
        ''' Required by ValidaDadosNotNull, where only Nothing fails. The matching parameter is
        ''' VarChar with size 30, the same as CodESocial_PDFer.
        ''' </summary>
        Public Overridable Property Cap_PDFer As String
            Get
                Return MyBase.GetString(MyBase.GetField(fields.Cap_PDFer, "Cap_PDFer"))
            End Get
            Set(ByVal Value As String)
                MyBase.SetString(MyBase.GetField(fields.Cap_PDFer, "Cap_PDFer"), Value)
            End Set
        End Property

        ''' <summary>
        ''' AddNew(info) and GetInfoData both check this column for null before using this typed
        ''' property.
        ''' </summary>
        Public Overridable Property NumProc_PDFer As Int32
            Get
                Return MyBase.GetInteger(MyBase.GetField(fields.NumProc_PDFer, "NumProc_PDFer"))
            End Get
            Set(ByVal Value As Int32)
                MyBase.SetInteger(MyBase.GetField(fields.NumProc_PDFer, "NumProc_PDFer"), Value)
            End Set
        End Property

        ''' <summary>
        ''' Nullable in the same way as NumProc_PDFer. AddNew(info) and GetInfoData check
        ''' IsColumnNull before touching the typed value.
        ''' </summary>
        Public Overridable Property CodESocial_PDFer As String
            Get
                Return MyBase.GetString(MyBase.GetField(fields.CodESocial_PDFer, "CodESocial_PDFer"))
            End Get
            Set(ByVal Value As String)
                MyBase.SetString(MyBase.GetField(fields.CodESocial_PDFer, "CodESocial_PDFer"), Value)
            End Set
        End Property


        ''' <summary>
        ''' The s_ properties are string views of the columns. A null column reads as an empty
        ''' string. Writing an empty string sets the column to null instead of parsing it, so an
        ''' empty value and null cannot be told apart through these properties.
        ''' </summary>
        Public Overridable Property s_CodProvDesc_PDFer As String
			Get
				' The null check comes first, so a null column never reaches GetShortAsString and
				' always reads back as an empty string.
				If IsColumnNull("CodProvDesc_PDFer") Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(fields.CodProvDesc_PDFer, "CodProvDesc_PDFer"))
				End If
			End Get
			Set(ByVal Value As String)
				' In Visual Basic, comparing a string with = treats Nothing as an empty string.
				' Assigning Nothing therefore also sets the column to null, just as an empty
				' string does.
				If String.Empty = value Then
					Me.SetColumnNull("CodProvDesc_PDFer")
				Else
					' The text is converted by the base SetShortAsString and then assigned through
					' the typed property. Both the string path and the typed path therefore end in
					' the same SetShort call on the current row.
					Me.CodProvDesc_PDFer = MyBase.SetShortAsString(value)
				End If
			End Set
		End Property

        Public Overridable Property s_NumCapRH_PDFer As String
			Get
				If IsColumnNull("NumCapRH_PDFer") Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCapRH_PDFer, "NumCapRH_PDFer"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("NumCapRH_PDFer")
				Else
					' The integer columns use the same route: the base SetIntegerAsString converts
					' the text, then the typed setter writes it. Text that does not convert is
					' handled however that base helper handles it.
					Me.NumCapRH_PDFer = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property

        Public Overridable Property s_DataAnoAq_PDFer As String
			Get
				If IsColumnNull("DataAnoAq_PDFer") Then
					Return String.Empty
				Else
					' The text form of a date comes from the base GetDateTimeAsString, so its
					' format is set there and not in this class.
					Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAnoAq_PDFer, "DataAnoAq_PDFer"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("DataAnoAq_PDFer")
				Else
					' Date text is parsed by the base SetDateTimeAsString before the typed setter
					' stores the result. Any format the caller sends must be one that helper
					' accepts.
					Me.DataAnoAq_PDFer = MyBase.SetDateTimeAsString(value)
				End If
			End Set
		End Property

        Public Overridable Property s_NumFer_PDFer As String
			Get
				If IsColumnNull("NumFer_PDFer") Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(fields.NumFer_PDFer, "NumFer_PDFer"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("NumFer_PDFer")
				Else
					Me.NumFer_PDFer = MyBase.SetShortAsString(value)
				End If
			End Set
		End Property

        Public Overridable Property s_DataFolha_PDFer As String
			Get
				If IsColumnNull("DataFolha_PDFer") Then
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataFolha_PDFer, "DataFolha_PDFer"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("DataFolha_PDFer")
				Else
					Me.DataFolha_PDFer = MyBase.SetDateTimeAsString(value)
				End If
			End Set
		End Property

        Public Overridable Property s_CredDeb_PDFer As String
			Get
				If IsColumnNull("CredDeb_PDFer") Then
					Return String.Empty
				Else
					' String columns also go through a base helper in both directions, so even
					' text columns keep the rule that an empty value is stored as null.
					Return MyBase.GetStringAsString(MyBase.GetField(fields.CredDeb_PDFer, "CredDeb_PDFer"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("CredDeb_PDFer")
				Else
					' Writing an empty string here stores null, not an empty string.
					' ValidaDadosNotNull checks the info object rather than this row, so it does
					' not catch this case.
					Me.CredDeb_PDFer = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

        Public Overridable Property s_Valor_PDFer As String
			Get
				If IsColumnNull("Valor_PDFer") Then
					Return String.Empty
				Else
					Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor_PDFer, "Valor_PDFer"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("Valor_PDFer")
				Else
					' SetDoubleAsString turns the text into a Double before the typed setter runs,
					' so how decimals are read is decided by that helper.
					Me.Valor_PDFer = MyBase.SetDoubleAsString(value)
				End If
			End Set
		End Property

        Public Overridable Property s_Qtde_PDFer As String
			Get
				If IsColumnNull("Qtde_PDFer") Then
					Return String.Empty
				Else
					Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Qtde_PDFer, "Qtde_PDFer"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("Qtde_PDFer")
				Else
					Me.Qtde_PDFer = MyBase.SetDoubleAsString(value)
				End If
			End Set
		End Property

        Public Overridable Property s_DataPgto_PDFer As String
			Get
				If IsColumnNull("DataPgto_PDFer") Then
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataPgto_PDFer, "DataPgto_PDFer"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("DataPgto_PDFer")
				Else
					Me.DataPgto_PDFer = MyBase.SetDateTimeAsString(value)
				End If
			End Set
		End Property

        Public Overridable Property s_Retencao_PDFer As String
			Get
				If IsColumnNull("Retencao_PDFer") Then
					Return String.Empty
				Else
					' The text form of the Bit column comes from GetBooleanAsString, so the words
					' used for true and false are set by the base class.
					Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Retencao_PDFer, "Retencao_PDFer"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("Retencao_PDFer")
				Else
					' Any non-empty text goes to SetBooleanAsString for conversion. Only an empty
					' string, or Nothing, makes the column null.
					Me.Retencao_PDFer = MyBase.SetBooleanAsString(value)
				End If
			End Set
		End Property

        Public Overridable Property s_Cap_PDFer As String
			Get
				If IsColumnNull("Cap_PDFer") Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.Cap_PDFer, "Cap_PDFer"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("Cap_PDFer")
				Else
					' Same pattern as the other string columns. For the 30-character Cap_PDFer
					' column, no length check is done here.
					Me.Cap_PDFer = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

        Public Overridable Property s_NumProc_PDFer As String
			Get
				If IsColumnNull("NumProc_PDFer") Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc_PDFer, "NumProc_PDFer"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("NumProc_PDFer")
				Else
					Me.NumProc_PDFer = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property

        Public Overridable Property s_CodESocial_PDFer As String
			Get
				If IsColumnNull("CodESocial_PDFer") Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.CodESocial_PDFer, "CodESocial_PDFer"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("CodESocial_PDFer")
				Else
					Me.CodESocial_PDFer = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property


	#End Region

	#Region "Where Clause"
        ''' <summary>
        ''' Builds equality filters on single columns. Each condition is added to the entity's query
        ''' as soon as it is first read.
        ''' </summary>
        <Runtime.InteropServices.ComVisible(False)> _
        Public Class WhereClause

            ''' <summary>
            ''' The entity is the owning _ProvDescFerias, which the Where property passes as Me.
            ''' Every condition built through this clause goes into that entity's Query, using its
            ''' QuerySource as the table.
            ''' </summary>
            Public Sub New(ByVal entity As BusinessEntity)
                Me._entity = entity
            End Sub
    
            ''' <summary>
            ''' Created once per clause. Reading its properties directly skips the per-column cache
            ''' below.
            ''' </summary>
            Public ReadOnly Property TearOff As TearOffWhereParameter
                Get
                    ' Only one TearOffWhereParameter exists per clause. Both the cached properties
                    ' below and direct callers of TearOff share it.
                    If _tearOff Is Nothing Then
                        _tearOff = new TearOffWhereParameter(Me)
                    End If

                    Return _tearOff
                End Get
            End Property

            Private _tearOff As TearOffWhereParameter
    

		#Region "TearOff's"
			''' <summary>
			''' Every property read creates a new equality condition and adds it to the query at
			''' once. Reading the same property twice adds the column twice.
			''' </summary>
			<Runtime.InteropServices.ComVisible(False)> _
			Public class TearOffWhereParameter

				''' <summary>
				''' The tear-off reaches the entity only through the clause it is given, so
				''' conditions it creates land in the same query as the clause's own conditions.
				''' </summary>
				Public Sub New(ByVal clause As WhereClause)
					Me._clause = clause
				End Sub
			
		
					Public ReadOnly Property CodProvDesc_PDFer() As WhereParameter
						Get
							' The condition is built from the column name constant, a fresh
							' parameter from the Parameters class, and the Equal operand. Callers
							' who need another operand must change it on the returned object.
							Dim where As WhereParameter = New WhereParameter(ColumnNames.CodProvDesc_PDFer, Parameters.CodProvDesc_PDFer, WhereParameter.Operand.Equal)
							' The condition is registered before it is returned. WhereParameter is
							' a reference type, as the Is Nothing checks in the clause show, so
							' anything set later on the returned object applies to the condition
							' already in the query.
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property NumCapRH_PDFer() As WhereParameter
						Get
							Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRH_PDFer, Parameters.NumCapRH_PDFer, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property DataAnoAq_PDFer() As WhereParameter
						Get
							Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAnoAq_PDFer, Parameters.DataAnoAq_PDFer, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property NumFer_PDFer() As WhereParameter
						Get
							Dim where As WhereParameter = New WhereParameter(ColumnNames.NumFer_PDFer, Parameters.NumFer_PDFer, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property DataFolha_PDFer() As WhereParameter
						Get
							Dim where As WhereParameter = New WhereParameter(ColumnNames.DataFolha_PDFer, Parameters.DataFolha_PDFer, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property CredDeb_PDFer() As WhereParameter
						Get
							Dim where As WhereParameter = New WhereParameter(ColumnNames.CredDeb_PDFer, Parameters.CredDeb_PDFer, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property Valor_PDFer() As WhereParameter
						Get
							' Equality on a Double column compares the stored floating-point value
							' exactly, through the adDouble parameter shape defined in Parameters.
							Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_PDFer, Parameters.Valor_PDFer, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property Qtde_PDFer() As WhereParameter
						Get
							Dim where As WhereParameter = New WhereParameter(ColumnNames.Qtde_PDFer, Parameters.Qtde_PDFer, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property DataPgto_PDFer() As WhereParameter
						Get
							Dim where As WhereParameter = New WhereParameter(ColumnNames.DataPgto_PDFer, Parameters.DataPgto_PDFer, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property Retencao_PDFer() As WhereParameter
						Get
							' Filters on the Bit column go through the same Equal condition as
							' every other column. No true or false default is set here.
							Dim where As WhereParameter = New WhereParameter(ColumnNames.Retencao_PDFer, Parameters.Retencao_PDFer, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property Cap_PDFer() As WhereParameter
						Get
							Dim where As WhereParameter = New WhereParameter(ColumnNames.Cap_PDFer, Parameters.Cap_PDFer, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property NumProc_PDFer() As WhereParameter
						Get
							Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_PDFer, Parameters.NumProc_PDFer, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property

					Public ReadOnly Property CodESocial_PDFer() As WhereParameter
						Get
							Dim where As WhereParameter = New WhereParameter(ColumnNames.CodESocial_PDFer, Parameters.CodESocial_PDFer, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
					End Property


				''' <summary>
				''' The clause reference gives each tear-off property access to the clause's private
				''' _entity field, which is allowed because the two classes are nested.
				''' </summary>
				Private _clause as WhereClause
			End Class
		#End Region	

    		''' <summary>
    		''' The first read goes through TearOff and the result is kept. Later reads return that
    		''' same condition and add nothing to the query until WhereClauseReset.
    		''' </summary>
    		Public ReadOnly Property CodProvDesc_PDFer() As WhereParameter 
				Get
					' The cache check turns the tear-off's add-every-time behaviour into add-once.
					' After WhereClauseReset, the next read registers a fresh condition.
					If _CodProvDesc_PDFer_W Is Nothing Then
						_CodProvDesc_PDFer_W = TearOff.CodProvDesc_PDFer
					End If
					Return _CodProvDesc_PDFer_W
				End Get
			End Property
			Public ReadOnly Property NumCapRH_PDFer() As WhereParameter 
				Get
					If _NumCapRH_PDFer_W Is Nothing Then
						_NumCapRH_PDFer_W = TearOff.NumCapRH_PDFer
					End If
					Return _NumCapRH_PDFer_W
				End Get
			End Property
			Public ReadOnly Property DataAnoAq_PDFer() As WhereParameter 
				Get
					If _DataAnoAq_PDFer_W Is Nothing Then
						_DataAnoAq_PDFer_W = TearOff.DataAnoAq_PDFer
					End If
					Return _DataAnoAq_PDFer_W
				End Get
			End Property
			Public ReadOnly Property NumFer_PDFer() As WhereParameter 
				Get
					If _NumFer_PDFer_W Is Nothing Then
						_NumFer_PDFer_W = TearOff.NumFer_PDFer
					End If
					Return _NumFer_PDFer_W
				End Get
			End Property
			Public ReadOnly Property DataFolha_PDFer() As WhereParameter 
				Get
					If _DataFolha_PDFer_W Is Nothing Then
						_DataFolha_PDFer_W = TearOff.DataFolha_PDFer
					End If
					Return _DataFolha_PDFer_W
				End Get
			End Property
			Public ReadOnly Property CredDeb_PDFer() As WhereParameter 
				Get
					If _CredDeb_PDFer_W Is Nothing Then
						_CredDeb_PDFer_W = TearOff.CredDeb_PDFer
					End If
					Return _CredDeb_PDFer_W
				End Get
			End Property
			Public ReadOnly Property Valor_PDFer() As WhereParameter 
				Get
					If _Valor_PDFer_W Is Nothing Then
						_Valor_PDFer_W = TearOff.Valor_PDFer
					End If
					Return _Valor_PDFer_W
				End Get
			End Property
			Public ReadOnly Property Qtde_PDFer() As WhereParameter 
				Get
					If _Qtde_PDFer_W Is Nothing Then
						_Qtde_PDFer_W = TearOff.Qtde_PDFer
					End If
					Return _Qtde_PDFer_W
				End Get
			End Property
			Public ReadOnly Property DataPgto_PDFer() As WhereParameter 
				Get
					If _DataPgto_PDFer_W Is Nothing Then
						_DataPgto_PDFer_W = TearOff.DataPgto_PDFer
					End If
					Return _DataPgto_PDFer_W
				End Get
			End Property
			Public ReadOnly Property Retencao_PDFer() As WhereParameter 
				Get
					If _Retencao_PDFer_W Is Nothing Then
						_Retencao_PDFer_W = TearOff.Retencao_PDFer
					End If
					Return _Retencao_PDFer_W
				End Get
			End Property
			Public ReadOnly Property Cap_PDFer() As WhereParameter 
				Get
					If _Cap_PDFer_W Is Nothing Then
						_Cap_PDFer_W = TearOff.Cap_PDFer
					End If
					Return _Cap_PDFer_W
				End Get
			End Property
			Public ReadOnly Property NumProc_PDFer() As WhereParameter 
				Get
					If _NumProc_PDFer_W Is Nothing Then
						_NumProc_PDFer_W = TearOff.NumProc_PDFer
					End If
					Return _NumProc_PDFer_W
				End Get
			End Property
			Public ReadOnly Property CodESocial_PDFer() As WhereParameter 
				Get
					If _CodESocial_PDFer_W Is Nothing Then
						_CodESocial_PDFer_W = TearOff.CodESocial_PDFer
					End If
					Return _CodESocial_PDFer_W
				End Get
			End Property

			''' <summary>
			''' One cache slot per column, thirteen in all. Each slot is empty until its property is
			''' first read and is emptied again by WhereClauseReset.
			''' </summary>
			Private _CodProvDesc_PDFer_W As WhereParameter = Nothing
			Private _NumCapRH_PDFer_W As WhereParameter = Nothing
			Private _DataAnoAq_PDFer_W As WhereParameter = Nothing
			Private _NumFer_PDFer_W As WhereParameter = Nothing
			Private _DataFolha_PDFer_W As WhereParameter = Nothing
			Private _CredDeb_PDFer_W As WhereParameter = Nothing
			Private _Valor_PDFer_W As WhereParameter = Nothing
			Private _Qtde_PDFer_W As WhereParameter = Nothing
			Private _DataPgto_PDFer_W As WhereParameter = Nothing
			Private _Retencao_PDFer_W As WhereParameter = Nothing
			Private _Cap_PDFer_W As WhereParameter = Nothing
			Private _NumProc_PDFer_W As WhereParameter = Nothing
			Private _CodESocial_PDFer_W As WhereParameter = Nothing

			''' <summary>
			''' The cache and the query's where list must be cleared together. If only the query is
			''' flushed, the next read returns a cached condition that is no longer in the query,
			''' and the filter is silently lost. If only the cache is cleared, the next read adds a
			''' second condition for the same column.
			''' </summary>
			Public Sub WhereClauseReset()

			' Clearing the slots first, and flushing the query in the same method, keeps callers
			' from doing only one half of the reset.
			_CodProvDesc_PDFer_W = Nothing
			_NumCapRH_PDFer_W = Nothing
			_DataAnoAq_PDFer_W = Nothing
			_NumFer_PDFer_W = Nothing
			_DataFolha_PDFer_W = Nothing
			_CredDeb_PDFer_W = Nothing
			_Valor_PDFer_W = Nothing
			_Qtde_PDFer_W = Nothing
			_DataPgto_PDFer_W = Nothing
			_Retencao_PDFer_W = Nothing
			_Cap_PDFer_W = Nothing
			_NumProc_PDFer_W = Nothing
			_CodESocial_PDFer_W = Nothing
				' The flush goes to the entity's Query. It acts on the where list there, not on
				' the cache slots above.
				Me._entity.Query.FlushWhereParameters()

			End Sub
	
        ''' <summary>
        ''' The entity is set once in the constructor and never replaced, so a clause stays tied to
        ''' the entity that created it.
        ''' </summary>
        Private _entity As BusinessEntity
        End Class	

        ''' <summary>
        ''' Created on first read and bound to this entity for its lifetime.
        ''' </summary>
        Public ReadOnly Property [Where]() As WhereClause
          Get
            ' Reading Where creates the clause at most once per entity, so its condition cache
            ' lasts as long as the entity.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
          End Get
        End Property

        ''' <summary>
        ''' Nothing until the first read of Where.
        ''' </summary>
        Private _whereClause As WhereClause = Nothing
	#End Region	

	
	#Region "Aggregate Clause"
        ''' <summary>
        ''' Same pattern as WhereClause, but the parameters go into the query's aggregate list.
        ''' </summary>
        <Runtime.InteropServices.ComVisible(False)> _
        Public Class AggregateClause

            ''' <summary>
            ''' Same wiring as WhereClause: the owning entity's Query receives every aggregate
            ''' parameter made through this clause.
            ''' </summary>
            Public Sub New(ByVal entity As BusinessEntity)
                Me._entity = entity
            End Sub
    
        Public ReadOnly Property TearOff As TearOffAggregateParameter
          Get
            ' One shared tear-off per aggregate clause, built on first use.
            If _tearOff Is Nothing Then
                _tearOff = new TearOffAggregateParameter(Me)
            End If

            Return _tearOff
          End Get
        End Property

      Private _tearOff As TearOffAggregateParameter
    

		#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Every property read adds a new aggregate parameter to the query, so reading one twice
        ''' adds the column twice.
        ''' </summary>
        <Runtime.InteropServices.ComVisible(False)> _
        Public class TearOffAggregateParameter

            ''' <summary>
            ''' The tear-off uses the clause only to reach its entity's Query.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
		
            Public ReadOnly Property CodProvDesc_PDFer() As AggregateParameter
                Get
                    ' The local is named where, but it holds an AggregateParameter built from the
                    ' column name and a fresh parameter, with no operand.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodProvDesc_PDFer, Parameters.CodProvDesc_PDFer)
                    ' Unlike the where tear-off, the aggregate is added without the table name.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCapRH_PDFer() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH_PDFer, Parameters.NumCapRH_PDFer)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAnoAq_PDFer() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAnoAq_PDFer, Parameters.DataAnoAq_PDFer)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumFer_PDFer() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumFer_PDFer, Parameters.NumFer_PDFer)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataFolha_PDFer() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataFolha_PDFer, Parameters.DataFolha_PDFer)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CredDeb_PDFer() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CredDeb_PDFer, Parameters.CredDeb_PDFer)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_PDFer() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_PDFer, Parameters.Valor_PDFer)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Qtde_PDFer() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Qtde_PDFer, Parameters.Qtde_PDFer)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataPgto_PDFer() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataPgto_PDFer, Parameters.DataPgto_PDFer)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Retencao_PDFer() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Retencao_PDFer, Parameters.Retencao_PDFer)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cap_PDFer() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cap_PDFer, Parameters.Cap_PDFer)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_PDFer() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_PDFer, Parameters.NumProc_PDFer)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodESocial_PDFer() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodESocial_PDFer, Parameters.CodESocial_PDFer)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class
		#End Region	

		''' <summary>
		''' Cached after the first read, so repeated reads add a single aggregate for the column
		''' until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property CodProvDesc_PDFer() As AggregateParameter 
			Get
				' After the first read, this returns the cached aggregate object without
				' registering anything new.
				If _CodProvDesc_PDFer_W Is Nothing Then
					_CodProvDesc_PDFer_W = TearOff.CodProvDesc_PDFer
				End If
				Return _CodProvDesc_PDFer_W
			End Get
		End Property
		Public ReadOnly Property NumCapRH_PDFer() As AggregateParameter 
			Get
				If _NumCapRH_PDFer_W Is Nothing Then
					_NumCapRH_PDFer_W = TearOff.NumCapRH_PDFer
				End If
				Return _NumCapRH_PDFer_W
			End Get
		End Property
		Public ReadOnly Property DataAnoAq_PDFer() As AggregateParameter 
			Get
				If _DataAnoAq_PDFer_W Is Nothing Then
					_DataAnoAq_PDFer_W = TearOff.DataAnoAq_PDFer
				End If
				Return _DataAnoAq_PDFer_W
			End Get
		End Property
		Public ReadOnly Property NumFer_PDFer() As AggregateParameter 
			Get
				If _NumFer_PDFer_W Is Nothing Then
					_NumFer_PDFer_W = TearOff.NumFer_PDFer
				End If
				Return _NumFer_PDFer_W
			End Get
		End Property
		Public ReadOnly Property DataFolha_PDFer() As AggregateParameter 
			Get
				If _DataFolha_PDFer_W Is Nothing Then
					_DataFolha_PDFer_W = TearOff.DataFolha_PDFer
				End If
				Return _DataFolha_PDFer_W
			End Get
		End Property
		Public ReadOnly Property CredDeb_PDFer() As AggregateParameter 
			Get
				If _CredDeb_PDFer_W Is Nothing Then
					_CredDeb_PDFer_W = TearOff.CredDeb_PDFer
				End If
				Return _CredDeb_PDFer_W
			End Get
		End Property
		Public ReadOnly Property Valor_PDFer() As AggregateParameter 
			Get
				If _Valor_PDFer_W Is Nothing Then
					_Valor_PDFer_W = TearOff.Valor_PDFer
				End If
				Return _Valor_PDFer_W
			End Get
		End Property
		Public ReadOnly Property Qtde_PDFer() As AggregateParameter 
			Get
				If _Qtde_PDFer_W Is Nothing Then
					_Qtde_PDFer_W = TearOff.Qtde_PDFer
				End If
				Return _Qtde_PDFer_W
			End Get
		End Property
		Public ReadOnly Property DataPgto_PDFer() As AggregateParameter 
			Get
				If _DataPgto_PDFer_W Is Nothing Then
					_DataPgto_PDFer_W = TearOff.DataPgto_PDFer
				End If
				Return _DataPgto_PDFer_W
			End Get
		End Property
		Public ReadOnly Property Retencao_PDFer() As AggregateParameter 
			Get
				If _Retencao_PDFer_W Is Nothing Then
					_Retencao_PDFer_W = TearOff.Retencao_PDFer
				End If
				Return _Retencao_PDFer_W
			End Get
		End Property
		Public ReadOnly Property Cap_PDFer() As AggregateParameter 
			Get
				If _Cap_PDFer_W Is Nothing Then
					_Cap_PDFer_W = TearOff.Cap_PDFer
				End If
				Return _Cap_PDFer_W
			End Get
		End Property
		Public ReadOnly Property NumProc_PDFer() As AggregateParameter 
			Get
				If _NumProc_PDFer_W Is Nothing Then
					_NumProc_PDFer_W = TearOff.NumProc_PDFer
				End If
				Return _NumProc_PDFer_W
			End Get
		End Property
		Public ReadOnly Property CodESocial_PDFer() As AggregateParameter 
			Get
				If _CodESocial_PDFer_W Is Nothing Then
					_CodESocial_PDFer_W = TearOff.CodESocial_PDFer
				End If
				Return _CodESocial_PDFer_W
			End Get
		End Property

		''' <summary>
		''' These cache slots have the same names as those in WhereClause, but they belong to
		''' AggregateClause and hold AggregateParameter objects.
		''' </summary>
		Private _CodProvDesc_PDFer_W As AggregateParameter = Nothing
		Private _NumCapRH_PDFer_W As AggregateParameter = Nothing
		Private _DataAnoAq_PDFer_W As AggregateParameter = Nothing
		Private _NumFer_PDFer_W As AggregateParameter = Nothing
		Private _DataFolha_PDFer_W As AggregateParameter = Nothing
		Private _CredDeb_PDFer_W As AggregateParameter = Nothing
		Private _Valor_PDFer_W As AggregateParameter = Nothing
		Private _Qtde_PDFer_W As AggregateParameter = Nothing
		Private _DataPgto_PDFer_W As AggregateParameter = Nothing
		Private _Retencao_PDFer_W As AggregateParameter = Nothing
		Private _Cap_PDFer_W As AggregateParameter = Nothing
		Private _NumProc_PDFer_W As AggregateParameter = Nothing
		Private _CodESocial_PDFer_W As AggregateParameter = Nothing

	''' <summary>
	''' Clears the cache and flushes the query's aggregates together, for the same reason as
	''' WhereClauseReset.
	''' </summary>
	Public Sub AggregateClauseReset()

		' The slots are emptied before the flush. Any aggregate the caller still holds is then no
		' longer returned by these properties.
		_CodProvDesc_PDFer_W = Nothing
		_NumCapRH_PDFer_W = Nothing
		_DataAnoAq_PDFer_W = Nothing
		_NumFer_PDFer_W = Nothing
		_DataFolha_PDFer_W = Nothing
		_CredDeb_PDFer_W = Nothing
		_Valor_PDFer_W = Nothing
		_Qtde_PDFer_W = Nothing
		_DataPgto_PDFer_W = Nothing
		_Retencao_PDFer_W = Nothing
		_Cap_PDFer_W = Nothing
		_NumProc_PDFer_W = Nothing
		_CodESocial_PDFer_W = Nothing
		' The flush targets the aggregate list, so where conditions and joins on the same query
		' are left alone.
		Me._entity.Query.FlushAggregateParameters()

	End Sub
	
        Private _entity As BusinessEntity
    End Class	

    ''' <summary>
    ''' Created on first read and reused afterwards.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Created once per entity and bound to it for its whole life, just as the where clause
            ' is.
            If _aggregateClause Is Nothing Then
                _aggregateClause = new AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
    #End Region	

    ''' <summary>
    ''' The column list and the placeholders both come from one parameter collection, so their order
    ''' always matches and each "?" binds by position. The thirteen parameters from CreateParameters
    ''' give thirteen bracketed column names and thirteen markers.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        ' The command is built from scratch each time, with no connection set here, and the caller
        ' gets back a command whose parameters are not yet filled in.
        Dim cmd As Command = New CommandClass()

        Dim sbFieldList As StringBuilder = New StringBuilder()
        Dim sbParameterList As StringBuilder = New StringBuilder()
        Dim p As Parameter

        ' The command is plain text, so the "?" markers bind to the appended parameters by
        ' position, not by name.
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' The parameters must be appended before the loop, because both the column list and the
        ' marker list are built from cmd.Parameters.
        CreateParameters(cmd)

        ' For the thirteen parameters, the field list ends as
        ' "[CodProvDesc_PDFer],...,[CodESocial_PDFer]," and the marker list as thirteen "?,"
        ' pairs, before the trailing commas are removed.
        For Each p In cmd.Parameters

            sbFieldList.Append("[")
            ' The column name is the parameter name without "@". For example, "@Valor_PDFer"
            ' becomes [Valor_PDFer], so every parameter must be named after its column.
            sbFieldList.Append(p.Name.Replace("@", ""))
            sbFieldList.Append("],")
            sbParameterList.Append("?,")

        Next

        ' ToString(0, Length - 1) drops the trailing comma from each list. This needs at least one
        ' parameter, and CreateParameters always supplies thirteen.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbFieldList.ToString(0, sbFieldList.Length - 1), sbParameterList.ToString(0, sbParameterList.Length - 1))
        ' The text produced is "INSERT INTO [ProvDescFerias] (...) VALUES (?,...,?)" followed by
        ' two trailing spaces from the format string.
        Return cmd
    End Function

    ''' <summary>
    ''' The SQL text comes from GetSQLUpdate, built from all thirteen parameters including the five
    ''' key ones.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText
        ' CreateParameters must run before GetSQLUpdate, because the SQL text is built from the
        ' parameter collection it fills.
        CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Only the five key parameters are appended, in the same order as in LoadByPrimaryKey. The
    ''' declaration text comes first, followed by the DELETE with the condition from
    ''' GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim sbFieldList As StringBuilder = New StringBuilder()

        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText
        ' These five Append calls must come before CriaDeclaracaoParametros, which reads the
        ' command's parameter collection to build the declaration text.
        cmd.Parameters.Append(_ProvDescFerias.Parameters.CodProvDesc_PDFer)
        cmd.Parameters.Append(_ProvDescFerias.Parameters.NumCapRH_PDFer)
        cmd.Parameters.Append(_ProvDescFerias.Parameters.DataAnoAq_PDFer)
        cmd.Parameters.Append(_ProvDescFerias.Parameters.NumFer_PDFer)
        cmd.Parameters.Append(_ProvDescFerias.Parameters.DataFolha_PDFer)

        ' This assignment replaces any existing command text with the declaration block. The
        ' DELETE is appended after it with +=, so the order of these two steps matters.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' concatena declaração com o comando
        With cmd
            ' The WHERE text comes from the same GetWherePrimaryKey that LoadByPrimaryKey uses.
            .CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " & Me.GetWherePrimaryKey()
        End With


        Return cmd
    End Function

    ''' <summary>
    ''' This order is the column order of the INSERT. Adding, removing or reordering a parameter
    ''' here changes the INSERT column list and the positional binding directly.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        ' The five key parameters come first, in the same column order used by LoadByPrimaryKey
        ' and GetDeleteCommand. The eight other columns follow.
        cmd.Parameters.Append(_ProvDescFerias.Parameters.CodProvDesc_PDFer)
        cmd.Parameters.Append(_ProvDescFerias.Parameters.NumCapRH_PDFer)
        cmd.Parameters.Append(_ProvDescFerias.Parameters.DataAnoAq_PDFer)
        cmd.Parameters.Append(_ProvDescFerias.Parameters.NumFer_PDFer)
        cmd.Parameters.Append(_ProvDescFerias.Parameters.DataFolha_PDFer)
        cmd.Parameters.Append(_ProvDescFerias.Parameters.CredDeb_PDFer)
        cmd.Parameters.Append(_ProvDescFerias.Parameters.Valor_PDFer)
        cmd.Parameters.Append(_ProvDescFerias.Parameters.Qtde_PDFer)
        cmd.Parameters.Append(_ProvDescFerias.Parameters.DataPgto_PDFer)
        cmd.Parameters.Append(_ProvDescFerias.Parameters.Retencao_PDFer)
        cmd.Parameters.Append(_ProvDescFerias.Parameters.Cap_PDFer)
        cmd.Parameters.Append(_ProvDescFerias.Parameters.NumProc_PDFer)
        cmd.Parameters.Append(_ProvDescFerias.Parameters.CodESocial_PDFer)

    End Sub

    ''' <summary>
    ''' Lists the five key columns. Keep this set in step with the five key parameters used by the
    ''' load and delete commands.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' This order, CodProvDesc, DataAnoAq, DataFolha, NumCapRH, NumFer, matches the argument
        ' order of LoadByPrimaryKey, ValidaDELETE and both Delete overloads. It does not match the
        ' order in which key parameters are appended.
        Return New String() {  ColumnNames.CodProvDesc_PDFer, ColumnNames.DataAnoAq_PDFer, ColumnNames.DataFolha_PDFer, ColumnNames.NumCapRH_PDFer, ColumnNames.NumFer_PDFer }
    End Function

    ''' <summary>
    ''' Each property calls the factory again on every read, so nothing is cached here. Size is 0
    ''' for fixed-width types, 1 for CredDeb_PDFer, and 30 for Cap_PDFer and CodESocial_PDFer.
    ''' </summary>
    <Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters
        Public Shared ReadOnly Property CodProvDesc_PDFer As Parameter
            Get
                ' SmallInt corresponds to the Int16 type of the CodProvDesc_PDFer and NumFer_PDFer
                ' properties.
                Return UAUADODBUtil.CriaADODBAParameter("@CodProvDesc_PDFer", SqlDbType.SmallInt, 0)
            End Get
        End Property
		
        Public Shared ReadOnly Property NumCapRH_PDFer As Parameter
            Get
                ' Int corresponds to the Int32 properties NumCapRH_PDFer and NumProc_PDFer.
                Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_PDFer", SqlDbType.Int, 0)
            End Get
        End Property
		
        Public Shared ReadOnly Property DataAnoAq_PDFer As Parameter
            Get
                ' The three date columns, DataAnoAq_PDFer, DataFolha_PDFer and DataPgto_PDFer, all
                ' use DateTime with size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@DataAnoAq_PDFer", SqlDbType.DateTime, 0)
            End Get
        End Property
		
        Public Shared ReadOnly Property NumFer_PDFer As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumFer_PDFer", SqlDbType.SmallInt, 0)
            End Get
        End Property
		
        Public Shared ReadOnly Property DataFolha_PDFer As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataFolha_PDFer", SqlDbType.DateTime, 0)
            End Get
        End Property
		
        Public Shared ReadOnly Property CredDeb_PDFer As Parameter
            Get
                ' Sized 1, so only a single character fits.
                Return UAUADODBUtil.CriaADODBAParameter("@CredDeb_PDFer", SqlDbType.VarChar, 1)
            End Get
        End Property
		
        Public Shared ReadOnly Property Valor_PDFer As Parameter
            Get
                ' Valor_PDFer and Qtde_PDFer are declared through DataTypeEnum.adDouble with the
                ' extra arguments 18 and 6, unlike the SqlDbType-based parameters.
                Return UAUADODBUtil.CriaADODBAParameter("@Valor_PDFer", DataTypeEnum.adDouble, 18, CShort(6))
            End Get
        End Property
		
        Public Shared ReadOnly Property Qtde_PDFer As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Qtde_PDFer", DataTypeEnum.adDouble, 18, CShort(6))
            End Get
        End Property
		
        Public Shared ReadOnly Property DataPgto_PDFer As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataPgto_PDFer", SqlDbType.DateTime, 0)
            End Get
        End Property
		
        Public Shared ReadOnly Property Retencao_PDFer As Parameter
            Get
                ' Bit corresponds to the Boolean property Retencao_PDFer.
                Return UAUADODBUtil.CriaADODBAParameter("@Retencao_PDFer", SqlDbType.Bit, 0)
            End Get
        End Property
		
        Public Shared ReadOnly Property Cap_PDFer As Parameter
            Get
                ' Size 30, so the parameter is declared for up to 30 characters of Cap_PDFer text.
                Return UAUADODBUtil.CriaADODBAParameter("@Cap_PDFer", SqlDbType.VarChar, 30)
            End Get
        End Property
		
        Public Shared ReadOnly Property NumProc_PDFer As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumProc_PDFer", SqlDbType.Int, 0)
            End Get
        End Property
		
        Public Shared ReadOnly Property CodESocial_PDFer As Parameter
            Get
                ' Declared like Cap_PDFer, as VarChar with size 30.
                Return UAUADODBUtil.CriaADODBAParameter("@CodESocial_PDFer", SqlDbType.VarChar, 30)
            End Get
        End Property
		
    End class

    ''' <summary>
    ''' COM-exposed copy of ColumnNames, reached through ColumnNamesCOM. Each property returns the
    ''' matching constant.
    ''' </summary>
    <ComClass()> _
    Public Class ProvDescFeriasColumnNames


        ''' <summary>
        ''' Each value is read from the ColumnNames constants, so renaming a constant changes what
        ''' COM clients see without any edit here.
        ''' </summary>
        Public ReadOnly Property CodProvDesc_PDFer() As String
            Get
                Return ColumnNames.CodProvDesc_PDFer
            End Get
        End Property

        Public ReadOnly Property NumCapRH_PDFer() As String
            Get
                Return ColumnNames.NumCapRH_PDFer
            End Get
        End Property

        Public ReadOnly Property DataAnoAq_PDFer() As String
            Get
                Return ColumnNames.DataAnoAq_PDFer
            End Get
        End Property

        Public ReadOnly Property NumFer_PDFer() As String
            Get
                Return ColumnNames.NumFer_PDFer
            End Get
        End Property

        Public ReadOnly Property DataFolha_PDFer() As String
            Get
                Return ColumnNames.DataFolha_PDFer
            End Get
        End Property

        Public ReadOnly Property CredDeb_PDFer() As String
            Get
                Return ColumnNames.CredDeb_PDFer
            End Get
        End Property

        Public ReadOnly Property Valor_PDFer() As String
            Get
                Return ColumnNames.Valor_PDFer
            End Get
        End Property

        Public ReadOnly Property Qtde_PDFer() As String
            Get
                Return ColumnNames.Qtde_PDFer
            End Get
        End Property

        Public ReadOnly Property DataPgto_PDFer() As String
            Get
                Return ColumnNames.DataPgto_PDFer
            End Get
        End Property

        Public ReadOnly Property Retencao_PDFer() As String
            Get
                Return ColumnNames.Retencao_PDFer
            End Get
        End Property

        Public ReadOnly Property Cap_PDFer() As String
            Get
                Return ColumnNames.Cap_PDFer
            End Get
        End Property

        Public ReadOnly Property NumProc_PDFer() As String
            Get
                Return ColumnNames.NumProc_PDFer
            End Get
        End Property

        Public ReadOnly Property CodESocial_PDFer() As String
            Get
                Return ColumnNames.CodESocial_PDFer
            End Get
        End Property

    End Class

    ''' <summary>
    ''' These names must equal the parameter names without "@". GetInsertCommand builds its column
    ''' list from the parameter names, and the join lookups use these same strings as keys.
    ''' </summary>
    <Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames

        ''' <summary>
        ''' The Where, Aggregate and Join tear-offs and GetPrimaryKeyFields all read these
        ''' constants. The join lookups by key, however, use their own literal strings.
        ''' </summary>
        Public Const CodProvDesc_PDFer As String = "CodProvDesc_PDFer"
        Public Const NumCapRH_PDFer As String = "NumCapRH_PDFer"
        Public Const DataAnoAq_PDFer As String = "DataAnoAq_PDFer"
        Public Const NumFer_PDFer As String = "NumFer_PDFer"
        Public Const DataFolha_PDFer As String = "DataFolha_PDFer"
        Public Const CredDeb_PDFer As String = "CredDeb_PDFer"
        Public Const Valor_PDFer As String = "Valor_PDFer"
        Public Const Qtde_PDFer As String = "Qtde_PDFer"
        Public Const DataPgto_PDFer As String = "DataPgto_PDFer"
        Public Const Retencao_PDFer As String = "Retencao_PDFer"
        Public Const Cap_PDFer As String = "Cap_PDFer"
        Public Const NumProc_PDFer As String = "NumProc_PDFer"
        Public Const CodESocial_PDFer As String = "CodESocial_PDFer"

    End Class

    ' Fields
    Private fields As New MyFields()
    ''' <summary>
    ''' Nothing until Joins is first read. Only then is the list created and handed to the query.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Backing field for ColumnNamesCOM. It stays Nothing until that method first runs.
    ''' </summary>
    Private ColumnNames_COM As ProvDescFeriasColumnNames

    ''' <summary>
    ''' Holds one Field handle per column. The entity properties pass each handle, together with its
    ''' column name, to GetField.
    ''' </summary>
    Private Class MyFields
        ''' <summary>
        ''' Every handle starts as Nothing. The properties only store and return what is assigned,
        ''' with no logic of their own.
        ''' </summary>
        Public Property CodProvDesc_PDFer() As Field
            Get
                Return _CodProvDesc_PDFer
            End Get
            Set(ByVal value As Field)
                _CodProvDesc_PDFer = value
            End Set
        End Property
        Dim _CodProvDesc_PDFer As Field
        Public Property NumCapRH_PDFer() As Field
            Get
                Return _NumCapRH_PDFer
            End Get
            Set(ByVal value As Field)
                _NumCapRH_PDFer = value
            End Set
        End Property
        Dim _NumCapRH_PDFer As Field
        Public Property DataAnoAq_PDFer() As Field
            Get
                Return _DataAnoAq_PDFer
            End Get
            Set(ByVal value As Field)
                _DataAnoAq_PDFer = value
            End Set
        End Property
        Dim _DataAnoAq_PDFer As Field
        Public Property NumFer_PDFer() As Field
            Get
                Return _NumFer_PDFer
            End Get
            Set(ByVal value As Field)
                _NumFer_PDFer = value
            End Set
        End Property
        Dim _NumFer_PDFer As Field
        Public Property DataFolha_PDFer() As Field
            Get
                Return _DataFolha_PDFer
            End Get
            Set(ByVal value As Field)
                _DataFolha_PDFer = value
            End Set
        End Property
        Dim _DataFolha_PDFer As Field
        Public Property CredDeb_PDFer() As Field
            Get
                Return _CredDeb_PDFer
            End Get
            Set(ByVal value As Field)
                _CredDeb_PDFer = value
            End Set
        End Property
        Dim _CredDeb_PDFer As Field
        Public Property Valor_PDFer() As Field
            Get
                Return _Valor_PDFer
            End Get
            Set(ByVal value As Field)
                _Valor_PDFer = value
            End Set
        End Property
        Dim _Valor_PDFer As Field
        Public Property Qtde_PDFer() As Field
            Get
                Return _Qtde_PDFer
            End Get
            Set(ByVal value As Field)
                _Qtde_PDFer = value
            End Set
        End Property
        Dim _Qtde_PDFer As Field
        Public Property DataPgto_PDFer() As Field
            Get
                Return _DataPgto_PDFer
            End Get
            Set(ByVal value As Field)
                _DataPgto_PDFer = value
            End Set
        End Property
        Dim _DataPgto_PDFer As Field
        Public Property Retencao_PDFer() As Field
            Get
                Return _Retencao_PDFer
            End Get
            Set(ByVal value As Field)
                _Retencao_PDFer = value
            End Set
        End Property
        Dim _Retencao_PDFer As Field
        Public Property Cap_PDFer() As Field
            Get
                Return _Cap_PDFer
            End Get
            Set(ByVal value As Field)
                _Cap_PDFer = value
            End Set
        End Property
        Dim _Cap_PDFer As Field
        Public Property NumProc_PDFer() As Field
            Get
                Return _NumProc_PDFer
            End Get
            Set(ByVal value As Field)
                _NumProc_PDFer = value
            End Set
        End Property
        Dim _NumProc_PDFer As Field
        Public Property CodESocial_PDFer() As Field
            Get
                Return _CodESocial_PDFer
            End Get
            Set(ByVal value As Field)
                _CodESocial_PDFer = value
            End Set
        End Property
        Dim _CodESocial_PDFer As Field
    End Class

#Region "JoinsProxy class"
    ''' <summary>
    ''' A list of joins keyed by joined alias, registered with the query through Joins.
    ''' </summary>
    <Runtime.InteropServices.ComVisible(False)> _
    Public class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
         ''' <summary>
         ''' Returns a new JoinClause around the stored join on every call. The per-column cache
         ''' inside a JoinClause is therefore not shared with the next lookup, but the conditions
         ''' themselves live on the underlying join parameter. An unknown alias returns Nothing.
         ''' </summary>
         Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' The alias is checked before the base indexer is used, so an unknown alias gives
                ' Nothing rather than going to the base lookup.
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
        
                Return Nothing
            End Get
        End Property

    End Class
    #End Region

#Region "JoinClause class"
    ''' <summary>
    ''' Wraps one join parameter. It adds result columns and join conditions for that join.
    ''' </summary>
    <Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause
        ''' <summary>
        ''' The join parameter given here is the one the proxy stores. Result columns and conditions
        ''' added through this clause change that shared object.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub
        

        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                ' The tear-off is built around the join parameter itself, not around this clause,
                ' so its lookups see conditions added through any JoinClause for the same alias.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
        
                Return _tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' Result columns are added on the joined table's side. ClearResultColumn removes them
            ' again on the same join parameter.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub 

        Protected Sub ClearJoinConditions()
            ' The shared condition list is cleared first, then this instance's cache. Other
            ' JoinClause objects for the same alias, which the proxy returns on each lookup, still
            ' hold their own cached references.
            _joinparameter.JoinConditions.Clear()
            _CodProvDesc_PDFer_J = Nothing
            _NumCapRH_PDFer_J = Nothing
            _DataAnoAq_PDFer_J = Nothing
            _NumFer_PDFer_J = Nothing
            _DataFolha_PDFer_J = Nothing
            _CredDeb_PDFer_J = Nothing
            _Valor_PDFer_J = Nothing
            _Qtde_PDFer_J = Nothing
            _DataPgto_PDFer_J = Nothing
            _Retencao_PDFer_J = Nothing
            _Cap_PDFer_J = Nothing
            _NumProc_PDFer_J = Nothing
            _CodESocial_PDFer_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim JoinKeyName As String
            If FromJoinClause Is Nothing Then
                JoinKeyName = ColumnParameter.Name.Replace("@", "")
            Else
                JoinKeyName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            
            ' An existing condition with the same key is returned as it stands, so the Operand
            ' passed on a repeat call is ignored.
            If _joinparameter.JoinConditions.ContainsKey(JoinKeyName) Then 
                Return _joinparameter.JoinConditions.Item(JoinKeyName)
            End If
            
            ' The condition keeps the key as its name, the given parameter and operand, False and
            ' Nothing. Its final argument is Nothing, where the tear-off passes "ProvDescFerias".
            Dim joinCondition As JoinCondition = New JoinCondition(JoinKeyName, ColumnParameter, "", Operand, False, Nothing, Nothing)
            ' The new condition is added to the join parameter's list, where TearOff lookups by
            ' bare column name can also find it.
            _joinparameter.AddJoinCondition(joinCondition) 
                    
            Return joinCondition
        End Function
    
        ''' <summary>
        ''' Cached per JoinClause instance. A new instance from the JoinsProxy indexer starts with
        ''' an empty cache, but TearOff still finds the stored condition.
        ''' </summary>
        Public ReadOnly Property CodProvDesc_PDFer() As JoinCondition
            Get
                ' A cached condition is returned as is, even if ClearJoinConditions has since run
                ' on a different JoinClause for the same alias.
                If _CodProvDesc_PDFer_J Is Nothing Then
                    _CodProvDesc_PDFer_J = TearOff.CodProvDesc_PDFer
                End If
                    
                Return _CodProvDesc_PDFer_J
            End Get    
        End Property
    
        Public ReadOnly Property NumCapRH_PDFer() As JoinCondition
            Get
                If _NumCapRH_PDFer_J Is Nothing Then
                    _NumCapRH_PDFer_J = TearOff.NumCapRH_PDFer
                End If
                    
                Return _NumCapRH_PDFer_J
            End Get    
        End Property
    
        Public ReadOnly Property DataAnoAq_PDFer() As JoinCondition
            Get
                If _DataAnoAq_PDFer_J Is Nothing Then
                    _DataAnoAq_PDFer_J = TearOff.DataAnoAq_PDFer
                End If
                    
                Return _DataAnoAq_PDFer_J
            End Get    
        End Property
    
        Public ReadOnly Property NumFer_PDFer() As JoinCondition
            Get
                If _NumFer_PDFer_J Is Nothing Then
                    _NumFer_PDFer_J = TearOff.NumFer_PDFer
                End If
                    
                Return _NumFer_PDFer_J
            End Get    
        End Property
    
        Public ReadOnly Property DataFolha_PDFer() As JoinCondition
            Get
                If _DataFolha_PDFer_J Is Nothing Then
                    _DataFolha_PDFer_J = TearOff.DataFolha_PDFer
                End If
                    
                Return _DataFolha_PDFer_J
            End Get    
        End Property
    
        Public ReadOnly Property CredDeb_PDFer() As JoinCondition
            Get
                If _CredDeb_PDFer_J Is Nothing Then
                    _CredDeb_PDFer_J = TearOff.CredDeb_PDFer
                End If
                    
                Return _CredDeb_PDFer_J
            End Get    
        End Property
    
        Public ReadOnly Property Valor_PDFer() As JoinCondition
            Get
                If _Valor_PDFer_J Is Nothing Then
                    _Valor_PDFer_J = TearOff.Valor_PDFer
                End If
                    
                Return _Valor_PDFer_J
            End Get    
        End Property
    
        Public ReadOnly Property Qtde_PDFer() As JoinCondition
            Get
                If _Qtde_PDFer_J Is Nothing Then
                    _Qtde_PDFer_J = TearOff.Qtde_PDFer
                End If
                    
                Return _Qtde_PDFer_J
            End Get    
        End Property
    
        Public ReadOnly Property DataPgto_PDFer() As JoinCondition
            Get
                If _DataPgto_PDFer_J Is Nothing Then
                    _DataPgto_PDFer_J = TearOff.DataPgto_PDFer
                End If
                    
                Return _DataPgto_PDFer_J
            End Get    
        End Property
    
        Public ReadOnly Property Retencao_PDFer() As JoinCondition
            Get
                If _Retencao_PDFer_J Is Nothing Then
                    _Retencao_PDFer_J = TearOff.Retencao_PDFer
                End If
                    
                Return _Retencao_PDFer_J
            End Get    
        End Property
    
        Public ReadOnly Property Cap_PDFer() As JoinCondition
            Get
                If _Cap_PDFer_J Is Nothing Then
                    _Cap_PDFer_J = TearOff.Cap_PDFer
                End If
                    
                Return _Cap_PDFer_J
            End Get    
        End Property
    
        Public ReadOnly Property NumProc_PDFer() As JoinCondition
            Get
                If _NumProc_PDFer_J Is Nothing Then
                    _NumProc_PDFer_J = TearOff.NumProc_PDFer
                End If
                    
                Return _NumProc_PDFer_J
            End Get    
        End Property
    
        Public ReadOnly Property CodESocial_PDFer() As JoinCondition
            Get
                If _CodESocial_PDFer_J Is Nothing Then
                    _CodESocial_PDFer_J = TearOff.CodESocial_PDFer
                End If
                    
                Return _CodESocial_PDFer_J
            End Get    
        End Property
        
        #Region "TearOff's"
        ''' <summary>
        ''' Conditions are looked up by bare column name, the same key AddJoinCondition uses without
        ''' a source join, so both return the same condition for a column. New conditions are tagged
        ''' with the table name "ProvDescFerias".
        ''' </summary>
        <Runtime.InteropServices.ComVisible(False)> _
        Public class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
        
                Public ReadOnly Property CodProvDesc_PDFer() As JoinCondition
                    Get
                        Dim where As JoinCondition
                        ' The key is the literal string, not ColumnNames.CodProvDesc_PDFer.
                        ' Renaming a constant without changing these literals would make the
                        ' lookup miss and add a second condition.
                        If Me._clause.JoinConditions.ContainsKey("CodProvDesc_PDFer") Then 
                            where = Me._clause.JoinConditions.Item("CodProvDesc_PDFer")            
                        Else
                            ' When no condition exists yet, one is built with the bare column
                            ' name, Equal, False, Nothing and the table name. It is added to the
                            ' shared list so the next lookup finds it.
                            where = New JoinCondition(_ProvDescFerias.ColumnNames.CodProvDesc_PDFer, _ProvDescFerias.Parameters.CodProvDesc_PDFer, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFerias")
                            Me._clause.AddJoinCondition(where)
                            
                        End If
                        
                        Return where
                    End Get
                End Property
                    
                Public ReadOnly Property NumCapRH_PDFer() As JoinCondition
                    Get
                        Dim where As JoinCondition
                        If Me._clause.JoinConditions.ContainsKey("NumCapRH_PDFer") Then 
                            where = Me._clause.JoinConditions.Item("NumCapRH_PDFer")            
                        Else
                            where = New JoinCondition(_ProvDescFerias.ColumnNames.NumCapRH_PDFer, _ProvDescFerias.Parameters.NumCapRH_PDFer, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFerias")
                            Me._clause.AddJoinCondition(where)
                            
                        End If
                        
                        Return where
                    End Get
                End Property
                    
                Public ReadOnly Property DataAnoAq_PDFer() As JoinCondition
                    Get
                        Dim where As JoinCondition
                        If Me._clause.JoinConditions.ContainsKey("DataAnoAq_PDFer") Then 
                            where = Me._clause.JoinConditions.Item("DataAnoAq_PDFer")            
                        Else
                            where = New JoinCondition(_ProvDescFerias.ColumnNames.DataAnoAq_PDFer, _ProvDescFerias.Parameters.DataAnoAq_PDFer, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFerias")
                            Me._clause.AddJoinCondition(where)
                            
                        End If
                        
                        Return where
                    End Get
                End Property
                    
                Public ReadOnly Property NumFer_PDFer() As JoinCondition
                    Get
                        Dim where As JoinCondition
                        If Me._clause.JoinConditions.ContainsKey("NumFer_PDFer") Then 
                            where = Me._clause.JoinConditions.Item("NumFer_PDFer")            
                        Else
                            where = New JoinCondition(_ProvDescFerias.ColumnNames.NumFer_PDFer, _ProvDescFerias.Parameters.NumFer_PDFer, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFerias")
                            Me._clause.AddJoinCondition(where)
                            
                        End If
                        
                        Return where
                    End Get
                End Property
                    
                Public ReadOnly Property DataFolha_PDFer() As JoinCondition
                    Get
                        Dim where As JoinCondition
                        If Me._clause.JoinConditions.ContainsKey("DataFolha_PDFer") Then 
                            where = Me._clause.JoinConditions.Item("DataFolha_PDFer")            
                        Else
                            where = New JoinCondition(_ProvDescFerias.ColumnNames.DataFolha_PDFer, _ProvDescFerias.Parameters.DataFolha_PDFer, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFerias")
                            Me._clause.AddJoinCondition(where)
                            
                        End If
                        
                        Return where
                    End Get
                End Property
                    
                Public ReadOnly Property CredDeb_PDFer() As JoinCondition
                    Get
                        Dim where As JoinCondition
                        If Me._clause.JoinConditions.ContainsKey("CredDeb_PDFer") Then 
                            where = Me._clause.JoinConditions.Item("CredDeb_PDFer")            
                        Else
                            where = New JoinCondition(_ProvDescFerias.ColumnNames.CredDeb_PDFer, _ProvDescFerias.Parameters.CredDeb_PDFer, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFerias")
                            Me._clause.AddJoinCondition(where)
                            
                        End If
                        
                        Return where
                    End Get
                End Property
                    
                Public ReadOnly Property Valor_PDFer() As JoinCondition
                    Get
                        Dim where As JoinCondition
                        If Me._clause.JoinConditions.ContainsKey("Valor_PDFer") Then 
                            where = Me._clause.JoinConditions.Item("Valor_PDFer")            
                        Else
                            where = New JoinCondition(_ProvDescFerias.ColumnNames.Valor_PDFer, _ProvDescFerias.Parameters.Valor_PDFer, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFerias")
                            Me._clause.AddJoinCondition(where)
                            
                        End If
                        
                        Return where
                    End Get
                End Property
                    
                Public ReadOnly Property Qtde_PDFer() As JoinCondition
                    Get
                        Dim where As JoinCondition
                        If Me._clause.JoinConditions.ContainsKey("Qtde_PDFer") Then 
                            where = Me._clause.JoinConditions.Item("Qtde_PDFer")            
                        Else
                            where = New JoinCondition(_ProvDescFerias.ColumnNames.Qtde_PDFer, _ProvDescFerias.Parameters.Qtde_PDFer, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFerias")
                            Me._clause.AddJoinCondition(where)
                            
                        End If
                        
                        Return where
                    End Get
                End Property
                    
                Public ReadOnly Property DataPgto_PDFer() As JoinCondition
                    Get
                        Dim where As JoinCondition
                        If Me._clause.JoinConditions.ContainsKey("DataPgto_PDFer") Then 
                            where = Me._clause.JoinConditions.Item("DataPgto_PDFer")            
                        Else
                            where = New JoinCondition(_ProvDescFerias.ColumnNames.DataPgto_PDFer, _ProvDescFerias.Parameters.DataPgto_PDFer, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFerias")
                            Me._clause.AddJoinCondition(where)
                            
                        End If
                        
                        Return where
                    End Get
                End Property
                    
                Public ReadOnly Property Retencao_PDFer() As JoinCondition
                    Get
                        Dim where As JoinCondition
                        If Me._clause.JoinConditions.ContainsKey("Retencao_PDFer") Then 
                            where = Me._clause.JoinConditions.Item("Retencao_PDFer")            
                        Else
                            where = New JoinCondition(_ProvDescFerias.ColumnNames.Retencao_PDFer, _ProvDescFerias.Parameters.Retencao_PDFer, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFerias")
                            Me._clause.AddJoinCondition(where)
                            
                        End If
                        
                        Return where
                    End Get
                End Property
                    
                Public ReadOnly Property Cap_PDFer() As JoinCondition
                    Get
                        Dim where As JoinCondition
                        If Me._clause.JoinConditions.ContainsKey("Cap_PDFer") Then 
                            where = Me._clause.JoinConditions.Item("Cap_PDFer")            
                        Else
                            where = New JoinCondition(_ProvDescFerias.ColumnNames.Cap_PDFer, _ProvDescFerias.Parameters.Cap_PDFer, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFerias")
                            Me._clause.AddJoinCondition(where)
                            
                        End If
                        
                        Return where
                    End Get
                End Property
                    
                Public ReadOnly Property NumProc_PDFer() As JoinCondition
                    Get
                        Dim where As JoinCondition
                        If Me._clause.JoinConditions.ContainsKey("NumProc_PDFer") Then 
                            where = Me._clause.JoinConditions.Item("NumProc_PDFer")            
                        Else
                            where = New JoinCondition(_ProvDescFerias.ColumnNames.NumProc_PDFer, _ProvDescFerias.Parameters.NumProc_PDFer, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFerias")
                            Me._clause.AddJoinCondition(where)
                            
                        End If
                        
                        Return where
                    End Get
                End Property
                    
                Public ReadOnly Property CodESocial_PDFer() As JoinCondition
                    Get
                        Dim where As JoinCondition
                        If Me._clause.JoinConditions.ContainsKey("CodESocial_PDFer") Then 
                            where = Me._clause.JoinConditions.Item("CodESocial_PDFer")            
                        Else
                            where = New JoinCondition(_ProvDescFerias.ColumnNames.CodESocial_PDFer, _ProvDescFerias.Parameters.CodESocial_PDFer, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFerias")
                            Me._clause.AddJoinCondition(where)
                            
                        End If
                        
                        Return where
                    End Get
                End Property
                


            Private _clause as JoinParameter
        End Class
        #End Region	

        ''' <summary>
        ''' One cache slot per column for this JoinClause instance. ClearJoinConditions empties all
        ''' thirteen.
        ''' </summary>
        Private _CodProvDesc_PDFer_J As JoinCondition = Nothing
		Private _NumCapRH_PDFer_J As JoinCondition = Nothing
		Private _DataAnoAq_PDFer_J As JoinCondition = Nothing
		Private _NumFer_PDFer_J As JoinCondition = Nothing
		Private _DataFolha_PDFer_J As JoinCondition = Nothing
		Private _CredDeb_PDFer_J As JoinCondition = Nothing
		Private _Valor_PDFer_J As JoinCondition = Nothing
		Private _Qtde_PDFer_J As JoinCondition = Nothing
		Private _DataPgto_PDFer_J As JoinCondition = Nothing
		Private _Retencao_PDFer_J As JoinCondition = Nothing
		Private _Cap_PDFer_J As JoinCondition = Nothing
		Private _NumProc_PDFer_J As JoinCondition = Nothing
		Private _CodESocial_PDFer_J As JoinCondition = Nothing

        ''' <summary>
        ''' The join parameter this clause wraps, shared with the proxy list and with the tear-off.
        ''' </summary>
        Private _joinparameter  As JoinParameter
        Private _tearOff As TearOffJoinParameter    
    End Class
    #End Region

    ''' <summary>
    ''' Created on the first read and registered with the query only then. Later reads return the
    ''' same list, so joins added to it reach the query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = new JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If
    
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Runs before any change in AddNew, Insert and Alter, so a failed validation leaves both the
    ''' entity and the database as they were. The bare Throw rethrows the original exception
    ''' unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objProvDescFeriasInfo As ProvDescFeriasInfo)
        Try
            ' AddNew(info), Insert and Alter all pass through here, so a new required-field check
            ' belongs in ValidaDadosNotNull and then covers all three.
            ValidaDadosNotNull(objProvDescFeriasInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Both Delete overloads call this before touching the database or the loaded rows, so a check
    ''' added here would stop either path before anything changes.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal CodProvDesc_PDFer As Int16, ByVal DataAnoAq_PDFer As DateTime, ByVal DataFolha_PDFer As DateTime, ByVal NumCapRH_PDFer As Int32, ByVal NumFer_PDFer As Int16)
    End Sub

    ''' <summary>
    ''' Required fields are checked here: the two key dates, CredDeb_PDFer and Cap_PDFer. The
    ''' numeric key fields, Valor_PDFer and Qtde_PDFer are not checked, so zero passes for them.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objProvDescFeriasInfo As ProvDescFeriasInfo)
        ' Collects the names of failing columns, each followed by a comma. It stays empty when
        ' every check passes.
        Dim columnQueNaoPodemSerNulos As String = ""
        Try
            ' A date equal to the midnight time value counts as unset, so a record whose date was
            ' never assigned fails here.
            If objProvDescFeriasInfo.DataAnoAq_PDFer = CDate("#12:00:00 AM#") Then
                columnQueNaoPodemSerNulos += "DataAnoAq_PDFer" & ","
            End If
            If objProvDescFeriasInfo.DataFolha_PDFer = CDate("#12:00:00 AM#") Then
                columnQueNaoPodemSerNulos += "DataFolha_PDFer" & ","
            End If
            ' Only Nothing fails this check; an empty string passes.
            If objProvDescFeriasInfo.CredDeb_PDFer Is Nothing Then
                columnQueNaoPodemSerNulos += "CredDeb_PDFer" & ","
            End If
            If objProvDescFeriasInfo.Cap_PDFer Is Nothing Then
                columnQueNaoPodemSerNulos += "Cap_PDFer" & ","
            End If
        
            ' Every failing column is collected before one exception is thrown, each name followed
            ' by a comma. With both dates unset and CredDeb_PDFer missing, the text is
            ' "DataAnoAq_PDFer,DataFolha_PDFer,CredDeb_PDFer,".
            If columnQueNaoPodemSerNulos <> "" Then
                Throw New ExceptionValoresInvalidos("", columnQueNaoPodemSerNulos)
            End If
        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the info object, positions on an existing row with the same key or adds a row,
    ''' then copies all thirteen fields into the current row. Nothing is written to the database
    ''' here.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objProvDescFeriasInfo As ProvDescFeriasInfo)
        Try
            ValidaDados(objProvDescFeriasInfo)

            'Verifica se a entidade esta vazia
            If Me.RowCount <> 0 Then
                ' When rows are already loaded, the key is searched first. On a match the cursor
                ' stays on that row and the assignments below overwrite it, so no duplicate is
                ' added. A new row is added only for an empty set or a miss.
                Me.FindByPrimaryKey(objProvDescFeriasInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' From here on, every assignment goes to the current row, whether it was found by key
            ' or newly added. On a match, the key fields are written back with the values they
            ' already hold.
            Me.CodProvDesc_PDFer = objProvDescFeriasInfo.CodProvDesc_PDFer

            Me.NumCapRH_PDFer = objProvDescFeriasInfo.NumCapRH_PDFer

            Me.DataAnoAq_PDFer = objProvDescFeriasInfo.DataAnoAq_PDFer

            Me.NumFer_PDFer = objProvDescFeriasInfo.NumFer_PDFer

            Me.DataFolha_PDFer = objProvDescFeriasInfo.DataFolha_PDFer

            ' CredDeb_PDFer and Cap_PDFer are assigned directly, with no null check. ValidaDados
            ' has already refused Nothing for both.
            Me.CredDeb_PDFer = objProvDescFeriasInfo.CredDeb_PDFer

            Me.Valor_PDFer = objProvDescFeriasInfo.Valor_PDFer

            Me.Qtde_PDFer = objProvDescFeriasInfo.Qtde_PDFer

            ' A null in the source is carried over as null rather than assigned through the typed
            ' property. The same applies to NumProc_PDFer and CodESocial_PDFer below.
            If objProvDescFeriasInfo.IsColumnNull(objProvDescFeriasInfo.ColumnNames().DataPgto_PDFer) = True Then
                Me.SetColumnNull(objProvDescFeriasInfo.ColumnNames().DataPgto_PDFer)
            Else
                Me.DataPgto_PDFer = objProvDescFeriasInfo.DataPgto_PDFer
            End If

            ' The Boolean and the numeric fields are copied as plain values, so a default in the
            ' info object becomes a real value in the row.
            Me.Retencao_PDFer = objProvDescFeriasInfo.Retencao_PDFer

            Me.Cap_PDFer = objProvDescFeriasInfo.Cap_PDFer

            If objProvDescFeriasInfo.IsColumnNull(objProvDescFeriasInfo.ColumnNames().NumProc_PDFer) = True Then
                Me.SetColumnNull(objProvDescFeriasInfo.ColumnNames().NumProc_PDFer)
            Else
                Me.NumProc_PDFer = objProvDescFeriasInfo.NumProc_PDFer
            End If

            If objProvDescFeriasInfo.IsColumnNull(objProvDescFeriasInfo.ColumnNames().CodESocial_PDFer) = True Then
                Me.SetColumnNull(objProvDescFeriasInfo.ColumnNames().CodESocial_PDFer)
            Else
                Me.CodESocial_PDFer = objProvDescFeriasInfo.CodESocial_PDFer
            End If

        Catch
            ' The bare Throw keeps the original exception and stack, whether it came from
            ' validation, the key search or a property setter.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates first. The write itself is done by the base Insert, using the info object.
    ''' </summary>
    Public Sub Insert(ByVal objProvDescFeriasInfo As ProvDescFeriasInfo)
        Try
            ValidaDados(objProvDescFeriasInfo)


            ' The base Insert runs only after validation succeeds. A validation failure throws
            ' before any database work starts.
            MyBase.Insert(objProvDescFeriasInfo)

        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates first. The write itself is done by the base Alter, using the info object.
    ''' </summary>
    Public Sub Alter(ByVal objProvDescFeriasInfo As ProvDescFeriasInfo)
        Try
            ValidaDados(objProvDescFeriasInfo)


            ' As with Insert, the base Alter is reached only when ValidaDados returns without
            ' throwing.
            MyBase.Alter(objProvDescFeriasInfo)

        Catch
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal CodProvDesc_PDFer As Int16, ByVal DataAnoAq_PDFer As DateTime, ByVal DataFolha_PDFer As DateTime, ByVal NumCapRH_PDFer As Int32, ByVal NumFer_PDFer As Int16)
        Try
            ' The key arguments are checked here, and checked again inside Delete(info), because
            ' that overload also calls ValidaDELETE.
            ValidaDELETE(CodProvDesc_PDFer, DataAnoAq_PDFer, DataFolha_PDFer, NumCapRH_PDFer, NumFer_PDFer)
            ' Only the five key fields are filled in; the rest keep the new info object's
            ' defaults.
            Dim objProvDescFeriasInfo As New ProvDescFeriasInfo
            objProvDescFeriasInfo.CodProvDesc_PDFer = CodProvDesc_PDFer
            objProvDescFeriasInfo.NumCapRH_PDFer = NumCapRH_PDFer
            objProvDescFeriasInfo.DataAnoAq_PDFer = DataAnoAq_PDFer
            objProvDescFeriasInfo.NumFer_PDFer = NumFer_PDFer
            objProvDescFeriasInfo.DataFolha_PDFer = DataFolha_PDFer

            ' Calls the info overload, which deletes in the database and then updates the loaded
            ' set.
            Delete(objProvDescFeriasInfo)

        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes in the database first, then removes the same row from the loaded set.
    ''' </summary>
    Public Sub Delete(ByVal objProvDescFeriasInfo As ProvDescFeriasInfo)
        Dim obj As ProvDescFerias
        obj = New ProvDescFerias

        Try
            ValidaDELETE(objProvDescFeriasInfo.CodProvDesc_PDFer, objProvDescFeriasInfo.DataAnoAq_PDFer, objProvDescFeriasInfo.DataFolha_PDFer, objProvDescFeriasInfo.NumCapRH_PDFer, objProvDescFeriasInfo.NumFer_PDFer)

            ' If the base delete throws, the exception leaves through the Catch before the loaded
            ' set is touched, so memory and database stay in step.
            MyBase.Delete(objProvDescFeriasInfo)

            ' Hack pois depois de apagar o BO tem q fazer o find na propia entidade para que o resto do sistema não fique perdido
            If Me.RowCount <> 0 Then
                ' The row is also removed from the loaded set, so code reading this entity stops
                ' seeing it. Position and filter are saved first because FindByPrimaryKey moves
                ' the cursor, and they are restored afterwards.
                Me.ArmazenarPosicaoEFiltro()
                ' A fresh info object holding only the key fields is used for the search.
                Dim objProvDescFeriasAux As ProvDescFeriasInfo
                objProvDescFeriasAux = New ProvDescFeriasInfo
                objProvDescFeriasAux.CodProvDesc_PDFer = objProvDescFeriasInfo.CodProvDesc_PDFer
                objProvDescFeriasAux.NumCapRH_PDFer = objProvDescFeriasInfo.NumCapRH_PDFer
                objProvDescFeriasAux.DataAnoAq_PDFer = objProvDescFeriasInfo.DataAnoAq_PDFer
                objProvDescFeriasAux.NumFer_PDFer = objProvDescFeriasInfo.NumFer_PDFer
                objProvDescFeriasAux.DataFolha_PDFer = objProvDescFeriasInfo.DataFolha_PDFer
            
                ' This search moves the cursor, which is why position and filter were saved just
                ' before it.
                Me.FindByPrimaryKey(objProvDescFeriasAux)

                ' A row missing from the loaded set is not an error. The database delete above has
                ' already run.
                If Me.DefaultView.EOF = False Then
                    ' Only the current record, the one found by key, is removed. AcceptChanges is
                    ' then applied with the same current-record scope.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Position and filter are restored whether or not the row was found, so the
                ' caller's view is back where it was.
                Me.RestaurarPosicaoFiltro()
            End If

        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward, so the cost
    ''' grows with Index. An index at or past RowCount leaves the cursor on the last row; zero or a
    ''' negative index leaves it on the first row. With 3 rows, Index 2 takes two steps to the
    ''' third row, while Index 5 takes two steps and ends on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' With an empty set, RowCount is 0, so every index takes this branch. It only rewinds,
        ' because the loop from 0 to -2 runs no steps.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()

            ' The loop runs from 0 to RowCount - 2, which is RowCount - 1 steps in all, so the
            ' cursor stops on the last row.
            For int As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next

        Else
            ' Negative and zero indexes land here, and both end on the first row after the rewind.
            If Index <= 0 Then
                MyBase.Rewind()
            Else
                MyBase.Rewind()

                ' Index steps from the first row reach the row with zero-based position Index. For
                ' Index 1, that is one step, to the second row.
                For int As Integer = 0 To Index - 1
                    MyBase.MoveNext()
                Next

            End If
            
        End If

        
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object.
    ''' </summary>
    Public Function GetInfoData() As ProvDescFeriasInfo
        Dim objProvDescFeriasInfo As ProvDescFeriasInfo
        ' A new object is returned on each call, so changing it never changes the entity's row.
        objProvDescFeriasInfo = New ProvDescFeriasInfo
        ' The block is skipped when the view is at EOF or BOF, which ADO reports when there is no
        ' current row. In that case an info object with default values is returned.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            ' Required and key fields are copied without null checks. Their values come straight
            ' from the typed getters.
            objProvDescFeriasInfo.CodProvDesc_PDFer = Me.CodProvDesc_PDFer
            objProvDescFeriasInfo.NumCapRH_PDFer = Me.NumCapRH_PDFer
            objProvDescFeriasInfo.DataAnoAq_PDFer = Me.DataAnoAq_PDFer
            objProvDescFeriasInfo.NumFer_PDFer = Me.NumFer_PDFer
            objProvDescFeriasInfo.DataFolha_PDFer = Me.DataFolha_PDFer
            objProvDescFeriasInfo.CredDeb_PDFer = Me.CredDeb_PDFer
            objProvDescFeriasInfo.Valor_PDFer = Me.Valor_PDFer
            objProvDescFeriasInfo.Qtde_PDFer = Me.Qtde_PDFer
            ' The value of a null column is not copied, so the info object keeps its own value for
            ' that field. The same holds for NumProc_PDFer and CodESocial_PDFer.
            If Not IsColumnNull("DataPgto_PDFer") Then
                objProvDescFeriasInfo.DataPgto_PDFer = Me.DataPgto_PDFer
            End If
            objProvDescFeriasInfo.Retencao_PDFer = Me.Retencao_PDFer
            objProvDescFeriasInfo.Cap_PDFer = Me.Cap_PDFer
            If Not IsColumnNull("NumProc_PDFer") Then
                objProvDescFeriasInfo.NumProc_PDFer = Me.NumProc_PDFer
            End If
            If Not IsColumnNull("CodESocial_PDFer") Then
                objProvDescFeriasInfo.CodESocial_PDFer = Me.CodESocial_PDFer
            End If
        End If
        ' Without a current row the object comes back with its default values, so callers cannot
        ' tell an empty view from a row whose fields match those defaults.
        Return objProvDescFeriasInfo
    End Function

End Class
