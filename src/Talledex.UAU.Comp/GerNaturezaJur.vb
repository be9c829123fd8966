' Reads and writes legal-nature records through the repository's NaturezaJur object, with
' NaturezaJurInfo carrying field values in. The query methods hand the loaded NaturezaJur back for
' the caller to read. Insert, update and delete each open a short-lived NaturezaJur inside Using.
' GravandoNaturezaJur chooses between insert and update by looking the code up first.
' AtualizaNaturezaJurEsocial drives it once per code from a fixed list, reusing a single
' NaturezaJurInfo. Apart from the disposal flag the class holds no state, so its methods can be
' called in any order.
Imports Talledex.UAU.Repositorio

<ComClass()>
Public Class GerNaturezaJur
  Implements IDisposable

  ''' <summary>
  ''' Read only by Dispose(Boolean), so disposal does not stop the other methods from working.
  ''' </summary>
  Private disposedValue As Boolean

#Region "Métodos Públicos"

  ''' <summary>
  ''' No Where value is set before Load, unlike ConsultarNaturezaJurPorChave. The caller receives
  ''' the NaturezaJur itself and owns it, since it is not disposed here.
  ''' </summary>
  Public Function ConsultarNaturezaJur() As NaturezaJur
    Dim RsNatJur As New NaturezaJur
    Try
      RsNatJur.Query.Load("AND")
      Return RsNatJur

    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Returns the NaturezaJur loaded for one code. GravandoNaturezaJur reads DefaultView.EOF on it
  ''' as "this code has no row yet". Codes assigned as text, such as "1015", reach this lookup as
  ''' the Integer 1015.
  ''' </summary>
  Public Function ConsultarNaturezaJurPorChave(codigo As Integer) As NaturezaJur
    Dim rsNatJur As New NaturezaJur
    Try
      ' Only the code is filtered, so at most the rows stored under that code are loaded, using
      ' the same "AND" argument as ConsultarNaturezaJur.
      rsNatJur.Where.Codigo_njr.Value = codigo
      rsNatJur.Query.Load("AND")
      Return rsNatJur

    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Each write opens its own NaturezaJur inside Using, so it is disposed whether Insert succeeds
  ''' or throws, and the exception still reaches the caller.
  ''' </summary>
  Public Sub InserirNaturezaJur(ByVal infoNatJur As NaturezaJurInfo)
    Try
      Using rsNatJur As New NaturezaJur
        rsNatJur.Insert(infoNatJur)
      End Using
    Catch ex As Exception
      Throw ex
    End Try
  End Sub

  ''' <summary>
  ''' Same pattern as InserirNaturezaJur but calls Alter. GravandoNaturezaJur calls it only after
  ''' the lookup has found the code.
  ''' </summary>
  Public Sub AlterarNaturezaJur(ByVal infoNatJur As NaturezaJurInfo)

    Try
      Using rsNatJur As New NaturezaJur
        rsNatJur.Alter(infoNatJur)
      End Using
    Catch ex As Exception
      Throw ex
    End Try
  End Sub

  ''' <summary>
  ''' Not called by the seeding path below. It deletes through a fresh NaturezaJur that Using
  ''' disposes.
  ''' </summary>
  Public Sub ExcluirNaturezaJur(ByVal infoNatJur As NaturezaJurInfo)
    Try
      Using rsNatJur As New NaturezaJur
        rsNatJur.Delete(infoNatJur)
      End Using
    Catch ex As Exception
      Throw ex
    End Try
  End Sub

  ''' <summary>
  ''' Upsert by code: the lookup decides between InserirNaturezaJur and AlterarNaturezaJur, and both
  ''' receive the same infoNatJur the caller passed.
  ''' </summary>
  Public Function GravandoNaturezaJur(ByRef infoNatJur As NaturezaJurInfo) As ResultadoExecucao
    Dim rsNatJur As New NaturezaJur
    Dim Res As New ResultadoExecucao
    Try
      ' Set to False first, yet this value is never returned: every path either reaches the True
      ' below or rethrows, so a returned ResultadoExecucao always has Sucesso True.
      Res.Sucesso = False
      ' The NaturezaJur from the lookup replaces the one created above, and it is read below for
      ' the stored attachments.
      rsNatJur = ConsultarNaturezaJurPorChave(infoNatJur.Codigo_njr)
      ' EOF right after loading means no row matched the code. For example, when code 1015 has no
      ' row it is inserted; otherwise it is updated.
      If rsNatJur.DefaultView.EOF Then
        InserirNaturezaJur(infoNatJur)
      Else
        ' The update preserves attachments already saved for the code instead of overwriting
        ' them with the caller's value. The caller's value is put back afterwards, so a record
        ' reused for the next code does not take these attachments into that code's insert.
        Dim anexosInformados As Object = infoNatJur.GetValueColumn(infoNatJur.ColumnNames.Anexos_njr)
        infoNatJur.Anexos_njr = rsNatJur.Anexos_njr
        AlterarNaturezaJur(infoNatJur)
        infoNatJur.SetValueColumn(infoNatJur.ColumnNames.Anexos_njr, anexosInformados)
      End If
      Res.Sucesso = True
      Return Res
    Catch ex As Exception
      Throw ex
    End Try
  End Function

  ''' <summary>
  ''' Seeds the legal-nature table from the fixed list below by calling GravandoNaturezaJur once per
  ''' code, so existing codes are updated and missing ones inserted. Only Codigo_njr and
  ''' Descricao_njr change between calls, so every code written in one run shares the same
  ''' DataCad_njr and UsrCad_njr. Example: on a table holding only 2011, that code is updated and
  ''' all the others are inserted.
  ''' </summary>
  Public Function AtualizaNaturezaJurEsocial(ByVal usuario As String) As ResultadoExecucao
    Dim Res As New ResultadoExecucao
    Dim infoTabela As New NaturezaJurInfo
    Try
      ' Starts True and is then overwritten by each GravandoNaturezaJur result.
      Res.Sucesso = True
      infoTabela = New NaturezaJurInfo
      With infoTabela
        ' Now() is taken once, before the first code, so the date does not advance across the
        ' list.
        .DataCad_njr = Now()
        .UsrCad_njr = usuario
        ' A Nothing usuario also falls back here, since VB compares Nothing as equal to an empty
        ' string: usuario = Nothing gives UsrCad_njr "SUPORTE".
        If usuario = "" Then .UsrCad_njr = "SUPORTE"
        ' Starts null, so a new code is inserted without attachments. GravandoNaturezaJur
        ' keeps the stored attachments of a code that already exists and leaves this field null.
        .SetColumnNull(.ColumnNames.Anexos_njr)
      End With

      ' Codes go in ascending order. An exception from any call leaves the method at once, so
      ' codes after the failing one are not attempted, while those before it have already been
      ' handed to GravandoNaturezaJur.
      infoTabela.Codigo_njr = "1015"
      infoTabela.Descricao_njr = "Órgão Público do Poder Executivo Federal"
      ' Res is replaced by each call's result, and the value from the final code is the one
      ' returned.
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "1023"
      infoTabela.Descricao_njr = "Órgão Público do Poder Executivo Estadual ou do Distrito Federal"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "1031"
      infoTabela.Descricao_njr = "Órgão Público do Poder Executivo Municipal"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "1040"
      infoTabela.Descricao_njr = "Órgão Público do Poder Legislativo Federal"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "1058"
      infoTabela.Descricao_njr = "Órgão Público do Poder Legislativo Estadual ou do Distrito Federal"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "1066"
      infoTabela.Descricao_njr = "Órgão Público do Poder Legislativo Municipal"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "1074"
      infoTabela.Descricao_njr = "Órgão Público do Poder Judiciário Federal"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "1082"
      infoTabela.Descricao_njr = "Órgão Público do Poder Judiciário Estadual"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "1104"
      infoTabela.Descricao_njr = "Autarquia Federal"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "1112"
      infoTabela.Descricao_njr = "Autarquia Estadual ou do Distrito Federal"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "1120"
      infoTabela.Descricao_njr = "Autarquia Municipal"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "1139"
      infoTabela.Descricao_njr = "Fundação Pública de Direito Público Federal"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "1147"
      infoTabela.Descricao_njr = "Fundação Pública de Direito Público Estadual ou do Distrito Federal"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "1155"
      infoTabela.Descricao_njr = "Fundação Pública de Direito Público Municipal"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "1163"
      infoTabela.Descricao_njr = "Órgão Público Autônomo Federal"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "1171"
      infoTabela.Descricao_njr = "Órgão Público Autônomo Estadual ou do Distrito Federal"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "1180"
      infoTabela.Descricao_njr = "Órgão Público Autônomo Municipal"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "1198"
      infoTabela.Descricao_njr = "Comissão Polinacional"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "1201"
      infoTabela.Descricao_njr = "Fundo Público"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "1210"
      infoTabela.Descricao_njr = "Consórcio Público de Direito Público (Associação Pública)"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "1228"
      infoTabela.Descricao_njr = "Consórcio Público de Direito Privado"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "1236"
      infoTabela.Descricao_njr = "Estado ou Distrito Federal"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "1244"
      infoTabela.Descricao_njr = "Município"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "1252"
      infoTabela.Descricao_njr = "Fundação Pública de Direito Privado Federal"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "1260"
      infoTabela.Descricao_njr = "Fundação Pública de Direito Privado Estadual ou do Distrito Federal"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "1279"
      infoTabela.Descricao_njr = "Fundação Pública de Direito Privado Municipal"
      Res = GravandoNaturezaJur(infoTabela)

      ' Order does not affect correctness, because each code is looked up on its own before it is
      ' written.
      infoTabela.Codigo_njr = "2011"
      infoTabela.Descricao_njr = "Empresa Pública"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "2038"
      infoTabela.Descricao_njr = "Sociedade de Economia Mista"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "2046"
      infoTabela.Descricao_njr = "Sociedade Anônima Aberta"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "2054"
      infoTabela.Descricao_njr = "Sociedade Anônima Fechada"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "2062"
      infoTabela.Descricao_njr = "Sociedade Empresária Limitada"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "2070"
      infoTabela.Descricao_njr = "Sociedade Empresária em Nome Coletivo"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "2089"
      infoTabela.Descricao_njr = "Sociedade Empresária em Comandita Simples"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "2097"
      infoTabela.Descricao_njr = "Sociedade Empresária em Comandita por Ações"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "2127"
      infoTabela.Descricao_njr = "Sociedade em Conta de Participação"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "2135"
      infoTabela.Descricao_njr = "Empresário (Individual)"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "2143"
      infoTabela.Descricao_njr = "Cooperativa"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "2151"
      infoTabela.Descricao_njr = "Consórcio de Sociedades"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "2160"
      infoTabela.Descricao_njr = "Grupo de Sociedades"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "2178"
      infoTabela.Descricao_njr = "Estabelecimento, no Brasil, de Sociedade Estrangeira"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "2194"
      infoTabela.Descricao_njr = "Estabelecimento, no Brasil, de Empresa Binacional Argentino-Brasileira"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "2216"
      infoTabela.Descricao_njr = "Empresa Domiciliada no Exterior"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "2224"
      infoTabela.Descricao_njr = "Clube/Fundo de Investimento"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "2232"
      infoTabela.Descricao_njr = "Sociedade Simples Pura"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "2240"
      infoTabela.Descricao_njr = "Sociedade Simples Limitada"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "2259"
      infoTabela.Descricao_njr = "Sociedade Simples em Nome Coletivo"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "2267"
      infoTabela.Descricao_njr = "Sociedade Simples em Comandita Simples"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "2275"
      infoTabela.Descricao_njr = "Empresa Binacional"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "2283"
      infoTabela.Descricao_njr = "Consórcio de Empregadores"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "2291"
      infoTabela.Descricao_njr = "Consórcio Simples"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "2305"
      infoTabela.Descricao_njr = "Empresa Individual de Responsabilidade Limitada (de Natureza Empresária)"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "2313"
      infoTabela.Descricao_njr = "Empresa Individual de Responsabilidade Limitada (de Natureza Simples)"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "2321"
      infoTabela.Descricao_njr = "Sociedade Unipessoal de Advogados"
      Res = GravandoNaturezaJur(infoTabela)

      ' Every entry follows the same three steps: set the code, set its description, save. A new
      ' entry is added by copying that block with its code in ascending position.
      infoTabela.Codigo_njr = "2330"
      infoTabela.Descricao_njr = "Cooperativas de Consumo"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "3034"
      infoTabela.Descricao_njr = "Serviço Notarial e Registral (Cartório)"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "3069"
      infoTabela.Descricao_njr = "Fundação Privada"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "3077"
      infoTabela.Descricao_njr = "Serviço Social Autônomo"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "3085"
      infoTabela.Descricao_njr = "Condomínio Edilício"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "3107"
      infoTabela.Descricao_njr = "Comissão de Conciliação Prévia"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "3115"
      infoTabela.Descricao_njr = "Entidade de Mediação e Arbitragem"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "3131"
      infoTabela.Descricao_njr = "Entidade Sindical"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "3204"
      infoTabela.Descricao_njr = "Estabelecimento, no Brasil, de Fundação ou Associação Estrangeiras"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "3212"
      infoTabela.Descricao_njr = "Fundação ou Associação Domiciliada no Exterior"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "3220"
      infoTabela.Descricao_njr = "Organização Religiosa"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "3239"
      infoTabela.Descricao_njr = "Comunidade Indígena"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "3247"
      infoTabela.Descricao_njr = "Fundo Privado"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "3255"
      infoTabela.Descricao_njr = "Órgão de Direção Nacional de Partido Político"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "3263"
      infoTabela.Descricao_njr = "Órgão de Direção Regional de Partido Político"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "3271"
      infoTabela.Descricao_njr = "Órgão de Direção Local de Partido Político"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "3280"
      infoTabela.Descricao_njr = "Comitê Financeiro de Partido Político"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "3298"
      infoTabela.Descricao_njr = "Frente Plebiscitária ou Referendária"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "3301"
      infoTabela.Descricao_njr = "Organização Social (OS)"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "3310"
      infoTabela.Descricao_njr = "Demais Condomínios"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "3999"
      infoTabela.Descricao_njr = "Associação Privada"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "4014"
      infoTabela.Descricao_njr = "Empresa Individual Imobiliária"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "4022"
      infoTabela.Descricao_njr = "Segurado Especial"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "4081"
      infoTabela.Descricao_njr = "Contribuinte individual"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "4090"
      infoTabela.Descricao_njr = "Candidato a Cargo Político Eletivo"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "4111"
      infoTabela.Descricao_njr = "Leiloeiro"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "4120"
      infoTabela.Descricao_njr = "Produtor Rural (Pessoa Física)"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "5010"
      infoTabela.Descricao_njr = "Organização Internacional"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "5029"
      infoTabela.Descricao_njr = "Representação Diplomática Estrangeira"
      Res = GravandoNaturezaJur(infoTabela)

      infoTabela.Codigo_njr = "5037"
      infoTabela.Descricao_njr = "Outras Instituições Extraterritoriais"
      Res = GravandoNaturezaJur(infoTabela)

      ' Reached only when every code was written without an exception, so Sucesso here is the True
      ' from the last GravandoNaturezaJur call.
      Return Res
    Catch ex As Exception
      Throw ex
    End Try
  End Function

#End Region

#Region "IDisposable"

  ''' <summary>
  ''' Holds no resources, so the disposing branch is empty and the call only sets disposedValue.
  ''' Repeated calls have no further effect.
  ''' </summary>
  Protected Overridable Sub Dispose(ByVal disposing As Boolean)
    If Not Me.disposedValue Then
      If disposing Then
      End If
    End If
    Me.disposedValue = True
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    Dispose(True)
    ' Tells the runtime not to run a finalizer for this instance after explicit disposal.
    GC.SuppressFinalize(Me)
  End Sub

#End Region

End Class
