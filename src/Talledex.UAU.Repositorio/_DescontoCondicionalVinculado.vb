' Maps the DescontoCondicionalVinculado table onto a recordset-backed entity. Its typed and string
' properties read and write the columns of the current row. Rows arrive through LoadAll or
' LoadByPrimaryKey. The overridden GetInsertCommand, GetUpdateCommand and GetDeleteCommand give
' the base class commands built from the twelve definitions in Parameters. The Info-based AddNew,
' Insert, Alter, Delete and GetInfoData copy values between a DescontoCondicionalVinculadoInfo and
' the entity, and the write paths validate required fields first. Where, Aggregate and Joins hand
' out lazily created builders that register per-column parameters on the base Query and cache them
' until a reset.
Imports System.Runtime.InteropServices

''' <summary>
''' Six columns form the key: Empresa_dcv, Obra_dcv, NumVend_dcv, NumParc_dcv, NumParcGer_dcv and
''' Tipo_dcv. LoadByPrimaryKey, GetDeleteCommand, GetPrimaryKeyFields and both Delete overloads all
''' work on exactly these six. TipoValor_dcv, Valor_dcv, ReferenciaDataLimite_dcv, Dia_dcv,
''' UsrCad_dcv and DataCad_dcv are plain data columns that only the insert and update paths and the
''' Info copies carry.
''' </summary>
Public MustInherit Class _DescontoCondicionalVinculado
       Inherits Talledex.UAU.DAL.SqlClientEntity

        ''' <summary>
        ''' Holds one Field slot per column. Every typed property passes its slot together with the
        ''' literal column name to the base GetField, so when a column is added or renamed, the
        ''' slot, the literal and the ColumnNames constant must all be changed together.
        ''' </summary>
        Private fields As New MyFields()

		''' <summary>
		''' Stays Nothing until Where is first read and is then reused for the life of the entity,
		''' so every where condition set through this instance collects in one WhereClause and its
		''' per-column cache.
		''' </summary>
		Private _whereClause As WhereClause = Nothing
		''' <summary>
		''' Same lazy, one-per-entity pattern as _whereClause, used by the Aggregate property.
		''' </summary>
		Private _aggregateClause As AggregateClause = Nothing

		Public Sub New()
				' QuerySource is the table name placed in every SQL text built here and the source
				' name used when registering where parameters. Changing it retargets LoadAll,
				' LoadByPrimaryKey, the insert and delete commands and the where tear-offs
				' together.
				Me.QuerySource = "DescontoCondicionalVinculado"
		End Sub

		Public Overrides Sub AddNew()
				' Parameterless form that only forwards to the base. The Info overload further
				' down calls MyBase.AddNew directly, so overriding this one in a subclass does not
				' affect that path.
				MyBase.AddNew()
		End Sub

		Public Function LoadAll() As Boolean

				' The SELECT text has no placeholders, so no parameter list is needed and Nothing
				' is passed on to LoadFromSql.
				Dim listaParametros As System.Collections.Specialized.ListDictionary = Nothing

				' Loads every row of the table with no filter; the Boolean result is whatever
				' LoadFromSql reports.
				Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)

		End Function

		''' <summary>
		''' The six arguments are the key columns. They are taken in the same order
		''' GetPrimaryKeyFields lists them, but they are added to the parameter list below in a
		''' different order.
		''' </summary>
		Public Overridable Function LoadByPrimaryKey( _
						 ByVal Empresa_dcv As Int16 _
						,ByVal NumParcGer_dcv As Int32 _
						,ByVal NumParc_dcv As Int32 _
						,ByVal NumVend_dcv As Int32 _
						,ByVal Obra_dcv As String _
						,ByVal Tipo_dcv As String _
						) As Boolean

				Dim listaParametros As New System.Collections.Specialized.ListDictionary()
				Dim strWhere As String = ""

				' Parameters are added in the order Empresa, Obra, NumVend, NumParc, NumParcGer,
				' Tipo. GetDeleteCommand and the first six entries of CreateParameters use this
				' same order.
				listaParametros.Add(Parameters.Empresa_dcv, Empresa_dcv)
				listaParametros.Add(Parameters.Obra_dcv, Obra_dcv)
				listaParametros.Add(Parameters.NumVend_dcv, NumVend_dcv)
				listaParametros.Add(Parameters.NumParc_dcv, NumParc_dcv)
				listaParametros.Add(Parameters.NumParcGer_dcv, NumParcGer_dcv)
				listaParametros.Add(Parameters.Tipo_dcv, Tipo_dcv)

				' The declaration text generated from the parameter list comes first. The finished
				' command therefore reads: declarations, then SELECT * FROM [table] WHERE, then
				' the key condition.
				Dim strSql As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
				' strWhere is still empty at this point, so the text ends in a bare WHERE. The key
				' condition is fetched on the next line and joined only inside the LoadFromSql
				' call. Moving that join, or dropping it, would leave the WHERE with nothing after
				' it.
				strSql += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
				' The base class builds the key condition from the primary-key description that
				' this class supplies through GetPrimaryKeyFields.
				strWhere = MyBase.GetWherePrimaryKey()

				Return MyBase.LoadFromSql(strSql & strWhere, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)

		End Function

        Public Function ColumnNamesCOM() As DescontoCondicionalVinculadoColumnNames

            ' Built on the first call and stored in dcvcn, so later calls return the same wrapper
            ' instance.
            If dcvcn Is Nothing Then
                dcvcn = New DescontoCondicionalVinculadoColumnNames()
            End If
            Return dcvcn

        End Function

		''' <summary>
		''' Every typed property follows one pattern: resolve the column's Field through GetField,
		''' then read or write it with the helper that matches the column type. Empresa_dcv uses the
		''' Short helpers, which agree with the SmallInt parameter defined for it in Parameters.
		''' </summary>
		Public Overridable Property Empresa_dcv As Int16

				Get
						Return MyBase.GetShort(MyBase.GetField(fields.Empresa_dcv, "Empresa_dcv"))
				End Get

				Set(ByVal Value As Int16)
						MyBase.SetShort(MyBase.GetField(fields.Empresa_dcv, "Empresa_dcv"), Value)
				End Set

		End Property

		''' <summary>
		''' Obra_dcv is a key column read and written as a string. Its parameter is declared as
		''' VarChar in Parameters.
		''' </summary>
		Public Overridable Property Obra_dcv As String

				Get
						Return MyBase.GetString(MyBase.GetField(fields.Obra_dcv, "Obra_dcv"))
				End Get

				Set(ByVal Value As String)
						MyBase.SetString(MyBase.GetField(fields.Obra_dcv, "Obra_dcv"), Value)
				End Set

		End Property

		''' <summary>
		''' NumVend_dcv, NumParc_dcv and NumParcGer_dcv are Int32 key columns that use the Integer
		''' helpers, in line with their Int parameters.
		''' </summary>
		Public Overridable Property NumVend_dcv As Int32

				Get
						Return MyBase.GetInteger(MyBase.GetField(fields.NumVend_dcv, "NumVend_dcv"))
				End Get

				Set(ByVal Value As Int32)
						MyBase.SetInteger(MyBase.GetField(fields.NumVend_dcv, "NumVend_dcv"), Value)
				End Set

		End Property

		Public Overridable Property NumParc_dcv As Int32

				Get
						Return MyBase.GetInteger(MyBase.GetField(fields.NumParc_dcv, "NumParc_dcv"))
				End Get

				Set(ByVal Value As Int32)
						MyBase.SetInteger(MyBase.GetField(fields.NumParc_dcv, "NumParc_dcv"), Value)
				End Set

		End Property

		Public Overridable Property NumParcGer_dcv As Int32

				Get
						Return MyBase.GetInteger(MyBase.GetField(fields.NumParcGer_dcv, "NumParcGer_dcv"))
				End Get

				Set(ByVal Value As Int32)
						MyBase.SetInteger(MyBase.GetField(fields.NumParcGer_dcv, "NumParcGer_dcv"), Value)
				End Set

		End Property

		Public Overridable Property Tipo_dcv As String

				Get
						Return MyBase.GetString(MyBase.GetField(fields.Tipo_dcv, "Tipo_dcv"))
				End Get

				Set(ByVal Value As String)
						MyBase.SetString(MyBase.GetField(fields.Tipo_dcv, "Tipo_dcv"), Value)
				End Set

		End Property

		''' <summary>
		''' TipoValor_dcv and ReferenciaDataLimite_dcv are Byte properties paired with TinyInt
		''' parameters. Because the property type is Byte, only values from 0 to 255 can be assigned
		''' through them.
		''' </summary>
		Public Overridable Property TipoValor_dcv As Byte

				Get
						Return MyBase.GetByte(MyBase.GetField(fields.TipoValor_dcv, "TipoValor_dcv"))
				End Get

				Set(ByVal Value As Byte)
						MyBase.SetByte(MyBase.GetField(fields.TipoValor_dcv, "TipoValor_dcv"), Value)
				End Set

		End Property

		''' <summary>
		''' Valor_dcv is the only Double column. It goes through the Double helpers, and its
		''' parameter is built from the ADO data type enum rather than SqlDbType.
		''' </summary>
		Public Overridable Property Valor_dcv As Double

				Get
						Return MyBase.GetDouble(MyBase.GetField(fields.Valor_dcv, "Valor_dcv"))
				End Get

				Set(ByVal Value As Double)
						MyBase.SetDouble(MyBase.GetField(fields.Valor_dcv, "Valor_dcv"), Value)
				End Set

		End Property

		Public Overridable Property ReferenciaDataLimite_dcv As Byte

				Get
						Return MyBase.GetByte(MyBase.GetField(fields.ReferenciaDataLimite_dcv, "ReferenciaDataLimite_dcv"))
				End Get

				Set(ByVal Value As Byte)
						MyBase.SetByte(MyBase.GetField(fields.ReferenciaDataLimite_dcv, "ReferenciaDataLimite_dcv"), Value)
				End Set

		End Property

		''' <summary>
		''' Dia_dcv is an Int16 column, so the property accepts values from -32768 to 32767.
		''' </summary>
		Public Overridable Property Dia_dcv As Int16

				Get
						Return MyBase.GetShort(MyBase.GetField(fields.Dia_dcv, "Dia_dcv"))
				End Get

				Set(ByVal Value As Int16)
						MyBase.SetShort(MyBase.GetField(fields.Dia_dcv, "Dia_dcv"), Value)
				End Set

		End Property

		''' <summary>
		''' UsrCad_dcv is a string column that ValidaDadosNotNull requires to be non-Nothing on the
		''' Info before any write.
		''' </summary>
		Public Overridable Property UsrCad_dcv As String

				Get
						Return MyBase.GetString(MyBase.GetField(fields.UsrCad_dcv, "UsrCad_dcv"))
				End Get

				Set(ByVal Value As String)
						MyBase.SetString(MyBase.GetField(fields.UsrCad_dcv, "UsrCad_dcv"), Value)
				End Set

		End Property

		''' <summary>
		''' DataCad_dcv is a DateTime, a value type that cannot be Nothing. For that reason
		''' ValidaDadosNotNull tests it against a fixed value instead of using Is Nothing.
		''' </summary>
		Public Overridable Property DataCad_dcv As DateTime

				Get
						Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_dcv, "DataCad_dcv"))
				End Get

				Set(ByVal Value As DateTime)
						MyBase.SetDateTime(MyBase.GetField(fields.DataCad_dcv, "DataCad_dcv"), Value)
				End Set

		End Property

#Region "String Properties"

		Public Overridable Property s_Empresa_dcv As String

				Get
						' All s_ getters check for NULL before reading, so a null column comes
						' back as String.Empty and never reaches the typed conversion helper.
						If Me.IsColumnNull("Empresa_dcv") Then
								Return String.Empty
						End If
						' Converts the stored Short to text with GetShortAsString; formatting of
						' the number is decided by that helper.
						Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_dcv, "Empresa_dcv"))
				End Get

				Set(ByVal Value As String)
						' VB's = on strings treats Nothing as equal to String.Empty, so assigning
						' either value makes the column NULL. Any other text is parsed by
						' SetShortAsString and then stored through the typed Empresa_dcv setter.
						If (String.Empty = value) Then
								Me.SetColumnNull("Empresa_dcv")
						Else
								Empresa_dcv = MyBase.SetShortAsString(value)
						End If
				End Set

		End Property

		''' <summary>
		''' For string columns the same mapping applies. Text read back as String.Empty cannot be
		''' told apart from NULL, and writing String.Empty stores NULL.
		''' </summary>
		Public Overridable Property s_Obra_dcv As String

				Get
						If Me.IsColumnNull("Obra_dcv") Then
								Return String.Empty
						End If
						Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_dcv, "Obra_dcv"))
				End Get

				Set(ByVal Value As String)
						If (String.Empty = value) Then
								Me.SetColumnNull("Obra_dcv")
						Else
								' The converted text is assigned through the typed Obra_dcv
								' property, so it goes through the same GetField and SetString
								' path as a direct assignment.
								Obra_dcv = MyBase.SetStringAsString(value)
						End If
				End Set

		End Property

		''' <summary>
		''' Integer twins rely entirely on GetIntegerAsString and SetIntegerAsString; these setters
		''' add no handling of their own around text that does not parse.
		''' </summary>
		Public Overridable Property s_NumVend_dcv As String

				Get
						If Me.IsColumnNull("NumVend_dcv") Then
								Return String.Empty
						End If
						Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVend_dcv, "NumVend_dcv"))
				End Get

				Set(ByVal Value As String)
						If (String.Empty = value) Then
								Me.SetColumnNull("NumVend_dcv")
						Else
								NumVend_dcv = MyBase.SetIntegerAsString(value)
						End If
				End Set

		End Property

		Public Overridable Property s_NumParc_dcv As String

				Get
						If Me.IsColumnNull("NumParc_dcv") Then
								Return String.Empty
						End If
						Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParc_dcv, "NumParc_dcv"))
				End Get

				Set(ByVal Value As String)
						If (String.Empty = value) Then
								Me.SetColumnNull("NumParc_dcv")
						Else
								' Routing through the typed NumParc_dcv setter keeps one write
								' path per column, whether the value arrives as text or as Int32.
								NumParc_dcv = MyBase.SetIntegerAsString(value)
						End If
				End Set

		End Property

		Public Overridable Property s_NumParcGer_dcv As String

				Get
						If Me.IsColumnNull("NumParcGer_dcv") Then
								Return String.Empty
						End If
						Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParcGer_dcv, "NumParcGer_dcv"))
				End Get

				Set(ByVal Value As String)
						If (String.Empty = value) Then
								Me.SetColumnNull("NumParcGer_dcv")
						Else
								NumParcGer_dcv = MyBase.SetIntegerAsString(value)
						End If
				End Set

		End Property

		''' <summary>
		''' Tipo_dcv is a key column, so setting it to String.Empty here makes that key column NULL
		''' in the current row.
		''' </summary>
		Public Overridable Property s_Tipo_dcv As String

				Get
						If Me.IsColumnNull("Tipo_dcv") Then
								Return String.Empty
						End If
						Return MyBase.GetStringAsString(MyBase.GetField(fields.Tipo_dcv, "Tipo_dcv"))
				End Get

				Set(ByVal Value As String)
						If (String.Empty = value) Then
								Me.SetColumnNull("Tipo_dcv")
						Else
								Tipo_dcv = MyBase.SetStringAsString(value)
						End If
				End Set

		End Property

		''' <summary>
		''' The Byte twins pass text through SetByteAsString before the typed Byte setter, so the
		''' range check is whatever that helper and the Byte assignment impose.
		''' </summary>
		Public Overridable Property s_TipoValor_dcv As String

				Get
						If Me.IsColumnNull("TipoValor_dcv") Then
								Return String.Empty
						End If
						Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoValor_dcv, "TipoValor_dcv"))
				End Get

				Set(ByVal Value As String)
						If (String.Empty = value) Then
								Me.SetColumnNull("TipoValor_dcv")
						Else
								TipoValor_dcv = MyBase.SetByteAsString(value)
						End If
				End Set

		End Property

		''' <summary>
		''' Valor_dcv text is produced and parsed by the Double helpers, so any decimal formatting
		''' rules come from them.
		''' </summary>
		Public Overridable Property s_Valor_dcv As String

				Get
						If Me.IsColumnNull("Valor_dcv") Then
								Return String.Empty
						End If
						Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor_dcv, "Valor_dcv"))
				End Get

				Set(ByVal Value As String)
						If (String.Empty = value) Then
								Me.SetColumnNull("Valor_dcv")
						Else
								Valor_dcv = MyBase.SetDoubleAsString(value)
						End If
				End Set

		End Property

		Public Overridable Property s_ReferenciaDataLimite_dcv As String

				Get
						If Me.IsColumnNull("ReferenciaDataLimite_dcv") Then
								Return String.Empty
						End If
						Return MyBase.GetByteAsString(MyBase.GetField(fields.ReferenciaDataLimite_dcv, "ReferenciaDataLimite_dcv"))
				End Get

				Set(ByVal Value As String)
						If (String.Empty = value) Then
								Me.SetColumnNull("ReferenciaDataLimite_dcv")
						Else
								ReferenciaDataLimite_dcv = MyBase.SetByteAsString(value)
						End If
				End Set

		End Property

		''' <summary>
		''' Dia_dcv follows the Short pattern used by s_Empresa_dcv.
		''' </summary>
		Public Overridable Property s_Dia_dcv As String

				Get
						If Me.IsColumnNull("Dia_dcv") Then
								Return String.Empty
						End If
						Return MyBase.GetShortAsString(MyBase.GetField(fields.Dia_dcv, "Dia_dcv"))
				End Get

				Set(ByVal Value As String)
						If (String.Empty = value) Then
								Me.SetColumnNull("Dia_dcv")
						Else
								Dia_dcv = MyBase.SetShortAsString(value)
						End If
				End Set

		End Property

		Public Overridable Property s_UsrCad_dcv As String

				Get
						If Me.IsColumnNull("UsrCad_dcv") Then
								Return String.Empty
						End If
						Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_dcv, "UsrCad_dcv"))
				End Get

				Set(ByVal Value As String)
						If (String.Empty = value) Then
								Me.SetColumnNull("UsrCad_dcv")
						Else
								UsrCad_dcv = MyBase.SetStringAsString(value)
						End If
				End Set

		End Property

		''' <summary>
		''' DataCad_dcv text goes through GetDateTimeAsString and SetDateTimeAsString, so the date
		''' format on both sides is set by those helpers.
		''' </summary>
		Public Overridable Property s_DataCad_dcv As String

				Get
						If Me.IsColumnNull("DataCad_dcv") Then
								Return String.Empty
						End If
						Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_dcv, "DataCad_dcv"))
				End Get

				Set(ByVal Value As String)
						If (String.Empty = value) Then
								Me.SetColumnNull("DataCad_dcv")
						Else
								' Assigning through DataCad_dcv keeps date writes on the same
								' SetDateTime path used by the Info copies in AddNew.
								DataCad_dcv = MyBase.SetDateTimeAsString(value)
						End If
				End Set

		End Property

#End Region

#Region "Where Clause"
		Public ReadOnly Property Where() As WhereClause

				Get
						' The clause is built with Me, so its tear-offs register parameters on
						' this entity's Query under this entity's QuerySource.
						If _whereClause Is Nothing Then
								_whereClause = New WhereClause(Me)
						End If
						Return _whereClause
				End Get

		End Property

#End Region

#Region "Aggregate Clause"
		Public ReadOnly Property Aggregate() As AggregateClause

				Get
						' Same single-instance pattern as Where. Aggregate parameters are
						' registered on this entity's Query.
						If _aggregateClause Is Nothing Then
								_aggregateClause = New AggregateClause(Me)
						End If
						Return _aggregateClause
				End Get

		End Property

#End Region

#Region "ClassMethods"

		Protected Overrides Function GetInsertCommand() As UAUADODB.Command

				' Builds a new command on every call; nothing from an earlier call is reused.
				Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
				Dim columns As System.Text.StringBuilder = New System.Text.StringBuilder
				Dim values As System.Text.StringBuilder = New System.Text.StringBuilder
				Dim param As UAUADODB.Parameter

				cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

				' Fills the command with all twelve parameters. The INSERT column list below is
				' derived from them, so the columns always follow the parameter order.
				CreateParameters(cmd)

				' Each parameter name loses its "@" and becomes a bracketed column, and each one
				' adds a positional "?". With the first two parameters the builders hold
				' "[Empresa_dcv],[Obra_dcv]," and "?,?,".
				For Each param In cmd.Parameters
						columns.Append("[")
						columns.Append(param.Name.Replace("@", ""))
						columns.Append("],")
						values.Append("?,")
				Next

				' ToString(0, Length - 1) drops the trailing comma from both builders, giving
				' "([Empresa_dcv],...,[DataCad_dcv]) VALUES (?,...,?)" with twelve entries each.
				' An empty parameter list would make Length - 1 equal -1, but CreateParameters
				' always appends twelve.
				cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
						Me.QuerySource, columns.ToString(0, columns.Length - 1), _
						values.ToString(0, values.Length - 1))

				Return cmd

		End Function

        Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

            ' The update command uses the same twelve parameters as the insert. The SET and WHERE
            ' text comes from the base GetSQLUpdate, which receives the parameter collection.
            Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

            cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

            CreateParameters(cmd)

            ' GetSQLUpdate is handed the parameters already appended, so the text it produces is
            ' built after CreateParameters has run.
            cmd.CommandText = GetSQLUpdate(cmd.Parameters)

            Return cmd

        End Function

        Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

            Dim whereString As System.Text.StringBuilder = New System.Text.StringBuilder
            ' Only the six key parameters are appended, in the same order LoadByPrimaryKey adds
            ' them to its list.
            Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

            cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

            cmd.Parameters.Append(Parameters.Empresa_dcv)
            cmd.Parameters.Append(Parameters.Obra_dcv)
            cmd.Parameters.Append(Parameters.NumVend_dcv)
            cmd.Parameters.Append(Parameters.NumParc_dcv)
            cmd.Parameters.Append(Parameters.NumParcGer_dcv)
            cmd.Parameters.Append(Parameters.Tipo_dcv)

            ' This overload of CriaDeclaracaoParametros takes the command, while LoadByPrimaryKey
            ' passes a ListDictionary. In both cases the declaration text is placed before the
            ' statement.
            cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

            ' The DELETE is appended after the declarations, and its condition comes from the base
            ' GetWherePrimaryKey, the same source LoadByPrimaryKey uses.
            cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()

            Return cmd

        End Function

        ''' <summary>
        ''' Create the parameters for the UAUADODB.Command Object for the DEFAULT CRUD POLICY 
        ''' </summary>
        ''' <param name="cmd">A valid command object</param>
        ''' <remarks></remarks>
        Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

            ' The key parameters come first and the data parameters follow. Because
            ' GetInsertCommand builds columns and positional placeholders from this exact
            ' sequence, reordering these lines reorders the INSERT columns with them.
            cmd.Parameters.Append(Parameters.Empresa_dcv)
            cmd.Parameters.Append(Parameters.Obra_dcv)
            cmd.Parameters.Append(Parameters.NumVend_dcv)
            cmd.Parameters.Append(Parameters.NumParc_dcv)
            cmd.Parameters.Append(Parameters.NumParcGer_dcv)
            cmd.Parameters.Append(Parameters.Tipo_dcv)
            cmd.Parameters.Append(Parameters.TipoValor_dcv)
            cmd.Parameters.Append(Parameters.Valor_dcv)
            cmd.Parameters.Append(Parameters.ReferenciaDataLimite_dcv)
            cmd.Parameters.Append(Parameters.Dia_dcv)
            cmd.Parameters.Append(Parameters.UsrCad_dcv)
            cmd.Parameters.Append(Parameters.DataCad_dcv)

        End Sub

        ''' <summary>
        ''' Get an array with the PrimaryKeys ColumnNames
        ''' </summary>
        ''' <returns>Array of PrimaryKeys ColumnNames</returns>
        ''' <remarks></remarks>
        Protected Overrides Function GetPrimaryKeyFields() As String()

            ' Lists the six key column names in the order of the LoadByPrimaryKey and Delete
            ' signatures. The parameter lists built elsewhere in this class use the order Empresa,
            ' Obra, NumVend, NumParc, NumParcGer, Tipo.
            Return New String() {ColumnNames.Empresa_dcv, ColumnNames.NumParcGer_dcv, ColumnNames.NumParc_dcv, ColumnNames.NumVend_dcv, ColumnNames.Obra_dcv, ColumnNames.Tipo_dcv}

        End Function

		''' <summary>
		''' Moves the cursor by rewinding and stepping forward, so the cost grows with Index. An
		''' Index at or above RowCount steps RowCount - 1 times from the start. An Index of zero
		''' or below only rewinds, so 0 and negative values behave the same.
		''' </summary>
		Public Sub Item(ByVal Index As Integer)

				' With RowCount 10 and Index 15, the loop below runs i = 0 to 8, which is nine
				' MoveNext calls. With RowCount 0, this branch is taken for any Index of 0 or more
				' and the loop does not run at all.
				If Index >= Me.RowCount Then	'Posicionar no ultimo registro
						Me.Rewind()
						For i = 0 To Me.RowCount - 2
								Me.MoveNext()
						Next
						Exit Sub
				End If

				' Reached only when 0 < RowCount and Index is below RowCount, so a non-positive
				' Index here means Rewind alone.
				If Index <= 0 Then 'Posicionar antes do primeiro registro
						Me.Rewind()
						Exit Sub
				End If

				Me.Rewind()
				' For Index 3, i runs 0 to 2, which gives three MoveNext calls after Rewind.
				For i = 0 To Index - 1
						Me.MoveNext()
				Next

		End Sub

#End Region

#Region "Properties"

		''' <summary>
		''' Stays Nothing until Joins is first read.
		''' </summary>
		Private _joins As JoinsProxy = Nothing
		Public ReadOnly Property Joins() As JoinsProxy
				Get
						' The proxy is registered with Query.SetJoins only once, when it is
						' created. Later reads return the same object, so joins added through it
						' stay attached to this entity's query.
						If (_joins Is Nothing) Then
								_joins = New JoinsProxy()
								Query.SetJoins(_joins)
						End If

						Return _joins
				End Get
		End Property

#End Region

#Region " AddNew(objDescontoCondicionalVinculadoInfo as DescontoCondicionalVinculadoInfo) "

        ''' <summary>
        ''' Shared by AddNew, Insert and Alter, so all three reject the same missing fields before
        ''' they change anything.
        ''' </summary>
        Private Sub ValidaDados(ByVal objDescontoCondicionalVinculadoInfo As DescontoCondicionalVinculadoInfo)

            Try

                ValidaDadosNotNull(objDescontoCondicionalVinculadoInfo)

            Catch ex As Exception

                ' A bare Throw rethrows the caught exception with its original stack trace, so
                ' this Try block changes nothing about what the caller receives.
                Throw


            End Try

        End Sub
        Private Sub ValidaDELETE(ByVal Empresa_dcv As Int16,ByVal NumParcGer_dcv As Int32,ByVal NumParc_dcv As Int32,ByVal NumVend_dcv As Int32,ByVal Obra_dcv As String,ByVal Tipo_dcv As String)

        End Sub
		
        ''' <summary>
        ''' Only Obra_dcv, Tipo_dcv, UsrCad_dcv and DataCad_dcv are checked. The numeric columns are
        ''' value types that always hold a value, so they never appear in the list.
        ''' </summary>
        Private Sub ValidaDadosNotNull(ByVal objDescontoCondicionalVinculadoInfo As DescontoCondicionalVinculadoInfo)

            ' Collects the names of every failing field, so one exception reports all of them
            ' rather than only the first.
            Dim strlistacampos As String = ""

            Try


                If (objDescontoCondicionalVinculadoInfo.Obra_dcv Is Nothing) Then
                    strlistacampos += "Obra_dcv,"
                End If

                If (objDescontoCondicionalVinculadoInfo.Tipo_dcv Is Nothing) Then
                    strlistacampos += "Tipo_dcv,"
                End If

                If (objDescontoCondicionalVinculadoInfo.UsrCad_dcv Is Nothing) Then
                    strlistacampos += "UsrCad_dcv,"
                End If

                ' DataCad_dcv cannot be Nothing, so it is compared with a fixed midnight value
                ' built by CDate, and a date equal to that value is listed as missing.
                If (objDescontoCondicionalVinculadoInfo.DataCad_dcv = CDate("#12:00:00 AM#")) Then
                    strlistacampos += "DataCad_dcv,"
                End If

                ' If Obra_dcv and UsrCad_dcv are both Nothing, the list is "Obra_dcv,UsrCad_dcv,"
                ' with its trailing comma. That text is the second argument given to
                ' ExceptionValoresInvalidos.
                If (strlistacampos <> "") Then
                    Throw New ExceptionValoresInvalidos("", strlistacampos)
                End If


            Catch ex As Exception

                Throw

            End Try

        End Sub


        ''' <summary>
        ''' Works on the rows already held by the entity. It either overwrites the row whose key
        ''' matches the Info or appends a new row, then copies all twelve columns.
        ''' </summary>
        Public Overloads Sub AddNew(ByVal objDescontoCondicionalVinculadoInfo As DescontoCondicionalVinculadoInfo)

            Try

                ' Validation runs before any row is added or moved to, so a rejected Info leaves
                ' the cursor and rows as they were.
                ValidaDados(objDescontoCondicionalVinculadoInfo)


                ' When rows are loaded, the key is looked up first. A match leaves a current row,
                ' and the assignments below overwrite it instead of creating a second row with the
                ' same key.
                If Me.RowCount <> 0 Then


                    Me.FindByPrimaryKey(objDescontoCondicionalVinculadoInfo)

                    ' Only a miss, which leaves the view at EOF, leads to a new row.
                    If Me.DefaultView.EOF Then
                        MyBase.AddNew()
                    End If

                Else

                    ' With no rows loaded there is nothing to match, so a new row is always added.
                    MyBase.AddNew()

                End If


                    ' All twelve columns, the key included, are written to whichever row is
                    ' current. On a match the key values equal those just found.
                    Me.Empresa_dcv = objDescontoCondicionalVinculadoInfo.Empresa_dcv
                    Me.Obra_dcv = objDescontoCondicionalVinculadoInfo.Obra_dcv
                    Me.NumVend_dcv = objDescontoCondicionalVinculadoInfo.NumVend_dcv
                    Me.NumParc_dcv = objDescontoCondicionalVinculadoInfo.NumParc_dcv
                    Me.NumParcGer_dcv = objDescontoCondicionalVinculadoInfo.NumParcGer_dcv
                    Me.Tipo_dcv = objDescontoCondicionalVinculadoInfo.Tipo_dcv
                    Me.TipoValor_dcv = objDescontoCondicionalVinculadoInfo.TipoValor_dcv
                    Me.Valor_dcv = objDescontoCondicionalVinculadoInfo.Valor_dcv
                    Me.ReferenciaDataLimite_dcv = objDescontoCondicionalVinculadoInfo.ReferenciaDataLimite_dcv
                    Me.Dia_dcv = objDescontoCondicionalVinculadoInfo.Dia_dcv
                    Me.UsrCad_dcv = objDescontoCondicionalVinculadoInfo.UsrCad_dcv
                    Me.DataCad_dcv = objDescontoCondicionalVinculadoInfo.DataCad_dcv


			Catch ex As Exception

				Throw

			End Try
			
		End Sub
		
#End Region
		
#Region " Insert(objDescontoCondicionalVinculadoInfo as DescontoCondicionalVinculadoInfo) "

		''' <summary>
		''' Validates the Info and hands it to the base Insert. Unlike AddNew, it does not look up
		''' or change the rows held by this entity itself.
		''' </summary>
		Public Sub Insert(ByVal objDescontoCondicionalVinculadoInfo As DescontoCondicionalVinculadoInfo)

			Try

                ValidaDados(objDescontoCondicionalVinculadoInfo)

                MyBase.Insert(objDescontoCondicionalVinculadoInfo)


			Catch ex As Exception

				Throw

			End Try
		
		End Sub
		
#End Region
		
#Region " Alter(objDescontoCondicionalVinculadoInfo as DescontoCondicionalVinculadoInfo) "

        ''' <summary>
        ''' Applies the same required-field check as Insert before passing the Info to the base
        ''' Alter.
        ''' </summary>
        Public Sub Alter(ByVal objDescontoCondicionalVinculadoInfo As DescontoCondicionalVinculadoInfo)

            Try

                ValidaDados(objDescontoCondicionalVinculadoInfo)
                MyBase.Alter(objDescontoCondicionalVinculadoInfo)


            Catch ex As Exception

                Throw

            End Try

        End Sub

#End Region
	
#Region " Delete(Empresa_dcv as Int16,NumParcGer_dcv as Int32,NumParc_dcv as Int32,NumVend_dcv as Int32,Obra_dcv as String,Tipo_dcv as String) "

        ''' <summary>
        ''' Builds an Info carrying only the six key values and defers to the Info overload. The
        ''' data fields keep their defaults, which the delete path does not read.
        ''' </summary>
        Public Sub Delete(ByVal Empresa_dcv As Int16, ByVal NumParcGer_dcv As Int32, ByVal NumParc_dcv As Int32, ByVal NumVend_dcv As Int32, ByVal Obra_dcv As String, ByVal Tipo_dcv As String)

            Try

                ValidaDELETE(Empresa_dcv,NumParcGer_dcv,NumParc_dcv,NumVend_dcv,Obra_dcv,Tipo_dcv)

                Dim objDescontoCondicionalVinculadoInfo As New DescontoCondicionalVinculadoInfo
                objDescontoCondicionalVinculadoInfo.Empresa_dcv = Empresa_dcv
                objDescontoCondicionalVinculadoInfo.Obra_dcv = Obra_dcv
                objDescontoCondicionalVinculadoInfo.NumVend_dcv = NumVend_dcv
                objDescontoCondicionalVinculadoInfo.NumParc_dcv = NumParc_dcv
                objDescontoCondicionalVinculadoInfo.NumParcGer_dcv = NumParcGer_dcv
                objDescontoCondicionalVinculadoInfo.Tipo_dcv = Tipo_dcv

                Delete(objDescontoCondicionalVinculadoInfo)

            Catch ex As Exception

                Throw

            End Try

        End Sub

#End Region

#Region " Delete(objDescontoCondicionalVinculadoInfo as DescontoCondicionalVinculadoInfo) "

        Public Sub Delete(ByVal objDescontoCondicionalVinculadoInfo As DescontoCondicionalVinculadoInfo)
            Dim obj As New DescontoCondicionalVinculado

            Try

                ValidaDELETE(objDescontoCondicionalVinculadoInfo.Empresa_dcv,objDescontoCondicionalVinculadoInfo.NumParcGer_dcv,objDescontoCondicionalVinculadoInfo.NumParc_dcv,objDescontoCondicionalVinculadoInfo.NumVend_dcv,objDescontoCondicionalVinculadoInfo.Obra_dcv,objDescontoCondicionalVinculadoInfo.Tipo_dcv)

                ' After the base Delete, the matching row is also removed from the rows held here,
                ' but only when any rows are loaded.
                MyBase.Delete(objDescontoCondicionalVinculadoInfo)
                If Me.RowCount <> 0 Then
                    ' Called before the lookup and paired with RestaurarPosicaoFiltro after it.
                    ' The restore runs whether or not a matching row was found.
                    Me.ArmazenarPosicaoEFiltro()

                    ' A separate Info holding only the key is used for the lookup, so the caller's
                    ' object is not passed on to FindByPrimaryKey.
                    Dim objFilterInfo As New DescontoCondicionalVinculadoInfo
                    objFilterInfo.Empresa_dcv = objDescontoCondicionalVinculadoInfo.Empresa_dcv
                    objFilterInfo.Obra_dcv = objDescontoCondicionalVinculadoInfo.Obra_dcv
                    objFilterInfo.NumVend_dcv = objDescontoCondicionalVinculadoInfo.NumVend_dcv
                    objFilterInfo.NumParc_dcv = objDescontoCondicionalVinculadoInfo.NumParc_dcv
                    objFilterInfo.NumParcGer_dcv = objDescontoCondicionalVinculadoInfo.NumParcGer_dcv
                    objFilterInfo.Tipo_dcv = objDescontoCondicionalVinculadoInfo.Tipo_dcv

                    Me.FindByPrimaryKey(objFilterInfo)
                    ' A miss leaves EOF, and then no local row is touched.
                    If Not Me.DefaultView.EOF Then

                        ' Both calls use adAffectCurrent, so only the matched row is deleted from
                        ' the view and only that change is accepted.
                        Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                        Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                    End If
                    Me.RestaurarPosicaoFiltro()

                End If

            Catch ex As Exception

                Throw

            End Try

        End Sub

#End Region

#Region " GetInfoData() "
        Public Function GetInfoData() As DescontoCondicionalVinculadoInfo

            Dim obj As New DescontoCondicionalVinculadoInfo

            ' With no current row (EOF or BOF) a new, unfilled Info is returned instead of
            ' reading fields.
            If Me.DefaultView.EOF OrElse Me.DefaultView.BOF Then
                Return obj
            End If

			' Copies each of the twelve columns of the current row through the typed getters into
			' the new Info, which the caller then owns apart from the recordset.
			obj.Empresa_dcv =  Me.Empresa_dcv
			obj.Obra_dcv =  Me.Obra_dcv
			obj.NumVend_dcv =  Me.NumVend_dcv
			obj.NumParc_dcv =  Me.NumParc_dcv
			obj.NumParcGer_dcv =  Me.NumParcGer_dcv
			obj.Tipo_dcv =  Me.Tipo_dcv
			obj.TipoValor_dcv =  Me.TipoValor_dcv
			obj.Valor_dcv =  Me.Valor_dcv
			obj.ReferenciaDataLimite_dcv =  Me.ReferenciaDataLimite_dcv
			obj.Dia_dcv =  Me.Dia_dcv
			obj.UsrCad_dcv =  Me.UsrCad_dcv
			obj.DataCad_dcv =  Me.DataCad_dcv


            Return obj

        End Function

#End Region

#Region "Parameters"

		''' <summary>
		''' Every property here calls CriaADODBAParameter on each read instead of returning a stored
		''' field. The "@"-prefixed names are what GetInsertCommand and AddJoinCondition strip to
		''' recover column names.
		''' </summary>
		<ComVisible(False)>
		Public Class Parameters

            Public Shared ReadOnly Property Empresa_dcv() As UAUADODB.Parameter
                Get
                    ' Numeric parameters are built with a size argument of 0, while the VarChar
                    ' ones pass their own size.
                    Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_dcv", SqlDbType.SmallInt, 0)
                End Get
            End Property

            Public Shared ReadOnly Property Obra_dcv() As UAUADODB.Parameter
                Get
                    ' Obra_dcv and Tipo_dcv appear in the key, the insert and the join conditions,
                    ' so any size change here reaches all of those paths.
                    Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_dcv", SqlDbType.VarChar, 5)
                End Get
            End Property

            Public Shared ReadOnly Property NumVend_dcv() As UAUADODB.Parameter
                Get
                    Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumVend_dcv", SqlDbType.Int, 0)
                End Get
            End Property

            Public Shared ReadOnly Property NumParc_dcv() As UAUADODB.Parameter
                Get
                    Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumParc_dcv", SqlDbType.Int, 0)
                End Get
            End Property

            Public Shared ReadOnly Property NumParcGer_dcv() As UAUADODB.Parameter
                Get
                    Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumParcGer_dcv", SqlDbType.Int, 0)
                End Get
            End Property

            Public Shared ReadOnly Property Tipo_dcv() As UAUADODB.Parameter
                Get
                    Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Tipo_dcv", SqlDbType.VarChar, 3)
                End Get
            End Property

            Public Shared ReadOnly Property TipoValor_dcv() As UAUADODB.Parameter
                Get
                    Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoValor_dcv", SqlDbType.TinyInt, 0)
                End Get
            End Property

            Public Shared ReadOnly Property Valor_dcv() As UAUADODB.Parameter
                Get
                    ' This is the only parameter built from UAUADODB.DataTypeEnum rather than
                    ' SqlDbType, using the overload that takes two extra numeric arguments.
                    Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Valor_dcv", UAUADODB.DataTypeEnum.adDouble, 18, 6)
                End Get
            End Property

            Public Shared ReadOnly Property ReferenciaDataLimite_dcv() As UAUADODB.Parameter
                Get
                    Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ReferenciaDataLimite_dcv", SqlDbType.TinyInt, 0)
                End Get
            End Property

            Public Shared ReadOnly Property Dia_dcv() As UAUADODB.Parameter
                Get
                    Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Dia_dcv", SqlDbType.SmallInt, 0)
                End Get
            End Property

            Public Shared ReadOnly Property UsrCad_dcv() As UAUADODB.Parameter
                Get
                    Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_dcv", SqlDbType.VarChar, 8)
                End Get
            End Property

            Public Shared ReadOnly Property DataCad_dcv() As UAUADODB.Parameter
                Get
                    Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_dcv", SqlDbType.DateTime, 0)
                End Get
            End Property

        End Class

        ''' <summary>
        ''' ComClass exposes these read-only properties to COM clients. ColumnNames is marked
        ''' ComVisible(False), so this wrapper is how COM reaches the same names.
        ''' </summary>
        <ComClass()>
        Public Class DescontoCondicionalVinculadoColumnNames

            Public ReadOnly Property Empresa_dcv() As String
                Get
                    ' Each property returns the matching ColumnNames constant, so the two classes
                    ' cannot disagree on a name.
                    Return ColumnNames.Empresa_dcv
                End Get
            End Property

            Public ReadOnly Property Obra_dcv() As String
                Get
                    Return ColumnNames.Obra_dcv
                End Get
            End Property

            Public ReadOnly Property NumVend_dcv() As String
                Get
                    Return ColumnNames.NumVend_dcv
                End Get
            End Property

            Public ReadOnly Property NumParc_dcv() As String
                Get
                    Return ColumnNames.NumParc_dcv
                End Get
            End Property

            Public ReadOnly Property NumParcGer_dcv() As String
                Get
                    Return ColumnNames.NumParcGer_dcv
                End Get
            End Property

            Public ReadOnly Property Tipo_dcv() As String
                Get
                    Return ColumnNames.Tipo_dcv
                End Get
            End Property

            Public ReadOnly Property TipoValor_dcv() As String
                Get
                    Return ColumnNames.TipoValor_dcv
                End Get
            End Property

            Public ReadOnly Property Valor_dcv() As String
                Get
                    Return ColumnNames.Valor_dcv
                End Get
            End Property

            Public ReadOnly Property ReferenciaDataLimite_dcv() As String
                Get
                    Return ColumnNames.ReferenciaDataLimite_dcv
                End Get
            End Property

            Public ReadOnly Property Dia_dcv() As String
                Get
                    Return ColumnNames.Dia_dcv
                End Get
            End Property

            Public ReadOnly Property UsrCad_dcv() As String
                Get
                    Return ColumnNames.UsrCad_dcv
                End Get
            End Property

            Public ReadOnly Property DataCad_dcv() As String
                Get
                    Return ColumnNames.DataCad_dcv
                End Get
            End Property

        End Class
        ''' <summary>
        ''' Set on the first call to ColumnNamesCOM and reused afterwards.
        ''' </summary>
        Private dcvcn As DescontoCondicionalVinculadoColumnNames

        ''' <summary>
        ''' Being Const, these values are copied into referencing code at compile time. They name
        ''' the columns for GetPrimaryKeyFields and for every where and aggregate parameter.
        ''' </summary>
        <ComVisible(False)>
        Public Class ColumnNames

            Public Const Empresa_dcv As String = "Empresa_dcv"
            Public Const Obra_dcv As String = "Obra_dcv"
            Public Const NumVend_dcv As String = "NumVend_dcv"
            Public Const NumParc_dcv As String = "NumParc_dcv"
            Public Const NumParcGer_dcv As String = "NumParcGer_dcv"
            Public Const Tipo_dcv As String = "Tipo_dcv"
            Public Const TipoValor_dcv As String = "TipoValor_dcv"
            Public Const Valor_dcv As String = "Valor_dcv"
            Public Const ReferenciaDataLimite_dcv As String = "ReferenciaDataLimite_dcv"
            Public Const Dia_dcv As String = "Dia_dcv"
            Public Const UsrCad_dcv As String = "UsrCad_dcv"
            Public Const DataCad_dcv As String = "DataCad_dcv"

        End Class

        ''' <summary>
        ''' Auto-properties with no assignment in this class. Each one is passed to GetField
        ''' alongside the column name whenever a typed property is read or written.
        ''' </summary>
        Private Class MyFields
            Public Property Empresa_dcv As UAUADODB.Field
            Public Property Obra_dcv As UAUADODB.Field
            Public Property NumVend_dcv As UAUADODB.Field
            Public Property NumParc_dcv As UAUADODB.Field
            Public Property NumParcGer_dcv As UAUADODB.Field
            Public Property Tipo_dcv As UAUADODB.Field
            Public Property TipoValor_dcv As UAUADODB.Field
            Public Property Valor_dcv As UAUADODB.Field
            Public Property ReferenciaDataLimite_dcv As UAUADODB.Field
            Public Property Dia_dcv As UAUADODB.Field
            Public Property UsrCad_dcv As UAUADODB.Field
            Public Property DataCad_dcv As UAUADODB.Field
        End Class

#End Region

#Region "WhereClause"

		''' <summary>
		''' Gives a where condition per column. The first read of a column creates and registers its
		''' parameter through TearOff, and later reads return the cached one, so the condition is
		''' registered once until WhereClauseReset.
		''' </summary>
		<ComVisible(False)>
		Public Class WhereClause

				Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
						Me._entity = entity
				End Sub

				Public ReadOnly Property TearOff As TearOffWhereParameter
						Get
								' Created once per clause. The TearOff object itself keeps no
								' per-column state, so reusing it changes nothing.
								If _tearOff Is Nothing Then
										_tearOff = new TearOffWhereParameter(Me)
								End If

								Return _tearOff
						End Get
				End Property

				''' <summary>
				''' Reading Empresa_dcv twice returns the same WhereParameter, so the column is
				''' registered only once. Reading TearOff.Empresa_dcv instead adds another parameter
				''' every time, which lets one column appear in more than one condition.
				''' </summary>
				Public ReadOnly Property Empresa_dcv() As Talledex.UAU.DAL.WhereParameter
						Get
								If Empresa_dcv_W Is Nothing Then
										Empresa_dcv_W = TearOff.Empresa_dcv
								End If
								Return Empresa_dcv_W
						End Get
				End Property

				Public ReadOnly Property Obra_dcv() As Talledex.UAU.DAL.WhereParameter
						Get
								If Obra_dcv_W Is Nothing Then
										Obra_dcv_W = TearOff.Obra_dcv
								End If
								Return Obra_dcv_W
						End Get
				End Property

				Public ReadOnly Property NumVend_dcv() As Talledex.UAU.DAL.WhereParameter
						Get
								If NumVend_dcv_W Is Nothing Then
										NumVend_dcv_W = TearOff.NumVend_dcv
								End If
								Return NumVend_dcv_W
						End Get
				End Property

				Public ReadOnly Property NumParc_dcv() As Talledex.UAU.DAL.WhereParameter
						Get
								If NumParc_dcv_W Is Nothing Then
										NumParc_dcv_W = TearOff.NumParc_dcv
								End If
								Return NumParc_dcv_W
						End Get
				End Property

				Public ReadOnly Property NumParcGer_dcv() As Talledex.UAU.DAL.WhereParameter
						Get
								If NumParcGer_dcv_W Is Nothing Then
										NumParcGer_dcv_W = TearOff.NumParcGer_dcv
								End If
								Return NumParcGer_dcv_W
						End Get
				End Property

				Public ReadOnly Property Tipo_dcv() As Talledex.UAU.DAL.WhereParameter
						Get
								If Tipo_dcv_W Is Nothing Then
										Tipo_dcv_W = TearOff.Tipo_dcv
								End If
								Return Tipo_dcv_W
						End Get
				End Property

				Public ReadOnly Property TipoValor_dcv() As Talledex.UAU.DAL.WhereParameter
						Get
								If TipoValor_dcv_W Is Nothing Then
										TipoValor_dcv_W = TearOff.TipoValor_dcv
								End If
								Return TipoValor_dcv_W
						End Get
				End Property

				Public ReadOnly Property Valor_dcv() As Talledex.UAU.DAL.WhereParameter
						Get
								If Valor_dcv_W Is Nothing Then
										Valor_dcv_W = TearOff.Valor_dcv
								End If
								Return Valor_dcv_W
						End Get
				End Property

				Public ReadOnly Property ReferenciaDataLimite_dcv() As Talledex.UAU.DAL.WhereParameter
						Get
								If ReferenciaDataLimite_dcv_W Is Nothing Then
										ReferenciaDataLimite_dcv_W = TearOff.ReferenciaDataLimite_dcv
								End If
								Return ReferenciaDataLimite_dcv_W
						End Get
				End Property

				Public ReadOnly Property Dia_dcv() As Talledex.UAU.DAL.WhereParameter
						Get
								If Dia_dcv_W Is Nothing Then
										Dia_dcv_W = TearOff.Dia_dcv
								End If
								Return Dia_dcv_W
						End Get
				End Property

				Public ReadOnly Property UsrCad_dcv() As Talledex.UAU.DAL.WhereParameter
						Get
								If UsrCad_dcv_W Is Nothing Then
										UsrCad_dcv_W = TearOff.UsrCad_dcv
								End If
								Return UsrCad_dcv_W
						End Get
				End Property

				Public ReadOnly Property DataCad_dcv() As Talledex.UAU.DAL.WhereParameter
						Get
								If DataCad_dcv_W Is Nothing Then
										DataCad_dcv_W = TearOff.DataCad_dcv
								End If
								Return DataCad_dcv_W
						End Get
				End Property

				''' <summary>
				''' The caches are cleared together with the query's where parameters. If only the
				''' flush ran, the cached parameters would still be returned but would no longer be
				''' registered, and their conditions would drop out silently.
				''' </summary>
				Public Sub WhereClauseReset()

						Empresa_dcv_W = Nothing
						Obra_dcv_W = Nothing
						NumVend_dcv_W = Nothing
						NumParc_dcv_W = Nothing
						NumParcGer_dcv_W = Nothing
						Tipo_dcv_W = Nothing
						TipoValor_dcv_W = Nothing
						Valor_dcv_W = Nothing
						ReferenciaDataLimite_dcv_W = Nothing
						Dia_dcv_W = Nothing
						UsrCad_dcv_W = Nothing
						DataCad_dcv_W = Nothing
						_entity.Query.FlushWhereParameters()

				End Sub

				''' <summary>
				''' Per-column cache. Nothing means the column has no registered parameter from this
				''' clause.
				''' </summary>
				Private Empresa_dcv_W As Talledex.UAU.DAL.WhereParameter = Nothing
				Private Obra_dcv_W As Talledex.UAU.DAL.WhereParameter = Nothing
				Private NumVend_dcv_W As Talledex.UAU.DAL.WhereParameter = Nothing
				Private NumParc_dcv_W As Talledex.UAU.DAL.WhereParameter = Nothing
				Private NumParcGer_dcv_W As Talledex.UAU.DAL.WhereParameter = Nothing
				Private Tipo_dcv_W As Talledex.UAU.DAL.WhereParameter = Nothing
				Private TipoValor_dcv_W As Talledex.UAU.DAL.WhereParameter = Nothing
				Private Valor_dcv_W As Talledex.UAU.DAL.WhereParameter = Nothing
				Private ReferenciaDataLimite_dcv_W As Talledex.UAU.DAL.WhereParameter = Nothing
				Private Dia_dcv_W As Talledex.UAU.DAL.WhereParameter = Nothing
				Private UsrCad_dcv_W As Talledex.UAU.DAL.WhereParameter = Nothing
				Private DataCad_dcv_W As Talledex.UAU.DAL.WhereParameter = Nothing

				''' <summary>
				''' Typed as BusinessEntity so the tear-offs can reach its Query and QuerySource.
				''' </summary>
				Private _entity As Talledex.UAU.DAL.BusinessEntity
				Private _tearOff As TearOffWhereParameter

				''' <summary>
				''' Every property read builds a fresh WhereParameter with the EQUAL operand and
				''' registers it on the entity's query. Only the caching in WhereClause keeps
				''' repeated reads from registering again.
				''' </summary>
				<ComVisible(False)>
				Public Class TearOffWhereParameter

						Public Sub New(ByVal clause As WhereClause)
								Me._clause = clause
						End Sub

            Public ReadOnly Property Empresa_dcv() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' The parameter pairs the column name with a newly obtained Parameters
                    ' definition, so its type and size match the ones used by the insert and
                    ' delete commands.
                    Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Empresa_dcv, Parameters.Empresa_dcv, Talledex.UAU.DAL.WhereParameter.Operand.EQUAL)
                    ' Registered under the entity's QuerySource, which ties the condition to this
                    ' table in the query.
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Obra_dcv() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Obra_dcv, Parameters.Obra_dcv, Talledex.UAU.DAL.WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property NumVend_dcv() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumVend_dcv, Parameters.NumVend_dcv, Talledex.UAU.DAL.WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property NumParc_dcv() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumParc_dcv, Parameters.NumParc_dcv, Talledex.UAU.DAL.WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property NumParcGer_dcv() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumParcGer_dcv, Parameters.NumParcGer_dcv, Talledex.UAU.DAL.WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Tipo_dcv() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Tipo_dcv, Parameters.Tipo_dcv, Talledex.UAU.DAL.WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property TipoValor_dcv() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.TipoValor_dcv, Parameters.TipoValor_dcv, Talledex.UAU.DAL.WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Valor_dcv() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Valor_dcv, Parameters.Valor_dcv, Talledex.UAU.DAL.WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property ReferenciaDataLimite_dcv() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.ReferenciaDataLimite_dcv, Parameters.ReferenciaDataLimite_dcv, Talledex.UAU.DAL.WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Dia_dcv() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Dia_dcv, Parameters.Dia_dcv, Talledex.UAU.DAL.WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property UsrCad_dcv() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.UsrCad_dcv, Parameters.UsrCad_dcv, Talledex.UAU.DAL.WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property DataCad_dcv() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataCad_dcv, Parameters.DataCad_dcv, Talledex.UAU.DAL.WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Private _clause As WhereClause
        End Class

    End Class

#End Region

#Region "Aggregate Clause"

    ''' <summary>
    ''' Mirrors WhereClause for aggregate parameters. The first read of a column creates and
    ''' registers one through TearOff and caches it until AggregateClauseReset.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Repeated reads return the cached AggregateParameter, while each read of
        ''' TearOff.Empresa_dcv adds a new one.
        ''' </summary>
        Public ReadOnly Property Empresa_dcv() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Empresa_dcv_W Is Nothing Then
                    Empresa_dcv_W = TearOff.Empresa_dcv
                End If
                Return Empresa_dcv_W
            End Get
        End Property

        Public ReadOnly Property Obra_dcv() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Obra_dcv_W Is Nothing Then
                    Obra_dcv_W = TearOff.Obra_dcv
                End If
                Return Obra_dcv_W
            End Get
        End Property

        Public ReadOnly Property NumVend_dcv() As Talledex.UAU.DAL.AggregateParameter
            Get
                If NumVend_dcv_W Is Nothing Then
                    NumVend_dcv_W = TearOff.NumVend_dcv
                End If
                Return NumVend_dcv_W
            End Get
        End Property

        Public ReadOnly Property NumParc_dcv() As Talledex.UAU.DAL.AggregateParameter
            Get
                If NumParc_dcv_W Is Nothing Then
                    NumParc_dcv_W = TearOff.NumParc_dcv
                End If
                Return NumParc_dcv_W
            End Get
        End Property

        Public ReadOnly Property NumParcGer_dcv() As Talledex.UAU.DAL.AggregateParameter
            Get
                If NumParcGer_dcv_W Is Nothing Then
                    NumParcGer_dcv_W = TearOff.NumParcGer_dcv
                End If
                Return NumParcGer_dcv_W
            End Get
        End Property

        Public ReadOnly Property Tipo_dcv() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Tipo_dcv_W Is Nothing Then
                    Tipo_dcv_W = TearOff.Tipo_dcv
                End If
                Return Tipo_dcv_W
            End Get
        End Property

        Public ReadOnly Property TipoValor_dcv() As Talledex.UAU.DAL.AggregateParameter
            Get
                If TipoValor_dcv_W Is Nothing Then
                    TipoValor_dcv_W = TearOff.TipoValor_dcv
                End If
                Return TipoValor_dcv_W
            End Get
        End Property

        Public ReadOnly Property Valor_dcv() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Valor_dcv_W Is Nothing Then
                    Valor_dcv_W = TearOff.Valor_dcv
                End If
                Return Valor_dcv_W
            End Get
        End Property

        Public ReadOnly Property ReferenciaDataLimite_dcv() As Talledex.UAU.DAL.AggregateParameter
            Get
                If ReferenciaDataLimite_dcv_W Is Nothing Then
                    ReferenciaDataLimite_dcv_W = TearOff.ReferenciaDataLimite_dcv
                End If
                Return ReferenciaDataLimite_dcv_W
            End Get
        End Property

        Public ReadOnly Property Dia_dcv() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Dia_dcv_W Is Nothing Then
                    Dia_dcv_W = TearOff.Dia_dcv
                End If
                Return Dia_dcv_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_dcv() As Talledex.UAU.DAL.AggregateParameter
            Get
                If UsrCad_dcv_W Is Nothing Then
                    UsrCad_dcv_W = TearOff.UsrCad_dcv
                End If
                Return UsrCad_dcv_W
            End Get
        End Property

        Public ReadOnly Property DataCad_dcv() As Talledex.UAU.DAL.AggregateParameter
            Get
                If DataCad_dcv_W Is Nothing Then
                    DataCad_dcv_W = TearOff.DataCad_dcv
                End If
                Return DataCad_dcv_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the caches as well as the query's aggregate list, so the next read of a column
        ''' registers a fresh parameter instead of returning one the query no longer holds.
        ''' </summary>
        Public Sub AggregateClauseReset()

            Empresa_dcv_W = Nothing
            Obra_dcv_W = Nothing
            NumVend_dcv_W = Nothing
            NumParc_dcv_W = Nothing
            NumParcGer_dcv_W = Nothing
            Tipo_dcv_W = Nothing
            TipoValor_dcv_W = Nothing
            Valor_dcv_W = Nothing
            ReferenciaDataLimite_dcv_W = Nothing
            Dia_dcv_W = Nothing
            UsrCad_dcv_W = Nothing
            DataCad_dcv_W = Nothing
            _entity.Query.FlushAggregateParameters()

        End Sub

        Private Empresa_dcv_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private Obra_dcv_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private NumVend_dcv_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private NumParc_dcv_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private NumParcGer_dcv_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private Tipo_dcv_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private TipoValor_dcv_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private Valor_dcv_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private ReferenciaDataLimite_dcv_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private Dia_dcv_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private UsrCad_dcv_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private DataCad_dcv_W As Talledex.UAU.DAL.AggregateParameter = Nothing

        Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Each read creates an AggregateParameter from the column name and its Parameters
        ''' definition and adds it to the entity's query.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_dcv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Empresa_dcv, Parameters.Empresa_dcv)
                    ' Unlike the where tear-offs, no QuerySource is passed when adding an
                    ' aggregate parameter.
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Obra_dcv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Obra_dcv, Parameters.Obra_dcv)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property NumVend_dcv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumVend_dcv, Parameters.NumVend_dcv)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property NumParc_dcv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumParc_dcv, Parameters.NumParc_dcv)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property NumParcGer_dcv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumParcGer_dcv, Parameters.NumParcGer_dcv)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Tipo_dcv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Tipo_dcv, Parameters.Tipo_dcv)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property TipoValor_dcv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.TipoValor_dcv, Parameters.TipoValor_dcv)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Valor_dcv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Valor_dcv, Parameters.Valor_dcv)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property ReferenciaDataLimite_dcv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.ReferenciaDataLimite_dcv, Parameters.ReferenciaDataLimite_dcv)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Dia_dcv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Dia_dcv, Parameters.Dia_dcv)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property UsrCad_dcv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.UsrCad_dcv, Parameters.UsrCad_dcv)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property DataCad_dcv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DataCad_dcv, Parameters.DataCad_dcv)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Private _clause as AggregateClause
        End Class

    End Class

#End Region

#Region "Other Methods"

    ''' <summary>
    ''' Wraps a JoinParameter from the entity's join list. All conditions live in that parameter's
    ''' JoinConditions dictionary, while the fields here only cache lookups for this wrapper
    ''' instance.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off is built on the same JoinParameter, so conditions it creates
                    ' land in the dictionary this clause reads.
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' Adds a column from the joined table to the result; the work is done by the
            ' JoinParameter.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the shared dictionary and this wrapper's caches together. The next property read
        ''' then builds a new condition instead of returning one that was removed.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            Empresa_dcv_J = Nothing
            Obra_dcv_J = Nothing
            NumVend_dcv_J = Nothing
            NumParc_dcv_J = Nothing
            NumParcGer_dcv_J = Nothing
            Tipo_dcv_J = Nothing
            TipoValor_dcv_J = Nothing
            Valor_dcv_J = Nothing
            ReferenciaDataLimite_dcv_J = Nothing
            Dia_dcv_J = Nothing
            UsrCad_dcv_J = Nothing
            DataCad_dcv_J = Nothing
        End Sub

        ''' <summary>
        ''' Finds or creates a join condition on the column named by ColumnParameter. Repeated calls
        ''' with the same key return the existing condition, so its original operand is kept and the
        ''' Operand argument is ignored.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, _
            Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.EQUAL) As Talledex.UAU.DAL.JoinCondition

            Dim CondStr As String
            Dim JCondition As Talledex.UAU.DAL.JoinCondition

            ' Without a source clause the key is the bare column: "@Obra_dcv" becomes "Obra_dcv".
            ' With a source aliased A it becomes "[A].[Obra_dcv]".
            If FromJoinClause Is Nothing Then
                CondStr = ColumnParameter.Name.Replace("@", "")
            Else
                CondStr = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' The bare form is the same key the tear-off properties use, so
            ' AddJoinCondition(Nothing, Parameters.Obra_dcv) and the Obra_dcv property share one
            ' condition whichever runs first.
            If _joinparameter.JoinConditions.ContainsKey(CondStr) Then
                JCondition = _joinparameter.JoinConditions(CondStr)
            Else
                JCondition = New Talledex.UAU.DAL.JoinCondition(CondStr, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(JCondition)
            End If

            Return JCondition

        End Function

        ''' <summary>
        ''' Cached per wrapper instance. JoinsProxy returns a new wrapper on each lookup, so the
        ''' cache only saves repeated reads on one wrapper, while the dictionary check in the
        ''' tear-off prevents duplicates across wrappers.
        ''' </summary>
        Public ReadOnly Property Empresa_dcv() As Talledex.UAU.DAL.JoinCondition
            Get
                If Empresa_dcv_J Is Nothing Then
                    Empresa_dcv_J = TearOff.Empresa_dcv
                End If
                Return Empresa_dcv_J
            End Get
        End Property

        Public ReadOnly Property Obra_dcv() As Talledex.UAU.DAL.JoinCondition
            Get
                If Obra_dcv_J Is Nothing Then
                    Obra_dcv_J = TearOff.Obra_dcv
                End If
                Return Obra_dcv_J
            End Get
        End Property

        Public ReadOnly Property NumVend_dcv() As Talledex.UAU.DAL.JoinCondition
            Get
                If NumVend_dcv_J Is Nothing Then
                    NumVend_dcv_J = TearOff.NumVend_dcv
                End If
                Return NumVend_dcv_J
            End Get
        End Property

        Public ReadOnly Property NumParc_dcv() As Talledex.UAU.DAL.JoinCondition
            Get
                If NumParc_dcv_J Is Nothing Then
                    NumParc_dcv_J = TearOff.NumParc_dcv
                End If
                Return NumParc_dcv_J
            End Get
        End Property

        Public ReadOnly Property NumParcGer_dcv() As Talledex.UAU.DAL.JoinCondition
            Get
                If NumParcGer_dcv_J Is Nothing Then
                    NumParcGer_dcv_J = TearOff.NumParcGer_dcv
                End If
                Return NumParcGer_dcv_J
            End Get
        End Property

        Public ReadOnly Property Tipo_dcv() As Talledex.UAU.DAL.JoinCondition
            Get
                If Tipo_dcv_J Is Nothing Then
                    Tipo_dcv_J = TearOff.Tipo_dcv
                End If
                Return Tipo_dcv_J
            End Get
        End Property

        Public ReadOnly Property TipoValor_dcv() As Talledex.UAU.DAL.JoinCondition
            Get
                If TipoValor_dcv_J Is Nothing Then
                    TipoValor_dcv_J = TearOff.TipoValor_dcv
                End If
                Return TipoValor_dcv_J
            End Get
        End Property

        Public ReadOnly Property Valor_dcv() As Talledex.UAU.DAL.JoinCondition
            Get
                If Valor_dcv_J Is Nothing Then
                    Valor_dcv_J = TearOff.Valor_dcv
                End If
                Return Valor_dcv_J
            End Get
        End Property

        Public ReadOnly Property ReferenciaDataLimite_dcv() As Talledex.UAU.DAL.JoinCondition
            Get
                If ReferenciaDataLimite_dcv_J Is Nothing Then
                    ReferenciaDataLimite_dcv_J = TearOff.ReferenciaDataLimite_dcv
                End If
                Return ReferenciaDataLimite_dcv_J
            End Get
        End Property

        Public ReadOnly Property Dia_dcv() As Talledex.UAU.DAL.JoinCondition
            Get
                If Dia_dcv_J Is Nothing Then
                    Dia_dcv_J = TearOff.Dia_dcv
                End If
                Return Dia_dcv_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_dcv() As Talledex.UAU.DAL.JoinCondition
            Get
                If UsrCad_dcv_J Is Nothing Then
                    UsrCad_dcv_J = TearOff.UsrCad_dcv
                End If
                Return UsrCad_dcv_J
            End Get
        End Property

        Public ReadOnly Property DataCad_dcv() As Talledex.UAU.DAL.JoinCondition
            Get
                If DataCad_dcv_J Is Nothing Then
                    DataCad_dcv_J = TearOff.DataCad_dcv
                End If
                Return DataCad_dcv_J
            End Get
        End Property

        Private Empresa_dcv_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private Obra_dcv_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private NumVend_dcv_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private NumParc_dcv_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private NumParcGer_dcv_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private Tipo_dcv_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private TipoValor_dcv_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private Valor_dcv_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private ReferenciaDataLimite_dcv_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private Dia_dcv_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private UsrCad_dcv_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private DataCad_dcv_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Private _joinparameter As Talledex.UAU.DAL.JoinParameter
        Private _tearOff As TearOffJoinParameter

            ''' <summary>
            ''' Unlike the where and aggregate tear-offs, each property first looks in
            ''' JoinConditions by column name and creates a condition only when none exists, so
            ''' reads never add duplicates.
            ''' </summary>
            <ComVisible(False)>
            Public Class TearOffJoinParameter


            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Empresa_dcv() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim condicao As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("Empresa_dcv") Then
                        condicao = _clause.JoinConditions("Empresa_dcv")
                    Else
                        ' New conditions use EQUAL, pass the column name as the key, and pass the
                        ' table name as the last argument, where AddJoinCondition passes Nothing.
                        condicao = New Talledex.UAU.DAL.JoinCondition("Empresa_dcv", Parameters.Empresa_dcv, "", Talledex.UAU.DAL.WhereParameter.Operand.EQUAL, False, Nothing, "DescontoCondicionalVinculado")
                        ' Added to the same dictionary that ContainsKey checked, so the next read
                        ' for this column returns this condition.
                        _clause.AddJoinCondition(condicao)
                    End If

                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Obra_dcv() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim condicao As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("Obra_dcv") Then
                        condicao = _clause.JoinConditions("Obra_dcv")
                    Else
                        condicao = New Talledex.UAU.DAL.JoinCondition("Obra_dcv", Parameters.Obra_dcv, "", Talledex.UAU.DAL.WhereParameter.Operand.EQUAL, False, Nothing, "DescontoCondicionalVinculado")
                        _clause.AddJoinCondition(condicao)
                    End If

                    Return condicao
                End Get
            End Property

            Public ReadOnly Property NumVend_dcv() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim condicao As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("NumVend_dcv") Then
                        condicao = _clause.JoinConditions("NumVend_dcv")
                    Else
                        condicao = New Talledex.UAU.DAL.JoinCondition("NumVend_dcv", Parameters.NumVend_dcv, "", Talledex.UAU.DAL.WhereParameter.Operand.EQUAL, False, Nothing, "DescontoCondicionalVinculado")
                        _clause.AddJoinCondition(condicao)
                    End If

                    Return condicao
                End Get
            End Property

            Public ReadOnly Property NumParc_dcv() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim condicao As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("NumParc_dcv") Then
                        condicao = _clause.JoinConditions("NumParc_dcv")
                    Else
                        condicao = New Talledex.UAU.DAL.JoinCondition("NumParc_dcv", Parameters.NumParc_dcv, "", Talledex.UAU.DAL.WhereParameter.Operand.EQUAL, False, Nothing, "DescontoCondicionalVinculado")
                        _clause.AddJoinCondition(condicao)
                    End If

                    Return condicao
                End Get
            End Property

            Public ReadOnly Property NumParcGer_dcv() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim condicao As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("NumParcGer_dcv") Then
                        condicao = _clause.JoinConditions("NumParcGer_dcv")
                    Else
                        condicao = New Talledex.UAU.DAL.JoinCondition("NumParcGer_dcv", Parameters.NumParcGer_dcv, "", Talledex.UAU.DAL.WhereParameter.Operand.EQUAL, False, Nothing, "DescontoCondicionalVinculado")
                        _clause.AddJoinCondition(condicao)
                    End If

                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Tipo_dcv() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim condicao As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("Tipo_dcv") Then
                        condicao = _clause.JoinConditions("Tipo_dcv")
                    Else
                        condicao = New Talledex.UAU.DAL.JoinCondition("Tipo_dcv", Parameters.Tipo_dcv, "", Talledex.UAU.DAL.WhereParameter.Operand.EQUAL, False, Nothing, "DescontoCondicionalVinculado")
                        _clause.AddJoinCondition(condicao)
                    End If

                    Return condicao
                End Get
            End Property

            Public ReadOnly Property TipoValor_dcv() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim condicao As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("TipoValor_dcv") Then
                        condicao = _clause.JoinConditions("TipoValor_dcv")
                    Else
                        condicao = New Talledex.UAU.DAL.JoinCondition("TipoValor_dcv", Parameters.TipoValor_dcv, "", Talledex.UAU.DAL.WhereParameter.Operand.EQUAL, False, Nothing, "DescontoCondicionalVinculado")
                        _clause.AddJoinCondition(condicao)
                    End If

                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Valor_dcv() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim condicao As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("Valor_dcv") Then
                        condicao = _clause.JoinConditions("Valor_dcv")
                    Else
                        condicao = New Talledex.UAU.DAL.JoinCondition("Valor_dcv", Parameters.Valor_dcv, "", Talledex.UAU.DAL.WhereParameter.Operand.EQUAL, False, Nothing, "DescontoCondicionalVinculado")
                        _clause.AddJoinCondition(condicao)
                    End If

                    Return condicao
                End Get
            End Property

            Public ReadOnly Property ReferenciaDataLimite_dcv() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim condicao As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("ReferenciaDataLimite_dcv") Then
                        condicao = _clause.JoinConditions("ReferenciaDataLimite_dcv")
                    Else
                        condicao = New Talledex.UAU.DAL.JoinCondition("ReferenciaDataLimite_dcv", Parameters.ReferenciaDataLimite_dcv, "", Talledex.UAU.DAL.WhereParameter.Operand.EQUAL, False, Nothing, "DescontoCondicionalVinculado")
                        _clause.AddJoinCondition(condicao)
                    End If

                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Dia_dcv() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim condicao As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("Dia_dcv") Then
                        condicao = _clause.JoinConditions("Dia_dcv")
                    Else
                        condicao = New Talledex.UAU.DAL.JoinCondition("Dia_dcv", Parameters.Dia_dcv, "", Talledex.UAU.DAL.WhereParameter.Operand.EQUAL, False, Nothing, "DescontoCondicionalVinculado")
                        _clause.AddJoinCondition(condicao)
                    End If

                    Return condicao
                End Get
            End Property

            Public ReadOnly Property UsrCad_dcv() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim condicao As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("UsrCad_dcv") Then
                        condicao = _clause.JoinConditions("UsrCad_dcv")
                    Else
                        condicao = New Talledex.UAU.DAL.JoinCondition("UsrCad_dcv", Parameters.UsrCad_dcv, "", Talledex.UAU.DAL.WhereParameter.Operand.EQUAL, False, Nothing, "DescontoCondicionalVinculado")
                        _clause.AddJoinCondition(condicao)
                    End If

                    Return condicao
                End Get
            End Property

            Public ReadOnly Property DataCad_dcv() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim condicao As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataCad_dcv") Then
                        condicao = _clause.JoinConditions("DataCad_dcv")
                    Else
                        condicao = New Talledex.UAU.DAL.JoinCondition("DataCad_dcv", Parameters.DataCad_dcv, "", Talledex.UAU.DAL.WhereParameter.Operand.EQUAL, False, Nothing, "DescontoCondicionalVinculado")
                        _clause.AddJoinCondition(condicao)
                    End If

                    Return condicao
                End Get
            End Property


            Private _clause as Talledex.UAU.DAL.JoinParameter
        End Class

    End Class

    ''' <summary>
    ''' Extends the base join list with a string indexer that wraps each stored join in a JoinClause
    ''' of this entity.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause

            Get
                ' An alias that is not in the list returns Nothing rather than throwing.
                If Me.Contains(JoinedAlias) Then
                    ' Builds a new JoinClause on every lookup. Its caches start empty, but the
                    ' conditions it reads come from the stored JoinParameter, so nothing is lost
                    ' between lookups.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If

                Return Nothing
            End Get
        End Property

    End Class

#End Region

End Class
