' Builds the ADO commands that insert, update and delete rows of the table named by QuerySource,
' and gives string access to some of its nullable columns. CreateParameters fills a Command with
' one fixed, ordered parameter list. The insert text is derived from that list, the update text
' comes from GetSQLUpdate, and the delete uses only the two key parameters that
' GetPrimaryKeyFields names. Item moves the row cursor by index. Where, Aggregate and Joins create
' their helper once and cache it. ValidaDadosNotNull rejects a NotasFiscaisInfo whose required
' fields are Nothing.
Imports System.Data.SqlClient
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _NotasFiscais
	Inherits SqlClientEntity

	''' <summary>
	''' The column list and the placeholder list are both derived from the parameters
	''' CreateParameters appends, so the two lists always have the same length and order.
	''' CreateParameters appends 53 parameters, so neither builder is empty when its trailing comma
	''' is trimmed.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New CommandClass
		Dim primeiraParte As StringBuilder = New StringBuilder
		Dim segundaParte As StringBuilder = New StringBuilder
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		Dim param As Parameter
		' Each parameter name loses its "@" and is bracketed to become the column name. Each one
		' also adds a positional "?", so values bind by order, not by name. For example,
		' @Empresa_nf then @Serie_nf gives "[Empresa_nf],[Serie_nf]" and "?,?".
		For Each param In cmd.Parameters
			primeiraParte.Append("[")
            primeiraParte.Append(param.Name.Replace("@", ""))
			primeiraParte.Append("],")
			segundaParte.Append("?,")
		Next

        ' ToString(0, Length - 1) drops the single trailing comma each loop pass leaves behind.
        ' Two parameters give "INSERT INTO [table] ([Empresa_nf],[Serie_nf]) VALUES (?,?)".
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ",
                                        QuerySource,
                                        primeiraParte.ToString(0, primeiraParte.Length - 1),
                                        segundaParte.ToString(0, segundaParte.Length - 1))

		Return cmd
	End Function

	''' <summary>
	''' Uses the same full parameter set as the insert. The SQL text is produced by GetSQLUpdate
	''' from the filled parameter collection, so the parameters must be appended before that call.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New CommandClass
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	''' <summary>
	''' Only the two key parameters are appended, in the same order GetPrimaryKeyFields lists the
	''' key fields.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim DeleteCommandText As New StringBuilder
		Dim cmd As Command = New CommandClass
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		cmd.Parameters.Append(_NotasFiscais.Parameters.Empresa_nf)
		cmd.Parameters.Append(_NotasFiscais.Parameters.Num_nf)
		' CriaDeclaracaoParametros reads the parameters already on cmd, so it must run after the
		' two Appends. Its text comes first, and the DELETE statement is concatenated after it.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText &= "DELETE FROM [" & QuerySource & "] WHERE " & GetWherePrimaryKey()
		Return cmd
	End Function

	''' <summary>
	''' The order here decides the insert's column order and placeholder order, and the order of the
	''' collection handed to GetSQLUpdate. A column added or removed here changes both the insert
	''' and the update statements.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		cmd.Parameters.Append(_NotasFiscais.Parameters.Empresa_nf)
		cmd.Parameters.Append(_NotasFiscais.Parameters.Serie_nf)
		cmd.Parameters.Append(_NotasFiscais.Parameters.Tipo_nf)
		cmd.Parameters.Append(_NotasFiscais.Parameters.Status_nf)
		cmd.Parameters.Append(_NotasFiscais.Parameters.IESubst_nf)
		cmd.Parameters.Append(_NotasFiscais.Parameters.DataEmis_nf)
		cmd.Parameters.Append(_NotasFiscais.Parameters.DataSaiEnt_nf)
		cmd.Parameters.Append(_NotasFiscais.Parameters.CodPes_nf)
		cmd.Parameters.Append(_NotasFiscais.Parameters.PracaPgto_nf)
		cmd.Parameters.Append(_NotasFiscais.Parameters.UfPgto_nf)
		cmd.Parameters.Append(_NotasFiscais.Parameters.ValorTotNota_nf)
		cmd.Parameters.Append(_NotasFiscais.Parameters.Especie_nf)
		cmd.Parameters.Append(_NotasFiscais.Parameters.Usuario_nf)
		cmd.Parameters.Append(_NotasFiscais.Parameters.Obs_nf)
		cmd.Parameters.Append(_NotasFiscais.Parameters.CondPgto_nf)
		cmd.Parameters.Append(_NotasFiscais.Parameters.CodFisc_nf)
		cmd.Parameters.Append(_NotasFiscais.Parameters.CodServAux_nf)
		cmd.Parameters.Append(_NotasFiscais.Parameters.DataCad_nf)
		cmd.Parameters.Append(_NotasFiscais.Parameters.EmpresaEscr_nf)
		cmd.Parameters.Append(_NotasFiscais.Parameters.Num_nf)
		cmd.Parameters.Append(_NotasFiscais.Parameters.NumCid_nf)
		cmd.Parameters.Append(_NotasFiscais.Parameters.NumNfAux_nf)
		cmd.Parameters.Append(_NotasFiscais.Parameters.NfEletronica_nf)
		cmd.Parameters.Append(_NotasFiscais.Parameters.IndPag_nf)
		cmd.Parameters.Append(_NotasFiscais.Parameters.CNAE_nf)
		cmd.Parameters.Append(_NotasFiscais.Parameters.RetiradaDif_nf)
		cmd.Parameters.Append(_NotasFiscais.Parameters.EntregaDif_nf)
		cmd.Parameters.Append(_NotasFiscais.Parameters.EspecieAux_nf)
		cmd.Parameters.Append(_NotasFiscais.Parameters.SerieAux_nf)
		cmd.Parameters.Append(_NotasFiscais.Parameters.SituacaoAux_nf)
		cmd.Parameters.Append(_NotasFiscais.Parameters.NumFinalAux_nf)
		cmd.Parameters.Append(_NotasFiscais.Parameters.NumPagLivroAux_nf)
		cmd.Parameters.Append(_NotasFiscais.Parameters.ObejtoIsentoAux_nf)
		cmd.Parameters.Append(_NotasFiscais.Parameters.NumMnf_nf)
		cmd.Parameters.Append(_NotasFiscais.Parameters.NaturezaOperacaoAux_nf)
		cmd.Parameters.Append(_NotasFiscais.Parameters.NumRPS_nf)
		cmd.Parameters.Append(_NotasFiscais.Parameters.Estrangeiro_nf)
		cmd.Parameters.Append(_NotasFiscais.Parameters.SPEDPisCofins_nf)
		cmd.Parameters.Append(_NotasFiscais.Parameters.NumNfle_nf)
		cmd.Parameters.Append(_NotasFiscais.Parameters.IncidenciaTributaria_nf)
		cmd.Parameters.Append(_NotasFiscais.Parameters.NumRPSPrefeitura_nf)
		cmd.Parameters.Append(_NotasFiscais.Parameters.NumCsf_nf)
		cmd.Parameters.Append(_NotasFiscais.Parameters.EnviarSPEDReinf_nf)
		cmd.Parameters.Append(_NotasFiscais.Parameters.CodigoTtsr_nf)
		cmd.Parameters.Append(_NotasFiscais.Parameters.Obra_nf)
		cmd.Parameters.Append(_NotasFiscais.Parameters.MeioPagamento_nf)
		cmd.Parameters.Append(_NotasFiscais.Parameters.TipoContribuinteICMS_nf)
		cmd.Parameters.Append(_NotasFiscais.Parameters.ConsumidorFinal_nf)
		cmd.Parameters.Append(_NotasFiscais.Parameters.DescrMeioPagamento_nf)
		cmd.Parameters.Append(_NotasFiscais.Parameters.Origem_nf)
		cmd.Parameters.Append(_NotasFiscais.Parameters.CodigoNbs_nf)
		cmd.Parameters.Append(_NotasFiscais.Parameters.CodigoTctn_nf)
		cmd.Parameters.Append(_NotasFiscais.Parameters.CodPesIntermediario_nf)
	End Sub

	''' <summary>
	''' This pair must match the parameters GetDeleteCommand appends, Empresa_nf and Num_nf, in that
	''' order.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String () {"Empresa_nf", "Num_nf"}
   End Function

	''' <summary>
	''' Positions the cursor by rewinding and then calling MoveNext. Index 3 rewinds and moves three
	''' times (i = 0 to 2), landing on the fourth row, zero-based row 3.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		' An index at or beyond RowCount does not fail; it advances RowCount - 1 times from the
		' first row.
		If Index >= Me.RowCount Then
			Me.Rewind()
			Dim i As Integer
			' With RowCount 5 and Index 7, the loop runs for i = 0 to 3, so four moves land on the
			' last row. With RowCount 0, any Index of 0 or more only rewinds, because the loop
			' bound is -2.
			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		ElseIf Index <= 0 Then
			' A zero or negative Index clamps to the first row and never moves backward.
			Me.Rewind()
		Else
			Me.Rewind()
			Dim i As Integer
			' Index - 1 is the upper bound, so exactly Index moves are made from the first row.
			For i = 0 To Index - 1
				Me.MoveNext()
			Next
		End If
	End Sub

#Region "Where Clause"
    
		''' <summary>
		''' The clause is created once, bound to this entity, and cached in _whereClause. Conditions
		''' added on one access are therefore still present on later accesses to Where.
		''' </summary>
		Public Overloads ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property
    
	''' <summary>
	''' Built lazily and cached like Where, so every access returns the same AggregateClause bound
	''' to this entity.
	''' </summary>
	Public Overloads ReadOnly Property Aggregate() As AggregateClause
        Get
            If Me._aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property
	
#End Region	

	''' <summary>
	''' On first access the proxy is created and registered with Query through SetJoins. Later
	''' accesses return the cached proxy without registering it again.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property
	
#Region "Propriedades"

	''' <summary>
	''' Each s_ property maps a NULL column to String.Empty when read. When written, String.Empty
	''' means "set NULL", and any other text is converted and assigned through the typed property.
	''' Because VB's = treats Nothing as equal to String.Empty, assigning Nothing also sets the
	''' column to NULL.
	''' </summary>
	Public Overridable Property s_NumNfle_nf As String
        Get
            If Me.IsColumnNull(_NotasFiscais.ColumnNames.NumNfle_nf) Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(fields.NumNfle_nf))
            End If
        End Get
        Set
            ' Text that is not empty goes through SetIntegerAsString before the typed NumNfle_nf
            ' setter. Text that cannot be converted therefore fails in that conversion, not here.
            If String.Empty = value Then
                Me.SetColumnNull(_NotasFiscais.ColumnNames.NumNfle_nf)
            Else
                Me.NumNfle_nf = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property
    
	''' <summary>
	''' Same NULL-to-empty mapping, with the value converted through the Short helpers.
	''' </summary>
	Public Overridable Property s_IncidenciaTributaria_nf As String
        Get
            If Me.IsColumnNull(_NotasFiscais.ColumnNames.IncidenciaTributaria_nf) Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(Me.GetField(fields.IncidenciaTributaria_nf))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(_NotasFiscais.ColumnNames.IncidenciaTributaria_nf)
            Else
                Me.IncidenciaTributaria_nf = Me.SetShortAsString(value)
            End If
        End Set
    End Property
    
	''' <summary>
	''' A string column, so an empty string cannot be stored through this property: "" always
	''' becomes NULL.
	''' </summary>
	Public Overridable Property s_NumRPSPrefeitura_nf As String
        Get
            If Me.IsColumnNull(_NotasFiscais.ColumnNames.NumRPSPrefeitura_nf) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.NumRPSPrefeitura_nf))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(_NotasFiscais.ColumnNames.NumRPSPrefeitura_nf)
            Else
                Me.NumRPSPrefeitura_nf = Me.SetStringAsString(value)
            End If
        End Set
    End Property
    
	Public Overridable Property s_NumCsf_nf As String
        Get
            If Me.IsColumnNull(_NotasFiscais.ColumnNames.NumCsf_nf) Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(fields.NumCsf_nf))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(_NotasFiscais.ColumnNames.NumCsf_nf)
            Else
                Me.NumCsf_nf = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property
    
	''' <summary>
	''' A boolean column read and written through GetBooleanAsString and SetBooleanAsString. Empty
	''' text stores NULL, not False.
	''' </summary>
	Public Overridable Property s_EnviarSPEDReinf_nf As String
        Get
            If Me.IsColumnNull(_NotasFiscais.ColumnNames.EnviarSPEDReinf_nf) Then
                Return String.Empty
            Else
                Return Me.GetBooleanAsString(Me.GetField(fields.EnviarSPEDReinf_nf))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(_NotasFiscais.ColumnNames.EnviarSPEDReinf_nf)
            Else
                Me.EnviarSPEDReinf_nf = Me.SetBooleanAsString(value)
            End If
        End Set
    End Property
    
	Public Overridable Property s_CodigoTtsr_nf As String
        Get
            If Me.IsColumnNull(_NotasFiscais.ColumnNames.CodigoTtsr_nf) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.CodigoTtsr_nf))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(_NotasFiscais.ColumnNames.CodigoTtsr_nf)
            Else
                Me.CodigoTtsr_nf = Me.SetStringAsString(value)
            End If
        End Set
    End Property
    
	Public Overridable Property s_Obra_nf As String
        Get
            If Me.IsColumnNull(_NotasFiscais.ColumnNames.Obra_nf) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.Obra_nf))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(_NotasFiscais.ColumnNames.Obra_nf)
            Else
                Me.Obra_nf = Me.SetStringAsString(value)
            End If
        End Set
    End Property
    
	Public Overridable Property s_MeioPagamento_nf As String
        Get
            If Me.IsColumnNull(_NotasFiscais.ColumnNames.MeioPagamento_nf) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.MeioPagamento_nf))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(_NotasFiscais.ColumnNames.MeioPagamento_nf)
            Else
                Me.MeioPagamento_nf = Me.SetStringAsString(value)
            End If
        End Set
    End Property
    
	''' <summary>
	''' A byte column. Non-empty text is converted by SetByteAsString, so its accepted range is
	''' whatever that helper allows for a byte.
	''' </summary>
	Public Overridable Property s_TipoContribuinteICMS_nf As String
        Get
            If Me.IsColumnNull(_NotasFiscais.ColumnNames.TipoContribuinteICMS_nf) Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(fields.TipoContribuinteICMS_nf))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(_NotasFiscais.ColumnNames.TipoContribuinteICMS_nf)
            Else
                Me.TipoContribuinteICMS_nf = Me.SetByteAsString(value)
            End If
        End Set
    End Property
    
	''' <summary>
	''' Boolean like s_EnviarSPEDReinf_nf. Reading a NULL gives "", which callers must not read as
	''' False.
	''' </summary>
	Public Overridable Property s_ConsumidorFinal_nf As String
        Get
            If Me.IsColumnNull(_NotasFiscais.ColumnNames.ConsumidorFinal_nf) Then
                Return String.Empty
            Else
                Return Me.GetBooleanAsString(Me.GetField(fields.ConsumidorFinal_nf))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(_NotasFiscais.ColumnNames.ConsumidorFinal_nf)
            Else
                Me.ConsumidorFinal_nf = Me.SetBooleanAsString(value)
            End If
        End Set
    End Property
    
	Public Overridable Property s_DescrMeioPagamento_nf As String
        Get
            If Me.IsColumnNull(_NotasFiscais.ColumnNames.DescrMeioPagamento_nf) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.DescrMeioPagamento_nf))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(_NotasFiscais.ColumnNames.DescrMeioPagamento_nf)
            Else
                Me.DescrMeioPagamento_nf = Me.SetStringAsString(value)
            End If
        End Set
    End Property
    
	''' <summary>
	''' A byte column handled with the same helpers as s_TipoContribuinteICMS_nf.
	''' </summary>
	Public Overridable Property s_Origem_nf As String
        Get
            If Me.IsColumnNull(_NotasFiscais.ColumnNames.Origem_nf) Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(fields.Origem_nf))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(_NotasFiscais.ColumnNames.Origem_nf)
            Else
                Me.Origem_nf = Me.SetByteAsString(value)
            End If
        End Set
    End Property
    
	Public Overridable Property s_CodigoNbs_nf As String
        Get
            If Me.IsColumnNull(_NotasFiscais.ColumnNames.CodigoNbs_nf) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.CodigoNbs_nf))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(_NotasFiscais.ColumnNames.CodigoNbs_nf)
            Else
                Me.CodigoNbs_nf = Me.SetStringAsString(value)
            End If
        End Set
    End Property
    
	Public Overridable Property s_CodigoTctn_nf As String
        Get
            If Me.IsColumnNull(_NotasFiscais.ColumnNames.CodigoTctn_nf) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.CodigoTctn_nf))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(_NotasFiscais.ColumnNames.CodigoTctn_nf)
            Else
                Me.CodigoTctn_nf = Me.SetStringAsString(value)
            End If
        End Set
    End Property
    
	''' <summary>
	''' An integer column using the same Integer helpers as s_NumNfle_nf and s_NumCsf_nf.
	''' </summary>
	Public Overridable Property s_CodPesIntermediario_nf As String
        Get
            If Me.IsColumnNull(_NotasFiscais.ColumnNames.CodPesIntermediario_nf) Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(fields.CodPesIntermediario_nf))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(_NotasFiscais.ColumnNames.CodPesIntermediario_nf)
            Else
                Me.CodPesIntermediario_nf = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property
    
#End Region

#Region "Validações"

    ''' <summary>
    ''' Runs the not-null check. The bare Throw rethrows the same exception with its stack trace
    ''' kept, so callers see the ExceptionValoresInvalidos unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objNotasFiscaisInfo As NotasFiscaisInfo)
        Try
            ValidaDadosNotNull(objNotasFiscaisInfo)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Empresa_nf As Short, Num_nf As Integer)
    End Sub

    ''' <summary>
    ''' Collects the name of every required field that is Nothing, then throws once listing them
    ''' all, instead of stopping at the first missing field. Serie_nf and MeioPagamento_nf are the
    ''' only fields checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objNotasFiscaisInfo As NotasFiscaisInfo)
        Dim sMensagem As String = ""
        Try
            If objNotasFiscaisInfo.Serie_nf Is Nothing Then
                ' Each name is appended with a trailing comma. With both fields missing, the
                ' message becomes "Serie_nf,MeioPagamento_nf,".
                sMensagem += "Serie_nf,"
            End If
            If objNotasFiscaisInfo.MeioPagamento_nf Is Nothing Then
                sMensagem += "MeioPagamento_nf,"
            End If
            ' The exception is thrown only when at least one name was collected. If both fields
            ' are set, the method returns normally.
            If sMensagem <> "" Then
                Throw New ExceptionValoresInvalidos("", sMensagem)
            End If
        Catch ex As System.Exception
            ' Rethrows whatever was caught, including the ExceptionValoresInvalidos raised just
            ' above, without wrapping it.
            Throw
        End Try
    End Sub

#End Region

End Class
