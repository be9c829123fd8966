' Records in the shared EFD-Reinf dictionary how each common identification tag is filled: its
' child elements, the source field behind each one, the formatters for selected values, and the
' query method that supplies the data. The tags covered are period, validity, contributor and
' several event-header variants. Every method follows one order: check completion, add items and
' formatters only the first time, mark the tag complete, then bind the query method with its
' arguments. Four methods share the tag name ideEvento, so the type string keeps their
' registrations apart. Some methods obtain the dictionary from GetInstance, while others receive
' it from the caller.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.Utilitarios.Dicionario
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Dicionario
Imports Talledex.UAU.Fiscal.EFDREINF.Gerenciadoras

Namespace EFDREINF.Utils

    Public NotInheritable Class TiposUtil

        Private evento As New EventoREINF

        '---------------------------------------------------------------------------------------------
        ' Nome.........: PreencheTagTIdePeriodo
        ' Objetivo.....: Registrar no dicionário os metodos responsáveis por preencher informações
        '                das tag do tipo TIdePeriodo
        '---------------------------------------------------------------------------------------------
        Public Shared Sub PreencheTagTIdePeriodo(ByVal instanciaConsulta As Object, ByVal NomeMetodo As String)

            Try

                Dim NomeTag As String = ""
                Dim TipoTag As String

                ' The dictionary comes from GetInstance rather than from the caller, so these
                ' registrations go to whatever instance that accessor returns.
                Dim dicionario As DicionarioEFDReinf = DicionarioEFDReinf.GetInstance

                NomeTag = "idePeriodo"
                TipoTag = "TIdePeriodo"

                ' Completion is checked and set with the one-argument overload, by tag name alone,
                ' whereas the other methods also pass the type.
                If dicionario.TagConcluida(NomeTag) = False Then

                    'preencher aqui os demais elementos dessa tag que dependerão do tipo de evento que invocará
                    dicionario.AdicionaDicionario(NomeTag, TipoTag, "iniValid", "iniValid")
                    dicionario.AdicionaDicionario(NomeTag, TipoTag, "fimValid", "fimValid")

                    ' Both validity bounds get ReinfUtil.FormataDataPadraoREINF as formatter;
                    ' because the method is named by a string, the compiler will not catch a
                    ' rename of it.
                    dicionario.AdicionaFormatoItemTag(NomeTag, TipoTag, "iniValid", Nothing, GetType(ReinfUtil), "FormataDataPadraoREINF")
                    dicionario.AdicionaFormatoItemTag(NomeTag, TipoTag, "fimValid", Nothing, GetType(ReinfUtil), "FormataDataPadraoREINF")
                    ' The tag is marked complete only after every item and formatter is added, so
                    ' a repeated call skips directly to the binding below.
                    dicionario.TagConcluida(NomeTag) = True

                End If

                ' This binding sits outside the guard, so it runs on every call, with each caller
                ' passing its own query object and method name for the same tag.
                dicionario.DefineMetodoConsulta(NomeTag, TipoTag, instanciaConsulta, NomeMetodo)

                ' Clears only this local variable; the dictionary instance itself is left
                ' untouched.
                dicionario = Nothing

            Catch ex As Exception
                ' A bare Throw keeps the original stack trace, and nothing is cleaned up on
                ' failure.
                Throw
            End Try

        End Sub

        '---------------------------------------------------------------------------------------------
        ' Nome.........: PreencheTagTPeriodoValidade
        ' Objetivo.....: Registrar no dicionário os metodos responsáveis por preencher informações
        '                das tag do tipo TPeriodoValidade
        '---------------------------------------------------------------------------------------------
        Public Shared Sub PreencheTagTPeriodoValidade(ByVal instanciaConsulta As Object, ByVal NomeMetodo As String)

            Try

                Dim NomeTag As String = ""

                Dim dicionario As DicionarioEFDReinf = DicionarioEFDReinf.GetInstance

                NomeTag = "novaValidade"
                Dim TipoTag As String = "TPeriodoValidade"

                ' Unlike PreencheTagTIdePeriodo, completion here is keyed by both name and type,
                ' novaValidade with TPeriodoValidade.
                If dicionario.TagConcluida(NomeTag, TipoTag) = False Then

                    'preencher aqui os demais elementos dessa tag que dependerão do tipo de evento que invocará
                    dicionario.AdicionaDicionario(NomeTag, TipoTag, "iniValid", "iniValid")
                    dicionario.AdicionaDicionario(NomeTag, TipoTag, "fimValid", "fimValid")

                    dicionario.AdicionaFormatoItemTag(NomeTag, TipoTag, "iniValid", Nothing, GetType(ReinfUtil), "FormataDataPadraoREINF")
                    dicionario.AdicionaFormatoItemTag(NomeTag, TipoTag, "fimValid", Nothing, GetType(ReinfUtil), "FormataDataPadraoREINF")
                    dicionario.TagConcluida(NomeTag, TipoTag) = True

                End If

                ' As in the period method, the binding runs on every call, even when the items
                ' already existed.
                dicionario.DefineMetodoConsulta(NomeTag, TipoTag, instanciaConsulta, NomeMetodo)

                dicionario = Nothing

            Catch ex As Exception
                Throw
            End Try

        End Sub

        '---------------------------------------------------------------------------------------------
        ' Nome.........: PreencheTagTContribuinte
        ' Objetivo.....: Registrar no dicionário os metodos responsáveis por preencher informações
        '                das tag do tipo TIdeContribuinte
        '---------------------------------------------------------------------------------------------
        Public Shared Sub PreencheTagTContribuinte(codigoEmpresa As Integer, ByRef dicionario As DicionarioEFDReinf)

            Try

                Dim NomeTag As String = "ideContri"
                Dim TipoTag As String = "TIdeContribuinte"

                ' A new query manager is created on each call and becomes the target object of the
                ' binding below.
                Dim GerenciadoraConsultas As GerConsultasEventos = New GerConsultasEventos

                ' The dictionary is passed ByRef but never reassigned here, so the caller keeps
                ' the same reference.
                If dicionario.TagConcluida(NomeTag, TipoTag) = False Then

                    ' tpInsc is read from field TipoInsc_emp as an integer column, while nrInsc
                    ' from CGC_emp is registered without a column type argument.
                    dicionario.AdicionaDicionario(NomeTag, TipoTag, "tpInsc", "TipoInsc_emp", EnumDicionario.EnTipoColuna.Inteiro)
                    dicionario.AdicionaDicionario(NomeTag, TipoTag, "nrInsc", "CGC_emp")
                    ' nrInsc is the only item of this tag with a formatter,
                    ' ReinfUtil.RetornarBaseCNPJ.
                    dicionario.AdicionaFormatoItemTag(NomeTag, TipoTag, "nrInsc", Nothing, GetType(ReinfUtil), "RetornarBaseCNPJ")
                    dicionario.TagConcluida(NomeTag, TipoTag) = True

                End If

                ' This binding is outside the guard, so each call passes its own codigoEmpresa as
                ' the argument to ConsultarInformacoesCadastroContribuinte.
                dicionario.DefineMetodoConsulta(NomeTag, TipoTag, GerenciadoraConsultas, "ConsultarInformacoesCadastroContribuinte", codigoEmpresa)

            Catch ex As Exception
                Throw
            End Try

        End Sub


        '---------------------------------------------------------------------------------------------
        ' Nome.........: PreencheTagTIdeCadastro
        ' Objetivo.....: Registrar no dicionário os metodos responsáveis por preencher informações
        '                das tag do tipo TIdeEvento
        '---------------------------------------------------------------------------------------------
        Public Shared Sub PreencheTagTIdeCadastro(evento As EventoREINFInfo, ByRef dicionario As DicionarioEFDReinf)

            Try

                Dim NomeTag As String = "ideEvento"
                Dim TipoTag As String = "TIdeEvento"

                Dim GerenciadoraConsultas As GerConsultasEventos = New GerConsultasEventos

                ' Here the binding is inside the If, so only the first call for ideEvento with
                ' TIdeEvento binds PreencheTagDadosEventos. Later calls, even with a different
                ' evento, do nothing beyond the completion check.
                If dicionario.TagConcluida(NomeTag, TipoTag) = False Then

                    dicionario.AdicionaDicionario(NomeTag, TipoTag, "tpAmb", "tpAmb", EnumDicionario.EnTipoColuna.InteiroCurto)
                    dicionario.AdicionaDicionario(NomeTag, TipoTag, "procEmi", "procEmi", EnumDicionario.EnTipoColuna.InteiroCurto)
                    ' verProc is registered with the Versao column type here, while the receipt
                    ' and periodic variants register it without a type.
                    dicionario.AdicionaDicionario(NomeTag, TipoTag, "verProc", "verProc", EnumDicionario.EnTipoColuna.Versao)
                    dicionario.TagConcluida(NomeTag, TipoTag) = True
                    ' The environment, emission process and version values are read from evento at
                    ' this point and passed as arguments, so the binding holds the values present
                    ' at registration.
                    dicionario.DefineMetodoConsulta(NomeTag, TipoTag, GerenciadoraConsultas, "PreencheTagDadosEventos", evento.TipoAmbiente_evtr, evento.ProcEmissao_evtr, evento.VerProcEmissao_evtr)

                End If

            Catch ex As Exception
                Throw
            End Try

        End Sub

        '---------------------------------------------------------------------------------------------
        ' Nome.........: PreencheTagTIdeEventoRecibo
        ' Objetivo.....: Registrar no dicionário os metodos responsáveis por preencher informações
        '                das tag do tipo TIdeEventoRecibo
        '---------------------------------------------------------------------------------------------
        Public Shared Sub PreencheTagTIdeEventoRecibo(evento As EventoREINFInfo, ByRef dicionario As DicionarioEFDReinf)

            Try

                Dim NomeTag As String = "ideEvento"
                Dim TipoTag As String = "TIdeEventoRecibo"

                Dim GerenciadoraConsultas As GerConsultasEventos = New GerConsultasEventos

                ' Among the ideEvento variants in this class, only TIdeEventoRecibo adds indRetif
                ' and nrRecibo.
                If dicionario.TagConcluida(NomeTag, TipoTag) = False Then

                    dicionario.AdicionaDicionario(NomeTag, TipoTag, "indRetif", "indRetif", EnumDicionario.EnTipoColuna.Inteiro)
                    dicionario.AdicionaDicionario(NomeTag, TipoTag, "nrRecibo", "nrRecibo")
                    dicionario.AdicionaDicionario(NomeTag, TipoTag, "perApur", "perApur")
                    dicionario.AdicionaDicionario(NomeTag, TipoTag, "tpAmb", "tpAmb", EnumDicionario.EnTipoColuna.InteiroCurto)
                    dicionario.AdicionaDicionario(NomeTag, TipoTag, "procEmi", "procEmi", EnumDicionario.EnTipoColuna.InteiroCurto)
                    dicionario.AdicionaDicionario(NomeTag, TipoTag, "verProc", "verProc")


                    ' perApur is the only item given the date formatter; no formatter is
                    ' registered for the other items.
                    dicionario.AdicionaFormatoItemTag(NomeTag, TipoTag, "perApur", Nothing, GetType(ReinfUtil), "FormataDataPadraoREINF")
                    dicionario.TagConcluida(NomeTag, TipoTag) = True
                    ' Binds ConsultarInfoEventoRecibo with six values from evento, in order:
                    ' TipoAmbiente_evtr, ProcEmissao_evtr, VerProcEmissao_evtr, DataInicio_evtr,
                    ' TipoEnvio_evtr and ReciboEntrega_evtr.
                    dicionario.DefineMetodoConsulta(NomeTag, TipoTag, GerenciadoraConsultas, "ConsultarInfoEventoRecibo", evento.TipoAmbiente_evtr, evento.ProcEmissao_evtr, evento.VerProcEmissao_evtr, evento.DataInicio_evtr, evento.TipoEnvio_evtr, evento.ReciboEntrega_evtr)

                End If

            Catch ex As Exception
                Throw
            End Try

        End Sub

        '---------------------------------------------------------------------------------------------
        ' Nome.........: PreencheTagTIdeEventoPeriodico
        ' Objetivo.....: Registrar no dicionário os metodos responsáveis por preencher informações
        '                das tag do tipo TIdeEventoPeriodico
        '---------------------------------------------------------------------------------------------
        Public Shared Sub PreencheTagTIdeEventoPeriodico(evento As EventoREINFInfo, ByRef dicionario As DicionarioEFDReinf)

            Try

                Dim NomeTag As String = "ideEvento"
                Dim TipoTag As String = "TIdeEventoPeriodico"

                Dim GerenciadoraConsultas As GerConsultasEventos = New GerConsultasEventos

                ' This is the same one-time guard as in the receipt variant, so both the items and
                ' the binding happen only on the first call for this name and type.
                If dicionario.TagConcluida(NomeTag, TipoTag) = False Then


                    dicionario.AdicionaDicionario(NomeTag, TipoTag, "perApur", "perApur")
                    dicionario.AdicionaDicionario(NomeTag, TipoTag, "tpAmb", "tpAmb", EnumDicionario.EnTipoColuna.InteiroCurto)
                    dicionario.AdicionaDicionario(NomeTag, TipoTag, "procEmi", "procEmi", EnumDicionario.EnTipoColuna.InteiroCurto)
                    dicionario.AdicionaDicionario(NomeTag, TipoTag, "verProc", "verProc")


                    ' As in the receipt variant, only perApur receives FormataDataPadraoREINF.
                    dicionario.AdicionaFormatoItemTag(NomeTag, TipoTag, "perApur", Nothing, GetType(ReinfUtil), "FormataDataPadraoREINF")
                    dicionario.TagConcluida(NomeTag, TipoTag) = True
                    ' Binds the same query method with the same arguments as TIdeEventoRecibo,
                    ' even though this type registers neither indRetif nor nrRecibo.
                    dicionario.DefineMetodoConsulta(NomeTag, TipoTag, GerenciadoraConsultas, "ConsultarInfoEventoRecibo", evento.TipoAmbiente_evtr, evento.ProcEmissao_evtr, evento.VerProcEmissao_evtr, evento.DataInicio_evtr, evento.TipoEnvio_evtr, evento.ReciboEntrega_evtr)

                End If

            Catch ex As Exception
                Throw
            End Try

        End Sub

        '---------------------------------------------------------------------------------------------
        ' Nome.........: PreencheTagIdeEventoTotalizador
        ' Objetivo.....: Registrar no dicionário os metodos responsáveis por preencher informações
        '                das tag do tipo TIdeEventoTotalizador
        '---------------------------------------------------------------------------------------------
        Public Shared Sub PreencheTagIdeEventoTotalizador(DataReferencia As String)

            Try

                Dim NomeTag As String = "ideEvento"
                Dim TipoTag As String = "TIdeEventoTotalizador"

                Dim GerenciadoraConsultas As GerConsultasEventos = New GerConsultasEventos

                Dim dicionario As DicionarioEFDReinf = DicionarioEFDReinf.GetInstance

                ' Only perApur is registered, and it gets no formatter, unlike the receipt and
                ' periodic variants.
                If dicionario.TagConcluida(NomeTag, TipoTag) = False Then

                    dicionario.AdicionaDicionario(NomeTag, TipoTag, "perApur", "perApur")
                    dicionario.TagConcluida(NomeTag, TipoTag) = True

                End If

                ' Outside the guard, so every call binds ConsultarTagIdeEventoTotalizador with the
                ' DataReferencia string passed through unchanged.
                dicionario.DefineMetodoConsulta(NomeTag, TipoTag, GerenciadoraConsultas, "ConsultarTagIdeEventoTotalizador", DataReferencia)

                ' As in the other methods, this clears only the local reference.
                dicionario = Nothing

            Catch ex As Exception
                Throw
            End Try

        End Sub

    End Class

End Namespace
