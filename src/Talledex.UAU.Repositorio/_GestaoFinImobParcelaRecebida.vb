' Maps one table, named by QuerySource, onto an ADO-backed entity. Typed properties read and write
' the current row, while the s_ properties do the same through strings, with an empty string
' meaning null. The Get*Command overrides build the INSERT, UPDATE and DELETE text that the base
' class runs. The info-based AddNew, Insert and Alter run ValidaDados first, Delete runs
' ValidaDELETE first, and GetInfoData copies the current row back out into an info object. Query
' building goes through the Where, Aggregate and Joins properties, each created once per entity,
' whose nested classes register parameters on the entity's Query using the shared Parameters and
' ColumnNames definitions. CreateParameters fixes the parameter order that the positional
' placeholders of the insert text depend on.
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Every command and clause below uses Me.QuerySource as the table name. ID_gfrec is both the only
''' key column and the identity column, as GetPrimaryKeyFields and GetIdentityField return.
''' </summary>
Public MustInherit Class _GestaoFinImobParcelaRecebida
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column, passed with the column name to MyBase.GetField on every
    ''' typed property read and write. This file never assigns the slots itself.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    Public Sub New()
        ' This table name is used bare by LoadAll and in brackets by every other SQL builder here.
        ' Setting it in the constructor makes sure it exists before any load or command is built.
        Me.QuerySource = "GestaoFinImobParcelaRecebida"
    End Sub


	''' <summary>
	''' Adds a row through the base class with no validation and no values copied. The overload
	''' taking an info object validates and fills the row.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

    ''' <summary>
    ''' Loads every row of the table. The parameter list is Nothing because the SQL text contains no
    ''' placeholders to declare.
    ''' </summary>
    Public Function LoadAll() As Boolean
		Dim parameters As System.Collections.Specialized.ListDictionary = Nothing

		' The table name is concatenated without brackets, unlike LoadByPrimaryKey and the command
		' builders.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Loads the rows whose ID_gfrec equals the argument. The SQL is built in three pieces, in this
	''' order: the declaration text that CriaDeclaracaoParametros produces from the parameter list,
	''' the SELECT of the bracketed table, and the WHERE text from GetWherePrimaryKey.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal ID_gfrec As Int64) As Boolean

		Dim parameters As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()
		Dim strsql As String = ""

		' The dictionary key is the ADO parameter from Parameters.ID_gfrec and the value is the
		' requested ID. The same list feeds both the declaration text and LoadFromSql.
		parameters.Add(_GestaoFinImobParcelaRecebida.Parameters.ID_gfrec, ID_gfrec)
		strsql = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

		strsql = strsql + "SELECT * FROM [" + Me.QuerySource + "] WHERE "

		' Only ID_gfrec is added to the parameter list, matching the single key column that
		' GetPrimaryKeyFields reports.
		strsql = strsql + MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(strsql, parameters, CommandTypeEnum.adCmdText)

	End Function

	Private colNamesCOM As GestaoFinImobParcelaRecebidaColumnNames
	''' <summary>
	''' Created on the first call and reused afterwards, so COM callers get one column-name object
	''' per entity instance.
	''' </summary>
	Public Function ColumnNamesCOM() As GestaoFinImobParcelaRecebidaColumnNames
		If colNamesCOM Is Nothing Then
			colNamesCOM = New GestaoFinImobParcelaRecebidaColumnNames()
		End If
		Return colNamesCOM
	End Function


    ''' <summary>
    ''' Reads and writes the ID_gfrec column of the current row through GetLong and SetLong. Every
    ''' typed property below follows this pattern, using the getter and setter pair that matches its
    ''' own type.
    ''' </summary>
    Public Overridable Property ID_gfrec As Long
        Get
            Return MyBase.GetLong(MyBase.GetField(fields.ID_gfrec, "ID_gfrec"))
        End Get
        Set(ByVal Value As Long)
            MyBase.SetLong(MyBase.GetField(fields.ID_gfrec, "ID_gfrec"), Value)
        End Set
    End Property


    ''' <summary>
    ''' Written by AddNew from the info object. It is sent as a BigInt parameter, the same type as
    ''' ID_gfrec.
    ''' </summary>
    Public Overridable Property IDParcelaCriada_gfrec As Long
        Get
            Return MyBase.GetLong(MyBase.GetField(fields.IDParcelaCriada_gfrec, "IDParcelaCriada_gfrec"))
        End Get
        Set(ByVal Value As Long)
            MyBase.SetLong(MyBase.GetField(fields.IDParcelaCriada_gfrec, "IDParcelaCriada_gfrec"), Value)
        End Set
    End Property


    ''' <summary>
    ''' Short here matches the SmallInt type that Parameters.Empresa_gfrec declares for this column.
    ''' </summary>
    Public Overridable Property Empresa_gfrec As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_gfrec, "Empresa_gfrec"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_gfrec, "Empresa_gfrec"), Value)
        End Set
    End Property


    ''' <summary>
    ''' Parameters.Obra_gfrec declares this column as VarChar with size 5, but the property applies
    ''' no length check. ValidaDadosNotNull only rejects Nothing here, so an empty string passes
    ''' validation.
    ''' </summary>
    Public Overridable Property Obra_gfrec As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_gfrec, "Obra_gfrec"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_gfrec, "Obra_gfrec"), Value)
        End Set
    End Property


    ''' <summary>
    ''' NumVen_gfrec, NumParc_gfrec and NumParcGer_gfrec are all Integer, matching their Int
    ''' parameters.
    ''' </summary>
    Public Overridable Property NumVen_gfrec As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumVen_gfrec, "NumVen_gfrec"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumVen_gfrec, "NumVen_gfrec"), Value)
        End Set
    End Property


    ''' <summary>
    ''' Parameters.TipoPar_gfrec gives this column VarChar with size 3. As with Obra_gfrec, only
    ''' Nothing fails ValidaDadosNotNull.
    ''' </summary>
    Public Overridable Property TipoPar_gfrec As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.TipoPar_gfrec, "TipoPar_gfrec"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.TipoPar_gfrec, "TipoPar_gfrec"), Value)
        End Set
    End Property


    Public Overridable Property NumParc_gfrec As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumParc_gfrec, "NumParc_gfrec"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumParc_gfrec, "NumParc_gfrec"), Value)
        End Set
    End Property


    Public Overridable Property NumParcGer_gfrec As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumParcGer_gfrec, "NumParcGer_gfrec"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumParcGer_gfrec, "NumParcGer_gfrec"), Value)
        End Set
    End Property


    ''' <summary>
    ''' The four Valor columns are Double here. Their parameters are built with
    ''' DataTypeEnum.adDouble rather than a SqlDbType.
    ''' </summary>
    Public Overridable Property ValorReajustado_gfrec As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorReajustado_gfrec, "ValorReajustado_gfrec"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorReajustado_gfrec, "ValorReajustado_gfrec"), Value)
        End Set
    End Property


    Public Overridable Property ValorPrincipal_gfrec As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorPrincipal_gfrec, "ValorPrincipal_gfrec"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorPrincipal_gfrec, "ValorPrincipal_gfrec"), Value)
        End Set
    End Property


    Public Overridable Property ValorJuros_gfrec As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorJuros_gfrec, "ValorJuros_gfrec"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorJuros_gfrec, "ValorJuros_gfrec"), Value)
        End Set
    End Property


    Public Overridable Property ValorCorrecao_gfrec As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorCorrecao_gfrec, "ValorCorrecao_gfrec"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorCorrecao_gfrec, "ValorCorrecao_gfrec"), Value)
        End Set
    End Property


    ''' <summary>
    ''' ValidaDadosNotNull rejects an info whose DataRec_gfrec equals Nothing, which for a DateTime
    ''' is its default value. An info with this date never assigned therefore fails AddNew, Insert
    ''' and Alter before the row is touched.
    ''' </summary>
    Public Overridable Property DataRec_gfrec As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataRec_gfrec, "DataRec_gfrec"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataRec_gfrec, "DataRec_gfrec"), Value)
        End Set
    End Property


    ''' <summary>
    ''' Follows the same validation rule as DataRec_gfrec: the default DateTime fails
    ''' ValidaDadosNotNull.
    ''' </summary>
    Public Overridable Property Vencimento_gfrec As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.Vencimento_gfrec, "Vencimento_gfrec"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.Vencimento_gfrec, "Vencimento_gfrec"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String view of ID_gfrec: a null column reads as String.Empty, and writing String.Empty sets
    ''' the column null. In Visual Basic, String.Empty = Nothing is True, so assigning Nothing also
    ''' nulls the column. Any other text is converted by SetLongAsString and written through the
    ''' typed setter, so it ends on the same SetLong path as a direct assignment. Every s_ property
    ''' below follows this pattern with its own conversion pair.
    ''' </summary>
    Public Overridable Property s_ID_gfrec As String
        Get
            ' The null test goes by the ColumnNames constant, while the read uses the fields slot.
            ' Both name the same column.
            If IsColumnNull(ColumnNames.ID_gfrec) Then
                Return String.Empty
            Else
                Return MyBase.GetLongAsString(MyBase.GetField(fields.ID_gfrec, "ID_gfrec"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.ID_gfrec)
            Else
                ' Assigning through Me.ID_gfrec instead of calling SetLong directly keeps a single
                ' write path per column, including any override of the typed property.
                Me.ID_gfrec = MyBase.SetLongAsString(Value)
            End If
        End Set
    End Property


    Public Overridable Property s_IDParcelaCriada_gfrec As String
        Get
            If IsColumnNull(ColumnNames.IDParcelaCriada_gfrec) Then
                Return String.Empty
            Else
                Return MyBase.GetLongAsString(MyBase.GetField(fields.IDParcelaCriada_gfrec, "IDParcelaCriada_gfrec"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.IDParcelaCriada_gfrec)
            Else
                Me.IDParcelaCriada_gfrec = MyBase.SetLongAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Text other than String.Empty reaches Empresa_gfrec only as the Short that SetShortAsString
    ''' returns.
    ''' </summary>
    Public Overridable Property s_Empresa_gfrec As String
        Get
            If IsColumnNull(ColumnNames.Empresa_gfrec) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_gfrec, "Empresa_gfrec"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.Empresa_gfrec)
            Else
                Me.Empresa_gfrec = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' For this string column the string view cannot store an empty string as a value, because
    ''' String.Empty always becomes null. Writing an empty string needs the typed Obra_gfrec
    ''' property.
    ''' </summary>
    Public Overridable Property s_Obra_gfrec As String
        Get
            If IsColumnNull(ColumnNames.Obra_gfrec) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_gfrec, "Obra_gfrec"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.Obra_gfrec)
            Else
                ' SetStringAsString's result is assigned through Obra_gfrec, so a string column
                ' takes the same typed write path as the numeric ones.
                Me.Obra_gfrec = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property


    Public Overridable Property s_NumVen_gfrec As String
        Get
            If IsColumnNull(ColumnNames.NumVen_gfrec) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVen_gfrec, "NumVen_gfrec"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.NumVen_gfrec)
            Else
                Me.NumVen_gfrec = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' String.Empty written here nulls TipoPar_gfrec, as with Obra_gfrec. The typed property is the
    ''' way to store an empty code.
    ''' </summary>
    Public Overridable Property s_TipoPar_gfrec As String
        Get
            If IsColumnNull(ColumnNames.TipoPar_gfrec) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoPar_gfrec, "TipoPar_gfrec"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.TipoPar_gfrec)
            Else
                Me.TipoPar_gfrec = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property


    Public Overridable Property s_NumParc_gfrec As String
        Get
            If IsColumnNull(ColumnNames.NumParc_gfrec) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParc_gfrec, "NumParc_gfrec"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.NumParc_gfrec)
            Else
                Me.NumParc_gfrec = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property


    Public Overridable Property s_NumParcGer_gfrec As String
        Get
            If IsColumnNull(ColumnNames.NumParcGer_gfrec) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParcGer_gfrec, "NumParcGer_gfrec"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.NumParcGer_gfrec)
            Else
                Me.NumParcGer_gfrec = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' A null amount reads as String.Empty here, so this string view and IsColumnNull are the
    ''' places where a caller can tell null from a stored value.
    ''' </summary>
    Public Overridable Property s_ValorReajustado_gfrec As String
        Get
            If IsColumnNull(ColumnNames.ValorReajustado_gfrec) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorReajustado_gfrec, "ValorReajustado_gfrec"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.ValorReajustado_gfrec)
            Else
                Me.ValorReajustado_gfrec = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property


    Public Overridable Property s_ValorPrincipal_gfrec As String
        Get
            If IsColumnNull(ColumnNames.ValorPrincipal_gfrec) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorPrincipal_gfrec, "ValorPrincipal_gfrec"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.ValorPrincipal_gfrec)
            Else
                Me.ValorPrincipal_gfrec = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property


    Public Overridable Property s_ValorJuros_gfrec As String
        Get
            If IsColumnNull(ColumnNames.ValorJuros_gfrec) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorJuros_gfrec, "ValorJuros_gfrec"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.ValorJuros_gfrec)
            Else
                Me.ValorJuros_gfrec = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property


    Public Overridable Property s_ValorCorrecao_gfrec As String
        Get
            If IsColumnNull(ColumnNames.ValorCorrecao_gfrec) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorCorrecao_gfrec, "ValorCorrecao_gfrec"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.ValorCorrecao_gfrec)
            Else
                Me.ValorCorrecao_gfrec = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Writing String.Empty here nulls the date in the row directly. ValidaDadosNotNull checks info
    ''' objects only, so this path bypasses that date rule.
    ''' </summary>
    Public Overridable Property s_DataRec_gfrec As String
        Get
            If IsColumnNull(ColumnNames.DataRec_gfrec) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataRec_gfrec, "DataRec_gfrec"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.DataRec_gfrec)
            Else
                Me.DataRec_gfrec = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Reading a null Vencimento_gfrec gives String.Empty. Any other value is formatted by
    ''' GetDateTimeAsString.
    ''' </summary>
    Public Overridable Property s_Vencimento_gfrec As String
        Get
            If IsColumnNull(ColumnNames.Vencimento_gfrec) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Vencimento_gfrec, "Vencimento_gfrec"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.Vencimento_gfrec)
            Else
                Me.Vencimento_gfrec = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Created on the first read of Where and kept for the entity's lifetime. Parameters cached
    ''' inside it stay until WhereClauseReset runs.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Follows the same lazy pattern as Where. Cached aggregate parameters stay until
    ''' AggregateClauseReset.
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
    ''' Builds an INSERT whose column list and placeholder list come from the parameters
    ''' CreateParameters appends, skipping ID_gfrec. It then appends a SELECT that assigns
    ''' SCOPE_IDENTITY() to one more placeholder. ADO binds ? by position, so the 13 value
    ''' placeholders line up with the first 13 parameters, and the trailing ? lines up with ID_gfrec
    ''' because that parameter is appended last.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim campos As StringBuilder = New StringBuilder()
        Dim valores As StringBuilder = New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        Dim pms As UAUADODB.Parameter
        For Each pms In cmd.Parameters
            ' Comparing by name keeps the identity column out of both lists, so the database
            ' supplies its value.
            If pms.Name <> Parameters.ID_gfrec.Name Then
                campos.Append("[")
                ' Parameter names carry an @ prefix, and stripping it gives the column name. For
                ' example, @Obra_gfrec is appended as [Obra_gfrec], with its trailing comma.
                campos.Append(pms.Name.Replace("@", ""))
                campos.Append("],")
                valores.Append("?,")
            End If
        Next

        Dim prmRegistro As UAUADODB.Parameter = New UAUADODB.ParameterClass()

        ' Marked as output so the value that the trailing SELECT assigns from SCOPE_IDENTITY()
        ' comes back in this parameter after the command runs.
        cmd.Parameters.Item(Parameters.ID_gfrec.Name).Direction = ParameterDirectionEnum.adParamOutput

        ' ToString(0, Length - 1) drops each list's trailing comma. With 13 value columns, valores
        ' holds "?," thirteen times, 26 characters, and its first 25 give 13 placeholders and 12
        ' commas. The lists are never empty, because CreateParameters always appends 13 non-key
        ' parameters.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
                                          New Object() {Me.QuerySource, campos.ToString(0, campos.Length - 1), valores.ToString(0, valores.Length - 1), "?"})

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same 14 parameters in the same order as the insert, with ID_gfrec last.
    ''' GetSQLUpdate turns that collection into the UPDATE text, so any change to CreateParameters
    ''' changes both commands.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        ' The text is produced from the appended collection, so it reflects exactly the parameters
        ' CreateParameters added.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Builds a delete that carries only the ID_gfrec parameter. The text is its declaration from
    ''' CriaDeclaracaoParametros followed by a DELETE limited by GetWherePrimaryKey, the same WHERE
    ''' builder that LoadByPrimaryKey uses.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim ColumnsAndParameters As StringBuilder = New StringBuilder()

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Only the key parameter is appended, matching the single-column key from
        ' GetPrimaryKeyFields.
        cmd.Parameters.Append(_GestaoFinImobParcelaRecebida.Parameters.ID_gfrec)

        ' The declaration text is generated after the parameter is appended, so it covers
        ' ID_gfrec. The DELETE is concatenated after it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM " + "[" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' Appends one parameter per column in a fixed order, with ID_gfrec last. A new column has to
    ''' go before ID_gfrec so the insert's final placeholder still maps to the key. It also needs
    ''' its own property, ColumnNames constant, and assignments in AddNew and GetInfoData.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(_GestaoFinImobParcelaRecebida.Parameters.IDParcelaCriada_gfrec)
        cmd.Parameters.Append(_GestaoFinImobParcelaRecebida.Parameters.Empresa_gfrec)
        cmd.Parameters.Append(_GestaoFinImobParcelaRecebida.Parameters.Obra_gfrec)
        cmd.Parameters.Append(_GestaoFinImobParcelaRecebida.Parameters.NumVen_gfrec)
        cmd.Parameters.Append(_GestaoFinImobParcelaRecebida.Parameters.TipoPar_gfrec)
        cmd.Parameters.Append(_GestaoFinImobParcelaRecebida.Parameters.NumParc_gfrec)
        cmd.Parameters.Append(_GestaoFinImobParcelaRecebida.Parameters.NumParcGer_gfrec)
        cmd.Parameters.Append(_GestaoFinImobParcelaRecebida.Parameters.ValorReajustado_gfrec)
        cmd.Parameters.Append(_GestaoFinImobParcelaRecebida.Parameters.ValorPrincipal_gfrec)
        cmd.Parameters.Append(_GestaoFinImobParcelaRecebida.Parameters.ValorJuros_gfrec)
        cmd.Parameters.Append(_GestaoFinImobParcelaRecebida.Parameters.ValorCorrecao_gfrec)
        cmd.Parameters.Append(_GestaoFinImobParcelaRecebida.Parameters.DataRec_gfrec)
        cmd.Parameters.Append(_GestaoFinImobParcelaRecebida.Parameters.Vencimento_gfrec)
        ' Must stay last, because the final ? in GetInsertCommand's SELECT binds to the last
        ' parameter.
        cmd.Parameters.Append(_GestaoFinImobParcelaRecebida.Parameters.ID_gfrec)
    End Sub

    ''' <summary>
    ''' ID_gfrec is the only key column, and every key lookup in this file passes ID_gfrec alone.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"ID_gfrec"}
    End Function

    ''' <summary>
    ''' Same column as the key. GetInsertCommand leaves it out of the column list and reads it back
    ''' through SCOPE_IDENTITY().
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return "ID_gfrec"
    End Function

    ''' <summary>
    ''' Positions the cursor by walking forward from the first row, so the cost grows with Index.
    ''' Index 0 or any negative value stays on the first row after Rewind, and 1 to RowCount - 1
    ''' stops on that zero-based row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' With RowCount 0, a non-negative index enters this branch and the loop runs zero times (0
        ' To -2), while a negative index takes the next branch. Either way only Rewind is called.
        If Index >= Me.RowCount Then

            ' An index at or past RowCount takes RowCount - 1 steps from the first row, leaving
            ' the cursor on the last row. Example with 3 rows: Item(5) calls MoveNext 2 times,
            ' while Item(2) calls it twice and stops on the third row.
            Me.Rewind()
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next

        ElseIf Index <= 0 Then

            Me.Rewind()
            Exit Sub
        Else
            Me.Rewind()
            ' Index calls to MoveNext from the first row land on zero-based row Index. For
            ' example, Item(1) moves once, to the second row.
            For i As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        End If

    End Sub

    ''' <summary>
    ''' Built on the first read and handed to Query.SetJoins once. Later reads return the same
    ''' proxy, so joins added through it stay attached to this entity's query.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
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
    ''' Runs the required-field checks. The bare Throw rethrows the original exception with its
    ''' stack trace, so callers see ValidaDadosNotNull's ExceptionValoresInvalidos unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objGestaoFinImobParcelaRecebidaInfo As GestaoFinImobParcelaRecebidaInfo)
        Try
            ValidaDadosNotNull(objGestaoFinImobParcelaRecebidaInfo)
        Catch ex As System.Exception

            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal ID_gfrec As Int64)
    End Sub


    ''' <summary>
    ''' Collects the name of each required field that is unset, each followed by a comma, and throws
    ''' once with the whole list, so callers see every missing field together. Example: an info with
    ''' Obra_gfrec Nothing and Vencimento_gfrec unset throws with "Obra_gfrec,Vencimento_gfrec,".
    ''' Numeric fields are not checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objGestaoFinImobParcelaRecebidaInfo As GestaoFinImobParcelaRecebidaInfo)
        Dim strColunas = ""

        Try

            ' A string field fails only when it is Nothing, so an empty string passes this check.
            If Not objGestaoFinImobParcelaRecebidaInfo.Obra_gfrec Is Nothing Then
            Else
                strColunas += "Obra_gfrec,"
            End If
            If Not objGestaoFinImobParcelaRecebidaInfo.TipoPar_gfrec Is Nothing Then
            Else
                strColunas += "TipoPar_gfrec,"
            End If
            ' For a DateTime, <> Nothing compares against the type's default value. Only a date
            ' left unassigned, or set to that minimum, falls into the Else.
            If objGestaoFinImobParcelaRecebidaInfo.DataRec_gfrec <> Nothing Then
            Else
                strColunas += "DataRec_gfrec,"
            End If
            If objGestaoFinImobParcelaRecebidaInfo.Vencimento_gfrec <> Nothing Then
            Else
                strColunas += "Vencimento_gfrec,"
            End If

            ' The list keeps its trailing comma when passed to ExceptionValoresInvalidos, and the
            ' first argument is an empty string.
            If strColunas <> "" Then
                Throw New ExceptionValoresInvalidos("", strColunas)
            End If

        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the info, then chooses the row to fill. With rows loaded, it looks the info up
    ''' with FindByPrimaryKey and adds a row only if the view ends at EOF. The assignments then
    ''' write into whichever row is current, so a match is overwritten in memory rather than
    ''' duplicated. ID_gfrec is not copied, so a found row keeps its key and a new row's key is left
    ''' unset here.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objGestaoFinImobParcelaRecebidaInfo As GestaoFinImobParcelaRecebidaInfo)
        Try
            ValidaDados(objGestaoFinImobParcelaRecebidaInfo)
            ' The lookup is skipped when nothing is loaded, and a new row is added directly.
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objGestaoFinImobParcelaRecebidaInfo)
                ' EOF after the lookup means no loaded row matched. If the view is not at EOF, the
                ' current row, wherever the lookup left it, receives the values below.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' All 13 non-key columns are copied, the same set that CreateParameters appends before
            ' ID_gfrec.
            Me.IDParcelaCriada_gfrec = objGestaoFinImobParcelaRecebidaInfo.IDParcelaCriada_gfrec
            Me.Empresa_gfrec = objGestaoFinImobParcelaRecebidaInfo.Empresa_gfrec
            Me.Obra_gfrec = objGestaoFinImobParcelaRecebidaInfo.Obra_gfrec
            Me.NumVen_gfrec = objGestaoFinImobParcelaRecebidaInfo.NumVen_gfrec
            Me.TipoPar_gfrec = objGestaoFinImobParcelaRecebidaInfo.TipoPar_gfrec
            Me.NumParc_gfrec = objGestaoFinImobParcelaRecebidaInfo.NumParc_gfrec
            Me.NumParcGer_gfrec = objGestaoFinImobParcelaRecebidaInfo.NumParcGer_gfrec
            Me.ValorReajustado_gfrec = objGestaoFinImobParcelaRecebidaInfo.ValorReajustado_gfrec
            Me.ValorPrincipal_gfrec = objGestaoFinImobParcelaRecebidaInfo.ValorPrincipal_gfrec
            Me.ValorJuros_gfrec = objGestaoFinImobParcelaRecebidaInfo.ValorJuros_gfrec
            Me.ValorCorrecao_gfrec = objGestaoFinImobParcelaRecebidaInfo.ValorCorrecao_gfrec
            Me.DataRec_gfrec = objGestaoFinImobParcelaRecebidaInfo.DataRec_gfrec
            Me.Vencimento_gfrec = objGestaoFinImobParcelaRecebidaInfo.Vencimento_gfrec

        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, lets the base class insert from the info, then returns the info's ID_gfrec
    ''' narrowed with CInt. CInt throws OverflowException for an ID outside the Integer range, such
    ''' as 3,000,000,000. A validation or insert failure propagates before any value is returned.
    ''' </summary>
    Public Function Insert(ByVal objGestaoFinImobParcelaRecebidaInfo As GestaoFinImobParcelaRecebidaInfo) As Integer
        Try
            ValidaDados(objGestaoFinImobParcelaRecebidaInfo)
            ' The return value is read from the info after this call, so it reflects whatever
            ' ID_gfrec the info holds once the base insert returns.
            MyBase.Insert(objGestaoFinImobParcelaRecebidaInfo)
            Return CInt(objGestaoFinImobParcelaRecebidaInfo.ID_gfrec)
        Catch ex As System.Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Validates the info before handing it to MyBase.Alter, so an info that fails
    ''' ValidaDadosNotNull never reaches the base update.
    ''' </summary>
    Public Sub Alter(ByVal objGestaoFinImobParcelaRecebidaInfo As GestaoFinImobParcelaRecebidaInfo)
        Try
            ValidaDados(objGestaoFinImobParcelaRecebidaInfo)
            MyBase.Alter(objGestaoFinImobParcelaRecebidaInfo)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the ID in an otherwise default info and delegates to the info overload, so both paths
    ''' share its in-memory cleanup.
    ''' </summary>
    Public Sub Delete(ByVal ID_gfrec As Int64)
        Try
            ValidaDELETE(ID_gfrec)
            Dim i As New GestaoFinImobParcelaRecebidaInfo
            i.ID_gfrec = ID_gfrec
            ' Calls the info overload below, which runs ValidaDELETE again before deleting.
            Me.Delete(i)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class first, then, if rows are loaded, removes any loaded row with
    ''' the same key from the view. Position and filter are saved before the lookup moves the cursor
    ''' and restored afterwards, so the caller's place in the set survives. Only ID_gfrec from the
    ''' argument decides which loaded row is removed.
    ''' </summary>
    Public Sub Delete(ByVal objGestaoFinImobParcelaRecebidaInfo As GestaoFinImobParcelaRecebidaInfo)
        Dim obj As GestaoFinImobParcelaRecebida
        obj = New GestaoFinImobParcelaRecebida

        Try
            ValidaDELETE(objGestaoFinImobParcelaRecebidaInfo.ID_gfrec)
            MyBase.Delete(objGestaoFinImobParcelaRecebidaInfo)
            ' With nothing loaded there is no in-memory row to remove, so only the base delete
            ' runs.
            If Me.RowCount <> 0 Then
                Me.ArmazenarPosicaoEFiltro()
                ' A fresh info carrying only the key is searched for, so the argument's other
                ' fields cannot affect which row matches.
                Dim valor As GestaoFinImobParcelaRecebidaInfo = New GestaoFinImobParcelaRecebidaInfo()

                valor.ID_gfrec = objGestaoFinImobParcelaRecebidaInfo.ID_gfrec

                Me.FindByPrimaryKey(valor)
                ' Not at EOF after the lookup means a loaded row has this key.
                If Not Me.DefaultView.EOF Then
                    ' Both calls use adAffectCurrent, so they apply only to the row that
                    ' FindByPrimaryKey left current.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Runs only inside the RowCount branch, paired with the ArmazenarPosicaoEFiltro
                ' call above it.
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies all 14 columns of the current row, including ID_gfrec, into a new info. It is the
    ''' reverse of AddNew(info), which copies every column except the key.
    ''' </summary>
    Public Function GetInfoData() As GestaoFinImobParcelaRecebidaInfo
        Dim ret = New GestaoFinImobParcelaRecebidaInfo
        ' Fields are copied unless the view is at BOF or EOF, which ADO reports when there is no
        ' current row. In that case an info holding default values is returned.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            ret.ID_gfrec = Me.ID_gfrec
            ret.IDParcelaCriada_gfrec = Me.IDParcelaCriada_gfrec
            ret.Empresa_gfrec = Me.Empresa_gfrec
            ret.Obra_gfrec = Me.Obra_gfrec
            ret.NumVen_gfrec = Me.NumVen_gfrec
            ret.TipoPar_gfrec = Me.TipoPar_gfrec
            ret.NumParc_gfrec = Me.NumParc_gfrec
            ret.NumParcGer_gfrec = Me.NumParcGer_gfrec
            ret.ValorReajustado_gfrec = Me.ValorReajustado_gfrec
            ret.ValorPrincipal_gfrec = Me.ValorPrincipal_gfrec
            ret.ValorJuros_gfrec = Me.ValorJuros_gfrec
            ret.ValorCorrecao_gfrec = Me.ValorCorrecao_gfrec
            ret.DataRec_gfrec = Me.DataRec_gfrec
            ret.Vencimento_gfrec = Me.Vencimento_gfrec
        End If

        Return ret
    End Function

    ''' <summary>
    ''' Each shared property calls CriaADODBAParameter on every read instead of caching a parameter.
    ''' Reading Parameters.ID_gfrec twice therefore makes two calls to that factory. Names carry the
    ''' @ prefix that GetInsertCommand and AddJoinCondition strip to get column names.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
	Public class Parameters 

		
		Public Shared ReadOnly Property ID_gfrec As UAUADODB.Parameter
			Get
				' ID_gfrec and IDParcelaCriada_gfrec are both BigInt, matching their Long
				' properties.
				Return UAUADODBUtil.CriaADODBAParameter("@ID_gfrec", SqlDbType.BigInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property IDParcelaCriada_gfrec As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IDParcelaCriada_gfrec", SqlDbType.BigInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Empresa_gfrec As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_gfrec", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_gfrec As UAUADODB.Parameter
			Get
				' Among the SqlDbType parameters, the 5 given here and the 3 given to
				' TipoPar_gfrec are the only non-zero sizes.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_gfrec", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property NumVen_gfrec As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumVen_gfrec", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoPar_gfrec As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoPar_gfrec", SqlDbType.VarChar, 3)
			End Get
		End Property

		Public Shared ReadOnly Property NumParc_gfrec As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumParc_gfrec", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumParcGer_gfrec As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumParcGer_gfrec", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ValorReajustado_gfrec As UAUADODB.Parameter
			Get
				' The four Valor parameters use the DataTypeEnum overload with the extra 18 and 6S
				' arguments, unlike the SqlDbType columns.
				Return UAUADODBUtil.CriaADODBAParameter("@ValorReajustado_gfrec", DataTypeEnum.adDouble, 18, 6S)
			End Get
		End Property

		Public Shared ReadOnly Property ValorPrincipal_gfrec As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValorPrincipal_gfrec", DataTypeEnum.adDouble, 18, 6S)
			End Get
		End Property

		Public Shared ReadOnly Property ValorJuros_gfrec As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValorJuros_gfrec", DataTypeEnum.adDouble, 18, 6S)
			End Get
		End Property

		Public Shared ReadOnly Property ValorCorrecao_gfrec As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValorCorrecao_gfrec", DataTypeEnum.adDouble, 18, 6S)
			End Get
		End Property

		Public Shared ReadOnly Property DataRec_gfrec As UAUADODB.Parameter
			Get
				' The two DateTime parameters belong to the two dates that ValidaDadosNotNull
				' requires.
				Return UAUADODBUtil.CriaADODBAParameter("@DataRec_gfrec", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Vencimento_gfrec As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Vencimento_gfrec", SqlDbType.DateTime, 0)
			End Get
		End Property
	End Class


	''' <summary>
	''' Instance properties returning the same strings as the ColumnNames constants. They are
	''' exposed to COM through the ComClass attribute, while ColumnNames is marked
	''' ComVisible(False). ColumnNamesCOM hands out one instance per entity.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _
	Public class GestaoFinImobParcelaRecebidaColumnNames 

		Public ReadOnly Property ID_gfrec As String
			Get
				Return "ID_gfrec"
			End Get
		End Property

		Public ReadOnly Property IDParcelaCriada_gfrec As String
			Get
				Return "IDParcelaCriada_gfrec"
			End Get
		End Property

		Public ReadOnly Property Empresa_gfrec As String
			Get
				Return "Empresa_gfrec"
			End Get
		End Property

		Public ReadOnly Property Obra_gfrec As String
			Get
				Return "Obra_gfrec"
			End Get
		End Property

		Public ReadOnly Property NumVen_gfrec As String
			Get
				Return "NumVen_gfrec"
			End Get
		End Property

		Public ReadOnly Property TipoPar_gfrec As String
			Get
				Return "TipoPar_gfrec"
			End Get
		End Property

		Public ReadOnly Property NumParc_gfrec As String
			Get
				Return "NumParc_gfrec"
			End Get
		End Property

		Public ReadOnly Property NumParcGer_gfrec As String
			Get
				Return "NumParcGer_gfrec"
			End Get
		End Property

		Public ReadOnly Property ValorReajustado_gfrec As String
			Get
				Return "ValorReajustado_gfrec"
			End Get
		End Property

		Public ReadOnly Property ValorPrincipal_gfrec As String
			Get
				Return "ValorPrincipal_gfrec"
			End Get
		End Property

		Public ReadOnly Property ValorJuros_gfrec As String
			Get
				Return "ValorJuros_gfrec"
			End Get
		End Property

		Public ReadOnly Property ValorCorrecao_gfrec As String
			Get
				Return "ValorCorrecao_gfrec"
			End Get
		End Property

		Public ReadOnly Property DataRec_gfrec As String
			Get
				Return "DataRec_gfrec"
			End Get
		End Property

		Public ReadOnly Property Vencimento_gfrec As String
			Get
				Return "Vencimento_gfrec"
			End Get
		End Property
	End Class


	''' <summary>
	''' Constants used as column names by the s_ properties' null checks and by the where, aggregate
	''' and join clauses. Each value equals its parameter's name without the @.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class ColumnNames

		Public Const ID_gfrec As String = "ID_gfrec"
		Public Const IDParcelaCriada_gfrec As String = "IDParcelaCriada_gfrec"
		Public Const Empresa_gfrec As String = "Empresa_gfrec"
		Public Const Obra_gfrec As String = "Obra_gfrec"
		Public Const NumVen_gfrec As String = "NumVen_gfrec"
		Public Const TipoPar_gfrec As String = "TipoPar_gfrec"
		Public Const NumParc_gfrec As String = "NumParc_gfrec"
		Public Const NumParcGer_gfrec As String = "NumParcGer_gfrec"
		Public Const ValorReajustado_gfrec As String = "ValorReajustado_gfrec"
		Public Const ValorPrincipal_gfrec As String = "ValorPrincipal_gfrec"
		Public Const ValorJuros_gfrec As String = "ValorJuros_gfrec"
		Public Const ValorCorrecao_gfrec As String = "ValorCorrecao_gfrec"
		Public Const DataRec_gfrec As String = "DataRec_gfrec"
		Public Const Vencimento_gfrec As String = "Vencimento_gfrec"
	End Class


	''' <summary>
	''' Private slot holder for the fields argument passed to GetField, so only this class's
	''' properties use it.
	''' </summary>
	Private class MyFields
		Public Property ID_gfrec As Field

		Public Property IDParcelaCriada_gfrec As Field

		Public Property Empresa_gfrec As Field

		Public Property Obra_gfrec As Field

		Public Property NumVen_gfrec As Field

		Public Property TipoPar_gfrec As Field

		Public Property NumParc_gfrec As Field

		Public Property NumParcGer_gfrec As Field

		Public Property ValorReajustado_gfrec As Field

		Public Property ValorPrincipal_gfrec As Field

		Public Property ValorJuros_gfrec As Field

		Public Property ValorCorrecao_gfrec As Field

		Public Property DataRec_gfrec As Field

		Public Property Vencimento_gfrec As Field
	End Class

	''' <summary>
	''' Builds filter conditions on the owning entity's Query. Each column property returns one
	''' cached WhereParameter, registered on its first read through TearOff, so repeated reads of
	''' Where.Obra_gfrec return the same object. TearOff's properties register a new parameter on
	''' every read, which is the way to add a second condition on one column.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class WhereClause

		Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
			Me._entity = entity
		End Sub
		
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<System.Runtime.InteropServices.ComVisible(False)>
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property ID_gfrec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ID_gfrec, Parameters.ID_gfrec, Talledex.UAU.DAL.WhereParameter.Operand.Igual)
					' The registration is made under the entity's QuerySource, the same table name
					' the command builders use.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IDParcelaCriada_gfrec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.IDParcelaCriada_gfrec, Parameters.IDParcelaCriada_gfrec, Talledex.UAU.DAL.WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_gfrec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_gfrec, Parameters.Empresa_gfrec, Talledex.UAU.DAL.WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_gfrec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_gfrec, Parameters.Obra_gfrec, Talledex.UAU.DAL.WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVen_gfrec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVen_gfrec, Parameters.NumVen_gfrec, Talledex.UAU.DAL.WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoPar_gfrec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoPar_gfrec, Parameters.TipoPar_gfrec, Talledex.UAU.DAL.WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParc_gfrec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParc_gfrec, Parameters.NumParc_gfrec, Talledex.UAU.DAL.WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParcGer_gfrec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParcGer_gfrec, Parameters.NumParcGer_gfrec, Talledex.UAU.DAL.WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorReajustado_gfrec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorReajustado_gfrec, Parameters.ValorReajustado_gfrec, Talledex.UAU.DAL.WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorPrincipal_gfrec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorPrincipal_gfrec, Parameters.ValorPrincipal_gfrec, Talledex.UAU.DAL.WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorJuros_gfrec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorJuros_gfrec, Parameters.ValorJuros_gfrec, Talledex.UAU.DAL.WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorCorrecao_gfrec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorCorrecao_gfrec, Parameters.ValorCorrecao_gfrec, Talledex.UAU.DAL.WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataRec_gfrec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataRec_gfrec, Parameters.DataRec_gfrec, Talledex.UAU.DAL.WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Vencimento_gfrec() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Vencimento_gfrec, Parameters.Vencimento_gfrec, Talledex.UAU.DAL.WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Private _clause as WhereClause
		End Class
		
		''' <summary>
		''' Caches the first TearOff result, so only the first read of this property adds a
		''' condition to the query. The same caching applies to every column property below.
		''' </summary>
		Public ReadOnly Property ID_gfrec() As WhereParameter 
			Get
				If _ID_gfrec_W Is Nothing Then
					_ID_gfrec_W = TearOff.ID_gfrec
				End If
				Return _ID_gfrec_W
			End Get
		End Property

		Public ReadOnly Property IDParcelaCriada_gfrec() As WhereParameter 
			Get
				If _IDParcelaCriada_gfrec_W Is Nothing Then
					_IDParcelaCriada_gfrec_W = TearOff.IDParcelaCriada_gfrec
				End If
				Return _IDParcelaCriada_gfrec_W
			End Get
		End Property

		Public ReadOnly Property Empresa_gfrec() As WhereParameter 
			Get
				If _Empresa_gfrec_W Is Nothing Then
					_Empresa_gfrec_W = TearOff.Empresa_gfrec
				End If
				Return _Empresa_gfrec_W
			End Get
		End Property

		Public ReadOnly Property Obra_gfrec() As WhereParameter 
			Get
				If _Obra_gfrec_W Is Nothing Then
					_Obra_gfrec_W = TearOff.Obra_gfrec
				End If
				Return _Obra_gfrec_W
			End Get
		End Property

		Public ReadOnly Property NumVen_gfrec() As WhereParameter 
			Get
				If _NumVen_gfrec_W Is Nothing Then
					_NumVen_gfrec_W = TearOff.NumVen_gfrec
				End If
				Return _NumVen_gfrec_W
			End Get
		End Property

		Public ReadOnly Property TipoPar_gfrec() As WhereParameter 
			Get
				If _TipoPar_gfrec_W Is Nothing Then
					_TipoPar_gfrec_W = TearOff.TipoPar_gfrec
				End If
				Return _TipoPar_gfrec_W
			End Get
		End Property

		Public ReadOnly Property NumParc_gfrec() As WhereParameter 
			Get
				If _NumParc_gfrec_W Is Nothing Then
					_NumParc_gfrec_W = TearOff.NumParc_gfrec
				End If
				Return _NumParc_gfrec_W
			End Get
		End Property

		Public ReadOnly Property NumParcGer_gfrec() As WhereParameter 
			Get
				If _NumParcGer_gfrec_W Is Nothing Then
					_NumParcGer_gfrec_W = TearOff.NumParcGer_gfrec
				End If
				Return _NumParcGer_gfrec_W
			End Get
		End Property

		Public ReadOnly Property ValorReajustado_gfrec() As WhereParameter 
			Get
				If _ValorReajustado_gfrec_W Is Nothing Then
					_ValorReajustado_gfrec_W = TearOff.ValorReajustado_gfrec
				End If
				Return _ValorReajustado_gfrec_W
			End Get
		End Property

		Public ReadOnly Property ValorPrincipal_gfrec() As WhereParameter 
			Get
				If _ValorPrincipal_gfrec_W Is Nothing Then
					_ValorPrincipal_gfrec_W = TearOff.ValorPrincipal_gfrec
				End If
				Return _ValorPrincipal_gfrec_W
			End Get
		End Property

		Public ReadOnly Property ValorJuros_gfrec() As WhereParameter 
			Get
				If _ValorJuros_gfrec_W Is Nothing Then
					_ValorJuros_gfrec_W = TearOff.ValorJuros_gfrec
				End If
				Return _ValorJuros_gfrec_W
			End Get
		End Property

		Public ReadOnly Property ValorCorrecao_gfrec() As WhereParameter 
			Get
				If _ValorCorrecao_gfrec_W Is Nothing Then
					_ValorCorrecao_gfrec_W = TearOff.ValorCorrecao_gfrec
				End If
				Return _ValorCorrecao_gfrec_W
			End Get
		End Property

		Public ReadOnly Property DataRec_gfrec() As WhereParameter 
			Get
				If _DataRec_gfrec_W Is Nothing Then
					_DataRec_gfrec_W = TearOff.DataRec_gfrec
				End If
				Return _DataRec_gfrec_W
			End Get
		End Property

		Public ReadOnly Property Vencimento_gfrec() As WhereParameter 
			Get
				If _Vencimento_gfrec_W Is Nothing Then
					_Vencimento_gfrec_W = TearOff.Vencimento_gfrec
				End If
				Return _Vencimento_gfrec_W
			End Get
		End Property

		Private _ID_gfrec_W As WhereParameter = Nothing
		Private _IDParcelaCriada_gfrec_W As WhereParameter = Nothing
		Private _Empresa_gfrec_W As WhereParameter = Nothing
		Private _Obra_gfrec_W As WhereParameter = Nothing
		Private _NumVen_gfrec_W As WhereParameter = Nothing
		Private _TipoPar_gfrec_W As WhereParameter = Nothing
		Private _NumParc_gfrec_W As WhereParameter = Nothing
		Private _NumParcGer_gfrec_W As WhereParameter = Nothing
		Private _ValorReajustado_gfrec_W As WhereParameter = Nothing
		Private _ValorPrincipal_gfrec_W As WhereParameter = Nothing
		Private _ValorJuros_gfrec_W As WhereParameter = Nothing
		Private _ValorCorrecao_gfrec_W As WhereParameter = Nothing
		Private _DataRec_gfrec_W As WhereParameter = Nothing
		Private _Vencimento_gfrec_W As WhereParameter = Nothing


		''' <summary>
		''' Clearing the cached fields alone would leave the old conditions in the query, and
		''' flushing alone would leave cached objects that are no longer registered. Doing both
		''' makes the next property read register a fresh parameter.
		''' </summary>
		Public Sub WhereClauseReset()

			_ID_gfrec_W = Nothing
			_IDParcelaCriada_gfrec_W = Nothing
			_Empresa_gfrec_W = Nothing
			_Obra_gfrec_W = Nothing
			_NumVen_gfrec_W = Nothing
			_TipoPar_gfrec_W = Nothing
			_NumParc_gfrec_W = Nothing
			_NumParcGer_gfrec_W = Nothing
			_ValorReajustado_gfrec_W = Nothing
			_ValorPrincipal_gfrec_W = Nothing
			_ValorJuros_gfrec_W = Nothing
			_ValorCorrecao_gfrec_W = Nothing
			_DataRec_gfrec_W = Nothing
			_Vencimento_gfrec_W = Nothing
				' FlushWhereParameters clears the query's where parameters, so conditions
				' registered through TearOff directly are dropped as well.
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As Talledex.UAU.DAL.BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' Has the same structure as WhereClause, for aggregate columns. TearOff registers a new
	''' AggregateParameter through AddAggregateParameter on every read, and the column properties
	''' cache the first one. AggregateClauseReset clears the cache and calls
	''' FlushAggregateParameters.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class AggregateClause

		Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
			Me._entity = entity
		End Sub
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<System.Runtime.InteropServices.ComVisible(False)>
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property ID_gfrec() As AggregateParameter
				Get
					' Unlike a where parameter, no operand or table name is passed, only the
					' column name and its ADO parameter.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ID_gfrec, Parameters.ID_gfrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IDParcelaCriada_gfrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IDParcelaCriada_gfrec, Parameters.IDParcelaCriada_gfrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_gfrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_gfrec, Parameters.Empresa_gfrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_gfrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_gfrec, Parameters.Obra_gfrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVen_gfrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVen_gfrec, Parameters.NumVen_gfrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoPar_gfrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoPar_gfrec, Parameters.TipoPar_gfrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParc_gfrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParc_gfrec, Parameters.NumParc_gfrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParcGer_gfrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParcGer_gfrec, Parameters.NumParcGer_gfrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorReajustado_gfrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorReajustado_gfrec, Parameters.ValorReajustado_gfrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorPrincipal_gfrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorPrincipal_gfrec, Parameters.ValorPrincipal_gfrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorJuros_gfrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorJuros_gfrec, Parameters.ValorJuros_gfrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorCorrecao_gfrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorCorrecao_gfrec, Parameters.ValorCorrecao_gfrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataRec_gfrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataRec_gfrec, Parameters.DataRec_gfrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Vencimento_gfrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Vencimento_gfrec, Parameters.Vencimento_gfrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Private _clause as AggregateClause
		End Class
		
		''' <summary>
		''' Only the first read registers an aggregate on the query, and later reads return the same
		''' object until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property ID_gfrec() As AggregateParameter 
			Get
				If _ID_gfrec_W Is Nothing Then
					_ID_gfrec_W = TearOff.ID_gfrec
				End If
				Return _ID_gfrec_W
			End Get
		End Property

		Public ReadOnly Property IDParcelaCriada_gfrec() As AggregateParameter 
			Get
				If _IDParcelaCriada_gfrec_W Is Nothing Then
					_IDParcelaCriada_gfrec_W = TearOff.IDParcelaCriada_gfrec
				End If
				Return _IDParcelaCriada_gfrec_W
			End Get
		End Property

		Public ReadOnly Property Empresa_gfrec() As AggregateParameter 
			Get
				If _Empresa_gfrec_W Is Nothing Then
					_Empresa_gfrec_W = TearOff.Empresa_gfrec
				End If
				Return _Empresa_gfrec_W
			End Get
		End Property

		Public ReadOnly Property Obra_gfrec() As AggregateParameter 
			Get
				If _Obra_gfrec_W Is Nothing Then
					_Obra_gfrec_W = TearOff.Obra_gfrec
				End If
				Return _Obra_gfrec_W
			End Get
		End Property

		Public ReadOnly Property NumVen_gfrec() As AggregateParameter 
			Get
				If _NumVen_gfrec_W Is Nothing Then
					_NumVen_gfrec_W = TearOff.NumVen_gfrec
				End If
				Return _NumVen_gfrec_W
			End Get
		End Property

		Public ReadOnly Property TipoPar_gfrec() As AggregateParameter 
			Get
				If _TipoPar_gfrec_W Is Nothing Then
					_TipoPar_gfrec_W = TearOff.TipoPar_gfrec
				End If
				Return _TipoPar_gfrec_W
			End Get
		End Property

		Public ReadOnly Property NumParc_gfrec() As AggregateParameter 
			Get
				If _NumParc_gfrec_W Is Nothing Then
					_NumParc_gfrec_W = TearOff.NumParc_gfrec
				End If
				Return _NumParc_gfrec_W
			End Get
		End Property

		Public ReadOnly Property NumParcGer_gfrec() As AggregateParameter 
			Get
				If _NumParcGer_gfrec_W Is Nothing Then
					_NumParcGer_gfrec_W = TearOff.NumParcGer_gfrec
				End If
				Return _NumParcGer_gfrec_W
			End Get
		End Property

		Public ReadOnly Property ValorReajustado_gfrec() As AggregateParameter 
			Get
				If _ValorReajustado_gfrec_W Is Nothing Then
					_ValorReajustado_gfrec_W = TearOff.ValorReajustado_gfrec
				End If
				Return _ValorReajustado_gfrec_W
			End Get
		End Property

		Public ReadOnly Property ValorPrincipal_gfrec() As AggregateParameter 
			Get
				If _ValorPrincipal_gfrec_W Is Nothing Then
					_ValorPrincipal_gfrec_W = TearOff.ValorPrincipal_gfrec
				End If
				Return _ValorPrincipal_gfrec_W
			End Get
		End Property

		Public ReadOnly Property ValorJuros_gfrec() As AggregateParameter 
			Get
				If _ValorJuros_gfrec_W Is Nothing Then
					_ValorJuros_gfrec_W = TearOff.ValorJuros_gfrec
				End If
				Return _ValorJuros_gfrec_W
			End Get
		End Property

		Public ReadOnly Property ValorCorrecao_gfrec() As AggregateParameter 
			Get
				If _ValorCorrecao_gfrec_W Is Nothing Then
					_ValorCorrecao_gfrec_W = TearOff.ValorCorrecao_gfrec
				End If
				Return _ValorCorrecao_gfrec_W
			End Get
		End Property

		Public ReadOnly Property DataRec_gfrec() As AggregateParameter 
			Get
				If _DataRec_gfrec_W Is Nothing Then
					_DataRec_gfrec_W = TearOff.DataRec_gfrec
				End If
				Return _DataRec_gfrec_W
			End Get
		End Property

		Public ReadOnly Property Vencimento_gfrec() As AggregateParameter 
			Get
				If _Vencimento_gfrec_W Is Nothing Then
					_Vencimento_gfrec_W = TearOff.Vencimento_gfrec
				End If
				Return _Vencimento_gfrec_W
			End Get
		End Property

		Private _ID_gfrec_W As AggregateParameter = Nothing
		Private _IDParcelaCriada_gfrec_W As AggregateParameter = Nothing
		Private _Empresa_gfrec_W As AggregateParameter = Nothing
		Private _Obra_gfrec_W As AggregateParameter = Nothing
		Private _NumVen_gfrec_W As AggregateParameter = Nothing
		Private _TipoPar_gfrec_W As AggregateParameter = Nothing
		Private _NumParc_gfrec_W As AggregateParameter = Nothing
		Private _NumParcGer_gfrec_W As AggregateParameter = Nothing
		Private _ValorReajustado_gfrec_W As AggregateParameter = Nothing
		Private _ValorPrincipal_gfrec_W As AggregateParameter = Nothing
		Private _ValorJuros_gfrec_W As AggregateParameter = Nothing
		Private _ValorCorrecao_gfrec_W As AggregateParameter = Nothing
		Private _DataRec_gfrec_W As AggregateParameter = Nothing
		Private _Vencimento_gfrec_W As AggregateParameter = Nothing


		Public Sub AggregateClauseReset()

		_ID_gfrec_W = Nothing
		_IDParcelaCriada_gfrec_W = Nothing
		_Empresa_gfrec_W = Nothing
		_Obra_gfrec_W = Nothing
		_NumVen_gfrec_W = Nothing
		_TipoPar_gfrec_W = Nothing
		_NumParc_gfrec_W = Nothing
		_NumParcGer_gfrec_W = Nothing
		_ValorReajustado_gfrec_W = Nothing
		_ValorPrincipal_gfrec_W = Nothing
		_ValorJuros_gfrec_W = Nothing
		_ValorCorrecao_gfrec_W = Nothing
		_DataRec_gfrec_W = Nothing
		_Vencimento_gfrec_W = Nothing
			' Clearing the cached fields and flushing the query together keeps them in step, so
			' the next read registers a fresh aggregate.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As Talledex.UAU.DAL.BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' Wraps one JoinParameter taken from the JoinsProxy by alias and adds join conditions and
	''' result columns to it. Conditions live in JoinConditions, keyed by column text, so asking for
	''' the same column again returns the existing condition instead of adding a duplicate.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
	
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' The tear-off works on the JoinParameter directly, not on this wrapper. Its
					' lookups therefore see conditions added through any JoinClause over the same
					' parameter.
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Result columns are handled by the JoinParameter, and ClearResultColumn removes all of
		''' them at once.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub	

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub	
				
		''' <summary>
		''' Empties the condition dictionary and every cached _J field together. Clearing only the
		''' dictionary would leave the column properties returning conditions that are no longer
		''' part of the join. It is Protected, so only subclasses can call it.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._ID_gfrec_J = Nothing
			Me._IDParcelaCriada_gfrec_J = Nothing
			Me._Empresa_gfrec_J = Nothing
			Me._Obra_gfrec_J = Nothing
			Me._NumVen_gfrec_J = Nothing
			Me._TipoPar_gfrec_J = Nothing
			Me._NumParc_gfrec_J = Nothing
			Me._NumParcGer_gfrec_J = Nothing
			Me._ValorReajustado_gfrec_J = Nothing
			Me._ValorPrincipal_gfrec_J = Nothing
			Me._ValorJuros_gfrec_J = Nothing
			Me._ValorCorrecao_gfrec_J = Nothing
			Me._DataRec_gfrec_J = Nothing
			Me._Vencimento_gfrec_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As _GestaoFinImobParcelaRecebida.JoinClause,ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Igual) As JoinCondition
			Dim JCondition As JoinCondition
			Dim Key As String
			If (FromJoinClause Is Nothing) Then
				Key = ColumnParameter.Name.Replace("@","")
			Else
				Key = "["+ FromJoinClause._joinparameter.JoinedAlias + "].[" +  ColumnParameter.Name.Replace("@","") + "]"
			End If	

			' Looking the key up first keeps one condition per key in the dictionary.
			If (Me._joinparameter.JoinConditions.ContainsKey(Key)) Then
				JCondition = Me._joinparameter.JoinConditions(Key)
			Else
				' New conditions get an empty string and Nothing for the remaining arguments,
				' whereas the TearOff properties pass the table name as the last one.
				JCondition = new JoinCondition(Key, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(JCondition)
			End If

			Return JCondition
		End Function
	
		<System.Runtime.InteropServices.ComVisible(False)>
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property ID_gfrec() As JoinCondition
			Get
				Dim JCondition As JoinCondition
				' The key is the ColumnNames constant, the same text AddJoinCondition builds when
				' called without a FromJoinClause.
				If (Me._clause.JoinConditions.ContainsKey(ColumnNames.ID_gfrec)) Then
					JCondition = Me._clause.JoinConditions(ColumnNames.ID_gfrec)
				Else
					JCondition = new JoinCondition(ColumnNames.ID_gfrec, Parameters.ID_gfrec , "" , Talledex.UAU.DAL.WhereParameter.Operand.Igual, false, Nothing, "GestaoFinImobParcelaRecebida")
					Me._clause.AddJoinCondition(JCondition)
				End If

				Return JCondition
			End Get
		End Property

		Public ReadOnly Property IDParcelaCriada_gfrec() As JoinCondition
			Get
				Dim JCondition As JoinCondition
				If (Me._clause.JoinConditions.ContainsKey(ColumnNames.IDParcelaCriada_gfrec)) Then
					JCondition = Me._clause.JoinConditions(ColumnNames.IDParcelaCriada_gfrec)
				Else
					JCondition = new JoinCondition(ColumnNames.IDParcelaCriada_gfrec, Parameters.IDParcelaCriada_gfrec , "" , Talledex.UAU.DAL.WhereParameter.Operand.Igual, false, Nothing, "GestaoFinImobParcelaRecebida")
					Me._clause.AddJoinCondition(JCondition)
				End If

				Return JCondition
			End Get
		End Property

		Public ReadOnly Property Empresa_gfrec() As JoinCondition
			Get
				Dim JCondition As JoinCondition
				If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_gfrec)) Then
					JCondition = Me._clause.JoinConditions(ColumnNames.Empresa_gfrec)
				Else
					JCondition = new JoinCondition(ColumnNames.Empresa_gfrec, Parameters.Empresa_gfrec , "" , Talledex.UAU.DAL.WhereParameter.Operand.Igual, false, Nothing, "GestaoFinImobParcelaRecebida")
					Me._clause.AddJoinCondition(JCondition)
				End If

				Return JCondition
			End Get
		End Property

		Public ReadOnly Property Obra_gfrec() As JoinCondition
			Get
				Dim JCondition As JoinCondition
				If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_gfrec)) Then
					JCondition = Me._clause.JoinConditions(ColumnNames.Obra_gfrec)
				Else
					JCondition = new JoinCondition(ColumnNames.Obra_gfrec, Parameters.Obra_gfrec , "" , Talledex.UAU.DAL.WhereParameter.Operand.Igual, false, Nothing, "GestaoFinImobParcelaRecebida")
					Me._clause.AddJoinCondition(JCondition)
				End If

				Return JCondition
			End Get
		End Property

		Public ReadOnly Property NumVen_gfrec() As JoinCondition
			Get
				Dim JCondition As JoinCondition
				If (Me._clause.JoinConditions.ContainsKey(ColumnNames.NumVen_gfrec)) Then
					JCondition = Me._clause.JoinConditions(ColumnNames.NumVen_gfrec)
				Else
					JCondition = new JoinCondition(ColumnNames.NumVen_gfrec, Parameters.NumVen_gfrec , "" , Talledex.UAU.DAL.WhereParameter.Operand.Igual, false, Nothing, "GestaoFinImobParcelaRecebida")
					Me._clause.AddJoinCondition(JCondition)
				End If

				Return JCondition
			End Get
		End Property

		Public ReadOnly Property TipoPar_gfrec() As JoinCondition
			Get
				Dim JCondition As JoinCondition
				If (Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoPar_gfrec)) Then
					JCondition = Me._clause.JoinConditions(ColumnNames.TipoPar_gfrec)
				Else
					JCondition = new JoinCondition(ColumnNames.TipoPar_gfrec, Parameters.TipoPar_gfrec , "" , Talledex.UAU.DAL.WhereParameter.Operand.Igual, false, Nothing, "GestaoFinImobParcelaRecebida")
					Me._clause.AddJoinCondition(JCondition)
				End If

				Return JCondition
			End Get
		End Property

		Public ReadOnly Property NumParc_gfrec() As JoinCondition
			Get
				Dim JCondition As JoinCondition
				If (Me._clause.JoinConditions.ContainsKey(ColumnNames.NumParc_gfrec)) Then
					JCondition = Me._clause.JoinConditions(ColumnNames.NumParc_gfrec)
				Else
					JCondition = new JoinCondition(ColumnNames.NumParc_gfrec, Parameters.NumParc_gfrec , "" , Talledex.UAU.DAL.WhereParameter.Operand.Igual, false, Nothing, "GestaoFinImobParcelaRecebida")
					Me._clause.AddJoinCondition(JCondition)
				End If

				Return JCondition
			End Get
		End Property

		Public ReadOnly Property NumParcGer_gfrec() As JoinCondition
			Get
				Dim JCondition As JoinCondition
				If (Me._clause.JoinConditions.ContainsKey(ColumnNames.NumParcGer_gfrec)) Then
					JCondition = Me._clause.JoinConditions(ColumnNames.NumParcGer_gfrec)
				Else
					JCondition = new JoinCondition(ColumnNames.NumParcGer_gfrec, Parameters.NumParcGer_gfrec , "" , Talledex.UAU.DAL.WhereParameter.Operand.Igual, false, Nothing, "GestaoFinImobParcelaRecebida")
					Me._clause.AddJoinCondition(JCondition)
				End If

				Return JCondition
			End Get
		End Property

		Public ReadOnly Property ValorReajustado_gfrec() As JoinCondition
			Get
				Dim JCondition As JoinCondition
				If (Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorReajustado_gfrec)) Then
					JCondition = Me._clause.JoinConditions(ColumnNames.ValorReajustado_gfrec)
				Else
					JCondition = new JoinCondition(ColumnNames.ValorReajustado_gfrec, Parameters.ValorReajustado_gfrec , "" , Talledex.UAU.DAL.WhereParameter.Operand.Igual, false, Nothing, "GestaoFinImobParcelaRecebida")
					Me._clause.AddJoinCondition(JCondition)
				End If

				Return JCondition
			End Get
		End Property

		Public ReadOnly Property ValorPrincipal_gfrec() As JoinCondition
			Get
				Dim JCondition As JoinCondition
				If (Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorPrincipal_gfrec)) Then
					JCondition = Me._clause.JoinConditions(ColumnNames.ValorPrincipal_gfrec)
				Else
					JCondition = new JoinCondition(ColumnNames.ValorPrincipal_gfrec, Parameters.ValorPrincipal_gfrec , "" , Talledex.UAU.DAL.WhereParameter.Operand.Igual, false, Nothing, "GestaoFinImobParcelaRecebida")
					Me._clause.AddJoinCondition(JCondition)
				End If

				Return JCondition
			End Get
		End Property

		Public ReadOnly Property ValorJuros_gfrec() As JoinCondition
			Get
				Dim JCondition As JoinCondition
				If (Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorJuros_gfrec)) Then
					JCondition = Me._clause.JoinConditions(ColumnNames.ValorJuros_gfrec)
				Else
					JCondition = new JoinCondition(ColumnNames.ValorJuros_gfrec, Parameters.ValorJuros_gfrec , "" , Talledex.UAU.DAL.WhereParameter.Operand.Igual, false, Nothing, "GestaoFinImobParcelaRecebida")
					Me._clause.AddJoinCondition(JCondition)
				End If

				Return JCondition
			End Get
		End Property

		Public ReadOnly Property ValorCorrecao_gfrec() As JoinCondition
			Get
				Dim JCondition As JoinCondition
				If (Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorCorrecao_gfrec)) Then
					JCondition = Me._clause.JoinConditions(ColumnNames.ValorCorrecao_gfrec)
				Else
					JCondition = new JoinCondition(ColumnNames.ValorCorrecao_gfrec, Parameters.ValorCorrecao_gfrec , "" , Talledex.UAU.DAL.WhereParameter.Operand.Igual, false, Nothing, "GestaoFinImobParcelaRecebida")
					Me._clause.AddJoinCondition(JCondition)
				End If

				Return JCondition
			End Get
		End Property

		Public ReadOnly Property DataRec_gfrec() As JoinCondition
			Get
				Dim JCondition As JoinCondition
				If (Me._clause.JoinConditions.ContainsKey(ColumnNames.DataRec_gfrec)) Then
					JCondition = Me._clause.JoinConditions(ColumnNames.DataRec_gfrec)
				Else
					JCondition = new JoinCondition(ColumnNames.DataRec_gfrec, Parameters.DataRec_gfrec , "" , Talledex.UAU.DAL.WhereParameter.Operand.Igual, false, Nothing, "GestaoFinImobParcelaRecebida")
					Me._clause.AddJoinCondition(JCondition)
				End If

				Return JCondition
			End Get
		End Property

		Public ReadOnly Property Vencimento_gfrec() As JoinCondition
			Get
				Dim JCondition As JoinCondition
				If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Vencimento_gfrec)) Then
					JCondition = Me._clause.JoinConditions(ColumnNames.Vencimento_gfrec)
				Else
					JCondition = new JoinCondition(ColumnNames.Vencimento_gfrec, Parameters.Vencimento_gfrec , "" , Talledex.UAU.DAL.WhereParameter.Operand.Igual, false, Nothing, "GestaoFinImobParcelaRecebida")
					Me._clause.AddJoinCondition(JCondition)
				End If

				Return JCondition
			End Get
		End Property

		Private _clause as JoinParameter
		End Class
		
		''' <summary>
		''' Caches the tear-off result. Because the tear-off already reuses the dictionary entry,
		''' the cache only saves the lookup, and ClearJoinConditions must reset it.
		''' </summary>
		Public ReadOnly Property ID_gfrec() As JoinCondition
			Get
				If (_ID_gfrec_J Is Nothing) Then
					_ID_gfrec_J = TearOff.ID_gfrec 
				End If
				Return _ID_gfrec_J
			End Get
		End Property


		Public ReadOnly Property IDParcelaCriada_gfrec() As JoinCondition
			Get
				If (_IDParcelaCriada_gfrec_J Is Nothing) Then
					_IDParcelaCriada_gfrec_J = TearOff.IDParcelaCriada_gfrec 
				End If
				Return _IDParcelaCriada_gfrec_J
			End Get
		End Property


		Public ReadOnly Property Empresa_gfrec() As JoinCondition
			Get
				If (_Empresa_gfrec_J Is Nothing) Then
					_Empresa_gfrec_J = TearOff.Empresa_gfrec 
				End If
				Return _Empresa_gfrec_J
			End Get
		End Property


		Public ReadOnly Property Obra_gfrec() As JoinCondition
			Get
				If (_Obra_gfrec_J Is Nothing) Then
					_Obra_gfrec_J = TearOff.Obra_gfrec 
				End If
				Return _Obra_gfrec_J
			End Get
		End Property


		Public ReadOnly Property NumVen_gfrec() As JoinCondition
			Get
				If (_NumVen_gfrec_J Is Nothing) Then
					_NumVen_gfrec_J = TearOff.NumVen_gfrec 
				End If
				Return _NumVen_gfrec_J
			End Get
		End Property


		Public ReadOnly Property TipoPar_gfrec() As JoinCondition
			Get
				If (_TipoPar_gfrec_J Is Nothing) Then
					_TipoPar_gfrec_J = TearOff.TipoPar_gfrec 
				End If
				Return _TipoPar_gfrec_J
			End Get
		End Property


		Public ReadOnly Property NumParc_gfrec() As JoinCondition
			Get
				If (_NumParc_gfrec_J Is Nothing) Then
					_NumParc_gfrec_J = TearOff.NumParc_gfrec 
				End If
				Return _NumParc_gfrec_J
			End Get
		End Property


		Public ReadOnly Property NumParcGer_gfrec() As JoinCondition
			Get
				If (_NumParcGer_gfrec_J Is Nothing) Then
					_NumParcGer_gfrec_J = TearOff.NumParcGer_gfrec 
				End If
				Return _NumParcGer_gfrec_J
			End Get
		End Property


		Public ReadOnly Property ValorReajustado_gfrec() As JoinCondition
			Get
				If (_ValorReajustado_gfrec_J Is Nothing) Then
					_ValorReajustado_gfrec_J = TearOff.ValorReajustado_gfrec 
				End If
				Return _ValorReajustado_gfrec_J
			End Get
		End Property


		Public ReadOnly Property ValorPrincipal_gfrec() As JoinCondition
			Get
				If (_ValorPrincipal_gfrec_J Is Nothing) Then
					_ValorPrincipal_gfrec_J = TearOff.ValorPrincipal_gfrec 
				End If
				Return _ValorPrincipal_gfrec_J
			End Get
		End Property


		Public ReadOnly Property ValorJuros_gfrec() As JoinCondition
			Get
				If (_ValorJuros_gfrec_J Is Nothing) Then
					_ValorJuros_gfrec_J = TearOff.ValorJuros_gfrec 
				End If
				Return _ValorJuros_gfrec_J
			End Get
		End Property


		Public ReadOnly Property ValorCorrecao_gfrec() As JoinCondition
			Get
				If (_ValorCorrecao_gfrec_J Is Nothing) Then
					_ValorCorrecao_gfrec_J = TearOff.ValorCorrecao_gfrec 
				End If
				Return _ValorCorrecao_gfrec_J
			End Get
		End Property


		Public ReadOnly Property DataRec_gfrec() As JoinCondition
			Get
				If (_DataRec_gfrec_J Is Nothing) Then
					_DataRec_gfrec_J = TearOff.DataRec_gfrec 
				End If
				Return _DataRec_gfrec_J
			End Get
		End Property


		Public ReadOnly Property Vencimento_gfrec() As JoinCondition
			Get
				If (_Vencimento_gfrec_J Is Nothing) Then
					_Vencimento_gfrec_J = TearOff.Vencimento_gfrec 
				End If
				Return _Vencimento_gfrec_J
			End Get
		End Property


		Private _ID_gfrec_J As JoinCondition = Nothing
		Private _IDParcelaCriada_gfrec_J As JoinCondition = Nothing
		Private _Empresa_gfrec_J As JoinCondition = Nothing
		Private _Obra_gfrec_J As JoinCondition = Nothing
		Private _NumVen_gfrec_J As JoinCondition = Nothing
		Private _TipoPar_gfrec_J As JoinCondition = Nothing
		Private _NumParc_gfrec_J As JoinCondition = Nothing
		Private _NumParcGer_gfrec_J As JoinCondition = Nothing
		Private _ValorReajustado_gfrec_J As JoinCondition = Nothing
		Private _ValorPrincipal_gfrec_J As JoinCondition = Nothing
		Private _ValorJuros_gfrec_J As JoinCondition = Nothing
		Private _ValorCorrecao_gfrec_J As JoinCondition = Nothing
		Private _DataRec_gfrec_J As JoinCondition = Nothing
		Private _Vencimento_gfrec_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class

	''' <summary>
	''' The join list handed to Query.SetJoins by the entity's Joins property. Indexing by alias
	''' wraps the stored JoinParameter in a new JoinClause on each call, or returns Nothing for an
	''' unknown alias, so callers have to check for Nothing.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class JoinsProxy
		Inherits ListJoinsParameter

		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If (Me.Contains(JoinedAlias)) Then
					' A new wrapper starts with empty _J caches, but its column properties reach
					' the same dictionary entries, so conditions added earlier are found again.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class 

End Class
