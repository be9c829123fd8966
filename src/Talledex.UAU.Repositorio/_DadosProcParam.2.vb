' Defines the data-access base for DadosProcParam rows. Insert and update build ADO text commands
' from the one parameter list in CreateParameters, so the order there sets both the INSERT column
' order and the order of its positional ? markers. Delete uses only the three key parameters, with
' its WHERE text taken from GetWherePrimaryKey. Where, Aggregate and Joins are created on first
' use and then reused, and Item moves the row cursor by rewinding and stepping forward. The s_
' properties expose nullable columns as strings, treating an empty string as SQL NULL in both
' directions.
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Classe _DadosProcParam de abstração de acesso ao banco da entidade DadosProcParam.
''' </summary>
Partial Public MustInherit Class _DadosProcParam
	Inherits SqlClientEntity

#Region "Query Logic"
	''' <summary>
	''' Propriedade de querys que retornam mais de um registro.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			' Created on first access and cached in the field, so every later call returns the
			' same WhereClause bound to this entity and conditions added through it build up on
			' one object.
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Propriedade de querys do tipo agregação.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			' Created on first access and cached like Where, so aggregate settings made through
			' different calls act on one shared AggregateClause.
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

#End Region

#Region "Insert Method"

	Protected Overrides Function GetInsertCommand() As Command
		' The command is plain text with positional ? markers, so values bind by the order of
		' cmd.Parameters, not by name.
		Dim cmd As Command = New CommandClass
		Dim ParamList As New System.Text.StringBuilder
		Dim ValueList As New System.Text.StringBuilder
		cmd.CommandType = CommandTypeEnum.adCmdText

		' The column list and the value list below both come from this one pass over the
		' parameters, which keeps each column lined up with its ? marker.
		Me.CreateParameters(cmd)

		For Each p As Parameter In cmd.Parameters
			ParamList.Append("[")
			' The column name is the parameter name with every "@" removed, so a parameter named
			' "@Obra_ProcPar" adds "[Obra_ProcPar],".
			ParamList.Append(p.Name.Replace("@", ""))
			ParamList.Append("],")

			' One marker per parameter, so the value count always equals the column count.
			ValueList.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma, so three parameters give "[A],[B],[C]"
		' and "?,?,?". An empty list would make the length -1 and throw, but CreateParameters
		' appends 31 parameters, so the lists are never empty here.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", QuerySource, ParamList.ToString(0, (ParamList.Length - 1)), ValueList.ToString(0, (ValueList.Length - 1)))
		Return cmd 
	End Function 

#End Region

#Region "Update Method"

	''' <summary>
	''' Update uses the same full parameter set as insert, so adding a column to CreateParameters
	''' changes both statements together.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New CommandClass
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		Me.CreateParameters(cmd)
		
		' GetSQLUpdate builds the statement text from the parameter collection just filled, so it
		' must run after CreateParameters.
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function 

#End Region

#Region "Delete Method"

	Protected Overrides Function GetDeleteCommand() As Command
		Dim sql As New System.Text.StringBuilder

		' Delete builds its own parameter list instead of calling CreateParameters, so it binds
		' only the key columns.
		Dim cmd As Command = New CommandClass
		cmd.CommandType = CommandTypeEnum.adCmdText

		' The order Empresa, NumProc, Obra matches GetPrimaryKeyFields, while CreateParameters
		' puts Obra before NumProc; keep this order in step with the key field list.
		cmd.Parameters.Append(Parameters.Empresa_ProcPar)
		cmd.Parameters.Append(Parameters.NumProc_ProcPar)
		cmd.Parameters.Append(Parameters.Obra_ProcPar)

		' CriaDeclaracaoParametros builds its text from the parameters already appended, so it has
		' to follow the three Append calls; the DELETE is then added after that text with &=.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' The WHERE text comes from GetWherePrimaryKey, so the row removed is the one matching the
		' three key values.
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

		Return cmd
	End Function 

#End Region

#Region "Create Parameters"

	''' <summary>
	''' Appends 31 parameters in a fixed order that becomes the INSERT column order and the ?
	''' binding order. A new column must be added here for insert and update to write it.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		cmd.Parameters.Append(Parameters.Empresa_ProcPar)
		cmd.Parameters.Append(Parameters.Obra_ProcPar)
		cmd.Parameters.Append(Parameters.NumProc_ProcPar)
		cmd.Parameters.Append(Parameters.CasaDecQtde_ProcPar)
		cmd.Parameters.Append(Parameters.CasaDecPreco_ProcPar)
		cmd.Parameters.Append(Parameters.CodDepartamento_ProcPar)
		cmd.Parameters.Append(Parameters.ReterImposto_ProcPar)
		cmd.Parameters.Append(Parameters.TipoImposto_ProcPar)
		cmd.Parameters.Append(Parameters.Aliquota_ProcPar)
		cmd.Parameters.Append(Parameters.DataBaseImposto_ProcPar)
		cmd.Parameters.Append(Parameters.Protocolo_ProcPar)
		cmd.Parameters.Append(Parameters.Adiantamento_ProcPar)
		cmd.Parameters.Append(Parameters.TipoFolha_ProcPar)
		cmd.Parameters.Append(Parameters.PorcJuro_ProcPar)
		cmd.Parameters.Append(Parameters.PorcMulta_ProcPar)
		cmd.Parameters.Append(Parameters.TipoJuro_ProcPar)
		cmd.Parameters.Append(Parameters.QtdeParcelas_ProcPar)
		cmd.Parameters.Append(Parameters.Retroagir_ProcPar)
		cmd.Parameters.Append(Parameters.NumCsf_ProcPar)
		cmd.Parameters.Append(Parameters.NumCidPracaPgto_ProcPar)
		cmd.Parameters.Append(Parameters.ChaveNFe_ProcPar)
		cmd.Parameters.Append(Parameters.StatusNFe_ProcPar)
		cmd.Parameters.Append(Parameters.EmpresaProcPaiReemb_ProcPar)
		cmd.Parameters.Append(Parameters.ObraProcPaiReemb_ProcPar)
		cmd.Parameters.Append(Parameters.NumProcPaiReemb_ProcPar)
		cmd.Parameters.Append(Parameters.ApropDataPgto_procpar)
		cmd.Parameters.Append(Parameters.ObservacaoErro_ProcPar)
		cmd.Parameters.Append(Parameters.NumCimp_procpar)
		cmd.Parameters.Append(Parameters.MedicaoZero_ProcPar)
		cmd.Parameters.Append(Parameters.StatusReemb_ProcPar)
		cmd.Parameters.Append(Parameters.Frete_ProcPar)
	
	End Sub 

#End Region

#Region "Get Primary Key"

	''' <summary>
	''' The three key column names, in the same order that GetDeleteCommand appends its parameters.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Empresa_ProcPar", "NumProc_ProcPar", "Obra_ProcPar"}
	End Function 

#End Region

#Region "Reposicionando"

	''' <summary>
	''' Método de reposicionar as linhas da propriedade.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		' An index at or past the end rewinds and then makes RowCount - 1 moves, which leaves
		' the cursor on the last row. With 5 rows, Item(9) makes 4 moves.
		If Index >= Me.RowCount Then
			' With RowCount 0, Index 0 lands here and the loop 0 To -2 makes no moves, which
			' leaves the cursor rewound.
			Dim i As Integer
			Me.Rewind()
			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next

		ElseIf Index <= 0 Then
			' Zero or any negative index leaves the cursor on the first row.
			Me.Rewind()
		Else
			Dim i As Integer
			' Every call rewinds first, so the position is absolute rather than relative to the
			' current row, and the cost grows with Index.
			Me.Rewind()
			' The loop runs Index times, so Item(3) makes three moves from the first row and lands
			' on the fourth, which is zero-based index 3.
			For i = 0 To Index - 1
				Me.MoveNext()
			Next
		End If
	End Sub 

#End Region

#Region "Join Logic"

	''' <summary>
	''' Propriedade Join.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' The proxy is created and registered with the query through SetJoins only once. Later
			' calls return the same proxy without registering it again.
			if _joins Is Nothing Then
				_joins = New JoinsProxy
				Me.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

#End Region

	''' <summary>
	''' Rotina de Valida Set.
	''' </summary>
	     Private Sub ValidaDados(ByVal objDadosProcParamInfo As DadosProcParamInfo)

	          'trata a obrigatoriedade da(s) coluna(s) de chave primária
	          Try

	               ' The only check run here is the required-field check; any exception it raises
	               ' reaches the caller.
	               Me.ValidaDadosNotNull(objDadosProcParamInfo)

	          Catch ex As Exception
		
	               ' A bare Throw rethrows the same exception and keeps its original stack trace.
	               Throw
       
	          End Try

	     End Sub

	''' <summary>
	''' Rotina de Valida DELETE.
	''' </summary>
	     Private Sub ValidaDELETE(Empresa_ProcPar As Int16, NumProc_ProcPar As Int32, Obra_ProcPar As String)

	     End Sub

	''' <summary>
	''' Rotina de Valida NotNull, ou seja, campos obrigatórios.
	''' </summary>
	     Private Sub ValidaDadosNotNull(ByVal objDadosProcParamInfo As DadosProcParamInfo)

	     ' Gathers the names of missing required fields as a comma-separated list, each name
	     ' followed by a comma.
	     Dim NomeCamposNotNull As String = ""

	          Try
	               
	               ' Only Obra_ProcPar is tested for Nothing here; no other field is checked in
	               ' this routine.
	               If objDadosProcParamInfo.Obra_ProcPar Is Nothing Then
	                    NomeCamposNotNull += "Obra_ProcPar,"
	               
	               End If

				' When anything was collected, this throws ExceptionValoresInvalidos with an empty
				' first argument and the list, for example "Obra_ProcPar,"; an empty list means no
				' exception.
				If NomeCamposNotNull <> "" Then Throw new Talledex.UAU.Repositorio.ExceptionValoresInvalidos("",NomeCamposNotNull)
	               

	          Catch ex As Exception
	               ' Rethrows unchanged, so the caller gets ExceptionValoresInvalidos itself
	               ' rather than a wrapped exception.
	               Throw
        
	          End Try

	     End Sub

#Region " Get/Set As String Properties "

       ''' <exclude />
       Public Overridable Property s_Protocolo_ProcPar As String
           Get
               ' A NULL column reads as an empty string, so NULL and an empty value look the same
               ' through this property.
               If Me.IsColumnNull("Protocolo_ProcPar") Then
                   Return String.Empty
               Else
                   ' A stored value is turned into text by the base class's integer formatter.
                   Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Protocolo_ProcPar, "Protocolo_ProcPar"))
               End If
           End Get
           Set
               ' In Visual Basic, comparing a string with = treats Nothing as equal to "", so
               ' assigning either Nothing or "" clears the column to NULL.
               If String.Empty = value Then
                   MyBase.SetColumnNull("Protocolo_ProcPar")
               Else
                   ' A non-empty value is converted by SetIntegerAsString and written through the
                   ' typed Protocolo_ProcPar property.
                   Me.Protocolo_ProcPar = MyBase.SetIntegerAsString(value)
               End If
           End Set
       End Property

       ''' <exclude />
       Public Overridable Property s_Adiantamento_ProcPar As String
           Get
               ' Same pattern as s_Protocolo_ProcPar, but the value goes through the Boolean
               ' formatter.
               If Me.IsColumnNull("Adiantamento_ProcPar") Then
                   Return String.Empty
               Else
                   Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Adiantamento_ProcPar, "Adiantamento_ProcPar"))
               End If
           End Get
           Set
               If String.Empty = value Then
                   MyBase.SetColumnNull("Adiantamento_ProcPar")
               Else
                   ' Text is converted by SetBooleanAsString before it is stored; an empty string
                   ' never reaches the converter because it takes the NULL branch above.
                   Me.Adiantamento_ProcPar = MyBase.SetBooleanAsString(value)
               End If
           End Set
       End Property

       ''' <exclude />
       Public Overridable Property s_TipoFolha_ProcPar As String
           Get
               If Me.IsColumnNull("TipoFolha_ProcPar") Then
                   Return String.Empty
               Else
                   ' Read through the byte formatter, so the text shows the stored small integer
                   ' value.
                   Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoFolha_ProcPar, "TipoFolha_ProcPar"))
               End If
           End Get
           Set
               If String.Empty = value Then
                   MyBase.SetColumnNull("TipoFolha_ProcPar")
               Else
                   ' The byte converter gets any non-empty text, so its range limits decide what
                   ' can be written.
                   Me.TipoFolha_ProcPar = MyBase.SetByteAsString(value)
               End If
           End Set
       End Property

       ''' <exclude />
       Public Overridable Property s_PorcJuro_ProcPar As String
           Get
               If Me.IsColumnNull("PorcJuro_ProcPar") Then
                   Return String.Empty
               Else
                   ' Read through the Double formatter, like PorcMulta_ProcPar.
                   Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcJuro_ProcPar, "PorcJuro_ProcPar"))
               End If
           End Get
           Set
               If String.Empty = value Then
                   MyBase.SetColumnNull("PorcJuro_ProcPar")
               Else
                   ' Text is parsed by SetDoubleAsString before being stored in the Double column.
                   Me.PorcJuro_ProcPar = MyBase.SetDoubleAsString(value)
               End If
           End Set
       End Property

       ''' <exclude />
       Public Overridable Property s_PorcMulta_ProcPar As String
           Get
               If Me.IsColumnNull("PorcMulta_ProcPar") Then
                   Return String.Empty
               Else
                   ' Same Double formatting as PorcJuro_ProcPar.
                   Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcMulta_ProcPar, "PorcMulta_ProcPar"))
               End If
           End Get
           Set
               If String.Empty = value Then
                   MyBase.SetColumnNull("PorcMulta_ProcPar")
               Else
                   ' Any non-empty text is parsed as a Double; "" or Nothing sets NULL instead.
                   Me.PorcMulta_ProcPar = MyBase.SetDoubleAsString(value)
               End If
           End Set
       End Property

       ''' <exclude />
       Public Overridable Property s_TipoJuro_ProcPar As String
           Get
               If Me.IsColumnNull("TipoJuro_ProcPar") Then
                   Return String.Empty
               Else
                   ' Read as a byte value, like TipoFolha_ProcPar.
                   Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoJuro_ProcPar, "TipoJuro_ProcPar"))
               End If
           End Get
           Set
               If String.Empty = value Then
                   MyBase.SetColumnNull("TipoJuro_ProcPar")
               Else
                   ' Written through SetByteAsString into the typed TipoJuro_ProcPar property.
                   Me.TipoJuro_ProcPar = MyBase.SetByteAsString(value)
               End If
           End Set
       End Property

       ''' <exclude />
       Public Overridable Property s_QtdeParcelas_ProcPar As String
           Get
               If Me.IsColumnNull("QtdeParcelas_ProcPar") Then
                   Return String.Empty
               Else
                   ' Read through the integer formatter.
                   Return MyBase.GetIntegerAsString(MyBase.GetField(fields.QtdeParcelas_ProcPar, "QtdeParcelas_ProcPar"))
               End If
           End Get
           Set
               If String.Empty = value Then
                   MyBase.SetColumnNull("QtdeParcelas_ProcPar")
               Else
                   ' Non-empty text goes through SetIntegerAsString into QtdeParcelas_ProcPar.
                   Me.QtdeParcelas_ProcPar = MyBase.SetIntegerAsString(value)
               End If
           End Set
       End Property

       ''' <exclude />
       Public Overridable Property s_Retroagir_ProcPar As String
           Get
               If Me.IsColumnNull("Retroagir_ProcPar") Then
                   Return String.Empty
               Else
                   ' Read through the short formatter, unlike the integer-typed columns around it.
                   Return MyBase.GetShortAsString(MyBase.GetField(fields.Retroagir_ProcPar, "Retroagir_ProcPar"))
               End If
           End Get
           Set
               If String.Empty = value Then
                   MyBase.SetColumnNull("Retroagir_ProcPar")
               Else
                   ' Written with SetShortAsString, so the text has to fit a short value.
                   Me.Retroagir_ProcPar = MyBase.SetShortAsString(value)
               End If
           End Set
       End Property

       ''' <exclude />
       Public Overridable Property s_NumCsf_ProcPar As String
           Get
               If Me.IsColumnNull("NumCsf_ProcPar") Then
                   Return String.Empty
               Else
                   ' Read through the integer formatter.
                   Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCsf_ProcPar, "NumCsf_ProcPar"))
               End If
           End Get
           Set
               If String.Empty = value Then
                   MyBase.SetColumnNull("NumCsf_ProcPar")
               Else
                   ' Written through SetIntegerAsString; an empty string stores NULL instead of a
                   ' number.
                   Me.NumCsf_ProcPar = MyBase.SetIntegerAsString(value)
               End If
           End Set
       End Property

       ''' <exclude />
       Public Overridable Property s_NumCidPracaPgto_ProcPar As String
           Get
               If Me.IsColumnNull("NumCidPracaPgto_ProcPar") Then
                   Return String.Empty
               Else
                   ' Read through the integer formatter.
                   Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCidPracaPgto_ProcPar, "NumCidPracaPgto_ProcPar"))
               End If
           End Get
           Set
               If String.Empty = value Then
                   MyBase.SetColumnNull("NumCidPracaPgto_ProcPar")
               Else
                   ' Non-empty text is converted to an integer before it is stored.
                   Me.NumCidPracaPgto_ProcPar = MyBase.SetIntegerAsString(value)
               End If
           End Set
       End Property

       ''' <exclude />
       Public Overridable Property s_ChaveNFe_ProcPar As String
           Get
               If Me.IsColumnNull("ChaveNFe_ProcPar") Then
                   Return String.Empty
               Else
                   ' A text column read through GetStringAsString, so a stored empty string and a
                   ' NULL both come back as "".
                   Return MyBase.GetStringAsString(MyBase.GetField(fields.ChaveNFe_ProcPar, "ChaveNFe_ProcPar"))
               End If
           End Get
           Set
               If String.Empty = value Then
                   MyBase.SetColumnNull("ChaveNFe_ProcPar")
               Else
                   ' A stored value can't be set to an empty string through this property, because
                   ' "" takes the NULL branch above.
                   Me.ChaveNFe_ProcPar = MyBase.SetStringAsString(value)
               End If
           End Set
       End Property

       ''' <exclude />
       Public Overridable Property s_StatusNFe_ProcPar As String
           Get
               If Me.IsColumnNull("StatusNFe_ProcPar") Then
                   Return String.Empty
               Else
                   ' Read as a byte value.
                   Return MyBase.GetByteAsString(MyBase.GetField(fields.StatusNFe_ProcPar, "StatusNFe_ProcPar"))
               End If
           End Get
           Set
               If String.Empty = value Then
                   MyBase.SetColumnNull("StatusNFe_ProcPar")
               Else
                   ' Written with SetByteAsString into StatusNFe_ProcPar.
                   Me.StatusNFe_ProcPar = MyBase.SetByteAsString(value)
               End If
           End Set
       End Property

       ''' <exclude />
       Public Overridable Property s_EmpresaProcPaiReemb_ProcPar As String
           Get
               If Me.IsColumnNull("EmpresaProcPaiReemb_ProcPar") Then
                   Return String.Empty
               Else
                   ' Read through the short formatter, like Retroagir_ProcPar.
                   Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaProcPaiReemb_ProcPar, "EmpresaProcPaiReemb_ProcPar"))
               End If
           End Get
           Set
               If String.Empty = value Then
                   MyBase.SetColumnNull("EmpresaProcPaiReemb_ProcPar")
               Else
                   ' Written with SetShortAsString into EmpresaProcPaiReemb_ProcPar.
                   Me.EmpresaProcPaiReemb_ProcPar = MyBase.SetShortAsString(value)
               End If
           End Set
       End Property

       ''' <exclude />
       Public Overridable Property s_ObraProcPaiReemb_ProcPar As String
           Get
               If Me.IsColumnNull("ObraProcPaiReemb_ProcPar") Then
                   Return String.Empty
               Else
                   ' Text column; NULL and a stored empty string both read as "".
                   Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraProcPaiReemb_ProcPar, "ObraProcPaiReemb_ProcPar"))
               End If
           End Get
           Set
               If String.Empty = value Then
                   MyBase.SetColumnNull("ObraProcPaiReemb_ProcPar")
               Else
                   ' Non-empty text is passed through SetStringAsString; "" or Nothing stores
                   ' NULL.
                   Me.ObraProcPaiReemb_ProcPar = MyBase.SetStringAsString(value)
               End If
           End Set
       End Property

       ''' <exclude />
       Public Overridable Property s_NumProcPaiReemb_ProcPar As String
           Get
               If Me.IsColumnNull("NumProcPaiReemb_ProcPar") Then
                   Return String.Empty
               Else
                   ' Read through the integer formatter.
                   Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProcPaiReemb_ProcPar, "NumProcPaiReemb_ProcPar"))
               End If
           End Get
           Set
               If String.Empty = value Then
                   MyBase.SetColumnNull("NumProcPaiReemb_ProcPar")
               Else
                   ' Written with SetIntegerAsString into NumProcPaiReemb_ProcPar.
                   Me.NumProcPaiReemb_ProcPar = MyBase.SetIntegerAsString(value)
               End If
           End Set
       End Property

       ''' <exclude />
       Public Overridable Property s_ApropDataPgto_procpar As String
           Get
               If Me.IsColumnNull("ApropDataPgto_procpar") Then
                   Return String.Empty
               Else
                   ' Read through the Boolean formatter; the column name is spelled
                   ' ApropDataPgto_procpar in every call here.
                   Return MyBase.GetBooleanAsString(MyBase.GetField(fields.ApropDataPgto_procpar, "ApropDataPgto_procpar"))
               End If
           End Get
           Set
               If String.Empty = value Then
                   MyBase.SetColumnNull("ApropDataPgto_procpar")
               Else
                   ' Written with SetBooleanAsString; the column name has the same lowercase
                   ' suffix as in the getter.
                   Me.ApropDataPgto_procpar = MyBase.SetBooleanAsString(value)
               End If
           End Set
       End Property

       ''' <exclude />
       Public Overridable Property s_ObservacaoErro_ProcPar As String
           Get
               If Me.IsColumnNull("ObservacaoErro_ProcPar") Then
                   Return String.Empty
               Else
                   ' Text column read through GetStringAsString.
                   Return MyBase.GetStringAsString(MyBase.GetField(fields.ObservacaoErro_ProcPar, "ObservacaoErro_ProcPar"))
               End If
           End Get
           Set
               If String.Empty = value Then
                   MyBase.SetColumnNull("ObservacaoErro_ProcPar")
               Else
                   ' An empty string stores NULL rather than an empty text value.
                   Me.ObservacaoErro_ProcPar = MyBase.SetStringAsString(value)
               End If
           End Set
       End Property

       ''' <exclude />
       Public Overridable Property s_NumCimp_procpar As String
           Get
               If Me.IsColumnNull("NumCimp_procpar") Then
                   Return String.Empty
               Else
                   ' Read through the integer formatter; the column name has the lowercase suffix.
                   Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCimp_procpar, "NumCimp_procpar"))
               End If
           End Get
           Set
               If String.Empty = value Then
                   MyBase.SetColumnNull("NumCimp_procpar")
               Else
                   ' Written with SetIntegerAsString into NumCimp_procpar.
                   Me.NumCimp_procpar = MyBase.SetIntegerAsString(value)
               End If
           End Set
       End Property

       ''' <exclude />
       Public Overridable Property s_MedicaoZero_ProcPar As String
           Get
               If Me.IsColumnNull("MedicaoZero_ProcPar") Then
                   Return String.Empty
               Else
                   ' Read through the Boolean formatter.
                   Return MyBase.GetBooleanAsString(MyBase.GetField(fields.MedicaoZero_ProcPar, "MedicaoZero_ProcPar"))
               End If
           End Get
           Set
               If String.Empty = value Then
                   MyBase.SetColumnNull("MedicaoZero_ProcPar")
               Else
                   ' Non-empty text is parsed as a Boolean before it is stored.
                   Me.MedicaoZero_ProcPar = MyBase.SetBooleanAsString(value)
               End If
           End Set
       End Property

       ''' <exclude />
       Public Overridable Property s_StatusReemb_ProcPar As String
           Get
               If Me.IsColumnNull("StatusReemb_ProcPar") Then
                   Return String.Empty
               Else
                   ' Read as a byte value.
                   Return MyBase.GetByteAsString(MyBase.GetField(fields.StatusReemb_ProcPar, "StatusReemb_ProcPar"))
               End If
           End Get
           Set
               If String.Empty = value Then
                   MyBase.SetColumnNull("StatusReemb_ProcPar")
               Else
                   ' Written with SetByteAsString into StatusReemb_ProcPar.
                   Me.StatusReemb_ProcPar = MyBase.SetByteAsString(value)
               End If
           End Set
       End Property

       ''' <exclude />
       Public Overridable Property s_Frete_ProcPar As String
           Get
               If Me.IsColumnNull("Frete_ProcPar") Then
                   Return String.Empty
               Else
                   ' Read through the Boolean formatter, the last of the string wrappers.
                   Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Frete_ProcPar, "Frete_ProcPar"))
               End If
           End Get
           Set
               If String.Empty = value Then
                   MyBase.SetColumnNull("Frete_ProcPar")
               Else
                   ' Written with SetBooleanAsString; as with every s_ property here, "" or
                   ' Nothing clears Frete_ProcPar to NULL instead.
                   Me.Frete_ProcPar = MyBase.SetBooleanAsString(value)
               End If
           End Set
       End Property

#End Region

End Class 
