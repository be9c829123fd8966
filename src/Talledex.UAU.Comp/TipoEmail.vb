''' <summary>
''' ConfigPadraoEmail.TipoEmail_cpe: 6 the purchase follow-up e-mail (its body carries [horas]).
''' </summary>
Public Enum TipoEmail
    FollowUPCompra = 6
End Enum
