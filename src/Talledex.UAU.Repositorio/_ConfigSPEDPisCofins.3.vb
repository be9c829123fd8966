' Maps a configuration table keyed by the integer Num_cspc onto an ADO recordset-backed entity,
' and keeps the loaded rows in step with writes. Command builders append named parameters from the
' nested Parameters class and derive SQL text from them, so the set and order of parameters decide
' what each command sends. Every write path first runs ValidaDados on a ConfigSPEDPisCofinsInfo;
' AddNew copies the info into a loaded row, while Insert and Alter pass it to the base class.
' GetInfoData copies the current row back out, and nullable columns go through IsColumnNull and
' SetColumnNull both ways so a null stays null.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Runtime.InteropServices
Partial Public MustInherit Class _ConfigSPEDPisCofins

    Inherits SqlClientEntity

#Region " Generated - Protected Methods "

    ''' <summary>
    ''' Builds the update command in a fixed order: CreateParameters fills the collection first, and
    ''' only then is GetSQLUpdate given cmd.Parameters. On a freshly created CommandClass, calling
    ''' GetSQLUpdate earlier would hand it an empty collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Builds a delete that carries only the key parameter. The key is appended before
    ''' CriaDeclaracaoParametros runs, because that call produces the command text's parameter
    ''' declaration from cmd.Parameters. The DELETE statement is then concatenated with &amp;=, so
    ''' the declaration always precedes it.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim sqlWhere As New Text.StringBuilder

        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Num_cspc is the only column GetPrimaryKeyFields lists, and it is the only parameter this
        ' command carries.
        cmd.Parameters.Append(Parameters.Num_cspc)

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' QuerySource is wrapped in square brackets as the table name. The key condition text
        ' comes from GetWherePrimaryKey and is not assembled here.
        cmd.CommandText &= "DELETE FROM [" & QuerySource & "] WHERE " _
                            & GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' Appends one parameter per column, key first, in the same order AddNew and GetInfoData copy
    ''' fields. A new column needs a line here and a matching property in Parameters; otherwise it
    ''' is absent from cmd.Parameters when GetSQLUpdate builds the update text.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.Num_cspc)
        cmd.Parameters.Append(Parameters.Descricao_cspc)
        cmd.Parameters.Append(Parameters.EmpresaEscr_cspc)
        cmd.Parameters.Append(Parameters.Tributacao_cspc)
        cmd.Parameters.Append(Parameters.Escrituracao_cspc)
        cmd.Parameters.Append(Parameters.BuscarReceita_cspc)
        cmd.Parameters.Append(Parameters.AtividadePreponderante_cspc)
        cmd.Parameters.Append(Parameters.IncidenciaTributaria_cspc)
        cmd.Parameters.Append(Parameters.IndicadorSituacao_cspc)
        cmd.Parameters.Append(Parameters.ApropriacaoCreditos_cspc)
        cmd.Parameters.Append(Parameters.NaturezaJuridica_cspc)
        cmd.Parameters.Append(Parameters.TipoContribuicao_cspc)
        cmd.Parameters.Append(Parameters.PossuiParceiro_cspc)
        cmd.Parameters.Append(Parameters.ParticipaReceita_cspc)
        cmd.Parameters.Append(Parameters.ParticipaDespesa_cspc)
        cmd.Parameters.Append(Parameters.PorcParceria_cspc)
        cmd.Parameters.Append(Parameters.GerarReceitaFutura_cspc)
        cmd.Parameters.Append(Parameters.ApuracaoReceitaBruta_cspc)
        cmd.Parameters.Append(Parameters.CodigoReceita_cspc)
        cmd.Parameters.Append(Parameters.AtivoInat_cspc)
        cmd.Parameters.Append(Parameters.DataCad_cspc)
        cmd.Parameters.Append(Parameters.UsrCad_cspc)
        cmd.Parameters.Append(Parameters.Anexos_cspc)
        cmd.Parameters.Append(Parameters.PeriodoApuracao_cspc)
        cmd.Parameters.Append(Parameters.PercentualCisao_cspc)
        cmd.Parameters.Append(Parameters.DataSituacaoEspecial_cspc)
        cmd.Parameters.Append(Parameters.EstimativaLucroRealAnual_cspc)
        cmd.Parameters.Append(Parameters.PorcAliqIRPJ_cspc)
        cmd.Parameters.Append(Parameters.PorcAliqCSLL_cspc)
        cmd.Parameters.Append(Parameters.ValLimiteAdicIRPJ_cspc)
        cmd.Parameters.Append(Parameters.PorcAliqAdicIRPJ_cspc)
        cmd.Parameters.Append(Parameters.CodigoCmf_cspc)
        cmd.Parameters.Append(Parameters.Padrao_cspc)
        cmd.Parameters.Append(Parameters.CapIRRFRetido_cspc)
        cmd.Parameters.Append(Parameters.CapIRPJTotal_cspc)
        cmd.Parameters.Append(Parameters.CapIRPJCredito_cspc)
        cmd.Parameters.Append(Parameters.CapCSLLRetida_cspc)
        cmd.Parameters.Append(Parameters.CapCSLLTotal_cspc)
        cmd.Parameters.Append(Parameters.CapCSLLCredito_cspc)
    End Sub

    ''' <summary>
    ''' The key is the single column Num_cspc. The infos that AddNew and Delete pass to
    ''' FindByPrimaryKey always have this field set.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Return New String() {"Num_cspc"}

    End Function

    ''' <summary>
    ''' Implements Index
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' Asking for an index at or past the end rewinds and then steps RowCount - 1 times. With 5
        ' rows and an Index of 7, that is 4 MoveNext calls, which leaves the cursor on the last
        ' row.
        If Index >= RowCount Then Rewind() : For i As Integer = 0 To RowCount - 2 Step 1 : MoveNext() : Next : Exit Sub

        ' An Index of zero or below just rewinds, so both -3 and 0 land on the first row.
        If Index <= 0 Then Rewind() : Exit Sub

        ' Otherwise the cursor steps Index times from the first row, so positions are zero-based.
        ' With 5 rows, an Index of 3 makes three MoveNext calls and ends on the fourth row.
        Rewind() : For i As Integer = 0 To Index - 1 Step 1 : MoveNext() : Next

    End Sub

    ''' <summary>
    ''' Creates the JoinsProxy on the first read and registers it with Query.SetJoins only then.
    ''' Later reads return that same instance, so every caller works with the object Query received.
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


#End Region

#Region " Validações "

    ''' <summary>
    ''' This is the single validation entry used by AddNew, Insert and Alter, and it runs only the
    ''' not-null checks. The bare Throw rethrows the original exception with its stack trace intact.
    ''' </summary>
    Private Sub ValidaDados(ByVal objConfigSPEDPisCofinsInfo As ConfigSPEDPisCofinsInfo)
        Try
            ValidaDadosNotNull(objConfigSPEDPisCofinsInfo)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub


    Private Sub ValidaDELETE(ByVal Num_cspc As Integer)

    End Sub

    ''' <summary>
    ''' Collects every missing required value before failing, so one exception names all of them.
    ''' For example, with Descricao_cspc and UsrCad_cspc both Nothing, the list becomes
    ''' "Descricao_cspc,UsrCad_cspc," (trailing comma included). It is passed as the second argument
    ''' of ExceptionValoresInvalidos.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objConfigSPEDPisCofinsInfo As ConfigSPEDPisCofinsInfo)
        Dim strColunasNulas As String = ""
        Try

            If objConfigSPEDPisCofinsInfo.Descricao_cspc Is Nothing Then strColunasNulas &= "Descricao_cspc,"

            If objConfigSPEDPisCofinsInfo.NaturezaJuridica_cspc Is Nothing Then strColunasNulas &= "NaturezaJuridica_cspc,"

            If objConfigSPEDPisCofinsInfo.DataCad_cspc = "#12:00:00 AM#" Then strColunasNulas &= "DataCad_cspc,"

            If objConfigSPEDPisCofinsInfo.UsrCad_cspc Is Nothing Then strColunasNulas &= "UsrCad_cspc,"

            ' An empty list means no check added a name, and the method returns without throwing.
            If strColunasNulas <> "" Then Throw New ExceptionValoresInvalidos("", strColunasNulas)
        Catch ex As System.Exception
            Throw
        End Try

    End Sub

#End Region

#Region " Add "

    ''' <summary>
    ''' Upserts into the loaded recordset after validation. If a loaded row has the same key, that
    ''' row is reused. The parameterless AddNew is called only when no row matches or no rows are
    ''' loaded.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objConfigSPEDPisCofinsInfo As ConfigSPEDPisCofinsInfo)
        Try
            ValidaDados(objConfigSPEDPisCofinsInfo)

            If RowCount <> 0 Then
                FindByPrimaryKey(objConfigSPEDPisCofinsInfo)

                ' EOF after the lookup is taken as no match, and a new row is appended. Otherwise
                ' the cursor stays where the lookup left it, and the assignments below overwrite
                ' that existing row in place.
                If DefaultView.EOF Then AddNew()
            Else
                ' With no rows loaded the lookup is skipped, because there is nothing to search.
                AddNew()
            End If
            ' Columns without a null check are assigned directly from the info. These include the
            ' required Descricao_cspc, NaturezaJuridica_cspc, DataCad_cspc and UsrCad_cspc.
            Num_cspc = objConfigSPEDPisCofinsInfo.Num_cspc
            Descricao_cspc = objConfigSPEDPisCofinsInfo.Descricao_cspc
            EmpresaEscr_cspc = objConfigSPEDPisCofinsInfo.EmpresaEscr_cspc
            Tributacao_cspc = objConfigSPEDPisCofinsInfo.Tributacao_cspc
            ' For nullable columns the info's null flag is checked first. A null in the info
            ' becomes a null in the row through SetColumnNull, instead of the info property being
            ' read and written. The same pattern repeats for every nullable column below.
            If objConfigSPEDPisCofinsInfo.IsColumnNull(objConfigSPEDPisCofinsInfo.ColumnNames.Escrituracao_cspc) Then
                SetColumnNull(objConfigSPEDPisCofinsInfo.ColumnNames.Escrituracao_cspc)
            Else
                Escrituracao_cspc = objConfigSPEDPisCofinsInfo.Escrituracao_cspc
            End If
            BuscarReceita_cspc = objConfigSPEDPisCofinsInfo.BuscarReceita_cspc
            AtividadePreponderante_cspc = objConfigSPEDPisCofinsInfo.AtividadePreponderante_cspc
            IncidenciaTributaria_cspc = objConfigSPEDPisCofinsInfo.IncidenciaTributaria_cspc
            If objConfigSPEDPisCofinsInfo.IsColumnNull(objConfigSPEDPisCofinsInfo.ColumnNames.IndicadorSituacao_cspc) Then
                SetColumnNull(objConfigSPEDPisCofinsInfo.ColumnNames.IndicadorSituacao_cspc)
            Else
                IndicadorSituacao_cspc = objConfigSPEDPisCofinsInfo.IndicadorSituacao_cspc
            End If
            ApropriacaoCreditos_cspc = objConfigSPEDPisCofinsInfo.ApropriacaoCreditos_cspc
            NaturezaJuridica_cspc = objConfigSPEDPisCofinsInfo.NaturezaJuridica_cspc
            If objConfigSPEDPisCofinsInfo.IsColumnNull(objConfigSPEDPisCofinsInfo.ColumnNames.TipoContribuicao_cspc) Then
                SetColumnNull(objConfigSPEDPisCofinsInfo.ColumnNames.TipoContribuicao_cspc)
            Else
                TipoContribuicao_cspc = objConfigSPEDPisCofinsInfo.TipoContribuicao_cspc
            End If
            PossuiParceiro_cspc = objConfigSPEDPisCofinsInfo.PossuiParceiro_cspc
            ParticipaReceita_cspc = objConfigSPEDPisCofinsInfo.ParticipaReceita_cspc
            ParticipaDespesa_cspc = objConfigSPEDPisCofinsInfo.ParticipaDespesa_cspc
            PorcParceria_cspc = objConfigSPEDPisCofinsInfo.PorcParceria_cspc
            GerarReceitaFutura_cspc = objConfigSPEDPisCofinsInfo.GerarReceitaFutura_cspc
            If objConfigSPEDPisCofinsInfo.IsColumnNull(objConfigSPEDPisCofinsInfo.ColumnNames.ApuracaoReceitaBruta_cspc) Then
                SetColumnNull(objConfigSPEDPisCofinsInfo.ColumnNames.ApuracaoReceitaBruta_cspc)
            Else
                ApuracaoReceitaBruta_cspc = objConfigSPEDPisCofinsInfo.ApuracaoReceitaBruta_cspc
            End If
            If objConfigSPEDPisCofinsInfo.IsColumnNull(objConfigSPEDPisCofinsInfo.ColumnNames.CodigoReceita_cspc) Then
                SetColumnNull(objConfigSPEDPisCofinsInfo.ColumnNames.CodigoReceita_cspc)
            Else
                CodigoReceita_cspc = objConfigSPEDPisCofinsInfo.CodigoReceita_cspc
            End If
            AtivoInat_cspc = objConfigSPEDPisCofinsInfo.AtivoInat_cspc
            DataCad_cspc = objConfigSPEDPisCofinsInfo.DataCad_cspc
            UsrCad_cspc = objConfigSPEDPisCofinsInfo.UsrCad_cspc
            If objConfigSPEDPisCofinsInfo.IsColumnNull(objConfigSPEDPisCofinsInfo.ColumnNames.Anexos_cspc) Then
                SetColumnNull(objConfigSPEDPisCofinsInfo.ColumnNames.Anexos_cspc)
            Else
                Anexos_cspc = objConfigSPEDPisCofinsInfo.Anexos_cspc
            End If
            If objConfigSPEDPisCofinsInfo.IsColumnNull(objConfigSPEDPisCofinsInfo.ColumnNames.PeriodoApuracao_cspc) Then
                SetColumnNull(objConfigSPEDPisCofinsInfo.ColumnNames.PeriodoApuracao_cspc)
            Else
                PeriodoApuracao_cspc = objConfigSPEDPisCofinsInfo.PeriodoApuracao_cspc
            End If
            If objConfigSPEDPisCofinsInfo.IsColumnNull(objConfigSPEDPisCofinsInfo.ColumnNames.PercentualCisao_cspc) Then
                SetColumnNull(objConfigSPEDPisCofinsInfo.ColumnNames.PercentualCisao_cspc)
            Else
                PercentualCisao_cspc = objConfigSPEDPisCofinsInfo.PercentualCisao_cspc
            End If
            If objConfigSPEDPisCofinsInfo.IsColumnNull(objConfigSPEDPisCofinsInfo.ColumnNames.DataSituacaoEspecial_cspc) Then
                SetColumnNull(objConfigSPEDPisCofinsInfo.ColumnNames.DataSituacaoEspecial_cspc)
            Else
                DataSituacaoEspecial_cspc = objConfigSPEDPisCofinsInfo.DataSituacaoEspecial_cspc
            End If
            If objConfigSPEDPisCofinsInfo.IsColumnNull(objConfigSPEDPisCofinsInfo.ColumnNames.EstimativaLucroRealAnual_cspc) Then
                SetColumnNull(objConfigSPEDPisCofinsInfo.ColumnNames.EstimativaLucroRealAnual_cspc)
            Else
                EstimativaLucroRealAnual_cspc = objConfigSPEDPisCofinsInfo.EstimativaLucroRealAnual_cspc
            End If
            PorcAliqIRPJ_cspc = objConfigSPEDPisCofinsInfo.PorcAliqIRPJ_cspc
            PorcAliqCSLL_cspc = objConfigSPEDPisCofinsInfo.PorcAliqCSLL_cspc
            ValLimiteAdicIRPJ_cspc = objConfigSPEDPisCofinsInfo.ValLimiteAdicIRPJ_cspc
            PorcAliqAdicIRPJ_cspc = objConfigSPEDPisCofinsInfo.PorcAliqAdicIRPJ_cspc
            If objConfigSPEDPisCofinsInfo.IsColumnNull(objConfigSPEDPisCofinsInfo.ColumnNames.CodigoCmf_cspc) Then
                SetColumnNull(objConfigSPEDPisCofinsInfo.ColumnNames.CodigoCmf_cspc)
            Else
                CodigoCmf_cspc = objConfigSPEDPisCofinsInfo.CodigoCmf_cspc
            End If
            Padrao_cspc = objConfigSPEDPisCofinsInfo.Padrao_cspc
            If objConfigSPEDPisCofinsInfo.IsColumnNull(objConfigSPEDPisCofinsInfo.ColumnNames.CapIRRFRetido_cspc) Then
                SetColumnNull(objConfigSPEDPisCofinsInfo.ColumnNames.CapIRRFRetido_cspc)
            Else
                CapIRRFRetido_cspc = objConfigSPEDPisCofinsInfo.CapIRRFRetido_cspc
            End If
            If objConfigSPEDPisCofinsInfo.IsColumnNull(objConfigSPEDPisCofinsInfo.ColumnNames.CapIRPJTotal_cspc) Then
                SetColumnNull(objConfigSPEDPisCofinsInfo.ColumnNames.CapIRPJTotal_cspc)
            Else
                CapIRPJTotal_cspc = objConfigSPEDPisCofinsInfo.CapIRPJTotal_cspc
            End If
            If objConfigSPEDPisCofinsInfo.IsColumnNull(objConfigSPEDPisCofinsInfo.ColumnNames.CapIRPJCredito_cspc) Then
                SetColumnNull(objConfigSPEDPisCofinsInfo.ColumnNames.CapIRPJCredito_cspc)
            Else
                CapIRPJCredito_cspc = objConfigSPEDPisCofinsInfo.CapIRPJCredito_cspc
            End If
            If objConfigSPEDPisCofinsInfo.IsColumnNull(objConfigSPEDPisCofinsInfo.ColumnNames.CapCSLLRetida_cspc) Then
                SetColumnNull(objConfigSPEDPisCofinsInfo.ColumnNames.CapCSLLRetida_cspc)
            Else
                CapCSLLRetida_cspc = objConfigSPEDPisCofinsInfo.CapCSLLRetida_cspc
            End If
            If objConfigSPEDPisCofinsInfo.IsColumnNull(objConfigSPEDPisCofinsInfo.ColumnNames.CapCSLLTotal_cspc) Then
                SetColumnNull(objConfigSPEDPisCofinsInfo.ColumnNames.CapCSLLTotal_cspc)
            Else
                CapCSLLTotal_cspc = objConfigSPEDPisCofinsInfo.CapCSLLTotal_cspc
            End If
            If objConfigSPEDPisCofinsInfo.IsColumnNull(objConfigSPEDPisCofinsInfo.ColumnNames.CapCSLLCredito_cspc) Then
                SetColumnNull(objConfigSPEDPisCofinsInfo.ColumnNames.CapCSLLCredito_cspc)
            Else
                CapCSLLCredito_cspc = objConfigSPEDPisCofinsInfo.CapCSLLCredito_cspc
            End If
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

#End Region

#Region " Insert "

    ''' <summary>
    ''' Validation runs before MyBase.Insert, so an info failing the not-null checks throws before
    ''' the base insert is reached. The Catch only rethrows.
    ''' </summary>
    Public Sub Insert(ByVal objConfigSPEDPisCofinsInfo As ConfigSPEDPisCofinsInfo)
        Try
            ValidaDados(objConfigSPEDPisCofinsInfo)
            MyBase.Insert(objConfigSPEDPisCofinsInfo)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

#End Region

#Region " Alter "

    ''' <summary>
    ''' Uses the same validation gate as Insert, placed before MyBase.Alter, so a failing info
    ''' throws before the base alter runs.
    ''' </summary>
    Public Sub Alter(ByVal objConfigSPEDPisCofinsInfo As ConfigSPEDPisCofinsInfo)
        Try
            ValidaDados(objConfigSPEDPisCofinsInfo)
            MyBase.Alter(objConfigSPEDPisCofinsInfo)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

#End Region

#Region " Delete "


    ''' <summary>
    ''' Convenience overload that wraps the key in an otherwise default ConfigSPEDPisCofinsInfo and
    ''' delegates. Both overloads therefore share one path, and ValidaDELETE is called once here and
    ''' again in the delegate.
    ''' </summary>
    Public Sub Delete(ByVal Num_cspc As Integer)
        Try
            ValidaDELETE(Num_cspc)
            Dim objConfigSPEDPisCofinsInfo As New ConfigSPEDPisCofinsInfo()

            objConfigSPEDPisCofinsInfo.Num_cspc = Num_cspc
            Delete(objConfigSPEDPisCofinsInfo)
        Catch ex As System.Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Deletes through MyBase.Delete, then mirrors the removal in the loaded recordset. This keeps
    ''' the in-memory rows from still showing the deleted key.
    ''' </summary>
    Public Sub Delete(ByVal objConfigSPEDPisCofinsInfo As ConfigSPEDPisCofinsInfo)

        Dim objConfigSPEDPisCofins As New ConfigSPEDPisCofins()

        Try
            ValidaDELETE(objConfigSPEDPisCofinsInfo.Num_cspc)
            MyBase.Delete(objConfigSPEDPisCofinsInfo)
            ' With no loaded rows there is nothing to mirror, and the position and filter are left
            ' as they were.
            If RowCount <> 0 Then
                ' The caller's position and filter are saved before FindByPrimaryKey moves the
                ' cursor. They are restored afterwards whether or not the key was found among the
                ' loaded rows.
                ArmazenarPosicaoEFiltro()
                ' The lookup uses a fresh info carrying only the key, so no other field of the
                ' caller's info takes part.
                Dim pkInfo As New ConfigSPEDPisCofinsInfo
                pkInfo.Num_cspc = objConfigSPEDPisCofinsInfo.Num_cspc
                FindByPrimaryKey(pkInfo)

                If Not DefaultView.EOF Then
                    ' Removes only the current row, then accepts the change for that row alone,
                    ' leaving other pending changes in the recordset as they were.
                    DefaultView.Delete(AffectEnum.adAffectCurrent)
                    AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                RestaurarPosicaoFiltro()
            End If
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Snapshots the current row into a new ConfigSPEDPisCofinsInfo, the reverse of the copy in
    ''' AddNew. Fields follow the same order as CreateParameters.
    ''' </summary>
    Public Function GetInfoData() As ConfigSPEDPisCofinsInfo

        Dim MyInfoData As New ConfigSPEDPisCofinsInfo()

        ' With no current row (BOF or EOF true) an info with default values is returned rather
        ' than throwing on field access.
        If DefaultView.EOF OrElse DefaultView.BOF Then Return MyInfoData
        MyInfoData.Num_cspc = Num_cspc
        MyInfoData.Descricao_cspc = Descricao_cspc
        MyInfoData.EmpresaEscr_cspc = EmpresaEscr_cspc
        MyInfoData.Tributacao_cspc = Tributacao_cspc
        ' Nullable columns are read only when they are not null. A null column therefore leaves
        ' the matching info property untouched, at whatever value a new ConfigSPEDPisCofinsInfo
        ' holds.
        If Not IsColumnNull("Escrituracao_cspc") Then
            MyInfoData.Escrituracao_cspc = Escrituracao_cspc
        End If
        MyInfoData.BuscarReceita_cspc = BuscarReceita_cspc
        MyInfoData.AtividadePreponderante_cspc = AtividadePreponderante_cspc
        MyInfoData.IncidenciaTributaria_cspc = IncidenciaTributaria_cspc
        If Not IsColumnNull("IndicadorSituacao_cspc") Then
            MyInfoData.IndicadorSituacao_cspc = IndicadorSituacao_cspc
        End If
        MyInfoData.ApropriacaoCreditos_cspc = ApropriacaoCreditos_cspc
        MyInfoData.NaturezaJuridica_cspc = NaturezaJuridica_cspc
        If Not IsColumnNull("TipoContribuicao_cspc") Then
            MyInfoData.TipoContribuicao_cspc = TipoContribuicao_cspc
        End If
        MyInfoData.PossuiParceiro_cspc = PossuiParceiro_cspc
        MyInfoData.ParticipaReceita_cspc = ParticipaReceita_cspc
        MyInfoData.ParticipaDespesa_cspc = ParticipaDespesa_cspc
        MyInfoData.PorcParceria_cspc = PorcParceria_cspc
        MyInfoData.GerarReceitaFutura_cspc = GerarReceitaFutura_cspc
        If Not IsColumnNull("ApuracaoReceitaBruta_cspc") Then
            MyInfoData.ApuracaoReceitaBruta_cspc = ApuracaoReceitaBruta_cspc
        End If
        If Not IsColumnNull("CodigoReceita_cspc") Then
            MyInfoData.CodigoReceita_cspc = CodigoReceita_cspc
        End If
        MyInfoData.AtivoInat_cspc = AtivoInat_cspc
        ' DataCad_cspc and UsrCad_cspc are copied without a null check. They are among the values
        ' ValidaDadosNotNull requires before any write.
        MyInfoData.DataCad_cspc = DataCad_cspc
        MyInfoData.UsrCad_cspc = UsrCad_cspc
        If Not IsColumnNull("Anexos_cspc") Then
            MyInfoData.Anexos_cspc = Anexos_cspc
        End If
        If Not IsColumnNull("PeriodoApuracao_cspc") Then
            MyInfoData.PeriodoApuracao_cspc = PeriodoApuracao_cspc
        End If
        If Not IsColumnNull("PercentualCisao_cspc") Then
            MyInfoData.PercentualCisao_cspc = PercentualCisao_cspc
        End If
        If Not IsColumnNull("DataSituacaoEspecial_cspc") Then
            MyInfoData.DataSituacaoEspecial_cspc = DataSituacaoEspecial_cspc
        End If
        If Not IsColumnNull("EstimativaLucroRealAnual_cspc") Then
            MyInfoData.EstimativaLucroRealAnual_cspc = EstimativaLucroRealAnual_cspc
        End If
        MyInfoData.PorcAliqIRPJ_cspc = PorcAliqIRPJ_cspc
        MyInfoData.PorcAliqCSLL_cspc = PorcAliqCSLL_cspc
        MyInfoData.ValLimiteAdicIRPJ_cspc = ValLimiteAdicIRPJ_cspc
        MyInfoData.PorcAliqAdicIRPJ_cspc = PorcAliqAdicIRPJ_cspc
        If Not IsColumnNull("CodigoCmf_cspc") Then
            MyInfoData.CodigoCmf_cspc = CodigoCmf_cspc
        End If
        MyInfoData.Padrao_cspc = Padrao_cspc
        If Not IsColumnNull("CapIRRFRetido_cspc") Then
            MyInfoData.CapIRRFRetido_cspc = CapIRRFRetido_cspc
        End If
        If Not IsColumnNull("CapIRPJTotal_cspc") Then
            MyInfoData.CapIRPJTotal_cspc = CapIRPJTotal_cspc
        End If
        If Not IsColumnNull("CapIRPJCredito_cspc") Then
            MyInfoData.CapIRPJCredito_cspc = CapIRPJCredito_cspc
        End If
        If Not IsColumnNull("CapCSLLRetida_cspc") Then
            MyInfoData.CapCSLLRetida_cspc = CapCSLLRetida_cspc
        End If
        If Not IsColumnNull("CapCSLLTotal_cspc") Then
            MyInfoData.CapCSLLTotal_cspc = CapCSLLTotal_cspc
        End If
        If Not IsColumnNull("CapCSLLCredito_cspc") Then
            MyInfoData.CapCSLLCredito_cspc = CapCSLLCredito_cspc
        End If
        Return MyInfoData

    End Function

#Region " Parameters "

    <ComVisible(False)> _
    Partial Public Class Parameters

        ''' <summary>
        ''' Each property calls CriaADODBAParameter on every read, passing the @-prefixed column
        ''' name, the SqlDbType and a size. CreateParameters and GetDeleteCommand read each property
        ''' once per command they build.
        ''' </summary>
        Public Shared ReadOnly Property Num_cspc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_cspc", Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Descricao_cspc() As Parameter
            Get
                ' VarChar parameters carry a length: 255 here and 2 for NaturezaJuridica_cspc. The
                ' fixed-width integer types pass 0.
                Return UAUADODBUtil.CriaADODBAParameter("@Descricao_cspc", Data.SqlDbType.VarChar, 255)
            End Get
        End Property
        Public Shared ReadOnly Property EmpresaEscr_cspc() As Parameter
            Get
                ' EmpresaEscr_cspc is declared as SmallInt, while the other small code columns in
                ' this class are TinyInt.
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaEscr_cspc", Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Tributacao_cspc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tributacao_cspc", Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Escrituracao_cspc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Escrituracao_cspc", Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property BuscarReceita_cspc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@BuscarReceita_cspc", Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property AtividadePreponderante_cspc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AtividadePreponderante_cspc", Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property IncidenciaTributaria_cspc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IncidenciaTributaria_cspc", Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property IndicadorSituacao_cspc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IndicadorSituacao_cspc", Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ApropriacaoCreditos_cspc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ApropriacaoCreditos_cspc", Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NaturezaJuridica_cspc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NaturezaJuridica_cspc", Data.SqlDbType.VarChar, 2)
            End Get
        End Property
        ''' <summary>
        ''' Parameter definitions carry no nullability. TipoContribuicao_cspc may be null in the
        ''' row, yet it is declared exactly like the TinyInt columns that are always assigned.
        ''' </summary>
        Public Shared ReadOnly Property TipoContribuicao_cspc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoContribuicao_cspc", Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
    End Class
#End Region

End Class
