' Holds the code, description, byte type and sequence text of a structure entry.
Namespace UAUApi.Models.Estrutura
Public Class EstruturaInserida
    Public Property codigoEstrutura As Integer
    Public Property descricaoEstrutura As String
    Public Property tipo As Byte
    Public Property sequencia As String
End Class
End Namespace
