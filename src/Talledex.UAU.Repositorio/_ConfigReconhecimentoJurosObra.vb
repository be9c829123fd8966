' Maps one row of the ConfigReconhecimentoJurosObra table onto an entity built on SqlClientEntity.
' Each column has a typed property and an s_ string twin, and both read and write through the base
' GetField helpers. Insert, update and delete commands are built from the Parameters factory:
' CreateParameters fixes the column order, and GetPrimaryKeyFields names the three-column key of
' Conta_crjo, EmpresaOrigem_crjo and NumBanco_crjo. Where, Aggregate and Joins expose per-column
' builders that register conditions on the entity's Query, cached per column. AddNew, Insert,
' Alter, Delete and GetInfoData move data between the current row and a
' ConfigReconhecimentoJurosObraInfo, validating required fields first, and several of them depend
' on where the current row is.
Imports System.Collections.Specialized
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Base entity for the ConfigReconhecimentoJurosObra table. It maps each column to a typed and a
''' string property and builds insert, update and delete commands. It also exposes filter, aggregate
''' and join builders over the same columns.
''' </summary>
Public MustInherit Class _ConfigReconhecimentoJurosObra
	Inherits SqlClientEntity

		''' <summary>
		''' One MyFields instance serves every typed and string property of this entity. Each
		''' accessor hands the matching slot to GetField together with the literal column name, so
		''' the slot and the name must refer to the same column.
		''' </summary>
		Private fields As MyFields = New MyFields

		''' <summary>
		''' QuerySource must be set before LoadAll, LoadByPrimaryKey or any command builder runs,
		''' because each of them concatenates it into SQL text. The where clause also passes it when
		''' registering a condition.
		''' </summary>
		Public Sub New() 

			' Every generated statement reads and writes the table named here.
			Me.QuerySource = "ConfigReconhecimentoJurosObra"
		End Sub

	#Region "Linq Extensions"
		''' <summary>
		''' Forwards to the base AddNew with no validation or field copying. The overload that takes
		''' an info object, further down, is the one that validates and fills the new row.
		''' </summary>
		Public Overloads Overrides Sub AddNew()
			MyBase.AddNew
		End Sub
	#End Region

		''' <summary>
		''' Returns the Boolean from the base LoadFromSql unchanged. The table name is not bracketed
		''' here, while LoadByPrimaryKey and the command builders wrap it in brackets.
		''' </summary>
		Public Function LoadAll() As Boolean

			' A Nothing dictionary is passed as the parameter set because the statement text has
			' no placeholders.
			Dim parms As ListDictionary = Nothing
			' No parameters are passed; every row of the table is loaded.
			Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, CommandTypeEnum.adCmdText)

		End Function

		''' <summary>
		''' The arguments arrive as Conta, EmpresaOrigem, NumBanco, but they are added to the
		''' dictionary as EmpresaOrigem, NumBanco, Conta, which is the order GetDeleteCommand also
		''' binds. The result is whatever LoadFromSql reports for the assembled batch.
		''' </summary>
		Public Overridable Function LoadByPrimaryKey(ByVal Conta_crjo As String, ByVal EmpresaOrigem_crjo As Int16, ByVal NumBanco_crjo As Int16) As Boolean

			' Keys are the Parameter objects from the Parameters factory and values are the
			' arguments. CriaDeclaracaoParametros and LoadFromSql both read this dictionary.
			Dim parms As ListDictionary = New ListDictionary()
			' Starts empty, so the concatenation below leaves the text ending in "WHERE ". Only
			' the reassignment from GetWherePrimaryKey supplies the condition.
			Dim where As String = ""

			' All three key parts must be given. These three parameters are what the key condition
			' refers to.
			parms.Add(Parameters.EmpresaOrigem_crjo, EmpresaOrigem_crjo)
			parms.Add(Parameters.NumBanco_crjo, NumBanco_crjo)
			parms.Add(Parameters.Conta_crjo, Conta_crjo)

			' The parameter declarations go first, and the SELECT follows them in the same batch.
			Dim sql As String = CriaDeclaracaoParametros(parms)
			' At this point `where` is still empty and adds nothing. The key condition is appended
			' on the final line, after GetWherePrimaryKey has filled it.
			sql = sql + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + where
			where = Me.GetWherePrimaryKey()

			' Joining sql and where here gives the full text: the declaration block, then "SELECT
			' * FROM [ConfigReconhecimentoJurosObra] WHERE " followed by the key condition.
			' Passing sql alone would end the statement at a bare WHERE.
			Return MyBase.LoadFromSql(sql + where, parms, CommandTypeEnum.adCmdText)

		End Function

		''' <summary>
		''' Created on first request and reused afterwards.
		''' </summary>
		Dim _c As ConfigReconhecimentoJurosObraColumnNames 'COM Alias
		''' <summary>
		''' Returns the same instance on every call once it has been created. Its properties return
		''' literals equal to the ColumnNames constants, for callers that reach this entity through
		''' COM.
		''' </summary>
		Public Function ColumnNamesCOM() As ConfigReconhecimentoJurosObraColumnNames
			If _c Is Nothing Then
				_c = New ConfigReconhecimentoJurosObraColumnNames
			End If
			Return _c
		End Function

		''' <summary>
		''' Each typed property follows this shape: the getter and setter fetch the column's Field
		''' through GetField, and a type-specific base helper converts it. Here GetShort and
		''' SetShort are used, so values stay within the Int16 range of -32768 to 32767, matching
		''' the SmallInt parameter declared for this column.
		''' </summary>
		Public Overridable Property EmpresaOrigem_crjo As Int16
			Get
				Return MyBase.GetShort(MyBase.GetField(fields.EmpresaOrigem_crjo, "EmpresaOrigem_crjo"))
			End Get
			Set
				MyBase.SetShort(MyBase.GetField(fields.EmpresaOrigem_crjo, "EmpresaOrigem_crjo"), value)
			End Set
		End Property

		Public Overridable Property NumBanco_crjo As Int16
			Get
				Return MyBase.GetShort(MyBase.GetField(fields.NumBanco_crjo, "NumBanco_crjo"))
			End Get
			Set
				MyBase.SetShort(MyBase.GetField(fields.NumBanco_crjo, "NumBanco_crjo"), value)
			End Set
		End Property

		''' <summary>
		''' A text key column. Its parameter is declared as VarChar 20, and LoadByPrimaryKey,
		''' GetDeleteCommand and both Delete overloads all include it.
		''' </summary>
		Public Overridable Property Conta_crjo As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Conta_crjo, "Conta_crjo"))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(fields.Conta_crjo, "Conta_crjo"), value)
			End Set
		End Property

		''' <summary>
		''' Unlike most columns, AddNew and GetInfoData treat this one as nullable: a null is
		''' carried across with SetColumnNull or IsColumnNull instead of being copied as a typed
		''' value.
		''' </summary>
		Public Overridable Property EmpresaVendaDestino_crjo As Int16
			Get
				Return MyBase.GetShort(MyBase.GetField(fields.EmpresaVendaDestino_crjo, "EmpresaVendaDestino_crjo"))
			End Get
			Set
				MyBase.SetShort(MyBase.GetField(fields.EmpresaVendaDestino_crjo, "EmpresaVendaDestino_crjo"), value)
			End Set
		End Property

		''' <summary>
		''' Nullable in the same way as EmpresaVendaDestino_crjo, and declared as VarChar 5 in
		''' Parameters.
		''' </summary>
		Public Overridable Property ObraVendaDestino_crjo As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.ObraVendaDestino_crjo, "ObraVendaDestino_crjo"))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(fields.ObraVendaDestino_crjo, "ObraVendaDestino_crjo"), value)
			End Set
		End Property

		''' <summary>
		''' The Int32 columns use GetInteger and SetInteger and bind as SqlDbType.Int, with size 0.
		''' </summary>
		Public Overridable Property NumMvenMvObr_crjo As Int32
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.NumMvenMvObr_crjo, "NumMvenMvObr_crjo"))
			End Get
			Set
				MyBase.SetInteger(MyBase.GetField(fields.NumMvenMvObr_crjo, "NumMvenMvObr_crjo"), value)
			End Set
		End Property

		Public Overridable Property NumPcb_crjo As Int32
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.NumPcb_crjo, "NumPcb_crjo"))
			End Get
			Set
				MyBase.SetInteger(MyBase.GetField(fields.NumPcb_crjo, "NumPcb_crjo"), value)
			End Set
		End Property

		Public Overridable Property NumProd_crjo As Int32
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.NumProd_crjo, "NumProd_crjo"))
			End Get
			Set
				MyBase.SetInteger(MyBase.GetField(fields.NumProd_crjo, "NumProd_crjo"), value)
			End Set
		End Property

		Public Overridable Property CodPesVendedor_crjo As Int32
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.CodPesVendedor_crjo, "CodPesVendedor_crjo"))
			End Get
			Set
				MyBase.SetInteger(MyBase.GetField(fields.CodPesVendedor_crjo, "CodPesVendedor_crjo"), value)
			End Set
		End Property

		''' <summary>
		''' Required on the info object: ValidaDadosNotNull reports it when it is Nothing. Its
		''' parameter allows 8 characters.
		''' </summary>
		Public Overridable Property UsrCad_crjo As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.UsrCad_crjo, "UsrCad_crjo"))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(fields.UsrCad_crjo, "UsrCad_crjo"), value)
			End Set
		End Property

		''' <summary>
		''' Goes through GetDateTime and SetDateTime and binds as SqlDbType.DateTime.
		''' ValidaDadosNotNull checks the info object's copy of this value before AddNew, Insert and
		''' Alter continue.
		''' </summary>
		Public Overridable Property DataCad_crjo As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_crjo, "DataCad_crjo"))
			End Get
			Set
				MyBase.SetDateTime(MyBase.GetField(fields.DataCad_crjo, "DataCad_crjo"), value)
			End Set
		End Property

		''' <summary>
		''' Held as a Byte, so values run from 0 to 255, matching the TinyInt parameter.
		''' </summary>
		Public Overridable Property UtilizarEmpresaObraVendaPrincipal_crjo As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.UtilizarEmpresaObraVendaPrincipal_crjo, "UtilizarEmpresaObraVendaPrincipal_crjo"))
			End Get
			Set
				MyBase.SetByte(MyBase.GetField(fields.UtilizarEmpresaObraVendaPrincipal_crjo, "UtilizarEmpresaObraVendaPrincipal_crjo"), value)
			End Set
		End Property

		''' <summary>
		''' The string twins check IsColumnNull with the ColumnNames constant before reading, so a
		''' null column returns an empty string instead of reaching the typed helper. Otherwise
		''' GetShortAsString formats the stored value as text.
		''' </summary>
		Public Overridable Property s_EmpresaOrigem_crjo As String
			Get
				If Me.IsColumnNull(ColumnNames.EmpresaOrigem_crjo) Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaOrigem_crjo, "EmpresaOrigem_crjo"))
				End If
			End Get
			Set
				' An empty string stores null, and the getter returns an empty string for null. So
				' "" and null round-trip to each other, and an empty value can never be stored as
				' such through these string properties.
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.EmpresaOrigem_crjo)
				Else
					' Non-empty text is converted by SetShortAsString and then assigned through
					' the typed EmpresaOrigem_crjo setter, so both routes write the column the
					' same way. For example, "12" ends up as the Int16 value 12.
					EmpresaOrigem_crjo = MyBase.SetShortAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_NumBanco_crjo As String
			Get
				If Me.IsColumnNull(ColumnNames.NumBanco_crjo) Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(fields.NumBanco_crjo, "NumBanco_crjo"))
				End If
			End Get
			Set
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.NumBanco_crjo)
				Else
					NumBanco_crjo = MyBase.SetShortAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' Text to text: the getter and setter pass through GetStringAsString and
		''' SetStringAsString. Because the setter turns "" into null, a blank account cannot be
		''' stored through this property.
		''' </summary>
		Public Overridable Property s_Conta_crjo As String
			Get
				If Me.IsColumnNull(ColumnNames.Conta_crjo) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.Conta_crjo, "Conta_crjo"))
				End If
			End Get
			Set
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Conta_crjo)
				Else
					Conta_crjo = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' Same pattern as s_EmpresaOrigem_crjo. Clearing it with "" stores null, and AddNew and
		''' GetInfoData handle that null explicitly for this column.
		''' </summary>
		Public Overridable Property s_EmpresaVendaDestino_crjo As String
			Get
				If Me.IsColumnNull(ColumnNames.EmpresaVendaDestino_crjo) Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaVendaDestino_crjo, "EmpresaVendaDestino_crjo"))
				End If
			End Get
			Set
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.EmpresaVendaDestino_crjo)
				Else
					EmpresaVendaDestino_crjo = MyBase.SetShortAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_ObraVendaDestino_crjo As String
			Get
				If Me.IsColumnNull(ColumnNames.ObraVendaDestino_crjo) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraVendaDestino_crjo, "ObraVendaDestino_crjo"))
				End If
			End Get
			Set
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.ObraVendaDestino_crjo)
				Else
					ObraVendaDestino_crjo = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' For the Int32 columns, GetIntegerAsString and SetIntegerAsString do the conversion
		''' between text and Int32.
		''' </summary>
		Public Overridable Property s_NumMvenMvObr_crjo As String
			Get
				If Me.IsColumnNull(ColumnNames.NumMvenMvObr_crjo) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumMvenMvObr_crjo, "NumMvenMvObr_crjo"))
				End If
			End Get
			Set
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.NumMvenMvObr_crjo)
				Else
					NumMvenMvObr_crjo = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_NumPcb_crjo As String
			Get
				If Me.IsColumnNull(ColumnNames.NumPcb_crjo) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPcb_crjo, "NumPcb_crjo"))
				End If
			End Get
			Set
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.NumPcb_crjo)
				Else
					NumPcb_crjo = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_NumProd_crjo As String
			Get
				If Me.IsColumnNull(ColumnNames.NumProd_crjo) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProd_crjo, "NumProd_crjo"))
				End If
			End Get
			Set
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.NumProd_crjo)
				Else
					NumProd_crjo = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_CodPesVendedor_crjo As String
			Get
				If Me.IsColumnNull(ColumnNames.CodPesVendedor_crjo) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPesVendedor_crjo, "CodPesVendedor_crjo"))
				End If
			End Get
			Set
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.CodPesVendedor_crjo)
				Else
					CodPesVendedor_crjo = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_UsrCad_crjo As String
			Get
				If Me.IsColumnNull(ColumnNames.UsrCad_crjo) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_crjo, "UsrCad_crjo"))
				End If
			End Get
			Set
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.UsrCad_crjo)
				Else
					UsrCad_crjo = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' Date text is produced and parsed by GetDateTimeAsString and SetDateTimeAsString, so
		''' those helpers decide the format used in both directions.
		''' </summary>
		Public Overridable Property s_DataCad_crjo As String
			Get
				If Me.IsColumnNull(ColumnNames.DataCad_crjo) Then
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_crjo, "DataCad_crjo"))
				End If
			End Get
			Set
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.DataCad_crjo)
				Else
					DataCad_crjo = MyBase.SetDateTimeAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' Byte text is converted by GetByteAsString and SetByteAsString, then stored through the
		''' typed Byte property.
		''' </summary>
		Public Overridable Property s_UtilizarEmpresaObraVendaPrincipal_crjo As String
			Get
				If Me.IsColumnNull(ColumnNames.UtilizarEmpresaObraVendaPrincipal_crjo) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.UtilizarEmpresaObraVendaPrincipal_crjo, "UtilizarEmpresaObraVendaPrincipal_crjo"))
				End If
			End Get
			Set
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.UtilizarEmpresaObraVendaPrincipal_crjo)
				Else
					UtilizarEmpresaObraVendaPrincipal_crjo = MyBase.SetByteAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' Stays Nothing until Where is first read. It is not recreated when WhereClauseReset runs,
		''' because that method clears the clause's contents instead.
		''' </summary>
		Private _whereClause As WhereClause = Nothing
		''' <summary>
		''' One clause per entity, created on first use. All filters built through it apply to this
		''' entity's query.
		''' </summary>
		Public ReadOnly Property Where() As WhereClause
			Get
				If Me._whereClause Is Nothing Then
					Me._whereClause = New WhereClause(Me)
				End If
				Return Me._whereClause
			End Get
		End Property

		''' <summary>
		''' Lazily created in the same way as _whereClause. AggregateClauseReset clears the contents
		''' but keeps this instance.
		''' </summary>
		Private _aggregateClause As AggregateClause = Nothing
		''' <summary>
		''' One aggregate clause per entity, created on first use.
		''' </summary>
		Public ReadOnly Property Aggregate() As AggregateClause
			Get
				If Me._aggregateClause Is Nothing Then
					Me._aggregateClause = New AggregateClause(Me)
				End If
				Return Me._aggregateClause
			End Get
		End Property

		''' <summary>
		''' Values bind by position to "?" placeholders, with no declaration block. This differs
		''' from LoadByPrimaryKey and GetDeleteCommand, which put CriaDeclaracaoParametros output
		''' ahead of their statement.
		''' </summary>
		Protected Overrides Function GetInsertCommand() As Command
			Dim cmd As Command = New CommandClass
			Dim campos As StringBuilder = New StringBuilder
			Dim parametros As StringBuilder = New StringBuilder

			cmd.CommandType = CommandTypeEnum.adCmdText

			' Must run before the loop below: the loop builds the column list from cmd.Parameters,
			' so an empty collection would give nothing to trim.
			CreateParameters(cmd)

			' The column list and the placeholders come from the same loop. The Nth column
			' therefore always lines up with the Nth "?" and the Nth parameter.
			For Each oPar As Parameter In cmd.Parameters
				campos.Append("[")
				' Column names are the parameter names without "@". For example, "@NumPcb_crjo"
				' gives the column [NumPcb_crjo], so a parameter name must equal its column name.
				campos.Append(oPar.Name.Replace("@", ""))
				campos.Append("],")
				parametros.Append("?,")
			Next

			' ToString(0, Length - 1) drops the trailing comma. With the 12 parameters this gives
			' 12 columns and 12 "?" placeholders. At least one parameter is required, since a
			' length of 0 would give a count of -1.
			cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, _
					campos.ToString(0, campos.Length - 1), parametros.ToString(0, parametros.Length - 1))

			Return cmd
		End Function

		''' <summary>
		''' This class only decides which parameters are bound and in what order. The SET and WHERE
		''' text comes entirely from the base GetSQLUpdate, built from this parameter collection.
		''' </summary>
		Protected Overrides Function GetUpdateCommand() As Command

			Dim cmd As Command = New CommandClass

			cmd.CommandType = CommandTypeEnum.adCmdText

			' Update binds all 12 parameters, including the key columns, so the key can appear in
			' the statement text built from them.
			CreateParameters(cmd)

			cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

			Return cmd

		End Function

		''' <summary>
		''' Builds the only command here that binds just the key. The text is the parameter
		''' declaration block followed by a bracketed DELETE whose condition comes from
		''' GetWherePrimaryKey.
		''' </summary>
		Protected Overrides Function GetDeleteCommand() As Command

			Dim where As StringBuilder = New StringBuilder
			Dim cmd As Command = New CommandClass

			cmd.CommandType = CommandTypeEnum.adCmdText

			' Delete binds only the three key columns, in the same order LoadByPrimaryKey uses.
			cmd.Parameters.Append(Parameters.EmpresaOrigem_crjo)
			cmd.Parameters.Append(Parameters.NumBanco_crjo)
			cmd.Parameters.Append(Parameters.Conta_crjo)

			cmd.CommandText = CriaDeclaracaoParametros(cmd)
			' Uses the same GetWherePrimaryKey text as LoadByPrimaryKey, so a delete matches
			' exactly the rows a key load would return.
			cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey

			Return cmd

		End Function

		''' <summary>
		''' This order fixes the positional "?" order in INSERT. Reordering it changes which value
		''' goes to which column, so it must stay in step with how values are bound.
		''' </summary>
		Private Sub CreateParameters(ByVal cmd As Command)

			' The three key columns come first, in the same order GetDeleteCommand binds them. The
			' nine remaining columns follow in property order, giving the 12 parameters that
			' GetInsertCommand and GetUpdateCommand both use.
			cmd.Parameters.Append(Parameters.EmpresaOrigem_crjo)
			cmd.Parameters.Append(Parameters.NumBanco_crjo)
			cmd.Parameters.Append(Parameters.Conta_crjo)
			cmd.Parameters.Append(Parameters.EmpresaVendaDestino_crjo)
			cmd.Parameters.Append(Parameters.ObraVendaDestino_crjo)
			cmd.Parameters.Append(Parameters.NumMvenMvObr_crjo)
			cmd.Parameters.Append(Parameters.NumPcb_crjo)
			cmd.Parameters.Append(Parameters.NumProd_crjo)
			cmd.Parameters.Append(Parameters.CodPesVendedor_crjo)
			cmd.Parameters.Append(Parameters.UsrCad_crjo)
			cmd.Parameters.Append(Parameters.DataCad_crjo)
			cmd.Parameters.Append(Parameters.UtilizarEmpresaObraVendaPrincipal_crjo)

		End Sub

		''' <summary>
		''' These three columns together form the key. LoadByPrimaryKey, GetDeleteCommand and both
		''' Delete overloads all take exactly these three.
		''' </summary>
		Protected Overrides Function GetPrimaryKeyFields() As String()
			' Lists Conta_crjo first, while the parameter lists bind EmpresaOrigem_crjo first.
			' Anything that reads this array sees the names in this order, not in binding order.
			Return New String(){"Conta_crjo","EmpresaOrigem_crjo","NumBanco_crjo"}
		End Function

		''' <summary>
		''' Positions the cursor by stepping from the first row. Cost grows with Index, since every
		''' call rewinds first.
		''' </summary>
		Public Sub Item(ByVal Index As Integer)
			' Used only as the loop counter. The method changes the base cursor and returns
			' nothing.
			Dim i As Integer

			' An Index at or beyond RowCount steps RowCount - 1 times, to the last row. For
			' example, with RowCount 3 and Index 5, there are two moves.
			If Index >= MyBase.RowCount Then
				' This branch also covers an empty set. With RowCount 0, any Index of 0 or more
				' lands here, Rewind runs, and the loop bound of -2 means no moves are made.
				MyBase.Rewind()
				' With RowCount 1 the bound is -1, so the body never runs and the cursor stays on
				' the only row.
				For i = 0 To MyBase.RowCount - 2
					MyBase.MoveNext()
				Next
			ElseIf Index <= 0 Then
				' Zero and negative indexes both land on the first row rather than raising an
				' error.
				MyBase.Rewind()
			Else
				MyBase.Rewind()
				' Index is zero-based: Index 2 makes two moves and lands on the third row.
				For i = 0 To Index - 1
					MyBase.MoveNext()
				Next
			End If
		End Sub

		#Region "Parameters"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class Parameters

			''' <summary>
			''' Each read calls CriaADODBAParameter again rather than returning a shared object, so
			''' callers can append the result to a command without sharing it.
			''' </summary>
			Public Shared ReadOnly Property EmpresaOrigem_crjo As Parameter
				Get
					' Each column's parameter is named with "@" and the column name, because
					' GetInsertCommand and AddJoinCondition strip the "@" to recover the column
					' name. A size of 0 is passed for types without a declared length.
					Return CriaADODBAParameter("@EmpresaOrigem_crjo", SqlDbType.SmallInt, 0)
				End Get
			End Property

			Public Shared ReadOnly Property NumBanco_crjo As Parameter
				Get
					Return CriaADODBAParameter("@NumBanco_crjo", SqlDbType.SmallInt, 0)
				End Get
			End Property

			''' <summary>
			''' Text lengths are declared here: Conta_crjo 20, ObraVendaDestino_crjo 5 and
			''' UsrCad_crjo 8 characters. Fixed-size types pass 0.
			''' </summary>
			Public Shared ReadOnly Property Conta_crjo As Parameter
				Get
					Return CriaADODBAParameter("@Conta_crjo", SqlDbType.VarChar, 20)
				End Get
			End Property

			Public Shared ReadOnly Property EmpresaVendaDestino_crjo As Parameter
				Get
					Return CriaADODBAParameter("@EmpresaVendaDestino_crjo", SqlDbType.SmallInt, 0)
				End Get
			End Property

			Public Shared ReadOnly Property ObraVendaDestino_crjo As Parameter
				Get
					Return CriaADODBAParameter("@ObraVendaDestino_crjo", SqlDbType.VarChar, 5)
				End Get
			End Property

			Public Shared ReadOnly Property NumMvenMvObr_crjo As Parameter
				Get
					Return CriaADODBAParameter("@NumMvenMvObr_crjo", SqlDbType.Int, 0)
				End Get
			End Property

			Public Shared ReadOnly Property NumPcb_crjo As Parameter
				Get
					Return CriaADODBAParameter("@NumPcb_crjo", SqlDbType.Int, 0)
				End Get
			End Property

			Public Shared ReadOnly Property NumProd_crjo As Parameter
				Get
					Return CriaADODBAParameter("@NumProd_crjo", SqlDbType.Int, 0)
				End Get
			End Property

			Public Shared ReadOnly Property CodPesVendedor_crjo As Parameter
				Get
					Return CriaADODBAParameter("@CodPesVendedor_crjo", SqlDbType.Int, 0)
				End Get
			End Property

			Public Shared ReadOnly Property UsrCad_crjo As Parameter
				Get
					Return CriaADODBAParameter("@UsrCad_crjo", SqlDbType.VarChar, 8)
				End Get
			End Property

			Public Shared ReadOnly Property DataCad_crjo As Parameter
				Get
					' DateTime columns also pass size 0, like the numeric columns.
					Return CriaADODBAParameter("@DataCad_crjo", SqlDbType.DateTime, 0)
				End Get
			End Property

			Public Shared ReadOnly Property UtilizarEmpresaObraVendaPrincipal_crjo As Parameter
				Get
					Return CriaADODBAParameter("@UtilizarEmpresaObraVendaPrincipal_crjo", SqlDbType.TinyInt, 0)
				End Get
			End Property

		End Class
		#End Region	

		#Region "ColumnNamesCOM"
		''' <summary>
		''' COM-visible copy of the column names for callers that cannot use the constants in
		''' ColumnNames.
		''' </summary>
		<ComClass()> _
		Public Class ConfigReconhecimentoJurosObraColumnNames

			''' <summary>
			''' These literals repeat the ColumnNames constants instead of referring to them, so
			''' renaming a column means changing both classes.
			''' </summary>
			Public ReadOnly Property EmpresaOrigem_crjo() As String
				Get
					Return "EmpresaOrigem_crjo"
				End Get
			End Property

			Public ReadOnly Property NumBanco_crjo() As String
				Get
					Return "NumBanco_crjo"
				End Get
			End Property

			Public ReadOnly Property Conta_crjo() As String
				Get
					Return "Conta_crjo"
				End Get
			End Property

			Public ReadOnly Property EmpresaVendaDestino_crjo() As String
				Get
					Return "EmpresaVendaDestino_crjo"
				End Get
			End Property

			Public ReadOnly Property ObraVendaDestino_crjo() As String
				Get
					Return "ObraVendaDestino_crjo"
				End Get
			End Property

			Public ReadOnly Property NumMvenMvObr_crjo() As String
				Get
					Return "NumMvenMvObr_crjo"
				End Get
			End Property

			Public ReadOnly Property NumPcb_crjo() As String
				Get
					Return "NumPcb_crjo"
				End Get
			End Property

			Public ReadOnly Property NumProd_crjo() As String
				Get
					Return "NumProd_crjo"
				End Get
			End Property

			Public ReadOnly Property CodPesVendedor_crjo() As String
				Get
					Return "CodPesVendedor_crjo"
				End Get
			End Property

			Public ReadOnly Property UsrCad_crjo() As String
				Get
					Return "UsrCad_crjo"
				End Get
			End Property

			Public ReadOnly Property DataCad_crjo() As String
				Get
					Return "DataCad_crjo"
				End Get
			End Property

			Public ReadOnly Property UtilizarEmpresaObraVendaPrincipal_crjo() As String
				Get
					Return "UtilizarEmpresaObraVendaPrincipal_crjo"
				End Get
			End Property

		End Class
		#End Region

		#Region "ColumnNames"
		''' <summary>
		''' These values must match the table's column names exactly. They are used for null checks,
		''' filters and join keys.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class ColumnNames

			''' <summary>
			''' These constants are read by IsColumnNull and SetColumnNull and by the where,
			''' aggregate and join builders. TearOffJoinParameter also uses them as dictionary keys
			''' in JoinConditions.
			''' </summary>
			Public Const EmpresaOrigem_crjo As String = "EmpresaOrigem_crjo"

			Public Const NumBanco_crjo As String = "NumBanco_crjo"

			Public Const Conta_crjo As String = "Conta_crjo"

			Public Const EmpresaVendaDestino_crjo As String = "EmpresaVendaDestino_crjo"

			Public Const ObraVendaDestino_crjo As String = "ObraVendaDestino_crjo"

			Public Const NumMvenMvObr_crjo As String = "NumMvenMvObr_crjo"

			Public Const NumPcb_crjo As String = "NumPcb_crjo"

			Public Const NumProd_crjo As String = "NumProd_crjo"

			Public Const CodPesVendedor_crjo As String = "CodPesVendedor_crjo"

			Public Const UsrCad_crjo As String = "UsrCad_crjo"

			Public Const DataCad_crjo As String = "DataCad_crjo"

			Public Const UtilizarEmpresaObraVendaPrincipal_crjo As String = "UtilizarEmpresaObraVendaPrincipal_crjo"

		End Class
		#End Region	

		#Region "MyFields"
		''' <summary>
		''' Holds one Field handle per column. GetField receives it together with the column name on
		''' every property access.
		''' </summary>
		Private Class MyFields
			''' <summary>
			''' Each slot is passed to GetField alongside the column name. There is one property
			''' here for each of the 12 columns.
			''' </summary>
			Public Property EmpresaOrigem_crjo As Field

			Public Property NumBanco_crjo As Field

			Public Property Conta_crjo As Field

			Public Property EmpresaVendaDestino_crjo As Field

			Public Property ObraVendaDestino_crjo As Field

			Public Property NumMvenMvObr_crjo As Field

			Public Property NumPcb_crjo As Field

			Public Property NumProd_crjo As Field

			Public Property CodPesVendedor_crjo As Field

			Public Property UsrCad_crjo As Field

			Public Property DataCad_crjo As Field

			Public Property UtilizarEmpresaObraVendaPrincipal_crjo As Field

		End Class
		#End Region	

		#Region "WhereClause"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class WhereClause

			''' <summary>
			''' Keeps the owning entity so that later reads reach its Query and QuerySource. Both
			''' the cached properties and TearOff depend on this reference.
			''' </summary>
			Public Sub New(ByVal entity As BusinessEntity)
				Me._entity = entity
			End Sub
			
			''' <summary>
			''' Every property read on TearOff registers a new condition with the query. Use the
			''' cached properties below to register each column only once.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffWhereParameter
				Get
					' Only one TearOffWhereParameter exists per clause. It holds no state besides
					' the clause, so reusing it does not cut down how many conditions are
					' registered.
					If _tearOff Is Nothing Then
						_tearOff = new TearOffWhereParameter(Me)
					End If

					Return _tearOff
				End Get
			End Property

			Private _tearOff As TearOffWhereParameter
			<System.Runtime.InteropServices.ComVisible(False)> _
			Public Class TearOffWhereParameter

				''' <summary>
				''' Stores the owning clause so each column property can reach the entity's Query
				''' through _clause._entity.
				''' </summary>
				Public Sub New(ByVal clause As WhereClause)
					Me._clause = clause
				End Sub
			
		
				Public ReadOnly Property EmpresaOrigem_crjo() As WhereParameter
					Get
						' A new equality condition on this column is created and added to the
						' query on every read.
						Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaOrigem_crjo, Parameters.EmpresaOrigem_crjo, WhereParameter.Operand.Equal)
						' The entity's QuerySource is passed with the condition, which ties the
						' condition to this table's name in the query.
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumBanco_crjo() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.NumBanco_crjo, Parameters.NumBanco_crjo, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Conta_crjo() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Conta_crjo, Parameters.Conta_crjo, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property EmpresaVendaDestino_crjo() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaVendaDestino_crjo, Parameters.EmpresaVendaDestino_crjo, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ObraVendaDestino_crjo() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraVendaDestino_crjo, Parameters.ObraVendaDestino_crjo, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumMvenMvObr_crjo() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMvenMvObr_crjo, Parameters.NumMvenMvObr_crjo, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumPcb_crjo() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPcb_crjo, Parameters.NumPcb_crjo, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumProd_crjo() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProd_crjo, Parameters.NumProd_crjo, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CodPesVendedor_crjo() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPesVendedor_crjo, Parameters.CodPesVendedor_crjo, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property UsrCad_crjo() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_crjo, Parameters.UsrCad_crjo, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DataCad_crjo() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_crjo, Parameters.DataCad_crjo, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property UtilizarEmpresaObraVendaPrincipal_crjo() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.UtilizarEmpresaObraVendaPrincipal_crjo, Parameters.UtilizarEmpresaObraVendaPrincipal_crjo, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property


				Private _clause as WhereClause
			End Class
		
			Public ReadOnly Property EmpresaOrigem_crjo() As WhereParameter 
				Get
					' The first read registers the condition and caches it. Later reads return the
					' same object, so settings made on it accumulate instead of adding duplicate
					' filters.
					If _EmpresaOrigem_crjo_W Is Nothing Then
						_EmpresaOrigem_crjo_W = TearOff.EmpresaOrigem_crjo
					End If
					Return _EmpresaOrigem_crjo_W
				End Get
			End Property

			Public ReadOnly Property NumBanco_crjo() As WhereParameter 
				Get
					If _NumBanco_crjo_W Is Nothing Then
						_NumBanco_crjo_W = TearOff.NumBanco_crjo
					End If
					Return _NumBanco_crjo_W
				End Get
			End Property

			Public ReadOnly Property Conta_crjo() As WhereParameter 
				Get
					If _Conta_crjo_W Is Nothing Then
						_Conta_crjo_W = TearOff.Conta_crjo
					End If
					Return _Conta_crjo_W
				End Get
			End Property

			Public ReadOnly Property EmpresaVendaDestino_crjo() As WhereParameter 
				Get
					If _EmpresaVendaDestino_crjo_W Is Nothing Then
						_EmpresaVendaDestino_crjo_W = TearOff.EmpresaVendaDestino_crjo
					End If
					Return _EmpresaVendaDestino_crjo_W
				End Get
			End Property

			Public ReadOnly Property ObraVendaDestino_crjo() As WhereParameter 
				Get
					If _ObraVendaDestino_crjo_W Is Nothing Then
						_ObraVendaDestino_crjo_W = TearOff.ObraVendaDestino_crjo
					End If
					Return _ObraVendaDestino_crjo_W
				End Get
			End Property

			Public ReadOnly Property NumMvenMvObr_crjo() As WhereParameter 
				Get
					If _NumMvenMvObr_crjo_W Is Nothing Then
						_NumMvenMvObr_crjo_W = TearOff.NumMvenMvObr_crjo
					End If
					Return _NumMvenMvObr_crjo_W
				End Get
			End Property

			Public ReadOnly Property NumPcb_crjo() As WhereParameter 
				Get
					If _NumPcb_crjo_W Is Nothing Then
						_NumPcb_crjo_W = TearOff.NumPcb_crjo
					End If
					Return _NumPcb_crjo_W
				End Get
			End Property

			Public ReadOnly Property NumProd_crjo() As WhereParameter 
				Get
					If _NumProd_crjo_W Is Nothing Then
						_NumProd_crjo_W = TearOff.NumProd_crjo
					End If
					Return _NumProd_crjo_W
				End Get
			End Property

			Public ReadOnly Property CodPesVendedor_crjo() As WhereParameter 
				Get
					If _CodPesVendedor_crjo_W Is Nothing Then
						_CodPesVendedor_crjo_W = TearOff.CodPesVendedor_crjo
					End If
					Return _CodPesVendedor_crjo_W
				End Get
			End Property

			Public ReadOnly Property UsrCad_crjo() As WhereParameter 
				Get
					If _UsrCad_crjo_W Is Nothing Then
						_UsrCad_crjo_W = TearOff.UsrCad_crjo
					End If
					Return _UsrCad_crjo_W
				End Get
			End Property

			Public ReadOnly Property DataCad_crjo() As WhereParameter 
				Get
					If _DataCad_crjo_W Is Nothing Then
						_DataCad_crjo_W = TearOff.DataCad_crjo
					End If
					Return _DataCad_crjo_W
				End Get
			End Property

			Public ReadOnly Property UtilizarEmpresaObraVendaPrincipal_crjo() As WhereParameter 
				Get
					If _UtilizarEmpresaObraVendaPrincipal_crjo_W Is Nothing Then
						_UtilizarEmpresaObraVendaPrincipal_crjo_W = TearOff.UtilizarEmpresaObraVendaPrincipal_crjo
					End If
					Return _UtilizarEmpresaObraVendaPrincipal_crjo_W
				End Get
			End Property

			''' <summary>
			''' One cache slot per column. A non-Nothing slot means that column's equality condition
			''' is already registered with the query.
			''' </summary>
			Private _EmpresaOrigem_crjo_W As WhereParameter = Nothing
			Private _NumBanco_crjo_W As WhereParameter = Nothing
			Private _Conta_crjo_W As WhereParameter = Nothing
			Private _EmpresaVendaDestino_crjo_W As WhereParameter = Nothing
			Private _ObraVendaDestino_crjo_W As WhereParameter = Nothing
			Private _NumMvenMvObr_crjo_W As WhereParameter = Nothing
			Private _NumPcb_crjo_W As WhereParameter = Nothing
			Private _NumProd_crjo_W As WhereParameter = Nothing
			Private _CodPesVendedor_crjo_W As WhereParameter = Nothing
			Private _UsrCad_crjo_W As WhereParameter = Nothing
			Private _DataCad_crjo_W As WhereParameter = Nothing
			Private _UtilizarEmpresaObraVendaPrincipal_crjo_W As WhereParameter = Nothing

			''' <summary>
			''' Set once by the constructor. WhereClauseReset uses it to flush the query's where
			''' parameters.
			''' </summary>
			Private _entity As BusinessEntity
		
		''' <summary>
		''' The caches and the query's parameters are cleared together. Clearing only the caches
		''' would leave the old filters active, and clearing only the query would leave cached
		''' objects that are no longer registered.
		''' </summary>
		Public Sub WhereClauseReset()

		_EmpresaOrigem_crjo_W = Nothing
		_NumBanco_crjo_W = Nothing
		_Conta_crjo_W = Nothing
		_EmpresaVendaDestino_crjo_W = Nothing
		_ObraVendaDestino_crjo_W = Nothing
		_NumMvenMvObr_crjo_W = Nothing
		_NumPcb_crjo_W = Nothing
		_NumProd_crjo_W = Nothing
		_CodPesVendedor_crjo_W = Nothing
		_UsrCad_crjo_W = Nothing
		_DataCad_crjo_W = Nothing
		_UtilizarEmpresaObraVendaPrincipal_crjo_W = Nothing
				' Runs after the caches are cleared, so the next read of any column property goes
				' back through TearOff and registers a fresh condition.
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		End Class

		#End Region	

		#Region "Aggregate Clause"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class AggregateClause

			''' <summary>
			''' Keeps the entity so aggregates can be added to its Query. No table name is needed,
			''' since AddAggregateParameter takes only the parameter.
			''' </summary>
			Public Sub New(ByVal entity As BusinessEntity)
				Me._entity = entity
			End Sub
			
			''' <summary>
			''' As with the where clause, each TearOff read adds a new aggregate to the query.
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
			<System.Runtime.InteropServices.ComVisible(False)> _
			Public Class TearOffAggregateParameter

				''' <summary>
				''' Stores the clause for access to _clause._entity.Query. Like the where tear-off,
				''' it adds a new aggregate on every property read.
				''' </summary>
				Public Sub New(ByVal clause As AggregateClause)
					Me._clause = clause
				End Sub
			
		
			Public ReadOnly Property EmpresaOrigem_crjo() As AggregateParameter
				Get
					' Each read creates a new aggregate parameter and adds it to the query.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaOrigem_crjo, Parameters.EmpresaOrigem_crjo)
					' Unlike the where builder, no QuerySource is passed here, so the aggregate
					' carries only the column name and the Parameter.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumBanco_crjo() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumBanco_crjo, Parameters.NumBanco_crjo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Conta_crjo() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Conta_crjo, Parameters.Conta_crjo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaVendaDestino_crjo() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaVendaDestino_crjo, Parameters.EmpresaVendaDestino_crjo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraVendaDestino_crjo() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraVendaDestino_crjo, Parameters.ObraVendaDestino_crjo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumMvenMvObr_crjo() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMvenMvObr_crjo, Parameters.NumMvenMvObr_crjo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPcb_crjo() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPcb_crjo, Parameters.NumPcb_crjo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProd_crjo() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProd_crjo, Parameters.NumProd_crjo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPesVendedor_crjo() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPesVendedor_crjo, Parameters.CodPesVendedor_crjo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_crjo() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_crjo, Parameters.UsrCad_crjo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_crjo() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_crjo, Parameters.DataCad_crjo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UtilizarEmpresaObraVendaPrincipal_crjo() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UtilizarEmpresaObraVendaPrincipal_crjo, Parameters.UtilizarEmpresaObraVendaPrincipal_crjo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


				Private _clause as AggregateClause
			End Class
		
			Public ReadOnly Property EmpresaOrigem_crjo() As AggregateParameter 
				Get
					' Cached after the first read so the aggregate is added once.
					If _EmpresaOrigem_crjo_W Is Nothing Then
						_EmpresaOrigem_crjo_W = TearOff.EmpresaOrigem_crjo
					End If
					Return _EmpresaOrigem_crjo_W
				End Get
			End Property

			Public ReadOnly Property NumBanco_crjo() As AggregateParameter 
				Get
					If _NumBanco_crjo_W Is Nothing Then
						_NumBanco_crjo_W = TearOff.NumBanco_crjo
					End If
					Return _NumBanco_crjo_W
				End Get
			End Property

			Public ReadOnly Property Conta_crjo() As AggregateParameter 
				Get
					If _Conta_crjo_W Is Nothing Then
						_Conta_crjo_W = TearOff.Conta_crjo
					End If
					Return _Conta_crjo_W
				End Get
			End Property

			Public ReadOnly Property EmpresaVendaDestino_crjo() As AggregateParameter 
				Get
					If _EmpresaVendaDestino_crjo_W Is Nothing Then
						_EmpresaVendaDestino_crjo_W = TearOff.EmpresaVendaDestino_crjo
					End If
					Return _EmpresaVendaDestino_crjo_W
				End Get
			End Property

			Public ReadOnly Property ObraVendaDestino_crjo() As AggregateParameter 
				Get
					If _ObraVendaDestino_crjo_W Is Nothing Then
						_ObraVendaDestino_crjo_W = TearOff.ObraVendaDestino_crjo
					End If
					Return _ObraVendaDestino_crjo_W
				End Get
			End Property

			Public ReadOnly Property NumMvenMvObr_crjo() As AggregateParameter 
				Get
					If _NumMvenMvObr_crjo_W Is Nothing Then
						_NumMvenMvObr_crjo_W = TearOff.NumMvenMvObr_crjo
					End If
					Return _NumMvenMvObr_crjo_W
				End Get
			End Property

			Public ReadOnly Property NumPcb_crjo() As AggregateParameter 
				Get
					If _NumPcb_crjo_W Is Nothing Then
						_NumPcb_crjo_W = TearOff.NumPcb_crjo
					End If
					Return _NumPcb_crjo_W
				End Get
			End Property

			Public ReadOnly Property NumProd_crjo() As AggregateParameter 
				Get
					If _NumProd_crjo_W Is Nothing Then
						_NumProd_crjo_W = TearOff.NumProd_crjo
					End If
					Return _NumProd_crjo_W
				End Get
			End Property

			Public ReadOnly Property CodPesVendedor_crjo() As AggregateParameter 
				Get
					If _CodPesVendedor_crjo_W Is Nothing Then
						_CodPesVendedor_crjo_W = TearOff.CodPesVendedor_crjo
					End If
					Return _CodPesVendedor_crjo_W
				End Get
			End Property

			Public ReadOnly Property UsrCad_crjo() As AggregateParameter 
				Get
					If _UsrCad_crjo_W Is Nothing Then
						_UsrCad_crjo_W = TearOff.UsrCad_crjo
					End If
					Return _UsrCad_crjo_W
				End Get
			End Property

			Public ReadOnly Property DataCad_crjo() As AggregateParameter 
				Get
					If _DataCad_crjo_W Is Nothing Then
						_DataCad_crjo_W = TearOff.DataCad_crjo
					End If
					Return _DataCad_crjo_W
				End Get
			End Property

			Public ReadOnly Property UtilizarEmpresaObraVendaPrincipal_crjo() As AggregateParameter 
				Get
					If _UtilizarEmpresaObraVendaPrincipal_crjo_W Is Nothing Then
						_UtilizarEmpresaObraVendaPrincipal_crjo_W = TearOff.UtilizarEmpresaObraVendaPrincipal_crjo
					End If
					Return _UtilizarEmpresaObraVendaPrincipal_crjo_W
				End Get
			End Property

			''' <summary>
			''' Per-column cache of registered aggregates. A column read once through the clause is
			''' not added again until AggregateClauseReset clears it.
			''' </summary>
			Private _EmpresaOrigem_crjo_W As AggregateParameter = Nothing
			Private _NumBanco_crjo_W As AggregateParameter = Nothing
			Private _Conta_crjo_W As AggregateParameter = Nothing
			Private _EmpresaVendaDestino_crjo_W As AggregateParameter = Nothing
			Private _ObraVendaDestino_crjo_W As AggregateParameter = Nothing
			Private _NumMvenMvObr_crjo_W As AggregateParameter = Nothing
			Private _NumPcb_crjo_W As AggregateParameter = Nothing
			Private _NumProd_crjo_W As AggregateParameter = Nothing
			Private _CodPesVendedor_crjo_W As AggregateParameter = Nothing
			Private _UsrCad_crjo_W As AggregateParameter = Nothing
			Private _DataCad_crjo_W As AggregateParameter = Nothing
			Private _UtilizarEmpresaObraVendaPrincipal_crjo_W As AggregateParameter = Nothing

			Private _entity As BusinessEntity
		
			''' <summary>
			''' Cache and query are reset together for the same reason as WhereClauseReset.
			''' </summary>
			Public Sub AggregateClauseReset()

		_EmpresaOrigem_crjo_W = Nothing
		_NumBanco_crjo_W = Nothing
		_Conta_crjo_W = Nothing
		_EmpresaVendaDestino_crjo_W = Nothing
		_ObraVendaDestino_crjo_W = Nothing
		_NumMvenMvObr_crjo_W = Nothing
		_NumPcb_crjo_W = Nothing
		_NumProd_crjo_W = Nothing
		_CodPesVendedor_crjo_W = Nothing
		_UsrCad_crjo_W = Nothing
		_DataCad_crjo_W = Nothing
		_UtilizarEmpresaObraVendaPrincipal_crjo_W = Nothing
				' Flushes the query only after the caches have been cleared, mirroring
				' WhereClauseReset, so cache and query stay consistent.
				Me._entity.Query.FlushAggregateParameters()

			End Sub
		
		End Class

		#End Region	

#Region "Linq Join Clause"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class JoinClause

			''' <summary>
			''' Wraps one joined table's parameter. All conditions and result columns added here are
			''' stored on that parameter.
			''' </summary>
			Public Sub New(ByVal JParameter As JoinParameter)

				' Holds the JoinParameter that the JoinsProxy indexer found. Every condition and
				' result column added through this clause ends up on that shared parameter.
				Me._joinparameter = JParameter
			End Sub
			
			Public ReadOnly Property TearOff As TearOffJoinParameter
				Get
					If _tearOff Is Nothing Then
						' The tear-off receives the JoinParameter itself rather than this clause,
						' so its conditions go straight into the parameter's JoinConditions
						' dictionary, where AddJoinCondition also looks.
						_tearOff = new TearOffJoinParameter(_joinparameter)
					End If

					Return _tearOff
				End Get
			End Property

			Private _tearOff As TearOffJoinParameter

			''' <summary>
			''' Adds a column from the joined table to the result.
			''' </summary>
			Public Sub AddResultColumn(ByVal ColumnName As String)
				' The column name is passed exactly as given, without brackets or an alias. Any
				' qualification is up to the caller or the JoinParameter.
				_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
			End Sub

			Public Sub ClearResultColumn()
				' Only the result columns are removed. Join conditions and the cached _J fields
				' are left as they are.
				_joinparameter.ClearResultColumnFromJoinedTable()
			End Sub

			Protected Sub ClearJoinConditions()
				' The dictionary and every cached condition are cleared together. Clearing only
				' the dictionary would leave cached properties returning conditions the join no
				' longer holds.
				_joinparameter.JoinConditions.Clear()
				_EmpresaOrigem_crjo_J = Nothing
				_NumBanco_crjo_J = Nothing
				_Conta_crjo_J = Nothing
				_EmpresaVendaDestino_crjo_J = Nothing
				_ObraVendaDestino_crjo_J = Nothing
				_NumMvenMvObr_crjo_J = Nothing
				_NumPcb_crjo_J = Nothing
				_NumProd_crjo_J = Nothing
				_CodPesVendedor_crjo_J = Nothing
				_UsrCad_crjo_J = Nothing
				_DataCad_crjo_J = Nothing
				_UtilizarEmpresaObraVendaPrincipal_crjo_J = Nothing
			End Sub


			''' <summary>
			''' Lets a caller join on any Parameter, optionally qualified by another join's alias.
			''' The Operand defaults to Equal and only takes effect when a new condition is created.
			''' </summary>
			Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) as JoinCondition

				Dim ColumnName as String

				' Without a source clause, the name is left unqualified. With one, it is qualified
				' by that join's alias. For example, alias V and parameter "@NumPcb_crjo" give
				' "[V].[NumPcb_crjo]".
				If FromJoinClause Is Nothing then
					' Without a source join the key is the bare name, for example "NumPcb_crjo".
					' That is the same key TearOffJoinParameter uses, so calling this first with
					' Parameters.NumPcb_crjo makes NumPcb_crjo return this condition, which has no
					' table name.
					ColumnName = ColumnParameter.Name.Replace("@", "")
				Else
					' A qualified key such as "[V].[NumPcb_crjo]" never equals a bare ColumnNames
					' key, so it becomes a separate condition from the one the column properties
					' create.
					ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "]" & "." & "[" & ColumnParameter.Name.Replace("@", "") & "]"
				End If

				Dim whereCondition as JoinCondition

				' Conditions are keyed by the built column name, so asking twice returns the
				' existing condition. The Operand argument is ignored when the condition already
				' exists.
				If _joinparameter.JoinConditions.ContainsKey(ColumnName) then
					whereCondition = _joinparameter.JoinConditions(ColumnName)
				Else
					' Passes an empty third argument and Nothing as the last, whereas the tear-off
					' properties pass "ConfigReconhecimentoJurosObra" as the last argument.
					whereCondition = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
					_joinparameter.AddJoinCondition(whereCondition)
				End If

				return whereCondition  

			End Function

			''' <summary>
			''' The cache only saves the dictionary lookup, since the tear-off already returns the
			''' existing condition. After ClearJoinConditions the slot is Nothing again, and the
			''' next read creates a new condition.
			''' </summary>
			Public ReadOnly Property EmpresaOrigem_crjo() As JoinCondition
				Get
					If _EmpresaOrigem_crjo_J Is Nothing Then
						_EmpresaOrigem_crjo_J = TearOff.EmpresaOrigem_crjo
					End If
					Return _EmpresaOrigem_crjo_J
				End Get
			End Property

			Public ReadOnly Property NumBanco_crjo() As JoinCondition
				Get
					If _NumBanco_crjo_J Is Nothing Then
						_NumBanco_crjo_J = TearOff.NumBanco_crjo
					End If
					Return _NumBanco_crjo_J
				End Get
			End Property

			Public ReadOnly Property Conta_crjo() As JoinCondition
				Get
					If _Conta_crjo_J Is Nothing Then
						_Conta_crjo_J = TearOff.Conta_crjo
					End If
					Return _Conta_crjo_J
				End Get
			End Property

			Public ReadOnly Property EmpresaVendaDestino_crjo() As JoinCondition
				Get
					If _EmpresaVendaDestino_crjo_J Is Nothing Then
						_EmpresaVendaDestino_crjo_J = TearOff.EmpresaVendaDestino_crjo
					End If
					Return _EmpresaVendaDestino_crjo_J
				End Get
			End Property

			Public ReadOnly Property ObraVendaDestino_crjo() As JoinCondition
				Get
					If _ObraVendaDestino_crjo_J Is Nothing Then
						_ObraVendaDestino_crjo_J = TearOff.ObraVendaDestino_crjo
					End If
					Return _ObraVendaDestino_crjo_J
				End Get
			End Property

			Public ReadOnly Property NumMvenMvObr_crjo() As JoinCondition
				Get
					If _NumMvenMvObr_crjo_J Is Nothing Then
						_NumMvenMvObr_crjo_J = TearOff.NumMvenMvObr_crjo
					End If
					Return _NumMvenMvObr_crjo_J
				End Get
			End Property

			Public ReadOnly Property NumPcb_crjo() As JoinCondition
				Get
					If _NumPcb_crjo_J Is Nothing Then
						_NumPcb_crjo_J = TearOff.NumPcb_crjo
					End If
					Return _NumPcb_crjo_J
				End Get
			End Property

			Public ReadOnly Property NumProd_crjo() As JoinCondition
				Get
					If _NumProd_crjo_J Is Nothing Then
						_NumProd_crjo_J = TearOff.NumProd_crjo
					End If
					Return _NumProd_crjo_J
				End Get
			End Property

			Public ReadOnly Property CodPesVendedor_crjo() As JoinCondition
				Get
					If _CodPesVendedor_crjo_J Is Nothing Then
						_CodPesVendedor_crjo_J = TearOff.CodPesVendedor_crjo
					End If
					Return _CodPesVendedor_crjo_J
				End Get
			End Property

			Public ReadOnly Property UsrCad_crjo() As JoinCondition
				Get
					If _UsrCad_crjo_J Is Nothing Then
						_UsrCad_crjo_J = TearOff.UsrCad_crjo
					End If
					Return _UsrCad_crjo_J
				End Get
			End Property

			Public ReadOnly Property DataCad_crjo() As JoinCondition
				Get
					If _DataCad_crjo_J Is Nothing Then
						_DataCad_crjo_J = TearOff.DataCad_crjo
					End If
					Return _DataCad_crjo_J
				End Get
			End Property

			Public ReadOnly Property UtilizarEmpresaObraVendaPrincipal_crjo() As JoinCondition
				Get
					If _UtilizarEmpresaObraVendaPrincipal_crjo_J Is Nothing Then
						_UtilizarEmpresaObraVendaPrincipal_crjo_J = TearOff.UtilizarEmpresaObraVendaPrincipal_crjo
					End If
					Return _UtilizarEmpresaObraVendaPrincipal_crjo_J
				End Get
			End Property

#Region "TearOff's"
	<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				' Stores the JoinParameter, not a JoinClause. The field name _clause refers to
				' that parameter.
				Me._clause = clause
			End Sub
		
		
		Public ReadOnly Property EmpresaOrigem_crjo() As JoinCondition
			Get
                Dim where As JoinCondition
                ' The lookup key is the bare column name, unqualified, so each column gets at most
                ' one condition per join.
                If _clause.JoinConditions.ContainsKey(ColumnNames.EmpresaOrigem_crjo) Then
                    where = _clause.JoinConditions(ColumnNames.EmpresaOrigem_crjo)
                Else
                    ' The last argument names this table for the condition.
                    where = New JoinCondition(ColumnNames.EmpresaOrigem_crjo, Parameters.EmpresaOrigem_crjo, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigReconhecimentoJurosObra")
                    _clause.AddJoinCondition(where)
                End If
                Return where
            End Get
		End Property

		Public ReadOnly Property NumBanco_crjo() As JoinCondition
			Get
                Dim where As JoinCondition
                If _clause.JoinConditions.ContainsKey(ColumnNames.NumBanco_crjo) Then
                    where = _clause.JoinConditions(ColumnNames.NumBanco_crjo)
                Else
                    where = New JoinCondition(ColumnNames.NumBanco_crjo, Parameters.NumBanco_crjo, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigReconhecimentoJurosObra")
                    _clause.AddJoinCondition(where)
                End If
                Return where
            End Get
		End Property

		Public ReadOnly Property Conta_crjo() As JoinCondition
			Get
                Dim where As JoinCondition
                If _clause.JoinConditions.ContainsKey(ColumnNames.Conta_crjo) Then
                    where = _clause.JoinConditions(ColumnNames.Conta_crjo)
                Else
                    where = New JoinCondition(ColumnNames.Conta_crjo, Parameters.Conta_crjo, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigReconhecimentoJurosObra")
                    _clause.AddJoinCondition(where)
                End If
                Return where
            End Get
		End Property

		Public ReadOnly Property EmpresaVendaDestino_crjo() As JoinCondition
			Get
                Dim where As JoinCondition
                If _clause.JoinConditions.ContainsKey(ColumnNames.EmpresaVendaDestino_crjo) Then
                    where = _clause.JoinConditions(ColumnNames.EmpresaVendaDestino_crjo)
                Else
                    where = New JoinCondition(ColumnNames.EmpresaVendaDestino_crjo, Parameters.EmpresaVendaDestino_crjo, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigReconhecimentoJurosObra")
                    _clause.AddJoinCondition(where)
                End If
                Return where
            End Get
		End Property

		Public ReadOnly Property ObraVendaDestino_crjo() As JoinCondition
			Get
                Dim where As JoinCondition
                If _clause.JoinConditions.ContainsKey(ColumnNames.ObraVendaDestino_crjo) Then
                    where = _clause.JoinConditions(ColumnNames.ObraVendaDestino_crjo)
                Else
                    where = New JoinCondition(ColumnNames.ObraVendaDestino_crjo, Parameters.ObraVendaDestino_crjo, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigReconhecimentoJurosObra")
                    _clause.AddJoinCondition(where)
                End If
                Return where
            End Get
		End Property

		Public ReadOnly Property NumMvenMvObr_crjo() As JoinCondition
			Get
                Dim where As JoinCondition
                If _clause.JoinConditions.ContainsKey(ColumnNames.NumMvenMvObr_crjo) Then
                    where = _clause.JoinConditions(ColumnNames.NumMvenMvObr_crjo)
                Else
                    where = New JoinCondition(ColumnNames.NumMvenMvObr_crjo, Parameters.NumMvenMvObr_crjo, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigReconhecimentoJurosObra")
                    _clause.AddJoinCondition(where)
                End If
                Return where
            End Get
		End Property

		Public ReadOnly Property NumPcb_crjo() As JoinCondition
			Get
                Dim where As JoinCondition
                If _clause.JoinConditions.ContainsKey(ColumnNames.NumPcb_crjo) Then
                    where = _clause.JoinConditions(ColumnNames.NumPcb_crjo)
                Else
                    where = New JoinCondition(ColumnNames.NumPcb_crjo, Parameters.NumPcb_crjo, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigReconhecimentoJurosObra")
                    _clause.AddJoinCondition(where)
                End If
                Return where
            End Get
		End Property

		Public ReadOnly Property NumProd_crjo() As JoinCondition
			Get
                Dim where As JoinCondition
                If _clause.JoinConditions.ContainsKey(ColumnNames.NumProd_crjo) Then
                    where = _clause.JoinConditions(ColumnNames.NumProd_crjo)
                Else
                    where = New JoinCondition(ColumnNames.NumProd_crjo, Parameters.NumProd_crjo, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigReconhecimentoJurosObra")
                    _clause.AddJoinCondition(where)
                End If
                Return where
            End Get
		End Property

		Public ReadOnly Property CodPesVendedor_crjo() As JoinCondition
			Get
                Dim where As JoinCondition
                If _clause.JoinConditions.ContainsKey(ColumnNames.CodPesVendedor_crjo) Then
                    where = _clause.JoinConditions(ColumnNames.CodPesVendedor_crjo)
                Else
                    where = New JoinCondition(ColumnNames.CodPesVendedor_crjo, Parameters.CodPesVendedor_crjo, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigReconhecimentoJurosObra")
                    _clause.AddJoinCondition(where)
                End If
                Return where
            End Get
		End Property

		Public ReadOnly Property UsrCad_crjo() As JoinCondition
			Get
                Dim where As JoinCondition
                If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_crjo) Then
                    where = _clause.JoinConditions(ColumnNames.UsrCad_crjo)
                Else
                    where = New JoinCondition(ColumnNames.UsrCad_crjo, Parameters.UsrCad_crjo, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigReconhecimentoJurosObra")
                    _clause.AddJoinCondition(where)
                End If
                Return where
            End Get
		End Property

		Public ReadOnly Property DataCad_crjo() As JoinCondition
			Get
                Dim where As JoinCondition
                If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_crjo) Then
                    where = _clause.JoinConditions(ColumnNames.DataCad_crjo)
                Else
                    where = New JoinCondition(ColumnNames.DataCad_crjo, Parameters.DataCad_crjo, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigReconhecimentoJurosObra")
                    _clause.AddJoinCondition(where)
                End If
                Return where
            End Get
		End Property

		Public ReadOnly Property UtilizarEmpresaObraVendaPrincipal_crjo() As JoinCondition
			Get
                Dim where As JoinCondition
                If _clause.JoinConditions.ContainsKey(ColumnNames.UtilizarEmpresaObraVendaPrincipal_crjo) Then
                    where = _clause.JoinConditions(ColumnNames.UtilizarEmpresaObraVendaPrincipal_crjo)
                Else
                    where = New JoinCondition(ColumnNames.UtilizarEmpresaObraVendaPrincipal_crjo, Parameters.UtilizarEmpresaObraVendaPrincipal_crjo, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigReconhecimentoJurosObra")
                    _clause.AddJoinCondition(where)
                End If
                Return where
            End Get
		End Property

			''' <summary>
			''' The JoinParameter whose JoinConditions dictionary every property above reads and
			''' adds to.
			''' </summary>
			Private _clause as JoinParameter
		End Class
#End Region	

#Region "Private Members for JOIN Clause"
		''' <summary>
		''' Per-column cache of join conditions, reset only by ClearJoinConditions. Because
		''' JoinsProxy creates a new JoinClause on each lookup, these start out empty on every
		''' lookup.
		''' </summary>
		Private _EmpresaOrigem_crjo_J As JoinCondition = Nothing
		Private _NumBanco_crjo_J As JoinCondition = Nothing
		Private _Conta_crjo_J As JoinCondition = Nothing
		Private _EmpresaVendaDestino_crjo_J As JoinCondition = Nothing
		Private _ObraVendaDestino_crjo_J As JoinCondition = Nothing
		Private _NumMvenMvObr_crjo_J As JoinCondition = Nothing
		Private _NumPcb_crjo_J As JoinCondition = Nothing
		Private _NumProd_crjo_J As JoinCondition = Nothing
		Private _CodPesVendedor_crjo_J As JoinCondition = Nothing
		Private _UsrCad_crjo_J As JoinCondition = Nothing
		Private _DataCad_crjo_J As JoinCondition = Nothing
		Private _UtilizarEmpresaObraVendaPrincipal_crjo_J As JoinCondition = Nothing

		''' <summary>
		''' Shared with the tear-off and with JoinsProxy's stored list, so changes made here are
		''' visible through later lookups of the same alias.
		''' </summary>
		Private _joinparameter As JoinParameter
#End Region	
		End Class

		' Join 
		Private _joins As JoinsProxy = Nothing
		''' <summary>
		''' Inherits the list of joins from DynamicQuery.ListJoinsParameter and only adds an alias
		''' indexer, which wraps the found parameter in a JoinClause with this table's column
		''' helpers.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class JoinsProxy
			Inherits DynamicQuery.ListJoinsParameter

			''' <summary>
			''' Being the default property, proxy("V") means proxy.Item("V"). Callers must check for
			''' Nothing when the alias may not have been added.
			''' </summary>
			Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
                Get
                    ' Each lookup wraps the stored join parameter in a new JoinClause, so its
                    ' cached _J fields do not persist between lookups. The conditions themselves
                    ' live in the join parameter and are reused. An unknown alias returns Nothing.
                    If MyBase.Contains(JoinedAlias) Then
                        Return New JoinClause(MyBase.Item(JoinedAlias))
                    Else
                        Return Nothing
                    End If
                End Get
            End Property
        End Class

        Public ReadOnly Property Joins() As JoinsProxy
            Get
                ' The proxy is created and registered with the query once. Later calls return the
                ' same instance, so joins added through it stay on this entity's query.
                If _joins Is Nothing Then 
                    _joins = New JoinsProxy()
                    ' Registration happens only on first access, so joins added to this proxy are
                    ' always ones the query already knows about.
                    MyBase.Query.SetJoins(_joins)
                End If
                Return _joins
            End Get
		End Property

#End Region	

''' <summary>
''' The only check AddNew, Insert and Alter run before writing. The Catch rethrows with Throw, so
''' the exception from ValidaDadosNotNull reaches the caller unchanged.
''' </summary>
Private Sub ValidaDados(ByVal objConfigReconhecimentoJurosObraInfo As ConfigReconhecimentoJurosObraInfo)

	Try
		Me.ValidaDadosNotNull(objConfigReconhecimentoJurosObraInfo)
		
	Catch ex As Exception
		Throw
	End Try

End Sub

''' <summary>
''' Both Delete overloads call this with the three key values before anything is deleted or
''' searched.
''' </summary>
Private Sub ValidaDELETE(ByVal Conta_crjo As String, ByVal EmpresaOrigem_crjo As Int16, ByVal NumBanco_crjo As Int16)

End Sub

''' <summary>
''' Only Conta_crjo, UsrCad_crjo and DataCad_crjo are examined. EmpresaOrigem_crjo and
''' NumBanco_crjo, the other two key columns, are not checked here.
''' </summary>
Private Sub ValidaDadosNotNull(ByVal objConfigReconhecimentoJurosObraInfo As ConfigReconhecimentoJurosObraInfo)

	' Missing fields are collected first, so one exception names all of them. For example,
	' "Conta_crjo,UsrCad_crjo," when both are null.
	Dim strMsgErro As String = ""

	Try

		' Only null is rejected here. An empty account string passes this check.
		If objConfigReconhecimentoJurosObraInfo.Conta_crjo Is Nothing Then
			strMsgErro &= "Conta_crjo" & ","
		End If

		If objConfigReconhecimentoJurosObraInfo.UsrCad_crjo Is Nothing Then
			strMsgErro &= "UsrCad_crjo" & ","
		End If

		' DataCad_crjo is compared with a fixed literal rather than tested for Nothing. When the
		' value equals that literal, the column's name is added to the message.
		If objConfigReconhecimentoJurosObraInfo.DataCad_crjo = "#12:00:00 AM#" Then
			strMsgErro &= "DataCad_crjo" & ","
		End If


		' Nothing is thrown when every checked field is present.
		If Not (strMsgErro = "") Then
			' The message passed is the comma-separated list with its trailing comma, and the
			' first argument is an empty string.
			Throw New ExceptionValoresInvalidos("", strMsgErro)
		End If

	Catch ex As Exception
		' A bare Throw keeps the original stack trace, so ExceptionValoresInvalidos reaches the
		' caller as thrown above.
		Throw
	End Try

End Sub

	''' <summary>
	''' Validates first, then positions the current row: either on a loaded row with the same key or
	''' on a new row. It then copies every column from the info object into that row.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objConfigReconhecimentoJurosObraInfo As ConfigReconhecimentoJurosObraInfo)

		Try

			' Validation runs before any row is added, so invalid input leaves the loaded rows
			' unchanged.
			Me.ValidaDados(objConfigReconhecimentoJurosObraInfo)

			If Not Me.RowCount = 0 Then
				' The cursor is not saved or restored here, unlike in Delete. The assignments that
				' follow depend on the cursor staying on the matched row or the newly added one.
				Me.FindByPrimaryKey(objConfigReconhecimentoJurosObraInfo)

				' The key is looked up only among rows already loaded. If a loaded row matches, no
				' row is added and the assignments below overwrite that row in place. A second
				' AddNew with the same key therefore updates the row rather than adding a
				' duplicate.
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If		
			Else
				' With nothing loaded there is nothing to search, so a new row is always added.
				MyBase.AddNew()
			End If

			' These assignments write whichever row is current after the lookup. Moving the cursor
			' between the lookup and these lines would overwrite a different row.
			Me.EmpresaOrigem_crjo = objConfigReconhecimentoJurosObraInfo.EmpresaOrigem_crjo
			Me.NumBanco_crjo = objConfigReconhecimentoJurosObraInfo.NumBanco_crjo
			Me.Conta_crjo = objConfigReconhecimentoJurosObraInfo.Conta_crjo
			' Only EmpresaVendaDestino_crjo and ObraVendaDestino_crjo carry a null over from the
			' info object. Every other column is copied as a typed value.
			If objConfigReconhecimentoJurosObraInfo.IsColumnNull(objConfigReconhecimentoJurosObraInfo.ColumnNames.EmpresaVendaDestino_crjo) Then 
				Me.SetColumnNull(objConfigReconhecimentoJurosObraInfo.ColumnNames.EmpresaVendaDestino_crjo)
			Else
				Me.EmpresaVendaDestino_crjo = objConfigReconhecimentoJurosObraInfo.EmpresaVendaDestino_crjo
			End if
			If objConfigReconhecimentoJurosObraInfo.IsColumnNull(objConfigReconhecimentoJurosObraInfo.ColumnNames.ObraVendaDestino_crjo) Then 
				Me.SetColumnNull(objConfigReconhecimentoJurosObraInfo.ColumnNames.ObraVendaDestino_crjo)
			Else
				Me.ObraVendaDestino_crjo = objConfigReconhecimentoJurosObraInfo.ObraVendaDestino_crjo
			End if
			' These columns are copied as typed values with no null check, so the info object's
			' value for each is always written.
			Me.NumMvenMvObr_crjo = objConfigReconhecimentoJurosObraInfo.NumMvenMvObr_crjo
			Me.NumPcb_crjo = objConfigReconhecimentoJurosObraInfo.NumPcb_crjo
			Me.NumProd_crjo = objConfigReconhecimentoJurosObraInfo.NumProd_crjo
			Me.CodPesVendedor_crjo = objConfigReconhecimentoJurosObraInfo.CodPesVendedor_crjo
			Me.UsrCad_crjo = objConfigReconhecimentoJurosObraInfo.UsrCad_crjo
			Me.DataCad_crjo = objConfigReconhecimentoJurosObraInfo.DataCad_crjo
			Me.UtilizarEmpresaObraVendaPrincipal_crjo = objConfigReconhecimentoJurosObraInfo.UtilizarEmpresaObraVendaPrincipal_crjo


		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Validation runs first, then the info object is passed to the base Insert. This method does
	''' not search for or add a loaded row itself, unlike AddNew.
	''' </summary>
	Public Sub Insert(ByVal objConfigReconhecimentoJurosObraInfo As ConfigReconhecimentoJurosObraInfo)
		Try
			' The same validation as AddNew runs before the base insert, so an invalid row never
			' reaches it.
			Me.ValidaDados(objConfigReconhecimentoJurosObraInfo)

			' Only reached when ValidaDados did not throw.
			MyBase.Insert(objConfigReconhecimentoJurosObraInfo)


		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Validates the whole row first, then passes the info object to the base Alter. The loaded
	''' rows are not searched here.
	''' </summary>
	Public Sub Alter(ByVal objConfigReconhecimentoJurosObraInfo As ConfigReconhecimentoJurosObraInfo)
		Try
			' Alter validates the whole row the same way Insert does.
			Me.ValidaDados(objConfigReconhecimentoJurosObraInfo)

			MyBase.Alter(objConfigReconhecimentoJurosObraInfo)


		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Takes the key in the order GetPrimaryKeyFields lists it: Conta, EmpresaOrigem, NumBanco. It
	''' builds an info object and defers to the overload that takes an info object.
	''' </summary>
	Public Sub Delete(ByVal Conta_crjo As String, ByVal EmpresaOrigem_crjo As Int16, ByVal NumBanco_crjo As Int16)

		Try

			Me.ValidaDELETE(Conta_crjo, EmpresaOrigem_crjo, NumBanco_crjo)

			' The info carries only the key columns. The rest keep their defaults and are not used
			' by the delete path.
			Dim objConfigReconhecimentoJurosObraInfo As New ConfigReconhecimentoJurosObraInfo

			objConfigReconhecimentoJurosObraInfo.EmpresaOrigem_crjo = EmpresaOrigem_crjo
			objConfigReconhecimentoJurosObraInfo.NumBanco_crjo = NumBanco_crjo
			objConfigReconhecimentoJurosObraInfo.Conta_crjo = Conta_crjo

			' Resolves to the info overload below, so deleting by key also removes the matching
			' loaded row.
			Me.Delete(objConfigReconhecimentoJurosObraInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Deletes through the base class first. If rows are loaded, it then finds and removes the
	''' local copy, saving and restoring the cursor and filter around the search.
	''' </summary>
	Public Sub Delete(ByVal objConfigReconhecimentoJurosObraInfo As ConfigReconhecimentoJurosObraInfo)
		Dim ConfigReconhecimentoJurosObra As ConfigReconhecimentoJurosObra
		ConfigReconhecimentoJurosObra = New ConfigReconhecimentoJurosObra

		Try

			' Receives only the three key values from the info object; no other column is checked
			' before the delete.
			Me.ValidaDELETE(objConfigReconhecimentoJurosObraInfo.Conta_crjo, objConfigReconhecimentoJurosObraInfo.EmpresaOrigem_crjo, objConfigReconhecimentoJurosObraInfo.NumBanco_crjo)
			' The base delete runs first. The loaded rows are touched only after it returns
			' without throwing, so a failed delete leaves them as they were.
			MyBase.Delete(objConfigReconhecimentoJurosObraInfo)
			
			' With no rows loaded there is no local copy to remove.
			If Not Me.RowCount = 0 Then
				' Searching moves the current position and may change the filter. Both are saved
				' here and put back afterwards, even when no matching row is found.
				Me.ArmazenarPosicaoEFiltro()

				' Only the three key columns are needed to find the matching loaded row.
				Dim info As New ConfigReconhecimentoJurosObraInfo
				info.EmpresaOrigem_crjo = objConfigReconhecimentoJurosObraInfo.EmpresaOrigem_crjo
				info.NumBanco_crjo = objConfigReconhecimentoJurosObraInfo.NumBanco_crjo
				info.Conta_crjo = objConfigReconhecimentoJurosObraInfo.Conta_crjo
				' FindByPrimaryKey moves the cursor, and EOF afterwards means no loaded row has
				' this key.
				Me.FindByPrimaryKey(info)
				If Not Me.DefaultView.EOF Then
					' Removing the row and accepting the change only on the current row keeps the
					' removal from being sent to the database again later.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				' Runs whether or not a row was found, because ArmazenarPosicaoEFiltro always ran
				' before the search.
				Me.RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Copies the current row into a new info object. Callers must position the cursor first, for
	''' example with Item or FindByPrimaryKey.
	''' </summary>
	Public Function GetInfoData() As ConfigReconhecimentoJurosObraInfo

		Dim objConfigReconhecimentoJurosObraInfo As New ConfigReconhecimentoJurosObraInfo

		' EOF or BOF true means the view has no current row. In that case a fresh info object
		' with default values is returned rather than an error.
		If Not (Me.DefaultView.EOF Or Me.DefaultView.BOF) Then
			' Reads through the typed properties, so each value comes from the current row of the
			' view.
			objConfigReconhecimentoJurosObraInfo.EmpresaOrigem_crjo = EmpresaOrigem_crjo
			objConfigReconhecimentoJurosObraInfo.NumBanco_crjo = NumBanco_crjo
			objConfigReconhecimentoJurosObraInfo.Conta_crjo = Conta_crjo
			' When a destination column is null, the matching field on the info object is left
			' unset, so the caller sees its default.
			If Not Me.IsColumnNull(ColumnNames.EmpresaVendaDestino_crjo) Then
				objConfigReconhecimentoJurosObraInfo.EmpresaVendaDestino_crjo = EmpresaVendaDestino_crjo
			End If
			If Not Me.IsColumnNull(ColumnNames.ObraVendaDestino_crjo) Then
				objConfigReconhecimentoJurosObraInfo.ObraVendaDestino_crjo = ObraVendaDestino_crjo
			End If
			' These are copied without null checks, so a null in any of these columns reaches the
			' info object through the typed getter.
			objConfigReconhecimentoJurosObraInfo.NumMvenMvObr_crjo = NumMvenMvObr_crjo
			objConfigReconhecimentoJurosObraInfo.NumPcb_crjo = NumPcb_crjo
			objConfigReconhecimentoJurosObraInfo.NumProd_crjo = NumProd_crjo
			objConfigReconhecimentoJurosObraInfo.CodPesVendedor_crjo = CodPesVendedor_crjo
			objConfigReconhecimentoJurosObraInfo.UsrCad_crjo = UsrCad_crjo
			objConfigReconhecimentoJurosObraInfo.DataCad_crjo = DataCad_crjo
			objConfigReconhecimentoJurosObraInfo.UtilizarEmpresaObraVendaPrincipal_crjo = UtilizarEmpresaObraVendaPrincipal_crjo
		End If

		' Always returns a new object, never Nothing. When the view has no current row, every
		' field keeps its default.
		Return objConfigReconhecimentoJurosObraInfo

	End Function

End Class
