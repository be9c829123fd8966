' Interface que define o comportamento de uma ação
''' <summary>
''' EventoOcorrido passes plain EventArgs, so the signature gives handlers no typed payload.
''' </summary>
Public Interface IAcao
    ' Método de execução que deve ser utilizado para a Ação
    Sub Executar()
    ' Evento responsável por disparar a atualização do status da execução
    Event EventoOcorrido(ByVal sender As Object, ByVal dadosEvento As EventArgs)
    ' Manipular o evento ocorrido para definir quem irá tratar a informação gerada pelo
    ' sender que disparou o evento
    Sub OnEventoOcorrido(ByVal dadosConsulta As DataRow, ByVal observacao As String, _
                                        ByVal tipoEvento As Enumeradores.TipoEventoInfoUAU)
End Interface
