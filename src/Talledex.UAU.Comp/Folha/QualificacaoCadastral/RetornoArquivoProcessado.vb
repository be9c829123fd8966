' Describes the per-field return indicators of a processed cadastral-qualification return file as
' a fixed, ordered set of CampoRetorno entries. Each entry pairs an integer with a list of texts
' whose first item is "Ok". The constructor stores the file type and message in the inherited
' fields and marks the result as successful. ListagemRetorno gathers every indicator property in
' ascending integer order, and each getter builds fresh objects, so reads share no mutable state.
Imports System.Runtime.InteropServices

Namespace Folha.QualificacaoCadastral
    <ComVisible(False)>
    Public Class RetornoArquivoProcessado
        Inherits RetornoArquivo

        ''' <summary>
        ''' Writes straight into the base class's backing fields rather than through properties;
        ''' _Sucesso is set True whatever message is passed in, so success here never depends on the
        ''' message text.
        ''' </summary>
        Public Sub New(TipoArquivo As TipoArquivo, MensagemRetorno As String)
            _TipoArquivo = TipoArquivo
            _MensagemRetorno = MensagemRetorno
            _Sucesso = True
        End Sub

        Public ReadOnly Property NIS_INV As CampoRetorno
            Get
                ' Each indicator's integer equals its position in ListagemRetorno, from 0 here to
                ' 16 for ORIENTACAO_NIS. Item 0 of its text list is "Ok" and item 1 holds the
                ' problem wording. A new CampoRetorno and ArrayList are created on every read, so
                ' changing a returned list does not affect later reads.
                Return New CampoRetorno(0, New ArrayList From {"Ok", "NIS inválido"})
            End Get
        End Property

        Public ReadOnly Property CPF_INV As CampoRetorno
            Get
                Return New CampoRetorno(1, New ArrayList From {"Ok", "CPF inválido"})
            End Get
        End Property

        Public ReadOnly Property NOME_INV As CampoRetorno
            Get
                Return New CampoRetorno(2, New ArrayList From {"Ok", "Nome inválido"})
            End Get
        End Property

        Public ReadOnly Property DN_INV As CampoRetorno
            Get
                Return New CampoRetorno(3, New ArrayList From {"Ok", "Data nascimento inválida"})
            End Get
        End Property

        Public ReadOnly Property CNIS_NIS As CampoRetorno
            Get
                Return New CampoRetorno(4, New ArrayList From {"Ok", "NIS inconsistente"})
            End Get
        End Property

        Public ReadOnly Property CNIS_DN As CampoRetorno
            Get
                Return New CampoRetorno(5, New ArrayList From {"Ok", "Data de Nascimento informada diverge da existente no CNIS."})
            End Get
        End Property

        Public ReadOnly Property CNIS_OBITO As CampoRetorno
            Get
                Return New CampoRetorno(6, New ArrayList From {"Ok", "NIS com óbito no CNIS"})
            End Get
        End Property

        Public ReadOnly Property CNIS_CPF As CampoRetorno
            Get
                Return New CampoRetorno(7, New ArrayList From {"Ok", "CPF informado diverge do existente no CNIS"})
            End Get
        End Property

        Public ReadOnly Property CNIS_CPF_NAO_INF As CampoRetorno
            Get
                Return New CampoRetorno(8, New ArrayList From {"Ok", "CPF não preenchido no CNIS"})
            End Get
        End Property

        Public ReadOnly Property CPF_NAO_CONSTA As CampoRetorno
            Get
                Return New CampoRetorno(9, New ArrayList From {"Ok", "CPF informado não consta o Cadastro CPF"})
            End Get
        End Property

        Public ReadOnly Property CPF_NULO As CampoRetorno
            Get
                Return New CampoRetorno(10, New ArrayList From {"Ok", "CPF informado NULO no Cadastro CPF"})
            End Get
        End Property

        Public ReadOnly Property CPF_CANCELADO As CampoRetorno
            Get
                Return New CampoRetorno(11, New ArrayList From {"Ok", "CPF informado CANCELADO no Cadastro CPF"})
            End Get
        End Property

        Public ReadOnly Property CPF_SUSPENSO As CampoRetorno
            Get
                Return New CampoRetorno(12, New ArrayList From {"Ok", "CPF informado SUSPENSO no Cadastro CPF"})
            End Get
        End Property

        Public ReadOnly Property CPF_DN As CampoRetorno
            Get
                Return New CampoRetorno(13, New ArrayList From {"Ok", "Data de Nascimento informada diverge da existente no Cadastro CPF"})
            End Get
        End Property

        Public ReadOnly Property CPF_NOME As CampoRetorno
            Get
                ' The message text itself says this item reports the name held in the CPF
                ' register, so its wording should stay intact when shown to users.
                Return New CampoRetorno(14, New ArrayList From {"Ok", "NOME informado diverge do existente no Cadastro CPF. Obs: Informa o nome que consta no Cadastro de Pessoas Físicas – CPF."})
            End Get
        End Property

        Public ReadOnly Property ORIENTACAO_CPF As CampoRetorno
            Get
                ' The guidance indicators carry instructions rather than a field error: item 1
                ' tells the person where to go to update their CPF.
                Return New CampoRetorno(15, New ArrayList From {"Ok", "Procurar Conveniadas da RFB. Atualizar o CPF em uma agência do Banco do Brasil, da CAIXA ou dos CORREIOS."})
            End Get
        End Property

        Public ReadOnly Property ORIENTACAO_NIS As CampoRetorno
            Get
                ' Unlike every other indicator in this class, this one carries four texts: "Ok" at
                ' item 0 followed by three alternative guidance messages at items 1 to 3. Code
                ' reading it must not assume only two entries.
                Return New CampoRetorno(16, New ArrayList From {"Ok", "Atualizar NIS no INSS (Ligar para 135 e agendar o atendimento em uma Agência da Previdência Social.)", "Atualizar o Cadastro NIS em uma agência da CAIXA", "Atualizar o Cadastro NIS em uma agência do Banco do Brasil."})
            End Get
        End Property

        Public Overrides ReadOnly Property ListagemRetorno As List(Of CampoRetorno)
            Get
                ' Order matters here. Each entry's index in this list equals its own integer, from
                ' NIS_INV at 0 to ORIENTACAO_NIS at 16, giving 17 entries. Because every property
                ' getter runs again on each call, every read yields a new list of new objects.
                Return New List(Of CampoRetorno) From {NIS_INV, CPF_INV, NOME_INV, DN_INV, CNIS_NIS, CNIS_DN,
                    CNIS_OBITO, CNIS_CPF, CNIS_CPF_NAO_INF, CPF_NAO_CONSTA, CPF_NULO, CPF_CANCELADO,
                    CPF_SUSPENSO, CPF_DN, CPF_NOME, ORIENTACAO_CPF, ORIENTACAO_NIS}
            End Get
        End Property
    End Class
End Namespace
