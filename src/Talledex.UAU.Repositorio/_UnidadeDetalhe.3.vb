' Gives a partial entity class string-typed access to its nullable columns, builds the ADO
' commands that insert, update and delete its rows, and adds lazily built query helpers, cursor
' positioning and required-field validation. Each s_ property maps an empty string to a column
' null; any other text goes through a base-class conversion helper into the matching typed
' property. The insert and update commands share CreateParameters, so the order in which it
' appends parameters sets the column and placeholder order of the generated SQL. The delete
' command binds only the three columns that GetPrimaryKeyFields lists. Where, Aggregate and Joins
' each build their helper on first access and return that same instance afterwards.
Imports Talledex.UAU.DAL
Imports UAUADODB


Partial Public MustInherit Class _UnidadeDetalhe
	Inherits Talledex.UAU.DAL.SqlClientEntity
	
	#Region "String Properties"
	
	''' <summary>
	''' In the getter, a null column comes back as an empty string and anything else is formatted
	''' from a Double by GetDoubleAsString. In the setter, an empty string nulls the column and
	''' other text is parsed by SetDoubleAsString into AreaUtilConstruida_udt. VB's = treats Nothing
	''' as equal to String.Empty, so assigning Nothing also nulls the column. Every s_ property
	''' below follows this pattern and differs only in the helper pair it uses.
	''' </summary>
	Public Overridable Property s_AreaUtilConstruida_udt() As String
		Get
			' The null check by column name comes first, so the conversion helper runs only when
			' the column holds a value.
			If Me.IsColumnNull("AreaUtilConstruida_udt") Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(fields.AreaUtilConstruida_udt, "AreaUtilConstruida_udt"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("AreaUtilConstruida_udt")
			Else
				Me.AreaUtilConstruida_udt = Me.SetDoubleAsString(Value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' Same pattern with the Integer helpers. Text the integer parse rejects fails inside
	''' SetIntegerAsString, not here.
	''' </summary>
	Public Overridable Property s_NumFatorLocal_udt() As String
		Get
			If Me.IsColumnNull("NumFatorLocal_udt") Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(fields.NumFatorLocal_udt, "NumFatorLocal_udt"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("NumFatorLocal_udt")
			Else
				Me.NumFatorLocal_udt = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' The date column goes through GetDateTimeAsString and SetDateTimeAsString, so the string
	''' format of the date is whatever those helpers use.
	''' </summary>
	Public Overridable Property s_DataContrato_udt() As String
		Get
			If Me.IsColumnNull("DataContrato_udt") Then
				Return String.Empty
			Else
				Return Me.GetDateTimeAsString(Me.GetField(fields.DataContrato_udt, "DataContrato_udt"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("DataContrato_udt")
			Else
				Me.DataContrato_udt = Me.SetDateTimeAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_UnidadesCRD_udt() As String
		Get
			If Me.IsColumnNull("UnidadesCRD_udt") Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(fields.UnidadesCRD_udt, "UnidadesCRD_udt"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("UnidadesCRD_udt")
			Else
				Me.UnidadesCRD_udt = Me.SetDoubleAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_ValorM2_udt() As String
		Get
			If Me.IsColumnNull("ValorM2_udt") Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(fields.ValorM2_udt, "ValorM2_udt"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("ValorM2_udt")
			Else
				Me.ValorM2_udt = Me.SetDoubleAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_PorcentCRD_udt() As String
		Get
			If Me.IsColumnNull("PorcentCRD_udt") Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(fields.PorcentCRD_udt, "PorcentCRD_udt"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("PorcentCRD_udt")
			Else
				Me.PorcentCRD_udt = Me.SetDoubleAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_AreaTotalConstruida_udt() As String
		Get
			If Me.IsColumnNull("AreaTotalConstruida_udt") Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(fields.AreaTotalConstruida_udt, "AreaTotalConstruida_udt"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("AreaTotalConstruida_udt")
			Else
				Me.AreaTotalConstruida_udt = Me.SetDoubleAsString(Value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' A string column still goes through GetStringAsString and SetStringAsString. An empty string
	''' can never be stored as a value here, because the setter turns it into a null.
	''' </summary>
	Public Overridable Property s_NumEnd_udt() As String
		Get
			If Me.IsColumnNull("NumEnd_udt") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.NumEnd_udt, "NumEnd_udt"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("NumEnd_udt")
			Else
				Me.NumEnd_udt = Me.SetStringAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_AreaTerreno_udt() As String
		Get
			If Me.IsColumnNull("AreaTerreno_udt") Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(fields.AreaTerreno_udt, "AreaTerreno_udt"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("AreaTerreno_udt")
			Else
				Me.AreaTerreno_udt = Me.SetDoubleAsString(Value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' Short-typed column. The same Short helpers are used by Pavimento_udt, IdentificacaoOnus_udt,
	''' ClassificacaoDirecionamento_udt and StatusUnidade_udt below.
	''' </summary>
	Public Overridable Property s_QtdeBanheiros_udt() As String
		Get
			If Me.IsColumnNull("QtdeBanheiros_udt") Then
				Return String.Empty
			Else
				Return Me.GetShortAsString(Me.GetField(fields.QtdeBanheiros_udt, "QtdeBanheiros_udt"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("QtdeBanheiros_udt")
			Else
				Me.QtdeBanheiros_udt = Me.SetShortAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_TipoImovelDAI_udt() As String
		Get
			If Me.IsColumnNull("TipoImovelDAI_udt") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.TipoImovelDAI_udt, "TipoImovelDAI_udt"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("TipoImovelDAI_udt")
			Else
				Me.TipoImovelDAI_udt = Me.SetStringAsString(Value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' Long-typed column, converted with GetLongAsString and SetLongAsString.
	''' </summary>
	Public Overridable Property s_NumQT_udt() As String
		Get
			If Me.IsColumnNull("NumQT_udt") Then
				Return String.Empty
			Else
				Return Me.GetLongAsString(Me.GetField(fields.NumQT_udt, "NumQT_udt"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("NumQT_udt")
			Else
				Me.NumQT_udt = Me.SetLongAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_Pavimento_udt() As String
		Get
			If Me.IsColumnNull("Pavimento_udt") Then
				Return String.Empty
			Else
				Return Me.GetShortAsString(Me.GetField(fields.Pavimento_udt, "Pavimento_udt"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("Pavimento_udt")
			Else
				Me.Pavimento_udt = Me.SetShortAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_IdentificacaoOnus_udt() As String
		Get
			If Me.IsColumnNull("IdentificacaoOnus_udt") Then
				Return String.Empty
			Else
				Return Me.GetShortAsString(Me.GetField(fields.IdentificacaoOnus_udt, "IdentificacaoOnus_udt"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("IdentificacaoOnus_udt")
			Else
				Me.IdentificacaoOnus_udt = Me.SetShortAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_ClassificacaoDirecionamento_udt() As String
		Get
			If Me.IsColumnNull("ClassificacaoDirecionamento_udt") Then
				Return String.Empty
			Else
				Return Me.GetShortAsString(Me.GetField(fields.ClassificacaoDirecionamento_udt, "ClassificacaoDirecionamento_udt"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("ClassificacaoDirecionamento_udt")
			Else
				Me.ClassificacaoDirecionamento_udt = Me.SetShortAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_StatusUnidade_udt() As String
		Get
			If Me.IsColumnNull("StatusUnidade_udt") Then
				Return String.Empty
			Else
				Return Me.GetShortAsString(Me.GetField(fields.StatusUnidade_udt, "StatusUnidade_udt"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("StatusUnidade_udt")
			Else
				Me.StatusUnidade_udt = Me.SetShortAsString(Value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' Byte-typed column, so the text must parse into the range that SetByteAsString accepts.
	''' </summary>
	Public Overridable Property s_TipoUnidMultipropriedade_udt() As String
		Get
			If Me.IsColumnNull("TipoUnidMultipropriedade_udt") Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(fields.TipoUnidMultipropriedade_udt, "TipoUnidMultipropriedade_udt"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("TipoUnidMultipropriedade_udt")
			Else
				Me.TipoUnidMultipropriedade_udt = Me.SetByteAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_NumUnidFisica_udt() As String
		Get
			If Me.IsColumnNull("NumUnidFisica_udt") Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(fields.NumUnidFisica_udt, "NumUnidFisica_udt"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("NumUnidFisica_udt")
			Else
				Me.NumUnidFisica_udt = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	
	#End Region
	
	#Region "Store Procedure Methods"
	
	''' <summary>
	''' 	Inserts a record into the [UnidadeDetalhe] view in the database.
	''' </summary>		
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
	
		Dim cmd As Command = New CommandClass
		Dim sbFieldNames As System.Text.StringBuilder = New System.Text.StringBuilder()
		Dim sbFieldParams As System.Text.StringBuilder = New System.Text.StringBuilder()
		
		' adCmdText means the CommandText is plain SQL built below, with positional placeholders,
		' not the name of a stored procedure.
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		' The column list of the INSERT comes from the parameters appended here. A column that is
		' missing from CreateParameters is left out of the insert.
		Me.CreateParameters(cmd)

		
		For Each param As Parameter In cmd.Parameters				
		
			' Each parameter name has "@" stripped and is wrapped in brackets, so "@Empresa_udt"
			' becomes "[Empresa_udt],".
			sbFieldNames.Append("[")
			sbFieldNames.Append(param.Name().Replace("@",""))
			sbFieldNames.Append("],")
							
			' ADO binds "?" placeholders by position, so one "?" per parameter, in the same loop
			' order, keeps the values lined up with the column names.
			sbFieldParams.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma. With two parameters this gives
		' "[Empresa_udt],[Prod_udt]" and "?,?". CreateParameters always appends parameters, so
		' neither builder is empty at this point.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbFieldNames.ToString(0, sbFieldNames.Length - 1), sbFieldParams.ToString(0, sbFieldParams.Length - 1))
		
		Return cmd
		
	End Function
	
	''' <summary>
	''' 	Updates a record in the [UnidadeDetalhe] table.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		
		Dim cmd As Command = New CommandClass
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		' Update binds the same full parameter set as insert, so both commands stay in step with
		' CreateParameters.
		Me.CreateParameters(cmd)
		
		' GetSQLUpdate receives the parameter collection built above. The UPDATE text comes from
		' the base class and is not assembled here.
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
				
		Return cmd

	End Function
	
	''' <summary>
	''' 	Delete a record from the [UnidadeDetalhe] table using its primary key.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim sbWhere As System.Text.StringBuilder = New System.Text.StringBuilder

		Dim cmd As Command = New CommandClass
		cmd.CommandType = CommandTypeEnum.adCmdText
		' Only the key parameters are bound for a delete, and they must be appended before
		' CriaDeclaracaoParametros reads the collection.
		cmd.Parameters.Append(Parameters.Empresa_udt)
		cmd.Parameters.Append(Parameters.Prod_udt)
		cmd.Parameters.Append(Parameters.NumPer_udt)
		' The parameter declaration text from the helper forms the start of CommandText, and the
		' DELETE statement is then appended after it.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' The row is selected by GetWherePrimaryKey, which covers the same three columns that
		' GetPrimaryKeyFields returns.
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
		
		Return cmd

	End Function
	
	''' <summary>
	''' This is the single source of the parameter list for insert and update. Its append order
	''' becomes the INSERT column order, so a new column needs its parameter added here.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
	
		cmd.Parameters.Append(Parameters.Empresa_udt)
		cmd.Parameters.Append(Parameters.Prod_udt)
		cmd.Parameters.Append(Parameters.NumPer_udt)
		cmd.Parameters.Append(Parameters.ComplEnd_udt)
		cmd.Parameters.Append(Parameters.ReferEnd_udt)
		cmd.Parameters.Append(Parameters.DiasAlugar_udt)
		cmd.Parameters.Append(Parameters.PorcTaxaAdm_udt)
		cmd.Parameters.Append(Parameters.ValCondominio_udt)
		cmd.Parameters.Append(Parameters.CodPesCapta_udt)
		cmd.Parameters.Append(Parameters.DataCapta_udt)
		cmd.Parameters.Append(Parameters.UsrCad_udt)
		cmd.Parameters.Append(Parameters.DataCad_udt)
		cmd.Parameters.Append(Parameters.TipoContrato_udt)
		cmd.Parameters.Append(Parameters.NumEdf_udt)
		cmd.Parameters.Append(Parameters.NumFin_udt)
		cmd.Parameters.Append(Parameters.NumBrrLogBrr_udt)
		cmd.Parameters.Append(Parameters.NumLogrLogBrr_udt)
		cmd.Parameters.Append(Parameters.Anuncio_udt)
		cmd.Parameters.Append(Parameters.CodPesRespon_udt)
		cmd.Parameters.Append(Parameters.ReterPrimAluguel_udt)
		cmd.Parameters.Append(Parameters.NaoDeclaraDimob_udt)
		cmd.Parameters.Append(Parameters.TipoImovel_Udt)
		cmd.Parameters.Append(Parameters.Descr_udt)
		cmd.Parameters.Append(Parameters.QtdeParcPrimAluguel_udt)
		cmd.Parameters.Append(Parameters.PorcPrimAluguel_udt)
		cmd.Parameters.Append(Parameters.QtdeAnuncio_udt)
		cmd.Parameters.Append(Parameters.QtdeQuarto_udt)
		cmd.Parameters.Append(Parameters.QtdeSuite_udt)
		cmd.Parameters.Append(Parameters.QtdeGaragem_udt)
		cmd.Parameters.Append(Parameters.TipoUnidShop_udt)
		cmd.Parameters.Append(Parameters.NumLojaShop_udt)
		cmd.Parameters.Append(Parameters.FrenteShop_udt)
		cmd.Parameters.Append(Parameters.LarguraShop_udt)
		cmd.Parameters.Append(Parameters.ProfundShop_udt)
		cmd.Parameters.Append(Parameters.AreaUtilConstruida_udt)
		cmd.Parameters.Append(Parameters.NumFatorLocal_udt)
		cmd.Parameters.Append(Parameters.DataContrato_udt)
		cmd.Parameters.Append(Parameters.UnidadesCRD_udt)
		cmd.Parameters.Append(Parameters.ValorM2_udt)
		cmd.Parameters.Append(Parameters.PorcentCRD_udt)
		cmd.Parameters.Append(Parameters.AreaTotalConstruida_udt)
		cmd.Parameters.Append(Parameters.NumEnd_udt)
		cmd.Parameters.Append(Parameters.AreaTerreno_udt)
		cmd.Parameters.Append(Parameters.QtdeBanheiros_udt)
		cmd.Parameters.Append(Parameters.TipoImovelDAI_udt)
		cmd.Parameters.Append(Parameters.NumQT_udt)
		cmd.Parameters.Append(Parameters.Pavimento_udt)
		cmd.Parameters.Append(Parameters.IdentificacaoOnus_udt)
		cmd.Parameters.Append(Parameters.ClassificacaoDirecionamento_udt)
		cmd.Parameters.Append(Parameters.StatusUnidade_udt)
		cmd.Parameters.Append(Parameters.TipoUnidMultipropriedade_udt)
		cmd.Parameters.Append(Parameters.NumUnidFisica_udt)
	
	End Sub
	
	Protected Overrides Function GetPrimaryKeyFields() As String()
		
		' These three columns together identify one row, and delete binds exactly these three.
		Return New String() {"Empresa_udt", "NumPer_udt", "Prod_udt"}
		
	End Function
	
	#End Region
	
	#Region "Where Clause"
	
	''' <summary>
	''' Built on first access and cached in _whereClause. Passing Me ties the clause to this entity,
	''' so each later call returns the same clause.
	''' </summary>
	Public ReadOnly Property Where() As _UnidadeDetalhe.WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New _UnidadeDetalhe.WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property
	
	#End Region	
	
	#Region "Aggregate Clause"

	' Create an instance of the Aggregate clause
	Public ReadOnly Property Aggregate() As _UnidadeDetalhe.AggregateClause
		Get
			' Same lazy caching as Where, stored in _aggregateClause.
			If _aggregateClause Is Nothing Then
				_aggregateClause = New _UnidadeDetalhe.AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

	#End Region


	''' <summary>
	''' Moves the cursor by rewinding and then calling MoveNext once per step, so the cost grows
	''' with the index. Index 3 rewinds and then moves three times, landing on zero-based row 3.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		Dim i As Integer = 0

		' An index of RowCount or more moves RowCount - 1 times from the first row, leaving
		' the cursor on the last row.
		If Index >= Me.RowCount Then

			Me.Rewind

			' With RowCount 0 this loop is 0 To -2 and runs no times, so only the Rewind happens.
			For i = 0 To Me.RowCount - 2

				Me.MoveNext

			Next

		ElseIf Index <= 0 Then

			' Zero and negative indexes both leave the cursor on the first row.
			Me.Rewind

		Else

			Me.Rewind
			
			' The loop runs Index times. Index 1 makes one MoveNext and lands on the second row.
			For i = 0 To Index - 1
				
				MoveNext
			Next
			
		End If

	End Sub

	#Region "Query Related Functions"
	Public ReadOnly Property Joins() As _UnidadeDetalhe.JoinsProxy
		Get
			' The proxy is created and registered with Query through SetJoins only once. Later
			' reads return the same proxy without registering it again.
			If (Me._joins Is Nothing) Then
				Me._joins = New _UnidadeDetalhe.JoinsProxy()
				Me.Query.SetJoins(Me._joins)
			End If

			Return Me._joins
		End Get
	End Property

	#End Region

	Private Sub ValidaDados(ByVal objUnidadeDetalheInfo As UnidadeDetalheInfo)
		Try
			' Validation is delegated entirely to ValidaDadosNotNull. The bare Throw rethrows the
			' same exception with its stack trace intact.
			ValidaDadosNotNull(objUnidadeDetalheInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Empresa_udt As Int16, ByVal NumPer_udt As Int32, ByVal Prod_udt As Int32)

	End Sub

	''' <summary>
	''' Collects the name of every missing required field before throwing, so the caller gets them
	''' all in one exception and not just the first.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objUnidadeDetalheInfo As UnidadeDetalheInfo)
		Dim strNotNull As String = ""
		Try
			' Reference-typed fields count as missing when they are Nothing.
			If (objUnidadeDetalheInfo.ComplEnd_udt Is Nothing) Then strNotNull += "ComplEnd_udt,"

			If (objUnidadeDetalheInfo.UsrCad_udt Is Nothing) Then strNotNull += "UsrCad_udt,"

			' A Date can't be Nothing, so a missing DataCad_udt is detected by comparing it
			' against a fixed time value, not by a null check.
			If (objUnidadeDetalheInfo.DataCad_udt = CDate("#12:00:00 AM#")) Then strNotNull += "DataCad_udt,"

			' The exception is raised only when at least one name was collected. With ComplEnd_udt
			' and UsrCad_udt missing, the text is "ComplEnd_udt,UsrCad_udt,", trailing comma
			' included.
			If strNotNull <> "" Then Throw New ExceptionValoresInvalidos("", strNotNull)

		Catch ex As Exception
			Throw
		End Try

	End Sub
End Class
