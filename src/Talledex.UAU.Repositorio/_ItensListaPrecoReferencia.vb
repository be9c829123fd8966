' Maps the ItensListaPrecoReferencia table onto an entity whose current recordset row is read and
' written through typed properties, and through s_ string properties that store a null for an
' empty string. LoadAll and LoadByPrimaryKey fill the recordset, and Item moves to a row by index.
' The insert, update and delete commands come from base-class overrides that share one parameter
' list from CreateParameters. Where, Aggregate and Joins add query parts to the entity's Query
' through per-column caches over tear-offs that make a new part on every read. The Info methods
' check three required strings, then copy between an Info and the current row, or delete.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Base entity for the ItensListaPrecoReferencia table, whose key is the pair CodIns_ilpr and
''' NumLista_ilpr. Each column appears in many places: MyFields, a typed property, an s_
''' property, Parameters, ColumnNames, ItensListaPrecoReferenciaColumnNames, the where,
''' aggregate and join tear-offs, CreateParameters, AddNew and GetInfoData. These lists all hold
''' the same eighteen columns, so adding or renaming a column means touching every one of them.
''' </summary>
Public MustInherit Class _ItensListaPrecoReferencia
	Inherits SqlClientEntity

	''' <summary>
	''' Runs before any member can be used, so QuerySource is always set by the time LoadAll,
	''' LoadByPrimaryKey or a command builder reads it. The join tear-off does not read QuerySource:
	''' it repeats the table name as a literal, which must change along with this one.
	''' </summary>
	Public Sub New() 
		' QuerySource is the table name placed in every SQL text built here. It is also the
		' key under which where parameters are registered on Query.
		Me.QuerySource = "ItensListaPrecoReferencia"
	End Sub

	''' <summary>
	''' Overrides only to call the base version unchanged. The AddNew that takes an
	''' ItensListaPrecoReferenciaInfo, declared with Overloads further down, is a separate method
	''' that validates, looks the key up and copies every column; this parameterless one does none
	''' of that.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

		
	''' <summary>
	''' Runs an unfiltered SELECT *. No parameters are passed, so parameters stays Nothing.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim parameters As ListDictionary = Nothing

		' Unlike LoadByPrimaryKey, this text has no square brackets around the table name and no
		' parameter declarations in front of it. adCmdText tells ADO the string is SQL to run, not
		' a table name or stored procedure name.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads the row whose CodIns_ilpr and NumLista_ilpr both match, and returns what
	''' LoadFromSql returns.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal CodIns_ilpr as String, ByVal NumLista_ilpr as Integer) As Boolean

		' ListDictionary enumerates its entries in the order they were added, so the key
		' parameters reach CriaDeclaracaoParametros and LoadFromSql in the order of the two Add
		' calls below. The keys are Parameter objects from the Parameters class, and the values
		' are the arguments to bind to them.
		Dim parameters As ListDictionary = New ListDictionary() 
		Dim Where AS String = ""
		' CodIns_ilpr is added first, the same order that GetPrimaryKeyFields lists the key.
		parameters.Add(_ItensListaPrecoReferencia.Parameters.CodIns_ilpr, CodIns_ilpr)
		' NumLista_ilpr goes in as an Integer against the Int type of its Parameters definition,
		' while CodIns_ilpr goes in as a String against VarChar(10).
		parameters.Add(_ItensListaPrecoReferencia.Parameters.NumLista_ilpr, NumLista_ilpr)
		Dim Sql as String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

		' Where is still empty at this point, so this text ends at "WHERE ". The key condition
		' from GetWherePrimaryKey is appended only in the LoadFromSql call below. The final
		' text is the parameter declarations, then SELECT * FROM [ItensListaPrecoReferencia]
		' WHERE, then the key condition. Assigning Where before this line would put the key
		' condition in twice.
		Sql &= "SELECT * FROM [" &  Me.QuerySource & "] WHERE " & Where
		Where = MyBase.GetWherePrimaryKey()

		' LoadFromSql's Boolean is passed straight back. This method does not look at how many
		' rows were loaded, so a caller that needs to know whether the key was found can check
		' RowCount afterwards.
		Return MyBase.LoadFromSql(Sql & Where, parameters, UAUADODB.CommandTypeEnum.adCmdText)


	End Function

       ''' <summary>
       ''' Holds the ItensListaPrecoReferenciaColumnNames instance, created on first call to
       ''' ColumnNamesCOM and reused afterwards.
       ''' </summary>
       Private _columnNamesCOM As ItensListaPrecoReferenciaColumnNames

       Public Function ColumnNamesCOM() As ItensListaPrecoReferenciaColumnNames
           If _columnNamesCOM Is Nothing Then
               _columnNamesCOM = New ItensListaPrecoReferenciaColumnNames
           End If

           Return _columnNamesCOM
       End Function

       ''' <summary>
       ''' Holds one Field slot per column. Each slot is handed to GetField together with the
       ''' column's name.
       ''' </summary>
       Private Class MyFields

           ''' <summary>
           ''' The order of these slots has no effect on SQL. The order that decides the INSERT
           ''' column list and the update parameters is the one in CreateParameters. Each slot is
           ''' used only by the typed and s_ properties of its own column.
           ''' </summary>
           Public Property NumLista_ilpr As Field
           Public Property CodIns_ilpr As Field
           Public Property Preco_ilpr As Field
           Public Property PrecoManual_ilpr As Field
           Public Property Unidade_ilpr As Field
           Public Property FornecOrigem_ilpr As Field
           Public Property OrigemPreco_ilpr As Field
           Public Property DataCot_ilpr As Field
           Public Property UsrAlt_ilpr As Field
           Public Property DataManual_ilpr As Field
           Public Property Qtde_ilpr As Field
           Public Property Observacao_ilpr As Field
           ''' <summary>
           ''' The last six columns end in _ilprf rather than _ilpr. Those names are used exactly as
           ''' written in every list in the class, including the literals passed to GetField and
           ''' IsColumnNull.
           ''' </summary>
           Public Property PorcIPI_ilprf As Field
           Public Property ValorIPI_ilprf As Field
           Public Property PorcICMS_ilprf As Field
           Public Property ValorICMS_ilprf As Field
           Public Property PorcDifICMS_ilprf As Field
           Public Property ValorDifICMS_ilprf As Field
       End Class

       ''' <summary>
       ''' Created together with the entity, so each entity instance has its own set of slots.
       ''' MyFields is private, and only the column properties below touch it.
       ''' </summary>
       Private fields As New MyFields()
       ''' <summary>
       ''' The typed getters return a plain Integer, Double, Byte, String or DateTime, so they
       ''' cannot show a null. Code in this class tells a null from a value with IsColumnNull, as
       ''' GetInfoData does. Callers can use the s_ property, which returns an empty string for a
       ''' null.
       ''' </summary>
       Public Overridable Property NumLista_ilpr() As Integer
           Get
               ' The name string passed to GetField must be the exact column name. It equals the
               ' matching ColumnNames constant, and both must change together.
               Return MyBase.GetInteger(MyBase.GetField(fields.NumLista_ilpr, "NumLista_ilpr"))
           End Get
           Set(ByVal Value As Integer)
               ' The setter writes into whatever row is current, so the recordset position set by
               ' Item, AddNew or FindByPrimaryKey decides which row changes.
               MyBase.SetInteger(MyBase.GetField(fields.NumLista_ilpr, "NumLista_ilpr"), value)
           End Set
       End Property

       ''' <summary>
       ''' Key column, held as text and declared VarChar(10) in Parameters. ValidaDadosNotNull
       ''' rejects an Info whose CodIns_ilpr is Nothing, so AddNew(Info) and GetInfoData copy it
       ''' without a null check.
       ''' </summary>
       Public Overridable Property CodIns_ilpr() As String
           Get
               Return MyBase.GetString(MyBase.GetField(fields.CodIns_ilpr, "CodIns_ilpr"))
           End Get
           Set(ByVal Value As String)
               MyBase.SetString(MyBase.GetField(fields.CodIns_ilpr, "CodIns_ilpr"), value)
           End Set
       End Property

       ''' <summary>
       ''' Price column kept as a Double. Its Parameters entry passes adDouble, 18 and 6, the same
       ''' as PrecoManual_ilpr, Qtde_ilpr and the three Valor columns.
       ''' </summary>
       Public Overridable Property Preco_ilpr() As Double
           Get
               Return MyBase.GetDouble(MyBase.GetField(fields.Preco_ilpr, "Preco_ilpr"))
           End Get
           Set(ByVal Value As Double)
               MyBase.SetDouble(MyBase.GetField(fields.Preco_ilpr, "Preco_ilpr"), value)
           End Set
       End Property

       ''' <summary>
       ''' Handled like Preco_ilpr. AddNew(Info) copies it only when the Info column is not null,
       ''' and GetInfoData copies it only when the row column is not null.
       ''' </summary>
       Public Overridable Property PrecoManual_ilpr() As Double
           Get
               Return MyBase.GetDouble(MyBase.GetField(fields.PrecoManual_ilpr, "PrecoManual_ilpr"))
           End Get
           Set(ByVal Value As Double)
               MyBase.SetDouble(MyBase.GetField(fields.PrecoManual_ilpr, "PrecoManual_ilpr"), value)
           End Set
       End Property

       ''' <summary>
       ''' Unidade_ilpr is one of the three fields ValidaDadosNotNull requires, so AddNew(Info) and
       ''' GetInfoData copy it straight through without IsColumnNull.
       ''' </summary>
       Public Overridable Property Unidade_ilpr() As String
           Get
               Return MyBase.GetString(MyBase.GetField(fields.Unidade_ilpr, "Unidade_ilpr"))
           End Get
           Set(ByVal Value As String)
               MyBase.SetString(MyBase.GetField(fields.Unidade_ilpr, "Unidade_ilpr"), value)
           End Set
       End Property

       ''' <summary>
       ''' An Integer like NumLista_ilpr, with the same Int parameter definition. It is not part of
       ''' the key, so AddNew(Info) and GetInfoData skip it when it is null.
       ''' </summary>
       Public Overridable Property FornecOrigem_ilpr() As Integer
           Get
               Return MyBase.GetInteger(MyBase.GetField(fields.FornecOrigem_ilpr, "FornecOrigem_ilpr"))
           End Get
           Set(ByVal Value As Integer)
               MyBase.SetInteger(MyBase.GetField(fields.FornecOrigem_ilpr, "FornecOrigem_ilpr"), value)
           End Set
       End Property

       ''' <summary>
       ''' A Byte holds 0 to 255, the same range as the TinyInt type declared for this column in
       ''' Parameters, so any value this property hands over fits the column.
       ''' </summary>
       Public Overridable Property OrigemPreco_ilpr() As Byte
           Get
               Return MyBase.GetByte(MyBase.GetField(fields.OrigemPreco_ilpr, "OrigemPreco_ilpr"))
           End Get
           Set(ByVal Value As Byte)
               MyBase.SetByte(MyBase.GetField(fields.OrigemPreco_ilpr, "OrigemPreco_ilpr"), value)
           End Set
       End Property

       ''' <summary>
       ''' DateTime column. The s_DataCot_ilpr pair turns it into text and back through
       ''' GetDateTimeAsString and SetDateTimeAsString, so any date format is decided in those base
       ''' helpers and not here.
       ''' </summary>
       Public Overridable Property DataCot_ilpr() As DateTime
           Get
               Return MyBase.GetDateTime(MyBase.GetField(fields.DataCot_ilpr, "DataCot_ilpr"))
           End Get
           Set(ByVal Value As DateTime)
               MyBase.SetDateTime(MyBase.GetField(fields.DataCot_ilpr, "DataCot_ilpr"), value)
           End Set
       End Property

       ''' <summary>
       ''' UsrAlt_ilpr is required by ValidaDadosNotNull and declared VarChar(8) in Parameters. Only
       ''' Unidade_ilpr's definition, at 5, is shorter.
       ''' </summary>
       Public Overridable Property UsrAlt_ilpr() As String
           Get
               Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_ilpr, "UsrAlt_ilpr"))
           End Get
           Set(ByVal Value As String)
               MyBase.SetString(MyBase.GetField(fields.UsrAlt_ilpr, "UsrAlt_ilpr"), value)
           End Set
       End Property

       ''' <summary>
       ''' Second date column, with the same DateTime parameter definition as DataCot_ilpr.
       ''' AddNew(Info) writes a null into the row when the Info column is null.
       ''' </summary>
       Public Overridable Property DataManual_ilpr() As DateTime
           Get
               Return MyBase.GetDateTime(MyBase.GetField(fields.DataManual_ilpr, "DataManual_ilpr"))
           End Get
           Set(ByVal Value As DateTime)
               MyBase.SetDateTime(MyBase.GetField(fields.DataManual_ilpr, "DataManual_ilpr"), value)
           End Set
       End Property

       ''' <summary>
       ''' Quantity kept as a Double, with the same adDouble, 18 and 6 definition as the price
       ''' columns.
       ''' </summary>
       Public Overridable Property Qtde_ilpr() As Double
           Get
               Return MyBase.GetDouble(MyBase.GetField(fields.Qtde_ilpr, "Qtde_ilpr"))
           End Get
           Set(ByVal Value As Double)
               MyBase.SetDouble(MyBase.GetField(fields.Qtde_ilpr, "Qtde_ilpr"), value)
           End Set
       End Property

       ''' <summary>
       ''' Observacao_ilpr is not among the fields ValidaDadosNotNull checks, so it may be null. Its
       ''' Parameters entry declares VarChar(500), the widest text column here.
       ''' </summary>
       Public Overridable Property Observacao_ilpr() As String
           Get
               Return MyBase.GetString(MyBase.GetField(fields.Observacao_ilpr, "Observacao_ilpr"))
           End Get
           Set(ByVal Value As String)
               MyBase.SetString(MyBase.GetField(fields.Observacao_ilpr, "Observacao_ilpr"), value)
           End Set
       End Property

       ''' <summary>
       ''' The three Porc columns pass 8 and 6 with adDouble in Parameters, while the three Valor
       ''' columns pass 18 and 6. Every one of these properties is a Double regardless.
       ''' </summary>
       Public Overridable Property PorcIPI_ilprf() As Double
           Get
               Return MyBase.GetDouble(MyBase.GetField(fields.PorcIPI_ilprf, "PorcIPI_ilprf"))
           End Get
           Set(ByVal Value As Double)
               MyBase.SetDouble(MyBase.GetField(fields.PorcIPI_ilprf, "PorcIPI_ilprf"), value)
           End Set
       End Property

       Public Overridable Property ValorIPI_ilprf() As Double
           Get
               Return MyBase.GetDouble(MyBase.GetField(fields.ValorIPI_ilprf, "ValorIPI_ilprf"))
           End Get
           Set(ByVal Value As Double)
               MyBase.SetDouble(MyBase.GetField(fields.ValorIPI_ilprf, "ValorIPI_ilprf"), value)
           End Set
       End Property

       ''' <summary>
       ''' The ICMS and DifICMS pairs are handled like the IPI pair: Doubles that AddNew(Info) may
       ''' set to null and that GetInfoData skips when the row holds a null.
       ''' </summary>
       Public Overridable Property PorcICMS_ilprf() As Double
           Get
               Return MyBase.GetDouble(MyBase.GetField(fields.PorcICMS_ilprf, "PorcICMS_ilprf"))
           End Get
           Set(ByVal Value As Double)
               MyBase.SetDouble(MyBase.GetField(fields.PorcICMS_ilprf, "PorcICMS_ilprf"), value)
           End Set
       End Property

       Public Overridable Property ValorICMS_ilprf() As Double
           Get
               Return MyBase.GetDouble(MyBase.GetField(fields.ValorICMS_ilprf, "ValorICMS_ilprf"))
           End Get
           Set(ByVal Value As Double)
               MyBase.SetDouble(MyBase.GetField(fields.ValorICMS_ilprf, "ValorICMS_ilprf"), value)
           End Set
       End Property

       Public Overridable Property PorcDifICMS_ilprf() As Double
           Get
               Return MyBase.GetDouble(MyBase.GetField(fields.PorcDifICMS_ilprf, "PorcDifICMS_ilprf"))
           End Get
           Set(ByVal Value As Double)
               MyBase.SetDouble(MyBase.GetField(fields.PorcDifICMS_ilprf, "PorcDifICMS_ilprf"), value)
           End Set
       End Property

       ''' <summary>
       ''' ValorDifICMS_ilprf is the last column in every list. CreateParameters appends it last, so
       ''' it fills the last INSERT placeholder.
       ''' </summary>
       Public Overridable Property ValorDifICMS_ilprf() As Double
           Get
               Return MyBase.GetDouble(MyBase.GetField(fields.ValorDifICMS_ilprf, "ValorDifICMS_ilprf"))
           End Get
           Set(ByVal Value As Double)
               MyBase.SetDouble(MyBase.GetField(fields.ValorDifICMS_ilprf, "ValorDifICMS_ilprf"), value)
           End Set
       End Property


       ''' <summary>
       ''' Each s_ property maps the empty string to a database null in both directions. The getter
       ''' returns String.Empty for a null column, and the setter turns String.Empty into
       ''' SetColumnNull. For numeric and date columns this means "" stores a null, not 0.
       ''' </summary>
       Public Overridable Property s_NumLista_ilpr() As String
           Get
               ' IsColumnNull and GetField each receive the column name as a separate literal. A
               ' renamed column needs both strings changed, or the null check and the read will
               ' look at different columns.
               If Me.IsColumnNull("NumLista_ilpr") Then
                   Return String.Empty
               Else
                   Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumLista_ilpr, "NumLista_ilpr"))
               End If
           End Get
           Set(ByVal Value As String)
               ' A Nothing value also takes this branch, because the Visual Basic = operator
               ' treats a Nothing string as equal to an empty one. A space, " ", is not equal and
               ' goes on to SetIntegerAsString.
               If String.Empty = value Then
                   Me.SetColumnNull("NumLista_ilpr")
               Else
                   ' Non-empty text is converted by SetIntegerAsString and then stored through
                   ' the typed setter.
                   Me.NumLista_ilpr = MyBase.SetIntegerAsString(value)
               End If

           End Set
       End Property

       Public Overridable Property s_CodIns_ilpr() As String
           Get
               If Me.IsColumnNull("CodIns_ilpr") Then
                   Return String.Empty
               Else
                   ' The text comes from GetStringAsString. Only a null column is turned into
                   ' String.Empty before that helper is reached.
                   Return MyBase.GetStringAsString(MyBase.GetField(fields.CodIns_ilpr, "CodIns_ilpr"))
               End If
           End Get
           Set(ByVal Value As String)
               ' For string columns the same mapping means an empty string cannot be stored
               ' through s_CodIns_ilpr; it is saved as a null instead.
               If String.Empty = value Then
                   Me.SetColumnNull("CodIns_ilpr")
               Else
                   ' SetStringAsString turns the text into the value handed to the typed
                   ' CodIns_ilpr setter, so this path ends in the same SetString call as a direct
                   ' assignment.
                   Me.CodIns_ilpr = MyBase.SetStringAsString(value)
               End If

           End Set
       End Property

       Public Overridable Property s_Preco_ilpr() As String
           Get
               If Me.IsColumnNull("Preco_ilpr") Then
                   Return String.Empty
               Else
                   ' The getter never parses anything. It returns the text that GetDoubleAsString
                   ' makes from the stored Double.
                   Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Preco_ilpr, "Preco_ilpr"))
               End If
           End Get
           Set(ByVal Value As String)
               ' The test is an exact comparison, so text such as "0" or " " is not treated as
               ' null and goes to SetDoubleAsString. Only "" and Nothing store a null.
               If String.Empty = value Then
                   Me.SetColumnNull("Preco_ilpr")
               Else
                   Me.Preco_ilpr = MyBase.SetDoubleAsString(value)
               End If

           End Set
       End Property

       Public Overridable Property s_PrecoManual_ilpr() As String
           Get
               If Me.IsColumnNull("PrecoManual_ilpr") Then
                   Return String.Empty
               Else
                   Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PrecoManual_ilpr, "PrecoManual_ilpr"))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = value Then
                   Me.SetColumnNull("PrecoManual_ilpr")
               Else
                   Me.PrecoManual_ilpr = MyBase.SetDoubleAsString(value)
               End If

           End Set
       End Property

       Public Overridable Property s_Unidade_ilpr() As String
           Get
               If Me.IsColumnNull("Unidade_ilpr") Then
                   Return String.Empty
               Else
                   Return MyBase.GetStringAsString(MyBase.GetField(fields.Unidade_ilpr, "Unidade_ilpr"))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = value Then
                   Me.SetColumnNull("Unidade_ilpr")
               Else
                   ' ValidaDadosNotNull checks only Info objects, so this setter is not bound by
                   ' it and stores a null for an empty string, even though an Info must carry
                   ' Unidade_ilpr.
                   Me.Unidade_ilpr = MyBase.SetStringAsString(value)
               End If

           End Set
       End Property

       Public Overridable Property s_FornecOrigem_ilpr() As String
           Get
               If Me.IsColumnNull("FornecOrigem_ilpr") Then
                   Return String.Empty
               Else
                   Return MyBase.GetIntegerAsString(MyBase.GetField(fields.FornecOrigem_ilpr, "FornecOrigem_ilpr"))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = value Then
                   Me.SetColumnNull("FornecOrigem_ilpr")
               Else
                   ' SetIntegerAsString converts the text for the typed FornecOrigem_ilpr setter.
                   ' What happens to text that is not a number is decided by that helper.
                   Me.FornecOrigem_ilpr = MyBase.SetIntegerAsString(value)
               End If

           End Set
       End Property

       Public Overridable Property s_OrigemPreco_ilpr() As String
           Get
               If Me.IsColumnNull("OrigemPreco_ilpr") Then
                   Return String.Empty
               Else
                   Return MyBase.GetByteAsString(MyBase.GetField(fields.OrigemPreco_ilpr, "OrigemPreco_ilpr"))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = value Then
                   Me.SetColumnNull("OrigemPreco_ilpr")
               Else
                   ' SetByteAsString's result is assigned to the Byte property, so only values 0
                   ' to 255 can reach the row through this path.
                   Me.OrigemPreco_ilpr = MyBase.SetByteAsString(value)
               End If

           End Set
       End Property

       Public Overridable Property s_DataCot_ilpr() As String
           Get
               If Me.IsColumnNull("DataCot_ilpr") Then
                   Return String.Empty
               Else
                   ' Dates come back as text from GetDateTimeAsString, so the format of the
                   ' returned string is decided there and not in this property.
                   Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCot_ilpr, "DataCot_ilpr"))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = value Then
                   Me.SetColumnNull("DataCot_ilpr")
               Else
                   ' SetDateTimeAsString turns the text into a DateTime, which is then stored
                   ' through the typed DataCot_ilpr setter, the same write path as a direct date
                   ' assignment.
                   Me.DataCot_ilpr = MyBase.SetDateTimeAsString(value)
               End If

           End Set
       End Property

       Public Overridable Property s_UsrAlt_ilpr() As String
           Get
               If Me.IsColumnNull("UsrAlt_ilpr") Then
                   Return String.Empty
               Else
                   Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_ilpr, "UsrAlt_ilpr"))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = value Then
                   Me.SetColumnNull("UsrAlt_ilpr")
               Else
                   Me.UsrAlt_ilpr = MyBase.SetStringAsString(value)
               End If

           End Set
       End Property

       Public Overridable Property s_DataManual_ilpr() As String
           Get
               If Me.IsColumnNull("DataManual_ilpr") Then
                   Return String.Empty
               Else
                   Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataManual_ilpr, "DataManual_ilpr"))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = value Then
                   Me.SetColumnNull("DataManual_ilpr")
               Else
                   Me.DataManual_ilpr = MyBase.SetDateTimeAsString(value)
               End If

           End Set
       End Property

       Public Overridable Property s_Qtde_ilpr() As String
           Get
               If Me.IsColumnNull("Qtde_ilpr") Then
                   Return String.Empty
               Else
                   Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Qtde_ilpr, "Qtde_ilpr"))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = value Then
                   Me.SetColumnNull("Qtde_ilpr")
               Else
                   Me.Qtde_ilpr = MyBase.SetDoubleAsString(value)
               End If

           End Set
       End Property

       Public Overridable Property s_Observacao_ilpr() As String
           Get
               If Me.IsColumnNull("Observacao_ilpr") Then
                   Return String.Empty
               Else
                   Return MyBase.GetStringAsString(MyBase.GetField(fields.Observacao_ilpr, "Observacao_ilpr"))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = value Then
                   Me.SetColumnNull("Observacao_ilpr")
               Else
                   ' AddNew(Info) assigns Observacao_ilpr through the typed property rather than
                   ' this one, so an empty string on an Info is not turned into a null by this
                   ' class.
                   Me.Observacao_ilpr = MyBase.SetStringAsString(value)
               End If

           End Set
       End Property

       Public Overridable Property s_PorcIPI_ilprf() As String
           Get
               If Me.IsColumnNull("PorcIPI_ilprf") Then
                   Return String.Empty
               Else
                   Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcIPI_ilprf, "PorcIPI_ilprf"))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = value Then
                   Me.SetColumnNull("PorcIPI_ilprf")
               Else
                   Me.PorcIPI_ilprf = MyBase.SetDoubleAsString(value)
               End If

           End Set
       End Property

       Public Overridable Property s_ValorIPI_ilprf() As String
           Get
               If Me.IsColumnNull("ValorIPI_ilprf") Then
                   Return String.Empty
               Else
                   Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorIPI_ilprf, "ValorIPI_ilprf"))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = value Then
                   Me.SetColumnNull("ValorIPI_ilprf")
               Else
                   Me.ValorIPI_ilprf = MyBase.SetDoubleAsString(value)
               End If

           End Set
       End Property

       Public Overridable Property s_PorcICMS_ilprf() As String
           Get
               If Me.IsColumnNull("PorcICMS_ilprf") Then
                   Return String.Empty
               Else
                   Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcICMS_ilprf, "PorcICMS_ilprf"))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = value Then
                   Me.SetColumnNull("PorcICMS_ilprf")
               Else
                   Me.PorcICMS_ilprf = MyBase.SetDoubleAsString(value)
               End If

           End Set
       End Property

       Public Overridable Property s_ValorICMS_ilprf() As String
           Get
               If Me.IsColumnNull("ValorICMS_ilprf") Then
                   Return String.Empty
               Else
                   Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorICMS_ilprf, "ValorICMS_ilprf"))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = value Then
                   Me.SetColumnNull("ValorICMS_ilprf")
               Else
                   Me.ValorICMS_ilprf = MyBase.SetDoubleAsString(value)
               End If

           End Set
       End Property

       Public Overridable Property s_PorcDifICMS_ilprf() As String
           Get
               If Me.IsColumnNull("PorcDifICMS_ilprf") Then
                   Return String.Empty
               Else
                   Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcDifICMS_ilprf, "PorcDifICMS_ilprf"))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = value Then
                   Me.SetColumnNull("PorcDifICMS_ilprf")
               Else
                   Me.PorcDifICMS_ilprf = MyBase.SetDoubleAsString(value)
               End If

           End Set
       End Property

       Public Overridable Property s_ValorDifICMS_ilprf() As String
           Get
               If Me.IsColumnNull("ValorDifICMS_ilprf") Then
                   Return String.Empty
               Else
                   Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorDifICMS_ilprf, "ValorDifICMS_ilprf"))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = value Then
                   Me.SetColumnNull("ValorDifICMS_ilprf")
               Else
                   Me.ValorDifICMS_ilprf = MyBase.SetDoubleAsString(value)
               End If

           End Set
       End Property


       ''' <summary>
       ''' Stays Nothing until Where is first read and is never replaced afterwards, so every use of
       ''' Where on this entity shares one set of cached conditions.
       ''' </summary>
       Private _whereClause as WhereClause = Nothing 
       ''' <summary>
       ''' There is one WhereClause per entity, created on first use. Conditions added through it
       ''' stay on Query until WhereClauseReset runs.
       ''' </summary>
       Public ReadOnly Property Where() As WhereClause
           Get
               If _whereClause Is Nothing Then
                   ' The clause gets Me, and its tear-off reaches this entity's Query and
                   ' QuerySource through that reference.
                   _whereClause = New WhereClause(Me)
               End If
       
               Return _whereClause
           End Get
       End Property

       ''' <summary>
       ''' Stays Nothing until Aggregate is first read. The cached aggregate parameters live in that
       ''' one AggregateClause.
       ''' </summary>
       Private _aggregateClause as AggregateClause = Nothing 
       ''' <summary>
       ''' There is one AggregateClause per entity, created on first use. Its parameters stay on
       ''' Query until AggregateClauseReset runs.
       ''' </summary>
       Public ReadOnly Property Aggregate() As AggregateClause
           Get
               If _aggregateClause Is Nothing Then
                   ' Like the where clause, the aggregate clause gets Me so that its tear-off can
                   ' add parameters to this entity's Query.
                   _aggregateClause = New AggregateClause(Me)
               End If
       
               Return _aggregateClause
           End Get
       End Property
		
	
	''' <summary>
	''' Builds the INSERT from the command's own parameter collection, so the SQL column list and
	''' the parameter order come from one source and cannot drift apart.
	''' </summary>
	Protected Overrides Function GetInsertCommand() as UAUADODB.Command


		' A new command is built on each call. Its parameters come fresh from the Parameters
		' class.
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass() 
		' Column names and placeholders are appended in the same pass of the loop, so the two
		' lists always have the same number of entries.
		Dim bdlFields As System.Text.StringBuilder  = New System.Text.StringBuilder()
		Dim bdlValues As System.Text.StringBuilder = New System.Text.StringBuilder()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' CreateParameters has to run before the loop, because the loop reads the column names
		' from cmd.Parameters. With the order reversed, both builders would stay empty.
		CreateParameters(cmd)
		' Each column name comes from a parameter name with '@' removed, so "@Qtde_ilpr"
		' becomes "[Qtde_ilpr],". Every column gets a positional "?", which makes the value
		' order exactly the CreateParameters order.
		For Each itmparam As Parameter In cmd.Parameters
			bdlFields.Append("[")
			' Replace removes every '@' in the name, not only a leading one. The names in
			' Parameters have only the leading '@', so what remains is the plain column name.
			bdlFields.Append(itmparam.Name.Replace("@",""))
			bdlFields.Append("],")
			bdlValues.Append("?,")
		next
		
		' ToString(0, Length - 1) drops the trailing comma from both lists. This relies on
		' CreateParameters appending at least one parameter, since an empty builder would give
		' a length of -1. With the 18 parameters here the text is INSERT INTO
		' [ItensListaPrecoReferencia] ([NumLista_ilpr],[CodIns_ilpr],...,[ValorDifICMS_ilprf])
		' VALUES (?,?,...,?), with 18 placeholders.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ",Me.QuerySource, bdlFields.ToString(0, bdlFields.Length - 1) , bdlValues.ToString(0, bdlValues.Length - 1))
		
		' No values are assigned to the parameters in this method; the command carries only their
		' definitions.
		Return cmd

	End Function
	
	''' <summary>
	''' Uses the same 18 parameters as the insert, in CreateParameters order. The statement text
	''' comes from GetSQLUpdate, built over that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command


		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass() 
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' CreateParameters runs before GetSQLUpdate because the update text is built from
		' cmd.Parameters. Swapping the two lines would pass GetSQLUpdate an empty collection.
		CreateParameters(cmd)
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd
	
	
	End Function	
	
	''' <summary>
	''' Deletes by the composite key only. The parameters go in CodIns_ilpr first, then
	''' NumLista_ilpr, matching GetPrimaryKeyFields. The text from CriaDeclaracaoParametros is
	''' placed in front of the DELETE statement.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim bdlWhere1 As System.Text.StringBuilder =  New System.Text.StringBuilder()

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass() 
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		cmd.Parameters.Append(_ItensListaPrecoReferencia.Parameters.CodIns_ilpr)
		cmd.Parameters.Append(_ItensListaPrecoReferencia.Parameters.NumLista_ilpr)
		' The declaration text is assigned first, and the next line appends the DELETE to it with
		' &=. Swapping the two lines would drop the declarations.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		' GetWherePrimaryKey is the same call LoadByPrimaryKey uses for its condition, so deleting
		' and loading select rows by the same key text.
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		
		Return cmd
	End Function

	''' <summary>
	''' Appends one parameter per column in a fixed order. The INSERT column list and its '?'
	''' placeholders follow this order, and GetSQLUpdate receives the same collection. A new
	''' column needs an entry here or it is neither inserted nor updated.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

			
				' NumLista_ilpr comes first here, while GetPrimaryKeyFields and the key-only
				' commands put CodIns_ilpr first. The two orders serve different commands and do
				' not have to match.
				cmd.Parameters.Append(_ItensListaPrecoReferencia.Parameters.NumLista_ilpr)
				cmd.Parameters.Append(_ItensListaPrecoReferencia.Parameters.CodIns_ilpr)
				cmd.Parameters.Append(_ItensListaPrecoReferencia.Parameters.Preco_ilpr)
				cmd.Parameters.Append(_ItensListaPrecoReferencia.Parameters.PrecoManual_ilpr)
				cmd.Parameters.Append(_ItensListaPrecoReferencia.Parameters.Unidade_ilpr)
				cmd.Parameters.Append(_ItensListaPrecoReferencia.Parameters.FornecOrigem_ilpr)
				cmd.Parameters.Append(_ItensListaPrecoReferencia.Parameters.OrigemPreco_ilpr)
				cmd.Parameters.Append(_ItensListaPrecoReferencia.Parameters.DataCot_ilpr)
				cmd.Parameters.Append(_ItensListaPrecoReferencia.Parameters.UsrAlt_ilpr)
				cmd.Parameters.Append(_ItensListaPrecoReferencia.Parameters.DataManual_ilpr)
				cmd.Parameters.Append(_ItensListaPrecoReferencia.Parameters.Qtde_ilpr)
				cmd.Parameters.Append(_ItensListaPrecoReferencia.Parameters.Observacao_ilpr)
				cmd.Parameters.Append(_ItensListaPrecoReferencia.Parameters.PorcIPI_ilprf)
				cmd.Parameters.Append(_ItensListaPrecoReferencia.Parameters.ValorIPI_ilprf)
				cmd.Parameters.Append(_ItensListaPrecoReferencia.Parameters.PorcICMS_ilprf)
				cmd.Parameters.Append(_ItensListaPrecoReferencia.Parameters.ValorICMS_ilprf)
				cmd.Parameters.Append(_ItensListaPrecoReferencia.Parameters.PorcDifICMS_ilprf)
				cmd.Parameters.Append(_ItensListaPrecoReferencia.Parameters.ValorDifICMS_ilprf)


	End Sub

	''' <summary>
	''' The key is composite, with CodIns_ilpr first. LoadByPrimaryKey and GetDeleteCommand
	''' append their parameters in this same order.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' The strings are bare column names, without brackets or '@', equal to the matching
		' ColumnNames constants.
		Return New String() {"CodIns_ilpr", "NumLista_ilpr"}
	End Function

	''' <summary>
	''' Moves to a zero-based row by rewinding and stepping forward, so each call costs Index
	''' moves. Out-of-range values are clamped. Index &lt;= 0 lands on the first row. Index
	''' &gt;= RowCount steps RowCount - 1 times and ends on the last row. With RowCount 5,
	''' Item(3) makes 3 moves and lands on the fourth row, while Item(9) makes 4 moves and ends
	''' on the fifth.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer

		' On an empty recordset every index reaches this branch (0 >= 0): it rewinds and makes
		' no moves.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			' For i = 0 To RowCount - 2 runs RowCount - 1 times. With RowCount 1 it runs zero
			' times and stays on the only row. With RowCount 0 the bound is -2 and the body never
			' runs.
			For i = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
			Exit Sub
		End If

		' A negative index is treated like 0.
		If Index <= 0 Then
			MyBase.Rewind()
			Exit Sub
		End If

		MyBase.Rewind()
		' Index is at least 1 and below RowCount here, so the loop runs Index times: Index 1 makes
		' one move and lands on the second row.
		For i = 0 To Index - 1
			MyBase.MoveNext()
		Next
	End Sub

	''' <summary>
	''' Holds one parameter definition per column. Nothing is cached in this class: each
	''' property access calls CriaADODBAParameter again.
	''' </summary>
	<ComVisible(false)> Public Class Parameters 
	
           
		
			Public Shared ReadOnly Property NumLista_ilpr() as UAUADODB.Parameter 
                   Get
                       ' The name carries '@'. GetInsertCommand and AddJoinCondition strip it to
                       ' get the column name, so the part after '@' must be the exact column
                       ' name.
                       Return UAUADODBUtil.CriaADODBAParameter("@NumLista_ilpr", SqlDbType.Int, 0 )
                   End Get
               End Property

			Public Shared ReadOnly Property CodIns_ilpr() as UAUADODB.Parameter 
                   Get
                       ' The length given with VarChar differs per column: 10 here, 5 for
                       ' Unidade_ilpr, 8 for UsrAlt_ilpr and 500 for Observacao_ilpr. Each one
                       ' must stay in step with the table definition.
                       Return UAUADODBUtil.CriaADODBAParameter("@CodIns_ilpr", SqlDbType.VarChar, 10 )
                   End Get
               End Property

			''' <summary>
			''' Like the other Double columns, this entry passes an ADO DataTypeEnum value. The Int,
			''' VarChar, TinyInt and DateTime entries pass SqlDbType values instead.
			''' </summary>
			Public Shared ReadOnly Property Preco_ilpr() as UAUADODB.Parameter 
                   Get
                       Return UAUADODBUtil.CriaADODBAParameter("@Preco_ilpr", UAUADODB.DataTypeEnum.adDouble, 18, 6 )
                   End Get
               End Property

			Public Shared ReadOnly Property PrecoManual_ilpr() as UAUADODB.Parameter 
                   Get
                       Return UAUADODBUtil.CriaADODBAParameter("@PrecoManual_ilpr", UAUADODB.DataTypeEnum.adDouble, 18, 6 )
                   End Get
               End Property

			Public Shared ReadOnly Property Unidade_ilpr() as UAUADODB.Parameter 
                   Get
                       Return UAUADODBUtil.CriaADODBAParameter("@Unidade_ilpr", SqlDbType.VarChar, 5 )
                   End Get
               End Property

			''' <summary>
			''' The same Int definition as NumLista_ilpr, with only the name different.
			''' </summary>
			Public Shared ReadOnly Property FornecOrigem_ilpr() as UAUADODB.Parameter 
                   Get
                       Return UAUADODBUtil.CriaADODBAParameter("@FornecOrigem_ilpr", SqlDbType.Int, 0 )
                   End Get
               End Property

			Public Shared ReadOnly Property OrigemPreco_ilpr() as UAUADODB.Parameter 
                   Get
                       ' TinyInt matches the Byte type of the OrigemPreco_ilpr property.
                       Return UAUADODBUtil.CriaADODBAParameter("@OrigemPreco_ilpr", SqlDbType.TinyInt, 0 )
                   End Get
               End Property

			Public Shared ReadOnly Property DataCot_ilpr() as UAUADODB.Parameter 
                   Get
                       ' DataCot_ilpr and DataManual_ilpr share this DateTime definition. The 0
                       ' passed as size is the same value the Int and TinyInt entries pass.
                       Return UAUADODBUtil.CriaADODBAParameter("@DataCot_ilpr", SqlDbType.DateTime, 0 )
                   End Get
               End Property

			Public Shared ReadOnly Property UsrAlt_ilpr() as UAUADODB.Parameter 
                   Get
                       Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_ilpr", SqlDbType.VarChar, 8 )
                   End Get
               End Property

			Public Shared ReadOnly Property DataManual_ilpr() as UAUADODB.Parameter 
                   Get
                       Return UAUADODBUtil.CriaADODBAParameter("@DataManual_ilpr", SqlDbType.DateTime, 0 )
                   End Get
               End Property

			Public Shared ReadOnly Property Qtde_ilpr() as UAUADODB.Parameter 
                   Get
                       Return UAUADODBUtil.CriaADODBAParameter("@Qtde_ilpr", UAUADODB.DataTypeEnum.adDouble, 18, 6 )
                   End Get
               End Property

			Public Shared ReadOnly Property Observacao_ilpr() as UAUADODB.Parameter 
                   Get
                       Return UAUADODBUtil.CriaADODBAParameter("@Observacao_ilpr", SqlDbType.VarChar, 500 )
                   End Get
               End Property

			Public Shared ReadOnly Property PorcIPI_ilprf() as UAUADODB.Parameter 
                   Get
                       ' The Porc entries pass 8 and 6 where the Valor entries pass 18 and 6. A
                       ' new line copied from one kind must have its first number set for its own
                       ' column.
                       Return UAUADODBUtil.CriaADODBAParameter("@PorcIPI_ilprf", UAUADODB.DataTypeEnum.adDouble, 8, 6 )
                   End Get
               End Property

			Public Shared ReadOnly Property ValorIPI_ilprf() as UAUADODB.Parameter 
                   Get
                       Return UAUADODBUtil.CriaADODBAParameter("@ValorIPI_ilprf", UAUADODB.DataTypeEnum.adDouble, 18, 6 )
                   End Get
               End Property

			Public Shared ReadOnly Property PorcICMS_ilprf() as UAUADODB.Parameter 
                   Get
                       Return UAUADODBUtil.CriaADODBAParameter("@PorcICMS_ilprf", UAUADODB.DataTypeEnum.adDouble, 8, 6 )
                   End Get
               End Property

			Public Shared ReadOnly Property ValorICMS_ilprf() as UAUADODB.Parameter 
                   Get
                       Return UAUADODBUtil.CriaADODBAParameter("@ValorICMS_ilprf", UAUADODB.DataTypeEnum.adDouble, 18, 6 )
                   End Get
               End Property

			Public Shared ReadOnly Property PorcDifICMS_ilprf() as UAUADODB.Parameter 
                   Get
                       Return UAUADODBUtil.CriaADODBAParameter("@PorcDifICMS_ilprf", UAUADODB.DataTypeEnum.adDouble, 8, 6 )
                   End Get
               End Property

			Public Shared ReadOnly Property ValorDifICMS_ilprf() as UAUADODB.Parameter 
                   Get
                       ' The last parameter definition. GetInsertCommand, GetUpdateCommand and the
                       ' tear-offs get their ValorDifICMS_ilprf parameter from here.
                       Return UAUADODBUtil.CriaADODBAParameter("@ValorDifICMS_ilprf", UAUADODB.DataTypeEnum.adDouble, 18, 6 )
                   End Get
               End Property

	End Class
	
	''' <summary>
	''' ColumnNames is hidden from COM and its members are constants. This class re-exposes the
	''' same names as read-only properties so COM callers can read them.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> Public Class ItensListaPrecoReferenciaColumnNames

			''' <summary>
			''' Each property returns the matching ColumnNames constant, so renaming a column in
			''' ColumnNames also changes what COM callers read here. The ComClass attribute has
			''' Visual Basic generate the COM interfaces that expose these properties.
			''' </summary>
			Public ReadOnly Property  NumLista_ilpr() As String
	 			Get
					Return ColumnNames.NumLista_ilpr
				End Get
			End Property	
			Public ReadOnly Property  CodIns_ilpr() As String
	 			Get
					Return ColumnNames.CodIns_ilpr
				End Get
			End Property	
			Public ReadOnly Property  Preco_ilpr() As String
	 			Get
					Return ColumnNames.Preco_ilpr
				End Get
			End Property	
			Public ReadOnly Property  PrecoManual_ilpr() As String
	 			Get
					Return ColumnNames.PrecoManual_ilpr
				End Get
			End Property	
			Public ReadOnly Property  Unidade_ilpr() As String
	 			Get
					Return ColumnNames.Unidade_ilpr
				End Get
			End Property	
			Public ReadOnly Property  FornecOrigem_ilpr() As String
	 			Get
					Return ColumnNames.FornecOrigem_ilpr
				End Get
			End Property	
			Public ReadOnly Property  OrigemPreco_ilpr() As String
	 			Get
					Return ColumnNames.OrigemPreco_ilpr
				End Get
			End Property	
			Public ReadOnly Property  DataCot_ilpr() As String
	 			Get
					Return ColumnNames.DataCot_ilpr
				End Get
			End Property	
			Public ReadOnly Property  UsrAlt_ilpr() As String
	 			Get
					Return ColumnNames.UsrAlt_ilpr
				End Get
			End Property	
			Public ReadOnly Property  DataManual_ilpr() As String
	 			Get
					Return ColumnNames.DataManual_ilpr
				End Get
			End Property	
			Public ReadOnly Property  Qtde_ilpr() As String
	 			Get
					Return ColumnNames.Qtde_ilpr
				End Get
			End Property	
			Public ReadOnly Property  Observacao_ilpr() As String
	 			Get
					Return ColumnNames.Observacao_ilpr
				End Get
			End Property	
			Public ReadOnly Property  PorcIPI_ilprf() As String
	 			Get
					Return ColumnNames.PorcIPI_ilprf
				End Get
			End Property	
			Public ReadOnly Property  ValorIPI_ilprf() As String
	 			Get
					Return ColumnNames.ValorIPI_ilprf
				End Get
			End Property	
			Public ReadOnly Property  PorcICMS_ilprf() As String
	 			Get
					Return ColumnNames.PorcICMS_ilprf
				End Get
			End Property	
			Public ReadOnly Property  ValorICMS_ilprf() As String
	 			Get
					Return ColumnNames.ValorICMS_ilprf
				End Get
			End Property	
			Public ReadOnly Property  PorcDifICMS_ilprf() As String
	 			Get
					Return ColumnNames.PorcDifICMS_ilprf
				End Get
			End Property	
			Public ReadOnly Property  ValorDifICMS_ilprf() As String
	 			Get
					Return ColumnNames.ValorDifICMS_ilprf
				End Get
			End Property	

	End Class
	
	''' <summary>
	''' Const values are compiled into the code that reads them. Another assembly that uses these
	''' constants keeps the old text until it is rebuilt after a change.
	''' </summary>
	<ComVisible(False)> Public Class ColumnNames 
		''' <summary>
		''' Each constant's value is its own name. That is also the text passed to GetField and
		''' IsColumnNull and looked up by the join tear-off's ContainsKey.
		''' </summary>
		Public const NumLista_ilpr as String = "NumLista_ilpr"
		Public const CodIns_ilpr as String = "CodIns_ilpr"
		Public const Preco_ilpr as String = "Preco_ilpr"
		Public const PrecoManual_ilpr as String = "PrecoManual_ilpr"
		Public const Unidade_ilpr as String = "Unidade_ilpr"
		Public const FornecOrigem_ilpr as String = "FornecOrigem_ilpr"
		Public const OrigemPreco_ilpr as String = "OrigemPreco_ilpr"
		Public const DataCot_ilpr as String = "DataCot_ilpr"
		Public const UsrAlt_ilpr as String = "UsrAlt_ilpr"
		Public const DataManual_ilpr as String = "DataManual_ilpr"
		Public const Qtde_ilpr as String = "Qtde_ilpr"
		Public const Observacao_ilpr as String = "Observacao_ilpr"
		Public const PorcIPI_ilprf as String = "PorcIPI_ilprf"
		Public const ValorIPI_ilprf as String = "ValorIPI_ilprf"
		Public const PorcICMS_ilprf as String = "PorcICMS_ilprf"
		Public const ValorICMS_ilprf as String = "ValorICMS_ilprf"
		Public const PorcDifICMS_ilprf as String = "PorcDifICMS_ilprf"
		Public const ValorDifICMS_ilprf as String = "ValorDifICMS_ilprf"

	End Class
	
	''' <summary>
	''' Builds equality filters for the entity's Query. The column properties cache one
	''' parameter each, and TearOff adds a fresh one on every access.
	''' </summary>
	<ComVisible(False)> Public Class WhereClause

		''' <summary>
		''' The entity is kept as a BusinessEntity so the nested tear-off can reach its Query and
		''' QuerySource. WhereClauseReset uses the same reference.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
			
		''' <summary>
		''' TearOff itself is created once per WhereClause. Only reading its column properties
		''' creates and registers new conditions.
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
		''' Nothing until TearOff is first read.
		''' </summary>
		Private _tearOff As TearOffWhereParameter

	''' <summary>
	''' Creates and registers a new WhereParameter each time one of its properties is read.
	''' </summary>
	<ComVisible(False)> Public Class TearOffWhereParameter

		''' <summary>
		''' Each tear-off property reaches the entity through this back reference to the clause.
		''' </summary>
		Public Sub New (ByVal clause As WhereClause)
			Me._clause = clause
		End Sub
	

		''' <summary>
		''' Every access creates a WhereParameter with Operand.Equal and registers it on Query
		''' under the entity's QuerySource. Reading the property twice, even from a debugger
		''' watch, adds two conditions.
		''' </summary>
		Public ReadOnly Property NumLista_ilpr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumLista_ilpr, Parameters.NumLista_ilpr, WhereParameter.Operand.Equal)
				' Registration happens before the Return, so the condition is part of Query even
				' when the caller discards the returned WhereParameter.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		Public ReadOnly Property CodIns_ilpr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CodIns_ilpr, Parameters.CodIns_ilpr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		Public ReadOnly Property Preco_ilpr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Preco_ilpr, Parameters.Preco_ilpr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		Public ReadOnly Property PrecoManual_ilpr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.PrecoManual_ilpr, Parameters.PrecoManual_ilpr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		Public ReadOnly Property Unidade_ilpr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Unidade_ilpr, Parameters.Unidade_ilpr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		Public ReadOnly Property FornecOrigem_ilpr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.FornecOrigem_ilpr, Parameters.FornecOrigem_ilpr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		Public ReadOnly Property OrigemPreco_ilpr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.OrigemPreco_ilpr, Parameters.OrigemPreco_ilpr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		Public ReadOnly Property DataCot_ilpr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCot_ilpr, Parameters.DataCot_ilpr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		Public ReadOnly Property UsrAlt_ilpr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_ilpr, Parameters.UsrAlt_ilpr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		Public ReadOnly Property DataManual_ilpr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DataManual_ilpr, Parameters.DataManual_ilpr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		Public ReadOnly Property Qtde_ilpr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Qtde_ilpr, Parameters.Qtde_ilpr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		Public ReadOnly Property Observacao_ilpr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Observacao_ilpr, Parameters.Observacao_ilpr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		Public ReadOnly Property PorcIPI_ilprf() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcIPI_ilprf, Parameters.PorcIPI_ilprf, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		Public ReadOnly Property ValorIPI_ilprf() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorIPI_ilprf, Parameters.ValorIPI_ilprf, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		Public ReadOnly Property PorcICMS_ilprf() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcICMS_ilprf, Parameters.PorcICMS_ilprf, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		Public ReadOnly Property ValorICMS_ilprf() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorICMS_ilprf, Parameters.ValorICMS_ilprf, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		Public ReadOnly Property PorcDifICMS_ilprf() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcDifICMS_ilprf, Parameters.PorcDifICMS_ilprf, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		Public ReadOnly Property ValorDifICMS_ilprf() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorDifICMS_ilprf, Parameters.ValorDifICMS_ilprf, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		''' <summary>
		''' The clause passed to the constructor. Every property goes through _clause._entity to
		''' reach Query.
		''' </summary>
		Private _clause as WhereClause
	End Class
	
		''' <summary>
		''' Clearing the cached fields and flushing Query have to happen together. Flushing
		''' alone would leave the properties returning parameters that are no longer in the
		''' query. Clearing alone would leave the old conditions in place while new ones are
		''' added.
		''' </summary>
		Public Sub WhereClauseReset()

		' Each cache field goes back to Nothing, so the next read of a column property goes
		' through TearOff again and registers a new condition.
		_NumLista_ilpr_W = Nothing
		_CodIns_ilpr_W = Nothing
		_Preco_ilpr_W = Nothing
		_PrecoManual_ilpr_W = Nothing
		_Unidade_ilpr_W = Nothing
		_FornecOrigem_ilpr_W = Nothing
		_OrigemPreco_ilpr_W = Nothing
		_DataCot_ilpr_W = Nothing
		_UsrAlt_ilpr_W = Nothing
		_DataManual_ilpr_W = Nothing
		_Qtde_ilpr_W = Nothing
		_Observacao_ilpr_W = Nothing
		_PorcIPI_ilprf_W = Nothing
		_ValorIPI_ilprf_W = Nothing
		_PorcICMS_ilprf_W = Nothing
		_ValorICMS_ilprf_W = Nothing
		_PorcDifICMS_ilprf_W = Nothing
		_ValorDifICMS_ilprf_W = Nothing
			' Conditions added through TearOff directly were never held in the cache fields. This
			' flush is what clears them from Query.
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' One cache slot per column. It is Nothing until that column's property is first read, and
		''' again after WhereClauseReset.
		''' </summary>
		Private _NumLista_ilpr_W As WhereParameter = Nothing
		Private _CodIns_ilpr_W As WhereParameter = Nothing
		Private _Preco_ilpr_W As WhereParameter = Nothing
		Private _PrecoManual_ilpr_W As WhereParameter = Nothing
		Private _Unidade_ilpr_W As WhereParameter = Nothing
		Private _FornecOrigem_ilpr_W As WhereParameter = Nothing
		Private _OrigemPreco_ilpr_W As WhereParameter = Nothing
		Private _DataCot_ilpr_W As WhereParameter = Nothing
		Private _UsrAlt_ilpr_W As WhereParameter = Nothing
		Private _DataManual_ilpr_W As WhereParameter = Nothing
		Private _Qtde_ilpr_W As WhereParameter = Nothing
		Private _Observacao_ilpr_W As WhereParameter = Nothing
		Private _PorcIPI_ilprf_W As WhereParameter = Nothing
		Private _ValorIPI_ilprf_W As WhereParameter = Nothing
		Private _PorcICMS_ilprf_W As WhereParameter = Nothing
		Private _ValorICMS_ilprf_W As WhereParameter = Nothing
		Private _PorcDifICMS_ilprf_W As WhereParameter = Nothing
		Private _ValorDifICMS_ilprf_W As WhereParameter = Nothing

		''' <summary>
		''' The first access builds the parameter through TearOff, which also registers it on
		''' Query. Later accesses return the same object without registering it again. Two
		''' conditions on one column need TearOff called directly.
		''' </summary>
		Public ReadOnly Property NumLista_ilpr() As WhereParameter 
			Get
				If _NumLista_ilpr_W Is Nothing Then
					' Reading Where.NumLista_ilpr three times registers one condition, while
					' reading Where.TearOff.NumLista_ilpr three times registers three.
					_NumLista_ilpr_W = TearOff.NumLista_ilpr
				End If
				Return _NumLista_ilpr_W
			End Get
		End Property

		Public ReadOnly Property CodIns_ilpr() As WhereParameter 
			Get
				If _CodIns_ilpr_W Is Nothing Then
					_CodIns_ilpr_W = TearOff.CodIns_ilpr
				End If
				Return _CodIns_ilpr_W
			End Get
		End Property

		Public ReadOnly Property Preco_ilpr() As WhereParameter 
			Get
				If _Preco_ilpr_W Is Nothing Then
					_Preco_ilpr_W = TearOff.Preco_ilpr
				End If
				Return _Preco_ilpr_W
			End Get
		End Property

		Public ReadOnly Property PrecoManual_ilpr() As WhereParameter 
			Get
				If _PrecoManual_ilpr_W Is Nothing Then
					_PrecoManual_ilpr_W = TearOff.PrecoManual_ilpr
				End If
				Return _PrecoManual_ilpr_W
			End Get
		End Property

		Public ReadOnly Property Unidade_ilpr() As WhereParameter 
			Get
				If _Unidade_ilpr_W Is Nothing Then
					_Unidade_ilpr_W = TearOff.Unidade_ilpr
				End If
				Return _Unidade_ilpr_W
			End Get
		End Property

		Public ReadOnly Property FornecOrigem_ilpr() As WhereParameter 
			Get
				If _FornecOrigem_ilpr_W Is Nothing Then
					_FornecOrigem_ilpr_W = TearOff.FornecOrigem_ilpr
				End If
				Return _FornecOrigem_ilpr_W
			End Get
		End Property

		Public ReadOnly Property OrigemPreco_ilpr() As WhereParameter 
			Get
				If _OrigemPreco_ilpr_W Is Nothing Then
					_OrigemPreco_ilpr_W = TearOff.OrigemPreco_ilpr
				End If
				Return _OrigemPreco_ilpr_W
			End Get
		End Property

		Public ReadOnly Property DataCot_ilpr() As WhereParameter 
			Get
				If _DataCot_ilpr_W Is Nothing Then
					_DataCot_ilpr_W = TearOff.DataCot_ilpr
				End If
				Return _DataCot_ilpr_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_ilpr() As WhereParameter 
			Get
				If _UsrAlt_ilpr_W Is Nothing Then
					_UsrAlt_ilpr_W = TearOff.UsrAlt_ilpr
				End If
				Return _UsrAlt_ilpr_W
			End Get
		End Property

		Public ReadOnly Property DataManual_ilpr() As WhereParameter 
			Get
				If _DataManual_ilpr_W Is Nothing Then
					_DataManual_ilpr_W = TearOff.DataManual_ilpr
				End If
				Return _DataManual_ilpr_W
			End Get
		End Property

		Public ReadOnly Property Qtde_ilpr() As WhereParameter 
			Get
				If _Qtde_ilpr_W Is Nothing Then
					_Qtde_ilpr_W = TearOff.Qtde_ilpr
				End If
				Return _Qtde_ilpr_W
			End Get
		End Property

		Public ReadOnly Property Observacao_ilpr() As WhereParameter 
			Get
				If _Observacao_ilpr_W Is Nothing Then
					_Observacao_ilpr_W = TearOff.Observacao_ilpr
				End If
				Return _Observacao_ilpr_W
			End Get
		End Property

		Public ReadOnly Property PorcIPI_ilprf() As WhereParameter 
			Get
				If _PorcIPI_ilprf_W Is Nothing Then
					_PorcIPI_ilprf_W = TearOff.PorcIPI_ilprf
				End If
				Return _PorcIPI_ilprf_W
			End Get
		End Property

		Public ReadOnly Property ValorIPI_ilprf() As WhereParameter 
			Get
				If _ValorIPI_ilprf_W Is Nothing Then
					_ValorIPI_ilprf_W = TearOff.ValorIPI_ilprf
				End If
				Return _ValorIPI_ilprf_W
			End Get
		End Property

		Public ReadOnly Property PorcICMS_ilprf() As WhereParameter 
			Get
				If _PorcICMS_ilprf_W Is Nothing Then
					_PorcICMS_ilprf_W = TearOff.PorcICMS_ilprf
				End If
				Return _PorcICMS_ilprf_W
			End Get
		End Property

		Public ReadOnly Property ValorICMS_ilprf() As WhereParameter 
			Get
				If _ValorICMS_ilprf_W Is Nothing Then
					_ValorICMS_ilprf_W = TearOff.ValorICMS_ilprf
				End If
				Return _ValorICMS_ilprf_W
			End Get
		End Property

		Public ReadOnly Property PorcDifICMS_ilprf() As WhereParameter 
			Get
				If _PorcDifICMS_ilprf_W Is Nothing Then
					_PorcDifICMS_ilprf_W = TearOff.PorcDifICMS_ilprf
				End If
				Return _PorcDifICMS_ilprf_W
			End Get
		End Property

		Public ReadOnly Property ValorDifICMS_ilprf() As WhereParameter 
			Get
				If _ValorDifICMS_ilprf_W Is Nothing Then
					_ValorDifICMS_ilprf_W = TearOff.ValorDifICMS_ilprf
				End If
				Return _ValorDifICMS_ilprf_W
			End Get
		End Property

		''' <summary>
		''' The entity given to the constructor. TearOffWhereParameter reads it through its clause
		''' reference.
		''' </summary>
		Private _entity As BusinessEntity
	End Class

	''' <summary>
	''' Builds aggregate parameters for the entity's Query. It follows the same cache and
	''' tear-off pattern as WhereClause.
	''' </summary>
	<ComVisible(False)> Public Class AggregateClause

		''' <summary>
		''' Keeps the entity so the aggregate tear-off can add to its Query. AggregateClauseReset
		''' flushes through the same reference.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
			
		''' <summary>
		''' Created once per AggregateClause. Only its column properties add parameters.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffAggregateParameter

	''' <summary>
	''' Holds the AggregateClause so that each property can reach the entity's Query through
	''' _clause._entity.
	''' </summary>
	<ComVisible(False)> Public Class TearOffAggregateParameter

		Public Sub New (ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
	

		''' <summary>
		''' Every access registers a new AggregateParameter on Query. Unlike the where
		''' parameters, it is added without the QuerySource.
		''' </summary>
		Public ReadOnly Property NumLista_ilpr() As AggregateParameter
			Get
				' The aggregate pairs the column name with a new Parameter definition. Unlike the
				' where tear-off, it gives no operand.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumLista_ilpr, Parameters.NumLista_ilpr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodIns_ilpr() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodIns_ilpr, Parameters.CodIns_ilpr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Preco_ilpr() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Preco_ilpr, Parameters.Preco_ilpr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PrecoManual_ilpr() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PrecoManual_ilpr, Parameters.PrecoManual_ilpr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Unidade_ilpr() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Unidade_ilpr, Parameters.Unidade_ilpr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property FornecOrigem_ilpr() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.FornecOrigem_ilpr, Parameters.FornecOrigem_ilpr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property OrigemPreco_ilpr() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.OrigemPreco_ilpr, Parameters.OrigemPreco_ilpr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCot_ilpr() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCot_ilpr, Parameters.DataCot_ilpr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAlt_ilpr() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_ilpr, Parameters.UsrAlt_ilpr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataManual_ilpr() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataManual_ilpr, Parameters.DataManual_ilpr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Qtde_ilpr() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Qtde_ilpr, Parameters.Qtde_ilpr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Observacao_ilpr() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Observacao_ilpr, Parameters.Observacao_ilpr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcIPI_ilprf() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcIPI_ilprf, Parameters.PorcIPI_ilprf)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValorIPI_ilprf() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorIPI_ilprf, Parameters.ValorIPI_ilprf)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcICMS_ilprf() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcICMS_ilprf, Parameters.PorcICMS_ilprf)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValorICMS_ilprf() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorICMS_ilprf, Parameters.ValorICMS_ilprf)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcDifICMS_ilprf() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcDifICMS_ilprf, Parameters.PorcDifICMS_ilprf)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValorDifICMS_ilprf() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorDifICMS_ilprf, Parameters.ValorDifICMS_ilprf)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Private _clause as AggregateClause
	End Class
	
		''' <summary>
		''' Clears the cached parameters and flushes them from Query in one step, for the same
		''' reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		' These fields belong to AggregateClause and are separate from the same-named fields in
		' WhereClause, so resetting one clause leaves the other clause's cache as it was.
		_NumLista_ilpr_W = Nothing
		_CodIns_ilpr_W = Nothing
		_Preco_ilpr_W = Nothing
		_PrecoManual_ilpr_W = Nothing
		_Unidade_ilpr_W = Nothing
		_FornecOrigem_ilpr_W = Nothing
		_OrigemPreco_ilpr_W = Nothing
		_DataCot_ilpr_W = Nothing
		_UsrAlt_ilpr_W = Nothing
		_DataManual_ilpr_W = Nothing
		_Qtde_ilpr_W = Nothing
		_Observacao_ilpr_W = Nothing
		_PorcIPI_ilprf_W = Nothing
		_ValorIPI_ilprf_W = Nothing
		_PorcICMS_ilprf_W = Nothing
		_ValorICMS_ilprf_W = Nothing
		_PorcDifICMS_ilprf_W = Nothing
		_ValorDifICMS_ilprf_W = Nothing
			' Aggregates added straight through TearOff were never cached. This flush is what
			' removes them from Query.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' One aggregate cache slot per column. It is Nothing until first read, and again after
		''' AggregateClauseReset.
		''' </summary>
		Private _NumLista_ilpr_W As AggregateParameter = Nothing
		Private _CodIns_ilpr_W As AggregateParameter = Nothing
		Private _Preco_ilpr_W As AggregateParameter = Nothing
		Private _PrecoManual_ilpr_W As AggregateParameter = Nothing
		Private _Unidade_ilpr_W As AggregateParameter = Nothing
		Private _FornecOrigem_ilpr_W As AggregateParameter = Nothing
		Private _OrigemPreco_ilpr_W As AggregateParameter = Nothing
		Private _DataCot_ilpr_W As AggregateParameter = Nothing
		Private _UsrAlt_ilpr_W As AggregateParameter = Nothing
		Private _DataManual_ilpr_W As AggregateParameter = Nothing
		Private _Qtde_ilpr_W As AggregateParameter = Nothing
		Private _Observacao_ilpr_W As AggregateParameter = Nothing
		Private _PorcIPI_ilprf_W As AggregateParameter = Nothing
		Private _ValorIPI_ilprf_W As AggregateParameter = Nothing
		Private _PorcICMS_ilprf_W As AggregateParameter = Nothing
		Private _ValorICMS_ilprf_W As AggregateParameter = Nothing
		Private _PorcDifICMS_ilprf_W As AggregateParameter = Nothing
		Private _ValorDifICMS_ilprf_W As AggregateParameter = Nothing

		''' <summary>
		''' Cached after the first access, so reading it again does not add a second aggregate
		''' on the same column.
		''' </summary>
		Public ReadOnly Property NumLista_ilpr() As AggregateParameter 
			Get
				If _NumLista_ilpr_W Is Nothing Then
					_NumLista_ilpr_W = TearOff.NumLista_ilpr
				End If
				Return _NumLista_ilpr_W
			End Get
		End Property

		Public ReadOnly Property CodIns_ilpr() As AggregateParameter 
			Get
				If _CodIns_ilpr_W Is Nothing Then
					_CodIns_ilpr_W = TearOff.CodIns_ilpr
				End If
				Return _CodIns_ilpr_W
			End Get
		End Property

		Public ReadOnly Property Preco_ilpr() As AggregateParameter 
			Get
				If _Preco_ilpr_W Is Nothing Then
					_Preco_ilpr_W = TearOff.Preco_ilpr
				End If
				Return _Preco_ilpr_W
			End Get
		End Property

		Public ReadOnly Property PrecoManual_ilpr() As AggregateParameter 
			Get
				If _PrecoManual_ilpr_W Is Nothing Then
					_PrecoManual_ilpr_W = TearOff.PrecoManual_ilpr
				End If
				Return _PrecoManual_ilpr_W
			End Get
		End Property

		Public ReadOnly Property Unidade_ilpr() As AggregateParameter 
			Get
				If _Unidade_ilpr_W Is Nothing Then
					_Unidade_ilpr_W = TearOff.Unidade_ilpr
				End If
				Return _Unidade_ilpr_W
			End Get
		End Property

		Public ReadOnly Property FornecOrigem_ilpr() As AggregateParameter 
			Get
				If _FornecOrigem_ilpr_W Is Nothing Then
					_FornecOrigem_ilpr_W = TearOff.FornecOrigem_ilpr
				End If
				Return _FornecOrigem_ilpr_W
			End Get
		End Property

		Public ReadOnly Property OrigemPreco_ilpr() As AggregateParameter 
			Get
				If _OrigemPreco_ilpr_W Is Nothing Then
					_OrigemPreco_ilpr_W = TearOff.OrigemPreco_ilpr
				End If
				Return _OrigemPreco_ilpr_W
			End Get
		End Property

		Public ReadOnly Property DataCot_ilpr() As AggregateParameter 
			Get
				If _DataCot_ilpr_W Is Nothing Then
					_DataCot_ilpr_W = TearOff.DataCot_ilpr
				End If
				Return _DataCot_ilpr_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_ilpr() As AggregateParameter 
			Get
				If _UsrAlt_ilpr_W Is Nothing Then
					_UsrAlt_ilpr_W = TearOff.UsrAlt_ilpr
				End If
				Return _UsrAlt_ilpr_W
			End Get
		End Property

		Public ReadOnly Property DataManual_ilpr() As AggregateParameter 
			Get
				If _DataManual_ilpr_W Is Nothing Then
					_DataManual_ilpr_W = TearOff.DataManual_ilpr
				End If
				Return _DataManual_ilpr_W
			End Get
		End Property

		Public ReadOnly Property Qtde_ilpr() As AggregateParameter 
			Get
				If _Qtde_ilpr_W Is Nothing Then
					' Aggregate.Qtde_ilpr read twice gives the same object and one aggregate,
					' while Aggregate.TearOff.Qtde_ilpr read twice adds two aggregates on
					' Qtde_ilpr.
					_Qtde_ilpr_W = TearOff.Qtde_ilpr
				End If
				Return _Qtde_ilpr_W
			End Get
		End Property

		Public ReadOnly Property Observacao_ilpr() As AggregateParameter 
			Get
				If _Observacao_ilpr_W Is Nothing Then
					_Observacao_ilpr_W = TearOff.Observacao_ilpr
				End If
				Return _Observacao_ilpr_W
			End Get
		End Property

		Public ReadOnly Property PorcIPI_ilprf() As AggregateParameter 
			Get
				If _PorcIPI_ilprf_W Is Nothing Then
					_PorcIPI_ilprf_W = TearOff.PorcIPI_ilprf
				End If
				Return _PorcIPI_ilprf_W
			End Get
		End Property

		Public ReadOnly Property ValorIPI_ilprf() As AggregateParameter 
			Get
				If _ValorIPI_ilprf_W Is Nothing Then
					_ValorIPI_ilprf_W = TearOff.ValorIPI_ilprf
				End If
				Return _ValorIPI_ilprf_W
			End Get
		End Property

		Public ReadOnly Property PorcICMS_ilprf() As AggregateParameter 
			Get
				If _PorcICMS_ilprf_W Is Nothing Then
					_PorcICMS_ilprf_W = TearOff.PorcICMS_ilprf
				End If
				Return _PorcICMS_ilprf_W
			End Get
		End Property

		Public ReadOnly Property ValorICMS_ilprf() As AggregateParameter 
			Get
				If _ValorICMS_ilprf_W Is Nothing Then
					_ValorICMS_ilprf_W = TearOff.ValorICMS_ilprf
				End If
				Return _ValorICMS_ilprf_W
			End Get
		End Property

		Public ReadOnly Property PorcDifICMS_ilprf() As AggregateParameter 
			Get
				If _PorcDifICMS_ilprf_W Is Nothing Then
					_PorcDifICMS_ilprf_W = TearOff.PorcDifICMS_ilprf
				End If
				Return _PorcDifICMS_ilprf_W
			End Get
		End Property

		Public ReadOnly Property ValorDifICMS_ilprf() As AggregateParameter 
			Get
				If _ValorDifICMS_ilprf_W Is Nothing Then
					_ValorDifICMS_ilprf_W = TearOff.ValorDifICMS_ilprf
				End If
				Return _ValorDifICMS_ilprf_W
			End Get
		End Property

		Private _entity As BusinessEntity
	End Class

	''' <summary>
	''' Wraps one JoinParameter. The column properties cache their conditions per wrapper, while
	''' AddJoinCondition and the tear-off reuse conditions already stored on the JoinParameter.
	''' </summary>
	<ComVisible(False)> Public Class JoinClause

		''' <summary>
		''' The JoinParameter comes from the caller, here the JoinsProxy indexer. Conditions and
		''' result columns are all kept on it rather than on this wrapper.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
			
		''' <summary>
		''' Created once per JoinClause and bound to the same JoinParameter.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' The tear-off is bound to the JoinParameter, not to this wrapper, so the
					' conditions it creates stay on the JoinParameter after the JoinClause is
					' gone.
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' Selects a column from the joined table into the result. It only passes the name on
		''' to the JoinParameter.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName as String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			' Only the joined-table result columns are cleared here. JoinConditions and the _J
			' caches are not touched.
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Protected, so only a class derived from JoinClause can call it.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' Clearing the dictionary and the _J caches together keeps the column properties from
			' handing back conditions that are no longer on the JoinParameter.
			_joinparameter.JoinConditions.Clear()
			_NumLista_ilpr_J = Nothing
			_CodIns_ilpr_J = Nothing
			_Preco_ilpr_J = Nothing
			_PrecoManual_ilpr_J = Nothing
			_Unidade_ilpr_J = Nothing
			_FornecOrigem_ilpr_J = Nothing
			_OrigemPreco_ilpr_J = Nothing
			_DataCot_ilpr_J = Nothing
			_UsrAlt_ilpr_J = Nothing
			_DataManual_ilpr_J = Nothing
			_Qtde_ilpr_J = Nothing
			_Observacao_ilpr_J = Nothing
			_PorcIPI_ilprf_J = Nothing
			_ValorIPI_ilprf_J = Nothing
			_PorcICMS_ilprf_J = Nothing
			_ValorICMS_ilprf_J = Nothing
			_PorcDifICMS_ilprf_J = Nothing
			_ValorDifICMS_ilprf_J = Nothing
		End Sub

		''' <summary>
		''' The operand is used only when a new condition is made. When a condition already exists
		''' under the same name, that condition is returned with its original operand, whatever
		''' Operand says.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand= WhereParameter.Operand.Equal ) As JoinCondition
			Dim retval As JoinCondition
			Dim ColumnName As String

			If FromJoinClause Is Nothing Then
				' With no FromJoinClause the key is the bare column name: "@Qtde_ilpr" gives
				' "Qtde_ilpr", the same key the tear-off properties look up.
				ColumnName = ColumnParameter.Name.Replace("@","")
			Else
				' With a FromJoinClause whose JoinedAlias is "a", "@Qtde_ilpr" gives
				' "[a].[Qtde_ilpr]", which names the column of that other joined table.
				ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","")  & "]"

			End If

			' The bare and the qualified forms are different strings, so a lookup for one
			' never finds a condition stored under the other.
			If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
				retval = _joinparameter.JoinConditions(ColumnName)
			Else
				retval = new JoinCondition(ColumnName, ColumnParameter, Nothing, Operand)
				_joinparameter.AddJoinCondition(retval)
			End If

			Return retval
		End Function

		''' <summary>
		''' Cached per wrapper. A new wrapper from the Joins indexer still gets the existing
		''' condition through TearOffJoinParameter, not a duplicate.
		''' </summary>
		Public ReadOnly Property NumLista_ilpr() As JoinCondition 
			Get
				If _NumLista_ilpr_J Is Nothing Then
					_NumLista_ilpr_J = TearOff.NumLista_ilpr
				End If
				Return _NumLista_ilpr_J
			End Get
		End Property

		Public ReadOnly Property CodIns_ilpr() As JoinCondition 
			Get
				If _CodIns_ilpr_J Is Nothing Then
					_CodIns_ilpr_J = TearOff.CodIns_ilpr
				End If
				Return _CodIns_ilpr_J
			End Get
		End Property

		Public ReadOnly Property Preco_ilpr() As JoinCondition 
			Get
				If _Preco_ilpr_J Is Nothing Then
					_Preco_ilpr_J = TearOff.Preco_ilpr
				End If
				Return _Preco_ilpr_J
			End Get
		End Property

		Public ReadOnly Property PrecoManual_ilpr() As JoinCondition 
			Get
				If _PrecoManual_ilpr_J Is Nothing Then
					_PrecoManual_ilpr_J = TearOff.PrecoManual_ilpr
				End If
				Return _PrecoManual_ilpr_J
			End Get
		End Property

		Public ReadOnly Property Unidade_ilpr() As JoinCondition 
			Get
				If _Unidade_ilpr_J Is Nothing Then
					_Unidade_ilpr_J = TearOff.Unidade_ilpr
				End If
				Return _Unidade_ilpr_J
			End Get
		End Property

		Public ReadOnly Property FornecOrigem_ilpr() As JoinCondition 
			Get
				If _FornecOrigem_ilpr_J Is Nothing Then
					_FornecOrigem_ilpr_J = TearOff.FornecOrigem_ilpr
				End If
				Return _FornecOrigem_ilpr_J
			End Get
		End Property

		Public ReadOnly Property OrigemPreco_ilpr() As JoinCondition 
			Get
				If _OrigemPreco_ilpr_J Is Nothing Then
					_OrigemPreco_ilpr_J = TearOff.OrigemPreco_ilpr
				End If
				Return _OrigemPreco_ilpr_J
			End Get
		End Property

		Public ReadOnly Property DataCot_ilpr() As JoinCondition 
			Get
				If _DataCot_ilpr_J Is Nothing Then
					_DataCot_ilpr_J = TearOff.DataCot_ilpr
				End If
				Return _DataCot_ilpr_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_ilpr() As JoinCondition 
			Get
				If _UsrAlt_ilpr_J Is Nothing Then
					_UsrAlt_ilpr_J = TearOff.UsrAlt_ilpr
				End If
				Return _UsrAlt_ilpr_J
			End Get
		End Property

		Public ReadOnly Property DataManual_ilpr() As JoinCondition 
			Get
				If _DataManual_ilpr_J Is Nothing Then
					_DataManual_ilpr_J = TearOff.DataManual_ilpr
				End If
				Return _DataManual_ilpr_J
			End Get
		End Property

		Public ReadOnly Property Qtde_ilpr() As JoinCondition 
			Get
				If _Qtde_ilpr_J Is Nothing Then
					_Qtde_ilpr_J = TearOff.Qtde_ilpr
				End If
				Return _Qtde_ilpr_J
			End Get
		End Property

		Public ReadOnly Property Observacao_ilpr() As JoinCondition 
			Get
				If _Observacao_ilpr_J Is Nothing Then
					_Observacao_ilpr_J = TearOff.Observacao_ilpr
				End If
				Return _Observacao_ilpr_J
			End Get
		End Property

		Public ReadOnly Property PorcIPI_ilprf() As JoinCondition 
			Get
				If _PorcIPI_ilprf_J Is Nothing Then
					_PorcIPI_ilprf_J = TearOff.PorcIPI_ilprf
				End If
				Return _PorcIPI_ilprf_J
			End Get
		End Property

		Public ReadOnly Property ValorIPI_ilprf() As JoinCondition 
			Get
				If _ValorIPI_ilprf_J Is Nothing Then
					_ValorIPI_ilprf_J = TearOff.ValorIPI_ilprf
				End If
				Return _ValorIPI_ilprf_J
			End Get
		End Property

		Public ReadOnly Property PorcICMS_ilprf() As JoinCondition 
			Get
				If _PorcICMS_ilprf_J Is Nothing Then
					_PorcICMS_ilprf_J = TearOff.PorcICMS_ilprf
				End If
				Return _PorcICMS_ilprf_J
			End Get
		End Property

		Public ReadOnly Property ValorICMS_ilprf() As JoinCondition 
			Get
				If _ValorICMS_ilprf_J Is Nothing Then
					_ValorICMS_ilprf_J = TearOff.ValorICMS_ilprf
				End If
				Return _ValorICMS_ilprf_J
			End Get
		End Property

		Public ReadOnly Property PorcDifICMS_ilprf() As JoinCondition 
			Get
				If _PorcDifICMS_ilprf_J Is Nothing Then
					_PorcDifICMS_ilprf_J = TearOff.PorcDifICMS_ilprf
				End If
				Return _PorcDifICMS_ilprf_J
			End Get
		End Property

		Public ReadOnly Property ValorDifICMS_ilprf() As JoinCondition 
			Get
				If _ValorDifICMS_ilprf_J Is Nothing Then
					_ValorDifICMS_ilprf_J = TearOff.ValorDifICMS_ilprf
				End If
				Return _ValorDifICMS_ilprf_J
			End Get
		End Property

		''' <summary>
		''' One cached JoinCondition per column. ClearJoinConditions sets all eighteen back to
		''' Nothing.
		''' </summary>
		Private _NumLista_ilpr_J As JoinCondition = Nothing
		Private _CodIns_ilpr_J As JoinCondition = Nothing
		Private _Preco_ilpr_J As JoinCondition = Nothing
		Private _PrecoManual_ilpr_J As JoinCondition = Nothing
		Private _Unidade_ilpr_J As JoinCondition = Nothing
		Private _FornecOrigem_ilpr_J As JoinCondition = Nothing
		Private _OrigemPreco_ilpr_J As JoinCondition = Nothing
		Private _DataCot_ilpr_J As JoinCondition = Nothing
		Private _UsrAlt_ilpr_J As JoinCondition = Nothing
		Private _DataManual_ilpr_J As JoinCondition = Nothing
		Private _Qtde_ilpr_J As JoinCondition = Nothing
		Private _Observacao_ilpr_J As JoinCondition = Nothing
		Private _PorcIPI_ilprf_J As JoinCondition = Nothing
		Private _ValorIPI_ilprf_J As JoinCondition = Nothing
		Private _PorcICMS_ilprf_J As JoinCondition = Nothing
		Private _ValorICMS_ilprf_J As JoinCondition = Nothing
		Private _PorcDifICMS_ilprf_J As JoinCondition = Nothing
		Private _ValorDifICMS_ilprf_J As JoinCondition = Nothing
	''' <summary>
	''' The JoinParameter this wrapper was built on. AddResultColumn, ClearResultColumn,
	''' ClearJoinConditions, AddJoinCondition and the tear-off all work on it.
	''' </summary>
	Private _joinparameter As JoinParameter 
	
	''' <summary>
	''' Looks up or creates join conditions on a JoinParameter, keyed by the bare column name.
	''' </summary>
	<ComVisible(False)> Public Class TearOffJoinParameter
			
		''' <summary>
		''' Gets the JoinParameter itself rather than the JoinClause, so every wrapper over the same
		''' JoinParameter sees the same conditions.
		''' </summary>
		Public Sub New (ByVal clause As JoinParameter)
			Me._clause = clause
		End Sub
	
		''' <summary>
		''' Reuses the condition already on the JoinParameter under the bare column name.
		''' Otherwise it creates one tied to the table "ItensListaPrecoReferencia" and adds it.
		''' The literal in ContainsKey equals the ColumnNames constant, so both must change
		''' together if the column is renamed.
		''' </summary>
		Public ReadOnly Property NumLista_ilpr() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("NumLista_ilpr") then
					where = _clause.JoinConditions("NumLista_ilpr")
				Else
					' Arguments three to six are left out and take their optional defaults. The
					' tear-off holds no entity, so the seventh argument, the table name, is a
					' literal here rather than QuerySource, and it has to change along with the
					' constructor's QuerySource.
					where = New JoinCondition(ColumnNames.NumLista_ilpr, Parameters.NumLista_ilpr,,,,, "ItensListaPrecoReferencia")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property CodIns_ilpr() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("CodIns_ilpr") then
					where = _clause.JoinConditions("CodIns_ilpr")
				Else
					where = New JoinCondition(ColumnNames.CodIns_ilpr, Parameters.CodIns_ilpr,,,,, "ItensListaPrecoReferencia")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Preco_ilpr() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("Preco_ilpr") then
					where = _clause.JoinConditions("Preco_ilpr")
				Else
					where = New JoinCondition(ColumnNames.Preco_ilpr, Parameters.Preco_ilpr,,,,, "ItensListaPrecoReferencia")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property PrecoManual_ilpr() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("PrecoManual_ilpr") then
					where = _clause.JoinConditions("PrecoManual_ilpr")
				Else
					where = New JoinCondition(ColumnNames.PrecoManual_ilpr, Parameters.PrecoManual_ilpr,,,,, "ItensListaPrecoReferencia")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Unidade_ilpr() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("Unidade_ilpr") then
					where = _clause.JoinConditions("Unidade_ilpr")
				Else
					where = New JoinCondition(ColumnNames.Unidade_ilpr, Parameters.Unidade_ilpr,,,,, "ItensListaPrecoReferencia")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property FornecOrigem_ilpr() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("FornecOrigem_ilpr") then
					where = _clause.JoinConditions("FornecOrigem_ilpr")
				Else
					where = New JoinCondition(ColumnNames.FornecOrigem_ilpr, Parameters.FornecOrigem_ilpr,,,,, "ItensListaPrecoReferencia")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property OrigemPreco_ilpr() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("OrigemPreco_ilpr") then
					where = _clause.JoinConditions("OrigemPreco_ilpr")
				Else
					where = New JoinCondition(ColumnNames.OrigemPreco_ilpr, Parameters.OrigemPreco_ilpr,,,,, "ItensListaPrecoReferencia")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCot_ilpr() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("DataCot_ilpr") then
					where = _clause.JoinConditions("DataCot_ilpr")
				Else
					where = New JoinCondition(ColumnNames.DataCot_ilpr, Parameters.DataCot_ilpr,,,,, "ItensListaPrecoReferencia")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAlt_ilpr() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("UsrAlt_ilpr") then
					where = _clause.JoinConditions("UsrAlt_ilpr")
				Else
					where = New JoinCondition(ColumnNames.UsrAlt_ilpr, Parameters.UsrAlt_ilpr,,,,, "ItensListaPrecoReferencia")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property DataManual_ilpr() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("DataManual_ilpr") then
					where = _clause.JoinConditions("DataManual_ilpr")
				Else
					where = New JoinCondition(ColumnNames.DataManual_ilpr, Parameters.DataManual_ilpr,,,,, "ItensListaPrecoReferencia")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Qtde_ilpr() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("Qtde_ilpr") then
					where = _clause.JoinConditions("Qtde_ilpr")
				Else
					where = New JoinCondition(ColumnNames.Qtde_ilpr, Parameters.Qtde_ilpr,,,,, "ItensListaPrecoReferencia")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Observacao_ilpr() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("Observacao_ilpr") then
					where = _clause.JoinConditions("Observacao_ilpr")
				Else
					where = New JoinCondition(ColumnNames.Observacao_ilpr, Parameters.Observacao_ilpr,,,,, "ItensListaPrecoReferencia")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcIPI_ilprf() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("PorcIPI_ilprf") then
					where = _clause.JoinConditions("PorcIPI_ilprf")
				Else
					where = New JoinCondition(ColumnNames.PorcIPI_ilprf, Parameters.PorcIPI_ilprf,,,,, "ItensListaPrecoReferencia")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property ValorIPI_ilprf() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("ValorIPI_ilprf") then
					where = _clause.JoinConditions("ValorIPI_ilprf")
				Else
					where = New JoinCondition(ColumnNames.ValorIPI_ilprf, Parameters.ValorIPI_ilprf,,,,, "ItensListaPrecoReferencia")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcICMS_ilprf() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("PorcICMS_ilprf") then
					where = _clause.JoinConditions("PorcICMS_ilprf")
				Else
					where = New JoinCondition(ColumnNames.PorcICMS_ilprf, Parameters.PorcICMS_ilprf,,,,, "ItensListaPrecoReferencia")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property ValorICMS_ilprf() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("ValorICMS_ilprf") then
					where = _clause.JoinConditions("ValorICMS_ilprf")
				Else
					where = New JoinCondition(ColumnNames.ValorICMS_ilprf, Parameters.ValorICMS_ilprf,,,,, "ItensListaPrecoReferencia")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcDifICMS_ilprf() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("PorcDifICMS_ilprf") then
					where = _clause.JoinConditions("PorcDifICMS_ilprf")
				Else
					where = New JoinCondition(ColumnNames.PorcDifICMS_ilprf, Parameters.PorcDifICMS_ilprf,,,,, "ItensListaPrecoReferencia")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property ValorDifICMS_ilprf() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("ValorDifICMS_ilprf") then
					where = _clause.JoinConditions("ValorDifICMS_ilprf")
				Else
					where = New JoinCondition(ColumnNames.ValorDifICMS_ilprf, Parameters.ValorDifICMS_ilprf,,,,, "ItensListaPrecoReferencia")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		''' <summary>
		''' The JoinParameter from the constructor. Each property looks its condition up in the
		''' JoinConditions of this object.
		''' </summary>
		Private _clause as JoinParameter
		End Class
	End Class

	''' <summary>
	''' The JoinsProxy is created once, and SetJoins is called only on that first access. Later
	''' reads return the same proxy.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

       ''' <summary>
       ''' Shadows the base indexer so a lookup by alias returns a JoinClause that exposes the
       ''' typed column properties.
       ''' </summary>
       <ComVisible(False)> Public Class JoinsProxy
           Inherits ListJoinsParameter

           ''' <summary>
           ''' Returns Nothing for an alias that is not in the list, so callers must check before
           ''' use. Each call wraps the JoinParameter in a new JoinClause, so the _J caches do not
           ''' carry over from one lookup to the next.
           ''' </summary>
           Default Public Shadows ReadOnly Property [Get](ByVal JoinedAlias As String) As JoinClause
               Get
                   ' Shadows, not Overrides: code that holds the proxy as a ListJoinsParameter
                   ' calls the base indexer and gets the base result, not a JoinClause.
                   If (MyBase.Contains(JoinedAlias)) Then
                       Return New JoinClause(MyBase.[Get](JoinedAlias))
                   Else
                       Return Nothing
                   End If
               End Get
           End Property

       End Class
	''' <summary>
	''' Nothing until Joins is first read.
	''' </summary>
	private _joins as JoinsProxy 

	''' <summary>
	''' Runs before AddNew, Insert and Alter change anything. An Info missing a required field
	''' therefore leaves both the recordset and the database as they were.
	''' </summary>
	Private Sub ValidaDados(ByVal objItensListaPrecoReferenciaInfo as ItensListaPrecoReferenciaInfo)
		Try
			' Only the not-null check runs here. Its exception, such as ExceptionValoresInvalidos,
			' reaches the caller through the bare Throw with its original stack trace.
			ValidaDadosNotNull(objItensListaPrecoReferenciaInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	Private Sub ValidaDELETE(ByVal CodIns_ilpr as String, ByVal NumLista_ilpr as Integer)
	End Sub
	
	''' <summary>
	''' Checks only for Nothing, so an empty string passes. Missing names are collected first so
	''' one exception lists them all. For example, with CodIns_ilpr and UsrAlt_ilpr missing the
	''' list is "CodIns_ilpr,UsrAlt_ilpr,", trailing comma included.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objItensListaPrecoReferenciaInfo As ItensListaPrecoReferenciaInfo)
		' Starts empty, and each missing field appends its name and a comma. An empty string after
		' the checks means all three were set.
		Dim strCampos as String = ""
		Try
				' NumLista_ilpr is an Integer and cannot be Nothing, so only the three string
				' fields are checked here.
				If objItensListaPrecoReferenciaInfo.CodIns_ilpr Is Nothing Then
					strCampos &= "CodIns_ilpr," 
				End If
				If objItensListaPrecoReferenciaInfo.Unidade_ilpr Is Nothing Then
					strCampos &= "Unidade_ilpr," 
				End If
				If objItensListaPrecoReferenciaInfo.UsrAlt_ilpr Is Nothing Then
					strCampos &= "UsrAlt_ilpr," 
				End If

			' Throws only after all three fields have been checked.
			If strCampos <> "" Then
				' With only Unidade_ilpr missing, the collected names passed here are
				' "Unidade_ilpr,".
				Throw New ExceptionValoresInvalidos("", strCampos)
			End If
		Catch ex As Exception
			' The bare Throw passes the exception on unchanged, keeping its type and stack trace.
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Copies an Info into the loaded recordset. When rows are already loaded, the key is
	''' looked up first. If the view is left on a row, that row is overwritten in place and no
	''' new row is added, so two calls with the same key leave one row, not two. With no rows
	''' loaded, a new row is always added.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objItensListaPrecoReferenciaInfo As ItensListaPrecoReferenciaInfo)
		Try
			ValidaDados(objItensListaPrecoReferenciaInfo)
			' With RowCount zero there is nothing to match against, so the lookup is skipped
			' and AddNew runs directly.
			If Me.RowCount <> 0 Then
				' FindByPrimaryKey gets the whole Info and moves the view. EOF afterwards means no
				' loaded row carries that key.
				FindByPrimaryKey(objItensListaPrecoReferenciaInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			' The key fields and the three fields that ValidaDados requires (CodIns_ilpr,
			' Unidade_ilpr, UsrAlt_ilpr) are copied without a null check. Every other column
			' goes through IsColumnNull, so a null on the Info becomes a null in the row.
			Me.NumLista_ilpr = objItensListaPrecoReferenciaInfo.NumLista_ilpr
			' CodIns_ilpr cannot be Nothing here, since ValidaDados has already rejected any Info
			' where it is.
			Me.CodIns_ilpr = objItensListaPrecoReferenciaInfo.CodIns_ilpr
	' A null on the Info clears the column even when an existing row is being overwritten, so
	' a value already held in the recordset is not kept.
	If objItensListaPrecoReferenciaInfo.IsColumnNull(objItensListaPrecoReferenciaInfo.ColumnNames().Preco_ilpr) Then
		' SetColumnNull is given the name from the Info's ColumnNames(), so the Info and this
		' entity must use the same column names for the null to land on the right column.
		MyBase.SetColumnNull(objItensListaPrecoReferenciaInfo.ColumnNames().Preco_ilpr)
	Else
		Me.Preco_ilpr = objItensListaPrecoReferenciaInfo.Preco_ilpr
	End If
	If objItensListaPrecoReferenciaInfo.IsColumnNull(objItensListaPrecoReferenciaInfo.ColumnNames().PrecoManual_ilpr) Then
		MyBase.SetColumnNull(objItensListaPrecoReferenciaInfo.ColumnNames().PrecoManual_ilpr)
	Else
		Me.PrecoManual_ilpr = objItensListaPrecoReferenciaInfo.PrecoManual_ilpr
	End If
			' Unidade_ilpr is copied through the typed setter, not the s_ setter, so an empty
			' string from the Info is not turned into a null here.
			Me.Unidade_ilpr = objItensListaPrecoReferenciaInfo.Unidade_ilpr
	If objItensListaPrecoReferenciaInfo.IsColumnNull(objItensListaPrecoReferenciaInfo.ColumnNames().FornecOrigem_ilpr) Then
		MyBase.SetColumnNull(objItensListaPrecoReferenciaInfo.ColumnNames().FornecOrigem_ilpr)
	Else
		Me.FornecOrigem_ilpr = objItensListaPrecoReferenciaInfo.FornecOrigem_ilpr
	End If
	If objItensListaPrecoReferenciaInfo.IsColumnNull(objItensListaPrecoReferenciaInfo.ColumnNames().OrigemPreco_ilpr) Then
		MyBase.SetColumnNull(objItensListaPrecoReferenciaInfo.ColumnNames().OrigemPreco_ilpr)
	Else
		Me.OrigemPreco_ilpr = objItensListaPrecoReferenciaInfo.OrigemPreco_ilpr
	End If
	If objItensListaPrecoReferenciaInfo.IsColumnNull(objItensListaPrecoReferenciaInfo.ColumnNames().DataCot_ilpr) Then
		MyBase.SetColumnNull(objItensListaPrecoReferenciaInfo.ColumnNames().DataCot_ilpr)
	Else
		Me.DataCot_ilpr = objItensListaPrecoReferenciaInfo.DataCot_ilpr
	End If
			' UsrAlt_ilpr is copied like Unidade_ilpr, through the typed setter with no null
			' check, because ValidaDados has already required it.
			Me.UsrAlt_ilpr = objItensListaPrecoReferenciaInfo.UsrAlt_ilpr
	If objItensListaPrecoReferenciaInfo.IsColumnNull(objItensListaPrecoReferenciaInfo.ColumnNames().DataManual_ilpr) Then
		MyBase.SetColumnNull(objItensListaPrecoReferenciaInfo.ColumnNames().DataManual_ilpr)
	Else
		Me.DataManual_ilpr = objItensListaPrecoReferenciaInfo.DataManual_ilpr
	End If
	If objItensListaPrecoReferenciaInfo.IsColumnNull(objItensListaPrecoReferenciaInfo.ColumnNames().Qtde_ilpr) Then
		MyBase.SetColumnNull(objItensListaPrecoReferenciaInfo.ColumnNames().Qtde_ilpr)
	Else
		Me.Qtde_ilpr = objItensListaPrecoReferenciaInfo.Qtde_ilpr
	End If
	If objItensListaPrecoReferenciaInfo.IsColumnNull(objItensListaPrecoReferenciaInfo.ColumnNames().Observacao_ilpr) Then
		MyBase.SetColumnNull(objItensListaPrecoReferenciaInfo.ColumnNames().Observacao_ilpr)
	Else
		Me.Observacao_ilpr = objItensListaPrecoReferenciaInfo.Observacao_ilpr
	End If
	If objItensListaPrecoReferenciaInfo.IsColumnNull(objItensListaPrecoReferenciaInfo.ColumnNames().PorcIPI_ilprf) Then
		MyBase.SetColumnNull(objItensListaPrecoReferenciaInfo.ColumnNames().PorcIPI_ilprf)
	Else
		Me.PorcIPI_ilprf = objItensListaPrecoReferenciaInfo.PorcIPI_ilprf
	End If
	If objItensListaPrecoReferenciaInfo.IsColumnNull(objItensListaPrecoReferenciaInfo.ColumnNames().ValorIPI_ilprf) Then
		MyBase.SetColumnNull(objItensListaPrecoReferenciaInfo.ColumnNames().ValorIPI_ilprf)
	Else
		Me.ValorIPI_ilprf = objItensListaPrecoReferenciaInfo.ValorIPI_ilprf
	End If
	If objItensListaPrecoReferenciaInfo.IsColumnNull(objItensListaPrecoReferenciaInfo.ColumnNames().PorcICMS_ilprf) Then
		MyBase.SetColumnNull(objItensListaPrecoReferenciaInfo.ColumnNames().PorcICMS_ilprf)
	Else
		Me.PorcICMS_ilprf = objItensListaPrecoReferenciaInfo.PorcICMS_ilprf
	End If
	If objItensListaPrecoReferenciaInfo.IsColumnNull(objItensListaPrecoReferenciaInfo.ColumnNames().ValorICMS_ilprf) Then
		MyBase.SetColumnNull(objItensListaPrecoReferenciaInfo.ColumnNames().ValorICMS_ilprf)
	Else
		Me.ValorICMS_ilprf = objItensListaPrecoReferenciaInfo.ValorICMS_ilprf
	End If
	If objItensListaPrecoReferenciaInfo.IsColumnNull(objItensListaPrecoReferenciaInfo.ColumnNames().PorcDifICMS_ilprf) Then
		MyBase.SetColumnNull(objItensListaPrecoReferenciaInfo.ColumnNames().PorcDifICMS_ilprf)
	Else
		Me.PorcDifICMS_ilprf = objItensListaPrecoReferenciaInfo.PorcDifICMS_ilprf
	End If
	If objItensListaPrecoReferenciaInfo.IsColumnNull(objItensListaPrecoReferenciaInfo.ColumnNames().ValorDifICMS_ilprf) Then
		MyBase.SetColumnNull(objItensListaPrecoReferenciaInfo.ColumnNames().ValorDifICMS_ilprf)
	Else
		Me.ValorDifICMS_ilprf = objItensListaPrecoReferenciaInfo.ValorDifICMS_ilprf
	End If
		Catch ex As Exception
			' An exception partway through leaves the columns copied so far in the row. Nothing in
			' this method puts them back.
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' MyBase.Insert runs only when the required fields are set.
	''' </summary>
	Public Sub Insert(ByVal objItensListaPrecoReferenciaInfo As ItensListaPrecoReferenciaInfo)
		Try
			ValidaDados(objItensListaPrecoReferenciaInfo)
			' Only the three required strings are checked before this call. The key values
			' themselves are not examined here.
			MyBase.Insert(objItensListaPrecoReferenciaInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' MyBase.Alter runs only when the required fields are set.
	''' </summary>
	Public Sub Alter(ByVal objItensListaPrecoReferenciaInfo As ItensListaPrecoReferenciaInfo)
		Try
			ValidaDados(objItensListaPrecoReferenciaInfo)
			' The whole Info goes to MyBase.Alter. The validation before it does not look at the
			' key fields.
			MyBase.Alter(objItensListaPrecoReferenciaInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Builds an Info holding just the key and passes it to the Info overload, so both delete
	''' paths behave the same.
	''' </summary>
	Public Sub Delete(ByVal CodIns_ilpr as String, ByVal NumLista_ilpr as Integer)
		Try
            ValidaDELETE(CodIns_ilpr, NumLista_ilpr)
		    ' A fresh Info is built and only its two key fields are set. The other fields keep the
		    ' Info's defaults, and ValidaDados is not run on this path.
		    Dim objItensListaPrecoReferenciaInfo As ItensListaPrecoReferenciaInfo = New ItensListaPrecoReferenciaInfo()

			objItensListaPrecoReferenciaInfo.CodIns_ilpr = CodIns_ilpr
			objItensListaPrecoReferenciaInfo.NumLista_ilpr = NumLista_ilpr

	    	Delete(objItensListaPrecoReferenciaInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Removes the row in two places. MyBase.Delete acts on the key carried by the Info, and
	''' then the matching loaded row, if there is one, is dropped from the local view so the
	''' recordset stops showing it.
	''' </summary>
	Public Sub Delete(ByVal objItensListaPrecoReferenciaInfo As ItensListaPrecoReferenciaInfo)
		' Delete(Info) deletes the row through MyBase.Delete and then removes the local copy.
		Dim objItensListaPrecoReferencia As ItensListaPrecoReferencia = New ItensListaPrecoReferencia()
		Try
            ValidaDELETE(objItensListaPrecoReferenciaInfo.CodIns_ilpr, objItensListaPrecoReferenciaInfo.NumLista_ilpr)
			
			' The base delete runs before any local lookup, so if it throws, the loaded row and
			' the view position are left as they were.
			MyBase.Delete(objItensListaPrecoReferenciaInfo)
			' With nothing loaded there is no local copy to remove, and the position and
			' filter are not touched.
			If Me.RowCount <> 0 Then
				' FindByPrimaryKey moves the current row, so the position and filter are saved
				' before the lookup. RestaurarPosicaoFiltro has to stay after the local
				' delete.
				ArmazenarPosicaoEFiltro()
				' Only the two key fields are set on this copy; the lookup uses nothing else.
				Dim objItensListaPrecoReferenciaInfoTemp As New ItensListaPrecoReferenciaInfo()
	
				objItensListaPrecoReferenciaInfoTemp.CodIns_ilpr = objItensListaPrecoReferenciaInfo.CodIns_ilpr
				objItensListaPrecoReferenciaInfoTemp.NumLista_ilpr = objItensListaPrecoReferenciaInfo.NumLista_ilpr

				FindByPrimaryKey(objItensListaPrecoReferenciaInfoTemp)
				' EOF after the lookup means the row was not loaded locally, and nothing more
				' is done.
				If Not Me.DefaultView.EOF Then
					' adAffectCurrent limits both the delete and the accept to the row the
					' lookup landed on. AcceptChanges keeps the local removal from remaining
					' as a pending change.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
			
				' Runs whether or not the row was found locally, so the caller's position and
				' filter come back after every lookup.
				RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new Info. Columns that are null in the row are left unset
	''' on the Info rather than copied. When there is no current row, that is, when the view is
	''' at BOF or EOF, nothing is copied and the Info keeps its defaults.
	''' </summary>
	Public Function GetInfoData() as ItensListaPrecoReferenciaInfo
		' A new Info is made on each call, so changing the returned object does not change the
		' row.
		Dim objItensListaPrecoReferenciaInfo As ItensListaPrecoReferenciaInfo = New ItensListaPrecoReferenciaInfo()

		' The copy is skipped when EOF or BOF is true, that is, when there is no current row.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then 
			objItensListaPrecoReferenciaInfo.NumLista_ilpr = Me.NumLista_ilpr
			objItensListaPrecoReferenciaInfo.CodIns_ilpr = Me.CodIns_ilpr
			If Not Me.IsColumnNull("Preco_ilpr") Then
				objItensListaPrecoReferenciaInfo.Preco_ilpr = Me.Preco_ilpr
			End If
			If Not Me.IsColumnNull("PrecoManual_ilpr") Then
				objItensListaPrecoReferenciaInfo.PrecoManual_ilpr = Me.PrecoManual_ilpr
			End If
			' Unidade_ilpr and UsrAlt_ilpr are copied without a null check, like the key
			' fields.
			objItensListaPrecoReferenciaInfo.Unidade_ilpr = Me.Unidade_ilpr
			If Not Me.IsColumnNull("FornecOrigem_ilpr") Then
				objItensListaPrecoReferenciaInfo.FornecOrigem_ilpr = Me.FornecOrigem_ilpr
			End If
			If Not Me.IsColumnNull("OrigemPreco_ilpr") Then
				objItensListaPrecoReferenciaInfo.OrigemPreco_ilpr = Me.OrigemPreco_ilpr
			End If
			If Not Me.IsColumnNull("DataCot_ilpr") Then
				objItensListaPrecoReferenciaInfo.DataCot_ilpr = Me.DataCot_ilpr
			End If
			objItensListaPrecoReferenciaInfo.UsrAlt_ilpr = Me.UsrAlt_ilpr
			If Not Me.IsColumnNull("DataManual_ilpr") Then
				objItensListaPrecoReferenciaInfo.DataManual_ilpr = Me.DataManual_ilpr
			End If
			If Not Me.IsColumnNull("Qtde_ilpr") Then
				objItensListaPrecoReferenciaInfo.Qtde_ilpr = Me.Qtde_ilpr
			End If
			If Not Me.IsColumnNull("Observacao_ilpr") Then
				objItensListaPrecoReferenciaInfo.Observacao_ilpr = Me.Observacao_ilpr
			End If
			If Not Me.IsColumnNull("PorcIPI_ilprf") Then
				objItensListaPrecoReferenciaInfo.PorcIPI_ilprf = Me.PorcIPI_ilprf
			End If
			If Not Me.IsColumnNull("ValorIPI_ilprf") Then
				objItensListaPrecoReferenciaInfo.ValorIPI_ilprf = Me.ValorIPI_ilprf
			End If
			If Not Me.IsColumnNull("PorcICMS_ilprf") Then
				objItensListaPrecoReferenciaInfo.PorcICMS_ilprf = Me.PorcICMS_ilprf
			End If
			If Not Me.IsColumnNull("ValorICMS_ilprf") Then
				objItensListaPrecoReferenciaInfo.ValorICMS_ilprf = Me.ValorICMS_ilprf
			End If
			If Not Me.IsColumnNull("PorcDifICMS_ilprf") Then
				objItensListaPrecoReferenciaInfo.PorcDifICMS_ilprf = Me.PorcDifICMS_ilprf
			End If
			If Not Me.IsColumnNull("ValorDifICMS_ilprf") Then
				objItensListaPrecoReferenciaInfo.ValorDifICMS_ilprf = Me.ValorDifICMS_ilprf
			End If
		End If

		Return objItensListaPrecoReferenciaInfo
	End Function
	
End Class
