Namespace Enums

    ''' <summary>
    ''' The search options of the earning and deduction lookups (CarregaBuscaProvDescGeralTotal):
    ''' 1 looks the item up as a whole, falling back over the companies and employees.
    ''' </summary>
    Public Enum tiTipoProvDesc As Byte
        piProvDesc = 1
    End Enum

End Namespace
