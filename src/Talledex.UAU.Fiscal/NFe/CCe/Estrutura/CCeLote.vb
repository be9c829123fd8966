' Builds the XML batch for an electronic correction-letter event and reads back the reply to it.
' The constructor keeps the event process object, the batch number, the namespace and the caller's
' pending-message StringBuilder. DocumentoXMLEnvio wraps the event document in a TEnvEvento and
' serializes it. Assigning DocumentoXMLRetorno parses the batch reply and its first event result,
' then copies that result back into the process object. RetornoSefazEhValido checks both status
' levels, and DocumentoXMLCliente re-serializes the updated process object only when that check
' passes. Failures while building or reading are appended to the shared builder, so
' LoteCriadoComSucesso depends on that builder staying empty.
Imports Talledex.UAU.Fiscal.NFe.Classes
Imports Talledex.UAU.Comp.Utilitarios.Web.XML
Imports Talledex.UAU.WUI.CaixaDeDialogo
Imports Talledex.UAU.Fiscal.NFe.Classes.Serializar
Imports System.Xml
Imports System.Text

Namespace NFe.CCe.Estrutura
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class CCeLote

#Region " Variaveis Privadas da Classe "
        ''' <summary>
        ''' Filled only when a reply is assigned to DocumentoXMLRetorno. Until then it is Nothing,
        ''' which RetornoSefazEhValido treats as invalid and DadosProcesso returns as is.
        ''' </summary>
        Private DadosCCeRetorno As TRetEnvEvento
        Private DadosProcessoValue As TProcEvento
        Private NumeroLoteValue As Integer
        Private NomeNameSpaceValue As String
        ''' <summary>
        ''' The constructor stores the caller's StringBuilder itself, so messages appended here are
        ''' visible to whoever passed it. Messages the caller added earlier also count against
        ''' LoteCriadoComSucesso.
        ''' </summary>
        Private MensagensPendenciaValue As StringBuilder
        ''' <summary>
        ''' Empty until a reply carries a batch status; then formatted as "cStat - xMotivo".
        ''' </summary>
        Private MensagemProcessamentoLoteValue As String
        ''' <summary>
        ''' Empty until the first event result in the reply has an infEvento.cStat; same "cStat -
        ''' xMotivo" format.
        ''' </summary>
        Private MensagemProcessamentoCCeValue As String
        Private GravarArquivoValue As Boolean
#End Region

#Region " Construtor "
        Public Sub New(ByVal DadosProcesso As TProcEvento, ByVal NumeroLote As Integer, ByVal NomeNameSpace As String, ByVal MensagensPendencia As StringBuilder, ByVal GravarArquivo As Boolean)

            Try

                Me.MensagensPendenciaValue = MensagensPendencia
                Me.DadosProcessoValue = DadosProcesso
                Me.NumeroLoteValue = NumeroLote
                Me.NomeNameSpaceValue = NomeNameSpace
                Me.MensagemProcessamentoLoteValue = String.Empty
                Me.MensagemProcessamentoCCeValue = String.Empty
                Me.GravarArquivoValue = GravarArquivo

            Catch ex As Exception
                Throw
            End Try

        End Sub
#End Region

#Region " Métodos privados "
        ''' <summary>
        ''' True only when the process object carries an event document and the shared builder is
        ''' empty. Any earlier pending message, including one appended by DocumentoXMLEnvio on
        ''' failure, makes every later call return False.
        ''' </summary>
        Public Function LoteCriadoComSucesso() As Boolean
            Return (Not Me.DadosProcessoValue.DocumentoXMLevento Is Nothing AndAlso String.IsNullOrEmpty(MensagensPendenciaValue.ToString))
        End Function
        Public ReadOnly Property MensagensPendencia() As String
            Get
                Return Me.MensagensPendenciaValue.ToString
            End Get
        End Property
        Public ReadOnly Property DocumentoXMLEnvio() As XmlNode
            Get

                Try

                    ' Exit Property without a value makes the getter return Nothing. Callers get
                    ' that same Nothing for a batch that is not ready and for a serialization
                    ' error.
                    If Not LoteCriadoComSucesso() Then Exit Property

                    Dim TEnvEvento As New TEnvEvento
                    ' The batch id is the lot number left-padded with zeros to 15 characters; for
                    ' example, 42 becomes "000000000000042".
                    TEnvEvento.idLote = Me.NumeroLoteValue.ToString.PadLeft(15, "0")
                    TEnvEvento.versao = Me.DadosProcessoValue.versao
                    TEnvEvento.DocumentoEvento = Me.DadosProcessoValue.DocumentoXMLevento

                    Dim XmlSerial As New XMLSerializador
                    ' The namespace is registered with an empty prefix, so the serialized elements
                    ' carry it as their default namespace.
                    XmlSerial.NameSpaceSerializarAdd(Me.NomeNameSpaceValue, "")

                    Dim DocumentoXML = New XmlDocument With {.PreserveWhitespace = False}
                    Dim XMLEnvio As String = System.Text.Encoding.UTF8.GetString(XmlSerial.Serializar(TEnvEvento, System.Text.Encoding.UTF8, True).GetBuffer)
                    DocumentoXML.LoadXml(XMLEnvio)

                    ' When saving is enabled, the user is asked where to save the outgoing XML, in
                    ' a file named with a ddMMyyyyHHmm timestamp. Cancelling the dialog skips the
                    ' save but still returns the document.
                    If GravarArquivoValue Then
                        Dim CaixaDialogo As New CaixaDeDialogo
                        CaixaDialogo.TipoArquivo = "Arquivo xml|*.xml"
                        CaixaDialogo.MultiSelect = False
                        CaixaDialogo.TituloDialogo = "Salvar o arquivo xml de envio."
                        CaixaDialogo.NomeArquivo = String.Format("CartaCorrecao{0}_envio.xml", Now.ToString("ddMMyyyyHHmm"))
                        If CaixaDialogo.SelecionarSalvarArquivo Then
                            CaixaDialogo.SalvarArquivo(CaixaDialogo.ArquivosSalvos(0), DocumentoXML.OuterXml, "UTF8")
                        End If
                    End If
                    'Salvar Arquivo da carta
                    Return DocumentoXML

                Catch ex As Exception
                    ' Besides returning Nothing, the message appended here makes
                    ' LoteCriadoComSucesso false from now on.
                    Me.MensagensPendenciaValue.AppendLine("Não foi possível criar o documento XML da carta de correção. A mensagem que foi gerada foi:")
                    Me.MensagensPendenciaValue.AppendLine(ex.Message)
                    Return Nothing
                End Try

            End Get
        End Property
        ''' <summary>
        ''' The setter works in this order: it optionally saves the raw reply, deserializes the
        ''' batch result and records the batch status, then deserializes the first embedded event
        ''' result and propagates it. Each failed deserialization appends a message and stops, so
        ''' the later fields keep their previous values.
        ''' </summary>
        Public WriteOnly Property DocumentoXMLRetorno() As XmlNode
            Set(ByVal value As XmlNode)

                Try
                    If Me.GravarArquivoValue Then
                        Dim CaixaDialogo As New CaixaDeDialogo
                        CaixaDialogo.TipoArquivo = "Arquivo xml|*.xml"
                        CaixaDialogo.MultiSelect = False
                        CaixaDialogo.TituloDialogo = "Salvar o arquivo xml de retorno."
                        CaixaDialogo.NomeArquivo = String.Format("CartaCorrecao{0}_retorno.xml", Now.ToString("ddMMyyyyHHmm"))
                        If CaixaDialogo.SelecionarSalvarArquivo Then
                            CaixaDialogo.SalvarArquivo(CaixaDialogo.ArquivosSalvos(0), value.OuterXml, "UTF8")
                        End If
                    End If

                    Dim XmlSerial As New XMLSerializador
                    XmlSerial.NameSpaceSerializarAdd(Me.NomeNameSpaceValue, "")

                    'Deserializar no proprio objeto
                    Dim MensagemErro As Exception
                    ' A fresh TRetEnvEvento replaces any earlier result before parsing. A failed
                    ' read therefore leaves an unfilled object instead of the previous reply.
                    Me.DadosCCeRetorno = New TRetEnvEvento
                    If Not XmlSerial.Deserializar(value.OuterXml, Me.DadosCCeRetorno, MensagemErro) Then
                        Me.MensagensPendenciaValue.AppendLine("Não foi possível fazer a leitura do retorno da SEFAZ, o retorno deixou a seguinte mensagem:")
                        Me.MensagensPendenciaValue.AppendLine(MensagemErro.Message)
                        Exit Property
                    End If

                    If Me.DadosCCeRetorno.cStatSpecified Then
                        Me.MensagemProcessamentoLoteValue = Me.DadosCCeRetorno.cStat & " - " & Me.DadosCCeRetorno.xMotivo
                    End If

                    ' A batch reply with no embedded event documents stops here. In that case the
                    ' process object is not updated and MensagemProcessamentoCCe stays empty.
                    If Me.DadosCCeRetorno.DocumentoXMLRetorno Is Nothing OrElse Me.DadosCCeRetorno.DocumentoXMLRetorno.Count = 0 Then Exit Property

                    'Deserializar no da lista do Retorno de Cartas
                    Dim TRetEventoCCe As TRetEvento
                    XmlSerial = New XMLSerializador
                    XmlSerial.NameSpaceSerializarAdd(Me.NomeNameSpaceValue, "")

                    TRetEventoCCe = New TRetEvento
                    ' Only the first embedded event document is read; any further ones are
                    ' ignored.
                    If Not XmlSerial.Deserializar(Me.DadosCCeRetorno.DocumentoXMLRetorno(0).OuterXml, TRetEventoCCe, MensagemErro) Then
                        Me.MensagensPendenciaValue.AppendLine("Não foi possível fazer a leitura do retorno da SEFAZ, o retorno deixou a seguinte mensagem:")
                        Me.MensagensPendenciaValue.AppendLine(MensagemErro.Message)
                        Exit Property
                    End If

                    'Apos ter todas as infomacoes anotadas, iremos organizar o Infomations
                    'retEvento
                    'Preencher o proprio fora do objeto com as infomações também.
                    Me.DadosCCeRetorno.retEvento = New TRetEvento() {TRetEventoCCe}

                    'Fazer as atribuições para voltar para a sua estrutura anterior de processamento do serviço
                    Me.DadosProcessoValue.retEvento = TRetEventoCCe
                    ' The process object gets both the parsed event result and its raw XML node,
                    ' so DocumentoXMLCliente later serializes the event together with its reply.
                    Me.DadosProcessoValue.DocumentoXMLretEvento = Me.DadosCCeRetorno.DocumentoXMLRetorno(0)

                    ' The event status message is set only when infEvento and its cStat are
                    ' present; otherwise it keeps its earlier value.
                    If (CType(TRetEventoCCe, TRetEvento) IsNot Nothing) _
                    AndAlso (CType(TRetEventoCCe, TRetEvento).infEvento IsNot Nothing) _
                    AndAlso (CType(TRetEventoCCe, TRetEvento).infEvento.cStat IsNot Nothing) Then
                        Me.MensagemProcessamentoCCeValue = CType(TRetEventoCCe, TRetEvento).infEvento.cStat & " - " & CType(TRetEventoCCe, TRetEvento).infEvento.xMotivo
                    End If

                Catch ex As Exception
                    Throw
                End Try

            End Set
        End Property
        ''' <summary>
        ''' Any missing piece of the parsed reply (batch status, first event result, its infEvento
        ''' or cStat) means invalid.
        ''' </summary>
        Public Function RetornoSefazEhValido() As Boolean
            If Me.DadosCCeRetorno Is Nothing _
            OrElse Not Me.DadosCCeRetorno.cStatSpecified _
            OrElse Me.DadosCCeRetorno.retEvento Is Nothing _
            OrElse Me.DadosCCeRetorno.retEvento.Length <= 0 _
            OrElse Me.DadosCCeRetorno.retEvento(0).infEvento Is Nothing _
            OrElse Me.DadosCCeRetorno.retEvento(0).infEvento.cStat Is Nothing Then

                Return False
            End If

            ' The batch cStat must be 128, 129, 135 or 136, and the first event's cStat must be
            ' 129, 135 or 136. For example, batch 128 with event 135 passes, while batch 135 with
            ' event 128 falls through to False.
            If Me.DadosCCeRetorno.cStat = "129" OrElse Me.DadosCCeRetorno.cStat = "128" _
            OrElse Me.DadosCCeRetorno.cStat = "135" OrElse Me.DadosCCeRetorno.cStat = "136" Then

                If Me.DadosCCeRetorno.DocumentoXMLRetorno IsNot Nothing _
                Then Return (Me.DadosCCeRetorno.retEvento(0).infEvento.cStat = "129" OrElse Me.DadosCCeRetorno.retEvento(0).infEvento.cStat = "135" OrElse Me.DadosCCeRetorno.retEvento(0).infEvento.cStat = "136")
            End If

            Return False

        End Function
        Public ReadOnly Property MensagemProcessamentoLote() As String
            Get
                Return Me.MensagemProcessamentoLoteValue
            End Get
        End Property
        Public ReadOnly Property MensagemProcessamentoCCe() As String
            Get
                Return Me.MensagemProcessamentoCCeValue
            End Get
        End Property
        ''' <summary>
        ''' Returns Nothing unless RetornoSefazEhValido passes. Otherwise it serializes the process
        ''' object, which now holds the event plus its reply, into a new XmlDocument.
        ''' </summary>
        Public ReadOnly Property DocumentoXMLCliente() As XmlDocument
            Get
                Try

                    'Caso o retorno do servidor não seja valido
                    If Not RetornoSefazEhValido() Then Exit Property

                    Dim XmlSerial As New XMLSerializador
                    XmlSerial.NameSpaceSerializarAdd(Me.NomeNameSpaceValue, "")

                    Dim DocumentoXML As New XmlDocument With {.PreserveWhitespace = False}
                    Dim XMLRetorno As String = System.Text.Encoding.UTF8.GetString(XmlSerial.Serializar(Me.DadosProcessoValue, System.Text.Encoding.UTF8, True).GetBuffer)
                    DocumentoXML.LoadXml(XMLRetorno)

                    Return DocumentoXML

                Catch ex As Exception
                    Throw
                End Try

            End Get
        End Property

        ''' <summary>
        ''' Despite its name, this returns the parsed batch reply, not the process object. It is
        ''' Nothing until DocumentoXMLRetorno is assigned.
        ''' </summary>
        Public ReadOnly Property DadosProcesso() As TRetEnvEvento
            Get
                Return DadosCCeRetorno
            End Get
        End Property
#End Region

    End Class
End Namespace
