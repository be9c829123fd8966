' Maps the TabAjusteApuracaoICMS table onto a SqlClientEntity. Twelve typed properties read and
' write the current row, and matching s_ properties expose each column as text, with the empty
' string standing for database null. Loading goes through LoadFromSql with SQL built from
' QuerySource. Insert, update and delete commands are assembled from the shared Parameters
' factory, and the append order in CreateParameters fixes the order of the positional
' placeholders. The Info-based AddNew, Insert and Alter check required values first, and the
' Delete overloads also drop any matching row from the loaded rows. Nested Where and Aggregate
' clauses register per-column parameters with the base Query, and Joins hands it a JoinsProxy.
Imports System.Text
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports UAUADODB


''' <summary>
''' Declared MustInherit, so callers work through a derived type. Every member acts on the rows
''' loaded into the base entity and on its current row. Which row is current depends on earlier
''' calls such as LoadAll, LoadByPrimaryKey, Item or FindByPrimaryKey.
''' </summary>
Public MustInherit Class _TabAjusteApuracaoICMS
    Inherits SqlClientEntity
    
    Public Sub New() 
        ' QuerySource is read by LoadAll, LoadByPrimaryKey, all three command builders and every
        ' where parameter the TearOff classes register. Changing this one string retargets all SQL
        ' this class builds.
        Me.QuerySource = "TabAjusteApuracaoICMS"
    End Sub
    
    ''' <summary>
    ''' Only forwards to the base, which leaves the new row's columns to be filled by the caller.
    ''' The Info overload further down is the one that validates and copies values.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub
    
    ''' <summary>
    ''' Passes no parameters and a plain text command, so every row and column of the table is
    ''' loaded. The table name is not bracketed here, while the other statements in this class wrap
    ''' it in square brackets. The Boolean result is whatever LoadFromSql reports.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parameters As ListDictionary = Nothing
        
    
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
        
    End Function

    
	''' <summary>
	''' Loads the row or rows whose key column matches the given value. The key value is bound
	''' through the parameter declaration that CriaDeclaracaoParametros writes in front of the
	''' SELECT. The matching condition itself comes from GetWherePrimaryKey, so it follows
	''' GetPrimaryKeyFields.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Codigo_taai As String) As Boolean

        ' Starts with an empty local, because at the first concatenation the statement must end
        ' with "WHERE " and the condition is only joined on when LoadFromSql is called.
        Dim parameters As ListDictionary = New ListDictionary()
        Dim where As String = ""
        
		' The dictionary key is a freshly created Codigo_taai parameter object (VarChar, size 10),
		' not the column name string. The value is the caller's string, passed as given.
		parameters.Add(_TabAjusteApuracaoICMS.Parameters.Codigo_taai, Codigo_taai)

    	' Declaration text comes first, so the SELECT that follows can refer to the declared
    	' parameter by name.
    	Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		sql &= "SELECT * FROM [" + Me.QuerySource + "] WHERE " + where
        
        where = Me.GetWherePrimaryKey()
		' The statement sent is the declaration prefix, then "SELECT * FROM
		' [TabAjusteApuracaoICMS] WHERE ", then the base's primary-key condition. Leaving out the
		' reassignment of where just above would send a statement that ends in a bare WHERE.
		Return MyBase.LoadFromSql(sql + where, parameters, CommandTypeEnum.adCmdText)
        
    End Function

    
    
''' <summary>
''' Holds the column-name object created on first use, so ColumnNamesCOM hands back the same
''' instance on every later call.
''' </summary>
Private arm As TabAjusteApuracaoICMSColumnNames
		
		''' <summary>
		''' Gives the column names as instance properties of a ComClass type. The shared constants
		''' in ColumnNames are marked ComVisible(False), so COM callers cannot reach them. Each
		''' property returns the same string as the matching constant.
		''' </summary>
		Public Function ColumnNamesCOM() As TabAjusteApuracaoICMSColumnNames
			If (arm Is Nothing) Then
					arm = New TabAjusteApuracaoICMSColumnNames()
			End If
			Return arm
		End Function
        
		
    ''' <summary>
    ''' One UAUADODB.Field slot per column. Each typed property and its s_ counterpart pass the same
    ''' slot, together with the column name, to GetField, so both views of a column go through one
    ''' slot.
    ''' </summary>
    Private fields as new MyFields()

    ''' <summary>
    ''' The typed accessors read and write the current row through GetString and SetString and do no
    ''' null checks of their own. For a column that may be null, test IsColumnNull first or use the
    ''' s_ form. This is the only key column listed by GetPrimaryKeyFields, and its command
    ''' parameter is VarChar with size 10.
    ''' </summary>
    Public Overridable Property Codigo_taai() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Codigo_taai, ColumnNames.Codigo_taai))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Codigo_taai, ColumnNames.Codigo_taai), Value)
        End Set
    End Property

    ''' <summary>
    ''' Required by ValidaDadosNotNull when it arrives in an Info, and bound as VarChar with size
    ''' 255 in commands.
    ''' </summary>
    Public Overridable Property Descricao_taai() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Descricao_taai, ColumnNames.Descricao_taai))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Descricao_taai, ColumnNames.Descricao_taai), Value)
        End Set
    End Property

    ''' <summary>
    ''' The Byte range, 0 to 255, lines up with the TinyInt type its command parameter is created
    ''' with. No validation here limits the values further.
    ''' </summary>
    Public Overridable Property TipoAjuste_taai() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoAjuste_taai, ColumnNames.TipoAjuste_taai))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoAjuste_taai, ColumnNames.TipoAjuste_taai), Value)
        End Set
    End Property

    ''' <summary>
    ''' One of only two columns, together with DataFim_taai, that AddNew and GetInfoData treat as
    ''' nullable. Its parameter is VarChar with size 155.
    ''' </summary>
    Public Overridable Property DispositivoLegal_taai() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.DispositivoLegal_taai, ColumnNames.DispositivoLegal_taai))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.DispositivoLegal_taai, ColumnNames.DispositivoLegal_taai), Value)
        End Set
    End Property

    ''' <summary>
    ''' Required. ValidaDadosNotNull rejects an Info whose value is still the default Date, so a
    ''' start date must be set before AddNew, Insert or Alter.
    ''' </summary>
    Public Overridable Property DataInicio_taai() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataInicio_taai, ColumnNames.DataInicio_taai))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataInicio_taai, ColumnNames.DataInicio_taai), Value)
        End Set
    End Property

    ''' <summary>
    ''' Nullable like DispositivoLegal_taai. AddNew copies a null through with SetColumnNull instead
    ''' of assigning a date.
    ''' </summary>
    Public Overridable Property DataFim_taai() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataFim_taai, ColumnNames.DataFim_taai))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataFim_taai, ColumnNames.DataFim_taai), Value)
        End Set
    End Property

    ''' <summary>
    ''' Required in Info objects. Its command parameter is VarChar with size 8, the narrowest text
    ''' column here.
    ''' </summary>
    Public Overridable Property UsrCad_taai() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_taai, ColumnNames.UsrCad_taai))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_taai, ColumnNames.UsrCad_taai), Value)
        End Set
    End Property

    ''' <summary>
    ''' Required in the same way as DataInicio_taai: the default Date in an Info is treated as
    ''' missing.
    ''' </summary>
    Public Overridable Property DataCad_taai() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_taai, ColumnNames.DataCad_taai))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_taai, ColumnNames.DataCad_taai), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte column bound as TinyInt. ValidaDadosNotNull does not check it, so an Info that never
    ''' sets it passes along the Byte default of 0.
    ''' </summary>
    Public Overridable Property AtInat_taai() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.AtInat_taai, ColumnNames.AtInat_taai))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.AtInat_taai, ColumnNames.AtInat_taai), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte column bound as TinyInt and, like AtInat_taai, not checked by ValidaDadosNotNull.
    ''' </summary>
    Public Overridable Property Finalidade_taai() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Finalidade_taai, ColumnNames.Finalidade_taai))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Finalidade_taai, ColumnNames.Finalidade_taai), Value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean column bound as Bit. An unset Info value reaches the row as False, because
    ''' validation does not check it.
    ''' </summary>
    Public Overridable Property AliquotaICMSFixa_taai() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.AliquotaICMSFixa_taai, ColumnNames.AliquotaICMSFixa_taai))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.AliquotaICMSFixa_taai, ColumnNames.AliquotaICMSFixa_taai), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double column. Its command parameter is the only one built from an ADODB DataTypeEnum value
    ''' with two extra numbers, 18 and 6, instead of a SqlDbType.
    ''' </summary>
    Public Overridable Property PorcICMS_taai() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.PorcICMS_taai, ColumnNames.PorcICMS_taai))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.PorcICMS_taai, ColumnNames.PorcICMS_taai), Value)
        End Set
    End Property


    ''' <summary>
    ''' Text view of the column. The getter returns "" for a null column without calling the
    ''' conversion helper. The setter turns "" into database null, and any other string passes
    ''' through SetStringAsString into the typed property. VB's = treats Nothing as equal to "", so
    ''' assigning Nothing also makes the column null.
    ''' </summary>
    Public Overridable Property s_Codigo_taai() As String
        Get
            If Me.IsColumnNull(ColumnNames.Codigo_taai) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Codigo_taai, ColumnNames.Codigo_taai))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull(ColumnNames.Codigo_taai)
            Else
                Me.Codigo_taai = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as s_Codigo_taai. Here an empty description is stored as null rather than as a
    ''' zero-length string, even though Info validation treats this column as required.
    ''' </summary>
    Public Overridable Property s_Descricao_taai() As String
        Get
            If Me.IsColumnNull(ColumnNames.Descricao_taai) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Descricao_taai, ColumnNames.Descricao_taai))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull(ColumnNames.Descricao_taai)
            Else
                Me.Descricao_taai = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Example: assigning "7" goes through SetByteAsString and then into TipoAjuste_taai, while
    ''' assigning "" makes the column null. Reading a null column returns "" without calling
    ''' GetByteAsString, so "" can mean null but never a stored number.
    ''' </summary>
    Public Overridable Property s_TipoAjuste_taai() As String
        Get
            If Me.IsColumnNull(ColumnNames.TipoAjuste_taai) Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoAjuste_taai, ColumnNames.TipoAjuste_taai))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull(ColumnNames.TipoAjuste_taai)
            Else
                Me.TipoAjuste_taai = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Here "" both marks the column null on write and is what a null column returns on read, so
    ''' the text form round-trips a null.
    ''' </summary>
    Public Overridable Property s_DispositivoLegal_taai() As String
        Get
            If Me.IsColumnNull(ColumnNames.DispositivoLegal_taai) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.DispositivoLegal_taai, ColumnNames.DispositivoLegal_taai))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull(ColumnNames.DispositivoLegal_taai)
            Else
                Me.DispositivoLegal_taai = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Setting "" nulls the start date directly on the row. The required-value check only runs on
    ''' Info objects passed to AddNew, Insert and Alter, so it does not stop this.
    ''' </summary>
    Public Overridable Property s_DataInicio_taai() As String
        Get
            If Me.IsColumnNull(ColumnNames.DataInicio_taai) Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataInicio_taai, ColumnNames.DataInicio_taai))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull(ColumnNames.DataInicio_taai)
            Else
                Me.DataInicio_taai = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' An empty string becomes a null end date. Any other text is parsed by SetDateTimeAsString
    ''' before it reaches DataFim_taai.
    ''' </summary>
    Public Overridable Property s_DataFim_taai() As String
        Get
            If Me.IsColumnNull(ColumnNames.DataFim_taai) Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataFim_taai, ColumnNames.DataFim_taai))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull(ColumnNames.DataFim_taai)
            Else
                Me.DataFim_taai = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern for the user column. "" is stored as null, not as an empty VarChar value.
    ''' </summary>
    Public Overridable Property s_UsrCad_taai() As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrCad_taai) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_taai, ColumnNames.UsrCad_taai))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull(ColumnNames.UsrCad_taai)
            Else
                Me.UsrCad_taai = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Like s_DataInicio_taai: this setter can null a column that the Info validation treats as
    ''' required.
    ''' </summary>
    Public Overridable Property s_DataCad_taai() As String
        Get
            If Me.IsColumnNull(ColumnNames.DataCad_taai) Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_taai, ColumnNames.DataCad_taai))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull(ColumnNames.DataCad_taai)
            Else
                Me.DataCad_taai = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A text view over the Byte column. "" means null, which differs from "0", which is a stored
    ''' zero.
    ''' </summary>
    Public Overridable Property s_AtInat_taai() As String
        Get
            If Me.IsColumnNull(ColumnNames.AtInat_taai) Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(fields.AtInat_taai, ColumnNames.AtInat_taai))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull(ColumnNames.AtInat_taai)
            Else
                Me.AtInat_taai = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same Byte pattern as s_AtInat_taai: null reads back as "", and any other text goes through
    ''' SetByteAsString.
    ''' </summary>
    Public Overridable Property s_Finalidade_taai() As String
        Get
            If Me.IsColumnNull(ColumnNames.Finalidade_taai) Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(fields.Finalidade_taai, ColumnNames.Finalidade_taai))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull(ColumnNames.Finalidade_taai)
            Else
                Me.Finalidade_taai = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' "" stands for null, which is a third state next to the True and False values of the typed
    ''' property.
    ''' </summary>
    Public Overridable Property s_AliquotaICMSFixa_taai() As String
        Get
            If Me.IsColumnNull(ColumnNames.AliquotaICMSFixa_taai) Then
                Return String.Empty
            End If
            Return MyBase.GetBooleanAsString(MyBase.GetField(fields.AliquotaICMSFixa_taai, ColumnNames.AliquotaICMSFixa_taai))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull(ColumnNames.AliquotaICMSFixa_taai)
            Else
                Me.AliquotaICMSFixa_taai = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' "" means null and is distinct from a stored 0. Text is converted by SetDoubleAsString before
    ''' it reaches the Double property.
    ''' </summary>
    Public Overridable Property s_PorcICMS_taai() As String
        Get
            If Me.IsColumnNull(ColumnNames.PorcICMS_taai) Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcICMS_taai, ColumnNames.PorcICMS_taai))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull(ColumnNames.PorcICMS_taai)
            Else
                Me.PorcICMS_taai = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Created on first use and kept for the life of the entity, so conditions added through Where
    ''' build up on one WhereClause until WhereClauseReset runs.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Hands the same WhereClause, which is bound to this entity, to every caller.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Cached like _whereClause, so aggregate parameters accumulate on a single AggregateClause.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Builds an INSERT that lists every column in the order CreateParameters appends them, with
    ''' one positional placeholder per column. The parameter values are not set here.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        Dim cmdfx As New StringBuilder
        Dim cmdvl As New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        ' Each column name comes from stripping "@" off the parameter name. This depends on every
        ' parameter in Parameters being named "@" followed by the exact column name.
        For Each p As UAUADODB.Parameter In cmd.Parameters
            cmdfx.Append("[")
            cmdfx.Append(p.Name.Replace("@", ""))
            cmdfx.Append("],")
            cmdvl.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from each builder. With the twelve
        ' parameters this gives "[Codigo_taai],...,[PorcICMS_taai]" and twelve "?" marks.
        ' CreateParameters always appends parameters, so neither builder is empty when it is
        ' trimmed.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
                Me.QuerySource, _
                cmdfx.ToString(0, cmdfx.Length - 1), _
                cmdvl.ToString(0, cmdvl.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same twelve parameters as the insert. The statement text comes from the base
    ''' GetSQLUpdate, which is given that parameter collection in its appended order.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass

        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Binds only the key parameter. Its text is the declaration prefix from
    ''' CriaDeclaracaoParametros followed by a DELETE using the same GetWherePrimaryKey condition
    ''' that LoadByPrimaryKey uses.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmdUpdate As New StringBuilder
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass

        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(_TabAjusteApuracaoICMS.Parameters.Codigo_taai)

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' The append order here is the binding order for the positional "?" marks in the insert.
    ''' Reordering, adding or removing a line changes the column list and the value positions
    ''' together, so each column keeps its own value only if all three stay in step.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(_TabAjusteApuracaoICMS.Parameters.Codigo_taai)
        cmd.Parameters.Append(_TabAjusteApuracaoICMS.Parameters.Descricao_taai)
        cmd.Parameters.Append(_TabAjusteApuracaoICMS.Parameters.TipoAjuste_taai)
        cmd.Parameters.Append(_TabAjusteApuracaoICMS.Parameters.DispositivoLegal_taai)
        cmd.Parameters.Append(_TabAjusteApuracaoICMS.Parameters.DataInicio_taai)
        cmd.Parameters.Append(_TabAjusteApuracaoICMS.Parameters.DataFim_taai)
        cmd.Parameters.Append(_TabAjusteApuracaoICMS.Parameters.UsrCad_taai)
        cmd.Parameters.Append(_TabAjusteApuracaoICMS.Parameters.DataCad_taai)
        cmd.Parameters.Append(_TabAjusteApuracaoICMS.Parameters.AtInat_taai)
        cmd.Parameters.Append(_TabAjusteApuracaoICMS.Parameters.Finalidade_taai)
        cmd.Parameters.Append(_TabAjusteApuracaoICMS.Parameters.AliquotaICMSFixa_taai)
        cmd.Parameters.Append(_TabAjusteApuracaoICMS.Parameters.PorcICMS_taai)

    End Sub

    ''' <summary>
    ''' Reports a single key column. Adding a key column would also require changing
    ''' LoadByPrimaryKey and GetDeleteCommand, which each bind only Codigo_taai.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Return New String() {_TabAjusteApuracaoICMS.ColumnNames.Codigo_taai}

    End Function

    ''' <summary>
    ''' Moves the cursor to a zero-based row and returns nothing. Each call rewinds and walks
    ''' forward from the first row, so the cost grows with Index. The caller then reads the row
    ''' through the column properties.
    ''' </summary>
    Public Sub Item(ByVal Index as Integer)

        ' At or beyond RowCount, the loop steps once per row after the first, so the cursor
        ' ends on the last row. With 3 rows, Item(3) and Item(7) both take two steps.
        If(Index >= Me.RowCount) Then
            Me.Rewind()
            For i As Integer = 0 to Me.RowCount - 2
                Me.MoveNext
            Next
            Return
        End If

        ' Zero and negative indexes both stop on the first row, so Item(-5) has the same effect as
        ' Item(0).
        If(Index <= 0) Then 
            Me.Rewind()
            Return
        End If

        ' In range, the loop runs Index times. With 3 rows, Item(2) takes two MoveNext steps from
        ' the first row and stops on the third row.
        Me.Rewind()
        For i As Integer = 0 to Index - 1
			Me.MoveNext
		Next
    End Sub

    ''' <summary>
    ''' Filled the first time Joins is read.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' The first read creates the proxy and registers it with Query.SetJoins, and later reads
    ''' return that same proxy. This means SetJoins runs once per entity, and every join added
    ''' through the proxy is seen by the same query.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

#Region "AddNew-Insert-Alter-Delete Customizads"

    ''' <summary>
    ''' Single entry point for the Info checks used by AddNew, Insert and Alter. The bare Throw
    ''' rethrows the caught exception with its original stack.
    ''' </summary>
    Private Sub ValidaDados(ByVal objTabAjusteApuracaoICMSInfo As TabAjusteApuracaoICMSInfo)
        Try
            Me.ValidaDadosNotNull(objTabAjusteApuracaoICMSInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Codigo_taai As String)
    End Sub

    ''' <summary>
    ''' Gathers the names of every missing required value into StrCampos before throwing, so one
    ''' exception reports them all instead of only the first.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objTabAjusteApuracaoICMSInfo As TabAjusteApuracaoICMSInfo)
        Dim StrCampos As String = ""
        Try
	
            ' Only Nothing counts as missing for the text columns. An empty string passes this
            ' check.
            If objTabAjusteApuracaoICMSInfo.Codigo_taai Is Nothing Then
                StrCampos = StrCampos & "Codigo_taai,"
            End If

            If objTabAjusteApuracaoICMSInfo.Descricao_taai Is Nothing Then
                StrCampos = StrCampos & "Descricao_taai,"
            End If

            ' The literal #12:00:00 AM# has no date part, so it equals the default Date, midnight
            ' on 1 January of year 1. An Info whose date was never set is therefore caught, while
            ' midnight on any real date passes.
            If objTabAjusteApuracaoICMSInfo.DataInicio_taai = #12:00:00 AM# Then
                StrCampos = StrCampos & "DataInicio_taai,"
            End If

            If objTabAjusteApuracaoICMSInfo.UsrCad_taai Is Nothing Then
                StrCampos = StrCampos & "UsrCad_taai,"
            End If

            If objTabAjusteApuracaoICMSInfo.DataCad_taai = #12:00:00 AM# Then
                StrCampos = StrCampos & "DataCad_taai,"
            End If


	        ' Example: an Info with Codigo_taai left as Nothing and DataCad_taai never set gives
	        ' StrCampos "Codigo_taai,DataCad_taai,", trailing comma included. That string is
	        ' passed as the second argument of ExceptionValoresInvalidos.
	        If Not StrCampos = "" Then
                Throw New ExceptionValoresInvalidos("", StrCampos)				
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Writes an Info into the loaded rows. It either adds a new row or writes into the row left
    ''' current after FindByPrimaryKey. Nothing here sends the change to the database.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objTabAjusteApuracaoICMSInfo As TabAjusteApuracaoICMSInfo)
        Try
            ValidaDados(objTabAjusteApuracaoICMSInfo)
            ' When rows are loaded, FindByPrimaryKey runs first, and a new row is added only if
            ' the view is at EOF afterwards. Otherwise the assignments below overwrite whatever
            ' row is current. With no rows loaded, a new row is always added.
            If Me.RowCount <> 0 Then
                FindByPrimaryKey(objTabAjusteApuracaoICMSInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            'TabAjusteApuracaoICMS
            Codigo_taai = objTabAjusteApuracaoICMSInfo.Codigo_taai
            Descricao_taai = objTabAjusteApuracaoICMSInfo.Descricao_taai
            TipoAjuste_taai = objTabAjusteApuracaoICMSInfo.TipoAjuste_taai
            ' For the two nullable columns, a null in the Info becomes SetColumnNull on this row.
            ' Assigning the typed value instead would store the Info's default rather than null.
            If objTabAjusteApuracaoICMSInfo.IsColumnNull(objTabAjusteApuracaoICMSInfo.ColumnNames.DispositivoLegal_taai) Then
                Me.SetColumnNull(objTabAjusteApuracaoICMSInfo.ColumnNames.DispositivoLegal_taai)
            Else
                DispositivoLegal_taai = objTabAjusteApuracaoICMSInfo.DispositivoLegal_taai
            End If
            ' The required dates are copied as they are. Validation above has already rejected
            ' default dates, so a non-default value is written.
            DataInicio_taai = objTabAjusteApuracaoICMSInfo.DataInicio_taai
            If objTabAjusteApuracaoICMSInfo.IsColumnNull(objTabAjusteApuracaoICMSInfo.ColumnNames.DataFim_taai) Then
                Me.SetColumnNull(objTabAjusteApuracaoICMSInfo.ColumnNames.DataFim_taai)
            Else
                DataFim_taai = objTabAjusteApuracaoICMSInfo.DataFim_taai
            End If
            UsrCad_taai = objTabAjusteApuracaoICMSInfo.UsrCad_taai
            DataCad_taai = objTabAjusteApuracaoICMSInfo.DataCad_taai
            ' The Byte, Boolean and Double columns are copied without null checks, so an Info that
            ' never set them writes 0 or False.
            AtInat_taai = objTabAjusteApuracaoICMSInfo.AtInat_taai
            Finalidade_taai = objTabAjusteApuracaoICMSInfo.Finalidade_taai
            AliquotaICMSFixa_taai = objTabAjusteApuracaoICMSInfo.AliquotaICMSFixa_taai
            PorcICMS_taai = objTabAjusteApuracaoICMSInfo.PorcICMS_taai
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before MyBase.Insert. If it throws, the base insert is not reached.
    ''' </summary>
    Public Sub Insert(ByVal objTabAjusteApuracaoICMSInfo As TabAjusteApuracaoICMSInfo)
        Try
            ValidaDados(objTabAjusteApuracaoICMSInfo)
            MyBase.Insert(objTabAjusteApuracaoICMSInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same order as Insert: an Info missing a required value never reaches MyBase.Alter.
    ''' </summary>
    Public Sub Alter(ByVal objTabAjusteApuracaoICMSInfo As TabAjusteApuracaoICMSInfo)
        'Valida dados caso preciso
        Try
            ValidaDados(objTabAjusteApuracaoICMSInfo)
            MyBase.Alter(objTabAjusteApuracaoICMSInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an Info holding only the key and passes it to the Info overload of Delete.
    ''' ValidaDados is not run on this partial Info, so the empty required fields do not block the
    ''' deletion.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Codigo_taai As String)
        'Valida dados caso preciso
        Try
            ValidaDELETE(Codigo_taai)
            Dim objTabAjusteApuracaoICMS As New TabAjusteApuracaoICMSInfo
            objTabAjusteApuracaoICMS.Codigo_taai = Codigo_taai
            Me.Delete(objTabAjusteApuracaoICMS)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base first, then brings the loaded rows in line by removing the row with
    ''' the same key from the view.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objTabAjusteApuracaoICMSInfo As TabAjusteApuracaoICMSInfo)

        Dim objTabAjusteApuracaoICMS As New TabAjusteApuracaoICMS
        Try
            ValidaDELETE(objTabAjusteApuracaoICMSInfo.Codigo_taai)
            MyBase.Delete(objTabAjusteApuracaoICMSInfo)
            ' With no rows loaded, there is nothing local to remove and the position is left
            ' alone.
            If Me.RowCount <> 0 Then
                ' ArmazenarPosicaoEFiltro is called before the search and RestaurarPosicaoFiltro
                ' after the local delete. Whatever the first one records is put back at the end,
                ' so the two calls must stay paired around FindByPrimaryKey.
                Me.ArmazenarPosicaoEFiltro()
                ' A fresh Info carrying only the key is used for the search, so the other values
                ' in the caller's Info play no part in finding the row.
                Dim FilteredTable As New TabAjusteApuracaoICMSInfo
                FilteredTable.Codigo_taai = objTabAjusteApuracaoICMSInfo.Codigo_taai
                Me.FindByPrimaryKey(FilteredTable)

                ' At EOF no row with that key is loaded, so only the database delete has taken
                ' effect.
                If Not Me.DefaultView.EOF Then
                    ' Deletes the found row from the view and then accepts changes on the current
                    ' row only. Other pending edits in the loaded rows are not accepted by this
                    ' call.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Copies the current row into a new Info. The test skips the copy when the view is at EOF or
    ''' BOF, that is, when it has no current row. In that case the Info comes back with default
    ''' values.
    ''' </summary>
    Public Function GetInfoData() As TabAjusteApuracaoICMSInfo
        Dim objTabAjusteApuracaoICMSInfo As New TabAjusteApuracaoICMSInfo
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objTabAjusteApuracaoICMSInfo.Codigo_taai = Codigo_taai
            objTabAjusteApuracaoICMSInfo.Descricao_taai = Descricao_taai
            objTabAjusteApuracaoICMSInfo.TipoAjuste_taai = TipoAjuste_taai
            ' Only the two nullable columns are checked before copying. Their Info fields keep
            ' their defaults when the row holds null, while the other columns are read straight
            ' through the typed getters.
            If Not Me.IsColumnNull(ColumnNames.DispositivoLegal_taai) Then
                objTabAjusteApuracaoICMSInfo.DispositivoLegal_taai = DispositivoLegal_taai
            End If
            objTabAjusteApuracaoICMSInfo.DataInicio_taai = DataInicio_taai
            If Not Me.IsColumnNull(ColumnNames.DataFim_taai) Then
                objTabAjusteApuracaoICMSInfo.DataFim_taai = DataFim_taai
            End If
            objTabAjusteApuracaoICMSInfo.UsrCad_taai = UsrCad_taai
            objTabAjusteApuracaoICMSInfo.DataCad_taai = DataCad_taai
            objTabAjusteApuracaoICMSInfo.AtInat_taai = AtInat_taai
            objTabAjusteApuracaoICMSInfo.Finalidade_taai = Finalidade_taai
            objTabAjusteApuracaoICMSInfo.AliquotaICMSFixa_taai = AliquotaICMSFixa_taai
            objTabAjusteApuracaoICMSInfo.PorcICMS_taai = PorcICMS_taai
        End If
        Return objTabAjusteApuracaoICMSInfo
    End Function


    ''' <summary>
    ''' A shared factory with one property per column. Each property calls CriaADODBAParameter on
    ''' every access rather than returning a stored object. Each name is "@" followed by the column
    ''' name, which GetInsertCommand and AddJoinCondition rely on when they strip "@".
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Codigo_taai() As UAUADODB.Parameter
            Get
                ' The sizes passed here (10, 255, 155 and 8 for the text columns) are what every
                ' command and where parameter for these columns is created with, so they must
                ' follow the table's column widths.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Codigo_taai", SqlDbType.VarChar, 10)

            End Get
        End Property

        Public Shared ReadOnly Property Descricao_taai() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Descricao_taai", SqlDbType.VarChar, 255)

            End Get
        End Property

        Public Shared ReadOnly Property TipoAjuste_taai() As UAUADODB.Parameter
            Get
                ' Size 0 is passed for the fixed-size types: TinyInt here, and DateTime and Bit
                ' further down.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoAjuste_taai", SqlDbType.TinyInt, 0)

            End Get
        End Property

        Public Shared ReadOnly Property DispositivoLegal_taai() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DispositivoLegal_taai", SqlDbType.VarChar, 155)

            End Get
        End Property

        Public Shared ReadOnly Property DataInicio_taai() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataInicio_taai", SqlDbType.DateTime, 0)

            End Get
        End Property

        Public Shared ReadOnly Property DataFim_taai() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataFim_taai", SqlDbType.DateTime, 0)

            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_taai() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_taai", SqlDbType.VarChar, 8)

            End Get
        End Property

        Public Shared ReadOnly Property DataCad_taai() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_taai", SqlDbType.DateTime, 0)

            End Get
        End Property

        Public Shared ReadOnly Property AtInat_taai() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AtInat_taai", SqlDbType.TinyInt, 0)

            End Get
        End Property

        Public Shared ReadOnly Property Finalidade_taai() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Finalidade_taai", SqlDbType.TinyInt, 0)

            End Get
        End Property

        Public Shared ReadOnly Property AliquotaICMSFixa_taai() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AliquotaICMSFixa_taai", SqlDbType.Bit, 0)

            End Get
        End Property

        Public Shared ReadOnly Property PorcICMS_taai() As UAUADODB.Parameter
            Get
                ' Uses a different overload of CriaADODBAParameter: an ADODB DataTypeEnum member
                ' in place of a SqlDbType, plus a fourth argument.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PorcICMS_taai", UAUADODB.DataTypeEnum.adDouble, 18, 6)

            End Get
        End Property


    End Class


    ''' <summary>
    ''' An instance-based, COM-exposed twin of ColumnNames, reached through ColumnNamesCOM. Each
    ''' property returns the same literal as the matching constant, so a renamed column must be
    ''' changed in both classes.
    ''' </summary>
    <ComClass()> _
    Public Class TabAjusteApuracaoICMSColumnNames
        Public ReadOnly Property Codigo_taai() As String	
                Get
                    Return "Codigo_taai"			
                End Get
        End Property
        Public ReadOnly Property Descricao_taai() As String	
                Get
                    Return "Descricao_taai"			
                End Get
        End Property
        Public ReadOnly Property TipoAjuste_taai() As String	
                Get
                    Return "TipoAjuste_taai"			
                End Get
        End Property
        Public ReadOnly Property DispositivoLegal_taai() As String	
                Get
                    Return "DispositivoLegal_taai"			
                End Get
        End Property
        Public ReadOnly Property DataInicio_taai() As String	
                Get
                    Return "DataInicio_taai"			
                End Get
        End Property
        Public ReadOnly Property DataFim_taai() As String	
                Get
                    Return "DataFim_taai"			
                End Get
        End Property
        Public ReadOnly Property UsrCad_taai() As String	
                Get
                    Return "UsrCad_taai"			
                End Get
        End Property
        Public ReadOnly Property DataCad_taai() As String	
                Get
                    Return "DataCad_taai"			
                End Get
        End Property
        Public ReadOnly Property AtInat_taai() As String	
                Get
                    Return "AtInat_taai"			
                End Get
        End Property
        Public ReadOnly Property Finalidade_taai() As String	
                Get
                    Return "Finalidade_taai"			
                End Get
        End Property
        Public ReadOnly Property AliquotaICMSFixa_taai() As String	
                Get
                    Return "AliquotaICMSFixa_taai"			
                End Get
        End Property
        Public ReadOnly Property PorcICMS_taai() As String	
                Get
                    Return "PorcICMS_taai"			
                End Get
        End Property

    End Class


    ''' <summary>
    ''' Constant names used by the property accessors, the IsColumnNull and SetColumnNull calls,
    ''' GetPrimaryKeyFields and the where and aggregate parameters. Each must match the database
    ''' column name exactly.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames
        Public Const Codigo_taai As String = "Codigo_taai"
        Public Const Descricao_taai As String = "Descricao_taai"
        Public Const TipoAjuste_taai As String = "TipoAjuste_taai"
        Public Const DispositivoLegal_taai As String = "DispositivoLegal_taai"
        Public Const DataInicio_taai As String = "DataInicio_taai"
        Public Const DataFim_taai As String = "DataFim_taai"
        Public Const UsrCad_taai As String = "UsrCad_taai"
        Public Const DataCad_taai As String = "DataCad_taai"
        Public Const AtInat_taai As String = "AtInat_taai"
        Public Const Finalidade_taai As String = "Finalidade_taai"
        Public Const AliquotaICMSFixa_taai As String = "AliquotaICMSFixa_taai"
        Public Const PorcICMS_taai As String = "PorcICMS_taai"


    End Class


    ''' <summary>
    ''' Private holder for the per-column Field slots in fields. It only stores and returns what is
    ''' assigned and does no work of its own.
    ''' </summary>
    Private Class MyFields

        Private _Codigo_taai As UAUADODB.Field
        Private _Descricao_taai As UAUADODB.Field
        Private _TipoAjuste_taai As UAUADODB.Field
        Private _DispositivoLegal_taai As UAUADODB.Field
        Private _DataInicio_taai As UAUADODB.Field
        Private _DataFim_taai As UAUADODB.Field
        Private _UsrCad_taai As UAUADODB.Field
        Private _DataCad_taai As UAUADODB.Field
        Private _AtInat_taai As UAUADODB.Field
        Private _Finalidade_taai As UAUADODB.Field
        Private _AliquotaICMSFixa_taai As UAUADODB.Field
        Private _PorcICMS_taai As UAUADODB.Field

        Public Property Codigo_taai() As UAUADODB.Field
            Get
                Return _Codigo_taai
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Codigo_taai = Value
            End Set
        End Property

        Public Property Descricao_taai() As UAUADODB.Field
            Get
                Return _Descricao_taai
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Descricao_taai = Value
            End Set
        End Property

        Public Property TipoAjuste_taai() As UAUADODB.Field
            Get
                Return _TipoAjuste_taai
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _TipoAjuste_taai = Value
            End Set
        End Property

        Public Property DispositivoLegal_taai() As UAUADODB.Field
            Get
                Return _DispositivoLegal_taai
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DispositivoLegal_taai = Value
            End Set
        End Property

        Public Property DataInicio_taai() As UAUADODB.Field
            Get
                Return _DataInicio_taai
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataInicio_taai = Value
            End Set
        End Property

        Public Property DataFim_taai() As UAUADODB.Field
            Get
                Return _DataFim_taai
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataFim_taai = Value
            End Set
        End Property

        Public Property UsrCad_taai() As UAUADODB.Field
            Get
                Return _UsrCad_taai
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _UsrCad_taai = Value
            End Set
        End Property

        Public Property DataCad_taai() As UAUADODB.Field
            Get
                Return _DataCad_taai
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataCad_taai = Value
            End Set
        End Property

        Public Property AtInat_taai() As UAUADODB.Field
            Get
                Return _AtInat_taai
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _AtInat_taai = Value
            End Set
        End Property

        Public Property Finalidade_taai() As UAUADODB.Field
            Get
                Return _Finalidade_taai
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Finalidade_taai = Value
            End Set
        End Property

        Public Property AliquotaICMSFixa_taai() As UAUADODB.Field
            Get
                Return _AliquotaICMSFixa_taai
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _AliquotaICMSFixa_taai = Value
            End Set
        End Property

        Public Property PorcICMS_taai() As UAUADODB.Field
            Get
                Return _PorcICMS_taai
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _PorcICMS_taai = Value
            End Set
        End Property

    End Class


    ''' <summary>
    ''' Column-named entry points for filter conditions. Each property registers one equality
    ''' WhereParameter with the entity's Query the first time it is read, then returns that same
    ''' parameter.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Keeps the entity so the TearOff properties can register with its Query and QuerySource,
        ''' and so WhereClauseReset can flush that Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Created once per WhereClause, and reused by every cached column property.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property


        ''' <summary>
        ''' Example: reading Where.Codigo_taai twice registers one parameter and returns it both
        ''' times. Reading Where.TearOff.Codigo_taai twice registers two separate conditions on the
        ''' same column.
        ''' </summary>
        Private _Codigo_taai_W As WhereParameter = Nothing
        Public ReadOnly Property Codigo_taai() As WhereParameter
            Get
                If _Codigo_taai_W Is Nothing Then
                    _Codigo_taai_W = TearOff.Codigo_taai
                End If
                Return _Codigo_taai_W
            End Get
        End Property

        Private _Descricao_taai_W As WhereParameter = Nothing
        Public ReadOnly Property Descricao_taai() As WhereParameter
            Get
                If _Descricao_taai_W Is Nothing Then
                    _Descricao_taai_W = TearOff.Descricao_taai
                End If
                Return _Descricao_taai_W
            End Get
        End Property

        Private _TipoAjuste_taai_W As WhereParameter = Nothing
        Public ReadOnly Property TipoAjuste_taai() As WhereParameter
            Get
                If _TipoAjuste_taai_W Is Nothing Then
                    _TipoAjuste_taai_W = TearOff.TipoAjuste_taai
                End If
                Return _TipoAjuste_taai_W
            End Get
        End Property

        Private _DispositivoLegal_taai_W As WhereParameter = Nothing
        Public ReadOnly Property DispositivoLegal_taai() As WhereParameter
            Get
                If _DispositivoLegal_taai_W Is Nothing Then
                    _DispositivoLegal_taai_W = TearOff.DispositivoLegal_taai
                End If
                Return _DispositivoLegal_taai_W
            End Get
        End Property

        Private _DataInicio_taai_W As WhereParameter = Nothing
        Public ReadOnly Property DataInicio_taai() As WhereParameter
            Get
                If _DataInicio_taai_W Is Nothing Then
                    _DataInicio_taai_W = TearOff.DataInicio_taai
                End If
                Return _DataInicio_taai_W
            End Get
        End Property

        Private _DataFim_taai_W As WhereParameter = Nothing
        Public ReadOnly Property DataFim_taai() As WhereParameter
            Get
                If _DataFim_taai_W Is Nothing Then
                    _DataFim_taai_W = TearOff.DataFim_taai
                End If
                Return _DataFim_taai_W
            End Get
        End Property

        Private _UsrCad_taai_W As WhereParameter = Nothing
        Public ReadOnly Property UsrCad_taai() As WhereParameter
            Get
                If _UsrCad_taai_W Is Nothing Then
                    _UsrCad_taai_W = TearOff.UsrCad_taai
                End If
                Return _UsrCad_taai_W
            End Get
        End Property

        Private _DataCad_taai_W As WhereParameter = Nothing
        Public ReadOnly Property DataCad_taai() As WhereParameter
            Get
                If _DataCad_taai_W Is Nothing Then
                    _DataCad_taai_W = TearOff.DataCad_taai
                End If
                Return _DataCad_taai_W
            End Get
        End Property

        Private _AtInat_taai_W As WhereParameter = Nothing
        Public ReadOnly Property AtInat_taai() As WhereParameter
            Get
                If _AtInat_taai_W Is Nothing Then
                    _AtInat_taai_W = TearOff.AtInat_taai
                End If
                Return _AtInat_taai_W
            End Get
        End Property

        Private _Finalidade_taai_W As WhereParameter = Nothing
        Public ReadOnly Property Finalidade_taai() As WhereParameter
            Get
                If _Finalidade_taai_W Is Nothing Then
                    _Finalidade_taai_W = TearOff.Finalidade_taai
                End If
                Return _Finalidade_taai_W
            End Get
        End Property

        Private _AliquotaICMSFixa_taai_W As WhereParameter = Nothing
        Public ReadOnly Property AliquotaICMSFixa_taai() As WhereParameter
            Get
                If _AliquotaICMSFixa_taai_W Is Nothing Then
                    _AliquotaICMSFixa_taai_W = TearOff.AliquotaICMSFixa_taai
                End If
                Return _AliquotaICMSFixa_taai_W
            End Get
        End Property

        Private _PorcICMS_taai_W As WhereParameter = Nothing
        Public ReadOnly Property PorcICMS_taai() As WhereParameter
            Get
                If _PorcICMS_taai_W Is Nothing Then
                    _PorcICMS_taai_W = TearOff.PorcICMS_taai
                End If
                Return _PorcICMS_taai_W
            End Get
        End Property


        ''' <summary>
        ''' The entity whose Query receives every registered where parameter.
        ''' </summary>
        Private _entity As BusinessEntity

        ''' <summary>
        ''' Clears each cached parameter and then flushes the Query's where parameters. Both steps
        ''' are needed: after a reset, the next read of a column property creates and registers a
        ''' fresh parameter instead of handing back one that the Query no longer holds.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Codigo_taai_W = Nothing
            _Descricao_taai_W = Nothing
            _TipoAjuste_taai_W = Nothing
            _DispositivoLegal_taai_W = Nothing
            _DataInicio_taai_W = Nothing
            _DataFim_taai_W = Nothing
            _UsrCad_taai_W = Nothing
            _DataCad_taai_W = Nothing
            _AtInat_taai_W = Nothing
            _Finalidade_taai_W = Nothing
            _AliquotaICMSFixa_taai_W = Nothing
            _PorcICMS_taai_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Creates a new WhereParameter and registers it on every property read, with no caching.
        ''' Use it directly when one column needs more than one condition.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter


            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Each read builds the parameter from ColumnNames and a new Parameters object, starts
            ''' it with the Equal operand, and adds it to the Query under the entity's QuerySource.
            ''' </summary>
            Public ReadOnly Property Codigo_taai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Codigo_taai, Parameters.Codigo_taai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_taai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_taai, Parameters.Descricao_taai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoAjuste_taai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoAjuste_taai, Parameters.TipoAjuste_taai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DispositivoLegal_taai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DispositivoLegal_taai, Parameters.DispositivoLegal_taai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataInicio_taai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataInicio_taai, Parameters.DataInicio_taai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataFim_taai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataFim_taai, Parameters.DataFim_taai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_taai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_taai, Parameters.UsrCad_taai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_taai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_taai, Parameters.DataCad_taai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_taai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_taai, Parameters.AtInat_taai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Finalidade_taai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Finalidade_taai, Parameters.Finalidade_taai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AliquotaICMSFixa_taai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AliquotaICMSFixa_taai, Parameters.AliquotaICMSFixa_taai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcICMS_taai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcICMS_taai, Parameters.PorcICMS_taai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause as WhereClause
        End Class

    End Class


    ''' <summary>
    ''' Same cached-per-column design as WhereClause, but it registers aggregate parameters with the
    ''' entity's Query.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _tearOff As TearOffAggregateParameter

        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property


        ''' <summary>
        ''' The first read goes through TearOff and registers one aggregate parameter for the
        ''' column, and later reads return that same parameter until AggregateClauseReset runs.
        ''' </summary>
        Private _Codigo_taai_W As AggregateParameter = Nothing
        Public ReadOnly Property Codigo_taai() As AggregateParameter
            Get
                If _Codigo_taai_W Is Nothing Then
                    _Codigo_taai_W = TearOff.Codigo_taai
                End If
                Return _Codigo_taai_W
            End Get
        End Property

        Private _Descricao_taai_W As AggregateParameter = Nothing
        Public ReadOnly Property Descricao_taai() As AggregateParameter
            Get
                If _Descricao_taai_W Is Nothing Then
                    _Descricao_taai_W = TearOff.Descricao_taai
                End If
                Return _Descricao_taai_W
            End Get
        End Property

        Private _TipoAjuste_taai_W As AggregateParameter = Nothing
        Public ReadOnly Property TipoAjuste_taai() As AggregateParameter
            Get
                If _TipoAjuste_taai_W Is Nothing Then
                    _TipoAjuste_taai_W = TearOff.TipoAjuste_taai
                End If
                Return _TipoAjuste_taai_W
            End Get
        End Property

        Private _DispositivoLegal_taai_W As AggregateParameter = Nothing
        Public ReadOnly Property DispositivoLegal_taai() As AggregateParameter
            Get
                If _DispositivoLegal_taai_W Is Nothing Then
                    _DispositivoLegal_taai_W = TearOff.DispositivoLegal_taai
                End If
                Return _DispositivoLegal_taai_W
            End Get
        End Property

        Private _DataInicio_taai_W As AggregateParameter = Nothing
        Public ReadOnly Property DataInicio_taai() As AggregateParameter
            Get
                If _DataInicio_taai_W Is Nothing Then
                    _DataInicio_taai_W = TearOff.DataInicio_taai
                End If
                Return _DataInicio_taai_W
            End Get
        End Property

        Private _DataFim_taai_W As AggregateParameter = Nothing
        Public ReadOnly Property DataFim_taai() As AggregateParameter
            Get
                If _DataFim_taai_W Is Nothing Then
                    _DataFim_taai_W = TearOff.DataFim_taai
                End If
                Return _DataFim_taai_W
            End Get
        End Property

        Private _UsrCad_taai_W As AggregateParameter = Nothing
        Public ReadOnly Property UsrCad_taai() As AggregateParameter
            Get
                If _UsrCad_taai_W Is Nothing Then
                    _UsrCad_taai_W = TearOff.UsrCad_taai
                End If
                Return _UsrCad_taai_W
            End Get
        End Property

        Private _DataCad_taai_W As AggregateParameter = Nothing
        Public ReadOnly Property DataCad_taai() As AggregateParameter
            Get
                If _DataCad_taai_W Is Nothing Then
                    _DataCad_taai_W = TearOff.DataCad_taai
                End If
                Return _DataCad_taai_W
            End Get
        End Property

        Private _AtInat_taai_W As AggregateParameter = Nothing
        Public ReadOnly Property AtInat_taai() As AggregateParameter
            Get
                If _AtInat_taai_W Is Nothing Then
                    _AtInat_taai_W = TearOff.AtInat_taai
                End If
                Return _AtInat_taai_W
            End Get
        End Property

        Private _Finalidade_taai_W As AggregateParameter = Nothing
        Public ReadOnly Property Finalidade_taai() As AggregateParameter
            Get
                If _Finalidade_taai_W Is Nothing Then
                    _Finalidade_taai_W = TearOff.Finalidade_taai
                End If
                Return _Finalidade_taai_W
            End Get
        End Property

        Private _AliquotaICMSFixa_taai_W As AggregateParameter = Nothing
        Public ReadOnly Property AliquotaICMSFixa_taai() As AggregateParameter
            Get
                If _AliquotaICMSFixa_taai_W Is Nothing Then
                    _AliquotaICMSFixa_taai_W = TearOff.AliquotaICMSFixa_taai
                End If
                Return _AliquotaICMSFixa_taai_W
            End Get
        End Property

        Private _PorcICMS_taai_W As AggregateParameter = Nothing
        Public ReadOnly Property PorcICMS_taai() As AggregateParameter
            Get
                If _PorcICMS_taai_W Is Nothing Then
                    _PorcICMS_taai_W = TearOff.PorcICMS_taai
                End If
                Return _PorcICMS_taai_W
            End Get
        End Property


        Private _entity As BusinessEntity

        ''' <summary>
        ''' Clears the cached aggregate parameters and flushes them from the Query, so the next read
        ''' of a column property registers a new one.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Codigo_taai_W = Nothing
            _Descricao_taai_W = Nothing
            _TipoAjuste_taai_W = Nothing
            _DispositivoLegal_taai_W = Nothing
            _DataInicio_taai_W = Nothing
            _DataFim_taai_W = Nothing
            _UsrCad_taai_W = Nothing
            _DataCad_taai_W = Nothing
            _AtInat_taai_W = Nothing
            _Finalidade_taai_W = Nothing
            _AliquotaICMSFixa_taai_W = Nothing
            _PorcICMS_taai_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' Every property read creates and registers a new AggregateParameter. Unlike the where
        ''' version, AddAggregateParameter is given no table name, and no operand is set.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter


            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Codigo_taai() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_taai, Parameters.Codigo_taai)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_taai() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_taai, Parameters.Descricao_taai)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoAjuste_taai() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoAjuste_taai, Parameters.TipoAjuste_taai)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DispositivoLegal_taai() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DispositivoLegal_taai, Parameters.DispositivoLegal_taai)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataInicio_taai() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataInicio_taai, Parameters.DataInicio_taai)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataFim_taai() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataFim_taai, Parameters.DataFim_taai)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_taai() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_taai, Parameters.UsrCad_taai)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_taai() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_taai, Parameters.DataCad_taai)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_taai() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_taai, Parameters.AtInat_taai)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Finalidade_taai() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Finalidade_taai, Parameters.Finalidade_taai)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AliquotaICMSFixa_taai() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AliquotaICMSFixa_taai, Parameters.AliquotaICMSFixa_taai)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcICMS_taai() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcICMS_taai, Parameters.PorcICMS_taai)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class

    End Class


    ''' <summary>
    ''' Wraps one JoinParameter from the JoinsProxy and gives column-named access to its join
    ''' conditions. Conditions live in that JoinParameter's JoinConditions dictionary, keyed by
    ''' string, so wrappers over the same JoinParameter share them.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Private _tearOff As TearOffJoinParameter

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property
        
        ''' <summary>
        ''' Adds a column from the joined table to the result through the wrapped JoinParameter. The
        ''' name is passed on unchecked.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        
        ''' <summary>
        ''' Removes every result column previously added through AddResultColumn on this
        ''' JoinParameter.
        ''' </summary>
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the shared dictionary and also clears this wrapper's cached conditions. Without
        ''' the second step, the column properties would keep returning conditions that are no
        ''' longer in the dictionary.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Codigo_taai_J = Nothing
            Me._Descricao_taai_J = Nothing
            Me._TipoAjuste_taai_J = Nothing
            Me._DispositivoLegal_taai_J = Nothing
            Me._DataInicio_taai_J = Nothing
            Me._DataFim_taai_J = Nothing
            Me._UsrCad_taai_J = Nothing
            Me._DataCad_taai_J = Nothing
            Me._AtInat_taai_J = Nothing
            Me._Finalidade_taai_J = Nothing
            Me._AliquotaICMSFixa_taai_J = Nothing
            Me._PorcICMS_taai_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the condition stored under a key derived from the column and the optional source
        ''' join, creating and adding it when the key is absent.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As _TabAjusteApuracaoICMS.JoinClause, _
            ByVal ColumnParameter As UAUADODB.Parameter, _
            Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition		

            Dim key as String

            ' Example: with no source join, the Codigo_taai parameter gives the key "Codigo_taai".
            ' With a source join whose alias is T2, the key is "[T2].[Codigo_taai]".
            If FromJoinClause Is Nothing Then
                key = ColumnParameter.Name.Replace("@", "")
            Else
                key = String.Format("[{0}].[{1}]", _
                    FromJoinClause._joinparameter.JoinedAlias, _
                    ColumnParameter.Name.Replace("@", ""))
            End If

            Dim clause as JoinCondition

            ' An existing key is returned unchanged, so the Operand passed on a later call is
            ' ignored.
            If Me._joinparameter.JoinConditions.ContainsKey(key) Then
                clause = Me._joinparameter.JoinConditions(key)
            Else
                ' New conditions use Operand and no alias table name, unlike the TearOff conditions,
                ' which name this table.
                clause = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(clause)
            End If

            Return clause
        End Function


        ''' <summary>
        ''' Cached on this wrapper only. A new wrapper from JoinsProxy starts empty, but TearOff
        ''' finds the same dictionary entry by key.
        ''' </summary>
        Private _Codigo_taai_J As JoinCondition = Nothing

        Public ReadOnly Property Codigo_taai() As JoinCondition
            Get
                If _Codigo_taai_J Is Nothing Then
                    _Codigo_taai_J = TearOff.Codigo_taai
                End If
                Return _Codigo_taai_J
            End Get
        End Property

        Private _Descricao_taai_J As JoinCondition = Nothing

        Public ReadOnly Property Descricao_taai() As JoinCondition
            Get
                If _Descricao_taai_J Is Nothing Then
                    _Descricao_taai_J = TearOff.Descricao_taai
                End If
                Return _Descricao_taai_J
            End Get
        End Property

        Private _TipoAjuste_taai_J As JoinCondition = Nothing

        Public ReadOnly Property TipoAjuste_taai() As JoinCondition
            Get
                If _TipoAjuste_taai_J Is Nothing Then
                    _TipoAjuste_taai_J = TearOff.TipoAjuste_taai
                End If
                Return _TipoAjuste_taai_J
            End Get
        End Property

        Private _DispositivoLegal_taai_J As JoinCondition = Nothing

        Public ReadOnly Property DispositivoLegal_taai() As JoinCondition
            Get
                If _DispositivoLegal_taai_J Is Nothing Then
                    _DispositivoLegal_taai_J = TearOff.DispositivoLegal_taai
                End If
                Return _DispositivoLegal_taai_J
            End Get
        End Property

        Private _DataInicio_taai_J As JoinCondition = Nothing

        Public ReadOnly Property DataInicio_taai() As JoinCondition
            Get
                If _DataInicio_taai_J Is Nothing Then
                    _DataInicio_taai_J = TearOff.DataInicio_taai
                End If
                Return _DataInicio_taai_J
            End Get
        End Property

        Private _DataFim_taai_J As JoinCondition = Nothing

        Public ReadOnly Property DataFim_taai() As JoinCondition
            Get
                If _DataFim_taai_J Is Nothing Then
                    _DataFim_taai_J = TearOff.DataFim_taai
                End If
                Return _DataFim_taai_J
            End Get
        End Property

        Private _UsrCad_taai_J As JoinCondition = Nothing

        Public ReadOnly Property UsrCad_taai() As JoinCondition
            Get
                If _UsrCad_taai_J Is Nothing Then
                    _UsrCad_taai_J = TearOff.UsrCad_taai
                End If
                Return _UsrCad_taai_J
            End Get
        End Property

        Private _DataCad_taai_J As JoinCondition = Nothing

        Public ReadOnly Property DataCad_taai() As JoinCondition
            Get
                If _DataCad_taai_J Is Nothing Then
                    _DataCad_taai_J = TearOff.DataCad_taai
                End If
                Return _DataCad_taai_J
            End Get
        End Property

        Private _AtInat_taai_J As JoinCondition = Nothing

        Public ReadOnly Property AtInat_taai() As JoinCondition
            Get
                If _AtInat_taai_J Is Nothing Then
                    _AtInat_taai_J = TearOff.AtInat_taai
                End If
                Return _AtInat_taai_J
            End Get
        End Property

        Private _Finalidade_taai_J As JoinCondition = Nothing

        Public ReadOnly Property Finalidade_taai() As JoinCondition
            Get
                If _Finalidade_taai_J Is Nothing Then
                    _Finalidade_taai_J = TearOff.Finalidade_taai
                End If
                Return _Finalidade_taai_J
            End Get
        End Property

        Private _AliquotaICMSFixa_taai_J As JoinCondition = Nothing

        Public ReadOnly Property AliquotaICMSFixa_taai() As JoinCondition
            Get
                If _AliquotaICMSFixa_taai_J Is Nothing Then
                    _AliquotaICMSFixa_taai_J = TearOff.AliquotaICMSFixa_taai
                End If
                Return _AliquotaICMSFixa_taai_J
            End Get
        End Property

        Private _PorcICMS_taai_J As JoinCondition = Nothing

        Public ReadOnly Property PorcICMS_taai() As JoinCondition
            Get
                If _PorcICMS_taai_J Is Nothing Then
                    _PorcICMS_taai_J = TearOff.PorcICMS_taai
                End If
                Return _PorcICMS_taai_J
            End Get
        End Property


        ''' <summary>
        ''' The join this wrapper edits. It is shared with the JoinsProxy it came from.
        ''' </summary>
        Private _joinparameter As JoinParameter

		''' <summary>
		''' Get-or-create access to this table's join conditions, keyed by the bare column name. A
		''' key made by AddJoinCondition without a source join is the same string, so the two routes
		''' return the same condition for a column.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffJoinParameter
        
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property Codigo_taai() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					' Looking the key up first keeps one condition per column in the dictionary,
					' however many wrappers or reads ask for it.
					If Me._clause.JoinConditions.ContainsKey("Codigo_taai") Then
						where = Me._clause.JoinConditions("Codigo_taai")
					Else
						' New conditions start with the Equal operand and name
						' TabAjusteApuracaoICMS as their table, which the AddJoinCondition route
						' leaves as Nothing.
						where = New JoinCondition("Codigo_taai", _TabAjusteApuracaoICMS.Parameters.Codigo_taai, "", WhereParameter.Operand.Equal, false, Nothing, "TabAjusteApuracaoICMS")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_taai() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("Descricao_taai") Then
						where = Me._clause.JoinConditions("Descricao_taai")
					Else
						where = New JoinCondition("Descricao_taai", _TabAjusteApuracaoICMS.Parameters.Descricao_taai, "", WhereParameter.Operand.Equal, false, Nothing, "TabAjusteApuracaoICMS")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property TipoAjuste_taai() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("TipoAjuste_taai") Then
						where = Me._clause.JoinConditions("TipoAjuste_taai")
					Else
						where = New JoinCondition("TipoAjuste_taai", _TabAjusteApuracaoICMS.Parameters.TipoAjuste_taai, "", WhereParameter.Operand.Equal, false, Nothing, "TabAjusteApuracaoICMS")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property DispositivoLegal_taai() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("DispositivoLegal_taai") Then
						where = Me._clause.JoinConditions("DispositivoLegal_taai")
					Else
						where = New JoinCondition("DispositivoLegal_taai", _TabAjusteApuracaoICMS.Parameters.DispositivoLegal_taai, "", WhereParameter.Operand.Equal, false, Nothing, "TabAjusteApuracaoICMS")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property DataInicio_taai() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("DataInicio_taai") Then
						where = Me._clause.JoinConditions("DataInicio_taai")
					Else
						where = New JoinCondition("DataInicio_taai", _TabAjusteApuracaoICMS.Parameters.DataInicio_taai, "", WhereParameter.Operand.Equal, false, Nothing, "TabAjusteApuracaoICMS")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property DataFim_taai() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("DataFim_taai") Then
						where = Me._clause.JoinConditions("DataFim_taai")
					Else
						where = New JoinCondition("DataFim_taai", _TabAjusteApuracaoICMS.Parameters.DataFim_taai, "", WhereParameter.Operand.Equal, false, Nothing, "TabAjusteApuracaoICMS")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_taai() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("UsrCad_taai") Then
						where = Me._clause.JoinConditions("UsrCad_taai")
					Else
						where = New JoinCondition("UsrCad_taai", _TabAjusteApuracaoICMS.Parameters.UsrCad_taai, "", WhereParameter.Operand.Equal, false, Nothing, "TabAjusteApuracaoICMS")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_taai() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("DataCad_taai") Then
						where = Me._clause.JoinConditions("DataCad_taai")
					Else
						where = New JoinCondition("DataCad_taai", _TabAjusteApuracaoICMS.Parameters.DataCad_taai, "", WhereParameter.Operand.Equal, false, Nothing, "TabAjusteApuracaoICMS")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_taai() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("AtInat_taai") Then
						where = Me._clause.JoinConditions("AtInat_taai")
					Else
						where = New JoinCondition("AtInat_taai", _TabAjusteApuracaoICMS.Parameters.AtInat_taai, "", WhereParameter.Operand.Equal, false, Nothing, "TabAjusteApuracaoICMS")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Finalidade_taai() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("Finalidade_taai") Then
						where = Me._clause.JoinConditions("Finalidade_taai")
					Else
						where = New JoinCondition("Finalidade_taai", _TabAjusteApuracaoICMS.Parameters.Finalidade_taai, "", WhereParameter.Operand.Equal, false, Nothing, "TabAjusteApuracaoICMS")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property AliquotaICMSFixa_taai() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("AliquotaICMSFixa_taai") Then
						where = Me._clause.JoinConditions("AliquotaICMSFixa_taai")
					Else
						where = New JoinCondition("AliquotaICMSFixa_taai", _TabAjusteApuracaoICMS.Parameters.AliquotaICMSFixa_taai, "", WhereParameter.Operand.Equal, false, Nothing, "TabAjusteApuracaoICMS")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property PorcICMS_taai() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("PorcICMS_taai") Then
						where = Me._clause.JoinConditions("PorcICMS_taai")
					Else
						where = New JoinCondition("PorcICMS_taai", _TabAjusteApuracaoICMS.Parameters.PorcICMS_taai, "", WhereParameter.Operand.Equal, false, Nothing, "TabAjusteApuracaoICMS")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property


			Private _clause as JoinParameter
		End Class
	End Class


	''' <summary>
	''' The joins collection registered with the Query through Joins. It adds alias-based access
	''' that returns JoinClause wrappers.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Builds a new JoinClause around the stored JoinParameter on every read, or returns
        ''' Nothing for an unknown alias. Callers should check for Nothing before chaining a column
        ''' property.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                
                Return Nothing
            End Get
        End Property
    End Class

End Class
