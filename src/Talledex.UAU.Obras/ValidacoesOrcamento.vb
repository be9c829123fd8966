' Checks budget rules before callers insert, change or delete budget data, answering with a
' message string or a ResultadoExecucao whose Sucesso and Mensagem say whether the action may go
' on. The constructor binds each instance to one company, obra, budget number and user, optionally
' with a service and item, and every check passes these to the Ger* managers that run the queries.
' ValidarAcaoEmPlanilhaCronograma chains the other checks in a fixed order and stops at the first
' failure. The CinsOrca checks use the same early-return pattern, and the permission checks
' overwrite the shared resultadoPermissao and gerPermissao fields.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp.Seguranca
Imports Talledex.UAU.Reports.Services
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Public Class ValidacoesOrcamento
    ''' <summary>
    ''' enNao is 0 and enSim is 1; ValidarAlteracoesEmCinsOrca compares its nullable encargo
    ''' argument only against enSim.
    ''' </summary>
    Enum enEncargo
        enNao
        enSim
    End Enum
    ''' <summary>
    ''' Numbering starts at 1, so enMaoDeObra = 1, enEquipamento = 2, enMaterial = 3, enServiços = 4
    ''' and enTransporte = 5, the byte values tested in ValidarAlteracoesEmCinsOrca.
    ''' </summary>
    Enum enTipoCio
        enMaoDeObra = 1
        enEquipamento
        enMaterial
        enServiços
        enTransporte
    End Enum
    ''' <summary>
    ''' eAcao selects which permission and which existence rules apply; enConsultar has no branch in
    ''' the permission or cronograma Select blocks, so it passes them untouched.
    ''' </summary>
    Enum eAcao
        enInserir
        enAlterar
        enExcluir
        enConsultar
    End Enum
    ''' <summary>
    ''' resultadoPermissao and gerPermissao are shared between calls: ValidarPermissoesOrcamento
    ''' swaps in a new GerPermissoes, and both permission paths overwrite resultadoPermissao, so it
    ''' holds only the latest answer.
    ''' </summary>
    Private resultadoPermissao As New Comp.Seguranca.ValidadePermissao
    Private gerPermissao As New GerPermissoes
    Private infoPlanilhaCronograma As InfoPlanilhaCronograma
    ''' <summary>
    ''' Manager objects are created once per instance and reused by the checks; ValidarInsumoEncargo
    ''' replaces gerOrca with a fresh GerOrcamento.
    ''' </summary>
    Private gerEmpresa As New GerEmpresas
    Private gerObras As New GerObras
    Private gerOrca As New GerOrcamento
    Private gerUsuarios As New GerUsuarios
    Private gerVolta As New GerVolta

    ' Criando a nova DLL para validar as regras de negócio de orçamento
    Sub New(ByVal _empresa As Short, ByVal _obra As String, ByVal _item As String, ByVal _servico As String, ByVal _numOrca As Integer, ByVal usuario As String)
        'Atribuindo os valores aos objetos
        UsuarioLogado = usuario
        ' The properties are used, not the fields, so the Short company code widens into the
        ' Integer Empresa; this form also sets Item and Servico, which the cronograma, period and
        ' acompanhamento checks pass to their queries.
        Empresa = _empresa
        Obra = _obra
        Item = _item
        Servico = _servico
        NumeroOrcamento = _numOrca
    End Sub

    ''' <summary>
    ''' In this budget-level form, Item and Servico stay unset until assigned through their
    ''' properties; ValidarDadosOrcamento, the permission checks, ValidarInicialCinsOrca and
    ''' ValidarInsumoEncargo do not read them.
    ''' </summary>
    Sub New(ByVal _empresa As Short, ByVal _obra As String, ByVal _numOrca As Integer, ByVal usuario As String)
        'Atribuindo os valores aos objetos
        UsuarioLogado = usuario
        Empresa = _empresa
        Obra = _obra
        NumeroOrcamento = _numOrca
    End Sub


    ''' <summary>
    ''' Returns the first failing check's message, or an empty string when company, obra, budget and
    ''' user all exist and, if validarAprovado is True, the budget is not approved; the cronograma
    ''' path passes False, so an approved budget passes here.
    ''' </summary>
    Function ValidarDadosOrcamento(Optional validarAprovado As Boolean = True) As String
        Try
            'Validando a existência da empresa
            Dim empresaConsultada As BusinessEntity = gerEmpresa.ConsultarEmpresaChave(_empresa)
            ' Each lookup is judged only by RowCount, where zero rows means the key is missing;
            ' the checks run in key order, so a missing company is reported before the obra is
            ' ever queried.
            If empresaConsultada.RowCount = 0 Then
                Return "A empresa não foi encontrada pelo código informado."
            End If
            'Validando a existência da obra
            Dim obraConsultada As BusinessEntity = gerObras.ConsultarObraPorChave(_empresa, _obra)
            If obraConsultada.RowCount = 0 Then
                Return "A obra não foi encontrada pelo código da empresa e obra informados."
            End If
            'Validando a existência do orçamento
            Dim _Orca As BusinessEntity = gerOrca.ConsultarOrcamentoPorChave(_numeroOrcamento, _empresa, _obra)
            If _Orca.RowCount = 0 Then
                Return "O orçamento não foi encontrato pelo código informado."
            End If
            'Validando se o orçamento está aprovado
            If validarAprovado Then
                If gerOrca.VerificarOrcamentoAprovado(_empresa, _obra, _numeroOrcamento) Then
                    Return "O orçamento está aprovado e não poderá ser modificado."
                End If
            End If
            'Validando a existência do usuário
            Dim _Usuario As BusinessEntity = gerUsuarios.ConsultarUsuarioPorChave(_usuarioLogado)
            If _Usuario.RowCount = 0 Then
                Return "O usuário informado não está cadastrado, verifique."
            End If

            Return ""

        Catch ex As Exception
            ' Manager exceptions are rethrown with their stack intact, so database failures reach
            ' the caller as exceptions rather than as a message.
            Throw
        End Try
    End Function

    Public Property UsuarioLogado As String
        Get
            Return _usuarioLogado
        End Get
        Set(value As String)
            _usuarioLogado = value
        End Set
    End Property

    Public Property Empresa As Integer
        Get
            Return _empresa
        End Get
        Set(value As Integer)
            _empresa = value
        End Set
    End Property

    Public Property Obra As String
        Get
            Return _obra
        End Get
        Set(value As String)
            _obra = value
        End Set
    End Property

    Public Property NumeroOrcamento As Integer
        Get
            Return _numeroOrcamento
        End Get
        Set(value As Integer)
            _numeroOrcamento = value
        End Set
    End Property

    Public Property Item As String
        Get
            Return _item
        End Get
        Set(value As String)
            _item = value
        End Set
    End Property

    Public Property Servico As String
        Get
            Return _servico
        End Get
        Set(value As String)
            _servico = value
        End Set
    End Property
    Public Property Sequencia As String
        Get
            Return _sequencia
        End Get
        Set(value As String)
            _sequencia = value
        End Set
    End Property

    Public Property TipoComposicao As Byte
        Get
            Return _tipoComposicao
        End Get
        Set(value As Byte)
            _tipoComposicao = value
        End Set
    End Property
    Public Property Mensagem As String
        Get
            Return _mensagem
        End Get
        Set(value As String)
            _mensagem = value
        End Set
    End Property

    Public Property codExternoIntegracao As String
        Get
            Return _codExternoIntegracao
        End Get
        Set(value As String)
            _codExternoIntegracao = value
        End Set
    End Property
    ''' <summary>
    ''' These backing fields feed every query, so changing a property between calls changes what the
    ''' next check looks up.
    ''' </summary>
    Private _usuarioLogado As String
    Private _empresa As Integer
    Private _obra As String
    Private _numeroOrcamento As Integer
    Private _item As String
    Private _servico As String
    Private _sequencia As String
    Private _tipoComposicao As Byte
    Private _mensagem As String
    Private _codExternoIntegracao As String

    ''' <summary>
    ''' Order matters: permissions first, then the row-existence rule for the action, then the input
    ''' values and budget data, the service period, the planilha total for inserts, and the
    ''' acompanhamentos for changes and deletions; the first failure is returned.
    ''' </summary>
    Function ValidarAcaoEmPlanilhaCronograma(ByVal quantidade As Double, ByVal periodo As Date, _
                                           ByVal acao As eAcao) As ResultadoExecucao
        Try
            'Validação das permissões do usuário
            Dim resultado As ResultadoExecucao = ValidarPermissoesOrcamento(acao)
            If Not resultado.Sucesso Then
                Dim permissao As EnumPermissaoUAU
                Select Case acao
                    Case eAcao.enInserir
                        permissao = EnumPermissaoUAU.Inclusao
                    Case eAcao.enAlterar
                        permissao = EnumPermissaoUAU.Alteracao
                    Case eAcao.enExcluir
                        permissao = EnumPermissaoUAU.Exclusao
                End Select

                'Validando permissoes na planilha cronograma
                resultado.LimparMensagem()
                resultado.Sucesso = True
                resultadoPermissao = gerPermissao.UsuarioPossuiPermissao(_usuarioLogado, _empresa, _obra, "OBCRONOSERV", permissao)
                If Not resultadoPermissao.TemPermissao Then
                    resultado.Sucesso = False
                    resultado.Mensagem = resultadoPermissao.MensValidacao
                    Return resultado
                End If
            End If


            'Verificando a existência de planilha e cronograma
            resultado = ValidarSeExistePlanilhaCronograma(periodo)
            Select Case acao
                Case eAcao.enInserir
                    If Not resultado.Sucesso Then
                        Return resultado
                    End If

                Case eAcao.enAlterar
                    ' Example: changing a period that has no cronograma row gets True from the
                    ' existence check, and that True is turned into a failure here.
                    If resultado.Sucesso Then
                        resultado.Sucesso = False
                        resultado.LimparMensagem()
                        resultado.Mensagem = "Não será possível realizar a alteração, pois o orçamento ainda não possui distribuição no cronograma para o período informado."
                        Return resultado
                    End If

                Case eAcao.enExcluir
                    If resultado.Sucesso Then
                        resultado.Sucesso = False
                        resultado.LimparMensagem()
                        resultado.Mensagem = "Não será possível realizar a exclusão, pois o orçamento ainda não possui distribuição no cronograma para o período informado."
                        Return resultado
                    End If

            End Select

            'Validando os dados informados
            resultado.LimparMensagem()
            resultado.Sucesso = True
            ' Zero or negative quantities stop here, before the budget data is queried.
            If quantidade <= 0 Then
                resultado.Mensagem = "A quantidade deve ser maior do que 0 (zero). "
                resultado.Sucesso = False
                Return resultado
            End If

            resultado.Mensagem = ValidarDadosOrcamento(False)

            ' Date.MinValue is the default of an unset Date, so an unfilled period is caught here.
            If periodo.Equals(Date.MinValue) Then
                resultado.Mensagem = "A data informada é inválida. Informar a data no padrão: dd/mm/aaaa."
            End If

            'Verificando se o mês foi fechado.
            If gerVolta.VerificarRealizouFechamento(_empresa, _obra, periodo) Then
                resultado.Mensagem = "O mês: " & periodo.ToString("MM/yyyy") & " foi fechado."
            End If

            'Verificando a existência de mensagem
            If Not String.IsNullOrEmpty(Replace(resultado.Mensagem, vbNewLine, "")) Then
                resultado.Sucesso = False
                Return resultado
            End If

            'Validando o periodo informado do serviço/estrutura
            resultado = gerOrca.ValidarPeriodoServicoOrcamento(Empresa, Obra, NumeroOrcamento, Servico, Item, periodo)
            If Not resultado.Sucesso Then
                Return resultado
            End If

            If acao.Equals(eAcao.enInserir) Then
                'Consultando a quantidade total da planilha
                If gerOrca.ConsultarPlanilhaPorChave(Empresa, Item, NumeroOrcamento, Obra, Servico).Qdade_pla = 0 Then
                    resultado.Mensagem = "A quantidade total do serviço está zerada."
                    resultado.Sucesso = False
                    Return resultado
                End If
            End If

            If acao.Equals(eAcao.enExcluir) Or acao.Equals(eAcao.enAlterar) Then
                'Verificando se existe acompanhamento
                resultado = ValidarAcompanhamentos(periodo)
                If Not resultado.Sucesso Then
                    resultado.Mensagem = Mensagem
                    Return resultado
                End If

            End If
            ' This point is reached only when every step that applies to the action has passed.
            resultado.Sucesso = True
            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks a program-level permission for a login through the GerPermissoes overload that takes
    ''' no company or obra; returns the denial text, or an empty string when the permission is
    ''' granted.
    ''' </summary>
    Function ValidarPermissao(ByVal permissao As EnumPermissaoUAU, programa As String, login As String) As String
        Try
            Dim gerPermissoes As New GerPermissoes
            Dim ValidadePermissao As New Comp.Seguranca.ValidadePermissao

            ValidadePermissao = gerPermissoes.UsuarioPossuiPermissao(login, programa, permissao)
            If Not ValidadePermissao.TemPermissao Then
                Return ValidadePermissao.MensValidacao.ToString
            End If
            Return ""

        Catch ex As Exception

            Throw
        End Try
    End Function

    ''' <summary>
    ''' A missing, empty or unknown login returns with only a message set; Sucesso is set to True
    ''' only for a login that ConsultarUsuarioPorChave finds.
    ''' </summary>
    Private Function ValidarUsuario(ByVal UsuarioLogado As String) As ResultadoExecucao
        Dim gerUsuarios As New GerUsuarios
        Dim resultado As New ResultadoExecucao

        Try
            If Not String.IsNullOrEmpty(UsuarioLogado) Then
                If gerUsuarios.ConsultarUsuarioPorChave(UsuarioLogado).RowCount = 0 Then
                    resultado.Mensagem = "O usuário não foi encontrado pelo código informado, verifique."
                    Return resultado
                End If
            Else
                resultado.Mensagem = "O usuário deve ser informado."
                Return resultado
            End If

            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sucesso here means "no cronograma row yet": it is True when the lookup by company, item,
    ''' budget, obra, period and service finds zero rows, and otherwise False with an "already
    ''' exists" message.
    ''' </summary>
    Function ValidarSeExistePlanilhaCronograma(ByVal periodo As Date) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao

        Try
            'Verificando a existência da linha (Planilhas cronograma)
            resultado.Sucesso = (gerOrca.ConsultarPlanilhaCronogramaPorChave(Empresa, Item, NumeroOrcamento, Obra, periodo, Servico).RowCount = 0)
            If Not resultado.Sucesso Then
                resultado.Mensagem = "Já existe distribuição no cronograma para o período informado."
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Fails when ConsultarQtdeAcompOrcaPorPeriodo counts one or more acompanhamentos for this
    ''' service item and period; a count of zero sets Sucesso True.
    ''' </summary>
    Function ValidarAcompanhamentos(ByVal periodo As Date) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao

        Try

            'Validando se existe acompanhamento
            If (gerOrca.ConsultarQtdeAcompOrcaPorPeriodo(Empresa, Obra, NumeroOrcamento, Servico, Item, periodo) > 0) Then
                resultado.Mensagem = "Ação inválida. Existe(m) acompanhamento(s) no serviço ou estrutura."
                Return resultado
            End If

            resultado.Sucesso = True
            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Preconditions are checked in this order: permission for the action, budget not approved,
    ''' insumo exists, composition exists, composition is in the budget's planilha; then the insumo
    ''' must be absent from the composition for an insert and present for a change, while delete and
    ''' consult skip that last pair.
    ''' </summary>
    Function ValidarInicialCinsOrca(ByVal acao As eAcao, ByVal insumo As String, ByVal composicao As String) As ResultadoExecucao
        Dim _GerInsumo As New GerInsumosGeral
        Dim _GerComposicao As New GerComposicoes
        Dim resultado As New ResultadoExecucao
        ' This local GerOrcamento shadows the class field, so these queries neither use nor
        ' replace the shared gerOrca.
        Dim gerOrca As New GerOrcamento

        Try

            resultado.Sucesso = True

            'Validação das permissões do usuário
            resultado = ValidarPermissoesOrcamento(acao)
            If Not resultado.Sucesso Then
                Return resultado
            End If

            'Validar se orçamento está aprovado:
            If gerOrca.VerificarOrcamentoAprovado(Empresa, Obra, NumeroOrcamento) Then
                resultado.Mensagem = "Alteração inválida. O orçamento: " & NumeroOrcamento & " está aprovado."
                resultado.Sucesso = False
                Return resultado
            End If

            'Verificando se o insumo passado existe na tabela Insumos (Gerinsumos)
            resultado.Sucesso = (_GerInsumo.ConsultarInsumosGeralPorChave(insumo).RowCount > 0)
            If Not resultado.Sucesso Then
                resultado.Mensagem = "O insumo: " & insumo & " é inexistente na base de dados."
                Return resultado
            End If

            'Verificando se a composição passada existe na tabela Composição (Gercomposicao)
            resultado.Sucesso = (_GerComposicao.ConsultarComposicoesPorChave(composicao).RowCount > 0)
            If Not resultado.Sucesso Then
                resultado.Mensagem = "O serviço: " & composicao & " é inexistente na base de dados."
                Return resultado
            End If

            'Verificando se a composição informada existe no orçamento (Planilha)
            resultado.Sucesso = (gerOrca.ConsultarPlanilhaChave(Empresa, Obra, NumeroOrcamento, composicao, "").RowCount > 0)
            If Not resultado.Sucesso Then
                resultado.Mensagem = "O serviço: " & composicao & " inexistente no orçamento."
                Return resultado
            End If

            If acao.Equals(eAcao.enInserir) Then
                'Verificando se o insumo já existe na composição
                resultado.Sucesso = (gerOrca.ConsultarCInsOrca(Empresa, Obra, NumeroOrcamento, insumo, WhereParameter.Operand.Equal, composicao).RowCount = 0)
                If Not resultado.Sucesso Then
                    resultado.Mensagem = "O insumo " & insumo & " já existe na composição " & composicao & " do orçamento " & NumeroOrcamento & "."
                    Return resultado
                End If
            End If

            If acao.Equals(eAcao.enAlterar) Then
                'Validando se o Cinsorca esta cadastrado
                resultado.Sucesso = (gerOrca.ConsultarCInsOrca(Empresa, Obra, NumeroOrcamento, insumo, WhereParameter.Operand.Equal, composicao).RowCount > 0)
                If Not resultado.Sucesso Then
                    resultado.Mensagem = "O insumo " & insumo & " não existe na composição " & composicao & " do orçamento " & NumeroOrcamento & "."
                    Return resultado
                End If
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' A null encargo never equals enSim, so all three checks are skipped and the result keeps
    ''' Sucesso True.
    ''' </summary>
    Function ValidarAlteracoesEmCinsOrca(ByVal acao As eAcao, ByVal insumo As String, ByVal composicao As String, tipoCio As enTipoCio?, ByVal encargo As enEncargo?, ByVal alterouEncargo As Boolean, preco As Double?) As ResultadoExecucao
        Dim _GerInsumo As New GerInsumosGeral
        Dim _GerComposicao As New GerComposicoes
        Dim resultado As New ResultadoExecucao
        Dim gerOrca As New GerOrcamento

        Try

            resultado.Sucesso = True

            'Verificando se tipoCio refere à Mão de Obra ou Transporte 
            If encargo.Equals(enEncargo.enSim) Then
                ' Bytes 1 and 5 are enMaoDeObra and enTransporte, so tipoCio = enMaterial (3) with
                ' encargo enSim fails here; tipoCio must have a value whenever encargo is enSim,
                ' because .Value is read.
                If Not (New Byte() {1, 5}).Contains(CByte(tipoCio.Value)) Then
                    resultado.Mensagem = "O insumo " & insumo & " somente poderá ser definido como encargo se ele for do tipo Mão de Obra ou Transporte."
                    resultado.Sucesso = False
                    Return resultado
                End If
            End If

            'Verificando se o preço foi passado quando Encargo = Sim
            If encargo.Equals(enEncargo.enSim) AndAlso Not IsNothing(preco) Then
                resultado.Mensagem = "Preço do insumo encargo é calculado automático."
                resultado.Sucesso = False
                Return resultado
            End If

            'Validando se já existe cif como encargo na composição, quando o usuário informa a opção encargo = Sim
            If alterouEncargo AndAlso encargo.Equals(enEncargo.enSim) Then
                resultado = ValidarInsumoEncargo(insumo)
                Return resultado
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sucesso is True when ValidarCInsOrcaEncargo returns no rows for this insumo in the budget;
    ''' the shared gerOrca field is replaced by a new instance first.
    ''' </summary>
    Function ValidarInsumoEncargo(ByVal novoInsumo As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        gerOrca = New GerOrcamento
        Dim Cinsorca As New CInsOrca
        Try

            resultado.Sucesso = True
            Cinsorca = gerOrca.ValidarCInsOrcaEncargo(Empresa, Obra, NumeroOrcamento, novoInsumo)
            resultado.Sucesso = (Cinsorca.RowCount = 0)
            If Not resultado.Sucesso Then
                ' The message names the composition by reading Comp_cio through the result's
                ' DefaultView.
                resultado.Mensagem = "Ação inválida. O insumo consta na composição '" & Cinsorca.DefaultView.Fields("Comp_cio").Value & "' que já possui insumo como encargo."
                Return resultado
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Maps the action to an Inclusao, Alteracao or Exclusao check on program OBORCOBR for this
    ''' user, company and obra; a denial returns with only the message set, and enConsultar matches
    ''' no case, so it succeeds.
    ''' </summary>
    Function ValidarPermissoesOrcamento(ByVal acao As eAcao) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        gerPermissao = New GerPermissoes

        Try

            Select Case acao
                Case eAcao.enInserir
                    resultadoPermissao = gerPermissao.UsuarioPossuiPermissao(_usuarioLogado, _empresa, _obra, "OBORCOBR", EnumPermissaoUAU.Inclusao)
                    If Not resultadoPermissao.TemPermissao Then
                        resultado.Mensagem = resultadoPermissao.MensValidacao
                        Return resultado
                    End If
                Case eAcao.enAlterar
                    resultadoPermissao = gerPermissao.UsuarioPossuiPermissao(_usuarioLogado, _empresa, _obra, "OBORCOBR", EnumPermissaoUAU.Alteracao)
                    If Not resultadoPermissao.TemPermissao Then
                        resultado.Mensagem = resultadoPermissao.MensValidacao
                        Return resultado
                    End If
                Case eAcao.enExcluir
                    resultadoPermissao = gerPermissao.UsuarioPossuiPermissao(_usuarioLogado, _empresa, _obra, "OBORCOBR", EnumPermissaoUAU.Exclusao)
                    If Not resultadoPermissao.TemPermissao Then
                        resultado.Mensagem = resultadoPermissao.MensValidacao
                        Return resultado
                    End If
            End Select

            resultado.Sucesso = True
            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
