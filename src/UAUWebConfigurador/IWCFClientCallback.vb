Imports System.ServiceModel

''' <summary>
''' Contrato do serviço que retorna uma string ao cliente que o chamou
''' </summary>
Public Interface IWCFClientCallback

    ''' <summary>
    ''' Retornar texto ao cliente chamador
    ''' </summary>
    ''' <param name="Texto">Texto que será retornado ao cliente chamador (No caso o método de Instalação!)</param>
    <OperationContract(IsOneWay:=True)>
    Sub NotifiCarEvento(ByVal Texto As String)

    ''' <summary>
    ''' Espelho da data Contract acima para ser utilizado na assinartura dos Métodos e classe
    ''' </summary>
    <OperationContract(IsOneWay:=True)>
    Sub NotificarEvento2(ByVal Acao As AcaoDetalhes)
End Interface
