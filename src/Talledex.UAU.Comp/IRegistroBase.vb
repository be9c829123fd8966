'Interface base para registros de entidades a serem exportados ou importados ou apresentados e carregados.
Public Interface IRegistroBase

    'Propriedade obrigatória que indica o tipo de registro do arquivo, e deve ser sempre a primeira posição nos registros que farão parte de arquivos. Essa propriedade será a chave de fina dos registros
    Property TipoReg() As String


    'Nível do regsitro em relação a hierarquia da estruitura de carregamento ou exportação
    Property Nivel() As Integer

End Interface
