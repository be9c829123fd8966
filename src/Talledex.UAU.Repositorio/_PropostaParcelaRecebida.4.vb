' Maps one table row set to an entity that exposes typed columns and builds the ADO commands that
' save it, with Num_ppr as the database-generated key. The s_ properties give a text view of
' selected columns, where an empty string stands for a database NULL in both directions. Insert,
' update and delete commands each get a fresh Command whose parameters come from CreateParameters
' or from Num_ppr alone, and their positional ? markers depend on the order in which parameters
' are appended. Where, Aggregate and Joins are created on first access and then reused by the same
' instance. The validation routines gather every missing required field before throwing a single
' exception.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _PropostaParcelaRecebida
     Inherits SqlClientEntity

#Region "Variaveis do Objeto"

#End Region

#Region "BaseEntity Abstract Methods"

#Region "Properties"

#Region "String Properties"

    ''' <summary>
    ''' The getter returns an empty string for a NULL column and otherwise formats the stored double
    ''' with GetDoubleAsString. The setter treats an empty string as a request for NULL, and
    ''' otherwise parses the text and assigns it through the typed property. In VB string equality
    ''' Nothing equals String.Empty, so assigning Nothing also nulls the column.
    ''' </summary>
    Public Overridable Property s_ValorJurosPrice_ppr() As String
        Get
            If Me.IsColumnNull(_PropostaParcelaRecebida.ColumnNames.ValorJurosPrice_ppr) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValorJurosPrice_ppr, _PropostaParcelaRecebida.ColumnNames.ValorJurosPrice_ppr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_PropostaParcelaRecebida.ColumnNames.ValorJurosPrice_ppr)
            Else
                Me.ValorJurosPrice_ppr = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the same empty-string-to-NULL rule, converting to and from the Boolean column
    ''' through GetBooleanAsString and SetBooleanAsString. Any non-empty text, such as "False", is
    ''' parsed rather than nulled.
    ''' </summary>
    Public Overridable Property s_CobrarJurosProRataPrimeiroMes_ppr() As String
        Get
            If Me.IsColumnNull(_PropostaParcelaRecebida.ColumnNames.CobrarJurosProRataPrimeiroMes_ppr) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.CobrarJurosProRataPrimeiroMes_ppr, _PropostaParcelaRecebida.ColumnNames.CobrarJurosProRataPrimeiroMes_ppr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_PropostaParcelaRecebida.ColumnNames.CobrarJurosProRataPrimeiroMes_ppr)
            Else
                Me.CobrarJurosProRataPrimeiroMes_ppr = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is a text column, so only a zero-length value becomes NULL. A value of " " is not equal
    ''' to String.Empty, so it is stored as given through SetStringAsString.
    ''' </summary>
    Public Overridable Property s_CapDescontoCondicional_ppr() As String
        Get
            If Me.IsColumnNull(_PropostaParcelaRecebida.ColumnNames.CapDescontoCondicional_ppr) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CapDescontoCondicional_ppr, _PropostaParcelaRecebida.ColumnNames.CapDescontoCondicional_ppr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_PropostaParcelaRecebida.ColumnNames.CapDescontoCondicional_ppr)
            Else
                Me.CapDescontoCondicional_ppr = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is a double column. Non-empty text passes through SetDoubleAsString, so that helper's
    ''' parsing rules decide what number is stored.
    ''' </summary>
    Public Overridable Property s_ValDescontoCondicional_ppr() As String
        Get
            If Me.IsColumnNull(_PropostaParcelaRecebida.ColumnNames.ValDescontoCondicional_ppr) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValDescontoCondicional_ppr, _PropostaParcelaRecebida.ColumnNames.ValDescontoCondicional_ppr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_PropostaParcelaRecebida.ColumnNames.ValDescontoCondicional_ppr)
            Else
                Me.ValDescontoCondicional_ppr = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Works like the other double wrappers, reading and writing the ValDescontoCondicionalConf_ppr
    ''' column. An empty value nulls the column instead of storing zero.
    ''' </summary>
    Public Overridable Property s_ValDescontoCondicionalConf_ppr() As String
        Get
            If Me.IsColumnNull(_PropostaParcelaRecebida.ColumnNames.ValDescontoCondicionalConf_ppr) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValDescontoCondicionalConf_ppr, _PropostaParcelaRecebida.ColumnNames.ValDescontoCondicionalConf_ppr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_PropostaParcelaRecebida.ColumnNames.ValDescontoCondicionalConf_ppr)
            Else
                Me.ValDescontoCondicionalConf_ppr = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is an integer column. An empty string nulls it, and any other text is converted by
    ''' SetIntegerAsString before it reaches the typed property.
    ''' </summary>
    Public Overridable Property s_NumMdrPreferencial_ppr() As String
        Get
            If Me.IsColumnNull(_PropostaParcelaRecebida.ColumnNames.NumMdrPreferencial_ppr) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumMdrPreferencial_ppr, _PropostaParcelaRecebida.ColumnNames.NumMdrPreferencial_ppr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_PropostaParcelaRecebida.ColumnNames.NumMdrPreferencial_ppr)
            Else
                Me.NumMdrPreferencial_ppr = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property


#End Region  'String Properties

    ''' <summary>
    ''' The clause is built once with this entity as its owner and cached in _whereClause. Later
    ''' accesses return the same object, so conditions set through it stay in place across calls.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Lazily created and cached like Where, so every access on the same instance shares one
    ''' AggregateClause.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

#End Region 'Properties

    ''' <summary>
    ''' ADO text commands bind ? markers by position, so the statement follows the parameter
    ''' collection order. The 64 non-key parameters fill the column list and VALUES, and Num_ppr,
    ''' appended last, fills the trailing ? in SELECT. That makes 65 markers for 65 parameters.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command
        cmd = New UAUADODB.Command
        Dim strInsertPart1 As New System.Text.StringBuilder
        Dim strInsertPart2 As New System.Text.StringBuilder

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        Dim p As UAUADODB.Parameter

        ' Num_ppr is left out of the column list because SCOPE_IDENTITY in the same batch supplies
        ' its value, which means the database generates it on insert.
        For Each p In cmd.Parameters
            'se nao tem identity OU has identity e nao é o identity field
            If p.Name <> Parameters.Num_ppr.Name Then
                strInsertPart1.Append("[")
                strInsertPart1.Append(p.Name.Replace("@", ""))
                strInsertPart1.Append("],")
                strInsertPart2.Append("?,")
            End If
        Next

        Dim parameter As New UAUADODB.Parameter

        ' Making the key an output parameter lets the new identity value come back through
        ' cmd.Parameters after the command runs, instead of through a result set.
        cmd.Parameters(Parameters.Num_ppr.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

        ' ToString(0, Length - 1) drops the trailing comma left by the loop. For example,
        ' "[A],[B]," becomes "[A],[B]" and "?,?," becomes "?,?".
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
            QuerySource, _
            strInsertPart1.ToString(0, strInsertPart1.Length - 1), _
            strInsertPart2.ToString(0, strInsertPart2.Length - 1), _
            "?")

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same parameter set as insert, key included, and hands the whole collection to
    ''' GetSQLUpdate to produce the statement text. Any change to CreateParameters therefore changes
    ''' both the insert and the update.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command
        cmd = New UAUADODB.Command
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        cmd.CommandText = GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' The only parameter here is Num_ppr. The command text starts with whatever
    ''' CriaDeclaracaoParametros produces for that one parameter, and the DELETE statement is
    ''' appended after it. The row filter comes from GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim strSQL As New System.Text.StringBuilder
        Dim cmd As UAUADODB.Command
        cmd = New UAUADODB.Command
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Num_ppr)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        With cmd
            .CommandText += _
                "DELETE FROM [" & QuerySource & "] WHERE " & GetWherePrimaryKey()
        End With
        Return cmd
    End Function

#Region "Private Methods"

    ''' <summary>
    ''' The append order is the binding order for the positional markers in GetInsertCommand.
    ''' Num_ppr must stay the final parameter so that it lines up with the ? after SELECT. Adding a
    ''' column means appending its parameter before that final line.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.User_ppr)
        cmd.Parameters.Append(Parameters.NumParcGer_ppr)
        cmd.Parameters.Append(Parameters.Tipo_ppr)
        cmd.Parameters.Append(Parameters.NumParc_ppr)
        cmd.Parameters.Append(Parameters.NumProp_ppr)
        cmd.Parameters.Append(Parameters.NumReceb_ppr)
        cmd.Parameters.Append(Parameters.Data_ppr)
        cmd.Parameters.Append(Parameters.PorcentVl_ppr)
        cmd.Parameters.Append(Parameters.Valor_ppr)
        cmd.Parameters.Append(Parameters.ValorConf_ppr)
        cmd.Parameters.Append(Parameters.VlCorrecao_ppr)
        cmd.Parameters.Append(Parameters.VlCorrecaoConf_ppr)
        cmd.Parameters.Append(Parameters.VlMulta_ppr)
        cmd.Parameters.Append(Parameters.VlMultaConf_ppr)
        cmd.Parameters.Append(Parameters.VlJurosParc_ppr)
        cmd.Parameters.Append(Parameters.VlJurosParcConf_ppr)
        cmd.Parameters.Append(Parameters.VlJuros_ppr)
        cmd.Parameters.Append(Parameters.VlJurosConf_ppr)
        cmd.Parameters.Append(Parameters.VlDesconto_ppr)
        cmd.Parameters.Append(Parameters.VlDescontoConf_ppr)
        cmd.Parameters.Append(Parameters.VlAcresConf_ppr)
        cmd.Parameters.Append(Parameters.VlAcres_ppr)
        cmd.Parameters.Append(Parameters.Status_ppr)
        cmd.Parameters.Append(Parameters.UserDesc_ppr)
        cmd.Parameters.Append(Parameters.EParte_ppr)
        cmd.Parameters.Append(Parameters.Cap_ppr)
        cmd.Parameters.Append(Parameters.ValorResiduo_ppr)
        cmd.Parameters.Append(Parameters.DtCalReaj_ppr)
        cmd.Parameters.Append(Parameters.VlrDescAdiant_ppr)
        cmd.Parameters.Append(Parameters.VlCorrecaoAtrConf_ppr)
        cmd.Parameters.Append(Parameters.VlCorrecaoAtr_ppr)
        cmd.Parameters.Append(Parameters.CapCorrecaoAtr_ppr)
        cmd.Parameters.Append(Parameters.CapJuros_ppr)
        cmd.Parameters.Append(Parameters.CapCorrecao_ppr)
        cmd.Parameters.Append(Parameters.CapMulta_ppr)
        cmd.Parameters.Append(Parameters.CapJurosAtr_ppr)
        cmd.Parameters.Append(Parameters.CapAcrescimo_ppr)
        cmd.Parameters.Append(Parameters.CapDesconto_ppr)
        cmd.Parameters.Append(Parameters.Anexos_ppr)
        cmd.Parameters.Append(Parameters.CapDescontoAntec_ppr)
        cmd.Parameters.Append(Parameters.VlJurosParcEmb_ppr)
        cmd.Parameters.Append(Parameters.VlJurosParcEmbConf_ppr)
        cmd.Parameters.Append(Parameters.VlCorrecaoEmb_ppr)
        cmd.Parameters.Append(Parameters.VlCorrecaoEmbConf_ppr)
        cmd.Parameters.Append(Parameters.CapTaxaBol_ppr)
        cmd.Parameters.Append(Parameters.VlTaxaBol_ppr)
        cmd.Parameters.Append(Parameters.VlTaxaBolConf_ppr)
        cmd.Parameters.Append(Parameters.ValDescontoCusta_ppr)
        cmd.Parameters.Append(Parameters.ValDescontoCustaConf_ppr)
        cmd.Parameters.Append(Parameters.CapDescontoCusta_ppr)
        cmd.Parameters.Append(Parameters.ValDescontoImposto_ppr)
        cmd.Parameters.Append(Parameters.ValDescontoImpostoConf_ppr)
        cmd.Parameters.Append(Parameters.DataCad_ppr)
        cmd.Parameters.Append(Parameters.CapRepasse_ppr)
        cmd.Parameters.Append(Parameters.NumeroBanco_ppr)
        cmd.Parameters.Append(Parameters.ContaBanco_ppr)
        cmd.Parameters.Append(Parameters.TipoSeguro_ppr)
        cmd.Parameters.Append(Parameters.ValorPrincipalPrice_ppr)
        cmd.Parameters.Append(Parameters.ValorJurosPrice_ppr)
        cmd.Parameters.Append(Parameters.CobrarJurosProRataPrimeiroMes_ppr)
        cmd.Parameters.Append(Parameters.CapDescontoCondicional_ppr)
        cmd.Parameters.Append(Parameters.ValDescontoCondicional_ppr)
        cmd.Parameters.Append(Parameters.ValDescontoCondicionalConf_ppr)
        cmd.Parameters.Append(Parameters.NumMdrPreferencial_ppr)

        cmd.Parameters.Append(Parameters.Num_ppr)
    End Sub

#End Region 'Private Methods

    ''' <summary>
    ''' Num_ppr is the only primary key column and also the identity column returned below, so the
    ''' key used for delete and the value filled in after insert are the same field.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {_PropostaParcelaRecebida.ColumnNames.Num_ppr}
    End Function

    Protected Overrides Function GetIdentityField() As String
        Return _PropostaParcelaRecebida.ColumnNames.Num_ppr
    End Function

#End Region 'BaseEntity Abstract Methods

#Region "Auxiliary Methods"

    ''' <summary>
    ''' Moves the cursor by rewinding and then calling MoveNext Index times, so Index is zero-based.
    ''' For example, Item(3) makes three MoveNext calls and lands on the fourth row. Zero or a
    ''' negative Index stays on the first row. An Index at or beyond RowCount makes RowCount - 1
    ''' calls and leaves the cursor on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' With an empty set, RowCount is 0 and any Index of 0 or more takes this branch. The loop
        ' runs from 0 to -2, so it does not execute, and the method only calls Rewind.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        Else
            If Index <= 0 Then
                MyBase.Rewind()
            Else
                MyBase.Rewind()
                For i = 0 To Index - 1
                    MyBase.MoveNext()
                Next
            End If
        End If
    End Sub

#End Region ' Auxiliary Methods

#Region "Join With Other Tables"

    ''' <summary>
    ''' The proxy is created and registered with Query.SetJoins only on first access. Later accesses
    ''' return the same registered instance, so joins added through it accumulate on the query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

#End Region ' Join With Other Tables

#Region "Validate Data"

    ''' <summary>
    ''' Currently the only check is the not-null validation, and any exception it raises passes
    ''' unchanged to the caller.
    ''' </summary>
    Private Sub ValidaDados(ByVal objPropostaParcelaRecebidaInfo As PropostaParcelaRecebidaInfo)
        Try
            ValidaDadosNotNull(objPropostaParcelaRecebidaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_ppr As Int64)

    End Sub

    ''' <summary>
    ''' Each required field that is Nothing adds its name and a comma to strColunasComErro, so the
    ''' caller sees every failing field at once instead of only the first. For example, if User_ppr
    ''' and CapJuros_ppr are missing, the message text is "User_ppr,CapJuros_ppr,".
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objPropostaParcelaRecebidaInfo As PropostaParcelaRecebidaInfo)
        Dim strColunasComErro As String = ""
        Try
            If objPropostaParcelaRecebidaInfo.User_ppr Is Nothing Then
                strColunasComErro += "User_ppr,"
            End If
            If objPropostaParcelaRecebidaInfo.Tipo_ppr Is Nothing Then
                strColunasComErro += "Tipo_ppr,"
            End If
            If objPropostaParcelaRecebidaInfo.CapCorrecaoAtr_ppr Is Nothing Then
                strColunasComErro += "CapCorrecaoAtr_ppr,"
            End If
            If objPropostaParcelaRecebidaInfo.CapJuros_ppr Is Nothing Then
                strColunasComErro += "CapJuros_ppr,"
            End If
            If objPropostaParcelaRecebidaInfo.CapCorrecao_ppr Is Nothing Then
                strColunasComErro += "CapCorrecao_ppr,"
            End If
            If objPropostaParcelaRecebidaInfo.CapMulta_ppr Is Nothing Then
                strColunasComErro += "CapMulta_ppr,"
            End If
            If objPropostaParcelaRecebidaInfo.CapJurosAtr_ppr Is Nothing Then
                strColunasComErro += "CapJurosAtr_ppr,"
            End If
            If objPropostaParcelaRecebidaInfo.CapAcrescimo_ppr Is Nothing Then
                strColunasComErro += "CapAcrescimo_ppr,"
            End If
            If objPropostaParcelaRecebidaInfo.CapDesconto_ppr Is Nothing Then
                strColunasComErro += "CapDesconto_ppr,"
            End If
            If objPropostaParcelaRecebidaInfo.CapDescontoAntec_ppr Is Nothing Then
                strColunasComErro += "CapDescontoAntec_ppr,"
            End If
            If objPropostaParcelaRecebidaInfo.CapDescontoCusta_ppr Is Nothing Then
                strColunasComErro += "CapDescontoCusta_ppr,"
            End If
            If objPropostaParcelaRecebidaInfo.DataCad_ppr = "#12:00:00 AM#" Then
                strColunasComErro += "DataCad_ppr,"
            End If
            If objPropostaParcelaRecebidaInfo.CapRepasse_ppr Is Nothing Then
                strColunasComErro += "CapRepasse_ppr,"
            End If
            ' The exception is thrown only when at least one field was collected. If every check
            ' passes, the method returns normally without raising anything.
            If strColunasComErro <> "" Then
                Throw New ExceptionValoresInvalidos("", strColunasComErro)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region 'Validate Data

End Class
