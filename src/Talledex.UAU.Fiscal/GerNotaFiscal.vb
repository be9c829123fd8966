Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Fiscal.NFe
Imports Talledex.UAU.Fiscal.NFSe
Imports Talledex.UAU.Fiscal.Utilitarios
Imports Talledex.UAU.Repositorio
Imports UAUADODB


<ComClass()>
Partial Public Class GerNotaFiscal
    Implements IDisposable

    ''' <summary>
    ''' These map a status to its description and back. They stay Nothing until
    ''' MontaDescricaoSituacaoNFe runs.
    ''' </summary>
    Private DicSituacaoNFeDesc As Dictionary(Of SituacaoNFe, String)
    Private DicSituacaoNFeCod As Dictionary(Of String, SituacaoNFe)

    ''' <summary>
    ''' Derived table joined as PesTel in the invoice queries: one phone row per person, so the
    ''' join does not repeat the invoice rows for each phone. Which phone is taken is not fixed.
    ''' </summary>
    Private Const SQL_PESTEL_UM_TELEFONE_POR_PESSOA As String = "SELECT ddd_tel, fone_tel, pes_tel FROM (SELECT ddd_tel, fone_tel, pes_tel, ROW_NUMBER() OVER (PARTITION BY pes_tel ORDER BY pes_tel) AS Ordem_tel FROM PesTel) AS Tel WHERE Ordem_tel = 1"
#Region "Propriedades"
#End Region
#Region "Métodos"
    Private disposedValue As Boolean = False        ' To detect redundant calls

#End Region

#Region "Métodos"
    ''' <summary>
    ''' Trata a descrição da situação do Lote
    ''' </summary>
    ''' <param name="SituacaoLote_nflr">Código da situação do lote</param>
    ''' <returns>Descrição no formato, ex: 1 - Não Recebido</returns>
    Public Function RetornaDescricaoSituacaoLote(SituacaoLote_nflr As Int32) As String

        Dim SituacaoLoteDescricao As String

        ' Codes 1 to 4 and 90 and 91 are the only ones described. Any other value gives an empty
        ' string.
        Select Case SituacaoLote_nflr
            Case 1
                SituacaoLoteDescricao = "1 - Não Recebido"
            Case 2
                SituacaoLoteDescricao = "2 - Não Processado"
            Case 3
                SituacaoLoteDescricao = "3 - Processado com Erro"
            Case 4
                SituacaoLoteDescricao = "4 - Processado com Sucesso"
            Case 90
                SituacaoLoteDescricao = "90 - Não enviado"
            Case 91
                SituacaoLoteDescricao = "91 - Enviado em arquivo"
            Case Else
                SituacaoLoteDescricao = ""
        End Select

        Return SituacaoLoteDescricao
    End Function

    ''' <summary>
    ''' Each status is registered in both directions: description by enum value, and enum value by
    ''' description.
    ''' </summary>
    Private Sub MontaDescricaoSituacaoNFe()
        Try
            DicSituacaoNFeDesc = New Dictionary(Of SituacaoNFe, String)
            DicSituacaoNFeCod = New Dictionary(Of String, SituacaoNFe)
            Dim utilitarios As New NFUtilitarios
            utilitarios.MontaDicionario(SituacaoNFe.NaoEnviado, "0 - Não enviada", DicSituacaoNFeDesc, DicSituacaoNFeCod)
            utilitarios.MontaDicionario(SituacaoNFe.Enviado, "1 - Enviada", DicSituacaoNFeDesc, DicSituacaoNFeCod)
            utilitarios.MontaDicionario(SituacaoNFe.Pendente, "2 - Pendente", DicSituacaoNFeDesc, DicSituacaoNFeCod)
            utilitarios.MontaDicionario(SituacaoNFe.Aprovado, "3 - Aprovada", DicSituacaoNFeDesc, DicSituacaoNFeCod)
            utilitarios.MontaDicionario(SituacaoNFe.Externo, "4 - Externa", DicSituacaoNFeDesc, DicSituacaoNFeCod)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function RetornaQuantidadeDescricaoSituacaoNFe() As Integer
        ' This counts the members of the SituacaoNFe enum, not the entries added in
        ' MontaDescricaoSituacaoNFe.
        Return System.Enum.GetValues(GetType(SituacaoNFe)).Length
    End Function

    Public Function RetornaDescricaoSituacaoNFe(ByVal Situacao_nfe As Int32) As String

        ' Both dictionaries are rebuilt on every call.
        MontaDescricaoSituacaoNFe()

        ' Values with no entry in the map fall through to the empty string below.
        If IsNumeric(Situacao_nfe) AndAlso DicSituacaoNFeDesc.ContainsKey(CType(Situacao_nfe, SituacaoNFe)) Then
            Return DicSituacaoNFeDesc.Item(CType(Situacao_nfe, SituacaoNFe))
        End If

        Return ""

    End Function
    ''' <summary>
    ''' Exclui a lista de NF(e/ou Nfse) associadas ao lote 
    ''' </summary>
    Public Sub ExcluirNotaFiscalEnvio(NumrControlLote As Int32)

        Dim ds As New NotaFiscalEnvio
        Dim _itrc As TransactionMgr = Nothing

        Try
            _itrc = TransactionMgr.ThreadTransactionMgr
            _itrc.BeginTransaction()

            ds.Query.AddResultColumn(_NotaFiscalEnvio.ColumnNames.Empresa_nfev)
            ds.Query.AddResultColumn(_NotaFiscalEnvio.ColumnNames.NumNf_nfev)
            ds.Where.NumNflt_nfev.Value = NumrControlLote
            ds.Query.Load()

            ' Each note goes through the three-argument overload, so RPS numbering is restored
            ' note by note. All of it happens inside this one transaction.
            While Not ds.DefaultView.EOF
                ' Excluir
                ExcluirNotaFiscalEnvio(ds.DefaultView.Fields.Item(_NotaFiscalEnvio.ColumnNames.Empresa_nfev).Value,
                                       ds.DefaultView.Fields.Item(_NotaFiscalEnvio.ColumnNames.NumNf_nfev).Value,
                                       NumrControlLote)
                ds.DefaultView.MoveNext()
            End While

            _itrc.CommitTransaction()

        Catch ex As Exception
            _itrc.RollbackTransaction()
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Exclui os itens do lote e Notas Fiscais associadas, da tabela de Envio/Nota fiscal
    ''' NotaFiscalEnvio/NotasFiscais
    ''' </summary>
    ''' <param name="CodEmpresa">empresa da nota</param>
    ''' <param name="NumControlNF">numero controle da nota</param>
    ''' <param name="NumrControlLote">numero controle do lote</param>
    Public Sub ExcluirNotaFiscalEnvio(CodEmpresa As Int32, NumControlNF As Int32, NumrControlLote As Int32)

        Dim exc As New NotaFiscalEnvio

        Try
            ' RPS numbering is only touched when the batch query returns a row and the provider's
            ' municipality uses RPS numbering. Otherwise the note is simply deleted.
            Dim rst As Recordset = ConsultarLoteNFSeParaExclusao(NumrControlLote)
            If Not rst.EOF Then
                'Verifica se Nota Fiscal foi enviado de forma online (Talledex) ou arquivo (Nacional)
                'Se foi entao retorna ao valor original o campo NumRpsPrestadora_nflr
                Dim stgl As Boolean = (rst.Fields.Item("AmbienteEmissaoNFSe").Value = AmbienteEmissaoNFSe.Nacional)
                Dim _nfse As New NFSeTalledex(rst.Fields.Item("Prestador_CodIBGE_NfEnd").Value, stgl)
                If _nfse.Municipio IsNot Nothing AndAlso _nfse.Municipio.MunicipioPossuiNumeracaoRps Then
                    'Uma vez que a nota foi excluida do lote e no lote era a nota cuja numeração de rps estava ja utilizada, 
                    'devemos recolocar numero RPS original na nota, caso contrario ao re-utilizar a nota no futuro da erro no 
                    'servico da prefeitura dizendo que numeração ja foi utilizada
                    AlterarNotasFiscais(CodEmpresa, NumControlNF, "", -1, "", "")

                    'Depois de ter atualizar o numero RPS da nota, verificamos se nao existem notas 
                    'com numeros maiores de RPS ja associadas ao lote anterior ao nosso processo de exclusao,
                    'caso exista alguma nota maior, atualizaremos o campo NumRPS_nf acrescido de 1, evitando erro de numeração
                    AtualizaNumRpsNotasMaiores(CodEmpresa, CType(rst.Fields.Item("Serie_nf").Value, String), 1, CType(rst.Fields.Item("NumRPSPrefeitura_nf").Value, String))
                End If
            End If

            'Excluir nota
            exc.Delete(CodEmpresa, NumrControlLote, NumControlNF)
        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Exclui um RPS Ret associado a nota
    ''' </summary>
    Public Sub ExcluirNotaFiscalLoteRPSRet(NumrControl As Int32)
        Dim excLote As New NotaFiscalLoteRPSRet
        Try
            excLote.Delete(NumrControl)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Exclui um RPSNfse associado a nota e o lote
    ''' </summary>
    Public Sub ExcluirNotaFiscalLoteRPSNfse(NumrControl As Int32)
        Dim excLote As New NotaFiscalLoteRPSNfse

        Try
            excLote.Delete(NumrControl)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Remove uma nota fiscal do lote de RPS
    ''' </summary>
    Public Function RemoverNotafiscalLoteRps(Empresa_nf As Int32, Num_nf As Int32, Num_nflt As Int32) As Boolean
        Dim excLoteEnvio As New NotaFiscalEnvio
        Dim _itrc As TransactionMgr = Nothing

        Try
            ' Vendo se o lote deve ser excluido(se sobrou apenas uma nota associada a ele)
            excLoteEnvio.Query.AddResultColumn(_NotaFiscalEnvio.ColumnNames.NumNflt_nfev)
            excLoteEnvio.Where.NumNflt_nfev.Value = Num_nflt
            excLoteEnvio.Query.Load()

            ' When the batch has no notes, the method returns False without opening a transaction.
            If excLoteEnvio.DefaultView.EOF Then
                'Se não encontrou envio retornamos False 
                Return False
            End If

            _itrc = TransactionMgr.ThreadTransactionMgr
            _itrc.BeginTransaction()

            'Excluimos loteEnvio
            If excLoteEnvio.DefaultView.RecordCount = 1 Then
                ' This overload opens its own transaction on the same thread manager. Here it runs
                ' inside the transaction begun above.
                ExcluirNotaFiscalEnvio(Num_nflt)
                ' The batch's note rows are removed first, then its return records, then the RPS
                ' batch record itself.
                ExcluirNotaFiscalLoteRPSRet(Num_nflt)
                ExcluirNotaFiscalLoteRPSNfse(Num_nflt)
                _itrc.CommitTransaction()
                Return True
            End If

            ExcluirNotaFiscalEnvio(Empresa_nf, Num_nf, Num_nflt)

            'Cometemos a transacao
            _itrc.CommitTransaction()

        Catch ex As Exception
            If _itrc IsNot Nothing Then _itrc.RollbackTransaction()
            Throw
        End Try

        Return True
    End Function
    ''' <summary>
    ''' Exclui os itens do lote e Notas Fiscais associadas, da tabela de Envio/Nota fiscal
    ''' NotaFiscalEnvio/NotasFiscais
    ''' </summary>
    Public Function ExcluirLoteRPS(Num_nflt As Int32) As String

        Dim msg As String = ""
        Dim _itrc As TransactionMgr = Nothing

        Try
            Dim rst As Recordset = ConsultarLoteNFSeParaExclusao(Num_nflt)
            ' An empty result means there is no batch left to remove, so the method returns before
            ' opening a transaction.
            If rst.EOF Then
                'nao existe mais lote associado ao LotRecibo dentro da NotaFiscalLoteNFe, retiraremos a nota 
                'da listagem de lote
                Return ""
            End If

            _itrc = TransactionMgr.ThreadTransactionMgr
            _itrc.BeginTransaction()

            ExcluirNotaFiscalEnvio(Num_nflt)
            ExcluirNotaFiscalLoteRPSRet(Num_nflt)
            ExcluirNotaFiscalLoteRPSNfse(Num_nflt)

            'Cometemos a transacao
            _itrc.CommitTransaction()
        Catch ex As Exception
            If _itrc IsNot Nothing Then _itrc.RollbackTransaction()
            Throw
        End Try

        Return msg
    End Function

    ''' <summary>
    ''' Exclui os itens do lote e Notas Fiscais associadas, da tabela de Envio/Nota fiscal
    '''NotaFiscalEnvio/NotasFiscais
    ''' </summary>
    Public Sub ExcluirLoteNFe(NumNfle As Int32)

        Dim excLote As New Repositorio.NotaFiscalLoteNFe

        Dim c As New Repositorio.NotasFiscais
        Dim d As New Repositorio.NotasFiscaisEnt

        Dim rst As Recordset
        Dim _itrc As TransactionMgr = Nothing

        Try
            _itrc = TransactionMgr.ThreadTransactionMgr
            'Montando Select Pai
            c.Query.AddResultColumn(_NotasFiscais.ColumnNames.Empresa_nf)
            c.Query.AddResultColumn(_NotasFiscais.ColumnNames.Num_nf)
            ' The constant 1 marks output notes and 0 marks input notes, so each row says which
            ' table it came from. The loop casts this value to TipoNotaFiscais.
            c.Query.AddResultExpression("1", "EntradaSaida")
            ' The value is written into the SQL text because the generated statements run through
            ' ExecuteSql as a plain string, with no parameter binding.
            c.Where.NumNfle_nf.UseParameter = False
            c.Where.NumNfle_nf.Value = NumNfle

            'Montando Select Filho
            d.Query.AddResultColumn(_NotasFiscaisEnt.ColumnNames.Empresa_nfe)
            d.Query.AddResultColumn(_NotasFiscaisEnt.ColumnNames.Num_nfe)
            d.Query.AddResultExpression("0", "EntradaSaida")
            d.Where.NumNfle_nfe.UseParameter = False
            d.Where.NumNfle_nfe.Value = NumNfle

            Dim _str As New StringBuilder
            _str.Append(c.Query.GenerateSQL("AND"))
            ' UNION ALL needs both selects to have the same column count and order. The result
            ' takes its column names from the first select, which is why the loop below reads
            ' Empresa_nf and Num_nf for input notes too.
            _str.Append(" UNION ALL ")
            _str.Append(d.Query.GenerateSQL("AND"))
            rst = c.ExecuteSql(_str.ToString)

            ' The select runs before the transaction begins. Only the updates and the delete are
            ' inside it.
            _itrc.BeginTransaction()

            ' Every note in the batch is processed before the batch row is deleted. A failure on
            ' any note rolls back the whole removal.
            While Not rst.EOF
                Dim tipo As TipoNotaFiscais = rst.Fields.Item("EntradaSaida").Value
                AdicionarExcluirNotaFicalNoLoteDeNFe(rst.Fields.Item(_NotasFiscais.ColumnNames.Empresa_nf).Value, rst.Fields.Item(_NotasFiscais.ColumnNames.Num_nf).Value, -1, tipo, False)
                rst.MoveNext()
            End While

            excLote.Delete(NumNfle)
            _itrc.CommitTransaction()

        Catch ex As Exception
            _itrc.RollbackTransaction()
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Insere um item no resumo de envio de notas fiscais.
    ''' </summary>
    Public Sub InserirNotaFiscalEnvio(Empresa_nfev As Int32, NumNf_nfev As Int32, NumNflt_nfev As Int32)

        ' This adds one link between a note and a batch. It opens no transaction of its own.
        Dim ins As New NotaFiscalEnvio
        Dim rst As New NotaFiscalEnvioInfo

        Try
            rst.Empresa_nfev = Empresa_nfev
            rst.NumNf_nfev = NumNf_nfev
            rst.NumNflt_nfev = NumNflt_nfev

            ins.Insert(rst)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Inclui um registro na tabela de Lote de RPS NFSe
    ''' </summary>
    ''' <returns>Número de controle do registro</returns>
    ''' <remarks>
    ''' OBSERVAÇÃO:  Muito importante passar nota fiscal de entrada e saída para 
    ''' as respectivas funcções:  InserirNotaFiscalEnvioEntrada e InserirNotaFiscalEnvioSaida
    ''' </remarks>
    Public Function InserirNotaFiscalLoteRPSNfse(ByVal DataCad_nflt As Date, ByVal TipoEnvio_nflt As Int32,
                                                 ByVal UsrCad_nflt As String, ByVal ObsRetorno_nflt As String) As Int32
        Dim ins As New NotaFiscalLoteRPSNfse
        Dim _itrc As TransactionMgr = Nothing
        Dim rst As New NotaFiscalLoteRPSNfseInfo

        Dim _gnc As New Comp.GerNumControl
        Dim numControle As Int32 = 0

        Try

            _itrc = TransactionMgr.ThreadTransactionMgr
            _itrc.BeginTransaction()
            ' The control number is drawn inside the transaction, so the number and the inserted
            ' row commit or roll back together.
            numControle = _gnc.GeraNumControl("NumRPSNFSeSaida", 0)

            rst.Num_nflt = numControle
            rst.DataCad_nflt = DataCad_nflt
            rst.TipoEnvio_nflt = TipoEnvio_nflt
            rst.UsrCad_nflt = UsrCad_nflt
            rst.ObsRetorno_nflt = ObsRetorno_nflt
            ins.Insert(rst)

            _itrc.CommitTransaction()

        Catch ex As Exception
            _itrc.RollbackTransaction()
            Throw
        End Try

        Return numControle

    End Function

    ''' <summary>
    ''' Inclui um registro na tabela de Lote do Retorno de RPS
    ''' </summary>
    ''' <returns>Número de controle do registro</returns>
    ''' <remarks>
    ''' OBSERVAÇÃO:  Muito importante passar nota fiscal de entrada e saída para 
    ''' as respectivas funcções:  InserirNotaFiscalEnvioEntrada e InserirNotaFiscalEnvioSaida
    ''' </remarks>
    Public Function InserirNotaFiscalLoteRPSRet(NumNflt_nflr As Int32, SituacaoLote_nflr As Int32, Optional NumProtocoloRec_nflr As String = "") As Int32

        Dim ins As New NotaFiscalLoteRPSRet
        Dim _itrc As TransactionMgr = Nothing
        Dim rst As New NotaFiscalLoteRPSRetInfo

        Dim _gnc As New Comp.GerNumControl
        Dim numControle As Int32 = 0

        Try
            _itrc = TransactionMgr.ThreadTransactionMgr
            _itrc.BeginTransaction()
            ' This uses a separate counter from the RPS batch. NumNflt_nflr links the return
            ' record to that batch, while NumLote_nflr takes the new number.
            numControle = _gnc.GeraNumControl("NumRPSNFSeSaidaLote", 0)

            rst.NumNflt_nflr = NumNflt_nflr
            rst.NumLote_nflr = numControle
            ' An empty protocol leaves the field unset on the record.
            If NumProtocoloRec_nflr <> "" Then
                rst.NumProtocoloRec_nflr = NumProtocoloRec_nflr
            End If
            rst.SituacaoLote_nflr = SituacaoLote_nflr
            ins.Insert(rst)
            _itrc.CommitTransaction()
        Catch ex As Exception
            _itrc.RollbackTransaction()
            Throw
        End Try

        Return numControle

    End Function

    ''' <summary>
    ''' Inclui um registro na tabela de Serviço Eletronico
    ''' </summary>
    Public Sub InserirNotaFiscalServElet(Empresa_nfse As Int32, NumNf_nfse As Int32, CodTributacaoMunicipio_nfse As String,
                                         CodVerificacao_nfse As String, IncetivadorCultural_nfse As Byte,
                                          NaturezaOperacao_nfse As String, OptanteSimplesNacional_nfse As Byte,
                                         RegimeEspecialTributacao_nfse As String)

        ' This writes one service note tax record. It opens no transaction of its own.
        Dim ins As New NotaFiscalServElet
        Dim rst As New NotaFiscalServEletInfo

        Try

            rst.Empresa_nfse = Empresa_nfse
            rst.NumNf_nfse = NumNf_nfse
            rst.CodTributacaoMunicipio_nfse = CodTributacaoMunicipio_nfse
            rst.CodVerificacao_nfse = CodVerificacao_nfse
            rst.IncetivadorCultural_nfse = IncetivadorCultural_nfse
            rst.NaturezaOperacao_nfse = NaturezaOperacao_nfse
            rst.OptanteSimplesNacional_nfse = OptanteSimplesNacional_nfse
            rst.RegimeEspecialTributacao_nfse = RegimeEspecialTributacao_nfse
            ins.Insert(rst)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Inclui um registro de NotaFiscalLoteNFe
    ''' </summary>
    ''' <returns>Número de controle do registro</returns>
    ''' <remarks>
    ''' OBSERVAÇÃO:  Muito importante passar nota fiscal de entrada e saída para
    ''' as respectivas funcções:  InserirNotaFiscalEnvioEntrada e InserirNotaFiscalEnvioSaida
    ''' </remarks>
    Public Function InserirNotaFiscalLoteNFe(EmpresaEscr As Int32, DataEnvio_nfle As Date, Optional UsrCad_nfle As String = "",
                                             Optional NumRecibo_nfle As String = "", Optional ObsRetorno_nfle As String = "") As Int32

        Dim loteNfe As New NotaFiscalLoteNFe
        Dim _itrc As TransactionMgr = Nothing
        Dim rst As New NotaFiscalLoteNFeInfo

        Dim _gnc As New Comp.GerNumControl
        Dim numControle As Int32 = 0
        Dim NumLote_nfle As Int32 = 0

        Try
            '------------------------------------------------------------------------------------------------------
            ' Criando lote NFe, sempre envia um lote.
            '------------------------------------------------------------------------------------------------------
            loteNfe.Query.AddResultColumn("COALESCE(MAX(NumLote_nfle), 0) + 1", _NotaFiscalLoteNFe.ColumnNames.NumLote_nfle)

            loteNfe.Joins.Add("NotasFiscais", JoinParameter.enumJoinType.INNER)
            loteNfe.Joins("NotasFiscais").Num_nfle.JoinColumn = _NotasFiscais.ColumnNames.NumNfle_nf

            loteNfe.Query.AddWhereParemeter(WhereParameter.Conj.AND_, _NotasFiscais.ColumnNames.EmpresaEscr_nf,
                                            SqlDbType.Int, WhereParameter.Operand.Igual, EmpresaEscr)
            loteNfe.Query.Load()

            If loteNfe.DefaultView.EOF Then
                NumLote_nfle = 1
            Else
                NumLote_nfle = loteNfe.DefaultView.Fields.Item("NumLote_nfle").Value
            End If

            _itrc = TransactionMgr.ThreadTransactionMgr
            _itrc.BeginTransaction()
            ' The control number is drawn after the batch number has been read, and only the
            ' insert is covered by the transaction.
            numControle = _gnc.GeraNumControl("NumLoteNFeSaida", 0)

            rst.Num_nfle = numControle
            rst.NumLote_nfle = NumLote_nfle
            rst.DataEnvio_nfle = DataEnvio_nfle
            ' Optional values are only assigned when they are non-empty, so empty arguments leave
            ' those fields unset.
            If Not String.IsNullOrEmpty(NumRecibo_nfle) Then rst.NumRecibo_nfle = NumRecibo_nfle
            If Not String.IsNullOrEmpty(ObsRetorno_nfle) Then rst.ObsRetorno_nfle = ObsRetorno_nfle
            If Not String.IsNullOrEmpty(UsrCad_nfle) Then rst.Usrcad_nfle = UsrCad_nfle

            ' A new instance is used for the insert, so the result column, join and filter set up
            ' for the query above are left behind.
            loteNfe = New NotaFiscalLoteNFe()
            loteNfe.Insert(rst)
            _itrc.CommitTransaction()
        Catch ex As Exception
            If _itrc IsNot Nothing Then _itrc.RollbackTransaction()
            'Throw a exception the function that calls this method
            Throw
        End Try

        ' This returns the generated control number (Num_nfle), not the per-company sequential
        ' NumLote_nfle.
        Return numControle
    End Function
#End Region

End Class
