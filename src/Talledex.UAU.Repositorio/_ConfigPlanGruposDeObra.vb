' Binds one table, named by QuerySource, to an ADO recordset held by the base entity. Typed
' properties read and write columns of the current row, and their string twins map an empty string
' to a database null. Inserts, updates and deletes are built by the overridden command factories
' from one fixed, ordered list of thirteen parameters. The Info-based methods validate the key
' first, then copy data between an Info object and the current row or pass it to the base class.
' Where, Aggregate and Joins hand out lazily created helpers that register conditions in the
' entity's shared Query, so reading one of their properties changes the next query until the
' matching reset runs.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices


Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB

''' <summary>
''' Declared MustInherit, so callers work through a derived entity. Row data and cursor state live
''' in the base recordset. This class adds per-column accessors, SQL command builders and query
''' helper objects that all act on the same base Query and DefaultView.
''' </summary>
Public MustInherit Class _ConfigPlanGruposDeObra
		Inherits SqlClientEntity

		''' <summary>
		''' Holds one Field slot per column. Every typed getter and setter passes the slot to
		''' GetField together with the column name, so both must refer to the same column.
		''' </summary>
		Private fields As New MyFields
		''' <summary>
		''' Created on the first read of Where and kept for the life of the entity, so any condition
		''' cached inside it outlives single queries until WhereClauseReset runs.
		''' </summary>
		Private _whereClause As WhereClause = Nothing
		''' <summary>
		''' Created on the first read of Aggregate. Like the where clause, it caches the parameters
		''' it has already registered until AggregateClauseReset clears them.
		''' </summary>
		Private _aggregateClause As AggregateClause = Nothing
		''' <summary>
		''' Created on the first read of Joins, which at that moment also hands it to
		''' Query.SetJoins. Replacing this field later would leave the Query holding the old list.
		''' </summary>
		Private _joins As JoinsProxy = Nothing

		Public Sub New()
			MyBase.New

			' Every SQL text built in this class takes its table name from QuerySource: LoadAll,
			' LoadByPrimaryKey, the insert and the delete. The join tear-offs instead pass the
			' table name as a literal string, so renaming here does not change them.
			Me.QuerySource = "ConfigPlanGruposDeObra"
		End Sub

		''' <summary>
		''' Only forwards to the base, which appends an empty row. Callers that want the key lookup
		''' and the field copy use the Info overload below.
		''' </summary>
		Public Overrides Sub AddNew()
			MyBase.AddNew
		End Sub

		''' <summary>
		''' Reads every row of the table. The statement has no placeholders, so the parameter
		''' dictionary stays Nothing and LoadFromSql receives no values to bind.
		''' </summary>
		Public Function LoadAll() As Boolean
			Dim parameters As ListDictionary = Nothing
			Return MyBase.LoadFromSql("SELECT * FROM " + QuerySource, parameters, CommandTypeEnum.adCmdText)
		End Function

		''' <summary>
		''' Loads at most the row whose key equals the argument. The SQL text is assembled in three
		''' pieces: parameter declarations built from the dictionary, the SELECT prefix ending in
		''' "WHERE ", then the key predicate from GetWherePrimaryKey.
		''' </summary>
		Public Overridable Function LoadByPrimaryKey( _
					ByVal CodGrpObra_cvgo As String) As Boolean

			Dim parameters As ListDictionary = New ListDictionary()
			' Binds the caller's value under the @-prefixed key parameter, a VarChar of size 30.
			' The generated declarations and the predicate both depend on this single dictionary
			' entry.
			parameters.Add(_ConfigPlanGruposDeObra.Parameters.CodGrpObra_cvgo,CodGrpObra_cvgo)
			Dim sqlPK As String = ""
			' The declarations come from the same dictionary that is later passed to LoadFromSql,
			' so the names declared in the text and the values bound at execution stay in step.
			Dim strParametros As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
			' At this point sqlPK is still empty, so this append ends the text with "WHERE " and
			' no condition yet.
			strParametros = strParametros & _
			"SELECT * FROM [" & QuerySource & "] WHERE " & sqlPK

			' The key predicate is only computed here, after the SELECT prefix was built. It joins
			' the text in the next append, which must stay after this assignment.
			sqlPK = GetWherePrimaryKey


			strParametros = strParametros & sqlPK


			' The command type is plain text, because the declarations and the SELECT are sent
			' together as one batch.
			Return MyBase.LoadFromSql(strParametros, parameters, CommandTypeEnum.adCmdText)
		End Function


		''' <summary>
		''' Cache for the COM-facing column name object. It stays Nothing until ColumnNamesCOM is
		''' first called, then one instance is reused.
		''' </summary>
		Private ks As ConfigPlanGruposDeObraColumnNames
		''' <summary>
		''' COM clients can't reach the constants of ColumnNames, which is marked ComVisible(False).
		''' This method gives them an instance of the ComClass variant that returns the same names
		''' through properties.
		''' </summary>
		Public Function ColumnNamesCOM() As ConfigPlanGruposDeObraColumnNames

			If ks Is Nothing Then
				ks = New ConfigPlanGruposDeObraColumnNames
			End If

			Return ks

		End Function

		''' <summary>
		''' Key column, read and written as a string on the current row. Its parameter is a VarChar
		''' of size 30, which is the width the database side is declared with.
		''' </summary>
		Public Overridable Property CodGrpObra_cvgo() As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.CodGrpObra_cvgo, ColumnNames.CodGrpObra_cvgo))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.CodGrpObra_cvgo, ColumnNames.CodGrpObra_cvgo),Value)
			End Set
		End Property

		''' <summary>
		''' Each Byte column here is bound as a TinyInt parameter, whose range of 0 to 255 matches
		''' the Byte type exactly, so the typed setter can never send a value the column type can't
		''' hold.
		''' </summary>
		Public Overridable Property TipoPlanejamentoVerba_cvgo() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.TipoPlanejamentoVerba_cvgo, ColumnNames.TipoPlanejamentoVerba_cvgo))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.TipoPlanejamentoVerba_cvgo, ColumnNames.TipoPlanejamentoVerba_cvgo),Value)
			End Set
		End Property

		''' <summary>
		''' Follows the same GetField pattern as the column above. Writes act on the current row, so
		''' the cursor must be positioned first, for example by Item or a load.
		''' </summary>
		Public Overridable Property TipoPlanejamentoFisico_cvgo() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.TipoPlanejamentoFisico_cvgo, ColumnNames.TipoPlanejamentoFisico_cvgo))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.TipoPlanejamentoFisico_cvgo, ColumnNames.TipoPlanejamentoFisico_cvgo),Value)
			End Set
		End Property

		Public Overridable Property TestarCategInsumos_cvgo() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.TestarCategInsumos_cvgo, ColumnNames.TestarCategInsumos_cvgo))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.TestarCategInsumos_cvgo, ColumnNames.TestarCategInsumos_cvgo),Value)
			End Set
		End Property

		''' <summary>
		''' Another TinyInt-backed column. A null in the database should be checked through
		''' s_DiaUtilGantt_cvgo or IsColumnNull rather than through this Byte getter.
		''' </summary>
		Public Overridable Property DiaUtilGantt_cvgo() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.DiaUtilGantt_cvgo, ColumnNames.DiaUtilGantt_cvgo))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.DiaUtilGantt_cvgo, ColumnNames.DiaUtilGantt_cvgo),Value)
			End Set
		End Property

		Public Overridable Property ValidarCustoGestao_cvgo() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.ValidarCustoGestao_cvgo, ColumnNames.ValidarCustoGestao_cvgo))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.ValidarCustoGestao_cvgo, ColumnNames.ValidarCustoGestao_cvgo),Value)
			End Set
		End Property

		Public Overridable Property ControlarEstornoPlan_cvgo() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.ControlarEstornoPlan_cvgo, ColumnNames.ControlarEstornoPlan_cvgo))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.ControlarEstornoPlan_cvgo, ColumnNames.ControlarEstornoPlan_cvgo),Value)
			End Set
		End Property

		Public Overridable Property NaoControlarSolicitacaoAprovPlan_cvgo() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.NaoControlarSolicitacaoAprovPlan_cvgo, ColumnNames.NaoControlarSolicitacaoAprovPlan_cvgo))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.NaoControlarSolicitacaoAprovPlan_cvgo, ColumnNames.NaoControlarSolicitacaoAprovPlan_cvgo),Value)
			End Set
		End Property

		''' <summary>
		''' Same Byte mapping. AddNew and GetInfoData copy this column along with all the others, so
		''' adding or removing a column means editing those lists as well as CreateParameters.
		''' </summary>
		Public Overridable Property ApropriarCustoAutomatico_cvgo() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.ApropriarCustoAutomatico_cvgo, ColumnNames.ApropriarCustoAutomatico_cvgo))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.ApropriarCustoAutomatico_cvgo, ColumnNames.ApropriarCustoAutomatico_cvgo),Value)
			End Set
		End Property

		Public Overridable Property ApropriarCustoPorPgto_cvgo() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.ApropriarCustoPorPgto_cvgo, ColumnNames.ApropriarCustoPorPgto_cvgo))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.ApropriarCustoPorPgto_cvgo, ColumnNames.ApropriarCustoPorPgto_cvgo),Value)
			End Set
		End Property

		Public Overridable Property ApontarSIAplicacaoMaterial_cvgo() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.ApontarSIAplicacaoMaterial_cvgo, ColumnNames.ApontarSIAplicacaoMaterial_cvgo))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.ApontarSIAplicacaoMaterial_cvgo, ColumnNames.ApontarSIAplicacaoMaterial_cvgo),Value)
			End Set
		End Property

		''' <summary>
		''' Same Byte mapping. Its TinyInt parameter shares its position in CreateParameters with
		''' the column order of the generated INSERT.
		''' </summary>
		Public Overridable Property ControlarLimite_cvgo() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.ControlarLimite_cvgo, ColumnNames.ControlarLimite_cvgo))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.ControlarLimite_cvgo, ColumnNames.ControlarLimite_cvgo),Value)
			End Set
		End Property

		Public Overridable Property ConsumirSaldoListaFatDireto_cvgo() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.ConsumirSaldoListaFatDireto_cvgo, ColumnNames.ConsumirSaldoListaFatDireto_cvgo))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.ConsumirSaldoListaFatDireto_cvgo, ColumnNames.ConsumirSaldoListaFatDireto_cvgo),Value)
			End Set
		End Property

		''' <summary>
		''' String view of the key. A null column reads as an empty string, and the null check runs
		''' before the typed read, so the string getter never reads a null value.
		''' </summary>
		Public Overridable Property s_CodGrpObra_cvgo() As String
			Get
				If Me.IsColumnNull(ColumnNames.CodGrpObra_cvgo) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.CodGrpObra_cvgo, ColumnNames.CodGrpObra_cvgo))
				End If
			End Get
			Set(ByVal Value As String)
				' In VB a Nothing string compares equal to String.Empty, so assigning either "" or
				' Nothing stores a database null rather than a string.
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.CodGrpObra_cvgo)
				Else
					' Non-empty values go through the typed property, so the same GetField path
					' and column name are used as for direct writes.
					Me.CodGrpObra_cvgo = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' The same null rule for a Byte column. Assigning "" stores null and reading it back gives
		''' "". Any other text is converted by SetByteAsString and then stored through
		''' TipoPlanejamentoVerba_cvgo.
		''' </summary>
		Public Overridable Property s_TipoPlanejamentoVerba_cvgo() As String
			Get
				If Me.IsColumnNull(ColumnNames.TipoPlanejamentoVerba_cvgo) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoPlanejamentoVerba_cvgo, ColumnNames.TipoPlanejamentoVerba_cvgo))
				End If
			End Get
			Set(ByVal Value As String)
				' Only an exact empty string, or Nothing, maps to null. Text such as a single
				' space goes on to the byte conversion instead.
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.TipoPlanejamentoVerba_cvgo)
				Else
					Me.TipoPlanejamentoVerba_cvgo = MyBase.SetByteAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_TipoPlanejamentoFisico_cvgo() As String
			Get
				If Me.IsColumnNull(ColumnNames.TipoPlanejamentoFisico_cvgo) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoPlanejamentoFisico_cvgo, ColumnNames.TipoPlanejamentoFisico_cvgo))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.TipoPlanejamentoFisico_cvgo)
				Else
					Me.TipoPlanejamentoFisico_cvgo = MyBase.SetByteAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_TestarCategInsumos_cvgo() As String
			Get
				If Me.IsColumnNull(ColumnNames.TestarCategInsumos_cvgo) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.TestarCategInsumos_cvgo, ColumnNames.TestarCategInsumos_cvgo))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.TestarCategInsumos_cvgo)
				Else
					Me.TestarCategInsumos_cvgo = MyBase.SetByteAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' Null reads as "", and a stored value is formatted by GetByteAsString. An empty string is
		''' therefore ambiguous only if the converter itself could return "".
		''' </summary>
		Public Overridable Property s_DiaUtilGantt_cvgo() As String
			Get
				If Me.IsColumnNull(ColumnNames.DiaUtilGantt_cvgo) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.DiaUtilGantt_cvgo, ColumnNames.DiaUtilGantt_cvgo))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.DiaUtilGantt_cvgo)
				Else
					Me.DiaUtilGantt_cvgo = MyBase.SetByteAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_ValidarCustoGestao_cvgo() As String
			Get
				If Me.IsColumnNull(ColumnNames.ValidarCustoGestao_cvgo) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.ValidarCustoGestao_cvgo, ColumnNames.ValidarCustoGestao_cvgo))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.ValidarCustoGestao_cvgo)
				Else
					Me.ValidarCustoGestao_cvgo = MyBase.SetByteAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_ControlarEstornoPlan_cvgo() As String
			Get
				If Me.IsColumnNull(ColumnNames.ControlarEstornoPlan_cvgo) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.ControlarEstornoPlan_cvgo, ColumnNames.ControlarEstornoPlan_cvgo))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.ControlarEstornoPlan_cvgo)
				Else
					Me.ControlarEstornoPlan_cvgo = MyBase.SetByteAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' Same pattern for a column whose name starts with Nao. The string twin follows the
		''' identical null rule, so no value inversion happens in this layer.
		''' </summary>
		Public Overridable Property s_NaoControlarSolicitacaoAprovPlan_cvgo() As String
			Get
				If Me.IsColumnNull(ColumnNames.NaoControlarSolicitacaoAprovPlan_cvgo) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.NaoControlarSolicitacaoAprovPlan_cvgo, ColumnNames.NaoControlarSolicitacaoAprovPlan_cvgo))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.NaoControlarSolicitacaoAprovPlan_cvgo)
				Else
					Me.NaoControlarSolicitacaoAprovPlan_cvgo = MyBase.SetByteAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_ApropriarCustoAutomatico_cvgo() As String
			Get
				If Me.IsColumnNull(ColumnNames.ApropriarCustoAutomatico_cvgo) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.ApropriarCustoAutomatico_cvgo, ColumnNames.ApropriarCustoAutomatico_cvgo))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.ApropriarCustoAutomatico_cvgo)
				Else
					Me.ApropriarCustoAutomatico_cvgo = MyBase.SetByteAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_ApropriarCustoPorPgto_cvgo() As String
			Get
				If Me.IsColumnNull(ColumnNames.ApropriarCustoPorPgto_cvgo) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.ApropriarCustoPorPgto_cvgo, ColumnNames.ApropriarCustoPorPgto_cvgo))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.ApropriarCustoPorPgto_cvgo)
				Else
					Me.ApropriarCustoPorPgto_cvgo = MyBase.SetByteAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_ApontarSIAplicacaoMaterial_cvgo() As String
			Get
				If Me.IsColumnNull(ColumnNames.ApontarSIAplicacaoMaterial_cvgo) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.ApontarSIAplicacaoMaterial_cvgo, ColumnNames.ApontarSIAplicacaoMaterial_cvgo))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.ApontarSIAplicacaoMaterial_cvgo)
				Else
					Me.ApontarSIAplicacaoMaterial_cvgo = MyBase.SetByteAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_ControlarLimite_cvgo() As String
			Get
				If Me.IsColumnNull(ColumnNames.ControlarLimite_cvgo) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.ControlarLimite_cvgo, ColumnNames.ControlarLimite_cvgo))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.ControlarLimite_cvgo)
				Else
					Me.ControlarLimite_cvgo = MyBase.SetByteAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' Last of the string twins. All thirteen follow the same null-to-empty mapping, so code
		''' using the s_ properties can treat "" uniformly as "no value".
		''' </summary>
		Public Overridable Property s_ConsumirSaldoListaFatDireto_cvgo() As String
			Get
				If Me.IsColumnNull(ColumnNames.ConsumirSaldoListaFatDireto_cvgo) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.ConsumirSaldoListaFatDireto_cvgo, ColumnNames.ConsumirSaldoListaFatDireto_cvgo))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.ConsumirSaldoListaFatDireto_cvgo)
				Else
					Me.ConsumirSaldoListaFatDireto_cvgo = MyBase.SetByteAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' Builds an INSERT whose column list and positional "?" markers are both taken from the
		''' parameters that CreateParameters appended. Column order and placeholder order therefore
		''' match by construction.
		''' </summary>
		Protected Overrides Function GetInsertCommand() As Command

			Dim cmd As Command = New CommandClass()
			Dim campos As New System.Text.StringBuilder()
			Dim valores As New System.Text.StringBuilder()

			cmd.CommandType = CommandTypeEnum.adCmdText
			CreateParameters(cmd)

			' Each parameter name loses its "@" and is bracketed. For "@DiaUtilGantt_cvgo" the
			' column text gets "[DiaUtilGantt_cvgo]," and the values text gets "?,". After
			' thirteen parameters each list has thirteen entries.
			For Each param As UAUADODB.Parameter In cmd.Parameters
				campos.Append("[")
				campos.Append(param.Name.Replace("@", ""))
				campos.Append("],")
				valores.Append("?,")
			Next

			' ToString(0, Length - 1) drops the trailing comma. It relies on CreateParameters
			' always adding parameters, because with none the length would be zero and the call
			' would fail.
			cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, campos.ToString(0, campos.Length - 1), valores.ToString(0, valores.Length - 1))

			Return cmd
		End Function

		''' <summary>
		''' The UPDATE text comes from the base GetSQLUpdate, which receives the same ordered
		''' parameter collection that the insert uses.
		''' </summary>
		Protected Overrides Function GetUpdateCommand() As Command

			Dim cmd As Command = New CommandClass()
			cmd.CommandType = CommandTypeEnum.adCmdText
			CreateParameters(cmd)

			cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

			Return cmd
		End Function

		''' <summary>
		''' Only the key parameter is appended, so the generated declarations and the base predicate
		''' can reference nothing but CodGrpObra_cvgo.
		''' </summary>
		Protected Overrides Function GetDeleteCommand() As Command

			Dim cmd As Command = New CommandClass()
			cmd.CommandType = CommandTypeEnum.adCmdText

			cmd.Parameters.Append(_ConfigPlanGruposDeObra.Parameters.CodGrpObra_cvgo)

			' The declaration text is written first and the DELETE is concatenated after it, so
			' both run as one text batch.
			cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
			cmd.CommandText = cmd.CommandText & "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

			Return cmd
		End Function

		''' <summary>
		''' Defines the single parameter order shared by the insert and the update. A new column
		''' must be added here as well as in Parameters, ColumnNames, MyFields and the copy lists,
		''' or it will be left out of writes.
		''' </summary>
		Private Sub CreateParameters(ByVal cmd As Command)

			cmd.Parameters.Append(_ConfigPlanGruposDeObra.Parameters.CodGrpObra_cvgo)
			cmd.Parameters.Append(_ConfigPlanGruposDeObra.Parameters.TipoPlanejamentoVerba_cvgo)
			cmd.Parameters.Append(_ConfigPlanGruposDeObra.Parameters.TipoPlanejamentoFisico_cvgo)
			cmd.Parameters.Append(_ConfigPlanGruposDeObra.Parameters.TestarCategInsumos_cvgo)
			cmd.Parameters.Append(_ConfigPlanGruposDeObra.Parameters.DiaUtilGantt_cvgo)
			cmd.Parameters.Append(_ConfigPlanGruposDeObra.Parameters.ValidarCustoGestao_cvgo)
			cmd.Parameters.Append(_ConfigPlanGruposDeObra.Parameters.ControlarEstornoPlan_cvgo)
			cmd.Parameters.Append(_ConfigPlanGruposDeObra.Parameters.NaoControlarSolicitacaoAprovPlan_cvgo)
			cmd.Parameters.Append(_ConfigPlanGruposDeObra.Parameters.ApropriarCustoAutomatico_cvgo)
			cmd.Parameters.Append(_ConfigPlanGruposDeObra.Parameters.ApropriarCustoPorPgto_cvgo)
			cmd.Parameters.Append(_ConfigPlanGruposDeObra.Parameters.ApontarSIAplicacaoMaterial_cvgo)
			cmd.Parameters.Append(_ConfigPlanGruposDeObra.Parameters.ControlarLimite_cvgo)
			cmd.Parameters.Append(_ConfigPlanGruposDeObra.Parameters.ConsumirSaldoListaFatDireto_cvgo)

		End Sub

		''' <summary>
		''' Names the one key column. The delete and the key lookup bind only this column's
		''' parameter, which is consistent with this one-element array.
		''' </summary>
		Protected Overrides Function GetPrimaryKeyFields() As String()
			Return New String() {"CodGrpObra_cvgo"}
		End Function

		''' <summary>
		''' Moves the recordset cursor by rewinding and stepping forward, so each call costs up to
		''' RowCount moves whatever the current position is.
		''' </summary>
		Public Sub Item(ByVal Index As Integer)
			Dim i As Integer

			' The cursor index is zero-based. With RowCount 3, Index 2 makes two moves and lands
			' on the third row. Index 3 or more makes two moves from the first row, which goes
			' to the last row. Index 0 or any negative value stays on the first row.
			If Index >= MyBase.RowCount Then
				' With RowCount 0, any Index of 0 or more takes this branch. The loop then runs
				' from 0 to -2, which does no iterations, so only the rewind happens.
				MyBase.Rewind()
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
		''' The first read creates the proxy and registers it with the Query. Later reads return
		''' that same instance, so joins added through it stay attached to this entity's Query.
		''' </summary>
		Public ReadOnly Property Joins() As JoinsProxy
			Get
				If _joins Is Nothing Then
					_joins = New JoinsProxy()
					MyBase.Query.SetJoins(_joins)
				End If

				Return _joins
			End Get
		End Property

		''' <summary>
		''' The only check is ValidaDadosNotNull. Catch and Throw rethrow the original exception
		''' unchanged, so callers see ExceptionValoresInvalidos itself.
		''' </summary>
		Private Sub ValidaDados(ByVal objConfigPlanGruposDeObraInfo As ConfigPlanGruposDeObraInfo)
			Try
				ValidaDadosNotNull(objConfigPlanGruposDeObraInfo)
			Catch ex As Exception
				Throw
			End Try
		End Sub

		Private Sub ValidaDELETE(ByVal CodGrpObra_cvgo As String)
		End Sub

		''' <summary>
		''' Collects invalid field names into a comma-terminated list. With a Nothing key, the list
		''' is "CodGrpObra_cvgo," and is passed as the second argument of the exception.
		''' </summary>
		Private Sub ValidaDadosNotNull(ByVal objConfigPlanGruposDeObraInfo As ConfigPlanGruposDeObraInfo)
			Dim camposInvalidos As String = ""
			Try
				' Only the key is tested. An empty but non-Nothing string passes this check.
				If objConfigPlanGruposDeObraInfo.CodGrpObra_cvgo Is Nothing Then
					camposInvalidos &= "CodGrpObra_cvgo,"
				End If

				If camposInvalidos <> "" Then
					Throw New ExceptionValoresInvalidos("", camposInvalidos)
				End If
			Catch ex As Exception
				Throw
			End Try
		End Sub

		''' <summary>
		''' Acts as an in-memory upsert. If rows are loaded it first looks for the key, adds a row
		''' only when the lookup ends at EOF, and then overwrites every column of whichever row is
		''' current.
		''' </summary>
		Public Overloads Sub AddNew(ByVal objConfigPlanGruposDeObraInfo As ConfigPlanGruposDeObraInfo)
			Try
				ValidaDados(objConfigPlanGruposDeObraInfo)

				' With no rows loaded there is nothing to search, so the code adds directly and
				' skips FindByPrimaryKey.
				If MyBase.RowCount <> 0 Then
					MyBase.FindByPrimaryKey(objConfigPlanGruposDeObraInfo)
					' EOF after the lookup means no loaded row has this key. When the key is
					' found, the cursor stays on that row and the assignments below replace its
					' values.
					If DirectCast(Me.DefaultView, RecordsetClass).EOF Then
						MyBase.AddNew()
					End If
				Else
					MyBase.AddNew()
				End If

				' All thirteen columns are assigned through the typed setters, including the key,
				' so a found row keeps its key value and a new row receives it.
				CodGrpObra_cvgo = objConfigPlanGruposDeObraInfo.CodGrpObra_cvgo
				TipoPlanejamentoVerba_cvgo = objConfigPlanGruposDeObraInfo.TipoPlanejamentoVerba_cvgo
				TipoPlanejamentoFisico_cvgo = objConfigPlanGruposDeObraInfo.TipoPlanejamentoFisico_cvgo
				TestarCategInsumos_cvgo = objConfigPlanGruposDeObraInfo.TestarCategInsumos_cvgo
				DiaUtilGantt_cvgo = objConfigPlanGruposDeObraInfo.DiaUtilGantt_cvgo
				ValidarCustoGestao_cvgo = objConfigPlanGruposDeObraInfo.ValidarCustoGestao_cvgo
				ControlarEstornoPlan_cvgo = objConfigPlanGruposDeObraInfo.ControlarEstornoPlan_cvgo
				NaoControlarSolicitacaoAprovPlan_cvgo = objConfigPlanGruposDeObraInfo.NaoControlarSolicitacaoAprovPlan_cvgo
				ApropriarCustoAutomatico_cvgo = objConfigPlanGruposDeObraInfo.ApropriarCustoAutomatico_cvgo
				ApropriarCustoPorPgto_cvgo = objConfigPlanGruposDeObraInfo.ApropriarCustoPorPgto_cvgo
				ApontarSIAplicacaoMaterial_cvgo = objConfigPlanGruposDeObraInfo.ApontarSIAplicacaoMaterial_cvgo
				ControlarLimite_cvgo = objConfigPlanGruposDeObraInfo.ControlarLimite_cvgo
				ConsumirSaldoListaFatDireto_cvgo = objConfigPlanGruposDeObraInfo.ConsumirSaldoListaFatDireto_cvgo
			Catch ex As Exception
				Throw
			End Try
		End Sub

		''' <summary>
		''' Validates the key, then lets the base class insert from the Info object. The loaded
		''' recordset is not changed by anything in this method.
		''' </summary>
		Public Overloads Sub Insert(ByVal objConfigPlanGruposDeObraInfo As ConfigPlanGruposDeObraInfo)
			Try
				ValidaDados(objConfigPlanGruposDeObraInfo)
				MyBase.Insert(objConfigPlanGruposDeObraInfo)
			Catch ex As Exception
				Throw
			End Try
		End Sub

		''' <summary>
		''' Same flow as Insert: validation of the key first, then the base Alter with the whole
		''' Info object.
		''' </summary>
		Public Overloads Sub Alter(ByVal objConfigPlanGruposDeObraInfo As ConfigPlanGruposDeObraInfo)
			Try
				ValidaDados(objConfigPlanGruposDeObraInfo)
				MyBase.Alter(objConfigPlanGruposDeObraInfo)
			Catch ex As Exception
				Throw
			End Try
		End Sub

		''' <summary>
		''' Wraps a bare key in a new Info object whose other fields keep their defaults, then uses
		''' the Info overload. Only the key therefore matters for deletion.
		''' </summary>
		Public Overloads Sub Delete(ByVal CodGrpObra_cvgo As String)
			Try
				ValidaDELETE(CodGrpObra_cvgo)

				Dim objInfo As New ConfigPlanGruposDeObraInfo
				objInfo.CodGrpObra_cvgo = CodGrpObra_cvgo

				Delete(objInfo)
			Catch ex As Exception
				Throw
			End Try
		End Sub

		''' <summary>
		''' Deletes through the base class, then removes the same key from the loaded recordset, if
		''' any rows are loaded, so the in-memory view no longer shows the deleted row.
		''' </summary>
		Public Overloads Sub Delete(ByVal objConfigPlanGruposDeObraInfo As ConfigPlanGruposDeObraInfo)
			Dim objConfigPlanGruposDeObra As New ConfigPlanGruposDeObra
			Try
				ValidaDELETE(objConfigPlanGruposDeObraInfo.CodGrpObra_cvgo)
				MyBase.Delete(objConfigPlanGruposDeObraInfo)

				' With no rows loaded there is no local copy to remove, so the position and filter
				' handling is skipped.
				If MyBase.RowCount <> 0 Then
					' Saves the cursor position and filter before FindByPrimaryKey moves the
					' cursor. RestaurarPosicaoFiltro below must run after the local delete to put
					' them back.
					MyBase.ArmazenarPosicaoEFiltro()

					Dim objInfo As New ConfigPlanGruposDeObraInfo
					objInfo.CodGrpObra_cvgo = objConfigPlanGruposDeObraInfo.CodGrpObra_cvgo
					' A fresh Info object holding only the key is used for the lookup, the same
					' way Delete(String) builds one.
					MyBase.FindByPrimaryKey(objInfo)

					' EOF means the key isn't in the loaded rows, and then nothing local is
					' removed. Otherwise only the current row is deleted and its change is
					' accepted, so it isn't sent to the database again.
					If Not DirectCast(Me.DefaultView, RecordsetClass).EOF Then
						DirectCast(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
						Me.AcceptChanges(AffectEnum.adAffectCurrent)
					End If

					' Runs whether or not a local row was found, so callers get back the position
					' and filter they had before the delete.
					MyBase.RestaurarPosicaoFiltro()
				End If
			Catch ex As Exception
				Throw
			End Try
		End Sub

		''' <summary>
		''' Copies the current row through the typed getters, so whichever row Item,
		''' FindByPrimaryKey or a load last positioned the cursor on is the row returned.
		''' </summary>
		Public Function GetInfoData() As ConfigPlanGruposDeObraInfo
			Dim objInfo As New ConfigPlanGruposDeObraInfo

			' Fields are copied unless the view is at BOF or EOF, which ADO reports when there is no
			' current row. In that case the Info is returned as constructed, with its key left as Nothing.
			If Not DirectCast(Me.DefaultView, RecordsetClass).EOF AndAlso Not DirectCast(Me.DefaultView, RecordsetClass).BOF Then
				objInfo.CodGrpObra_cvgo = CodGrpObra_cvgo
				objInfo.TipoPlanejamentoVerba_cvgo = TipoPlanejamentoVerba_cvgo
				objInfo.TipoPlanejamentoFisico_cvgo = TipoPlanejamentoFisico_cvgo
				objInfo.TestarCategInsumos_cvgo = TestarCategInsumos_cvgo
				objInfo.DiaUtilGantt_cvgo = DiaUtilGantt_cvgo
				objInfo.ValidarCustoGestao_cvgo = ValidarCustoGestao_cvgo
				objInfo.ControlarEstornoPlan_cvgo = ControlarEstornoPlan_cvgo
				objInfo.NaoControlarSolicitacaoAprovPlan_cvgo = NaoControlarSolicitacaoAprovPlan_cvgo
				objInfo.ApropriarCustoAutomatico_cvgo = ApropriarCustoAutomatico_cvgo
				objInfo.ApropriarCustoPorPgto_cvgo = ApropriarCustoPorPgto_cvgo
				objInfo.ApontarSIAplicacaoMaterial_cvgo = ApontarSIAplicacaoMaterial_cvgo
				objInfo.ControlarLimite_cvgo = ControlarLimite_cvgo
				objInfo.ConsumirSaldoListaFatDireto_cvgo = ConsumirSaldoListaFatDireto_cvgo
			End If

			Return objInfo
		End Function

		''' <summary>
		''' Factory properties for the ADO parameters, one per column, with SQL type and size. Each
		''' getter calls the factory on every read instead of caching a parameter.
		''' </summary>
		<ComVisible(False)> _
		Public Class Parameters

			Public Shared ReadOnly Property CodGrpObra_cvgo() As UAUADODB.Parameter
				Get
					' The key is a VarChar of size 30. Keys that are longer than 30 characters
					' won't fit this parameter.
					Return UAUADODBUtil.CriaADODBAParameter("@CodGrpObra_cvgo", SqlDbType.VarChar, 30)
				End Get
			End Property

			Public Shared ReadOnly Property TipoPlanejamentoVerba_cvgo() As UAUADODB.Parameter
				Get
					' TinyInt parameters pass size 0, since the type has a fixed width. TinyInt
					' covers 0 to 255, matching the Byte properties.
					Return UAUADODBUtil.CriaADODBAParameter("@TipoPlanejamentoVerba_cvgo", SqlDbType.TinyInt, 0)
				End Get
			End Property

			Public Shared ReadOnly Property TipoPlanejamentoFisico_cvgo() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@TipoPlanejamentoFisico_cvgo", SqlDbType.TinyInt, 0)
				End Get
			End Property

			Public Shared ReadOnly Property TestarCategInsumos_cvgo() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@TestarCategInsumos_cvgo", SqlDbType.TinyInt, 0)
				End Get
			End Property

			Public Shared ReadOnly Property DiaUtilGantt_cvgo() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@DiaUtilGantt_cvgo", SqlDbType.TinyInt, 0)
				End Get
			End Property

			Public Shared ReadOnly Property ValidarCustoGestao_cvgo() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@ValidarCustoGestao_cvgo", SqlDbType.TinyInt, 0)
				End Get
			End Property

			Public Shared ReadOnly Property ControlarEstornoPlan_cvgo() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@ControlarEstornoPlan_cvgo", SqlDbType.TinyInt, 0)
				End Get
			End Property

			Public Shared ReadOnly Property NaoControlarSolicitacaoAprovPlan_cvgo() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@NaoControlarSolicitacaoAprovPlan_cvgo", SqlDbType.TinyInt, 0)
				End Get
			End Property

			Public Shared ReadOnly Property ApropriarCustoAutomatico_cvgo() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@ApropriarCustoAutomatico_cvgo", SqlDbType.TinyInt, 0)
				End Get
			End Property

			Public Shared ReadOnly Property ApropriarCustoPorPgto_cvgo() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@ApropriarCustoPorPgto_cvgo", SqlDbType.TinyInt, 0)
				End Get
			End Property

			Public Shared ReadOnly Property ApontarSIAplicacaoMaterial_cvgo() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@ApontarSIAplicacaoMaterial_cvgo", SqlDbType.TinyInt, 0)
				End Get
			End Property

			Public Shared ReadOnly Property ControlarLimite_cvgo() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@ControlarLimite_cvgo", SqlDbType.TinyInt, 0)
				End Get
			End Property

			Public Shared ReadOnly Property ConsumirSaldoListaFatDireto_cvgo() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@ConsumirSaldoListaFatDireto_cvgo", SqlDbType.TinyInt, 0)
				End Get
			End Property

		End Class

		''' <summary>
		''' Instance-property mirror of ColumnNames, marked ComClass so COM clients can read the
		''' column names. Each property returns the same text as the matching constant.
		''' </summary>
		<ComClass()> _
		Public Class ConfigPlanGruposDeObraColumnNames

			Public ReadOnly Property CodGrpObra_cvgo() As String
				Get
					Return "CodGrpObra_cvgo"
				End Get
			End Property

			Public ReadOnly Property TipoPlanejamentoVerba_cvgo() As String
				Get
					Return "TipoPlanejamentoVerba_cvgo"
				End Get
			End Property

			Public ReadOnly Property TipoPlanejamentoFisico_cvgo() As String
				Get
					Return "TipoPlanejamentoFisico_cvgo"
				End Get
			End Property

			Public ReadOnly Property TestarCategInsumos_cvgo() As String
				Get
					Return "TestarCategInsumos_cvgo"
				End Get
			End Property

			Public ReadOnly Property DiaUtilGantt_cvgo() As String
				Get
					Return "DiaUtilGantt_cvgo"
				End Get
			End Property

			Public ReadOnly Property ValidarCustoGestao_cvgo() As String
				Get
					Return "ValidarCustoGestao_cvgo"
				End Get
			End Property

			Public ReadOnly Property ControlarEstornoPlan_cvgo() As String
				Get
					Return "ControlarEstornoPlan_cvgo"
				End Get
			End Property

			Public ReadOnly Property NaoControlarSolicitacaoAprovPlan_cvgo() As String
				Get
					Return "NaoControlarSolicitacaoAprovPlan_cvgo"
				End Get
			End Property

			Public ReadOnly Property ApropriarCustoAutomatico_cvgo() As String
				Get
					Return "ApropriarCustoAutomatico_cvgo"
				End Get
			End Property

			Public ReadOnly Property ApropriarCustoPorPgto_cvgo() As String
				Get
					Return "ApropriarCustoPorPgto_cvgo"
				End Get
			End Property

			Public ReadOnly Property ApontarSIAplicacaoMaterial_cvgo() As String
				Get
					Return "ApontarSIAplicacaoMaterial_cvgo"
				End Get
			End Property

			Public ReadOnly Property ControlarLimite_cvgo() As String
				Get
					Return "ControlarLimite_cvgo"
				End Get
			End Property

			Public ReadOnly Property ConsumirSaldoListaFatDireto_cvgo() As String
				Get
					Return "ConsumirSaldoListaFatDireto_cvgo"
				End Get
			End Property

		End Class

		''' <summary>
		''' Compile-time column names used by the typed accessors, the null checks and the where and
		''' aggregate tear-offs. It is hidden from COM, where ColumnNamesCOM takes its place.
		''' </summary>
		<ComVisible(False)> _
		Public Class ColumnNames
			Public Const CodGrpObra_cvgo As String = "CodGrpObra_cvgo"
			Public Const TipoPlanejamentoVerba_cvgo As String = "TipoPlanejamentoVerba_cvgo"
			Public Const TipoPlanejamentoFisico_cvgo As String = "TipoPlanejamentoFisico_cvgo"
			Public Const TestarCategInsumos_cvgo As String = "TestarCategInsumos_cvgo"
			Public Const DiaUtilGantt_cvgo As String = "DiaUtilGantt_cvgo"
			Public Const ValidarCustoGestao_cvgo As String = "ValidarCustoGestao_cvgo"
			Public Const ControlarEstornoPlan_cvgo As String = "ControlarEstornoPlan_cvgo"
			Public Const NaoControlarSolicitacaoAprovPlan_cvgo As String = "NaoControlarSolicitacaoAprovPlan_cvgo"
			Public Const ApropriarCustoAutomatico_cvgo As String = "ApropriarCustoAutomatico_cvgo"
			Public Const ApropriarCustoPorPgto_cvgo As String = "ApropriarCustoPorPgto_cvgo"
			Public Const ApontarSIAplicacaoMaterial_cvgo As String = "ApontarSIAplicacaoMaterial_cvgo"
			Public Const ControlarLimite_cvgo As String = "ControlarLimite_cvgo"
			Public Const ConsumirSaldoListaFatDireto_cvgo As String = "ConsumirSaldoListaFatDireto_cvgo"
		End Class

		''' <summary>
		''' Plain per-column Field slots with no logic of their own. Only GetField calls read them,
		''' always together with the matching column name.
		''' </summary>
		Private Class MyFields
			Private _CodGrpObra_cvgo As Field
			Private _TipoPlanejamentoVerba_cvgo As Field
			Private _TipoPlanejamentoFisico_cvgo As Field
			Private _TestarCategInsumos_cvgo As Field
			Private _DiaUtilGantt_cvgo As Field
			Private _ValidarCustoGestao_cvgo As Field
			Private _ControlarEstornoPlan_cvgo As Field
			Private _NaoControlarSolicitacaoAprovPlan_cvgo As Field
			Private _ApropriarCustoAutomatico_cvgo As Field
			Private _ApropriarCustoPorPgto_cvgo As Field
			Private _ApontarSIAplicacaoMaterial_cvgo As Field
			Private _ControlarLimite_cvgo As Field
			Private _ConsumirSaldoListaFatDireto_cvgo As Field

			Public Property CodGrpObra_cvgo() As Field
				Get
					Return _CodGrpObra_cvgo
				End Get
				Set(ByVal Value As Field)
					_CodGrpObra_cvgo = Value
				End Set
			End Property

			Public Property TipoPlanejamentoVerba_cvgo() As Field
				Get
					Return _TipoPlanejamentoVerba_cvgo
				End Get
				Set(ByVal Value As Field)
					_TipoPlanejamentoVerba_cvgo = Value
				End Set
			End Property

			Public Property TipoPlanejamentoFisico_cvgo() As Field
				Get
					Return _TipoPlanejamentoFisico_cvgo
				End Get
				Set(ByVal Value As Field)
					_TipoPlanejamentoFisico_cvgo = Value
				End Set
			End Property

			Public Property TestarCategInsumos_cvgo() As Field
				Get
					Return _TestarCategInsumos_cvgo
				End Get
				Set(ByVal Value As Field)
					_TestarCategInsumos_cvgo = Value
				End Set
			End Property

			Public Property DiaUtilGantt_cvgo() As Field
				Get
					Return _DiaUtilGantt_cvgo
				End Get
				Set(ByVal Value As Field)
					_DiaUtilGantt_cvgo = Value
				End Set
			End Property

			Public Property ValidarCustoGestao_cvgo() As Field
				Get
					Return _ValidarCustoGestao_cvgo
				End Get
				Set(ByVal Value As Field)
					_ValidarCustoGestao_cvgo = Value
				End Set
			End Property

			Public Property ControlarEstornoPlan_cvgo() As Field
				Get
					Return _ControlarEstornoPlan_cvgo
				End Get
				Set(ByVal Value As Field)
					_ControlarEstornoPlan_cvgo = Value
				End Set
			End Property

			Public Property NaoControlarSolicitacaoAprovPlan_cvgo() As Field
				Get
					Return _NaoControlarSolicitacaoAprovPlan_cvgo
				End Get
				Set(ByVal Value As Field)
					_NaoControlarSolicitacaoAprovPlan_cvgo = Value
				End Set
			End Property

			Public Property ApropriarCustoAutomatico_cvgo() As Field
				Get
					Return _ApropriarCustoAutomatico_cvgo
				End Get
				Set(ByVal Value As Field)
					_ApropriarCustoAutomatico_cvgo = Value
				End Set
			End Property

			Public Property ApropriarCustoPorPgto_cvgo() As Field
				Get
					Return _ApropriarCustoPorPgto_cvgo
				End Get
				Set(ByVal Value As Field)
					_ApropriarCustoPorPgto_cvgo = Value
				End Set
			End Property

			Public Property ApontarSIAplicacaoMaterial_cvgo() As Field
				Get
					Return _ApontarSIAplicacaoMaterial_cvgo
				End Get
				Set(ByVal Value As Field)
					_ApontarSIAplicacaoMaterial_cvgo = Value
				End Set
			End Property

			Public Property ControlarLimite_cvgo() As Field
				Get
					Return _ControlarLimite_cvgo
				End Get
				Set(ByVal Value As Field)
					_ControlarLimite_cvgo = Value
				End Set
			End Property

			Public Property ConsumirSaldoListaFatDireto_cvgo() As Field
				Get
					Return _ConsumirSaldoListaFatDireto_cvgo
				End Get
				Set(ByVal Value As Field)
					_ConsumirSaldoListaFatDireto_cvgo = Value
				End Set
			End Property
		End Class

#Region "Where Clause"
    ''' <summary>
    ''' Builds WHERE conditions for the entity's Query. Each column property registers one equality
    ''' condition the first time it is read and then returns that same cached parameter until
    ''' WhereClauseReset.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

#Region "TearOff's"
		''' <summary>
		''' Uncached variant: every read of a property here creates a new WhereParameter and adds it
		''' to the Query. Reading the same column twice therefore adds two conditions.
		''' </summary>
		<ComVisible(False)> _
		Public class TearOffWhereParameter

			Public ReadOnly Property CodGrpObra_cvgo() As WhereParameter
				Get
					' Pairs the column name with that column's typed parameter and the Equal
					' operand. Callers can change the value or the operand on the returned object
					' after it has been registered.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodGrpObra_cvgo, Parameters.CodGrpObra_cvgo, WhereParameter.Operand.Equal)
					' Registers the condition under the entity's QuerySource, so the condition
					' applies to this table even when joins are present.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoPlanejamentoVerba_cvgo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoPlanejamentoVerba_cvgo, Parameters.TipoPlanejamentoVerba_cvgo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoPlanejamentoFisico_cvgo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoPlanejamentoFisico_cvgo, Parameters.TipoPlanejamentoFisico_cvgo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TestarCategInsumos_cvgo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TestarCategInsumos_cvgo, Parameters.TestarCategInsumos_cvgo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DiaUtilGantt_cvgo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DiaUtilGantt_cvgo, Parameters.DiaUtilGantt_cvgo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValidarCustoGestao_cvgo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValidarCustoGestao_cvgo, Parameters.ValidarCustoGestao_cvgo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ControlarEstornoPlan_cvgo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ControlarEstornoPlan_cvgo, Parameters.ControlarEstornoPlan_cvgo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NaoControlarSolicitacaoAprovPlan_cvgo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NaoControlarSolicitacaoAprovPlan_cvgo, Parameters.NaoControlarSolicitacaoAprovPlan_cvgo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ApropriarCustoAutomatico_cvgo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ApropriarCustoAutomatico_cvgo, Parameters.ApropriarCustoAutomatico_cvgo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ApropriarCustoPorPgto_cvgo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ApropriarCustoPorPgto_cvgo, Parameters.ApropriarCustoPorPgto_cvgo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ApontarSIAplicacaoMaterial_cvgo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ApontarSIAplicacaoMaterial_cvgo, Parameters.ApontarSIAplicacaoMaterial_cvgo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ControlarLimite_cvgo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ControlarLimite_cvgo, Parameters.ControlarLimite_cvgo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ConsumirSaldoListaFatDireto_cvgo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ConsumirSaldoListaFatDireto_cvgo, Parameters.ConsumirSaldoListaFatDireto_cvgo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The owning WhereClause, through which the tear-off reaches the entity and its Query.
			''' </summary>
			Private _clause as WhereClause
			Public Sub New(ByVal clause as WhereClause)
				Me._clause = clause
			End Sub
		End Class
#End Region	

		''' <summary>
		''' Cached access. The first read calls the tear-off, which registers the condition, and
		''' later reads return the same object without adding another condition.
		''' </summary>
		Public ReadOnly Property CodGrpObra_cvgo() As WhereParameter 
			Get
				If _CodGrpObra_cvgo_W Is Nothing Then
					_CodGrpObra_cvgo_W = TearOff.CodGrpObra_cvgo
				End If
				Return _CodGrpObra_cvgo_W
			End Get
		End Property

		''' <summary>
		''' Same caching as the key property. A value set on the returned parameter stays in the
		''' Query until WhereClauseReset.
		''' </summary>
		Public ReadOnly Property TipoPlanejamentoVerba_cvgo() As WhereParameter 
			Get
				If _TipoPlanejamentoVerba_cvgo_W Is Nothing Then
					_TipoPlanejamentoVerba_cvgo_W = TearOff.TipoPlanejamentoVerba_cvgo
				End If
				Return _TipoPlanejamentoVerba_cvgo_W
			End Get
		End Property

		Public ReadOnly Property TipoPlanejamentoFisico_cvgo() As WhereParameter 
			Get
				If _TipoPlanejamentoFisico_cvgo_W Is Nothing Then
					_TipoPlanejamentoFisico_cvgo_W = TearOff.TipoPlanejamentoFisico_cvgo
				End If
				Return _TipoPlanejamentoFisico_cvgo_W
			End Get
		End Property

		Public ReadOnly Property TestarCategInsumos_cvgo() As WhereParameter 
			Get
				If _TestarCategInsumos_cvgo_W Is Nothing Then
					_TestarCategInsumos_cvgo_W = TearOff.TestarCategInsumos_cvgo
				End If
				Return _TestarCategInsumos_cvgo_W
			End Get
		End Property

		Public ReadOnly Property DiaUtilGantt_cvgo() As WhereParameter 
			Get
				If _DiaUtilGantt_cvgo_W Is Nothing Then
					_DiaUtilGantt_cvgo_W = TearOff.DiaUtilGantt_cvgo
				End If
				Return _DiaUtilGantt_cvgo_W
			End Get
		End Property

		Public ReadOnly Property ValidarCustoGestao_cvgo() As WhereParameter 
			Get
				If _ValidarCustoGestao_cvgo_W Is Nothing Then
					_ValidarCustoGestao_cvgo_W = TearOff.ValidarCustoGestao_cvgo
				End If
				Return _ValidarCustoGestao_cvgo_W
			End Get
		End Property

		Public ReadOnly Property ControlarEstornoPlan_cvgo() As WhereParameter 
			Get
				If _ControlarEstornoPlan_cvgo_W Is Nothing Then
					_ControlarEstornoPlan_cvgo_W = TearOff.ControlarEstornoPlan_cvgo
				End If
				Return _ControlarEstornoPlan_cvgo_W
			End Get
		End Property

		Public ReadOnly Property NaoControlarSolicitacaoAprovPlan_cvgo() As WhereParameter 
			Get
				If _NaoControlarSolicitacaoAprovPlan_cvgo_W Is Nothing Then
					_NaoControlarSolicitacaoAprovPlan_cvgo_W = TearOff.NaoControlarSolicitacaoAprovPlan_cvgo
				End If
				Return _NaoControlarSolicitacaoAprovPlan_cvgo_W
			End Get
		End Property

		Public ReadOnly Property ApropriarCustoAutomatico_cvgo() As WhereParameter 
			Get
				If _ApropriarCustoAutomatico_cvgo_W Is Nothing Then
					_ApropriarCustoAutomatico_cvgo_W = TearOff.ApropriarCustoAutomatico_cvgo
				End If
				Return _ApropriarCustoAutomatico_cvgo_W
			End Get
		End Property

		Public ReadOnly Property ApropriarCustoPorPgto_cvgo() As WhereParameter 
			Get
				If _ApropriarCustoPorPgto_cvgo_W Is Nothing Then
					_ApropriarCustoPorPgto_cvgo_W = TearOff.ApropriarCustoPorPgto_cvgo
				End If
				Return _ApropriarCustoPorPgto_cvgo_W
			End Get
		End Property

		Public ReadOnly Property ApontarSIAplicacaoMaterial_cvgo() As WhereParameter 
			Get
				If _ApontarSIAplicacaoMaterial_cvgo_W Is Nothing Then
					_ApontarSIAplicacaoMaterial_cvgo_W = TearOff.ApontarSIAplicacaoMaterial_cvgo
				End If
				Return _ApontarSIAplicacaoMaterial_cvgo_W
			End Get
		End Property

		Public ReadOnly Property ControlarLimite_cvgo() As WhereParameter 
			Get
				If _ControlarLimite_cvgo_W Is Nothing Then
					_ControlarLimite_cvgo_W = TearOff.ControlarLimite_cvgo
				End If
				Return _ControlarLimite_cvgo_W
			End Get
		End Property

		Public ReadOnly Property ConsumirSaldoListaFatDireto_cvgo() As WhereParameter 
			Get
				If _ConsumirSaldoListaFatDireto_cvgo_W Is Nothing Then
					_ConsumirSaldoListaFatDireto_cvgo_W = TearOff.ConsumirSaldoListaFatDireto_cvgo
				End If
				Return _ConsumirSaldoListaFatDireto_cvgo_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column. A non-Nothing slot means that column's condition is already
		''' in the Query.
		''' </summary>
		Private _CodGrpObra_cvgo_W As WhereParameter = Nothing
		Private _TipoPlanejamentoVerba_cvgo_W As WhereParameter = Nothing
		Private _TipoPlanejamentoFisico_cvgo_W As WhereParameter = Nothing
		Private _TestarCategInsumos_cvgo_W As WhereParameter = Nothing
		Private _DiaUtilGantt_cvgo_W As WhereParameter = Nothing
		Private _ValidarCustoGestao_cvgo_W As WhereParameter = Nothing
		Private _ControlarEstornoPlan_cvgo_W As WhereParameter = Nothing
		Private _NaoControlarSolicitacaoAprovPlan_cvgo_W As WhereParameter = Nothing
		Private _ApropriarCustoAutomatico_cvgo_W As WhereParameter = Nothing
		Private _ApropriarCustoPorPgto_cvgo_W As WhereParameter = Nothing
		Private _ApontarSIAplicacaoMaterial_cvgo_W As WhereParameter = Nothing
		Private _ControlarLimite_cvgo_W As WhereParameter = Nothing
		Private _ConsumirSaldoListaFatDireto_cvgo_W As WhereParameter = Nothing

		''' <summary>
		''' Clears every cache slot and then flushes the Query's where parameters. Both steps are
		''' needed, because clearing only the slots would let the next read add a duplicate next to
		''' the old condition.
		''' </summary>
		Public Sub WhereClauseReset()

			_CodGrpObra_cvgo_W = Nothing
			_TipoPlanejamentoVerba_cvgo_W = Nothing
			_TipoPlanejamentoFisico_cvgo_W = Nothing
			_TestarCategInsumos_cvgo_W = Nothing
			_DiaUtilGantt_cvgo_W = Nothing
			_ValidarCustoGestao_cvgo_W = Nothing
			_ControlarEstornoPlan_cvgo_W = Nothing
			_NaoControlarSolicitacaoAprovPlan_cvgo_W = Nothing
			_ApropriarCustoAutomatico_cvgo_W = Nothing
			_ApropriarCustoPorPgto_cvgo_W = Nothing
			_ApontarSIAplicacaoMaterial_cvgo_W = Nothing
			_ControlarLimite_cvgo_W = Nothing
			_ConsumirSaldoListaFatDireto_cvgo_W = Nothing
				' Flushes the conditions of the whole Query, including any that were added
				' directly through TearOff.
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' One tear-off per clause, created on the first use and reused by all the cached column
		''' properties.
		''' </summary>
		Private _tearOff As TearOffWhereParameter = Nothing
		Public ReadOnly Property TearOff() As TearOffWhereParameter 
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' The entity whose Query receives the conditions. It is set once by the constructor, which
		''' the Where property calls with Me.
		''' </summary>
		Private _entity as BusinessEntity
		Public Sub New(ByVal entity as BusinessEntity)
			Me._entity = entity
		End Sub
		
    End Class

  ''' <summary>
  ''' Lazily creates the clause bound to this entity, so all where conditions of one entity go into
  ''' its own Query.
  ''' </summary>
  Public ReadOnly Property Where() As WhereClause
    Get
      If _whereClause Is Nothing Then
		_whereClause = New WhereClause(Me)
	  End If
	
      Return _whereClause
    End Get
  End Property
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Builds aggregate parameters for the entity's Query, using the same caching scheme as
    ''' WhereClause but with no operand.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Uncached variant: each read creates an AggregateParameter and adds it to the Query, so
		''' repeated reads add repeated aggregates.
		''' </summary>
		<ComVisible(False)> _
		Public class TearOffAggregateParameter

		Public ReadOnly Property CodGrpObra_cvgo() As AggregateParameter
			Get
				' Unlike the where tear-off, the call does not pass QuerySource, and the aggregate
				' is registered with the column name and typed parameter only.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodGrpObra_cvgo, Parameters.CodGrpObra_cvgo)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoPlanejamentoVerba_cvgo() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoPlanejamentoVerba_cvgo, Parameters.TipoPlanejamentoVerba_cvgo)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoPlanejamentoFisico_cvgo() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoPlanejamentoFisico_cvgo, Parameters.TipoPlanejamentoFisico_cvgo)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TestarCategInsumos_cvgo() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TestarCategInsumos_cvgo, Parameters.TestarCategInsumos_cvgo)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DiaUtilGantt_cvgo() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DiaUtilGantt_cvgo, Parameters.DiaUtilGantt_cvgo)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValidarCustoGestao_cvgo() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValidarCustoGestao_cvgo, Parameters.ValidarCustoGestao_cvgo)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ControlarEstornoPlan_cvgo() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ControlarEstornoPlan_cvgo, Parameters.ControlarEstornoPlan_cvgo)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NaoControlarSolicitacaoAprovPlan_cvgo() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NaoControlarSolicitacaoAprovPlan_cvgo, Parameters.NaoControlarSolicitacaoAprovPlan_cvgo)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ApropriarCustoAutomatico_cvgo() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ApropriarCustoAutomatico_cvgo, Parameters.ApropriarCustoAutomatico_cvgo)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ApropriarCustoPorPgto_cvgo() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ApropriarCustoPorPgto_cvgo, Parameters.ApropriarCustoPorPgto_cvgo)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ApontarSIAplicacaoMaterial_cvgo() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ApontarSIAplicacaoMaterial_cvgo, Parameters.ApontarSIAplicacaoMaterial_cvgo)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ControlarLimite_cvgo() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ControlarLimite_cvgo, Parameters.ControlarLimite_cvgo)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ConsumirSaldoListaFatDireto_cvgo() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ConsumirSaldoListaFatDireto_cvgo, Parameters.ConsumirSaldoListaFatDireto_cvgo)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			''' <summary>
			''' The owning AggregateClause, through which the tear-off reaches the entity's Query.
			''' </summary>
			Private _clause as AggregateClause
			Public Sub New(ByVal clause as AggregateClause)
				Me._clause = clause
			End Sub
		End Class
#End Region	

		''' <summary>
		''' The first read registers the aggregate through the tear-off. Later reads return the
		''' cached object until AggregateClauseReset clears it.
		''' </summary>
		Public ReadOnly Property CodGrpObra_cvgo() As AggregateParameter 
			Get
				If _CodGrpObra_cvgo_W Is Nothing Then
					_CodGrpObra_cvgo_W = TearOff.CodGrpObra_cvgo
				End If
				Return _CodGrpObra_cvgo_W
			End Get
		End Property

		Public ReadOnly Property TipoPlanejamentoVerba_cvgo() As AggregateParameter 
			Get
				If _TipoPlanejamentoVerba_cvgo_W Is Nothing Then
					_TipoPlanejamentoVerba_cvgo_W = TearOff.TipoPlanejamentoVerba_cvgo
				End If
				Return _TipoPlanejamentoVerba_cvgo_W
			End Get
		End Property

		Public ReadOnly Property TipoPlanejamentoFisico_cvgo() As AggregateParameter 
			Get
				If _TipoPlanejamentoFisico_cvgo_W Is Nothing Then
					_TipoPlanejamentoFisico_cvgo_W = TearOff.TipoPlanejamentoFisico_cvgo
				End If
				Return _TipoPlanejamentoFisico_cvgo_W
			End Get
		End Property

		Public ReadOnly Property TestarCategInsumos_cvgo() As AggregateParameter 
			Get
				If _TestarCategInsumos_cvgo_W Is Nothing Then
					_TestarCategInsumos_cvgo_W = TearOff.TestarCategInsumos_cvgo
				End If
				Return _TestarCategInsumos_cvgo_W
			End Get
		End Property

		Public ReadOnly Property DiaUtilGantt_cvgo() As AggregateParameter 
			Get
				If _DiaUtilGantt_cvgo_W Is Nothing Then
					_DiaUtilGantt_cvgo_W = TearOff.DiaUtilGantt_cvgo
				End If
				Return _DiaUtilGantt_cvgo_W
			End Get
		End Property

		Public ReadOnly Property ValidarCustoGestao_cvgo() As AggregateParameter 
			Get
				If _ValidarCustoGestao_cvgo_W Is Nothing Then
					_ValidarCustoGestao_cvgo_W = TearOff.ValidarCustoGestao_cvgo
				End If
				Return _ValidarCustoGestao_cvgo_W
			End Get
		End Property

		Public ReadOnly Property ControlarEstornoPlan_cvgo() As AggregateParameter 
			Get
				If _ControlarEstornoPlan_cvgo_W Is Nothing Then
					_ControlarEstornoPlan_cvgo_W = TearOff.ControlarEstornoPlan_cvgo
				End If
				Return _ControlarEstornoPlan_cvgo_W
			End Get
		End Property

		Public ReadOnly Property NaoControlarSolicitacaoAprovPlan_cvgo() As AggregateParameter 
			Get
				If _NaoControlarSolicitacaoAprovPlan_cvgo_W Is Nothing Then
					_NaoControlarSolicitacaoAprovPlan_cvgo_W = TearOff.NaoControlarSolicitacaoAprovPlan_cvgo
				End If
				Return _NaoControlarSolicitacaoAprovPlan_cvgo_W
			End Get
		End Property

		Public ReadOnly Property ApropriarCustoAutomatico_cvgo() As AggregateParameter 
			Get
				If _ApropriarCustoAutomatico_cvgo_W Is Nothing Then
					_ApropriarCustoAutomatico_cvgo_W = TearOff.ApropriarCustoAutomatico_cvgo
				End If
				Return _ApropriarCustoAutomatico_cvgo_W
			End Get
		End Property

		Public ReadOnly Property ApropriarCustoPorPgto_cvgo() As AggregateParameter 
			Get
				If _ApropriarCustoPorPgto_cvgo_W Is Nothing Then
					_ApropriarCustoPorPgto_cvgo_W = TearOff.ApropriarCustoPorPgto_cvgo
				End If
				Return _ApropriarCustoPorPgto_cvgo_W
			End Get
		End Property

		Public ReadOnly Property ApontarSIAplicacaoMaterial_cvgo() As AggregateParameter 
			Get
				If _ApontarSIAplicacaoMaterial_cvgo_W Is Nothing Then
					_ApontarSIAplicacaoMaterial_cvgo_W = TearOff.ApontarSIAplicacaoMaterial_cvgo
				End If
				Return _ApontarSIAplicacaoMaterial_cvgo_W
			End Get
		End Property

		Public ReadOnly Property ControlarLimite_cvgo() As AggregateParameter 
			Get
				If _ControlarLimite_cvgo_W Is Nothing Then
					_ControlarLimite_cvgo_W = TearOff.ControlarLimite_cvgo
				End If
				Return _ControlarLimite_cvgo_W
			End Get
		End Property

		Public ReadOnly Property ConsumirSaldoListaFatDireto_cvgo() As AggregateParameter 
			Get
				If _ConsumirSaldoListaFatDireto_cvgo_W Is Nothing Then
					_ConsumirSaldoListaFatDireto_cvgo_W = TearOff.ConsumirSaldoListaFatDireto_cvgo
				End If
				Return _ConsumirSaldoListaFatDireto_cvgo_W
			End Get
		End Property

		''' <summary>
		''' Cache slots reuse the _W suffix of the where clause, but they are separate fields of
		''' AggregateClause that hold aggregate parameters.
		''' </summary>
		Private _CodGrpObra_cvgo_W As AggregateParameter = Nothing
		Private _TipoPlanejamentoVerba_cvgo_W As AggregateParameter = Nothing
		Private _TipoPlanejamentoFisico_cvgo_W As AggregateParameter = Nothing
		Private _TestarCategInsumos_cvgo_W As AggregateParameter = Nothing
		Private _DiaUtilGantt_cvgo_W As AggregateParameter = Nothing
		Private _ValidarCustoGestao_cvgo_W As AggregateParameter = Nothing
		Private _ControlarEstornoPlan_cvgo_W As AggregateParameter = Nothing
		Private _NaoControlarSolicitacaoAprovPlan_cvgo_W As AggregateParameter = Nothing
		Private _ApropriarCustoAutomatico_cvgo_W As AggregateParameter = Nothing
		Private _ApropriarCustoPorPgto_cvgo_W As AggregateParameter = Nothing
		Private _ApontarSIAplicacaoMaterial_cvgo_W As AggregateParameter = Nothing
		Private _ControlarLimite_cvgo_W As AggregateParameter = Nothing
		Private _ConsumirSaldoListaFatDireto_cvgo_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached slots and flushes the Query's aggregate parameters together, so the
		''' next read registers a fresh aggregate instead of leaving a stale one behind.
		''' </summary>
		Public Sub AggregateClauseReset()

		_CodGrpObra_cvgo_W = Nothing
		_TipoPlanejamentoVerba_cvgo_W = Nothing
		_TipoPlanejamentoFisico_cvgo_W = Nothing
		_TestarCategInsumos_cvgo_W = Nothing
		_DiaUtilGantt_cvgo_W = Nothing
		_ValidarCustoGestao_cvgo_W = Nothing
		_ControlarEstornoPlan_cvgo_W = Nothing
		_NaoControlarSolicitacaoAprovPlan_cvgo_W = Nothing
		_ApropriarCustoAutomatico_cvgo_W = Nothing
		_ApropriarCustoPorPgto_cvgo_W = Nothing
		_ApontarSIAplicacaoMaterial_cvgo_W = Nothing
		_ControlarLimite_cvgo_W = Nothing
		_ConsumirSaldoListaFatDireto_cvgo_W = Nothing
				' Removes every aggregate from the Query, including those added straight through
				' TearOff.
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' Single tear-off per clause, created on the first use.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter = Nothing
		Public ReadOnly Property TearOff() As TearOffAggregateParameter 
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Target entity for the aggregates, given by the Aggregate property as Me.
		''' </summary>
		Private _entity as BusinessEntity
		Public Sub New(ByVal entity as BusinessEntity)
			Me._entity = entity
		End Sub
		
    End Class

  ''' <summary>
  ''' Lazily creates one AggregateClause per entity. It shares the entity's Query with Where and
  ''' Joins.
  ''' </summary>
  Public ReadOnly Property Aggregate() As AggregateClause
    Get
      If _aggregateClause Is Nothing Then
		_aggregateClause = New AggregateClause(Me)
	  End If
	
      Return _aggregateClause
    End Get
  End Property

	''' <summary>
	''' Wraps one JoinParameter from the Joins list and gives it typed column access to its join
	''' conditions. The conditions themselves are stored in the JoinParameter, not in this wrapper.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause
		#Region "TearOff's"
		''' <summary>
		''' Unlike the where tear-off, this one looks up the condition by column name first, so
		''' repeated reads return the condition already stored in the JoinParameter.
		''' </summary>
		<ComVisible(False)> _
		Public class TearOffJoinParameter

			Public ReadOnly Property CodGrpObra_cvgo() As JoinCondition
				Get
					Dim where As JoinCondition
					
					' The key is the bare column name. AddJoinCondition with no source clause
					' computes the same key, so both routes share one entry.
					If _clause.JoinConditions.ContainsKey("CodGrpObra_cvgo") Then
						where = _clause.JoinConditions.Item("CodGrpObra_cvgo")
					Else
						' The table name is passed as a literal string rather than QuerySource.
						' The empty string and the Nothing arguments leave the other side of the
						' condition unset here.
						where = new JoinCondition("CodGrpObra_cvgo", Parameters.CodGrpObra_cvgo, "", WhereParameter.Operand.Equal, False, Nothing,"ConfigPlanGruposDeObra")
						' Stores the new condition in the JoinParameter's dictionary under its
						' column name, so the ContainsKey check above finds it next time.
						_clause.AddJoinCondition(where)					
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoPlanejamentoVerba_cvgo() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey("TipoPlanejamentoVerba_cvgo") Then
						where = _clause.JoinConditions.Item("TipoPlanejamentoVerba_cvgo")
					Else
						where = new JoinCondition("TipoPlanejamentoVerba_cvgo", Parameters.TipoPlanejamentoVerba_cvgo, "", WhereParameter.Operand.Equal, False, Nothing,"ConfigPlanGruposDeObra")
						_clause.AddJoinCondition(where)					
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoPlanejamentoFisico_cvgo() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey("TipoPlanejamentoFisico_cvgo") Then
						where = _clause.JoinConditions.Item("TipoPlanejamentoFisico_cvgo")
					Else
						where = new JoinCondition("TipoPlanejamentoFisico_cvgo", Parameters.TipoPlanejamentoFisico_cvgo, "", WhereParameter.Operand.Equal, False, Nothing,"ConfigPlanGruposDeObra")
						_clause.AddJoinCondition(where)					
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property TestarCategInsumos_cvgo() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey("TestarCategInsumos_cvgo") Then
						where = _clause.JoinConditions.Item("TestarCategInsumos_cvgo")
					Else
						where = new JoinCondition("TestarCategInsumos_cvgo", Parameters.TestarCategInsumos_cvgo, "", WhereParameter.Operand.Equal, False, Nothing,"ConfigPlanGruposDeObra")
						_clause.AddJoinCondition(where)					
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property DiaUtilGantt_cvgo() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey("DiaUtilGantt_cvgo") Then
						where = _clause.JoinConditions.Item("DiaUtilGantt_cvgo")
					Else
						where = new JoinCondition("DiaUtilGantt_cvgo", Parameters.DiaUtilGantt_cvgo, "", WhereParameter.Operand.Equal, False, Nothing,"ConfigPlanGruposDeObra")
						_clause.AddJoinCondition(where)					
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property ValidarCustoGestao_cvgo() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey("ValidarCustoGestao_cvgo") Then
						where = _clause.JoinConditions.Item("ValidarCustoGestao_cvgo")
					Else
						where = new JoinCondition("ValidarCustoGestao_cvgo", Parameters.ValidarCustoGestao_cvgo, "", WhereParameter.Operand.Equal, False, Nothing,"ConfigPlanGruposDeObra")
						_clause.AddJoinCondition(where)					
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property ControlarEstornoPlan_cvgo() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey("ControlarEstornoPlan_cvgo") Then
						where = _clause.JoinConditions.Item("ControlarEstornoPlan_cvgo")
					Else
						where = new JoinCondition("ControlarEstornoPlan_cvgo", Parameters.ControlarEstornoPlan_cvgo, "", WhereParameter.Operand.Equal, False, Nothing,"ConfigPlanGruposDeObra")
						_clause.AddJoinCondition(where)					
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property NaoControlarSolicitacaoAprovPlan_cvgo() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey("NaoControlarSolicitacaoAprovPlan_cvgo") Then
						where = _clause.JoinConditions.Item("NaoControlarSolicitacaoAprovPlan_cvgo")
					Else
						where = new JoinCondition("NaoControlarSolicitacaoAprovPlan_cvgo", Parameters.NaoControlarSolicitacaoAprovPlan_cvgo, "", WhereParameter.Operand.Equal, False, Nothing,"ConfigPlanGruposDeObra")
						_clause.AddJoinCondition(where)					
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property ApropriarCustoAutomatico_cvgo() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey("ApropriarCustoAutomatico_cvgo") Then
						where = _clause.JoinConditions.Item("ApropriarCustoAutomatico_cvgo")
					Else
						where = new JoinCondition("ApropriarCustoAutomatico_cvgo", Parameters.ApropriarCustoAutomatico_cvgo, "", WhereParameter.Operand.Equal, False, Nothing,"ConfigPlanGruposDeObra")
						_clause.AddJoinCondition(where)					
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property ApropriarCustoPorPgto_cvgo() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey("ApropriarCustoPorPgto_cvgo") Then
						where = _clause.JoinConditions.Item("ApropriarCustoPorPgto_cvgo")
					Else
						where = new JoinCondition("ApropriarCustoPorPgto_cvgo", Parameters.ApropriarCustoPorPgto_cvgo, "", WhereParameter.Operand.Equal, False, Nothing,"ConfigPlanGruposDeObra")
						_clause.AddJoinCondition(where)					
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property ApontarSIAplicacaoMaterial_cvgo() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey("ApontarSIAplicacaoMaterial_cvgo") Then
						where = _clause.JoinConditions.Item("ApontarSIAplicacaoMaterial_cvgo")
					Else
						where = new JoinCondition("ApontarSIAplicacaoMaterial_cvgo", Parameters.ApontarSIAplicacaoMaterial_cvgo, "", WhereParameter.Operand.Equal, False, Nothing,"ConfigPlanGruposDeObra")
						_clause.AddJoinCondition(where)					
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property ControlarLimite_cvgo() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey("ControlarLimite_cvgo") Then
						where = _clause.JoinConditions.Item("ControlarLimite_cvgo")
					Else
						where = new JoinCondition("ControlarLimite_cvgo", Parameters.ControlarLimite_cvgo, "", WhereParameter.Operand.Equal, False, Nothing,"ConfigPlanGruposDeObra")
						_clause.AddJoinCondition(where)					
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property ConsumirSaldoListaFatDireto_cvgo() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey("ConsumirSaldoListaFatDireto_cvgo") Then
						where = _clause.JoinConditions.Item("ConsumirSaldoListaFatDireto_cvgo")
					Else
						where = new JoinCondition("ConsumirSaldoListaFatDireto_cvgo", Parameters.ConsumirSaldoListaFatDireto_cvgo, "", WhereParameter.Operand.Equal, False, Nothing,"ConfigPlanGruposDeObra")
						_clause.AddJoinCondition(where)					
					End If
					
					Return where
				End Get
			End Property


			''' <summary>
			''' Holds the JoinParameter itself rather than the JoinClause, so lookups work even when
			''' JoinsProxy creates a new wrapper on each access.
			''' </summary>
			Private _clause as JoinParameter
			Public Sub New(ByVal clause as JoinParameter)
				Me._clause = clause
			End Sub
		End Class
		#End Region	

		''' <summary>
		''' Wrapper-level cache on top of the tear-off's dictionary lookup. Since JoinsProxy returns
		''' a new JoinClause each time, this cache only lasts as long as one wrapper does.
		''' </summary>
		Public ReadOnly Property CodGrpObra_cvgo() As JoinCondition 
			Get
				If Me._CodGrpObra_cvgo_J Is Nothing Then
					_CodGrpObra_cvgo_J = TearOff.CodGrpObra_cvgo
				End If
				Return _CodGrpObra_cvgo_J
			End Get
		End Property

		Public ReadOnly Property TipoPlanejamentoVerba_cvgo() As JoinCondition 
			Get
				If Me._TipoPlanejamentoVerba_cvgo_J Is Nothing Then
					_TipoPlanejamentoVerba_cvgo_J = TearOff.TipoPlanejamentoVerba_cvgo
				End If
				Return _TipoPlanejamentoVerba_cvgo_J
			End Get
		End Property

		Public ReadOnly Property TipoPlanejamentoFisico_cvgo() As JoinCondition 
			Get
				If Me._TipoPlanejamentoFisico_cvgo_J Is Nothing Then
					_TipoPlanejamentoFisico_cvgo_J = TearOff.TipoPlanejamentoFisico_cvgo
				End If
				Return _TipoPlanejamentoFisico_cvgo_J
			End Get
		End Property

		Public ReadOnly Property TestarCategInsumos_cvgo() As JoinCondition 
			Get
				If Me._TestarCategInsumos_cvgo_J Is Nothing Then
					_TestarCategInsumos_cvgo_J = TearOff.TestarCategInsumos_cvgo
				End If
				Return _TestarCategInsumos_cvgo_J
			End Get
		End Property

		Public ReadOnly Property DiaUtilGantt_cvgo() As JoinCondition 
			Get
				If Me._DiaUtilGantt_cvgo_J Is Nothing Then
					_DiaUtilGantt_cvgo_J = TearOff.DiaUtilGantt_cvgo
				End If
				Return _DiaUtilGantt_cvgo_J
			End Get
		End Property

		Public ReadOnly Property ValidarCustoGestao_cvgo() As JoinCondition 
			Get
				If Me._ValidarCustoGestao_cvgo_J Is Nothing Then
					_ValidarCustoGestao_cvgo_J = TearOff.ValidarCustoGestao_cvgo
				End If
				Return _ValidarCustoGestao_cvgo_J
			End Get
		End Property

		Public ReadOnly Property ControlarEstornoPlan_cvgo() As JoinCondition 
			Get
				If Me._ControlarEstornoPlan_cvgo_J Is Nothing Then
					_ControlarEstornoPlan_cvgo_J = TearOff.ControlarEstornoPlan_cvgo
				End If
				Return _ControlarEstornoPlan_cvgo_J
			End Get
		End Property

		Public ReadOnly Property NaoControlarSolicitacaoAprovPlan_cvgo() As JoinCondition 
			Get
				If Me._NaoControlarSolicitacaoAprovPlan_cvgo_J Is Nothing Then
					_NaoControlarSolicitacaoAprovPlan_cvgo_J = TearOff.NaoControlarSolicitacaoAprovPlan_cvgo
				End If
				Return _NaoControlarSolicitacaoAprovPlan_cvgo_J
			End Get
		End Property

		Public ReadOnly Property ApropriarCustoAutomatico_cvgo() As JoinCondition 
			Get
				If Me._ApropriarCustoAutomatico_cvgo_J Is Nothing Then
					_ApropriarCustoAutomatico_cvgo_J = TearOff.ApropriarCustoAutomatico_cvgo
				End If
				Return _ApropriarCustoAutomatico_cvgo_J
			End Get
		End Property

		Public ReadOnly Property ApropriarCustoPorPgto_cvgo() As JoinCondition 
			Get
				If Me._ApropriarCustoPorPgto_cvgo_J Is Nothing Then
					_ApropriarCustoPorPgto_cvgo_J = TearOff.ApropriarCustoPorPgto_cvgo
				End If
				Return _ApropriarCustoPorPgto_cvgo_J
			End Get
		End Property

		Public ReadOnly Property ApontarSIAplicacaoMaterial_cvgo() As JoinCondition 
			Get
				If Me._ApontarSIAplicacaoMaterial_cvgo_J Is Nothing Then
					_ApontarSIAplicacaoMaterial_cvgo_J = TearOff.ApontarSIAplicacaoMaterial_cvgo
				End If
				Return _ApontarSIAplicacaoMaterial_cvgo_J
			End Get
		End Property

		Public ReadOnly Property ControlarLimite_cvgo() As JoinCondition 
			Get
				If Me._ControlarLimite_cvgo_J Is Nothing Then
					_ControlarLimite_cvgo_J = TearOff.ControlarLimite_cvgo
				End If
				Return _ControlarLimite_cvgo_J
			End Get
		End Property

		Public ReadOnly Property ConsumirSaldoListaFatDireto_cvgo() As JoinCondition 
			Get
				If Me._ConsumirSaldoListaFatDireto_cvgo_J Is Nothing Then
					_ConsumirSaldoListaFatDireto_cvgo_J = TearOff.ConsumirSaldoListaFatDireto_cvgo
				End If
				Return _ConsumirSaldoListaFatDireto_cvgo_J
			End Get
		End Property

		''' <summary>
		''' One cache slot per column for this wrapper. ClearJoinConditions resets these slots
		''' together with the stored conditions.
		''' </summary>
		Private _CodGrpObra_cvgo_J as JoinCondition = Nothing
		Private _TipoPlanejamentoVerba_cvgo_J as JoinCondition = Nothing
		Private _TipoPlanejamentoFisico_cvgo_J as JoinCondition = Nothing
		Private _TestarCategInsumos_cvgo_J as JoinCondition = Nothing
		Private _DiaUtilGantt_cvgo_J as JoinCondition = Nothing
		Private _ValidarCustoGestao_cvgo_J as JoinCondition = Nothing
		Private _ControlarEstornoPlan_cvgo_J as JoinCondition = Nothing
		Private _NaoControlarSolicitacaoAprovPlan_cvgo_J as JoinCondition = Nothing
		Private _ApropriarCustoAutomatico_cvgo_J as JoinCondition = Nothing
		Private _ApropriarCustoPorPgto_cvgo_J as JoinCondition = Nothing
		Private _ApontarSIAplicacaoMaterial_cvgo_J as JoinCondition = Nothing
		Private _ControlarLimite_cvgo_J as JoinCondition = Nothing
		Private _ConsumirSaldoListaFatDireto_cvgo_J as JoinCondition = Nothing

		''' <summary>
		''' The wrapped entry from the Joins list. All conditions and result columns are read from
		''' it and written to it.
		''' </summary>
		Private _joinparameter as JoinParameter

		''' <summary>
		''' Created lazily over the same JoinParameter, so every tear-off property acts on the
		''' shared JoinConditions.
		''' </summary>
		Private _tearOff as TearOffJoinParameter = Nothing
		Public ReadOnly Property TearOff() As TearOffJoinParameter 
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Adds a column of the joined table to the result set by passing its name unchanged to the
		''' JoinParameter.
		''' </summary>
		Public Sub AddResultColumn(ColumnName as String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' Clears only the result columns taken from the joined table. The join conditions stay in
		''' place.
		''' </summary>
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the stored conditions and the wrapper's cache slots together, so a later read
		''' can't return a condition that is no longer in the dictionary.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_CodGrpObra_cvgo_J = Nothing
			_TipoPlanejamentoVerba_cvgo_J = Nothing
			_TipoPlanejamentoFisico_cvgo_J = Nothing
			_TestarCategInsumos_cvgo_J = Nothing
			_DiaUtilGantt_cvgo_J = Nothing
			_ValidarCustoGestao_cvgo_J = Nothing
			_ControlarEstornoPlan_cvgo_J = Nothing
			_NaoControlarSolicitacaoAprovPlan_cvgo_J = Nothing
			_ApropriarCustoAutomatico_cvgo_J = Nothing
			_ApropriarCustoPorPgto_cvgo_J = Nothing
			_ApontarSIAplicacaoMaterial_cvgo_J = Nothing
			_ControlarLimite_cvgo_J = Nothing
			_ConsumirSaldoListaFatDireto_cvgo_J = Nothing
    	End Sub

		''' <summary>
		''' The wrapper keeps only a reference to the JoinParameter, so any number of wrappers over
		''' the same entry see the same conditions.
		''' </summary>
		Public Sub New(ByVal JParameter as JoinParameter )
			_joinparameter = JParameter					
		End Sub
		
		''' <summary>
		''' Adds or reuses a condition keyed by the column text. If a condition with that key
		''' already exists, it is returned as is and the Operand argument is ignored.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As _ConfigPlanGruposDeObra.JoinClause, ByVal ColumnParameter as UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim j As JoinCondition
			Dim fj As String 

			' With no source clause, the key is the bare column name. For "@CodGrpObra_cvgo" it
			' becomes "CodGrpObra_cvgo", the same key the tear-off uses.
			If FromJoinClause Is Nothing Then
				fj = ColumnParameter.Name.Replace("@","")			
			Else
				' With a source clause whose alias is "G", the key becomes
				' "[G].[CodGrpObra_cvgo]", qualifying the column by the other join's alias.
				fj = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
			End If

			' Keeps one condition per key, so calling again with the same source and column
			' returns the first condition unchanged.
			If _joinparameter.JoinConditions.ContainsKey(fj) Then
				j = _joinparameter.JoinConditions(fj)
				Return j
			End If
			
			' The new condition gets the chosen operand and leaves the table name as Nothing,
			' unlike the tear-off conditions, which name the table.
			j = New JoinCondition(fj, ColumnParameter, "",Operand,False,Nothing,Nothing)
			_joinparameter.AddJoinCondition(j)

			Return j

		End Function
		
	End Class
#End Region

	''' <summary>
	''' Join list exposed by the Joins property. Its indexer returns typed JoinClause wrappers over
	''' the stored entries instead of the raw entries.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Looks the alias up in the base list. An unknown alias returns Nothing, so callers must
		''' check the result before using it.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					' A new wrapper is built on every access. Conditions persist because they live
					' in the shared JoinParameter, but the wrapper's cache slots do not carry
					' over.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class

End Class
