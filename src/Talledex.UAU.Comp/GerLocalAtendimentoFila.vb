''' <summary>
''' ComClass exposes the public members and enums to COM clients, so their names, signatures and
''' values are part of that interface.
''' </summary>
<ComClass()>
Public Class GerLocalAtendimentoFila

#Region "[ Enums ]"

	''' <summary>
	''' The byte values match AtInat_std: 0 is active and 1 is inactive.
	''' </summary>
	Public Enum EnumStatusStand As Byte
		Ativo = 0
		Inativo = 1
	End Enum

	''' <summary>
	''' These numbers are stored in Status_sfc and written straight into SQL, so changing them
	''' changes the meaning of every stored status.
	''' </summary>
	Public Enum EnumStatusStandFilaCorretor As Byte
		Livre = 0
		Ocupado = 1
	End Enum

	Public Enum EnumConsultaStatusStand As Byte
		Ativo = 0
		Inativo = 1
		Todos = 2
	End Enum

	Public Enum EnumConsultaStatusStandFilaCorretor As Byte
		Livre = 0
		Ocupado = 1
		Todos = 2
	End Enum

	Public Enum EnumOrderStand As Integer
		NumStand = 0 'Num_std asc
		DataCadStand = 1 'DataCad_std asc
		ChaveStand = 2 'Num_std asc -- DataCad_std asc
		Descricao = 3 'Descr_std asc
		DataCadNumStandDESC = 4 'DataCad_std desc  -- Num_std asc
	End Enum

	Public Enum EnumOrderFilaCorretor As Byte
		Ordem = 0 'Ordem_sfc asc
		Status = 1 'Status_sfc asc
		NumProspect = 2 'NumPptAtend_sfc asc
		CodCorretor = 3 'CodPes_sfc asc
		Chave = 4 'NumStd_sfc asc -- DataCad_std asc -- CodPes_sfc asc
		ChaveStand = 5 'NumStd_sfc asc -- DataCad_std asc
		OrdemStatus = 6 'Ordem_sfc asc --- Status_sfc asc
		StatusOrdem = 7 'Status_sfc asc --- Ordem_sfc asc
		StatusDESCOrdemASC = 8 '--Status_sfc desc --Ordem_sfc asc
	End Enum
#End Region

#Region "[ Métodos Públicos ]"

	''' <summary>
	''' Grava os dados de um cadastro do local da fila de atendimento.
	''' </summary>
	''' <param name="oLocalAtendimentoFilaInfo">Objeto da info contendo os dados do local da fila de atendimento.</param>
	''' <param name="oLocalAtendimentoFilaCorretor">Objeto contendo os dados dos stand da fila de atendimento.</param>
	''' <remarks>Na inserção dos dados, o espaço dos campos nulos deve ser ignorado automaticamente pela função. Ou seja, caso seja passado
	''' nulo para um campo, o campo deve ser inserido com nulo.</remarks>
	''' <history>
	''' 	08/01/2009	Criado
	''' </history>
       Public Sub GravarLocalAtendimentoFila(ByVal oLocalAtendimentoFilaInfo As Repositorio.LocalAtendimentoFilaInfo, _
                                             ByVal oLocalAtendimentoFilaCorretor As Repositorio.LocalAtendimentoFilaCorretor)

           Dim lngNum_std As Integer
           Dim strCorretoresComFilaAtendimento As String = ""
           Dim oTransaction As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr()
           Dim oLocalAtendimentoFilaCorretorInfo As Repositorio.LocalAtendimentoFilaCorretorInfo
           Dim oGerNumControl As New GerNumControl
           Dim oGerPessoas As New GerPessoas

           Try
               oTransaction.BeginTransaction()
               'Busca o número corrente no NumControl e incrementa
               lngNum_std = oGerNumControl.GeraNumControl("LocalAtendimentoFila-" & DateTime.Today.ToString("dd-MM-yyyy"), 0)
               oLocalAtendimentoFilaInfo.Num_std = lngNum_std
               InserirLocalAtendimentoFila(oLocalAtendimentoFilaInfo)
               If Not oLocalAtendimentoFilaCorretor Is Nothing Then
                   oLocalAtendimentoFilaCorretor.DefaultView.MoveFirst()
                   While oLocalAtendimentoFilaCorretor.DefaultView.EOF = False
                       oLocalAtendimentoFilaCorretorInfo = New Repositorio.LocalAtendimentoFilaCorretorInfo
                       oLocalAtendimentoFilaCorretorInfo = oLocalAtendimentoFilaCorretor.GetInfoData
                       ' Broker rows take the stand number just generated. DataCadStd_sfc is not
                       ' set here; it comes with the caller's data.
                       oLocalAtendimentoFilaCorretorInfo.NumStd_sfc = lngNum_std
                       ' A broker may sit in only one stand per day. A broker already linked for
                       ' today is skipped rather than inserted and is listed in the message
                       ' below. The check uses today, whatever DataCad_std the stand info
                       ' carries.
                       If Not ExisteCorretorFilaAtendimento(DateTime.Today, oLocalAtendimentoFilaCorretorInfo.CodPes_sfc) Then
                           InserirLocalAtendimentoFilaCorretor(oLocalAtendimentoFilaCorretorInfo)
                       Else
                           strCorretoresComFilaAtendimento &= oLocalAtendimentoFilaCorretorInfo.CodPes_sfc & " - " & oGerPessoas.ConsultarPessoasPorChave(oLocalAtendimentoFilaCorretorInfo.CodPes_sfc).Nome_pes & Environment.NewLine
                       End If
                       oLocalAtendimentoFilaCorretor.DefaultView.MoveNext()
                   End While
               End If
               ' The commit comes before the conflict exception is thrown. The stand and the
               ' brokers without a conflict are already committed, and the exception only reports
               ' the brokers that were skipped.
               oTransaction.CommitTransaction()

               If Not strCorretoresComFilaAtendimento.Equals("") Then
                   strCorretoresComFilaAtendimento = "Os corretores abaixo já estão vinculados a outra fila de atendimento do dia (" & DateTime.Today.ToString("dd/MM/yyyy") & "):" & Environment.NewLine & strCorretoresComFilaAtendimento
                   Throw New ExceptionValidacaoUAU(strCorretoresComFilaAtendimento)
               End If
           Catch ex As Exception
               oTransaction.RollbackTransaction()
               Throw ex
           End Try
       End Sub

	''' <summary>
	''' Grava os dados de um cadastro do local da fila de atendimento e exclui o atual cadastro.
	''' </summary>
	''' <param name="oLocalAtendimentoFilaInfo">Objeto da info contendo os dados do local da fila de atendimento.</param>
	''' <param name="oLocalAtendimentoFilaCorretor">Objeto contendo os dados dos stand da fila de atendimento.</param>
	''' <remarks>Na inserção dos dados, o espaço dos campos nulos deve ser ignorado automaticamente pela função. Ou seja, caso seja passado
	''' nulo para um campo, o campo deve ser inserido com nulo.</remarks>
	''' <history>
	''' 	21/10/2010	Criado
	''' </history>
	Public Sub AlterarLocalAtendimentoFilaAtual(ByVal oLocalAtendimentoFilaInfo As Repositorio.LocalAtendimentoFilaInfo, ByVal oLocalAtendimentoFilaCorretor As Repositorio.LocalAtendimentoFilaCorretor)
		Dim strCorretoresComFilaAtendimento As String = ""
		Dim oTransaction As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr()
		Dim oLocalAtendimentoFilaCorretorInfo As Repositorio.LocalAtendimentoFilaCorretorInfo
		Dim oGerPessoas As New GerPessoas

		Try
			oTransaction.BeginTransaction()
			' Called without arguments, so it locks every stand and every broker row. The
			' stand is deleted and inserted again, and its brokers are checked against the
			' other stands of the date.
			TravarTabelasStandFilaAtendimento()
			' Only an inactive stand may be rewritten. A stand that is not found reads as
			' Inativo and also passes this check.
			If ConsultarStatusLocalAtendimentoFila(oLocalAtendimentoFilaInfo.Num_std, oLocalAtendimentoFilaInfo.DataCad_std) = EnumStatusStand.Ativo Then
				oTransaction.RollbackTransaction()
				strCorretoresComFilaAtendimento = "O Stand " & oLocalAtendimentoFilaInfo.Num_std & ", data de cadastro " & oLocalAtendimentoFilaInfo.DataCad_std & " esta ativo." & Environment.NewLine & Environment.NewLine & _
					"Não será possível alterar os dados do stand caso o mesmo esteja com status ativo!"
				Throw New ExceptionValidacaoUAU(strCorretoresComFilaAtendimento)
			End If
			' The edit is a delete and insert under the same Num_std and DataCad_std. Broker
			' rows are deleted first, so the stand's own former brokers no longer count as
			' conflicts in the check below.
			ExcluirLocalAtendimentoFilaCorretorPorChaveStand(oLocalAtendimentoFilaInfo.Num_std, oLocalAtendimentoFilaInfo.DataCad_std)
			ExcluirLocalAtendimentoFila(oLocalAtendimentoFilaInfo.Num_std, oLocalAtendimentoFilaInfo.DataCad_std)
			InserirLocalAtendimentoFila(oLocalAtendimentoFilaInfo)

			strCorretoresComFilaAtendimento = ""
			If Not oLocalAtendimentoFilaCorretor Is Nothing Then
				oLocalAtendimentoFilaCorretor.DefaultView.MoveFirst()
				While oLocalAtendimentoFilaCorretor.DefaultView.EOF = False
					oLocalAtendimentoFilaCorretorInfo = New Repositorio.LocalAtendimentoFilaCorretorInfo
					oLocalAtendimentoFilaCorretorInfo = oLocalAtendimentoFilaCorretor.GetInfoData
					' Conflicts are checked against the stand's date, not today. Broker rows
					' are inserted as given, and their stand key is not set here.
					If Not ExisteCorretorFilaAtendimento(oLocalAtendimentoFilaInfo.DataCad_std, oLocalAtendimentoFilaCorretorInfo.CodPes_sfc) Then
						InserirLocalAtendimentoFilaCorretor(oLocalAtendimentoFilaCorretorInfo)
					Else
						strCorretoresComFilaAtendimento &= oLocalAtendimentoFilaCorretorInfo.CodPes_sfc & " - " & oGerPessoas.ConsultarPessoasPorChave(oLocalAtendimentoFilaCorretorInfo.CodPes_sfc).Nome_pes & Environment.NewLine
					End If
					oLocalAtendimentoFilaCorretor.DefaultView.MoveNext()
				End While
			End If
			' As in GravarLocalAtendimentoFila, the commit comes before the conflict
			' exception, so the rewritten stand and the accepted brokers are already
			' committed.
			oTransaction.CommitTransaction()

			If Not strCorretoresComFilaAtendimento.Equals("") Then
				strCorretoresComFilaAtendimento = "Os corretores abaixo já estão vinculados a outra fila de atendimento do dia (" & oLocalAtendimentoFilaInfo.DataCad_std.ToString("dd/MM/yyyy") & "):" & Environment.NewLine & strCorretoresComFilaAtendimento
				Throw New ExceptionValidacaoUAU(strCorretoresComFilaAtendimento)
			End If
		Catch ex As Exception
			oTransaction.RollbackTransaction()
			Throw ex
		End Try
	End Sub

	''' <summary>
	''' Exclui um local da fila de atendimento
	''' </summary>
	''' <param name="Num_std">O número de identificação do local da fila de atendimento.</param>
	''' <param name="DataCad_std">A data de cadastro do local da fila de atendimento.</param>
	''' <remarks>
	''' </remarks>
	''' <history>
	''' 	08/01/2009	Criado
	''' </history>
	Public Sub ExcluirLocalAtendimentoFilaPorChave(ByVal Num_std As Integer, ByVal DataCad_std As DateTime)
		Dim oTransaction As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr()
		Try
			Dim oLocalAtendimentoFilaCorretor As New Repositorio.LocalAtendimentoFilaCorretor
			oTransaction.BeginTransaction()
			TravarTabelasStandFilaAtendimento(Num_std, DataCad_std)
			' The busy-broker check runs only for a stand of today. The dates are compared as
			' dd/MM/yyyy text, so the time part is ignored. A stand of another day is deleted
			' even with brokers marked Ocupado.
			If DataCad_std.ToString("dd/MM/yyyy").Equals(DateTime.Today.ToString("dd/MM/yyyy")) Then
				' Any broker still Ocupado in the stand blocks the delete, whatever the
				' stand's own status.
				If Not ConsultarLocalAtendimentoFilaCorretorPorChaveStand(GerLocalAtendimentoFila.EnumOrderFilaCorretor.ChaveStand, GerLocalAtendimentoFila.EnumConsultaStatusStand.Todos, _
																				  GerLocalAtendimentoFila.EnumConsultaStatusStandFilaCorretor.Ocupado, _
																				  Num_std, DataCad_std).DefaultView.EOF Then
					oTransaction.RollbackTransaction()
					Throw New ExceptionValidacaoUAU("Existe corretor em atendimento para o stand " & Num_std & ", data de cadastro " & DataCad_std & "." & Environment.NewLine & Environment.NewLine & _
					"Não será possível excluir a fila de atendimento!")
				End If
			End If
			' Broker rows are deleted first, then the stand, so no broker row is left pointing
			' at a removed stand.
			ExcluirLocalAtendimentoFilaCorretorPorChaveStand(Num_std, DataCad_std)
			ExcluirLocalAtendimentoFila(Num_std, DataCad_std)

			oTransaction.CommitTransaction()
		Catch ex As Exception
			oTransaction.RollbackTransaction()
			Throw ex
		End Try
	End Sub

	Public Sub ExcluirLocalAtendFilaPorDataCadMenor(ByVal DataCad_std As DateTime)
		Dim oTransaction As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr()
		Try
			oTransaction.BeginTransaction()
			' Purges every stand strictly older than DataCad_std, brokers first. Stands of
			' that day and later are kept.
			ExcluirLocalAtendimentoFilaCorretorPorDataCadMenor(DataCad_std)
			ExcluirLocalAtendimentoFilaPorDataCadMenor(DataCad_std)
			oTransaction.CommitTransaction()
		Catch ex As Exception
			oTransaction.RollbackTransaction()
			Throw ex
		End Try
	End Sub

#End Region

#Region "[ Métodos / Funções Privadas ]"

	''' <summary>
	''' Responsável por vincular um corretor da fila de atendimento ao atendimento de um prospect
	''' </summary>
	''' <param name="NumStd_sfc">o numero de identificação principal do stand</param>
	''' <param name="DataCadStd_sfc">A data de cadastro do stand</param>
	''' <param name="CodPes_sfc">O código da pessoa que identifica o corretor</param>
	''' <param name="NumPptAtend_sfc">Número do prospect que está sendo atendido</param>
	''' <param name="UsrCad_phr">Usuário logado no UAU no momento da inserção.</param>
	''' <param name="Ordem_sfc">a ordem que o corretor está na lista da fila de atendimento</param>
	''' <remarks></remarks>
	Public Sub VincularCorretorFila( _
	 ByVal NumStd_sfc As Integer, _
	 ByVal DataCadStd_sfc As DateTime, _
	 ByVal NumPptAtend_sfc As Integer, _
	 ByVal UsrCad_phr As String, _
	 Optional ByVal CodPes_sfc As Integer = -1, _
	 Optional ByVal Ordem_sfc As Int16 = -1, _
	 Optional ByRef intCodCorretorResp As Integer = -1, _
	 Optional ByVal shtOrdemCorretorResp As Int16 = -1)
		Dim oTransaction As DAL.TransactionMgr
		Dim oGerConfiguracoesUAU As New Comp.GerConfiguracoesUAU
		oTransaction = DAL.TransactionMgr.ThreadTransactionMgr()

           Try
               Dim intCodCorretorProspect As Integer = -1
               Dim intCodCorretorProspectCorresp As Integer = -1
               Dim oLocalAtendimentoFila As New Repositorio.LocalAtendimentoFila
               Dim oLocalAtendimentoFilaCorretor As New Repositorio.LocalAtendimentoFilaCorretor
               Dim oProspect As New Repositorio.Prospect
               Dim oProspectHistoricoRespons As New Repositorio.ProspectHistoricoRespons
               Dim oProspectHistHistoricoResponsInfo As New Repositorio.ProspectHistoricoResponsInfo
               Dim oGerProspect As New Comp.GerProspect
               Dim GerLocalAtendimentoFila As New GerLocalAtendimentoFila
               Dim lngNumProspectConj As Integer = -1
               Dim intCodCorretorProspectConj As Integer = -1

               oTransaction.BeginTransaction()
               ' The stand and its brokers are locked before any read, so two arrivals at the
               ' same stand cannot both pick the same first free broker.
               TravarTabelasStandFilaAtendimento(NumStd_sfc, DataCadStd_sfc)
               oLocalAtendimentoFila = ConsultarLocalAtendimentoFilaPorChave(GerLocalAtendimentoFila.EnumOrderStand.ChaveStand, GerLocalAtendimentoFila.EnumConsultaStatusStand.Todos, NumStd_sfc, DataCadStd_sfc)
               If Not oLocalAtendimentoFila.DefaultView.EOF Then
                   ' AtInat_std is read as a Boolean and mapped to EnumStatusStand before the
                   ' comparison.
                   If RetornaValorStatusLocalAtendimentoFila(oLocalAtendimentoFila.DefaultView("AtInat_std").Value) = GerLocalAtendimentoFila.EnumStatusStand.Inativo Then
                       oTransaction.RollbackTransaction()
                       Throw New ExceptionValidacaoUAU("O Stand " & NumStd_sfc & ", data de cadastro " & DataCadStd_sfc & " esta inativo." & Environment.NewLine & Environment.NewLine & _
                      "Não será possível vincular o prospect ao corretor na fila de atendimento!")
                   End If
               Else
                   oTransaction.RollbackTransaction()
                   Throw New ExceptionValidacaoUAU("O Stand " & NumStd_sfc & ", data de cadastro " & DataCadStd_sfc & " não foi localizado." & Environment.NewLine & Environment.NewLine & _
                  "Não será possível vincular o prospect ao corretor na fila de atendimento!")
               End If

               oProspect = oGerProspect.ConsultarProspectPorChave(NumPptAtend_sfc)
               'Captura o corretor responsável na entrevista
               If Not oProspect.IsColumnNull("CodPesRespons_ppt") Then
                   intCodCorretorProspect = oProspect.DefaultView("CodPesRespons_ppt").Value
                   ' Looks for today's row in an active stand where the current responsible
                   ' broker is busy with this same prospect. A hit means that broker is released
                   ' at the end, once the new broker is set.
                   oLocalAtendimentoFilaCorretor = ConsultarLocalAtendimentoFilaCorretorPorCorretorDataProspect(GerLocalAtendimentoFila.EnumOrderFilaCorretor.ChaveStand, _
                                                                                                              GerLocalAtendimentoFila.EnumConsultaStatusStand.Ativo, _
                                                                                                              GerLocalAtendimentoFila.EnumConsultaStatusStandFilaCorretor.Ocupado, _
                                                                                                              CDate(Date.Today.ToString("dd/MM/yyyy")), intCodCorretorProspect, NumPptAtend_sfc)
                   If Not oLocalAtendimentoFilaCorretor.DefaultView.EOF Then
                       ' This holds the stand number of the row found, not a broker code. The
                       ' release at the end passes it as the stand.
                       intCodCorretorProspectCorresp = oLocalAtendimentoFilaCorretor.DefaultView("NumStd_sfc").Value
                   End If
               End If

               ' -1 means no broker was chosen. The first free broker of the stand by order is
               ' taken, together with its current order.
               If CodPes_sfc.Equals(-1) Then
                   CodPes_sfc = ConsultarPrimeiroCorretorLive(NumStd_sfc, DataCadStd_sfc)
                   If CodPes_sfc.Equals(-1) Then
                       oTransaction.RollbackTransaction()
                       Throw New ExceptionValidacaoUAU("Não há corretor disponível no stand " & NumStd_sfc & ", data de cadastro " & DataCadStd_sfc & "." & Environment.NewLine & Environment.NewLine & _
                      "Não será possível vincular o prospect ao corretor na fila de atendimento!")
                   End If
                   Ordem_sfc = ConsultarOrdemCorretorFilaAtendimento(NumStd_sfc, DataCadStd_sfc, CodPes_sfc)
               End If

               ' A broker not found in this stand reads as Livre here, because the status lookup
               ' returns 0 when there is no row.
               If ConsultarStatusCorretorFilaAtendimento(NumStd_sfc, DataCadStd_sfc, CodPes_sfc) = EnumStatusStandFilaCorretor.Ocupado Then
                   oTransaction.RollbackTransaction()
                   Throw New ExceptionValidacaoUAU("O corretor " & CodPes_sfc & " não está disponível para atendimento." & Environment.NewLine & Environment.NewLine & _
             "Não será possível vincular o prospect ao corretor na fila de atendimento!")
               End If
               ' This runs before the status change, so the chosen broker is still Livre and is
               ' shifted along with those after it. When the caller supplies CodPes_sfc,
               ' Ordem_sfc must be that broker's current order, because the shift uses the value
               ' as given.
               OcuparPosicaoFilaAtendimento(NumStd_sfc, DataCadStd_sfc, Ordem_sfc)
               ' Marks the broker Ocupado. Through the status update, it also records the
               ' prospect and the start time on the broker row.
               AlterarStatusLocalAtendimentoFilaCorretor(GerLocalAtendimentoFila.EnumStatusStandFilaCorretor.Ocupado, NumStd_sfc, DataCadStd_sfc, CodPes_sfc, NumPptAtend_sfc)

               ' Runs only when the prospect already had a responsible broker and that broker is
               ' changing. The old broker's history entry is closed with today as the end date,
               ' under the current user.
               If Not intCodCorretorProspect.Equals(-1) And Not intCodCorretorProspect.Equals(CodPes_sfc) Then
                   oProspectHistoricoRespons = oGerProspect.ConsultarHistoricoResponsPorProspect(NumPptAtend_sfc, intCodCorretorProspect, True)
                   If Not oProspectHistoricoRespons.DefaultView.EOF Then
                       oProspectHistHistoricoResponsInfo.Num_phr = oProspectHistoricoRespons.DefaultView("Num_phr").Value
                       oProspectHistHistoricoResponsInfo.NumProsp_phr = NumPptAtend_sfc
                       oProspectHistHistoricoResponsInfo.CodPesRespons_phr = intCodCorretorProspect
                       ' The entry keeps its original start date; only the end date, note and
                       ' user change.
                       oProspectHistHistoricoResponsInfo.DataCad_phr = oProspectHistoricoRespons.DefaultView("DataCad_phr").Value
                       oProspectHistHistoricoResponsInfo.DataFim_phr = CDate(DateTime.Today.ToString("dd/MM/yyyy"))
                       oProspectHistHistoricoResponsInfo.Obs_phr = "Troca de responsável pela fila de atendimento"
                       oProspectHistHistoricoResponsInfo.UsrCad_phr = UsrCad_phr
                       oGerProspect.AlterarProspectHistoricoRespons(oProspectHistHistoricoResponsInfo)
                   End If
               End If

               ' Spouse handling runs only when this setting reads exactly "Não", meaning a
               ' couple must share one responsible broker. Any other value, including the "-1"
               ' default, leaves the spouse untouched.
               If oGerConfiguracoesUAU.ConsultarConfigGerais("ConfGeral", "WResponsaveisDiferentes", "-1") = "Não" Then 'se for sim ele pode ter responsaveis diferentes esta opcao define se os responsaveis do casal devem ser os mesmo ou nao 
                   oProspect = oGerProspect.ConsultarConjugeProspect(NumPptAtend_sfc)
                   If oProspect.RowCount > 0 Then
                       lngNumProspectConj = oProspect.Num_ppt
                       intCodCorretorProspectConj = IIf(oProspect.IsColumnNull("CodPesRespons_ppt"), -1, oProspect.CodPesRespons_ppt)
                   End If

               End If

               ' The spouse's entry is closed only when a spouse was found, has a responsible
               ' broker, and that broker differs from the new one.
               If lngNumProspectConj > -1 And Not intCodCorretorProspectConj.Equals(-1) And Not intCodCorretorProspectConj.Equals(CodPes_sfc) Then
                   oProspectHistoricoRespons = oGerProspect.ConsultarHistoricoResponsPorProspect(lngNumProspectConj, intCodCorretorProspectConj, True)
                   If oProspectHistoricoRespons.RowCount > 0 Then
                       ' This fills the same info object used for the prospect above. Every field
                       ' is overwritten here, so nothing from the prospect's entry carries over.
                       oProspectHistHistoricoResponsInfo.NumProsp_phr = oProspectHistoricoRespons.DefaultView("NumProsp_phr").Value
                       oProspectHistHistoricoResponsInfo.Num_phr = oProspectHistoricoRespons.DefaultView("Num_phr").Value
                       oProspectHistHistoricoResponsInfo.CodPesRespons_phr = oProspectHistoricoRespons.DefaultView("CodPesRespons_phr").Value
                       oProspectHistHistoricoResponsInfo.DataCad_phr = oProspectHistoricoRespons.DefaultView("DataCad_phr").Value
                       oProspectHistHistoricoResponsInfo.DataFim_phr = CDate(DateTime.Today.ToString("dd/MM/yyyy"))
                       oProspectHistHistoricoResponsInfo.Obs_phr = "Troca de responsável pela fila de atendimento, pois o cônjuge teve o responsável alterado."
                       ' The spouse's entry keeps the user read from that entry, not UsrCad_phr.
                       oProspectHistHistoricoResponsInfo.UsrCad_phr = oProspectHistoricoRespons.DefaultView("UsrCad_phr").Value
                       oGerProspect.AlterarProspectHistoricoRespons(oProspectHistHistoricoResponsInfo)
                   End If
               End If
               ' The last flag is True whenever the new broker differs from the previous one,
               ' including when there was none (-1).
               oGerProspect.DefinirResponsavel(CodPes_sfc, NumPptAtend_sfc, UsrCad_phr, Not intCodCorretorProspect.Equals(CodPes_sfc), GerProspect.GerarHistPara.Todos)

               ' Frees the previous responsible broker from today's stand where it was serving
               ' this prospect. A shtOrdemCorretorResp of -1 puts that broker at the end of the
               ' queue; any other value reinserts it at that position.
               If Not intCodCorretorProspect.Equals(-1) And Not intCodCorretorProspectCorresp.Equals(-1) Then
                   LiberarCorretorFila(intCodCorretorProspectCorresp, CDate(DateTime.Today.ToString("dd/MM/yyyy")), intCodCorretorProspect, shtOrdemCorretorResp)
               End If

               oTransaction.CommitTransaction()
               ' This is written only after the commit, so on any failure the caller's variable
               ' keeps the value it passed in.
               intCodCorretorResp = CodPes_sfc
           Catch ex As Exception
               oTransaction.RollbackTransaction()
               Throw ex
           End Try
       End Sub

	''' <summary>
	''' Responsável por liberar/devolver para a fila de atendimento um corretor que foi selecionado para atender um prospect
	''' </summary>
	''' <param name="NumStd_sfc">o numero de identificação principal do stand</param>
	''' <param name="DataCadStd_sfc">A data de cadastro do stand</param>
	''' <param name="CodPes_sfc">O código da pessoa que identifica o corretor</param>
	''' <param name="shtQualPosicao">a ordem que o corretor está na lista da fila de atendimento</param>
	''' <remarks></remarks>
	Public Sub LiberarCorretorFila( _
	 ByVal NumStd_sfc As Integer, _
	 ByVal DataCadStd_sfc As DateTime, _
	 ByVal CodPes_sfc As Integer, _
	 Optional ByVal shtQualPosicao As Int16 = -1)
		Dim oTransaction As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr

		Try
			Dim shtNuloN1 As Short = -1
			Dim oLocalAtendimentoFila As New Repositorio.LocalAtendimentoFila
			Dim oLocalAtendimentoFilaCorretor As New Repositorio.LocalAtendimentoFilaCorretor

			oTransaction.BeginTransaction()
			' Locks before reading status and order, for the same reason as in
			' VincularCorretorFila.
			TravarTabelasStandFilaAtendimento(NumStd_sfc, DataCadStd_sfc)
			oLocalAtendimentoFila = ConsultarLocalAtendimentoFilaPorChave(GerLocalAtendimentoFila.EnumOrderStand.ChaveStand, GerLocalAtendimentoFila.EnumConsultaStatusStand.Todos, NumStd_sfc, DataCadStd_sfc)
			If Not oLocalAtendimentoFila.DefaultView.EOF Then
				If RetornaValorStatusLocalAtendimentoFila(oLocalAtendimentoFila.DefaultView("AtInat_std").Value) = GerLocalAtendimentoFila.EnumStatusStand.Inativo Then
					oTransaction.RollbackTransaction()
					Throw New ExceptionValidacaoUAU("O Stand " & NumStd_sfc & ", data de cadastro " & DataCadStd_sfc & " esta inativo." & Environment.NewLine & Environment.NewLine & _
                      "Não será possível vincular o prospect ao corretor na fila de atendimento!")
				End If
			Else
				oTransaction.RollbackTransaction()
				Throw New ExceptionValidacaoUAU("O Stand " & NumStd_sfc & ", data de cadastro " & DataCadStd_sfc & " não foi localizado." & Environment.NewLine & Environment.NewLine & _
                  "Não será possível vincular o prospect ao corretor na fila de atendimento!")
			End If

			' Only a busy broker can be released. A broker missing from the stand reads as
			' Livre, so it is rejected too.
			If ConsultarStatusCorretorFilaAtendimento(NumStd_sfc, DataCadStd_sfc, CodPes_sfc) = EnumStatusStandFilaCorretor.Livre Then
				oTransaction.RollbackTransaction()
				Throw New ExceptionValidacaoUAU("O corretor " & CodPes_sfc & " já esta disponível para atendimento." & Environment.NewLine & Environment.NewLine & _
				  "Não será possível liberar o corretor na fila de atendimento!")
			End If
			'caso seja nulo e porque é para colocar no final da fila
			If shtQualPosicao.Equals(shtNuloN1) Then
				' End of the queue is the highest free order plus one. It is read while this
				' broker is still Ocupado, so its own row is not counted. Free brokers at 1 to
				' 4 put it at 5. With no free broker the maximum reads as 0 and it goes to 1.
				shtQualPosicao = ConsultarMaiorPosicaoLivreFilaAtendimento(NumStd_sfc, DataCadStd_sfc, GerLocalAtendimentoFila.EnumStatusStandFilaCorretor.Livre) + 1
				AlterarOrdemLocalAtendimentoFilaCorretor(NumStd_sfc, DataCadStd_sfc, CodPes_sfc, shtQualPosicao)
				AlterarStatusLocalAtendimentoFilaCorretor(GerLocalAtendimentoFila.EnumStatusStandFilaCorretor.Livre, NumStd_sfc, DataCadStd_sfc, CodPes_sfc)
			Else
				' These three steps must run in this order. The shift runs while the returning
				' broker is still Ocupado, so its own row is not pushed. Only after that is
				' the broker set Livre and given the opened slot.
				LiberarPosicaoFilaAtendimento(NumStd_sfc, DataCadStd_sfc, shtQualPosicao)
				AlterarStatusLocalAtendimentoFilaCorretor(GerLocalAtendimentoFila.EnumStatusStandFilaCorretor.Livre, NumStd_sfc, DataCadStd_sfc, CodPes_sfc)
				AlterarOrdemLocalAtendimentoFilaCorretor(NumStd_sfc, DataCadStd_sfc, CodPes_sfc, shtQualPosicao)
			End If

			oTransaction.CommitTransaction()
		Catch ex As Exception
			oTransaction.RollbackTransaction()
			Throw ex
		End Try
	End Sub

	''' <summary>
	''' Permite mover um corretor dentro da fila de atendimento
	''' </summary>
	''' <param name="NumStd_sfc">o numero de identificação principal do stand</param>
	''' <param name="DataCadStd_sfc">A data de cadastro do stand</param>
	''' <param name="CodPes_sfc">O código da pessoa que identifica o corretor</param>
	''' <param name="Ordem_sfc">nova ordem do corretor que sendo movido</param>
	''' <param name="shtQualPosicao">Qual a posição que o corretor será inserido</param>
	''' <remarks></remarks>
	Public Sub MoverCorretorFila( _
	 ByVal NumStd_sfc As Integer, _
	 ByVal DataCadStd_sfc As Date, _
	 ByVal CodPes_sfc As Integer, _
	 ByVal Ordem_sfc As Int16, _
	 Optional ByVal shtQualPosicao As Int16 = -1)

		Dim oTransaction As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr

		Try
			Dim shtNuloN1 As Short = -1
			Dim oLocalAtendimentoFila As New Repositorio.LocalAtendimentoFila

			oTransaction.BeginTransaction()
			TravarTabelasStandFilaAtendimento(NumStd_sfc, DataCadStd_sfc)
			oLocalAtendimentoFila = ConsultarLocalAtendimentoFilaPorChave(GerLocalAtendimentoFila.EnumOrderStand.ChaveStand, GerLocalAtendimentoFila.EnumConsultaStatusStand.Todos, NumStd_sfc, DataCadStd_sfc)
			If Not oLocalAtendimentoFila.DefaultView.EOF Then
				If RetornaValorStatusLocalAtendimentoFila(oLocalAtendimentoFila.DefaultView("AtInat_std").Value) = GerLocalAtendimentoFila.EnumStatusStand.Inativo Then
					oTransaction.RollbackTransaction()
					Throw New ExceptionValidacaoUAU("O Stand " & NumStd_sfc & ", data de cadastro " & DataCadStd_sfc & " esta inativo." & Environment.NewLine & Environment.NewLine & _
                      "Não será possível vincular o prospect ao corretor na fila de atendimento!")
				End If
			Else
				oTransaction.RollbackTransaction()
				Throw New ExceptionValidacaoUAU("O Stand " & NumStd_sfc & ", data de cadastro " & DataCadStd_sfc & " não foi localizado." & Environment.NewLine & Environment.NewLine & _
                  "Não será possível vincular o prospect ao corretor na fila de atendimento!")
			End If

			' Only a free broker can be moved, because the order shifts touch Livre rows only.
			If ConsultarStatusCorretorFilaAtendimento(NumStd_sfc, DataCadStd_sfc, CodPes_sfc) = EnumStatusStandFilaCorretor.Ocupado Then
				oTransaction.RollbackTransaction()
				Throw New ExceptionValidacaoUAU("O corretor " & CodPes_sfc & " não está disponível para atendimento." & Environment.NewLine & Environment.NewLine & _
             "Não será possível alterar a ordem do corretor na fila de atendimento!")
			End If
			'caso seja nulo e porque é para colocar no final da fila
			If shtQualPosicao.Equals(shtNuloN1) Then
				' Closes the gap at the broker's current place first. Ordem_sfc must be that
				' current order. The broker is Livre, so it moves down by one with the rest,
				' and its order is rewritten below.
				OcuparPosicaoFilaAtendimento(NumStd_sfc, DataCadStd_sfc, Ordem_sfc)
				' Example: free brokers at 1, 2, 3, and the one at 1 is sent to the end. The
				' shift gives 0, 1, 2, the maximum is 2, and the mover gets 3, so the queue
				' reads 1, 2, 3 again.
				shtQualPosicao = ConsultarMaiorPosicaoLivreFilaAtendimento(NumStd_sfc, DataCadStd_sfc, GerLocalAtendimentoFila.EnumStatusStandFilaCorretor.Livre) + 1
				AlterarOrdemLocalAtendimentoFilaCorretor(NumStd_sfc, DataCadStd_sfc, CodPes_sfc, shtQualPosicao)
			Else
				OcuparPosicaoFilaAtendimento(NumStd_sfc, DataCadStd_sfc, Ordem_sfc)
				' Then a slot is reopened at the target. Example: free brokers at 1, 2, 3, 4,
				' moving the one at 4 to position 2. The first shift gives 1, 2, 3, 3, this
				' one gives 1, 3, 4, 4, and the write below sets the mover to 2.
				LiberarPosicaoFilaAtendimento(NumStd_sfc, DataCadStd_sfc, shtQualPosicao)
				AlterarOrdemLocalAtendimentoFilaCorretor(NumStd_sfc, DataCadStd_sfc, CodPes_sfc, shtQualPosicao)
			End If

			oTransaction.CommitTransaction()
		Catch ex As Exception
			oTransaction.RollbackTransaction()
			Throw ex
		End Try
	End Sub

	''' <summary>
	''' Consulta todos os corretores que estão dentro da Hierarquia Integrante que ainda não estão vinculados a um stand do dia atual (DataCad_std)-
	'''- ou que já estão vinculados a strCodPesSelec, este último caso é utilizado para exibir o(s) corretor(es) que já estão vinculados ao stand
	''' </summary>
	''' <param name="DataCad_std">A data de cadastro do stand</param>
	''' <param name="strCodPesSelec">uma string com os IDs dos corretores já selecionados</param>
	''' <remarks></remarks>
	''' <history>
	''' 	09/04/2008	Criado
	''' </history>
	Public Function ConsultarCorretorStandAtendimento(ByVal DataCad_std As Date, Optional ByVal strCodPesSelec As String = "", Optional ByVal intNumStand As Integer = -1) As UAUADODB.Recordset
		Dim oPessoas As New Repositorio.Pessoas

		Try
			'Objeto usado para montar a Query na mão (devido a restrição do Syscache de Valores Foras de Joins)
			Dim oStringSQL As New Text.StringBuilder
			oStringSQL.Append("SELECT DISTINCT Cod_pes, Nome_pes")
			oStringSQL.Append(" FROM " & oPessoas.QuerySource)
			oStringSQL.Append(" INNER JOIN HierarquiaIntegrante")
			oStringSQL.Append(" ON Pessoas.Cod_pes = HierarquiaIntegrante.CodPes_hqi")
			oStringSQL.Append(" LEFT JOIN LocalAtendimentoFilaCorretor")
			oStringSQL.Append(" ON Pessoas.Cod_pes = LocalAtendimentoFilaCorretor.CodPes_sfc")
			oStringSQL.Append(" WHERE (NumStd_sfc IS NULL")
			' Keeps people with no stand link, people linked to this stand on this date, and
			' people linked only on other dates. The DISTINCT above collapses the repeated
			' rows that several links produce.
			oStringSQL.Append(" OR (NumStd_sfc = " & intNumStand & " AND DataCadStd_sfc = '" & DataCad_std.ToString("MM/dd/yyyy") & "')")
			oStringSQL.Append(" OR (NumStd_sfc IS NOT NULL AND DataCadStd_sfc <> '" & DataCad_std.ToString("MM/dd/yyyy") & "'))")

			If Not strCodPesSelec.Trim.Equals("") Then
				'Somente códigos numéricos são aceitos na lista
				Dim lstCodPes As New List(Of String)
				' strCodPesSelec is a comma list. Each item is trimmed and stripped of single
				' quotes, and any item that is not an integer is dropped. Example: "'12',
				' 7,abc" gives NOT IN(12, 7). If nothing is left, no exclusion is added.
				For Each strCod As String In strCodPesSelec.Split(","c)
					Dim intCod As Integer
					If Integer.TryParse(strCod.Trim.Trim("'"c), intCod) Then
						lstCodPes.Add(intCod.ToString)
					End If
				Next
				If lstCodPes.Count > 0 Then
					oStringSQL.Append(" AND (Cod_pes NOT IN(" & String.Join(", ", lstCodPes) & "))")
				End If
			End If
			oStringSQL.Append(" AND NOT EXISTS (")
			oStringSQL.Append("SELECT CodPes_sfc")
			oStringSQL.Append(" FROM LocalAtendimentoFilaCorretor")
			' Removes anyone linked to a different stand on this date. With the default
			' intNumStand of -1 no stand matches, so everyone linked to any stand that day is
			' removed.
			oStringSQL.Append(" WHERE NumStd_sfc <> " & intNumStand)
			oStringSQL.Append(" AND DataCadStd_sfc = '" & DataCad_std.ToString("MM/dd/yyyy") & "'")
			oStringSQL.Append(" AND Cod_pes = CodPes_sfc)")

			Return oPessoas.LoadSqlRecordset("SELECT * FROM (" & oStringSQL.ToString & ") As " & oPessoas.QuerySource, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
		Catch ex As Exception
			Throw ex
		End Try
	End Function


	''' <summary>
	''' Consulta o código do corretor da fila de atendimento primeiro corretor da fila de atendimento com status ativo (livre).
	''' </summary>
	''' <param name="NumStd_sfc">o numero de identificação principal do stand</param>
	''' <param name="DataCadStd_sfc">A data de cadastro do stand</param>
	''' <remarks></remarks>
	Public Function ConsultarPrimeiroCorretorLive( _
	 ByVal NumStd_sfc As Integer, _
	 ByVal DataCadStd_sfc As DateTime) As Integer

		Try
			Dim oLocalAtendimentoFilaCorretor As New Repositorio.LocalAtendimentoFilaCorretor
			Dim intCodPes As Integer = -1

			' Top 1 with Ordem ascending returns the free broker at the head of the queue. The
			' result is -1 when the stand has no free broker.
			oLocalAtendimentoFilaCorretor.Query.Top = 1
			oLocalAtendimentoFilaCorretor.Where.NumStd_sfc.Operator = DAL.WhereParameter.Operand.Equal
			oLocalAtendimentoFilaCorretor.Where.NumStd_sfc.Value = NumStd_sfc
			oLocalAtendimentoFilaCorretor.Where.DataCadStd_sfc.Operator = DAL.WhereParameter.Operand.Equal
			oLocalAtendimentoFilaCorretor.Where.DataCadStd_sfc.Value = DataCadStd_sfc
			oLocalAtendimentoFilaCorretor.Where.Status_sfc.Operator = DAL.WhereParameter.Operand.Equal
			oLocalAtendimentoFilaCorretor.Where.Status_sfc.Value = GerLocalAtendimentoFila.EnumStatusStandFilaCorretor.Livre
			oLocalAtendimentoFilaCorretor.Query.AddOrderBy("Ordem_sfc", DAL.WhereParameter.Dir.ASC)
			oLocalAtendimentoFilaCorretor.Query.Load()

			If Not oLocalAtendimentoFilaCorretor.DefaultView.EOF Then
				intCodPes = oLocalAtendimentoFilaCorretor.DefaultView("CodPes_sfc").Value
			End If

			Return intCodPes
		Catch ex As Exception
			Throw ex
		End Try
	End Function

	''' <summary>
	''' Consulta o número de ordem de um corretor na fila de atendimento.
	''' </summary>
	''' <param name="NumStd_sfc">o numero de identificação principal do stand</param>
	''' <param name="DataCadStd_sfc">A data de cadastro do stand</param>
	''' <param name="CodPes_sfc">O código de pessoa que identifica o corretor</param>
	''' <remarks></remarks>
	''' <returns>Retorna a coluna Ordem_sfc do LocalAtendimentoFilaCorretor</returns>
	Public Function ConsultarOrdemCorretorFilaAtendimento( _
	ByVal NumStd_sfc As Integer, _
	 ByVal DataCadStd_sfc As DateTime, _
	 ByVal CodPes_sfc As Integer) As Integer
		Try
			Dim oLocalAtendimentoFilaCorretor As New Repositorio.LocalAtendimentoFilaCorretor

			oLocalAtendimentoFilaCorretor.Query.AddResultColumn("Ordem_sfc")
			oLocalAtendimentoFilaCorretor.Where.NumStd_sfc.Operator = DAL.WhereParameter.Operand.Equal
			oLocalAtendimentoFilaCorretor.Where.NumStd_sfc.Value = NumStd_sfc
			oLocalAtendimentoFilaCorretor.Where.DataCadStd_sfc.Operator = DAL.WhereParameter.Operand.Equal
			oLocalAtendimentoFilaCorretor.Where.DataCadStd_sfc.Value = DataCadStd_sfc
			oLocalAtendimentoFilaCorretor.Where.CodPes_sfc.Operator = DAL.WhereParameter.Operand.Equal
			oLocalAtendimentoFilaCorretor.Where.CodPes_sfc.Value = CodPes_sfc
			oLocalAtendimentoFilaCorretor.Query.Load()

			If Not oLocalAtendimentoFilaCorretor.DefaultView.EOF Then
				Return oLocalAtendimentoFilaCorretor.DefaultView("Ordem_sfc").Value
			Else
				' -1 when the broker is not in this stand.
				Return -1
			End If
		Catch ex As Exception
			Throw ex
		End Try

	End Function

	''' <summary>
	''' Consulta o status de um corretor na fila de atendimento.
	''' </summary>
	''' <param name="NumStd_sfc">o numero de identificação principal do stand</param>
	''' <param name="DataCadStd_sfc">A data de cadastro do stand</param>
	''' <param name="CodPes_sfc">O código de pessoa que identifica o corretor</param>
	''' <remarks></remarks>
	''' <returns>0 para livre e 1 para ocupado</returns>
	Public Function ConsultarStatusCorretorFilaAtendimento( _
	ByVal NumStd_sfc As Integer, _
	 ByVal DataCadStd_sfc As DateTime, _
	 ByVal CodPes_sfc As Integer) As Byte
		Try
			Dim oLocalAtendimentoFilaCorretor As New Repositorio.LocalAtendimentoFilaCorretor

			oLocalAtendimentoFilaCorretor.Query.AddResultColumn("Status_sfc")
			oLocalAtendimentoFilaCorretor.Where.NumStd_sfc.Operator = DAL.WhereParameter.Operand.Equal
			oLocalAtendimentoFilaCorretor.Where.NumStd_sfc.Value = NumStd_sfc
			oLocalAtendimentoFilaCorretor.Where.DataCadStd_sfc.Operator = DAL.WhereParameter.Operand.Equal
			oLocalAtendimentoFilaCorretor.Where.DataCadStd_sfc.Value = DataCadStd_sfc
			oLocalAtendimentoFilaCorretor.Where.CodPes_sfc.Operator = DAL.WhereParameter.Operand.Equal
			oLocalAtendimentoFilaCorretor.Where.CodPes_sfc.Value = CodPes_sfc
			oLocalAtendimentoFilaCorretor.Query.Load()

			If Not oLocalAtendimentoFilaCorretor.DefaultView.EOF Then
				Return oLocalAtendimentoFilaCorretor.DefaultView("Status_sfc").Value
			Else
				' No row gives 0, the value of Livre, so a broker missing from the stand looks
				' free to every caller.
				Return 0
			End If
		Catch ex As Exception
			Throw ex
		End Try

	End Function

	''' <summary>
	''' Consulta a maior posição livre que possui um corretor unico dentro da fila de atendimento.
	''' </summary>
	''' <param name="NumStd_sfc">o numero de identificação principal do stand</param>
	''' <param name="DataCadStd_sfc">A data de cadastro do stand</param>
	''' <param name="EnumStatus">o status para consultar a maxima posição</param>
	''' <remarks></remarks>
	''' <returns>Retorna a coluna Ordem_sfc do LocalAtendimentoFilaCorretor</returns>
	Public Function ConsultarMaiorPosicaoLivreFilaAtendimento( _
	ByVal NumStd_sfc As Integer, _
	 ByVal DataCadStd_sfc As DateTime, _
	 ByVal EnumStatus As GerLocalAtendimentoFila.EnumStatusStandFilaCorretor) As Short
		Try
			'-1 indica que a consulta não retornou registros
			Dim intMaxPosicaoLivre As Short = -1
			Dim oLocalAtendimentoFilaCorretor As New Repositorio.LocalAtendimentoFilaCorretor

			oLocalAtendimentoFilaCorretor.Aggregate.Ordem_sfc.Function = DAL.AggregateParameter.Func.Max
			oLocalAtendimentoFilaCorretor.Aggregate.Ordem_sfc.Alias = "MaxOrdem"
			oLocalAtendimentoFilaCorretor.Where.NumStd_sfc.Operator = DAL.WhereParameter.Operand.Equal
			oLocalAtendimentoFilaCorretor.Where.NumStd_sfc.Value = NumStd_sfc
			oLocalAtendimentoFilaCorretor.Where.DataCadStd_sfc.Operator = DAL.WhereParameter.Operand.Equal
			oLocalAtendimentoFilaCorretor.Where.DataCadStd_sfc.Value = DataCadStd_sfc
			oLocalAtendimentoFilaCorretor.Where.Status_sfc.Operator = DAL.WhereParameter.Operand.Equal
			oLocalAtendimentoFilaCorretor.Where.Status_sfc.Value = EnumStatus
			oLocalAtendimentoFilaCorretor.Query.Load()

			If Not oLocalAtendimentoFilaCorretor.DefaultView.EOF Then
				' A MAX over no matching rows comes back NULL. That reads as 0, so callers
				' that add 1 place the broker at position 1.
				If oLocalAtendimentoFilaCorretor.IsColumnNull("MaxOrdem") Then
					intMaxPosicaoLivre = 0
				Else
					intMaxPosicaoLivre = oLocalAtendimentoFilaCorretor.DefaultView("MaxOrdem").Value
				End If
			End If

			Return intMaxPosicaoLivre
		Catch ex As Exception
			Throw ex
		End Try
	End Function

	''' <summary>
	'''  Retorna se existe corretor com vínculo na fila de atendimento para a data atual de cad. Do stand (DataCadStd_sfc)
	''' </summary>
	''' <param name="DataCadStd_sfc">A data de cadastro do stand</param>
	''' <returns>Booleano indicando se o corretor tem vínculo ou não</returns>
	''' <remarks></remarks>
	Public Function ExisteCorretorFilaAtendimento(ByVal DataCadStd_sfc As DateTime, ByVal CodPes_sfc As Integer) As Boolean
		Try
			Dim oLocalAtendimentoFilaCorretor As New Repositorio.LocalAtendimentoFilaCorretor

			' Matches the broker in any stand, of any status, on that date.
			oLocalAtendimentoFilaCorretor.Where.DataCadStd_sfc.Operator = DAL.WhereParameter.Operand.Equal
			oLocalAtendimentoFilaCorretor.Where.DataCadStd_sfc.Value = DataCadStd_sfc
			oLocalAtendimentoFilaCorretor.Where.CodPes_sfc.Operator = DAL.WhereParameter.Operand.Equal
			oLocalAtendimentoFilaCorretor.Where.CodPes_sfc.Value = CodPes_sfc
			oLocalAtendimentoFilaCorretor.Query.Load()

			Return Not oLocalAtendimentoFilaCorretor.DefaultView.EOF
		Catch ex As Exception
			Throw ex
		End Try
	End Function

	''' <summary>
	''' Insere um novo local da fila de atendimento.
	''' </summary>
	''' <param name="info">Objeto contendo os dados do novo local da fila de atendimento.</param>
	''' <remarks>Na inserção dos dados, o espaço dos campos nulos deve ser ignorado automaticamente pela função. Ou seja, caso seja passado
	''' nulo para um campo, o campo deve ser inserido com nulo.</remarks>
	''' <history>
	''' 	08/01/2009	Criado
	''' </history>
       Public Sub InserirLocalAtendimentoFila(ByVal info As Repositorio.LocalAtendimentoFilaInfo)
           Try
               Dim oLocalAtendimentoFila As New Repositorio.LocalAtendimentoFila
               oLocalAtendimentoFila.Insert(info)
           Catch ex As Exception
               Throw ex
           End Try
       End Sub

	''' <summary>
	''' Exclui um local da fila de atendimento
	''' </summary>
	''' <param name="Num_std">O número de identificação do local da fila de atendimento.</param>
	''' <param name="DataCad_std">A data de cadastro do local da fila de atendimento.</param>
	''' <remarks>
	''' </remarks>
	''' <history>
	''' 	08/01/2009	Criado
	''' </history>
       Public Sub ExcluirLocalAtendimentoFila(ByVal Num_std As Integer, ByVal DataCad_std As DateTime)
           Try
               Dim oLocalAtendimentoFila As New Repositorio.LocalAtendimentoFila
               ' Delete takes the date first, then the number.
               oLocalAtendimentoFila.Delete(DataCad_std, Num_std)
           Catch ex As Exception
               Throw ex
           End Try
       End Sub

	Public Sub ExcluirLocalAtendimentoFilaPorDataCadMenor(ByVal DataCad_std As DateTime)
		Try
			Dim strSQL As New System.Text.StringBuilder
			Dim oLocalAtendimentoFila As New Repositorio.LocalAtendimentoFila
			strSQL.Append("DELETE FROM " & oLocalAtendimentoFila.QuerySource)
			' Strictly earlier, so rows dated DataCad_std itself stay. The date is written
			' month first, as in the other SQL of this class.
			strSQL.Append(" WHERE DataCad_std < '" & DataCad_std.ToString("MM/dd/yyyy") & "'")

			oLocalAtendimentoFila.ExecuteSql(strSQL.ToString)
		Catch ex As Exception
			Throw ex
		End Try
	End Sub

	''' <summary>
	''' Altera os dados de um local da fila de atendimento.
	''' </summary>
	''' <param name="info">Objeto contendo os dados a serem alterados no local da fila de atendimento.</param>
	''' <remarks>Na alteração dos dados, o espaço dos campos nulos deve ser ignorado automaticamente pela função. Ou seja, caso seja passado
	''' nulo para um campo, o campo não deve ser atualizado.</remarks>
	''' <history>
	''' 	08/01/2009	Criado
	''' </history>
       Public Sub AlterarLocalAtendimentoFila(ByVal info As Repositorio.LocalAtendimentoFilaInfo)
           Try
               Dim oLocalAtendimentoFila As New Repositorio.LocalAtendimentoFila
               oLocalAtendimentoFila.Alter(info)
           Catch ex As Exception
               Throw ex
           End Try
       End Sub

	''' <summary>
	''' Consulta todos os locais da fila de atendimento existentes.
	''' </summary>
	''' <remarks>Para utilizado no controle de concorrência.</remarks>
	''' <history>
	''' 	08/01/2009	Criado
	''' </history>
	Public Function ConsultarLocalAtendimentoFila(ByVal EnumOrder As GerLocalAtendimentoFila.EnumOrderStand) As Repositorio.LocalAtendimentoFila
		Try
			Dim oLocalAtendimentoFila As New Repositorio.LocalAtendimentoFila

			oLocalAtendimentoFila = MontarObjetoLocalAtendimentoFila(oLocalAtendimentoFila)

			' An order value not listed here adds no ordering.
			Select Case EnumOrder
				Case GerLocalAtendimentoFila.EnumOrderStand.NumStand
					oLocalAtendimentoFila.Query.AddOrderBy("Num_std", DAL.WhereParameter.Dir.ASC)
				Case GerLocalAtendimentoFila.EnumOrderStand.DataCadStand
					oLocalAtendimentoFila.Query.AddOrderBy("DataCad_std", DAL.WhereParameter.Dir.ASC)
				Case GerLocalAtendimentoFila.EnumOrderStand.Descricao
					oLocalAtendimentoFila.Query.AddOrderBy("Descr_std", DAL.WhereParameter.Dir.ASC)
				Case GerLocalAtendimentoFila.EnumOrderStand.ChaveStand
					oLocalAtendimentoFila.Query.AddOrderBy("Num_std", DAL.WhereParameter.Dir.ASC)
					oLocalAtendimentoFila.Query.AddOrderBy("DataCad_std", DAL.WhereParameter.Dir.ASC)
				Case GerLocalAtendimentoFila.EnumOrderStand.DataCadNumStandDESC
					oLocalAtendimentoFila.Query.AddOrderBy("DataCad_std", DAL.WhereParameter.Dir.DESC)
					oLocalAtendimentoFila.Query.AddOrderBy("Num_std", DAL.WhereParameter.Dir.ASC)
			End Select

			oLocalAtendimentoFila.Query.Load()

			Return oLocalAtendimentoFila
		Catch ex As Exception
			Throw ex
		End Try
	End Function

	''' <summary>
	''' Consulta um local da fila de atendimento por sua chave.
	''' </summary>
	''' <param name="EnumOrder">A ordenação</param>
	''' <param name="EnumConsStatusStand">o status dos stand a ser consultado</param>
	''' <param name="Num_std">Numero de identificação principal do stand</param>
	''' <param name="DataCad_std">Data de cadastro do stand</param>
	''' <remarks></remarks>
	Public Function ConsultarLocalAtendimentoFilaPorChave(ByVal EnumOrder As GerLocalAtendimentoFila.EnumOrderStand, ByVal EnumConsStatusStand As GerLocalAtendimentoFila.EnumConsultaStatusStand, ByVal Num_std As Integer, ByVal DataCad_std As DateTime) As Repositorio.LocalAtendimentoFila
		Try
			Dim oLocalAtendimentoFila As New Repositorio.LocalAtendimentoFila

			oLocalAtendimentoFila = MontarObjetoLocalAtendimentoFila(oLocalAtendimentoFila)

			oLocalAtendimentoFila.Where.Num_std.Operator = DAL.WhereParameter.Operand.Equal
			oLocalAtendimentoFila.Where.Num_std.Value = Num_std
			oLocalAtendimentoFila.Where.DataCad_std.Operator = DAL.WhereParameter.Operand.Equal
			oLocalAtendimentoFila.Where.DataCad_std.Value = DataCad_std

			Select Case EnumConsStatusStand
				Case GerLocalAtendimentoFila.EnumConsultaStatusStand.Ativo
					oLocalAtendimentoFila.Where.AtInat_std.Operator = DAL.WhereParameter.Operand.Equal
					oLocalAtendimentoFila.Where.AtInat_std.Value = GerLocalAtendimentoFila.EnumStatusStand.Ativo
				Case GerLocalAtendimentoFila.EnumConsultaStatusStand.Inativo
					oLocalAtendimentoFila.Where.AtInat_std.Operator = DAL.WhereParameter.Operand.Equal
					oLocalAtendimentoFila.Where.AtInat_std.Value = GerLocalAtendimentoFila.EnumStatusStand.Inativo
				Case GerLocalAtendimentoFila.EnumConsultaStatusStand.Todos
					oLocalAtendimentoFila.Where.AtInat_std.Operator = DAL.WhereParameter.Operand.In
					oLocalAtendimentoFila.Where.AtInat_std.Value = GerLocalAtendimentoFila.EnumStatusStand.Ativo & ", " & GerLocalAtendimentoFila.EnumStatusStand.Inativo
			End Select

			Select Case EnumOrder
				Case GerLocalAtendimentoFila.EnumOrderStand.NumStand
					oLocalAtendimentoFila.Query.AddOrderBy("Num_std", DAL.WhereParameter.Dir.ASC)
				Case GerLocalAtendimentoFila.EnumOrderStand.DataCadStand
					oLocalAtendimentoFila.Query.AddOrderBy("DataCad_std", DAL.WhereParameter.Dir.ASC)
				Case GerLocalAtendimentoFila.EnumOrderStand.Descricao
					oLocalAtendimentoFila.Query.AddOrderBy("Descr_std", DAL.WhereParameter.Dir.ASC)
				Case GerLocalAtendimentoFila.EnumOrderStand.ChaveStand
					oLocalAtendimentoFila.Query.AddOrderBy("Num_std", DAL.WhereParameter.Dir.ASC)
					oLocalAtendimentoFila.Query.AddOrderBy("DataCad_std", DAL.WhereParameter.Dir.ASC)
				Case GerLocalAtendimentoFila.EnumOrderStand.DataCadNumStandDESC
					oLocalAtendimentoFila.Query.AddOrderBy("DataCad_std", DAL.WhereParameter.Dir.DESC)
					oLocalAtendimentoFila.Query.AddOrderBy("Num_std", DAL.WhereParameter.Dir.ASC)
			End Select

			oLocalAtendimentoFila.Query.Load()

			Return oLocalAtendimentoFila
		Catch ex As Exception
			Throw ex
		End Try
	End Function

	''' <summary>
	''' Consulta os locais da fila de atendimento pela data de cadastro.
	''' </summary>
	''' <param name="EnumOrder">A ordenação</param>
	''' <param name="EnumConsStatusStand">o status dos stand a ser consultado</param>
	''' <param name="DataCad_std">Data de cadastro do stand</param>
	''' <remarks></remarks>
	Public Function ConsultarLocalAtendimentoFilaPorDataCad(ByVal EnumOrder As GerLocalAtendimentoFila.EnumOrderStand, ByVal EnumConsStatusStand As GerLocalAtendimentoFila.EnumConsultaStatusStand, ByVal DataCad_std As DateTime) As Repositorio.LocalAtendimentoFila
		Try
			Dim oLocalAtendimentoFila As New Repositorio.LocalAtendimentoFila

			oLocalAtendimentoFila = MontarObjetoLocalAtendimentoFila(oLocalAtendimentoFila)

			oLocalAtendimentoFila.Where.DataCad_std.Operator = DAL.WhereParameter.Operand.Equal
			oLocalAtendimentoFila.Where.DataCad_std.Value = DataCad_std

			Select Case EnumConsStatusStand
				Case GerLocalAtendimentoFila.EnumConsultaStatusStand.Ativo
					oLocalAtendimentoFila.Where.AtInat_std.Operator = DAL.WhereParameter.Operand.Equal
					oLocalAtendimentoFila.Where.AtInat_std.Value = GerLocalAtendimentoFila.EnumStatusStand.Ativo
				Case GerLocalAtendimentoFila.EnumConsultaStatusStand.Inativo
					oLocalAtendimentoFila.Where.AtInat_std.Operator = DAL.WhereParameter.Operand.Equal
					oLocalAtendimentoFila.Where.AtInat_std.Value = GerLocalAtendimentoFila.EnumStatusStand.Inativo
				Case GerLocalAtendimentoFila.EnumConsultaStatusStand.Todos
					oLocalAtendimentoFila.Where.AtInat_std.Operator = DAL.WhereParameter.Operand.In
					oLocalAtendimentoFila.Where.AtInat_std.Value = GerLocalAtendimentoFila.EnumStatusStand.Ativo & ", " & GerLocalAtendimentoFila.EnumStatusStand.Inativo
			End Select

			Select Case EnumOrder
				Case GerLocalAtendimentoFila.EnumOrderStand.NumStand
					oLocalAtendimentoFila.Query.AddOrderBy("Num_std", DAL.WhereParameter.Dir.ASC)
				Case GerLocalAtendimentoFila.EnumOrderStand.DataCadStand
					oLocalAtendimentoFila.Query.AddOrderBy("DataCad_std", DAL.WhereParameter.Dir.ASC)
				Case GerLocalAtendimentoFila.EnumOrderStand.Descricao
					oLocalAtendimentoFila.Query.AddOrderBy("Descr_std", DAL.WhereParameter.Dir.ASC)
				Case GerLocalAtendimentoFila.EnumOrderStand.ChaveStand
					oLocalAtendimentoFila.Query.AddOrderBy("Num_std", DAL.WhereParameter.Dir.ASC)
					oLocalAtendimentoFila.Query.AddOrderBy("DataCad_std", DAL.WhereParameter.Dir.ASC)
				Case GerLocalAtendimentoFila.EnumOrderStand.DataCadNumStandDESC
					oLocalAtendimentoFila.Query.AddOrderBy("DataCad_std", DAL.WhereParameter.Dir.DESC)
					oLocalAtendimentoFila.Query.AddOrderBy("Num_std", DAL.WhereParameter.Dir.ASC)
			End Select

			oLocalAtendimentoFila.Query.Load()

			Return oLocalAtendimentoFila
		Catch ex As Exception
			Throw ex
		End Try
	End Function

	''' <summary>
	''' Retorna o status do local de atendimento
	''' </summary>
	''' <param name="Num_std">Numero de identificação principal do stand da fila de atendimento</param>
	''' <param name="DataCad_std">A data de cadastro do stand da fila de atendimento</param>
	''' <remarks></remarks>
	Public Function ConsultarStatusLocalAtendimentoFila( _
	ByVal Num_std As Integer, _
	ByVal DataCad_std As DateTime) As Byte
		Try
			' A stand that is not found reports Inativo.
			Dim bytStatus As Byte = Comp.GerLocalAtendimentoFila.EnumStatusStand.Inativo

			Dim LocalAtendimentoFila As New Repositorio.LocalAtendimentoFila

			LocalAtendimentoFila = MontarObjetoLocalAtendimentoFila(LocalAtendimentoFila)

			LocalAtendimentoFila.Query.AddResultColumn("AtInat_std")
			LocalAtendimentoFila.Where.Num_std.Operator = DAL.WhereParameter.Operand.Equal
			LocalAtendimentoFila.Where.Num_std.Value = Num_std
			LocalAtendimentoFila.Where.DataCad_std.Operator = DAL.WhereParameter.Operand.Equal
			LocalAtendimentoFila.Where.DataCad_std.Value = DataCad_std

			LocalAtendimentoFila.Query.Load()

			If Not LocalAtendimentoFila.DefaultView.EOF Then
				bytStatus = RetornaValorStatusLocalAtendimentoFila(LocalAtendimentoFila.DefaultView("AtInat_std").Value = True)
			End If

			Return bytStatus
		Catch ex As Exception
			Throw ex
		End Try
	End Function

	''' <summary>
	''' Insere um novo relacionamento entre corretor e fila de atendimento no UAU.
	''' </summary>
	''' <param name="info">Objeto contendo os dados do novo relacionamento entre corretor e fila de atendimento.</param>
	''' <remarks>Na inserção dos dados, o espaço dos campos nulos deve ser ignorado automaticamente pela função. Ou seja, caso seja passado
	''' nulo para um campo, o campo deve ser inserido com nulo.</remarks>
	''' <history>
	''' 	08/01/2009	Criado
	''' </history>
       Public Sub InserirLocalAtendimentoFilaCorretor(ByVal info As Repositorio.LocalAtendimentoFilaCorretorInfo)
           Try
               Dim oLocalAtendimentoFilaCorretor As New Repositorio.LocalAtendimentoFilaCorretor
               oLocalAtendimentoFilaCorretor.Insert(info)
           Catch ex As Exception
               Throw ex
           End Try
       End Sub

       ''' <summary>
       ''' Exclui um relacionamento entre corretor e fila de atendimento existente no UAU.
       ''' </summary>
       ''' <param name="NumStd_sfc">o numero de identificação principal do stand</param>
       ''' <param name="DataCadStd_sfc">A data de cadastro do stand</param>
       ''' <param name="CodPes_sfc">O código de pessoa que identifica o corretor</param>
       ''' <remarks></remarks>
       ''' <history>
       ''' 	08/01/2009	Criado
       ''' </history>
       Public Sub ExcluirLocalAtendimentoFilaCorretor(ByVal NumStd_sfc As Integer, ByVal DataCadStd_sfc As DateTime, ByVal CodPes_sfc As Integer)
           Try
               Dim oLocalAtendimentoFilaCorretor As New Repositorio.LocalAtendimentoFilaCorretor
               ' Delete takes the key as CodPes, DataCad, NumStd, which is not this method's
               ' parameter order.
               oLocalAtendimentoFilaCorretor.Delete(CodPes_sfc, DataCadStd_sfc, NumStd_sfc)
           Catch ex As Exception
               Throw ex
           End Try
       End Sub

       Public Sub ExcluirLocalAtendimentoFilaCorretorPorChaveStand(ByVal NumStd_sfc As Integer, ByVal DataCadStd_sfc As DateTime)
           Try
               Dim oLocalAtendimentoFilaCorretor As New Repositorio.LocalAtendimentoFilaCorretor
               oLocalAtendimentoFilaCorretor.Where.NumStd_sfc.Operator = DAL.WhereParameter.Operand.Equal
               oLocalAtendimentoFilaCorretor.Where.NumStd_sfc.Value = NumStd_sfc
               oLocalAtendimentoFilaCorretor.Where.DataCadStd_sfc.Operator = DAL.WhereParameter.Operand.Equal
               oLocalAtendimentoFilaCorretor.Where.DataCadStd_sfc.Value = DataCadStd_sfc

               ' Removes every broker row of that stand and date in one statement.
               oLocalAtendimentoFilaCorretor.Query.DeleteFromQuery()
           Catch ex As Exception
               Throw ex
           End Try
       End Sub

	Public Sub ExcluirLocalAtendimentoFilaCorretorPorDataCadMenor(ByVal DataCadStd_sfc As DateTime)
		Try
			Dim strSQL As New System.Text.StringBuilder
			Dim oLocalAtendimentoFilaCorretor As New Repositorio.LocalAtendimentoFilaCorretor

			strSQL.Append("DELETE FROM " & oLocalAtendimentoFilaCorretor.QuerySource)
			' Same strict cutoff as the stand purge, so a day's broker rows and its stands are
			' removed together.
			strSQL.Append(" WHERE DataCadStd_sfc < '" & DataCadStd_sfc.ToString("MM/dd/yyyy") & "'")

			oLocalAtendimentoFilaCorretor.ExecuteSql(strSQL.ToString)
		Catch ex As Exception
			Throw ex
		End Try
	End Sub

       ''' <summary>
	''' Altera os dados de um relacionamento entre corretor e fila de atendimento existente no UAU.
	''' </summary>
	''' <param name="info">Objeto contendo os dados a serem alterados entre corretor e fila de atendimento.</param>
	''' <remarks>Na alteração dos dados, o espaço dos campos nulos deve ser ignorado automaticamente pela função. Ou seja, caso seja passado
	''' nulo para um campo, o campo não deve ser atualizado.</remarks>
	''' <history>
	''' 	08/01/2009	Criado
	''' </history>
       Public Sub AlterarLocalAtendimentoFilaCorretor(ByVal info As Repositorio.LocalAtendimentoFilaCorretorInfo)
           Try
               Dim oLocalAtendimentoFilaCorretor As New Repositorio.LocalAtendimentoFilaCorretor
               oLocalAtendimentoFilaCorretor.Alter(info)
           Catch ex As Exception
               Throw ex
           End Try
       End Sub

	''' <summary>
	'''  Responsável por alterar o status do corretor da fila de atendimento.
	''' </summary>
	''' <param name="EnumNovoStatus">o novo status</param>
	''' <param name="NumStd_sfc">o numero de identificação principal do stand</param>
	''' <param name="DataCadStd_sfc">A data de cadastro do stand</param>
	''' <param name="CodPes_sfc">O código de pessoa que identifica o corretor</param>
	''' <remarks></remarks>
	Public Sub AlterarStatusLocalAtendimentoFilaCorretor(ByVal EnumNovoStatus As EnumStatusStandFilaCorretor, _
	ByVal NumStd_sfc As Integer, _
	ByVal DataCadStd_sfc As DateTime, _
	ByVal CodPes_sfc As Integer, _
	Optional ByVal NumPptAtend_sfc As Integer = -1)

		Dim oTransaction As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr

		Try
			Dim strSQL As New System.Text.StringBuilder
			Dim oLocalAtendimentoFilaCorretor As New Repositorio.LocalAtendimentoFilaCorretor

			' Opens its own Begin and Commit on the thread's transaction manager. The queue
			' methods above call it while their own transaction is open.
			oTransaction.BeginTransaction()
			strSQL.Append("UPDATE " & oLocalAtendimentoFilaCorretor.QuerySource)
			' The enum concatenates as its number, 0 or 1, which is the stored value.
			strSQL.Append(" SET Status_sfc = " & EnumNovoStatus)
			strSQL.Append(" WHERE NumStd_sfc = " & NumStd_sfc)
			strSQL.Append(" AND DataCadStd_sfc = '" & DataCadStd_sfc.ToString("MM/dd/yyyy") & "'")
			strSQL.Append(" AND CodPes_sfc = " & CodPes_sfc)

			oLocalAtendimentoFilaCorretor.ExecuteSql(strSQL.ToString)
			' The prospect is always rewritten too. With the default -1 the prospect and start
			' time are cleared, so setting a broker Livre also detaches its prospect.
			AlterarProspectLocalAtendimentoFilaCorretor(NumStd_sfc, DataCadStd_sfc, CodPes_sfc, NumPptAtend_sfc)
			oTransaction.CommitTransaction()
		Catch ex As Exception
			oTransaction.RollbackTransaction()
			Throw ex
		End Try
	End Sub

	''' <summary>
	'''  Responsável por alterar a ordem do corretor da fila de atendimento.
	''' </summary>
	''' <param name="NumStd_sfc">o numero de identificação principal do stand</param>
	''' <param name="DataCadStd_sfc">A data de cadastro do stand</param>
	''' <param name="CodPes_sfc">O código de pessoa que identifica o corretor</param>
	''' <param name="Ordem_sfc">A nova ordem do corretor</param>
	''' <remarks></remarks>
	Public Sub AlterarOrdemLocalAtendimentoFilaCorretor(ByVal NumStd_sfc As Integer, ByVal DataCadStd_sfc As DateTime, ByVal CodPes_sfc As Integer, ByVal Ordem_sfc As Integer)
		Try
			Dim strSQL As New System.Text.StringBuilder
			Dim oLocalAtendimentoFilaCorretor As New Repositorio.LocalAtendimentoFilaCorretor

			strSQL.Append("UPDATE " & oLocalAtendimentoFilaCorretor.QuerySource)
			strSQL.Append(" SET Ordem_sfc = " & Ordem_sfc)
			strSQL.Append(" WHERE NumStd_sfc = " & NumStd_sfc)
			strSQL.Append(" AND DataCadStd_sfc = '" & DataCadStd_sfc.ToString("MM/dd/yyyy") & "'")
			strSQL.Append(" AND CodPes_sfc = " & CodPes_sfc)

			oLocalAtendimentoFilaCorretor.ExecuteSql(strSQL.ToString)
		Catch ex As Exception
			Throw ex
		End Try
	End Sub

	''' <summary>
	'''  Responsável por alterar o prospect que foi vinculado ao corretor
	''' </summary>
	''' <param name="NumStd_sfc">o numero de identificação principal do stand</param>
	''' <param name="DataCadStd_sfc">A data de cadastro do stand</param>
	''' <param name="CodPes_sfc">O código de pessoa que identifica o corretor</param>
	''' <param name="NumPptAtend_sfc">o Número do prospect</param>
	''' <remarks>Caso não seja passado o número do prospect é atribuido o valor null para o campo NumPptAtend_sfc</remarks>
	Public Sub AlterarProspectLocalAtendimentoFilaCorretor( _
	 ByVal NumStd_sfc As Integer, _
	 ByVal DataCadStd_sfc As DateTime, _
	 ByVal CodPes_sfc As Integer, _
	 Optional ByVal NumPptAtend_sfc As Integer = -1)
		Try
			Dim strSQL As New System.Text.StringBuilder
			Dim oLocalAtendimentoFilaCorretor As New Repositorio.LocalAtendimentoFilaCorretor

			strSQL.Append("UPDATE " & oLocalAtendimentoFilaCorretor.QuerySource)
			' -1 is the only value that clears the prospect. A 0 would be written as a
			' prospect number.
			If NumPptAtend_sfc = -1 Then
				strSQL.Append(" SET NumPptAtend_sfc = NULL")
				strSQL.Append(", HoraIni_sfc = NULL")
			Else
				strSQL.Append(" SET NumPptAtend_sfc = " & NumPptAtend_sfc)
				' The start time comes from the application's clock, to the second.
				strSQL.Append(", HoraIni_sfc = '" & Date.Now.ToString("MM/dd/yyyy HH:mm:ss") & "'")
			End If
			strSQL.Append(" WHERE NumStd_sfc = " & NumStd_sfc)
			strSQL.Append(" AND DataCadStd_sfc = '" & DataCadStd_sfc.ToString("MM/dd/yyyy") & "'")
			strSQL.Append(" AND CodPes_sfc = " & CodPes_sfc)

			oLocalAtendimentoFilaCorretor.ExecuteSql(strSQL.ToString)
		Catch ex As Exception
			Throw ex
		End Try
	End Sub

	''' <summary>
	''' Consulta todos os corretores das filas de atendimento existentes.
	''' </summary>
	''' <remarks>Para utilizado no controle de concorrência.</remarks>
	''' <history>
	''' 	08/01/2009	Criado
	''' </history>
	Public Function ConsultarLocalAtendimentoFilaCorretor() As Repositorio.LocalAtendimentoFilaCorretor
		Try
			Dim oLocalAtendimentoFilaCorretor As New Repositorio.LocalAtendimentoFilaCorretor
			' Loads every broker row of every date.
			oLocalAtendimentoFilaCorretor.LoadAll()

			Return oLocalAtendimentoFilaCorretor
		Catch ex As Exception
			Throw ex
		End Try
	End Function

       ''' <summary>
       ''' Consulta pela chave da fila de atendimento - NumStd_sfc e DataCadStd_sfc
       ''' </summary>
       ''' <param name="EnumOrderFila">A ordenação do SQL</param>
       ''' <param name="EnumConsStatusStand">o status dos star (ativos ou inativos ou todos)</param>
       ''' <param name="EnumConsStatusStandFilaCorretor">o status a ser consultado do corretor (Livre ou Ocupado ou Todos)</param>
       ''' <param name="NumStd_sfc">o numero de identificação principal do stand</param>
       ''' <param name="DataCadStd_sfc">A data de cadastro do stand</param>
       ''' <remarks></remarks>
       Public Function ConsultarLocalAtendimentoFilaCorretorPorChaveStand _
        (ByVal EnumOrderFila As EnumOrderFilaCorretor, _
        ByVal EnumConsStatusStand As EnumConsultaStatusStand, _
        ByVal EnumConsStatusStandFilaCorretor As EnumConsultaStatusStandFilaCorretor, _
       ByVal NumStd_sfc As Integer, _
        ByVal DataCadStd_sfc As DateTime) As Repositorio.LocalAtendimentoFilaCorretor

           Try
               Dim oLocalAtendimentoFilaCorretor As New Repositorio.LocalAtendimentoFilaCorretor

               oLocalAtendimentoFilaCorretor = MontaQueryLocalAtendimentoFilaCorretor(EnumOrderFila, EnumConsStatusStand, EnumConsStatusStandFilaCorretor)

               oLocalAtendimentoFilaCorretor.Where.NumStd_sfc.Operator = DAL.WhereParameter.Operand.Equal
               oLocalAtendimentoFilaCorretor.Where.NumStd_sfc.Value = NumStd_sfc
               oLocalAtendimentoFilaCorretor.Where.DataCadStd_sfc.Operator = DAL.WhereParameter.Operand.Equal
               oLocalAtendimentoFilaCorretor.Where.DataCadStd_sfc.Value = DataCadStd_sfc

               oLocalAtendimentoFilaCorretor.Query.Load()

               Return oLocalAtendimentoFilaCorretor
           Catch ex As Exception
               Throw ex
           End Try
       End Function

	''' <summary>
	''' Consulta pela chave da fila de atendimento - NumPptAtend_sfc
	''' </summary>
	''' <param name="EnumOrderFila">A ordenação do SQL</param>
	''' <param name="EnumConsStatusStand">o status dos star (ativos ou inativos ou todos)</param>
	''' <param name="EnumConsStatusStandFilaCorretor">o status a ser consultado do corretor (Livre ou Ocupado ou Todos)</param>
	''' <param name="NumPptAtend_sfc">Número do prospect que está sendo atendido</param>
	''' <remarks></remarks>
	Public Function ConsultarLocalAtendimentoFilaCorretorPorProspect _
	 (ByVal EnumOrderFila As EnumOrderFilaCorretor, _
	 ByVal EnumConsStatusStand As EnumConsultaStatusStand, _
	 ByVal EnumConsStatusStandFilaCorretor As EnumConsultaStatusStandFilaCorretor, _
	ByVal NumPptAtend_sfc As Integer) As Repositorio.LocalAtendimentoFilaCorretor

		Try
			Dim oLocalAtendimentoFilaCorretor As New Repositorio.LocalAtendimentoFilaCorretor

			oLocalAtendimentoFilaCorretor = MontaQueryLocalAtendimentoFilaCorretor(EnumOrderFila, EnumConsStatusStand, EnumConsStatusStandFilaCorretor)

			oLocalAtendimentoFilaCorretor.Where.NumPptAtend_sfc.Operator = DAL.WhereParameter.Operand.Equal
			' Matches the prospect in any stand and on any date.
			oLocalAtendimentoFilaCorretor.Where.NumPptAtend_sfc.Value = NumPptAtend_sfc

			oLocalAtendimentoFilaCorretor.Query.Load()

			Return oLocalAtendimentoFilaCorretor
		Catch ex As Exception
			Throw ex
		End Try
	End Function

	''' <summary>
	''' Consulta pela chave de um Corretor e pela DataCadStd_sfc
	''' </summary>
	''' <param name="EnumOrderFila">A ordenação do SQL</param>
	''' <param name="EnumConsStatusStand">o status dos star (ativos ou inativos ou todos)</param>
	''' <param name="EnumConsStatusStandFilaCorretor">o status a ser consultado do corretor (Livre ou Ocupado ou Todos)</param>
	''' <param name="DataCadStd_sfc">A data de cadastro do stand</param>
	''' <param name="CodPes_sfc">O código de pessoa que identifica o corretor</param>
	''' <param name="NumPptAtend_sfc">Número do prospect que está sendo atendido</param>
	''' <remarks></remarks>
	Public Function ConsultarLocalAtendimentoFilaCorretorPorCorretorDataProspect _
	 (ByVal EnumOrderFila As EnumOrderFilaCorretor, _
	 ByVal EnumConsStatusStand As EnumConsultaStatusStand, _
	 ByVal EnumConsStatusStandFilaCorretor As EnumConsultaStatusStandFilaCorretor, _
	 ByVal DataCadStd_sfc As DateTime, ByVal CodPes_sfc As Integer, ByVal NumPptAtend_sfc As Integer) As Repositorio.LocalAtendimentoFilaCorretor

		Try
			Dim oLocalAtendimentoFilaCorretor As New Repositorio.LocalAtendimentoFilaCorretor

			oLocalAtendimentoFilaCorretor = MontaQueryLocalAtendimentoFilaCorretor(EnumOrderFila, EnumConsStatusStand, EnumConsStatusStandFilaCorretor)

			oLocalAtendimentoFilaCorretor.Where.DataCadStd_sfc.Operator = DAL.WhereParameter.Operand.Equal
			oLocalAtendimentoFilaCorretor.Where.DataCadStd_sfc.Value = DataCadStd_sfc
			oLocalAtendimentoFilaCorretor.Where.CodPes_sfc.Operator = DAL.WhereParameter.Operand.Equal
			oLocalAtendimentoFilaCorretor.Where.CodPes_sfc.Value = CodPes_sfc
			oLocalAtendimentoFilaCorretor.Where.NumPptAtend_sfc.Operator = DAL.WhereParameter.Operand.Equal
			oLocalAtendimentoFilaCorretor.Where.NumPptAtend_sfc.Value = NumPptAtend_sfc
			oLocalAtendimentoFilaCorretor.Query.Load()

			Return oLocalAtendimentoFilaCorretor
		Catch ex As Exception
			Throw ex
		End Try
	End Function

	''' <summary>
	''' Realiza a montagem da Query
	''' </summary>
	''' <param name="EnumOrderFila">Como será montada a Query</param>
	''' <param name="EnumConsStatusStand">o status dos star (ativos ou inativos ou todos)</param>
	''' <param name="EnumConsStatusStandFilaCorretor">o status a ser consultado do corretor (Livre ou Ocupado ou Todos)</param>
	''' <remarks></remarks>
	Private Function MontaQueryLocalAtendimentoFilaCorretor(ByVal EnumOrderFila As EnumOrderFilaCorretor, ByVal EnumConsStatusStand As EnumConsultaStatusStand, ByVal EnumConsStatusStandFilaCorretor As EnumConsultaStatusStandFilaCorretor) As Repositorio.LocalAtendimentoFilaCorretor
		Dim oLocalAtendimentoFila As New Repositorio.LocalAtendimentoFila
		Dim oLocalAtendimentoFilaCorretor As New Repositorio.LocalAtendimentoFilaCorretor

		'Prepara a query
		oLocalAtendimentoFilaCorretor.Joins.Add("LocalAtendimentoFila", DAL.JoinParameter.enumJoinType.Inner)
		' The join uses both key columns, number and date, because the daily counter lets a
		' stand number repeat across days.
		oLocalAtendimentoFilaCorretor.Joins("LocalAtendimentoFila").NumStd_sfc.JoinColumn = "Num_std"
		oLocalAtendimentoFilaCorretor.Joins("LocalAtendimentoFila").DataCadStd_sfc.JoinColumn = "DataCad_std"
		oLocalAtendimentoFilaCorretor.Query.Joins("LocalAtendimentoFila").AddResultColumnFromJoinedTable("Descr_std")
		oLocalAtendimentoFilaCorretor.Query.Joins("LocalAtendimentoFila").AddResultColumnFromJoinedTable("UsrCad_std")
		oLocalAtendimentoFilaCorretor.Query.Joins("LocalAtendimentoFila").AddResultColumnFromJoinedTable("AtInat_std")

		' Inner joins, so a broker row whose stand or person is missing is not returned.
		oLocalAtendimentoFilaCorretor.Joins.Add("Pessoas", DAL.JoinParameter.enumJoinType.Inner)
		oLocalAtendimentoFilaCorretor.Joins("Pessoas").CodPes_sfc.JoinColumn = "Cod_pes"
		oLocalAtendimentoFilaCorretor.Query.Joins("Pessoas").AddResultColumnFromJoinedTable("Nome_pes")

		' Left join, so a broker with no prospect still comes back, with Nome_ppt empty.
		oLocalAtendimentoFilaCorretor.Joins.Add("Prospect", DAL.JoinParameter.enumJoinType.LeftOuter)
		oLocalAtendimentoFilaCorretor.Joins("Prospect").NumPptAtend_sfc.JoinColumn = "Num_ppt"
		oLocalAtendimentoFilaCorretor.Query.Joins("Prospect").AddResultColumnFromJoinedTable("Nome_ppt")

		Select Case EnumConsStatusStand
			Case EnumConsultaStatusStand.Ativo
				oLocalAtendimentoFila.Where.AtInat_std.Operator = DAL.WhereParameter.Operand.Equal
				oLocalAtendimentoFila.Where.AtInat_std.Value = GerLocalAtendimentoFila.EnumStatusStand.Ativo
			Case EnumConsultaStatusStand.Inativo
				oLocalAtendimentoFila.Where.AtInat_std.Operator = DAL.WhereParameter.Operand.Equal
				oLocalAtendimentoFila.Where.AtInat_std.Value = GerLocalAtendimentoFila.EnumStatusStand.Inativo
			Case EnumConsultaStatusStand.Todos
				oLocalAtendimentoFila.Where.AtInat_std.Operator = DAL.WhereParameter.Operand.In
				oLocalAtendimentoFila.Where.AtInat_std.Value = GerLocalAtendimentoFila.EnumStatusStand.Ativo & ", " & GerLocalAtendimentoFila.EnumStatusStand.Inativo
		End Select
		' The stand status filter is built on a separate stand object only to take its where
		' parameter, which is then added to this query.
		oLocalAtendimentoFilaCorretor.Query.AddWhereParemeter(oLocalAtendimentoFila.Where.AtInat_std)

		Select Case EnumConsStatusStandFilaCorretor
			Case EnumConsultaStatusStandFilaCorretor.Livre
				oLocalAtendimentoFilaCorretor.Where.Status_sfc.Operator = DAL.WhereParameter.Operand.Equal
				oLocalAtendimentoFilaCorretor.Where.Status_sfc.Value = GerLocalAtendimentoFila.EnumStatusStandFilaCorretor.Livre
			Case EnumConsultaStatusStandFilaCorretor.Ocupado
				oLocalAtendimentoFilaCorretor.Where.Status_sfc.Operator = DAL.WhereParameter.Operand.Equal
				oLocalAtendimentoFilaCorretor.Where.Status_sfc.Value = GerLocalAtendimentoFila.EnumStatusStandFilaCorretor.Ocupado
			Case EnumConsultaStatusStandFilaCorretor.Todos
				oLocalAtendimentoFilaCorretor.Where.Status_sfc.Operator = DAL.WhereParameter.Operand.In
				oLocalAtendimentoFilaCorretor.Where.Status_sfc.Value = GerLocalAtendimentoFila.EnumStatusStandFilaCorretor.Livre & ", " & GerLocalAtendimentoFila.EnumStatusStandFilaCorretor.Ocupado
		End Select

		Select Case EnumOrderFila
			Case EnumOrderFilaCorretor.Chave
				oLocalAtendimentoFilaCorretor.Query.AddOrderBy("NumStd_sfc", DAL.WhereParameter.Dir.ASC)
				oLocalAtendimentoFilaCorretor.Query.AddOrderBy("DataCadStd_sfc", DAL.WhereParameter.Dir.ASC)
				oLocalAtendimentoFilaCorretor.Query.AddOrderBy("CodPes_sfc", DAL.WhereParameter.Dir.ASC)
			Case EnumOrderFilaCorretor.ChaveStand
				oLocalAtendimentoFilaCorretor.Query.AddOrderBy("NumStd_sfc", DAL.WhereParameter.Dir.ASC)
				oLocalAtendimentoFilaCorretor.Query.AddOrderBy("DataCadStd_sfc", DAL.WhereParameter.Dir.ASC)
			Case EnumOrderFilaCorretor.CodCorretor
				oLocalAtendimentoFilaCorretor.Query.AddOrderBy("CodPes_sfc", DAL.WhereParameter.Dir.ASC)
			Case EnumOrderFilaCorretor.NumProspect
				oLocalAtendimentoFilaCorretor.Query.AddOrderBy("NumPptAtend_sfc", DAL.WhereParameter.Dir.ASC)
			Case EnumOrderFilaCorretor.Ordem
				oLocalAtendimentoFilaCorretor.Query.AddOrderBy("Ordem_sfc", DAL.WhereParameter.Dir.ASC)
			Case EnumOrderFilaCorretor.OrdemStatus
				oLocalAtendimentoFilaCorretor.Query.AddOrderBy("Ordem_sfc", DAL.WhereParameter.Dir.ASC)
				oLocalAtendimentoFilaCorretor.Query.AddOrderBy("Status_sfc", DAL.WhereParameter.Dir.ASC)
			Case EnumOrderFilaCorretor.Status
				oLocalAtendimentoFilaCorretor.Query.AddOrderBy("Status_sfc", DAL.WhereParameter.Dir.ASC)
			Case EnumOrderFilaCorretor.StatusOrdem
				oLocalAtendimentoFilaCorretor.Query.AddOrderBy("Status_sfc", DAL.WhereParameter.Dir.ASC)
				oLocalAtendimentoFilaCorretor.Query.AddOrderBy("Ordem_sfc", DAL.WhereParameter.Dir.ASC)
			Case EnumOrderFilaCorretor.StatusDESCOrdemASC
				' Status descending lists Ocupado (1) before Livre (0), and each group is
				' sorted by order.
				oLocalAtendimentoFilaCorretor.Query.AddOrderBy("Status_sfc", DAL.WhereParameter.Dir.DESC)
				oLocalAtendimentoFilaCorretor.Query.AddOrderBy("Ordem_sfc", DAL.WhereParameter.Dir.ASC)
		End Select

		Return oLocalAtendimentoFilaCorretor
	End Function

	''' <summary>
	'''  Responsável por travar as tabelas de STAND e fila de atendimento
	''' </summary>
	''' <param name="Num_std">Número de identificação do stand</param>
	''' <param name="DataCad_std">Data de cadastro do stand</param>
	''' <remarks>Caso passe Num_std e DataCad_std irá travar um stand especifico e sua fila de atendimento caso
	''' não seja passado irá traver todos os stands e todas as filas de atendimentos existentes</remarks>
	Private Sub TravarTabelasStandFilaAtendimento( _
	  Optional ByVal Num_std As Integer = -1, _
	  Optional ByVal DataCad_std As DateTime = Nothing)

		Dim oLocalAtendimentoFila As New Repositorio.LocalAtendimentoFila
		Dim oLocalAtendimentoFilaCorretor As New Repositorio.LocalAtendimentoFilaCorretor
		Dim strSQL As System.Text.StringBuilder

		strSQL = New System.Text.StringBuilder
		strSQL.Append("UPDATE " & oLocalAtendimentoFila.QuerySource)

		' This update changes nothing. It takes write locks on the stand rows inside the
		' caller's transaction, so a second caller working on the same stand waits here until
		' the first commits or rolls back. Stand rows are locked before broker rows in every
		' call.
		strSQL.Append(" SET AtInat_std = AtInat_std")
		' A Num_std of -1 means no filter: every stand row of every date is locked and
		' DataCad_std is ignored. With a stand number, only that stand on that date is locked.
		If Not Num_std.Equals(-1) Then
			strSQL.Append(" WHERE Num_std = " & Num_std)
			strSQL.Append(" AND DataCad_std = '" & DataCad_std.ToString("MM/dd/yyyy") & "'")
		End If
		oLocalAtendimentoFila.ExecuteSql(strSQL.ToString)

		strSQL = New System.Text.StringBuilder
		strSQL.Append("UPDATE " & oLocalAtendimentoFilaCorretor.QuerySource)
		' Same no-op update for the broker rows, so queue order and status cannot change under
		' the caller until it finishes.
		strSQL.Append(" SET Status_sfc = Status_sfc")
		If Not Num_std.Equals(-1) Then
			strSQL.Append(" WHERE NumStd_sfc = " & Num_std)
			strSQL.Append(" AND DataCadStd_sfc = '" & DataCad_std.ToString("MM/dd/yyyy") & "'")
		End If
		oLocalAtendimentoFilaCorretor.ExecuteSql(strSQL.ToString)
	End Sub

	''' <summary>
	''' Libera uma posição na fila de atendimento o deixando disponível para o próximo cliente
	''' </summary>
	''' <param name="NumStd_sfc">o numero de identificação principal do stand</param>
	''' <param name="DataCadStd_sfc">A data de cadastro do stand</param>
	''' <param name="shtQualPosicao">Qual a posição que o corretor será inserido</param>
	''' <remarks></remarks>
	Private Sub LiberarPosicaoFilaAtendimento( _
	 ByVal NumStd_sfc As Integer, _
	 ByVal DataCadStd_sfc As DateTime, _
	 ByVal shtQualPosicao As Short)

		Try
			Dim strSQL As New System.Text.StringBuilder
			Dim oLocalAtendimentoFilaCorretor As New Repositorio.LocalAtendimentoFilaCorretor

			strSQL.Append("UPDATE " & oLocalAtendimentoFilaCorretor.QuerySource)
			' Opens a slot at shtQualPosicao: every free broker at that position or after
			' moves one place back. Example: free brokers at 1, 2, 3 with slot 2 become 1, 3,
			' 4, which leaves 2 for the broker placed next. Busy brokers are not shifted.
			strSQL.Append(" SET Ordem_sfc = Ordem_sfc + 1")
			strSQL.Append(" WHERE NumStd_sfc = " & NumStd_sfc)
			strSQL.Append(" AND DataCadStd_sfc = '" & DataCadStd_sfc.ToString("MM/dd/yyyy") & "'")
			strSQL.Append(" AND Ordem_sfc >= " & shtQualPosicao)
			strSQL.Append(" AND Status_sfc = " & GerLocalAtendimentoFila.EnumStatusStandFilaCorretor.Livre)

			oLocalAtendimentoFilaCorretor.ExecuteSql(strSQL.ToString)
		Catch ex As Exception
			Throw ex
		End Try
	End Sub

	''' <summary>
	''' Ocupa uma posição na fila de atendimento
	''' </summary>
	''' <param name="NumStd_sfc">o numero de identificação principal do stand</param>
	''' <param name="DataCadStd_sfc">A data de cadastro do stand</param>
	''' <param name="shtQualPosicao">Qual a posição que o corretor será inserido</param>
	''' <remarks></remarks>
	Private Sub OcuparPosicaoFilaAtendimento(ByVal NumStd_sfc As Integer, ByVal DataCadStd_sfc As DateTime, ByVal shtQualPosicao As Short)

		Try
			Dim strSQL As New System.Text.StringBuilder
			Dim oLocalAtendimentoFilaCorretor As New Repositorio.LocalAtendimentoFilaCorretor

			strSQL.Append("UPDATE " & oLocalAtendimentoFilaCorretor.QuerySource)
			' Closes the gap at shtQualPosicao: every free broker at that position or after
			' moves one place forward. A row at the position itself that is still Livre moves
			' too. Example: free brokers at 1, 2, 3 with position 1 taken become 0, 1, 2. The
			' taken broker ends at 0 because it is still Livre when this runs. Busy brokers
			' keep their number.
			strSQL.Append(" SET Ordem_sfc = Ordem_sfc - 1")
			strSQL.Append(" WHERE NumStd_sfc = " & NumStd_sfc)
			strSQL.Append(" AND DataCadStd_sfc = '" & DataCadStd_sfc.ToString("MM/dd/yyyy") & "'")
			strSQL.Append(" AND Ordem_sfc >= " & shtQualPosicao)
			strSQL.Append(" AND Status_sfc = " & GerLocalAtendimentoFila.EnumStatusStandFilaCorretor.Livre)

			oLocalAtendimentoFilaCorretor.ExecuteSql(strSQL.ToString)
		Catch ex As Exception
			Throw ex
		End Try
	End Sub

	''' <summary>
	'''  Retorna o valor em byte para o status do local de atendimento
	''' </summary>
	''' <param name="AtInat_std">O status em Bolean</param>
	''' <remarks> Caso o parametro seja True o status em byte é o valor 1 (inativo)
	''' caso seja False é 0 (ativo)</remarks>
	Private Function RetornaValorStatusLocalAtendimentoFila(ByVal AtInat_std As Boolean) As Byte
		Try
			Select Case AtInat_std
				Case True
					' True maps to Inativo (1) and False to Ativo (0), so an AtInat_std of
					' True means the stand is inactive.
					RetornaValorStatusLocalAtendimentoFila = EnumStatusStand.Inativo
				Case False
					RetornaValorStatusLocalAtendimentoFila = EnumStatusStand.Ativo
			End Select
		Catch ex As Exception
			Throw ex
		End Try
	End Function

#End Region

#Region "[ Métodos Internos ]"

	'Esses métodos não foram feito sob demender de conveniência, caso seja necessário escolher que método eu des a ser
	'usado como o padrão exemplo: ou "ConsultarLocalAtendimentoFilaPorChave" ou "ConsultarLocalAtendimentoFila"
	'para que um dos dois seja retirado da bibioteca

	Private Function MontarObjetoLocalAtendimentoFila(ByRef oLocalAtendimentoFila As Repositorio.LocalAtendimentoFila) As Repositorio.LocalAtendimentoFila
		' Fills the given object in place and returns the same object.
		oLocalAtendimentoFila.Query.AddResultColumn("Num_std")
		oLocalAtendimentoFila.Query.AddResultColumn("DataCad_std")
		oLocalAtendimentoFila.Query.AddResultColumn("Descr_std")
		oLocalAtendimentoFila.Query.AddResultColumn("UsrCad_std")
		oLocalAtendimentoFila.Query.AddResultColumn("AtInat_std")
		oLocalAtendimentoFila.Query.AddResultColumn("NumLca_std")
		oLocalAtendimentoFila.Query.AddResultColumn("Descr_Lca")

		' Left join, so a stand without a matching LocalAtendimento row is still returned,
		' with Descr_Lca empty.
		oLocalAtendimentoFila.Joins.Add("LocalAtendimento", DAL.JoinParameter.enumJoinType.LeftOuter)
		oLocalAtendimentoFila.Joins("LocalAtendimento").NumLca_std.JoinColumn = "Num_Lca"

		Return oLocalAtendimentoFila
	End Function

#End Region

End Class
