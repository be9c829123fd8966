' Builds the ADO commands used to update and delete rows of the notas fiscais entity, checks its
' required fields, moves the cursor to a row by index and exposes a lazily created joins proxy.
' GetUpdateCommand fills the command's parameter collection through CreateParameters and then asks
' GetSQLUpdate for SQL built from that collection. GetDeleteCommand appends only the Empresa_nfe
' and Num_nfe parameters, and GetWherePrimaryKey supplies the WHERE clause. The key columns come
' from GetPrimaryKeyFields. ValidaDados hands its work to ValidaDadosNotNull.
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

Partial Public MustInherit Class _NotasFiscaisEnt
    Inherits SqlClientEntity

#Region " Constructors "


#End Region

#Region " Validate "


    ''' <summary>
    ''' Runs the not-null check and rethrows any exception unchanged, so the caller receives the
    ''' ExceptionValoresInvalidos from ValidaDadosNotNull as it was raised.
    ''' </summary>
    Private Sub ValidaDados(ByVal objNotasFiscaisEntInfo As NotasFiscaisEntInfo)
        Try
            ValidaDadosNotNull(objNotasFiscaisEntInfo)
        Catch
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(Empresa_nfe As Short, Num_nfe As Integer)

        Try

        Catch
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Gathers the name of each missing required field into one comma-separated list, so a single
    ''' exception reports every missing field at once. With Serie_nfe and Especie_nfe both Nothing,
    ''' msgErro becomes "Serie_nfe,Especie_nfe," with the trailing comma kept.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objNotasFiscaisEntInfo As NotasFiscaisEntInfo)
        Dim msgErro As String = ""

        Try
            If objNotasFiscaisEntInfo.Serie_nfe Is Nothing Then
                msgErro += "Serie_nfe,"
            End If
            If objNotasFiscaisEntInfo.Especie_nfe Is Nothing Then
                msgErro += "Especie_nfe,"
            End If

            If objNotasFiscaisEntInfo.DataCad_nfe = "#12:00:00 AM#" Then
                msgErro += "DataCad_nfe,"
            End If

            ' An empty msgErro means every check passed, and nothing is thrown.
            If msgErro <> "" Then
                Throw New ExceptionValoresInvalidos("", msgErro)
            End If
        Catch
            Throw
        End Try
    End Sub

#End Region

#Region " Methods "

    ''' <summary>
    ''' The parameters must be appended before GetSQLUpdate runs, because it builds the SQL text
    ''' from cmd.Parameters. Calling them in the other order would hand it an empty collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Only the two key parameters are appended, which matches the composite key returned by
    ''' GetPrimaryKeyFields. The WHERE clause from GetWherePrimaryKey refers to these parameters.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim strBuilder As New StringBuilder
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.Empresa_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.Num_nfe)
        ' CommandText is assigned here and then extended with &=, so the parameter declarations
        ' from CriaDeclaracaoParametros come before the DELETE statement. The table name from
        ' QuerySource is wrapped in square brackets.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' Appends one parameter for each column of the row, including both key columns, and the update
    ''' SQL is built from this set. A new column therefore needs its parameter appended here before
    ''' GetUpdateCommand can write it.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.Empresa_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.Serie_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.CodPes_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.Especie_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.NumNfAux_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.Usuario_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.Tipo_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.IESubst_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.DataEmis_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.DataSaiEnt_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.PracaPgto_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.UfPgto_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.ValorTotNota_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.UFNf_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.Obs_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.Status_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.CodServAux_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.DataCad_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.UsrCadStatus_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.DataCadStatus_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.EmpresaEscr_nfe)
        ' The key column Num_nfe is appended here in the middle of the list, not next to
        ' Empresa_nfe. Both key values therefore travel with the update parameters.
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.Num_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.EspecieAux_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.SerieAux_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.NumMnf_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.NfEletronica_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.NaturezaOperacaoAux_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.OptanteSimplesNacional_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.SPEDPisCofins_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.ObraRelAdm_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.NumRelAdm_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.ChaveNFe_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.NumCid_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.ClasseConsumo_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.TipoLigacao_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.GrupoTensao_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.TipoAssinante_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.Anexos_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.NFePropria_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.NumNfle_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.CodFisc_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.NumCsf_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.NumApd_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.EnviarSPEDReinf_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.CodigoTtsr_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.Obra_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.TipoContribuinteICMS_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.CodTributacaoMunicipio_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.CEIObra_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.Origem_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.RatearImpostosRetidos_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.CodigoTnrr_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.PgtoPremiacaoREINF_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.DataSorteioREINF_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.ValorPremioREINF_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.CodigoNbs_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.FinalidadeNFe_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.TipoDebito_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.TipoCredito_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.STCBS_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.NumSTCBS_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.ClassTribCBS_nfe)
        cmd.Parameters.Append(_NotasFiscaisEnt.Parameters.NumCTCBS_nfe)

    End Sub

    ''' <summary>
    ''' The primary key is the pair Empresa_nfe and Num_nfe, the same pair that ValidaDELETE takes
    ''' and that GetDeleteCommand binds.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() { _
            "Empresa_nfe", _
            "Num_nfe"}
    End Function

    ''' <summary>
    ''' Positions the cursor on a zero-based row by rewinding and then calling MoveNext once for
    ''' each step. For example, Index 2 with RowCount 5 runs MoveNext twice and lands on the third
    ''' row. With RowCount 0 and Index 0, the first branch is taken, and it only rewinds because the
    ''' loop runs from 0 to -2.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer

        ' An index at or past RowCount takes RowCount - 1 steps, to the last row index.
        ' With RowCount 3 and Index 5, MoveNext runs twice.
        If Index >= RowCount Then
            Rewind()
            For i = 0 To RowCount - 2
                MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' A zero or negative Index leaves the cursor on the first row.
            Rewind()
        Else
            Rewind()
            For i = 0 To Index - 1
                MoveNext()
            Next
        End If
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' The proxy is created and registered with Query through SetJoins only on first access. Later
    ''' calls return the same instance, so joins added through it accumulate on the one proxy the
    ''' query already holds.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

#End Region

End Class
