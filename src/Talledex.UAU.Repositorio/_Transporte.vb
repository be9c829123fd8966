' Maps the table named in QuerySource onto a recordset-backed entity whose typed and string-form
' properties read and write the current row through GetField. The DML methods take a
' TransporteInfo, validate it, and either copy its values into the loaded rows or pass it to the
' base Insert, Alter and Delete. Insert, update and delete commands all draw on the Parameters
' class, and six of its columns form the key given by GetPrimaryKeyFields. The nested Where,
' Aggregate and Joins helpers create query parameters lazily and register them on the entity's
' Query when first read, so reading one of their properties changes the pending query.
Option Strict Off
Option Explicit On

Imports System.Text
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Abstract base for the entity; Delete below creates a concrete Transporte, which is expected to
''' derive from it. The SqlClientEntity base supplies the recordset, the cursor (RowCount, Rewind,
''' MoveNext, DefaultView), null handling and the SQL helpers called here.
''' </summary>
Public MustInherit Class _Transporte
	Inherits SqlClientEntity

		Public Sub New() 
			' Every statement built in this class reads QuerySource: LoadAll, LoadByPrimaryKey,
			' the insert and delete commands, and each WhereParameter registration. Changing this
			' value retargets all of them together.
			Me.QuerySource = "Transporte"
		End Sub

        ''' <summary>
        ''' Only forwards to the base. The Overloads AddNew(TransporteInfo) further down adds the
        ''' find-or-create step and the field copy.
        ''' </summary>
        Public Overrides Sub AddNew()
            MyBase.AddNew()
        End Sub

		Public Function LoadAll() As Boolean

            ' The statement has no placeholders, so no parameter dictionary is passed and the
            ' whole table is loaded.
            Dim parametros As ListDictionary = Nothing

            ' Unlike the insert, delete and key-lookup statements, the table name is not wrapped
            ' in brackets here.
            Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros)

		End Function

        ''' <summary>
        ''' The key arguments arrive in alphabetical order. They are added to the dictionary in a
        ''' different order, which matches the order GetDeleteCommand uses for its key parameters.
        ''' Each dictionary key is a fresh Parameter object from the Parameters class, and each
        ''' value is the matching argument.
        ''' </summary>
        Public Overridable Function LoadByPrimaryKey ( _
		    ByVal CapIns_Trans As String, _
		    ByVal CodForn_trans As Integer, _
		    ByVal CodIns_trans As String, _
		    ByVal CondPag_trans As Byte, _
		    ByVal Empresa_Trans As Short, _
            ByVal Numcot_trans As Integer) As Boolean
            Dim parametros As ListDictionary = New ListDictionary()
            Dim whereSql As String = ""
            parametros.Add(Parameters.Empresa_Trans, Empresa_Trans)
            parametros.Add(Parameters.Numcot_trans, Numcot_trans)
            parametros.Add(Parameters.CodIns_trans, CodIns_trans)
            parametros.Add(Parameters.CapIns_Trans, CapIns_Trans)
            parametros.Add(Parameters.CondPag_trans, CondPag_trans)
            parametros.Add(Parameters.CodForn_trans, CodForn_trans)
            ' CriaDeclaracaoParametros builds a text prefix from the dictionary, and that prefix
            ' goes in front of the SELECT so the predicate can refer to the named parameters.
            Dim paramDecl as string = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
            ' whereSql is still empty when it is concatenated here, so the text ends in "WHERE ".
            ' The key predicate is added on the return line. The final text is the declarations,
            ' then "SELECT * FROM [Transporte] WHERE ", then the result of GetWherePrimaryKey.
            paramDecl = paramDecl + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + whereSql

            whereSql = GetWherePrimaryKey()

            ' Returns whatever LoadFromSql reports. The loaded rows replace the entity's contents
            ' through the base class.
            Return MyBase.LoadFromSql(paramDecl + whereSql, parametros)
		End Function

		#Region "TransporteColumnNames"
		
		'Columns names com
		Public Function ColumnNamesCOM() As TransporteColumnNames
			' Created on first call and then reused, so COM callers share one
			' TransporteColumnNames instance for each entity.
			If atg Is Nothing Then
				atg = New TransporteColumnNames()
			End If
			Return atg
		End Function
		Private  atg As TransporteColumnNames
	
		
		''' <summary>
		''' Each typed property resolves its column through GetField, passing its MyFields slot and
		''' its column name, and converts through the matching base Get/Set method. These getters do
		''' not test for null first; the s_ properties below handle null.
		''' </summary>
		Public Overridable Property Empresa_Trans As Short
			Get
				Return MyBase.GetShort (Me.GetField (fields.Empresa_Trans, ColumnNames.Empresa_Trans))
			End Get
			Set(ByVal Value As Short)
				MyBase.SetShort (Me.GetField (fields.Empresa_Trans, ColumnNames.Empresa_Trans), Value)
			End Set
		End Property

		Public Overridable Property Numcot_trans As Integer
			Get
				Return MyBase.GetInteger (Me.GetField (fields.Numcot_trans, ColumnNames.Numcot_trans))
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger (Me.GetField (fields.Numcot_trans, ColumnNames.Numcot_trans), Value)
			End Set
		End Property

		Public Overridable Property CodIns_trans As String
			Get
				Return MyBase.GetString (Me.GetField (fields.CodIns_trans, ColumnNames.CodIns_trans))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString (Me.GetField (fields.CodIns_trans, ColumnNames.CodIns_trans), Value)
			End Set
		End Property

		Public Overridable Property CapIns_Trans As String
			Get
				Return MyBase.GetString (Me.GetField (fields.CapIns_Trans, ColumnNames.CapIns_Trans))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString (Me.GetField (fields.CapIns_Trans, ColumnNames.CapIns_Trans), Value)
			End Set
		End Property

		Public Overridable Property CondPag_trans As Byte
			Get
				Return MyBase.GetByte (Me.GetField (fields.CondPag_trans, ColumnNames.CondPag_trans))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte (Me.GetField (fields.CondPag_trans, ColumnNames.CondPag_trans), Value)
			End Set
		End Property

		Public Overridable Property CodForn_trans As Integer
			Get
				Return MyBase.GetInteger (Me.GetField (fields.CodForn_trans, ColumnNames.CodForn_trans))
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger (Me.GetField (fields.CodForn_trans, ColumnNames.CodForn_trans), Value)
			End Set
		End Property

		Public Overridable Property CodEmp_trans As Integer
			Get
				Return MyBase.GetInteger (Me.GetField (fields.CodEmp_trans, ColumnNames.CodEmp_trans))
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger (Me.GetField (fields.CodEmp_trans, ColumnNames.CodEmp_trans), Value)
			End Set
		End Property

		''' <summary>
		''' Dates go through GetDateTime/SetDateTime; their text form is handled by
		''' s_Datavenc_trans.
		''' </summary>
		Public Overridable Property Datavenc_trans As Date
			Get
				Return MyBase.GetDateTime (Me.GetField (fields.Datavenc_trans, ColumnNames.Datavenc_trans))
			End Get
			Set(ByVal Value As Date)
				MyBase.SetDateTime (Me.GetField (fields.Datavenc_trans, ColumnNames.Datavenc_trans), Value)
			End Set
		End Property

		''' <summary>
		''' The value is held as a Double here. The matching parameter is built with adDouble and
		''' extra size arguments, unlike the SqlDbType parameters.
		''' </summary>
		Public Overridable Property Valor_trans As Double
			Get
				Return MyBase.GetDouble (Me.GetField (fields.Valor_trans, ColumnNames.Valor_trans))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble (Me.GetField (fields.Valor_trans, ColumnNames.Valor_trans), Value)
			End Set
		End Property

		Public Overridable Property Diluido_trans As Byte
			Get
				Return MyBase.GetByte (Me.GetField (fields.Diluido_trans, ColumnNames.Diluido_trans))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte (Me.GetField (fields.Diluido_trans, ColumnNames.Diluido_trans), Value)
			End Set
		End Property

		Public Overridable Property HistLanc_Trans As String
			Get
				Return MyBase.GetString (Me.GetField (fields.HistLanc_Trans, ColumnNames.HistLanc_Trans))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString (Me.GetField (fields.HistLanc_Trans, ColumnNames.HistLanc_Trans), Value)
			End Set
		End Property

		Public Overridable Property CategMovFin_Trans As String
			Get
				Return MyBase.GetString (Me.GetField (fields.CategMovFin_Trans, ColumnNames.CategMovFin_Trans))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString (Me.GetField (fields.CategMovFin_Trans, ColumnNames.CategMovFin_Trans), Value)
			End Set
		End Property

		Public Overridable Property HistLancPago_Trans As String
			Get
				Return MyBase.GetString (Me.GetField (fields.HistLancPago_Trans, ColumnNames.HistLancPago_Trans))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString (Me.GetField (fields.HistLancPago_Trans, ColumnNames.HistLancPago_Trans), Value)
			End Set
		End Property


		''' <summary>
		''' The s_ properties map between a column and text. Null reads as String.Empty, and
		''' assigning String.Empty stores null. Any other text is parsed by the base SetXxxAsString
		''' helper and then assigned through the typed property. Example: s_Empresa_Trans = "12"
		''' sets Empresa_Trans to 12, while s_Empresa_Trans = "" sets the column to null.
		''' </summary>
		Public Overridable Property s_Empresa_Trans As String
			Get
				If Me.IsColumnNull ( ColumnNames.Empresa_Trans) Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString (Me.GetField (fields.Empresa_Trans, ColumnNames.Empresa_Trans))
				End If
			End Get
			Set(ByVal Value As String)
				' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
				' also sets the column to null rather than reaching the parse.
				If String.Empty = Value Then
					Me.SetColumnNull ( ColumnNames.Empresa_Trans )
				Else
					' The value goes through the Overridable typed property, so an override in a
					' subclass also runs for text assignments.
					Empresa_Trans = MyBase.SetShortAsString (Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Numcot_trans As String
			Get
				If Me.IsColumnNull ( ColumnNames.Numcot_trans) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString (Me.GetField (fields.Numcot_trans, ColumnNames.Numcot_trans))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull ( ColumnNames.Numcot_trans )
				Else
					Numcot_trans = MyBase.SetIntegerAsString (Value)
				End If
			End Set
		End Property

		''' <summary>
		''' For string columns, an empty string cannot be stored as a value through this property,
		''' because it becomes null. Use CodIns_trans directly to keep an empty string.
		''' </summary>
		Public Overridable Property s_CodIns_trans As String
			Get
				If Me.IsColumnNull ( ColumnNames.CodIns_trans) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString (Me.GetField (fields.CodIns_trans, ColumnNames.CodIns_trans))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull ( ColumnNames.CodIns_trans )
				Else
					CodIns_trans = MyBase.SetStringAsString (Value)
				End If
			End Set
		End Property

		Public Overridable Property s_CapIns_Trans As String
			Get
				If Me.IsColumnNull ( ColumnNames.CapIns_Trans) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString (Me.GetField (fields.CapIns_Trans, ColumnNames.CapIns_Trans))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull ( ColumnNames.CapIns_Trans )
				Else
					CapIns_Trans = MyBase.SetStringAsString (Value)
				End If
			End Set
		End Property

		Public Overridable Property s_CondPag_trans As String
			Get
				If Me.IsColumnNull ( ColumnNames.CondPag_trans) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString (Me.GetField (fields.CondPag_trans, ColumnNames.CondPag_trans))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull ( ColumnNames.CondPag_trans )
				Else
					CondPag_trans = MyBase.SetByteAsString (Value)
				End If
			End Set
		End Property

		Public Overridable Property s_CodForn_trans As String
			Get
				If Me.IsColumnNull ( ColumnNames.CodForn_trans) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString (Me.GetField (fields.CodForn_trans, ColumnNames.CodForn_trans))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull ( ColumnNames.CodForn_trans )
				Else
					CodForn_trans = MyBase.SetIntegerAsString (Value)
				End If
			End Set
		End Property

		Public Overridable Property s_CodEmp_trans As String
			Get
				If Me.IsColumnNull ( ColumnNames.CodEmp_trans) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString (Me.GetField (fields.CodEmp_trans, ColumnNames.CodEmp_trans))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull ( ColumnNames.CodEmp_trans )
				Else
					CodEmp_trans = MyBase.SetIntegerAsString (Value)
				End If
			End Set
		End Property

		''' <summary>
		''' The text form of the date depends on GetDateTimeAsString and SetDateTimeAsString in the
		''' base class. This property only adds the null/empty mapping.
		''' </summary>
		Public Overridable Property s_Datavenc_trans As String
			Get
				If Me.IsColumnNull ( ColumnNames.Datavenc_trans) Then
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString (Me.GetField (fields.Datavenc_trans, ColumnNames.Datavenc_trans))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull ( ColumnNames.Datavenc_trans )
				Else
					Datavenc_trans = MyBase.SetDateTimeAsString (Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Valor_trans As String
			Get
				If Me.IsColumnNull ( ColumnNames.Valor_trans) Then
					Return String.Empty
				Else
					Return MyBase.GetDoubleAsString (Me.GetField (fields.Valor_trans, ColumnNames.Valor_trans))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull ( ColumnNames.Valor_trans )
				Else
					Valor_trans = MyBase.SetDoubleAsString (Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Diluido_trans As String
			Get
				If Me.IsColumnNull ( ColumnNames.Diluido_trans) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString (Me.GetField (fields.Diluido_trans, ColumnNames.Diluido_trans))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull ( ColumnNames.Diluido_trans )
				Else
					Diluido_trans = MyBase.SetByteAsString (Value)
				End If
			End Set
		End Property

		Public Overridable Property s_HistLanc_Trans As String
			Get
				If Me.IsColumnNull ( ColumnNames.HistLanc_Trans) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString (Me.GetField (fields.HistLanc_Trans, ColumnNames.HistLanc_Trans))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull ( ColumnNames.HistLanc_Trans )
				Else
					HistLanc_Trans = MyBase.SetStringAsString (Value)
				End If
			End Set
		End Property

		Public Overridable Property s_CategMovFin_Trans As String
			Get
				If Me.IsColumnNull ( ColumnNames.CategMovFin_Trans) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString (Me.GetField (fields.CategMovFin_Trans, ColumnNames.CategMovFin_Trans))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull ( ColumnNames.CategMovFin_Trans )
				Else
					CategMovFin_Trans = MyBase.SetStringAsString (Value)
				End If
			End Set
		End Property

		Public Overridable Property s_HistLancPago_Trans As String
			Get
				If Me.IsColumnNull ( ColumnNames.HistLancPago_Trans) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString (Me.GetField (fields.HistLancPago_Trans, ColumnNames.HistLancPago_Trans))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull ( ColumnNames.HistLancPago_Trans )
				Else
					HistLancPago_Trans = MyBase.SetStringAsString (Value)
				End If
			End Set
		End Property

	''' <summary>
	''' This single MyFields instance supplies the Field slot that each typed property passes to
	''' GetField together with the column name.
	''' </summary>
	private fields as New MyFields()
	#End Region	

	#Region "es - Where"
	''' <summary>
		''' Encapsula a <see cref="WhereClause"></see> - contendo todas as demands de Transporte.
		''' </summary>
		''' <value>tipo da propriedade <see cref="WhereClause"></see></value>
		''' <remarks></remarks>
		Public ReadOnly Property Where() As WhereClause
			Get
				' Built once for each entity and handed Me. The WhereParameters it caches
				' therefore stay in place across queries until WhereClauseReset is called.
				If Me._whereClause Is Nothing Then
					Me._whereClause = New WhereClause(Me)
				End If

				Return Me._whereClause
			End Get
		End Property

		Dim _whereClause As WhereClause = Nothing
	#End Region	

	#Region "es - Aggregate"
	''' <summary>
		''' Encapsula a <see cref="AggregateClause"></see> - contendo todas as demands de Transporte.
		''' </summary>
		''' <value>tipo da propriedade <see cref="AggregateClause"></see></value>
		''' <remarks></remarks>
		Public ReadOnly Property Aggregate() As AggregateClause
			Get
				' Same lazy, per-entity caching as Where. The aggregate parameters persist until
				' AggregateClauseReset is called.
				If Me._aggregateClause Is Nothing Then
					Me._aggregateClause = New AggregateClause(Me)
				End If

				Return Me._aggregateClause
			End Get
		End Property
		Dim _aggregateClause As AggregateClause = Nothing
	#End Region	

	#Region "es - CreateParameters"
	''' <summary>
	''' The column list and the placeholders both come from the parameters that CreateParameters
	''' appended, in that order. Each column is the parameter name without "@" in brackets, and each
	''' placeholder is "?". With the thirteen parameters this gives "INSERT INTO [Transporte]
	''' ([Empresa_Trans],...,[HistLancPago_Trans]) VALUES (?,...,?)" with thirteen question marks.
	''' </summary>
	Protected Overrides Function GetInsertCommand() as UAUADODB.Command
        Dim cmd As UAUADODB.Command = New Command()
        Dim sb As StringBuilder = New StringBuilder()
        Dim sbValues As StringBuilder = New StringBuilder()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        For Each prm As Parameter In cmd.Parameters
            sb.Append("[")
            ' The bracketed column name is taken from the parameter name, not from ColumnNames.
            ' Renaming a column therefore means changing the "@" name in Parameters.
            sb.Append(prm.Name.Replace("@",""))
            sb.Append("],")
            sbValues.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma from each builder. This needs at least
        ' one parameter, which CreateParameters provides. The "?" placeholders are positional, so
        ' the values bind in the order of cmd.Parameters.
        cmd.CommandText = string.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sb.ToString(0, sb.Length - 1), sbValues.ToString(0, sbValues.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same thirteen parameters as the insert. The base GetSQLUpdate turns that collection
    ''' into the UPDATE text.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() as UAUADODB.Command
        Dim cmd As UAUADODB.Command = New Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function


    ''' <summary>
    ''' Only the six key parameters are appended, in the same order LoadByPrimaryKey uses. The
    ''' command text is the parameter declarations followed by a DELETE whose predicate comes from
    ''' GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() as UAUADODB.Command
        Dim sbValues As StringBuilder = New StringBuilder()
        Dim cmd As UAUADODB.Command = New Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Empresa_Trans)
        cmd.Parameters.Append(Parameters.Numcot_trans)
        cmd.Parameters.Append(Parameters.CodIns_trans)
        cmd.Parameters.Append(Parameters.CapIns_Trans)
        cmd.Parameters.Append(Parameters.CondPag_trans)
        cmd.Parameters.Append(Parameters.CodForn_trans)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText = cmd.CommandText + "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
        Return cmd
    End Function

	''' <summary>
	''' The append order here fixes the column order of the INSERT and the position of each "?"
	''' value, and the update command receives the same order. The six key columns come first. Each
	''' Parameters property builds a new Parameter on every read, so each command gets its own
	''' objects.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(Parameters.Empresa_Trans)
		cmd.Parameters.Append(Parameters.Numcot_trans)
		cmd.Parameters.Append(Parameters.CodIns_trans)
		cmd.Parameters.Append(Parameters.CapIns_Trans)
		cmd.Parameters.Append(Parameters.CondPag_trans)
		cmd.Parameters.Append(Parameters.CodForn_trans)
		cmd.Parameters.Append(Parameters.CodEmp_trans)
		cmd.Parameters.Append(Parameters.Datavenc_trans)
		cmd.Parameters.Append(Parameters.Valor_trans)
		cmd.Parameters.Append(Parameters.Diluido_trans)
		cmd.Parameters.Append(Parameters.HistLanc_Trans)
		cmd.Parameters.Append(Parameters.CategMovFin_Trans)
		cmd.Parameters.Append(Parameters.HistLancPago_Trans)
	End Sub

    ''' <summary>
    ''' Lists the six key columns in alphabetical order, which is not the parameter order above.
    ''' Code that pairs keys with parameters must match them by name, not by position.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {
            ColumnNames.CapIns_Trans,  ColumnNames.CodForn_trans,  ColumnNames.CodIns_trans,  ColumnNames.CondPag_trans,  ColumnNames.Empresa_Trans,  ColumnNames.Numcot_trans}
    End Function


    	#End Region	

	#Region "es - Functions"

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. Zero or a
    ''' negative Index gives the first row. An Index at or above RowCount steps forward RowCount - 1
    ''' times, to the last row. With RowCount 5, Item(2) makes two MoveNext calls and lands on the
    ''' third row, while Item(9) makes four. With no rows, only the Rewind runs.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For i As Int32 = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        Else
            If Index <= 0 Then
                MyBase.Rewind()
            Else
                MyBase.Rewind()
                For i As Int32 = 0 To Index - 1
                    MyBase.MoveNext()
                Next
            End If
        End If
    End Sub

	#End Region	
	
	#Region "es - Joins"
	''' <summary>
		''' Encapsula a <see cref="JoinsProxy"></see> - Contem todas as coleções de joins desta clase.
		''' </summary>
		''' <value>tipo da propriedade <see cref="JoinsProxy"></see></value>
		''' <remarks></remarks>
		Public ReadOnly Property Joins() As JoinsProxy
			Get
				' The first read creates the proxy and attaches it to the Query through SetJoins.
				' Later reads return the same proxy, so joins added through it stay on this
				' entity's query.
				If _joins Is Nothing Then
					_joins = New JoinsProxy()
					MyBase.Query.SetJoins(_joins)
				End If

				Return _joins
			End Get
		End Property

		Private _joins As JoinsProxy = Nothing
	#End Region	
	
	#Region "DML"
	''' <summary>
	''' Currently only the null check on the two string key fields. The bare Throw rethrows the
	''' original exception with its stack unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objTransporteInfo As TransporteInfo)
        Try
            ValidaDadosNotNull(objTransporteInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Private Sub ValidaDELETE(ByVal CapIns_Trans As String, ByVal CodForn_trans As Integer, ByVal CodIns_trans As String, ByVal CondPag_trans As Byte, ByVal Empresa_Trans As Short, ByVal Numcot_trans As Integer)
    End Sub
    ''' <summary>
    ''' Only the two String key fields can be Nothing; the other key fields are value types. An
    ''' empty string passes this check. If both are Nothing, e becomes "CodIns_trans,CapIns_Trans,"
    ''' (trailing comma included), and that list is passed to ExceptionValoresInvalidos.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objTransporteInfo As TransporteInfo)
        Dim e As String = ""
        Try

            If objTransporteInfo.CodIns_trans Is Nothing Then e &= "CodIns_trans,"
            If objTransporteInfo.CapIns_Trans Is Nothing Then e &= "CapIns_Trans,"
            If e <> "" Then Throw New ExceptionValoresInvalidos("", e)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Works like an upsert on the loaded rows. If rows are loaded, FindByPrimaryKey positions the
    ''' cursor on the matching row, and a new row is added only when the search ends at EOF.
    ''' Otherwise the found row is overwritten. With no rows loaded, a new row is added directly. In
    ''' every case the values copied below land on the current row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objTransporteInfo As TransporteInfo)
        Try
            ValidaDados(objTransporteInfo)
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objTransporteInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' The six key fields are copied without a null check and always get values from the
            ' info object.
            Me.Empresa_Trans = objTransporteInfo.Empresa_Trans
            Me.Numcot_trans = objTransporteInfo.Numcot_trans
            Me.CodIns_trans = objTransporteInfo.CodIns_trans
            Me.CapIns_Trans = objTransporteInfo.CapIns_Trans
            Me.CondPag_trans = objTransporteInfo.CondPag_trans
            Me.CodForn_trans = objTransporteInfo.CodForn_trans
            ' Each nullable non-key column is set to null on this row when it is null in the info
            ' object. This keeps an overwritten row from keeping its previous value.
            If objTransporteInfo.IsColumnNull(objTransporteInfo.ColumnNames.CodEmp_trans) Then
                SetColumnNull(objTransporteInfo.ColumnNames.CodEmp_trans)
            Else
                Me.CodEmp_trans = objTransporteInfo.CodEmp_trans
            End If
            If objTransporteInfo.IsColumnNull(objTransporteInfo.ColumnNames.Datavenc_trans) Then
                SetColumnNull(objTransporteInfo.ColumnNames.Datavenc_trans)
            Else
                Me.Datavenc_trans = objTransporteInfo.Datavenc_trans
            End If
            If objTransporteInfo.IsColumnNull(objTransporteInfo.ColumnNames.Valor_trans) Then
                SetColumnNull(objTransporteInfo.ColumnNames.Valor_trans)
            Else
                Me.Valor_trans = objTransporteInfo.Valor_trans
            End If
            ' Diluido_trans is copied unconditionally like the key fields, unlike the other
            ' non-key columns.
            Me.Diluido_trans = objTransporteInfo.Diluido_trans
            If objTransporteInfo.IsColumnNull(objTransporteInfo.ColumnNames.HistLanc_Trans) Then
                SetColumnNull(objTransporteInfo.ColumnNames.HistLanc_Trans)
            Else
                Me.HistLanc_Trans = objTransporteInfo.HistLanc_Trans
            End If
            If objTransporteInfo.IsColumnNull(objTransporteInfo.ColumnNames.CategMovFin_Trans) Then
                SetColumnNull(objTransporteInfo.ColumnNames.CategMovFin_Trans)
            Else
                Me.CategMovFin_Trans = objTransporteInfo.CategMovFin_Trans
            End If
            If objTransporteInfo.IsColumnNull(objTransporteInfo.ColumnNames.HistLancPago_Trans) Then
                SetColumnNull(objTransporteInfo.ColumnNames.HistLancPago_Trans)
            Else
                Me.HistLancPago_Trans = objTransporteInfo.HistLancPago_Trans
            End If


        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates before handing the info object to the base Insert, so a Nothing CodIns_trans or
    ''' CapIns_Trans never reaches the database call.
    ''' </summary>
    Public Sub Insert(ByVal objTransporteInfo As TransporteInfo)
        Try
            ValidaDados(objTransporteInfo)
            MyBase.Insert(objTransporteInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same validation as Insert. The base Alter receives the full info object.
    ''' </summary>
    Public Sub Alter(ByVal objTransporteInfo As TransporteInfo)
        Try
            ValidaDados(objTransporteInfo)
            MyBase.Alter(objTransporteInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds a TransporteInfo holding only the six key values and delegates to
    ''' Delete(TransporteInfo). The non-key fields are left unset, because only the key is needed.
    ''' </summary>
    Public Sub Delete(ByVal CapIns_Trans As String, ByVal CodForn_trans As Integer, ByVal CodIns_trans As String, ByVal CondPag_trans As Byte, ByVal Empresa_Trans As Short, ByVal Numcot_trans As Integer)
        Try
            ValidaDELETE(CapIns_Trans, CodForn_trans, CodIns_trans, CondPag_trans, Empresa_Trans, Numcot_trans)
            Dim obj As New TransporteInfo
            obj.Empresa_Trans = Empresa_Trans
            obj.Numcot_trans = Numcot_trans
            obj.CodIns_trans = CodIns_trans
            obj.CapIns_Trans = CapIns_Trans
            obj.CondPag_trans = CondPag_trans
            obj.CodForn_trans = CodForn_trans
            Delete(obj)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The base Delete runs first. If rows are loaded, the matching cached row is then removed so
    ''' the recordset agrees with the delete.
    ''' </summary>
    Public Sub Delete(ByVal objTransporteInfo As TransporteInfo)
        Dim BaixarTeste As Transporte = New Transporte
        Try
            ValidaDELETE(objTransporteInfo.CapIns_Trans, objTransporteInfo.CodForn_trans, objTransporteInfo.CodIns_trans, objTransporteInfo.CondPag_trans, objTransporteInfo.Empresa_Trans, objTransporteInfo.Numcot_trans)

            MyBase.Delete(objTransporteInfo)

            ' With no rows loaded there is nothing to synchronise, so the cursor and filter are
            ' left untouched.
            If MyBase.RowCount <> 0 Then
                ' The position and filter are stored before FindByPrimaryKey moves the cursor.
                ' RestaurarPosicaoFiltro puts them back once the local delete is done.
                MyBase.ArmazenarPosicaoEFiltro()

                ' A fresh object holding only the key values is used for the search, so
                ' FindByPrimaryKey sees just the key.
                Dim obj As New TransporteInfo
                obj.Empresa_Trans = objTransporteInfo.Empresa_Trans
                obj.Numcot_trans = objTransporteInfo.Numcot_trans
                obj.CodIns_trans = objTransporteInfo.CodIns_trans
                obj.CapIns_Trans = objTransporteInfo.CapIns_Trans
                obj.CondPag_trans = objTransporteInfo.CondPag_trans
                obj.CodForn_trans = objTransporteInfo.CodForn_trans
                MyBase.FindByPrimaryKey(obj)
                ' If the key is not among the loaded rows, the search ends at EOF and nothing is
                ' removed. Otherwise the current row is deleted and AcceptChanges is called for
                ' that same row before the position is restored.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As TransporteInfo
        Dim obj As New TransporteInfo
        ' An empty TransporteInfo is returned when the view is at BOF or EOF, that is, when
        ' there is no current row. Columns that are null here stay unset on the returned object.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            obj.Empresa_Trans = Me.Empresa_Trans
            obj.Numcot_trans = Me.Numcot_trans
            obj.CodIns_trans = Me.CodIns_trans
            obj.CapIns_Trans = Me.CapIns_Trans
            obj.CondPag_trans = Me.CondPag_trans
            obj.CodForn_trans = Me.CodForn_trans
            If Not IsColumnNull(ColumnNames.CodEmp_trans) Then
                obj.CodEmp_trans = Me.CodEmp_trans
            End If
            If Not IsColumnNull(ColumnNames.Datavenc_trans) Then
                obj.Datavenc_trans = Me.Datavenc_trans
            End If
            If Not IsColumnNull(ColumnNames.Valor_trans) Then
                obj.Valor_trans = Me.Valor_trans
            End If
            ' Diluido_trans is copied without a null check, mirroring AddNew. The other non-key
            ' columns are copied only when they are not null.
            obj.Diluido_trans = Me.Diluido_trans
            If Not IsColumnNull(ColumnNames.HistLanc_Trans) Then
                obj.HistLanc_Trans = Me.HistLanc_Trans
            End If
            If Not IsColumnNull(ColumnNames.CategMovFin_Trans) Then
                obj.CategMovFin_Trans = Me.CategMovFin_Trans
            End If
            If Not IsColumnNull(ColumnNames.HistLancPago_Trans) Then
                obj.HistLancPago_Trans = Me.HistLancPago_Trans
            End If

        End If
        Return obj
    End Function

#End Region

	#Region "DataTypeStruct"
	''' <summary>
		''' Armazena todos os tipos de datas dos parametros necessarios as demands de Transporte.
		''' </summary>
		''' <remarks></remarks>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class Parameters

			''' <summary>
			''' Each property creates a new Parameter on every read, using the column name with "@",
			''' the SQL type and a size. Strings carry their length (10, 30, 5 or 500), and the
			''' numeric and date types pass 0. Callers that need the same object twice must hold on
			''' to it.
			''' </summary>
			Public Shared ReadOnly Property Empresa_Trans As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter  ("@Empresa_Trans", SqlDbType.SmallInt , 0)
				End Get
			End Property

			Public Shared ReadOnly Property Numcot_trans As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter  ("@Numcot_trans", SqlDbType.Int , 0)
				End Get
			End Property

			Public Shared ReadOnly Property CodIns_trans As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter  ("@CodIns_trans", SqlDbType.VarChar , 10)
				End Get
			End Property

			Public Shared ReadOnly Property CapIns_Trans As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter  ("@CapIns_Trans", SqlDbType.VarChar , 30)
				End Get
			End Property

			Public Shared ReadOnly Property CondPag_trans As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter  ("@CondPag_trans", SqlDbType.TinyInt , 0)
				End Get
			End Property

			Public Shared ReadOnly Property CodForn_trans As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter  ("@CodForn_trans", SqlDbType.Int , 0)
				End Get
			End Property

			Public Shared ReadOnly Property CodEmp_trans As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter  ("@CodEmp_trans", SqlDbType.Int , 0)
				End Get
			End Property

			Public Shared ReadOnly Property Datavenc_trans As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter  ("@Datavenc_trans", SqlDbType.DateTime , 0)
				End Get
			End Property

			Public Shared ReadOnly Property Valor_trans As UAUADODB.Parameter
				Get
					' Valor_trans alone uses the adDouble overload with two extra size arguments,
					' 18 and 6, rather than a SqlDbType.
					Return UAUADODBUtil.CriaADODBAParameter  ("@Valor_trans", UAUADODB.DataTypeEnum.adDouble , 18 , CShort(6))
				End Get
			End Property

			Public Shared ReadOnly Property Diluido_trans As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter  ("@Diluido_trans", SqlDbType.TinyInt , 0)
				End Get
			End Property

			Public Shared ReadOnly Property HistLanc_Trans As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter  ("@HistLanc_Trans", SqlDbType.VarChar , 500)
				End Get
			End Property

			Public Shared ReadOnly Property CategMovFin_Trans As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter  ("@CategMovFin_Trans", SqlDbType.VarChar , 5)
				End Get
			End Property

			Public Shared ReadOnly Property HistLancPago_Trans As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter  ("@HistLancPago_Trans", SqlDbType.VarChar , 500)
				End Get
			End Property

		End Class
	#End Region	

	#Region "ColumnNames"
	''' <summary>
		''' Armazena o nome de todas as colunas utilizadas na demand e Banco de Dados de Transporte. 
		''' Pode ser utilizado para implementação de referencias fortes.
		''' </summary>
		''' <remarks></remarks>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class ColumnNames

			''' <summary>
			''' These constants equal the property names and the parameter names without "@".
			''' GetField, IsColumnNull, the key list and every Where, Aggregate and Join helper
			''' refer to columns through them.
			''' </summary>
			Public Const Empresa_Trans As String = "Empresa_Trans"
			Public Const Numcot_trans As String = "Numcot_trans"
			Public Const CodIns_trans As String = "CodIns_trans"
			Public Const CapIns_Trans As String = "CapIns_Trans"
			Public Const CondPag_trans As String = "CondPag_trans"
			Public Const CodForn_trans As String = "CodForn_trans"
			Public Const CodEmp_trans As String = "CodEmp_trans"
			Public Const Datavenc_trans As String = "Datavenc_trans"
			Public Const Valor_trans As String = "Valor_trans"
			Public Const Diluido_trans As String = "Diluido_trans"
			Public Const HistLanc_Trans As String = "HistLanc_Trans"
			Public Const CategMovFin_Trans As String = "CategMovFin_Trans"
			Public Const HistLancPago_Trans As String = "HistLancPago_Trans"

		End Class

		''' <summary>
		''' Holds one Field reference for each of the thirteen columns. The typed properties hand
		''' the matching slot to GetField.
		''' </summary>
		Private Class MyFields
			Private _Empresa_Trans As UAUADODB.Field
			Private _Numcot_trans As UAUADODB.Field
			Private _CodIns_trans As UAUADODB.Field
			Private _CapIns_Trans As UAUADODB.Field
			Private _CondPag_trans As UAUADODB.Field
			Private _CodForn_trans As UAUADODB.Field
			Private _CodEmp_trans As UAUADODB.Field
			Private _Datavenc_trans As UAUADODB.Field
			Private _Valor_trans As UAUADODB.Field
			Private _Diluido_trans As UAUADODB.Field
			Private _HistLanc_Trans As UAUADODB.Field
			Private _CategMovFin_Trans As UAUADODB.Field
			Private _HistLancPago_Trans As UAUADODB.Field

			Public Property Empresa_Trans As UAUADODB.Field
				Get
					Return _Empresa_Trans
				End Get
				Set(ByVal Value As UAUADODB.Field)
					_Empresa_Trans = Value
				End Set
			End Property

			Public Property Numcot_trans As UAUADODB.Field
				Get
					Return _Numcot_trans
				End Get
				Set(ByVal Value As UAUADODB.Field)
					_Numcot_trans = Value
				End Set
			End Property

			Public Property CodIns_trans As UAUADODB.Field
				Get
					Return _CodIns_trans
				End Get
				Set(ByVal Value As UAUADODB.Field)
					_CodIns_trans = Value
				End Set
			End Property

			Public Property CapIns_Trans As UAUADODB.Field
				Get
					Return _CapIns_Trans
				End Get
				Set(ByVal Value As UAUADODB.Field)
					_CapIns_Trans = Value
				End Set
			End Property

			Public Property CondPag_trans As UAUADODB.Field
				Get
					Return _CondPag_trans
				End Get
				Set(ByVal Value As UAUADODB.Field)
					_CondPag_trans = Value
				End Set
			End Property

			Public Property CodForn_trans As UAUADODB.Field
				Get
					Return _CodForn_trans
				End Get
				Set(ByVal Value As UAUADODB.Field)
					_CodForn_trans = Value
				End Set
			End Property

			Public Property CodEmp_trans As UAUADODB.Field
				Get
					Return _CodEmp_trans
				End Get
				Set(ByVal Value As UAUADODB.Field)
					_CodEmp_trans = Value
				End Set
			End Property

			Public Property Datavenc_trans As UAUADODB.Field
				Get
					Return _Datavenc_trans
				End Get
				Set(ByVal Value As UAUADODB.Field)
					_Datavenc_trans = Value
				End Set
			End Property

			Public Property Valor_trans As UAUADODB.Field
				Get
					Return _Valor_trans
				End Get
				Set(ByVal Value As UAUADODB.Field)
					_Valor_trans = Value
				End Set
			End Property

			Public Property Diluido_trans As UAUADODB.Field
				Get
					Return _Diluido_trans
				End Get
				Set(ByVal Value As UAUADODB.Field)
					_Diluido_trans = Value
				End Set
			End Property

			Public Property HistLanc_Trans As UAUADODB.Field
				Get
					Return _HistLanc_Trans
				End Get
				Set(ByVal Value As UAUADODB.Field)
					_HistLanc_Trans = Value
				End Set
			End Property

			Public Property CategMovFin_Trans As UAUADODB.Field
				Get
					Return _CategMovFin_Trans
				End Get
				Set(ByVal Value As UAUADODB.Field)
					_CategMovFin_Trans = Value
				End Set
			End Property

			Public Property HistLancPago_Trans As UAUADODB.Field
				Get
					Return _HistLancPago_Trans
				End Get
				Set(ByVal Value As UAUADODB.Field)
					_HistLancPago_Trans = Value
				End Set
			End Property
		End Class
	#End Region	

	#Region "Enumerado De Colunas - Uso não recomendado. Utilize referências fortes através da Propriedade Name!"

	''' <summary>
	''' COM-visible mirror of the ColumnNames constants, returned by ColumnNamesCOM. Each property
	''' returns the same literal as the constant of the same name, so the two must change together.
	''' </summary>
	<ComClass()>
	Public class TransporteColumnNames
	Public Sub New()

	End Sub
    Public ReadOnly Property Empresa_Trans As String
        Get
            Return "Empresa_Trans"
        End Get
    End Property
    Public ReadOnly Property Numcot_trans As String
        Get
            Return "Numcot_trans"
        End Get
    End Property
    Public ReadOnly Property CodIns_trans As String
        Get
            Return "CodIns_trans"
        End Get
    End Property
    Public ReadOnly Property CapIns_Trans As String
        Get
            Return "CapIns_Trans"
        End Get
    End Property
    Public ReadOnly Property CondPag_trans As String
        Get
            Return "CondPag_trans"
        End Get
    End Property
    Public ReadOnly Property CodForn_trans As String
        Get
            Return "CodForn_trans"
        End Get
    End Property
    Public ReadOnly Property CodEmp_trans As String
        Get
            Return "CodEmp_trans"
        End Get
    End Property
    Public ReadOnly Property Datavenc_trans As String
        Get
            Return "Datavenc_trans"
        End Get
    End Property
    Public ReadOnly Property Valor_trans As String
        Get
            Return "Valor_trans"
        End Get
    End Property
    Public ReadOnly Property Diluido_trans As String
        Get
            Return "Diluido_trans"
        End Get
    End Property
    Public ReadOnly Property HistLanc_Trans As String
        Get
            Return "HistLanc_Trans"
        End Get
    End Property
    Public ReadOnly Property CategMovFin_Trans As String
        Get
            Return "CategMovFin_Trans"
        End Get
    End Property
    Public ReadOnly Property HistLancPago_Trans As String
        Get
            Return "HistLancPago_Trans"
        End Get
    End Property
	End Class
	#End Region	

	#Region "Tear Off's - para SubQueries"

	#Region "WhereClause"
	''' <summary>
	''' Reached through the entity's Where property. It wraps the entity and caches one
	''' WhereParameter for each column, creating each through TearOff the first time that column is
	''' read.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class WhereClause

		#Region "WhereParameter TearOff's"
		''' <summary>
		''' Each read of a property here builds a new Equal WhereParameter and registers it on the
		''' entity's Query under QuerySource. Reading the same property twice therefore registers
		''' two conditions.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		

		Public ReadOnly Property Empresa_Trans() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_Trans, Parameters.Empresa_Trans, WhereParameter.Operand.Equal)
				' The registration is keyed by the entity's QuerySource. The parameter object is
				' returned so the caller can set its value after it is already on the query.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Numcot_trans() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Numcot_trans, Parameters.Numcot_trans, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodIns_trans() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CodIns_trans, Parameters.CodIns_trans, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CapIns_Trans() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CapIns_Trans, Parameters.CapIns_Trans, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CondPag_trans() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CondPag_trans, Parameters.CondPag_trans, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodForn_trans() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CodForn_trans, Parameters.CodForn_trans, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodEmp_trans() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CodEmp_trans, Parameters.CodEmp_trans, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Datavenc_trans() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Datavenc_trans, Parameters.Datavenc_trans, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Valor_trans() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_trans, Parameters.Valor_trans, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Diluido_trans() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Diluido_trans, Parameters.Diluido_trans, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property HistLanc_Trans() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.HistLanc_Trans, Parameters.HistLanc_Trans, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CategMovFin_Trans() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CategMovFin_Trans, Parameters.CategMovFin_Trans, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property HistLancPago_Trans() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.HistLancPago_Trans, Parameters.HistLancPago_Trans, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


			''' <summary>
			''' The WhereClause that owns this tear-off; through it the tear-off reaches the entity
			''' and its Query.
			''' </summary>
			Private _clause as WhereClause
		End Class
		#End Region	
		
		''' <summary>
		''' Caches the first tear-off result, so repeated reads add only one condition. For example,
		''' Where.Empresa_Trans read twice registers once, while Where.TearOff.Empresa_Trans read
		''' twice registers twice.
		''' </summary>
		Public ReadOnly Property Empresa_Trans() As WhereParameter
			Get
				If _Empresa_Trans_W Is Nothing Then
					_Empresa_Trans_W = TearOff.Empresa_Trans
				End If
				Return _Empresa_Trans_W
			End Get
		End Property

		Public ReadOnly Property Numcot_trans() As WhereParameter
			Get
				If _Numcot_trans_W Is Nothing Then
					_Numcot_trans_W = TearOff.Numcot_trans
				End If
				Return _Numcot_trans_W
			End Get
		End Property

		Public ReadOnly Property CodIns_trans() As WhereParameter
			Get
				If _CodIns_trans_W Is Nothing Then
					_CodIns_trans_W = TearOff.CodIns_trans
				End If
				Return _CodIns_trans_W
			End Get
		End Property

		Public ReadOnly Property CapIns_Trans() As WhereParameter
			Get
				If _CapIns_Trans_W Is Nothing Then
					_CapIns_Trans_W = TearOff.CapIns_Trans
				End If
				Return _CapIns_Trans_W
			End Get
		End Property

		Public ReadOnly Property CondPag_trans() As WhereParameter
			Get
				If _CondPag_trans_W Is Nothing Then
					_CondPag_trans_W = TearOff.CondPag_trans
				End If
				Return _CondPag_trans_W
			End Get
		End Property

		Public ReadOnly Property CodForn_trans() As WhereParameter
			Get
				If _CodForn_trans_W Is Nothing Then
					_CodForn_trans_W = TearOff.CodForn_trans
				End If
				Return _CodForn_trans_W
			End Get
		End Property

		Public ReadOnly Property CodEmp_trans() As WhereParameter
			Get
				If _CodEmp_trans_W Is Nothing Then
					_CodEmp_trans_W = TearOff.CodEmp_trans
				End If
				Return _CodEmp_trans_W
			End Get
		End Property

		Public ReadOnly Property Datavenc_trans() As WhereParameter
			Get
				If _Datavenc_trans_W Is Nothing Then
					_Datavenc_trans_W = TearOff.Datavenc_trans
				End If
				Return _Datavenc_trans_W
			End Get
		End Property

		Public ReadOnly Property Valor_trans() As WhereParameter
			Get
				If _Valor_trans_W Is Nothing Then
					_Valor_trans_W = TearOff.Valor_trans
				End If
				Return _Valor_trans_W
			End Get
		End Property

		Public ReadOnly Property Diluido_trans() As WhereParameter
			Get
				If _Diluido_trans_W Is Nothing Then
					_Diluido_trans_W = TearOff.Diluido_trans
				End If
				Return _Diluido_trans_W
			End Get
		End Property

		Public ReadOnly Property HistLanc_Trans() As WhereParameter
			Get
				If _HistLanc_Trans_W Is Nothing Then
					_HistLanc_Trans_W = TearOff.HistLanc_Trans
				End If
				Return _HistLanc_Trans_W
			End Get
		End Property

		Public ReadOnly Property CategMovFin_Trans() As WhereParameter
			Get
				If _CategMovFin_Trans_W Is Nothing Then
					_CategMovFin_Trans_W = TearOff.CategMovFin_Trans
				End If
				Return _CategMovFin_Trans_W
			End Get
		End Property

		Public ReadOnly Property HistLancPago_Trans() As WhereParameter
			Get
				If _HistLancPago_Trans_W Is Nothing Then
					_HistLancPago_Trans_W = TearOff.HistLancPago_Trans
				End If
				Return _HistLancPago_Trans_W
			End Get
		End Property


		''' <summary>
		''' One cache slot for each column. A slot is filled on first read and set back to Nothing
		''' only by WhereClauseReset.
		''' </summary>
		Private _Empresa_Trans_W As WhereParameter = Nothing
		Private _Numcot_trans_W As WhereParameter = Nothing
		Private _CodIns_trans_W As WhereParameter = Nothing
		Private _CapIns_Trans_W As WhereParameter = Nothing
		Private _CondPag_trans_W As WhereParameter = Nothing
		Private _CodForn_trans_W As WhereParameter = Nothing
		Private _CodEmp_trans_W As WhereParameter = Nothing
		Private _Datavenc_trans_W As WhereParameter = Nothing
		Private _Valor_trans_W As WhereParameter = Nothing
		Private _Diluido_trans_W As WhereParameter = Nothing
		Private _HistLanc_Trans_W As WhereParameter = Nothing
		Private _CategMovFin_Trans_W As WhereParameter = Nothing
		Private _HistLancPago_Trans_W As WhereParameter = Nothing


		''' <summary>
		''' Both halves are needed. Clearing only the caches would leave the old conditions
		''' registered on the Query. Flushing only the Query would leave these properties returning
		''' objects that are no longer registered.
		''' </summary>
		Public Sub WhereClauseReset()

		_Empresa_Trans_W = Nothing
		_Numcot_trans_W = Nothing
		_CodIns_trans_W = Nothing
		_CapIns_Trans_W = Nothing
		_CondPag_trans_W = Nothing
		_CodForn_trans_W = Nothing
		_CodEmp_trans_W = Nothing
		_Datavenc_trans_W = Nothing
		_Valor_trans_W = Nothing
		_Diluido_trans_W = Nothing
		_HistLanc_Trans_W = Nothing
		_CategMovFin_Trans_W = Nothing
		_HistLancPago_Trans_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The entity given by the Where property. The tear-off reaches it through _clause._entity
		''' to register conditions.
		''' </summary>
		Private _entity As BusinessEntity
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
				
		''' <summary>
		''' Created once for each WhereClause and reused.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

	End Class
	#End Region	

	#Region "AggregateClause"
	''' <summary>
	''' Reached through the entity's Aggregate property. It caches one AggregateParameter for each
	''' column in the same way WhereClause caches its conditions.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' The first read registers an aggregate on the Query through TearOff. Later reads return
		''' the cached object without registering again.
		''' </summary>
		Public ReadOnly Property Empresa_Trans() As AggregateParameter
			Get
				If _Empresa_Trans_W Is Nothing Then
					_Empresa_Trans_W = TearOff.Empresa_Trans
				End If
				Return _Empresa_Trans_W
			End Get
		End Property

		Public ReadOnly Property Numcot_trans() As AggregateParameter
			Get
				If _Numcot_trans_W Is Nothing Then
					_Numcot_trans_W = TearOff.Numcot_trans
				End If
				Return _Numcot_trans_W
			End Get
		End Property

		Public ReadOnly Property CodIns_trans() As AggregateParameter
			Get
				If _CodIns_trans_W Is Nothing Then
					_CodIns_trans_W = TearOff.CodIns_trans
				End If
				Return _CodIns_trans_W
			End Get
		End Property

		Public ReadOnly Property CapIns_Trans() As AggregateParameter
			Get
				If _CapIns_Trans_W Is Nothing Then
					_CapIns_Trans_W = TearOff.CapIns_Trans
				End If
				Return _CapIns_Trans_W
			End Get
		End Property

		Public ReadOnly Property CondPag_trans() As AggregateParameter
			Get
				If _CondPag_trans_W Is Nothing Then
					_CondPag_trans_W = TearOff.CondPag_trans
				End If
				Return _CondPag_trans_W
			End Get
		End Property

		Public ReadOnly Property CodForn_trans() As AggregateParameter
			Get
				If _CodForn_trans_W Is Nothing Then
					_CodForn_trans_W = TearOff.CodForn_trans
				End If
				Return _CodForn_trans_W
			End Get
		End Property

		Public ReadOnly Property CodEmp_trans() As AggregateParameter
			Get
				If _CodEmp_trans_W Is Nothing Then
					_CodEmp_trans_W = TearOff.CodEmp_trans
				End If
				Return _CodEmp_trans_W
			End Get
		End Property

		Public ReadOnly Property Datavenc_trans() As AggregateParameter
			Get
				If _Datavenc_trans_W Is Nothing Then
					_Datavenc_trans_W = TearOff.Datavenc_trans
				End If
				Return _Datavenc_trans_W
			End Get
		End Property

		Public ReadOnly Property Valor_trans() As AggregateParameter
			Get
				If _Valor_trans_W Is Nothing Then
					_Valor_trans_W = TearOff.Valor_trans
				End If
				Return _Valor_trans_W
			End Get
		End Property

		Public ReadOnly Property Diluido_trans() As AggregateParameter
			Get
				If _Diluido_trans_W Is Nothing Then
					_Diluido_trans_W = TearOff.Diluido_trans
				End If
				Return _Diluido_trans_W
			End Get
		End Property

		Public ReadOnly Property HistLanc_Trans() As AggregateParameter
			Get
				If _HistLanc_Trans_W Is Nothing Then
					_HistLanc_Trans_W = TearOff.HistLanc_Trans
				End If
				Return _HistLanc_Trans_W
			End Get
		End Property

		Public ReadOnly Property CategMovFin_Trans() As AggregateParameter
			Get
				If _CategMovFin_Trans_W Is Nothing Then
					_CategMovFin_Trans_W = TearOff.CategMovFin_Trans
				End If
				Return _CategMovFin_Trans_W
			End Get
		End Property

		Public ReadOnly Property HistLancPago_Trans() As AggregateParameter
			Get
				If _HistLancPago_Trans_W Is Nothing Then
					_HistLancPago_Trans_W = TearOff.HistLancPago_Trans
				End If
				Return _HistLancPago_Trans_W
			End Get
		End Property


		Private _Empresa_Trans_W As AggregateParameter = Nothing
		Private _Numcot_trans_W As AggregateParameter = Nothing
		Private _CodIns_trans_W As AggregateParameter = Nothing
		Private _CapIns_Trans_W As AggregateParameter = Nothing
		Private _CondPag_trans_W As AggregateParameter = Nothing
		Private _CodForn_trans_W As AggregateParameter = Nothing
		Private _CodEmp_trans_W As AggregateParameter = Nothing
		Private _Datavenc_trans_W As AggregateParameter = Nothing
		Private _Valor_trans_W As AggregateParameter = Nothing
		Private _Diluido_trans_W As AggregateParameter = Nothing
		Private _HistLanc_Trans_W As AggregateParameter = Nothing
		Private _CategMovFin_Trans_W As AggregateParameter = Nothing
		Private _HistLancPago_Trans_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cache slots and flushes the Query's aggregate parameters together, for the
		''' same reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_Trans_W = Nothing
		_Numcot_trans_W = Nothing
		_CodIns_trans_W = Nothing
		_CapIns_Trans_W = Nothing
		_CondPag_trans_W = Nothing
		_CodForn_trans_W = Nothing
		_CodEmp_trans_W = Nothing
		_Datavenc_trans_W = Nothing
		_Valor_trans_W = Nothing
		_Diluido_trans_W = Nothing
		_HistLanc_Trans_W = Nothing
		_CategMovFin_Trans_W = Nothing
		_HistLancPago_Trans_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		''' <summary>
		''' Set by the constructor. The tear-off reads it through _clause._entity.
		''' </summary>
		Private _entity As BusinessEntity
		
		''' <summary>
		''' Created on first read and kept for the life of this AggregateClause.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Every read builds and registers a new AggregateParameter. Unlike the where tear-off, no
		''' QuerySource is passed to AddAggregateParameter.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)>
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		Public ReadOnly Property Empresa_Trans() As AggregateParameter
			Get
				' The local is named where but holds an aggregate. It is returned after
				' registration so the caller can configure it.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_Trans, Parameters.Empresa_Trans)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Numcot_trans() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Numcot_trans, Parameters.Numcot_trans)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodIns_trans() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodIns_trans, Parameters.CodIns_trans)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CapIns_Trans() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CapIns_Trans, Parameters.CapIns_Trans)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CondPag_trans() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CondPag_trans, Parameters.CondPag_trans)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodForn_trans() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodForn_trans, Parameters.CodForn_trans)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodEmp_trans() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodEmp_trans, Parameters.CodEmp_trans)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Datavenc_trans() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Datavenc_trans, Parameters.Datavenc_trans)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Valor_trans() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_trans, Parameters.Valor_trans)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Diluido_trans() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Diluido_trans, Parameters.Diluido_trans)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property HistLanc_Trans() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.HistLanc_Trans, Parameters.HistLanc_Trans)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CategMovFin_Trans() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CategMovFin_Trans, Parameters.CategMovFin_Trans)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property HistLancPago_Trans() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.HistLancPago_Trans, Parameters.HistLancPago_Trans)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			''' <summary>
			''' The owning AggregateClause, used to reach the entity.
			''' </summary>
			Private _clause as AggregateClause
		End Class
		#End Region	

	End Class
	#End Region	

	#End Region	
	
	#Region "Relações Abstratas"
	''' <summary>
	''' Indexed by join alias. Each read for a known alias wraps the stored JoinParameter in a new
	''' JoinClause, and an unknown alias gives Nothing. The _J caches of a JoinClause therefore live
	''' only as long as that wrapper, while the conditions themselves stay on the shared
	''' JoinParameter.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Indexador.
		''' </summary>
		''' <param name="JoinedAlias">Identifica qual coleção será acessada</param>
		''' <value><see cref="JoinClause"></see> </value>
		''' <remarks>Encapsula a coleção vinculada a JoinClause</remarks>
		Default Public ReadOnly Property Item(JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					'alias é o name caso exista na coleção!
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class

	#Region "JoinClause"
	''' <summary>
	''' Exposes this table's columns as join conditions on one JoinParameter. Per-column values are
	''' cached in the _J fields, and AddJoinCondition covers conditions that point at another joined
	''' table.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinClause
		Private _Empresa_Trans_J As JoinCondition = Nothing
		Private _Numcot_trans_J As JoinCondition = Nothing
		Private _CodIns_trans_J As JoinCondition = Nothing
		Private _CapIns_Trans_J As JoinCondition = Nothing
		Private _CondPag_trans_J As JoinCondition = Nothing
		Private _CodForn_trans_J As JoinCondition = Nothing
		Private _CodEmp_trans_J As JoinCondition = Nothing
		Private _Datavenc_trans_J As JoinCondition = Nothing
		Private _Valor_trans_J As JoinCondition = Nothing
		Private _Diluido_trans_J As JoinCondition = Nothing
		Private _HistLanc_Trans_J As JoinCondition = Nothing
		Private _CategMovFin_Trans_J As JoinCondition = Nothing
		Private _HistLancPago_Trans_J As JoinCondition = Nothing

		''' <summary>
		''' The JoinParameter is shared with the JoinsProxy collection, so conditions added through
		''' any wrapper for the same alias end up in one place.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		#Region "JoinParameter TearOff's"
				
		''' <summary>
		''' Unlike the where and aggregate tear-offs, each property first looks up the column name
		''' in JoinConditions and reuses an existing condition. Repeated reads therefore never add
		''' duplicates.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)>
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
		Public ReadOnly Property Empresa_Trans() As JoinCondition
			Get
				dim joincond as JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_Trans) Then
					joincond = Me._clause.JoinConditions.Item(ColumnNames.Empresa_Trans)
				Else
					' New conditions are Equal and carry the literal table name "Transporte"
					' rather than QuerySource, and they are stored under the bare column name.
					joincond = New JoinCondition(ColumnNames.Empresa_Trans, Parameters.Empresa_Trans, "", WhereParameter.Operand.Equal, False, Nothing, "Transporte")
					Me._clause.AddJoinCondition(joincond)
				End If

				Return joincond
			End Get
		End Property

		Public ReadOnly Property Numcot_trans() As JoinCondition
			Get
				dim joincond as JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Numcot_trans) Then
					joincond = Me._clause.JoinConditions.Item(ColumnNames.Numcot_trans)
				Else
					joincond = New JoinCondition(ColumnNames.Numcot_trans, Parameters.Numcot_trans, "", WhereParameter.Operand.Equal, False, Nothing, "Transporte")
					Me._clause.AddJoinCondition(joincond)
				End If

				Return joincond
			End Get
		End Property

		Public ReadOnly Property CodIns_trans() As JoinCondition
			Get
				dim joincond as JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodIns_trans) Then
					joincond = Me._clause.JoinConditions.Item(ColumnNames.CodIns_trans)
				Else
					joincond = New JoinCondition(ColumnNames.CodIns_trans, Parameters.CodIns_trans, "", WhereParameter.Operand.Equal, False, Nothing, "Transporte")
					Me._clause.AddJoinCondition(joincond)
				End If

				Return joincond
			End Get
		End Property

		Public ReadOnly Property CapIns_Trans() As JoinCondition
			Get
				dim joincond as JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.CapIns_Trans) Then
					joincond = Me._clause.JoinConditions.Item(ColumnNames.CapIns_Trans)
				Else
					joincond = New JoinCondition(ColumnNames.CapIns_Trans, Parameters.CapIns_Trans, "", WhereParameter.Operand.Equal, False, Nothing, "Transporte")
					Me._clause.AddJoinCondition(joincond)
				End If

				Return joincond
			End Get
		End Property

		Public ReadOnly Property CondPag_trans() As JoinCondition
			Get
				dim joincond as JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.CondPag_trans) Then
					joincond = Me._clause.JoinConditions.Item(ColumnNames.CondPag_trans)
				Else
					joincond = New JoinCondition(ColumnNames.CondPag_trans, Parameters.CondPag_trans, "", WhereParameter.Operand.Equal, False, Nothing, "Transporte")
					Me._clause.AddJoinCondition(joincond)
				End If

				Return joincond
			End Get
		End Property

		Public ReadOnly Property CodForn_trans() As JoinCondition
			Get
				dim joincond as JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodForn_trans) Then
					joincond = Me._clause.JoinConditions.Item(ColumnNames.CodForn_trans)
				Else
					joincond = New JoinCondition(ColumnNames.CodForn_trans, Parameters.CodForn_trans, "", WhereParameter.Operand.Equal, False, Nothing, "Transporte")
					Me._clause.AddJoinCondition(joincond)
				End If

				Return joincond
			End Get
		End Property

		Public ReadOnly Property CodEmp_trans() As JoinCondition
			Get
				dim joincond as JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodEmp_trans) Then
					joincond = Me._clause.JoinConditions.Item(ColumnNames.CodEmp_trans)
				Else
					joincond = New JoinCondition(ColumnNames.CodEmp_trans, Parameters.CodEmp_trans, "", WhereParameter.Operand.Equal, False, Nothing, "Transporte")
					Me._clause.AddJoinCondition(joincond)
				End If

				Return joincond
			End Get
		End Property

		Public ReadOnly Property Datavenc_trans() As JoinCondition
			Get
				dim joincond as JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Datavenc_trans) Then
					joincond = Me._clause.JoinConditions.Item(ColumnNames.Datavenc_trans)
				Else
					joincond = New JoinCondition(ColumnNames.Datavenc_trans, Parameters.Datavenc_trans, "", WhereParameter.Operand.Equal, False, Nothing, "Transporte")
					Me._clause.AddJoinCondition(joincond)
				End If

				Return joincond
			End Get
		End Property

		Public ReadOnly Property Valor_trans() As JoinCondition
			Get
				dim joincond as JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Valor_trans) Then
					joincond = Me._clause.JoinConditions.Item(ColumnNames.Valor_trans)
				Else
					joincond = New JoinCondition(ColumnNames.Valor_trans, Parameters.Valor_trans, "", WhereParameter.Operand.Equal, False, Nothing, "Transporte")
					Me._clause.AddJoinCondition(joincond)
				End If

				Return joincond
			End Get
		End Property

		Public ReadOnly Property Diluido_trans() As JoinCondition
			Get
				dim joincond as JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Diluido_trans) Then
					joincond = Me._clause.JoinConditions.Item(ColumnNames.Diluido_trans)
				Else
					joincond = New JoinCondition(ColumnNames.Diluido_trans, Parameters.Diluido_trans, "", WhereParameter.Operand.Equal, False, Nothing, "Transporte")
					Me._clause.AddJoinCondition(joincond)
				End If

				Return joincond
			End Get
		End Property

		Public ReadOnly Property HistLanc_Trans() As JoinCondition
			Get
				dim joincond as JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.HistLanc_Trans) Then
					joincond = Me._clause.JoinConditions.Item(ColumnNames.HistLanc_Trans)
				Else
					joincond = New JoinCondition(ColumnNames.HistLanc_Trans, Parameters.HistLanc_Trans, "", WhereParameter.Operand.Equal, False, Nothing, "Transporte")
					Me._clause.AddJoinCondition(joincond)
				End If

				Return joincond
			End Get
		End Property

		Public ReadOnly Property CategMovFin_Trans() As JoinCondition
			Get
				dim joincond as JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.CategMovFin_Trans) Then
					joincond = Me._clause.JoinConditions.Item(ColumnNames.CategMovFin_Trans)
				Else
					joincond = New JoinCondition(ColumnNames.CategMovFin_Trans, Parameters.CategMovFin_Trans, "", WhereParameter.Operand.Equal, False, Nothing, "Transporte")
					Me._clause.AddJoinCondition(joincond)
				End If

				Return joincond
			End Get
		End Property

		Public ReadOnly Property HistLancPago_Trans() As JoinCondition
			Get
				dim joincond as JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.HistLancPago_Trans) Then
					joincond = Me._clause.JoinConditions.Item(ColumnNames.HistLancPago_Trans)
				Else
					joincond = New JoinCondition(ColumnNames.HistLancPago_Trans, Parameters.HistLancPago_Trans, "", WhereParameter.Operand.Equal, False, Nothing, "Transporte")
					Me._clause.AddJoinCondition(joincond)
				End If

				Return joincond
			End Get
		End Property


			''' <summary>
			''' The JoinParameter that the conditions are read from and added to.
			''' </summary>
			Private _clause as JoinParameter
		End Class
		#End Region	

		''' <summary>
		''' Both result-column methods act on the shared JoinParameter. A column added here stays
		''' for every wrapper of the alias until ClearResultColumn is called.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub


		''' <summary>
		''' Clears the conditions on the shared JoinParameter, which affects every wrapper for this
		''' alias. The _J fields cached in this wrapper are set back to Nothing with them.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_Trans_J = Nothing
			Me._Numcot_trans_J = Nothing
			Me._CodIns_trans_J = Nothing
			Me._CapIns_Trans_J = Nothing
			Me._CondPag_trans_J = Nothing
			Me._CodForn_trans_J = Nothing
			Me._CodEmp_trans_J = Nothing
			Me._Datavenc_trans_J = Nothing
			Me._Valor_trans_J = Nothing
			Me._Diluido_trans_J = Nothing
			Me._HistLanc_Trans_J = Nothing
			Me._CategMovFin_Trans_J = Nothing
			Me._HistLancPago_Trans_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim jcond As JoinCondition
			Dim JoinedParameterName As String

			'Fix ResultColumn Name
			If FromJoinClause Is Nothing Then
				JoinedParameterName = ColumnParameter.Name.Replace("@", "")
			Else
				'Sempre chegue em JoinParameters
				JoinedParameterName = "[" & FromJoinClause._joinparameter.JoinedAlias & "]" & ".[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If


			'Avoiding duplication
			If Me._joinparameter.JoinConditions.ContainsKey(JoinedParameterName) Then
				' If the key already exists, the stored condition is returned and the Operand
				' passed to this call is not applied to it.
				jcond = Me._joinparameter.JoinConditions.Item(JoinedParameterName)
			Else

				'ColumnParameter representa o WhereParameter da JoinedTable
				'ResultColumnFromJoinTable è opcional e se quiser devolver qq coisa da Joined em ARS.
				jcond = New JoinCondition(JoinedParameterName, ColumnParameter, "", Operand, False, Nothing, Nothing)

				' Unlike the tear-off conditions, these are created with Nothing in place of the
				' table name.
				Me._joinparameter.AddJoinCondition(jcond)
			End If

			Return jcond
		End Function

		''' <summary>
		''' Caches the tear-off result in this wrapper. Because the tear-off already reuses existing
		''' conditions, a new wrapper for the same alias returns the same stored condition.
		''' </summary>
		Public ReadOnly Property Empresa_Trans() As JoinCondition
			Get
				If _Empresa_Trans_J Is Nothing Then
					_Empresa_Trans_J = TearOff.Empresa_Trans
				End If
				Return _Empresa_Trans_J
			End Get
		End Property

		Public ReadOnly Property Numcot_trans() As JoinCondition
			Get
				If _Numcot_trans_J Is Nothing Then
					_Numcot_trans_J = TearOff.Numcot_trans
				End If
				Return _Numcot_trans_J
			End Get
		End Property

		Public ReadOnly Property CodIns_trans() As JoinCondition
			Get
				If _CodIns_trans_J Is Nothing Then
					_CodIns_trans_J = TearOff.CodIns_trans
				End If
				Return _CodIns_trans_J
			End Get
		End Property

		Public ReadOnly Property CapIns_Trans() As JoinCondition
			Get
				If _CapIns_Trans_J Is Nothing Then
					_CapIns_Trans_J = TearOff.CapIns_Trans
				End If
				Return _CapIns_Trans_J
			End Get
		End Property

		Public ReadOnly Property CondPag_trans() As JoinCondition
			Get
				If _CondPag_trans_J Is Nothing Then
					_CondPag_trans_J = TearOff.CondPag_trans
				End If
				Return _CondPag_trans_J
			End Get
		End Property

		Public ReadOnly Property CodForn_trans() As JoinCondition
			Get
				If _CodForn_trans_J Is Nothing Then
					_CodForn_trans_J = TearOff.CodForn_trans
				End If
				Return _CodForn_trans_J
			End Get
		End Property

		Public ReadOnly Property CodEmp_trans() As JoinCondition
			Get
				If _CodEmp_trans_J Is Nothing Then
					_CodEmp_trans_J = TearOff.CodEmp_trans
				End If
				Return _CodEmp_trans_J
			End Get
		End Property

		Public ReadOnly Property Datavenc_trans() As JoinCondition
			Get
				If _Datavenc_trans_J Is Nothing Then
					_Datavenc_trans_J = TearOff.Datavenc_trans
				End If
				Return _Datavenc_trans_J
			End Get
		End Property

		Public ReadOnly Property Valor_trans() As JoinCondition
			Get
				If _Valor_trans_J Is Nothing Then
					_Valor_trans_J = TearOff.Valor_trans
				End If
				Return _Valor_trans_J
			End Get
		End Property

		Public ReadOnly Property Diluido_trans() As JoinCondition
			Get
				If _Diluido_trans_J Is Nothing Then
					_Diluido_trans_J = TearOff.Diluido_trans
				End If
				Return _Diluido_trans_J
			End Get
		End Property

		Public ReadOnly Property HistLanc_Trans() As JoinCondition
			Get
				If _HistLanc_Trans_J Is Nothing Then
					_HistLanc_Trans_J = TearOff.HistLanc_Trans
				End If
				Return _HistLanc_Trans_J
			End Get
		End Property

		Public ReadOnly Property CategMovFin_Trans() As JoinCondition
			Get
				If _CategMovFin_Trans_J Is Nothing Then
					_CategMovFin_Trans_J = TearOff.CategMovFin_Trans
				End If
				Return _CategMovFin_Trans_J
			End Get
		End Property

		Public ReadOnly Property HistLancPago_Trans() As JoinCondition
			Get
				If _HistLancPago_Trans_J Is Nothing Then
					_HistLancPago_Trans_J = TearOff.HistLancPago_Trans
				End If
				Return _HistLancPago_Trans_J
			End Get
		End Property

		
		''' <summary>
		''' Shared with JoinsProxy and with every other wrapper for the same alias.
		''' </summary>
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
		''' <summary>
		''' The tear-off is built on the JoinParameter, not on this wrapper, so it reads and adds
		''' conditions directly on the shared object.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property
	End Class
	#End Region
	#End Region	

End Class
