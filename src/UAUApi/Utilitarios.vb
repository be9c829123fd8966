Imports System.Net
Imports System.Text
Imports System.Web.Http
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports UAUApi.Models

''' <summary>
''' Helpers the controllers share: DataSet/DataTable answers as JSON and the copy between the API
''' models and the classes of the business components.
''' </summary>
Public Module Utilitarios

    ''' <summary>
    ''' Answers 200 with the DataSet as JSON, each table with its columns and their types, as
    ''' JsonConvertCustom writes it (the client reads it back with DeserializeDataSet).
    ''' </summary>
    <System.Runtime.CompilerServices.Extension>
    Public Function RetornaDataSetJson(ds As DataSet) As IHttpActionResult
        Return RespostaJson(JsonConvertCustom.SerializeDataSet(ds))
    End Function

    ''' <summary>
    ''' Answers 200 with the DataTable as JSON, as JsonConvertCustom writes it.
    ''' </summary>
    Public Function RetornaDataTableJson(dt As DataTable) As IHttpActionResult
        Return RespostaJson(JsonConvertCustom.SerializeDataTable(dt))
    End Function

    Private Function RespostaJson(json As String) As IHttpActionResult
        Dim response As New HttpResponseMessage(HttpStatusCode.OK)
        response.Content = New StringContent(json, Encoding.UTF8, "application/json")
        Return New ResponseHandler.ActionResult(response)
    End Function

    ''' <summary>
    ''' Makes a T with the values of the properties of dados that have the same name (in any
    ''' case); the names in ignorar are left at T's defaults.
    ''' </summary>
    Public Function ConvertModelOrInfo(Of T)(dados As Object, ParamArray ignorar As String()) As T
        If dados Is Nothing Then Return Nothing
        Dim serializador = JsonSerializer.Create(ConfiguracaoCopia())
        Dim valores = JToken.FromObject(dados, serializador)
        If ignorar IsNot Nothing AndAlso TypeOf valores Is JObject Then
            For Each nome In ignorar
                Dim prop = CType(valores, JObject).Property(nome, StringComparison.OrdinalIgnoreCase)
                If prop IsNot Nothing Then prop.Remove()
            Next
        End If
        Return valores.ToObject(Of T)(serializador)
    End Function

    ''' <summary>
    ''' ConvertModelOrInfo for each item of the list, in order.
    ''' </summary>
    Public Function ConvertListModelOrInfo(Of TDestino, TOrigem)(origem As IEnumerable(Of TOrigem), Optional ignorar As String() = Nothing) As List(Of TDestino)
        If origem Is Nothing Then Return Nothing
        Return origem.Select(Function(item) ConvertModelOrInfo(Of TDestino)(item, ignorar)).ToList()
    End Function

    Private Function ConfiguracaoCopia() As JsonSerializerSettings
        ' Properties that can't be read or written are skipped rather than failing the copy.
        Return New JsonSerializerSettings With {
            .ReferenceLoopHandling = ReferenceLoopHandling.Ignore,
            .MissingMemberHandling = MissingMemberHandling.Ignore,
            .Error = Sub(s, e) e.ErrorContext.Handled = True
        }
    End Function

    ''' <summary>
    ''' Turns the user's * wildcard into SQL's % for LIKE filters.
    ''' </summary>
    Public Function SubstituirAsteriscoPorPorcento(texto As String) As String
        If texto Is Nothing Then Return Nothing
        Return texto.Replace("*"c, "%"c)
    End Function

    ''' <summary>
    ''' The logo file at caminho as base64, or "" when there is no such file.
    ''' </summary>
    Public Function GetLogoEmpresa(caminho As String) As String
        If String.IsNullOrEmpty(caminho) OrElse Not IO.File.Exists(caminho) Then Return String.Empty
        Return Convert.ToBase64String(IO.File.ReadAllBytes(caminho))
    End Function

    ''' <summary>
    ''' The bytes of an image given in base64 (as GetLogoEmpresa returns it), in a stream at position 0.
    ''' </summary>
    Public Function ImageToStream(base64 As String) As IO.MemoryStream
        Return New IO.MemoryStream(Convert.FromBase64String(base64))
    End Function

    ''' <summary>
    ''' The date in valor, or Nothing where the column holds DBNull or nothing.
    ''' </summary>
    Public Function ValidarDataNulaComRetorno(valor As Object) As Date?
        If valor Is Nothing OrElse IsDBNull(valor) Then Return Nothing
        Return CDate(valor)
    End Function

    ''' <summary>
    ''' True where the text is flagged as SQL injection (see BlockInjection).
    ''' </summary>
    Public Function BloquearInjection(dado As String) As Boolean
        Return Talledex.UAU.Comp.BlockInjection.BloquearInjection(dado)
    End Function

    ''' <summary>
    ''' The messages of the exception and of each inner exception, one a line, outermost first.
    ''' </summary>
    Public Function MontaMensagemPorPilha(ex As Exception) As String
        Dim mensagem As New StringBuilder
        Dim atual = ex
        While atual IsNot Nothing
            mensagem.AppendLine(atual.Message)
            atual = atual.InnerException
        End While
        Return mensagem.ToString().TrimEnd()
    End Function

    ''' <summary>
    ''' Each word with its first letter in capitals and the rest in small letters.
    ''' </summary>
    Public Function PrimeiraMaiuscula(texto As String) As String
        If String.IsNullOrEmpty(texto) Then Return texto
        Return StrConv(texto, VbStrConv.ProperCase)
    End Function

    ''' <summary>
    ''' The text without the trailing ultimos (the separator left after the last item) and without
    ''' trailing copies of caractere.
    ''' </summary>
    Public Function RemoverUltimosCaracteres(texto As StringBuilder, ultimos As String, caractere As Char) As StringBuilder
        Dim resultado = texto.ToString()
        If Not String.IsNullOrEmpty(ultimos) AndAlso resultado.EndsWith(ultimos) Then
            resultado = resultado.Substring(0, resultado.Length - ultimos.Length)
        End If
        Return New StringBuilder(resultado.TrimEnd().TrimEnd(caractere).TrimEnd())
    End Function

    ''' <summary>
    ''' The rows of the recordset, from its current position, as a list of T (see DataSetConverter).
    ''' </summary>
    Public Function RecordToList(Of T)(registros As Recordset) As List(Of T)
        Return New Talledex.UAU.Comp.DataSetConverter().RecordsetToList(Of T)(registros)
    End Function

    ''' <summary>
    ''' The file of an attachment request as the storage services take it: bytes, name, extension,
    ''' path under the attachments folder, user and company.
    ''' </summary>
    Public Function MapRequestToArquivo(usuario As String, empresa As Integer, anexo As Models.Anexo.EstruturaAnexoBase64) As Talledex.UAU.Geral.AppService.Integracao.Armazenamento.Entidade.Arquivo
        Dim arquivo As New Talledex.UAU.Geral.AppService.Integracao.Armazenamento.Entidade.Arquivo
        arquivo.bytes = Convert.FromBase64String(anexo.ConteudoArquivo)
        arquivo.Identificador = anexo.Identificador
        arquivo.Nome = anexo.NomeArquivo
        arquivo.Usuario = usuario
        arquivo.Extensao = anexo.Extension
        If String.IsNullOrEmpty(anexo.CaminhoArquivo) Then
            arquivo.Diretorio = String.Empty
            arquivo.Caminho = "\" & arquivo.Nome & "." & arquivo.Extensao
        Else
            arquivo.Diretorio = anexo.CaminhoArquivo.Replace("/", IO.Path.DirectorySeparatorChar)
            arquivo.Caminho = arquivo.Diretorio & "\" & arquivo.Nome & "." & arquivo.Extensao
        End If
        arquivo.Empresa = empresa
        arquivo.CaminhoPadrao = anexo.CaminhoPadrao
        arquivo.Origem = If(anexo.Origem = 0, 99, anexo.Origem)
        Return arquivo
    End Function

    ''' <summary>
    ''' True when the row is missing, has no column of that name, or holds Nothing, DBNull or the
    ''' given empty value (compared as text) in it.
    ''' </summary>
    Public Function IsNullOrEmptyObject(valorVazio As Object, linha As DataRow, coluna As String) As Boolean
        If linha Is Nothing OrElse linha.Table Is Nothing OrElse Not linha.Table.Columns.Contains(coluna) Then Return True
        Dim valor = linha(coluna)
        If valor Is Nothing OrElse IsDBNull(valor) Then Return True
        Return valorVazio IsNot Nothing AndAlso String.Equals(valor.ToString(), valorVazio.ToString())
    End Function

End Module
