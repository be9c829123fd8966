' Sends SMS messages through an HTTP messaging API. Both public EnviarSMS overloads hand the work
' to the nested EnviarSMSBase. It builds a SinchBrasilBody, which holds a messages array plus
' defaultValues, and posts it to a bulk-send route, putting the credentials from
' ConfiguracaoSMSSinchBrasil in the request headers. The HTTP status code of each response is
' turned into a Mensagem by TratarMensagemRetorno. For the DataSet overload, if every row carries
' the same text, the text goes to all numbers in batches of at most 1000; otherwise each row is
' sent as a separate request through EnviarLote.
Imports System.Text.RegularExpressions
Imports System.Web
Imports Talledex.UAU.Api.Client.Core.Enumeradores
Imports Talledex.UAU.Api.Client.Core.Servicos.RestSharp
Imports Talledex.UAU.Repositorio
Imports Newtonsoft.Json

Public Class EnvioSMS_SinchBrasil
    Implements IEnvioSMS

#Region "Propriedades"

    ''' <summary>
    ''' EnviarSMSBase reads this for every request: SenhaSMS goes into the authenticationtoken
    ''' header and UsuarioSMS into the username header. EnvioSMSValido also checks it.
    ''' </summary>
    Public Property ConfiguracaoSMSSinchBrasil As ConfiguraSMS

#End Region

#Region "Construtores"

    Public Sub New(configSMSSinch As ConfiguraSMS)
        'USADO QUANDO FOR CONFIGURAÇÃO POR REST API
        Me.ConfiguracaoSMSSinchBrasil = configSMSSinch
    End Sub
#End Region

#Region "Métodos Públicos"

    ''' <summary>
    ''' Single-recipient send: EnviarSMSBase puts "55" before NumCelular_psms and posts one message
    ''' entry. The status code is converted to Integer and mapped, so 200 gives Ok. Any exception,
    ''' including ones already wrapped by EnviarSMSBase, is thrown again with the base exception's
    ''' message appended.
    ''' </summary>
    Public Function EnviarSMS(infoUauSMS As InfoUAUSMSInfo) As Mensagem Implements IEnvioSMS.EnviarSMS
        Try
            Dim ObjjsonSinchBrasil = New EnviarSMSBase
            Dim objRetorno = ObjjsonSinchBrasil.EnviarSMS(infoUauSMS, ConfiguracaoSMSSinchBrasil)

            Dim msg = New Mensagem

            msg = TratarMensagemRetorno(Convert.ToInt32(objRetorno.StatusCode))

            Return msg
        Catch ex As Exception
            Throw New Exception("Falha ao enviar SMS. " + ex.Message + " - Erro Origem = " + ex.GetBaseException.Message)
        End Try

    End Function
    ''' <summary>
    ''' Reads table 0 of the DataSet through its mensagem and celular columns. It returns one
    ''' Mensagem per request sent, not one per row, and rows with an empty celular add nothing.
    ''' Failures inside EnviarLote come back as Erro entries. Exceptions raised elsewhere in this
    ''' method, such as a missing column, are wrapped and thrown.
    ''' </summary>
    Public Function EnviarSMS(dadosSMS As Data.DataSet) As List(Of Mensagem) Implements IEnvioSMS.EnviarSMS

        Dim infoUauSMS = New InfoUAUSMSInfo
        Dim listaMsg = New List(Of Mensagem)

        Dim msg = New Mensagem

        ' Maximum count of numbers in one bulk request. When it is reached, the collected batch is
        ' sent and a new one started.
        Dim qtdMaxListaNumeros As Integer = 1000

        Dim qtdNumeros As Integer = 0
        Dim strMensagem As String
        Dim qtdRepeticao As Integer = 0
        Dim strNumeroCelular = ""

        Try

            ' Counts neighbouring rows whose text is equal. The count reaches Rows.Count - 1 only
            ' when every row matches the next one, that is, when all texts are identical. Example:
            ' texts A, A, B give 1, not 2, so the per-row path is taken.
            For i As Integer = 0 To dadosSMS.Tables(0).Rows.Count - 1

                strMensagem = dadosSMS.Tables(0).Rows(i).Item("mensagem").ToString()

                If (i + 1 <= dadosSMS.Tables(0).Rows.Count - 1) AndAlso (strMensagem.Equals(dadosSMS.Tables(0).Rows(i + 1).Item("mensagem").ToString())) Then
                    qtdRepeticao = qtdRepeticao + 1
                End If

            Next

            Dim listaCelular = New List(Of String)()

            ' With zero rows the count 0 differs from -1, so the per-row branch runs zero times
            ' and an empty list is returned. With one row, 0 equals 0, so that row goes through
            ' the bulk path.
            If qtdRepeticao = dadosSMS.Tables(0).Rows.Count - 1 Then

                infoUauSMS.Mensagem_psms = dadosSMS.Tables(0).Rows(0).Item("mensagem").ToString()

                For i As Integer = 0 To dadosSMS.Tables(0).Rows.Count - 1

                    strNumeroCelular = dadosSMS.Tables(0).Rows(i).Item("celular").ToString()

                    If (Not String.IsNullOrEmpty(strNumeroCelular)) Then

                        ' Only one leading zero is removed. Then every non-digit is stripped and
                        ' 55 is put in front. Example: "011 98765-4321" becomes "11 98765-4321",
                        ' then "11987654321", then "5511987654321".
                        If (strNumeroCelular.Substring(0, 1) = "0") Then
                            strNumeroCelular = strNumeroCelular.Substring(1, strNumeroCelular.Length - 1)
                        End If

                        strNumeroCelular = "55" + Regex.Replace(strNumeroCelular, "[^\d]", "")

                        listaCelular.Add(strNumeroCelular)
                        qtdNumeros = qtdNumeros + 1

                        ' Once the limit is reached the batch is sent, and both the list and the
                        ' counter are reset. Example: 2500 valid numbers give requests of 1000 and
                        ' 1000, and the final send below carries the remaining 500.
                        If qtdNumeros >= qtdMaxListaNumeros Then

                            Dim listaCell = listaCelular.ToArray()

                            msg = EnviarLote(infoUauSMS.Mensagem_psms, listaCell)

                            listaCelular.Clear()
                            qtdNumeros = 0
                            listaMsg.Add(msg)
                        End If

                    End If

                Next

                ' A failed final send is recorded as an Erro entry, like the full batches, so the
                ' results of earlier batches are still returned.
                If qtdNumeros > 0 Then

                    Dim listaCell = listaCelular.ToArray()

                    msg = EnviarLote(infoUauSMS.Mensagem_psms, listaCell)
                    listaMsg.Add(msg)
                End If
            Else

                ' Per-row path: each row with a number is sent as its own single-number request,
                ' even when some rows share the same text.
                For i As Integer = 0 To dadosSMS.Tables(0).Rows.Count - 1

                    strNumeroCelular = dadosSMS.Tables(0).Rows(i).Item("celular").ToString()

                    If (Not String.IsNullOrEmpty(strNumeroCelular)) Then

                        infoUauSMS.Mensagem_psms = dadosSMS.Tables(0).Rows(i).Item("mensagem").ToString()
                        infoUauSMS.NumCelular_psms = dadosSMS.Tables(0).Rows(i).Item("celular").ToString()

                        If (infoUauSMS.NumCelular_psms.Substring(0, 1) = "0") Then
                            infoUauSMS.NumCelular_psms = infoUauSMS.NumCelular_psms.Substring(1, strNumeroCelular.Length - 1)
                        End If

                        ' Unlike the bulk path, only hyphens, parentheses and spaces are removed
                        ' here. Any other non-digit character stays in the number.
                        infoUauSMS.NumCelular_psms = infoUauSMS.NumCelular_psms.Replace("-", "").Replace(")", "").Replace("(", "").Replace(" ", "")

                        ' The 55 prefix is added here because EnviarLote passes numbers through
                        ' unchanged. A failed row becomes an Erro entry, and the rows after it are
                        ' still sent.
                        Dim numeroCelular = New String() {"55" + infoUauSMS.NumCelular_psms}

                        msg = EnviarLote(infoUauSMS.Mensagem_psms, numeroCelular)

                        listaMsg.Add(msg)
                    End If

                Next


            End If

            Return listaMsg

        Catch ex As Exception
            Throw New Exception("Falha ao enviar SMS. " + ex.Message + " - Erro Origem = " + ex.GetBaseException.Message)
        End Try


    End Function

    ''' <summary>
    ''' Sends one text to a list of numbers. A failure is returned as an Erro entry carrying the
    ''' exception message instead of being thrown.
    ''' </summary>
    Private Function EnviarLote(texto As String, numeros As String()) As Mensagem
        Try
            Dim ObjjsonSinchBrasil = New EnviarSMSBase
            Dim objRetorno = ObjjsonSinchBrasil.EnviarSMS(texto, numeros, ConfiguracaoSMSSinchBrasil)
            Return TratarMensagemRetorno(Convert.ToInt32(objRetorno.StatusCode))

        Catch ex As Exception
            ' Only this exception's message is kept. When it comes from EnviarSMSBase, that
            ' message already includes the base exception's text.
            Return New Mensagem(Enumeradores.TipoMensagem.Erro, ex.Message.ToString())
        End Try
    End Function

    ''' <summary>
    ''' Maps a status code, given as text, to a Mensagem. "200" is the only code that yields Ok.
    ''' Each listed code gets its own description, and any other code gets the generic "O SMS não
    ''' foi enviado."; the code follows a line break in the description. Callers pass an Integer,
    ''' which is converted to its decimal text, so 200 matches "200".
    ''' </summary>
    Private Function TratarMensagemRetorno(mensagem As String) As Mensagem Implements IEnvioSMS.TratarMensagemRetorno

        Dim retorno_SMS = New Mensagem

        Try


            Select Case mensagem
                Case "200"
                    retorno_SMS.TipoMsg = Enumeradores.TipoMensagem.Ok
                    retorno_SMS.Descricao = String.Format("Entregue na operadora com sucesso! {0}{1}", vbCrLf, mensagem)

                Case "101"
                    retorno_SMS.TipoMsg = Enumeradores.TipoMensagem.Erro
                    retorno_SMS.Descricao = String.Format("Expirado antes de ser entregue ao aparelho {0}{1}", vbCrLf, mensagem)

                Case "103"
                    retorno_SMS.TipoMsg = Enumeradores.TipoMensagem.Erro
                    retorno_SMS.Descricao = String.Format("Operadora rejeitou a mensagem {0}{1}", vbCrLf, mensagem)

                Case "201"
                    retorno_SMS.TipoMsg = Enumeradores.TipoMensagem.Erro
                    retorno_SMS.Descricao = String.Format("O limite de mensagens setado pelo administrador de sua empresa, para sua conta ou sub conta, foi excedido. Ou, caso sua empresa utilize o modelo pré-pago de créditos, ele terminou. {0}{1}", vbCrLf, mensagem)

                Case "202"
                    retorno_SMS.TipoMsg = Enumeradores.TipoMensagem.Erro
                    retorno_SMS.Descricao = String.Format("O número de destino é inválido (Não é um número de celular válido). {0}{1}", vbCrLf, mensagem)

                Case "203"
                    retorno_SMS.TipoMsg = Enumeradores.TipoMensagem.Erro
                    retorno_SMS.Descricao = String.Format("O número de destino está na lista bloqueada, e foi inserido manualmente por sua empresa. {0}{1}", vbCrLf, mensagem)

                Case "204"
                    retorno_SMS.TipoMsg = Enumeradores.TipoMensagem.Erro
                    retorno_SMS.Descricao = String.Format("O número de destino solicitou opt-out, e não quer receber mais mensagens desta sub conta. (Este status é específico para contas de mobile marketing). {0}{1}", vbCrLf, mensagem)

                Case "205"
                    retorno_SMS.TipoMsg = Enumeradores.TipoMensagem.Erro
                    retorno_SMS.Descricao = String.Format("O número de destino já recebeu a quantidade máxima de mensagens que uma mesma empresa pode enviar, dentro de um período de tempo. (Este status é específico para contas de Mobile Marketing, e esta é uma regra das operadoras). {0}{1}", vbCrLf, mensagem)

                Case "207"
                    retorno_SMS.TipoMsg = Enumeradores.TipoMensagem.Erro
                    retorno_SMS.Descricao = String.Format("O texto da mensagem contém palavras que não são aceitas pela operadora. Estas palavras podem ser de baixo calão, ou, caso sua conta seja de Mobile Marketing, podem ser de grandes marcas. {0}{1}", vbCrLf, mensagem)

                Case "301"
                    retorno_SMS.TipoMsg = Enumeradores.TipoMensagem.Erro
                    retorno_SMS.Descricao = String.Format("Ocorreu um erro na plataforma da Wavy. {0}{1}", vbCrLf, mensagem)

                Case "401"
                    retorno_SMS.TipoMsg = Enumeradores.TipoMensagem.Erro
                    retorno_SMS.Descricao = String.Format("O SMS não foi enviado, verifique se o usuário e senha estão corretos.", vbCrLf, mensagem)

                Case Else
                    retorno_SMS.TipoMsg = Enumeradores.TipoMensagem.Erro
                    retorno_SMS.Descricao = String.Format("{0}{1}{2}", "O SMS não foi enviado.", vbCrLf, mensagem)
            End Select

            Return retorno_SMS

        Catch ex As Exception
            Throw
        End Try

    End Function
#End Region

#Region "Métodos Privados"

    ''' <summary>
    ''' Returns False when the user, password or virtual phone is blank after trimming. A Nothing
    ''' value throws on .Trim instead of returning False.
    ''' </summary>
    Private Function EnvioSMSValido() As Boolean

        With ConfiguracaoSMSSinchBrasil

            If (String.IsNullOrEmpty(.UsuarioSMS.Trim) OrElse String.IsNullOrEmpty(.SenhaSMS.Trim) OrElse String.IsNullOrEmpty(.TelefoneVirtualSMS.Trim)) Then
                Return False
            End If
        End With

        Return True

    End Function

#End Region

#Region "Classes relacionadas a Sinch"

    ''' <summary>
    ''' Both overloads set the base address and build the same POST to the bulk route, with the same
    ''' headers and JSON content. They differ only in how many entries they add to messages.
    ''' </summary>
    Protected Friend Class EnviarSMSBase
        Inherits ApiBase

        Public Sub New()
            MyBase.New("")
        End Sub

        Public Function EnviarSMS(infoUauSMS As InfoUAUSMSInfo, ConfiguracaoSMSSinch As ConfiguraSMS) As ApiResponse
            Try
                Dim EnderecoBase As String = "https://api-messaging.wavy.global"
                Me.SetEnderecoBase(EnderecoBase)

                Dim rota As New ApiMethodRoute(TipoMetodo.POST, TipoContent.JSON, "/v1/send-bulk-sms")
                Dim mensagem As New SinchBrasilBody()
                Dim request As New ApiRequest()

                ' Fixed placeholder for defaultValues. Every entry added below carries its own
                ' messageText.
                mensagem.defaultValues.messageText = "Default message"

                ' This overload adds the country prefix itself, so NumCelular_psms is sent as
                ' stored, with only 55 in front.
                mensagem.AddMessage("55" + infoUauSMS.NumCelular_psms, infoUauSMS.Mensagem_psms)

                rota.HeaderParameter.Add("authenticationtoken", String.Format("{0}", ConfiguracaoSMSSinch.SenhaSMS))
                rota.HeaderParameter.Add("username", String.Format("{0}", ConfiguracaoSMSSinch.UsuarioSMS))
                rota.HeaderParameter.Add("Content-Type", "application/json")


                request.AddValorDefault(mensagem)

                Return Me.ExecutarRequest(rota, request, False, Nothing)
            Catch ex As Exception
                Throw New Exception("Falha ao enviar SMS. " + ex.Message + " - Erro Origem = " + ex.GetBaseException.Message)
            End Try
        End Function

        ''' <summary>
        ''' Numbers arrive already prefixed, from EnviarLote. One entry is added per number, all
        ''' with the same text, in array order; an empty array yields a body with no messages.
        ''' </summary>
        Public Function EnviarSMS(Mensagem As String, ListaNumeros As String(), ConfiguracaoSMSSinch As ConfiguraSMS) As ApiResponse
            Try
                Dim EnderecoBase As String = "https://api-messaging.wavy.global"
                Me.SetEnderecoBase(EnderecoBase)

                Dim rota As New ApiMethodRoute(TipoMetodo.POST, TipoContent.JSON, "/v1/send-bulk-sms")
                Dim corpoMensagem As New SinchBrasilBody()
                Dim request As New ApiRequest()
                Dim mensagemDefual As New Message()
                corpoMensagem.defaultValues.messageText = "Default message"

                For Each Numero As String In ListaNumeros
                    corpoMensagem.AddMessage(Numero, Mensagem)
                Next

                rota.HeaderParameter.Add("authenticationtoken", String.Format("{0}", ConfiguracaoSMSSinch.SenhaSMS))
                rota.HeaderParameter.Add("username", String.Format("{0}", ConfiguracaoSMSSinch.UsuarioSMS))
                rota.HeaderParameter.Add("Content-Type", "application/json")

                request.AddValorDefault(corpoMensagem)

                Return Me.ExecutarRequest(rota, request, False, Nothing)
            Catch ex As Exception
                Throw New Exception("Falha ao enviar SMS. " + ex.Message + " - Erro Origem = " + ex.GetBaseException.Message)
            End Try

        End Function
    End Class

    ''' <summary>
    ''' The DataMember names set the JSON field names, so the body has the shape
    ''' {"messages":[{"destination":…,"messageText":…}],"defaultValues":{"messageText":…}}.
    ''' </summary>
    <Runtime.Serialization.DataContract()>
    Public Class SinchBrasilBody
        <Runtime.Serialization.DataMember(Name:="messages")>
        Public Property messages As Message()
        <Runtime.Serialization.DataMember(Name:="defaultValues")>
        Public Property defaultValues As Defaultvalues
        ''' <summary>
        ''' Copies the existing entries into a list, appends one, and stores a new array. Call order
        ''' therefore equals entry order. It needs messages to be non-Nothing, which the constructor
        ''' ensures.
        ''' </summary>
        Public Sub AddMessage(destino As String, texto As String)
            Dim mensagens As New List(Of Message)
            Dim msg As New Message()
            mensagens.AddRange(messages)
            msg.destination = destino
            msg.messageText = texto
            mensagens.Add(msg)
            messages = mensagens.ToArray
        End Sub

        ''' <summary>
        ''' Starts with an empty array and a Defaultvalues instance, so AddMessage and the
        ''' defaultValues.messageText assignment work on a fresh body.
        ''' </summary>
        Public Sub New()
            messages = New Message() {}
            defaultValues = New Defaultvalues()
        End Sub
    End Class

    <Runtime.Serialization.DataContract()>
    Public Class Defaultvalues
        <Runtime.Serialization.DataMember(Name:="messageText")>
        Public Property messageText As String

    End Class

    <Runtime.Serialization.DataContract()>
    Public Class Message
        <Runtime.Serialization.DataMember(Name:="destination")>
        Public Property destination As String
        <Runtime.Serialization.DataMember(Name:="messageText")>
        Public Property messageText As String
    End Class

#End Region
End Class
