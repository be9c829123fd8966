Imports Talledex.UAU.Fiscal.ClassesDeNegocio.MDFe
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp

Public Class MDFEletronicoMunicipiosDescarregamento

    ''' <summary>
    ''' Valida a lista de municipios de descarregamento de uma MDF-e eletrônica.
    ''' Verifica que cada município possui NF-e, e valida que não existam notas
    ''' duplicadas, seja dentro de um mesmo município quanto entre municípios
    ''' diferentes.
    ''' </summary>
    Public Shared Function Validar(ByVal municipios As List(Of MDFEletronicoMunicipDescarregamento)) As ResultadoExecucao
        Dim numNfvinc As Integer
        Dim count As Integer
        Dim misudo As Integer
        ' Starts as a success with an empty message. Each failed check sets Sucesso to False and
        ' appends a sentence that ends in a space.
        Dim resultado As New ResultadoExecucao() With {.Sucesso = True, .Mensagem = ""}
        ' Set when any city has no invoice of either kind. It is reported once, after the loop,
        ' not once per city.
        Dim erroCNpj As Boolean = False
        ' Control numbers found in more than one city. Each number is stored once, so it is
        ' reported once.
        Dim listaDuplos As New List(Of Integer)

        ' municipios must not be Nothing. An empty list returns success.
        For mun As Integer = 0 To municipios.Count - 1
            ' Counts exit and entry invoices together, so a city that has only one kind still
            ' passes this check.
            If municipios(mun).Documentos.Count + municipios(mun).DocumentosEnt.Count = 0 Then
                erroCNpj = True
            Else
                ' Valida se o mesmo número de nota não está em mais de um local
                ' de descarregamento
                For codDoc As Integer = 1 To 2
                    ' Pass 1 checks entry invoices (DocumentosEnt) and pass 2 checks exit invoices
                    ' (Documentos). Each list is compared only with lists of its own kind, so the
                    ' same number in an entry list and an exit list is not reported.
                    If (codDoc = 1) Then
                        numNfvinc = municipios(mun).DocumentosEnt.Count - 1
                    Else
                        numNfvinc = municipios(mun).Documentos.Count - 1
                    End If
                    For doc As Integer = 0 To numNfvinc
                        If codDoc = 1 Then
                            Dim numnfcontrole As Integer = municipios(mun).DocumentosEnt(doc).NumNfe_medve
                            ' Only the current city and later ones are searched, because earlier
                            ' pairs were compared when the earlier city was current. For example,
                            ' with cities 0, 1 and 2, a number in cities 0 and 2 is caught while
                            ' mun is 0.
                            For misudo = mun To municipios.Count - 1
                                ' Validação de nfs de Entrada
                                count = municipios(misudo).DocumentosEnt.FindAll(Function(n) n.NumNfe_medve = numnfcontrole).Count
                                If mun = misudo Then
                                    ' Within the same city the invoice matches itself once, so a
                                    ' count above 1 means a repeat.
                                    If count > 1 Then
                                        resultado.Sucesso = False
                                        resultado.Mensagem += String.Format("A nota fiscal de número de controle {0} está ", numnfcontrole) &
                                        "duplicada em um dos municípios de descarregamento. "
                                    End If
                                Else
                                    ' Se encontrou a NF no outro município
                                    If (count > 0) AndAlso ((listaDuplos.IndexOf(numnfcontrole) = -1)) Then
                                        listaDuplos.Add(numnfcontrole)
                                    End If
                                End If
                            Next misudo
                        Else
                            Dim numnfcontrole As Integer = municipios(mun).Documentos(doc).NumNF_medv
                            For misudo = mun To municipios.Count - 1
                                ' Validação de nfs de Saída
                                count = municipios(misudo).Documentos.FindAll(Function(n) n.NumNF_medv = numnfcontrole).Count
                                If mun = misudo Then
                                    If count > 1 Then
                                        resultado.Sucesso = False
                                        resultado.Mensagem += String.Format("A nota fiscal de número de controle {0} está ", numnfcontrole) &
                                        "duplicada em um dos municípios de descarregamento. "
                                    End If
                                Else
                                    ' Se encontrou a NF no outro município
                                    If (count > 0) AndAlso ((listaDuplos.IndexOf(numnfcontrole) = -1)) Then
                                        listaDuplos.Add(numnfcontrole)
                                    End If
                                End If
                            Next misudo
                        End If
                    Next doc
                Next
            End If
        Next mun

        If erroCNpj Then
            resultado.Sucesso = False
            resultado.Mensagem += "Existe município de descarregamento que não possui NF-e vinculada. "
        End If

        'Valida se tem Notas com o mesmo número na lista de Duplos
        If listaDuplos.Count > 0 Then
            resultado.Sucesso = False
            ' Messages follow the order in which the numbers were first found.
            For x = 0 To (From v In listaDuplos Select v Order By v).Count - 1
                resultado.Mensagem += String.Format("A nota fiscal de número de controle {0} está duplicada entre municípios. ", listaDuplos(x))
            Next x
        End If

        Return resultado
    End Function

End Class
