''' <summary>
''' Validates one ProvDescInfo and returns the outcome as a ResultadoExecucao.
''' </summary>
Public Interface IValidacaoProvDesc

    Function ExecutarValidacao(ByVal info As Repositorio.ProvDescInfo) As ResultadoExecucao

End Interface
