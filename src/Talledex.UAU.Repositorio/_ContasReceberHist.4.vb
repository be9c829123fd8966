' Extends the _ContasReceberHist entity with string views of nullable columns, lazily created
' query helpers, builders for insert, update and delete commands, row positioning by index and
' required-field validation. The string properties pass values to and from the typed column
' properties through converter helpers, with an empty string standing for a database null.
' CreateParameters sets the one parameter list that the insert and update commands share, so the
' insert's column list and placeholders follow its order. The delete command uses only seven key
' parameters, the same columns that GetPrimaryKeyFields lists. ValidaDados goes through
' ValidaDadosNotNull, which collects every checked field that is unset before it throws once.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _ContasReceberHist
    Inherits SqlClientEntity

#Region "Fields Methods"

#End Region	

#Region "String Properties"

    ''' <summary>
    ''' The null check runs before GetField, so a null column never reaches the double converter and
    ''' reads as an empty string. On write, an empty string sets the column to null and any other
    ''' text is parsed by SetDoubleAsString into the typed property.
    ''' </summary>
    Public Overridable Property s_PorcSegJuros_prc() As String
        Get
            If IsColumnNull("PorcSegJuros_prc") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.PorcSegJuros_prc, "PorcSegJuros_prc"))
            End If
        End Get
        Set(ByVal Value As String)
            ' An empty string always means null here, so a caller cannot store an empty value
            ' through this property; assigning "" and reading back gives "" only because the
            ' column is then null.
            If String.Empty = Value Then
                SetColumnNull("PorcSegJuros_prc")
            Else
                PorcSegJuros_prc = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null-as-empty-string mapping as the other string properties, but converted with the
    ''' short helpers, so the text has to fit the short-typed CarenciaAtraso_prc property.
    ''' </summary>
    Public Overridable Property s_CarenciaAtraso_prc() As String
        Get
            If IsColumnNull("CarenciaAtraso_prc") Then
                Return String.Empty
            Else
                Return GetShortAsString(GetField(fields.CarenciaAtraso_prc, "CarenciaAtraso_prc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CarenciaAtraso_prc")
            Else
                CarenciaAtraso_prc = SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short-typed like CarenciaAtraso_prc; reading a null column returns "" rather than "0".
    ''' </summary>
    Public Overridable Property s_CarenciaAtrasoCorrecao_prc() As String
        Get
            If IsColumnNull("CarenciaAtrasoCorrecao_prc") Then
                Return String.Empty
            Else
                Return GetShortAsString(GetField(fields.CarenciaAtrasoCorrecao_prc, "CarenciaAtrasoCorrecao_prc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CarenciaAtrasoCorrecao_prc")
            Else
                CarenciaAtrasoCorrecao_prc = SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the short converters; a null column and an empty-string write map to each other, not to
    ''' zero.
    ''' </summary>
    Public Overridable Property s_CobrarJurosProRata_prc() As String
        Get
            If IsColumnNull("CobrarJurosProRata_prc") Then
                Return String.Empty
            Else
                Return GetShortAsString(GetField(fields.CobrarJurosProRata_prc, "CobrarJurosProRata_prc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CobrarJurosProRata_prc")
            Else
                CobrarJurosProRata_prc = SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the byte converters, so the text must parse to a value that the byte-typed
    ''' TipoSeguro_prc property accepts.
    ''' </summary>
    Public Overridable Property s_TipoSeguro_prc() As String
        Get
            If IsColumnNull("TipoSeguro_prc") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.TipoSeguro_prc, "TipoSeguro_prc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("TipoSeguro_prc")
            Else
                TipoSeguro_prc = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean column exposed as text; the form of the true and false strings is set by
    ''' GetBooleanAsString and SetBooleanAsString.
    ''' </summary>
    Public Overridable Property s_CobrarJurosProRataPrimeiroMes_prc() As String
        Get
            If IsColumnNull("CobrarJurosProRataPrimeiroMes_prc") Then
                Return String.Empty
            Else
                Return GetBooleanAsString(GetField(fields.CobrarJurosProRataPrimeiroMes_prc, "CobrarJurosProRataPrimeiroMes_prc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CobrarJurosProRataPrimeiroMes_prc")
            Else
                CobrarJurosProRataPrimeiroMes_prc = SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column already holds text, yet it still goes through the string converters; an empty
    ''' string cannot be stored as a value because the setter turns it into null.
    ''' </summary>
    Public Overridable Property s_CapDescontoCondicional_prc() As String
        Get
            If IsColumnNull("CapDescontoCondicional_prc") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.CapDescontoCondicional_prc, "CapDescontoCondicional_prc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CapDescontoCondicional_prc")
            Else
                CapDescontoCondicional_prc = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean column with the same text mapping as CobrarJurosProRataPrimeiroMes_prc.
    ''' </summary>
    Public Overridable Property s_Renegociada_prc() As String
        Get
            If IsColumnNull("Renegociada_prc") Then
                Return String.Empty
            Else
                Return GetBooleanAsString(GetField(fields.Renegociada_prc, "Renegociada_prc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Renegociada_prc")
            Else
                Renegociada_prc = SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column; a null column reads as "" and an empty-string write sets it to null.
    ''' </summary>
    Public Overridable Property s_NumMdrPreferencial_prc() As String
        Get
            If IsColumnNull("NumMdrPreferencial_prc") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.NumMdrPreferencial_prc, "NumMdrPreferencial_prc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("NumMdrPreferencial_prc")
            Else
                NumMdrPreferencial_prc = SetIntegerAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "Where Method"

    Public ReadOnly Property Where() As WhereClause
        Get
            ' The clause is created on first access and then cached, so each later call returns
            ' the same WhereClause bound to this entity.
            If (_whereClause Is nothing) Then
                _whereClause = New WhereClause(Me)	
            End If

            return _whereClause
        End Get
    End Property
#End Region	

#Region "Aggregate Method"

    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Created once on first access and reused afterwards, like the Where clause.
            If (_aggregateClause Is nothing) Then
                _aggregateClause = New AggregateClause(Me)	
            End If

            return _aggregateClause
        End Get
    End Property
#End Region	

#Region "Insert Commands Methods"

    protected overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = new UAUADODB.CommandClass()
        dim commandText as System.Text.StringBuilder = new System.Text.StringBuilder()
        dim valueText as System.Text.StringBuilder = new System.Text.StringBuilder()
        ' The update and delete builders set the same command type value.
        cmd.CommandType = 1

        ' Fills the command with the full shared parameter list; the column names and placeholders
        ' below are read back from it.
        CreateParameters(cmd)

        ' Column names and "?" placeholders are appended in the same loop, so the nth column
        ' always lines up with the nth positional parameter. For example, a parameter named
        ' "@Obra_Prc" adds "[Obra_Prc]," and "?,".
        for each p as UAUADODB.Parameter in cmd.Parameters
            commandText.Append("["+p.Name.Replace("@", "")+"],")
            valueText.Append("?,")
        Next

        ' ToString(0, Length - 1) removes the trailing comma from each list. This needs at least
        ' one parameter, which holds because CreateParameters appends seventy.
        cmd.CommandText = string.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, commandText.ToString(0,commandText.Length-1), valueText.ToString(0,valueText.Length-1))

        return cmd
    End Function
#End Region	

#Region "Update Commands Methods"

    protected overrides Function GetUpdateCommand() As UAUADODB.Command

        dim cmd as UAUADODB.Command = new UAUADODB.CommandClass()
        cmd.CommandType = 1

        ' Uses the same parameter list as the insert, so the update carries every column, keys
        ' included.
        CreateParameters(cmd)

        ' The SQL text is built by GetSQLUpdate from the parameter collection just filled, so it
        ' has to run after CreateParameters.
        cmd.CommandText = GetSQLUpdate(cmd.Parameters )

        return cmd
    End Function
#End Region

#Region "Delete Commands Methods"

    protected overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim commandText as new System.Text.StringBuilder
        dim cmd as UAUADODB.Command = new UAUADODB.CommandClass()
        cmd.CommandType = 1
    
        ' Only the seven key parameters are appended. They are the columns that
        ' GetPrimaryKeyFields returns, though in a different order.
        cmd.Parameters.Append(Parameters.NumVhist_prc)
        cmd.Parameters.Append(Parameters.NumParc_Prc)
        cmd.Parameters.Append(Parameters.Tipo_Prc)
        cmd.Parameters.Append(Parameters.NumParcGer_Prc)
        cmd.Parameters.Append(Parameters.Empresa_prc)
        cmd.Parameters.Append(Parameters.Obra_Prc)
        cmd.Parameters.Append(Parameters.NumVend_prc)

        ' The declaration text produced from the appended parameters starts the command text, so
        ' the parameters have to be appended before this call.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' += adds the DELETE after the declarations instead of replacing them; the row is picked
        ' by the condition from GetWherePrimaryKey.
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " +Me.GetWherePrimaryKey()

        return cmd
    End Function
#End Region

#Region "Parameters Methods"

    private sub CreateParameters (cmd as UAUADODB.Command)

        ' This order is the order of the insert's column list and its positional "?" values, so
        ' moving or adding a line here changes both together.
        cmd.Parameters.Append(Parameters.NumVhist_prc)
        cmd.Parameters.Append(Parameters.NumParc_Prc)
        cmd.Parameters.Append(Parameters.Tipo_Prc)
        cmd.Parameters.Append(Parameters.NumParcGer_Prc)
        cmd.Parameters.Append(Parameters.Empresa_prc)
        cmd.Parameters.Append(Parameters.Obra_Prc)
        cmd.Parameters.Append(Parameters.NumVend_prc)
        cmd.Parameters.Append(Parameters.Data_Prc)
        cmd.Parameters.Append(Parameters.Valor_Prc)
        cmd.Parameters.Append(Parameters.Status_Prc)
        cmd.Parameters.Append(Parameters.EmBanco_Prc)
        cmd.Parameters.Append(Parameters.Origem_Prc)
        cmd.Parameters.Append(Parameters.Cliente_Prc)
        cmd.Parameters.Append(Parameters.DataPror_Prc)
        cmd.Parameters.Append(Parameters.JurosParc_Prc)
        cmd.Parameters.Append(Parameters.ComoParc_Prc)
        cmd.Parameters.Append(Parameters.IdxReaj_Prc)
        cmd.Parameters.Append(Parameters.AmortParc_Prc)
        cmd.Parameters.Append(Parameters.BegEndParc_Prc)
        cmd.Parameters.Append(Parameters.DtIdxParc_Prc)
        cmd.Parameters.Append(Parameters.DtJurParc_Prc)
        cmd.Parameters.Append(Parameters.Cap_Prc)
        cmd.Parameters.Append(Parameters.TotParc_Prc)
        cmd.Parameters.Append(Parameters.DtParc_Prc)
        cmd.Parameters.Append(Parameters.ValorResiduo_Prc)
        cmd.Parameters.Append(Parameters.GrupoIdx_Prc)
        cmd.Parameters.Append(Parameters.GrupoParc_Prc)
        cmd.Parameters.Append(Parameters.StatusCbr_Prc)
        cmd.Parameters.Append(Parameters.CapCorrecaoAtr_Prc)
        cmd.Parameters.Append(Parameters.CapJuros_Prc)
        cmd.Parameters.Append(Parameters.CapCorrecao_Prc)
        cmd.Parameters.Append(Parameters.CapMulta_Prc)
        cmd.Parameters.Append(Parameters.CapJurosAtr_Prc)
        cmd.Parameters.Append(Parameters.CapAcrescimo_Prc)
        cmd.Parameters.Append(Parameters.CapDesconto_Prc)
        cmd.Parameters.Append(Parameters.Anexos_Prc)
        cmd.Parameters.Append(Parameters.CapDescontoAntec_Prc)
        cmd.Parameters.Append(Parameters.CapTaxaBol_prc)
        cmd.Parameters.Append(Parameters.ValorTaxaBol_prc)
        cmd.Parameters.Append(Parameters.NumCtp_prc)
        cmd.Parameters.Append(Parameters.OrigemCusta_prc)
        cmd.Parameters.Append(Parameters.CobrarMulta_prc)
        cmd.Parameters.Append(Parameters.CobrarJurosAtr_prc)
        cmd.Parameters.Append(Parameters.CobrarTxAdm_prc)
        cmd.Parameters.Append(Parameters.CobrarImposto_prc)
        cmd.Parameters.Append(Parameters.CobrarCorrecao_prc)
        cmd.Parameters.Append(Parameters.CobrarCPMF_prc)
        cmd.Parameters.Append(Parameters.RepassarLocador_prc)
        cmd.Parameters.Append(Parameters.ValDescontoCusta_prc)
        cmd.Parameters.Append(Parameters.CapDescontoCusta_prc)
        cmd.Parameters.Append(Parameters.ValDescontoImposto_prc)
        cmd.Parameters.Append(Parameters.TotParcGrupo_prc)
        cmd.Parameters.Append(Parameters.DataCad_Prc)
        cmd.Parameters.Append(Parameters.DtJurosComJuros_Prc)
        cmd.Parameters.Append(Parameters.Obs_Prc)
        cmd.Parameters.Append(Parameters.DataIniPeriodoAluguel_prc)
        cmd.Parameters.Append(Parameters.CapRepasse_Prc)
        cmd.Parameters.Append(Parameters.NumeroBanco_prc)
        cmd.Parameters.Append(Parameters.ContaBanco_prc)
        cmd.Parameters.Append(Parameters.NumPcb_prc)
        cmd.Parameters.Append(Parameters.DataSegJuros_prc)
        ' The parameters from here on back the string properties above.
        cmd.Parameters.Append(Parameters.PorcSegJuros_prc)
        cmd.Parameters.Append(Parameters.CarenciaAtraso_prc)
        cmd.Parameters.Append(Parameters.CarenciaAtrasoCorrecao_prc)
        cmd.Parameters.Append(Parameters.CobrarJurosProRata_prc)
        cmd.Parameters.Append(Parameters.TipoSeguro_prc)
        cmd.Parameters.Append(Parameters.CobrarJurosProRataPrimeiroMes_prc)
        cmd.Parameters.Append(Parameters.CapDescontoCondicional_prc)
        cmd.Parameters.Append(Parameters.Renegociada_prc)
        cmd.Parameters.Append(Parameters.NumMdrPreferencial_prc)

    End sub
#End Region	

#Region "Validation"

    ''' <summary>
    ''' Helper function to return a list of the primary keys of this table.
    ''' </summary>
    ''' <returns>An array of strings containing the primary key fields.</returns>
    protected overrides Function GetPrimaryKeyFields() As String()
        ' Seven key columns in alphabetical order; they are the same columns the delete command
        ' appends as parameters.
        Return New String() {"Empresa_prc", "NumParcGer_Prc", "NumParc_Prc", "NumVend_prc", "NumVhist_prc", "Obra_Prc", "Tipo_Prc"}
    End Function

#End Region

#Region "Using Collection"

    ''' <summary>
    ''' Item método que passa uma Row por índice
    ''' </summary>
    ''' <param name="Index">Indice da linha</param>
    Public Sub Item(Index As Integer)
        ' An index at or past the end makes RowCount - 1 MoveNext calls, which moves the
        ' cursor to the last row. For example, with RowCount 3 and Index 5 it makes two
        ' calls.
        If Index >= RowCount Then
            Rewind()
            For i As Integer = 0 To RowCount - 2
                MoveNext()
            Next
        Else
            ' A zero or negative index rewinds to the first row and makes no MoveNext calls.
            If Index <= 0 Then
                Rewind()
            Else
                ' Rewinds, then makes Index calls to MoveNext, so the row reached is zero-based.
                ' For example, Index 2 makes two calls and ends on the third row.
                Rewind()
                For i As Integer = 0 To Index - 1
                    MoveNext()
                Next
            End If
        End If
    End Sub

#End Region

#Region "Joins methods"

    ''' <summary>
    ''' Métodos Joins.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The proxy is created once and registered with Query at that point, so Query and
            ' later callers hold the same JoinsProxy.
            If _joins Is nothing
                _joins = new JoinsProxy()
                Query.SetJoins(_joins)
            End If

            return _joins
        End Get
    End Property

#End Region

#Region "Métodos para validação de dados"

    ''' <summary>
    '''Função privada para validação dos dados
    '''</summary>
    Private Sub ValidaDados(objContasReceberHistInfo As ContasReceberHistInfo)
        Try
            ' Only the required-field check runs; Throw with no argument rethrows its exception
            ' unchanged, keeping the original stack trace.
            ValidaDadosNotNull(objContasReceberHistInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    '''Função privada para validação dos dados para DELETE
    '''</summary>
    Private Sub ValidaDELETE(Empresa_prc As Int16, NumParcGer_Prc As Integer, NumParc_Prc As Integer, NumVend_prc As Integer, NumVhist_prc As Integer, Obra_Prc As String, Tipo_Prc As String)
    End Sub

    ''' <summary>
    '''Função privada para validação(CAMPOS NOT NULL) dos dados
    '''</summary>
    Private Sub ValidaDadosNotNull(objContasReceberHistInfo As ContasReceberHistInfo)
        ' Each missing field adds its name followed by a comma. For example, if Tipo_Prc and
        ' Obra_Prc are both Nothing, the message becomes "Tipo_Prc,Obra_Prc,".
        Dim msg_NotNull As String = ""
        Try

            ' Reference-typed fields count as missing only when they are Nothing; an empty string
            ' passes this check.
            If (objContasReceberHistInfo.Tipo_Prc Is nothing) Then
                msg_NotNull = msg_NotNull & "Tipo_Prc,"
            End If


            If (objContasReceberHistInfo.Obra_Prc Is nothing) Then
                msg_NotNull = msg_NotNull & "Obra_Prc,"
            End If


            ' Date fields count as missing when they compare equal to the "#12:00:00 AM#" text,
            ' not when they are Nothing.
            If (objContasReceberHistInfo.Data_Prc = "#12:00:00 AM#") Then
                msg_NotNull = msg_NotNull & "Data_Prc,"
            End If


            If (objContasReceberHistInfo.DataPror_Prc = "#12:00:00 AM#") Then
                msg_NotNull = msg_NotNull & "DataPror_Prc,"
            End If


            If (objContasReceberHistInfo.DtIdxParc_Prc = "#12:00:00 AM#") Then
                msg_NotNull = msg_NotNull & "DtIdxParc_Prc,"
            End If


            If (objContasReceberHistInfo.DtJurParc_Prc = "#12:00:00 AM#") Then
                msg_NotNull = msg_NotNull & "DtJurParc_Prc,"
            End If


            If (objContasReceberHistInfo.DtParc_Prc = "#12:00:00 AM#") Then
                msg_NotNull = msg_NotNull & "DtParc_Prc,"
            End If


            ' The Cap fields checked from here on count as missing only when they are Nothing.
            If (objContasReceberHistInfo.CapCorrecaoAtr_Prc Is nothing) Then
                msg_NotNull = msg_NotNull & "CapCorrecaoAtr_Prc,"
            End If


            If (objContasReceberHistInfo.CapJuros_Prc Is nothing) Then
                msg_NotNull = msg_NotNull & "CapJuros_Prc,"
            End If


            If (objContasReceberHistInfo.CapCorrecao_Prc Is nothing) Then
                msg_NotNull = msg_NotNull & "CapCorrecao_Prc,"
            End If


            If (objContasReceberHistInfo.CapMulta_Prc Is nothing) Then
                msg_NotNull = msg_NotNull & "CapMulta_Prc,"
            End If


            If (objContasReceberHistInfo.CapJurosAtr_Prc Is nothing) Then
                msg_NotNull = msg_NotNull & "CapJurosAtr_Prc,"
            End If


            If (objContasReceberHistInfo.CapAcrescimo_Prc Is nothing) Then
                msg_NotNull = msg_NotNull & "CapAcrescimo_Prc,"
            End If


            If (objContasReceberHistInfo.CapDesconto_Prc Is nothing) Then
                msg_NotNull = msg_NotNull & "CapDesconto_Prc,"
            End If


            If (objContasReceberHistInfo.CapDescontoAntec_Prc Is nothing) Then
                msg_NotNull = msg_NotNull & "CapDescontoAntec_Prc,"
            End If


            If (objContasReceberHistInfo.CapDescontoCusta_prc Is nothing) Then
                msg_NotNull = msg_NotNull & "CapDescontoCusta_prc,"
            End If


            If (objContasReceberHistInfo.DataCad_Prc = "#12:00:00 AM#") Then
                msg_NotNull = msg_NotNull & "DataCad_Prc,"
            End If


            If (objContasReceberHistInfo.CapRepasse_Prc Is nothing) Then
                msg_NotNull = msg_NotNull & "CapRepasse_Prc,"
            End If


            ' Every check runs before this point, so one exception lists all the missing fields
            ' and none are reported one at a time.
            If (msg_NotNull <> "") Then
                Throw new ExceptionValoresInvalidos("", msg_NotNull)
            End If
        Catch ex As Exception
            ' Rethrows unchanged, so ExceptionValoresInvalidos reaches the caller as it was
            ' thrown.
            Throw
        End Try
    End Sub


#End Region

End Class
