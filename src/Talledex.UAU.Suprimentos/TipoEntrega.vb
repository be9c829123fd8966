''' <summary>
''' The kind of quantity change that a delivery step applies to the entry and stock records
''' (the Byte tipo of GerAcompEntrega.AtualizarQuantidadeEntrada). CancelamentoSaldo takes the
''' quantity off, as the cancellation of a delivery does (0, as in its first stock update).
''' </summary>
Public Enum TipoEntrega As Byte
    CancelamentoSaldo = 0
End Enum
