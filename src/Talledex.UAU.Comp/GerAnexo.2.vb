Imports System.IO
Imports System.Text
Imports System.Web
Imports Talledex.UAU.GestaoArmazenamentos.Interfaces.Configuracoes
Imports UAUADODB


Partial Public Class GerAnexo

#Region "Novo campo de anexo"
    Public Function GerarSqlParaAtualizarCampoAnexo(tpAtualizacaoAnx As Talledex.UAU.Comp.GerAnexo.TipoAtualizacaoAnexo, anxChaveVinc As Talledex.UAU.Repositorio.AnexoChaveVinculo, _
                                                     tpAnexo As GerAnexo.TipoAnexo, chave As String, empresa As String) As String
        'Esta rotina irá retornar um comando SQL para ser executado onde ira retornar o valor do anexo resultante.
        Dim sql As New StringBuilder
        Try
            With sql
                .Append("UPDATE " & anxChaveVinc.Tabela_acv & " SET ")
                Select Case tpAtualizacaoAnx
                    Case GerAnexo.TipoAtualizacaoAnexo.Adiciona
                        .Append(anxChaveVinc.CampoAnexo_acv & " = Coalesce(" & anxChaveVinc.CampoAnexo_acv & ",0) + " & [Enum].Parse(GetType(GerAnexo.TipoAnexo), tpAnexo.ToString).GetHashCode().ToString() & " ")
                    Case GerAnexo.TipoAtualizacaoAnexo.Remove
                        .Append(anxChaveVinc.CampoAnexo_acv & " = " & anxChaveVinc.CampoAnexo_acv & " - " & [Enum].Parse(GetType(GerAnexo.TipoAnexo), tpAnexo.ToString).GetHashCode().ToString() & " ")
                End Select
                .Append("WHERE " & MontarWhereVinculos(anxChaveVinc.Chave_acv) & " = '" & Replace(chave, "'", "''") & "'")
                If Not anxChaveVinc.CampoEmpresa_acv = "" Then
                    .Append(" AND " & anxChaveVinc.CampoEmpresa_acv & " = '" & Replace(empresa, "'", "''") & "';")
                Else
                    .Append(";")
                End If
            End With
            Return sql.ToString
        Catch Ex As Exception
            Throw New Exception(Ex.Message & " - " & "GerarSqlParaAtualizarCampoAnexo", Ex)
        Finally
            If sql IsNot Nothing Then
                sql = Nothing
            End If
        End Try
    End Function

    'Valida se o Anexo já existe
    Private Function ValidaAnexo(intQtdAnexoBD As Short, EnumTipoAnexo As GerAnexo.TipoAnexo) As Short
        'Parâmetros: intQtdAnexoBD = Número do Anexo que deseja obter os anexos que ele contém.
        'Parâmetros: EnumTipoAnexo = Anexo que deseja validar se o campoAnexo_acv contem
        'Retorno: -1 = Possui Anexo
        'Retorno: 0 = Não Possui Anexo
        Dim vetDadoAnexo(0) As Short
        Try
            ValidaAnexo = 0
            MontarVetAnexo(intQtdAnexoBD, PrimeiroAnexo(intQtdAnexoBD), vetDadoAnexo, 0)
            For intIndice As Short = 1 To UBound(vetDadoAnexo)
                'Se estiver dentro do vetDado deve retornar True. Ou seja, Existe Anexo. 
                If EnumTipoAnexo = vetDadoAnexo(intIndice) Then
                    ValidaAnexo = -1
                    Exit Function
                End If
            Next
        Catch Ex As Exception
            Throw New Exception(Ex.Message & " - " & "ValidaAnexo", Ex)
        End Try
    End Function

    'Monta o Vetor de Anexo de acordo com o PrimeiroAnexo de um número passado como chave
    Private Sub MontarVetAnexo(intNumAnexoBD As Short, intPrimeiroAnexo As Short, ByRef vet() As Short, intPosVet As Short)
        'Parâmetros: intNumAnexoBD = Número do Anexo que deseja obter os anexos que ele contém.
        Try
            Dim intNumAnexo As Short
            intNumAnexo = intNumAnexoBD - intPrimeiroAnexo
            ReDim Preserve vet(intPosVet + 1)
            vet(intPosVet + 1) = intPrimeiroAnexo
            If intNumAnexo > 0 Then
                MontarVetAnexo(intNumAnexo, PrimeiroAnexo(intNumAnexo), vet, intPosVet + 1)
            End If
        Catch Ex As Exception
            Throw New Exception(Ex.Message & " - " & "MontarVetAnexo", Ex)
        End Try
    End Sub

    'Método que determina o maior anexo contido em um número.
    Private Function PrimeiroAnexo(intAnexoBD As Short) As Short
        'Parâmetros: intAnexoBD = Número do Anexo que deseja obter os anexos que ele contém.
        'Retorno: O primeiro Anexo que o número conteria
        Const intQtdAnexo As Integer = 4
        Dim intValAnexo(intQtdAnexo + 1) As Short
        Dim intIndice As Short
        For intIndice = 0 To intQtdAnexo + 1
            'Logica: 2 elevado a um número de [0 a 4 mais 0 e 1]
            intValAnexo(intIndice) = CShort((2 ^ intIndice))
            'Valor do anexo que se deseja obter, caso o intAnexoBD seja menor que o intValAnexo
            'significa que ja passamos do anexo: assim ele retorna: O valor do ultimo anexo antes de passar do numero
            If intAnexoBD < intValAnexo(intIndice) Then
                intIndice = CShort(intIndice - 1)
                Exit For
            End If
        Next
        'Caso o número seja negativo significa que é menor que um anexo
        If intIndice >= 0 Then
            PrimeiroAnexo = intValAnexo(intIndice)
        End If
    End Function


    Private Function MontarWhereVinculos(strChave As String) As String
        'Parâmetros: strChave = Chave de filtro da ação.
        'Retorno: String onde montar a expressão de filtro para uso em comando Where SQL.

        Dim strDadoRet As String = ""
        Dim strNovoDado As String = strChave
        Dim intPos As Integer = 0
        Try
            'Logica: Anteriormente substitui as ` pelo ''
            strNovoDado = strNovoDado.Replace("`", "'")
            'Enquanto existir o strNovoDado
            While Len(strNovoDado) <> 0
                If strNovoDado(0) = "{" Then
                    'Remove o caracter
                    strNovoDado = strNovoDado.Remove(0, 1)
                    'Obtém a posição que esta o }
                    intPos = InStr(1, strNovoDado, "}")
                    'Depois de obter a posição, remove o simbolo }, subtrai 1 pois a posição caixa alta esta um a frente.
                    strNovoDado = strNovoDado.Remove(intPos - 1, 1)
                    'Obtém a posição mais a esquerda do "-" e subtrai 1 apenas por precaução
                    intPos = InStr(1, strNovoDado, "-") - 1
                    'Se não encontrar o -, significa que não tem chave, então pega o comprimento do valor da chave, 
                    'onde será movido e retirado e concatenado na string de procura.
                    If intPos <= 0 Then
                        intPos = Len(strNovoDado)
                    End If
                    'Concatena a string de convert varchar 103 e no final adicional a data que esta no comprimento {}
                    strDadoRet = strDadoRet + "Convert(varchar(10),"
                    strDadoRet = strDadoRet + Trim(Mid(strNovoDado, 1, intPos))
                    strDadoRet = strDadoRet + ",103)"
                    'conversão para string do segundo parâmetro ou campo que prefere retirar, se não for { ou 
                    'outro carcater especial, a expressão abaixo é usada.
                ElseIf strNovoDado(0) = "'" Then
                    intPos = InStr(1, strNovoDado, "-")
                    strNovoDado = strNovoDado.Remove(intPos - 1, 1)

                    intPos = InStr(1, strNovoDado, "-") - 1
                    strDadoRet = strDadoRet + Trim(Mid(strNovoDado, 1, intPos))
                Else
                    strDadoRet = strDadoRet + "CAST("
                    'Obtém a posição mais a esquerda do "-" e subtrai 1 apenas por precaução
                    intPos = InStr(1, strNovoDado, "-") - 1
                    'Se não encontrar o -, significa que não tem chave, então pega o comprimento do valor da chave, 
                    'onde será movido e retirado e concatenado na string de procura.
                    If intPos <= 0 Then
                        intPos = Len(strNovoDado)
                    End If
                    'Concatena o conteúdo a string variando da (posição 1 até a posição obtida anteriormente)
                    'Obs: É uma expressão em Sql, converte um valor de qualquer para varchar
                    strDadoRet = strDadoRet + Trim(Mid(strNovoDado, 1, intPos))
                    strDadoRet = strDadoRet + " AS VARCHAR)"
                End If

                If InStr(1, strNovoDado, "-") > 0 Then
                    strDadoRet = strDadoRet + " + '-' + "
                    strNovoDado = strNovoDado.Remove(0, intPos + 1)
                Else
                    strNovoDado = strNovoDado.Remove(0, intPos)
                End If
            End While
            Return strDadoRet
        Catch Ex As Exception
            Throw New Exception(Ex.Message & " - " & "MontarWhereVinculos", Ex)
        End Try

    End Function
    Public Function RetornarConstanteValor(strConstChave As String, EnumTipo As TipoValor, Optional blnSeparaChaveEmpresa As Boolean = False) As String
        'Parâmetros: strConstChave = Texto da Constante da Função, Retorno: Constante da Função
        'Parâmetros: EnumTipo = Tipo de informação que deseja obter
        'Parâmetros: blnSeparaChaveEmpresa = Informa se a chave e a empresa devem ser separadas. Quando existe mais do que uma chave fica sempre o último.
        'Abaixo a função separa qual informação será obtida através do tipo de informação que deseja obter
        Try
            Dim strConst As String = ""
            Dim strConsValor As String = ""
            Dim intPos As Integer = 0
            Select Case EnumTipo
                Case TipoValor.ConstNormal
                    'Obtém o tipo da constante
                    strConst = Trim(UCase(Mid(strConstChave, 1, InStr(1, strConstChave, " "))))
                Case TipoValor.ConstNumero
                    'Obtém o número da constante
                    strConst = Trim(UCase(Mid(strConstChave, 1, InStr(1, strConstChave, "-") - 1)))
                Case TipoValor.ValorChave
                    'Obtém o valor da chave
                    strConsValor = Trim(Mid(strConstChave, InStr(1, strConstChave, " ") + 1, Len(strConstChave)))
                    If blnSeparaChaveEmpresa Then
                        'Se for para separar então pega o primeiro - do lado direito e subtrai 1
                        'Ou seja, elimina o - para frente
                        intPos = InStrRev(strConsValor, "-") - 1
                        strConsValor = strConsValor.Remove(intPos, Len(strConsValor) - intPos)
                    End If
                    strConst = strConsValor
                Case TipoValor.ValorEmpresa
                    'Obtém o valor da chave
                    strConsValor = Trim(Mid(strConstChave, InStr(1, strConstChave, " ") + 1, Len(strConstChave)))
                    If blnSeparaChaveEmpresa Then
                        'Se for para separar então pega o primeiro - do lado direito
                        'Ou seja, elimina o - para trás
                        intPos = InStrRev(strConsValor, "-")
                        If intPos = 0 Then
                            strConsValor = String.Empty
                        Else
                            strConsValor = strConsValor.Remove(0, intPos)
                        End If
                    End If
                    strConst = strConsValor
                Case TipoValor.ConstChaveSemEmpresa
                    strConsValor = strConstChave
                    If blnSeparaChaveEmpresa Then
                        intPos = InStrRev(strConsValor, "-") - 1
                        If intPos > -1 Then
                            strConsValor = strConsValor.Remove(intPos, Len(strConsValor) - intPos)
                        End If
                    End If
                    strConst = strConsValor
            End Select
            Return strConst
        Catch Ex As Exception
            Throw New Exception(Ex.Message & " - " & "RetornarConstanteValor", Ex)
        End Try
    End Function
    Public Function VerificarExistenciaRegistro(strConstChave As String, strEmpresa As String) As Boolean
        'Parâmetros: strConstChave = Chave de filtro da ação.
        'Parâmetros: strEmpresa = Empresa de filtro da ação.
        'Retorno: Boolean= Indicando se o registro esta no BD, antes de tentar incluir.
        Dim objMod As New Repositorio.AnexoChaveVinculo
        Dim strChaveFiltro As String
        Dim RstAuxiliar As New RecordsetClass
        Dim blnResult As Boolean = False
        Try
            'Obtém a referência do Anexo.
            objMod = ConsultarAnexoChaveVinculo(strConstChave, "")
            strChaveFiltro = RetornarConstanteValor(strConstChave, TipoValor.ValorChave)
            With objMod
                'Obtém as chaves de acordo com a constante passada da função origem.
                Dim blnProximo As Boolean = .RowCount > 0
                Do While blnProximo
                    'Verifica se ja existe o registro no BD
                    RstAuxiliar = ConsultarAnexoTabela(.CampoAnexo_acv, .Tabela_acv, .Chave_acv, strChaveFiltro, .CampoEmpresa_acv, strEmpresa)
                    If RstAuxiliar.RecordCount > 0 Then
                        blnResult = True
                        Exit Do
                    Else
                        'Avança para o próximo registro
                        blnProximo = .MoveNext()
                    End If
                Loop
            End With
            VerificarExistenciaRegistro = blnResult
        Catch Ex As Exception
            Throw Ex
        End Try
    End Function
    Public Function TemCampoEmpresa(strConstChave As String) As Boolean
        'Retorna Boolean, indicando se a rotina em questão 'TEM' campo empresa, caso contrário retornará nothing.
        'Parâmetros: strConstChave = Texto da Constante da rotina para retornar o novo valor do anexo.
        Dim objAnexoChave As New Repositorio.AnexoChaveVinculo
        Dim blnTem As Boolean = False
        Try
            objAnexoChave = ConsultarAnexoChaveVinculo(strConstChave, "")
            With objAnexoChave
                Dim blnProximo As Boolean = .RowCount > 0
                Do While blnProximo
                    If Not .CampoEmpresa_acv = "" Then
                        blnTem = True
                    End If
                    blnProximo = .MoveNext()
                Loop
            End With
        Catch Ex As Exception
            Throw Ex
        End Try
        Return blnTem
    End Function
    Public Sub ExecutarTodosComandos(strComandoSql As String)
        'Este método executa todos os comandos SQL passados no parâmetro separamos os comandos SQL a cada ;
        Dim strComando As String = ""
        Dim intPos As Integer = 0
        Dim entSql As New DAL.SqlClientEntity
        Try
            Do While Len(strComandoSql) <> 0
                intPos = InStr(1, strComandoSql, ";")
                If intPos = 0 Then intPos = Len(strComandoSql)
                strComando = Trim(Mid(strComandoSql, 1, intPos))
                If strComando <> "" Then entSql.ExecuteSql(strComando)
                strComandoSql = strComandoSql.Remove(0, intPos)
            Loop
        Catch Ex As Exception
            Throw Ex
        End Try
    End Sub
    Public Function ConsultarDadosConstanteChave(strConstanteChave As String) As DAL.UAUrecordset
        'Constante de filtro da ação.
        Try
            Dim rstAux As New Recordset
            Dim objMod As New Repositorio.AnexoChaveVinculo
            Dim strChaveFiltro As String
            Dim strEmpresaFiltro As String = ""
            'Obtém a referência do Anexo.
            objMod = ConsultarAnexoChaveVinculo(strConstanteChave, "")
            If Not objMod Is Nothing Then
                strChaveFiltro = RetornarConstanteValor(strConstanteChave, TipoValor.ValorChave, True)
                strEmpresaFiltro = RetornarConstanteValor(strConstanteChave, TipoValor.ValorEmpresa, True)
                With objMod
                    'Obtém as chaves de acordo com a constante passada da função origem.
                    Do While CType(.DefaultView(), RecordsetClass).EOF = False
                        rstAux = ConsultarAnexoTabela("*", CType(.DefaultView(), RecordsetClass).Fields.Item("Tabela_acv").Value.ToString, _
                                                      CType(.DefaultView(), RecordsetClass).Fields.Item("Chave_acv").Value.ToString, _
                                                      strChaveFiltro, CType(.DefaultView(), RecordsetClass).Fields.Item("CampoEmpresa_acv").Value.ToString, strEmpresaFiltro)
                        If rstAux.RecordCount > 0 Then Exit Do
                        CType(.DefaultView(), RecordsetClass).MoveNext()
                    Loop
                End With
            End If
            Return CType(rstAux, DAL.UAUrecordset)
        Catch Ex As Exception
            Throw Ex
        End Try
    End Function
    Public Function AtualizarAnexosComentAutomatico(tabela As String, campoAnexo As String, filtroWhere As String) As String
        Dim sb As New StringBuilder
        'Se CampoAnexo for par faz uma soma, senão mantém o valor
        sb.AppendLine($"UPDATE {tabela} SET {campoAnexo} = (")
        sb.AppendLine($"CASE COALESCE({campoAnexo},0) % 2")
        sb.AppendLine($"  WHEN 0 THEN COALESCE({campoAnexo}, 0) + 1")
        sb.AppendLine($"  ELSE {campoAnexo}")
        sb.AppendLine("END)")
        sb.AppendLine($"WHERE {filtroWhere}")
        Return sb.ToString
    End Function


#End Region

#Region "Arquivo Vinculado"

    ''' <summary>
    ''' Vincula arquivos que estão dentro de uma Lista do tipo EstruturaAnexo
    ''' </summary>
    ''' <param name="listaArquivos">Lista com Estrutura Anexo</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function VincularListaArquivos(listaArquivos As List(Of EstruturaAnexo), ByVal usuario As String) As List(Of EstruturaAnexo)
        Try
            For Each arquivo As EstruturaAnexo In listaArquivos
                VincularArquivo(identificador:=arquivo.Identificador, nomeArquivo:=arquivo.NomeArquivo, usuario:=usuario, arquivo:=arquivo.ConteudoArquivo)
            Next
            Return listaArquivos
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Vincula arquivos por meio de sua identificação.
    ''' </summary>
    ''' <param name="identificador"></param>
    ''' <param name="nomeArquivo"></param>
    ''' <returns>Retorna o caminho do arquivo vinculado.</returns>
    ''' <remarks></remarks>
    Public Function VincularArquivo(identificador As String, nomeArquivo As String, usuario As String, arquivo As Byte()) As String
        Try
            Dim caminhoFinalArquivo As String
            Dim caminhoExclusivo As String
            Using gerConf As New GerConfiguracoesUAU
                caminhoExclusivo = gerConf.ConsultarConfigGerais("ConfGeral", "wcaminhofoto", "-1")
            End Using
            'Grava arquivo, retorna seu caminho de armazenamento.
            caminhoFinalArquivo = GravarArquivos(arquivo, nomeArquivo, caminhoExclusivo)
            'replace o caminho configurado, pois, no UAU Web a configuração todos os caminhos são retirados
            'e isso pode ocasionar erro de caminho não encontrado.
            caminhoFinalArquivo = Replace(caminhoFinalArquivo, caminhoExclusivo, String.Empty)
            'Vincula arquivo pelo identificador
            Return GravarCaminhoArqVinculado(identificador, caminhoFinalArquivo, usuario, 0, "", 1, False, "", False, Nothing)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Rotina de vinculação de arquivos.
    ''' </summary>
    ''' <param name="arquivo">Arquivo convertido em bytes a ser armazenado</param>
    ''' <param name="chaveConfiguracaoCaminhoExclusivo">O parâmetro define a chave de configuração
    ''' que será a continuação do caminho definido nas configurações, conforme exemplo abaixo:</param>
    ''' <param name="controlaAnexoUauWeb">Parâmetro que define se o anexo está vinculado no Web e é necessário criar um caminho específico</param>
    ''' <remarks>Se caminho configurado for : 'D:\Anexos\FotosTeste', e a variável 'chaveConfiguracaoCaminhoExclusivo' conter o texto
    ''' 'sessoespecifica', o caminho definitivo sera gravando da seguinte forma : 'D:\Anexos\FotosTeste\sessoespecifica'</remarks>
    Public Sub VincularArquivoComCaminhoExclusivo(arquivo As Byte(), identificador As String, nome As String, usuario As String,
                                                  Optional chaveConfiguracaoCaminhoExclusivo As String = "", Optional controlaAnexoUauWeb As Boolean = False)
        Dim gerConf As New GerConfiguracoesUAU
        Dim objGerAnexo As New GerAnexo
        Dim caminhoFinalArquivo As String
        Dim caminhoExclusivo As String
        Dim caminhoCompleto As String = ""
        Dim caminhoAdicional As String = ""
        Try
            caminhoExclusivo = gerConf.ConsultarConfigGerais("ConfGeral", "wcaminhofoto", "")

            If Not IO.Directory.Exists(caminhoExclusivo) Then
                Throw New ExceptionValidacaoUAU("Não será possível anexar o arquivo: " & identificador & ". Por favor, verifique a configuração de arquivos(anexos) na configuração do sistema.")
            End If

            If identificador.Split(CChar(" ")).Length <> 2 Then
                Throw New ExceptionValidacaoUAU("Não será possível anexar o arquivo. O identificador " & identificador & " está no formato incorreto. O formato correto é 'STRING1 STRING2'")
            End If

            If Not chaveConfiguracaoCaminhoExclusivo = "" Then
                caminhoAdicional = gerConf.ConsultarConfigGerais("ConfGeral", chaveConfiguracaoCaminhoExclusivo, "")
                caminhoCompleto = caminhoExclusivo & caminhoAdicional
            Else
                caminhoCompleto = caminhoExclusivo
            End If

            If controlaAnexoUauWeb Then
                If gerConf.ConsultarConfigGerais("ConfGeral", "wcontroleanexosuauweb", "-1").ToString().ToUpper().Equals("SIM") Then
                    caminhoAdicional += "\" & Format(DateTime.Today, "yyyy/MM/dd") & "\" & identificador.Split(CChar(" ")).Last()
                    caminhoCompleto = caminhoExclusivo & caminhoAdicional
                    If Not IO.Directory.Exists(caminhoCompleto) Then
                        IO.Directory.CreateDirectory(caminhoCompleto)
                    End If
                End If
            End If

            'Grava arquivo, retorna seu caminho de armazenamento.
            caminhoFinalArquivo = objGerAnexo.GravarArquivos(arquivo, nome, caminhoCompleto)
            'replace o caminho configurado, pois, no UAU Web a configuração todos os caminhos são retirados e isso pode ocasionar erro de caminho não encontrado.
            caminhoFinalArquivo = Replace(caminhoFinalArquivo, caminhoExclusivo, String.Empty)
            'Vincula arquivo pelo identificador
            objGerAnexo.GravarCaminhoArqVinculado(identificador, caminhoFinalArquivo, usuario, 0, "", 1, False, "", False, Nothing)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Recebe uma respectiva imagem por Base64 e grava o arquivo conforme definições passadas como parametro.
    ''' </summary>
    ''' <param name="base64Image">Arquivo em Base64</param>
    ''' <param name="chaveConfiguracaoCaminhoExclusivo">O parâmetro define a chave de configuração
    ''' que será a continuação do caminho definido nas configurações, conforme exemplo abaixo:</param>
    ''' <param name="controlaAnexoUauWeb">Parâmetro que define se o anexo está vinculado no Web e é necessário criar um caminho específico</param>
    ''' <remarks>Se caminho configurado for : 'D:\Anexos\FotosTeste', e a variável 'chaveConfiguracaoCaminhoExclusivo' conter o texto
    ''' 'sessoespecifica', o caminho definitivo sera gravando da seguinte forma : 'D:\Anexos\FotosTeste\sessoespecifica'</remarks>
    Public Sub VincularBase64ImageComCaminhoExclusivo(base64Image As String, identificador As String, nome As String, usuario As String, extensao As String,
                                                  Optional chaveConfiguracaoCaminhoExclusivo As String = "", Optional controlaAnexoUauWeb As Boolean = False, Optional codEmpresa As Integer = 0)
        Dim gerConf As New GerConfiguracoesUAU
        Dim objGerAnexo As New GerAnexo
        Dim caminhoFinalArquivo As String
        Dim caminhoExclusivo As String
        Dim caminhoCompleto As String = String.Empty
        Dim caminhoAdicional As String = String.Empty

        Try
            caminhoExclusivo = gerConf.ConsultarConfigGerais("ConfGeral", "wcaminhofoto", "")

            If Not IO.Directory.Exists(caminhoExclusivo) Then
                Throw New ExceptionValidacaoUAU("Não será possível anexar o arquivo: " & identificador & ". Por favor, verifique a configuração de arquivos(anexos) na configuração do sistema.")
            End If

            If identificador.Split(CChar(" ")).Length <> 2 Then
                Throw New ExceptionValidacaoUAU("Não será possível anexar o arquivo. O identificador " & identificador & " está no formato incorreto. O formato correto é 'STRING1 STRING2'")
            End If

            If Not chaveConfiguracaoCaminhoExclusivo = "" Then
                caminhoAdicional = gerConf.ConsultarConfigGerais("ConfGeral", chaveConfiguracaoCaminhoExclusivo, "")
                caminhoCompleto = caminhoExclusivo & caminhoAdicional
            Else
                caminhoCompleto = caminhoExclusivo
            End If

            If controlaAnexoUauWeb Then
                If gerConf.ConsultarConfigGerais("ConfGeral", "wcontroleanexosuauweb", "-1").ToString().ToUpper().Equals("SIM") Then
                    caminhoAdicional += "\" & Format(DateTime.Today, "yyyy/MM/dd") & "\" & identificador.Split(CChar(" ")).Last()
                    caminhoCompleto = caminhoExclusivo & caminhoAdicional
                    If Not IO.Directory.Exists(caminhoCompleto) Then
                        IO.Directory.CreateDirectory(caminhoCompleto)
                    End If
                End If
            End If

            Dim arquivo() As Byte = Convert.FromBase64String(base64Image)
            'Grava arquivo, retorna seu caminho de armazenamento.
            caminhoFinalArquivo = objGerAnexo.GravarArquivos(arquivo, nome & "." & extensao, caminhoCompleto)
            'replace o caminho configurado, pois, no UAU Web a configuração todos os caminhos são retirados e isso pode ocasionar erro de caminho não encontrado.
            caminhoFinalArquivo = Replace(caminhoFinalArquivo, caminhoExclusivo, String.Empty)
            'Vincula arquivo pelo identificador
            objGerAnexo.GravarCaminhoArqVinculado(identificador, caminhoFinalArquivo, usuario, codEmpresa, "", 1, False, "", False, Nothing)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Retorna um determinado arquivo (Conforme caminho do arquivo) em Bytes
    ''' </summary>
    ''' <param name="caminhoArquivo">Caminho do Arquivo passado</param>
    ''' <returns>Conteúdo do arquivo em Bytes</returns>
    ''' <remarks></remarks>
    Public Function RetornaArquivoEmBytes(caminhoArquivo As String) As Byte()
        Dim nomeArq As String = Path.GetFileName(caminhoArquivo)
        Dim fi As FileInfo = New FileInfo(caminhoArquivo)
        Dim tamanhoArquivo As Long = fi.Length
        Dim fstreamMemory As FileStream = New FileStream(caminhoArquivo, FileMode.Open, FileAccess.Read)
        Dim brMemory As BinaryReader = New BinaryReader(fstreamMemory)
        Dim arqBytes() As Byte = brMemory.ReadBytes(CInt(tamanhoArquivo))

        brMemory.Close()
        fstreamMemory.Close()
        fstreamMemory.Dispose()
        Return arqBytes
    End Function

    ''' <summary>
    ''' Retorna uma lista de todos os arquivos que estão vinculadas em um determinado anexo.
    ''' </summary>
    ''' <param name="identificador">Anexos que devem ser buscados</param>
    ''' <returns>Lista com o nome e bytes dos arquivos que estão vinculados em um determinado anexo</returns>
    ''' <remarks>Caso o identificador não possua nenhum arquivo vinculado, a lista retornará vazia</remarks>
    Public Function RetornarArquivosEmListaBytes(identificador As String, Optional listaNomesArquivos As List(Of String) = Nothing, Optional empresaAtual As String = "") As List(Of EstruturaAnexo)
        Try
            Dim listaArquivos As New List(Of EstruturaAnexo)
            'CAMINHO DEFINIDO PELO USUÁRIO NOS PARÂMETROS (ConfGeral,wcaminhofoto)
            Dim gerConf As New GerConfiguracoesUAU
            'Adapter com os arquivos do anexo
            Dim datasetArquivo As New DataSet()
            Dim CaminhoAnexo As String = String.Empty
            Dim CaminhoArquivoCompleto As String = String.Empty
            Dim estruturaArquivos As EstruturaAnexo = Nothing
            Dim buscarArquivo As Boolean = False
            Dim Origem As Integer = 1

            'OBTEMOS O CAMINHO PREDEFINIDO NOS PARÂMETROS PARA VER SE ESTÁ DEFINIDO
            Dim caminhoRootArquivo As String = gerConf.ConsultarConfigGerais("ConfGeral", "wcaminhofoto", "-1")

            If Not String.IsNullOrEmpty(caminhoRootArquivo) AndAlso Not String.IsNullOrEmpty(identificador) Then
                'ARQUIVOS DO IDENTIFICADOR
                Dim objArquivoVinculado = ConsultarArquivoPorIdentificador(identificador, empresaAtual)
                'CARREGAMOS OS ARQUIVOS ENCONTRADOS DO IDENTIFICADOR
                Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(datasetArquivo, objArquivoVinculado.DefaultView, "ArquivoVinculado")
                'TABELA QUE CONTÉM OS ARQUIVOS DO IDENTIFICADOR (ANEXO)
                Dim tabelaArquivos = datasetArquivo.Tables(0)

                For Each registroArquivo As DataRow In tabelaArquivos.Rows
                    CaminhoAnexo = CStr(registroArquivo.Item("Caminho_arq")) 'RETORNA CAMINHO ANEXO
                    Origem = CInt(registroArquivo.Item("Origem_arq"))
                    If CaminhoAnexo.StartsWith("\") Then
                        CaminhoAnexo = CaminhoAnexo.Remove(0, 1)
                    End If
                    'UTILIZAMOS O PARAMTRO TRANSFORMANDO EM UM ARRAY PARA AUXILIARA VERIFICAR OS VALORES QUE PRECISAMOS TRAZER
                    buscarArquivo = Not String.IsNullOrEmpty(CaminhoAnexo.Trim)
                    If buscarArquivo Then
                        If listaNomesArquivos IsNot Nothing AndAlso listaNomesArquivos.Count > 0 Then
                            buscarArquivo = listaNomesArquivos.Where(Function(n) n.Equals(CaminhoAnexo)).Count > 0
                        End If
                        estruturaArquivos = Nothing
                        If buscarArquivo AndAlso File.Exists(caminhoRootArquivo & "\" & CaminhoAnexo) Then
                            'CONGIGURARMOS NO OBJETO A SER UTILIZADO MAIS ABAIXO AS INFORMAÇÕES DO ARQUIVOS
                            Dim arquivoBytes = RetornaArquivoEmBytes(caminhoRootArquivo & "\" & CaminhoAnexo)
                            estruturaArquivos.Origem = 1
                            estruturaArquivos.Identificador = identificador
                            estruturaArquivos.NomeArquivo = Path.GetFileName(CaminhoAnexo)
                            estruturaArquivos.CaminhoArquivo = CaminhoAnexo
                            estruturaArquivos.ConteudoArquivo = arquivoBytes
                            listaArquivos.Add(estruturaArquivos)
                        ElseIf buscarArquivo AndAlso Origem = 2 Then
                            Dim serviceManager = UAU.Injector.Clientes.FabricaServicos.CriarInstanciaObjeto(Of IConfiguracoesAWSS3)()
                            'TRECHO QUE VERIFICA SE O ARQUIVO EXISTE E ARMAZENA AS INFORMAÇÕES NO OBJETO 
                            If Not IsNothing(serviceManager) Then
                                serviceManager.ConsultarConfiguracao(0)
                                estruturaArquivos.NomeBucker = serviceManager.BucketName
                                estruturaArquivos.Origem = 2
                                estruturaArquivos.NomeArquivo = Path.GetFileName(CaminhoAnexo)
                                estruturaArquivos.CaminhoArquivo = $"{CaminhoAnexo}|{Origem}"
                                listaArquivos.Add(estruturaArquivos)
                            End If
                        End If
                    End If
                Next
                'TRECHO QUE MONTA O CAMINHO DO ARQUIVO MAIS O NOME DO ARQUIVO SALVO NA BASE, VALIDA SE O ARQUIVO CONSTA FISICAMENTE NO CAMINHO DEFINIDO NO OBJETO ArquivoVinculado. 
            End If
            Return listaArquivos
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region
End Class
