'Interface básica para execução de Iteradores
Public Interface IIterador
    ''' <summary>
    ''' Returns Object, so callers cast the current item themselves.
    ''' </summary>
    Function ItemCorrente() As Object
    Function Primerio() As Object
    Function Proximo() As Boolean
    Function TemProximo() As Boolean
End Interface
