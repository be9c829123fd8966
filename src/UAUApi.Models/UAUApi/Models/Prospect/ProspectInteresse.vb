' Interest record for a prospect, with a Double price range, Short room counts and separate
' registration and status-change audit fields. Every value-typed property is nullable, so any of
' them may be left unset.
Namespace UAUApi.Models.Prospect
Public Class ProspectInteresse
    Public Property numeroInteresse As Integer?
    Public Property numeroProspect As Integer?
    ''' <summary>
    ''' faixaPrecoInicial and faixaPrecoFinal bound a price range; nothing here checks that the
    ''' start stays below the end.
    ''' </summary>
    Public Property faixaPrecoInicial As Double?
    Public Property faixaPrecoFinal As Double?
    Public Property interessadoEm As Byte?
    Public Property usuarioCadastro As String
    Public Property dataCadastro As DateTime?
    Public Property anexos As Byte?
    Public Property observacao As String
    ''' <summary>
    ''' Status-change user and date are kept apart from usuarioCadastro and dataCadastro.
    ''' </summary>
    Public Property usuarioQueAlterouStatus As String
    Public Property dataQueAlterouStatus As DateTime?
    Public Property status As Byte?
    Public Property qtdeDeQuartos As Short?
    Public Property qtdeDeSuites As Short?
    Public Property qtdeDeGaragens As Short?
End Class
End Namespace
