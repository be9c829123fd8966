' Imports, reads, checks and deletes rendimentos externos for the EFD-REINF service, and files
' them into RendimentosExternosREINF from R-4010/R-4020 XML files. For import,
' ExtrairRendimentosExternos parses the files and keeps those for the company.
' EliminarRendimentosExternosDuplicados then drops identifiers already stored, and
' GravarRendimentosExternos bulk-inserts what is left. For listing, BuscarRendimentosExternos
' loads a month's rows with the beneficiary name and linked event number.
' RetornaSituacaoEventoRendimentoExterno and ExcluirRendimentoExterno work on a single rendimento
' and its linked event. The query methods share the class's sql builder and result recordset,
' clearing and reassigning them on each call, so one query must be fully read before another
' starts.
Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Threading
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Message
Imports Talledex.UAU.Comp.Utilitarios.Web.XML
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes
Imports Talledex.UAU.Funcionario
Imports Talledex.UAU.Negocio
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Namespace EFDREINF.Servicos
	Partial Public Class ServicoEventos

#Region "Membros"
#End Region

#Region "Métodos"

		''' <summary>
		''' Returns one object per row of the company's rendimentos whose apuração period falls in
		''' the month of dataRef; the day of dataRef is ignored.
		''' </summary>
		Public Function BuscarRendimentosExternos(codigoEmpresa As Integer, dataRef As Date) As List(Of RendimentoExterno)
			Dim rendExterno As New RendimentosExternosREINF
			Dim rendimentosExternos As New List(Of RendimentoExterno)

			sql.Clear()
			sql.AppendLine("SELECT RendimentosExternosREINF.NumRend_ree, RendimentosExternosREINF.Empresa_ree, ")
			sql.AppendLine("    RendimentosExternosREINF.NrInscEstab_ree, RendimentosExternosREINF.TpInscEstab_ree, ")
			sql.AppendLine("    RendimentosExternosREINF.Beneficiario_ree, ")
			sql.AppendLine("    ISNULL(Pessoas.nome_pes, 'Beneficiário não cadastrado no sistema') AS nome_pes, ")
			sql.AppendLine("    RendimentosExternosREINF.NatRend_ree, RendimentosExternosREINF.ValorRendBruto_ree, RendimentosExternosREINF.XMLEvento_ree, ")
			sql.AppendLine("    RendimentosExternosREINF.IdRegistro_ree, RendimentosExternosREINF.UsrCad_ree, ")
			sql.AppendLine("    RendimentosExternosREINF.DataCad_ree, RendimentosExternosREINF.DataFG_ree, ")
			sql.AppendLine("    ISNULL(EventoREINFRendimentosExternos.NumEvento_evtre, 0) AS NumEvento_evtre")
			sql.AppendLine("FROM RendimentosExternosREINF ")
			sql.AppendLine("LEFT JOIN ( ")
			' Keeps only the lowest cod_pes among active people sharing a CPF, so a beneficiary
			' joins to a single Pessoas row instead of one row per registered duplicate.
			sql.AppendLine("            SELECT MIN(cod_pes) As cod_pes, cpf_pes ")
			sql.AppendLine("            FROM Pessoas ")
			sql.AppendLine("            WHERE AtInat_pes = 0 ")
			sql.AppendLine("            GROUP BY cpf_pes ")
			sql.AppendLine(") AS primeiraPessoa ")
			sql.AppendLine("    ON primeiraPessoa.cpf_pes = RendimentosExternosREINF.Beneficiario_ree ")
			sql.AppendLine("LEFT JOIN Pessoas ")
			sql.AppendLine("    ON Pessoas.cpf_pes = RendimentosExternosREINF.Beneficiario_ree ")
			sql.AppendLine("    AND Pessoas.cod_pes = primeiraPessoa.cod_pes ")
			' With no linked event the ISNULL above reports NumEvento as 0 rather than leaving it
			' null.
			sql.AppendLine("LEFT JOIN EventoREINFRendimentosExternos")
			sql.AppendLine("    ON EventoREINFRendimentosExternos.NumRend_evtre = RendimentosExternosREINF.NumRend_ree")
			' Style 103 renders the period as dd/mm/yyyy, so its last seven characters are mm/yyyy
			' and compare directly with dataRef formatted "MM/yyyy". Convert.ToInt16 throws
			' OverflowException for company codes above 32767.
			sql.AppendFormat("WHERE Empresa_ree = {0} AND (RIGHT(CONVERT(VARCHAR(10), PeriodoApur_ree, 103), 7)) = '{1}'",
								  Convert.ToInt16(codigoEmpresa),
								  dataRef.ToString("MM/yyyy"))

			Try
				result = rendExterno.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdText)

				' Each call of the Select lambda reads the current record and advances the cursor,
				' so rows come out in recordset order; ToList evaluates the calls sequentially.
				' Calls made after EOF return Nothing and the Where removes them.
				rendimentosExternos = Enumerable.ToList(Enumerable.Where(Enumerable.[Select](Enumerable.Range(0, result.RecordCount),
					Function(i)
						Dim renEx As RendimentoExterno = Nothing

						If Not result.EOF Then
							renEx = New RendimentoExterno() With
							{
								.NumRendimento = CType(result("NumRend_ree").Value, Integer),
								.Empresa = CType(result("Empresa_ree").Value, Short),
								.Beneficiario = CStr(result("Beneficiario_ree").Value),
								.Estabelecimento = CStr(result("NrInscEstab_ree").Value),
								.NaturezaRendimento = CStr(result("NatRend_ree").Value),
								.NomeBeneficiario = result("nome_pes").Value.ToString(),
								.TipoEstabelecimento = CByte(result("TpInscEstab_ree").Value),
								.Usuario = CStr(result("UsrCad_ree").Value),
								.ValorRendimento = CDec(result("ValorRendBruto_ree").Value),
								.IdRegistro = CStr(result("IdRegistro_ree").Value),
								.DataCadastro = CDate(result("DataCad_ree").Value),
								.DataFatoGerador = CDate(result("DataFG_ree").Value),
								.XML = CStr(result("XMLEvento_ree").Value),
								.NumEvento = CLng(result("NumEvento_evtre").Value)
							}

							result.MoveNext()
						End If

						Return renEx
					End Function), Function(e) e IsNot Nothing))
			Catch ex As Exception
				Throw
			End Try

			Return rendimentosExternos
		End Function

		''' <summary>
		''' Looks up the situation of the event linked to a rendimento, taking the highest value
		''' when several events are linked.
		''' </summary>
		Public Function RetornaSituacaoEventoRendimentoExterno(codigoRendimento As Integer) As Integer
			Dim rendExterno As New RendimentosExternosREINF

			sql.Clear()
			' An aggregate without GROUP BY always yields exactly one row, so a rendimento with no
			' event, or an unknown number, gives 0. This is why the value is read below without an
			' EOF check.
			sql.AppendLine("SELECT ISNULL(MAX(EventoREINF.Situacao_evtr), 0) AS Situacao_evtr ")
			sql.AppendLine("FROM RendimentosExternosREINF ")
			sql.AppendLine("LEFT JOIN EventoREINFRendimentosExternos ")
			sql.AppendLine("    ON EventoREINFRendimentosExternos.NumRend_evtre = RendimentosExternosREINF.NumRend_ree ")
			sql.AppendLine("LEFT JOIN EventoREINF ")
			sql.AppendLine("    ON EventoREINF.NumEvento_evtr = EventoREINFRendimentosExternos.NumEvento_evtre ")
			sql.AppendFormat("WHERE RendimentosExternosREINF.NumRend_ree = {0}", codigoRendimento)

			Try
				result = rendExterno.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdText)
			Catch ex As Exception
				Throw
			End Try

			Return CInt(result("Situacao_evtr").Value)
		End Function

		''' <summary>
		''' Each path in arquivos is parsed in parallel. A file is kept only if it carries a
		''' supported REINF namespace and an nrInsc containing the company's CNPJ root. Results come
		''' back in no particular order.
		''' </summary>
		Public Function ExtrairRendimentosExternos(arquivos As List(Of String), codigoEmpresa As Integer, cnpjEmpresa As String) As List(Of RendimentosExternosREINFInfo)
			' Matches an nrInsc element whose text has the first eight characters of cnpjEmpresa
			' within its first fifteen characters. For a 14-digit company CNPJ, those eight
			' characters are its root. cnpjEmpresa must have at least eight characters, or
			' Substring throws.
			Dim regexCpfCnpj As New Regex($"<nrInsc>(.{{0,7}}{cnpjEmpresa.Substring(0, 8)})", RegexOptions.Compiled)
			' Captures the default xmlns URI declared on the first tag containing "Reinf". That
			' URI decides which event class the file is deserialized into.
			Dim regexNamespace As New Regex($"Reinf[^>]*\s+xmlns\s*=\s*{Convert.ToChar(34)}([^{Convert.ToChar(34)}{Convert.ToChar(34)}]*){Convert.ToChar(34)}", RegexOptions.Compiled)
			Dim cancelamentoToken As New CancellationTokenSource()
			Dim opcoesParalelas As New ParallelOptions With {
			   .CancellationToken = cancelamentoToken.Token,
			   .MaxDegreeOfParallelism = Environment.ProcessorCount
			}
			Dim validacoes As ConcurrentBag(Of Exception) = New ConcurrentBag(Of Exception)()
			Dim infosDeRendimentosExternos As ConcurrentBag(Of RendimentosExternosREINFInfo) = New ConcurrentBag(Of RendimentosExternosREINFInfo)()

			Try
				arquivos.AsParallel.WithCancellation(opcoesParalelas.CancellationToken).WithDegreeOfParallelism(opcoesParalelas.MaxDegreeOfParallelism).ForAll(
					Sub(arquivo)
						Try
							' Reloading through XElement and writing it back out gives the text
							' that both regexes are matched against and that is stored as the
							' event XML.
							Dim XML As String = XElement.Load(arquivo, LoadOptions.None).ToString
							Dim evento As Object

							Dim namespaceMatch As Match = regexNamespace.Match(XML)
							Dim eventoNamespace As String

							' Files without a recognisable namespace are skipped silently, not
							' reported as errors.
							If Not namespaceMatch.Success Then Return

							eventoNamespace = namespaceMatch.Groups(1).Value

							evento = CriarEventoRendimentoExterno(eventoNamespace)

							' Files of another company or of an unsupported schema version are
							' likewise skipped without error.
							If Not regexCpfCnpj.IsMatch(XML) OrElse evento Is Nothing Then Return

							Dim infosRendimentosExternos As List(Of RendimentosExternosREINFInfo) = ExtrairDadosECriarInfosRendimentosExternosPorID(evento, codigoEmpresa, XML, eventoNamespace)

							infosRendimentosExternos.ForEach(AddressOf infosDeRendimentosExternos.Add)

						Catch ex As Exception
							' Failures in any single file are collected instead of stopping the
							' other workers.
							validacoes.Add(ex)
						End Try
					End Sub)

				' Any collected failure turns the whole call into one validation exception that
				' lists every message, so no partial list is returned.
				If validacoes.Count > 0 Then
					Dim erros As New StringBuilder

					For Each item As Exception In validacoes.ToList
						erros.AppendLine(item.Message)
					Next

					Throw New ExceptionValidacaoUAU(erros.ToString)
				End If
			Catch ex As Exception
				Throw
			End Try

			Return infosDeRendimentosExternos.ToList
		End Function

		''' <summary>
		''' Maps a namespace URI to a new empty root object of the matching event class. Only the
		''' v2_01_02 schemas of events 4010 (pessoa física) and 4020 (pessoa jurídica) are
		''' recognised; anything else gives Nothing.
		''' </summary>
		Private Function CriarEventoRendimentoExterno(eventoNamespace As String) As Object
			Dim evento As Object

			Select Case eventoNamespace
				Case "http://www.reinf.esocial.gov.br/schemas/evt4010PagtoBeneficiarioPF/v2_01_02"
					evento = New Eventos.Classes.PagtoBeneficiarioPF.Reinf
				Case "http://www.reinf.esocial.gov.br/schemas/evt4020PagtoBeneficiarioPJ/v2_01_02"
					evento = New Eventos.Classes.PagtoBeneficiarioPJ.Reinf
				Case Else
					evento = Nothing
			End Select

			Return evento
		End Function

		''' <summary>
		''' Deserializes the XML into evento and produces one info per idePgto payment. Each info
		''' repeats the establishment, beneficiary, event id and full XML, and takes natRend from
		''' its own payment. A missing ideEstab, ideBenef or idePgto yields an empty list.
		''' </summary>
		Private Function ExtrairDadosECriarInfosRendimentosExternosPorID(evento As Object, codigoEmpresa As Integer, xml As String, eventoNamespace As String) As List(Of RendimentosExternosREINFInfo)
			Dim ex As New Exception
			Dim serializador As New XMLSerializador
			Dim rendimentoExternoInfo As RendimentosExternosREINFInfo = Nothing
			Dim rendimentosExternosInfos As New List(Of RendimentosExternosREINFInfo)

			serializador.Deserializar(xml, evento, ex)

			Select Case eventoNamespace
				Case "http://www.reinf.esocial.gov.br/schemas/evt4010PagtoBeneficiarioPF/v2_01_02"
					Dim ev As Eventos.Classes.PagtoBeneficiarioPF.Reinf = DirectCast(evento, Eventos.Classes.PagtoBeneficiarioPF.Reinf)

					If ev.evtRetPF.ideEstab IsNot Nothing Then

						If ev.evtRetPF.ideEstab.ideBenef IsNot Nothing Then

							If ev.evtRetPF.ideEstab.ideBenef.idePgto IsNot Nothing Then

								ev.evtRetPF.ideEstab.ideBenef.idePgto.ForEach(
									Sub(pagamento)
										rendimentoExternoInfo = New RendimentosExternosREINFInfo With {
											.Empresa_ree = codigoEmpresa,
											.TpInscEstab_ree = ev.evtRetPF.ideEstab.tpInscEstab,
											.NrInscEstab_ree = ev.evtRetPF.ideEstab.nrInscEstab,
											.Beneficiario_ree = ev.evtRetPF.ideEstab.ideBenef.cpfBenef,
											.NatRend_ree = pagamento.natRend,
											.IdRegistro_ree = ev.evtRetPF.id,
											.XMLEvento_ree = xml
										}

										rendimentosExternosInfos.Add(rendimentoExternoInfo)
									End Sub)

							End If

						End If

					End If

				Case "http://www.reinf.esocial.gov.br/schemas/evt4020PagtoBeneficiarioPJ/v2_01_02"
					Dim ev As Eventos.Classes.PagtoBeneficiarioPJ.Reinf = DirectCast(evento, Eventos.Classes.PagtoBeneficiarioPJ.Reinf)

					If ev.evtRetPJ.ideEstab IsNot Nothing Then

						If ev.evtRetPJ.ideEstab.ideBenef IsNot Nothing Then

							If ev.evtRetPJ.ideEstab.ideBenef.idePgto IsNot Nothing Then

								ev.evtRetPJ.ideEstab.ideBenef.idePgto.ForEach(
									Sub(pagamento)
										rendimentoExternoInfo = New RendimentosExternosREINFInfo With {
											.Empresa_ree = codigoEmpresa,
											.TpInscEstab_ree = ev.evtRetPJ.ideEstab.tpInscEstab,
											.NrInscEstab_ree = ev.evtRetPJ.ideEstab.nrInscEstab,
											.Beneficiario_ree = ev.evtRetPJ.ideEstab.ideBenef.cnpjBenef,
											.NatRend_ree = pagamento.natRend,
											.IdRegistro_ree = ev.evtRetPJ.id,
											.XMLEvento_ree = xml
										}

										rendimentosExternosInfos.Add(rendimentoExternoInfo)
									End Sub)

							End If

						End If

					End If

			End Select

			Return rendimentosExternosInfos
		End Function

		''' <summary>
		''' Despite the name, returns the entries of infos whose IdRegistro is not yet stored for
		''' the company, using RendimentoExternoInfoComparer for equality. Except also collapses
		''' entries the comparer treats as equal. For example, inputs with ids A, A and B against a
		''' stored B leave a single A.
		''' </summary>
		Public Function EliminarRendimentosExternosDuplicados(infos As List(Of RendimentosExternosREINFInfo), codigoEmpresa As Integer) As List(Of RendimentosExternosREINFInfo)
			Dim rendExterno As New RendimentosExternosREINF
			Dim outrasInfos As New List(Of RendimentosExternosREINFInfo)
			Dim infosDuplicados As New List(Of RendimentosExternosREINFInfo)
			Dim comparador As New RendimentoExternoInfoComparer

			sql.Clear()
			sql.AppendLine("SELECT DISTINCT IdRegistro_ree ")
			sql.AppendLine("FROM RendimentosExternosREINF ")
			sql.AppendFormat("WHERE Empresa_ree = {0} ", Convert.ToInt16(codigoEmpresa))

			Try
				result = rendExterno.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdText)

				' Same cursor-advancing pattern as BuscarRendimentosExternos. Only IdRegistro_ree
				' is filled, which is all the comparison needs.
				outrasInfos = Enumerable.ToList(Enumerable.Where(Enumerable.[Select](Enumerable.Range(0, CInt(result.RecordCount)),
					Function(i)
						Dim rendExt As RendimentosExternosREINFInfo = Nothing

						If Not result.EOF Then
							rendExt = New RendimentosExternosREINFInfo() With
							{
								.IdRegistro_ree = CStr(result("IdRegistro_ree").Value)
							}

							result.MoveNext()
						End If

						Return rendExt
					End Function), Function(e) e IsNot Nothing))
				infosDuplicados = infos.Except(outrasInfos, comparador).ToList
			Catch ex As Exception
				Throw
			End Try

			Return infosDuplicados
		End Function

		''' <summary>
		''' Copies every public property of the infos into a same-named column of a table built from
		''' the RendimentosExternosREINF schema, then bulk-inserts it. Any row that fails to fill
		''' cancels the whole insert.
		''' </summary>
		Public Function GravarRendimentosExternos(infosRendimentosExternos As List(Of RendimentosExternosREINFInfo)) As ResultadoExecucao
			Dim repositorioRendimentosExternos As New RendimentosExternosREINF
			Dim primeiroInfo As RendimentosExternosREINFInfo
			Dim bulk As New UAUBulkApi("")
			Dim tabelaRendimentosExternos As DataTable
			Dim excecoes As New List(Of Exception)
			Dim resultado As New ResultadoExecucao With {
				.Sucesso = False
			}
			Dim tiposDeCampos As PropertyInfo()

			tabelaRendimentosExternos = UAUBulkApi.GetDataTableSchema("RendimentosExternosREINF")

			Try
				primeiroInfo = infosRendimentosExternos.FirstOrDefault

				If primeiroInfo IsNot Nothing Then
					' Properties are read from the first element's runtime type and applied to all
					' elements.
					tiposDeCampos = primeiroInfo.GetType.GetProperties

					infosRendimentosExternos.ForEach(
						Sub(info)
							Dim linha As DataRow = tabelaRendimentosExternos.NewRow

							'--> Laço para preencher cada coluna da nova linha da DataTable, com os valores/dados recebidos.
							For Each campo As Reflection.PropertyInfo In tiposDeCampos
								Try
									' A property with no matching column, or a value the column
									' rejects, raises here and is collected rather than stopping
									' the loop.
									linha(campo.Name) = campo.GetValue(info, Nothing)
								Catch ex As Exception
									excecoes.Add(ex)
								End Try
							Next

							tabelaRendimentosExternos.Rows.Add(linha)
						End Sub
					)
				End If

				' An empty list ends up here after filtering. It is reported as nothing new to
				' import, not as an error, and Sucesso stays False.
				If infosRendimentosExternos.Count = 0 Then
					resultado.Mensagem = "Todos os rendimentos externos presentes na pasta, já foram importados ou não pertencem à empresa selecionada!"
				ElseIf excecoes.Count = 0 Then
					bulk.BulkInsert(tabelaRendimentosExternos, "RendimentosExternosREINF", Nothing, Nothing, True)

					resultado.Sucesso = True
				Else
					resultado.Mensagem = "Houve(ram) erro(s) ao tentar preencher ""DataTable"" para gravação de dados."
				End If
			Catch ex As Exception
				Throw
			End Try

			Return resultado
		End Function

		''' <summary>
		''' Deletes a rendimento together with its linked event, if one exists.
		''' </summary>
		Public Function ExcluirRendimentoExterno(numRendimento As Integer) As ResultadoExecucao
			Dim repositorioRendimentosExternos As New RendimentosExternosREINF
			Dim repositorioEventoREINFRendimentosExternos As New EventoREINFRendimentosExternos
			Dim resultado As ResultadoExecucao = New ResultadoExecucao() With {.Sucesso = False}

			Try
				sql.Clear()
				' TOP 1 means only one linked event is removed per call even if several reference
				' the rendimento.
				sql.AppendLine("SELECT TOP 1 EventoREINFRendimentosExternos.NumEvento_evtre AS NumEvento_evtre")
				sql.AppendLine("FROM EventoREINFRendimentosExternos")
				sql.AppendFormat("WHERE EventoREINFRendimentosExternos.NumRend_evtre = {0}", numRendimento)
				result = repositorioEventoREINFRendimentosExternos.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdText)

				If Not result.EOF Then
					' The event is removed before the rendimento row is deleted. Any failure is
					' rethrown, so Sucesso is only True when both steps complete.
					RemoverEvento(CLng(result("NumEvento_evtre").Value))
				End If

				repositorioRendimentosExternos.Delete(numRendimento)

				resultado.Sucesso = True
			Catch ex As Exception
				Throw
			End Try

			Return resultado
		End Function

#End Region

	End Class
End Namespace
