' Serves the mobile API integration with lookups: default justifications by type or status,
' comments and attachment counts by document key, the companies and obras of a login, financial
' movement categories, and category/insumo validation. The justification queries share the
' instance's GerPedidos, while the other methods create a GerAnexo, GerObras or GerCategorias on
' each call. Every method rethrows any exception to its caller.
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.Commons.DTOs

Namespace IntegracaoMobileAPI.Commons
<Runtime.InteropServices.ComVisible(False)>
Public Class CommonsIntegration
  ''' <summary>
  ''' Created with each CommonsIntegration instance and shared by both justification lookups.
  ''' </summary>
  Private _Gerenciadora As New GerPedidos

  Public Function RetornaJustificativasPadraoPorTipo(tipo As Integer) As List(Of JustificativaPadrao.DTOs.JustificativaPadraoDTO)
    Try
      Dim negocio As New UAU.Repositorio.JustificativasPadrao
      ' ToList(Of T) turns the repository result for the given type into JustificativaPadraoDTO
      ' items; the type value is passed through unchecked.
      Return _Gerenciadora.BuscarJustificativaPadraoAtivaPorTipo(tipo).ToList(Of JustificativaPadrao.DTOs.JustificativaPadraoDTO)()

    Catch ex As Exception
      Throw

    End Try
  End Function

  Public Function RetornaJustificativasPadraoPorStatus(status As Integer) As List(Of JustificativaPadrao.DTOs.JustificativaPadraoDTO)
    Try
      Dim negocio As New UAU.Repositorio.JustificativasPadrao
      ' Same conversion as the lookup by type, but the filter is the status passed to
      ' BuscarJustificativasPadrao.
      Return _Gerenciadora.BuscarJustificativasPadrao(status).ToList(Of JustificativaPadrao.DTOs.JustificativaPadraoDTO)()

    Catch ex As Exception
      Throw

    End Try
  End Function

  Public Function ListarComentariosPorConstante(constante As String, Optional empresa As String = "", Optional tipoComentario As Integer = -1) As List(Of AnexoComentarioDTO)
    Try

      Dim gerAnexos As New GerAnexo
      Dim listaComentario As New List(Of UAU.Repositorio.ComentarioInfo)


      ' The empresa and tipoComentario defaults are handed to GerAnexo as they are; any filtering
      ' they imply happens there.
      listaComentario = gerAnexos.ConsultarComentarioPorNumDoc(constante, empresa, tipoComentario).ToList(Of UAU.Repositorio.ComentarioInfo)()


      ' Copies each repository row into the DTO and renames the _Com columns; for example,
      ' NumDoc_Com becomes Constante. A query with no rows yields an empty list.
      Return listaComentario.Select(Function(x) New AnexoComentarioDTO With {
                                         .Constante = x.NumDoc_Com,
                                         .Usuario = x.User_Com,
                                         .Comentario = x.Comentario_Com,
                                         .DataHora = x.DataHora_Com,
                                         .Empresa = x.Empresa_Com,
                                         .Tipo = x.Tipo_Com
                                         }).ToList()

    Catch ex As Exception
      Throw
    End Try
  End Function

  Public Function ListarComentariosSomenteConstante(constante As String, Optional empresa As String = "", Optional tipoComentario As Integer = -1) As List(Of AnexoComentarioDTO)
    Try

      Dim gerAnexos As New GerAnexo
      Dim listaComentario As New List(Of UAU.Repositorio.ComentarioInfo)


      listaComentario = gerAnexos.ConsultarComentarioSomenteNumDocEmpresa(constante, empresa, tipoComentario).ToList(Of UAU.Repositorio.ComentarioInfo)()


      Return listaComentario.Select(Function(x) New AnexoComentarioDTO With {
                                         .Constante = x.NumDoc_Com,
                                         .Usuario = x.User_Com,
                                         .Comentario = x.Comentario_Com,
                                         .DataHora = x.DataHora_Com,
                                         .Empresa = x.Empresa_Com,
                                         .Tipo = x.Tipo_Com
                                         }).ToList()

    Catch ex As Exception
      Throw
    End Try
  End Function

  Public Function QuantidadeDeComentariosAquivosAnexos(constante As String, Optional empresa As String = "", Optional tipoComentario As Integer = -1) As Integer
    Try
      Dim qtd As Integer = 0
      ' The total is comment rows plus attached files for the same key: three comments and two
      ' files return 5.
      qtd = QuantidadeComentariosPorConstante(constante, empresa, tipoComentario)
      ' Nothing is passed as the second argument, and only the number of returned file entries is
      ' used.
      qtd += New GerAnexo().RetornarArquivosEmListaBytes(constante, Nothing, empresa).Count
      Return qtd
    Catch ex As Exception
      Throw
    End Try
  End Function

  Public Function QuantidadeDeComentariosAquivosSomenteConstanteAnexos(constComentario As String, constArquivo As String, Optional empresa As String = "", Optional tipoComentario As Integer = -1) As Integer
    Try
      Dim qtd As Integer = 0
      ' Comments and files are counted under separate keys, constComentario and constArquivo, so
      ' each count can use its own key.
      qtd = QuantidadeComentariosSomenteConstante(constComentario, empresa, tipoComentario)
      qtd += New GerAnexo().RetornarArquivosEmListaBytes(constArquivo, Nothing, empresa).Count
      Return qtd
    Catch ex As Exception
      Throw
    End Try
  End Function

  Public Function QuantidadeComentariosPorConstante(constante As String, Optional empresa As String = "", Optional tipoComentario As Integer = -1) As Integer
    Try

      Dim gerAnexos As New GerAnexo
      Dim listaComentario As Repositorio.Comentario
      listaComentario = gerAnexos.ConsultarComentarioPorNumDoc(constante, empresa, tipoComentario)

      ' Counts with RowCount on the query object instead of building a list, so it matches the
      ' number of rows ListarComentariosPorConstante would map.
      Return listaComentario.RowCount

    Catch ex As Exception
      Throw
    End Try
  End Function
  Public Function QuantidadeComentariosSomenteConstante(constante As String, Optional empresa As String = "", Optional tipoComentario As Integer = -1) As Integer
    Try

      Dim gerAnexos As New GerAnexo
      Dim listaComentario As Repositorio.Comentario
      listaComentario = gerAnexos.ConsultarComentarioSomenteNumDocEmpresa(constante, empresa, tipoComentario)

      Return listaComentario.RowCount

    Catch ex As Exception
      Throw
    End Try
  End Function
  Public Function ConsultarEmpresaObraUsuario(login As String) As List(Of EmpresaObraDTO)
    Try
      ' The second argument is fixed at 0, so callers can vary only the login.
      Return New GerObras().ConsultarObrasEmpresasPorUsuario(login, 0).ToList(Of EmpresaObraDTO)()

    Catch ex As Exception
      Throw
    End Try

  End Function

  Public Function ListarCategoriasMovFinanceira(status As Byte) As List(Of CategoriaMovimentacaoFinanceiraDTO)
    Try
      Dim negocio As New UAU.Repositorio.CategoriasDeMovFin

      ' The aliases rename the columns to Codigo, Descricao and STATUS for the mapping into
      ' CategoriaMovimentacaoFinanceiraDTO.
      Dim sql As String = " SELECT Codigo_cmf  AS Codigo,
                                               Desc_cmf    AS Descricao,
                                               AtInat_cmf  AS STATUS
                                        FROM   CategoriasDeMovFin
                                        "

      ' Only 0 or 1 adds a filter on AtInat_cmf; any other byte, such as 2, returns every
      ' category. Because status is a Byte, the appended text is always digits.
      If status = 0 Or status = 1 Then
        sql &= " WHERE  AtInat_cmf = " & status
      End If

      Return negocio.ToList(Of CategoriaMovimentacaoFinanceiraDTO)(sql)


    Catch ex As Exception
      Throw ex
    End Try
  End Function
  Public Function ValidarCategoriaInsumo(empresa As Integer, obra As String, categoria As String, insumo As String, insumoPlanejado As String) As ResultadoExecucao
    Try
      Dim resultado As New ResultadoExecucao
      ' Starts as a success; only a non-empty message from validarCategorias turns it into a
      ' failure.
      resultado.Sucesso = True

      Dim msgErro As String = ""

      ' The trailing False, 0, False arguments are fixed, so only the five inputs of this method
      ' vary the check.
      msgErro = New GerCategorias().validarCategorias(empresa, obra, categoria, insumo, insumoPlanejado, False, 0, False)

      If Not String.IsNullOrEmpty(msgErro) Then
        resultado.Sucesso = False
        resultado.AddMensagem(msgErro)
      End If

      Return resultado


    Catch ex As Exception
      Throw ex
    End Try
  End Function

End Class
End Namespace
