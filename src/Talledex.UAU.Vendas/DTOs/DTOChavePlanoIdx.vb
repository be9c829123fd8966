Namespace DTOs

    ''' <summary>
    ''' Pairs an original plan number with the new plan that replaces it.
    ''' </summary>
    Public Class DTOChavePlanoIdx
        ''' <summary>
        ''' Plano Original
        ''' </summary>
        Public Property PlanoOriginal As Integer


        ''' <summary>
        ''' Plano Novo
        ''' </summary>
        Public Property PlanoNovo As Integer

    End Class

End Namespace
