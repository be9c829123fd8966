' Manages sale proposals and their installments by wrapping the repository entities PropostaVenda,
' PropostaParcela, PropostaParcelaRecebida, PropostaRecebePgto and PropostaItens. Each method
' creates its own entity instances, so calls share no state and can run in any order. Writes
' either go to the entity's Insert, Alter or Delete, or are built as SQL text and run through
' ExecuteSql on a fresh PropostaVenda. Reads set Where values, joins, result columns and ordering
' on an entity, call Query.Load, and return the loaded entity for the caller to read. One reader
' runs raw SQL and returns a Recordset instead.
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.WhereParameter
Imports Talledex.UAU.DAL.WhereParameter.Operand
Imports Talledex.UAU.Repositorio

Partial Public Class GerPropostaVenda

#Region "Declarações de Métodos Privados"

    ''' <summary>
    ''' Builds, but does not run, the text of one UPDATE for a single installment, identified by the
    ''' proposal, generated-installment and installment numbers. The date strings are parsed with
    ''' CDate under the current culture and formatted by FormatarDataBD. The keys are converted with
    ''' CInt. An empty or unparseable date, or a non-numeric key, therefore raises
    ''' InvalidCastException before any text is returned. The statement ends with a semicolon, so
    ''' several of them can be joined one after another into a single batch.
    ''' </summary>
    Private Function UpdatePropostaParcela(ByVal NumPropost As String, ByVal NumParcelaGer As String, ByVal NumParc As String, ByVal dataPrimeiraParcGrupo As String, ByVal dataVencimento As String _
                                         , ByVal dataIdxParc As String, ByVal dataJurosParc As String, ByVal dataSegundJuros As String, ByVal dataIniPeriodoAluguel As String) As String

        Try
            ' Placeholder order matters: dataPrimeiraParcGrupo fills DataParc_ppar and
            ' dataVencimento fills Data_ppar, so swapping those arguments silently swaps the two
            ' columns.
            Return String.Format("
                    UPDATE PropostaParcela
                    SET    DataParc_ppar                  = {0}
                         , Data_ppar                      = {1}
                         , DataIdxParc_ppar               = {2}
                         , DataJurParc_ppar               = {3}
                         , DataSegJuros_ppar              = {4}
                         , DataIniPeriodoAluguel_ppar     = {5}
                    WHERE  NumProp_ppar                   = {6}
                       AND NumParcGer_ppar                = {7}
                       AND NumParc_ppar                   = {8} ;",
                            FormatarDataBD(CDate(dataPrimeiraParcGrupo), False),
                            FormatarDataBD(CDate(dataVencimento), False),
                            FormatarDataBD(CDate(dataIdxParc), False),
                            FormatarDataBD(CDate(dataJurosParc), False),
                            FormatarDataBD(CDate(dataSegundJuros), False),
                            FormatarDataBD(CDate(dataIniPeriodoAluguel), False),
                            CInt(NumPropost),
                            CInt(NumParcelaGer),
                            CInt(NumParc))
        Catch ex As Exception
            ' Throw without an argument rethrows the same exception with its original stack trace
            ' intact.
            Throw
        End Try

    End Function

#End Region

#Region "Métodos Públicos"

    ''' <summary>
    ''' Insere uma proposta de Venda no banco de dados.
    ''' </summary>
    ''' <param name="Info">Informações da proposta a ser gravada.</param>

    Public Sub InserirPropostaVenda(ByVal Info As PropostaVendaInfo)
        Try
            ' A new entity is created for each call, and the entity's Insert writes the whole Info
            ' record.
            Dim rps As New PropostaVenda
            rps.Insert(Info)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Altera uma proposta no banco de dados.
    ''' </summary>
    ''' <param name="Info">Informações da proposta a ser gravada.</param>

    Public Sub AlterarPropostaVenda(ByVal Info As PropostaVendaInfo)
        Try
            ' Alter on a fresh entity writes Info; which row it targets is decided by the entity
            ' from the key fields in Info.
            Dim rps As New PropostaVenda
            rps.Alter(Info)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Altera o status de uma proposta .
    ''' </summary>
    ''' <param name="EnumStatus">Status da Proposta</param>
    ''' <param name="NumProp_pven">Codigo da Proposta de Venda.</param>

    Public Sub AlterarStatusPropostaVenda(ByVal EnumStatus As GerPropostaVenda.EnumStatusProposta, ByVal NumProp_pven As Integer)
        Try
            ' QuerySource supplies the table source, so the statement follows the entity's mapping
            ' instead of a hard-coded table name.
            Dim sqlCommand As New StringBuilder
            Dim info As New PropostaVenda

            sqlCommand.Append("UPDATE " & info.QuerySource)
            ' Concatenating an enum with a string writes its underlying number, so an option whose
            ' value is 2 on proposal 15 produces SET Status_pven = 2 WHERE NumProp_pven = 15.
            sqlCommand.Append(" SET Status_pven = " & EnumStatus)
            sqlCommand.Append(" WHERE NumProp_pven = " & NumProp_pven)

            info.ExecuteSql(sqlCommand.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Altera o termo de Reserva da proposta
    ''' </summary>

    Public Sub AlterarTermoReservaPropostaVenda(ByVal TermoReserva As Byte, ByVal NumProp_pven As Integer)
        Try
            Dim sqlCommand As New StringBuilder
            Dim info As New PropostaVenda

            sqlCommand.Append("UPDATE " & info.QuerySource)
            ' A Byte is written as a plain numeric literal from 0 to 255, with no quotes.
            sqlCommand.Append(" SET TermoReserva_pven = " & TermoReserva)
            sqlCommand.Append(" WHERE NumProp_pven = " & NumProp_pven)

            info.ExecuteSql(sqlCommand.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Altera valores de curto e longo prazo da tabela PropostaVenda
    ''' </summary>

    Public Sub AtualizaCurtoLongoPrazo(ByVal NumProp_pven As Integer, ByVal valorCP As Double, ByVal valorLP As Double)
        Try
            Dim sqlCommand As New StringBuilder
            Dim info As New PropostaVenda

            'Importante realizar essa conversão na chamada do UPDATE.

            sqlCommand.Append("UPDATE " & info.QuerySource)
            ' The Double is turned into text under the current culture first. Under a culture with
            ' a comma decimal separator, 1234.56 becomes "1234,56", and the Replace turns it back
            ' into 1234.56 so the SQL reads it as one number. Under a period-separator culture the
            ' Replace changes nothing.
            sqlCommand.Append(" SET ValProvisaoCurto_pven = " & Replace(valorCP, ",", "."))
            sqlCommand.Append(" , ValProvisaoLongo_pven = " & Replace(valorLP, ",", "."))
            sqlCommand.Append(" WHERE NumProp_pven = " & NumProp_pven)

            info.ExecuteSql(sqlCommand.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Consulta uma Proposta de Venda com base em sua chave primária.
    ''' </summary>
    ''' <param name="NumProp_pven">Código da Proposta de Venda</param>

    Public Function ConsultarPropostaVendaPorChave(ByVal NumProp_pven As Integer) As PropostaVenda
        Try
            Dim rps As New PropostaVenda
            ' MontaQueryConsultaProposta returns the query object that is filtered and loaded
            ' here; the PropostaVenda created above it plays no part in the result.
            Dim query As PropostaVenda = MontaQueryConsultaProposta()

            ' A single equality filter on the key, so the loaded entity holds at most one
            ' proposal.
            query.Where.NumProp_pven.Operator = Equal
            query.Where.NumProp_pven.Value = NumProp_pven
            query.Query.Load()
            Return query
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarPropostaPorChaveEmpresaObra(proposta As Int32, empresa As Int32, obra As String) As PropostaVenda
        Try
            Dim rps As New PropostaVenda()

            ' Proposal and company are always filtered. The company check means a proposal number
            ' under another company returns an empty entity.
            rps.Where.NumProp_pven.Operator = Equal
            rps.Where.NumProp_pven.Value = proposta

            rps.Where.Empresa_pven.Operator = Equal
            rps.Where.Empresa_pven.Value = empresa

            ' The obra filter is applied only when a value is given, so Nothing or an empty string
            ' matches the proposal in any obra.
            If Not String.IsNullOrEmpty(obra) Then
                rps.Where.Obra_pven.Operator = Equal
                rps.Where.Obra_pven.Value = obra
            End If

            rps.Query.Load()

            Return rps
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarParcelaPropostaRecebidaPorChave(proposta As Int32, numParc As Int32, numParcGer As Int32, tipoParc As String) As PropostaParcelaRecebida
        Dim ppr As New PropostaParcelaRecebida
        Try
            ' Here the key values are assigned without setting an Operator, unlike the methods
            ' above that set Equal explicitly.
            ppr.Where.NumProp_ppr.Value = proposta
            ppr.Where.NumParc_ppr.Value = numParc
            ppr.Where.NumParcGer_ppr.Value = numParcGer
            ' Tipo_ppr is added by column name as an AND-ed VarChar equality, so all four key
            ' parts must match.
            ppr.Query.AddWhereParemeter(Conj.And, "Tipo_ppr", SqlDbType.VarChar, Equal, tipoParc)
            ppr.Query.Load()

            Return ppr
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarPropostaRecebePgto(empresa As Int32, numReceb As Int32, numCont As Int32, tipoPag As String) As PropostaRecebePgto
        Dim prpg As New PropostaRecebePgto
        Try
            ' All four parts of the payment key are assigned, so the load targets one receipt
            ' payment of the given type.
            prpg.Where.Empresa_prpg.Value = empresa
            prpg.Where.NumReceb_prpg.Value = numReceb
            prpg.Where.NumCont_prpg.Value = numCont
            prpg.Where.Tipo_prpg.Value = tipoPag

            prpg.Query.Load()

            Return prpg
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarParcelaPropostaPorChave(proposta As Int32, empresa As Int32, obra As String, numParc As Int32, numParcGer As Int32, tipoParc As String) As PropostaParcela
        Try
            Dim pp = New PropostaParcela()
            Dim pv = New PropostaVenda()

            ' The inner join on NumProp_ppar = NumProp_pven lets the company and obra columns,
            ' which belong to the proposal and not to the installment, filter installments.
            pp.Joins.Add("PropostaVenda", Talledex.UAU.DAL.JoinParameter.enumJoinType.InnerJoin)
            pp.Joins("PropostaVenda").NumProp_ppar.JoinColumn = "NumProp_pven"

            pp.Where.NumProp_ppar.Value = proposta
            pp.Where.NumParc_ppar.Value = numParc
            pp.Where.NumParcGer_ppar.Value = numParcGer
            pp.Query.AddWhereParemeter(Conj.And, "Tipo_pPar", SqlDbType.VarChar, Equal, tipoParc)
            pp.Query.AddWhereParemeter(Conj.And, "Empresa_pven", SqlDbType.Int, Equal, empresa)
            ' Unlike ConsultarPropostaPorChaveEmpresaObra, obra is always added to the filter
            ' here, even when it is empty.
            pp.Query.AddWhereParemeter(Conj.And, "Obra_pven", SqlDbType.VarChar, Equal, obra)

            pp.Query.Load()

            Return pp

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns a Recordset with the installment of the proposal that has the highest
    ''' NumParcGer_ppar. It is empty when the proposal has no installments.
    ''' </summary>
    Public Function ConsultarUltimaParcelaGerada(proposta As Int32) As Recordset
        Try
            Dim obj As New PropostaParcela
            Dim rs As New Recordset()

            Dim sql = ""
            ' Only PropostaParcela columns are selected. The LEFT JOIN therefore adds no columns
            ' and does not drop installments that have no received record.
            sql = "SELECT TOP 1 PropostaParcela.* FROM PropostaParcela "
            sql &= "LEFT JOIN PropostaParcelaRecebida "
            sql &= "   ON PropostaParcelaRecebida.NumProp_ppr = PropostaParcela.NumProp_ppar "
            sql &= "   AND PropostaParcelaRecebida.NumParc_ppr = PropostaParcela.NumParc_ppar "
            sql &= "   AND PropostaParcelaRecebida.NumParcGer_ppr = PropostaParcela.NumParcGer_ppar "
            sql &= "   AND PropostaParcelaRecebida.Tipo_ppr = PropostaParcela.Tipo_ppar "
            sql &= String.Format("WHERE PropostaParcela.NumProp_ppar = {0} ", proposta)
            ' Descending order plus TOP 1 keeps the highest generated-installment number. When
            ' several rows share that number, the ORDER BY does not fix which one comes back.
            sql &= "ORDER BY PropostaParcela.NumParcGer_ppar DESC; "

            ' ExecuteSql on a throwaway PropostaParcela only supplies a connection for the raw
            ' text; the entity itself is never loaded.
            rs = obj.ExecuteSql(sql)

            Return rs

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta propostas de venda conforme a chave da unidade.
    ''' </summary>
    ''' <param name="Empresa_pit">Empresa da unidade.</param>
    ''' <param name="Prod_pit">Codigo da Unidade</param>
    ''' <param name="NumPer_pit">Indica se é parceiro ou do próprio profissional.</param>
    ''' <param name="strNumProp">Numero da Proposta.</param>
    ''' <param name="operNumProp">Operando usado na consulta.</param>
    ''' <param name="strStatus">Status da Proposta</param>
    ''' <param name="operStatus">Operando usado na consulta.</param>

    Public Function ConsultarPropostaVendaPorUnidade(ByVal Empresa_pit As Int16, ByVal Prod_pit As Integer, ByVal NumPer_pit As Integer, _
                                                     Optional ByVal strNumProp As String = "", Optional ByVal operNumProp As Talledex.UAU.DAL.WhereParameter.Operand = Nulo, _
                                                     Optional ByVal strStatus As String = "", Optional ByVal operStatus As Talledex.UAU.DAL.WhereParameter.Operand = Nulo) As PropostaVenda
        Try
            Dim pro As New PropostaVenda
            Dim pit As New PropostaItens

            ' The inner join on NumProp_pven = NumProp_pit means only proposals with at least one
            ' item can be returned.
            pro.Joins.Add("PropostaItens", Talledex.UAU.DAL.JoinParameter.enumJoinType.InnerJoin)
            pro.Joins("PropostaItens").NumProp_pven.JoinColumn = "NumProp_pit"

            ' The PropostaItens Where object is used only to build typed parameters, which are
            ' then attached to the proposal query. The items entity is never loaded itself.
            pit.Where.Empresa_pit.Value = Empresa_pit
            pro.Query.AddWhereParemeter(pit.Where.Empresa_pit)
            pit.Where.Prod_pit.Value = Prod_pit
            pro.Query.AddWhereParemeter(pit.Where.Prod_pit)
            pit.Where.NumPer_pit.Value = NumPer_pit
            pro.Query.AddWhereParemeter(pit.Where.NumPer_pit)

            ' Both optional filters apply only when the text is non-empty, and their values are
            ' trimmed. Equals is called on the argument, so callers must pass a string and not
            ' Nothing.
            If Not strNumProp.Equals("") Then
                ' The caller chooses the operator. If the default Nulo is kept while a value is
                ' supplied, the comparison used is whatever Nulo means to the DAL.
                pro.Where.NumProp_pven.Operator = operNumProp
                pro.Where.NumProp_pven.Value = strNumProp.Trim
            End If

            If Not strStatus.Equals("") Then
                pro.Where.Status_pven.Operator = operStatus
                pro.Where.Status_pven.Value = strStatus.Trim
            End If

            pro.Query.AddOrderBy("NumProp_pven", WhereParameter.Dir.ASC)
            pro.Query.Load()

            Return pro
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta propostas de venda conforme a chave da unidade.
    ''' </summary>
    ''' <param name="Prod_pit">Codigo da Unidade</param>

    Public Function ConsultarPropostaVendaPorProduto(ByVal Prod_pit As Integer) As PropostaVenda
        Try
            Dim pro As New PropostaVenda
            Dim pit As New PropostaItens

            'JOIN PropostaItens
            pro.Joins.Add("PropostaItens", Talledex.UAU.DAL.JoinParameter.enumJoinType.InnerJoin)
            pro.Joins("PropostaItens").NumProp_pven.JoinColumn = "NumProp_pit"
            'adiciona coluna resultante
            pro.Query.Joins("PropostaItens").AddResultColumnFromJoinedTable("Prod_pit")

            'JOIN Empresas
            pro.Joins.Add("Empresas", Talledex.UAU.DAL.JoinParameter.enumJoinType.LeftJoin)
            pro.Joins("Empresas").Empresa_pven.JoinColumn = "Codigo_emp"
            'adiciona coluna resultante
            pro.Query.Joins("Empresas").AddResultColumnFromJoinedTable("Desc_emp")

            ' Only the product code filters the rows. Proposals from every company that use this
            ' product code are returned, sorted by proposal number.
            pit.Where.Prod_pit.Value = Prod_pit
            pro.Query.AddWhereParemeter(pit.Where.Prod_pit)

            pro.Query.AddOrderBy("NumProp_pven", WhereParameter.Dir.ASC)
            pro.Query.Load()
            Return pro
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta o status de uma proposta .
    ''' </summary>
    ''' <param name="NumProp_pven">Código da Proposta de Venda</param>

    Public Function ConsultarStatusPropostaVenda(ByVal NumProp_pven As Integer) As PropostaVenda
        Try
            Dim rps As New PropostaVenda

            'Colunas de resultado
            rps.Query.AddResultColumn(PropostaVenda.ColumnNames.Status_pven)
            rps.Where.NumProp_pven.Operator = Equal
            rps.Where.NumProp_pven.Value = NumProp_pven
            rps.Query.Load()
            Return rps

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta alguns campos da proposta de venda.
    ''' </summary>
    ''' <param name="NumProp_pven">Código da Proposta de Venda</param>

    Public Function ConsultarDadosParcialPropostaVenda(ByVal NumProp_pven As Integer) As PropostaVenda
        Try
            Dim rps As New PropostaVenda

            'Colunas de resultado
            rps.Query.AddResultColumn(PropostaVenda.ColumnNames.Empresa_pven)
            rps.Query.AddResultColumn(PropostaVenda.ColumnNames.Obra_pven)
            rps.Query.AddResultColumn(PropostaVenda.ColumnNames.TipoVenda_pven)
            rps.Query.AddResultColumn(PropostaVenda.ColumnNames.Status_pven)
            rps.Query.AddResultColumn(PropostaVenda.ColumnNames.NumPcb_pven)

            rps.Where.NumProp_pven.Operator = Equal
            rps.Where.NumProp_pven.Value = NumProp_pven
            rps.Query.Load()
            Return rps

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Exclui uma Proposta de Venda a partir de sua chave primária.
    ''' </summary>
    ''' <param name="NumProp_pven">Código da Proposta de Venda</param>

    Public Sub ExcluirPropostaVenda(ByVal NumProp_pven As Integer)
        Try
            Dim rps As New PropostaVenda
            ' Deletion by primary key is delegated to the entity. Whether dependent installment
            ' rows must be removed first is left to the entity and the database.
            rps.Delete(NumProp_pven)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Altera o usuário e a data de um status da Proposta de Venda. 
    ''' </summary>
    ''' <param name="EnumOpcaoUsuario">Status da Proposta</param>
    ''' <param name="NumProp_pven">Código da Proposta de Venda</param>
    ''' <param name="strUsuario">Usuário</param>
    ''' <param name="dtmData">Data</param>

    Public Sub AlterarUsuarioStatusProposta(ByVal EnumOpcaoUsuario As GerPropostaVenda.EnumOpcaoUsuarioStatus, ByVal NumProp_pven As Integer, ByVal strUsuario As String, ByVal dtmData As Date)
        Try
            Dim sqlCommand As New StringBuilder
            Dim info As New PropostaVenda

            sqlCommand.Append("UPDATE " & info.QuerySource)
            ' Each option writes its own pair of user and date columns. Only these three options
            ' produce a SET clause, so the caller must pass one of them.
            Select Case EnumOpcaoUsuario
                Case EnumOpcaoUsuarioStatus.UsrAprovacao
                    ' Single quotes in the user name are doubled, so a name such as O'Neil stays
                    ' inside one SQL string literal.
                    sqlCommand.Append(" SET UsrAprov_pven = '" & strUsuario.ToString().Replace("'", "''") & "', ")
                    ' Approval and confirmation store only the date, while cancellation also
                    ' stores the time with HH:mm:ss. In these custom formats the "/" is replaced
                    ' by the current culture's date separator.
                    sqlCommand.Append("DataAprov_pven = '" & dtmData.ToString("MM/dd/yyyy") & "'")
                Case EnumOpcaoUsuarioStatus.UsrCancelamento
                    sqlCommand.Append(" SET UsrCancel_pven = '" & strUsuario.ToString().Replace("'", "''") & "', ")
                    sqlCommand.Append("DataCancel_pven = '" & dtmData.ToString("MM/dd/yyyy HH:mm:ss") & "'")
                Case EnumOpcaoUsuarioStatus.UsrConfirmacao
                    sqlCommand.Append(" SET UsrConf_pven = '" & strUsuario.ToString().Replace("'", "''") & "', ")
                    sqlCommand.Append("DataConf_pven = '" & dtmData.ToString("MM/dd/yyyy") & "'")
            End Select

            ' The WHERE clause is added after whichever SET branch ran, so it always comes after
            ' the assignments.
            sqlCommand.Append(" WHERE NumProp_pven = " & NumProp_pven)

            info.ExecuteSql(sqlCommand.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Insere uma parcela da proposta de Venda no banco de dados.
    ''' </summary>
    ''' <param name="Info">Informações da parcela a ser gravada.</param>

    Public Sub InserirPropostaParcela(ByVal Info As PropostaParcelaInfo)
        Try
            ' A fresh PropostaParcela inserts the installment described by Info.
            Dim rpp As New PropostaParcela
            rpp.Insert(Info)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Altera uma parcela da proposta no banco de dados.
    ''' </summary>
    ''' <param name="Info">Informações da parcela a ser gravada.</param>

    Public Sub AlterarPropostaParcela(ByVal Info As PropostaParcelaInfo)
        Try
            ' Alter on a fresh PropostaParcela writes Info; the target row comes from the key
            ' fields carried in Info.
            Dim rpp As New PropostaParcela
            rpp.Alter(Info)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

End Class
