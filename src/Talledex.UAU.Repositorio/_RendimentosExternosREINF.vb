' Maps the RendimentosExternosREINF table onto SqlClientEntity: the constructor sets the table as
' QuerySource, typed properties read and write columns of the current row, and the s_ properties
' do the same through strings, with "" standing for null. Loads run SELECT text built here.
' Inserts, updates and deletes use commands built from the Parameters class, and the insert reads
' the NumRend_ree identity back through an output parameter. The Where, Aggregate and Joins
' properties hand out lazily created helper objects whose column properties register conditions on
' the entity's Query. Those conditions persist until the matching reset or clear call.
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Data.SqlClient
Imports System.Text
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _RendimentosExternosREINF
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column; every typed property hands its slot and the column name to
	''' GetField.
	''' </summary>
	Private fields As MyFields = New MyFields()
	''' <summary>
	''' These three stay Nothing until the Where, Aggregate and Joins properties first run, and each
	''' is then reused for the life of the entity.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing

	Public Sub New() 
		' QuerySource names the table for LoadAll, LoadByPrimaryKey, the insert and delete
		' commands, and every where condition added through TearOffWhereParameter.
		Me.QuerySource = "RendimentosExternosREINF"
	End Sub

    ''' <summary>
    ''' Adds a blank row through the base with no extra work; the Info overload of AddNew then fills
    ''' whichever row it lands on.
    ''' </summary>
    Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
	
	Public Function LoadAll() As Boolean
	
		' The SELECT text has no placeholders, so Nothing is passed as the parameter dictionary.
		Dim [paramArray] As ListDictionary = Nothing
		
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, [paramArray], UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads the single row whose NumRend_ree equals the argument, returning the base LoadFromSql
	''' result.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal NumRend_ree As Int32) As Boolean

		Dim parms As ListDictionary = New ListDictionary()
		Dim Where as string = ""
		
		' The dictionary key is the Parameters.NumRend_ree parameter object and the value is the
		' key to search for.
		parms.Add(_RendimentosExternosREINF.Parameters.NumRend_ree, NumRend_ree)

		' The SQL starts with the text UAUADODBUtil.CriaDeclaracaoParametros builds from parms,
		' and the SELECT follows it.
		Dim SqlClauses As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
		' Where is still "" at this point, so this line ends in "WHERE "; the primary-key
		' predicate from GetWherePrimaryKey is appended only in the LoadFromSql call below.
		SqlClauses &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & Where 
		Where = MyBase.GetWherePrimaryKey()
		
		' The text sent is the declarations, then SELECT * FROM [RendimentosExternosREINF] WHERE
		' followed by the base's primary-key predicate, run with the single NumRend_ree value in
		' parms.
		Return MyBase.LoadFromSql(SqlClauses & Where, parms, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	#Region "ColumnNamesCOM class"
	' ColumnNamesCOM method added
	Private _RendimentosExternosREINFColumnNamesCOM As RendimentosExternosREINFColumnNames
    ''' <summary>
    ''' Creates the column-name object on the first call and returns that same instance on every
    ''' later call.
    ''' </summary>
    Public Function ColumnNamesCOM() As RendimentosExternosREINFColumnNames
    	If _RendimentosExternosREINFColumnNamesCOM Is nothing Then
			_RendimentosExternosREINFColumnNamesCOM = New RendimentosExternosREINFColumnNames()
		End If
        Return _RendimentosExternosREINFColumnNamesCOM
    End Function

	''' <summary>
	''' COM-visible class whose read-only properties each return the same string as the ColumnNames
	''' constant of that name.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _
	Public Class RendimentosExternosREINFColumnNames

		Public Sub New()
		End Sub

		Public ReadOnly Property NumRend_ree() As String
			Get
				Return "NumRend_ree"
			End Get
		End Property

		Public ReadOnly Property Empresa_ree() As String
			Get
				Return "Empresa_ree"
			End Get
		End Property

		Public ReadOnly Property PeriodoApur_ree() As String
			Get
				Return "PeriodoApur_ree"
			End Get
		End Property

		Public ReadOnly Property TpInscEstab_ree() As String
			Get
				Return "TpInscEstab_ree"
			End Get
		End Property

		Public ReadOnly Property NrInscEstab_ree() As String
			Get
				Return "NrInscEstab_ree"
			End Get
		End Property

		Public ReadOnly Property Beneficiario_ree() As String
			Get
				Return "Beneficiario_ree"
			End Get
		End Property

		Public ReadOnly Property NatRend_ree() As String
			Get
				Return "NatRend_ree"
			End Get
		End Property

		Public ReadOnly Property DataFG_ree() As String
			Get
				Return "DataFG_ree"
			End Get
		End Property

		Public ReadOnly Property ValorRendBruto_ree() As String
			Get
				Return "ValorRendBruto_ree"
			End Get
		End Property

		Public ReadOnly Property XMLEvento_ree() As String
			Get
				Return "XMLEvento_ree"
			End Get
		End Property

		Public ReadOnly Property IdRegistro_ree() As String
			Get
				Return "IdRegistro_ree"
			End Get
		End Property

		Public ReadOnly Property UsrCad_ree() As String
			Get
				Return "UsrCad_ree"
			End Get
		End Property

		Public ReadOnly Property DataCad_ree() As String
			Get
				Return "DataCad_ree"
			End Get
		End Property

	End Class
	#End Region

	''' <summary>
	''' Every typed property has this shape: GetField resolves the column from its MyFields slot and
	''' name, and the base GetX or SetX reads or writes it as the .NET type that matches the
	''' SqlDbType in Parameters, Int32 here for Int.
	''' </summary>
	Public Overridable Property NumRend_ree As Int32 
		Get
			Return MyBase.GetInteger(Me.GetField(fields.NumRend_ree, ColumnNames.NumRend_ree))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(Me.GetField(fields.NumRend_ree, ColumnNames.NumRend_ree), Value)
		End Set
	End Property

	''' <summary>
	''' Int16 here pairs with the SmallInt parameter, and Byte below pairs with TinyInt, so values
	''' outside those ranges cannot be assigned through these properties.
	''' </summary>
	Public Overridable Property Empresa_ree As Int16 
		Get
			Return MyBase.GetShort(Me.GetField(fields.Empresa_ree, ColumnNames.Empresa_ree))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(Me.GetField(fields.Empresa_ree, ColumnNames.Empresa_ree), Value)
		End Set
	End Property

	Public Overridable Property PeriodoApur_ree As DateTime 
		Get
			Return MyBase.GetDateTime(Me.GetField(fields.PeriodoApur_ree, ColumnNames.PeriodoApur_ree))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(Me.GetField(fields.PeriodoApur_ree, ColumnNames.PeriodoApur_ree), Value)
		End Set
	End Property

	Public Overridable Property TpInscEstab_ree As Byte 
		Get
			Return MyBase.GetByte(Me.GetField(fields.TpInscEstab_ree, ColumnNames.TpInscEstab_ree))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(Me.GetField(fields.TpInscEstab_ree, ColumnNames.TpInscEstab_ree), Value)
		End Set
	End Property

	''' <summary>
	''' Nothing in the property limits length; the matching VarChar size is declared only in
	''' Parameters, 14 for this column.
	''' </summary>
	Public Overridable Property NrInscEstab_ree As String 
		Get
			Return MyBase.GetString(Me.GetField(fields.NrInscEstab_ree, ColumnNames.NrInscEstab_ree))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(Me.GetField(fields.NrInscEstab_ree, ColumnNames.NrInscEstab_ree), Value)
		End Set
	End Property

	Public Overridable Property Beneficiario_ree As String 
		Get
			Return MyBase.GetString(Me.GetField(fields.Beneficiario_ree, ColumnNames.Beneficiario_ree))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(Me.GetField(fields.Beneficiario_ree, ColumnNames.Beneficiario_ree), Value)
		End Set
	End Property

	Public Overridable Property NatRend_ree As String 
		Get
			Return MyBase.GetString(Me.GetField(fields.NatRend_ree, ColumnNames.NatRend_ree))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(Me.GetField(fields.NatRend_ree, ColumnNames.NatRend_ree), Value)
		End Set
	End Property

	Public Overridable Property DataFG_ree As DateTime 
		Get
			Return MyBase.GetDateTime(Me.GetField(fields.DataFG_ree, ColumnNames.DataFG_ree))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(Me.GetField(fields.DataFG_ree, ColumnNames.DataFG_ree), Value)
		End Set
	End Property

	''' <summary>
	''' A Double, while Parameters.ValorRendBruto_ree is built from an ADO adDouble type with two
	''' extra numbers instead of a SqlDbType.
	''' </summary>
	Public Overridable Property ValorRendBruto_ree As Double 
		Get
			Return MyBase.GetDouble(Me.GetField(fields.ValorRendBruto_ree, ColumnNames.ValorRendBruto_ree))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(Me.GetField(fields.ValorRendBruto_ree, ColumnNames.ValorRendBruto_ree), Value)
		End Set
	End Property

	''' <summary>
	''' A plain String whose parameter is Text sized at Int32.MaxValue, the largest size among the
	''' columns.
	''' </summary>
	Public Overridable Property XMLEvento_ree As String 
		Get
			Return MyBase.GetString(Me.GetField(fields.XMLEvento_ree, ColumnNames.XMLEvento_ree))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(Me.GetField(fields.XMLEvento_ree, ColumnNames.XMLEvento_ree), Value)
		End Set
	End Property

	Public Overridable Property IdRegistro_ree As String 
		Get
			Return MyBase.GetString(Me.GetField(fields.IdRegistro_ree, ColumnNames.IdRegistro_ree))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(Me.GetField(fields.IdRegistro_ree, ColumnNames.IdRegistro_ree), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_ree As String 
		Get
			Return MyBase.GetString(Me.GetField(fields.UsrCad_ree, ColumnNames.UsrCad_ree))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(Me.GetField(fields.UsrCad_ree, ColumnNames.UsrCad_ree), Value)
		End Set
	End Property

	''' <summary>
	''' DataCad_ree is a DateTime like PeriodoApur_ree and DataFG_ree, and all three are compared
	''' against the midnight value in ValidaDadosNotNull.
	''' </summary>
	Public Overridable Property DataCad_ree As DateTime 
		Get
			Return MyBase.GetDateTime(Me.GetField(fields.DataCad_ree, ColumnNames.DataCad_ree))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(Me.GetField(fields.DataCad_ree, ColumnNames.DataCad_ree), Value)
		End Set
	End Property


	''' <summary>
	''' Each s_ property is a string view over a typed column: a null column reads as "" and
	''' assigning "" writes null. Any other string goes through the base SetXAsString conversion and
	''' then through the typed setter.
	''' </summary>
	Public Overridable Property s_NumRend_ree As String
		Get
			If Me.IsColumnNull(ColumnNames.NumRend_ree) Then 
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(Me.GetField(fields.NumRend_ree, ColumnNames.NumRend_ree))
			End If
		End Get
		Set(ByVal Value As String)
			' For example, setting s_NumRend_ree to "" marks the column null instead of storing 0,
			' and a later read returns "" again.
			If String.Empty = value Then
				 Me.SetColumnNull(ColumnNames.NumRend_ree)
			Else
				Me.NumRend_ree = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Empresa_ree As String
		Get
			If Me.IsColumnNull(ColumnNames.Empresa_ree) Then 
				Return String.Empty
			Else
				' The null check comes first, so GetShortAsString is only reached for a column
				' that holds a value.
				Return MyBase.GetShortAsString(Me.GetField(fields.Empresa_ree, ColumnNames.Empresa_ree))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				 Me.SetColumnNull(ColumnNames.Empresa_ree)
			Else
				' A non-empty string is converted by SetShortAsString and stored through
				' Empresa_ree, so the typed setter's Int16 range also applies.
				Me.Empresa_ree = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_PeriodoApur_ree As String
		Get
			If Me.IsColumnNull(ColumnNames.PeriodoApur_ree) Then 
				Return String.Empty
			Else
				' Dates come back formatted by GetDateTimeAsString; s_DataFG_ree and s_DataCad_ree
				' take the same path.
				Return MyBase.GetDateTimeAsString(Me.GetField(fields.PeriodoApur_ree, ColumnNames.PeriodoApur_ree))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				 Me.SetColumnNull(ColumnNames.PeriodoApur_ree)
			Else
				Me.PeriodoApur_ree = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TpInscEstab_ree As String
		Get
			If Me.IsColumnNull(ColumnNames.TpInscEstab_ree) Then 
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(Me.GetField(fields.TpInscEstab_ree, ColumnNames.TpInscEstab_ree))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				 Me.SetColumnNull(ColumnNames.TpInscEstab_ree)
			Else
				Me.TpInscEstab_ree = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NrInscEstab_ree As String
		Get
			If Me.IsColumnNull(ColumnNames.NrInscEstab_ree) Then 
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(Me.GetField(fields.NrInscEstab_ree, ColumnNames.NrInscEstab_ree))
			End If
		End Get
		Set(ByVal Value As String)
			' For string columns this means an actual empty string can never be stored through an
			' s_ property such as s_NrInscEstab_ree; it always becomes null.
			If String.Empty = value Then
				 Me.SetColumnNull(ColumnNames.NrInscEstab_ree)
			Else
				Me.NrInscEstab_ree = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Beneficiario_ree As String
		Get
			If Me.IsColumnNull(ColumnNames.Beneficiario_ree) Then 
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(Me.GetField(fields.Beneficiario_ree, ColumnNames.Beneficiario_ree))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				 Me.SetColumnNull(ColumnNames.Beneficiario_ree)
			Else
				Me.Beneficiario_ree = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NatRend_ree As String
		Get
			If Me.IsColumnNull(ColumnNames.NatRend_ree) Then 
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(Me.GetField(fields.NatRend_ree, ColumnNames.NatRend_ree))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				 Me.SetColumnNull(ColumnNames.NatRend_ree)
			Else
				Me.NatRend_ree = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataFG_ree As String
		Get
			If Me.IsColumnNull(ColumnNames.DataFG_ree) Then 
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(Me.GetField(fields.DataFG_ree, ColumnNames.DataFG_ree))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				 Me.SetColumnNull(ColumnNames.DataFG_ree)
			Else
				Me.DataFG_ree = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValorRendBruto_ree As String
		Get
			If Me.IsColumnNull(ColumnNames.ValorRendBruto_ree) Then 
				Return String.Empty
			Else
				' The text returned for a non-null amount is whatever GetDoubleAsString produces
				' from the stored Double.
				Return MyBase.GetDoubleAsString(Me.GetField(fields.ValorRendBruto_ree, ColumnNames.ValorRendBruto_ree))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				 Me.SetColumnNull(ColumnNames.ValorRendBruto_ree)
			Else
				Me.ValorRendBruto_ree = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_XMLEvento_ree As String
		Get
			If Me.IsColumnNull(ColumnNames.XMLEvento_ree) Then 
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(Me.GetField(fields.XMLEvento_ree, ColumnNames.XMLEvento_ree))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				 Me.SetColumnNull(ColumnNames.XMLEvento_ree)
			Else
				Me.XMLEvento_ree = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_IdRegistro_ree As String
		Get
			If Me.IsColumnNull(ColumnNames.IdRegistro_ree) Then 
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(Me.GetField(fields.IdRegistro_ree, ColumnNames.IdRegistro_ree))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				 Me.SetColumnNull(ColumnNames.IdRegistro_ree)
			Else
				Me.IdRegistro_ree = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_ree As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrCad_ree) Then 
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(Me.GetField(fields.UsrCad_ree, ColumnNames.UsrCad_ree))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				 Me.SetColumnNull(ColumnNames.UsrCad_ree)
			Else
				Me.UsrCad_ree = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataCad_ree As String
		Get
			If Me.IsColumnNull(ColumnNames.DataCad_ree) Then 
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(Me.GetField(fields.DataCad_ree, ColumnNames.DataCad_ree))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				 ' As in every s_ setter, "" writes a database null to the current row rather than
				 ' the DateTime default.
				 Me.SetColumnNull(ColumnNames.DataCad_ree)
			Else
				Me.DataCad_ree = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' One WhereClause per entity, created on first read; conditions added through it stay on the
	''' entity's Query until WhereClauseReset flushes them.
	''' </summary>
	Public ReadOnly Property Where As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Same lazy single instance for aggregates, whose conditions are cleared with
	''' AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

	''' <summary>
	''' Builds the INSERT from the same parameter list as updates, leaving NumRend_ree out of the
	''' column list and reading it back instead.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim sbColumns As StringBuilder = New StringBuilder()
		Dim sbValues As StringBuilder = New StringBuilder()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' CreateParameters appends 13 parameters with NumRend_ree last; that order fixes both the
		' INSERT column order and which ? receives the identity.
		CreateParameters(cmd)

		For Each param As UAUADODB.Parameter In cmd.Parameters
			' Skips the identity column; for each other column, "@Empresa_ree" becomes
			' "[Empresa_ree]," and one "?," is added, giving 12 columns and 12 placeholders.
			If param.Name <> Parameters.NumRend_ree.Name Then
				sbColumns.Append("[")
				sbColumns.Append(param.Name.Replace("@", ""))
				sbColumns.Append("],")
				sbValues.Append("?,")
			End If
		Next

		' As an output parameter, NumRend_ree receives the value the trailing SELECT assigns.
		cmd.Parameters(Parameters.NumRend_ree.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

		' ToString(0, Length - 1) drops the trailing comma from each list. Positional ? markers
		' bind in parameter order: the 12 values take the first 12, and the 13th, after
		' SCOPE_IDENTITY, binds to NumRend_ree because it was appended last. SCOPE_IDENTITY
		' returns the identity generated in the current scope, so the key of this insert is read
		' rather than one produced by a trigger.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, sbColumns.ToString(0, sbColumns.Length - 1), sbValues.ToString(0, sbValues.Length - 1), "?")

		Return cmd

	End Function

	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' Uses the full 13-parameter list, NumRend_ree included, and lets the base GetSQLUpdate
		' turn that collection into the UPDATE text.
		CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' Only the key parameter is appended, so the statement filters on NumRend_ree alone.
		cmd.Parameters.Append(Parameters.NumRend_ree)

		' The declaration text built from the command's parameters comes first, then the DELETE
		' whose WHERE is the base primary-key predicate, the same one LoadByPrimaryKey uses.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

		Return cmd

	End Function

	''' <summary>
	''' GetInsertCommand relies on this order: NumRend_ree must stay last, so a new column belongs
	''' before it or it would shift the identity placeholder.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(Parameters.Empresa_ree)
		cmd.Parameters.Append(Parameters.PeriodoApur_ree)
		cmd.Parameters.Append(Parameters.TpInscEstab_ree)
		cmd.Parameters.Append(Parameters.NrInscEstab_ree)
		cmd.Parameters.Append(Parameters.Beneficiario_ree)
		cmd.Parameters.Append(Parameters.NatRend_ree)
		cmd.Parameters.Append(Parameters.DataFG_ree)
		cmd.Parameters.Append(Parameters.ValorRendBruto_ree)
		cmd.Parameters.Append(Parameters.XMLEvento_ree)
		cmd.Parameters.Append(Parameters.IdRegistro_ree)
		cmd.Parameters.Append(Parameters.UsrCad_ree)
		cmd.Parameters.Append(Parameters.DataCad_ree)
		cmd.Parameters.Append(Parameters.NumRend_ree)

	End Sub

	''' <summary>
	''' NumRend_ree is both the single primary-key column and the identity column. GetInsertCommand
	''' skips it by its parameter name rather than through these methods, so a change to the key
	''' touches all three places.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"NumRend_ree"}
	End Function

	Protected Overrides Function GetIdentityField() As String
		Return "NumRend_ree"
	End Function

	''' <summary>
	''' Positions the cursor by rewinding and then stepping forward, so the cost grows with Index.
	''' Index 0 or below stays on the first row, and Index 3 makes three MoveNext calls and lands on
	''' the fourth row. An Index at or beyond RowCount makes RowCount - 1 calls, which leaves the
	''' cursor on the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		Dim i As Integer

		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			' With no rows, Index 0 already meets RowCount and this loop runs from 0 To -2, which
			' does nothing, so the cursor is only rewound.
			For i = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			For i = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If

	End Sub

	''' <summary>
	''' Created once and registered with Query.SetJoins on that first read; later reads return the
	''' same proxy, so joins added through it accumulate on the query.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property


    ''' <summary>
	''' Maps to database table: RendimentosExternosREINF
	''' </summary>
	#Region "Parameters class"
	<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
	Partial Public Class Parameters 
		
		''' <summary>
		''' Every read calls CriaADODBAParameter again rather than returning a stored object, so
		''' each command above receives its own parameter objects.
		''' </summary>
		Public Shared ReadOnly Property NumRend_ree As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumRend_ree" , System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		''' <summary>
		''' The size argument is 0 for the fixed-size types (Int, SmallInt, TinyInt, DateTime) and
		''' the column length for VarChar.
		''' </summary>
		Public Shared ReadOnly Property Empresa_ree As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_ree" , System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property PeriodoApur_ree As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PeriodoApur_ree" , System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TpInscEstab_ree As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TpInscEstab_ree" , System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NrInscEstab_ree As UAUADODB.Parameter
			Get
				' NrInscEstab_ree and Beneficiario_ree are VarChar of size 14; NatRend_ree is 5,
				' IdRegistro_ree 40 and UsrCad_ree 8.
				Return UAUADODBUtil.CriaADODBAParameter("@NrInscEstab_ree" , System.Data.SqlDbType.VarChar, 14)
			End Get
		End Property

		Public Shared ReadOnly Property Beneficiario_ree As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Beneficiario_ree" , System.Data.SqlDbType.VarChar, 14)
			End Get
		End Property

		Public Shared ReadOnly Property NatRend_ree As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NatRend_ree" , System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property DataFG_ree As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataFG_ree" , System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ValorRendBruto_ree As UAUADODB.Parameter
			Get
				' Unlike the rest, this passes an ADO DataTypeEnum value and two numbers, reaching
				' a different CriaADODBAParameter overload.
				Return UAUADODBUtil.CriaADODBAParameter("@ValorRendBruto_ree" , UAUADODB.DataTypeEnum.adDouble, 18, 2)
			End Get
		End Property

		Public Shared ReadOnly Property XMLEvento_ree As UAUADODB.Parameter
			Get
				' The size is Int32.MaxValue, the upper bound for a Text parameter.
				Return UAUADODBUtil.CriaADODBAParameter("@XMLEvento_ree" , System.Data.SqlDbType.Text, 2147483647)
			End Get
		End Property

		Public Shared ReadOnly Property IdRegistro_ree As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IdRegistro_ree" , System.Data.SqlDbType.VarChar, 40)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_ree As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_ree" , System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_ree As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_ree" , System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property


	End Class
	#End Region	

	#Region "ColumnNames class"

	''' <summary>
	''' Maps to database table: RendimentosExternosREINF
	''' </summary>
	<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
	Partial Public Class ColumnNames
		
		''' <summary>
		''' These constants name the columns for GetField, IsColumnNull, SetColumnNull and every
		''' where, aggregate and join condition, so each must match the table's column name exactly.
		''' </summary>
		Public Const NumRend_ree As String = "NumRend_ree"
		Public Const Empresa_ree As String = "Empresa_ree"
		Public Const PeriodoApur_ree As String = "PeriodoApur_ree"
		Public Const TpInscEstab_ree As String = "TpInscEstab_ree"
		Public Const NrInscEstab_ree As String = "NrInscEstab_ree"
		Public Const Beneficiario_ree As String = "Beneficiario_ree"
		Public Const NatRend_ree As String = "NatRend_ree"
		Public Const DataFG_ree As String = "DataFG_ree"
		Public Const ValorRendBruto_ree As String = "ValorRendBruto_ree"
		Public Const XMLEvento_ree As String = "XMLEvento_ree"
		Public Const IdRegistro_ree As String = "IdRegistro_ree"
		Public Const UsrCad_ree As String = "UsrCad_ree"
		Public Const DataCad_ree As String = "DataCad_ree"

	End Class
	#End Region

	#Region "Fields collection class"
	''' <summary>
	''' Private store behind the fields member; nothing in this class assigns these properties, they
	''' are only handed to GetField.
	''' </summary>
	Private class MyFields
        Public Property NumRend_ree As Field
        Public Property Empresa_ree As Field
        Public Property PeriodoApur_ree As Field
        Public Property TpInscEstab_ree As Field
        Public Property NrInscEstab_ree As Field
        Public Property Beneficiario_ree As Field
        Public Property NatRend_ree As Field
        Public Property DataFG_ree As Field
        Public Property ValorRendBruto_ree As Field
        Public Property XMLEvento_ree As Field
        Public Property IdRegistro_ree As Field
        Public Property UsrCad_ree As Field
        Public Property DataCad_ree As Field

	End Class
    #End Region

    #Region "WhereClause"

    ''' <summary>
	''' WhereParameter TearOff's class for RendimentosExternosREINF
	''' </summary>
	<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Partial Public class WhereClause
		
        #Region "TearOff's class"
        ''' <summary>
        ''' Each property here creates a new equality WhereParameter and registers it with the
        ''' entity's Query on every read, so reading the same tear-off property twice adds two
        ''' conditions.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property NumRend_ree() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumRend_ree, Parameters.NumRend_ree, WhereParameter.Operand.Equal)
					' The condition is registered under QuerySource, tying it to the
					' RendimentosExternosREINF table.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_ree() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_ree, Parameters.Empresa_ree, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PeriodoApur_ree() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PeriodoApur_ree, Parameters.PeriodoApur_ree, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TpInscEstab_ree() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TpInscEstab_ree, Parameters.TpInscEstab_ree, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NrInscEstab_ree() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NrInscEstab_ree, Parameters.NrInscEstab_ree, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Beneficiario_ree() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Beneficiario_ree, Parameters.Beneficiario_ree, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NatRend_ree() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NatRend_ree, Parameters.NatRend_ree, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataFG_ree() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataFG_ree, Parameters.DataFG_ree, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorRendBruto_ree() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorRendBruto_ree, Parameters.ValorRendBruto_ree, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property XMLEvento_ree() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.XMLEvento_ree, Parameters.XMLEvento_ree, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IdRegistro_ree() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.IdRegistro_ree, Parameters.IdRegistro_ree, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_ree() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_ree, Parameters.UsrCad_ree, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_ree() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_ree, Parameters.DataCad_ree, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		#Region "TearOff's Property"
		''' <summary>
		''' Created on first read and kept, so all WhereClause properties share one tear-off bound
		''' to this clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffWhereParameter(Me)
			End If

			Return _tearOff
		End Get
		End Property

		Private _tearOff As TearOffWhereParameter
		#End Region

		''' <summary>
		''' Clears the cached conditions and then flushes every where parameter from Query. Without
		''' the flush, old conditions would still filter; without clearing the caches, the next read
		''' would return a condition no longer registered.
		''' </summary>
		Public Sub WhereClauseReset()

		_NumRend_ree_W = Nothing
 		_Empresa_ree_W = Nothing
 		_PeriodoApur_ree_W = Nothing
 		_TpInscEstab_ree_W = Nothing
 		_NrInscEstab_ree_W = Nothing
 		_Beneficiario_ree_W = Nothing
 		_NatRend_ree_W = Nothing
 		_DataFG_ree_W = Nothing
 		_ValorRendBruto_ree_W = Nothing
 		_XMLEvento_ree_W = Nothing
 		_IdRegistro_ree_W = Nothing
 		_UsrCad_ree_W = Nothing
 		_DataCad_ree_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' Caches the first condition from TearOff, so unlike the tear-off this property registers
		''' NumRend_ree only once per reset and returns the same object on every read.
		''' </summary>
		Public ReadOnly Property NumRend_ree() As WhereParameter 
			Get
				If _NumRend_ree_W Is Nothing Then
					_NumRend_ree_W = TearOff.NumRend_ree
				End If
				Return _NumRend_ree_W
			End Get
		End Property

		Public ReadOnly Property Empresa_ree() As WhereParameter 
			Get
				If _Empresa_ree_W Is Nothing Then
					_Empresa_ree_W = TearOff.Empresa_ree
				End If
				Return _Empresa_ree_W
			End Get
		End Property

		Public ReadOnly Property PeriodoApur_ree() As WhereParameter 
			Get
				If _PeriodoApur_ree_W Is Nothing Then
					_PeriodoApur_ree_W = TearOff.PeriodoApur_ree
				End If
				Return _PeriodoApur_ree_W
			End Get
		End Property

		Public ReadOnly Property TpInscEstab_ree() As WhereParameter 
			Get
				If _TpInscEstab_ree_W Is Nothing Then
					_TpInscEstab_ree_W = TearOff.TpInscEstab_ree
				End If
				Return _TpInscEstab_ree_W
			End Get
		End Property

		Public ReadOnly Property NrInscEstab_ree() As WhereParameter 
			Get
				If _NrInscEstab_ree_W Is Nothing Then
					_NrInscEstab_ree_W = TearOff.NrInscEstab_ree
				End If
				Return _NrInscEstab_ree_W
			End Get
		End Property

		Public ReadOnly Property Beneficiario_ree() As WhereParameter 
			Get
				If _Beneficiario_ree_W Is Nothing Then
					_Beneficiario_ree_W = TearOff.Beneficiario_ree
				End If
				Return _Beneficiario_ree_W
			End Get
		End Property

		Public ReadOnly Property NatRend_ree() As WhereParameter 
			Get
				If _NatRend_ree_W Is Nothing Then
					_NatRend_ree_W = TearOff.NatRend_ree
				End If
				Return _NatRend_ree_W
			End Get
		End Property

		Public ReadOnly Property DataFG_ree() As WhereParameter 
			Get
				If _DataFG_ree_W Is Nothing Then
					_DataFG_ree_W = TearOff.DataFG_ree
				End If
				Return _DataFG_ree_W
			End Get
		End Property

		Public ReadOnly Property ValorRendBruto_ree() As WhereParameter 
			Get
				If _ValorRendBruto_ree_W Is Nothing Then
					_ValorRendBruto_ree_W = TearOff.ValorRendBruto_ree
				End If
				Return _ValorRendBruto_ree_W
			End Get
		End Property

		Public ReadOnly Property XMLEvento_ree() As WhereParameter 
			Get
				If _XMLEvento_ree_W Is Nothing Then
					_XMLEvento_ree_W = TearOff.XMLEvento_ree
				End If
				Return _XMLEvento_ree_W
			End Get
		End Property

		Public ReadOnly Property IdRegistro_ree() As WhereParameter 
			Get
				If _IdRegistro_ree_W Is Nothing Then
					_IdRegistro_ree_W = TearOff.IdRegistro_ree
				End If
				Return _IdRegistro_ree_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_ree() As WhereParameter 
			Get
				If _UsrCad_ree_W Is Nothing Then
					_UsrCad_ree_W = TearOff.UsrCad_ree
				End If
				Return _UsrCad_ree_W
			End Get
		End Property

		Public ReadOnly Property DataCad_ree() As WhereParameter 
			Get
				If _DataCad_ree_W Is Nothing Then
					_DataCad_ree_W = TearOff.DataCad_ree
				End If
				Return _DataCad_ree_W
			End Get
		End Property

		''' <summary>
		''' One cached condition per column, Nothing until first read and again after
		''' WhereClauseReset.
		''' </summary>
		Private _NumRend_ree_W As WhereParameter = Nothing
		Private _Empresa_ree_W As WhereParameter = Nothing
		Private _PeriodoApur_ree_W As WhereParameter = Nothing
		Private _TpInscEstab_ree_W As WhereParameter = Nothing
		Private _NrInscEstab_ree_W As WhereParameter = Nothing
		Private _Beneficiario_ree_W As WhereParameter = Nothing
		Private _NatRend_ree_W As WhereParameter = Nothing
		Private _DataFG_ree_W As WhereParameter = Nothing
		Private _ValorRendBruto_ree_W As WhereParameter = Nothing
		Private _XMLEvento_ree_W As WhereParameter = Nothing
		Private _IdRegistro_ree_W As WhereParameter = Nothing
		Private _UsrCad_ree_W As WhereParameter = Nothing
		Private _DataCad_ree_W As WhereParameter = Nothing

			''' <summary>
			''' The entity is kept so the tear-off can reach its Query and QuerySource.
			''' </summary>
			Public Sub New(ByVal entity As BusinessEntity)
				Me._entity = entity
			End Sub
			
			Private _entity as BusinessEntity
    End Class	

	''' <summary>
	''' Aggregate Clause for RendimentosExternosREINF
	''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Partial Public Class AggregateClause

    #Region "AggregateParameter TearOff's"
    ''' <summary>
    ''' Works like the where tear-off: each read creates an AggregateParameter and adds it through
    ''' AddAggregateParameter, here without the table name, so repeated reads add repeated
    ''' aggregates.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
		Public ReadOnly Property NumRend_ree() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumRend_ree, Parameters.NumRend_ree)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Empresa_ree() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_ree, Parameters.Empresa_ree)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PeriodoApur_ree() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PeriodoApur_ree, Parameters.PeriodoApur_ree)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TpInscEstab_ree() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TpInscEstab_ree, Parameters.TpInscEstab_ree)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NrInscEstab_ree() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NrInscEstab_ree, Parameters.NrInscEstab_ree)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Beneficiario_ree() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Beneficiario_ree, Parameters.Beneficiario_ree)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NatRend_ree() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NatRend_ree, Parameters.NatRend_ree)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataFG_ree() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataFG_ree, Parameters.DataFG_ree)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValorRendBruto_ree() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorRendBruto_ree, Parameters.ValorRendBruto_ree)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property XMLEvento_ree() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.XMLEvento_ree, Parameters.XMLEvento_ree)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property IdRegistro_ree() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IdRegistro_ree, Parameters.IdRegistro_ree)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_ree() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_ree, Parameters.UsrCad_ree)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_ree() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_ree, Parameters.DataCad_ree)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		#Region "AggregateParameter TearOff's"
		''' <summary>
		''' One tear-off per AggregateClause, shared by all its cached properties.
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
		#End Region

		''' <summary>
		''' Mirrors WhereClauseReset: clears the cached parameters, then FlushAggregateParameters
		''' removes them from Query.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumRend_ree_W = Nothing
 		_Empresa_ree_W = Nothing
 		_PeriodoApur_ree_W = Nothing
 		_TpInscEstab_ree_W = Nothing
 		_NrInscEstab_ree_W = Nothing
 		_Beneficiario_ree_W = Nothing
 		_NatRend_ree_W = Nothing
 		_DataFG_ree_W = Nothing
 		_ValorRendBruto_ree_W = Nothing
 		_XMLEvento_ree_W = Nothing
 		_IdRegistro_ree_W = Nothing
 		_UsrCad_ree_W = Nothing
 		_DataCad_ree_W = Nothing
		Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' Cached so repeated reads add the NumRend_ree aggregate only once per reset.
		''' </summary>
		Public ReadOnly Property NumRend_ree() As AggregateParameter 
			Get
				If _NumRend_ree_W Is Nothing Then
					_NumRend_ree_W = TearOff.NumRend_ree
				End If
				Return _NumRend_ree_W
			End Get
		End Property

		Public ReadOnly Property Empresa_ree() As AggregateParameter 
			Get
				If _Empresa_ree_W Is Nothing Then
					_Empresa_ree_W = TearOff.Empresa_ree
				End If
				Return _Empresa_ree_W
			End Get
		End Property

		Public ReadOnly Property PeriodoApur_ree() As AggregateParameter 
			Get
				If _PeriodoApur_ree_W Is Nothing Then
					_PeriodoApur_ree_W = TearOff.PeriodoApur_ree
				End If
				Return _PeriodoApur_ree_W
			End Get
		End Property

		Public ReadOnly Property TpInscEstab_ree() As AggregateParameter 
			Get
				If _TpInscEstab_ree_W Is Nothing Then
					_TpInscEstab_ree_W = TearOff.TpInscEstab_ree
				End If
				Return _TpInscEstab_ree_W
			End Get
		End Property

		Public ReadOnly Property NrInscEstab_ree() As AggregateParameter 
			Get
				If _NrInscEstab_ree_W Is Nothing Then
					_NrInscEstab_ree_W = TearOff.NrInscEstab_ree
				End If
				Return _NrInscEstab_ree_W
			End Get
		End Property

		Public ReadOnly Property Beneficiario_ree() As AggregateParameter 
			Get
				If _Beneficiario_ree_W Is Nothing Then
					_Beneficiario_ree_W = TearOff.Beneficiario_ree
				End If
				Return _Beneficiario_ree_W
			End Get
		End Property

		Public ReadOnly Property NatRend_ree() As AggregateParameter 
			Get
				If _NatRend_ree_W Is Nothing Then
					_NatRend_ree_W = TearOff.NatRend_ree
				End If
				Return _NatRend_ree_W
			End Get
		End Property

		Public ReadOnly Property DataFG_ree() As AggregateParameter 
			Get
				If _DataFG_ree_W Is Nothing Then
					_DataFG_ree_W = TearOff.DataFG_ree
				End If
				Return _DataFG_ree_W
			End Get
		End Property

		Public ReadOnly Property ValorRendBruto_ree() As AggregateParameter 
			Get
				If _ValorRendBruto_ree_W Is Nothing Then
					_ValorRendBruto_ree_W = TearOff.ValorRendBruto_ree
				End If
				Return _ValorRendBruto_ree_W
			End Get
		End Property

		Public ReadOnly Property XMLEvento_ree() As AggregateParameter 
			Get
				If _XMLEvento_ree_W Is Nothing Then
					_XMLEvento_ree_W = TearOff.XMLEvento_ree
				End If
				Return _XMLEvento_ree_W
			End Get
		End Property

		Public ReadOnly Property IdRegistro_ree() As AggregateParameter 
			Get
				If _IdRegistro_ree_W Is Nothing Then
					_IdRegistro_ree_W = TearOff.IdRegistro_ree
				End If
				Return _IdRegistro_ree_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_ree() As AggregateParameter 
			Get
				If _UsrCad_ree_W Is Nothing Then
					_UsrCad_ree_W = TearOff.UsrCad_ree
				End If
				Return _UsrCad_ree_W
			End Get
		End Property

		Public ReadOnly Property DataCad_ree() As AggregateParameter 
			Get
				If _DataCad_ree_W Is Nothing Then
					_DataCad_ree_W = TearOff.DataCad_ree
				End If
				Return _DataCad_ree_W
			End Get
		End Property

		''' <summary>
		''' One cached aggregate per column, Nothing until first read and again after
		''' AggregateClauseReset.
		''' </summary>
		Private _NumRend_ree_W As AggregateParameter = Nothing
		Private _Empresa_ree_W As AggregateParameter = Nothing
		Private _PeriodoApur_ree_W As AggregateParameter = Nothing
		Private _TpInscEstab_ree_W As AggregateParameter = Nothing
		Private _NrInscEstab_ree_W As AggregateParameter = Nothing
		Private _Beneficiario_ree_W As AggregateParameter = Nothing
		Private _NatRend_ree_W As AggregateParameter = Nothing
		Private _DataFG_ree_W As AggregateParameter = Nothing
		Private _ValorRendBruto_ree_W As AggregateParameter = Nothing
		Private _XMLEvento_ree_W As AggregateParameter = Nothing
		Private _IdRegistro_ree_W As AggregateParameter = Nothing
		Private _UsrCad_ree_W As AggregateParameter = Nothing
		Private _DataCad_ree_W As AggregateParameter = Nothing

			''' <summary>
			''' The entity is kept so the aggregate tear-off can reach its Query.
			''' </summary>
			Public Sub New(ByVal entity As BusinessEntity)
				Me._entity = entity
			End Sub
			
			Private _entity as BusinessEntity
	End Class		
	
   
	''' <summary>
	''' Maps to database table: RendimentosExternosREINF
    ''' </summary>
	<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
	Partial Public Class JoinClause

    #Region "JoinParameter TearOff's"
    ''' <summary>
    ''' Unlike the where and aggregate tear-offs, these first look for an existing condition by
    ''' column name in the wrapped JoinParameter, so repeated reads never add a duplicate.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
		
		Public ReadOnly Property NumRend_ree() As JoinCondition
			Get
				Dim where As JoinCondition
				' The lookup key is the plain column name, the same key AddJoinCondition checks
				' when it is given no source clause.
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumRend_ree) Then
					where = Me._clause.JoinConditions(ColumnNames.NumRend_ree)
				Else
					' New conditions use Equal, an empty string, False and Nothing, and name
					' RendimentosExternosREINF as the table.
					where = new JoinCondition(ColumnNames.NumRend_ree, Parameters.NumRend_ree, "", WhereParameter.Operand.Equal, False, Nothing, "RendimentosExternosREINF")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Empresa_ree() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_ree) Then
					where = Me._clause.JoinConditions(ColumnNames.Empresa_ree)
				Else
					where = new JoinCondition(ColumnNames.Empresa_ree, Parameters.Empresa_ree, "", WhereParameter.Operand.Equal, False, Nothing, "RendimentosExternosREINF")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property PeriodoApur_ree() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.PeriodoApur_ree) Then
					where = Me._clause.JoinConditions(ColumnNames.PeriodoApur_ree)
				Else
					where = new JoinCondition(ColumnNames.PeriodoApur_ree, Parameters.PeriodoApur_ree, "", WhereParameter.Operand.Equal, False, Nothing, "RendimentosExternosREINF")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property TpInscEstab_ree() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.TpInscEstab_ree) Then
					where = Me._clause.JoinConditions(ColumnNames.TpInscEstab_ree)
				Else
					where = new JoinCondition(ColumnNames.TpInscEstab_ree, Parameters.TpInscEstab_ree, "", WhereParameter.Operand.Equal, False, Nothing, "RendimentosExternosREINF")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property NrInscEstab_ree() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.NrInscEstab_ree) Then
					where = Me._clause.JoinConditions(ColumnNames.NrInscEstab_ree)
				Else
					where = new JoinCondition(ColumnNames.NrInscEstab_ree, Parameters.NrInscEstab_ree, "", WhereParameter.Operand.Equal, False, Nothing, "RendimentosExternosREINF")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Beneficiario_ree() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Beneficiario_ree) Then
					where = Me._clause.JoinConditions(ColumnNames.Beneficiario_ree)
				Else
					where = new JoinCondition(ColumnNames.Beneficiario_ree, Parameters.Beneficiario_ree, "", WhereParameter.Operand.Equal, False, Nothing, "RendimentosExternosREINF")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property NatRend_ree() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.NatRend_ree) Then
					where = Me._clause.JoinConditions(ColumnNames.NatRend_ree)
				Else
					where = new JoinCondition(ColumnNames.NatRend_ree, Parameters.NatRend_ree, "", WhereParameter.Operand.Equal, False, Nothing, "RendimentosExternosREINF")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property DataFG_ree() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataFG_ree) Then
					where = Me._clause.JoinConditions(ColumnNames.DataFG_ree)
				Else
					where = new JoinCondition(ColumnNames.DataFG_ree, Parameters.DataFG_ree, "", WhereParameter.Operand.Equal, False, Nothing, "RendimentosExternosREINF")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property ValorRendBruto_ree() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorRendBruto_ree) Then
					where = Me._clause.JoinConditions(ColumnNames.ValorRendBruto_ree)
				Else
					where = new JoinCondition(ColumnNames.ValorRendBruto_ree, Parameters.ValorRendBruto_ree, "", WhereParameter.Operand.Equal, False, Nothing, "RendimentosExternosREINF")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property XMLEvento_ree() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.XMLEvento_ree) Then
					where = Me._clause.JoinConditions(ColumnNames.XMLEvento_ree)
				Else
					where = new JoinCondition(ColumnNames.XMLEvento_ree, Parameters.XMLEvento_ree, "", WhereParameter.Operand.Equal, False, Nothing, "RendimentosExternosREINF")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property IdRegistro_ree() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.IdRegistro_ree) Then
					where = Me._clause.JoinConditions(ColumnNames.IdRegistro_ree)
				Else
					where = new JoinCondition(ColumnNames.IdRegistro_ree, Parameters.IdRegistro_ree, "", WhereParameter.Operand.Equal, False, Nothing, "RendimentosExternosREINF")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_ree() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_ree) Then
					where = Me._clause.JoinConditions(ColumnNames.UsrCad_ree)
				Else
					where = new JoinCondition(ColumnNames.UsrCad_ree, Parameters.UsrCad_ree, "", WhereParameter.Operand.Equal, False, Nothing, "RendimentosExternosREINF")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_ree() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_ree) Then
					where = Me._clause.JoinConditions(ColumnNames.DataCad_ree)
				Else
					where = new JoinCondition(ColumnNames.DataCad_ree, Parameters.DataCad_ree, "", WhereParameter.Operand.Equal, False, Nothing, "RendimentosExternosREINF")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


			Private _clause as JoinParameter
		End Class
		#End Region	

		#Region "JoinParameter TearOff's"
		''' <summary>
		''' Built from the wrapped JoinParameter rather than from this JoinClause, so its conditions
		''' go straight into that shared object.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinParameter)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffJoinParameter
		#End Region

		''' <summary>
		''' JoinClause holds no conditions of its own; it wraps a JoinParameter, and every change
		''' goes to that object.
		''' </summary>
		Public Sub New(ByVal JParameter as JoinParameter)
			Me._joinParameter = JParameter
		End Sub
	
		''' <summary>
		''' Result columns are kept on the wrapped JoinParameter, so they outlive this wrapper.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName as String)
			Me._joinParameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
	
		Public Sub ClearResultColumn()
			Me._joinParameter.ClearResultColumnFromJoinedTable()
		End Sub
	
		''' <summary>
		''' Clears the wrapped dictionary and the local caches together; clearing only the
		''' dictionary would leave cached properties returning conditions no longer present.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinParameter.JoinConditions.Clear()
			Me._NumRend_ree_J = Nothing
			Me._Empresa_ree_J = Nothing
			Me._PeriodoApur_ree_J = Nothing
			Me._TpInscEstab_ree_J = Nothing
			Me._NrInscEstab_ree_J = Nothing
			Me._Beneficiario_ree_J = Nothing
			Me._NatRend_ree_J = Nothing
			Me._DataFG_ree_J = Nothing
			Me._ValorRendBruto_ree_J = Nothing
			Me._XMLEvento_ree_J = Nothing
			Me._IdRegistro_ree_J = Nothing
			Me._UsrCad_ree_J = Nothing
			Me._DataCad_ree_J = Nothing
		End Sub
	
		''' <summary>
		''' Adds or reuses a join condition for ColumnParameter, optionally qualified by another
		''' join's alias, and returns it.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, _
		Optional Operand	As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim colName As String
			' Without a source clause the key is the bare column, "@Empresa_ree" becoming
			' "Empresa_ree"; with one whose JoinedAlias is B it becomes "[B].[Empresa_ree]".
			If FromJoinClause Is Nothing Then
				colName = ColumnParameter.Name.Replace("@","")
			Else
				colName =  "[" & FromJoinClause._joinParameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
			End If
				
			Dim where as JoinCondition
			' An existing condition under the same key is returned unchanged, so a different
			' Operand on a later call for that column is ignored.
			If Me._joinParameter.JoinConditions.ContainsKey(colName) Then
				where = Me._joinParameter.JoinConditions(colName)
			Else
				' Unlike the tear-off conditions, this one passes Nothing where they pass the
				' table name.
				where = new JoinCondition(colName, ColumnParameter, "", Operand, false, Nothing, Nothing)
				Me._joinParameter.AddJoinCondition(where)
			End If
			Return where

		End Function
	
		''' <summary>
		''' Cached per JoinClause instance. JoinsProxy builds a new JoinClause on every lookup, so
		''' this cache lasts only as long as the caller keeps that instance, while the condition
		''' itself stays in the JoinParameter.
		''' </summary>
		Public ReadOnly Property NumRend_ree() As JoinCondition
			Get
				If _NumRend_ree_J Is Nothing Then
					_NumRend_ree_J = TearOff.NumRend_ree
				End If
				Return _NumRend_ree_J
			End Get
		End Property

		Public ReadOnly Property Empresa_ree() As JoinCondition
			Get
				If _Empresa_ree_J Is Nothing Then
					_Empresa_ree_J = TearOff.Empresa_ree
				End If
				Return _Empresa_ree_J
			End Get
		End Property

		Public ReadOnly Property PeriodoApur_ree() As JoinCondition
			Get
				If _PeriodoApur_ree_J Is Nothing Then
					_PeriodoApur_ree_J = TearOff.PeriodoApur_ree
				End If
				Return _PeriodoApur_ree_J
			End Get
		End Property

		Public ReadOnly Property TpInscEstab_ree() As JoinCondition
			Get
				If _TpInscEstab_ree_J Is Nothing Then
					_TpInscEstab_ree_J = TearOff.TpInscEstab_ree
				End If
				Return _TpInscEstab_ree_J
			End Get
		End Property

		Public ReadOnly Property NrInscEstab_ree() As JoinCondition
			Get
				If _NrInscEstab_ree_J Is Nothing Then
					_NrInscEstab_ree_J = TearOff.NrInscEstab_ree
				End If
				Return _NrInscEstab_ree_J
			End Get
		End Property

		Public ReadOnly Property Beneficiario_ree() As JoinCondition
			Get
				If _Beneficiario_ree_J Is Nothing Then
					_Beneficiario_ree_J = TearOff.Beneficiario_ree
				End If
				Return _Beneficiario_ree_J
			End Get
		End Property

		Public ReadOnly Property NatRend_ree() As JoinCondition
			Get
				If _NatRend_ree_J Is Nothing Then
					_NatRend_ree_J = TearOff.NatRend_ree
				End If
				Return _NatRend_ree_J
			End Get
		End Property

		Public ReadOnly Property DataFG_ree() As JoinCondition
			Get
				If _DataFG_ree_J Is Nothing Then
					_DataFG_ree_J = TearOff.DataFG_ree
				End If
				Return _DataFG_ree_J
			End Get
		End Property

		Public ReadOnly Property ValorRendBruto_ree() As JoinCondition
			Get
				If _ValorRendBruto_ree_J Is Nothing Then
					_ValorRendBruto_ree_J = TearOff.ValorRendBruto_ree
				End If
				Return _ValorRendBruto_ree_J
			End Get
		End Property

		Public ReadOnly Property XMLEvento_ree() As JoinCondition
			Get
				If _XMLEvento_ree_J Is Nothing Then
					_XMLEvento_ree_J = TearOff.XMLEvento_ree
				End If
				Return _XMLEvento_ree_J
			End Get
		End Property

		Public ReadOnly Property IdRegistro_ree() As JoinCondition
			Get
				If _IdRegistro_ree_J Is Nothing Then
					_IdRegistro_ree_J = TearOff.IdRegistro_ree
				End If
				Return _IdRegistro_ree_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_ree() As JoinCondition
			Get
				If _UsrCad_ree_J Is Nothing Then
					_UsrCad_ree_J = TearOff.UsrCad_ree
				End If
				Return _UsrCad_ree_J
			End Get
		End Property

		Public ReadOnly Property DataCad_ree() As JoinCondition
			Get
				If _DataCad_ree_J Is Nothing Then
					_DataCad_ree_J = TearOff.DataCad_ree
				End If
				Return _DataCad_ree_J
			End Get
		End Property


		
		''' <summary>
		''' One cached join condition per column, Nothing until first read and again after
		''' ClearJoinConditions.
		''' </summary>
		Private _NumRend_ree_J As JoinCondition = Nothing
		Private _Empresa_ree_J As JoinCondition = Nothing
		Private _PeriodoApur_ree_J As JoinCondition = Nothing
		Private _TpInscEstab_ree_J As JoinCondition = Nothing
		Private _NrInscEstab_ree_J As JoinCondition = Nothing
		Private _Beneficiario_ree_J As JoinCondition = Nothing
		Private _NatRend_ree_J As JoinCondition = Nothing
		Private _DataFG_ree_J As JoinCondition = Nothing
		Private _ValorRendBruto_ree_J As JoinCondition = Nothing
		Private _XMLEvento_ree_J As JoinCondition = Nothing
		Private _IdRegistro_ree_J As JoinCondition = Nothing
		Private _UsrCad_ree_J As JoinCondition = Nothing
		Private _DataCad_ree_J As JoinCondition = Nothing

		''' <summary>
		''' Written _joinParameter everywhere else; Visual Basic names ignore case, so it is this
		''' same field.
		''' </summary>
		Private _joinparameter as JoinParameter
	End Class

	''' <summary>
	''' The object the Joins property registers with Query; it looks up joins by alias.
	''' </summary>
	<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Shadows the base indexer to wrap the stored JoinParameter in a new JoinClause on every
		''' call, or to return Nothing for an unknown alias, which callers must check before use.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class

    #End Region	

End Class
