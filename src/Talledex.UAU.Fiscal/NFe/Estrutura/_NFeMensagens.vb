' Collects result messages from NF-e service calls and joins them into text. The constructor is
' private, so instances come only from the shared CriarMensagensServico factories. Each factory
' seeds ListaMensagens with a service heading and a context line, MensagensAdd appends further
' lines and flags pendencies, and RetornaMensagem joins the list. A second path keeps
' FormatacaoMensagem entries: CriarMensagensObservacao must run first to create ListaObservacao
' and fix the service header, lot, company and note number, then the AddMensagem methods tag each
' entry and the MontaMensagem methods filter and join them. The two paths share MensagemServicos,
' which only CriarMensagensObservacao sets.
Namespace NFe.Estrutura

    <System.Runtime.InteropServices.ComVisible(False)>
    Public NotInheritable Class NFeMensagens

#Region "Estrutura"

        ''' <summary>
        ''' One observation entry. The Add methods put 0 or an empty string in the fields that do
        ''' not apply to that kind of message, and MontaMensagemLote and MontaMensagemLotePorNota
        ''' filter on NumeroLote, Empresa and NumeroNf to pick their lines.
        ''' </summary>
        Private Structure FormatacaoMensagem
            Property NumeroLote As Int32
            Property Empresa As Int32
            Property NumeroNf As String
            Property Mensagem As String
        End Structure

#End Region

        ''' <summary>
        ''' Recreates ListaObservacao and ListaPendencia, so any earlier entries are discarded. It
        ''' then builds a header stamped with the current time as dd/MM/yyyy HH:mm and followed by a
        ''' blank line. Only the four listed services get a header; any other value leaves
        ''' MensagemServicos as it was. The optional arguments default to -1 and an empty string,
        ''' and those defaults flow into the header text and into later entries.
        ''' </summary>
        Public Sub CriarMensagensObservacao(ByVal ServicoExecutar As ServicosNFe, ByVal EmpresaEscr As Int32, Optional ByVal NumLote As Int32 = -1, Optional ByVal Empresa As Int32 = -1, Optional ByVal NumNotaFiscal As String = "")
            Try
                'Inicializando as listas de NFs e de pendências
                Me.ListaObservacao = New List(Of NFeMensagens.FormatacaoMensagem)
                Me.ListaPendencia = New List(Of String)

                'Selecionando a mensagem de serviço a ser apresentada
                Me.Servicos = ServicoExecutar
                Select Case ServicoExecutar
                    Case ServicosNFe.CriarEnviarLote, ServicosNFe.EnviarLote
                        Me.MensagemServicos = "Foi realizado o serviço de envio do lote de número de controle " & NumLote & " em " & Date.Now.ToString("dd/MM/yyyy HH:mm") & ControlChars.NewLine & ControlChars.NewLine
                    Case ServicosNFe.ConsultarReciboLote
                        Me.MensagemServicos = "Foi realizado o serviço de consulta do recibo do lote de número " & NumLote & " em " & Date.Now.ToString("dd/MM/yyyy HH:mm") & ControlChars.NewLine & ControlChars.NewLine
                    Case ServicosNFe.CancelarNFe
                        Me.MensagemServicos = "Foi realizado o serviço de cancelamento da NF-e da empresa " & Empresa & " de número " & NumNotaFiscal & " em " & Date.Now.ToString("dd/MM/yyyy HH:mm") & ControlChars.NewLine & ControlChars.NewLine
                    Case ServicosNFe.ConsultarNFe
                        Me.MensagemServicos = "Foi realizado o serviço de consulta da NF-e da empresa " & Empresa & " de número " & NumNotaFiscal & " em " & Date.Now.ToString("dd/MM/yyyy HH:mm") & ControlChars.NewLine & ControlChars.NewLine
                End Select

                'Carregando valores para a geração das mensagens
                Me.EmpresaEscrituracao = EmpresaEscr
                Me.EmpresaNf = Empresa
                Me.NumeroLote = NumLote
                Me.NumeroNotafiscal = NumNotaFiscal
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Tags the entry with the note stored by CriarMensagensObservacao and with lot 0.
        ''' MontaMensagemLote therefore skips it, while MontaMensagemLotePorNota called with that
        ''' company and number includes it. Throws if CriarMensagensObservacao has not run, because
        ''' ListaObservacao is still Nothing.
        ''' </summary>
        Public Sub AddMensagemCancelamento(ByVal Mensagem As String)
            Try
                Dim FormatarMensagem As New NFeMensagens.FormatacaoMensagem
                FormatarMensagem.NumeroLote = 0
                FormatarMensagem.Empresa = Me.EmpresaNf
                FormatarMensagem.NumeroNf = Me.NumeroNotafiscal
                FormatarMensagem.Mensagem = Mensagem

                Me.ListaObservacao.Add(FormatarMensagem)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Builds exactly the same entry as AddMensagemCancelamento; the two differ only in name.
        ''' </summary>
        Public Sub AddMensagemConsulta(ByVal Mensagem As String)
            Try
                Dim FormatarMensagem As New NFeMensagens.FormatacaoMensagem
                FormatarMensagem.NumeroLote = 0
                FormatarMensagem.Empresa = Me.EmpresaNf
                FormatarMensagem.NumeroNf = Me.NumeroNotafiscal
                FormatarMensagem.Mensagem = Mensagem

                Me.ListaObservacao.Add(FormatarMensagem)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Only this overload stores the lot number, so its entries are the only ones
        ''' MontaMensagemLote can return. With NumLote left at its default of -1, the entry fails
        ''' the NumeroLote &gt; 0 test and is dropped.
        ''' </summary>
        Public Sub AddMensagemLote(ByVal Mensagem As String)
            Try
                Dim FormatarMensagem As New NFeMensagens.FormatacaoMensagem
                FormatarMensagem.NumeroLote = Me.NumeroLote
                FormatarMensagem.Empresa = 0
                FormatarMensagem.NumeroNf = ""
                FormatarMensagem.Mensagem = Mensagem

                Me.ListaObservacao.Add(FormatarMensagem)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Per-note entry inside a lot. NumeroLote is 0, so MontaMensagemLote leaves it out, and it
        ''' is reached through MontaMensagemLotePorNota with the same company and note number.
        ''' </summary>
        Public Sub AddMensagemLote(ByVal Empresa As Int32, ByVal NumDaNotafiscal As String, ByVal Mensagem As String)
            Try
                Dim FormatarMensagem As New NFeMensagens.FormatacaoMensagem
                FormatarMensagem.NumeroLote = 0
                FormatarMensagem.Empresa = Empresa
                FormatarMensagem.NumeroNf = NumDaNotafiscal
                FormatarMensagem.Mensagem = Mensagem

                Me.ListaObservacao.Add(FormatarMensagem)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Joins the header and every entry, whatever its tags, one per line. With no entries it
        ''' returns an empty string rather than the header alone.
        ''' </summary>
        Public Function MontaMensagemCancelamento() As String
            Try
                'Verificando se há mensagens a serem tratadas
                If Me.ListaObservacao.Count > 0 Then
                    Dim Retorno As String = ""
                    Retorno += Me.MensagemServicos
                    For Each Mensagem As NFeMensagens.FormatacaoMensagem In ListaObservacao
                        Retorno += Mensagem.Mensagem & ControlChars.NewLine
                    Next
                    Return Retorno
                End If
            Catch ex As Exception
                Throw
            End Try
            Return ""
        End Function

        ''' <summary>
        ''' Keeps only entries with a positive lot number. Example: after CriarMensagensObservacao
        ''' with NumLote 15, entries from one-argument AddMensagemLote carry 15 and are joined,
        ''' while note entries carrying 0 are skipped. If every entry is skipped, the result is just
        ''' the header.
        ''' </summary>
        Public Function MontaMensagemLote() As String
            Try
                'Verificando se há mensagens a serem tratadas
                If Me.ListaObservacao.Count > 0 Then
                    Dim Retorno As String = ""
                    Retorno += Me.MensagemServicos
                    For Each Mensagem As NFeMensagens.FormatacaoMensagem In ListaObservacao
                        If Mensagem.NumeroLote > 0 Then
                            Retorno += Mensagem.Mensagem & ControlChars.NewLine
                        End If
                    Next
                    Return Retorno
                End If
            Catch ex As Exception
                Throw
            End Try
            Return ""
        End Function

        Public Function MontaMensagemLotePorNota(ByVal Empresa As Int32, ByVal NumDaNotaFiscal As String) As String
            Try
                'Verificando se há mensagens a serem tratadas
                If Me.ListaObservacao.Count > 0 Then
                    Dim Retorno As String = ""
                    Retorno += Me.MensagemServicos
                    For Each Mensagem As NFeMensagens.FormatacaoMensagem In ListaObservacao
                        ' Both the company and the note number must match. The number is compared
                        ' as a string, so "0012" does not match "12".
                        If Mensagem.Empresa = Empresa And Mensagem.NumeroNf = NumDaNotaFiscal Then
                            Retorno += Mensagem.Mensagem & ControlChars.NewLine
                        End If
                    Next
                    Return Retorno
                End If
            Catch ex As Exception
                Throw
            End Try
            Return ""
        End Function

        Private ListaObservacao As List(Of NFeMensagens.FormatacaoMensagem)
        Private ListaPendencia As List(Of String)
        Private Servicos As ServicosNFe
        Private EmpresaEscrituracao As Int32
        Private EmpresaNf As Int32
        Private NumeroLote As Int32
        Private NumeroNotafiscal As String
        Private MensagemServicos As String

#Region "CriarMensagens"

        ''' <summary>
        ''' Initialized at its declaration so the private constructor can add to it; it holds the
        ''' lines that RetornaMensagem joins.
        ''' </summary>
        Private ListaMensagens As New List(Of String)
        ''' <summary>
        ''' Each listed service adds a heading and a line holding a single space, which
        ''' RetornaMensagem later emits as a near-blank line. A service without a case leaves the
        ''' list empty.
        ''' </summary>
        Private Sub New(ByVal Servico As ServicosNFe)
            Try
                Select Case Servico
                    Case ServicosNFe.CriarEnviarLote
                        Me.ListaMensagens.Add("Foi realizado o serviço de criar e enviar o lote de NF-e com o seguinte resultado:")
                        Me.ListaMensagens.Add(" ")
                    Case ServicosNFe.EnviarLote
                        Me.ListaMensagens.Add("Foi realizado o serviço de envio de lote de NF-e com o seguinte resultado:")
                        Me.ListaMensagens.Add(" ")
                    Case ServicosNFe.ConsultarReciboLote
                        Me.ListaMensagens.Add("Foi realizado o serviço de envio de consulta do recibo do lote de NF-e com o seguinte resultado:")
                        Me.ListaMensagens.Add(" ")
                    Case ServicosNFe.CancelarNFe
                        Me.ListaMensagens.Add("Foi realizado o serviço de cancelamento da NF-e com o seguinte resultado:")
                        Me.ListaMensagens.Add(" ")
                    Case ServicosNFe.ConsultarNFe
                        Me.ListaMensagens.Add("Foi realizado o serviço de consulta da NF-e com o seguinte resultado:")
                        Me.ListaMensagens.Add(" ")
                    Case ServicosNFe.EnviarCartaCorrecao
                        Me.ListaMensagens.Add("Foi realizado o serviço de envio da carta de correção eletrônica da NF-e com o seguinte resultado:")
                        Me.ListaMensagens.Add(" ")
                End Select

            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Adds the context line under the heading; lines added later through MensagensAdd follow
        ''' it in insertion order.
        ''' </summary>
        Public Shared Function CriarMensagensServicoEnviarLote(ByVal NumNfle As Int32) As NFeMensagens
            Try
                Dim NFeMsg As New NFeMensagens(ServicosNFe.EnviarLote)
                NFeMsg.ListaMensagens.Add("Para o envio do lote de número de controle " & NumNfle & ":")
                Return NFeMsg
            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Shared Function CriarMensagensServicoConsultarReciboLote(ByVal NumNfle As Int32) As NFeMensagens
            Try
                Dim NFeMsg As New NFeMensagens(ServicosNFe.ConsultarReciboLote)
                NFeMsg.ListaMensagens.Add("Para a consulta do recibo do lote de número de controle " & NumNfle & ":")
                Return NFeMsg
            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Shared Function CriarMensagensServicoCancelarNfe(ByVal Empresa As Integer, ByVal NumNf As Int32) As NFeMensagens
            Try
                Dim NFeMsg As New NFeMensagens(ServicosNFe.CancelarNFe)
                NFeMsg.ListaMensagens.Add("Para o cancelamento da NF-e da empresa " & Empresa & " e número de controle " & NumNf & ":")
                Return NFeMsg
            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Shared Function CriarMensagensServicoConsultarNfe(ByVal Empresa As Integer, ByVal NumNf As Int32) As NFeMensagens
            Try
                Dim NFeMsg As New NFeMensagens(ServicosNFe.ConsultarNFe)
                NFeMsg.ListaMensagens.Add("Para a consulta da NF-e da empresa " & Empresa & " e número de controle " & NumNf & ":")
                Return NFeMsg
            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Shared Function CriarMensagensServicoCartaCorrecaoCCe(ByVal Empresa As Integer, ByVal NumNf As Int32) As NFeMensagens
            Try
                Dim NFeMsg As New NFeMensagens(ServicosNFe.EnviarCartaCorrecao)
                NFeMsg.ListaMensagens.Add("Para o envio da carta de correção eletrônica para NF-e da empresa " & Empresa & " e número de controle " & NumNf & ":")
                Return NFeMsg
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Uses the CriarEnviarLote heading, but the context line names a single note rather than a
        ''' lot.
        ''' </summary>
        Public Shared Function CriarMensagensServicoCriarEnviarLote(ByVal Empresa As Integer, ByVal NumNf As Int32) As NFeMensagens
            Try
                Dim NFeMsg As New NFeMensagens(ServicosNFe.CriarEnviarLote)
                NFeMsg.ListaMensagens.Add("Para a nota fiscal (NF-e) da empresa " & Empresa & " com número de controle " & NumNf & ":")
                Return NFeMsg
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Becomes True on the first MensagensAdd and is never reset. The heading and context lines
        ''' added by the constructor and factories do not set it.
        ''' </summary>
        Private ExistePendenciasValue As Boolean = False

        Public ReadOnly Property ExistePendencias As Boolean
            Get
                Return ExistePendenciasValue
            End Get
        End Property

        Public Sub MensagensAdd(ByVal Texto As String)
            Me.ExistePendenciasValue = True
            Me.ListaMensagens.Add(Texto)
        End Sub

        ''' <summary>
        ''' Inserts MensagemServicos at the front of ListaMensagens and joins every line, with a
        ''' line break after each. The insert changes the list itself, so each call adds one more
        ''' copy at the front. When CriarMensagensObservacao has not run, MensagemServicos is
        ''' Nothing and the first line comes out empty.
        ''' </summary>
        Public Function RetornaMensagem() As String
            Dim strbuilder As New System.Text.StringBuilder

            Me.ListaMensagens.Insert(0, Me.MensagemServicos)

            For Each mensagem As String In Me.ListaMensagens
                strbuilder.Append(mensagem & ControlChars.NewLine)
            Next

            Return strbuilder.ToString()
        End Function

#End Region

    End Class
End Namespace
