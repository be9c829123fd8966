' Turns an SMS event into an automatic contact record for the person identified in the event's
' data row. GerarAtendimento reads the person code from the row column named in the settings
' passed to the constructor. It does nothing when that value is not numeric or no such person
' exists. Otherwise it passes the action, note text, person code and comment category to
' GerAtendimentoAuto.
Imports Talledex.UAU.Repositorio


Public Class acGerarAtendimento
    Private infoAtendimento As New InfoUAUAtendimentoInfo

#Region "Construtores"

    Public Sub New()

    End Sub

    Public Sub New(ByVal infoAtendimento As InfoUAUAtendimentoInfo)
        Me.infoAtendimento = infoAtendimento
    End Sub

#End Region

    ''' <summary>
    ''' A Nothing data row fails on the first column access and comes out as the wrapped exception
    ''' carrying the method prefix.
    ''' </summary>
    Public Sub GerarAtendimento(ByVal dadosEvento As DadosEvento, sender As Object)
        Dim serv As New GerAtendimentoAuto
        Dim atendimentoAutoInfo As New DadosComplementaresAtendimento
        Dim GerPessoa As New GerPessoas

        Try
            Dim dtDadosConsulta As DataRow
            dtDadosConsulta = dadosEvento.dadosConsulta
            If Not IsNumeric(dtDadosConsulta(infoAtendimento.CampoCodPes_Iatd)) Then
                Exit Sub
            End If
            'Verifica se o codigo da pessoa existe no cadastro de pessoa
            If GerPessoa.ConsultarPessoasPorChave(CType(dtDadosConsulta(infoAtendimento.CampoCodPes_Iatd), Integer)).RowCount > 0 Then
                atendimentoAutoInfo.acao = dadosEvento.Acao
                atendimentoAutoInfo.Coment = dadosEvento.Observacao
                atendimentoAutoInfo.CodPes = dtDadosConsulta(infoAtendimento.CampoCodPes_Iatd)
                atendimentoAutoInfo.codCateg = infoAtendimento.NumCategComent_Iatd
                serv.GerarAtendimentoAuto(atendimentoAutoInfo)
            End If

            dtDadosConsulta = Nothing
        Catch ex As Exception
            Throw New Exception("acGerarAtendimento - GerarAtendimento: " & ex.Message, ex)
        End Try
    End Sub
End Class
