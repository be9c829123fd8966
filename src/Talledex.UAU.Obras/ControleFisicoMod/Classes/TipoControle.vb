Namespace ControleFisicoMod.Classes
    ''' <summary>
    ''' How a purchase input is controlled (InsumoCompra.TipoControle): by quantity is 0; any
    ''' other value is controlled by value.
    ''' </summary>
    Public Enum TipoControle
        PorQuantidade = 0
    End Enum
End Namespace
