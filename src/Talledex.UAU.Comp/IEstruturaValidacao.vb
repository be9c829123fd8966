'Estrutura de instancia para validação de regras de entidades. a coleção de pripriedades permite validaro valor atribuído a propriedade, ou ao nome da propriedade, comparada com o rigistro UAU da classe equivaente ao nome da classe e propriedade
Public Interface IEstruturaValidacao

    'Coleção de propriedades validadas.
    ReadOnly Property EstruturaValidacaoEntidade() As List(Of PropriedadeEntidade)

End Interface
