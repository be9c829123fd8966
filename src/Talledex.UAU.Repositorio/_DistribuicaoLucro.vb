' Maps the DistribuicaoLucro table onto an entity backed by an ADO recordset. Typed properties
' read and write the current row's columns, and the s_ properties expose the same columns as text,
' with the empty string standing for null. The Get*Command overrides build the parameterized
' INSERT, UPDATE and DELETE text that the SqlClientEntity base runs. Info objects are the exchange
' format: AddNew, Insert and Alter validate one and copy it in, GetInfoData copies the current row
' out, and the Delete overloads remove a row by Id_dl in the database and in any rows already
' loaded. The nested Parameters and ColumnNames classes supply the parameter types, sizes and
' column names that the insert command and the where, aggregate and join builders all reuse.
#Region "Imports"

Imports UAUADODB
Imports System.Text
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL

#End Region

'''**************************************************************************
''' <summary>
'''   The _DistribuicaoLucro object search, inserts, updates and deletes data from table 'DistribuicaoLucro'
''' </summary>
'''**************************************************************************
Public MustInherit Class _DistribuicaoLucro
    Inherits SqlClientEntity
	
    ''' <summary>
    ''' QuerySource holds the table name that LoadAll, LoadByPrimaryKey and every Get*Command splice
    ''' into SQL text, and that the where builder passes to the query. It is set in the constructor
    ''' so it is in place before any of those members can run.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "DistribuicaoLucro"
    End Sub

    ''' <summary>
    ''' Only forwards to the base. The overload further down that takes an info object calls
    ''' MyBase.AddNew directly, so it does not pass through this override; code added here would not
    ''' run on that path.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row and column of the table with no filter. It returns whatever LoadFromSql
    ''' reports, so an empty table and a failed load are not told apart here.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

    ''' <summary>
    ''' Loads the row whose identity key equals Id_dl. The value travels as a parameter: the
    ''' ListDictionary pairs Parameters.Id_dl with the caller's value, CriaDeclaracaoParametros
    ''' turns that list into text placed ahead of the SELECT, and the key predicate from
    ''' GetWherePrimaryKey is appended last. The Boolean result is whatever LoadFromSql reports.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(Id_dl As Integer) As Boolean
        Dim parameters As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()
		Dim strWherePrimaryKey As String = ""
		parameters.Add(_DistribuicaoLucro.Parameters.Id_dl, Id_dl)

        Dim cmd As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' At this point strWherePrimaryKey is still empty, so cmd ends in "WHERE ". The predicate
        ' is concatenated only in the return statement below, so it must be appended there exactly
        ' once for the SQL to be complete.
        cmd &= "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWherePrimaryKey
		
		' GetWherePrimaryKey builds the predicate from the key list that GetPrimaryKeyFields
		' returns, which here is the single column Id_dl.
		strWherePrimaryKey = MyBase.GetWherePrimaryKey()
		
        Return MyBase.LoadFromSql(cmd + strWherePrimaryKey, parameters)
    End Function
	
    ''' <summary>
    ''' Cache for ColumnNamesCOM. It stays Nothing until the first call, and after that the same
    ''' instance is handed out for the life of the entity.
    ''' </summary>
    Private pc As DistribuicaoLucroColumnNames
	
    ''' <summary>
    ''' Lazily creates one DistribuicaoLucroColumnNames for this entity and returns it on every
    ''' later call. That class exposes the column names as instance properties, for callers that
    ''' work through the ComClass type instead of the constants in ColumnNames.
    ''' </summary>
    Public Function ColumnNamesCOM() As DistribuicaoLucroColumnNames
        If Not (pc Is Nothing) Then
            Return pc
        Else
            pc = New DistribuicaoLucroColumnNames()
            Return pc
        End If
    End Function

    ''' <summary>
    ''' Each typed property below reads or writes the current row through GetField, passing both the
    ''' slot held in the fields instance and the column name. The Get/Set helper for the column's
    ''' type then converts the value. Id_dl is the identity key: GetInsertCommand leaves it out of
    ''' the insert column list and reads it back through an output parameter.
    ''' </summary>
    Public Overridable Property Id_dl As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Id_dl, "Id_dl"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Id_dl, "Id_dl"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Byte on the property side and TinyInt in Parameters.TipoContrato_dl. AddNew and GetInfoData
    ''' copy this column without a null test, unlike the optional columns.
    ''' </summary>
    Public Overridable Property TipoContrato_dl As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoContrato_dl, "TipoContrato_dl"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.TipoContrato_dl, "TipoContrato_dl"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Short here and SmallInt in Parameters. This column is optional: AddNew copies it only when
    ''' the info object does not flag it null, and GetInfoData copies it only when the row's column
    ''' is not null.
    ''' </summary>
    Public Overridable Property Empresa_dl As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_dl, "Empresa_dl"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_dl, "Empresa_dl"), Value)
        End Set
    End Property
    ''' <summary>
    ''' A text column whose parameter is declared as VarChar with size 5. The column is optional, so
    ''' null handling goes through SetColumnNull and IsColumnNull, not through this property.
    ''' </summary>
    Public Overridable Property Obra_dl As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_dl, "Obra_dl"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Obra_dl, "Obra_dl"), Value)
        End Set
    End Property
    ''' <summary>
    ''' VarChar with size 10 in Parameters. Optional, and handled with null tests in AddNew and
    ''' GetInfoData in the same way as Obra_dl.
    ''' </summary>
    Public Overridable Property ItemProc_dl As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.ItemProc_dl, "ItemProc_dl"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.ItemProc_dl, "ItemProc_dl"), Value)
        End Set
    End Property
    ''' <summary>
    ''' VarChar with size 10 in Parameters. Optional, with the same null handling as ItemProc_dl.
    ''' </summary>
    Public Overridable Property ItemSI_dl As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.ItemSI_dl, "ItemSI_dl"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.ItemSI_dl, "ItemSI_dl"), Value)
        End Set
    End Property
    ''' <summary>
    ''' VarChar with size 30 in Parameters. Optional; a null in the row leaves the info object's
    ''' default in place when GetInfoData copies it out.
    ''' </summary>
    Public Overridable Property HistProcPag_dl As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.HistProcPag_dl, "HistProcPag_dl"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.HistProcPag_dl, "HistProcPag_dl"), Value)
        End Set
    End Property
    ''' <summary>
    ''' VarChar with size 30 in Parameters. Optional, handled like HistProcPag_dl.
    ''' </summary>
    Public Overridable Property HistTransf_dl As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.HistTransf_dl, "HistTransf_dl"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.HistTransf_dl, "HistTransf_dl"), Value)
        End Set
    End Property
    ''' <summary>
    ''' VarChar with size 8 in Parameters. This is one of the columns ValidaDadosNotNull requires,
    ''' so AddNew, Insert and Alter reject an info object whose UsrCad_dl is Nothing.
    ''' </summary>
    Public Overridable Property UsrCad_dl As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_dl, "UsrCad_dl"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_dl, "UsrCad_dl"), Value)
        End Set
    End Property
    ''' <summary>
    ''' DateTime on both sides. It is required by ValidaDadosNotNull and is copied without a null
    ''' test by AddNew and GetInfoData.
    ''' </summary>
    Public Overridable Property DataCad_dl As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_dl, "DataCad_dl"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_dl, "DataCad_dl"), Value)
        End Set
    End Property
    ''' <summary>
    ''' VarChar with size 30 in Parameters. It is required by ValidaDadosNotNull, so a Nothing value
    ''' stops AddNew, Insert and Alter before any row is touched.
    ''' </summary>
    Public Overridable Property CapDebito_dl As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CapDebito_dl, "CapDebito_dl"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.CapDebito_dl, "CapDebito_dl"), Value)
        End Set
    End Property
    ''' <summary>
    ''' VarChar with size 5 in Parameters. It is required in the same way as CapDebito_dl.
    ''' </summary>
    Public Overridable Property CategMovFin_dl As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CategMovFin_dl, "CategMovFin_dl"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.CategMovFin_dl, "CategMovFin_dl"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Int on both sides and optional. AddNew and GetInfoData copy it only when it is not flagged
    ''' null.
    ''' </summary>
    Public Overridable Property NumContratoEspecial_dl As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumContratoEspecial_dl, "NumContratoEspecial_dl"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumContratoEspecial_dl, "NumContratoEspecial_dl"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Boolean here and Bit in Parameters. Optional, with the same null tests as the other optional
    ''' columns.
    ''' </summary>
    Public Overridable Property GerarDocFiscalAutomatico_dl As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.GerarDocFiscalAutomatico_dl, "GerarDocFiscalAutomatico_dl"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.GerarDocFiscalAutomatico_dl, "GerarDocFiscalAutomatico_dl"), Value)
        End Set
    End Property
	
	'''<summary>
    '''Return DBNull Type for Property Id_dl
    '''</summary>
	Public Overridable Property s_Id_dl() As String
		Get
			' Reading a null column through the typed property would have to yield some Integer.
			' Checking IsColumnNull first lets text callers see null as "" instead of a number.
			If IsColumnNull("Id_dl") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Id_dl, "Id_dl"))
			End If
		End Get
		Set (ByVal Value As String)
			' VB string equality treats Nothing as equal to "", so assigning either "" or Nothing
			' marks the column null. Any other text is parsed by SetIntegerAsString and stored
			' through Id_dl, for example "42" becomes 42 and goes through the same GetField path
			' as a direct assignment.
			If String.Empty = value Then
				MyBase.SetColumnNull("Id_dl")
			Else
				Me.Id_dl = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	
	'''<summary>
    '''Return DBNull Type for Property TipoContrato_dl
    '''</summary>
	Public Overridable Property s_TipoContrato_dl() As String
		Get
			' Same null-to-empty rule as s_Id_dl. A non-null value is formatted by
			' GetByteAsString.
			If IsColumnNull("TipoContrato_dl") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TipoContrato_dl, "TipoContrato_dl"))
			End If
		End Get
		Set (ByVal Value As String)
			' "" or Nothing sets the column null. Otherwise SetByteAsString converts the text, for
			' example "3" becomes 3, and the result is assigned through the Byte property.
			If String.Empty = value Then
				MyBase.SetColumnNull("TipoContrato_dl")
			Else
				Me.TipoContrato_dl = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property
	
	'''<summary>
    '''Return DBNull Type for Property Empresa_dl
    '''</summary>
	Public Overridable Property s_Empresa_dl() As String
		Get
			' A null Empresa_dl reads as "". Otherwise GetShortAsString formats the stored Short.
			If IsColumnNull("Empresa_dl") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_dl, "Empresa_dl"))
			End If
		End Get
		Set (ByVal Value As String)
			' "" or Nothing clears the column to null. Otherwise the text is converted by
			' SetShortAsString, for example "12" becomes 12, and stored through Empresa_dl.
			If String.Empty = value Then
				MyBase.SetColumnNull("Empresa_dl")
			Else
				Me.Empresa_dl = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property
	
	'''<summary>
    '''Return DBNull Type for Property Obra_dl
    '''</summary>
	Public Overridable Property s_Obra_dl() As String
		Get
			' String columns still go through the null test. This way "" always means null on the
			' text side, whatever the column holds.
			If IsColumnNull("Obra_dl") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_dl, "Obra_dl"))
			End If
		End Get
		Set (ByVal Value As String)
			' For string columns, "" still means null here. An empty string therefore cannot be
			' stored through s_Obra_dl; assigning "" to Obra_dl directly does not pass through
			' this test.
			If String.Empty = value Then
				MyBase.SetColumnNull("Obra_dl")
			Else
				Me.Obra_dl = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	
	'''<summary>
    '''Return DBNull Type for Property ItemProc_dl
    '''</summary>
	Public Overridable Property s_ItemProc_dl() As String
		Get
			' Same pattern as s_Obra_dl: null reads as "" and a value is passed through
			' GetStringAsString.
			If IsColumnNull("ItemProc_dl") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ItemProc_dl, "ItemProc_dl"))
			End If
		End Get
		Set (ByVal Value As String)
			' "" or Nothing sets ItemProc_dl null. Other text is passed through SetStringAsString
			' and assigned through the typed property.
			If String.Empty = value Then
				MyBase.SetColumnNull("ItemProc_dl")
			Else
				Me.ItemProc_dl = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	
	'''<summary>
    '''Return DBNull Type for Property ItemSI_dl
    '''</summary>
	Public Overridable Property s_ItemSI_dl() As String
		Get
			' Null reads as "". Otherwise the stored text comes back through GetStringAsString.
			If IsColumnNull("ItemSI_dl") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ItemSI_dl, "ItemSI_dl"))
			End If
		End Get
		Set (ByVal Value As String)
			' "" or Nothing sets ItemSI_dl null. Any other value is stored through the typed
			' property.
			If String.Empty = value Then
				MyBase.SetColumnNull("ItemSI_dl")
			Else
				Me.ItemSI_dl = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	
	'''<summary>
    '''Return DBNull Type for Property HistProcPag_dl
    '''</summary>
	Public Overridable Property s_HistProcPag_dl() As String
		Get
			' Null reads as "". Otherwise the stored text comes back through GetStringAsString.
			If IsColumnNull("HistProcPag_dl") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.HistProcPag_dl, "HistProcPag_dl"))
			End If
		End Get
		Set (ByVal Value As String)
			' "" or Nothing sets HistProcPag_dl null. Any other value is stored through the typed
			' property.
			If String.Empty = value Then
				MyBase.SetColumnNull("HistProcPag_dl")
			Else
				Me.HistProcPag_dl = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	
	'''<summary>
    '''Return DBNull Type for Property HistTransf_dl
    '''</summary>
	Public Overridable Property s_HistTransf_dl() As String
		Get
			' Null reads as "". Otherwise the stored text comes back through GetStringAsString.
			If IsColumnNull("HistTransf_dl") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.HistTransf_dl, "HistTransf_dl"))
			End If
		End Get
		Set (ByVal Value As String)
			' "" or Nothing sets HistTransf_dl null. Any other value is stored through the typed
			' property.
			If String.Empty = value Then
				MyBase.SetColumnNull("HistTransf_dl")
			Else
				Me.HistTransf_dl = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	
	'''<summary>
    '''Return DBNull Type for Property UsrCad_dl
    '''</summary>
	Public Overridable Property s_UsrCad_dl() As String
		Get
			' The column is required by validation, but it can still be null in a loaded row. This
			' getter then returns "".
			If IsColumnNull("UsrCad_dl") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_dl, "UsrCad_dl"))
			End If
		End Get
		Set (ByVal Value As String)
			' Setting "" here makes the row's column null. ValidaDadosNotNull only inspects info
			' objects, not the entity row, so it does not catch this.
			If String.Empty = value Then
				MyBase.SetColumnNull("UsrCad_dl")
			Else
				Me.UsrCad_dl = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	
	'''<summary>
    '''Return DBNull Type for Property DataCad_dl
    '''</summary>
	Public Overridable Property s_DataCad_dl() As String
		Get
			' GetDateTimeAsString decides the text format of the date. Null reads as "".
			If IsColumnNull("DataCad_dl") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_dl, "DataCad_dl"))
			End If
		End Get
		Set (ByVal Value As String)
			' "" or Nothing sets DataCad_dl null. Other text is converted by SetDateTimeAsString
			' and stored through the DateTime property.
			If String.Empty = value Then
				MyBase.SetColumnNull("DataCad_dl")
			Else
				Me.DataCad_dl = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property
	
	'''<summary>
    '''Return DBNull Type for Property CapDebito_dl
    '''</summary>
	Public Overridable Property s_CapDebito_dl() As String
		Get
			' Null reads as "". Otherwise the stored text comes back through GetStringAsString.
			If IsColumnNull("CapDebito_dl") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CapDebito_dl, "CapDebito_dl"))
			End If
		End Get
		Set (ByVal Value As String)
			' "" or Nothing sets CapDebito_dl null. Any other value is stored through the typed
			' property.
			If String.Empty = value Then
				MyBase.SetColumnNull("CapDebito_dl")
			Else
				Me.CapDebito_dl = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	
	'''<summary>
    '''Return DBNull Type for Property CategMovFin_dl
    '''</summary>
	Public Overridable Property s_CategMovFin_dl() As String
		Get
			' Null reads as "". Otherwise the stored text comes back through GetStringAsString.
			If IsColumnNull("CategMovFin_dl") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CategMovFin_dl, "CategMovFin_dl"))
			End If
		End Get
		Set (ByVal Value As String)
			' "" or Nothing sets CategMovFin_dl null. Any other value is stored through the typed
			' property.
			If String.Empty = value Then
				MyBase.SetColumnNull("CategMovFin_dl")
			Else
				Me.CategMovFin_dl = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	
	'''<summary>
    '''Return DBNull Type for Property NumContratoEspecial_dl
    '''</summary>
	Public Overridable Property s_NumContratoEspecial_dl() As String
		Get
			' Null reads as "". Otherwise GetIntegerAsString formats the stored Integer.
			If IsColumnNull("NumContratoEspecial_dl") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumContratoEspecial_dl, "NumContratoEspecial_dl"))
			End If
		End Get
		Set (ByVal Value As String)
			' "" or Nothing sets the column null. Otherwise SetIntegerAsString converts the text,
			' for example "7" becomes 7, and the result is stored through NumContratoEspecial_dl.
			If String.Empty = value Then
				MyBase.SetColumnNull("NumContratoEspecial_dl")
			Else
				Me.NumContratoEspecial_dl = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	
	'''<summary>
    '''Return DBNull Type for Property GerarDocFiscalAutomatico_dl
    '''</summary>
	Public Overridable Property s_GerarDocFiscalAutomatico_dl() As String
		Get
			' Null reads as "". Otherwise GetBooleanAsString formats the Bit value.
			If IsColumnNull("GerarDocFiscalAutomatico_dl") Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.GerarDocFiscalAutomatico_dl, "GerarDocFiscalAutomatico_dl"))
			End If
		End Get
		Set (ByVal Value As String)
			' "" or Nothing sets the flag null. Other text is converted by SetBooleanAsString and
			' stored through the Boolean property.
			If String.Empty = value Then
				MyBase.SetColumnNull("GerarDocFiscalAutomatico_dl")
			Else
				Me.GerarDocFiscalAutomatico_dl = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property


    ''' <summary>
    ''' Created on first access and then kept for the life of the entity. The per-column
    ''' WhereParameters it caches therefore stay registered with the query until
    ''' WhereClause.WhereClauseReset runs.
    ''' </summary>
    Public Overloads ReadOnly Property Where() As WhereClause
        Get
            If Me._whereClause Is Nothing Then
                Me._whereClause = New WhereClause(Me)
            End If
            Return Me._whereClause
        End Get
    End Property

    ''' <summary>
    ''' Lazy and long-lived in the same way as Where. AggregateClauseReset clears its cached
    ''' parameters.
    ''' </summary>
    Public Overloads ReadOnly Property Aggregate() As AggregateClause
        Get
            If Me._aggregateClause Is Nothing Then
                Me._aggregateClause = New AggregateClause(Me)
            End If
            Return Me._aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Builds an INSERT that lists every parameter except Id_dl and then selects SCOPE_IDENTITY()
    ''' into a final placeholder bound to Id_dl. This works because CreateParameters appends Id_dl
    ''' last and the placeholders are bound by position.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim strInsertFields As StringBuilder = New StringBuilder()
        Dim strInsertValues As StringBuilder = New StringBuilder()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        ' Turns each parameter name into a bracketed column and a placeholder, for example
        ' "@Obra_dl" becomes "[Obra_dl]," and "?,". Id_dl is skipped because the database
        ' generates it.
        For Each param As Parameter In cmd.Parameters
            If param.Name <> _DistribuicaoLucro.Parameters.Id_dl.Name Then
                strInsertFields.Append("[")
                strInsertFields.Append(param.Name.Replace("@", ""))
                strInsertFields.Append("],")
                strInsertValues.Append("?,")
            End If
        Next
        
		Dim p = New ParameterClass()
		' Marking the key parameter as output lets the SCOPE_IDENTITY() value come back into the
		' command after execution.
		cmd.Parameters(_DistribuicaoLucro.Parameters.Id_dl.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
        ' ToString(0, Length - 1) drops the trailing comma from both builders. With the 13 non-key
        ' columns, the VALUES list holds 13 placeholders and the fourteenth "?" after SELECT lines
        ' up with Id_dl, the fourteenth parameter. Reordering CreateParameters would break this
        ' pairing.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, strInsertFields.ToString(0, strInsertFields.Length - 1), strInsertValues.ToString(0, strInsertValues.Length - 1), "?")
		
        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same full parameter set as the insert, including Id_dl, and leaves the SQL text to
    ''' GetSQLUpdate in the base class. That method receives the parameters in the order
    ''' CreateParameters appends them.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
				
		CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Needs only the key, so just Id_dl is appended. The declaration text from
    ''' CriaDeclaracaoParametros goes ahead of the DELETE, and GetWherePrimaryKey supplies the
    ''' predicate.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim strWherePrimaryKey As StringBuilder = New StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(_DistribuicaoLucro.Parameters.Id_dl)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        Return cmd

    End Function

    ''' <summary>
    ''' Appends one fresh Parameter per column. The 13 non-key columns come first in the order the
    ''' insert lists them, and Id_dl is always last. A new column must be added before Id_dl, or the
    ''' final SCOPE_IDENTITY placeholder in GetInsertCommand would bind to the wrong parameter.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)


        cmd.Parameters.Append(_DistribuicaoLucro.Parameters.TipoContrato_dl)
        cmd.Parameters.Append(_DistribuicaoLucro.Parameters.Empresa_dl)
        cmd.Parameters.Append(_DistribuicaoLucro.Parameters.Obra_dl)
        cmd.Parameters.Append(_DistribuicaoLucro.Parameters.ItemProc_dl)
        cmd.Parameters.Append(_DistribuicaoLucro.Parameters.ItemSI_dl)
        cmd.Parameters.Append(_DistribuicaoLucro.Parameters.HistProcPag_dl)
        cmd.Parameters.Append(_DistribuicaoLucro.Parameters.HistTransf_dl)
        cmd.Parameters.Append(_DistribuicaoLucro.Parameters.UsrCad_dl)
        cmd.Parameters.Append(_DistribuicaoLucro.Parameters.DataCad_dl)
        cmd.Parameters.Append(_DistribuicaoLucro.Parameters.CapDebito_dl)
        cmd.Parameters.Append(_DistribuicaoLucro.Parameters.CategMovFin_dl)
        cmd.Parameters.Append(_DistribuicaoLucro.Parameters.NumContratoEspecial_dl)
        cmd.Parameters.Append(_DistribuicaoLucro.Parameters.GerarDocFiscalAutomatico_dl)
        cmd.Parameters.Append(_DistribuicaoLucro.Parameters.Id_dl)

    End Sub

    ''' <summary>
    ''' A single-column key. The base class uses this list wherever it builds the key predicate,
    ''' such as GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Id_dl"}
    End Function

    ''' <summary>
    ''' Tells the base class which column the database fills in. This agrees with GetInsertCommand
    ''' leaving Id_dl out of the column list.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return "Id_dl"
    End Function

    'Esta rotina foi criada para posiciona-se na linha indicada
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer

        ' Index is zero-based, so Index 2 rewinds and moves twice, landing on the third row. Index
        ' 0 or below rewinds to the first row. An Index equal to or past RowCount moves
        ' RowCount - 1 times: with 3 rows and Index 5, the cursor steps to the last row. With no
        ' rows, nothing moves after Rewind.
        If Index >= Me.RowCount Then
            Me.Rewind()
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        Else
            If Index <= 0 Then
                Me.Rewind()
            Else
                Me.Rewind()
                For i = 0 To Index - 1
                    Me.MoveNext()
                Next
            End If
        End If
    End Sub


    ''' <summary>
    ''' Backing field for Joins. It is Nothing until the first access.
    ''' </summary>
    Private _joins As JoinsProxy

    ''' <summary>
    ''' On first access, creates the proxy and registers it once with Query.SetJoins. Later accesses
    ''' return that same instance, so joins added through it stay attached to this entity's query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy()
                MyBase.Query.SetJoins(Me._joins)
            End If
            Return Me._joins
        End Get
    End Property

    ''' <summary>
    ''' The only check applied before AddNew, Insert and Alter. A bare Throw rethrows the same
    ''' exception with its stack trace intact, so the Try/Catch passes errors through unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objDistribuicaoLucroInfo As DistribuicaoLucroInfo)
        Try
			
            'Chama rotina para verificar os campos obrigatórios
            ValidaDadosNotNull(objDistribuicaoLucroInfo)
			
        Catch ex As Exception
            Throw
        End Try
    End Sub
	

    ''' <summary>
    ''' Called by both Delete overloads before anything is removed. Its body is empty, so deletion
    ''' currently proceeds with no precondition on Id_dl.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal Id_dl As Integer)
		
    End Sub


    ''' <summary>
    ''' Collects the names of required columns that are missing into one comma-terminated list and
    ''' throws once, so the caller learns about every missing column together. Four columns are
    ''' checked: UsrCad_dl, DataCad_dl, CapDebito_dl and CategMovFin_dl.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objDistribuicaoLucroInfo As DistribuicaoLucroInfo)
        Dim strCamposNulos = "" 

        Try

            ' Is Nothing catches only a missing reference. An empty string "" passes this check.
            If objDistribuicaoLucroInfo.UsrCad_dl Is Nothing Then
                strCamposNulos += "UsrCad_dl,"
            End If
            If objDistribuicaoLucroInfo.DataCad_dl = "#12:00:00 AM#" Then
                strCamposNulos += "DataCad_dl,"
            End If
            If objDistribuicaoLucroInfo.CapDebito_dl Is Nothing Then
                strCamposNulos += "CapDebito_dl,"
            End If
            If objDistribuicaoLucroInfo.CategMovFin_dl Is Nothing Then
                strCamposNulos += "CategMovFin_dl,"
            End If
            ' For example, with UsrCad_dl and CapDebito_dl both Nothing, the list is
            ' "UsrCad_dl,CapDebito_dl," and ExceptionValoresInvalidos gets an empty first argument
            ' and that list as the second.
            If strCamposNulos <> "" Then
                Throw New ExceptionValoresInvalidos("", strCamposNulos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates first, then either reuses an already loaded row with the same key or adds a new
    ''' row, and finally copies the info object's columns into that row. When a matching row is
    ''' found, its values are overwritten in place and no second row is created.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objDistribuicaoLucroInfo As DistribuicaoLucroInfo)
        Try
            ValidaDados(objDistribuicaoLucroInfo)
			
            ' With rows loaded, FindByPrimaryKey moves the cursor to the matching row. EOF after
            ' the search means no match, so a new row is added. With nothing loaded, there is
            ' nothing to search, and a row is added straight away.
            If Not Me.RowCount = 0 Then
                'Se o identificador for composto por campos tipo varchar, posicao o ponteiro no primeiro registro
                Me.FindByPrimaryKey(objDistribuicaoLucroInfo)

                'Se nenhum registro foi encontrado
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
			
            ' TipoContrato_dl and the four required columns are copied without a null test. Id_dl
            ' is never copied, so a row added here carries no key value from the info object.
            Me.TipoContrato_dl = objDistribuicaoLucroInfo.TipoContrato_dl
            ' For each optional column, the info object's own null flag decides. A null flag
            ' clears the entity column, even when a reused row held a value, and otherwise the
            ' value is copied across.
            If objDistribuicaoLucroInfo.IsColumnNull(objDistribuicaoLucroInfo.ColumnNames().Empresa_dl) Then
                MyBase.SetColumnNull(objDistribuicaoLucroInfo.ColumnNames().Empresa_dl)
            Else
                Me.Empresa_dl = objDistribuicaoLucroInfo.Empresa_dl
            End If
            If objDistribuicaoLucroInfo.IsColumnNull(objDistribuicaoLucroInfo.ColumnNames().Obra_dl) Then
                MyBase.SetColumnNull(objDistribuicaoLucroInfo.ColumnNames().Obra_dl)
            Else
                Me.Obra_dl = objDistribuicaoLucroInfo.Obra_dl
            End If
            If objDistribuicaoLucroInfo.IsColumnNull(objDistribuicaoLucroInfo.ColumnNames().ItemProc_dl) Then
                MyBase.SetColumnNull(objDistribuicaoLucroInfo.ColumnNames().ItemProc_dl)
            Else
                Me.ItemProc_dl = objDistribuicaoLucroInfo.ItemProc_dl
            End If
            If objDistribuicaoLucroInfo.IsColumnNull(objDistribuicaoLucroInfo.ColumnNames().ItemSI_dl) Then
                MyBase.SetColumnNull(objDistribuicaoLucroInfo.ColumnNames().ItemSI_dl)
            Else
                Me.ItemSI_dl = objDistribuicaoLucroInfo.ItemSI_dl
            End If
            If objDistribuicaoLucroInfo.IsColumnNull(objDistribuicaoLucroInfo.ColumnNames().HistProcPag_dl) Then
                MyBase.SetColumnNull(objDistribuicaoLucroInfo.ColumnNames().HistProcPag_dl)
            Else
                Me.HistProcPag_dl = objDistribuicaoLucroInfo.HistProcPag_dl
            End If
            If objDistribuicaoLucroInfo.IsColumnNull(objDistribuicaoLucroInfo.ColumnNames().HistTransf_dl) Then
                MyBase.SetColumnNull(objDistribuicaoLucroInfo.ColumnNames().HistTransf_dl)
            Else
                Me.HistTransf_dl = objDistribuicaoLucroInfo.HistTransf_dl
            End If
            Me.UsrCad_dl = objDistribuicaoLucroInfo.UsrCad_dl
            Me.DataCad_dl = objDistribuicaoLucroInfo.DataCad_dl
            Me.CapDebito_dl = objDistribuicaoLucroInfo.CapDebito_dl
            Me.CategMovFin_dl = objDistribuicaoLucroInfo.CategMovFin_dl
            If objDistribuicaoLucroInfo.IsColumnNull(objDistribuicaoLucroInfo.ColumnNames().NumContratoEspecial_dl) Then
                MyBase.SetColumnNull(objDistribuicaoLucroInfo.ColumnNames().NumContratoEspecial_dl)
            Else
                Me.NumContratoEspecial_dl = objDistribuicaoLucroInfo.NumContratoEspecial_dl
            End If
            If objDistribuicaoLucroInfo.IsColumnNull(objDistribuicaoLucroInfo.ColumnNames().GerarDocFiscalAutomatico_dl) Then
                MyBase.SetColumnNull(objDistribuicaoLucroInfo.ColumnNames().GerarDocFiscalAutomatico_dl)
            Else
                Me.GerarDocFiscalAutomatico_dl = objDistribuicaoLucroInfo.GerarDocFiscalAutomatico_dl
            End If
            

        Catch ex As Exception
            Throw
        End Try
    End Sub
    
	''' <summary>
	''' Validates and then hands the info object to the base Insert. The key is read from
	''' objDistribuicaoLucroInfo.Id_dl after that call, so the caller receives whatever value the
	''' info object holds at that point.
	''' </summary>
	Public Function Insert(ByVal objDistribuicaoLucroInfo As DistribuicaoLucroInfo) As Integer
        Try
            ValidaDados(objDistribuicaoLucroInfo)
            MyBase.Insert(objDistribuicaoLucroInfo)

            return objDistribuicaoLucroInfo.Id_dl

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Applies the same not-null validation as Insert before the base Alter runs. An info object
    ''' missing a required column never reaches the update.
    ''' </summary>
    Public Sub Alter(ByVal objDistribuicaoLucroInfo As DistribuicaoLucroInfo)
        Try
            ValidaDados(objDistribuicaoLucroInfo)
            MyBase.Alter(objDistribuicaoLucroInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Convenience overload: wraps the key in an info object whose other fields keep their defaults
    ''' and delegates to the overload below. Only Id_dl matters on that path.
    ''' </summary>
    Public Sub Delete(ByVal Id_dl As Integer)
        Try
            ValidaDELETE(Id_dl)
            Dim obj As DistribuicaoLucroInfo = New DistribuicaoLucroInfo()
            obj.Id_dl = Id_dl
            Me.Delete(obj)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes in the database through the base Delete, then removes the same row from the rows
    ''' already loaded, so the in-memory set does not keep a row that no longer exists. When nothing
    ''' is loaded, the second step is skipped.
    ''' </summary>
    Public Sub Delete(ByVal objDistribuicaoLucroInfo As DistribuicaoLucroInfo)
		Dim objDistribuicaoLucro As  New DistribuicaoLucro
		
		try            
			ValidaDELETE(objDistribuicaoLucroInfo.Id_dl)
			MyBase.Delete(objDistribuicaoLucroInfo)
			
			' The saved position and filter are restored after the local delete. A caller that was
			' positioned elsewhere or had a filter applied is returned to that state, apart from
			' the deleted row.
			If Not Me.RowCount  = 0 Then
				'Armazena o filtro
				Me.ArmazenarPosicaoEFiltro()
				
				Dim obj As DistribuicaoLucroInfo  = New DistribuicaoLucroInfo
				obj.Id_dl = objDistribuicaoLucroInfo.Id_dl
				
				' A fresh info object carrying only Id_dl is used for the search, so
				' FindByPrimaryKey sees only the key from the caller's object.
				Me.FindByPrimaryKey(obj)
				
				
				' The row is deleted from the view and AcceptChanges is called for the current row
				' only when the search found it. EOF means the row was not among those loaded, and
				' nothing local changes.
				If Not me.DefaultView.EOF Then
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				'Restaura o filtro  
				Me.RestaurarPosicaoFiltro()
			End If
		
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As DistribuicaoLucroInfo

        Dim obj As DistribuicaoLucroInfo  = New DistribuicaoLucroInfo()
        ' EOF or BOF means there is no current row. In that case an info object holding only
        ' type defaults is returned rather than Nothing. Nullable columns are copied only when
        ' they are not null, so a null column leaves the info object's default in place.
        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
            ' Id_dl, TipoContrato_dl and the four required columns are copied without a null test.
            ' The optional columns below are guarded individually.
            obj.Id_dl = Me.Id_dl
            obj.TipoContrato_dl = Me.TipoContrato_dl
            If Not IsColumnNull("Empresa_dl") Then
                obj.Empresa_dl = Me.Empresa_dl
            End If
            If Not IsColumnNull("Obra_dl") Then
                obj.Obra_dl = Me.Obra_dl
            End If
            If Not IsColumnNull("ItemProc_dl") Then
                obj.ItemProc_dl = Me.ItemProc_dl
            End If
            If Not IsColumnNull("ItemSI_dl") Then
                obj.ItemSI_dl = Me.ItemSI_dl
            End If
            If Not IsColumnNull("HistProcPag_dl") Then
                obj.HistProcPag_dl = Me.HistProcPag_dl
            End If
            If Not IsColumnNull("HistTransf_dl") Then
                obj.HistTransf_dl = Me.HistTransf_dl
            End If
            obj.UsrCad_dl = Me.UsrCad_dl
            obj.DataCad_dl = Me.DataCad_dl
            obj.CapDebito_dl = Me.CapDebito_dl
            obj.CategMovFin_dl = Me.CategMovFin_dl
            If Not IsColumnNull("NumContratoEspecial_dl") Then
                obj.NumContratoEspecial_dl = Me.NumContratoEspecial_dl
            End If
            If Not IsColumnNull("GerarDocFiscalAutomatico_dl") Then
                obj.GerarDocFiscalAutomatico_dl = Me.GerarDocFiscalAutomatico_dl
            End If
            
        End If

        Return obj

    End Function

#Region "DistribuicaoLucroDynamicQuery"

    ''' <summary>
    ''' Backing fields for the Where and Aggregate properties. Each is Nothing until first accessed.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing

	
	''' <summary>
	''' Factory for the ADO parameters used by commands and query builders. Each property calls
	''' CriaADODBAParameter on every access instead of holding a stored instance. The size argument
	''' is 0 for fixed-size types and the declared length for VarChar. Names carry the "@" prefix,
	''' which the insert and join code strip off to get column names.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters
        


        ''' <summary>
        ''' Int key parameter. CreateParameters appends it last, GetDeleteCommand uses it alone, and
        ''' LoadByPrimaryKey pairs it with the value being looked up.
        ''' </summary>
        Public Shared ReadOnly Property Id_dl As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Id_dl", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property TipoContrato_dl As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoContrato_dl", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Empresa_dl As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_dl", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Obra_dl As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_dl", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property ItemProc_dl As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ItemProc_dl", SqlDbType.VarChar, 10)
            End Get
        End Property
        Public Shared ReadOnly Property ItemSI_dl As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ItemSI_dl", SqlDbType.VarChar, 10)
            End Get
        End Property
        Public Shared ReadOnly Property HistProcPag_dl As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@HistProcPag_dl", SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property HistTransf_dl As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@HistTransf_dl", SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property UsrCad_dl As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_dl", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DataCad_dl As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_dl", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CapDebito_dl As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapDebito_dl", SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property CategMovFin_dl As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CategMovFin_dl", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property NumContratoEspecial_dl As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumContratoEspecial_dl", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property GerarDocFiscalAutomatico_dl As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@GerarDocFiscalAutomatico_dl", SqlDbType.Bit, 0)
            End Get
        End Property
		
    End Class

    ''' <summary>
    ''' Class used by COM for reference DistribuicaoLucro column names
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> _
    Public Class DistribuicaoLucroColumnNames

        ''' <summary>
        ''' Each property forwards to the matching constant in ColumnNames, so the two classes
        ''' cannot disagree on a name.
        ''' </summary>
        Public ReadOnly Property Id_dl As String
            Get
                Return ColumnNames.Id_dl
            End Get
        End Property
        Public ReadOnly Property TipoContrato_dl As String
            Get
                Return ColumnNames.TipoContrato_dl
            End Get
        End Property
        Public ReadOnly Property Empresa_dl As String
            Get
                Return ColumnNames.Empresa_dl
            End Get
        End Property
        Public ReadOnly Property Obra_dl As String
            Get
                Return ColumnNames.Obra_dl
            End Get
        End Property
        Public ReadOnly Property ItemProc_dl As String
            Get
                Return ColumnNames.ItemProc_dl
            End Get
        End Property
        Public ReadOnly Property ItemSI_dl As String
            Get
                Return ColumnNames.ItemSI_dl
            End Get
        End Property
        Public ReadOnly Property HistProcPag_dl As String
            Get
                Return ColumnNames.HistProcPag_dl
            End Get
        End Property
        Public ReadOnly Property HistTransf_dl As String
            Get
                Return ColumnNames.HistTransf_dl
            End Get
        End Property
        Public ReadOnly Property UsrCad_dl As String
            Get
                Return ColumnNames.UsrCad_dl
            End Get
        End Property
        Public ReadOnly Property DataCad_dl As String
            Get
                Return ColumnNames.DataCad_dl
            End Get
        End Property
        Public ReadOnly Property CapDebito_dl As String
            Get
                Return ColumnNames.CapDebito_dl
            End Get
        End Property
        Public ReadOnly Property CategMovFin_dl As String
            Get
                Return ColumnNames.CategMovFin_dl
            End Get
        End Property
        Public ReadOnly Property NumContratoEspecial_dl As String
            Get
                Return ColumnNames.NumContratoEspecial_dl
            End Get
        End Property
        Public ReadOnly Property GerarDocFiscalAutomatico_dl As Boolean
            Get
                Return "GerarDocFiscalAutomatico_dl"
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Class used by Developers for reference DistribuicaoLucro column names
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames

        ''' <summary>
        ''' The SQL column names. They are used as keys by the where, aggregate and join builders
        ''' and in the IsColumnNull calls. Each must equal its Parameters name without "@":
        ''' AddJoinCondition with no source clause derives its key that way, and the key must match
        ''' the one the TearOffJoinParameter properties use.
        ''' </summary>
        Public Const Id_dl As String = "Id_dl"
        Public Const TipoContrato_dl As String = "TipoContrato_dl"
        Public Const Empresa_dl As String = "Empresa_dl"
        Public Const Obra_dl As String = "Obra_dl"
        Public Const ItemProc_dl As String = "ItemProc_dl"
        Public Const ItemSI_dl As String = "ItemSI_dl"
        Public Const HistProcPag_dl As String = "HistProcPag_dl"
        Public Const HistTransf_dl As String = "HistTransf_dl"
        Public Const UsrCad_dl As String = "UsrCad_dl"
        Public Const DataCad_dl As String = "DataCad_dl"
        Public Const CapDebito_dl As String = "CapDebito_dl"
        Public Const CategMovFin_dl As String = "CategMovFin_dl"
        Public Const NumContratoEspecial_dl As String = "NumContratoEspecial_dl"
        Public Const GerarDocFiscalAutomatico_dl As String = "GerarDocFiscalAutomatico_dl"

    End Class

    ''' <summary>
    ''' Holds one Field slot per column. The typed properties pass these slots to GetField together
    ''' with the column name.
    ''' </summary>
    Private Class MyFields

        Public Property Id_dl As UAUADODB.Field
        Public Property TipoContrato_dl As UAUADODB.Field
        Public Property Empresa_dl As UAUADODB.Field
        Public Property Obra_dl As UAUADODB.Field
        Public Property ItemProc_dl As UAUADODB.Field
        Public Property ItemSI_dl As UAUADODB.Field
        Public Property HistProcPag_dl As UAUADODB.Field
        Public Property HistTransf_dl As UAUADODB.Field
        Public Property UsrCad_dl As UAUADODB.Field
        Public Property DataCad_dl As UAUADODB.Field
        Public Property CapDebito_dl As UAUADODB.Field
        Public Property CategMovFin_dl As UAUADODB.Field
        Public Property NumContratoEspecial_dl As UAUADODB.Field
        Public Property GerarDocFiscalAutomatico_dl As UAUADODB.Field
    End Class
    ''' <summary>
    ''' One instance per entity, shared by all the typed properties.
    ''' </summary>
    Private fields As MyFields = New MyFields

	''' <summary>
	''' Builder for equality filters on this table. Each column property adds its WhereParameter to
	''' the entity's query the first time it is read and returns that cached instance after that.
	''' TearOff adds a new parameter on every access.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Keeps the owning entity, so the tear-off properties can reach its Query and QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Created once per clause. Reading TearOff.X directly, instead of X, adds another
        ''' condition each time, for example two conditions on DataCad_dl in one query.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Cache for the Id_dl condition. The first read goes through TearOff and registers the
        ''' condition, and later reads return the same object so no duplicate is added.
        ''' </summary>
        Private _Id_dl_W As WhereParameter = Nothing
        Public ReadOnly Property Id_dl() As WhereParameter
            Get
                If _Id_dl_W Is Nothing Then
                    _Id_dl_W = TearOff.Id_dl
                End If
                Return _Id_dl_W
            End Get
        End Property
        Private _TipoContrato_dl_W As WhereParameter = Nothing
        Public ReadOnly Property TipoContrato_dl() As WhereParameter
            Get
                If _TipoContrato_dl_W Is Nothing Then
                    _TipoContrato_dl_W = TearOff.TipoContrato_dl
                End If
                Return _TipoContrato_dl_W
            End Get
        End Property
        Private _Empresa_dl_W As WhereParameter = Nothing
        Public ReadOnly Property Empresa_dl() As WhereParameter
            Get
                If _Empresa_dl_W Is Nothing Then
                    _Empresa_dl_W = TearOff.Empresa_dl
                End If
                Return _Empresa_dl_W
            End Get
        End Property
        Private _Obra_dl_W As WhereParameter = Nothing
        Public ReadOnly Property Obra_dl() As WhereParameter
            Get
                If _Obra_dl_W Is Nothing Then
                    _Obra_dl_W = TearOff.Obra_dl
                End If
                Return _Obra_dl_W
            End Get
        End Property
        Private _ItemProc_dl_W As WhereParameter = Nothing
        Public ReadOnly Property ItemProc_dl() As WhereParameter
            Get
                If _ItemProc_dl_W Is Nothing Then
                    _ItemProc_dl_W = TearOff.ItemProc_dl
                End If
                Return _ItemProc_dl_W
            End Get
        End Property
        Private _ItemSI_dl_W As WhereParameter = Nothing
        Public ReadOnly Property ItemSI_dl() As WhereParameter
            Get
                If _ItemSI_dl_W Is Nothing Then
                    _ItemSI_dl_W = TearOff.ItemSI_dl
                End If
                Return _ItemSI_dl_W
            End Get
        End Property
        Private _HistProcPag_dl_W As WhereParameter = Nothing
        Public ReadOnly Property HistProcPag_dl() As WhereParameter
            Get
                If _HistProcPag_dl_W Is Nothing Then
                    _HistProcPag_dl_W = TearOff.HistProcPag_dl
                End If
                Return _HistProcPag_dl_W
            End Get
        End Property
        Private _HistTransf_dl_W As WhereParameter = Nothing
        Public ReadOnly Property HistTransf_dl() As WhereParameter
            Get
                If _HistTransf_dl_W Is Nothing Then
                    _HistTransf_dl_W = TearOff.HistTransf_dl
                End If
                Return _HistTransf_dl_W
            End Get
        End Property
        Private _UsrCad_dl_W As WhereParameter = Nothing
        Public ReadOnly Property UsrCad_dl() As WhereParameter
            Get
                If _UsrCad_dl_W Is Nothing Then
                    _UsrCad_dl_W = TearOff.UsrCad_dl
                End If
                Return _UsrCad_dl_W
            End Get
        End Property
        Private _DataCad_dl_W As WhereParameter = Nothing
        Public ReadOnly Property DataCad_dl() As WhereParameter
            Get
                If _DataCad_dl_W Is Nothing Then
                    _DataCad_dl_W = TearOff.DataCad_dl
                End If
                Return _DataCad_dl_W
            End Get
        End Property
        Private _CapDebito_dl_W As WhereParameter = Nothing
        Public ReadOnly Property CapDebito_dl() As WhereParameter
            Get
                If _CapDebito_dl_W Is Nothing Then
                    _CapDebito_dl_W = TearOff.CapDebito_dl
                End If
                Return _CapDebito_dl_W
            End Get
        End Property
        Private _CategMovFin_dl_W As WhereParameter = Nothing
        Public ReadOnly Property CategMovFin_dl() As WhereParameter
            Get
                If _CategMovFin_dl_W Is Nothing Then
                    _CategMovFin_dl_W = TearOff.CategMovFin_dl
                End If
                Return _CategMovFin_dl_W
            End Get
        End Property
        Private _NumContratoEspecial_dl_W As WhereParameter = Nothing
        Public ReadOnly Property NumContratoEspecial_dl() As WhereParameter
            Get
                If _NumContratoEspecial_dl_W Is Nothing Then
                    _NumContratoEspecial_dl_W = TearOff.NumContratoEspecial_dl
                End If
                Return _NumContratoEspecial_dl_W
            End Get
        End Property
        Private _GerarDocFiscalAutomatico_dl_W As WhereParameter = Nothing
        Public ReadOnly Property GerarDocFiscalAutomatico_dl() As WhereParameter
            Get
                If _GerarDocFiscalAutomatico_dl_W Is Nothing Then
                    _GerarDocFiscalAutomatico_dl_W = TearOff.GerarDocFiscalAutomatico_dl
                End If
                Return _GerarDocFiscalAutomatico_dl_W
            End Get
        End Property


        ''' <summary>
        ''' Clears every cached per-column condition and flushes the query's where list. The next
        ''' read of a column property registers a fresh condition. Without the flush, the old
        ''' conditions would stay in the query even though the clause no longer holds them.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Id_dl_W = Nothing
            _TipoContrato_dl_W = Nothing
            _Empresa_dl_W = Nothing
            _Obra_dl_W = Nothing
            _ItemProc_dl_W = Nothing
            _ItemSI_dl_W = Nothing
            _HistProcPag_dl_W = Nothing
            _HistTransf_dl_W = Nothing
            _UsrCad_dl_W = Nothing
            _DataCad_dl_W = Nothing
            _CapDebito_dl_W = Nothing
            _CategMovFin_dl_W = Nothing
            _NumContratoEspecial_dl_W = Nothing
            _GerarDocFiscalAutomatico_dl_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The owning entity, set by the constructor. The tear-off class reads it through its
        ''' _clause reference.
        ''' </summary>
        Private _entity As BusinessEntity

		<System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
						
			
			''' <summary>
			''' Each access builds a new Equal condition for the column, registers it with the query
			''' under QuerySource and returns it, so callers can set its value afterwards.
			''' </summary>
			Public ReadOnly Property Id_dl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Id_dl, Parameters.Id_dl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

			
			Public ReadOnly Property TipoContrato_dl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoContrato_dl, Parameters.TipoContrato_dl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
			
			
			Public ReadOnly Property Empresa_dl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_dl, Parameters.Empresa_dl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
			
			
			Public ReadOnly Property Obra_dl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_dl, Parameters.Obra_dl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
			
			
			Public ReadOnly Property ItemProc_dl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ItemProc_dl, Parameters.ItemProc_dl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
			
			
			Public ReadOnly Property ItemSI_dl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ItemSI_dl, Parameters.ItemSI_dl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
			
			
			Public ReadOnly Property HistProcPag_dl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.HistProcPag_dl, Parameters.HistProcPag_dl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
			
			
			Public ReadOnly Property HistTransf_dl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.HistTransf_dl, Parameters.HistTransf_dl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
			
			
			Public ReadOnly Property UsrCad_dl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_dl, Parameters.UsrCad_dl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
			
			
			Public ReadOnly Property DataCad_dl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_dl, Parameters.DataCad_dl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
			
			
			Public ReadOnly Property CapDebito_dl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CapDebito_dl, Parameters.CapDebito_dl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
			
			
			Public ReadOnly Property CategMovFin_dl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CategMovFin_dl, Parameters.CategMovFin_dl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
			
			
			Public ReadOnly Property NumContratoEspecial_dl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumContratoEspecial_dl, Parameters.NumContratoEspecial_dl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
			
			
			Public ReadOnly Property GerarDocFiscalAutomatico_dl() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.GerarDocFiscalAutomatico_dl, Parameters.GerarDocFiscalAutomatico_dl, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            

            Private _clause as WhereClause
        End Class
    End Class

	''' <summary>
	''' Aggregate counterpart of WhereClause. The column properties cache one AggregateParameter
	''' each, and TearOff creates and registers a new one on every access.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		Private _tearOff As TearOffAggregateParameter
		
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If
				
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Cache for the Id_dl aggregate. The first read registers it through TearOff, and later
        ''' reads return the same object.
        ''' </summary>
        Private _Id_dl_W As AggregateParameter = Nothing
        Public ReadOnly Property Id_dl() As AggregateParameter
            Get
				If _Id_dl_W Is Nothing Then
                    _Id_dl_W = TearOff.Id_dl
                End If
				Return _Id_dl_W
            End Get
        End Property
        Private _TipoContrato_dl_W As AggregateParameter = Nothing
        Public ReadOnly Property TipoContrato_dl() As AggregateParameter
            Get
				If _TipoContrato_dl_W Is Nothing Then
                    _TipoContrato_dl_W = TearOff.TipoContrato_dl
                End If
				Return _TipoContrato_dl_W
            End Get
        End Property
        Private _Empresa_dl_W As AggregateParameter = Nothing
        Public ReadOnly Property Empresa_dl() As AggregateParameter
            Get
				If _Empresa_dl_W Is Nothing Then
                    _Empresa_dl_W = TearOff.Empresa_dl
                End If
				Return _Empresa_dl_W
            End Get
        End Property
        Private _Obra_dl_W As AggregateParameter = Nothing
        Public ReadOnly Property Obra_dl() As AggregateParameter
            Get
				If _Obra_dl_W Is Nothing Then
                    _Obra_dl_W = TearOff.Obra_dl
                End If
				Return _Obra_dl_W
            End Get
        End Property
        Private _ItemProc_dl_W As AggregateParameter = Nothing
        Public ReadOnly Property ItemProc_dl() As AggregateParameter
            Get
				If _ItemProc_dl_W Is Nothing Then
                    _ItemProc_dl_W = TearOff.ItemProc_dl
                End If
				Return _ItemProc_dl_W
            End Get
        End Property
        Private _ItemSI_dl_W As AggregateParameter = Nothing
        Public ReadOnly Property ItemSI_dl() As AggregateParameter
            Get
				If _ItemSI_dl_W Is Nothing Then
                    _ItemSI_dl_W = TearOff.ItemSI_dl
                End If
				Return _ItemSI_dl_W
            End Get
        End Property
        Private _HistProcPag_dl_W As AggregateParameter = Nothing
        Public ReadOnly Property HistProcPag_dl() As AggregateParameter
            Get
				If _HistProcPag_dl_W Is Nothing Then
                    _HistProcPag_dl_W = TearOff.HistProcPag_dl
                End If
				Return _HistProcPag_dl_W
            End Get
        End Property
        Private _HistTransf_dl_W As AggregateParameter = Nothing
        Public ReadOnly Property HistTransf_dl() As AggregateParameter
            Get
				If _HistTransf_dl_W Is Nothing Then
                    _HistTransf_dl_W = TearOff.HistTransf_dl
                End If
				Return _HistTransf_dl_W
            End Get
        End Property
        Private _UsrCad_dl_W As AggregateParameter = Nothing
        Public ReadOnly Property UsrCad_dl() As AggregateParameter
            Get
				If _UsrCad_dl_W Is Nothing Then
                    _UsrCad_dl_W = TearOff.UsrCad_dl
                End If
				Return _UsrCad_dl_W
            End Get
        End Property
        Private _DataCad_dl_W As AggregateParameter = Nothing
        Public ReadOnly Property DataCad_dl() As AggregateParameter
            Get
				If _DataCad_dl_W Is Nothing Then
                    _DataCad_dl_W = TearOff.DataCad_dl
                End If
				Return _DataCad_dl_W
            End Get
        End Property
        Private _CapDebito_dl_W As AggregateParameter = Nothing
        Public ReadOnly Property CapDebito_dl() As AggregateParameter
            Get
				If _CapDebito_dl_W Is Nothing Then
                    _CapDebito_dl_W = TearOff.CapDebito_dl
                End If
				Return _CapDebito_dl_W
            End Get
        End Property
        Private _CategMovFin_dl_W As AggregateParameter = Nothing
        Public ReadOnly Property CategMovFin_dl() As AggregateParameter
            Get
				If _CategMovFin_dl_W Is Nothing Then
                    _CategMovFin_dl_W = TearOff.CategMovFin_dl
                End If
				Return _CategMovFin_dl_W
            End Get
        End Property
        Private _NumContratoEspecial_dl_W As AggregateParameter = Nothing
        Public ReadOnly Property NumContratoEspecial_dl() As AggregateParameter
            Get
				If _NumContratoEspecial_dl_W Is Nothing Then
                    _NumContratoEspecial_dl_W = TearOff.NumContratoEspecial_dl
                End If
				Return _NumContratoEspecial_dl_W
            End Get
        End Property
        Private _GerarDocFiscalAutomatico_dl_W As AggregateParameter = Nothing
        Public ReadOnly Property GerarDocFiscalAutomatico_dl() As AggregateParameter
            Get
				If _GerarDocFiscalAutomatico_dl_W Is Nothing Then
                    _GerarDocFiscalAutomatico_dl_W = TearOff.GerarDocFiscalAutomatico_dl
                End If
				Return _GerarDocFiscalAutomatico_dl_W
            End Get
        End Property
        

        ''' <summary>
        ''' Clears the cached aggregates and flushes the query's aggregate list, so both sides start
        ''' empty and the next read registers anew.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Id_dl_W = Nothing
        _TipoContrato_dl_W = Nothing
        _Empresa_dl_W = Nothing
        _Obra_dl_W = Nothing
        _ItemProc_dl_W = Nothing
        _ItemSI_dl_W = Nothing
        _HistProcPag_dl_W = Nothing
        _HistTransf_dl_W = Nothing
        _UsrCad_dl_W = Nothing
        _DataCad_dl_W = Nothing
        _CapDebito_dl_W = Nothing
        _CategMovFin_dl_W = Nothing
        _NumContratoEspecial_dl_W = Nothing
        _GerarDocFiscalAutomatico_dl_W = Nothing
        Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity

		<System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
			
			
			''' <summary>
			''' Unlike the where tear-off, the aggregate is registered without a table name. It
			''' carries only the column name and parameter.
			''' </summary>
			Public ReadOnly Property Id_dl() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Id_dl, Parameters.Id_dl)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

			
			Public ReadOnly Property TipoContrato_dl() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoContrato_dl, Parameters.TipoContrato_dl)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
			
			
			Public ReadOnly Property Empresa_dl() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_dl, Parameters.Empresa_dl)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
			
			
			Public ReadOnly Property Obra_dl() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_dl, Parameters.Obra_dl)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
			
			
			Public ReadOnly Property ItemProc_dl() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ItemProc_dl, Parameters.ItemProc_dl)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
			
			
			Public ReadOnly Property ItemSI_dl() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ItemSI_dl, Parameters.ItemSI_dl)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
			
			
			Public ReadOnly Property HistProcPag_dl() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.HistProcPag_dl, Parameters.HistProcPag_dl)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
			
			
			Public ReadOnly Property HistTransf_dl() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.HistTransf_dl, Parameters.HistTransf_dl)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
			
			
			Public ReadOnly Property UsrCad_dl() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_dl, Parameters.UsrCad_dl)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
			
			
			Public ReadOnly Property DataCad_dl() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_dl, Parameters.DataCad_dl)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
			
			
			Public ReadOnly Property CapDebito_dl() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CapDebito_dl, Parameters.CapDebito_dl)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
			
			
			Public ReadOnly Property CategMovFin_dl() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CategMovFin_dl, Parameters.CategMovFin_dl)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
			
			
			Public ReadOnly Property NumContratoEspecial_dl() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumContratoEspecial_dl, Parameters.NumContratoEspecial_dl)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
			
			
			Public ReadOnly Property GerarDocFiscalAutomatico_dl() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.GerarDocFiscalAutomatico_dl, Parameters.GerarDocFiscalAutomatico_dl)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            

            Private _clause as AggregateClause
        End Class
    End Class

	''' <summary>
	''' Join conditions for this table inside a join held by a JoinParameter. The column properties
	''' cache conditions, but the JoinParameter's JoinConditions dictionary is the shared store,
	''' keyed by column name, so wrappers built over the same JoinParameter reuse existing
	''' conditions.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause

        Private _Id_dl_J As JoinCondition = Nothing
		Private _TipoContrato_dl_J As JoinCondition = Nothing
		Private _Empresa_dl_J As JoinCondition = Nothing
		Private _Obra_dl_J As JoinCondition = Nothing
		Private _ItemProc_dl_J As JoinCondition = Nothing
		Private _ItemSI_dl_J As JoinCondition = Nothing
		Private _HistProcPag_dl_J As JoinCondition = Nothing
		Private _HistTransf_dl_J As JoinCondition = Nothing
		Private _UsrCad_dl_J As JoinCondition = Nothing
		Private _DataCad_dl_J As JoinCondition = Nothing
		Private _CapDebito_dl_J As JoinCondition = Nothing
		Private _CategMovFin_dl_J As JoinCondition = Nothing
		Private _NumContratoEspecial_dl_J As JoinCondition = Nothing
		Private _GerarDocFiscalAutomatico_dl_J As JoinCondition = Nothing
		
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Wraps an existing JoinParameter. JoinsProxy.Item creates a new JoinClause on each
        ''' lookup, so the state that persists between lookups is in this JoinParameter, not in the
        ''' wrapper's cache fields.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = Jparameter
        End Sub

        ''' <summary>
        ''' Created once per JoinClause, over the same JoinParameter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column from the joined table to the result. The JoinParameter keeps the list.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
		 			  
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
			
        End Sub

        ''' <summary>
        ''' Clears the result-column list that AddResultColumn builds.
        ''' </summary>
        Public Sub ClearResultColumn()
		 			  
            Me._joinparameter.ClearResultColumnFromJoinedTable()
			
        End Sub
		
		''' <summary>
		''' Clears the shared dictionary and every cached condition together. Clearing only one side
		''' would leave the properties returning conditions that are no longer part of the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
		
			Me._joinparameter.JoinConditions.Clear()
			Me._Id_dl_J = Nothing
			Me._TipoContrato_dl_J = Nothing
			Me._Empresa_dl_J = Nothing
			Me._Obra_dl_J = Nothing
			Me._ItemProc_dl_J = Nothing
			Me._ItemSI_dl_J = Nothing
			Me._HistProcPag_dl_J = Nothing
			Me._HistTransf_dl_J = Nothing
			Me._UsrCad_dl_J = Nothing
			Me._DataCad_dl_J = Nothing
			Me._CapDebito_dl_J = Nothing
			Me._CategMovFin_dl_J = Nothing
			Me._NumContratoEspecial_dl_J = Nothing
			Me._GerarDocFiscalAutomatico_dl_J = Nothing
			
		End Sub
		
        Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
		    Dim condition as JoinCondition
			Dim joinKey as String
			
			If FromJoinClause Is Nothing Then
				joinKey = ColumnParameter.Name.Replace("@","")
			Else
				joinKey = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
			End If
			
			' The same key always yields the same condition, so repeated calls do not add
			' duplicate join conditions.
			If Me._joinparameter.JoinConditions.ContainsKey(joinKey) Then
				condition = Me._joinparameter.JoinConditions.Item(joinKey)
			Else
				condition = new JoinCondition(joinKey, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(condition)
			End If
			
            Return condition
			
        End Function
		
        ''' <summary>
        ''' Cached after the first read. The underlying TearOff lookup also reuses an existing entry
        ''' with the same key.
        ''' </summary>
        Public ReadOnly Property Id_dl() As JoinCondition
            Get
                If _Id_dl_J Is Nothing Then
                    _Id_dl_J = TearOff.Id_dl
                End If
                Return _Id_dl_J
            End Get
        End Property
        Public ReadOnly Property TipoContrato_dl() As JoinCondition
            Get
                If _TipoContrato_dl_J Is Nothing Then
                    _TipoContrato_dl_J = TearOff.TipoContrato_dl
                End If
                Return _TipoContrato_dl_J
            End Get
        End Property
        Public ReadOnly Property Empresa_dl() As JoinCondition
            Get
                If _Empresa_dl_J Is Nothing Then
                    _Empresa_dl_J = TearOff.Empresa_dl
                End If
                Return _Empresa_dl_J
            End Get
        End Property
        Public ReadOnly Property Obra_dl() As JoinCondition
            Get
                If _Obra_dl_J Is Nothing Then
                    _Obra_dl_J = TearOff.Obra_dl
                End If
                Return _Obra_dl_J
            End Get
        End Property
        Public ReadOnly Property ItemProc_dl() As JoinCondition
            Get
                If _ItemProc_dl_J Is Nothing Then
                    _ItemProc_dl_J = TearOff.ItemProc_dl
                End If
                Return _ItemProc_dl_J
            End Get
        End Property
        Public ReadOnly Property ItemSI_dl() As JoinCondition
            Get
                If _ItemSI_dl_J Is Nothing Then
                    _ItemSI_dl_J = TearOff.ItemSI_dl
                End If
                Return _ItemSI_dl_J
            End Get
        End Property
        Public ReadOnly Property HistProcPag_dl() As JoinCondition
            Get
                If _HistProcPag_dl_J Is Nothing Then
                    _HistProcPag_dl_J = TearOff.HistProcPag_dl
                End If
                Return _HistProcPag_dl_J
            End Get
        End Property
        Public ReadOnly Property HistTransf_dl() As JoinCondition
            Get
                If _HistTransf_dl_J Is Nothing Then
                    _HistTransf_dl_J = TearOff.HistTransf_dl
                End If
                Return _HistTransf_dl_J
            End Get
        End Property
        Public ReadOnly Property UsrCad_dl() As JoinCondition
            Get
                If _UsrCad_dl_J Is Nothing Then
                    _UsrCad_dl_J = TearOff.UsrCad_dl
                End If
                Return _UsrCad_dl_J
            End Get
        End Property
        Public ReadOnly Property DataCad_dl() As JoinCondition
            Get
                If _DataCad_dl_J Is Nothing Then
                    _DataCad_dl_J = TearOff.DataCad_dl
                End If
                Return _DataCad_dl_J
            End Get
        End Property
        Public ReadOnly Property CapDebito_dl() As JoinCondition
            Get
                If _CapDebito_dl_J Is Nothing Then
                    _CapDebito_dl_J = TearOff.CapDebito_dl
                End If
                Return _CapDebito_dl_J
            End Get
        End Property
        Public ReadOnly Property CategMovFin_dl() As JoinCondition
            Get
                If _CategMovFin_dl_J Is Nothing Then
                    _CategMovFin_dl_J = TearOff.CategMovFin_dl
                End If
                Return _CategMovFin_dl_J
            End Get
        End Property
        Public ReadOnly Property NumContratoEspecial_dl() As JoinCondition
            Get
                If _NumContratoEspecial_dl_J Is Nothing Then
                    _NumContratoEspecial_dl_J = TearOff.NumContratoEspecial_dl
                End If
                Return _NumContratoEspecial_dl_J
            End Get
        End Property
        Public ReadOnly Property GerarDocFiscalAutomatico_dl() As JoinCondition
            Get
                If _GerarDocFiscalAutomatico_dl_J Is Nothing Then
                    _GerarDocFiscalAutomatico_dl_J = TearOff.GerarDocFiscalAutomatico_dl
                End If
                Return _GerarDocFiscalAutomatico_dl_J
            End Get
        End Property

		''' <summary>
		''' Resolves each column to a JoinCondition in the given JoinParameter. It looks up the
		''' column name key first and creates and adds an Equal condition only when the key is
		''' absent.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffJoinParameter

			Public Sub new(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property Id_dl() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Id_dl) Then
						where = Me._clause.JoinConditions.Item(ColumnNames.Id_dl)
					Else
						' The table name is passed as a literal, not taken from QuerySource, so it
						' must be kept in step with the constructor's value.
						where = new JoinCondition(ColumnNames.Id_dl, Parameters.Id_dl, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucro")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

		
			Public ReadOnly Property TipoContrato_dl() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoContrato_dl) Then
						where = Me._clause.JoinConditions.Item(ColumnNames.TipoContrato_dl)
					Else
						where = new JoinCondition(ColumnNames.TipoContrato_dl, Parameters.TipoContrato_dl, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucro")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
		
		
			Public ReadOnly Property Empresa_dl() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_dl) Then
						where = Me._clause.JoinConditions.Item(ColumnNames.Empresa_dl)
					Else
						where = new JoinCondition(ColumnNames.Empresa_dl, Parameters.Empresa_dl, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucro")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
		
		
			Public ReadOnly Property Obra_dl() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_dl) Then
						where = Me._clause.JoinConditions.Item(ColumnNames.Obra_dl)
					Else
						where = new JoinCondition(ColumnNames.Obra_dl, Parameters.Obra_dl, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucro")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
		
		
			Public ReadOnly Property ItemProc_dl() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ItemProc_dl) Then
						where = Me._clause.JoinConditions.Item(ColumnNames.ItemProc_dl)
					Else
						where = new JoinCondition(ColumnNames.ItemProc_dl, Parameters.ItemProc_dl, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucro")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
		
		
			Public ReadOnly Property ItemSI_dl() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ItemSI_dl) Then
						where = Me._clause.JoinConditions.Item(ColumnNames.ItemSI_dl)
					Else
						where = new JoinCondition(ColumnNames.ItemSI_dl, Parameters.ItemSI_dl, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucro")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
		
		
			Public ReadOnly Property HistProcPag_dl() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.HistProcPag_dl) Then
						where = Me._clause.JoinConditions.Item(ColumnNames.HistProcPag_dl)
					Else
						where = new JoinCondition(ColumnNames.HistProcPag_dl, Parameters.HistProcPag_dl, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucro")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
		
		
			Public ReadOnly Property HistTransf_dl() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.HistTransf_dl) Then
						where = Me._clause.JoinConditions.Item(ColumnNames.HistTransf_dl)
					Else
						where = new JoinCondition(ColumnNames.HistTransf_dl, Parameters.HistTransf_dl, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucro")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
		
		
			Public ReadOnly Property UsrCad_dl() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_dl) Then
						where = Me._clause.JoinConditions.Item(ColumnNames.UsrCad_dl)
					Else
						where = new JoinCondition(ColumnNames.UsrCad_dl, Parameters.UsrCad_dl, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucro")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
		
		
			Public ReadOnly Property DataCad_dl() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_dl) Then
						where = Me._clause.JoinConditions.Item(ColumnNames.DataCad_dl)
					Else
						where = new JoinCondition(ColumnNames.DataCad_dl, Parameters.DataCad_dl, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucro")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
		
		
			Public ReadOnly Property CapDebito_dl() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CapDebito_dl) Then
						where = Me._clause.JoinConditions.Item(ColumnNames.CapDebito_dl)
					Else
						where = new JoinCondition(ColumnNames.CapDebito_dl, Parameters.CapDebito_dl, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucro")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
		
		
			Public ReadOnly Property CategMovFin_dl() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CategMovFin_dl) Then
						where = Me._clause.JoinConditions.Item(ColumnNames.CategMovFin_dl)
					Else
						where = new JoinCondition(ColumnNames.CategMovFin_dl, Parameters.CategMovFin_dl, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucro")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
		
		
			Public ReadOnly Property NumContratoEspecial_dl() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumContratoEspecial_dl) Then
						where = Me._clause.JoinConditions.Item(ColumnNames.NumContratoEspecial_dl)
					Else
						where = new JoinCondition(ColumnNames.NumContratoEspecial_dl, Parameters.NumContratoEspecial_dl, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucro")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
		
		
			Public ReadOnly Property GerarDocFiscalAutomatico_dl() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.GerarDocFiscalAutomatico_dl) Then
						where = Me._clause.JoinConditions.Item(ColumnNames.GerarDocFiscalAutomatico_dl)
					Else
						where = new JoinCondition(ColumnNames.GerarDocFiscalAutomatico_dl, Parameters.GerarDocFiscalAutomatico_dl, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucro")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
		
			Private _clause as JoinParameter
        End Class

	End Class
	
	''' <summary>
	''' Indexes the entity's joins by alias and wraps each found JoinParameter in a JoinClause for
	''' this table's columns.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		 Inherits DynamicQuery.ListJoinsParameter
	 
		''' <summary>
		''' Returns Nothing for an unknown alias, so callers must test the result before reading
		''' columns. Each call returns a new wrapper, and conditions set earlier are found again
		''' through the shared JoinParameter.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias ))
                Else
                    Return Nothing
                End If
            End Get
        End Property

	End Class
	
#End Region

End Class
