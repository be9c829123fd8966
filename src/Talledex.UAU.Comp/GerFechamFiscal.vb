' Reads and writes fiscal closing headers (FechaFiscal), their per-bank-account rows
' (FechaFiscalBancoConta) and the history tables for both, and decides whether a date may still
' receive postings. FechouCaixaContabil is the validation path: it calls
' ExisteFechamentoFiscalPorTipoFechamento for each closing type that covers a date, and calls
' ExisteFechamentoDeConta for type 5. Writes go through FecharCaixaContabil,
' FecharContaPelaAuditoriaDeExtrato and ExcluirFechamentoBancoConta. The last two hand their
' account history rows to GravarHistFechaFiscal, and ExcluirFechamentoBancoConta also reads
' ListarFechamentoFiscalBancoConta and calls AlterarStatusFechamentoFiscal. The only instance
' state shared between calls is the optional callback, which RegistraCallBackAprovacaoMapaProjeto
' stores and FecharCaixaContabil fires.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports System.Text
Imports System.Collections.Generic
Imports System.Runtime.InteropServices
Imports UAUADODB



''' <summary>
''' ComClass exposes the public members to COM clients. Apart from the dispose flag, an instance
''' keeps only the optional callback, so each method builds its own entity objects per call.
''' </summary>
<ComClass()>
Public Class GerFechamFiscal
  Implements IDisposable


  ''' <summary>
  ''' Set only by RegistraCallBackAprovacaoMapaProjeto. When it is not Nothing, FecharCaixaContabil
  ''' invokes it with the header info after every insert or alter of a FechaFiscal row.
  ''' </summary>
  Private _callBack As Action(Of FechaFiscalInfo)


  ''' <summary>
  ''' Verifica se já existe um Fechamento Fiscal para a data, tipo, e empresa.
  ''' </summary>
  ''' <param name="bTipoFechamento">0 - Diário Fiscal, 1 - Mensal Fiscal, 3 - Trimestral Fiscal, 2 - Anual Fiscal, 4 - Outros fechamentos</param>
  ''' <param name="bTipoFechamentoContSoc">0 - Fechamento Contábil, 1 - Fechamento Societário</param>
  ''' <history>
  ''' [03/09/2003]     Criado
  ''' [04/04/2006]     Refatorado para não usar consulta SQL nativa
  ''' </history>
  Public Function ExisteFechamentoFiscalPorTipoFechamento(dtData As Date, bTipoFechamento As Byte, sCodEmp As String, bTipoFechamentoContSoc As Byte) As Boolean
    ' A closing counts if it is active (status 1), belongs to the same company, type and
    ' accounting/corporate flag, and is dated on or after dtData. So a later closing also blocks
    ' the date. For example, with dtData 31/03/2024, an active monthly closing dated 01/04/2024
    ' makes this True.
    Try
      Dim oFechaFiscal As New FechaFiscal()

      oFechaFiscal.Where.Empresa_Fef.Value = sCodEmp
      oFechaFiscal.Where.Tipo_Fef.Value = bTipoFechamento
      oFechaFiscal.Where.Status_Fef.Value = 1
      oFechaFiscal.Where.ContabilSocietario_fef.Value = bTipoFechamentoContSoc
      ' Greater_Equal turns the date into a lower bound instead of an exact match, which is what
      ' makes later closings count.
      oFechaFiscal.Where.Data_Fef.Operator = WhereParameter.Operand.Greater_Equal
      oFechaFiscal.Where.Data_Fef.Value = dtData

      oFechaFiscal.Query.Load("AND")

      ' RowCount is converted to Boolean, so any non-zero count of matching rows returns True.
      If oFechaFiscal.RowCount Then
        Return True
      End If

      Return False
    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Verifica se já existe um Encerramento 
  ''' </summary>    
  ''' <param name="bTipoFechamentoContSoc">0 - Fechamento Contábil, 1 - Fechamento Societário</param>
  Public Function ExisteFechamentoFiscalDeEncerramento(sCodEmp As String, bTipoFechamentoContSoc As Byte) As Boolean
    ' There is no date or closing-type filter here. Any active row flagged as an activity shutdown
    ' for the company and flag makes the result True, whatever its date.
    Try
      Dim oFechaFiscal As New FechaFiscal()

      oFechaFiscal.Where.Empresa_Fef.Value = sCodEmp
      oFechaFiscal.Where.Status_Fef.Value = 1
      oFechaFiscal.Where.EncerramentoAtividade_fef.Value = 1
      oFechaFiscal.Where.ContabilSocietario_fef.Value = bTipoFechamentoContSoc

      oFechaFiscal.Query.Load("AND")

      If oFechaFiscal.RowCount Then
        Return True
      End If

      Return False
    Catch ex As Exception
      Throw
    End Try
  End Function

  Public Function VerificaDisponibilidadeParaDataPagamento(dataReferencia As DateTime, codigoEmpresa As Integer) As DateTime
    ' Computes the earliest date allowed for a payment. The company setting "WNAntecipProc" gives
    ' a number of steps ahead of today; each step adds one calendar day and passes the result
    ' through RetornaDataUtil. When the setting is empty or 0, the result is just dataReferencia
    ' passed through RetornaDataUtil.
    Dim tipoVencimento As New GerTipoVencimento()
    Dim configuracoesUAU As New GerConfiguracoesUAU
    Dim strValorConfig As String
    Dim j, aux As Integer
    Dim dataLimite As DateTime

    Try
      ' Busco configuração de antecipação do processamento de pagamento
      strValorConfig = configuracoesUAU.ConsultaConfigEmpresa(codigoEmpresa, "WNAntecipProc", "")

      ' An empty or blank setting means no look-ahead. A non-numeric value makes CInt throw, and
      ' the exception reaches the caller through the rethrow below.
      If Trim(strValorConfig) = "" Then
        aux = 0
      Else
        aux = CInt(strValorConfig)
      End If

      ' Date.Now.Date strips the time, so the look-ahead counts from midnight today. When aux is
      ' positive, dataReferencia plays no part.
      dataLimite = Date.Now.Date

      ' Each step starts from the previous adjusted date. With aux = 2, the result is today + 1
      ' adjusted, then + 1 again and adjusted. A negative aux skips the loop and also fails the
      ' aux = 0 test, so it returns today's date unchanged.
      For j = 1 To aux
        dataLimite = dataLimite.AddDays(1)
        dataLimite = tipoVencimento.RetornaDataUtil(dataLimite, 1, codigoEmpresa, "", 0)
      Next

      If aux = 0 Then
        dataLimite = tipoVencimento.RetornaDataUtil(dataReferencia, 1, codigoEmpresa, "", 0)
      End If

      Return dataLimite
    Catch ex As Exception
      Throw
    End Try
  End Function


  ''' <summary>
  ''' Função responsável por retornar se o valor é válido ou não para realizar o fechamento
  ''' </summary>
  ''' <param name="data">Data da nota</param>
  ''' <param name="tipo">Tipo do Fechamento: 0 - Caixa, 1 - Mensal, 2 - Anual</param>
  ''' <returns>Booleano indicando se o valor é ou não válido.</returns>
  ''' <history>
  ''' [03/07/2006]     Criado
  ''' [10/04/2007]     Adicionado validação para criar um logo hífem entre
  '''                  quando a empresa não possuir data de fechamento anterior.
  ''' [01/04/2008]     Implementado código para reutilização de conta e banco e para
  '''                  uniformizar o comportamento do método com o do sistema 16 bits.
  ''' [09/03/2009]     Refatorado o método para ficar mais simples e utilizar o
  '''                  código do componente.
  ''' [30/08/2012]     [REQ18553] Adicionado validação de encerramento na empresa.
  ''' </history>
  Public Function FechouCaixaContabil(ByVal data As Date, ByVal tipo As Byte, ByVal codigoEmpresa As Integer, _
                                      ByVal dataAnterior As Date, ByVal tipoFechamento As Byte,
                                      Optional ByVal numBanco As Integer = 0, Optional ByVal contaBanco As String = "",
                                      Optional ByVal blnValidaEncerramento As Boolean = True) As ResultadoExecucao
    ' Sucesso starts True, and every blocking check below sets it to False, adds a message and
    ' returns at once. The first failing check therefore decides the only message the caller gets.
    Dim resultado As New ResultadoExecucao
    resultado.Sucesso = True

    Try

      'Parâmetros não podem ser Vazios ou Nulos 
      If codigoEmpresa <= 0 Then
        resultado.Sucesso = False
        resultado.AddMensagem("O Código da Empresa não pode ser zero ou valor negativo!")
        Return resultado
      End If

      'Validação que verifica se existe encerramento da empresa. 
      If blnValidaEncerramento AndAlso ExisteFechamentoFiscalDeEncerramento(codigoEmpresa, tipoFechamento) Then
        Dim strMsg = String.Format("Foi realizado o encerramento {0} das atividades da empresa.", IIf(tipoFechamento = 0, "fiscal", "societário"))
        resultado.Sucesso = False
        resultado.AddMensagem(strMsg)

        Return resultado
      End If

      ' An account closing (5) with no bank and no account cannot name a specific account, so it
      ' is checked as a daily cash closing (0). The recursive call at the end then receives this
      ' changed tipo.
      If tipo = 5 And numBanco = 0 And contaBanco = "" Then
        tipo = 0
      End If

      '___________________________________________________________________________________________________________
      '' Cria uma coleção de tipos de fechamentos, para fazer todas as validações de fechamento posteriores
      Dim colTipos As New ArrayList


      ' Each requested type is expanded into the list of closing types that would also lock the
      ' date, narrowest first. For example, tipo 1 checks monthly, quarterly (3) and annual (2);
      ' tipo 5 checks daily, the account itself, then monthly, quarterly and annual. A tipo
      ' outside 0–5 leaves the list empty, so only the final recursion can block.
      Select Case tipo
          Case 0
              colTipos.Add(0)
              colTipos.Add(1)
              colTipos.Add(3)
              colTipos.Add(2)

          Case 1
              colTipos.Add(1)
              colTipos.Add(3)
              colTipos.Add(2)

          Case 2
              colTipos.Add(2)
          Case 3
              colTipos.Add(3)
              colTipos.Add(2)

          Case 4
              colTipos.Add(3)
              colTipos.Add(2)
              colTipos.Add(4)
          Case 5
              colTipos.Add(0)
              colTipos.Add(5)
              colTipos.Add(1)
              colTipos.Add(3)
              colTipos.Add(2)

      End Select

      '' Inicializa os valores das variáveis utilizadas no Bloco Switch, que serve para percorrer todos os itens
      '' da Coleção de Tipos de Fechamento, e escolher uma data para procurar os fechamentos posteriores
      Dim tipoFechamentoVerificar As Integer = 0
      Dim strDataFechamentoVerificar As String = ""

      ' For Each assigns each ArrayList item into the Integer declared above. The list order
      ' decides which type's message is reported when more than one closing exists.
      For Each tipoFechamentoVerificar In colTipos

          '' De acordo com o Mês, escolhe a Data para fazer a verificação de fechamento posterior
          Select Case data.Month
            Case 1, 2, 3
              strDataFechamentoVerificar = "31/03"
            Case 4, 5, 6
              strDataFechamentoVerificar = "30/06"
            Case 7, 8, 9
              strDataFechamentoVerificar = "30/09"
            Case 10, 11, 12
              strDataFechamentoVerificar = "31/12"
          End Select


          ' strDataTrimestre keeps the day-first text (e.g. "30/06/2024") for the quarterly
          ' message. The variable is then reformatted to month-first ("06/30/2024") so that it
          ' matches the layout of the other dtFechamento values.
          Dim strDataTrimestre As Object = strDataFechamentoVerificar & "/" & data.Year.ToString
          strDataFechamentoVerificar = Format(CDate(strDataTrimestre), "MM/dd/yyyy")

          '' Inicializa a variável com a Data do Fechamento, para se poder verificar se já existe fechamento
          '' posterior para uma data informada
          Dim dtFechamento As String = ""


          Dim strMensagem As String = ""

          '' De acordo com o Tipo de Fechamento, verifica se o fechamento já foi realizado. Caso já exista,
          '' um aviso será exibido para o usuário.
          Select Case tipoFechamentoVerificar
            Case 0
              '' Fechaemnto fiscal, pode ocorrer todos os dias
              dtFechamento = Format(data, "MM/dd/yyyy")
              strDataFechamentoVerificar = "de caixa no dia " & Format(data, "dd/MM/yyyy") & ", ou algum dia posterior."

            Case 1, 4
              '' Fechamento contábil, ocorre todos os meses
              dtFechamento = Format(New Date(data.Year, data.Month, 1), "MM/dd/yyyy")
              ' Types 1 and 4 share the same date, the first of the month, but produce different
              ' messages. For 01/04/2024 with type 4 the suffix reads "contábil 04/2024, ou algum
              ' mês posterior."
              strDataFechamentoVerificar = IIf(tipoFechamentoVerificar = 1, "mensal", "contábil " & Format(data, "MM/yyyy")) & ", ou algum mês posterior."

            Case 2
              '' Fechamento anual, pode ocorrer uma vez por ano
              dtFechamento = "12/31/" & data.Year
              strDataFechamentoVerificar = "Do ano fiscal de " & data.Year & ", ou algum ano posterior."

            Case 3
              '' Fechamento trimestral, pode ocorrer 4 vezes por ano
              dtFechamento = strDataFechamentoVerificar
              strDataFechamentoVerificar = "trimestral de " & strDataTrimestre & ", ou algum trimestre posterior."

            Case 5
              '' Fechamento de conta, pode ocorrer todos os dias
              dtFechamento = Format(data, "MM/dd/yyyy")
              strDataFechamentoVerificar = "da conta " & contaBanco & " banco " & numBanco & " no dia " & Format(data, "dd/MM/yyyy") & ", ou algum dia posterior."

          End Select


          '' Cria uma variável de data para verificar se já existe o fechamento
          Dim data_FechamentoVerificar As Date = New Date(CInt(Right(dtFechamento, 4)), CInt(Microsoft.VisualBasic.Left(dtFechamento, 2)), CInt(dtFechamento.Substring(3, 2)))


          '' Se o fechamento já ocorreu, então exibe mensagem, caso contrário, verifica os demais
          If tipo = 5 And tipoFechamentoVerificar = 5 Then

            If ExisteFechamentoDeConta(codigoEmpresa, numBanco, contaBanco, data_FechamentoVerificar) Then
              strMensagem = "Já foi feito o fechamento " & IIf(tipoFechamento = 0, "fiscal ", "societário ") & strDataFechamentoVerificar

              resultado.Sucesso = False
              resultado.AddMensagem(strMensagem)
              Return resultado
            Else
              ' No account closing on or after the date, so the general check in the Else branch
              ' must not run for type 5; move on to the next type.
              Continue For
            End If

          Else

            ' codigoEmpresa is passed to a String parameter and tipoFechamento acts as the
            ' accounting/corporate flag. A hit on any listed type ends validation with that type's
            ' message.
            If ExisteFechamentoFiscalPorTipoFechamento(data_FechamentoVerificar, tipoFechamentoVerificar, codigoEmpresa, tipoFechamento) Then
              '' Já foi feito fechamento posterior para alguma data verificada
              strMensagem = "Já foi feito o fechamento " & IIf(tipoFechamento = 0, "fiscal ", "societário ") & strDataFechamentoVerificar

              resultado.Sucesso = False
              resultado.AddMensagem(strMensagem)
              Return resultado
            End If
          End If

        Next


      ' The recursion validates dataAnterior with the same rules and passes dataAnterior as both
      ' dates, so it stops after one level. It also forces the shutdown check back on. For
      ' example, data 10/05 with dataAnterior 02/05 validates 10/05 first, then 02/05.
      If dataAnterior <> data Then
        Return FechouCaixaContabil(dataAnterior, tipo, codigoEmpresa, dataAnterior, tipoFechamento, numBanco, contaBanco, True)
      End If

      Return resultado

    Catch ex As Exception
      Throw
    End Try


  End Function

  ''' <summary>
  ''' Função responsável por Salvar o Caixa ou Conta.
  ''' </summary>
  ''' <param name="infoFechaFiscal">Objeto contendo as informações para Salvar o Caixa.</param>
  ''' <history>
  '''   [04/12/2012]
  ''' </history>
  Public Sub FecharCaixaContabil(ByVal infoFechaFiscal As FechaFiscalInfo, listaDeContas As FechaFiscalBancoConta)
    ' The header is written with infoFechaFiscal, and listaDeContas supplies the account rows. An
    ' empty list means a closing with no accounts, handled in the Else branch.
    Dim oFechaFiscal As New FechaFiscal()
    Dim objFechamFiscalBancoConta As New FechaFiscalBancoConta()
    Dim info As FechaFiscalBancoContaInfo = New FechaFiscalBancoContaInfo

    Try
      ' Two passes over the same list: the first removes existing account rows for every entry,
      ' and the second upserts headers and inserts the rows. Keeping all deletes before any insert
      ' means no delete in this call can remove a row that was just inserted.
      If listaDeContas.RowCount > 0 Then

        listaDeContas.DefaultView.MoveFirst()

        While Not listaDeContas.DefaultView.EOF
          info = listaDeContas.GetInfoData()
          objFechamFiscalBancoConta.DeleteByFechaFiscal(info)
          listaDeContas.DefaultView.MoveNext()
        End While

        listaDeContas.DefaultView.MoveFirst()

        While Not listaDeContas.DefaultView.EOF
          info = listaDeContas.GetInfoData()

          ' The header lookup uses the account row's key (flag, date, company, type) rather than
          ' infoFechaFiscal's own fields. The insert or alter then writes infoFechaFiscal, and the
          ' callback fires once per account row.
          oFechaFiscal.LoadByPrimaryKey(info.ContabilSocietario_ffbc, info.Data_ffbc, info.Empresa_ffbc, info.TipoFef_ffbc)

          'Entre os DeleteByFechaFiscal e Insert
          If oFechaFiscal.DefaultView.EOF Then
            oFechaFiscal.Insert(infoFechaFiscal)
          Else
            oFechaFiscal.Alter(infoFechaFiscal)
          End If

          If _callBack IsNot Nothing Then
            _callBack(infoFechaFiscal)
          End If


          ' The account row is inserted after its header exists, and after the first pass has
          ' already removed any earlier row for it.
          objFechamFiscalBancoConta.Insert(info)
          listaDeContas.DefaultView.MoveNext()
        End While

      Else

        ' Without accounts, the header is upserted by its own key and the callback fires exactly
        ' once.
        oFechaFiscal.LoadByPrimaryKey(infoFechaFiscal.ContabilSocietario_fef, infoFechaFiscal.Data_Fef, infoFechaFiscal.Empresa_Fef, infoFechaFiscal.Tipo_Fef)

        If Not oFechaFiscal.DefaultView.EOF Then
          oFechaFiscal.Alter(infoFechaFiscal)
        Else
          oFechaFiscal.Insert(infoFechaFiscal)
        End If

        If _callBack IsNot Nothing Then
          _callBack(infoFechaFiscal)
        End If

      End If

    Catch ex As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Marca o status das contas como fechada ao atenderefm a Auditoria de auditoria de extrato  
  ''' e insere um registro no cabeçalho dos fechamento de contas(FechaFiscal)      
  ''' e na tabela de FechaFiscalBancoConta com o Cód da Empresa número do banco e da data do fechamento da data do e da .  
  ''' </summary>
  ''' <param name="data">Data de Corte</param>
  ''' <param name="codigoEmpresa">Código da Empresa</param>
  ''' <param name="numBanco">Número do Banco</param>
  ''' <param name="contaBanco">Conta do Banco</param>
  ''' <param name="usuario">Usuário</param>
  ''' <history>
  '''   [16/06/2014] - Criado
  ''' </history>
  Public Function FecharContaPelaAuditoriaDeExtrato(data As Date, codigoEmpresa As Integer, numBanco As Integer, contaBanco As String, usuario As String) As ResultadoExecucao

    ' Closes one bank account as a type 5, accounting-flag 0, active closing for the date. It
    ' makes sure the header exists, adds the account row if it is missing, and writes the account
    ' history row.
    Dim resultado As New ResultadoExecucao
    Dim objFechaFiscal As New FechaFiscal()
    Dim objFechamFiscalBancoConta As New FechaFiscalBancoConta()
    Dim infoFechaFiscalBancoConta As FechaFiscalBancoContaInfo = New FechaFiscalBancoContaInfo
    Dim oFechaFiscal As FechaFiscalInfo = New FechaFiscalInfo
    Dim oHistFechaFiscal As HistFechaFiscalInfo = New HistFechaFiscalInfo
    Dim infoHistFechaBancoConta As HistFechaFiscalBancoContaInfo = New HistFechaFiscalBancoContaInfo
    Dim objHistFechaFiscalBancoConta As New HistFechaFiscalBancoConta

    Try

      'verifica se existe FechaFiscal da Tabela Principal do fechamento
      objFechaFiscal.LoadByPrimaryKey(0, data, codigoEmpresa, 5)

      'Montando os objetos
      'FechaFiscalInfo
      oFechaFiscal.ContabilSocietario_fef = 0
      oFechaFiscal.Empresa_Fef = codigoEmpresa
      oFechaFiscal.Data_Fef = data
      oFechaFiscal.Tipo_Fef = 5
      oFechaFiscal.Status_Fef = 1
      oFechaFiscal.Anexos_Fef = 0
      oFechaFiscal.EncerramentoAtividade_fef = False
      oFechaFiscal.ApuracaoContabil_Fef = False

      'HistFechaFiscal

      oHistFechaFiscal.Empresa_hff = codigoEmpresa
      oHistFechaFiscal.Tipo_hff = 5
      oHistFechaFiscal.Data_hff = data
      oHistFechaFiscal.Status_hff = 1
      oHistFechaFiscal.DataAlt_hff = DateTime.Now
      oHistFechaFiscal.UsrAlt_hff = usuario
      oHistFechaFiscal.ContabilSocietario_hff = 0
      oHistFechaFiscal.ApuracaoContabil_hff = False

      'HistFechaFiscalBancoConta

      infoHistFechaBancoConta.Empresa_hffbc = codigoEmpresa
      infoHistFechaBancoConta.NumBanco_hffbc = numBanco
      infoHistFechaBancoConta.Conta_hffbc = contaBanco
      infoHistFechaBancoConta.TipoFef_hffbc = 5
      infoHistFechaBancoConta.Data_hffbc = data
      infoHistFechaBancoConta.ContabilSocietario_hffbc = 0
      infoHistFechaBancoConta.UsrCad_hffbc = usuario
      infoHistFechaBancoConta.DataAlt_hffbc = DateTime.Now
      infoHistFechaBancoConta.Status_hffbc = 1
      ' AddNew places the history row in the in-memory list that GravarHistFechaFiscal walks at
      ' the end. Nothing is written to the history table here.
      objHistFechaFiscalBancoConta.AddNew(infoHistFechaBancoConta)




      ' FechaFiscalBancoConta
      infoFechaFiscalBancoConta.Empresa_ffbc = codigoEmpresa
      infoFechaFiscalBancoConta.TipoFef_ffbc = 5
      infoFechaFiscalBancoConta.Data_ffbc = data
      infoFechaFiscalBancoConta.ContabilSocietario_ffbc = 0
      infoFechaFiscalBancoConta.NumBanco_ffbc = numBanco
      infoFechaFiscalBancoConta.Conta_ffbc = contaBanco


      ' An existing header is rewritten with status 1, anexos 0 and both flags False. The account
      ' row is inserted only when LoadByPrimaryKey finds none with the same key, so repeating the
      ' call for the same account and date adds no duplicate.
      If Not objFechaFiscal.DefaultView.EOF Then

        'Fechamento FiscalInfo
        objFechaFiscal.Alter(oFechaFiscal)

        'verifica se exist alguma conta fechada na data e banco selecionado
        objFechamFiscalBancoConta.LoadByPrimaryKey(0, contaBanco, data, codigoEmpresa, numBanco, 5)


        If objFechamFiscalBancoConta.DefaultView.EOF Then
          ' insere um nova linha para a conta no b anco               
          objFechamFiscalBancoConta.Insert(infoFechaFiscalBancoConta)

        End If

      Else
        ' Não existe FechaFiscal da conta, logo insere uma linha na tabela FechaFiscal e na FechaFiscalBancoConta
        objFechaFiscal.Insert(oFechaFiscal)
        ' No header existed, so there can be no account rows hanging from it yet; both rows are
        ' inserted without a further lookup.
        objFechamFiscalBancoConta.Insert(infoFechaFiscalBancoConta)

      End If

      ' Tipo_hff is 5, so GravarHistFechaFiscal inserts only the account history rows from the
      ' list. The header history fields set above are not inserted by that path.
      GravarHistFechaFiscal(oHistFechaFiscal, objHistFechaFiscalBancoConta)
      resultado.Sucesso = True
      Return resultado

    Catch ex As Exception
      resultado.Sucesso = False
      Throw
    End Try

  End Function



  ''' <summary>
  ''' Essa função é responsável por salvar o historico do fechamento.
  ''' </summary>
  ''' <param name="infoHistFechaFiscal">Objeto contendo as informações para Salvar o historico.</param>
  ''' <history>
  '''   [04/12/2012]
  ''' </history>
  Public Sub GravarHistFechaFiscal(ByVal infoHistFechaFiscal As HistFechaFiscalInfo, listaHistFechaBancoConta As HistFechaFiscalBancoConta)
    ' Writes history in one of two ways chosen by Tipo_hff. Type 5 copies every row of the
    ' supplied list into the account history table. Any other type inserts one header history row
    ' with the next sequence number.
    Dim objHistFechaFiscal As New HistFechaFiscal()
    Dim objHistFechaFiscalBancoConta As New HistFechaFiscalBancoConta()
    Dim infoHistFechaBancoConta As HistFechaFiscalBancoContaInfo = New HistFechaFiscalBancoContaInfo
    Dim sb As StringBuilder = New StringBuilder()

    Try
      Select Case infoHistFechaFiscal.Tipo_hff
      Case 5

          ' An empty list writes nothing. One info object is reused: it is overwritten field by
          ' field from the current row before each Insert.
          If listaHistFechaBancoConta.RowCount > 0 Then
            '' Passo genericamente por cada elemento encontrado
            listaHistFechaBancoConta.DefaultView.MoveFirst()

            While Not listaHistFechaBancoConta.DefaultView.EOF
              infoHistFechaBancoConta.Empresa_hffbc = listaHistFechaBancoConta.Empresa_hffbc
              infoHistFechaBancoConta.NumBanco_hffbc = listaHistFechaBancoConta.NumBanco_hffbc
              infoHistFechaBancoConta.Conta_hffbc = listaHistFechaBancoConta.Conta_hffbc
              infoHistFechaBancoConta.TipoFef_hffbc = listaHistFechaBancoConta.TipoFef_hffbc
              infoHistFechaBancoConta.Data_hffbc = listaHistFechaBancoConta.Data_hffbc
              infoHistFechaBancoConta.ContabilSocietario_hffbc = listaHistFechaBancoConta.ContabilSocietario_hffbc
              infoHistFechaBancoConta.UsrCad_hffbc = listaHistFechaBancoConta.UsrCad_hffbc
              infoHistFechaBancoConta.DataAlt_hffbc = listaHistFechaBancoConta.DataAlt_hffbc
              infoHistFechaBancoConta.Status_hffbc = listaHistFechaBancoConta.Status_hffbc

              objHistFechaFiscalBancoConta.Insert(infoHistFechaBancoConta)
              listaHistFechaBancoConta.MoveNext()
            End While

          End If

        Case Else

          ' The next sequence number is MAX(NumHist_hff)+1 within the same company, type, flag and
          ' date. COALESCE makes the first entry 1; existing numbers 1 and 2 give 3.
          objHistFechaFiscal.Query.AddResultColumn("COALESCE(MAX(NumHist_hff), 0)", "NumHist")
          objHistFechaFiscal.Where.Empresa_hff.Value = infoHistFechaFiscal.Empresa_hff
          objHistFechaFiscal.Where.Tipo_hff.Value = infoHistFechaFiscal.Tipo_hff
          objHistFechaFiscal.Where.ContabilSocietario_hff.Value = infoHistFechaFiscal.ContabilSocietario_hff
          objHistFechaFiscal.Where.Data_hff.Value = infoHistFechaFiscal.Data_hff
          objHistFechaFiscal.Query.Load("AND")

          infoHistFechaFiscal.NumHist_hff = objHistFechaFiscal.GetColumn("NumHist") + 1

          objHistFechaFiscal.Insert(infoHistFechaFiscal)


      End Select


    Catch ex As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Procedimento responsável em consultar um fechamento  .
  ''' </summary>
  ''' <returns>Recordset com informações da consulta cadastrada.</returns>
  ''' <history>
  ''' [18/11/2013]     Alterado para consultar o nome das contas a partir do banco de dados
  ''' [11/08/2014]     [REQ21675] Adicionado condição para filtrar o Tipo da conta da tabela
  ''' </history>
  Public Function ListarFechamentoFiscalBancoConta(ByVal codigoEmpresa As String, ByVal dataFechamento As Date) As _
     Recordset

    ' codigoEmpresa goes into an IN filter, so it may hold a comma-separated list of company
    ' codes. Only type 5 closings with flag 0 on exactly dataFechamento are returned.
    Dim objFechamFiscalBancoConta As New FechaFiscalBancoConta

    Try

      With objFechamFiscalBancoConta

        .Query.AddResultColumn("Nome_banco")
        .Query.AddResultColumn("Descri_banco")
        .Query.AddResultColumn(FechaFiscalBancoConta.ColumnNames.NumBanco_ffbc)
        .Query.AddResultColumn(FechaFiscalBancoConta.ColumnNames.Conta_ffbc)
        .Query.AddResultColumn(FechaFiscalBancoConta.ColumnNames.Empresa_ffbc)
        .Query.AddResultColumn(FechaFiscalBancoConta.ColumnNames.TipoFef_ffbc)
        .Query.AddResultColumn(FechaFiscalBancoConta.ColumnNames.ContabilSocietario_ffbc)
        .Query.AddResultColumn(FechaFiscalBancoConta.ColumnNames.Data_ffbc)

        ' The inner joins keep only closings whose account exists in CCorrente (same account, bank
        ' and company) and whose bank exists in Bancos. Those joins supply Nome_banco and
        ' Descri_banco.
        .Joins.Add("CCorrente", JoinParameter.enumJoinType.Inner)
        .Joins("CCorrente").Conta_ffbc.JoinColumn = CCorrente.ColumnNames.Conta_banco
        .Joins("CCorrente").NumBanco_ffbc.JoinColumn = CCorrente.ColumnNames.Numero_banco
        .Joins("CCorrente").Empresa_ffbc.JoinColumn = CCorrente.ColumnNames.Empresa_banco

        .Joins.Add("Bancos", JoinParameter.enumJoinType.Inner)
        .Joins("Bancos").AddJoinCondition(.Joins("CCorrente"), CCorrente.Parameters.Numero_banco, WhereParameter.Operand.Equal).JoinColumn = CCorrente.ColumnNames.Numero_banco


        .Where.Empresa_ffbc.Operator = WhereParameter.Operand.In_
        .Where.Empresa_ffbc.Value = codigoEmpresa

        .Where.TipoFef_ffbc.Value = 5
        .Where.Data_ffbc.Value = dataFechamento
        .Where.ContabilSocietario_ffbc.Value = 0


        .Query.Load("AND")
        Return .DefaultView

      End With


    Catch ex As Exception
      Throw
    End Try
  End Function
  ''' <summary>
  ''' Procedimento responsável em consultar um fechamento  .
  ''' </summary>
  ''' <returns>Recordset com informações da consulta cadastrada.</returns>
  ''' <history>
  '''  [08/04/2014]     Consulta para trazer as contas dos dias posteriores (FechaFiscalBanco Conta) para controlar a tela
  ''' </history>
  Public Function ListarFechamentoFiscalBancoContaPosteriores(ByVal codigoEmpresa As String, ByVal dataFechamento As Date) As _
     Recordset

    ' Same filters and joins as ListarFechamentoFiscalBancoConta, except the date becomes a lower
    ' bound. The date column is left out and every selected column is grouped, so an account
    ' closed on several later days comes back as a single row.
    Dim objFechamFiscalBancoConta As New FechaFiscalBancoConta

    Try

      With objFechamFiscalBancoConta

        .Query.AddResultColumn("Nome_banco")
        .Query.AddResultColumn("Descri_banco")
        .Query.AddResultColumn(FechaFiscalBancoConta.ColumnNames.NumBanco_ffbc)
        .Query.AddResultColumn(FechaFiscalBancoConta.ColumnNames.Conta_ffbc)
        .Query.AddResultColumn(FechaFiscalBancoConta.ColumnNames.Empresa_ffbc)
        .Query.AddResultColumn(FechaFiscalBancoConta.ColumnNames.TipoFef_ffbc)
        .Query.AddResultColumn(FechaFiscalBancoConta.ColumnNames.ContabilSocietario_ffbc)

        .Joins.Add("CCorrente", JoinParameter.enumJoinType.Inner)
        .Joins("CCorrente").Conta_ffbc.JoinColumn = CCorrente.ColumnNames.Conta_banco
        .Joins("CCorrente").NumBanco_ffbc.JoinColumn = CCorrente.ColumnNames.Numero_banco
        .Joins("CCorrente").Empresa_ffbc.JoinColumn = CCorrente.ColumnNames.Empresa_banco

        .Joins.Add("Bancos", JoinParameter.enumJoinType.Inner)
        .Joins("Bancos").AddJoinCondition(.Joins("CCorrente"), CCorrente.Parameters.Numero_banco, WhereParameter.Operand.Equal).JoinColumn = CCorrente.ColumnNames.Numero_banco

        .Where.Empresa_ffbc.Operator = WhereParameter.Operand.In_
        .Where.Empresa_ffbc.Value = codigoEmpresa
        .Where.TipoFef_ffbc.Value = 5
        .Where.Data_ffbc.Operator = WhereParameter.Operand.Greater_Equal
        .Where.Data_ffbc.Value = dataFechamento
        .Where.ContabilSocietario_ffbc.Value = 0


        .Query.AddGroupBy("Nome_banco")
        .Query.AddGroupBy("Descri_banco")
        .Query.AddGroupBy(FechaFiscalBancoConta.ColumnNames.NumBanco_ffbc)
        .Query.AddGroupBy(FechaFiscalBancoConta.ColumnNames.Conta_ffbc)
        .Query.AddGroupBy(FechaFiscalBancoConta.ColumnNames.Empresa_ffbc)
        .Query.AddGroupBy(FechaFiscalBancoConta.ColumnNames.TipoFef_ffbc)
        .Query.AddGroupBy(FechaFiscalBancoConta.ColumnNames.ContabilSocietario_ffbc)

        .Query.Load("AND")
        Return .DefaultView
      End With

    Catch ex As Exception
      Throw
    End Try

  End Function

  ''' <summary>
  ''' Procedimento reposonsável em consultar o histórico do fechamento.
  ''' </summary>
  ''' <returns>Recordset com informações da consulta cadastrada.</returns>
  ''' <history>
  ''' [18/11/2013]     Alterado para consultar o nome das contas a partir do banco de dados
  ''' [11/08/2014]     [REQ21675] Adicionado condição para filtrar o Tipo da conta da tabela
  ''' </history>
  Public Function ListarHistFechamentoFiscalBancoConta(codigoEmpresa As Integer, dataFechamento As Date, intStatus As Integer, dataHistorico As Date) As _
     Recordset

    ' Every filter is an equality, including DataAlt_hffbc, so only history rows written with
    ' exactly that change timestamp and status are returned.
    Dim objHistFechamFiscalBancoConta As New HistFechaFiscalBancoConta

    Try

      With objHistFechamFiscalBancoConta

        .Query.AddResultColumn("Nome_banco")
        .Query.AddResultColumn("Descri_banco")
        .Query.AddResultColumn(HistFechaFiscalBancoConta.ColumnNames.NumBanco_hffbc)
        .Query.AddResultColumn(HistFechaFiscalBancoConta.ColumnNames.Conta_hffbc)
        .Query.AddResultColumn(HistFechaFiscalBancoConta.ColumnNames.UsrCad_hffbc)
        .Query.AddResultColumn(HistFechaFiscalBancoConta.ColumnNames.DataAlt_hffbc)

        .Joins.Add("CCorrente", JoinParameter.enumJoinType.Inner)
        .Joins("CCorrente").Conta_hffbc.JoinColumn = CCorrente.ColumnNames.Conta_banco
        .Joins("CCorrente").NumBanco_hffbc.JoinColumn = CCorrente.ColumnNames.Numero_banco
        .Joins("CCorrente").Empresa_hffbc.JoinColumn = CCorrente.ColumnNames.Empresa_banco

        .Joins.Add("Bancos", JoinParameter.enumJoinType.Inner)
        .Joins("Bancos").AddJoinCondition(.Joins("CCorrente"), CCorrente.Parameters.Numero_banco, WhereParameter.Operand.Equal).JoinColumn = CCorrente.ColumnNames.Numero_banco


        .Where.Empresa_hffbc.Value = codigoEmpresa
        .Where.TipoFef_hffbc.Value = 5
        .Where.Data_hffbc.Value = dataFechamento
        .Where.ContabilSocietario_hffbc.Value = 0
        .Where.Status_hffbc.Value = intStatus
        .Where.DataAlt_hffbc.Value = dataHistorico

        .Query.Load("AND")
        Return .DefaultView

      End With


    Catch ex As Exception
      Throw
    End Try
  End Function
  ''' <summary>
  ''' Procedimento responsável em consultar um fechamento  .
  ''' </summary>
  ''' <returns>Recordset com informações da consulta cadastrada.</returns>
  ''' <history>Created [21/09/2010]</history>
  Public Function ListaFechaFiscal(blnInicio As Boolean, tipoFechamento As String, strEmpresas As String, dataInicio As String, dataFinal As String, contabilSocietario As Integer, strTiposFechamento As String) As Recordset
    ' Lists closing headers with the company description, ordered by company, type and date. With
    ' blnInicio True the filters are fixed to company 0, type 0 and flag 0 with no date range,
    ' whatever the other arguments hold.
    Dim objFechaFiscal = New FechaFiscal()

    Try

      With objFechaFiscal


        .Query.AddResultColumn(FechaFiscal.ColumnNames.ContabilSocietario_fef)
        .Query.AddResultColumn(FechaFiscal.ColumnNames.Tipo_Fef)
        .Query.AddResultColumn(FechaFiscal.ColumnNames.Data_Fef)
        .Query.AddResultColumn(FechaFiscal.ColumnNames.Status_Fef)
        .Query.AddResultColumn(FechaFiscal.ColumnNames.Anexos_Fef)
        .Query.AddResultColumn(FechaFiscal.ColumnNames.Empresa_Fef)
        .Query.AddResultColumn(Empresas.ColumnNames.Desc_emp)
        .Query.AddResultColumn(FechaFiscal.ColumnNames.EncerramentoAtividade_fef)
        .Query.AddResultColumn(FechaFiscal.ColumnNames.ApuracaoContabil_Fef)
        .Query.AddResultColumn(FechaFiscal.ColumnNames.DataEncerramentoAtividade_Fef)

        .Joins.Add("Empresas", JoinParameter.enumJoinType.Inner)
        .Joins("Empresas").Empresa_Fef.JoinColumn = Empresas.ColumnNames.Codigo_emp


        If Not blnInicio Then

          .Where.Empresa_Fef.Operator = WhereParameter.Operand.In_
          .Where.Empresa_Fef.Value = strEmpresas

          .Where.Tipo_Fef.Operator = WhereParameter.Operand.In_
          .Where.Tipo_Fef.Value = strTiposFechamento


          .Where.ContabilSocietario_fef.Value = contabilSocietario

        Else

          .Where.Empresa_Fef.Operator = WhereParameter.Operand.In_
          .Where.Empresa_Fef.Value = "0"

          .Where.Tipo_Fef.Operator = WhereParameter.Operand.In_
          .Where.Tipo_Fef.Value = "0"

          .Where.ContabilSocietario_fef.Value = "0"

        End If


        ' The "__" strings are the empty-mask values of the date inputs; a range is applied only
        ' when both ends are filled in. tipoFechamento decides how the inputs are read: full
        ' dates, month/year, or year only.
        If Not blnInicio And Not dataInicio = "__/__/____" And Not dataFinal = "__/__/____" Then

          If CDbl(tipoFechamento) = 0 Then

            .Where.Data_Fef.BetweenBeginValue = CDate(dataInicio)
            .Where.Data_Fef.BetweenEndValue = CDate(dataFinal)
            .Where.Data_Fef.Operator = WhereParameter.Operand.Between

          ElseIf CDbl(tipoFechamento) = 1 And Not dataInicio = "__/____" And Not dataFinal = "__/____" Then

            ' Month inputs are widened to whole months. For example, "03/2024" to "05/2024"
            ' becomes the first day of March through the last day of May via RetornaInicioFimMes.
            .Where.Data_Fef.BetweenBeginValue = RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, CDate(dataInicio))
            .Where.Data_Fef.BetweenEndValue = RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, CDate(dataFinal))


            .Where.Data_Fef.Operator = WhereParameter.Operand.Between

          ElseIf CDbl(tipoFechamento) = 2 And Not dataInicio = "____" And Not dataFinal = "____" Then

            ' Year inputs become 01/01 of the first year through 31/12 of the last. For example,
            ' 2023 to 2024 covers both full years.
            .Where.Data_Fef.BetweenBeginValue = "01/01/" & dataInicio
            .Where.Data_Fef.BetweenEndValue = "31/12/" & dataFinal

            .Where.Data_Fef.Operator = WhereParameter.Operand.Between

          End If
        End If


        .Query.AddOrderBy(FechaFiscal.ColumnNames.Empresa_Fef, WhereParameter.Dir.ASC)
        .Query.AddOrderBy(FechaFiscal.ColumnNames.Tipo_Fef, WhereParameter.Dir.ASC)
        .Query.AddOrderBy(FechaFiscal.ColumnNames.Data_Fef, WhereParameter.Dir.ASC)

        .Query.Load("AND")
        Return .DefaultView

      End With
    Catch ex As Exception
      Throw
    End Try

  End Function

  ''' <summary>
  ''' Procedimento responsável em consultar um fechamento  .
  ''' </summary>
  ''' <returns>Recordset com informações da consulta cadastrada.</returns>
  ''' <history>Created [27/09/2011]</history>
  Public Function ListaHistFechaFiscal(blnInicio As Boolean, tipoFechamento As Integer, strEmpresas As String, dataInicio As String, dataFinal As String, contabilSocietario As Integer, strTiposFechamento As String) As Recordset
    ' Returns header and account history together as one SQL UNION. Account history columns are
    ' aliased to the header history names, with empty placeholders for the columns that exist only
    ' on headers.
    Dim strWhere As Object = String.Empty
    Dim strJoin As Object = String.Empty
    Dim strJoinFechamBancoConta As Object = String.Empty
    Dim rs As Recordset = New Recordset()
    Dim strColuna As Object = String.Empty
    Dim strColunaHist As Object = String.Empty
    Dim strColunaFechamBancoConta As Object = String.Empty
    Dim sqlClienteEntity As New SqlClientEntity()

    Try

      strColuna += " Desc_emp, "
      strColuna += " NumHist_hff, "
      strColuna += " ContabilSocietario_hff, "
      strColuna += " Tipo_hff, "
      strColuna += " Data_hff, "
      strColuna += " Status_hff, "
      strColuna += " UsrAlt_hff, "
      strColuna += " DataAlt_hff, "
      strColuna += " Empresa_hff, "

      strColuna += " EncerramentoAtividade_hff, "
      strColuna += " ApuracaoContabil_hff, "
      strColuna += " DataEncerramentoAtividade_hff"


      strColunaFechamBancoConta += " Desc_emp, "
      strColunaFechamBancoConta += " ''                AS NumHist_hff, "
      strColunaFechamBancoConta += " ContabilSocietario_hffbc     AS ContabilSocietario_hff, "
      strColunaFechamBancoConta += " TipoFef_hffbc                AS Tipo_hff, "
      strColunaFechamBancoConta += " Data_hffbc                   AS Data_hff, "
      strColunaFechamBancoConta += " Status_hffbc                 AS Status_hff, "
      strColunaFechamBancoConta += " UsrCad_hffbc                 AS UsrAlt_hff, "
      strColunaFechamBancoConta += " DataAlt_hffbc                AS DataAlt_hff, "
      strColunaFechamBancoConta += " Empresa_hffbc                AS Empresa_hff, "
      strColunaFechamBancoConta += " '', "
      strColunaFechamBancoConta += " '', "
      strColunaFechamBancoConta += " ''"

      ' Company and type lists pass through MontarListaNumerica, so each item must convert to a
      ' number before it reaches the SQL text. Unlike ListaFechaFiscal, these filters apply even
      ' when blnInicio is True.
      strWhere += " Where Empresa_Fef IN (" & MontarListaNumerica(strEmpresas) & ")"
      strWhere += " And Tipo_fef IN (" & MontarListaNumerica(strTiposFechamento) & ")"
      strWhere += " And ContabilSocietario_fef = " & CStr(contabilSocietario)

      If Not blnInicio And Not dataInicio = "__/__/____" And Not dataFinal = "__/__/____" Then
        If tipoFechamento = 0 Then
          ' Date limits are formatted by FormatarDataBD. Types 1 and 2 widen month and year inputs
          ' the same way ListaFechaFiscal does.
          strWhere += " AND Data_fef BETWEEN " & FormatarDataBD(CDate(dataInicio), False) & " AND " & FormatarDataBD(CDate(dataFinal), False)

        ElseIf tipoFechamento = 1 And Not dataInicio = "__/____" And Not dataFinal = "__/____" Then
          strWhere += " AND Data_fef BETWEEN " & FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, CDate(dataInicio)), False) & " AND " & FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, CDate(dataFinal)), False)

        ElseIf tipoFechamento = 2 And Not dataInicio = "____" And Not dataFinal = "____" Then
          strWhere += " AND Data_fef BETWEEN " & FormatarDataBD(CDate("01/01/" & dataInicio), False) & " AND " & FormatarDataBD(CDate("31/12/" & dataFinal), False)
        End If
      End If

      strJoin += " INNER JOIN HistFechaFiscal "
      strJoin += " ON  Empresa_Fef = Empresa_hff"
      strJoin += " AND Tipo_Fef = Tipo_hff"
      strJoin += " AND Data_Fef = Data_hff"
      strJoin += " AND ContabilSocietario_fef = ContabilSocietario_hff"


      strJoinFechamBancoConta += " INNER JOIN HistFechaFiscalBancoConta"
      strJoinFechamBancoConta += " ON  Empresa_Fef = Empresa_hffbc"
      strJoinFechamBancoConta += " AND Tipo_Fef = TipoFef_hffbc"
      strJoinFechamBancoConta += " AND Data_Fef = Data_hffbc"
      strJoinFechamBancoConta += " AND ContabilSocietario_fef = ContabilSocietario_hffbc"

      Dim sql As Object = "SELECT  "
      sql += " Desc_emp, "
      ' Rows whose NumHist_hff is 0 get a sequence number from ROW_NUMBER ordered by type and
      ' change date, so every row in the combined result shows some number.
      sql += " CASE NumHist_hff WHEN 0 THEN (ROW_NUMBER() OVER (ORDER BY Tipo_hff,DataAlt_hff)) ELSE NumHist_hff END AS NumHist_hff, "
      sql += " ContabilSocietario_hff,Tipo_hff,Data_hff,Status_hff,UsrAlt_hff,DataAlt_hff,Empresa_hff,EncerramentoAtividade_hff,ApuracaoContabil_hff,DataEncerramentoAtividade_hff "

      sql += " FROM ( "
      sql += "SELECT " & strColuna
      sql += " FROM FechaFiscal "
      sql += " INNER JOIN Empresas ON Codigo_emp = Empresa_Fef "
      sql += strJoin
      sql += strWhere

      ' UNION removes rows that are identical across the two branches. The outer ORDER BY then
      ' sorts by company and type, with the most recent change first.
      sql += " UNION "

      sql += "SELECT DISTINCT " & strColunaFechamBancoConta
      sql += " FROM FechaFiscal "
      sql += " INNER JOIN Empresas ON Codigo_emp = Empresa_Fef "
      sql += strJoinFechamBancoConta
      sql += strWhere
      sql += ") RESULTADO"

      sql += " Order by Empresa_hff, Tipo_hff, DataAlt_hff DESC"

      rs = sqlClienteEntity.LoadSqlRecordset(sql, Nothing, CommandTypeEnum.adCmdStoredProc)
      Return rs

    Catch ex As Exception
      Throw
    End Try

  End Function

  ''' <summary>
  ''' Marca os  fechamentos de contas como inativo. 
  ''' </summary>
  ''' <param name="strDtExclusao">Data que será utilizado para alterar o status do fechamento</param>
  ''' <history>
  ''' [10/10/2012]      - Adicionado Versionamento
  ''' </history>
  Public Sub ExcluirFechamentoBancoConta(oFechaFiscalBcInfo As FechaFiscalBancoContaInfo, strUsrLogado As String, excluirDiasPosteriores As Boolean, Optional strDtExclusao As String = "")
    ' Reopens an account closing inside the thread's transaction. It deletes the account rows,
    ' reopens headers that no longer have accounts on the date, and records an inactive history
    ' row. Any failure rolls back everything done since BeginTransaction.
    Dim objFechaFiscalBanco As New FechaFiscalBancoConta()
    Dim objFechaFiscalInfo As New FechaFiscalInfo()
    Dim oHistFechaFiscalConta As New HistFechaFiscalBancoConta()
    Dim oHistFechaFiscalBcInfo As New HistFechaFiscalBancoContaInfo(), oHistFechaFiscalInfo As New HistFechaFiscalInfo()

    Dim strSql As New StringBuilder()

    Dim transManager As TransactionMgr = TransactionMgr.ThreadTransactionMgr()

    Try

      transManager.BeginTransaction()

      ' With excluirDiasPosteriores, the account is reopened from the date onward. Every header of
      ' that company, type and flag from the date on is also set to status 0 with ApuracaoContabil
      ' 0, regardless of which accounts they cover. Numbers go through CInt, and the account has
      ' its apostrophes doubled.
      If excluirDiasPosteriores Then
        strSql.AppendLine("DELETE FROM FechaFiscalBancoConta ")
        strSql.AppendLine("WHERE Empresa_ffbc = " & CInt(oFechaFiscalBcInfo.Empresa_ffbc))
        strSql.AppendLine("     AND TipoFef_ffbc = " & oFechaFiscalBcInfo.TipoFef_ffbc)
        strSql.AppendLine("     AND Data_ffbc >= '" & Format(oFechaFiscalBcInfo.Data_ffbc, "MM/dd/yyyy") & "'")
        strSql.AppendLine("     AND ContabilSocietario_ffbc = " & oFechaFiscalBcInfo.ContabilSocietario_ffbc)
        strSql.AppendLine("     AND NumBanco_ffbc = " & CInt(oFechaFiscalBcInfo.NumBanco_ffbc))
        strSql.AppendLine("     AND Conta_ffbc = '" & Replace(oFechaFiscalBcInfo.Conta_ffbc, "'", "''") & "'")

        objFechaFiscalBanco.ExecuteSql(strSql.ToString(), Nothing, CommandTypeEnum.adCmdText, 0)

        strSql = New StringBuilder()

        strSql.AppendLine("UPDATE FechaFiscal")
        strSql.AppendLine("SET Status_Fef = 0")
        strSql.AppendLine(" , ApuracaoContabil_Fef = 0 ")
        strSql.AppendLine(" WHERE Empresa_Fef = " & CInt(oFechaFiscalBcInfo.Empresa_ffbc))
        strSql.AppendLine(" AND Tipo_Fef = " & oFechaFiscalBcInfo.TipoFef_ffbc)
        strSql.AppendLine(" AND ContabilSocietario_Fef = " & oFechaFiscalBcInfo.ContabilSocietario_ffbc)
        strSql.AppendLine(" AND Data_Fef >= '" & Format(oFechaFiscalBcInfo.Data_ffbc, "MM/dd/yyyy") & "'")

        objFechaFiscalBanco.ExecuteSql(strSql.ToString(), Nothing, CommandTypeEnum.adCmdText, 0)

      Else

        ' Without excluirDiasPosteriores, only the single row identified by the info's key is
        ' deleted.
        objFechaFiscalBanco.Delete(oFechaFiscalBcInfo)

      End If
      oHistFechaFiscalBcInfo.Empresa_hffbc = oFechaFiscalBcInfo.Empresa_ffbc
      oHistFechaFiscalBcInfo.TipoFef_hffbc = oFechaFiscalBcInfo.TipoFef_ffbc
      oHistFechaFiscalBcInfo.Data_hffbc = oFechaFiscalBcInfo.Data_ffbc
      oHistFechaFiscalBcInfo.ContabilSocietario_hffbc = oFechaFiscalBcInfo.ContabilSocietario_ffbc


      oHistFechaFiscalBcInfo.NumBanco_hffbc = oFechaFiscalBcInfo.NumBanco_ffbc
      oHistFechaFiscalBcInfo.Conta_hffbc  = oFechaFiscalBcInfo.Conta_ffbc
      oHistFechaFiscalBcInfo.UsrCad_hffbc = strUsrLogado
      ' An explicit exclusion date, when given, replaces the current time as the history
      ' timestamp.
      oHistFechaFiscalBcInfo.DataAlt_hffbc = IIf(Not strDtExclusao = "", strDtExclusao, DateTime.Now)
      oHistFechaFiscalBcInfo.Status_hffbc  = Enumeradores.RegistroAtivo.Inativo

      ' Runs after the deletes so that the count reflects the remaining rows. If no account
      ' closing remains for the company on that date, the header for the date is marked inactive
      ' as well.
      If ListarFechamentoFiscalBancoConta(oFechaFiscalBcInfo.Empresa_ffbc, oFechaFiscalBcInfo.Data_ffbc).RecordCount <= 0 Then
        'Verifica se existe outros centro de custos para a data, caso não tenha
        'atualiza o fechamento como re-aberto(Status_fef = 0)
        objFechaFiscalInfo.Tipo_Fef = oFechaFiscalBcInfo.TipoFef_ffbc
        objFechaFiscalInfo.ContabilSocietario_fef = 0
        objFechaFiscalInfo.Data_Fef = oFechaFiscalBcInfo.Data_ffbc
        objFechaFiscalInfo.Empresa_Fef = oFechaFiscalBcInfo.Empresa_ffbc
        objFechaFiscalInfo.Status_Fef = Enumeradores.RegistroAtivo.Inativo

        AlterarStatusFechamentoFiscal(objFechaFiscalInfo)
      End If

      ' AddInfoHistorico places the row in the list that GravarHistFechaFiscal walks. Tipo_hff 5
      ' selects the branch that inserts account history rows only.
      oHistFechaFiscalConta.AddInfoHistorico(oHistFechaFiscalBcInfo)

      oHistFechaFiscalInfo.Tipo_hff = 5

      GravarHistFechaFiscal(oHistFechaFiscalInfo, oHistFechaFiscalConta)
      transManager.CommitTransaction()

    Catch ex As Exception
      transManager.RollbackTransaction()
      Throw
    End Try

  End Sub

  Public Sub AtualizarStatusCalculado(empresa As String, Optional banco As String = "", Optional conta As String = "")
    ' Clears the calculated flag on account balances that no active closing covers. It reads
    ' SaldoConta rows with Calculado_sdcc = 1 and resets those whose date lies after every closing
    ' that applies to their account. The bank/account filter is applied only when both banco and
    ' conta are given.
    Dim sqlBuilder As StringBuilder = New StringBuilder()
    Dim sqlEntity As SqlClientEntity = New SqlClientEntity()
    Dim rs As Recordset = New Recordset()

    Try

      With sqlBuilder
        .Clear()
        .Append(" SELECT SaldoConta.*, ")
        .Append(" (SELECT TOP 1 CASE WHEN  Data_fef IS NULL THEN 0 ELSE 1 END AS Fechamento_Bc FROM ( ")
        .Append("       SELECT Empresa_Fef, NumBanco_ffbc, Conta_ffbc,  MAX(ISNULL(MaiorDataFechada, 0))  AS Data_fef ")
        .Append("       FROM ( SELECT Empresa_Fef, NumBanco_ffbc, Conta_ffbc, ")
        ' Monthly types 1 and 4 are dated on the first day, so they are extended to the last day
        ' of their month. For example, 01/04/2024 becomes 30/04/2024. The LEFT JOIN keeps headers
        ' without account rows; their NULL account matches every account below.
        .Append("               MAX(CASE WHEN tipo_fef = 1 OR tipo_fef = 4 THEN dateadd(day, -1, DateAdd(Month, 1, data_fef)) ELSE Data_fef End) As MaiorDataFechada ")
        .Append("       FROM FechaFiscal ")
        .Append("            LEFT JOIN FechaFiscalBancoConta ")
        .Append("            ON Empresa_ffbc = Empresa_Fef ")
        .Append("            AND TipoFef_ffbc = tipo_fef  ")
        .Append("            AND Data_ffbc = data_fef ")
        .Append("            AND ContabilSocietario_ffbc = ContabilSocietario_fef  ")
        .Append("       WHERE Status_Fef = 1 ")
        .Append("       GROUP BY Empresa_Fef, NumBanco_ffbc, Conta_ffbc")
        .Append("       ) As Fechamento")
        .Append("       WHERE Empresa_Fef = SaldoConta.Empresa_sdcc")
        ' A closing applies to a balance when it is for the same bank and account, or has no
        ' account at all, and its last closed day is on or after the balance date. CaixaFechado is
        ' then 1; when nothing applies, the subquery yields NULL.
        .Append("       AND ((NumBanco_ffbc = SaldoConta.Banco_sdcc AND Conta_ffbc = SaldoConta.Conta_sdcc) OR Conta_ffbc IS NULL) ")
        .Append("       AND MaiorDataFechada >= SaldoConta.Data_sdcc ")
        .Append("       GROUP BY Empresa_Fef, NumBanco_ffbc, Conta_ffbc")
        .Append(") AS Fechamento_Bc) AS CaixaFechado")

        .Append("   FROM SaldoConta")
        .AppendFormat(" WHERE Empresa_sdcc IN ( {0} ) ", MontarListaNumerica(empresa))
        .Append(" AND Calculado_sdcc = 1 ")

        If banco <> "" And conta <> "" Then
          .AppendFormat(" AND Banco_sdcc = {0} ", CInt(banco))
          .AppendFormat(" AND Conta_sdcc = '{0}' ", Replace(conta, "'", "''"))
        End If

        rs = sqlEntity.LoadSqlRecordset(.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

        ' The recordset is already fully loaded, so the builder can be cleared and reused for each
        ' UPDATE. Concatenating with "" turns a NULL CaixaFechado into an empty string, which
        ' marks an uncovered balance.
        While rs.EOF = False

          .Clear()
          If rs.Fields("CaixaFechado").Value & "" = "" Then
            .Append(" UPDATE SaldoConta SET Calculado_sdcc = 0 ")
            .AppendFormat(" WHERE Empresa_sdcc = {0} ", rs.Fields(SaldoConta.ColumnNames.Empresa_sdcc).Value)
            .AppendFormat(" AND Data_sdcc = {0}", FormatarDataBD(CDate(rs.Fields(SaldoConta.ColumnNames.Data_sdcc).Value), False))
            .AppendFormat(" AND Banco_sdcc = {0}", rs.Fields(SaldoConta.ColumnNames.Banco_sdcc).Value)
            .AppendFormat(" AND Conta_sdcc = '{0}'", Replace(rs.Fields(SaldoConta.ColumnNames.Conta_sdcc).Value & "", "'", "''"))

            sqlEntity.ExecuteSql(.ToString, Nothing, CommandTypeEnum.adCmdText, 0)
          End If

          rs.MoveNext()
        End While
      End With

    Catch ex As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Alterar status a fechamento Fiscal 
  ''' </summary>
  ''' <param name="oFechaFiscalInfo">Objeto com as informações necessárias para salvar o caixa</param>
  Public Sub AlterarStatusFechamentoFiscal(oFechaFiscalInfo As FechaFiscalInfo)
    ' Changes only the fields the caller sets, such as status. ApuracaoContabil, Anexos and
    ' EncerramentoAtividade are copied from the stored row into the caller's info object before
    ' Alter, so they keep their saved values. If no row exists for the key, nothing is written.
    Dim oFechamFiscal As New FechaFiscal()
    Try
      If oFechamFiscal.LoadByPrimaryKey(oFechaFiscalInfo.ContabilSocietario_fef, oFechaFiscalInfo.Data_Fef, oFechaFiscalInfo.Empresa_Fef, oFechaFiscalInfo.Tipo_Fef) Then
        oFechaFiscalInfo.ApuracaoContabil_Fef = oFechamFiscal.ApuracaoContabil_Fef
        oFechaFiscalInfo.Anexos_Fef = oFechamFiscal.Anexos_Fef
        oFechaFiscalInfo.EncerramentoAtividade_fef = oFechamFiscal.EncerramentoAtividade_fef
        oFechamFiscal.Alter(oFechaFiscalInfo)
      End If
    Catch ex As Exception
      Throw
    End Try
  End Sub

  Public Function ExisteFechamentoDeConta(empresa As Integer, banco As Integer, conta As String, data As Date) As Boolean
    ' The Where filters select type 5, flag 0 closings of this bank account dated on or after
    ' data. The value returned is what Query.Load returns for that filtered query.
    Dim objHistFechamFiscalBancoConta As New FechaFiscalBancoConta()
    Try
      objHistFechamFiscalBancoConta.LoadByPrimaryKey(0, conta, data, empresa, banco, 5)

      objHistFechamFiscalBancoConta.Where.Empresa_ffbc.Value = empresa

      objHistFechamFiscalBancoConta.Where.TipoFef_ffbc.Value = 5
      objHistFechamFiscalBancoConta.Where.ContabilSocietario_ffbc.Value = 0
      objHistFechamFiscalBancoConta.Where.NumBanco_ffbc.Value = banco
      objHistFechamFiscalBancoConta.Where.Conta_ffbc.Value = conta
      objHistFechamFiscalBancoConta.Where.Data_ffbc.Operator = WhereParameter.Operand.Greater_Equal
      objHistFechamFiscalBancoConta.Where.Data_ffbc.Value = data

      Return objHistFechamFiscalBancoConta.Query.Load("AND")
    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Rebuilds a comma-separated list using only numeric values, so it can be placed directly in SQL
  ''' text. For example, " 1, 02 ,3" becomes "1,2,3". An empty or non-numeric item, such as one left
  ''' by a trailing comma, makes CLng throw.
  ''' </summary>
  Private Shared Function MontarListaNumerica(valores As String) As String
    Dim itens As New List(Of String)
    For Each item As String In valores.Split(","c)
      itens.Add(CLng(item.Trim()).ToString())
    Next
    Return String.Join(",", itens)
  End Function

  ''' <summary>
  ''' Replaces any earlier callback. Passing Nothing stops FecharCaixaContabil from notifying.
  ''' </summary>
  Public Sub RegistraCallBackAprovacaoMapaProjeto(callBack As Action(Of FechaFiscalInfo))
    Try

      _callBack = callBack
    Catch ex As Exception
      Throw
    End Try
  End Sub

#Region "IDisposable Support"
  Private disposedValue As Boolean ' Para detectar chamadas redundantes

  ' IDisposable
  Protected Overridable Sub Dispose(disposing As Boolean)
    If Not Me.disposedValue Then
    End If
    Me.disposedValue = True
  End Sub

  ' Visual Basic adiciona esse codigo para implementar corretamente o modelo descartável.
  Public Sub Dispose() Implements IDisposable.Dispose
    ' Não altere esse código. Coloque o código de limpeza em Dispose(disposing as Boolean).
    Dispose(True)
  End Sub
#End Region

End Class
