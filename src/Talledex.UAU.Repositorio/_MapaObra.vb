' MustInherit entity over the MapaObra table that keeps a loaded ADODB recordset and exposes its
' current row through typed and string properties. Load methods fill the recordset, the typed
' properties read and write the current row, and the Get*Command overrides give the base class the
' INSERT, UPDATE and DELETE commands it runs. The info-object methods validate a MapaObraInfo and
' then hand it to the base class, while Delete also removes the matching row from the recordset in
' memory. The Where, Aggregate and Joins builders each register parameters with the base class
' Query object, so they shape whatever query the base class runs next.
Option Explicit On 
Option Strict On

Imports System
Imports System.Collections.Specialized

Imports System.Data
Imports System.Data.SqlClient
Imports System.Text
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL


Public MustInherit Class _MapaObra
	Inherits Talledex.UAU.DAL.SqlClientEntity

    Public Sub New()
        ' Every SQL text built in this class takes its table name from QuerySource, so this value
        ' decides which table all loads, inserts, updates and deletes touch.
        Me.QuerySource = "MapaObra"
    End Sub

	''' <summary>
	''' Overloads is required here because the class also declares AddNew(MapaObraInfo). This
	''' parameterless form only delegates to the base class, which adds a blank row.
	''' </summary>
	Public Overloads Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

    ''' <summary>
    ''' Loads every row with an unfiltered SELECT. No criteria are passed, so the statement carries
    ''' no parameters or declarations.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim criteria As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, criteria, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

	''' <summary>
	''' Loads at most the row matching the three key values. The statement is the parameter
	''' declaration text, then a SELECT, then the WHERE text from GetWherePrimaryKey, and
	''' LoadFromSql receives the same parameter dictionary so the key values can be bound.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(Empresa_mpobr As Int16, NumMpj_mpobr As Int32, Obra_mpobr As String) As Boolean
        Dim parameters As New ListDictionary()
		Dim wherePrimaryKey As String = ""
        parameters.Add(_MapaObra.Parameters.Empresa_mpobr, Empresa_mpobr)
		parameters.Add(_MapaObra.Parameters.Obra_mpobr, Obra_mpobr)
		parameters.Add(_MapaObra.Parameters.NumMpj_mpobr, NumMpj_mpobr)
        ' The declaration text is built from the filled dictionary, so all three key values must
        ' be added before this call.
        Dim sqlDeclaraParametros As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        Dim sql As New System.Text.StringBuilder()

        sql.Append(sqlDeclaraParametros)
        sql.Append("SELECT * FROM [" + Me.QuerySource + "] WHERE ")
		wherePrimaryKey = MyBase.GetWherePrimaryKey()
		sql.Append(wherePrimaryKey)
        Return MyBase.LoadFromSql(sql.ToString(), parameters, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Lazily created on the first call to ColumnNamesCOM and then reused, so every call returns
	''' the same object.
	''' </summary>
	Dim aco As MapaObraColumnNames
	''' <summary>
	''' Gives COM clients the column names as instance properties. COM does not expose shared
	''' constants, so the ColumnNames constants cannot be read from there directly.
	''' </summary>
	Public Function ColumnNamesCOM() As MapaObraColumnNames
		If (aco Is Nothing) Then
			aco = New MapaObraColumnNames()
		End If
		Return aco
	End Function

    ''' <summary>
    ''' Holds one Field slot per column. Each typed property passes its slot to GetField together
    ''' with the column name.
    ''' </summary>
    Private fields As New MyFields()
    Private Class MyFields
        Public Property Empresa_mpobr() As UAUADODB.Field
        Public Property Obra_mpobr() As UAUADODB.Field
        Public Property NumMpj_mpobr() As UAUADODB.Field
        Public Property Tipo_mpobr() As UAUADODB.Field
        Public Property DataCad_mpobr() As UAUADODB.Field
        Public Property UsrCad_mpobr() As UAUADODB.Field
    End Class

	''' <summary>
	''' The typed properties read and write the current recordset row through GetField, so a row
	''' must be current; on an empty or unloaded recordset the result depends on the base class
	''' getters.
	''' </summary>
	Public Overridable Property Empresa_mpobr As Int16
		Get
            Return Me.GetShort(Me.GetField(fields.Empresa_mpobr, ColumnNames.Empresa_mpobr))
		End Get
		Set
            Me.SetShort(Me.GetField(fields.Empresa_mpobr, ColumnNames.Empresa_mpobr), Value)
		End Set
	End Property

	Public Overridable Property Obra_mpobr As System.String
		Get
            Return Me.GetString(Me.GetField(fields.Obra_mpobr, ColumnNames.Obra_mpobr))
		End Get
		Set
            Me.SetString(Me.GetField(fields.Obra_mpobr, ColumnNames.Obra_mpobr), Value)
		End Set
	End Property

	Public Overridable Property NumMpj_mpobr As Int32
		Get
            Return Me.GetInteger(Me.GetField(fields.NumMpj_mpobr, ColumnNames.NumMpj_mpobr))
		End Get
		Set
            Me.SetInteger(Me.GetField(fields.NumMpj_mpobr, ColumnNames.NumMpj_mpobr), Value)
		End Set
	End Property

	Public Overridable Property Tipo_mpobr As Byte
		Get
            Return Me.GetByte(Me.GetField(fields.Tipo_mpobr, ColumnNames.Tipo_mpobr))
		End Get
		Set
            Me.SetByte(Me.GetField(fields.Tipo_mpobr, ColumnNames.Tipo_mpobr), Value)
		End Set
	End Property

	Public Overridable Property DataCad_mpobr As DateTime
		Get
            Return Me.GetDateTime(Me.GetField(fields.DataCad_mpobr, ColumnNames.DataCad_mpobr))
		End Get
		Set
            Me.SetDateTime(Me.GetField(fields.DataCad_mpobr, ColumnNames.DataCad_mpobr), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_mpobr As System.String
		Get
            Return Me.GetString(Me.GetField(fields.UsrCad_mpobr, ColumnNames.UsrCad_mpobr))
		End Get
		Set
            Me.SetString(Me.GetField(fields.UsrCad_mpobr, ColumnNames.UsrCad_mpobr), Value)
		End Set
	End Property

	''' <summary>
	''' The s_ properties map a null column to an empty string and back. Reading a null column gives
	''' "", and assigning "" sets the column to null instead of parsing it. Any other text is parsed
	''' by the base class and stored through the typed property.
	''' </summary>
	Public Overridable Property s_Empresa_mpobr As System.String
		Get
			If Me.IsColumnNull(ColumnNames.Empresa_mpobr) Then
				Return String.Empty
			Else
				Return Me.GetShortAsString(Me.GetField(fields.Empresa_mpobr, ColumnNames.Empresa_mpobr))
			End If
		End Get
		Set(ByVal Value As System.String)
			' The check is an exact match with "", so a string of spaces still goes to
			' SetShortAsString for parsing.
			If (String.Empty = Value) Then
				Me.SetColumnNull(ColumnNames.Empresa_mpobr)
			Else
				Me.Empresa_mpobr = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Obra_mpobr As System.String
		Get
			If Me.IsColumnNull(ColumnNames.Obra_mpobr) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.Obra_mpobr, ColumnNames.Obra_mpobr))
			End If
		End Get
		Set(ByVal Value As System.String)
			If (String.Empty = Value) Then
				Me.SetColumnNull(ColumnNames.Obra_mpobr)
			Else
				Me.Obra_mpobr = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumMpj_mpobr As System.String
		Get
			If Me.IsColumnNull(ColumnNames.NumMpj_mpobr) Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(fields.NumMpj_mpobr, ColumnNames.NumMpj_mpobr))
			End If
		End Get
		Set(ByVal Value As System.String)
			If (String.Empty = Value) Then
				Me.SetColumnNull(ColumnNames.NumMpj_mpobr)
			Else
				Me.NumMpj_mpobr = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Tipo_mpobr As System.String
		Get
			If Me.IsColumnNull(ColumnNames.Tipo_mpobr) Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(fields.Tipo_mpobr, ColumnNames.Tipo_mpobr))
			End If
		End Get
		Set(ByVal Value As System.String)
			If (String.Empty = Value) Then
				Me.SetColumnNull(ColumnNames.Tipo_mpobr)
			Else
				Me.Tipo_mpobr = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataCad_mpobr As System.String
		Get
			If Me.IsColumnNull(ColumnNames.DataCad_mpobr) Then
				Return String.Empty
			Else
				Return Me.GetDateTimeAsString(Me.GetField(fields.DataCad_mpobr, ColumnNames.DataCad_mpobr))
			End If
		End Get
		Set(ByVal Value As System.String)
			If (String.Empty = Value) Then
				Me.SetColumnNull(ColumnNames.DataCad_mpobr)
			Else
				Me.DataCad_mpobr = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_mpobr As System.String
		Get
			If Me.IsColumnNull(ColumnNames.UsrCad_mpobr) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.UsrCad_mpobr, ColumnNames.UsrCad_mpobr))
			End If
		End Get
		Set(ByVal Value As System.String)
			If (String.Empty = Value) Then
				Me.SetColumnNull(ColumnNames.UsrCad_mpobr)
			Else
				Me.UsrCad_mpobr = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Created on the first read of Where and kept for the entity's lifetime, so the cached
	''' per-column parameters survive between queries until WhereClauseReset runs.
	''' </summary>
	Private _whereClause As WhereClause
	Public ReadOnly Property Where() As WhereClause
		Get
			If (_whereClause Is Nothing) Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Created lazily and kept in the same way as the Where clause, so each aggregate parameter is
	''' registered once per entity until AggregateClauseReset runs.
	''' </summary>
	Private _aggregateClause As AggregateClause
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If (_aggregateClause Is Nothing) Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

	''' <summary>
	''' Builds a positional INSERT from the six parameters. For example, the column list becomes
	''' "[Empresa_mpobr],[Obra_mpobr],...,[UsrCad_mpobr]" and the values become "?,?,?,?,?,?", and
	''' the order matches because both come from the same loop.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim strCamposInsert As New StringBuilder()
        Dim strCamposValues As New StringBuilder()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)

		For Each p As UAUADODB.Parameter In cmd.Parameters
			strCamposInsert.Append("[")
            ' The column name is the parameter name with "@" removed, so each parameter name must
            ' be "@" followed by its exact column name.
            strCamposInsert.Append(p.Name.Replace("@", ""))
            strCamposInsert.Append("],")
            strCamposValues.Append("?,")
		Next

        ' ToString(0, Length - 1) drops the trailing comma. CreateParameters always appends six
        ' parameters, so neither builder is empty when trimmed.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strCamposInsert.ToString(0, strCamposInsert.Length - 1), strCamposValues.ToString(0, strCamposValues.Length - 1))

		Return cmd
	End Function

	''' <summary>
	''' Adds the same six parameters as the insert and lets the base class GetSQLUpdate turn that
	''' parameter list into the UPDATE text.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
	End Function

	''' <summary>
	''' Only the three key parameters are appended, because the DELETE needs nothing but the key to
	''' find its row.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim sqlBuilder As New StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		cmd.Parameters.Append(_MapaObra.Parameters.Empresa_mpobr)
		cmd.Parameters.Append(_MapaObra.Parameters.Obra_mpobr)
		cmd.Parameters.Append(_MapaObra.Parameters.NumMpj_mpobr)
        ' The declaration text for the three key parameters comes first, and the DELETE with the
        ' base class key WHERE is appended after it.
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
		Return cmd
	End Function

	''' <summary>
	''' The append order fixes both the INSERT column order and the order of its "?" placeholders.
	''' Insert and update share this method, so a new column has to be added here for both to
	''' include it.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(_MapaObra.Parameters.Empresa_mpobr)
		cmd.Parameters.Append(_MapaObra.Parameters.Obra_mpobr)
		cmd.Parameters.Append(_MapaObra.Parameters.NumMpj_mpobr)
		cmd.Parameters.Append(_MapaObra.Parameters.Tipo_mpobr)
		cmd.Parameters.Append(_MapaObra.Parameters.DataCad_mpobr)
		cmd.Parameters.Append(_MapaObra.Parameters.UsrCad_mpobr)
	End Sub

    ''' <summary>
    ''' Lists the three columns that make up the key; the base class asks for them through this
    ''' override.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Dim primaryKeys() As String = {ColumnNames.Empresa_mpobr, ColumnNames.NumMpj_mpobr, ColumnNames.Obra_mpobr}
        Return primaryKeys
	End Function

	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. For example,
	''' Index 2 gives two MoveNext calls and lands on the third row. Index 0 or below rewinds to the
	''' first row. Index of RowCount or more steps to the last row.
	''' </summary>
	Public Sub Item(Index As Integer)

		If Index >= Me.RowCount Then

			Me.Rewind()

			' RowCount - 1 calls to MoveNext land on the last row; with five rows the loop runs
			' for i = 0 to 3, making four moves. With no rows the loop does not run and only the
			' rewind happens.
			For i As Integer = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next

		Else

			If Index <= 0 Then
				Me.Rewind()
			Else
				Me.Rewind()

				For i As Integer = 0 To Index - 1
					Me.MoveNext()
				Next
			End If

		End If

	End Sub

	''' <summary>
	''' Each property builds a new ADODB parameter on every read, so appending one to a command
	''' never shares the object with another command.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class Parameters

        Public Shared ReadOnly Property Empresa_mpobr As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_mpobr", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_mpobr As UAUADODB.Parameter
            Get
                ' VarChar parameters carry a length (5 here and 8 for UsrCad_mpobr), while the
                ' fixed-size types pass 0.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_mpobr", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property NumMpj_mpobr As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumMpj_mpobr", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_mpobr As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Tipo_mpobr", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_mpobr As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_mpobr", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_mpobr As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_mpobr", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

	End Class

	''' <summary>
	''' The COM-visible twin of ColumnNames: each property returns the matching constant.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()>
	Public Class MapaObraColumnNames

        Public ReadOnly Property Empresa_mpobr As String
            Get
                Return ColumnNames.Empresa_mpobr
            End Get
        End Property

        Public ReadOnly Property Obra_mpobr As String
            Get
                Return ColumnNames.Obra_mpobr
            End Get
        End Property

        Public ReadOnly Property NumMpj_mpobr As String
            Get
                Return ColumnNames.NumMpj_mpobr
            End Get
        End Property

        Public ReadOnly Property Tipo_mpobr As String
            Get
                Return ColumnNames.Tipo_mpobr
            End Get
        End Property

        Public ReadOnly Property DataCad_mpobr As String
            Get
                Return ColumnNames.DataCad_mpobr
            End Get
        End Property

        Public ReadOnly Property UsrCad_mpobr As String
            Get
                Return ColumnNames.UsrCad_mpobr
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Column name constants used for field lookup, null checks, key lists and query parameters
    ''' across this class; each value must match the column name in the table.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
	Public Class ColumnNames

		Public Const Empresa_mpobr As String = "Empresa_mpobr"
		Public Const Obra_mpobr As String = "Obra_mpobr"
		Public Const NumMpj_mpobr As String = "NumMpj_mpobr"
		Public Const Tipo_mpobr As String = "Tipo_mpobr"
		Public Const DataCad_mpobr As String = "DataCad_mpobr"
		Public Const UsrCad_mpobr As String = "UsrCad_mpobr"

	End Class

	''' <summary>
	''' Builds equality conditions per column. Each property creates its parameter through TearOff
	''' on first use and caches it, so repeated reads of one column register a single condition with
	''' the entity Query.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Private _Empresa_mpobr_W As WhereParameter = Nothing
		Public ReadOnly Property Empresa_mpobr() As WhereParameter
			Get
				If _Empresa_mpobr_W Is Nothing Then
					' TearOff registers a new parameter on every call. This cache is what stops
					' Where.Empresa_mpobr from adding a second condition on the same column.
					_Empresa_mpobr_W = Me.TearOff.Empresa_mpobr
				End If
				Return _Empresa_mpobr_W
			End Get
		End Property

		Private _Obra_mpobr_W As WhereParameter = Nothing
		Public ReadOnly Property Obra_mpobr() As WhereParameter
			Get
				If _Obra_mpobr_W Is Nothing Then
					_Obra_mpobr_W = Me.TearOff.Obra_mpobr
				End If
				Return _Obra_mpobr_W
			End Get
		End Property

		Private _NumMpj_mpobr_W As WhereParameter = Nothing
		Public ReadOnly Property NumMpj_mpobr() As WhereParameter
			Get
				If _NumMpj_mpobr_W Is Nothing Then
					_NumMpj_mpobr_W = Me.TearOff.NumMpj_mpobr
				End If
				Return _NumMpj_mpobr_W
			End Get
		End Property

		Private _Tipo_mpobr_W As WhereParameter = Nothing
		Public ReadOnly Property Tipo_mpobr() As WhereParameter
			Get
				If _Tipo_mpobr_W Is Nothing Then
					_Tipo_mpobr_W = Me.TearOff.Tipo_mpobr
				End If
				Return _Tipo_mpobr_W
			End Get
		End Property

		Private _DataCad_mpobr_W As WhereParameter = Nothing
		Public ReadOnly Property DataCad_mpobr() As WhereParameter
			Get
				If _DataCad_mpobr_W Is Nothing Then
					_DataCad_mpobr_W = Me.TearOff.DataCad_mpobr
				End If
				Return _DataCad_mpobr_W
			End Get
		End Property

		Private _UsrCad_mpobr_W As WhereParameter = Nothing
		Public ReadOnly Property UsrCad_mpobr() As WhereParameter
			Get
				If _UsrCad_mpobr_W Is Nothing Then
					_UsrCad_mpobr_W = Me.TearOff.UsrCad_mpobr
				End If
				Return _UsrCad_mpobr_W
			End Get
		End Property

		''' <summary>
		''' Both steps are needed. Clearing only the caches would make the next read register a
		''' duplicate condition next to the stale one in the Query, and flushing only the Query
		''' would leave cached parameters that the Query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

			_Empresa_mpobr_W = Nothing
			_Obra_mpobr_W = Nothing
			_NumMpj_mpobr_W = Nothing
			_Tipo_mpobr_W = Nothing
			_DataCad_mpobr_W = Nothing
			_UsrCad_mpobr_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Each property builds a new equality WhereParameter and adds it to the owning entity
		''' Query at once. Calling a property directly twice adds two conditions on that column.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_mpobr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_mpobr, Parameters.Empresa_mpobr, WhereParameter.Operand.Equal)
					' The entity QuerySource is passed with the condition, so the condition is
					' registered under this entity's table name.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_mpobr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_mpobr, Parameters.Obra_mpobr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumMpj_mpobr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMpj_mpobr, Parameters.NumMpj_mpobr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_mpobr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_mpobr, Parameters.Tipo_mpobr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_mpobr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_mpobr, Parameters.DataCad_mpobr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_mpobr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_mpobr, Parameters.UsrCad_mpobr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Private _clause as WhereClause
		End Class

	End Class


	''' <summary>
	''' Works like WhereClause for aggregate parameters. Each column is cached after its first read,
	''' so the entity Query gets one aggregate parameter per column until the reset runs.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Private _Empresa_mpobr_W As AggregateParameter = Nothing
		Public ReadOnly Property Empresa_mpobr() As AggregateParameter
			Get
				If _Empresa_mpobr_W Is Nothing Then
					_Empresa_mpobr_W = TearOff.Empresa_mpobr
				End If
				Return _Empresa_mpobr_W
			End Get
		End Property

		Private _Obra_mpobr_W As AggregateParameter = Nothing
		Public ReadOnly Property Obra_mpobr() As AggregateParameter
			Get
				If _Obra_mpobr_W Is Nothing Then
					_Obra_mpobr_W = TearOff.Obra_mpobr
				End If
				Return _Obra_mpobr_W
			End Get
		End Property

		Private _NumMpj_mpobr_W As AggregateParameter = Nothing
		Public ReadOnly Property NumMpj_mpobr() As AggregateParameter
			Get
				If _NumMpj_mpobr_W Is Nothing Then
					_NumMpj_mpobr_W = TearOff.NumMpj_mpobr
				End If
				Return _NumMpj_mpobr_W
			End Get
		End Property

		Private _Tipo_mpobr_W As AggregateParameter = Nothing
		Public ReadOnly Property Tipo_mpobr() As AggregateParameter
			Get
				If _Tipo_mpobr_W Is Nothing Then
					_Tipo_mpobr_W = TearOff.Tipo_mpobr
				End If
				Return _Tipo_mpobr_W
			End Get
		End Property

		Private _DataCad_mpobr_W As AggregateParameter = Nothing
		Public ReadOnly Property DataCad_mpobr() As AggregateParameter
			Get
				If _DataCad_mpobr_W Is Nothing Then
					_DataCad_mpobr_W = TearOff.DataCad_mpobr
				End If
				Return _DataCad_mpobr_W
			End Get
		End Property

		Private _UsrCad_mpobr_W As AggregateParameter = Nothing
		Public ReadOnly Property UsrCad_mpobr() As AggregateParameter
			Get
				If _UsrCad_mpobr_W Is Nothing Then
					_UsrCad_mpobr_W = TearOff.UsrCad_mpobr
				End If
				Return _UsrCad_mpobr_W
			End Get
		End Property

		''' <summary>
		''' Clears the cached parameters and flushes the Query's aggregate list together, for the
		''' same reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_mpobr_W = Nothing
		_Obra_mpobr_W = Nothing
		_NumMpj_mpobr_W = Nothing
		_Tipo_mpobr_W = Nothing
		_DataCad_mpobr_W = Nothing
		_UsrCad_mpobr_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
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
		''' Each property creates a new AggregateParameter and adds it to the entity Query with no
		''' check for an existing one.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>	
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property Empresa_mpobr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_mpobr, Parameters.Empresa_mpobr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_mpobr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_mpobr, Parameters.Obra_mpobr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumMpj_mpobr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMpj_mpobr, Parameters.NumMpj_mpobr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_mpobr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_mpobr, Parameters.Tipo_mpobr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_mpobr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_mpobr, Parameters.DataCad_mpobr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_mpobr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_mpobr, Parameters.UsrCad_mpobr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Private _clause as AggregateClause
		End Class

	End Class

	''' <summary>
	''' Wraps one JoinParameter so join conditions on MapaObra columns can be set per column.
	''' JoinsProxy builds a new JoinClause on every lookup, so the cached fields here only last as
	''' long as one wrapper.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> 
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

        Private _Empresa_mpobr_J As JoinCondition = Nothing
		Public ReadOnly Property Empresa_mpobr() As JoinCondition
			Get
				If _Empresa_mpobr_J Is Nothing Then
					_Empresa_mpobr_J  = TearOff.Empresa_mpobr
				End If
				Return _Empresa_mpobr_J
			End Get
		End Property

        Private _Obra_mpobr_J As JoinCondition = Nothing
		Public ReadOnly Property Obra_mpobr() As JoinCondition
			Get
				If _Obra_mpobr_J Is Nothing Then
					_Obra_mpobr_J  = TearOff.Obra_mpobr
				End If
				Return _Obra_mpobr_J
			End Get
		End Property

        Private _NumMpj_mpobr_J As JoinCondition = Nothing
		Public ReadOnly Property NumMpj_mpobr() As JoinCondition
			Get
				If _NumMpj_mpobr_J Is Nothing Then
					_NumMpj_mpobr_J  = TearOff.NumMpj_mpobr
				End If
				Return _NumMpj_mpobr_J
			End Get
		End Property

        Private _Tipo_mpobr_J As JoinCondition = Nothing
		Public ReadOnly Property Tipo_mpobr() As JoinCondition
			Get
				If _Tipo_mpobr_J Is Nothing Then
					_Tipo_mpobr_J  = TearOff.Tipo_mpobr
				End If
				Return _Tipo_mpobr_J
			End Get
		End Property

        Private _DataCad_mpobr_J As JoinCondition = Nothing
		Public ReadOnly Property DataCad_mpobr() As JoinCondition
			Get
				If _DataCad_mpobr_J Is Nothing Then
					_DataCad_mpobr_J  = TearOff.DataCad_mpobr
				End If
				Return _DataCad_mpobr_J
			End Get
		End Property

        Private _UsrCad_mpobr_J As JoinCondition = Nothing
		Public ReadOnly Property UsrCad_mpobr() As JoinCondition
			Get
				If _UsrCad_mpobr_J Is Nothing Then
					_UsrCad_mpobr_J  = TearOff.UsrCad_mpobr
				End If
				Return _UsrCad_mpobr_J
			End Get
		End Property

		<System.Runtime.InteropServices.ComVisible(False)>	
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property Empresa_mpobr() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					' The lookup key is the literal column name. This lets a fresh JoinClause from
					' JoinsProxy find a condition that an earlier wrapper already added, instead
					' of adding a duplicate.
					If _clause.JoinConditions.ContainsKey("Empresa_mpobr") Then
						where = _clause.JoinConditions("Empresa_mpobr")
					Else
						where = New JoinCondition(ColumnNames.Empresa_mpobr, Parameters.Empresa_mpobr, "", WhereParameter.Operand.Equal, False, Nothing, "MapaObra")
						Me._clause.AddJoinCondition(where)
					End If
					return where
				End Get
			End Property

			Public ReadOnly Property Obra_mpobr() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("Obra_mpobr") Then
						where = _clause.JoinConditions("Obra_mpobr")
					Else
						where = New JoinCondition(ColumnNames.Obra_mpobr, Parameters.Obra_mpobr, "", WhereParameter.Operand.Equal, False, Nothing, "MapaObra")
						Me._clause.AddJoinCondition(where)
					End If
					return where
				End Get
			End Property

			Public ReadOnly Property NumMpj_mpobr() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("NumMpj_mpobr") Then
						where = _clause.JoinConditions("NumMpj_mpobr")
					Else
						where = New JoinCondition(ColumnNames.NumMpj_mpobr, Parameters.NumMpj_mpobr, "", WhereParameter.Operand.Equal, False, Nothing, "MapaObra")
						Me._clause.AddJoinCondition(where)
					End If
					return where
				End Get
			End Property

			Public ReadOnly Property Tipo_mpobr() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("Tipo_mpobr") Then
						where = _clause.JoinConditions("Tipo_mpobr")
					Else
						where = New JoinCondition(ColumnNames.Tipo_mpobr, Parameters.Tipo_mpobr, "", WhereParameter.Operand.Equal, False, Nothing, "MapaObra")
						Me._clause.AddJoinCondition(where)
					End If
					return where
				End Get
			End Property

			Public ReadOnly Property DataCad_mpobr() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("DataCad_mpobr") Then
						where = _clause.JoinConditions("DataCad_mpobr")
					Else
						where = New JoinCondition(ColumnNames.DataCad_mpobr, Parameters.DataCad_mpobr, "", WhereParameter.Operand.Equal, False, Nothing, "MapaObra")
						Me._clause.AddJoinCondition(where)
					End If
					return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_mpobr() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("UsrCad_mpobr") Then
						where = _clause.JoinConditions("UsrCad_mpobr")
					Else
						where = New JoinCondition(ColumnNames.UsrCad_mpobr, Parameters.UsrCad_mpobr, "", WhereParameter.Operand.Equal, False, Nothing, "MapaObra")
						Me._clause.AddJoinCondition(where)
					End If
					return where
				End Get
			End Property

			Private _clause as JoinParameter
        End Class

        Private _tearOff As TearOffJoinParameter
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

		''' <summary>
		''' Forwards to the wrapped JoinParameter, which holds the list of result columns taken from
		''' the joined table.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName as String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

        Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the shared condition dictionary as well as the cached conditions of this wrapper.
        ''' Otherwise the cached fields would keep returning conditions that are no longer in the
        ''' join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Empresa_mpobr_J = Nothing
            _Obra_mpobr_J = Nothing
            _NumMpj_mpobr_J = Nothing
            _Tipo_mpobr_J = Nothing
            _DataCad_mpobr_J = Nothing
            _UsrCad_mpobr_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = DAL.WhereParameter.Operand.Equal) As JoinCondition
            Dim LeftColumnName AS string
            Dim where AS JoinCondition

			if FromJoinClause Is Nothing Then
                LeftColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                LeftColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "]" & ".[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If 
            
            ' When a condition with this key already exists it is returned unchanged, so the
            ' Operand argument only applies to newly created conditions.
            If _joinparameter.JoinConditions.ContainsKey(LeftColumnName) Then
                where = _joinparameter.JoinConditions(LeftColumnName)
            Else
                where = New JoinCondition(LeftColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(where)
            End If

            return where
        End Function 

		Private _joinparameter As JoinParameter	

	End Class

    ''' <summary>
    ''' Indexer over the base join list that wraps an entry in a new JoinClause. An alias that is
    ''' not in the list gives Nothing, not an exception.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

            Default Public ReadOnly Property Item(ByVal JoinedAlias As  String) As JoinClause

                Get
                    If MyBase.Contains(JoinedAlias) Then
                        Return New JoinClause(MyBase.Item(JoinedAlias))
                    Else
                        return Nothing
                    End If
                End Get

            End Property

    End Class

        ''' <summary>
        ''' Created on the first read of Joins and handed to the Query at that moment. Later reads
        ''' return the same list, so SetJoins runs only once per entity.
        ''' </summary>
        Dim _joins As JoinsProxy = Nothing 
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

#Region "ValidaDados"
    ''' <summary>
    ''' Wraps the not-null check. Catch with a bare Throw rethrows the same exception and keeps its
    ''' stack trace, so callers see the original failure.
    ''' </summary>
    Private Sub ValidaDados(ByVal objMapaObraInfo As MapaObraInfo)

        Try

            ValidaDadosNotNull(objMapaObraInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub
    Private Sub ValidaDELETE(ByVal Empresa_mpobr As Int16, ByVal NumMpj_mpobr As Int32, ByVal Obra_mpobr As System.String)


        


    End Sub


    ''' <summary>
    ''' Collects every missing required value before throwing, so one exception names all of them.
    ''' For example, a missing work and user give "Obra_mpobr,UsrCad_mpobr," with a trailing comma.
    ''' Empresa_mpobr, NumMpj_mpobr and Tipo_mpobr are value types that cannot be Nothing, so they
    ''' are not checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objMapaObraInfo As MapaObraInfo)

        Dim strMensagemNormal As String = ""

        Try


        If objMapaObraInfo.Obra_mpobr Is Nothing Then
            strMensagemNormal = strMensagemNormal + "Obra_mpobr" + ","
        End If
        ' The time-only literal is midnight of 1 January of year 1, the default of an unset
        ' DateTime. A date left unassigned in the info object is treated as missing.
        If objMapaObraInfo.DataCad_mpobr = #12:00:00 AM# Then
            strMensagemNormal = strMensagemNormal + "DataCad_mpobr" + ","
        End If
        If objMapaObraInfo.UsrCad_mpobr Is Nothing Then
            strMensagemNormal = strMensagemNormal + "UsrCad_mpobr" + ","
        End If

        If strMensagemNormal <> "" Then
            Throw New ExceptionValoresInvalidos("", strMensagemNormal)
        End If

        Catch ex As Exception

            Throw

        End Try

    End Sub
#End Region

#Region "AddNew"
    ''' <summary>
    ''' Writes the info object into the loaded recordset. When rows are loaded it first searches for
    ''' the key, and it appends a new row only if the search ends at EOF. Otherwise the found row
    ''' becomes current and is overwritten. On an empty recordset it always appends.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objMapaObraInfo As MapaObraInfo)

        Try

            ValidaDados(objMapaObraInfo)

            If Me.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objMapaObraInfo)
                If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' All six fields are copied into whichever row is current after the branch above,
            ' which is either the new row or the row that matched the key.
            Me.Empresa_mpobr = objMapaObraInfo.Empresa_mpobr
            Me.Obra_mpobr = objMapaObraInfo.Obra_mpobr
            Me.NumMpj_mpobr = objMapaObraInfo.NumMpj_mpobr
            Me.Tipo_mpobr = objMapaObraInfo.Tipo_mpobr
            Me.DataCad_mpobr = objMapaObraInfo.DataCad_mpobr
            Me.UsrCad_mpobr = objMapaObraInfo.UsrCad_mpobr

        Catch ex As Exception

            Throw

        End Try

    End Sub
#End Region

#Region "Insert"
    ''' <summary>
    ''' Validation runs first, so the base Insert never receives an info object with missing
    ''' required values.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objMapaObraInfo As MapaObraInfo)

        Try

            ValidaDados(objMapaObraInfo)
            MyBase.Insert(objMapaObraInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub
#End Region

#Region "Update"
    ''' <summary>
    ''' Validates and then hands the info object to the base Alter, which performs the update.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objMapaObraInfo As MapaObraInfo)

        Try

            ValidaDados(objMapaObraInfo)
            MyBase.Alter(objMapaObraInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub
#End Region

#Region "Delete"
    ''' <summary>
    ''' Builds an info object that holds only the three key values and passes it to the other
    ''' overload. Tipo_mpobr, DataCad_mpobr and UsrCad_mpobr keep their default values.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Empresa_mpobr As Int16, ByVal NumMpj_mpobr As Int32, ByVal Obra_mpobr As System.String)

        Try

            ValidaDELETE(Empresa_mpobr, NumMpj_mpobr, Obra_mpobr)

            Dim objMapaObraInfo As New MapaObraInfo()
            objMapaObraInfo.Empresa_mpobr = Empresa_mpobr
            objMapaObraInfo.Obra_mpobr = Obra_mpobr
            objMapaObraInfo.NumMpj_mpobr = NumMpj_mpobr

            Me.Delete(objMapaObraInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Deletes through the base class and then also removes the matching row from the loaded
    ''' recordset, so the in-memory rows stay in step. Position and filter are saved before the
    ''' search and restored after it, so the caller's cursor is not left on the searched row.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objMapaObraInfo As MapaObraInfo)

        Dim objMapaObra As New MapaObra()

        Try

            ValidaDELETE(objMapaObraInfo.Empresa_mpobr, objMapaObraInfo.NumMpj_mpobr, objMapaObraInfo.Obra_mpobr)

            MyBase.Delete(objMapaObraInfo)

            If Me.RowCount <> 0 Then
                MyBase.ArmazenarPosicaoEFiltro()

                ' A separate object holding only the key values is used for the search, so
                ' FindByPrimaryKey works from the key alone.
                Dim objChaveInfo As New MapaObraInfo()
                objChaveInfo.Empresa_mpobr = objMapaObraInfo.Empresa_mpobr
                objChaveInfo.Obra_mpobr = objMapaObraInfo.Obra_mpobr
                objChaveInfo.NumMpj_mpobr = objMapaObraInfo.NumMpj_mpobr

                MyBase.FindByPrimaryKey(objChaveInfo)
                If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    ' The row is deleted from the recordset and the change is accepted for the
                    ' current row only, so other pending changes in the recordset are left as they
                    ' are.
                    CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception

            Throw

        End Try

    End Sub
#End Region

#Region "GetInfoData"
    ''' <summary>
    ''' Copies the current row through the typed properties into a new MapaObraInfo, the reverse of
    ''' what AddNew(MapaObraInfo) writes.
    ''' </summary>
    Public Function GetInfoData() As MapaObraInfo

        Dim objMapaObraInfo As New MapaObraInfo()

        ' The fields are filled only when neither BOF nor EOF is true, that is, when there is a
        ' current row. Otherwise the returned info keeps its default values.
        If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then
            objMapaObraInfo.Empresa_mpobr = Me.Empresa_mpobr
            objMapaObraInfo.Obra_mpobr = Me.Obra_mpobr
            objMapaObraInfo.NumMpj_mpobr = Me.NumMpj_mpobr
            objMapaObraInfo.Tipo_mpobr = Me.Tipo_mpobr
            objMapaObraInfo.DataCad_mpobr = Me.DataCad_mpobr
            objMapaObraInfo.UsrCad_mpobr = Me.UsrCad_mpobr
        End If

        Return objMapaObraInfo

    End Function
#End Region

#Region "Item"

#End Region

#Region "InsertBanco"

#End Region

End Class
