' Maps the view VwContab_FeriasRubrica onto typed and text row properties, builds the ADO insert,
' update and delete commands for it, and wraps the base entity's add, insert, alter and delete
' calls with not-null validation. Row values come from the loaded recordset through GetField into
' the typed properties, and an info object carries them in through AddNew(info) and out through
' GetInfoData. The nested Parameters class supplies one ADO parameter per column. CreateParameters
' appends them in a fixed order, and both the INSERT column list and GetSQLUpdate read that order.
' WhereClause and AggregateClause register conditions and aggregates on the entity's shared Query
' and cache one per column until their reset methods clear the cache and flush the Query together.
' ColumnNames and its COM-visible twin hold the column name strings that the tear-offs and the
' info lookups depend on.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB


''' <summary>
''' Typed entity over the view VwContab_FeriasRubrica. Being MustInherit, it is used through the
''' VwContab_FeriasRubrica subclass, which Delete(info) also instantiates.
''' </summary>
Public MustInherit Class _VwContab_FeriasRubrica
	Inherits SqlClientEntity

		''' <summary>
		''' Per-instance holder for the Field references used by the typed properties.
		''' </summary>
		Private fields As MyFields = New MyFields()
		''' <summary>
		''' Created on the first read of Where and kept for the life of the entity, together with
		''' the conditions it has added.
		''' </summary>
		Private _whereClause As WhereClause = Nothing
		''' <summary>
		''' Created on the first read of Aggregate and kept for the life of the entity, together
		''' with the parameters it has added.
		''' </summary>
		Private _aggregateClause As AggregateClause = Nothing
		''' <summary>
		''' Created on the first call to ColumnNamesCOM.
		''' </summary>
		Private _columnNamesCOM As VwContab_FeriasRubricaColumnNames

		''' <summary>
		''' Loading, insert, delete and the where registrations all take their source name from
		''' QuerySource. This one assignment therefore sets the view for all of them.
		''' </summary>
		Public Sub New() 
			' QuerySource is set before anything else can run, so the lazily built Where and
			' Aggregate clauses and the command builders all find the view name in place when they
			' later read it.
			Me.QuerySource = "VwContab_FeriasRubrica"
		End Sub

		''' <summary>
		''' Adds an empty row with no validation. AddNew(info) validates first and fills the row.
		''' </summary>
		Public Overloads Overrides Sub AddNew()
			' Nothing here applies the not-null rules of ValidaDadosNotNull, so a row started this
			' way reaches the recordset with ObraLot, TipoFolha, Tipo and DataAnoAqFerias holding
			' whatever the base gives a new row.
			MyBase.AddNew()
		End Sub

		''' <summary>
		''' Reads every row of the view with an empty parameter list. The result is whatever
		''' LoadFromSql returns.
		''' </summary>
		Public Function LoadAll() As Boolean

			' The statement below has no placeholders, so the collection stays empty. It is
			' created on each call and is not shared between loads.
			Dim parameters As ListDictionary = New ListDictionary()
			
			' QuerySource is concatenated here without brackets, while the INSERT and DELETE
			' builders bracket it, so the view name must also work as a bare identifier for this
			' query to run.
			Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters)

		End Function

		''' <summary>
		''' Created once on first call and reused afterwards.
		''' </summary>
		Public Function ColumnNamesCOM() As VwContab_FeriasRubricaColumnNames
			' The object holds only fixed strings, so one instance per entity is enough, and every
			' later call returns that same reference.
			If _columnNamesCOM Is Nothing Then
				_columnNamesCOM = New VwContab_FeriasRubricaColumnNames()
			End If
			Return _columnNamesCOM
		End Function

		''' <summary>
		''' Reads and writes the current row through GetField, passing the Field reference and its
		''' column name. The Integer type matches the Int declaration in Parameters.
		''' </summary>
		Public Overridable Property Liquido() As Integer
			Get
				' NULL is not special-cased on this path. For a NULL column the result is whatever
				' GetInteger returns. s_Liquido is the accessor that tests IsColumnNull first.
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.Liquido, "Liquido"))
			End Get
			Set(ByVal Value As Integer)
				' The typed setter always writes a value and never NULL. Clearing the column goes
				' through SetColumnNull, which s_Liquido calls when given an empty string.
				MyBase.SetInteger(MyBase.GetField(Me.fields.Liquido, "Liquido"), Value)
			End Set
		End Property

		''' <summary>
		''' Short here, to match the SmallInt parameter. EmpresaContab, EmpresaPagamento,
		''' EmpresaProc, CodProvDesc and NumResFer follow the same rule.
		''' </summary>
		Public Overridable Property EmpresaLot() As Short
			Get
				' AddNew(info) and GetInfoData both copy EmpresaLot without an IsColumnNull test,
				' so a NULL here reaches the info object as whatever GetShort yields.
				Return MyBase.GetShort(MyBase.GetField(Me.fields.EmpresaLot, "EmpresaLot"))
			End Get
			Set(ByVal Value As Short)
				' The argument is typed Short, so a value outside -32768 to 32767 is rejected by
				' the caller's own conversion before this setter runs.
				MyBase.SetShort(MyBase.GetField(Me.fields.EmpresaLot, "EmpresaLot"), Value)
			End Set
		End Property

		''' <summary>
		''' AddNew(info) and GetInfoData both guard this column with IsColumnNull, so unlike
		''' EmpresaLot it can pass between entity and info object as NULL.
		''' </summary>
		Public Overridable Property EmpresaContab() As Short
			Get
				Return MyBase.GetShort(MyBase.GetField(Me.fields.EmpresaContab, "EmpresaContab"))
			End Get
			Set(ByVal Value As Short)
				MyBase.SetShort(MyBase.GetField(Me.fields.EmpresaContab, "EmpresaContab"), Value)
			End Set
		End Property

		''' <summary>
		''' Handled like EmpresaContab. A null on the info side becomes SetColumnNull, and a NULL
		''' column is left unset on the info object.
		''' </summary>
		Public Overridable Property EmpresaPagamento() As Short
			Get
				Return MyBase.GetShort(MyBase.GetField(Me.fields.EmpresaPagamento, "EmpresaPagamento"))
			End Get
			Set(ByVal Value As Short)
				MyBase.SetShort(MyBase.GetField(Me.fields.EmpresaPagamento, "EmpresaPagamento"), Value)
			End Set
		End Property

		''' <summary>
		''' EmpresaProc gets the same nullable treatment as EmpresaContab and EmpresaPagamento in
		''' both copy paths.
		''' </summary>
		Public Overridable Property EmpresaProc() As Short
			Get
				Return MyBase.GetShort(MyBase.GetField(Me.fields.EmpresaProc, "EmpresaProc"))
			End Get
			Set(ByVal Value As Short)
				MyBase.SetShort(MyBase.GetField(Me.fields.EmpresaProc, "EmpresaProc"), Value)
			End Set
		End Property

		''' <summary>
		''' Required column, declared VarChar of length 5. ValidaDadosNotNull rejects a Nothing
		''' value before AddNew(info), Insert or Alter go any further.
		''' </summary>
		Public Overridable Property ObraLot() As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.ObraLot, "ObraLot"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.ObraLot, "ObraLot"), Value)
			End Set
		End Property

		''' <summary>
		''' Optional on the info side. AddNew(info) writes NULL when the info object reports this
		''' column as null. Parameters declares it VarChar(5), like ObraLot.
		''' </summary>
		Public Overridable Property ObraContab() As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.ObraContab, "ObraContab"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.ObraContab, "ObraContab"), Value)
			End Set
		End Property

		''' <summary>
		''' ObraPagamento follows the ObraContab pattern: optional, VarChar(5), and copied only when
		''' the source side is not null.
		''' </summary>
		Public Overridable Property ObraPagamento() As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.ObraPagamento, "ObraPagamento"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.ObraPagamento, "ObraPagamento"), Value)
			End Set
		End Property

		''' <summary>
		''' ObraProc is the last of the four VarChar(5) Obra columns and is optional in the same way
		''' as ObraContab.
		''' </summary>
		Public Overridable Property ObraProc() As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.ObraProc, "ObraProc"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.ObraProc, "ObraProc"), Value)
			End Set
		End Property

		''' <summary>
		''' Read through GetDateTime. GetInfoData skips a NULL DataFolha, so the info object keeps
		''' its own value for it.
		''' </summary>
		Public Overridable Property DataFolha() As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataFolha, "DataFolha"))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(Me.fields.DataFolha, "DataFolha"), Value)
			End Set
		End Property

		''' <summary>
		''' Required text column, declared VarChar(6). GetInfoData copies it without an IsColumnNull
		''' test, since a missing value is rejected on the way in.
		''' </summary>
		Public Overridable Property TipoFolha() As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.TipoFolha, "TipoFolha"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.TipoFolha, "TipoFolha"), Value)
			End Set
		End Property

		''' <summary>
		''' Double is binary floating point, so a value such as 0.1 is held only approximately.
		''' Compare results with a tolerance rather than exact equality.
		''' </summary>
		Public Overridable Property Valor() As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.Valor, "Valor"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.Valor, "Valor"), Value)
			End Set
		End Property

		''' <summary>
		''' Valor_Pag is optional in AddNew(info) and GetInfoData, like Valor, and is declared with
		''' the same adDouble parameter.
		''' </summary>
		Public Overridable Property Valor_Pag() As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.Valor_Pag, "Valor_Pag"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.Valor_Pag, "Valor_Pag"), Value)
			End Set
		End Property

		''' <summary>
		''' CAP is optional on the info side, and its parameter is sized for 30 characters.
		''' </summary>
		Public Overridable Property CAP() As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.CAP, "CAP"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.CAP, "CAP"), Value)
			End Set
		End Property

		''' <summary>
		''' Optional column whose parameter has length 1. AddNew(info) writes NULL when the info
		''' object marks it null.
		''' </summary>
		Public Overridable Property Tipo_PD() As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.Tipo_PD, "Tipo_PD"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.Tipo_PD, "Tipo_PD"), Value)
			End Set
		End Property

		''' <summary>
		''' Boolean here, to match the Bit parameter.
		''' </summary>
		Public Overridable Property Retencao_PD() As Boolean
			Get
				' Copied without an IsColumnNull test in both directions, so a NULL Retencao_PD
				' reaches the info object as whatever GetBoolean returns for it.
				Return MyBase.GetBoolean(MyBase.GetField(Me.fields.Retencao_PD, "Retencao_PD"))
			End Get
			Set(ByVal Value As Boolean)
				MyBase.SetBoolean(MyBase.GetField(Me.fields.Retencao_PD, "Retencao_PD"), Value)
			End Set
		End Property

		''' <summary>
		''' CodProvDesc is copied unconditionally by AddNew(info) and GetInfoData, the same as
		''' EmpresaLot.
		''' </summary>
		Public Overridable Property CodProvDesc() As Short
			Get
				Return MyBase.GetShort(MyBase.GetField(Me.fields.CodProvDesc, "CodProvDesc"))
			End Get
			Set(ByVal Value As Short)
				MyBase.SetShort(MyBase.GetField(Me.fields.CodProvDesc, "CodProvDesc"), Value)
			End Set
		End Property

		''' <summary>
		''' NumProc is optional. Both copy paths test it with IsColumnNull, so a missing value stays
		''' NULL instead of being written as a number.
		''' </summary>
		Public Overridable Property NumProc() As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumProc, "NumProc"))
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger(MyBase.GetField(Me.fields.NumProc, "NumProc"), Value)
			End Set
		End Property

		''' <summary>
		''' NumProcPDC mirrors NumProc: an Int parameter, guarded by IsColumnNull in AddNew(info)
		''' and GetInfoData.
		''' </summary>
		Public Overridable Property NumProcPDC() As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumProcPDC, "NumProcPDC"))
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger(MyBase.GetField(Me.fields.NumProcPDC, "NumProcPDC"), Value)
			End Set
		End Property

		''' <summary>
		''' Cod_pes is copied without a null test in AddNew(info) and GetInfoData, so an info object
		''' always sends its current Cod_pes value.
		''' </summary>
		Public Overridable Property Cod_pes() As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.Cod_pes, "Cod_pes"))
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger(MyBase.GetField(Me.fields.Cod_pes, "Cod_pes"), Value)
			End Set
		End Property

		''' <summary>
		''' Nome_pes is optional. AddNew(info) turns an info-side null into SetColumnNull, and
		''' GetInfoData leaves the info value unset when the column is NULL.
		''' </summary>
		Public Overridable Property Nome_pes() As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.Nome_pes, "Nome_pes"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.Nome_pes, "Nome_pes"), Value)
			End Set
		End Property

		''' <summary>
		''' Reintegrado is an Int copied unconditionally, so neither copy path can carry NULL for
		''' it.
		''' </summary>
		Public Overridable Property Reintegrado() As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.Reintegrado, "Reintegrado"))
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger(MyBase.GetField(Me.fields.Reintegrado, "Reintegrado"), Value)
			End Set
		End Property

		''' <summary>
		''' GeraProcessoEhEstavaVazio is also copied unconditionally. Its Integer value is passed on
		''' as is, with no range or meaning check here.
		''' </summary>
		Public Overridable Property GeraProcessoEhEstavaVazio() As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.GeraProcessoEhEstavaVazio, "GeraProcessoEhEstavaVazio"))
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger(MyBase.GetField(Me.fields.GeraProcessoEhEstavaVazio, "GeraProcessoEhEstavaVazio"), Value)
			End Set
		End Property

		''' <summary>
		''' Tipo is required by ValidaDadosNotNull and declared VarChar(30). GetInfoData copies it
		''' with no IsColumnNull test.
		''' </summary>
		Public Overridable Property Tipo() As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.Tipo, "Tipo"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.Tipo, "Tipo"), Value)
			End Set
		End Property

		''' <summary>
		''' Ord is copied unconditionally in both directions, so the info object has no separate way
		''' to show that Ord was NULL.
		''' </summary>
		Public Overridable Property Ord() As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.Ord, "Ord"))
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger(MyBase.GetField(Me.fields.Ord, "Ord"), Value)
			End Set
		End Property

		''' <summary>
		''' DescCap is optional and declared VarChar(50). Both copy paths guard it with
		''' IsColumnNull.
		''' </summary>
		Public Overridable Property DescCap() As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.DescCap, "DescCap"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.DescCap, "DescCap"), Value)
			End Set
		End Property

		''' <summary>
		''' DataPgto is an optional DateTime. Of its two accessors, only s_DataPgto turns NULL into
		''' an empty string.
		''' </summary>
		Public Overridable Property DataPgto() As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataPgto, "DataPgto"))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(Me.fields.DataPgto, "DataPgto"), Value)
			End Set
		End Property

		''' <summary>
		''' NumCapRH is an Int copied without null tests, like Ord and Reintegrado.
		''' </summary>
		Public Overridable Property NumCapRH() As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCapRH, "NumCapRH"))
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger(MyBase.GetField(Me.fields.NumCapRH, "NumCapRH"), Value)
			End Set
		End Property

		''' <summary>
		''' NumResFer is the last SmallInt column and, like EmpresaLot, is copied unconditionally.
		''' </summary>
		Public Overridable Property NumResFer() As Short
			Get
				Return MyBase.GetShort(MyBase.GetField(Me.fields.NumResFer, "NumResFer"))
			End Get
			Set(ByVal Value As Short)
				MyBase.SetShort(MyBase.GetField(Me.fields.NumResFer, "NumResFer"), Value)
			End Set
		End Property

		''' <summary>
		''' DataAnoAqFerias is the only required date. ValidaDadosNotNull rejects an info object
		''' whose value still equals the unset Date.
		''' </summary>
		Public Overridable Property DataAnoAqFerias() As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAnoAqFerias, "DataAnoAqFerias"))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAnoAqFerias, "DataAnoAqFerias"), Value)
			End Set
		End Property

		''' <summary>
		''' DataRetorno is an optional DateTime, guarded by IsColumnNull in AddNew(info) and
		''' GetInfoData.
		''' </summary>
		Public Overridable Property DataRetorno() As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataRetorno, "DataRetorno"))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(Me.fields.DataRetorno, "DataRetorno"), Value)
			End Set
		End Property

		''' <summary>
		''' NumReintegracao is optional in both copy paths and declared Int.
		''' </summary>
		Public Overridable Property NumReintegracao() As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumReintegracao, "NumReintegracao"))
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger(MyBase.GetField(Me.fields.NumReintegracao, "NumReintegracao"), Value)
			End Set
		End Property

		''' <summary>
		''' DataRescisao is optional. A NULL stays NULL through AddNew(info) and is left unset by
		''' GetInfoData.
		''' </summary>
		Public Overridable Property DataRescisao() As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataRescisao, "DataRescisao"))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(Me.fields.DataRescisao, "DataRescisao"), Value)
			End Set
		End Property

		''' <summary>
		''' ContabilizaPagadora_CapEmp is a Bit column copied unconditionally, like Retencao_PD, so
		''' only True or False ever travels through the info object.
		''' </summary>
		Public Overridable Property ContabilizaPagadora_CapEmp() As Boolean
			Get
				Return MyBase.GetBoolean(MyBase.GetField(Me.fields.ContabilizaPagadora_CapEmp, "ContabilizaPagadora_CapEmp"))
			End Get
			Set(ByVal Value As Boolean)
				MyBase.SetBoolean(MyBase.GetField(Me.fields.ContabilizaPagadora_CapEmp, "ContabilizaPagadora_CapEmp"), Value)
			End Set
		End Property

		''' <summary>
		''' Tipo_RatRes is optional and declared Int. Both copy paths test it with IsColumnNull.
		''' </summary>
		Public Overridable Property Tipo_RatRes() As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.Tipo_RatRes, "Tipo_RatRes"))
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger(MyBase.GetField(Me.fields.Tipo_RatRes, "Tipo_RatRes"), Value)
			End Set
		End Property

		''' <summary>
		''' Complementar_Res is last in every list here: the last CreateParameters append, the last
		''' INSERT column and the last ColumnNames constant.
		''' </summary>
		Public Overridable Property Complementar_Res() As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.Complementar_Res, "Complementar_Res"))
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger(MyBase.GetField(Me.fields.Complementar_Res, "Complementar_Res"), Value)
			End Set
		End Property

		''' <summary>
		''' Text form of the column. A NULL column reads as String.Empty, and assigning String.Empty
		''' stores NULL. In VB, Nothing = "" is True, so assigning Nothing also stores NULL. Any
		''' other text is converted by SetIntegerAsString and written through the typed property.
		''' </summary>
		Public Overridable Property s_Liquido() As String
			Get
				' IsColumnNull is checked by name before the Field is touched, so a NULL never
				' reaches GetIntegerAsString.
				If Me.IsColumnNull("Liquido") Then
					Return String.Empty
				Else
					' The text comes from GetIntegerAsString, so that helper, not this property,
					' decides how the number is written.
					Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Liquido, "Liquido"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("Liquido")
				Else
				  ' For example, s_Liquido = "42" passes "42" to SetIntegerAsString and stores the
				  ' Integer it returns through the typed setter. Nothing here catches an error, so
				  ' text that is not a number is handled by that helper alone.
				  Me.Liquido = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' Same null-to-empty mapping as s_Liquido, here for the SmallInt EmpresaLot. A Short
		''' cannot hold NULL, so this string form is the only one of the two accessors that can show
		''' or store it.
		''' </summary>
		Public Overridable Property s_EmpresaLot() As String
			Get
				If Me.IsColumnNull("EmpresaLot") Then
					Return String.Empty
				Else
					' GetShortAsString is reached only for a non-NULL column, so its formatting
					' never has to represent NULL.
					Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.EmpresaLot, "EmpresaLot"))
				End If
			End Get
			Set(ByVal Value As String)
				' Example: s_EmpresaLot = "" calls SetColumnNull("EmpresaLot"), and the typed
				' setter does not run.
				If String.Empty = value Then
					Me.SetColumnNull("EmpresaLot")
				Else
				  ' Other text goes through SetShortAsString and then the typed EmpresaLot setter,
				  ' the same write path as a direct assignment.
				  Me.EmpresaLot = MyBase.SetShortAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' Text accessor for the nullable EmpresaContab. Reading "" here matches the case that
		''' AddNew(info) writes with SetColumnNull.
		''' </summary>
		Public Overridable Property s_EmpresaContab() As String
			Get
				If Me.IsColumnNull("EmpresaContab") Then
					Return String.Empty
				Else
					' Only a column that holds a value reaches the Field read, so GetShortAsString
					' always formats a real stored value.
					Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.EmpresaContab, "EmpresaContab"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("EmpresaContab")
				Else
				  ' The assignment goes through the Overridable EmpresaContab property, so a
				  ' subclass override of that property also sees writes made through the text
				  ' form.
				  Me.EmpresaContab = MyBase.SetShortAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' s_EmpresaPagamento follows the s_EmpresaLot pattern for another SmallInt column.
		''' </summary>
		Public Overridable Property s_EmpresaPagamento() As String
			Get
				' The NULL test is by column name. It must name the same column the Field path
				' reads, or the two branches would look at different columns.
				If Me.IsColumnNull("EmpresaPagamento") Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.EmpresaPagamento, "EmpresaPagamento"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("EmpresaPagamento")
				Else
				  Me.EmpresaPagamento = MyBase.SetShortAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' The literal "EmpresaProc" appears in IsColumnNull, GetField and SetColumnNull, and every
		''' copy must match the view column.
		''' </summary>
		Public Overridable Property s_EmpresaProc() As String
			Get
				If Me.IsColumnNull("EmpresaProc") Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.EmpresaProc, "EmpresaProc"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("EmpresaProc")
				Else
				  ' Writes go through the typed property, so the text is converted to Short once
				  ' by SetShortAsString and then stored by SetShort.
				  Me.EmpresaProc = MyBase.SetShortAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' For string columns this means an empty string can never be stored: setting s_ObraLot to
		''' "" writes NULL.
		''' </summary>
		Public Overridable Property s_ObraLot() As String
			Get
				' A NULL ObraLot reads as an empty string here, but ValidaDadosNotNull checks info
				' objects only for Nothing, so the two paths treat emptiness differently.
				If Me.IsColumnNull("ObraLot") Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ObraLot, "ObraLot"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("ObraLot")
				Else
				  ' Non-empty text goes through SetStringAsString and then the typed ObraLot
				  ' setter. Nothing here trims it or checks it against the 5-character parameter
				  ' size.
				  Me.ObraLot = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' Text accessor for the optional VarChar(5) ObraContab. Empty input clears the column.
		''' </summary>
		Public Overridable Property s_ObraContab() As String
			Get
				If Me.IsColumnNull("ObraContab") Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ObraContab, "ObraContab"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("ObraContab")
				Else
				  ' Non-empty text passes through SetStringAsString before the typed setter, so
				  ' any change that helper makes also reaches ObraContab.
				  Me.ObraContab = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' s_ObraPagamento keeps the same rule: "" in means NULL stored, and NULL read means ""
		''' out.
		''' </summary>
		Public Overridable Property s_ObraPagamento() As String
			Get
				If Me.IsColumnNull("ObraPagamento") Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ObraPagamento, "ObraPagamento"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("ObraPagamento")
				Else
				  Me.ObraPagamento = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' s_ObraProc completes the four Obra text accessors, each built on the same
		''' null-or-convert branch.
		''' </summary>
		Public Overridable Property s_ObraProc() As String
			Get
				If Me.IsColumnNull("ObraProc") Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ObraProc, "ObraProc"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("ObraProc")
				Else
				  Me.ObraProc = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' Parsing the text into a date is left to SetDateTimeAsString; only the empty case is
		''' handled here.
		''' </summary>
		Public Overridable Property s_DataFolha() As String
			Get
				' A NULL DataFolha reads as an empty string, so a caller can tell a missing date
				' apart from any formatted one.
				If Me.IsColumnNull("DataFolha") Then
					Return String.Empty
				Else
					' Reading this text and writing it back through s_DataFolha depends on
					' SetDateTimeAsString accepting the format GetDateTimeAsString produces.
					Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataFolha, "DataFolha"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					' Clearing the date is the only way this accessor can store NULL in DataFolha,
					' because the typed setter always writes a date.
					Me.SetColumnNull("DataFolha")
				Else
				  Me.DataFolha = MyBase.SetDateTimeAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' Text accessor for the required TipoFolha column.
		''' </summary>
		Public Overridable Property s_TipoFolha() As String
			Get
				If Me.IsColumnNull("TipoFolha") Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.TipoFolha, "TipoFolha"))
				End If
			End Get
			Set(ByVal Value As String)
				' ValidaDadosNotNull runs only for info objects, so this setter can write NULL to
				' TipoFolha without any check.
				If String.Empty = value Then
					Me.SetColumnNull("TipoFolha")
				Else
				  Me.TipoFolha = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' Conversion of the text to Double is left to SetDoubleAsString; only the empty case is
		''' handled here.
		''' </summary>
		Public Overridable Property s_Valor() As String
			Get
				' Every NULL Valor reads back as an empty string here.
				If Me.IsColumnNull("Valor") Then
					Return String.Empty
				Else
					Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Valor, "Valor"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("Valor")
				Else
				  ' Non-empty text is converted by SetDoubleAsString and stored through the typed
				  ' Valor setter, so it ends up as a Double with the usual floating-point
				  ' rounding.
				  Me.Valor = MyBase.SetDoubleAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' s_Valor_Pag applies the s_Valor rules to the second Double column.
		''' </summary>
		Public Overridable Property s_Valor_Pag() As String
			Get
				If Me.IsColumnNull("Valor_Pag") Then
					Return String.Empty
				Else
					Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Valor_Pag, "Valor_Pag"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("Valor_Pag")
				Else
				  ' Writes go through the Valor_Pag property, so the same GetField lookup used for
				  ' reading is used again here.
				  Me.Valor_Pag = MyBase.SetDoubleAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' Text accessor for CAP. An empty string never reaches the column as text; it becomes
		''' NULL.
		''' </summary>
		Public Overridable Property s_CAP() As String
			Get
				If Me.IsColumnNull("CAP") Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CAP, "CAP"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("CAP")
				Else
				  ' The converted text goes through the typed CAP property, which writes it with
				  ' SetString.
				  Me.CAP = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' Any non-empty text goes to the typed setter. The one-character size of the Tipo_PD
		''' parameter is not checked here.
		''' </summary>
		Public Overridable Property s_Tipo_PD() As String
			Get
				If Me.IsColumnNull("Tipo_PD") Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Tipo_PD, "Tipo_PD"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("Tipo_PD")
				Else
				  Me.Tipo_PD = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' Text-to-Boolean conversion is left to SetBooleanAsString.
		''' </summary>
		Public Overridable Property s_Retencao_PD() As String
			Get
				' A NULL Retencao_PD reads as "", which the typed Boolean property cannot show,
				' since it only holds True or False.
				If Me.IsColumnNull("Retencao_PD") Then
					Return String.Empty
				Else
					Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.Retencao_PD, "Retencao_PD"))
				End If
			End Get
			Set(ByVal Value As String)
				' Assigning "" makes Retencao_PD NULL, a state the typed Boolean setter can never
				' produce.
				If String.Empty = value Then
					Me.SetColumnNull("Retencao_PD")
				Else
				  ' Text other than "" goes to SetBooleanAsString, and its Boolean result is
				  ' written through the typed Retencao_PD setter.
				  Me.Retencao_PD = MyBase.SetBooleanAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' Text accessor for the SmallInt CodProvDesc, with the same null-or-convert branches as
		''' s_EmpresaLot.
		''' </summary>
		Public Overridable Property s_CodProvDesc() As String
			Get
				If Me.IsColumnNull("CodProvDesc") Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.CodProvDesc, "CodProvDesc"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("CodProvDesc")
				Else
				  ' Unlike AddNew(info), which always copies CodProvDesc, this setter can leave
				  ' the column NULL when given "".
				  Me.CodProvDesc = MyBase.SetShortAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' Text accessor for the optional Int NumProc.
		''' </summary>
		Public Overridable Property s_NumProc() As String
			Get
				If Me.IsColumnNull("NumProc") Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumProc, "NumProc"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("NumProc")
				Else
				  ' Example: s_NumProc = "" stores NULL, the same result AddNew(info) produces
				  ' when the info object marks NumProc null.
				  Me.NumProc = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' s_NumProcPDC uses the s_NumProc pattern for the second optional process Int column.
		''' </summary>
		Public Overridable Property s_NumProcPDC() As String
			Get
				If Me.IsColumnNull("NumProcPDC") Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumProcPDC, "NumProcPDC"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("NumProcPDC")
				Else
				  Me.NumProcPDC = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' This accessor can clear Cod_pes to NULL, although AddNew(info) never does, since it
		''' copies Cod_pes unconditionally.
		''' </summary>
		Public Overridable Property s_Cod_pes() As String
			Get
				If Me.IsColumnNull("Cod_pes") Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Cod_pes, "Cod_pes"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("Cod_pes")
				Else
				  Me.Cod_pes = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' Text accessor for Nome_pes. The "" case clears the column instead of storing an empty
		''' name.
		''' </summary>
		Public Overridable Property s_Nome_pes() As String
			Get
				If Me.IsColumnNull("Nome_pes") Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Nome_pes, "Nome_pes"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("Nome_pes")
				Else
				  ' Non-empty text is written through the typed Nome_pes property. The
				  ' 150-character parameter size is not checked at this point.
				  Me.Nome_pes = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' s_Reintegrado lets the text form store NULL in a column that AddNew(info) always fills.
		''' </summary>
		Public Overridable Property s_Reintegrado() As String
			Get
				If Me.IsColumnNull("Reintegrado") Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Reintegrado, "Reintegrado"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("Reintegrado")
				Else
				  Me.Reintegrado = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' Same null-or-convert accessor for GeraProcessoEhEstavaVazio. The Integer conversion is
		''' left to SetIntegerAsString.
		''' </summary>
		Public Overridable Property s_GeraProcessoEhEstavaVazio() As String
			Get
				If Me.IsColumnNull("GeraProcessoEhEstavaVazio") Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.GeraProcessoEhEstavaVazio, "GeraProcessoEhEstavaVazio"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("GeraProcessoEhEstavaVazio")
				Else
				  Me.GeraProcessoEhEstavaVazio = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' Text accessor for the required Tipo column. Assigning "" stores NULL, and
		''' ValidaDadosNotNull does not run on this path.
		''' </summary>
		Public Overridable Property s_Tipo() As String
			Get
				If Me.IsColumnNull("Tipo") Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Tipo, "Tipo"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("Tipo")
				Else
				  Me.Tipo = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' s_Ord follows the Integer pattern of s_Liquido for the Ord column.
		''' </summary>
		Public Overridable Property s_Ord() As String
			Get
				If Me.IsColumnNull("Ord") Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Ord, "Ord"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("Ord")
				Else
				  Me.Ord = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' Text accessor for the optional VarChar(50) DescCap.
		''' </summary>
		Public Overridable Property s_DescCap() As String
			Get
				If Me.IsColumnNull("DescCap") Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.DescCap, "DescCap"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("DescCap")
				Else
				  Me.DescCap = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' s_DataPgto uses the s_DataFolha rules. The date format comes from the AsString helpers.
		''' </summary>
		Public Overridable Property s_DataPgto() As String
			Get
				If Me.IsColumnNull("DataPgto") Then
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataPgto, "DataPgto"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("DataPgto")
				Else
				  Me.DataPgto = MyBase.SetDateTimeAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' s_NumCapRH is the Integer text accessor for NumCapRH. Here "" clears the column.
		''' </summary>
		Public Overridable Property s_NumCapRH() As String
			Get
				If Me.IsColumnNull("NumCapRH") Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCapRH, "NumCapRH"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("NumCapRH")
				Else
				  Me.NumCapRH = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' s_NumResFer is the text accessor for the last SmallInt column and behaves like
		''' s_EmpresaLot.
		''' </summary>
		Public Overridable Property s_NumResFer() As String
			Get
				If Me.IsColumnNull("NumResFer") Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.NumResFer, "NumResFer"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("NumResFer")
				Else
				  Me.NumResFer = MyBase.SetShortAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' Text accessor for the required date DataAnoAqFerias.
		''' </summary>
		Public Overridable Property s_DataAnoAqFerias() As String
			Get
				If Me.IsColumnNull("DataAnoAqFerias") Then
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAnoAqFerias, "DataAnoAqFerias"))
				End If
			End Get
			Set(ByVal Value As String)
				' Writing "" here stores NULL in DataAnoAqFerias. A later GetInfoData copies that
				' column without a null test, so the info object then gets whatever GetDateTime
				' returns.
				If String.Empty = value Then
					Me.SetColumnNull("DataAnoAqFerias")
				Else
				  Me.DataAnoAqFerias = MyBase.SetDateTimeAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' s_DataRetorno follows the s_DataFolha pattern for an optional date.
		''' </summary>
		Public Overridable Property s_DataRetorno() As String
			Get
				If Me.IsColumnNull("DataRetorno") Then
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataRetorno, "DataRetorno"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("DataRetorno")
				Else
				  Me.DataRetorno = MyBase.SetDateTimeAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' s_NumReintegracao is the Integer text accessor for NumReintegracao.
		''' </summary>
		Public Overridable Property s_NumReintegracao() As String
			Get
				If Me.IsColumnNull("NumReintegracao") Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumReintegracao, "NumReintegracao"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("NumReintegracao")
				Else
				  Me.NumReintegracao = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' s_DataRescisao follows the same date pattern. NULL reads as "".
		''' </summary>
		Public Overridable Property s_DataRescisao() As String
			Get
				If Me.IsColumnNull("DataRescisao") Then
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataRescisao, "DataRescisao"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("DataRescisao")
				Else
				  Me.DataRescisao = MyBase.SetDateTimeAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' Text accessor for the second Bit column. Like s_Retencao_PD, it can show and store NULL,
		''' which the Boolean property cannot.
		''' </summary>
		Public Overridable Property s_ContabilizaPagadora_CapEmp() As String
			Get
				If Me.IsColumnNull("ContabilizaPagadora_CapEmp") Then
					Return String.Empty
				Else
					Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.ContabilizaPagadora_CapEmp, "ContabilizaPagadora_CapEmp"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("ContabilizaPagadora_CapEmp")
				Else
				  Me.ContabilizaPagadora_CapEmp = MyBase.SetBooleanAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' s_Tipo_RatRes is the Integer text accessor for Tipo_RatRes.
		''' </summary>
		Public Overridable Property s_Tipo_RatRes() As String
			Get
				If Me.IsColumnNull("Tipo_RatRes") Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Tipo_RatRes, "Tipo_RatRes"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("Tipo_RatRes")
				Else
				  Me.Tipo_RatRes = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' s_Complementar_Res is the last text accessor. Together with the typed property, it is
		''' the pattern to copy for a new column.
		''' </summary>
		Public Overridable Property s_Complementar_Res() As String
			Get
				If Me.IsColumnNull("Complementar_Res") Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Complementar_Res, "Complementar_Res"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("Complementar_Res")
				Else
				  Me.Complementar_Res = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' Created on first read with this entity as its target. WhereClauseReset clears both its
		''' cache and the Query's where list.
		''' </summary>
		Public ReadOnly Property Where() As WhereClause
			Get
				' Passing Me lets the clause reach this entity's Query and QuerySource. The clause
				' never changes its entity afterwards.
				If _whereClause Is Nothing Then
					_whereClause = New WhereClause(Me)
				End If
	
				Return _whereClause
			End Get
		End Property

		''' <summary>
		''' Created on first read with this entity as its target. AggregateClauseReset clears both
		''' its cache and the Query's aggregate list.
		''' </summary>
		Public ReadOnly Property Aggregate() As AggregateClause
			Get
				' The aggregate clause is bound to this entity the same way, so its aggregates
				' always land on this entity's Query.
				If _aggregateClause Is Nothing Then
					_aggregateClause = New AggregateClause(Me)
				End If

				Return _aggregateClause
			End Get
		End Property


		''' <summary>
		''' Builds an INSERT that names every column CreateParameters supplies, so it lists all 36
		''' columns on every insert.
		''' </summary>
		Protected Overrides Function GetInsertCommand() As Command

			' A new ADO command is built on every call, so nothing carries over between inserts.
			Dim cmd As Command = New CommandClass()

			' Collects "[column]," fragments. The trailing comma is cut off when the statement is
			' assembled.
			Dim columnlist As System.Text.StringBuilder = New System.Text.StringBuilder
			' Grows by "?," once per parameter, so it ends with exactly as many markers as
			' columnlist has columns.
			Dim valueplaceholders As System.Text.StringBuilder = New System.Text.StringBuilder
			' adCmdText means the CommandText built below is run as SQL text.
			cmd.CommandType = CommandTypeEnum.adCmdText
			' The parameters must be in place before the loop, because the column list is built
			' from them.
			Me.CreateParameters(cmd)

			' The loop reads each parameter's name. Replace strips every "@" in the name, not only
			' the leading one, so a name must contain no other "@".
			Dim p As Parameter
			' With the 36 parameters from CreateParameters this loop yields 36 bracketed columns
			' and 36 markers. ToString(0, Length - 1) then drops the trailing comma from each
			' list. An empty collection would make Length - 1 negative, but CreateParameters
			' always appends 36.
			For Each p In cmd.Parameters
				' Each column name is the parameter name with "@" removed, so "@Liquido" becomes
				' "[Liquido],". Every name in Parameters must therefore be "@" followed by the
				' exact view column name. Otherwise the INSERT names a column the view does not
				' have.
				columnlist.Append( "[" + p.name.Replace("@", "") + "]," ) 
				' The placeholders are positional "?" markers, so values bind in the order
				' CreateParameters appended them. The column list comes from the same loop, which
				' keeps the two lists aligned one to one.
				valueplaceholders.Append("?,") 
			Next

			' Chop the last comma
			cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
				Me.QuerySource, _
				columnlist.ToString(0, columnlist.Length - 1), _
				valueplaceholders.ToString(0, valueplaceholders.Length - 1))


			' The result reads "INSERT INTO [VwContab_FeriasRubrica]
			' ([Liquido],[EmpresaLot],...,[Complementar_Res]) VALUES (?,?,...,?)" with 36 of each,
			' followed by two spaces. This method assigns no parameter values.
			Return cmd


		End Function

		''' <summary>
		''' Unlike GetInsertCommand, the UPDATE text is not put together here. GetSQLUpdate turns
		''' the parameter collection into the statement.
		''' </summary>
		Protected Overrides Function GetUpdateCommand() As Command

			' A fresh command on each call, so parameters from an earlier update are never reused.
			Dim cmd As Command = New CommandClass()

			' adCmdText makes the generated UPDATE run as plain SQL, the same as the insert and
			' delete commands.
			cmd.CommandType = CommandTypeEnum.adCmdText

			' GetSQLUpdate builds the statement from cmd.Parameters, so the parameters have to be
			' appended before it is called.
			Me.CreateParameters(cmd)

			cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

			' Returned with all 36 parameters appended. No values are set here.
			Return cmd
		End Function

		''' <summary>
		''' The DELETE has no column list, so CreateParameters is not called. The key condition
		''' comes from GetWherePrimaryKey.
		''' </summary>
		Protected Overrides Function GetDeleteCommand() As Command
		
			Dim columnlist As System.Text.StringBuilder = New System.Text.StringBuilder

			' A new command is built on each call, as for insert and update.
			Dim cmd As Command = New CommandClass()

			cmd.CommandType = CommandTypeEnum.adCmdText
			' The DELETE is appended to whatever CriaDeclaracaoParametros writes. That call must
			' set CommandText first, and the next line must use += rather than =.
			cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

			' The WHERE text comes from the base class's primary-key helper and is joined to the
			' view named by QuerySource.
			cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

			' The final text is the CriaDeclaracaoParametros prefix followed directly by "DELETE
			' FROM [VwContab_FeriasRubrica] WHERE " and the key condition.
			Return cmd

		End Function

		''' <summary>
		''' Appends one parameter per view column, 36 in all. The INSERT column list and its
		''' placeholders follow this order, and GetSQLUpdate reads the same collection. Adding,
		''' removing or reordering an entry here therefore changes the SQL of both commands.
		''' </summary>
		Private Sub CreateParameters(ByVal cmd As Command)
			
				' Position 1: @Liquido becomes the first INSERT column and the first ? marker, so
				' its value binds first.
				cmd.Parameters.Append(Parameters.Liquido)
    			                
				' Position 2, SmallInt. [EmpresaLot] follows [Liquido] in the INSERT column list.
				cmd.Parameters.Append(Parameters.EmpresaLot)
    			                
				cmd.Parameters.Append(Parameters.EmpresaContab)
    			                
				cmd.Parameters.Append(Parameters.EmpresaPagamento)
    			                
				cmd.Parameters.Append(Parameters.EmpresaProc)
    			                
				' Position 6. ObraLot starts the run of four VarChar(5) Obra columns at positions
				' 6 to 9.
				cmd.Parameters.Append(Parameters.ObraLot)
    			                
				cmd.Parameters.Append(Parameters.ObraContab)
    			                
				cmd.Parameters.Append(Parameters.ObraPagamento)
    			                
				cmd.Parameters.Append(Parameters.ObraProc)
    			                
				' Position 10, the first of the five DateTime parameters in the list.
				cmd.Parameters.Append(Parameters.DataFolha)
    			                
				cmd.Parameters.Append(Parameters.TipoFolha)
    			                
				' Positions 12 and 13 hold the two adDouble parameters, Valor and Valor_Pag.
				cmd.Parameters.Append(Parameters.Valor)
    			                
				cmd.Parameters.Append(Parameters.Valor_Pag)
    			                
				cmd.Parameters.Append(Parameters.CAP)
    			                
				cmd.Parameters.Append(Parameters.Tipo_PD)
    			                
				' Position 16, the first Bit parameter. The other Bit, ContabilizaPagadora_CapEmp,
				' is at position 34.
				cmd.Parameters.Append(Parameters.Retencao_PD)
    			                
				cmd.Parameters.Append(Parameters.CodProvDesc)
    			                
				cmd.Parameters.Append(Parameters.NumProc)
    			                
				cmd.Parameters.Append(Parameters.NumProcPDC)
    			                
				cmd.Parameters.Append(Parameters.Cod_pes)
    			                
				' Position 21: Nome_pes, the widest VarChar at 150.
				cmd.Parameters.Append(Parameters.Nome_pes)
    			                
				cmd.Parameters.Append(Parameters.Reintegrado)
    			                
				cmd.Parameters.Append(Parameters.GeraProcessoEhEstavaVazio)
    			                
				' Position 24. Tipo, one of the required columns, sits between the Int columns
				' GeraProcessoEhEstavaVazio and Ord.
				cmd.Parameters.Append(Parameters.Tipo)
    			                
				cmd.Parameters.Append(Parameters.Ord)
    			                
				cmd.Parameters.Append(Parameters.DescCap)
    			                
				cmd.Parameters.Append(Parameters.DataPgto)
    			                
				cmd.Parameters.Append(Parameters.NumCapRH)
    			                
				cmd.Parameters.Append(Parameters.NumResFer)
    			                
				' Position 30. DataAnoAqFerias, the required date, comes after NumResFer and
				' before DataRetorno.
				cmd.Parameters.Append(Parameters.DataAnoAqFerias)
    			                
				cmd.Parameters.Append(Parameters.DataRetorno)
    			                
				cmd.Parameters.Append(Parameters.NumReintegracao)
    			                
				cmd.Parameters.Append(Parameters.DataRescisao)
    			                
				cmd.Parameters.Append(Parameters.ContabilizaPagadora_CapEmp)
    			                
				cmd.Parameters.Append(Parameters.Tipo_RatRes)
    			                
				' Position 36, the last append, so the INSERT column list ends with
				' [Complementar_Res].
				cmd.Parameters.Append(Parameters.Complementar_Res)
    			                
		End Sub

		''' <summary>
		''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. An Index
		''' of 0 or less lands on the first row. An Index of RowCount or more steps RowCount - 1
		''' times and ends on the last row. Example: with 5 rows, Item(2) makes two MoveNext calls
		''' and stops on the third row, while Item(9) makes four calls and leaves the last row
		''' current.
		''' </summary>
		Public Sub Item(ByVal Index As Integer)
			' Loop counter shared by the two stepping branches.
			Dim i As Integer
			' This check comes first so that an Index past the end never steps more than
			' RowCount - 1 times.
			If Index >= MyBase.RowCount Then
				' Rewinding first means the number of MoveNext calls alone decides the final row,
				' whatever row was current before.
				MyBase.Rewind()
				' With RowCount 0 this range is 0 To -2 and no move happens. With RowCount 1 it is
				' 0 To -1, also no move, and the single row stays current.
				For i = 0 To MyBase.RowCount - 2
					MyBase.MoveNext()
				Next
			ElseIf Index <= 0 Then
				' Negative indexes are treated like 0.
				MyBase.Rewind()
			Else
				MyBase.Rewind()
				' An upper bound of Index - 1 gives exactly Index moves from the first row.
				For i = 0 To Index - 1
					' Example: Index 1 runs this loop once and lands on the second row.
					MyBase.MoveNext()
				Next
			End If
		End Sub

		''' <summary>
		''' Single validation entry point, called by AddNew, Insert and Alter before they touch the
		''' recordset or the database. Only not-null rules are checked. The bare Throw passes the
		''' exception on with its original stack trace.
		''' </summary>
		Private Sub ValidaDados(ByVal objVwContab_FeriasRubricaInfo As VwContab_FeriasRubricaInfo)
			' The Try only rethrows, so any exception from ValidaDadosNotNull, including
			' ExceptionValoresInvalidos, reaches the caller of AddNew, Insert or Alter as it was
			' raised.
			Try
				ValidaDadosNotNull(objVwContab_FeriasRubricaInfo)
			Catch ex As Exception
				Throw
			End Try
		End Sub

		''' <summary>
		''' Collects every missing required field before throwing, so one exception names all of
		''' them. For the string fields only Nothing is tested, so an empty ObraLot, TipoFolha or
		''' Tipo passes.
		''' </summary>
		Private Sub ValidaDadosNotNull(ByVal objVwContab_FeriasRubricaInfo As VwContab_FeriasRubricaInfo)
			' Names are appended with a trailing comma. With ObraLot and Tipo both missing, the
			' list becomes "ObraLot,Tipo,".
			Dim camposInvalidos As String = ""
			' The Catch only rethrows. The order of the checks below sets the order of names in
			' the list; it does not decide whether a name is reported.
			Try
				' A Nothing info object makes this first property read throw
				' NullReferenceException, so that case surfaces before any name is collected.
				If objVwContab_FeriasRubricaInfo.ObraLot Is Nothing Then
					camposInvalidos &= "ObraLot,"
				End If
				' Checked independently of ObraLot, so both names can be reported in the same
				' exception.
				If objVwContab_FeriasRubricaInfo.TipoFolha Is Nothing Then
					camposInvalidos &= "TipoFolha,"
				End If
				If objVwContab_FeriasRubricaInfo.Tipo Is Nothing Then
					camposInvalidos &= "Tipo,"
				End If
				' A Date cannot be Nothing, so DataAnoAqFerias is tested against the converted
				' midnight value instead. A VB Date that was never assigned compares equal to that
				' value.
				If objVwContab_FeriasRubricaInfo.DataAnoAqFerias = CDate("#12:00:00 AM#") Then
					' Example: an info object with only DataAnoAqFerias unset produces the list
					' "DataAnoAqFerias,", trailing comma included.
					camposInvalidos &= "DataAnoAqFerias,"
				End If
				' The exception is thrown only when at least one name was collected; a fully valid
				' object returns silently.
				If camposInvalidos <> "" Then
					' The collected list is passed as the second argument, trailing comma
					' included. The first argument is an empty string.
					Throw New ExceptionValoresInvalidos("", camposInvalidos)
				End If
			Catch ex As Exception
				Throw
			End Try
		End Sub

		''' <summary>
		''' Fills a row of the loaded recordset from the info object. If rows are loaded and one
		''' matches the info's primary key, that row is overwritten in place; otherwise a new row is
		''' added. Validation runs first, so a rejected object leaves the cursor and the rows as
		''' they were.
		''' </summary>
		Public Overloads Sub AddNew(ByVal objVwContab_FeriasRubricaInfo As VwContab_FeriasRubricaInfo)
			' The Catch only rethrows. A failure in validation, the search or any setter
			' propagates, and setters that have already run are not undone here.
			Try
				' Validation runs before any row is added or found, so a rejected object leaves
				' RowCount unchanged.
				ValidaDados(objVwContab_FeriasRubricaInfo)
				' FindByPrimaryKey is skipped on an empty set, so with no rows loaded this call
				' always adds a row.
				If MyBase.RowCount <> 0 Then
					' The search moves the cursor, and unlike Delete(info) no position is saved
					' here, so the caller's current row changes.
					MyBase.FindByPrimaryKey(objVwContab_FeriasRubricaInfo)
					' EOF after the search means no loaded row has this key, so a new row is
					' added. Otherwise the found row is the one the setters below write to.
					If Me.DefaultView.EOF Then
						' Example: with 3 rows loaded and no key match, EOF is true and a fourth
						' row is added for the setters below.
						MyBase.AddNew()
					End If
				Else
					MyBase.AddNew()
				End If
				' Liquido, EmpresaLot, Retencao_PD, CodProvDesc, Cod_pes, Reintegrado,
				' GeraProcessoEhEstavaVazio, Ord, NumCapRH, NumResFer and
				' ContabilizaPagadora_CapEmp are copied as they stand. The other columns are first
				' checked with IsColumnNull on the info object and stored as NULL rather than as a
				' default value.
				Liquido = objVwContab_FeriasRubricaInfo.Liquido
				' EmpresaLot, like Liquido above, is copied with no IsColumnNull test on the info
				' object.
				EmpresaLot = objVwContab_FeriasRubricaInfo.EmpresaLot
				' A null on the info side becomes SetColumnNull here, so a missing EmpresaContab
				' is stored as NULL and not as 0.
				If objVwContab_FeriasRubricaInfo.IsColumnNull(objVwContab_FeriasRubricaInfo.ColumnNames().EmpresaContab) Then
					MyBase.SetColumnNull(objVwContab_FeriasRubricaInfo.ColumnNames().EmpresaContab)
				Else
					EmpresaContab = objVwContab_FeriasRubricaInfo.EmpresaContab
				End If
				If objVwContab_FeriasRubricaInfo.IsColumnNull(objVwContab_FeriasRubricaInfo.ColumnNames().EmpresaPagamento) Then
					MyBase.SetColumnNull(objVwContab_FeriasRubricaInfo.ColumnNames().EmpresaPagamento)
				Else
					EmpresaPagamento = objVwContab_FeriasRubricaInfo.EmpresaPagamento
				End If
				If objVwContab_FeriasRubricaInfo.IsColumnNull(objVwContab_FeriasRubricaInfo.ColumnNames().EmpresaProc) Then
					MyBase.SetColumnNull(objVwContab_FeriasRubricaInfo.ColumnNames().EmpresaProc)
				Else
					EmpresaProc = objVwContab_FeriasRubricaInfo.EmpresaProc
				End If
				' Copied without a null check because ValidaDados has already rejected a Nothing
				' ObraLot.
				ObraLot = objVwContab_FeriasRubricaInfo.ObraLot
				' ObraContab is optional, so unlike ObraLot it goes through the null test.
				If objVwContab_FeriasRubricaInfo.IsColumnNull(objVwContab_FeriasRubricaInfo.ColumnNames().ObraContab) Then
					MyBase.SetColumnNull(objVwContab_FeriasRubricaInfo.ColumnNames().ObraContab)
				Else
					ObraContab = objVwContab_FeriasRubricaInfo.ObraContab
				End If
				If objVwContab_FeriasRubricaInfo.IsColumnNull(objVwContab_FeriasRubricaInfo.ColumnNames().ObraPagamento) Then
					MyBase.SetColumnNull(objVwContab_FeriasRubricaInfo.ColumnNames().ObraPagamento)
				Else
					ObraPagamento = objVwContab_FeriasRubricaInfo.ObraPagamento
				End If
				If objVwContab_FeriasRubricaInfo.IsColumnNull(objVwContab_FeriasRubricaInfo.ColumnNames().ObraProc) Then
					MyBase.SetColumnNull(objVwContab_FeriasRubricaInfo.ColumnNames().ObraProc)
				Else
					ObraProc = objVwContab_FeriasRubricaInfo.ObraProc
				End If
				' A null DataFolha on the info object becomes NULL here, not a default date.
				If objVwContab_FeriasRubricaInfo.IsColumnNull(objVwContab_FeriasRubricaInfo.ColumnNames().DataFolha) Then
					MyBase.SetColumnNull(objVwContab_FeriasRubricaInfo.ColumnNames().DataFolha)
				Else
					DataFolha = objVwContab_FeriasRubricaInfo.DataFolha
				End If
				' Likewise copied directly, since a Nothing TipoFolha fails validation.
				TipoFolha = objVwContab_FeriasRubricaInfo.TipoFolha
				' Valor and Valor_Pag are copied only when present, so a missing value stays NULL
				' instead of becoming a number.
				If objVwContab_FeriasRubricaInfo.IsColumnNull(objVwContab_FeriasRubricaInfo.ColumnNames().Valor) Then
					MyBase.SetColumnNull(objVwContab_FeriasRubricaInfo.ColumnNames().Valor)
				Else
					Valor = objVwContab_FeriasRubricaInfo.Valor
				End If
				If objVwContab_FeriasRubricaInfo.IsColumnNull(objVwContab_FeriasRubricaInfo.ColumnNames().Valor_Pag) Then
					MyBase.SetColumnNull(objVwContab_FeriasRubricaInfo.ColumnNames().Valor_Pag)
				Else
					Valor_Pag = objVwContab_FeriasRubricaInfo.Valor_Pag
				End If
				If objVwContab_FeriasRubricaInfo.IsColumnNull(objVwContab_FeriasRubricaInfo.ColumnNames().CAP) Then
					MyBase.SetColumnNull(objVwContab_FeriasRubricaInfo.ColumnNames().CAP)
				Else
					Me.CAP = objVwContab_FeriasRubricaInfo.CAP
				End If
				If objVwContab_FeriasRubricaInfo.IsColumnNull(objVwContab_FeriasRubricaInfo.ColumnNames().Tipo_PD) Then
					MyBase.SetColumnNull(objVwContab_FeriasRubricaInfo.ColumnNames().Tipo_PD)
				Else
					Tipo_PD = objVwContab_FeriasRubricaInfo.Tipo_PD
				End If
				' Retencao_PD and CodProvDesc are copied without a test, so the info object's
				' current values are written whatever they are.
				Retencao_PD = objVwContab_FeriasRubricaInfo.Retencao_PD
				CodProvDesc = objVwContab_FeriasRubricaInfo.CodProvDesc
				If objVwContab_FeriasRubricaInfo.IsColumnNull(objVwContab_FeriasRubricaInfo.ColumnNames().NumProc) Then
					MyBase.SetColumnNull(objVwContab_FeriasRubricaInfo.ColumnNames().NumProc)
				Else
					NumProc = objVwContab_FeriasRubricaInfo.NumProc
				End If
				If objVwContab_FeriasRubricaInfo.IsColumnNull(objVwContab_FeriasRubricaInfo.ColumnNames().NumProcPDC) Then
					MyBase.SetColumnNull(objVwContab_FeriasRubricaInfo.ColumnNames().NumProcPDC)
				Else
					NumProcPDC = objVwContab_FeriasRubricaInfo.NumProcPDC
				End If
				' Cod_pes has no null branch, so an info object that never set it still writes its
				' current value.
				Cod_pes = objVwContab_FeriasRubricaInfo.Cod_pes
				If objVwContab_FeriasRubricaInfo.IsColumnNull(objVwContab_FeriasRubricaInfo.ColumnNames().Nome_pes) Then
					MyBase.SetColumnNull(objVwContab_FeriasRubricaInfo.ColumnNames().Nome_pes)
				Else
					Nome_pes = objVwContab_FeriasRubricaInfo.Nome_pes
				End If
				' Reintegrado and GeraProcessoEhEstavaVazio are also copied without a null test.
				Reintegrado = objVwContab_FeriasRubricaInfo.Reintegrado
				GeraProcessoEhEstavaVazio = objVwContab_FeriasRubricaInfo.GeraProcessoEhEstavaVazio
				' Tipo passed the not-Nothing check in ValidaDados, so no null branch is needed.
				Tipo = objVwContab_FeriasRubricaInfo.Tipo
				Ord = objVwContab_FeriasRubricaInfo.Ord
				If objVwContab_FeriasRubricaInfo.IsColumnNull(objVwContab_FeriasRubricaInfo.ColumnNames().DescCap) Then
					MyBase.SetColumnNull(objVwContab_FeriasRubricaInfo.ColumnNames().DescCap)
				Else
					DescCap = objVwContab_FeriasRubricaInfo.DescCap
				End If
				If objVwContab_FeriasRubricaInfo.IsColumnNull(objVwContab_FeriasRubricaInfo.ColumnNames().DataPgto) Then
					MyBase.SetColumnNull(objVwContab_FeriasRubricaInfo.ColumnNames().DataPgto)
				Else
					DataPgto = objVwContab_FeriasRubricaInfo.DataPgto
				End If
				' NumCapRH and NumResFer are written through the typed setters, so they hold a
				' value and not NULL after this call.
				NumCapRH = objVwContab_FeriasRubricaInfo.NumCapRH
				NumResFer = objVwContab_FeriasRubricaInfo.NumResFer
				' DataAnoAqFerias was checked against the unset Date value during validation, so
				' it is copied directly.
				DataAnoAqFerias = objVwContab_FeriasRubricaInfo.DataAnoAqFerias
				If objVwContab_FeriasRubricaInfo.IsColumnNull(objVwContab_FeriasRubricaInfo.ColumnNames().DataRetorno) Then
					MyBase.SetColumnNull(objVwContab_FeriasRubricaInfo.ColumnNames().DataRetorno)
				Else
					DataRetorno = objVwContab_FeriasRubricaInfo.DataRetorno
				End If
				If objVwContab_FeriasRubricaInfo.IsColumnNull(objVwContab_FeriasRubricaInfo.ColumnNames().NumReintegracao) Then
					MyBase.SetColumnNull(objVwContab_FeriasRubricaInfo.ColumnNames().NumReintegracao)
				Else
					NumReintegracao = objVwContab_FeriasRubricaInfo.NumReintegracao
				End If
				If objVwContab_FeriasRubricaInfo.IsColumnNull(objVwContab_FeriasRubricaInfo.ColumnNames().DataRescisao) Then
					MyBase.SetColumnNull(objVwContab_FeriasRubricaInfo.ColumnNames().DataRescisao)
				Else
					DataRescisao = objVwContab_FeriasRubricaInfo.DataRescisao
				End If
				' ContabilizaPagadora_CapEmp is written as True or False. This path has no way to
				' store NULL for it.
				ContabilizaPagadora_CapEmp = objVwContab_FeriasRubricaInfo.ContabilizaPagadora_CapEmp
				If objVwContab_FeriasRubricaInfo.IsColumnNull(objVwContab_FeriasRubricaInfo.ColumnNames().Tipo_RatRes) Then
					MyBase.SetColumnNull(objVwContab_FeriasRubricaInfo.ColumnNames().Tipo_RatRes)
				Else
					Tipo_RatRes = objVwContab_FeriasRubricaInfo.Tipo_RatRes
				End If
				' Complementar_Res is the last column filled. After it, every column of the row
				' has been written or set to NULL.
				If objVwContab_FeriasRubricaInfo.IsColumnNull(objVwContab_FeriasRubricaInfo.ColumnNames().Complementar_Res) Then
					MyBase.SetColumnNull(objVwContab_FeriasRubricaInfo.ColumnNames().Complementar_Res)
				Else
					Complementar_Res = objVwContab_FeriasRubricaInfo.Complementar_Res
				End If
			Catch ex As Exception
				Throw
			End Try
		End Sub

		''' <summary>
		''' Validates before delegating, so an object with missing required fields never reaches the
		''' base insert.
		''' </summary>
		Public Overloads Sub Insert(ByVal objVwContab_FeriasRubricaInfo As VwContab_FeriasRubricaInfo)
			Try
				' A failed validation throws before MyBase.Insert, so the base insert is never
				' reached for that object.
				ValidaDados(objVwContab_FeriasRubricaInfo)
				' Receives the same info object that has just passed validation.
				MyBase.Insert(objVwContab_FeriasRubricaInfo)
			Catch ex As Exception
				Throw
			End Try
		End Sub

		''' <summary>
		''' Runs the same validation as Insert before the base update is called.
		''' </summary>
		Public Overloads Sub Alter(ByVal objVwContab_FeriasRubricaInfo As VwContab_FeriasRubricaInfo)
			Try
				' Rejected objects stop here, before MyBase.Alter, exactly as in Insert.
				ValidaDados(objVwContab_FeriasRubricaInfo)
				MyBase.Alter(objVwContab_FeriasRubricaInfo)
			Catch ex As Exception
				Throw
			End Try
		End Sub

		''' <summary>
		''' Delegates to Delete(info), passing a snapshot of the current row (GetInfoData).
		''' </summary>
		Public Overloads Sub Delete()
			Try
				' If no row is current, GetInfoData returns an info object with its constructor
				' defaults, and Delete(info) receives that object.
				Dim objVwContab_FeriasRubricaInfo As VwContab_FeriasRubricaInfo = GetInfoData()
				' The overload that takes an info object does the work, so both delete paths share
				' the same local clean-up.
				Delete(objVwContab_FeriasRubricaInfo)
			Catch ex As Exception
				Throw
			End Try
		End Sub

		''' <summary>
		''' Removes the record through the base class. Then, when rows are loaded, it also drops the
		''' matching row from the local view so the loaded set stays in step.
		''' </summary>
		Public Overloads Sub Delete(ByVal objVwContab_FeriasRubricaInfo As VwContab_FeriasRubricaInfo)
			Dim objVwContab_FeriasRubrica As New VwContab_FeriasRubrica()
			Try
				' The base delete runs before any local search, so it is called even when the key
				' is not among the loaded rows.
				MyBase.Delete(objVwContab_FeriasRubricaInfo)
				' With no rows loaded there is nothing to keep in step, so the search and the
				' saved position are both skipped.
				If MyBase.RowCount <> 0 Then
					' Position and filter are saved because FindByPrimaryKey moves the cursor.
					' RestaurarPosicaoFiltro puts both back afterwards, so the caller keeps its
					' place.
					MyBase.ArmazenarPosicaoEFiltro()
					' A second reference to the same info object. The search reads the key from
					' it.
					Dim objInfo As VwContab_FeriasRubricaInfo = objVwContab_FeriasRubricaInfo
					MyBase.FindByPrimaryKey(objInfo)
					' Nothing is removed locally when the key is not among the loaded rows.
					If Not Me.DefaultView.EOF Then
						' adAffectCurrent limits both the delete and AcceptChanges to the row just
						' found, leaving pending changes on other rows alone.
						Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
						Me.AcceptChanges(AffectEnum.adAffectCurrent)
					End If
					' Runs whether or not a row was found, so once the position and filter are
					' stored they are always put back.
					MyBase.RestaurarPosicaoFiltro()
				End If
			Catch ex As Exception
				Throw
			End Try
		End Sub

		''' <summary>
		''' Copies the current row into a new info object. Nullable columns that are NULL are left
		''' unset on the info object, so it keeps its own default for them.
		''' </summary>
		Public Function GetInfoData() As VwContab_FeriasRubricaInfo
			' A new object on each call, so changing the returned info never touches the loaded
			' row.
			Dim objInfo As New VwContab_FeriasRubricaInfo()
			' In ADO, EOF or BOF is true when the view has no current row. Only then is the copy
			' skipped, and the returned object keeps its constructor defaults.
			If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
				' Columns read without an IsColumnNull check are the same ones AddNew copies
				' without a check.
				objInfo.Liquido = Liquido
				objInfo.EmpresaLot = EmpresaLot
				' The test uses the base IsColumnNull by name. A NULL EmpresaContab leaves the
				' info object's value as its constructor set it.
				If Not MyBase.IsColumnNull("EmpresaContab") Then
					objInfo.EmpresaContab = EmpresaContab
				End If
				If Not MyBase.IsColumnNull("EmpresaPagamento") Then
					objInfo.EmpresaPagamento = EmpresaPagamento
				End If
				If Not MyBase.IsColumnNull("EmpresaProc") Then
					objInfo.EmpresaProc = EmpresaProc
				End If
				' ObraLot, TipoFolha and Tipo are read without null tests, matching the required
				' columns of ValidaDadosNotNull.
				objInfo.ObraLot = ObraLot
				If Not MyBase.IsColumnNull("ObraContab") Then
					objInfo.ObraContab = ObraContab
				End If
				If Not MyBase.IsColumnNull("ObraPagamento") Then
					objInfo.ObraPagamento = ObraPagamento
				End If
				If Not MyBase.IsColumnNull("ObraProc") Then
					objInfo.ObraProc = ObraProc
				End If
				If Not MyBase.IsColumnNull("DataFolha") Then
					objInfo.DataFolha = DataFolha
				End If
				objInfo.TipoFolha = TipoFolha
				If Not MyBase.IsColumnNull("Valor") Then
					objInfo.Valor = Valor
				End If
				If Not MyBase.IsColumnNull("Valor_Pag") Then
					objInfo.Valor_Pag = Valor_Pag
				End If
				If Not MyBase.IsColumnNull("CAP") Then
					objInfo.CAP = Me.CAP
				End If
				If Not MyBase.IsColumnNull("Tipo_PD") Then
					objInfo.Tipo_PD = Tipo_PD
				End If
				objInfo.Retencao_PD = Retencao_PD
				objInfo.CodProvDesc = CodProvDesc
				If Not MyBase.IsColumnNull("NumProc") Then
					objInfo.NumProc = NumProc
				End If
				If Not MyBase.IsColumnNull("NumProcPDC") Then
					objInfo.NumProcPDC = NumProcPDC
				End If
				objInfo.Cod_pes = Cod_pes
				If Not MyBase.IsColumnNull("Nome_pes") Then
					objInfo.Nome_pes = Nome_pes
				End If
				objInfo.Reintegrado = Reintegrado
				objInfo.GeraProcessoEhEstavaVazio = GeraProcessoEhEstavaVazio
				objInfo.Tipo = Tipo
				objInfo.Ord = Ord
				If Not MyBase.IsColumnNull("DescCap") Then
					objInfo.DescCap = DescCap
				End If
				If Not MyBase.IsColumnNull("DataPgto") Then
					objInfo.DataPgto = DataPgto
				End If
				objInfo.NumCapRH = NumCapRH
				objInfo.NumResFer = NumResFer
				' DataAnoAqFerias is read without a null test, so a NULL value reaches the info
				' object as whatever GetDateTime returns.
				objInfo.DataAnoAqFerias = DataAnoAqFerias
				If Not MyBase.IsColumnNull("DataRetorno") Then
					objInfo.DataRetorno = DataRetorno
				End If
				If Not MyBase.IsColumnNull("NumReintegracao") Then
					objInfo.NumReintegracao = NumReintegracao
				End If
				If Not MyBase.IsColumnNull("DataRescisao") Then
					objInfo.DataRescisao = DataRescisao
				End If
				objInfo.ContabilizaPagadora_CapEmp = ContabilizaPagadora_CapEmp
				If Not MyBase.IsColumnNull("Tipo_RatRes") Then
					objInfo.Tipo_RatRes = Tipo_RatRes
				End If
				If Not MyBase.IsColumnNull("Complementar_Res") Then
					objInfo.Complementar_Res = Complementar_Res
				End If
			End If
			' When no row is current the object comes back untouched, so the result alone cannot
			' show an empty view apart from a row whose values equal the defaults.
			Return objInfo
		End Function

		#Region "Where Clause"
    
		''' <summary>
		''' Builds WHERE conditions on the entity's Query. Each column property creates its
		''' WhereParameter on first read and returns that same object afterwards. Reading
		''' Where.Liquido twice therefore adds only one condition.
		''' </summary>
		<ComVisible(False)> _
		Public class WhereClause

			''' <summary>
			''' The entity is kept for the clause's whole life. Both the cached properties and the
			''' tear-off register on its Query.
			''' </summary>
			Public Sub New(ByVal entity As BusinessEntity)
				Me._entity = entity
			End Sub
	
			''' <summary>
			''' Created on first read; one tear-off serves the whole clause.
			''' </summary>
			Public ReadOnly Property TearOff() As TearOffWhereParameter
				Get
					' The tear-off holds only a back-reference to this clause, so one instance per
					' clause is enough.
					If _tearOff Is Nothing Then
						_tearOff = new TearOffWhereParameter(Me)
					End If

					Return _tearOff
				End Get
			End Property

			#Region "TearOff's"
			''' <summary>
			''' Tear-off properties are not cached. Every read constructs a new parameter and adds
			''' it to the Query, so reading TearOff.Liquido twice adds two conditions on Liquido.
			''' This is how one column can be filtered more than once.
			''' </summary>
			<ComVisible(False)> _
			Public class TearOffWhereParameter

				''' <summary>
				''' The tear-off reaches the entity through the clause, so it needs no entity
				''' reference of its own.
				''' </summary>
				Public Sub New(ByVal clause As WhereClause)
					Me._clause = clause
				End Sub
			
			
				''' <summary>
				''' Pairs the Liquido column constant with an Int parameter from Parameters, so
				''' values compared through this condition are typed as Int.
				''' </summary>
				Public ReadOnly Property Liquido() As WhereParameter
					Get
						' The operand starts as Equal.
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Liquido, Parameters.Liquido, WhereParameter.Operand.Equal)
						' The condition is registered under QuerySource, so it belongs to the view
						' VwContab_FeriasRubrica.
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				''' <summary>
				''' EmpresaLot conditions use the SmallInt parameter, the same typing as the Short
				''' entity property.
				''' </summary>
				Public ReadOnly Property EmpresaLot() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaLot, Parameters.EmpresaLot, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property EmpresaContab() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaContab, Parameters.EmpresaContab, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property EmpresaPagamento() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaPagamento, Parameters.EmpresaPagamento, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property EmpresaProc() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaProc, Parameters.EmpresaProc, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				''' <summary>
				''' ObraLot conditions carry the VarChar(5) parameter declared in Parameters.
				''' </summary>
				Public ReadOnly Property ObraLot() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraLot, Parameters.ObraLot, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ObraContab() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraContab, Parameters.ObraContab, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ObraPagamento() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraPagamento, Parameters.ObraPagamento, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ObraProc() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraProc, Parameters.ObraProc, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				''' <summary>
				''' A date condition. While the operand stays Equal, it matches only on the exact
				''' DateTime.
				''' </summary>
				Public ReadOnly Property DataFolha() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.DataFolha, Parameters.DataFolha, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property TipoFolha() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoFolha, Parameters.TipoFolha, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				''' <summary>
				''' Valor conditions carry the adDouble parameter, so exact Equal matches on a
				''' Double depend on the stored value being identical.
				''' </summary>
				Public ReadOnly Property Valor() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor, Parameters.Valor, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Valor_Pag() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_Pag, Parameters.Valor_Pag, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CAP() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.CAP, Parameters.CAP, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Tipo_PD() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_PD, Parameters.Tipo_PD, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				''' <summary>
				''' A Bit parameter, so the condition compares against True or False.
				''' </summary>
				Public ReadOnly Property Retencao_PD() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Retencao_PD, Parameters.Retencao_PD, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CodProvDesc() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.CodProvDesc, Parameters.CodProvDesc, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumProc() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc, Parameters.NumProc, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumProcPDC() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProcPDC, Parameters.NumProcPDC, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Cod_pes() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Cod_pes, Parameters.Cod_pes, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Nome_pes() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Nome_pes, Parameters.Nome_pes, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Reintegrado() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Reintegrado, Parameters.Reintegrado, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property GeraProcessoEhEstavaVazio() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.GeraProcessoEhEstavaVazio, Parameters.GeraProcessoEhEstavaVazio, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				''' <summary>
				''' A Tipo condition carries the VarChar(30) parameter that the INSERT also uses for
				''' Tipo.
				''' </summary>
				Public ReadOnly Property Tipo() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo, Parameters.Tipo, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Ord() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Ord, Parameters.Ord, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DescCap() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.DescCap, Parameters.DescCap, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DataPgto() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.DataPgto, Parameters.DataPgto, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumCapRH() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRH, Parameters.NumCapRH, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumResFer() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.NumResFer, Parameters.NumResFer, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DataAnoAqFerias() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAnoAqFerias, Parameters.DataAnoAqFerias, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DataRetorno() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.DataRetorno, Parameters.DataRetorno, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumReintegracao() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.NumReintegracao, Parameters.NumReintegracao, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DataRescisao() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.DataRescisao, Parameters.DataRescisao, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ContabilizaPagadora_CapEmp() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.ContabilizaPagadora_CapEmp, Parameters.ContabilizaPagadora_CapEmp, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Tipo_RatRes() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_RatRes, Parameters.Tipo_RatRes, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				''' <summary>
				''' The last tear-off property. All 36 share this shape and differ only in the
				''' column constant and the parameter.
				''' </summary>
				Public ReadOnly Property Complementar_Res() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Complementar_Res, Parameters.Complementar_Res, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				''' <summary>
				''' Set once in the constructor. Every tear-off property goes through it to reach
				''' the entity.
				''' </summary>
				Private _clause as WhereClause
			End Class
			#End Region	

			''' <summary>
			''' Returns the same WhereParameter on every read, so setting its value or operand twice
			''' changes one condition rather than adding a second.
			''' </summary>
			Public ReadOnly Property Liquido() As WhereParameter 
				Get
					' Cached after the first read. The Query keeps the parameter until
					' WhereClauseReset flushes it.
					If _Liquido_W Is Nothing Then
						' The registration code lives only in the tear-off. This property adds
						' just the caching on top of it.
						_Liquido_W = TearOff.Liquido
					End If
					Return _Liquido_W
				End Get
			End Property

			Public ReadOnly Property EmpresaLot() As WhereParameter 
				Get
					If _EmpresaLot_W Is Nothing Then
						_EmpresaLot_W = TearOff.EmpresaLot
					End If
					Return _EmpresaLot_W
				End Get
			End Property

			Public ReadOnly Property EmpresaContab() As WhereParameter 
				Get
					If _EmpresaContab_W Is Nothing Then
						_EmpresaContab_W = TearOff.EmpresaContab
					End If
					Return _EmpresaContab_W
				End Get
			End Property

			Public ReadOnly Property EmpresaPagamento() As WhereParameter 
				Get
					If _EmpresaPagamento_W Is Nothing Then
						_EmpresaPagamento_W = TearOff.EmpresaPagamento
					End If
					Return _EmpresaPagamento_W
				End Get
			End Property

			Public ReadOnly Property EmpresaProc() As WhereParameter 
				Get
					If _EmpresaProc_W Is Nothing Then
						_EmpresaProc_W = TearOff.EmpresaProc
					End If
					Return _EmpresaProc_W
				End Get
			End Property

			''' <summary>
			''' Where.ObraLot and Where.TearOff.ObraLot both register on the same Query, so using
			''' both leaves two ObraLot conditions there.
			''' </summary>
			Public ReadOnly Property ObraLot() As WhereParameter 
				Get
					If _ObraLot_W Is Nothing Then
						_ObraLot_W = TearOff.ObraLot
					End If
					Return _ObraLot_W
				End Get
			End Property

			Public ReadOnly Property ObraContab() As WhereParameter 
				Get
					If _ObraContab_W Is Nothing Then
						_ObraContab_W = TearOff.ObraContab
					End If
					Return _ObraContab_W
				End Get
			End Property

			Public ReadOnly Property ObraPagamento() As WhereParameter 
				Get
					If _ObraPagamento_W Is Nothing Then
						_ObraPagamento_W = TearOff.ObraPagamento
					End If
					Return _ObraPagamento_W
				End Get
			End Property

			Public ReadOnly Property ObraProc() As WhereParameter 
				Get
					If _ObraProc_W Is Nothing Then
						_ObraProc_W = TearOff.ObraProc
					End If
					Return _ObraProc_W
				End Get
			End Property

			Public ReadOnly Property DataFolha() As WhereParameter 
				Get
					If _DataFolha_W Is Nothing Then
						_DataFolha_W = TearOff.DataFolha
					End If
					Return _DataFolha_W
				End Get
			End Property

			Public ReadOnly Property TipoFolha() As WhereParameter 
				Get
					If _TipoFolha_W Is Nothing Then
						_TipoFolha_W = TearOff.TipoFolha
					End If
					Return _TipoFolha_W
				End Get
			End Property

			Public ReadOnly Property Valor() As WhereParameter 
				Get
					If _Valor_W Is Nothing Then
						_Valor_W = TearOff.Valor
					End If
					Return _Valor_W
				End Get
			End Property

			Public ReadOnly Property Valor_Pag() As WhereParameter 
				Get
					If _Valor_Pag_W Is Nothing Then
						_Valor_Pag_W = TearOff.Valor_Pag
					End If
					Return _Valor_Pag_W
				End Get
			End Property

			Public ReadOnly Property CAP() As WhereParameter 
				Get
					If _CAP_W Is Nothing Then
						_CAP_W = TearOff.CAP
					End If
					Return _CAP_W
				End Get
			End Property

			Public ReadOnly Property Tipo_PD() As WhereParameter 
				Get
					If _Tipo_PD_W Is Nothing Then
						_Tipo_PD_W = TearOff.Tipo_PD
					End If
					Return _Tipo_PD_W
				End Get
			End Property

			Public ReadOnly Property Retencao_PD() As WhereParameter 
				Get
					If _Retencao_PD_W Is Nothing Then
						_Retencao_PD_W = TearOff.Retencao_PD
					End If
					Return _Retencao_PD_W
				End Get
			End Property

			Public ReadOnly Property CodProvDesc() As WhereParameter 
				Get
					If _CodProvDesc_W Is Nothing Then
						_CodProvDesc_W = TearOff.CodProvDesc
					End If
					Return _CodProvDesc_W
				End Get
			End Property

			Public ReadOnly Property NumProc() As WhereParameter 
				Get
					If _NumProc_W Is Nothing Then
						_NumProc_W = TearOff.NumProc
					End If
					Return _NumProc_W
				End Get
			End Property

			Public ReadOnly Property NumProcPDC() As WhereParameter 
				Get
					If _NumProcPDC_W Is Nothing Then
						_NumProcPDC_W = TearOff.NumProcPDC
					End If
					Return _NumProcPDC_W
				End Get
			End Property

			Public ReadOnly Property Cod_pes() As WhereParameter 
				Get
					If _Cod_pes_W Is Nothing Then
						_Cod_pes_W = TearOff.Cod_pes
					End If
					Return _Cod_pes_W
				End Get
			End Property

			Public ReadOnly Property Nome_pes() As WhereParameter 
				Get
					If _Nome_pes_W Is Nothing Then
						_Nome_pes_W = TearOff.Nome_pes
					End If
					Return _Nome_pes_W
				End Get
			End Property

			Public ReadOnly Property Reintegrado() As WhereParameter 
				Get
					If _Reintegrado_W Is Nothing Then
						_Reintegrado_W = TearOff.Reintegrado
					End If
					Return _Reintegrado_W
				End Get
			End Property

			Public ReadOnly Property GeraProcessoEhEstavaVazio() As WhereParameter 
				Get
					If _GeraProcessoEhEstavaVazio_W Is Nothing Then
						_GeraProcessoEhEstavaVazio_W = TearOff.GeraProcessoEhEstavaVazio
					End If
					Return _GeraProcessoEhEstavaVazio_W
				End Get
			End Property

			''' <summary>
			''' Example: reading Where.Tipo and then Where.TearOff.Tipo leaves two Tipo conditions
			''' in the Query. Later reads of Where.Tipo return only the first one.
			''' </summary>
			Public ReadOnly Property Tipo() As WhereParameter 
				Get
					If _Tipo_W Is Nothing Then
						_Tipo_W = TearOff.Tipo
					End If
					Return _Tipo_W
				End Get
			End Property

			Public ReadOnly Property Ord() As WhereParameter 
				Get
					If _Ord_W Is Nothing Then
						_Ord_W = TearOff.Ord
					End If
					Return _Ord_W
				End Get
			End Property

			Public ReadOnly Property DescCap() As WhereParameter 
				Get
					If _DescCap_W Is Nothing Then
						_DescCap_W = TearOff.DescCap
					End If
					Return _DescCap_W
				End Get
			End Property

			Public ReadOnly Property DataPgto() As WhereParameter 
				Get
					If _DataPgto_W Is Nothing Then
						_DataPgto_W = TearOff.DataPgto
					End If
					Return _DataPgto_W
				End Get
			End Property

			Public ReadOnly Property NumCapRH() As WhereParameter 
				Get
					If _NumCapRH_W Is Nothing Then
						_NumCapRH_W = TearOff.NumCapRH
					End If
					Return _NumCapRH_W
				End Get
			End Property

			Public ReadOnly Property NumResFer() As WhereParameter 
				Get
					If _NumResFer_W Is Nothing Then
						_NumResFer_W = TearOff.NumResFer
					End If
					Return _NumResFer_W
				End Get
			End Property

			''' <summary>
			''' The cached DataAnoAqFerias condition is dropped only by WhereClauseReset. Changing
			''' the entity's rows does not clear it.
			''' </summary>
			Public ReadOnly Property DataAnoAqFerias() As WhereParameter 
				Get
					If _DataAnoAqFerias_W Is Nothing Then
						_DataAnoAqFerias_W = TearOff.DataAnoAqFerias
					End If
					Return _DataAnoAqFerias_W
				End Get
			End Property

			Public ReadOnly Property DataRetorno() As WhereParameter 
				Get
					If _DataRetorno_W Is Nothing Then
						_DataRetorno_W = TearOff.DataRetorno
					End If
					Return _DataRetorno_W
				End Get
			End Property

			Public ReadOnly Property NumReintegracao() As WhereParameter 
				Get
					If _NumReintegracao_W Is Nothing Then
						_NumReintegracao_W = TearOff.NumReintegracao
					End If
					Return _NumReintegracao_W
				End Get
			End Property

			Public ReadOnly Property DataRescisao() As WhereParameter 
				Get
					If _DataRescisao_W Is Nothing Then
						_DataRescisao_W = TearOff.DataRescisao
					End If
					Return _DataRescisao_W
				End Get
			End Property

			Public ReadOnly Property ContabilizaPagadora_CapEmp() As WhereParameter 
				Get
					If _ContabilizaPagadora_CapEmp_W Is Nothing Then
						_ContabilizaPagadora_CapEmp_W = TearOff.ContabilizaPagadora_CapEmp
					End If
					Return _ContabilizaPagadora_CapEmp_W
				End Get
			End Property

			Public ReadOnly Property Tipo_RatRes() As WhereParameter 
				Get
					If _Tipo_RatRes_W Is Nothing Then
						_Tipo_RatRes_W = TearOff.Tipo_RatRes
					End If
					Return _Tipo_RatRes_W
				End Get
			End Property

			''' <summary>
			''' The last cached property. Each one pairs with a slot declared below.
			''' </summary>
			Public ReadOnly Property Complementar_Res() As WhereParameter 
				Get
					If _Complementar_Res_W Is Nothing Then
						_Complementar_Res_W = TearOff.Complementar_Res
					End If
					Return _Complementar_Res_W
				End Get
			End Property

			''' <summary>
			''' One cache slot per column. Nothing means the cached properties have registered no
			''' condition for that column since the last reset.
			''' </summary>
			Private _Liquido_W As WhereParameter = Nothing
			Private _EmpresaLot_W As WhereParameter = Nothing
			Private _EmpresaContab_W As WhereParameter = Nothing
			Private _EmpresaPagamento_W As WhereParameter = Nothing
			Private _EmpresaProc_W As WhereParameter = Nothing
			Private _ObraLot_W As WhereParameter = Nothing
			Private _ObraContab_W As WhereParameter = Nothing
			Private _ObraPagamento_W As WhereParameter = Nothing
			Private _ObraProc_W As WhereParameter = Nothing
			Private _DataFolha_W As WhereParameter = Nothing
			Private _TipoFolha_W As WhereParameter = Nothing
			Private _Valor_W As WhereParameter = Nothing
			Private _Valor_Pag_W As WhereParameter = Nothing
			Private _CAP_W As WhereParameter = Nothing
			Private _Tipo_PD_W As WhereParameter = Nothing
			Private _Retencao_PD_W As WhereParameter = Nothing
			Private _CodProvDesc_W As WhereParameter = Nothing
			Private _NumProc_W As WhereParameter = Nothing
			Private _NumProcPDC_W As WhereParameter = Nothing
			Private _Cod_pes_W As WhereParameter = Nothing
			Private _Nome_pes_W As WhereParameter = Nothing
			Private _Reintegrado_W As WhereParameter = Nothing
			Private _GeraProcessoEhEstavaVazio_W As WhereParameter = Nothing
			Private _Tipo_W As WhereParameter = Nothing
			Private _Ord_W As WhereParameter = Nothing
			Private _DescCap_W As WhereParameter = Nothing
			Private _DataPgto_W As WhereParameter = Nothing
			Private _NumCapRH_W As WhereParameter = Nothing
			Private _NumResFer_W As WhereParameter = Nothing
			Private _DataAnoAqFerias_W As WhereParameter = Nothing
			Private _DataRetorno_W As WhereParameter = Nothing
			Private _NumReintegracao_W As WhereParameter = Nothing
			Private _DataRescisao_W As WhereParameter = Nothing
			Private _ContabilizaPagadora_CapEmp_W As WhereParameter = Nothing
			Private _Tipo_RatRes_W As WhereParameter = Nothing
			''' <summary>
			''' The last of the 36 slots. WhereClauseReset clears each slot by name, so a new column
			''' needs both a slot here and a line there.
			''' </summary>
			Private _Complementar_Res_W As WhereParameter = Nothing

			''' <summary>
			''' Clears every cached parameter and flushes the Query's where list in one step. Doing
			''' only one would leave them out of step: either cached parameters that are no longer
			''' in the query, or query conditions that can no longer be reached here.
			''' </summary>
			Public Sub WhereClauseReset()

			' Slots are cleared in declaration order. The order has no effect; only completeness
			' matters.
			_Liquido_W = Nothing
			_EmpresaLot_W = Nothing
			_EmpresaContab_W = Nothing
			_EmpresaPagamento_W = Nothing
			_EmpresaProc_W = Nothing
			_ObraLot_W = Nothing
			_ObraContab_W = Nothing
			_ObraPagamento_W = Nothing
			_ObraProc_W = Nothing
			_DataFolha_W = Nothing
			_TipoFolha_W = Nothing
			_Valor_W = Nothing
			_Valor_Pag_W = Nothing
			_CAP_W = Nothing
			_Tipo_PD_W = Nothing
			_Retencao_PD_W = Nothing
			_CodProvDesc_W = Nothing
			_NumProc_W = Nothing
			_NumProcPDC_W = Nothing
			_Cod_pes_W = Nothing
			_Nome_pes_W = Nothing
			_Reintegrado_W = Nothing
			_GeraProcessoEhEstavaVazio_W = Nothing
			_Tipo_W = Nothing
			_Ord_W = Nothing
			_DescCap_W = Nothing
			_DataPgto_W = Nothing
			_NumCapRH_W = Nothing
			_NumResFer_W = Nothing
			_DataAnoAqFerias_W = Nothing
			_DataRetorno_W = Nothing
			_NumReintegracao_W = Nothing
			_DataRescisao_W = Nothing
			_ContabilizaPagadora_CapEmp_W = Nothing
			_Tipo_RatRes_W = Nothing
			_Complementar_Res_W = Nothing
				' Flushed after the caches are cleared. The next property read then creates and
				' registers a fresh parameter.
				Me._entity.Query.FlushWhereParameters()

			End Sub
	
			''' <summary>
			''' The entity whose Query receives the parameters. The tear-off reaches it through
			''' _clause._entity.
			''' </summary>
			Private _entity As BusinessEntity
			''' <summary>
			''' Kept through WhereClauseReset, since the tear-off holds no per-column state that a
			''' reset would need to clear.
			''' </summary>
			Private _tearOff As TearOffWhereParameter

		End Class


		''' <summary>
		''' Builds the ADO parameter for each column. Each name is "@" plus the column name, which
		''' GetInsertCommand relies on. Each property calls CriaADODBAParameter on every read, so
		''' CreateParameters and the where and aggregate tear-offs make a separate call per use. The
		''' declared types must match the typed properties: Int for Integer, SmallInt for Short, Bit
		''' for Boolean and DateTime for DateTime.
		''' </summary>
		<ComVisible(False)> _
		Public Class Parameters

			''' <summary>
			''' Int backs the Integer Liquido property. A change here must be matched in the typed
			''' property and its s_ accessor.
			''' </summary>
			Public Shared ReadOnly Property Liquido() As Parameter
				Get
					' Fixed-width types pass a size of 0; only the VarChar columns carry a length.
					Return UAUADODBUtil.CriaADODBAParameter("@Liquido", System.Data.SqlDbType.Int,  0)
				End Get
			End Property

			Public Shared ReadOnly Property EmpresaLot() As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@EmpresaLot", System.Data.SqlDbType.SmallInt,  0)
				End Get
			End Property

			Public Shared ReadOnly Property EmpresaContab() As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@EmpresaContab", System.Data.SqlDbType.SmallInt,  0)
				End Get
			End Property

			Public Shared ReadOnly Property EmpresaPagamento() As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@EmpresaPagamento", System.Data.SqlDbType.SmallInt,  0)
				End Get
			End Property

			''' <summary>
			''' The last of the four Empresa SmallInt parameters. All declare size 0.
			''' </summary>
			Public Shared ReadOnly Property EmpresaProc() As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@EmpresaProc", System.Data.SqlDbType.SmallInt,  0)
				End Get
			End Property

			Public Shared ReadOnly Property ObraLot() As Parameter
				Get
					' VarChar of length 5. ObraContab, ObraPagamento and ObraProc use the same
					' length.
					Return UAUADODBUtil.CriaADODBAParameter("@ObraLot", System.Data.SqlDbType.VarChar,  5)
				End Get
			End Property

			Public Shared ReadOnly Property ObraContab() As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@ObraContab", System.Data.SqlDbType.VarChar,  5)
				End Get
			End Property

			Public Shared ReadOnly Property ObraPagamento() As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@ObraPagamento", System.Data.SqlDbType.VarChar,  5)
				End Get
			End Property

			Public Shared ReadOnly Property ObraProc() As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@ObraProc", System.Data.SqlDbType.VarChar,  5)
				End Get
			End Property

			''' <summary>
			''' DateTime with size 0, like the other four date columns DataPgto, DataAnoAqFerias,
			''' DataRetorno and DataRescisao.
			''' </summary>
			Public Shared ReadOnly Property DataFolha() As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@DataFolha", System.Data.SqlDbType.DateTime,  0)
				End Get
			End Property

			Public Shared ReadOnly Property TipoFolha() As Parameter
				Get
					' TipoFolha is a VarChar of length 6.
					Return UAUADODBUtil.CriaADODBAParameter("@TipoFolha", System.Data.SqlDbType.VarChar,  6)
				End Get
			End Property

			Public Shared ReadOnly Property Valor() As Parameter
				Get
					' Valor uses the ADO DataTypeEnum overload instead of SqlDbType, with 38 and 6
					' passed as extra arguments. Valor_Pag is declared the same way.
					Return UAUADODBUtil.CriaADODBAParameter("@Valor", DataTypeEnum.adDouble,  38, 6)
				End Get
			End Property

			Public Shared ReadOnly Property Valor_Pag() As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Valor_Pag", DataTypeEnum.adDouble,  38, 6)
				End Get
			End Property

			Public Shared ReadOnly Property CAP() As Parameter
				Get
					' CAP is a VarChar of length 30, the same as Tipo.
					Return UAUADODBUtil.CriaADODBAParameter("@CAP", System.Data.SqlDbType.VarChar,  30)
				End Get
			End Property

			Public Shared ReadOnly Property Tipo_PD() As Parameter
				Get
					' Tipo_PD has length 1, so it holds a single character.
					Return UAUADODBUtil.CriaADODBAParameter("@Tipo_PD", System.Data.SqlDbType.VarChar,  1)
				End Get
			End Property

			Public Shared ReadOnly Property Retencao_PD() As Parameter
				Get
					' Bit is declared for the two Boolean columns, this one and
					' ContabilizaPagadora_CapEmp.
					Return UAUADODBUtil.CriaADODBAParameter("@Retencao_PD", System.Data.SqlDbType.Bit,  0)
				End Get
			End Property

			Public Shared ReadOnly Property CodProvDesc() As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@CodProvDesc", System.Data.SqlDbType.SmallInt,  0)
				End Get
			End Property

			Public Shared ReadOnly Property NumProc() As Parameter
				Get
					' One of 11 Int parameters. With 6 SmallInt, 10 VarChar, 5 DateTime, 2
					' adDouble and 2 Bit they make the 36 that CreateParameters appends.
					Return UAUADODBUtil.CriaADODBAParameter("@NumProc", System.Data.SqlDbType.Int,  0)
				End Get
			End Property

			Public Shared ReadOnly Property NumProcPDC() As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@NumProcPDC", System.Data.SqlDbType.Int,  0)
				End Get
			End Property

			Public Shared ReadOnly Property Cod_pes() As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Cod_pes", System.Data.SqlDbType.Int,  0)
				End Get
			End Property

			Public Shared ReadOnly Property Nome_pes() As Parameter
				Get
					' Nome_pes is the longest text column here, at 150.
					Return UAUADODBUtil.CriaADODBAParameter("@Nome_pes", System.Data.SqlDbType.VarChar,  150)
				End Get
			End Property

			Public Shared ReadOnly Property Reintegrado() As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Reintegrado", System.Data.SqlDbType.Int,  0)
				End Get
			End Property

			Public Shared ReadOnly Property GeraProcessoEhEstavaVazio() As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@GeraProcessoEhEstavaVazio", System.Data.SqlDbType.Int,  0)
				End Get
			End Property

			Public Shared ReadOnly Property Tipo() As Parameter
				Get
					' VarChar(30) for a required column. ValidaDadosNotNull tests only for
					' Nothing, so the length is not checked there.
					Return UAUADODBUtil.CriaADODBAParameter("@Tipo", System.Data.SqlDbType.VarChar,  30)
				End Get
			End Property

			Public Shared ReadOnly Property Ord() As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Ord", System.Data.SqlDbType.Int,  0)
				End Get
			End Property

			Public Shared ReadOnly Property DescCap() As Parameter
				Get
					' DescCap is a VarChar of length 50.
					Return UAUADODBUtil.CriaADODBAParameter("@DescCap", System.Data.SqlDbType.VarChar,  50)
				End Get
			End Property

			Public Shared ReadOnly Property DataPgto() As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@DataPgto", System.Data.SqlDbType.DateTime,  0)
				End Get
			End Property

			Public Shared ReadOnly Property NumCapRH() As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH", System.Data.SqlDbType.Int,  0)
				End Get
			End Property

			Public Shared ReadOnly Property NumResFer() As Parameter
				Get
					' SmallInt for NumResFer, which is why that entity property is Short.
					Return UAUADODBUtil.CriaADODBAParameter("@NumResFer", System.Data.SqlDbType.SmallInt,  0)
				End Get
			End Property

			Public Shared ReadOnly Property DataAnoAqFerias() As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@DataAnoAqFerias", System.Data.SqlDbType.DateTime,  0)
				End Get
			End Property

			Public Shared ReadOnly Property DataRetorno() As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@DataRetorno", System.Data.SqlDbType.DateTime,  0)
				End Get
			End Property

			Public Shared ReadOnly Property NumReintegracao() As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@NumReintegracao", System.Data.SqlDbType.Int,  0)
				End Get
			End Property

			Public Shared ReadOnly Property DataRescisao() As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@DataRescisao", System.Data.SqlDbType.DateTime,  0)
				End Get
			End Property

			Public Shared ReadOnly Property ContabilizaPagadora_CapEmp() As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@ContabilizaPagadora_CapEmp", System.Data.SqlDbType.Bit,  0)
				End Get
			End Property

			Public Shared ReadOnly Property Tipo_RatRes() As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Tipo_RatRes", System.Data.SqlDbType.Int,  0)
				End Get
			End Property

			Public Shared ReadOnly Property Complementar_Res() As Parameter
				Get
					' The last parameter property. Its name "@Complementar_Res" becomes the final
					' INSERT column.
					Return UAUADODBUtil.CriaADODBAParameter("@Complementar_Res", System.Data.SqlDbType.Int,  0)
				End Get
			End Property

		End Class

		#End Region	

		''' <summary>
		''' COM-visible accessors for the column names, for callers that cannot read the constants
		''' in ColumnNames. Both classes return the same strings and must be changed together.
		''' </summary>
		<ComClass()> _
		Public Class VwContab_FeriasRubricaColumnNames

			''' <summary>
			''' Returns the same literal on every read and changes no state, so COM callers can read
			''' it as often as needed.
			''' </summary>
			Public ReadOnly Property Liquido() As String
				Get
					Return "Liquido"
				End Get
			End Property

			Public ReadOnly Property EmpresaLot() As String
				Get
					Return "EmpresaLot"
				End Get
			End Property

			Public ReadOnly Property EmpresaContab() As String
				Get
					Return "EmpresaContab"
				End Get
			End Property

			Public ReadOnly Property EmpresaPagamento() As String
				Get
					Return "EmpresaPagamento"
				End Get
			End Property

			Public ReadOnly Property EmpresaProc() As String
				Get
					Return "EmpresaProc"
				End Get
			End Property

			Public ReadOnly Property ObraLot() As String
				Get
					Return "ObraLot"
				End Get
			End Property

			Public ReadOnly Property ObraContab() As String
				Get
					Return "ObraContab"
				End Get
			End Property

			Public ReadOnly Property ObraPagamento() As String
				Get
					Return "ObraPagamento"
				End Get
			End Property

			Public ReadOnly Property ObraProc() As String
				Get
					Return "ObraProc"
				End Get
			End Property

			Public ReadOnly Property DataFolha() As String
				Get
					Return "DataFolha"
				End Get
			End Property

			Public ReadOnly Property TipoFolha() As String
				Get
					Return "TipoFolha"
				End Get
			End Property

			Public ReadOnly Property Valor() As String
				Get
					Return "Valor"
				End Get
			End Property

			Public ReadOnly Property Valor_Pag() As String
				Get
					Return "Valor_Pag"
				End Get
			End Property

			Public ReadOnly Property CAP() As String
				Get
					Return "CAP"
				End Get
			End Property

			Public ReadOnly Property Tipo_PD() As String
				Get
					Return "Tipo_PD"
				End Get
			End Property

			Public ReadOnly Property Retencao_PD() As String
				Get
					Return "Retencao_PD"
				End Get
			End Property

			Public ReadOnly Property CodProvDesc() As String
				Get
					Return "CodProvDesc"
				End Get
			End Property

			Public ReadOnly Property NumProc() As String
				Get
					Return "NumProc"
				End Get
			End Property

			Public ReadOnly Property NumProcPDC() As String
				Get
					Return "NumProcPDC"
				End Get
			End Property

			Public ReadOnly Property Cod_pes() As String
				Get
					Return "Cod_pes"
				End Get
			End Property

			Public ReadOnly Property Nome_pes() As String
				Get
					Return "Nome_pes"
				End Get
			End Property

			Public ReadOnly Property Reintegrado() As String
				Get
					Return "Reintegrado"
				End Get
			End Property

			Public ReadOnly Property GeraProcessoEhEstavaVazio() As String
				Get
					Return "GeraProcessoEhEstavaVazio"
				End Get
			End Property

			Public ReadOnly Property Tipo() As String
				Get
					Return "Tipo"
				End Get
			End Property

			Public ReadOnly Property Ord() As String
				Get
					Return "Ord"
				End Get
			End Property

			Public ReadOnly Property DescCap() As String
				Get
					Return "DescCap"
				End Get
			End Property

			Public ReadOnly Property DataPgto() As String
				Get
					Return "DataPgto"
				End Get
			End Property

			Public ReadOnly Property NumCapRH() As String
				Get
					Return "NumCapRH"
				End Get
			End Property

			Public ReadOnly Property NumResFer() As String
				Get
					Return "NumResFer"
				End Get
			End Property

			Public ReadOnly Property DataAnoAqFerias() As String
				Get
					Return "DataAnoAqFerias"
				End Get
			End Property

			Public ReadOnly Property DataRetorno() As String
				Get
					Return "DataRetorno"
				End Get
			End Property

			Public ReadOnly Property NumReintegracao() As String
				Get
					Return "NumReintegracao"
				End Get
			End Property

			Public ReadOnly Property DataRescisao() As String
				Get
					Return "DataRescisao"
				End Get
			End Property

			Public ReadOnly Property ContabilizaPagadora_CapEmp() As String
				Get
					Return "ContabilizaPagadora_CapEmp"
				End Get
			End Property

			Public ReadOnly Property Tipo_RatRes() As String
				Get
					Return "Tipo_RatRes"
				End Get
			End Property

			Public ReadOnly Property Complementar_Res() As String
				Get
					' The last of 36 getters, one per column, in the same order as ColumnNames.
					Return "Complementar_Res"
				End Get
			End Property

		End Class

		''' <summary>
		''' Column names as constants for .NET callers. The where and aggregate tear-offs use these,
		''' so each must equal the view column name.
		''' </summary>
		<ComVisible(False)> _
		Public Class ColumnNames
			''' <summary>
			''' A Const is compiled into the code that uses it, so changing a value here requires
			''' rebuilding every assembly that reads it.
			''' </summary>
			Public Const Liquido As String = "Liquido"
			Public Const EmpresaLot As String = "EmpresaLot"
			Public Const EmpresaContab As String = "EmpresaContab"
			Public Const EmpresaPagamento As String = "EmpresaPagamento"
			Public Const EmpresaProc As String = "EmpresaProc"
			Public Const ObraLot As String = "ObraLot"
			Public Const ObraContab As String = "ObraContab"
			Public Const ObraPagamento As String = "ObraPagamento"
			Public Const ObraProc As String = "ObraProc"
			Public Const DataFolha As String = "DataFolha"
			Public Const TipoFolha As String = "TipoFolha"
			Public Const Valor As String = "Valor"
			Public Const Valor_Pag As String = "Valor_Pag"
			Public Const CAP As String = "CAP"
			Public Const Tipo_PD As String = "Tipo_PD"
			Public Const Retencao_PD As String = "Retencao_PD"
			Public Const CodProvDesc As String = "CodProvDesc"
			Public Const NumProc As String = "NumProc"
			Public Const NumProcPDC As String = "NumProcPDC"
			Public Const Cod_pes As String = "Cod_pes"
			Public Const Nome_pes As String = "Nome_pes"
			Public Const Reintegrado As String = "Reintegrado"
			Public Const GeraProcessoEhEstavaVazio As String = "GeraProcessoEhEstavaVazio"
			''' <summary>
			''' Tipo is the constant the where and aggregate tear-offs pass for the required
			''' VarChar(30) column.
			''' </summary>
			Public Const Tipo As String = "Tipo"
			Public Const Ord As String = "Ord"
			Public Const DescCap As String = "DescCap"
			Public Const DataPgto As String = "DataPgto"
			Public Const NumCapRH As String = "NumCapRH"
			Public Const NumResFer As String = "NumResFer"
			Public Const DataAnoAqFerias As String = "DataAnoAqFerias"
			Public Const DataRetorno As String = "DataRetorno"
			Public Const NumReintegracao As String = "NumReintegracao"
			Public Const DataRescisao As String = "DataRescisao"
			Public Const ContabilizaPagadora_CapEmp As String = "ContabilizaPagadora_CapEmp"
			Public Const Tipo_RatRes As String = "Tipo_RatRes"
			''' <summary>
			''' The last constant. The tear-offs for Complementar_Res read it.
			''' </summary>
			Public Const Complementar_Res As String = "Complementar_Res"
		End Class

		''' <summary>
		''' Holds one ADO Field reference per column. Each typed property passes its entry, together
		''' with the column name, to GetField.
		''' </summary>
		Private Class MyFields
			''' <summary>
			''' Each slot starts as Nothing, and the setters below are the only way to change it.
			''' </summary>
			Private _Liquido As Field
			Private _EmpresaLot As Field
			Private _EmpresaContab As Field
			Private _EmpresaPagamento As Field
			Private _EmpresaProc As Field
			Private _ObraLot As Field
			Private _ObraContab As Field
			Private _ObraPagamento As Field
			Private _ObraProc As Field
			Private _DataFolha As Field
			Private _TipoFolha As Field
			Private _Valor As Field
			Private _Valor_Pag As Field
			Private _CAP As Field
			Private _Tipo_PD As Field
			Private _Retencao_PD As Field
			Private _CodProvDesc As Field
			Private _NumProc As Field
			Private _NumProcPDC As Field
			Private _Cod_pes As Field
			Private _Nome_pes As Field
			Private _Reintegrado As Field
			Private _GeraProcessoEhEstavaVazio As Field
			Private _Tipo As Field
			Private _Ord As Field
			Private _DescCap As Field
			Private _DataPgto As Field
			Private _NumCapRH As Field
			Private _NumResFer As Field
			Private _DataAnoAqFerias As Field
			Private _DataRetorno As Field
			Private _NumReintegracao As Field
			Private _DataRescisao As Field
			Private _ContabilizaPagadora_CapEmp As Field
			Private _Tipo_RatRes As Field
			Private _Complementar_Res As Field

			''' <summary>
			''' A plain get and set with no logic, so a slot holds exactly what was last assigned to
			''' it.
			''' </summary>
			Public Property Liquido() As Field
				Get
					Return _Liquido
				End Get
				Set(ByVal Value As Field)
					_Liquido = Value
				End Set
			End Property

			Public Property EmpresaLot() As Field
				Get
					Return _EmpresaLot
				End Get
				Set(ByVal Value As Field)
					_EmpresaLot = Value
				End Set
			End Property

			Public Property EmpresaContab() As Field
				Get
					Return _EmpresaContab
				End Get
				Set(ByVal Value As Field)
					_EmpresaContab = Value
				End Set
			End Property

			Public Property EmpresaPagamento() As Field
				Get
					Return _EmpresaPagamento
				End Get
				Set(ByVal Value As Field)
					_EmpresaPagamento = Value
				End Set
			End Property

			Public Property EmpresaProc() As Field
				Get
					Return _EmpresaProc
				End Get
				Set(ByVal Value As Field)
					_EmpresaProc = Value
				End Set
			End Property

			Public Property ObraLot() As Field
				Get
					Return _ObraLot
				End Get
				Set(ByVal Value As Field)
					_ObraLot = Value
				End Set
			End Property

			Public Property ObraContab() As Field
				Get
					Return _ObraContab
				End Get
				Set(ByVal Value As Field)
					_ObraContab = Value
				End Set
			End Property

			Public Property ObraPagamento() As Field
				Get
					Return _ObraPagamento
				End Get
				Set(ByVal Value As Field)
					_ObraPagamento = Value
				End Set
			End Property

			Public Property ObraProc() As Field
				Get
					Return _ObraProc
				End Get
				Set(ByVal Value As Field)
					_ObraProc = Value
				End Set
			End Property

			Public Property DataFolha() As Field
				Get
					Return _DataFolha
				End Get
				Set(ByVal Value As Field)
					_DataFolha = Value
				End Set
			End Property

			Public Property TipoFolha() As Field
				Get
					Return _TipoFolha
				End Get
				Set(ByVal Value As Field)
					_TipoFolha = Value
				End Set
			End Property

			Public Property Valor() As Field
				Get
					Return _Valor
				End Get
				Set(ByVal Value As Field)
					_Valor = Value
				End Set
			End Property

			Public Property Valor_Pag() As Field
				Get
					Return _Valor_Pag
				End Get
				Set(ByVal Value As Field)
					_Valor_Pag = Value
				End Set
			End Property

			Public Property CAP() As Field
				Get
					Return Me._CAP
				End Get
				Set(ByVal Value As Field)
					Me._CAP = Value
				End Set
			End Property

			Public Property Tipo_PD() As Field
				Get
					Return _Tipo_PD
				End Get
				Set(ByVal Value As Field)
					_Tipo_PD = Value
				End Set
			End Property

			Public Property Retencao_PD() As Field
				Get
					Return _Retencao_PD
				End Get
				Set(ByVal Value As Field)
					_Retencao_PD = Value
				End Set
			End Property

			Public Property CodProvDesc() As Field
				Get
					Return _CodProvDesc
				End Get
				Set(ByVal Value As Field)
					_CodProvDesc = Value
				End Set
			End Property

			Public Property NumProc() As Field
				Get
					Return _NumProc
				End Get
				Set(ByVal Value As Field)
					_NumProc = Value
				End Set
			End Property

			Public Property NumProcPDC() As Field
				Get
					Return _NumProcPDC
				End Get
				Set(ByVal Value As Field)
					_NumProcPDC = Value
				End Set
			End Property

			Public Property Cod_pes() As Field
				Get
					Return _Cod_pes
				End Get
				Set(ByVal Value As Field)
					_Cod_pes = Value
				End Set
			End Property

			Public Property Nome_pes() As Field
				Get
					Return _Nome_pes
				End Get
				Set(ByVal Value As Field)
					_Nome_pes = Value
				End Set
			End Property

			Public Property Reintegrado() As Field
				Get
					Return _Reintegrado
				End Get
				Set(ByVal Value As Field)
					_Reintegrado = Value
				End Set
			End Property

			Public Property GeraProcessoEhEstavaVazio() As Field
				Get
					Return _GeraProcessoEhEstavaVazio
				End Get
				Set(ByVal Value As Field)
					_GeraProcessoEhEstavaVazio = Value
				End Set
			End Property

			Public Property Tipo() As Field
				Get
					Return _Tipo
				End Get
				Set(ByVal Value As Field)
					_Tipo = Value
				End Set
			End Property

			Public Property Ord() As Field
				Get
					Return _Ord
				End Get
				Set(ByVal Value As Field)
					_Ord = Value
				End Set
			End Property

			Public Property DescCap() As Field
				Get
					Return _DescCap
				End Get
				Set(ByVal Value As Field)
					_DescCap = Value
				End Set
			End Property

			Public Property DataPgto() As Field
				Get
					Return _DataPgto
				End Get
				Set(ByVal Value As Field)
					_DataPgto = Value
				End Set
			End Property

			Public Property NumCapRH() As Field
				Get
					Return _NumCapRH
				End Get
				Set(ByVal Value As Field)
					_NumCapRH = Value
				End Set
			End Property

			Public Property NumResFer() As Field
				Get
					Return _NumResFer
				End Get
				Set(ByVal Value As Field)
					_NumResFer = Value
				End Set
			End Property

			Public Property DataAnoAqFerias() As Field
				Get
					Return _DataAnoAqFerias
				End Get
				Set(ByVal Value As Field)
					_DataAnoAqFerias = Value
				End Set
			End Property

			Public Property DataRetorno() As Field
				Get
					Return _DataRetorno
				End Get
				Set(ByVal Value As Field)
					_DataRetorno = Value
				End Set
			End Property

			Public Property NumReintegracao() As Field
				Get
					Return _NumReintegracao
				End Get
				Set(ByVal Value As Field)
					_NumReintegracao = Value
				End Set
			End Property

			Public Property DataRescisao() As Field
				Get
					Return _DataRescisao
				End Get
				Set(ByVal Value As Field)
					_DataRescisao = Value
				End Set
			End Property

			Public Property ContabilizaPagadora_CapEmp() As Field
				Get
					Return _ContabilizaPagadora_CapEmp
				End Get
				Set(ByVal Value As Field)
					_ContabilizaPagadora_CapEmp = Value
				End Set
			End Property

			Public Property Tipo_RatRes() As Field
				Get
					Return _Tipo_RatRes
				End Get
				Set(ByVal Value As Field)
					_Tipo_RatRes = Value
				End Set
			End Property

			''' <summary>
			''' The last slot. Following the pattern, a new column gets a slot here, a typed
			''' property, an s_ accessor and entries in Parameters, ColumnNames, CreateParameters
			''' and both clauses.
			''' </summary>
			Public Property Complementar_Res() As Field
				Get
					Return _Complementar_Res
				End Get
				Set(ByVal Value As Field)
					_Complementar_Res = Value
				End Set
			End Property
		End Class

		#Region "Aggregate Clause"
		''' <summary>
		''' Same layout as WhereClause, but for aggregate columns. A cached property adds one
		''' aggregate parameter per column until AggregateClauseReset is called.
		''' </summary>
		<ComVisible(False)> _
		Public class AggregateClause

			''' <summary>
			''' Stores the entity whose Query collects the aggregate parameters.
			''' </summary>
			Public Sub New(ByVal entity As BusinessEntity)
				Me._entity = entity
			End Sub
		
			Public ReadOnly Property TearOff() As TearOffAggregateParameter
				Get
					' Created on first read and kept, since the tear-off holds nothing besides its
					' clause.
					If _tearOff Is Nothing Then
						_tearOff = new TearOffAggregateParameter(Me)
					End If

					Return _tearOff
				End Get
			End Property

			#Region "AggregateParameter TearOff's"
			''' <summary>
			''' Every read here adds another aggregate parameter to the Query; nothing is cached at
			''' this level.
			''' </summary>
			<ComVisible(False)> _
			Public class TearOffAggregateParameter

				''' <summary>
				''' The clause is the tear-off's only link to the entity and its Query.
				''' </summary>
				Public Sub New(ByVal clause As AggregateClause)
					Me._clause = clause
				End Sub
		
				Public ReadOnly Property Liquido() As AggregateParameter
					Get
						' Unlike a where parameter, this one carries only the column and its
						' parameter, with no operand. It is added without the QuerySource
						' argument.
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Liquido, Parameters.Liquido)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property EmpresaLot() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaLot, Parameters.EmpresaLot)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property EmpresaContab() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaContab, Parameters.EmpresaContab)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property EmpresaPagamento() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaPagamento, Parameters.EmpresaPagamento)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property EmpresaProc() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaProc, Parameters.EmpresaProc)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ObraLot() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraLot, Parameters.ObraLot)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ObraContab() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraContab, Parameters.ObraContab)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ObraPagamento() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraPagamento, Parameters.ObraPagamento)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ObraProc() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraProc, Parameters.ObraProc)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DataFolha() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataFolha, Parameters.DataFolha)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property TipoFolha() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoFolha, Parameters.TipoFolha)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				''' <summary>
				''' The aggregate for Valor carries the adDouble parameter declared in Parameters.
				''' </summary>
				Public ReadOnly Property Valor() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor, Parameters.Valor)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Valor_Pag() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_Pag, Parameters.Valor_Pag)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CAP() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CAP, Parameters.CAP)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Tipo_PD() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_PD, Parameters.Tipo_PD)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Retencao_PD() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Retencao_PD, Parameters.Retencao_PD)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CodProvDesc() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodProvDesc, Parameters.CodProvDesc)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumProc() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc, Parameters.NumProc)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumProcPDC() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProcPDC, Parameters.NumProcPDC)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Cod_pes() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cod_pes, Parameters.Cod_pes)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Nome_pes() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Nome_pes, Parameters.Nome_pes)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Reintegrado() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Reintegrado, Parameters.Reintegrado)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property GeraProcessoEhEstavaVazio() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.GeraProcessoEhEstavaVazio, Parameters.GeraProcessoEhEstavaVazio)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Tipo() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo, Parameters.Tipo)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Ord() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Ord, Parameters.Ord)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DescCap() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescCap, Parameters.DescCap)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DataPgto() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataPgto, Parameters.DataPgto)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumCapRH() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH, Parameters.NumCapRH)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumResFer() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumResFer, Parameters.NumResFer)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DataAnoAqFerias() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAnoAqFerias, Parameters.DataAnoAqFerias)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DataRetorno() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataRetorno, Parameters.DataRetorno)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumReintegracao() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumReintegracao, Parameters.NumReintegracao)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DataRescisao() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataRescisao, Parameters.DataRescisao)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ContabilizaPagadora_CapEmp() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ContabilizaPagadora_CapEmp, Parameters.ContabilizaPagadora_CapEmp)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Tipo_RatRes() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_RatRes, Parameters.Tipo_RatRes)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Complementar_Res() As AggregateParameter
					Get
						' The last aggregate tear-off. All 36 differ only in the column constant
						' and the parameter.
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Complementar_Res, Parameters.Complementar_Res)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				''' <summary>
				''' Set once in the constructor. Each tear-off property reaches the entity through
				''' it.
				''' </summary>
				Private _clause as AggregateClause
			End Class
			#End Region	

			''' <summary>
			''' Example: reading Aggregate.Liquido twice registers one aggregate. After
			''' AggregateClauseReset, the next read registers a new one.
			''' </summary>
			Public ReadOnly Property Liquido() As AggregateParameter 
				Get
					' Cached after the first read, so repeated reads add no further aggregate
					' parameters.
					If _Liquido_W Is Nothing Then
						_Liquido_W = TearOff.Liquido
					End If
					Return _Liquido_W
				End Get
			End Property

			Public ReadOnly Property EmpresaLot() As AggregateParameter 
				Get
					If _EmpresaLot_W Is Nothing Then
						_EmpresaLot_W = TearOff.EmpresaLot
					End If
					Return _EmpresaLot_W
				End Get
			End Property

			Public ReadOnly Property EmpresaContab() As AggregateParameter 
				Get
					If _EmpresaContab_W Is Nothing Then
						_EmpresaContab_W = TearOff.EmpresaContab
					End If
					Return _EmpresaContab_W
				End Get
			End Property

			Public ReadOnly Property EmpresaPagamento() As AggregateParameter 
				Get
					If _EmpresaPagamento_W Is Nothing Then
						_EmpresaPagamento_W = TearOff.EmpresaPagamento
					End If
					Return _EmpresaPagamento_W
				End Get
			End Property

			Public ReadOnly Property EmpresaProc() As AggregateParameter 
				Get
					If _EmpresaProc_W Is Nothing Then
						_EmpresaProc_W = TearOff.EmpresaProc
					End If
					Return _EmpresaProc_W
				End Get
			End Property

			Public ReadOnly Property ObraLot() As AggregateParameter 
				Get
					If _ObraLot_W Is Nothing Then
						_ObraLot_W = TearOff.ObraLot
					End If
					Return _ObraLot_W
				End Get
			End Property

			Public ReadOnly Property ObraContab() As AggregateParameter 
				Get
					If _ObraContab_W Is Nothing Then
						_ObraContab_W = TearOff.ObraContab
					End If
					Return _ObraContab_W
				End Get
			End Property

			Public ReadOnly Property ObraPagamento() As AggregateParameter 
				Get
					If _ObraPagamento_W Is Nothing Then
						_ObraPagamento_W = TearOff.ObraPagamento
					End If
					Return _ObraPagamento_W
				End Get
			End Property

			Public ReadOnly Property ObraProc() As AggregateParameter 
				Get
					If _ObraProc_W Is Nothing Then
						_ObraProc_W = TearOff.ObraProc
					End If
					Return _ObraProc_W
				End Get
			End Property

			Public ReadOnly Property DataFolha() As AggregateParameter 
				Get
					If _DataFolha_W Is Nothing Then
						_DataFolha_W = TearOff.DataFolha
					End If
					Return _DataFolha_W
				End Get
			End Property

			Public ReadOnly Property TipoFolha() As AggregateParameter 
				Get
					If _TipoFolha_W Is Nothing Then
						_TipoFolha_W = TearOff.TipoFolha
					End If
					Return _TipoFolha_W
				End Get
			End Property

			Public ReadOnly Property Valor() As AggregateParameter 
				Get
					If _Valor_W Is Nothing Then
						_Valor_W = TearOff.Valor
					End If
					Return _Valor_W
				End Get
			End Property

			Public ReadOnly Property Valor_Pag() As AggregateParameter 
				Get
					If _Valor_Pag_W Is Nothing Then
						_Valor_Pag_W = TearOff.Valor_Pag
					End If
					Return _Valor_Pag_W
				End Get
			End Property

			Public ReadOnly Property CAP() As AggregateParameter 
				Get
					If _CAP_W Is Nothing Then
						_CAP_W = TearOff.CAP
					End If
					Return _CAP_W
				End Get
			End Property

			Public ReadOnly Property Tipo_PD() As AggregateParameter 
				Get
					If _Tipo_PD_W Is Nothing Then
						_Tipo_PD_W = TearOff.Tipo_PD
					End If
					Return _Tipo_PD_W
				End Get
			End Property

			Public ReadOnly Property Retencao_PD() As AggregateParameter 
				Get
					If _Retencao_PD_W Is Nothing Then
						_Retencao_PD_W = TearOff.Retencao_PD
					End If
					Return _Retencao_PD_W
				End Get
			End Property

			Public ReadOnly Property CodProvDesc() As AggregateParameter 
				Get
					If _CodProvDesc_W Is Nothing Then
						_CodProvDesc_W = TearOff.CodProvDesc
					End If
					Return _CodProvDesc_W
				End Get
			End Property

			Public ReadOnly Property NumProc() As AggregateParameter 
				Get
					If _NumProc_W Is Nothing Then
						_NumProc_W = TearOff.NumProc
					End If
					Return _NumProc_W
				End Get
			End Property

			Public ReadOnly Property NumProcPDC() As AggregateParameter 
				Get
					If _NumProcPDC_W Is Nothing Then
						_NumProcPDC_W = TearOff.NumProcPDC
					End If
					Return _NumProcPDC_W
				End Get
			End Property

			Public ReadOnly Property Cod_pes() As AggregateParameter 
				Get
					If _Cod_pes_W Is Nothing Then
						_Cod_pes_W = TearOff.Cod_pes
					End If
					Return _Cod_pes_W
				End Get
			End Property

			Public ReadOnly Property Nome_pes() As AggregateParameter 
				Get
					If _Nome_pes_W Is Nothing Then
						_Nome_pes_W = TearOff.Nome_pes
					End If
					Return _Nome_pes_W
				End Get
			End Property

			Public ReadOnly Property Reintegrado() As AggregateParameter 
				Get
					If _Reintegrado_W Is Nothing Then
						_Reintegrado_W = TearOff.Reintegrado
					End If
					Return _Reintegrado_W
				End Get
			End Property

			Public ReadOnly Property GeraProcessoEhEstavaVazio() As AggregateParameter 
				Get
					If _GeraProcessoEhEstavaVazio_W Is Nothing Then
						_GeraProcessoEhEstavaVazio_W = TearOff.GeraProcessoEhEstavaVazio
					End If
					Return _GeraProcessoEhEstavaVazio_W
				End Get
			End Property

			Public ReadOnly Property Tipo() As AggregateParameter 
				Get
					If _Tipo_W Is Nothing Then
						_Tipo_W = TearOff.Tipo
					End If
					Return _Tipo_W
				End Get
			End Property

			Public ReadOnly Property Ord() As AggregateParameter 
				Get
					If _Ord_W Is Nothing Then
						_Ord_W = TearOff.Ord
					End If
					Return _Ord_W
				End Get
			End Property

			Public ReadOnly Property DescCap() As AggregateParameter 
				Get
					If _DescCap_W Is Nothing Then
						_DescCap_W = TearOff.DescCap
					End If
					Return _DescCap_W
				End Get
			End Property

			Public ReadOnly Property DataPgto() As AggregateParameter 
				Get
					If _DataPgto_W Is Nothing Then
						_DataPgto_W = TearOff.DataPgto
					End If
					Return _DataPgto_W
				End Get
			End Property

			Public ReadOnly Property NumCapRH() As AggregateParameter 
				Get
					If _NumCapRH_W Is Nothing Then
						_NumCapRH_W = TearOff.NumCapRH
					End If
					Return _NumCapRH_W
				End Get
			End Property

			Public ReadOnly Property NumResFer() As AggregateParameter 
				Get
					If _NumResFer_W Is Nothing Then
						_NumResFer_W = TearOff.NumResFer
					End If
					Return _NumResFer_W
				End Get
			End Property

			Public ReadOnly Property DataAnoAqFerias() As AggregateParameter 
				Get
					If _DataAnoAqFerias_W Is Nothing Then
						_DataAnoAqFerias_W = TearOff.DataAnoAqFerias
					End If
					Return _DataAnoAqFerias_W
				End Get
			End Property

			Public ReadOnly Property DataRetorno() As AggregateParameter 
				Get
					If _DataRetorno_W Is Nothing Then
						_DataRetorno_W = TearOff.DataRetorno
					End If
					Return _DataRetorno_W
				End Get
			End Property

			Public ReadOnly Property NumReintegracao() As AggregateParameter 
				Get
					If _NumReintegracao_W Is Nothing Then
						_NumReintegracao_W = TearOff.NumReintegracao
					End If
					Return _NumReintegracao_W
				End Get
			End Property

			Public ReadOnly Property DataRescisao() As AggregateParameter 
				Get
					If _DataRescisao_W Is Nothing Then
						_DataRescisao_W = TearOff.DataRescisao
					End If
					Return _DataRescisao_W
				End Get
			End Property

			Public ReadOnly Property ContabilizaPagadora_CapEmp() As AggregateParameter 
				Get
					If _ContabilizaPagadora_CapEmp_W Is Nothing Then
						_ContabilizaPagadora_CapEmp_W = TearOff.ContabilizaPagadora_CapEmp
					End If
					Return _ContabilizaPagadora_CapEmp_W
				End Get
			End Property

			Public ReadOnly Property Tipo_RatRes() As AggregateParameter 
				Get
					If _Tipo_RatRes_W Is Nothing Then
						_Tipo_RatRes_W = TearOff.Tipo_RatRes
					End If
					Return _Tipo_RatRes_W
				End Get
			End Property

			Public ReadOnly Property Complementar_Res() As AggregateParameter 
				Get
					If _Complementar_Res_W Is Nothing Then
						_Complementar_Res_W = TearOff.Complementar_Res
					End If
					Return _Complementar_Res_W
				End Get
			End Property

			''' <summary>
			''' One slot per column. Nothing means this clause has registered no aggregate for that
			''' column since the last reset.
			''' </summary>
			Private _Liquido_W As AggregateParameter = Nothing
			Private _EmpresaLot_W As AggregateParameter = Nothing
			Private _EmpresaContab_W As AggregateParameter = Nothing
			Private _EmpresaPagamento_W As AggregateParameter = Nothing
			Private _EmpresaProc_W As AggregateParameter = Nothing
			Private _ObraLot_W As AggregateParameter = Nothing
			Private _ObraContab_W As AggregateParameter = Nothing
			Private _ObraPagamento_W As AggregateParameter = Nothing
			Private _ObraProc_W As AggregateParameter = Nothing
			Private _DataFolha_W As AggregateParameter = Nothing
			Private _TipoFolha_W As AggregateParameter = Nothing
			Private _Valor_W As AggregateParameter = Nothing
			Private _Valor_Pag_W As AggregateParameter = Nothing
			Private _CAP_W As AggregateParameter = Nothing
			Private _Tipo_PD_W As AggregateParameter = Nothing
			Private _Retencao_PD_W As AggregateParameter = Nothing
			Private _CodProvDesc_W As AggregateParameter = Nothing
			Private _NumProc_W As AggregateParameter = Nothing
			Private _NumProcPDC_W As AggregateParameter = Nothing
			Private _Cod_pes_W As AggregateParameter = Nothing
			Private _Nome_pes_W As AggregateParameter = Nothing
			Private _Reintegrado_W As AggregateParameter = Nothing
			Private _GeraProcessoEhEstavaVazio_W As AggregateParameter = Nothing
			Private _Tipo_W As AggregateParameter = Nothing
			Private _Ord_W As AggregateParameter = Nothing
			Private _DescCap_W As AggregateParameter = Nothing
			Private _DataPgto_W As AggregateParameter = Nothing
			Private _NumCapRH_W As AggregateParameter = Nothing
			Private _NumResFer_W As AggregateParameter = Nothing
			Private _DataAnoAqFerias_W As AggregateParameter = Nothing
			Private _DataRetorno_W As AggregateParameter = Nothing
			Private _NumReintegracao_W As AggregateParameter = Nothing
			Private _DataRescisao_W As AggregateParameter = Nothing
			Private _ContabilizaPagadora_CapEmp_W As AggregateParameter = Nothing
			Private _Tipo_RatRes_W As AggregateParameter = Nothing
			''' <summary>
			''' The last of the 36 aggregate slots. AggregateClauseReset must clear it along with
			''' the rest.
			''' </summary>
			Private _Complementar_Res_W As AggregateParameter = Nothing

			''' <summary>
			''' Clears every cached aggregate parameter and flushes the Query's list together, for
			''' the same reason as WhereClauseReset.
			''' </summary>
			Public Sub AggregateClauseReset()

			' 36 assignments, one per slot. Leaving one out would let that property keep returning
			' a parameter after the Query's list is flushed.
			_Liquido_W = Nothing
			_EmpresaLot_W = Nothing
			_EmpresaContab_W = Nothing
			_EmpresaPagamento_W = Nothing
			_EmpresaProc_W = Nothing
			_ObraLot_W = Nothing
			_ObraContab_W = Nothing
			_ObraPagamento_W = Nothing
			_ObraProc_W = Nothing
			_DataFolha_W = Nothing
			_TipoFolha_W = Nothing
			_Valor_W = Nothing
			_Valor_Pag_W = Nothing
			_CAP_W = Nothing
			_Tipo_PD_W = Nothing
			_Retencao_PD_W = Nothing
			_CodProvDesc_W = Nothing
			_NumProc_W = Nothing
			_NumProcPDC_W = Nothing
			_Cod_pes_W = Nothing
			_Nome_pes_W = Nothing
			_Reintegrado_W = Nothing
			_GeraProcessoEhEstavaVazio_W = Nothing
			_Tipo_W = Nothing
			_Ord_W = Nothing
			_DescCap_W = Nothing
			_DataPgto_W = Nothing
			_NumCapRH_W = Nothing
			_NumResFer_W = Nothing
			_DataAnoAqFerias_W = Nothing
			_DataRetorno_W = Nothing
			_NumReintegracao_W = Nothing
			_DataRescisao_W = Nothing
			_ContabilizaPagadora_CapEmp_W = Nothing
			_Tipo_RatRes_W = Nothing
			_Complementar_Res_W = Nothing
				' Flushed after the caches are cleared, so the next read registers a fresh
				' parameter.
				Me._entity.Query.FlushAggregateParameters()

			End Sub
	
			''' <summary>
			''' The entity whose Query receives the aggregates. It is fixed when the clause is
			''' constructed.
			''' </summary>
			Private _entity As BusinessEntity
			''' <summary>
			''' Kept through AggregateClauseReset for the same reason as the where tear-off.
			''' </summary>
			Private _tearOff As TearOffAggregateParameter

		End Class

		#End Region	

End Class
