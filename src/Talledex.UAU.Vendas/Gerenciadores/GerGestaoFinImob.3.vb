' Query methods that read real-estate financial management data for sales, works and companies:
' configurations available to copy, parcels created by a sale correction, e-mail report settings,
' the next due date, and configurations for processing. Most methods build SQL text in a
' StringBuilder and pass it to a repository object, which returns an ADODB Recordset or is loaded
' in place. Numeric arguments are formatted straight into the SQL, and string arguments have each
' single quote doubled first. Two methods expand a comma-separated list of company and work pairs
' with Fn_ListEmpObr. No state is shared between calls, since each method creates its own objects.
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Namespace Gerenciadores
    Partial Public Class GerGestaoFinImob
        
        ''' <summary>
        ''' <para>Carrega a lista de configurações disponives para serem usadas na importação de parametros padrões em uma nova configuração</para>
        ''' </summary>
        ''' <param name="login">Login atual</param>
        ''' <returns>Recordset de Obras e suas configurações</returns>
        Public Function ConsultarConfiguracoesDisponiveisParaCopia(ByVal login As String) As Recordset
            Dim rst As Recordset
            Dim objObras As New Obras
            Dim sbQuery As New StringBuilder
            Dim comp As New Comp.GerObras

            Try
                ' The Obras object built by GerObras from the login (with 0 as the second
                ' argument) replaces the one created above, so the joins below are added to that
                ' object.
                objObras = comp.MontarObjetoObrasEmpresasPorUsuarioEmpresa(login, 0)

                'Inclui Join para trazer todas as obras que possuem configuração já feita.
                objObras.Joins.Add("ConfigGestaoFinImob")
                ' Both keys are mapped, so a configuration row is matched on work code and company
                ' together.
                objObras.Joins.Item("ConfigGestaoFinImob").Cod_obr.JoinColumn = "Obra_cgfi"
                objObras.Joins.Item("ConfigGestaoFinImob").Empresa_obr.JoinColumn = "Empresa_cgfi"

                ' Executa a consulta.
                objObras.Query.Load("AND")
                rst = objObras.DefaultView

            Catch ex As Exception
                ' A bare Throw rethrows the exception with its original stack trace.
                Throw
            End Try

            Return rst

        End Function

        ''' <summary>
        ''' Consulta uma venda que foi corrigida e traz as parcelas da venda que foram criadas na tabela de controle de GestaoFinImobParcelaCriada
        ''' </summary>
        ''' <param name="empresa">Empresa da venda</param>
        ''' <param name="obra">Obra da venda</param>
        ''' <param name="venda">Número da venda</param>
        ''' <returns>Recordset das vendas</returns>
        Public Function ConsultarParcelasCorrecaoVenda(empresa As Short, obra As String, venda As Integer) As Recordset
            Dim rst As Recordset
            Dim gestaoFinImobParcelaCriada As New GestaoFinImobParcelaCriada
            Dim sqlQuery As New StringBuilder

            Try
                sqlQuery.AppendLine("SELECT GestaoFinImobParcelaCriada.*, Parcelas.Descricao_par ")
                sqlQuery.AppendLine(" FROM   GestaoFinImobParcelaCriada ")
                ' The derived table merges ContasReceber and Recebidas, so a created parcel is
                ' found in either table; UNION also drops rows that are identical in both.
                sqlQuery.AppendLine("INNER JOIN ( ")
                sqlQuery.AppendLine("    SELECT ContasReceber.Empresa_prc,  ContasReceber.Obra_Prc, ContasReceber.NumVend_prc,  ContasReceber.NumParc_Prc, ContasReceber.Tipo_Prc, ContasReceber.NumParcGer_Prc ")
                sqlQuery.AppendLine("    FROM   ContasReceber ")
                sqlQuery.AppendLine("    UNION ")
                sqlQuery.AppendLine("    SELECT Empresa_rec, Obra_Rec,  NumVend_Rec, NumParc_Rec, Tipo_Rec, NumParcGer_Rec ")
                sqlQuery.AppendLine("    FROM   Recebidas ")
                sqlQuery.AppendLine(") AS ParcVenda ")
                ' All six keys must match, so each control row joins to one specific parcel of the
                ' sale rather than to every parcel of the same type.
                sqlQuery.AppendLine("    ON  GestaoFinImobParcelaCriada.Empresa_gfpc = ParcVenda.Empresa_prc")
                sqlQuery.AppendLine("    AND GestaoFinImobParcelaCriada.Obra_gfpc = ParcVenda.Obra_Prc")
                sqlQuery.AppendLine("    AND GestaoFinImobParcelaCriada.NumVen_gfpc = ParcVenda.NumVend_prc ")
                sqlQuery.AppendLine("    AND GestaoFinImobParcelaCriada.TipoPar_gfpc = ParcVenda.Tipo_Prc")
                sqlQuery.AppendLine("    AND GestaoFinImobParcelaCriada.NumParc_gfpc = ParcVenda.NumParc_Prc ")
                sqlQuery.AppendLine("    AND GestaoFinImobParcelaCriada.NumParcGer_gfpc = ParcVenda.NumParcGer_Prc")
                ' Parcelas is joined on type only, to supply Descricao_par for each row.
                sqlQuery.AppendLine("INNER JOIN Parcelas")
                sqlQuery.AppendLine("    ON  GestaoFinImobParcelaCriada.TipoPar_gfpc = Parcelas.Tipo_par")
                sqlQuery.AppendLine(String.Format("WHERE GestaoFinImobParcelaCriada.Empresa_gfpc = {0}", empresa))
                ' Quotes in the work code are doubled, so the code A'1 becomes 'A''1' in the SQL
                ' text.
                sqlQuery.AppendLine(String.Format("AND GestaoFinImobParcelaCriada.Obra_gfpc = '{0}'", Replace(obra, "'", "''")))
                sqlQuery.AppendLine(String.Format("AND GestaoFinImobParcelaCriada.NumVen_gfpc = {0}", venda))
                ' Only control rows with Status_gfpc equal to 0 are returned.
                sqlQuery.AppendLine("AND GestaoFinImobParcelaCriada.Status_gfpc = 0")

                ' The SQL text is passed with no parameter collection and adCmdStoredProc as the
                ' command type.
                rst = gestaoFinImobParcelaCriada.LoadSqlRecordset(sqlQuery.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

            Catch ex As Exception
                Throw
            End Try

            Return rst
        End Function

        Public Function ConsultarConfigGestaoFinImobEmail(ByVal empresasObras As String) As Recordset
            Dim rst As Recordset
            Dim sbQuery As New System.Text.StringBuilder
            Dim objConfigGestaoFin As New ConfigGestaoFinImobEmail
            Try
                sbQuery.AppendLine(" SELECT ConfigGestaoFinImobEmail.Num_cgfie, ConfigGestaoFinImobEmail.Empresa_cgfie, ")
                sbQuery.AppendLine("    ConfigGestaoFinImobEmail.Obra_cgfie, ConfigGestaoFinImobEmail.TipoRelatorio_cgfie, Obras.descr_obr, ")
                ' ObraSelecionada joins company and work with a pipe, so company 1 and work OB01
                ' give 1|OB01.
                sbQuery.AppendLine("    CAST(Empresa_cgfie AS VARCHAR) + '|' + Obra_cgfie AS ObraSelecionada, Empresas.Desc_emp ")
                sbQuery.AppendLine(" FROM   ConfigGestaoFinImobEmail ")
                sbQuery.AppendLine(" INNER JOIN Obras ")
                sbQuery.AppendLine("    ON  Obras.Empresa_obr = ConfigGestaoFinImobEmail.Empresa_cgfie ")
                sbQuery.AppendLine("     AND Obras.cod_obr = ConfigGestaoFinImobEmail.Obra_cgfie ")
                sbQuery.AppendLine(" INNER JOIN Empresas ")
                sbQuery.AppendLine("    ON  Empresas.Codigo_emp = Obras.Empresa_obr ")
                ' The inner join against the rows returned by Fn_ListEmpObr limits the settings to
                ' the listed company and work pairs, with ',' as the separator.
                sbQuery.AppendLine(String.Format(" INNER JOIN Fn_ListEmpObr('{0}', ',') AS EmpObr", Replace(empresasObras, "'", "''")))
                sbQuery.AppendLine("    ON  ConfigGestaoFinImobEmail.Empresa_cgfie = EmpObr.Empresa ")
                sbQuery.AppendLine("    AND ConfigGestaoFinImobEmail.Obra_cgfie = EmpObr.obra ")

                rst = objConfigGestaoFin.LoadSqlRecordset(sbQuery.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

            Catch ex As Exception
                Throw
            End Try

            Return rst
        End Function

        ''' <summary>
        ''' The call is delegated to GerVenda without a Try block, so any exception reaches the
        ''' caller unchanged.
        ''' </summary>
        Public Function RetornaProximaDataDeVencimento(ByVal empresa As Integer, ByVal obra As String) As Date
            Dim gerVenda As New Comp.GerVenda

            Return gerVenda.RetornaProximaDataDeVencimento(empresa, obra)
        End Function

        ''' <summary>
        ''' The matching configuration rows are loaded into the ConfigGestaoFinImob object itself,
        ''' and that object is returned instead of a Recordset.
        ''' </summary>
        Private Function ConsultarConfiguracoesParaProcessamento(empresasObras As String) As ConfigGestaoFinImob
            Dim sqlQuery As New StringBuilder
            Dim objConfig As New ConfigGestaoFinImob

            Try
                sqlQuery.AppendLine("SELECT ConfigGestaoFinImob.* FROM ConfigGestaoFinImob")
                ' The list is filtered in the same way as in ConsultarConfigGestaoFinImobEmail,
                ' with quotes doubled before the list goes into the function call.
                sqlQuery.AppendLine(String.Format(" INNER JOIN Fn_ListEmpObr('{0}', ',') AS EmpObr", Replace(empresasObras, "'", "''")))
                sqlQuery.AppendLine("    ON  ConfigGestaoFinImob.Empresa_cgfi = EmpObr.Empresa ")
                sqlQuery.AppendLine("    AND ConfigGestaoFinImob.Obra_cgfi = EmpObr.obra ")

                objConfig.LoadFromSqlRepository(sqlQuery.ToString, Nothing)

                Return objConfig

            Catch ex As Exception
                Throw
            End Try
        End Function

    End Class
End Namespace
